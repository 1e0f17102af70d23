' Physical exam entry form for an infant. The constructor binds each exam record column to a
' screen control through CtlManager and fills every body-area combo with the selectable comments
' of one CommentType. The overridden navigation and edit handlers call the base exam form first,
' then adjust this form's own buttons and performed-by label. Each per-area maintenance button
' opens a comment editor for one CommentType and then reloads that combo; these buttons unlock
' only while a record is new or being edited and the AllowPersonalPhysicalExamComments setting is
' on. Copy-to-new starts a new record and fills it from the prior record's findings, gated by a
' configuration flag and full-access security.
Option Strict Off
Option Explicit On

Namespace NNM
Partial Public Class frmPhysicalExam
    Inherits frmNNMStandardExam

    ''' <summary>
    ''' One combo per exam area, all bound in the constructor. Several names do not match their
    ''' column: cmbBackSpine holds "Tone", cmbToneActivity holds "Cry", cmbReflexes holds "Moro" and
    ''' cmbGeneral holds "Grasp", so go by the constructor and click handler rather than the name.
    ''' </summary>
    Private cmbHead As PhysExamCombo
    Private cmbNeck As PhysExamCombo
    Private cmbOropharynx As PhysExamCombo
    Private cmbNose As PhysExamCombo
    Private cmbEars As PhysExamCombo
    Private cmbEyes As PhysExamCombo
    Private cmbAnus As PhysExamCombo
    Private cmbHips As PhysExamCombo
    Private cmbGenitalia As PhysExamCombo
    Private cmbAbdomen As PhysExamCombo
    Private cmbHeart As PhysExamCombo
    Private cmbChest As PhysExamCombo
    Private cmbSkin As PhysExamCombo
    Private cmbExtremities As PhysExamCombo
    Private cmbGeneral As PhysExamCombo
    Private cmbReflexes As PhysExamCombo
    Private cmbSuckSwallow As PhysExamCombo
    Private cmbToneActivity As PhysExamCombo
    Private cmbBackSpine As PhysExamCombo

    ''' <summary>
    ''' Result of the AllowCopyToNewOnPhysicalExam setting combined with the security check in Load.
    ''' Handlers that re-enable cmdCopyToNew assign this value instead of True, so the gate is
    ''' applied everywhere.
    ''' </summary>
    Private CopyToNewEnabled As Boolean = False
    ''' <summary>
    ''' When True, Load keeps cmdCopyToNew disabled no matter what record is showing.
    ''' </summary>
    Private EntryFlowRun As Boolean = False
    ''' <summary>
    ''' Shared, so one value is seen by every instance of this form. It is raised during copy-to-new
    ''' and cancel/close, and lowered again in Load, at the end of copy-to-new and after a plain
    ''' cancel.
    ''' </summary>
    Private Shared BypassInsert As Boolean


#Region "Interface Items"

