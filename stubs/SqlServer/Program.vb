' Stand-in for Microsoft SQL Server (not to be had here): listens on 127.0.0.1, speaks the TDS protocol that
' System.Data.SqlClient talks, and runs the rewritten T-SQL on SQLite (one file per database name).
'   mono SqlServer.exe [--port 1433] [--data DIR]                 serve
'   mono SqlServer.exe [--data DIR] --init DBNAME SCRIPT.sql      create DBNAME from a T-SQL script and exit
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Public Module Program

    Public DataFolder As String = "."

    Public Function Main(args As String()) As Integer
        Dim port As Integer = 1433
        Dim initDb As String = Nothing, initScript As String = Nothing
        Dim i As Integer = 0
        While i < args.Length
            Select Case args(i).ToLowerInvariant()
                Case "--port" : i += 1 : port = CInt(args(i))
                Case "--data" : i += 1 : DataFolder = args(i)
                Case "--init" : initDb = args(i + 1) : initScript = args(i + 2) : i += 2
                Case Else : port = CInt(args(i))
            End Select
            i += 1
        End While
        Directory.CreateDirectory(DataFolder)
        SqlFunctions.RegisterAll()

        If initDb IsNot Nothing Then
            Dim eng As New SqlEngine(initDb, True)
            Try
                For Each batch In SqlEngine.SplitGo(File.ReadAllText(initScript))
                    eng.Execute(batch, Nothing, Sub(r) Return)
                Next
            Catch ex As SqlError
                Console.Error.WriteLine("Msg " & ex.Number & ": " & ex.Message)
                Return 1
            Finally
                eng.Close()
            End Try
            Console.WriteLine("Database " & initDb & " created in " & Path.GetFullPath(DataFolder))
            Return 0
        End If

        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1," & port & " (data: " & Path.GetFullPath(DataFolder) & ")")
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            client.NoDelay = True
            Dim t As New Thread(Sub() Call New TdsSession(client).Run())
            t.IsBackground = True
            t.Start()
        Loop
    End Function

End Module
