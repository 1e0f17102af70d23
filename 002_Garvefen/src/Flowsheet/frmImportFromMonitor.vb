' Shows a patient's monitor observations in a grid and lets the user pick at most one value per
' column to copy into the current flowsheet entry. The constructor builds a one-split grid
' definition from the flowsheet's translate table, then a DataTable whose columns match it. On
' Load, LoadMonitorData queries MonitorData and pivots the field observations into one row per
' observation time, and BindGrid shows that table sorted by time. Each selection lives in the
' DataTable column's ExtendedProperties "SelectedValue" and "SelectedDateTime": SelectPoint
' toggles them, FetchCellStyle paints them and CmdSaveandClose_Click writes them into the entry
' and a MonitorTransferData list.
Option Explicit On
Option Strict On

Imports System.Windows.Forms
Imports C1.Win.C1TrueDBGrid
Imports Garvefen.NNM

Namespace Flowsheet
Public Class frmImportFromMonitor
    Inherits Garvefen.NNM.frmNNMPtBase

    ''' <summary>
    ''' Record that receives the chosen values. Whether it is an EventFlowsheetPseudoModel or not
    ''' decides the query filter, the grid columns, the table name used for range checks and the
    ''' save path.
    ''' </summary>
    Private Property currentEntry As IIsoDataObject
    ''' <summary>
    ''' Pivoted monitor data with one row per ObservationDateTime and one column per imported field,
    ''' plus DataDate and the DataDateTime key used for merging, sorting and selection matching.
    ''' Selections are stored in its columns' ExtendedProperties rather than in rows.
    ''' </summary>
    Private Property dtMonitorData As New DataTable
    Private Property gdMonitorImport As mdlGridDefinition = Nothing
    Private Property tableName As String
    ''' <summary>
    ''' Set once BindGrid attaches the grid's event handlers, so that calling InitializeImport again
    ''' does not attach them a second time and fire each handler twice.
    ''' </summary>
    Private Property eventHandlersAdded As Boolean = False
    Public Property FlowsheetStartDateTime As DateTime

    Public ReadOnly Property FlowsheetEndDateTime() As DateTime
        Get
            ' Last minute of the day that starts at FlowsheetStartDateTime; a start of 07:00 gives
            ' 06:59 on the next day.
            Return Me.FlowsheetStartDateTime.AddDays(1).AddMinutes(-1)
        End Get
    End Property

    ''' <summary>
    ''' The fields must be set before BuildGridDef, which reads currentEntry and tableName.
    ''' BuildGridDef must run before BuildInternalTableStructure, which takes its columns from
    ''' gdMonitorImport. No data is read here; the Load event does that.
    ''' </summary>
    Public Sub New(ByVal currentEntry As IIsoDataObject, ByVal tableName As String, ByVal fsStartDateTime As DateTime, ByVal editMode As NNM.modNNMForms.FormModeEnum, infant As NNM.NNMInfant)
        MyBase.New(infant, Nothing)

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.tableName = tableName
        Me.FlowsheetStartDateTime = fsStartDateTime
        Me.currentEntry = currentEntry

        ' In display mode the save button is disabled, so pressing Enter in the grid falls through
        ' to Close in FlowsheetGrid_KeyPress.
        If editMode = NNM.modNNMForms.FormModeEnum.DisplayMode Then
            Me.CmdSaveandClose.Enabled = False
            Me.CmdClose.Text = "Close"
        End If

        Me.dtMonitorData = New DataTable

        BuildGridDef()

        BuildInternalTableStructure()


    End Sub

    Private Sub frmImportFromMonitor_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Gives the grid keyboard focus so that Enter and Space go straight to
        ' FlowsheetGrid_KeyPress.
        Me.gdMonitorImport.Grid.Focus()
    End Sub

    Private Sub frmImportFromMonitor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitializeImport(True)
    End Sub

    ''' <summary>
    ''' Builds the MonitorData query for this patient and the relevant fields, then pivots the
    ''' result into dtMonitorData. The first loop only widens column types. The second loop merges
    ''' rows by observation time. The caller must clear dtMonitorData.Rows first, as
    ''' InitializeImport does.
    ''' </summary>
    Private Sub LoadMonitorData()
        Dim rd As DataTable = Nothing
        Dim sqlString As String

        sqlString = "SELECT * FROM MonitorData"

        ' For an event flowsheet the filter is the set of "Table.Field" pairs in its translate
        ' table. Each pair is quoted and passed to CCM with a comma separator to form the IN list.
        If TypeOf (currentEntry) Is NNM.EventFlowsheet.EventFlowsheetPseudoModel Then
            Dim dvTI As DataView
            dvTI = NNMInterfaceMonitorTranslateItems.GetTranslateTableEventFlowsheet(CType(currentEntry, NNM.EventFlowsheet.EventFlowsheetPseudoModel).EventFlowsheetGridDef)
            Dim includedFields As String = ""
            For Each rowvw As DataRowView In dvTI
                includedFields = CCM(includedFields, SQLStr(DbStr(rowvw("OurTableName")) & "." & DbStr(rowvw("OurFieldName"))), ",")
            Next

            ' When the event flowsheet carries BP text, rows from the BP table are also taken,
            ' which matches the BP columns that BuildGridDef adds.
            If CBool(currentEntry.Field("BPText")) Then

                sqlString &= " WHERE (OurTableName + '.' + OurFieldName IN (" & includedFields & ") OR OurTableName = 'BP')"
            Else
                sqlString &= " WHERE OurTableName + '.' + OurFieldName IN (" & includedFields & ")"
            End If
        ElseIf currentEntry.TableName = "NrsVitals1" Then
            ' NrsVitals1 grids also take BP rows, matching the BP columns that BuildGridDef adds
            ' for that table.
            sqlString &= " WHERE OurTableName IN (" & SQLStr(tableName) & ", 'BP') "
        Else
            sqlString &= " WHERE OurTableName = " & SQLStr(tableName)
        End If


        ' A configuration item decides whether the patient is identified by medical record number
        ' or by the active admission's account number. The header text states which one was used.
        If CBool(NNM.NNMConfig.NNMConfigItem("GarvefenMonitorsMatchOnMRN")) Then
            sqlString &= " AND MedRecID = " & SQLStr(Me.Infant.MedicalRecordNumber)
            Me.lblHeader.Text = "Transfer Data From Monitor for MRN " & Me.Infant.MedicalRecordNumber
        Else
            sqlString &= " AND HospitalID = " & SQLStr(Me.Infant.ActiveAdmission.AccountNumber)
            Me.lblHeader.Text = "Transfer Data From Monitor for Account Number " & Me.Infant.ActiveAdmission.AccountNumber
        End If

        ' The ORDER BY also decides which value survives the merge below. Within one
        ' ObservationDateTime, rows come in DateTimeReceived order, so the last-received value for
        ' a field overwrites earlier ones.
        If CBool(NNM.NNMConfig.NNMConfigItem("GarvefenMonitorsSortDESC")) Then
            sqlString &= " ORDER BY ObservationDateTime DESC, DateTimeReceived"
        Else
            sqlString &= " ORDER BY ObservationDateTime, DateTimeReceived"
        End If

        ICLADO.CreateAndFillDt(sqlString, rd, Nothing)

        ' A Double column would reject text such as a monitor error code. Any column that receives
        ' a non-blank, non-numeric Result is therefore switched to String before any row is added.
        ' FetchCellStyle then highlights such values.
        For Each rw As DataRow In rd.Rows
            'First pass through to create any potential string columns (to available for numeric values)
            If Not IsNumeric(rw.Item("Result")) AndAlso DbStr(rw.Item("Result")) <> "" AndAlso dtMonitorData.Columns.Contains(DbStr(rw.Item("OurFieldName"))) Then
                dtMonitorData.Columns(DbStr(rw.Item("OurFieldName"))).DataType = GetType(String)
            End If
        Next

        ' Rows whose OurFieldName has no column in dtMonitorData are ignored. For example, (10:00,
        ' HR, 140) and (10:00, RR, 40) become one row at 10:00 with HR=140 and RR=40.
        For Each rw As DataRow In rd.Rows
            If dtMonitorData.Columns.Contains(DbStr(rw.Item("OurFieldName"))) Then
                Dim EditItem As DataRow
                Dim NewRowCreated As Boolean = False
                ' Looks for an existing pivot row at the same observation time. At most one should
                ' exist, because new rows are only created when this search finds none.
                Dim EditItems() As DataRow = dtMonitorData.Select("DataDateTime = " & SQLDateTime(rw.Item("ObservationDateTime"), True))
                If EditItems.Count > 0 Then
                    EditItem = EditItems(0)
                Else
                    EditItem = dtMonitorData.NewRow
                    EditItem.Item("DataDateTime") = DbDateTime(rw.Item("ObservationDateTime"))
                    EditItem.Item("DataDate") = DbDateTime(rw.Item("ObservationDateTime")).ToStrISODateFmt
                    EditItem.Item("DataTime") = DbDateTime(rw.Item("ObservationDateTime")).ToStrISOTimeFmt
                    NewRowCreated = True
                End If
                ' A blank Result is stored as DBNull, so it can overwrite an earlier value at the
                ' same time with nothing.
                If DbStr(rw.Item("Result")) = "" Then
                    EditItem.Item(DbStr(rw.Item("OurFieldName"))) = DBNull.Value
                Else
                    EditItem.Item(DbStr(rw.Item("OurFieldName"))) = DbStr(rw.Item("Result"))
                End If
                ' The row is added only after its first field is set, so a new row never appears
                ' without a value.
                If NewRowCreated Then dtMonitorData.Rows.Add(EditItem)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Creates gdMonitorImport with a single split holding a Date column and a copy of every column
    ''' from the source grid (and the BP grid when used) whose DB column name appears in the
    ''' translate table. Columns keep their caption, widths and table name.
    ''' </summary>
    Private Sub BuildGridDef()

        Dim dVTI As DataView
        Dim gdNRS As mdlGridDefinition
        Dim gdBP As mdlGridDefinition

        If TypeOf (currentEntry) Is NNM.EventFlowsheet.EventFlowsheetPseudoModel Then
            dVTI = NNMInterfaceMonitorTranslateItems.GetTranslateTableEventFlowsheet(CType(currentEntry, NNM.EventFlowsheet.EventFlowsheetPseudoModel).EventFlowsheetGridDef)
        Else
            dVTI = NNMInterfaceMonitorTranslateItems.GetTranslateTable(tableName)
        End If

        ' Names are lowercased here and on lookup, so the match ignores case. DataDate and
        ' DataTime are always allowed through even though they are not translate-table fields.
        Dim ourFields As New List(Of String)

        ourFields.Add("DataDate".ToLower)
        ourFields.Add("DataTime".ToLower)
        For Each rw As DataRowView In dVTI
            ourFields.Add(DbStr(rw("OurFieldName")).ToLower)
        Next


        gdBP = Nothing

        ' The BP grid definition is added only in the same two cases where LoadMonitorData queries
        ' BP rows.
        If TypeOf (currentEntry) Is NNM.EventFlowsheet.EventFlowsheetPseudoModel Then
            gdNRS = CType(currentEntry, NNM.EventFlowsheet.EventFlowsheetPseudoModel).EventFlowsheetGridDef
            If CBool(currentEntry.Field("BPText")) Then
                gdBP = FlowsheetGridDefinitions.gridDefinitions("BP")
            End If
        Else
            gdNRS = FlowsheetGridDefinitions.gridDefinitions(tableName)
            If currentEntry.TableName = "NrsVitals1" Then
                gdBP = FlowsheetGridDefinitions.gridDefinitions("BP")
            End If
        End If

        Dim gridDefinitionSet As New mstGridDefinition(False, NNM.NNMGlobals.CurrentUser)

        ' The new grid takes the source grid's caption and ID column, but it uses this form's
        ' tableName.
        Me.gdMonitorImport = gridDefinitionSet.CreateGrid(gdNRS.Caption, Me.tableName, gdNRS.FieldStr("IDColumnName"))
        Me.gdMonitorImport.Splits = New mstGridSplitDefinition(FlowsheetDefaults.splitsDataAdapter, False)
        Me.gdMonitorImport.SupportsSummaryView = False

        Dim gsdMON As mdlGridSplitDefinition = Me.gdMonitorImport.CreateSplit("", True)
        gsdMON.Columns = New mstGridColumnDefinition(FlowsheetDefaults.columnsDataAdapter, False)

        Dim gsdNRS As mdlGridSplitDefinition
        Dim gsdBPS As mdlGridSplitDefinition

        'We want to always create a mon Date column, because in NU grids it isn't part of
        'one of the other gridsplits.
        gsdMON.CreateColumn("DataDate", "Date", False, 65, 65, 65, False)


        ' Only columns present in the translate table are copied, so the import grid shows just
        ' the fields the monitor can supply.
        For Each gsdNRS In gdNRS.Splits
            For Each gcdMON As mdlGridColumnDefinition In gsdNRS.Columns
                If ourFields.Contains(gcdMON.DBColumnname.ToLower) Then
                    ' When you set the hidden property to true, it won't set the Visible property to be False.
                    ' You have to explicitly set the Visible property to False when you set the Hidden property to True.
                    'Removing the isVisible argument to this function call and instead passing false as the value of the Hidden property
                    Dim newCol As mdlGridColumnDefinition = gsdMON.CreateColumn(gcdMON.DBColumnname, gcdMON.FieldStr("Caption"), False, gcdMON.FieldInt("MinWidth"), gcdMON.FieldInt("MaxWidth"), gcdMON.FieldInt("Proportion"), False)
                    newCol.DBTableName = gcdMON.DBTableName
                End If
            Next
        Next

        If gdBP IsNot Nothing Then
            For Each gsdBPS In gdBP.Splits
                For Each gcdBP As mdlGridColumnDefinition In gsdBPS.Columns
                    If ourFields.Contains(gcdBP.DBColumnname.ToLower) Then
                        Dim newCol As mdlGridColumnDefinition = gsdMON.CreateColumn(gcdBP.DBColumnname, gcdBP.FieldStr("Caption"), False, gcdBP.FieldInt("MinWidth"), gcdBP.FieldInt("MaxWidth"), gcdBP.FieldInt("Proportion"), False)
                        ' BP grid columns are relabelled as NrsVitals1, so later lookups by table
                        ' name treat them as vitals fields.
                        If gcdBP.DBTableName = "BP" Then
                            newCol.DBTableName = "NrsVitals1"
                        Else
                            newCol.DBTableName = gcdBP.DBTableName
                        End If
                    End If
                Next
            Next
        End If

        gsdMON = Nothing

    End Sub

    ''' <summary>
    ''' Gives dtMonitorData a typed column for each active grid column that is DataTime or a
    ''' translate-table field. It runs once, from the constructor, after BuildGridDef.
    ''' </summary>
    Private Sub BuildInternalTableStructure()

        'Now all columns with data types from their Column Definitions
        'Moving this portion so that it only happens once when the form loads
        Dim dVTI As DataView
        If TypeOf (currentEntry) Is NNM.EventFlowsheet.EventFlowsheetPseudoModel Then
            dVTI = NNMInterfaceMonitorTranslateItems.GetTranslateTableEventFlowsheet(CType(currentEntry, NNM.EventFlowsheet.EventFlowsheetPseudoModel).EventFlowsheetGridDef)
        Else
            dVTI = NNMInterfaceMonitorTranslateItems.GetTranslateTable(tableName)
        End If

        Dim ourFields As New List(Of String)

        ' DataDate is left out here because it is added explicitly below with DataDateTime.
        ourFields.Add("DataTime".ToLower)
        For Each rw As DataRowView In dVTI
            ourFields.Add(DbStr(rw("OurFieldName")).ToLower)
        Next

        dtMonitorData.Columns.Add("DataDate", GetType(DateTime))
        dtMonitorData.Columns.Add("DataDateTime", GetType(DateTime))

        ' The column type follows the grid column definition. List and checklist types also get an
        ' "Internal" companion column.
        For Each gc As mdlGridColumnDefinition In gdMonitorImport.ColumnDefinitionsCurrentlyActive
            If ourFields.Contains(gc.DBColumnname.ToLower) Then
                If gc.DBColDef Is Nothing OrElse gc.DBColDef.FieldIsNull("Type") Then
                    'Add to the datatable, but without type information.  Non-NNM grids can do this, and it should work fine.
                    dtMonitorData.Columns.Add(gc.DBColumnname)
                Else
                    Select Case gc.DBColDef.Type
                        Case modFlowsheetEnums.GridColumnType.Time
                            dtMonitorData.Columns.Add(gc.DBColumnname, GetType(DateTime))
                        Case modFlowsheetEnums.GridColumnType.Number
                            dtMonitorData.Columns.Add(gc.DBColumnname, GetType(Double))
                        Case modFlowsheetEnums.GridColumnType.SingleSelectList, modFlowsheetEnums.GridColumnType.MultiSelectList
                            dtMonitorData.Columns.Add(gc.DBColumnname, GetType(String))
                            dtMonitorData.Columns.Add("Internal" & gc.DBColumnname, GetType(String))
                        Case modFlowsheetEnums.GridColumnType.Text
                            dtMonitorData.Columns.Add(gc.DBColumnname, GetType(String))
                        Case modFlowsheetEnums.GridColumnType.Boolean
                            ' Boolean columns default to False, so new pivot rows never hold
                            ' DBNull in them.
                            dtMonitorData.Columns.Add(gc.DBColumnname, GetType(Boolean))
                            dtMonitorData.Columns(gc.DBColumnname).DefaultValue = False
                        Case modFlowsheetEnums.GridColumnType.Special
                            Select Case gc.DBColDef.SpecialType
                                Case modFlowsheetEnums.GridSpecialColumnType.Checklist
                                    dtMonitorData.Columns.Add("Internal" & gc.DBColumnname, GetType(String))
                                    dtMonitorData.Columns.Add(gc.DBColumnname, GetType(String))
                                Case Else
                                    dtMonitorData.Columns.Add(gc.DBColumnname, GetType(String))
                            End Select
                        Case Else
                            dtMonitorData.Columns.Add(gc.DBColumnname, GetType(String))
                    End Select
                End If
            End If
        Next


    End Sub

    ''' <summary>
    ''' Passing True clears the rows and re-queries the monitor. Passing False only rebinds the
    ''' existing table. Either way the grid is rebuilt through BindGrid.
    ''' </summary>
    Public Sub InitializeImport(alsoRefreshData As Boolean)

        If alsoRefreshData Then
            dtMonitorData.Rows.Clear()
            LoadMonitorData()
        End If

        BindGrid()

    End Sub

    ''' <summary>
    ''' Sizes and places the grid in the panel, binds it to a time-sorted view of dtMonitorData and
    ''' attaches the style, click and key handlers once.
    ''' </summary>
    Private Sub BindGrid()

        Dim grdLov As FlowsheetGrid = gdMonitorImport.Grid
        Dim pnlGrid As Panel = Me.grpImport

        grdLov.MaxWidth = pnlGrid.Width
        grdLov.MaxHeight = pnlGrid.Height

        grdLov.SetupGridFromNonFlowsheetForm(Me.Infant, Me.FlowsheetStartDateTime, Me.FlowsheetEndDateTime, Nothing, Nothing)

        Dim formMarginSize As Integer = 19
        Dim saveFormWidth As Integer = Me.Width

        grdLov.CalculateWidths()

        ' The form is resized to the grid width plus a 19-pixel margin, kept between 450 and 900.
        ' A 300-pixel grid gives a width of 450, and a 1000-pixel grid gives 900.
        If gdMonitorImport.MyWidthCalculatedAndAssignedByUIGrid + formMarginSize < 450 Then
            Me.Width = 450
        Else
            Me.Width = Math.Min(900, gdMonitorImport.MyWidthCalculatedAndAssignedByUIGrid + formMarginSize)
        End If

        ' When the form shrinks it moves right by half the difference to stay centred; going from
        ' 600 to 450 moves it 75 pixels.
        If Me.Width < saveFormWidth Then Me.Left = Me.Left + CInt((saveFormWidth - Me.Width) / 2)

        'This grid won't need to be sorted.  Enter should not move to another cell.
        grdLov.DirectionAfterEnter = C1.Win.C1TrueDBGrid.DirectionAfterEnterEnum.MoveNone

        pnlGrid.Controls.Add(grdLov)

        'Position the grid within the panel
        grdLov.Top = 0

        ' Follows the same sort setting as the query, so the grid order matches the order used for
        ' the merge.
        Dim dvMonitorData As New DataView(dtMonitorData)

        If CBool(NNMConfig.NNMConfigItem("GarvefenMonitorsSortDESC")) Then
            dvMonitorData.Sort = " DataDateTime DESC"
        Else
            dvMonitorData.Sort = "DataDateTime"
        End If

        grdLov.Data = dvMonitorData
        grdLov.IsImportFromMonitorsGrid = True
        grdLov.RebindGrid()
        grdLov.RedrawGrid()

        ' Centres the grid in the panel; an 800-pixel panel and a 600-pixel grid give Left = 100.
        grdLov.Left = CType(((pnlGrid.Width - gdMonitorImport.MyWidthCalculatedAndAssignedByUIGrid) / 2), Integer)

        grdLov.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightCell

        grdLov.CellStyleHandledByParentForm = True
        grdLov.HasBeenBuiltAndAddedToForm = True

        ' The grid object comes from gdMonitorImport and is reused, so the handlers are attached
        ' only the first time.
        If Not eventHandlersAdded Then
            AddHandler grdLov.FetchCellStyle, AddressOf FetchCellStyle
            AddHandler grdLov.DoubleClick, AddressOf FlowsheetGrid_DoubleClick
            AddHandler grdLov.FetchRowStyle, AddressOf FlowsheetGrid_FetchRowStyle
            AddHandler grdLov.KeyPress, AddressOf FlowsheetGrid_KeyPress
            Me.eventHandlersAdded = True
        End If

        grdLov.Refresh()

    End Sub

    ''' <summary>
    ''' Enter saves when the save button can be used and closes otherwise. Space toggles selection
    ''' of the current cell through SelectPoint.
    ''' </summary>
    Private Sub FlowsheetGrid_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)

        If e.KeyChar = Chr(13) Then
            If Me.CmdSaveandClose.Visible AndAlso Me.CmdSaveandClose.Enabled Then
                CmdSaveandClose.PerformClick()
            Else
                CmdClose.PerformClick()
            End If
        ElseIf e.KeyChar = Chr(32) Then
            Dim grd As FlowsheetGrid = CType(sender, FlowsheetGrid)

            SelectPoint(grd, grd.Row, grd.Col)

            grd.Refresh()
        End If


    End Sub

    ''' <summary>
    ''' Double-clicking a cell toggles that cell. Double-clicking the row selector selects every
    ''' column at that row.
    ''' </summary>
    Private Sub FlowsheetGrid_DoubleClick(sender As Object, e As System.EventArgs)

        Dim grd As FlowsheetGrid = CType(sender, FlowsheetGrid)
        Dim RowIndex As Integer
        Dim ColIndex As Integer
        Dim p As Point

        p = grd.PointToClient(Cursor.Position)

        'Get the column from the specified coordinates.
        If grd.CellContaining(p.X, p.Y, RowIndex, ColIndex) Then

            SelectPoint(grd, RowIndex, ColIndex)

        ElseIf grd.PointAt(p) = PointAtEnum.AtRowSelect Then
            For colX = 0 To grd.Splits(0).DisplayColumns.Count - 1
                Dim columnName As String
                columnName = grd.Splits(0).DisplayColumns(colX).DataColumn.DataField

                ' Columns already selected at this row are skipped, because calling SelectPoint on
                ' them would toggle them off.
                If grd.Data.Table.Columns(columnName).ExtendedProperties("SelectedDateTime") Is Nothing OrElse CDate(grd.Data.Table.Columns(columnName).ExtendedProperties("SelectedDateTime")) <> CDate(grd.Data.Table.Rows(RowIndex)("DataDateTime")) Then
                    SelectPoint(grd, RowIndex, colX)
                End If
            Next

        End If

        grd.Refresh()



    End Sub
    ''' <summary>
    ''' Attached in BindGrid but empty; all colouring is done in FetchCellStyle.
    ''' </summary>
    Private Sub FlowsheetGrid_FetchRowStyle(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FetchRowStyleEventArgs)


    End Sub
    ''' <summary>
    ''' Colours each cell in order, and a later step can overwrite an earlier colour. Numeric
    ''' columns are right-aligned. Text in a numeric column gets the invalid colour. An out-of-range
    ''' number gets the range colour when enabled. Absolute-limit and beyond-Int32 values get the
    ''' invalid colour. The selected cell finally gets the selected colour.
    ''' </summary>
    Private Sub FetchCellStyle(sender As Object, e As FetchCellStyleEventArgs)

        Dim grdLov As FlowsheetGrid = CType(sender, FlowsheetGrid)

        Dim gdColDef As mdlGridColumnDefinition = e.Column.Definition
        If gdColDef.DBColDef.Type = modFlowsheetEnums.GridColumnType.Number Then
            e.CellStyle.HorizontalAlignment = AlignHorzEnum.Far
            'This block of code checks for numeric values that are out of range and colors.
            Dim itm As Object = grdLov.Data.Item(e.Row)(gdColDef.DBColumnname)
            ' Blank cells pass this test but fail the inner one, so they keep the default colour.
            If itm.ToString.Trim = "" OrElse Not IsNumeric(itm.ToString) Then
                'Check to see also if the item is a numeric value that's not numeric.
                If Not IsNumeric(itm.ToString) AndAlso itm.ToString.Trim <> "" Then
                    'Non-numeric value pulled over from the monitor.  Highlight it to draw the user's attention.
                    Dim iBytesBGColor() As Byte = System.BitConverter.GetBytes(DbInt(NNMConfig.NNMConfigItem("GarvefenMonitorsInvalidItemBackgroundColor")))
                    ' The configured colour is an integer whose first three bytes from
                    ' BitConverter become red, green and blue. On a little-endian machine the
                    ' lowest byte is red.
                    Dim backColor = System.Drawing.Color.FromArgb(255, CInt(iBytesBGColor(0)), CInt(iBytesBGColor(1)), CInt(iBytesBGColor(2)))
                    e.CellStyle.BackColor = backColor
                End If
            Else
                ' The range is looked up with the column definition's table name, which
                ' BuildGridDef set to NrsVitals1 for BP columns.
                Dim vrValueShouldNotBe As ValueRangeEnum
                vrValueShouldNotBe = NNMDataRangeChecking.GetValueRange(gdColDef.DBTableName, gdColDef.DBColumnname, CDbl(itm))
                If vrValueShouldNotBe <> ValueRangeEnum.Normal AndAlso CBool(NNMConfig.NNMConfigItem("GarvefenMonitorsShowValueRanges")) Then
                    e.CellStyle.BackColor = NNMDataRangeChecking.GetValueRangeColor(vrValueShouldNotBe)
                End If
                ' Absolute-limit values use the invalid colour and override the range colour set
                ' just above. This holds even when GarvefenMonitorsShowValueRanges is off.
                If vrValueShouldNotBe = ValueRangeEnum.AbsoluteUpperLimit OrElse vrValueShouldNotBe = ValueRangeEnum.AbsoluteLowerLimit Then
                    Dim iBytesBGColor() As Byte = System.BitConverter.GetBytes(DbInt(NNMConfig.NNMConfigItem("GarvefenMonitorsInvalidItemBackgroundColor")))
                    Dim backColor = System.Drawing.Color.FromArgb(255, CInt(iBytesBGColor(0)), CInt(iBytesBGColor(1)), CInt(iBytesBGColor(2)))
                    e.CellStyle.BackColor = backColor
                End If

                ' Values that do not fit an Int32 are flagged here, matching the check in
                ' SelectPoint that refuses to select them.
                If CDbl(itm) > Int32.MaxValue OrElse CDbl(itm) < Int32.MinValue Then
                    Dim iBytesBGColor() As Byte = System.BitConverter.GetBytes(DbInt(NNMConfig.NNMConfigItem("GarvefenMonitorsInvalidItemBackgroundColor")))
                    Dim backColor = System.Drawing.Color.FromArgb(255, CInt(iBytesBGColor(0)), CInt(iBytesBGColor(1)), CInt(iBytesBGColor(2)))
                    e.CellStyle.BackColor = backColor

                End If
            End If
        End If

        Dim columnName As String
        columnName = e.Column.DataColumn.DataField

        ' This step runs last, so a selected cell shows the selected colour over any range or
        ' invalid colour. A cell counts as selected when its column's SelectedDateTime equals this
        ' row's DataDateTime.
        If Not grdLov.Data.Table.Columns(columnName).ExtendedProperties("SelectedDateTime") Is Nothing Then
            If CDate(grdLov.Data.Table.Columns(columnName).ExtendedProperties("SelectedDateTime")) = CDate(grdLov.Data.Table.Rows(e.Row).Item("DataDateTime")) Then
                Dim iBytesBGColor() As Byte = System.BitConverter.GetBytes(DbInt(NNMConfig.NNMConfigItem("garvefenmonitorsselecteditembackgroundcolor")))
                Dim backColor = System.Drawing.Color.FromArgb(255, CInt(iBytesBGColor(0)), CInt(iBytesBGColor(1)), CInt(iBytesBGColor(2)))
                e.CellStyle.BackColor = backColor
            End If
        End If

    End Sub

    Private Sub CmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdClose.Click
        ' Cancel tells the caller that nothing was transferred.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes each column's selection into currentEntry and collects the non-time selections into a
    ''' MonitorTransferData. The caller gets OK after the BP text and transfer data are updated.
    ''' </summary>
    Private Sub CmdSaveandClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdSaveandClose.Click
        Dim updatedData As Boolean = False
        Dim thisDataPointTransfer As New MonitorTransferData("")
        For Each col As System.Data.DataColumn In gdMonitorImport.Grid.Data.Table.Columns
            ' A selected time is copied into the entry as it stands and is not added to the
            ' transfer list.
            If col.ColumnName = "DataTime" AndAlso Not col.ExtendedProperties("SelectedValue") Is Nothing AndAlso Not IsDBNull(col.ExtendedProperties("SelectedValue")) Then
                currentEntry.Field(col.ColumnName) = col.ExtendedProperties("SelectedValue")
                updatedData = True
            ElseIf Not col.ExtendedProperties("SelectedValue") Is Nothing Then
                ' For an event flowsheet the field's real table comes from GetTableForField. That
                ' table is used for the transfer record and for the decimal-places lookup.
                Dim tableName As String = currentEntry.TableName
                If TypeOf (Me.currentEntry) Is NNM.EventFlowsheet.EventFlowsheetPseudoModel Then
                    tableName = (CType(Me.currentEntry, NNM.EventFlowsheet.EventFlowsheetPseudoModel)).GetTableForField(col.ColumnName)
                End If
                If Not IsDBNull(col.ExtendedProperties("SelectedValue")) Then
                    Dim monitorTransferDataItem As New MonitorTransferData.MonitorTransferDataPoint(CDate(col.ExtendedProperties("SelectedDateTime")), CDec(col.ExtendedProperties("SelectedValue")), gdMonitorImport.Grid.Columns(col.ColumnName).Caption, tableName, col.ColumnName, currentEntry.FieldInt("Revision"))
                    thisDataPointTransfer.Add(monitorTransferDataItem)
                    Dim coldef As mdlColumnDescriptions = ColumnDescriptions.GetColumnDescription(tableName, col.ColumnName)
                    ' The format string has as many optional decimals as the column allows.
                    ' NumDecimalPlaces 2 gives "0.##", so 12.3 is written as "12.3".
                    Dim sFormat As String = "0.".PadRight(2 + coldef.FieldInt("NumDecimalPlaces"), "#"c)
                    Dim sValue As String = Format(CDec(col.ExtendedProperties("SelectedValue")), sFormat)
                    currentEntry.Field(col.ColumnName) = sValue
                Else
                    ' A selected blank cell is recorded with -999 as its value and clears the
                    ' entry's field.
                    Dim monitorTransferDataItem As New MonitorTransferData.MonitorTransferDataPoint(CDate(col.ExtendedProperties("SelectedDateTime")), -999, gdMonitorImport.Grid.Columns(col.ColumnName).Caption, tableName, col.ColumnName, currentEntry.FieldInt("Revision"))
                    thisDataPointTransfer.Add(monitorTransferDataItem)
                    currentEntry.Field(col.ColumnName) = Nothing
                End If
                updatedData = True
            End If
        Next

        ' With no selection the user may stay on the form. Answering Yes still continues and saves
        ' an empty transfer.
        If Not updatedData Then
            If MsgBox("You have not selected any values to transfer.  Are you sure you wish to close without transferring any values?", MsgBoxStyle.YesNo, "Confirm") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' These calls run after the field values above are written. For an event flowsheet the
        ' NrsVitals1 model in its model manager is formatted, and its BPText is copied back onto
        ' the entry.
        If TypeOf (Me.currentEntry) Is NNM.EventFlowsheet.EventFlowsheetPseudoModel AndAlso CBool(Me.currentEntry.Field("BPText")) Then
            NrsVitals.modVitalsFunctions.FormatBPTextForVitalsRecord(CType(currentEntry, NNM.EventFlowsheet.EventflowsheetPseudoModel).modelMGR.CurrentModelCollection("NrsVitals1"))
            Me.currentEntry.Field("BPText") = CType(Me.currentEntry, NNM.EventFlowsheet.EventflowsheetPseudoModel).modelMGR.CurrentModelCollection("NrsVitals1").Item("BPText")
        End If

        If TypeOf (Me.currentEntry) Is mdlFlowsheet AndAlso Me.currentEntry.TableName = "NrsVitals1" Then
            NrsVitals.modVitalsFunctions.FormatBPTextForVitalsRecord(CType(currentEntry, mdlFlowsheet))
        End If

        ' The transfer list is handed to whichever model type the entry is. The cast assumes any
        ' entry that is not an event flowsheet is an mdlFlowsheet.
        If TypeOf (Me.currentEntry) Is NNM.EventFlowsheet.EventflowsheetPseudoModel Then
            CType(Me.currentEntry, NNM.EventFlowsheet.EventflowsheetPseudoModel).UpdateMonitorTransferData(thisDataPointTransfer)
        Else
            CType(currentEntry, mdlFlowsheet).UpdateMonitorTransferData(thisDataPointTransfer)
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Toggles one cell as its column's single selection. Selecting another row in the same column
    ''' replaces the earlier choice, and selecting the same cell again clears it.
    ''' </summary>
    Private Sub SelectPoint(grd As FlowsheetGrid, RowIndex As Integer, ColIndex As Integer)

        Dim fieldName = grd.Splits(0).DisplayColumns(ColIndex).DataColumn.DataField

        'If we're transferring a datetime and the flag doesn't allow it, forget it.
        If fieldName = "DataTime" AndAlso Not CBool(NNM.NNMConfig.NNMConfigItem("GarvefenMonitorsAllowTimeTransfer")) Then Exit Sub

        'There is no value in selecting the data rows if we're selecting a date field, and there's no value anyway if we're selecting the unused element of a splitrow
        If fieldName = "DataDate" OrElse RowIndex = -1 Then Exit Sub

        'If the value in the data table row is numeric, verify that it's within acceptable parameters; otherwise, don't let it be added.
        Dim dataVal = grd.Data.Table.Rows(RowIndex).Item(fieldName)

        ' Blank values and times skip validation, so a blank can be selected and is later saved as
        ' -999.
        If dataVal.ToString.Trim <> "" AndAlso fieldName <> "DataTime" Then

            If Not IsNumeric(dataVal) Then
                MsgBox("The value (" & dataVal.ToString & ") is not numeric and cannot be imported.", MsgBoxStyle.OkOnly, "Error")
                Exit Sub
            End If

            ' The table used for the range check is resolved the same way as in
            ' CmdSaveandClose_Click.
            Dim tableName As String = currentEntry.TableName
            If TypeOf (Me.currentEntry) Is NNM.EventFlowsheet.EventFlowsheetPseudoModel Then
                tableName = (CType(Me.currentEntry, NNM.EventFlowsheet.EventFlowsheetPseudoModel)).GetTableForField(fieldName)
            End If
            Dim vrValueShouldNotBe As ValueRangeEnum
            vrValueShouldNotBe = NNMDataRangeChecking.GetValueRange(tableName, fieldName, CDbl(dataVal))
            If vrValueShouldNotBe = ValueRangeEnum.AbsoluteUpperLimit OrElse vrValueShouldNotBe = ValueRangeEnum.AbsoluteLowerLimit Then
                MsgBox("This value (" & dataVal.ToString & ") exceeds the allowable range of values for " & grd.Splits(0).DisplayColumns(ColIndex).DataColumn.Caption & " and cannot be imported.  It will not be selected.", MsgBoxStyle.OkOnly, "Error")
                Exit Sub
            End If

            ' This rejects the same beyond-Int32 values that FetchCellStyle highlights, so a
            ' flagged cell can never be selected.
            If CDbl(dataVal) > Int32.MaxValue OrElse CDbl(dataVal) < Int32.MinValue Then
                MsgBox("This value (" & dataVal.ToString & ") exceeds the allowable range of values for " & grd.Splits(0).DisplayColumns(ColIndex).DataColumn.Caption & " and cannot be imported.  It will not be selected.", MsgBoxStyle.OkOnly, "Error")
                Exit Sub
            End If

        End If

        ' A cell is the current selection only when both its value and its DataDateTime match what
        ' the column stores. Another row with an equal value but a different time is not treated
        ' as a match.
        If Not grd.Data.Table.Columns(fieldName).ExtendedProperties("SelectedValue") Is Nothing Then
            If grd.Data.Table.Columns(fieldName).ExtendedProperties("SelectedValue").ToString = grd.Data.Table.Rows(RowIndex).Item(fieldName).ToString AndAlso _
               grd.Data.Table.Columns(fieldName).ExtendedProperties("SelectedDateTime").ToString = grd.Data.Table.Rows(RowIndex).Item("DataDateTime").ToString Then
                grd.Data.Table.Columns(fieldName).ExtendedProperties("SelectedValue") = Nothing
                grd.Data.Table.Columns(fieldName).ExtendedProperties("SelectedDateTime") = Nothing
                Exit Sub
            End If
        End If
        ' The value is stored as the raw cell content, which may be DBNull, and
        ' CmdSaveandClose_Click relies on that to tell blanks from values.
        grd.Data.Table.Columns(fieldName).ExtendedProperties("SelectedValue") = grd.Data.Table.Rows(RowIndex).Item(fieldName)
        'Add SelectedDateTime field on the table
        grd.Data.Table.Columns(fieldName).ExtendedProperties("SelectedDateTime") = grd.Data.Table.Rows(RowIndex).Item("DataDateTime")
    End Sub
End Class
End Namespace