#End Region

    '------------------------------------------------------------------------------------
    '       Name:   frmPhysicalExam - constructor
    '   Purpose:    base constructor to initialize the exams
    '------------------------------------------------------------------------------------
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)

        ' The base form gets a new mstPhysicalExam for this infant, the form's name and the
        ' working date/time. CtlManager and the base buttons used below come from that base class.
        MyBase.New(New mstPhysicalExam(Infant), "frmPhysicalExam", WorkingDateTime)

        'Call to set the exam tables - set the datasource for each context menu.
        Exams.Fill()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'initialize the control manager
        With CtlManager

            ' Built once and appended to all nineteen comment queries, so every combo is filtered
            ' by the same extra condition alongside its own CommentType.
            Dim CommentsWhereClause As String = Get_Where_Clause_For_Comments()

            ' Each strategy pairs a column name of the exam record with a control, which is how
            ' CtlManager moves values between the record and the screen.
            .AddCtlStrategy(New CtlStrategyDate("DataDate", dtDate))
            .AddCtlStrategy(New CtlStrategyTime("DataTime", tmStartTime))
            .AddCtlStrategy(New CtlStrategyTextBox("PerformedByStaffId", txtPerformedBy))

            'Comments Combo Boxes
            .AddCtlStrategy(New CtlStrategyComboBox("Head", cmbHead))
            ' Each combo is registered and then filled from NoteComments for its own CommentType,
            ' sorted by comment text, with "Comment" as both display and value. The CommentType in
            ' each query must match the one the click handler passes to the maintenance form, or
            ' edited comments would not show up in the reloaded combo.
            FillComboBoxSQL(cmbHead, ICLADO.GetConnection(), "SELECT * FROM NoteComments WHERE CommentType = 'Head' AND " & CommentsWhereClause & " ORDER BY comment", "Comment", "Comment", False)
            .AddCtlStrategy(New CtlStrategyComboBox("Eyes", cmbEyes))
            FillComboBoxSQL(cmbEyes, ICLADO.GetConnection(), "SELECT * FROM NoteComments WHERE CommentType = 'Eyes' AND " & CommentsWhereClause & " ORDER BY comment", "Comment", "Comment", False)
            .AddCtlStrategy(New CtlStrategyComboBox("Ears", cmbEars))
            FillComboBoxSQL(cmbEars, ICLADO.GetConnection(), "SELECT * FROM NoteComments WHERE CommentType = 'Ears' AND " & CommentsWhereClause & " ORDER BY comment", "Comment", "Comment", False)
            .AddCtlStrategy(New CtlStrategyComboBox("Nose", cmbNose))
            FillComboBoxSQL(cmbNose, ICLADO.GetConnection(), "SELECT * FROM NoteComments WHERE CommentType = 'Nose' AND " & CommentsWhereClause & " ORDER BY comment", "Comment", "Comment", False)
            .AddCtlStrategy(New CtlStrategyComboBox("Throat", cmbOropharynx))
            FillComboBoxSQL(cmbOropharynx, ICLADO.GetConnection(), "SELECT * FROM NoteComments WHERE CommentType = 'Throat' AND " & CommentsWhereClause & " ORDER BY comment", "Comment", "Comment", False)
            .AddCtlStrategy(New CtlStrategyComboBox("Neck", cmbNeck))
            FillComboBoxSQL(cmbNeck, ICLADO.GetConnection(), "SELECT * FROM NoteComments WHERE CommentType = 'Neck' AND " & CommentsWhereClause & " ORDER BY comment", "Comment", "Comment", False)
            .AddCtlStrategy(New CtlStrategyComboBox("Chest", cmbChest))
            FillComboBoxSQL(cmbChest, ICLADO.GetConnection(), "SELECT * FROM NoteComments WHERE CommentType = 'Chest' AND " & CommentsWhereClause & " ORDER BY comment", "Comment", "Comment", False)
            .AddCtlStrategy(New CtlStrategyComboBox("Heart", cmbHeart))
            FillComboBoxSQL(cmbHeart, ICLADO.GetConnection(), "SELECT * FROM NoteComments WHERE CommentType = 'Heart' AND " & CommentsWhereClause & " ORDER BY comment", "Comment", "Comment", False)
            .AddCtlStrategy(New CtlStrategyComboBox("Abdomen", cmbAbdomen))
            FillComboBoxSQL(cmbAbdomen, ICLADO.GetConnection(), "SELECT * FROM NoteComments WHERE CommentType = 'Abdomen' AND " & CommentsWhereClause & " ORDER BY comment", "Comment", "Comment", False)
            .AddCtlStrategy(New CtlStrategyComboBox("Genitalia", cmbGenitalia))
            FillComboBoxSQL(cmbGenitalia, ICLADO.GetConnection(), "SELECT * FROM NoteComments WHERE CommentType = 'Genitalia' AND " & CommentsWhereClause & " ORDER BY comment", "Comment", "Comment", False)
            .AddCtlStrategy(New CtlStrategyComboBox("Hips", cmbHips))
            FillComboBoxSQL(cmbHips, ICLADO.GetConnection(), "SELECT * FROM NoteComments WHERE CommentType = 'Hips' AND " & CommentsWhereClause & " ORDER BY comment", "Comment", "Comment", False)
            .AddCtlStrategy(New CtlStrategyComboBox("Anus", cmbAnus))
            FillComboBoxSQL(cmbAnus, ICLADO.GetConnection(), "SELECT * FROM NoteComments WHERE CommentType = 'Anus' AND " & CommentsWhereClause & " ORDER BY comment", "Comment", "Comment", False)
            .AddCtlStrategy(New CtlStrategyComboBox("Extremities", cmbExtremities))
            ' The column is "Extremities" but the comment type is the singular 'Extremity'; the
            ' click handler uses the same singular value.
            FillComboBoxSQL(cmbExtremities, ICLADO.GetConnection(), "SELECT * FROM NoteComments WHERE CommentType = 'Extremity' AND " & CommentsWhereClause & " ORDER BY comment", "Comment", "Comment", False)
            .AddCtlStrategy(New CtlStrategyComboBox("Skin", cmbSkin))
            FillComboBoxSQL(cmbSkin, ICLADO.GetConnection(), "SELECT * FROM NoteComments WHERE CommentType = 'Skin' AND " & CommentsWhereClause & " ORDER BY comment", "Comment", "Comment", False)
            ' The Back/Spine combo stores the "Tone" column and lists 'Tone' comments.
            .AddCtlStrategy(New CtlStrategyComboBox("Tone", cmbBackSpine))
            FillComboBoxSQL(cmbBackSpine, ICLADO.GetConnection(), "SELECT * FROM NoteComments WHERE CommentType = 'Tone' AND " & CommentsWhereClause & " ORDER BY comment", "Comment", "Comment", False)
            ' The Tone/Activity combo stores the "Cry" column and lists 'Cry' comments.
            .AddCtlStrategy(New CtlStrategyComboBox("Cry", cmbToneActivity))
            FillComboBoxSQL(cmbToneActivity, ICLADO.GetConnection(), "SELECT * FROM NoteComments WHERE CommentType = 'Cry' AND " & CommentsWhereClause & " ORDER BY comment", "Comment", "Comment", False)
            .AddCtlStrategy(New CtlStrategyComboBox("Suck", cmbSuckSwallow))
            FillComboBoxSQL(cmbSuckSwallow, ICLADO.GetConnection(), "SELECT * FROM NoteComments WHERE CommentType = 'Suck' AND " & CommentsWhereClause & " ORDER BY comment", "Comment", "Comment", False)
            ' The Reflexes combo stores "Moro" and the General combo below stores "Grasp". The
            ' click handler uses these same type names for those buttons.
            .AddCtlStrategy(New CtlStrategyComboBox("Moro", cmbReflexes))
            FillComboBoxSQL(cmbReflexes, ICLADO.GetConnection(), "SELECT * FROM NoteComments WHERE CommentType = 'Moro' AND " & CommentsWhereClause & " ORDER BY comment", "Comment", "Comment", False)
            .AddCtlStrategy(New CtlStrategyComboBox("Grasp", cmbGeneral))
            FillComboBoxSQL(cmbGeneral, ICLADO.GetConnection(), "SELECT * FROM NoteComments WHERE CommentType = 'Grasp' AND " & CommentsWhereClause & " ORDER BY comment", "Comment", "Comment", False)

            ' Free-text comments for the whole exam, separate from the per-area combo selections.
            .AddCtlStrategy(New CtlStrategyTextBox("Comments", txtComments))

            ' Both labels are filled from the record by their strategies. UpdatedOn is shown in
            ' the "M/d/yy HH:mm:ss" format, for example 3/7/24 14:05:09.
            .AddCtlStrategy(New CtlStrategyUpdatedBy("UpdatedBy", lblUpdatedBy))
            .AddCtlStrategy(New CtlStrategyLabel("UpdatedOn", lblUpdatedOn, "M/d/yy HH:mm:ss"))

            'Set the focus fields
            .AddCtlInFocusOnEdit(cmbHead)
            ' The head combo takes focus both when a new exam starts and when an existing one is
            ' edited.
            .AddCtlInFocusOnNew(cmbHead)

        End With

        ' The form opens in view mode, so the comment maintenance buttons and Find stay locked
        ' until New, Edit or Copy-to-new enables them.
        Disable_Buttons()

    End Sub

    Private Sub frmPhysicalExam_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The flag is shared and CloseAndCancel leaves it True when the form is closed rather than
        ' cancelled, so each load starts from False.
        BypassInsert = False
        Call Fill_Performed_By_Label()

        ' Copy-to-new needs both this setting and full-access security. Below that level it is
        ' forced off even when the setting allows it.
        If NNMConfig.NNMConfigItem("AllowCopyToNewOnPhysicalExam") Then
            CopyToNewEnabled = True
        Else
            CopyToNewEnabled = False
        End If
        If SecurityLevel <> UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then CopyToNewEnabled = False
        ' And binds tighter than OrElse, so this reads (date empty And time empty) OrElse
        ' EntryFlowRun. For example, an empty date with a time present gives False for the first
        ' part, so the button follows CopyToNewEnabled unless EntryFlowRun is set.
        If dtDate.ValueIsDbNull And tmStartTime.ValueIsDbNull OrElse EntryFlowRun = True Then
            cmdCopyToNew.Enabled = False
        Else
            cmdCopyToNew.Enabled = CopyToNewEnabled
        End If

    End Sub

    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdHelp.Click
        NNMMisc.ShowNNMHelp(Me, "Physical_Exam.htm")
    End Sub

    ''' <summary>
    ''' One handler serves all nineteen area buttons and tells them apart by control name. Adding a
    ''' button to the Handles list without a matching Case makes it fall into Case Else and throw.
    ''' </summary>
    Private Sub cmdHead_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNeck.Click, cmdOropharynx.Click, cmdNose.Click, cmdEars.Click, cmdEyes.Click, cmdHead.Click, cmdAnus.Click, cmdHips.Click, cmdGenitalia.Click, cmdAbdomen.Click, cmdHeart.Click, cmdChest.Click, cmdSkin.Click, cmdExtremities.Click, cmdGeneral.Click, cmdReflexes.Click, cmdSuckSwallow.Click, cmdToneActivity.Click, cmdBackSpine.Click

        'Ok, show the select comments maintenance form for the exam area of the clicked button
        Dim FormTitle As String = "Maintain Selectable Comments for "
        ' Holds the CommentType passed to the maintenance form; for the renamed areas this is the
        ' column-style type (Tone, Cry, Moro, Grasp) rather than the button's label.
        Dim ControlToRefillTitle As String = ""
        Dim ComboToRefillName As String = ""

        ' FormTitle gets a readable area name for the header, while ControlToRefillTitle and
        ' ComboToRefillName must match the constructor's query and combo field for the same area.
        Select Case CType(sender, Control).Name

            Case "cmdAnus"
                FormTitle = FormTitle & "Anus Exam"
                ControlToRefillTitle = "Anus"
                ComboToRefillName = "cmbAnus"

            Case "cmdAbdomen"
                FormTitle = FormTitle & "Abdomen Exam"
                ControlToRefillTitle = "Abdomen"
                ComboToRefillName = "cmbAbdomen"

            Case "cmdBackSpine"
                FormTitle = FormTitle & "Back/Spine Exam"
                ControlToRefillTitle = "Tone"
                ComboToRefillName = "cmbBackSpine"

            Case "cmdChest"
                FormTitle = FormTitle & "Chest Exam"
                ControlToRefillTitle = "Chest"
                ComboToRefillName = "cmbChest"

            Case "cmdEars"
                FormTitle = FormTitle & "Ears Exam"
                ControlToRefillTitle = "Ears"
                ComboToRefillName = "cmbEars"

            Case "cmdExtremities"
                FormTitle = FormTitle & "Extremity Exam"
                ControlToRefillTitle = "Extremity"
                ComboToRefillName = "cmbExtremities"

            Case "cmdEyes"
                FormTitle = FormTitle & "Eyes Exam"
                ControlToRefillTitle = "Eyes"
                ComboToRefillName = "cmbEyes"

            Case "cmdGeneral"
                FormTitle = FormTitle & "General Neuro Exam"
                ControlToRefillTitle = "Grasp"
                ComboToRefillName = "cmbGeneral"

            Case "cmdGenitalia"
                FormTitle = FormTitle & "Genitalia Exam"
                ControlToRefillTitle = "Genitalia"
                ComboToRefillName = "cmbGenitalia"

            Case "cmdHead"
                FormTitle = FormTitle & "Head Exam"
                ControlToRefillTitle = "Head"
                ComboToRefillName = "cmbHead"

            Case "cmdHeart"
                FormTitle = FormTitle & "Heart Exam"
                ControlToRefillTitle = "Heart"
                ComboToRefillName = "cmbHeart"

            Case "cmdHips"
                FormTitle = FormTitle & "Hips Exam"
                ControlToRefillTitle = "Hips"
                ComboToRefillName = "cmbHips"

            Case "cmdNeck"
                FormTitle = FormTitle & "Neck Exam"
                ControlToRefillTitle = "Neck"
                ComboToRefillName = "cmbNeck"

            Case "cmdNose"
                FormTitle = FormTitle & "Nose Exam"
                ControlToRefillTitle = "Nose"
                ComboToRefillName = "cmbNose"

            Case "cmdOropharynx"
                FormTitle = FormTitle & "Oropharynx Exam"
                ControlToRefillTitle = "Throat"
                ComboToRefillName = "cmbOropharynx"

            Case "cmdReflexes"
                FormTitle = FormTitle & "Reflexes Exam"
                ControlToRefillTitle = "Moro"
                ComboToRefillName = "cmbReflexes"

            Case "cmdSkin"
                FormTitle = FormTitle & "Skin Exam"
                ControlToRefillTitle = "Skin"
                ComboToRefillName = "cmbSkin"

            Case "cmdSuckSwallow"
                FormTitle = FormTitle & "Suck/Swallow Exam"
                ControlToRefillTitle = "Suck"
                ComboToRefillName = "cmbSuckSwallow"

            Case "cmdToneActivity"
                FormTitle = FormTitle & "Tone/Activity Exam"
                ControlToRefillTitle = "Cry"
                ComboToRefillName = "cmbToneActivity"

            Case Else
                ' Only reached if a control not listed in the cases raises Click through this
                ' handler.
                Throw New Exception("The associated control: " & CType(sender, Control).Name & " doesn't exist.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")

        End Select

        ' The maintenance form is shown modally, so the combo below is reloaded only after the
        ' user closes it. It is disposed right after because a form shown with ShowDialog is not
        ' disposed automatically.
        Dim CommentsMe As New frmMaintainComments("physicalexamcommentsme")
        CommentsMe.lblHeader.Text = FormTitle
        ' The window caption names the exam area by its comment type and adds the current user's
        ' name and medical staff ID.
        CommentsMe.Text = "Maintain Selectable Comments for " & ControlToRefillTitle & " Exam    (" & CurrentUser.FullName & ")"
        CommentsMe.Text &= "   -  LOGGED IN USERID: " & CurrentUser.MedicalStaffID
        CommentsMe.CommentType = ControlToRefillTitle
        CommentsMe.ShowDialog()
        CommentsMe.Dispose()
        ' Reloads the combo named for this area so comments added or removed in the dialog take
        ' effect on this form without reopening it.
        Refill_Combobox(ComboToRefillName)

    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        ' Staff lookup is ignored unless a record is being created or edited, matching
        ' Disable_Buttons turning Find off in view mode.
        If DEMode = FormModeEnum.NewEntryMode OrElse DEMode = FormModeEnum.EditEntryMode Then
            Dim MedicalStaffForm As New frmNNMMedStaffFindID(CurrentUser.MedicalStaffID, "")
            If MedicalStaffForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtPerformedBy.Text = MedicalStaffForm.FoundUserID
                ' Assigning Text in code does not raise Validated, so the handler is called
                ' directly with Nothing arguments to run whatever it does for a typed-in ID.
                txtPerformedBy_Validated(Nothing, Nothing)
            End If
            MedicalStaffForm.Dispose()
        End If
    End Sub

    Protected Overrides Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The base handler runs first to start the new record; the steps after it only adjust this
        ' form's controls and defaults.
        MyBase.cmdNew_Click(sender, e)
        ' Copy-to-new stays off while a record is unsaved, and Save or Cancel turns it back on.
        cmdCopyToNew.Enabled = False
        ' A new exam defaults to the logged-in user as performer, and the label is refreshed to
        ' match the ID.
        txtPerformedBy.Text = CurrentUser.MedicalStaffID
        Call Fill_Performed_By_Label()
        Enable_Buttons()
        'Fill Comments
        Get_And_Display_Comments("All")

    End Sub

    ''' <summary>
    ''' After the base moves to another record, the performed-by label is refreshed so it follows
    ''' the newly shown performer ID.
    ''' </summary>
    Protected Overrides Sub cmdPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.cmdPrevious_Click(sender, e)
        Call Fill_Performed_By_Label()
    End Sub

    Protected Overrides Sub cmdNext_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.cmdNext_Click(sender, e)
        Call Fill_Performed_By_Label()
    End Sub

    Protected Overrides Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.cmdDelete_Click(sender, e)
        Call Fill_Performed_By_Label()
        ' After a delete the form may show no record. Copy-to-new is offered only when a date or
        ' time is still on screen, and then only if CopyToNewEnabled allows it.
        If dtDate.ValueIsDbNull And tmStartTime.ValueIsDbNull Then
            cmdCopyToNew.Enabled = False
        Else
            cmdCopyToNew.Enabled = CopyToNewEnabled
        End If

        Disable_Buttons()

    End Sub

    Protected Overrides Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' While editing, copying would start from unsaved values, so copy-to-new is disabled until
        ' Save or Cancel.
        MyBase.cmdEdit_Click(sender, e)
        cmdCopyToNew.Enabled = False
        Enable_Buttons()
    End Sub

    Protected Overrides Sub Save_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.Save_Click(sender, e)

        ' If the save failed, the form stays in its editing state with maintenance buttons enabled
        ' so the user can correct and retry.
        If CurrentExam.HasError = False Then
            cmdCopyToNew.Enabled = CopyToNewEnabled
            Disable_Buttons()
        End If
    End Sub

    Protected Overrides Sub CloseAndCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Raised before the base handler runs. A plain cancel lowers it again below, but a close
        ' leaves it raised until the next Load.
        BypassInsert = True
        MyBase.CloseAndCancel_Click(sender, e)
        If dtDate.ValueIsDbNull And tmStartTime.ValueIsDbNull Then
            cmdCopyToNew.Enabled = False
        Else
            cmdCopyToNew.Enabled = CopyToNewEnabled
        End If

        ' Only the Cancel button returns the form to view mode here; for any other sender the form
        ' is assumed to be closing.
        If sender Is cmdCancel Then
            Call Fill_Performed_By_Label()
            Disable_Buttons()
            BypassInsert = False
        End If

    End Sub

    Private Sub cmdCopyToNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopyToNew.Click

        ' Keeps a reference to the record on screen, because cmdNew_Click points CurrentExam at
        ' the new record, and copying reads from this saved reference afterwards.
        Dim OriginalExam As mdlPTDataBase
        OriginalExam = CurrentExam
        ' Calls this form's override, so the new record already has the current user as performer
        ' and unlocked buttons before the copy begins.
        Call cmdNew_Click(sender, e)
        cmdCopyToNew.Enabled = False
        Enable_Buttons()

        'Bypass the database insert
        BypassInsert = True

        'Set the enter performed by id
        CurrentExam.Item("PerformedByStaffId") = CurrentUser.MedicalStaffID
        Me.Fill_Performed_By_Label()

        'Copy of the Original Exam
        CurrentExam.Item("Head") = OriginalExam.Item("Head")
        CurrentExam.Item("Eyes") = OriginalExam.Item("Eyes")
        CurrentExam.Item("Ears") = OriginalExam.Item("Ears")
        CurrentExam.Item("Nose") = OriginalExam.Item("Nose")
        CurrentExam.Item("Throat") = OriginalExam.Item("Throat")
        CurrentExam.Item("Neck") = OriginalExam.Item("Neck")
        CurrentExam.Item("Chest") = OriginalExam.Item("Chest")
        CurrentExam.Item("Heart") = OriginalExam.Item("Heart")
        CurrentExam.Item("Abdomen") = OriginalExam.Item("Abdomen")
        CurrentExam.Item("Genitalia") = OriginalExam.Item("Genitalia")
        CurrentExam.Item("Hips") = OriginalExam.Item("Hips")
        CurrentExam.Item("Anus") = OriginalExam.Item("Anus")
        CurrentExam.Item("Extremities") = OriginalExam.Item("Extremities")
        CurrentExam.Item("Skin") = OriginalExam.Item("Skin")
        CurrentExam.Item("Tone") = OriginalExam.Item("Tone")
        CurrentExam.Item("Cry") = OriginalExam.Item("Cry")
        CurrentExam.Item("Suck") = OriginalExam.Item("Suck")
        CurrentExam.Item("Moro") = OriginalExam.Item("Moro")
        CurrentExam.Item("Grasp") = OriginalExam.Item("Grasp")
        CurrentExam.Item("Comments") = OriginalExam.Item("Comments")

        'Set screen values
        CtlManager.SetScreenValues()
        BypassInsert = False

    End Sub

