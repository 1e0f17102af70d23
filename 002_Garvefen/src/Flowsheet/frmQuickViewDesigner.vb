' Lets a user lay out the draft "QuickView" flowsheet grid over a one-row sample table, then
' compare that draft with production, promote it, or rebuild it from production. The constructor
' loads the draft definition and runs InitVars and then LoadGrid. LoadGrid rebuilds the sample
' table from the active column definitions and binds the definition's grid into SplitContainer1.
' Selection is shared state: a header click or a Columns menu entry calls ClearSelected and then
' SetColumnSelected, which stores the column definition in CurrentlySelectedObject and shows its
' settings in PropDetails. The structural edit handlers check the feature lock, change SortOrder
' or split values on the definitions, and commit. They then either move display columns directly
' or reload and call LoadGrid.
#Region "Option-Import"


Option Explicit On
Option Infer On
Option Strict On

Imports Garvefen.NNM
Imports C1.Win.C1TrueDBGrid
Imports Garvefen.Flowsheet.Enums
Imports System.ComponentModel
Imports System.Data.Common

#End Region 'Option-Import
Namespace Flowsheet
''' <summary>
''' SortOrder and SplitIndex on the definitions are 1-based, while grid split and display-column
''' indexes are 0-based, so most handlers subtract 1 when going from a definition to the grid.
''' </summary>
Public Class frmQuickViewDesigner
#Region " Properties "

    ''' <summary>
    ''' Declared WithEvents, so the ColMove, ColResize and MouseClick handlers attach to whatever
    ''' grid object LoadGrid assigns here.
    ''' </summary>
    Private WithEvents currentGrid As FlowsheetGrid
    ''' <summary>
    ''' Draft definition of the QuickView grid, set in the constructor; every commit and reload in
    ''' this form goes through it.
    ''' </summary>
    Private Property currentGridDef As mdlGridDefinition
    ''' <summary>
    ''' Backing table for the designer grid; BuildInternalTableStructure replaces it with a single
    ''' sample row each time the grid is loaded.
    ''' </summary>
    Private Property dtQuickView As New DataTable
    ''' <summary>
    ''' Holds the selected mdlGridColumnDefinition or Nothing; the menu enabling and the add, remove
    ''' and move handlers test its type before acting.
    ''' </summary>
    Private Property CurrentlySelectedObject As Object
    ''' <summary>
    ''' Date part only of the moment the form was created; InitVars builds the flowsheet day window
    ''' around it.
    ''' </summary>
    Private Property MyCurrentDate As Date = Now.Date
    Public Property FlowsheetStartTime As Date
    Public Property FlowsheetStartDateTime As DateTime
    Public Property FlowsheetEndDateTime As Date
    Public Property FlowsheetTimeFrameSelect As String
    Public Property originalColHeadingColor As System.Drawing.Color
    ''' <summary>
    ''' Captured by ClearSelected while nothing is selected, then written back to every split
    ''' caption on each clear.
    ''' </summary>
    Public Property originalSplitHeadingColor As System.Drawing.Color
    Public Property originalGridHeadingColor As System.Drawing.Color

#End Region 'Properties

