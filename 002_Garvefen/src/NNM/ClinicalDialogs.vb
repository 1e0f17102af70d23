Namespace NNM

''' <summary>
''' Statements of the clinical dialogs, with their values as parameters, and the layout their pick dialogs share.
''' </summary>
Friend Module ClinicalSql
    ''' <summary>
    ''' Lays out a pick dialog: a read-only, full-row grid filling the form over a bottom bar with OK and Cancel.
    ''' </summary>
    Friend Sub LayOutPickGrid(ByVal frm As Form, ByVal grd As DataGridView, ByVal cmdOK As Button, ByVal cmdCancel As Button)
        ' Sets the grid up for picking only: no edits and no blank new row, and a click selects
        ' the whole row, so CurrentRow is the row the caller's OK handler reads.
        grd.Dock = DockStyle.Fill
        grd.ReadOnly = True
        grd.AllowUserToAddRows = False
        grd.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        ' With RightToLeft flow, the first control added sits at the right edge, so Cancel ends up
        ' rightmost with OK to its left.
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        cmdCancel.Text = "Cancel"
        ' Cancel carries its own DialogResult and closes a modal dialog by itself. OK gets none
        ' here, so each caller's Click handler decides, and sets DialogResult.OK only once a row
        ' is current.
        cmdCancel.DialogResult = DialogResult.Cancel
        cmdOK.Text = "OK"
        ' Makes Escape act as Cancel.
        frm.CancelButton = cmdCancel
        buttons.Controls.AddRange(New Control() {cmdCancel, cmdOK})
        ' The grid is added before the bar. Docking is laid out from the last-added control
        ' backwards, so the bar claims the bottom strip first and the grid fills the rest; in the
        ' other order the grid would cover the whole form, bar included.
        frm.Controls.Add(grd)
        frm.Controls.Add(buttons)
    End Sub

    ''' <summary>
    ''' Runs the statement on ICLADO's shared connection, opened first if needed, and enlists the
    ''' command in the transaction ICLADO reports, so the read happens inside any work that
    ''' transaction has open.
    ''' </summary>
    Friend Function FillTable(ByVal sql As String, ByVal ParamArray NamesAndValues() As Object) As DataTable
        ICLADO.EnsureCnOpen()
        Return FillTableOn(ICLADO.GetConnection(), ICLADO.CnGetTransaction(), sql, NamesAndValues)
    End Function

    Friend Function FillTableOn(ByVal Cn As IDbConnection, ByVal Trans As IDbTransaction, ByVal sql As String, ByVal ParamArray NamesAndValues() As Object) As DataTable
        GenericADO.EnsureCnOpen(Cn)
        Dim cmd As IDbCommand = Cn.CreateCommand()
        cmd.CommandText = sql
        ' Trans may be Nothing, as the family history forms pass, and the command then runs
        ' outside any transaction.
        cmd.Transaction = Trans
        For i As Integer = 0 To NamesAndValues.Length - 2 Step 2
            Dim p As IDbDataParameter = cmd.CreateParameter()
            p.ParameterName = CStr(NamesAndValues(i))
            ' A parameter whose Value is Nothing counts as unsupplied to ADO.NET providers, so a
            ' Nothing value is sent as DBNull and becomes SQL NULL.
            p.Value = If(NamesAndValues(i + 1), DBNull.Value)
            cmd.Parameters.Add(p)
        Next
        Dim dt As New DataTable
        ' DataTable.Load reads every row and builds the columns from the reader's schema, so the
        ' returned table no longer needs the connection. An empty result still yields the columns,
        ' with no rows.
        Using rdr As IDataReader = cmd.ExecuteReader()
            dt.Load(rdr)
        End Using
        Return dt
    End Function
End Module

''' <summary>
''' Asks for the date and time O2 therapy ended, before a discharge; OK only after the last
''' detail entry.
''' </summary>
Public Class frmDCO2DateTime
    Inherits Form

    ''' <summary>
    ''' The exclusive lower bound for the chosen end; cmdOK_Click rejects anything at or before it.
    ''' </summary>
    Private ReadOnly _after As Date
    Friend ReadOnly lblMessage As New Label
    Friend ReadOnly dtpEnd As New DateTimePicker
    Friend ReadOnly cmdOK As New Button
    Friend ReadOnly cmdCancel As New Button

    Public Sub New(ByVal LastDetailEntryDateTime As Date, ByVal Message As String)
        _after = LastDetailEntryDateTime
        Text = "O2 End Date/Time"
        ClientSize = New Size(420, 170)
        StartPosition = FormStartPosition.CenterParent
        lblMessage.Text = Message
        lblMessage.SetBounds(10, 10, 400, 80)
        dtpEnd.Format = DateTimePickerFormat.Custom
        dtpEnd.CustomFormat = "MM/dd/yyyy HH:mm"
        dtpEnd.SetBounds(10, 95, 200, 22)
        ' Starts one minute past the last entry so the default passes the check. For a last entry
        ' of 10:15:30 the picker shows 10:16:30, which SelectedDateTime reads as 10:16:00, still
        ' after 10:15:30.
        dtpEnd.Value = LastDetailEntryDateTime.AddMinutes(1)
        cmdOK.Text = "OK"
        cmdOK.SetBounds(250, 135, 75, 25)
        cmdCancel.Text = "Cancel"
        cmdCancel.SetBounds(335, 135, 75, 25)
        cmdCancel.DialogResult = DialogResult.Cancel
        CancelButton = cmdCancel
        Controls.AddRange(New Control() {lblMessage, dtpEnd, cmdOK, cmdCancel})
        ' OK has no DialogResult, so the dialog closes only through cmdOK_Click once the check
        ' passes.
        AddHandler cmdOK.Click, AddressOf cmdOK_Click
    End Sub

    Public ReadOnly Property SelectedDateTime As Date
        Get
            ' Rebuilds the value with zero seconds to match the minute-only picker format: a
            ' picker value of 14:05:42 gives 14:05:00.
            Return New Date(dtpEnd.Value.Year, dtpEnd.Value.Month, dtpEnd.Value.Day, dtpEnd.Value.Hour, dtpEnd.Value.Minute, 0)
        End Get
    End Property

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Uses the truncated value, and an equal time also fails. With a last entry at 14:05:30,
        ' picking 14:05 gives 14:05:00 and is rejected; the earliest accepted choice is 14:06.
        If SelectedDateTime <= _after Then
            modMsgBox.MsgBox("The O2 end must be after " & _after.ToString("MM/dd/yyyy HH:mm") & ".", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        ' Setting DialogResult closes the modal dialog. After a rejection the dialog stays open
        ' for another try.
        DialogResult = DialogResult.OK
    End Sub
End Class

''' <summary>
''' Asked when a discharge summary is created: which outline topics of the previous note to bring.
''' </summary>
Public Class frmDischargeSummaryComments
    Inherits Form

    Friend ReadOnly optAll As New RadioButton
    Friend ReadOnly optWithComments As New RadioButton
    Friend ReadOnly optNone As New RadioButton
    Friend ReadOnly cmdOK As New Button

    Public Sub New()
        Text = "Discharge Summary"
        ClientSize = New Size(380, 140)
        StartPosition = FormStartPosition.CenterParent
        optAll.Text = "Include all outline topics of the previous note"
        optAll.SetBounds(10, 10, 360, 22)
        optWithComments.Text = "Include the outline topics that have comments"
        optWithComments.SetBounds(10, 35, 360, 22)
        optNone.Text = "Include no outline topics"
        optNone.SetBounds(10, 60, 360, 22)
        ' The three radio buttons share the form as their parent, so they form one group with
        ' exactly one checked. The default, None, means nothing is carried over unless the user
        ' chooses otherwise.
        optNone.Checked = True
        cmdOK.Text = "OK"
        cmdOK.SetBounds(295, 105, 75, 25)
        cmdOK.DialogResult = DialogResult.OK
        ' Enter confirms with the current choice. There is no Cancel button; closing through the
        ' title bar ends the modal dialog with DialogResult.Cancel.
        AcceptButton = cmdOK
        Controls.AddRange(New Control() {optAll, optWithComments, optNone, cmdOK})
    End Sub

    ''' <summary>
    ''' When neither this nor IncludeTopicsWithComments is True, the None option was chosen. Both
    ''' read the radio buttons directly, so they hold the choice after ShowDialog returns.
    ''' </summary>
    Public ReadOnly Property IncludeAllTopics As Boolean
        Get
            Return optAll.Checked
        End Get
    End Property

    Public ReadOnly Property IncludeTopicsWithComments As Boolean
        Get
            Return optWithComments.Checked
        End Get
    End Property
End Class

''' <summary>
''' A one-value text prompt: caption, label, box size and length, and whether a value is required.
''' </summary>
Public Class frmTextInput2
    Inherits Form

    Friend ReadOnly lblCaption As New Label
    Friend ReadOnly txtValue As New TextBox
    Friend ReadOnly cmdOK As New Button
    Friend ReadOnly cmdCancel As New Button

    ''' <summary>
    ''' Checked only when OK is clicked. While it is False, an empty value is accepted.
    ''' </summary>
    Public Property TextBoxIsRequired As Boolean

    Public Sub New()
        StartPosition = FormStartPosition.CenterParent
        ' Multiline lets TextBoxHeight take effect; a single-line TextBox keeps a height fixed by
        ' its font.
        txtValue.Multiline = True
        lblCaption.AutoSize = True
        cmdOK.Text = "OK"
        cmdCancel.Text = "Cancel"
        cmdCancel.DialogResult = DialogResult.Cancel
        CancelButton = cmdCancel
        Controls.AddRange(New Control() {lblCaption, txtValue, cmdOK, cmdCancel})
        AddHandler cmdOK.Click, AddressOf cmdOK_Click
        ' Layout waits until Load so it uses the caption, width and height the caller set after
        ' construction but before showing the form.
        AddHandler Load, Sub() LayOut()
    End Sub

    Public Property FormCaption As String
        Get
            Return Text
        End Get
        Set(value As String)
            Text = value
        End Set
    End Property

    Public Property LabelCaption As String
        Get
            Return lblCaption.Text
        End Get
        Set(value As String)
            lblCaption.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Applies to typing in the box, not to text set through TextBoxValue.
    ''' </summary>
    Public Property TextBoxMaxLen As Integer
        Get
            Return txtValue.MaxLength
        End Get
        Set(value As Integer)
            txtValue.MaxLength = value
        End Set
    End Property

    Public Property TextBoxHeight As Integer
        Get
            Return txtValue.Height
        End Get
        Set(value As Integer)
            txtValue.Height = value
        End Set
    End Property

    Public Property TextBoxWidth As Integer
        Get
            Return txtValue.Width
        End Get
        Set(value As Integer)
            txtValue.Width = value
        End Set
    End Property

    Public Property TextBoxValue As String
        Get
            Return txtValue.Text
        End Get
        Set(value As String)
            txtValue.Text = value
        End Set
    End Property

    Private Sub LayOut()
        ' Everything is placed from the box's final size. Example: width 300 and height 60 put the
        ' box at 10..310 horizontally and 32..92 vertically. OK (default 75x23) then sits at y 102
        ' and Cancel at x 95, ending at 170, so ClientSize becomes 320 by 135.
        lblCaption.Location = New Point(10, 10)
        txtValue.Location = New Point(10, 32)
        cmdOK.Location = New Point(10, txtValue.Bottom + 10)
        cmdCancel.Location = New Point(cmdOK.Right + 10, cmdOK.Top)
        ClientSize = New Size(Math.Max(txtValue.Right, cmdCancel.Right) + 10, cmdOK.Bottom + 10)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Trim makes a value of only spaces count as empty. The message is built from the label
        ' caption, so a caption of "Reason" gives "Reason is required."
        If TextBoxIsRequired AndAlso Trim(txtValue.Text) = "" Then
            modMsgBox.MsgBox(LabelCaption & " is required.", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        DialogResult = DialogResult.OK
    End Sub
End Class

''' <summary>
''' The infant's department stays of all admissions; choosing one sets NewDateTime to its start.
''' </summary>
Public Class frmInfantDepartmentStaysView
    Inherits Form

    Friend ReadOnly grdStays As New DataGridView
    Friend ReadOnly cmdSelect As New Button
    Friend ReadOnly cmdClose As New Button
    ''' <summary>
    ''' Keeps the table the grid is bound to; each grid row's DataBoundItem is a DataRowView over
    ''' one of its rows.
    ''' </summary>
    Private _dt As DataTable

    ''' <summary>
    ''' The start of the chosen stay; the default Date when none was chosen.
    ''' </summary>
    Public Property NewDateTime As Date

    Public Sub New(ByVal Infant As NNMInfant)
        Text = "Service Stays - " & Infant.FullName
        ClientSize = New Size(640, 360)
        StartPosition = FormStartPosition.CenterParent
        ' Uses the same grid and bottom-bar layout as LayOutPickGrid, but with Close and Go To
        ' Stay buttons, neither of which sets a DialogResult.
        grdStays.Dock = DockStyle.Fill
        grdStays.ReadOnly = True
        grdStays.AllowUserToAddRows = False
        grdStays.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        cmdClose.Text = "Close"
        cmdSelect.Text = "Go To Stay"
        buttons.Controls.AddRange(New Control() {cmdClose, cmdSelect})
        Controls.Add(grdStays)
        Controls.Add(buttons)
        ' Closes without touching NewDateTime. Closing a modal form with Close reports Cancel, so
        ' callers tell a choice from no choice by NewDateTime, not by DialogResult.
        AddHandler cmdClose.Click, Sub() Close()
        AddHandler cmdSelect.Click, AddressOf cmdSelect_Click
        ' Lists every stay of the patient in the organisation, across admissions, oldest first,
        ' with AdmitID showing which admission each belongs to.
        _dt = ClinicalSql.FillTable("SELECT AdmitID, DepartmentID, DateStarted, TimeStarted, DateEnded, TimeEnded FROM InfantDepartmentStays" & _
                                    " WHERE OrgID = @OrgID AND PatientID = @PatientID ORDER BY DateStarted, TimeStarted", _
                                    "@OrgID", Infant.OrgID, "@PatientID", Infant.PatientID)
        grdStays.DataSource = _dt
    End Sub

    Private Sub cmdSelect_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' With no stays there is no current row, and the button does nothing.
        If grdStays.CurrentRow Is Nothing Then Exit Sub
        Dim dr As DataRow = CType(grdStays.CurrentRow.DataBoundItem, DataRowView).Row
        ' The start is stored as separate DateStarted and TimeStarted columns, and both are passed
        ' to DbDateTimeCombine for the single value.
        NewDateTime = DbDateTimeCombine(dr("DateStarted"), dr("TimeStarted"))
        Close()
    End Sub
End Class

''' <summary>
''' Edits a long text value in a multi-line box (the property grid's long string editor).
''' </summary>
Public Class frmLongStringPopup
    Inherits Form

    Friend ReadOnly txtValue As New TextBox
    Friend ReadOnly cmdOK As New Button
    Friend ReadOnly cmdCancel As New Button

    Public Sub New()
        ClientSize = New Size(480, 300)
        StartPosition = FormStartPosition.CenterParent
        txtValue.Multiline = True
        txtValue.ScrollBars = ScrollBars.Vertical
        txtValue.Dock = DockStyle.Fill
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        cmdOK.Text = "OK"
        ' OK and Cancel both carry a DialogResult, so either one closes the modal dialog. Callers
        ' read Value after an OK result.
        cmdOK.DialogResult = DialogResult.OK
        cmdCancel.Text = "Cancel"
        cmdCancel.DialogResult = DialogResult.Cancel
        CancelButton = cmdCancel
        buttons.Controls.AddRange(New Control() {cmdCancel, cmdOK})
        ' The box is added before the bar so the bar docks to the bottom first and the box fills
        ' what is left.
        Controls.Add(txtValue)
        Controls.Add(buttons)
    End Sub

    Public Property Value As String
        Get
            Return txtValue.Text
        End Get
        Set(value As String)
            txtValue.Text = value
        End Set
    End Property
End Class

''' <summary>
''' Shows a text read-only.
''' </summary>
Public Class frmTextBoxDisplayTest
    Inherits Form

    Friend ReadOnly txtText As New TextBox

    ''' <summary>
    ''' Inside this constructor Text names the parameter, not the form's caption, so it fills the
    ''' box and the caption stays unset.
    ''' </summary>
    Public Sub New(ByVal Text As String)
        ClientSize = New Size(560, 400)
        StartPosition = FormStartPosition.CenterParent
        txtText.Multiline = True
        ' ReadOnly still allows selecting and copying the text.
        txtText.ReadOnly = True
        txtText.ScrollBars = ScrollBars.Both
        txtText.Dock = DockStyle.Fill
        txtText.Text = Text
        Controls.Add(txtText)
    End Sub
End Class

''' <summary>
''' The user's own text for a procedure (the ProcedureText entry it is given), with Save and Close.
''' </summary>
Public Class frmMaintainProcedureComment
    Inherits Form

    ''' <summary>
    ''' The caller's entry, changed in place. Save writes the text into it and commits it.
    ''' </summary>
    Private ReadOnly _entry As mdlSetupBase
    Friend ReadOnly txtComment As New TextBox
    Friend ReadOnly cmdSave As New Button
    Friend ReadOnly cmdClose As New Button

    Public Sub New(ByVal Entry As mdlSetupBase)
        _entry = Entry
        Text = "Procedure Comment"
        ClientSize = New Size(480, 300)
        StartPosition = FormStartPosition.CenterParent
        txtComment.Multiline = True
        txtComment.ScrollBars = ScrollBars.Vertical
        txtComment.Dock = DockStyle.Fill
        ' The box starts from the entry's current ProcedureText.
        txtComment.Text = Entry.FieldStr("ProcedureText")
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        cmdClose.Text = "Close"
        cmdSave.Text = "Save"
        buttons.Controls.AddRange(New Control() {cmdClose, cmdSave})
        Controls.Add(txtComment)
        Controls.Add(buttons)
        ' Close leaves the entry unchanged and, on a modal form, reports Cancel.
        AddHandler cmdClose.Click, Sub() Close()
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The text goes into the entry before validation. If validation or Commit fails, the entry
        ' keeps the new text and the form stays open for another try.
        _entry.FieldStr("ProcedureText") = txtComment.Text
        ' AndAlso means Commit runs only after validation passes. Only success gives
        ' DialogResult.OK.
        If _entry.ValidateEntryForCommit() AndAlso _entry.Commit() Then
            DialogResult = DialogResult.OK
            Close()
        ElseIf _entry.HasError Then
            modMsgBox.MsgBox(_entry.Err.Description, MsgBoxStyle.Exclamation, _entry.Err.Title)
        End If
    End Sub
End Class

''' <summary>
''' Mothers with the given name; OK returns the chosen MotherID.
''' </summary>
Public Class frmNNMMotherFind
    Inherits Form

    Friend ReadOnly grdMothers As New DataGridView
    Friend ReadOnly cmdOK As New Button
    Friend ReadOnly cmdCancel As New Button
    Private _dt As DataTable

    Public Property MotherID As Integer

    Public Sub New(ByVal FirstName As String, ByVal LastName As String)
        Text = "Find Mother"
        ClientSize = New Size(640, 320)
        StartPosition = FormStartPosition.CenterParent
        LayOutPickGrid(Me, grdMothers, cmdOK, cmdCancel)
        AddHandler cmdOK.Click, AddressOf cmdOK_Click
        ' The names are joined by OR, so first name "Ann" and last name "Smith" list every Smith
        ' and every Ann in the current user's organisation, sorted by last then first name.
        _dt = ClinicalSql.FillTable("SELECT MotherID, CurrentFirstName, CurrentLastName, MedicalRecordNumber, DateOfBirth FROM Mothers" & _
                                    " WHERE OrgID = @OrgID AND (CurrentLastName = @LastName OR CurrentFirstName = @FirstName) ORDER BY CurrentLastName, CurrentFirstName", _
                                    "@OrgID", NNMGlobals.CurrentUser.OrgID, "@LastName", LastName, "@FirstName", FirstName)
        grdMothers.DataSource = _dt
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        If grdMothers.CurrentRow Is Nothing Then Exit Sub
        ' The MotherID column is read from the row behind the current grid row, through its
        ' DataRowView.
        MotherID = DbInt(CType(grdMothers.CurrentRow.DataBoundItem, DataRowView).Row("MotherID"))
        DialogResult = DialogResult.OK
    End Sub
End Class

''' <summary>
''' Updates one medication given to the infant (its end date and planned days); Entry holds the
''' medication as saved.
''' </summary>
Public Class frmNNMPatientMedications
    Inherits Form

    Friend ReadOnly dtpEnded As New DateTimePicker
    Friend ReadOnly chkEnded As New CheckBox
    Friend ReadOnly txtPlannedDays As New TextBox
    Friend ReadOnly cmdSave As New Button
    Friend ReadOnly cmdClose As New Button

    ''' <summary>
    ''' Assigned once in the constructor. After a successful save it holds the values as committed.
    ''' </summary>
    Public ReadOnly Property Entry As mdlNNMInfantMedication

    Public Sub New(ByVal Infant As NNMInfant, ByVal MedicationGivenID As Integer)
        ' Loads the one medication row for this infant by MedicationGivenID. The caption shows the
        ' medication code.
        Entry = mdlNNMInfantMedication.GetInfantMedication(Infant, MedicationGivenID)
        Text = "Medication - " & Entry.FieldStr("MedicationCodeID")
        ClientSize = New Size(360, 130)
        StartPosition = FormStartPosition.CenterParent
        chkEnded.Text = "Date Ended"
        chkEnded.SetBounds(10, 12, 100, 22)
        dtpEnded.SetBounds(120, 12, 120, 22)
        ' The check box mirrors whether DateEnded is null. When it is null the picker keeps its
        ' own default, the current date and time, which is used only if the user checks the box.
        chkEnded.Checked = Not Entry.FieldIsNull("DateEnded")
        If chkEnded.Checked Then dtpEnded.Value = Entry.FieldDate("DateEnded")
        Dim lbl As New Label With {.Text = "Planned Days"}
        lbl.SetBounds(10, 45, 100, 22)
        txtPlannedDays.SetBounds(120, 42, 60, 22)
        txtPlannedDays.Text = Entry.FieldStr("PlannedDays")
        cmdSave.Text = "Save"
        cmdSave.SetBounds(190, 95, 75, 25)
        cmdClose.Text = "Close"
        cmdClose.SetBounds(275, 95, 75, 25)
        Controls.AddRange(New Control() {chkEnded, dtpEnded, lbl, txtPlannedDays, cmdSave, cmdClose})
        AddHandler cmdClose.Click, Sub() Close()
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Only the date part is stored. Unchecking writes DBNull, which clears an existing end
        ' date.
        If chkEnded.Checked Then Entry.Field("DateEnded") = dtpEnded.Value.Date Else Entry.Field("DateEnded") = DBNull.Value
        ' A blank or all-space box stores NULL. Any other text goes in as text through FieldStr,
        ' and the entry's validation comes next.
        If Trim(txtPlannedDays.Text) = "" Then Entry.Field("PlannedDays") = DBNull.Value Else Entry.FieldStr("PlannedDays") = txtPlannedDays.Text
        If Entry.ValidateEntryForCommit() AndAlso Entry.Commit() Then
            ' Closes with no DialogResult set, so a modal caller sees Cancel even after a save,
            ' and the saved state is in Entry.
            Close()
        ElseIf Entry.HasError Then
            modMsgBox.MsgBox(Entry.Err.Description, MsgBoxStyle.Exclamation, Entry.Err.Title)
        End If
    End Sub
End Class

''' <summary>
''' Picks a procedure code; SelectedProcedureCodeID holds it after OK. In set-up mode inactive
''' codes are listed too.
''' </summary>
Public Class frmNNMProcedureFindID
    Inherits Form

    Friend ReadOnly grdCodes As New DataGridView
    Friend ReadOnly cmdOK As New Button
    Friend ReadOnly cmdCancel As New Button
    Private _dt As DataTable

    ''' <summary>
    ''' Starts as "", and stays "" unless OK is used with a current row.
    ''' </summary>
    Public Property SelectedProcedureCodeID As String = ""

    Public Sub New(ByVal SetupMode As Boolean)
        Text = "Find Procedure"
        ClientSize = New Size(560, 380)
        StartPosition = FormStartPosition.CenterParent
        LayOutPickGrid(Me, grdCodes, cmdOK, cmdCancel)
        AddHandler cmdOK.Click, AddressOf cmdOK_Click
        ' A double-click in a cell runs the same handler as OK, taking whatever row is current and
        ' closing with OK.
        AddHandler grdCodes.CellDoubleClick, AddressOf cmdOK_Click
        ' The statement has no parameters, so no name-value pairs follow. IfStr is given Not
        ' SetupMode and the Active filter text, which is what separates set-up mode's list from
        ' the normal one.
        _dt = ClinicalSql.FillTable("SELECT * FROM ProcedureCodes" & IfStr(Not SetupMode, " WHERE Active = 1") & " ORDER BY ProcedureCodeID")
        grdCodes.DataSource = _dt
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        If grdCodes.CurrentRow Is Nothing Then Exit Sub
        ' DbStr turns the cell value into the string kept in SelectedProcedureCodeID.
        SelectedProcedureCodeID = DbStr(CType(grdCodes.CurrentRow.DataBoundItem, DataRowView).Row("ProcedureCodeID"))
        DialogResult = DialogResult.OK
    End Sub
End Class

''' <summary>
''' Picks which of the infant's procedures a procedure note is written for.
''' </summary>
Public Class frmNoteChooseProcedure
    Inherits Form

    Friend ReadOnly grdProcedures As New DataGridView
    Friend ReadOnly cmdOK As New Button
    Friend ReadOnly cmdCancel As New Button
    ''' <summary>
    ''' Holds the infant's procedures. Its DataView is the grid's source, so each row's
    ''' DataBoundItem is a DataRowView, as cmdOK_Click expects.
    ''' </summary>
    Private ReadOnly _procedures As mstNNMInfantProcedures

    Public Property InfantProcedureID As Integer

    Public Sub New(ByVal Infant As NNMInfant)
        Text = "Choose Procedure"
        ClientSize = New Size(560, 320)
        StartPosition = FormStartPosition.CenterParent
        LayOutPickGrid(Me, grdProcedures, cmdOK, cmdCancel)
        AddHandler cmdOK.Click, AddressOf cmdOK_Click
        _procedures = New mstNNMInfantProcedures(Infant)
        ' Fill must run before DataView is bound, or the grid would show the procedures before
        ' they are loaded.
        _procedures.Fill()
        grdProcedures.DataSource = _procedures.DataView
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        If grdProcedures.CurrentRow Is Nothing Then Exit Sub
        ' The InfantProcedureID column of the chosen row becomes the property read after an OK
        ' result.
        InfantProcedureID = DbInt(CType(grdProcedures.CurrentRow.DataBoundItem, DataRowView).Row("InfantProcedureID"))
        DialogResult = DialogResult.OK
    End Sub
End Class

''' <summary>
''' The family health history problem codes (FHHProblemList) on the given database: the list, and a
''' new code added by its description.
''' </summary>
Public Class frmNNMFHHProblemEnter
    Inherits Form

    ''' <summary>
    ''' The form works on the connection it is given, not ICLADO's, and uses no transaction. App and
    ''' user ID are passed on to each new code.
    ''' </summary>
    Private ReadOnly _cn As IDbConnection
    Private ReadOnly _app As GarvefenAppsEnum
    Private ReadOnly _userID As String
    Friend ReadOnly grdCodes As New DataGridView
    Friend ReadOnly txtProblem As New TextBox
    Friend ReadOnly cmdAdd As New Button
    Friend ReadOnly cmdClose As New Button

    Public Sub New(ByVal Cn As IDbConnection, ByVal App As GarvefenAppsEnum, ByVal UserID As String)
        _cn = Cn
        _app = App
        _userID = UserID
        Text = "Family Health History Problem Codes"
        ClientSize = New Size(560, 380)
        StartPosition = FormStartPosition.CenterParent
        grdCodes.Dock = DockStyle.Fill
        grdCodes.ReadOnly = True
        grdCodes.AllowUserToAddRows = False
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        cmdClose.Text = "Close"
        cmdAdd.Text = "Add"
        txtProblem.Width = 300
        buttons.Controls.AddRange(New Control() {cmdClose, cmdAdd, txtProblem})
        Controls.Add(grdCodes)
        Controls.Add(buttons)
        AddHandler cmdClose.Click, Sub() Close()
        AddHandler cmdAdd.Click, AddressOf cmdAdd_Click
        RefreshList()
    End Sub

    Private Sub RefreshList()
        ' Each refresh binds a freshly read table. Inactive codes appear too, with their Active
        ' column showing their state.
        grdCodes.DataSource = ClinicalSql.FillTableOn(_cn, Nothing, "SELECT ListID, FHHProblem, Active FROM FHHProblemList ORDER BY FHHProblem")
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The new code is created on the same connection, with the same app and user, as the list
        ' it joins.
        Dim code As mdlFHHProblemCode = mdlFHHProblemCode.CreateFHHProblemCode(_cn, _app, _userID)
        ' Trimmed before storing. Whether an empty or duplicate description is refused is left to
        ' ValidateEntryForCommit.
        code.FieldStr("FHHProblem") = Trim(txtProblem.Text)
        code.FieldBool("Active") = True
        If code.ValidateEntryForCommit() AndAlso code.Commit() Then
            ' The box is cleared and the list reloaded only on success, so after an error the
            ' typed text stays for correction.
            txtProblem.Text = ""
            RefreshList()
        ElseIf code.HasError Then
            modMsgBox.MsgBox(code.Err.Description, MsgBoxStyle.Exclamation, code.Err.Title)
        End If
    End Sub
End Class

''' <summary>
''' The infant's family health history on the given database: the entries, and a new entry of a
''' relative and a problem.
''' </summary>
Public Class frmNNMFamilyHealthHistory
    Inherits Form

    Private ReadOnly _cn As IDbConnection
    Private ReadOnly _app As GarvefenAppsEnum
    Private ReadOnly _userID As String
    ''' <summary>
    ''' Supplies the PatientID the history list is filtered by, and is passed to each new entry.
    ''' </summary>
    Private ReadOnly _infant As IInfant
    Friend ReadOnly grdHistory As New DataGridView
    Friend ReadOnly cmbRelative As New ComboBox
    Friend ReadOnly cmbProblem As New ComboBox
    Friend ReadOnly cmdAdd As New Button
    Friend ReadOnly cmdClose As New Button

    Public Sub New(ByVal Cn As IDbConnection, ByVal App As GarvefenAppsEnum, ByVal UserID As String, ByVal Infant As IInfant)
        _cn = Cn
        _app = App
        _userID = UserID
        _infant = Infant
        Text = "Family Health History"
        ClientSize = New Size(640, 400)
        StartPosition = FormStartPosition.CenterParent
        grdHistory.Dock = DockStyle.Fill
        grdHistory.ReadOnly = True
        grdHistory.AllowUserToAddRows = False
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        cmdClose.Text = "Close"
        cmdAdd.Text = "Add"
        cmbRelative.DropDownStyle = ComboBoxStyle.DropDownList
        cmbProblem.DropDownStyle = ComboBoxStyle.DropDownList
        cmbRelative.Width = 180
        cmbProblem.Width = 220
        ' DisplayMember and ValueMember are set before DataSource, so the bound list shows the
        ' names at once and SelectedValue yields ListID.
        cmbRelative.DisplayMember = "FHHRelative"
        cmbRelative.ValueMember = "ListID"
        ' Only active relatives and problems are offered for new entries, though the history grid
        ' still shows entries that use inactive ones.
        cmbRelative.DataSource = ClinicalSql.FillTableOn(Cn, Nothing, "SELECT ListID, FHHRelative FROM FHHRelativeList WHERE Active = 1 ORDER BY FHHRelative")
        cmbProblem.DisplayMember = "FHHProblem"
        cmbProblem.ValueMember = "ListID"
        cmbProblem.DataSource = ClinicalSql.FillTableOn(Cn, Nothing, "SELECT ListID, FHHProblem FROM FHHProblemList WHERE Active = 1 ORDER BY FHHProblem")
        ' With RightToLeft flow the bar reads, from left to right: relative, problem, Add, Close.
        buttons.Controls.AddRange(New Control() {cmdClose, cmdAdd, cmbProblem, cmbRelative})
        Controls.Add(grdHistory)
        Controls.Add(buttons)
        AddHandler cmdClose.Click, Sub() Close()
        AddHandler cmdAdd.Click, AddressOf cmdAdd_Click
        RefreshList()
    End Sub

    Private Sub RefreshList()
        ' LEFT JOINs keep entries whose relative or problem id has no matching list row; those
        ' show blank names. Rows are filtered by PatientID alone and come in the order the entries
        ' were added.
        grdHistory.DataSource = ClinicalSql.FillTableOn(_cn, Nothing, _
            "SELECT h.FamilyHealthHistoryID, r.FHHRelative, p.FHHProblem, h.ProblemOnset, h.ProblemResolved FROM FamilyHealthHistory h" & _
            " LEFT JOIN FHHRelativeList r ON r.ListID = h.FHHRelativeListID LEFT JOIN FHHProblemList p ON p.ListID = h.FHHProblemListID" & _
            " WHERE h.PatientID = @PatientID ORDER BY h.FamilyHealthHistoryID", "@PatientID", _infant.PatientID)
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim entry As mdlFamilyHealthHistoryEntry = mdlFamilyHealthHistoryEntry.CreateFHH(_cn, _app, _userID, _infant)
        ' Through ValueMember, SelectedValue is the chosen row's ListID, converted by DbInt.
        entry.FieldInt("FHHRelativeListID") = DbInt(cmbRelative.SelectedValue)
        entry.FieldInt("FHHProblemListID") = DbInt(cmbProblem.SelectedValue)
        If entry.ValidateEntryForCommit() AndAlso entry.Commit() Then
            ' The combos keep their selection after an add, so several problems for one relative
            ' can be entered in a row.
            RefreshList()
        ElseIf entry.HasError Then
            modMsgBox.MsgBox(entry.Err.Description, MsgBoxStyle.Exclamation, entry.Err.Title)
        End If
    End Sub
End Class

''' <summary>
''' Picks a user (a medical staff member); SelectedUserID holds the chosen ID, or "" when none.
''' </summary>
Public Class frmSelectUser
    Inherits Form

    Friend ReadOnly grdUsers As New DataGridView
    Friend ReadOnly cmdOK As New Button
    Friend ReadOnly cmdCancel As New Button

    Public Property SelectedUserID As String = ""

    Public Sub New()
        Text = "Select User"
        ClientSize = New Size(480, 360)
        StartPosition = FormStartPosition.CenterParent
        LayOutPickGrid(Me, grdUsers, cmdOK, cmdCancel)
        AddHandler cmdOK.Click, AddressOf cmdOK_Click
        ' Lists all medical staff, sorted by last then first name. There is no organisation
        ' filter, unlike the mother search.
        grdUsers.DataSource = ClinicalSql.FillTable("SELECT MedicalStaffID, LastName, FirstName FROM MedicalStaff ORDER BY LastName, FirstName")
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        If grdUsers.CurrentRow Is Nothing Then Exit Sub
        ' After Cancel or close, SelectedUserID keeps its initial "".
        SelectedUserID = DbStr(CType(grdUsers.CurrentRow.DataBoundItem, DataRowView).Row("MedicalStaffID"))
        DialogResult = DialogResult.OK
    End Sub
End Class

End Namespace
