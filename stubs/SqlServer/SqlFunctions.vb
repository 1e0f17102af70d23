' Stand-in for Microsoft SQL Server: T-SQL built-in functions (and dbo.ISOGetDate) for SQLite.
Imports System.Globalization
Imports Mono.Data.Sqlite

Public Module SqlFunctions

    Public ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Public Const DateFormat As String = "yyyy-MM-dd HH:mm:ss.fff"

    Public Sub RegisterAll()
        For Each t In GetType(SqlFunctions).Assembly.GetTypes()
            If t.IsSubclassOf(GetType(SqliteFunction)) Then SqliteFunction.RegisterFunction(t)
        Next
    End Sub

    Public Function IsNull(v As Object) As Boolean
        Return v Is Nothing OrElse TypeOf v Is DBNull
    End Function

    Public Function ToDate(v As Object, Optional style As Integer = 0) As Date
        If TypeOf v Is Date Then Return CDate(v)
        If TypeOf v Is Long OrElse TypeOf v Is Double OrElse TypeOf v Is Integer Then Return New Date(1900, 1, 1).AddDays(CDbl(v))
        Dim s = CStr(v).Trim()
        Dim formats As String()
        Select Case style
            Case 103, 3 : formats = {"dd/MM/yyyy", "dd/MM/yyyy HH:mm:ss", "dd/MM/yy"}
            Case Else : formats = {DateFormat, "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm", "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-ddTHH:mm:ss.fff",
                "MM/dd/yyyy", "M/d/yyyy", "M/d/yyyy h:mm:ss tt", "M/d/yyyy H:mm:ss", "M/d/yyyy H:mm", "yyyyMMdd", "HH:mm:ss", "HH:mm", "H:mm:ss", "h:mm:ss tt", "h:mm tt", "HH:mm:ss.fff", "yyyy-MM-dd HH:mm:ss.fffffff"}
        End Select
        Dim d As Date
        If Date.TryParseExact(s, formats, Inv, DateTimeStyles.AllowWhiteSpaces Or DateTimeStyles.NoCurrentDateDefault, d) Then
            If d.Year = 1 Then d = New Date(1900, 1, 1).Add(d.TimeOfDay)
            Return d
        End If
        If Date.TryParse(s, Inv, DateTimeStyles.AllowWhiteSpaces, d) Then Return d
        Throw New SqlError(241, "Conversion failed when converting date and/or time from character string.")
    End Function

    ' SQL Server keeps datetime to 1/300 of a second; so does the text stored here.
    Public Function DateStr(d As Date) As String
        Dim ticks = Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3)
        d = d.Date.AddMilliseconds(Math.Round(ticks / 0.3))
        Return d.ToString(DateFormat, Inv)
    End Function

    Public Function DateAdd(part As String, n As Double, d As Date) As Date
        Dim i = CInt(Math.Truncate(n))
        Select Case part
            Case "year", "yy", "yyyy" : Return d.AddYears(i)
            Case "quarter", "qq", "q" : Return d.AddMonths(3 * i)
            Case "month", "mm", "m" : Return d.AddMonths(i)
            Case "week", "wk", "ww" : Return d.AddDays(7 * i)
            Case "hour", "hh" : Return d.AddHours(i)
            Case "minute", "mi", "n" : Return d.AddMinutes(i)
            Case "second", "ss", "s" : Return d.AddSeconds(i)
            Case "millisecond", "ms" : Return d.AddMilliseconds(i)
            Case Else : Return d.AddDays(i)
        End Select
    End Function

    ' Counts the boundaries crossed, as SQL Server's DATEDIFF does.
    Public Function DateDiff(part As String, a As Date, b As Date) As Long
        Select Case part
            Case "year", "yy", "yyyy" : Return b.Year - a.Year
            Case "quarter", "qq", "q" : Return (b.Year * 4 + (b.Month - 1) \ 3) - (a.Year * 4 + (a.Month - 1) \ 3)
            Case "month", "mm", "m" : Return (b.Year * 12 + b.Month) - (a.Year * 12 + a.Month)
            Case "week", "wk", "ww"
                Return CLng(Math.Floor((b.Date - New Date(1899, 12, 31)).TotalDays / 7) - Math.Floor((a.Date - New Date(1899, 12, 31)).TotalDays / 7))
            Case "hour", "hh" : Return CLng(Math.Floor((b - Date.MinValue).TotalHours) - Math.Floor((a - Date.MinValue).TotalHours))
            Case "minute", "mi", "n" : Return CLng(Math.Floor((b - Date.MinValue).TotalMinutes) - Math.Floor((a - Date.MinValue).TotalMinutes))
            Case "second", "ss", "s" : Return CLng(Math.Floor((b - Date.MinValue).TotalSeconds) - Math.Floor((a - Date.MinValue).TotalSeconds))
            Case "millisecond", "ms" : Return CLng((b - a).TotalMilliseconds)
            Case Else : Return CLng((b.Date - a.Date).TotalDays)
        End Select
    End Function

    Public Function DatePart(part As String, d As Date) As Long
        Select Case part
            Case "year", "yy", "yyyy" : Return d.Year
            Case "quarter", "qq", "q" : Return (d.Month - 1) \ 3 + 1
            Case "month", "mm", "m" : Return d.Month
            Case "dayofyear", "dy", "y" : Return d.DayOfYear
            ' Weeks always start on Sunday here, unlike SQL Server, where week and weekday parts
            ' follow the session's SET DATEFIRST value.
            Case "week", "wk", "ww" : Return CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(d, CalendarWeekRule.FirstDay, DayOfWeek.Sunday)
            Case "weekday", "dw" : Return d.DayOfWeek + 1
            Case "hour", "hh" : Return d.Hour
            Case "minute", "mi", "n" : Return d.Minute
            Case "second", "ss", "s" : Return d.Second
            Case "millisecond", "ms" : Return d.Millisecond
            Case Else : Return d.Day
        End Select
    End Function

    ' Days since 1900-01-01, the number SQL Server adds and subtracts datetimes by.
    Public Function Days(d As Date) As Double
        Return (d - New Date(1900, 1, 1)).TotalDays
    End Function

    Public Function IsDateText(v As Object) As Boolean
        Return TypeOf v Is Date OrElse (TypeOf v Is String AndAlso System.Text.RegularExpressions.Regex.IsMatch(CStr(v), "^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d\.\d{3}$"))
    End Function

    ' CONVERT(type, value [, style]) and CAST(value AS type).
    Public Function Convert(type As String, v As Object, style As Integer) As Object
        If IsNull(v) Then Return DBNull.Value
        Dim t = type.ToLowerInvariant().Replace(" ", "")
        Dim len = -1
        Dim p = t.IndexOf("("c)
        Dim args = ""
        If p >= 0 Then
            args = t.Substring(p + 1).TrimEnd(")"c)
            t = t.Substring(0, p)
            Dim n As Integer
            If Integer.TryParse(args.Split(","c)(0), n) Then len = n
        End If
        Select Case t
            Case "varchar", "nvarchar", "char", "nchar", "text", "ntext", "sysname"
                Dim s As String
                If IsDateText(v) Then
                    Dim d = ToDate(v)
                    Select Case style
                        Case 1 : s = d.ToString("MM/dd/yy", Inv)
                        Case 101 : s = d.ToString("MM/dd/yyyy", Inv)
                        Case 3 : s = d.ToString("dd/MM/yy", Inv)
                        Case 103 : s = d.ToString("dd/MM/yyyy", Inv)
                        Case 110 : s = d.ToString("MM-dd-yyyy", Inv)
                        Case 112 : s = d.ToString("yyyyMMdd", Inv)
                        Case 8, 108 : s = d.ToString("HH:mm:ss", Inv)
                        Case 14, 114 : s = d.ToString("HH:mm:ss:fff", Inv)
                        Case 20, 120 : s = d.ToString("yyyy-MM-dd HH:mm:ss", Inv)
                        Case 21, 121 : s = d.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv)
                        Case 126 : s = d.ToString("yyyy-MM-ddTHH:mm:ss.fff", Inv)
                        Case Else : s = d.ToString("MMM", Inv) & " " & d.Day.ToString().PadLeft(2) & " " & d.Year & " " & (If(d.Hour Mod 12 = 0, 12, d.Hour Mod 12)).ToString().PadLeft(2) & ":" & d.ToString("mm", Inv) & If(d.Hour < 12, "AM", "PM")
                    End Select
                ElseIf TypeOf v Is Double Then
                    ' A float becomes fixed-point text with up to six decimals here, unlike SQL
                    ' Server, whose default style shows at most six significant digits and
                    ' switches to scientific notation, so 1234567.0 gives '1234567' here but
                    ' '1.23457e+006' there.
                    s = CDbl(v).ToString("0.######", Inv)
                ElseIf TypeOf v Is Byte() Then
                    s = If(t.StartsWith("n"), Encoding.Unicode, Encoding.GetEncoding(1252)).GetString(DirectCast(v, Byte()))
                Else
                    s = System.Convert.ToString(v, Inv)
                End If
                If len < 0 AndAlso p < 0 AndAlso (t = "varchar" OrElse t = "nvarchar") Then len = 30
                If len > 0 AndAlso s.Length > len Then s = s.Substring(0, len)
                Return s
            Case "int", "integer", "bigint", "smallint", "tinyint"
                If IsDateText(v) Then Return CLng(Math.Round(Days(ToDate(v)), MidpointRounding.AwayFromZero))
                If TypeOf v Is String Then
                    Dim s = CStr(v).Trim()
                    Dim l As Long
                    If Long.TryParse(s, NumberStyles.AllowLeadingSign, Inv, l) Then Return l
                    Throw New SqlError(245, "Conversion failed when converting the varchar value '" & s & "' to data type int.")
                End If
                ' A binary value always converts to 0 in this stub, unlike SQL Server, which reads
                ' the bytes as a big-endian integer, so CAST(0x0000000A AS int) gives 10 there.
                If TypeOf v Is Byte() Then Return CLng(0)
                Return CLng(Math.Truncate(System.Convert.ToDouble(v, Inv)))
            Case "bit"
                If TypeOf v Is String Then
                    Dim s = CStr(v).Trim()
                    If s.Equals("true", StringComparison.OrdinalIgnoreCase) Then Return 1L
                    If s.Equals("false", StringComparison.OrdinalIgnoreCase) Then Return 0L
                End If
                Return If(System.Convert.ToDouble(v, Inv) <> 0, 1L, 0L)
            Case "float", "real", "money", "smallmoney"
                Return System.Convert.ToDouble(v, Inv)
            Case "decimal", "numeric"
                Dim scale = 0
                If args.Contains(",") Then scale = CInt(args.Split(","c)(1))
                Return Math.Round(System.Convert.ToDouble(v, Inv), scale, MidpointRounding.AwayFromZero)
            Case "datetime", "smalldatetime", "datetime2"
                Return DateStr(ToDate(v, style))
            Case "date"
                Return DateStr(ToDate(v, style).Date)
            Case "time"
                Return DateStr(New Date(1900, 1, 1).Add(ToDate(v, style).TimeOfDay))
            Case "uniqueidentifier"
                Return New Guid(CStr(v)).ToString().ToUpperInvariant()
            Case "varbinary", "binary", "image"
                If TypeOf v Is String Then Return Encoding.Unicode.GetBytes(CStr(v))
                Return v
            Case Else
                Return v
        End Select
    End Function