#Region " Constructors "
    ''' <summary>
    ''' Order matters: InitializeComponent must run before LoadGrid places the grid in
    ''' SplitContainer1, and the splits and columns must be loaded from the database before
    ''' BuildInternalTableStructure reads ColumnDefinitionsCurrentlyActive.
    ''' </summary>
    Public Sub New()
        MyBase.New("frmFlowsheetTabSetup")

        Me.InitializeComponent()
        Dim GridDef As mdlGridDefinition = mdlGridDefinition.GetGrid("QuickView", True)
        GridDef.LoadSplitAndColumnDefinitionsFromDatabase()
        Me.currentGridDef = GridDef
        InitVars()
        LoadGrid()
        SupportsFeatureLock = True
    End Sub

#End Region 'Constructors


    ''' <summary>
    ''' The container scrolls when the grid is larger than it, and IsoLabel1 is pushed behind the
    ''' grid so it does not cover it.
    ''' </summary>
    Private Sub frmQuickViewDesigner_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SplitContainer1.AutoScroll = True
        IsoLabel1.SendToBack()
    End Sub

#Region " Functions "
    ''' <summary>
    ''' Only the time of day of the configured FlowSheetStartTime is used. With a start of 07:00,
    ''' the window runs from 07:00 on the form's date to 06:59 the next day. The SQL fragment
    ''' selects rows dated that day at or after "07:00", or dated the next day before "07:00".
    ''' </summary>
    Private Sub InitVars()
        FlowsheetStartTime = GenericADO.DbDate(Garvefen.NNM.NNMConfig.NNMConfigItem("FlowSheetStartTime"))
        FlowsheetStartDateTime = MyCurrentDate + FlowsheetStartTime.TimeOfDay
        FlowsheetEndDateTime = (MyCurrentDate.AddDays(1) + FlowsheetStartTime.TimeOfDay).AddMinutes(-1)
        FlowsheetTimeFrameSelect = " AND  ( (DataDate = " & GenericADO.SQLDate(MyCurrentDate) & "            AND DataTime >= " & GenericADO.SQLStr(FlowsheetStartTime.ToString("HH:mm")) & ")    OR  (DataDate = " & GenericADO.SQLDate(MyCurrentDate.AddDays(1)) & " AND DataTime <  " & GenericADO.SQLStr(FlowsheetStartTime.ToString("HH:mm")) & ")       )"
    End Sub

    ''' <summary>
    ''' Create a data table and add column to it
    ''' </summary>
    Private Sub BuildInternalTableStructure()
        ' A new table on every call, so columns of definitions that were removed or deactivated do
        ' not survive a reload.
        dtQuickView = New DataTable

        dtQuickView.Columns.Add("DataDateTime", GetType(DateTime)) 'this is used for the custom sort

        Dim drNewData As DataRow

        ' Each active definition gets one column typed from its DBColDef Type. A definition with
        ' no DBColDef, or with a null Type, gets an untyped column.
        For Each c1col As mdlGridColumnDefinition In currentGridDef.ColumnDefinitionsCurrentlyActive
            If c1col.DBColDef Is Nothing OrElse c1col.DBColDef.FieldIsNull("Type") Then
                dtQuickView.Columns.Add(c1col.DBColumnname)
            Else

                Select Case c1col.DBColDef.Type
                    Case modFlowsheetEnums.GridColumnType.Time
                        dtQuickView.Columns.Add(c1col.DBColumnname, GetType(DateTime))
                    Case modFlowsheetEnums.GridColumnType.Number
                        dtQuickView.Columns.Add(c1col.DBColumnname, GetType(Double))
                    Case modFlowsheetEnums.GridColumnType.SingleSelectList, modFlowsheetEnums.GridColumnType.MultiSelectList
                        dtQuickView.Columns.Add(c1col.DBColumnname, GetType(String))
                        ' List columns get a second string column named "Internal" plus the column
                        ' name, so a column X also produces InternalX.
                        dtQuickView.Columns.Add("Internal" & c1col.DBColumnname, GetType(String))
                    Case modFlowsheetEnums.GridColumnType.Text
                        dtQuickView.Columns.Add(c1col.DBColumnname, GetType(String))
                    Case modFlowsheetEnums.GridColumnType.Boolean
                        dtQuickView.Columns.Add(c1col.DBColumnname, GetType(Boolean))
                        ' The default of False makes the sample row show an unchecked box rather
                        ' than a null cell.
                        dtQuickView.Columns(c1col.DBColumnname).DefaultValue = False
                    Case modFlowsheetEnums.GridColumnType.Special
                        dtQuickView.Columns.Add(c1col.DBColumnname, GetType(String))
                        If c1col.DBColDef.SpecialType = GridSpecialColumnType.Checklist Then
                            ' Only the Checklist special type gets the extra "Internal" column;
                            ' other special types get just the display column.
                            dtQuickView.Columns.Add("Internal" & c1col.DBColumnname, GetType(String))
                        End If
                    Case Else
                        dtQuickView.Columns.Add(c1col.DBColumnname, GetType(String))
                End Select
            End If

        Next


        ' This one row is the only data the designer shows; PropDetails_PropertyValueChanged later
        ' edits it as row 0.
        drNewData = dtQuickView.NewRow

        ' DataTime is filled only when a definition produced a column of that name.
        If dtQuickView.Columns.Contains("DataTime") Then
            drNewData("DataTime") = Now
        End If

        For Each c1col As mdlGridColumnDefinition In currentGridDef.ColumnDefinitionsCurrentlyActive
            If c1col.DBColDef IsNot Nothing Then
                ' An empty SampleValue leaves the cell at its default: DBNull, or False for
                ' Boolean columns. Definitions without a DBColDef never receive a sample.
                If c1col.FieldStr("SampleValue") <> "" Then
                    drNewData(c1col.DBColumnname) = c1col.FieldStr("SampleValue")
                End If
            End If
        Next
        dtQuickView.Rows.Add(drNewData)
    End Sub
    Private Sub LoadGrid()
        ' The table must exist before the grid is bound, because the grid columns are identified
        ' from its DataView.
        BuildInternalTableStructure()
        ' The grid is cleared on the definition and read back from it. Because currentGrid is
        ' WithEvents, the form's handlers follow the object returned here.
        Me.currentGridDef.Grid = Nothing
        Me.currentGrid = currentGridDef.Grid

        Me.currentGrid.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left
        Dim pnl As Control = Me.SplitContainer1
        Me.currentGrid.BackColor = Color.Beige
        With Me.currentGrid
            .Caption = "Click for grid properties"
            ' The caption text ends as a single space. CaptionHeight of 15 is the grid caption
            ' band that FlowsheetGrid_MouseClick measures from.
            .Caption = " "
            .CaptionHeight = 15
            .MaxWidth = pnl.Width
            .MaxHeight = pnl.Height
            'Shouldn't set the current time below, but rather the abstracted current time.
            .SetupGridFromNonFlowsheetForm(Nothing, Flowsheet.FlowsheetFunctions.FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(ICLADO.SQLServerDateTime), Flowsheet.FlowsheetFunctions.FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(Now).AddDays(1), Nothing, Nothing)
            .Top = 0
            .Left = 0

            ' The loop runs backwards so RemoveAt does not shift controls not yet visited;
            ' afterwards the panel holds only the grid added next.
            For i As Integer = pnl.Controls.Count - 1 To 0 Step -1
                If TypeOf pnl.Controls(i) Is FlowsheetGrid Then
                    pnl.Controls.RemoveAt(i)
                End If
            Next

            pnl.Controls.Add(Me.currentGrid)
            .InDesignMode = True
            Me.currentGridDef.Grid.Data = dtQuickView.DefaultView 'NEED THIS SO CAN IDENTIFY COLUMS
            ' Binds to the same DataView that was just stored in Data, with an empty data member.
            Me.currentGrid.SetDataBinding(Me.currentGrid.Data, "", False)
            .RedrawGrid()
            .AllowColMove = True
            'Needs to be disabled in first split, BTW Additional splits have it disabled by default
            .Splits(0).AllowColMove = False
        End With
        IsoLabel1.SendToBack() 'this allows the grid coordinates to show
        ClearSelected()
        ' Shows who last promoted this draft and when, read from the draft definition's own
        ' fields.
        Me.lblLastMoved.Text = "Last moved to production by " & currentGridDef.FieldStr("LastMovedToProductionBy") & " on " & ToStrISODateTimeFmt(currentGridDef.FieldDate("LastMovedToProductionOn"))
    End Sub
#End Region 'Functions

#Region " Grid Events "

    ''' <summary>
    ''' Keeps the split's SortOrder values a gap-free 1-based sequence after a drag. Moving the
    ''' column at 4 to position 1 (newPos 2) adds 1 to the columns at 2 and 3 and sets the mover to
    ''' 2. Moving the column at 2 to position 3 (newPos 4) subtracts 1 from the columns at 3 and 4
    ''' and sets the mover to 4.
    ''' </summary>
    Private Sub currentGrid_ColMove(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColMoveEventArgs) Handles currentGrid.ColMove
        ' If the lock is lost, the form closes with Cancel before any definition is touched.
        If Not FeatureLocks.EnsureIStillHaveLock(Me.Name) Then
            MsgBox("You have lost your lock on the Quick View Designer feature (most likely because a system administrator overrode your lock)." & vbCrLf & vbCrLf & "Your changes cannot be saved.  In order to save please log out and try again.", MsgBoxStyle.OkOnly, "Error")
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If
        'Position is 0 based, oldPos is 1 based.
        With Definition(e.Column)
            Dim oldPos As Integer = .SortOrder
            '+1 because this trick works in 0based, but filemaker is 1 based
            Dim newPos As Integer = e.Position + 1
            ' SplitIndex is stored 1-based, so 1 is subtracted to index the Splits collection.
            Dim splitDef As mdlGridSplitDefinition = CType(currentGridDef.Splits(.FieldInt("SplitIndex") - 1), mdlGridSplitDefinition)
            ' Cancelling the event stops the grid from showing the move in a fixed split.
            If splitDef.FieldBool("Fixed") Then
                e.Cancel = True
                MsgBox("You are not allowed to move columns in this split", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "Not Allowed")
                Exit Sub
            End If

            If newPos < oldPos Then
                For Each coldef As mdlGridColumnDefinition In splitDef.Columns
                    ' The bounds exclude the moved column itself (SortOrder equals oldPos), so
                    ' only the columns it passes over are shifted.
                    If coldef.SortOrder >= newPos AndAlso coldef.SortOrder < oldPos Then
                        coldef.SortOrder += 1
                    End If
                Next
                .SortOrder = newPos
            Else
                For Each coldef As mdlGridColumnDefinition In splitDef.Columns
                    If coldef.SortOrder <= newPos AndAlso coldef.SortOrder > oldPos Then
                        coldef.SortOrder -= 1
                    End If
                Next
                .SortOrder = newPos
            End If

            ' Persists the shifted orders of every column in the split together with the mover's
            ' new position.
            currentGridDef.Commit()
        End With

    End Sub


    ''' <summary>
    ''' Stores the dragged width as the column's Proportion and widens the Min/Max bounds if needed.
    ''' The values are not committed here; they are saved by SaveRoutine or any later Commit.
    ''' </summary>
    Private Sub currentGrid_ColResize(ByVal Sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColResizeEventArgs) Handles currentGrid.ColResize
        ' This check comes before the lock check, so a non-configurable column is refused even
        ' when the lock has been lost.
        If Not Definition(e.Column).FieldBool("UserConfigurable") Then
            MsgBox("This column is not user configurable and cannot be resized.", MsgBoxStyle.OkOnly, "Error")
            e.Cancel = True
            Exit Sub
        End If
        If Not FeatureLocks.EnsureIStillHaveLock(Me.Name) Then
            MsgBox("You have lost your lock on the Quick View Designer feature (most likely because a system administrator overrode your lock)." & vbCrLf & vbCrLf & "Your changes cannot be saved.  In order to save please log out and try again.", MsgBoxStyle.OkOnly, "Error")
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If
        Definition(e.Column).FieldInt("Proportion") = e.Column.Width
        'For min and max, simple check to ensure they are larger than current proportion.
        If Definition(e.Column).FieldInt("Proportion") > Definition(e.Column).FieldInt("MaxWidth") Then Definition(e.Column).FieldInt("MaxWidth") = Definition(e.Column).FieldInt("Proportion")
        If Definition(e.Column).FieldInt("Proportion") < Definition(e.Column).FieldInt("MinWidth") Then Definition(e.Column).FieldInt("MinWidth") = Definition(e.Column).FieldInt("Proportion")
        ' The split index is captured before RedrawGrid and ClearSelected, so the same column can
        ' be highlighted again afterwards.
        Dim splitindex As Integer = currentGrid.SplitIndex

        currentGrid.RedrawGrid()
        ClearSelected()

        SetColumnSelected(splitindex, e.ColIndex)
    End Sub
    Private Sub RefreshPropLabel()
        ' Shows the label of the row now selected in the property grid.
        Me.lblProp.Text = Me.PropDetails.SelectedGridItem.Label
    End Sub

    ''' <summary>
    ''' Only clicks in the column-header band select a column. With a grid caption of 15, a split
    ''' caption of 20 and a column caption of 30, headers are hit for Y strictly between 35 and 65.
    ''' </summary>
    Private Sub FlowsheetGrid_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles currentGrid.MouseClick
        ClearSelected()
        Dim FrameCaptionHeight As Integer = Me.currentGrid.CaptionHeight
        Dim SplitCaptionHeight As Integer = FrameCaptionHeight + Me.currentGrid.Splits(0).CaptionHeight
        ' This uses the same sum as SplitCaptionHeight, so the header band starts where the split
        ' caption ends.
        Dim ColumnCaptionHeight As Integer = Me.currentGrid.CaptionHeight + Me.currentGrid.Splits(0).CaptionHeight
        Dim ColumnBodyHeight As Integer = ColumnCaptionHeight + Me.currentGrid.Splits(0).ColumnCaptionHeight
        If e.Y > 0 AndAlso e.Y < FrameCaptionHeight Then
            'In the grid caption.  
            'Do nothing
            'grid caption must be at y > 0 b/c you don't get y = 0 events
        ElseIf e.Y > FrameCaptionHeight AndAlso e.Y < SplitCaptionHeight Then
            'in the split caption
            'Do nothing
        Else
            ' Boundary Y values such as exactly 35 or 65 fail both strict comparisons and select
            ' nothing.
            If e.Y > ColumnCaptionHeight AndAlso e.Y < ColumnBodyHeight Then
                'In the column captions
                Dim splitIndex As Integer = Me.currentGrid.SplitContaining(e.X, e.Y)
                Dim columnIndex As Integer = Me.currentGrid.ColContaining(e.X)
                ' ColContaining returns -1 past the last column; the selection stays cleared.
                If columnIndex = -1 Then
                    'Beyond the end of the grid.
                    Exit Sub
                End If
                Me.SetColumnSelected(splitIndex, columnIndex)
            End If
            ' Runs for every click below the split caption, including clicks outside the header
            ' band.
            lblProp.Text = "" 'Kill the property label in case we're in a region that had a property set before.
        End If

    End Sub

    ''' <summary>
    ''' Only a change to SampleValue touches the data. It writes into row 0 of the bound view under
    ''' the selected column's DBColName. Other property changes just trigger the redraw.
    ''' </summary>
    Private Sub PropDetails_PropertyValueChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles PropDetails.PropertyValueChanged
        Dim changedItemName As String = e.ChangedItem.PropertyDescriptor.Name
        If changedItemName = "SampleValue" Then
            Try
                ' An empty value is stored as DBNull, so typed columns (Double, DateTime, Boolean)
                ' never receive an empty string.
                If e.ChangedItem.Value.ToString = "" Then
                    currentGrid.Data(0)(CType(PropDetails.SelectedObject, UserGridColumnProperties).DBColName) = System.DBNull.Value
                Else
                    currentGrid.Data(0)(CType(PropDetails.SelectedObject, UserGridColumnProperties).DBColName) = e.ChangedItem.Value
                End If
            Catch ex As Exception

            End Try
        End If
        ' Runs for every property change, so edits to column appearance show at once.
        currentGrid.RedrawGrid()
    End Sub


    Private Sub PropDetails_SelectedGridItemChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.SelectedGridItemChangedEventArgs) Handles PropDetails.SelectedGridItemChanged
        ' Keeps lblProp in step with the property row the user moves to.
        RefreshPropLabel()
    End Sub

#End Region 'Grid Events


    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        ' The form stays open when the commit fails, so the user can see the error and retry.
        If SaveRoutine() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Returns True only when the lock is still held and the draft commits. A lost lock closes the
    ''' form with Cancel and returns False.
    ''' </summary>
    Private Function SaveRoutine() As Boolean
        If Not FeatureLocks.EnsureIStillHaveLock(Me.Name) Then
            MsgBox("You have lost your lock on the Quick View Designer feature (most likely because a system administrator overrode your lock)." & vbCrLf & vbCrLf & "Your changes cannot be saved.  In order to save please log out and try again.", MsgBoxStyle.OkOnly, "Error")
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        Else
            If currentGridDef.Commit() Then
                Return True
            Else
                ' The error text and title come from the definition's Err after the failed Commit.
                MsgBox(currentGridDef.Err.Description, MsgBoxStyle.Exclamation, currentGridDef.Err.Title)
                Return False
            End If
        End If

        Return False
    End Function

    Private Sub ColumnPropertiesToolStripMenuItem_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColumnPropertiesToolStripMenuItem.DropDownOpening
        ' Rebuilt on every opening, so the menu always matches the current splits and columns.
        Me.ColumnPropertiesToolStripMenuItem.DropDownItems.Clear()
        Dim splitCounter As Integer = 1
        For Each s As mdlGridSplitDefinition In currentGridDef.Splits
            ' Items are numbered "1: ", "2: " and so on; SelectColumnMenuItemClicked parses these
            ' numbers back, so the format must stay "number: text".
            Dim SplitMenuItem As ToolStripMenuItem = New ToolStripMenuItem(splitCounter.ToString & ": " & ifstr(s.FieldStr("Caption") = "", "(No Caption)", s.FieldStr("Caption")))
            Me.ColumnPropertiesToolStripMenuItem.DropDownItems.Add(SplitMenuItem)
            Dim ColumnCounter As Integer = 1
            ' Lists columns active as of the server time; their enumeration order sets the numbers
            ' used to index DisplayColumns.
            For Each c As mdlGridColumnDefinition In s.ColumnDefinitionsActiveAsOf(ICLADO.SQLServerDateTime)
                SplitMenuItem.DropDownItems.Add(ColumnCounter.ToString & ": " & c.FieldStr("Caption"), Nothing, AddressOf SelectColumnMenuItemClicked)
                ColumnCounter += 1
            Next
            splitCounter += 1
        Next

    End Sub
    ''' <summary>
    ''' Takes the number before the first colon of the item and of its parent split item. For
    ''' example, "2: ..." under "1: ..." selects split 0, column 1. A colon inside a caption does
    ''' not matter because only the first piece is used.
    ''' </summary>
    Private Sub SelectColumnMenuItemClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim itemClicked As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim splitIndex As Integer = CInt(itemClicked.OwnerItem.Text.Split(CType(":", Char))(0))
        Dim columnIndex As Integer = CInt(itemClicked.Text.Split(CType(":", Char))(0))
        ClearSelected()
        SetColumnSelected(splitIndex - 1, columnIndex - 1)
        PropDetails.Focus()
    End Sub
    ''' <summary>
    ''' Clear properties view
    ''' </summary>
    Private Sub ClearSelected() 'Properties
        ' Colours are recorded only while nothing is selected, so they are taken from the grid
        ' before any highlight.
        If PropDetails.SelectedObject Is Nothing Then
            Me.originalSplitHeadingColor = currentGrid.Splits(0).CaptionStyle.BackColor
            Me.originalGridHeadingColor = currentGrid.CaptionStyle.BackColor
        End If
        PropDetails.SelectedObject = Nothing
        PropDetails.BrowsableAttributes = Nothing
        ' The caption colours are restored and every column heading style is reset, which removes
        ' the LightSalmon highlight from SetColumnSelected.
        currentGrid.CaptionStyle.BackColor = Me.originalGridHeadingColor
        For splitIndex As Integer = 0 To currentGrid.Splits.Count - 1
            currentGrid.Splits(splitIndex).CaptionStyle.BackColor = Me.originalSplitHeadingColor
            For colIndex As Integer = 0 To currentGrid.Splits(splitIndex).DisplayColumns.Count - 1
                currentGrid.Splits(splitIndex).DisplayColumns(colIndex).HeadingStyle.Reset()
            Next
        Next

        ' After this, the add, remove and move handlers refuse to act until a column is selected
        ' again.
        CurrentlySelectedObject = Nothing
    End Sub

    Private Sub SetColumnSelected(ByVal splitIndex As Integer, ByVal columnIndex As Integer)
        ' Either index being -1 means nothing valid was hit, and the selection stays cleared.
        If splitIndex <> -1 AndAlso columnIndex <> -1 Then
            Dim dataColumn As C1.Win.C1TrueDBGrid.C1DataColumn = currentGrid.Splits(splitIndex).DisplayColumns(columnIndex).DataColumn
            currentGrid.Splits(splitIndex).DisplayColumns(columnIndex).HeadingStyle.BackColor = Color.LightSalmon
            ' The property grid edits the definition's PropertySettings object.
            PropDetails.SelectedObject = Definition(dataColumn).PropertySettings
            ' Limits the visible properties to those allowed by the definition's
            ' MyPropertyAttributeSettings.
            PropDetails.BrowsableAttributes = New System.ComponentModel.AttributeCollection(New System.Attribute() {New isoPropertyGridFilterAttribute(Definition(dataColumn).MyPropertyAttributeSettings)})
            CurrentlySelectedObject = Definition(dataColumn)
        End If
    End Sub

    Private Sub ColumnToolStripMenuItem_DropDownOpening(sender As Object, e As EventArgs) Handles ColumnToolStripMenuItem.DropDownOpening
        ' Removal and conversion are offered only while a column definition is selected.
        If TypeOf CurrentlySelectedObject Is mdlGridColumnDefinition Then
            'Setting the remove column to enabled if a column is selected
            RemoveColumnMenuItem.Enabled = True
            ConvertToMultiSelectToolStripMenuItem.Enabled = True
        Else
            'Playing it safe here.
            RemoveColumnMenuItem.Enabled = False
            ConvertToMultiSelectToolStripMenuItem.Enabled = False
        End If

    End Sub
#Region "Add Columns"
    ''' <summary>
    ''' Inserts a new column at the selected column's SortOrder; NewColumnRight uses SortOrder + 1.
    ''' </summary>
    Private Sub NewColumnLeft_Click(sender As Object, e As EventArgs) Handles NewColumnLeft.Click
        If TypeOf CurrentlySelectedObject Is mdlGridColumnDefinition Then
            If Not FeatureLocks.EnsureIStillHaveLock(Me.Name) Then
                MsgBox("You have lost your lock on the Quick View Designer feature (most likely because a system administrator overrode your lock)." & vbCrLf & vbCrLf & "Your changes cannot be saved.  In order to save please log out and try again.", MsgBoxStyle.OkOnly, "Error")
                Me.DialogResult = DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If
            Dim columnDef As mdlGridColumnDefinition = CType(CurrentlySelectedObject, mdlGridColumnDefinition)
            ' New columns may not go into a fixed split.
            If CType(currentGridDef.Splits(columnDef.FieldInt("SplitIndex") - 1), mdlGridSplitDefinition).FieldBool("Fixed") Then
                MsgBox("You are not allowed to add columns to this Split", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "Not Allowed")
            Else
                Using NewColDetails As New frmNewColumnQuickView(currentGridDef, CType(currentGridDef.Splits(columnDef.FieldInt("SplitIndex") - 1), mdlGridSplitDefinition), CType(CurrentlySelectedObject, mdlGridColumnDefinition).FieldInt("SortOrder"))
                    NewColDetails.ShowDialog()
                End Using
                ' Commits and reloads whether the dialog was confirmed or cancelled, then rebuilds
                ' the grid from the database.
                currentGridDef.Commit()
                currentGridDef.LoadSplitAndColumnDefinitionsFromDatabase()
                LoadGrid()
                ' Reselects by the old definition's split and SortOrder, converted to 0-based
                ' display indexes.
                SetColumnSelected(columnDef.FieldInt("SplitIndex") - 1, columnDef.FieldInt("SortOrder") - 1)
            End If
        Else
            MsgBox("You must first select a column.  You can select a column using the Columns Menu or by clicking on a column header on the grid.", MsgBoxStyle.OkOnly, "Select a Column")
        End If

    End Sub

    ''' <summary>
    ''' Same flow as NewColumnLeft, except the new column is placed one position after the selected
    ''' column.
    ''' </summary>
    Private Sub NewColumnRight_Click(sender As Object, e As EventArgs) Handles NewColumnRight.Click
        If TypeOf CurrentlySelectedObject Is mdlGridColumnDefinition Then
            If Not FeatureLocks.EnsureIStillHaveLock(Me.Name) Then
                MsgBox("You have lost your lock on the Quick View Designer feature (most likely because a system administrator overrode your lock)." & vbCrLf & vbCrLf & "Your changes cannot be saved.  In order to save please log out and try again.", MsgBoxStyle.OkOnly, "Error")
                Me.DialogResult = DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If
            Dim columnDef As mdlGridColumnDefinition = CType(CurrentlySelectedObject, mdlGridColumnDefinition)
            If CType(currentGridDef.Splits(columnDef.FieldInt("SplitIndex") - 1), mdlGridSplitDefinition).FieldBool("Fixed") Then
                MsgBox("You are not allowed to add columns to this Split", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "Not Allowed")
            Else
                Using NewColDetails As New frmNewColumnQuickView(currentGridDef, CType(currentGridDef.Splits(columnDef.FieldInt("SplitIndex") - 1), mdlGridSplitDefinition), CType(CurrentlySelectedObject, mdlGridColumnDefinition).FieldInt("SortOrder") + 1)
                    NewColDetails.ShowDialog()
                End Using
                currentGridDef.Commit()
                currentGridDef.LoadSplitAndColumnDefinitionsFromDatabase()
                LoadGrid()
                SetColumnSelected(columnDef.FieldInt("SplitIndex") - 1, columnDef.FieldInt("SortOrder") - 1)
            End If
        Else
            MsgBox("You must first select a column.  You can select a column using the Columns Menu or by clicking on a column header on the grid.", MsgBoxStyle.OkOnly, "Select a Column")
        End If
    End Sub
