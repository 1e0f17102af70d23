Namespace NNM
''' <summary>
''' Transmission history of one interface document: every revision sent (InterfaceOutboundDocuments),
''' with its state and who sent it; View shows the lines of the selected revision.
''' </summary>
Public Class frmInterfaceDocumentLog
    Inherits System.Windows.Forms.Form

    Private WithEvents grdLog As New DataGridView
    Private WithEvents cmdView As New Button
    Private WithEvents cmdClose As New Button
    ''' <summary>
    ''' This ID and the patient ID below are kept for the View handler, which passes them on to the
    ''' document viewer.
    ''' </summary>
    Private ReadOnly _documentID As Integer
    Private ReadOnly _patientID As Integer
    ''' <summary>
    ''' The log is loaded once in the constructor and bound to the grid. The View handler maps the
    ''' selected grid row back to a log row through the table's DefaultView.
    ''' </summary>
    Private ReadOnly _log As DataTable

    Public Sub New(ByVal patientCaption As String, ByVal documentID As Integer, ByVal documentTypeName As String, ByVal patientID As Integer)
        _documentID = documentID
        _patientID = patientID
        ' @p0 takes documentID and @p1 takes patientID, in argument order. The DESC sort puts the
        ' latest revision in the top row.
        _log = Flowsheet.FlowsheetSQL.FillDt("SELECT Revision, DocumentType, InterfaceStatus, LastTransmittedByUserName, LastTransmittedByUserNameDateTime" &
                                             " FROM InterfaceOutboundDocuments WHERE DocumentID = @p0 AND PatientID = @p1 ORDER BY Revision DESC", documentID, patientID)
        Me.Text = "Transmission History"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(700, 360)
        Dim lbl As New Label With {.Text = documentTypeName & " " & documentID & "   " & patientCaption, .Dock = DockStyle.Top, .Height = 24}
        ' The grid is placed, not docked. In the 700 by 360 client area it spans y 26 to 316,
        ' which leaves room for the buttons at y 325.
        grdLog.Location = New Point(0, 26)
        grdLog.Size = New Size(700, 290)
        grdLog.ReadOnly = True
        grdLog.AllowUserToAddRows = False
        grdLog.AllowUserToDeleteRows = False
        grdLog.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdLog.MultiSelect = False
        grdLog.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        grdLog.DataSource = _log
        cmdView.Text = "View"
        cmdView.Location = New Point(530, 325)
        cmdClose.Text = "Close"
        cmdClose.Location = New Point(612, 325)
        ' With DialogResult set to Cancel, this button closes the form when it is shown modally,
        ' without a click handler.
        cmdClose.DialogResult = DialogResult.Cancel
        Me.CancelButton = cmdClose
        Me.Controls.AddRange(New Control() {grdLog, lbl, cmdView, cmdClose})
    End Sub

    ''' <summary>
    ''' This handler is wired to both the View button and a cell double-click, so either one opens
    ''' the selected revision.
    ''' </summary>
    Private Sub cmdView_Click(sender As Object, e As EventArgs) Handles cmdView.Click, grdLog.CellDoubleClick
        ' Exits when no row is current or when the row index falls outside the view, for example
        ' when the log is empty.
        If grdLog.CurrentRow Is Nothing OrElse grdLog.CurrentRow.Index >= _log.DefaultView.Count Then Exit Sub
        ' The grid is bound through the table's DefaultView, and a column sort in the grid
        ' reorders that view. The grid row index therefore still picks the matching log row.
        Dim revision As Integer = GenericADO.DbInt(_log.DefaultView(grdLog.CurrentRow.Index)("Revision"))
        ' A new NNMInfant is built on each view from the logged-in user's OrgID and the stored
        ' patient ID.
        Dim infant As New NNMInfant(NNMGlobals.CurrentUser.OrgID, _patientID, "frmInterfaceDocumentLog")
        Flowsheet.frmInterfaceFileViewer.DisplayDocumentLogEntry(infant, _documentID, revision)
    End Sub
End Class
End Namespace
