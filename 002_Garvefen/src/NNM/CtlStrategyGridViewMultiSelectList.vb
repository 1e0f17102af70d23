' Two grid strategies map each code to a result in an entity's child table. In the list version
' the result is picked from a second code list through a drop-down. SetScreenValue builds a grid
' table from the codes source and the stored values, a ColumnChanged handler turns each ResultCode
' into its Result text and list position, and GetScreenValue writes back non-empty ResultCodes and
' deletes rows whose result was cleared. The drop-down events share the _dropdownRowSelected flag,
' so closing commits a value only when a row was picked by mouse or Enter. The free-text version
' uses the same load and save path with typed Result text.
Imports C1.Win.C1TrueDBGrid

Namespace NNM
Public Class CtlStrategyGridViewMultiSelectList
    Inherits CtlStrategyGridView

    Private _codeIDColumnName As String
    Private _resultColumnName As String
    Private _defaultResult As String
    ''' <summary>
    ''' When True, rows sort by the result's list position first and then by code order.
    ''' </summary>
    Private _orderByListValue As Boolean = False
    Private _realTimeSort As Boolean = False
    Private _codesDef As IGridViewDataSrc
    ''' <summary>
    ''' Source of allowed results: its CodeID is stored as ResultCode and its Description is shown
    ''' as Result.
    ''' </summary>
    Private _listDef As IGridViewDataSrc

    Private _grdDropDown As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
    ''' <summary>
    ''' Cleared on open, set by a mouse press on a drop-down row or by Enter, then read and cleared
    ''' on close.
    ''' </summary>
    Private _dropdownRowSelected As Boolean

    Sub New(ByVal FieldName As String, ByVal Ctl As ISOGrid, ByVal CodeIDColumnName As String, ByVal ResultColumnName As String, ByVal CodesDef As IGridViewDataSrc,
            ByVal ListDef As IGridViewDataSrc, ByVal DefaultResult As String, ByVal OrderByListValue As Boolean, ByVal RealTimeSort As Boolean)

        MyBase.New(FieldName, Ctl)
        _codeIDColumnName = CodeIDColumnName
        _resultColumnName = ResultColumnName
        _defaultResult = DefaultResult
        _orderByListValue = OrderByListValue
        _realTimeSort = RealTimeSort
        _codesDef = CodesDef
        _listDef = ListDef

        _grdDropDown = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown

        _grdDropDown.Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn("Description", "Description", GetType(String)))
        _grdDropDown.DisplayColumns(0).Visible = True
        ' Both members are Description, so the drop-down writes text into the grid; the code is
        ' taken from the drop-down's current row when it closes.
        _grdDropDown.ValueMember = "Description"
        _grdDropDown.DisplayMember = "Description"
        _grdDropDown.ColumnHeaders = False
        _grdDropDown.RowDivider.Style = LineStyleEnum.None
        ' Bound to the list source's DefaultView, which GridRowColChange later filters in place.
        _grdDropDown.SetDataBinding(ListDef.GetDataTable().DefaultView, "", True)

        AddHandler _grdDropDown.DropDownClose, AddressOf DropdownClosed
        AddHandler _grdDropDown.DropDownOpen, AddressOf DropdownOpened
        AddHandler _grdDropDown.MouseDown, AddressOf DropDownMouseDown

        ' The grid must have a column named Result; AutoDropDown opens the list when that column
        ' is edited.
        Me.Ctl.Columns("Result").DropDown = _grdDropDown
        Me.Ctl.Splits(0).DisplayColumns("Result").AutoDropDown = True
        AddHandler Me.Ctl.RowColChange, AddressOf GridRowColChange
        AddHandler Me.Ctl.KeyDown, AddressOf GridKeyPress

    End Sub

    Private Function CreateDataTable() As System.Data.DataTable

        Dim Dt As New System.Data.DataTable
        Dt.Columns.Add(New System.Data.DataColumn("ID", GetType(String)))
        Dt.Columns.Add(New System.Data.DataColumn("Description", GetType(String)))
        Dt.Columns.Add(New System.Data.DataColumn("ResultCode", GetType(String)))
        Dt.Columns.Add(New System.Data.DataColumn("Result", GetType(String)))
        ' CodesSortOrder and ListSortOrder are used only for sorting; ColumnChanged fills
        ' ListSortOrder.
        Dt.Columns.Add(New System.Data.DataColumn("CodesSortOrder", GetType(Integer)))
        Dt.Columns.Add(New System.Data.DataColumn("ListSortOrder", GetType(Integer)))
        AddHandler Dt.ColumnChanged, AddressOf ColumnChanged

        Return Dt

    End Function

    Public Overrides Sub SetScreenValue()

        Dim Dt As System.Data.DataTable = CreateDataTable()
        Dim CodesDt As System.Data.DataTable = _codesDef.GetDataTable()
        Dim ValuesDt As System.Data.DataTable = Entity.Field(Me.FieldName)

        Dim Row As System.Data.DataRow
        Dim ValueRow As System.Data.DataRow
        Dim DtRow As System.Data.DataRow
        Dim ValueRows() As System.Data.DataRow

        For Each Row In CodesDt.Rows
            ValueRows = ValuesDt.Select(_codeIDColumnName & "=" & GenericADO.SQLStr(Row("CodeID")))
            If ValueRows.Count > 0 Then
                ValueRow = ValueRows(0)
                DtRow = Dt.NewRow
                DtRow("ID") = Row("CodeID")
                DtRow("Description") = Row("Description")
                ' Setting ResultCode raises ColumnChanged, so Result and ListSortOrder are filled
                ' from the list source as the row is built.
                DtRow("ResultCode") = ValueRow(_resultColumnName)
                DtRow("CodesSortOrder") = Row("SortOrder")
                Dt.Rows.Add(DtRow)
            Else
                ' A code with no stored value is listed only while it is active, and it starts at
                ' _defaultResult.
                If GenericADO.DbBool(Row("Active")) Then
                    DtRow = Dt.NewRow
                    DtRow("ID") = Row("CodeID")
                    DtRow("Description") = Row("Description")
                    DtRow("ResultCode") = _defaultResult
                    DtRow("CodesSortOrder") = Row("SortOrder")
                    Dt.Rows.Add(DtRow)
                End If
            End If
        Next

        Dt.AcceptChanges()

        Dim DtView As System.Data.DataView = Dt.DefaultView
        If _orderByListValue Then
            ' A row with no result has ListSortOrder -1, so it comes first. Example: ListSortOrder
            ' values 2, -1 and 0 show as -1, 0, 2, with CodesSortOrder breaking ties.
            DtView.Sort = "ListSortOrder, CodesSortOrder"
        Else
            DtView.Sort = "CodesSortOrder"
        End If

        If _realTimeSort Then
            Ctl.DataSource = DtView
        Else
            Dim Dt2 As System.Data.DataTable = DtView.ToTable()
            ' ToTable copies data but not event handlers, so the copy needs its own ColumnChanged
            ' hook for later edits.
            AddHandler Dt2.ColumnChanged, AddressOf ColumnChanged
            Ctl.DataSource = Dt2.DefaultView
        End If
    End Sub

    Public Overrides Sub GetScreenValue()

        Dim TargetDt As System.Data.DataTable = Entity.Field(Me.FieldName)
        Dim SourceDt As System.Data.DataTable = CType(Ctl.DataSource, System.Data.DataView).Table

        ' Sets the non-public SuspendEnforceConstraints flag on the entity table before rows are
        ' added with only code ID and result filled.
        GetType(System.Data.DataTable).GetProperty("SuspendEnforceConstraints", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic).SetValue(TargetDt, True, Nothing)

        For Each SourceRow As System.Data.DataRow In SourceDt.Rows
            Dim Code As String = GenericADO.DbStr(SourceRow("ResultCode"))
            Dim ValueRows() As System.Data.DataRow = TargetDt.Select(_codeIDColumnName & "=" & GenericADO.SQLStr(SourceRow("ID")))
            If ValueRows.Count > 0 Then
                Dim ValueRow As System.Data.DataRow = ValueRows(0)
                ' An empty result means the code has no value: a stored row is deleted and no new
                ' row is added.
                If Code <> "" Then
                    ValueRow(_resultColumnName) = SourceRow("ResultCode")
                Else
                    ValueRow.Delete()
                End If
            Else
                If Code <> "" Then
                    Dim ValueRow As System.Data.DataRow = TargetDt.NewRow
                    ValueRow(_codeIDColumnName) = SourceRow("ID")
                    ValueRow(_resultColumnName) = SourceRow("ResultCode")
                    TargetDt.Rows.Add(ValueRow)
                End If
            End If
        Next

    End Sub

    Private Sub GridRowColChange(sender As Object, e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs)

        ' Acts only when the grid is bound, has rows, and has moved to a different valid row.
        If Not Ctl.DataSource Is Nothing AndAlso CType(Ctl.DataSource, System.Data.DataView).Count > 0 AndAlso (Ctl.Row <> e.LastRow And Ctl.Row >= 0) Then
            Dim Code As String = GenericADO.DbStr(CType(Ctl.DataSource, System.Data.DataView)(Ctl.Row).Item("ResultCode"))
            If Code <> "" Then
                'make sure current value is in dropdown list
                CType(_grdDropDown.DataSource, System.Data.DataView).RowFilter = "Active = 1 OR CodeID = " & GenericADO.SQLStr(Code)
            Else
                ' With no current result, only active list entries are offered. When a result
                ' exists, it stays selectable for this row even if it is inactive.
                CType(_grdDropDown.DataSource, System.Data.DataView).RowFilter = "Active = 1"
            End If
        End If

    End Sub

    Private Sub ColumnChanged(sender As Object, e As System.Data.DataColumnChangeEventArgs)

        If e.Column.ColumnName = "ResultCode" Then
            'populate Result column when ResultCode is changed in source data table
            Dim ListDt As System.Data.DataTable = _listDef.GetDataTable()
            Dim TargetRow As System.Data.DataRow = e.Row
            ' Nothing, DBNull and empty text all take the else branch. A code that is missing from
            ' the list source makes First throw InvalidOperationException.
            If Not e.ProposedValue Is Nothing AndAlso TypeOf e.ProposedValue Is String AndAlso CStr(e.ProposedValue) <> "" Then
                ' Each change calls _listDef.GetDataTable again and looks the code up by CodeID.
                Dim SourceRow As System.Data.DataRow = ListDt.Select("CodeID=" & GenericADO.SQLStr(e.ProposedValue)).First()
                TargetRow("Result") = SourceRow("Description")
                TargetRow("ListSortOrder") = SourceRow("SortOrder")
            Else
                TargetRow("Result") = vbNullString
                ' -1 sorts ahead of every list position from the DB and string sources, which
                ' number from 0.
                TargetRow("ListSortOrder") = -1
            End If
        End If

    End Sub

    Private Sub DropDownMouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs)

        ' RowContaining gives -1 for a press that is not over an entry, such as empty space below
        ' the last row, so only a press on an entry counts as a pick.
        If CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBDropdown).RowContaining(e.Y) > -1 Then
            _dropdownRowSelected = True
        End If

    End Sub

    Private Sub DropdownOpened(sender As Object, e As System.EventArgs)

        ' Clearing here stops a pick from an earlier opening from carrying into this one.
        _dropdownRowSelected = False

    End Sub

    Private Sub DropdownClosed(sender As Object, e As System.EventArgs)

        Dim Grid As ISOGrid = Ctl
        Dim Dropdown As C1.Win.C1TrueDBGrid.C1TrueDBDropdown = sender
        Dim DtView As System.Data.DataView = Dropdown.DataSource

        ' Skips the commit when the drop-down row is outside 0 to Count-1. With 3 visible entries,
        ' Row 3 or -1 does nothing.
        If Not (Dropdown.Row < 0 Or Dropdown.Row > DtView.Count - 1) Then
            Grid.EditActive = False
            CType(Grid.DataSource, System.Data.DataView)(Grid.Row).EndEdit()
            ' Without a pick, ResultCode is written back unchanged. That still raises
            ' ColumnChanged, which rebuilds Result from the stored code and replaces any text the
            ' drop-down left there.
            If _dropdownRowSelected Then
                ' Stores the picked entry's CodeID; ColumnChanged then sets Result and
                ' ListSortOrder from it.
                CType(Grid.DataSource, System.Data.DataView)(Grid.Row)("ResultCode") = GenericADO.DbStr(DtView(Dropdown.Row)("CodeID"))
            Else
                'ensure value not replaced with incorrect result
                CType(Grid.DataSource, System.Data.DataView)(Grid.Row)("ResultCode") = CType(Grid.DataSource, System.Data.DataView)(Grid.Row)("ResultCode")
            End If
            Ctl.Update()
        End If
        ' Cleared on every close, so the next opening starts with no pick.
        _dropdownRowSelected = False

    End Sub

    Private Sub GridKeyPress(sender As Object, e As System.Windows.Forms.KeyEventArgs)

        ' Delete clears a result only when there is no default result, the grid allows updates,
        ' and the current column is bound to Result.
        If e.KeyCode = Keys.Delete And _defaultResult = "" Then
            If Ctl.AllowUpdate Then
                If Ctl.Columns(Ctl.Col).DataField = "Result" Then
                    Ctl.EditActive = False
                    CType(Ctl.DataSource, System.Data.DataView)(Ctl.Row).EndEdit()
                    ' Clearing ResultCode raises ColumnChanged, which blanks Result and sets
                    ' ListSortOrder to -1. GetScreenValue then deletes the stored row for this
                    ' code.
                    CType(Ctl.DataSource, System.Data.DataView)(Ctl.Row)("ResultCode") = Nothing
                    Ctl.Update()
                End If
            End If
        End If

        If e.KeyCode = Keys.Enter Then
            If Ctl.AllowUpdate And _grdDropDown.Visible Then
                ' Enter while the drop-down is shown counts as a pick, like a mouse press on a
                ' row, so the highlighted entry is committed on close.
                _dropdownRowSelected = True
            End If
        End If

    End Sub

End Class

''' <summary>
''' Uses the same load and save path as the list version, but Result holds typed text that is stored
''' as is, with no drop-down or code lookup.
''' </summary>
Public Class CtlStrategyGridViewMultiSelectFreeText
    Inherits CtlStrategyGridView

    Private _codeIDColumnName As String
    Private _resultColumnName As String
    Private _realTimeSort As Boolean = False
    Private _codesDef As IGridViewDataSrc

    Private _grdDropDown As C1.Win.C1TrueDBGrid.C1TrueDBDropdown

    Sub New(ByVal FieldName As String, ByVal Ctl As ISOGrid, ByVal CodeIDColumnName As String, ByVal ResultColumnName As String, ByVal CodesDef As IGridViewDataSrc, ByVal RealTimeSort As Boolean)

        MyBase.New(FieldName, Ctl)
        _codeIDColumnName = CodeIDColumnName
        _resultColumnName = ResultColumnName
        _realTimeSort = RealTimeSort
        _codesDef = CodesDef

        ' Commits each cell edit at once through UpdateData.
        AddHandler Ctl.AfterColUpdate, AddressOf UpdateData

    End Sub

    Private Sub UpdateData(ByVal sender As Object, ByVal e As System.EventArgs)

        Ctl.EditActive = False
        CType(Ctl.DataSource, System.Data.DataView)(Ctl.Row).EndEdit()
        Ctl.UpdateData()
        System.Windows.Forms.Application.DoEvents()

    End Sub

    Private Function CreateDataTable() As System.Data.DataTable

        Dim Dt As New System.Data.DataTable
        Dt.Columns.Add(New System.Data.DataColumn("ID", GetType(String)))
        Dt.Columns.Add(New System.Data.DataColumn("Description", GetType(String)))
        Dt.Columns.Add(New System.Data.DataColumn("Result", GetType(String)))
        ' Computed column used only for sorting: a Result of "abc" gives 1 and "" gives 0.
        Dt.Columns.Add(New System.Data.DataColumn("HasResult", GetType(Integer), "IIF(LEN(Result) > 0, 1, 0)"))

        Return Dt

    End Function

    Public Overrides Sub SetScreenValue()

        Dim Dt As System.Data.DataTable = CreateDataTable()
        Dim CodesDt As System.Data.DataTable = _codesDef.GetDataTable()
        Dim ValuesDt As System.Data.DataTable = Entity.Field(Me.FieldName)

        Dim Row As System.Data.DataRow
        Dim ValueRow As System.Data.DataRow
        Dim DtRow As System.Data.DataRow
        Dim ValueRows() As System.Data.DataRow

        For Each Row In CodesDt.Rows
            ValueRows = ValuesDt.Select(_codeIDColumnName & "=" & GenericADO.SQLStr(Row("CodeID")))
            If ValueRows.Count > 0 Then
                ValueRow = ValueRows(0)
                DtRow = Dt.NewRow
                DtRow("ID") = Row("CodeID")
                DtRow("Description") = Row("Description")
                DtRow("Result") = ValueRows(0).Item(_resultColumnName)
                Dt.Rows.Add(DtRow)
            Else
                If GenericADO.DbBool(Row("Active")) Then
                    DtRow = Dt.NewRow
                    DtRow("ID") = Row("CodeID")
                    DtRow("Description") = Row("Description")
                    ' Codes with no stored value start blank, so HasResult places them after rows
                    ' that have text.
                    DtRow("Result") = DBNull.Value
                    Dt.Rows.Add(DtRow)
                End If
            End If
        Next

        Dt.AcceptChanges()

        Dim DtView As System.Data.DataView = Dt.DefaultView
        ' Rows with text come first, and each group is in description order.
        DtView.Sort = "HasResult DESC, Description ASC"

        If _realTimeSort Then
            Ctl.DataSource = DtView
        Else
            Dim Dt2 As System.Data.DataTable = DtView.ToTable()
            Ctl.DataSource = Dt2.DefaultView
        End If

    End Sub

    Public Overrides Sub GetScreenValue()

        Dim TargetDt As System.Data.DataTable = Entity.Field(Me.FieldName)
        Dim SourceDt As System.Data.DataTable = CType(Ctl.DataSource, System.Data.DataView).Table

        GetType(System.Data.DataTable).GetProperty("SuspendEnforceConstraints", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic).SetValue(TargetDt, True, Nothing)

        For Each SourceRow As System.Data.DataRow In SourceDt.Rows
            ' DbStr turns the cell into text. Empty text deletes the stored row or adds nothing.
            Dim Code As String = GenericADO.DbStr(SourceRow("Result"))
            Dim ValueRows() As System.Data.DataRow = TargetDt.Select(_codeIDColumnName & "=" & GenericADO.SQLStr(SourceRow("ID")))
            If ValueRows.Count > 0 Then
                Dim ValueRow As System.Data.DataRow = ValueRows(0)
                If Code <> "" Then
                    ' Stores the converted string rather than the raw cell value.
                    ValueRow(_resultColumnName) = Code
                Else
                    ValueRow.Delete()
                End If
            Else
                If Code <> "" Then
                    Dim ValueRow As System.Data.DataRow = TargetDt.NewRow
                    ValueRow(_codeIDColumnName) = SourceRow("ID")
                    ValueRow(_resultColumnName) = Code
                    TargetDt.Rows.Add(ValueRow)
                End If
            End If
        Next

    End Sub

End Class

End Namespace
