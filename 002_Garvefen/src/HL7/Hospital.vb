' Represents one configured hospital site. It reads the site's XML config node, decrypts and
' normalizes its database connection string, checks its licenses and database, and repairs its HL7
' maps against the default maps before it builds one receiver and the transmitters. The default
' maps, field definitions, attributes and application fields are static lists shared by every
' hospital in the process; each is loaded once under its own lock and handed out as a new
' collection, while each hospital's own maps are replaced under mapsLock. The XML constructor runs
' a fixed sequence: config upgrade, DataLoad, ValidateAndRepair, RefreshMapsAndRepair, receiver,
' transmitters, then the recipients table, and it stops at the first step that leaves an error.
' The Start and Stop methods run the receiver and three polling loops (restart watcher, daily
' extract, interface log purge) on background threads that check flag fields and the database.
Imports System.Threading


Namespace HL7
<System.Serializable>
<System.Runtime.InteropServices.ComVisible(False)>
Partial Public Class Hospital

    ''' <summary>
    ''' Starts as a new GUID string from the default constructor and is replaced by the HospitalID
    ''' node when the config has one. It keys the map queries, the recipients rows and the lookup of
    ''' this hospital's node in the config file.
    ''' </summary>
    Private _hospitalId As String
    Private _name As String
    ''' <summary>
    ''' Checked against Name for the base interface license in ValidateLicenseKey; a failed check
    ''' marks the hospital invalid and stops validation.
    ''' </summary>
    Private _licenseKey As String
    ''' <summary>
    ''' After the XML constructor this holds the decrypted and normalized string. AddToConfig and
    ''' Update overwrite it with the encrypted form before writing it to the file, so after either
    ''' call the property returns encrypted text.
    ''' </summary>
    Private _connectionString As String
    ''' <summary>
    ''' Set to True only by ValidateAndRepair and ValidateLicenseKey, and set to False by
    ''' SetToInvalidAndError. StartAllTransmitters, StartTransmitter, StartReceiver and
    ''' StartInterfaceLogPurge do nothing while it is False.
    ''' </summary>
    Private _isValid As Boolean
    Private _isValidReason As String

    ''' <summary>
    ''' Built in the XML constructor and rebuilt by StartReceiver each time this hospital's node is
    ''' found in the reloaded config file.
    ''' </summary>
    Private _receiver As HL7Receiver
    ''' <summary>
    ''' True only while StartReceiver runs; its Finally block clears it on every exit path.
    ''' </summary>
    Private _isStartingReceiver As Boolean = False
    ''' <summary>
    ''' Holds one transmitter per TransmitterConfig node that has been built. The constructor,
    ''' ReloadTransmitter and the Start methods add entries; nothing in this class removes one.
    ''' </summary>
    Private _transmitters As New isoCollection(Of HL7Transmitter)

    ''' <summary>
    ''' The Hospital element inside Config.configFile. CheckForNewSettings edits its children in
    ''' place, ValidateMapsAgainstDefault reads its TransmitterConfig nodes, and
    ''' AddTransmitterToConfig appends to it.
    ''' </summary>
    Public configurationNode As System.Xml.XmlNode
    ''' <summary>
    ''' The ReceiverConfig node last read; StartReceiver replaces it from the reloaded file.
    ''' </summary>
    Private _receiverNode As System.Xml.XmlNode
    ''' <summary>
    ''' Cached TransmitterConfig nodes. ReloadTransmitterNodes refreshes them from disk, and
    ''' FindTransmitterNode searches only this cache.
    ''' </summary>
    Private _transmitterNodes As System.Xml.XmlNodeList

    ''' <summary>
    ''' Runs the receiver's StartListening; StopReceiver aborts it.
    ''' </summary>
    Private receiverThread As Thread
    Private interfaceLogPurgeThread As Thread
    ''' <summary>
    ''' An empty or Nothing value means no error (see HasError). Many methods set it on failure, but
    ''' only the constructor clears it.
    ''' </summary>
    Private _errorMessage As String

    ''' <summary>
    ''' This and the two flags below are set only to True, by ValidateLicenseKey when the matching
    ''' optional key passes.
    ''' </summary>
    Private _DailyDataInterfaceAllowed As Boolean
    Private _TPNInterfaceAllowed As Boolean
    Private _BillingInterfaceAllowed As Boolean

    ''' <summary>
    ''' Each Shared lock guards one Shared list below, so a hospital loading one list doesn't block
    ''' readers of another. mapsLock is Shared too, so map updates in one hospital also serialize
    ''' with map reads in every other hospital.
    ''' </summary>
    Private Shared attributeLock As New Object
    Private Shared defaultMapsLock As New Object
    Private Shared fieldDefsLock As New Object
    Private Shared applicationFieldsLock As New Object
    Private Shared mapsLock As New Object

    ' The static setup lists are shared by every hospital; the maps are this hospital's own.
    Private Shared _defaultMaps As isoCollection(Of HL7DefaultMap)
    ''' <summary>
    ''' Loaded by the first DataLoad that finds it Nothing and never reloaded after that; all
    ''' hospitals read the same instance through GetHL7FieldDefinitions.
    ''' </summary>
    Private Shared _hl7Definitions As isoCollection(Of HL7FieldDef)
    Private Shared _attributes As isoCollection(Of InterfaceAttribute)
    Private Shared _applicationFields As isoCollection(Of ApplicationField)
    ''' <summary>
    ''' Replaced wholesale by RefreshMaps and RefreshMapsAndRepair, and edited in place by
    ''' ValidateMapsRemoveDuplicates, always under mapsLock.
    ''' </summary>
    Private _maps As isoCollection(Of HL7Map)

    Public Property HospitalID() As String
        Get
            HospitalID = _hospitalId
        End Get
        Set(ByVal Value As String)
            _hospitalId = Value
        End Set
    End Property
    Public Property Name() As String
        Get
            Name = _name
        End Get
        Set(ByVal Value As String)
            _name = Value
        End Set
    End Property
    Public Property LicenseKey() As String
        Get
            LicenseKey = _licenseKey
        End Get
        Set(ByVal Value As String)
            _licenseKey = Value
        End Set
    End Property
    ''' <summary>
    ''' Optional module keys; an empty key simply fails its check in ValidateLicenseKey and leaves
    ''' the matching Allowed flag False.
    ''' </summary>
    Public Property DailyDataLicenseKey As String = ""
    Public Property TPNLicenseKey As String = ""
    Public Property BillingLicenseKey As String = ""

    Public Property ConnectionString() As String
        Get
            ConnectionString = _connectionString
        End Get
        Set(ByVal Value As String)
            _connectionString = Value
        End Set
    End Property

    Public ReadOnly Property IsNNM() As Boolean
        Get
            ' Reads a value on the HL7ADO type itself, so every hospital in the process gets the
            ' same answer.
            IsNNM = (HL7ADO.TargetApplication = GarvefenAppsEnum.appNNM)
        End Get
    End Property
    Public ReadOnly Property ClientName() As String
        Get
            ' AddToConfig writes this value as the ApplicationName of a new receiver.
            If IsNNM Then Return "NNM" Else Return "NeoData"
        End Get
    End Property
    Public ReadOnly Property IsStartingReceiver() As Boolean
        Get
            ' Reports True while StartReceiver is running; otherwise it defers to the current
            ' receiver's own isStarting, and returns False when no receiver exists yet.
            If _isStartingReceiver Then
                Return True
            ElseIf Receiver IsNot Nothing Then
                Return Receiver.isStarting
            Else
                Return False
            End If
        End Get
    End Property
    Public ReadOnly Property IsValid() As Boolean
        Get
            Return _isValid
        End Get
    End Property
    Public ReadOnly Property IsValidReason() As String
        Get
            Return _isValidReason
        End Get
    End Property

    Public ReadOnly Property Receiver() As HL7Receiver
        Get
            Receiver = _receiver
        End Get
    End Property
    Public ReadOnly Property Transmitters() As isoCollection(Of HL7Transmitter)
        Get
            Transmitters = _transmitters
        End Get
    End Property

    Public ReadOnly Property ReceiverNode() As System.Xml.XmlNode
        Get
            ReceiverNode = _receiverNode
        End Get
    End Property
    Public ReadOnly Property TransmitterNodes() As System.Xml.XmlNodeList
        Get
            TransmitterNodes = _transmitterNodes
        End Get
    End Property

    Public ReadOnly Property HasError() As Boolean
        Get
            ' Failure is signalled by a non-empty message, so callers such as the constructor test
            ' this after each step instead of relying on return values.
            Return (Not String.IsNullOrEmpty(_errorMessage))
        End Get
    End Property
    Public ReadOnly Property ErrorMessage() As String
        Get
            Return _errorMessage
        End Get
    End Property
    Public Property DailyDataInterfaceAllowed As Boolean
        Get
            Return _DailyDataInterfaceAllowed
        End Get
        Set(ByVal value As Boolean)
            _DailyDataInterfaceAllowed = value
        End Set
    End Property
    Public Property TPNInterfaceAllowed As Boolean
        Get
            Return _TPNInterfaceAllowed
        End Get
        Set(ByVal value As Boolean)
            _TPNInterfaceAllowed = value
        End Set
    End Property
    Public Property BillingInterfaceAllowed As Boolean
        Get
            Return _BillingInterfaceAllowed
        End Get
        Set(ByVal value As Boolean)
            _BillingInterfaceAllowed = value
        End Set
    End Property

    ''' <summary>
    ''' The default constructor gives empty settings and a fresh ID, then calls DataLoad with the
    ''' empty connection string. The XML constructor calls DataLoad again once the real string is
    ''' set, and any shared list still Nothing is loaded then.
    ''' </summary>
    Public Sub New()
        _name = ""
        _licenseKey = ""
        _connectionString = ""
        ' A fresh GUID gives a hospital built in code, such as before AddToConfig, an ID that the
        ' config file doesn't already use.
        _hospitalId = System.Guid.NewGuid.ToString()
        _isValid = False
        _errorMessage = ""
        _isValidReason = ""

        DataLoad()

        If HasError Then
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Me.New must come first, because the steps below assume defaults and an ID are already in
    ''' place. Each later step is attempted only if the previous one left HasError False and, from
    ''' ValidateAndRepair on, IsValid True.
    ''' </summary>
    Public Sub New(ByRef hospital As System.Xml.XmlNode)
        Me.New()
        Try

            ' These are live nodes of the config document, captured before CheckForNewSettings.
            ' That method reads _receiverNode and edits the same elements in place, so the
            ' captured nodes see the added and removed settings.
            _receiverNode = hospital.SelectSingleNode("ReceiverConfig")
            _transmitterNodes = hospital.SelectNodes("TransmitterConfig")

            ' CheckForNewSettings reads configurationNode, so the field must be set before that
            ' call.
            configurationNode = hospital
            ' When the settings cannot be upgraded or saved, construction stops here with
            ' _errorMessage set and _isValid still False from the default constructor.
            If CheckForNewSettings() = False Then
                Exit Sub
            End If

            ' Each node present overrides the default value; a missing node keeps the empty
            ' default from the property declarations.
            If Not hospital.SelectSingleNode("Name") Is Nothing Then Me.Name = hospital.SelectSingleNode("Name").InnerText
            If Not hospital.SelectSingleNode("LicenseKey") Is Nothing Then Me.LicenseKey = hospital.SelectSingleNode("LicenseKey").InnerText
            If Not hospital.SelectSingleNode("DailyDataLicenseKey") Is Nothing Then Me.DailyDataLicenseKey = hospital.SelectSingleNode("DailyDataLicenseKey").InnerText
            If Not hospital.SelectSingleNode("TPNLicenseKey") Is Nothing Then Me.TPNLicenseKey = hospital.SelectSingleNode("TPNLicenseKey").InnerText
            If Not hospital.SelectSingleNode("BillingLicenseKey") Is Nothing Then Me.BillingLicenseKey = hospital.SelectSingleNode("BillingLicenseKey").InnerText
            If Not hospital.SelectSingleNode("ConnectionString") Is Nothing Then

                Dim cs As String
                ' The config file stores the connection string encrypted; only the decrypted form
                ' is kept in memory here.
                cs = clsHL7Security.DecryptConnectionString(hospital.SelectSingleNode("ConnectionString").InnerText)
                ' Jet strings are kept unchanged. Any other OLE DB style string is rewritten into
                ' SqlClient keywords. For example, "Provider=SQLOLEDB;Data Source=S1;Initial
                ' Catalog=D1;Connect Timeout=10;" becomes "Server=S1;Database=D1;".
                If InStr(cs, "Microsoft.Jet.OLEDB", CompareMethod.Text) = 0 Then
                    If cs.StartsWith("Provider") Then
                        cs = cs.Replace("Provider=SQLOLEDB;", "")
                        cs = cs.Replace("Data Source=", "Server=")
                        cs = cs.Replace("Initial Catalog=", "Database=")
                        ' The existing timeout is removed so that the single one appended below
                        ' isn't doubled.
                        cs = cs.Replace("Connect Timeout=10;", "")
                    End If
                    ' Every non-Jet string ends up with exactly one "Connect Timeout=10;",
                    ' including strings that did not start with Provider and so skipped the
                    ' rewrite.
                    Me.ConnectionString = cs & "Connect Timeout=10;"
                Else
                    Me.ConnectionString = cs
                End If

            End If
            ' The stored ID replaces the generated GUID. This must happen before the map and
            ' recipients steps, which query by HospitalID.
            If Not hospital.SelectSingleNode("HospitalID") Is Nothing Then Me.HospitalID = hospital.SelectSingleNode("HospitalID").InnerText

            WriteToConsole("......" & Name & " Config File Loaded")

            ' This second call, made with the real connection string, loads any shared list the
            ' first call left as Nothing.
            DataLoad()
            If HasError Then
                Exit Sub
            End If

            WriteToConsole("......" & Name & " Data Loaded")

            ' Licenses and the database schema are checked and upgraded before the maps are
            ' touched, because map repair reads and writes tables that the upgrade may create.
            ValidateAndRepair()
            If HasError OrElse Not IsValid Then
                Exit Sub
            End If
            WriteToConsole("......" & Name & " ValidateAndRepair Passed ")

            ' Loads this hospital's maps, removes duplicates, and creates or fixes maps and lines
            ' to match the default maps for the current application.
            RefreshMapsAndRepair()
            If HasError OrElse Not IsValid Then
                Exit Sub
            End If
            WriteToConsole("......" & Name & " RefreshMapsAndRepair Passed")

            ' The receiver is built from the possibly upgraded ReceiverConfig node. Its error is
            ' copied without marking the hospital invalid.
            _receiver = New HL7Receiver(_receiverNode, Me)
            If _receiver.HasError Then
                _errorMessage = _receiver.ErrorMessage
                Exit Sub
            End If
            WriteToConsole("......" & Name & " Receiver Created")

            ' The first transmitter that fails stops the loop; transmitters already added stay in
            ' _transmitters.
            For Each transmitterNode As System.Xml.XmlNode In _transmitterNodes
                Dim transmitter As New HL7Transmitter(transmitterNode, Me)
                If transmitter.HasError Then
                    _errorMessage = transmitter.ErrorMessage
                    Exit Sub
                End If
                _transmitters.Add(transmitter)
                WriteToConsole("......" & Name & " Transmitter Created")
            Next

            ' Brings the recipients table in line with the transmitters just built.
            UpdateRecipientsTable()
            If HasError OrElse Not IsValid Then
                Exit Sub
            End If

            If Not IsValid Then WriteToConsole(Name & " INVALID due to " & Me.IsValidReason)

        Catch ex As Exception
            ' Any exception in the sequence marks the hospital invalid and is logged to the
            ' console and the Windows event log.
            SetToInvalidAndError("An error occurred writing the message to the database.  The error was: " & ex.ToString())
        End Try

    End Sub
    ''' <summary>
    ''' Each shared list is loaded once per process, under its own lock, by whichever hospital first
    ''' finds it Nothing. If a load fails and leaves the list Nothing, a later DataLoad tries again.
    ''' A fresh HL7ADO is used, so HasError after a skipped load reflects only this call. The
    ''' function still returns True after a load error, so callers check HasError; only an exception
    ''' returns the default False.
    ''' </summary>
    Private Function DataLoad() As Boolean
        Try
            Dim ado As New HL7ADO(Me.ConnectionString)

            SyncLock defaultMapsLock
                If _defaultMaps Is Nothing Then
                    _defaultMaps = ado.GetDefaultMaps
                End If
                If ado.HasError Then
                    SetToInvalidAndError("An error occurred loading the static DefaultMaps setup tables.  The error was: " & ado.ErrorMessage)
                End If
            End SyncLock
            WriteToConsole("......" & Name & " Loaded DefaultMaps")

            SyncLock fieldDefsLock
                If _hl7Definitions Is Nothing Then
                    _hl7Definitions = ado.GetHL7FieldDefs
                End If
                If ado.HasError Then
                    SetToInvalidAndError("An error occurred loading the static HL7 Defs setup tables.  The error was: " & ado.ErrorMessage)
                End If
            End SyncLock
            WriteToConsole("......" & Name & " Loaded FieldDefs")

            SyncLock attributeLock
                If _attributes Is Nothing Then
                    _attributes = ado.GetAttributes
                End If
                If ado.HasError Then
                    SetToInvalidAndError("An error occurred loading the static Attributes setup tables.  The error was: " & ado.ErrorMessage)
                End If
            End SyncLock
            WriteToConsole("......" & Name & " Loaded Attributes")

            SyncLock applicationFieldsLock
                If _applicationFields Is Nothing Then
                    _applicationFields = ado.GetApplicationFields
                End If
                If ado.HasError Then
                    SetToInvalidAndError("An error occurred loading the static Application Fields setup tables.  The error was: " & ado.ErrorMessage)
                End If
            End SyncLock
            WriteToConsole("......" & Name & " Loaded ApplicationFields")

            Return True
        Catch ex As Exception
            SetToInvalidAndError("An error occurred loading the static setup tables.  The error was: " & ex.ToString())
        End Try
    End Function
    ''' <summary>
    ''' Loads the maps, repairs them through ValidateMaps, which may delete duplicates and create or
    ''' save maps in the database, and then loads them again so the cache holds what the database
    ''' now has. mapsLock is released between the loads, so another thread reading maps meanwhile
    ''' sees the first load. Returns False on a failed connection, a failed load or a failed repair,
    ''' each of which marks the hospital invalid except the failure of ValidateMaps when it is
    ''' reported by a nested method.
    ''' </summary>
    Public Function RefreshMapsAndRepair() As Boolean
        Dim ado As New HL7ADO(Me.ConnectionString)
        If ado.TestConnection = False Then
            SetToInvalidAndError("Database Connection could not be established.  The error was: " & ado.ErrorMessage)
            Return False
        End If

        SyncLock mapsLock
            _maps = Nothing
            ' Each map is loaded together with a new copy of the application fields collection.
            _maps = ado.GetMaps(Me.HospitalID, GetApplicationFields())
            If ado.HasError Then
                SetToInvalidAndError("Failed to load hospital map lines (details in Windows Event Log)", "Failed to load hospital map lines.  The error was: " & ado.ErrorMessage)
                Return (False)
            End If
            ' An empty collection replaces Nothing so that GetMaps and the loops in ValidateMaps
            ' always have a collection to work with.
            If _maps Is Nothing Then
                _maps = New isoCollection(Of HL7Map)
            End If
        End SyncLock

        If ValidateMaps() = False Then Return False

        'reload the maps as they may have changed
        SyncLock mapsLock
            _maps = Nothing
            _maps = ado.GetMaps(Me.HospitalID, GetApplicationFields())
            If ado.HasError Then
                SetToInvalidAndError("Failed to load hospital map lines (details in Windows Event Log)", "Failed to load hospital map lines.  The error was: " & ado.ErrorMessage)
                Return (False)
            End If
        End SyncLock

        Return True
    End Function
    ''' <summary>
    ''' Reloads the maps without repairing them and without checking the loader's error; only a
    ''' failed connection test returns False.
    ''' </summary>
    Public Function RefreshMaps() As Boolean
        Dim ado As New HL7ADO(Me.ConnectionString)
        If ado.TestConnection = False Then
            SetToInvalidAndError("Database Connection could not be established.  The error was: " & ado.ErrorMessage)
            Return False
        End If

        SyncLock mapsLock
            _maps = ado.GetMaps(Me.HospitalID, GetApplicationFields())
            If _maps Is Nothing Then
                _maps = New isoCollection(Of HL7Map)
            End If
        End SyncLock
        Return True
    End Function
    ''' <summary>
    ''' Returns a new collection built from the shared attributes while holding their lock; callers
    ''' filter that instance.
    ''' </summary>
    Public Function GetParameters() As isoCollection(Of InterfaceAttribute)
        SyncLock attributeLock
            GetParameters = New isoCollection(Of InterfaceAttribute)(_attributes)
        End SyncLock
    End Function
    Public Function GetDefaultMaps() As isoCollection(Of HL7DefaultMap)
        SyncLock defaultMapsLock
            GetDefaultMaps = New isoCollection(Of HL7DefaultMap)(_defaultMaps)
        End SyncLock
    End Function
    ''' <summary>
    ''' The version string is turned into a column name by removing its dots; for example, "2.3.1"
    ''' gives "Version231". A default map is returned only when exactly one remains after the
    ''' filters, and Nothing is returned for zero or several. Its lines are narrowed to the same
    ''' version and fixed with SetAsNewCollection before returning.
    ''' </summary>
    Public Function GetDefaultMap(ByVal transmissionType As HL7Enumerations.TransmissionTypeEnum, ByVal hl7Version As String) As HL7DefaultMap
        Dim dm As isoCollection(Of HL7DefaultMap) = GetDefaultMaps()
        Dim versionString As String = "Version" & hl7Version.Replace(".", "")

        dm.Filter = versionString & " = True"
        dm.Filter = "TransmissionType = " & CInt(transmissionType)

        If dm.Count = 1 Then
            dm(0).DefaultMapLines.Filter = versionString & " = True"
            dm(0).DefaultMapLines.SetAsNewCollection()
            Return (dm(0))
        Else
            Return (Nothing)
        End If
    End Function
    Public Function GetHL7FieldDefinitions() As isoCollection(Of HL7FieldDef)
        SyncLock fieldDefsLock
            GetHL7FieldDefinitions = New isoCollection(Of HL7FieldDef)(_hl7Definitions)
        End SyncLock
    End Function
    ''' <summary>
    ''' Narrows a new collection of all field definitions to one HL7 version and fixes the result
    ''' with SetAsNewCollection.
    ''' </summary>
    Public Function GetHL7FieldDefs(ByVal versionNumber As String) As isoCollection(Of HL7FieldDef)
        GetHL7FieldDefs = GetHL7FieldDefinitions()
        GetHL7FieldDefs.Filter = "HL7Version = " & versionNumber
        GetHL7FieldDefs.SetAsNewCollection()
    End Function
    ''' <summary>
    ''' Returns the field definitions of one HL7 version whose segment is allowed for the named
    ''' application field, sorted by version, segment, field, component and subcomponent.
    ''' </summary>
    Public Function GetHL7FieldDefs(ByVal versionNumber As String, ByVal applicationFieldName As String) As isoCollection(Of HL7FieldDef)
        Dim hl7Fields As isoCollection(Of HL7FieldDef) = GetHL7FieldDefinitions()

        'Find Application Field def
        Dim applicationFields As isoCollection(Of ApplicationField) = GetApplicationFields()
        applicationFields.Filter = "InternalName = '" & applicationFieldName & "'"
        applicationFields.Filter = "HL7Version = '" & versionNumber & "'"
        ' When the field has no row for this version, or its row allows no segments, the row for
        ' version 'ALL' is used instead.
        If applicationFields.Count = 0 OrElse applicationFields(0).AllowedSegments = "" Then 'if it does not exist in specified version, try ALL
            applicationFields.RemoveFilter()
            applicationFields.Filter = "InternalName = '" & applicationFieldName & "'"
            applicationFields.Filter = "HL7Version = 'ALL'"
        End If

        'Build list of allowed segments
        Dim segList As String = "''"
        ' The segment list is built as quoted, comma-joined names and starts with ''. For example,
        ' AllowedSegments "PID, PV1" gives "'','PID','PV1'". A definition with an empty Segment
        ' therefore always matches the leading ''.
        If Not String.IsNullOrEmpty(applicationFields(0).AllowedSegments) Then
            For Each seg As String In applicationFields(0).AllowedSegments.Split(",")
                segList &= ",'" & seg.Trim & "'"
            Next
        End If

        'Return list of Definitions corresponding to allowed segments
        hl7Fields.Filter = "HL7Version = '" & versionNumber & "'"
        ' Matches are copied into a separate collection so that sorting and SetAsNewCollection act
        ' on the result, not on the copy of the shared definitions.
        Dim hl7FieldsOut As New isoCollection(Of HL7FieldDef)
        For Each hl7Field As HL7FieldDef In hl7Fields
            ' The quotes around the segment keep partial names from matching; for example, "'ID'"
            ' is not found in "'PID'".
            If segList.Contains("'" & hl7Field.Segment & "'") Then
                hl7FieldsOut.Add(hl7Field)
            End If
        Next
        hl7FieldsOut.Sort = "HL7Version, Segment, Field, Component, SubComponent"
        hl7FieldsOut.SetAsNewCollection()
        Return (hl7FieldsOut)


    End Function
    ''' <summary>
    ''' The empty collection assigned first is replaced inside the lock by one built from the shared
    ''' list.
    ''' </summary>
    Public Function GetApplicationFields() As isoCollection(Of ApplicationField)
        GetApplicationFields = New isoCollection(Of ApplicationField)
        SyncLock applicationFieldsLock
            GetApplicationFields = New isoCollection(Of ApplicationField)(_applicationFields)
        End SyncLock
    End Function
    ''' <summary>
    ''' Matches on InternalName across all HL7 versions and returns the first row, or Nothing when
    ''' no row matches.
    ''' </summary>
    Public Function GetApplicationField(ByVal fieldName As String) As ApplicationField
        Dim apps As isoCollection(Of ApplicationField) = GetApplicationFields()
        apps.Filter = "InternalName = '" & fieldName & "'"
        If apps.Count > 0 Then
            Return (apps(0))
        Else
            Return (Nothing)
        End If
    End Function
    ''' <summary>
    ''' Returns a new collection built from this hospital's maps while holding mapsLock, so callers
    ''' can filter it freely.
    ''' </summary>
    Public Function GetMaps() As isoCollection(Of HL7Map)
        GetMaps = New isoCollection(Of HL7Map)
        SyncLock mapsLock
            GetMaps = New isoCollection(Of HL7Map)(_maps)
        End SyncLock
    End Function
    ''' <summary>
    ''' Uses the same key as the duplicate rule: TransmissionType and Direction, plus TransmitterID
    ''' for outbound maps. Returns the first match or Nothing.
    ''' </summary>
    Public Function GetSameMap(ByVal map As HL7Map) As HL7Map
        Dim maps As isoCollection(Of HL7Map) = GetMaps()
        maps.Filter = "TransmissionType=" & map.TransmissionType
        maps.Filter = "Direction = " & map.Direction
        If map.Direction = HL7Enumerations.MapDirection.dirOutbound Then
            maps.Filter = "TransmitterID='" & map.TransmitterID & "'"
        End If

        If maps.Count > 0 Then
            Return (maps(0))
        Else
            Return (Nothing)
        End If
    End Function

    ''' <summary>
    ''' Inbound maps are keyed only by transmission type, so a receiver has one map per type.
    ''' </summary>
    Public Function GetReceiverMap(ByVal transmissionType As HL7Enumerations.TransmissionTypeEnum) As HL7Map
        Dim maps As isoCollection(Of HL7Map) = GetMaps()
        maps.Filter = "TransmissionType=" & transmissionType
        maps.Filter = "Direction = " & HL7Enumerations.MapDirection.dirInbound

        If maps.Count > 0 Then
            Return (maps(0))
        Else
            Return (Nothing)
        End If
    End Function
    ''' <summary>
    ''' Outbound maps are keyed by transmitter, so each transmitter has its own map whatever its
    ''' transmission type.
    ''' </summary>
    Public Function GetTransmitterMap(ByVal transmitterID As String) As HL7Map
        Dim maps As isoCollection(Of HL7Map) = GetMaps()
        maps.Filter = "Direction = " & HL7Enumerations.MapDirection.dirOutbound
        maps.Filter = "TransmitterID='" & transmitterID & "'"

        If maps.Count > 0 Then
            Return (maps(0))
        Else
            Return (Nothing)
        End If
    End Function

    ''' <summary>
    ''' Resets the hospital to valid first so that an earlier failure does not linger, then checks
    ''' the license before the database. Any failure inside calls SetToInvalidAndError, which turns
    ''' IsValid back to False.
    ''' </summary>
    Private Sub ValidateAndRepair()

        _isValid = True
        _isValidReason = ""

        Try
            ' The database is not touched at all when the base license fails.
            If Not ValidateLicenseKey() Then Exit Sub

            ValidateAndUpdateDatabase()

        Catch ex As Exception
            SetToInvalidAndError("An error occurred validating this hospital.  The error was: " & ex.ToString())
        End Try

    End Sub

    ''' <summary>
    ''' Only the base key is required; the daily data, billing and TPN keys are optional and can
    ''' only switch their Allowed flags on. Returns False only when the base key fails or an
    ''' exception occurs.
    ''' </summary>
    Private Function ValidateLicenseKey() As Boolean
        Try

            If Not clsHL7Security.ValidateLicenseKey(Me.Name, Me.LicenseKey, clsHL7Security.LicenseTypeEnum.BaseInterface) Then
                SetToInvalidAndError("Invalid License Key")
                Return False
            Else
                _isValid = True
            End If

            If clsHL7Security.ValidateLicenseKey(Me.Name, Me.DailyDataLicenseKey, clsHL7Security.LicenseTypeEnum.DailyDataInterface) Then
                Me.DailyDataInterfaceAllowed = True
            End If

            If clsHL7Security.ValidateLicenseKey(Me.Name, Me.BillingLicenseKey, clsHL7Security.LicenseTypeEnum.Billing) Then
                Me.BillingInterfaceAllowed = True
            End If

            If clsHL7Security.ValidateLicenseKey(Me.Name, Me.TPNLicenseKey, clsHL7Security.LicenseTypeEnum.TPNInterface) Then
                Me.TPNInterfaceAllowed = True
            End If
            Return (True)

        Catch ex As Exception
            SetToInvalidAndError("An error occurred validating the license key.  The error was: " & ex.ToString())
            Return (False)
        End Try

    End Function

    ''' <summary>
    ''' Checks in order that the database can be reached, that the VersionMatrix table exists, and
    ''' that clsInterfaceUpdate.CheckUpdateDb succeeds, and stops at the first failure. The
    ''' two-argument SetToInvalidAndError calls put the short text in IsValidReason and on the
    ''' console and the long text in the Windows event log.
    ''' </summary>
    Public Function ValidateAndUpdateDatabase() As Boolean
        Try
            Dim ado As New HL7ADO(Me.ConnectionString)
            If ado.TestConnection = False Then
                SetToInvalidAndError("Database Connection could not be established.  The error was: " & ado.ErrorMessage)
                Return False
            End If

            If ado.TableExist("VersionMatrix") = False Then
                SetToInvalidAndError("NeoData is not new enough", "This hospital is pointing to an old version of NeoData.  Please update to the newest NeoData before relaunching the interface.")
                Return False
            End If


            If Not clsInterfaceUpdate.CheckUpdateDb(ado, Me) Then
                SetToInvalidAndError("Database Upgrade Failed", "Database Upgrade Failed: " & ado.ErrorMessage)
                Return (False)
            End If
            Return (True)

        Catch ex As Exception
            SetToInvalidAndError("An error occurred validating the database.  The error was: " & ex.ToString())
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Duplicates are removed first, so that GetReceiverMap and GetTransmitterMap later find a
    ''' single map per key. Every default map is then checked for a consistent line count across HL7
    ''' versions. Each default map that applies to the current application is checked against this
    ''' hospital's maps, and the first failure returns False.
    ''' </summary>
    Private Function ValidateMaps() As Boolean
        WriteToConsole(Name & ": Validating Maps...")
        ValidateMapsRemoveDuplicates()

        Dim defaultMaps As isoCollection(Of HL7DefaultMap) = GetDefaultMaps()

        WriteToConsole(Name & ": Validating Default Maps...")
        For Each defaultMap As HL7DefaultMap In defaultMaps
            defaultMap.DefaultMapLines.RemoveFilter()
            defaultMap.DefaultMapLines.Filter = "Version21 = True"
            ' The line count under Version21 is the reference; each later version filter must give
            ' the same count, or an exception is thrown.
            Dim count As Integer = defaultMap.DefaultMapLines.Count
            If count <> defaultMap.DefaultMapLines.Count Then
                ' ValidateMaps and RefreshMapsAndRepair don't catch this exception, so it reaches
                ' the handler of whichever method called RefreshMapsAndRepair, such as the XML
                ' constructor.
                Throw New Exception("There is a problem with the default maps; Version does not have enough map lines.  This should not have happened.  Please report this problem to Garvefen Technical Support Immediately.")
            End If
            defaultMap.DefaultMapLines.RemoveFilter()
            defaultMap.DefaultMapLines.Filter = "Version22 = True"
            If count <> defaultMap.DefaultMapLines.Count Then
                Throw New Exception("There is a problem with the default maps; Version does not have enough map lines.  This should not have happened.  Please report this problem to Garvefen Technical Support Immediately.")
            End If
            defaultMap.DefaultMapLines.RemoveFilter()
            defaultMap.DefaultMapLines.Filter = "Version23 = True"
            If count <> defaultMap.DefaultMapLines.Count Then
                Throw New Exception("There is a problem with the default maps; Version does not have enough map lines.  This should not have happened.  Please report this problem to Garvefen Technical Support Immediately.")
            End If
            defaultMap.DefaultMapLines.RemoveFilter()
            defaultMap.DefaultMapLines.Filter = "Version231 = True"
            If count <> defaultMap.DefaultMapLines.Count Then
                Throw New Exception("There is a problem with the default maps; Version does not have enough map lines.  This should not have happened.  Please report this problem to Garvefen Technical Support Immediately.")
            End If
            defaultMap.DefaultMapLines.RemoveFilter()
            defaultMap.DefaultMapLines.Filter = "Version24 = True"
            If count <> defaultMap.DefaultMapLines.Count Then
                Throw New Exception("There is a problem with the default maps; Version does not have enough map lines.  This should not have happened.  Please report this problem to Garvefen Technical Support Immediately.")
            End If
            defaultMap.DefaultMapLines.RemoveFilter()
            defaultMap.DefaultMapLines.Filter = "Version25 = True"
            If count <> defaultMap.DefaultMapLines.Count Then
                Throw New Exception("There is a problem with the default maps; Version does not have enough map lines.  This should not have happened.  Please report this problem to Garvefen Technical Support Immediately.")
            End If
            defaultMap.DefaultMapLines.RemoveFilter()
            defaultMap.DefaultMapLines.Filter = "Version251 = True"
            If count <> defaultMap.DefaultMapLines.Count Then
                Throw New Exception("There is a problem with the default maps; Version does not have enough map lines.  This should not have happened.  Please report this problem to Garvefen Technical Support Immediately.")
            End If
            defaultMap.DefaultMapLines.RemoveFilter()
            defaultMap.DefaultMapLines.Filter = "Version26 = True"
            If count <> defaultMap.DefaultMapLines.Count Then
                Throw New Exception("There is a problem with the default maps; Version does not have enough map lines.  This should not have happened.  Please report this problem to Garvefen Technical Support Immediately.")
            End If

            ' The filter is cleared so that later users of this default map see all its lines.
            defaultMap.DefaultMapLines.RemoveFilter()

        Next

        For Each defaultMap As HL7DefaultMap In defaultMaps
            ' A default map applies when its UseInND flag is set outside NNM mode, or its UseInNNM
            ' flag is set in NNM mode. For example, UseInND True and UseInNNM False in NNM mode
            ' means the map is skipped.
            If ((defaultMap.UseInND = True) And (IsNNM = False)) OrElse ((defaultMap.UseInNNM = True) And (IsNNM = True)) Then
                WriteToConsole("   ...Validating " & defaultMap.Name)
                If ValidateMapsAgainstDefault(defaultMap) = False Then Return (False)
            End If
        Next

        Return (True)
    End Function
    ''' <summary>
    ''' The first map met for each key is kept. Every other map with the same TransmissionType and
    ''' Direction, and the same TransmitterID when outbound, is marked. Example: maps 5, 7 and 9 share a key; at
    ''' map 5, maps 7 and 9 are marked, and both are skipped when the outer loop reaches them.
    ''' </summary>
    Private Sub ValidateMapsRemoveDuplicates()
        ' Collects every map to delete; ValidateMapsRemoveDuplicates keeps the first map of each
        ' key.
        Dim duplicateMaps As New List(Of HL7Map)
        Dim allMaps As isoCollection(Of HL7Map)
        allMaps = GetMaps()
        Dim potiential As isoCollection(Of HL7Map)
        ' A second copy is used for filtering, so the loop over allMaps is not affected by the
        ' filter changes.
        potiential = GetMaps()
        For Each map As HL7Map In allMaps
            Dim isThere As Boolean = False
            For Each m As HL7Map In duplicateMaps
                ' The linear search by MapID decides whether this map was already marked as a
                ' duplicate of an earlier one.
                If m.MapID = map.MapID Then isThere = True : Exit For
            Next
            If isThere = False Then
                ' Earlier conditions are cleared before this map's key is applied. The MapID<>
                ' condition leaves out the map itself, so only the other maps are added.
                potiential.RemoveFilter()
                potiential.Filter = "TransmissionType=" & map.TransmissionType
                potiential.Filter = "Direction = " & map.Direction
                If map.Direction = HL7Enumerations.MapDirection.dirOutbound Then potiential.Filter = "TransmitterID='" & map.TransmitterID & "'"
                potiential.Filter = "MapID<>" & map.MapID
                duplicateMaps.AddRange(potiential)
            End If
        Next
        allMaps = Nothing
        potiential = Nothing
        ' Each duplicate is removed from both the cached maps and the database while holding
        ' mapsLock.
        If duplicateMaps.Count > 0 Then
            'remove them from the database and memory cache
            SyncLock mapsLock
                Dim ado As New HL7ADO(Me.ConnectionString)
                For Each map As HL7Map In duplicateMaps
                    For Each m As HL7Map In _maps
                        ' The loop is left right after Remove, so the collection is never
                        ' enumerated again after it has changed.
                        If m.MapID = map.MapID Then _maps.Remove(m) : Exit For
                    Next
                    ado.DeleteMap(map.MapID)
                Next
            End SyncLock

            WriteToWindowsLog("Garvefen Interface", EventLogEntryType.Warning, "Removed " & duplicateMaps.Count & " duplicate map(s) from the interface configuration.")
        End If
        duplicateMaps = Nothing
    End Sub
    ''' <summary>
    ''' Brings one stored map in line with one default map. A missing map is created from the
    ''' default and counts as success without further checks. Otherwise, for each default line the
    ''' method marks extra copies that share the same output name and position, adds lines that are
    ''' missing when the current application uses that field, and syncs the map name. It saves only
    ''' when something changed; a save error marks the hospital invalid and returns False.
    ''' </summary>
    Private Function ValidateMapAgainstDefault(ByVal defaultMap As HL7DefaultMap, ByVal currentMap As HL7Map, Optional TransmitterID As String = "") As Boolean
        Try
            Dim ado As New HL7ADO(Me.ConnectionString)
            Dim applicationFields As isoCollection(Of ApplicationField) = GetApplicationFields()

            If currentMap Is Nothing Then
                'if there is no existing map, create it
                WriteToConsole("   ........Missing Map: " & defaultMap.Name & " - creating...")
                ado.CreateMap(defaultMap, Me.HospitalID, applicationFields, TransmitterID)
                Return (True)
            End If


            If IsNNM = True Then
                ' Only application fields used by the current application qualify for adding
                ' missing lines.
                applicationFields.Filter = "UsedInNNM = True"
            Else
                applicationFields.Filter = "UsedInND = True"
            End If

            'Create a list of mapLines to be filtered out later
            Dim filterExtra As New isoCollection(Of HL7MapLine)
            Dim somethingChanged As Boolean = False

            For Each dml In defaultMap.DefaultMapLines

                'validate # of mapLines for Each Default Def
                Dim mapLine As HL7MapLine

                ' The filter is cleared before each default line, because an Add in the previous
                ' pass may have left the collection unfiltered or the filter may still narrow it
                ' to the previous name.
                currentMap.MapLines.RemoveFilter()
                currentMap.MapLines.Filter = "OutputFieldName='" & dml.OutputFieldName & "'"

                ' Lines that share an output name but differ in segment, field, component or
                ' subcomponent are all kept; only exact position repeats count as extras.
                If currentMap.MapLines.Count > 1 Then
                    'MapLine Exists more than once, mark the extras for removal
                    For i As Integer = 0 To currentMap.MapLines.Count - 1 Step 1

                        Dim ml As HL7MapLine = currentMap.MapLines(i)

                        If Not filterExtra.Contains(currentMap.MapLines(i)) Then
                            For x As Integer = i + 1 To currentMap.MapLines.Count - 1 Step 1

                                Dim ml2 As HL7MapLine = currentMap.MapLines(x)
                                If ml.Segment = ml2.Segment AndAlso ml.SubComponent = ml2.SubComponent AndAlso ml.Component = ml2.Component AndAlso ml.Field = ml2.Field Then
                                    filterExtra.Add(currentMap.MapLines(x))
                                    somethingChanged = True
                                    WriteToConsole("   ........Extra mapLine being removed: " & currentMap.Name & " - " & dml.OutputFieldName)
                                End If

                            Next
                        End If

                    Next
                End If

                ' The extras marked above are still in the collection here, so an existing name is
                ' always found and never added again.
                mapLine = currentMap.MapLines.FindObject("OutputFieldName='" & dml.OutputFieldName & "'")
                ' A line is added only when no line has this output name and the field is in the
                ' filtered application fields. For example, a default line for a field that is
                ' marked used only in the other application is not added.
                If mapLine Is Nothing AndAlso applicationFields.FindObject("InternalName = '" & dml.OutputFieldName & "'") IsNot Nothing Then
                    WriteToConsole("   ........Missing mapLine being added: " & currentMap.Name & " - " & dml.OutputFieldName)

                    mapLine = New HL7MapLine
                    mapLine.MapID = currentMap.MapID
                    mapLine.OutputFieldName = dml.OutputFieldName
                    mapLine.Segment = dml.Segment
                    mapLine.Field = dml.Field
                    mapLine.Component = dml.Component
                    mapLine.SubComponent = dml.SubComponent
                    mapLine.AttributeString = dml.AttributeString

                    ' New list items are built from the default's values, so the new map line
                    ' holds its own translate entries.
                    For Each li As isoListItem In dml.TranslateItems
                        Dim newLi As New isoListItem(li.Value, li.Text)
                        mapLine.TranslateItems.Add(newLi)
                    Next

                    somethingChanged = True

                    currentMap.MapLines.RemoveFilter()
                    currentMap.MapLines.Add(mapLine)

                End If

            Next

            'remove filter
            applicationFields.RemoveFilter()
            ' Both filters are cleared so that the removal and the line count below act on the
            ' whole collection.
            currentMap.MapLines.RemoveFilter()

            'Filter out those extra mapLines
            For Each ml As HL7MapLine In filterExtra
                ' The extras are removed only after the scan, so the indexes used during the scan
                ' stay valid.
                currentMap.MapLines.Remove(ml)
            Next

            ' A renamed default map renames the stored map as well, and that alone is enough to
            ' trigger a save.
            If currentMap.Name <> defaultMap.Name Then
                currentMap.Name = defaultMap.Name
                somethingChanged = True
            End If

            WriteToConsole("   ...Changes Made: " & somethingChanged & " - " & currentMap.MapLines.Count & " total MapLines in the map.")
            If somethingChanged Then
                ado.SaveMap(currentMap)
                If ado.HasError Then

                    SetToInvalidAndError("An error occurred validating the map for " & defaultMap.Name & ".  The error was: " & ado.ErrorMessage)
                    WriteToConsole("An error occurred validating the map for " & defaultMap.Name & ".  The error was: " & ado.ErrorMessage)
                    Return (False)
                End If
            End If
            Return (True)
        Catch ex As Exception
            SetToInvalidAndError("An error occurred validating the map for " & defaultMap.Name & ".  The error was: " & ex.ToString())
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Outbound default maps are checked once for each TransmitterConfig node in the hospital's
    ''' config node whose TransmissionType text equals the map's type as a number. For example, the
    ''' node text "3" matches type value 3. Inbound default maps are checked against the single
    ''' receiver map for that type. A transmitter or receiver without a map gets one created by
    ''' ValidateMapAgainstDefault.
    ''' </summary>
    Private Function ValidateMapsAgainstDefault(ByVal defaultMap As HL7DefaultMap) As Boolean
        Try
            If defaultMap.Direction = HL7Enumerations.MapDirection.dirOutbound Then
                Dim transmitterNodes As System.Xml.XmlNodeList = Me.configurationNode.SelectNodes("TransmitterConfig")
                For Each transmitterNode As System.Xml.XmlNode In transmitterNodes
                    If transmitterNode.SelectSingleNode("TransmissionType").InnerText = CStr(defaultMap.TransmissionType) Then
                        ' The TransmitterID text is passed on, so a map created for this
                        ' transmitter is tied to it.
                        Dim tid As String = transmitterNode.SelectSingleNode("TransmitterID").InnerText
                        If Not ValidateMapAgainstDefault(defaultMap, GetTransmitterMap(tid), tid) Then Return (False)
                    End If
                Next
                Return (True)
            Else
                Return (ValidateMapAgainstDefault(defaultMap, GetReceiverMap(defaultMap.TransmissionType), ""))
            End If

        Catch ex As Exception
            SetToInvalidAndError("An error occurred validating the map for " & defaultMap.Name & ".  The error was: " & ex.ToString())
            Return (False)
        End Try
    End Function
    ''' <summary>
    ''' Makes this hospital's receiver and transmitter settings match the default template for the
    ''' current application. It adds settings that are missing, removes children that the template
    ''' lacks, and saves the file once if anything changed. New elements are created from
    ''' Config.configFile because XmlDocument only accepts nodes owned by the same document. On
    ''' failure it sets _errorMessage without marking the hospital invalid.
    ''' </summary>
    Private Function CheckForNewSettings() As Boolean
        Try

            Dim DefaultConfigfile As System.Xml.XmlDocument = If(IsNNM, DefaultConfig.NNM_DefaultConfig(), DefaultConfig.NeoData_DefaultConfig)
            Dim defaultReceiver As System.Xml.XmlNode = DefaultConfigfile.SelectSingleNode("/Config/DefaultReceiverConfig")
            Dim defaultTransmitter As System.Xml.XmlNode = DefaultConfigfile.SelectSingleNode("/Config/DefaultTransmitterConfig")

            Dim myReceiverNode As System.Xml.XmlElement = configurationNode.SelectSingleNode("ReceiverConfig")
            Dim newSetting As System.Xml.XmlElement
            Dim somethingchanged As Boolean = False

            For Each node As System.Xml.XmlNode In defaultReceiver.ChildNodes
                If node.NodeType <> Xml.XmlNodeType.Comment Then
                    If myReceiverNode.SelectSingleNode(node.Name) Is Nothing Then
                        newSetting = Config.configFile.CreateElement(node.Name)
                        Select Case node.Name
                            Case "ValidateDepartmentsORU"
                                ' The ORU and ADT variants take their value from the older
                                ' combined ValidateDepartments setting when it exists, and
                                ' otherwise from the template. The same applies to
                                ' AcceptedDepartments below.
                                newSetting.InnerText = NodeOrDefaultText(_receiverNode.SelectSingleNode("ValidateDepartments"), node)
                            Case "ValidateDepartmentsADT"
                                newSetting.InnerText = NodeOrDefaultText(_receiverNode.SelectSingleNode("ValidateDepartments"), node)
                            Case "AcceptedDepartmentsORU"
                                newSetting.InnerText = NodeOrDefaultText(_receiverNode.SelectSingleNode("AcceptedDepartments"), node)
                            Case "AcceptedDepartmentsADT"
                                newSetting.InnerText = NodeOrDefaultText(_receiverNode.SelectSingleNode("AcceptedDepartments"), node)
                            Case "IncludeFinalSegmentTerminator"
                                ' A newly added IncludeFinalSegmentTerminator is always written as
                                ' false, whatever value the template holds.
                                newSetting.InnerText = "false"

                            Case Else
                                newSetting.InnerText = node.InnerText

                        End Select

                        myReceiverNode.AppendChild(newSetting)
                        somethingchanged = True
                    End If
                End If

            Next

            ' Nodes to drop are collected first and removed afterwards, so ChildNodes is not
            ' changed while it is being enumerated.
            Dim removeNodes As New List(Of System.Xml.XmlNode)
            For Each node As System.Xml.XmlNode In myReceiverNode.ChildNodes
                If defaultReceiver.SelectSingleNode(node.Name) Is Nothing Then
                    removeNodes.Add(node)
                End If
            Next
            For Each node As System.Xml.XmlNode In removeNodes
                myReceiverNode.RemoveChild(node)
                somethingchanged = True
            Next

            Dim transmitterNodes As System.Xml.XmlNodeList = Me.configurationNode.SelectNodes("TransmitterConfig")

            ' Every transmitter node gets the same template treatment as the receiver, except for
            ' the department migrations, which apply only to the receiver.
            For Each transmitterNode As System.Xml.XmlNode In transmitterNodes
                For Each node As System.Xml.XmlNode In defaultTransmitter.ChildNodes
                    If node.NodeType <> Xml.XmlNodeType.Comment Then
                        If transmitterNode.SelectSingleNode(node.Name) Is Nothing Then
                            newSetting = Config.configFile.CreateElement(node.Name)
                            Select Case node.Name
                                Case "IncludeFinalSegmentTerminator"
                                    newSetting.InnerText = "false"

                                Case Else
                                    newSetting.InnerText = node.InnerText
                            End Select
                            transmitterNode.AppendChild(newSetting)
                            somethingchanged = True
                        End If
                    End If

                Next
            Next


            For Each transmitterNode As System.Xml.XmlNode In transmitterNodes
                ' The list is reused and cleared for each transmitter, so nodes are only removed
                ' from the parent they were collected under.
                removeNodes.Clear()
                For Each node As System.Xml.XmlNode In transmitterNode.ChildNodes
                    If defaultTransmitter.SelectSingleNode(node.Name) Is Nothing Then
                        removeNodes.Add(node)
                    End If
                Next
                For Each node As System.Xml.XmlNode In removeNodes
                    transmitterNode.RemoveChild(node)
                    somethingchanged = True
                Next
            Next


            If somethingchanged Then
                ' SaveConfigFile fills _errorMessage through its ByRef argument on failure, so the
                ' caller sees the reason through HasError.
                If Not Config.SaveConfigFile(_errorMessage) Then Return (False)
            End If

            Return (True)

        Catch ex As Exception
            _errorMessage = "An error occurred checking for new settings.  The error was: " & ex.ToString
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' The alternative node must not be Nothing when the primary is missing, since its InnerText is
    ''' read without a check.
    ''' </summary>
    Private Function NodeOrDefaultText(ByVal PrimaryNode As System.Xml.XmlNode, ByVal AlternativeNode As System.Xml.XmlNode) As String
        If PrimaryNode IsNot Nothing Then
            Return (PrimaryNode.InnerText)
        Else
            Return (AlternativeNode.InnerText)
        End If
    End Function


    ''' <summary>
    ''' Reconciles this hospital's rows in InterfaceOutboundRecipients with _transmitters by
    ''' transmitter GUID. For example, with transmitters A and B and rows for A and C, row A gets
    ''' A's recipient and data type, row C is deleted, and a row for B is inserted. All changes go
    ''' to the database in one adapter Update.
    ''' </summary>
    Public Function UpdateRecipientsTable() As Boolean
        Dim ado As New HL7ADO(_connectionString)
        Dim da As System.Data.Common.DbDataAdapter = Nothing
        Dim ds As New System.Data.DataSet()
        Dim sql As String = "SELECT * FROM InterfaceOutboundRecipients"
        sql &= " WHERE HospitalID = " & GenericADO.SQLStr(HospitalID)

        Try
            ' Returns False with an error message when the adapter cannot be created or filled.
            If ado.CreateDaAndFillDs(da, sql, GenericADO.DaCommands.dacNone, True, ds, "InterfaceOutboundRecipients") Then
                Dim tempTransmitters As New List(Of HL7Transmitter)
                Dim rowsToRemove As New List(Of DataRow)
                ' A working list is used so that removing matched transmitters never touches
                ' _transmitters; whatever remains afterwards has no row yet.
                For Each t As HL7Transmitter In Me.Transmitters
                    tempTransmitters.Add(t)
                Next
                For Each row As DataRow In ds.Tables(0).Rows
                    ' TransID must hold GUID text; a value that cannot be parsed throws and ends
                    ' in the Catch block with no changes written.
                    Dim t As HL7Transmitter = FindTransmitter(New Guid(GenericADO.DbStr(row("TransID"))))
                    If t Is Nothing Then
                        rowsToRemove.Add(row)
                    Else
                        tempTransmitters.Remove(t)
                        row("Recipient") = t.Recipient
                        row("DataType") = t.TransmissionType
                    End If
                Next
                'add new transmitter to datatable
                For Each t As HL7Transmitter In tempTransmitters
                    Dim row As DataRow
                    row = ds.Tables(0).NewRow
                    row("Recipient") = t.Recipient
                    row("DataType") = t.TransmissionType
                    row("HospitalID") = Me.HospitalID
                    row("TransID") = t.InterfaceGUID.ToString()
                    row("Active") = True
                    row("Condition") = "TRUE"
                    row("SendItems") = ""
                    ds.Tables(0).Rows.Add(row)
                Next
                'remove any transmitter that's been deleted from the config
                For Each r As DataRow In rowsToRemove
                    ' Rows are deleted only after the scan of the table has finished.
                    r.Delete()
                Next
                ' The adapter is called only when something was changed, inserted or deleted.
                If ds.HasChanges Then
                    da.Update(ds.Tables(0))
                End If
            Else
                _errorMessage = "Could not connect to database."
                Return False
            End If
            Return (True)
        Catch ex As Exception
            _errorMessage = "An error occurred when updating the recipients. The error was: " & ex.Message
        End Try

    End Function

    ''' <summary>
    ''' Always marks the hospital invalid and sets both the reason and the error message to the
    ''' short text. The console always gets the short text; the Windows event log gets the long text
    ''' when one is given, and the short text otherwise.
    ''' </summary>
    Private Sub SetToInvalidAndError(ByVal errorMessage As String, Optional ByVal errorToWriteToWindowsLog As String = "")
        _isValid = False
        _isValidReason = errorMessage
        _errorMessage = errorMessage
        If errorToWriteToWindowsLog = "" Then
            WriteToConsole(errorMessage)
            WriteToWindowsLog("Garvefen Interface", EventLogEntryType.Error, errorMessage)
        Else
            WriteToConsole(errorMessage)
            WriteToWindowsLog("Garvefen Interface", EventLogEntryType.Error, errorToWriteToWindowsLog)
        End If
    End Sub
    ''' <summary>
    ''' Reloads the config file from disk and returns the Hospital node whose HospitalID matches
    ''' this one, or Nothing. It throws when the file cannot be loaded. Every Hospital node must
    ''' have a HospitalID child, since its text is read without a check.
    ''' </summary>
    Public Function LoadHospitalNode() As System.Xml.XmlNode

        Dim errorMessage As String = ""
        If Not Config.LoadConfigFile(errorMessage) Then Throw New Exception(errorMessage)

        Dim hospitalNodes As System.Xml.XmlNodeList = Config.configFile.SelectNodes("/Config/Hospital")
        For Each hospital As System.Xml.XmlNode In hospitalNodes
            If hospital.SelectSingleNode("HospitalID").InnerText = Me.HospitalID Then
                Return (hospital)
            End If
        Next
        Return (Nothing)
    End Function
    Public Sub ReloadTransmitterNodes()
        'Reloads the transmitter nodes in case they've been added or removed from the configuration file, but
        '   only if the config file's hospital node for this hospital still exists
        Dim hospitalNode As System.Xml.XmlNode = LoadHospitalNode()
        If Not hospitalNode Is Nothing Then
            _transmitterNodes = hospitalNode.SelectNodes("TransmitterConfig")
        End If
    End Sub
    ''' <summary>
    ''' Searches only the cached _transmitterNodes, so call ReloadTransmitterNodes first to see
    ''' changes on disk. Nodes without a TransmitterID are skipped. The node text is compared as a
    ''' string with Guid.ToString, which is lowercase with hyphens, so the same GUID stored in
    ''' uppercase doesn't match.
    ''' </summary>
    Private Function FindTransmitterNode(ByVal ID As Guid) As System.Xml.XmlNode
        For Each node As System.Xml.XmlNode In _transmitterNodes
            Dim tid As System.Xml.XmlNode = node.SelectSingleNode("TransmitterID")
            If tid IsNot Nothing AndAlso tid.InnerText = ID.ToString Then
                Return (node)
            End If
        Next
        Return (Nothing)
    End Function
    ''' <summary>
    ''' Compares GUID values, so differences in letter case or format in the config text don't
    ''' matter here.
    ''' </summary>
    Public Function FindTransmitter(ByVal ID As Guid) As HL7Transmitter
        For Each transmitter As HL7Transmitter In _transmitters
            If transmitter.InterfaceGUID = ID Then
                Return (transmitter)
            End If
        Next
        Return (Nothing)
    End Function
    ''' <summary>
    ''' Rereads the transmitter nodes, then builds a new transmitter or reloads an existing one's
    ''' settings from its node; it does not start it. Returns False, leaving any existing
    ''' transmitter unchanged, when the node is no longer in the config.
    ''' </summary>
    Public Function ReloadTransmitter(ByVal ID As Guid) As Boolean
        WriteToConsole(Name.ToUpper & " Re-reading transmitter config")


        ReloadTransmitterNodes()

        Dim transmitterNode As System.Xml.XmlNode = FindTransmitterNode(ID)
        Dim transmitter As HL7Transmitter = FindTransmitter(ID)
        If transmitterNode Is Nothing Then
            WriteToConsole(Name.ToUpper & ": Could not find Transmitter with ID " & ID.ToString & " in Config")
            Return (False)
        Else
            If transmitter Is Nothing Then
                _transmitters.Add(New HL7Transmitter(transmitterNode, Me))
            Else
                transmitter.LoadSettings(transmitterNode)
            End If
            Return (True)
        End If

    End Function
    ''' <summary>
    ''' Refuses to start anything while the hospital is invalid. It rereads the transmitter nodes,
    ''' then for each node builds or reloads the transmitter, refreshes and repairs the maps, and
    ''' starts the transmitter on its own thread. A node whose TransmitterID is missing or is not a
    ''' GUID throws; the Catch block then returns False and the remaining transmitters are not
    ''' started.
    ''' </summary>
    Public Function StartAllTransmitters() As Boolean
        Try

            WriteToConsole(Name.ToUpper & ": Starting Transmitters")

            If Not IsValid Then Return (False)

            WriteToConsole(Name.ToUpper & " Re-reading Transmitter Config before starting")
            ReloadTransmitterNodes()

            For Each transmitterNode As System.Xml.XmlNode In _transmitterNodes

                Dim TIDNode As System.Xml.XmlNode = transmitterNode.SelectSingleNode("TransmitterID")
                Dim Tid As New Guid(TIDNode.InnerText)

                Dim transmitter As HL7Transmitter = FindTransmitter(Tid)
                If transmitterNode Is Nothing Then
                    WriteToConsole(Name.ToUpper & ": Could not find Transmitter with ID " & Tid.ToString & " in Config")
                    Return (False)
                End If

                If transmitter Is Nothing Then
                    transmitter = New HL7Transmitter(transmitterNode, Me)
                    _transmitters.Add(transmitter)
                Else
                    'reload settings
                    transmitter.LoadSettings(transmitterNode)
                End If

                ' Maps are reloaded and repaired before each transmitter starts, so this runs once
                ' per transmitter node.
                RefreshMapsAndRepair()

                If transmitter.StartInNewThread Then WriteToConsole(Name.ToUpper & ": Transmitter Started")
            Next
            Return (True)

        Catch ex As Exception
            _errorMessage = "An error occurred starting the transmitter.  The error was: " & ex.ToString()
            Return (False)
        End Try

    End Function
    ''' <summary>
    ''' Does the same as one pass of StartAllTransmitters for a single GUID. An invalid hospital
    ''' also writes a critical entry to the hospital's log naming the transmitter.
    ''' </summary>
    Public Function StartTransmitter(ByVal ID As Guid) As Boolean
        Try
            WriteToConsole(Name.ToUpper & ": Starting Transmitter")

            If Not IsValid Then
                Dim cl As New clsLogging(HospitalID)
                cl.WriteCriticalLogEntry("This hospital is not valid because of a network or database related issue.  Please stop and then restart the Windows Service from the main Interface Manager screen to reload this hospital.  If this problem persists, please contact Garvefen for support.", "Transmitter " & ID.ToString)
                Return (False)
            End If

            WriteToConsole(Name.ToUpper & " Re-reading Transmitter Config before starting")
            ReloadTransmitterNodes()

            Dim transmitterNode As System.Xml.XmlNode = FindTransmitterNode(ID)
            Dim transmitter As HL7Transmitter = FindTransmitter(ID)
            ' Returns False when the GUID is not among the config's transmitter nodes, even if a
            ' transmitter object with that GUID exists.
            If transmitterNode Is Nothing Then
                WriteToConsole(Name.ToUpper & ": Could not find Transmitter with ID " & ID.ToString & " in Config")
                Return (False)
            End If

            If transmitter Is Nothing Then
                transmitter = New HL7Transmitter(transmitterNode, Me)
                _transmitters.Add(transmitter)
            Else
                'reload settings
                transmitter.LoadSettings(transmitterNode)
            End If

            ' The maps are reloaded and repaired before the transmitter starts.
            RefreshMapsAndRepair()


            If transmitter.StartInNewThread Then WriteToConsole(Name.ToUpper & ": Transmitter Started")


            Return (True)

        Catch ex As Exception
            _errorMessage = "An error occurred starting the transmitter.  The error was: " & ex.ToString()
            Return (False)
        End Try
    End Function
    ''' <summary>
    ''' Refuses to start when the hospital is invalid or a receiver is already active. Otherwise it
    ''' rereads this hospital's ReceiverConfig from disk, builds a new receiver, refreshes the maps
    ''' and starts StartListening on a background thread. Returns True once the thread starts; the
    ''' listening itself runs on that thread.
    ''' </summary>
    Public Function StartReceiver() As Boolean
        Try
            _isStartingReceiver = True

            WriteToConsole(Name.ToUpper & ": Starting Receiver")

            If Not IsValid Then
                Dim cl As New clsLogging(HospitalID)
                cl.WriteCriticalLogEntry("This hospital is not valid because of a network or database related issue.  Please stop and then restart the Windows Service from the main Interface Manager screen to reload this hospital.  If this problem persists, please contact Garvefen for support.", "Receiver")
                Return (False)
            End If

            If Not _receiver Is Nothing AndAlso _receiver.Active Then
                'Can't start a receiver that's running on the same port or has the same receiver id!
                Return (False)
            End If


            Dim errorMessage As String = ""
            ' A config file that fails to load throws, which the outer Catch block turns into a
            ' False result.
            If Not Config.LoadConfigFile(errorMessage) Then Throw New Exception(errorMessage)
            Dim hospitalNodes As System.Xml.XmlNodeList = Config.configFile.SelectNodes("/Config/Hospital")
            For Each hospital As System.Xml.XmlNode In hospitalNodes
                If hospital.SelectSingleNode("HospitalID").InnerText = Me.HospitalID Then
                    WriteToConsole(Name.ToUpper & " Re-reading Receiver Config before starting")
                    _receiverNode = hospital.SelectSingleNode("ReceiverConfig")
                    ' When no node matches this hospital, the previous receiver is kept and
                    ' started again.
                    _receiver = New HL7Receiver(_receiverNode, Me)
                End If
            Next

            RefreshMapsAndRepair()

            ' AddressOf binds to the receiver object current at this moment, so a later
            ' replacement of _receiver doesn't affect this thread.
            receiverThread = New Thread(AddressOf Receiver.StartListening)
            receiverThread.Name = Me.Name & " Receiver"
            ' A background thread doesn't keep the process alive when the service stops.
            receiverThread.IsBackground = True
            Try
                receiverThread.Start()

                WriteToConsole(Name.ToUpper & ": Receiver Started")
            Catch innerException As System.Threading.ThreadAbortException
                WriteToConsole(receiverThread.Name & " Stopped")
            End Try

            Return (True)

        Catch ex As Exception
            _errorMessage = "An error occurred writing the message to the database.  The error was: " & ex.ToString()
            Return (False)
        Finally
            _isStartingReceiver = False
        End Try
    End Function
    ''' <summary>
    ''' The thread running RestartDailyExtractLoop; StartDailyExtract aborts any previous one before
    ''' creating a new one.
    ''' </summary>
    Private _dailyExtractThread As System.Threading.Thread
    ''' <summary>
    ''' The daily extract loop keeps running while this is True; StopDailyExtract clears it.
    ''' </summary>
    Private _dailyExtractActive As Boolean
    ''' <summary>
    ''' Does nothing when the hospital is invalid. The running flag is set before the thread starts,
    ''' so PurgeInterfaceLogLoop sees True on its first check.
    ''' </summary>
    Public Sub StartInterfaceLogPurge()
        Try
            If Not IsValid Then
                Exit Sub
            End If

            WriteToConsole(Name.ToUpper & ": Starting Application Interface Log Purge")
            InterfaceLogPurgeRunning = True
            interfaceLogPurgeThread = New Thread(AddressOf PurgeInterfaceLogLoop)
            interfaceLogPurgeThread.Name = Me.Name & " Interface Log Purge"
            interfaceLogPurgeThread.IsBackground = True
            Try
                interfaceLogPurgeThread.Start()

                WriteToConsole(Name.ToUpper & ": Interface Log Purge Started")
            Catch innerException As System.Threading.ThreadAbortException
                WriteToConsole(interfaceLogPurgeThread.Name & " Stopped")
            End Try
        Catch ex As Exception
            _errorMessage = "An error occurred starting the interface log purge.  The error was: " & ex.ToString()
        End Try
    End Sub
    ''' <summary>
    ''' Stops the receiver's interface, then aborts its thread. If no receiver thread was ever
    ''' started, the null reference is caught and recorded in _errorMessage.
    ''' </summary>
    Public Function StopReceiver() As Boolean
        Try
            _receiver.StopInterface()
            Try
                receiverThread.Abort()
            Catch innerException As Threading.ThreadAbortException
            End Try
        Catch ex As Exception
            _errorMessage = "An error occurred stopping the receiver.  The error was: " & ex.ToString()
            Return (False)
        End Try
    End Function
    Public Sub StopInterfaceLogPurge()
        Try
            ' The flag is cleared first, so the loop exits at its next check even if the abort
            ' lands between iterations.
            InterfaceLogPurgeRunning = False
            Try
                interfaceLogPurgeThread.Abort()
            Catch innerException As System.Threading.ThreadAbortException
            End Try
        Catch ex As Exception
            _errorMessage = "An error occurred stopping the interface log purge thread.  The error was: " & ex.ToString()
        End Try
    End Sub
    ''' <summary>
    ''' Stops each transmitter in turn; the first exception ends the loop, and the remaining
    ''' transmitters stay running.
    ''' </summary>
    Public Function StopAllTransmitters() As Boolean
        Try

            For Each t As HL7Transmitter In _transmitters
                t.StopInterface()
            Next

        Catch ex As Exception
            _errorMessage = "An error occurred stopping the transmitters.  The error was: " & ex.ToString()
            Return (False)
        End Try


    End Function
    Public Function StopTransmitter(ByVal ID As Guid) As Boolean
        Try
            Dim transmitter As HL7Transmitter = FindTransmitter(ID)
            If Not transmitter Is Nothing Then transmitter.StopInterface()

        Catch ex As Exception
            _errorMessage = "An error occurred stopping the transmitter.  The error was: " & ex.ToString()
            Return (False)
        End Try
    End Function
    ''' <summary>
    ''' Each method called here catches its own exceptions, so a failure in one step doesn't stop
    ''' the later ones.
    ''' </summary>
    Public Sub StopAll()
        StopReceiver()
        StopAllTransmitters()
        StopInterfaceLogPurge()
        StopRestartWatcher()
        StopDailyExtract()
    End Sub
    Private _restartWatcherThread As System.Threading.Thread
    Private _restartWatcherActive As Boolean

    ''' <summary>
    ''' Any existing watcher thread is aborted first, so each hospital has at most one watcher. The
    ''' active flag is set before Start, so the loop runs on its first check.
    ''' </summary>
    Public Function StartRestartWatcher() As Boolean
        If Not _restartWatcherThread Is Nothing Then _restartWatcherThread.Abort()
        WriteToConsole(Name.ToUpper & ": Restart Watcher started")
        _restartWatcherThread = New System.Threading.Thread(
            Sub()
                RestartWatcherLoop()
            End Sub)
        _restartWatcherThread.Name = "Restart Watcher"
        _restartWatcherThread.IsBackground = True
        _restartWatcherActive = True
        Try
            _restartWatcherThread.Start()
        Catch innerException As System.Threading.ThreadAbortException
            WriteToConsole(_restartWatcherThread.Name & " Stopped")
            Return False
        End Try
        Return True
    End Function

    Public Sub StopRestartWatcher()
        Try
            ' Clearing the flag ends the loop at its next check even if the abort does not take
            ' effect.
            _restartWatcherActive = False
            WriteToConsole(Name.ToUpper & ": Stopping Restart Watcher")
            Try
                _restartWatcherThread.Abort()
            Catch innerException As System.Threading.ThreadAbortException
                'do nothing
            End Try
            ' The field is cleared so that a later StartRestartWatcher doesn't abort a finished
            ' thread.
            _restartWatcherThread = Nothing
        Catch ex As Exception
            _errorMessage = "An error occurred stopping the restart watcher thread.  The error was: " & ex.ToString()
        End Try
    End Sub

    ''' <summary>
    ''' Every 5 seconds reads InterfaceStatus and restarts each interface whose NeedsReset flag is
    ''' set: the row "Receiver" maps to the receiver, and "Transmitter - " plus DisplayName maps to
    ''' that transmitter. The flag is cleared after each row. On the first pass an interface whose
    ''' AutoStart is True is not restarted, but its flag is still cleared. For example, a flagged
    ''' Receiver row with AutoStart True at startup is only cleared, while the same row seen on a
    ''' later pass stops the receiver and starts it again.
    ''' </summary>
    Public Function RestartWatcherLoop() As Boolean
        Try
            Dim cl As New clsLogging(HospitalID)
            cl.LoggingLevel = Logging.Full
            Dim ih As New InteropHelpers

            ' In NNM mode the watcher ends at once and returns False; the daily extract loop runs
            ' only in that mode.
            If HL7ADO.IsNNM Then Return False

            Dim firstTime As Boolean = True

            Do While _restartWatcherActive

                Try
                    Dim ado As New HL7ADO(ConnectionString)
                    ' A failed connection logs a critical entry and retries after 60 seconds
                    ' without leaving the loop.
                    If ado.TestConnection() = False Then
                        _errorMessage = "Restart watcher could not start because a database connection could not be established.  Please check the database connection for this hospital"
                        cl.WriteCriticalLogEntry(_errorMessage)
                        Threading.Thread.Sleep(60000)
                    Else

                        Dim da As Common.DbDataAdapter = Nothing
                        Dim ds As New DataSet
                        Dim sql As String = "SELECT * FROM InterfaceStatus"
                        ado.CreateDaAndFillDs(da, sql, GenericADO.DaCommands.dacNone, True, ds, "InterfaceStatus")
                        Dim t As DataTable = ds.Tables("InterfaceStatus")

                        ' Without the NeedsReset column the watcher stops for good and clears its
                        ' flag; it has to be started again.
                        If Not t.Columns.Contains("NeedsReset") Then
                            _restartWatcherActive = False
                            _errorMessage = "Restart watcher could not start because the table does not have the NeedsReset column."
                            cl.WriteCriticalLogEntry(_errorMessage)
                            Return (False)
                        End If

                        For Each r As DataRow In t.Rows

                            If GenericADO.DbBool(r("NeedsReset")) Then

                                Dim thisHL7Interface As String = GenericADO.DbStr(r("HL7Interface"))
                                cl.WriteLogEntry(4, "Restart Watcher attempting to restart " & thisHL7Interface & " because user requested restart from application.")

                                If thisHL7Interface = "Receiver" Then
                                    'restart receiver:  
                                    If firstTime = False OrElse Receiver.AutoStart = False Then
                                        WriteToConsole("**** Attempting to restart reciever")
                                        StopReceiver()
                                        System.Threading.Thread.Sleep(5000)
                                        StartReceiver()
                                        System.Threading.Thread.Sleep(5000)
                                    End If
                                Else
                                    For Each t2 In _transmitters
                                        If thisHL7Interface = "Transmitter - " & t2.DisplayName Then

                                            If firstTime = True AndAlso t2.AutoStart = True Then
                                                Exit For
                                            End If

                                            ' The GUID is captured before stopping, so the same
                                            ' transmitter is started again by ID, rereading its
                                            ' config.
                                            Dim tID As Guid = t2.InterfaceGUID
                                            WriteToConsole("**** Attempting to restart transmitter")
                                            StopTransmitter(tID)
                                            System.Threading.Thread.Sleep(5000)
                                            StartTransmitter(tID)
                                            System.Threading.Thread.Sleep(5000)
                                            Exit For
                                        End If
                                    Next
                                End If

                                'Reset the InterfaceStatus.NeedsReset flag
                                ado.ExecNonQuery("UPDATE InterfaceStatus SET NeedsReset = 0 WHERE HL7Interface = " & GenericADO.SQLStr(thisHL7Interface), Nothing)
                            End If

                        Next

                        ' The first pass is over once every row has been seen, so from now on
                        ' every flagged interface is restarted.
                        firstTime = False
                        Threading.Thread.Sleep(5000)
                    End If

                Catch ex As Threading.ThreadAbortException
                    ' An abort ends the loop normally; any other exception is logged and ends the
                    ' watcher with False, and it is not restarted.
                    Return (True)
                Catch ex As Exception
                    _errorMessage = "An error occurred in the restart feature.  The error was: " & ex.ToString()
                    cl.WriteCriticalLogEntry(_errorMessage)
                    Return (False)
                End Try

            Loop
        Catch InnerEX As System.Threading.ThreadAbortException
            Return (True)
        End Try
        Return (True)
    End Function

    ''' <summary>
    ''' Any existing extract thread is aborted first, so each hospital has at most one. The active
    ''' flag is set before Start, so the loop runs on its first check.
    ''' </summary>
    Public Function StartDailyExtract() As Boolean
        If Not _dailyExtractThread Is Nothing Then _dailyExtractThread.Abort()
        WriteToConsole(Name.ToUpper & ": Daily Extract started")

        _dailyExtractThread = New System.Threading.Thread(AddressOf RestartDailyExtractLoop)
        _dailyExtractThread.Name = "Daily Extract"
        _dailyExtractThread.IsBackground = True
        _dailyExtractActive = True
        Try
            _dailyExtractThread.Start()
        Catch innerException As System.Threading.ThreadAbortException
            WriteToConsole(_dailyExtractThread.Name & " Stopped")
            Return False
        End Try
        Return True
    End Function
    Public Sub StopDailyExtract()
        Try
            ' Clearing the flag ends the loop at its next check even if the abort does not take
            ' effect.
            _dailyExtractActive = False
            WriteToConsole(Name.ToUpper & ": Stopping Daily Extract")
            Try
                _dailyExtractThread.Abort()
            Catch innerException As System.Threading.ThreadAbortException
                'do nothing
            End Try
            _dailyExtractThread = Nothing
        Catch ex As Exception
            _errorMessage = "An error occurred stopping the restart watcher thread.  The error was: " & ex.ToString()
        End Try
    End Sub

    ''' <summary>
    ''' Runs only in NNM mode. Each pass checks the connection, retrying after 5 minutes, and on the
    ''' first pass waits for the DailyExtractLog table. It then trims that log, rereads the extract
    ''' settings and, once the configured time of day has passed, exports the previous server day
    ''' whenever the last recorded run is older than that day. Passes are one minute apart. Any
    ''' exception other than an abort is written to the Windows event log and ends the thread.
    ''' </summary>
    Public Sub RestartDailyExtractLoop()
        Try
            Dim firstTime As Boolean = True
            Dim enabled As Boolean = False
            Dim lastRunDate As DateTime = DateTime.MinValue
            Dim timeStarted As String = "00:01"
            Dim sqlInstance As String = ""
            Dim sqlDatabase As String = ""
            Dim sqlUser As String = ""
            Dim sqlPassword As String = ""
            Dim sqlTableName As String = ""
            Dim sqlDateColumnName As String = ""
            Dim xmlColumnName As String = ""
            Dim siteOrgID As String = ""
            Dim ado As New HL7ADO(ConnectionString)
            Dim cl As New clsLogging(HospitalID)
            cl.LoggingLevel = Logging.Full

            If HL7ADO.IsNNM = False Then Exit Sub

            Do While _dailyExtractActive

                Try
                    If Not ado.TestConnection() Then
                        _errorMessage = "Daily Extract could not start because a database connection could not be established.  Please check the database connection for this hospital. Will retry again in 5 minutes."
                        cl.WriteWindowsEvent(_errorMessage)
                        Threading.Thread.Sleep(300000)
                        Continue Do
                    Else
                        If firstTime Then
                            ' Until the log table exists, the loop waits a minute and checks
                            ' again; after the first success the check is skipped.
                            If Not ado.TableExist("DailyExtractLog") Then
                                System.Threading.Thread.Sleep(60000)
                                Continue Do
                            Else
                                firstTime = False
                            End If
                        End If
                        ' Keeps roughly the newest thousand log entries. For example, with a
                        ' highest EntryID of 5000, IDs below 4000 are deleted. On an empty table
                        ' the subquery gives -1000, so nothing is deleted.
                        ado.ExecNonQuery("DELETE FROM DailyExtractLog WHERE EntryID < (SELECT ISNULL(MAX(EntryID), 0) - 1000 from DailyExtractLog)", Nothing)

                        ' All settings are reset before they are reread, so a setting removed from
                        ' the table falls back to its default instead of keeping the last value
                        ' read. siteOrgID is not reset and keeps its last value.
                        enabled = False
                        lastRunDate = DateTime.MinValue

                        timeStarted = "00:01"
                        sqlInstance = ""
                        sqlDatabase = ""
                        sqlUser = ""
                        sqlPassword = ""
                        sqlTableName = ""
                        sqlDateColumnName = ""
                        xmlColumnName = ""

                        Dim isoSettings As isoCollection(Of isoListItem) = ado.GetInterfaceSettings
                        ' A settings read error is logged and cleared on the adapter, and the loop
                        ' retries after 5 minutes.
                        If ado.HasError Then
                            _errorMessage = System.Threading.Thread.CurrentThread.Name & ": " & ado.ErrorMessage
                            cl.WriteCriticalLogEntry(_errorMessage)
                            ado.ClearError()
                            Threading.Thread.Sleep(300000)
                            Continue Do
                        End If
                        If Not isoSettings Is Nothing Then
                            For Each isoSetting As isoListItem In isoSettings
                                Select Case isoSetting.Value
                                    Case "DailyExtractEnabled"
                                        ' Convert.ToBoolean accepts only "True" or "False" text,
                                        ' in any letter case; any other text throws and ends the
                                        ' thread through the outer Catch block.
                                        enabled = Convert.ToBoolean(isoSetting.Text)
                                    Case "DailyExtractLastDay"
                                        ' Convert.ToDateTime throws on text it cannot parse, which
                                        ' also ends the thread.
                                        lastRunDate = Convert.ToDateTime(isoSetting.Text)
                                    Case "DailyExtractRunTime"
                                        timeStarted = isoSetting.Text
                                    Case "DailyExtractSQLInstance"
                                        sqlInstance = isoSetting.Text
                                    Case "DailyExtractSQLDatabase"
                                        sqlDatabase = isoSetting.Text
                                    Case "DailyExtractSQLUser"
                                        sqlUser = isoSetting.Text
                                    Case "DailyExtractSQLPassword"
                                        sqlPassword = isoSetting.Text
                                    Case "DailyExtractSQLTableName"
                                        sqlTableName = isoSetting.Text
                                    Case "DailyExtractSQLDateColumnName"
                                        sqlDateColumnName = isoSetting.Text
                                    Case "DailyExtractXMLColumnName"
                                        xmlColumnName = isoSetting.Text
                                    Case "SiteOrgID"
                                        siteOrgID = isoSetting.Text
                                    Case Else
                                End Select
                            Next
                        End If

                        ' When the extract is disabled, the loop sleeps a minute and rereads the
                        ' settings.
                        If Not enabled Then
                            System.Threading.Thread.Sleep(60000)
                            Continue Do
                        End If

                        ' A run time that is not a valid time falls back to one minute past
                        ' midnight.
                        If Not IsDate(timeStarted) Then
                            timeStarted = "00:01"
                        End If

                        ' Instance, database, user, password and table name are required; the date
                        ' and XML column names are not checked here.
                        If sqlInstance = "" OrElse sqlDatabase = "" OrElse sqlUser = "" OrElse sqlPassword = "" OrElse sqlTableName = "" Then
                            System.Threading.Thread.Sleep(60000)
                            Continue Do
                        End If

                        ' The database server's clock decides the day. For example, at 00:30 on
                        ' day D the run date is D-1. With the last run on D-2 and a run time of
                        ' 00:01, the export runs, and DailyExtractForDate records D-1, so later
                        ' passes skip until day D+1.
                        Dim sqlServerDateTime As DateTime = GenericADO.SQLServerDateTime(ado.Connection)
                        Dim runDate As Date = sqlServerDateTime.Date.AddDays(-1)
                        If lastRunDate.Date < runDate Then
                            'then waiting on the day to start
                            Dim startTime As TimeSpan = CDate(timeStarted).TimeOfDay
                            ' Before the configured time of day nothing is exported; the loop
                            ' waits a minute and checks again.
                            If sqlServerDateTime.TimeOfDay < startTime Then
                                System.Threading.Thread.Sleep(60000)
                                Continue Do 'only start capping this after the hours in which the interface is intended to be up
                            End If

                            ' Login to the NNM database using the same system user that we use for nneventdriven

                            ICLADO.CnCreateAndOpen(ado.ConnectionString, True, "")
                            ' The current user is set here, before the infant records are loaded
                            ' in DailyExtractForDate.
                            NNM.NNMGlobals.CurrentUser = NNM.NNMUser.LoadGarvefen()

                            'We want to purge data over 7 days old. Since the application interface watcher doesn't remove data until both DeletedDate and PurgeDate are 1-30-30 on the source table, that data is removed here.
                            If ICLADO.TableExist(sqlTableName, True) Then
                                ' Removes rows whose date column is at least seven days older than
                                ' the server time from the table named by the table-name setting
                                ' in the application database, when that table exists there.
                                ICLADO.ExecNonQuery("DELETE FROM " & sqlTableName & " WHERE " & sqlDateColumnName & " <= " & GenericADO.SQLDate(sqlServerDateTime.AddDays(-7), True))
                            End If

                            ' The export database connection is built from the separate SQL
                            ' settings, with a 60-second timeout.
                            Dim connectionString As String = GenericADO.BuildConnectionStringSQL(sqlInstance, sqlDatabase, sqlUser, sqlPassword, 60, "DBMSSOCN", False)
                            DailyExtractForDate(siteOrgID, runDate, connectionString, sqlTableName, sqlDateColumnName, xmlColumnName)
                        End If
                        System.Threading.Thread.Sleep(60000)
                    End If

                Catch ex As Threading.ThreadAbortException
                    ' An abort ends the thread quietly; any other exception is logged to the
                    ' Windows event log and also ends it.
                    Exit Sub
                Catch ex As Exception
                    _errorMessage = "An error occurred in the daily extract.  The error was: " & ex.ToString()
                    cl.WriteWindowsEvent(_errorMessage)
                    Exit Sub
                End Try

            Loop
        Catch InnerEx As System.Threading.ThreadAbortException
        End Try
    End Sub

    ''' <summary>
    ''' Adds one row to DailyExtractLog stamped by the database function dbo.ISOGetDate on the given
    ''' connection.
    ''' </summary>
    Private Sub DailyExtractLogWrite(cn As IDbConnection, message As String)
        Dim sql As String = "INSERT INTO [DailyExtractLog] ([EntryDateTime] ,[EntryText]) VALUES (dbo.ISOGetDate(), " & GenericADO.SQLStr(message, 4000) & ")"
        GenericADO.ExecNonQuery(cn, sql)
    End Sub

    ''' <summary>
    ''' Exports flowsheet data for one day for every infant of the org whose department stay began
    ''' by midnight starting runDate and had not ended before the next midnight. For example, a stay
    ''' starting at 08:00 on runDate is left out. Each patient's flowsheet XML is joined with line
    ''' breaks and wrapped in one document, written to the export table, logged, and then
    ''' DailyExtractLastDay is updated, or inserted when no row exists.
    ''' </summary>
    Private Sub DailyExtractForDate(orgID As String, runDate As Date, connectionString As String, tableName As String, dateColName As String, xmlColName As String)
        Dim dt As New DataTable
        ICLADO.CreateAndFillDt("Select ListInfantDepartmentstays.PatientID, ListInfantDepartmentstays.AdmitID, DeptName, AdmitDate, " &
                "AdmitTime FROM ListInfantDepartmentstays" &
                " WHERE  ListInfantDepartmentstays.OrgID = " & GenericADO.SQLStr(orgID) &
                " AND DateStarted + timeStarted <= " & GenericADO.SQLDateTime(runDate, True) &
                " AND (DateEnded is null or DateEnded + TimeEnded >= " & GenericADO.SQLDateTime(runDate.AddDays(1), True) & ")", dt)

        Dim patients As String = ""
        For Each dr As DataRow In dt.Rows
            ' Patient IDs are accumulated with a comma separator and later split on commas with
            ' empty entries dropped.
            patients = CCM(patients, GenericADO.DbInt(dr("PatientID")).ToString, ",")
        Next

        Dim dtTabDefinitions As DataTable = Nothing
        Dim dictionaryGridDefinitions As New Dictionary(Of String, DataTable)
        ' Tab and grid definitions are loaded once and shared by every patient's flowsheet.
        LoadTabAndDefinitions(dtTabDefinitions, dictionaryGridDefinitions)

        Dim patientData As String = ""
        For Each patientID As String In patients.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)

            Dim thisNNMInfant As New Garvefen.NNM.NNMInfant(orgID, patientID, "dataextract")

            ' The export uses the infant's last admission.
            thisNNMInfant.ActiveAdmission = thisNNMInfant.LastAdmission

            ' The window runs from runDate 00:00 to 23:59.
            Dim flx As New NNM.FlowsheetXMLExport(thisNNMInfant, runDate.Date, runDate.Date.AddDays(1).AddMinutes(-1))

            Dim patientFlowsheetData As String = flx.Format_Flowsheet(dtTabDefinitions, dictionaryGridDefinitions)
            patientData = CCM(patientData, patientFlowsheetData, vbCrLf)

            ' Each infant is cleaned up before the next is loaded.
            thisNNMInfant.CleanUp()
            thisNNMInfant = Nothing
        Next

        Dim exportData As String = Me.ProduceFinalXMLDocument(patientData)
        ' Write to data file
        Try
            WriteExportToDB(exportData, runDate, connectionString, tableName, dateColName, xmlColName)
            DailyExtractLogWrite(ICLADO.GetConnection, "Daily Extract complete for " & patients.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries).Count & " patients for " & runDate.ToStrISODateFmt)
            Dim rows As Integer = -1
            ' The update's affected row count comes back through rows; fewer than 1 means the
            ' setting row is missing and is inserted below.
            GenericADO.ExecNonQuery(ICLADO.GetConnection, Nothing, "UPDATE InterfaceSettings SET OptionValue = " & GenericADO.SQLStr(runDate.ToStrISODateFmt) &
                                    " WHERE optionField = 'DailyExtractLastDay'", False, rows, "Updating InterfaceSettings for DailyExtarct")

            If rows < 1 Then
                ICLADO.ExecNonQuery("INSERT INTO InterfaceSettings ([OptionField] ,[OptionValue]) VALUES ('DailyExtractLastDay', " & GenericADO.SQLStr(runDate.ToStrISODateFmt) & ")", "Inserting into InterfaceSettings For DailyExtarct")
            End If

        Catch ex As Exception
            DailyExtractLogWrite(ICLADO.GetConnection, "An error occurred writing the Daily Extract for " & runDate.ToStrISODateFmt & "   This should not have happened.  Please contact Garvefen Technical Support and report this error." & vbCrLf &
                                  "The error was: " & ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the whole file content with the XML text.
    ''' </summary>
    Private Sub WriteExportFile(xmlData As String, filePath As String)
        System.IO.File.WriteAllText(filePath, xmlData)
    End Sub
    ''' <summary>
    ''' Opens its own connection to the export database, inserts one row holding the run date and
    ''' the XML, and closes the connection. A connection string containing "jet" gets the non-SQL
    ''' Server date literal. Failures are written to DailyExtractLog rather than thrown.
    ''' </summary>
    Private Sub WriteExportToDB(xmlData As String, runDate As Date, connectionString As String, tableName As String, dateColName As String, dataColName As String)
        Dim sql As String = "INSERT INTO " & tableName & " (" & dateColName & ", " & dataColName & ") VALUES (" & GenericADO.SQLDateTime(runDate, Not connectionString.ToLower.Contains("jet")) & ", " & GenericADO.SQLStr(xmlData) & ")"
        Try
            Dim cn As IDbConnection = Nothing
            If GenericADO.CnCreateAndOpen(cn, connectionString, Not connectionString.ToLower.Contains("jet"), Nothing) Then
                GenericADO.ExecNonQuery(cn, sql, "HL7Hospital.WriteExportToDB")
                GenericADO.CnCloseAndDispose(cn)
            Else
                DailyExtractLogWrite(ICLADO.GetConnection, "An error occurred writing the Daily Extract for " & runDate.ToStrISODateFmt & "   This should not have happened.  Please contact Garvefen Technical Support and report this error." & vbCrLf &
                                     "The connection could not be established to the EXPORT database.")
            End If
        Catch ex As Exception
            DailyExtractLogWrite(ICLADO.GetConnection, "An error occurred writing the Daily Extract for " & runDate.ToStrISODateFmt & "   This should not have happened.  Please contact Garvefen Technical Support and report this error." & vbCrLf &
                                      "The error was: " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the patient fragments in a PatientData root inside a standalone XML declaration.
    ''' WriteRaw inserts the fragments unescaped, so they become child elements of the root, with a
    ''' line break before and after them.
    ''' </summary>
    Private Function ProduceFinalXMLDocument(PatientDataXMLText As String) As String
        Dim sw = New Garvefen.NNM.UTF8StringWriter()
        Dim w = New Xml.XmlTextWriter(sw)
        w.WriteStartDocument(True)
        w.WriteStartElement("PatientData")
        w.WriteRaw(vbCrLf & PatientDataXMLText & vbCrLf)
        w.WriteEndElement()
        w.WriteEndDocument()
        w.Close()
        Return sw.ToString
    End Function

    ''' <summary>
    ''' Fills the active, printable tab definitions in sort order, and for each tab loads the column
    ''' definitions of its PrimaryTable grid, keyed by grid name. The NrsIVs and NrsWounds grids are
    ''' always added as well. Dictionary.Add throws on a repeated key, so two tabs with the same
    ''' PrimaryTable, or a tab whose PrimaryTable is one of the two fixed grids, makes this method
    ''' throw.
    ''' </summary>
    Private Sub LoadTabAndDefinitions(ByRef dtTabDefinitions As DataTable, ByRef gridDefs As Dictionary(Of String, DataTable))
        dtTabDefinitions = Nothing
        gridDefs = New Dictionary(Of String, DataTable)
        ICLADO.CreateAndFillDt("Select * from TabDefinitions WHERE IncludeOnPrint = 1 AND CurrentlyActive = 1 " &
                               " Order by SortOrder ", dtTabDefinitions)

        For Each dr As DataRow In dtTabDefinitions.Rows
            Dim gridName As String = GenericADO.DbStr(dr("PrimaryTable"))
            Dim sql As String = "Select GridColumnDefinitions.*, NNMColumnDescriptions.*" &
                                             " from " &
                                             " GridColumnDefinitions " &
                                             " left outer join NNMColumnDescriptions on " &
                                             " GridColumnDefinitions.DBTableName = NNMColumnDescriptions.NNMTableName " &
                                             " and GridColumnDefinitions.DBColumnName = NNMColumnDescriptions.NNMColumnName " &
                                             " left join GridSplitDefinitions ON GridColumnDefinitions.SplitID = GridSplitDefinitions.SplitID " &
                                             " where GridColumnDefinitions.GridTable = " & GenericADO.SQLStr(gridName) &
                                             " order by GridSplitDefinitions.sortorder, GridColumnDefinitions.SortOrder"
            Dim dt As DataTable = Nothing
            ICLADO.CreateAndFillDt(sql, dt)
            gridDefs.Add(gridName, dt)
        Next

        For Each gridName As String In {"NrsIVs", "NrsWounds"}
            Dim sql As String = "Select GridColumnDefinitions.*, NNMColumnDescriptions.*" &
                                             " from " &
                                             " GridColumnDefinitions " &
                                             " left outer join NNMColumnDescriptions on " &
                                             " GridColumnDefinitions.DBTableName = NNMColumnDescriptions.NNMTableName " &
                                             " and GridColumnDefinitions.DBColumnName = NNMColumnDescriptions.NNMColumnName " &
                                             " left join GridSplitDefinitions ON GridColumnDefinitions.SplitID = GridSplitDefinitions.SplitID " &
                                             " where GridColumnDefinitions.GridTable = " & GenericADO.SQLStr(gridName) &
                                             " order by GridSplitDefinitions.sortorder, GridColumnDefinitions.SortOrder"
            Dim dt As DataTable = Nothing
            ICLADO.CreateAndFillDt(sql, dt)
            gridDefs.Add(gridName, dt)
        Next


    End Sub

    ''' <summary>
    ''' Adds this hospital as a new Hospital node in Config.configFile and saves the file. It
    ''' refuses a name that matches an existing hospital, ignoring letter case. The receiver
    ''' settings are copied from the template with a new ReceiverID and ApplicationName set to
    ''' ClientName; no transmitters are added. After a successful save, the cached config, receiver
    ''' and transmitter nodes point at the new node.
    ''' </summary>
    Public Function AddToConfig() As Boolean
        Try
            Dim hospitals As System.Xml.XmlNodeList = Config.configFile.SelectNodes("/Config/Hospital")
            For Each h As System.Xml.XmlNode In hospitals
                ' Every existing Hospital node must have a Name child, since its text is read
                ' without a check.
                If h.SelectSingleNode("Name").InnerText.ToLower = Me.Name.ToLower Then
                    Throw New DuplicateNameException("This hospital already exists.  Each hospital must have a distinct name.")
                End If
            Next
            Dim newNode As System.Xml.XmlElement
            Dim newsubnode As System.Xml.XmlElement
            newNode = Config.configFile.CreateElement("Hospital")

            newsubnode = Config.configFile.CreateElement("Name")
            newsubnode.InnerText = Me.Name
            newNode.AppendChild(newsubnode)
            newsubnode = Config.configFile.CreateElement("LicenseKey")
            newsubnode.InnerText = Me.LicenseKey
            newNode.AppendChild(newsubnode)
            newsubnode = Config.configFile.CreateElement("DailyDataLicenseKey")
            newsubnode.InnerText = Me.DailyDataLicenseKey
            newNode.AppendChild(newsubnode)
            newsubnode = Config.configFile.CreateElement("billingLicenseKey")
            newsubnode.InnerText = Me.BillingLicenseKey
            newNode.AppendChild(newsubnode)
            newsubnode = Config.configFile.CreateElement("ConnectionString")
            ' From here on, the ConnectionString property holds the encrypted form that is written
            ' to the file.
            Me.ConnectionString = clsHL7Security.EncryptConnectionString(Me.ConnectionString)
            newsubnode.InnerText = Me.ConnectionString
            newNode.AppendChild(newsubnode)
            newsubnode = Config.configFile.CreateElement("HospitalID")
            newsubnode.InnerText = Me.HospitalID
            newNode.AppendChild(newsubnode)

            'Receiver
            Dim defaultConfigFile As System.Xml.XmlDocument = If(IsNNM, DefaultConfig.NNM_DefaultConfig(), DefaultConfig.NeoData_DefaultConfig)
            Dim defaultReceiver As System.Xml.XmlNode = defaultConfigFile.SelectSingleNode("/Config/DefaultReceiverConfig")

            Dim newReceiver As System.Xml.XmlElement
            Dim newReceiverSub As System.Xml.XmlElement

            newReceiver = Config.configFile.CreateElement("ReceiverConfig")
            For Each node As System.Xml.XmlNode In defaultReceiver.ChildNodes
                If node.NodeType <> Xml.XmlNodeType.Comment Then
                    newReceiverSub = Config.configFile.CreateElement(node.Name)
                    newReceiverSub.InnerText = node.InnerText

                    Select Case newReceiverSub.Name
                        Case "ReceiverID"
                            ' Each new receiver gets its own GUID rather than the template's
                            ' value.
                            newReceiverSub.InnerText = System.Guid.NewGuid().ToString()
                        Case "ApplicationName"
                            newReceiverSub.InnerText = Me.ClientName
                        Case Else
                    End Select
                    newReceiver.AppendChild(newReceiverSub)

                End If
            Next

            newNode.AppendChild(newReceiver)

            Dim ha As System.Xml.XmlNode = Config.configFile.SelectSingleNode("/Config")
            ha.AppendChild(newNode)
            If Not Config.SaveConfigFile(_errorMessage) Then Return (False)

            _receiverNode = newReceiver

            configurationNode = newNode
            _transmitterNodes = configurationNode.SelectNodes("TransmitterConfig")

            Return (True)
        Catch ex As Exception
            _errorMessage = "An Error occurred adding the hospital To the config file.  The Error was: " & ex.ToString()
            Return (False)
        End Try
    End Function
    ''' <summary>
    ''' Builds a TransmitterConfig node from the template with a new TransmitterID, appends it to
    ''' this hospital's node and refreshes the cached transmitter nodes. It neither saves the file
    ''' nor builds a transmitter object; the caller has to do both.
    ''' </summary>
    Public Function AddTransmitterToConfig() As System.Xml.XmlNode
        'This method assumes the hospital node already exists
        Dim DefaultConfigfile As System.Xml.XmlDocument = If(IsNNM, DefaultConfig.NNM_DefaultConfig(), DefaultConfig.NeoData_DefaultConfig)

        Dim transmitterNode As System.Xml.XmlElement
        Dim transmitterSubNode As System.Xml.XmlElement
        Dim defaultTransmitter As System.Xml.XmlNode = DefaultConfigfile.SelectSingleNode("/Config/DefaultTransmitterConfig")
        transmitterNode = Config.configFile.CreateElement("TransmitterConfig")

        For Each node As System.Xml.XmlNode In defaultTransmitter.ChildNodes
            If node.NodeType <> Xml.XmlNodeType.Comment Then
                transmitterSubNode = Config.configFile.CreateElement(node.Name)
                transmitterSubNode.InnerText = node.InnerText

                Select Case transmitterSubNode.Name
                    Case "TransmitterID"
                        transmitterSubNode.InnerText = System.Guid.NewGuid().ToString()
                    Case Else
                End Select

                transmitterNode.AppendChild(transmitterSubNode)
            End If
        Next

        configurationNode.AppendChild(transmitterNode)
        _transmitterNodes = configurationNode.SelectNodes("TransmitterConfig")

        Return transmitterNode
    End Function
    ''' <summary>
    ''' Finds this hospital's node by HospitalID and writes the name, license keys and encrypted
    ''' connection string into it, then saves. It throws, and so returns False, when another
    ''' hospital has the same name ignoring case or this hospital's node is missing. Name,
    ''' LicenseKey and ConnectionString nodes must already exist; the optional key nodes are created
    ''' when absent.
    ''' </summary>
    Public Function Update() As Boolean
        Try
            Dim hospital As System.Xml.XmlNode = Nothing
            Dim hospitals As System.Xml.XmlNodeList = Config.configFile.SelectNodes("/Config/Hospital")
            For Each h As System.Xml.XmlNode In hospitals
                If h.SelectSingleNode("Name").InnerText.ToLower = Me.Name.ToLower AndAlso h.SelectSingleNode("HospitalID").InnerText <> Me.HospitalID Then
                    Throw New DuplicateNameException("This hospital already exists.  Each hospital must have a distinct name.")
                End If
                If h.SelectSingleNode("HospitalID").InnerText = Me.HospitalID Then
                    hospital = h
                End If
            Next
            If hospital Is Nothing Then Throw New Exception("Hospital not found")
            hospital.SelectSingleNode("Name").InnerText = Me.Name
            hospital.SelectSingleNode("LicenseKey").InnerText = Me.LicenseKey
            If hospital.SelectSingleNode("DailyDataLicenseKey") Is Nothing Then
                Dim newnode As System.Xml.XmlElement = Config.configFile.CreateElement("DailyDataLicenseKey")
                newnode.InnerText = Me.DailyDataLicenseKey
                hospital.AppendChild(newnode)
            End If
            hospital.SelectSingleNode("DailyDataLicenseKey").InnerText = Me.DailyDataLicenseKey

            If hospital.SelectSingleNode("BillingLicenseKey") Is Nothing Then
                Dim newnode As System.Xml.XmlElement = Config.configFile.CreateElement("BillingLicenseKey")
                newnode.InnerText = Me.BillingLicenseKey
                hospital.AppendChild(newnode)
            End If
            hospital.SelectSingleNode("BillingLicenseKey").InnerText = Me.BillingLicenseKey


            If hospital.SelectSingleNode("TPNLicenseKey") Is Nothing Then
                Dim newnode As System.Xml.XmlElement = Config.configFile.CreateElement("TPNLicenseKey")
                newnode.InnerText = Me.TPNLicenseKey
                hospital.AppendChild(newnode)
            End If
            hospital.SelectSingleNode("TPNLicenseKey").InnerText = Me.TPNLicenseKey

            ' The property now holds the encrypted string, matching what the file holds.
            Me.ConnectionString = clsHL7Security.EncryptConnectionString(Me.ConnectionString)
            hospital.SelectSingleNode("ConnectionString").InnerText = Me.ConnectionString

            Return (Config.SaveConfigFile(_errorMessage))
        Catch ex As Exception
            _errorMessage = "An error occurred writing the hospital to the config file.  The error was: " & ex.ToString
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Purge periods in days for each transmission type; -1 means not configured, and only values
    ''' above zero trigger a purge.
    ''' </summary>
    Private _PurgeADTTimeframeDays As Integer = -1
    Private _PurgeLabTimeframeDays As Integer = -1
    Private _PurgeDocumentsTimeframeDays As Integer = -1
    Private _PurgeMonitorsTimeframeDays As Integer = -1
    Private _InterfaceLogPurgeRunning As Boolean = False

    Private _PurgeDailyDataTimeframeDays As Integer = -1
    Private _PurgeBirthDataTimeframeDays As Integer = -1
    Private _PurgeImmunizationsTimeframeDays As Integer = -1
    Private _PurgeProblemsTimeframeDays As Integer = -1
    Private _PurgeBillingTimeframeDays As Integer = -1

    Private Property PurgeADTTimeframeDays As Integer
        Get
            Return _PurgeADTTimeframeDays
        End Get
        Set(ByVal Value As Integer)
            _PurgeADTTimeframeDays = Value
        End Set
    End Property
    Private Property PurgeLabTimeframeDays As Integer
        Get
            Return _PurgeLabTimeframeDays
        End Get
        Set(ByVal Value As Integer)
            _PurgeLabTimeframeDays = Value
        End Set
    End Property
    Private Property PurgeDocumentsTimeframeDays As Integer
        Get
            Return _PurgeDocumentsTimeframeDays
        End Get
        Set(ByVal Value As Integer)
            _PurgeDocumentsTimeframeDays = Value
        End Set
    End Property
    Private Property PurgeMonitorsTimeframeDays As Integer
        Get
            Return _PurgeMonitorsTimeframeDays
        End Get
        Set(ByVal Value As Integer)
            _PurgeMonitorsTimeframeDays = Value
        End Set
    End Property
    Private Property InterfaceLogPurgeRunning As Boolean
        Get
            Return _InterfaceLogPurgeRunning
        End Get
        Set(ByVal Value As Boolean)
            _InterfaceLogPurgeRunning = Value
        End Set
    End Property
    Private Property PurgeDailyDataTimeframeDays As Integer
        Get
            Return _PurgeDailyDataTimeframeDays
        End Get
        Set(ByVal Value As Integer)
            _PurgeDailyDataTimeframeDays = Value
        End Set
    End Property
    Private Property PurgeBirthDataTimeframeDays As Integer
        Get
            Return _PurgeBirthDataTimeframeDays
        End Get
        Set(ByVal Value As Integer)
            _PurgeBirthDataTimeframeDays = Value
        End Set
    End Property
    Private Property PurgeImmunizationsTimeframeDays As Integer
        Get
            Return _PurgeImmunizationsTimeframeDays
        End Get
        Set(ByVal Value As Integer)
            _PurgeImmunizationsTimeframeDays = Value
        End Set
    End Property
    Private Property PurgeProblemsTimeframeDays As Integer
        Get
            Return _PurgeProblemsTimeframeDays
        End Get
        Set(ByVal Value As Integer)
            _PurgeProblemsTimeframeDays = Value
        End Set
    End Property
    Private Property PurgeBillingTimeframeDays As Integer
        Get
            Return _PurgeBillingTimeframeDays
        End Get
        Set(ByVal Value As Integer)
            _PurgeBillingTimeframeDays = Value
        End Set
    End Property


    ''' <summary>
    ''' Every 5 minutes reads the interface purge settings and deletes interface log rows older than
    ''' each configured period, one transmission type at a time. When the settings table returns no
    ''' rows, the periods from the previous pass are kept. Any failure other than an abort is logged
    ''' as critical and the loop sleeps for an hour before trying again; the loop ends when
    ''' InterfaceLogPurgeRunning is cleared.
    ''' </summary>
    Private Sub PurgeInterfaceLogLoop()
        Dim ado As New HL7ADO(Me.ConnectionString)
        'construct base delete statement
        Dim getSettingsSQL As String = "SELECT optionField, optionValue FROM InterfaceSettings WHERE OptionField LIKE 'GarvefenInterfacePurge%' "
        Do While InterfaceLogPurgeRunning
            Try
                If Not ado.TestConnection() Then
                    ' A failed connection test is thrown as an exception, so it gets the same
                    ' one-hour wait as any other failure.
                    Throw New Exception("Database Connection test failed, so it could not be established.  The error was: " & ado.ErrorMessage)
                Else
                    If Not ado.EnsureCnOpen() Then
                        Throw New Exception("Database Connection could not be established.  The error was: " & ado.ErrorMessage)
                    End If
                    'load the # of days to purge config settings
                    Dim dt As DataTable = Nothing
                    GenericADO.CreateAndFillDt(ado.Connection, getSettingsSQL, dt)
                    ' When the query returns rows, every period is reread, so a setting missing
                    ' from those rows becomes -1 and its purge stops.
                    If dt.Rows.Count > 0 Then
                        PurgeADTTimeframeDays = GetDaysForInterface("GarvefenInterfacePurgeADT", dt)
                        PurgeLabTimeframeDays = GetDaysForInterface("GarvefenInterfacePurgeLabs", dt)
                        PurgeDocumentsTimeframeDays = GetDaysForInterface("GarvefenInterfacePurgeDocuments", dt)
                        PurgeMonitorsTimeframeDays = GetDaysForInterface("GarvefenInterfacePurgeMonitors", dt)

                        PurgeDailyDataTimeframeDays = GetDaysForInterface("GarvefenInterfacePurgeDaily", dt)
                        PurgeBirthDataTimeframeDays = GetDaysForInterface("GarvefenInterfacePurgeBirthData", dt)
                        PurgeImmunizationsTimeframeDays = GetDaysForInterface("GarvefenInterfacePurgeImmunizations", dt)
                        PurgeProblemsTimeframeDays = GetDaysForInterface("GarvefenInterfacePurgeProblems", dt)
                        PurgeBillingTimeframeDays = GetDaysForInterface("GarvefenInterfacePurgeBilling", dt)

                    End If

                    If PurgeADTTimeframeDays > 0 Then RunInterfaceLogPurgeCommand(ado, HL7Enumerations.TransmissionTypeEnum.Admission, PurgeADTTimeframeDays)
                    If PurgeLabTimeframeDays > 0 Then RunInterfaceLogPurgeCommand(ado, HL7Enumerations.TransmissionTypeEnum.Lab, PurgeLabTimeframeDays)
                    If PurgeDocumentsTimeframeDays > 0 Then RunInterfaceLogPurgeCommand(ado, HL7Enumerations.TransmissionTypeEnum.Note, PurgeDocumentsTimeframeDays)
                    If PurgeMonitorsTimeframeDays > 0 Then RunInterfaceLogPurgeCommand(ado, HL7Enumerations.TransmissionTypeEnum.Monitor, PurgeMonitorsTimeframeDays)

                    If PurgeDailyDataTimeframeDays > 0 Then RunInterfaceLogPurgeCommand(ado, HL7Enumerations.TransmissionTypeEnum.DailyData, PurgeDailyDataTimeframeDays)
                    If PurgeBirthDataTimeframeDays > 0 Then RunInterfaceLogPurgeCommand(ado, HL7Enumerations.TransmissionTypeEnum.BirthData, PurgeBirthDataTimeframeDays)
                    If PurgeImmunizationsTimeframeDays > 0 Then RunInterfaceLogPurgeCommand(ado, HL7Enumerations.TransmissionTypeEnum.Immunization, PurgeImmunizationsTimeframeDays)
                    If PurgeProblemsTimeframeDays > 0 Then RunInterfaceLogPurgeCommand(ado, HL7Enumerations.TransmissionTypeEnum.Problem, PurgeProblemsTimeframeDays)
                    If PurgeBillingTimeframeDays > 0 Then RunInterfaceLogPurgeCommand(ado, HL7Enumerations.TransmissionTypeEnum.Billing, PurgeBillingTimeframeDays)

                    'wait for 5 minutes for next loop
                    Threading.Thread.Sleep(5 * 60000)
                End If
            Catch ex As Threading.ThreadAbortException
                Exit Sub
            Catch ex As Exception
                Dim cl As New clsLogging(HospitalID)
                cl.WriteCriticalLogEntry("PurgeInterfaceLogLoop failed and will be put into a 60 minute hibernation state.  Error: " & ex.ToString())
                Threading.Thread.Sleep(60 * 60000)
            End Try
        Loop
        InterfaceLogPurgeRunning = False
    End Sub
    ''' <summary>
    ''' Returns the option value as an integer only when exactly one row has that name; zero or
    ''' several rows give -1. For example, a single row with value "30" gives 30.
    ''' </summary>
    Private Function GetDaysForInterface(ByVal settingName As String, ByVal dtToSearch As DataTable) As Integer
        Dim days As Integer = -1
        Dim foundRows As DataRow() = dtToSearch.Select("optionField=" & GenericADO.SQLStr(settingName))
        If foundRows.Count = 1 Then
            days = GenericADO.DbInt(foundRows(0)("optionValue"))
        End If
        Return (days)
    End Function
    ''' <summary>
    ''' Deletes log rows of one transmission type older than numDays before the local clock. When
    ''' more than 1000 rows qualify, the delete is limited to 1000 rows, so a backlog is cleared
    ''' over several 5-minute passes. For example, 2500 old rows are removed as 1000, 1000 and then
    ''' 500. A failing delete is tried up to three times and then logged as critical.
    ''' </summary>
    Private Sub RunInterfaceLogPurgeCommand(ByVal ado As HL7ADO, ByVal transmissionType As HL7Enumerations.TransmissionTypeEnum, ByVal numDays As Integer)
        Dim purgeDate As Date = Now.AddDays(-numDays)
        Dim sql As String
        Dim IDSQL As String
        sql = "DELETE FROM InterfaceLog WHERE TransmissionType = " & GenericADO.SQLInt(transmissionType) & " AND TransactionDateTime <= " & GenericADO.SQLDateTime(purgeDate, ado.IsSQLProvider)
        IDSQL = "SELECT COUNT(*) FROM InterfaceLog WHERE TransmissionType = " & GenericADO.SQLInt(transmissionType) & " AND TransactionDateTime <= " & GenericADO.SQLDateTime(purgeDate, ado.IsSQLProvider)
        Dim times As Integer = 1
        Do
            Try
                'execute the statement
                If GenericADO.DbInt(GenericADO.ExecScalar(ado.Connection, IDSQL)) > 1000 Then sql &= " AND InterfaceLogID IN (SELECT TOP 1000 InterfaceLogID FROM InterfaceLog WHERE TransmissionType = " & GenericADO.SQLInt(transmissionType) & " AND TransactionDateTime <= " & GenericADO.SQLDateTime(purgeDate, ado.IsSQLProvider) & ") "
                GenericADO.ExecNonQuery(ado.Connection, sql)
                Exit Do
            Catch inner1 As Threading.ThreadAbortException
                Exit Do
            Catch ex As Exception
                'retry two times - failing 3 times on the same command
                If times >= 3 Then
                    Dim cl As New clsLogging(HospitalID)
                    Dim message As String = String.Format("Failed to purge InterfaceLog table on application database. TransmissionType: {0:G}  numDays: {1:D}  Error: {2}", transmissionType, numDays, ex.ToString)
                    cl.WriteCriticalLogEntry(message)
                    Exit Do
                End If
            End Try
            ' The counter allows exactly three attempts: tries 1 and 2 fall through to here, and
            ' the third failure logs and exits.
            times += 1
        Loop While times <= 3
    End Sub

End Class
End Namespace
