' Stands in for System.ServiceProcess.ServiceController (the Windows service control manager), which Mono does
' not implement. The service here is the Interface Processor, InterfaceProcessor.exe in the application's folder, run
' with mono-service, whose lock file (in the temporary folder, named after the service without its spaces: the
' mono-service script splits its arguments at spaces) holds the process id.
Imports System.IO

Namespace System.ServiceProcess

    Public Enum ServiceControllerStatus
        Stopped = 1
        StartPending = 2
        StopPending = 3
        Running = 4
    End Enum

    Public Class ServiceController
        Inherits ComponentModel.Component

        Public Property ServiceName As String = ""

        Private ReadOnly Property LockFile As String
            Get
                Return Path.Combine(Path.GetTempPath(), ServiceName.Replace(" ", "") & ".lock")
            End Get
        End Property

        ''' <summary>
        ''' Running while the process named in the lock file is alive, otherwise Stopped.
        ''' </summary>
        Public ReadOnly Property Status As ServiceControllerStatus
            Get
                Return If(ServiceProcessId() > 0, ServiceControllerStatus.Running, ServiceControllerStatus.Stopped)
            End Get
        End Property

        ''' <summary>
        ''' Status is read afresh each time, so there is nothing to refresh.
        ''' </summary>
        Public Sub Refresh()
        End Sub

        Public Sub Start()
            Dim program As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "InterfaceProcessor.exe")
            If Not File.Exists(program) Then Throw New InvalidOperationException("Cannot start service " & ServiceName & " on computer '.'.")
            Process.Start("mono-service", String.Format("-l:{0} -d:{1} {2}", LockFile, AppDomain.CurrentDomain.BaseDirectory, program)).WaitForExit()
        End Sub

        ''' <summary>
        ''' Asks the service to stop (SIGTERM), as mono-service expects.
        ''' </summary>
        Public Sub [Stop]()
            Dim pid As Integer = ServiceProcessId()
            If pid = 0 Then Throw New InvalidOperationException("Cannot stop " & ServiceName & " service on computer '.'.")
            Process.Start("kill", pid.ToString).WaitForExit()
        End Sub

        Private Function ServiceProcessId() As Integer
            Try
                Dim pid As Integer = CInt(File.ReadAllText(LockFile).Trim)
                Return If(Process.GetProcessById(pid).HasExited, 0, pid)
            Catch ex As Exception
                Return 0
            End Try
        End Function

    End Class

End Namespace
