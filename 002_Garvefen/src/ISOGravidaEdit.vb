''' <summary>
''' Gravida with the F(ull term), P(remature), A(bortion) and L(iving children) counts.
''' </summary>
Public Class ISOGravidaEdit
    Inherits FlowLayoutPanel

    ''' <summary>
    ''' Each count is a public read-only field, so the hosting form reads and writes the values
    ''' directly; the boxes themselves cannot be swapped out.
    ''' </summary>
    Public ReadOnly txtGravida As New NNM.ISONumericTextBox
    Public ReadOnly txtF As New NNM.ISONumericTextBox
    Public ReadOnly txtP As New NNM.ISONumericTextBox
    Public ReadOnly txtA As New NNM.ISONumericTextBox
    Public ReadOnly txtL As New NNM.ISONumericTextBox

    Public Sub New()
        MyBase.New()
        Me.AutoSize = True
        Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.WrapContents = False
        Me.Margin = New Padding(0)
        ' All five boxes get the same setup: 32 pixels wide, whole numbers only, minimum 0 and no
        ' maximum, so for example G 3 F 1 P 1 A 0 L 2 is accepted as typed.
        txtGravida.Width = 32
        txtGravida.DecimalPlaces = 0
        txtGravida.MinValue = 0
        txtF.Width = 32
        txtF.DecimalPlaces = 0
        txtF.MinValue = 0
        txtP.Width = 32
        txtP.DecimalPlaces = 0
        txtP.MinValue = 0
        txtA.Width = 32
        txtA.DecimalPlaces = 0
        txtA.MinValue = 0
        txtL.Width = 32
        txtL.DecimalPlaces = 0
        txtL.MinValue = 0
        ' Each letter label goes before its box, so the row reads G, F, P, A, L; WrapContents
        ' False keeps all ten controls on one line.
        Me.Controls.Add(New Label With {.Text = "G", .AutoSize = True, .Margin = New Padding(2, 4, 2, 0)})
        Me.Controls.Add(txtGravida)
        Me.Controls.Add(New Label With {.Text = "F", .AutoSize = True, .Margin = New Padding(2, 4, 2, 0)})
        Me.Controls.Add(txtF)
        Me.Controls.Add(New Label With {.Text = "P", .AutoSize = True, .Margin = New Padding(2, 4, 2, 0)})
        Me.Controls.Add(txtP)
        Me.Controls.Add(New Label With {.Text = "A", .AutoSize = True, .Margin = New Padding(2, 4, 2, 0)})
        Me.Controls.Add(txtA)
        Me.Controls.Add(New Label With {.Text = "L", .AutoSize = True, .Margin = New Padding(2, 4, 2, 0)})
        Me.Controls.Add(txtL)
    End Sub

End Class
