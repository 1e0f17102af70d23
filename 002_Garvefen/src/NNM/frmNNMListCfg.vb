' Shows one configurable list in a grid so a user can view and edit it. The list object supplies
' the data, field definitions, permissions, validation and persistence. Constructors only store
' the connection, application, table name, where clause and table modifier; the Load handler
' builds the list from them, applies the user's security level and lays out the grid, so every
' member that touches List needs Load to have run first. Edits stay in the bound DataView until
' UpdateEntry validates and commits the current row. Row changes, Enter, clicks below the rows,
' New, Close, Import, Export and drags all call it first, and it can stop them. Rows can be
' reordered by drag and drop through a numeric sort field, and dropdown columns translate, filter
' and check their values against their source views.
Namespace NNM
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class frmNNMListCfg
    Inherits frmNNMCfgBase


    ''' <summary>
    ''' Created in the Load handler from the stored constructor values; it stays Nothing before
    ''' then, so every property and handler that reads List assumes Load has already run.
    ''' </summary>
    Private _list As clsListBase
    Private _cn As IDbConnection
    Private _application As GarvefenAppsEnum
    Private _tableName As String
    ''' <summary>
    ''' Passed to clsListBase.CreateList on Load, so setting it after the form has loaded has no
    ''' effect on the rows shown.
    ''' </summary>
    Private _WhereClause As String
    ''' <summary>
    ''' Copied onto the list on Load only when it is non-empty, so Nothing and an empty string both
    ''' leave the list's own modifier alone.
    ''' </summary>
    Private _TableModifier As String

    ''' <summary>
    ''' Pixel widths for date and time columns that have no explicit ColumnWidth; InitializeGrdList
    ''' adds them together with the measured header width.
    ''' </summary>
    Private Const DateWidth As Integer = 58
    Private Const TimeSecondsWidth As Integer = 16
    Private Const TimeAMPMWidth As Integer = 16
    Private Const ExtraWidth As Integer = 2
    Private Const SpaceWidth As Integer = 6

#Region "Constructors"
    ''' <summary>
    ''' Passes an empty string to the base constructor and then only stores its arguments; no
    ''' database work happens until the Load event.
    ''' </summary>
    Public Sub New(ByVal Cn As IDbConnection, ByVal AppDb As GarvefenAppsEnum, ByVal TableName As String)

        MyBase.New("")

        InitializeComponent()

        _cn = Cn
        _application = AppDb
        _tableName = TableName

    End Sub

    ''' <summary>
    ''' Chains to the three-argument constructor, then sets the filter that Load hands to
    ''' CreateList.
    ''' </summary>
    Public Sub New(ByVal Cn As IDbConnection, ByVal AppDb As GarvefenAppsEnum, ByVal TableName As String, ByVal WhereClause As String)

        Me.new(Cn, appDb, TableName)

        Me.WhereClause = WhereClause

    End Sub

    ''' <summary>
    ''' Chains through both shorter constructors, so connection, table and where clause are set
    ''' before the modifier is stored.
    ''' </summary>
    Public Sub New(ByVal Cn As IDbConnection, ByVal AppDb As GarvefenAppsEnum, ByVal TableName As String, ByVal WhereClause As String, ByVal tableModifier As String)

        Me.new(Cn, AppDb, TableName, WhereClause)
        Me.TableModifier = tableModifier

    End Sub
#End Region

#Region "Properties"
    Protected Overridable ReadOnly Property Connection() As IDbConnection
        Get
            Return _cn
        End Get
    End Property

    Protected Overridable ReadOnly Property ApplicationDb() As GarvefenAppsEnum
        Get
            Return _application
        End Get
    End Property

    Protected ReadOnly Property TableName() As String
        Get
            Return _tableName
        End Get
    End Property

    Protected Overridable ReadOnly Property DataView() As DataView
        Get
            Return List.DataView
        End Get
    End Property

    Protected ReadOnly Property List() As clsListBase
        Get
            Return _list
        End Get
    End Property

    ''' <summary>
    ''' Treats the grid Bookmark as an index into List.DataView, which holds because the grid is
    ''' bound to that view; a negative bookmark means there is no current row and gives Nothing.
    ''' </summary>
    Protected ReadOnly Property SelectedRow() As DataRow
        Get
            If grdList.Bookmark >= 0 Then
                Return List.DataView.Item(grdList.Bookmark).Row
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public Property WhereClause() As String
        Get
            Return _WhereClause
        End Get
        Set(value As String)
            _WhereClause = value
        End Set
    End Property


    Public Property TableModifier() As String
        Get
            Return _TableModifier
        End Get
        Set(value As String)
            _TableModifier = value
        End Set
    End Property

#End Region

