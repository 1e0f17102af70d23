' Defines a note comment model whose save path writes through the base class using a manually
' supplied ID.
Namespace NNM
Public Class mdlNoteComments
    Inherits mdlBase

    Public Sub New(ByVal Da As System.Data.Common.DbDataAdapter, ByVal Dr As System.Data.DataRow)
        MyBase.New(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Da, Dr)
    End Sub

    Public Overrides Function Commit() As Boolean
        ' With no pending changes the save is skipped and counted as success, so common values are
        ' stamped only when something will actually be written.
        If Me.HasChanges = False Then Return True
        Me.SetCommonValues()

        Return CommitEntryWithManualID("MyKey")
    End Function

End Class
End Namespace
