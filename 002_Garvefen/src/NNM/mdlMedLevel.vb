' Represents one medication-level entry for an infant, together with its per-medication detail
' rows. mdlMedLevel checks the drawn date/time against the server clock, the birth time and the
' active admission. On save it writes a text summary of the detail rows and commits with a manual
' ID. The nested detail table checks each row's result and timing, then deletes rows with blank
' results before its own commit. mstMedLevel loads the infant's entries for the active admission,
' ordered by date and time, and wraps each row in an mdlMedLevel.
Imports System.Windows.Forms
Imports Garvefen.NNM

Namespace NNM
Public Class mdlMedLevel
	Inherits mdlPTDataBase

#Region "Constructor(s)"
	Public Sub New(ByVal DataSeed As ModelDataSeed)
		MyBase.New(DataSeed)

		' The detail table is loaded using the OrgID and MedLevelID that the entry holds when it
		' is constructed.
		AddCustomField( _
		  "MedLevelDetails", _
		  New CustomFieldMedLevelDetails(Me.FieldStr("OrgID"), Me.FieldInt("MedLevelID")))
	End Sub
#End Region

#Region "Properties"

	Public Overrides ReadOnly Property AuditRenamedColumns() As System.Collections.Specialized.StringDictionary
		Get
			' A new dictionary is built on every read, so a caller that changes it affects no
			' other caller.
			Return New System.Collections.Specialized.StringDictionary() From {{"labtext", "Comments"}}
		End Get
	End Property

	Public ReadOnly Property MedLevelDetails() As DataTable
		Get
			Return Field("MedLevelDetails")
		End Get
	End Property

#End Region

#Region "Subs & Functions"

	Public Overrides Function ValidateEntryForCommit() As Boolean

		' Base validation runs first, and any failure stops the remaining checks.
		If Not MyBase.ValidateEntryForCommit() Then
			Return False
		End If

		'Field-level validations
		If Not Validate_FieldIsRequired("DataDate", "Date Drawn") Then
			Return False
		End If

		If Not Validate_FieldIsRequired("DataTime", "Time Drawn") Then
			Return False
		End If

		'Item Validations
		If FieldDateTime("DataDate", "DataTime") > SQLServerDateTime(Connection) Then
			SetError("Error Message", "Date/Time cannot be in the future.", "DataDate")
			Return False
		End If

		If FieldDateTime("DataDate", "DataTime") < Infant.BirthDateTime Then
			SetError("Error Message", "Date/Time cannot be prior to the birth date/time, which is: " & Infant.BirthDateTime.Value.ToStrISODateTimeFmt & ".", "DataDate")
			Return False
		End If

		' This check is only a warning: answering Yes continues the save, and Yes is the default
		' button.
		If Not Infant.ActiveAdmission Is Nothing AndAlso FieldDateTime("DataDate", "DataTime") < Infant.ActiveAdmission.AdmitDateTime Then
			If InquirePrompt("Date/Time is prior to the admit date/time, which is: " & Infant.ActiveAdmission.AdmitDateTime.Value.ToStrISODateTimeFmt & ".  Do you want to proceed anyway?", "Error Message", MessageBoxButtons.YesNo, DialogResult.Yes) = Windows.Forms.DialogResult.No Then
				SetError("Save Canceled.")
				Err.FieldName = "DataDate"
				Return False
			End If
		End If

		'Check for 1 entry per Patient ID per DateTime
		If Not Validate_FieldsAreUnique("A medication level already exists for this date/time", "OrgId", "PatientID", "DataDate", "DataTime") Then
			Return False
		End If

		Return True

	End Function

#End Region

#Region "Commit"

	Public Overrides Function Commit() As Boolean

		' ValueSummary is put in the bag before CommitEntryWithManualID, so the summary is saved
		' with the entry.
		SetCommonValues()
		Commit_CreateValueSummary()

		Return CommitEntryWithManualID("MedLevelID")

	End Function

	''' <summary>
	''' The loop runs over the medication codes in CodeDescription order, so the summary follows
	''' that order. Each part reads "Description: value (Timing)" and the parts are joined with ",
	''' ". Codes are matched without regard to case. An empty detail table still stores an empty
	''' ValueSummary.
	''' </summary>
	Private Sub Commit_CreateValueSummary()

		Dim ValueSummary As String = ""

		If MedLevelDetails.Rows.Count > 0 Then

			Dim dt As Data.DataTable = Nothing
			CreateAndFillDt("SELECT Code, CodeDescription FROM MedicationCodesGeneral order by CodeDescription ASC", dt)

			For Each dr_MedCode As DataRow In dt.Rows

				For Each dr As DataRow In MedLevelDetails.Rows

					If dr.RowState <> DataRowState.Deleted AndAlso DbStr(dr("Result")).Length > 0 AndAlso DbStr(dr_MedCode("Code")).ToLower = DbStr(dr("MedicationCodeID")).ToLower Then

						'Formatting for number
						Dim MedDesc As String = DbStr(dr_MedCode("CodeDescription")) & ": "
						Dim s As String = ""
						If Not IsDBNull(dr("Result")) Then s = DbDec(dr("Result")).ToStrISODecimalPlaces(3)
						MedDesc = MedDesc.CC(s)

						'Formatting for Pre/Post
						Dim s2 As String = DbStr(dr("Timing"))
						If s2.Length > 0 Then
							MedDesc = MedDesc & " (" & s2 & ")"
						End If

						'Build ValueSummary
						ValueSummary = ValueSummary.CCM(MedDesc, ", ")
						' Only the first matching non-deleted detail row with a result counts for
						' each code, so later duplicates of that code are skipped.
						Exit For

					End If

				Next

			Next

		End If

		'Put ValueSummary into Bag
		Me("ValueSummary") = ValueSummary

	End Sub

