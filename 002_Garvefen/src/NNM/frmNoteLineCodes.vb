' Edits a single note line code record and its list of authorized job categories. The constructor
' ties each control to a field name through the control manager. Load then either fetches the
' record by ID or builds a blank row. ApplyChanges is the single save path used by OK, Apply and
' Add New: it pulls screen values into the record, validates them and commits inside a database
' transaction. Delete runs reference checks first. The fields isAdd and mdlNoteLine, and the
' property LastIDChanged, are shared state that the load, save and new-record paths all update.
Imports System.Data.Common

Namespace NNM
Public Class frmNoteLineCodes

    Dim _CtlManager As NNMCtlManager
    Private Property CtlManager() As NNMCtlManager
        Get
            Return _CtlManager
        End Get
        Set(value As NNMCtlManager)
            _CtlManager = value
        End Set
    End Property

    ''' <summary>
    ''' ID passed to the constructor; a null or empty value means the form opens in add mode.
    ''' </summary>
    Dim NoteLineCodeID As String
    Dim mdlNoteLine As mdlNoteLineCodes
    ''' <summary>
    ''' True while the shown record has never been saved; it enables the duplicate-ID check in
    ''' ValidateData and is cleared after a successful save.
    ''' </summary>
    Dim isAdd As Boolean = False
    ''' <summary>
    ''' Starts as the constructor's ID and takes the saved record's ID after each successful
    ''' ApplyChanges, so a caller can read which record was last written.
    ''' </summary>
    Dim _LastIDChanged As String = Nothing
    Public Property LastIDChanged() As String
        Get
            Return _LastIDChanged
        End Get
        Set(value As String)
            _LastIDChanged = value
        End Set
    End Property


    Public Sub New(NoteLineCodeID As String)
        MyBase.New("frmNoteLineCodes")

        'NOTE: The call to InitializeComponent() is required for the UI designer.
        InitializeComponent()

        'Add any constructor code after InitializeComponent(...) call.

        Me.NoteLineCodeID = NoteLineCodeID
        ' With no ID there is nothing to look up, so Load builds a blank record instead of
        ' querying.
        If String.IsNullOrEmpty(NoteLineCodeID) Then
            isAdd = True
        End If
        Me.LastIDChanged = NoteLineCodeID

        'DO NOT LOAD CONTROLS on FORM_LOAD
        CtlManager = New NNMCtlManager(Me)

        ' Each strategy pairs a field name with the control that shows it; the manager moves
        ' values between the entity and these controls in GetScreenValues and SetScreenValues.
        With CtlManager

            .AddCtlStrategy(New CtlStrategyUpdatedBy("UpdatedBy", lblUpdatedBy))
            .AddCtlStrategy(New CtlStrategyLabel("UpdatedOn", lblUpdatedOn, "M/d/yy HH:mm:ss"))
            .AddCtlStrategy(New CtlStrategyTextBox("NoteLineCodeID", txtNoteLineCodeID))
            .AddCtlStrategy(New CtlStrategyTextBox("NoteLineDescription", txtNoteLineDescription))
            .AddCtlStrategy(New CtlStrategyCheckBox("PrintNumberOnNote", chkPrintProblemNumber))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("SortSeq", txtSortSeq))
            .AddCtlStrategy(New CtlStrategyCheckBox("Cardiovascular", chkCardiovascular))
            .AddCtlStrategy(New CtlStrategyCheckBox("Dermatologic", chkDermatologic))
            .AddCtlStrategy(New CtlStrategyCheckBox("DischargePlanning", chkDischargePlanning))
            .AddCtlStrategy(New CtlStrategyCheckBox("FluidNutrition", chkFluidNutrition))
            .AddCtlStrategy(New CtlStrategyCheckBox("Gastrointestinal", chkGastrointestinal))
            .AddCtlStrategy(New CtlStrategyCheckBox("GeneralHealth", chkGeneralHealth))
            .AddCtlStrategy(New CtlStrategyCheckBox("Genetics", chkGenetics))
            .AddCtlStrategy(New CtlStrategyCheckBox("GenitoUrinary", chkGenitoUrinary))
            .AddCtlStrategy(New CtlStrategyCheckBox("Hematologic", chkHematologic))
            .AddCtlStrategy(New CtlStrategyCheckBox("Infection", chkInfection))
            .AddCtlStrategy(New CtlStrategyCheckBox("MetabolicEndocrine", chkMetabolic))
            .AddCtlStrategy(New CtlStrategyCheckBox("MusculoSkeletal", chkMusculoSkeletal))
            .AddCtlStrategy(New CtlStrategyCheckBox("Neurologic", chkNeurologic))
            .AddCtlStrategy(New CtlStrategyCheckBox("Opthalmology", chkOpthamology))
            .AddCtlStrategy(New CtlStrategyCheckBox("PainSedation", chkPainSedation))
            .AddCtlStrategy(New CtlStrategyCheckBox("Perinatal", chkPerinatal))
            .AddCtlStrategy(New CtlStrategyCheckBox("Respiratory", chkRespiratory))
            .AddCtlStrategy(New CtlStrategyCheckBox("Social", chkSocial))
            .AddCtlStrategy(New CtlStrategyCheckBox("Studies", chkStudies))
            .AddCtlStrategy(New CtlStrategyCheckBox("Surgery", chkSurgery))

        End With
    End Sub

    Private Sub frmNoteLineCodes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Users below full access keep the view but lose every button that saves, deletes or
        ' starts a new record.
        If SecurityLevel < UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            cmdOK.Enabled = False
            cmdDelete.Enabled = False
            cmdAddNew.Enabled = False
            cmdApply.Enabled = False
        End If
        txtSortSeq.MinValue = Nothing
        txtSortSeq.MaxValue = Nothing
        ' Add mode skips the lookup entirely, and grid loading happens inside CreateNewTopic.
        If isAdd Then
            CreateNewTopic()
            Return
        End If
        Dim topicAdo As DbDataAdapter = Nothing
        Dim topicDs As New DataSet
        ' The adapter comes back in topicAdo with all commands (dacAll), so the record object
        ' built from it can later write its changes back.
        ICLADO.CreateDaAndFillDs(topicAdo, "select * from NoteLineCodes where NoteLineCodeid = " & GenericADO.SQLStr(NoteLineCodeID), GenericADO.DaCommands.dacAll, True, topicDs, "NoteLineCodes", Nothing)
        Dim topicTable As DataTable = topicDs.Tables(0)
        ' A missing ID closes the form; the Return stops the code below from indexing a row that
        ' does not exist.
        If topicTable.Rows.Count = 0 Then
            MsgBox("Note Line ID " & NoteLineCodeID & " was not found.", MsgBoxStyle.OkOnly, "Error Message")
            Me.Close()
            Return
        End If
        mdlNoteLine = New mdlNoteLineCodes(topicAdo, topicTable.Rows(0))
        CtlManager.Entity = mdlNoteLine

        ' The ID is the lookup key, so it cannot be changed on an existing record.
        txtNoteLineCodeID.Enabled = False
        ' Records that retrieve clinical data keep their description and cannot be deleted;
        ' CheckDelete repeats this check.
        If mdlNoteLine.FieldBool("ClinicalDataRetrieved") Then
            txtNoteLineDescription.Enabled = False
            cmdDelete.Enabled = False
        End If

        LoadGridFromDatabase()
    End Sub

    Private Sub LoadGridFromDatabase()
        ' Null TopicAuthorized values become False so every grid checkbox starts in a definite
        ' state.
        Dim topicsView As DataTable = mdlNoteLine("AuthorizedJobCategories")
        For Each row As DataRow In topicsView.Rows
            If row.IsNull("TopicAuthorized") Then
                row("TopicAuthorized") = False
            End If
        Next


        grdJobCategories.SetDataBinding(topicsView, "", True)

    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Public Function ApplyChanges() As Boolean
        ' Screen values are copied into the entity before validation runs, although ValidateData
        ' reads the text boxes directly.
        CtlManager.GetScreenValues()
        If Not ValidateData() Then
            Return False
        End If

        ' Any exception from Commit rolls back and rethrows, so the buttons, isAdd and
        ' LastIDChanged below are left unchanged on failure.
        Dim sqlTrans As IDbTransaction = ICLADO.CnBeginTransaction()
        Try
            mdlNoteLine.Commit()
            sqlTrans.Commit()
        Catch
            sqlTrans.Rollback()
            Throw
        Finally
            sqlTrans.Dispose()
        End Try
        ' A saved record now exists, so Add New and Delete become available again.
        cmdAddNew.Enabled = True
        cmdDelete.Enabled = True

        LastIDChanged = mdlNoteLine.FieldStr("NoteLineCodeID")

        isAdd = False
        txtNoteLineCodeID.Enabled = False
        Return True
    End Function

    Public Function ValidateData() As Boolean
        ' Each failed check switches to the first tab and focuses the offending box before
        ' returning False.
        If String.IsNullOrWhiteSpace(txtNoteLineCodeID.Text) Then
            MsgBox("Note Outline Topic ID cannot be blank.", MsgBoxStyle.OkOnly, "Error Message")
            tcMain.SelectedIndex = 0
            txtNoteLineCodeID.Select()
            Return False
        End If
        If String.IsNullOrWhiteSpace(txtNoteLineDescription.Text) Then
            MsgBox("Note Outline Topic Description cannot be blank.", MsgBoxStyle.OkOnly, "Error Message")
            tcMain.SelectedIndex = 0
            txtNoteLineDescription.Select()
            Return False
        End If

        ' The duplicate check applies only to new records, because an existing record's ID box is
        ' disabled.
        If isAdd Then
            ' Counts stored rows with the typed ID; any count above zero rejects the save.
            If DbInt(ICLADO.ExecScalar("SELECT COUNT(*) FROM NoteLineCodes WHERE NoteLineCodeID = " & SQLStr(txtNoteLineCodeID.Text), Nothing, False)) > 0 Then
                MsgBox("Note Topic Outline ID already exists.", MsgBoxStyle.OkOnly, "Error Message")
                tcMain.SelectedIndex = 0
                txtNoteLineCodeID.Select()
                Return False
            End If
        End If

        Return True
    End Function

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click

        If ApplyChanges() Then
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub cmdApply_Click(sender As Object, e As EventArgs) Handles cmdApply.Click
        ' Apply ignores whether the save succeeded and refreshes the controls from the entity
        ' either way.
        ApplyChanges()
        CtlManager.SetScreenValues()
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        ' Answering No stops here; Yes continues to the reference checks.
        If MsgBox("Are you sure you want to delete Note Line ID " & txtNoteLineCodeID.Text & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Delete Confirmation") = MsgBoxResult.No Then
            Return
        End If
        If Not CheckDelete() Then
            Return
        End If
        ' The form closes right after the delete, so no further edits can touch the deleted
        ' record.
        mdlNoteLine.Delete()
        Me.Close()
    End Sub

    Private Sub cmdAddNew_Click(sender As Object, e As EventArgs) Handles cmdAddNew.Click
        ' The blank topic replaces the current one only if the current one was saved.
        If Not ApplyChanges() Then
            Return
        End If
        ' Reached only after the current record was saved successfully.
        CreateNewTopic()
    End Sub

    ' Create a new Note Line Code record
    Private Sub CreateNewTopic()
        Dim topicAdo As DbDataAdapter = Nothing
        Dim topicDs As New DataSet
        ' The empty-ID query supplies the table schema and an adapter; the new row from NewRow is
        ' not added to the table here.
        ICLADO.CreateDaAndFillDs(topicAdo, "select * from NoteLineCodes where NoteLineCodeid = ''", GenericADO.DaCommands.dacAll, True, topicDs, "NoteLineCodes", Nothing)
        Dim topicTable As DataTable = topicDs.Tables(0)
        Dim topicRow As DataRow = topicTable.NewRow
        mdlNoteLine = New mdlNoteLineCodes(topicAdo, topicRow)

        'Initialize default values for a Note Line
        mdlNoteLine.Item("PrintNumberonNote") = 0
        mdlNoteLine.Item("clinicaldataretrieved") = 0
        mdlNoteLine.Item("SortSeq") = 99999
        mdlNoteLine.Item("HelpDescription") = "No clinical data is retrieved for this note line code."
        ' An empty ID makes ValidateData refuse the save until the user types one.
        mdlNoteLine.Item("NoteLineCodeID") = ""
        mdlNoteLine.Item("GeneralTaskDataRetrieved") = 0

        ' An unsaved row has nothing to delete.
        cmdDelete.Enabled = False
        CtlManager.Entity = mdlNoteLine
        LoadGridFromDatabase()

        txtNoteLineCodeID.Enabled = True
        txtNoteLineDescription.Enabled = True
        ' SelectAll runs after LoadGridFromDatabase, so a new record starts with every job
        ' category authorized, overriding the False values set for nulls.
        SelectAll()
        tcMain.SelectedTab = tpBasic
        isAdd = True
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        ShowNNMHelp(Me, "Note_Outline_Topics_Setup_Screen.htm")
    End Sub

    Private Sub cmdSelectAll_Click(sender As Object, e As EventArgs) Handles cmdSelectAll.Click
        SelectAll()
    End Sub

    Private Sub SelectAll()
        ' Refresh makes the grid repaint after its bound rows are changed in code.
        Dim topicsView As DataTable = mdlNoteLine("AuthorizedJobCategories")
        For Each row As DataRow In topicsView.Rows
            row("TopicAuthorized") = True
        Next
        grdJobCategories.Refresh()
    End Sub

    Private Sub cmdDeselectAll_Click(sender As Object, e As EventArgs) Handles cmdDeselectAll.Click
        ' Mirror of SelectAll, clearing every authorization.
        Dim topicsView As DataTable = mdlNoteLine("AuthorizedJobCategories")
        For Each row As DataRow In topicsView.Rows
            row("TopicAuthorized") = False
        Next
        grdJobCategories.Refresh()
    End Sub

    ''' <summary>
    ''' Shared delete-refusal text with the blocking table's name inserted, for example "Patient
    ''' Note Lines".
    ''' </summary>
    Public Sub ShowDeleteErrorMessage(TableName As String)
        MsgBox("The Note Line Code you are attempting to delete is being used in one or more records in the " & TableName & " table." & vbCrLf & vbCrLf & _
                 "You must delete those records before you can delete this Note Line Code record.  ", MsgBoxStyle.OkOnly, "Delete Error Message")

    End Sub

    Private Function CheckDelete() As Boolean
        Dim topicID As String = txtNoteLineCodeID.Text

        ' A blank ID cannot be referenced by other rows, so the checks are skipped.
        If String.IsNullOrWhiteSpace(topicID) Then Return True

        Dim CommentType As DataTable = Nothing
        ' A NoteComments row whose CommentType equals this ID blocks the delete with its own
        ' message.
        ICLADO.CreateAndFillDt("Select CommentType from NoteComments where CommentType  = " & SQLStr(topicID), CommentType, Nothing)
        If CommentType.Rows.Count > 0 Then
            MsgBox("The Note Line Code you are attempting to delete is being used in one or more records in the Selectalble note Comments table." & vbCrLf & vbCrLf & _
                 "You must delete those records before you can delete this Note Line Code record.  ", MsgBoxStyle.OkOnly, "Delete Error Message")
            Return False
        End If

        Dim NoteLineCodeID As DataTable = Nothing

        ICLADO.CreateAndFillDt("Select notelineCodeID from PatientNoteLines where NoteLineCodeID  = " & SQLStr(topicID), NoteLineCodeID, Nothing)
        If NoteLineCodeID.Rows.Count > 0 Then
            ShowDeleteErrorMessage("Patient Note Lines")
            Return False
        End If

        ' The same variable is reset to Nothing before being filled with the template-line query.
        NoteLineCodeID = Nothing
        ICLADO.CreateAndFillDt("Select notelineCodeID from NoteTemplateLines where NoteLineCodeID  = " & SQLStr(topicID), NoteLineCodeID, Nothing)
        If NoteLineCodeID.Rows.Count > 0 Then
            ShowDeleteErrorMessage("Note Template Lines")
            Return False
        End If

        ' The clinical-data flag is checked only after all three reference checks have passed.
        If DbBool(mdlNoteLine.Item("ClinicalDataRetrieved")) Then
            MsgBox("This Note Line Code cannot be deleted because it retrieves clinical data.", MsgBoxStyle.OkOnly, "Delete Error Message")
            Return False
        End If

        Return True
    End Function

    Private Sub cmdViewHelpText_Click(sender As Object, e As EventArgs) Handles cmdViewHelpText.Click
        Dim noteHelp As New frmNoteHelp
        ' The text is the description plus either a fixed sentence when HelpDescription is blank
        ' or the help text itself; for example, "Respiratory" with help "Vent settings" gives
        ' "Respiratory  -  Vent settings".
        noteHelp.HelpText = DbStr(mdlNoteLine.Item("NoteLineDescription"))
        If String.IsNullOrWhiteSpace(DbStr(mdlNoteLine.Item("HelpDescription"))) Then
            noteHelp.HelpText &= " No clinical data is retrieved for this note line."
        Else
            noteHelp.HelpText &= "  -  " & DbStr(mdlNoteLine.Item("HelpDescription"))

        End If
        noteHelp.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        noteHelp.Dispose()
    End Sub

End Class
End Namespace
