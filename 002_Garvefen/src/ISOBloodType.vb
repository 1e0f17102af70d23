''' <summary>
''' Blood type (A, B, AB, O) and Rh (+, -) as two lists.
''' </summary>
Public Class ISOBloodType
    Inherits FlowLayoutPanel

    Public ReadOnly cmbType As New NNM.ISOComboBox
    Public ReadOnly cmbRh As New NNM.ISOComboBox

    Public Sub New()
        MyBase.New()
        Me.AutoSize = True
        Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.WrapContents = False
        Me.Margin = New Padding(0)
        ' The blank first item lets the list show no choice; with DropDownList style, only listed
        ' values can be picked, never typed text.
        For Each t As String In New String() {"", "A", "B", "AB", "O"}
            cmbType.Items.Add(t)
        Next
        For Each t As String In New String() {"", "+", "-"}
            cmbRh.Items.Add(t)
        Next
        ' The same restriction applies to the Rh list, so its value is always blank, + or -.
        cmbType.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        cmbRh.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        cmbType.Width = 50
        cmbRh.Width = 40
        ' The row reads type, "Rh", sign; for example, picking AB and - shows AB Rh -.
        Me.Controls.Add(cmbType)
        Me.Controls.Add(New Label With {.Text = "Rh", .AutoSize = True, .Margin = New Padding(2, 4, 2, 0)})
        Me.Controls.Add(cmbRh)
    End Sub

End Class
