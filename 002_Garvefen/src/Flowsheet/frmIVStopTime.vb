Namespace Flowsheet
''' <summary>
''' Asks for the stop time of an IV (frmFlowsheet's Stop IV button). StopTime holds the time
''' picked when the dialog returns OK.
''' </summary>
Public Class frmIVStopTime
    Inherits System.Windows.Forms.Form

    Private WithEvents dtpStopTime As New DateTimePicker
    Private WithEvents cmdOK As New Button
    Private WithEvents cmdCancel As New Button

    Public Sub New()
        Me.Text = "IV Stop Time"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ClientSize = New Size(260, 90)
        Dim lbl As New Label With {.Text = "Stop Time:", .Location = New Point(12, 16), .AutoSize = True}
        dtpStopTime.Format = DateTimePickerFormat.Custom
        dtpStopTime.CustomFormat = "HH:mm"
        dtpStopTime.ShowUpDown = True
        dtpStopTime.Location = New Point(90, 12)
        dtpStopTime.Width = 80
        dtpStopTime.Value = Now
        cmdOK.Text = "OK"
        cmdOK.Location = New Point(90, 52)
        cmdCancel.Text = "Cancel"
        cmdCancel.Location = New Point(172, 52)
        cmdCancel.DialogResult = DialogResult.Cancel
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
        Me.Controls.AddRange(New Control() {lbl, dtpStopTime, cmdOK, cmdCancel})
    End Sub

    Public Property StopTime As DateTime
        Get
            Return dtpStopTime.Value
        End Get
        Set(value As DateTime)
            dtpStopTime.Value = value
        End Set
    End Property

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace
