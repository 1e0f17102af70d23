' Handles the editing and saving side of the infant demographics and obstetric history form. Unit
' pairs (grams and pounds/ounces, centimetres and inches) are converted only in the direction
' chosen by each pair's radio buttons. Changes to LMP, assigned EDC, gestational age and their
' basis combos feed two sync routines that rewrite the other date or GA text and raise
' GAorEDCorLMPcalculated. Saving copies every control manager's screen values into the infant's
' models, then AttemptCommit validates, confirms any auto-synced dates, takes the demographics
' commit lock and commits. The screen is then refilled from the models.
Imports C1.Win.C1Input
Imports Garvefen.NNM.modFNMisc

Namespace NNM
Partial Public Class frmNNMDemographicsOBHistory
    Inherits frmNNMPtBase

    ''' <summary>
    ''' Runs only when option 1 is selected, so the grams box is the source and the pounds and
    ''' ounces boxes are derived from it. Non-numeric text clears both derived boxes.
    ''' </summary>
    Private Sub txtBirthWeightGrams_Change() Handles txtBirthWeight.TextChanged
        If rbBirthWeightOpt1.Checked Then
            If IsNumeric(txtBirthWeight.Text) Then
                ' Grams times 0.0352739619 gives ounces, and dividing by 16 gives fractional
                ' pounds. For example, 3500 g is 123.4589 oz, or 7.7162 lb.
                Dim LbsFractional As Double = (CDbl(txtBirthWeight.Text) * 0.0352739619) / 16
                Dim iLbs As Integer = CInt(Math.Floor(LbsFractional))
                txtBirthWeightLbs.Text = ToStrISO(iLbs)
                ' Continuing the example: (7.7162 - 7) * 16 = 11.4589, which rounds to 11.5 oz, so
                ' the boxes show 7 lb 11.5 oz.
                Dim fOunces As Double = Math.Round((LbsFractional - iLbs) * 16, 1, MidpointRounding.AwayFromZero)
                ' Rounding to one decimal can produce 16.0 oz. For example, 1814 g gives 3 lb
                ' 15.987 oz, which rounds to 16.0, so the value rolls over to 4 lb 0 oz.
                If fOunces = 16 Then
                    fOunces = 0
                    txtBirthWeightLbs.Value = iLbs + 1
                End If
                txtBirthWeightOz.Value = fOunces
            Else
                txtBirthWeightLbs.ClearValue()
                txtBirthWeightOz.ClearValue()
            End If
        End If
    End Sub

    ''' <summary>
    ''' While option 2 is selected, pounds and ounces are the source, and any edit to either box
    ''' recomputes grams.
    ''' </summary>
    Private Sub txtBirthWeightLbs_Change() Handles txtBirthWeightLbs.TextChanged
        If rbBirthWeightOpt2.Checked Then
            CalcBWinGrams()
        End If
    End Sub

    Private Sub txtBirthWeightOunces_Change() Handles txtBirthWeightOz.TextChanged
        If rbBirthWeightOpt2.Checked Then
            CalcBWinGrams()
        End If
    End Sub

    ''' <summary>
    ''' Blank or non-numeric pounds or ounces count as 0. A pounds-only or ounces-only entry
    ''' therefore still yields a gram value.
    ''' </summary>
    Private Sub CalcBWinGrams()
        Dim LbsAmt As Double
        Dim OzsAmt As Double
        If IsNumeric(txtBirthWeightLbs.Text) Then LbsAmt = CDbl(txtBirthWeightLbs.Text) Else LbsAmt = 0
        If IsNumeric(txtBirthWeightOz.Text) Then OzsAmt = CDbl(txtBirthWeightOz.Text) Else OzsAmt = 0
        ' Accepts pounds below 22 with ounces below 16, or exactly 22 lb 0 oz. Any other
        ' combination, such as 5 lb 16 oz, clears the grams box instead of converting.
        If (LbsAmt < 22 And OzsAmt < 16) Or (LbsAmt = 22 And OzsAmt = 0) Then
            ' Total ounces are divided by 0.0352739619 and rounded to whole grams. For example, 7
            ' lb 8 oz is 120 oz, which gives 3401.94 and rounds to 3402 g.
            txtBirthWeight.Value = CInt(Math.Round(LbsAmt / 0.0352739619 * 16 + OzsAmt / 0.0352739619, 0, MidpointRounding.AwayFromZero))
        Else
            txtBirthWeight.ClearValue()
        End If
    End Sub

    ''' <summary>
    ''' While option 1 is selected, centimetres drive inches. The inch handler acts only under
    ''' option 2, so this write does not echo back to the centimetre box.
    ''' </summary>
    Private Sub txtBirthLengthCM_Change() Handles txtBirthLengthCM.TextChanged
        If rbBirthLengthOpt1.Checked Then
            If IsNumeric(txtBirthLengthCM.Text) Then
                ' Rounded to two decimals. For example, 50 cm * 0.393701 = 19.68505, which becomes
                ' 19.69 in.
                Dim inches As Double = Math.Round(CDbl(txtBirthLengthCM.Text) * 0.393701, 2, MidpointRounding.AwayFromZero)
                txtBirthLengthIN.Value = inches
            Else
                txtBirthLengthIN.ClearValue()
            End If
        End If
    End Sub

    ''' <summary>
    ''' While option 2 is selected, inches drive centimetres, rounded to one decimal. For example,
    ''' 20 in * 2.54 gives 50.8 cm.
    ''' </summary>
    Private Sub txtBirthLengthIn_Change() Handles txtBirthLengthIN.TextChanged
        If rbBirthLengthOpt2.Checked Then
            If IsNumeric(txtBirthLengthIN.Text) Then
                Dim cm As Double = Math.Round(CDbl(txtBirthLengthIN.Text) * 2.54, 1, MidpointRounding.AwayFromZero)
                txtBirthLengthCM.Value = cm
            Else
                txtBirthLengthCM.ClearValue()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same guarded one-way conversion as birth length, applied to head circumference.
    ''' </summary>
    Private Sub txtBirthHeadCircCM_Change() Handles txtBirthHeadCircCM.TextChanged
        If rbBirthHeadCircOpt1.Checked Then
            If IsNumeric(txtBirthHeadCircCM.Text) Then
                Dim inches As Double = Math.Round(CDbl(txtBirthHeadCircCM.Text) * 0.393701, 2, MidpointRounding.AwayFromZero)
                txtBirthHeadCircIN.Value = inches
            Else
                txtBirthHeadCircIN.ClearValue()
            End If
        End If
    End Sub

    Private Sub txtBirthHeadCircIn_Change() Handles txtBirthHeadCircIN.TextChanged
        If rbBirthHeadCircOpt2.Checked Then
            If IsNumeric(txtBirthHeadCircIN.Text) Then
                Dim cm As Double = Math.Round(CDbl(txtBirthHeadCircIN.Text) * 2.54, 1, MidpointRounding.AwayFromZero)
                txtBirthHeadCircCM.Value = cm
            Else
                txtBirthHeadCircCM.ClearValue()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same guarded one-way conversion as birth length, applied to abdominal girth.
    ''' </summary>
    Private Sub txtBirthAbGirthCM_Change() Handles txtBirthAbGirthCM.TextChanged
        If rbBirthAbGirthOpt1.Checked Then
            If IsNumeric(txtBirthAbGirthCM.Text) Then
                Dim inches As Double = Math.Round(CDbl(txtBirthAbGirthCM.Text) * 0.393701, 2, MidpointRounding.AwayFromZero)
                txtBirthAbGirthIN.Value = inches
            Else
                txtBirthAbGirthIN.ClearValue()
            End If
        End If
    End Sub

    Private Sub txtBirthAbGirthIn_Change() Handles txtBirthAbGirthIN.TextChanged
        If rbBirthAbGirthOpt2.Checked Then
            If IsNumeric(txtBirthAbGirthIN.Text) Then
                Dim cm As Double = Math.Round(CDbl(txtBirthAbGirthIN.Text) * 2.54, 1, MidpointRounding.AwayFromZero)
                txtBirthAbGirthCM.Value = cm
            Else
                txtBirthAbGirthCM.ClearValue()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same guarded one-way conversion as birth length, applied to chest circumference.
    ''' </summary>
    Private Sub txtBirthChestCircCM_Change() Handles txtBirthChestCircCM.TextChanged
        If rbBirthChestCircOpt1.Checked Then
            If IsNumeric(txtBirthChestCircCM.Text) Then
                Dim inches As Double = Math.Round(CDbl(txtBirthChestCircCM.Text) * 0.393701, 2, MidpointRounding.AwayFromZero)
                txtBirthChestCircIN.Value = inches
            Else
                txtBirthChestCircIN.ClearValue()
            End If
        End If
    End Sub

    Private Sub txtBirthChestCircIn_Change() Handles txtBirthChestCircIN.TextChanged
        If rbBirthChestCircOpt2.Checked Then
            If IsNumeric(txtBirthChestCircIN.Text) Then
                Dim cm As Double = Math.Round(CDbl(txtBirthChestCircIN.Text) * 2.54, 1, MidpointRounding.AwayFromZero)
                txtBirthChestCircCM.Value = cm
            Else
                txtBirthChestCircCM.ClearValue()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the mother's age at delivery only after form load, and only when both the
    ''' mother's birth date and the infant's birth date hold dates. Otherwise the age box keeps its
    ''' current value.
    ''' </summary>
    Private Sub dtMotherBirthDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtMotherBirthDate.ValueChanged
        If FormLoadDone Then
            If IsDate(dtMotherBirthDate.Value) Then
                Dim motherDOB As Date = CDate(dtMotherBirthDate.Value)
                If IsDate(dtBirthDate.Value) Then
                    Dim BirthDate As Date = CDate(dtBirthDate.Value)
                    Dim motherAge As Long = AgeInYears(motherDOB, BirthDate)
                    txtMotherAgeAtDelivery.Value = motherAge
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Looks up the staff member whose ID was typed and shows the name on the label. An empty ID,
    ''' or an ID with no matching row, blanks the label.
    ''' </summary>
    Private Sub txtPrimaryOBID_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrimaryOBID.Validated
        If txtPrimaryOBID.Text.Trim.Length > 0 Then
            Dim OBMed As DataTable = Nothing
            ICLADO.CreateAndFillDt("Select FirstName, MiddleName, LastName from MedicalStaff where MedicalStaffID = " & GenericADO.SQLStr(txtPrimaryOBID.Text.Trim), OBMed, Nothing)
            If OBMed.Rows.Count = 0 Then
                lblPrimaryOB.Text = ""
            Else
                Dim OBRow As DataRow = OBMed.Rows(0)
                ' Only the first returned row is used, built from its FirstName, MiddleName and
                ' LastName columns.
                lblPrimaryOB.Text = CC(GenericADO.DbStr(OBRow("FirstName")), CC(GenericADO.DbStr(OBRow("MiddleName")), GenericADO.DbStr(OBRow("LastName"))))
            End If
        Else
            lblPrimaryOB.Text = ""
        End If
    End Sub

    Private Sub cmdFindPrimaryOB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindPrimaryOB.Click
        Dim FindMed As frmNNMMedStaffFindID = New frmNNMMedStaffFindID(UserID, "D") 'limiting to Drs
        Dim DlgResult As DialogResult = FindMed.ShowDialog()
        If DlgResult = Windows.Forms.DialogResult.OK Then
            txtPrimaryOBID.Text = FindMed.FoundUserID
            ' Setting Text from code does not raise Validated, so the handler is called directly
            ' to refresh the name label.
            txtPrimaryOBID_Validated(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Compares against the value stored in PregnancyModel rather than the previous on-screen
    ''' value. Any EDC that differs from the stored one therefore re-runs the sync each time the
    ''' control validates.
    ''' </summary>
    Private Sub dtAssignedEDC_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtAssignedEDC.Validated
        If GenericADO.DbDate(dtAssignedEDC.Value) <> GenericADO.DbDate(currentInfant.PregnancyModel("AssignedEDC")) Then
            CheckForEDCorLMPChange("EDC")
        End If
    End Sub

    Private Sub cmbAssignedEDCBasedOn_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAssignedEDCBasedOn.Validated
        If Trim(cmbAssignedEDCBasedOn.Text) <> Trim(GenericADO.DbStr(currentInfant.PregnancyModel("AssignedEDCBasedOn"))) Then
            CheckForEDCorLMPChange("EDCbasedOn")
        End If
    End Sub

    ''' <summary>
    ''' A changed LMP updates both the EDC side and the GA side.
    ''' </summary>
    Private Sub dtLMP_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtLMP.Validated
        If GenericADO.DbDate(dtLMP.Value) <> GenericADO.DbDate(currentInfant.PregnancyModel("LastMenstrualPeriodDate")) Then
            CheckForEDCorLMPChange("LMP")
            CheckForEDCorGAchange("LMP")
        End If
    End Sub

    ''' <summary>
    ''' Keeps LMP and assigned EDC 280 days (40 weeks) apart, but only when the EDC basis combo
    ''' reads exactly "LMP". WhatChanged names the field that moved, and the other field is
    ''' recomputed from it.
    ''' </summary>
    Private Sub CheckForEDCorLMPChange(ByVal WhatChanged As String)
        ' With any other basis, the assigned EDC is left alone and only the informational
        ' calculated-EDC label is refreshed. This branch runs even before FormLoadDone.
        If cmbAssignedEDCBasedOn.Text <> "LMP" Then
            If IsDate(dtLMP.Value) Then
                lblCalcEDC.Text = ToStrISODateFmt(DateAdd(DateInterval.Day, 280, CDate(dtLMP.Value)))
                Return
            Else
                lblCalcEDC.Text = ""
                Return
            End If
        End If
        ' Before load finishes, control values are being filled from the models, so no
        ' cross-updates are made.
        If FormLoadDone Then
            Select Case WhatChanged
                Case "LMP"
                    If IsDate(dtLMP.Value) Then
                        Dim NewEDC As Date = DateAdd(DateInterval.Day, 280, CDate(dtLMP.Value))
                        dtAssignedEDC.Value = NewEDC
                        ' The flag makes AttemptCommit ask the user to confirm the synced values
                        ' before saving.
                        GAorEDCorLMPcalculated = True
                        lblCalcEDC.Text = ToStrISODateFmt(NewEDC)
                        Return
                    Else
                        lblCalcEDC.Text = ""
                        Return
                    End If
                ' An EDC edit moves LMP back 280 days. A cleared EDC clears LMP, and the flag is
                ' raised in both cases.
                Case "EDC"
                    If IsDate(dtAssignedEDC.Value) Then
                        Dim NewLMP As Date = DateAdd(DateInterval.Day, -280, CDate(dtAssignedEDC.Value))
                        dtLMP.Value = NewLMP
                    Else
                        dtLMP.Clear()
                    End If
                    GAorEDCorLMPcalculated = True
                    Return
                ' When the basis switches to LMP, an existing LMP wins and EDC is derived from it.
                ' Only if LMP is empty is LMP derived from the EDC.
                Case "EDCbasedOn"
                    If IsDate(dtLMP.Value) Then
                        Dim NewEDC As Date = DateAdd(DateInterval.Day, 280, CDate(dtLMP.Value))
                        dtAssignedEDC.Value = NewEDC
                        GAorEDCorLMPcalculated = True
                        lblCalcEDC.Text = ToStrISODateFmt(NewEDC)
                        Return
                    ElseIf IsDate(dtAssignedEDC.Value) Then
                        Dim NewLMP As Date = DateAdd(DateInterval.Day, -280, CDate(dtAssignedEDC.Value))
                        dtLMP.Value = NewLMP
                        GAorEDCorLMPcalculated = True
                        Return
                    Else
                        lblCalcEDC.Text = ""
                        Return
                    End If
            End Select

        End If
    End Sub

    ''' <summary>
    ''' SavedGAtext holds the GA text as of the last validation or confirmed save. The sync runs
    ''' only on a real change, and the saved text is then updated so the same text does not
    ''' re-trigger it.
    ''' </summary>
    Private Sub txtGA_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGA.Validated
        If txtGA.Text <> SavedGAtext Then
            CheckForEDCorGAchange("GA")
        End If
        SavedGAtext = txtGA.Text
    End Sub

    Private Sub cmbBasisOfGestationalAge_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBasisOfGestationalAge.Validated
        ' Compares against the basis stored in InfantLiveBirthModel, not the previous on-screen
        ' text.
        If cmbBasisOfGestationalAge.Text <> GenericADO.DbStr(currentInfant.InfantLiveBirthModel("BasisOfGestationalAge")) Then
            CheckForEDCorGAchange("GAbasedOn")
        End If
    End Sub

    ''' <summary>
    ''' Keeps GA text, LMP and birth date consistent when the GA basis is "LMP". Nothing happens
    ''' unless FormLoadDone is set, birth date is a date and the basis is "LMP".
    ''' </summary>
    Private Sub CheckForEDCorGAchange(ByVal WhatChanged As String)
        If FormLoadDone Then
            Dim GAWeeks As Integer = 0
            Dim GADays As Integer = 0
            Dim GADaysCalc As Long = 0
            Dim sGAFormatErr As String = ""
            Dim sConvGA As String = ""

            Select Case WhatChanged
                Case "GA"
                    If IsDate(dtBirthDate.Value) And cmbBasisOfGestationalAge.Text = "LMP" Then
                        ' GA text is parsed into weeks and days. Unparseable text leaves LMP
                        ' untouched.
                        If NNMMisc.GAStringToWeeks(Me.txtGA.Text, GAWeeks, GADays, sGAFormatErr) Then
                            ' Total days before birth. For example, 38 weeks 2 days gives 38*7+2 =
                            ' 268, so LMP becomes the birth date minus 268 days.
                            GADaysCalc = (GAWeeks * 7) + GADays
                            Dim NewLMP As Date = DateAdd(DateInterval.Day, GADaysCalc * -1, CDate(dtBirthDate.Value))
                            ' LMP is written only when it is empty or differs. Each write then
                            ' cascades into the EDC sync so the assigned EDC follows the new LMP.
                            If Not dtLMP.ValueIsDbNull Then
                                If CDate(dtLMP.Value) <> NewLMP Then
                                    dtLMP.Value = NewLMP
                                    GAorEDCorLMPcalculated = True
                                    CheckForEDCorLMPChange("LMP")
                                End If
                            Else
                                dtLMP.Value = NewLMP
                                GAorEDCorLMPcalculated = True
                                CheckForEDCorLMPChange("LMP")
                            End If
                        End If

                    End If
                Case "LMP"
                    If IsDate(dtBirthDate.Value) And cmbBasisOfGestationalAge.Text = "LMP" Then
                        If IsDate(dtLMP.Value) Then
                            ' GA is the whole-day span from LMP to birth date.
                            GADaysCalc = DateDiff(DateInterval.Day, CDate(dtLMP.Value), CDate(dtBirthDate.Value))
                            ' Only spans of 1 to 599 days are converted back to GA text. Outside
                            ' that range, GA text stays as it is, but the flag is still raised so
                            ' the save confirmation appears.
                            If GADaysCalc > 0 And GADaysCalc < 600 Then
                                sConvGA = NNMMisc.GADaysToString(GADaysCalc)
                                ' GA text is replaced when the current text does not parse, or
                                ' when it differs from the text derived from the dates.
                                If Not NNMMisc.GAStringToWeeks(Me.txtGA.Text, GAWeeks, GADays, sGAFormatErr) Then
                                    txtGA.Text = sConvGA
                                    GAorEDCorLMPcalculated = True
                                    Exit Sub
                                Else
                                    If Me.txtGA.Text <> sConvGA Then
                                        txtGA.Text = sConvGA
                                        GAorEDCorLMPcalculated = True
                                        Exit Sub
                                    End If
                                End If
                            Else
                                GAorEDCorLMPcalculated = True

                            End If
                        End If
                    End If
                ' Switching the basis to LMP first rewrites GA from the dates, then re-derives LMP
                ' from that GA text. The second step writes only if the round trip changes LMP.
                ' Other basis values cause no sync.
                Case "GAbasedOn"
                    If cmbBasisOfGestationalAge.Text = "LMP" Then
                        CheckForEDCorGAchange("LMP")
                        CheckForEDCorGAchange("GA")
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' A record being added is dropped by clearing currentInfant. An existing record has
    ''' RejectChanges called on each loaded model, so unsaved edits are not kept in memory after the
    ''' form closes.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        If currentInfant.EditMode = NNMInfant.InfantEditMode.AddMode Then
            currentInfant = Nothing
        Else
            If currentInfant.InfantModel IsNot Nothing Then currentInfant.InfantModel.RejectChanges()
            If currentInfant.InfantLiveBirthModel IsNot Nothing Then currentInfant.InfantLiveBirthModel.RejectChanges()
            If currentInfant.FetusModel IsNot Nothing Then currentInfant.FetusModel.RejectChanges()
            If currentInfant.motherModel IsNot Nothing Then currentInfant.motherModel.RejectChanges()
            If currentInfant.PregnancyModel IsNot Nothing Then currentInfant.PregnancyModel.RejectChanges()
            If currentInfant.PregnancyDeliveryStatisticsModel IsNot Nothing Then currentInfant.PregnancyDeliveryStatisticsModel.RejectChanges()
            If currentInfant.PregnancyMotherDemogModel IsNot Nothing Then currentInfant.PregnancyMotherDemogModel.RejectChanges()
            If currentInfant.PregnancyCommentsModel IsNot Nothing Then currentInfant.PregnancyCommentsModel.RejectChanges()
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared by Save and Save and Close, told apart later through sender.
    ''' </summary>
    Private Sub Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click, cmdSaveAndClose.Click
        ' Captured before committing, because a record that was new at save time gets its feature
        ' lock only after the first successful save.
        Dim IsNew = Infant.InfantModel.IsNewAndUncommited
        ' When feature locking is configured, an existing record must still hold its lock. If the
        ' lock was lost, the form is cancelled and closed without saving anything.
        If CBool(NNMConfig.NNMConfigItem("FeatureLockfrmQuickEntry")) AndAlso Not Infant.InfantModel.IsNewAndUncommited AndAlso Not FeatureLocks.EnsureIStillHaveLock(FeatureLockName, Infant) Then
            ' Something has gone horrifically wrong. The lock problems are so insane I dont trust any data in my app. So bail.
            Call modMsgBox.MsgBox("You have lost your lock on this patient's demographics (most likely because a system administrator overrode your lock)." & vbCrLf & vbCrLf _
                   & "Your changes cannot be saved.  In order to save please log out and try again.", MsgBoxStyle.OkOnly, "Error")
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If

        ' All eight models must receive the current control values before validation and commit
        ' read them.
        infantModelCtlManager.GetScreenValues()
        motherModelCtlManager.GetScreenValues()
        infantlivebirthModelCtlManager.GetScreenValues()
        fetusModelCtlManager.GetScreenValues()
        pregnancyModelCtlManager.GetScreenValues()
        pregnancymotherdemogModelCtlManager.GetScreenValues()
        pregnancydeliverystatisticsModelCtlManager.GetScreenValues()
        pregnancycommentsModelCtlManager.GetScreenValues()

        Dim bCommitResult As Boolean = AttemptCommit()
        ' Skips the status message and the screen refresh when IsClosing is set.
        If Not IsClosing Then
            Dim PrintOK As Boolean = False
            Dim sMsg As String = IfStr(bCommitResult, "Patient data changes completed.", "Patient data changes unsuccessful.")
            ' After linking to an existing mother, the note about replaced mother data is appended
            ' and the flag is reset. If the commit failed, the message is still shown so the user
            ' sees the note.
            If currentInfant.ExistingMotherSelected Then
                sMsg = sMsg & String.Format("{0}{0}Since you linked this infant to an existing mother, " _
                                            & "the mother information you may have entered was replaced with that of the existing mother.   " _
                                            & "The information for the existing mother will be displayed on the screen when you press OK.  " _
                                            & "It can be changed as needed.", vbCrLf)
                currentInfant.ExistingMotherSelected = False
                If Not bCommitResult Then PrintOK = True
            End If
            ' On success, buttons that depend on a saved record are enabled. Save and Close ends
            ' the form here, so no status message or refresh follows.
            If bCommitResult Then
                cmdDataVerifications.Enabled = True
                cmdBallard.Enabled = True
                If sender Is cmdSaveAndClose Then
                    Me.Close()
                    Exit Sub
                Else
                    PrintOK = True
                    ' New records were skipped by the lock check above, so the lock is taken now.
                    ' If the lock cannot be taken, the reason is shown and the form closes.
                    If IsNew Then
                        Dim sLockMsg As String = Nothing
                        If Not FeatureLocks.SetLock(FeatureLockName, sLockMsg, Infant, Me.Text) Then
                            modMsgBox.MsgBox(sLockMsg, MsgBoxStyle.OkOnly, "Locked")
                            Me.Close()
                        End If
                    End If
                End If
            End If
            ' A failed save without the mother note shows no status here, because AttemptCommit
            ' already reported the error.
            If PrintOK Then
                Call modMsgBox.MsgBox(sMsg, MsgBoxStyle.OkOnly, "Status")
            End If
            ' Reloads the controls from the models after the commit, including any replacement
            ' mother or pregnancy objects.
            SetScreenValues()
        End If

    End Sub


    ''' <summary>
    ''' Returns True only after validation passes, the user accepts any auto-synced dates, the
    ''' commit lock is acquired and the commit succeeds. The lock is released on both commit
    ''' outcomes.
    ''' </summary>
    Private Function AttemptCommit() As Boolean
        If Not currentInfant.Validate Then
            Call modMsgBox.MsgBox(currentInfant.Err.Description, MsgBoxStyle.Critical, currentInfant.Err.Title)
            ' A delivery-method error switches to the infant tab. Every other error focuses the
            ' control named by the error's field.
            Select Case LCase(currentInfant.Err.FieldName)
                Case "ultimatedeliverymethod"
                    tcMain.SelectedTab = tpInfant
                Case Else
                    SetFocus(currentInfant.Err.FieldName)
            End Select
            Return False
        End If
        If GAorEDCorLMPcalculated Then
            Dim sLMP As String = ""
            ' Emptiness is judged from the model, which GetScreenValues has already filled, while
            ' the dates shown come from the controls.
            If IsDBNull(currentInfant.PregnancyModel("LastMenstrualPeriodDate")) Then
                sLMP = "No Value"
            Else
                sLMP = ToStrISODateFmt(GenericADO.DbDate(dtLMP.Value))
            End If
            Dim sEDC As String = ""
            If IsDBNull(currentInfant.PregnancyModel("AssignedEDC")) Then
                sEDC = "No Value"
            Else
                sEDC = ToStrISODateFmt(GenericADO.DbDate(dtAssignedEDC.Value))
            End If
            If modMsgBox.MsgBox("Some automatic updates may have been done  to the GA, LMP or EDC to keep them in sync.  " & _
                      "The following values will be saved: " & vbCrLf & vbCrLf & _
                      "  Birth Date: " & ToStrISODateFmt(GenericADO.DbDate(dtBirthDate.Value)) & vbCrLf & _
                      "  GA: " & txtGA.Text & vbCrLf & _
                      "  LMP: " & sLMP & vbCrLf & _
                      "  EDC: " & sEDC & vbCrLf & vbCrLf & _
                      " Do you want to proceed with the Save?", MsgBoxStyle.YesNo, "Save Confirmation?") = MsgBoxResult.No _
                      Then
                ' Answering No leaves GAorEDCorLMPcalculated set, so the next save attempt asks
                ' again.
                Return False
            Else
                GAorEDCorLMPcalculated = False
                ' Once confirmed, the current GA text becomes the baseline, so validating it again
                ' does not re-run the GA sync.
                SavedGAtext = txtGA.Text
            End If
        End If
        ' When the lock cannot be acquired, nothing is committed and the user is asked to retry.
        If Not FeatureLocks.AcquireDemographicsCommitLock Then
            Dim msg = "There was a problem with committing your changes to the database. " & _
                    "This instance was deadlocked on resources with another user.{0}" & _
                    "Please wait a few seconds and try again. Contact your administrator if this problem persists."
            Call modMsgBox.MsgBox(String.Format(msg, vbCrLf), MsgBoxStyle.Critical, "Lock Error")
            Return False
        End If
        ' A failed commit releases the lock before showing the error, then closes the form.
        If Not currentInfant.Commit Then
            FeatureLocks.ReleaseDemographicsCommitLock()
            Call modMsgBox.MsgBox(currentInfant.Err.Description, MsgBoxStyle.Critical, currentInfant.Err.Title)
            Me.Close()
            Return False
        End If
        GAorEDCorLMPcalculated = False
        FeatureLocks.ReleaseDemographicsCommitLock()
        Return True
    End Function

    ''' <summary>
    ''' The first three managers are always refreshed in place. The other five each check whether
    ''' currentInfant now holds a different model object, such as a newly linked mother, and assign
    ''' it as Entity instead of refreshing.
    ''' </summary>
    Private Sub SetScreenValues()
        infantModelCtlManager.SetScreenValues()
        infantlivebirthModelCtlManager.SetScreenValues()
        fetusModelCtlManager.SetScreenValues()
        If motherModelCtlManager.Entity IsNot currentInfant.motherModel Then
            motherModelCtlManager.Entity = currentInfant.motherModel
        Else
            motherModelCtlManager.SetScreenValues()
        End If
        If pregnancyModelCtlManager.Entity IsNot currentInfant.PregnancyModel Then
            pregnancyModelCtlManager.Entity = currentInfant.PregnancyModel
        Else
            pregnancyModelCtlManager.SetScreenValues()
        End If
        If pregnancymotherdemogModelCtlManager.Entity IsNot currentInfant.PregnancyMotherDemogModel Then
            pregnancymotherdemogModelCtlManager.Entity = currentInfant.PregnancyMotherDemogModel
        Else
            pregnancymotherdemogModelCtlManager.SetScreenValues()
        End If
        If pregnancydeliverystatisticsModelCtlManager.Entity IsNot currentInfant.PregnancyDeliveryStatisticsModel Then
            pregnancydeliverystatisticsModelCtlManager.Entity = currentInfant.PregnancyDeliveryStatisticsModel
        Else
            pregnancydeliverystatisticsModelCtlManager.SetScreenValues()
        End If
        If pregnancycommentsModelCtlManager.Entity IsNot currentInfant.PregnancyCommentsModel Then
            pregnancycommentsModelCtlManager.Entity = currentInfant.PregnancyCommentsModel
        Else
            pregnancycommentsModelCtlManager.SetScreenValues()
        End If
    End Sub

    ''' <summary>
    ''' The Next buttons each move the tab control to a fixed tab index.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        tcMain.SelectedIndex = 1
    End Sub

    Private Sub cmdNext2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext2.Click
        tcMain.SelectedIndex = 2
    End Sub

    Private Sub cmdNext3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext3.Click
        tcMain.SelectedIndex = 3
    End Sub

    Private Sub cmdNext4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext4.Click
        tcMain.SelectedIndex = 4
    End Sub

    Private Sub cmdNext5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext5.Click
        tcMain.SelectedIndex = 5
    End Sub

    ''' <summary>
    ''' Returns to the first tab.
    ''' </summary>
    Private Sub IsoButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IsoButton5.Click
        tcMain.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Copies the infant's last name into the mother's last name, but only when the infant's name
    ''' is non-blank and the mother's field is empty, so an entered mother name is never
    ''' overwritten.
    ''' </summary>
    Private Sub txtLastName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLastName.LostFocus
        If Trim(txtLastName.Text) <> "" Then
            If Trim(txtMotherLastName.Text) = "" Then
                txtMotherLastName.Text = txtLastName.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the caret to the start when the box gains focus.
    ''' </summary>
    Private Sub txtSSN_gotfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSSN.GotFocus
        txtSSN.SelectionStart = 0
    End Sub

    Private Sub txtMotherSSN_gotfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMotherSSN.GotFocus
        txtMotherSSN.SelectionStart = 0
    End Sub

End Class
End Namespace
