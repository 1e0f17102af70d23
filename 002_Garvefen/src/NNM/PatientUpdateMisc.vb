' One-time data repair routines, each guarded by a feature flag so it runs once per database.
' RemindersFix copies the date/time of each EyeExam or CTScans row onto the reminder it fulfilled,
' auditing each change. Each table is handled in its own transaction. LabTimeFix rewrites 12-hour
' lab times ending in AM/PM into 24-hour text, in patient ID batches for each OrgID.
' NNMUpdateMiscVB6 exposes both routines to COM callers as Boolean calls that show any error.
Imports System.Text

Namespace NNM
Module NNMUpdateMisc

	Public Sub RemindersFix()

		' The flag is set only after both tables succeed. An exception skips setting it, so the
		' fix runs again on the next call, and Finally still clears the user.
		Try
			'If set then bail out.
			If FeatureImplementations.IsFeatureImplemented("RemindersFix14993") Then Exit Sub

			' The user is needed because the audit record in RemindersFix_internal takes its
			' MedicalStaffID.
			NNMGlobals.CurrentUser = NNMUser.LoadGarvefen()

			'look for eyeexams with a ReminderIDFulfilled
			RemindersFix_internal("EyeExam")
			RemindersFix_internal("CTScans")

			'Set so we do not repeat this fix.
			FeatureImplementations.SetFeatureImplemented("RemindersFix14993")
		Finally
			NNMGlobals.CurrentUser = Nothing
		End Try

	End Sub

	''' <summary>
	''' Returns True or rethrows after rolling back, so it never returns False.
	''' </summary>
	Private Function RemindersFix_internal(ByVal tableName As String) As Boolean

		Dim tCommit As Boolean
		Dim tTrans As IDbTransaction = Nothing
		Try

			ICLADO.TransOpenChk(tCommit, tTrans)

			Dim sql As String
			Dim Dt As DataTable

			sql = "select * from " + tableName + " where ReminderIDFullfilled > 0 order by OrgID, PatientID"
			Dt = Nothing
			ICLADO.CreateAndFillDt(sql, Dt, tTrans)
			For Each DrTable As DataRow In Dt.Rows

				Dim DtReminder As DataTable = Nothing
				Dim DaReminder As Common.DbDataAdapter = Nothing
				Dim sqlReminder As New StringBuilder
				sqlReminder.AppendLine(" SELECT * ")
				sqlReminder.AppendLine(" FROM   Reminders ")
				sqlReminder.AppendLine(" WHERE  OrgID = " & GenericADO.SQLStr(GenericADO.DbStr(DrTable("OrgID"))))
				sqlReminder.AppendLine("        AND ReminderID = " & GenericADO.DbInt(DrTable("ReminderIDFullfilled")))
				sqlReminder.AppendLine("        AND PatientID = " & GenericADO.DbInt(DrTable("PatientID")))
				sqlReminder.AppendLine("        AND RelTableName = " & GenericADO.SQLStr(tableName))
				' The adapter is built with all commands, so the changed reminder row can be
				' written back through DaReminder.Update.
				ICLADO.CreateDaAndFillDs(DaReminder, sqlReminder.ToString, GenericADO.DaCommands.dacAll, True, DtReminder, tTrans, False)

				' Only the first matching reminder is compared and updated.
				If DtReminder.Rows.Count > 0 Then
					Dim DrReminder As DataRow = DtReminder.Rows(0)
					Dim ReminderDateTime As DateTime = Nothing
					Dim EyeExamDateTime As DateTime = Nothing

					ReminderDateTime = GenericADO.DbDateTimeCombine(DrReminder("CompletionDate"), DrReminder("CompletionTime"))
					EyeExamDateTime = GenericADO.DbDateTimeCombine(DrTable("DataDate"), DrTable("DataTime"))
					' The reminder is changed only when its completion date/time differs from the
					' exam's date/time, so rows that already match get no audit record.
					If ReminderDateTime <> EyeExamDateTime Then
						'update this
						DrReminder("CompletionDate") = GenericADO.DbDate(DrTable("DataDate"))
						DrReminder("CompletionTime") = GenericADO.DbStr(DrTable("DataTime"))

						' The audit record is created from the changed row before the update is
						' sent.
						clsNNMAudit.AuditNNMCreateChangeRecord(ICLADO.GetConnection, NNMGlobals.CurrentUser.MedicalStaffID, GenericADO.DbInt(DrReminder("PatientID")), "Reminders", DrReminder)
						DaReminder.Update(New DataRow() {DrReminder})
					End If

				End If

			Next

			ICLADO.TransCommitChk(tCommit, tTrans)
			Return True
		Catch ex As Exception
			ICLADO.TransRollbackChk(tCommit, tTrans)
			Throw
		End Try

	End Function

	Public Sub LabTimeFix()

		'If set then bail out.
		If FeatureImplementations.IsFeatureImplemented("LabTimesFix15051") Then Exit Sub


		Dim sqlBase As New StringBuilder

		sqlBase.AppendLine(" UPDATE {0} ")
		' Style 114 prints the time as 24-hour hh:mi:ss:mmm. CHAR(5) keeps hh:mi, and seconds are
		' appended, so '2:30PM' becomes '14:30:00'.
		sqlBase.AppendLine(" SET    DataTime = CONVERT(CHAR(5), CONVERT(DATETIME, DataTime, 114), 114) + ':00' ")
		' Only text ending in M (AM/PM) matches. Converted rows no longer match, so running the
		' update again changes nothing further.
		sqlBase.AppendLine(" WHERE  DataTime LIKE '%M' ")
		sqlBase.AppendLine("        AND PatientID >= {1} ")
		sqlBase.AppendLine("        AND PatientID <= {2} ")
		sqlBase.AppendLine("        AND OrgID = {3} ")

		Dim tables() As String = New String() {"LFTs", "Bili", "SpecialExam"}
		Dim maxID As Integer = GenericADO.DbInt(ICLADO.ExecScalar("select max(PatientID) from Infants", Nothing, False))
		' Each OrgID found in Infants is updated in turn.
		Dim DtOrgs As DataTable = Nothing
		ICLADO.CreateAndFillDt("Select distinct OrgID from Infants", DtOrgs, Nothing)
		For Each DrOrg As DataRow In DtOrgs.Rows
		Dim OrgID As String = GenericADO.DbStr(DrOrg("OrgID"))
		For Each item As String In tables
			Dim startID As Integer = 0
			' Works in steps of 500 IDs with inclusive bounds. With a maxID of 1200, the steps are
			' 0–500, 500–1000 and 1000–1500, and the shared boundary IDs are simply matched twice.
			Do While startID < maxID
				Dim EndID As Integer = startID + 500
				Dim sql As String = String.Format(sqlBase.ToString, item, startID, EndID, GenericADO.SQLStr(OrgID))
				Dim stackmessage As String = String.Format("Fixing Lab Times for {0}, PatientID {1} to {2}", item, startID, EndID)
				ICLADO.ExecNonQuery(sql, stackmessage)
				startID = EndID
			Loop
		Next
		Next

		' The flag is set only after every OrgID and table has been processed.
		FeatureImplementations.SetFeatureImplemented("LabTimesFix15051")

	End Sub

End Module
''' <summary>
''' Vb6 is allowed to call into the .net dll directly so that long running
''' routines are written with a single call from vb6.
''' </summary>
''' <remarks></remarks>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class NNMUpdateMiscVB6

	''' <summary>
	''' Returns True on success. On any exception it shows the error and returns False instead of
	''' throwing to the COM caller.
	''' </summary>
	Public Function RemindersFix() As Boolean

		Try
			NNMUpdateMisc.RemindersFix()
			Return True
		Catch ex As Exception
			GenericErrorPrompt(ex, "", True, False)
			Return False
		End Try

	End Function

	Public Function LabTimeFix() As Boolean

		Try
			NNMUpdateMisc.LabTimeFix()
			Return True
		Catch ex As Exception
			GenericErrorPrompt(ex, "", True, False)
			Return False
		End Try

	End Function


End Class
End Namespace
