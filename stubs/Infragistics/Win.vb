' Stand-in for Infragistics.Win (the shared appearance and editor types of the Infragistics controls), which no
' registry serves: only the types and members the project calls.
Namespace Infragistics.Win

    Public Enum DefaultableBoolean
        [Default]
        [True]
        [False]
    End Enum

    ''' <summary>Font settings of an appearance; a change is passed on to the owner.</summary>
    Public Class FontData
        Friend Event Changed As EventHandler
        Private m_Bold As DefaultableBoolean

        Public Property Bold As DefaultableBoolean
            Get
                Return m_Bold
            End Get
            Set(ByVal value As DefaultableBoolean)
                m_Bold = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
    End Class

    ''' <summary>Look of an element: its image (an image list index) and font.</summary>
    Public Class Appearance
        Friend Event Changed As EventHandler
        Private m_Image As Object
        Private WithEvents m_FontData As New FontData

        Public Property Image As Object
            Get
                Return m_Image
            End Get
            Set(ByVal value As Object)
                m_Image = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public ReadOnly Property FontData As FontData
            Get
                Return m_FontData
            End Get
        End Property

        Private Sub FontData_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles m_FontData.Changed
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>Text editor used to edit a label in place: a real TextBox.</summary>
    Public Class EditorWithText
        Private ReadOnly m_TextBox As New TextBox

        Public ReadOnly Property TextBox As TextBox
            Get
                Return m_TextBox
            End Get
        End Property

        Public Property SelectionStart As Integer
            Get
                Return m_TextBox.SelectionStart
            End Get
            Set(ByVal value As Integer)
                m_TextBox.SelectionStart = value
            End Set
        End Property

        Public Property SelectionLength As Integer
            Get
                Return m_TextBox.SelectionLength
            End Get
            Set(ByVal value As Integer)
                m_TextBox.SelectionLength = value
            End Set
        End Property
    End Class

    ''' <summary>The area an element takes on screen, in control coordinates.</summary>
    Public Class UIElement
        Private ReadOnly m_Rect As Rectangle

        Friend Sub New(ByVal rect As Rectangle)
            m_Rect = rect
        End Sub

        Public ReadOnly Property Rect As Rectangle
            Get
                Return m_Rect
            End Get
        End Property
    End Class

End Namespace
