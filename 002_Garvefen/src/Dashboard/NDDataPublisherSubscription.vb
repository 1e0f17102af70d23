Imports Garvefen.Dashboard.Interfaces

Namespace Dashboard
''' <summary>
''' One panel's subscription to one measure for one patient (the panel instance key). The publisher
''' flags it with RaiseDataChangeNeeded during a poll, puts the new data in Data and raises
''' DataChanged.
''' </summary>
Public Class NDDataPublisherSubscription
    Implements IDataPublisherSubscription

    Private _token As IDataObjectToken
    Private _isDisposed As Boolean

    Public Sub New(DataObjectToken As IDataObjectToken)
        _token = DataObjectToken
    End Sub

    Public ReadOnly Property DataObjectToken As IDataObjectToken Implements IDataPublisherSubscription.DataObjectToken
        Get
            Return _token
        End Get
    End Property

    Public ReadOnly Property PatientID As Integer
        Get
            Return _token.PanelInstance.InstanceKey
        End Get
    End Property

    Public ReadOnly Property MeasurementDefID As Guid
        Get
            Return _token.MeasurementDefinition.MeasurementDefID
        End Get
    End Property

    ''' <summary>
    ''' Set when a poll changed this subscription's data; cleared when DataChanged is raised.
    ''' </summary>
    Public Property RaiseDataChangeNeeded As Boolean

    Public Property Data As IDataObject Implements IDataPublisherSubscription.Data
    Public Property Err As ErrObj Implements IDataPublisherSubscription.Err

    Public Event DataChanged As EventHandler Implements IDataPublisherSubscription.DataChanged
    Public Event ErrorChanged As EventHandler Implements IDataPublisherSubscription.ErrorChanged

    Public Sub RaiseDataChanged() Implements IDataPublisherSubscription.RaiseDataChanged
        RaiseDataChangeNeeded = False
        RaiseEvent DataChanged(Me, EventArgs.Empty)
    End Sub

    Public Sub RaiseErrorChanged() Implements IDataPublisherSubscription.RaiseErrorChanged
        RaiseEvent ErrorChanged(Me, EventArgs.Empty)
    End Sub

    Public ReadOnly Property IsDisposed As Boolean Implements IDataPublisherSubscription.IsDisposed
        Get
            Return _isDisposed
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        _isDisposed = True
    End Sub
End Class
End Namespace
