''' <summary>
''' Apgar scores at one, five and ten minutes (0 to 10 each).
''' </summary>
Public Class ISOApgarEdit
    Inherits FlowLayoutPanel

    ''' <summary>
    ''' These are public read-only fields, so the hosting form reads and writes each score directly;
    ''' the box references themselves cannot be replaced.
    ''' </summary>
    Public ReadOnly txtOneMin As New NNM.ISONumericTextBox
    Public ReadOnly txtFiveMin As New NNM.ISONumericTextBox
    Public ReadOnly txtTenMin As New NNM.ISONumericTextBox

    Public Sub New()
        MyBase.New()
        Me.AutoSize = True
        Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.WrapContents = False
        Me.Margin = New Padding(0)
        ' Each box takes whole numbers only, limited to 0 through 10, the Apgar range; the five
        ' and ten minute boxes repeat the same settings.
        txtOneMin.Width = 40
        txtOneMin.DecimalPlaces = 0
        txtOneMin.MinValue = 0
        txtOneMin.MaxValue = 10
        txtFiveMin.Width = 40
        txtFiveMin.DecimalPlaces = 0
        txtFiveMin.MinValue = 0
        txtFiveMin.MaxValue = 10
        txtTenMin.Width = 40
        txtTenMin.DecimalPlaces = 0
        txtTenMin.MinValue = 0
        txtTenMin.MaxValue = 10
        ' Labels and boxes are added alternately, so the row reads 1 min, box, 5 min, box, 10 min,
        ' box; a top margin of 4 lowers each label to line up with the box text.
        Me.Controls.Add(New Label With {.Text = "1 min", .AutoSize = True, .Margin = New Padding(2, 4, 2, 0)})
        Me.Controls.Add(txtOneMin)
        Me.Controls.Add(New Label With {.Text = "5 min", .AutoSize = True, .Margin = New Padding(2, 4, 2, 0)})
        Me.Controls.Add(txtFiveMin)
        Me.Controls.Add(New Label With {.Text = "10 min", .AutoSize = True, .Margin = New Padding(2, 4, 2, 0)})
        Me.Controls.Add(txtTenMin)
    End Sub

End Class
