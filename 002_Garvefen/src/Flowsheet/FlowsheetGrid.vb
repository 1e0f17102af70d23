' Builds and restyles a ComponentOne TrueDBGrid from a grid definition (mdlGridDefinition) for
' flowsheet and non-flowsheet screens. The constructor names the grid, stores the definition and
' applies style, behavior and tooltip settings. RedrawGrid makes the split count match the
' definition's splits for flowsheetStartDateTime, caches each split's original display columns
' once, and calculates widths. It then rebuilds every split from that cache, keeping only the
' active or inactive column definitions in SortOrder and setting each up through InitSplit and
' InitColumn. The drop-down and hover bar properties return the parent flowsheet form's controls,
' or else the ones passed to SetupGridFromNonFlowsheetForm.
Imports Garvefen.NNM
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Garvefen.Flowsheet.modFlowsheetEnums

Namespace Flowsheet
Partial Public Class FlowsheetGrid
    Inherits ISOGrid

#Region "Grid Styles, appearance and Column setup"

    Private CAPTION_BACK_COLOR As Color = Color.FromArgb(255, 0, 128, 128) ' Color.Teal
    Private HIGHLIGHTED_ROW_BACK_COLOR As Color = Color.Beige
    Private HIGHLIGHTED_ROW_FORE_COLOR As Color = Color.Black
    Private EVEN_ROW_BACK_COLOR As Color = Color.White
    Private ODD_ROW_BACK_COLOR As Color = Color.FromArgb(228, 232, 241)

    Private ROW_HEIGHT As Integer = 20
    Private RECORD_SELECTOR_WIDTH As Integer = 17

#End Region

#Region "Constructor"
    ''' <summary>
    ''' Definition is assigned before the style and setup calls run. The Name is "grd" plus the
    ''' table name, so table NrsIVs gives a grid named grdNrsIVs.
    ''' </summary>
    Public Sub New(gd As mdlGridDefinition)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Name = "grd" & gd.DBTableName
        Definition = gd
        SetupGridStyle()
        InitGrid()
        SetupToolTip()
    End Sub
#End Region

#Region "Tooltip"

    Public WithEvents toolTip As C1.Win.C1SuperTooltip.C1SuperTooltip = New C1.Win.C1SuperTooltip.C1SuperTooltip

    Public Sub SetupToolTip()
        ' Times are in milliseconds: a tip stays up for at most 60 seconds, and appears or
        ' reappears after a one-second wait.
        toolTip.ShowAlways = False
        toolTip.AutoPopDelay = 60000
        toolTip.ReshowDelay = 1000
        toolTip.InitialDelay = 1000
    End Sub
#End Region

#Region "Set Grid Appearance and Behavior"
    ''' <summary>
    ''' The grid is read-only and fixed in layout here: no add, delete, update, drag, filter, sort
    ''' or column move, and no multi-select. Cell-level editing behavior is set per column in
    ''' InitColumn. FetchRowStyles makes the grid ask for a style for each row. EmptyRows fills the
    ''' space below the data with blank rows.
    ''' </summary>
    Private Sub InitGrid()
        Caption = ""
        Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        AllowAddNew = False
        AllowDelete = False
        AllowUpdate = False
        AllowDrag = False
        AllowFilter = False
        AllowSort = False
        AllowColMove = False
        MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        TabAcrossSplits = True
        TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
        FetchRowStyles = True
        EmptyRows = True
        AlternatingRows = True
        ExtendRightColumn = True
        AllowRowSelect = True
        MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightCell
    End Sub
#End Region

#Region "Calculate the Size of the Grid"
    ''' <summary>
    ''' Widths are calculated for columns first, then splits, then the whole grid. RedrawGrid calls
    ''' this and then reads Definition.MyWidthCalculatedAndAssignedByUIGrid for the grid's Width.
    ''' </summary>
    Public Sub CalculateWidths()
        CalculateColumnWidths()
        CalculateSplitWidths()
        CalculateGridWidth()
    End Sub
