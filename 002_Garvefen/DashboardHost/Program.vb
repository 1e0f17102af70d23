Imports Garvefen.Dashboard
Imports Garvefen.Dashboard.Interfaces

' Example host for the NeoData dashboard plug-in. It does the dashboard program's part and no more: gives the
' plug-in its settings (the NeoData config folder that holds neodata.cfg), starts it, asks for its panels, subscribes
' to the measures of the home panels, and prints the data that comes back; then it opens the Patient panel of the
' first patient in the home panel's patient list and prints that patient's measures.
' Usage: DashboardHost <NeoData config folder> [seconds to wait for data, default 5] [--setup] [--watch SECONDS]
' --setup first makes the dashboard's set-up tables in the NeoData database (NDDashboardPlugin.PerformInitialDataLoad,
' once per database, as an installer would). --watch then keeps the subscriptions open for SECONDS and prints each
' change the plug-in delivers (a subscription's DataChanged).
Module Program

    ''' <summary>
    ''' Steps run in a fixed order: settings, optional set-up, StartPlugin, subscriptions, a wait,
    ''' printing, the Patient panel, optional watching, then disposal and StopPlugin. Returns 2 when
    ''' the config folder is missing and 0 after a full run.
    ''' </summary>
    Function Main(args As String()) As Integer
        If args.Length < 1 Then
            Console.WriteLine("Usage: DashboardHost <NeoData config folder (holds neodata.cfg)> [seconds] [--setup] [--watch SECONDS]")
            Return 2
        End If
        Dim config As New HostConfig()
        ' The plug-in gets this value when it inserts a setting of that name: HostConfig.Insert
        ' copies it over the default, matching the name without regard to case.
        config.Settings("NeoDataCFGPath") = args(0)

        ' The Using block disposes the plug-in after StopPlugin, and also if any step throws.
        Using plugin As New NDDashboardPlugin(config)
            Console.WriteLine("Plug-in: " & plugin.Name & " " & plugin.PluginGUID.ToString())
            ' --setup may appear anywhere in the arguments. NeoDataConfigLoad must run before
            ' NeoDataConfig is read, and the connection is opened with the config's system login
            ' before PerformInitialDataLoad, which is passed no connection.
            If args.Contains("--setup") Then
                plugin.NeoDataConfigLoad()
                Dim cfg = plugin.NeoDataConfig
                Garvefen.ICLADO.CnCreateAndOpen(Garvefen.GenericADO.BuildConnectionStringSQL(cfg("SQLServerName").ValueStr, cfg("SQLDatabaseName").ValueStr, cfg("SQLSysLoginID").ValueStr, cfg("SQLSysPassword").ValueStr), True, "")
                NDDashboardPlugin.PerformInitialDataLoad()
            End If
            ' The publisher is read only after StartPlugin.
            plugin.StartPlugin()
            Dim pub As IDataPublisher = plugin.DataPublisher

            ' This loop only lists: every panel class with its flags, and each measure's label and
            ' data type.
            For Each panel In pub.PanelClasses
                Console.WriteLine("Panel: " & panel.Name & " (" & panel.PanelClassFlags.ToString() & ")")
                For Each m In panel.Measurements
                    Console.WriteLine("    " & m.Label & " (" & m.DataObjectType.ToString() & ")")
                Next
            Next

            ' The layout holds every panel (the NICU overview and the patients' panels), so the plug-in polls
            ' for all their measures; the example prints the home panels' data.
            pub.SetSubscribedMeasurements(pub.MeasurementDefinitions)
            ' One session is shared by every panel instance the host makes.
            Dim session As New HostSession()
            Dim subscriptions As New List(Of IDataPublisherSubscription)
            ' The flags are compared with =, so a panel is taken only when its flags are exactly
            ' Home, not Home combined with another flag.
            For Each panel In pub.PanelClasses.Where(Function(p) p.PanelClassFlags = PanelClassFlags.Home)
                ' Home panels use instance key 0 and patient panels use the PatientID; the
                ' DataChanged printout tells them apart by key > 0.
                Dim instance As New HostPanelInstance(panel.PanelClassGUID, session, 0)
                For Each m In panel.Measurements
                    ' Each subscription is kept in the list, which later serves printing, watching
                    ' and disposal.
                    subscriptions.Add(pub.GetSubscription(New HostDataObjectToken(instance, m)))
                Next
            Next

            ' The plug-in polls the database on its own timer and fills the subscriptions' data.
            System.Threading.Thread.Sleep(1000 * If(args.Length > 1 AndAlso IsNumeric(args(1)), CInt(args(1)), 5))
            ' Prints what the plug-in filled during the wait. A second argument "10" waits 10000
            ' ms, while a non-number in that place, such as "--setup", gives the default 5 s.
            For Each s In subscriptions
                Console.WriteLine("Data of " & s.DataObjectToken.MeasurementDefinition.Label & ":")
                PrintData(s.Data)
            Next

            ' As a user opening the first patient of the home panel's patient list: that patient's panel
            ' (its instance key is the PatientID), filled from the plug-in's cache.
            Dim list = subscriptions.Select(Function(s) s.Data).OfType(Of IObjectTable)().FirstOrDefault(Function(t) t.ListData.Columns.Contains("PatientID") AndAlso t.ListData.Rows.Count > 0)
            ' The panel class is found by its name; if it or a patient list is missing, this whole
            ' step is skipped.
            Dim patientPanel = pub.PanelClasses.FirstOrDefault(Function(p) p.Name = "Patient")
            If list IsNot Nothing AndAlso patientPanel IsNot Nothing Then
                ' Takes the first row of the first table, among the home panels' data, that has a
                ' PatientID column and at least one row.
                Dim patientID As Integer = CInt(list.ListData.Rows(0)("PatientID"))
                Console.WriteLine("Panel " & patientPanel.Name & " of patient " & patientID & ":")
                Dim instance As New HostPanelInstance(patientPanel.PanelClassGUID, session, patientID)
                For Each m In patientPanel.Measurements
                    ' The data is printed straight away with no wait. The subscription is added to
                    ' the list so it is watched and disposed with the others.
                    Dim s = pub.GetSubscription(New HostDataObjectToken(instance, m))
                    subscriptions.Add(s)
                    Console.WriteLine("Data of " & m.Label & ":")
                    PrintData(s.Data)
                Next
            End If
            ' IndexOf gives -1 when --watch is absent; the test is > 0 because index 0 is always
            ' the config folder. The next argument is the seconds, so "--watch 30" watches for
            ' 30000 ms.
            Dim watchAt As Integer = Array.IndexOf(args, "--watch")
            If watchAt > 0 Then
                Console.WriteLine("Watching for changes for " & args(watchAt + 1) & " seconds ...")
                For Each s In subscriptions
                    ' A handler goes on every subscription, the Patient panel's too; the sender is
                    ' the subscription whose data changed.
                    AddHandler s.DataChanged, Sub(sender, e)
                                                  Dim changed = DirectCast(sender, IDataPublisherSubscription)
                                                  ' The lock makes each change print as one block, so
                                                  ' the lines of two changes delivered at once do not
                                                  ' interleave.
                                                  SyncLock subscriptions
                                                      Console.WriteLine(Now.ToString("HH:mm:ss") & " changed: " & changed.DataObjectToken.MeasurementDefinition.Label &
                                                                        If(changed.DataObjectToken.PanelInstance.InstanceKey > 0, " of patient " & changed.DataObjectToken.PanelInstance.InstanceKey, "") & ":")
                                                      PrintData(changed.Data)
                                                  End SyncLock
                                              End Sub
                Next
                ' The main thread only waits; all output during this time comes from the handlers.
                System.Threading.Thread.Sleep(1000 * CInt(args(watchAt + 1)))
            End If
            ' Subscriptions are disposed before the plug-in is stopped.
            For Each s In subscriptions
                s.Dispose()
            Next
            plugin.StopPlugin()
        End Using
        Return 0
    End Function

    ''' <summary>
    ''' Handles three cases: nothing, a single value with its unit, or a table. A table prints as a
    ''' header line and then one line per row, with fields separated by " | ". Any other type prints
    ''' its type name.
    ''' </summary>
    Private Sub PrintData(data As IDataObject)
        If data Is Nothing Then
            Console.WriteLine("    (no data)")
        ElseIf TypeOf data Is ISingleValue Then
            Dim v = DirectCast(data, ISingleValue)
            Console.WriteLine("    " & CStr(v.value) & " " & v.uom)
        ElseIf TypeOf data Is IObjectTable Then
            Dim t = DirectCast(data, IObjectTable)
            ' Pictures (SVG columns) are left out of the printout.
            Dim svg = t.ColumnHeadings.Where(Function(h) h.dataType = ValueTypeEnum.SVG).Select(Function(h) h.text).ToList()
            Dim cols = t.ListData.Columns.Cast(Of DataColumn).Where(Function(c) Not svg.Contains(c.ColumnName)).ToList()
            Console.WriteLine("    " & String.Join(" | ", cols.Select(Function(c) c.ColumnName)))
            For Each row As DataRow In t.ListData.Rows
                Console.WriteLine("    " & String.Join(" | ", cols.Select(Function(c) row(c).ToString())))
            Next
        Else
            Console.WriteLine("    " & data.GetType().Name)
        End If
    End Sub

    ''' <summary>The host's settings store: one collection of string settings for the plug-in.</summary>
    Private Class HostConfig
        Implements IDashboardConfig, IDashboardConfigCollection

        ''' <summary>
        ''' Holds the values given by the host, keyed without regard to case, so "neodatacfgpath"
        ''' finds "NeoDataCFGPath".
        ''' </summary>
        Public ReadOnly Settings As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        ''' <summary>
        ''' Holds the items the plug-in has inserted; only these can be read back.
        ''' </summary>
        Private ReadOnly _items As New Dictionary(Of String, IDashboardConfigItem)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>
        ''' Every plug-in GUID gets this same collection.
        ''' </summary>
        Public Function GetPluginConfig(PluginGUID As Guid) As IDashboardConfigCollection Implements IDashboardConfig.GetPluginConfig
            Return Me
        End Function

        ''' <summary>The example keeps no configuration database of its own.</summary>
        Public Function GetConfigDatabaseConnection() As IDbConnection Implements IDashboardConfig.GetConfigDatabaseConnection
            Return Nothing
        End Function

        Public ReadOnly Property ConfigItems As IDictionary(Of String, IDashboardConfigItem) Implements IDashboardConfigCollection.ConfigItems
            Get
                Return _items
            End Get
        End Property

        Default Public ReadOnly Property ConfigItem(Name As String) As IDashboardConfigItem Implements IDashboardConfigCollection.ConfigItem
            Get
                ' The dictionary indexer throws KeyNotFoundException for a name never inserted, so
                ' the plug-in must insert a setting before reading it.
                Return _items(Name)
            End Get
        End Property

        ''' <summary>
        ''' Labels, help paths and sections are not kept; only the inserted settings are used.
        ''' </summary>
        Public Sub BeginInit(ConfigurationLabel As String, HelpFilePath As String) Implements IDashboardConfigCollection.BeginInit
        End Sub
        Public Sub EndInit() Implements IDashboardConfigCollection.EndInit
        End Sub
        Public Sub AddSection(path As String, helpPath As String) Implements IDashboardConfigCollection.AddSection
        End Sub

        ''' <summary>
        ''' Display names, limits and hints are ignored. The default is stored as text, so True
        ''' becomes "True" and is read back with CBool.
        ''' </summary>
        Public Sub InsertBool(settingName As String, displayName As String, defaultVal As Boolean, Optional hints As String = "") Implements IDashboardConfigCollection.InsertBool
            Insert(settingName, defaultVal.ToString())
        End Sub
        Public Sub InsertInt(settingName As String, displayName As String, defaultVal As Integer, min As Integer, max As Integer, Optional hints As String = "") Implements IDashboardConfigCollection.InsertInt
            Insert(settingName, defaultVal.ToString())
        End Sub
        Public Sub InsertString(settingName As String, displayName As String, defaultVal As String, Optional hints As String = "") Implements IDashboardConfigCollection.InsertString
            Insert(settingName, defaultVal)
        End Sub

        ''' <summary>
        ''' A host setting of the same name overrides the default, and inserting a name again
        ''' replaces the earlier item.
        ''' </summary>
        Private Sub Insert(name As String, defaultValue As String)
            Dim item As New HostConfigItem(name, defaultValue)
            If Settings.ContainsKey(name) Then item.ValueStr = Settings(name)
            _items(name) = item
        End Sub
    End Class

    Private Class HostConfigItem
        Implements IDashboardConfigItem

        ''' <summary>
        ''' Stays Nothing until set, so ValueStr falls back to the default.
        ''' </summary>
        Private _value As String

        Public Sub New(name As String, defaultValue As String)
            Me.Name = name
            DefaultValueStr = defaultValue
        End Sub

        Public ReadOnly Property Name As String Implements IDashboardConfigItem.Name
        Public ReadOnly Property DefaultValueStr As String Implements IDashboardConfigItem.DefaultValueStr

        Public Property ValueStr As String Implements IDashboardConfigItem.ValueStr
            Get
                Return If(_value, DefaultValueStr)
            End Get
            Set(value As String)
                _value = value
            End Set
        End Property
        ''' <summary>
        ''' The typed getters convert the text on every read, so a value that does not convert, such
        ''' as "abc" read by ValueInt, throws.
        ''' </summary>
        Public Property ValueBool As Boolean Implements IDashboardConfigItem.ValueBool
            Get
                Return CBool(ValueStr)
            End Get
            Set(value As Boolean)
                ValueStr = value.ToString()
            End Set
        End Property
        Public ReadOnly Property DefaultValueBool As Boolean Implements IDashboardConfigItem.DefaultValueBool
            Get
                Return CBool(DefaultValueStr)
            End Get
        End Property
        Public Property ValueInt As Integer Implements IDashboardConfigItem.ValueInt
            Get
                Return CInt(ValueStr)
            End Get
            Set(value As Integer)
                ValueStr = value.ToString()
            End Set
        End Property
        Public ReadOnly Property DefaultValueInt As Integer Implements IDashboardConfigItem.DefaultValueInt
            Get
                Return CInt(DefaultValueStr)
            End Get
        End Property
        Public Property ValueDouble As Double Implements IDashboardConfigItem.ValueDouble
            Get
                Return CDbl(ValueStr)
            End Get
            Set(value As Double)
                ValueStr = value.ToString()
            End Set
        End Property
        Public ReadOnly Property DefaultValueDouble As Double Implements IDashboardConfigItem.DefaultValueDouble
            Get
                Return CDbl(DefaultValueStr)
            End Get
        End Property
        ''' <summary>
        ''' True only when neither a value nor a default is set, for example after InsertString with
        ''' a Nothing default and no host setting.
        ''' </summary>
        Public ReadOnly Property IsNull As Boolean Implements IDashboardConfigItem.IsNull
            Get
                Return ValueStr Is Nothing
            End Get
        End Property
    End Class

    Private Class HostSession
        Implements IClientSession
        ''' <summary>
        ''' Read once, when the session is made.
        ''' </summary>
        Public ReadOnly Property UserName As String = Environment.UserName Implements IClientSession.UserName
        Public ReadOnly Property DeviceID As String = Environment.MachineName Implements IClientSession.DeviceID
    End Class

    Private Class HostPanelInstance
        Implements IPanelInstance
        Public Sub New(panelClassGUID As Guid, session As IClientSession, key As Integer)
            Me.PanelClassGUID = panelClassGUID
            Me.ClientSession = session
            Me.InstanceKey = key
        End Sub
        Public ReadOnly Property PanelClassGUID As Guid Implements IPanelInstance.PanelClassGUID
        Public ReadOnly Property ClientSession As IClientSession Implements IPanelInstance.ClientSession
        Public ReadOnly Property InstanceKey As Integer Implements IPanelInstance.InstanceKey
    End Class

    Private Class HostDataObjectToken
        Implements IDataObjectToken
        ''' <summary>
        ''' The token pairs a panel instance with a measure. GetSubscription receives it, and the
        ''' handlers read it back to label each change.
        ''' </summary>
        Public Sub New(instance As IPanelInstance, measure As IMeasurementDefinition)
            PanelInstance = instance
            MeasurementDefinition = measure
        End Sub
        Public ReadOnly Property PanelInstance As IPanelInstance Implements IDataObjectToken.PanelInstance
        Public ReadOnly Property MeasurementDefinition As IMeasurementDefinition Implements IDataObjectToken.MeasurementDefinition
    End Class

End Module
