''' <summary>
''' Forwards message-box calls to Microsoft.VisualBasic.MsgBox and
''' System.Windows.Forms.MessageBox.Show through members with the same names. Project calls to
''' MsgBox or MessageBox.Show therefore resolve here, and only the signatures listed below compile.
''' </summary>
Module modMsgBox

    Friend Function MsgBox(Prompt As String, Button As MsgBoxStyle, Title As String) As MsgBoxResult
        Return Microsoft.VisualBasic.MsgBox(Prompt, Button, Title)
    End Function

    ''' <summary>
    ''' Styles added together (vbExclamation + vbOKOnly) are an Integer.
    ''' </summary>
    Friend Function MsgBox(Prompt As String, Button As Integer, Title As String) As MsgBoxResult
        ' CType maps the summed integer onto MsgBoxStyle. For example, vbExclamation (48) plus
        ' vbOKOnly (0) gives 48, which shows an exclamation box with an OK button.
        Return Microsoft.VisualBasic.MsgBox(Prompt, CType(Button, MsgBoxStyle), Title)
    End Function

    <Obsolete("This is obsolete.  Use the one with two parameters - message, title instead")>
    Friend Function MsgBox(ByVal Prompt As Object,
                          Optional ByVal button As MsgBoxStyle = MsgBoxStyle.OkOnly,
                          Optional ByVal Title As Object = Nothing) As MsgBoxResult
        ' The Object prompt and title pass straight through. Omitted arguments give an OK-only box
        ' with the default title.
        Return Microsoft.VisualBasic.MsgBox(Prompt, button, Title)
    End Function

End Module

Friend Class MessageBox
    <Obsolete>
    Public Overloads Shared Function Show(text As String) As DialogResult
        Return System.Windows.Forms.MessageBox.Show(text)
    End Function

    Public Overloads Shared Function Show(text As String, caption As String) As DialogResult
        Return System.Windows.Forms.MessageBox.Show(text, caption)
    End Function

    Public Overloads Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons) As DialogResult
        Return System.Windows.Forms.MessageBox.Show(text, caption, buttons)
    End Function

    Public Overloads Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
        Return System.Windows.Forms.MessageBox.Show(text, caption, buttons, icon)
    End Function

    ''' <summary>
    ''' The owner window makes the box modal to that window.
    ''' </summary>
    Public Overloads Shared Function Show(owner As IWin32Window, text As String, caption As String, buttons As MessageBoxButtons) As DialogResult
        Return System.Windows.Forms.MessageBox.Show(owner, text, caption, buttons)
    End Function

End Class
