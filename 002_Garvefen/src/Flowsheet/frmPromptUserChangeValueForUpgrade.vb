Namespace Flowsheet
''' <summary>
''' Database upgrade: a stored number no longer fits its column. Shows the patient, the grid and
''' the field with the value, and writes the number the user enters into the row handed in
''' (the caller saves the rows). The dialog stays until a number is given.
''' </summary>
Public Class frmPromptUserChangeValueForUpgrade
    Inherits System.Windows.Forms.Form

    Private ReadOnly _row As DataRow
    Private ReadOnly _fieldName As String
    Private txtValue As New TextBox
    Private WithEvents cmdOK As New Button With {.Text = "OK"}

    Public Sub New(ByVal patientID As Integer, ByVal tableCaption As String, ByVal fieldCaption As String, ByVal row As DataRow, ByVal fieldName As String)
        _row = row
        _fieldName = fieldName
        Me.Text = "Value Too Large"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ControlBox = False
        Me.ClientSize = New Size(420, 150)
        Dim lbl As New Label With {.Location = New Point(12, 12), .Size = New Size(396, 70),
            .Text = "The value " & GenericADO.DbStr(row(fieldName)) & " of " & fieldCaption & " on " & tableCaption & " for patient " & patientID &
                    " does not fit the field.  Enter the value to keep:"}
        txtValue.SetBounds(12, 88, 200, 22)
        txtValue.Text = GenericADO.DbStr(row(fieldName))
        cmdOK.Location = New Point(332, 114)
        Me.AcceptButton = cmdOK
        Me.Controls.AddRange(New Control() {lbl, txtValue, cmdOK})
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        If Not IsNumeric(txtValue.Text) Then
            MsgBox("Only numeric values are allowed", MsgBoxStyle.OkOnly, "Invalid Value")
            txtValue.Focus()
            Exit Sub
        End If
        _row(_fieldName) = CDec(txtValue.Text)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace
