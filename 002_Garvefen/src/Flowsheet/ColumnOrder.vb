' Wraps rows of a grid column order table as model objects, reading either the regular table or
' its draft counterpart. mstColumnOrder sets its select query and calls Fill as soon as it is
' constructed. Fill turns each row into an mdlColumnOrder through MakeEntry, which passes along
' the collection's data adapter and draft flag. Each entry in draft mode turns on PreventAuditing.
Namespace Flowsheet

Public Class mdlColumnOrder
    Inherits mdlSetupBase

    Private _isdraft As Boolean = False
    ''' <summary>
    ''' The setter keeps the inherited PreventAuditing flag equal to the draft flag.
    ''' </summary>
    Private Property IsDraftMode As Boolean
        Get
            Return _isdraft
        End Get
        Set(value As Boolean)
            If value Then
                PreventAuditing = True
            Else
                PreventAuditing = False
            End If
            _isdraft = value
        End Set
    End Property

    Public Sub New(ByVal dr As DataRow, ByVal da As System.Data.Common.DbDataAdapter, ByVal isDraft As Boolean)
        MyBase.New(ICLADO.GetConnection, CurrentApplication, NNM.NNMGlobals.CurrentUser.MedicalStaffID, da, dr)
        ' Assigned through the property rather than the field, so PreventAuditing is set as well.
        Me.IsDraftMode = isDraft
    End Sub

End Class

Public Class mstColumnOrder
    Inherits mstBase

    Private Property IsDraftMode As Boolean = False

    Public Sub New(ByVal isDraft As Boolean)
        MyBase.New(ICLADO.GetConnection, CurrentApplication, NNM.NNMGlobals.CurrentUser.MedicalStaffID)
        Me.IsDraftMode = isDraft

        ' IfStr with the draft flag decides the table name. The query runs at once, so the
        ' collection is filled when construction ends.
        SelectQuery = "SELECT * FROM GridColumnOrders" & IfStr(isDraft, "DRAFT") & " WHERE GridTable = 'xxx'"
        Fill()
    End Sub

    Public Sub New(ByVal sql As String, ByVal isDraft As Boolean)
        MyBase.New(ICLADO.GetConnection, CurrentApplication, NNM.NNMGlobals.CurrentUser.MedicalStaffID)
        Me.IsDraftMode = isDraft

        SelectQuery = sql
        Fill()
    End Sub

    ''' <summary>
    ''' Every row that Fill loads becomes an entry sharing this collection's adapter and draft flag.
    ''' </summary>
    Protected Overrides Function MakeEntry(Dr As System.Data.DataRow) As mdlBase
        Return New mdlColumnOrder(Dr, Me.DataAdapter, IsDraftMode)
    End Function

    Public Shadows Function NewEntry() As mdlColumnOrder
        Return CType(MyBase.NewEntry, mdlColumnOrder)
    End Function

End Class


End Namespace
