' Provides the designer window for editing a flowsheet grid's draft definition. Splits and columns
' are selected by clicking their headers or through menus, their settings are shown in a property
' grid, and they can be added, removed, moved or converted. LoadGrid rebuilds the on-screen grid
' from CurrentGridDef and a one-row sample table. Most structural edits follow one path: change
' SortOrder and SplitIndex fields on the definition objects, Commit, reload the definitions from
' the database, rebuild the grid and reselect. CurrentlySelectedObject is set by the
' Set...Selected methods and cleared by ClearSelected, and it decides which commands apply. Split
' and column SortOrder values count from 1, while grid split and display column indices count from
' 0, which is why one is subtracted so often.
Imports Garvefen.Flowsheet.FlowsheetFunctions
Imports System.Data.Common
Imports Garvefen.NNM.NNMMisc
Imports Garvefen.NNM
Imports CrystalDecisions.CrystalReports.Engine
Imports Infragistics.Win.UltraWinTree

Namespace Flowsheet
''' <summary>
''' The constructor needs the grid definition to edit and its parent tab. The parent tab supplies
''' the UserDefined flag and caption, and its TabID is reused when the draft is reset to production.
''' </summary>
Public Class frmGridDesigner
    Inherits frmNNMCfgBase

    ''' <summary>
    ''' Declared WithEvents so the ColMove, ColResize and MouseClick handlers follow it. Each
    ''' LoadGrid assigns a new grid object, and that assignment moves the handlers from the old grid
    ''' to the new one.
    ''' </summary>
    Private WithEvents currentGrid As FlowsheetGrid
    ''' <summary>
    ''' Holds the grid definition, a split definition, a column definition, or Nothing. The menu
    ''' commands test its type to decide whether they apply.
    ''' </summary>
    Private Property CurrentlySelectedObject As Object
    Private Property CurrentGridDef As mdlGridDefinition

    ''' <summary>
    ''' Day used by InitVars to build the flowsheet time window; it is fixed at the date the form
    ''' was created.
    ''' </summary>
    Private Property MyCurrentDate As Date = Now.Date
    Public Property FlowsheetStartTime As DateTime
    Public Property FlowsheetStartDateTime As DateTime
    Public Property FlowsheetEndDateTime As DateTime
    Public Property FlowsheetTimeFrameSelect As String

    ''' <summary>
    ''' One-row table of sample values bound to the designer grid, so each column shows what its
    ''' data would look like. It is replaced on every LoadGrid.
    ''' </summary>
    Private Property dtSampleData As New DataTable

    Public Property originalColHeadingColor As Color
    ''' <summary>
    ''' These caption colors are captured on load before any highlight is applied. ClearSelected
    ''' paints them back to undo the LightSalmon selection highlight.
    ''' </summary>
    Public Property originalSplitHeadingColor As Color
    Public Property originalGridHeadingColor As Color
    Private Property IsUserDefined As Boolean
    Private Property ParentTabDef As mdlTabDefinition

    ''' <summary>
    ''' The parent tab and grid definition must be stored before InitVars and LoadGrid run, because
    ''' LoadGrid reads CurrentGridDef to build the sample table and the grid.
    ''' </summary>
    Public Sub New(ByVal gridToEdit As mdlGridDefinition, ByVal parentTab As mdlTabDefinition)
        InitializeComponent()
        Me.IsUserDefined = parentTab.FieldBool("UserDefined")
        Me.ParentTabDef = parentTab
        Me.CurrentGridDef = gridToEdit
        InitVars()
        LoadGrid()
    End Sub

    ''' <summary>
    ''' The original caption colors are read before SetGridSelected turns the grid caption
    ''' LightSalmon, so ClearSelected can restore them later. The window opens with the grid's own
    ''' properties shown.
    ''' </summary>
    Private Sub frmGridDesigner_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.SplitContainer1.AutoScroll = True
        Me.IsoLabel1.SendToBack()
        Me.originalSplitHeadingColor = currentGrid.Splits(0).CaptionStyle.BackColor
        Me.originalGridHeadingColor = currentGrid.CaptionStyle.BackColor
        SetGridSelected()
        Me.Text = "Grid Editor for " & Me.CurrentGridDef.FieldStr("Caption") & " Grid on " & Me.ParentTabDef.FieldStr("Caption") & " Tab  -  LOGGED IN USERID: " & NNM.NNMGlobals.CurrentUser.MedicalStaffID
    End Sub

    ''' <summary>
    ''' Builds a one-day window that starts at the configured flowsheet start time. Example: a start
    ''' time of 07:00 and today D give FlowsheetStartDateTime D 07:00 and FlowsheetEndDateTime D+1
    ''' 06:59. The SQL fragment then selects rows dated D at or after '07:00', or dated D+1 before
    ''' '07:00'. The fragment begins with AND so it can be appended to an existing WHERE clause.
    ''' </summary>
    Private Sub InitVars()
        FlowsheetStartTime = GenericADO.DbDate(NNMConfig.NNMConfigItem("FlowSheetStartTime"), True)
        FlowsheetStartDateTime = MyCurrentDate + FlowsheetStartTime.TimeOfDay
        FlowsheetEndDateTime = (MyCurrentDate.AddDays(1) + FlowsheetStartTime.TimeOfDay).AddMinutes(-1)
        FlowsheetTimeFrameSelect = " AND  ( (DataDate = " & SQLDate(MyCurrentDate, True) & "            AND DataTime >= " & SQLStr(FlowsheetStartTime.ToString("HH:mm")) & ")    OR  (DataDate = " & SQLDate(MyCurrentDate.AddDays(1), True) & " AND DataTime <  " & SQLStr(FlowsheetStartTime.ToString("HH:mm")) & ")       )"
    End Sub

    ''' <summary>
    ''' Rebuilds the designer grid from scratch and runs after every structural change that reloads
    ''' the definitions. The order matters: first the sample table is built from the active column
    ''' definitions, then the grid is sized and set up, then old grid controls are removed, and only
    ''' then is the grid added, put in design mode and bound to the sample data.
    ''' </summary>
    Private Sub LoadGrid()
        BuildInternalTableStructure()
        ' The definition's Grid is cleared and then read back. The object read back is the one
        ' configured, hosted in the split container and assigned to currentGrid.
        CurrentGridDef.Grid = Nothing
        Dim gridToLoad As FlowsheetGrid = CurrentGridDef.Grid
        currentGrid = gridToLoad
        currentGrid.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left
        Dim containerControlToLoadGridIn As Control = SplitContainer1
        gridToLoad.BackColor = Color.Beige
        gridToLoad.Caption = "Click for grid properties"
        gridToLoad.CaptionHeight = 15
        ' The grid's maximum size is taken from the container it is placed in.
        gridToLoad.MaxWidth = containerControlToLoadGridIn.Width
        gridToLoad.MaxHeight = containerControlToLoadGridIn.Height
        ' Both date arguments are flowsheet start times: one derived from the server clock, the
        ' other from the local clock one day later. The remaining arguments are Nothing.
        gridToLoad.SetupGridFromNonFlowsheetForm(Nothing, DetermineFlowsheetStartDateTimeForDateTime(ICLADO.SQLServerDateTime), DetermineFlowsheetStartDateTimeForDateTime(Now).AddDays(1), Nothing, Nothing)
        gridToLoad.Top = 0
        gridToLoad.Left = 0
        ' Walks the container's controls from the end so that RemoveAt does not shift indices
        ' still to be visited. Every existing FlowsheetGrid is removed and disposed before the new
        ' one is added.
        For idx = containerControlToLoadGridIn.Controls.Count - 1 To 0 Step -1
            If TypeOf containerControlToLoadGridIn.Controls(idx) Is FlowsheetGrid Then
                Dim oldGrid As Control = containerControlToLoadGridIn.Controls(idx)
                containerControlToLoadGridIn.Controls.RemoveAt(idx)
                oldGrid.Dispose()
            End If
        Next
        containerControlToLoadGridIn.Controls.Add(gridToLoad)
        gridToLoad.InDesignMode = True
        ' The sample rows are bound through the definition's Grid, which is the same object held
        ' in currentGrid.
        CurrentGridDef.Grid.Data = dtSampleData.DefaultView
        currentGrid.SetDataBinding(currentGrid.Data, "", False)
        gridToLoad.RedrawGrid()
        ' Columns can be dragged in every split except the first.
        gridToLoad.AllowColMove = True
        gridToLoad.Splits(0).AllowColMove = False
        IsoLabel1.SendToBack()
    End Sub

    ''' <summary>
    ''' Creates the sample table: two fixed columns, Revised and UpdatedOn, then one column per
    ''' currently active column definition, typed from its DBColDef, then a single row. Column names
    ''' come from DBColumnname, so the view's column names match what the grid binds to.
    ''' </summary>
    Private Sub BuildInternalTableStructure()
        dtSampleData = New DataTable

        dtSampleData.Columns.Add("Revised", GetType(Boolean))
        dtSampleData.Columns.Add("UpdatedOn", GetType(DateTime))

        For Each thisCol As mdlGridColumnDefinition In CurrentGridDef.ColumnDefinitionsCurrentlyActive
            ' A definition without DBColDef gets a column added by name only, which a DataTable
            ' creates as String. Such columns also receive no sample value in the loop below.
            If thisCol.DBColDef Is Nothing Then
                dtSampleData.Columns.Add(thisCol.DBColumnname)
            Else
                ' Type mapping: Time becomes DateTime, Number becomes Double and Boolean stays
                ' Boolean. Text, both list types, every Special type and any other type become
                ' String.
                Select Case thisCol.DBColDef.Type
                    Case modFlowsheetEnums.GridColumnType.Time
                        dtSampleData.Columns.Add(thisCol.DBColumnname, GetType(DateTime))
                    Case modFlowsheetEnums.GridColumnType.Number
                        dtSampleData.Columns.Add(thisCol.DBColumnname, GetType(Double))
                    Case modFlowsheetEnums.GridColumnType.Text, modFlowsheetEnums.GridColumnType.SingleSelectList, _
                         modFlowsheetEnums.GridColumnType.MultiSelectList
                        dtSampleData.Columns.Add(thisCol.DBColumnname, GetType(String))
                    Case modFlowsheetEnums.GridColumnType.Special
                        Select Case thisCol.DBColDef.SpecialType
                            Case modFlowsheetEnums.GridSpecialColumnType.ScoreTree
                                dtSampleData.Columns.Add(thisCol.DBColumnname, GetType(String))
                            Case modFlowsheetEnums.GridSpecialColumnType.Checklist
                                dtSampleData.Columns.Add(thisCol.DBColumnname, GetType(String))
                            Case Else
                                dtSampleData.Columns.Add(thisCol.DBColumnname, GetType(String))
                        End Select
                    Case modFlowsheetEnums.GridColumnType.Boolean
                        dtSampleData.Columns.Add(thisCol.DBColumnname, GetType(Boolean))
                    Case Else
                        dtSampleData.Columns.Add(thisCol.DBColumnname, GetType(String))
                End Select
            End If
        Next

        Dim row As DataRow = dtSampleData.NewRow
        ' If one of the definitions is named DataTime, its cell starts with the current date and
        ' time. A configured SampleValue for that column overrides it in the loop below.
        If dtSampleData.Columns.Contains("DataTime") Then
            row("DataTime") = Now
        End If
        For Each thisCol As mdlGridColumnDefinition In CurrentGridDef.ColumnDefinitionsCurrentlyActive
            If thisCol.DBColDef IsNot Nothing Then
                ' Only columns with a type definition receive a sample value. A value that cannot
                ' convert to the column's type is skipped, and the cell stays empty.
                If thisCol.FieldStr("SampleValue") <> "" Then
                    Try
                        row(thisCol.DBColumnname) = thisCol.FieldStr("SampleValue")
                    Catch ex As Exception
                    End Try
                End If
            End If
        Next
        ' The table always holds exactly one row, and PropDetails_PropertyValueChanged addresses
        ' it as row 0.
        dtSampleData.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' Keeps the SortOrder values in the column's split consistent after a drag. e.Position counts
    ''' from 0, so newSortOrder counts from 1. Moving left shifts the columns between the target and
    ''' the origin one place right; moving right shifts them one place left. Example: a column at 5
    ''' dragged to position 1 gives newSortOrder 2, so columns 2 to 4 become 3 to 5 and the moved
    ''' column becomes 2. Dragging from 2 to position 4 gives 5, so columns 3 to 5 become 2 to 4.
    ''' </summary>
    Private Sub currentGrid_ColMove(sender As Object, e As C1.Win.C1TrueDBGrid.ColMoveEventArgs) Handles currentGrid.ColMove
        Dim thisColumnDef As mdlGridColumnDefinition = e.Column.Definition
        Dim originalSortOrder As Integer = thisColumnDef.SortOrder
        Dim newSortOrder As Integer = e.Position + 1

        ' A column's SplitIndex counts from 1, so one is subtracted to index Splits.
        Dim currentSplitDef As mdlGridSplitDefinition = CurrentGridDef.Splits(thisColumnDef.FieldInt("SplitIndex") - 1)
        ' Fixed splits reject the drag. Cancelling the event leaves the grid display as it was,
        ' and nothing is committed.
        If currentSplitDef.FieldBool("Fixed") Then
            e.Cancel = True
            MsgBox("You are not allowed to move columns in this split", vbOKOnly, "Not Allowed")
            Return
        End If

        If newSortOrder < originalSortOrder Then
            For Each colDef As mdlGridColumnDefinition In currentSplitDef.Columns
                If colDef.SortOrder >= newSortOrder AndAlso
                    colDef.SortOrder < originalSortOrder Then
                    colDef.SortOrder += 1
                End If
            Next
            thisColumnDef.SortOrder = newSortOrder
        Else
            For Each colDef As mdlGridColumnDefinition In currentSplitDef.Columns
                If colDef.SortOrder <= newSortOrder AndAlso
                    colDef.SortOrder > originalSortOrder Then
                    colDef.SortOrder -= 1
                End If
            Next
            thisColumnDef.SortOrder = newSortOrder
        End If
        ' The new order is committed at once, with no reload or redraw, because the grid already
        ' shows the dragged position.
        CurrentGridDef.Commit()
    End Sub

    ''' <summary>
    ''' Stores the new pixel width as the column's Proportion and widens MinWidth or MaxWidth so the
    ''' bounds still contain it. Example: with MinWidth 40 and MaxWidth 120, resizing to 150 gives
    ''' Proportion 150 and MaxWidth 150, while resizing to 30 gives MinWidth 30.
    ''' </summary>
    Private Sub currentGrid_ColResize(sender As Object, e As C1.Win.C1TrueDBGrid.ColResizeEventArgs) Handles currentGrid.ColResize
        e.Column.Definition.FieldInt("Proportion") = e.Column.Width

        If e.Column.Definition.FieldInt("Proportion") > e.Column.Definition.FieldInt("MaxWidth") Then
            e.Column.Definition.FieldInt("MaxWidth") = e.Column.Definition.FieldInt("Proportion")
        End If

        If e.Column.Definition.FieldInt("Proportion") < e.Column.Definition.FieldInt("MinWidth") Then
            e.Column.Definition.FieldInt("MinWidth") = e.Column.Definition.FieldInt("Proportion")
        End If

        ' The split index is read before RedrawGrid and ClearSelected, so the resized column can
        ' be reselected in the same split afterwards.
        Dim tmpsplitidx As Integer = currentGrid.SplitIndex
        currentGrid.RedrawGrid()
        ClearSelected()
        SetColumnSelected(tmpsplitidx, e.ColIndex)
    End Sub

    ''' <summary>
    ''' Shows the label of the property grid item currently selected. It runs whenever PropDetails
    ''' changes its selected item.
    ''' </summary>
    Private Sub RefreshPropLabel()
        lblProp.Text = PropDetails.SelectedGridItem.Label
    End Sub

    ''' <summary>
    ''' Maps the click's Y coordinate to a header band: grid caption, split caption or column
    ''' caption. Example: a grid caption of 15, split caption of 20 and column caption of 30 select
    ''' the grid for y 1 to 14, a split for 16 to 34 and a column for 36 to 64. The boundary pixels
    ''' 15 and 35, and anything lower, select nothing. Selection is cleared first, so a click
    ''' outside every band leaves nothing selected.
    ''' </summary>
    Private Sub FlowsheetGrid_MouseClick(sender As Object, ByVal e As MouseEventArgs) Handles currentGrid.MouseClick
        ClearSelected()

        Dim captionIndex As Integer = currentGrid.CaptionHeight
        Dim splitHeaderBottom As Integer = captionIndex + currentGrid.Splits(0).CaptionHeight
        ' Holds the same value as splitHeaderBottom, so the column band starts where the split
        ' band ends.
        Dim gridHeaderBottom As Integer = (currentGrid.CaptionHeight) + currentGrid.Splits(0).CaptionHeight
        Dim colHeaderBottom As Integer = gridHeaderBottom + currentGrid.Splits(0).ColumnCaptionHeight
        Dim y As Integer = e.Y
        Dim x As Integer = e.X

        If y > 0 AndAlso y < captionIndex Then
            SetGridSelected()
        End If

        If y > captionIndex AndAlso y < splitHeaderBottom Then
            Dim tmpsplitidx As Integer = currentGrid.SplitContaining(x, y)
            ' A split index at or past the number of split definitions is clamped to the last
            ' split.
            If tmpsplitidx >= CurrentGridDef.Splits.Count Then
                tmpsplitidx = CurrentGridDef.Splits.Count - 1
            End If
            SetSplitSelected(tmpsplitidx)
        End If

        If y > gridHeaderBottom AndAlso y < colHeaderBottom Then
            'Otherwise, if mouse is still on the grid column header, identify the column and then the Split to which it belongs (since naming is identical in different Splits), and then select it.
            Dim tmpsplitidx As Integer = currentGrid.SplitContaining(x, y)
            Dim tmpcolidx As Integer = currentGrid.ColContaining(x)
            ' ColContaining returns -1 when no column is under the point. In that case the sub
            ' returns early, without blanking lblProp.
            If tmpcolidx <> -1 Then
                SetColumnSelected(tmpsplitidx, tmpcolidx)
            Else
                'No column there
                Exit Sub
            End If
        End If

        ' Reached after grid, split and column clicks alike, and after clicks in no band. The
        ' property label stays blank until PropDetails selects an item.
        Me.lblProp.Text = ""
    End Sub

    ''' <summary>
    ''' Keeps the sample row in step with edits. Only SampleValue is pushed into the sample row. An
    ''' empty value stores DBNull, anything else is written as entered, and a value the column's
    ''' type rejects is ignored so the previous cell value stays. The grid is redrawn after every
    ''' property change so that other properties take effect too.
    ''' </summary>
    Private Sub PropDetails_PropertyValueChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles PropDetails.PropertyValueChanged
        Dim tmpPropertyName As String
        tmpPropertyName = e.ChangedItem.PropertyDescriptor.Name

        If tmpPropertyName = "SampleValue" Then
            Try
                If e.ChangedItem.Value.ToString = "" Then
                    ' The cast assumes a column's property settings are in the property grid. A
                    ' failed cast is swallowed by the same Catch as a failed conversion.
                    currentGrid.Data(0)(CType(PropDetails.SelectedObject, UserGridColumnProperties).DBColName) = DBNull.Value
                Else
                    currentGrid.Data(0)(CType(PropDetails.SelectedObject, UserGridColumnProperties).DBColName) = e.ChangedItem.Value
                End If
            Catch ex As Exception
            End Try
        End If
        currentGrid.RedrawGrid()
    End Sub

    Private Sub PropDetails_SelectedGridItemChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SelectedGridItemChangedEventArgs) Handles PropDetails.SelectedGridItemChanged
        RefreshPropLabel()
    End Sub

    ''' <summary>
    ''' The form closes with OK only if SaveRoutine succeeds. After a failed save the form stays
    ''' open, unless SaveRoutine closed it on a concurrency error.
    ''' </summary>
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        If SaveRoutine() Then
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Commits pending changes in a fixed order: draft data ranges that have changes, then changed
    ''' draft column descriptions, then the grid definition. It reuses a transaction already on the
    ''' connection and begins its own only if there is none. Any failed commit rolls back, shows the
    ''' error and returns False, and a concurrency error also closes the form.
    ''' </summary>
    Private Function SaveRoutine() As Boolean
        Dim txn As IDbTransaction = Nothing
        Dim didIBeginATransaction As Boolean = False
        txn = GenericADO.CnGetTransaction(ICLADO.GetConnection)
        ' didIBeginATransaction records ownership. A transaction that was already open on the
        ' connection is not committed here.
        If txn Is Nothing Then
            didIBeginATransaction = True
            txn = GenericADO.CnBeginTransaction(ICLADO.GetConnection)
        End If

        For Each thisDR As NNM.mdlDataRange In NNM.NNMDataRangeChecking.msDRAFTDataRanges
            If thisDR.HasChanges Then
                If Not thisDR.Commit Then
                    ' Rollback is called on the transaction whether or not this method began it.
                    txn.Rollback()
                    If thisDR.Err.ConcurrencyProblem Then
                        MsgBox(thisDR.Err.Description & ".  This screen will now close.", vbExclamation, thisDR.Err.Title)
                        Me.Close()
                        SaveRoutine = False
                        Exit Function
                    Else
                        MsgBox(thisDR.Err.Description, vbExclamation, thisDR.Err.Title)
                        SaveRoutine = False
                        Exit Function
                    End If
                End If
            End If
        Next

        For Each thisColDesc As mdlColumnDescriptions In ColumnDescriptions.DRAFTdescriptionsModelset
            If thisColDesc.HasChanges Then
                If Not thisColDesc.Commit Then
                    txn.Rollback()
                    If thisColDesc.Err.ConcurrencyProblem Then
                        MsgBox(thisColDesc.Err.Description & ".  This screen will now close.", vbExclamation, thisColDesc.Err.Title)
                        Me.Close()
                        SaveRoutine = False
                        Exit Function
                    Else
                        MsgBox(thisColDesc.Err.Description, vbExclamation, thisColDesc.Err.Title)
                        SaveRoutine = False
                        Exit Function
                    End If
                End If
            End If
        Next

        ' The grid definition is committed last, and its success is the only path that returns
        ' True. Only then is a transaction this method began committed.
        If Not CurrentGridDef.Commit Then
            txn.Rollback()
            If CurrentGridDef.Err.ConcurrencyProblem Then
                MsgBox(CurrentGridDef.Err.Description & ".  This screen will now close.", vbExclamation, CurrentGridDef.Err.Title)
                Me.Close()
                SaveRoutine = False
            Else
                MsgBox(CurrentGridDef.Err.Description, vbExclamation, CurrentGridDef.Err.Title)
                SaveRoutine = False
            End If
        Else
            If didIBeginATransaction Then txn.Commit()
            SaveRoutine = True
        End If

    End Function

    ''' <summary>
    ''' Recovers the split number from the menu text built in
    ''' SplitPropertiesToolStripMenuItem_DropDownOpening. Example: 'Split 3: Vitals' is cut at the
    ''' first colon to 'Split 3', which becomes 3 and selects grid split index 2. The caption text
    ''' after the colon never affects the number.
    ''' </summary>
    Private Sub SelectSplitMenuItemClicked(sender As Object, e As EventArgs)
        Dim menuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim splitNum As Integer = CInt(menuItem.Text.Split(":")(0).Replace("Split ", ""))

        ClearSelected()
        SetSplitSelected(splitNum - 1)
        PropDetails.Focus()
    End Sub

    ''' <summary>
    ''' Reads the split number from the parent menu item and the column number from this item.
    ''' Example: a parent 'Split 2: ...' and item 'Col 4: ...' select split index 1 and display
    ''' column 3. Column numbers are positions in the active-as-of list built in
    ''' ColumnPropertiesToolStripMenuItem_DropDownOpening, so that list's order must match the
    ''' grid's display column order.
    ''' </summary>
    Private Sub SelectColumnMenuItemClicked(sender As Object, e As EventArgs)
        Dim menuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim splitNum As Integer = CInt(menuItem.OwnerItem.Text.Split(":")(0).Replace("Split ", ""))
        Dim colNum As Integer = CInt(menuItem.Text.Split(":")(0).Replace("Col ", ""))

        ClearSelected()
        SetColumnSelected(splitNum - 1, colNum - 1)
        PropDetails.Focus()
    End Sub

    ''' <summary>
    ''' Undoes every selection: empties the property grid and its filter, restores the captured
    ''' caption colors, resets each display column's heading style and forgets the selected object.
    ''' The selection paths call it first so highlights never accumulate.
    ''' </summary>
    Private Sub ClearSelected()
        Me.PropDetails.SelectedObject = Nothing
        Me.PropDetails.BrowsableAttributes = Nothing

        currentGrid.CaptionStyle.BackColor = originalGridHeadingColor

        For s As Integer = 0 To CInt(currentGrid.Splits.Count) - 1
            currentGrid.Splits(s).CaptionStyle.BackColor = originalSplitHeadingColor

            For c As Integer = 0 To CInt(currentGrid.Splits(s).DisplayColumns.Count) - 1
                currentGrid.Splits(s).DisplayColumns(c).HeadingStyle.Reset()
            Next

        Next

        Me.CurrentlySelectedObject = Nothing

    End Sub

    ''' <summary>
    ''' Shows the grid definition's property settings and highlights the grid caption. Visible
    ''' properties are restricted by a filter attribute only when attribute settings exist.
    ''' </summary>
    Private Sub SetGridSelected()
        Me.PropDetails.SelectedObject = currentGrid.Definition.PropertySettings
        If currentGrid.Definition.MyPropertyAttributeSettings IsNot Nothing Then Me.PropDetails.BrowsableAttributes = New System.ComponentModel.AttributeCollection(New System.Attribute() {New isoPropertyGridFilterAttribute(currentGrid.Definition.MyPropertyAttributeSettings)})
        currentGrid.CaptionStyle.BackColor = Color.LightSalmon
        Me.CurrentlySelectedObject = Me.CurrentGridDef
    End Sub

    ''' <summary>
    ''' An index of -1 is ignored. Otherwise the split caption is highlighted and the split becomes
    ''' the selected object. For a grid whose TableName is QuickView, the property grid does not
    ''' receive the split's settings.
    ''' </summary>
    Private Sub SetSplitSelected(ByVal splitIndex As Integer)
        If splitIndex = -1 Then
            Exit Sub
        End If
        currentGrid.Splits(splitIndex).CaptionStyle.BackColor = Color.LightSalmon
        If CurrentGridDef.FieldStr("TableName") <> "QuickView" Then
            PropDetails.SelectedObject = CType(currentGrid.Definition.Splits(splitIndex), mdlGridSplitDefinition).PropertySettings
        End If
        Me.CurrentlySelectedObject = CType(currentGrid.Definition.Splits(splitIndex), mdlGridSplitDefinition)

    End Sub

    ''' <summary>
    ''' Looks up the display column by split and position, highlights its heading and records its
    ''' definition as the selected object. If either index is -1, nothing changes. QuickView grids
    ''' get the highlight and the selection but no property settings or filter.
    ''' </summary>
    Private Sub SetColumnSelected(ByVal splitIndex As Integer, ByVal columnIndex As Integer)

        If splitIndex = -1 OrElse columnIndex = -1 Then
            Exit Sub
        End If

        Dim tmpDBC As C1.Win.C1TrueDBGrid.C1DataColumn = currentGrid.Splits(splitIndex).DisplayColumns(columnIndex).DataColumn
        currentGrid.Splits(splitIndex).DisplayColumns(columnIndex).HeadingStyle.BackColor = Color.LightSalmon
        If CurrentGridDef.FieldStr("TableName") <> "QuickView" Then
            PropDetails.SelectedObject = tmpDBC.Definition.PropertySettings
            PropDetails.BrowsableAttributes = New System.ComponentModel.AttributeCollection(New System.Attribute() {New isoPropertyGridFilterAttribute(tmpDBC.Definition.MyPropertyAttributeSettings)})
        End If
        Me.CurrentlySelectedObject = tmpDBC.Definition

    End Sub

    Private Sub GridPropertiesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GridPropertiesToolStripMenuItem.Click
        ClearSelected()
        SetGridSelected()
        PropDetails.Focus()
    End Sub

    ''' <summary>
    ''' Rebuilds the split list each time the menu opens, numbering splits from 1 in collection
    ''' order. Blank captions show '(No Caption)'. The 'Split n:' prefix is what
    ''' SelectSplitMenuItemClicked parses back.
    ''' </summary>
    Private Sub SplitPropertiesToolStripMenuItem_DropDownOpening(sender As Object, e As EventArgs) Handles SplitPropertiesToolStripMenuItem.DropDownOpening
        SplitPropertiesToolStripMenuItem.DropDownItems.Clear()
        Dim splitnum As Integer = 1
        For Each thisSplit As mdlGridSplitDefinition In CurrentGridDef.Splits
            Dim newMenuItem As New ToolStripMenuItem("Split " & splitnum.ToString & ": " & IfStr(thisSplit.FieldStr("Caption").Trim = "", "(No Caption)", thisSplit.FieldStr("Caption")), Nothing, AddressOf SelectSplitMenuItemClicked)
            SplitPropertiesToolStripMenuItem.DropDownItems.Add(newMenuItem)
            splitnum = splitnum + 1
        Next
    End Sub

    ''' <summary>
    ''' Builds one submenu per split and, under each, one item per column active at the current
    ''' server time, numbered from 1. The server time is read once per split.
    ''' </summary>
    Private Sub ColumnPropertiesToolStripMenuItem_DropDownOpening(sender As Object, e As EventArgs) Handles ColumnPropertiesToolStripMenuItem.DropDownOpening
        ColumnPropertiesToolStripMenuItem.DropDownItems.Clear()
        Dim splitnum As Integer = 1
        For Each thisSplit As mdlGridSplitDefinition In CurrentGridDef.Splits
            Dim newSplitItem As New ToolStripMenuItem("Split " & splitnum.ToString & ": " & IfStr(thisSplit.FieldStr("Caption").Trim = "", "(No Caption)", thisSplit.FieldStr("Caption")))
            ColumnPropertiesToolStripMenuItem.DropDownItems.Add(newSplitItem)
            Dim colnum As Integer = 1
            Dim curDT As DateTime = ICLADO.SQLServerDateTime()
            For Each thisCol As mdlGridColumnDefinition In thisSplit.ColumnDefinitionsActiveAsOf(curDT)
                newSplitItem.DropDownItems.Add("Col " & colnum.ToString & ": " & thisCol.FieldStr("Caption"), Nothing, AddressOf SelectColumnMenuItemClicked)
                colnum = colnum + 1
            Next
            splitnum = splitnum + 1
        Next
    End Sub

    ''' <summary>
    ''' Remove and convert are enabled only while a column definition is selected.
    ''' </summary>
    Private Sub ColumnToolStripMenuItem_DropDownOpening(sender As Object, e As EventArgs) Handles ColumnToolStripMenuItem.DropDownOpening
        If TypeOf CurrentlySelectedObject Is mdlGridColumnDefinition Then
            RemoveColumnMenuItem.Enabled = True
            ConvertToMultiSelectToolStripMenuItem.Enabled = True
        Else
            RemoveColumnMenuItem.Enabled = False
            ConvertToMultiSelectToolStripMenuItem.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Changes the selected column's type in memory after several checks. The column must be
    ''' UserConfigurable, its 'Table.Column' key must not be listed in MustBeSingleSelect, its
    ''' current type must be SingleSelectList, and the user must confirm. Nothing is committed in
    ''' this method.
    ''' </summary>
    Public Sub ConvertSingleSelectToMultiSelect()
        ' The column converted is the currently selected column definition.
        If Not TypeOf CurrentlySelectedObject Is mdlGridColumnDefinition Then
            Exit Sub
        End If

        Dim col As mdlGridColumnDefinition = CType(CurrentlySelectedObject, mdlGridColumnDefinition)

        If CType(CurrentlySelectedObject, mdlGridColumnDefinition).FieldBool("UserConfigurable") = False Then
            MsgBox("This column is not user configurable", vbOKOnly, "Not Allowed")
            Exit Sub
        End If

        If MustBeSingleSelect.Contains(CurrentGridDef.DBTableName & "." & col.DBColumnname) Then
            MsgBox("This column cannot be converted to a multi select", vbOKOnly, "Not Allowed")
            Exit Sub
        End If

        ' After the TypeOf check col cannot be Nothing here, so the type test is what decides.
        If col IsNot Nothing AndAlso col.DBColDef.Type = modFlowsheetEnums.GridColumnType.SingleSelectList Then 'could be a code type, data range, etc
            If MsgBox("Are you sure you want to convert this column to a multi select column?  This cannot be undone.", MsgBoxStyle.YesNo, "Confirm") = MsgBoxResult.Yes Then
                col.DBColDef.Type = modFlowsheetEnums.GridColumnType.MultiSelectList
            End If
        Else
            MsgBox("Only single-select columns can be converted to multi select columns.", MsgBoxStyle.OkOnly, "Error")
        End If
    End Sub
    ''' <summary>
    ''' PropDetails is refreshed so the property grid shows the changed column type.
    ''' </summary>
    Private Sub ConvertToMultiSelectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConvertToMultiSelectToolStripMenuItem.Click
        ConvertSingleSelectToMultiSelect()
        PropDetails.Refresh()
    End Sub


    ''' <summary>
    ''' Opens the new-column dialog with the selected column's SortOrder as the insertion point, so
    ''' the new column lands to its left; QuickView grids use their own dialog. Whatever the dialog
    ''' returns, the definition is then committed, reloaded from the database and the grid rebuilt.
    ''' Finally the position the selected column held is reselected.
    ''' </summary>
    Private Sub NewColumnLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewColumnLeft.Click

        If TypeOf CurrentlySelectedObject Is mdlGridColumnDefinition Then
            Dim selectedCol As mdlGridColumnDefinition = CType(CurrentlySelectedObject, mdlGridColumnDefinition)

            ' currentGrid.SplitIndex is set to the selected column's split, counted from 0. The
            ' Fixed check and the dialogs below index Splits through it.
            currentGrid.SplitIndex = selectedCol.FieldInt("SplitIndex") - 1

            If CType(CurrentGridDef.Splits(currentGrid.SplitIndex), mdlGridSplitDefinition).FieldBool("Fixed") Then
                MsgBox("You are not allowed to add columns to this Split", MsgBoxStyle.OkOnly, "Not Allowed")
                Exit Sub
            End If

            If CurrentGridDef.FieldStr("TableName") = "QuickView" Then
                Using qvdlg As New frmNewColumnQuickView(CurrentGridDef, CType(CurrentGridDef.Splits(currentGrid.SplitIndex), mdlGridSplitDefinition), CType(CurrentlySelectedObject, mdlGridColumnDefinition).FieldInt("SortOrder"))
                    qvdlg.ShowDialog()
                End Using
            Else
                Using ncdlg As New frmNewColumn(CurrentGridDef, CType(CurrentGridDef.Splits(currentGrid.SplitIndex), mdlGridSplitDefinition), CType(CurrentlySelectedObject, mdlGridColumnDefinition).FieldInt("SortOrder"))
                    ncdlg.ShowDialog()
                End Using
            End If

            CurrentGridDef.Commit()
            CurrentGridDef.LoadSplitAndColumnDefinitionsFromDatabase()
            LoadGrid()
            SetColumnSelected(selectedCol.FieldInt("SplitIndex") - 1, selectedCol.FieldInt("SortOrder") - 1)
        Else
            MsgBox("You must first select a column.  You can select a column using the Columns Menu or by clicking on a column header on the grid.", MsgBoxStyle.OkOnly, "Select a Column")
        End If


    End Sub

    ''' <summary>
    ''' Same flow as NewColumnLeft, but the insertion point is SortOrder + 1, to the right of the
    ''' selected column.
    ''' </summary>
    Private Sub NewColumnRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewColumnRight.Click

        If TypeOf CurrentlySelectedObject Is mdlGridColumnDefinition Then
            Dim selectedCol As mdlGridColumnDefinition = CType(CurrentlySelectedObject, mdlGridColumnDefinition)

            currentGrid.SplitIndex = selectedCol.FieldInt("SplitIndex") - 1

            If CType(CurrentGridDef.Splits(selectedCol.FieldInt("SplitIndex") - 1), mdlGridSplitDefinition).FieldBool("Fixed") Then
                MsgBox("You are not allowed to add columns to this Split", MsgBoxStyle.OkOnly, "Not Allowed")
                Exit Sub
            End If

            If CurrentGridDef.FieldStr("TableName") = "QuickView" Then
                Using qvdlg As New frmNewColumnQuickView(CurrentGridDef, CType(CurrentGridDef.Splits(currentGrid.SplitIndex), mdlGridSplitDefinition), CType(CurrentlySelectedObject, mdlGridColumnDefinition).FieldInt("SortOrder") + 1)
                    qvdlg.ShowDialog()
                End Using
            Else
                Using ncdlg As New frmNewColumn(CurrentGridDef, CType(CurrentGridDef.Splits(currentGrid.SplitIndex), mdlGridSplitDefinition), CType(CurrentlySelectedObject, mdlGridColumnDefinition).FieldInt("SortOrder") + 1)
                    ncdlg.ShowDialog()
                End Using
            End If

            CurrentGridDef.Commit()
            CurrentGridDef.LoadSplitAndColumnDefinitionsFromDatabase()
            LoadGrid()
            SetColumnSelected(selectedCol.FieldInt("SplitIndex") - 1, selectedCol.FieldInt("SortOrder") - 1)
        Else
            MsgBox("You must first select a column.  You can select a column using the Columns Menu or by clicking on a column header on the grid.", MsgBoxStyle.OkOnly, "Select a Column")
        End If

    End Sub

    ''' <summary>
    ''' Opens frmNewColumn with only the grid definition. After it closes, the definition is
    ''' committed, reloaded and the grid rebuilt so reactivated columns appear.
    ''' </summary>
    Private Sub ReactivateHiddenColumnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReactivateHiddenColumnToolStripMenuItem.Click
        Using ncdlg As New frmNewColumn(CurrentGridDef)
            ncdlg.ShowDialog()
        End Using
        CurrentGridDef.Commit()
        CurrentGridDef.LoadSplitAndColumnDefinitionsFromDatabase()
        LoadGrid()
    End Sub

    ''' <summary>
    ''' Removes the selected column after several checks, then either deletes it or queues it for
    ''' deactivation. colIsInUse counts rows for the column in GridColumnDefinitions. Zero means the
    ''' column is deleted together with its draft data range, its draft description and, if chosen,
    ''' its code list. Otherwise it joins ColumnsToBeDeactivatedDuringMerge. Finally the definitions
    ''' are committed and reloaded, and the grid is rebuilt with nothing selected.
    ''' </summary>
    Private Sub RemoveColumnMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveColumnMenuItem.Click
        If TypeOf Me.CurrentlySelectedObject Is mdlGridColumnDefinition Then
            Dim selectedCol As mdlGridColumnDefinition = CType(Me.CurrentlySelectedObject, mdlGridColumnDefinition)

            currentGrid.SplitIndex = selectedCol.FieldInt("SplitIndex") - 1
            Dim selectedSplit As mdlGridSplitDefinition = CType(CurrentGridDef.Splits(selectedCol.FieldInt("SplitIndex") - 1), mdlGridSplitDefinition)
            If CType(CurrentGridDef.Splits(currentGrid.SplitIndex), mdlGridSplitDefinition).FieldBool("Fixed") Then
                MsgBox("You are not allowed to remove columns from this Split", vbOKOnly, "Not Allowed")
                Exit Sub
            End If

            ' Refuses only when the grid has exactly three splits and the column's split holds a
            ' single column.
            If CurrentGridDef.Splits.Count = 3 AndAlso CType(CurrentGridDef.Splits(currentGrid.SplitIndex), mdlGridSplitDefinition).Columns.Count = 1 Then
                MsgBox("You must have at least one column.", vbOKOnly, "Not Allowed")
                Exit Sub
            End If

            If CType(CurrentlySelectedObject, mdlGridColumnDefinition).FieldBool("UserConfigurable") = False Then
                MsgBox("This column is not user configurable", vbOKOnly, "Not Allowed")
                Exit Sub
            End If

            ' A column referenced in InterfaceMonitorTrans by table and field name cannot be
            ' removed here.
            If GenericADO.DbInt(ICLADO.ExecScalar("SELECT COUNT(*) FROM InterfaceMonitorTrans WHERE OurTableName = " & SQLStr(CType(CurrentlySelectedObject, mdlGridColumnDefinition).DBTableName) & " AND OurFieldName = " & SQLStr(CType(CurrentlySelectedObject, mdlGridColumnDefinition).DBColumnname), Nothing, False)) > 0 Then
                MsgBox("This column is used in the monitors interface translation table and cannot be deactivated without first removing it from the translation table.", MsgBoxStyle.OkOnly, "Not Allowed")
                Exit Sub
            End If

            Dim colIsInUse As Integer = GenericADO.DbInt(ICLADO.ExecScalar("SELECT count(*) FROM GridColumnDefinitions WHERE DBTableName = " & SQLStr(CType(CurrentlySelectedObject, mdlGridColumnDefinition).DBTableName) & " AND DBColumnName = " & SQLStr(CType(CurrentlySelectedObject, mdlGridColumnDefinition).DBColumnname), Nothing, False))

            If colIsInUse > 0 Then
                If MsgBox("Are you sure you want to make this column inactive by removing it from the flowsheet?", MsgBoxStyle.YesNo, "Confirm") <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
                MsgBox("NOTE: Inactive columns will remain on the flowsheet until the end of the day they become inactive." & vbNewLine & vbNewLine & "Additionally, they will be visible on any day that they were active in the past so the user can view/edit past data." & vbNewLine & vbNewLine & "Inactive columns will appear in a separate split, not the one they originally belonged to.", MsgBoxStyle.OkOnly, "Inactivating Column")
            Else
                If MsgBox("Are you sure you want to delete this column?", MsgBoxStyle.YesNo, "Confirm") <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
            End If

            ' Removes every display column bound to the same table and column name from all
            ' splits. Each split is walked backwards so RemoveAt does not skip the column after a
            ' removed one.
            For s As Integer = 0 To CInt(currentGrid.Splits.Count) - 1
                For c As Integer = CInt(currentGrid.Splits(s).DisplayColumns.Count) - 1 To 0 Step -1
                    If currentGrid.Splits(s).DisplayColumns(c).Definition IsNot Nothing Then
                        If currentGrid.Splits(s).DisplayColumns(c).Definition.DBTableName = selectedCol.DBTableName AndAlso currentGrid.Splits(s).DisplayColumns(c).Definition.DBColumnname = selectedCol.DBColumnname Then
                            currentGrid.Splits(s).DisplayColumns.RemoveAt(c)
                        End If
                    End If
                Next
            Next

            ' Closes the SortOrder gap in the column's split. Example: removing column 3 of 5
            ' turns 4 and 5 into 3 and 4.
            For Each thisCol As mdlGridColumnDefinition In selectedSplit.Columns
                If thisCol.SortOrder > selectedCol.FieldInt("SortOrder") Then
                    thisCol.SortOrder -= 1
                End If
            Next

            ' Every currently active definition with the same table and column name is made
            ' inactive as of the server time.
            For Each thisCol As mdlGridColumnDefinition In CurrentGridDef.ColumnDefinitionsCurrentlyActive
                If thisCol.DBTableName = selectedCol.DBTableName AndAlso thisCol.DBColumnname = selectedCol.DBColumnname Then
                    FlowsheetFunctions.MakeColumnInactive(thisCol, ICLADO.SQLServerDateTime)
                End If
            Next

            'Delete DD Draft
            Dim myTxn As IDbTransaction = Nothing
            Dim colToDeactivate As mdlGridColumnDefinition = CType(CurrentlySelectedObject, mdlGridColumnDefinition)
            Dim colIsStillUsed As Integer = GenericADO.DbInt(ICLADO.ExecScalar("SELECT COUNT(*) FROM GridColumnDefinitions WHERE DBTableName = " & SQLStr(colToDeactivate.DBTableName) & " AND DBColumnName = " & SQLStr(colToDeactivate.DBColumnname), Nothing, False))

            Dim ft As mdlFlowsheetCodeType = Nothing
            If colIsInUse = 0 Then
                ' AndAlso binds tighter than OrElse, so the test reads: single select, or multi
                ' select, or a Special column of Checklist type.
                If colToDeactivate.DBColDef.Type = modFlowsheetEnums.GridColumnType.SingleSelectList OrElse
                    colToDeactivate.DBColDef.Type = modFlowsheetEnums.GridColumnType.MultiSelectList OrElse
                    colToDeactivate.DBColDef.Type = modFlowsheetEnums.GridColumnType.Special AndAlso
                    colToDeactivate.DBColDef.SpecialType = modFlowsheetEnums.GridSpecialColumnType.Checklist Then
                    Dim listCode = colToDeactivate.DBColDef.FieldStr("FlowsheetListCode")
                    Dim isOtherColUsingThisList As Integer = GenericADO.DbInt(ICLADO.ExecScalar("select count(*) from NNMColumnDescriptions WHERE FlowsheetListCode = " & SQLStr(listCode), Nothing, False))
                    Dim isOtherColUsingThisListDraft As Integer = GenericADO.DbInt(ICLADO.ExecScalar("select count(*) from NNMColumnDescriptionsDRAFT WHERE FlowsheetListCode = " & SQLStr(listCode), Nothing, False))

                    ' The list is offered for deletion only when no production column description
                    ' references its code and exactly one draft description does. Because AndAlso
                    ' short-circuits, the question is asked only after both counts pass.
                    If isOtherColUsingThisList = 0 AndAlso isOtherColUsingThisListDraft = 1 AndAlso
                        MsgBox("Do you want to delete the associated flowsheet codes list (" & colToDeactivate.DBColDef.FieldStr("FlowsheetListCode") & ")?", MsgBoxStyle.YesNo, "Delete FS List") = MsgBoxResult.Yes Then
                        Dim tmpFCT As New mstFlowsheetCodeType("SELECT * FROM NursingFlowsheetCodeTypes WHERE TypeID=" & SQLStr(listCode))
                        Dim codetypeToDel As mdlFlowsheetCodeType = tmpFCT.FindFSCodeType(listCode)
                        If codetypeToDel IsNot Nothing Then
                            ft = codetypeToDel
                        Else
                            MsgBox("Could not find list to delete.  This may be because another user already deleted this list.   This should not have happened.  Please contact Garvefen Technical Support and report this error.", vbOKOnly, "Error")
                        End If
                    End If
                End If

                ' The transaction begins before the deletes, and the myTxn.Commit below, after the
                ' grid definition's Commit, ends it.
                myTxn = ICLADO.CnBeginTransaction()

                If ft IsNot Nothing Then ft.Delete()

                Dim dr As NNM.mdlDataRange = NNM.NNMDataRangeChecking.msDRAFTDataRanges.FindByKeys(NNMGlobals.CurrentUser.OrgID, colToDeactivate.DBTableName, colToDeactivate.DBColumnname)
                If dr IsNot Nothing Then dr.Delete()

                Dim tmp As mdlColumnDescriptions = ColumnDescriptions.GetDRAFTColumnDescription(colToDeactivate.DBTableName, colToDeactivate.DBColumnname)
                If tmp IsNot Nothing Then
                    tmp.Delete()
                End If
                colToDeactivate.Delete()

                ' If the removed column was the last in its split, every later split moves one
                ' place left, and its columns' SplitIndex follows the new SortOrder. The empty
                ' split is then deleted. Example: emptying split 2 of 4 renumbers splits 3 and 4
                ' to 2 and 3.
                If selectedSplit.Columns.Count = 0 Then
                    For Each thisSplit As mdlGridSplitDefinition In CurrentGridDef.Splits
                        If thisSplit.FieldInt("SortOrder") > selectedSplit.FieldInt("SortOrder") Then
                            thisSplit.FieldInt("SortOrder") = thisSplit.FieldInt("SortOrder") - 1
                            For Each tmpcol As mdlGridColumnDefinition In thisSplit.Columns
                                tmpcol.FieldInt("SplitIndex") = thisSplit.FieldInt("SortOrder")
                            Next
                        End If
                    Next
                    selectedSplit.Delete()
                End If
            Else
                myTxn = ICLADO.CnBeginTransaction()
                ' A column already in use is not deleted here but queued on the grid definition
                ' for deactivation.
                CurrentGridDef.ColumnsToBeDeactivatedDuringMerge.Add(colToDeactivate)

                ' In this branch the split is collapsed when it holds one column or none.
                If selectedSplit.Columns.Count <= 1 Then
                    For Each thisSplit As mdlGridSplitDefinition In CurrentGridDef.Splits
                        If thisSplit.FieldInt("SortOrder") > selectedSplit.FieldInt("SortOrder") Then
                            thisSplit.FieldInt("SortOrder") = thisSplit.FieldInt("SortOrder") - 1
                            For Each tmpcol As mdlGridColumnDefinition In thisSplit.Columns
                                tmpcol.FieldInt("SplitIndex") = thisSplit.FieldInt("SortOrder")
                            Next
                        End If
                    Next
                    selectedSplit.Delete()
                End If
            End If
            ' Both branches above begin myTxn, so this commit always has a transaction to end.
            CurrentGridDef.Commit()
            myTxn.Commit()

            CurrentGridDef.LoadSplitAndColumnDefinitionsFromDatabase()

            PropDetails.SelectedObject = Nothing
            LoadGrid()
            ClearSelected()
        Else
            MsgBox("You must first select a column.  You can select a column using the Columns Menu or by clicking on a column header on the grid.", MsgBoxStyle.OkOnly, "Select a Column")
        End If
    End Sub

    ''' <summary>
    ''' Swaps the selected column with its left neighbour, in the definitions and in the displayed
    ''' split, without rebuilding the grid. Example: a column at SortOrder 4 trades places with the
    ''' column at 3. Display index 3 is then removed and reinserted at index 2.
    ''' </summary>
    Private Sub MoveColumnLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveColumnLeft.Click
        If TypeOf CurrentlySelectedObject Is mdlGridColumnDefinition Then
            Dim selectedCol As mdlGridColumnDefinition = CType(CurrentlySelectedObject, mdlGridColumnDefinition)

            currentGrid.SplitIndex = selectedCol.FieldInt("SplitIndex") - 1

            Dim selectedSplit As mdlGridSplitDefinition = CType(CurrentGridDef.Splits(currentGrid.SplitIndex), mdlGridSplitDefinition)

            If selectedSplit.FieldBool("Fixed") Then
                MsgBox("You are not allowed to move columns in this split", vbOKOnly, "Not Allowed")
                Exit Sub
            End If

            Dim movedCol As mdlGridColumnDefinition = CType(CurrentlySelectedObject, mdlGridColumnDefinition)
            Dim colSortOrder As Integer = movedCol.FieldInt("SortOrder")

            ' SortOrder counts from 1, so 1 is the first column. Moving a column into another
            ' split goes through the Columns menu instead.
            If colSortOrder = 1 Then
                MsgBox("This is the first column in the split.  You cannot move it further left.  To move this column to another split use the Columns menu.", MsgBoxStyle.OkOnly, "Error")
                Exit Sub
            End If

            ' Only the first column found at SortOrder - 1 is shifted, so SortOrder values within
            ' a split are expected to be unique.
            For Each thisCol As mdlGridColumnDefinition In selectedSplit.Columns
                If thisCol.FieldInt("SortOrder") = colSortOrder - 1 Then
                    thisCol.FieldInt("SortOrder") += 1
                    Exit For
                End If
            Next

            movedCol.FieldInt("SortOrder") -= 1

            CurrentGridDef.Commit()

            ' The display columns are rearranged directly. Before the move, SortOrder n sits at
            ' display index n - 1.
            Dim tmpSplit As C1.Win.C1TrueDBGrid.Split = currentGrid.Splits(currentGrid.SplitIndex)
            Dim tmpcol As C1.Win.C1TrueDBGrid.C1DisplayColumn = tmpSplit.DisplayColumns.Item(colSortOrder - 1)
            tmpSplit.DisplayColumns.RemoveAt(colSortOrder - 1)
            tmpSplit.DisplayColumns.Insert(colSortOrder - 2, tmpcol)

        Else
            MsgBox("You must first select a column.  You can select a column using the Columns Menu or by clicking on a column header on the grid.", MsgBoxStyle.OkOnly, "Select a Column")
        End If
    End Sub

    ''' <summary>
    ''' Mirror of MoveColumnLeft. A column whose SortOrder equals the split's column count is last
    ''' and cannot move right. Example: SortOrder 2 trades with 3. Display index 1 is removed and
    ''' reinserted at index 2, which after the removal is the slot just right of the former
    ''' neighbour.
    ''' </summary>
    Private Sub MoveColumnRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveColumnRight.Click
        If TypeOf CurrentlySelectedObject Is mdlGridColumnDefinition Then
            Dim selectedCol As mdlGridColumnDefinition = CType(CurrentlySelectedObject, mdlGridColumnDefinition)

            currentGrid.SplitIndex = selectedCol.FieldInt("SplitIndex") - 1

            Dim selectedSplit As mdlGridSplitDefinition = CType(CurrentGridDef.Splits(currentGrid.SplitIndex), mdlGridSplitDefinition)

            If selectedSplit.FieldBool("Fixed") Then
                MsgBox("You are not allowed to move columns in this split", vbOKOnly, "Not Allowed")
                Exit Sub
            End If

            Dim movedCol As mdlGridColumnDefinition = CType(CurrentlySelectedObject, mdlGridColumnDefinition)
            Dim colSortOrder As Integer = movedCol.FieldInt("SortOrder")

            If colSortOrder = selectedSplit.Columns.Count Then
                MsgBox("This is the last column in the split.  You cannot move it further right.  To move this column to another split use the Columns menu.", MsgBoxStyle.OkOnly, "Error")
                Exit Sub
            End If

            For Each thisCol As mdlGridColumnDefinition In selectedSplit.Columns
                If thisCol.SortOrder = colSortOrder + 1 Then
                    thisCol.SortOrder -= 1
                    Exit For
                End If
            Next

            movedCol.FieldInt("SortOrder") += 1

            CurrentGridDef.Commit()

            Dim tmpSplit As C1.Win.C1TrueDBGrid.Split = currentGrid.Splits(currentGrid.SplitIndex)
            Dim tmpcol As C1.Win.C1TrueDBGrid.C1DisplayColumn = tmpSplit.DisplayColumns.Item(colSortOrder - 1)
            tmpSplit.DisplayColumns.RemoveAt(colSortOrder - 1)
            tmpSplit.DisplayColumns.Insert(colSortOrder, tmpcol)
        Else
            MsgBox("You must first select a column.  You can select a column using the Columns Menu or by clicking on a column header on the grid.", MsgBoxStyle.OkOnly, "Select a Column")
        End If
    End Sub

    ''' <summary>
    ''' Lists only splits that are not Fixed and whose SplitID differs from the selected column's.
    ''' With no column selected the list stays empty. The numbering counts every split, including
    ''' skipped ones, so 'Split n' still names the split at index n - 1 in CurrentGridDef.Splits.
    ''' </summary>
    Private Sub MoveColumnToOtherSplitToolStripMenuItem_DropDownOpening(sender As Object, e As EventArgs) Handles MoveColOtherSplit.DropDownOpening
        MoveColOtherSplit.DropDownItems.Clear()
        Dim splitnum As Integer = 1
        For Each thisSplit As mdlGridSplitDefinition In CurrentGridDef.Splits
            If Not thisSplit.FieldBool("Fixed") AndAlso TypeOf CurrentlySelectedObject Is mdlGridColumnDefinition AndAlso
                CType(CurrentlySelectedObject, mdlGridColumnDefinition).FieldInt("SplitID") <> thisSplit.FieldInt("SplitID") Then
                Dim newMenuItem As New ToolStripMenuItem("Split " & splitnum.ToString & ": " & IfStr(thisSplit.FieldStr("Caption").Trim = "", "(No Caption)", thisSplit.FieldStr("Caption")), Nothing, AddressOf MoveColToOtherSplitItemClicked)
                MoveColOtherSplit.DropDownItems.Add(newMenuItem)
            End If
            splitnum = splitnum + 1
        Next
    End Sub
    ''' <summary>
    ''' Moves the selected column to the end of another split. The gap in the old split is closed,
    ''' and the column takes the new split's SortOrder as SplitIndex, its SplitID, and count + 1 as
    ''' SortOrder. Both commits run under one transaction. After a reload, an emptied old split is
    ''' deleted and the splits after it move left. Example: moving from split 2 to split 4 gives
    ''' SplitIndex 4 and newSplitIdx 3. If split 2 is now empty, newSplitIdx drops to 2, the target
    ''' split's index after the shift.
    ''' </summary>
    Private Sub MoveColToOtherSplitItemClicked(sender As Object, e As EventArgs)
        If TypeOf CurrentlySelectedObject Is mdlGridColumnDefinition Then
            Dim selectedCol As mdlGridColumnDefinition = CType(CurrentlySelectedObject, mdlGridColumnDefinition)

            Dim menuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            Dim newSplitNum As Integer = CInt(menuItem.Text.Split(":")(0).Replace("Split ", "")) 'new split sort order
            Dim newsplit As mdlGridSplitDefinition = CType(CurrentGridDef.Splits(newSplitNum - 1), mdlGridSplitDefinition) 'new split def (must subtract 1 to get index)
            If newsplit.FieldBool("Fixed") Then
                MsgBox("You are not allowed to move columns on to this split", vbOKOnly, "Not Allowed")
                Exit Sub
            End If

            currentGrid.SplitIndex = selectedCol.FieldInt("SplitIndex") - 1 'old split's grid object index (for add/removing columns from the grid object, not the definitions object)
            Dim oldsplit As mdlGridSplitDefinition = CType(CurrentGridDef.Splits(currentGrid.SplitIndex), mdlGridSplitDefinition) 'old split def

            If oldsplit.FieldBool("Fixed") Then
                MsgBox("You are not allowed to move columns off of this split", vbOKOnly, "Not Allowed")
                Exit Sub
            End If

            ' The old SortOrder is kept before the loop, which renumbers the columns after it in
            ' the old split.
            Dim selectedSortOrder As Integer = selectedCol.SortOrder

            'change from old split:
            For Each thisCol As mdlGridColumnDefinition In oldsplit.Columns
                If thisCol.SortOrder > selectedSortOrder Then
                    thisCol.SortOrder -= 1
                End If
            Next
            'change on new split:
            selectedCol.FieldInt("SplitIndex") = newsplit.FieldInt("SortOrder")
            selectedCol.FieldInt("SplitID") = newsplit.FieldInt("SplitID")
            selectedCol.FieldInt("SortOrder") = newsplit.Columns.Count + 1

            Dim txn As IDbTransaction = ICLADO.CnBeginTransaction()
            CurrentGridDef.Commit()
            selectedCol.Commit()

            CurrentGridDef.LoadSplitAndColumnDefinitionsFromDatabase()
            ' oldsplit is looked up again after the reload at the same index, so the emptiness
            ' test uses freshly loaded columns.
            oldsplit = CType(CurrentGridDef.Splits(currentGrid.SplitIndex), mdlGridSplitDefinition)
            Dim newSplitIdx As Integer = selectedCol.FieldInt("SplitIndex") - 1
            If oldsplit.Columns.Count = 0 Then
                If newSplitIdx >= oldsplit.FieldInt("SortOrder") Then newSplitIdx -= 1
                For Each thisSplit As mdlGridSplitDefinition In CurrentGridDef.Splits
                    If thisSplit.FieldInt("SortOrder") > oldsplit.FieldInt("SortOrder") Then
                        thisSplit.FieldInt("SortOrder") = thisSplit.FieldInt("SortOrder") - 1
                        For Each tmpcol As mdlGridColumnDefinition In thisSplit.Columns
                            tmpcol.FieldInt("SplitIndex") = thisSplit.FieldInt("SortOrder")
                        Next
                    End If
                Next
                oldsplit.Delete()
                CurrentGridDef.Commit()

            End If

            txn.Commit()

            CurrentGridDef.LoadSplitAndColumnDefinitionsFromDatabase()
            LoadGrid()

            SetColumnSelected(newSplitIdx, CType(selectedCol, mdlGridColumnDefinition).FieldInt("SortOrder") - 1)
        Else
            MsgBox("You must first select a column.  You can select a column using the Columns Menu or by clicking on a column header on the grid.", MsgBoxStyle.OkOnly, "Select a Column")
        End If
    End Sub

    ''' <summary>
    ''' Swaps the selected split with the one before it. SortOrder 2 counts as the first movable
    ''' split because split 1 is fixed. Each column's SplitIndex is rewritten to match its split's
    ''' new SortOrder, since columns find their split through that field. After the commit and
    ''' reload, the moved split is reselected at its new index, counted from 0.
    ''' </summary>
    Private Sub MoveSplitLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveSplitLeft.Click
        If TypeOf CurrentlySelectedObject Is mdlGridSplitDefinition Then
            Dim selectedSplit As mdlGridSplitDefinition = CType(CurrentlySelectedObject, mdlGridSplitDefinition)

            If selectedSplit.FieldBool("Fixed") Then
                MsgBox("You are not allowed to move this split", vbOKOnly, "Not Allowed")
                Exit Sub
            End If

            Dim selectedSortOrder As Integer = selectedSplit.FieldInt("SortOrder")

            If selectedSortOrder = 2 Then
                MsgBox("This is the first non-fixed split.  You cannot move it further left.", MsgBoxStyle.OkOnly, "Error")
                Exit Sub
            End If

            For Each thisSplit As mdlGridSplitDefinition In CurrentGridDef.Splits
                If thisSplit.FieldInt("SortOrder") = selectedSortOrder - 1 Then
                    thisSplit.FieldInt("SortOrder") += 1
                    For Each tmpcol As mdlGridColumnDefinition In thisSplit.Columns
                        tmpcol.FieldInt("SplitIndex") = thisSplit.FieldInt("SortOrder")
                    Next
                    Exit For
                End If
            Next

            selectedSplit.FieldInt("SortOrder") -= 1
            For Each tmpcol As mdlGridColumnDefinition In selectedSplit.Columns
                tmpcol.FieldInt("SplitIndex") = selectedSplit.FieldInt("SortOrder")
            Next

            CurrentGridDef.Commit()
            CurrentGridDef.LoadSplitAndColumnDefinitionsFromDatabase()
            LoadGrid()
            SetSplitSelected(selectedSplit.FieldInt("SortOrder") - 1)
        Else
            MsgBox("You must first select a split.  You can select a split using the Splits Menu or by clicking on a split header on the grid.", MsgBoxStyle.OkOnly, "Select a Column")
        End If

    End Sub

    ''' <summary>
    ''' Mirror of MoveSplitLeft. The split at Splits.Count - 1 is the last movable one because the
    ''' final split is fixed. Example: with 5 splits, moving split 3 right trades it with split 4,
    ''' both splits' columns get new SplitIndex values, and index 3 is reselected.
    ''' </summary>
    Private Sub MoveSplitRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveSplitRight.Click
        If TypeOf CurrentlySelectedObject Is mdlGridSplitDefinition Then
            Dim selectedSplit As mdlGridSplitDefinition = CType(CurrentlySelectedObject, mdlGridSplitDefinition)

            If selectedSplit.FieldBool("Fixed") Then
                MsgBox("You are not allowed to move this split", vbOKOnly, "Not Allowed")
                Exit Sub
            End If

            Dim selectedSortOrder As Integer = selectedSplit.FieldInt("SortOrder")

            If selectedSortOrder = CurrentGridDef.Splits.Count - 1 Then
                MsgBox("This is the last non-fixed split.  You cannot move it further right.", MsgBoxStyle.OkOnly, "Error")
                Exit Sub
            End If

            For Each thisSplit As mdlGridSplitDefinition In CurrentGridDef.Splits
                If thisSplit.FieldInt("SortOrder") = selectedSortOrder + 1 Then
                    thisSplit.FieldInt("SortOrder") -= 1
                    For Each tmpcol As mdlGridColumnDefinition In thisSplit.Columns
                        tmpcol.FieldInt("SplitIndex") = thisSplit.FieldInt("SortOrder")
                    Next
                    Exit For
                End If
            Next

            selectedSplit.FieldInt("SortOrder") = selectedSortOrder + 1
            For Each tmpcol As mdlGridColumnDefinition In selectedSplit.Columns
                tmpcol.FieldInt("SplitIndex") = selectedSplit.FieldInt("SortOrder")
            Next

            CurrentGridDef.Commit()
            CurrentGridDef.LoadSplitAndColumnDefinitionsFromDatabase()
            LoadGrid()
            SetSplitSelected(selectedSplit.FieldInt("SortOrder") - 1)
        Else
            MsgBox("You must first select a split.  You can select a split using the Splits Menu or by clicking on a split header on the grid.", MsgBoxStyle.OkOnly, "Select a Column")
        End If

    End Sub

    ''' <summary>
    ''' Returns the lowest i from 0 to 1000 for which no column named 'NewColumn' &amp; i exists in
    ''' this grid's table. If all 1001 names are taken, it throws.
    ''' </summary>
    Private Function FindAvailableNewColumnNumber() As Integer
        For i As Integer = 0 To 1000
            If CurrentGridDef.FindColumn(CurrentGridDef.DBTableName, "NewColumn" & i) Is Nothing Then
                Return i
            End If
        Next
        Throw New Exception("Error in FindAvailableNewColumnNumber.  Column Number > 1000   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
    End Function

    ''' <summary>
    ''' Inserts a new split at the selected split's SortOrder, pushing that split and every later
    ''' one a place right and updating their columns' SplitIndex. Example: selecting split 3 of 5
    ''' turns 3, 4 and 5 into 4, 5 and 6 and creates the new split at 3. A split needs a column, so
    ''' frmNewColumn must return OK. On any other result the definitions are reloaded from the
    ''' database and the grid rebuilt, and nothing is committed.
    ''' </summary>
    Private Sub AddSplitLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddSplitLeft.Click
        If TypeOf Me.CurrentlySelectedObject Is mdlGridSplitDefinition Then
            Dim csd As mdlGridSplitDefinition = CType(CurrentlySelectedObject, mdlGridSplitDefinition)
            Dim selectedSplitNum As Integer = csd.FieldInt("SortOrder")

            If selectedSplitNum = 1 Then
                MsgBox("The first split is fixed.  You cannot create a new split before the first one.", vbOKOnly, "Error")
                Exit Sub
            End If

            Dim newSplitSortOrder As Integer = selectedSplitNum

            For Each thisSplit As mdlGridSplitDefinition In CurrentGridDef.Splits
                If thisSplit.FieldInt("SortOrder") >= newSplitSortOrder Then
                    thisSplit.FieldInt("SortOrder") = thisSplit.FieldInt("SortOrder") + 1
                    For Each tmpcol As mdlGridColumnDefinition In thisSplit.Columns
                        tmpcol.FieldInt("SplitIndex") = thisSplit.FieldInt("SortOrder")
                    Next
                End If
            Next

            Dim UniqueColName As String = "NewColumn" & FindAvailableNewColumnNumber()

            Dim newsplit As mdlGridSplitDefinition = CurrentGridDef.CreateSplit("", False)
            newsplit.FieldInt("SortOrder") = newSplitSortOrder
            With newsplit
                ' The new split's column collection is built on the selected split's data adapter.
                .Columns = New mstGridColumnDefinition(csd.Columns.DataAdapter, True)
            End With

            MsgBox("You cannot have a split without any columns in it.  You will now be presented with the new column screen to define a new column for this split.", vbOKOnly, "New Column Required")
            Using ncdlg As New frmNewColumn(CurrentGridDef, newsplit, 1)
                If ncdlg.ShowDialog <> Windows.Forms.DialogResult.OK Then
                    CurrentGridDef.LoadSplitAndColumnDefinitionsFromDatabase()
                    LoadGrid()
                    MsgBox("Add cancelled", MsgBoxStyle.OkOnly, "Cancelled")
                    ClearSelected()
                    Exit Sub
                Else
                    ' When the dialog returns OK, the new split's first column gets SplitID 0
                    ' before the commit.
                    newsplit.Columns(0).FieldInt("SplitID") = 0
                End If
            End Using

            CurrentGridDef.Commit()
            CurrentGridDef.LoadSplitAndColumnDefinitionsFromDatabase()
            LoadGrid()
            ' csd's SortOrder was already shifted up by one, so this reselects the split that was
            ' selected, which now sits to the right of the new one.
            SetSplitSelected(csd.FieldInt("SortOrder") - 1)
        Else
            MsgBox("You must first select a split.  You can select a split using the Splits Menu or by clicking on a split header on the grid.", MsgBoxStyle.OkOnly, "Select a Column")
        End If
    End Sub

    ''' <summary>
    ''' Same flow as AddSplitLeft, but the new split goes to the right of the selected one at
    ''' SortOrder + 1, and nothing can follow the last split. Example: selecting split 2 of 5 moves
    ''' 3, 4 and 5 to 4, 5 and 6 and creates the new split at 3. csd keeps SortOrder 2 and stays
    ''' selected.
    ''' </summary>
    Private Sub AddSplitRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddSplitRight.Click
        If TypeOf Me.CurrentlySelectedObject Is mdlGridSplitDefinition Then
            Dim csd As mdlGridSplitDefinition = CType(CurrentlySelectedObject, mdlGridSplitDefinition)
            Dim selectedSplitNum As Integer = csd.FieldInt("SortOrder")

            If selectedSplitNum = CurrentGridDef.Splits.Count Then
                MsgBox("The last split is fixed.  You cannot create a new split after the last one.", vbOKOnly, "Error")
                Exit Sub
            End If

            Dim newSplitSortOrder As Integer = selectedSplitNum + 1

            For Each thisSplit As mdlGridSplitDefinition In CurrentGridDef.Splits
                If thisSplit.FieldInt("SortOrder") >= newSplitSortOrder Then
                    thisSplit.FieldInt("SortOrder") = thisSplit.FieldInt("SortOrder") + 1
                    For Each tmpcol As mdlGridColumnDefinition In thisSplit.Columns
                        tmpcol.FieldInt("SplitIndex") = thisSplit.FieldInt("SortOrder")
                    Next
                End If
            Next

            Dim UniqueColName As String = "NewColumn" & FindAvailableNewColumnNumber()

            Dim newsplit As mdlGridSplitDefinition = CurrentGridDef.CreateSplit("", False)
            newsplit.FieldInt("SortOrder") = newSplitSortOrder
            With newsplit
                .Columns = New mstGridColumnDefinition(csd.Columns.DataAdapter, True)
            End With

            MsgBox("You cannot have a split without any columns in it.  You will now be presented with the new column screen to define a new column for this split.", vbOKOnly, "New Column Required")
            Using ncdlg As New frmNewColumn(CurrentGridDef, newsplit, 1)
                If ncdlg.ShowDialog <> Windows.Forms.DialogResult.OK Then
                    CurrentGridDef.LoadSplitAndColumnDefinitionsFromDatabase()
                    LoadGrid()
                    MsgBox("Add cancelled", MsgBoxStyle.OkOnly, "Cancelled")
                    ClearSelected()
                    Exit Sub
                Else
                    newsplit.Columns(0).FieldInt("SplitID") = 0
                End If
            End Using

            CurrentGridDef.Commit()
            CurrentGridDef.LoadSplitAndColumnDefinitionsFromDatabase()
            LoadGrid()
            SetSplitSelected(csd.FieldInt("SortOrder") - 1)
        Else
            MsgBox("You must first select a split.  You can select a split using the Splits Menu or by clicking on a split header on the grid.", MsgBoxStyle.OkOnly, "Select a Column")
        End If
    End Sub

    ''' <summary>
    ''' Checks by table name that the grid exists in production, both by counting rows and by
    ''' loading it, then compares the draft with production. A False result from
    ''' CompareOrMergeFlowsheetGrid means differences were found and recorded in DifferencesTable.
    ''' They are shown with a note about inactive columns and the tab sort order comparison.
    ''' Afterwards data ranges and column descriptions are reloaded and the cached grid definitions
    ''' cleared.
    ''' </summary>
    Private Sub CompareToProductionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CompareToProductionToolStripMenuItem.Click
        If GenericADO.DbInt(ICLADO.ExecScalar("SELECT COUNT(*) FROM GridDefinitions WHERE TableName=" & SQLStr(CurrentGridDef.FieldStr("TableName")), Nothing, False)) = 0 Then
            MsgBox("This grid does not yet exist in production", MsgBoxStyle.OkOnly, "New Grid")
            Exit Sub
        End If

        Dim productionTab As mdlGridDefinition = mdlGridDefinition.GetGrid(CurrentGridDef.FieldStr("TableName"), False)
        If productionTab Is Nothing Then
            MsgBox("This grid does not yet exist in production", MsgBoxStyle.OkOnly, "New Grid")
            Exit Sub
        End If
        productionTab.LoadSplitAndColumnDefinitionsFromDatabase()


        Dim strDescriptionOfChanges As String = ""

        'Compare with production
        Dim DifferencesTable As DataTable = FlowsheetFunctions.CreateDifferencesTable
        ' Identical grids fall to the Else branch. In that case nothing is reloaded and the caches
        ' stay as they were.
        If Not FlowsheetFunctions.CompareOrMergeFlowsheetGrid(CurrentGridDef, productionTab, DifferencesTable, New List(Of String)) Then
            Dim txt As String = "Inactive columns will remain on the flowsheet until the end of the day they become inactive.  Additionally, they will be visible on any day that they were active in the past so the user can view/edit past data.  Inactive columns will appear in a separate split, not the one they originally belonged to."
            strDescriptionOfChanges = CCM(strDescriptionOfChanges, txt, ControlChars.CrLf & ControlChars.CrLf)
            FlowsheetFunctions.CompareTabSortOrder(strDescriptionOfChanges, False)
            Using dlg As New frmCompareTabs(strDescriptionOfChanges, DifferencesTable, frmCompareTabs.CompareOrPromote.Compare)
                dlg.ShowDialog()
            End Using
            NNM.NNMDataRangeChecking.SetupAndLoadDataRanges()
            ColumnDescriptions.SetupAndLoadColumnDescriptions()
            FlowsheetGridDefinitions.ClearDefinitions()
        Else
            MsgBox("Draft and Production are identical ", MsgBoxStyle.OkOnly, "Comparison")
        End If


    End Sub

    ''' <summary>
    ''' Replaces this grid's draft with a copy of production under one transaction. First, draft
    ''' rows for the table name are deleted from five draft tables. Then the production grid, its
    ''' splits and their columns are copied, followed by matching column descriptions and data
    ''' ranges, the inactive columns and a default column order. The form is closed at the end,
    ''' since CurrentGridDef still holds the definitions from before the reset.
    ''' </summary>
    Private Sub ResetToDefaultsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResetToDefaultsToolStripMenuItem.Click
        If MsgBox("Are you sure you want to reset the draft grid to its current production layout?  This cannot be undone and your current draft grid will be destroyed.", MsgBoxStyle.YesNo, "WARNING") = MsgBoxResult.Yes Then
            Dim strTableName As String = CurrentGridDef.FieldStr("TableName")

            If GenericADO.DbInt(ICLADO.ExecScalar("SELECT COUNT(*) FROM GridDefinitions WHERE TableName=" & SQLStr(CurrentGridDef.FieldStr("TableName")), Nothing, False)) = 0 Then
                MsgBox("This grid does not yet exist in production", MsgBoxStyle.OkOnly, "New Grid")
                Exit Sub
            End If

            Dim GDdraft As New mstGridDefinition(True)

            Dim productionGrid As mdlGridDefinition = mdlGridDefinition.GetGrid(CurrentGridDef.FieldStr("TableName"), False)
            If productionGrid Is Nothing Then
                MsgBox("This grid does not yet exist in production", MsgBoxStyle.OkOnly, "New Grid")
                Exit Sub
            End If
            productionGrid.LoadSplitAndColumnDefinitionsFromDatabase()


            ' DO COPY

            Dim cn As IDbConnection = ICLADO.GetConnection
            ' Adapters for the draft grid, split and column tables are created inside the
            ' transaction before the deletes. The split and column adapters back the collections
            ' the copy writes into.
            Dim myTxn As IDbTransaction = GenericADO.CnBeginTransaction(cn)
            Dim GDdraftdaccGridDefinitions As DbDataAdapter = Nothing
            Dim GDdraftdaccGridSplitDefinitions As DbDataAdapter = Nothing
            Dim GDdraftdaccGridColumnDefinitions As DbDataAdapter = Nothing
            Dim DTSelCommand As String = "SELECT * FROM GridDefinitionsDRAFT WHERE GridID = -999"
            Dim dtGridDefinitionsDRAFT As New DataTable()
            ICLADO.CreateDaAndFillDs(GDdraftdaccGridDefinitions, DTSelCommand, GenericADO.DaCommands.dacNone, True, dtGridDefinitionsDRAFT, myTxn, False)
            DTSelCommand = "SELECT * FROM GridSplitDefinitionsDRAFT WHERE GridID = -999"
            Dim dtGridSplitDefinitionsDRAFT As New DataTable()
            ICLADO.CreateDaAndFillDs(GDdraftdaccGridSplitDefinitions, DTSelCommand, GenericADO.DaCommands.dacNone, True, dtGridSplitDefinitionsDRAFT, myTxn, False)
            DTSelCommand = "SELECT * FROM GridColumnDefinitionsDRAFT WHERE GridID = -999"
            Dim dtGridColumnDefinitionsDRAFT As New DataTable()
            ICLADO.CreateDaAndFillDs(GDdraftdaccGridColumnDefinitions, DTSelCommand, GenericADO.DaCommands.dacNone, True, dtGridColumnDefinitionsDRAFT, myTxn, False)

            ' Deletes by table name: GridDefinitionsDRAFT by TableName, splits and columns by
            ' GridTable, descriptions by NNMTableName and ranges by RangeTableName.
            ICLADO.ExecNonQuery("DELETE FROM GridDefinitionsDRAFT WHERE TableName = " & SQLStr(strTableName), myTxn, "")
            ICLADO.ExecNonQuery("DELETE FROM GridSplitDefinitionsDRAFT WHERE GridTable = " & SQLStr(strTableName), myTxn, "")
            ICLADO.ExecNonQuery("DELETE FROM GridColumnDefinitionsDRAFT WHERE GridTable = " & SQLStr(strTableName), myTxn, "")
            ICLADO.ExecNonQuery("DELETE FROM NNMColumnDescriptionsDRAFT WHERE NNMTableName = " & SQLStr(strTableName), myTxn, "")
            ICLADO.ExecNonQuery("DELETE FROM ValueRangesDRAFT WHERE RangeTableName = " & SQLStr(strTableName), myTxn, "")


            Dim GD As mdlGridDefinition = GDdraft.NewEntry()

            GD.Splits = New mstGridSplitDefinition(GDdraftdaccGridSplitDefinitions, True)

            ' The production grid's fields are copied onto the new draft entry before any of its
            ' splits are created.
            productionGrid.CopyTo(GD)

            For Each csdSource As mdlGridSplitDefinition In productionGrid.Splits
                Dim csdDestinationDraft As mdlGridSplitDefinition = GD.CreateSplit

                With CType(csdDestinationDraft, mdlGridSplitDefinition)
                    .Columns = New mstGridColumnDefinition(GDdraftdaccGridColumnDefinitions, True)
                End With


                ' GridID and SplitID are passed as names to leave out of the copy, so each draft
                ' split and column keeps its own keys.
                csdSource.CopyTo(csdDestinationDraft, New String() {"GridID", "SplitID"})

                For Each cc As mdlGridColumnDefinition In csdSource.Columns
                    Dim newDRAFTColumn As mdlGridColumnDefinition = CType(csdDestinationDraft, mdlGridSplitDefinition).CreateColumn
                    cc.CopyTo(newDRAFTColumn, New String() {"GridID", "SplitID"})

                Next

            Next

            ' Column descriptions are reloaded first so descriptionsModelset reflects the
            ' database. Each production description whose table name matches, ignoring case, is
            ' copied into a new draft description and committed at once.
            ColumnDescriptions.SetupAndLoadColumnDescriptions()


            For Each d As mdlColumnDescriptions In ColumnDescriptions.descriptionsModelset
                If d.FieldStr("NNMTableName").ToLower = strTableName.ToLower Then
                    Dim NewColumnDescriptionDraft As mdlColumnDescriptions = ColumnDescriptions.DRAFTdescriptionsModelset.CreateColumn("", "", modFlowsheetEnums.GridColumnType.Text, "", "")
                    d.CopyTo(NewColumnDescriptionDraft)

                    NewColumnDescriptionDraft.Commit()

                End If
            Next


            ' 00000000000000000000000000000000000000000000000000000000000000000000000000000000000000000
            ' SAVE THE RANGES SO THAT THE DEFAULT COLUMN VALIDATION HAS SOMETHING TO VALIDATE WITH
            ' 00000000000000000000000000000000000000000000000000000000000000000000000000000000000000000

            NNM.NNMDataRangeChecking.SetupAndLoadDataRanges()

            ' Each production range whose RangeTableName matches, ignoring case, is copied into a
            ' new draft range and committed.
            For Each d As NNM.mdlDataRange In NNM.NNMDataRangeChecking.msDataRanges
                If d.FieldStr("RangeTableName").ToLower = strTableName.ToLower Then
                    Dim newRange As NNM.mdlDataRange = NNM.NNMDataRangeChecking.msDRAFTDataRanges.CreateDataRange("", "")
                    d.CopyTo(newRange)
                    newRange.Commit()
                End If
            Next

            ' The draft is attached to this designer's parent tab and keeps production's
            ' last-promotion user and date.
            GD.FieldInt("TabID") = ParentTabDef.FieldInt("TabID")
            GD.FieldStr("LastMovedToProductionBy") = productionGrid.FieldStr("LastMovedToProductionBy")
            GD.FieldDate("LastMovedToProductionOn") = productionGrid.FieldDate("LastMovedToProductionOn")

            GD.Commit()

            Dim sqlInactive As String = "SELECT * FROM GridColumnDefinitionsDRAFT WHERE GridID = -999 AND SplitID = -1 ORDER BY SortOrder"

            ' Inactive production columns are copied into a new collection. Each one is given the
            ' new draft grid's GridID and committed individually.
            GD.ColumnDefinitionsCurrentlyInactive = New mstGridColumnDefinition(sqlInactive, True)

            For Each colFromProduction As mdlGridColumnDefinition In productionGrid.ColumnDefinitionsCurrentlyInactive
                Dim newCol As mdlGridColumnDefinition = CType(GD.ColumnDefinitionsCurrentlyInactive.NewEntry, mdlGridColumnDefinition)
                colFromProduction.CopyTo(newCol, "GridID")
                newCol.FieldInt("GridID") = GD.FieldInt("GridID")
                newCol.Commit()
            Next

            ' The default column order is the comma-separated DBColumnname list of the draft's
            ' active columns, in collection order, saved with the current user's ID.
            Dim colorder As String = ""
            For Each mycol In GD.ColumnDefinitionsCurrentlyActive
                colorder = CCM(colorder, mycol.DBColumnname, ",")
            Next

            Dim COdtc As New mstColumnOrder(False)
            Dim CO As mdlColumnOrder = COdtc.NewEntry
            CO("GridTable") = GD.FieldStr("TableName")
            CO("OrderType") = modFlowsheetEnums.ColumnOrderType.Default
            CO("ColOrder") = colorder
            CO("UpdatedBy") = NNMGlobals.CurrentUser.MedicalStaffID
            CO.Commit()

            ' The single commit for the whole reset, covering everything since CnBeginTransaction
            ' above.
            myTxn.Commit()

            MsgBox("In order to complete resetting the grid this screen must close.", MsgBoxStyle.OkOnly, "Closing")
            Me.Close()
        End If
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        ShowNNMHelp(Me, "Nursing_Flowsheet_Setup_-_Grid.htm")
    End Sub

    ''' <summary>
    ''' Opens a preview chosen by the parent tab's PrimaryTable: IV, nursing care and intake tables
    ''' have their own previews, and any other table gets the generic grid preview. Zoom is set to 1
    ''' both before and after. Once the preview closes, CurrentGridDef.Grid is pointed back at the
    ''' designer's grid.
    ''' </summary>
    Private Sub PreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewToolStripMenuItem.Click
        Dim myPrevGrid As FlowsheetGrid = Me.CurrentGridDef.Grid
        Dim myform As System.Windows.Forms.Form
        If ParentTabDef.FieldStr("PrimaryTable") = "NrsIVEntries" Then
            myform = New frmIVGridPreview(ParentTabDef)
        ElseIf ParentTabDef.FieldStr("PrimaryTable") = "NrsNursingCares" Then
            myform = New frmNursingGridPreview(ParentTabDef)
        ElseIf ParentTabDef.FieldStr("PrimaryTable") = "NrsIntakes" Then
            myform = New frmIntakeGridPreview(ParentTabDef)
        Else
            myform = New frmGridPreview(CurrentGridDef)
        End If

        NNMGlobals.CurrentUser.ZoomFactor = 1.0!
        myform.ShowDialog()
        myform.Dispose()
        Me.CurrentGridDef.Grid = myPrevGrid
        NNMGlobals.CurrentUser.ZoomFactor = 1.0!
    End Sub

End Class
End Namespace
