' Describes each setting: its name, display text, default value, type, hint string and optional
' callbacks. There is one subclass per kind of field, and each subclass fixes the ConfigItemType
' and adds its own extras. The extras are the range for ints, the list entries for lists, and the
' button caption and handler for strings. The Hints property parses the raw hint string into name
' and parameter pairs on every read.
Imports System.Windows.Forms

Public MustInherit Class ConfigItemDefBase

    Public SettingName As String

    Public HintsString As String

    ''' <summary>
    ''' Rebuilt on each access; Nothing when there are no hints. The text is lowercased and then
    ''' split on "|". "Password|Range(1, 10)" gives "password" with no parameters and "range(1, 10)"
    ''' with parameters "1" and "10". Text after the first ")" is ignored.
    ''' </summary>
    Protected ReadOnly Property Hints As List(Of Hint)
        Get
            If String.IsNullOrEmpty(HintsString) Then Return Nothing
            Dim hintData As New List(Of Hint)
            Dim HintDataStr() As String = HintsString.ToLower.Split("|")
            For Each hintStr As String In HintDataStr
                Dim hintCommands() As String = hintStr.Split("(")
                Dim parameters() As String = Nothing
                If hintCommands.Count > 1 Then parameters = hintCommands(1).Split(")")(0).Split(",")
                'trim all the characters in the parameter array
                If parameters IsNot Nothing Then
                    For i As Integer = 0 To parameters.Count - 1
                        parameters(i) = parameters(i).Trim
                    Next
                End If
                hintData.Add(New Hint(hintStr, parameters))
            Next
            Return hintData
        End Get
    End Property

    ''' <summary>
    ''' fk holds the whole lowercased hint text, including any parentheses, not just the part before
    ''' "(".
    ''' </summary>
    Public Structure Hint
        Dim fk As String
        Dim Parameters() As String
        Public Sub New(ByVal Hint As String, ByVal Parameters() As String)
            fk = Hint
            Me.Parameters = Parameters
        End Sub
    End Structure

    Public DisplayName As String
    Public ValueChanged As ConfigCollection.ValueChangedDelegate
    Public Validate As ConfigCollection.ValidateDelegate

    ''' <summary>
    ''' Its type depends on the subclass: Boolean, Integer, String or Color. The database collection
    ''' stores it through ToString.
    ''' </summary>
    Public DefaultValue As Object

    Public ItemType As ConfigItemType

    ''' <summary>
    ''' Colour buttons use Button; there is no separate colour type.
    ''' </summary>
    Public Enum ConfigItemType
        [String]
        Int
        Time
        [Boolean]
        List
        Button
        Line
        Label
    End Enum

    Public Sub New(ByVal setting As String,
                   ByVal display As String,
                   ByVal defaultValue As Object,
                   ByVal hints As String,
                   ByVal valueChanged As ConfigCollection.ValueChangedDelegate,
                   ByVal validate As ConfigCollection.ValidateDelegate,
                   ByVal itemType As ConfigItemType)
        SettingName = setting
        HintsString = hints
        DisplayName = display
        HintsString = hints
        Me.ValueChanged = valueChanged
        Me.Validate = validate
        Me.DefaultValue = defaultValue
        Me.ItemType = itemType
    End Sub
End Class

''' <summary>
''' Every field is Nothing, so a line has no setting name and cannot be looked up by name.
''' </summary>
Public Class ConfigItemDefLine
    Inherits ConfigItemDefBase
    Public Sub New()
        MyBase.New(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, ConfigItemDefBase.ConfigItemType.Line)
    End Sub
End Class

Public Class ConfigItemDefLabel
    Inherits ConfigItemDefBase
    ''' <summary>
    ''' The setting argument carries the label's control name and display carries its text.
    ''' </summary>
    Public Sub New(ByVal setting As String, ByVal display As String)
        MyBase.New(setting, display, Nothing, Nothing, Nothing, Nothing, ConfigItemDefBase.ConfigItemType.Label)
    End Sub
End Class

