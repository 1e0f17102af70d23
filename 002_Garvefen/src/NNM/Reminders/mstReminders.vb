' Reminder list for one infant under the NNM application, turning data rows into mdlReminder
' entries.
Imports System.Data.Common

Namespace NNM.Reminders
Public Class mstReminders
  Inherits mstPTDataBase

  Public Sub New(UserID As String, Infant As NNMInfant, Da As DbDataAdapter, Dt As DataTable)
    MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, UserID, Infant, Da, Dt)
  End Sub

  Protected Overrides Function MakeEntry(Dr As System.Data.DataRow) As mdlBase

    ' Each entry reuses this list's user, infant and data adapter, alongside its own row.
    Return New mdlReminder(UserID, Infant, DataAdapter, Dr)
  End Function

End Class

End Namespace
