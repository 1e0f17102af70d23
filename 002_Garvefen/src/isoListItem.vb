''' <summary>
''' A value/text pair shown in list and combo boxes (Value is the bound value, Text the display).
''' </summary>
Public Class isoListItem
    Public Property Value As String
    Public Property Text As String

    Public Sub New()
    End Sub

    Public Sub New(ByVal Value As String, ByVal Text As String)
        Me.Value = Value
        Me.Text = Text
    End Sub

    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class
