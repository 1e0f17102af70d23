' Lets the user pick any existing file, hashes its contents through Crypto.GenerateSHA2Hash and
' shows the result as hex text, with separate messages for permission and in-use failures.
Namespace NNM
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class frmNNMHashTool
	Inherits frmNNMCfgBase
	Public Sub New()
		MyBase.New(VIEW_NAME)
		InitializeComponent()
	End Sub

	Const VIEW_NAME As String = "HashTool"

	Private Sub frmNNMHashTool_Load(sender As Object, e As EventArgs) Handles Me.Load
		lblFileName.Text = ""
		txtHashOut.Text = ""
	End Sub

	Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub

	Private Sub cmdOpen_Click(sender As Object, e As EventArgs) Handles cmdOpen.Click
		Try
			Dim dlgFile As New OpenFileDialog

			dlgFile.CheckFileExists = True
			dlgFile.Title = "Select file to Hash"
			dlgFile.Filter = "All files (*.*)|*.*"

			If dlgFile.ShowDialog() = DialogResult.OK Then
				lblFileName.Text = dlgFile.FileName
				' BitConverter.ToString renders the returned bytes as hyphen-separated hex pairs,
				' so bytes 0x1A and 0x2B display as 1A-2B.
				txtHashOut.Text = BitConverter.ToString(Crypto.GenerateSHA2Hash(dlgFile.OpenFile()))
			End If

		Catch ex As UnauthorizedAccessException
			' These catches sit before the general Exception one because VB takes the first
			' matching Catch.
			modMsgBox.MsgBox("Unable to open the file to hash because the current user for the workstation does not have privileges for it.", MsgBoxStyle.OkOnly, "Error Message")
		Catch ex As System.IO.IOException
			modMsgBox.MsgBox("Unable to open the file to hash because it is being used elsewhere.", MsgBoxStyle.OkOnly, "Error Message")
		Catch ex As Exception
			GenericErrorPrompt(ex, "", True, False)
		End Try
	End Sub

	Private Sub txtHashOut_Click(sender As Object, e As EventArgs) Handles txtHashOut.Click
		' Selecting everything on click lets the user copy the hash in one step.
		txtHashOut.SelectAll()
	End Sub

	Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
		NNMMisc.ShowNNMHelp(Me, "Generate_Hash_for_File.htm")
	End Sub
End Class
End Namespace
