' Shows a one-day flowsheet summary for one infant: a grid of timed entries plus labels and boxes
' for weight, fluid totals, fluid target, urine output and the latest environment entry. At load,
' the grid definition named "QuickView" sets the columns of an in-memory DataTable. Each source
' table those columns need is then queried for the selected 24-hour period and its rows are merged
' into that table by combined date and time, followed by intake and IV running totals, before the
' table is bound to the grid sorted by time. Changing the date re-runs the whole load after
' checking the new period against the server clock, the birth time and the infant's admissions,
' while zoom and resize only rebind the rows already held. Buttons open related dialogs and a text
' summary of the latest line and wound care entries.
Imports System.Math
Imports System.Web

Namespace NNM
Public Class frmQuickView
    Inherits frmNNMPtBase

    ''' <summary>
    ''' Set True only at the end of Load; the date picker, zoom and resize handlers ignore their
    ''' events until then, so setting up controls during the first load does not trigger a reload.
    ''' </summary>
    Private Property FormLoaded As Boolean = False
    ''' <summary>
    ''' Distinct source table names needed by the active grid columns, in the order they are first
    ''' met; rebuilt on each data refresh by BuildTableList through AddATable.
    ''' </summary>
    Private Property tablesToSelectFrom As String() = Nothing
    ''' <summary>
    ''' Grid definition looked up under "QuickView" at load; it supplies both the column list used
    ''' for dtQuickView and the grid control the data is bound to.
    ''' </summary>
    Private Property gdQuickView As Garvefen.Flowsheet.mdlGridDefinition = Nothing
    ''' <summary>
    ''' Holds one row per distinct entry date and time across all source tables; its columns are
    ''' built once at load, and a refresh clears only its rows.
    ''' </summary>
    Private Property dtQuickView As New DataTable
    ''' <summary>
    ''' The moment the form was opened for; moved to the new period start when the date changes, and
    ''' passed on to the medications dialog.
    ''' </summary>
    Private Property currentWorkingDateTime As DateTime
    Private Property myFNCalc As FNCalcs
    Private Property myWW As WorkingWeight

    ReadOnly Property FlowsheetStartDateTime() As DateTime
        Get
            ' Combines the picked date with the configured start time of day, e.g. a start time of
            ' 07:00 gives 07:00 on the picked date.
            Return (datePickerDate.Date + FlowsheetStartTime.TimeOfDay)
        End Get
    End Property
    ReadOnly Property FlowsheetEndDateTime() As DateTime
        Get
            ' The period is 24 hours less one minute, so with a 07:00 start it ends at 06:59 the
            ' next day and the first minute of the following period is excluded.
            Return ((FlowsheetStartDateTime.AddDays(1)).AddMinutes(-1))
        End Get
    End Property
    ReadOnly Property FlowsheetTimeFrameSelect() As String
        Get
            ' SQL fragment limiting DataDate/DataTime to the current period; it is rebuilt on
            ' every read, so it follows date changes without any reset.
            Return NDDateTime.SQLTimeframe("DataDate", "DataTime", FlowsheetStartDateTime, FlowsheetEndDateTime)
        End Get
    End Property
    ''' <summary>
    ''' Cache for the configured start time; it is compared with Nothing, which for a DateTime is
    ''' its default value and here means not read yet.
    ''' </summary>
    Private _flowsheetStartTime As DateTime = Nothing
    ReadOnly Property FlowsheetStartTime() As DateTime
        Get
            ' Read from configuration on first use and reused afterwards; code in this class uses
            ' only its time of day.
            If _flowsheetStartTime = Nothing Then _flowsheetStartTime = DbDate(NNMConfigItem("FlowSheetStartTime"))
            Return _flowsheetStartTime
        End Get
    End Property

    ''' <summary>
    ''' HTML templates for the enteral and IV tooltips; COLUMNNAME and MYTEXT are placeholders
    ''' replaced in grid_ShowTooltip, and the end template closes the table that the start template
    ''' opens.
    ''' </summary>
    Private Property feedingTemplateStart As String = "<div><b><parm>COLUMNNAME</b><parm><hr noshade size=1 style='margin:0' color=Darker></parm></div>  <table>"
    Private Property feedingToolTipTemplateEntry As String = "<tr>  <td><b>MYTEXT</b></tr>"
    Private Property feedingToolTipTemplateEnd As String = "</table>"


    ''' <summary>
    ''' Only the date part of the start returned for myCurrentDate is kept as the picked date; Load
    ''' reads it later to choose the period shown first.
    ''' </summary>
    Public Sub New(ByVal infant As NNMInfant, ByVal myCurrentDate As DateTime)
        MyBase.New(infant, "frmQuickView")
        InitializeComponent()
        currentWorkingDateTime = myCurrentDate

        Dim FSStartDate As DateTime
        FSStartDate = Garvefen.Flowsheet.FlowsheetFunctions.FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(currentWorkingDateTime)
        ' The time of day is dropped here and added back from configuration by
        ' FlowsheetStartDateTime.
        datePickerDate = FSStartDate.Date
    End Sub
    ''' <summary>
    ''' Order matters: the definition must be fetched before its columns build the table, the table
    ''' must exist before it is filled and bound, and FormLoaded is set last so handlers stay idle
    ''' during loading.
    ''' </summary>
    Private Sub frmQuickView_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dtQuickView = New DataTable

        gdQuickView = Flowsheet.FlowsheetGridDefinitions.gridDefinitions("QuickView")
        gdQuickView.Grid = Nothing

        ' Create the DataTable structure internally
        BuildInternalTableStructure()

        ' And fill it up
        InitializeQuickView(True)

        ' Attached after the first bind; grid_ShowTooltip reacts only to the enteral and IV sum
        ' columns.
        AddHandler gdQuickView.Grid.ShowDataRowTooltip, AddressOf grid_ShowTooltip
        ' From here on, changes to the date picker, zoom bar and form size cause reloads or
        ' rebinds.
        FormLoaded = True
    End Sub

    ''' <summary>
    ''' Ctrl with plus or minus steps the zoom by 10, clamped to the bar's range, e.g. a value of 95
    ''' with a maximum of 100 becomes 100. Changing Value raises zoomBar_ValueChanged, which rebinds
    ''' the grid.
    ''' </summary>
    Private Sub frmQuickView_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Increase or decrease zoom on Ctrl+ or Ctrl-, if the zoom doesn't go beyond the set maximum or minumum
        If ModifierKeys = Keys.Control Then
            Select Case e.KeyCode
                Case Keys.Add, Keys.Oemplus
                    If zoomBar.Value + 10 < zoomBar.Maximum Then
                        zoomBar.Value += 10
                    Else
                        zoomBar.Value = zoomBar.Maximum
                    End If
                Case Keys.Subtract, Keys.OemMinus
                    If zoomBar.Value - 10 > zoomBar.Minimum Then
                        zoomBar.Value -= 10
                    Else
                        zoomBar.Value = zoomBar.Minimum
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' With alsoRefreshData False, only the grid is rebound at the current size and zoom using the
    ''' rows already held; True first reloads the labels, table rows and summary boxes for the
    ''' period.
    ''' </summary>
    Private Sub InitializeQuickView(ByVal alsoRefreshData As Boolean)
        If alsoRefreshData Then
            ' Clears rows only; the columns made by BuildInternalTableStructure are kept for the
            ' new period.
            dtQuickView.Rows.Clear()
            ' Keeps the picker on the period being loaded; during the first load the ValueChanged
            ' event this may raise is ignored because FormLoaded is still False.
            fsDatePicker.Value = datePickerDate

            ' weight
            myWW = New WorkingWeight(WorkingWeight.WorkWeightType.Flowsheet, Infant, FlowsheetEndDateTime)

            ' EDW
            If myWW.fo.WeightFound Then
                ' Weights are looked up as of the period end, so a weight recorded in the last
                ' minute of the period still counts.
                lblWorkingWeight.Text = "Working Weight as of " & myWW.fo.WeightDateTime.ToStrISODateTimeFmt & ": " & myWW.fo.Value.ToStrISODecimalPlaces(0)
            Else
                lblWorkingWeight.Text = "No working weight found"
            End If

            ' Current weight
            If myWW.CurrentWeight.WeightFound Then
                ' The change is current minus previous, shown unsigned with "up" or "down": 1500
                ' after 1450 gives " up 50", and an unchanged weight shows " up 0".
                Dim lastWeight As Double = myWW.CurrentWeight.Value
                lblWeight.Text = "Weight as of " & myWW.CurrentWeight.WeightDateTime.ToStrISODateTimeFmt & " : " & myWW.CurrentWeight.Value.ToStrISODecimalPlaces(0)
                If myWW.PreviousWeight.WeightFound Then
                    Dim prevWeight As Double = myWW.PreviousWeight.Value
                    Dim dt As DateTime = myWW.PreviousWeight.WeightDateTime
                    Dim perDelta As Double = lastWeight - prevWeight
                    lblWeight.Text &= "; "
                    If perDelta < 0 Then
                        lblWeight.Text &= " down " & Math.Abs(perDelta) & " since " & dt.ToStrISODateTimeFmt
                    Else
                        lblWeight.Text &= " up " & Math.Abs(perDelta) & " since " & dt.ToStrISODateTimeFmt
                    End If
                End If

            Else
                lblWeight.Text = "No current weight found"
            End If

            lblDOB.Text = "Born: " & Infant.BirthDateTime.Value.ToStrISODateTimeFmt
            ' Day of life and PMA are computed for the date on which the period starts, not the
            ' date on which it ends.
            lblDOLPMA.Text = "As of " & FlowsheetStartDateTime.ToStrISODateFmt & " - DOL #" & Infant.DayOfLife(FlowsheetStartDateTime.Date).ToStrISO & " PMA: " & Infant.PMA(FlowsheetStartDateTime.Date)

            ' Time frame text
            lblTimeframe.Text = "24 hour start on " & FlowsheetStartDateTime.ToStrISODateTimeFmt

            ' Patient Name and MRN
            lblPatientName.Text = Infant.FullName
            lblMRN.Text = Infant.MedicalRecordNumber

            ' From now on, the code works with the DataTable because
            ' it is more efficient
            BuildInternalTableData()

            ' Compile other data
            BuildMiscData()
        End If

        ' UI stuff
        BindGrid()

    End Sub
    ''' <summary>
    ''' Sizes the grid to the group box, binds a time-sorted view of dtQuickView, right-aligns the
    ''' urine column and centres the grid; runs after every data refresh, zoom change and resize.
    ''' </summary>
    Private Sub BindGrid()
        With gdQuickView.Grid
            .MaxWidth = grpQuickView.Width
            ' Ten pixels are taken off the height to match the grid's Top offset of 10.
            .MaxHeight = grpQuickView.Height - 10
            .SetupGridFromNonFlowsheetForm(Infant, FlowsheetStartDateTime, FlowsheetEndDateTime, Nothing, Nothing)
            grpQuickView.Controls.Add(gdQuickView.Grid)
            .Top = 10

            ' The view sorts by DataDateTime ascending, because rows are appended in merge order
            ' (source tables, then intake totals, then IV totals) and would otherwise show out of
            ' time order.
            Dim dvQuickView As DataView = New DataView(dtQuickView)
            dvQuickView.Sort = "DataDateTime ASC"
            .Data = dvQuickView

            .RebindGrid()
            .RedrawGrid()

            ' Right justify the special column UrineYesNoOrAmount
            For i As Integer = 0 To .Splits.Count - 1
                ' The urine column mixes amounts and "+" markers, so far alignment keeps the
                ' numbers lined up; every split is searched because the column may sit in any of
                ' them.
                Dim sp As C1.Win.C1TrueDBGrid.Split = gdQuickView.Grid.Splits(i)
                For j As Integer = 0 To sp.DisplayColumns.Count - 1
                    If sp.DisplayColumns(j).DataColumn.DataField = "UrineYesNoOrAmount" Then
                        sp.DisplayColumns(j).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                        sp.DisplayColumns(j).EditorStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    End If
                Next
                sp = Nothing
            Next

            ' Marks the grid object as placed on a form once it has been bound and added.
            gdQuickView.Grid.HasBeenBuiltAndAddedToForm = True

            ' Centres the grid horizontally: a box 800 wide with a grid 600 wide gives a Left of
            ' 100.
            .Left = (grpQuickView.Width - .Width) / 2
        End With
    End Sub
    ''' <summary>
    ''' Adds one typed column per active definition, plus the companion columns that the merge
    ''' fills. It runs once at load; a second run, or two definitions with the same DBColumnname,
    ''' would add a duplicate column name and DataTable would throw DuplicateNameException.
    ''' </summary>
    Private Sub BuildInternalTableStructure()
        ' This default column should alwyas be added by each grid
        dtQuickView.Columns.Add("DataDateTime", GetType(System.DateTime))

        ' Need grid definition here
        For Each colDef As Garvefen.Flowsheet.mdlGridColumnDefinition In gdQuickView.ColumnDefinitionsCurrentlyActive
            ' If DBColumn is just a label, don't bother adding a column to the DataTable
            If colDef.DBColDef Is Nothing OrElse colDef.DBColDef.FieldIsNull("Type") Then
                ' A column added without a type holds strings, so any value assigned to it later
                ' is stored as text.
                dtQuickView.Columns.Add(colDef.DBColumnname)

            Else
                ' If UrineYesNoOrAmount, add an Internal column for numeric sum purposes
                If colDef.DBColumnname = "UrineYesNoOrAmount" Then dtQuickView.Columns.Add("InternalUrineCC", GetType(System.Double))
                ' The column type sets the DataTable type so that values copied from source rows
                ' keep their kind. Select lists get an "Internal" companion that receives the
                ' source table's column of that name, holding the codes behind the display text.
                Select Case colDef.DBColDef.Type
                    Case modFlowsheetEnums.GridColumnType.Time
                        dtQuickView.Columns.Add(colDef.DBColumnname, GetType(System.DateTime))
                    Case modFlowsheetEnums.GridColumnType.Number
                        dtQuickView.Columns.Add(colDef.DBColumnname, GetType(System.Double))
                    Case modFlowsheetEnums.GridColumnType.SingleSelectList _
                        , modFlowsheetEnums.GridColumnType.MultiSelectList
                        dtQuickView.Columns.Add(colDef.DBColumnname, GetType(System.String))
                        dtQuickView.Columns.Add("Internal" & colDef.DBColumnname, GetType(System.String))
                    Case modFlowsheetEnums.GridColumnType.Text
                        dtQuickView.Columns.Add(colDef.DBColumnname, GetType(System.String))
                    Case modFlowsheetEnums.GridColumnType.Boolean
                        ' Flowsheet boolean columns are supposed to be nullable if the 
                        ' underlying table column is nullable
                        dtQuickView.Columns.Add(colDef.DBColumnname, GetType(System.Boolean))
                        ' Rows created for another table's entry therefore show False here instead
                        ' of DBNull; BMYesNo, for example, stays False unless an output row with
                        ' stool data sets it.
                        dtQuickView.Columns(colDef.DBColumnname).DefaultValue = False
                    Case modFlowsheetEnums.GridColumnType.Special
                        Select Case colDef.DBColDef.SpecialType
                            Case modFlowsheetEnums.GridSpecialColumnType.Checklist
                                dtQuickView.Columns.Add("Internal" & colDef.DBColumnname, GetType(System.String))
                                dtQuickView.Columns.Add(colDef.DBColumnname, GetType(System.String))
                            ' The two suffixed companions are filled from LotNumber1 and
                            ' LotNumber2 of NrsIntakes rows.
                            Case modFlowsheetEnums.GridSpecialColumnType.LotNumber
                                dtQuickView.Columns.Add(colDef.DBColumnname, GetType(System.String))
                                dtQuickView.Columns.Add(colDef.DBColumnname & "1", GetType(System.String))
                                dtQuickView.Columns.Add(colDef.DBColumnname & "2", GetType(System.String))
                            ' The Barcode companion is filled from the Barcode column of
                            ' NrsIntakes rows.
                            Case modFlowsheetEnums.GridSpecialColumnType.BreastMilkBarcodeCheck
                                dtQuickView.Columns.Add(colDef.DBColumnname, GetType(System.Boolean))
                                dtQuickView.Columns.Add("Barcode", GetType(System.String))
                            Case Else
                                dtQuickView.Columns.Add(colDef.DBColumnname, GetType(System.String))
                        End Select
                    Case Else
                        ' Treat any other column type as a text column
                        dtQuickView.Columns.Add(colDef.DBColumnname, GetType(System.String))

                End Select
            End If
        Next

    End Sub
    ''' <summary>
    ''' Merge order: each source table in list order, then intake totals, then IV totals; where two
    ''' sources write the same cell of a row, the later write wins.
    ''' </summary>
    Private Sub BuildInternalTableData()
        tablesToSelectFrom = Nothing
        ' Get list of tables used in the page
        BuildTableList()

        For Each sourceTable As String In tablesToSelectFrom
            ' Tables whose names start with "Nrs", and the O2 therapy run table, are read with
            ' Revised = 0 so that only unrevised rows count; every other table is read without
            ' that filter.
            Dim revFieldPresent As Boolean = IIf(sourceTable.StartsWith("Nrs") OrElse sourceTable = "InfantO2TherapyRunDetails", True, False)
            CheckSourceTableAndFillInternalTable(sourceTable, revFieldPresent)
        Next

        AddSpecialIntakeFields()
        AddSpecialIVFields()
    End Sub
    ''' <summary>
    ''' Collects the tables behind the active columns; columns of the pseudo-table "QuickView" are
    ''' derived values, so each is mapped to the real table holding its inputs.
    ''' </summary>
    Private Sub BuildTableList()
        For Each colDef As Garvefen.Flowsheet.mdlGridColumnDefinition In gdQuickView.ColumnDefinitionsCurrentlyActive
            If tablesToSelectFrom Is Nothing OrElse Array.IndexOf(tablesToSelectFrom, colDef.DBTableName) = -1 Then
                If colDef.DBTableName <> "QuickView" Then
                    AddATable(colDef.DBTableName)
                Else  ' NoSchema columns
                    ' Visual Basic Case arms do not fall through, so the four SumOf columns add no
                    ' table here; their values come from the running totals in
                    ' AddSpecialIntakeFields and AddSpecialIVFields.
                    Select Case colDef.DBColumnname
                        Case "BaseExcess"
                            AddATable("NrsBloodGases")
                        Case "BPSummary"
                            AddATable("NrsVitals1")
                        Case "O2SatsPrePost"
                            AddATable("NrsVitals")
                        Case "DeliveryMode"
                            AddATable("InfantO2TherapyRunDetails")
                        Case "SumOfIVml"
                        Case "SumOfEnteralml"
                        Case "SumOfBreastMinutes"
                        Case "SumOfResiduals"
                        Case "UrineYesNoOrAmount"
                            AddATable("NrsOutputs")
                        Case "BMYesNo"
                            AddATable("NrsOutputs")
                    End Select
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Appends tableName only when it is not already listed, so the list keeps first-seen order
    ''' with no duplicates.
    ''' </summary>
    Private Sub AddATable(ByVal tableName As String)
        If tablesToSelectFrom Is Nothing OrElse Array.IndexOf(tablesToSelectFrom, tableName) = -1 Then
            Dim num As Integer
            If tablesToSelectFrom Is Nothing Then
                num = 0
            Else
                num = tablesToSelectFrom.Count
            End If
            ' With three names already held, num is 3 and ReDim Preserve (3) gives four slots, and
            ' index 3 takes the new name.
            ReDim Preserve tablesToSelectFrom(num)   ' Expand the array by one
            tablesToSelectFrom(num) = tableName
        End If
    End Sub
    ''' <summary>
    ''' Reads one source table for the current period and merges each of its rows into dtQuickView
    ''' by combined date and time, copying matching columns and deriving the pseudo-columns for that
    ''' table.
    ''' </summary>
    Private Sub CheckSourceTableAndFillInternalTable(ByVal tableName As String, ByVal RevisedFieldPresent As Boolean)
        Dim SQL As String

        If RevisedFieldPresent Then
            ' FlowsheetTimeFrameSelect is appended straight after the PatientID test, so its
            ' fragment supplies its own connector; OrgID and PatientID pass through SQLStr and
            ' SQLInt.
            SQL = "SELECT * FROM " & tableName & " WHERE OrgID = " & SQLStr(Infant.OrgID) & " AND PatientID = " & SQLInt(Infant.PatientID) & FlowsheetTimeFrameSelect & " AND Revised = 0"
        Else
            SQL = "SELECT * FROM " & tableName & " WHERE OrgID = " & SQLStr(Infant.OrgID) & " AND PatientID = " & SQLInt(Infant.PatientID) & FlowsheetTimeFrameSelect
        End If

        Dim dtFS As DataTable = Nothing
        ' dtFS is passed as Nothing and read afterwards, so CreateAndFillDt supplies the filled
        ' table through that argument.
        CreateAndFillDt(SQL, dtFS)

        For Each drFS As DataRow In dtFS.Rows
            Dim drQV As DataRow
            Dim newRowToAddOnCompletion As Boolean = False

            ' Check if the row exists in new sorted dt (keyed on DataDateTime), otherwise add it
            Dim drsQV() As DataRow = dtQuickView.Select("DataDateTime = " & SQLDateTime(DbDateTimeCombine(drFS("DataDate"), drFS("DataTime")), True))
            ' The first match is reused, so entries from several tables, or several rows of one
            ' table, recorded at the same minute share one grid row; Select sees only rows already
            ' added to the table.
            If drsQV.Count > 0 Then
                drQV = drsQV(0)
            Else
                drQV = dtQuickView.NewRow
                drQV("DataDateTime") = DbDateTimeCombine(drFS("DataDate"), drFS("DataTime"))
                ' DataTime holds the formatted time text; a row found by Select keeps the text set
                ' when it was first created.
                drQV("DataTime") = DbDate(drFS("DataTime")).ToStrISOTimeFmt
                newRowToAddOnCompletion = True
            End If

            ' A column is copied only when the grid definition finds it for this table and
            ' dtQuickView has a column of that name; DataTime is skipped so the formatted text set
            ' above is kept.
            For Each dc As DataColumn In dtFS.Columns
                ' If column exists in dtQuickView and in the grid definition and is not revised or revision (handled by e.g. UrineYesNoOrAmount)
                If gdQuickView.FindColumn(tableName, dc.ColumnName) IsNot Nothing AndAlso dtQuickView.Columns.Contains(dc.ColumnName) AndAlso dc.ColumnName <> "DataTime" Then
                    drQV(dc.ColumnName) = drFS(dc.ColumnName)
                    ' For select lists and checklists, the source row's "Internal" column is
                    ' copied too when the source has one, keeping the codes next to their display
                    ' text.
                    If gdQuickView.FindColumn(tableName, dc.ColumnName).DBColDef.Type = modFlowsheetEnums.GridColumnType.SingleSelectList _
                       OrElse gdQuickView.FindColumn(tableName, dc.ColumnName).DBColDef.Type = modFlowsheetEnums.GridColumnType.MultiSelectList Then
                        If dtFS.Columns.Contains("Internal" & dc.ColumnName) Then drQV("Internal" & dc.ColumnName) = drFS("Internal" & dc.ColumnName)
                    End If
                    If gdQuickView.FindColumn(tableName, dc.ColumnName).DBColDef.Type = modFlowsheetEnums.GridColumnType.Special AndAlso _
                        gdQuickView.FindColumn(tableName, dc.ColumnName).DBColDef.SpecialType = modFlowsheetEnums.GridSpecialColumnType.Checklist Then
                        If dtFS.Columns.Contains("Internal" & dc.ColumnName) Then drQV("Internal" & dc.ColumnName) = drFS("Internal" & dc.ColumnName)
                    End If
                End If
            Next

            ' Per-table derived columns; DataTable column lookups ignore case here, so "bpsummary"
            ' matches a column named BPSummary.
            Select Case LCase(tableName)

                Case LCase("NrsVitals1")
                    If dtQuickView.Columns.Contains("bpsummary") Then
                        drQV("bpsummary") = Flowsheet.NrsVitals.modVitalsFunctions.FormatBPTextForQuickView(drFS)
                    End If

                Case LCase("NrsBloodGases")
                    ' Special columns
                    If dtQuickView.Columns.Contains("baseexcess") Then
                        ' The Base sign decides the text: a basevalue of 4.2 with "-" becomes
                        ' -4.2, with "+" it gets a leading "+", and any other sign leaves it
                        ' unsigned.
                        Select Case DbStr(drFS("Base"))
                            Case "-"
                                drQV("baseexcess") = (DbDbl(drFS("basevalue")) * -1).ToStrISODecimalPlaces(3)
                            Case "+"
                                drQV("baseexcess") = "+" & DbDbl(drFS("basevalue")).ToStrISODecimalPlaces(3)
                            Case Else
                                drQV("baseexcess") = DbDbl(drFS("basevalue")).ToStrISODecimalPlaces(3)
                        End Select
                    End If

                Case LCase("NrsVitals")
                    If dtQuickView.Columns.Contains("o2satsprepost") Then
                        Dim osatVal As String = ""
                        ' Sats are shown as "pre/post" with "--" for a missing side: a pre value
                        ' of 95 with no post value gives "95/--", and when both are missing the
                        ' cell gets an empty string.
                        If Not IsDBNull(drFS("O2SatPre")) Or Not IsDBNull(drFS("O2SatPost")) Then
                            If IsDBNull(drFS("O2SatPre")) Then
                                osatVal = "--"
                            Else
                                osatVal = DbDbl(drFS("O2SatPre")).ToStrISODecimalPlaces(0)
                            End If
                            osatVal &= "/"
                            If IsDBNull(drFS("O2SatPost")) Then
                                osatVal &= "--"
                            Else
                                osatVal &= DbDbl(drFS("O2SatPost")).ToStrISODecimalPlaces(0)
                            End If
                        End If
                        drQV("o2satsprepost") = osatVal
                    End If
                    ' Respiratory Therapy table doesn't go to quick view for now.

                Case LCase("NrsOutputs")
                    ' Any stool amount, stool type or non-empty stool source sets BMYesNo; no
                    ' branch sets it back to False for a later row at the same time.
                    If IsDBNull(drFS("StoolCC")) = False Or IsDBNull(drFS("StoolType")) = False Or DbStr(drFS("StoolSource")) & "" <> "" Then
                        drQV("BMYesNo") = True
                    End If

                    ' An amount takes precedence: with UrineCC, both the display text and the
                    ' numeric InternalUrineCC are set; with only a urine source, the cell shows
                    ' "+" and InternalUrineCC stays empty.
                    If IsDBNull(drFS("UrineCC")) = False Then
                        drQV("UrineYesNoOrAmount") = DbDbl(drFS("UrineCC")).ToStrISODecimalPlaces(-1, "NrsOutputs", "UrineCC")
                        drQV("InternalUrineCC") = DbDbl(drFS("UrineCC"))
                    ElseIf DbStr(drFS("UrineSource")) <> "" Then
                        drQV("UrineYesNoOrAmount") = "+"
                    End If

                Case LCase("NrsIntakes")
                    ' The lot number companions exist only when the LotNumber column was built,
                    ' and Barcode only beside BarcodeVerified, hence each check.
                    If dtQuickView.Columns.Contains("LotNumber") Then
                        drQV("LotNumber1") = DbStr(drFS("LotNumber1"))
                        drQV("LotNumber2") = DbStr(drFS("LotNumber2"))
                    End If
                    If dtQuickView.Columns.Contains("BarcodeVerified") Then
                        drQV("Barcode") = DbStr(drFS("Barcode"))
                    End If

            End Select

            ' The row joins the table only once filled, and a later source row with the same time
            ' then finds it through Select.
            If newRowToAddOnCompletion = True Then dtQuickView.Rows.Add(drQV)
        Next

    End Sub
    ''' <summary>
    ''' Merges intake running totals into rows keyed on IntakeDateTime; zero totals leave their
    ''' cells blank instead of writing 0, but a new row is still added for that time.
    ''' </summary>
    Private Sub AddSpecialIntakeFields()
        ' Non-Heplock Intakes
        Dim dtIntakeRunningTotals As DataTable = Garvefen.Flowsheet.NrsIntakes.modIntakesFunctions.IntakeRunningTotals(Infant, FlowsheetStartDateTime, FlowsheetEndDateTime)
        For Each drRT As DataRow In dtIntakeRunningTotals.Rows
            Dim drQV As DataRow
            Dim newRowToAddOnCompletion As Boolean = False

            ' Check if the row exists in dtQuickView, otherwise add it
            Dim drsQV() As DataRow = dtQuickView.Select("DataDateTime = " & SQLDateTime(drRT("IntakeDateTime"), True))
            If drsQV.Count > 0 Then
                drQV = drsQV(0)
            Else
                drQV = dtQuickView.NewRow
                drQV("DataDateTime") = drRT("IntakeDateTime")
                drQV("DataTime") = DbDate(drRT("IntakeDateTime")).ToStrISOTimeFmt
                newRowToAddOnCompletion = True
            End If

            ' Enteral volume is PO plus NG/GT plus other, e.g. 10 + 5 + 0 gives 15; a sum of 0
            ' leaves the cell untouched.
            If dtQuickView.Columns.Contains("SumOfEnteralml") AndAlso DbDbl(drRT("POml")) + DbDbl(drRT("NgGtml")) + DbDbl(drRT("Otherml")) <> 0 Then
                drQV("SumOfEnteralml") = DbDbl(drRT("POml")) + DbDbl(drRT("NgGtml")) + DbDbl(drRT("Otherml"))
            End If

            If dtQuickView.Columns.Contains("SumOfBreastMinutes") AndAlso DbDbl(drRT("BreastMinutes")) <> 0 Then
                drQV("SumOfBreastMinutes") = DbDbl(drRT("BreastMinutes"))
            End If

            If dtQuickView.Columns.Contains("SumOfResiduals") AndAlso DbDbl(drRT("Residamount")) <> 0 Then
                drQV("SumOfResiduals") = DbDbl(drRT("Residamount"))
            End If

            If newRowToAddOnCompletion = True Then dtQuickView.Rows.Add(drQV)

        Next

    End Sub
    ''' <summary>
    ''' Same pattern as the intake totals, keyed on IVEntryDateTime, filling SumOfIVml only when
    ''' TotalmlForTime is non-zero.
    ''' </summary>
    Private Sub AddSpecialIVFields()
        ' IVs
        Dim dtIVRunningTotals As DataTable = Garvefen.Flowsheet.NrsIVs.modIVsFunctions.IVRunningTotals(Infant, FlowsheetStartDateTime, FlowsheetEndDateTime)
        For Each drRT As DataRow In dtIVRunningTotals.Rows
            Dim drQV As DataRow
            Dim newRowToAddOnCompletion As Boolean = False

            ' Check if the row exists in dtQuickView, otherwise add it
            Dim drsQV() As DataRow = dtQuickView.Select("DataDateTime = " & SQLDateTime(drRT("IVEntryDateTime"), True))
            If drsQV.Count > 0 Then
                drQV = drsQV(0)
            Else
                drQV = dtQuickView.NewRow
                drQV("DataDateTime") = drRT("IVEntryDateTime")
                drQV("DataTime") = DbDate(drRT("IVEntryDateTime")).ToStrISOTimeFmt
                newRowToAddOnCompletion = True
            End If

            If dtQuickView.Columns.Contains("SumOfIVml") AndAlso DbDbl(drRT("TotalmlForTime")) <> 0 Then
                drQV("SumOfIVml") = DbDbl(drRT("TotalmlForTime"))
            End If

            If newRowToAddOnCompletion = True Then dtQuickView.Rows.Add(drQV)
        Next

    End Sub

    ''' <summary>
    ''' Resets the user's zoom factor to 1 before closing, so the zoom chosen on this form is not
    ''' kept.
    ''' </summary>
    Private Sub CmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdClose.Click
        NNMGlobals.CurrentUser.ZoomFactor = 1
        Me.Close()
    End Sub
    ''' <summary>
    ''' Fills the summary boxes; fluid totals, fluid target and urine output need a working weight
    ''' and stay cleared without one, while the environment lookup runs either way.
    ''' </summary>
    Private Sub BuildMiscData()
        ' Big number crunch
        ' Clear tectboxes initially
        TxtIV.Clear()
        TxtEnteral.Clear()
        TxtUrine.Clear()
        TxtUrinemlkg.Clear()
        TxtUrineHour.Clear()
        TxtTotal.Clear()
        TxtTtlHour.Clear()
        LblTargetL1.Text = "Target: "
        lblTargetL2.Text = ""
        lblPOpercent.Text = ""

        ' Clear textboxes if they are not calculable
        txtEnv.Clear()
        lblEnvAsOf.Text = ""
        LblOutputAsOf.Text = ""
        ' A tooltip from an earlier refresh is disposed so that the box cannot keep stale text; a
        ' new one is made only when an environment entry exists.
        If envToolTip IsNot Nothing Then
            envToolTip.Dispose()
            envToolTip = Nothing
        End If

        If myWW.fo.WeightFound Then
            myFNCalc = New FNCalcs(Infant, FlowsheetStartDateTime, FlowsheetEndDateTime, True, myWW.fo.Value)

            TxtIV.Text = myFNCalc.IVccWithLipidsAndBlood.ToStrISODecimalPlaces(5)
            TxtEnteral.Text = myFNCalc.OralNGCC.ToStrISODecimalPlaces(5)
            ' The PO percentage is shown only when there is enteral volume, so no percentage
            ' appears for a day without feeds.
            If myFNCalc.OralNGCC > 0 Then lblPOpercent.Text = "(" & myFNCalc.POPctEnteral.ToStrISODecimalPlaces(5) & "% PO)"

            TxtTotal.Text = myFNCalc.TotalFluids.ToStrISODecimalPlaces(5)
            TxtTtlHour.Text = myFNCalc.TotalFluidsPerKg.ToStrISODecimalPlaces(5)

            ' Fluid target
            If NNMConfigItem("FluidTargetDisplay") = "weight-based" Then
                ' With FluidTargetDisplay set to weight-based, the per-kg target is shown per hour
                ' or per day according to FluidTargetUnits; any other setting uses the absolute
                ' target, always per hour. The "as of" line is shown whenever a target exists,
                ' even when its hourly amount is 0 and the target text stays "Target: ".
                If myFNCalc.CurrFluidTargetMlPerKg IsNot Nothing Then
                    If myFNCalc.CurrFluidTargetMlPerKg.TargetAmountPerHr > 0 Then
                        If NNMConfigItem("FluidTargetUnits") = "ml/kg/hr" Then
                            LblTargetL1.Text = "Target: " & myFNCalc.CurrFluidTargetMlPerKg.TargetAmountPerHr.ToStrISODecimalPlaces(5)
                        Else
                            LblTargetL1.Text = "Target: " & myFNCalc.CurrFluidTargetMlPerKg.TargetAmountPerDay.ToStrISODecimalPlaces(5)
                        End If
                        LblTargetL1.Text &= " " & NNMConfigItem("FluidTargetUnits")
                    End If
                    lblTargetL2.Text = "as of " & myFNCalc.CurrFluidTargetMlPerKg.TargetDateTime.ToStrISODateTimeFmt
                End If
            Else ' configured as absolute amount
                If myFNCalc.CurrFluidTargetMl IsNot Nothing Then
                    If myFNCalc.CurrFluidTargetMl.TargetAmountPerHr > 0 Then
                        ' Always calculated as ml per hr for absolute amounts
                        LblTargetL1.Text = "Target: " & myFNCalc.CurrFluidTargetMl.TargetAmountPerHr.ToStrISODecimalPlaces(5)
                        LblTargetL1.Text &= " ml/hr"
                    End If
                    lblTargetL2.Text = "as of " & myFNCalc.CurrFluidTargetMl.TargetDateTime.ToStrISODateTimeFmt
                End If
            End If

            ' Urine amount
            TxtUrine.Text = myFNCalc.UrineOutputCC.ToStrISODecimalPlaces(5)
            TxtUrinemlkg.Text = myFNCalc.UrineOutputCCperKg.ToStrISODecimalPlaces(5)
            ' Urine per kg per hour at the latest entry; the label below separates a period with
            ' no output entries from one with a real value.
            TxtUrineHour.Text = myFNCalc.UrineOutputCCPerKgPerHrAtTimeOfLastEntry.OutputAmount.ToStrISODecimalPlaces(5)

            If myFNCalc.UrineOutputCCPerKgPerHrAtTimeOfLastEntry.OutputEntriesFound Then
                LblOutputAsOf.Text = "As of " & myFNCalc.UrineOutputCCPerKgPerHrAtTimeOfLastEntry.OutputAsOfDateTime.ToStrISODateTimeFmt
            Else
                LblOutputAsOf.Text = "No output entries for time period."
            End If


        End If

        ' labels for tempenv, because that is a BP, deal with it

        Dim sqlEnv As String = "Select top 1 TempEnvID, InternalTempEnvID, DataDate, DataTime from NrsVitals1 where OrgID = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & " and Revised = 0" & NDDateTime.SQLTimeframe("DataDate", "DataTime", FlowsheetStartDateTime, FlowsheetEndDateTime) & " and TempEnvID is not null and TempEnvID <> ''  order by Datadate desc, Datatime desc"
        ' Only the newest non-empty environment entry of the period counts: TOP 1 ordered by date
        ' and time descending, restricted to rows with Revised = 0.
        Dim dtEnv As DataTable = Nothing
        CreateAndFillDt(sqlEnv, dtEnv)
        If dtEnv.Rows.Count > 0 Then
            Dim drEnv As DataRow = dtEnv.Rows(0)
            lblEnvAsOf.Text = " as of " & DbDateTimeCombineStr(drEnv("DataDate"), drEnv("DataTime"))

            ' Set up tooltip for Environment
            Dim tooltipEnv As New C1.Win.C1SuperTooltip.C1SuperTooltip()
            ' Kept in a field so that it can be disposed at the next refresh or when the form
            ' closes.
            envToolTip = tooltipEnv
            ' Reuses the grid's multi-select templates; each code and description is HTML-encoded
            ' before it replaces CODE and DESCRIPTION, so characters such as < or & show
            ' literally.
            Dim tooltipStringEnv As String = gdQuickView.Grid.multiSelectToolTipTemplateStart.Replace("COLUMNNAME", "Environment")
            txtEnv.Text = DbStr(drEnv("TempEnvID"))
            ' The ID list held in InternalTempEnvID is expanded into code rows, one tooltip line
            ' per code.
            Dim dvEnv As DataView = Garvefen.Flowsheet.NursingFlowsheetCodes.GetEntriesFromFlowsheetCodeIDList(DbStr(drEnv("InternalTempEnvID")))
            For Each rvEnv As DataRowView In dvEnv
                tooltipStringEnv &= gdQuickView.Grid.multiSelectToolTipTemplateEntry.Replace("CODE", HttpUtility.HtmlEncode(DbStr(rvEnv("code")))).Replace("DESCRIPTION", HttpUtility.HtmlEncode(DbStr(rvEnv("CodeDescription"))))
            Next
            tooltipStringEnv &= gdQuickView.Grid.multiSelectToolTipTemplateEnd
            tooltipEnv.IsBalloon = True
            tooltipEnv.SetToolTip(txtEnv, tooltipStringEnv)
        End If
    End Sub

    ''' <summary>
    ''' Tooltip owned by the form; disposed in BuildMiscData before each rebuild and in the
    ''' FormClosed handler.
    ''' </summary>
    Private envToolTip As C1.Win.C1SuperTooltip.C1SuperTooltip = Nothing

    Private Sub frmQuickView_FormClosedEnvToolTip(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        If envToolTip IsNot Nothing Then
            envToolTip.Dispose()
            envToolTip = Nothing
        End If
    End Sub

    Private Sub CmdNutrCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNutrCalc.Click
        ' The dialogs receive the current period and are disposed by Using once closed.
        Using frmNC As New frmNutritionCalculations(Infant, FlowsheetStartDateTime.Date)
            frmNC.ShowDialog()
        End Using
    End Sub
    Private Sub CmdScorSum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdScorSum.Click
        Using fssummaryscore As New frmScoringSummary(Infant, FlowsheetStartDateTime, FlowsheetEndDateTime, False)
            fssummaryscore.ShowDialog()
        End Using
    End Sub

    ' handle the showtooltip event for the grid - show the event, return append text to tooltip
    ' This method sets several variables in the TooltipEventArgs - it is suggested that they
    ' can be set at register time, and just toggled here as desired.
    ' WARNING: the tooltip MUST be scoped on the form, NOT the grid control, for this to work correctly.
    Private Sub grid_ShowTooltip(ByVal sender As Object, ByRef e As Flowsheet.FlowsheetGrid.TooltipEventArgs)
        ' Only the enteral and IV sum columns are handled; for those, Handled is set True even
        ' when the sum is 0 and no tooltip is built, and other columns leave e unchanged.
        Dim usingColumnName As String = LCase(e.gridColumnDefinition.DBColumnname)

        Select Case usingColumnName
            Case "sumofenteralml"
                If DbDbl(gdQuickView.Grid.Data(e.rowIndex)("sumofenteralml")) > 0 Then
                    ' Details are fetched for the row's exact DataDateTime, the same key the
                    ' running totals were merged on.
                    Dim FeedingsDT As DataTable = Flowsheet.NrsIntakes.modIntakesFunctions.IntakeDetailsForATime(Infant, DbDate(gdQuickView.Grid.Data(e.rowIndex)("DataDateTime")))

                    Dim feedingtooltipString As String = feedingTemplateStart.Replace("COLUMNNAME", "Enteral Details")
                    Dim feedingTooltipEntry As String = ""
                    Dim feedingTooltipEntryEnd As String = ""
                    For Each drrow As DataRow In FeedingsDT.Rows
                        feedingTooltipEntry = ""
                        ' Each diet line reads like "Diet: 30ml  (PO: 10ml, NG/GT: 20ml)", and the
                        ' bracketed part is left out when both values are 0 or less.
                        feedingTooltipEntry = DbStr(drrow("IntakeDiet")) & ": " & DbDbl(drrow("TotalForDietml")).ToStrISODecimalPlaces(5) & "ml  "
                        feedingTooltipEntryEnd = ""
                        If DbDbl(drrow("POml")) > 0 Then
                            feedingTooltipEntryEnd &= "PO: " & DbDbl(drrow("POml")).ToStrISODecimalPlaces(5) & "ml"
                        End If
                        If DbDbl(drrow("NgGtml")) > 0 Then
                            If feedingTooltipEntryEnd <> "" Then feedingTooltipEntryEnd &= ", "
                            feedingTooltipEntryEnd &= "NG/GT: " & DbDbl(drrow("NgGtml")).ToStrISODecimalPlaces(5) & "ml"
                        End If
                        If feedingTooltipEntryEnd <> "" Then
                            feedingTooltipEntryEnd = "  (" & feedingTooltipEntryEnd & ")"
                            feedingTooltipEntry &= feedingTooltipEntryEnd
                        End If

                        feedingtooltipString &= feedingToolTipTemplateEntry.Replace("MYTEXT", feedingTooltipEntry)
                    Next

                    feedingtooltipString &= feedingToolTipTemplateEnd

                    gdQuickView.Grid.toolTip.IsBalloon = True
                    ' Attached to the form rather than to the grid, as the warning above requires.
                    gdQuickView.Grid.toolTip.SetToolTip(Me, feedingtooltipString)
                End If
                e.Handled = True
            Case "sumofivml"
                If DbDbl(gdQuickView.Grid.Data(e.rowIndex)("sumofivml")) > 0 Then
                    Dim IVsDT As DataTable = Flowsheet.NrsIVs.modIVsFunctions.IVDetailsForATime(Infant, DbDate(gdQuickView.Grid.Data(e.rowIndex)("DataDateTime")))

                    Dim IVtooltipString As String = feedingTemplateStart.Replace("COLUMNNAME", "IV Details")
                    Dim IVTooltipEntry As String = ""
                    For Each drrow As DataRow In IVsDT.Rows
                        IVTooltipEntry = ""
                        IVTooltipEntry = DbStr(drrow("IVDescription")) & ": " & DbDbl(drrow("IVAmountInfused")).ToStrISODecimalPlaces(5) & "ml  "

                        IVtooltipString &= feedingToolTipTemplateEntry.Replace("MYTEXT", IVTooltipEntry)
                    Next

                    IVtooltipString &= feedingToolTipTemplateEnd

                    gdQuickView.Grid.toolTip.IsBalloon = True
                    gdQuickView.Grid.toolTip.SetToolTip(Me, IVtooltipString)
                End If
                e.Handled = True
        End Select
    End Sub
    Private Sub CmdFSComments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFSComments.Click
        Using frm As New Flowsheet.frmFlowsheetComments("all", Infant, FlowsheetTimeFrameSelect, FlowsheetStartDateTime, Flowsheet.FlowsheetGridDefinitions.gridDefinitions)
            ' An audit view record is written before the comments dialog opens.
            clsNNMAudit.AuditNNMCreateViewRecord(Infant.PatientID, "Flowsheet Comments")
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub CmdMedOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdMedOrder.Click
        Using frm As New frmNNMInfantMedications(Infant, currentWorkingDateTime)
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub cmdPreviousDay_Click(sender As Object, e As EventArgs) Handles cmdPrevDay.Click
        ' Steps back only if the day before the current period end is not before the birth date;
        ' setting the picker then runs the full checks in fsDatePicker_ValueChanged.
        Dim previousDate As Date = FlowsheetEndDateTime.AddDays(-1)

        If previousDate < Infant.BirthDate Then
            MsgBox("You cannot view flowsheets earlier than the birth day of the patient")
            Exit Sub
        End If

        fsDatePicker.Value = fsDatePicker.Value.AddDays(-1)

    End Sub

    Private Sub cmdNextDay_Click(sender As Object, e As EventArgs) Handles CmdNextDay.Click
        ' No checks here; fsDatePicker_ValueChanged rejects a period that would start after the
        ' server's current time.
        fsDatePicker.Value = fsDatePicker.Value.AddDays(1)
    End Sub

    Private Property datePickerDate As Date
    ''' <summary>
    ''' Set before the picker is put back to datePickerDate, so that the ValueChanged event raised
    ''' by the reset is ignored.
    ''' </summary>
    Private Property skipDatePickerValueChange As Boolean
    Private Sub fsDatePicker_ValueChanged(ByVal o As Object, ByVal e As EventArgs) Handles fsDatePicker.ValueChanged
        ' The flag is cleared as it is consumed, so only one event is ignored per reset.
        If Not FormLoaded OrElse skipDatePickerValueChange = True Then
            skipDatePickerValueChange = False
            Exit Sub
        End If
        Dim previousAdmission As AdmissionData
        ' Do the proper error processing

        '1. Flowsheet start in the future (allow it to click up to the current 24 hour period)
        Dim proposedFSStartDateTime As Date = fsDatePicker.Value + FlowsheetStartTime.TimeOfDay
        ' Compared with the database server's clock; the current period is allowed because its
        ' start has already passed.
        If proposedFSStartDateTime > SQLServerDateTime() Then
            skipDatePickerValueChange = True
            fsDatePicker.Value = datePickerDate
            MsgBox("You are not allowed to view into the future.", vbOKOnly, "Error")
            Exit Sub
        End If

        ' 2. Flowsheet start before birthdate
        Dim proposedFSEndDateTime As Date = ((fsDatePicker.Value.Date.Add(FlowsheetStartTime.TimeOfDay)).AddDays(1)).AddMinutes(-1)
        ' The period end, not its start, is checked against the birth time, so the period in which
        ' the birth happened can be viewed.
        If proposedFSEndDateTime < Infant.BirthDateTime Then
            skipDatePickerValueChange = True
            fsDatePicker.Value = datePickerDate
            MsgBox("You can not view flowsheets earlier than the birth day of the patient")
            Exit Sub
        End If

        ' datePickerDate is not updated until further down, so FlowsheetStartDateTime and
        ' FlowsheetEndDateTime here still describe the period shown before this change; the
        ' lookups therefore use the proposed period. Infant is
        ' shared with the rest of the program, so ActiveAdmission is saved first and put back if
        ' no admission is found.
        previousAdmission = Infant.ActiveAdmission
        ' An admission at the period start is tried first, then one at the period end, so a period
        ' in which the admission began is still accepted.
        Dim CDT As Date = proposedFSStartDateTime
        Infant.ActiveAdmission = Infant.AdmissionAsOf(CDT)
        If Infant.ActiveAdmission Is Nothing Then
            Infant.ActiveAdmission = Infant.AdmissionAsOf(proposedFSEndDateTime)
        End If

        If Infant.ActiveAdmission Is Nothing Then
            skipDatePickerValueChange = True
            MsgBox("You can not view flowsheets earlier than the admit day of the patient")
            Infant.ActiveAdmission = previousAdmission
            fsDatePicker.Value = datePickerDate
            Exit Sub
        End If


        ' Committed only after every check passes; from here FlowsheetStartDateTime and the other
        ' period properties describe the new period.
        datePickerDate = fsDatePicker.Value
        currentWorkingDateTime = datePickerDate + FlowsheetStartTime.TimeOfDay
        InitializeQuickView(True)

        skipDatePickerValueChange = False
    End Sub

    Private Sub zoomBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles zoomBar.ValueChanged
        ' A bar value of 150 gives a factor of 1.5 and the label "150%"; the factor is stored on
        ' the current user and applied by rebinding without reloading data.
        Dim factor As Double = zoomBar.Value / 100.0
        lblCurrentZoom.Text = zoomBar.Value.ToString + "%"
        If FormLoaded Then
            NNMGlobals.CurrentUser.ZoomFactor = factor
            InitializeQuickView(False)
        End If
    End Sub

    Private Sub frmQuickView_ResizeEnd(sender As Object, e As EventArgs) Handles MyBase.ResizeEnd
        ' Rebinding fits the grid to the new size of the group box.
        If FormLoaded Then InitializeQuickView(False)
    End Sub

    Private Sub cmdDiag_Click(sender As Object, e As EventArgs) Handles cmdDiag.Click
        Using frm As New frmNNMInfantDiagnoses(Infant, FlowsheetStartDateTime)
            frm.ShowDialog()
        End Using
    End Sub
    Private Sub CmdHelp_Click(sender As Object, e As EventArgs) Handles CmdHelp.Click
        ShowNNMHelp(Me, "Quick_View_Screen.htm")
    End Sub
    Private Sub cmdlines_Click(sender As Object, e As EventArgs) Handles cmdlines.Click
        ' Captions come from the grid definitions, with fixed wording when a caption is blank.
        Dim nursingCareCaption As String = Garvefen.Flowsheet.FlowsheetGridDefinitions.gridDefinitions("NrsNursingCares").Caption
        Dim woundCaption As String = Garvefen.Flowsheet.FlowsheetGridDefinitions.gridDefinitions("NrsWounds").Caption
        If nursingCareCaption = "" Then nursingCareCaption = "Nursing Care"
        If woundCaption = "" Then woundCaption = "Wound/Line Care"

        ' Sorted ascending so the last row is the latest care entry; EntityDateTime is used when
        ' present, else DataDate plus DataTime, and Revision orders entries with equal times.
        Dim sql As String = "" _
            & "SELECT *, isnull(EntityDateTime, DataDate + DataTime) As SortDateTime " _
            & "FROM NrsNursingCares " _
            & "WHERE OrgID = " & SQLStr(Infant.OrgID) & " " _
            & "AND PatientID = " & SQLInt(Infant.PatientID) & " " _
            & "AND Revised = " & SQLBool(False, True) _
            & FlowsheetTimeFrameSelect & " " _
            & "ORDER BY SortDateTime, Revision ASC"

        Dim dtNursingCares As DataTable = Nothing
        CreateAndFillDt(sql, dtNursingCares)

        Dim ssv As New Flowsheet.FlowsheetGrid.SummaryViewBuilder

        If dtNursingCares.Rows.Count = 0 Then
            ssv.AddBoldLine(" There were no " & nursingCareCaption & " entries during the timeframe displayed.")
        Else
            ' Only the wounds of this latest nursing care entry are listed.
            Dim currentNursingCareRow As DataRow = dtNursingCares.Rows(dtNursingCares.Rows.Count - 1)
            Dim NrsNursingCaresID As Integer = DbInt(currentNursingCareRow("NrsNursingCaresID"))
            Dim NursingCareDateTime As DateTime = DbDateTimeCombine(currentNursingCareRow("DataDate"), currentNursingCareRow("DataTime"))

            ' NrsNursingCaresID comes from DbInt as an Integer, so it is concatenated as a plain
            ' number.
            sql = "" _
                & "SELECT *, isnull(EntityID, NrsWoundsID) As SortID " _
                & "FROM NrsWounds " _
                & "WHERE OrgID = " & SQLStr(Infant.OrgID) & " " _
                & "AND NrsNursingCaresID = " & NrsNursingCaresID & " " _
                & "AND Revised = " & SQLBool(False, True)

            Dim dtWounds As DataTable = Nothing
            CreateAndFillDt(sql, dtWounds)

            If dtWounds.Rows.Count = 0 Then
                ssv.AddBoldLine(" There were no " & woundCaption & " entries for the most recent " & nursingCareCaption.Trim & ", which occurred at " & NursingCareDateTime.ToStrISODateTimeFmt & ".")

            Else
                Dim gdWounds As Flowsheet.mdlGridDefinition = Flowsheet.FlowsheetGridDefinitions.gridDefinitions("NrsWounds")
                ssv.AddBoldLine(woundCaption & " entries for the most recent " & nursingCareCaption.Trim & ", which occured at " & NursingCareDateTime.ToStrISODateTimeFmt & ".")
                ssv.AddLine("")
                ssv.AddLine("")
                For Each drWounds As DataRow In dtWounds.Rows
                    Dim WoundDetails As String = ""
                    ' Uses the columns active as of the care entry's time, so the summary follows
                    ' the definition in force then; empty values are dropped before a caption is
                    ' added.
                    For Each col As Flowsheet.mdlGridColumnDefinition In gdWounds.ColumnDefinitionsActiveAsOf(NursingCareDateTime)
                        Dim dataStr As String = FormatColumnDataForPrint(col.DBColumnname, drWounds, col)
                        If dataStr <> "" Then dataStr = col.FieldStr("Caption") & ": " & dataStr
                        WoundDetails = CCM(WoundDetails, RTrim(dataStr), ";  ")
                    Next
                    ' A wound with neither details nor comments adds no lines to the summary.
                    Dim wasWorthShowInSummary As Boolean = False
                    If WoundDetails <> "" Then
                        wasWorthShowInSummary = True
                        ssv.AddLine(WoundDetails)
                    End If

                    If DbStr(drWounds("LongComments")) <> "" Then
                        wasWorthShowInSummary = True
                        ssv.AddLine("Comments: " & DbStr(drWounds("LongComments")))
                    End If

                    ' Add two new lines if there were details for this NursingCare
                    If wasWorthShowInSummary Then
                        ssv.AddLine("")
                        ssv.AddLine("")
                    End If


                Next
            End If
        End If

        ' The summary is rendered as RTF and shown in a modal view headed "Lines".
        Using frm As New Flowsheet.frmFlowsheetSummaryView(ssv.ToRTFStringForTextbox)
            frm.HeaderText = "Lines"
            frm.ShowDialog()
        End Using
    End Sub
    ''' <summary>
    ''' Formats one column of a data row as text according to its column type; an empty result means
    ''' the column is left out of the summary.
    ''' </summary>
    Private Function FormatColumnDataForPrint(ByVal columnName As String, ByVal dr As DataRow, ByVal colDef As Flowsheet.mdlGridColumnDefinition) As String
        ' Returns a blank string if the passed in columnName should not be printed out in a Flowsheet Summary type of report.

        If DbStr(dr(columnName)) = "" Then Return ""

        Dim retString As String
        Dim val As Object = dr(columnName)
        Select Case LCase(columnName)
            ' Date, time and revision bookkeeping columns are always left out.
            Case "datadate", "datatime", "revised", "revision", "updatedon", "updatedby"
                Return ""
            Case Else
                Select Case colDef.DBColDef.Type
                    Case modFlowsheetEnums.GridColumnType.Boolean
                        retString = IIf(DbBool(val), "Yes", "No")
                    Case modFlowsheetEnums.GridColumnType.CalculatedField
                        retString = DbDbl(val).ToStrISODecimalPlaces(5)
                    Case modFlowsheetEnums.GridColumnType.Number
                        retString = DbDbl(val).ToStrISODecimalPlaces(5)
                    Case modFlowsheetEnums.GridColumnType.Date
                        retString = DbDate(val).ToStrISODateFmt
                    Case modFlowsheetEnums.GridColumnType.ManualID
                        ' ManualID columns are always omitted, whatever they hold.
                        retString = ""
                    Case modFlowsheetEnums.GridColumnType.SingleSelectList _
                      , modFlowsheetEnums.GridColumnType.MultiSelectList
                        ' Lists are formatted from the "Internal" companion column of dr, so dr
                        ' must contain that column as well.
                        retString = Flowsheet.NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(DbStr(dr("Internal" & columnName)))
                    Case modFlowsheetEnums.GridColumnType.Text
                        retString = DbStr(val)
                    Case modFlowsheetEnums.GridColumnType.Special
                        Select Case colDef.DBColDef.SpecialType
                            Case modFlowsheetEnums.GridSpecialColumnType.ScoreTree
                                If DbStr(val) <> "" Then retString = DbDbl(val).ToStrISODecimalPlaces(5) Else Return ""
                            Case modFlowsheetEnums.GridSpecialColumnType.Checklist
                                retString = Flowsheet.NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(DbStr(dr("Internal" & columnName)))
                            Case Else
                                retString = DbStr(val)
                        End Select
                    Case modFlowsheetEnums.GridColumnType.Time
                        If DbStr(val) <> "" Then retString = DbDate(val).ToStrISOTimeFmt Else Return ""
                    Case Else
                        ' Any column type not listed raises an exception, so a new type must be
                        ' handled here before it appears in a definition printed by this method.
                        Throw New Exception("Invalid column type: " & colDef.DBColDef.Type.ToString & "   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
                End Select
        End Select

        Return retString
    End Function

End Class
End Namespace
