' Shows one infant's lab results from many lab tables in a single flowsheet grid over a chosen
' date/time window, with a running blood-out balance. The constructor sets the window, fills the
' lab picker, builds the combined table and its grid columns, then calls RefreshEverything.
' RefreshEverything turns the window into a SQL fragment and calls GetData. GetData runs one Get_
' routine per lab type, or just the picked one; each copies rows into the shared dtLabs by
' "Table.Column" name matching. GetData then sorts by time, computes the balance and binds the
' grid. Get_PreviousBloodOut swaps the shared fragment and restores it.
Option Explicit On

Namespace NNM
''' <summary>
''' The form reads lab records only; every query is scoped to the infant's OrgID and PatientID.
''' </summary>
Public Class frmLabs
    Inherits NNM.frmNNMPtBase

    ''' <summary>
    ''' Grid definition created by InitGrid and reused by every BindGrid call; it holds the three
    ''' splits and the FlowsheetGrid control.
    ''' </summary>
    Private Property gdLabsView As Flowsheet.mdlGridDefinition = Nothing
    ''' <summary>
    ''' The "Lab Values" split that InitGrid creates; BuildLabsDataTable adds every lab column to
    ''' it, so InitGrid must run before any CreateColumn call on this field.
    ''' </summary>
    Private mainColSplit As Flowsheet.mdlGridSplitDefinition
    ''' <summary>
    ''' Maps a lab table name, matched against TableName in ListAllLabs, to the grid column
    ''' definitions that belong to it. All five culture keys point to the same list object, and the
    ''' Comments definition is one shared object present in every list. Activating columns through
    ''' one key therefore also changes them for the others.
    ''' </summary>
    Private gridColumnDictionary As New Dictionary(Of String, List(Of Flowsheet.mdlGridColumnDefinition))

    ''' <summary>
    ''' Combined result table: fixed identity and time columns, one "Table.Column" column per
    ''' displayed lab field, and the BloodTaken/BloodTakenTotal pair. GetData replaces this
    ''' reference with a sorted copy on every refresh.
    ''' </summary>
    Dim dtLabs As DataTable
    Dim dvLabs As DataView

    ''' <summary>
    ''' Rows of ListAllLabs, loaded once in the constructor; GetData reads its FormName column and
    ''' SetupGridColumns reads its TableName column, both looked up by LabCode.
    ''' </summary>
    Private dtLabTypes As DataTable
    ''' <summary>
    ''' SQL fragment that starts with " and", appended to each lab query's WHERE clause to limit
    ''' DataDate + DataTime to the current window.
    ''' </summary>
    Private LabViewTimeframeSelect As String

    Private PreviousBloodOut As Decimal
    Private PreviousBloodOutDesc As String
    ''' <summary>
    ''' Copy of the window fragment taken in RefreshEverything, so Get_PreviousBloodOut can restore
    ''' LabViewTimeframeSelect after narrowing it to the earlier period.
    ''' </summary>
    Private LabViewTimeframeSelectSaved As String

    ''' <summary>
    ''' Bounds of the period before the window whose blood-out is summed into one row; set in
    ''' Get_PreviousBloodOut and also read directly by Get_BloodScreens(True), whose table has
    ''' differently named date columns.
    ''' </summary>
    Dim PrevRangeStartDateTime As Date
    Dim PrevRangeEndDateTime As Date

    ''' <summary>
    ''' Window start, combining the date picker's value with the time picker's value; it is
    ''' recomputed on every read, so it always reflects the current control values.
    ''' </summary>
    Public ReadOnly Property StartDateTime As Date
        Get
            Return DbDateTimeCombine(dtStartDate.Value, tmStartTime.Value)
        End Get
    End Property
    ''' <summary>
    ''' Window end, combined the same way as StartDateTime from the end date and end time controls.
    ''' </summary>
    Public ReadOnly Property EndDateTime As Date
        Get
            Return DbDateTimeCombine(dtEndDate.Value, tmEndTime.Value)
        End Get
    End Property

    ''' <summary>
    ''' WorkingDateTime supplies only the calendar day; the time of day comes from the
    ''' FlowsheetStartTime configuration item, so the window begins at that configured time on the
    ''' working day.
    ''' </summary>
    Public Sub New(infant As NNMInfant, WorkingDateTime As DateTime)

        ' This call is required by the Windows Form Designer.
        MyBase.New(infant, "frmLabs")
        InitializeComponent()

        Dim dtmStartDateTime As Date
        dtmStartDateTime = DbDateTimeCombine(WorkingDateTime.Date, NNMConfig.NNMConfigItem("FlowsheetStartTime"))

        ' The start controls must be set before the end controls, because the end values below are
        ' derived from StartDateTime, which reads these controls.
        dtStartDate.Value = dtmStartDateTime.Date
        tmStartTime.Value = dtmStartDateTime.ToStrISOTimeFmt

        ' The end date is one day after the start. The end time is finally one minute before the
        ' start time of day, so a 07:00 start on day D gives a window of D 07:00 thru D+1 06:59.
        dtEndDate.Value = StartDateTime.AddDays(1)
        tmEndTime.Value = StartDateTime.AddDays(1)

        tmEndTime.Value = StartDateTime.AddMinutes(-1)

        lblPatientName.Text = Infant.FullName


        ' The lab list drives both the picker and the later FormName/TableName lookups; the combo
        ' shows labname and carries labcode as its value, which is the key GetData and
        ' SetupGridColumns search for.
        CreateAndFillDt("Select * from ListAllLabs order by labname", dtLabTypes, Nothing)
        FillComboBox(cmbLabSelect, dtLabTypes, "labname", "labcode", True)
        ' BuildLabsDataTable must precede RefreshEverything: GetData writes into dtLabs columns
        ' and BindGrid uses the grid definitions created there.
        BuildLabsDataTable()
        RefreshEverything()

    End Sub

    ''' <summary>
    ''' Validates the four date/time controls and their order, and returns after a message box
    ''' without touching the grid if any check fails. On success it rebuilds the window fragment and
    ''' reloads all data, so the previous grid contents stay until a valid window is entered.
    ''' </summary>
    Private Sub RefreshEverything()
        If Not IsDate(dtStartDate.Value) Then
            MsgBox("Valid Start Date must be entered.", MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End If
        If Not IsDate(tmStartTime.Value) Then
            MsgBox("Valid Start Time must be entered.", MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End If

        If Not IsDate(dtEndDate.Value) Then
            MsgBox("Valid End Date must be entered.", MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End If

        If Not IsDate(tmEndTime.Value) Then
            MsgBox("Valid End Time must be entered.", MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End If

        ' Equal start and end is rejected as well, so the window always spans at least one instant
        ' after the start.
        If StartDateTime >= EndDateTime Then
            MsgBox("Start Date/Time must be earlier than End Date/Time.", MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End If
        lblTimeframe.Text = StartDateTime.ToStrISODateTimeFmt & " thru " & EndDateTime.ToStrISODateTimeFmt
        ' Both bounds are inclusive. A record stamped exactly at the end time is shown, and with
        ' the default window (end one minute before the next day's start) a record at the next
        ' day's start time falls in the next day's view instead.
        LabViewTimeframeSelect = " and (DataDate + DataTime >= " & SQLDateTime(StartDateTime, True) & " and DataDate + DataTime <= " & SQLDateTime(EndDateTime, True) & ")"
        ' Kept so the fragment can be put back after Get_PreviousBloodOut temporarily points
        ' LabViewTimeframeSelect at the earlier period.
        LabViewTimeframeSelectSaved = LabViewTimeframeSelect
        GetData()
    End Sub
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Close()
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        ShowNNMHelp(Me, "Labs_View_Screen.htm")
    End Sub

    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
        RefreshEverything()
    End Sub

    ''' <summary>
    ''' Defines every column of dtLabs and, in parallel, the matching grid column in the "Lab
    ''' Values" split, grouped per lab table in gridColumnDictionary. A DataTable column is named
    ''' "&lt;prefix&gt;.&lt;DB column&gt;" so PopulateInternalTable can copy values by name; the
    ''' grid column uses the same name as its field. It is called once, from the constructor. The
    ''' dictionary is never cleared, so a second call would hit Dictionary.Add with an existing key.
    ''' InitGrid is called first because mainColSplit is set there.
    ''' </summary>
    Private Sub BuildLabsDataTable()
        InitGrid()
        dtLabs = New DataTable
        dtLabs.Columns.Add("FormName", GetType(String))
        dtLabs.Columns.Add("FormKey", GetType(Decimal))
        dtLabs.Columns.Add("DataDateTime", GetType(Date))
        dtLabs.Columns.Add("DataDate", GetType(Date))
        dtLabs.Columns.Add("DataTime", GetType(Date))
        dtLabs.Columns.Add("LabType", GetType(String))


        Dim labcolList As List(Of Flowsheet.mdlGridColumnDefinition)
        Dim labcolDef As Flowsheet.mdlGridColumnDefinition

        labcolList = New List(Of Flowsheet.mdlGridColumnDefinition)
        ' Each lab group repeats one pattern: add the DataTable column, create the grid column
        ' with the same field name, a caption and three equal widths, and collect the definition
        ' for this table's key.
        dtLabs.Columns.Add("NrsBloodGases.Bedside", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("NrsBloodGases.Bedside", "Blood Gas Bedside", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("NrsBloodGases.Ph", GetType(String))
        labcolDef = mainColSplit.CreateColumn("NrsBloodGases.Ph", "Ph", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("NrsBloodGases.CO2", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("NrsBloodGases.CO2", "CO2", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("NrsBloodGases.O2", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("NrsBloodGases.O2", "O2", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("NrsBloodGases.HCO3", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("NrsBloodGases.HCO3", "Blood Gas HCO3", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("NrsBloodGases.BaseValue", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("NrsBloodGases.BaseValue", "Base Value", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        ' InternalType gets a DataTable column but no grid column, so a matching DB value is
        ' copied into the row yet never displayed; InternalGlucoseMethodID below works the same
        ' way.
        dtLabs.Columns.Add("NrsBloodGases.InternalType", GetType(String))
        dtLabs.Columns.Add("NrsBloodGases.Type", GetType(String))
        labcolDef = mainColSplit.CreateColumn("NrsBloodGases.Type", "Blood Gas Type", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        ' The key must equal the TableName that ListAllLabs returns for this lab, or single-lab
        ' mode in SetupGridColumns will not activate these columns.
        gridColumnDictionary.Add("NrsBloodGases", labcolList)


        labcolList = New List(Of Flowsheet.mdlGridColumnDefinition)
        dtLabs.Columns.Add("NeoProfile.Bedside", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("NeoProfile.Bedside", "Neoprofile Bedside", False, 60, 60, 60, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("NeoProfile.Na", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("NeoProfile.Na", "Na", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("NeoProfile.K", GetType(String))
        labcolDef = mainColSplit.CreateColumn("NeoProfile.K", "K", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("NeoProfile.Cl", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("NeoProfile.Cl", "Cl", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("NeoProfile.Ca", GetType(String))
        labcolDef = mainColSplit.CreateColumn("NeoProfile.Ca", "Ca", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("NeoProfile.IonizedCa", GetType(String))
        labcolDef = mainColSplit.CreateColumn("NeoProfile.IonizedCa", "Ion Ca", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("NeoProfile.Mg", GetType(String))
        labcolDef = mainColSplit.CreateColumn("NeoProfile.Mg", "Mg", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("NeoProfile.CReactiveProtein", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("NeoProfile.CReactiveProtein", "CRP", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("NeoProfile.HCO3", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("NeoProfile.HCO3", "HCO3", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("NeoProfile.Glucose", GetType(String))
        labcolDef = mainColSplit.CreateColumn("NeoProfile.Glucose", "Glucose", False, 50, 50, 50, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("NeoProfile.InternalGlucoseMethodID", GetType(String))
        dtLabs.Columns.Add("NeoProfile.GlucoseMethodID", GetType(String))
        labcolDef = mainColSplit.CreateColumn("NeoProfile.GlucoseMethodID", "Glucose Source", False, 60, 60, 60, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("NeoProfile.Triglyceride", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("NeoProfile.Triglyceride", "Triglyceride", False, 65, 65, 65, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("NeoProfile.Bun", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("NeoProfile.Bun", "Bun", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("NeoProfile.Creatinine", GetType(String))
        labcolDef = mainColSplit.CreateColumn("NeoProfile.Creatinine", "Creatinine", False, 60, 60, 60, False)
        labcolList.Add(labcolDef)
        gridColumnDictionary.Add("NeoProfile", labcolList)

        labcolList = New List(Of Flowsheet.mdlGridColumnDefinition)
        dtLabs.Columns.Add("Bili.Total", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("Bili.Total", "Total Bili", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("Bili.Direct", GetType(String))
        labcolDef = mainColSplit.CreateColumn("Bili.Direct", "Direct Bili", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("Bili.TcValue", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("Bili.TcValue", "Tc Bili", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("Bili.RiskDescription", GetType(String))
        labcolDef = mainColSplit.CreateColumn("Bili.RiskDescription", "Risk", False, 70, 70, 70, False)
        labcolList.Add(labcolDef)
        gridColumnDictionary.Add("Bili", labcolList)

        labcolList = New List(Of Flowsheet.mdlGridColumnDefinition)
        dtLabs.Columns.Add("CBC.Bedside", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("CBC.Bedside", "CBC Bedside", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("CBC.WBC", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("CBC.WBC", "WBC", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("CBC.Hgb", GetType(String))
        labcolDef = mainColSplit.CreateColumn("CBC.Hgb", "Hgb", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("CBC.Hct", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("CBC.Hct", "Hct", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("CBC.Pit", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("CBC.Pit", "Plt", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("CBC.Segs", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("CBC.Segs", "Segs", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("CBC.Bands", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("CBC.Bands", "Bands", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("CBC.Meta", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("CBC.Meta", "Meta", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("CBC.Lymphs", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("CBC.Lymphs", "Lymphs", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("CBC.Monos", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("CBC.Monos", "Monos", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("CBC.Eosino", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("CBC.Eosino", "Eosino", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("CBC.Base", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("CBC.Base", "Baso", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("CBC.ReticAbs", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("CBC.ReticAbs", "Retic %", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("CBC.ReticCorrected", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("CBC.ReticCorrected", "Retic Corrected", False, 55, 55, 55, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("CBC.ITRatio", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("CBC.ITRatio", "IT Ratio", False, 60, 60, 60, False)
        labcolList.Add(labcolDef)
        gridColumnDictionary.Add("CBC", labcolList)

        labcolList = New List(Of Flowsheet.mdlGridColumnDefinition)
        ' Culture columns use the shared "LabsView." prefix rather than a per-table one, because
        ' all culture getters call PopulateInternalTable with "LabsView". Their Result, Site and
        ' Method values therefore land in the same four columns whatever the culture table.
        dtLabs.Columns.Add("LabsView.Result", GetType(String))
        labcolDef = mainColSplit.CreateColumn("LabsView.Result", "Culture Result", False, 50, 50, 50, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("LabsView.CulturePathogen", GetType(String))
        labcolDef = mainColSplit.CreateColumn("LabsView.CulturePathogen", "Culture Pathogen", False, 85, 85, 85, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("LabsView.Site", GetType(String))
        labcolDef = mainColSplit.CreateColumn("LabsView.Site", "Culture Site", False, 100, 100, 100, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("LabsView.Method", GetType(String))
        labcolDef = mainColSplit.CreateColumn("LabsView.Method", "Culture Method", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        ' The same list instance is stored under all five culture keys, so selecting any culture
        ' activates these shared column definitions.
        gridColumnDictionary.Add("UrineCulture", labcolList)
        gridColumnDictionary.Add("TrachealAspirateCulture", labcolList)
        gridColumnDictionary.Add("SpinalFluidCulture", labcolList)
        gridColumnDictionary.Add("BloodCulture", labcolList)
        gridColumnDictionary.Add("NasalCulture", labcolList)

        labcolList = New List(Of Flowsheet.mdlGridColumnDefinition)
        dtLabs.Columns.Add("LFTs.Albumin", GetType(String))
        labcolDef = mainColSplit.CreateColumn("LFTs.Albumin", "Albumin", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("LFTs.AlkPHos", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("LFTs.AlkPHos", "AlkPHos", False, 50, 50, 50, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("LFTs.AST", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("LFTs.AST", "AST", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("LFTs.ALT", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("LFTs.ALT", "ALT", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("LFTs.TP", GetType(String))
        labcolDef = mainColSplit.CreateColumn("LFTs.TP", "TP", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("LFTs.Phosphorus", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("LFTs.Phosphorus", "Phosphorus", False, 65, 65, 65, False)
        labcolList.Add(labcolDef)
        gridColumnDictionary.Add("LFTs", labcolList)

        labcolList = New List(Of Flowsheet.mdlGridColumnDefinition)
        dtLabs.Columns.Add("Urinalysis.WBC", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("Urinalysis.WBC", "WBC Urine", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("Urinalysis.SpecificGravity", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("Urinalysis.SpecificGravity", "Specific Gravity", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("Urinalysis.pH", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("Urinalysis.pH", "Ph Urine", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("Urinalysis.Protein", GetType(String))
        labcolDef = mainColSplit.CreateColumn("Urinalysis.Protein", "Protein", False, 50, 50, 50, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("Urinalysis.Leucocyte", GetType(String))
        labcolDef = mainColSplit.CreateColumn("Urinalysis.Leucocyte", "Leukocyte Esterase", False, 60, 60, 60, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("Urinalysis.Nitrite", GetType(String))
        labcolDef = mainColSplit.CreateColumn("Urinalysis.Nitrite", "Nitrite", False, 50, 50, 50, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("Urinalysis.RBC", GetType(String))
        labcolDef = mainColSplit.CreateColumn("Urinalysis.RBC", "RBC", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("Urinalysis.Cast", GetType(String))
        labcolDef = mainColSplit.CreateColumn("Urinalysis.Cast", "Cast Urine", False, 60, 60, 60, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("Urinalysis.CastType", GetType(String))
        labcolDef = mainColSplit.CreateColumn("Urinalysis.CastType", "Cast Type", False, 55, 55, 55, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("Urinalysis.Bacteria", GetType(String))
        labcolDef = mainColSplit.CreateColumn("Urinalysis.Bacteria", "Bacteria", False, 70, 70, 70, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("Urinalysis.UCR", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("Urinalysis.UCR", "UCR", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("Urinalysis.UNa", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("Urinalysis.UNa", "UNa", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        ' "Osmuosm" is the DB column name as it stands; the DataTable column must carry it exactly
        ' for the name-matched copy to find it.
        dtLabs.Columns.Add("Urinalysis.Osmuosm", GetType(Decimal))       '  Urine Osmolality
        labcolDef = mainColSplit.CreateColumn("Urinalysis.Osmuosm", "Osmolality", False, 60, 60, 60, False)
        labcolList.Add(labcolDef)
        gridColumnDictionary.Add("Urinalysis", labcolList)


        labcolList = New List(Of Flowsheet.mdlGridColumnDefinition)
        dtLabs.Columns.Add("DrugScreen.Source", GetType(String))
        labcolDef = mainColSplit.CreateColumn("DrugScreen.Source", "Drug Screen Source", False, 70, 70, 70, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("DrugScreen.ResultSummary", GetType(String))
        labcolDef = mainColSplit.CreateColumn("DrugScreen.ResultSummary", "Drug Screen Result", False, 200, 200, 200, False)
        labcolList.Add(labcolDef)
        gridColumnDictionary.Add("DrugScreen", labcolList)

        labcolList = New List(Of Flowsheet.mdlGridColumnDefinition)
        dtLabs.Columns.Add("MedLevel.ValueSummary", GetType(String))
        labcolDef = mainColSplit.CreateColumn("MedLevel.ValueSummary", "Med Level Result", False, 220, 220, 220, False)
        labcolList.Add(labcolDef)
        gridColumnDictionary.Add("MedLevel", labcolList)

        labcolList = New List(Of Flowsheet.mdlGridColumnDefinition)
        dtLabs.Columns.Add("SpecialExam.LabValue", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("SpecialExam.LabValue", "Special Lab Value", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("SpecialExam.Normal", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("SpecialExam.Normal", "Normal", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        dtLabs.Columns.Add("SpecialExam.Positive", GetType(Decimal))
        labcolDef = mainColSplit.CreateColumn("SpecialExam.Positive", "Positive", False, 45, 45, 45, False)
        labcolList.Add(labcolDef)
        gridColumnDictionary.Add("SpecialExam", labcolList)

        ' BloodDraw has no lab-value columns of its own; its key exists so single-lab mode still
        ' finds an entry and receives the shared Comments column added below.
        labcolList = New List(Of Flowsheet.mdlGridColumnDefinition)
        gridColumnDictionary.Add("BloodDraw", labcolList)

        ' One Comments definition object is appended to every list, including each of the five
        ' references to the culture list. That shared list therefore ends up holding the same
        ' Comments definition five times.
        dtLabs.Columns.Add("LabsView.Comments", GetType(String))
        labcolDef = mainColSplit.CreateColumn("LabsView.Comments", "Comments", False, 220, 220, 220, False)
        For Each labcoldeflist In gridColumnDictionary.Values
            labcoldeflist.Add(labcolDef)
        Next

        ' These two columns are not in any dictionary list; their grid columns live in the fixed
        ' "Blood Balance" split created by InitGrid and are never toggled by SetupGridColumns.
        dtLabs.Columns.Add("BloodTaken", GetType(Decimal))
        dtLabs.Columns.Add("BloodTakenTotal", GetType(Decimal))

        ' Tags every lab column definition with the grid table name; definitions shared between
        ' keys are simply set again to the same value.
        For Each labcoldeflist In gridColumnDictionary.Values
            For Each gridColDef As Flowsheet.mdlGridColumnDefinition In labcoldeflist
                gridColDef("GridTable") = "LabsView"
            Next
        Next


    End Sub
#Region " Routine to get data into table "
    ''' <summary>
    ''' Rebuilds dtLabs for the current window. In all-labs mode it optionally prepends a blood-out
    ''' summary row for the earlier period, gathers every lab type and transfusion resets, sorts by
    ''' time and computes the running balance. In single-lab mode it dispatches on the FormName
    ''' stored for the selected LabCode and skips the balance. An empty picker text means "all
    ''' labs". A FormName that no Case matches leaves the table empty.
    ''' </summary>
    Private Sub GetData()
        dtLabs.Clear()
        If cmbLabSelect.Text = "" Then
            ' Get_PreviousBloodOut must be the first step, because it clears dtLabs twice while it
            ' works; anything added before it would be lost.
            If DbBool(NNMConfigItem("labsviewgetprevout")) Then
                Get_PreviousBloodOut()
            End If
            Get_Bilis()
            Get_BloodCultures()
            Get_SpinalFluidCultures()
            Get_UrineCultures()
            Get_TrachealAspirateCultures()
            Get_NasalCultures()
            Get_CBCs()
            Get_LFTs()
            Get_NeoProfiles()
            Get_BloodGases()
            Get_SpecialExams("")
            ' False selects the in-window query, so every reset transfusion inside the window
            ' becomes a row that ProcessBlood uses to restart the balance at zero.
            Get_Transfusions(False)
            Get_MedLevels()
            Get_Urinalyses()
            Get_DrugScreens()
            Get_BloodDraws()
            Get_BloodScreens(False)
        Else
            ' The picker was filled from dtLabTypes, so its value is expected to match a row; an
            ' empty match would make dr(0) throw.
            Dim dr As DataRow() = dtLabTypes.Select("LabCode =" & SQLStr(cmbLabSelect.Value))
            Dim targetFormName As String = DbStr(dr(0).Item("FormName"))
            Select Case (targetFormName)
                Case "frmBili" : Get_Bilis()
                Case "frmBloodCulture" : Get_BloodCultures()
                Case "frmSpinalCulture" : Get_SpinalFluidCultures()
                Case "frmUrineCulture" : Get_UrineCultures()
                Case "frmTrachCulture" : Get_TrachealAspirateCultures()
                Case "frmNasalCulture" : Get_NasalCultures()
                Case "frmCBC" : Get_CBCs()
                Case "frmLFT" : Get_LFTs()
                Case "frmNeoProfile" : Get_NeoProfiles()
                Case "frmBloodGas" : Get_BloodGases()
                Case "frmDrugScreen" : Get_DrugScreens()
                Case "frmUrinalysis" : Get_Urinalyses()
                Case "frmBloodDraws" : Get_BloodDraws()
                Case "frmMedLevel" : Get_MedLevels()
                ' Special exams are the only lab filtered by code: the LabCode itself is passed as
                ' the SpecialExam.LabName to match.
                Case "frmSpecialExam" : Get_SpecialExams(DbStr(dr(0).Item("LabCode")))
                Case "frmInfantBloodScreen" : Get_BloodScreens(False)
            End Select
        End If

        dtLabs.DefaultView.Sort = "DataDateTime"
        ' The sort is materialised into a new table because ProcessBlood walks Rows in their
        ' physical order and needs them chronological. ToTable keeps the column set, so later
        ' clears and NewRow calls work on the replacement table.
        dtLabs = dtLabs.DefaultView.ToTable

        ' The balance is computed only in all-labs mode, since only that path loads the
        ' transfusion reset rows and the previous-period summary it depends on.
        If cmbLabSelect.Text = "" Then
            ProcessBlood()
        End If
        BindGrid()

    End Sub

    ''' <summary>
    ''' Creates the grid definition with three splits: a first split with Date, Time and Lab Type;
    ''' an empty "Lab Values" split kept in mainColSplit for BuildLabsDataTable; and a fixed "Blood
    ''' Balance" split with the Out and Balance columns. Column field names here must match the
    ''' dtLabs column names.
    ''' </summary>
    Private Sub InitGrid()
        Dim gridDef As New Flowsheet.mstGridDefinition(False, NNMGlobals.CurrentUser)
        gdLabsView = gridDef.CreateGrid("", "LabsView", "")
        gdLabsView.Splits = New Flowsheet.mstGridSplitDefinition(Flowsheet.FlowsheetDefaults.splitsDataAdapter, False)
        gdLabsView.SupportsSummaryView = False
        gdLabsView.RenderAllSplits = True

        Dim tSplit As Flowsheet.mdlGridSplitDefinition = gdLabsView.CreateSplit("", True)
        tSplit.Columns = New Flowsheet.mstGridColumnDefinition(Flowsheet.FlowsheetDefaults.columnsDataAdapter, False)
        With tSplit
            .CreateColumn("DataDate", "Date", False, 52, 52, 52, False)
            .CreateColumn("DataTime", "Time", False, 40, 40, 40, False)
            .CreateColumn("LabType", "Lab Type", False, 170, 170, 170, False)
        End With

        tSplit = gdLabsView.CreateSplit("Lab Values", False)
        tSplit.Columns = New Flowsheet.mstGridColumnDefinition(Flowsheet.FlowsheetDefaults.columnsDataAdapter, False)
        mainColSplit = tSplit

        tSplit = gdLabsView.CreateSplit("Blood Balance", False)
        ' The balance split is marked Fixed in its definition, unlike the "Lab Values" split.
        tSplit("Fixed") = True
        tSplit.Columns = New Flowsheet.mstGridColumnDefinition(Flowsheet.FlowsheetDefaults.columnsDataAdapter, False)
        With tSplit
            .CreateColumn("BloodTaken", "Out", False, 60, 60, 60, False)
            .CreateColumn("BloodTakenTotal", "Balance", False, 45, 45, 45, False)
        End With

        gdLabsView.Grid.InfoButtonAvailable = True
    End Sub
#End Region
#Region " Create the master datatable "

    ''' <summary>
    ''' Each Get_ routine follows this shape: query one lab table for the infant within
    ''' LabViewTimeframeSelect, then add one dtLabs row per record. The row gets the form name, a
    ''' zero FormKey, the combined date/time used for sorting, separate date and time, a lab type
    ''' caption, blood taken where the table has it, and trimmed comment text. PopulateInternalTable
    ''' then copies every column whose name matches. The descending ORDER BY does not decide the
    ''' final order; GetData re-sorts.
    ''' </summary>
    Private Sub Get_Bilis()
        Dim TableName As String = "Bili"
        Dim dtSubTable As DataTable = Nothing
        ' The join adds the risk code Description under the alias RiskDescription, which
        ' PopulateInternalTable then copies into "Bili.RiskDescription".
        CreateAndFillDt("Select *, Description As RiskDescription from Bili left join BiliRiskCodes On Bili.RiskID = BiliRiskCodes.RiskID  where OrgID = " & SQLStr(Infant.OrgID) & " And PatientID = " & SQLInt(Infant.PatientID) & LabViewTimeframeSelect & " order by DataDate + DataTime  desc", dtSubTable, Nothing)
        For Each dr As DataRow In dtSubTable.Rows
            Dim mydr As DataRow = dtLabs.NewRow  'Create a new row for the target tabel
            mydr.Item("FormName") = "frmBili"
            mydr.Item("FormKey") = 0
            mydr.Item("DataDateTime") = DbDateTimeCombine(dr.Item("DataDate"), dr.Item("DataTime"))
            mydr.Item("DataDate") = DbDate(dr.Item("DataDate"))
            mydr.Item("DataTime") = DbDate(dr.Item("DataTime"))
            mydr.Item("LabType") = "Bili"
            mydr.Item("bloodtaken") = dr.Item("bloodtaken")
            mydr.Item("LabsView.Comments") = TrimLabText(DbStr(dr.Item("LabText")))
            PopulateInternalTable(dr, mydr, TableName)
            dtLabs.Rows.Add(mydr)
        Next
    End Sub
    ''' <summary>
    ''' Only blood cultures select BloodTaken and Site; the other culture queries select neither, so
    ''' their rows add nothing to the balance and leave the Site column empty.
    ''' </summary>
    Private Sub Get_BloodCultures()
        Dim dtSubTable As DataTable = Nothing
        CreateAndFillDt("Select DataDate, DataTime, BloodTaken, Site, Result, BloodCultureID, LabText from BloodCulture  where OrgID = " & SQLStr(Infant.OrgID) & " And PatientID = " & SQLInt(Infant.PatientID) & LabViewTimeframeSelect & " order by DataDate + DataTime  desc", dtSubTable, Nothing)
        For Each dr As DataRow In dtSubTable.Rows
            Dim mydr As DataRow = dtLabs.NewRow  'Create a new row for the target tabel
            mydr.Item("FormName") = "frmBloodCulture"
            mydr.Item("FormKey") = 0
            mydr.Item("DataDateTime") = DbDateTimeCombine(dr.Item("DataDate"), dr.Item("DataTime"))
            mydr.Item("DataDate") = DbDate(dr.Item("DataDate"))
            mydr.Item("DataTime") = DbDate(dr.Item("DataTime"))
            mydr.Item("LabType") = "Blood Culture"
            mydr.Item("bloodtaken") = dr.Item("bloodtaken")
            mydr.Item("LabsView.Comments") = TrimLabText(DbStr(dr.Item("LabText")))
            PopulateInternalTable(dr, mydr, "LabsView")
            ' The pathogen list is filled after PopulateInternalTable, so it is the only source
            ' for this column.
            mydr.Item("LabsView.CulturePathogen") = Get_Pathogens("BloodCultureResults", "BloodCultureID", DbInt(dr.Item("BloodCultureID")))
            dtLabs.Rows.Add(mydr)
        Next
    End Sub

    ''' <summary>
    ''' Blood draws have no value columns; the row carries the blood taken, comments and a caption
    ''' built from the draw reason's description, which is empty when the LEFT JOIN finds no code.
    ''' </summary>
    Private Sub Get_BloodDraws()
        Dim dtSubTable As DataTable = Nothing
        CreateAndFillDt("Select BloodDraw.*, [Description]  from BloodDraw  LEFT JOIN BloodDrawnCodes ON BloodDraw.DrawReasonID = BloodDrawnCodes.BloodDrawnCodeID  where OrgID = " & SQLStr(Infant.OrgID) & " And PatientID = " & SQLInt(Infant.PatientID) & LabViewTimeframeSelect & " order by DataDate + DataTime  desc", dtSubTable, Nothing)
        For Each dr As DataRow In dtSubTable.Rows
            Dim mydr As DataRow = dtLabs.NewRow  'Create a new row for the target tabel
            mydr.Item("FormName") = "frmBloodDraws"
            mydr.Item("FormKey") = 0
            mydr.Item("DataDateTime") = DbDateTimeCombine(dr.Item("DataDate"), dr.Item("DataTime"))
            mydr.Item("DataDate") = DbDate(dr.Item("DataDate"))
            mydr.Item("DataTime") = DbDate(dr.Item("DataTime"))
            mydr.Item("bloodtaken") = dr.Item("bloodtaken")
            mydr.Item("LabsView.Comments") = TrimLabText(DbStr(dr.Item("Comments")))
            mydr.Item("LabType") = "Bld Drw:   " & DbStr(dr.Item("Description"))
            dtLabs.Rows.Add(mydr)
        Next
    End Sub
    ''' <summary>
    ''' Blood gas values are copied by name with the "NrsBloodGases" prefix; BaseValue is then
    ''' rewritten with its sign.
    ''' </summary>
    Private Sub Get_BloodGases()
        Dim dtSubTable As DataTable = Nothing
        CreateAndFillDt("select * from NrsBloodGases  where OrgID = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & LabViewTimeframeSelect & " order by DataDate + DataTime  desc", dtSubTable, Nothing)
        For Each dr As DataRow In dtSubTable.Rows
            Dim mydr As DataRow = dtLabs.NewRow  'Create a new row for the target tabel
            mydr.Item("FormName") = "frmBloodGases"
            mydr.Item("FormKey") = 0
            mydr.Item("DataDateTime") = DbDateTimeCombine(dr.Item("DataDate"), dr.Item("DataTime"))
            mydr.Item("DataDate") = DbDate(dr.Item("DataDate"))
            mydr.Item("DataTime") = DbDate(dr.Item("DataTime"))
            mydr.Item("LabType") = "Blood Gases"
            mydr.Item("bloodtaken") = dr.Item("bloodtaken")
            mydr.Item("LabsView.Comments") = TrimLabText(DbStr(dr.Item("LabText")))
            PopulateInternalTable(dr, mydr, "NrsBloodGases")
            ' The stored BaseValue is unsigned and the Base column holds its sign: Base "-" with
            ' BaseValue 4 gives -4, and any other Base keeps 4. When BaseValue is null the copied
            ' null is left in place.
            If Not IsDBNull(dr.Item("BaseValue")) Then
                If DbStr(dr.Item("Base")) = "-" Then
                    mydr.Item("NrsBloodGases.BaseValue") = DbDec(dr.Item("BaseValue")) * -1
                Else
                    mydr.Item("NrsBloodGases.BaseValue") = dr.Item("BaseValue")
                End If
            End If
            dtLabs.Rows.Add(mydr)
        Next
    End Sub
    ''' <summary>
    ''' Blood screens store their time in SpecimanDate/SpecimanTime, so the shared DataDate fragment
    ''' cannot be used. The flag instead picks the previous-period bounds or the current window
    ''' bounds, both inclusive. No comment text is set for these rows.
    ''' </summary>
    Private Sub Get_BloodScreens(ByVal GettingPreviousOut As Boolean)
        Dim dtSubTable As DataTable = Nothing
        Dim sql As String
        If GettingPreviousOut Then
            sql = "SELECT * FROM InfantBloodScreens  where OrgID = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & " and (SpecimanDate + SpecimanTime >= " & SQLDateTime(PrevRangeStartDateTime, True) & " and SpecimanDate + SpecimanTime <= " & SQLDateTime(PrevRangeEndDateTime, True) & ") order by SpecimanDate + SpecimanTime  desc"
        Else
            sql = "SELECT * FROM InfantBloodScreens  where OrgID = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & " and (SpecimanDate + SpecimanTime >= " & SQLDateTime(StartDateTime, True) & " and SpecimanDate + SpecimanTime <= " & SQLDateTime(EndDateTime, True) & ") order by SpecimanDate + SpecimanTime  desc"
        End If
        CreateAndFillDt(sql, dtSubTable, Nothing)

        For Each dr As DataRow In dtSubTable.Rows
            Dim mydr As DataRow = dtLabs.NewRow  'Create a new row for the target tabel
            mydr.Item("FormName") = "frmInfantBloodScreen"
            mydr.Item("FormKey") = 0
            mydr.Item("DataDateTime") = DbDateTimeCombine(dr.Item("SpecimanDate"), dr.Item("SpecimanTime"))
            mydr.Item("DataDate") = DbDate(dr.Item("SpecimanDate"))
            mydr.Item("DataTime") = DbDate(dr.Item("SpecimanTime"))
            mydr.Item("LabType") = "Blood Screen"
            mydr.Item("bloodtaken") = dr.Item("bloodtaken")
            PopulateInternalTable(dr, mydr, "InfantBloodScreens")
            dtLabs.Rows.Add(mydr)
        Next
    End Sub


    ''' <summary>
    ''' Besides the name-matched copy, this routine derives the IT ratio as Bands / (Bands + Segs).
    ''' For example, Bands 5 and Segs 45 give 5 / 50 = 0.1.
    ''' </summary>
    Private Sub Get_CBCs()
        Dim TableName As String = "CBC"
        Dim dtSubTable As DataTable = Nothing
        CreateAndFillDt("select * from " & TableName & " where OrgID = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & LabViewTimeframeSelect & " order by DataDate + DataTime  desc", dtSubTable, Nothing)
        For Each dr As DataRow In dtSubTable.Rows
            Dim mydr As DataRow = dtLabs.NewRow  'Create a new row for the target tabel
            mydr.Item("FormName") = "frmCBC"
            mydr.Item("FormKey") = 0
            mydr.Item("DataDateTime") = DbDateTimeCombine(dr.Item("DataDate"), dr.Item("DataTime"))
            mydr.Item("DataDate") = DbDate(dr.Item("DataDate"))
            mydr.Item("DataTime") = DbDate(dr.Item("DataTime"))
            mydr.Item("LabType") = "CBC"
            mydr.Item("bloodtaken") = dr.Item("bloodtaken")
            mydr.Item("LabsView.Comments") = TrimLabText(DbStr(dr.Item("LabText")))
            PopulateInternalTable(dr, mydr, TableName)
            ' The ratio is left null when either count is missing or when both add up to zero,
            ' which avoids a division by zero.
            If Not IsDBNull(dr.Item("Bands")) And Not IsDBNull(dr.Item("Segs")) Then
                If DbDec(dr.Item("Bands")) + DbDec(dr.Item("Segs")) <> 0 Then
                    mydr.Item("CBC.ITRatio") = DbDec(dr.Item("Bands")) / (DbDec(dr.Item("Bands")) + DbDec(dr.Item("Segs")))
                End If
            End If
            dtLabs.Rows.Add(mydr)
        Next
    End Sub


    ''' <summary>
    ''' Copies a source row into a dtLabs row wherever a dtLabs column is named tableName &amp; "."
    ''' &amp; the source column name. For example, source column "Hct" with tableName "CBC" fills
    ''' "CBC.Hct". Source columns with no match are ignored, and dtLabs columns with no source keep
    ''' their current value. The cost is source columns × dtLabs columns comparisons per row.
    ''' </summary>
    Private Sub PopulateInternalTable(ByVal drDBRow As DataRow, ByVal drInternalRow As DataRow, ByVal tableName As String)
        For Each dcDBColumn As DataColumn In drDBRow.Table.Columns ' Do for each column in the DB table. Get name of DB column.
            For Each dcInternalColumn As DataColumn In dtLabs.Columns ' Do for each column in the internal table. Get name of internal column.
                If dcInternalColumn.ColumnName = tableName & "." & dcDBColumn.ColumnName Then
                    drInternalRow(dcInternalColumn.ColumnName) = drDBRow(dcDBColumn.ColumnName)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Drug screens carry no BloodTaken, so they never change the balance; only the source and
    ''' result summary columns are displayed.
    ''' </summary>
    Private Sub Get_DrugScreens()
        Dim dtSubTable As DataTable = Nothing
        CreateAndFillDt("select * from DrugScreen  where OrgID = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & LabViewTimeframeSelect & " order by DataDate + DataTime  desc", dtSubTable, Nothing)
        For Each dr As DataRow In dtSubTable.Rows
            Dim mydr As DataRow = dtLabs.NewRow  'Create a new row for the target tabel
            mydr.Item("FormName") = "frmDrugScreen"
            mydr.Item("FormKey") = 0
            mydr.Item("DataDateTime") = DbDateTimeCombine(dr.Item("DataDate"), dr.Item("DataTime"))
            mydr.Item("DataDate") = DbDate(dr.Item("DataDate"))
            mydr.Item("DataTime") = DbDate(dr.Item("DataTime"))
            mydr.Item("LabType") = "Drug Screen"
            mydr.Item("LabsView.Comments") = TrimLabText(DbStr(dr.Item("LabText")))
            PopulateInternalTable(dr, mydr, "DrugScreen")
            dtLabs.Rows.Add(mydr)
        Next
    End Sub

    Private Sub Get_LFTs()
        Dim dtSubTable As DataTable = Nothing
        CreateAndFillDt("select * from LFTs  where OrgID = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & LabViewTimeframeSelect & " order by DataDate + DataTime  desc", dtSubTable, Nothing)
        For Each dr As DataRow In dtSubTable.Rows
            Dim mydr As DataRow = dtLabs.NewRow  'Create a new row for the target tabel
            mydr.Item("FormName") = "frmLFT"
            mydr.Item("FormKey") = 0
            mydr.Item("DataDateTime") = DbDateTimeCombine(dr.Item("DataDate"), dr.Item("DataTime"))
            mydr.Item("DataDate") = DbDate(dr.Item("DataDate"))
            mydr.Item("DataTime") = DbDate(dr.Item("DataTime"))
            mydr.Item("LabType") = "LFT"
            mydr.Item("bloodtaken") = dr.Item("bloodtaken")
            mydr.Item("LabsView.Comments") = TrimLabText(DbStr(dr.Item("LabText")))
            PopulateInternalTable(dr, mydr, "LFTs")
            dtLabs.Rows.Add(mydr)
        Next
    End Sub

    ''' <summary>
    ''' Med levels display only ValueSummary; other matching columns, if any, have no dtLabs column
    ''' and are skipped by the copy.
    ''' </summary>
    Private Sub Get_MedLevels()
        Dim TableName As String = "MedLevel"
        Dim dtSubTable As DataTable = Nothing
        CreateAndFillDt("select * from  " & TableName & " where OrgID = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & LabViewTimeframeSelect & " order by DataDate + DataTime  desc", dtSubTable, Nothing)
        For Each dr As DataRow In dtSubTable.Rows
            Dim mydr As DataRow = dtLabs.NewRow  'Create a new row for the target tabel
            mydr.Item("FormName") = "frmMedLevel"
            mydr.Item("FormKey") = 0
            mydr.Item("DataDateTime") = DbDateTimeCombine(dr.Item("DataDate"), dr.Item("DataTime"))
            mydr.Item("DataDate") = DbDate(dr.Item("DataDate"))
            mydr.Item("DataTime") = DbDate(dr.Item("DataTime"))
            mydr.Item("LabType") = "Med Level"
            mydr.Item("bloodtaken") = dr.Item("bloodtaken")
            mydr.Item("LabsView.Comments") = TrimLabText(DbStr(dr.Item("LabText")))

            PopulateInternalTable(dr, mydr, "MedLevel")
            dtLabs.Rows.Add(mydr)
        Next
    End Sub

    ''' <summary>
    ''' The query selects only Neoprofile columns, so the name-matched copy sees exactly that
    ''' table's fields.
    ''' </summary>
    Private Sub Get_NeoProfiles()
        Dim dtSubTable As DataTable = Nothing
        CreateAndFillDt("select Neoprofile.* from Neoprofile  where OrgID = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & LabViewTimeframeSelect & " order by DataDate + DataTime  desc", dtSubTable, Nothing)
        For Each dr As DataRow In dtSubTable.Rows
            Dim mydr As DataRow = dtLabs.NewRow  'Create a new row for the target tabel
            mydr.Item("FormName") = "frmNeoProfile"
            mydr.Item("FormKey") = 0
            mydr.Item("DataDateTime") = DbDateTimeCombine(dr.Item("DataDate"), dr.Item("DataTime"))
            mydr.Item("DataDate") = DbDate(dr.Item("DataDate"))
            mydr.Item("DataTime") = DbDate(dr.Item("DataTime"))
            mydr.Item("LabType") = "Neo Profile"
            mydr.Item("bloodtaken") = dr.Item("bloodtaken")
            mydr.Item("LabsView.Comments") = TrimLabText(DbStr(dr.Item("LabText")))
            PopulateInternalTable(dr, mydr, "NeoProfile")
            dtLabs.Rows.Add(mydr)
        Next
    End Sub


    ''' <summary>
    ''' Builds the single summary row of blood taken between the last balance reset before the
    ''' window and one minute before the window start. It first finds that reset. It then narrows
    ''' LabViewTimeframeSelect to the earlier period, reloads every lab type that records blood
    ''' taken and sums it. Finally it clears those rows, adds one row with the total and restores
    ''' the window fragment. For example, a reset at D-2 10:00 and a window starting D 07:00 give
    ''' the period D-2 10:00 to D 06:59.
    ''' </summary>
    Private Sub Get_PreviousBloodOut()
        ' True returns at most one row, the most recent unrevised reset before the window start;
        ' dtLabs was just cleared by GetData, so the last row, if any, is that reset.
        Get_Transfusions(True)

        If dtLabs.Rows.Count > 0 Then
            Dim dr As DataRow = dtLabs.Rows(dtLabs.Rows.Count - 1)
            PrevRangeStartDateTime = DbDateTimeCombine(dr.Item("DataDate"), dr.Item("DataTime"))
            ' The reset row is only needed for its time and is removed so it is not summed or
            ' shown.
            ClearLabsTable()
        Else
            ' With no earlier reset, the period runs from birth.
            PrevRangeStartDateTime = Infant.BirthDateTime.Value
        End If


        ' Ending one minute before the window start keeps this period from overlapping the
        ' inclusive window bounds.
        PrevRangeEndDateTime = StartDateTime.AddMinutes(-1)
        LabViewTimeframeSelect = " and (DataDate + DataTime >= " & SQLDateTime(PrevRangeStartDateTime, True) & " and DataDate + DataTime <= " & SQLDateTime(PrevRangeEndDateTime, True) & ")"

        ' Only blood-taking lab types are loaded here; spinal, urine, tracheal and nasal cultures,
        ' urinalyses and transfusions are left out of the earlier period.
        Get_Bilis()
        Get_BloodCultures()
        Get_CBCs()
        Get_LFTs()
        Get_NeoProfiles()
        Get_BloodGases()
        Get_DrugScreens()
        Get_BloodDraws()
        Get_MedLevels()
        Get_SpecialExams("")    'get all special exam
        Get_BloodScreens(True)

        ' Only positive amounts are summed; for example, rows of 0.5 and 1.2 give 1.7.
        Dim PreviousBloodOutDec As Decimal = DbDec(dtLabs.Compute("Sum(BloodTaken)", "BloodTaken > 0"))
        ClearLabsTable()
        Dim mydr As DataRow = dtLabs.NewRow
        mydr.Item("FormName") = "frmNone"
        mydr.Item("FormKey") = 0
        ' Stamped at the period end, which is earlier than every in-window row, so after sorting
        ' this row is first and ProcessBlood starts from it. The FormName "frmNone" is not the
        ' reset marker, so its amount is subtracted like any lab.
        mydr.Item("DataDateTime") = PrevRangeEndDateTime
        mydr.Item("DataDate") = PrevRangeEndDateTime.ToStrISODateFmt
        mydr.Item("DataTime") = PrevRangeEndDateTime.ToStrISOTimeFmt
        mydr.Item("LabType") = PrevRangeStartDateTime.ToStrISODateTimeFmt & " to " & PrevRangeEndDateTime.ToStrISODateTimeFmt
        mydr.Item("BloodTaken") = PreviousBloodOutDec
        dtLabs.Rows.Add(mydr)

        ' Must run before the in-window getters, which all read LabViewTimeframeSelect.
        LabViewTimeframeSelect = LabViewTimeframeSelectSaved

    End Sub


    ''' <summary>
    ''' Spinal fluid cultures select no BloodTaken or Site; Result lands in the shared
    ''' "LabsView.Result" column.
    ''' </summary>
    Private Sub Get_SpinalFluidCultures()
        Dim dtSubTable As DataTable = Nothing
        CreateAndFillDt("SELECT DataDate, DataTime, Result, SpinalFluidCultureID, LabText from SpinalFluidCulture  where OrgID = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & LabViewTimeframeSelect & " order by DataDate + DataTime  desc", dtSubTable, Nothing)
        For Each dr As DataRow In dtSubTable.Rows
            Dim mydr As DataRow = dtLabs.NewRow  'Create a new row for the target tabel
            mydr.Item("FormName") = "frmSpinalCulture"
            mydr.Item("FormKey") = 0
            mydr.Item("DataDateTime") = DbDateTimeCombine(dr.Item("DataDate"), dr.Item("DataTime"))
            mydr.Item("DataDate") = DbDate(dr.Item("DataDate"))
            mydr.Item("DataTime") = DbDate(dr.Item("DataTime"))
            mydr.Item("LabType") = "Spinal Fluid Culture"
            mydr.Item("LabsView.Comments") = TrimLabText(DbStr(dr.Item("LabText")))
            PopulateInternalTable(dr, mydr, "LabsView")
            mydr.Item("LabsView.CulturePathogen") = Get_Pathogens("SpinalFluidCultureResults", "SpinalFluidCultureID", DbInt(dr.Item("SpinalFluidCultureID")))
            dtLabs.Rows.Add(mydr)
        Next
    End Sub

    ''' <summary>
    ''' An empty code loads all special exams; a code restricts rows to that SpecialExam.LabName.
    ''' Both forms require ShowOnLabView = 1 on the joined code row. Because that test is in the
    ''' WHERE clause, exams without a matching code row are dropped despite the LEFT JOIN.
    ''' </summary>
    Private Sub Get_SpecialExams(ByVal SpecialExamCodeID As String)
        Dim TableName As String = "SpecialExam"
        Dim dtSubTable As DataTable = Nothing
        Dim sql As String
        If SpecialExamCodeID = "" Then
            sql = "select SpecialExam.*, SpecialLabExamCodes.SpecialExamName from SpecialExam  left join SpecialLabExamCodes on SpecialExam.LabName = SpecialLabExamCodes.SpecialExamID where OrgID = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & LabViewTimeframeSelect & " and SpecialLabExamCodes.ShowOnLabView = 1 order by DataDate + DataTime  desc"
        Else
            sql = "select SpecialExam.*, SpecialLabExamCodes.SpecialExamName from SpecialExam  left join SpecialLabExamCodes on SpecialExam.LabName = SpecialLabExamCodes.SpecialExamID where OrgID = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & " and SpecialExam.LabName = " & SQLStr(SpecialExamCodeID) & LabViewTimeframeSelect & " and SpecialLabExamCodes.ShowOnLabView = 1 order by DataDate + DataTime  desc"
        End If
        CreateAndFillDt(sql, dtSubTable, Nothing) 'collect special exams
        For Each dr As DataRow In dtSubTable.Rows
            Dim mydr As DataRow = dtLabs.NewRow  'Create a new row for the target tabel
            mydr.Item("FormName") = "frmSpecialExam"
            mydr.Item("FormKey") = 0
            mydr.Item("DataDateTime") = DbDateTimeCombine(dr.Item("DataDate"), dr.Item("DataTime"))
            mydr.Item("DataDate") = DbDate(dr.Item("DataDate"))
            mydr.Item("DataTime") = DbDate(dr.Item("DataTime"))
            ' The caption comes from the exam's code name rather than a fixed label, so each
            ' special exam type shows its own name in the Lab Type column.
            mydr.Item("LabType") = DbStr(dr.Item("SpecialExamName"))
            mydr.Item("bloodtaken") = dr.Item("bloodtaken")
            mydr.Item("LabsView.Comments") = TrimLabText(DbStr(dr.Item("Comments")))
            PopulateInternalTable(dr, mydr, TableName)
            dtLabs.Rows.Add(mydr)
        Next
    End Sub
    ''' <summary>
    ''' Tracheal aspirate cultures follow the blood-culture pattern without BloodTaken or Site.
    ''' </summary>
    Private Sub Get_TrachealAspirateCultures()
        Dim dtSubTable As DataTable = Nothing
        CreateAndFillDt("SELECT DataDate, DataTime, Result, TrachealAspirateCultureID, LabText from TrachealAspirateCulture  where OrgID = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & LabViewTimeframeSelect & " order by DataDate + DataTime  desc", dtSubTable, Nothing)
        For Each dr As DataRow In dtSubTable.Rows
            Dim mydr As DataRow = dtLabs.NewRow  'Create a new row for the target tabel
            mydr.Item("FormName") = "frmTrachealAspirateCulture"
            mydr.Item("FormKey") = 0
            mydr.Item("DataDateTime") = DbDateTimeCombine(dr.Item("DataDate"), dr.Item("DataTime"))
            mydr.Item("DataDate") = DbDate(dr.Item("DataDate"))
            mydr.Item("DataTime") = DbDate(dr.Item("DataTime"))
            mydr.Item("LabType") = "Tracheal Aspirate Culture"
            mydr.Item("LabsView.Comments") = TrimLabText(DbStr(dr.Item("LabText")))
            PopulateInternalTable(dr, mydr, "LabsView")
            mydr.Item("LabsView.CulturePathogen") = Get_Pathogens("TrachealAspirateCultureResults", "TrachealAspirateCultureID", DbInt(dr.Item("TrachealAspirateCultureID")))
            dtLabs.Rows.Add(mydr)
        Next
    End Sub
    ''' <summary>
    ''' Loads IV rows flagged ResetBloodBalance = 1 and not revised. These become zero-amount rows
    ''' with FormName "frmNrsIVComponents2", which ProcessBlood treats as the point where the
    ''' balance restarts. True returns only the latest reset strictly before the window start; False
    ''' returns every reset inside the inclusive window.
    ''' </summary>
    Private Sub Get_Transfusions(ByVal GettingPreviousOut As Boolean)
        Dim dtSubTable As DataTable = Nothing
        Dim sql As String
        If GettingPreviousOut Then
            sql = "select top 1 StartDate, StartTime, ResetBloodBalance, Code, CodeDescription from NrsIVs  Left Join NursingFlowsheetCodes  on NRsIVs.InternalBloodProduct = NursingFlowsheetCodes.NursingFlowsheetCodeID  where OrgID = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & " and StartDate + StartTime < " & SQLDateTime(StartDateTime, True) & " and Revised = 0  and ResetBloodBalance = 1  order by StartDate + StartTime desc"
        Else
            sql = "select StartDate, StartTime, ResetBloodBalance, Code, CodeDescription from NrsIVs  Left Join NursingFlowsheetCodes  on NRsIVs.InternalBloodProduct = NursingFlowsheetCodes.NursingFlowsheetCodeID  where OrgID = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & " and (StartDate + StartTime >= " & SQLDateTime(StartDateTime, True) & " and StartDate + StartTime <= " & SQLDateTime(EndDateTime, True) & ") and Revised = 0  and ResetBloodBalance = 1  order by StartDate + StartTime  asc"
        End If
        CreateAndFillDt(sql, dtSubTable, Nothing)


        For Each dr As DataRow In dtSubTable.Rows
            Dim mydr As DataRow = dtLabs.NewRow  'Create a new row for the target tabel
            mydr.Item("FormName") = "frmNrsIVComponents2"
            mydr.Item("FormKey") = 0
            mydr.Item("DataDateTime") = DbDateTimeCombine(dr.Item("StartDate"), dr.Item("StartTime"))
            mydr.Item("DataDate") = DbDate(dr.Item("StartDate"))
            mydr.Item("DataTime") = DbDate(dr.Item("StartTime"))
            ' The caption uses the product Code from the LEFT JOIN; with no matching code it is
            ' just " given".
            mydr.Item("LabType") = DbStr(dr.Item("Code")) & " given"
            ' Zero makes the row count as blood-balance data in the Sum filter yet contribute
            ' nothing to it.
            mydr.Item("BloodTaken") = 0
            dtLabs.Rows.Add(mydr)
        Next
    End Sub
    ''' <summary>
    ''' Urinalysis has no BloodTaken column in use here; the values are copied by name under the
    ''' "Urinalysis" prefix.
    ''' </summary>
    Private Sub Get_Urinalyses()
        Dim TableName As String = "Urinalysis"
        Dim dtSubTable As DataTable = Nothing
        CreateAndFillDt("SELECT * from " & TableName & " where OrgID = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & LabViewTimeframeSelect & " order by DataDate + DataTime  desc", dtSubTable, Nothing)
        For Each dr As DataRow In dtSubTable.Rows
            Dim mydr As DataRow = dtLabs.NewRow  'Create a new row for the target tabel
            mydr.Item("FormName") = "frmUrinalysis"
            mydr.Item("FormKey") = 0
            mydr.Item("DataDateTime") = DbDateTimeCombine(dr.Item("DataDate"), dr.Item("DataTime"))
            mydr.Item("DataDate") = DbDate(dr.Item("DataDate"))
            mydr.Item("DataTime") = DbDate(dr.Item("DataTime"))
            mydr.Item("LabType") = "Urinalysis"
            mydr.Item("LabsView.Comments") = TrimLabText(DbStr(dr.Item("LabText")))
            PopulateInternalTable(dr, mydr, TableName)
            dtLabs.Rows.Add(mydr)
        Next
    End Sub

    ''' <summary>
    ''' Only urine cultures select Method, so "LabsView.Method" is filled for urine culture rows
    ''' alone.
    ''' </summary>
    Private Sub Get_UrineCultures()
        Dim dtSubTable As DataTable = Nothing
        CreateAndFillDt("SELECT DataDate, DataTime, Result, Method, UrineCultureID, LabText from UrineCulture  where OrgID = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & LabViewTimeframeSelect & " order by DataDate + DataTime  desc", dtSubTable, Nothing)
        For Each dr As DataRow In dtSubTable.Rows
            Dim mydr As DataRow = dtLabs.NewRow  'Create a new row for the target tabel
            mydr.Item("FormName") = "frmUrineCulture"
            mydr.Item("FormKey") = 0
            mydr.Item("DataDateTime") = DbDateTimeCombine(dr.Item("DataDate"), dr.Item("DataTime"))
            mydr.Item("DataDate") = DbDate(dr.Item("DataDate"))
            mydr.Item("DataTime") = DbDate(dr.Item("DataTime"))
            mydr.Item("LabType") = "Urine Culture"
            mydr.Item("LabsView.Comments") = TrimLabText(DbStr(dr.Item("LabText")))
            PopulateInternalTable(dr, mydr, "LabsView")
            ' DataTable column names are looked up case-insensitively when no exact match exists,
            ' so "LabsView.culturePathogen" reaches the "LabsView.CulturePathogen" column.
            mydr.Item("LabsView.culturePathogen") = Get_Pathogens("UrineCultureResults", "UrineCultureID", DbInt(dr.Item("UrineCultureID")))
            dtLabs.Rows.Add(mydr)
        Next
    End Sub

    ''' <summary>
    ''' Nasal cultures follow the same shape as the other non-blood cultures.
    ''' </summary>
    Private Sub Get_NasalCultures()
        Dim dtSubTable As DataTable = Nothing
        CreateAndFillDt("SELECT DataDate, DataTime, Result, NasalCultureID, LabText from NasalCulture  where OrgID = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & LabViewTimeframeSelect & " order by DataDate + DataTime  desc", dtSubTable, Nothing)
        For Each dr As DataRow In dtSubTable.Rows
            Dim mydr As DataRow = dtLabs.NewRow  'Create a new row for the target tabel
            mydr.Item("FormName") = "frmNasalCulture"
            mydr.Item("FormKey") = 0
            mydr.Item("DataDateTime") = DbDateTimeCombine(dr.Item("DataDate"), dr.Item("DataTime"))
            mydr.Item("DataDate") = DbDate(dr.Item("DataDate"))
            mydr.Item("DataTime") = DbDate(dr.Item("DataTime"))
            mydr.Item("LabType") = "Nasal Culture"
            mydr.Item("LabsView.Comments") = TrimLabText(DbStr(dr.Item("LabText")))
            PopulateInternalTable(dr, mydr, "LabsView")
            mydr.Item("LabsView.culturePathogen") = Get_Pathogens("NasalCultureResults", "NasalCultureID", DbInt(dr.Item("NasalCultureID")))
            dtLabs.Rows.Add(mydr)
        Next
    End Sub
#End Region
#Region " General purpose routines "

    ''' <summary>
    ''' Shortens free text for the grid. It trims, turns each CR/LF pair into " | " (two characters
    ''' become three), then cuts to 50 characters plus " ...". For example, 60 characters become the
    ''' first 50 followed by " ...", while 50 or fewer are kept whole.
    ''' </summary>
    Private Function TrimLabText(ByVal WorkText As String) As String
        Dim ReturnText As String = Trim(WorkText)
        ReturnText = ReturnText.Replace(vbCrLf, " | ")
        If ReturnText.Length > 50 Then
            ReturnText = ReturnText.Substring(0, 50) & " ..."
        End If
        Return ReturnText
    End Function

    ''' <summary>
    ''' Returns the distinct pathogen descriptions linked to one culture record, sorted by
    ''' Description. They are accumulated through CCM with ", " as the separator argument. With no
    ''' linked pathogens the result is the empty string.
    ''' </summary>
    Private Function Get_Pathogens(ByVal TableName As String, ByVal idName As String, ByVal idValue As Integer) As String
        Dim retPath As String = ""
        Dim dtPathogens As DataTable = Nothing
        CreateAndFillDt("SELECT DISTINCT * FROM Pathogens WHERE PathogenID in (Select PathogenID from " & TableName & " WHERE " & idName & "= '" & SQLInt(idValue) & "') order by Description", dtPathogens, Nothing)
        For Each dr As DataRow In dtPathogens.Rows
            retPath = CCM(retPath, DbStr(dr.Item("Description")), ", ")
        Next
        Return retPath
    End Function

    ''' <summary>
    ''' Clears rows but keeps the columns, so NewRow and the name-matched copy keep working.
    ''' </summary>
    Private Sub ClearLabsTable()
        dtLabs.Clear()
    End Sub

    ''' <summary>
    ''' Fills BloodTakenTotal with a running balance over the time-sorted rows. Each BloodTaken
    ''' amount is subtracted, and a transfusion reset row sets it back to zero. Rows with null
    ''' BloodTaken repeat the current total. For example, a summary of 1.7 gives -1.7, a lab of 0.5
    ''' gives -2.2, a reset gives 0, and a lab of 0.3 then gives -0.3.
    ''' </summary>
    Private Sub ProcessBlood()
        Dim BloodTakenRunningTot As Decimal = 0
        If dtLabs.Rows.Count = 0 Then Exit Sub

        For Each dr As DataRow In dtLabs.Rows
            If DbStr(dr.Item("FormName")) = "frmNrsIVComponents2" Then
                BloodTakenRunningTot = 0
            ElseIf Not IsDBNull(dr.Item("BloodTaken")) Then
                BloodTakenRunningTot = BloodTakenRunningTot - DbDec(dr.Item("BloodTaken"))
            End If
            dr.Item("BloodTakenTotal") = BloodTakenRunningTot
        Next

    End Sub
    Private Sub frmLabs_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
#End Region
    ''' <summary>
    ''' Decides which lab columns the grid shows. In all-labs mode every column is first made
    ''' inactive with SortOrder -1, then made active with increasing SortOrder in the dictionary's
    ''' enumeration order. A definition shared between keys is visited again and keeps the last
    ''' order given. In single-lab mode, columns of other tables are deactivated, then the selected
    ''' table's columns are activated. Both modes pass the same date, ten days before the window
    ''' start, and clear ActiveDateHistory first.
    ''' </summary>
    Private Sub SetupGridColumns()
        Dim strLabName As String
        If cmbLabSelect.Text = "" Then

            'deactivate columns first
            For Each kvp As KeyValuePair(Of String, List(Of Flowsheet.mdlGridColumnDefinition)) In gridColumnDictionary
                For Each tableColDef As Flowsheet.mdlGridColumnDefinition In kvp.Value
                    tableColDef.FieldStr("ActiveDateHistory") = ""
                    tableColDef("SortOrder") = -1
                    Flowsheet.FlowsheetFunctions.MakeColumnInactive(tableColDef, StartDateTime.AddDays(-10))
                Next
            Next

            'activate all columns on all tables
            Dim sortOrder As Integer = 1
            For Each kvp As KeyValuePair(Of String, List(Of Flowsheet.mdlGridColumnDefinition)) In gridColumnDictionary
                For Each tableColDef As Flowsheet.mdlGridColumnDefinition In kvp.Value
                    tableColDef.FieldStr("ActiveDateHistory") = ""
                    tableColDef("SortOrder") = sortOrder
                    Flowsheet.FlowsheetFunctions.MakeColumnActive(tableColDef, StartDateTime.AddDays(-10))
                    sortOrder += 1
                Next
            Next


        Else 'Do single lab setup

            ' TableName links the selection to a dictionary key; if it matches no key, every lab
            ' column stays inactive and only the date, type and balance columns remain.
            strLabName = DbStr(dtLabTypes.Select("LabCode =" & SQLStr(cmbLabSelect.Value))(0).Item("TableName"))

            'deactivate columns from tables other than the single lab to be shown.
            For Each kvp As KeyValuePair(Of String, List(Of Flowsheet.mdlGridColumnDefinition)) In gridColumnDictionary
                ' The inactive pass must run over all keys before the active pass, because
                ' Comments appears under every key and would otherwise end up inactive if a later
                ' key deactivated it.
                If kvp.Key <> strLabName Then
                    For Each tableColDef As Flowsheet.mdlGridColumnDefinition In kvp.Value
                        tableColDef.FieldStr("ActiveDateHistory") = ""
                        Flowsheet.FlowsheetFunctions.MakeColumnInactive(tableColDef, StartDateTime.AddDays(-10))
                    Next
                End If
            Next

            'activate the single lab
            For Each kvp As KeyValuePair(Of String, List(Of Flowsheet.mdlGridColumnDefinition)) In gridColumnDictionary
                If kvp.Key = strLabName Then
                    For Each tableColDef As Flowsheet.mdlGridColumnDefinition In kvp.Value
                        tableColDef.FieldStr("ActiveDateHistory") = ""
                        Flowsheet.FlowsheetFunctions.MakeColumnActive(tableColDef, StartDateTime.AddDays(-10))
                    Next
                End If
            Next

        End If

    End Sub

    ''' <summary>
    ''' Pushes dtLabs into the grid. It sets the column activation, sizes the grid to the panel with
    ''' a 10-pixel top margin, prepares it for the window, binds a new DataView sorted by
    ''' DataDateTime and redraws. It then centres the grid horizontally. For example, a 1000-pixel
    ''' panel and an 800-pixel grid put Left at 100. It runs on every refresh, so each GetData must
    ''' leave dtLabs complete.
    ''' </summary>
    Private Sub BindGrid()

        Dim tGrid As Flowsheet.FlowsheetGrid = gdLabsView.Grid
        Dim tPanel As Panel = grpLabsView

        SetupGridColumns()

        tGrid.MaxWidth = tPanel.Width
        tGrid.MaxHeight = tPanel.Height - 10

        tGrid.SetupGridFromNonFlowsheetForm(Infant, StartDateTime, EndDateTime, Nothing, Nothing)
        ' Adding a control that is already in the panel's collection does not add it a second
        ' time, so repeated refreshes keep a single grid.
        tPanel.Controls.Add(tGrid)
        tGrid.Top = 10

        ' A new view is built each time because GetData replaces dtLabs with a new table; a view
        ' kept from an earlier refresh would point at the old one.
        Dim tDv As New DataView(dtLabs)
        tDv.Sort = "DataDateTime ASC"
        tGrid.Data = tDv
        tGrid.RebindGrid()
        tGrid.RedrawGrid()
        tGrid.HasBeenBuiltAndAddedToForm = True
        ' Centring is done after RedrawGrid so it uses the grid's width for the newly activated
        ' columns.
        tGrid.Left = CInt((tPanel.Width - tGrid.Width) / 2)
    End Sub

    Private Sub cmdLockScreen_Click(sender As Object, e As EventArgs) Handles cmdLockScreen.Click
        Call NNM.modLockScreen.ShowLockScreen()
    End Sub

End Class
End Namespace
