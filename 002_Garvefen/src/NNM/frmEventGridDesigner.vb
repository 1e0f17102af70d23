' Lets a user lay out the draft grid of an event flowsheet type. It builds a one-row DataTable of
' sample values from the grid definition's active columns and binds it to a design-mode
' FlowsheetGrid inside SplitContainer1. Grid events and menu items turn clicks, drags and resizes
' into changes to the definition's splits and columns, then commit them. Moves, resizes, adds,
' removes, resets and saves first check the lock with EnsureIStillHaveLock and close the form with
' Cancel if it is gone. The selected column lives in CurrentlySelectedObject and PropDetails, set
' by SetColumnSelected and cleared by ClearSelected, and LoadGrid has to run again whenever
' definitions are reloaded from the database.
Imports Garvefen.Flowsheet
Namespace NNM
Public Class frmEventGridDesigner

#Region "Class Variables"
    ''' <summary>
    ''' Declared WithEvents so the ColMove, ColResize and MouseClick handlers follow this field;
    ''' when LoadGrid assigns a new grid, the handlers move to that grid.
    ''' </summary>
    WithEvents currentGrid As FlowsheetGrid
    Private Property currentGridDef As mdlGridDefinition
    ''' <summary>
    ''' Rebuilt on every LoadGrid and holds exactly one row, whose cells show each column's sample
    ''' value.
    ''' </summary>
    Private Property dtEventData As New DataTable   'Data Table that holds the event data for synthetic editing
    ''' <summary>
    ''' Holds the selected column's mdlGridColumnDefinition, or Nothing; every column menu action
    ''' tests it with TypeOf before doing anything.
    ''' </summary>
    Private Property CurrentlySelectedObject As Object
    Private Property MyCurrentDate As Date = Now.Date

    ''' <summary>
    ''' This and the next three properties are filled by InitVars: a window from thirty minutes ago
    ''' to now, plus a matching SQL filter fragment.
    ''' </summary>
    Public Property FlowsheetStartTime As Date
    Public Property FlowsheetStartDateTime As Date
    Public Property FlowsheetEndDateTime As Date
    Public Property FlowsheetTimeFrameSelect As String

    ''' <summary>
    ''' The split and grid caption colours are captured in ClearSelected while nothing is selected
    ''' and restored from there when a highlight is cleared.
    ''' </summary>
    Public Property originalColHeadingColor As Color
    Public Property originalSplitHeadingColor As Color
    Public Property originalGridHeadingColor As Color

    Private Property EventType As mdlEventFlowsheetType
#End Region

#Region "Constructor"
    ''' <summary>
    ''' The grid definition and event type must be set before InitVars and LoadGrid run, because
    ''' LoadGrid reads currentGridDef and the remove and reset actions read EventType.
    ''' </summary>
    Sub New(eventTypeObj As mdlEventFlowsheetType)
        MyBase.New("frmEventGridDesigner")
        InitializeComponent()
        currentGridDef = eventTypeObj.AssociatedGridDef
        EventType = eventTypeObj

        InitVars()
        LoadGrid()
    End Sub
#End Region

