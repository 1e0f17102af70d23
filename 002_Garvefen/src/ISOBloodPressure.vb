''' <summary>
''' Shows the blood pressure text of a vitals entry, with a button that opens the blood pressure
''' screen on that entry; the text is refreshed after a save there.
''' </summary>
Public Class ISOBloodPressure
    Inherits FlowLayoutPanel

    Private ReadOnly txtBP As New TextBox
    Private WithEvents cmdBP As New ISOButton
    Private _vitals1 As Flowsheet.mdlFlowsheetVitals1

    Public Sub New()
        MyBase.New()
        Me.AutoSize = True
        Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.WrapContents = False
        Me.Margin = New Padding(0)
        txtBP.ReadOnly = True
        txtBP.Width = 160
        cmdBP.Text = "BP"
        cmdBP.Size = New Size(35, 20)
        cmdBP.Enabled = False
        Me.Controls.Add(txtBP)
        Me.Controls.Add(cmdBP)
    End Sub

    ''' <summary>
    ''' The vitals entry edited; Nothing clears the text and disables the button.
    ''' </summary>
    Public Property Vitals1() As Flowsheet.mdlFlowsheetVitals1
        Get
            Return _vitals1
        End Get
        Set(ByVal value As Flowsheet.mdlFlowsheetVitals1)
            _vitals1 = value
            cmdBP.Enabled = value IsNot Nothing
            ShowBP()
        End Set
    End Property

    Private Sub ShowBP()
        If _vitals1 Is Nothing Then
            txtBP.Text = ""
        Else
            txtBP.Text = _vitals1.FieldStr("BPText")
        End If
    End Sub

    Private Sub cmdBP_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdBP.Click
        If _vitals1 Is Nothing Then Exit Sub
        Using frm As New Flowsheet.frmnrsBP(_vitals1, NNM.modNNMForms.FormModeEnum.EditEntryMode)
            If frm.ShowDialog() = DialogResult.OK Then ShowBP()
        End Using
    End Sub

End Class
