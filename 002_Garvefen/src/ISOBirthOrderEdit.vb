''' <summary>
''' Birth order of a multiple birth: this infant's position "of" the total.
''' </summary>
Public Class ISOBirthOrderEdit
    Inherits FlowLayoutPanel

    Public ReadOnly txtOrder As New NNM.ISONumericTextBox
    Public ReadOnly txtOf As New NNM.ISONumericTextBox

    Public Sub New()
        MyBase.New()
        Me.AutoSize = True
        Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.WrapContents = False
        Me.Margin = New Padding(0)
        ' Both boxes take whole numbers of 0 or more, with no upper limit set on either.
        txtOrder.Width = 40
        txtOrder.DecimalPlaces = 0
        txtOrder.MinValue = 0
        txtOf.Width = 40
        txtOf.DecimalPlaces = 0
        txtOf.MinValue = 0
        ' The add order gives the row order box, "of", total box; for example, the second of twins
        ' reads 2 of 3.
        Me.Controls.Add(txtOrder)
        Me.Controls.Add(New Label With {.Text = "of", .AutoSize = True, .Margin = New Padding(2, 4, 2, 0)})
        Me.Controls.Add(txtOf)
    End Sub

End Class
