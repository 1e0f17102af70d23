' Shared helpers for an HL7 interface: event-log writing that first masks connection-string
' passwords, lookup of the outbound table for a transmission type in the current target
' application, and process shutdown with a forced-kill fallback. Two socket classes carry a
' receiver type alongside the connection, and the stream also exposes remote and local endpoint
' details and a non-consuming liveness probe.
Imports Garvefen.HL7.HL7Enumerations

Namespace HL7
<System.Runtime.InteropServices.ComVisible(False)> Public Class helpers

    ''' <summary>
    ''' Returns True when the entry was written and False on any exception, so callers learn of
    ''' failure only through the result.
    ''' </summary>
    Public Shared Function WriteToWindowsLog(ByVal sourceApp As String, ByVal severity As EventLogEntryType, ByVal errorMsg As String) As Boolean

        Try
            Using objEventLog As EventLog = New EventLog()

            Const LogSourceName As String = "Garvefen Interface"
            objEventLog.Source = LogSourceName
            objEventLog.Log = "Application"

            ' The whole message goes through the password masker, which rebuilds it segment by
            ' segment, so "Login failed" is logged as "Login failed;" and empty ";" segments
            ' disappear.
            errorMsg = ProcessDBConnectionString(errorMsg)

            objEventLog.WriteEntry(errorMsg, severity)
            End Using
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Shared Sub WriteToConsole(ByVal message As String)


    End Sub

    ''' <summary>
    ''' Rebuilds the string from its ";" segments, dropping blank ones and appending ";" after each
    ''' kept one. A segment whose key is Password or Pwd (any case) is rewritten as "Password=" plus
    ''' one asterisk per value character, so "Server=x;Pwd=abc" becomes "Server=x;Password=***;".
    ''' Empty input yields "".
    ''' </summary>
    Public Shared Function ProcessDBConnectionString(ByVal connectionString As String) As String
        Dim connectionStrings As String = ""
        Dim connStringParts() As String = connectionString.Split(";"c)

        If (connStringParts.Count() > 0) Then
            For Each connPart As String In connStringParts
                If (Not connPart.Trim.Length < 1) Then
                    Dim connKey As String = connPart.Split("="c)(0).Trim()
                    If (Not (connPart.Contains("=") AndAlso (connKey.Equals("Password", StringComparison.OrdinalIgnoreCase) OrElse connKey.Equals("Pwd", StringComparison.OrdinalIgnoreCase)))) Then
                        connectionStrings &= connPart & ";"
                    Else
                        ' just add password masked

                        Dim passwordLength As Integer = connPart.Length() - connPart.IndexOf("="c) - 1

                        connectionStrings &= "Password="

                        For i As Integer = 1 To passwordLength
                            connectionStrings &= "*"
                        Next

                        connectionStrings &= ";"
                    End If
                End If
            Next
        End If

        Return connectionStrings

    End Function

    ''' <summary>
    ''' The result depends on the shared HL7ADO.TargetApplication as well as the arguments, and ""
    ''' means no table is defined for that pair.
    ''' </summary>
    Public Shared Function GetTableName(ByVal transType As TransmissionTypeEnum, Optional ByVal ndSigningEnabled As Boolean = False) As String
        Select Case HL7ADO.TargetApplication
            Case GarvefenAppsEnum.appNeodata
                Select Case transType
                    Case TransmissionTypeEnum.Immunization
                        Return "InterfaceOutboundImmunizations"
                    Case TransmissionTypeEnum.Problem
                        Return "InterfaceOutboundProblems"
                    Case TransmissionTypeEnum.Billing
                        Return "InterfaceOutboundBilling"
                    Case TransmissionTypeEnum.Note
                        ' Notes go to a separate table only when signing is requested; otherwise
                        ' they go to PatientNotes.
                        If ndSigningEnabled Then
                            Return "InterfaceOutboundDocuments"
                        End If
                        Return "PatientNotes"
                    Case TransmissionTypeEnum.TPN
                        Return "InterfaceOutboundTPN"
                    Case Else
                        Return ""
                End Select
            Case GarvefenAppsEnum.appNNM
                Select Case transType
                    Case TransmissionTypeEnum.Note
                        Return "ListOutboundDocuments"
                    Case Else
                        Return ""
                End Select
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' If invoking the shared shutdown delegate throws for any reason, the current process is
    ''' killed outright.
    ''' </summary>
    Public Shared Sub ShutdownInterfaceProcess()
        Try
            modGlobals.ShutdownInterfaceProcess.Invoke()
        Catch ex As Exception
            System.Diagnostics.Process.GetCurrentProcess().Kill()
        End Try

    End Sub
