Imports Garvefen.NNM

Namespace Flowsheet
''' <summary>
''' Grid designer dialog. With a split and a sort order it adds a new user column to that split
''' at that position: its column description (type, codes list, print label) is saved with it,
''' and the grid column is left in the split for the designer to commit. With the grid alone it
''' lists the grid's hidden columns and puts the one picked back into the last split that is not
''' fixed.
''' </summary>
Public Class frmNewColumn
    Inherits System.Windows.Forms.Form

    Private ReadOnly _gridDef As mdlGridDefinition
    Private ReadOnly _split As mdlGridSplitDefinition
    Private ReadOnly _sortOrder As Integer
    Private ReadOnly _reactivate As Boolean

    Private txtCaption As New TextBox
    Private WithEvents cmbType As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Private cmbList As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Private numMinWidth As New NumericUpDown With {.Maximum = 2000, .Value = 20}
    Private numMaxWidth As New NumericUpDown With {.Maximum = 2000, .Value = 90}
    Private numDefaultWidth As New NumericUpDown With {.Maximum = 2000, .Value = 30}
    Private lstHidden As New ListBox
    Private _hidden As New List(Of mdlGridColumnDefinition)
    Private WithEvents cmdOK As New Button With {.Text = "OK"}
    Private WithEvents cmdCancel As New Button With {.Text = "Cancel"}

    ''' <summary>The column types a user column can have, as GridColumnType values.</summary>
    Private Shared ReadOnly UserColumnTypes() As modFlowsheetEnums.GridColumnType = {
        modFlowsheetEnums.GridColumnType.Text, modFlowsheetEnums.GridColumnType.Number, modFlowsheetEnums.GridColumnType.SingleSelectList,
        modFlowsheetEnums.GridColumnType.MultiSelectList, modFlowsheetEnums.GridColumnType.Date, modFlowsheetEnums.GridColumnType.Time,
        modFlowsheetEnums.GridColumnType.Boolean}

    Public Sub New(ByVal gd As mdlGridDefinition)
        _gridDef = gd
        _reactivate = True
        Me.Text = "Reactivate Hidden Column"
        SetupForm()
        If gd.ColumnDefinitionsCurrentlyInactive IsNot Nothing Then
            For Each c As mdlGridColumnDefinition In gd.ColumnDefinitionsCurrentlyInactive
                _hidden.Add(c)
                lstHidden.Items.Add(c.FieldStr("Caption") & " (" & c.DBColumnname & ")")
            Next
        End If
    End Sub

    Public Sub New(ByVal gd As mdlGridDefinition, ByVal selectedSplit As mdlGridSplitDefinition, ByVal sortOrder As Integer)
        _gridDef = gd
        _split = selectedSplit
        _sortOrder = sortOrder
        Me.Text = "New Column"
        SetupForm()
        For Each t In UserColumnTypes
            cmbType.Items.Add(modFlowsheetEnums.EnumExtensions.GetDescriptionFromValueISO(Of modFlowsheetEnums.GridColumnType)(t))
        Next
        cmbType.SelectedIndex = 0
        For Each dr As DataRow In FlowsheetSQL.FillDt("SELECT TypeID FROM NursingFlowsheetCodeTypes ORDER BY TypeID").Rows
            cmbList.Items.Add(GenericADO.DbStr(dr(0)))
        Next
    End Sub

    Private Sub SetupForm()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ClientSize = New Size(380, 250)
        If _reactivate Then
            lstHidden.SetBounds(12, 12, 356, 190)
            Me.Controls.Add(lstHidden)
        Else
            Dim y As Integer = 12
            For Each pair In New KeyValuePair(Of String, Control)() {
                    New KeyValuePair(Of String, Control)("Caption", txtCaption), New KeyValuePair(Of String, Control)("Type", cmbType),
                    New KeyValuePair(Of String, Control)("Codes List", cmbList), New KeyValuePair(Of String, Control)("Minimum Width", numMinWidth),
                    New KeyValuePair(Of String, Control)("Maximum Width", numMaxWidth), New KeyValuePair(Of String, Control)("Requested Width", numDefaultWidth)}
                Me.Controls.Add(New Label With {.Text = pair.Key, .Location = New Point(12, y + 3), .AutoSize = True})
                pair.Value.SetBounds(130, y, 238, 22)
                Me.Controls.Add(pair.Value)
                y += 32
            Next
        End If
        cmdOK.Location = New Point(210, 214)
        cmdCancel.Location = New Point(292, 214)
        cmdCancel.DialogResult = DialogResult.Cancel
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
        Me.Controls.AddRange(New Control() {cmdOK, cmdCancel})
    End Sub

    Private ReadOnly Property SelectedType As modFlowsheetEnums.GridColumnType
        Get
            Return UserColumnTypes(Math.Max(0, cmbType.SelectedIndex))
        End Get
    End Property

    Private Sub cmbType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbType.SelectedIndexChanged
        cmbList.Enabled = SelectedType = modFlowsheetEnums.GridColumnType.SingleSelectList OrElse SelectedType = modFlowsheetEnums.GridColumnType.MultiSelectList
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        If _reactivate Then
            If Not Reactivate() Then Exit Sub
        ElseIf Not AddColumn() Then
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Function Reactivate() As Boolean
        If lstHidden.SelectedIndex < 0 Then
            MsgBox("Select the column to reactivate.", MsgBoxStyle.OkOnly, "Error")
            Return False
        End If
        Dim target As mdlGridSplitDefinition = Nothing
        For Each s As mdlGridSplitDefinition In _gridDef.Splits
            If Not s.FieldBool("Fixed") Then target = s
        Next
        If target Is Nothing Then
            MsgBox("This grid has no split that columns can be added to.", MsgBoxStyle.OkOnly, "Not Allowed")
            Return False
        End If
        Dim col As mdlGridColumnDefinition = _hidden(lstHidden.SelectedIndex)
        col.FieldInt("SplitID") = target.FieldInt("SplitID")
        col.FieldInt("SplitIndex") = target.FieldInt("SortOrder")
        col.FieldInt("SortOrder") = target.Columns.Count + 1
        col.FieldBool("CurrentlyActive") = True
        Return col.Commit()
    End Function

    Private Function AddColumn() As Boolean
        If txtCaption.Text.Trim = "" Then
            MsgBox("A Caption is required", MsgBoxStyle.OkOnly, "Error")
            txtCaption.Focus()
            Return False
        End If
        If cmbList.Enabled AndAlso cmbList.SelectedIndex < 0 Then
            MsgBox("You must choose the codes list for this column", MsgBoxStyle.OkOnly, "Error")
            cmbList.Focus()
            Return False
        End If
        If numMinWidth.Value > numMaxWidth.Value Then
            MsgBox("Minimum width must be less than maximum width.", MsgBoxStyle.OkOnly, "Error")
            numMinWidth.Focus()
            Return False
        End If
        If numDefaultWidth.Value > numMaxWidth.Value Then
            MsgBox("Requested width must be less than maximum width.", MsgBoxStyle.OkOnly, "Error")
            numDefaultWidth.Focus()
            Return False
        End If

        ' The new column gets the first free NewColumn<n> name of the grid's table.
        Dim tableName As String = _gridDef.DBTableName
        Dim colName As String = ""
        For i As Integer = 0 To 1000
            If _gridDef.FindColumn(tableName, "NewColumn" & i) Is Nothing AndAlso ColumnDescriptions.GetDRAFTColumnDescription(tableName, "NewColumn" & i) Is Nothing Then
                colName = "NewColumn" & i
                Exit For
            End If
        Next

        Dim col As mdlGridColumnDefinition = _split.CreateColumn(tableName, colName, txtCaption.Text.Trim, True, CInt(numMinWidth.Value), CInt(numMaxWidth.Value), CInt(numDefaultWidth.Value), False)
        PlaceInSplit(col, _split, _gridDef, _sortOrder)

        Dim colDesc As mdlColumnDescriptions = If(col.IsDraft, ColumnDescriptions.CreateNewDRAFTColDesc(), ColumnDescriptions.CreateNewColDesc())
        colDesc.SetValues(NNMGlobals.CurrentUser.OrgID, tableName, colName, SelectedType, modFlowsheetEnums.GridSpecialColumnType.BPText,
                          If(cmbList.Enabled, CStr(cmbList.SelectedItem), Nothing), Nothing, 0, Nothing, txtCaption.Text.Trim, "")
        If Not colDesc.Commit() Then Return False
        col.DBColDef = colDesc
        Return True
    End Function

    ''' <summary>Places a column made in the split at the sort order; the columns at or after it move one place right.</summary>
    Friend Shared Sub PlaceInSplit(ByVal col As mdlGridColumnDefinition, ByVal split As mdlGridSplitDefinition, ByVal gridDef As mdlGridDefinition, ByVal sortOrder As Integer)
        col.FieldInt("GridID") = split.FieldInt("GridID")
        col.FieldInt("SplitID") = split.FieldInt("SplitID")
        col.FieldStr("GridTable") = gridDef.FieldStr("TableName")
        For Each gc As mdlGridColumnDefinition In split.Columns
            If gc IsNot col AndAlso gc.FieldInt("SortOrder") >= sortOrder Then gc.FieldInt("SortOrder") += 1
        Next
        col.FieldInt("SortOrder") = sortOrder
    End Sub
End Class

''' <summary>
''' The new-column dialog of the event grid designer. An event grid keeps no data of its own: each of its columns is read
''' and written in its flowsheet table (FlowsheetEventModelManager), so the new column is picked from the flowsheet tabs'
''' production grids and placed in the split at the sort order, for the designer to commit.
''' </summary>
Public Class frmNewColumnEventGrid
    Inherits System.Windows.Forms.Form

    Private ReadOnly _gridDef As mdlGridDefinition
    Private ReadOnly _split As mdlGridSplitDefinition
    Private ReadOnly _sortOrder As Integer
    Private lstColumns As New ListBox
    Private _columns As New List(Of mdlGridColumnDefinition)
    Private WithEvents cmdOK As New Button With {.Text = "OK"}
    Private WithEvents cmdCancel As New Button With {.Text = "Cancel"}

    Public Sub New(ByVal gd As mdlGridDefinition, ByVal selectedSplit As mdlGridSplitDefinition, ByVal sortOrder As Integer)
        _gridDef = gd
        _split = selectedSplit
        _sortOrder = sortOrder
        Me.Text = "New Column"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(380, 250)
        lstColumns.SetBounds(12, 12, 356, 190)
        cmdOK.Location = New Point(210, 214)
        cmdCancel.Location = New Point(292, 214)
        cmdCancel.DialogResult = DialogResult.Cancel
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
        Me.Controls.AddRange(New Control() {lstColumns, cmdOK, cmdCancel})
        For Each fg As mdlGridDefinition In FlowsheetGridDefinitions.gridDefinitions.Values
            If fg.FieldInt("TabID") = 0 Then Continue For
            For Each c As mdlGridColumnDefinition In fg.ColumnDefinitionsCurrentlyActive
                If c.FieldBool("UserConfigurable") AndAlso gd.FindColumn(c.DBTableName, c.DBColumnname) Is Nothing Then
                    _columns.Add(c)
                    lstColumns.Items.Add(c.DBTableName & ": " & c.FieldStr("Caption"))
                End If
            Next
        Next
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        If lstColumns.SelectedIndex < 0 Then
            MsgBox("Select the column to add.", MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If
        Dim src As mdlGridColumnDefinition = _columns(lstColumns.SelectedIndex)
        Dim col As mdlGridColumnDefinition = _split.CreateColumn(src.DBTableName, src.DBColumnname, src.FieldStr("Caption"), True, src.FieldInt("MinWidth"), src.FieldInt("MaxWidth"), src.FieldInt("Proportion"), False)
        frmNewColumn.PlaceInSplit(col, _split, _gridDef, _sortOrder)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace
