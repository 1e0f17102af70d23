' Lets a property grid edit a string value in a modal popup dialog instead of inline.
Namespace NNM
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class LongStringEditor
    Inherits System.Drawing.Design.UITypeEditor

    ''' <summary>
    ''' Modal makes the grid offer a button that calls EditValue, rather than a drop-down.
    ''' </summary>
    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Return System.Drawing.Design.UITypeEditorEditStyle.Modal
    End Function

    Public Overrides Function EditValue(ByVal context As ComponentModel.ITypeDescriptorContext, _
            ByVal provider As IServiceProvider, ByVal value As Object) As Object

        Try


            ' The Using block disposes the popup on every path, including the Returns inside it.
            Using oNewForm As New frmLongStringPopup
            oNewForm.Text = context.PropertyDescriptor.DisplayName & " Entry"
            ' A missing context ends in the Catch, which reports the error and
            ' returns Nothing. A Nothing value is edited as an empty string.
            oNewForm.Value = Convert.ToString(value)
            ' OK returns the edited text. Any other result returns the original value, which
            ' leaves the property unchanged.
            If oNewForm.ShowDialog() = DialogResult.OK Then
                Return oNewForm.Value
            Else
                Return value
            End If
            End Using

        Catch ex As Exception
            Dim ErrMsg As String = ""
            GenericErrorPrompt(ex, ErrMsg, True, False)
            Return Nothing

        End Try

    End Function

End Class
End Namespace