End Module

' dbo.ISOGetDate() and GETDATE(): the server's local time.
<SqliteFunction(Name:="isogetdate", Arguments:=0, FuncType:=FunctionType.Scalar)>
Public Class FnGetDate : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        Return DateStr(Now)
    End Function
End Class

<SqliteFunction(Name:="tsql_getutcdate", Arguments:=0, FuncType:=FunctionType.Scalar)>
Public Class FnGetUtcDate : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        Return DateStr(Date.UtcNow)
    End Function
End Class

<SqliteFunction(Name:="tsql_convert", Arguments:=-1, FuncType:=FunctionType.Scalar)>
Public Class FnConvert : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        Return SqlFunctions.Convert(CStr(a(0)), a(1), If(a.Length > 2 AndAlso Not IsNull(a(2)), CInt(a(2)), 0))
    End Function
End Class

<SqliteFunction(Name:="tsql_dateadd", Arguments:=3, FuncType:=FunctionType.Scalar)>
Public Class FnDateAdd : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        If IsNull(a(1)) OrElse IsNull(a(2)) Then Return DBNull.Value
        Return DateStr(SqlFunctions.DateAdd(CStr(a(0)), System.Convert.ToDouble(a(1)), ToDate(a(2))))
    End Function
End Class

<SqliteFunction(Name:="tsql_datediff", Arguments:=3, FuncType:=FunctionType.Scalar)>
Public Class FnDateDiff : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        If IsNull(a(1)) OrElse IsNull(a(2)) Then Return DBNull.Value
        Return SqlFunctions.DateDiff(CStr(a(0)), ToDate(a(1)), ToDate(a(2)))
    End Function