Public Class ConfigItemDefBool
    Inherits ConfigItemDefBase

    Public Sub New(ByVal setting As String, ByVal display As String, ByVal defaultValue As Boolean, ByVal hints As String, ByVal valueChanged As ConfigCollection.ValueChangedDelegate, ByVal validate As ConfigCollection.ValidateDelegate)
        MyBase.New(setting, display, defaultValue, hints, valueChanged, validate, ConfigItemDefBase.ConfigItemType.Boolean)
    End Sub
End Class

Public Class ConfigItemDefInt
    Inherits ConfigItemDefBase

    ''' <summary>
    ''' An inclusive-looking range that is kept only on the definition; no code here enforces it.
    ''' </summary>
    Public MinVal As Integer
    Public MaxVal As Integer

    Public Sub New(ByVal setting As String, ByVal display As String, ByVal defaultValue As Integer, ByVal min As Integer, ByVal max As Integer, ByVal hints As String, ByVal valueChanged As ConfigCollection.ValueChangedDelegate, ByVal validate As ConfigCollection.ValidateDelegate)
        MyBase.New(setting, display, defaultValue, hints, valueChanged, validate, ConfigItemDefBase.ConfigItemType.Int)
        MinVal = min
        MaxVal = max
    End Sub

End Class

Public Class ConfigItemDefList
    Inherits ConfigItemDefBase

    ''' <summary>
    ''' Maps stored value to caption, in the shape produced by ListDataStr and ListDataDB.
    ''' </summary>
    Public ListData As Dictionary(Of String, String)

    Public Sub New(ByVal setting As String, ByVal display As String, ByVal items As Dictionary(Of String, String), ByVal defaultValue As String, ByVal hints As String, ByVal valueChanged As ConfigCollection.ValueChangedDelegate, ByVal validate As ConfigCollection.ValidateDelegate)
        MyBase.New(setting, display, defaultValue, hints, valueChanged, validate, ConfigItemDefBase.ConfigItemType.List)
        ListData = items
    End Sub

End Class

Public Class ConfigItemDefString
    Inherits ConfigItemDefBase

    ''' <summary>
    ''' An optional button beside the field. When clicked, the handler receives the sender and the
    ''' setting name.
    ''' </summary>
    Public FieldButtonClicked As ConfigCollection.ConfigButtonClickDelegate
    Public FieldButtonCaption As String

    Public Sub New(ByVal setting As String, ByVal display As String, ByVal defaultValue As String, ByVal hints As String,
                   ByVal valueChanged As ConfigCollection.ValueChangedDelegate, ByVal validate As ConfigCollection.ValidateDelegate,
                   ByVal FieldButtonCaption As String, ByVal FieldButtonClicked As ConfigCollection.ConfigButtonClickDelegate)
        MyBase.New(setting, display, defaultValue, hints, valueChanged, validate, ConfigItemDefBase.ConfigItemType.String)
        Me.FieldButtonCaption = FieldButtonCaption
        Me.FieldButtonClicked = FieldButtonClicked
    End Sub

End Class

Public Class ConfigItemDefTime
    Inherits ConfigItemDefBase

    Public Sub New(ByVal setting As String, ByVal display As String, ByVal defaultValue As String, ByVal hints As String, ByVal valueChanged As ConfigCollection.ValueChangedDelegate, ByVal validate As ConfigCollection.ValidateDelegate)
        MyBase.New(setting, display, defaultValue, hints, valueChanged, validate, ConfigItemDefBase.ConfigItemType.Time)
    End Sub

End Class

Public Class ConfigItemDefColorButton
    Inherits ConfigItemDefBase

    Public Sub New(ByVal setting As String, ByVal display As String, ByVal defaultValue As Drawing.Color, ByVal hints As String, ByVal valueChanged As ConfigCollection.ValueChangedDelegate, ByVal validate As ConfigCollection.ValidateDelegate)
        MyBase.New(setting, display, defaultValue, hints, valueChanged, validate, ConfigItemDefBase.ConfigItemType.Button)
    End Sub
End Class
