' Holds the data model and loader for nasal culture entries. The loader selects the rows for the
' infant's active admission, ordered by date and time, and wraps each row in a model. Each model
' carries a child table of pathogen results keyed by NasalCultureID. On Commit, the model rebuilds
' the ResultSummary text from those results before the base commit runs.
Imports System.Text
Imports System.Windows.Forms

Namespace NNM
Public Class mdlNasalCulture
	Inherits mdlPTDataBase

	''' <summary>
	''' Set when an administrator edits the entry; the date/time uniqueness is then left to the modelset.
	''' </summary>
	Public Property AdminMode As Boolean

	Public Sub New(DataSeed As ModelDataSeed)
		MyBase.New(DataSeed)
		'ADD IN CUSTOM FIELDS
		AddCustomField_DataTable("dtResults", "select * from NasalCultureResults " &
										"where NasalCultureID = " & DbInt(Me("NasalCultureID"))).
								AddCopyFwd("NasalCultureID").
								SetManualIDCol("NasalCultureResultsID").
								SkipAuditing = True
	End Sub

	Public Overrides Function ValidateEntryForCommit() As Boolean
		Dim CHint = Me.GetType().Name + ".ValidateEntryForCommit"

		If Not MyBase.ValidateEntryForCommit() Then Return False
		If Not Validate_FieldIsRequired("DataDate", "Date Drawn") Then Return False
		If Not Validate_FieldIsRequired("DataTime", "Time Drawn") Then Return False

		'make sure the time isn't the future
		If FieldDateTime("DataDate", "DataTime") > SQLServerDateTime(Connection) Then
			SetError("Error Message", "Date/Time cannot be in the future.", "DataDate")
			Return False
		End If

		If FieldDateTime("DataDate", "DataTime") < Infant.BirthDateTime Then
			SetError("Error Message", "Date/Time cannot be prior to the birth date/time, which is: " & Infant.BirthDateTime.Value.ToStrISODateTimeFmt & ".", "DataDate")
			Return False
		End If

		If Infant.ActiveAdmission IsNot Nothing Then
			'check for a date before the first admission
			If FieldDateTime("DataDate", "DataTime") < Infant.ActiveAdmission.AdmitDateTime.Value Then
				' For example, with an admit time of 08:00 and a draw time of 07:30, the user is
				' asked. Yes is the default and keeps validating, while No cancels with the error
				' on DataDate.
				If InquirePrompt("Date/Time is prior to the admit date/time, which is: " & _
								   Infant.ActiveAdmission.AdmitDateTime.Value.ToStrISODateTimeFmt & ".  Do you want to proceed anyway?", _
								   "Error Message", MessageBoxButtons.YesNo, DialogResult.Yes) = _
					 DialogResult.No Then
					SetError("Save Canceled.")
					Err.FieldName = "DataDate"
					Return False
				End If
			End If
		End If

		If AdminMode Then		'will be checked at the PTMasterBase level
		Else
			' The date and time must be unique within organisation and patient, but the check is
			' not limited to one admission.
			If Not Validate_FieldsAreUnique("A nasal culture already exists for this date/time", _
											"OrgId", "PatientID", "DataDate", "DataTime") Then Return False
		End If

		Return True
	End Function

	Private Sub CreateResultSummary()
		Dim ResultString = ""
		Dim dtResults = DirectCast(Me("dtResults"), DataTable)
		Dim dtPathos As DataTable = Nothing
		' The Pathogens table is re-read on every commit. Every result's PathogenID must exist in
		' it, because Select(...)(0) would otherwise throw.
		ICLADO.CreateAndFillDt("SELECT * FROM Pathogens", dtPathos)

		' SortedSet both sorts and de-duplicates, so two result rows for the same pathogen yield a
		' single entry in the summary.
		Dim ResultList As New SortedSet(Of String)
		For Each Dr As DataRow In dtResults.Rows
			If Dr.RowState <> DataRowState.Deleted Then
				Dim PathoDesc = DbStr(dtPathos.Select("PathogenID=" & SQLStr(Dr.Item("PathogenID")))(0)("Description"))
				ResultList.Add(PathoDesc)
			End If
		Next

		For Each s In ResultList
			ResultString = CCM(ResultString, s, ", ")
		Next

		Me("ResultSummary") = ResultString
	End Sub

	Public Overrides Function Commit() As Boolean
		' The summary is rebuilt first so that the base commit saves the current text.
		CreateResultSummary()
		Return MyBase.Commit()
	End Function

End Class

Public Class mstNasalCulture
	Inherits mstPTDataBase

	Public Sub New(Infant As NNMInfant)
		MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, _
				   NNMGlobals.CurrentUser.MedicalStaffID, Infant)

		Dim sb As New Text.StringBuilder
		sb.AppendLine(" SELECT * ")
		sb.AppendLine(" FROM NasalCulture")
		sb.AppendLine(" WHERE  OrgID = " & SQLStr(Me.Infant.OrgID))
		sb.AppendLine("        AND PatientID = " & SQLInt(Me.Infant.PatientID))
		' ActiveAdmission is dereferenced here, so an infant without an active admission cannot be
		' loaded.
		sb.AppendLine("        AND AdmitID = " & SQLInt(Me.Infant.ActiveAdmission.AdmitID))
		sb.AppendLine(" ORDER  BY DataDate + DataTime")
		SelectQuery = sb.ToString
	End Sub

	Protected Overrides Function MakeEntry(Dr As DataRow) As mdlBase
		Return New mdlNasalCulture(New ModelDataSeed(Infant, DataAdapter, Dr))

	End Function

End Class
End Namespace