#End Region

#Region "Remove Column"

    ''' <summary>
    ''' Removes the selected column from the grid and the draft, closes the SortOrder gap, and
    ''' deletes its split when the split would become empty.
    ''' </summary>
    Private Sub RemoveColumnMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveColumnMenuItem.Click
        If TypeOf CurrentlySelectedObject Is mdlGridColumnDefinition Then
            If Not FeatureLocks.EnsureIStillHaveLock(Me.Name) Then
                MsgBox("You have lost your lock on the Quick View Designer Setup feature (most likely because a system administrator overrode your lock)." & vbCrLf & vbCrLf & "Your changes cannot be saved.  In order to save please log out and try again.", MsgBoxStyle.OkOnly, "Error")
                Me.DialogResult = DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If
            Dim columnDef As mdlGridColumnDefinition = CType(CurrentlySelectedObject, mdlGridColumnDefinition)
            Dim mySplit As mdlGridSplitDefinition = CType(currentGridDef.Splits(columnDef.FieldInt("SplitIndex") - 1), mdlGridSplitDefinition)
            If mySplit.FieldBool("Fixed") Then
                MsgBox("You are not allowed to remove columns from this Split", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "Not Allowed")
            Else
                ' Removing the last column of a split is refused when the grid has three splits.
                If currentGridDef.Splits.Count = 3 AndAlso mySplit.Columns.Count = 1 Then
                    MsgBox("You must have at least one column.", MsgBoxStyle.OkOnly, "Not Allowed")
                Else

                    If MsgBox("Are you sure you want to remove this column?", MsgBoxStyle.YesNo, "Confirm") = MsgBoxResult.Yes Then
                        'Remove grid column first
                        For sIndex As Integer = 0 To currentGrid.Splits.Count - 1
                            For dcIndex As Integer = currentGrid.Splits(sIndex).DisplayColumns.Count - 1 To 0 Step -1
                                If Definition(currentGrid.Splits(sIndex).DisplayColumns(dcIndex)) IsNot Nothing Then
                                    If Definition(currentGrid.Splits(sIndex).DisplayColumns(dcIndex)).DBTableName = columnDef.DBTableName AndAlso Definition(currentGrid.Splits(sIndex).DisplayColumns(dcIndex)).DBColumnname = columnDef.DBColumnname Then
                                        currentGrid.Splits(sIndex).DisplayColumns.RemoveAt(dcIndex)
                                    End If
                                End If
                            Next
                        Next
                        'Reset order of columns from here

                        For Each col As mdlGridColumnDefinition In mySplit.Columns
                            ' Columns after the removed one move down by 1, so the split keeps a
                            ' gap-free 1-based order.
                            If col.SortOrder > columnDef.SortOrder Then
                                col.SortOrder -= 1
                            End If
                        Next
                        ' The column delete, the split renumbering and the split delete are
                        ' committed together through this transaction.
                        Dim t As IDbTransaction = ICLADO.CnBeginTransaction
                        CType(CurrentlySelectedObject, mdlGridColumnDefinition).Delete()
                        currentGridDef.Commit()

                        ' A split that is left with only the removed column is deleted as well.
                        If mySplit.Columns.Count = 1 Then
                            'Then must reset all other split values
                            For Each s As mdlGridSplitDefinition In currentGridDef.Splits
                                ' Example: with splits at 1, 2 and 3, deleting split 2 moves split
                                ' 3 to 2, and its columns' SplitIndex becomes 2. This keeps
                                ' SplitIndex equal to the split's SortOrder.
                                If s.FieldInt("SortOrder") > mySplit.FieldInt("SortOrder") Then
                                    s.FieldInt("SortOrder") -= 1
                                    For Each c As mdlGridColumnDefinition In s.Columns
                                        c.FieldInt("SplitIndex") = s.FieldInt("SortOrder")
                                    Next
                                End If
                            Next
                            mySplit.Delete()

                            currentGridDef.Commit()

                        End If
                        t.Commit()
                        currentGridDef.LoadSplitAndColumnDefinitionsFromDatabase()
                        'Refresh the properties view
                        PropDetails.SelectedObject = Nothing

                        ' PropDetails was cleared just before, so the ClearSelected inside
                        ' LoadGrid records the new grid's caption colours as the originals.
                        LoadGrid()
                        ClearSelected()
                    End If
                End If
            End If
        Else
            MsgBox("You must first select a column.  You can select a column using the Columns Menu or by clicking on a column header on the grid.", MsgBoxStyle.OkOnly, "Select a Column")
        End If
    End Sub
