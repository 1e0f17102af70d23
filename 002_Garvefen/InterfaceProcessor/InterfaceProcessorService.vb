Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Channels
Imports System.ServiceProcess
Imports Garvefen
Imports Garvefen.HL7

''' <summary>
''' The Garvefen Interface Processor service: it serves the Interface Manager the hospitals of
''' ndinterface.cfg (HL7.HospitalManager) and their log messages (HL7.LogFileBroadcaster) over
''' remoting, and runs each hospital's receiver and transmitters.
''' </summary>
Public Class InterfaceProcessorService
    Inherits ServiceBase

    Private _hospitalManager As HospitalManager

    Public Sub New()
        Me.ServiceName = "Garvefen Interface Processor"
    End Sub

    Public Shared Sub Main()
        ' mono-service gives the service's domain its folder without the closing separator that
        ' the library's paths (BaseDirectory & "ndinterface.cfg") expect, so it is added here.
        Dim setup = TryCast(GetType(AppDomain).GetProperty("SetupInformationNoCopy", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(AppDomain.CurrentDomain), AppDomainSetup)
        If setup IsNot Nothing AndAlso Not setup.ApplicationBase.EndsWith(Path.DirectorySeparatorChar) Then
            setup.ApplicationBase &= Path.DirectorySeparatorChar
        End If
        ServiceBase.Run(New InterfaceProcessorService)
    End Sub

    Protected Overrides Sub OnStart(ByVal args() As String)
        ' The HTTP channel and the two well-known singletons, from this program's configuration file.
        RemotingConfiguration.Configure(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile, False)
        ' Makes the singletons and keeps them in RemoteSingletonObjectsList, where each hospital's
        ' logging finds the broadcaster.
        Dim channel = DirectCast(ChannelServices.RegisteredChannels.First(Function(c) TypeOf c Is IChannelReceiver), IChannelReceiver)
        RemotingHelper.LoadRemotingObjects(New Uri(channel.GetUrlsForUri("")(0)).Port)

        HL7.modGlobals.ShutdownInterfaceProcess = AddressOf ShutdownProcess

        Dim errorMessage As String = ""
        If Not Config.LoadConfigFile(errorMessage) Then Throw New Exception(errorMessage)
        Dim target = Config.configFile.FirstChild.SelectSingleNode("TargetApplication")
        HL7ADO.TargetApplication = If(target IsNot Nothing AndAlso Val(target.InnerText) = GarvefenAppsEnum.appNNM, GarvefenAppsEnum.appNNM, GarvefenAppsEnum.appNeodata)

        _hospitalManager = DirectCast(RemoteSingletonObjectsList.Instance.GetRemoteSingletonObject(GetType(HospitalManager)), HospitalManager)
        _hospitalManager.SetupHospitals()
    End Sub

    ''' <summary>
    ''' An interface's critical error ends the service. Under mono-service, ServiceBase.Stop only runs
    ''' OnStop and leaves the process running, so mono-service is asked to stop it (SIGTERM), as the
    ''' service controller does.
    ''' </summary>
    Private Sub ShutdownProcess()
        Process.Start("kill", Process.GetCurrentProcess().Id.ToString())
    End Sub

    ''' <summary>
    ''' Stops every hospital's receiver, transmitters and timers.
    ''' </summary>
    Protected Overrides Sub OnStop()
        If _hospitalManager Is Nothing Then Exit Sub
        For Each hospitalID As Xml.XmlNode In Config.configFile.FirstChild.SelectNodes("Hospital/HospitalID")
            _hospitalManager.RemoveHospital(hospitalID.InnerText)
        Next
    End Sub

End Class
