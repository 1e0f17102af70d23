' Finds the entry in Exams that fulfilled a given reminder, warning the user when there is none.
Option Explicit On
Option Strict On

Imports Garvefen.NNM
Namespace NNM.Reminders
    Public Module RemindersMisc
        Public Function GotoEntryByReminderID(ByVal Exams As mstBase, ByVal ReminderID As Integer) As mdlPTDataBase
            ' An ID of 0 or less returns Nothing without any message.
            If ReminderID > 0 Then
                Dim ReminderEntry As mdlPTDataBase = CType(Exams.FindEntry("ReminderIDFullFilled = " & ReminderID, ""), mdlPTDataBase)
                If Not ReminderEntry Is Nothing Then
                    Return ReminderEntry
                Else
                    modMsgBox.MsgBox("Related entry for the selected reminder could not be found.", MsgBoxStyle.OkOnly, "Warning Message")
                    Return Nothing
                End If
            Else
                Return Nothing
            End If
        End Function

    End Module
End Namespace
