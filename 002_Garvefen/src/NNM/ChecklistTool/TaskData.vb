' Holds one checklist task for an infant's admission: its settings, its start and completion date
' and time, who completed it, a comment, a results summary, and a tree of TaskNodeData result
' nodes. A task is filled either from a Tasks row plus a view of result rows, or from a
' TaskSettings template through SetFromTaskSettings, which also fills in default dates and times.
' WriteToDatabase copies the fields into the Tasks row and saves it, then saves each node's
' results, all under one transaction. When asked, it also writes audit entries. For a newly
' completed task it fulfils a reminder and raises an event before committing. Each node is built
' with a reference back to this task.
Imports Garvefen.NNM.Reminders

Namespace NNM.ChecklistTool
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class TaskData
    ''' <summary>
    ''' -1 marks a task that has not been saved yet; WriteToDatabase then asks GetNewMaxID for a new
    ''' ID before writing the row.
    ''' </summary>
    Private m_TaskID As Integer = -1
    Private m_TaskCodeID As String
    Private m_Description As String
    ''' <summary>
    ''' Stays Invalid until it is set from a row or from settings, and SetFromTaskSettings puts it
    ''' back to Invalid when it is given Nothing.
    ''' </summary>
    Private m_TaskType As TaskSettings.TypeEnum = TaskSettings.TypeEnum.Invalid
    Private m_AllowTimeframe As Boolean = False
    Private m_SingleResultOnly As Boolean = False
    Private m_RequiresResult As Boolean = False
    Private m_DischargePlanningTask As Boolean = False
    ''' <summary>
    ''' Dates set through StartDate, CompletionDate and DefaultDate lose their time of day; the
    ''' matching times are kept separately as strings.
    ''' </summary>
    Private m_StartDate As Date
    Private m_StartTime As String
    Private m_CompletionDate As Date
    Private m_CompletionTime As String
    Private m_CompletedByUserID As String
    Private m_Comment As String
    Private m_ResultsSummary As String
    Private m_UpdatedBy As String
    Private m_UpdatedOn As Date
    ''' <summary>
    ''' Date.MinValue equals Nothing for a Date, so an unset DefaultDate and an empty DefaultTime
    ''' make SetFromTaskSettings fall back to the current date and time.
    ''' </summary>
    Private m_DefaultDate As Date = Date.MinValue
    Private m_DefaultTime As String = ""
    ''' <summary>
    ''' Top-level nodes only; deeper levels sit in each node's Children. SetFromTaskSettings clears
    ''' the list and rebuilds it.
    ''' </summary>
    Private m_Nodes As New List(Of TaskNodeData)

    ''' <summary>
    ''' Supplies the OrgID, the PatientID and the active admission's AdmitID that WriteToDatabase
    ''' stores with the task.
    ''' </summary>
    Private _Infant As IInfant
    Public ReadOnly Property Infant As IInfant
        Get
            Return _Infant
        End Get
    End Property
    Public Property TaskID() As Integer
        Get
            Return m_TaskID
        End Get
        Set(ByVal Value As Integer)
            m_TaskID = Value
        End Set
    End Property
    Public Property TaskCodeID() As String
        Get
            Return m_TaskCodeID
        End Get
        Set(ByVal Value As String)
            m_TaskCodeID = Value
        End Set
    End Property
    Public Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal Value As String)
            m_Description = Value
        End Set
    End Property
    Public Property TaskType() As TaskSettings.TypeEnum
        Get
            Return m_TaskType
        End Get
        Set(ByVal Value As TaskSettings.TypeEnum)
            m_TaskType = Value
        End Set
    End Property
    Public Property AllowTimeframe() As Boolean
        Get
            Return m_AllowTimeframe
        End Get
        Set(ByVal Value As Boolean)
            m_AllowTimeframe = Value
        End Set
    End Property
    Public Property SingleResultOnly() As Boolean
        Get
            Return m_SingleResultOnly
        End Get
        Set(ByVal Value As Boolean)
            m_SingleResultOnly = Value
        End Set
    End Property
    Public Property RequiresResult() As Boolean
        Get
            Return m_RequiresResult
        End Get
        Set(ByVal Value As Boolean)
            m_RequiresResult = Value
        End Set
    End Property
    Public Property DischargePlanningTask() As Boolean
        Get
            Return m_DischargePlanningTask
        End Get
        Set(ByVal Value As Boolean)
            m_DischargePlanningTask = Value
        End Set
    End Property
    Public Property StartDate() As Date
        Get
            Return m_StartDate
        End Get
        Set(ByVal Value As Date)
            ' Only the date part is kept; the time of day is dropped. For example,
            ' 03/05/2024 14:30 is stored as 03/05/2024 00:00.
            m_StartDate = Value.Date
        End Set
    End Property
    Public Property StartTime() As String
        Get
            Return m_StartTime
        End Get
        Set(ByVal Value As String)
            m_StartTime = Value
        End Set
    End Property
    Public Property CompletionDate() As Date
        Get
            Return m_CompletionDate
        End Get
        Set(ByVal Value As Date)
            m_CompletionDate = value.Date
        End Set
    End Property
    Public Property CompletionTime() As String
        Get
            Return m_CompletionTime
        End Get
        Set(ByVal Value As String)
            m_CompletionTime = Value
        End Set
    End Property
    Public Property CompletedByUserID() As String
        Get
            Return m_CompletedByUserID
        End Get
        Set(ByVal value As String)
            m_CompletedByUserID = value
        End Set
    End Property
    Public Property Comment() As String
        Get
            Return m_Comment
        End Get
        Set(ByVal Value As String)
            m_Comment = Value
        End Set
    End Property
    Public Property ResultsSummary() As String
        Get
            Return m_ResultsSummary
        End Get
        Set(ByVal Value As String)
            m_ResultsSummary = Value
        End Set
    End Property
    Public Property UpdatedBy() As String
        Get
            Return m_UpdatedBy
        End Get
        Set(ByVal Value As String)
            m_UpdatedBy = Value
        End Set
    End Property
    Public Property UpdatedOn() As Date
        Get
            Return m_UpdatedOn
        End Get
        Set(ByVal Value As Date)
            m_UpdatedOn = Value
        End Set
    End Property
    Public Property DefaultDate() As Date
        Get
            Return m_DefaultDate
        End Get
        Set(ByVal Value As Date)
            Me.m_DefaultDate = value.Date
        End Set
    End Property
    Public Property DefaultTime() As String
        Get
            Return m_DefaultTime
        End Get
        Set(ByVal Value As String)
            m_DefaultTime = value
        End Set
    End Property
    ''' <summary>
    ''' Read from the row or the settings and written back unchanged to the EventFlowsheetEnable
    ''' column.
    ''' </summary>
    Public Property EventFlowsheetEnable() As Boolean

    ''' <summary>
    ''' Returns the live list rather than a copy, so changes made through it are what
    ''' WriteToDatabase saves.
    ''' </summary>
    Public ReadOnly Property Nodes() As List(Of TaskNodeData)
        Get
            Return m_Nodes
        End Get
    End Property

    ''' <summary>
    ''' Creates a blank task with TaskID -1, to be filled by SetFromTaskSettings or through the
    ''' properties.
    ''' </summary>
    Public Sub New(ByVal infant As IInfant)

        _Infant = infant

    End Sub
    ''' <summary>
    ''' Builds the task from one Tasks row and loads its node tree from DvResults. Errors go to
    ''' GenericErrorPrompt and are not rethrown, so the caller may get a partly filled object.
    ''' </summary>
    Public Sub New(ByVal infant As IInfant, ByVal Row As DataRow, ByVal DvResults As DataView)
        Try
            _Infant = infant
            m_TaskID = GenericADO.DbInt(Row("TaskID"))
            m_TaskCodeID = GenericADO.DbStr(Row("TaskCodeID"))
            m_Description = GenericADO.DbStr(Row("TaskDescription"))
            m_AllowTimeframe = GenericADO.DbBool(Row("EnableStartDateTime"))
            m_TaskType = TaskSettings.StringToType(GenericADO.DbStr(Row("TaskType")))
            m_SingleResultOnly = GenericADO.DbBool(Row("SingleResultOnly"))
            m_RequiresResult = GenericADO.DbBool(Row("RequiresResult"))
            m_DischargePlanningTask = GenericADO.DbBool(Row("DischargePlanningTask"))
            ' Assigned through the properties rather than the fields, so only the date part is
            ' kept.
            CompletionDate = GenericADO.DbDate(Row("DataDate"))
            m_CompletionTime = GenericADO.DbStr(Row("DataTime"))
            StartDate = GenericADO.DbDate(Row("StartDate"))
            m_StartTime = GenericADO.DbStr(Row("StartTime"))
            m_CompletedByUserID = GenericADO.DbStr(Row("PerformedByID"))
            m_Comment = GenericADO.DbStr(Row("TaskComments"))
            m_ResultsSummary = GenericADO.DbStr(Row("ResultsSummary"))
            m_UpdatedBy = GenericADO.DbStr(Row("UpdatedBy"))
            m_UpdatedOn = GenericADO.DbDate(Row("UpdatedOn"))

            EventFlowsheetEnable = GenericADO.DbBool(Row("EventFlowsheetEnable"))

            ' Narrows the shared results view to this task's rows, ordered by SortOrder. LoadNodes
            ' relies on that order being depth-first, with each row's TreeDepth.
            DvResults.RowFilter = "TaskID = " & m_TaskID
            DvResults.Sort = "SortOrder"

            ' The same Index is passed ByRef through every recursive LoadNodes call, so each
            ' result row is read exactly once.
            Dim Index As Integer = 0
            LoadNodes(Nodes, DvResults, Index)

            ' Removes the sort and filter again, so the shared view shows all of its rows to later
            ' callers.
            DvResults.Sort = ""
            DvResults.RowFilter = ""
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Re-initialises the task from a template. It clears the nodes, the results summary and the
    ''' performer, but keeps TaskID and Comment. It also keeps any start or completion values that
    ''' are already set where the branch below only fills in blanks.
    ''' </summary>
    Public Sub SetFromTaskSettings(ByVal Task As TaskSettings)
        Try
            m_Nodes.Clear()
            m_ResultsSummary = ""
            m_CompletedByUserID = ""

            ' With no template, every setting is blanked and no nodes are built, and the dates and
            ' times are not touched.
            If Task Is Nothing Then
                m_TaskCodeID = ""
                m_Description = ""
                m_TaskType = TaskSettings.TypeEnum.Invalid
                m_AllowTimeframe = False
                m_SingleResultOnly = False
                m_RequiresResult = False
                m_DischargePlanningTask = False
                Me.EventFlowsheetEnable = False
            Else
                m_TaskCodeID = Task.TaskCodeID
                m_Description = Task.Description
                m_TaskType = Task.Type
                m_AllowTimeframe = Task.AllowTimeframe
                m_SingleResultOnly = Task.SingleResultOnly
                m_RequiresResult = Task.RequiresResult
                m_DischargePlanningTask = Task.DischargePlanningTask
                Me.EventFlowsheetEnable = Task.EventFlowsheetEnable

                Dim CurrentDateTime, DefaultedDate As Date
                Dim DefaultedTime As String

                CurrentDateTime = ModTask.GetCurrentDateTime()

                ' True when DefaultDate was never set (Date.MinValue), so today's date is used
                ' instead.
                If Me.DefaultDate = Nothing Then
                    DefaultedDate = ModTask.GetDateComponent(CurrentDateTime)
                Else
                    DefaultedDate = Me.DefaultDate
                End If

                If String.IsNullOrEmpty(Me.DefaultTime) Then
                    DefaultedTime = ModTask.GetTimeComponent(CurrentDateTime)
                Else
                    DefaultedTime = Me.DefaultTime
                End If

                ' With a timeframe, only the start values are defaulted. Without one, the start is
                ' cleared, the completion is defaulted and the current user is recorded as
                ' performer. For example, with AllowTimeframe False and no defaults set, an empty
                ' completion becomes the current date and time and the start stays blank.
                If m_AllowTimeframe Then
                    If m_StartDate = Nothing Then m_StartDate = DefaultedDate
                    If m_StartTime = "" Then m_StartTime = DefaultedTime

                    'eliminate default completion date/time when start date/time (allowtimeframe) is set
                    m_CompletionDate = Nothing
                    m_CompletionTime = ""
                Else
                    m_StartDate = Nothing
                    m_StartTime = ""
                    If m_CompletionDate = Nothing Then m_CompletionDate = DefaultedDate
                    If m_CompletionTime = "" Then m_CompletionTime = DefaultedTime
                    m_CompletedByUserID = ModTask.CurrentUserID
                End If

                For Each Node As TaskNodeSettings In Task.Nodes
                    ' The third argument is True only for ScoreTree tasks.
                    m_Nodes.Add(New TaskNodeData(Me, Node, Task.Type = TaskSettings.TypeEnum.ScoreTree))
                Next

                ' Runs only after the whole tree is built, so that each top-level node records its
                ' children's positions as loaded.
                For Each Node As TaskNodeData In m_Nodes
                    Node.SetChildrenOriginalPositions()
                Next
            End If
        Catch ex As Exception

            GenericErrorPrompt(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Saves the task row and its node results in one transaction and returns OK or the first
    ''' database error code. RowIndex receives the saved row's position in DvTasks. Any other
    ''' exception is rolled back and shown through GenericErrorPrompt, and the function then ends
    ''' with no explicit return value.
    ''' </summary>
    Public Function WriteToDatabase(ByVal User As String, ByVal DaTasks As Common.DbDataAdapter, ByVal DvTasks As DataView, ByVal DaResults As Common.DbDataAdapter, ByVal DvResults As DataView, ByVal DoAudit As Boolean, ByVal FulfillReminder As mdlReminder, ByRef RowIndex As Integer) As ModTask.DbErrorEnum
        Dim Trans As IDbTransaction = Nothing
        Dim AuditChg As String = ""
        Try
            ' Finds the task's existing row by TaskID; an unsaved task (ID -1) finds none, so a
            ' new row is added.
            DvTasks.RowFilter = "TaskID = " & m_TaskID
            Dim IsNewRow As Boolean
            Dim DrvTasks As DataRowView
            If DvTasks.Count = 0 Then
                DrvTasks = DvTasks.AddNew()
                IsNewRow = True
            Else
                DrvTasks = DvTasks(0)
                IsNewRow = False
            End If
            DvTasks.RowFilter = ""

            ' A detached copy of the row's values before any edit. AuditChangeNNM compares it with
            ' the edited row.
            Dim OrigRow As DataRow = DvTasks.Table.NewRow()
            For Index As Integer = 0 To DvTasks.Table.Columns.Count - 1
                OrigRow(Index) = DrvTasks(Index)
            Next

            ' The new ID must exist before the row is filled, because node rows and audit entries
            ' are keyed on it.
            If m_TaskID = -1 Then m_TaskID = ModTask.GetNewMaxID("Tasks", "TaskID")

            'without a timeframe the start date/time is the completion date/time
            If Not m_AllowTimeframe Then
                m_StartDate = m_CompletionDate
                m_StartTime = m_CompletionTime
            End If

            ' Records whether the stored DataDate was blank before this save. Together with
            ' IsNewRow, it decides below whether the reminder and the event fire.
            Dim DataDateIsBlankPrev As Boolean = Date.Compare(GenericADO.DbDate(DrvTasks("DataDate")), Nothing) = 0

            DrvTasks("TaskID") = m_TaskID
            DrvTasks("OrgID") = Infant.OrgID
            DrvTasks("PatientID") = Infant.PatientID
            DrvTasks("AdmitID") = Infant.ActiveAdmission.AdmitID
            DrvTasks("TaskCodeID") = m_TaskCodeID
            DrvTasks("TaskType") = TaskSettings.TypeToString(m_TaskType)
            DrvTasks("TaskDescription") = m_Description
            DrvTasks("EnableStartDateTime") = m_AllowTimeframe
            DrvTasks("SingleResultOnly") = m_SingleResultOnly
            DrvTasks("RequiresResult") = m_RequiresResult
            DrvTasks("DischargePlanningTask") = m_DischargePlanningTask
            DrvTasks("DataDate") = ModTask.ConvertDateToDbFormat(m_CompletionDate)
            DrvTasks("DataTime") = ModTask.ConvertTimeToDbFormat(m_CompletionTime)
            DrvTasks("StartDate") = ModTask.ConvertDateToDbFormat(m_StartDate)
            DrvTasks("StartTime") = ModTask.ConvertTimeToDbFormat(m_StartTime)
            DrvTasks("PerformedByID") = m_CompletedByUserID
            DrvTasks("TaskComments") = m_Comment
            DrvTasks("EventFlowsheetEnable") = EventFlowsheetEnable

            ' Rebuilt on every save. For a ChecklistTree, it is the captions of the checked
            ' top-level nodes joined by ", ". For example, if A and C of A, B, C are checked, it
            ' is "A, C". For other types it stays blank.
            m_ResultsSummary = ""

            Select Case TaskType
                Case TaskSettings.TypeEnum.ChecklistTree
                    For Each Node As TaskNodeData In Nodes
                        If Node.Checked Then
                            If m_ResultsSummary <> "" Then m_ResultsSummary &= ", "
                            m_ResultsSummary &= Node.Caption
                        End If
                    Next
            End Select
            DrvTasks("ResultsSummary") = m_ResultsSummary

            m_UpdatedBy = User
            DrvTasks("UpdatedBy") = m_UpdatedBy
            m_UpdatedOn = ModTask.GetCurrentDateTime
            DrvTasks("UpdatedOn") = ConvertDateToDbFormat(m_UpdatedOn)

            ' For a ScoreTree, the first top-level node's CurrentScore is stored as the task's
            ' total.
            If TaskType = TaskSettings.TypeEnum.ScoreTree AndAlso m_Nodes.Count > 0 Then
                DrvTasks("TotalScore") = m_Nodes.Item(0).CurrentScore
            End If

            ' The transaction starts before the audit step, so audit writes that take Trans join
            ' the same unit of work.
            Trans = ICLADO.CnBeginTransaction()


            ' Audit only runs for the appNNM application. Score trees get no per-node strings. For
            ' other types, each node contributes a change string when the row already exists, or
            ' an insert string when it is new.
            If DoAudit Then
                Select Case CurrentApplication
                    Case GarvefenAppsEnum.appNNM
                        If TaskType <> TaskSettings.TypeEnum.ScoreTree Then
                            For Each node As TaskNodeData In m_Nodes
                                If Not IsNewRow Then
                                    AuditChg &= node.GenerateNNMAuditChangeString(DvResults, TaskType)
                                Else
                                    AuditChg &= AuditInsertNodeNNM(TaskType, node)
                                End If
                            Next
                        End If

                        ' Only existing rows are compared here; new rows are audited after their
                        ' nodes are saved.
                        If Not IsNewRow Then
                            Call AuditChangeNNM(OrigRow, DrvTasks, "Tasks", Infant.PatientID, New String() {"OrgID", "PatientID", "TaskID"}, New String() {"VerifiedBy", "VerifiedOn"}, Trans, AuditChg)
                        End If
                End Select
            End If

            ' Ends the edit on the row view, so the task row is final before the adapter writes
            ' it.
            DrvTasks.EndEdit()

            ' The adapter joins the transaction only for this update and is detached again on
            ' every exit path below.
            Call ModTask.SetDataAdapterTransaction(DaTasks, Trans)

            Try
                If IsNewRow Then
                    ' A failed insert rolls back and returns its error code before any node is
                    ' written.
                    Dim DbError As ModTask.DbErrorEnum = ModTask.TryUpdateNewRow(DrvTasks, "TaskID", DvTasks, DaTasks)
                    If DbError <> ModTask.DbErrorEnum.OK Then
                        Call ModTask.SetDataAdapterTransaction(DaTasks, Nothing)
                        If Trans IsNot Nothing Then
                            Trans.Rollback()
                            Trans = Nothing
                        End If
                        Return DbError
                    End If
                Else
                    Dim DbError As ModTask.DbErrorEnum = ModTask.TryUpdateDataAdapter(DvTasks, DaTasks)
                    If DbError <> ModTask.DbErrorEnum.OK Then
                        Call ModTask.SetDataAdapterTransaction(DaTasks, Nothing)
                        If Trans IsNot Nothing Then
                            If Trans IsNot Nothing Then
                                Trans.Rollback()
                                Trans = Nothing
                            End If
                        End If
                        Return DbError
                    End If
                End If
            Catch ex As Exception
                Call ModTask.SetDataAdapterTransaction(DaTasks, Nothing)
                If Trans IsNot Nothing Then
                    Trans.Rollback()
                    Trans = Nothing
                End If
                ' Rethrows to the outer Catch, which shows the error; Trans is already Nothing, so
                ' it is not rolled back twice.
                Throw
            End Try
            Call ModTask.SetDataAdapterTransaction(DaTasks, Nothing)

            ' Node rows are keyed on the TaskID that the row holds after the update.
            m_TaskID = GenericADO.DbInt(DrvTasks("TaskID"))

            Call ModTask.SetDataAdapterTransaction(DaResults, Trans)
            ' SortOrder starts at 0 and goes to each top-level node in list order.
            Dim SortOrder As Integer = 0
            Try
                For Each Node As TaskNodeData In Nodes
                    ' Any node failure rolls back the task row too, so the task and its results
                    ' are saved together or not at all.
                    Dim DbError As ModTask.DbErrorEnum = Node.WriteToDatabase(Infant.OrgID, m_TaskID, DaResults, DvResults, SortOrder, 0, Infant.PatientID)
                    If DbError <> ModTask.DbErrorEnum.OK Then
                        Call ModTask.SetDataAdapterTransaction(DaResults, Nothing)
                        If Trans IsNot Nothing Then
                            Trans.Rollback()
                            Trans = Nothing
                        End If
                        Return DbError
                    End If
                Next
            Catch ex As Exception
                Call ModTask.SetDataAdapterTransaction(DaResults, Nothing)
                If Trans IsNot Nothing Then
                    Trans.Rollback()
                    Trans = Nothing
                End If
                Throw
            End Try

            ' A new task is audited only after its node rows are saved, so the audit can read them
            ' from DvResults.
            If IsNewRow Then
                Call ModTask.AuditInsertNNM(TaskType, TaskID, DrvTasks, DvResults, "Tasks", Infant.PatientID, New String() {"OrgID", "PatientID", "TaskID"}, New String() {"UpdatedOn", "UpdatedBy", "VerifiedBy", "VerifiedOn"}, Trans, AuditChg)
            End If

            ' Fires only when a completion date is set for the first time, meaning the task is new
            ' or its stored DataDate was blank. For example, an existing task with a blank
            ' DataDate that now gets a completion date fires. Saving an already completed task
            ' again does not.
            If (IsNewRow OrElse DataDateIsBlankPrev) AndAlso Date.Compare(Me.CompletionDate, Nothing) <> 0 Then
                If FulfillReminder IsNot Nothing AndAlso Not ReminderFulfillment.FulfillReminder(FulfillReminder, Nothing, User, Me.CompletionDate, Me.CompletionTime, "Tasks", "TaskID", Me.TaskID) Then
                    ' A concurrency conflict rolls back and returns ConcurrencyProblem. Any other
                    ' failure throws, and the outer Catch rolls back.
                    If FulfillReminder.Err.ConcurrencyProblem Then
                        If Trans IsNot Nothing Then
                            Trans.Rollback()
                        End If
                        Return DbErrorEnum.ConcurrencyProblem
                    Else
                        Throw New Exception("Fulfilling a reminder did not succeed: " & FulfillReminder.Err.Description)
                    End If
                End If
                ' Raises a "general" event for the infant, with the combined completion date and
                ' time and the task ID as text.
                Process_Event(Infant,"general",NDDateTime.CombineDateAndTime(Me.CompletionDate, Me.CompletionTime),Me.TaskID.ToString())
            End If

            Call ModTask.SetDataAdapterTransaction(DaResults, Nothing)

            'commit the changes to the database
            Trans.Commit()

            'update UI
            RowIndex = DirectCast(DvTasks, IList).IndexOf(DrvTasks)

            'set original data in this object in case writing failed because of concurrency problem so user can select
            'newly added node(s) in UI
            For Each Node As TaskNodeData In m_Nodes
                Node.SetChildrenOriginalPositions()
            Next

            Return DbErrorEnum.OK
        Catch ex As Exception
            If Trans IsNot Nothing Then
                Trans.Rollback()
                Trans = Nothing
            End If
            GenericErrorPrompt(ex)
        End Try
    End Function
    ''' <summary>
    ''' Turns depth-first result rows into a tree by TreeDepth. Rows at Depth become siblings in
    ''' ParentChildren. A following deeper row starts a recursive call into the last node's Children
    ''' at that depth. A shallower row ends the call, leaving Index on that row for the caller. For
    ''' example, depths 0, 1, 1, 0 give A with children B and C, then D as a sibling of A.
    ''' </summary>
    Private Sub LoadNodes(ByVal ParentChildren As List(Of TaskNodeData), ByVal DvResults As DataView, ByRef Index As Integer, Optional ByVal Depth As Integer = 0)
        Try
            While Index < DvResults.Count
                Dim DrvResults As DataRowView = DvResults(Index)
                Dim Node As New TaskNodeData(Me, DrvResults)
                ParentChildren.Add(Node)

                Index += 1
                If Index < DvResults.Count Then
                    DrvResults = DvResults(Index)
                    If GenericADO.DbInt(DrvResults("TreeDepth")) > Depth Then
                        LoadNodes(Node.Children, DvResults, Index, GenericADO.DbInt(DrvResults("TreeDepth")))
                        ' Rereads the row the recursion stopped on, so the check below looks at
                        ' the first row not yet consumed.
                        If Index < DvResults.Count Then DrvResults = DvResults(Index)
                    End If
                End If

                ' When the view is exhausted, DrvResults is still the last row read, and the While
                ' condition ends the loop anyway.
                If GenericADO.DbInt(DrvResults("TreeDepth")) < Depth Then Exit Sub
            End While

            'set original data in this object in case writing failed because of concurrency problem so user can select
            'newly added node(s) in UI
            For Each Node As TaskNodeData In m_Nodes
                Node.SetChildrenOriginalPositions()
            Next
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub
End Class
End Namespace
