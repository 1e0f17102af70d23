' Represents one instance of a panel class for a patient and implements IPanelInstance. The
' patient ID passed to the constructor serves as the instance key.
Imports Garvefen.Dashboard.Interfaces

Namespace Dashboard



Friend Class NDPanelInstance : Implements IPanelInstance
    Dim _instanceKey As Integer
    Private _panelClass As NDPanelClass

    Public ReadOnly Property ClientSession As IClientSession Implements IPanelInstance.ClientSession
        Get
            ' A new ClientSession is created on every read, so two reads return different objects.
            Return New ClientSession
        End Get
    End Property

    Public ReadOnly Property InstanceKey As Integer Implements IPanelInstance.InstanceKey
        Get
            Return _instanceKey
        End Get
    End Property

    Public ReadOnly Property PanelClassGUID As Guid Implements IPanelInstance.PanelClassGUID
        Get

        End Get
    End Property
    Sub New(ByVal panel As NDPanelClass, ByVal patientID As Integer)
        ' The instance key is the patient ID itself.
        _instanceKey = patientID
        _panelClass = panel
    End Sub


End Class
End Namespace