End Class

<SqliteFunction(Name:="tsql_datepart", Arguments:=2, FuncType:=FunctionType.Scalar)>
Public Class FnDatePart : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        If IsNull(a(1)) Then Return DBNull.Value
        Return SqlFunctions.DatePart(CStr(a(0)), ToDate(a(1)))
    End Function
End Class

<SqliteFunction(Name:="tsql_datename", Arguments:=2, FuncType:=FunctionType.Scalar)>
Public Class FnDateName : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        If IsNull(a(1)) Then Return DBNull.Value
        Dim d = ToDate(a(1))
        Select Case CStr(a(0))
            ' Month and weekday names are always English here, unlike SQL Server, where DATENAME
            ' follows the session's language setting.
            Case "month", "mm", "m" : Return d.ToString("MMMM", Inv)
            Case "weekday", "dw" : Return d.ToString("dddd", Inv)
            Case Else : Return SqlFunctions.DatePart(CStr(a(0)), d).ToString()
        End Select
    End Function
End Class

<SqliteFunction(Name:="tsql_year", Arguments:=1, FuncType:=FunctionType.Scalar)>
Public Class FnYear : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        Return If(IsNull(a(0)), DBNull.Value, CObj(CLng(ToDate(a(0)).Year)))
    End Function
End Class