#End Region
#Region "Move Columns"

    ''' <summary>
    ''' Swaps the selected column with its left neighbour, in both the definitions and the grid's
    ''' display columns.
    ''' </summary>
    Private Sub MoveColumnLeft_Click(sender As Object, e As EventArgs) Handles MoveColumnLeft.Click
        If TypeOf CurrentlySelectedObject Is mdlGridColumnDefinition Then
            If Not FeatureLocks.EnsureIStillHaveLock(Me.Name) Then
                MsgBox("You have lost your lock on the Quick View Designer feature (most likely because a system administrator overrode your lock)." & vbCrLf & vbCrLf & "Your changes cannot be saved.  In order to save please log out and try again.", MsgBoxStyle.OkOnly, "Error")
                Me.DialogResult = DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If
            Dim columnDef As mdlGridColumnDefinition = CType(CurrentlySelectedObject, mdlGridColumnDefinition)
            ' Points the grid at the column's split so the display-column change below applies to
            ' that split.
            currentGrid.SplitIndex = columnDef.FieldInt("SplitIndex") - 1
            Dim mySplit As mdlGridSplitDefinition = CType(currentGridDef.Splits(currentGrid.SplitIndex), mdlGridSplitDefinition)
            If CType(mySplit, mdlGridSplitDefinition).FieldBool("Fixed") Then
                MsgBox("You are not allowed to move columns in this split", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "Not Allowed")
            Else
                Dim colDef As mdlGridColumnDefinition = CType(CurrentlySelectedObject, mdlGridColumnDefinition)
                Dim sortorder As Integer = colDef.FieldInt("SortOrder")

                ' SortOrder 1 is the leftmost position; moving to another split is done from the
                ' Columns menu instead.
                If sortorder = 1 Then
                    MsgBox("This is the first column in the split.  You cannot move it further left.  To move this column to another split use the Columns menu.", MsgBoxStyle.OkOnly, "Error")
                Else
                    For Each t As mdlGridColumnDefinition In mySplit.Columns
                        ' Only the single neighbour at SortOrder - 1 moves right, so the order
                        ' stays gap-free.
                        If t.FieldInt("SortOrder") = sortorder - 1 Then
                            t.FieldInt("SortOrder") += 1
                            Exit For
                        End If
                    Next
                    colDef.FieldInt("SortOrder") -= 1
                    currentGridDef.Commit()
                    'First save and commit, but then to the internal grid
                    Dim myGrid As C1.Win.C1TrueDBGrid.Split = currentGrid.Splits(currentGrid.SplitIndex)
                    ' Display indexes are SortOrder - 1. From SortOrder 3, the column at index 2
                    ' is removed and reinserted at index 1.
                    Dim col As C1.Win.C1TrueDBGrid.C1DisplayColumn = myGrid.DisplayColumns(sortorder - 1)
                    myGrid.DisplayColumns.RemoveAt(sortorder - 1)
                    myGrid.DisplayColumns.Insert(sortorder - 2, col)

                End If
            End If
        Else
            MsgBox("You must first select a column.  You can select a column using the Columns Menu or by clicking on a column header on the grid.", MsgBoxStyle.OkOnly, "Select a Column")
        End If
    End Sub

    ''' <summary>
    ''' Swaps the selected column with its right neighbour, in both the definitions and the grid's
    ''' display columns.
    ''' </summary>
    Private Sub MoveColumnRight_Click(sender As Object, e As EventArgs) Handles MoveColumnRight.Click
        If TypeOf CurrentlySelectedObject Is mdlGridColumnDefinition Then
            If Not FeatureLocks.EnsureIStillHaveLock(Me.Name) Then
                MsgBox("You have lost your lock on the Quick View Designer feature (most likely because a system administrator overrode your lock)." & vbCrLf & vbCrLf & "Your changes cannot be saved.  In order to save please log out and try again.", MsgBoxStyle.OkOnly, "Error")
                Me.DialogResult = DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If
            Dim columnDef As mdlGridColumnDefinition = CType(CurrentlySelectedObject, mdlGridColumnDefinition)
            currentGrid.SplitIndex = columnDef.FieldInt("SplitIndex") - 1
            Dim mySplit As mdlGridSplitDefinition = CType(currentGridDef.Splits(currentGrid.SplitIndex), mdlGridSplitDefinition)
            If CType(mySplit, mdlGridSplitDefinition).FieldBool("Fixed") Then
                MsgBox("You are not allowed to move columns in this split", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "Not Allowed")
            Else

                Dim colDef As mdlGridColumnDefinition = CType(CurrentlySelectedObject, mdlGridColumnDefinition)
                Dim sortorder As Integer = colDef.FieldInt("SortOrder")

                ' A SortOrder equal to the split's column count is the rightmost position.
                If sortorder = mySplit.Columns.Count Then
                    MsgBox("This is the last column in the split.  You cannot move it further right.  To move this column to another split use the Columns menu.", MsgBoxStyle.OkOnly, "Error")
                Else

                    For Each t As mdlGridColumnDefinition In mySplit.Columns
                        If t.SortOrder = sortorder + 1 Then
                            t.SortOrder -= 1
                            Exit For
                        End If
                    Next
                    colDef.FieldInt("SortOrder") = colDef.FieldInt("SortOrder") + 1
                    currentGridDef.Commit()
                    'First save and commit, but then to the internal grid
                    Dim myGrid As C1.Win.C1TrueDBGrid.Split = currentGrid.Splits(currentGrid.SplitIndex)
                    ' From SortOrder 2 in a four-column split, index 1 is removed and the column
                    ' is reinserted at index 2. That is after the former third column, because the
                    ' list shrank by one.
                    Dim col As C1.Win.C1TrueDBGrid.C1DisplayColumn = myGrid.DisplayColumns(sortorder - 1)
                    myGrid.DisplayColumns.RemoveAt(sortorder - 1)
                    myGrid.DisplayColumns.Insert(sortorder, col)

                End If
            End If
        Else
            MsgBox("You must first select a column.  You can select a column using the Columns Menu or by clicking on a column header on the grid.", MsgBoxStyle.OkOnly, "Select a Column")
        End If

    End Sub


