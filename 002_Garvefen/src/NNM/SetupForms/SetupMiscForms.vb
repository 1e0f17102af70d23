Namespace NNM

''' <summary>The help text of a note outline topic, as its caller composes it.</summary>
Public Class frmNoteHelp
    Inherits Form

    Friend ReadOnly txtHelp As New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Vertical}

    Public Sub New()
        Text = "Note Outline Topic Help"
        Size = New Size(480, 260)
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(txtHelp)
    End Sub

    Public Property HelpText As String
        Get
            Return txtHelp.Text
        End Get
        Set(ByVal value As String)
            txtHelp.Text = value
        End Set
    End Property
End Class

''' <summary>
''' Copies another user's personal comments of one type (NoteComments rows of that CommentType and UserID) to
''' the logged-in user, or to all users when forAll.
''' </summary>
Public Class frmCopyComments
    Inherits frmPromptForm

    Private ReadOnly _commentType As String
    Private ReadOnly _forAll As Boolean
    Friend ReadOnly txtFromUserID As TextBox

    Public Sub New(ByVal listName As String, ByVal commentType As String, ByVal forAll As Boolean)
        MyBase.New("Copy Comments")
        _commentType = commentType
        _forAll = forAll
        AddText("Copies the comments for " & commentType & " from another user " & If(forAll, "to all users.", "to you."))
        txtFromUserID = AddField("From user ID")
    End Sub

    Protected Overrides Function Accept() As Boolean
        Dim n As Integer = frmCodeListEditor.ParamCommand("INSERT INTO NoteComments (CommentType, Comment, UserID, AllUsers) SELECT CommentType, Comment, @p0, @p1 FROM NoteComments WHERE CommentType = @p2 AND UserID = @p3 AND AllUsers = 0",
                                                          NNMGlobals.CurrentUser.MedicalStaffID, _forAll, _commentType, Trim(txtFromUserID.Text)).ExecuteNonQuery()
        MsgBox(n & " comment(s) copied.", MsgBoxStyle.Information, Text)
        Return True
    End Function
End Class

''' <summary>Copies a user's personal comments (NoteComments of every type) to another user.</summary>
Public Class frmCopyUserSelections
    Inherits frmPromptForm

    Private ReadOnly _medStaffID As String
    Friend ReadOnly txtToUserID As TextBox

    Public Sub New(ByVal medStaffID As String)
        MyBase.New("Copy User Selections")
        PermissionID = "frmCopyUserSelections"
        _medStaffID = medStaffID
        AddText("Copies the personal comments of " & medStaffID & " to another user.")
        txtToUserID = AddField("To user ID")
    End Sub

    Protected Overrides Function Accept() As Boolean
        Dim toID As String = Trim(txtToUserID.Text)
        If GenericADO.DbStr(frmCodeListEditor.ParamCommand("SELECT MedicalStaffID FROM MedicalStaff WHERE MedicalStaffID = @p0", toID).ExecuteScalar()) = "" Then
            MsgBox("No user has the ID " & toID & ".", MsgBoxStyle.Exclamation, Text)
            Return False
        End If
        Dim n As Integer = frmCodeListEditor.ParamCommand("INSERT INTO NoteComments (CommentType, Comment, UserID, AllUsers) SELECT CommentType, Comment, @p0, 0 FROM NoteComments WHERE UserID = @p1 AND AllUsers = 0",
                                                          toID, _medStaffID).ExecuteNonQuery()
        MsgBox(n & " comment(s) copied.", MsgBoxStyle.Information, Text)
        Return True
    End Function
End Class

''' <summary>
''' Picks the physical exam comment type to maintain, then opens frmMaintainComments for the user's own comments
''' or, forAll, everyone's.
''' </summary>
Public Class frmSelectPhysExamCommentType
    Inherits frmPromptForm

    Private ReadOnly _forAll As Boolean
    Friend ReadOnly cmbCommentType As New ComboBox With {.Width = 260}

    Public Sub New(ByVal forAll As Boolean)
        MyBase.New("Physical Exam Comments" & If(forAll, " For All", " For Me"))
        PermissionID = If(forAll, "PhysicalExamCommentsAll", "PhysicalExamCommentsMe")
        _forAll = forAll
        Panel.Controls.Add(New Label With {.Text = "Comment type", .AutoSize = True})
        Panel.Controls.Add(cmbCommentType)
        AddHandler Load, Sub()
                             Using r As IDataReader = frmCodeListEditor.ParamCommand("SELECT DISTINCT CommentType FROM NoteComments ORDER BY CommentType").ExecuteReader()
                                 While r.Read()
                                     cmbCommentType.Items.Add(GenericADO.DbStr(r(0)))
                                 End While
                             End Using
                         End Sub
    End Sub

    Protected Overrides Function Accept() As Boolean
        If Trim(cmbCommentType.Text) = "" Then Return False
        Using f As New frmMaintainComments(If(_forAll, "PhysicalExamCommentsAll", "PhysicalExamCommentsMe"))
            f.CommentType = Trim(cmbCommentType.Text)
            f.ShowDialog(Me)
        End Using
        Return True
    End Function