<SqliteFunction(Name:="tsql_month", Arguments:=1, FuncType:=FunctionType.Scalar)>
Public Class FnMonth : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        Return If(IsNull(a(0)), DBNull.Value, CObj(CLng(ToDate(a(0)).Month)))
    End Function
End Class

<SqliteFunction(Name:="tsql_day", Arguments:=1, FuncType:=FunctionType.Scalar)>
Public Class FnDay : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        Return If(IsNull(a(0)), DBNull.Value, CObj(CLng(ToDate(a(0)).Day)))
    End Function
End Class

<SqliteFunction(Name:="tsql_len", Arguments:=1, FuncType:=FunctionType.Scalar)>
Public Class FnLen : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        Return If(IsNull(a(0)), DBNull.Value, CObj(CLng(System.Convert.ToString(a(0), Inv).TrimEnd(" "c).Length)))
    End Function
End Class

<SqliteFunction(Name:="tsql_charindex", Arguments:=-1, FuncType:=FunctionType.Scalar)>
Public Class FnCharIndex : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        If IsNull(a(0)) OrElse IsNull(a(1)) Then Return DBNull.Value
        Dim s = System.Convert.ToString(a(1), Inv)
        Dim start = If(a.Length > 2 AndAlso Not IsNull(a(2)), Math.Max(1, CInt(a(2))), 1)
        If start > s.Length Then Return 0L
        Return CLng(s.IndexOf(System.Convert.ToString(a(0), Inv), start - 1, StringComparison.OrdinalIgnoreCase) + 1)
    End Function
End Class

<SqliteFunction(Name:="tsql_substring", Arguments:=3, FuncType:=FunctionType.Scalar)>
Public Class FnSubstring : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        If IsNull(a(0)) OrElse IsNull(a(1)) OrElse IsNull(a(2)) Then Return DBNull.Value
        Dim s = System.Convert.ToString(a(0), Inv)
        Dim first = Math.Max(1, CLng(a(1))), last = Math.Min(s.Length, CLng(a(1)) + CLng(a(2)) - 1)
        ' A negative length gives an empty string in this stub, unlike SQL Server, which raises an
        ' invalid length error for SUBSTRING.
        If last < first Then Return ""
        Return s.Substring(CInt(first - 1), CInt(last - first + 1))
    End Function
End Class

<SqliteFunction(Name:="tsql_left", Arguments:=2, FuncType:=FunctionType.Scalar)>
Public Class FnLeft : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        If IsNull(a(0)) OrElse IsNull(a(1)) Then Return DBNull.Value
        Dim s = System.Convert.ToString(a(0), Inv)
        ' A negative count gives an empty string here, unlike SQL Server, which raises an invalid
        ' length error for LEFT.
        Return s.Substring(0, CInt(Math.Max(0, Math.Min(s.Length, CLng(a(1))))))
    End Function
End Class

<SqliteFunction(Name:="tsql_right", Arguments:=2, FuncType:=FunctionType.Scalar)>
Public Class FnRight : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        If IsNull(a(0)) OrElse IsNull(a(1)) Then Return DBNull.Value
        Dim s = System.Convert.ToString(a(0), Inv)
        ' A negative count gives an empty string here, unlike SQL Server, which raises an invalid
        ' length error for RIGHT.
        Dim n = CInt(Math.Max(0, Math.Min(s.Length, CLng(a(1)))))
        Return s.Substring(s.Length - n)
    End Function
