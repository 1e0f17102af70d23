' Backs the checklist task form: it declares the form's tree, text box and button controls,
' exposes infant, admission, current-task and caller settings as properties, and checks conditions
' on the first show. Infant-derived properties read the `_Infant` field through `Infant` and fall
' back to empty strings, zero, False or `Now` when no infant is set. Current-task properties read
' `m_CurrentTask` and fall back to `""` or `Date.MinValue` when it is Nothing. `SetVisibleCore`
' loads task codes before it looks any code up, and it can close the form before it is ever
' displayed.
Imports Infragistics.Win.UltraWinTree
Imports System.Windows.Forms
Imports Garvefen.NNM.EventFlowsheet

Namespace NNM.ChecklistTool
''' <summary>
''' Checklist Tool form.
''' </summary>
Partial Public Class FrmTask
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtTaskCommentsScore As ISOTextBox
    Friend WithEvents tvScore As Infragistics.Win.UltraWinTree.UltraTree
    Friend WithEvents tvChecklist As Infragistics.Win.UltraWinTree.UltraTree
    Friend WithEvents cmdCollapseScore As ISOButton
    Friend WithEvents cmdExpandScore As ISOButton
    Friend WithEvents cmdCollapseCheck As ISOButton
    Friend WithEvents cmdExpandCheck As ISOButton
    Friend WithEvents cmdCopyToFlowsheet As ISOButton
    Friend WithEvents cmdDeleteAction As ISOButton
    Friend WithEvents cmdCreateAction As ISOButton
    Protected WithEvents cmdCheckFindStaffID As ISOButton
    Protected WithEvents cmdFindStaffID As ISOButton
    Friend WithEvents FormToolTip As C1.Win.C1SuperTooltip.C1SuperTooltip
    Friend WithEvents txtTaskName As ISOTextBox
    Friend WithEvents cmdCheckMoveUp As ISOButton
    Friend WithEvents cmdCheckMoveDown As ISOButton
    Friend WithEvents cmdEventFlowsheet As ISOButton

    Private m_CopyScore As Double
    Private m_CurrentTask As TaskData
    Private m_PreviewTaskCode As TaskSettings
    Private m_CmbTaskEnabled As Boolean
    Private m_TaskIDFromViewTasks As Integer
    ''' <summary>
    ''' Tracks the event flowsheet window opened from this form; `EventFlowsheetOpened` reports True
    ''' only while this field is not Nothing.
    ''' </summary>
    Private WithEvents _frmEventFlowsheet As frmEventFlowsheet
    ''' <summary>
    ''' Backs `NewTaskAtStart`; a caller sets it before the form is shown.
    ''' </summary>
    Private _NewTaskAtStart As Boolean

#Region " General Tasks Properties "
    Private _Infant As IInfant
    Public ReadOnly Property OrgID() As String
        Get
            If Infant Is Nothing Then Return ""
            Return Infant.OrgID
        End Get
    End Property
    Public ReadOnly Property PatientID() As Integer
        Get
            ' `Return Nothing` in an Integer property yields 0, so a caller cannot tell "no
            ' infant" from a patient ID of 0.
            If Infant Is Nothing Then Return Nothing
            Return Infant.PatientID
        End Get
    End Property

    Public ReadOnly Property AdmitID() As Integer
        Get
            ' Returns 0 when no infant is set; otherwise it reads the ID from the infant's active
            ' admission.
            If Infant Is Nothing Then Return Nothing
            Return Infant.ActiveAdmission.AdmitID
        End Get
    End Property

    Public Property ReadOnlyMode() As Boolean
        Get
            Return m_ReadOnlyMode
        End Get
        Set(ByVal Value As Boolean)
            m_ReadOnlyMode = Value
        End Set
    End Property

    Public Property DoAudit() As Boolean
        Set(ByVal Value As Boolean)
            m_DoAudit = Value
        End Set
        Get
            Return m_DoAudit
        End Get
    End Property

    Public Property EntryExpected() As Boolean
        Get
            Return m_EntryExpected
        End Get
        Set(ByVal Value As Boolean)
            m_EntryExpected = Value
        End Set
    End Property

    Public ReadOnly Property InfantName() As String
        Get
            If Infant Is Nothing Then Return ""
            Return Infant.FullName
        End Get
    End Property

    Public ReadOnly Property BirthDateTime() As Date
        Get
            ' Falls back to the current time rather than a sentinel, so callers get a plausible
            ' date even without an infant.
            If Infant Is Nothing Then Return Now
            Return Infant.BirthDateTime.Value
        End Get
    End Property

    Public ReadOnly Property AdmitDateTime() As Date
        Get
            If Infant Is Nothing Then Return Now
            Return Infant.ActiveAdmission.AdmitDateTime.Value
        End Get
    End Property

    Public ReadOnly Property IsDischarged() As Boolean
        Get
            ' Returns False when no infant is set. Otherwise the cast to `NNMInfant` throws
            ' `InvalidCastException` if `Infant` is any other `IInfant` implementation.
            If Infant Is Nothing Then Return Nothing
            Return DirectCast(Infant, NNMInfant).ActiveAdmission.IsDischarged
        End Get
    End Property

    Public Property RelatedReminderID() As Integer
        Get
            Return m_RelatedReminderID
        End Get
        Set(ByVal Value As Integer)
            m_RelatedReminderID = Value
        End Set
    End Property

    Public ReadOnly Property CurrentTaskCompletionDate() As Date
        Get
            If m_CurrentTask IsNot Nothing Then
                Return m_CurrentTask.CompletionDate
            Else
                Return Date.MinValue
            End If
        End Get
    End Property

    Public ReadOnly Property CurrentTaskCompletionTime() As String
        Get
            If m_CurrentTask IsNot Nothing Then
                Return m_CurrentTask.CompletionTime
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property CurrentTaskCompletionDateTime() As Date
        Get
            If m_CurrentTask IsNot Nothing Then
                ' Builds one value from the task's separate completion date and completion time
                ' string.
                Return NDDateTime.CombineDateAndTime(m_CurrentTask.CompletionDate, m_CurrentTask.CompletionTime)
            Else
                Return Date.MinValue
            End If
        End Get
    End Property

    Public ReadOnly Property CurrentTaskCodeID() As String
        Get
            If m_CurrentTask IsNot Nothing Then
                Return m_CurrentTask.TaskCodeID
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property CurrentTaskCodeDescription() As String
        Get
            If m_CurrentTask IsNot Nothing Then
                Return m_CurrentTask.Description
            Else
                Return ""
            End If
        End Get
    End Property

    Public Property PreviewTaskCode() As TaskSettings
        Get
            Return m_PreviewTaskCode
        End Get
        Set(ByVal value As TaskSettings)
            m_PreviewTaskCode = value
        End Set
    End Property

    Private ReadOnly Property PreviewMode() As Boolean
        Get
            ' Preview mode is on exactly when a `TaskSettings` has been assigned to
            ' `PreviewTaskCode`.
            Return m_PreviewTaskCode IsNot Nothing
        End Get
    End Property

    Public Property CodeFilter() As String
        Get
            Return m_CodeFilter
        End Get
        Set(ByVal value As String)
            m_CodeFilter = value
        End Set
    End Property

    Public Property NewIfNoneExist() As Boolean
        Get
            Return m_NewIfNoneExist
        End Get
        Set(ByVal Value As Boolean)
            m_NewIfNoneExist = Value
        End Set
    End Property

    Public Property NewTaskAtStart() As Boolean
        Get
            Return _NewTaskAtStart
        End Get
        Set(ByVal value As Boolean)
            _NewTaskAtStart = value
        End Set
    End Property

    Public Property ShowCopyToFlowsheet() As Boolean
        Get
            Return m_ShowCopyToFlowsheet
        End Get
        Set(ByVal Value As Boolean)
            m_ShowCopyToFlowsheet = GenericADO.DbBool(Value)
        End Set
    End Property

    Public ReadOnly Property CopyScore() As Double
        Get
            Return m_CopyScore
        End Get
    End Property

    Public ReadOnly Property DoCopyScore() As Boolean
        Get
            Return m_DoCopyScore
        End Get
    End Property

    Public Property DefaultTaskCode() As String
        Get
            Return m_DefaultTaskCode
        End Get
        Set(ByVal value As String)
            m_DefaultTaskCode = value
        End Set
    End Property

    Public Property DefaultDate() As Date
        Get
            Return m_DefaultDate
        End Get
        Set(ByVal value As Date)
            ' Keeps only the date part, so 14 March 09:30 is stored as 14 March 00:00.
            m_DefaultDate = value.Date
        End Set
    End Property

    Public Property DefaultTime() As String
        Get
            Return m_DefaultTime
        End Get
        Set(ByVal value As String)
            ' Normalises any time string `CDate` can parse to 24-hour `HH:mm`; for example "2:05
            ' PM" becomes "14:05". An unparsable string makes `CDate` throw before the field
            ' changes.
            m_DefaultTime = Format(CDate(value), "HH:mm")
        End Set
    End Property

    Private Property CmbTaskEnabled() As Boolean
        Get
            Return m_CmbTaskEnabled
        End Get
        Set(ByVal value As Boolean)
            ' Enabling makes the task combo a selectable drop-down list in the tab order.
            ' Disabling makes it read-only, removes it from the tab order and gives it an empty
            ' context menu.
            m_CmbTaskEnabled = value

            If value Then
                cmbTaskName.TabStop = True
                cmbTaskName.ContextMenu = Nothing
                cmbTaskName.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
                cmbTaskName.ReadOnly = False
            Else
                cmbTaskName.TabStop = False
                ' Gives the combo an empty context menu instead of its usual one while it is
                ' read-only.
                cmbTaskName.ContextMenu = New System.Windows.Forms.ContextMenu
                cmbTaskName.DropDownStyle = C1.Win.C1Input.DropDownStyle.Default
                cmbTaskName.ReadOnly = True
            End If
        End Set
    End Property

    Public Property IsCalledFromViewTasks() As Boolean
        Get
            Return m_IsCalledFromViewTasks
        End Get
        Set(value As Boolean)
            m_IsCalledFromViewTasks = GenericADO.DbBool(value)
        End Set
    End Property

    Public Property TaskIDFromViewTasks() As Integer
        Get
            Return m_TaskIDFromViewTasks
        End Get
        Set(value As Integer)
            m_TaskIDFromViewTasks = value
        End Set
    End Property

    Public ReadOnly Property EventFlowsheetOpened() As Boolean
        Get
            Return _frmEventFlowsheet IsNot Nothing
        End Get
    End Property

    Public ReadOnly Property Infant() As IInfant
        Get
            Return _Infant
        End Get
    End Property

