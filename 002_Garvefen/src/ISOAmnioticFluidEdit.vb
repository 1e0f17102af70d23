''' <summary>
''' Amniotic fluid: clear, bloody and meconium-stained, each its own check box.
''' </summary>
Public Class ISOAmnioticFluidEdit
    Inherits FlowLayoutPanel

    ''' <summary>
    ''' The three boxes are independent check boxes, so any mix can be ticked, including none or all
    ''' three; the hosting form reads each box's state directly.
    ''' </summary>
    Public ReadOnly chkClear As New ISOCheckbox
    Public ReadOnly chkBlood As New ISOCheckbox
    Public ReadOnly chkMeconium As New ISOCheckbox

    Public Sub New()
        MyBase.New()
        Me.AutoSize = True
        Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
        ' WrapContents False keeps the boxes on one row, and GrowAndShrink sizes the panel to
        ' their combined width.
        Me.WrapContents = False
        Me.Margin = New Padding(0)
        chkClear.Text = "Clear"
        chkBlood.Text = "Blood"
        chkMeconium.Text = "Meconium"
        chkClear.AutoSize = True
        chkBlood.AutoSize = True
        chkMeconium.AutoSize = True
        Me.Controls.Add(chkClear)
        Me.Controls.Add(chkBlood)
        Me.Controls.Add(chkMeconium)
    End Sub

End Class
