' Both constructors build the row through the base class first, then attach the authorized job
' categories, which reads NoteLineCodeID from that row.
Imports System.Data.Common

Namespace NNM
Partial Public Class mdlNoteLineCodes
    Inherits mdlBase

    Public Sub New(ByVal Da As DbDataAdapter, ByVal Dr As DataRow)
        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Da, Dr)
        CreateAuthorizedJobCategories()
    End Sub

    Private Sub New(ByVal DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)
        CreateAuthorizedJobCategories()
    End Sub

End Class

End Namespace