#Region "Form Level Functions and Subs"
    ''' <summary>
    ''' AutoScroll lets a grid larger than the panel be scrolled, and IsoLabel1 is kept behind the
    ''' grid so it does not cover it.
    ''' </summary>
    Private Sub frmEventGridDesigner_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SplitContainer1.AutoScroll = True
        IsoLabel1.SendToBack()
    End Sub

    Private Sub InitVars()

        ' Start time and start date-time both take the same moment, thirty minutes before now.
        FlowsheetStartTime = Now.AddMinutes(-30)
        FlowsheetStartDateTime = Now.AddMinutes(-30)
        FlowsheetEndDateTime = Now
        ' The fragment covers a 24-hour span beginning at the start time. For a start at 14:30 on
        ' day D, it matches rows on D with DataTime at or after 14:30, or rows on D+1 before
        ' 14:30.
        FlowsheetTimeFrameSelect = " AND  ( (DataDate = " & SQLDate(FlowsheetStartTime, True) & " " &
                                       "           AND DataTime >= " & SQLStr(FlowsheetStartTime.ToString("HH:mm")) & ")    OR " &
                                       " (DataDate = " & SQLDate(FlowsheetStartTime.AddDays(1), True) & " AND DataTime <  " & SQLStr(FlowsheetStartTime.ToString("HH:mm")) & ")       )"
    End Sub

    ''' <summary>
    ''' Makes one column per currently active column definition, typed from the definition's Type,
    ''' and then adds a single sample row.
    ''' </summary>
    Private Sub BuildInternalTableStructure()

        'Create table columns only for active columns
        dtEventData = New DataTable
        For Each c As mdlGridColumnDefinition In currentGridDef.ColumnDefinitionsCurrentlyActive
            ' With no DB definition or a null Type, the column is added without a type argument,
            ' so it gets the DataTable default type.
            If c.DBColDef Is Nothing OrElse c.DBColDef.FieldIsNull("Type") Then
                dtEventData.Columns.Add(c.DBColumnname)
            Else
                Select Case c.DBColDef.Type
                    Case GridColumnType.Time
                        dtEventData.Columns.Add(c.DBColumnname, GetType(Date))
                    Case GridColumnType.Number
                        dtEventData.Columns.Add(c.DBColumnname, GetType(Double))
                    ' List columns get a second column with the "Internal" prefix next to the
                    ' visible one; Special checklist columns below do the same.
                    Case GridColumnType.SingleSelectList, GridColumnType.MultiSelectList
                        dtEventData.Columns.Add(c.DBColumnname, GetType(String))
                        dtEventData.Columns.Add("Internal" & c.DBColumnname, GetType(String))
                    Case GridColumnType.Text
                        dtEventData.Columns.Add(c.DBColumnname, GetType(String))
                    Case GridColumnType.Boolean
                        dtEventData.Columns.Add(c.DBColumnname, GetType(Boolean))
                        ' The False default means a new row starts with an unchecked box rather
                        ' than a null.
                        dtEventData.Columns.Item(c.DBColumnname).DefaultValue = False
                    Case GridColumnType.Special
                        dtEventData.Columns.Add(c.DBColumnname, GetType(String))
                        If c.DBColDef.SpecialType = GridSpecialColumnType.Checklist Then
                            dtEventData.Columns.Add("Internal" & c.DBColumnname, GetType(String))
                        End If
                    Case Else
                        'Basically, if we don't know what it is lets just treat it like string
                        dtEventData.Columns.Add(c.DBColumnname, GetType(String))
                End Select
            End If

        Next

        Dim row As DataRow
        row = dtEventData.NewRow
        ' DataTime is only filled when a column of that exact name is active, and it gets the
        ' current moment.
        If dtEventData.Columns.Contains("DataTime") Then
            row("DataTime") = Now
        End If
        For Each c As mdlGridColumnDefinition In currentGridDef.ColumnDefinitionsCurrentlyActive
            If Not c.DBColDef Is Nothing Then
                If Not c.FieldStr("SampleValue") = "" Then
                    ' A sample value that cannot be stored in the column's type, such as text in a
                    ' Double column, is dropped silently and the cell keeps its default.
                    Try
                        row(c.DBColumnname) = c.FieldStr("SampleValue")
                    Catch ex As Exception
                    End Try
                End If
            End If
        Next
        ' The row is added only after every sample is set; it is the row that
        ' PropDetails_PropertyValueChanged later edits as Data(0).
        dtEventData.Rows.Add(row)
    End Sub


    ''' <summary>
    ''' Rebuilds the table, replaces any FlowsheetGrid already in SplitContainer1 with the
    ''' definition's grid, binds the sample view and resets the selection, so any earlier selection
    ''' is lost.
    ''' </summary>
    Private Sub LoadGrid()

        BuildInternalTableStructure()

        'Setup new grid
        currentGridDef.Grid = Nothing
        ' The grid definition's Grid is cleared and then read back, and the object read back is
        ' the one configured and placed in the panel below.
        currentGrid = currentGridDef.Grid
        ' Anchored top, left and bottom without right, so resizing the form stretches the grid
        ' vertically but not horizontally.
        currentGrid.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom
        Dim parent As Control = SplitContainer1

        currentGrid.BackColor = Color.Beige

        currentGrid.Caption = "Click for grid properties"
        currentGrid.Caption = " "
        currentGrid.CaptionHeight = 15

        ' Caps the grid's size at the panel's size at the time of loading.
        currentGrid.MaxWidth = parent.Width
        currentGrid.MaxHeight = parent.Height

        ' The start comes from the SQL Server clock, while the end is computed from the local
        ' clock plus one day.
        currentGrid.SetupGridFromNonFlowsheetForm(Nothing, FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(ICLADO.SQLServerDateTime), FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(Now).AddDays(1), Nothing, Nothing)

        currentGrid.Top = 0
        currentGrid.Left = 0

        ' Walks backward so that RemoveAt does not shift controls not yet visited; each old grid
        ' is disposed after it is detached.
        For i = parent.Controls.Count - 1 To 0 Step -1
            If TypeOf parent.Controls.Item(i) Is FlowsheetGrid Then
                Dim oldGrid As Control = parent.Controls.Item(i)
                parent.Controls.RemoveAt(i)
                oldGrid.Dispose()
            End If
        Next
        parent.Controls.Add(currentGrid)
        ' Design mode is switched on only after the grid is inside the panel.
        currentGrid.InDesignMode = True

        'Attach data
        currentGridDef.Grid.Data = dtEventData.DefaultView

        ' Binds to the view assigned just above, with an empty data member.
        currentGrid.SetDataBinding(currentGrid.Data, "", False)
        currentGridDef.Grid.RedrawGrid()
        currentGridDef.Grid.AllowColMove = True

        ' The grid as a whole allows column moves, but the first split is kept fixed in place.
        currentGridDef.Grid.Splits(0).AllowColMove = False
        IsoLabel1.SendToBack()
        ' Called after binding so the caption colours it captures come from the freshly built
        ' grid, provided PropDetails has no object selected.
        ClearSelected()

        ' Shows who last moved the grid to production and when, read from the current definition's
        ' fields.
        lblLastMoved.Text = "Last moved to production by " & currentGridDef.FieldStr("LastMovedToProductionBy") & " on " & currentGridDef.FieldDate("LastMovedToProductionOn").ToStrISODateTimeFmt

    End Sub

#End Region

#Region "Grid Events"
    ''' <summary>
    ''' Keeps SortOrder values of the split's columns contiguous and 1-based while one column moves,
    ''' then commits the definition.
    ''' </summary>
    Private Sub currentGrid_ColMove(sender As Object, e As C1.Win.C1TrueDBGrid.ColMoveEventArgs) Handles currentGrid.ColMove
        If Not EnsureIStillHaveLock(Me.Name) Then
            MsgBox("You have lost your lock on the Event Grid Designer feature (most likely because a system administrator overrode your lock)." & vbCrLf & vbCrLf & _
                         "Your changes cannot be saved.  In order to save please log out and try again.", vbOKOnly, "Error")
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If

        Dim movingColumn As mdlGridColumnDefinition = e.Column.Definition
        Dim oldPosition As Integer = movingColumn.SortOrder
        ' The grid reports a 0-based position while SortOrder is 1-based, hence the +1.
        Dim newPosition As Integer = e.Position + 1
        ' SplitIndex on the column definition is 1-based, while Splits is indexed from 0.
        Dim parentSplit As mdlGridSplitDefinition = currentGridDef.Splits(movingColumn.FieldInt("SplitIndex") - 1)

        'allow col moving within one split only
        If parentSplit.FieldBool("Fixed") Then
            ' Cancelling the event keeps the grid as it was, so the definition and the display
            ' still agree.
            e.Cancel = True
            MsgBox("You are not allowed to move columns in this split", MsgBoxStyle.OkOnly, "Not Allowed")
            Exit Sub
        End If


        ' Moving left, from 4 to 2: columns at 2 and 3 become 3 and 4, and the moving column takes
        ' 2.
        If newPosition < oldPosition Then 'first to last (push others forward)
            For Each col As mdlGridColumnDefinition In parentSplit.Columns
                If col.SortOrder >= newPosition AndAlso col.SortOrder < oldPosition Then
                    col.SortOrder += 1
                End If
            Next
            movingColumn.SortOrder = newPosition
        Else 'last to first (bring others back)
            ' Moving right, from 2 to 4: columns at 3 and 4 become 2 and 3, and the moving column
            ' takes 4. When old and new are equal, nothing in the loop matches and only the moving
            ' column is reassigned its own value.
            For Each col As mdlGridColumnDefinition In parentSplit.Columns
                If col.SortOrder <= newPosition AndAlso col.SortOrder > oldPosition Then
                    col.SortOrder -= 1
                End If
            Next
            movingColumn.SortOrder = newPosition
        End If


        currentGridDef.Commit()
    End Sub

    ''' <summary>
    ''' Stores the new width as the column's Proportion and widens its min/max bounds when needed,
    ''' so the saved bounds always contain the stored width.
    ''' </summary>
    Private Sub currentGrid_ColResize(sender As Object, e As C1.Win.C1TrueDBGrid.ColResizeEventArgs) Handles currentGrid.ColResize
        ' The configurable check runs before the lock check, so a non-configurable column is
        ' refused even without a lock.
        If Not e.Column.Definition.FieldBool("UserConfigurable") Then
            MsgBox("This column is not user configurable and cannot be resized.", vbOKOnly, "Error")
            e.Cancel = True
            Exit Sub
        End If

        If Not EnsureIStillHaveLock(Me.Name) Then
            MsgBox("You have lost your lock on the Event Grid Designer feature (most likely because a system administrator overrode your lock)." & vbCrLf & vbCrLf & _
                         "Your changes cannot be saved.  In order to save please log out and try again.", vbOKOnly, "Error")
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If

        e.Column.Definition.FieldInt("Proportion") = e.Column.Width
        ' For example, a width of 150 with MaxWidth 120 raises MaxWidth to 150; a width below
        ' MinWidth lowers MinWidth the same way.
        If e.Column.Definition.FieldInt("Proportion") > e.Column.Definition.FieldInt("MaxWidth") Then e.Column.Definition.FieldInt("MaxWidth") = e.Column.Definition.FieldInt("Proportion")
        If e.Column.Definition.FieldInt("Proportion") < e.Column.Definition.FieldInt("MinWidth") Then e.Column.Definition.FieldInt("MinWidth") = e.Column.Definition.FieldInt("Proportion")

        ' The split index is saved first, because the redraw and ClearSelected reset the selection
        ' and SetColumnSelected needs it to reselect the resized column.
        Dim myOldSplitIndex As Integer = currentGrid.SplitIndex
        currentGrid.RedrawGrid()
        ClearSelected()
        SetColumnSelected(myOldSplitIndex, e.ColIndex)
    End Sub

    Private Sub RefreshPropLabel()
        lblProp.Text = PropDetails.SelectedGridItem.Label
    End Sub

    ''' <summary>
    ''' Every click clears the selection first. Only a click inside the column-header band selects a
    ''' column again, and clicks in other places leave nothing selected.
    ''' </summary>
    Private Sub FlowsheetGrid_MouseClick(sender As Object, e As MouseEventArgs) Handles currentGrid.MouseClick
        ClearSelected()

        'This sub is only for updating the sort properties panel when someone selects a column header to add a sort to a column. 
        Dim captionHeight As Integer = currentGrid.CaptionHeight
        Dim splitHeaderStartY As Integer = captionHeight + currentGrid.Splits(0).CaptionHeight                 'Top of the split captions
        ' This equals splitHeaderStartY: both add the grid caption height and the first split's
        ' caption height, so the column-header band begins where the split captions end.
        Dim columnHeaderStartY As Integer = currentGrid.CaptionHeight + currentGrid.Splits(0).CaptionHeight       'Top of the column captions
        Dim columnHeaderEndY As Integer = columnHeaderStartY + currentGrid.Splits(0).ColumnCaptionHeight        'Bottom of the column captions

        ' With a caption height of 15, a split caption of 20 and a column caption of 30, clicks at
        ' Y 1–14 and 16–34 exit here, and Y 36–64 select a column. Clicks exactly on a boundary
        ' fall through to the end.
        If e.Y > 0 AndAlso e.Y < captionHeight Then Exit Sub
        If e.Y > captionHeight AndAlso e.Y < splitHeaderStartY Then Exit Sub      'We are hovering over the flowsheet grid caption but we don't have a click event for it right now. 
        If e.Y > columnHeaderStartY AndAlso e.Y < columnHeaderEndY Then          'We are hovering over the actual column headers.
            ' Both lookups return -1 when the point is outside any split or column, and
            ' SetColumnSelected ignores -1 as well.
            Dim SplitClickedOn As Integer = currentGrid.SplitContaining(e.X, e.Y)
            Dim columnClicked As Integer = currentGrid.ColContaining(e.X)

            If columnClicked = -1 Then Exit Sub  ' -1 means selected a column that cannot be sorted, therefore, we get no column and column = -1
            SetColumnSelected(SplitClickedOn, columnClicked)
            Exit Sub
        End If


        'This means that we somehow fell through the above if statements.  This might happen if they clicked outside the grid, or in the white space, or something. Just do nothing. 
        lblProp.Text = ""
    End Sub



    ''' <summary>
    ''' Only SampleValue changes reach the bound data: the new value goes into the single sample row
    ''' under the selected column's DB name. Every change, of any property, causes a redraw.
    ''' </summary>
    Private Sub PropDetails_PropertyValueChanged(s As Object, e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles PropDetails.PropertyValueChanged
        Dim prop As String = e.ChangedItem.PropertyDescriptor.Name
        If prop = "SampleValue" Then
            Try
                ' An empty entry becomes DBNull rather than an empty string, so typed columns such
                ' as Double or Date can take it.
                If e.ChangedItem.Value.ToString = "" Then
                    currentGrid.Data(0).Item(CType(PropDetails.SelectedObject, UserGridColumnProperties).DBColName) = DBNull.Value
                Else
                    currentGrid.Data(0).Item(CType(PropDetails.SelectedObject, UserGridColumnProperties).DBColName) = e.ChangedItem.Value
                End If
            Catch ex As Exception
                'throw it away
            End Try
        End If

        currentGrid.RedrawGrid()
    End Sub

    Private Sub PropDetails_SelectedGridItemChanged(sender As Object, e As SelectedGridItemChangedEventArgs) Handles PropDetails.SelectedGridItemChanged
        RefreshPropLabel()

    End Sub


    ''' <summary>
    ''' The form closes with OK only when SaveRoutine returns True; a failed commit leaves it open.
    ''' </summary>
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        If SaveRoutine() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the lock is still held and the definition commits. On a lost lock it
    ''' closes the form with Cancel and returns the default False.
    ''' </summary>
    Private Function SaveRoutine() As Boolean
        If Not EnsureIStillHaveLock(Me.Name) Then
            MsgBox("You have lost your lock on the Event Grid Designer feature (most likely because a system administrator overrode your lock)." & vbCrLf & vbCrLf & _
                         "Your changes cannot be saved.  In order to save please log out and try again.", vbOKOnly, "Error")
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Function
        End If

        If Not currentGridDef.Commit Then
            ' The error text and title come from the definition's Err object after a failed
            ' Commit.
            MsgBox(currentGridDef.Err.Description, vbExclamation, currentGridDef.Err.Title)
            Return False
        End If

        Return True
    End Function


