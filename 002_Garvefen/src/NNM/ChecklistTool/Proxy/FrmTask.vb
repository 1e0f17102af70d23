' Wraps a ChecklistTool.FrmTask form for COM callers. The constructor creates the form, and every
' public property reads or writes the matching member of that form through TaskForm, so the
' wrapper keeps no state of its own. A caller sets the configuration properties, calls Show, then
' reads the current task's completion date, time, code and copy-score results back from the form.
' Dispose closes and disposes the form and sets Frm to Nothing, so the properties and Show can be
' used only between construction and Dispose.
Namespace NNM.ChecklistTool.Proxy
    <ComClass(FrmTask.ClassID, FrmTask.InterfaceID, FrmTask.EventsID)>
    Public Class FrmTask
        Implements IDisposable

#Region "COM GUIDs"

        ''' <summary>
        ''' These are fixed identities that the ComClass attribute uses for the class, its interface
        ''' and its events. Changing any of them gives the class a new COM identity that existing
        ''' registrations no longer match.
        ''' </summary>
        Friend Const ClassID As String = "FECCDAEC-DC9F-46b6-AD5E-E00D5FF7E632"
        Friend Const InterfaceID As String = "2DB50DD8-BF71-4e38-9CC3-A373C0CD5245"
        Friend Const EventsID As String = "6DEAD1C8-D34E-4504-81D5-693673A1EFB7"

#End Region

#Region "Implement resource cleanup interface"

        ''' <summary>
        ''' The IsDisposed check skips Close and Dispose when the form was already disposed
        ''' elsewhere, and a second call finds Frm as Nothing. In both cases only the forced garbage
        ''' collection runs.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose

            ' destroy the form if it still exists
            If Frm IsNot Nothing AndAlso Not Frm.IsDisposed Then
                Frm.Close()
                Frm.Dispose()
                Frm = Nothing
            End If

            ' release resources
            System.GC.Collect()

        End Sub

#End Region

#Region "Accessible features"

        ''' <summary>
        ''' Each forwarding property has no backing field, so a value set here is read back only
        ''' from the form, and any rules on it are the form's.
        ''' </summary>
        Public Property ReadOnlyMode() As Boolean
            Get
                ReadOnlyMode = TaskForm.ReadOnlyMode
            End Get
            Set(ByVal bNewValue As Boolean)
                TaskForm.ReadOnlyMode = bNewValue
            End Set
        End Property

        Public Property DoAudit() As Boolean
            Get
                DoAudit = TaskForm.DoAudit
            End Get
            Set(ByVal bNewValue As Boolean)
                TaskForm.DoAudit = bNewValue
            End Set
        End Property

        Public Property EntryExpected() As Boolean
            Get
                EntryExpected = TaskForm.EntryExpected
            End Get
            Set(ByVal bNewValue As Boolean)
                TaskForm.EntryExpected = bNewValue
            End Set
        End Property


        Public Property RelatedReminderID() As Integer
            Get
                RelatedReminderID = TaskForm.RelatedReminderID
            End Get
            Set(ByVal nNewValue As Integer)
                TaskForm.RelatedReminderID = nNewValue
            End Set
        End Property

        ''' <summary>
        ''' The read-only results are read from the form at the moment of the call, so they reflect
        ''' whatever the form holds then rather than a copy taken earlier.
        ''' </summary>
        Public ReadOnly Property CurrentTaskCompletionDate() As Date
            Get
                CurrentTaskCompletionDate = TaskForm.CurrentTaskCompletionDate
            End Get
        End Property

        Public ReadOnly Property CurrentTaskCompletionTime() As String
            Get
                CurrentTaskCompletionTime = TaskForm.CurrentTaskCompletionTime
            End Get
        End Property

        Public ReadOnly Property CurrentTaskCompletionDateTime() As Date
            Get
                CurrentTaskCompletionDateTime = TaskForm.CurrentTaskCompletionDateTime
            End Get
        End Property

        Public ReadOnly Property CurrentTaskCodeID() As String
            Get
                CurrentTaskCodeID = TaskForm.CurrentTaskCodeID
            End Get
        End Property

        Public ReadOnly Property CurrentTaskCodeDescription() As String
            Get
                CurrentTaskCodeDescription = TaskForm.CurrentTaskCodeDescription
            End Get
        End Property

        Public Property CodeFilter() As String
            Get
                CodeFilter = TaskForm.CodeFilter
            End Get
            Set(ByVal sNewValue As String)
                TaskForm.CodeFilter = sNewValue
            End Set
        End Property

        Public Property NewIfNoneExist() As Boolean
            Get
                NewIfNoneExist = TaskForm.NewIfNoneExist
            End Get
            Set(ByVal bNewValue As Boolean)
                TaskForm.NewIfNoneExist = bNewValue
            End Set
        End Property

        Public Property NewTaskAtStart() As Boolean
            Get
                NewTaskAtStart = TaskForm.NewTaskAtStart
            End Get
            Set(ByVal bNewValue As Boolean)
                TaskForm.NewTaskAtStart = bNewValue
            End Set
        End Property

        Public Property ShowCopyToFlowsheet() As Boolean
            Get
                ShowCopyToFlowsheet = TaskForm.ShowCopyToFlowsheet
            End Get
            Set(ByVal bNewValue As Boolean)
                TaskForm.ShowCopyToFlowsheet = bNewValue
            End Set
        End Property

        Public ReadOnly Property CopyScore() As Double
            Get
                CopyScore = TaskForm.CopyScore
            End Get
        End Property

        Public ReadOnly Property DoCopyScore() As Boolean
            Get
                DoCopyScore = TaskForm.DoCopyScore
            End Get
        End Property

        Public Property DefaultTaskCode() As String
            Get
                DefaultTaskCode = TaskForm.DefaultTaskCode
            End Get
            Set(ByVal sNewValue As String)
                TaskForm.DefaultTaskCode = sNewValue
            End Set
        End Property

        Public Property DefaultDate() As Date
            Get
                DefaultDate = TaskForm.DefaultDate
            End Get
            Set(ByVal dtNewValue As Date)
                ' Only the date part is passed on, so a value carrying a 14:30 time is stored as
                ' midnight of that day.
                TaskForm.DefaultDate = dtNewValue.Date
            End Set
        End Property

        Public Property DefaultTime() As String
            Get
                DefaultTime = TaskForm.DefaultTime
            End Get
            Set(ByVal strNewValue As String)
                ' The text is parsed with CDate and reformatted in 24-hour form, so "2:05 PM"
                ' becomes "14:05". Text that CDate cannot parse raises an exception from this
                ' setter.
                TaskForm.DefaultTime = Format(CDate(strNewValue), "HH:mm")
            End Set
        End Property

        ''' <summary>
        ''' Mode 1 shows the form modally and returns only after it closes; any other value shows it
        ''' modelessly and returns at once.
        ''' </summary>
        Public Overridable Sub Show(Optional ByVal mode As Integer = 0)
            If mode = 1 Then
                Frm.ShowDialog()
            Else
                Frm.Show()
            End If
        End Sub

#End Region

#Region "Internal classes and instance"

        ''' <summary>
        ''' Gives the forwarding properties one typed access point to Frm.
        ''' </summary>
        Private ReadOnly Property TaskForm() As ChecklistTool.FrmTask
            Get
                TaskForm = Frm
            End Get
        End Property