#End Region

    ''' <summary>
    ''' Commits the draft, reloads production, and lists the differences without changing either
    ''' definition.
    ''' </summary>
    Private Sub CompareToProductionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CompareToProductionToolStripMenuItem.Click
        currentGridDef.Commit()
        ' The cache is cleared so the next lookup loads production again instead of returning a
        ' stale definition.
        FlowsheetGridDefinitions.ClearDefinitions() 'need to clear before look because will use the old one
        Dim GridDefOriginal As mdlGridDefinition = FlowsheetGridDefinitions.gridDefinitions("QuickView")

        Dim dtDifference As DataTable = Flowsheet.FlowsheetFunctions.FlowsheetFunctions.CreateDifferencesTable()
        Dim errMsg As String = ""
        ' CompareOrMergeFlowsheetGrid returns False when differences exist and fills dtDifference
        ' with them.
        If Not Flowsheet.FlowsheetFunctions.FlowsheetFunctions.CompareOrMergeFlowsheetGrid(Me.currentGridDef, GridDefOriginal, dtDifference, New List(Of String)) Then 'NOTE changed order from originaldef to newdef
            Using CompareTab As New frmCompareTabs(errMsg, dtDifference, frmCompareTabs.CompareOrPromote.Compare)
                CompareTab.ShowDialog()
            End Using
            ' Ranges, descriptions and definitions are reloaded after the dialog closes.
            NNMDataRangeChecking.SetupAndLoadDataRanges()
            ColumnDescriptions.SetupAndLoadColumnDescriptions()
            FlowsheetGridDefinitions.ClearDefinitions()
        Else
            MsgBox("Draft and Production are identical ", MsgBoxStyle.OkOnly, "Comparison")
        End If
    End Sub

    Private Sub MoveToProductionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveToProductionToolStripMenuItem.Click
        'Types of things that can get moved to production:
        'Column type changed
        'Column deactivated/reactivated
        'Column added
        'Column renamed
        'Column subtitle changed - this is technically changing a value of the column.
        'Column moved within a split
        'Column moved to a separate split
        'Column removed from a split
        'Column Footer, Background color, Heading Style changes
        'Column Min, Max, and Proportion changed.
        'Split added
        'Split deleted
        'Split moved
        'Split "fixed" changed. 

        If Not FeatureLocks.EnsureIStillHaveLock(Me.Name) Then
            ' Nothing is compared or promoted once the lock is lost.
            MsgBox("You have lost your lock on the Quick View Designer feature (most likely because a system administrator overrode your lock)." & vbCrLf & vbCrLf & "Your changes cannot be saved.  In order to save please log out and try again.", MsgBoxStyle.OkOnly, "Error")
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If

        ' The draft is committed first so the comparison sees its latest state.
        currentGridDef.Commit()
        FlowsheetGridDefinitions.ClearDefinitions() 'need to clear before look because will use the old one
        Dim GridDefOriginal As mdlGridDefinition = FlowsheetGridDefinitions.gridDefinitions("QuickView")

        Dim dtDifference As DataTable = Flowsheet.FlowsheetFunctions.FlowsheetFunctions.CreateDifferencesTable()
        Dim errMsg As String = ""
        ' This first call only fills dtDifference for the review dialog; its message list is
        ' discarded.
        If Not Flowsheet.FlowsheetFunctions.FlowsheetFunctions.CompareOrMergeFlowsheetGrid(Me.currentGridDef, GridDefOriginal, dtDifference, New List(Of String)) Then 'NOTE changed order from originaldef to newdef
            Using CompareTab As New frmCompareTabs(errMsg, dtDifference, frmCompareTabs.CompareOrPromote.Promote)
                If CompareTab.ShowDialog <> Windows.Forms.DialogResult.OK Then
                    MsgBox("Move to Production Cancelled", MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
                If MsgBox("Moving to Production cannot be undone.  Are you sure you wish to continue?", MsgBoxStyle.YesNo, "Confirm") <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
            End Using
            ' Production is loaded again after the dialog, with its splits and columns, before
            ' merging.
            GridDefOriginal = FlowsheetGridDefinitions.gridDefinitions("QuickView")
            GridDefOriginal.LoadSplitAndColumnDefinitionsFromDatabase()
            ' The merge, the split deletions, the time stamps and the two cleanup statements below
            ' run with this transaction open.
            Dim t As IDbTransaction = ICLADO.CnBeginTransaction
            Dim LastTaskMsg As New List(Of String)
            ' This second call merges the draft into production, collecting messages in
            ' LastTaskMsg.
            Flowsheet.FlowsheetFunctions.FlowsheetFunctions.CompareOrMergeFlowsheetGrid(Me.currentGridDef, GridDefOriginal, dtDifference, LastTaskMsg)
            ' Runs backwards so deleting a split does not shift splits not yet checked.
            For J As Integer = GridDefOriginal.Splits.Count - 1 To 0 Step -1
                If CType(GridDefOriginal.Splits(J), mdlGridSplitDefinition).DeleteFlagForMoveToProduction Then
                    GridDefOriginal.Splits(J).Delete()
                End If
            Next
            ' Both the draft and production are stamped with the current user and server time, so
            ' lblLastMoved matches on either side.
            Me.currentGridDef.FieldStr("LastMovedToProductionBy") = NNMGlobals.CurrentUser.MedicalStaffID
            Me.currentGridDef.FieldDate("LastMovedToProductionOn") = ICLADO.SQLServerDateTime
            Me.currentGridDef.Commit()

            GridDefOriginal.FieldStr("LastMovedToProductionBy") = NNMGlobals.CurrentUser.MedicalStaffID
            GridDefOriginal.FieldDate("LastMovedToProductionOn") = ICLADO.SQLServerDateTime
            GridDefOriginal.Commit()
            'This would clear any existing instructions already on the draft
            ICLADO.ExecNonQuery("DELETE FROM GridColumnDefinitionsDRAFT WHERE GridTable='QuickView' AND SplitID=-1", t)
            'This would clear any instructions that currently exist on Production
            ICLADO.ExecNonQuery("UPDATE GridColumnDefinitions SET ActiveDateHistory = NULL WHERE GridTable='QuickView' ", t)

            t.Commit()

            ' The grid is rebuilt and the shared caches are reloaded so other screens pick up the
            ' promoted layout.
            LoadGrid()
            FlowsheetGridDefinitions.ClearDefinitions()
            NNMDataRangeChecking.SetupAndLoadDataRanges()
            ColumnDescriptions.SetupAndLoadColumnDescriptions()
            MsgBox("Move to Production Complete", MsgBoxStyle.OkOnly)
        Else
            MsgBox("Draft and Production are identical ", MsgBoxStyle.OkOnly, "Comparison")
        End If

    End Sub

    ''' <summary>
    ''' Replaces the draft grid definition with a copy of the current production definition.
    ''' </summary>
    Private Sub ResetToCurrentProductionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResetToCurrentProductionToolStripMenuItem.Click
        ' Deletes every draft row for this grid table and rebuilds the draft from production
        ' inside one transaction, then closes the form.
        If Not FeatureLocks.EnsureIStillHaveLock(Me.Name) Then
            MsgBox("You have lost your lock on the Quick View Designer feature (most likely because a system administrator overrode your lock)." & vbCrLf & vbCrLf & "Your changes cannot be saved.  In order to save please log out and try again.", MsgBoxStyle.OkOnly, "Error")
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If
        If MsgBox("Are you sure you want to reset the draft grid to its current production layout?  This cannot be undone and your current draft grid will be destroyed.", MsgBoxStyle.YesNo, "WARNING") = MsgBoxResult.Yes Then
            ' The table name is read before the cache is cleared, so production is looked up by
            ' the same name as the draft.
            Dim TableName As String = currentGridDef.FieldStr("TableName")
            FlowsheetGridDefinitions.ClearDefinitions()
            Dim GridDef As mdlGridDefinition = FlowsheetGridDefinitions.gridDefinitions(TableName)
            Dim AllGrids As New mstGridDefinition(True)
            Dim t As IDbTransaction = ICLADO.CnBeginTransaction
            ' The definition, split and column rows of the draft are all removed before the copy
            ' is written.
            ICLADO.ExecNonQuery("DELETE FROM GridDefinitionsDRAFT WHERE TableName = " & GenericADO.SQLStr(TableName), t)
            ICLADO.ExecNonQuery("DELETE FROM GridSplitDefinitionsDRAFT WHERE GridTable = " & GenericADO.SQLStr(TableName), t)
            ICLADO.ExecNonQuery("DELETE FROM GridColumnDefinitionsDRAFT WHERE GridTable = " & GenericADO.SQLStr(TableName), t)
            Dim GridsDA As DbDataAdapter = Nothing
            Dim SplitsDA As DbDataAdapter = Nothing
            Dim DisplayColumnsDA As DbDataAdapter = Nothing


            ''''''''''''''''''''''''''''''''
            '''          DRAFT        '''
            ''''''''''''''''''''''''''''''''
            'Load a blank row for each grid - all columns config, we could have done for each execept for active dates
            ICLADO.CreateDaAndFillDs(GridsDA, "SELECT * FROM GridDefinitionsDRAFT WHERE GridID = -999", GenericADO.DaCommands.dacUpdate, True, New DataTable, t)
            ' These adapters are handed to the new split and column collections, so new rows are
            ' written through them.
            ICLADO.CreateDaAndFillDs(SplitsDA, "SELECT * FROM GridSplitDefinitionsDRAFT WHERE GridID = -999", GenericADO.DaCommands.dacUpdate, True, New DataTable, t)
            ICLADO.CreateDaAndFillDs(DisplayColumnsDA, "SELECT * FROM GridColumnDefinitionsDRAFT WHERE GridID = -999", GenericADO.DaCommands.dacUpdate, True, New DataTable, t)


            Dim NewDraft As mdlGridDefinition = CType(AllGrids.NewEntry, mdlGridDefinition)
            NewDraft.Splits = New mstGridSplitDefinition(SplitsDA, True)
            ' Copies the grid-level fields from production onto the new draft entry.
            GridDef.CopyTo(NewDraft)


            For Each Split As mdlGridSplitDefinition In GridDef.Splits
                Dim newSplit As mdlGridSplitDefinition = NewDraft.CreateSplit
                newSplit.Columns = New mstGridColumnDefinition(DisplayColumnsDA, True)
                ' GridID and SplitID are not copied, so each new split and column keeps the
                ' identifiers created in the draft tables.
                Split.CopyTo(newSplit, New String() {"GridID", "SplitID"})


                For Each col As mdlGridColumnDefinition In Split.Columns
                    Dim newcol As mdlGridColumnDefinition = newSplit.CreateColumn
                    col.CopyTo(newcol, New String() {"GridID", "SplitID"})
                Next
            Next

            ' TabID is set to 0, and the last-moved stamp is copied from production so the draft
            ' shows the same history.
            NewDraft.FieldInt("TabID") = 0
            NewDraft.FieldStr("LastMovedToProductionBy") = GridDef.FieldStr("LastMovedToProductionBy")
            NewDraft.FieldDate("LastMovedToProductionOn") = GridDef.FieldDate("LastMovedToProductionOn")
            NewDraft.Commit()

            Dim sql As String = "SELECT * FROM GridColumnDefinitionsDRAFT WHERE GridID = -999 AND SplitID = -1 ORDER BY SortOrder"
            ' The inactive-column collection is built from a query on the draft column table, and
            ' the production inactive columns are added to it next.
            NewDraft.ColumnDefinitionsCurrentlyInactive = New mstGridColumnDefinition(sql, True)

            ''''''''''''''''''''''''''''''''''
            '''         Production         '''
            ''''''''''''''''''''''''''''''''''

            For Each ColDef As mdlGridColumnDefinition In GridDef.ColumnDefinitionsCurrentlyInactive
                Dim newcol As mdlGridColumnDefinition = CType(NewDraft.ColumnDefinitionsCurrentlyInactive.NewEntry, mdlGridColumnDefinition)
                ColDef.CopyTo(newcol, New String() {"GridID"})
                ' GridID is set by hand because it was left out of CopyTo.
                newcol.FieldInt("GridID") = NewDraft.FieldInt("GridID") 'needed b/c don't move the outer ID in order to let id increment in the child class.
                newcol.Commit()
            Next

            'the column order should be reset.
            Dim ColList As String = ""
            ' Builds a comma-separated list of the active column names in their current order,
            ' stored as the default column order for this table.
            For Each c As mdlGridColumnDefinition In NewDraft.ColumnDefinitionsCurrentlyActive
                ColList = CCM(ColList, c.DBColumnname, ",")
            Next
            Dim newOrder As mdlColumnOrder = New mstColumnOrder(False).NewEntry
            newOrder("GridTable") = NewDraft.FieldStr("TableName")
            newOrder("OrderType") = ColumnOrderType.Default
            newOrder("ColOrder") = ColList
            newOrder("UpdatedBy") = "garvefen"
            newOrder.Commit()

            t.Commit()

            ' The form still holds the old draft in currentGridDef, so it closes instead of
            ' reloading in place.
            MsgBox("In order to complete resetting the grid this screen must close.", MsgBoxStyle.OkOnly, "Closing")
            Me.Close()

        End If

    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As System.EventArgs) Handles cmdHelp.Click
        ' Opens the Quick View setup help topic.
        NNMMisc.ShowNNMHelp(Me, "Nursing_Flowsheet_Quick_View_Setup.htm")
    End Sub

    Private Sub PreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewToolStripMenuItem.Click
        Dim tempGrid As FlowsheetGrid = currentGridDef.Grid

        Dim frm As New frmGridPreview(Me.currentGridDef)
        ' The zoom factor is set to 1 before the preview and again after it closes, so the preview
        ' opens at normal zoom and any zoom changed during the preview is reset.
        NNM.NNMGlobals.CurrentUser.ZoomFactor = 1.0!

        frm.ShowDialog()
        frm.Dispose()
        NNM.NNMGlobals.CurrentUser.ZoomFactor = 1.0!
    End Sub
End Class
End Namespace
