' Implements a dashboard plugin that owns a client session authenticator and a data publisher and
' exposes them through the plugin interface. Construction sets the current application, fetches
' this plugin's settings collection by its fixed GUID and declares one setting, the configuration
' directory. StartPlugin then reads neodata.cfg from that directory, builds a SQL Server
' connection string from its values, opens the shared ICLADO connection and starts a fresh
' publisher. The shared PerformInitialDataLoad uses that open connection to enable change
' tracking, recreate the dashboard tables, and write sample panels, measures and panel-to-measure
' mappings. A small token class pairs a measurement definition with a panel instance for one
' patient.
Imports Garvefen.Dashboard.Interfaces
Imports System.Xml

Namespace Dashboard
''' <summary>
''' Dispose is implemented through IDashboardPlugin, which must therefore extend IDisposable, since
''' no other interface is listed here.
''' </summary>
Public Class NDDashboardPlugin
    Implements IDashboardPlugin

    ''' <summary>
    ''' Created with the plugin, handed out unchanged by ClientSessionAuthenticator, and disposed in
    ''' Dispose(True).
    ''' </summary>
    Private _clientAuth As New ClientSessionAuthenticator
    ''' <summary>
    ''' Stays Nothing until StartPlugin succeeds in opening the database; each later StartPlugin
    ''' disposes it and creates a new one.
    ''' </summary>
    Private _dataPub As NDDataPublisher
    ''' <summary>
    ''' Set once in the constructor from the host configuration, keyed by PluginGUID.
    ''' </summary>
    Private _pluginConfig As IDashboardConfigCollection
    ''' <summary>
    ''' Stays Nothing until NeoDataConfigLoad runs, which StartPlugin does first.
    ''' </summary>
    Private _neodataConfig As Global.Garvefen.NeoData.NDConfigDefinition

    'IDashboardPlugin'

    Public ReadOnly Property ClientSessionAuthenticator As IClientSessionAuthenticator Implements IDashboardPlugin.ClientSessionAuthenticator
        Get
            Return _clientAuth
        End Get
    End Property
    ''' <summary>
    ''' Returns Nothing before the first successful StartPlugin, and also when opening the
    ''' connection failed after an earlier publisher was disposed.
    ''' </summary>
    Public ReadOnly Property DataPublisher As IDataPublisher Implements IDashboardPlugin.DataPublisher
        Get
            Return _dataPub
        End Get
    End Property
    Public ReadOnly Property Name As String Implements IDashboardPlugin.Name
        Get
            Return "NeoData Plugin"
        End Get
    End Property
    ''' <summary>
    ''' A new Guid is built from the same constant on every call, so the value is stable; the
    ''' constructor uses it to find stored settings, and changing it would detach the plugin from
    ''' them.
    ''' </summary>
    Public ReadOnly Property PluginGUID As Guid Implements IDashboardPlugin.PluginGUID
        Get
            Return New Guid("00000000-1111-2222-1111-000000000000")
        End Get
    End Property
    ''' <summary>
    ''' The document is rebuilt and reparsed on every read; Name and PluginGUID are inserted into
    ''' the markup without escaping, so they must stay free of XML special characters or LoadXml
    ''' throws.
    ''' </summary>
    Public ReadOnly Property XMLDescription As XmlDocument Implements IDashboardPlugin.XMLDescription
        Get
            Dim version As String = Reflection.Assembly.GetExecutingAssembly().GetName.Version.ToString
            Dim xml As String = ""
            xml &= ("<Plugin> ")
            xml &= ("    <name>" & Name & "</name> ")
            xml &= ("    <description>This is a NeoData plugin.</description> ")
            xml &= ("    <version>" & version & "</version> ")
            xml &= ("    <website>http://www.samplevendor.example/neodata/introduction.htm</website> ")
            xml &= ("    <author> ")
            xml &= ("        <name>Sample Vendor Inc.</name> ")
            xml &= ("        <website>http://www.samplevendor.example/</website> ")
            xml &= ("        <phone>(555) 010 - 0100</phone> ")
            xml &= ("        <email>support@samplevendor.example</email> ")
            xml &= ("    </author> ")
            xml &= ("    <pluginguid>" & PluginGUID.ToString & "</pluginguid> ")
            xml &= ("</Plugin> ")

            Dim doc As New XmlDocument
            doc.LoadXml(xml)
            Return doc
        End Get
    End Property
    ''' <summary>
    ''' Before StartPlugin this returns the Date default, midnight on 1 January of year 1; otherwise
    ''' it casts the interface-typed publisher back to NDDataPublisher to reach a member the
    ''' interface lacks.
    ''' </summary>
    Public ReadOnly Property LastPtDataRefreshDateTime As Date
        Get
            If DataPublisher Is Nothing Then
                Return Nothing
            End If

            Return CType(DataPublisher, NDDataPublisher).LastPtDataRefreshDateTime
        End Get
    End Property
    Public ReadOnly Property PluginConfig As IDashboardConfigCollection
        Get
            Return _pluginConfig
        End Get
    End Property

    'NDDashboardPlugin'

    Public ReadOnly Property NeoDataConfig As Global.Garvefen.NeoData.NDConfigDefinition
        Get
            Return _neodataConfig
        End Get
    End Property

    ''' <summary>
    ''' Order matters: PluginGUID must be usable before the settings lookup, and PluginConfigLoad
    ''' reads PluginConfig, so it can only run after the lookup.
    ''' </summary>
    Public Sub New(Config As IDashboardConfig)
        modGlobals.CurrentApplication = GarvefenAppsEnum.appNeodata
        _pluginConfig = Config.GetPluginConfig(PluginGUID)
        PluginConfigLoad()
    End Sub

    ''' <summary>
    ''' Declares the plugin's settings between BeginInit and EndInit; the single string entry falls
    ''' back to C:\nd4, which NeoDataConfigLoad later combines with neodata.cfg.
    ''' </summary>
    Public Sub PluginConfigLoad()
        Dim ins = PluginConfig
        With ins
            .BeginInit("NeoData", "neodata.chm")
            .AddSection("General", "")
            .InsertString("NeoDataCFGPath", "NeoData Configuration Directory", "C:\nd4", "")
            .EndInit()
        End With
    End Sub

    ''' <summary>
    ''' Loads neodata.cfg first because the connection string is built from its SQL server,
    ''' database, login and password entries; any exception from the load aborts the start before
    ''' the connection or publisher is touched.
    ''' </summary>
    Public Sub StartPlugin() Implements IDashboardPlugin.StartPlugin
        NeoDataConfigLoad()

        Dim cnStr As String
        ' DBMSSOCN is the SQL Server network library name for TCP/IP.
        cnStr = GenericADO.BuildConnectionStringSQL(NeoDataConfig("SQLServerName").ValueStr, NeoDataConfig("SQLDatabaseName").ValueStr, NeoDataConfig("SQLSysLoginID").ValueStr, NeoDataConfig("SQLSysPassword").ValueStr, 60, "DBMSSOCN", False)

        ' Closing any connection that is already open lets a repeated StartPlugin replace it
        ' instead of failing. A publisher from an earlier start is disposed first.
        If _dataPub IsNot Nothing Then
            _dataPub.Dispose()
            _dataPub = Nothing
        End If
        If ICLADO.IsCnOpen() Then
            ICLADO.CnClose()
        End If
        ' On failure the old publisher has already been disposed and cleared, so DataPublisher
        ' returns Nothing until a later start succeeds.
        If Not ICLADO.CnCreateAndOpen(cnStr, True, "") Then
            Throw New ApplicationException("Could not establish database connection")
        End If

        ' The publisher is created and started only after the connection is open.
        _dataPub = New NDDataPublisher
        CType(DataPublisher, NDDataPublisher).Start()

    End Sub

    ''' <summary>
    ''' For the default directory the path becomes C:\nd4\neodata.cfg; a missing file throws before
    ''' anything is read.
    ''' </summary>
    Public Sub NeoDataConfigLoad()
        Dim fileName As String = IO.Path.Combine(PluginConfig("NeoDataCFGPath").ValueStr, "neodata.cfg")
        If Not IO.File.Exists(fileName) Then
            Throw New InvalidOperationException(fileName & " does not exist.")
        End If

        Dim cfg As New Global.Garvefen.NeoData.NDConfigDefinition
        ' The field is assigned only after Load returns, so a failing load keeps whatever
        ' configuration was loaded before.
        cfg.Load(fileName)
        _neodataConfig = cfg
    End Sub

    ''' <summary>
    ''' NOTE: This is not part of Interface. Use when creating a new project,
    ''' call just once to setup the database.
    ''' </summary>
    Public Shared Sub PerformInitialDataLoad()
        'NOTE: NOT run in incremental updates!!
        SetupDataChangeTracking()
        ' Each table is dropped and recreated, so running this again removes every panel, mapping
        ' and measure written by an earlier run.
        CreateSetupTables()

        'NICU Overview'
        Dim pnlNICUPatients As New NDPanelClass("NICU Overview", PanelClassFlags.Home, Guid.NewGuid)
        ' Panel GUIDs come from Guid.NewGuid, so each run writes different identifiers.
        Dim pnlQuickview As New NDPanelClass("Patient QuickView", PanelClassFlags.Child, Guid.NewGuid)

        'Patient'
        Dim pnlPatient As New NDPanelClass("Patient", PanelClassFlags.Child, Guid.NewGuid)

        ' Panels are written before their mappings, although the mapping table declares no foreign
        ' key that would require this order.
        WritePanelToDB(pnlNICUPatients)
        WritePanelToDB(pnlQuickview)
        WritePanelToDB(pnlPatient)

        'Current Patients'
        Dim ptCountMeasure As NDMeasurementDefinition = Nothing
        Dim curPtColInfo As New List(Of NDMeasurementDefinition.IColumnInfo)
        ' The number 34 is the sample value stored with the measure for display before live data
        ' exists.
        Dim ptCountData As New DataPublisherDataObjectSingleValue(34, Nothing, Nothing, ValueTypeEnum.Number)
        ptCountMeasure = NDMeasurementDefinition.CreateCalculatedFieldMeasure("Curr Pt Count", ptCountData, Nothing, "CurPtCount", False)
        ' Mappings for a measure are inserted before the measure row itself; only the GUID links
        ' them.
        WritePanelMeasureRelationToDB(pnlNICUPatients.PanelClassGUID, ptCountMeasure.MeasurementDefID)
        WriteMeasureToDB(ptCountMeasure)

        ' Column widths are shares of 100: here 0 + 34 + 33 + 33 = 100, so PatientID gets no
        ' visible width.
        Dim curPtDO As New DataPublisherDataObjectTable
        With curPtDO.ColumnHeadings
            .Add(New DataPublisherDataObjectColumnHeaderDefinition("PatientID", ValueTypeEnum.Text, 0))
            .Add(New DataPublisherDataObjectColumnHeaderDefinition("Last Name", ValueTypeEnum.Text, 34))
            .Add(New DataPublisherDataObjectColumnHeaderDefinition("First Name", ValueTypeEnum.Text, 33))
            .Add(New DataPublisherDataObjectColumnHeaderDefinition("MRN", ValueTypeEnum.Text, 33))
        End With
        With curPtDO.ListData
            ' The DataTable rows are sample data that WriteMeasureToDB serializes into the
            ' SampleValue column.
            .TableName = "sample"
            .Columns.Add("PatientID")
            .Columns.Add("LastName")
            .Columns.Add("FirstName")
            .Columns.Add("MRN")

            .Rows.Add("1", "Smith", "Joe", "837459021")
            .Rows.Add("2", "Jones", "Sally", "685314578")
            .Rows.Add("3", "Thompson", "William", "648293718")
        End With

        Dim curPtMeasure As NDMeasurementDefinition
        ' Passes Nothing for column information, unlike the weight breakdown, which passes
        ' computed column definitions.
        curPtMeasure = NDMeasurementDefinition.CreateCalculatedTableMeasure("Patient List", curPtDO, Nothing, "CurrentPatients", Nothing, "CurPtList", False)
        WritePanelMeasureRelationToDB(pnlNICUPatients.PanelClassGUID, curPtMeasure.MeasurementDefID)
        WriteMeasureToDB(curPtMeasure)

        'Simple Weight BreakDown'
        Dim ptBreakDownDO As New DataPublisherDataObjectTable
        With ptBreakDownDO.ColumnHeadings
            .Add(New DataPublisherDataObjectColumnHeaderDefinition("Less Than 1.5", ValueTypeEnum.Number, 34))
            .Add(New DataPublisherDataObjectColumnHeaderDefinition("Between 1.5 and 2", ValueTypeEnum.Number, 33))
            .Add(New DataPublisherDataObjectColumnHeaderDefinition("More than 2", ValueTypeEnum.Number, 33))
        End With
        With ptBreakDownDO.ListData
            .TableName = "sample"
            .Columns.Add("a")
            .Columns.Add("b")
            .Columns.Add("c")
            ' Each call passes one value, so each row fills column a and leaves b and c empty,
            ' giving three rows.
            .Rows.Add(12)
            .Rows.Add(18)
            .Rows.Add(4)
        End With

        ' The same list is cleared and refilled for each later measure.
        curPtColInfo.Clear()
        ' The three filters split weights at 1.5 and 2: a weight of exactly 1.5 falls in the
        ' middle bucket, exactly 2 in the last, the sample 1.45 in the first, and 0 or less in
        ' none.
        curPtColInfo.Add(New NDMeasurementDefinition.ComputedTableColumnInfo("Count(CurrentWeight)", "CurrentWeight > 0 AND CurrentWeight < 1.5", "Less Than 1.5", 34, ValueTypeEnum.Number))
        curPtColInfo.Add(New NDMeasurementDefinition.ComputedTableColumnInfo("Count(CurrentWeight)", "CurrentWeight >= 1.5 AND CurrentWeight < 2", "Between 1.5 and 2", 33, ValueTypeEnum.Number))
        curPtColInfo.Add(New NDMeasurementDefinition.ComputedTableColumnInfo("Count(CurrentWeight)", "CurrentWeight >= 2", "More than 2", 33, ValueTypeEnum.Number))

        Dim curtPtBreakDownMeasure As NDMeasurementDefinition = NDMeasurementDefinition.CreateCalculatedTableMeasure("Weight Breakdown", ptBreakDownDO, Nothing, "CurrentPatients", curPtColInfo, "WeightBreakdown", False)
        WritePanelMeasureRelationToDB(pnlNICUPatients.PanelClassGUID, curtPtBreakDownMeasure.MeasurementDefID)
        WriteMeasureToDB(curtPtBreakDownMeasure)

        'Quickview'
        Dim ptCurWeightMeasure As NDMeasurementDefinition
        ' Field measures carry today's date with the sample value and name a table, a field and
        ' the table's key column, here DailyInfo, DailyWeight and DailyInfoID.
        Dim ptCurWeightData As New DataPublisherDataObjectSingleValue(1.45, Now.Date, Nothing, ValueTypeEnum.Number)
        ptCurWeightMeasure = NDMeasurementDefinition.CreateFieldMeasure("Current Weight", ptCurWeightData, Nothing, "DailyInfo", "DailyWeight", "DailyInfoID")
        WritePanelMeasureRelationToDB(pnlQuickview.PanelClassGUID, ptCurWeightMeasure.MeasurementDefID)
        ' One measure can be mapped to several panels; this one appears on both QuickView and
        ' Patient.
        WritePanelMeasureRelationToDB(pnlPatient.PanelClassGUID, ptCurWeightMeasure.MeasurementDefID)
        WriteMeasureToDB(ptCurWeightMeasure)

        Dim ptHeartRateMeasure As NDMeasurementDefinition
        Dim ptHeartRateData As New DataPublisherDataObjectSingleValue(145, Now.Date, Nothing, ValueTypeEnum.Number)
        ptHeartRateMeasure = NDMeasurementDefinition.CreateFieldMeasure("Heart Rate", ptHeartRateData, Nothing, "DailyInfo", "HeartRate", "DailyInfoID")
        WritePanelMeasureRelationToDB(pnlQuickview.PanelClassGUID, ptHeartRateMeasure.MeasurementDefID)
        WritePanelMeasureRelationToDB(pnlPatient.PanelClassGUID, ptHeartRateMeasure.MeasurementDefID)
        WriteMeasureToDB(ptHeartRateMeasure)

        Dim ptRespRateMeasure As NDMeasurementDefinition
        Dim ptRespRateData As New DataPublisherDataObjectSingleValue(48, Now.Date, Nothing, ValueTypeEnum.Number)
        ptRespRateMeasure = NDMeasurementDefinition.CreateFieldMeasure("Resp Rate", ptRespRateData, Nothing, "DailyInfo", "RespRate", "DailyInfoID")
        WritePanelMeasureRelationToDB(pnlQuickview.PanelClassGUID, ptRespRateMeasure.MeasurementDefID)
        WritePanelMeasureRelationToDB(pnlPatient.PanelClassGUID, ptRespRateMeasure.MeasurementDefID)
        WriteMeasureToDB(ptRespRateMeasure)

        Dim ptGestAgeMeasure As NDMeasurementDefinition
        Dim ptGestAgeData As New DataPublisherDataObjectSingleValue(198, Now.Date, Nothing, ValueTypeEnum.Number)
        ' The last argument is True here but False for the patient count measure.
        ptGestAgeMeasure = NDMeasurementDefinition.CreateCalculatedFieldMeasure("Gest Age Days", ptGestAgeData, Nothing, "GAgeDays", True)
        WritePanelMeasureRelationToDB(pnlQuickview.PanelClassGUID, ptGestAgeMeasure.MeasurementDefID)
        WritePanelMeasureRelationToDB(pnlPatient.PanelClassGUID, ptGestAgeMeasure.MeasurementDefID)
        WriteMeasureToDB(ptGestAgeMeasure)

        'Patient'
        'Medication'
        Dim medDO As New DataPublisherDataObjectTable
        With medDO.ColumnHeadings
            .Add(New DataPublisherDataObjectColumnHeaderDefinition("Medication", ValueTypeEnum.Text, 40))
            .Add(New DataPublisherDataObjectColumnHeaderDefinition("Dosage", ValueTypeEnum.Text, 35))
            .Add(New DataPublisherDataObjectColumnHeaderDefinition("Start", ValueTypeEnum.Date, 25))
        End With

        With medDO.ListData
            .TableName = "sample"
            .Columns.Add("Medication")
            .Columns.Add("Dose")
            .Columns.Add("StartDate")

            .Rows.Add("caffeine citrate", "7.5mg IV q12h", Now.Date)
            .Rows.Add("ampicillin", "12 ml Q8", Now.Date)
        End With

        curPtColInfo.Clear()
        ' Each entry names a list column, its heading, its value type, a path inside the FHIR
        ' resource and a width; widths again total 100, 40 + 35 + 25.
        curPtColInfo.Add(New NDMeasurementDefinition.TableColumnInfo("Medication", "Medication", ValueTypeEnum.Text, "medicationCodeableConcept/text", 40))
        curPtColInfo.Add(New NDMeasurementDefinition.TableColumnInfo("Dose", "Dosage", ValueTypeEnum.Text, "dosageInstruction/text", 35))
        curPtColInfo.Add(New NDMeasurementDefinition.TableColumnInfo("StartDate", "Start", ValueTypeEnum.Date, "authoredOn", 25))
        ' GetType(...).ToString yields the full type name, which WriteMeasureToDB stores in the
        ' FHIRResourceType column.
        Dim allMedMeasure As NDMeasurementDefinition = NDMeasurementDefinition.CreateTableMeasure("All Medications", medDO, Nothing, "Medications", "MedicationID", curPtColInfo, GetType(FHIR.MedicationRequest).ToString)
        WritePanelMeasureRelationToDB(pnlPatient.PanelClassGUID, allMedMeasure.MeasurementDefID)
        WriteMeasureToDB(allMedMeasure)

        'Diagnoses'
        Dim diagDO As New DataPublisherDataObjectTable
        With diagDO.ColumnHeadings
            .Add(New DataPublisherDataObjectColumnHeaderDefinition("Diagnosis", ValueTypeEnum.Text, 70))
            .Add(New DataPublisherDataObjectColumnHeaderDefinition("Start Date", ValueTypeEnum.Text, 30))
        End With

        With diagDO.ListData
            .TableName = "sample"
            .Columns.Add("Diagnosis")
            .Columns.Add("Onset")

            .Rows.Add("anemia of prematurity", Now.Date.AddDays(-2))
            .Rows.Add("respiratory distress syndrome", Now.Date.AddDays(-1))
        End With

        curPtColInfo.Clear()
        curPtColInfo.Add(New NDMeasurementDefinition.TableColumnInfo("Diagnosis", "Diagnosis", ValueTypeEnum.Text, "code/text", 70))
        curPtColInfo.Add(New NDMeasurementDefinition.TableColumnInfo("Onset", "Start Date", ValueTypeEnum.Date, "onsetdateTime", 30))
        ' Diagnosis widths total 100, 70 + 30; the Onset column is typed Date in the column
        ' information but Text in the heading definition.
        Dim allDiagMeasure As NDMeasurementDefinition = NDMeasurementDefinition.CreateTableMeasure("All Diagnosis", diagDO, Nothing, "Diagnoses", "DiagnosisID", curPtColInfo, GetType(FHIR.Condition).ToString)
        WritePanelMeasureRelationToDB(pnlPatient.PanelClassGUID, allDiagMeasure.MeasurementDefID)
        WriteMeasureToDB(allDiagMeasure)

    End Sub


    'Product Setup and Maintenance'
    Private Shared Sub SetupDataChangeTracking()
        'see if enabled at WORKSPACE level before proceeding'
        Dim tmp As Object
        ' SQL Server returns NULL from CHANGE_TRACKING_CURRENT_VERSION when change tracking is off
        ' for the current database, which the IsDBNull test below relies on.
        tmp = ICLADO.ExecScalar("select CHANGE_TRACKING_CURRENT_VERSION()", Nothing, False)

        Dim tblList() As String = {"CurrentPatients", "Admissions", "Patients", "DailyInfo", "Medications", "Diagnoses"}

        If IsDBNull(tmp) Then
            'enable change tracking'
            ICLADO.ExecNonQuery("ALTER DATABASE neodata SET CHANGE_TRACKING = ON (CHANGE_RETENTION = 2 DAYS, AUTO_CLEANUP = ON)", "")
        End If

        ' Each table is disabled then enabled, so tables already tracked are reset rather than
        ' making the enable fail.
        For Each s In tblList
            Try
                'first disable CT for table if already setup'
                'otherwise we get errors on enabling it again'
                ICLADO.ExecNonQuery("ALTER TABLE " & s & " DISABLE CHANGE_TRACKING", True, "")
            Catch ex As Exception

            End Try
            'now enable'
            ICLADO.ExecNonQuery("ALTER TABLE " & s & " ENABLE CHANGE_TRACKING", "")
        Next
    End Sub
    ''' <summary>
    ''' Each DROP sits in its own Try so that a missing table on the first run does not stop the
    ''' CREATE that follows.
    ''' </summary>
    Private Shared Sub CreateSetupTables()
        'Dashboard tables'
        Try
            ICLADO.ExecNonQuery("DROP TABLE dbo.DashboardPanelClasses", True, "")
        Catch ex As Exception
            'ignore'
        End Try
        ICLADO.ExecNonQuery("CREATE TABLE dbo.DashboardPanelClasses " &
                            "( PanelClassGUID uniqueidentifier CONSTRAINT PK_DashboardPanelClasses PRIMARY KEY NONCLUSTERED, " &
                            " PanelClassFlag int, " &
                            " Name varchar(500) " &
                            " )", "")

        Try
            ICLADO.ExecNonQuery("DROP TABLE dbo.DashboardPanelDefinitionMappings", True, "")
        Catch ex As Exception
            'ignore'
        End Try
        ICLADO.ExecNonQuery("CREATE TABLE dbo.DashboardPanelDefinitionMappings " &
                            "( PanelClassID uniqueidentifier , " &
                            " MeasurementID uniqueidentifier " &
                            " )", "")

        Try
            ICLADO.ExecNonQuery("DROP TABLE dbo.DashboardMeasures", True, "")
        Catch ex As Exception
            'ignore'
        End Try
        ' InternalMeasureID is an identity column filled by the server, which is why
        ' WriteMeasureToDB never sets it.
        ICLADO.ExecNonQuery("CREATE TABLE dbo.DashboardMeasures " &
                            "( InternalMeasureID INT IDENTITY CONSTRAINT PK_DashboardMeasures PRIMARY KEY NONCLUSTERED, " &
                            " MeasureGUID uniqueidentifier, " &
                            " Label varchar(500), " &
                            " DataObjectType integer, " &
                            " SecondaryMeasures varchar(500), " &
                            " InternalDataType integer, " &
                            " TableName varchar(100), " &
                            " FieldName varchar(100), " &
                            " PKFieldName varchar(100), " &
                            " CalculatedFieldName varchar(200), " &
                            " ExtraInformation varchar(5000), " &
                            " FHIRResourceType varchar(200), " &
                            " CalculatedFieldIsPatientSpecific bit, " &
                            " SampleValue varchar(5000) " &
                            " )", "")

    End Sub
    ''' <summary>
    ''' The INSERT names no columns, so values must match table order: GUID, flag, then name.
    ''' </summary>
    Private Shared Sub WritePanelToDB(pnl As NDPanelClass)
        ICLADO.ExecNonQuery("INSERT INTO DashboardPanelClasses " &
                            "VALUES(" & GenericADO.SQLStr(pnl.PanelClassGUID.ToString) & "," & pnl.PanelClassFlags & ", " & GenericADO.SQLStr(pnl.Name) & ")", "")

    End Sub
    ''' <summary>
    ''' Loads the whole DashboardMeasures table to obtain its schema and an adapter with commands,
    ''' adds one row, and lets Update insert it.
    ''' </summary>
    Private Shared Sub WriteMeasureToDB(measure As NDMeasurementDefinition)
        Dim da As Common.DbDataAdapter = Nothing
        Dim dt As DataTable = Nothing
        ICLADO.CreateDaAndFillDs(da, "SELECT * FROM DashboardMeasures", GenericADO.DaCommands.dacAll, True, dt, Nothing, False)
        ' Rows.Add with no values creates an empty row already attached to the table, so the
        ' assignments below fill it in place.
        Dim row As DataRow = dt.Rows.Add

        row("MeasureGUID") = measure.MeasurementDefID
        row("Label") = measure.Label
        row("DataObjectType") = measure.DataObjectType

        Dim secMeasuresStr As String = ""
        If Not measure.SecondaryMeasure Is Nothing Then
            For Each subMeasure As NDMeasurementDefinition In measure.SecondaryMeasure
                ' CCM is called with a comma as its third argument to build the secondary measure
                ' GUID list held in secMeasuresStr.
                secMeasuresStr = CCM(secMeasuresStr, subMeasure.MeasurementDefID.ToString, ",")
            Next
        End If
        row("SecondaryMeasures") = secMeasuresStr


        row("InternalDataType") = measure.InternalDataType
        row("TableName") = measure.TableName
        row("FieldName") = measure.FieldName
        row("PKFieldName") = measure.PrimaryKeyColumnName
        row("CalculatedFieldName") = measure.CalculatedFieldName
        row("ExtraInformation") = measure.ExtraInformation
        row("CalculatedFieldIsPatientSpecific") = measure.CalculatedFieldIsPatientSpecific
        row("FHIRResourceType") = measure.FHIRResourceType

        Dim serializer As Runtime.Serialization.DataContractSerializer
        Dim ds As IO.MemoryStream
        Dim sr As IO.StreamReader

        ' The serializer must match the runtime type of SampleValue: a list of single values for
        ' field kinds, a table object for table kinds.
        Select Case measure.InternalDataType
            Case NDMeasurementDefinition.MeasureInternalType.Field, NDMeasurementDefinition.MeasureInternalType.CalculatedField
                'sample value is List(Of DataPublisherDataObjectSingleValue)'
                serializer = New Runtime.Serialization.DataContractSerializer(GetType(List(Of DataPublisherDataObjectSingleValue)))
            ' Headings are exposed through IColumnHeaderDefinition, and DataContractSerializer
            ' needs the concrete and list types declared as known types to write them.
            Case NDMeasurementDefinition.MeasureInternalType.Table, NDMeasurementDefinition.MeasureInternalType.CalculatedTable
                'sample value is DataPublisherDataObjectTable'
                Dim knownTypes As New List(Of Type)({GetType(DataPublisherDataObjectTable),
                                            GetType(DataPublisherDataObjectColumnHeaderDefinition),
                                            GetType(IColumnHeaderDefinition),
                                            GetType(List(Of DataPublisherDataObjectColumnHeaderDefinition)),
                                            GetType(List(Of IColumnHeaderDefinition))})
                serializer = New Runtime.Serialization.DataContractSerializer(GetType(DataPublisherDataObjectTable), knownTypes)
            Case Else
                serializer = Nothing
        End Select

        ds = New IO.MemoryStream
        serializer.WriteObject(ds, measure.SampleValue)
        ' Rewinding to the start is needed because WriteObject leaves the position at the end, and
        ' ReadToEnd would then return an empty string.
        ds.Position = 0
        sr = New IO.StreamReader(ds)
        row("SampleValue") = sr.ReadToEnd

        row = Nothing

        ' Update sends the added row as an INSERT using the adapter's commands.
        da.Update(dt)

    End Sub
    ''' <summary>
    ''' Column order in the INSERT is panel GUID, then measure GUID.
    ''' </summary>
    Private Shared Sub WritePanelMeasureRelationToDB(pnlID As System.Guid, measureID As Guid)
        ICLADO.ExecNonQuery("INSERT INTO DashboardPanelDefinitionMappings " &
                            "VALUES (" & GenericADO.SQLStr(pnlID.ToString) & ", " & GenericADO.SQLStr(measureID.ToString) & ")", "")

    End Sub

    ' IDisposable
    Private disposedValue As Boolean
    ''' <summary>
    ''' disposedValue keeps a second Dispose call from disposing the publisher and authenticator
    ''' again.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
            If disposing Then
                If _dataPub IsNot Nothing Then
                    _dataPub.Dispose()
                End If
                _clientAuth.Dispose()
            End If
        End If
        disposedValue = True
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        ' Suppressing finalization after explicit disposal is the standard IDisposable pattern.
        GC.SuppressFinalize(Me)
    End Sub

    Public Event CriticalErrorOccurred As IDashboardPlugin.CriticalErrorOccurredEventHandler Implements IDashboardPlugin.CriticalErrorOccurred
    Public Sub StopPlugin() Implements IDashboardPlugin.StopPlugin

    End Sub


End Class

''' <summary>
''' Pairs one measurement definition with a panel instance built for a given patient.
''' </summary>
Public Class NDDataObjectToken
    Implements IDataObjectToken

    Public ReadOnly Property MeasurementDefinition As IMeasurementDefinition Implements IDataObjectToken.MeasurementDefinition
        Get
            Return _measurementDefinition
        End Get
    End Property
    Public ReadOnly Property PanelInstance As IPanelInstance Implements IDataObjectToken.PanelInstance
        Get
            Return _panelInstance
        End Get
    End Property

    Private _panelInstance As NDPanelInstance
    Private _measurementDefinition As NDMeasurementDefinition

    ''' <summary>
    ''' Each token builds its own NDPanelInstance from the panel class and patient ID, so two tokens
    ''' never share an instance.
    ''' </summary>
    Public Sub New(panel As NDPanelClass, patientID As Integer, def As NDMeasurementDefinition)
        _panelInstance = New NDPanelInstance(panel, patientID)
        _measurementDefinition = def

    End Sub

End Class
End Namespace
