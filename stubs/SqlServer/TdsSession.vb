' Stand-in for Microsoft SQL Server: one client connection speaking TDS 7.4 (pre-login, login, SQL batch,
' RPC sp_executesql, transaction manager requests, attention).
Imports System.Net.Sockets

Public Class TdsSession

    Private ReadOnly client As TcpClient
    Private ReadOnly stream As NetworkStream
    Private engine As SqlEngine
    Private packetSize As Integer = 4096

    Public Sub New(c As TcpClient)
        client = c
        stream = c.GetStream()
    End Sub

    Public Sub Run()
        Try
            Do
                Dim type As Byte
                Dim status As Byte
                Dim data = ReadMessage(type, status)
                If data Is Nothing Then Exit Do
                If (status And &H8) <> 0 AndAlso engine IsNot Nothing Then engine.ResetSession()
                Select Case type
                    Case &H12 : PreLogin()
                    Case &H10 : Login(data)
                    Case &H1 : SqlBatch(data)
                    Case &H3 : Rpc(data)
                    Case &HE : TransactionRequest(data)
                    Case &H6
                        Dim w As New TdsWriter()
                        w.Done(&H20, 0, 0, False)
                        Send(w)
                End Select
            Loop
        Catch ex As IOException
        Catch ex As Exception
            Console.Error.WriteLine(ex.ToString())
        Finally
            If engine IsNot Nothing Then engine.Close()
            client.Close()
        End Try
    End Sub

    Private Function ReadMessage(ByRef type As Byte, ByRef status As Byte) As Byte()
        Dim ms As New MemoryStream()
        Dim hdr(7) As Byte
        Do
            If Not ReadFully(hdr, 8) Then Return Nothing
            type = hdr(0)
            status = hdr(1)
            Dim len = (CInt(hdr(2)) << 8) Or hdr(3)
            Dim body(len - 9) As Byte
            If len > 8 AndAlso Not ReadFully(body, len - 8) Then Return Nothing
            ms.Write(body, 0, len - 8)
        Loop Until (status And 1) = 1
        Return ms.ToArray()
    End Function

    Private Function ReadFully(buf As Byte(), count As Integer) As Boolean
        Dim got = 0
        While got < count
            Dim n = stream.Read(buf, got, count - got)
            If n <= 0 Then Return False
            got += n
        End While
        Return True
    End Function

    Private Sub Send(w As TdsWriter, Optional type As Byte = 4)
        Dim data = w.ToArray()
        Dim max = packetSize - 8
        Dim pos = 0, id As Byte = 1
        Do
            Dim n = Math.Min(max, data.Length - pos)
            Dim last = pos + n >= data.Length
            Dim pkt(n + 7) As Byte
            pkt(0) = type
            pkt(1) = If(last, CByte(1), CByte(0))
            pkt(2) = CByte((n + 8) >> 8)
            pkt(3) = CByte((n + 8) And &HFF)
            pkt(6) = id
            Array.Copy(data, pos, pkt, 8, n)
            stream.Write(pkt, 0, pkt.Length)
            pos += n
            id = CByte((id + 1) And &HFF)
            If last Then Exit Do
        Loop
        stream.Flush()
    End Sub

    ''' <summary>
    ''' The client's pre-login options are ignored and the same fixed reply goes back every time, so
    ''' encryption is never negotiated, whereas SQL Server answers from its own configuration and
    ''' what the client asks for.
    ''' </summary>
    Private Sub PreLogin()
        ' Options: VERSION, ENCRYPTION (2 = not supported), INSTOPT, THREADID, MARS, terminator.
        Dim opts() As Byte = {0, 1, 2, 3, 4}
        Dim vals()() As Byte = {New Byte() {11, 0, 0, 0, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0, 0, 0, 0}, New Byte() {0}}
        Dim w As New TdsWriter()
        Dim offset = opts.Length * 5 + 1
        For k = 0 To opts.Length - 1
            w.Byte1(opts(k))
            w.UInt16BE(offset)
            w.UInt16BE(vals(k).Length)
            offset += vals(k).Length
        Next
        w.Byte1(&HFF)
        For Each v In vals : w.Bytes(v) : Next
        Send(w)
    End Sub

    Private Shared Function LoginString(d As Byte(), at As Integer) As String
        Dim off = BitConverter.ToUInt16(d, at), len = BitConverter.ToUInt16(d, at + 2)
        Return Encoding.Unicode.GetString(d, off, len * 2)
    End Function

    Private Sub Login(d As Byte())
        ' Any login name and password are accepted with no check, unlike SQL Server, which
        ' authenticates them; the client's requested packet size is read but never applied, so the
        ' session keeps 4096 and reports that in the packet-size change.
        Dim requested = BitConverter.ToInt32(d, 8)
        Dim database = LoginString(d, 68)
        If database = "" Then database = "master"
        Dim w As New TdsWriter()
        Try
            engine = New SqlEngine(database, database.ToLowerInvariant() = "master") With {.HostName = LoginString(d, 36)}
        Catch ex As SqlError
            w.ErrorToken(ex.Number, ex.Message, 11, 1)
            w.Done(2, 0, 0, False)
            Send(w)
            Return
        End Try
        w.EnvChangeString(1, database, "master")
        w.EnvChangeCollation()
        w.EnvChangeString(2, "us_english", "")
        w.EnvChangeString(4, packetSize.ToString(), packetSize.ToString())
        w.LoginAck()
        w.Done(0, 0, 0, False)
        Send(w)
    End Sub

    Private Shared Function SkipAllHeaders(d As Byte()) As Integer
        If d.Length >= 4 Then
            Dim total = BitConverter.ToInt32(d, 0)
            If total >= 4 AndAlso total <= d.Length AndAlso total < 1000 Then Return total
        End If
        Return 0
    End Function

    Private Sub SqlBatch(d As Byte())
        Dim pos = SkipAllHeaders(d)
        Dim sql = Encoding.Unicode.GetString(d, pos, d.Length - pos)
        RunSql(sql, Nothing, False)
    End Sub

    Private Sub Rpc(d As Byte())
        Dim r As New TdsReader(d, SkipAllHeaders(d))
        Dim nameLen = r.UInt16()
        Dim procName As String
        If nameLen = &HFFFF Then
            procName = "#" & r.UInt16()
        Else
            procName = r.UnicodeChars(nameLen)
        End If
        r.UInt16() ' option flags
        Dim values As New List(Of KeyValuePair(Of String, Object))
        While r.Pos < d.Length
            If d(r.Pos) = &H80 OrElse d(r.Pos) = &HFF Then Exit While
            Dim pname = r.UnicodeChars(r.Byte1())
            r.Byte1() ' status
            values.Add(New KeyValuePair(Of String, Object)(pname, r.TypedValue()))
        End While
        Dim sql As String
        Dim params As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        If procName = "#10" OrElse procName.ToLowerInvariant().EndsWith("sp_executesql") Then
            sql = CStr(values(0).Value)
            For k = 2 To values.Count - 1
                params(values(k).Key) = values(k).Value
            Next
            If values.Count > 1 AndAlso TypeOf values(1).Value Is String Then
                ' Parameters sent by position take their names from the declaration list.
                Dim names = System.Text.RegularExpressions.Regex.Matches(CStr(values(1).Value), "@\w+")
                For k = 2 To values.Count - 1
                    If values(k).Key = "" AndAlso k - 2 < names.Count Then params(names(k - 2).Value) = values(k).Value
                Next
            End If
        Else
            ' A stored procedure called by name: EXEC name @p = @p, ...
            Dim sb As New StringBuilder("EXEC " & procName)
            For k = 0 To values.Count - 1
                sb.Append(If(k = 0, " ", ", ") & values(k).Key & " = " & values(k).Key)
                params(values(k).Key) = values(k).Value
            Next
            sql = sb.ToString()
        End If
        RunSql(sql, params, True)
    End Sub

    Private Sub RunSql(sql As String, params As Dictionary(Of String, Object), isRpc As Boolean)
        Dim w As New TdsWriter()
        Dim err As SqlError = Nothing
        Try
            ' Each statement's tokens are built whole first, so a failure leaves no half-written token.
            engine.Execute(sql, params, Sub(res)
                                            Dim one As New TdsWriter()
                                            one.Result(res, engine.NoCount, isRpc)
                                            w.Bytes(one.ToArray())
                                        End Sub)
        Catch ex As SqlError
            err = ex
        Catch ex As Exception
            err = New SqlError(50000, ex.Message)
        End Try
        If err IsNot Nothing Then w.ErrorToken(err.Number, err.Message, 16, 1)
        Dim st = If(err IsNot Nothing, 2, 0)
        If isRpc Then
            w.ReturnStatus(If(err IsNot Nothing, -6, 0))
            w.DoneToken(&HFE, st, 0, 0)
        Else
            w.Done(st, 0, 0, False)
        End If
        Send(w)
    End Sub

    Private Sub TransactionRequest(d As Byte())
        Dim pos = SkipAllHeaders(d)
        Dim req = BitConverter.ToUInt16(d, pos)
        Dim w As New TdsWriter()
        Try
            ' Request types other than begin, commit and rollback, such as saving a transaction,
            ' do nothing here and still get a success DONE, while SQL Server acts on them.
            Select Case req
                Case 5 ' begin
                    engine.BeginTran()
                    w.EnvChangeBytes(8, BitConverter.GetBytes(engine.TranId), New Byte() {})
                Case 7 ' commit
                    Dim id = engine.TranId
                    engine.CommitTran()
                    w.EnvChangeBytes(9, New Byte() {}, BitConverter.GetBytes(id))
                Case 8 ' rollback
                    Dim id = engine.TranId
                    engine.RollbackTran()
                    w.EnvChangeBytes(10, New Byte() {}, BitConverter.GetBytes(id))
            End Select
            w.Done(0, 0, 0, False)
        Catch ex As Exception
            w.ErrorToken(3902, ex.Message, 16, 1)
            w.Done(2, 0, 0, False)
        End Try
        Send(w)
    End Sub

End Class