End Class

<System.Runtime.InteropServices.ComVisible(False)> Public Class MyNetworkStream
    Inherits Net.Sockets.NetworkStream

    Public Sub New(ByVal socket As Net.Sockets.Socket, _
                   ByVal ownsSocket As Boolean)
        MyBase.New(socket, ownsSocket)

    End Sub
    Public Sub New(ByVal socket As Net.Sockets.Socket, _
                   ByVal ownsSocket As Boolean, _
                    ByVal type As ReceiverTcpListnerType)
        MyBase.New(socket, ownsSocket)

        ReceiverType = type

    End Sub
    Private _ReceiverType As ReceiverTcpListnerType
    Public Property ReceiverType() As ReceiverTcpListnerType
        Get
            Return _ReceiverType
        End Get
        Set(ByVal Value As ReceiverTcpListnerType)
            _ReceiverType = Value
        End Set
    End Property

    Public ReadOnly Property IsConnected() As Boolean
        Get
            Return Socket.Connected
        End Get
    End Property

    ''' <summary>
    ''' Peek reads without consuming, so later reads still see any pending data.
    ''' </summary>
    Public ReadOnly Property TestConnectionAlive() As Boolean
        Get
            Dim Buff(8192) As Byte
            Try
                Socket.ReceiveTimeout = 1
                ' Zero bytes from a receive means the peer closed the connection.
                If Socket.Receive(Buff, Net.Sockets.SocketFlags.Peek) = 0 Then
                    Return False
                End If
                Return True
            Catch ex As Net.Sockets.SocketException
                ' A timeout means the link is open but idle, which counts as alive. Any other
                ' error counts as dead.
                If ex.SocketErrorCode = Net.Sockets.SocketError.TimedOut Then
                    Return True
                End If
                Return False
            Catch ex As Exception
                Return False
            End Try

        End Get
    End Property
    Public ReadOnly Property RemoteIPAddress() As String
        Get
            ' The endpoint checks run only while connected, before the endpoint is cast to an IP
            ' endpoint; otherwise "" is returned.
            If Not IsConnected Then Return ""
            Return DirectCast(Socket.RemoteEndPoint, Net.IPEndPoint).Address.ToString()
        End Get
    End Property
    Public ReadOnly Property RemotePort() As String
        Get
            If Not IsConnected Then Return ""
            Return DirectCast(Socket.RemoteEndPoint, Net.IPEndPoint).Port.ToString()
        End Get
    End Property
    Public ReadOnly Property LocalPort() As String
        Get
            If Not IsConnected Then Return ""
            Return DirectCast(Socket.LocalEndPoint, Net.IPEndPoint).Port.ToString()
        End Get
    End Property
End Class

Public Class IsoHL7TcpListener
    Inherits Net.Sockets.TcpListener

    ''' <summary>
    ''' The listener only stores this tag; it does not change how connections are accepted.
    ''' </summary>
    Public Property ReceiverType As ReceiverTcpListnerType

    Public Sub New(ByVal ip As System.Net.IPAddress, ByVal port As Integer, ByVal type As ReceiverTcpListnerType)
        MyBase.New(ip, port)

        ReceiverType = type
    End Sub

End Class
End Namespace
