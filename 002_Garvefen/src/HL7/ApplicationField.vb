Imports System.Runtime.InteropServices

Namespace HL7
''' <summary>
''' Describes one message field, where it sits by default and how it may be used. Clone gives a new
''' object with every property copied through the private constructor.
''' </summary>
<ComVisible(False)> Public Class ApplicationField
    Implements ICloneable

    'A name for this field
    'Data Type: string
    Public Property DisplayGroup() As String = ""
    Public Property InternalName() As String = ""
    Public Property DisplayFieldName() As String = ""

    Public Property DefaultLocation() As String = ""

    'The HL7 Version in which this field appears
    'Data Type: string
    Public Property HL7Version() As String = ""
    'Which segment is it in? MSH, OBR, OBX, etc. 
    'Which field, component and subComponent is it? 

    Public Property DefaultField() As Integer = 0
    Public Property DefaultComponent() As Integer = 0
    Public Property DefaultSubComponent() As Integer = 0

    'Which data type is it? 
    'Data Type: string
    Public Property DefaultDataType() As String = "" 'data type
    Public Property TypicallyNeedsTransltead() As Boolean = False

    Public Property AllowedSegments() As String = ""
    Public Property IsReadOnly() As Boolean = False
    Public Property IsLiteralOnly As Boolean = False

    Public Property UsedInNNM As Boolean = False
    Public Property UsedInND As Boolean = False

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Private, so copies are made only through Clone. A property left out here keeps its initial
    ''' value in the copy.
    ''' </summary>
    Private Sub New(af As ApplicationField)

        Me.DisplayGroup = af.DisplayGroup
        Me.InternalName = af.InternalName
        Me.DisplayFieldName = af.DisplayFieldName
        Me.DefaultLocation = af.DefaultLocation
        Me.HL7Version = af.HL7Version
        Me.DefaultField = af.DefaultField
        Me.DefaultComponent = af.DefaultComponent
        Me.DefaultSubComponent = af.DefaultSubComponent
        Me.DefaultDataType = af.DefaultDataType
        Me.TypicallyNeedsTransltead = af.TypicallyNeedsTransltead
        Me.AllowedSegments = af.AllowedSegments
        Me.IsReadOnly = af.IsReadOnly
        Me.IsLiteralOnly = af.IsLiteralOnly
        Me.UsedInNNM = af.UsedInNNM
        Me.UsedInND = af.UsedInND

    End Sub

    Public Function Clone() As Object Implements ICloneable.Clone
        Return New ApplicationField(Me)
    End Function
End Class

End Namespace
