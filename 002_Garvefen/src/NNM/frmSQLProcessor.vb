' Runs free-form SQL typed by an administrator: text starting with "select" fills a grid-bound
' DataTable through a data adapter, and any other text runs as a non-query. After a query the user
' can switch to edit mode, add or delete rows, set cells to null and commit. Commit writes changes
' back through the same adapter and then records an audit entry for each changed row. The fields
' _dt, _da and _sql carry state from Run to edit and commit, and each Run disposes the previous
' table and adapter.
Imports C1.Win.C1TrueDBGrid

Namespace NNM
Public Class frmSQLProcessor

    ''' <summary>
    ''' Result table bound to the grid; Nothing until FillTable succeeds, and reset by each Run.
    ''' </summary>
    Dim _dt As DataTable = Nothing
    ''' <summary>
    ''' Adapter created together with the query; Commit uses it to write changes and reuses its
    ''' SelectCommand to find the base table.
    ''' </summary>
    Dim _da As Common.DbDataAdapter
    Dim _sql As String

    Private Sub frmSQLProcessor_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The check runs on Load, so Close ends the form before any SQL can be typed.
        If Not NNMGlobals.CurrentUser.IsAdministratorRole Then
            MsgBox("You are not authorized to use the SQL Processor feature." & vbCrLf & vbCrLf & "Please contact your administrator for assistance.", MsgBoxStyle.OkOnly, "Permission Denied")
            Me.Close()
        End If
    End Sub

    Private Sub cmdRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRun.Click
        ' Returns the form to read-only and unbinds the grid before the old table is disposed, so
        ' the grid never points at a disposed table.
        cmdCommit.Enabled = False
        cmdEdit.Enabled = False
        cmdAdd.Enabled = False
        cmdDelete.Enabled = False
        grdTable.AllowUpdate = False
        grdTable.AllowDelete = False
        lblDescription.Text = ""
        grdTable.SetDataBinding(Nothing, "", False)
        grdTable.Splits(0).Caption = "Results"
        If _dt IsNot Nothing Then
            _dt.Clear()
            _dt.Dispose()
            _dt = Nothing
        End If
        If _da IsNot Nothing Then
            _da.Dispose()
            _da = Nothing
        End If

        _sql = txtSQL.Text
        ' Only leading whitespace is trimmed and case is ignored, so "  SELECT * FROM t" goes to
        ' FillTable; any other first word goes to ExecuteCommand and shows no grid.
        If _sql.TrimStart().StartsWith("select", StringComparison.OrdinalIgnoreCase) Then
            FillTable()
        Else
            ExecuteCommand()
        End If
    End Sub

    Private Sub ExecuteCommand()
        Try
            ' On error the message box is shown and Exit Sub skips the success message.
            ICLADO.ExecNonQuery(_sql, Nothing, True, "")
        Catch ex As Exception
            MsgBox("Unable to run SQL command: " & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End Try
        MsgBox("SQL command successful.", MsgBoxStyle.OkOnly, "Success")
    End Sub

    Private Sub FillTable()
        Try
            ' _dt was set to Nothing in cmdRun_Click, so this call must supply both the filled
            ' table and the adapter that Commit later uses.
            ICLADO.CreateDaAndFillDs(_da, _sql, GenericADO.DaCommands.dacAll, True, _dt, Nothing, True)
        Catch ex As Exception
            lblDescription.Text = "Unable to run SQL query: " & ex.Message
            MsgBox("Unable to run SQL query: " & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End Try

        ' Sets the table's non-public SuspendEnforceConstraints property through reflection, so
        ' constraint checks are held off while the user edits.
        _dt.GetType().GetProperty("SuspendEnforceConstraints", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance).SetValue(_dt, True, Nothing)

        grdTable.SetDataBinding(_dt, "", False)
        grdTable.Splits(0).HorizontalOffset = 0

        ' For example, a query returning 42 rows shows "Results - 42 rows".
        grdTable.Splits(0).Caption = "Results - " & _dt.Rows.Count & " rows"
        For Each col As C1.Win.C1TrueDBGrid.C1DataColumn In grdTable.Columns
            ' FetchStyle makes the grid raise FetchCellStyle for each cell of the column, which
            ' drives the null and key colouring below.
            grdTable.Splits(0).DisplayColumns(col).FetchStyle = True
            If col.DataType Is GetType(DateTime) Then col.NumberFormat = "M/d/yy HH:mm:ss"
            grdTable.Splits(0).DisplayColumns(col).AutoSize()
            ' Boolean columns keep their default alignment.
            If col.DataType IsNot GetType(Boolean) Then
                grdTable.Splits(0).DisplayColumns(col).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                grdTable.Splits(0).DisplayColumns(col).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
            End If
            grdTable.Splits(0).DisplayColumns(col).Style.VerticalAlignment = C1.Win.C1TrueDBGrid.AlignVertEnum.Center
        Next

        ' Only Edit is offered; Commit, Add and Delete wait until cmdEdit_Click turns on editing.
        cmdEdit.Enabled = True
        cmdCommit.Enabled = False
        cmdAdd.Enabled = False
        cmdDelete.Enabled = False
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        grdTable.AllowUpdate = True
        grdTable.AllowDelete = True
        cmdEdit.Enabled = False
        cmdCommit.Enabled = True
        cmdAdd.Enabled = True
        cmdDelete.Enabled = True
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' NewRow returns a row that is not yet in the table, so the Detached test adds it; its
        ' grid position is then looked up in DefaultView, whose order can differ from Rows.
        Dim dr As DataRow = _dt.NewRow()
        dr.BeginEdit()
        If dr.RowState = DataRowState.Detached Then
            _dt.Rows.Add(dr)
        End If
        grdTable.SelectedRows.Clear()

        Dim x As Integer
        ' Picks the first unlocked column for the cursor; x stays 0 if every column is locked.
        For colIndex As Integer = 0 To grdTable.Splits(0).DisplayColumns.Count - 1
            If Not grdTable.Splits(0).DisplayColumns(colIndex).Locked Then
                x = colIndex
                Exit For
            End If
        Next
        grdTable.SetActiveCell(FindGrdRowIndex(dr), x)
        grdTable.EditActive = True
        grdTable.Row = grdTable.Row
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        If _dt.Rows.Count > 0 Then
            If SelectedRow() IsNot Nothing Then
                If MsgBox("Are you sure you want to delete the row?", MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.Yes Then
                    ' The bookmark is saved before the delete and then clamped: with 6 rows,
                    ' deleting the one at bookmark 5 leaves RowCount 5, so the cursor moves to 4.
                    ' A result of 0 is not reassigned.
                    Dim iBookMark As Integer = grdTable.Bookmark
                    SelectedRow.Delete()
                    grdTable.Refresh()
                    If iBookMark >= grdTable.RowCount Then iBookMark = grdTable.RowCount - 1
                    If iBookMark > 0 Then grdTable.Row = iBookMark
                End If
            Else
                MsgBox("No rows selected to delete.", MsgBoxStyle.Exclamation, "Error")
            End If
        Else
            MsgBox("Table is empty. Nothing to delete.", MsgBoxStyle.Exclamation, "Error")
        End If
    End Sub

    ''' <summary>
    ''' Linear search of DefaultView for the row object; returns 0 when it is not found, and also
    ''' after an exception, because the function then falls through to its default value.
    ''' </summary>
    Private Function FindGrdRowIndex(dr As DataRow) As Integer
        Try
            Dim lFound As Boolean = False
            Dim I As Integer
            For I = 0 To _dt.DefaultView.Count - 1
                If _dt.DefaultView(I).Row Is dr Then
                    lFound = True
                    Exit For
                End If
            Next I
            If Not lFound Then Return 0
            Return (I)
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Function

    Public Function SelectedRow() As DataRow
        ' The grid bookmark is used directly as an index into DefaultView, so grid order and view
        ' order must match; a negative bookmark gives Nothing.
        If grdTable.Bookmark >= 0 Then
            Return _dt.DefaultView(grdTable.Bookmark).Row
        Else
            Return Nothing
        End If
    End Function

    Private Sub cmdCommit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCommit.Click
        Dim dtUpdates As DataTable
        Try
            ' The changes are copied before Update, because Update accepts changes and resets row
            ' states; the copy keeps Added, Modified and Deleted states for the audit loop.
            dtUpdates = _dt.GetChanges()
            If dtUpdates Is Nothing OrElse dtUpdates.Rows.Count = 0 Then
                MsgBox("No changes to commit.", MsgBoxStyle.OkOnly, "Error Message")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Can not commit: " & ex.Message, MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End Try

        Try
            cmdCommit.Enabled = False
            cmdEdit.Enabled = True
            cmdAdd.Enabled = False
            cmdDelete.Enabled = False

            ' i is the number of rows the adapter reports as affected, shown in the label.
            Dim i As Integer = _da.Update(_dt)

            ' Each saved row leaves its audit record, as SQLProcessorAudit says for the table the
            ' rows were read from (the one the command builder found).
            Dim tableName As String
            ' Re-runs the select for column metadata only; the BaseTableName of the first column
            ' names the audited table, so for a join only that column's table is used.
            Using rdr = _da.SelectCommand.ExecuteReader(CommandBehavior.SchemaOnly Or CommandBehavior.KeyInfo)
                tableName = DbStr(rdr.GetSchemaTable().Rows(0)("BaseTableName"))
            End Using
            ' SQLProcessor.SkipTableAudit decides per table whether any audit records are written.
            If Not SQLProcessor.SkipTableAudit(tableName) Then
                ' Each copied row is routed by its state to the matching insert, change or delete
                ' audit call. Deleted rows in the copy still hold their original values.
                For Each dr As DataRow In dtUpdates.Rows
                    Select Case dr.RowState
                        Case DataRowState.Added
                            clsNNMAudit.AuditNNMCreateInsertRecord(ICLADO.GetConnection, NNMGlobals.CurrentUser.MedicalStaffID, 0, tableName, dr, SQLProcessor.SkippedColumns(dtUpdates, tableName), SQLProcessor.RenamedColumns(dtUpdates, tableName), SQLProcessor.AuditTableKeyOverride(dr, tableName), SQLProcessor.AuditTableKeyLiteralsOverride(dr, tableName))
                        Case DataRowState.Modified
                            clsNNMAudit.AuditNNMCreateChangeRecord(ICLADO.GetConnection, NNMGlobals.CurrentUser.MedicalStaffID, 0, tableName, dr, SQLProcessor.SkippedColumns(dtUpdates, tableName), SQLProcessor.RenamedColumns(dtUpdates, tableName), SQLProcessor.AuditTableKeyOverride(dr, tableName), SQLProcessor.AuditTableKeyLiteralsOverride(dr, tableName))
                        Case DataRowState.Deleted
                            clsNNMAudit.AuditNNMCreateDeleteRecord(ICLADO.GetConnection, NNMGlobals.CurrentUser.MedicalStaffID, 0, tableName, dr, SQLProcessor.SkippedColumns(dtUpdates, tableName), SQLProcessor.RenamedColumns(dtUpdates, tableName), SQLProcessor.AuditTableKeyOverride(dr, tableName), SQLProcessor.AuditTableKeyLiteralsOverride(dr, tableName))
                    End Select
                Next
            End If

            lblDescription.Text = "Update successful! " & i & " rows changed."
        Catch ex As Exception
            MsgBox("Commit failed: " & ex.Message, MsgBoxStyle.OkOnly, "Error Message")
        End Try
    End Sub

    Private Sub cmdCancelAndClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelAndClose.Click
        Close()
    End Sub

    Private Sub grdTable_FetchCellStyle(sender As Object, e As FetchCellStyleEventArgs) Handles grdTable.FetchCellStyle
        ' e.Row indexes DefaultView, matching the order the grid displays.
        Dim dr As DataRow = _dt.DefaultView(e.Row).Row

        ' Selected rows keep the grid's highlight. Otherwise null cells turn light yellow and
        ' primary-key columns light blue. Deleted rows skip the null test, because reading current
        ' values of a deleted row throws.
        If Not e.Condition.HasFlag(CellStyleFlag.SelectedRow) Then
            If dr.RowState <> DataRowState.Deleted AndAlso dr(e.Column.DataColumn.DataField) Is DBNull.Value Then
                e.CellStyle.BackColor = Color.LightYellow
            ElseIf _dt.PrimaryKey.Contains(_dt.Columns(e.Column.DataColumn.DataField)) Then
                e.CellStyle.BackColor = Color.LightBlue
            Else
                e.CellStyle.ResetBackColor()
            End If
        End If
    End Sub

    Private Sub grdTable_KeyDown(sender As Object, e As KeyEventArgs) Handles grdTable.KeyDown
        Dim dc As C1DataColumn = Nothing
        Dim dcol As C1DisplayColumn = Nothing
        With grdTable
            ' Ctrl+0 clears the current cell to DBNull, but only while editing is allowed.
            If e.Control And e.KeyCode = Keys.D0 Then
                ' Each index is checked before use; if any check fails, dc stays Nothing and the
                ' key does nothing.
                If .AllowUpdate And .Row >= 0 Then
                    If .Col >= 0 Then
                        If .SplitIndex >= 0 Then
                            If .Splits(.SplitIndex) IsNot Nothing Then
                                If .Splits(.SplitIndex).DisplayColumns.Count > 0 Then
                                    If .Splits(.SplitIndex).DisplayColumns(.Col) IsNot Nothing Then
                                        dcol = .Splits(.SplitIndex).DisplayColumns(.Col)
                                        dc = dcol.DataColumn
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                If dc IsNot Nothing Then
                    If Not dcol.Locked Then
                        ' Columns that do not allow nulls get a message instead.
                        If _dt.Columns(dc.DataField).AllowDBNull Then
                            _dt.DefaultView(.Row).Row(dc.DataField) = DBNull.Value
                        Else
                            MsgBox(dc.DataField & " does not allow nulls.", MsgBoxStyle.OkOnly, "Error Message")
                        End If
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Handles both LostFocus and Leave. While editing it ends the cell edit and the row edit, so
    ''' typed values reach the DataTable before Commit calls GetChanges; clicking a button moves
    ''' focus off the grid first.
    ''' </summary>
    Private Sub grdTable_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTable.LostFocus, grdTable.Leave
        If grdTable.AllowUpdate Then
            grdTable.EditActive = False
            CType(grdTable.DataSource, DataTable).DefaultView(grdTable.Row).Row.EndEdit()
            grdTable.UpdateData()
            Application.DoEvents()
        End If
    End Sub
End Class
End Namespace
