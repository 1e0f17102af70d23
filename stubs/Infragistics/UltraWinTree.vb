' Stand-in for Infragistics.Win.UltraWinTree (the UltraTree control), which no registry serves: only the types and
' members the project calls. The tree is a Windows Forms TreeView; each UltraTreeNode keeps its own children (hidden
' ones too) and shows itself through a TreeNode of the TreeView while it is visible.
Imports System.ComponentModel
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinTree

    Public Delegate Sub AfterNodeSelectEventHandler(ByVal sender As Object, ByVal e As SelectEventArgs)
    Public Delegate Sub AfterNodeChangedEventHandler(ByVal sender As Object, ByVal e As NodeEventArgs)
    Public Delegate Sub ValidateLabelEditEventHandler(ByVal sender As Object, ByVal e As ValidateLabelEditEventArgs)

    Public Enum NodeDoubleClickAction
        [Default]
        None
        ToggleExpansion
        EditLabel
    End Enum

    ''' <summary>
    ''' SelectEventArgs carries no data in this stub, unlike the Infragistics one, which reports the
    ''' newly selected nodes through NewSelections.
    ''' </summary>
    Public Class SelectEventArgs
        Inherits EventArgs
    End Class

    Public Class NodeEventArgs
        Inherits EventArgs
        Private ReadOnly m_Node As UltraTreeNode

        Public Sub New(ByVal node As UltraTreeNode)
            m_Node = node
        End Sub

        Public ReadOnly Property TreeNode As UltraTreeNode
            Get
                Return m_Node
            End Get
        End Property
    End Class

    Public Class ValidateLabelEditEventArgs
        Inherits CancelEventArgs
        Private ReadOnly m_Text As String

        Public Sub New(ByVal labelEditText As String)
            m_Text = labelEditText
        End Sub

        Public ReadOnly Property LabelEditText As String
            Get
                Return m_Text
            End Get
        End Property
    End Class

    ''' <summary>Settings for the tree, a node level or a node. Only NodeAppearance and Editor act.</summary>
    Public Class Override
        Private ReadOnly m_NodeAppearance As New Appearance

        ''' <summary>
        ''' Multiline, MaxLabelWidth and NodeDoubleClickAction are only stored here and change
        ''' nothing on screen, unlike Infragistics, where they wrap labels, cap the label width and
        ''' choose what a double click does.
        ''' </summary>
        Public Property Multiline As DefaultableBoolean
        Public Property MaxLabelWidth As Integer
        Public Property NodeDoubleClickAction As NodeDoubleClickAction
        Public Property Editor As EditorWithText

        Public ReadOnly Property NodeAppearance As Appearance
            Get
                Return m_NodeAppearance
            End Get
        End Property
    End Class

    Public Class OverridesCollection
        Private ReadOnly m_List As New List(Of Override)

        Public Function Add() As Override
            Dim o As New Override
            m_List.Add(o)
            Return o
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return m_List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Override
            Get
                Return m_List(index)
            End Get
        End Property
    End Class

    Public Class NodeEnumerator
        Implements IEnumerator
        Private ReadOnly m_List As List(Of UltraTreeNode)
        Private m_Index As Integer = -1

        Friend Sub New(ByVal list As List(Of UltraTreeNode))
            m_List = list
        End Sub

        Public ReadOnly Property Current As UltraTreeNode
            Get
                Return m_List(m_Index)
            End Get
        End Property

        Private ReadOnly Property CurrentObject As Object Implements IEnumerator.Current
            Get
                Return Current
            End Get
        End Property

        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
            m_Index += 1
            Return m_Index < m_List.Count
        End Function

        Public Sub Reset() Implements IEnumerator.Reset
            m_Index = -1
        End Sub
    End Class

    ''' <summary>The child nodes of a node, or the root nodes of a tree.</summary>
    Public Class TreeNodesCollection
        Implements IEnumerable
        Private ReadOnly m_List As New List(Of UltraTreeNode)
        Private ReadOnly m_OwnerTree As UltraTree
        Private ReadOnly m_OwnerNode As UltraTreeNode

        Friend Sub New(ByVal ownerTree As UltraTree, ByVal ownerNode As UltraTreeNode)
            m_OwnerTree = ownerTree
            m_OwnerNode = ownerNode
        End Sub

        ' The TreeView collection that shows these nodes.
        Private ReadOnly Property ViewNodes As TreeNodeCollection
            Get
                If m_OwnerNode IsNot Nothing Then Return m_OwnerNode.View.Nodes
                Return m_OwnerTree.ViewNodes
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return m_List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As UltraTreeNode
            Get
                Return m_List(index)
            End Get
        End Property

        Public Function Add(ByVal node As UltraTreeNode) As UltraTreeNode
            Insert(m_List.Count, node)
            Return node
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal node As UltraTreeNode)
            m_List.Insert(index, node)
            node.SetOwner(Me, m_OwnerNode)
            ShowNode(node)
        End Sub

        Public Function IndexOf(ByVal node As UltraTreeNode) As Integer
            Return m_List.IndexOf(node)
        End Function

        Public Sub RemoveAt(ByVal index As Integer)
            Dim node As UltraTreeNode = m_List(index)
            m_List.RemoveAt(index)
            If node.View.Parent IsNot Nothing OrElse node.View.TreeView IsNot Nothing Then node.View.Remove()
            node.SetOwner(Nothing, Nothing)
        End Sub

        Public Sub Clear()
            For Each node As UltraTreeNode In m_List
                node.SetOwner(Nothing, Nothing)
            Next
            m_List.Clear()
            ViewNodes.Clear()
        End Sub

        Public Function GetEnumerator() As NodeEnumerator
            Return New NodeEnumerator(m_List)
        End Function

        Private Function GetEnumeratorObject() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        ' Puts a visible node into the TreeView at its place among the visible siblings.
        Friend Sub ShowNode(ByVal node As UltraTreeNode)
            If Not node.Visible Then Return
            Dim pos As Integer = 0
            For Each n As UltraTreeNode In m_List
                If n Is node Then Exit For
                If n.Visible Then pos += 1
            Next
            ViewNodes.Insert(pos, node.View)
            If node.Expanded Then node.View.Expand()
        End Sub
    End Class

    Public Class SelectedNodesCollection
        ''' <summary>
        ''' Holds at most the one node the underlying TreeView has selected, so Count is only ever 0
        ''' or 1 in this stub, unlike the Infragistics UltraTree, which can have several nodes
        ''' selected at once.
        ''' </summary>
        Private ReadOnly m_List As New List(Of UltraTreeNode)

        Friend Sub New(ByVal node As UltraTreeNode)
            If node IsNot Nothing Then m_List.Add(node)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As UltraTreeNode
            Get
                Return m_List(index)
            End Get
        End Property
    End Class

    ''' <summary>A node of an UltraTree.</summary>
    Public Class UltraTreeNode
        ' The TreeView node that shows this node; it points back here.
        Friend Class ViewNode
            Inherits TreeNode
            Friend ReadOnly Owner As UltraTreeNode

            Friend Sub New(ByVal owner As UltraTreeNode)
                Me.Owner = owner
            End Sub
        End Class

        Friend ReadOnly View As ViewNode
        Private ReadOnly m_Nodes As TreeNodesCollection
        Private WithEvents m_Appearance As Appearance
        Private m_Override As Override
        Private m_Collection As TreeNodesCollection
        Private m_Parent As UltraTreeNode
        Private m_Visible As Boolean = True
        Private m_Expanded As Boolean
        Private m_CheckedState As CheckState

        Public Sub New()
            View = New ViewNode(Me)
            m_Nodes = New TreeNodesCollection(Nothing, Me)
        End Sub

        Public Property Tag As Object

        Public Property Text As String
            Get
                Return View.Text
            End Get
            Set(ByVal value As String)
                View.Text = value
            End Set
        End Property

        Public ReadOnly Property Nodes As TreeNodesCollection
            Get
                Return m_Nodes
            End Get
        End Property

        Public ReadOnly Property Parent As UltraTreeNode
            Get
                Return m_Parent
            End Get
        End Property

        Public ReadOnly Property Index As Integer
            Get
                If m_Collection Is Nothing Then Return -1
                Return m_Collection.IndexOf(Me)
            End Get
        End Property

        Friend Sub SetOwner(ByVal collection As TreeNodesCollection, ByVal parent As UltraTreeNode)
            m_Collection = collection
            m_Parent = parent
        End Sub

        Private ReadOnly Property Tree As UltraTree
            Get
                Return TryCast(View.TreeView, UltraTree)
            End Get
        End Property

        Public ReadOnly Property Override As Override
            Get
                If m_Override Is Nothing Then
                    m_Override = New Override
                    m_Appearance = m_Override.NodeAppearance
                End If
                Return m_Override
            End Get
        End Property

        ' Shows the appearance: an integer image is an index into the tree's image list.
        Private Sub Appearance_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles m_Appearance.Changed
            ' Only a numeric Image and FontData.Bold reach the TreeView node; other appearance
            ' settings such as colours are ignored in this stub, while Infragistics draws them.
            Dim img As Object = m_Appearance.Image
            If img IsNot Nothing AndAlso Not TypeOf img Is Image AndAlso IsNumeric(img) Then
                View.ImageIndex = CInt(img)
                View.SelectedImageIndex = CInt(img)
            End If
            If m_Appearance.FontData.Bold = DefaultableBoolean.True Then
                View.NodeFont = New Font(If(Tree IsNot Nothing, Tree.Font, Control.DefaultFont), FontStyle.Bold)
            Else
                View.NodeFont = Nothing
            End If
        End Sub

        Public Property Visible As Boolean
            Get
                Return m_Visible
            End Get
            Set(ByVal value As Boolean)
                If value = m_Visible Then Return
                m_Visible = value
                If Not value Then
                    If View.TreeView IsNot Nothing OrElse View.Parent IsNot Nothing Then View.Remove()
                ElseIf m_Collection IsNot Nothing Then
                    m_Collection.ShowNode(Me)
                End If
            End Set
        End Property

        Public Property Selected As Boolean
            Get
                Return Tree IsNot Nothing AndAlso Tree.SelectedNode Is View
            End Get
            Set(ByVal value As Boolean)
                Dim t As UltraTree = Tree
                If t Is Nothing Then Return
                If value Then
                    t.SelectedNode = View
                ElseIf t.SelectedNode Is View Then
                    t.SelectedNode = Nothing
                End If
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return m_Expanded
            End Get
            Set(ByVal value As Boolean)
                m_Expanded = value
                If value Then View.Expand() Else View.Collapse(True)
            End Set
        End Property

        Friend Sub SetExpandedFlag(ByVal value As Boolean)
            m_Expanded = value
        End Sub

        ''' <summary>Expands this node and every node below it.</summary>
        Public Sub ExpandAll()
            For Each n As UltraTreeNode In m_Nodes
                n.ExpandAll()
            Next
            Expanded = True
        End Sub

        ''' <summary>Collapses this node and every node below it.</summary>
        Public Sub CollapseAll()
            For Each n As UltraTreeNode In m_Nodes
                n.CollapseAll()
            Next
            Expanded = False
        End Sub

        Public Property CheckedState As CheckState
            Get
                Return m_CheckedState
            End Get
            Set(ByVal value As CheckState)
                m_CheckedState = value
                ' Indeterminate shows as an unchecked box here because a TreeView check box has
                ' only two states, unlike an Infragistics tri-state check box node, which draws
                ' the indeterminate state.
                View.Checked = (value = CheckState.Checked)
            End Set
        End Property

        Public ReadOnly Property ImageSizeResolved As Size
            Get
                If Tree Is Nothing OrElse Tree.ImageList Is Nothing Then Return Size.Empty
                Return Tree.ImageList.ImageSize
            End Get
        End Property

        ''' <summary>The node's row: the expansion indicator (22 pixels), the image and the label.</summary>
        Public ReadOnly Property UIElement As UIElement
            Get
                Dim b As Rectangle = View.Bounds
                Dim left As Integer = b.Left - ImageSizeResolved.Width - 3 - 22
                Return New UIElement(New Rectangle(left, b.Top, b.Right - left, b.Height))
            End Get
        End Property

        Public ReadOnly Property EditorResolved As EditorWithText
            Get
                If m_Override IsNot Nothing AndAlso m_Override.Editor IsNot Nothing Then Return m_Override.Editor
                If Tree IsNot Nothing Then Return Tree.DefaultEditor
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property IsEditing As Boolean
            Get
                Return Tree IsNot Nothing AndAlso Tree.EditNode Is Me
            End Get
        End Property

        Public Sub BeginEdit()
            If Tree IsNot Nothing Then Tree.BeginEdit(Me)
        End Sub
    End Class

    ''' <summary>The tree control: a TreeView holding UltraTreeNodes, with in-place label editing.</summary>
    Public Class UltraTree
        Inherits TreeView
        Implements ISupportInitialize

        Public Shadows Event AfterSelect As AfterNodeSelectEventHandler
        Public Shadows Event AfterLabelEdit As AfterNodeChangedEventHandler
        Public Event ValidateLabelEdit As ValidateLabelEditEventHandler

        Private ReadOnly m_Nodes As TreeNodesCollection
        Private ReadOnly m_NodeLevelOverrides As New OverridesCollection
        Private m_Override As New Override
        Private m_DefaultEditor As EditorWithText
        Private m_EditNode As UltraTreeNode
        Private m_EditBox As TextBox

        Public Sub New()
            m_Nodes = New TreeNodesCollection(Me, Nothing)
        End Sub

        Public Shadows ReadOnly Property Nodes As TreeNodesCollection
            Get
                Return m_Nodes
            End Get
        End Property

        Friend ReadOnly Property ViewNodes As TreeNodeCollection
            Get
                Return MyBase.Nodes
            End Get
        End Property

        Public Property Override As Override
            Get
                Return m_Override
            End Get
            Set(ByVal value As Override)
                m_Override = value
            End Set
        End Property

        Public ReadOnly Property NodeLevelOverrides As OverridesCollection
            Get
                Return m_NodeLevelOverrides
            End Get
        End Property

        Public ReadOnly Property SelectedNodes As SelectedNodesCollection
            Get
                Return New SelectedNodesCollection(OwnerOf(SelectedNode))
            End Get
        End Property

        Public Function GetNodeFromPoint(ByVal x As Integer, ByVal y As Integer) As UltraTreeNode
            Return OwnerOf(GetNodeAt(x, y))
        End Function

        Public Function GetNodeFromPoint(ByVal pt As Point) As UltraTreeNode
            Return GetNodeFromPoint(pt.X, pt.Y)
        End Function

        Public Shadows Sub ExpandAll()
            For Each n As UltraTreeNode In m_Nodes
                n.ExpandAll()
            Next
        End Sub

        Private Shared Function OwnerOf(ByVal viewNode As TreeNode) As UltraTreeNode
            Dim v As UltraTreeNode.ViewNode = TryCast(viewNode, UltraTreeNode.ViewNode)
            If v Is Nothing Then Return Nothing
            Return v.Owner
        End Function

        Protected Overrides Sub OnAfterSelect(ByVal e As TreeViewEventArgs)
            MyBase.OnAfterSelect(e)
            RaiseEvent AfterSelect(Me, New SelectEventArgs)
        End Sub

        Protected Overrides Sub OnAfterExpand(ByVal e As TreeViewEventArgs)
            MyBase.OnAfterExpand(e)
            Dim n As UltraTreeNode = OwnerOf(e.Node)
            If n IsNot Nothing Then n.SetExpandedFlag(True)
        End Sub

        Protected Overrides Sub OnAfterCollapse(ByVal e As TreeViewEventArgs)
            MyBase.OnAfterCollapse(e)
            Dim n As UltraTreeNode = OwnerOf(e.Node)
            If n IsNot Nothing Then n.SetExpandedFlag(False)
        End Sub

        Friend ReadOnly Property DefaultEditor As EditorWithText
            Get
                If m_Override IsNot Nothing AndAlso m_Override.Editor IsNot Nothing Then Return m_Override.Editor
                If m_DefaultEditor Is Nothing Then m_DefaultEditor = New EditorWithText
                Return m_DefaultEditor
            End Get
        End Property

        Friend ReadOnly Property EditNode As UltraTreeNode
            Get
                Return m_EditNode
            End Get
        End Property

        ' Puts the node's editor over its label. Enter or leaving the box ends the edit, Escape cancels it.
        Friend Sub BeginEdit(ByVal node As UltraTreeNode)
            EndEdit(False)
            Dim editor As EditorWithText = node.EditorResolved
            m_EditNode = node
            m_EditBox = editor.TextBox
            Dim b As Rectangle = node.View.Bounds
            m_EditBox.Bounds = New Rectangle(b.Left, b.Top, Math.Max(b.Width, ClientSize.Width - b.Left), b.Height)
            m_EditBox.Text = node.Text
            AddHandler m_EditBox.KeyDown, AddressOf EditBox_KeyDown
            AddHandler m_EditBox.LostFocus, AddressOf EditBox_LostFocus
            Controls.Add(m_EditBox)
            m_EditBox.Focus()
            m_EditBox.SelectAll()
        End Sub

        Private Sub EndEdit(ByVal cancel As Boolean)
            Dim node As UltraTreeNode = m_EditNode
            If node Is Nothing Then Return
            Dim box As TextBox = m_EditBox
            m_EditNode = Nothing
            m_EditBox = Nothing
            RemoveHandler box.KeyDown, AddressOf EditBox_KeyDown
            RemoveHandler box.LostFocus, AddressOf EditBox_LostFocus
            Controls.Remove(box)
            If cancel OrElse box.Text = node.Text Then Return
            Dim e As New ValidateLabelEditEventArgs(box.Text)
            RaiseEvent ValidateLabelEdit(Me, e)
            If e.Cancel Then Return
            node.Text = box.Text
            RaiseEvent AfterLabelEdit(Me, New NodeEventArgs(node))
        End Sub

        Private Sub EditBox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Escape Then
                e.SuppressKeyPress = True
                EndEdit(e.KeyCode = Keys.Escape)
                Focus()
            End If
        End Sub

        Private Sub EditBox_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
            EndEdit(False)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
