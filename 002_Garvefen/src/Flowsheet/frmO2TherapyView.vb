' Shows an infant's oxygen therapy records for a chosen date/time window in a grid, highlights
' changes between entries and shows values derived from the selected row. The constructor sets the
' default window from the working date and the configured flowsheet start time. Load picks a grid
' definition from configuration and calls InitializeO2View, which calls BindGrid to build, sort
' and bind the data. Refresh checks the pickers and rebinds, and the zoom slider rebuilds the
' view. FetchCellStyle compares each row with the nearest earlier row that has a delivery mode.
' FormLoaded keeps cursor and zoom handling out of the first build.
Imports Garvefen.NNM
Imports Garvefen.Flowsheet.NrsO2.modNrsO2TherapyFunctions

Namespace Flowsheet
Public Class frmO2TherapyView
    Inherits NNM.frmNNMPtBase

    Private _tablesToSelectFrom As String()
    Private Property tablesToSelectFrom As String()
        Get
            Return _tablesToSelectFrom
        End Get
        Set(value As String())
            _tablesToSelectFrom = value
        End Set
    End Property

    Private _HighlightChanges As Boolean = True
    Private Property HighlightChanges As Boolean
        Get
            Return _HighlightChanges
        End Get
        Set(value As Boolean)
            _HighlightChanges = value
        End Set
    End Property

    Private _currentWorkingDate As DateTime
    Private Property currentWorkingDate As DateTime
        Get
            Return _currentWorkingDate
        End Get
        Set(value As DateTime)
            _currentWorkingDate = value
        End Set
    End Property


    Private _o2ViewGridDef As mdlGridDefinition = Nothing
    Private Property o2ViewGridDef As mdlGridDefinition
        Get
            Return _o2ViewGridDef
        End Get
        Set(value As mdlGridDefinition)
            _o2ViewGridDef = value
        End Set
    End Property

    Private _dtO2View As New DataTable
    Private Property dtO2View As DataTable
        Get
            Return _dtO2View
        End Get
        Set(value As DataTable)
            _dtO2View = value
        End Set
    End Property


    ''' <summary>
    ''' Nothing here is DateTime.MinValue, which FlowsheetStartTime treats as "not read yet".
    ''' </summary>
    Private _flowsheetStartTime As DateTime = Nothing
    ''' <summary>
    ''' Start of the flowsheet day that holds currentWorkingDate: a working time before the
    ''' configured start time belongs to the day that began yesterday. With a 07:00 start, a working
    ''' time of 03:00 gives 07:00 of the previous day, and 09:00 gives 07:00 of the same day.
    ''' </summary>
    Public ReadOnly Property FlowsheetStartDateTime() As DateTime
        Get
            If currentWorkingDate.TimeOfDay < FlowsheetStartTime.TimeOfDay Then
                Return currentWorkingDate.Date.AddDays(-1).Add(FlowsheetStartTime.TimeOfDay)
            Else
                Return currentWorkingDate.Date.Add(FlowsheetStartTime.TimeOfDay)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Ends one minute before the next day's start, so a 07:00 start gives an end of 06:59 the next
    ''' day.
    ''' </summary>
    Public ReadOnly Property FlowsheetEndDateTime() As DateTime
        Get
            Return FlowsheetStartDateTime.AddDays(1).AddMinutes(-1)
        End Get
    End Property

    ''' <summary>
    ''' Builds the SQL timeframe over the DataDate and DataTime columns from the picker values, not
    ''' from currentWorkingDate.
    ''' </summary>
    Public ReadOnly Property FlowsheetTimeFrameSelect() As String
        Get
            Return NDDateTime.SQLTimeframe("DataDate", "DataTime", _
                                DbDateTimeCombine(dtStartDate.ValueAsDateTime.Date, tmStartTime.ValueAsDateTime), _
                                DbDateTimeCombine(dtEndDate.ValueAsDateTime.Date, tmEndTime.ValueAsDateTime))
        End Get
    End Property

    ''' <summary>
    ''' Reads the configured start time once and caches it in _flowsheetStartTime. Only its time of
    ''' day is used by the members above.
    ''' </summary>
    Public ReadOnly Property FlowsheetStartTime() As DateTime
        Get
            If _flowsheetStartTime = Nothing Then
                _flowsheetStartTime = DbDate(NNMConfigItem("FlowSheetStartTime"), True)
            End If

            Return _flowsheetStartTime
        End Get
    End Property


    Private Property myFNCalc As FNCalcs
    Private Property myWW As WorkingWeight

    Private _FormLoaded As Boolean = False
    Private Property FormLoaded As Boolean
        Get
            Return _FormLoaded
        End Get
        Set(value As Boolean)
            _FormLoaded = value
        End Set
    End Property


    ''' <summary>
    ''' The default window is one flowsheet day. A working time before the start time falls in the
    ''' day that began yesterday, so the start date moves back one day. The end date is the day
    ''' after the start date.
    ''' </summary>
    Public Sub New(ByVal infant As NNMInfant, ByVal myCurrentDate As Date)
        MyBase.New(infant, "frmO2TherapyView")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        currentWorkingDate = myCurrentDate

        If myCurrentDate.TimeOfDay < FlowsheetStartTime.TimeOfDay Then
            dtStartDate.Value = myCurrentDate.Date.AddDays(-1)
            dtEndDate.Value = myCurrentDate.Date
        Else
            dtStartDate.Value = myCurrentDate.Date
            dtEndDate.Value = myCurrentDate.Date.AddDays(1)
        End If

        tmStartTime.Value = FlowsheetStartTime.TimeOfDay
        ' The end time is one minute before the start time, matching FlowsheetEndDateTime.
        tmEndTime.Value = FlowsheetStartTime.AddDays(1).AddMinutes(-1).TimeOfDay

    End Sub

    ''' <summary>
    ''' Both grid definition keys must exist in gridDefinitions. FormLoaded is set only after the
    ''' first build, so that build skips the wait cursor, and zoom changes made while loading do not
    ''' rebuild the view.
    ''' </summary>
    Private Sub frmQuickView_Load(sender As Object, _
                                    e As EventArgs) Handles Me.Load
        'Grid Initializations

        If CBool(NNMConfigItem("NursingFlowsheetEnabled")) Then
            o2ViewGridDef = FlowsheetGridDefinitions.gridDefinitions.Item("O2View")
        Else
            o2ViewGridDef = FlowsheetGridDefinitions.gridDefinitions.Item("O2ViewNursingOff")
        End If

        o2ViewGridDef.Grid = Nothing

        InitializeO2View()
        FormLoaded = True

    End Sub

    ''' <summary>
    ''' Ctrl with plus or minus moves the zoom by 10, clamped to the slider's range. The zoom
    ''' changes through zoomBar_ValueChanged. The test needs Control alone, so Ctrl+Shift is
    ''' ignored.
    ''' </summary>
    Private Sub frmQuickView_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' If Key's Down is control
        If Control.ModifierKeys = Keys.Control Then
            Select Case e.KeyCode
                Case Keys.Oemplus, Keys.Add
                    ' zoom in
                    If zoomBar.Value + 10 < zoomBar.Maximum Then
                        zoomBar.Value += 10
                    Else
                        zoomBar.Value = zoomBar.Maximum
                    End If
                Case Keys.OemMinus, Keys.Subtract
                    ' zoom out
                    If zoomBar.Value - 10 > zoomBar.Minimum Then
                        zoomBar.Value -= 10
                    Else
                        zoomBar.Value = zoomBar.Minimum
                    End If
            End Select

        End If
    End Sub


    ''' <summary>
    ''' Refreshes the header labels and rebinds the grid. The zoom handler calls it as well as Load.
    ''' </summary>
    Private Sub InitializeO2View()

        lblPatientName.Text = Infant.FullName
        fsDatePicker.Value = currentWorkingDate.Date

        BindGrid()

        Dim startDateTime As DateTime = DbDateTimeCombine(dtStartDate.ValueAsDateTime.Date, tmStartTime.ValueAsDateTime)
        Dim endDateTime As DateTime = DbDateTimeCombine(dtEndDate.ValueAsDateTime.Date, tmEndTime.ValueAsDateTime)
        lblTimeframe.Text = startDateTime.ToStrISODateTimeFmt + " - " + endDateTime.ToStrISODateTimeFmt

    End Sub

    Private Sub BindGrid()

        ' The wait cursor is shown only on rebinds after the form has loaded.
        If FormLoaded Then
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        End If

        With o2ViewGridDef.Grid
            ' HasBeenBuiltAndAddedToForm is set below, so the handlers are attached only on the
            ' first bind and a rebind does not subscribe them twice.
            If Not .HasBeenBuiltAndAddedToForm Then
                AddHandler .RowColChange, AddressOf RowColChange
                AddHandler .FetchCellStyle, AddressOf FetchCellStyle
            End If

            ' Keeps the grid inside the group box, with 10 pixels left for the top offset set
            ' below.
            .MaxWidth = grpListO2DetailWithGases.Width
            .MaxHeight = grpListO2DetailWithGases.Height - 10

            .SetupGridFromNonFlowsheetForm(Me.Infant, _
                                           DbDateTimeCombine(dtStartDate.ValueAsDateTime.Date, tmStartTime.ValueAsDateTime), _
                                           DbDateTimeCombine(dtEndDate.ValueAsDateTime.Date, tmEndTime.ValueAsDateTime), _
                                           Nothing, Nothing)

            grpListO2DetailWithGases.Controls.Add(o2ViewGridDef.Grid)

            .Top = 10

            dtO2View = O2ViewTable(o2ViewGridDef, _
                                   Me.Infant, _
                                   DbDateTimeCombine(dtStartDate.ValueAsDateTime.Date, tmStartTime.ValueAsDateTime), _
                                   DbDateTimeCombine(dtEndDate.ValueAsDateTime.Date, tmEndTime.ValueAsDateTime))
            ' Sorting by DataDateTime ascending puts earlier rows first. FetchCellStyle relies on
            ' this when it looks back for the prior row.
            Dim dv As New DataView(dtO2View)
            dv.Sort = "DataDateTime ASC"

            .Data = dv
            .RebindGrid()
            .RedrawGrid()

            ' Turning on FetchStyle for every display column makes the grid raise FetchCellStyle
            ' for each cell, and this form handles it.
            .CellStyleHandledByParentForm = True
            For Each mySplit As C1.Win.C1TrueDBGrid.Split In .Splits
                For Each dcol As C1.Win.C1TrueDBGrid.C1DisplayColumn In mySplit.DisplayColumns
                    dcol.FetchStyle = True
                Next
            Next

            .HasBeenBuiltAndAddedToForm = True
            ' Centres the grid horizontally in the group box once its width is known.
            .Left = (grpListO2DetailWithGases.Width - .Width) / 2

        End With

        If FormLoaded Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End If

    End Sub


    ''' <summary>
    ''' Recomputes the AaDO2 and OI labels from the current row. With no rows, both labels show a
    ''' not-available message.
    ''' </summary>
    Private Sub RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs)

        If o2ViewGridDef.Grid.Data.Count > 0 Then
            lblAaDO2.Text = CalculateAaDO2Label(o2ViewGridDef.Grid.Data(o2ViewGridDef.Grid.Row).Row)
            lblOI.Text = CalculateOILabel(o2ViewGridDef.Grid.Data(o2ViewGridDef.Grid.Row).Row)
        Else
            lblAaDO2.Text = "Aa DO2: Not Available for this time"
            lblOI.Text = "OI:  Not Available for this time"
        End If

    End Sub


    ''' <summary>
    ''' Highlights a cell when its row differs from the nearest earlier row that has a non-blank
    ''' delivery mode. Rows with a blank mode, and the first row, are never highlighted.
    ''' </summary>
    Private Sub FetchCellStyle(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FetchCellStyleEventArgs)
        If HighlightChanges Then

            If e.Row = 0 Then ' don't change anything on the first row
                Return
            End If

            With o2ViewGridDef.Grid

                ' Grid definitions name the delivery mode column either O2Mode or DeliveryMode.
                ' The column the table contains is the one compared.
                Dim O2DeliveryType As String = "O2Mode"
                If Not .Data.Table.Columns.Contains("O2Mode") Then
                    O2DeliveryType = "DeliveryMode"
                End If

                If DbStr(.Data(e.Row).Item(O2DeliveryType)) = "" Then
                    Exit Sub
                End If


                ' if the current O2Therapy Type is not blank
                ' find out if we have changed from the prior NEntered row
                ' if there is no prior n-entered row for the same pattern, just do as normal

                'find the prior entered row that is not blank, if there is one
                Dim priorRow As Integer = -1

                ' Walks backwards until a row with a mode is found or the index reaches -1. With
                ' rows 0 "CPAP", 1 blank, 2 "CPAP", row 2 checks row 1 (blank), then row 0, so
                ' priorRow becomes 0.
                Dim i As Integer = e.Row - 1
                While Not (i = -1 OrElse priorRow <> -1)
                    If DbStr(.Data(i).Item(O2DeliveryType)) <> "" Then priorRow = i Else i -= 1
                End While

                If priorRow <> -1 Then
                    Dim modeSame As Boolean = False
                    If DbStr(.Data(priorRow).Item(O2DeliveryType)) = DbStr(.Data(e.Row).Item(O2DeliveryType)) Then modeSame = True

                    ' The date and time cells flag any change in the row: a different mode, a
                    ' different O2Percent compared as integers, or any differing detail column in
                    ' split 1.
                    If e.Column.DataColumn.DataField = "DataDate" OrElse _
                        e.Column.DataColumn.DataField = "DataTime" Then

                        If Not modeSame OrElse DbInt(.Data(priorRow).Item("O2Percent")) <> DbInt(.Data(e.Row).Item("O2Percent")) OrElse DetailChanges(priorRow, e.Row) Then
                            e.CellStyle.BackColor = txtHighlightColor.BackColor
                        End If
                    ElseIf e.Column.DataColumn.DataField = O2DeliveryType Then
                        If Not modeSame Then
                            e.CellStyle.BackColor = txtHighlightColor.BackColor
                        End If
                    ElseIf e.Split = 1 OrElse e.Column.DataColumn.DataField = "O2Percent" Then
                        If modeSame AndAlso DbStr(.Data(priorRow).Item(e.Column.DataColumn.DataField)) <> DbStr(.Data(e.Row).Item(e.Column.DataColumn.DataField)) Then
                            e.CellStyle.BackColor = txtHighlightColor.BackColor
                        End If
                    End If
                End If


            End With
        End If
    End Sub

    ''' <summary>
    ''' Compares every display column of split 1 between two rows as strings and returns True at the
    ''' first difference. This assumes the grid has at least two splits.
    ''' </summary>
    Private Function DetailChanges(ByVal row1 As Integer, ByVal row2 As Integer) As Boolean
        For Each c1col As C1.Win.C1TrueDBGrid.C1DisplayColumn In o2ViewGridDef.Grid.Splits(1).DisplayColumns
            If DbStr(o2ViewGridDef.Grid.Data.Item(row1).Item(c1col.DataColumn.DataField)) <> DbStr(o2ViewGridDef.Grid.Data.Item(row2).Item(c1col.DataColumn.DataField)) Then
                Return True
            End If
        Next

        Return False
    End Function



    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        ' Resets the user's zoom factor to 100% before closing.
        NNMGlobals.CurrentUser.ZoomFactor = 1.0! ' reset zoom
        Me.Close()
    End Sub

    Private Sub cmdLockScreen_Click(sender As Object, e As EventArgs) Handles cmdLockScreen.Click
        modLockScreen.ShowLockScreen()
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        NNMMisc.ShowNNMHelp(Me, "O2_Therapy_View_Screen.htm")
    End Sub


    ''' <summary>
    ''' Each picker must hold a valid value, and the start must be strictly earlier than the end, so
    ''' equal times are rejected. The grid and timeframe label change only when every check passes.
    ''' </summary>
    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
        If Not IsDate(dtStartDate.Value) Then
            MsgBox("A valid start date is required", MsgBoxStyle.OkOnly, "Invalid")
            Exit Sub
        End If

        If Not IsDate(dtEndDate.Value) Then
            MsgBox("A valid end date is required", MsgBoxStyle.OkOnly, "Invalid")
            Exit Sub
        End If

        If Not IsDate(tmStartTime.Value) Then
            MsgBox("A valid start time is required", MsgBoxStyle.OkOnly, "Invalid")
            Exit Sub
        End If

        If Not IsDate(tmEndTime.Value) Then
            MsgBox("A valid end time is required", MsgBoxStyle.OkOnly, "Invalid")
            Exit Sub
        End If

        Dim startDateTime As DateTime = DbDateTimeCombine(dtStartDate.ValueAsDateTime.Date, tmStartTime.ValueAsDateTime)
        Dim endDateTime As DateTime = DbDateTimeCombine(dtEndDate.ValueAsDateTime.Date, tmEndTime.ValueAsDateTime)

        If startDateTime >= endDateTime Then
            MsgBox("Start date/time cannot be later than end date/time", MsgBoxStyle.OkOnly, "Invalid")
            Exit Sub
        End If

        BindGrid()
        lblTimeframe.Text = startDateTime.ToStrISODateTimeFmt + " - " + endDateTime.ToStrISODateTimeFmt

    End Sub

    ''' <summary>
    ''' Toggles highlighting, the button caption and the legend. Refresh makes the grid fetch cell
    ''' styles again, so the change shows at once.
    ''' </summary>
    Private Sub cmdHighlight_Click(sender As Object, e As EventArgs) Handles cmdHighlight.Click
        If HighlightChanges Then
            HighlightChanges = False
            cmdHighlight.Text = "Highlight Changes"
            lblHighlight.Visible = False
            txtHighlightColor.Visible = False
        Else
            HighlightChanges = True
            cmdHighlight.Text = "Do Not Highlight Changes"
            lblHighlight.Visible = True
            txtHighlightColor.Visible = True
        End If

        o2ViewGridDef.Grid.Refresh()
    End Sub

    ''' <summary>
    ''' The slider value is a percentage, so 150 gives a factor of 1.5. After load, the factor is
    ''' stored on the current user and the whole view is rebuilt.
    ''' </summary>
    Private Sub zoomBar_ValueChanged(sender As Object, e As EventArgs) Handles zoomBar.ValueChanged
        Dim zoomFactor As Double = CDbl(zoomBar.Value) / 100
        lblCurrentZoom.Text = zoomBar.Value.ToString + "%"

        If FormLoaded Then
            CurrentUser.ZoomFactor = zoomFactor
            InitializeO2View()
        End If

    End Sub

End Class
End Namespace