#End Region

    Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
        ' Runs the checks only on the first attempt to show the form; later visibility changes go
        ' straight to the base call.
        If value And Not _firstLoadDone Then
            'load task codes
            ModTask.LoadTaskCodesUseExistingResultDataView()
            ' Short-circuiting means `FindTask` runs only for a non-empty default code on a
            ' discharged admission. The form is blocked only when that code exists and disallows
            ' post-discharge use; an unknown code passes through.
            If Not String.IsNullOrEmpty(m_DefaultTaskCode) AndAlso IsDischarged AndAlso ModTask.FindTask(m_DefaultTaskCode) IsNot Nothing AndAlso Not ModTask.FindTask(m_DefaultTaskCode).AllowAfterDischarge Then
                modMsgBox.MsgBox("Creating, editing and deleting of this task is not allowed after discharge.", MsgBoxStyle.OkOnly, "General Tasks")
                Me.Close()
                ' Leaving here skips `MyBase.SetVisibleCore`, so the form never appears.
                ' `_firstLoadDone` also stays False.
                Exit Sub
            End If
            If Not String.IsNullOrEmpty(m_CodeFilter) AndAlso ModTask.FindTask(m_CodeFilter) Is Nothing Then
                ' An unknown filter code is not fatal: answering Yes clears the filter so tasks
                ' from all codes are shown, while No closes the form without showing it.
                If modMsgBox.MsgBox("Task Code " & m_CodeFilter & " could not be found. Show tasks from all codes?", MsgBoxStyle.YesNo, "Code Not Found") = MsgBoxResult.Yes Then
                    m_CodeFilter = ""
                Else
                    Me.Close()
                    Exit Sub
                End If
            End If

            ' The view is audited only when an infant is attached, and at most once, because the
            ' flag is set right after.
            If Infant IsNot Nothing Then clsNNMAudit.AuditNNMCreateViewRecord(Infant.PatientID, "General Tasks")
            _firstLoadDone = True
        End If
        MyBase.SetVisibleCore(value)
    End Sub
End Class
End Namespace