#End Region

#Region "Menu Functions"

    ''' <summary>
    ''' Rebuilds the menu each time it opens: one item per split, numbered from 1, and under it one
    ''' item per column active as of the SQL Server time.
    ''' </summary>
    Private Sub ColumnPropertiesToolStripMenuItem_DropDownOpening(sender As Object, e As EventArgs) Handles ColumnPropertiesToolStripMenuItem.DropDownOpening
        ColumnPropertiesToolStripMenuItem.DropDownItems.Clear()

        Dim SplitCount As Integer = 1
        For Each sp As mdlGridSplitDefinition In currentGridDef.Splits
            ' The "n: " prefix is parsed back by SelectColumnMenuItemClicked, so the number must
            ' stay before the first colon.
            Dim SplitItem As New ToolStripMenuItem(SplitCount.ToString & ": " & IfStr(sp.FieldStr("Caption") = "", "(No Caption)", sp.FieldStr("Caption")))
            ColumnPropertiesToolStripMenuItem.DropDownItems.Add(SplitItem)

            Dim ColumnCount As Integer = 1
            For Each col As mdlGridColumnDefinition In sp.ColumnDefinitionsActiveAsOf(ICLADO.SQLServerDateTime)
                ' The number shown is the column's position in this list, which the click handler
                ' uses as a display-column index.
                SplitItem.DropDownItems.Add(ColumnCount.ToString & ": " & col.FieldStr("Caption"), Nothing, AddressOf SelectColumnMenuItemClicked)
                ColumnCount += 1
            Next
            SplitCount += 1
        Next
    End Sub

    ''' <summary>
    ''' Reads the 1-based numbers from the item's and its parent's text, then selects the column at
    ''' those positions converted to 0-based indexes.
    ''' </summary>
    Private Sub SelectColumnMenuItemClicked(sender As Object, e As EventArgs)
        Dim itm As ToolStripMenuItem = sender
        Dim splitIndex As Integer = CInt(itm.OwnerItem.Text.Split(":")(0))
        Dim colIndex As Integer = CInt(itm.Text.Split(":")(0))
        ClearSelected()
        SetColumnSelected(splitIndex - 1, colIndex - 1)
        PropDetails.Focus()
    End Sub


    ''' <summary>
    ''' Removes every highlight, empties PropDetails and forgets the selected object; it is called
    ''' before each new selection and at the end of LoadGrid.
    ''' </summary>
    Private Sub ClearSelected()

        'Get the col and group header default backcolor so we can reset it (and yes, I realize that this. is a dumb way to do it, but the color property just returns black.
        If PropDetails.SelectedObject Is Nothing Then
            originalSplitHeadingColor = currentGrid.Splits(0).CaptionStyle.BackColor
            originalGridHeadingColor = currentGrid.CaptionStyle.BackColor
        End If


        'Reset the selected column and grid
        PropDetails.SelectedObject = Nothing
        ' Clearing the attribute filter lets the next object chosen in PropDetails show with no
        ' filter left over from a column.
        PropDetails.BrowsableAttributes = Nothing
        currentGrid.CaptionStyle.BackColor = originalGridHeadingColor

        For i = 0 To currentGrid.Splits.Count - 1

            currentGrid.Splits(i).CaptionStyle.BackColor = originalSplitHeadingColor

            ' Resetting HeadingStyle removes the LightSalmon highlight that SetColumnSelected
            ' applies.
            For j = 0 To currentGrid.Splits(i).DisplayColumns.Count - 1
                'Reset Column color
                currentGrid.Splits(i).DisplayColumns(j).HeadingStyle.Reset()
            Next
        Next


        CurrentlySelectedObject = Nothing
    End Sub

    ''' <summary>
    ''' Highlights one display column, shows its definition's PropertySettings in PropDetails
    ''' filtered by the definition's attribute settings, and records the definition as the current
    ''' selection.
    ''' </summary>
    Private Sub SetColumnSelected(splitIndex As Integer, columnIndex As Integer)
        ' Returns at once for -1 in either index, which ColContaining and SplitContaining give for
        ' a miss.
        If splitIndex = -1 OrElse columnIndex = -1 Then Exit Sub

        Dim myColumn As C1.Win.C1TrueDBGrid.C1DataColumn = currentGrid.Splits(splitIndex).DisplayColumns(columnIndex).DataColumn
        currentGrid.Splits(splitIndex).DisplayColumns(columnIndex).HeadingStyle.BackColor = Color.LightSalmon

        PropDetails.SelectedObject = myColumn.Definition.PropertySettings
        PropDetails.BrowsableAttributes = New System.ComponentModel.AttributeCollection(New Attribute() {New isoPropertyGridFilterAttribute(myColumn.Definition.MyPropertyAttributeSettings)})

        CurrentlySelectedObject = myColumn.Definition
    End Sub

    ''' <summary>
    ''' Remove and Convert are enabled only while a column definition is selected.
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
    ''' Opens the new-column dialog with the selected column's SortOrder as the insert position, so
    ''' the new column lands to its left; NewColumnRight passes SortOrder + 1 instead.
    ''' </summary>
    Private Sub NewColumnLeft_Click(sender As Object, e As EventArgs) Handles NewColumnLeft.Click
        If TypeOf CurrentlySelectedObject Is mdlGridColumnDefinition Then
            If Not EnsureIStillHaveLock(Me.Name) Then
                MsgBox("You have lost your lock on the Event Grid Designer feature (most likely because a system administrator overrode your lock)." & vbCrLf & vbCrLf & _
                             "Your changes cannot be saved.  In order to save please log out and try again.", vbOKOnly, "Error")
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If

            Dim myColumn As mdlGridColumnDefinition = CurrentlySelectedObject

            ' A Fixed split refuses new columns, and this is checked before the dialog opens.
            If currentGridDef.Splits(myColumn.FieldInt("SplitIndex") - 1).FieldBool("Fixed") Then
                MsgBox("You are not allowed to add columns to this Split", vbOKOnly, "Not Allowed")
                Exit Sub
            End If

            Using frmNewCol As New Flowsheet.frmNewColumnEventGrid(currentGridDef, currentGridDef.Splits(myColumn.FieldInt("SplitIndex") - 1), CType(CurrentlySelectedObject, mdlGridColumnDefinition).FieldInt("SortOrder"))
                frmNewCol.ShowDialog()
            End Using

            ' After the dialog, the definition is committed and reloaded, and the grid is rebuilt
            ' so the new column appears.
            currentGridDef.Commit()
            currentGridDef.LoadSplitAndColumnDefinitionsFromDatabase()

            LoadGrid()
            ' Reselects using the split index and SortOrder read from the definition object held
            ' before the reload.
            SetColumnSelected(myColumn.FieldInt("SplitIndex") - 1, myColumn.FieldInt("SortOrder") - 1)

        Else
            MsgBox("You must first select a column.  You can select a column using the Columns Menu or by clicking on a column header on the grid.", vbOKOnly, "Select a Column")
        End If
    End Sub

    Private Sub NewColumnRight_Click(sender As Object, e As EventArgs) Handles NewColumnRight.Click
        If TypeOf CurrentlySelectedObject Is mdlGridColumnDefinition Then
            If Not EnsureIStillHaveLock(Me.Name) Then
                MsgBox("You have lost your lock on the Event Grid Designer feature (most likely because a system administrator overrode your lock)." & vbCrLf & vbCrLf & _
                             "Your changes cannot be saved.  In order to save please log out and try again.", vbOKOnly, "Error")
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If

            Dim myColumn As mdlGridColumnDefinition = CurrentlySelectedObject

            If currentGridDef.Splits(myColumn.FieldInt("SplitIndex") - 1).FieldBool("Fixed") Then
                MsgBox("You are not allowed to add columns to this Split", vbOKOnly, "Not Allowed")
                Exit Sub
            End If

            Using frmNewCol As New Flowsheet.frmNewColumnEventGrid(currentGridDef, currentGridDef.Splits(myColumn.FieldInt("SplitIndex") - 1), CType(CurrentlySelectedObject, mdlGridColumnDefinition).FieldInt("SortOrder") + 1)
                frmNewCol.ShowDialog()
            End Using

            currentGridDef.Commit()
            currentGridDef.LoadSplitAndColumnDefinitionsFromDatabase()

            LoadGrid()
            SetColumnSelected(myColumn.FieldInt("SplitIndex") - 1, myColumn.FieldInt("SortOrder") - 1)

        Else
            MsgBox("You must first select a column.  You can select a column using the Columns Menu or by clicking on a column header on the grid.", vbOKOnly, "Select a Column")
        End If
    End Sub


    ''' <summary>
    ''' Removes the selected column from the display and the definition and renumbers the columns
    ''' after it. When the split's column count is 1 after the column delete, it also deletes the
    ''' split and renumbers the later splits.
    ''' </summary>
    Private Sub RemoveColumnMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveColumnMenuItem.Click
        If TypeOf CurrentlySelectedObject Is mdlGridColumnDefinition Then
            If Not EnsureIStillHaveLock(Me.Name) Then
                MsgBox("You have lost your lock on the Event Grid Designer Setup feature (most likely because a system administrator overrode your lock)." & vbCrLf & vbCrLf &
                       "Your changes cannot be saved.  In order to save please log out and try again.", vbOKOnly, "Error")
                DialogResult = DialogResult.Cancel
                Close()
                Exit Sub
            End If
            Dim myColumn As mdlGridColumnDefinition = CurrentlySelectedObject
            Dim ParentSplit As mdlGridSplitDefinition = currentGridDef.Splits(myColumn.FieldInt("SplitIndex") - 1)

            ' This check and the minimum-column check both index Splits by the grid's current
            ' SplitIndex.
            If currentGridDef.Splits(currentGrid.SplitIndex).FieldBool("Fixed") Then
                MsgBox("You are not allowed to remove columns from this Split", vbOKOnly, "Not Allowed")
                Exit Sub
            End If

            ' With three splits and a single column in that split, the remove is refused.
            If currentGridDef.Splits.Count = 3 AndAlso DirectCast(currentGridDef.Splits(currentGrid.SplitIndex), mdlGridSplitDefinition).Columns.Count = 1 Then
                MsgBox("You must have at least one column.", vbOKOnly, "Not Allowed")
                Exit Sub
            End If

            If MsgBox("Are you sure you want to remove this column?", vbYesNo, "Confirm") = MsgBoxResult.Yes Then

                'Make sure that they are not deleting a column that is being used to store comments
                If EventType.FieldBool("AllowComments") Then
                    If myColumn.DBTableName.ToLower = EventType.FieldStr("StoreComments").ToLower Then
                        'See if there are any other columns from this table left after this one is deleted. 
                        Dim foundOtherColumnFromComments As Boolean = False
                        For Each col As mdlGridColumnDefinition In currentGridDef.ColumnDefinitionsCurrentlyActive
                            If col.DBTableName.ToLower = EventType.FieldStr("StoreComments").ToLower Then
                                If Not col.DBColumnname = myColumn.DBColumnname Then
                                    foundOtherColumnFromComments = True
                                    Exit For
                                End If
                            End If
                        Next

                        If Not foundOtherColumnFromComments Then
                            Dim TabCaption As String = FlowsheetTabDefinitions.TabDefinitions(myColumn.DBTableName).FieldStr("Caption")
                            MsgBox("This event type is currently configured to store comments on '" & TabCaption & "' and this is the last column from that flowsheet.  You must have at least one column from that flowsheet in order to store comments on it." & vbCrLf & vbCrLf &
                                   "You must either add a different column from that flowsheet or change where comments are stored before you can remove this column", vbOKOnly, "Not Allowed")
                            Exit Sub
                        End If

                    End If
                End If

                'Delete it from the selected columns
                For i = 0 To currentGrid.Splits.Count - 1
                    ' Iterates each split's display columns backward so that RemoveAt does not
                    ' skip an entry; columns match on both table and column name.
                    For j = currentGrid.Splits(i).DisplayColumns.Count - 1 To 0 Step -1
                        If Not currentGrid.Splits(i).DisplayColumns(j).Definition Is Nothing AndAlso _
                           currentGrid.Splits(i).DisplayColumns(j).Definition.DBTableName = myColumn.DBTableName AndAlso _
                           currentGrid.Splits(i).DisplayColumns(j).Definition.DBColumnname = myColumn.DBColumnname Then
                            currentGrid.Splits(i).DisplayColumns.RemoveAt(j)
                        End If
                    Next
                Next


                'Fix sort order of columns
                For Each col As mdlGridColumnDefinition In ParentSplit.Columns
                    ' Columns after the removed one move down by one: removing SortOrder 2 from
                    ' 1–4 turns 3 and 4 into 2 and 3.
                    If col.SortOrder > myColumn.SortOrder Then col.SortOrder -= 1
                Next

                ' The transaction is opened before the column and split deletes and committed
                ' after both.
                Dim tx As IDbTransaction = ICLADO.CnBeginTransaction
                myColumn.Delete()
                currentGridDef.Commit()

                'Need to check if there are no more columns in the split, and if not then then we need to delete the split as well
                If ParentSplit.Columns.Count = 1 Then
                    ' Each split after the one being deleted moves down one place, and its columns
                    ' get the new value as their SplitIndex.
                    For Each s As mdlGridSplitDefinition In currentGridDef.Splits 'Need to fix sort order
                        If s.FieldInt("SortOrder") > ParentSplit.FieldInt("SortOrder") Then
                            s.FieldInt("SortOrder") = s.FieldInt("SortOrder") - 1
                            For Each c As mdlGridColumnDefinition In s.Columns
                                c.FieldInt("SplitIndex") = s.FieldInt("SortOrder")
                            Next
                        End If
                    Next

                    ParentSplit.Delete()
                    currentGridDef.Commit()
                End If

                tx.Commit()

                ' The definitions are reloaded from the database and the selection is emptied
                ' before LoadGrid, so ClearSelected captures fresh colours.
                currentGridDef.LoadSplitAndColumnDefinitionsFromDatabase()
                PropDetails.SelectedObject = Nothing
                LoadGrid()
                ClearSelected()

            End If
        Else
            MsgBox("You must first select a column.  You can select a column using the Columns Menu or by clicking on a column header on the grid.", vbOKOnly, "Select a Column")
        End If
    End Sub

    ''' <summary>
    ''' Swaps the selected column with its left neighbour in both the definition and the display,
    ''' without rebuilding the grid.
    ''' </summary>
    Private Sub MoveColumnLeft_Click(sender As Object, e As EventArgs) Handles MoveColumnLeft.Click
        If TypeOf CurrentlySelectedObject Is mdlGridColumnDefinition Then
            If Not EnsureIStillHaveLock(Me.Name) Then
                MsgBox("You have lost your lock on the Event Grid Designer feature (most likely because a system administrator overrode your lock)." & vbCrLf & vbCrLf & _
                             "Your changes cannot be saved.  In order to save please log out and try again.", vbOKOnly, "Error")
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If


            Dim myColumn As mdlGridColumnDefinition = CurrentlySelectedObject
            ' Setting the grid's SplitIndex here makes the display change below act on the
            ' column's own split.
            currentGrid.SplitIndex = myColumn.FieldInt("SplitIndex") - 1
            Dim ParentSplit As mdlGridSplitDefinition = currentGridDef.Splits(currentGrid.SplitIndex)

            'allow col moving within one split only
            If ParentSplit.FieldBool("Fixed") Then
                MsgBox("You are not allowed to move columns in this split", vbOKOnly, "Not Allowed")
                Exit Sub
            End If

            Dim movingColumn As mdlGridColumnDefinition = CurrentlySelectedObject
            Dim oldPosition As Integer = movingColumn.FieldInt("SortOrder")

            If oldPosition = 1 Then
                MsgBox("This is the first column in the split.  You cannot move it further left.  To move this column to another split use the Columns menu.", vbOKOnly, "Error")
                Exit Sub
            End If

            'last to first (bring others back)
            For Each col As mdlGridColumnDefinition In ParentSplit.Columns
                ' For a column at SortOrder 3, the neighbour at 2 becomes 3 and the moving column
                ' becomes 2.
                If col.FieldInt("SortOrder") = oldPosition - 1 Then
                    col.FieldInt("SortOrder") += 1
                    Exit For
                End If
            Next
            movingColumn.FieldInt("SortOrder") -= 1


            currentGridDef.Commit()

            With currentGrid.Splits(currentGrid.SplitIndex)
                ' SortOrder 3 is display index 2; it is removed and inserted at index 1, in front
                ' of its old neighbour.
                Dim temp As C1.Win.C1TrueDBGrid.C1DisplayColumn = .DisplayColumns(oldPosition - 1)
                .DisplayColumns.RemoveAt(oldPosition - 1)
                .DisplayColumns.Insert(oldPosition - 2, temp)
            End With

        Else
            MsgBox("You must first select a column.  You can select a column using the Columns Menu or by clicking on a column header on the grid.", vbOKOnly, "Select a Column")
        End If
    End Sub

    ''' <summary>
    ''' Swaps the selected column with its right neighbour in both the definition and the display,
    ''' without rebuilding the grid.
    ''' </summary>
    Private Sub MoveColumnRight_Click(sender As Object, e As EventArgs) Handles MoveColumnRight.Click
        If TypeOf CurrentlySelectedObject Is mdlGridColumnDefinition Then
            If Not EnsureIStillHaveLock(Me.Name) Then
                MsgBox("You have lost your lock on the Event Grid Designer feature (most likely because a system administrator overrode your lock)." & vbCrLf & vbCrLf & _
                             "Your changes cannot be saved.  In order to save please log out and try again.", vbOKOnly, "Error")
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If

            Dim myColumn As mdlGridColumnDefinition = CType(CurrentlySelectedObject, mdlGridColumnDefinition)
            currentGrid.SplitIndex = myColumn.Fieldint("SplitIndex") - 1
            Dim ParentSplit As mdlGridSplitDefinition = currentGridDef.Splits(currentGrid.SplitIndex)

            'allow col moving within one split only
            If ParentSplit.FieldBool("Fixed") Then
                MsgBox("You are not allowed to move columns in this split", vbOKOnly, "Not Allowed")
                Exit Sub
            End If

            Dim movingColumn As mdlGridColumnDefinition = CType(CurrentlySelectedObject, mdlGridColumnDefinition)
            Dim oldPosition As Integer = movingColumn.Fieldint("SortOrder")

            ' The last-column guard compares SortOrder with the split's column count, which
            ' assumes SortOrder runs from 1 to that count without gaps.
            If oldPosition = ParentSplit.Columns.Count Then
                MsgBox("This is the last column in the split.  You cannot move it further right.  To move this column to another split use the Columns menu.", vbOKOnly, "Error")
                Exit Sub
            End If

            'last to first (bring others back)
            For Each col As mdlGridColumnDefinition In ParentSplit.Columns
                ' For a column at SortOrder 2, the neighbour at 3 becomes 2 and the moving column
                ' becomes 3.
                If col.SortOrder = oldPosition + 1 Then
                    col.SortOrder -= 1
                    Exit For
                End If
            Next
            movingColumn.FieldInt("SortOrder") = movingColumn.Fieldint("SortOrder") + 1

            currentGridDef.Commit()

            With currentGrid.Splits(currentGrid.SplitIndex)
                ' SortOrder 2 is display index 1; after removal, inserting at index 2 places it
                ' just after its old neighbour.
                Dim temp As C1.Win.C1TrueDBGrid.C1DisplayColumn = .DisplayColumns(oldPosition - 1)
                .DisplayColumns.RemoveAt(oldPosition - 1)
                .DisplayColumns.Insert(oldPosition, temp)
            End With
        Else
            MsgBox("You must first select a column.  You can select a column using the Columns Menu or by clicking on a column header on the grid.", vbOKOnly, "Select a Column")
        End If
    End Sub

    ''' <summary>
    ''' Replaces the draft definition rows for this grid with a copy of the production grid, its
    ''' splits and its active and inactive columns, plus a default column order. It then closes the
    ''' form, because the loaded definitions no longer match the draft.
    ''' </summary>
    Private Sub ResetToCurrentProductionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResetToCurrentProductionToolStripMenuItem.Click
        If Not EnsureIStillHaveLock(Me.Name) Then
            MsgBox("You have lost your lock on the Event Grid Designer feature (most likely because a system administrator overrode your lock)." & vbCrLf & vbCrLf & _
                         "Your changes cannot be saved.  In order to save please log out and try again.", vbOKOnly, "Error")
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If

        If MsgBox("Are you sure you want to reset the draft grid to its current production layout?  This cannot be undone and your current draft grid will be destroyed.", vbYesNo, "WARNING") = MsgBoxResult.Yes Then

            Dim strGridTable As String = CType(currentGridDef.FieldStr("TableName"), String)
            ' The cached definitions are cleared before the lookup below.
            FlowsheetGridDefinitions.ClearDefinitions()

            If Not FlowsheetGridDefinitions.gridDefinitions.ContainsKey(strGridTable) Then
                MsgBox("This grid does not yet exist in production")
                Exit Sub 'Should never happen
            End If

            Dim ProductionGridDef As mdlGridDefinition = FlowsheetGridDefinitions.gridDefinitions(strGridTable)

            ' The reset is refused when comments are on and production has no active column from
            ' the comments table, so the copied draft keeps at least one such column.
            If EventType.FieldBool("AllowComments") Then
                'Make sure that if they are using comments that there are columns from that table in this gridDef....if not throw this back at them and send them into the setup screen.
                Dim foundColFromCommentTable As Boolean = False
                For Each col As mdlGridColumnDefinition In ProductionGridDef.ColumnDefinitionsCurrentlyActive
                    If col.DBTableName.ToLower = EventType.FieldStr("StoreComments").ToLower Then
                        foundColFromCommentTable = True
                        Exit For
                    End If
                Next

                If Not foundColFromCommentTable Then
                    Dim TabCaption As String = FlowsheetTabDefinitions.TabDefinitions(EventType.FieldStr("StoreComments")).FieldStr("Caption")
                    MsgBox("This event type is currently configured to store comments on '" & TabCaption & "' and the production version does not have any columns from that flowsheet.  You must have at least one column from that flowsheet in order to store comments on it.", vbOKOnly, "Not Allowed")
                    Exit Sub
                End If
            End If


            'Since this is a MOVE, lets delete all relevant code from the previous draft codes
            Dim MstDraft As New mstGridDefinition(True)   'Never load draft table in the same MST that you are using to move to production in, otherwise you could try to move something in production, deleting it from draft, but then it will re-add automatically
            Dim tx As IDbTransaction = ICLADO.CnBeginTransaction()

            'Since we are changing names, we want rid of the columns, splits and grids with the same name.  So blow them away all from draft First, then we will use the autocommit capability of mst's to automatically create new defs with the new name
            ICLADO.ExecNonQuery("DELETE FROM GridDefinitionsDRAFT WHERE TableName = " & SQLStr(strGridTable), tx, "")
            ' Split and column rows are deleted by GridTable and the grid row by TableName, all
            ' inside the same transaction.
            ICLADO.ExecNonQuery("DELETE FROM GridSplitDefinitionsDRAFT WHERE GridTable = " & SQLStr(strGridTable), tx, "")
            ICLADO.ExecNonQuery("DELETE FROM GridColumnDefinitionsDRAFT WHERE GridTable = " & SQLStr(strGridTable), tx, "")

            Dim daGridDefs As Common.DbDataAdapter = Nothing
            Dim daSplitDefs As Common.DbDataAdapter = Nothing
            Dim daColumnDefs As Common.DbDataAdapter = Nothing
            ' Each adapter is made within the transaction and later given to the new split or
            ' column collections, so the copied rows are written through it.
            ICLADO.CreateDaAndFillDs(daGridDefs, "SELECT * FROM GridDefinitionsDRAFT WHERE GridID = -999", GenericADO.DaCommands.dacAll, True, New DataTable, tx, False)
            ICLADO.CreateDaAndFillDs(daSplitDefs, "SELECT * FROM GridSplitDefinitionsDRAFT WHERE GridID = -999", GenericADO.DaCommands.dacAll, True, New DataTable, tx, False)
            ICLADO.CreateDaAndFillDs(daColumnDefs, "SELECT * FROM GridColumnDefinitionsDRAFT WHERE GridID = -999", GenericADO.DaCommands.dacAll, True, New DataTable, tx, False)

            Dim gridDef As mdlGridDefinition = MstDraft.NewEntry()  'make the new one

            'And WE're off! Time to create all new defs under the Draft Tables
            'GridDef
            gridDef.Splits = New mstGridSplitDefinition(daSplitDefs, True)
            ' The production grid's fields are copied onto the new draft entry after its split
            ' collection is attached to daSplitDefs. This way the splits created below are added through
            ' that adapter.
            ProductionGridDef.CopyTo(gridDef)

            For Each ProductionSplitDef As mdlGridSplitDefinition In ProductionGridDef.Splits
                'SplitDef
                Dim splitDef As mdlGridSplitDefinition = gridDef.CreateSplit
                splitDef.Columns = New mstGridColumnDefinition(daColumnDefs, True)
                ' GridID and SplitID are left out of the copy so each new split and column keeps
                ' the keys of its new draft parent.
                ProductionSplitDef.CopyTo(splitDef, New String() {"GridID", "SplitID"})
                For Each ProductionColumndef As mdlGridColumnDefinition In ProductionSplitDef.Columns
                    'ColumnDef
                    Dim columnDef As mdlGridColumnDefinition = splitDef.CreateColumn()
                    ProductionColumndef.CopyTo(columnDef, New String() {"GridID", "SplitID"})
                Next
            Next

            gridDef.FieldInt("TabID") = 0 'blow away TabID from the Event Types Tab. This is never done nullable

            ' Copying the production timestamps keeps the "last moved" label the same after the
            ' reset.
            gridDef.FieldStr("LastMovedToProductionBy") = ProductionGridDef.FieldStr("LastMovedToProductionBy")
            gridDef.FieldDate("LastMovedToProductionOn") = ProductionGridDef.FieldDate("LastMovedToProductionOn")
            gridDef.Commit()

            'Inactives
            Dim strSQL As String = "SELECT * FROM GridColumnDefinitionsDRAFT WHERE GridID = -999 AND SplitID = -1 ORDER BY SortOrder"
            ' Inactive columns are copied into their own collection, and each one is given the new
            ' grid's GridID before its commit.
            gridDef.ColumnDefinitionsCurrentlyInactive = New mstGridColumnDefinition(strSQL, True)
            For Each ProductionColumndef As mdlGridColumnDefinition In ProductionGridDef.ColumnDefinitionsCurrentlyInactive
                'ColumnDef
                Dim columnDef As mdlGridColumnDefinition = gridDef.ColumnDefinitionsCurrentlyInactive.NewEntry()
                ProductionColumndef.CopyTo(columnDef, New String() {"GridID"})
                columnDef.FieldInt("GridID") = gridDef.FieldInt("GridID")
                columnDef.Commit()
            Next

            'Column Order Default
            Dim CurrentColOrder As String = ""
            ' The default order is built by passing each active column's DB name through CCM with
            ' a comma separator.
            For Each col As mdlGridColumnDefinition In gridDef.ColumnDefinitionsCurrentlyActive
                CurrentColOrder = CCM(CurrentColOrder, col.DBColumnname, ",")
            Next

            Dim ColOrderDef As mdlColumnOrder = (New mstColumnOrder(False)).NewEntry
            ColOrderDef.Item("GridTable") = gridDef.FieldStr("TableName")
            ColOrderDef.Item("OrderType") = ColumnOrderType.Default
            ColOrderDef.Item("ColOrder") = CurrentColOrder
            ' The default column order row is stored with a fixed UpdatedBy value.
            ColOrderDef.Item("UpdatedBy") = "garvefen"
            ColOrderDef.Commit()

            tx.Commit()
            MsgBox("In order to complete resetting the grid this screen must close.", vbOKOnly, "Closing")
            ' The form closes straight after the commit, so the user reopens the designer to see
            ' the reset draft.
            Me.Close()
        End If
    End Sub

#End Region

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        NNMMisc.ShowNNMHelp(Me, "Nursing_Flowsheet_Event_Grid_Setup.htm")
    End Sub

    ''' <summary>
    ''' The definition's grid reference is held across the preview dialog and put back afterwards,
    ''' so it again points at the designer's grid. ZoomFactor is set to 1 both before and after the
    ''' preview.
    ''' </summary>
    Private Sub PreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewToolStripMenuItem.Click
        Dim previewGrid As FlowsheetGrid = currentGridDef.Grid
        Dim frm As New frmGridPreview(currentGridDef)
        CurrentUser.ZoomFactor = 1
        frm.ShowDialog()
        frm.Dispose()
        currentGridDef.Grid = previewGrid
        CurrentUser.ZoomFactor = 1
    End Sub
End Class
End Namespace
