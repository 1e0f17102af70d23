' Extends the row-set base class so each set also holds the infant passed at construction, exposed
' read-only through Infant; loading, navigation and lookup stay in the base class.
Option Explicit On
Option Strict On
Imports System.Data
Imports System.Data.Common


Public MustInherit Class mstPTDataBase
    Inherits mstBase


    Private _infant As IInfant
    Public ReadOnly Property Infant() As IInfant
        Get
            Return _infant
        End Get
    End Property

    Public Sub New(ByVal Cn As IDbConnection, ByVal App As GarvefenAppsEnum, ByVal UserID As String, ByVal Infant As IInfant)
        MyBase.New(Cn, App, UserID)
        _infant = Infant
    End Sub
    Public Sub New(ByVal Cn As IDbConnection, ByVal App As GarvefenAppsEnum, ByVal UserID As String, ByVal Infant As IInfant, ByVal Da As DbDataAdapter, _
        ByVal Dt As DataTable)
        ' The base constructor assigns Dt through the DataTable setter, which hooks row events and
        ' moves to the first row when any exist.
        MyBase.New(Cn, App, UserID, Da, Dt)
        _infant = Infant
    End Sub

End Class