#Region "Private Procedures"

    ''' <summary>
    ''' Puts the form in view mode by locking all nineteen comment maintenance buttons and staff
    ''' Find. Called from the constructor, Delete, successful Save and Cancel.
    ''' </summary>
    Private Sub Disable_Buttons()
        cmdAbdomen.Enabled = False
        cmdAnus.Enabled = False
        cmdBackSpine.Enabled = False
        cmdChest.Enabled = False
        cmdEars.Enabled = False
        cmdExtremities.Enabled = False
        cmdEyes.Enabled = False
        cmdGeneral.Enabled = False
        cmdGenitalia.Enabled = False
        cmdHead.Enabled = False
        cmdHeart.Enabled = False
        cmdHips.Enabled = False
        cmdNeck.Enabled = False
        cmdNose.Enabled = False
        cmdOropharynx.Enabled = False
        cmdReflexes.Enabled = False
        cmdSkin.Enabled = False
        cmdSuckSwallow.Enabled = False
        cmdToneActivity.Enabled = False
        cmdFind.Enabled = False
    End Sub

    ''' <summary>
    ''' Used when entering New, Edit or Copy-to-new. The area maintenance buttons unlock only when
    ''' the AllowPersonalPhysicalExamComments setting is on.
    ''' </summary>
    Private Sub Enable_Buttons()

        If NNMConfig.NNMConfigItem("AllowPersonalPhysicalExamComments") Then
            cmdAbdomen.Enabled = True
            cmdAnus.Enabled = True
            cmdBackSpine.Enabled = True
            cmdChest.Enabled = True
            cmdEars.Enabled = True
            cmdExtremities.Enabled = True
            cmdEyes.Enabled = True
            cmdGeneral.Enabled = True
            cmdGenitalia.Enabled = True
            cmdHead.Enabled = True
            cmdHeart.Enabled = True
            cmdHips.Enabled = True
            cmdNeck.Enabled = True
            cmdNose.Enabled = True
            cmdOropharynx.Enabled = True
            cmdReflexes.Enabled = True
            cmdSkin.Enabled = True
            cmdSuckSwallow.Enabled = True
            cmdToneActivity.Enabled = True
        End If

        ' Find is enabled whatever that setting says, so the performer can still be looked up when
        ' the personal-comment buttons stay locked.
        cmdFind.Enabled = True

    End Sub

#End Region

End Class
End Namespace
