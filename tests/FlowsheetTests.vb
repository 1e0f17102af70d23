Imports System.Windows.Forms
Imports Garvefen
Imports Garvefen.NNM
Imports Garvefen.Flowsheet

''' <summary>
''' The nursing flowsheet on the database that build.sh makes from the shipped schema on
''' the SQL Server stand-in, whose set-up tables hold what FlowsheetBuilder writes for a new install: one day's
''' Vitals 1 flowsheet of an infant, a heart rate recorded and read back, and a heart rate beyond the
''' column's absolute range refused by the range check the flowsheet grid applies.
''' </summary>
Public Class FlowsheetTests

    Private Const UserID As String = "admin"
    Private Const PatientID As Integer = 9101

    Private Shared Function Connect() As String
        Dim err As String = ""
        Assert.True(ICLADO.CnCreateAndOpen(String.Format("Data Source=127.0.0.1,{0};Initial Catalog={1};User ID=sa;Password=x",
                                                        Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"),
                                                        Environment.GetEnvironmentVariable("SQLSTANDIN_DATABASE")), True, err), err)
        NNMConfig.ClearCachedConfiguration()
        NNMGlobals.CurrentUser = New NNMUser(UserID)
        FlowsheetGridDefinitions.ClearDefinitions()
        Return NNMConfig.NNMConfigItem("SiteOrgID")
    End Function

    ''' <summary>A new infant born three days ago, admitted two days ago at 09:00.</summary>
    Private Shared Function AdmittedInfant(ByVal orgID As String) As NNMInfant
        For Each t As String In {"NrsVitals1", "InfantDepartmentStays", "AdmissionDataForDate", "LocationsHistory", "InfantAdmits", "InfantLiveBirths", "Infants"}
            Assert.True(ICLADO.ExecNonQuery("DELETE FROM " & t & " WHERE PatientID = " & PatientID, True, ""))
        Next
        Assert.True(ICLADO.ExecNonQuery("INSERT INTO Infants (OrgID, PatientID, MedicalRecordNumber, LastName, FirstName, GenderCodeID) VALUES (" &
             GenericADO.SQLStr(orgID) & ", " & PatientID & ", 'MR9101', 'Flow', 'Baby', 'M')", True, ""))
        Assert.True(ICLADO.ExecNonQuery("INSERT INTO InfantLiveBirths (OrgID, PatientID, BirthDate, BirthTime, BirthWeight, GestationalAgeWeeks, GestationalAgeDaysAdd) VALUES (" &
             GenericADO.SQLStr(orgID) & ", " & PatientID & ", " & GenericADO.SQLDate(Date.Today.AddDays(-3), True) & ", '08:00:00', 2500, 36, 2)", True, ""))
        ICLADO.ExecNonQuery("DELETE FROM Departments WHERE DepartmentID = 'T9101'", True, "")
        ICLADO.ExecNonQuery("INSERT INTO Departments (DepartmentID, OrgID, Active, DeptName, OurService) VALUES ('T9101', " & GenericADO.SQLStr(orgID) & ", 1, 'Flowsheet NICU', 'Y')", True, "")
        Dim infant As New NNMInfant(orgID, PatientID, "frminitialentry.load_patient_info")
        infant.BirthAdmitVitals.Mode = BirthAdmitVitals.CommitMode.AdmissionOnly
        Dim adm As AdmissionData = infant.Admissions.CreateAdmission()
        adm.InfantAdmitModel("AdmitDate") = Date.Today.AddDays(-2)
        adm.InfantAdmitModel("AdmitTime") = #9:00:00 AM#
        For Each doctor As String In {"DoctorIDAdmit", "DoctorIDPrimary", "DoctorIDPediatrician"}
            adm.InfantAdmitModel(doctor) = UserID
        Next
        adm.InfantAdmitModel("ReferredBy") = "P"
        adm.InfantAdmitModel("Weight") = 2500
        adm.InfantAdmitModel("WorkingWeight") = 2500
        Dim aux As AdmissionData.AuxilaryDataObj = adm.Admission_GetAuxData()
        aux("DepartmentID") = "T9101"
        Assert.True(adm.Admission_ValidateForCommit(aux) AndAlso adm.Admission_Commit(), If(adm.Err Is Nothing, "", adm.Err.Description))
        infant = New NNMInfant(orgID, PatientID, "frminitialentry.load_patient_info")
        infant.ActiveAdmission = infant.LastAdmission
        Return infant
    End Function

    ''' <summary>Yesterday's flowsheet day of the infant, as the flowsheet selects it.</summary>
    Private Shared Function VitalsOfYesterday(ByVal infant As NNMInfant, ByRef start As DateTime) As mstFlowsheetVitals1
        start = Date.Today.AddDays(-1) + CDate(NNMConfig.NNMConfigItem("FlowsheetStartTime")).TimeOfDay
        Return New mstFlowsheetVitals1(infant, FlowsheetGridDefinitions.gridDefinitions("NrsVitals1"),
                                       NDDateTime.SQLTimeframe("DataDate", "DataTime", start, start.AddDays(1).AddMinutes(-1)))
    End Function

    ''' <summary>A heart rate of 152 recorded at 10:00 of yesterday's flowsheet day.</summary>
    Private Shared Sub RecordHeartRate(ByVal infant As NNMInfant, ByRef start As DateTime)
        Dim vitals As mstFlowsheetVitals1 = VitalsOfYesterday(infant, start)
        CType(vitals, mstFlowsheet).NewEntry(start.Date, False)
        Dim entry As mdlFlowsheet = CType(vitals.CurrentEntry, mdlFlowsheet)
        entry("DataDate") = start.Date
        entry("DataTime") = "10:00"
        entry("HeartRate") = 152
        Assert.True(entry.ValidateEntryForCommit() AndAlso entry.Commit(), If(entry.Err Is Nothing, "", entry.Err.Description))
    End Sub

    <Fact>
    Public Sub FlowsheetOfADayReadsBackTheHeartRateRecorded()
        Dim infant As NNMInfant = AdmittedInfant(Connect())
        Dim start As DateTime
        RecordHeartRate(infant, start)

        Dim reread As mstFlowsheetVitals1 = VitalsOfYesterday(infant, start)
        Assert.Equal(1, reread.Count)
        Assert.Equal(152.0, GenericADO.DbDbl(reread(0)("HeartRate")))
    End Sub

    ''' <summary>
    ''' The nursing flowsheet's Vitals 1 tab: a click, then a double-click on the recorded row open the summary view of
    ''' that entry and nothing else (the flowsheet grid tells a row from its header by the caption heights).
    ''' </summary>
    <Fact>
    Public Sub DoubleClickOnARowShowsTheSummaryOfItsEntry()
        Dim infant As NNMInfant = AdmittedInfant(Connect())
        Dim start As DateTime
        RecordHeartRate(infant, start)
        Dim shown As New List(Of String)
        Using frm As New frmFlowsheet(infant, start.AddHours(5)), t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                       shown.Add(If(TypeOf f Is frmFlowsheetSummaryView, f.Controls.Find("rtbDisplay", True)(0).Text, f.GetType().Name))
                                       f.Close()
                                   Next
                               End Sub
            t.Start()
            frm.Show()
            Application.DoEvents()
            CType(frm.Controls.Find("tabFSTabs", True)(0), TabControl).SelectedTab = CType(frm.Controls.Find("tabNrsVitals1", True)(0), TabPage)
            Application.DoEvents()
            Dim grid As FlowsheetGrid = CType(frm.Controls.Find("grdNrsVitals1", True)(0), FlowsheetGrid)
            Dim cell As Drawing.Rectangle = grid.Splits(0).GetCellBounds(0, 0)
            Dim p As New Drawing.Point(cell.Left + cell.Width \ 2, cell.Top + cell.Height \ 2)
            Cursor.Position = grid.PointToScreen(p)
            Dim raise = Sub(name As String, e As EventArgs) GetType(Control).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {e})
            raise("OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
            raise("OnDoubleClick", EventArgs.Empty)
        End Using
        Assert.Equal(1, shown.Count)
        Assert.Contains("HR: 152", shown(0))
    End Sub

    ''' <summary>A digit typed into the empty Vitals 2 grid (its SaO2 column current, no row yet) is only filtered.</summary>
    <Fact>
    Public Sub DigitTypedIntoAnEmptyGridIsFiltered()
        Dim infant As NNMInfant = AdmittedInfant(Connect())
        Using frm As New frmFlowsheet(infant, Date.Today.AddDays(-1).AddHours(12))
            frm.Show()
            CType(frm.Controls.Find("tabFSTabs", True)(0), TabControl).SelectedTab = CType(frm.Controls.Find("tabNrsVitals", True)(0), TabPage)
            Application.DoEvents()
            Dim grid As FlowsheetGrid = CType(frm.Controls.Find("grdNrsVitals", True)(0), FlowsheetGrid)
            grid.SplitIndex = 1
            Dim seven As New KeyPressEventArgs("7"c)
            GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {seven})
            Assert.False(seven.Handled)
        End Using
    End Sub

    Private Declare Function XSetInputFocus Lib "libX11.so.6" (ByVal display As IntPtr, ByVal window As IntPtr, ByVal revertTo As Integer, ByVal time As IntPtr) As Integer

    ''' <summary>
    ''' A heart rate typed into a new Vitals 1 entry is saved as typed: the F2 the grid sends on entering the cell (a "q"
    ''' under Mono's SendKeys) puts the cell into edit mode and adds nothing to it.
    ''' </summary>
    <Fact>
    Public Sub HeartRateTypedIntoANewEntryAfterTheGridsF2IsSavedAsTyped()
        Dim infant As NNMInfant = AdmittedInfant(Connect())
        Dim start As DateTime
        Using frm As New frmFlowsheet(infant, Date.Today.AddDays(-1).AddHours(12)), t As New Timer With {.Interval = 200}
            ' A refused value's message is closed.
            AddHandler t.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList().ForEach(Sub(f) f.Close())
            t.Start()
            frm.Show()
            ' The X input focus on the form (as a click gives it), where Mono's SendKeys sends its keys.
            Dim display As IntPtr = SecurityTests.XOpenDisplay(IntPtr.Zero)
            XSetInputFocus(display, frm.Handle, 2, IntPtr.Zero)
            SecurityTests.XCloseDisplay(display)
            CType(frm.Controls.Find("tabFSTabs", True)(0), TabControl).SelectedTab = CType(frm.Controls.Find("tabNrsVitals1", True)(0), TabPage)
            Application.DoEvents()
            CType(frm.Controls.Find("cmdNewNrsVitals1", True)(0), Button).PerformClick()
            Dim grid As DataGridView = CType(frm.Controls.Find("grdNrsVitals1", True)(0), FlowsheetGrid)
            grid.CurrentCell = grid.Rows(grid.Rows.Count - 1).Cells("HeartRate")
            Application.DoEvents()
            Assert.True(grid.IsCurrentCellInEditMode)
            grid.EditingControl.Text &= "150"
            CType(frm.Controls.Find("cmdSaveNrsVitals1", True)(0), Button).PerformClick()
        End Using
        Assert.Equal(150.0, GenericADO.DbDbl(VitalsOfYesterday(infant, start)(0)("HeartRate")))
    End Sub

    <Fact>
    Public Sub HeartRateBeyondItsAbsoluteRangeIsRefused()
        Connect()
        ' The site checks ranges (the shipped setting leaves it off).
        Assert.True(ICLADO.ExecNonQuery("UPDATE Settings SET CurrentValue = '1' WHERE Setting = 'RangeChecking'", True, ""))
        NNMConfig.ClearCachedConfiguration()
        NNMDataRangeChecking.SetupAndLoadDataRanges()
        Dim range As mdlDataRange = NNMDataRangeChecking.GetmdlDataRange("NrsVitals1", "HeartRate")
        range.FieldDouble("AbsoluteLowerLimit") = 40
        range.FieldDouble("AbsoluteUpperLimit") = 300
        Assert.True(range.Commit(), If(range.Err Is Nothing, "", range.Err.Description))
        NNMDataRangeChecking.SetupAndLoadDataRanges()

        ' The flowsheet grid refuses a typed value on this answer (FlowsheetGrid BeforeColUpdate).
        Assert.Equal(ValueRangeEnum.AbsoluteUpperLimit, NNMDataRangeChecking.GetValueRange("NrsVitals1", "HeartRate", 400))
    End Sub

    ''' <summary>
    ''' Copy Forward as a user turns it on: set in the draft grid (as the grid designer saves it), moved to production
    ''' from Flowsheet Tab Setup (Vitals 1, Move to Production, Proceed, Yes); a new Vitals 1 entry then copies the
    ''' marked heart rate from the last one, not the temperature.
    ''' </summary>
    <Fact>
    Public Sub CopyForwardMovedToProductionCopiesTheMarkedColumnsIntoANewEntry()
        Dim infant As NNMInfant = AdmittedInfant(Connect())
        Assert.True(ICLADO.ExecNonQuery("UPDATE GridDefinitionsDRAFT SET CopyForwardStrategy = 3 WHERE TableName = 'NrsVitals1'", True, ""))
        Assert.True(ICLADO.ExecNonQuery("UPDATE GridColumnDefinitionsDRAFT SET CopyForward = 1 WHERE DBTableName = 'NrsVitals1' AND DBColumnName = 'HeartRate'", True, ""))
        Using setup As New frmFlowsheetTabSetup(True), answer As New System.Windows.Forms.Timer With {.Interval = 200}
            AddHandler answer.Tick, Sub()
                                        For Each f As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToList()
                                            For Each b In f.Controls.Find("cmdProceed", True).OfType(Of System.Windows.Forms.Button).Concat(f.Controls.OfType(Of System.Windows.Forms.Button).Where(Function(c) c.Text.Replace("&", "") = "Yes"))
                                                b.PerformClick()
                                            Next
                                        Next
                                    End Sub
            answer.Start()
            setup.Show()
            Dim lists = setup.Controls.OfType(Of System.Windows.Forms.ListBox).ToList()
            lists(0).SelectedIndex = lists(0).Items.IndexOf("Vitals 1")
            Assert.Equal(New Object() {"Vitals 1"}, lists(1).Items.Cast(Of Object).ToArray())
            setup.Controls.OfType(Of System.Windows.Forms.Button).First(Function(b) b.Text = "Move to Production").PerformClick()
        End Using
        FlowsheetGridDefinitions.ClearDefinitions()

        Dim start As DateTime
        Dim vitals As mstFlowsheetVitals1 = VitalsOfYesterday(infant, start)
        CType(vitals, mstFlowsheet).NewEntry(start.Date, False)
        Dim first As mdlFlowsheet = CType(vitals.CurrentEntry, mdlFlowsheet)
        first("DataDate") = start.Date
        first("DataTime") = "10:00"
        first("HeartRate") = 150
        first("TempPTAxillary") = 36.8
        Assert.True(first.ValidateEntryForCommit() AndAlso first.Commit(), If(first.Err Is Nothing, "", first.Err.Description))

        CType(vitals, mstFlowsheet).NewEntry(start.Date, False)
        Dim copied As mdlFlowsheet = CType(vitals.CurrentEntry, mdlFlowsheet)
        Assert.NotSame(first, copied)
        Assert.Equal(150.0, GenericADO.DbDbl(copied("HeartRate")))
        Assert.True(IsDBNull(copied("TempPTAxillary")))
    End Sub

    ''' <summary>
    ''' The event flowsheet: a type made in Event Flowsheet Setup (New, Save, Move to Production) records an event
    ''' whose heart rate, kept in the Vitals 1 flowsheet, is the line the event log's entry prints in the events report.
    ''' </summary>
    <Fact>
    Public Sub EventTypeMadeInSetupRecordsAnEventThatPrints()
        Dim infant As NNMInfant = AdmittedInfant(Connect())
        Dim eventType As String = "T" & Date.Now.ToString("HHmmssfff")
        Using setup As New frmEventFlowsheetsSetup()
            setup.Show()
            Dim click = Sub(text As String) setup.Controls.OfType(Of System.Windows.Forms.Button)().First(Function(b) b.Text = text).PerformClick()
            click("New")
            setup.Controls.OfType(Of System.Windows.Forms.TextBox)()(0).Text = eventType
            setup.Controls.OfType(Of System.Windows.Forms.TextBox)()(1).Text = "Test event " & eventType
            setup.Controls.OfType(Of System.Windows.Forms.CheckBox)()(0).Checked = True
            click("Save")
            Dim types As System.Windows.Forms.ListBox = setup.Controls.OfType(Of System.Windows.Forms.ListBox)().First()
            types.SelectedIndex = types.Items.IndexOf("Test event " & eventType)
            ' The move answers with a message box ("Draft and Production are identical") or, where an earlier test changed a
            ' production value range, the compare form; both are closed here.
            Using t As New System.Windows.Forms.Timer With {.Interval = 200}
                AddHandler t.Tick, Sub()
                                       For Each f In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().Where(Function(x) x IsNot setup).ToList()
                                           f.Close()
                                       Next
                                   End Sub
                t.Start()
                click("Move to Production")
            End Using
            setup.Close()
        End Using

        Dim ev As EventFlowsheet.mdlEventFlowsheet = EventFlowsheet.mdlEventFlowsheet.CreateEventFlowsheet(infant)
        Dim start As DateTime = ICLADO.SQLServerDateTime.AddMinutes(-5)
        ev.FieldStr("EventType") = eventType
        ev.FieldDate("StartDate") = start.Date
        ev.FieldStr("StartTime") = start.ToStrISOTimeFmt
        Assert.True(ev.ValidateEntryForCommit() AndAlso ev.Commit(), If(ev.Err Is Nothing, "", ev.Err.Description))
        Dim events As New EventFlowsheet.FlowsheetEventModelManager(ev)
        events.CreateEntry()
        events.currentRow("HeartRate") = 90
        events.UpdateModelsFromRow()
        Assert.True(events.Commit(), If(events.Err Is Nothing, "", events.Err.Description))

        Dim lines As DataTable = New EventFlowsheet.FlowsheetEventModelManager(EventFlowsheet.mdlEventFlowsheet.GetEventFlowsheet(ev.FieldInt("EventFlowsheetID"), infant)).GeneratePrintLines()
        Assert.Equal({"HR: 90"}, lines.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("LineText"))).ToArray())
    End Sub

    ''' <summary>
    ''' On a new database, Setup > Flowsheet Codes offers the A&amp;B Activity list before it has a code (not the
    ''' Formulas list, which has its own screen); with a formula, a feeding method and an activity made, an Intake entry
    ''' (refused without its Diet) and an A&amp;B event (its entry type from the shipped list) are saved and read back.
    ''' </summary>
    <Fact>
    Public Sub IntakeAndABEventRecordedWithCodesMadeInSetup()
        Dim infant As NNMInfant = AdmittedInfant(Connect())
        For Each sql As String In {"DELETE FROM NrsIntakes WHERE PatientID = " & PatientID, "DELETE FROM NrsABs WHERE PatientID = " & PatientID,
                                   "DELETE FROM NursingFlowsheetCodes WHERE CodeType = 'ABsActivity'", "DELETE FROM Formulas WHERE FormulaID = 'T19F'", "DELETE FROM FeedingMethods WHERE FeedingMethodID = 'T19M'"}
            Assert.True(ICLADO.ExecNonQuery(sql, True, ""))
        Next
        Using choose As New frmNursingFlowsheetCodesMaintainChoose()
            choose.Show()
            Dim types = choose.Controls(0).Controls.OfType(Of ComboBox)().First().Items.Cast(Of String)().ToList()
            Assert.Contains("ABsActivity", types)
            Assert.DoesNotContain("Formulas", types)
        End Using
        For Each sql As String In {"INSERT INTO Formulas (FormulaID, FormulaName, CaloriesPerOunce) VALUES ('T19F', 'Formula T19', 20)",
                                   "INSERT INTO FeedingMethods (FeedingMethodID, Description, Type) VALUES ('T19M', 'Tube T19', 'NG')",
                                   "INSERT INTO NursingFlowsheetCodes (CodeType, Code, CodeDescription) VALUES ('ABsActivity', 'QS', 'Quiet sleep')"}
            Assert.True(ICLADO.ExecNonQuery(sql, True, ""))
        Next
        NursingFlowsheetCodes.ClearCodes()
        Dim start As DateTime = Date.Today.AddDays(-1) + CDate(NNMConfig.NNMConfigItem("FlowsheetStartTime")).TimeOfDay
        Dim frame As String = NDDateTime.SQLTimeframe("DataDate", "DataTime", start, start.AddDays(1).AddMinutes(-1))

        Dim intakes As New mstFlowsheetIntakes(infant, FlowsheetGridDefinitions.gridDefinitions("NrsIntakes"), frame)
        CType(intakes, mstFlowsheet).NewEntry(start.Date, False)
        Dim intake As mdlFlowsheet = CType(intakes.CurrentEntry, mdlFlowsheet)
        intake("DataDate") = start.Date
        intake("DataTime") = "10:00"
        intake("Amount") = 20
        Assert.False(intake.ValidateEntryForCommit())
        intake("DietID") = "T19F"
        intake("CaloriesPerOunce") = 20
        intake("MethodID") = "T19M"
        Assert.True(intake.ValidateEntryForCommit() AndAlso intake.Commit(), If(intake.Err Is Nothing, "", intake.Err.Description))

        Dim abs As New mstFlowsheetABs(infant, FlowsheetGridDefinitions.gridDefinitions("NrsABs"), frame)
        CType(abs, mstFlowsheet).NewEntry(start.Date, False)
        Dim ev As mdlFlowsheet = CType(abs.CurrentEntry, mdlFlowsheet)
        ev("DataDate") = start.Date
        ev("DataTime") = "10:00"
        ev("HR") = 80
        ev("Activity") = "QS"
        ev("InternalActivity") = NursingFlowsheetCodes.GetInternalIDsFromCodesList("ABsActivity", "QS")
        Dim entryType As DataRowView = NursingFlowsheetCodes.GetFlowsheetCodes("ABsEntryType", True)(0)
        ev("EntryType") = entryType("Code")
        ev("InternalEntryType") = entryType("NursingFlowsheetCodeID")
        Assert.True(ev.ValidateEntryForCommit() AndAlso ev.Commit(), If(ev.Err Is Nothing, "", ev.Err.Description))

        intakes = New mstFlowsheetIntakes(infant, FlowsheetGridDefinitions.gridDefinitions("NrsIntakes"), frame)
        Assert.Equal("T19F", CType(intakes(0), mdlFlowsheet).FieldStr("DietID"))
        abs = New mstFlowsheetABs(infant, FlowsheetGridDefinitions.gridDefinitions("NrsABs"), frame)
        Dim reread As mdlFlowsheet = CType(abs(0), mdlFlowsheet)
        Assert.Equal("EVENT", reread.FieldStr("EntryType"))
        Assert.Equal("Quiet sleep (QS)", NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(reread.FieldStr("InternalActivity")))
    End Sub

    ''' <summary>The texts of a control and of the controls within it.</summary>
    Private Shared Function TextsOf(ByVal c As Control) As IEnumerable(Of String)
        Return {c.Text}.Concat(c.Controls.Cast(Of Control)().SelectMany(Function(x) TextsOf(x)))
    End Function

    ''' <summary>
    ''' The print preview of a day with an IV, an intake and an output, through the flowsheet's own print
    ''' (FlowsheetDocEngine on the shipped Flowsheet.rpt), lists the IV, intake and fluid total lines its subreports
    ''' print, beside the output line.
    ''' </summary>
    <Fact>
    Public Sub PrintPreviewOfADayListsItsIVIntakeAndFluidTotalLines()
        Dim orgID As String = Connect()
        Dim infant As NNMInfant = AdmittedInfant(orgID)
        Dim day As String = GenericADO.SQLDate(Date.Today.AddDays(-1), True)
        For Each sql As String In {"DELETE FROM NrsIVs WHERE PatientID = 9101", "DELETE FROM NrsIntakes WHERE PatientID = 9101", "DELETE FROM NrsOutputs WHERE PatientID = 9101",
                                   "DELETE FROM Formulas WHERE FormulaID = 'T37F'", "DELETE FROM FeedingMethods WHERE FeedingMethodID = 'T37M'",
                                   "INSERT INTO Formulas (FormulaID, FormulaName, CaloriesPerOunce) VALUES ('T37F', 'Formula T37', 20)",
                                   "INSERT INTO FeedingMethods (FeedingMethodID, Description, Type) VALUES ('T37M', 'Tube T37', 'NG')",
                                   "INSERT INTO NrsIVs (NrsIVsID, OrgID, PatientID, IVIDUserAssigned, StartDate, StartTime, Revision, ComponentsDescription) VALUES (9101, 'ORG', 9101, 'A1', TODAY, '02:00:00', 0, 'D 10%')",
                                   "INSERT INTO NrsIntakes (NrsIntakesID, OrgID, PatientID, DataDate, DataTime, Revision, DietID, CaloriesPerOunce, MethodID, Amount) VALUES (9101, 'ORG', 9101, DAY, '10:00', 0, 'T37F', 20, 'T37M', 20)",
                                   "INSERT INTO NrsOutputs (NrsOutputsID, OrgID, PatientID, DataDate, DataTime, Revision, UrineCC) VALUES (9101, 'ORG', 9101, DAY, '10:00', 0, 12)",
                                   "UPDATE Settings SET CurrentValue = '" & IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "002_Garvefen", "Reports", "Flowsheet.rpt")) & "' WHERE Setting = 'FlowsheetFileName'"}
            Assert.True(ICLADO.ExecNonQuery(sql.Replace("'ORG'", GenericADO.SQLStr(orgID)).Replace("TODAY", GenericADO.SQLDate(Date.Today, True)).Replace("DAY", day), True, ""), sql)
        Next
        NNMConfig.ClearCachedConfiguration()
        CrystalReport.SetSQLConnection("127.0.0.1," & Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"), Environment.GetEnvironmentVariable("SQLSTANDIN_DATABASE"), "sa", "x")
        Dim tabs As DataTable = Nothing
        ICLADO.CreateAndFillDt("SELECT TabID FROM TabDefinitions WHERE PrimaryTable IN ('NrsIVEntries', 'NrsIntakes', 'NrsOutputs')", tabs)
        Dim engine As FlowsheetDocEngine = FlowsheetDocEngine.CreateEng_SingleDoc(infant, Date.Today.AddDays(-1), DocumentOutputTypeEnum.Preview, False,
                                                                                  String.Join(",", tabs.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("TabID")))), False)
        Dim preview As String = ""
        Using t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f As frmReportPreview In Application.OpenForms.OfType(Of frmReportPreview)().ToList()
                                       preview = TextsOf(f).First(Function(x) x.StartsWith("Report:"))
                                       f.Close()
                                   Next
                               End Sub
            t.Start()
            Assert.True(engine.Initialize_Batch() AndAlso engine.Create_Flowsheet(), If(engine.GetError() Is Nothing, "", engine.GetError().Text))
        End Using
        Assert.Contains("DataText: Urine ml: 12", preview)
        Assert.Matches("Subreport: IVs(\r?\n.*)*DataText: IV ID: A1", preview)
        Assert.Matches("Subreport: Intakes(\r?\n.*)*DataText: .*Amount ml: 20", preview)
        Assert.Matches("Subreport: FluidTotals(\r?\n.*)*DataText: .*Oral/NG: </b>20", preview)
    End Sub

    ''' <summary>
    ''' A day with a commented entry, then a day with none: the grid's comments box, which showed the entry's comment,
    ''' is emptied when the modelset is refreshed to the empty day.
    ''' </summary>
    <Fact>
    Public Sub RefreshToADayWithoutEntriesEmptiesTheCommentsBox()
        Dim infant As NNMInfant = AdmittedInfant(Connect())
        Dim start As DateTime
        RecordHeartRate(infant, start)
        Assert.True(ICLADO.ExecNonQuery("UPDATE NrsVitals1 SET LongComments = 'Settled after feed' WHERE PatientID = " & PatientID, True, ""))
        Dim vitals As mstFlowsheetVitals1 = VitalsOfYesterday(infant, start)
        Dim grid As FlowsheetGrid = CType(GetType(mdlGridDefinition).GetProperty("Grid", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(FlowsheetGridDefinitions.gridDefinitions("NrsVitals1")), FlowsheetGrid)
        Using box As New TextBox
            grid.CommentsBox = box
            Try
                vitals.RefreshModelset(NDDateTime.SQLTimeframe("DataDate", "DataTime", start, start.AddDays(1).AddMinutes(-1)))
                Assert.Equal("Settled after feed", box.Text)
                vitals.RefreshModelset(NDDateTime.SQLTimeframe("DataDate", "DataTime", start.AddDays(-1), start.AddMinutes(-1)))
                Assert.Equal(0, vitals.Count)
                Assert.Equal("", box.Text)
            Finally
                grid.CommentsBox = Nothing
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' An IV started at 08:00 of yesterday's flowsheet day, with a pump entry at 10:00, revised with a stop time of
    ''' 09:00: the stop time earlier than the IV's entry is refused.
    ''' </summary>
    <Fact>
    Public Sub RevisedIVStoppedBeforeItsPumpEntryIsRefused()
        Dim orgID As String = Connect()
        Dim infant As NNMInfant = AdmittedInfant(orgID)
        Dim start As DateTime = Date.Today.AddDays(-1) + CDate(NNMConfig.NNMConfigItem("FlowsheetStartTime")).TimeOfDay
        For Each sql As String In {"DELETE FROM NrsIVs WHERE PatientID = 9101", "DELETE FROM NrsIVEntries WHERE PatientID = 9101",
                                   "INSERT INTO NrsIVs (NrsIVsID, OrgID, PatientID, IVIDUserAssigned, StartDate, StartTime, Revision, ComponentsDescription) VALUES (9102, 'ORG', 9101, 'B1', DAY, '08:00:00', 0, 'D 10%')",
                                   "INSERT INTO NrsIVEntries (NrsIVEntriesID, OrgID, PatientID, NrsIVsID, IVIDUserAssigned, DataDate, DataTime, Revision, AmtOnPump) VALUES (9102, 'ORG', 9101, 9102, 'B1', DAY, '10:00', 0, 5)"}
            Assert.True(ICLADO.ExecNonQuery(sql.Replace("'ORG'", GenericADO.SQLStr(orgID)).Replace("DAY", GenericADO.SQLDate(start.Date, True)), True, ""), sql)
        Next
        Dim ivs As New mstFlowsheetIVs(infant, FlowsheetGridDefinitions.gridDefinitions("NrsIVs"), NDDateTime.SQLTimeframe("DataDate", "DataTime", start, start.AddDays(1).AddMinutes(-1)))
        Assert.Equal(1, ivs.Count)
        Dim revision As mdlFlowsheet = ivs.NewEntryAsRevision(ivs(0))
        revision("StopDate") = start.Date
        revision("StopTime") = "09:00"
        Assert.False(revision.ValidateEntryForCommit())
        Assert.Contains("Stop time cannot be earlier", revision.Err.Description)
    End Sub

    ''' <summary>
    ''' An IV of yesterday's flowsheet day continued on today's, whose first reading today is 10 ml and last 30 ml: a
    ''' last reading of 20 ml yesterday is refused, as it is more than the first reading today.
    ''' </summary>
    <Fact>
    Public Sub LastIVReadingAboveTheFirstReadingOfItsContinuationIsRefused()
        Dim orgID As String = Connect()
        Dim infant As NNMInfant = AdmittedInfant(orgID)
        Dim start As DateTime = Date.Today.AddDays(-1) + CDate(NNMConfig.NNMConfigItem("FlowsheetStartTime")).TimeOfDay
        For Each sql As String In {"DELETE FROM NrsIVs WHERE PatientID = 9101", "DELETE FROM NrsIVEntries WHERE PatientID = 9101",
                                   "INSERT INTO NrsIVs (NrsIVsID, OrgID, PatientID, IVIDUserAssigned, StartDate, StartTime, Revision, ComponentsDescription) VALUES (9103, 'ORG', 9101, 'C1', DAY, '08:00:00', 0, 'D 10%')",
                                   "INSERT INTO NrsIVs (NrsIVsID, OrgID, PatientID, IVIDUserAssigned, continuedfromid, StartDate, StartTime, Revision, ComponentsDescription) VALUES (9104, 'ORG', 9101, 'C2', 'C1', NEXT, NEXTSTART, 0, 'D 10%')",
                                   "INSERT INTO NrsIVEntries (NrsIVEntriesID, OrgID, PatientID, NrsIVsID, IVIDUserAssigned, DataDate, DataTime, Revision, AmtOnPump) VALUES (9103, 'ORG', 9101, 9103, 'C1', DAY, '10:00', 0, 5)",
                                   "INSERT INTO NrsIVEntries (NrsIVEntriesID, OrgID, PatientID, NrsIVsID, IVIDUserAssigned, DataDate, DataTime, Revision, AmtOnPump) VALUES (9104, 'ORG', 9101, 9104, 'C2', NEXT, FIRST, 0, 10)",
                                   "INSERT INTO NrsIVEntries (NrsIVEntriesID, OrgID, PatientID, NrsIVsID, IVIDUserAssigned, DataDate, DataTime, Revision, AmtOnPump) VALUES (9105, 'ORG', 9101, 9104, 'C2', NEXT, LAST, 0, 30)"}
            Assert.True(ICLADO.ExecNonQuery(sql.Replace("'ORG'", GenericADO.SQLStr(orgID)).Replace("NEXTSTART", GenericADO.SQLStr(start.AddMinutes(30).ToString("HH:mm"))).Replace("NEXT", GenericADO.SQLDate(start.Date.AddDays(1), True)).Replace("DAY", GenericADO.SQLDate(start.Date, True)).Replace("FIRST", GenericADO.SQLStr(start.AddHours(1).ToString("HH:mm"))).Replace("LAST", GenericADO.SQLStr(start.AddHours(5).ToString("HH:mm"))), True, ""), sql)
        Next
        Dim ivs As New mstFlowsheetIVs(infant, FlowsheetGridDefinitions.gridDefinitions("NrsIVs"), NDDateTime.SQLTimeframe("DataDate", "DataTime", start, start.AddDays(1).AddMinutes(-1)))
        Assert.Equal(1, ivs.Count)
        Dim entries As New mstFlowsheetIVEntries(infant, FlowsheetGridDefinitions.gridDefinitions("NrsIVEntries"), CType(ivs(0), mdlFlowsheetIVs))
        Dim entry As mdlFlowsheet = entries.NewEntry()
        entry("DataDate") = start.Date
        entry("DataTime") = start.AddHours(13).ToString("HH:mm")
        entry("AmtOnPump") = 20
        Dim valid As Boolean
        Using t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                       f.Close()
                                   Next
                               End Sub
            t.Start()
            valid = entry.ValidateEntryForCommit()
        End Using
        Assert.False(valid)
        Assert.Contains("(10)", entry.Err.Description)
    End Sub

    ''' <summary>Event Flowsheet Setup refuses an event type that is empty or longer than its column (20), and an over-long description.</summary>
    <Fact>
    Public Sub EventTypeSetupRefusesAnEmptyOrOverLongType()
        Connect()
        Dim eventType As mdlEventFlowsheetType = CType(New mstEventFlowsheetTypes("SELECT * FROM EventFlowsheetCodesDRAFT WHERE 1 = 0", True).NewEntry(), mdlEventFlowsheetType)
        eventType.FieldStr("CodeDescription") = "Refused type"
        For Each id As String In {"", New String("X"c, 21)}
            eventType.FieldStr("EventType") = id
            Assert.False(eventType.ValidateEntryForCommit(), id)
            Assert.Contains("Event Type", eventType.Err.Description)
        Next
        ' A description longer than its column (100) is refused too, instead of ending NNM at the save.
        eventType.FieldStr("EventType") = "LONGDESC"
        eventType.FieldStr("CodeDescription") = New String("D"c, 101)
        Assert.False(eventType.ValidateEntryForCommit())
        Assert.Contains("Description", eventType.Err.Description)
    End Sub

    ''' <summary>
    ''' A monitor value whose grid caption holds the micro sign, as in a unit label, is read back from the
    ''' audit text with its caption, table, field and revision in their places.
    ''' </summary>
    <Fact>
    Public Sub MonitorAuditOfACaptionWithAMicroSignReadsBackItsFields()
        Dim data As New MonitorTransferData("")
        data.Add(New MonitorTransferData.MonitorTransferDataPoint(#1/2/2026 10:00:00 AM#, 12.5D, "Dopamine µg/kg/min", "NrsVitals1", "Dopamine", 2))
        Dim point As MonitorTransferData.MonitorTransferDataPoint = New MonitorTransferData(data.Serialize()).MonitorDataTransferred(0)
        Assert.Equal("Dopamine µg/kg/min", point.GridCaptionAtTimeOfTransfer)
        Assert.Equal("NrsVitals1", point.DBTableName)
        Assert.Equal("Dopamine", point.DBFieldName)
        Assert.Equal(2, point.RevisionNum)
        Assert.Equal(12.5D, point.ValueFromMonitor)
    End Sub

    ''' <summary>
    ''' The grid designer opens on the Vitals 1 grid when its heart rate column keeps a sample value that is not
    ''' a number; that cell stays empty.
    ''' </summary>
    <Fact>
    Public Sub GridDesignerOpensWhenASampleValueIsNotANumber()
        Connect()
        Const setSample As String = "UPDATE GridColumnDefinitionsDRAFT SET SampleValue = {0} WHERE GridTable = 'NrsVitals1' AND DBColumnName = 'HeartRate'"
        Assert.True(ICLADO.ExecNonQuery(String.Format(setSample, "'150 bpm'"), True, ""))
        Try
            FlowsheetGridDefinitions.ClearDefinitions()
            Dim tab As mdlTabDefinition = New mstTabDefinition("SELECT * FROM TabDefinitionsDRAFT WHERE PrimaryTable = 'NrsVitals1'", True).Cast(Of mdlTabDefinition)().First()
            Using designer As New frmGridDesigner(FlowsheetGridDefinitions.gridDRAFTDefinitions("NrsVitals1"), tab)
                designer.Show()
                Assert.True(designer.Visible)
            End Using
        Finally
            ICLADO.ExecNonQuery(String.Format(setSample, "NULL"), True, "")
            FlowsheetGridDefinitions.ClearDefinitions()
        End Try
    End Sub

    ''' <summary>
    ''' An O2 detail whose therapy run the server refuses on every try (a trigger on the runs that fails): the save
    ''' ends in the server's error, not in a detail linked to a run that was never written.
    ''' </summary>
    <Fact>
    Public Sub O2RunRefusedOnEveryTryIsNotTakenAsOpened()
        Dim infant As NNMInfant = AdmittedInfant(Connect())
        Dim start As DateTime = Date.Today.AddDays(-1) + CDate(NNMConfig.NNMConfigItem("FlowsheetStartTime")).TimeOfDay
        For Each sql As String In {"DELETE FROM InfantO2TherapyRuns WHERE PatientID = 9101", "DELETE FROM InfantO2TherapyRunDetails WHERE PatientID = 9101",
                                   "CREATE TRIGGER trgRunRefused ON InfantO2TherapyRuns AFTER INSERT AS INSERT INTO NoSuchTable (x) VALUES (1)"}
            Assert.True(ICLADO.ExecNonQuery(sql, True, ""), sql)
        Next
        Try
            Dim o2 As New mdlO2Detail(ModelDataSeed.CreateEntrySeed(infant, "InfantO2TherapyRunDetails"), FlowsheetGridDefinitions.gridDefinitions("InfantO2TherapyRunDetails"))
            o2("DataDate") = start.Date
            o2("DataTime") = "10:00"
            o2("DeliveryMode") = "NC"
            Assert.Throws(Of SqlClient.SqlException)(Function() o2.Commit())
        Finally
            ICLADO.CnRollbackTransaction()
            ICLADO.ExecNonQuery("DROP TRIGGER trgRunRefused", True, "")
        End Try
    End Sub

    ''' <summary>
    ''' The first O2 detail of an infant saved without a delivery mode: it belongs to no therapy run, and no run is opened
    ''' for it.
    ''' </summary>
    <Fact>
    Public Sub O2DetailWithoutADeliveryModeOpensNoRun()
        Dim infant As NNMInfant = AdmittedInfant(Connect())
        Dim start As DateTime = Date.Today.AddDays(-1) + CDate(NNMConfig.NNMConfigItem("FlowsheetStartTime")).TimeOfDay
        For Each sql As String In {"DELETE FROM InfantO2TherapyRuns WHERE PatientID = 9101", "DELETE FROM InfantO2TherapyRunDetails WHERE PatientID = 9101"}
            Assert.True(ICLADO.ExecNonQuery(sql, True, ""), sql)
        Next
        Dim o2 As New mdlO2Detail(ModelDataSeed.CreateEntrySeed(infant, "InfantO2TherapyRunDetails"), FlowsheetGridDefinitions.gridDefinitions("InfantO2TherapyRunDetails"))
        o2("DataDate") = start.Date
        o2("DataTime") = "10:00"
        o2("O2Percent") = 30
        Assert.True(o2.Commit(), If(o2.Err Is Nothing, "", o2.Err.Description))
        Assert.Equal(0, GenericADO.DbInt(ICLADO.ExecScalar("SELECT COUNT(*) FROM InfantO2TherapyRuns WHERE PatientID = 9101")))
        Assert.True(IsDBNull(ICLADO.ExecScalar("SELECT InfantO2TherapyRunID FROM InfantO2TherapyRunDetails WHERE PatientID = 9101")))
    End Sub

    ''' <summary>An O2 detail whose delivery mode is not among the delivery modes (one taken out of the set-up) has no RT data.</summary>
    <Fact>
    Public Sub O2DetailOfAModeNotFoundHasNoRTData()
        Dim infant As NNMInfant = AdmittedInfant(Connect())
        Dim o2 As New mdlO2Detail(ModelDataSeed.CreateEntrySeed(infant, "InfantO2TherapyRunDetails"), FlowsheetGridDefinitions.gridDefinitions("InfantO2TherapyRunDetails"))
        o2("DeliveryMode") = "Retired"
        Assert.False(o2.HasRTData(Date.Today.AddDays(-1)))
    End Sub

    ''' <summary>
    ''' The IVs tab of yesterday's flowsheet shows the admission's weight of 2500; a working weight of 2600 is then recorded
    ''' without a weight, and the tab is shown again: the working weight box shows 2600, the current weight box none.
    ''' </summary>
    <Fact>
    Public Sub WorkingWeightWithoutAWeightReplacesTheWeightsShownBefore()
        Dim orgID As String = Connect()
        Assert.True(ICLADO.ExecNonQuery("DELETE FROM Vitals WHERE PatientID = 9101", True, ""))
        Dim infant As NNMInfant = AdmittedInfant(orgID)
        Dim start As DateTime = Date.Today.AddDays(-1) + CDate(NNMConfig.NNMConfigItem("FlowsheetStartTime")).TimeOfDay
        Using frm As New frmFlowsheet(infant, start.AddHours(5))
            frm.Show()
            Dim tabs As TabControl = CType(frm.Controls.Find("tabFSTabs", True)(0), TabControl)
            Dim showIVs = Sub()
                              tabs.SelectedTab = CType(frm.Controls.Find("tabNrsVitals1", True)(0), TabPage)
                              Application.DoEvents()
                              tabs.SelectedTab = CType(frm.Controls.Find("tabNrsIVEntries", True)(0), TabPage)
                              Application.DoEvents()
                          End Sub
            showIVs()
            Assert.Equal("2500", frm.Controls.Find("txtWeightCurrent", True)(0).Text)
            Assert.True(ICLADO.ExecNonQuery("INSERT INTO Vitals (AdmitID, OrgID, PatientID, DataDate, DataTime, WorkingWeight, UpdatedBy, UpdatedOn) VALUES (" &
                infant.ActiveAdmission.AdmitID & ", " & GenericADO.SQLStr(orgID) & ", 9101, " & GenericADO.SQLDate(start.Date, True) & ", '12:00', 2600, 'admin', GETDATE())", True, ""))
            showIVs()
            Assert.Equal("2600", frm.Controls.Find("txtWeightWorking", True)(0).Text)
            Assert.Equal("0", frm.Controls.Find("txtWeightCurrent", True)(0).Text)
        End Using
    End Sub

    ''' <summary>
    ''' Two IVs charted one after the other, A at 10:00 (5 ml) and 11:00 (5 ml), then B at 10:00 (3 ml): the running totals
    ''' of the IV entries (the quick view's IV sums) hold one row for each time, 8 ml at 10:00.
    ''' </summary>
    <Fact>
    Public Sub IVRunningTotalsHoldOneRowForEachTime()
        Dim orgID As String = Connect()
        Dim infant As NNMInfant = AdmittedInfant(orgID)
        Dim start As DateTime = Date.Today.AddDays(-1) + CDate(NNMConfig.NNMConfigItem("FlowsheetStartTime")).TimeOfDay
        For Each sql As String In {"DELETE FROM NrsIVs WHERE PatientID = 9101", "DELETE FROM NrsIVEntries WHERE PatientID = 9101",
                                   "INSERT INTO NrsIVs (NrsIVsID, OrgID, PatientID, IVIDUserAssigned, StartDate, StartTime, Revision, Revised, SolutionDextrosePct) VALUES (9111, 'ORG', 9101, 'A1', DAY, '08:00:00', 0, 0, 10)",
                                   "INSERT INTO NrsIVs (NrsIVsID, OrgID, PatientID, IVIDUserAssigned, StartDate, StartTime, Revision, Revised, SolutionDextrosePct) VALUES (9112, 'ORG', 9101, 'B1', DAY, '08:00:00', 0, 0, 5)",
                                   "INSERT INTO NrsIVEntries (NrsIVEntriesID, OrgID, PatientID, NrsIVsID, IVIDUserAssigned, DataDate, DataTime, Revision, Revised, AmtInfusedLastHr) VALUES (9111, 'ORG', 9101, 9111, 'A1', DAY, '10:00', 0, 0, 5)",
                                   "INSERT INTO NrsIVEntries (NrsIVEntriesID, OrgID, PatientID, NrsIVsID, IVIDUserAssigned, DataDate, DataTime, Revision, Revised, AmtInfusedLastHr) VALUES (9112, 'ORG', 9101, 9111, 'A1', DAY, '11:00', 0, 0, 5)",
                                   "INSERT INTO NrsIVEntries (NrsIVEntriesID, OrgID, PatientID, NrsIVsID, IVIDUserAssigned, DataDate, DataTime, Revision, Revised, AmtInfusedLastHr) VALUES (9113, 'ORG', 9101, 9112, 'B1', DAY, '10:00', 0, 0, 3)"}
            Assert.True(ICLADO.ExecNonQuery(sql.Replace("'ORG'", GenericADO.SQLStr(orgID)).Replace("DAY", GenericADO.SQLDate(start.Date, True)), True, ""), sql)
        Next
        Dim totals As DataTable = CType(GetType(frmFlowsheet).Assembly.GetType("Garvefen.Flowsheet.NrsIVs.modIVsFunctions").GetMethod("IVRunningTotals").Invoke(Nothing, {infant, start, start.AddDays(1).AddMinutes(-1)}), DataTable)
        Assert.Equal(2, totals.Rows.Count)
        Assert.Equal(8.0, GenericADO.DbDbl(totals.Select("IVEntryDateTime = #" & start.Date.AddHours(10).ToString("MM/dd/yyyy HH:mm", Globalization.CultureInfo.InvariantCulture) & "#")(0)("TotalmlForTime")))
    End Sub

End Class
