' Keeps the set of hospitals that are loaded in memory. Each one is built from a "Hospital"
' element of the XML configuration, and callers use the IHospitalManager operations to load,
' reload, remove and query them and to start or stop their receiver and transmitters.
' SetupHospitals loads every configured hospital first and then auto-starts them. LoadNewHospital
' and ReloadHospital do the same for one ID. Every other operation looks the hospital up by ID
' through GetHospital, then hands the call to that Hospital. The class inherits MarshalByRefObject
' and returns a null lease, so a remote caller's proxy keeps working for as long as the process
' runs.
Imports System.IO
Imports System.Xml
Namespace HL7
<System.Runtime.InteropServices.ComVisible(False)>
Partial Public Class HospitalManager
    Inherits MarshalByRefObject
    Implements IHospitalManager

    ''' <summary>
    ''' The only shared state. Entries are added without checking for an existing ID, so duplicates
    ''' can occur, and lookups by ID only ever reach the first matching entry.
    ''' </summary>
    Private _hospitals As isoCollection(Of Hospital)

    Public Sub New()
        _hospitals = New isoCollection(Of Hospital)
        WriteToConsole("HOSPITAL MANAGER: HospitalManager Object created")
    End Sub
#Region "Core Hospital Stuff"
    ''' <summary>
    ''' Linear scan in insertion order that returns the first hospital whose ID matches. It returns
    ''' Nothing when no hospital matches, and each public method turns that into its own sentinel:
    ''' "Error", "-1" or False.
    ''' </summary>
    Private Function GetHospital(hospitalId As String) As Hospital
        For Each h In _hospitals
            If h.HospitalID = hospitalId Then Return h
        Next
        Return Nothing
    End Function
#End Region
#Region "IHospitalManager Interface"
    ''' <summary>
    ''' Rebuilds one hospital from the current config file and brings back the runtime state it had
    ''' before. It resumes the receiver only if it was active, and resumes exactly the transmitters
    ''' that were active, whatever their AutoStart flags say. It returns False if the ID is not
    ''' loaded, is not in the config, or the new instance reports an error.
    ''' </summary>
    Public Function ReloadHospital(hospitalID As String) As Boolean Implements IHospitalManager.ReloadHospital
        Dim hospital As Hospital = GetHospital(hospitalID)

        If Not hospital Is Nothing Then
            WriteToConsole("Reloading Hospital: " & hospital.Name)
            ' This state is read before StopAll below, so it describes what was running before the
            ' shutdown.
            Dim wasReceiverActive = hospital.Receiver.Active

            ' get a list of active transmitter GUIDs for this hospital
            Dim transmitterGUIDs As New isoCollection(Of Guid)
            For Each transmitter In hospital.Transmitters
                If transmitter.Active Then
                    transmitterGUIDs.Add(transmitter.InterfaceGUID)
                End If
            Next

            ' unload and remove the hospital
            hospital.StopAll()
            ' The old instance is gone from this point on. If the config fails to load
            ' (exception), the ID is missing, or the rebuilt hospital has an error, nothing
            ' replaces it and the hospital stays unloaded.
            _hospitals.Remove(hospital)

            ' load in the configuration file from which we shall find the hospital to reload
            Dim ErrorMessage As String = ""
            If Not Config.LoadConfigFile(ErrorMessage) Then Throw New Exception(ErrorMessage)

            ' Only "Hospital" elements directly under the document's first child are searched.
            ' Each one needs a HospitalID child, or InnerText is read from Nothing and throws.
            Dim hospitalList As XmlNodeList = Config.configFile.FirstChild.SelectNodes("Hospital")
            For Each hospitalNode As XmlNode In hospitalList
                If hospitalNode.SelectSingleNode("HospitalID").InnerText = hospitalID Then
                    ' found the hospital - load it in
                    hospital = New Hospital(hospitalNode)
                    ' A hospital with an error is never added to _hospitals.
                    If hospital.HasError Then
                        WriteToConsole("RELOAD FAILED with error " & hospital.ErrorMessage)
                        Return False
                    End If

                    ' add the hospital to the list
                    _hospitals.Add(hospital)

                    ' A hospital that is added but not valid starts no purge, receiver or
                    ' transmitters. It still gets the restart watcher and daily extract below,
                    ' which sit outside this check.
                    If hospital.IsValid Then
                        hospital.StartInterfaceLogPurge()

                        ' start the receiver and transmitters
                        If wasReceiverActive Then
                            hospital.StartReceiver()
                        End If
                        ' The saved GUIDs are replayed as they are. The result of StartTransmitter
                        ' is ignored, so a GUID that no longer exists in the new config does not
                        ' change the return value.
                        For Each transmitterGUID In transmitterGUIDs
                            hospital.StartTransmitter(transmitterGUID)
                        Next
                    End If
                    hospital.StartRestartWatcher()
                    hospital.StartDailyExtract()

                    Return True
                End If
            Next ' for each hospital node

        End If

        ' couldn't find a hospital with this ID 
        Return False
    End Function
    ''' <summary>
    ''' Loads a hospital that is not yet in memory and starts whatever its config marks as
    ''' AutoStart. It does not check whether the ID is already loaded, so calling it twice for the
    ''' same ID adds a second instance that lookups by ID cannot reach.
    ''' </summary>
    Public Function LoadNewHospital(hospitalID As String) As Boolean Implements IHospitalManager.LoadNewHospital

        ' load in the configuration file from which we shall find the hospital to load
        Dim ErrorMessage As String = ""
        If Not Config.LoadConfigFile(ErrorMessage) Then Throw New Exception(ErrorMessage)

        Dim hospitalList As XmlNodeList = Config.configFile.FirstChild.SelectNodes("Hospital")
        For Each hospitalNode As XmlNode In hospitalList
            If hospitalNode.SelectSingleNode("HospitalID").InnerText = hospitalID Then
                ' found the hospital - load it in
                Dim hospital = New Hospital(hospitalNode)
                If hospital.HasError Then
                    WriteToConsole("LOAD FAILED with error " & hospital.ErrorMessage)
                    Return False
                End If

                WriteToConsole("LOAD NEW HOSPITAL " & hospital.Name)

                ' add the hospital to the list
                _hospitals.Add(hospital)

                If hospital.IsValid Then
                    hospital.StartInterfaceLogPurge()

                    If hospital.Receiver.AutoStart Then
                        ' Goes through the public StartReceiver, which looks the hospital up again
                        ' by ID. That finds the first matching entry, not necessarily the instance
                        ' just added.
                        StartReceiver(hospital.HospitalID)
                    End If
                    For Each transmitter In hospital.Transmitters
                        If transmitter.AutoStart Then hospital.StartTransmitter(transmitter.InterfaceGUID)
                    Next
                    ' Unlike ReloadHospital, the restart watcher and daily extract start only for
                    ' valid hospitals.
                    hospital.StartRestartWatcher()
                    hospital.StartDailyExtract()
                End If

                Return True
            End If
        Next ' for each hospital node
        ' Nothing in a Boolean function gives False. This is the result when no config element has
        ' this ID.
        Return Nothing
    End Function
    ''' <summary>
    ''' Runs in two passes. The first pass builds every hospital from the config. The second pass
    ''' auto-starts only those that were added, so no hospital starts until all of them have loaded.
    ''' _hospitals is never cleared, so a second call appends a new set beside the old one. It
    ''' returns True unless loading the config throws.
    ''' </summary>
    Public Function SetupHospitals() As Boolean Implements IHospitalManager.SetupHospitals

        Dim ErrorMessage As String = ""
        If Not Config.LoadConfigFile(ErrorMessage) Then Throw New Exception(ErrorMessage)
        WriteToConsole("HOSPITAL MANAGER: Config File Read")

        ' load in all hospitals
        Dim hospitalList As XmlNodeList = Config.configFile.FirstChild.SelectNodes("Hospital")
        If Not hospitalList Is Nothing Then
            For Each hospitalNode As XmlNode In hospitalList
                Dim hospital As New Hospital(hospitalNode)
                If Not hospital.HasError Then
                    ' A hospital that reports an error is logged and skipped. The "...Loaded" line
                    ' below is still written for it.
                    _hospitals.Add(hospital)
                Else
                    WriteToConsole("HOSPITAL ERROR: " & hospital.ErrorMessage)
                End If
                WriteToConsole("HOSPITAL MANAGER: ...Loaded " & hospital.Name)
            Next
        End If

        ' Now that we've loaded all the hospitals, go and autostart each of them (as necessary)...
        WriteToConsole("HOSPITAL MANAGER: AutoStarting selected receivers and transmitters...")
        For Each hospital In _hospitals
            ' A hospital without an error but not valid stays in the list and can be queried, but
            ' nothing is started for it.
            If hospital.IsValid Then
                hospital.StartInterfaceLogPurge()

                If hospital.Receiver.AutoStart Then
                    StartReceiver(hospital.HospitalID)
                End If
                For Each transmitter In hospital.Transmitters
                    If transmitter.AutoStart Then hospital.StartTransmitter(transmitter.InterfaceGUID)
                Next
                hospital.StartRestartWatcher()
                hospital.StartDailyExtract()
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Removes the hospital from the list and then stops all its activity. It returns True whether
    ''' or not the ID was loaded.
    ''' </summary>
    Public Function RemoveHospital(hospitalID As String) As Boolean Implements IHospitalManager.RemoveHospital
        Dim hospital As Hospital = GetHospital(hospitalID)
        If Not hospital Is Nothing Then
            _hospitals.Remove(hospital)
            hospital.StopAll()
        End If
        Return True
    End Function

    ''' <summary>
    ''' True means only that a hospital with this ID is in the list. Neither validity nor running
    ''' state is checked.
    ''' </summary>
    Public Function IsHospitalInitialized(hospitalID As String) As Boolean Implements IHospitalManager.IsHospitalInitialized
        Dim hospital As Hospital = GetHospital(hospitalID)
        If hospital Is Nothing Then
            Return False
        End If
        Return True
    End Function

    Public Function GetReceiverStatus(hospitalId As String) As String Implements IHospitalManager.GetReceiverStatus
        Dim hospital As Hospital = GetHospital(hospitalId)
        If hospital Is Nothing Then Return "Error"
        Return hospital.Receiver.Status
    End Function
    Public Function GetReceiverActiveStatus(hospitalID As String) As String Implements IHospitalManager.GetReceiverActiveStatus
        Dim hospital As Hospital = GetHospital(hospitalID)
        If hospital Is Nothing Then Return "Error"
        ' "Starting" takes priority: while the receiver is still starting up, this reports that
        ' state whatever Active says.
        If hospital.IsStartingReceiver Then
            Return "Starting"
        ElseIf hospital.Receiver.Active Then
            Return "Active"
        Else
            Return "Inactive"
        End If
    End Function
    Public Function GetTransmitterStatus(hospitalId As String, transmitterID As Guid) As String Implements IHospitalManager.GetTransmitterStatus
        Dim hospital As Hospital = GetHospital(hospitalId)
        If hospital Is Nothing Then Return "Error"
        Dim transmitter = hospital.FindTransmitter(transmitterID)
        If transmitter Is Nothing Then Return "Error"
        Return transmitter.Status
    End Function

    Public Function GetReceiverMessagesString(hospitalId As String) As String Implements IHospitalManager.GetReceiverMessagesString
        Dim hospital = GetHospital(hospitalId)
        ' "-1" is the sentinel for an unknown hospital or transmitter in the message-count
        ' strings.
        If hospital Is Nothing Then Return "-1"
        Return hospital.Receiver.MessagesReceivedString
    End Function
    Public Function GetTransmitterMessagesString(hospitalId As String, transmitterID As Guid) As String Implements IHospitalManager.GetTransmitterMessagesString
        Dim hospital = GetHospital(hospitalId)
        If hospital Is Nothing Then Return "-1"
        Dim transmitter = hospital.FindTransmitter(transmitterID)
        If transmitter Is Nothing Then Return "-1"
        Return transmitter.MessagesSentString
    End Function

    Public Function IsReceiverRunning(hospitalId As String) As Boolean Implements IHospitalManager.IsReceiverRunning
        Dim hospital = GetHospital(hospitalId)
        If hospital Is Nothing Then Return False
        Return hospital.Receiver.Active
    End Function
    ''' <summary>
    ''' Returns False for an unknown hospital. Otherwise it passes on Hospital.ReloadTransmitter's
    ''' own result.
    ''' </summary>
    Public Function ReloadTransmitter(hospitalID As String, transmitterID As Guid) As Boolean Implements IHospitalManager.ReloadTransmitter
        Dim hospital = GetHospital(hospitalID)
        If hospital Is Nothing Then Return False
        Return hospital.ReloadTransmitter(transmitterID)
    End Function

    Public Function IsTransmitterRunning(hospitalId As String, TransmitterID As Guid) As Boolean Implements IHospitalManager.IsTransmitterRunning
        Dim hospital As Hospital = GetHospital(hospitalId)
        If hospital Is Nothing Then Return False
        Dim transmitter = hospital.FindTransmitter(TransmitterID)
        If transmitter Is Nothing Then Return False

        Return transmitter.Active
    End Function

    Public Function StartReceiver(hospitalID As String) As Boolean Implements IHospitalManager.StartReceiver
        Dim hospital = GetHospital(hospitalID)
        If hospital Is Nothing Then Return False
        ' Returns the hospital's own start result, so a False here can mean either an unknown ID
        ' or a failed start.
        Return hospital.StartReceiver
    End Function
    Public Function StartTransmitter(hospitalID As String, transmitterID As Guid) As Boolean Implements IHospitalManager.StartTransmitter
        Dim hospital = GetHospital(hospitalID)
        If hospital Is Nothing Then Return False
        Return hospital.StartTransmitter(transmitterID)
    End Function
    Public Function StopReceiver(hospitalID As String) As Boolean Implements IHospitalManager.StopReceiver
        Dim hospital = GetHospital(hospitalID)
        If hospital Is Nothing Then Return False
        ' Once the hospital is found the result is always True. The stop itself reports no outcome
        ' back to the caller.
        hospital.StopReceiver()
        Return True
    End Function
    Public Function StopTransmitter(hospitalID As String, TransmitterID As Guid) As Boolean Implements IHospitalManager.StopTransmitter
        Dim hospital = GetHospital(hospitalID)
        If hospital Is Nothing Then Return False
        WriteToConsole("Stopping Transmitter: " & TransmitterID.ToString)
        hospital.StopTransmitter(TransmitterID)
        Return True
    End Function
    Public Overrides Function InitializeLifetimeService() As Object
        ' simply return a NULL lifetime for this object - basically it never expires and we won't
        ' get "Object TCP://...../RemotingReceiveManager.rem has been disconnected" errors
        Return Nothing
    End Function
#End Region
End Class
End Namespace
