' A step-by-step form that moves the current infant to another mother or pregnancy. Load shows the
' infant and mother summaries and the mother's pregnancy history, builds the ±5-day birth-date SQL
' filters, and opens the first question. Next and Previous step through the twin, sibling and
' mother questions. CurrentFrame names the step on screen, and BreadCrumbArray and BreadCrumbLevel
' record each answer for the trail label and for going back. The last step fills grdMothers with
' either candidate infants or candidate mothers. Proceed checks the feature lock, reads the
' selected row and opens frmPregReport, closing this form unless that dialog is cancelled.
Imports C1.Win.C1TrueDBGrid
Imports System.Text
Namespace NNM
Public Class frmRelinkMother
    Inherits frmNNMPtBase


    ''' <summary>
    ''' Captions for the answers, stored in column 1 of BreadCrumbArray and joined into
    ''' lblBreadCrumbs by CreateBreadCrumbText.
    ''' </summary>
    Const VIEW_ALL_MOMS As String = "Viewing All Mothers"
    Const VIEW_SIMILAR_MOMS As String = "Viewing Similar Mothers"
    Const SIBLING_ADMITTED As String = "Sibling Admitted"
    Const SIBLING_NOT_ADMITTED As String = "Sibling Not Admitted"
    Const CREATING_MOM As String = "Creating New Mother"
    Const INTEND_AS_TWIN As String = "Intended as a Multiple"
    Const NOT_INTENDED_AS_TWIN As String = "Not intended as a Multiple"
    Const VIEW_INFANT_LIST As String = "Viewing Infant List"

    Dim QuestionIndex As Integer
    ''' <summary>
    ''' Rows are indexed by BreadCrumbLevel (0 to 10). Column 0 holds the frame answered at that
    ''' step, and column 1 holds the caption of the answer; column 2 is not used by this code.
    ''' </summary>
    Dim BreadCrumbArray(10, 2) As String
    Dim BreadCrumbLevel As Integer
    ''' <summary>
    ''' Takes the values "twinquestion", "siblingquestion", "motherquestion", "infantsgrid" or
    ''' "mothersgrid". Validate_Selection, cmdNext_Click and cmdPrevious_Click branch on it.
    ''' </summary>
    Dim CurrentFrame As String
    ''' <summary>
    ''' Both filters are built in Load from the infant's birth date, so every grid and count that
    ''' uses them must run after Load.
    ''' </summary>
    Dim OutsideOfBirthDateRangeSQL As String
    Dim InsideOfBirthDateRangeSQL As String
    ''' <summary>
    ''' These hold the rows bound to grdMothers. cmdShowPreg and cmdProceed read the selected row
    ''' from whichever table matches the current cmdShowPreg caption.
    ''' </summary>
    Dim dtMothers As DataTable = Nothing
    Dim dtInfants As DataTable = Nothing
    Dim pregInfo As modPregFunctions.PregHistoryInfo

    Private Property FromInitialEntry As Boolean

    ''' <summary>
    ''' Runs the designer setup before setting FromInitialEntry and writes an audit entry for
    ''' viewing the screen.
    ''' </summary>
    Public Sub New(Infant As NNMInfant, FromInitialEntry As Boolean)
        MyBase.New(Infant, "frmRelinkMother")

        ' This call is required by the designer.
        InitializeComponent()
        Me.FromInitialEntry = FromInitialEntry
        ' Add any initialization after the InitializeComponent() call.
        clsNNMAudit.AuditNNMCreateViewRecord("Mother Pregnancy Link: View Mothers or Patients")
        ' cmdProceed_Click checks that this same lock name is still held before anything can be
        ' saved.
        SupportsFeatureLock = True
        FeatureLockName = "frmMotherLink"
    End Sub


    Private Sub frmRelinkMother_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' FromInitialEntry only changes the caption wording between "Current" and "Selected".
        If FromInitialEntry Then
            lblPregInfo.Text = "Pregnancy History For Current Mother: " & Infant.Mother.CurrentFirstName & " " & Infant.Mother.CurrentLastName
            frmInfantData.Text = "Current Patient"
            frmMotherInfo.Text = "Current Mother"
        Else
            lblPregInfo.Text = "Pregnancy History For Selected Mother: " & Infant.Mother.CurrentFirstName & " " & Infant.Mother.CurrentLastName
            frmInfantData.Text = "Selected Patient"
            frmMotherInfo.Text = "Selected Mother"

        End If

        ' Example: for a birth date of the 10th, inside covers the 5th through the 15th inclusive,
        ' and outside is strictly before the 5th or strictly after the 15th, so a non-null birth
        ' date falls in exactly one range.
        InsideOfBirthDateRangeSQL = " (infantlivebirths.Birthdate <= " & SQLDate(DateAdd(DateInterval.Day, 5, Infant.BirthDate.Value), True) & " AND infantlivebirths.BirthDate >= " & SQLDate(DateAdd(DateInterval.Day, -5, Infant.BirthDate.Value), True) & ") "
        OutsideOfBirthDateRangeSQL = " (infantlivebirths.Birthdate < " & SQLDate(DateAdd(DateInterval.Day, -5, Infant.BirthDate.Value), True) & " OR infantlivebirths.BirthDate > " & SQLDate(DateAdd(DateInterval.Day, 5, Infant.BirthDate.Value), True) & ") "

        ' This four-line summary (name, gender, ISO birth date, MRN) is also passed to
        ' frmPregReport through lblPtData.Text.
        Dim strPatient As String = ""
        strPatient &= Infant.FirstName & " " & Infant.LastName & vbNewLine
        strPatient &= Infant.GenderName & vbNewLine
        strPatient &= Infant.BirthDate.Value.ToStrISODateFmt & vbNewLine
        strPatient &= Infant.MedicalRecordNumber
        lblPtData.Text = strPatient

        Dim strMother As String = ""
        strMother &= Infant.Mother.CurrentFirstName & " " & Infant.Mother.CurrentLastName & vbNewLine
        strMother &= GenericADO.DbStr(Infant.Mother.MaidenLastName) & vbNewLine
        ' An empty line keeps the mother summary at four lines when no date of birth is stored.
        If (Infant.Mother.DateOfBirth.HasValue) Then
            strMother &= Infant.Mother.DateOfBirth.Value.ToStrISODateFmt & vbNewLine
        Else
            strMother &= vbNewLine
        End If
        strMother &= GenericADO.DbStr(Infant.Mother.MedicalRecordNumber)
        lblMtData.Text = strMother


        '' this now displays the pregnancy history for the mother.

        pregInfo = modPregFunctions.PregHistoryText(Infant, Infant.MotherID.Value, Nothing, Nothing)
        ' This history text is also handed to frmPregReport from txtPregList.Text.
        txtPregList.Text = pregInfo.HistoryText
        lblBreadCrumbs.Text = ""

        'Show the screen depending on whether there are similar mothers or not.
        If DetermineSimilarMothers() Then
            ' The best-guess option and this wording appear only when DetermineSimilarMothers
            ' finds at least one candidate.
            lblMotherQuestion.Text = "At least one mother already in the database has demographic information that suggests a potential relationship with the current infant.  Would you like to view this list of mothers, a list of all the mothers in the database, or would you like to create a new mother?"
            rbBestGuess.Visible = True
        Else
            rbBestGuess.Visible = False
            ' Moves the remaining options up 50 to close the gap left by the hidden rbBestGuess.
            rbCreateNewMother.Top -= 50
            rbShowAllMoms.Top -= 50
        End If
        ' Proceed stays hidden until one of the grid fill methods shows it.
        cmdProceed.Visible = False

        ' Starts the wizard at the twin question, which also resets BreadCrumbLevel to 0.
        Enable_TwinQuestion()

    End Sub

    ''' <summary>
    ''' Returns True when at least one other mother in the same org has a current last name starting
    ''' with the infant's last name and a live birth outside the ±5-day window. It uses the same
    ''' name-prefix and outside-window tests as FillBestMatchMotherGrid.
    ''' </summary>
    Private Function DetermineSimilarMothers() As Boolean

        Dim cnt As Integer
        ' Apostrophes in the last name are doubled so the quoted literal stays valid. Counting
        ' Mothers.MotherID skips rows where the left join found no mother.
        cnt = DbInt(ExecScalar("select Count(Mothers.MotherID)AS MomCount from Infants " & _
                          "LEFT JOIN Mothers ON Mothers.MotherID = Infants.MotherID " & _
                          "AND Mothers.MotherID <> " & SQLInt(Infant.MotherID) & _
                          " AND mothers.OrgID = infants.OrgID " & _
                          "LEFT JOIN infantlivebirths on infantlivebirths.patientid = infants.patientid " & _
                          "AND infantlivebirths.OrgID = infants.OrgID AND Infants.PatientID <> " & SQLInt(Infant.PatientID) & " " & _
                          "WHERE Mothers.CurrentLastName LIKE '" & Replace(Infant.LastName, "'", "''") & "%' AND " & OutsideOfBirthDateRangeSQL & _
                          " AND infants.OrgID = " & SQLStr(Infant.OrgID), Nothing, False))
        If cnt > 0 Then Return True

        Return False
    End Function

    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub


    Private Sub frmRelinkMother_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ' Shown runs after Load has filled the history, so moving the caret to 0 scrolls the box
        ' back to the top with nothing selected.
        txtPregList.Select(0, 0) 'force to 0 so no text is selected
        txtPregList.ScrollToCaret() 'forces the scroll bar in the text box to go to the top
        txtPregList.ReadOnly = True
    End Sub


    ''' <summary>
    ''' Lists same-org mothers and excludes any mother who has an infant that is the current patient
    ''' or that was born inside the ±5-day window; that case belongs to the infant grid. The
    ''' optional filters narrow the list further.
    ''' </summary>
    Private Sub FillMothersGrid()
        Dim sb As New StringBuilder

        grdMothers.SelectedRows.Clear()
        ' Name and maiden name are prefix matches ("Smi" becomes LIKE 'Smi%'), while MRN matches
        ' anywhere in the value.
        If Not txtName.Text = "" Then sb.Append("AND mothers.CurrentLastName LIKE " & SQLStr(txtName.Text & "%"))
        If Not txtMRN.Text = "" Then sb.Append("AND mothers.MedicalRecordNumber LIKE " & SQLStr("%" & txtMRN.Text & "%"))
        If Not txtMaiden.Text = "" Then sb.Append("AND mothers.MaidenLastName LIKE " & SQLStr(txtMaiden.Text & "%"))
        ' The date filter is added only when the picker's text parses as a date, and it then
        ' requires an exact match.
        If IsDate(dtDOB.Text) Then sb.Append("AND mothers.DateOfBirth = " & SQLDate(dtDOB.Value, True))
        Dim sSQL As String = "Select DISTINCT mothers.*, " & _
                             "mothers.MaidenLastName, " & _
                             "mothers.DateOfBirth, " & _
                             " mothers.CurrentLastName + ', ' + mothers.CurrentFirstName AS MotherFullName, " & _
                             "mothers.MedicalRecordNumber as MomMRN from " & _
                             "mothers left join infants ON infants.motherID = mothers.motherID AND infants.OrgID = mothers.OrgID WHERE Mothers.MotherID NOT IN " & _
                             "(SELECT MotherID from Infants left join infantlivebirths on infantlivebirths.patientid = infants.patientid AND infantlivebirths.OrgID = infants.OrgID Where infants.PatientID = " & SQLInt(Infant.PatientID) & _
                             " OR" & InsideOfBirthDateRangeSQL & ") " & _
                             "AND mothers.OrgID = " & SQLStr(Infant.OrgID) & sb.ToString & _
                             " Order by CurrentLastName, CurrentFirstName"

        ' Column visibility is set by index, so it depends on the column order produced by the
        ' query.
        LoadMomColumnOrder()
        CreateAndFillDt(sSQL, dtMothers, Nothing)
        grdMothers.SetDataBinding(dtMothers, "", True)
        frmFilters.Visible = True

        ' The grid sits at 90 here to leave room for the filter frame; the other fill methods
        ' place it at 50 with a taller height.
        grdMothers.Top = 90
        grdMothers.Height = 132
        lblGridHeader.Text = "Select Mother For New Pregnancy"
        cmdShowPreg.Left = 190
        cmdShowPreg.Text = "Show selected mother's pregnancies"
        cmdSearch.Visible = True
        cmdProceed.Visible = True
        cmdNext.Visible = False
    End Sub

    ''' <summary>
    ''' Lists mothers other than the infant's own whose last name starts with the infant's last name
    ''' and who have an infant with a live birth outside the ±5-day window. There are no user
    ''' filters, so frmFilters and Search are hidden.
    ''' </summary>
    Private Sub FillBestMatchMotherGrid()
        Dim sb As New StringBuilder
        Dim sSQL As String

        grdMothers.SelectedRows.Clear()
        sSQL = "Select DISTINCT mothers.*, " & _
                             "mothers.MaidenLastName, " & _
                             "mothers.DateOfBirth, " & _
                             " mothers.CurrentLastName + ', ' + mothers.CurrentFirstName AS MotherFullName, " & _
                             "mothers.MedicalRecordNumber as MomMRN from " & _
                             "mothers left join infants ON infants.motherID = mothers.motherID AND infants.OrgID = mothers.OrgID left join infantlivebirths on infantlivebirths.patientid = infants.patientid WHERE Mothers.MotherID <> " & SQLInt(Infant.MotherID) & " AND Mothers.CurrentLastName LIKE '" & Replace(Infant.LastName, "'", "''") & _
                             "%' AND " & OutsideOfBirthDateRangeSQL & _
                             " AND infants.OrgID = " & SQLStr(Infant.OrgID)

        LoadMomColumnOrder()
        CreateAndFillDt(sSQL, dtMothers, Nothing)
        grdMothers.SetDataBinding(dtMothers, "", True)
        frmFilters.Visible = False

        grdMothers.Top = 50
        grdMothers.Height = 180
        lblGridHeader.Text = "Select Mother For New Pregnancy"
        cmdShowPreg.Left = 340
        cmdShowPreg.Text = "Show selected mother's pregnancies"
        cmdSearch.Visible = False
        cmdProceed.Visible = True
        cmdNext.Visible = False
    End Sub


    ''' <summary>
    ''' Hides every display column and then shows columns 4 to 9, so the grid must have at least ten
    ''' columns.
    ''' </summary>
    Private Sub LoadMomColumnOrder()
        Dim i As Integer

        'Hide all first
        For i = 0 To grdMothers.Columns.Count - 1
            grdMothers.Splits(0).DisplayColumns(i).Visible = False
        Next i

        For i = 4 To 9
            grdMothers.Splits(0).DisplayColumns(i).Visible = True
        Next i

    End Sub

    ''' <summary>
    ''' Lists other infants in the same org born within ±5 days of this infant whose pregnancy is
    ''' not already the current patient's, newest PregnancyID first. This is the candidate list when
    ''' a sibling of a multiple is already admitted.
    ''' </summary>
    Private Sub FillInfantsGrid()
        Dim sb As New StringBuilder
        Dim sSQL As String

        grdMothers.SelectedRows.Clear()
        sSQL = "select Infants.*," & _
