' Holds the settings of one task code (its type, flags, reminder hours, audit stamps and a tree of
' result nodes) and moves them between database rows, an XML file and the TaskCodes and
' TaskResultCodes tables. The row constructors read the task columns, then load the task's result
' codes ordered by SortOrder and turn each top-level code into a TaskNodeSettings, giving it the
' whole result table. WriteToDatabase rejects the save when the stored UpdatedOn differs from the
' one held here, writes the TaskCodes row, and can audit the old and new trees. It then has each
' node write itself and deletes any result code whose ID was not collected. RemindHoursBefore uses
' -1 in memory for a NULL column, and most methods pass exceptions to GenericErrorPrompt instead
' of letting them reach the caller.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Web
Imports System.Xml
Imports System.Data.Common

Namespace NNM.ChecklistTool
''' <summary>
''' ComVisible(False) keeps this class out of COM type libraries even if the assembly is exposed to
''' COM.
''' </summary>
<ComVisible(False)> Public Class TaskSettings
    ''' <summary>
    ''' Used as the error text for a file that fails to load, a wrong root element and every
    ''' required element that ImportFromXML reads.
    ''' </summary>
    Public Const InvalidXmlMsg As String = "Invalid General Task file."
    ''' <summary>
    ''' Leaves every field at its declared default (Active True, RemindHoursBefore -1, empty node
    ''' list), which is the state ImportFromXML expects to fill.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Sets only code, description and type; all flags keep their field defaults and the node list
    ''' starts empty.
    ''' </summary>
    Public Sub New(ByVal NID As String, ByVal NName As String, ByVal NType As TypeEnum)
        m_TaskCodeID = NID
        m_Description = NName
        m_Type = NType
    End Sub

    ''' <summary>
    ''' Copies every scalar field and builds a new TaskNodeSettings from each source node into this
    ''' instance's own list, so adding or removing nodes on the copy does not change the source's
    ''' list.
    ''' </summary>
    Public Sub New(o As TaskSettings)
        Try
            m_TaskCodeID = o.m_TaskCodeID
            m_Description = o.m_Description
            m_Type = o.m_Type
            m_AllowTimeframe = o.m_AllowTimeframe
            m_SingleResultOnly = o.m_SingleResultOnly
            m_DischargePlanningTask = o.m_DischargePlanningTask
            m_EventFlowsheetEnable = o.m_EventFlowsheetEnable
            m_RequiresResult = o.m_RequiresResult
            m_SystemUse = o.m_SystemUse
            m_AllowAfterDischarge = o.m_AllowAfterDischarge
            m_Active = o.m_Active
            m_TriggerWarning = o.m_TriggerWarning
            m_UpdatedBy = o.m_UpdatedBy
            m_UpdatedOn = o.m_UpdatedOn
            m_RemindHoursBefore = o.m_RemindHoursBefore
            m_IncludeOnScoreSummary = o.m_IncludeOnScoreSummary

            'm_Nodes is class level variable, no need to declare again
            For Each o1 As TaskNodeSettings In o.m_Nodes
                m_Nodes.Add(New TaskNodeSettings(o1))
            Next
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub

    ''' <summary>
    ''' An unknown TaskType text throws here; the catch reports it and the object is left with type
    ''' Invalid and the remaining fields at their defaults.
    ''' </summary>
    Public Sub New(ByVal Dr As DataRow)
        Try
            m_TaskCodeID = DbStr(Dr("TaskCodeID"))
            m_Description = DbStr(Dr("TaskDescription"))
            m_Type = StringToType(DbStr(Dr("TaskType")))
            If m_Type = TypeEnum.Invalid Then
                Throw New Exception("Invalid Type in TaskSettings.New")
            End If
            m_AllowTimeframe = DbBool(Dr("EnableStartDateTime"))
            m_DischargePlanningTask = DbBool(Dr("DischargePlanningTask"))
            m_SingleResultOnly = DbBool(Dr("SingleResultOnly"))
            m_RequiresResult = DbBool(Dr("RequiresResult"))
            m_SystemUse = DbBool(Dr("SystemUse"))
            m_AllowAfterDischarge = DbBool(Dr("AllowAfterDischarge"))
            m_Active = DbBool(Dr("Active"))
            m_TriggerWarning = DbBool(Dr("TriggerWarning"))
            ' A NULL column becomes -1, and WriteToDatabase turns -1 back into NULL, so the value
            ' survives a load and save unchanged.
            If IsDBNull(Dr("RemindHoursBefore")) Then
                m_RemindHoursBefore = -1
            Else
                m_RemindHoursBefore = DbInt(Dr("RemindHoursBefore"))
            End If


            m_UpdatedBy = DbStr(Dr("UpdatedBy"))
            m_UpdatedOn = DbDate(Dr("UpdatedOn"))

            m_IncludeOnScoreSummary = DbBool(Dr("IncludeOnScoreSummary"))
            m_EventFlowsheetEnable = DbBool(Dr("EventFlowsheetEnable"))

            Dim da As DbDataAdapter = Nothing

            Dim ds As New DataSet
            ' Loads all result codes of this task, parents and children alike, in SortOrder, so
            ' sibling order in the tree follows that column.
            CreateDaAndFillDs(da, "SELECT * FROM TaskResultCodes WHERE TaskCodeID = " & SQLStr(m_TaskCodeID) & " ORDER BY SortOrder", DaCommands.dacNone, False, ds, "TaskResultCodes")

            Dim dv As New DataView(ds.Tables(0))
            ' Only codes with no parent are added directly to Nodes; a row whose ParentResultCode
            ' is set is not added here, and the full table passed alongside is what the node
            ' constructor has to find it in.
            dv.RowFilter = "ParentResultCode IS NULL"
            For i As Integer = 0 To dv.Count - 1
                Nodes.Add(New TaskNodeSettings(dv(i).Row, ds.Tables(0)))
            Next

        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same loading steps as the DataRow overload, reading the task columns through a DataRowView
    ''' instead.
    ''' </summary>
    Public Sub New(ByVal Dr As DataRowView)
        Try
            m_TaskCodeID = DbStr(Dr("TaskCodeID"))
            m_Description = DbStr(Dr("TaskDescription"))
            m_Type = StringToType(DbStr(Dr("TaskType")))
            If m_Type = TypeEnum.Invalid Then
                Throw New Exception("Invalid Type in TaskSettings.New")
            End If
            m_AllowTimeframe = DbBool(Dr("EnableStartDateTime"))
            m_DischargePlanningTask = DbBool(Dr("DischargePlanningTask"))
            m_SingleResultOnly = DbBool(Dr("SingleResultOnly"))
            m_RequiresResult = DbBool(Dr("RequiresResult"))
            m_SystemUse = DbBool(Dr("SystemUse"))
            m_AllowAfterDischarge = DbBool(Dr("AllowAfterDischarge"))
            m_Active = DbBool(Dr("Active"))
            m_TriggerWarning = DbBool(Dr("TriggerWarning"))
            If IsDBNull(Dr("RemindHoursBefore")) Then
                m_RemindHoursBefore = -1
            Else
                m_RemindHoursBefore = DbInt(Dr("RemindHoursBefore"))
            End If


            m_UpdatedBy = DbStr(Dr("UpdatedBy"))
            m_UpdatedOn = DbDate(Dr("UpdatedOn"))

            m_IncludeOnScoreSummary = DbBool(Dr("IncludeOnScoreSummary"))
            m_EventFlowsheetEnable = DbBool(Dr("EventFlowsheetEnable"))

            Dim da As DbDataAdapter = Nothing

            Dim ds As New DataSet
            CreateDaAndFillDs(da, "SELECT * FROM TaskResultCodes WHERE TaskCodeID = " & SQLStr(m_TaskCodeID) & " ORDER BY SortOrder", DaCommands.dacNone, False, ds, "TaskResultCodes")

            Dim dv As New DataView(ds.Tables(0))
            dv.RowFilter = "ParentResultCode IS NULL"
            For i As Integer = 0 To dv.Count - 1
                Nodes.Add(New TaskNodeSettings(dv(i).Row, ds.Tables(0)))
            Next

        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the DataRowView overload, except that the result-code query runs on the given
    ''' transaction, so it takes part in the caller's open transaction.
    ''' </summary>
    Public Sub New(ByVal Dr As DataRowView, ByVal trans As IDbTransaction)
        Try
            m_TaskCodeID = DbStr(Dr("TaskCodeID"))
            m_Description = DbStr(Dr("TaskDescription"))
            m_Type = StringToType(DbStr(Dr("TaskType")))
            If m_Type = TypeEnum.Invalid Then
                Throw New Exception("Invalid Type in TaskSettings.New")
            End If
            m_AllowTimeframe = DbBool(Dr("EnableStartDateTime"))
            m_DischargePlanningTask = DbBool(Dr("DischargePlanningTask"))
            m_SingleResultOnly = DbBool(Dr("SingleResultOnly"))
            m_RequiresResult = DbBool(Dr("RequiresResult"))
            m_SystemUse = DbBool(Dr("SystemUse"))
            m_AllowAfterDischarge = DbBool(Dr("AllowAfterDischarge"))
            m_Active = DbBool(Dr("Active"))
            m_TriggerWarning = DbBool(Dr("TriggerWarning"))
            If IsDBNull(Dr("RemindHoursBefore")) Then
                m_RemindHoursBefore = -1
            Else
                m_RemindHoursBefore = DbInt(Dr("RemindHoursBefore"))
            End If

            m_UpdatedBy = DbStr(Dr("UpdatedBy"))
            m_UpdatedOn = DbDate(Dr("UpdatedOn"))

            m_IncludeOnScoreSummary = DbBool(Dr("IncludeOnScoreSummary"))
            m_EventFlowsheetEnable = DbBool(Dr("EventFlowsheetEnable"))

            Dim da As DbDataAdapter = Nothing

            Dim ds As New DataSet
            ' Passing trans lets the read see rows the caller wrote earlier in the same
            ' transaction.
            CreateDaAndFillDs(da, "SELECT * FROM TaskResultCodes WHERE TaskCodeID = " & SQLStr(m_TaskCodeID) & " ORDER BY SortOrder", DaCommands.dacNone, False, ds, "TaskResultCodes", trans)

            Dim dv As New DataView(ds.Tables(0))
            dv.RowFilter = "ParentResultCode IS NULL"
            For i As Integer = 0 To dv.Count - 1
                Nodes.Add(New TaskNodeSettings(dv(i).Row, ds.Tables(0)))
            Next

        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Takes result rows from the caller instead of querying; every row in the view is added as a
    ''' root node, so any filtering by task or by parent must already be applied to the view.
    ''' </summary>
    Public Sub New(ByVal Dr As DataRow, ByVal dvResults As DataView)
        Try
            m_TaskCodeID = DbStr(Dr("TaskCodeID"))
            m_Description = DbStr(Dr("TaskDescription"))
            m_Type = StringToType(DbStr(Dr("TaskType")))
            If m_Type = TypeEnum.Invalid Then
                Throw New Exception("Invalid Type in TaskSettings.New")
            End If
            m_AllowTimeframe = DbBool(Dr("EnableStartDateTime"))
            m_DischargePlanningTask = DbBool(Dr("DischargePlanningTask"))
            m_SingleResultOnly = DbBool(Dr("SingleResultOnly"))
            m_RequiresResult = DbBool(Dr("RequiresResult"))
            m_SystemUse = DbBool(Dr("SystemUse"))
            m_AllowAfterDischarge = DbBool(Dr("AllowAfterDischarge"))
            m_Active = DbBool(Dr("Active"))
            m_TriggerWarning = DbBool(Dr("TriggerWarning"))
            If IsDBNull(Dr("RemindHoursBefore")) Then
                m_RemindHoursBefore = -1
            Else
                m_RemindHoursBefore = DbInt(Dr("RemindHoursBefore"))
            End If


            m_UpdatedBy = DbStr(Dr("UpdatedBy"))
            m_UpdatedOn = DbDate(Dr("UpdatedOn"))

            m_IncludeOnScoreSummary = DbBool(Dr("IncludeOnScoreSummary"))
            m_EventFlowsheetEnable = DbBool(Dr("EventFlowsheetEnable"))

            For i As Integer = 0 To dvResults.Count - 1
                ' dvResults.Table is the whole underlying table, not just the filtered rows, so
                ' each node can still look up children that the view's filter hides.
                Nodes.Add(New TaskNodeSettings(dvResults(i).Row, dvResults.Table))
            Next

        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Writes one Task root element with a child element per field and a Nodes container to which
    ''' each root node appends its own XML; the element names must match what ImportFromXML reads,
    ''' and an existing file at Path is overwritten.
    ''' </summary>
    Sub ExportToXML(ByVal Path As String)
        Dim doc As XmlDocument
        Dim XmlMain As XmlNode
        Dim XmlNodes As XmlNode

        Try

            doc = New XmlDocument
            XmlMain = doc.CreateElement("Task")
            doc.AppendChild(XmlMain)

            AddXMLTextNode(doc, XmlMain, "Code", m_TaskCodeID)
            AddXMLTextNode(doc, XmlMain, "Description", m_Description)
            AddXMLTextNode(doc, XmlMain, "TaskType", TypeString)
            AddXmlBooleanNode(doc, XmlMain, "AllowTimeframe", m_AllowTimeframe)
            AddXmlBooleanNode(doc, XmlMain, "DischargePlanningTask", m_DischargePlanningTask)
            AddXmlBooleanNode(doc, XmlMain, "SystemUse", m_SystemUse)
            AddXmlBooleanNode(doc, XmlMain, "AllowAfterDischarge", m_AllowAfterDischarge)
            AddXmlBooleanNode(doc, XmlMain, "Active", m_Active)
            AddXmlBooleanNode(doc, XmlMain, "TriggerWarning", m_TriggerWarning)
            AddXmlBooleanNode(doc, XmlMain, "SingleResultOnly", m_SingleResultOnly)
            AddXmlBooleanNode(doc, XmlMain, "RequiresResult", m_RequiresResult)
            AddXmlBooleanNode(doc, XmlMain, "IncludeOnScoreSummary", m_IncludeOnScoreSummary)
            ' Written as plain text, including -1, so reading it back with CInt restores the NULL
            ' marker.
            AddXMLTextNode(doc, XmlMain, "RemindHoursBefore", CStr(m_RemindHoursBefore))

            XmlNodes = doc.CreateElement("Nodes")
            For Each Node As TaskNodeSettings In m_Nodes
                ' Nodes are written in list order, so the import rebuilds them in the same order
                ' and a later save assigns the same SortOrder values.
                Node.ExportToXML(doc, XmlNodes)
            Next
            XmlMain.AppendChild(XmlNodes)

            doc.Save(Path)
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills this instance from a file; nodes are appended to the existing list without clearing
    ''' it, so it is meant for a freshly built instance.
    ''' </summary>
    Sub ImportFromXML(ByVal Path As String)
        Dim doc As XmlDocument
        Dim XmlMain As XmlNode
        Dim XmlNodes As XmlNode
        Dim InsertSql As String

        Try
            doc = New XmlDocument
            ' With no resolver, loading does not fetch external DTDs or entities that the file
            ' refers to.
            doc.XmlResolver = Nothing
            Try
                doc.Load(Path)
            Catch ex As Exception
                ' Any load failure is replaced by the single InvalidXmlMsg text, so the caller
                ' sees the same message whatever the parse error was.
                Throw New Exception(InvalidXmlMsg)
            End Try

            XmlMain = doc.FirstChild
            ' The document's first child node must be an element named Task; anything else is
            ' rejected as an invalid file.
            If XmlMain.Name <> "Task" Then
                Throw New Exception(InvalidXmlMsg)
            End If

            m_TaskCodeID = GetStringFromXmlElement(XmlMain, "Code", InvalidXmlMsg)
            m_Description = GetStringFromXmlElement(XmlMain, "Description", InvalidXmlMsg)
            ' Unlike the row constructors, an unknown type text does not throw here; m_Type simply
            ' becomes Invalid.
            m_Type = StringToType(GetStringFromXmlElement(XmlMain, "TaskType", InvalidXmlMsg))
            m_AllowTimeframe = GetBooleanFromXmlElement(XmlMain, "AllowTimeframe", InvalidXmlMsg)
            m_DischargePlanningTask = GetBooleanFromXmlElement(XmlMain, "DischargePlanningTask", InvalidXmlMsg)
            m_SystemUse = GetBooleanFromXmlElement(XmlMain, "SystemUse", InvalidXmlMsg)
            m_AllowAfterDischarge = GetBooleanFromXmlElement(XmlMain, "AllowAfterDischarge", InvalidXmlMsg)
            m_Active = GetBooleanFromXmlElement(XmlMain, "Active", InvalidXmlMsg)
            m_TriggerWarning = GetBooleanFromXmlElement(XmlMain, "TriggerWarning", InvalidXmlMsg)
            m_SingleResultOnly = GetBooleanFromXmlElement(XmlMain, "SingleResultOnly", InvalidXmlMsg)
            m_RequiresResult = GetBooleanFromXmlElement(XmlMain, "RequiresResult", InvalidXmlMsg)
            m_IncludeOnScoreSummary = GetBooleanFromXmlElement(XmlMain, "IncludeOnScoreSummary", InvalidXmlMsg)
            'Below is New Logic to automatically configure Notelines for General Tasks
            Try
                ' IncludeOnNote and SummarizeOnNote are optional: when either element is missing,
                ' the helper's exception lands in the empty catch and no outline row is inserted.
                ' When both are present, SummarizeOnNote picks one of the two fixed value lists.
                If GetBooleanFromXmlElement(XmlMain, "IncludeOnNote", "Include On Note Not Found") Then
                    If GetBooleanFromXmlElement(XmlMain, "SummarizeOnNote", "Summarize On Note Not Found") Then
                        InsertSql = "Insert Into TaskCodeOutlines Values(" & SQLStr(m_TaskCodeID) & ", 'GENREMS', 1, 0, 0, 1, 'Garvefen', dbo.ISOGetDate())"
                    Else
                        InsertSql = "Insert Into TaskCodeOutlines Values(" & SQLStr(m_TaskCodeID) & ", 'GENREMS', 1, 0, 2, 0, 'Garvefen', dbo.ISOGetDate())"
                    End If
                    ' This insert goes to the database at once during import, before the task
                    ' itself is saved by WriteToDatabase.
                    ExecNonQuery(InsertSql)
                End If
            Catch ex As Exception

            End Try
            Try
                ' Runs independently of the block above, so a discharge planning task that also
                ' includes IncludeOnNote gets two outline rows, one per literal code.
                If m_DischargePlanningTask = True Then
                    If GetBooleanFromXmlElement(XmlMain, "SummarizeOnNote", "Summarize On Note Not Found") Then
                        InsertSql = "Insert Into TaskCodeOutlines Values(" & SQLStr(m_TaskCodeID) & ", 'DISTASKS', 0, 0, 0, 1, 'Garvefen', dbo.ISOGetDate())"
                    Else
                        InsertSql = "Insert Into TaskCodeOutlines Values(" & SQLStr(m_TaskCodeID) & ", 'DISTASKS', 0, 0, 3, 0, 'Garvefen', dbo.ISOGetDate())"
                    End If
                    ExecNonQuery(InsertSql)
                End If
            Catch ex As Exception

            End Try

            ' Non-numeric text makes CInt throw; the outer catch reports it, but any outline rows
            ' inserted above are already in the database.
            m_RemindHoursBefore = CInt(GetStringFromXmlElement(XmlMain, "RemindHoursBefore", InvalidXmlMsg))

            ' The Nodes element may be missing, which leaves the list as it was; otherwise each
            ' child node becomes a new TaskNodeSettings in document order.
            XmlNodes = XmlMain.Item("Nodes")
            If XmlNodes IsNot Nothing Then
                For Each Node As XmlNode In XmlNodes.ChildNodes
                    Dim NewNode As New TaskNodeSettings
                    NewNode.ImportFromXML(Node)
                    m_Nodes.Add(NewNode)
                Next
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Invalid only comes from StringToType for unrecognised text; TypeToString throws for it, so
    ''' an Invalid task cannot be saved or exported.
    ''' </summary>
    Enum TypeEnum
        Invalid = -1
        SingleTask = 0
        ScoreTree = 1
        ChecklistTree = 2
    End Enum

    Private m_TaskCodeID As String
    Private m_Description As String
    Private m_Type As TypeEnum
    ''' <summary>
    ''' Stored in the EnableStartDateTime column, not under a column of the same name.
    ''' </summary>
    Private m_AllowTimeframe As Boolean = False

    Private m_DischargePlanningTask As Boolean = False
    ''' <summary>
    ''' Created with the instance, and the Nodes property hands out this same list.
    ''' </summary>
    Private m_Nodes As New List(Of TaskNodeSettings)
    Private m_SystemUse As Boolean = False
    Private m_AllowAfterDischarge As Boolean = False
    ''' <summary>
    ''' New tasks start active; all other flags start False.
    ''' </summary>
    Private m_Active As Boolean = True
    Private m_TriggerWarning As Boolean = False
    Private m_UpdatedBy As String
    ''' <summary>
    ''' Holds the UpdatedOn value last read from or written to the database; WriteToDatabase
    ''' compares it with the stored value to detect another user's save.
    ''' </summary>
    Private m_UpdatedOn As Date
    ''' <summary>
    ''' -1 stands for a NULL RemindHoursBefore column.
    ''' </summary>
    Private m_RemindHoursBefore As Integer = -1
    Private m_IncludeOnScoreSummary As Boolean = False
    ''' <summary>
    ''' Has no initializer, so it takes Boolean's default of False; unlike most fields it is neither
    ''' exported nor imported as XML.
    ''' </summary>
    Private m_EventFlowsheetEnable As Boolean
    Private m_SingleResultOnly As Boolean = False
    Private m_RequiresResult As Boolean = False

    ''' <summary>
    ''' Category groups the property in a property grid; TaskSettingsType is a custom attribute
    ''' applied alongside it.
    ''' </summary>
    <Category("Settings")> <TaskSettingsType("All")> _
    Public Property TaskCodeID() As String
        Get
            Return m_TaskCodeID
        End Get
        Set(ByVal value As String)
            m_TaskCodeID = value
        End Set
    End Property

    <Category("Settings")> <TaskSettingsType("All")> _
    Public Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal value As String)
            m_Description = value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from a property grid, so the type is set only through code, a constructor or an
    ''' import.
    ''' </summary>
    <Browsable(False)> _
    Public Property Type() As TypeEnum
        Get
            Return m_Type
        End Get
        Set(ByVal value As TypeEnum)
            m_Type = value
        End Set
    End Property

    <Category("Settings")> <TaskSettingsType("Single Task")> _
    Public Property AllowTimeframe() As Boolean
        Get
            Return m_AllowTimeframe
        End Get
        Set(ByVal value As Boolean)
            m_AllowTimeframe = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the live list, so adding, removing or reordering entries changes what
    ''' WriteToDatabase saves and the SortOrder each root gets.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property Nodes() As List(Of TaskNodeSettings)
        Get
            Return m_Nodes
        End Get
    End Property

    <Browsable(False)> _
    Public ReadOnly Property TypeString() As String
        Get
            ' Throws when Type is Invalid, because TypeToString does.
            Return TypeToString(Type)
        End Get
    End Property


    Public Property DischargePlanningTask() As Boolean
        Get
            Return m_DischargePlanningTask
        End Get
        Set(ByVal Value As Boolean)
            m_DischargePlanningTask = Value
        End Set
    End Property


    Public Property SystemUse() As Boolean
        Get
            Return m_SystemUse
        End Get
        Set(ByVal Value As Boolean)
            m_SystemUse = Value
        End Set
    End Property

    Public Property AllowAfterDischarge() As Boolean
        Get
            Return m_AllowAfterDischarge
        End Get
        Set(ByVal Value As Boolean)
            m_AllowAfterDischarge = Value
        End Set
    End Property

    Public Property Active() As Boolean
        Get
            Return m_Active
        End Get
        Set(ByVal Value As Boolean)
            m_Active = Value
        End Set
    End Property

    Public Property TriggerWarning() As Boolean
        Get
            Return m_TriggerWarning
        End Get
        Set(ByVal Value As Boolean)
            m_TriggerWarning = Value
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

    ''' <summary>
    ''' Must still hold the value read from the database when WriteToDatabase runs; setting it to
    ''' anything else makes the save report a concurrency problem.
    ''' </summary>
    Public Property UpdatedOn() As Date
        Get
            Return m_UpdatedOn
        End Get
        Set(ByVal Value As Date)
            m_UpdatedOn = Value
        End Set
    End Property
    ''' <summary>
    ''' Set -1 to store NULL; any other value, including 0, is written as a number.
    ''' </summary>
    Public Property RemindHoursBefore() As Integer
        Get
            Return m_RemindHoursBefore
        End Get
        Set(ByVal Value As Integer)
            m_RemindHoursBefore = Value
        End Set
    End Property
    Public Property IncludeOnScoreSummary() As Boolean
        Get
            Return m_IncludeOnScoreSummary
        End Get
        Set(ByVal Value As Boolean)
            m_IncludeOnScoreSummary = Value
        End Set
    End Property
    Public Property EventFlowsheetEnable() As Boolean
        Get
            Return m_EventFlowsheetEnable
        End Get
        Set(ByVal Value As Boolean)
            m_EventFlowsheetEnable = Value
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

    ''' <summary>
    ''' Returning Description makes list controls and the debugger show the task's text.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Description
    End Function

    ''' <summary>
    ''' Asks each root node in list order to search its subtree and returns the first match; returns
    ''' Nothing when no root finds the ID or when an exception is reported.
    ''' </summary>
    Function FindChild(ByVal ID As Integer) As TaskNodeSettings
        Try
            For Each nde As TaskNodeSettings In m_Nodes
                Dim Child As TaskNodeSettings = nde.FindTaskNode(ID)
                If Child IsNot Nothing Then Return Child
            Next
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' The strings returned here are the exact values stored in the TaskType column and in the XML
    ''' file.
    ''' </summary>
    Public Shared Function TypeToString(ByVal type As TypeEnum) As String
        Select Case type
            Case TypeEnum.ChecklistTree
                Return "Checklist"
            Case TypeEnum.ScoreTree
                Return "Score Tree"
            Case TypeEnum.SingleTask
                Return "Single Task"
            Case Else
                Throw New Exception("TaskSettings.TypeToString invalid type")
        End Select
    End Function

    ''' <summary>
    ''' Select Case compares with the default binary comparison, so "checklist" in lower case
    ''' returns Invalid.
    ''' </summary>
    Public Shared Function StringToType(ByVal TypStr As String) As TypeEnum
        Select Case TypStr
            Case "Checklist"
                Return TypeEnum.ChecklistTree
            Case "Score Tree"
                Return TypeEnum.ScoreTree
            Case "Single Task"
                Return TypeEnum.SingleTask
            Case Else
                Return TypeEnum.Invalid
        End Select
    End Function

    ''' <summary>
    ''' Saves the task row, then the node tree, then deletes result codes that are no longer in the
    ''' tree; the return is ConcurrencyProblem when the stored row changed since it was loaded.
    ''' </summary>
    Function WriteToDatabase(ByVal DoAudit As Boolean) As DbErrorEnum
        Try

            Dim da As DbDataAdapter = Nothing
            Dim ds As New DataSet
            Dim IsInsert As Boolean = False
            ' dacAll gives the adapter commands to insert or update, so da.Update below can handle
            ' both a new and an existing row.
            CreateDaAndFillDs(da, "SELECT * FROM TaskCodes WHERE TaskCodeID = " & SQLStr(TaskCodeID), DaCommands.dacAll, True, ds, "TaskCodes")

            Dim Dt As DataTable = ds.Tables("TaskCodes")
            Dim Dv As New DataView(Dt)
            Dim Dr As DataRowView
            ' No stored row means an insert; auditing is switched off because there is no old
            ' state to compare.
            If Dv.Count = 0 Then
                Dr = Dv.AddNew()
                Dr("TaskCodeID") = TaskCodeID
                DoAudit = False 'Don't audit a New Record
                IsInsert = True
            Else
                Dr = Dv(0)
            End If

            ' Snapshot of every column before any change, used both for the audit and for
            ' detecting a description change after the save.
            Dim OldRow As DataRow = Dv.Table.NewRow()
            For i As Integer = 0 To Dv.Table.Columns.Count - 1
                OldRow(i) = Dr(i)
            Next

            ' Optimistic concurrency: if this object read the row with stamp T1 and someone else
            ' has since saved it with stamp T2, the comparison of T2 with T1 fails and nothing is
            ' written.
            If Not IsInsert AndAlso DbDate(Dr("UpdatedOn")) <> m_UpdatedOn Then
                Dr.CancelEdit()
                Return DbErrorEnum.ConcurrencyProblem
            End If

            ' The new stamp is stored both here and in the row, so a second save from this same
            ' object passes the check above.
            m_UpdatedOn = GetCurrentDateTime
            Dr("UpdatedOn") = m_UpdatedOn
            m_UpdatedBy = CurrentUserID
            Dr("UpdatedBy") = m_UpdatedBy

            Dr("TaskType") = Me.TypeString
            Dr("TaskDescription") = m_Description
            Dr("EnableStartDateTime") = Me.AllowTimeframe
            Dr("SingleResultOnly") = Me.SingleResultOnly
            Dr("DischargePlanningTask") = Me.DischargePlanningTask
            Dr("RequiresResult") = Me.RequiresResult
            Dr("SystemUse") = Me.SystemUse
            Dr("AllowAfterDischarge") = Me.AllowAfterDischarge
            Dr("Active") = Me.Active
            Dr("TriggerWarning") = m_TriggerWarning
            ' Maps the -1 marker back to NULL, matching how the row constructors read it.
            If m_RemindHoursBefore = -1 Then
                Dr("RemindHoursBefore") = DBNull.Value
            Else
                Dr("RemindHoursBefore") = m_RemindHoursBefore
            End If
            Dr("IncludeOnScoreSummary") = m_IncludeOnScoreSummary
            Dr("EventFlowsheetEnable") = m_EventFlowsheetEnable
            ' Only audits when running as appNNM; other application values skip the audit without
            ' an error.
            If DoAudit Then
                Select Case CurrentApplication
                    Case GarvefenAppsEnum.appNNM
                        Dim sAuditChanges As String = ""
                        ' Rebuilding from OldRow re-queries TaskResultCodes, which still holds the
                        ' old tree because the nodes are written only after this block; moving the
                        ' node writes above this would make the OLD TREE text show the new tree.
                        Dim tsOriginalTaskSettings As TaskSettings = New TaskSettings(OldRow)
                        sAuditChanges = "OLD TREE" & NNMAuditSep & NNMAuditSep & NNMAuditSep
                        For Each nde As TaskNodeSettings In tsOriginalTaskSettings.m_Nodes
                            sAuditChanges &= nde.GenerateNNMAuditChangeString(m_Type, 0)
                        Next
                        sAuditChanges &= "NEW TREE" & NNMAuditSep & NNMAuditSep & NNMAuditSep
                        For Each nde As TaskNodeSettings In Me.m_Nodes
                            sAuditChanges &= nde.GenerateNNMAuditChangeString(m_Type, 0)
                        Next
                        ' IncludeOnScoreSummary is audited only for score trees; other types leave
                        ' it out, along with VerifiedBy and VerifiedOn.
                        If Me.Type = TaskSettings.TypeEnum.ScoreTree Then
                            AuditChangeNNM(OldRow, Dr, "TaskCodes", 0, New String() {"TaskCodeID"}, New String() {"VerifiedBy", "VerifiedOn"}, Nothing, sAuditChanges)
                        Else
                            AuditChangeNNM(OldRow, Dr, "TaskCodes", 0, New String() {"TaskCodeID"}, New String() {"IncludeOnScoreSummary", "VerifiedBy", "VerifiedOn"}, Nothing, sAuditChanges)
                        End If
                End Select
            End If
            ' EndEdit commits the row into the table and Update sends it to the database before
            ' any result code is written.
            Dr.EndEdit()
            da.Update(Dt)

            Dim nodeIDList As New List(Of Integer)
            Dim SortOrder As Integer = 0
            For Each nde As TaskNodeSettings In Nodes
                ' Roots get SortOrder 0, 1, 2 in list order and -1 as the parent; nodeIDList is
                ' shared across all the calls and afterwards serves as the set of result-code IDs
                ' to keep.
                nde.WriteToDatabase(Me.TaskCodeID, SortOrder, nodeIDList, -1)
                SortOrder += 1
            Next

            'now clean out old tree. 
            Dim sIDs As String = ""
            For Each iID As Integer In nodeIDList
                If Not String.IsNullOrEmpty(sIDs) Then sIDs &= ", "
                ' Joins the kept IDs, for example 5, 8 and 12 become "5, 8, 12".
                sIDs &= iID
            Next

            'now remove any scores that have been deleted
            Dim strNodes As String = "DELETE FROM TaskResultCodes WHERE TaskCodeID = " & SQLStr(Me.TaskCodeID)
            ' With IDs 5 and 8 the statement deletes this task's codes whose ID is NOT IN (5, 8);
            ' with an empty list it deletes every result code of the task.
            If Not String.IsNullOrEmpty(sIDs) Then
                strNodes &= " AND TaskResultCodeID NOT IN (" & sIDs & ")"
            End If
            ExecNonQuery(strNodes)

            'Now see if we need to update task code outline
            If Not IsInsert AndAlso DbStr(OldRow("TaskDescription")) <> DbStr(Dr("TaskDescription")) Then
                'now update the new format note
                Dim dt2 As System.Data.DataTable = Nothing
                ' Runs only for an existing task whose description changed; each note line linked
                ' to the task through TaskCodeOutlines is refreshed by
                ' NoteOutline_AddTaskDescription.
                CreateAndFillDt("select NoteLineCodeID from TaskCodeOutlines where TaskCodeID = " & SQLStr(TaskCodeID), dt2)
                For Each RowDA As DataRow In dt2.Rows
                    NoteOutline_AddTaskDescription(DbStr(RowDA("NoteLineCodeID")), TaskCodeID)
                Next

            End If


            ' Reached only after the row, the nodes, the deletes and any outline refresh have all
            ' run.
            Return DbErrorEnum.OK
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Function

    ''' <summary>
    ''' True when at least one TaskCodeOutlines row references this task. A connection that cannot
    ''' be opened raises ExceptionDBUnavailable, which the catch then reports.
    ''' </summary>
    Public Function HasNoteOutlineTopics() As Boolean
        Try
            If EnsureCnOpen() Then
                ' SELECT TOP 1 1 yields 1 when a row exists and no value when none does, so the
                ' count never exceeds 1.
                Dim intCount As Object = ExecScalar("SELECT TOP 1 1 FROM [TaskCodeOutlines] where TaskCodeID = " & SQLStr(TaskCodeID), Nothing)
                If (Not intCount Is Nothing) And (DbInt(intCount) = 1) Then
                    Return True
                Else
                    Return False
                End If
            Else
                Throw New ExceptionDBUnavailable(GetConnection)
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Function


End Class
End Namespace
