''' <summary>
''' Zip code as its five-digit part and its plus-four part.
''' </summary>
Public Class ISOZipCodeEdit
    Inherits FlowLayoutPanel

    Public ReadOnly txtZip As New ISOTextBox
    Public ReadOnly txtZipPlus4 As New ISOTextBox

    Public Sub New()
        MyBase.New()
        Me.AutoSize = True
        Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.WrapContents = False
        Me.Margin = New Padding(0)
        ' The widths only size the boxes; nothing here limits the text to digits or to five or
        ' four characters.
        txtZip.Width = 50
        txtZipPlus4.Width = 40
        ' The row reads zip, "-", plus-four.
        Me.Controls.Add(txtZip)
        Me.Controls.Add(New Label With {.Text = "-", .AutoSize = True, .Margin = New Padding(2, 4, 2, 0)})
        Me.Controls.Add(txtZipPlus4)
    End Sub

End Class
