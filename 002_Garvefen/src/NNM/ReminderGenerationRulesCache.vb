' Keeps one shared in-memory copy of the TaskReminderRules table, loaded on first access, and
' hands out views of it filtered to the current user's organisation and an event code. ClearCodes
' discards the copy so the next access reloads it.
Imports System.Data

Namespace NNM

    Public Class ReminderGenerationRulesCache
        Private Shared _dtTaskReminderRules As DataTable

        Private Shared Property dtTaskReminderRules() As DataTable
            Get
                If _dtTaskReminderRules Is Nothing Then
                    CreateAndFillDt("SELECT * FROM TaskReminderRules",
                                    _dtTaskReminderRules, CnGetTransaction())
                End If
                Return _dtTaskReminderRules
            End Get
            Set(ByVal value As DataTable)
                _dtTaskReminderRules = value
            End Set
        End Property

        Public Shared Sub ClearCodes()

            _dtTaskReminderRules = Nothing

        End Sub

        Public Shared Function TasksForEventType(ByVal eventType As String, Optional ByVal activeOnly As Boolean = True) As DataView
            ' Each call builds a new DataView over the shared table, so its RowFilter does not
            ' affect other callers' views.
            Dim returnview = New DataView(dtTaskReminderRules)
            ' A rule matches when the event code appears in any of its five trigger columns. The
            ' DataView expression is evaluated in memory.
            Dim filterString = "  orgid = " & SQLStr(NNMGlobals.CurrentUser.OrgID) & " and (TriggerEventCodeID1 = " & SQLStr(eventType) & " or TriggerEventCodeID2 = " & SQLStr(eventType) & " or TriggerEventCodeID3 = " & SQLStr(eventType) & " or TriggerEventCodeID4 = " & SQLStr(eventType) & " or TriggerEventCodeID5 = " & SQLStr(eventType) & ")"
            If activeOnly Then filterString = filterString & " and Active = 1"
            returnview.RowFilter = filterString
            Return returnview
        End Function

    End Class

End Namespace
