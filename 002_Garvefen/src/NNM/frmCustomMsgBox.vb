Namespace NNM
''' <summary>
''' A message box with buttons of the caller's captions. Prompt returns the number of the button
''' pressed, from 1 in the order given, or 0 when the box is closed without one.
''' </summary>
Public Class frmCustomMsgBox
    Inherits Form

    ''' <summary>
    ''' This stays 0 unless a button is clicked, so Prompt returns 0 when the box is closed from the
    ''' title bar.
    ''' </summary>
    Private _choice As Integer
    Friend ReadOnly lblMessage As New Label
    Friend ReadOnly pnlButtons As New FlowLayoutPanel

    Public Sub New(ByVal Message As String, ByVal Title As String, ByVal ButtonCaptions() As String)
        Text = Title
        StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog
        MinimizeBox = False
        MaximizeBox = False
        ' The form sizes itself to fit the label and buttons. FixedDialog stops the user from
        ' resizing it.
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        lblMessage.Text = Message
        lblMessage.AutoSize = True
        ' A maximum height of 0 means no height limit, so long messages wrap at 460 pixels and
        ' grow downward.
        lblMessage.MaximumSize = New Size(460, 0)
        lblMessage.Margin = New Padding(12)
        lblMessage.Dock = DockStyle.Top
        pnlButtons.AutoSize = True
        pnlButtons.Dock = DockStyle.Bottom
        For i As Integer = 0 To ButtonCaptions.Length - 1
            ' Tag holds the button's 1-based position. For example, captions "Yes", "No", "Cancel"
            ' give 1, 2 and 3.
            Dim cmd As New Button With {.Text = ButtonCaptions(i), .AutoSize = True, .Tag = i + 1}
            AddHandler cmd.Click, Sub(sender As Object, e As EventArgs)
                                      _choice = CInt(CType(sender, Button).Tag)
                                      ' Setting DialogResult on a modal form closes it, which ends
                                      ' ShowDialog in Prompt.
                                      DialogResult = DialogResult.OK
                                  End Sub
            pnlButtons.Controls.Add(cmd)
        Next
        Controls.Add(pnlButtons)
        Controls.Add(lblMessage)
    End Sub

    Public ReadOnly Property Choice As Integer
        Get
            Return _choice
        End Get
    End Property

    ''' <summary>
    ''' ParamArray lets callers list the captions inline. With no captions, no buttons appear and
    ''' the result is 0.
    ''' </summary>
    Public Shared Function Prompt(ByVal Message As String, ByVal Title As String, ByVal ParamArray ButtonCaptions() As String) As Integer
        Using frm As New frmCustomMsgBox(Message, Title, ButtonCaptions)
            frm.ShowDialog()
            ' Choice is read inside Using, before the form is disposed.
            Return frm.Choice
        End Using
    End Function

End Class
End Namespace
