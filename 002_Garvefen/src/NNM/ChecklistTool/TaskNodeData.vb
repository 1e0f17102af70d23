' Holds one node of a checklist or score tree: its caption, check state, scores, completion
' details and behaviour flags, plus the child nodes that form the rest of the tree. The settings
' constructor builds a whole subtree recursively from TaskNodeSettings, while the two row
' constructors build a single node from a results row and leave Children empty. WriteToDatabase
' walks the tree in pre-order, writing each node through a filtered DataView and the caller's
' adapter, and shares the ByRef Index counter across the walk so SortOrder follows tree order. The
' audit methods compare each node with its stored row and with the UltraTree node held in
' TreeNode. TreeNode must therefore be linked, with every tree node's Tag holding its
' TaskNodeData, before they run, and SetChildrenOriginalPositions must have run before edits for
' position changes to be reported.
Imports System.Data.Common
Imports System.Runtime.InteropServices

Namespace NNM.ChecklistTool
<ComVisible(False)> Public Class TaskNodeData

#Region "Private data members"

    ''' <summary>
    ''' Stays 0 from the settings constructor. WriteToDatabase replaces it with a new ID when no
    ''' stored row matches, and the audit methods treat a negative ID as an added node and a
    ''' positive ID as a stored one.
    ''' </summary>
    Private m_TaskResultID As Integer
    Private m_Caption As String
    Private m_SNode As TaskNodeSettings = Nothing

    ''' <summary>
    ''' Comes from the settings ID or the TaskResultCodeID column, and is written back to that same
    ''' column.
    ''' </summary>
    Private m_TaskResultCodeID As Integer
    Private m_CheckState As CheckStateEnum
    Private m_CurrentScore As Double = 0.0
    Private m_NodeScore As Double = 0.0
    ''' <summary>
    ''' Owned by this node. The Children setter refills this list instead of replacing it, so any
    ''' reference already taken to the list stays valid.
    ''' </summary>
    Private m_Children As New List(Of TaskNodeData)

    ''' <summary>
    ''' Only ever holds a date with no time part when set through DoneDate. The default New Date
    ''' means "no date" in the audit text.
    ''' </summary>
    Private m_DoneDate As Date
    Private m_DoneTime As String
    Private m_Comment As String
    Private m_UserID As String

    Private m_Checkable As Boolean
    Private m_AllowNA As Boolean
    Private m_ChildrenRadio As Boolean
    Private m_IsMultiAction As Boolean
    Private m_IsActionNode As Boolean
    Private m_IsDeleted As Boolean

    ''' <summary>
    ''' Links the node to the UI. The audit and position methods dereference this node and its
    ''' Parent, so it must be set before they are called.
    ''' </summary>
    Private m_TreeNode As Infragistics.Win.UltraWinTree.UltraTreeNode

    Private m_Editable As Boolean
    Private m_CollapseIfNA As Boolean
    Private m_IndOfChildren As Boolean
    Private m_AllowChildrenToMove As Boolean
    Private m_PrintWithParent As Boolean
    ''' <summary>
    ''' Holds -1 until the parent's SetChildrenOriginalPositions assigns a 1-based position.
    ''' </summary>
    Private m_OriginalPosition As Integer = -1
    ''' <summary>
    ''' Supplies UpdatedBy and UpdatedOn when rows are written.
    ''' </summary>
    Private m_task As TaskData

#End Region

    Public ReadOnly Property TaskResultID() As Integer
        Get
            Return m_TaskResultID
        End Get
    End Property

    Public Property Caption() As String
        Get
            Return m_Caption
        End Get
        Set(ByVal Value As String)
            m_Caption = Value
        End Set
    End Property

    Public Property SNode() As TaskNodeSettings
        Get
            Return m_SNode
        End Get
        Set(ByVal Value As TaskNodeSettings)
            m_SNode = Value
        End Set
    End Property

    Public Property CheckState() As CheckStateEnum
        Get
            Return m_CheckState
        End Get
        Set(ByVal value As CheckStateEnum)
            m_CheckState = value
        End Set
    End Property

    Public Property CurrentScore() As Double
        Get
            Return m_CurrentScore
        End Get
        Set(ByVal value As Double)
            m_CurrentScore = value
        End Set
    End Property

    Public Property NodeScore() As Double
        Get
            Return m_NodeScore
        End Get
        Set(ByVal value As Double)
            m_NodeScore = value
        End Set
    End Property

    Public Property Children() As List(Of TaskNodeData)
        Get
            Return m_Children
        End Get
        Set(ByVal Value As List(Of TaskNodeData))
            ' Copies each item into the existing list. Value must not be Nothing, because For Each
            ' over Nothing throws.
            m_Children.Clear()
            For Each ct As TaskNodeData In Value
                m_Children.Add(ct)
            Next
        End Set
    End Property

    Public Property DoneDate() As Date
        Get
            Return m_DoneDate
        End Get
        Set(ByVal value As Date)
            ' Truncate to date only
            m_DoneDate = value.Date
        End Set
    End Property

    Public Property DoneTime() As String
        Get
            Return m_DoneTime
        End Get
        Set(ByVal value As String)
            m_DoneTime = value
        End Set
    End Property

    Public Property Comment() As String
        Get
            Return m_Comment
        End Get
        Set(ByVal value As String)
            m_Comment = value
        End Set
    End Property

    Public Property UserID() As String
        Get
            Return m_UserID
        End Get
        Set(ByVal value As String)
            m_UserID = value
        End Set
    End Property

    Public Property Checkable() As Boolean
        Get
            Return m_Checkable
        End Get
        Set(ByVal value As Boolean)
            m_Checkable = value
        End Set
    End Property

    ''' <summary>
    ''' For example, Checkable True with two children yields False, so only leaves can be clicked.
    ''' </summary>
    Public ReadOnly Property UserCheckable() As Boolean
        Get
            ' In addition to the Checkable property, the Checkable control should only be enabled (clickable)
            ' for nodes that have no children.
            Return Checkable AndAlso m_Children.Count = 0
        End Get
    End Property

    Public Property AllowNA() As Boolean
        Get
            Return m_AllowNA
        End Get
        Set(ByVal value As Boolean)
            m_AllowNA = value
        End Set
    End Property

    ''' <summary>
    ''' Checked is False for both Off and NA. Assigning False always stores Off, so an NA state is
    ''' replaced.
    ''' </summary>
    Public Property Checked() As Boolean
        Get
            Return m_CheckState = CheckStateEnum.Checked
        End Get
        Set(ByVal value As Boolean)
            If value Then
                m_CheckState = CheckStateEnum.Checked
            Else
                m_CheckState = CheckStateEnum.Off
            End If
        End Set
    End Property

    Public Property ChildrenRadio() As Boolean
        Get
            Return m_ChildrenRadio
        End Get
        Set(ByVal value As Boolean)
            m_ChildrenRadio = value
        End Set
    End Property

    Public Property IsMultiAction() As Boolean
        Get
            Return m_IsMultiAction
        End Get
        Set(ByVal value As Boolean)
            m_IsMultiAction = value
        End Set
    End Property

    Public Property IsActionNode() As Boolean
        Get
            Return m_IsActionNode
        End Get
        Set(ByVal value As Boolean)
            m_IsActionNode = value
        End Set
    End Property

    Public Property IsDeleted() As Boolean
        Get
            Return m_IsDeleted
        End Get
        Set(ByVal value As Boolean)
            m_IsDeleted = value
        End Set
    End Property

    ' This is how we get from here to the UI control
    Public Property TreeNode() As Infragistics.Win.UltraWinTree.UltraTreeNode
        Get
            Return m_TreeNode
        End Get
        Set(ByVal Value As Infragistics.Win.UltraWinTree.UltraTreeNode)
            m_TreeNode = Value
        End Set
    End Property

    Public Property Task() As TaskData
        Get
            Return m_task
        End Get
        Set(value As TaskData)
            m_task = value
        End Set
    End Property

    Public Property Editable() As Boolean
        Get
            Return m_Editable
        End Get
        Set(ByVal value As Boolean)
            m_Editable = value
        End Set
    End Property

    Public Property CollapseIfNA() As Boolean
        Get
            Return m_CollapseIfNA
        End Get
        Set(ByVal value As Boolean)
            m_CollapseIfNA = value
        End Set
    End Property

    Public Property IndOfChildren() As Boolean
        Get
            Return m_IndOfChildren
        End Get
        Set(ByVal value As Boolean)
            m_IndOfChildren = value
        End Set
    End Property

    Public Property AllowChildrenToMove() As Boolean
        Get
            Return m_AllowChildrenToMove
        End Get
        Set(ByVal value As Boolean)
            m_AllowChildrenToMove = value
        End Set
    End Property

    Public ReadOnly Property OriginalPosition() As Integer
        Get
            Return m_OriginalPosition
        End Get
    End Property

    Public Property PrintWithParent() As Boolean
        Get
            Return m_PrintWithParent
        End Get
        Set(ByVal value As Boolean)
            m_PrintWithParent = value
        End Set
    End Property

    ''' <summary>
    ''' Builds this node and, recursively, its whole subtree from the settings template, passing the
    ''' same Task and IsScore down every level.
    ''' </summary>
    Public Sub New(ByVal Task As TaskData, ByVal n As TaskNodeSettings, ByVal IsScore As Boolean)
        Try
            Me.Task = Task

            m_SNode = n
            m_Caption = n.Caption
            m_NodeScore = n.Score
            m_TaskResultCodeID = n.ID
            m_Checkable = n.Checkable
            m_AllowNA = n.AllowNA
            m_ChildrenRadio = n.ChildrenRadio
            m_IsMultiAction = n.IsMultiAction
            ' A multi-action node is never checkable, whatever the template says.
            If m_IsMultiAction Then m_Checkable = False
            m_Editable = n.Editable
            m_CollapseIfNA = n.CollapseIfNA
            m_IndOfChildren = n.IndOfChildren
            m_AllowChildrenToMove = n.AllowChildrenToMove
            m_PrintWithParent = n.PrintWithParent

            ' now take care of children
            For Each c As TaskNodeSettings In n.Children
                m_Children.Add(New TaskNodeData(Me.Task, c, IsScore))
            Next
            ' In a score tree only leaves stay checkable. Because this test runs after the
            ' children are built, each level applies it to itself.
            If IsScore AndAlso m_Children.Count > 0 Then m_Checkable = False
        Catch ex As Exception
            modError.GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one node from a stored results row, reading the same columns that WriteToDatabase
    ''' writes. CheckState must be "Un", "Ch" or "NA"; otherwise StringToCheckState throws into the
    ''' Catch below.
    ''' </summary>
    Public Sub New(ByVal Task As TaskData, ByVal Row As DataRowView)
        Try
            Me.Task = Task

            m_TaskResultID = DbInt(Row("TaskResultID"))
            m_TaskResultCodeID = DbInt(Row("TaskResultCodeID"))
            m_Caption = DbStr(Row("TaskResultDescription"))
            m_CheckState = StringToCheckState(DbStr(Row("CheckState")))
            m_CurrentScore = DbDbl(Row("CurrentScore"))
            m_NodeScore = DbDbl(Row("NodeScore"))
            ' Goes through the DoneDate property so that any time part is dropped.
            Me.DoneDate = DbDate(Row("ChecklistDate"))
            m_DoneTime = DbStr(Row("ChecklistTime"))
            m_Comment = DbStr(Row("ChecklistComments"))
            m_UserID = DbStr(Row("ChecklistUserID"))
            m_Checkable = DbBool(Row("Checkable"))
            m_AllowNA = DbBool(Row("AllowNA"))
            m_ChildrenRadio = DbBool(Row("ChildrenRadio"))
            m_IsMultiAction = DbBool(Row("IsMultiAction"))
            m_IsActionNode = DbBool(Row("IsActionNode"))
            ' Applied after Checkable has been read, so the multi-action rule overrides the stored
            ' column.
            If m_IsMultiAction Then m_Checkable = False
            m_Editable = DbBool(Row("Editable"))
            m_CollapseIfNA = DbBool(Row("CollapseIfNA"))
            m_IndOfChildren = DbBool(Row("IndOfChildren"))
            m_AllowChildrenToMove = DbBool(Row("AllowChildrenToMove"))
            m_PrintWithParent = DbBool(Row("PrintWithParent"))
        Catch ex As Exception
            modError.GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Performs the same column mapping as the DataRowView constructor, for a plain DataRow.
    ''' </summary>
    Public Sub New(ByVal Task As TaskData, ByVal Row As DataRow)
        Try
            Me.Task = Task

            m_TaskResultID = DbInt(Row("TaskResultID"))
            m_TaskResultCodeID = DbInt(Row("TaskResultCodeID"))
            m_Caption = DbStr(Row("TaskResultDescription"))
            m_CheckState = StringToCheckState(DbStr(Row("CheckState")))
            m_CurrentScore = DbDbl(Row("CurrentScore"))
            m_NodeScore = DbDbl(Row("NodeScore"))
            Me.DoneDate = DbDate(Row("ChecklistDate"))
            m_DoneTime = DbStr(Row("ChecklistTime"))
            m_Comment = DbStr(Row("ChecklistComments"))
            m_UserID = DbStr(Row("ChecklistUserID"))
            m_Checkable = DbBool(Row("Checkable"))
            m_AllowNA = DbBool(Row("AllowNA"))
            m_ChildrenRadio = DbBool(Row("ChildrenRadio"))
            m_IsMultiAction = DbBool(Row("IsMultiAction"))
            m_IsActionNode = DbBool(Row("IsActionNode"))
            If m_IsMultiAction Then m_Checkable = False
            m_Editable = DbBool(Row("Editable"))
            m_CollapseIfNA = DbBool(Row("CollapseIfNA"))
            m_IndOfChildren = DbBool(Row("IndOfChildren"))
            m_AllowChildrenToMove = DbBool(Row("AllowChildrenToMove"))
            m_PrintWithParent = DbBool(Row("PrintWithParent"))
        Catch ex As Exception
            modError.GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Public Overrides Function ToString() As String
        Return (m_Caption)
    End Function

    ' This routine is used to perform the process of saving the checklist into the database.
    Public Function WriteToDatabase(ByVal OrgID As String, ByVal TaskID As Integer, ByVal DaResults As DbDataAdapter, ByVal DvResults As DataView, ByRef Index As Integer, ByVal Depth As Integer, ByVal PatientID As Integer) As ModTask.DbErrorEnum
        Dim Trans As IDbTransaction = Nothing

        Try

            ' Since the TaskNodeData objects are always added in a loop, we know
            ' that the fill order of the children data is the same as the tree,
            ' since the top level node list follows the tree order and all other
            ' levels use the child collection order.
            ' A pre-order recursive traversal (process node, then children) should
            ' correctly assign sort indexes, which guarantee that a subsequent SELECT
            ' will return the data in the correct tree order.

            If Not m_IsDeleted Then

                ' The new-ID lookup runs on the adapter's insert transaction. The caller's Catch rolls
                ' back this same transaction.
                Trans = DaResults.InsertCommand.Transaction

                ' Try to locate node in table with same ID.
                DvResults.RowFilter = "TaskResultID = " & m_TaskResultID
                Dim ResultsRow As DataRowView
                Dim NewRow As Boolean = False
                ' Finding no match means the node has never been saved, so a row is added and
                ' given a fresh ID within the same transaction.
                If DvResults.Count = 0 Then
                    ' Wasn't there, so create a new node
                    ResultsRow = DvResults.AddNew()
                    m_TaskResultID = ModTask.GetNewMaxID("TaskResults", "TaskResultID", Trans)

                    ResultsRow("TaskResultID") = m_TaskResultID
                    NewRow = True
                Else
                    ResultsRow = DvResults(0)
                End If
                ' Clears the filter before the update calls, while ResultsRow keeps its reference
                ' to the row.
                DvResults.RowFilter = ""

                ' First have to save a copy of the data, in case it's a new record being inserted.

                Dim NewResultsRow As DataRow
                NewResultsRow = DvResults.Table.NewRow()
                For i As Integer = 0 To DvResults.Table.Columns.Count - 1
                    NewResultsRow.Item(i) = ResultsRow.Item(i)
                Next

                ' Write all data values except the TaskResultID
                ResultsRow.Item("TaskID") = TaskID
                ResultsRow.Item("OrgID") = OrgID
                ResultsRow.Item("TaskResultCodeID") = m_TaskResultCodeID
                ResultsRow.Item("TaskResultDescription") = m_Caption
                ResultsRow.Item("CheckState") = CheckStateToString(m_CheckState)
                ResultsRow.Item("CurrentScore") = m_CurrentScore
                ResultsRow.Item("NodeScore") = m_NodeScore
                ResultsRow.Item("ChecklistDate") = ModTask.ConvertDateToDbFormat(m_DoneDate)
                ResultsRow.Item("ChecklistTime") = ModTask.ConvertTimeToDbFormat(m_DoneTime)
                ResultsRow.Item("ChecklistComments") = m_Comment
                ResultsRow.Item("ChecklistUserID") = m_UserID
                ResultsRow("TreeDepth") = Depth
                ' For example, a root written with Index 0 gets SortOrder 0, its first child 1,
                ' that child's child 2 and the root's second child 3.
                ResultsRow("SortOrder") = Index
                ResultsRow("Checkable") = m_Checkable
                ResultsRow("AllowNA") = m_AllowNA
                ' Counts every child in the list, including children flagged as deleted.
                ResultsRow("HasChildren") = Children.Count > 0
                ResultsRow("ChildrenRadio") = m_ChildrenRadio
                ResultsRow("IsMultiAction") = m_IsMultiAction
                ResultsRow("IsActionNode") = m_IsActionNode
                ResultsRow("Editable") = m_Editable
                ResultsRow("CollapseIfNA") = m_CollapseIfNA
                ResultsRow("IndOfChildren") = m_IndOfChildren
                ResultsRow("AllowChildrenToMove") = m_AllowChildrenToMove
                ResultsRow("PrintWithParent") = m_PrintWithParent


                ' A new row is always stamped and sent, with no change check.
                If NewRow Then
                    ' On a new row we want to write all the data to the DataAdapter
                    ' in case a new record is needed.

                    ResultsRow("UpdatedBy") = Task.UpdatedBy
                    ResultsRow("UpdatedOn") = Task.UpdatedOn

                    ' should save so that varible values are not lost
                    ' on a table update failure
                    ResultsRow.EndEdit()
                    Dim RetResult As ModTask.DbErrorEnum
                    RetResult = ModTask.TryUpdateNewRow(ResultsRow, "TaskResultID", DvResults, DaResults)
                    ' On failure the function returns at once, so none of this node's children are
                    ' written.
                    If RetResult <> ModTask.DbErrorEnum.OK Then
                        WriteToDatabase = RetResult
                        Exit Function
                    End If

                Else
                    ' The existing row needs to have data written to the DataAdapter only
                    ' if something has changed. Since the DataAdapter doesn't have a WHERE
                    ' clause to check for field changes, we must check here (in code), otherwise
                    ' we'll lose the record concurrency info.
                    If GenericADO.RowHasChanges(ResultsRow.Row, New String() {"UpdatedOn", "UpdatedBy"}) Then
                        ResultsRow("UpdatedBy") = Task.UpdatedBy
                        ResultsRow("UpdatedOn") = Task.UpdatedOn

                        ' should save so that varible values are not lost
                        ' on a table update failure
                        ResultsRow.EndEdit()
                        Dim RetResult As ModTask.DbErrorEnum
                        RetResult = ModTask.TryUpdateDataAdapter(DvResults, DaResults)
                        If RetResult <> ModTask.DbErrorEnum.OK Then
                            WriteToDatabase = RetResult
                            Exit Function
                        End If
                    End If
                End If

                ' Reads the ID back from the row after any update, so the node holds whatever
                ' value the row now carries.
                m_TaskResultID = DbInt(ResultsRow.Item("TaskResultID"))

                ' write children
                For Each t As TaskNodeData In m_Children
                    ' Advances Index before each child, so after the loop it holds the last number
                    ' used in this subtree and the caller's next sibling continues from it.
                    Index += 1
                    ' Recurses one level deeper and stops at the first child that does not return
                    ' OK.
                    Dim Result As ModTask.DbErrorEnum = t.WriteToDatabase(OrgID, TaskID, DaResults, DvResults, Index, Depth + 1, PatientID)
                    If Result <> ModTask.DbErrorEnum.OK Then
                        Return Result
                    End If
                Next

            Else

                ' A deleted node only removes its own row; its children are not visited here.
                DvResults.RowFilter = "TaskResultID = " & m_TaskResultID

                ' A deleted node that has no stored row needs no database work.
                If DvResults.Count > 0 Then
                    DvResults(0).Delete()
                    Dim RetResult As ModTask.DbErrorEnum = ModTask.TryUpdateDataAdapter(DvResults, DaResults)
                    If RetResult <> ModTask.DbErrorEnum.OK Then
                        ' Clears the filter before the early return as well, so the view is left
                        ' unfiltered.
                        DvResults.RowFilter = ""
                        WriteToDatabase = RetResult
                        Exit Function
                    End If
                End If
                DvResults.RowFilter = ""

            End If

            Return ModTask.DbErrorEnum.OK

        Catch ex As Exception
            ' The transaction belongs to the caller, which rolls it back and shows the error.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Appends the node to this node's list only; it does not touch the tree.
    ''' </summary>
    Public Sub AddChildNode(ByVal newNode As TaskNodeData)
        m_Children.Add(newNode)
    End Sub

    ''' <summary>
    ''' Removes by Equals, which this class does not override. A node that is not in the list is
    ''' ignored.
    ''' </summary>
    Public Sub RemoveChildNode(ByVal deletedNode As TaskNodeData)
        m_Children.Remove(deletedNode)
    End Sub

    ' Generate a list of changed fields in the node(and children) for the audit log.
    Public Function GenerateNNMAuditChangeString(ByVal DvResults As DataView, ByVal TaskType As TaskSettings.TypeEnum) As String

        Dim S As String = ""
        Dim NodeName As String = ""

        ' The parent's caption is used only for checklist trees; top-level nodes leave NodeName
        ' empty.
        If TaskType = TaskSettings.TypeEnum.ChecklistTree AndAlso TreeNode.Parent IsNot Nothing Then
            NodeName = TreeNode.Parent.Text
        End If

        ' An added node is reported with all of its current values, and its children are not
        ' visited.
        If TaskResultID < 0 AndAlso Not m_IsDeleted Then
            ' Added node.
            Return "Parent: " & NodeName & "; " & GenerateActionNodeString(False, TaskType)
        End If

        ' A deleted stored node is reported with its values, and its children are not visited.
        If m_IsDeleted And TaskResultID > 0 Then
            ' Deleted node.
            Return "Parent: " & NodeName & "; " & GenerateActionNodeString(True, TaskType)
        End If


        ' Try to locate node in table with same ID.
        DvResults.RowFilter = "TaskResultID = " & m_TaskResultID
        ' With no stored row the function returns "" for this whole subtree.
        If DvResults.Count = 0 Then
            Return ""
        End If
        Dim Row As DataRowView = DvResults(0)
        DvResults.RowFilter = ""
        Dim Mine As String = ""        ' Summary of local data
        Dim Theirs As String = ""      ' Summary of corresponding database values


        ' Check for a state change in the checkable control.
        Dim TheirCheckState As String
        Dim MyCtrlState As String = ""
        Dim TheirCtrlState As String = ""

        ' The stored state is shown only if the stored row was checkable, and the current state
        ' only if the node is checkable now. For example, stored "Un" against the current Checked
        ' gives "[  ]" versus "[X ]".
        If DbBool(Row("Checkable")) Then
            TheirCheckState = DbStr(Row("CheckState"))
            Select Case TheirCheckState
                Case "Un"
                    TheirCtrlState &= "[  ]"
                Case "NA"
                    TheirCtrlState &= "[NA]"
                Case "Ch"
                    TheirCtrlState &= "[X ]"
            End Select
        End If


        If Checkable Then
            Select Case CheckState
                Case CheckStateEnum.Off
                    MyCtrlState &= "[  ]"
                Case CheckStateEnum.NA
                    MyCtrlState &= "[NA]"
                Case CheckStateEnum.Checked
                    MyCtrlState &= "[X ]"
            End Select
        End If

        ' Add differences to list
        If MyCtrlState <> TheirCtrlState Then
            Theirs &= TheirCtrlState
            Mine &= MyCtrlState
        End If

        ' Score trees compare only the two scores; checklist trees compare completion details, the
        ' caption and the position.
        Select Case TaskType
            Case TaskSettings.TypeEnum.ScoreTree

                If DbDbl(Row("CurrentScore")) <> CurrentScore Then

                    Theirs = ModTask.SpliceWithSep(Theirs, "Total Score: " & DbDbl(Row("CurrentScore")), " ")
                    Mine = ModTask.SpliceWithSep(Mine, "Total Score: " & CurrentScore, " ")

                End If

                If DbDbl(Row("NodeScore")) <> NodeScore Then

                    Theirs = ModTask.SpliceWithSep(Theirs, "Node Score: " & DbDbl(Row("NodeScore")), " ")
                    Mine = ModTask.SpliceWithSep(Mine, "Node Score: " & NodeScore, " ")

                End If

            Case TaskSettings.TypeEnum.ChecklistTree

                ' A DBNull stored date and an unset New Date both appear as an empty "Date: "
                ' value.
                If DbDate(Row("ChecklistDate")) <> DoneDate Then
                    If IsDBNull((Row("ChecklistDate"))) Then
                        Theirs = ModTask.SpliceWithSep(Theirs, "Date: ", " ")
                    Else
                        Theirs = ModTask.SpliceWithSep(Theirs, "Date: " & DbDate(Row("ChecklistDate")).ToString("MM/dd/yyyy"), " ")
                    End If
                    If DoneDate = New Date Then
                        Mine = ModTask.SpliceWithSep(Mine, "Date: ", " ")
                    Else
                        Mine = ModTask.SpliceWithSep(Mine, "Date: " & DoneDate.ToString("MM/dd/yyyy"), " ")
                    End If
                End If

                If DbStr(Row("ChecklistTime")) <> DoneTime Then
                    Theirs = ModTask.SpliceWithSep(Theirs, "Time: " & DbStr(Row("ChecklistTime")), " ")
                    Mine = ModTask.SpliceWithSep(Mine, "Time: " & DoneTime, " ")
                End If

                If DbStr(Row("ChecklistUserID")) <> UserID Then
                    Theirs = ModTask.SpliceWithSep(Theirs, "User ID: " & DbStr(Row("ChecklistUserID")), " ")
                    Mine = ModTask.SpliceWithSep(Mine, "User ID: " & UserID, " ")
                End If

                If DbStr(Row("ChecklistComments")) <> Comment Then
                    Theirs = ModTask.SpliceWithSep(Theirs, "Comments: " & DbStr(Row("ChecklistComments")), " ")
                    Mine = ModTask.SpliceWithSep(Mine, "Comments: " & Comment, " ")
                End If

                If DbStr(Row("TaskResultDescription")) <> Caption Then
                    Theirs = ModTask.SpliceWithSep(Theirs, "Caption: " & DbStr(Row("TaskResultDescription")), " ")
                    Mine = ModTask.SpliceWithSep(Mine, "Caption: " & Caption, " ")
                End If
                ' Moves are checked only under a parent that is not multi-action. The original
                ' dotted position goes on the stored side, and the current position is added later
                ' by GeneratePositionString.
                If TreeNode.Parent IsNot Nothing Then
                    If Not CType(TreeNode.Parent.Tag, TaskNodeData).IsMultiAction Then
                        If m_OriginalPosition <> GetNodeIndex() Then
                            Theirs = ModTask.SpliceWithSep(Theirs, "Position: " & LookupOriginalPosition(TreeNode), "")
                        End If
                    End If
                End If

        End Select

        ' An entry is emitted only when the stored side has text; every field difference above
        ' adds a labelled value to it.
        If Theirs <> "" Then
            ' Only record changes
            If TaskType = TaskSettings.TypeEnum.ChecklistTree Then
                ' For example, "Parent: P; Cap" SEP stored values SEP current values " (Position:
                ' 1.2)" SEP.
                S &= "Parent: " & NodeName & "; " & m_Caption & ModTask.NNMAuditSep & Theirs & ModTask.NNMAuditSep & Mine & GeneratePositionString(TaskType) & ModTask.NNMAuditSep
            Else
                S &= m_Caption & ModTask.NNMAuditSep & Theirs & ModTask.NNMAuditSep & Mine & ModTask.NNMAuditSep
            End If
        End If

        ' Process children for changed rows
        For Each ct As TaskNodeData In Children
            S &= ct.GenerateNNMAuditChangeString(DvResults, TaskType)
        Next
        Return (S)

    End Function

    ''' <summary>
    ''' Builds one audit entry from current values only. The stored field stays empty, so two
    ''' separators follow the caption, and the check state is included even when the node is not
    ''' checkable.
    ''' </summary>
    Public Function GenerateActionNodeString(ByVal IsDeleted As Boolean, ByVal TaskType As TaskSettings.TypeEnum) As String

        Dim Theirs As String = ""

        If IsDeleted Then
            Theirs &= "DELETED NODE: "
        End If

        ' Generate a string with the current control state
        Select Case CheckState
            Case CheckStateEnum.Off
                Theirs &= "[  ]"
            Case CheckStateEnum.NA
                Theirs &= "[NA]"
            Case CheckStateEnum.Checked
                Theirs &= "[X ]"
        End Select

        ' Add the current values of the tree node
        Theirs = ModTask.SpliceWithSep(Theirs, "Date: " & DoneDate.ToString("MM/dd/yyyy"), " ")
        Theirs = ModTask.SpliceWithSep(Theirs, "Time: " & DoneTime, " ")
        Theirs = ModTask.SpliceWithSep(Theirs, "UserID: " & m_UserID, " ")
        ' Comments are added only when present, unlike Date, Time and UserID.
        If Not String.IsNullOrEmpty(Comment) Then
            Theirs = ModTask.SpliceWithSep(Theirs, "Comments: " & Comment, " ")
        End If

        Return (m_Caption & ModTask.NNMAuditSep & ModTask.NNMAuditSep & Theirs & GeneratePositionString(TaskType) & ModTask.NNMAuditSep)
    End Function
    ''' <summary>
    ''' Describes this node and every descendant for deletion. Each entry ends with NNMAuditSep, and
    ''' in checklist trees multi-action nodes omit the date, time, user and comments.
    ''' </summary>
    Public Function GenerateNNMAuditDeleteString(ByVal TaskType As TaskSettings.TypeEnum) As String

        Dim S As String = ""

        ' Generate node name of this node and all descendents
        If TreeNode.Parent IsNot Nothing Then
            S &= "Parent: " & TreeNode.Parent.Text & "; "
        End If
        S &= m_Caption & ModTask.NNMAuditSep

        If Checkable Then
            Select Case CheckState
                Case CheckStateEnum.Off
                    S &= "[  ] "
                Case CheckStateEnum.NA
                    S &= "[NA] "
                Case CheckStateEnum.Checked
                    S &= "[X ] "
            End Select
        End If

        Select Case TaskType
            Case TaskSettings.TypeEnum.ScoreTree
                S &= "Total Score: " & m_CurrentScore & " Node Score: " & m_NodeScore
            Case TaskSettings.TypeEnum.ChecklistTree
                If Not IsMultiAction Then S &= "Date: " & m_DoneDate.ToString("MM/dd/yyyy")
                If Not IsMultiAction Then S &= " Time: " & m_DoneTime
                If Not IsMultiAction Then S &= " UserID: " & m_UserID
                If Not IsMultiAction Then S &= " Comments: " & m_Comment
                S &= GeneratePositionString(TaskType)
        End Select


        S &= ModTask.NNMAuditSep
        For Each st As TaskNodeData In Children
            S &= st.GenerateNNMAuditDeleteString(TaskType)
        Next
        Return (S)

    End Function

    ''' <summary>
    ''' Example: a node that is the third non-deleted child of a parent at tree index 1, under a
    ''' root at index 0, gives LookupParentNode "1.2." plus 3, i.e. " (Position: 1.2.3)".
    ''' </summary>
    Public Function GeneratePositionString(ByVal TaskType As TaskSettings.TypeEnum) As String
        If TaskType = TaskSettings.TypeEnum.ChecklistTree AndAlso TreeNode.Parent IsNot Nothing Then
            Return " (Position: " & LookupParentNode(TreeNode) & GetNodeIndex() & ")"
        End If
        Return ""
    End Function

    ' Get index without deleted child rows.
    Friend Function GetNodeIndex() As Integer
        Dim iIndex As Integer = 0

        ' If this is a deleted existing row then get position from treenode.
        If IsDeleted AndAlso TaskResultID > 0 Then
            Return TreeNode.Index + 1
        End If

        ' Otherwise calculate.
        For Each node As Infragistics.Win.UltraWinTree.UltraTreeNode In TreeNode.Parent.Nodes
            If CType(node.Tag, TaskNodeData).IsDeleted = False Then
                iIndex += 1
                If CType(node.Tag, TaskNodeData) Is Me Then Exit For
            End If
        Next node
        Return iIndex
    End Function

    ''' <summary>
    ''' Builds the dotted prefix from raw tree indexes, deleted siblings included, from the root
    ''' down. Each ancestor adds its index plus one and a trailing ".".
    ''' </summary>
    Private Function LookupParentNode(ByVal node As Infragistics.Win.UltraWinTree.UltraTreeNode) As String
        If node.Parent IsNot Nothing Then
            Return LookupParentNode(node.Parent) & (node.Parent.Index + 1) & "."
        End If
        Return ""
    End Function

    ''' <summary>
    ''' The inverse of StringToCheckState. Invalid and MultiAction have no string form and throw.
    ''' </summary>
    Public Function CheckStateToString(ByVal st As CheckStateEnum) As String
        Select Case st
            Case CheckStateEnum.Off
                Return "Un"
            Case CheckStateEnum.Checked
                Return "Ch"
            Case CheckStateEnum.NA
                Return "NA"
            Case Else
                Throw New Exception("Unimplemented in CheckStateToString")
        End Select
    End Function
    ''' <summary>
    ''' Shared so the row constructors can decode the stored CheckState column.
    ''' </summary>
    Public Shared Function StringToCheckState(ByVal st As String) As CheckStateEnum
        Select Case st
            Case "Un"
                Return CheckStateEnum.Off
            Case "Ch"
                Return CheckStateEnum.Checked
            Case "NA"
                Return CheckStateEnum.NA
            Case Else
                Throw New Exception(st & " is not a valid check state in StringToCheckState")
        End Select
    End Function

    ''' <summary>
    ''' Numbers every descendant 1-based within its own parent. The node it is called on gets no
    ''' number itself, so it must be called on the root before any edits.
    ''' </summary>
    Public Sub SetChildrenOriginalPositions()
        For i As Integer = 0 To Children.Count - 1
            Children(i).m_OriginalPosition = i + 1
            Children(i).SetChildrenOriginalPositions()
        Next
    End Sub

    ''' <summary>
    ''' Joins original positions with "." from the top down, and any node without a parent
    ''' contributes "1". For example, a child with original position 3 under a top-level node gives
    ''' "1" joined with "3".
    ''' </summary>
    Public Function LookupOriginalPosition(ByVal node As Infragistics.Win.UltraWinTree.UltraTreeNode) As String
        If node.Parent IsNot Nothing Then
            Return ModTask.SpliceWithSep(LookupOriginalPosition(node.Parent), CType(node.Tag, TaskNodeData).m_OriginalPosition.ToString, ".")
        Else
            Return ("1")
        End If
    End Function

    ''' <summary>
    ''' Unchecked shares the value 0 with Off, so Select Case on Off also matches it.
    ''' </summary>
    Public Enum CheckStateEnum
        Invalid = -1
        Off = 0
        Checked = 1
        NA = 2
        ''' <summary>Off as the form's tree code names it.</summary>
        Unchecked = 0
        ''' <summary>Image index of a multi-action node in the tree; never stored.</summary>
        MultiAction = 3
    End Enum

End Class
End Namespace
