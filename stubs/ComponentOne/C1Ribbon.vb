' Stand-in for ComponentOne's C1.Win.C1Ribbon (status bar and ribbon items), written from the project's own calls.
' C1StatusBar is a StatusStrip; the ribbon items are tool strip items (a button or menu raises Click, a track
' bar and a date picker raise ValueChanged). Look-and-feel settings are plain properties.
Imports System.ComponentModel

Namespace C1.Win.C1Ribbon

    Public Enum VisualStyle
        Custom
        Office2010Blue
        Office2010Black
        Office2010Silver
        VS2012
    End Enum

    Public Class RibbonButton
        Inherits ToolStripMenuItem
        Public Sub New()
        End Sub
        Public Sub New(text As String)
            MyBase.New(text)
        End Sub
    End Class

    Public Class RibbonSeparator
        Inherits ToolStripSeparator
    End Class

    Public Class RibbonLabel
        Inherits ToolStripLabel
    End Class

    ''' <summary>A drop-down menu; Items are its drop-down items.</summary>
    Public Class RibbonMenu
        Inherits ToolStripDropDownButton
        Public ReadOnly Property Items As ToolStripItemCollection
            Get
                Return DropDownItems
            End Get
        End Property
    End Class

    ''' <summary>A track bar hosted in a tool strip.</summary>
    Public Class RibbonTrackBar
        Inherits ToolStripControlHost

        Public Event ValueChanged As EventHandler

        Public Property ButtonPressDelay As Integer
        Public Property ButtonPressInterval As Integer
        Public Property Description As String

        Public Sub New()
            MyBase.New(New TrackBar With {.AutoSize = False, .Height = 20, .TickStyle = TickStyle.None})
            AddHandler Bar.ValueChanged, Sub(s, e) RaiseEvent ValueChanged(Me, e)
        End Sub

        Private ReadOnly Property Bar As TrackBar
            Get
                Return CType(Control, TrackBar)
            End Get
        End Property

        Public Property Minimum As Integer
            Get
                Return Bar.Minimum
            End Get
            Set(value As Integer)
                Bar.Minimum = value
            End Set
        End Property

        Public Property Maximum As Integer
            Get
                Return Bar.Maximum
            End Get
            Set(value As Integer)
                Bar.Maximum = value
            End Set
        End Property

        Public Property Value As Integer
            Get
                Return Bar.Value
            End Get
            Set(value As Integer)
                Bar.Value = Math.Max(Bar.Minimum, Math.Min(Bar.Maximum, value))
            End Set
        End Property
    End Class

    ''' <summary>A labelled date picker hosted in a tool strip.</summary>
    Public Class RibbonDatePicker
        Inherits ToolStripControlHost

        Private ReadOnly _label As New Label With {.AutoSize = True, .Dock = DockStyle.Left, .TextAlign = ContentAlignment.MiddleLeft}
        Private ReadOnly _picker As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Dock = DockStyle.Right}

        Public Event ValueChanged As EventHandler

        Public Sub New()
            MyBase.New(New Panel With {.Height = 20, .Width = 160})
            Control.Controls.Add(_picker)
            Control.Controls.Add(_label)
            AddHandler _picker.ValueChanged, Sub(s, e) RaiseEvent ValueChanged(Me, e)
        End Sub

        Public Property Label As String
            Get
                Return _label.Text
            End Get
            Set(value As String)
                _label.Text = value
                Control.Width = _label.PreferredWidth + _picker.Width
            End Set
        End Property

        Public Property TextAreaWidth As Integer
            Get
                Return _picker.Width
            End Get
            Set(value As Integer)
                _picker.Width = value + 20
                Control.Width = _label.PreferredWidth + _picker.Width
            End Set
        End Property

        Public Property Format As String
            Get
                Return _picker.CustomFormat
            End Get
            Set(value As String)
                _picker.CustomFormat = value
                _picker.Format = DateTimePickerFormat.Custom
            End Set
        End Property

        Public Property Value As Date
            Get
                Return _picker.Value
            End Get
            Set(value As Date)
                _picker.Value = value
            End Set
        End Property
    End Class

    Public Class ToolTipSettings
        Public Property Active As Boolean = True
    End Class

    ''' <summary>The items of one side of the status bar.</summary>
    Public Class PaneItemCollection
        Private ReadOnly _owner As C1StatusBar
        Private ReadOnly _alignment As ToolStripItemAlignment
        Friend Sub New(owner As C1StatusBar, alignment As ToolStripItemAlignment)
            _owner = owner
            _alignment = alignment
        End Sub
        Public Sub Add(item As ToolStripItem)
            item.Alignment = _alignment
            _owner.Items.Add(item)
        End Sub
    End Class

    Public Class C1StatusBar
        Inherits StatusStrip
        Implements ISupportInitialize

        ''' <summary>
        ''' VisualStyle is only stored in this stub and changes nothing on screen, unlike
        ''' ComponentOne's C1StatusBar, where it sets the status bar's look.
        ''' </summary>
        Public Property VisualStyle As VisualStyle
        Public ReadOnly Property ToolTipSettings As New ToolTipSettings
        Public ReadOnly Property LeftPaneItems As PaneItemCollection
        Public ReadOnly Property RightPaneItems As PaneItemCollection

        Public Sub New()
            LayoutStyle = ToolStripLayoutStyle.HorizontalStackWithOverflow
            LeftPaneItems = New PaneItemCollection(Me, ToolStripItemAlignment.Left)
            RightPaneItems = New PaneItemCollection(Me, ToolStripItemAlignment.Right)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
