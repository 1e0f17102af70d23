Imports System.Windows.Forms
Imports Garvefen
Imports Garvefen.NNM
Imports Garvefen.Flowsheet

''' <summary>
''' The nursing flowsheet (issue 16) on the database that build.sh makes from the shipped schema on
''' the SQL Server stand-in: the set-up tables filled by the folder's own builder, then one day's
''' Vitals 1 flowsheet of an infant, a heart rate recorded and read back, and a heart rate beyond the
''' column's absolute range typed into the flowsheet grid and refused there. Run so far up to the builder's
''' roll of the default tabs to production (see Tests.vbproj).
''' </summary>
Public Class FlowsheetTests

    Private Const UserID As String = "admin"
    Private Const PatientID As Integer = 9101
    Private Shared _setupBuilt As Boolean

    Private Shared Function Connect() As String
        Dim err As String = ""
        Assert.True(ICLADO.CnCreateAndOpen(String.Format("Data Source=127.0.0.1,{0};Initial Catalog={1};User ID=sa;Password=x",
                                                        Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"),
                                                        Environment.GetEnvironmentVariable("SQLSTANDIN_DATABASE")), True, err), err)
        NNMConfig.ClearCachedConfiguration()
        NNMGlobals.CurrentUser = New NNMUser(UserID)
        ' The set-up tables are filled once per run (the builder expects them empty).
        If Not _setupBuilt Then
            _setupBuilt = True
            FlowsheetBuilder.PopulateNewSetupTables()
        End If
        FlowsheetGridDefinitions.ClearDefinitions()
        Return NNMConfig.NNMConfigItem("SiteOrgID")
    End Function

    ''' <summary>A new infant born three days ago, admitted two days ago at 09:00.</summary>
    Private Shared Function AdmittedInfant(ByVal orgID As String) As NNMInfant
        For Each t As String In {"NrsVitals1", "InfantDepartmentStays", "AdmissionDataForDate", "LocationsHistory", "AdmitData", "Infants"}
            Assert.True(ICLADO.ExecNonQuery("DELETE FROM " & t & " WHERE PatientID = " & PatientID, True, ""))
        Next
        Assert.True(ICLADO.ExecNonQuery("INSERT INTO Infants (OrgID, PatientID, MedicalRecordNumber, LastName, FirstName, GenderCodeID, BirthDate, BirthTime) VALUES (" &
             GenericADO.SQLStr(orgID) & ", " & PatientID & ", 'MR9101', 'Flow', 'Baby', 'M', " & GenericADO.SQLDate(Date.Today.AddDays(-3), True) & ", '1900-01-01 08:00')", True, ""))
        Dim infant As New NNMInfant(orgID, PatientID, "frminitialentry.load_patient_info")
        Dim adm As AdmissionData = infant.Admissions.CreateAdmission()
        adm.InfantAdmitModel("AdmitDate") = Date.Today.AddDays(-2)
        adm.InfantAdmitModel("AdmitTime") = #9:00:00 AM#
        adm.InfantAdmitModel("DoctorIDAdmit") = UserID
        adm.InfantAdmitModel("DoctorIDPrimary") = UserID
        Dim aux As AdmissionData.AuxilaryDataObj = adm.Admission_GetAuxData()
        aux("DepartmentID") = ICLADO.ExecScalar("SELECT TOP 1 DepartmentID FROM Departments ORDER BY DepartmentID")
        Assert.True(adm.Admission_ValidateForCommit(aux) AndAlso adm.Admission_Commit(), If(adm.Err Is Nothing, "", adm.Err.Description))
        Return New NNMInfant(orgID, PatientID, "frminitialentry.load_patient_info")
    End Function

    ''' <summary>A Friend property or method of the library, read or called.</summary>
    Private Shared Function Friendly(ByVal target As Object, ByVal name As String) As Object
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Dim p = target.GetType().GetProperty(name, flags)
        If p IsNot Nothing Then Return p.GetValue(target, Nothing)
        Return target.GetType().GetMethod(name, flags, Nothing, Type.EmptyTypes, Nothing).Invoke(target, Nothing)
    End Function

    ''' <summary>Yesterday's flowsheet day of the infant, as the flowsheet selects it.</summary>
    Private Shared Function VitalsOfYesterday(ByVal infant As NNMInfant, ByRef start As DateTime) As mstFlowsheetVitals1
        start = Date.Today.AddDays(-1) + CDate(NNMConfig.NNMConfigItem("FlowsheetStartTime")).TimeOfDay
        Return New mstFlowsheetVitals1(infant, FlowsheetGridDefinitions.gridDefinitions("NrsVitals1"),
                                       NDDateTime.SQLTimeframe("DataDate", "DataTime", start, start.AddDays(1).AddMinutes(-1)))
    End Function

    <Fact>
    Public Sub FlowsheetOfADayReadsBackTheHeartRateRecorded()
        Dim infant As NNMInfant = AdmittedInfant(Connect())
        Dim start As DateTime
        Dim vitals As mstFlowsheetVitals1 = VitalsOfYesterday(infant, start)
        CType(vitals, mstFlowsheet).NewEntry(start.Date, False)
        Dim entry As mdlFlowsheet = CType(vitals.CurrentEntry, mdlFlowsheet)
        entry("DataTime") = "10:00"
        entry("HeartRate") = 152
        Assert.True(entry.ValidateEntryForCommit() AndAlso entry.Commit(), If(entry.Err Is Nothing, "", entry.Err.Description))

        Dim reread As mstFlowsheetVitals1 = VitalsOfYesterday(infant, start)
        Assert.Equal(1, reread.Count)
        Assert.Equal(152.0, GenericADO.DbDbl(reread(0)("HeartRate")))
    End Sub

    <Fact>
    Public Sub HeartRateBeyondItsAbsoluteRangeIsRefusedByTheGrid()
        Dim infant As NNMInfant = AdmittedInfant(Connect())
        Dim ranges As New FlowsheetFunctions.FlowsheetInactiveColumnBuilder()
        ranges.AddValueRange("NrsVitals1", "HeartRate", 40, 60, 80, 200, 220, 300)
        ranges.Commit()
        NNMDataRangeChecking.SetupAndLoadDataRanges()

        Dim start As DateTime
        Dim vitals As mstFlowsheetVitals1 = VitalsOfYesterday(infant, start)
        CType(vitals, mstFlowsheet).NewEntry(start.Date, False)
        Dim gd As mdlGridDefinition = FlowsheetGridDefinitions.gridDefinitions("NrsVitals1")
        Using host As New Form With {.Width = 1200, .Height = 400}
            Dim grid As FlowsheetGrid = CType(Friendly(gd, "Grid"), FlowsheetGrid)
            grid.SetupGridFromNonFlowsheetForm(infant, start, start.AddDays(1).AddMinutes(-1))
            grid.DEMode = modNNMForms.FormModeEnum.NewEntryMode
            grid.Modelset = vitals
            host.Controls.Add(grid)
            host.Show()
            Friendly(grid, "RebindGrid")
            Friendly(grid, "RedrawGrid")
            grid.AllowUpdate = True

            ' The refusal shows a message box; it is closed as soon as it is up.
            Dim closer As New Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms
                                            If f IsNot host Then f.Close() : Exit For
                                        Next
                                    End Sub
            closer.Start()

            Dim hr As Integer = -1
            For i As Integer = 0 To grid.Columns.Count - 1
                If grid.Column(i).DataField = "HeartRate" Then hr = i
            Next
            Dim cell As DataGridViewCell = grid.Rows(0).Cells(hr)
            grid.CurrentCell = cell
            grid.BeginEdit(True)
            grid.EditingControl.Text = "400"
            grid.EndEdit()
            closer.Stop()

            Assert.True(vitals.CurrentEntry.FieldIsNull("HeartRate"))
        End Using
    End Sub

End Class
