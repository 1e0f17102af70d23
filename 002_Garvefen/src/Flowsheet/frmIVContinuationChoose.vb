Namespace Flowsheet
''' <summary>
''' Lists the IVs of the prior flowsheet that are still running (rows handed in by
''' mstFlowsheetIVs); SelectedIV is the row picked when the dialog returns OK.
''' </summary>
Public Class frmIVContinuationChoose
    Inherits System.Windows.Forms.Form

    Private WithEvents grdIVs As New DataGridView
    Private WithEvents cmdOK As New Button
    Private WithEvents cmdCancel As New Button
    Private _dt As DataTable

    Public Sub New(ByVal dt As DataTable)
        _dt = dt
        Me.Text = "Choose the IV to continue"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(640, 300)
        grdIVs.Dock = DockStyle.Top
        grdIVs.Height = 250
        grdIVs.ReadOnly = True
        grdIVs.AllowUserToAddRows = False
        grdIVs.AllowUserToDeleteRows = False
        grdIVs.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdIVs.MultiSelect = False
        grdIVs.DataSource = dt
        cmdOK.Text = "OK"
        cmdOK.Location = New Point(470, 265)
        cmdCancel.Text = "Cancel"
        cmdCancel.Location = New Point(552, 265)
        cmdCancel.DialogResult = DialogResult.Cancel
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
        Me.Controls.AddRange(New Control() {grdIVs, cmdOK, cmdCancel})
    End Sub

    ''' <summary>The row of the IV chosen, or Nothing.</summary>
    Public ReadOnly Property SelectedIV As DataRow
        Get
            If grdIVs.CurrentRow Is Nothing OrElse grdIVs.CurrentRow.Index < 0 OrElse grdIVs.CurrentRow.Index >= _dt.DefaultView.Count Then Return Nothing
            Return _dt.DefaultView(grdIVs.CurrentRow.Index).Row
        End Get
    End Property

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click, grdIVs.CellDoubleClick
        If SelectedIV Is Nothing Then
            MsgBox("Select the IV to continue.", MsgBoxStyle.OkOnly, "IV Continuation")
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace
