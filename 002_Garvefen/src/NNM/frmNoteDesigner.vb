Namespace NNM
''' <summary>
''' The note editor that clsCreateNoteHelper opens for a new, copied, revised or edited note, in
''' its plainest form: the note as clsFormatNotes formats it, the outline topics through
''' frmPatientNoteLines, Sign Note (the user's password, checked by NNMInterop.ValidatePasswordForNoteSigning,
''' signs it), and on close the note's edit lock given back.
''' </summary>
Public Class frmNoteDesigner
    Inherits frmNNMPtBase

    Private ReadOnly _patientNoteID As Integer
    Private ReadOnly _workingDateTime As Date
    Friend ReadOnly txtNote As New TextBox
    Friend ReadOnly cmdTopics As New Button
    Friend ReadOnly cmdClose As New Button
    Friend ReadOnly cmdMyTemplates As New Button
    Friend ReadOnly cmdAllTemplates As New Button
    Friend ReadOnly cmdSign As New Button

    ''' <summary>
    ''' True when the note is only viewed: no topics editing, and the edit lock (never taken) is
    ''' left alone.
    ''' </summary>
    Public Property NoteViewOnly As Boolean

    Public Sub New(ByVal Infant As NNMInfant, ByVal PatientNoteID As Integer, ByVal WorkingDateTime As Date)
        MyBase.New(Infant, "PatientNotes")
        _patientNoteID = PatientNoteID
        _workingDateTime = WorkingDateTime
        Me.Text = "Note - " & Infant.FullName
        Me.ClientSize = New Size(760, 560)
        txtNote.Multiline = True
        txtNote.ReadOnly = True
        txtNote.ScrollBars = ScrollBars.Both
        txtNote.WordWrap = False
        txtNote.Font = New Font(FontFamily.GenericMonospace, 9)
        txtNote.Dock = DockStyle.Fill
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        cmdClose.Text = "Close"
        cmdTopics.Text = "Outline Topics..."
        cmdTopics.AutoSize = True
        cmdMyTemplates.Text = "My Templates..."
        cmdMyTemplates.AutoSize = True
        cmdAllTemplates.Text = "Templates for All..."
        cmdAllTemplates.AutoSize = True
        cmdSign.Text = "Sign Note..."
        cmdSign.AutoSize = True
        buttons.Controls.AddRange(New Control() {cmdClose, cmdSign, cmdTopics, cmdAllTemplates, cmdMyTemplates})
        Me.Controls.Add(txtNote)
        Me.Controls.Add(buttons)
        AddHandler cmdTopics.Click, AddressOf cmdTopics_Click
        AddHandler cmdMyTemplates.Click, Sub() ApplyTemplate(False)
        AddHandler cmdAllTemplates.Click, Sub() ApplyTemplate(True)
        AddHandler cmdSign.Click, AddressOf cmdSign_Click
        AddHandler cmdClose.Click, Sub() Me.Close()
        AddHandler Me.Load, Sub() ShowNote()
        AddHandler Me.FormClosed, Sub() ReleaseEditLock()
    End Sub

    Public ReadOnly Property PatientNoteID As Integer
        Get
            Return _patientNoteID
        End Get
    End Property

    ''' <summary>
    ''' Formats the note and shows its text.
    ''' </summary>
    Friend Sub ShowNote()
        cmdTopics.Enabled = Not NoteViewOnly
        cmdMyTemplates.Enabled = Not NoteViewOnly
        cmdAllTemplates.Enabled = Not NoteViewOnly
        cmdSign.Enabled = Not NoteViewOnly
        Dim fn As New clsFormatNotes(Infant, _patientNoteID)
        fn.Format_Note()
        txtNote.Text = fn.ContentText()
    End Sub

    Private Sub cmdTopics_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim noteDate As Object = NoteCommand("SELECT NoteDate FROM PatientNotes WHERE PatientNoteID = @PatientNoteID").ExecuteScalar()
        If noteDate Is Nothing OrElse IsDBNull(noteDate) Then Exit Sub
        Dim notes As New mstPatientNotes(Infant, CDate(noteDate))
        notes.Fill()
        Dim note As mdlPatientNotes = CType(notes.FindEntry("PatientNoteID = " & _patientNoteID), mdlPatientNotes)
        If note Is Nothing Then Exit Sub
        Using frm As New frmPatientNoteLines(Infant, note, _workingDateTime)
            frm.ShowDialog(Me)
        End Using
        ShowNote()
    End Sub

    ''' <summary>
    ''' Apply to Current Note: the user picks a template (own or for all users) in frmNoteTemplatesFind made with
    ''' Apply, and clsCreateNoteHelper applies it to this note.
    ''' </summary>
    Private Sub ApplyTemplate(ByVal DoingForAll As Boolean)
        Using frm As New frmNoteTemplatesFind(DoingForAll, True)
            If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Call New clsCreateNoteHelper(Infant, _workingDateTime).ApplyTemplate(_patientNoteID, frm.TemplateID)
        End Using
        ShowNote()
    End Sub

    ''' <summary>
    ''' Sign Note: a user whose staff type may sign notes gives the password; once the note is signed the editor closes.
    ''' </summary>
    Private Sub cmdSign_Click(ByVal sender As Object, ByVal e As EventArgs)
        If Not NNMGlobals.CurrentUser.CanSignNote Then
            MsgBox("You are not authorized to sign notes.", MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End If
        Using frm As New frmNoteSignPassword(Me)
            If frm.ShowDialog(Me) = DialogResult.OK Then Me.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Signs the note when the password is the current user's (NNMInterop.ValidatePasswordForNoteSigning): the
    ''' signer, the server's date and time in SignedByUserID, SignedDate and SignedTime, and the edit lock given back.
    ''' </summary>
    Public Function SignNote(ByVal Password As String) As Boolean
        If Not New NNMInterop().ValidatePasswordForNoteSigning(Password) Then Return False
        Dim signedOn As Date = ICLADO.SQLServerDateTime()
        Dim cmd As IDbCommand = NoteCommand("UPDATE PatientNotes SET SignedByUserID = @UserID, SignedDate = @SignedDate, SignedTime = @SignedTime, EditNowByID = NULL, EditStartedOn = NULL WHERE PatientNoteID = @PatientNoteID")
        AddParameter(cmd, "@UserID", NNMGlobals.CurrentUser.MedicalStaffID)
        AddParameter(cmd, "@SignedDate", signedOn.Date)
        AddParameter(cmd, "@SignedTime", Format(signedOn, "HH:mm:ss"))
        cmd.ExecuteNonQuery()
        ' Frozen as clsFormatNotes prints a signed note: the header on line ID 0, the signer's signature lines on 999999999.
        AddSignedComment(0, 1, NNMConfig.NNMConfigItem("NoteHeaderTemplateSigned"))
        cmd = NoteCommand("SELECT NoteMiscLineID FROM NoteMiscLines WHERE UserID = @UserID ORDER BY NoteMiscLineID")
        AddParameter(cmd, "@UserID", NNMGlobals.CurrentUser.MedicalStaffID)
        Dim lines As New List(Of Integer)
        Using r As IDataReader = cmd.ExecuteReader()
            While r.Read()
                lines.Add(CInt(r(0)))
            End While
        End Using
        For i As Integer = 0 To lines.Count - 1
            AddSignedComment(999999999, i + 1, mdlSignatureText.GetSignatureText(NNMGlobals.CurrentUser.MedicalStaffID, lines(i)).FieldStr("LineText"))
        Next
        Return True
    End Function

    Private Sub AddSignedComment(ByVal LineID As Integer, ByVal Number As Integer, ByVal Template As String)
        Dim cmd As IDbCommand = NoteCommand("INSERT INTO PatientNoteLineComments (PatientNoteLineCommentID, OrgID, AdmitID, PatientNoteID, PatientNoteLineID, CommentNumber, PatientNoteComment, UpdatedBy, UpdatedOn) SELECT ISNULL(MAX(PatientNoteLineCommentID), 0) + 1, @OrgID, (SELECT AdmitID FROM PatientNotes WHERE PatientNoteID = @PatientNoteID), @PatientNoteID, @LineID, @Number, @Text, @UserID, GETDATE() FROM PatientNoteLineComments")
        AddParameter(cmd, "@OrgID", NNMGlobals.CurrentUser.OrgID)
        AddParameter(cmd, "@LineID", LineID)
        AddParameter(cmd, "@Number", CStr(Number))
        AddParameter(cmd, "@Text", FormatTextParametersForNote(Template, _patientNoteID, False, NNMGlobals.CurrentUser.MedicalStaffID))
        AddParameter(cmd, "@UserID", NNMGlobals.CurrentUser.MedicalStaffID)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Gives back the edit lock the current user took on the note when it was opened for editing.
    ''' </summary>
    Private Sub ReleaseEditLock()
        If NoteViewOnly Then Exit Sub
        Dim cmd As IDbCommand = NoteCommand("UPDATE PatientNotes SET EditNowByID = NULL, EditStartedOn = NULL WHERE PatientNoteID = @PatientNoteID AND EditNowByID = @UserID")
        AddParameter(cmd, "@UserID", NNMGlobals.CurrentUser.MedicalStaffID)
        cmd.ExecuteNonQuery()
    End Sub

    Private Function NoteCommand(ByVal sql As String) As IDbCommand
        ICLADO.EnsureCnOpen()
        Dim cmd As IDbCommand = ICLADO.GetConnection().CreateCommand()
        cmd.CommandText = sql
        cmd.Transaction = ICLADO.CnGetTransaction()
        AddParameter(cmd, "@PatientNoteID", _patientNoteID)
        Return cmd
    End Function

    Private Shared Sub AddParameter(ByVal cmd As IDbCommand, ByVal name As String, ByVal value As Object)
        Dim p As IDbDataParameter = cmd.CreateParameter()
        p.ParameterName = name
        p.Value = value
        cmd.Parameters.Add(p)
    End Sub

End Class

''' <summary>The note editor's Sign Note: the user's password; a wrong one is refused and the note stays unsigned.</summary>
Public Class frmNoteSignPassword
    Inherits frmPromptForm

    Private ReadOnly _editor As frmNoteDesigner
    Friend ReadOnly txtPassword As TextBox

    Public Sub New(ByVal Editor As frmNoteDesigner)
        MyBase.New("Sign Note")
        _editor = Editor
        AddText("Sign this note as " & NNMGlobals.CurrentUser.MedicalStaffID & ".")
        txtPassword = AddField("Password", True)
    End Sub

    Protected Overrides Function Accept() As Boolean
        If _editor.SignNote(txtPassword.Text) Then Return True
        MsgBox("The password is not correct. The note was not signed.", MsgBoxStyle.OkOnly, "Error Message")
        txtPassword.Text = ""
        txtPassword.Focus()
        Return False
    End Function
End Class
End Namespace
