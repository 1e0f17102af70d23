' Stand-in for ComponentOne's C1.Win.C1Command (commands, tool bars, docking tabs), written from the project's
' own calls. C1DockingTab is a TabControl whose C1DockingTabPage pages can be hidden (TabVisible) and shown again;
' C1Command is a component that raises Click; C1ToolBar is a ToolStrip with one button per C1CommandLink.
' Look-and-feel settings are plain properties.
Imports System.ComponentModel

Namespace C1.Win.C1Command

    Public Enum VisualStyle
        Custom
        Office2007Blue
        Office2007Black
        Office2010Blue
        Office2010Black
        Office2010Silver
        VS2013DarkBlue
    End Enum

    Public Enum TabStyleEnum
        Classic
        Office
        Office2007
        OutlookGrip
        Rounded
        VisualStudio
    End Enum

    Public Enum TabSizeModeEnum
        [Default]
        Fit
    End Enum

    <Flags> Public Enum ButtonLookFlags
        [Default] = 0
        Text = 1
    End Enum

    Public Class ClickEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub ClickEventHandler(sender As Object, e As ClickEventArgs)

    ''' <summary>A command that raises Click when a link to it is clicked.</summary>
    Public Class C1Command
        Inherits Component

        Public Event Click As ClickEventHandler

        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property ShortcutText As String = ""
        Public Property Image As Image
        Public Property Visible As Boolean = True

        Public Sub Invoke()
            OnClick(New ClickEventArgs())
        End Sub

        Protected Overridable Sub OnClick(e As ClickEventArgs)
            RaiseEvent Click(Me, e)
        End Sub
    End Class

    Public Class C1CommandHolder
        Inherits Component
        Implements ISupportInitialize

        Public ReadOnly Property Commands As New List(Of C1Command)
        Public Property Owner As Control
        Public Property VisualStyle As VisualStyle

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1CommandLink
        Inherits Component
        Public Property Command As C1Command
        Public Property SortOrder As Integer
    End Class

    ''' <summary>The command links of a tool bar; adding links rebuilds its buttons.</summary>
    Public Class CommandLinkCollection
        Inherits System.Collections.ObjectModel.Collection(Of C1CommandLink)
        Private ReadOnly _owner As C1ToolBar
        Friend Sub New(owner As C1ToolBar)
            _owner = owner
        End Sub
        Public Sub AddRange(links As C1CommandLink())
            For Each l In links
                Items.Add(l)
            Next
            _owner.RebuildButtons()
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As C1CommandLink)
            MyBase.InsertItem(index, item)
            _owner.RebuildButtons()
        End Sub
    End Class

    ''' <summary>A tool strip showing one button per command link; a button click invokes its command.</summary>
    Public Class C1ToolBar
        Inherits ToolStrip

        Public Property CommandHolder As C1CommandHolder
        Public Property VisualStyle As VisualStyle
        Public Property VisualStyleBase As VisualStyle
        Public ReadOnly Property CommandLinks As CommandLinkCollection

        Public Sub New()
            MyBase.New()
            CommandLinks = New CommandLinkCollection(Me)
            GripStyle = ToolStripGripStyle.Hidden
        End Sub

        Friend Sub RebuildButtons()
            Items.Clear()
            For Each link In CommandLinks.OrderBy(Function(l) l.SortOrder)
                Dim cmd = link.Command
                If cmd Is Nothing OrElse Not cmd.Visible Then Continue For
                Dim b As New ToolStripButton(cmd.Text, cmd.Image, Sub() cmd.Invoke()) With {.ToolTipText = cmd.Text}
                b.DisplayStyle = If(cmd.Image Is Nothing, ToolStripItemDisplayStyle.Text, ToolStripItemDisplayStyle.Image)
                Items.Add(b)
            Next
        End Sub

        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            If Visible Then RebuildButtons()
            MyBase.OnVisibleChanged(e)
        End Sub
    End Class

    Public Class SelectedIndexChangingEventArgs
        Inherits CancelEventArgs
    End Class

    Public Delegate Sub SelectedIndexChangingEventHandler(sender As Object, e As SelectedIndexChangingEventArgs)

    ''' <summary>All pages of a docking tab, hidden ones included.</summary>
    Public Class DockingTabPageCollection
        Implements IEnumerable
        Private ReadOnly _owner As C1DockingTab
        Friend Sub New(owner As C1DockingTab)
            _owner = owner
        End Sub
        Public Sub Add(page As C1DockingTabPage)
            _owner.BasePages.Add(page)
        End Sub
        Public Sub Clear()
            _owner.AllPages.Clear()
            _owner.BasePages.Clear()
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _owner.AllPages.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As C1DockingTabPage
            Get
                Return _owner.AllPages(index)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _owner.AllPages.ToArray().GetEnumerator()
        End Function
    End Class

    ''' <summary>A tab control whose pages can be hidden and shown again.</summary>
    Public Class C1DockingTab
        Inherits TabControl
        Implements ISupportInitialize

        Friend ReadOnly AllPages As New List(Of C1DockingTabPage)

        Public Event SelectedIndexChanging As SelectedIndexChangingEventHandler

        ''' <summary>
        ''' VisualStyle and TabStyle only store the value in this stub, so TabControl's own look
        ''' shows. In ComponentOne these settings change how the tabs are drawn.
        ''' </summary>
        Public Property VisualStyle As VisualStyle
        Public Property VisualStyleBase As VisualStyle
        Public Property TabStyle As TabStyleEnum
        Public Property TabLook As ButtonLookFlags
        Public Property TabSizeMode As TabSizeModeEnum
        Public Property AlignTabs As StringAlignment
        Public Property Indent As Integer
        Public Property TabAreaSpacing As Integer
        Public Property TabsSpacing As Integer
        Public Property SelectedTabBold As Boolean
        Public Property TabsCanFocus As Boolean = True
        Public Shadows ReadOnly Property TabPages As DockingTabPageCollection
        ''' <summary>A 0 width or height means the tabs' size is worked out, as TabControl does when ItemSize is left alone.</summary>
        Public Shadows Property ItemSize As Size
            Get
                Return MyBase.ItemSize
            End Get
            Set(value As Size)
                If value.Width > 0 AndAlso value.Height > 0 Then MyBase.ItemSize = value
            End Set
        End Property

        Public Sub New()
            TabPages = New DockingTabPageCollection(Me)
        End Sub

        Friend ReadOnly Property BasePages As TabPageCollection
            Get
                Return MyBase.TabPages
            End Get
        End Property

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            Dim page = TryCast(e.Control, C1DockingTabPage)
            If page IsNot Nothing AndAlso Not AllPages.Contains(page) Then AllPages.Add(page)
        End Sub

        Friend Sub SetPageVisible(page As C1DockingTabPage, visible As Boolean)
            If Not visible Then
                MyBase.TabPages.Remove(page)
            ElseIf Not MyBase.TabPages.Contains(page) Then
                Dim at = AllPages.TakeWhile(Function(p) p IsNot page).Count(Function(p) MyBase.TabPages.Contains(p))
                MyBase.TabPages.Insert(at, page)
            End If
        End Sub

        Protected Overrides Sub OnSelecting(e As TabControlCancelEventArgs)
            Dim args As New SelectedIndexChangingEventArgs()
            RaiseEvent SelectedIndexChanging(Me, args)
            If args.Cancel Then e.Cancel = True
            MyBase.OnSelecting(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1DockingTabPage
        Inherits TabPage

        Private _tabVisible As Boolean = True

        Public Property CaptionText As String

        Public Property TabVisible As Boolean
            Get
                Return _tabVisible
            End Get
            Set(value As Boolean)
                _tabVisible = value
                Dim owner = TryCast(Parent, C1DockingTab)
                If owner Is Nothing Then owner = _owner
                If owner IsNot Nothing Then _owner = owner : owner.SetPageVisible(Me, value)
            End Set
        End Property

        Private _owner As C1DockingTab
    End Class

End Namespace
