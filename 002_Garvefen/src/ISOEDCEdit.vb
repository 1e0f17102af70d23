''' <summary>
''' Estimated date of confinement with the basis it was set on.
''' </summary>
Public Class ISOEDCEdit
    Inherits FlowLayoutPanel

    Public ReadOnly dtDate As New NNM.ISODateEdit
    Public ReadOnly cmbBasis As New NNM.ISOComboBox

    Public Sub New()
        MyBase.New()
        Me.AutoSize = True
        Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.WrapContents = False
        Me.Margin = New Padding(0)
        ' The leading blank item lets the basis stay unset; DropDownList style limits the box to
        ' these five entries.
        For Each t As String In New String() {"", "Exam", "LMP", "Ultrasound", "Other"}
            cmbBasis.Items.Add(t)
        Next
        cmbBasis.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        dtDate.Width = 80
        cmbBasis.Width = 90
        ' The row order is date box, "Basis" label, basis list; the label's top margin of 4 lines
        ' it up with the box text.
        Me.Controls.Add(dtDate)
        Me.Controls.Add(New Label With {.Text = "Basis", .AutoSize = True, .Margin = New Padding(2, 4, 2, 0)})
        Me.Controls.Add(cmbBasis)
    End Sub

End Class