#Region "Custom Fields"

	''' <summary>
	''' MedLevelDetailsID is set as the manual ID column, MedLevelID is passed to AddCopyFwd, and
	''' auditing is skipped for these rows.
	''' </summary>
	Private Class CustomFieldMedLevelDetails
		Inherits CustomFieldDataTable

		Public Sub New(OrgID As String, MedLevelID As Integer)
			Dim Q As New Text.StringBuilder
			Q.AppendLine(" SELECT * ")
			Q.AppendLine(" FROM   MedLevelDetails ")
			Q.AppendLine(" WHERE  OrgID = " & SQLStr(OrgID))
			Q.AppendLine("        AND MedLevelID = " & SQLInt(MedLevelID))
			Dim dt As DataTable = Nothing, da As Common.DbDataAdapter = Nothing
			CreateDaAndFillDs(da, Q.ToString, DaCommands.dacAll, True, dt)
			Initalize(dt, da)
			SetManualIDCol("MedLevelDetailsID").AddCopyFwd("MedLevelID").SetSkipAuditing(True)
		End Sub

		Public Overrides Function ValidateForCommit() As Boolean
			Dim Value As Decimal

			For Each dr As DataRow In Dt.Rows
				If dr.RowState <> DataRowState.Deleted Then
					If DbStr(dr("Result")).Length > 0 Then
						' A non-empty Result must pass both IsNumeric and Decimal.TryParse.
						If Not IsNumeric(dr("Result")) OrElse Not Decimal.TryParse(DbStr(dr("Result")), Value) Then
							Dim NameCol As String = GetDescName(dr)
							Entity.SetError("'" & NameCol & "' Value must be a numeric value.")
							Return False
						End If
					End If

					If Value >= 1000000 Then
						Dim NameCol As String = GetDescName(dr)
						Entity.SetError("'" & NameCol & "' Value can not be greater than or equal to 1,000,000.")
						Return False
					End If

					Dim Timing As String = DbStr(dr("Timing")).Trim.ToLower
					' Timing is trimmed and lower-cased before the check, so "Pre " and "PRE" are
					' accepted. A blank timing is also allowed.
					If Timing <> "post" AndAlso Timing <> "pre" AndAlso Timing <> "random" AndAlso Timing <> "" Then
						Dim NameCol As String = GetDescName(dr)
						Entity.SetError("'" & NameCol & "' Timing  can only be 'Post-Dose', 'Pre-Dose', or 'Random'")
						Return False
					End If

					' A row may not have a timing without a result.
					If DbStr(dr("Result")).Length = 0 And Timing.Length > 0 Then
						Dim NameCol As String = GetDescName(dr)
						Entity.SetError("'" & NameCol & "' requires a Value to be entered if a Timing is set.")
						Return False
					End If

				End If
			Next

			' Base validation runs only after every row passes these checks.
			Return MyBase.ValidateForCommit
		End Function

		''' <summary>
		''' The code is looked up with a database query on every call, and the first matching
		''' description is returned.
		''' </summary>
		Private Function GetDescName(ByVal dr As DataRow) As String
			Dim MedID As String = DbStr(dr("MedicationCodeID"))
			Return DbStr(ExecScalar("SELECT TOP 1 CodeDescription FROM MedicationCodesGeneral where Code = " & SQLStr(MedID)))
		End Function

		Public Overrides Function Commit() As Boolean

			' Rows with blank results are deleted before the base commit, so they are removed
			' rather than saved.
			Commit_RemoveUnusedMedLevelDetails()

			Return MyBase.Commit()
		End Function

		Private Sub Commit_RemoveUnusedMedLevelDetails()

			Dim Unused As New List(Of DataRow)

			For Each dr As DataRow In Dt.Rows
				If dr.RowState <> DataRowState.Deleted AndAlso DbStr(dr("Result")).Trim.Length = 0 Then Unused.Add(dr)
			Next

			' Rows are deleted in a second loop because calling Delete on an Added row removes it
			' from Dt.Rows, which would disturb the first loop.
			For Each Row As DataRow In Unused
				Row.Delete()
			Next

		End Sub

	End Class

#End Region

#End Region

End Class

Public Class mstMedLevel
	Inherits mstPTDataBase

	Public Sub New(Infant As NNMInfant)
		MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)
		Dim Q As New Text.StringBuilder
		Q.AppendLine(" SELECT * ")
		Q.AppendLine(" FROM MedLevel")
		Q.AppendLine(" WHERE  OrgID = " & GenericADO.SQLStr(Me.Infant.OrgID))
		Q.AppendLine("        AND PatientID = " & GenericADO.SQLInt(Me.Infant.PatientID))
		' ActiveAdmission is dereferenced here, so this constructor needs the infant to have an
		' active admission.
		Q.AppendLine("        AND AdmitID = " & GenericADO.SQLInt(Me.Infant.ActiveAdmission.AdmitID))
		Q.AppendLine(" ORDER  BY DataDate + DataTime")
		SelectQuery = Q.ToString
	End Sub

	Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
		' Each loaded row is wrapped together with this infant and the shared DataAdapter.
		Return New mdlMedLevel(New ModelDataSeed(Infant, DataAdapter, Dr))
	End Function

End Class
End Namespace