#End Region

#Region "Load Grid"
    ''' <summary>
    ''' Holds one list per split with that split's display columns as they were when first captured.
    ''' Every redraw restores from here, because the redraw itself removes display columns from the
    ''' splits.
    ''' </summary>
    Private _SaveDisplayColumns As New List(Of List(Of C1.Win.C1TrueDBGrid.C1DisplayColumn))
    Private Property SaveDisplayColumns As List(Of List(Of C1.Win.C1TrueDBGrid.C1DisplayColumn))
        Get
            Return _SaveDisplayColumns
        End Get
        Set(value As List(Of List(Of C1.Win.C1TrueDBGrid.C1DisplayColumn)))
            _SaveDisplayColumns = value
        End Set
    End Property

    Private _overrideRowChange As Boolean = False
    Private Property overrideRowChange As Boolean
        Get
            Return _overrideRowChange
        End Get
        Set(value As Boolean)
            _overrideRowChange = value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the splits and visible columns from Definition for the date in
    ''' flowsheetStartDateTime. That date must be set beforehand, for example by
    ''' SetupGridFromNonFlowsheetForm on other screens.
    ''' </summary>
    Friend Sub RedrawGrid()
        SetupGridStyle()
        Tag = New List(Of mdlGridSplitDefinition)

        ' Splits are only ever added here, never removed. With 1 existing split and 3 definition
        ' splits, the loop runs for 1 and 2, inserting two splits at the front to make 3. If the
        ' grid already has enough splits, nothing is inserted.
        Dim splitCount As Integer = Splits.Count
        For splitNumber As Integer = splitCount To Definition.SplitsForGridRendering(flowsheetStartDateTime).Count - 1
            InsertHorizontalSplit(0)
        Next

        ' The cache is rebuilt only when its size differs from the split count. On the first call
        ' it is empty, so every split is captured. Later calls with an unchanged split count reuse
        ' the first capture, which still holds the full column set.
        If SaveDisplayColumns.Count <> Splits.Count Then
            SaveDisplayColumns.Clear()
            For splitIndex As Integer = 0 To Splits.Count - 1
                SaveDisplayColumns.Add(New List(Of C1.Win.C1TrueDBGrid.C1DisplayColumn))
                For colIndex As Integer = 0 To Splits(splitIndex).DisplayColumns.Count - 1
                    SaveDisplayColumns(splitIndex).Add(Splits(splitIndex).DisplayColumns(colIndex))
                Next
            Next
        End If

        CalculateWidths()
        Width = Definition.MyWidthCalculatedAndAssignedByUIGrid

        ' Each split is first refilled from the cache in the original order. Inserting backwards
        ' at index 0 restores the columns front to back. Every column is made Visible again before
        ' the definitions decide which ones stay.
        For splitIndex As Integer = 0 To Definition.SplitsForGridRendering(flowsheetStartDateTime).Count - 1
            Splits(splitIndex).DisplayColumns.Clear()
            For colIndex As Integer = SaveDisplayColumns(splitIndex).Count - 1 To 0 Step -1
                Splits(splitIndex).DisplayColumns.Insert(0, SaveDisplayColumns(splitIndex)(colIndex))
                Splits(splitIndex).DisplayColumns(0).Visible = True
            Next

            Dim splitDef As mdlGridSplitDefinition = Definition.SplitsForGridRendering(flowsheetStartDateTime)(splitIndex)
            Dim columnDefs As isoCollection(Of mdlGridColumnDefinition) = Nothing
            Dim uiSplit As C1.Win.C1TrueDBGrid.Split = Splits(splitIndex)

            ' An inactive split shows the definition's columns that are inactive as of the start
            ' date. In design mode it is left untouched with all restored columns.
            If splitDef.IsInactiveSplit Then
                If InDesignMode Then
                    Continue For
                End If
                columnDefs = Definition.ColumnDefinitionsInactiveAsOf(flowsheetStartDateTime)
                If columnDefs.Count > 0 Then
                    InitSplit(uiSplit, splitDef)
                    ' Columns are walked backwards because each one is removed by index. Every
                    ' display column is removed here. Matching definitions keep a reference to
                    ' theirs in DisplayColumn, so it can be reinserted in sort order below.
                    For colIndex As Integer = uiSplit.DisplayColumns.Count - 1 To 0 Step -1
                        Dim colDef As mdlGridColumnDefinition = columnDefs.FindObject("DBColumnName=" & GenericADO.SQLStr(uiSplit.DisplayColumns(colIndex).DataColumn.DataField))
                        If colDef IsNot Nothing Then
                            ' Inactive columns have their width capped at the Proportion field, up
                            ' to 50. Proportion 80 gives 50 and Proportion 30 gives 30. This
                            ' overrides the width CalculateWidths gave them, and InitColumn
                            ' applies it later.
                            colDef.MyWidthCalculatedAndAssignedByUIGrid = Math.Min(colDef.FieldInt("Proportion"), 50)
                            colDef.DisplayColumn = uiSplit.DisplayColumns(colIndex)
                        End If
                        uiSplit.DisplayColumns.RemoveAt(colIndex)
                    Next
                Else
                    ' With no inactive columns the split collapses to zero size with no border, so
                    ' it takes no space.
                    uiSplit.DisplayColumns.Clear()
                    uiSplit.SplitSize = 0
                    uiSplit.Style.Borders.BorderType = C1.Win.C1TrueDBGrid.BorderTypeEnum.None
                End If
                If columnDefs IsNot Nothing Then
                    ' Each inactive column gets 50 units of split size, capped at 150. So 2
                    ' columns give 100, 4 give 150, and 0 stays 0.
                    uiSplit.SplitSize = Math.Min(columnDefs.Count * 50, 150)
                End If
            Else
                ' An active split uses the split's own column definitions active as of the start
                ' date. As above, all display columns are removed, and only those with a matching
                ' definition stay reachable through colDef.DisplayColumn.
                columnDefs = splitDef.ColumnDefinitionsActiveAsOf(flowsheetStartDateTime)
                InitSplit(uiSplit, splitDef)
                For colIndex As Integer = uiSplit.DisplayColumns.Count - 1 To 0 Step -1
                    Dim colDef As mdlGridColumnDefinition = columnDefs.FindObject("DBColumnName=" & GenericADO.SQLStr(uiSplit.DisplayColumns(colIndex).DataColumn.DataField))
                    Dim skipColumn As Boolean = False
                    If IsOnFlowsheet AndAlso Definition.DBTableName = "O2View" AndAlso uiSplit.DisplayColumns(colIndex).DataColumn.DataField = "DataDate" Then
                        skipColumn = True
                    End If
                    If colDef IsNot Nothing AndAlso Not skipColumn Then
                        colDef.DisplayColumn = uiSplit.DisplayColumns(colIndex)
                    End If
                    uiSplit.DisplayColumns.RemoveAt(colIndex)
                Next
            End If

            ' Sorting by SortOrder and inserting at a running index puts columns left to right in
            ' SortOrder. A column is hidden simply by having no definition, because it is never
            ' reinserted.
            columnDefs.Sort = "SortOrder"
            Dim insertIndex As Integer = 0
            For Each colDef As mdlGridColumnDefinition In columnDefs
                If Not IsOnFlowsheet OrElse Definition.DBTableName <> "O2View" OrElse colDef.DBColumnname <> "DataDate" Then
                    Dim dataCol As C1.Win.C1TrueDBGrid.C1DataColumn = FindDataColumnByDataField(colDef.DBColumnname)
                    ' For LabsView, a column not found by its bare name is looked up again as
                    ' "table.column". For example, DBTableName Labs and column Result give
                    ' "Labs.Result".
                    If Definition.FieldStr("TableName") = "LabsView" And dataCol Is Nothing Then
                        dataCol = FindDataColumnByDataField(colDef.DBTableName & "." & colDef.DBColumnname)
                    End If
                    ' The definition's caption becomes the header, and the definition is stored in
                    ' the data column's Tag.
                    dataCol.Caption = colDef.FieldStr("Caption")
                    dataCol.Tag = colDef
                    uiSplit.DisplayColumns.Insert(insertIndex, colDef.DisplayColumn)
                    insertIndex += 1
                    InitColumn(colDef.DisplayColumn, colDef)
                End If
            Next
        Next

        ' In design mode, columns can be moved in every split except the first.
        If InDesignMode Then
            AllowColMove = True
            Splits(0).AllowColMove = False
        End If
    End Sub

    ''' <summary>
    ''' Compares data fields without regard to case and returns the first match among the grid's
    ''' Columns, or Nothing when none matches.
    ''' </summary>
    Private Function FindDataColumnByDataField(dataField As String) As C1.Win.C1TrueDBGrid.C1DataColumn
        For Each dataCol As C1.Win.C1TrueDBGrid.C1DataColumn In Columns
            If dataCol.DataField.ToLower = dataField.ToLower Then
                Return dataCol
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Links the split definition to its UI split through def.uiSplit. Only the split whose
    ''' SortOrder is 1 shows record selectors. Fixed splits keep an exact size and others scale, but
    ''' both start from the calculated width.
    ''' </summary>
    Private Sub InitSplit(sp As C1.Win.C1TrueDBGrid.Split, def As mdlGridSplitDefinition)
        With sp
            def.uiSplit = sp
            .AllowVerticalSizing = False
            .AllowHorizontalSizing = False
            .AllowColMove = False
            .RecordSelectors = (def.FieldInt("SortOrder") = 1)
            If def.FieldBool("Fixed") Then
                .SplitSizeMode = C1.Win.C1TrueDBGrid.SizeModeEnum.Exact
                .SplitSize = def.MyWidthCalculatedAndAssignedByUIGrid
            Else
                .SplitSizeMode = C1.Win.C1TrueDBGrid.SizeModeEnum.Scalable
                .SplitSize = def.MyWidthCalculatedAndAssignedByUIGrid
            End If
            .AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
            .HScrollBar.Style = C1.Win.C1TrueDBGrid.ScrollBarStyleEnum.Automatic
            .Caption = def.FieldStr("Caption")
            ' An empty caption is replaced by a single space, so the caption text is never empty.
            If .Caption = "" Then
                .Caption = " "
            End If
            ' The split with SortOrder 2 gets its caption from the parent record loaded in
            ' Modelset. Wounds use the nursing care's DataTime as an ISO time, and IV entries use
            ' IVIDUserAssigned. If nothing is loaded, the caption is set to empty text.
            If def.FieldInt("SortOrder") = 2 Then
                Select Case Definition.DBTableName
                    Case "NrsWounds"
                        If Modelset IsNot Nothing AndAlso DirectCast(Modelset, mstFlowsheetWounds).myNursingCares IsNot Nothing Then
                            NrsNursingCares.modNrsNursingCaresFunctions.SetSplit1Caption(Me, DirectCast(Modelset, mstFlowsheetWounds).myNursingCares.FieldDate("DataTime").ToStrISOTimeFmt())
                        Else
                            NrsNursingCares.modNrsNursingCaresFunctions.SetSplit1Caption(Me, "")
                        End If
                    Case "NrsIVEntries"
                        If Modelset IsNot Nothing AndAlso DirectCast(Modelset, mstFlowsheetIVEntries).myIV IsNot Nothing Then
                            NrsIVs.modIVsFunctions.SetSplit1Caption(Me, DirectCast(Modelset, mstFlowsheetIVEntries).myIV.FieldStr("IVIDUserAssigned"))
                        Else
                            NrsIVs.modIVsFunctions.SetSplit1Caption(Me, "")
                        End If
                End Select
            End If
            SetupSplitStyle(sp)
        End With
    End Sub

    Private Sub InitColumn(col As C1.Win.C1TrueDBGrid.C1DisplayColumn, def As mdlGridColumnDefinition)
        With col
            .Visible = True
            .Style.Trimming = StringTrimming.EllipsisCharacter
            ' AndAlso binds tighter than OrElse. So resizing is allowed in design mode outside
            ' preview, or always when IsImportFromMonitorsGrid is set.
            If InDesignMode AndAlso Not InPreviewMode OrElse IsImportFromMonitorsGrid Then
                .AllowSizing = True
            Else
                .AllowSizing = False
            End If
            .Width = def.MyWidthCalculatedAndAssignedByUIGrid

            If def.DBColDef IsNot Nothing Then
                Select Case def.DBColDef.Type
                    ' The settings below depend on the column's database type. Types not listed,
                    ' and columns without a DBColDef, keep their defaults.
                    Case GridColumnType.MultiSelectList
                        .EditorStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                        .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                        .Button = True
                        .Locked = True
                    Case GridColumnType.SingleSelectList
                        .EditorStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                        .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                        .AutoDropDown = True
                        ' On a flowsheet, single-select lists use the parent form's drop-down,
                        ' with a separate one for the FeedingMethods list code. Elsewhere they use
                        ' dropDownGrid, which can be Nothing.
                        If IsOnFlowsheet Then
                            Dim listCode As String = def.DBColDef.FieldStr("FlowsheetListCode")
                            If listCode = "FeedingMethods" Then
                                .DataColumn.DropDown = ParentFlowsheetForm.grdDropDownFeedingMethod
                            Else
                                .DataColumn.DropDown = ParentFlowsheetForm.grdDropDown
                            End If
                        Else
                            .DataColumn.DropDown = dropDownGrid
                        End If
                    Case GridColumnType.Number
                        ' With NumberFormat set to "FormatText Event", the grid raises its
                        ' FormatText event to produce the display text. DataWidth limits the typed
                        ' length: 8 characters for numbers and dates, 5 for times.
                        .DataColumn.NumberFormat = "FormatText Event"
                        .FetchStyle = True
                        .EditorStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                        .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                        .DataColumn.DataWidth = 8
                    Case GridColumnType.Time
                        .DataColumn.NumberFormat = "FormatText Event"
                        .FetchStyle = True
                        .EditorStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                        .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                        .DataColumn.DataWidth = 5
                    Case GridColumnType.Date
                        .DataColumn.NumberFormat = "FormatText Event"
                        .FetchStyle = True
                        .EditorStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                        .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                        .DataColumn.DataWidth = 8
                    Case GridColumnType.CalculatedField
                        .EditorStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                        .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                        .Locked = True
                    Case GridColumnType.Special
                        .DataColumn.NumberFormat = "FormatText Event"
                        .EditorStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                        .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                        ' Special columns get a cell button by default. ScoreTree stays editable.
                        ' Checklist is locked with a button, and IVContinuedFromID is locked
                        ' without one. BreastMilkBarcodeCheck becomes a checkbox like the Boolean
                        ' case, and any other special type is locked.
                        .Button = True
                        Select Case def.DBColDef.SpecialType
                            Case GridSpecialColumnType.ScoreTree
                                .Locked = False
                            Case GridSpecialColumnType.Checklist
                                .EditorStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                                .Button = True
                                .Locked = True
                            Case GridSpecialColumnType.IVContinuedFromID
                                .Locked = True
                                .Button = False
                            Case GridSpecialColumnType.BreastMilkBarcodeCheck
                                .Button = True
                                .DataColumn.ValueItems.Values.Clear()
                                .DataColumn.ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("False", "0"))
                                .DataColumn.ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("True", "1"))
                                .DataColumn.ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("false", "0"))
                                .DataColumn.ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("true", "1"))
                                .DataColumn.ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("0", "0"))
                                .DataColumn.ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("1", "1"))
                                .DataColumn.ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.CheckBox
                                .DataColumn.ValueItems.CycleOnClick = True
                                .DataColumn.ValueItems.DefaultItem = 0
                            Case Else
                                .Locked = True
                        End Select
                        ' In O2View and QuickView grid tables, the cell button is removed from
                        ' every special column except ScoreTree.
                        If (def.FieldStr("GridTable") = "O2View" OrElse def.FieldStr("GridTable") = "QuickView") AndAlso def.DBColDef.SpecialType <> GridSpecialColumnType.ScoreTree Then
                            .Button = False
                        End If
                    Case GridColumnType.Boolean
                        ' Maps "False", "false", "0", "True", "true" and "1" onto stored "0" and
                        ' "1", drawn as a checkbox. Each click flips the value, and DefaultItem 0
                        ' refers to the first value item, "False" stored as "0".
                        .DataColumn.ValueItems.Values.Clear()
                        .DataColumn.ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("False", "0"))
                        .DataColumn.ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("True", "1"))
                        .DataColumn.ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("false", "0"))
                        .DataColumn.ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("true", "1"))
                        .DataColumn.ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("0", "0"))
                        .DataColumn.ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("1", "1"))
                        .DataColumn.ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.CheckBox
                        .DataColumn.ValueItems.CycleOnClick = True
                        .DataColumn.ValueItems.DefaultItem = 0
                        .EditorStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                        .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                    Case GridColumnType.Text
                        ' Text columns limit typed length to the column's MaxTextLength.
                        .DataColumn.DataWidth = def.DBColDef.FieldInt("MaxTextLength")
                End Select
            End If

            ' Column names are compared in lower case. A revision column cannot take focus except
            ' in NrsWounds. The stoptime column is locked only in NrsIVs.
            Select Case .Definition.DBColumnname.ToLower
                Case "revision"
                    If .Definition.DBTableName <> "NrsWounds" Then
                        .AllowFocus = False
                    End If
                    .FetchStyle = True
                Case "stoptime"
                    If .Definition.DBTableName = "NrsIVs" Then
                        .Locked = True
                    End If
            End Select
        End With

        ' The low three bytes from BitConverter become red, green and blue, fully opaque. On a
        ' little-endian machine a value of 255 gives bytes 255, 0, 0, so pure red. Both back
        ' colors get the same value, so the cell fills with one flat color. A null BackColor
        ' resets to the default.
        If Not def.FieldIsNull("BackColor") Then
            Dim colorBytes As Byte() = BitConverter.GetBytes(def.FieldInt("BackColor"))
            Dim cellColor As Color = Color.FromArgb(255, colorBytes(0), colorBytes(1), colorBytes(2))
            col.Style.BackColor = cellColor
            col.Style.BackColor2 = cellColor
        Else
            col.Style.ResetBackColor()
        End If
        ' Design mode never shows cell buttons, whatever the column type set above.
        If InDesignMode Then
            col.Button = False
        End If
        SetupColumnStyle(col)
    End Sub
#End Region

#Region "Populate Grid"
Private _CellStyleHandledByParentForm As Boolean = False
Public Property CellStyleHandledByParentForm As Boolean
    Get
        Return _CellStyleHandledByParentForm
    End Get
    Set(value As Boolean)
        _CellStyleHandledByParentForm = value
    End Set
End Property
#End Region

#Region "Copy & Paste"
Private _DisableGraphing As Boolean = False
Public Property DisableGraphing As Boolean
    Get
        Return _DisableGraphing
    End Get
    Set(value As Boolean)
        _DisableGraphing = value
    End Set
End Property

Private _DisableContextMenu As Boolean = False
Public Property DisableContextMenu As Boolean
    Get
        Return _DisableContextMenu
    End Get
    Set(value As Boolean)
        _DisableContextMenu = value
    End Set
End Property
#End Region

#Region "Is called from within Non-Flowsheet Screen"
    ''' <summary>
    ''' Prepares the grid for screens without a parent flowsheet form. It stores the infant and the
    ''' date window that RedrawGrid reads, and forces display mode. The optional drop-down and hover
    ''' bar become fallbacks for dropDownGrid and HoverBar.
    ''' </summary>
    Public Sub SetupGridFromNonFlowsheetForm(infant As NNMInfant, flowsheetStartDateTime As Date, flowsheetEndDateTime As Date, Optional grdDropDown As C1.Win.C1TrueDBGrid.C1TrueDBDropdown = Nothing, Optional HoverBar As C1.Win.C1Command.C1ToolBar = Nothing)
        Me.Infant = infant
        Me.flowsheetStartDateTime = flowsheetStartDateTime
        Me.flowsheetEndDateTime = flowsheetEndDateTime
        DEMode = FormModeEnum.DisplayMode
        GrdDropdownFromnonFlowsheetScreen = grdDropDown
        HoverbarFromNonFlowsheetScreen = HoverBar
    End Sub