#Region "Form Events"
    ''' <summary>
    ''' Builds the list, derives the security level from the list's PermissionID, sets both captions
    ''' to the list name, then configures the grid and buttons for that level; the grid is laid out
    ''' only for read-only and full access.
    ''' </summary>
    Private Sub frmNNMListCfg_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try

            ' Filters the list for the current user's MedicalStaffID and applies any where clause
            ' given to the constructor.
            _list = clsListBase.CreateList(Connection, ApplicationDb, NNMGlobals.CurrentUser.MedicalStaffID, TableName, WhereClause)
            If Not String.IsNullOrEmpty(TableModifier) Then
                _list.TableModifier = TableModifier
            End If

            Me.ResetSecurityLevel(List.PermissionID)

            Me.lblHeader.Text = List.ListName
            Me.Text = List.ListName

            SetNNMFormTitle(Me)

            Select Case SecurityLevel
                Case UserRoles.NNMPrivilegeSecuirtyLevel.NoAccessLevel
                    Me.SetReadOnlyMode()
                    MsgBox("You are not authorized to configure the " & List.ListName & " list." & vbNewLine & vbNewLine _
                            & "Please contact your administrator for assistance.", MsgBoxStyle.Critical, "No Access")
                    ' A user with no access is told why and the form closes; the grid is never
                    ' bound for this case.
                    Me.Close()

                Case UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel
                    Me.InitializeGrdList()
                    Me.SetReadOnlyMode()

                Case UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel
                    Me.InitializeGrdList()
                    Me.SetFullAccessMode()

            End Select

            Me.SetRowButtons()

            'grid on form is sizing exactly to columns so check incase margin need to be adjusted.
            Dim offset As Integer = Me.Width - Me.ClientSize.Width
            ' Grows the form to fit the grid plus equal margins plus the border and title size,
            ' never below 600 pixels. For example, a grid 700 wide at Left 12 with a 16-pixel
            ' offset gives 700 + 24 + 16 = 740. The next line then centres the grid in the client
            ' area.
            Me.Width = Math.Max(Me.grdList.Width + (Me.grdList.Left * 2) + offset, 600)
            ' Ensure that the grid is in the client rectangle
            grdList.Left = (ClientRectangle.Width - grdList.Width) / 2

            Me.CenterToParent()

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
#End Region

#Region "Form Load Functions"
    ''' <summary>
    ''' The grid stays enabled so rows can be scrolled and read, but AllowUpdate off blocks cell
    ''' edits; New, Delete, Import and Export are all disabled.
    ''' </summary>
    Private Sub SetReadOnlyMode()
        Me.cmdNew.Enabled = False
        Me.cmdDelete.Enabled = False
        Me.cmdImport.Enabled = False
        Me.cmdExport.Enabled = False
        Me.grdList.Enabled = True
        Me.grdList.AllowUpdate = False
        Me.cmdClose.Enabled = True
    End Sub

    ''' <summary>
    ''' Enables every control first and then narrows Import, Export, New and Delete to what the list
    ''' permits, so a list flag always wins over the blanket enable.
    ''' </summary>
    Private Sub SetFullAccessMode()

        For Each ctl As Control In Me.Controls
            ctl.Enabled = True
        Next

        Me.cmdImport.Enabled = List.AllowImportExport
        Me.cmdExport.Enabled = List.AllowImportExport

        Me.cmdNew.Enabled = List.AllowAdd
        Me.cmdDelete.Enabled = List.AllowDelete

        Me.grdList.AllowUpdate = True

    End Sub

    ''' <summary>
    ''' Re-run after every command because the row count and security decide the buttons. Delete
    ''' needs at least one row, full access and AllowDelete; Print needs only one row.
    ''' </summary>
    Private Sub SetRowButtons()

        If (List.DataView.Count = 0) Or (Me.SecurityLevel <> UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel) Then
            cmdDelete.Enabled = False
        Else
            cmdDelete.Enabled = List.AllowDelete
        End If

        cmdPrint.Enabled = (List.DataView.Count > 0)

    End Sub

    ''' <summary>
    ''' Binds the grid to the list's view, reorders columns, then styles each visible field by its
    ''' data type. It sizes the grid from the resulting column widths and row count, and sets drag,
    ''' sort and validation handlers.
    ''' </summary>
    Private Sub InitializeGrdList()

        Me.grdList.SetDataBinding(Me.DataView, "")
        ' Must follow SetDataBinding, because the display columns it moves exist only once the
        ' grid is bound.
        SetColumnOrder()

        Dim width As Integer = 0

        ' Used only to measure header text for date columns; disposed once the column loop ends.
        Dim g As Graphics = grdList.CreateGraphics()
        ' Draw grid
        For Each fDef As clsListFieldDefinition In List.FieldDefinitions.Values
            Dim dispCol As C1.Win.C1TrueDBGrid.C1DisplayColumn = grdList.Splits(0).DisplayColumns(fDef.FieldName)
            Dim dataCol As C1.Win.C1TrueDBGrid.C1DataColumn = grdList.Columns(fDef.FieldName)
            Dim DType As Type = fDef.DataColumn.DataType

            ' Hidden fields are not sized and add nothing to the grid width total.
            If Not fDef.IsVisible Then
                dispCol.Visible = False
                dispCol.AllowSizing = False
            Else
                dispCol.Locked = fDef.IsLocked
                dataCol.Caption = fDef.Caption

                dispCol.HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                dispCol.Style.Trimming = StringTrimming.EllipsisCharacter
                'Align column data based on type
                If DType Is GetType(String) Then
                    ' Limits typing to the smaller of the database column length and the field
                    ' definition's character limit.
                    dataCol.DataWidth = Math.Min(fDef.DataColumn.MaxLength, fDef.MaxCharLen)
                    If fDef.ColumnWidth > 0 Then
                        dispCol.Width = fDef.ColumnWidth
                    Else
                        dispCol.AutoSize()
                    End If

                    ' String fields with a DropDownSource get a dropdown. Its Tag dictionary
                    ' records the target field and whether the user clicked a row, which the open,
                    ' mouse-down and close handlers share.
                    If fDef.DropDownSource IsNot Nothing Then
                        Dim dropDown As New C1.Win.C1TrueDBGrid.C1TrueDBDropdown
                        ' With different display and value members (compared ignoring case), the
                        ' value column is hidden and ValueTranslate makes the grid show display
                        ' text for the stored value. When they are the same, a single column
                        ' serves as both.
                        If fDef.DropDownDisplayMember.ToLower <> fDef.DropDownValueMember.ToLower Then
                            dropDown.Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn(fDef.DropDownDisplayMember, fDef.DropDownDisplayMember, GetType(String)))
                            dropDown.Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn(fDef.DropDownValueMember, fDef.DropDownValueMember, GetType(String)))
                            dropDown.DisplayColumns(fDef.DropDownDisplayMember).Visible = True
                            dropDown.DisplayColumns(fDef.DropDownValueMember).Visible = False
                            dropDown.ValueMember = fDef.DropDownValueMember
                            dropDown.DisplayMember = fDef.DropDownDisplayMember
                            dropDown.ColumnHeaders = False
                            dropDown.ValueTranslate = True
                        Else
                            dropDown.Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn(fDef.DropDownDisplayMember, fDef.DropDownDisplayMember, GetType(String)))
                            dropDown.DisplayColumns(fDef.DropDownDisplayMember).Visible = True
                            dropDown.ValueMember = fDef.DropDownDisplayMember
                            dropDown.DisplayMember = fDef.DropDownDisplayMember
                            dropDown.ColumnHeaders = False
                        End If
                        dropDown.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.None
                        dropDown.SetDataBinding(fDef.DropDownSource, "", True)
                        Dim custTag As New Dictionary(Of String, Object)
                        custTag("FieldName") = fDef.FieldName
                        custTag("RowSelected") = False
                        dropDown.Tag = custTag
                        dataCol.DropDown = dropDown
                        dispCol.AutoDropDown = True
                        AddHandler dropDown.DropDownClose, AddressOf DropdownClosed
                        AddHandler dropDown.DropDownOpen, AddressOf DropdownOpened
                        AddHandler dropDown.MouseDown, AddressOf DropDownMouseDown
                    End If

                ElseIf DType Is GetType(Single) Or DType Is GetType(Double) Or DType Is GetType(Byte) Or DType Is GetType(Short) Or DType Is GetType(Integer) Or DType Is GetType(Long) Then
                    ' Numeric columns are right-aligned and edited with a numeric text box that
                    ' uses the field's decimal places and has no spinner.
                    dispCol.Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far


                    Dim txtNum As New ISONumericTextBox
                    txtNum.ShowSpinnerButtons = False
                    txtNum.BackColor = Color.White
                    txtNum.DecimalPlaces = fDef.DecimalPlaces
                    dataCol.Editor = txtNum
                    If fDef.ColumnWidth > 0 Then
                        dispCol.Width = fDef.ColumnWidth
                    Else
                        dispCol.AutoSize()
                    End If

                ElseIf dType Is GetType(Boolean) Then
                    dispCol.Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

                    ' Boolean columns show a checkbox through value translation, so no text width
                    ' is reserved.
                    dataCol.DataWidth = 0
                    dataCol.ValueItems.Translate = True
                    dataCol.ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.CheckBox

                    If fDef.ColumnWidth > 0 Then
                        dispCol.Width = fDef.ColumnWidth
                    Else
                        dispCol.AutoSize()
                    End If

                ElseIf dType Is GetType(DateTime) Then

                    dispCol.Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                    ' 19 characters is a 10-character date, a space and an 8-character time with
                    ' seconds, the longest format built below.
                    dataCol.DataWidth = 19

                    ' The "updatedon" field always gets date plus 24-hour time with seconds,
                    ' whatever its definition flags say. Other date fields build their format from
                    ' the IsTimeOnly, IsDateOnly, ShowTimeSeconds and ShowTimeAMPM flags.
                    If fDef.FieldName.ToLower = "updatedon" Then
                        dataCol.NumberFormat = "M/d/yy HH:mm:ss"
                    Else
                        'show only case
                        dataCol.NumberFormat = CC(IfStr(Not fDef.IsTimeOnly, "M/d/yyyy"), _
                                                                   IfStr(Not fDef.IsDateOnly, CC(IfStr(fDef.ShowTimeSeconds, "HH:mm:ss", "HH:mm"), IfStr(fDef.ShowTimeAMPM, "tt", ""))))
                    End If

                    'width case.  headers are broken into words, so may be longer than max actually displayed
                    If fDef.ColumnWidth > 0 Then
                        ' An explicit ColumnWidth from the field definition overrides every
                        ' computed date width below.
                        dispCol.Width = fDef.ColumnWidth
                    Else
                        Dim headerSize As SizeF = g.MeasureString(dataCol.Caption, grdList.Font)
                        If Not fDef.IsDateOnly And Not fDef.IsTimeOnly Then
                            If fDef.ShowTimeSeconds Then
                                ' Date plus time with seconds: at least 58 + 36 + 16 + 2*6 + 2 = 124
                                ' pixels, or header width + 2 if wider. AM/PM adds 6 + 16 = 22.
                                dispCol.Width = Math.Max((DateWidth + 36 + TimeSecondsWidth + (2 * SpaceWidth) + ExtraWidth), headerSize.Width + ExtraWidth)
                            Else
                                ' Date plus time without seconds is at least 58 + 36 + 12 + 2 =
                                ' 108 pixels, or the header width + 2 if that is larger.
                                dispCol.Width = Math.Max((DateWidth + 36 + (2 * SpaceWidth) + ExtraWidth), headerSize.Width + ExtraWidth)
                            End If

                            If fDef.ShowTimeAMPM Then
                                ' AM/PM widens the column after the maximum is taken, so a
                                ' 108-pixel column becomes 130 even if the header width decided
                                ' the base.
                                dispCol.Width += (SpaceWidth + TimeAMPMWidth)
                            End If

                        ElseIf fDef.IsDateOnly Then
                            ' Date only is at least 58 pixels, or header width + 2.
                            dispCol.Width = Math.Max(DateWidth, headerSize.Width + ExtraWidth)
                        Else
                            If fDef.ShowTimeSeconds Then
                                ' Time only is at least 44 + 16 = 60 pixels with seconds and 44
                                ' without, and AM/PM then adds 22.
                                dispCol.Width = Math.Max((44 + TimeSecondsWidth), headerSize.Width + ExtraWidth)
                            Else
                                dispCol.Width = Math.Max(44, headerSize.Width + ExtraWidth)
                            End If
                            If fDef.ShowTimeAMPM Then
                                dispCol.Width += (SpaceWidth + TimeAMPMWidth)
                            End If

                        End If

                    End If

                End If

                ' Each visible column adds one pixel beyond its width to the running total.
                width += dispCol.Width + 1
            End If
        Next fDef
        g.Dispose()
        'set size
        width += grdList.RecordSelectorWidth + 1
        width += SystemInformation.VerticalScrollBarWidth + 1
        ' Total width adds the record selector and vertical scroll bar, each plus one pixel, and
        ' is capped at 950 pixels.
        grdList.Width = Math.Min(width, 950)

        Dim height As Integer = grdList.Splits(0).ColumnCaptionHeight

        ' Height is the caption row plus one row height per record plus six spare rows. For
        ' example, a 20-pixel caption, 18-pixel rows and 10 records give 20 + 180 + 108 = 308.
        height += grdList.RowCount * grdList.RowHeight
        '5 = Buffer - scroll bar appears if fewer than 6 lines
        height += (5 + 1) * grdList.RowHeight

        ' When that is below the grid's current height the grid shrinks and the form shrinks by
        ' 512 minus the new height. In the example the form loses 204 pixels; otherwise the grid
        ' is fixed at 512.
        If height < grdList.Height Then
            grdList.Height = height
            Me.Height = Me.Height - (512 - grdList.Height)
        Else
            grdList.Height = 512
        End If
        ' Only full access may drag rows. Sorting is off whenever the list supports drag and drop,
        ' because the row order then comes from the sort field and a column sort would hide it.
        If SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            grdList.AllowDrag = List.CanDragAndDrop
            grdList.AllowDrop = List.CanDragAndDrop
        End If
        grdList.AllowSort = Not List.CanDragAndDrop

        ' RowColChange already has a Handles-bound handler, so both GridRowColChange and
        ' grdList_RowColChange run on every cell move.
        AddHandler grdList.RowColChange, AddressOf GridRowColChange
        AddHandler grdList.BeforeColUpdate, AddressOf BeforeColUpdate
    End Sub