#End Region

#Region "Data members"

        ''' <summary>
        ''' Created in New and cleared in Dispose; it is Protected so subclasses can reach the same
        ''' form instance.
        ''' </summary>
        Protected Frm As ChecklistTool.FrmTask

#End Region

#Region "Class instantiation/destruction"

        Public Sub New()
            ' The form is built with the result of FormWrapperOnly.GetInfant() as its constructor
            ' argument, and its width is fixed at 950 before the caller can show it.
            Frm = New ChecklistTool.FrmTask(FormWrapperOnly.GetInfant())

            Frm.Width = 950

        End Sub

#End Region

#Region "Special functions needed for cross-version compatibility"

        Public Property IsCalledFromViewTasks() As Boolean
            Get
                IsCalledFromViewTasks = TaskForm.IsCalledFromViewTasks
            End Get
            Set(ByVal bNewValue As Boolean)
                ' Unlike the other Boolean setters, this one passes the value through
                ' GenericADO.DbBool before storing it on the form.
                TaskForm.IsCalledFromViewTasks = GenericADO.DbBool(bNewValue)
            End Set
        End Property

        Public Property TaskIDFromViewTasks() As Integer
            Get
                TaskIDFromViewTasks = TaskForm.TaskIDFromViewTasks
            End Get
            Set(ByVal nNewValue As Integer)
                TaskForm.TaskIDFromViewTasks = nNewValue
            End Set
        End Property

#End Region

    End Class
End Namespace
