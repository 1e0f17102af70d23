''' <summary>
''' A date and a time side by side.
''' </summary>
Public Class ISODateTimeEdit
    Inherits FlowLayoutPanel

    Public ReadOnly dtDate As New NNM.ISODateEdit
    Public ReadOnly tmTime As New NNM.ISOTimeEdit

    Public Sub New()
        MyBase.New()
        Me.AutoSize = True
        Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.WrapContents = False
        Me.Margin = New Padding(0)
        dtDate.Width = 80
        tmTime.Width = 50
        Me.Controls.Add(dtDate)
        Me.Controls.Add(tmTime)
    End Sub

End Class