End Class

<SqliteFunction(Name:="tsql_newid", Arguments:=0, FuncType:=FunctionType.Scalar)>
Public Class FnNewId : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        Return Guid.NewGuid().ToString().ToUpperInvariant()
    End Function
End Class

<SqliteFunction(Name:="tsql_space", Arguments:=1, FuncType:=FunctionType.Scalar)>
Public Class FnSpace : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        ' A negative count gives an empty string here, unlike SQL Server, where SPACE returns NULL
        ' for a negative count.
        Return If(IsNull(a(0)), DBNull.Value, CObj(New String(" "c, CInt(Math.Max(0, CLng(a(0)))))))
    End Function
End Class

<SqliteFunction(Name:="tsql_replicate", Arguments:=2, FuncType:=FunctionType.Scalar)>
Public Class FnReplicate : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        If IsNull(a(0)) OrElse IsNull(a(1)) Then Return DBNull.Value
        ' A negative count gives an empty string here, unlike SQL Server, where REPLICATE returns
        ' NULL for a negative count.
        Return String.Concat(Enumerable.Repeat(System.Convert.ToString(a(0), Inv), CInt(Math.Max(0, CLng(a(1))))))
    End Function
End Class

<SqliteFunction(Name:="tsql_isnumeric", Arguments:=1, FuncType:=FunctionType.Scalar)>
Public Class FnIsNumeric : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        If IsNull(a(0)) Then Return 0L
        Dim d As Double
        ' Only text that Double.TryParse accepts with NumberStyles.Float counts as numeric here,
        ' unlike SQL Server's ISNUMERIC, which also returns 1 for text such as '$' or '1,000'.
        Return If(Double.TryParse(System.Convert.ToString(a(0), Inv), NumberStyles.Float, Inv, d), 1L, 0L)
    End Function
End Class

<SqliteFunction(Name:="tsql_isdate", Arguments:=1, FuncType:=FunctionType.Scalar)>
Public Class FnIsDate : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        If IsNull(a(0)) Then Return 0L
        Try
            ToDate(a(0))
            Return 1L
        Catch ex As SqlError
            Return 0L
        End Try
    End Function
End Class

<SqliteFunction(Name:="tsql_ceiling", Arguments:=1, FuncType:=FunctionType.Scalar)>
Public Class FnCeiling : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        If IsNull(a(0)) Then Return DBNull.Value
        If TypeOf a(0) Is Long Then Return a(0)
        Return Math.Ceiling(System.Convert.ToDouble(a(0), Inv))
    End Function
End Class

<SqliteFunction(Name:="tsql_floor", Arguments:=1, FuncType:=FunctionType.Scalar)>
Public Class FnFloor : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        If IsNull(a(0)) Then Return DBNull.Value
        If TypeOf a(0) Is Long Then Return a(0)
        Return Math.Floor(System.Convert.ToDouble(a(0), Inv))
    End Function
End Class

<SqliteFunction(Name:="tsql_round", Arguments:=-1, FuncType:=FunctionType.Scalar)>
Public Class FnRound : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        If IsNull(a(0)) Then Return DBNull.Value
        Dim n = If(a.Length > 1, CInt(a(1)), 0)
        Dim truncate = a.Length > 2 AndAlso Not IsNull(a(2)) AndAlso CLng(a(2)) <> 0
        Dim f = Math.Pow(10, n)
        Dim v = System.Convert.ToDouble(a(0), Inv) * f
        v = If(truncate, Math.Truncate(v), Math.Round(v, MidpointRounding.AwayFromZero)) / f
        If TypeOf a(0) Is Long Then Return CLng(v)
        Return v
    End Function
End Class

<SqliteFunction(Name:="tsql_power", Arguments:=2, FuncType:=FunctionType.Scalar)>
Public Class FnPower : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        If IsNull(a(0)) OrElse IsNull(a(1)) Then Return DBNull.Value
        Return Math.Pow(System.Convert.ToDouble(a(0), Inv), System.Convert.ToDouble(a(1), Inv))
    End Function
End Class

<SqliteFunction(Name:="tsql_square", Arguments:=1, FuncType:=FunctionType.Scalar)>
Public Class FnSquare : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        If IsNull(a(0)) Then Return DBNull.Value
        Dim v = System.Convert.ToDouble(a(0), Inv)
        Return v * v
    End Function
End Class

