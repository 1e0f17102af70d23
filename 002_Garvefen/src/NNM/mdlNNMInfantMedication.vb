' Manages one infant's medication order: it loads an order by its ID or creates a new one for an
' infant, validates it before saving, and checks whether it can be deleted. Both the commit and
' delete checks query other tables through the object's connection and current transaction. Some
' checks ask the user through prompts. The general medication code and description are looked up
' from the order's MedicationCodeID and exposed as virtual fields through the Field indexer. The
' constructor registers two reminder subscribers by field name, and two of those names are served
' by these virtual fields.
Option Explicit On
Option Strict On

Imports Garvefen.NNM.Reminders
Imports System.Text

Namespace NNM
Public Class mdlNNMInfantMedication
    Inherits mdlPTDataBase

    ''' <summary>
    ''' Loads an existing order by the infant's OrgID and the given MedicationGivenID, so the same
    ''' ID under another organisation is never matched.
    ''' </summary>
    Public Shared Function GetInfantMedication(Infant As NNMInfant,
                                               MedicationGivenID As Integer) As mdlNNMInfantMedication
        Dim Seed As ModelDataSeed = ModelDataSeed.GetEntrySeed(Infant, "InfantMedications",
            "OrgID = " & GenericADO.SQLStr(Infant.OrgID) & " AND MedicationGivenID = " & GenericADO.SQLInt(MedicationGivenID))
        Return New mdlNNMInfantMedication(Seed)
    End Function

    Public Shared Function CreateInfantMedication(Infant As NNMInfant) As mdlNNMInfantMedication
        Dim Seed As ModelDataSeed = ModelDataSeed.CreateEntrySeed(Infant, "InfantMedications")
        Return New mdlNNMInfantMedication(Seed)
    End Function

    ''' <summary>
    ''' Builds a new list on every read, so a caller that changes the list does not change later
    ''' results; the names are in lower case.
    ''' </summary>
    Public Overrides ReadOnly Property AuditExcludedColumns As List(Of String)
        Get
            Return New List(Of String) From {"problemid", "timestarted", "timeended", "calculationperweight",
                                            "doctorgroupid", "dosageweight"}
        End Get
    End Property

    Public ReadOnly Property MedicationGeneralDesc As String
        Get
            ' Static locals in an instance property persist per object, so the lookup below runs
            ' only when MedicationCodeID differs from the value it last used. Otherwise the cached
            ' description is returned.
            Static LastCmdID As String = ""
            Static Desc As String = ""
            If LastCmdID <> Me.FieldStr("MedicationCodeID") Then
                Dim Cmd As New Text.StringBuilder
                Cmd.AppendLine(" SELECT MedicationCodesGeneral.CodeDescription ")
                Cmd.AppendLine(" FROM   MedicationCodes ")
                Cmd.AppendLine("        LEFT OUTER JOIN MedicationCodesGeneral ")
                Cmd.AppendLine("                     ON MedicationCodes.GeneralMedicationID = MedicationCodesGeneral.Code ")
                Cmd.AppendLine(" WHERE  MedicationCodeID = " & SQLStr(Me.FieldStr("MedicationCodeID")))

                ' Because of the LEFT OUTER JOIN, a medication with no matching general code still
                ' returns a row with a null description. DbStr turns that null into the returned
                ' string.
                Desc = DbStr(ExecScalar(Connection, Cmd.ToString, CnGetTransaction(Connection), False, 30))
                LastCmdID = Me.FieldStr("MedicationCodeID")
            End If
            Return Desc
        End Get
    End Property

    Public ReadOnly Property MedicationGeneralCode As String
        Get
            ' Uses the same per-object caching as MedicationGeneralDesc, keyed on
            ' MedicationCodeID, but keeps its own cache, so each property queries once on its own.
            Static LastCmdID As String = ""
            Static Code As String = ""
            If LastCmdID <> Me.FieldStr("MedicationCodeID") Then
                Dim Cmd As New Text.StringBuilder
                Cmd.AppendLine(" SELECT MedicationCodesGeneral.Code ")
                Cmd.AppendLine(" FROM   MedicationCodes ")
                Cmd.AppendLine("        LEFT OUTER JOIN MedicationCodesGeneral ")
                Cmd.AppendLine("                     ON MedicationCodes.GeneralMedicationID = MedicationCodesGeneral.Code ")
                Cmd.AppendLine(" WHERE  MedicationCodeID = " & SQLStr(Me.FieldStr("MedicationCodeID")))

                Code = DbStr(ExecScalar(Connection, Cmd.ToString, CnGetTransaction(Connection), False, 30))
                LastCmdID = Me.FieldStr("MedicationCodeID")
            End If
            Return Code
        End Get
    End Property

    Public Sub New(DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)
        ' TaskDescription and MedicationGeneralCode are not table columns; the Field getter
        ' computes them, so renaming either case there breaks this registration.
        ReminderEventSubscriber.AddReminderFulfillmentEventSubscriber(
        Me, "Medication", "TaskDescription", "MedicationGeneralCode", "ReminderIDFullfilled",
        "DoctorID", "OrderedDate", "OrderedTime")

        Garvefen.NNM.Reminders.ReminderEventSubscriber.AddRulesProcessorSubscriber(Me,
        "medorder", "OrderedDate", "OrderedTime", "MedicationGivenID")
    End Sub

    Default Public Overrides Property Field(FieldName As String) As Object
        Get
            ' Field names are compared in lower case, so "TaskDescription" and "taskdescription"
            ' reach the same branch.
            Select Case FieldName.ToLower()
                Case "medicationgeneralcode"
                    Return MedicationGeneralCode
                Case "taskdescription"
                    ' A description "X" yields "X order"; with no general description found the
                    ' task description is blank, not " order".
                    Return IfStr(MedicationGeneralDesc <> "", Me.MedicationGeneralDesc & " order", "")
                Case Else
                    Return MyBase.Field(FieldName)
            End Select
        End Get
        Set(value As Object)
            Select Case FieldName.ToLower
                Case "comments"
                    ' A null or DBNull comment is stored as an empty string, so the Comments
                    ' column never receives a null through this setter.
                    If IsDBNull(value) Or IsNothing(value) Then
                        MyBase.Field(FieldName) = String.Empty
                    Else
                        MyBase.Field(FieldName) = value
                    End If
                Case Else
                    MyBase.Field(FieldName) = value
            End Select
        End Set
    End Property

    Public Overrides Function Commit() As Boolean
        ' With nothing changed, it reports success without setting common values or writing
        ' anything.
        If Me.HasChanges = False Then Return True
        SetCommonValues()
        ' The row's key is MedicationGivenID, which the base commit fills as a manual ID rather
        ' than leaving it to the database.
        Return CommitEntryWithManualID("MedicationGivenID")
    End Function

    Public Overrides Function ValidateEntryForCommit() As Boolean
        If MyBase.ValidateEntryForCommit() = False Then Return False
        ' Server time is read once, so the future-date checks for the ordered date/time and the
        ' start date compare against the same instant.
        Dim SQLServerNow As DateTime = SQLServerDateTime(Me.Connection)
        If Validate_FieldIsRequired("OrderedDate", "Ordered Date") = False Then Return False
        If Validate_FieldIsRequired("OrderedTime", "Ordered Time") = False Then Return False
        'OrderedDate/OrderedTime 
        If DbDateTimeCombine(Me.Field("OrderedDate"), Me.Field("OrderedTime")) > SQLServerNow Then
            SetError("Error Message", "Date/time ordered cannot be into the future.", "OrderedDate") : Return False
        ElseIf DbDateTimeCombine(Me.Field("OrderedDate"), Me.Field("OrderedTime")) < Infant.ActiveAdmission.AdmitDateTime.Value Then
            SetError("Error Message", "Order date/time cannot be earlier than the admission date/time which is " & ToStrISODateTimeFmt(Infant.ActiveAdmission.AdmitDateTime.Value) & ".", "OrderedDate") : Return False
        End If
        If Validate_FieldIsRequired("MedicationCodeID", "Medication ID") = False Then Return False
        If Validate_FieldIsRequired("DoctorID", "Ordered By") = False Then Return False
        'Planned days cannot be less than or equal to zero
        If Validate_FieldIsRequired("PlannedDays", "Days Planned") = False Then Return False
        ' Required-field checks run first, so FieldInt here is only reached when PlannedDays holds
        ' a value.
        If FieldInt("PlannedDays") <= 0 Then SetError("Error Message", "Days planned must be greater than zero.", "PlannedDays") : Return False
        ' Validate start date cannot be before order date
        If Validate_FieldIsRequired("DateStarted", "Date Started") = False Then Return False
        ' The start date is compared with the date part of OrderedDate only, so starting later on
        ' the same day as the order passes.
        If FieldDate("DateStarted") < FieldDate("OrderedDate") Then SetError("Error Message", "Date started cannot be prior to order date.", "DateStarted") : Return False
        If FieldDate("DateStarted") > SQLServerNow Then SetError("Error Message", "Date started cannot be into the future.", "DateStarted") : Return False
        ' Validate end if proper if entered
        If FieldIsNull("DateEnded") = False Then
            If FieldDate("DateStarted") > FieldDate("DateEnded") Then
                SetError("Error Message", "End date must be the same as or later than the start date.", "DateEnded") : Return False
            ElseIf (FieldDate("DateEnded") - FieldDate("DateStarted")).Days + 1 <> FieldInt("PlannedDays") Then
                SetError("The end date must be consistent with the days planned. " & vbNewLine _
                    & vbNewLine & " Enter " & CStr((FieldDate("DateEnded") - FieldDate("DateStarted")).Days + 1) _
                    & " in the Days Planned field in order to end this medication course.") : Return False
            End If
        End If
        Dim descriptionFieldName As String
        ' The configured display type picks which name column the active-code check uses as the
        ' medication description: BrandName for "brand", GenericName otherwise.
        If NNMConfig.NNMConfigItem("MedicationDisplayType").ToLower() = "brand" Then
            descriptionFieldName = "BrandName"
        Else
            descriptionFieldName = "GenericName"
        End If
        If Validate_FieldCodeIsActive("MedicationCodeID", "MedicationCodes", "MedicationCodeID",
                    descriptionFieldName, "Medication ID", "") = False Then Return False
        ' Ordering staff must be active and have staff category D or N.
        If Validate_FieldCodeIsActive("DoctorID", "MedicalStaff", "MedicalStaffID",
                    "MedicalStaffID", "Medical Staff", "and StaffCategory in ('D','N')") = False Then Return False
        ' The allergy prompt runs only after all field checks pass, so the user is asked only
        ' about an order that is otherwise valid.
        If Me.CheckAndPromptPatientAllergies = False Then Return False
        'Check for duplicate Med orders
        If Me.IsNewAndUncommited Then
            Dim AlreadyOrderedCmd As StringBuilder = New StringBuilder
            AlreadyOrderedCmd.AppendLine(" SELECT TOP 1 OrderedDate ")
            AlreadyOrderedCmd.AppendLine(" FROM   InfantMedications ")
            AlreadyOrderedCmd.AppendLine(" WHERE  PatientID = " & Infant.PatientID)
            AlreadyOrderedCmd.AppendLine("        AND OrgID = " & SQLStr(Infant.OrgID))
            AlreadyOrderedCmd.AppendLine("        AND DateEnded IS NULL ")
            AlreadyOrderedCmd.AppendLine("        AND MedicationCodeID = " & SQLStr(Me.FieldStr("MedicationCodeID")))
            Dim AlreadyOrderedDate As Date = DbDate(ExecScalar(Connection, AlreadyOrderedCmd.ToString,
                                                    CnGetTransaction(Connection), False, 30))
            ' A result equal to Date.MinValue counts as no open order found. Otherwise the user
            ' may still proceed by answering Yes.
            If AlreadyOrderedDate > Date.MinValue Then
                If InquirePrompt("There is already an open order for this medication dated " & ToStrISODateFmt(AlreadyOrderedDate) & ".  Do you want to proceed anyway?", "Warning Message", Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.DialogResult.Yes) = Windows.Forms.DialogResult.No Then
                    SetError("Save Canceled.") : Return False
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Lists the patient's allergy reactions and severities recorded against the general medication
    ''' behind this order's MedicationCodeID. If any are found, it asks whether to continue, and
    ''' answering No records "Save Canceled." and returns False.
    ''' </summary>
    Public Function CheckAndPromptPatientAllergies() As Boolean
        Dim SelectPatientAllergiesCmd As New StringBuilder()
        SelectPatientAllergiesCmd.AppendLine(" SELECT MedicationAllergyReactionList.Reaction, ")
        SelectPatientAllergiesCmd.AppendLine("        MedicationAllergySeverityList.Severity ")
        SelectPatientAllergiesCmd.AppendLine(" FROM   MedicationAllergies ")
        SelectPatientAllergiesCmd.AppendLine("        LEFT JOIN MedicationCodesGeneral ")
        SelectPatientAllergiesCmd.AppendLine("               ON MedicationAllergies.MedicationCodeGeneralCode = MedicationCodesGeneral.Code ")
        SelectPatientAllergiesCmd.AppendLine("        LEFT JOIN MedicationCodes ")
        SelectPatientAllergiesCmd.AppendLine("               ON MedicationAllergies.MedicationCodeGeneralCode = MedicationCodes.GeneralMedicationID ")
        SelectPatientAllergiesCmd.AppendLine("        LEFT JOIN MedicationAllergyReactionList ")
        SelectPatientAllergiesCmd.AppendLine("               ON MedicationAllergies.ReactionListID = MedicationAllergyReactionList.ListID ")
        SelectPatientAllergiesCmd.AppendLine("        LEFT JOIN MedicationAllergySeverityLIst ")
        SelectPatientAllergiesCmd.AppendLine("               ON MedicationAllergies.SeverityListID = MedicationAllergySeverityList.ListID ")
        SelectPatientAllergiesCmd.AppendLine(" WHERE  MedicationAllergies.OrgID = " & SQLStr(Infant.OrgID))
        SelectPatientAllergiesCmd.AppendLine("        AND MedicationAllergies.PatientID = " & Infant.PatientID)
        SelectPatientAllergiesCmd.AppendLine("        AND MedicationCodes.MedicationCodeID = " & SQLStr(Me.FieldStr("MedicationCodeID")))
        ' An allergy still counts when its InactiveDate is empty or falls on or after the order
        ' date, so one ended before the order date is ignored.
        SelectPatientAllergiesCmd.AppendLine("        AND (MedicationAllergies.InactiveDate IS NULL OR MedicationAllergies.InactiveDate >= " & SQLDate(Me.FieldDate("OrderedDate"), True) & ")")
        Dim AllergiesDt As DataTable = Nothing
        CreateAndFillDt(Connection, SelectPatientAllergiesCmd.ToString, AllergiesDt, CnGetTransaction(Connection))
        If AllergiesDt.Rows.Count > 0 Then

            Dim PromptText As New StringBuilder
            PromptText.AppendLine("***WARNING***")
            PromptText.AppendLine()
            PromptText.AppendLine("There are one or more allergic reactions listed for this medication for this patient. These include:")
            PromptText.AppendLine()
            For Each ar As DataRow In AllergiesDt.Rows
                ' Each matching allergy row adds one line with its reaction and severity.
                PromptText.AppendLine(" -  Reaction: " & DbStr(ar("Reaction")) & "   Severity: " & DbStr(ar("Severity")))
            Next
            PromptText.AppendLine()
            PromptText.AppendLine("Do you want to continue?")
            If InquirePrompt(PromptText.ToString, "Medication Allergies Found", Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.DialogResult.Yes) = Windows.Forms.DialogResult.No Then
                SetError("Save Canceled.") : Return False
            End If
        End If
        Return True
    End Function

    Public Overrides Function ValidateEntryForDelete() As Boolean
        If MyBase.ValidateEntryForDelete = False Then Return False
        ' The table function expands each IV record's MedicationGivenIDs for this infant. Deletion
        ' is refused if any expanded row refers to this order's MedicationGivenID.
        If DbBool(ExecScalar(Connection,
            "SELECT TOP 1 1 FROM   NrsIVs  CROSS APPLY BuildNrsIVMedicationsChildTable (NrsIVs.OrgID, NrsIVs.MedicationGivenIDs) AS ChildTable " _
            & " WHERE OrgID = " & SQLStr(Infant.OrgID) & " AND PatientID = " & SQLInt(Infant.PatientID) _
            & " AND MedicationGivenID = " & SQLInt(Me.FieldInt("MedicationGivenID")),
                CnGetTransaction(Connection), False, 30)) = True Then
            SetError("This Medication Order cannot be deleted since it is being used on an IV medication record.") : Return False
        End If
        Return True
    End Function
End Class
End Namespace
