' Loads, checks and saves one infant record together with the mother, pregnancy, live birth, fetus
' and vitals records linked to it, each held in its own model. A constructor sets add or edit mode
' and seeds the infant model. The other models are reached through properties backed by private
' fields, and an optional model is validated or committed only when its field is set. Validate
' must run before Commit. It matches a new mother against saved ones, derives MotherAge and copies
' shared fields between models. Commit writes the models in a fixed order inside one transaction.
' The relink methods call Commit to move the infant to another mother or pregnancy, then delete
' records that no infant uses any more.
Imports System.Text
Imports System.Windows.Forms

Namespace NNM
Partial Public Class NNMInfant
    Implements IInfant

    ''' <summary>
    ''' Creates an infant in add mode with a new, unsaved infant entry. The caller name is checked
    ''' before any model is built, so an unlisted caller gets an exception and no entry.
    ''' </summary>
    Public Sub New(ByVal CreatedInProgramRoutine As String)
        ModError.SetCurrentNNMInfantID(0)    'Not an existing infant; flag as zero since we have no infant id
        CreatedInProgramRoutine_Validate(CreatedInProgramRoutine)
        _CreatedInProgramRoutine = CreatedInProgramRoutine

        ' AssignExistingMom sets this to True, and Validate's second and third mother searches run
        ' only while it is still False.
        _ExistingMotherSelected = False

        ' In Validate, add mode decides whether the mother search runs. In Commit, it makes the
        ' infant be written twice, the second time with its new mother, pregnancy and fetus links.
        EditMode = InfantEditMode.AddMode
        Me.InfantModel = New mdlInfant(ModelDataSeed.CreateEntrySeed(Me, "Infants"))

        Me.InfantModel.FieldStr("OrgID") = NNMConfig.NNMConfigItem("SiteOrgID")
        'super special case #1: establish the infant's new uncommited state with a defined OrgID
        ' - because the Mother model depends on OrgID field being populated and it's loaded
        '   as child object of Infant
    End Sub
    ''' <summary>
    ''' Opens a saved infant in edit mode. The patient id is given to the error module first, even
    ''' before the caller name is checked.
    ''' </summary>
    Public Sub New(ByVal orgID As String, ByVal patientID As Int32, ByVal CreatedInProgramRoutine As String)
        ModError.SetCurrentNNMInfantID(patientID)
        CreatedInProgramRoutine_Validate(CreatedInProgramRoutine)
        _CreatedInProgramRoutine = CreatedInProgramRoutine

        _ExistingMotherSelected = False

        ' In edit mode, Validate skips the mother search, Commit raises the demographics change
        ' event, and the infant is written only once.
        EditMode = InfantEditMode.EditMode
        ' The filter is built with the string and integer SQL helpers, and GetEntrySeed loads the
        ' Infants row that matches both the organization and the patient id.
        Dim keywhere As String = "OrgID = " & GenericADO.SQLStr(orgID) & " and PatientID = " & GenericADO.SQLInt(patientID)
        Me.InfantModel = New mdlInfant(ModelDataSeed.GetEntrySeed(Me, "Infants", keywhere))
    End Sub

