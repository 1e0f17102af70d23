' Stand-in for ComponentOne's C1.Win.C1SplitContainer, written from the project's own calls: a container that
' lays out its panels side by side (left-docked panels keep their width, a fill panel takes the rest), each
' under a header showing its Text. Look-and-feel settings are plain properties.
Imports System.ComponentModel

Namespace C1.Win.C1SplitContainer

    Public Enum PanelDockStyle
        Left
        Fill
    End Enum

    Public Enum PanelTextAlign
        Left
        Center
    End Enum

    Public Enum ToolTipGradient
        Color
        Picture
        Vista
    End Enum

    Public Class C1SplitterPanel
        Inherits Panel

        Private _dock As PanelDockStyle

        Public Property HeaderTextAlign As PanelTextAlign
        ''' <summary>
        ''' Only stored here. OnLayout gives a left-docked panel its own Width and gives the fill
        ''' panel what is left, whereas in C1SplitContainer SizeRatio sets the panel's size as a
        ''' percentage of the container.
        ''' </summary>
        Public Property SizeRatio As Double

        Public Shadows Property Dock As PanelDockStyle
            Get
                Return _dock
            End Get
            Set(value As PanelDockStyle)
                _dock = value
                Parent?.PerformLayout()
            End Set
        End Property

        <Browsable(True)> Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                Parent?.Invalidate()
            End Set
        End Property
    End Class

    Public Class PanelCollection
        Private ReadOnly _owner As C1SplitContainer
        Friend Sub New(owner As C1SplitContainer)
            _owner = owner
        End Sub
        Public Sub Add(panel As C1SplitterPanel)
            _owner.Controls.Add(panel)
        End Sub
    End Class

    Public Class C1SplitContainer
        Inherits Panel
        Implements ISupportInitialize

        Private Const HeaderHeight As Integer = 22

        Public Property BorderWidth As Integer = 1
        Public Property CollapsingAreaColor As Color
        Public Property CollapsingCueColor As Color
        Public Property FixedLineColor As Color
        Public Property SplitterColor As Color
        Public Property ToolTipGradient As ToolTipGradient
        Public Property UseParentVisualStyle As Boolean = True
        Public ReadOnly Property Panels As PanelCollection

        Public Sub New()
            Panels = New PanelCollection(Me)
            DoubleBuffered = True
        End Sub

        Private Function PanelList() As List(Of C1SplitterPanel)
            Return Controls.OfType(Of C1SplitterPanel)().ToList()
        End Function

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim area = ClientRectangle
            area.Inflate(-BorderWidth, -BorderWidth)
            Dim fixedWidth = PanelList().Where(Function(p) p.Dock = PanelDockStyle.Left).Sum(Function(p) p.Width + BorderWidth)
            Dim x = area.Left
            For Each p In PanelList()
                Dim w = If(p.Dock = PanelDockStyle.Left, p.Width, Math.Max(0, area.Width - fixedWidth))
                p.SetBounds(x, area.Top + HeaderHeight, w, Math.Max(0, area.Height - HeaderHeight))
                x += w + BorderWidth
            Next
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each p In PanelList()
                Dim header As New Rectangle(p.Left, p.Top - HeaderHeight, p.Width, HeaderHeight)
                Dim flags = TextFormatFlags.VerticalCenter Or If(p.HeaderTextAlign = PanelTextAlign.Center, TextFormatFlags.HorizontalCenter, TextFormatFlags.Left)
                TextRenderer.DrawText(e.Graphics, p.Text, Font, header, ForeColor, flags)
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            PerformLayout()
        End Sub
    End Class

End Namespace
