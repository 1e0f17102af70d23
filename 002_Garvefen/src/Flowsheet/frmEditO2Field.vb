Imports Garvefen.NNM

Namespace Flowsheet
''' <summary>
''' Adds or edits one draft O2 therapy field (a grid column of InfantO2TherapyRunDetails) for the
''' O2 delivery mode set-up: caption and widths, and for a new field its column name and type.
''' The column and its description are saved when the dialog returns OK.
''' </summary>
Public Class frmEditO2Field
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The one table name used as the new column's GridTable and DBTableName, and in the grid,
    ''' split and duplicate-name lookups in cmdOK_Click.
    ''' </summary>
    Private Const O2Table As String = "InfantO2TherapyRunDetails"
    Private ReadOnly _col As mdlGridColumnDefinition
    Private ReadOnly _isNew As Boolean
    Private txtColumnName As New TextBox
    Private txtCaption As New TextBox
    Private cmbType As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Private numMinWidth As New NumericUpDown With {.Maximum = 2000}
    Private numMaxWidth As New NumericUpDown With {.Maximum = 2000}
    Private numDefaultWidth As New NumericUpDown With {.Maximum = 2000}
    Private WithEvents cmdOK As New Button With {.Text = "OK"}
    Private WithEvents cmdCancel As New Button With {.Text = "Cancel"}

    ''' <summary>
    ''' The order of this array must match the combo items added in the constructor, because
    ''' cmdOK_Click uses cmbType.SelectedIndex to pick the field type from it.
    ''' </summary>
    Private Shared ReadOnly FieldTypes() As modFlowsheetEnums.GridColumnType = {
        modFlowsheetEnums.GridColumnType.Text, modFlowsheetEnums.GridColumnType.Number, modFlowsheetEnums.GridColumnType.Boolean}

    Public Sub New(ByVal gcd As mdlGridColumnDefinition)
        _col = gcd
        ' This flag is read once here and decides whether the name and type can be edited, which
        ' checks run, and whether grid placement and a column description are written on OK.
        _isNew = gcd.IsNewAndUncommited
        Me.Text = If(_isNew, "New O2 Field", "Edit O2 Field")
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ClientSize = New Size(380, 250)
        For Each t In FieldTypes
            cmbType.Items.Add(modFlowsheetEnums.EnumExtensions.GetDescriptionFromValueISO(Of modFlowsheetEnums.GridColumnType)(t))
        Next
        cmbType.SelectedIndex = 0
        Dim y As Integer = 12
        ' Each label and control pair sits 32 pixels below the last, starting at 12. The sixth row
        ' starts at 172 and ends at 194, above the buttons at 214 in the 250-high client area.
        For Each pair In New KeyValuePair(Of String, Control)() {
                New KeyValuePair(Of String, Control)("Column Name", txtColumnName), New KeyValuePair(Of String, Control)("Caption", txtCaption),
                New KeyValuePair(Of String, Control)("Type", cmbType), New KeyValuePair(Of String, Control)("Minimum Width", numMinWidth),
                New KeyValuePair(Of String, Control)("Maximum Width", numMaxWidth), New KeyValuePair(Of String, Control)("Requested Width", numDefaultWidth)}
            Me.Controls.Add(New Label With {.Text = pair.Key, .Location = New Point(12, y + 3), .AutoSize = True})
            pair.Value.SetBounds(130, y, 238, 22)
            Me.Controls.Add(pair.Value)
            y += 32
        Next
        If _isNew Then
            ' These defaults already pass the width check in cmdOK_Click: 20 and 30 are both no
            ' more than 90.
            numMinWidth.Value = 20 : numMaxWidth.Value = 90 : numDefaultWidth.Value = 30
        Else
            txtColumnName.Text = gcd.DBColumnname
            txtColumnName.ReadOnly = True
            cmbType.Enabled = False
            txtCaption.Text = gcd.FieldStr("Caption")
            ' Stored widths are clamped to the range 0 to 2000 because setting NumericUpDown.Value
            ' outside Minimum and Maximum throws. A stored 2500 shows as 2000 and is saved as 2000
            ' on OK.
            numMinWidth.Value = Math.Min(2000, Math.Max(0, gcd.FieldInt("MinWidth")))
            numMaxWidth.Value = Math.Min(2000, Math.Max(0, gcd.FieldInt("MaxWidth")))
            numDefaultWidth.Value = Math.Min(2000, Math.Max(0, gcd.FieldInt("Proportion")))
        End If
        cmdOK.Location = New Point(210, 214)
        cmdCancel.Location = New Point(292, 214)
        ' Only Cancel closes the form through its DialogResult. OK has none, so the form stays
        ' open when a check fails, and the result is set by hand only after every commit succeeds.
        cmdCancel.DialogResult = DialogResult.Cancel
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
        Me.Controls.AddRange(New Control() {cmdOK, cmdCancel})
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Dim colName As String = txtColumnName.Text.Trim
        If _isNew Then
            ' The name must start with a letter and hold only letters and digits, so "FiO2"
            ' passes, while "2FiO2", "Fi_O2" and "Fi O2" are refused.
            If colName = "" OrElse Not System.Text.RegularExpressions.Regex.IsMatch(colName, "^[A-Za-z][A-Za-z0-9]*$") Then
                MsgBox("The column name must start with a letter and hold only letters and digits.", MsgBoxStyle.OkOnly, "Error")
                txtColumnName.Focus()
                Exit Sub
            End If
            ' The duplicate check looks only at draft columns of the O2 table, and runs only for a
            ' new field because an existing name is read-only.
            If FlowsheetSQL.FillDt("SELECT GridColumnID FROM GridColumnDefinitionsDRAFT WHERE GridTable = @p0 AND DBColumnName = @p1", O2Table, colName).Rows.Count > 0 Then
                MsgBox("There is already an O2 field with this column name.", MsgBoxStyle.OkOnly, "Error")
                txtColumnName.Focus()
                Exit Sub
            End If
        End If
        If txtCaption.Text.Trim = "" Then
            MsgBox("A Caption is required", MsgBoxStyle.OkOnly, "Error")
            txtCaption.Focus()
            Exit Sub
        End If
        ' Equal widths pass. A minimum of 100 or a requested width of 100 with a maximum of 90 is
        ' refused.
        If numMinWidth.Value > numMaxWidth.Value OrElse numDefaultWidth.Value > numMaxWidth.Value Then
            MsgBox("Minimum and requested widths must be less than maximum width.", MsgBoxStyle.OkOnly, "Error")
            numMinWidth.Focus()
            Exit Sub
        End If

        If _isNew Then
            Dim gridID As Integer = GenericADO.DbInt(FlowsheetSQL.FillDt("SELECT GridID FROM GridDefinitionsDRAFT WHERE TableName = @p0", O2Table).Rows.Cast(Of DataRow).Select(Function(r) r(0)).FirstOrDefault())
            _col.FieldInt("GridID") = gridID
            _col.FieldStr("GridTable") = O2Table
            _col.DBTableName = O2Table
            _col.DBColumnname = colName
            _col.FieldBool("UserConfigurable") = True
            _col.FieldBool("CurrentlyActive") = True
            _col.FieldBool("CopyForward") = False
            ' The new field goes at the end of the grid's first split (SplitIndex is the split's SortOrder).
            Dim split As DataRow = FlowsheetSQL.FillDt("SELECT SplitID, SortOrder FROM GridSplitDefinitionsDRAFT WHERE GridID = @p0 ORDER BY SortOrder", gridID).Rows(0)
            _col.FieldInt("SplitID") = GenericADO.DbInt(split("SplitID"))
            _col.FieldInt("SplitIndex") = GenericADO.DbInt(split("SortOrder"))
            ' The new column is placed after the highest SortOrder already in the split. If that
            ' maximum is 7, the new field gets 8.
            _col.FieldInt("SortOrder") = GenericADO.DbInt(FlowsheetSQL.FillDt("SELECT MAX(SortOrder) FROM GridColumnDefinitionsDRAFT WHERE SplitID = @p0", _col.FieldInt("SplitID")).Rows(0)(0)) + 1
        End If
        _col.FieldStr("Caption") = txtCaption.Text.Trim
        _col.FieldInt("MinWidth") = CInt(numMinWidth.Value)
        _col.FieldInt("MaxWidth") = CInt(numMaxWidth.Value)
        _col.FieldInt("Proportion") = CInt(numDefaultWidth.Value)
        ' If the commit fails, the form stays open and no column description is written.
        If Not _col.Commit() Then Exit Sub
        If _isNew Then
            ' The column's description is written once the column itself is, so a refused column leaves none behind.
            Dim colDesc As mdlColumnDescriptions = ColumnDescriptions.CreateNewDRAFTColDesc()
            ' For a new field, the type saved in the description is the one chosen in the combo,
            ' found by its index in FieldTypes.
            colDesc.SetValues(NNMGlobals.CurrentUser.OrgID, O2Table, colName, FieldTypes(cmbType.SelectedIndex), modFlowsheetEnums.GridSpecialColumnType.BPText,
                              Nothing, Nothing, 0, Nothing, txtCaption.Text.Trim, "")
            If Not colDesc.Commit() Then Exit Sub
        End If
        ' The dialog returns OK only when every commit on this path has succeeded.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace
