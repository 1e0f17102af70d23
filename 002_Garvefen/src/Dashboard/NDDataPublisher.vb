Imports Infragistics.Win.UltraWinTree
Imports Garvefen.Dashboard.Interfaces
Imports System.Text.RegularExpressions
Imports Garvefen.SystemSettings
Imports Garvefen.Dashboard.FHIR
Imports Garvefen.RecordSelection
Imports Garvefen.Dashboard.NDMeasurementDefinition
Imports System.Collections.ObjectModel
Imports System.Threading
Imports Garvefen.NeoDataFunctions
Imports System.Xml
Imports System.IO
Imports System.Security.Cryptography
Imports System.Dynamic
Imports System.Xml.Serialization
Imports Garvefen.Dashboard.ComputationsEngine
Imports System.Runtime.CompilerServices

Namespace Dashboard

    Public Class NDDataPublisher
        Implements IDataPublisher

        ' Reads data from the FHIR Cache or from the database and 'publishes' that data to the IDataPublisherSubscription entities subscriped to the DataPublisher
        ' by performing a DataChanged event on the IDataPublisherSubscription entities. 


#Region "Threaded polling class & related vars and functions"

        Private Const GenderIcon_Male As String = "<svg xmlns=""http://www.w3.org/2000/svg"" viewBox=""0 0 500 500""><g transform=""translate(0 203)""><circle cx=""249.46428"" cy=""44.511909"" r=""242.66072"" fill=""#50b8f1""/><g style=""line-height:1.25"" fill=""#fff""><path d=""M166.74587764 125.0110162L116.6636295-19.2117069h-.94494808q2.0080071 32.12823465 2.0080071 60.2404551v83.982268H92.09497946V-47.6782602h39.80593024l47.95613008 137.37180418h.70872618L229.93928792-47.6782602h39.92404118v172.6892764h-27.16721189V39.61129583q0-12.87487977.59085714-33.54562654.70872618-20.67074677 1.18123045-25.0411543h-.94494808l-51.85403334 143.9865012zM394.36025351 125.0110162l-5.55157751-18.19029587h-.94494808q-9.44948078 11.92999217-19.01707252 16.3003997-9.56759173 4.25223612-24.56865003 4.25223612-19.2532944 0-30.12022755-10.39442886-10.7487617-10.39442886-10.7487617-29.41150137 0-20.1982425 15.0010583-30.4745604 15.0010583-10.2763179 45.7118406-11.22126599l22.56064292-.70872618v-6.9689694q0-12.5205469-5.90591037-18.66273965-5.78779942-6.2603037-18.07212443-6.2603037-10.04009601 0-19.2533549 2.95301566-9.2131984 2.95295518-17.7177311 6.9689694l-8.97703698-19.84390964q10.63065076-5.55157752 23.2693691-8.38642176 12.63865787-2.95295518 23.85992385-2.95295518 24.92298289 0 37.56170123 10.86687266 12.75676881 10.86693314 12.75676881 34.13630224v87.99828221zm-41.34149353-18.89896157q15.11916925 0 24.21431718-8.38642175 9.21325888-8.5045327 9.21325888-23.7418129V62.64444304l-16.7728435.7086657q-19.60768775.70872618-28.58466425 6.61463655-8.85892603 5.7878599-8.85892603 17.83590253 0 8.74081508 5.19724467 13.58366642 5.19718419 4.7247404 15.59161305 4.7247404z"" /></g></g></svg>"
        Private Const GenderIcon_Female As String = "<svg xmlns=""http://www.w3.org/2000/svg"" viewBox=""0 0 500 500""><g transform=""translate(0 203)""><circle cx=""249.46428"" cy=""44.511909"" r=""242.66072"" fill=""#e768c5""/><g style=""line-height:1.25"" fill=""#fff""><path d=""M158.12298896 131.6256162h-27.9941095V-41.0636602h97.447763v23.85992385h-69.4536535v53.9801514h65.08330644v23.97809529h-65.08330644zM313.21258472 133.98795615q-30.4745604 0-47.7198477-17.71779158-17.12723684-17.83584206-17.12723684-49.01912864 0-32.0101237 15.94600638-50.31853052 15.94600638-18.30834633 43.82200492-18.30834633 25.86793096 0 40.86898926 15.70978448 15.0010583 15.709724 15.0010583 43.23132921v15.0010583H276.9502249q.59085714 19.01707252 10.27631791 29.29339043 9.68570268 10.15820695 27.28532284 10.15820695 11.57565931 0 21.4975839-2.12611805 10.040096-2.24428949 21.4975839-7.32336273v22.56064293q-10.15820697 4.84285134-20.55263583 6.85085845-10.39442886 2.0080071-23.7418129 2.0080071zM308.13351148 19.6492387q-13.2292731 0-21.261362 8.38642175-7.91391747 8.38642175-9.44948078 24.45053908h59.29550702q-.2364638-16.18222828-7.79580652-24.45053908-7.55958463-8.38642175-20.78885772-8.38642175z"" /></g></g></svg>"
        Private Const GenderIcon_Unknown As String = "<svg xmlns=""http://www.w3.org/2000/svg"" viewBox=""0 0 500 500""><g transform=""translate(0 203)""><circle cx=""249.46428"" cy=""44.511909"" r=""242.66072"" fill=""#b55500""/><path d=""M166.98466894-32.6840295V72.54276782q0 18.01979915-7.7862964 31.59026167-7.67512707 13.45929317-22.35796646 20.80068439-14.57155614 7.23016492-34.9272784 7.23016492-30.25548915 0-47.05174209-16.0176119-16.79625293-16.01761191-16.79625293-44.04846122V-32.6840295H64.7611525V70.20684472q0 20.13326966 9.34363542 29.69935767 9.34357847 9.56603107 28.6982071 9.56603107 37.59688037 0 37.59688037-39.48784133V-32.6840295zM314.03528762 129.939182h-26.25111465V54.30045911q0-14.23787725-5.78410916-21.24553262-5.67293981-7.00771233-18.1310824-7.00771233-16.5737434 0-24.24887046 9.7885406-7.67512706 9.78854062-7.67512706 32.81386485v61.2895624h-26.1398314V6.91503812h20.46694854l3.67069561 16.1288382h1.33482947q5.56165656-8.78744698 15.79510236-13.57046251 10.23350275-4.78301554 22.69164534-4.78301554 44.27091381 0 44.27091381 45.0494979zm61.62329824-64.96031495l14.79400873-18.46470434 37.1519752-39.59912458h30.14426285l-49.49889148 52.8359082 52.6134556 70.18823567h-30.7004513l-39.48784132-53.94817117-14.34910355 11.79072786V129.939182h-25.91743576V-43.13998484h25.91743576v84.42616987l-1.33482946 23.69268202z"" fill=""#fff"" /></g></svg>"

        Public Sub New()
            InitializePanelsAndMeasuresFromDB()
        End Sub

        Private Sub InitializePanelsAndMeasuresFromDB()

            'Makes sure the timer is stopped before we load the measures from the database
            If pollingTimer IsNot Nothing Then pollingTimer.Stop()

            ' Panel classes must be loaded first, because building the measures links each one
            ' into its panel classes.
            BuildPanelsFromDatabase()
            BuildMeasurementDefinitionsFromDatabase()

        End Sub

        Private Property internalMeasurementDefinitions As New isoCollection(Of IMeasurementDefinition)
        Public ReadOnly Property MeasurementDefinitions As IList(Of IMeasurementDefinition) Implements IDataPublisher.MeasurementDefinitions
            Get
                ' ToList returns a new list, so changes by callers do not reach the internal
                ' collection.
                Return internalMeasurementDefinitions.ToList
            End Get
        End Property

        Private Property internalPanelClassCollection As New isoCollection(Of IPanelClass)
        Public ReadOnly Property PanelClasses As IList(Of IPanelClass) Implements IDataPublisher.PanelClasses
            Get
                ' ToList returns a new list, so changes by callers do not reach the internal
                ' collection.
                Return internalPanelClassCollection.ToList
            End Get
        End Property

        Private Sub BuildPanelsFromDatabase()
            Dim dt As DataTable = Nothing
            Dim sql As String = "SELECT * FROM DashboardPanelClasses"
            CreateAndFillDt(sql, dt)
            For Each dr As DataRow In dt.Rows
                internalPanelClassCollection.Add(New NDPanelClass(dr))
            Next
        End Sub


        Private Sub BuildMeasurementDefinitionsFromDatabase()
            Dim sql As String = "SELECT * FROM dashboardmeasures"
            Dim dt As DataTable = Nothing
            CreateAndFillDt(sql, dt)

            Dim sqlPnlDefMapping = "SELECT * FROM DashboardPanelDefinitionMappings"
            Dim dtPnlDefMapping As DataTable = Nothing
            CreateAndFillDt(sqlPnlDefMapping, dtPnlDefMapping)

            internalMeasurementDefinitions = New isoCollection(Of IMeasurementDefinition)

            'dashboardmeasures table contains all of the measure definitions (effectively the data that is available to be displayed) that could be used in panels.  We need to actually correlate those measures to the panels they live in 
            'using the DashboardPanelDefinitionMapping table
            For Each dr As DataRow In dt.Rows
                Dim mDef As New NDMeasurementDefinition(dr)
                internalMeasurementDefinitions.Add(mDef)
                'This foreach loop will match the panel definitions to the measures and create the links between them
                For Each drMappingRow As DataRow In dtPnlDefMapping.Select("MeasurementID='" & mDef.MeasurementDefID.ToString & "'")
                    Dim pnlClass As NDPanelClass = internalPanelClassCollection.FindObject("PanelClassGUID='" & drMappingRow("PanelClassID").ToString & "'")
                    pnlClass.Measurements.Add(mDef)


                Next
            Next

            'this looks at the measure object that I've created and populates the secondary measures based on the GUID list and makes the actual link between the parent
            'measure and its associated secondary measures
            For Each mDef As NDMeasurementDefinition In internalMeasurementDefinitions
                ' The list is comma separated, and empty entries from an empty list or a trailing
                ' comma are skipped. This runs after every measure is loaded, so a measure can
                ' name a secondary measure defined later in the table.
                For Each measureGUID In mDef.secondaryMeasuresGUIDList.Split(",")
                    If measureGUID <> "" Then
                        Dim secondaryMDef As NDMeasurementDefinition = internalMeasurementDefinitions.FindObject("MeasurementDefID='" & measureGUID & "'")
                        mDef.AddSecondaryMeasure(secondaryMDef)
                    End If

                Next
            Next


        End Sub

        ' Rebuilds the queries and the current patient list and (re)starts the polling timer.
        Public Sub Start()
            ' Start can be called again. The old timer is stopped and disposed first so two timers
            ' never poll at once.
            If pollingTimer IsNot Nothing Then
                pollingTimer.Stop()
                pollingTimer.Dispose()
                pollingTimer = Nothing
            End If
            ' Queries and the patient list are rebuilt before the timer starts, so the first tick
            ' uses them.
            BuildSQLQueriesForPtData()
            BuildCurPtList()
            ' The interval is in milliseconds, so POLLING_INTERVAL = 1 gives a tick every 100 ms.
            ' Elapsed is raised on a thread-pool thread.
            pollingTimer = New Timers.Timer(POLLING_INTERVAL * 100)
            AddHandler pollingTimer.Elapsed, AddressOf pollingTimer_Elapsed
            pollingTimer.Start()
        End Sub

        ' Loads the list of current patients and stores their Patient resources in the FHIR cache.
        Private Sub BuildCurPtList()
            Dim dt As DataTable = Nothing
            CreateAndFillDt("SELECT PatientID FROM CurrentPatients", dt)
            Dim ptList As String = ""
            For Each dr As DataRow In dt.Rows
                ' Each ID passes through DbInt, so the list holds only integers. This list is
                ' concatenated directly into SQL IN clauses.
                ptList = CCM(ptList, DbInt(dr("PatientID")).ToString, ",")
            Next
            PatientIDList = ptList

            Dim dtPatients As DataTable = Nothing
            ' The LEFT JOIN keeps patients with no pregnancy row. With no current patients the IN
            ' clause gets -1, so it stays valid SQL.
            CreateAndFillDt("SELECT * FROM Patients LEFT JOIN Pregnancies ON Patients.PregnancyID = Pregnancies.PregnancyID WHERE Patients.PatientID IN (" & If(PatientIDList = "", "-1", PatientIDList) & ")", dtPatients)
            Dim patCollection = patientDataFHIRCache.patients
            ' The patient cache is rebuilt only here, that is, on Start.
            patCollection.Clear()
            For Each dr As DataRow In dtPatients.Rows
                Dim pat As FHIR.Patient = FHIR.NeoDataFunctions.BuildPatient(dr)
                patCollection.Add(FHIRUtilities.SerializeResourceToXMLDoc(pat, GetType(FHIR.Patient)))
            Next
        End Sub


#End Region

        Private Property POLLING_INTERVAL As Integer = 1
        ' The polling timer.
        Private pollingTimer As Timers.Timer

        ' The FHIR cache 
        Public patientDataFHIRCache As New FHIRCache


        Public patientDataTableCache As New Dictionary(Of String, CacheTableData)
        Public nicuDataTableCache As New Dictionary(Of String, CacheTableData)

        ''' <summary>
        ''' This is a value type, so a dictionary lookup returns a copy. The copy still points to
        ''' the same DataTable, so clearing or filling .data changes the cached table.
        ''' </summary>
        Public Structure CacheTableData
            Public data As DataTable
            Public columnHeaders As List(Of IColumnHeaderDefinition)

            Sub New(data As DataTable, columnHeaders As List(Of IColumnHeaderDefinition))
                Me.data = data
                Me.columnHeaders = columnHeaders
            End Sub
        End Structure

        ' The current change "version" as measured by the Databases "Change Tracking". See http://msdn.microsoft.com/en-us/library/bb933875.aspx 
        ' but generally each insert/delete/update operation will increment the database's change tracking version.  It is this value then that 
        ' we can use while polling to check for any database changes.
        Private currentDBChangeVersion As Integer = -1

        ' This dictionary holds which tables and fields within those tables we need to query data on based on the measureDefintions 
        ' being displayed in the current subscription NDDataPublisher 
        Private patientDataTablesToQuery As New Dictionary(Of String, PatientTableSubscriptionDefinition)


        Private Class PatientTableSubscriptionDefinition
            Public Property tableName As String
            Public Property PrimaryKeyColumnName As String
            ' Are we only looking at today's values or are we getting all of the data?
            Public Enum DataToRetrieveEnum
                TodayOnly
                AllForPatient
            End Enum

            Public Property DataToRetrieve As DataToRetrieveEnum

            ' pulled out of above and put into dictionary which indexes by field name used to come up with the minimum fields to grab from the database. 
            Public Property ObservationFields As New List(Of String)
            Public Class DefinitionSubscription
                Public Property definition As NDMeasurementDefinition
                Public Property field As String
                ''' <summary>
                ''' Sets the order in which subscriptions to one field are processed during a poll;
                ''' lower values run first.
                ''' </summary>
                Public ReadOnly Property QueryPriority As Integer
                    Get
                        Select Case definition.InternalDataType
                            Case MeasureInternalType.Field
                                Return 1
                            Case MeasureInternalType.Table
                                Return 2
                            Case MeasureInternalType.CalculatedField
                                Return 3
                            Case MeasureInternalType.CalculatedTable
                                Return 4
                            Case Else
                                Return 5
                        End Select
                    End Get
                End Property
                Public Sub New(def As NDMeasurementDefinition, field As String)
                    Me.definition = def
                    Me.field = field

                End Sub
            End Class

            Public Property DefinitionsSubscribed As New isoCollection(Of DefinitionSubscription)

            'Select TableName = PatientBaseData 
            '   fieldsToQuery = pattientBaseData.KeyField, Mom1_LastName, Mom1_FirstName, patientBaseData.gender
            '   wheres = patientBaseData.patientID in (178757)
            Public Function BuildSQLQueryForTable(changeTrackingVersion As Integer, ptList As String) As String
                ' With no current patients the IN clause gets -1, so it stays valid SQL.
                If ptList = "" Then ptList = "-1"
                Dim sql As String = "SELECT " & tableName & ".* FROM " & tableName
                ' Joining on CHANGETABLE limits the read to rows changed since the given version.
                ' Deleted rows come back from the right side with NULL table columns, and the
                ' PatientID filter below drops them, so deletions never reach the cache.
                If changeTrackingVersion > 0 Then sql = sql & " RIGHT OUTER JOIN CHANGETABLE(CHANGES " & tableName & ", " & changeTrackingVersion & ") AS CT " _
                & " ON CT." & PrimaryKeyColumnName & " = " & tableName & "." & PrimaryKeyColumnName
                sql = sql & " WHERE " & tableName & ".PatientID IN (" & ptList & ")"
                ' TodayOnly tables must have a [Date] column, because the query filters on it.
                If DataToRetrieve = DataToRetrieveEnum.TodayOnly Then sql = sql & " AND [Date] = " & SQLDate(Now.Date, True)

                Return sql

            End Function

            Public Function BuildSQLQueryToCheckChangeTrackingTable(changeTrackingVersion As Integer) As String
                Return "select count(*) from changetable(changes " & tableName & ", " & changeTrackingVersion & ") ct"
            End Function
            ''' <summary>
            ''' Removes any field that a field measure's subscription already writes as an
            ''' observation, so it is not also written as a plain column observation.
            ''' </summary>
            Public Sub CleanupObservationFields()
                If ObservationFields.Count = 0 Then Return
                For Each definitionSubscription In DefinitionsSubscribed
                    If definitionSubscription.definition.InternalDataType = MeasureInternalType.Field AndAlso ObservationFields.Contains(definitionSubscription.field) Then
                        ObservationFields.Remove(definitionSubscription.field)
                    End If
                Next
            End Sub


        End Class

        Public Property CurrentSubscriptions As New isoCollection(Of NDDataPublisherSubscription)
        ' Panels subscribe on their own thread while the timer's poll fills the caches and filters
        ' and goes over the subscriptions, so both change or read them only inside this lock.
        Private ReadOnly subscriptionsLock As New Object

        Private Property MeasurementDefinitionsInCurrentLayout As New isoCollection(Of IMeasurementDefinition)


        ''' <summary>
        ''' Set on every tick, even when the database version has not changed.
        ''' </summary>
        Public Property LastPtDataRefreshDateTime As Date = Nothing
        Private Sub pollingTimer_Elapsed(sender As Object, e As EventArgs)
            ' Essentially, we need to poll the database and see if the "change version" has changed. If it has, we do an 
            ' inner join of the change tracking table with the table we're interested in and see which rows have changed. 
            ' if for example, 
            ' Observation table has changed, the inner joined table will return rows in the observation table that have changed.

            Try
                ' Polling is switched off for the whole tick so ticks never overlap. The Finally
                ' block switches it back on after the early Return below as well as after an
                ' exception.
                pollingTimer.Enabled = False

                LastPtDataRefreshDateTime = Now

                Dim dbChangeVersion As Integer = DbInt(ExecScalar("select CHANGE_TRACKING_CURRENT_VERSION()"))
                If dbChangeVersion = currentDBChangeVersion Then
                    Return
                End If

                'This foreach goes through each table that has client data there a patient ID in the list of patients and a date of today's date (in the case of non pimary tables.
                For Each currentTableInfoForSubscriptions As PatientTableSubscriptionDefinition In patientDataTablesToQuery.Values
                    ' A table is skipped when its change table has no rows since the stored
                    ' version. While the stored version is -1 or 0 (first poll, or just after
                    ' SetSubscribedMeasurements), every table is read in full instead.
                    If currentDBChangeVersion > 0 AndAlso DbInt(ExecScalar(currentTableInfoForSubscriptions.BuildSQLQueryToCheckChangeTrackingTable(currentDBChangeVersion))) = 0 Then
                        Continue For

                    End If
                    Dim dt As DataTable = Nothing
                    CreateAndFillDt(currentTableInfoForSubscriptions.BuildSQLQueryForTable(currentDBChangeVersion, PatientIDList), dt)
                    ' The rows reach the caches and flag the subscriptions under the lock that
                    ' GetSubscription takes.
                    SyncLock subscriptionsLock
                        For Each dr As DataRow In dt.Rows
                            For Each dc As DataColumn In dt.Columns
                                ' Plain column observations are keyed by column name and use the row's
                                ' Date when the table has one, otherwise the current time.
                                If currentTableInfoForSubscriptions.ObservationFields.Contains(dc.ColumnName) Then
                                    Dim valueDateTime As Date = Now
                                    If dr.Table.Columns.Contains("Date") Then valueDateTime = DbDate(dr("Date"))
                                    UpdateOrCreateFHIRObservationNode(currentTableInfoForSubscriptions.tableName, DbStr(dr(currentTableInfoForSubscriptions.PrimaryKeyColumnName)), dc.ColumnName, dc.ColumnName, DbStr(dr(dc.ColumnName)), valueDateTime, DbInt(dr("PatientID")))

                                End If
                                ' The filter and sort are reset for every column, so one column's
                                ' filter is not left on the collection when the next column is
                                ' handled.
                                currentTableInfoForSubscriptions.DefinitionsSubscribed.RemoveFilter()
                                currentTableInfoForSubscriptions.DefinitionsSubscribed.RemoveSort()
                                currentTableInfoForSubscriptions.DefinitionsSubscribed.Filter = "field =" & dc.ColumnName
                                ' Subscriptions run in QueryPriority order: Field, then Table, then
                                ' CalculatedField, then CalculatedTable. This runs once per row and
                                ' column, so a calculated table is rebuilt once for every row that
                                ' carries its field.
                                currentTableInfoForSubscriptions.DefinitionsSubscribed.Sort = "QueryPriority"
                                For Each fieldSubscription In currentTableInfoForSubscriptions.DefinitionsSubscribed
                                    Select Case fieldSubscription.definition.InternalDataType
                                        Case MeasureInternalType.CalculatedField
                                            UpdateCacheCalculatedFieldFromDatabase(fieldSubscription.definition, dr)
                                        Case MeasureInternalType.Field
                                            UpdateCachePatientFieldFromDatabase(fieldSubscription, dr, currentTableInfoForSubscriptions.PrimaryKeyColumnName)
                                        Case MeasureInternalType.CalculatedTable
                                            UpdateCacheCalculatedTableFromDatabase(fieldSubscription)
                                        Case MeasureInternalType.Table
                                            UpdateCachePatientTableFromDatabase(fieldSubscription, dr, currentTableInfoForSubscriptions.PrimaryKeyColumnName)
                                    End Select
                                Next
                            Next
                        Next
                    End SyncLock

                Next

                ' Now we need to update the clients subscribed to a measure of the fact that the measure has changed. They'll check the data
                ' object in the clients subscription object and if it doesn't match, they'll call GetLatestData()

                ' This while loop cleans up any dangling subscriptions - we do that by periodically removing from our list of client 
                ' subscriptions any that flag themselves as disposed.
                ' A filter left by SetClientSubscriptionsChangeFlag is removed so the clean-up
                ' sees every subscription (Count is that of the filtered view).
                Dim subscriptionsToNotify As List(Of NDDataPublisherSubscription)
                SyncLock subscriptionsLock
                    If CurrentSubscriptions IsNot Nothing AndAlso CurrentSubscriptions.Filter <> "" Then CurrentSubscriptions.RemoveFilter()
                    If CurrentSubscriptions IsNot Nothing AndAlso CurrentSubscriptions.Count > 0 Then
                        ' The loop runs backwards so RemoveAt does not shift entries that have not yet
                        ' been checked.
                        For i As Integer = CurrentSubscriptions.Count - 1 To 0 Step -1
                            If CurrentSubscriptions(i).IsDisposed Then
                                CurrentSubscriptions.RemoveAt(i)
                            End If
                        Next
                    End If
                    ' DataChanged is raised on a copy outside the lock, so a handler that waits for the
                    ' panel's thread does not wait on a panel subscribing there.
                    subscriptionsToNotify = CurrentSubscriptions.ToList
                End SyncLock

                'Next we go through our list of clients and have them update their DataObjectToken. Sometimes a client can request data 
                'from the data source - this is basically data that isn't tied to a patient or any measure - think of a complete list of
                'patients being loaded into a grid.. Anyway if that is the case we need to update them when the data changes so that they
                'if they get data from this datasource again they'll be working with the latest version.
                For Each clientSubscription As NDDataPublisherSubscription In subscriptionsToNotify
                    If clientSubscription.IsDisposed Then Continue For
                    ' Only subscriptions flagged during this poll get a rebuilt data object and a
                    ' DataChanged event.
                    If clientSubscription.RaiseDataChangeNeeded Then
                        SyncLock subscriptionsLock
                            UpdateDataObjectForSubscription(clientSubscription)
                        End SyncLock
                        clientSubscription.RaiseDataChanged()
                    End If
                Next

                ' The version is stored only after every table and subscription has been handled.
                ' If an exception ends the poll early, the next tick starts again from the old
                ' version and rereads the same changes.
                currentDBChangeVersion = dbChangeVersion

            Finally
                pollingTimer.Enabled = True
            End Try

        End Sub

#Region "Subscriptions - Client registers a measure that it is interested in"

        ' When a client wants to subscribe to this DataPublisher, it will call GetSubscription(). This will create and return a 
        ' DataPublisherSubscription object which is a lightweight object that has reference to us to perform periodic data updates, 
        ' has a reference to the client and to the field they are interested in - thus allowing us to provide notification of data 
        ' changes.

        Public Sub SetSubscribedMeasurements(measurements As IList(Of IMeasurementDefinition)) Implements IDataPublisher.SetSubscribedMeasurements
            MeasurementDefinitionsInCurrentLayout.Clear()
            For Each measure In measurements
                MeasurementDefinitionsInCurrentLayout.Add(measure)
            Next
            BuildSQLQueriesForPtData()
            ' Setting -1 makes the next poll read every table of the new layout in full rather
            ' than only changed rows.
            currentDBChangeVersion = -1
        End Sub


#End Region


        ' Figures out which tables and fields we'll need to poll the database for with each pollInterval. 
        Private Sub BuildSQLQueriesForPtData()
            patientDataTablesToQuery = New Dictionary(Of String, PatientTableSubscriptionDefinition)
            Dim addedMeasuresGUID As New List(Of String)

            For Each def As NDMeasurementDefinition In MeasurementDefinitionsInCurrentLayout
                ' A measure placed in several panels is handled only once.
                If addedMeasuresGUID.Contains(def.MeasurementDefID.ToString) Then Continue For
                addedMeasuresGUID.Add(def.MeasurementDefID.ToString)

                Select Case def.InternalDataType
                    Case MeasureInternalType.CalculatedTable

                        ' Names are matched ignoring case.
                        Select Case def.CalculatedFieldName.ToLower
                            Case "CurPtList".ToLower
                                EnsureTableIsOnList("Patients", "PatientID", PatientTableSubscriptionDefinition.DataToRetrieveEnum.AllForPatient, def, {"MedRecNum", "BirthDate"})
                                EnsureTableIsOnList("Admissions", "AdmitID", PatientTableSubscriptionDefinition.DataToRetrieveEnum.AllForPatient, def, {"HospitalID", "AdmitDate"})
                            Case "WeightBreakdown".ToLower
                                EnsureTableIsOnList("DailyInfo", "DailyInfoID", PatientTableSubscriptionDefinition.DataToRetrieveEnum.TodayOnly, def, {"DailyWeight"})
                                ' The DailyInfo entry exists here because the call just above
                                ' registered it.
                                patientDataTablesToQuery("DailyInfo").ObservationFields.Add("DailyWeight")
                        End Select

                    Case MeasureInternalType.CalculatedField
                        Select Case def.CalculatedFieldName.ToLower
                            Case "GAgeDays".ToLower
                                EnsureTableIsOnList("Patients", "PatientID", PatientTableSubscriptionDefinition.DataToRetrieveEnum.AllForPatient, def, {"GestAge", "GestAgeDays"})
                            Case "CurPtCount".ToLower
                                EnsureTableIsOnList("Patients", "PatientID", PatientTableSubscriptionDefinition.DataToRetrieveEnum.AllForPatient, def, {"PatientID"})

                        End Select

                    Case MeasureInternalType.Table
                        Dim cols As String() = {}
                        For Each columninfo As TableColumnInfo In def.Columns
                            ' The array grows by one slot per column to collect the DBField names.
                            ReDim Preserve cols(cols.Length)
                            cols(cols.Length - 1) = columninfo.DBField
                        Next
                        EnsureTableIsOnList(def.TableName, def.PrimaryKeyColumnName, PatientTableSubscriptionDefinition.DataToRetrieveEnum.AllForPatient, def, cols)

                    Case MeasureInternalType.Field
                        ' Single-field measures read only today's rows.
                        EnsureTableIsOnList(def.TableName, def.PrimaryKeyColumnName, PatientTableSubscriptionDefinition.DataToRetrieveEnum.TodayOnly, def, {def.FieldName})

                End Select
            Next

            'Before we exit, lets clean up any individual fields that have been selected by table, but whose 'parent' measure is also represented. This means
            ' that we will only get the table when we pull. We will get the while table and extract the field from the returned datatable
            For Each tbl In patientDataTablesToQuery.Values
                tbl.CleanupObservationFields()

            Next

        End Sub

        'adds the field to the patientdatastable dictionary list
        'If Group of fields for same tbl and meas def id -> EnsureTableIsOnList should only be called once.
        Private Sub EnsureTableIsOnList(tableName As String, pkColName As String, dataToRetrieve As PatientTableSubscriptionDefinition.DataToRetrieveEnum, measureToSubscribe As NDMeasurementDefinition, fieldsToSubscribeTo As String())
            Dim tbl As PatientTableSubscriptionDefinition
            ' The first call for a table fixes its primary key column and DataToRetrieve. Later
            ' calls for the same table only add field subscriptions, and their key and retrieval
            ' mode are ignored.
            If Not patientDataTablesToQuery.ContainsKey(tableName) Then
                tbl = New PatientTableSubscriptionDefinition
                tbl.tableName = tableName
                tbl.PrimaryKeyColumnName = pkColName
                tbl.DataToRetrieve = dataToRetrieve
                patientDataTablesToQuery.Add(tableName, tbl)
            End If
            For Each field In fieldsToSubscribeTo
                ' One entry is added per field, with no check for an entry already present. The
                ' measure de-duplication in BuildSQLQueriesForPtData keeps each measure to a
                ' single pass.
                patientDataTablesToQuery(tableName).DefinitionsSubscribed.Add(New PatientTableSubscriptionDefinition.DefinitionSubscription(measureToSubscribe, field))
            Next

        End Sub


        Public Function GetPanelAccess(PanelInstance As IPanelInstance, ByRef DenyReason As String) As DataAccessEnum Implements IDataPublisher.GetPanelAccess

            ' Every panel gets read access, and DenyReason is never set.
            Return DataAccessEnum.Read
        End Function


#Region "Dispose Code"

        Protected Overridable Sub Dispose(disposing As Boolean)
            If pollingTimer IsNot Nothing Then
                pollingTimer.Stop()
                pollingTimer.Dispose()
                pollingTimer = Nothing
            End If
            disposedValue = True
        End Sub


        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        Private disposedValue As Boolean ' To detect redundant calls

#End Region

#Region "FHIR Cache Tools"

        ''' <summary>
        ''' Cached documents per type. patients holds one Patient document per current patient.
        ''' observationBundles maps a table name to Bundle documents, one per primary key value.
        ''' resourceBundles maps a table name to Bundle documents, one per patient.
        ''' </summary>
        Public Class FHIRCache
            Public patients As New isoCollection(Of System.Xml.XmlDocument)
            Public observationBundles As New Dictionary(Of String, isoCollection(Of System.Xml.XmlDocument))
            Public resourceBundles As New Dictionary(Of String, isoCollection(Of System.Xml.XmlDocument))

            ' Searches for a specific fieldNode with the specified name (tag) name in the specified patient's FHIR Cache
            Public Function SearchFHIRCacheForObservationNode(tableName As String, fieldName As String, patientID As Integer) As FHIR.Observation
                Dim obsBundleColl As isoCollection(Of System.Xml.XmlDocument)
                If Not observationBundles.ContainsKey(tableName) Then Return Nothing
                obsBundleColl = observationBundles(tableName)
                Dim ptBundleDoc As System.Xml.XmlDocument = Nothing
                Dim fieldNode As System.Xml.XmlNode
                ' For a real patient, the first bundle in the table marked for that patient is
                ' used. When a table has several rows for one patient, only that first bundle is
                ' read.
                If patientID <> -1 Then
                    For Each nodeData In obsBundleColl
                        If FHIR.Bundle.IsForPatient(nodeData, patientID) Then
                            ptBundleDoc = nodeData
                            Exit For
                        End If
                    Next
                Else
                    ' With patientID -1, only the "Calculated" table's NICU bundle is searched.
                    ' For any other table, ptBundleDoc stays Nothing.
                    If tableName = "Calculated" Then
                        For Each nodeData In obsBundleColl
                            If FHIR.Bundle.IsForNICU(nodeData) Then
                                ptBundleDoc = nodeData
                                Exit For
                            End If
                        Next
                    End If
                End If
                ' A patient with no bundle in the table (no row of it yet) has no observation.
                If ptBundleDoc Is Nothing Then Return Nothing
                fieldNode = FHIR.Bundle.GetObservationNodeByFieldName(ptBundleDoc, fieldName)
                If fieldNode Is Nothing Then
                    Return Nothing
                Else
                    Return FHIRUtilities.DeserializeFromXML(fieldNode.OuterXml, GetType(FHIR.Observation))
                End If
            End Function


            Public Function FindOrCreateObservationDocumentInFHIRCache(tableName As String, pkValue As String) As System.Xml.XmlDocument
                Return FindOrCreateResourceDocumentInFHIRCache(observationBundles, tableName, pkValue)
            End Function
            Public Function FindOrCreateResourceDocumentInFHIRCache(tableName As String, pkValue As String) As System.Xml.XmlDocument
                Return FindOrCreateResourceDocumentInFHIRCache(resourceBundles, tableName, pkValue)
            End Function
            ''' <summary>
            ''' Finds the Bundle whose id equals pkValue in the table's list, creating the list and
            ''' the Bundle when absent. The search is linear over the table's documents.
            ''' </summary>
            Private Function FindOrCreateResourceDocumentInFHIRCache(collection As Dictionary(Of String, isoCollection(Of System.Xml.XmlDocument)), tableName As String, pkValue As String) As System.Xml.XmlDocument
                Dim docs As isoCollection(Of System.Xml.XmlDocument)
                If collection.ContainsKey(tableName) Then
                    docs = collection(tableName)
                Else
                    docs = New isoCollection(Of System.Xml.XmlDocument)
                    collection.Add(tableName, docs)
                End If
                Dim doc As System.Xml.XmlDocument
                If docs.Count <> 0 Then
                    ' The root element name of the first document is used for the XPath, so every
                    ' document in one list must share that root.
                    Dim resName = docs(0).DocumentElement.Name
                    Dim searchString = ""
                    For Each doc In docs
                        searchString = "/" & resName & "/id[@value='" & pkValue & "']"
                        If doc.SelectNodes(searchString).Count <> 0 Then
                            Return doc
                        End If
                    Next
                End If
                ' If we get to here then we've searched the entire collection and not found a matching node
                ' so it must not exist. We will now create the doc and store it in the cache.
                Dim obsDoc As System.Xml.XmlDocument
                ' The new empty collection Bundle is stored before it is returned, so the next
                ' lookup with the same key finds it.
                obsDoc = FHIRUtilities.SerializeResourceToXMLDoc(New FHIR.Bundle With {.id = FHIR.StringType.BuildString(pkValue), .type = New Code(Of FHIR.BundleType)(FHIR.BundleType.Collection)}, GetType(FHIR.Bundle))
                docs.Add(obsDoc)
                Return obsDoc
            End Function

        End Class


#End Region

        Private Sub UpdateCachePatientFieldFromDatabase(fieldSubscription As PatientTableSubscriptionDefinition.DefinitionSubscription, drCurrentRow As DataRow, pkColName As String)
            Dim valueDateTime As Date = Now

            If drCurrentRow.Table.Columns.Contains("Date") Then valueDateTime = DbDate(drCurrentRow("Date"))

            Dim fieldName As String = fieldSubscription.field
            If UpdateOrCreateFHIRObservationNode(fieldSubscription.definition.TableName, DbStr(drCurrentRow(pkColName)), fieldName, fieldSubscription.definition, DbStr(drCurrentRow(fieldName)), valueDateTime, DbInt(drCurrentRow("PatientID"))) Then
                SetClientSubscriptionsChangeFlag(fieldSubscription.definition, DbInt(drCurrentRow("PatientID")))
            End If


        End Sub

        Private Sub UpdateCacheCalculatedFieldFromDatabase(measurementDefinition As NDMeasurementDefinition, drCurrentRow As DataRow)

            Dim value As Object = Nothing
            Select Case measurementDefinition.CalculatedFieldName.ToLower
                Case "GAgeDays".ToLower
                    ' The figure is gestational weeks times 7 plus extra days. For example, 32
                    ' weeks and 4 days gives 32 * 7 + 4 = 228. A total of 0 is stored as an empty
                    ' string, so a missing age shows blank rather than 0.
                    value = DbInt(drCurrentRow("GestAge")) * 7 + DbInt(drCurrentRow("GestageDays"))
                    If CInt(value) = 0 Then value = ""
                Case "CurPtCount".ToLower
                    ' This counts the IDs in the list, so "12,15,20" gives 3. RemoveEmptyEntries
                    ' makes an empty list count as 0.
                    value = Me.PatientIDList.Split(",".ToCharArray, StringSplitOptions.RemoveEmptyEntries).Count

            End Select

            Dim tableName As String = "Calculated"
            Dim fieldName As String = measurementDefinition.CalculatedFieldName
            Dim primaryKeyValue As String
            Dim patientID As Integer
            ' A patient-specific field goes into a bundle keyed by the PatientID. Any other field
            ' shares one bundle keyed "NICU" with patientID -1, which is the bundle
            ' SearchFHIRCacheForObservationNode looks for with -1.
            If measurementDefinition.CalculatedFieldIsPatientSpecific Then
                primaryKeyValue = DbInt(drCurrentRow("PatientID")).ToString
                patientID = DbInt(drCurrentRow("PatientID"))
            Else
                primaryKeyValue = "NICU"
                patientID = -1
            End If
            If UpdateOrCreateFHIRObservationNode(tableName, primaryKeyValue, fieldName, measurementDefinition, value.ToString, Now, patientID) Then
                SetClientSubscriptionsChangeFlag(measurementDefinition, patientID)
            End If

        End Sub

        ' Updates the NICUDataTableCache with another row for the data from the table returned from the fieldSubscription.definition
        Private Sub UpdateCacheCalculatedTableFromDatabase(fieldSubscription As PatientTableSubscriptionDefinition.DefinitionSubscription)

            Select Case fieldSubscription.definition.CalculatedFieldName.ToLower
                Case "WeightBreakdown".ToLower
                    Dim observationsColl = patientDataFHIRCache.observationBundles("DailyInfo")
                    Dim tbl As New DataTable
                    tbl.Columns.Add("CurrentWeight", GetType(Double))
                    For Each obsDoc In observationsColl
                        Dim currentWeight As String = Bundle.GetObservationValue(obsDoc, "DailyWeight")
                        ' Blank weights are left out so they are not counted or averaged.
                        If currentWeight <> "" Then
                            Dim dr = tbl.Rows.Add()
                            dr("CurrentWeight") = DbDbl(currentWeight)
                        End If

                    Next
                    ' The cache table is created once per measure, with a single row that every
                    ' later recompute overwrites.
                    If Not nicuDataTableCache.ContainsKey(fieldSubscription.definition.MeasurementDefID.ToString) Then
                        Dim nicuDT As New DataTable
                        Dim nicuDTHeaders As New List(Of IColumnHeaderDefinition)
                        For Each colDef As NDMeasurementDefinition.ComputedTableColumnInfo In fieldSubscription.definition.Columns
                            nicuDT.Columns.Add(colDef.TextDescription)
                            nicuDTHeaders.Add(New DataPublisherDataObjectColumnHeaderDefinition(colDef.TextDescription, colDef.DataType, colDef.WidthAsPercentage))
                        Next
                        nicuDT.Rows.Add(nicuDT.NewRow)
                        nicuDataTableCache.Add(fieldSubscription.definition.MeasurementDefID.ToString, New CacheTableData(nicuDT, nicuDTHeaders))
                    End If
                    Dim nicuDR = nicuDataTableCache(fieldSubscription.definition.MeasurementDefID.ToString).data.Rows(0)


                    For i As Integer = 0 To fieldSubscription.definition.Columns.Count - 1
                        Dim colDefn As NDMeasurementDefinition.ComputedTableColumnInfo = fieldSubscription.definition.Columns(i)
                        ' Each cell gets DataTable.Compute of the column's expression and filter
                        ' over the weights table. For example, with weights 900, 1200 and 2000,
                        ' Count(CurrentWeight) filtered by CurrentWeight < 1500 gives 2. Cells are
                        ' set by index, so the cache table's columns must stay in the definition's
                        ' column order.
                        nicuDR(i) = tbl.Compute(colDefn.Expression, colDefn.Filter)
                    Next

                    SetClientSubscriptionsChangeFlag(fieldSubscription.definition)

                    Exit Sub

                Case "CurPtList".ToLower
                    Dim patCollection = patientDataFHIRCache.patients

                    If Not nicuDataTableCache.ContainsKey(fieldSubscription.definition.MeasurementDefID.ToString) Then
                        Dim nicuDT As New DataTable
                        With nicuDT
                            .Columns.Add("RowID")
                            .Columns.Add("PatientID")
                            .Columns.Add("LastName")
                            .Columns.Add("FirstName")
                            ' PatientName is an expression column that DataTable computes from
                            ' LastName and FirstName. It is never assigned in the loop below.
                            .Columns.Add("PatientName", GetType(String), "LastName + ', ' + FirstName")
                            .Columns.Add("MedRecNum")
                            .Columns.Add("DOB")
                            .Columns.Add("Gender")
                            .Columns.Add("GenderIcon")
                        End With
                        Dim nicuDTHeaders As New List(Of IColumnHeaderDefinition)
                        nicuDTHeaders.Add(New DataPublisherDataObjectColumnHeaderDefinition("RowID", ValueTypeEnum.ID, 0))
                        nicuDTHeaders.Add(New DataPublisherDataObjectColumnHeaderDefinition("PatientID", ValueTypeEnum.Number, 0))
                        nicuDTHeaders.Add(New DataPublisherDataObjectColumnHeaderDefinition("LastName", ValueTypeEnum.Text, 40))
                        nicuDTHeaders.Add(New DataPublisherDataObjectColumnHeaderDefinition("FirstName", ValueTypeEnum.Text, 30))
                        nicuDTHeaders.Add(New DataPublisherDataObjectColumnHeaderDefinition("PatientName", ValueTypeEnum.Text, 40))
                        nicuDTHeaders.Add(New DataPublisherDataObjectColumnHeaderDefinition("MedRecNum", ValueTypeEnum.Text, 30))
                        nicuDTHeaders.Add(New DataPublisherDataObjectColumnHeaderDefinition("DOB", ValueTypeEnum.Date, 30))
                        nicuDTHeaders.Add(New DataPublisherDataObjectColumnHeaderDefinition("Gender", ValueTypeEnum.Text, 30))
                        nicuDTHeaders.Add(New DataPublisherDataObjectColumnHeaderDefinition("GenderIcon", ValueTypeEnum.SVG, 30))

                        nicuDataTableCache.Add(fieldSubscription.definition.MeasurementDefID.ToString, New CacheTableData(nicuDT, nicuDTHeaders))
                    End If
                    ' The list is cleared and refilled from the cached Patient documents each
                    ' time, so patients no longer in the cache drop out.
                    nicuDataTableCache(fieldSubscription.definition.MeasurementDefID.ToString).data.Clear()
                    For Each ptXMLDoc In patCollection
                        Dim dr = nicuDataTableCache(fieldSubscription.definition.MeasurementDefID.ToString).data.Rows.Add
                        ' RowID and PatientID both come from the Patient resource id.
                        dr("RowID") = FHIRUtilities.SearchForStringValue(ptXMLDoc, "/Patient/id")
                        dr("PatientID") = FHIRUtilities.SearchForStringValue(ptXMLDoc, "/Patient/id")
                        dr("LastName") = Patient.GetPatientLastName(ptXMLDoc)
                        dr("FirstName") = Patient.GetPatientFirstName(ptXMLDoc)
                        dr("MedRecNum") = Patient.GetPatientMRN(ptXMLDoc)
                        dr("DOB") = Patient.GetPatientDOB(ptXMLDoc)
                        dr("Gender") = Patient.GetPatientGender(ptXMLDoc)
                        ' The icon is chosen by the first letter of the gender, ignoring case.
                        ' Anything other than m or f gets the unknown icon.
                        Select Case Patient.GetPatientGender(ptXMLDoc).Substring(0, 1).ToLower
                            Case "m"
                                dr("GenderIcon") = GenderIcon_Male
                            Case "f"
                                dr("GenderIcon") = GenderIcon_Female
                            Case Else
                                dr("GenderIcon") = GenderIcon_Unknown
                        End Select


                    Next

                    SetClientSubscriptionsChangeFlag(fieldSubscription.definition)
            End Select
        End Sub

        'only capturing the primary key
        Private Sub UpdateCachePatientTableFromDatabase(fieldSubscription As PatientTableSubscriptionDefinition.DefinitionSubscription, drCurrentRow As DataRow, pkColName As String)
            ' Resource bundles are keyed by PatientID, so one bundle per patient and table holds
            ' every row of that table.
            Dim cachedPatientXMLDoc = patientDataFHIRCache.FindOrCreateResourceDocumentInFHIRCache(fieldSubscription.definition.TableName, DbInt(drCurrentRow("PatientID")).ToString)
            Dim isNewResourceNode = False
            ' FHIRResourceType must name a type that Type.GetType can resolve from this assembly's
            ' context.
            Dim resourceType = Type.GetType(fieldSubscription.definition.FHIRResourceType)
            Dim cachedResNode As XmlNode = Bundle.GetResourceNodeByID(cachedPatientXMLDoc, resourceType.Name, DbStr(drCurrentRow(pkColName)))
            If cachedResNode Is Nothing Then
                Dim newResWrapper = New GenericResource(Of FHIR.Resource)(resourceType)
                newResWrapper.obj = newResWrapper.factory.Invoke(drCurrentRow)
                ' The bundle is rebuilt through deserialize, add and serialize. Assigning InnerXml
                ' keeps the same XmlDocument instance that the cache list holds, so the cached
                ' entry changes in place without being replaced in the list.
                Dim bundle = CType(FHIRUtilities.DeserializeFromXML(cachedPatientXMLDoc.InnerXml, GetType(FHIR.Bundle)), FHIR.Bundle)
                bundle.AddResource(newResWrapper.obj)
                ' Writing InnerXml replaces the whole document content.
                cachedPatientXMLDoc.InnerXml = FHIRUtilities.SerializeResourceToXmlText(bundle, GetType(FHIR.Bundle))
                isNewResourceNode = True
            Else
                Dim oldResWrapper = New GenericResource(Of FHIR.Resource)(resourceType)
                oldResWrapper.DeserializeFromXMLText(cachedResNode.OuterXml)
                Dim newResWrapper = New GenericResource(Of FHIR.Resource)(resourceType)
                newResWrapper.obj = newResWrapper.factory.Invoke(drCurrentRow)
                ' The cached entry is rewritten, and subscribers flagged, only when the rebuilt
                ' resource differs from the cached one.
                If Not oldResWrapper.Equals(newResWrapper.obj) Then
                    cachedResNode.ParentNode.InnerXml = newResWrapper.SerializeToXMLText
                    isNewResourceNode = True
                End If
            End If
            If isNewResourceNode Then
                SetClientSubscriptionsChangeFlag(fieldSubscription.definition, DbInt(drCurrentRow("PatientID")))
            End If
        End Sub

        ' Will make sure that the observation within the patient's FHIR Cache is either created (if it doesn't exist) or 
        ' updated if it does exist.
        Private Function UpdateOrCreateFHIRObservationNode(tableName As String, primaryKeyValue As String, currentColumnName As String, measurementDefinition As NDMeasurementDefinition, value As String, valueDateTime As Date, Optional patientID As Integer = -1) As Boolean
            Dim cachedObservationXMLDoc = patientDataFHIRCache.FindOrCreateObservationDocumentInFHIRCache(tableName, primaryKeyValue)
            Dim cachedObservationNode = FHIR.Bundle.GetObservationNodeByID(cachedObservationXMLDoc, measurementDefinition.MeasurementDefID.ToString)
            Return UpdateOrCreateObservation(cachedObservationXMLDoc, cachedObservationNode, measurementDefinition.MeasurementDefID, tableName, primaryKeyValue, currentColumnName, measurementDefinition.Label, value, ValueTypeEnum.Text, valueDateTime, patientID)
        End Function

        Private Function UpdateOrCreateFHIRObservationNode(tableName As String, primaryKeyValue As String, currentColumnName As String, label As String, value As String, valueDateTime As Date, Optional patientID As Integer = -1) As Boolean
            Dim cachedObservationXMLDoc = patientDataFHIRCache.FindOrCreateObservationDocumentInFHIRCache(tableName, primaryKeyValue)
            Dim cachedObservationNode = FHIR.Bundle.GetObservationNodeByFieldName(cachedObservationXMLDoc, currentColumnName)
            Return UpdateOrCreateObservation(cachedObservationXMLDoc, cachedObservationNode, Guid.Empty, tableName, primaryKeyValue, currentColumnName, label, value, ValueTypeEnum.Text, valueDateTime, patientID)
        End Function

        ' Updates the observatoin node if it exists, otherwise creates the node and adds it to the bundle. 
        ' This also synchronizes the internal schemaDefinitons (which helps us map between a particular 
        ' observations measureDefID and the measure's label (Description).
        Private Function UpdateOrCreateObservation(bundleDoc As XmlDocument, observationNode As XmlNode, measureDefID As Guid, tableName As String, primaryKeyValue As String, currentColumnName As String, label As String, value As String, valueType As ValueTypeEnum, valueDateTime As Date, patientID As Integer) As Boolean
            If observationNode Is Nothing Then
                ' An observation with no patient, such as the NICU-wide one, is built with the
                ' patient text "NULL".
                Dim newObs = FHIR.NeoDataFunctions.BuildObservation(measureDefID.ToString, value, IIf(patientID = -1, "NULL", patientID.ToString).ToString, valueDateTime, label, currentColumnName)

                Dim bundle = CType(FHIRUtilities.DeserializeFromXML(bundleDoc.InnerXml, GetType(FHIR.Bundle)), FHIR.Bundle)
                bundle.AddResource(newObs)
                bundleDoc.InnerXml = FHIRUtilities.SerializeResourceToXmlText(bundle, GetType(FHIR.Bundle))
                Return True
            Else
                Dim newObservationValueStr = value
                ' Only the valueString is compared and rewritten. The effective date keeps the
                ' value it had when the observation was first created. True is returned only on a
                ' real change, so an unchanged poll raises no update.
                Dim oldObservationValueStr = DbStr(observationNode.SelectSingleNode("valueString").Attributes("value").InnerText)
                If newObservationValueStr <> oldObservationValueStr Then
                    observationNode.SelectSingleNode("valueString").Attributes("value").InnerText = newObservationValueStr
                    Return True
                End If
                Return False
            End If
        End Function


        Private Sub UpdateDataObjectForSubscription(clientSubscription As NDDataPublisherSubscription)
            Dim measurementDefinition As NDMeasurementDefinition = clientSubscription.DataObjectToken.MeasurementDefinition
            Dim currentData As DataPublisherDataObjectBase = clientSubscription.Data

            Select Case measurementDefinition.InternalDataType
                Case MeasureInternalType.CalculatedTable
                    Dim tableData As New DataPublisherDataObjectTable
                    If nicuDataTableCache.ContainsKey(clientSubscription.DataObjectToken.MeasurementDefinition.MeasurementDefID.ToString) Then
                        tableData.ListData = nicuDataTableCache(clientSubscription.DataObjectToken.MeasurementDefinition.MeasurementDefID.ToString).data
                        tableData.ColumnHeadings = nicuDataTableCache(clientSubscription.DataObjectToken.MeasurementDefinition.MeasurementDefID.ToString).columnHeaders
                    Else
                        ' Until a poll has built the cache table for this measure, the
                        ' subscription gets no data.
                        tableData = Nothing
                    End If
                    clientSubscription.Data = tableData

                Case MeasureInternalType.Table
                    Dim tableData As New DataPublisherDataObjectTable

                    ' An empty Bundle is created for the patient when none is cached yet, so the
                    ' table below then has no rows.
                    Dim bundleDoc2 = Me.patientDataFHIRCache.FindOrCreateResourceDocumentInFHIRCache(CType(clientSubscription.DataObjectToken.MeasurementDefinition, NDMeasurementDefinition).TableName, DbInt(clientSubscription.PatientID).ToString)

                    Dim columnHeadings As New List(Of IColumnHeaderDefinition)
                    Dim tbl As New DataTable
                    For Each colinfo As TableColumnInfo In CType(clientSubscription.DataObjectToken.MeasurementDefinition, NDMeasurementDefinition).Columns
                        tbl.Columns.Add(colinfo.DBField)
                        columnHeadings.Add(New DataPublisherDataObjectColumnHeaderDefinition(colinfo.HeaderText, colinfo.DataType, colinfo.WidthAsPercentage))
                    Next
                    tableData.ColumnHeadings = columnHeadings
                    tableData.ListData = tbl
                    Dim resourceName = Type.GetType(CType(clientSubscription.DataObjectToken.MeasurementDefinition, NDMeasurementDefinition).FHIRResourceType).Name
                    ' Every resource of the measure's type in the patient's bundle becomes one
                    ' row, and its cells are filled by the column XPaths.
                    Dim resourceNodes = bundleDoc2.SelectNodes("//entry/resource/" & resourceName)
                    For Each resourceNode As XmlNode In resourceNodes
                        Dim dr = tbl.Rows.Add()
                        For Each colinfo As NDMeasurementDefinition.TableColumnInfo In CType(clientSubscription.DataObjectToken.MeasurementDefinition, NDMeasurementDefinition).Columns
                            dr(colinfo.DBField) = FHIRUtilities.SearchForStringValue(resourceNode, colinfo.XPath)
                        Next
                    Next
                    clientSubscription.Data = tableData

                Case MeasureInternalType.CalculatedField, MeasureInternalType.Field
                    Dim def = CType(clientSubscription.DataObjectToken.MeasurementDefinition, NDMeasurementDefinition)
                    Dim patientID = clientSubscription.PatientID
                    ' A calculated field that is not patient-specific is read with patientID -1,
                    ' that is, from the NICU-wide observation; a patient-specific one from the
                    ' patient's bundle, where UpdateCacheCalculatedFieldFromDatabase stores it.
                    If def.CalculatedFieldName <> "" AndAlso Not def.CalculatedFieldIsPatientSpecific Then patientID = -1
                    Dim nodeData = patientDataFHIRCache.SearchFHIRCacheForObservationNode(def.TableName, def.FieldName, patientID)
                    ' When no observation is found, the subscription keeps its previous data
                    ' object.
                    If nodeData IsNot Nothing Then
                        clientSubscription.Data = New DataPublisherDataObjectSingleValue
                        With CType(clientSubscription.Data, DataPublisherDataObjectSingleValue)
                            .type = .type
                            .value = nodeData.valueString.value
                            .valueDateTime = nodeData.effectiveDateTime.value
                        End With

                    End If

            End Select
        End Sub

        ''' <summary>
        ''' Flags every subscription to the measure, or to the measure for one patient when a
        ''' patientID is given. The filter stays set afterwards, and the poll and GetSubscription
        ''' remove it before going over all subscriptions.
        ''' </summary>
        Private Sub SetClientSubscriptionsChangeFlag(measure As NDMeasurementDefinition, Optional patientID As Integer = -1)
            CurrentSubscriptions.RemoveFilter()
            CurrentSubscriptions.Filter = "MeasurementDefID = " & measure.MeasurementDefID.ToString
            If patientID <> -1 Then
                CurrentSubscriptions.Filter = "PatientID = " & patientID.ToString
            End If
            For Each clientSubscription As NDDataPublisherSubscription In CurrentSubscriptions
                clientSubscription.RaiseDataChangeNeeded = True
            Next
        End Sub
#Region "IDataPublisher Implementation"

        ''' <summary>
        ''' The new subscription is filled from the cache at once, so a panel has data before the
        ''' next change is polled.
        ''' </summary>
        Public Function GetSubscription(DataObjectToken As IDataObjectToken) As IDataPublisherSubscription Implements IDataPublisher.GetSubscription
            Dim newSubscription As New NDDataPublisherSubscription(DataObjectToken)
            ' A filter left from flagging subscriptions is cleared before the new subscription is
            ' added.
            SyncLock subscriptionsLock
                If CurrentSubscriptions.Filter <> "" Then CurrentSubscriptions.RemoveFilter()
                CurrentSubscriptions.Add(newSubscription)
                UpdateDataObjectForSubscription(newSubscription)
            End SyncLock
            Return newSubscription
        End Function

        Public ReadOnly Property DefaultPanelConfigurations As String Implements IDataPublisher.DefaultPanelConfigurations
            Get
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' A comma-separated list of current PatientIDs, used directly in SQL IN clauses.
        ''' </summary>
        Public Property PatientIDList As String


#End Region

    End Class



End Namespace
