' Wraps one infant procedure record and adds the rules for saving and deleting it. The record
' holds procedure, completion and verification data. The procedure description is looked up from
' ProcedureCodes and cached against the current procedure code. ValidateEntryForCommit must pass
' before Commit is called. Commit saves the row and, when completion is first recorded, raises a
' "procedure" event for the infant. Delete first unlinks event flowsheet rows that point at the
' procedure, then deletes the record itself.
Imports Garvefen.NNM.Reminders
Imports System.Data
Imports System.Text

Namespace NNM
Public Class mdlNNMInfantProcedure
	Inherits mdlPTDataBase

	Default Public Overrides Property Field(ByVal FieldName As String) As Object
		Get
			' The "ProcedureDescription" key is answered by this class, while every other key goes
			' to the base class. The reminder subscriber registered in the constructor asks for
			' this key by name.
			Select Case FieldName.ToLower
				Case "proceduredescription"
					Return IfStr(Me.ProcedureGeneralDesc <> "", Me.ProcedureGeneralDesc, "")
				Case Else
					Return MyBase.Field(FieldName)
			End Select
		End Get
		Set(ByVal value As Object)
			Select Case FieldName.ToLower
				Case Else
					MyBase.Field(FieldName) = value
			End Select
		End Set
	End Property
	Private _AdmitData As AdmissionData
	Public TimeframeProcedure As Boolean
	''' <summary>
	''' The static locals are per instance and keyed on the last ProcedureCodeID looked up. Repeated
	''' reads for an unchanged code skip the query, and changing the code triggers a fresh lookup.
	''' </summary>
	Public ReadOnly Property ProcedureGeneralDesc As String
		Get
			Static sPrevProcedureCodeID As String = ""
			Static sProcedureGeneralDesc As String = ""
			If sPrevProcedureCodeID <> Me.FieldStr("ProcedureCodeID") Then

				Dim sLine As New StringBuilder()
				sLine.AppendLine(" SELECT ProcedureCodes.Description ")
				sLine.AppendLine(" FROM   ProcedureCodes ")
				sLine.AppendLine(" WHERE  ProcedureCodeID = " + GenericADO.SQLStr(Me.FieldStr("ProcedureCodeID")))
				' The lookup runs on the record's own connection and any transaction already open
				' on it, with a 30 second timeout.
				sProcedureGeneralDesc = GenericADO.DbStr(GenericADO.ExecScalar(Me.Connection, sLine.ToString(), GenericADO.CnGetTransaction(Me.Connection), False, 30))
				sPrevProcedureCodeID = Me.FieldStr("ProcedureCodeID")
			End If


			Return sProcedureGeneralDesc
		End Get
	End Property

	Public Overrides Function ValidateEntryForCommit() As Boolean

		If MyBase.ValidateEntryForCommit = False Then Return False

		Dim DateTimeDesc As String
		Dim PerformedDesc As String

		DateTimeDesc = ""
		PerformedDesc = ""

		' Timeframe procedures use start/started-by wording in the messages, while single-point
		' procedures use procedure/performed-by wording. The fields checked are the same in both
		' cases.
		If Me.TimeframeProcedure Then
			DateTimeDesc = "Start Date/Time "
			PerformedDesc = "Started By "
		Else
			DateTimeDesc = "Procedure Date/Time "
			PerformedDesc = "Performed By "
		End If

		If Not Me.Validate_FieldIsRequired("DateStarted", DateTimeDesc) Then Return False
		If Not Me.Validate_FieldIsRequired("TimeStarted", DateTimeDesc) Then Return False

		If NDDateTime.DateAndTime(Me.FieldDate("DateStarted"), Me.FieldDate("TimeStarted")) > NDDateTime.CurDateTime(Me.Connection) Then
			Me.SetError("Procedure Date/Time cannot be in the future.")
			Err.FieldName = "DateStarted"
			Return False
		End If

		' Uses Infant, so this check relies on the constructor having set it.
		If NDDateTime.DateAndTime(Me.FieldDate("DateStarted"), Me.FieldDate("TimeStarted")) < Me.Infant.BirthDateTime Then
			Me.SetError("Procedure Date/Time cannot be prior to the birth date/time which is " + modExtensions.ToStrISODateTimeFmt(Me.Infant.BirthDateTime.Value))
			Err.FieldName = "DateStarted"
			Return False
		End If

		If Not Me.Validate_FieldIsRequired("PerformedByStaffID", PerformedDesc) Then Return False

		If Not Me.Validate_FieldCodeIsActive("PerformedByStaffID", "MedicalStaff", "MedicalStaffID", "FullNameFirstMiddleLast", PerformedDesc, "") Then Return False

		If Not Me.Validate_FieldCodeIsActive("CompletedByStaffID", "MedicalStaff", "MedicalStaffID", "FullNameFirstMiddleLast", "Completed By ", "") Then Return False

		If Not Me.Validate_FieldCodeIsActive("ProcVerifiedByStaffID", "MedicalStaff", "MedicalStaffID", "FullNameFirstMiddleLast", "Verified By ", "") Then Return False

		If Not Me.Validate_FieldCodeIsActive("InternalProcVerifyMethodID", "NursingFlowsheetCodes", "NursingFlowSheetCodeID", "CodeDescription", "Verified Method ", "") Then Return False

		' Completion date, completion time and completed-by are all or nothing. If any one is
		' entered, all three are required. The completion must also fall between the start and
		' now; for example, a start of 10:00 and an end of 09:30 on the same date is rejected.
		If Not IsDBNull(Me("DateEnded")) Or Not IsDBNull(Me("TimeEnded")) Or Not IsDBNull(Me("CompletedByStaffID")) Then
			If IsDBNull(Me("DateEnded")) Then
				Me.SetError("If either the Complete Date, Complete Time or Completed By are entered, all 3 must be must be entered.")
				Err.FieldName = "DateEnded"
				Return False
			End If
			If IsDBNull(Me("TimeEnded")) Then
				Me.SetError("If either the Complete Date, Complete Time or Completed By are entered, all 3 must be must be entered.")
				Err.FieldName = "TimeEnded"
				Return False
			End If
			If IsDBNull(Me("CompletedByStaffID")) Then
				Me.SetError("If either the Complete Date, Complete Time or Completed By are entered, all 3 must be must be entered.")
				Err.FieldName = "CompletedByStaffID"
				Return False
			End If

			If NDDateTime.DateAndTime(Me.FieldDate("DateEnded"), Me.FieldDate("TimeEnded")) > NDDateTime.CurDateTime(Me.Connection) Then
				Me.SetError("Completion Date/Time cannot be in the future.")
				Err.FieldName = "DateEnded"
				Return False
			End If

			If NDDateTime.DateAndTime(Me.FieldDate("DateEnded"), Me.FieldDate("TimeEnded")) < NDDateTime.DateAndTime(Me.FieldDate("DateStarted"), Me.FieldDate("TimeStarted")) Then
				Me.SetError("Complete Date/Time cannot be prior to the Start Date/Time.")
				Err.FieldName = "DateEnded"
				Return False
			End If
		End If

		Return True

	End Function

	Public Overrides Function Commit() As Boolean
		Me.SetCommonValues()

		Dim eventDateTime As Date

		Dim DoCommitEvent As Boolean
		DoCommitEvent = False

		' AndAlso binds tighter than OrElse. The event fires for a new record saved with
		' DateEnded, or for an existing record whose DateEnded was null before this edit. Editing
		' an already-set completion date does not fire it again.
		If Me.IsNewAndUncommited = True AndAlso Me.FieldIsNull("DateEnded") = False OrElse Me.IsNewAndUncommited = False AndAlso Me.FieldIsNull("DateEnded") = False AndAlso Me.OriginalFieldValueIsNull("DateEnded") = True Then
			DoCommitEvent = True
		End If

		Dim alTrans As Boolean
		Dim cnTrans As IDbTransaction = Nothing

		' The save and the event processing sit between TransOpenChk and TransCommitChk. The flags
		' passed between the two calls tell the second one what the first one did.
		Call ICLADO.TransOpenChk(alTrans, cnTrans)
		Dim retval As Boolean = Me.CommitEntryWithManualID("InfantProcedureID")
		If retval And DoCommitEvent Then

			' The event time is the completion date combined with the completion time.
			eventDateTime = GenericADO.DbDateTimeCombine(Me("DateEnded"), Me("TimeEnded"))

			Call NNMMisc.Process_Event(Me.Infant, "procedure", eventDateTime, Me.FieldStr("InfantProcedureID"))
		End If
		Call ICLADO.TransCommitChk(alTrans, cnTrans)
		Return retval

	End Function


	''' <summary>
	''' Base defaults are applied first, so these zero and empty values replace any the base class
	''' set for the same fields.
	''' </summary>
	Protected Overrides Sub SetDefaultValues()
		MyBase.SetDefaultValues()
		Me("ContinueAfterDischarge") = 0
		Me("YesNoField1") = 0
		Me("YesNoField2") = 0
		Me("YesNoField3") = 0
		Me("EventFlowsheetEnable") = 0
		Me("NumberField1") = 0
		Me("NumberField2") = 0
		Me("NumberField3") = 0
		Me("ProcedureOrder") = 0
		Me("InfantProblemID") = 0
		Me("ReasonForDiagnosisCodeID") = ""
		Me("ProcVerifiedByStaffID") = ""
		Me("ProcVerifyMethodID") = ""
		Me("InternalProcVerifyMethodID") = ""
	End Sub

	Public Overrides Function ValidateEntryForDelete() As Boolean
		If MyBase.ValidateEntryForDelete = False Then Return False
		Dim I As Integer = 0

		' The count of comments on the procedure decides whether it can be deleted. A count of 0
		' allows the delete, 1 gives the singular message and, for example, 3 gives "3 comments
		' were found...".
		I = GenericADO.DbInt(ICLADO.ExecScalar("Select Count(OrgID) as CommentCount from ProcedureComments Where InfantProcedureID = " + GenericADO.SQLInt(Me("InfantProcedureID")), Nothing, False))
		Select Case I
			Case 1
				Me.SetError(modExtensions.ToStrISO(I) + " comment was found for this procedure. All comments must be deleted before the procedure can be deleted.")
				Return False
			Case Is > 1
				Me.SetError(modExtensions.ToStrISO(I) + " comments were found for this procedure. All comments must be deleted before the procedure can be deleted.")
				Return False
		End Select

		Return True
	End Function

	Public Overrides Function Delete() As Boolean
		Dim trans As IDbTransaction

		Dim transactionStarted As Boolean = False

		' Reuses a transaction already open on the connection. It commits or rolls back only a
		' transaction it began itself, and leaves an outer one to its owner.
		trans = GenericADO.CnGetTransaction(Me.Connection)
		If trans Is Nothing Then
			transactionStarted = True
			trans = GenericADO.CnBeginTransaction(Me.Connection)
		End If

		Dim sBuff As New StringBuilder

		' Event flowsheet rows for this patient and admission that point at this procedure have
		' their link cleared. This runs before the base delete, inside the same transaction.
		sBuff.AppendLine(" UPDATE EventFlowsheets ")
		sBuff.AppendLine(" SET    LinkedID = NULL ")
		sBuff.AppendLine(" WHERE  OrgId = " + GenericADO.SQLStr(Me("OrgID")))
		sBuff.AppendLine("        AND PatientID = " + GenericADO.SQLInt(Me("PatientID")))
		sBuff.AppendLine("        AND AdmitID = " + GenericADO.SQLInt(Me("AdmitID")))
		sBuff.AppendLine("        AND EventType = 'procedure' ")
		sBuff.AppendLine("        AND LinkedID = " + GenericADO.SQLStr(Me("InfantProcedureID")))
		Call ICLADO.ExecNonQuery(sBuff.ToString(), trans, "")

		If MyBase.Delete = False Then
			If transactionStarted Then
				trans.Rollback()
			End If
			Return False
		Else
			If transactionStarted Then
				trans.Commit()
			End If
			Return True
		End If

	End Function

	Public Sub New(ByVal seed As ModelDataSeed, ByVal parentObject As NNMInfant)
		MyBase.New(seed)
		' Infant must be set before ActiveAdmission is read from it.
		Me.Infant = parentObject
		_AdmitData = Me.Infant.ActiveAdmission
		' Registers this record for reminder fulfillment. The arguments name the description,
		' code, reminder, completed-by and completion date/time fields it exposes.
		ReminderEventSubscriber.AddReminderFulfillmentEventSubscriber(Me, "Procedure", "ProcedureDescription", "ProcedureCodeID", "ReminderIDFullfilled", "CompletedByStaffID", "DateEnded", "TimeEnded", "DateEnded")
	End Sub

End Class
End Namespace