End Class

''' <summary>A user's preferences: the user's UserPreferences row, made when there is none.</summary>
Public Class frmUserPreferences
    Inherits frmCodeListEditor

    Public Sub New(ByVal medStaffID As String)
        MyBase.New("UserPreferences", "UserID", "User Preferences", "UserID", medStaffID)
        PermissionID = "frmUserPreferences"
        cmdNew.Visible = False
        AddHandler Shown, Sub() If List.Rows.Count = 0 Then AddRow()
    End Sub
End Class

''' <summary>The nutrition calculator's set-up: which flowsheet codes count for each of its data points (DataPointTranslations).</summary>
Public Class frmNutritionCalculatorSetup
    Inherits frmCodeListEditor

    Public Sub New()
        MyBase.New("DataPointTranslations", "DataPointTranslationID", "Nutrition Calculator Setup")
    End Sub
End Class

''' <summary>
''' Releases a patient's Demographics/OB history lock: the patient locks of the DemographicData feature
''' (FeatureLocks.PatientFeatureLockDataTable); Release deletes the chosen one.
''' </summary>
Public Class frmFeatureLockDemogPatientRelease
    Inherits frmPromptForm

    Private Const FeatureName As String = "DemographicData"
    Friend ReadOnly lstLocks As New ListBox With {.Width = 420, .Height = 200, .DisplayMember = "EntryDesc", .ValueMember = "PatientID"}

    Public Sub New()
        MyBase.New("Release Demographics/OBhx Lock")
        Panel.Controls.Add(lstLocks)
        cmdOK.Text = "Release"
        AddHandler Load, Sub() lstLocks.DataSource = New DataView(FeatureLocks.PatientFeatureLockDataTable(FeatureName), "PatientID <> 0", "", DataViewRowState.CurrentRows)
    End Sub

    Protected Overrides Function Accept() As Boolean
        If lstLocks.SelectedValue Is Nothing Then Return False
        If MsgBox("Release the lock " & lstLocks.Text & "?", MsgBoxStyle.YesNo, Text) <> MsgBoxResult.Yes Then Return False
        FeatureLocks.DeletePatientFeatureLock(FeatureName, CLng(lstLocks.SelectedValue))
        Return True
    End Function
End Class

''' <summary>
''' Picks which kind of nursing flowsheet code to maintain, then edits that code type's rows of
''' nursingflowsheetcodes in frmNNMListCfg.
''' </summary>
Public Class frmNursingFlowsheetCodesMaintainChoose
    Inherits frmPromptForm

    Friend ReadOnly cmbCodeType As New ComboBox With {.Width = 260, .DropDownStyle = ComboBoxStyle.DropDownList}

    Public Sub New()
        MyBase.New("Nursing Flowsheet Codes")
        PermissionID = "frmMaintainFlowsheetCodes"
        Panel.Controls.Add(New Label With {.Text = "Code type", .AutoSize = True})
        Panel.Controls.Add(cmbCodeType)
        AddHandler Load, Sub()
                             ' The code types that have codes and the code lists the flowsheet knows (NursingFlowsheetCodeTypes:
                             ' one for each list its columns name, and those made in the grid designer).
                             Using r As IDataReader = frmCodeListEditor.ParamCommand("SELECT CodeType FROM NursingFlowsheetCodes UNION SELECT TypeID FROM NursingFlowsheetCodeTypes ORDER BY CodeType").ExecuteReader()
                                 While r.Read()
                                     cmbCodeType.Items.Add(GenericADO.DbStr(r(0)))
                                 End While
                             End Using
                         End Sub
    End Sub

    Protected Overrides Function Accept() As Boolean
        If cmbCodeType.Text = "" Then Return False
        Using f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "nursingflowsheetcodes", "CodeType = " & GenericADO.SQLStr(cmbCodeType.Text), cmbCodeType.Text)
            f.ShowDialog(Me)
        End Using
        Flowsheet.NursingFlowsheetCodes.ClearCodes()
        Return True
    End Function
End Class

''' <summary>The classifications report of the Reports menu; the host may pass parameters, which it ignores.</summary>
Public Class frmNNMPrintClassifications
    Inherits frmReportForm

    Public Sub New(ByVal passParams As String)
        MyBase.New("Infant Classifications.rpt", "Infant Classifications", "{InfantAdmits.AdmitDate}", "rptInfantClassification")
    End Sub
End Class

End Namespace