" infants.LastName + ', '  + infants.FirstName as InfantFullName," & _
 " infantlivebirths.BirthDate," & _
 " mothers.maidenLastName," & _
 " mothers.CurrentLastName + ', '+ mothers.CurrentFirstName AS MotherFullName," & _
 " Mothers.MedicalRecordNumber AS MomMRN," & _
 " Mothers.DateOfBirth" & _
 " from Infants" & _
 " LEFT JOIN infantlivebirths ON infantlivebirths.PatientID = infants.PatientID AND infantlivebirths.OrgID = infants.OrgID" & _
 " LEFT JOIN Mothers ON Mothers.MotherID = Infants.MotherID AND mothers.OrgID = Infants.OrgID" & _
 " WHERE " & _
InsideOfBirthDateRangeSQL & " And Infants.PatientID <> " & SQLInt(Infant.PatientID) & _
" And Infants.PregnancyID Not In (Select PregnancyID From Infants Where PatientID = " & SQLInt(Infant.PatientID) & ") " & _
" And infants.OrgID = " & SQLStr(Infant.OrgID) & " Order by Infants.PregnancyID DESC"


        ' The "for selected infant" wording set below is what tells cmdShowPreg_Click and
        ' cmdProceed_Click to read dtInfants rather than dtMothers.
        LoadInfantColumnOrder()
        CreateAndFillDt(sSQL, dtInfants, Nothing)
        grdMothers.SetDataBinding(dtInfants, "", True)
        frmFilters.Visible = False

        grdMothers.Top = 50
        grdMothers.Height = 180
        lblGridHeader.Text = "Select another infant from the intended pregnancy"
        cmdShowPreg.Left = 340
        cmdShowPreg.Text = "Show all mother's pregnancies for selected infant"
        cmdSearch.Visible = False
        cmdProceed.Visible = True
        cmdNext.Visible = False
    End Sub

    ''' <summary>
    ''' Hides every display column and then shows columns 1 to 7 of the infant query.
    ''' </summary>
    Private Sub LoadInfantColumnOrder()
        Dim i As Integer

        'Hide all first
        For i = 0 To grdMothers.Columns.Count - 1
            grdMothers.Splits(0).DisplayColumns(i).Visible = False
        Next i

        For i = 1 To 7
            grdMothers.Splits(0).DisplayColumns(i).Visible = True
        Next i

    End Sub


    ''' <summary>
    ''' Search reruns the full mother query with whatever filter text is currently entered.
    ''' </summary>
    Private Sub cmdSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearch.Click
        FillMothersGrid()
    End Sub

    Private Sub grdMothers_FormatText(sender As Object, e As C1.Win.C1TrueDBGrid.FormatTextEventArgs) Handles grdMothers.FormatText
        If Not e Is Nothing Then
            ' Each non-empty value is parsed with CDate and rewritten in ISO date format; empty
            ' values are left unchanged.
            If Not e.Value = "" Then e.Value = CDate(e.Value).ToStrISODateFmt
        End If
    End Sub


    ''' <summary>
    ''' Each Enable_ method calls this first, so only one frame is visible at a time.
    ''' </summary>
    Private Sub Hide_Controls()
        frmGrid.Visible = False
        frmTwinQuestion.Visible = False
        frmSiblingQuestion.Visible = False
        frmMotherQuestions.Visible = False

    End Sub

    ''' <summary>
    ''' The twin question is always the first step, so showing it resets BreadCrumbLevel to 0.
    ''' </summary>
    Private Sub Enable_TwinQuestion()
        Hide_Controls()
        frmTwinQuestion.Visible = True
        frmTwinQuestion.Top = 320
        frmTwinQuestion.Left = 280
        BreadCrumbLevel = 0
        CurrentFrame = "twinquestion"
    End Sub

    Private Sub Enable_SiblingQuestion()
        Hide_Controls()
        frmSiblingQuestion.Visible = True
        frmSiblingQuestion.Top = 320
        frmSiblingQuestion.Left = 280
        CurrentFrame = "siblingquestion"
    End Sub

    Private Sub Enable_MotherQuestion()
        Hide_Controls()
        frmMotherQuestions.Visible = True
        frmMotherQuestions.Top = 320
        frmMotherQuestions.Left = 280
        CurrentFrame = "motherquestion"
    End Sub

    ''' <summary>
    ''' Unlike the question frames, this does not set CurrentFrame; callers set it after filling the
    ''' grid.
    ''' </summary>
    Private Sub Enable_Grid()
        Hide_Controls()
        frmGrid.Visible = True
        frmGrid.Top = 270
        frmGrid.Left = 12
    End Sub

    ''' <summary>
    ''' Acts only while the caption is "Next &gt;&gt;&gt;". It validates the answer, records the
    ''' frame in column 0 and the answer in column 1 at BreadCrumbLevel, moves to the next frame,
    ''' then redraws the trail and increments the level. Example: answering Twin at level 0 stores
    ''' ("twinquestion", INTEND_AS_TWIN), shows the sibling question and leaves the level at 1.
    ''' </summary>
    Private Sub cmdNext_Click(sender As System.Object, e As System.EventArgs) Handles cmdNext.Click

        If cmdNext.Text = "Next >>>" Then
            If Not Validate_Selection() Then
                modMsgBox.MsgBox("Please make a selection", MsgBoxStyle.OkOnly, "Error Message")
                Exit Sub
            End If
            BreadCrumbArray(BreadCrumbLevel, 0) = CurrentFrame

            Select Case LCase(CurrentFrame)


                Case "twinquestion" 'The twin question has just been answered

                    ' Only a multiple goes through the sibling question; a single birth goes
                    ' straight to the mother question.
                    If rbTwin.Checked Then
                        BreadCrumbArray(BreadCrumbLevel, 1) = INTEND_AS_TWIN
                        Enable_SiblingQuestion()
                    Else
                        BreadCrumbArray(BreadCrumbLevel, 1) = NOT_INTENDED_AS_TWIN
                        Enable_MotherQuestion()
                    End If

                Case "siblingquestion"
                    If rbYesAdmit.Checked Then ' An subsequent infant twin is already admitted and the user is looking for that sibling
                        BreadCrumbArray(BreadCrumbLevel, 1) = SIBLING_ADMITTED
                        FillInfantsGrid()
                        Enable_Grid()
                        ' Set after Enable_Grid because Enable_Grid leaves CurrentFrame unchanged.
                        CurrentFrame = "infantsgrid"
                    Else
                        BreadCrumbArray(BreadCrumbLevel, 1) = SIBLING_NOT_ADMITTED
                        Enable_MotherQuestion()
                    End If

                Case "motherquestion" 'ask if they want to search the mother database or create a new mother

                    If rbShowAllMoms.Checked Then 'they want to view a list of all mothers
                        BreadCrumbArray(BreadCrumbLevel, 1) = VIEW_ALL_MOMS
                        FillMothersGrid()
                        Enable_Grid()
                        CurrentFrame = "mothersgrid"

                    End If

                    If rbCreateNewMother.Checked Then 'create a new mother

                        'Disallow details of infant's current mother. It's only allowed to switch a mother and its only infant over to a different mother.
                        Dim CountOfCurrentMothersInfantsAndTheInfantItself As Integer = DbInt(ExecScalar("select Count(PatientID) AS MomInfantCount from ListInfantMotherBirth Where OrgID = " & SQLStr(Infant.OrgID) & " and MotherID = " & SQLInt(Infant.MotherID), Nothing, False))
                        ' A count of 1 means this infant is the mother's only one. The method then
                        ' exits before recording a breadcrumb, so the level and trail stay where
                        ' they were.
                        If CountOfCurrentMothersInfantsAndTheInfantItself = 1 Then
                            modMsgBox.MsgBox("This is the only infant associatied with the current mother.  Therefore, creating a new mother is not necessary. Instead, make any needed changes to the mother in the Demographics Screen.", MsgBoxStyle.OkOnly, "Status Message")
                            Exit Sub
                        End If

                        BreadCrumbArray(BreadCrumbLevel, 1) = CREATING_MOM
                        ' NewMom and NewPreg are passed with mother and pregnancy IDs of 0,
                        ' together with the displayed summaries and history.
                        Dim NewPregFrm As New frmPregReport(Infant, lblPtData.Text, lblMtData.Text, txtPregList.Text, frmPregReport.MotherActionEnum.NewMom, frmPregReport.PregActionEnum.NewPreg, 0, 0)
                        If NewPregFrm.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                            Me.Close()
                        End If

                    End If

                    If rbBestGuess.Checked Then 'bring up select similar mothers.

                        'Now fill the mothers grid with candidate mothers.
                        BreadCrumbArray(BreadCrumbLevel, 1) = VIEW_SIMILAR_MOMS
                        FillBestMatchMotherGrid()
                        Enable_Grid()
                        CurrentFrame = "mothersgrid"
                    End If


            End Select

            ' The trail is redrawn before the increment because CreateBreadCrumbText loops up to
            ' BreadCrumbLevel and must include the caption just stored.
            CreateBreadCrumbText()
            BreadCrumbLevel += 1
        End If

    End Sub

    ''' <summary>
    ''' Shows Next and hides Proceed, then does nothing more at level 0. Example: after Single then
    ''' Show All, the level is 2. Going back clears slot 2 and the caption at 1, which leaves the
    ''' trail as "Not intended as a Multiple", and reopens the frame named in slot 1
    ''' ("motherquestion").
    ''' </summary>
    Private Sub cmdPrevious_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrevious.Click
        Dim Temp As String

        cmdNext.Visible = True
        cmdProceed.Visible = False
        If BreadCrumbLevel = 0 Then Exit Sub
        'Check which currentframe you are on and reset the options on that frame
        Temp = LCase(CurrentFrame)
        ' Only the radio buttons of the question frame being left are cleared; a grid frame has
        ' none to reset.
        Select Case Temp
            Case "siblingquestion"
                rbYesAdmit.Checked = False
                rbNoAdmit.Checked = False
            Case "motherquestion"
                rbBestGuess.Checked = False
                rbShowAllMoms.Checked = False
                rbCreateNewMother.Checked = False

        End Select

        ' Clears the slot that the next Next would write, steps back a level, and clears the
        ' caption of the question being asked again.
        BreadCrumbArray(BreadCrumbLevel, 0) = ""
        BreadCrumbArray(BreadCrumbLevel, 1) = ""
        BreadCrumbLevel -= 1
        BreadCrumbArray(BreadCrumbLevel, 1) = ""

        CreateBreadCrumbText()

        ' Column 0 at the lowered level names the question answered at that step, which is the one
        ' to show again.
        Temp = LCase(BreadCrumbArray(BreadCrumbLevel, 0))
        Select Case Temp 'parameter in the bread crumb array will be the frame you'll want to go back to.
            Case "twinquestion"

                Enable_TwinQuestion()

            Case "siblingquestion"

                Enable_SiblingQuestion()
            Case "motherquestion"

                Enable_MotherQuestion()

        End Select
    End Sub

    ''' <summary>
    ''' Frames not listed here, namely the two grids, always pass validation.
    ''' </summary>
    Private Function Validate_Selection() As Boolean
        Select Case CurrentFrame

            Case "twinquestion"
                If rbTwin.Checked = False And rbSingle.Checked = False Then Return False
            Case "siblingquestion"
                If rbYesAdmit.Checked = False And rbNoAdmit.Checked = False Then Return False
            Case "motherquestion"
                If rbShowAllMoms.Checked = False And rbCreateNewMother.Checked = False And rbBestGuess.Checked = False Then Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Joins the column-1 captions from 0 to BreadCrumbLevel with " &gt;&gt; " and skips empty
    ''' entries after the first, for example "Not intended as a Multiple &gt;&gt; Viewing All
    ''' Mothers".
    ''' </summary>
    Private Sub CreateBreadCrumbText()
        Dim I As Integer

        lblBreadCrumbs.Text = ""
        For I = 0 To BreadCrumbLevel
            If lblBreadCrumbs.Text = "" Then
                lblBreadCrumbs.Text = BreadCrumbArray(I, 1)
            ElseIf BreadCrumbArray(I, 1) <> "" Then
                lblBreadCrumbs.Text = lblBreadCrumbs.Text & " >> " & BreadCrumbArray(I, 1)
            End If
        Next
    End Sub

    Private Sub cmdShowPreg_Click(sender As System.Object, e As System.EventArgs) Handles cmdShowPreg.Click
        Dim PtID As Integer
        Dim tmpInfant As NNMInfant

        'Checks if a patient has already been selected from the patient grid. If not, error. Otherwize, show the generic report.
        If InStr(cmdShowPreg.Text, "for selected infant") > 0 Then
            'Then we are trying to show the pregnancies for an infant
            If grdMothers.SelectedRows.Count = 0 Then
                modMsgBox.MsgBox("No infant was selected. " & vbNewLine & "Click on the grey square to the left of the selectable infant.", MsgBoxStyle.OkOnly, "Information Message")
                Exit Sub
            End If

            ' The grid Bookmark is used as the row index into the table's DefaultView to get the
            ' selected infant.
            PtID = DbInt(dtInfants.DefaultView(grdMothers.Bookmark).Row("PatientID"))
            ' The selected infant is loaded with the current user's OrgID so its mother's
            ' pregnancies can be shown.
            tmpInfant = New NNMInfant(NNMGlobals.CurrentUser.OrgID, PtID, "frmrelinkmother")

            Dim frmShowPregs As New frmShowPregs(tmpInfant, Nothing, False)

            frmShowPregs.ShowDialog()
            tmpInfant = Nothing

        Else
            'Then we're show the pregnancies for a mother
            If grdMothers.SelectedRows.Count = 0 Then
                modMsgBox.MsgBox("No mother was selected. " & vbNewLine & "Click on the grey square to the left of the selectable mother.", MsgBoxStyle.OkOnly, "Information Message")
                Exit Sub
            End If

            ' The mother route passes only the MotherID, as a string, and no infant.
            Dim mtid As String = DbStr(dtMothers.DefaultView(grdMothers.Bookmark).Row("MotherID"))

            Dim frmShowPregs As New frmShowPregs(Nothing, mtid, False)
            frmShowPregs.ShowDialog()

        End If
    End Sub

    Private Sub cmdHelp_Click(sender As System.Object, e As System.EventArgs) Handles cmdHelp.Click
        NNMMisc.ShowNNMHelp(Me, "Mother_Pregnancy_Link_Screen.htm")
    End Sub

    ''' <summary>
    ''' The lock is checked before anything else. If the lock has been lost, the form cancels and
    ''' closes without opening frmPregReport.
    ''' </summary>
    Private Sub cmdProceed_Click(sender As System.Object, e As System.EventArgs) Handles cmdProceed.Click

        If Not FeatureLocks.EnsureIStillHaveLock(FeatureLockName) Then
            modMsgBox.MsgBox("You have lost your lock on the Mother/Pregnancy Link feature (most likely because a system administrator overrode your lock)." & vbCrLf & vbCrLf & _
                             "Your changes cannot be saved.  In order to save please log out and try again.", MsgBoxStyle.OkOnly, "Error")
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If

        Dim MotherID As Integer = 0
        Dim PregID As Integer = 0
        ' An infant row links this infant to that sibling's mother and existing pregnancy
        ' (DifferentMom, DifferentPreg). A mother row links to the chosen mother with a new
        ' pregnancy (DifferentMom, NewPreg, pregnancy 0).
        If InStr(cmdShowPreg.Text, "for selected infant") > 0 Then

            If grdMothers.SelectedRows.Count = 0 Then
                modMsgBox.MsgBox("No infant was selected. " & vbNewLine & "Click on the grey square to the left of the selectable infant.", MsgBoxStyle.OkOnly, "Information Message")
                Exit Sub
            End If

            MotherID = DbInt(dtInfants.DefaultView(grdMothers.Bookmark).Row("MotherID"))
            PregID = DbInt(dtInfants.DefaultView(grdMothers.Bookmark).Row("PregnancyID"))

            Dim NewPregFrm As New frmPregReport(Infant, lblPtData.Text, lblMtData.Text, txtPregList.Text, frmPregReport.MotherActionEnum.DifferentMom, frmPregReport.PregActionEnum.DifferentPreg, MotherID, PregID)
            ' This form closes only when the report is not cancelled, so the user can still choose
            ' another row.
            If NewPregFrm.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                Me.Close()
            End If

        Else
            'Then we're show the pregnancies for a mother
            If grdMothers.SelectedRows.Count = 0 Then
                modMsgBox.MsgBox("No mother was selected. " & vbNewLine & "Click on the grey square to the left of the selectable mother.", MsgBoxStyle.OkOnly, "Information Message")
                Exit Sub
            End If

            MotherID = DbInt(dtMothers.DefaultView(grdMothers.Bookmark).Row("MotherID"))

            PregID = 0  'new pregnancy

            Dim NewPregFrm As New frmPregReport(Infant, lblPtData.Text, lblMtData.Text, txtPregList.Text, frmPregReport.MotherActionEnum.DifferentMom, frmPregReport.PregActionEnum.NewPreg, MotherID, 0)
            If NewPregFrm.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                Me.Close()
            End If

        End If

    End Sub

End Class
End Namespace
