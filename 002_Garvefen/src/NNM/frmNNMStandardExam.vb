Namespace NNM

''' <summary>
''' Base of the dated exam screens (physical exam, blood draws, consults, information control
''' events): one exam of the infant's set is shown at a time, Previous/Next step through the set in
''' date order, and New/Edit/Delete/Save/Cancel work on the shown exam. The subclass adds its
''' field strategies to CtlManager after InitializeComponent.
''' </summary>
Partial Public Class frmNNMStandardExam
    Inherits frmNNMPtBase

    Private _exams As mstPTDataBase
    Private _workingDateTime As Date
    Private _deMode As FormModeEnum = FormModeEnum.DisplayMode
    Private _ctlManager As NNMCtlManager

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        _ctlManager = New NNMCtlManager(Me)
    End Sub

    Public Sub New(ByVal Exams As mstPTDataBase, ByVal PermissionID As String, ByVal WorkingDateTime As Date)
        MyBase.New(CType(Exams.Infant, NNMInfant), PermissionID)
        _exams = Exams
        _workingDateTime = WorkingDateTime
        InitializeComponent()
        _ctlManager = New NNMCtlManager(Me)
    End Sub

    Protected ReadOnly Property Exams() As mstPTDataBase
        Get
            Return _exams
        End Get
    End Property

    Protected ReadOnly Property CtlManager() As NNMCtlManager
        Get
            Return _ctlManager
        End Get
    End Property

    Public ReadOnly Property WorkingDateTime() As Date
        Get
            Return _workingDateTime
        End Get
    End Property

    Public ReadOnly Property DEMode() As FormModeEnum
        Get
            Return _deMode
        End Get
    End Property

    ''' <summary>
    ''' The exam on screen; Nothing when the infant has none.
    ''' </summary>
    Public ReadOnly Property CurrentExam() As mdlPTDataBase
        Get
            If _exams Is Nothing Then Return Nothing
            Return CType(_exams.CurrentEntry, mdlPTDataBase)
        End Get
    End Property

    ''' <summary>
    ''' Shows the latest exam before the subclass's Load handlers run.
    ''' </summary>
    Protected Overrides Sub OnLoad(e As EventArgs)
        If Not DesignMode AndAlso _exams IsNot Nothing Then
            If _exams.Count > 0 Then _exams.MoveLast()
            ShowCurrentExam()
            SetDisplayMode()
        End If
        MyBase.OnLoad(e)
    End Sub

    Protected Sub ShowCurrentExam()
        CtlManager.Entity = CurrentExam
        If CurrentExam Is Nothing Then
            CtlManager.ClearScreenValues()
        Else
            CtlManager.SetScreenValues()
        End If
    End Sub

    Protected Sub SetDisplayMode()
        _deMode = FormModeEnum.DisplayMode
        CtlManager.DisableInputs()
        Dim canChange As Boolean = (SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel)
        Dim haveExam As Boolean = CurrentExam IsNot Nothing
        cmdNew.Enabled = canChange
        cmdEdit.Enabled = canChange AndAlso haveExam
        cmdDelete.Enabled = canChange AndAlso haveExam
        cmdSave.Enabled = False
        cmdSaveAndClose.Enabled = False
        cmdCancel.Enabled = False
        cmdClose.Enabled = True
        cmdPrevious.Enabled = haveExam AndAlso _exams.AbsolutePosition > 0
        cmdNext.Enabled = haveExam AndAlso _exams.AbsolutePosition < _exams.Count - 1
    End Sub

    Private Sub SetEntryMode(ByVal Mode As FormModeEnum)
        _deMode = Mode
        cmdNew.Enabled = False
        cmdEdit.Enabled = False
        cmdDelete.Enabled = False
        cmdPrevious.Enabled = False
        cmdNext.Enabled = False
        cmdSave.Enabled = True
        cmdSaveAndClose.Enabled = True
        cmdCancel.Enabled = True
        cmdClose.Enabled = False
        CtlManager.EnableInputs()
    End Sub

    Protected Overridable Sub cmdPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        If _exams.Count > 0 AndAlso _exams.MovePrevious() Then ShowCurrentExam()
        SetDisplayMode()
    End Sub

    Protected Overridable Sub cmdNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        If _exams.Count > 0 AndAlso _exams.MoveNext() Then ShowCurrentExam()
        SetDisplayMode()
    End Sub

    ''' <summary>
    ''' A new exam is dated at the working date and time.
    ''' </summary>
    Protected Overridable Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        _exams.NewEntry()
        ShowCurrentExam()
        dtDate.Value = _workingDateTime.Date
        tmStartTime.Value = _workingDateTime.ToString("HH:mm")
        SetEntryMode(FormModeEnum.NewEntryMode)
    End Sub

    Protected Overridable Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        If CurrentExam Is Nothing Then Exit Sub
        SetEntryMode(FormModeEnum.EditEntryMode)
    End Sub

    Protected Overridable Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        If CurrentExam Is Nothing Then Exit Sub
        If modMsgBox.MsgBox("Delete this entry?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Delete") <> MsgBoxResult.Yes Then Exit Sub
        If Not CurrentExam.Delete() Then
            If CurrentExam.Err IsNot Nothing Then modMsgBox.MsgBox(CurrentExam.Err.Description, MsgBoxStyle.Critical, CurrentExam.Err.Title)
        End If
        ShowCurrentExam()
        SetDisplayMode()
    End Sub

    ''' <summary>
    ''' Save and Save and Close. On a validation or commit error the message is shown, focus goes to
    ''' the field at fault and the form stays in entry mode (CurrentExam.HasError is True).
    ''' </summary>
    Protected Overridable Sub Save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click, cmdSaveAndClose.Click
        Dim exam As mdlPTDataBase = CurrentExam
        If exam Is Nothing Then Exit Sub
        CtlManager.GetScreenValues()
        If Not exam.ValidateEntryForCommit() OrElse Not exam.Commit() Then
            If exam.Err IsNot Nothing Then
                modMsgBox.MsgBox(exam.Err.Description, MsgBoxStyle.Critical, exam.Err.Title)
                CtlManager.FocusCtl(exam.Err.FieldName)
            End If
            Exit Sub
        End If
        ' The set is re-read so the saved exam takes its place in date order.
        _exams.Fill()
        Dim keys() As Object = exam.PrimaryKeyValue
        If _exams.Count > 0 Then
            Dim saved As mdlBase = _exams.FindByKeys(keys)
            If saved IsNot Nothing Then _exams.CurrentEntry = saved Else _exams.MoveLast()
        End If
        ShowCurrentExam()
        SetDisplayMode()
        If sender Is cmdSaveAndClose Then
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Cancel drops the changes and shows the exam again; Close closes the form.
    ''' </summary>
    Protected Overridable Sub CloseAndCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click, cmdClose.Click
        If sender Is cmdClose Then
            Close()
            Exit Sub
        End If
        Dim exam As mdlPTDataBase = CurrentExam
        If exam IsNot Nothing Then
            If exam.IsNewAndUncommited Then
                _exams.Fill()
                If _exams.Count > 0 Then _exams.MoveLast()
            Else
                exam.RejectChanges()
            End If
        End If
        ShowCurrentExam()
        SetDisplayMode()
    End Sub

    Private Sub cmdDiag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDiag.Click
        ClinicalDataMenu.CallFormByName(Me, "frmNNMInfantDiagnoses", New Object() {Infant, _workingDateTime})
    End Sub

    Private Sub cmdReminders_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReminders.Click
        ClinicalDataMenu.CallFormByName(Me, "frmReminders", New Object() {Infant, Nothing, _workingDateTime}, True, False)
    End Sub

End Class

End Namespace
