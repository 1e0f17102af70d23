Imports System.ComponentModel

Namespace NNM.ChecklistTool
''' <summary>
''' General task codes set-up: the task codes (TaskSettings) in a list, the selected code's settings and its tree
''' of result nodes (TaskNodeSettings), each edited in a property grid. Save writes the code through
''' TaskSettings.WriteToDatabase; Import and Export read and write a task file.
''' </summary>
Public Class FrmTaskCodes
    Inherits System.Windows.Forms.Form

    Friend ReadOnly lstCodes As New ListBox
    Friend ReadOnly tvNodes As New TreeView
    Friend ReadOnly pgTask As New PropertyGrid
    Friend ReadOnly pgNode As New PropertyGrid
    Friend ReadOnly cmbType As New ComboBox
    Friend ReadOnly cmdNew As New Button With {.Text = "New"}
    Friend ReadOnly cmdAddNode As New Button With {.Text = "Add Node"}
    Friend ReadOnly cmdAddChild As New Button With {.Text = "Add Child"}
    Friend ReadOnly cmdRemoveNode As New Button With {.Text = "Remove Node"}
    Friend ReadOnly cmdImport As New Button With {.Text = "Import"}
    Friend ReadOnly cmdExport As New Button With {.Text = "Export"}
    Friend ReadOnly cmdSave As New Button With {.Text = "Save"}
    Friend ReadOnly cmdClose As New Button With {.Text = "Close"}

    ''' <summary>
    ''' Set only by ShowTask. The tree nodes' Tags are the same TaskNodeSettings objects held in its
    ''' Nodes lists, so grid edits and node adds or removes change this task directly.
    ''' </summary>
    Private m_Current As TaskSettings
    ''' <summary>
    ''' Passed to TaskSettings.WriteToDatabase on every save.
    ''' </summary>
    Private m_DoAudit As Boolean = True
    ''' <summary>
    ''' Read by LoadCodes, ShowTask and SaveTask. Changing it after the form has loaded affects the
    ''' buttons only at the next LoadCodes or ShowTask call.
    ''' </summary>
    Private m_IsReadOnly As Boolean = False

    Public Property DoAudit() As Boolean
        Get
            Return m_DoAudit
        End Get
        Set(ByVal value As Boolean)
            m_DoAudit = value
        End Set
    End Property

    Public Property IsReadOnly() As Boolean
        Get
            Return m_IsReadOnly
        End Get
        Set(ByVal value As Boolean)
            m_IsReadOnly = value
        End Set
    End Property

    ''' <summary>The task code being edited (a copy of the loaded one until it is saved).</summary>
    Public ReadOnly Property CurrentTask() As TaskSettings
        Get
            Return m_Current
        End Get
    End Property

    Public Sub New()
        Text = "General Task Codes"
        Size = New Size(900, 560)
        StartPosition = FormStartPosition.CenterParent
        lstCodes.Dock = DockStyle.Left
        lstCodes.Width = 220
        pgTask.Dock = DockStyle.Top
        pgTask.Height = 220
        pgTask.ToolbarVisible = False
        tvNodes.Dock = DockStyle.Fill
        tvNodes.HideSelection = False
        pgNode.Dock = DockStyle.Right
        pgNode.Width = 300
        pgNode.ToolbarVisible = False
        cmbType.DropDownStyle = ComboBoxStyle.DropDownList
        ' The items are the TypeToString names, and cmdNew turns the chosen text back with
        ' StringToType, so both conversions must agree. Index 0 makes SingleTask the default.
        cmbType.Items.AddRange(New Object() {TaskSettings.TypeToString(TaskSettings.TypeEnum.SingleTask),
                                             TaskSettings.TypeToString(TaskSettings.TypeEnum.ScoreTree),
                                             TaskSettings.TypeToString(TaskSettings.TypeEnum.ChecklistTree)})
        cmbType.SelectedIndex = 0
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36}
        buttons.Controls.AddRange(New Control() {cmbType, cmdNew, cmdAddNode, cmdAddChild, cmdRemoveNode, cmdImport, cmdExport, cmdSave, cmdClose})
        ' Each Fill control is added before its docked neighbours. WinForms docks the last-added
        ' control first, so the Fill control gets whatever space is left: buttons at the bottom,
        ' then the code list on the left, then the right panel.
        Dim nodePanel As New Panel With {.Dock = DockStyle.Fill}
        nodePanel.Controls.Add(tvNodes)
        nodePanel.Controls.Add(pgNode)
        Dim rightPanel As New Panel With {.Dock = DockStyle.Fill}
        rightPanel.Controls.Add(nodePanel)
        rightPanel.Controls.Add(pgTask)
        Controls.Add(rightPanel)
        Controls.Add(lstCodes)
        Controls.Add(buttons)
        ' Nothing means no code is preselected, so the grids stay empty until the user picks one.
        AddHandler Load, Sub() LoadCodes(Nothing)
        ' ShowTask gets a new TaskSettings built from the selected list item, not the item itself,
        ' so SaveTask can still compare against the item. Clearing or refilling the list can raise
        ' this event with no selection, which the Nothing test skips.
        AddHandler lstCodes.SelectedIndexChanged, Sub() If lstCodes.SelectedItem IsNot Nothing Then ShowTask(New TaskSettings(DirectCast(lstCodes.SelectedItem, TaskSettings)))
        ' The grid edits the node object itself, so changes go straight into m_Current's tree.
        AddHandler tvNodes.AfterSelect, Sub() pgNode.SelectedObject = If(tvNodes.SelectedNode Is Nothing, Nothing, tvNodes.SelectedNode.Tag)
        ' Any node property change refreshes the label from ToString, which returns the caption.
        AddHandler pgNode.PropertyValueChanged, Sub() If tvNodes.SelectedNode IsNot Nothing Then tvNodes.SelectedNode.Text = tvNodes.SelectedNode.Tag.ToString
        ' A new code starts with an empty ID and description, which SaveTask rejects until both
        ' are filled.
        AddHandler cmdNew.Click, Sub() ShowTask(New TaskSettings("", "", TaskSettings.StringToType(cmbType.Text)))
        AddHandler cmdAddNode.Click, Sub() AddNode(False)
        AddHandler cmdAddChild.Click, Sub() AddNode(True)
        AddHandler cmdRemoveNode.Click, Sub() RemoveNode()
        AddHandler cmdImport.Click, Sub() ImportTask()
        AddHandler cmdExport.Click, Sub() ExportTask()
        AddHandler cmdSave.Click, Sub() SaveTask()
        AddHandler cmdClose.Click, Sub() Close()
    End Sub

    Private Sub LoadCodes(ByVal selectCode As String)
        ' This refreshes TaskList from storage. Setting SelectedItem in the loop raises
        ' SelectedIndexChanged, so ShowTask then shows the reloaded copy, including any IDs
        ' assigned by a save.
        LoadTaskCodesUseExistingResultDataView()
        lstCodes.Items.Clear()
        For Each t As TaskSettings In TaskList
            lstCodes.Items.Add(t)
            If selectCode IsNot Nothing AndAlso t.TaskCodeID = selectCode Then lstCodes.SelectedItem = t
        Next
        ' Export and Close stay enabled in read-only mode, so a code can still be written to a
        ' file.
        For Each b As Button In New Button() {cmdNew, cmdAddNode, cmdAddChild, cmdRemoveNode, cmdImport, cmdSave}
            b.Enabled = Not m_IsReadOnly
        Next
        pgTask.Enabled = Not m_IsReadOnly
        pgNode.Enabled = Not m_IsReadOnly
    End Sub

    ''' <summary>
    ''' Shows a task code: its settings and its node tree, each node with only the settings its task type uses (a
    ''' single task has no nodes).
    ''' </summary>
    Public Sub ShowTask(ByVal task As TaskSettings)
        m_Current = task
        pgTask.SelectedObject = task
        ' PropertyGrid shows a property only when its TaskNodePropertyAttribute matches this one,
        ' and Match passes on any shared bit. For ScoreTree the Editable flag is not in the set,
        ' so Editable is hidden and Score is shown.
        pgNode.BrowsableAttributes = New AttributeCollection(New TaskNodePropertyAttribute(NodeFlags(task.Type)))
        pgNode.SelectedObject = Nothing
        tvNodes.Nodes.Clear()
        AddTreeNodes(tvNodes.Nodes, task.Nodes)
        tvNodes.ExpandAll()
        ' Node buttons are off for a single task or in read-only mode.
        Dim hasNodes As Boolean = task.Type <> TaskSettings.TypeEnum.SingleTask AndAlso Not m_IsReadOnly
        cmdAddNode.Enabled = hasNodes
        cmdAddChild.Enabled = hasNodes
        cmdRemoveNode.Enabled = hasNodes
    End Sub

    ''' <summary>
    ''' ScoreTree nodes get six settings including Score. ChecklistTree nodes get ten and no Score.
    ''' Any other type gets None, which shares no bit with anything.
    ''' </summary>
    Private Shared Function NodeFlags(ByVal type As TaskSettings.TypeEnum) As TaskNodePropertiesFlags
        Select Case type
            Case TaskSettings.TypeEnum.ScoreTree
                Return TaskNodePropertiesFlags.Caption Or TaskNodePropertiesFlags.Score Or TaskNodePropertiesFlags.ChildrenRadio Or
                       TaskNodePropertiesFlags.Checkable Or TaskNodePropertiesFlags.AllowNA Or TaskNodePropertiesFlags.PrintWithParent
            Case TaskSettings.TypeEnum.ChecklistTree
                Return TaskNodePropertiesFlags.Caption Or TaskNodePropertiesFlags.ChildrenRadio Or TaskNodePropertiesFlags.Checkable Or
                       TaskNodePropertiesFlags.AllowNA Or TaskNodePropertiesFlags.IsMultiAction Or TaskNodePropertiesFlags.Editable Or
                       TaskNodePropertiesFlags.CollapseIfNA Or TaskNodePropertiesFlags.IndOfChildren Or
                       TaskNodePropertiesFlags.AllowChildrenToMove Or TaskNodePropertiesFlags.PrintWithParent
            Case Else
                Return TaskNodePropertiesFlags.None
        End Select
    End Function

    ''' <summary>
    ''' The tree mirrors each list in the same order, so a tree node's index equals its object's
    ''' index in the list. AddNode and RemoveNode depend on this.
    ''' </summary>
    Private Shared Sub AddTreeNodes(ByVal treeNodes As TreeNodeCollection, ByVal settings As List(Of TaskNodeSettings))
        For Each s As TaskNodeSettings In settings
            Dim tn As TreeNode = treeNodes.Add(s.ToString)
            tn.Tag = s
            AddTreeNodes(tn.Nodes, s.Children)
        Next
    End Sub

    ''' <summary>Adds a node after the selected one (or at the end), or as the selected node's last child.</summary>
    Private Sub AddNode(ByVal asChild As Boolean)
        If m_Current Is Nothing Then Exit Sub
        Dim newNode As New TaskNodeSettings("New Node")
        Dim sel As TreeNode = tvNodes.SelectedNode
        Dim tn As TreeNode
        ' Add Child with nothing selected falls through to the else branch and appends a root
        ' node.
        If asChild AndAlso sel IsNot Nothing Then
            DirectCast(sel.Tag, TaskNodeSettings).Children.Add(newNode)
            tn = sel.Nodes.Add(newNode.ToString)
        Else
            Dim list As List(Of TaskNodeSettings) = SiblingList(sel)
            Dim treeNodes As TreeNodeCollection = If(sel Is Nothing OrElse sel.Parent Is Nothing, tvNodes.Nodes, sel.Parent.Nodes)
            ' With the selected node at index 2 of four siblings, i is 3. Inserting at 3 in both
            ' the list and the tree keeps them parallel. With no selection, i is Count and the
            ' node goes last among the roots.
            Dim i As Integer = If(sel Is Nothing, list.Count, list.IndexOf(DirectCast(sel.Tag, TaskNodeSettings)) + 1)
            list.Insert(i, newNode)
            tn = treeNodes.Insert(i, newNode.ToString)
        End If
        tn.Tag = newNode
        ' Selecting the new node raises AfterSelect, which puts it in pgNode.
        tvNodes.SelectedNode = tn
    End Sub

    Private Function SiblingList(ByVal tn As TreeNode) As List(Of TaskNodeSettings)
        ' Root tree nodes belong to the task's own Nodes list. Deeper ones belong to their
        ' parent's Children list.
        If tn Is Nothing OrElse tn.Parent Is Nothing Then Return m_Current.Nodes
        Return DirectCast(tn.Parent.Tag, TaskNodeSettings).Children
    End Function

    Private Sub RemoveNode()
        Dim sel As TreeNode = tvNodes.SelectedNode
        If sel Is Nothing Then Exit Sub
        ' The node is removed from the model first, then from the tree. Its whole subtree goes
        ' with it.
        SiblingList(sel).Remove(DirectCast(sel.Tag, TaskNodeSettings))
        sel.Remove()
    End Sub

    ''' <summary>
    ''' Saves the code shown. A code and a description are required; a new code may not take an existing code's ID.
    ''' Returns True when saved.
    ''' </summary>
    Public Function SaveTask() As Boolean
        ' In read-only mode this returns False without a message.
        If m_Current Is Nothing OrElse m_IsReadOnly Then Return False
        If String.IsNullOrEmpty(m_Current.TaskCodeID) OrElse String.IsNullOrEmpty(m_Current.Description) Then
            MsgBox("Enter a task code and a description.", MsgBoxStyle.Exclamation, Text)
            Return False
        End If
        ' This is Nothing after New or Import, because Import clears the selection. Any existing
        ' code with the same ID then blocks the save.
        Dim loaded As TaskSettings = TryCast(lstCodes.SelectedItem, TaskSettings)
        Dim existing As TaskSettings = FindTask(m_Current.TaskCodeID)
        ' Editing code A and changing its ID to B, where B exists, fails here because FindTask's
        ' result is B's item and not the loaded A.
        If existing IsNot Nothing AndAlso existing IsNot loaded Then
            MsgBox("The task code " & m_Current.TaskCodeID & " already exists.", MsgBoxStyle.Exclamation, Text)
            Return False
        End If
        ' Results other than OK and ConcurrencyProblem return False with no message and no reload.
        Select Case m_Current.WriteToDatabase(m_DoAudit)
            Case DbErrorEnum.OK
                LoadCodes(m_Current.TaskCodeID)
                Return True
            Case DbErrorEnum.ConcurrencyProblem
                MsgBox("Someone else has changed this task code. Your changes were not saved.", MsgBoxStyle.Exclamation, Text)
                ' Reloading reselects the code if its ID is in the list. ShowTask then shows the
                ' stored version, and the unsaved edits are dropped.
                LoadCodes(m_Current.TaskCodeID)
        End Select
        Return False
    End Function

    Private Sub ImportTask()
        Using dlg As New OpenFileDialog With {.Filter = "General Task files (*.xml)|*.xml|All files (*.*)|*.*"}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Dim t As New TaskSettings
            t.ImportFromXML(dlg.FileName)
            ' Only a result whose type is not Invalid is shown. Imported nodes keep ID -1, so
            ' saving adds them as new rows.
            If t.Type <> TaskSettings.TypeEnum.Invalid Then
                lstCodes.ClearSelected()
                ShowTask(t)
            End If
        End Using
    End Sub

    Private Sub ExportTask()
        If m_Current Is Nothing Then Exit Sub
        ' The suggested file name is the code ID, so code AB1 gives AB1.xml. The export includes
        ' unsaved edits in m_Current.
        Using dlg As New SaveFileDialog With {.Filter = "General Task files (*.xml)|*.xml", .FileName = m_Current.TaskCodeID & ".xml"}
            If dlg.ShowDialog(Me) = DialogResult.OK Then m_Current.ExportToXML(dlg.FileName)
        End Using
    End Sub
End Class
End Namespace