<SqliteFunction(Name:="tsql_sqrt", Arguments:=1, FuncType:=FunctionType.Scalar)>
Public Class FnSqrt : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        If IsNull(a(0)) Then Return DBNull.Value
        Return Math.Sqrt(System.Convert.ToDouble(a(0), Inv))
    End Function
End Class

<SqliteFunction(Name:="tsql_str", Arguments:=-1, FuncType:=FunctionType.Scalar)>
Public Class FnStr : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        If IsNull(a(0)) Then Return DBNull.Value
        Dim len = If(a.Length > 1, CInt(a(1)), 10), dec = If(a.Length > 2, CInt(a(2)), 0)
        Dim s = Math.Round(System.Convert.ToDouble(a(0), Inv), dec, MidpointRounding.AwayFromZero).ToString("F" & dec, Inv)
        Return If(s.Length > len, New String("*"c, len), s.PadLeft(len))
    End Function
End Class

' The last part of an object name: 'dbo.[Table]' -> 'Table'.
<SqliteFunction(Name:="tsql_objname", Arguments:=1, FuncType:=FunctionType.Scalar)>
Public Class FnObjName : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        If IsNull(a(0)) Then Return DBNull.Value
        Return CStr(a(0)).Split("."c).Last().Trim("["c, "]"c, """"c)
    End Function
End Class

' datetime + datetime / datetime + n days (DataDate + DataTime).
<SqliteFunction(Name:="tsql_dtadd", Arguments:=2, FuncType:=FunctionType.Scalar)>
Public Class FnDtAdd : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        If IsNull(a(0)) OrElse IsNull(a(1)) Then Return DBNull.Value
        Return DateStr(New Date(1900, 1, 1).AddDays(DayNumber(a(0)) + DayNumber(a(1))))
    End Function
    Public Shared Function DayNumber(v As Object) As Double
        If TypeOf v Is Long OrElse TypeOf v Is Double Then Return System.Convert.ToDouble(v, Inv)
        Dim n As Double
        If TypeOf v Is String AndAlso Double.TryParse(CStr(v), NumberStyles.Float, Inv, n) Then Return n
        Return Days(ToDate(v))
    End Function
End Class

' datetime - datetime / datetime - n days.
<SqliteFunction(Name:="tsql_dtsub", Arguments:=2, FuncType:=FunctionType.Scalar)>
Public Class FnDtSub : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        If IsNull(a(0)) OrElse IsNull(a(1)) Then Return DBNull.Value
        Return DateStr(New Date(1900, 1, 1).AddDays(FnDtAdd.DayNumber(a(0)) - FnDtAdd.DayNumber(a(1))))
    End Function
End Class

' HASHBYTES('SHA1', value): the hash of the value's bytes (text as CONVERT(VARBINARY) gives it, UTF-16).
<SqliteFunction(Name:="tsql_hashbytes", Arguments:=2, FuncType:=FunctionType.Scalar)>
Public Class FnHashBytes : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        If IsNull(a(1)) Then Return DBNull.Value
        Using h = Security.Cryptography.HashAlgorithm.Create(CStr(a(0)).ToUpperInvariant().Replace("SHA2_", "SHA"))
            ' Text is always hashed as UTF-16 bytes here, unlike SQL Server, which hashes a
            ' varchar value in its single-byte code page, so a varchar input gives a different
            ' hash there.
            Return h.ComputeHash(FnBinConcat.Bytes(a(1)))
        End Using
    End Function
End Class

' binary + binary: the bytes of both, one after the other.
<SqliteFunction(Name:="tsql_binconcat", Arguments:=2, FuncType:=FunctionType.Scalar)>
Public Class FnBinConcat : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        If IsNull(a(0)) OrElse IsNull(a(1)) Then Return DBNull.Value
        Return Bytes(a(0)).Concat(Bytes(a(1))).ToArray()
    End Function
    Public Shared Function Bytes(v As Object) As Byte()
        If TypeOf v Is Byte() Then Return DirectCast(v, Byte())
        If TypeOf v Is Long Then Return BitConverter.GetBytes(CInt(v)).Reverse().ToArray()
        Return Encoding.Unicode.GetBytes(System.Convert.ToString(v, Inv))
    End Function
End Class

' CONTEXT_INFO(): the value the session set with SET CONTEXT_INFO (NULL until then).
<SqliteFunction(Name:="tsql_context_info", Arguments:=0, FuncType:=FunctionType.Scalar)>
Public Class FnContextInfo : Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        Return If(SqlEngine.ContextInfo, CObj(DBNull.Value))
    End Function
End Class