#End Region


#Region "Infobutton Stuff"
    Private _InfoButtonAvailable As Boolean = False
    Public Property InfoButtonAvailable As Boolean
        Get
            Return _InfoButtonAvailable
        End Get
        Set(value As Boolean)
            _InfoButtonAvailable = value
        End Set
    End Property

    Private _InfoButtonCol As New InfoButtonCollection
    Private ReadOnly Property InfoButtonCol As InfoButtonCollection
        Get
            Return _InfoButtonCol
        End Get
    End Property

#End Region

#Region "Drop GrdDropDown Handler"
    ''' <summary>
    ''' The actual drop down object from a flowsheet or when on a non-flowsheet screen assigned by MySELF onto a form
    ''' </summary>
    Private _GrdDropdownFromnonFlowsheetScreen As C1.Win.C1TrueDBGrid.C1TrueDBDropdown = Nothing
    Property GrdDropdownFromnonFlowsheetScreen As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
        Get
            Return _GrdDropdownFromnonFlowsheetScreen
        End Get
        Set(value As C1.Win.C1TrueDBGrid.C1TrueDBDropdown)
            _GrdDropdownFromnonFlowsheetScreen = value
        End Set
    End Property

    ''' <summary>
    ''' The parent flowsheet form's drop-down takes priority. The one passed in from a non-flowsheet
    ''' screen is used only when there is no parent form, and Nothing is returned if neither exists.
    ''' </summary>
    ReadOnly Property dropDownGrid As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
        Get
            If ParentFlowsheetForm IsNot Nothing Then
                Return ParentFlowsheetForm.grdDropDown
            ElseIf GrdDropdownFromnonFlowsheetScreen IsNot Nothing Then
                Return GrdDropdownFromnonFlowsheetScreen
            End If
            Return Nothing
        End Get
    End Property
#End Region

#Region "Drop GrdDropDownBarPopup Handler"
    ''' <summary>
    ''' The actual bar popup object from a flowsheet or when on a non-flowsheet screen assigned by MySELF onto a form
    ''' </summary>
    Private _HoverbarFromNonFlowsheetScreen As C1.Win.C1Command.C1ToolBar
    Public Property HoverbarFromNonFlowsheetScreen As C1.Win.C1Command.C1ToolBar
        Get
            Return _HoverbarFromNonFlowsheetScreen
        End Get
        Set(value As C1.Win.C1Command.C1ToolBar)
            _HoverbarFromNonFlowsheetScreen = value
        End Set
    End Property

    ''' <summary>
    ''' Resolves the same way as dropDownGrid: the parent form's hover bar first, then the one
    ''' passed from a non-flowsheet screen, otherwise Nothing.
    ''' </summary>
    ReadOnly Property HoverBar As C1.Win.C1Command.C1ToolBar
        Get
            If ParentFlowsheetForm IsNot Nothing Then
                Return ParentFlowsheetForm.hoverBar
            ElseIf HoverbarFromNonFlowsheetScreen IsNot Nothing Then
                Return HoverbarFromNonFlowsheetScreen
            End If
            Return Nothing
        End Get
    End Property
#End Region

End Class
End Namespace
