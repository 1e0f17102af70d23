Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets
Imports System.Runtime.Remoting
Imports Garvefen
Imports Garvefen.HL7

' The Interface Processor run with mono-service as the README starts it, from a folder of its own on a free port, with
' the Interface Manager's ndinterface.cfg pointed at the SQL Server stand-in that build.sh starts; the test talks to it
' as the Interface Manager does, through the Interface Manager's remoting.config and RemotingHelper.
Public Class InterfaceProcessorTests

    ' Takes the broadcaster's messages, as the Interface Manager's LogEventHandler does.
    Public Class LogEventHandler
        Inherits MarshalByRefObject
        Public ReadOnly Messages As New List(Of String)
        Public Sub HandleMessage(msg As String, messageType As String, hospitalID As String)
            Messages.Add(String.Join("|", msg, messageType, hospitalID))
        End Sub
    End Class

    ' mono-service sets its handler of the stop signal (SIGTERM) once the service's OnStart has returned.
    Private Shared Function ServiceStarted(lockFile As String) As Boolean
        Try
            Dim caught As String = IO.File.ReadAllLines("/proc/" & IO.File.ReadAllText(lockFile).Trim() & "/status").First(Function(l) l.StartsWith("SigCgt:"))
            Return (Convert.ToInt64(caught.Substring(7).Trim(), 16) And &H4000) <> 0
        Catch ex As IOException
            Return False
        End Try
    End Function

    <Fact>
    Public Sub InterfaceManagerReachesTheServiceHospitalsAndLog()
        Dim bin As String = AppDomain.CurrentDomain.BaseDirectory
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As String = CType(listener.LocalEndpoint, IPEndPoint).Port.ToString()
        listener.Stop()

        For Each file In Directory.GetFiles(bin, "*.dll").Append(Path.Combine(bin, "InterfaceProcessor.exe"))
            IO.File.Copy(file, Path.Combine(folder, Path.GetFileName(file)))
        Next
        IO.File.WriteAllText(Path.Combine(folder, "InterfaceProcessor.exe.config"), IO.File.ReadAllText(Path.Combine(bin, "InterfaceProcessor.exe.config")).Replace("port=""1999""", "port=""" & port & """"))
        IO.File.WriteAllText(Path.Combine(folder, "ndinterface.cfg"), IO.File.ReadAllText(Path.Combine(bin, "InterfaceManager", "ndinterface.cfg")).Replace("127.0.0.1,1433;Database=Garvefen",
            "127.0.0.1," & Environment.GetEnvironmentVariable("SQLSTANDIN_PORT") & ";Database=" & Environment.GetEnvironmentVariable("SQLSTANDIN_DATABASE")))
        IO.File.WriteAllText(Path.Combine(folder, "remoting.config"), IO.File.ReadAllText(Path.Combine(bin, "InterfaceManager", "remoting.config")).Replace(":1999/", ":" & port & "/"))
        Dim hospitalID As String = Xml.Linq.XDocument.Load(Path.Combine(folder, "ndinterface.cfg")).Root.Element("Hospital").Element("HospitalID").Value

        Dim lockFile As String = Path.Combine(folder, "service.lock")
        Process.Start("mono-service", String.Format("-l:{0} -d:{1} {1}/InterfaceProcessor.exe", lockFile, folder)).WaitForExit()
        Try
            For i = 1 To 200
                If ServiceStarted(lockFile) Then Exit For
                Threading.Thread.Sleep(100)
            Next

            RemotingConfiguration.Configure(Path.Combine(folder, "remoting.config"), False)
            Dim hManager = DirectCast(RemotingHelper.CreateProxy(GetType(IHospitalManager)), IHospitalManager)
            ' No licence key passes, so the service sets up none of the configuration's hospitals.
            Assert.False(hManager.IsHospitalInitialized(hospitalID))
            Assert.Equal("Error", hManager.GetReceiverActiveStatus(hospitalID))

            Dim bcaster = DirectCast(RemotingHelper.CreateProxy(GetType(ILogFileBroadcaster)), ILogFileBroadcaster)
            Dim eh As New LogEventHandler
            AddHandler bcaster.MessageArrived, AddressOf eh.HandleMessage
            bcaster.BroadcastMessage("Receiver started", "Receiver", hospitalID)
            RemoveHandler bcaster.MessageArrived, AddressOf eh.HandleMessage
            Assert.Equal({"Receiver started|Receiver|" & hospitalID}, eh.Messages)
        Finally
            ' Stopped as the service controller stops it; mono-service takes its lock file away once the service has stopped.
            Process.Start("kill", IO.File.ReadAllText(lockFile).Trim()).WaitForExit()
            For i = 1 To 100
                If Not IO.File.Exists(lockFile) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Dim stopped As Boolean = Not IO.File.Exists(lockFile)
            Directory.Delete(folder, True)
            Assert.True(stopped)
        End Try
    End Sub

End Class