#Region " Methods "
    ''' <summary>
    ''' Guards both constructors: the caller passes its own routine name, and only names in this
    ''' list may create an infant. The name is lowercased before matching, so a caller may use any
    ''' case, but each entry added here must be written in lowercase or it can never match. Any
    ''' other name falls to Case Else and throws NotSupportedException.
    ''' </summary>
    Private Sub CreatedInProgramRoutine_Validate(ByVal CreatedInProgramRoutine As String)
        Select Case LCase(CreatedInProgramRoutine)
            Case "frmpatientcentral.new", _
                    "frminitialentry.load_patient_info", _
                    "modformatnotes.generate_notecontent", _
                    "flowsheetdocengine.getpatientlist", _
                    "frmnnmvon.extractpatient", _
                    "quickadmitdata.new", _
                    "frmnnmdemographicsobhistorywrap.newpatient", _
                    "modadtinterface.quickadmitfromadt", _
                    "frmrelinkmother", _
                    "clsformlogic.commit_newinfantandadmission", _
                    "nnminterop.make_one_flowsheet", _
                    "rptsignout.gen_report_record", _
                    "frmmerge.new", _
                    "frmmerge.cmdfindtarget", _
                    "frmmerge.cmdfindsource", _
                    "ndextract", _
                    "clsbatchnotereports.updateinfant", _
                    "frmpatientdocumentlog.cmdinterfaceview_click", _
                    "o2detailfixprogram", _
                    "dataextract"
            Case Else
                'If this is thrown, then the calling procedure is no authorized to instantiate the infant
                'Add its name and scope to the list above that passes this test.
                Throw New System.NotSupportedException("The infant can only be instantiated from authorized program/subroutines.")

        End Select
    End Sub

    ''' <summary>
    ''' Checks each loaded model before a save and prepares data shared across models. It returns
    ''' False with Err set for a problem the user can fix, and throws when a model fails without
    ''' giving an error. In add mode it may show message boxes and a find dialog, and it can replace
    ''' the mother and pregnancy models as a side effect. Order matters: the mother search runs
    ''' before the mother model is validated, and MotherAge is filled in before the delivery
    ''' statistics model is validated.
    ''' </summary>
    Public Function Validate() As Boolean
        'Entry Procedure has to take into account handling of the new mother
        'model, as well as considerations for data across three models.
        Err = Nothing

        'infantmodel first
        If Me.InfantModel.ValidateEntryForCommit = False Then
            ' A model that fails validation must report an error. Its error is wrapped with the
            ' model's name so the caller can tell which part failed; the same pattern repeats for
            ' each model below.
            If Me.InfantModel.HasError Then
                Me.Err = New ErrNNMInfant(Me.InfantModel.Err, "InfantModel")
                Return False
            Else
                Throw New Exception("There was a problem in validating an InfantModel entry but no error was returned by the model.")
            End If
        End If

        ' Optional models are tested through their backing fields, and one that is Nothing is
        ' skipped rather than validated.
        If Me._infantlivebirthmodel IsNot Nothing Then
            'and the infant live birth model
            If Me.InfantLiveBirthModel.ValidateEntryForCommit = False Then
                If Me.InfantLiveBirthModel.HasError Then
                    Me.Err = New ErrNNMInfant(Me.InfantLiveBirthModel.Err, "InfantLiveBirthModel")
                    Return False
                Else
                    Throw New Exception("There was a problem in validating an InfantLiveBirthModel entry but no error was returned by the model.")
                End If
            End If
        End If

        ' The birth and admission vitals are prepared for every infant, in add and edit mode
        ' alike. Their error object is passed back as it is instead of being wrapped.
        If Not Me.BirthAdmitVitals.InitializeForInfant Then
            Me.Err = Me.BirthAdmitVitals.Err
            Return False
        End If

        If Me._Fetusmodel IsNot Nothing Then
            'and the fetus live birth model
            If Me.FetusModel.ValidateEntryForCommit = False Then
                If Me.FetusModel.HasError Then
                    Me.Err = New ErrNNMInfant(Me.FetusModel.Err, "FetusModel")
                    Return False
                Else
                    Throw New Exception("There was a problem in validating a FetusModel entry but no error was returned by the model.")
                End If
            End If
        End If

        ' Link Maternal ID if already in db, but only at record creation
        If Me.EditMode = InfantEditMode.AddMode Then
            ' The three searches below run only when a new infant is being added with a mother
            ' entry that has never been saved. An infant in edit mode, or a mother that is already
            ' saved, skips all of them.
            If Not Me.motherModel Is Nothing Then
                If Me.motherModel.IsNewAndUncommited Then
                    '1. Search by MR
                    Dim iMR As String = Trim(GenericADO.DbStr(Me.motherModel.FieldObj("MedicalRecordNumber")))
                    ' Step 1 runs only when a medical record number was entered. A match shows the
                    ' first matching row's name, birth date, blood type and maiden name, so the
                    ' user can confirm it is the same person.
                    If iMR <> "" Then
                        Dim sqlStr As String = "Select * From Mothers " & _
                                                " where OrgID = " & GenericADO.SQLStr(Me.OrgID) & _
                                                " and MedicalRecordNumber = " & GenericADO.SQLStr(iMR)
                        Dim dtMother As System.Data.DataTable = Nothing
                        IclADO.CreateAndFillDt(sqlStr, dtMother, Nothing)
                        ' Only the first matching row is offered; if the user answers No, the
                        ' search falls through to SSN.
                        If dtMother.Rows.Count > 0 Then
                            'Prompt if correct mother
                            Dim drMother As DataRow = dtMother.Rows(0)
                            Dim promptMsg As String = "A mother named " & GenericADO.DbStr(drMother("CurrentFirstName")) & " " & GenericADO.DbStr(drMother("CurrentLastName")) &
                                " already exists with medical record number " & iMR & ".  "
                            If Not IsDBNull(drMother("DateOfBirth")) Then _
                                promptMsg &= vbNewLine & vbNewLine & "Her birth date is " & ToStrISODateFmt(GenericADO.DbDate(drMother("DateOfBirth"))) & ".  "
                            If Trim(GenericADO.DbStr(drMother("BloodType"))) <> "" Then _
                                promptMsg &= "Her blood type is " & GenericADO.DbStr(drMother("BloodType")) & GenericADO.DbStr(drMother("BloodRh")) & ".  "
                            If Trim(GenericADO.DbStr(drMother("MaidenLastName"))) <> "" Then _
                                promptMsg &= "Her maiden name is " & GenericADO.DbStr(GenericADO.DbStr(drMother("MaidenLastName"))) & ".  "
                            promptMsg &= vbNewLine & vbNewLine & "Is this the mother you want to use for the infant you are attempting to add?"
                            ' AssignExistingMom replaces the mother model and sets
                            ' _ExistingMotherSelected, and that flag is what makes the next two
                            ' searches skip.
                            If modMsgBox.MsgBox(promptMsg, MsgBoxStyle.YesNo, "Assign Existing Mother?") = MsgBoxResult.Yes Then AssignExistingMom(GenericADO.DbInt(drMother("MotherID")))
                        End If
                    End If
                    ' Reached when step 1 found nothing, had no number to search on, or the user
                    ' turned down the match.
                    If _ExistingMotherSelected = False Then
                        '2. Search by SSN, if no match by Med Record Number
                        Dim iSSN As String = Trim(GenericADO.DbStr(Me.motherModel.FieldObj("SSN")))
                        ' The SSN search skips a blank value and the empty input mask. That mask
                        ' is also what this method writes back for a blank SSN at its end, so
                        ' mothers saved with the placeholder are not offered as matches.
                        If iSSN <> "" And iSSN <> "___-__-____" Then
                            Dim sqlStr As String = "Select * From Mothers " & _
                                                " where OrgID = " & GenericADO.SQLStr(Me.OrgID) & _
                                                " and SSN = " & GenericADO.SQLStr(iSSN)
                            Dim dtMother As System.Data.DataTable = Nothing
                            IclADO.CreateAndFillDt(sqlStr, dtMother, Nothing)
                            If dtMother.Rows.Count > 0 Then
                                'Prompt if correct mother
                                Dim drMother As DataRow = dtMother.Rows(0)
                                Dim promptMsg As String = "A mother named " & GenericADO.DbStr(drMother("CurrentFirstName")) & " " & GenericADO.DbStr(drMother("CurrentLastName")) &
                                    " already exists with social security number " & iSSN & ".  "
                                If Not IsDBNull(drMother("DateOfBirth")) Then _
                                    promptMsg &= vbNewLine & vbNewLine & "Her birth date is " & ToStrISODateFmt(GenericADO.DbDate(drMother("DateOfBirth"))) & ".  "
                                ' The medical record number is shown here because this mother was
                                ' found by SSN; in step 1 it was the search key itself.
                                If Not IsDBNull(drMother("MedicalRecordNumber")) Then _
                                    promptMsg &= vbNewLine & vbNewLine & "Her medical record number is " & GenericADO.DbStr(drMother("MedicalRecordNumber")) & ".  "
                                If Trim(GenericADO.DbStr(drMother("BloodType"))) <> "" Then _
                                    promptMsg &= "Her blood type is " & GenericADO.DbStr(drMother("BloodType")) & GenericADO.DbStr(drMother("BloodRh")) & ".  "
                                If Trim(GenericADO.DbStr(drMother("MaidenLastName"))) <> "" Then _
                                    promptMsg &= "Her maiden name is " & GenericADO.DbStr(GenericADO.DbStr(drMother("MaidenLastName"))) & ".  "
                                promptMsg &= vbNewLine & vbNewLine & "Is this the mother you want to use for the infant you are attempting to add?"
                                If modMsgBox.MsgBox(promptMsg, MsgBoxStyle.YesNo, "Assign Existing Mother?") = MsgBoxResult.Yes Then AssignExistingMom(GenericADO.DbInt(drMother("MotherID")))
                            End If
                        End If
                    End If
                    ' Step 3 only counts mothers with the same current first and last name. The
                    ' count is shown to the user, and the actual list comes from the find dialog.
                    If _ExistingMotherSelected = False Then
                        '3. Search by Name
                        Dim sqlStr As New Text.StringBuilder

                        sqlStr.AppendLine(" SELECT count(DISTINCT Mothers.Motherid) as Cnt ")
                        sqlStr.AppendLine(" FROM   Mothers ")
                        sqlStr.AppendLine("        LEFT JOIN infants ")
                        sqlStr.AppendLine("               ON infants.motherid = mothers.motherid ")
                        ' The WHERE clause filters on Mothers columns, so rows kept by the RIGHT
                        ' JOIN that have no matching mother drop out. The count therefore covers
                        ' only mothers linked through an infant to an InfantAdmits row, and
                        ' DISTINCT counts a mother with several infants or admissions once.
                        sqlStr.AppendLine("        RIGHT JOIN infantadmits ")
                        sqlStr.AppendLine("                ON Infantadmits.patientid = infants.patientid ")
                        sqlStr.AppendLine(" WHERE  Mothers.OrgID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID))
                        sqlStr.AppendLine(" and Mothers.CurrentFirstName = " & GenericADO.SQLStr(Me.motherModel.FieldObj("CurrentFirstName")))
                        sqlStr.AppendLine("        And Mothers.CurrentLastName = " & GenericADO.SQLStr(Me.motherModel.FieldObj("CurrentLastName")))

                        ' With no matching mother the count is 0, and no prompt is shown.
                        Dim matchcount As Int32 = GenericADO.DbInt(IclADO.ExecScalar(sqlStr.ToString, Nothing, False))

                        ' Example: two saved mothers share the typed name. The user can decline to
                        ' view them and still add a new mother. Declining both questions sets an
                        ' error on CurrentLastName and stops the add. Choosing to view opens the
                        ' find dialog.
                        If matchcount > 0 Then
                            If modMsgBox.MsgBox(CStr(matchcount) & " mothers exist with the name " & GenericADO.DbStr(Me.motherModel.FieldObj("CurrentFirstName")) & " " & GenericADO.DbStr(Me.motherModel.FieldObj("CurrentLastName")) & _
                              ".   Do you want to view these mothers?", _
                                      MsgBoxStyle.YesNo, "Warning Message") = MsgBoxResult.No Then

                                If modMsgBox.MsgBox("Do you want to add this mother?", MsgBoxStyle.YesNo, "Warning Message") = MsgBoxResult.No Then
                                    Me.Err = New ErrNNMInfant("Mother", "No mother can be identified for this patient.  Patient not added.", "CurrentLastName", "MotherModel")
                                    Return False
                                End If
                            Else
                                ' The dialog starts with the typed name. OK links the chosen
                                ' MotherID; cancelling asks again whether to add this mother as
                                ' new.
                                Dim fndMoth As New frmNNMMotherFind(GenericADO.DbStr(Me.motherModel.FieldObj("CurrentFirstName")), GenericADO.DbStr(Me.motherModel.FieldObj("CurrentLastName")))
                                If fndMoth.ShowDialog = DialogResult.OK Then
                                    AssignExistingMom(fndMoth.MotherID)
                                Else
                                    If modMsgBox.MsgBox("You have not selected an existing mother.  Do you want to add this mother?", MsgBoxStyle.YesNo, "Warning Message") = MsgBoxResult.No Then
                                        Me.Err = New ErrNNMInfant("Mother", "No mother can be identified for this patient.  Patient not added.", "CurrentLastName", "MotherModel")
                                        Return False
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        'and the mother and pregnancy model
        If Not Me._mothermodel Is Nothing And Not Me._pregnancydeliverystatisticsModel Is Nothing Then
            ' MotherAge is derived only when the mother's birth date is known. In interface mode
            ' it is always recomputed; otherwise it is filled only when empty, so an age entered
            ' by hand is kept.
            If motherModel.FieldIsNull("DateOfBirth") = False And (motherModel.IsInterfaceMode OrElse PregnancyDeliveryStatisticsModel.FieldIsNull("MotherAge")) Then
                ' The age runs from the mother's DateOfBirth to the infant's BirthDate on the live
                ' birth model, so it is her age at delivery, not her age today.
                Dim iMomAge As Integer = AgeInYears(GenericADO.DbDate(Me.motherModel.FieldObj("DateOfBirth")), GenericADO.DbDate(Me.InfantLiveBirthModel.FieldObj("BirthDate")))
                Me.PregnancyDeliveryStatisticsModel.FieldObj("MotherAge") = iMomAge
            End If
        End If

        ' The mother model is validated after the search above, so when an existing mother was
        ' chosen it is that loaded record, not the typed entry, that gets checked.
        If Me._mothermodel Is Nothing = False Then
            If Me.motherModel.ValidateEntryForCommit = False Then
                If Me.motherModel.HasError Then
                    Me.Err = New ErrNNMInfant(Me.motherModel.Err, "MotherModel")
                    Return False
                Else
                    Throw New Exception("There was a problem in validating a MotherModel entry but no error was returned by the model.")
                End If
            End If
        End If

        If Me._pregnancyModel Is Nothing = False Then
            'and the pregnancy model
            If Me.PregnancyModel.ValidateEntryForCommit = False Then
                If Me.PregnancyModel.HasError Then
                    Me.Err = New ErrNNMInfant(Me.PregnancyModel.Err, "PregnancyModel")
                    Return False
                Else
                    Throw New Exception("There was a problem in validating a PregnancyModel entry but no error was returned by the model.")
                End If
            End If
        End If


        If Me._pregnancyMotherDemogModel Is Nothing = False Then
            'and the pregnancy mother demograhics model
            If Me.PregnancyMotherDemogModel.ValidateEntryForCommit = False Then
                If Me.PregnancyMotherDemogModel.HasError Then
                    Me.Err = New ErrNNMInfant(Me.PregnancyMotherDemogModel.Err, "PregnancyMotherDemogModel")
                    Return False
                Else
                    Throw New Exception("There was a problem in validating a PregnancyMotherDemographicsModel entry but no error was returned by the model.")
                End If
            End If
        End If

        'and the pregnancy delivery Stats model
        If Me._pregnancydeliverystatisticsModel Is Nothing = False Then
            If Me.PregnancyDeliveryStatisticsModel.ValidateEntryForCommit = False Then
                If Me.PregnancyDeliveryStatisticsModel.HasError Then
                    Me.Err = New ErrNNMInfant(Me.PregnancyDeliveryStatisticsModel.Err, "PregnancyDeliveryStatisticsModel")
                    Return False
                Else
                    Throw New Exception("There was a problem in validating a PregnancyDeliveryStatisticsraphicsModel entry but no error was returned by the model.")
                End If
            End If
        End If

        'and the pregnancy comments
        If Me._pregnancyCommentsModel Is Nothing = False Then
            If Me.PregnancyCommentsModel.ValidateEntryForCommit = False Then
                If Me.PregnancyCommentsModel.HasError Then
                    Me.Err = New ErrNNMInfant(Me.PregnancyCommentsModel.Err, "PregnancyCommentsModel")
                    Return False
                Else
                    Throw New Exception("There was a problem in validating a PregnancyCommentsModel entry but no error was returned by the model.")
                End If
            End If
        End If


        ' Each child field is tested for Nothing first, since a model not yet loaded has no
        ' changes. The stamp goes on the infant row even when only a
        ' child model changed.
        If Me._InfantModel.HasChanges OrElse (Me._infantlivebirthmodel IsNot Nothing AndAlso Me._infantlivebirthmodel.HasChanges) OrElse (Me._mothermodel IsNot Nothing AndAlso Me._mothermodel.HasChanges) OrElse (Me._pregnancyModel IsNot Nothing AndAlso Me._pregnancyModel.HasChanges) OrElse _
            (Me._pregnancyMotherDemogModel IsNot Nothing AndAlso Me._pregnancyMotherDemogModel.HasChanges) OrElse (Me._pregnancyCommentsModel IsNot Nothing AndAlso Me._pregnancyCommentsModel.HasChanges) OrElse (Me._pregnancydeliverystatisticsModel IsNot Nothing AndAlso Me._pregnancydeliverystatisticsModel.HasChanges) Then
            'now keep the infant class update linkage
            Me.InfantModel.FieldObj("InfantClassUpdatedBy") = NNMGlobals.CurrentUser.MedicalStaffID
            ' The stamp time comes from IclADO.SQLServerDateTime, the same source Commit uses for
            ' its event time.
            Me.InfantModel.FieldObj("InfantClassUpdatedOn") = IclADO.SQLServerDateTime
        End If

        'And just clean up any inter-model data items that needed to be copied across
        Me.FetusModel.FieldObj("GenderCodeID") = Me.InfantModel.FieldObj("GenderCodeID")
        ' These copies run after all the validations, so the copied values are not checked by the
        ' target models here. Commit writes each target model if it reports changes.
        Me.PregnancyModel.FieldObj("FatherFirstName") = Me.InfantModel.FieldObj("FatherFirstName")
        Me.PregnancyModel.FieldObj("FatherLastName") = Me.InfantModel.FieldObj("FatherLastName")
        Me.PregnancyModel.FieldObj("MotherFirstName") = Me.motherModel.FieldObj("CurrentFirstName")
        Me.PregnancyModel.FieldObj("MotherLastName") = Me.motherModel.FieldObj("CurrentLastName")
        Me.PregnancyDeliveryStatisticsModel.FieldObj("UltimateDeliveryMethod") = Me.InfantLiveBirthModel.FieldObj("UltimateDeliveryMethod")
        ' Both sides are compared as strings through DbStr. DeliveredHere is True only when the
        ' live birth HospitalID equals this infant's OrgID; any other HospitalID gives False.
        If GenericADO.DbStr(Me.InfantLiveBirthModel.FieldObj("HospitalID")) = GenericADO.DbStr(Me.InfantModel.FieldStr("OrgID")) Then
            Me.PregnancyDeliveryStatisticsModel.FieldObj("DeliveredHere") = True
        Else
            Me.PregnancyDeliveryStatisticsModel.FieldObj("DeliveredHere") = False
        End If
        ' A blank SSN is stored as the empty mask, which is the same mask the SSN search above
        ' treats as having no SSN.
        If GenericADO.DbStr(Me.motherModel.FieldObj("SSN")) = "" Then Me.motherModel.FieldObj("SSN") = "___-__-____"

        ' Reaching here means every loaded model passed and the shared fields are copied. Commit
        ' relies on this state but does not call Validate itself.
        Return True
    End Function
    ''' <summary>
    ''' Saves the infant and each loaded, changed child model in one transaction. On the first model
    ''' that fails, it rolls back and returns False with Err set. Callers should run Validate first,
    ''' because the mother match, the derived MotherAge and the shared-field copies happen there,
    ''' not here.
    ''' </summary>
    Public Function Commit() As Boolean
        Err = Nothing

        ' closetrans and idbTrans are passed together to the open, rollback and commit helpers,
        ' and every exit below passes the same pair.
        Dim closetrans As Boolean = False
        Dim idbTrans As System.Data.IDbTransaction = Nothing

        Try
            IclADO.TransOpenChk(closetrans, idbTrans)

            ' The infant row is written before its children. For a new infant this is its first
            ' save; its links to mother, pregnancy and fetus are written by a second infant commit
            ' further down, once those rows are saved.
            If Not Me.InfantModel.Commit Then
                If Me.InfantModel.HasError Then
                    IclADO.TransRollbackChk(closetrans, idbTrans)
                    Me.Err = New ErrNNMInfant(Me.InfantModel.Err, "InfantModel")
                    Return False
                Else
                    ' A throw inside the Try lands in the Catch below, which rolls back and
                    ' rethrows.
                    Throw New Exception("There was a problem in validating an InfantModel entry but no error was returned by the model.")
                End If
            End If
            ' PatientID is read only after the first infant commit. It then replaces the 0 that
            ' the add-mode constructor gave the error module.
            If Me.EditMode = InfantEditMode.AddMode Then
                ModError.SetCurrentNNMInfantID(Me.PatientID)
            End If

            ' A child model is written only when it is loaded and reports changes, in this order:
            ' mother, pregnancy, live birth, mother demographics, delivery statistics, fetus,
            ' comments. Mother, pregnancy and fetus are all saved before the infant reads their
            ' ids below.
            If Me._mothermodel Is Nothing = False AndAlso Me._mothermodel.HasChanges = True Then
                If Not Me.motherModel.Commit Then
                    If Me.motherModel.HasError Then
                        IclADO.TransRollbackChk(closetrans, idbTrans)
                        Me.Err = New ErrNNMInfant(Me.motherModel.Err, "MotherModel")
                        Return False
                    Else
                        Throw New Exception("There was a problem in validating a MotherModel entry but no error was returned by the model.")
                    End If
                End If
            End If

            If Me._pregnancyModel Is Nothing = False AndAlso Me._pregnancyModel.HasChanges = True Then
                If Not Me.PregnancyModel.Commit Then
                    If Me.PregnancyModel.HasError Then
                        IclADO.TransRollbackChk(closetrans, idbTrans)
                        Me.Err = New ErrNNMInfant(Me.PregnancyModel.Err, "PregnancyModel")
                        Return False
                    Else
                        Throw New Exception("There was a problem in validating a PregnancyModel entry but no error was returned by the model.")
                    End If
                End If
            End If

            If Me._infantlivebirthmodel Is Nothing = False AndAlso Me._infantlivebirthmodel.HasChanges = True Then
                If Not Me.InfantLiveBirthModel.Commit Then
                    If Me.InfantLiveBirthModel.HasError Then
                        IclADO.TransRollbackChk(closetrans, idbTrans)
                        Me.Err = New ErrNNMInfant(Me.InfantLiveBirthModel.Err, "InfantLiveBirthModel")
                        Return False
                    Else
                        Throw New Exception("There was a problem in validating an InfantLiveBirthModel entry but no error was returned by the model.")
                    End If
                End If
            End If

            If Me._pregnancyMotherDemogModel Is Nothing = False AndAlso Me._pregnancyMotherDemogModel.HasChanges = True Then
                If Not Me.PregnancyMotherDemogModel.Commit Then
                    If Me.PregnancyMotherDemogModel.HasError Then
                        IclADO.TransRollbackChk(closetrans, idbTrans)
                        Me.Err = New ErrNNMInfant(Me.PregnancyMotherDemogModel.Err, "PregnancyMotherDemogModel")
                        Return False
                    Else
                        Throw New Exception("There was a problem in validating a PregnancyMotherDemogModel entry but no error was returned by the model.")
                    End If
                End If
            End If

            If Me._pregnancydeliverystatisticsModel Is Nothing = False AndAlso Me._pregnancydeliverystatisticsModel.HasChanges = True Then
                If Not Me.PregnancyDeliveryStatisticsModel.Commit Then
                    If Me.PregnancyDeliveryStatisticsModel.HasError Then
                        IclADO.TransRollbackChk(closetrans, idbTrans)
                        Me.Err = New ErrNNMInfant(Me.PregnancyDeliveryStatisticsModel.Err, "PregnancyDeliveryStatisticsModel")
                        Return False
                    Else
                        Throw New Exception("There was a problem in validating a PregnancyDeliveryStatisticsModel entry but no error was returned by the model.")
                    End If
                End If
            End If

            If Me._Fetusmodel Is Nothing = False AndAlso Me._Fetusmodel.HasChanges = True Then
                If Not Me.FetusModel.Commit Then
                    If Me.FetusModel.HasError Then
                        IclADO.TransRollbackChk(closetrans, idbTrans)
                        Me.Err = New ErrNNMInfant(Me.FetusModel.Err, "FetusModel")
                        Return False
                    Else
                        Throw New Exception("There was a problem in validating a FetusModel entry but no error was returned by the model.")
                    End If
                End If
            End If

            If Me._pregnancyCommentsModel Is Nothing = False AndAlso Me._pregnancyCommentsModel.HasChanges = True Then
                If Not Me.PregnancyCommentsModel.Commit Then
                    If Me.PregnancyCommentsModel.HasError Then
                        IclADO.TransRollbackChk(closetrans, idbTrans)
                        Me.Err = New ErrNNMInfant(Me.PregnancyCommentsModel.Err, "PregnancyCommentsModel")
                        Return False
                    Else
                        Throw New Exception("There was a problem in validating a PregnancyCommentsModel entry but no error was returned by the model.")
                    End If
                End If
            End If

            'Set Linkages as needed, without calling dirty flags.

            'And save any changes to the infant regarding linking to the
            'pregnancy/mother record ids for the case of all new records
            If Me.EditMode = InfantEditMode.AddMode Then
                ' In add mode the infant takes the ids from the mother, pregnancy and fetus models
                ' and is committed a second time. In edit mode the links stay as they are, unless
                ' a relink method set them before calling Commit.
                With Me.InfantModel
                    .FieldObj("MotherID") = Me.motherModel.FieldObj("MotherID")
                    .FieldObj("PregnancyID") = Me.PregnancyModel.FieldObj("PregnancyID")
                    .FieldObj("FetusID") = Me.FetusModel.FieldObj("FetusID")
                    If Not Me.InfantModel.Commit Then
                        If Me.InfantModel.HasError Then
                            IclADO.TransRollbackChk(closetrans, idbTrans)
                            Me.Err = New ErrNNMInfant(Me.InfantModel.Err, "InfantModel")
                            Return False
                        Else
                            Throw New Exception("There was a problem in validating an InfantModel entry but no error was returned by the model.")
                        End If
                    End If
                End With
            End If

            'Save initial vitals
            If Not Me.BirthAdmitVitals.CommitForInfant Then
                ' The vitals error is passed on without wrapping, as in Validate.
                IclADO.TransRollbackChk(closetrans, idbTrans)
                Me.Err = Me.BirthAdmitVitals.Err
                Return False
            End If

            ' The event time is read before the transaction is committed.
            Dim commitTime As DateTime = IclADO.SQLServerDateTime

            ' The demographics change event is raised only when an existing infant is being
            ' edited, with the patient id passed as text; a new infant raises none here.
            If Me.EditMode = InfantEditMode.EditMode Then
                Call NNMMisc.Process_Event(Me, "demogchg", commitTime, Me.PatientID.ToString)
            End If

            IclADO.TransCommitChk(closetrans, idbTrans)

        Catch ex As Exception
            ' Any exception is rolled back here and rethrown unchanged, including the ones thrown
            ' above for a model that failed without giving an error.
            IclADO.TransRollbackChk(closetrans, idbTrans)

            Throw
        End Try
        ' Edit mode is set only after success. A failed add can therefore be retried as an add,
        ' while a Commit after a successful add skips the add-only linking and raises the change
        ' event.
        Me.EditMode = InfantEditMode.EditMode
        Return True
    End Function
    ''' <summary>
    ''' Links the new infant to a chosen saved mother, replacing the typed mother model with her
    ''' record. When a sibling was born close to this infant, it also reuses that sibling's
    ''' pregnancy. Validate calls it from each of its three searches.
    ''' </summary>
    Private Sub AssignExistingMom(ByVal MotherID As Integer)

        ' The new model is loaded only by OrgID and MotherID, so the mother fields typed during
        ' this add are not carried over.
        Me.motherModel = New mdlmother(ModelDataSeed.GetEntrySeed(Me, "Mothers", "OrgID = " & GenericADO.SQLStr(Me.InfantModel.FieldStr("OrgID")) &
                                 " AND MotherID = " & GenericADO.SQLInt(MotherID)))
        'We have a mother ID.  Use we to see if there is a pregnancy.  If Yes, use it. If 
        'one exists too close to the infant birth, then set backmotherID null.  
        Dim FindPregnancySql As String = "select Infants.*, InfantLiveBirths.BirthDate from Infants " & _
            " left outer join InfantLiveBirths on Infants.OrgID = " & GenericADO.SQLStr(Me.OrgID) & _
            " and Infants.PatientID = InfantLiveBirths.PatientID " & _
            " Where infants.MotherID = " & GenericADO.SQLDbl(Me.motherModel.FieldObj("MotherID")) & _
            " and Infants.OrgID = " & GenericADO.SQLStr(Me.OrgID) & _
            " order by birthdate desc"
        ' Lists this mother's infants with their birth dates, newest first, so row 0 is the most
        ' recent sibling.
        Dim PregnancyDt As DataTable = Nothing
        IclADO.CreateAndFillDt(FindPregnancySql, PregnancyDt, Nothing)
        ' Example: the newest sibling was born 3 days before this infant, so the day difference is
        ' 3 and the infant joins that pregnancy. At 6 days apart no pregnancy models are loaded
        ' and the current ones stay. Because the difference is absolute, a sibling born a few days
        ' after this infant also counts.
        If PregnancyDt.Rows.Count = 0 Then
            'Just return.  Confirm that a new pregnancy and other child is created during initial condition set and commit
        Else
            'Pregnancy exists.  Check if BirthDate is within 5 days of existing pregnancy.  If so,
            'link infant to same mom/pregnancy.  If not, create new pregnancy. User can link pregnancy. 
            If Math.Abs(DateDiff(DateInterval.Day, GenericADO.DbDate(PregnancyDt.Rows(0).Item("BirthDate")), GenericADO.DbDate(Me.BirthDate), _
                FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) <= 5 Then
                'Load the pregnancy model
                Me.PregnancyModel = New mdlPregnancy(ModelDataSeed.GetEntrySeed(Me, "Pregnancies", "OrgID = " & GenericADO.SQLStr(Me.InfantModel.FieldStr("OrgID")) &
                                            " AND PregnancyID = " & GenericADO.DbInt(PregnancyDt.Rows(0).Item("PregnancyID"))))
                'Load the pregnancy childModels
                Me.PregnancyDeliveryStatisticsModel = New mdlPregnancyDeliveryStatistics(ModelDataSeed.GetEntrySeed(Me, "PregnancyDeliveryStatistics", "OrgID = " & GenericADO.SQLStr(Me.InfantModel.FieldStr("OrgID")) &
                                            " AND PregnancyID = " & GenericADO.DbInt(PregnancyDt.Rows(0).Item("PregnancyID"))))
                ' The pregnancy and its delivery statistics, demographics and comments models are
                ' all loaded by the sibling's PregnancyID, so the infant shares that pregnancy's
                ' rows instead of getting new ones.
                Me.PregnancyMotherDemogModel = New mdlPregnancyMotherDemog(ModelDataSeed.GetEntrySeed(Me, "PregnancyMotherDemog", "OrgID = " & GenericADO.SQLStr(Me.InfantModel.FieldStr("OrgID")) &
                                            " AND PregnancyID = " & GenericADO.DbInt(PregnancyDt.Rows(0).Item("PregnancyID"))))
                Me.PregnancyCommentsModel = New mdlPregnancyComments(ModelDataSeed.GetEntrySeed(Me, "PregnancyComments", "OrgID = " & GenericADO.SQLStr(Me.InfantModel.FieldStr("OrgID")) &
                                            " AND PregnancyID = " & GenericADO.DbInt(PregnancyDt.Rows(0).Item("PregnancyID"))))
            End If
        End If
        '_ExistingMotherSelected is introduced because the links to the preg models and modified objects
        '   created above ALL remain needed for the "child model commit" routine which basically
        '   relinks the console appropriately.
        _ExistingMotherSelected = True
    End Sub
    ''' <summary>
    ''' Call this when finished with the infant. It sets the error module's current infant id back
    ''' to 0, the same value the add-mode constructor uses.
    ''' </summary>
    Public Sub CleanUp()
        ModError.SetCurrentNNMInfantID(0)    'flags the current infant as released
    End Sub

    ''' <summary>
    ''' Moves a saved infant to another saved mother and pregnancy, then deletes the old pregnancy
    ''' and mother if nothing uses them any more. As a Sub it reports failure only through Err:
    ''' Commit sets Err when a model fails, and a cleanup failure sets it below.
    ''' </summary>
    Public Sub ReLinkDifferentMomExistingPreg(ByVal ToMotherID As Integer, ByVal ToPregnancyID As Integer)
        'Assume for now that the to mother model, infant model, delivery statistics model, and PregnancyComments model exist object targets.

        Dim OldMotherID As Integer
        ' The old ids are read inside the Try before the models are replaced, because afterwards
        ' the models hold only the target ids.
        Dim OldPregnancyID As Integer

        Dim closetrans As Boolean = False
        Dim idbTrans As System.Data.IDbTransaction = Nothing

        ' The transaction opens before the Try. Commit and the cleanup both run between this open
        ' and the TransCommitChk at the end, so a failure in either ends in the rollback here.
        IclADO.TransOpenChk(closetrans, idbTrans)
        Try

        'Capture the original IDs in their current state (linked to the infant we'll save)
        OldPregnancyID = Me.PregnancyModel.FieldInt("PregnancyID")
        OldMotherID = Me.motherModel.FieldInt("MotherID")

        'Create new models linked as needed.
        Me.motherModel = New mdlmother(ModelDataSeed.GetEntrySeed(Me, "Mothers", "OrgID = " & GenericADO.SQLStr(Me.InfantModel.FieldStr("OrgID")) & _
                                        " AND MotherID = " & GenericADO.SQLInt(ToMotherID)))
        ' Only the mother and pregnancy models are reloaded. The delivery statistics, demographics
        ' and comments models keep what they held and are not relinked here.
        Me.PregnancyModel = New mdlPregnancy(ModelDataSeed.GetEntrySeed(Me, "Pregnancies", "OrgID = " & GenericADO.SQLStr(Me.InfantModel.FieldStr("OrgID")) & _
                                        " AND PregnancyID = " & GenericADO.SQLInt(ToPregnancyID)))

        ' Commit writes the live birth and fetus rows only when they report changes, so the new
        ' PregnancyID must be set on them here as well as on the infant.
        Me.InfantModel.FieldObj("MotherID") = Me.motherModel.FieldObj("MotherID")
        Me.InfantModel.FieldObj("PregnancyID") = Me.PregnancyModel.FieldObj("PregnancyID")
        Me.InfantLiveBirthModel.FieldObj("PregnancyID") = Me.PregnancyModel.FieldObj("PregnancyID")
        Me.FetusModel.FieldObj("PregnancyID") = Me.PregnancyModel.FieldObj("PregnancyID")

        'Now with all the changes flagged, commit the models, linking in the new mother and pregnancy
        If Not Me.Commit Then
            IclADO.TransRollbackChk(closetrans, idbTrans)
            Return
        End If

        If Not Me.RelinkCleanupOldMotherPregnancyData(OldMotherID, OldPregnancyID) Then
            IclADO.TransRollbackChk(closetrans, idbTrans)
            Me.Err = New ErrNNMInfant("Pregnancy", "The previous mother and pregnancy data could not be removed.  Relink not saved.", "PregnancyID", "PregnancyModel")
            Return
        End If
        IclADO.TransCommitChk(closetrans, idbTrans)
        Catch ex As Exception
            IclADO.TransRollbackChk(closetrans, idbTrans)
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Moves the infant to another saved mother under a new copy of its current pregnancy. The
    ''' pregnancy details stay with the infant, while the new pregnancy row belongs to the target
    ''' mother. Returns False on failure; a failed cleanup here sets no Err.
    ''' </summary>
    Public Function RelinkDifferentMomNewPreg(ByVal toMotherID As Integer) As Boolean

        ' Read before CreateAndCopyPregnancyChildModels replaces the pregnancy model with an
        ' unsaved copy.
        Dim OldPregnancyID As Integer = Me.PregnancyModel.FieldInt("PregnancyID")
        Dim OldMotherID As Integer = Me.motherModel.FieldInt("MotherID")

        Me.motherModel = New mdlmother(ModelDataSeed.GetEntrySeed(Me, "Mothers", "OrgID = " & GenericADO.SQLStr(Me.InfantModel.FieldStr("OrgID")) &
                       " AND MotherID = " & GenericADO.SQLInt(toMotherID)))
        ' The mother is replaced and the pregnancy copied before the transaction opens. A rollback
        ' below leaves these in-memory models holding the target mother and the new copies.
        CreateAndCopyPregnancyChildModels()

        ' Until this line the copied pregnancy still carries the old MotherID.
        Me.PregnancyModel.FieldObj("MotherID") = Me.motherModel.FieldInt("MotherID")

        Dim closetrans As Boolean = False
        Dim idbTrans As System.Data.IDbTransaction = Nothing
        IclADO.TransOpenChk(closetrans, idbTrans)
        Try

        'ReLink new Mom and new Preg and Fix comments, demog, and Delivery data from new mother
        If Not Me.PregnancyModel.Commit Then
            IclADO.TransRollbackChk(closetrans, idbTrans)
            Return False
        End If

        ' The pregnancy is committed first, and its PregnancyID is read only after that commit, to
        ' be copied into the three child models and the links below.
        Me.PregnancyCommentsModel.FieldObj("PregnancyID") = Me.PregnancyModel.FieldObj("PregnancyID")
        Me.PregnancyMotherDemogModel.FieldObj("PregnancyID") = Me.PregnancyModel.FieldObj("PregnancyID")
        Me.PregnancyDeliveryStatisticsModel.FieldObj("PregnancyID") = Me.PregnancyModel.FieldObj("PregnancyID")

        'Infant reset to new mom with deeper cleanup within the mother model
        Me.PregnancyDeliveryStatisticsModel.FieldObj("MotherAge") = DBNull.Value

        ' MotherAge was cleared above because it was derived from the old mother. Validate
        ' recomputes it when it is empty and the new mother's DateOfBirth is known; Commit alone
        ' does not.
        Me.InfantModel.FieldObj("MotherID") = Me.motherModel.FieldObj("MotherID")
        Me.InfantModel.FieldObj("PregnancyID") = Me.PregnancyModel.FieldObj("PregnancyID")

        Me.FetusModel.FieldObj("PregnancyID") = Me.PregnancyModel.FieldObj("PregnancyID")

        Me.InfantLiveBirthModel.FieldObj("PregnancyID") = Me.PregnancyModel.FieldObj("PregnancyID")

        ' Commit also writes the new comments, demographics and delivery statistics entries,
        ' because those models are loaded; it writes each one that reports changes.
        If Not Me.Commit Then
            IclADO.TransRollbackChk(closetrans, idbTrans)
            Return False
        End If

        ' Old rows are removed only after the new ones are saved;
        ' RelinkCleanupOldMotherPregnancyData counts references to decide what is deleted.
        If Not Me.RelinkCleanupOldMotherPregnancyData(OldMotherID, OldPregnancyID) Then
            IclADO.TransRollbackChk(closetrans, idbTrans)
            Return False
        End If

        IclADO.TransCommitChk(closetrans, idbTrans)
        Return True
        Catch ex As Exception
            IclADO.TransRollbackChk(closetrans, idbTrans)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Creates and saves a new mother entry, copies the current pregnancy under her and moves the
    ''' infant there. The old mother and pregnancy are then deleted if nothing uses them any more.
    ''' Returns False after rolling back on the first failure.
    ''' </summary>
    Public Function RelinkNewMom() As Boolean
        'The current Preg should stay and the current MR & SSN should go to the relinked mom

        Dim OldPregnancyID As Integer = Me.PregnancyModel.FieldInt("PregnancyID")
        Dim OldMotherID As Integer = Me.motherModel.FieldInt("MotherID")


        'Move the data to a new mother object.
        Dim oldMother As mdlmother = Me.motherModel
        ' The backing field is set directly. The old model is kept in oldMother only as the source
        ' for CopyTo, which is given MedicalRecordNumber and SSN as its field list.
        Me._mothermodel = New mdlmother(ModelDataSeed.CreateEntrySeed(Me, "Mothers"))
        oldMother.CopyTo(Me._mothermodel, New String() {"MedicalRecordNumber", "SSN"})


        Dim closetrans As Boolean = False
        Dim idbTrans As System.Data.IDbTransaction = Nothing
        ' The new mother is saved inside the transaction, because her MotherID is needed on the
        ' copied pregnancy below and her insert must roll back with the rest.
        IclADO.TransOpenChk(closetrans, idbTrans)
        Try

        If Not Me.motherModel.Commit Then
            IclADO.TransRollbackChk(closetrans, idbTrans)
            Return False
        End If

        'Need the renew primary keys for new mother objects and to bring data over to them
        CreateAndCopyPregnancyChildModels()
        'And the reset first mom's primary keys
        Me.PregnancyModel.FieldObj("MotherID") = Me.motherModel.FieldInt("MotherID")

        'Relink links the old pregnancy, just needs to link new mother.  Don't change pregnancy linkages

        If Not Me.PregnancyModel.Commit Then
            IclADO.TransRollbackChk(closetrans, idbTrans)
            Return False
        End If

        ' As in the other relink, the child models get the new PregnancyID only after the
        ' pregnancy has been committed.
        Me.PregnancyCommentsModel.FieldObj("PregnancyID") = Me.PregnancyModel.FieldObj("PregnancyID")
        Me.PregnancyMotherDemogModel.FieldObj("PregnancyID") = Me.PregnancyModel.FieldObj("PregnancyID")
        Me.PregnancyDeliveryStatisticsModel.FieldObj("PregnancyID") = Me.PregnancyModel.FieldObj("PregnancyID")


        Me.InfantModel.FieldObj("MotherID") = Me.motherModel.FieldObj("MotherID")
        Me.InfantModel.FieldObj("PregnancyID") = Me.PregnancyModel.FieldObj("PregnancyID")
        Me.FetusModel.FieldObj("PregnancyID") = Me.PregnancyModel.FieldObj("PregnancyID")
        Me.InfantLiveBirthModel.FieldObj("PregnancyID") = Me.PregnancyModel.FieldObj("PregnancyID")


        If Not Me.Commit Then
            IclADO.TransRollbackChk(closetrans, idbTrans)
            Return False
        End If

        ' The old pregnancy has just lost this infant. Because the old MotherID is passed too, a
        ' mother left with no pregnancies is deleted as well.
        If Not Me.RelinkCleanupOldMotherPregnancyData(OldMotherID, OldPregnancyID) Then
            IclADO.TransRollbackChk(closetrans, idbTrans)
            Return False
        End If

        IclADO.TransCommitChk(closetrans, idbTrans)


        Return True
        Catch ex As Exception
            IclADO.TransRollbackChk(closetrans, idbTrans)
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Replaces the pregnancy model and its comments, delivery statistics and demographics models
    ''' with new unsaved entries. Data is copied across so Commit inserts new rows instead of
    ''' updating the old ones. Returns True on every path.
    ''' </summary>
    Private Function CreateAndCopyPregnancyChildModels() As Boolean

        Dim mpm As mdlPregnancy = Me.PregnancyModel
        ' The old pregnancy model is held in mpm because the backing field is overwritten before
        ' the copy.
        Me._pregnancyModel = New mdlPregnancy(ModelDataSeed.CreateEntrySeed(Me, "Pregnancies"))
        Me._pregnancyModel.CopyFromAnotherModel(mpm)

        ' Comments loaded from a saved row are copied into the new entry. Comments that were never
        ' saved get an empty new entry; the same rule applies to the next two models.
        If Not Me.PregnancyCommentsModel.IsNewAndUncommited Then
            Dim mpc As mdlPregnancyComments = Me.PregnancyCommentsModel
            Me._pregnancyCommentsModel = New mdlPregnancyComments(ModelDataSeed.CreateEntrySeed(Me, "PregnancyComments"))
            mpc.CopyTo(_pregnancyCommentsModel)
        Else
            Me._pregnancyCommentsModel = New mdlPregnancyComments(ModelDataSeed.CreateEntrySeed(Me, "PregnancyComments"))
        End If

        If Not Me.PregnancyDeliveryStatisticsModel.IsNewAndUncommited Then
            Dim mpds As mdlPregnancyDeliveryStatistics = Me.PregnancyDeliveryStatisticsModel
            Me._pregnancydeliverystatisticsModel = New mdlPregnancyDeliveryStatistics(ModelDataSeed.CreateEntrySeed(Me, "PregnancyDeliveryStatistics"))
            mpds.CopyTo(Me._pregnancydeliverystatisticsModel)
        Else
            Me._pregnancydeliverystatisticsModel = New mdlPregnancyDeliveryStatistics(ModelDataSeed.CreateEntrySeed(Me, "PregnancyDeliveryStatistics"))
        End If

        If Not Me.PregnancyMotherDemogModel.IsNewAndUncommited Then
            Dim mpmd As mdlPregnancyMotherDemog = Me.PregnancyMotherDemogModel
            Me._pregnancyMotherDemogModel = New mdlPregnancyMotherDemog(ModelDataSeed.CreateEntrySeed(Me, "PregnancyMotherDemog"))
            mpmd.CopyTo(Me._pregnancyMotherDemogModel)
        Else
            Me._pregnancyMotherDemogModel = New mdlPregnancyMotherDemog(ModelDataSeed.CreateEntrySeed(Me, "PregnancyMotherDemog"))
        End If

        Return True
    End Function
    ''' <summary>
    ''' Deletes a pregnancy's rows once no live birth refers to it, then deletes the mother once she
    ''' has no pregnancies left. An id of -1, the default, means skip it. The mother check sits
    ''' inside the pregnancy branch, so it runs only when a pregnancy id is also given. Returns
    ''' False after rolling back on the first failed delete.
    ''' </summary>
    Public Function RelinkCleanupOldMotherPregnancyData(Optional ByVal OldMotherID As Integer = -1, Optional ByVal OldPregnancyID As Integer = -1) As Boolean
        Dim dbcount As Integer

        Dim closetrans As Boolean = False
        Dim idbTrans As System.Data.IDbTransaction = Nothing

        ' The counts below pass idbTrans, so they run inside this transaction and after the
        ' relink's own updates.
        IclADO.TransOpenChk(closetrans, idbTrans)
        If OldPregnancyID <> -1 Then
            ' Example: old pregnancy 12 had only this infant, so after the relink commit the count
            ' is 0 and its rows are deleted. If a twin still points at pregnancy 12, the count is
            ' 1 and nothing is removed.
            dbcount = GenericADO.DbInt(IclADO.ExecScalar("select Count(PatientID) AS InfantCount from InfantLiveBirths WHERE OrgID = " & GenericADO.SQLStr(Me.OrgID) & " and PregnancyID = " & GenericADO.SQLInt(OldPregnancyID), idbTrans, False))
            If dbcount = 0 Then
                ' Child rows are deleted before the pregnancy itself: demographics, delivery
                ' statistics, comments, then the Pregnancies row.
                If Not New mdlPregnancyMotherDemog(ModelDataSeed.GetEntrySeed(Me, "PregnancyMotherDemog", "OrgID = " & GenericADO.SQLStr(Me.InfantModel.FieldStr("OrgID")) &
                                            " AND PregnancyID = " & GenericADO.DbInt(OldPregnancyID))).Delete() Then
                    IclADO.TransRollbackChk(closetrans, idbTrans)
                    Return False
                End If
                If Not New mdlPregnancyDeliveryStatistics(ModelDataSeed.GetEntrySeed(Me, "PregnancyDeliveryStatistics", "OrgID = " & GenericADO.SQLStr(Me.InfantModel.FieldStr("OrgID")) &
                                            " AND PregnancyID = " & GenericADO.DbInt(OldPregnancyID))).Delete() Then
                    IclADO.TransRollbackChk(closetrans, idbTrans)
                    Return False
                End If
                If Not New mdlPregnancyComments(ModelDataSeed.GetOrCreateEntrySeed(Me, "PregnancyComments", "OrgID = " & GenericADO.SQLStr(Me.InfantModel.FieldStr("OrgID")) &
                                            " AND PregnancyID = " & GenericADO.DbInt(OldPregnancyID))).Delete() Then
                    IclADO.TransRollbackChk(closetrans, idbTrans)
                    Return False

                End If
                If Not New mdlPregnancy(ModelDataSeed.GetOrCreateEntrySeed(Me, "Pregnancies", "OrgID = " & GenericADO.SQLStr(Me.InfantModel.FieldStr("OrgID")) &
                                            " AND PregnancyID = " & GenericADO.DbInt(OldPregnancyID))).Delete() Then
                    IclADO.TransRollbackChk(closetrans, idbTrans)
                    Return False
                End If
            End If

            If OldMotherID <> -1 Then
                ' This counts pregnancies, not infants. Example: mother 7 just lost her only
                ' pregnancy above, so her count is 0 and her Mothers row is deleted; with another
                ' pregnancy left she stays.
                dbcount = GenericADO.DbInt(IclADO.ExecScalar("select Count(PregnancyID) AS PregCount from pregnancies WHERE OrgID = " & GenericADO.SQLStr(Me.OrgID) & " and MotherID = " & GenericADO.SQLInt(OldMotherID), idbTrans, False))
                If dbcount = 0 Then
                    If Not New mdlmother(ModelDataSeed.GetEntrySeed(Me, "Mothers", "OrgID = " & GenericADO.SQLStr(Me.InfantModel.FieldStr("OrgID")) & _
                                            " AND MotherID = " & GenericADO.DbInt(OldMotherID))).Delete() Then
                        IclADO.TransRollbackChk(closetrans, idbTrans)
                        Return False
                    End If
                End If
            End If
        End If
        ' Also reached when nothing was deleted, such as when the old pregnancy still has a live
        ' birth.
        IclADO.TransCommitChk(closetrans, idbTrans)
        Return True

    End Function
#End Region
End Class
End Namespace
