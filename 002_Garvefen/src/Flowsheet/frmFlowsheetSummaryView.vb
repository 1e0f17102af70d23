' Dialog that shows caller-supplied RTF text under a header label and closes with an OK result.
Namespace Flowsheet
Public Class frmFlowsheetSummaryView

    Public Property HeaderText As String
        Get
            ' An empty label reads back as "Summary View", so setting an empty header restores
            ' that default.
            If lblHeader.Text <> "" Then
                Return lblHeader.Text
            Else
                Return "Summary View"
            End If
        End Get
        Set(value As String)
            lblHeader.Text = value
        End Set
    End Property

    Public Sub New(ByVal textToDisplay As String)
        InitializeComponent()
        ' The argument must be RTF markup, not plain text.
        rtbDisplay.Rtf = textToDisplay
    End Sub

    Private Sub cmdOK_Click(sender As System.Object, e As System.EventArgs) Handles cmdOK.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub
End Class
End Namespace
