Namespace NNM
''' <summary>
''' The plain prompt the small security and tool dialogs share: labelled text boxes in a column with OK and
''' Cancel. OK calls Accept; a True result closes the dialog with DialogResult.OK. A dialog that names its privilege
''' (PermissionID) is refused, through frmNNMBase, to a role without it.
''' </summary>
Public MustInherit Class frmPromptForm
    Inherits frmNNMCfgBase

    Protected ReadOnly Panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .Padding = New Padding(8)}
    Friend ReadOnly cmdOK As New Button With {.Text = "OK"}
    Friend ReadOnly cmdCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Protected Sub New(ByVal caption As String)
        Text = caption
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterScreen
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        Panel.AutoSize = True
        Controls.Add(Panel)
        AcceptButton = cmdOK
        CancelButton = cmdCancel
        AddHandler cmdOK.Click, Sub() If Accept() Then DialogResult = DialogResult.OK
        AddHandler Load, Sub()
                             Dim buttons As New FlowLayoutPanel With {.AutoSize = True}
                             buttons.Controls.AddRange(New Control() {cmdOK, cmdCancel})
                             Panel.Controls.Add(buttons)
                         End Sub
    End Sub

    ''' <summary>Adds a label and a text box below the ones before.</summary>
    Protected Function AddField(ByVal caption As String, Optional ByVal password As Boolean = False) As TextBox
        Panel.Controls.Add(New Label With {.Text = caption, .AutoSize = True})
        Dim t As New TextBox With {.Width = 260, .UseSystemPasswordChar = password}
        Panel.Controls.Add(t)
        Return t
    End Function

    Protected Function AddText(ByVal text As String) As Label
        Dim l As New Label With {.Text = text, .AutoSize = True, .MaximumSize = New Size(420, 0)}
        Panel.Controls.Add(l)
        Return l
    End Function

    Protected MustOverride Function Accept() As Boolean
End Class
End Namespace
