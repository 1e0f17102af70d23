' Loads RTRelationship records, from either the live table or its draft counterpart, into a
' collection of mdlRTRelationship entries. Each entry is given the shared data adapter and the
' draft flag, and entries can be looked up by their ColumnName field.
Namespace Flowsheet
Public Class mstRTRelationship
    Inherits mstBase
    Private Property DraftMode As Boolean
    Public Sub New(ByVal isDraft As Boolean)
        MyBase.New(ICLADO.GetConnection, CurrentApplication, Garvefen.NNM.NNMGlobals.CurrentUser.MedicalStaffID)
        Me.DraftMode = isDraft
        ' IfStr decides whether the draft suffix is added to the table name. Fill runs at once, so
        ' the collection is populated as soon as it is constructed.
        Me.SelectQuery = "SELECT  * FROM RTRelationships" & IfStr(isDraft, "Draft")
        Me.Fill()
    End Sub
    Public Sub New(ByVal sql As String, ByVal cn As IDbConnection, ByVal isDraft As Boolean)
        MyBase.New(cn, CurrentApplication, Garvefen.NNM.NNMGlobals.CurrentUser.MedicalStaffID)
        Me.DraftMode = isDraft
        Me.SelectQuery = sql
        Me.Fill()
    End Sub

    Protected Overrides Function MakeEntry(ByVal Dr As DataRow) As mdlBase
        Return New mdlRTRelationship(Dr, Me.DataAdapter, DraftMode)
    End Function
    Function FindrtRelationship(ByVal ColumnName As String) As mdlRTRelationship
        For Each p As mdlRTRelationship In Me
            ' The match ignores case through ToLower on both sides. The first matching entry is
            ' returned, and Nothing when none matches.
            If p.FieldStr("ColumnName").ToLower = ColumnName.ToLower Then
                Return p
            End If
        Next
        Return Nothing
    End Function
End Class
End Namespace
