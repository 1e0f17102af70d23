Imports System.Data.SqlClient
Imports Garvefen
Imports Garvefen.Dashboard.FHIR

' Runs against the SQL Server stand-in that build.sh starts (SQLSTANDIN_PORT), in its neodata database, created
' from 002_Garvefen/src/Database/NeoData.sql.
Public Class DashboardTests

    ''' <summary>
    ''' Writes one patient and one weight row, reads them back into DataTables, builds a collection
    ''' Bundle holding a Patient and an Observation, then checks the XML form and a round trip back
    ''' to a Bundle.
    ''' </summary>
    <Fact>
    Public Sub BundleHoldsPatientAndObservationReadFromTheDatabase()
        ' cn starts as Nothing and is set by CnCreateAndOpen, since it is cast to SqlConnection
        ' right after; err receives the failure text, which Assert.True shows as its message.
        Dim cn As IDbConnection = Nothing
        Dim err As String = ""
        ' The server is written as host, comma, port, the SQL Server form for a non-default port;
        ' if SQLSTANDIN_PORT is unset the address ends in a bare comma and the open fails.
        Assert.True(GenericADO.CnCreateAndOpen(cn, GenericADO.BuildConnectionStringSQL("127.0.0.1," & Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"), "neodata", "sa", "x"), True, err), err)
        ' The CType to SqlConnection holds only because the connection string is built for SQL
        ' Server; columns the asserts never read get inline literals, the checked ones go through
        ' parameters.
        Dim ins As New SqlCommand("INSERT INTO Patients (MedRecNum, LastName, FirstName, Sex, Twin, BirthDate, Address1, Address2, City, State, Zip, County) VALUES (@mrn, @last, @first, @sex, '', @dob, '1 Main St', '', 'Provo', 'UT', '84601', '')", CType(cn, SqlConnection))
        ins.Parameters.AddWithValue("@mrn", "FHIR-0042")
        ins.Parameters.AddWithValue("@last", "Smith")
        ins.Parameters.AddWithValue("@first", "Anne")
        ins.Parameters.AddWithValue("@sex", "Female")
        ' Passing a Date lets AddWithValue send a DateTime parameter, so no date text is parsed by
        ' the server.
        ins.Parameters.AddWithValue("@dob", New Date(2026, 12, 1))
        ins.ExecuteNonQuery()
        ' The new PatientID is found by the record number just inserted, so the test relies on
        ' FHIR-0042 not already being in Patients.
        Dim id As Integer = GenericADO.DbInt(GenericADO.ExecScalar(cn, "SELECT PatientID FROM Patients WHERE MedRecNum = 'FHIR-0042'"))
        ' 1.45 is written as a literal; the later GetObservationValue check expects exactly the
        ' text "1.45" back out of the Observation.
        Dim daily As New SqlCommand("INSERT INTO DailyInfo (PatientID, [Date], DailyWeight) VALUES (@id, @d, 1.45)", CType(cn, SqlConnection))
        daily.Parameters.AddWithValue("@id", id)
        daily.Parameters.AddWithValue("@d", New Date(2026, 12, 14))
        daily.ExecuteNonQuery()

        ' Both tables are filled through the same by-reference pattern as the connection.
        Dim dtPatient As DataTable = Nothing, dtDaily As DataTable = Nothing
        ' The LEFT JOIN keeps the patient row although no Pregnancies row exists, so Rows(0) is
        ' present; id is an Integer, so concatenating it needs no quoting.
        GenericADO.CreateAndFillDt(cn, "SELECT * FROM Patients LEFT JOIN Pregnancies ON Patients.PregnancyID = Pregnancies.PregnancyID WHERE Patients.PatientID IN (" & id & ")", dtPatient)
        GenericADO.CreateAndFillDt(cn, "SELECT * FROM DailyInfo WHERE PatientID = " & id, dtDaily)
        ' Resources are added Patient first, then Observation, which are the two entries counted
        ' after the round trip.
        Dim bundle As New Bundle With {.id = StringType.BuildString(id.ToString), .type = New Code(Of BundleType)(BundleType.Collection)}
        bundle.AddResource(NeoDataFunctions.BuildPatient(dtPatient.Rows(0)))
        ' The Observation gets a fresh GUID as its id and the patient id as text; its last
        ' argument, "DailyWeight", is the key the later GetObservationValue call looks up.
        bundle.AddResource(NeoDataFunctions.BuildObservation(Guid.NewGuid.ToString, GenericADO.DbStr(dtDaily.Rows(0)("DailyWeight")), id.ToString, GenericADO.DbDate(dtDaily.Rows(0)("Date")), "Weight", "DailyWeight"))
        ' Everything after this works on the in-memory bundle and its XML only.
        GenericADO.CnClose(cn)

        ' This one XmlDocument feeds every assert below, including the deserialisation of its
        ' OuterXml.
        Dim doc = FHIRUtilities.SerializeResourceToXMLDoc(bundle, GetType(Bundle))
        Assert.Equal("Smith", FHIRUtilities.SearchForStringValue(doc, "/Bundle/entry/resource/Patient/name/family"))
        ' Sex stored as "Female" must come out as the lower-case gender code "female"; the NULL
        ' case is the last test's.
        Assert.Equal("female", FHIRUtilities.SearchForStringValue(doc, "/Bundle/entry/resource/Patient/gender"))
        Assert.Equal("FHIR-0042", FHIRUtilities.SearchForStringValue(doc, "/Bundle/entry/resource/Patient/identifier/value"))
        Assert.Equal("1.45", Bundle.GetObservationValue(doc, "DailyWeight"))
        ' IsForPatient is given the integer id, while BuildObservation received it as a string.
        Assert.True(Bundle.IsForPatient(doc, id))
        ' Two entries after deserialising shows neither resource was lost in the XML round trip.
        Assert.Equal(2, CType(FHIRUtilities.DeserializeFromXML(doc.OuterXml, GetType(Bundle)), Bundle).entry.Length)
    End Sub

    ''' <summary>
    ''' A patient-specific calculated measure (Gest Age Days) reaches the subscription of that patient's panel: the
    ''' plug-in's set-up tables, then its publisher polls the stand-in's neodata database for an infant of 30 weeks 3 days.
    ''' </summary>
    <Fact>
    Public Sub PatientsGestationalAgeDaysReachesItsSubscriber()
        ' ICLADO keeps one connection, later fetched with GetConnection for the parameterised
        ' inserts and ended with CnClose; the error argument is empty, so a failed open gives no
        ' message.
        Assert.True(ICLADO.CnCreateAndOpen(GenericADO.BuildConnectionStringSQL("127.0.0.1," & Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"), "neodata", "sa", "x"), True, ""))
        ' Run first, ahead of the inserts and of building the publisher whose panels are looked up
        ' by name below.
        Dashboard.NDDashboardPlugin.PerformInitialDataLoad()
        ' Gestational age is stored as weeks and days apart; the expected result is 30 × 7 + 3 =
        ' 213 days.
        Dim ins As New SqlCommand("INSERT INTO Patients (MedRecNum, LastName, FirstName, Sex, BirthDate, GestAge, GestAgeDays) VALUES ('GA-3003', 'Garden', 'Baby', 'Female', @dob, @weeks, @days)", CType(ICLADO.GetConnection(), SqlConnection))
        ins.Parameters.AddWithValue("@dob", New Date(2026, 12, 12))
        ins.Parameters.AddWithValue("@weeks", 30)
        ins.Parameters.AddWithValue("@days", 3)
        ins.ExecuteNonQuery()
        Dim id As Integer = GenericADO.DbInt(ICLADO.ExecScalar("SELECT PatientID FROM Patients WHERE MedRecNum = 'GA-3003'"))
        ' As in the other publisher tests, the infant is also listed in CurrentPatients.
        Dim current As New SqlCommand("INSERT INTO CurrentPatients (PatientID) VALUES (@id)", CType(ICLADO.GetConnection(), SqlConnection))
        current.Parameters.AddWithValue("@id", id)
        current.ExecuteNonQuery()

        Dim pub As New Dashboard.NDDataPublisher
        ' First throws if no panel is named "Patient", so a missing set-up fails here rather than
        ' at the final assert.
        Dim panel = pub.PanelClasses.Cast(Of Dashboard.NDPanelClass).First(Function(p) p.Name = "Patient")
        Dim gestAge = panel.Measurements.Cast(Of Dashboard.NDMeasurementDefinition).First(Function(m) m.Label = "Gest Age Days")
        ' The subscribed list is set before Start, holding just the one measurement under test.
        pub.SetSubscribedMeasurements(New List(Of Dashboard.Interfaces.IMeasurementDefinition) From {gestAge})
        pub.Start()
        ' The token is panel, patient id and measurement; Data stays Nothing until a poll fills
        ' it.
        Dim subscription = pub.GetSubscription(New Dashboard.NDDataObjectToken(panel, id, gestAge))
        Dim waited As Integer = 0
        ' Checks every 200 ms for up to 10 s; on timeout Data is still Nothing and the final line
        ' throws instead of reporting a wrong value.
        While subscription.Data Is Nothing AndAlso waited < 10000
            Threading.Thread.Sleep(200) : waited += 200
        End While
        ' The publisher has no stop of its own; its timer is stopped so that it polls no other test's database.
        Dim timer = CType(GetType(Dashboard.NDDataPublisher).GetField("pollingTimer", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(pub), Timers.Timer)
        ' System.Timers.Timer raises Elapsed on the thread pool, so a tick may still run after
        ' Stop; the 500 ms wait lets it end before the connection closes, and the second Stop
        ' keeps the timer off should that tick have enabled it again.
        timer.Stop() : Threading.Thread.Sleep(500) : timer.Stop()
        ICLADO.CnClose()
        ' CStr turns the computed value into text, so 30 weeks 3 days must give exactly "213".
        Assert.Equal("213", CStr(CType(subscription.Data, Dashboard.Interfaces.ISingleValue).value))
    End Sub

    ''' <summary>
    ''' A weight changed by SQL while the publisher polls reaches the Current Weight subscriber without a restart: the
    ''' plug-in's set-up enables change tracking, and the poll reads the changed DailyInfo row through CHANGETABLE.
    ''' </summary>
    <Fact>
    Public Sub WeightChangedBySqlWhilePollingReachesItsSubscriber()
        Assert.True(ICLADO.CnCreateAndOpen(GenericADO.BuildConnectionStringSQL("127.0.0.1," & Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"), "neodata", "sa", "x"), True, ""))
        Dashboard.NDDashboardPlugin.PerformInitialDataLoad()
        ' Dates here are SQL literals, not parameters as in the first test.
        ICLADO.ExecNonQuery("INSERT INTO Patients (MedRecNum, LastName, FirstName, Sex, BirthDate) VALUES ('WT-4004', 'Garden', 'Baby', 'Female', '2026-12-12')", "")
        Dim id As Integer = GenericADO.DbInt(ICLADO.ExecScalar("SELECT PatientID FROM Patients WHERE MedRecNum = 'WT-4004'"))
        ICLADO.ExecNonQuery("INSERT INTO CurrentPatients (PatientID) VALUES (" & id & ")", "")
        Dim daily As New SqlCommand("INSERT INTO DailyInfo (PatientID, [Date], DailyWeight) VALUES (@id, @d, 1.45)", CType(ICLADO.GetConnection(), SqlConnection))
        daily.Parameters.AddWithValue("@id", id)
        ' The weight is dated today, the day Current Weight is read for, as the no-weight-today
        ' test also relies on.
        daily.Parameters.AddWithValue("@d", Now.Date)
        daily.ExecuteNonQuery()

        Dim pub As New Dashboard.NDDataPublisher
        Dim panel = pub.PanelClasses.Cast(Of Dashboard.NDPanelClass).First(Function(p) p.Name = "Patient")
        Dim weight = panel.Measurements.Cast(Of Dashboard.NDMeasurementDefinition).First(Function(m) m.Label = "Current Weight")
        pub.SetSubscribedMeasurements(New List(Of Dashboard.Interfaces.IMeasurementDefinition) From {weight})
        pub.Start()
        Dim subscription = pub.GetSubscription(New Dashboard.NDDataObjectToken(panel, id, weight))
        ' value() maps a subscription not yet filled to "", so both wait loops compare strings
        ' without a null check.
        Dim value = Function() If(subscription.Data Is Nothing, "", CStr(CType(subscription.Data, Dashboard.Interfaces.ISingleValue).value))
        Dim waited As Integer = 0
        ' Waiting for the first value makes the later 1.62 a change to a delivered value, not its
        ' first load.
        While value() <> "1.45" AndAlso waited < 10000
            Threading.Thread.Sleep(200) : waited += 200
        End While
        ' Gives the poll that delivered 1.45 time to finish before the row is changed.
        Threading.Thread.Sleep(500)
        Dim cn As IDbConnection = Nothing
        ' A separate connection makes the change, apart from the ICLADO connection the test
        ' opened.
        GenericADO.CnCreateAndOpen(cn, GenericADO.BuildConnectionStringSQL("127.0.0.1," & Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"), "neodata", "sa", "x"), True, "")
        ' Only one DailyInfo row exists for this patient, so the update touches just that row.
        GenericADO.ExecNonQuery(cn, Nothing, "UPDATE DailyInfo SET DailyWeight = 1.62 WHERE PatientID = " & id, True, "")
        GenericADO.CnClose(cn)
        waited = 0
        ' The value changes only if a later poll picks the update up; on timeout the final assert
        ' shows the old value.
        While value() <> "1.62" AndAlso waited < 10000
            Threading.Thread.Sleep(200) : waited += 200
        End While
        Dim timer = CType(GetType(Dashboard.NDDataPublisher).GetField("pollingTimer", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(pub), Timers.Timer)
        timer.Stop() : Threading.Thread.Sleep(500) : timer.Stop()
        ICLADO.CnClose()
        Assert.Equal("1.62", value())
    End Sub

    ''' <summary>
    ''' The Patient panel of a current infant with no weight today opens with no weight while another infant has one.
    ''' </summary>
    <Fact>
    Public Sub PatientWithNoWeightTodayGetsNoWeightWhileAnotherHasOne()
        Assert.True(ICLADO.CnCreateAndOpen(GenericADO.BuildConnectionStringSQL("127.0.0.1," & Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"), "neodata", "sa", "x"), True, ""))
        Dashboard.NDDashboardPlugin.PerformInitialDataLoad()
        ICLADO.ExecNonQuery("INSERT INTO Patients (MedRecNum, LastName, FirstName, Sex, BirthDate) VALUES ('NW-7007', 'Garden', 'Baby', 'Female', '2026-12-12')", "")
        ICLADO.ExecNonQuery("INSERT INTO Patients (MedRecNum, LastName, FirstName, Sex, BirthDate) VALUES ('NW-7008', 'Stone', 'Baby', 'Male', '2026-12-12')", "")
        Dim noWeight As Integer = GenericADO.DbInt(ICLADO.ExecScalar("SELECT PatientID FROM Patients WHERE MedRecNum = 'NW-7007'"))
        Dim weighed As Integer = GenericADO.DbInt(ICLADO.ExecScalar("SELECT PatientID FROM Patients WHERE MedRecNum = 'NW-7008'"))
        ICLADO.ExecNonQuery("INSERT INTO CurrentPatients (PatientID) VALUES (" & noWeight & ")", "")
        ICLADO.ExecNonQuery("INSERT INTO CurrentPatients (PatientID) VALUES (" & weighed & ")", "")
        ' Only the second infant gets a weight, dated today as yyyy-MM-dd text.
        ICLADO.ExecNonQuery("INSERT INTO DailyInfo (PatientID, [Date], DailyWeight) VALUES (" & weighed & ", '" & Now.ToString("yyyy-MM-dd") & "', 1.45)", "")

        Dim pub As New Dashboard.NDDataPublisher
        Dim panel = pub.PanelClasses.Cast(Of Dashboard.NDPanelClass).First(Function(p) p.Name = "Patient")
        Dim weight = panel.Measurements.Cast(Of Dashboard.NDMeasurementDefinition).First(Function(m) m.Label = "Current Weight")
        pub.SetSubscribedMeasurements(New List(Of Dashboard.Interfaces.IMeasurementDefinition) From {weight})
        pub.Start()
        ' Subscribing to the weighed infant and waiting for its value ensures a poll has completed
        ' before the other infant is asked for.
        Dim other = pub.GetSubscription(New Dashboard.NDDataObjectToken(panel, weighed, weight))
        Dim waited As Integer = 0
        While other.Data Is Nothing AndAlso waited < 10000
            Threading.Thread.Sleep(200) : waited += 200
        End While
        ' Declared outside the Try so the asserts can read it; the call sits inside so the timer
        ' is stopped even if it throws.
        Dim subscription As Dashboard.Interfaces.IDataPublisherSubscription = Nothing
        Try
            subscription = pub.GetSubscription(New Dashboard.NDDataObjectToken(panel, noWeight, weight))
        Finally
            Dim timer = CType(GetType(Dashboard.NDDataPublisher).GetField("pollingTimer", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(pub), Timers.Timer)
            timer.Stop() : Threading.Thread.Sleep(500) : timer.Stop()
            ICLADO.CnClose()
        End Try
        Assert.NotNull(other.Data)
        ' An infant with no weight today must get no value at all, not an old or zero weight.
        Assert.Null(subscription.Data)
    End Sub

    ''' <summary>
    ''' The NICU Overview's Weight Breakdown, placed alone in the layout, counts today's weights of the current infants.
    ''' </summary>
    <Fact>
    Public Sub WeightBreakdownAloneCountsTodaysWeights()
        Assert.True(ICLADO.CnCreateAndOpen(GenericADO.BuildConnectionStringSQL("127.0.0.1," & Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"), "neodata", "sa", "x"), True, ""))
        Dashboard.NDDashboardPlugin.PerformInitialDataLoad()
        ICLADO.ExecNonQuery("INSERT INTO Patients (MedRecNum, LastName, FirstName, Sex, BirthDate) VALUES ('WB-6006', 'Garden', 'Baby', 'Female', '2026-12-12')", "")
        Dim id As Integer = GenericADO.DbInt(ICLADO.ExecScalar("SELECT PatientID FROM Patients WHERE MedRecNum = 'WB-6006'"))
        ICLADO.ExecNonQuery("INSERT INTO CurrentPatients (PatientID) VALUES (" & id & ")", "")
        ' The quoted date literal is shared by the insert and by the expected count.
        Dim today = "'" & Now.ToString("yyyy-MM-dd") & "'"
        ICLADO.ExecNonQuery("INSERT INTO DailyInfo (PatientID, [Date], DailyWeight) VALUES (" & id & ", " & today & ", 2.4)", "")
        ' The expected count comes from the database itself, so rows other tests left for current
        ' infants weighed today at 2 or more are counted too; 2.4 makes it at least 1.
        Dim heavy As Integer = GenericADO.DbInt(ICLADO.ExecScalar("SELECT COUNT(*) FROM DailyInfo WHERE [Date] = " & today & " AND DailyWeight >= 2 AND PatientID IN (SELECT PatientID FROM CurrentPatients)"))

        Dim pub As New Dashboard.NDDataPublisher
        Dim home = pub.PanelClasses.Cast(Of Dashboard.NDPanelClass).First(Function(p) p.Name = "NICU Overview")
        Dim breakdown = home.Measurements.Cast(Of Dashboard.NDMeasurementDefinition).First(Function(m) m.Label = "Weight Breakdown")
        pub.SetSubscribedMeasurements(New List(Of Dashboard.Interfaces.IMeasurementDefinition) From {breakdown})
        pub.Start()
        ' The overview is not tied to one patient, so the token carries 0 as its id.
        Dim subscription = pub.GetSubscription(New Dashboard.NDDataObjectToken(home, 0, breakdown))
        Dim waited As Integer = 0
        While subscription.Data Is Nothing AndAlso waited < 10000
            Threading.Thread.Sleep(200) : waited += 200
        End While
        Dim timer = CType(GetType(Dashboard.NDDataPublisher).GetField("pollingTimer", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(pub), Timers.Timer)
        timer.Stop() : Threading.Thread.Sleep(500) : timer.Stop()
        ICLADO.CnClose()
        Assert.NotNull(subscription.Data)
        ' Here Data is a table; the "More than 2" column of its first row must equal the count
        ' taken above.
        Assert.Equal(heavy, GenericADO.DbInt(CType(subscription.Data, Dashboard.DataPublisherDataObjectTable).ListData.Rows(0)("More than 2")))
    End Sub

    ''' <summary>
    ''' Panels that open while the publisher polls (the patient list, and a patient's weight, while a second connection keeps
    ''' changing that patient and adding its weights, so that every poll fills the caches and flags the subscribers) all
    ''' subscribe and are all kept.
    ''' </summary>
    <Fact>
    Public Sub PanelsSubscribingWhileThePublisherPollsAreAllKept()
        Assert.True(ICLADO.CnCreateAndOpen(GenericADO.BuildConnectionStringSQL("127.0.0.1," & Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"), "neodata", "sa", "x"), True, ""))
        Dashboard.NDDashboardPlugin.PerformInitialDataLoad()
        ICLADO.ExecNonQuery("INSERT INTO Patients (MedRecNum, LastName, FirstName, Sex, BirthDate) VALUES ('SB-5005', 'Garden', 'Baby', 'Female', '2026-12-12')", "")
        Dim id As Integer = GenericADO.DbInt(ICLADO.ExecScalar("SELECT PatientID FROM Patients WHERE MedRecNum = 'SB-5005'"))
        ICLADO.ExecNonQuery("INSERT INTO CurrentPatients (PatientID) VALUES (" & id & ")", "")

        Dim pub As New Dashboard.NDDataPublisher
        Dim home = pub.PanelClasses.Cast(Of Dashboard.NDPanelClass).First(Function(p) p.Name = "NICU Overview")
        Dim list = home.Measurements.Cast(Of Dashboard.NDMeasurementDefinition).First(Function(m) m.Label = "Patient List")
        Dim panel = pub.PanelClasses.Cast(Of Dashboard.NDPanelClass).First(Function(p) p.Name = "Patient")
        Dim weight = panel.Measurements.Cast(Of Dashboard.NDMeasurementDefinition).First(Function(m) m.Label = "Current Weight")
        pub.SetSubscribedMeasurements(New List(Of Dashboard.Interfaces.IMeasurementDefinition) From {list, weight})
        pub.Start()
        ' Set in the Finally; the writer checks it before each pass.
        Dim stopWriting As Boolean = False
        Dim writer As New Threading.Thread(Sub()
                                               Dim cn As IDbConnection = Nothing
                                               GenericADO.CnCreateAndOpen(cn, GenericADO.BuildConnectionStringSQL("127.0.0.1," & Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"), "neodata", "sa", "x"), True, "")
                                               Dim i As Integer = 0
                                               While Not stopWriting
                                                   i += 1
                                                   ' i Mod 60 cycles the minute so every update changes
                                                   ' BirthDate, e.g. i = 61 writes minute 01.
                                                   GenericADO.ExecNonQuery(cn, Nothing, "UPDATE Patients SET BirthDate = '2026-12-12 00:" & (i Mod 60).ToString("00") & "' WHERE PatientID = " & id, True, "")
                                                   ' Each pass also adds a weight row, every 50 ms, so
                                                   ' each poll finds fresh changes while subscriptions
                                                   ' arrive.
                                                   GenericADO.ExecNonQuery(cn, Nothing, "INSERT INTO DailyInfo (PatientID, [Date], DailyWeight) VALUES (" & id & ", '" & Now.ToString("yyyy-MM-dd") & "', 1.5)", True, "")
                                                   Threading.Thread.Sleep(50)
                                               End While
                                               GenericADO.CnClose(cn)
                                           End Sub)
        writer.Start()
        Dim subscribed As Integer = 0
        Try
            ' For 3 s both tokens are requested every 5 ms, the same tokens again and again, and
            ' each call is counted.
            Dim watch = Diagnostics.Stopwatch.StartNew()
            While watch.ElapsedMilliseconds < 3000
                pub.GetSubscription(New Dashboard.NDDataObjectToken(home, 0, list))
                pub.GetSubscription(New Dashboard.NDDataObjectToken(panel, id, weight))
                subscribed += 2
                Threading.Thread.Sleep(5)
            End While
        Finally
            ' The writer is stopped and joined first, so its connection is closed before the timer
            ' and the ICLADO connection are.
            stopWriting = True
            writer.Join()
            Dim timer = CType(GetType(Dashboard.NDDataPublisher).GetField("pollingTimer", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(pub), Timers.Timer)
            timer.Stop() : Threading.Thread.Sleep(500) : timer.Stop()
            ICLADO.CnClose()
        End Try
        ' RemoveFilter makes Count cover every subscription, not a filtered view.
        pub.CurrentSubscriptions.RemoveFilter()
        ' Each GetSubscription call must have left its own entry; none may be lost to a poll
        ' running at the same time.
        Assert.Equal(subscribed, pub.CurrentSubscriptions.Count)
    End Sub

    ''' <summary>
    ''' A patient whose sex is not recorded yet (Sex NULL) still builds its FHIR Patient, with gender unknown.
    ''' </summary>
    <Fact>
    Public Sub PatientWithNoSexRecordedBuildsWithGenderUnknown()
        Dim dt As New DataTable
        ' Columns added without a type take String, so BuildPatient is fed a row built with no
        ' database.
        For Each c As String In {"PatientID", "MedRecNum", "LastName", "FirstName", "Sex", "Twin", "Address1", "Address2", "City", "State", "Zip", "County", "BirthDate"}
            dt.Columns.Add(c)
        Next
        ' Values follow the column order; Sex is DBNull to stand for a sex not yet recorded.
        dt.Rows.Add(7, "FHIR-0048", "Garden", "Baby", DBNull.Value, "", "1 Main St", "", "Provo", "UT", "84601", "", "2026-12-12")
        Dim doc = FHIRUtilities.SerializeResourceToXMLDoc(NeoDataFunctions.BuildPatient(dt.Rows(0)), GetType(Patient))
        ' A null Sex must give the gender code "unknown" rather than stopping the build.
        Assert.Equal("unknown", FHIRUtilities.SearchForStringValue(doc, "/Patient/gender"))
        Assert.Equal("Garden", FHIRUtilities.SearchForStringValue(doc, "/Patient/name/family"))
    End Sub

End Class