#End Region

#Region "List Events"
    ''' <summary>
    ''' Moves each named column to the position of its name in ColumnOrder, one at a time. With
    ''' columns A, B, C and order B, A: B is taken from index 1 and inserted at 0, giving B, A, C,
    ''' and then A is already at 1. Columns not named keep their relative order after the named
    ''' ones.
    ''' </summary>
    Private Sub SetColumnOrder()
        If List.ColumnOrder Is Nothing OrElse List.ColumnOrder.Count() <= 0 Then Return
        Dim k As Integer = 0

        For z As Integer = 0 To List.ColumnOrder.Count() - 1
            k = FindColumnIndex(List.ColumnOrder(z))
            Dim cp As C1.Win.C1TrueDBGrid.C1DisplayColumn = grdList.Splits(0).DisplayColumns(k)
            grdList.Splits(0).DisplayColumns.RemoveAt(k)
            grdList.Splits(0).DisplayColumns.Insert(z, cp)
        Next
    End Sub

    Private Sub List_DataTableCleared(ByVal Sender As Object, ByVal e As DataTableClearEventArgs)
        grdList.SelectedRows.Clear()
    End Sub

#End Region

#Region "C1TrueDBGrid Events"
    ''' <summary>
    ''' Selects the current row again after a sort, so the highlight follows the record rather than
    ''' the old position.
    ''' </summary>
    Private Sub grdList_AfterSort(sender As Object, e As C1.Win.C1TrueDBGrid.FilterEventArgs) Handles grdList.AfterSort
        grdList.SelectedRows.Clear()
        grdList.SelectedRows.Add(grdList.Bookmark)
    End Sub
    ''' <summary>
    ''' Moving within the same row does nothing. Leaving a row first commits it, and a failed commit
    ''' cancels the move so the user stays on the row that needs fixing.
    ''' </summary>
    Private Sub grdList_BeforeRowColChange(sender As Object, e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdList.BeforeRowColChange
        If grdList.DestinationRow = grdList.Row Then Return

        If Not UpdateEntry() Then
            e.Cancel = True
            Return
        End If
    End Sub

    ''' <summary>
    ''' Escape discards the uncommitted changes of the current DataRow; Enter commits the row
    ''' through the same validation as a row change.
    ''' </summary>
    Private Sub grdList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdList.KeyDown
        If e.KeyCode = Keys.Escape Then
            If Me.SelectedRow IsNot Nothing Then
                Me.SelectedRow.RejectChanges()
            End If
        End If

        If e.KeyCode = Keys.Enter Then
            UpdateEntry()
        End If

    End Sub

    Private Sub grdList_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdList.MouseClick
        Try

            ' A click below the last row, where no row is hit, commits the pending row.
            If grdList.RowContaining(e.Location.Y) < 0 Then
                Me.UpdateEntry()
                Return
            End If


        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub grdList_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles grdList.RowColChange
        ' Sends an F2 keystroke after every row or column change, the usual key to begin editing
        ' the current cell.
        SendKeys.Send("{F2}")
    End Sub

    Private Sub grdList_BeforeColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles grdList.BeforeColEdit
        ' For rows already saved, fields listed in DisallowEdits cannot be edited; a newly added
        ' row may still set them.
        If Me.SelectedRow IsNot Nothing AndAlso Me.SelectedRow.RowState <> DataRowState.Added Then
            If List.DisallowEdits.Contains(e.Column.DataColumn.DataField) Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Drag start point and row index. Point.Empty and -1 mean no drag is armed, which MouseMove,
    ''' DragOver and DragDrop all check.
    ''' </summary>
    Private _ptStartDrag As Point
    Private _dragRow As Integer

    ''' <summary>
    ''' Returns all drag state to idle; called when the mouse enters the grid, on mouse up, after a
    ''' drop and whenever a pre-drag commit fails.
    ''' </summary>
    Private Sub ResetDragDrop()
        _ptStartDrag = Point.Empty
        _dragRow = -1
        droppedOnRow = -1
        _dragInProgress = False
    End Sub

    ''' <summary>
    ''' Arms a possible drag only on lists that allow drag and drop and only when the press lands on
    ''' a data row.
    ''' </summary>
    Private Sub grdList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdList.MouseDown
        If ((Not List.CanDragAndDrop)) Then Return

        _ptStartDrag = Point.Empty
        _dragRow = -1

        Dim col As Integer
        Dim row As Integer
        If grdList.CellContaining(e.X, e.Y, row, col) AndAlso row >= 0 Then
            ' Make sure that the clicked row is the selected row, so we never drag
            ' a record that isn't selected.

            If row <> grdList.Row And Me.SelectedRow IsNot Nothing Then
                ' Clicking a row other than the current one first pushes the edit into the current
                ' row and commits it. If the commit fails the drag is cancelled and the selection
                ' stays put.
                grdList.UpdateData()
                Me.SelectedRow.EndEdit()
                If Not UpdateEntry() Then
                    ResetDragDrop()
                    Return
                End If

                grdList.Row = row
            End If

            _ptStartDrag = New Point(e.X, e.Y)
            _dragRow = row
            _dragInProgress = False
        End If
    End Sub

    Private Sub grdList_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles grdList.MouseEnter
        ResetDragDrop()
    End Sub

    Private Sub grdList_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdList.MouseMove
        ' A drag starts only when the cursor leaves a 4-by-4 pixel square around the press point,
        ' so a slight jitter during a click does not start one. _dragInProgress stops it from
        ' starting a second time.
        If Not _ptStartDrag.IsEmpty And Not _dragInProgress Then
            Dim rc As New Rectangle(_ptStartDrag, Size.Empty)
            rc.Inflate(2, 2)
            If Not rc.Contains(e.X, e.Y) Then
                ' The dragged row is committed before the drag, so the drop handler works on saved
                ' values; a failed commit aborts the drag.
                grdList.UpdateData()
                SelectedRow.EndEdit()
                If Not UpdateEntry() Then
                    ResetDragDrop()
                    Return
                End If

                grdList.EditActive = False
                grdList.SelectedRows.Clear()
                grdList.SelectedRows.Add(_dragRow)

                Dim transferRow As DataRow = Me.SelectedRow

                _dragInProgress = True
                ' DoDragDrop does not return until the drop ends, and the dragged row also stays
                ' the grid's selected row, which is what the drop handler reads.
                grdList.DoDragDrop(transferRow, DragDropEffects.Copy)
            End If
        End If
    End Sub

    Private Sub grdList_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdList.MouseUp
        ResetDragDrop()
    End Sub

    ''' <summary>
    ''' Target row index set by DragOver; -1 when no row is under the cursor.
    ''' </summary>
    Dim droppedOnRow As Integer = -1
    Private _dragInProgress As Boolean = False

    Private Sub grdList_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdList.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub grdList_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdList.DragOver
        ' Ignores drags that did not start with a press in this grid.
        If _ptStartDrag = Point.Empty Then Return

        Dim pt As Point = grdList.PointToClient(New Point(e.X, e.Y))
        droppedOnRow = grdList.RowContaining(pt.Y)

        ' With no row under the cursor, a point in the top 30 pixels counts as dropping before the
        ' first row. Anywhere else counts as after the last row, shown as the row count.
        If droppedOnRow = -1 AndAlso pt.Y < 30 Then
            droppedOnRow = 0
            Return
        ElseIf droppedOnRow = -1 Then
            droppedOnRow = List.DataView.Count
            Return
        End If
    End Sub

    ''' <summary>
    ''' Renumbers the sort field 1..n in view order, shifts the rows between the old and new
    ''' positions by one and gives the dragged row the target number. It then saves, reloads and
    ''' selects the moved row.
    ''' </summary>
    Private Sub grdList_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdList.DragDrop
        Dim draggedItem As DataRow = Me.SelectedRow

        If _ptStartDrag = Point.Empty OrElse draggedItem Is Nothing Then
            ResetDragDrop()
            Return
        End If

        ' The sort field is 1-based while grid rows are 0-based, so dropping on row 2 targets
        ' position 3.
        Dim sortOrder As Integer = droppedOnRow + 1
        Dim dv As DataView = Me.List.DataView

        Dim i As Integer = 1
        For Each dr As DataRowView In dv
            dr.Item(List.DragAndDropSortFName) = i
            i += 1
        Next

        ' Read after the renumbering, so this is the dragged row's current 1-based position, not
        ' its stored value.
        Dim fromSortOrder As Integer = DbInt(draggedItem.Item(List.DragAndDropSortFName))

        ' A drop past the end gives a count-based target one too high (count + 1), so it is
        ' clamped to the last position.
        If droppedOnRow = -1 OrElse droppedOnRow >= dv.Count() Then
            'auto-validated into last position
            sortOrder = dv.Count()
        End If
        ' Example with five rows: dragging position 2 onto row 4 gives a target of 5. Positions 3,
        ' 4 and 5 become 2, 3 and 4, and the dragged row becomes 5.
        If fromSortOrder < sortOrder Then
            'move up
            For Each dr As DataRowView In dv
                If DbInt(dr.Item(List.DragAndDropSortFName)) <= sortOrder AndAlso DbInt(dr.Item(List.DragAndDropSortFName)) > fromSortOrder Then
                    dr.Item(List.DragAndDropSortFName) = DbInt(dr.Item(List.DragAndDropSortFName)) - 1
                End If
            Next
            draggedItem.Item(List.DragAndDropSortFName) = sortOrder
            draggedItem.EndEdit()
        Else
            'move down
            For Each dr As DataRowView In dv
                ' Example: dragging position 4 onto row 0 gives a target of 1. Positions 1, 2 and
                ' 3 become 2, 3 and 4, and the dragged row becomes 1.
                If DbInt(dr.Item(List.DragAndDropSortFName)) >= sortOrder AndAlso DbInt(dr.Item(List.DragAndDropSortFName)) < fromSortOrder Then
                    dr.Item(List.DragAndDropSortFName) = DbInt(dr.Item(List.DragAndDropSortFName)) + 1
                End If
            Next
            draggedItem.Item(List.DragAndDropSortFName) = sortOrder
            draggedItem.EndEdit()
        End If
        ' Saves the renumbered table and reloads it, so the view order matches the new numbers
        ' before the moved row (index target - 1) is selected.
        Me.List.SaveFullDataTableForSorting()
        Me.List.RefillList()
        grdList.Row = sortOrder - 1
        grdList.EditActive = False
        grdList.SelectedRows.Clear()
        grdList.SelectedRows.Add(sortOrder - 1)

        ResetDragDrop()
    End Sub

#End Region

#Region "Grid Helper Functions"
    ''' <summary>
    ''' Searches the display columns in their current order, comparing DataField ignoring case, so
    ''' the index stays valid after SetColumnOrder moves columns. A missing name is reported through
    ''' GenericErrorPrompt and the function then returns 0.
    ''' </summary>
    Private Function FindColumnIndex(ByVal ColName As String) As Integer
        Try
            Dim found As Boolean = False

            Dim i As Integer
            For i = 0 To Me.grdList.Columns.Count - 1
                If String.Compare(Me.grdList.Splits(0).DisplayColumns(i).DataColumn.DataField, ColName, True) = 0 Then
                    found = True
                    Exit For
                End If
            Next i

            If Not found Then Throw New Exception("Could not find column: " & ColName & ". This should not have happened. Please contact Garvefen for support.")

            Return i
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try

    End Function

    ''' <summary>
    ''' Finds a DataRow by reference in the list's view and gives its grid index; a row not in the
    ''' view, for example one filtered out, gives 0.
    ''' </summary>
    Private Function FindGrdRowIndex(ByVal dr As DataRow) As Integer
        Try
            Dim found As Boolean = False

            Dim i As Integer
            For i = 0 To List.DataView.Count() - 1
                If List.DataView(i).Row Is dr Then
                    found = True
                    Exit For
                End If
            Next i

            If Not found Then Return 0

            Return i
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try

    End Function
#End Region

#Region "Control Events"

    ''' <summary>
    ''' Commits the grid's current row if it has changes and returns True when there was nothing to
    ''' commit or the commit worked. Validation and commit failures show the list's error message
    ''' and return False; an exception is reported and also gives False. Buttons are refreshed in
    ''' every case.
    ''' </summary>
    Private Function UpdateEntry() As Boolean
        Try

            If Me.SelectedRow IsNot Nothing Then

                ' Moves any text still in the cell editor into the DataRow so RowState reflects
                ' it.
                grdList.UpdateData()

                If Me.SelectedRow.RowState <> DataRowState.Unchanged Then
                    If Not List.ValidateRowForCommit(Me.SelectedRow) Then
                        'The error has to be caught and displayed here
                        If List.Err.FieldName.Length > 0 Then
                            Dim rowIndex As Integer = FindGrdRowIndex(Me.SelectedRow)
                            Dim colIndex As Integer = FindColumnIndex(List.Err.FieldName)
                            grdList.SelectedRows.Clear()
                            grdList.SetActiveCell(rowIndex, colIndex)
                        End If

                        If List.Err.ConcurrencyProblem Then
                            MsgBox(List.Err.Description & vbNewLine & vbNewLine & "When you press OK your screen will be updated with the current information.", MsgBoxStyle.Critical, List.Err.Title)
                            ' A concurrency error reloads the list so the user sees the current
                            ' stored data.
                            List.RefillList()
                        Else
                            MsgBox(List.Err.Description, MsgBoxStyle.Critical, List.Err.Title)
                        End If

                        Return False
                    Else
                        If Not List.CommitRow Then
                            MsgBox(List.Err.Description & vbNewLine & vbNewLine & "When you press OK your screen will be updated with the current information.", MsgBoxStyle.Critical, List.Err.Title)
                            List.RefillList()
                            Return False
                        End If
                        ' Sorting, disabled while a new row is pending, is restored unless the
                        ' list uses drag and drop.
                        Me.grdList.AllowSort = Not List.CanDragAndDrop
                        Return True
                    End If
                End If
            End If

            Return True

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        Finally
            SetRowButtons()
        End Try
    End Function

    ''' <summary>
    ''' Commits any pending row, adds a new one, then puts the cursor in edit mode on the first
    ''' unlocked column of that row. Sorting is disabled so the new row stays in place until it is
    ''' committed.
    ''' </summary>
    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNew.Click
        Try

            If UpdateEntry() Then
                Dim dr As DataRow = List.NewRow()
                Dim firstEditableCol As Integer
                grdList.SelectedRows.Clear()
                ' firstEditableCol stays 0 if every column is locked.
                For n As Integer = 0 To grdList.Splits(0).DisplayColumns.Count() - 1
                    If Not grdList.Splits(0).DisplayColumns(n).Locked Then
                        firstEditableCol = n
                        Exit For
                    End If
                Next
                grdList.SetActiveCell(FindGrdRowIndex(dr), firstEditableCol)
                grdList.EditActive = True
                grdList.Row = grdList.Row
                grdList.AllowSort = False
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        Finally
            SetRowButtons()
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then validates and deletes. The list is reloaded whether the delete
    ''' worked or not, and only a successful delete restores sorting.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDelete.Click
        Try

            If Me.SelectedRow Is Nothing Then Exit Sub
            If MsgBox("Delete the selected entry?", MsgBoxStyle.YesNo, "Confirm") = MsgBoxResult.Yes Then

                If Not List.ValidateRowForDelete(Me.SelectedRow) Then
                    MsgBox(List.Err.Description, MsgBoxStyle.Critical, List.Err.Title)
                    Exit Sub
                End If

                If Not List.DeleteRow() Then
                    MsgBox(List.Err.Description & vbNewLine & vbNewLine & "When you press OK your screen will be updated with the current information.", MsgBoxStyle.Critical, List.Err.Title)
                    List.RefillList()
                    Exit Sub
                Else
                    List.RefillList()
                    Me.grdList.AllowSort = Not List.CanDragAndDrop
                End If

            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        Finally
            SetRowButtons()
        End Try
    End Sub
    ''' <summary>
    ''' The form stays open while the current row fails to commit.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        If Not UpdateEntry() Then Exit Sub
        Me.Close()
    End Sub

    Private Sub cmdHelp_Click(ByVal _sender As System.Object, ByVal _e As System.EventArgs) Handles cmdHelp.Click
        ShowNNMHelp(Me, List.HelpDoc)
    End Sub

    ''' <summary>
    ''' Commits pending edits, asks for a text file named after the table by default, and merges it
    ''' into the list. The result message reports counts, and the list is reloaded whichever way the
    ''' merge ends.
    ''' </summary>
    Private Sub cmdImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdImport.Click

        Try

            If Not UpdateEntry() Then Exit Sub

            Dim dlg As New OpenFileDialog

            Dim FileName As String = ""
            With dlg
                .ShowHelp = False
                .ShowReadOnly = False
                .AddExtension = True
                .ValidateNames = True
                .CheckFileExists = True
                .CheckPathExists = True
                .RestoreDirectory = True
                .FileName = TableName & ".txt"
                .DefaultExt = ".txt"
                .Title = "Import List From File"
                .Filter = "Text Files (*.txt)|*.txt|All files (*.*)|*.*"
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    FileName = .FileName
                End If
            End With
            dlg = Nothing

            If FileName.Length > 0 Then

                Dim Importer As New ListImporter(List)
                Dim totRec As Integer
                Dim newRec As Integer
                Dim invalidRows As Dictionary(Of DataRow, ErrBase) = Nothing
                If Not Importer.MergeList(FileName, totRec, newRec, invalidRows) Then
                    MsgBox(Importer.Err.Description, MsgBoxStyle.Critical, Importer.Err.Title)
                Else
                    Dim msg As String
                    ' Rows read but not added were either invalid or already present, so
                    ' duplicates = read - added - invalid. For example, 10 read, 6 added and 2
                    ' invalid means 2 duplicates; when every row was invalid the duplicate
                    ' sentence is left out.
                    If newRec < totRec Then
                        If invalidRows IsNot Nothing AndAlso invalidRows.Count > 0 Then
                            msg = String.Format("{0} record(s) were read from the source file.", totRec)
                            If invalidRows.Count <> totRec Then
                                msg &= String.Format("   {0} record(s) were not imported because they already existed in the list.", totRec - newRec - invalidRows.Count)
                            End If
                            msg &= String.Format("  {0} record(s) failed validation.", invalidRows.Count)
                        Else
                            msg = String.Format("{0} record(s) were read from the source file, but {1} record(s) were not imported because they already existed in the list.", totRec, totRec - newRec)
                        End If
                    Else
                        msg = String.Format("{0} record(s) were imported from the source file.", totRec)
                    End If
                    MsgBox(msg, MsgBoxStyle.Information, "List Import")
                End If
                List.RefillList()

            End If

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        Finally
            SetRowButtons()
        End Try
    End Sub
    ''' <summary>
    ''' Commits pending edits, refuses an empty list, then writes the list to a chosen text file;
    ''' Windows asks before overwriting an existing file.
    ''' </summary>
    Private Sub cmdExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdExport.Click
        Try

            If Not UpdateEntry() Then Exit Sub

            If List.DataView.Count = 0 Then
                MsgBox("Cannot export an empty list.", MsgBoxStyle.Information, "Error Message")
                Exit Sub
            End If

            Dim dlg As New SaveFileDialog
            Dim FileName As String = ""
            With dlg
                .ShowHelp = False
                .AddExtension = True
                .ValidateNames = True
                .CheckFileExists = False
                .CheckPathExists = True
                .RestoreDirectory = True
                .OverwritePrompt = True
                .FileName = TableName & ".txt"
                .DefaultExt = ".txt"
                .Title = "Export List To File"
                .Filter = "Text Files (*.txt)|*.txt|All files (*.*)|*.*"
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    FileName = .FileName
                End If
            End With

            dlg = Nothing

            If FileName.Length > 0 Then
                Dim Importer As New ListImporter(List)
                If Not Importer.ExportToFile(FileName) Then
                    MsgBox(Importer.Err.Description, MsgBoxStyle.Critical, Importer.Err.Title)
                End If
            End If

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Marks that the user clicked an actual dropdown row rather than empty space, so
    ''' DropdownClosed knows to write the value.
    ''' </summary>
    Private Sub DropDownMouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        Dim theDropDown As C1.Win.C1TrueDBGrid.C1TrueDBDropdown = DirectCast(sender, C1.Win.C1TrueDBGrid.C1TrueDBDropdown)
        If theDropDown.RowContaining(e.Y) > -1 Then
            Dim theTag As Dictionary(Of String, Object) = theDropDown.Tag
            theTag("RowSelected") = True
        End If
    End Sub

    ''' <summary>
    ''' Clears the click flag each time the dropdown opens, so a choice from an earlier opening is
    ''' never applied again.
    ''' </summary>
    Private Sub DropdownOpened(ByVal sender As Object, ByVal e As EventArgs)
        Dim theDropdown As C1.Win.C1TrueDBGrid.C1TrueDBDropdown = DirectCast(sender, C1.Win.C1TrueDBGrid.C1TrueDBDropdown)
        Dim custTag As Dictionary(Of String, Object) = theDropdown.Tag
        custTag("RowSelected") = False
    End Sub
    ''' <summary>
    ''' After a mouse pick, ends the grid edit and writes the chosen row's value member, as a
    ''' string, into the field recorded in the Tag. A close with no valid dropdown row only clears
    ''' the flag.
    ''' </summary>
    Private Sub DropdownClosed(ByVal sender As Object, ByVal e As EventArgs)
        Dim theDropdown As C1.Win.C1TrueDBGrid.C1TrueDBDropdown = DirectCast(sender, C1.Win.C1TrueDBGrid.C1TrueDBDropdown)
        Dim theSource As DataView = theDropdown.DataSource
        Dim theTag As Dictionary(Of String, Object) = theDropdown.Tag
        If theDropdown.Row < 0 Or theDropdown.Row > theSource.Count - 1 Then
            theTag.Item("RowSelected") = False
            Return
        End If
        grdList.EditActive = False
        DirectCast(grdList.DataSource, DataView)(grdList.Row).EndEdit()

        If theTag("RowSelected") Then
            DirectCast(grdList.DataSource, DataView)(grdList.Row).Item(CStr(theTag("FieldName"))) = GenericADO.DbStr(theSource(theDropdown.Row).Item(theDropdown.ValueMember))
        End If
        grdList.Update()

        theTag.Item("RowSelected") = False
    End Sub
    ''' <summary>
    ''' For dropdowns whose source has an Active column, shows only active rows plus the row
    ''' matching the cell's current value, so an inactive value already stored still displays. This
    ''' RowFilter is set on the dropdown's own source view.
    ''' </summary>
    Private Sub GridRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs)
        Dim theGrid As ISOGrid = DirectCast(sender, ISOGrid)
        If theGrid.DataSource Is Nothing OrElse DirectCast(theGrid.DataSource, DataView).Count <= 0 Then Return

        Dim theCell As C1.Win.C1TrueDBGrid.C1DataColumn = theGrid.CurrentColumn
        If theCell Is Nothing OrElse theCell.DropDown Is Nothing OrElse theCell.DropDown.DataSource Is Nothing Then Return

        Dim theDropdown As DataView = theCell.DropDown.DataSource

        If Not theDropdown.Table.Columns.Contains("Active") Then Return

        'filter by chance if selected value is inactive
        Dim theValue As String = theCell.Value.ToString
        If theValue <> "" Then
            theDropdown.RowFilter = String.Concat("Active = 1 OR ", theCell.DropDown.ValueMember, " = ", GenericADO.SQLStr(theValue))
        Else
            theDropdown.RowFilter = "Active = 1"
        End If

    End Sub
    ''' <summary>
    ''' Rejects a new value in a dropdown column when no row of the dropdown view has a matching
    ''' value member, compared as strings, and restores the old value. It returns as soon as a match
    ''' is found.
    ''' </summary>
    Private Sub BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs)
        Dim theGrid As ISOGrid = DirectCast(sender, ISOGrid)
        If theGrid.DataSource Is Nothing OrElse DirectCast(theGrid.DataSource, DataView).Count <= 0 Then Return
        Dim theCell As C1.Win.C1TrueDBGrid.C1DataColumn = e.Column.DataColumn
        If theCell Is Nothing OrElse theCell.DropDown Is Nothing OrElse theCell.DropDown.DataSource Is Nothing Then Return

        Dim theDropdown As DataView = theCell.DropDown.DataSource
        Dim TheProperty As String = theCell.DropDown.ValueMember

        Dim Found As Boolean = False
        For Each dr As DataRowView In theDropdown
            If dr(TheProperty).ToString() = theCell.Value.ToString() Then
                Found = True
                Exit Sub
            End If
        Next dr

        If Not Found Then
            e.Cancel = True
            theGrid.CurrentColumn.Value = e.OldValue
        End If
    End Sub

#End Region

#Region "Report Events"
    ''' <summary>
    ''' Prints the grid as it is shown, titled with the list name, with no auditing.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPrint.Click
        'printgrid (useful for small lists
        Me.grdList.PrintGrid(List.ListName, CrystalReportAuditTypeEnum.NoAuditing, Nothing)
    End Sub

#End Region

    ''' <summary>
    ''' Calls ClearCodes on NursingFlowsheetCodes whenever this form closes, whatever list was
    ''' edited.
    ''' </summary>
    Private Sub frmNNMListCfg_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        Garvefen.Flowsheet.NursingFlowsheetCodes.ClearCodes()
    End Sub
End Class
End Namespace
