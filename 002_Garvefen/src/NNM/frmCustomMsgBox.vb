Namespace NNM
''' <summary>
''' A message box with buttons of the caller's own captions. Prompt returns the 1-based position
''' of the button pressed, or 0 when the box is closed without one.
''' </summary>
Public Class frmCustomMsgBox
    Inherits System.Windows.Forms.Form

    Private _result As Integer = 0

    Private Sub New(ByVal text As String, ByVal caption As String, ByVal buttons() As String)
        Me.Text = caption
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Dim lbl As New Label With {.Text = text, .Location = New Point(12, 12), .MaximumSize = New Size(560, 0), .AutoSize = True}
        Me.Controls.Add(lbl)
        Dim top As Integer = lbl.PreferredSize.Height + 24
        Dim left As Integer = 12
        For i As Integer = 0 To buttons.Length - 1
            Dim b As New Button With {.Text = buttons(i), .AutoSize = True, .Location = New Point(left, top), .Tag = i + 1}
            AddHandler b.Click, AddressOf ButtonClicked
            Me.Controls.Add(b)
            left += b.PreferredSize.Width + 8
        Next
        Me.ClientSize = New Size(Math.Max(left + 4, lbl.PreferredSize.Width + 24), top + 40)
    End Sub

    Private Sub ButtonClicked(sender As Object, e As EventArgs)
        _result = CInt(DirectCast(sender, Button).Tag)
        Me.Close()
    End Sub

    Public Shared Function Prompt(ByVal text As String, ByVal caption As String, ByVal ParamArray buttons() As String) As Integer
        Using frm As New frmCustomMsgBox(text, caption, buttons)
            frm.ShowDialog()
            Return frm._result
        End Using
    End Function
End Class
End Namespace
