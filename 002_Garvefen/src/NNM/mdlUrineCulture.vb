' Holds one urine culture record. It checks the drawn date and time before a save, and it rebuilds
' a text summary of the organisms in its results at commit. The constructor attaches a child table
' of result rows tied to this culture. Commit fills ResultSummary from those rows before the base
' commit runs, so the summary is saved together with the record.
Namespace NNM
Public Class mdlUrineCulture : Inherits mdlPTDataBase

	Public Sub New(DataSeed As ModelDataSeed)
		MyBase.New(DataSeed)

		' Result rows are loaded by this record's UrineCultureID and set up through the chained
		' calls, with auditing turned off for them.
		Me.AddCustomField_DataTable("dtResults", "select * from UrineCultureResults where UrineCultureID = " & DbInt(Me("UrineCultureID"))).AddCopyFwd("UrineCultureID").SetManualIDCol("UrineCultureResultsID").SkipAuditing = True
	End Sub

	Public Overrides Function ValidateEntryForCommit() As Boolean
		Dim bIsValid As Boolean

		If Not MyBase.ValidateEntryForCommit() Then Return False

		If Not Me.Validate_FieldIsRequired("DataDate", "Date Drawn") Then Return False
		If Not Me.Validate_FieldIsRequired("DataTime", "Time Drawn") Then Return False

		' Checks run in order and stop at the first failure. The future check uses the database
		' server's clock, not the local machine's.
		If Me.FieldDateTime("DataDate", "DataTime") > GenericADO.SQLServerDateTime(Me.Connection) Then
			Me.SetError("Error Message", "Date/Time cannot be in the future.", "DataDate")
			bIsValid = False
			GoTo ExitSub
		End If

		If Me.FieldDateTime("DataDate", "DataTime") < Me.Infant.BirthDateTime Then
			Me.SetError("Error Message", "Date/Time cannot be prior to the birth date/time, which is: " & Me.Infant.BirthDateTime.Value.ToStrISODateTimeFmt & ".", "DataDate")
			bIsValid = False
			GoTo ExitSub
		End If

		If Me.Infant.ActiveAdmission IsNot Nothing Then
			If Me.FieldDateTime("DataDate", "DataTime") < Me.Infant.ActiveAdmission.AdmitDateTime.Value Then
				' A time before admission is only a warning: Yes lets validation go on, and No
				' cancels the save and marks DataDate.
				If Me.InquirePrompt("Date/Time is prior to the admit date/time, which is: " & Me.Infant.ActiveAdmission.AdmitDateTime.Value.ToStrISODateTimeFmt & ".  Do you want to proceed anyway?", "Error Message", MessageBoxButtons.YesNo, Windows.Forms.DialogResult.Yes) = Windows.Forms.DialogResult.No Then
					Me.SetError("Save Canceled.")
					Err.FieldName = "DataDate"
					bIsValid = False : GoTo ExitSub
				End If
			End If
		End If

		' Organisation, patient, date and time together must not match another urine culture.
		If Not Me.Validate_FieldsAreUnique("A urine culture already exists for this date/time", "OrgId", "PatientID", "DataDate", "DataTime") Then Return False


		bIsValid = True

ExitSub:
		Return bIsValid
	End Function

	Private Sub CreateResultSummary()
		Dim strResultSummary As String = ""
		Dim dtResults As DataTable = Me("dtResults")
		Dim dtPathogens As DataTable = Nothing
		ICLADO.CreateAndFillDt("SELECT * FROM Pathogens", dtPathogens, Nothing)

		Dim ssSortedResults As New SortedSet(Of String)

		' Deleted rows are skipped. Each PathogenID is looked up in Pathogens, and the SortedSet
		' keeps one copy of each description in sorted order, so two rows naming the same organism
		' add it once.
		For Each Dr As DataRow In dtResults.Rows
			If Dr.RowState = DataRowState.Deleted Then Continue For
			Dim strOrganism As String = DbStr(dtPathogens.Select("PathogenID=" & SQLStr(Dr("PathogenID")))(0)("Description"))
			ssSortedResults.Add(strOrganism)
		Next
		For Each strOrganism As String In ssSortedResults
			strResultSummary = CCM(strResultSummary, strOrganism, ", ")
		Next
		Me("ResultSummary") = strResultSummary
	End Sub


	Public Overrides Function Commit() As Boolean
		' The summary is rebuilt first so that the saved value matches the current result rows,
		' including any added or deleted this session.
		Me.CreateResultSummary()
		Return MyBase.Commit
	End Function

End Class
End Namespace
