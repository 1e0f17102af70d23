' Describes one configurable attribute: its name and description, what kind of value it accepts,
' example texts and results, a sort position and its current Value. The copy constructor copies
' every property one by one, and Clone returns such a copy, so a cloned attribute can change its
' Value without altering the source.
Imports System.Runtime.InteropServices

Namespace HL7
<ComVisible(False)> Public Class InterfaceAttribute
    Implements ICloneable

    Public Property AttributeName() As String = ""
    Public Property AttributeDescription() As String = ""
    Public Property ValueAllowed() As Boolean = False
    Public Property IsNumeric() As Boolean = False
    Public Property IsBoolean() As Boolean = False
    Public Property ExampleText() As String = ""
    Public Property ExampleValue() As String = ""
    Public Property ExampleResult() As String = ""

    Public Property Example2Text() As String = ""
    Public Property Example2Result() As String = ""
    Public Property SortOrder() As Integer = 0

    Public Property Value() As String = ""


    Public Sub New()
    End Sub
    ''' <summary>
    ''' Any property added to the class must also be copied here, or clones will carry that
    ''' property's default instead of the source's value.
    ''' </summary>
    Public Sub New(att As InterfaceAttribute)
        Me.AttributeName = att.AttributeName
        Me.AttributeDescription = att.AttributeDescription
        Me.ValueAllowed = att.ValueAllowed
        Me.IsNumeric = att.IsNumeric
        Me.IsBoolean = att.IsBoolean
        Me.ExampleText = att.ExampleText
        Me.ExampleValue = att.ExampleValue
        Me.ExampleResult = att.ExampleResult
        Me.Example2Text = att.Example2Text
        Me.Example2Result = att.Example2Result
        Me.SortOrder = att.SortOrder
        Me.Value = att.Value
    End Sub

    Public Function Clone() As Object Implements ICloneable.Clone
        Return New InterfaceAttribute(Me)
    End Function
End Class
End Namespace
