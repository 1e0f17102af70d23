' Stand-in for Microsoft SQL Server: writes TDS tokens (and reads typed RPC parameter values).

Public Class TdsWriter

    Private ReadOnly ms As New MemoryStream()
    Private Shared ReadOnly Collation() As Byte = {&H9, &H4, &HD0, &H0, &H34}

    Public Function ToArray() As Byte()
        Return ms.ToArray()
    End Function

    Public Sub Byte1(b As Integer)
        ms.WriteByte(CByte(b And &HFF))
    End Sub
    Public Sub Bytes(b As Byte())
        ms.Write(b, 0, b.Length)
    End Sub
    Public Sub UInt16BE(v As Integer)
        Byte1(v >> 8) : Byte1(v)
    End Sub
    Public Sub UInt16(v As Integer)
        Byte1(v) : Byte1(v >> 8)
    End Sub
    Public Sub Int32(v As Integer)
        Bytes(BitConverter.GetBytes(v))
    End Sub
    Public Sub Int64(v As Long)
        Bytes(BitConverter.GetBytes(v))
    End Sub
    Public Sub BVarChar(s As String)
        Byte1(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub USVarChar(s As String)
        UInt16(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub

    ' A token with a two-byte length in front of its body.
    Private Sub Token(type As Integer, body As TdsWriter)
        Dim b = body.ToArray()
        Byte1(type) : UInt16(b.Length) : Bytes(b)
    End Sub

    Public Sub EnvChangeString(type As Integer, newValue As String, oldValue As String)
        Dim b As New TdsWriter()
        b.Byte1(type) : b.BVarChar(newValue) : b.BVarChar(oldValue)
        Token(&HE3, b)
    End Sub

    Public Sub EnvChangeBytes(type As Integer, newValue As Byte(), oldValue As Byte())
        Dim b As New TdsWriter()
        b.Byte1(type)
        b.Byte1(newValue.Length) : b.Bytes(newValue)
        b.Byte1(oldValue.Length) : b.Bytes(oldValue)
        Token(&HE3, b)
    End Sub

    Public Sub EnvChangeCollation()
        EnvChangeBytes(7, Collation, New Byte() {})
    End Sub

    Public Sub LoginAck()
        Dim b As New TdsWriter()
        b.Byte1(1)
        b.Bytes(New Byte() {&H74, 0, 0, 4})
        b.BVarChar("Microsoft SQL Server")
        b.Bytes(New Byte() {11, 0, 8, 0})
        Token(&HAD, b)
    End Sub

    Public Sub ErrorToken(number As Integer, message As String, severity As Integer, state As Integer)
        Dim b As New TdsWriter()
        b.Int32(number) : b.Byte1(state) : b.Byte1(severity)
        ' The server name is always SQLSTANDIN, the procedure name is empty and the line number is
        ' 1, whereas SQL Server reports its own server name and the procedure and line where the
        ' error arose.
        b.USVarChar(message) : b.BVarChar("SQLSTANDIN") : b.BVarChar("") : b.Int32(1)
        Token(&HAA, b)
    End Sub

    Public Sub ReturnStatus(v As Integer)
        Byte1(&H79) : Int32(v)
    End Sub

    Public Sub DoneToken(token As Integer, status As Integer, curCmd As Integer, rowCount As Long)
        Byte1(token) : UInt16(status) : UInt16(curCmd) : Int64(rowCount)
    End Sub

    Public Sub Done(status As Integer, curCmd As Integer, rowCount As Long, inProc As Boolean)
        DoneToken(If(inProc, &HFF, &HFD), status, curCmd, rowCount)
    End Sub

    ' Everything one statement sends back: metadata, browse information, rows and its DONE token.
    Public Sub Result(r As StmtResult, noCount As Boolean, inProc As Boolean)
        If r.Columns IsNot Nothing Then
            ColMetadata(r.Columns)
            If r.Browse Then BrowseInfo(r.Columns)
            For Each row In r.Rows
                Byte1(&HD1)
                For c = 0 To r.Columns.Count - 1
                    Value(r.Columns(c), row(c))
                Next
            Next
        End If
        Dim st = 1
        If r.Counted AndAlso Not noCount Then st = st Or &H10
        Done(st, r.CurCmd, r.RowCount, inProc)
    End Sub

    Private Sub ColMetadata(cols As List(Of ColInfo))
        Byte1(&H81) : UInt16(cols.Count)
        For Each c In cols
            Int32(0)
            Dim flags = If(c.IsComputed, &H20, &H8) Or If(c.NotNull, 0, &H1)
            If c.IsIdentity Then flags = flags Or &H10
            UInt16(flags)
            TypeInfo(c)
            BVarChar(c.Name)
        Next
    End Sub

    Private Sub BrowseInfo(cols As List(Of ColInfo))
        Dim tables As New List(Of String)
        For Each c In cols
            If c.Table <> "" AndAlso Not tables.Contains(c.Table) Then tables.Add(c.Table)
        Next
        Dim t As New TdsWriter()
        For Each n In tables
            t.Byte1(1) : t.USVarChar(n)
        Next
        Token(&HA4, t)
        Dim ci As New TdsWriter()
        For k = 0 To cols.Count - 1
            Dim c = cols(k)
            ci.Byte1(k + 1)
            If c.Table = "" OrElse c.IsComputed Then
                ci.Byte1(0) : ci.Byte1(&H4)
            Else
                ci.Byte1(tables.IndexOf(c.Table) + 1)
                Dim different = c.BaseColumn <> "" AndAlso Not String.Equals(c.BaseColumn, c.Name, StringComparison.OrdinalIgnoreCase)
                ci.Byte1(If(c.IsKey, &H8, 0) Or If(different, &H20, 0))
                If different Then ci.BVarChar(c.BaseColumn)
            End If
        Next
        Token(&HA5, ci)
    End Sub

    ' NOT NULL columns of fixed-length types go as SQL Server sends them: INT4, BIT, FLT8 ... without a length.
    Private Shared Function FixedType(c As ColInfo) As Integer
        If Not c.NotNull Then Return 0
        Select Case c.Kind
            Case ColKind.Int : Return &H38
            Case ColKind.BigInt : Return &H7F
            Case ColKind.SmallInt : Return &H34
            Case ColKind.TinyInt : Return &H30
            Case ColKind.Bit : Return &H32
            Case ColKind.Float : Return &H3E
            Case ColKind.Real : Return &H3B
            Case ColKind.Money : Return &H3C
            Case ColKind.DateTime : Return &H3D
            Case Else : Return 0
        End Select
    End Function

    Private Sub TypeInfo(c As ColInfo)
        If FixedType(c) <> 0 Then Byte1(FixedType(c)) : Return
        Select Case c.Kind
            Case ColKind.Int : Byte1(&H26) : Byte1(4)
            Case ColKind.BigInt : Byte1(&H26) : Byte1(8)
            Case ColKind.SmallInt : Byte1(&H26) : Byte1(2)
            Case ColKind.TinyInt : Byte1(&H26) : Byte1(1)
            Case ColKind.Bit : Byte1(&H68) : Byte1(1)
            Case ColKind.Float : Byte1(&H6D) : Byte1(8)
            Case ColKind.Real : Byte1(&H6D) : Byte1(4)
            Case ColKind.Money : Byte1(&H6E) : Byte1(8)
            ' The maximum length is always 17 bytes, and Value writes 17-byte values to match,
            ' whereas SQL Server sends 5, 9, 13 or 17 bytes depending on the column's precision.
            Case ColKind.Decimal : Byte1(&H6A) : Byte1(17) : Byte1(c.Precision) : Byte1(c.Scale)
            Case ColKind.DateTime : Byte1(&H6F) : Byte1(8)
            Case ColKind.Guid : Byte1(&H24) : Byte1(16)
            ' A varbinary column that is not max always declares 8000 bytes, whereas SQL Server
            ' sends the column's declared length.
            Case ColKind.VarBinary : Byte1(&HA5) : UInt16(If(c.MaxLen < 0, &HFFFF, 8000))
            ' Every column that falls to this case gets the same fixed collation, whereas SQL
            ' Server sends each column's own collation.
            Case Else : Byte1(&HE7) : UInt16(If(c.MaxLen < 0, &HFFFF, Math.Min(8000, Math.Max(1, c.MaxLen) * 2))) : Bytes(Collation)
        End Select
    End Sub

    Private Sub Value(c As ColInfo, v As Object)
        Dim isNull = v Is Nothing OrElse TypeOf v Is DBNull
        If FixedType(c) <> 0 Then
            Dim m As New TdsWriter()
            m.Value(New ColInfo With {.Kind = c.Kind, .Name = c.Name}, v)
            Dim b = m.ToArray()
            ms.Write(b, 1, b.Length - 1)
            Return
        End If
        Select Case c.Kind
            Case ColKind.Int, ColKind.BigInt, ColKind.SmallInt, ColKind.TinyInt
                If isNull Then Byte1(0) : Return
                Dim l = CLng(v)
                Select Case c.Kind
                    Case ColKind.Int : Byte1(4) : Int32(CInt(l))
                    Case ColKind.BigInt : Byte1(8) : Int64(l)
                    Case ColKind.SmallInt : Byte1(2) : UInt16(CInt(l))
                    Case Else : Byte1(1) : Byte1(CInt(l))
                End Select
            Case ColKind.Bit
                If isNull Then Byte1(0) Else Byte1(1) : Byte1(If(CBool(v), 1, 0))
            Case ColKind.Float
                If isNull Then Byte1(0) Else Byte1(8) : Bytes(BitConverter.GetBytes(CDbl(v)))
            Case ColKind.Real
                If isNull Then Byte1(0) Else Byte1(4) : Bytes(BitConverter.GetBytes(CSng(v)))
            Case ColKind.Money
                If isNull Then Byte1(0) : Return
                Dim m = CLng(Math.Round(CDec(v) * 10000D))
                Byte1(8) : Int32(CInt(m >> 32)) : Int32(CInt(m And &HFFFFFFFFL))
            Case ColKind.Decimal
                If isNull Then Byte1(0) : Return
                Dim d = Math.Round(CDec(v), c.Scale)
                For k = 1 To c.Scale : d *= 10D : Next
                Dim bits = Decimal.GetBits(Decimal.Truncate(d))
                Byte1(17) : Byte1(If(d < 0, 0, 1))
                Int32(bits(0)) : Int32(bits(1)) : Int32(bits(2)) : Int32(0)
            Case ColKind.DateTime
                If isNull Then Byte1(0) : Return
                Dim dt = CDate(v)
                Dim days = CInt((dt.Date - New Date(1900, 1, 1)).TotalDays)
                Dim ticks = CInt(Math.Round(dt.TimeOfDay.TotalMilliseconds * 0.3))
                Byte1(8) : Int32(days) : Int32(ticks)
            Case ColKind.Guid
                If isNull Then Byte1(0) : Return
                Byte1(16) : Bytes(DirectCast(v, Guid).ToByteArray())
            Case ColKind.VarBinary
                WriteBytesValue(c, If(isNull, Nothing, DirectCast(v, Byte())))
            Case Else
                WriteBytesValue(c, If(isNull, Nothing, Encoding.Unicode.GetBytes(CStr(v))))
        End Select
    End Sub

    Private Sub WriteBytesValue(c As ColInfo, b As Byte())
        If c.MaxLen >= 0 Then
            If b Is Nothing Then UInt16(&HFFFF) Else UInt16(b.Length) : Bytes(b)
        ElseIf b Is Nothing Then
            Int64(-1)
        Else
            Int64(b.Length)
            If b.Length > 0 Then Int32(b.Length) : Bytes(b)
            Int32(0)
        End If
    End Sub

End Class

' Reads the parts of an RPC request.
Public Class TdsReader
    Private ReadOnly d As Byte()
    Public Pos As Integer

    Public Sub New(data As Byte(), start As Integer)
        d = data : Pos = start
    End Sub

    Public Function Byte1() As Integer
        Pos += 1 : Return d(Pos - 1)
    End Function
    Public Function UInt16() As Integer
        Pos += 2 : Return BitConverter.ToUInt16(d, Pos - 2)
    End Function
    Public Function Int32() As Integer
        Pos += 4 : Return BitConverter.ToInt32(d, Pos - 4)
    End Function
    Public Function Take(n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Array.Copy(d, Pos, b, 0, n) : Pos += n
        Return b
    End Function
    Public Function UnicodeChars(n As Integer) As String
        Dim s = Encoding.Unicode.GetString(d, Pos, n * 2)
        Pos += n * 2
        Return s
    End Function

    ' TYPE_INFO followed by the value; returns DBNull or a .NET value.
    Public Function TypedValue() As Object
        Dim t = Byte1()
        Select Case t
            Case &H30, &H32, &H34, &H38, &H7F, &H3B, &H3E, &H3C, &H7A, &H3D, &H3A
                Dim size = New Dictionary(Of Integer, Integer) From {{&H30, 1}, {&H32, 1}, {&H34, 2}, {&H38, 4}, {&H7F, 8}, {&H3B, 4}, {&H3E, 8}, {&H3C, 8}, {&H7A, 4}, {&H3D, 8}, {&H3A, 4}}(t)
                Return Fixed(t, Take(size))
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24
                Byte1()
                Dim n = Byte1()
                If n = 0 Then Return DBNull.Value
                Dim b = Take(n)
                Select Case t
                    Case &H26 : Return Fixed(If(n = 1, &H30, If(n = 2, &H34, If(n = 4, &H38, &H7F))), b)
                    Case &H68 : Return b(0) <> 0
                    Case &H6D : Return Fixed(If(n = 4, &H3B, &H3E), b)
                    Case &H6E : Return Fixed(If(n = 4, &H7A, &H3C), b)
                    Case &H6F : Return Fixed(If(n = 4, &H3A, &H3D), b)
                    Case Else : Return New Guid(b)
                End Select
            Case &H6A, &H6C
                Byte1()
                Byte1()
                Dim scale = Byte1()
                Dim n = Byte1()
                If n = 0 Then Return DBNull.Value
                Dim sign = Byte1()
                Dim mag = Take(n - 1)
                Dim v As Decimal = 0
                For k = mag.Length - 1 To 0 Step -1 : v = v * 256D + mag(k) : Next
                For k = 1 To scale : v /= 10D : Next
                Return If(sign = 0, -v, v)
            Case &H28
                Dim n = Byte1()
                If n = 0 Then Return DBNull.Value
                Dim b = Take(3)
                Return New Date(1, 1, 1).AddDays(b(0) Or (b(1) << 8) Or (b(2) << 16))
            Case &H29, &H2A, &H2B
                Dim scale = Byte1()
                Dim n = Byte1()
                If n = 0 Then Return DBNull.Value
                Dim b = Take(n)
                Dim tlen = If(scale <= 2, 3, If(scale <= 4, 4, 5))
                Dim units As Long = 0
                For k = tlen - 1 To 0 Step -1 : units = units * 256 + b(k) : Next
                Dim ticks = units
                For k = scale To 6 : ticks *= 10 : Next
                Dim time = New TimeSpan(ticks)
                ' A time value comes back as a date on the first day of 1900, and a datetimeoffset
                ' loses its two-byte offset, whereas SQL Server keeps a time as a time and a
                ' datetimeoffset with its offset.
                If t = &H29 Then Return New Date(1900, 1, 1).Add(time)
                Dim days = b(tlen) Or (b(tlen + 1) << 8) Or (b(tlen + 2) << 16)
                Return New Date(1, 1, 1).AddDays(days).Add(time)
            Case &HA5, &HA7, &HAD, &HAF, &HE7, &HEF
                Dim max = UInt16()
                If t <> &HA5 AndAlso t <> &HAD Then Take(5)
                Dim b As Byte()
                If max = &HFFFF Then
                    b = Plp()
                Else
                    Dim n = UInt16()
                    b = If(n = &HFFFF, Nothing, Take(n))
                End If
                Return BytesAs(t, b)
            Case &H23, &H63, &H22
                Int32()
                If t <> &H22 Then Take(5)
                Dim n = Int32()
                Return BytesAs(t, If(n = -1, Nothing, Take(n)))
            Case &H1F
                Return DBNull.Value
            Case Else
                ' Types missing from the cases above, such as xml or table-valued parameters, fail
                ' here with error 8016, though SQL Server accepts them.
                Throw New SqlError(8016, "The incoming parameter type &H" & Hex(t) & " is not supported.")
        End Select
    End Function

    Private Function Plp() As Byte()
        Dim total = BitConverter.ToInt64(d, Pos) : Pos += 8
        If total = -1 Then Return Nothing
        Dim ms As New MemoryStream()
        Do
            Dim n = Int32()
            If n = 0 Then Exit Do
            ms.Write(d, Pos, n) : Pos += n
        Loop
        Return ms.ToArray()
    End Function

    Private Shared Function BytesAs(t As Integer, b As Byte()) As Object
        If b Is Nothing Then Return DBNull.Value
        Select Case t
            Case &HA5, &HAD, &H22 : Return b
            Case &HE7, &HEF, &H63 : Return Encoding.Unicode.GetString(b)
            Case Else : Return Encoding.GetEncoding(1252).GetString(b)
        End Select
    End Function

    Private Shared Function Fixed(t As Integer, b As Byte()) As Object
        Select Case t
            Case &H30 : Return CInt(b(0))
            Case &H32 : Return b(0) <> 0
            Case &H34 : Return CInt(BitConverter.ToInt16(b, 0))
            Case &H38 : Return BitConverter.ToInt32(b, 0)
            Case &H7F : Return BitConverter.ToInt64(b, 0)
            Case &H3B : Return CDbl(BitConverter.ToSingle(b, 0))
            Case &H3E : Return BitConverter.ToDouble(b, 0)
            Case &H3C : Return CDec((CLng(BitConverter.ToInt32(b, 0)) << 32 Or BitConverter.ToUInt32(b, 4))) / 10000D
            Case &H7A : Return CDec(BitConverter.ToInt32(b, 0)) / 10000D
            Case &H3D
                Return New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(b, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(b, 4) / 0.3))
            Case Else
                Return New Date(1900, 1, 1).AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2))
        End Select
    End Function
End Class
