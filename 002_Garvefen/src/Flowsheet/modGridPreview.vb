' Sets up and drives a preview of a flowsheet grid definition on a form. The resolution combo is
' filled with the sizes that fit the working area, and the chosen size then resizes the form. A
' one-row DataTable is built from the definition's active columns and bound to a new grid inside a
' container. RefreshGridPreviewGrid refits and centres that grid whenever its parent changes size,
' so the table must be built before the grid is loaded.
Imports Garvefen.NNM
Namespace Flowsheet
Module modGridPreview
    ''' <summary>
    ''' Padding taken off the nominal resolution so that the form's size plus its chrome and taskbar
    ''' allowance matches the chosen resolution; HandleResolutionChanged subtracts the same amounts.
    ''' </summary>
    Private Const WIDTH_SCREEN_PADDING As Integer = 8
    Private Const HEIGHT_SCREEN_PADDING As Integer = 56

    Private Resolutions() As Point = {New Point(1024, 768), New Point(1366, 768), New Point(1280, 1024), New Point(1680, 1050)}

    Public Sub SetupGridPreviewResolutionCombo(ByVal frm As Form, ByVal cmb As ISOComboBox)
        Dim s As String
        Dim screenArea = Screen.GetWorkingArea(frm)
        For i As Integer = 0 To Resolutions.Count - 1
            With Resolutions(i)
                ' A resolution is listed only when it fits the working area once padding is
                ' removed. For example, 1366x768 on a 1366x728 working area gives 1358 and 712, so
                ' it is listed.
                If .X - WIDTH_SCREEN_PADDING <= screenArea.Width AndAlso .Y - HEIGHT_SCREEN_PADDING <= screenArea.Height Then
                    s = .X.ToString & "x" & .Y.ToString
                    CType(cmb.Items, List(Of Object)).Add(s)
                End If
            End With

        Next
        ' Selecting the first entry should fire the combo's change handling and apply a default
        ' size; if nothing fits, nothing is selected.
        If CType(cmb.Items, List(Of Object)).Count > 0 Then cmb.SelectedIndex = 0
    End Sub

    Public Sub HandleResolutionChanged(ByVal frm As Form, ByVal cmb As ISOComboBox)
        Dim s As String = cmb.Text
        ' Expects text such as "1366x768", which sets the form to 1358 by 712. Text without an "x"
        ' leaves res with a single element, and reading res(1) then throws.
        Dim res() As String = s.Split("x"c)
        frm.Width = DbInt(res(0)) - WIDTH_SCREEN_PADDING
        frm.Height = DbInt(res(1)) - HEIGHT_SCREEN_PADDING
    End Sub
    Public Sub BuildGridPreviewInternalTableStructure(ByVal dtSampleData As DataTable, ByVal currentGrid As mdlGridDefinition)
        ' Revised and UpdatedOn are always added before the definition's own columns.
        dtSampleData.Columns.Add("Revised", GetType(Boolean))
        dtSampleData.Columns.Add("UpdatedOn", GetType(Date))
        For Each p In currentGrid.ColumnDefinitionsCurrentlyActive
            If p.DBColDef Is Nothing Then
                ' Columns with no database definition are added untyped, which the DataTable
                ' stores as String.
                dtSampleData.Columns.Add(p.DBColumnname)
            Else
                With p.DBColDef
                    Select Case .Type
                        Case GridColumnType.Time
                            dtSampleData.Columns.Add(p.DBColumnname, GetType(Date))
                        Case GridColumnType.Number
                            dtSampleData.Columns.Add(p.DBColumnname, GetType(Double))
                        Case GridColumnType.Text, GridColumnType.SingleSelectList, GridColumnType.MultiSelectList
                            dtSampleData.Columns.Add(p.DBColumnname, GetType(String))
                        Case GridColumnType.Special
                            dtSampleData.Columns.Add(p.DBColumnname, GetType(String))
                        Case GridColumnType.Boolean
                            dtSampleData.Columns.Add(p.DBColumnname, GetType(Boolean))
                        Case Else
                            dtSampleData.Columns.Add(p.DBColumnname, GetType(String))
                    End Select
                End With
            End If
        Next
        ' Adds exactly one sample row: DataTime is set to the current time if that column exists,
        ' and each non-empty SampleValue is assigned as text. The DataTable converts that text to
        ' the column's type, so a value that cannot be converted raises an exception.
        Dim dr As DataRow = dtSampleData.NewRow
        If dtSampleData.Columns.Contains("DataTime") Then dr("DataTime") = Now
        For Each p In currentGrid.ColumnDefinitionsCurrentlyActive
            If p.DBColDef IsNot Nothing AndAlso p.FieldStr("SampleValue") <> "" Then
                dr(p.DBColumnname) = p.FieldStr("SampleValue")
            End If
        Next
        dtSampleData.Rows.Add(dr)
    End Sub

    Public Sub LoadGridPreviewGrid(ByVal dtSampleData As DataTable, ByVal currentGrid As mdlGridDefinition, ByVal gridContainer As Control)
        currentGrid.Grid = Nothing
        ' After the reference is cleared, the grid read back is configured as a design and preview
        ' grid. It is sized to the container minus margins and bound to the sample table's default
        ' view.
        Dim grid As FlowsheetGrid = currentGrid.Grid
        With grid
            .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            .InDesignMode = True
            .InPreviewMode = True
            .MaxWidth = gridContainer.Width - 6
            .MaxHeight = gridContainer.Height - 20
            .SetupGridFromNonFlowsheetForm(Nothing, FlowsheetFunctions.FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(ICLADO.SQLServerDateTime), FlowsheetFunctions.FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(Now).AddDays(1), Nothing, Nothing)
            .Top = 10
            gridContainer.Controls.Add(grid)
            .Data = dtSampleData.DefaultView
            .SetDataBinding(.Data, "", False)
            RefreshGridPreviewGrid(grid)
        End With
    End Sub
    Public Sub RefreshGridPreviewGrid(ByVal grid As FlowsheetGrid)
        ' The margins match those in LoadGridPreviewGrid. The grid is redrawn within them before
        ' its width is read for centring.
        grid.MaxWidth = grid.Parent.Width - 6
        grid.MaxHeight = grid.Parent.Height - 20
        grid.RedrawGrid()
        ' For example, a parent 800 wide and a grid 500 wide gives Left = 150. A grid too wide to
        ' fit is pinned at 3.
        If grid.Parent.Width - 6 > grid.Width Then
            grid.Left = CInt((grid.Parent.Width - grid.Width) / 2)
        Else
            grid.Left = 3
        End If
    End Sub
End Module
End Namespace
