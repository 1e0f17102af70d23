' Provides shared date and time helpers that adapt to the machine's short date format. They turn
' typed digits into text that can be parsed as a date or time, read the current time from the
' database server, and render Date values as SQL literals for SQL Server or Access. SetDateFormat
' has to run first, because it fills the shared separator and format fields that ExpandCentury,
' AddDateSeparator, AddTimeSeparator, DateToString and the other string conversions read. In
' memory, time-only values sit on 0001-01-01 (MinTime); when sent to a database they sit on
' 1899-12-30. Date.MinValue, written CDate(Nothing), stands for an empty date. Most conversions
' swallow exceptions and return empty text, and the String-to-Date/Time methods return True when
' they fail.
Imports System.Data.SqlClient
Imports System.Data.OleDb

Public Class NDDateTime
    ''' <summary>
    ''' MinYear and MaxYear bound MinDate, MaxDate and MinDateTime below, giving a working range of
    ''' 1980-01-01 to 2029-12-31.
    ''' </summary>
    Private Const MinYear As Integer = 1980
    Private Const MaxYear As Integer = 2029
    Private Const BaseYear2000 As Integer = 2050
    ''' <summary>
    ''' These US defaults are copied into the shared fields at the start of SetDateFormat, so they
    ''' stay in effect if culture detection fails.
    ''' </summary>
    Private Const defSysDateOrder As String = "mdy"
    Private Const defDateSeparator As String = "/"
    Private Const defDateFormatMD As String = "M/d"
    Private Const defDateFormatMMDD As String = "MM/dd"
    Private Const defDateFormatMDYY As String = "M/d/yy"
    Private Const defDateFormatMMDDYY As String = "MM/dd/yy"
    Private Const defDateFormatMDYYYY As String = "M/d/yyyy"
    Private Const defDateFormatMMDDYYYY As String = "MM/dd/yyyy"
    Private Const defDateFormatShort As String = "M/d/yy"
    Private Const defTimeSeparator As String = ":"
    Private Const defTimeFormatShort As String = "HH:mm"
    Private Const defTimeFormatLong As String = "HH:mm:ss"

    ''' <summary>
    ''' These are Nothing until SetDateFormat runs, and every formatting and separator helper below
    ''' reads them.
    ''' </summary>
    Friend Shared SysDateOrder As String
    Friend Shared DateSeparator As String
    Friend Shared DateFormatMD As String
    Friend Shared DateFormatMMDD As String
    Friend Shared DateFormatMDYY As String
    Friend Shared DateFormatMMDDYY As String
    Friend Shared DateFormatMDYYYY As String
    Friend Shared DateFormatMMDDYYYY As String
    Friend Shared DateFormatShort As String
    Friend Shared TimeSeparator As String
    Friend Shared TimeFormatShort As String
    Friend Shared TimeFormatLong As String

    ''' <summary>
    ''' CDate(Nothing) is Date.MinValue, 0001-01-01 00:00:00, which is the empty-date value that the
    ''' methods below compare against.
    ''' </summary>
    Friend Shared NullDate As Date = CDate(Nothing)
    ''' <summary>
    ''' 1899-12-30 is the OLE Automation zero date, which Access uses as the date part of time-only
    ''' values.
    ''' </summary>
    Friend Shared AccessNullDate As Date = New Date(1899, 12, 30)
    ''' <summary>
    ''' This is evaluated once when the type is first used, so the 99-year window around the current
    ''' year does not move while the process runs.
    ''' </summary>
    Friend Shared AbsoluteMinDate As Date = New Date(Now.Year - 99, 1, 1)
    Friend Shared AbsoluteMaxDate As Date = New Date(Now.Year + 99, 12, 31)
    Friend Shared MinDate As Date = New Date(MinYear, 1, 1)
    Friend Shared MaxDate As Date = New Date(MaxYear, 12, 31)
    ''' <summary>
    ''' MinTime equals NullDate, so a midnight time produced by TimeOnly cannot be told apart from
    ''' an empty date.
    ''' </summary>
    Friend Shared MinTime As Date = New Date(1, 1, 1, 0, 0, 0)
    Friend Shared MaxTime As Date = New Date(1, 1, 1, 23, 59, 59)
    Friend Shared MinDateTime As Date = New Date(MinYear, 1, 1, 0, 0, 0)
    Friend Shared DbMinTime As Date = New Date(1899, 12, 30, 0, 0, 0)

    ''' <summary>
    ''' Formats a known date with the current culture's short date pattern, then works out from the
    ''' output which component comes first, which separator is used and the component order. From
    ''' those it rebuilds the shared format strings.
    ''' </summary>
    Friend Shared Sub SetDateFormat()
        ' Defaults are assigned before the Try so that any exception in detection leaves
        ' consistent US formats rather than Nothing.
        SysDateOrder = defSysDateOrder
        DateSeparator = "/"
        DateFormatMD = defDateFormatMD
        DateFormatMMDD = defDateFormatMMDD
        DateFormatMDYY = defDateFormatMDYY
        DateFormatMMDDYY = defDateFormatMMDDYY
        DateFormatMDYYYY = defDateFormatMDYYYY
        DateFormatMMDDYYYY = defDateFormatMMDDYYYY
        DateFormatShort = defDateFormatMDYY
        TimeSeparator = defTimeSeparator
        TimeFormatShort = defTimeFormatShort
        TimeFormatLong = defTimeFormatLong

        Try
            Dim sysDate19, tDateOrder As String
            ' The date 1999-12-20 is chosen because its four possible leading pairs, 19, 99, 12
            ' and 20, are all different, so the first two characters show whether a four-digit
            ' year, a two-digit year, the month or the day leads.
            Dim sysDate As New Date(1999, 12, 20)
            sysDate19 = sysDate.ToShortDateString
            '-------------------------------------------------------------------
            ' Get date format elements
            '-------------------------------------------------------------------
            sysDate19.IndexOf("1999")
            tDateOrder = sysDate19.Substring(0, 2)
            Select Case tDateOrder
                ' A four-digit year leads, as in "1999-12-20", so the separator is at index 4 and
                ' the next two characters decide between ymd and ydm.
                Case "19"
                    DateSeparator = sysDate19.Substring(4, 1)
                    If sysDate19.Substring(5, 2) = "12" Then
                        SysDateOrder = "ymd"
                    Else
                        SysDateOrder = "ydm"
                    End If
                ' A two-digit year leads, as in "99.12.20", so the separator is at index 2.
                Case "99"
                    DateSeparator = sysDate19.Substring(2, 1)
                    If sysDate19.Substring(3, 2) = "12" Then
                        SysDateOrder = "ymd"
                    Else
                        SysDateOrder = "ydm"
                    End If
                ' The month leads. For "12/20/1999" the separator is "/" and Substring(3, 2) is
                ' "20", so the order stays "mdy".
                Case "12"
                    DateSeparator = sysDate19.Substring(2, 1)
                    If sysDate19.Substring(3, 2) = "20" Then
                        SysDateOrder = defSysDateOrder
                    Else
                        SysDateOrder = "myd"
                    End If
                ' The day leads. For "20.12.1999" the separator is "." and the month follows,
                ' giving "dmy".
                Case "20"
                    DateSeparator = sysDate19.Substring(2, 1)
                    If sysDate19.Substring(3, 2) = "12" Then
                        SysDateOrder = "dmy"
                    Else
                        SysDateOrder = "dym"
                    End If
                ' For unrecognised prefixes only the separator is taken, and the order stays at
                ' the default "mdy".
                Case Else
                    DateSeparator = sysDate19.Substring(2, 1)
            End Select

            Dim tYear As String
            ' tYear makes DateFormatShort use a four-digit year in every order, even though the
            ' default constant has "yy".
            tYear = "yyyy"
            ' The MD and MMDD formats keep the month first for ymd, mdy and myd, and the day first
            ' for ydm, dmy and dym. The year-bearing formats follow the detected order exactly.
            Select Case SysDateOrder
                Case "ymd"
                    DateFormatMD = "M" & DateSeparator & "d"
                    DateFormatMMDD = "MM" & DateSeparator & "dd"
                    DateFormatMDYY = "yy" & DateSeparator & "M" & DateSeparator & "d"
                    DateFormatMMDDYY = "yy" & DateSeparator & "MM" & DateSeparator & "dd"
                    DateFormatMDYYYY = "yyyy" & DateSeparator & "M" & DateSeparator & "d"
                    DateFormatMMDDYYYY = "yyyy" & DateSeparator & "MM" & DateSeparator & "dd"
                    DateFormatShort = tYear & DateSeparator & "M" & DateSeparator & "d"
                Case "ydm"
                    DateFormatMD = "d" & DateSeparator & "M"
                    DateFormatMMDD = "dd" & DateSeparator & "MM"
                    DateFormatMDYY = "yy" & DateSeparator & "d" & DateSeparator & "M"
                    DateFormatMMDDYY = "yy" & DateSeparator & "dd" & DateSeparator & "MM"
                    DateFormatMDYYYY = "yyyy" & DateSeparator & "d" & DateSeparator & "M"
                    DateFormatMMDDYYYY = "yyyy" & DateSeparator & "dd" & DateSeparator & "MM"
                    DateFormatShort = tYear & DateSeparator & "d" & DateSeparator & "M"
                Case "mdy"
                    DateFormatMD = "M" & DateSeparator & "d"
                    DateFormatMMDD = "MM" & DateSeparator & "dd"
                    DateFormatMDYY = "M" & DateSeparator & "d" & DateSeparator & "yy"
                    DateFormatMMDDYY = "MM" & DateSeparator & "dd" & DateSeparator & "yy"
                    DateFormatMDYYYY = "M" & DateSeparator & "d" & DateSeparator & "yyyy"
                    DateFormatMMDDYYYY = "MM" & DateSeparator & "dd" & DateSeparator & "yyyy"
                    DateFormatShort = "M" & DateSeparator & "d" & DateSeparator & tYear
                Case "myd"
                    DateFormatMD = "M" & DateSeparator & "d"
                    DateFormatMMDD = "MM" & DateSeparator & "dd"
                    DateFormatMDYY = "M" & DateSeparator & "yy" & DateSeparator & "d"
                    DateFormatMMDDYY = "MM" & DateSeparator & "yy" & DateSeparator & "dd"
                    DateFormatMDYYYY = "M" & DateSeparator & "yyyy" & DateSeparator & "d"
                    DateFormatMMDDYYYY = "MM" & DateSeparator & "yyyy" & DateSeparator & "dd"
                    DateFormatShort = "M" & DateSeparator & tYear & DateSeparator & "d"
                Case "dmy"
                    DateFormatMD = "d" & DateSeparator & "M"
                    DateFormatMMDD = "dd" & DateSeparator & "MM"
                    DateFormatMDYY = "d" & DateSeparator & "M" & DateSeparator & "yy"
                    DateFormatMMDDYY = "dd" & DateSeparator & "MM" & DateSeparator & "yy"
                    DateFormatMDYYYY = "d" & DateSeparator & "M" & DateSeparator & "yyyy"
                    DateFormatMMDDYYYY = "dd" & DateSeparator & "MM" & DateSeparator & "yyyy"
                    DateFormatShort = "d" & DateSeparator & "M" & DateSeparator & tYear
                Case "dym"
                    DateFormatMD = "d" & DateSeparator & "M"
                    DateFormatMMDD = "dd" & DateSeparator & "MM"
                    DateFormatMDYY = "d" & DateSeparator & "yy" & DateSeparator & "M"
                    DateFormatMMDDYY = "dd" & DateSeparator & "yy" & DateSeparator & "MM"
                    DateFormatMDYYYY = "d" & DateSeparator & "yyyy" & DateSeparator & "M"
                    DateFormatMMDDYYYY = "dd" & DateSeparator & "yyyy" & DateSeparator & "MM"
                    DateFormatShort = "d" & DateSeparator & tYear & DateSeparator & "M"
            End Select

            '-------------------------------------------------------------------
            ' Get Time format elements
            '-------------------------------------------------------------------
            sysDate = New Date(1, 1, 1, 11, 59, 59)
            ' Index 2 assumes a two-digit hour. 11:59:59 is used so the hour has two digits on
            ' both 12- and 24-hour clocks; for example, "11:59 AM" yields ":".
            TimeSeparator = sysDate.ToShortTimeString.Substring(2, 1)
        Catch
        End Try
    End Sub

    ' Expand 2-digit years, 0-49 = 20XX, 50-99 = 19XX
    Friend Shared Function ExpandCentury(ByVal TText As String) As String
        ' SysDateOrder must already be set by SetDateFormat; otherwise the EndsWith call below has
        ' no string to test.
        Dim tRet, sdo As String
        Dim tYear As Integer
        tRet = TText
        sdo = SysDateOrder
        ' Only the orders with the year last ("mdy", "dmy") are expanded; for any other order the
        ' text is returned unchanged.
        If sdo.EndsWith("y") Then
            Dim tDate() As String
            ' parse to 3 parts
            tDate = Split(TText, DateSeparator)
            If tDate.Length = 3 Then
                Try
                    ' If the third part is not numeric, CInt throws, the exception is swallowed,
                    ' and the original text is returned. Years of 100 or more are left as typed.
                    tYear = CInt(tDate(2))
                    If tYear < 100 Then
                        If tYear >= 50 Then
                            tYear += 1900
                        Else
                            tYear += 2000
                        End If
                        ' For example, "3/4/07" becomes "3/4/2007" and "3/4/65" becomes
                        ' "3/4/1965", rebuilt with the current DateSeparator.
                        tRet = tDate(0) & DateSeparator & tDate(1) & DateSeparator & tYear
                    End If
                Catch
                End Try
            End If
        End If
        Return tRet
    End Function

    ''' <summary>
    ''' Inserts date separators into a string of bare digits, choosing positions from its length and
    ''' the detected SysDateOrder. Text that already contains the separator, or whose length is not
    ''' between 2 and 8, is returned as it came.
    ''' </summary>
    Friend Shared Function AddDateSeparator(ByVal TText As String) As String
        If TText.IndexOf(DateSeparator) = -1 Then
            Select Case TText.Length
                Case 2
                    ' MD or DM - Month, -Or- Date, after month 
                    TText = TText.Insert(1, DateSeparator)

                Case 3
                    ' MDD or DMM
                    Select Case SysDateOrder
                        Case "mdy", "myd", "ymd"
                            ' Month is only one digit, insert after first digit
                            TText = TText.Insert(1, DateSeparator)
                        Case "dmy", "dym", "ydm"
                            ' Date is only one digit, insert after second digit
                            TText = TText.Insert(2, DateSeparator)
                        Case Else
                    End Select

                Case 4
                    ' MMDD or DDMM or YYDD
                    TText = TText.Insert(2, DateSeparator)

                Case 5
                    ' MMDDD or DDMMM or DDYYM or MMYYD
                    Select Case SysDateOrder
                        Case "mdy", "myd"
                            ' In every two-insert case the higher index is inserted first, so the
                            ' lower index still counts original digits. For example, in mdy order
                            ' "12599" becomes "125/99" and then "1/25/99".
                            TText = TText.Insert(3, DateSeparator)
                            TText = TText.Insert(1, DateSeparator)
                        Case "dmy", "ymd"
                            TText = TText.Insert(3, DateSeparator)
                            TText = TText.Insert(2, DateSeparator)
                        Case "ydm", "dym"
                            TText = TText.Insert(4, DateSeparator)
                            TText = TText.Insert(2, DateSeparator)
                        Case Else
                    End Select

                Case 6
                    ' MMDDYY or DDMMYY or YYMMDD
                    TText = TText.Insert(4, DateSeparator)
                    TText = TText.Insert(2, DateSeparator)

                Case 7
                    ' YYYYMD or YYYYDM. Month is only one digit, insert after fifth digit
                    '             or MMDDYYY or DDMMYYY. Year is only three digits, insert after fifth digit
                    Select Case SysDateOrder
                        Case "ymd", "ydm"
                            TText = TText.Insert(5, DateSeparator)
                            TText = TText.Insert(4, DateSeparator)
                        Case "myd", "dym"
                            TText = TText.Insert(5, DateSeparator)
                            TText = TText.Insert(2, DateSeparator)
                        Case "mdy", "dmy"
                            ' For mdy or dmy the year takes the last three or four digits. For
                            ' example, "12251999" becomes "12/25/1999".
                            TText = TText.Insert(4, DateSeparator)
                            TText = TText.Insert(2, DateSeparator)
                        Case Else
                    End Select

                Case 8
                    ' YYYYmmdd
                    Select Case SysDateOrder
                        Case "ymd", "ydm"
                            ' A leading four-digit year is split off at index 4. For example,
                            ' "19991225" becomes "1999/12/25".
                            TText = TText.Insert(6, DateSeparator)
                            TText = TText.Insert(4, DateSeparator)
                        Case "myd", "dym"
                            TText = TText.Insert(6, DateSeparator)
                            TText = TText.Insert(2, DateSeparator)
                        Case "mdy", "dmy"
                            TText = TText.Insert(4, DateSeparator)
                            TText = TText.Insert(2, DateSeparator)
                        Case Else
                    End Select

                Case Else
            End Select
        End If
        Return TText
    End Function

    ''' <summary>
    ''' Inserts TimeSeparator into a string of bare digits based on its length, so that CDate can
    ''' parse it. Text that already contains the separator is left alone, as is any text whose
    ''' length is not 2 to 6.
    ''' </summary>
    Friend Shared Function AddTimeSeparator(ByVal TText As String) As String
        If TText.IndexOf(TimeSeparator) = -1 Then
            Select Case TText.Length
                Case 2  ' HH
                    ' For example, "14" becomes "14:00".
                    TText = TText & TimeSeparator & "00"

                Case 3  ' hmm or HHm
                    ' A single-digit hour is assumed. For example, "930" becomes "9:30".
                    TText = TText.Insert(1, TimeSeparator)

                Case 4  ' hhmm or HHmm
                    TText = TText.Insert(2, TimeSeparator)

                Case 5  ' hhmma, HHmmA or hhmmA
                    ' For example, "93015" becomes "930:15" and then "9:30:15".
                    TText = TText.Insert(3, TimeSeparator)
                    TText = TText.Insert(1, TimeSeparator)

                Case 6  ' hhmmss, HHmmss, or hhmmaa
                    ' For example, "143015" becomes "14:30:15".
                    TText = TText.Insert(4, TimeSeparator)
                    TText = TText.Insert(2, TimeSeparator)

                Case Else
            End Select
        End If

        Return TText
    End Function

    ''' <summary>
    ''' Each of these helpers calls CurDateTime, so each call can run a query when given an open or
    ''' openable SQL connection.
    ''' </summary>
    Friend Shared Function CurDate(ByRef cn As IDbConnection) As DateTime
        Return (CurDateTime(cn).Date)
    End Function

    Friend Shared Function CurTime(ByRef cn As IDbConnection) As DateTime
        Return (MinTime.Add(CurDateTime(cn).TimeOfDay))
    End Function

    ''' <summary>
    ''' Puts the current time of day on the 1899-12-30 database zero date instead of MinTime's
    ''' 0001-01-01.
    ''' </summary>
    Friend Shared Function DbCurTime(ByRef cn As IDbConnection) As DateTime
        Return (DbMinTime.Add(CurDateTime(cn).TimeOfDay))
    End Function

    ''' <summary>
    ''' The result is assigned through the function name. The server's time is used only for a
    ''' non-null SQL connection (checked with GenericADO.CnIsSQL); for any other connection type, or
    ''' for Nothing, the local clock is used.
    ''' </summary>
    Friend Shared Function CurDateTime(ByRef cn As IDbConnection) As DateTime
        Dim sql As String
        Dim tdt As Object
        Dim ucn As Boolean
        Dim tmp As Date
        If (cn IsNot Nothing) AndAlso GenericADO.CnIsSQL(cn) Then
            If cn.State = ConnectionState.Open Then
                ucn = False 'cn is Open, leave open at exit
            Else
                ucn = True
            End If

            sql = "SELECT dbo.ISOGetDate()"

            ' The query calls the database function dbo.ISOGetDate through GenericADO.ExecScalar,
            ' with a 30-second timeout.
            tdt = GenericADO.ExecScalar(cn, sql, Nothing, False, 30)

            ' If the scalar is not a recognisable date, for example Nothing or DBNull, the local
            ' clock is used instead.
            If IsDate(tdt) Then
                tmp = CDate(tdt)
                CurDateTime = tmp
            Else
                CurDateTime = Date.Now
            End If

            ' A connection that was closed on entry is closed again through GenericADO.CnClose, so
            ' the caller finds it in its original state.
            If ucn Then
                GenericADO.CnClose(cn)
            End If
        Else
            CurDateTime = Date.Now
        End If
    End Function

    Friend Shared Function DateOnly(ByVal TDate As Date) As Date
        Return (TDate.Date)
    End Function

    Friend Shared Function TimeOnly(ByVal TDate As Date) As Date
        ' The empty date is returned unchanged. Any other value keeps only its time of day, moved
        ' onto 0001-01-01.
        If TDate = CDate(Nothing) Then
            Return (TDate)
        Else
            Return (MinTime.Add(TDate.TimeOfDay))
        End If
    End Function

    Public Shared Function DateAndTime(ByVal TDate As Date, ByVal TTime As Date) As Date
        ' The time of day is added to TDate, not substituted. For example, 2020-03-05 08:00
        ' combined with 01:30 gives 09:30, so callers normally pass a midnight TDate.
        Return (TDate.AddTicks(TTime.TimeOfDay.Ticks))
    End Function

    ''' <summary>
    ''' Returns an ISO yyyy-MM-dd literal, wrapped in single quotes for SQL Server or in # marks for
    ''' Access. The empty date yields the text NULL.
    ''' </summary>
    Friend Shared Function DateToSQL(ByVal TDate As Date, ByVal isSQlProvider As Boolean) As String
        Dim tString As String = ""
        If TDate > CDate(Nothing) Then
            Try
                tString = TDate.ToString("yyyy-MM-dd")
                If isSQlProvider Then
                    tString = "'" & tString & "'"
                Else
                    tString = "#" & tString & "#"
                End If
            Catch
            End Try
        Else
            tString = "NULL"
        End If
        Return tString
    End Function

    ''' <summary>
    ''' This Access-only variant returns an empty string for the empty date instead of NULL.
    ''' </summary>
    Friend Shared Function DateToSQLMDB(ByVal TDate As Date) As String
        Dim tString As String = ""
        If TDate > CDate(Nothing) Then
            Try
                tString = TDate.ToString("yyyy-MM-dd")
                tString = "#" & tString & "#"
            Catch
            End Try
        End If
        Return tString
    End Function

    ''' <summary>
    ''' Builds a time literal on the 1899-12-30 zero date. A midnight or empty time becomes
    ''' 00:00:01; for example, any midnight value gives "('1899-12-30 00:00:01')" for SQL Server.
    ''' </summary>
    Friend Shared Function TimeToSQL(ByVal TTime As Date, ByVal isSQlProvider As Boolean) As String
        Dim tString As String = ""
        Try
            TTime = TimeOnly(TTime)
            ' A midnight time becomes MinValue after TimeOnly, which is why midnight is caught by
            ' this comparison as well.
            If TTime <= CDate(Nothing) Then
                tString = "00:00:01"
            Else
                tString = TTime.ToString(defTimeFormatLong)
            End If
            If isSQlProvider Then
                tString = "('1899-12-30 " & tString & "')"
            Else
                tString = "(#1899-12-30 " & tString & "#)"
            End If
        Catch
        End Try
        Return tString
    End Function

    Friend Shared Function TimeToSQLMDB(ByVal TTime As Date) As String
        Dim tString As String = ""
        Try
            TTime = TimeOnly(TTime)
            If TTime <= CDate(Nothing) Then
                tString = "00:00:01"
            Else
                tString = TTime.ToString(defTimeFormatLong)
            End If
            tString = "(#1899-12-30 " & tString & "#)"
        Catch
        End Try
        Return tString
    End Function

    ''' <summary>
    ''' Picks the literal type from the value itself. A zero time of day gives a date literal, a
    ''' date part of 0001-01-01 gives a time literal, and anything else gives a combined date and
    ''' time. The empty date yields an empty string.
    ''' </summary>
    Friend Shared Function DateTimeToSQL(ByVal TDateTime As Date, ByVal isSQlProvider As Boolean) As String
        Dim tString As String = ""
        If TDateTime > CDate(Nothing) Then
            ' determine if Date or Time only
            If DateOnly(TDateTime) = TDateTime Then
                tString = DateToSQL(TDateTime, isSQlProvider)
            ElseIf TimeOnly(TDateTime) = TDateTime Then
                tString = TimeToSQL(TDateTime, isSQlProvider)
            Else
                ' this is a DateTime value
                Dim tDate, tTime As String
                Try
                    tDate = DateOnly(TDateTime).ToString("yyyy-MM-dd")
                    If TimeOnly(TDateTime) <= CDate(Nothing) Then
                        tTime = "00:00:01"
                    Else
                        tTime = TimeOnly(TDateTime).ToString(defTimeFormatLong)
                    End If
                    If isSQlProvider Then
                        ' For example, 2020-03-05 14:30:00 becomes "('2020-03-05 14:30:00')".
                        tString = "('" & tDate & " " & tTime & "')"
                    Else
                        tString = "(#" & tDate & " " & tTime & "#)"
                    End If
                Catch
                End Try
            End If
        End If
        Return tString
    End Function

    ''' <summary>
    ''' This is the Access-only counterpart of DateTimeToSQL and always uses # delimiters.
    ''' </summary>
    Friend Shared Function DateTimeToSQLMDB(ByVal TDateTime As Date) As String
        Dim tString As String = ""
        If TDateTime > CDate(Nothing) Then
            ' determine if Date or Time only
            If DateOnly(TDateTime) = TDateTime Then
                tString = DateToSQLMDB(TDateTime)
            ElseIf TimeOnly(TDateTime) = TDateTime Then
                tString = TimeToSQLMDB(TDateTime)
            Else
                ' this is a DateTime value
                Dim tDate, tTime As String
                Try
                    tDate = DateOnly(TDateTime).ToString("yyyy-MM-dd")
                    If TimeOnly(TDateTime) <= CDate(Nothing) Then
                        tTime = "00:00:01"
                    Else
                        tTime = TimeOnly(TDateTime).ToString(defTimeFormatLong)
                    End If
                    tString = "(#" & tDate & " " & tTime & "#)"
                Catch
                End Try
            End If
        End If
        Return tString
    End Function

    '============================================================================
    ' These functions convert between Date Types and Strings.
    '============================================================================
    Friend Shared Function DateToString(ByVal TDate As Date) As String
        Dim tString As String = ""
        If TDate > CDate(Nothing) Then
            Try
                ' This uses the culture-based DateFormatShort from SetDateFormat, which has a
                ' four-digit year. Empty dates render as an empty string.
                tString = TDate.ToString(DateFormatShort)
            Catch
            End Try
        End If
        Return tString
    End Function

    Friend Shared Function DateToStringFull(ByVal TDate As Date) As String
        Dim tString As String = ""
        If TDate > CDate(Nothing) Then
            Try
                ' DateFormatMMDDYYYY holds zero-padded month and day in the detected order, such
                ' as "12/05/1999" for mdy.
                tString = TDate.ToString(DateFormatMMDDYYYY)
            Catch
            End Try
        End If
        Return tString
    End Function

    ''' <summary>
    ''' The return value is True when parsing failed; in that case TDate is set to the empty date.
    ''' Empty text also counts as a failure.
    ''' </summary>
    Friend Shared Function StringToDate(ByVal TText As String, ByRef TDate As Date) As Boolean
        Dim tFailed As Boolean = False

        If TText = "" Then
            TDate = CDate(Nothing)
            tFailed = True
        Else
            Try
                If IsDate(TText) Then
                    ' Date.Parse uses the current culture, so the accepted order matches what
                    ' SetDateFormat detected.
                    TDate = Date.Parse(TText)
                Else
                    TDate = CDate(Nothing)
                    tFailed = True
                End If
            Catch
                TDate = CDate(Nothing)
                tFailed = True
            End Try
        End If
        Return tFailed
    End Function
    '=== END StringToDate

#Region "Task: 868"
    ''' <summary>
    ''' Task: 868
    ''' </summary>
    ''' <param name="TText"></param>
    ''' <param name="TDate"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function StringToDateDefault(ByVal TText As String, ByRef TDate As Date) As Boolean
        Dim tFailed As Boolean = False

        If TText = "" Then
            TDate = CDate(Nothing)
            tFailed = True
        Else
            Try
                If IsDate(TText) Then
                    ' IsDate still checks against the current culture, but the parse itself
                    ' requires the month/day/year pattern "M/d/y". Any mismatch throws and is
                    ' reported as a failure.
                    TDate = Date.ParseExact(TText, "M/d/y", Nothing)
                Else
                    TDate = CDate(Nothing)
                    tFailed = True
                End If
            Catch
                TDate = CDate(Nothing)
                tFailed = True
            End Try
        End If
        Return tFailed
    End Function
    '=== END StringToDateDefault
#End Region

    Friend Shared Function TimeToString(ByVal TTime As Date) As String
        Dim tString As String = ""
        ' TimeToString returns an empty string for MinValue, so a midnight time produced by
        ' TimeOnly also shows as empty.
        If TTime > CDate(Nothing) Then
            Try
                tString = TTime.ToString(TimeFormatShort)
            Catch
            End Try
        End If
        Return tString
    End Function
    '=== END TimeToString

    Friend Shared Function StringToTime(ByVal TText As String, ByRef TTime As Date) As Boolean
        Dim tFailed As Boolean = False
        Try
            ' Digits get separators first and are then parsed by CDate with the current culture.
            ' For example, "1430" becomes "14:30", which gives 0001-01-01 14:30. Any parse error
            ' returns True with an empty time.
            TTime = TimeOnly(CDate(AddTimeSeparator(TText)))
        Catch
            TTime = CDate(Nothing)
            tFailed = True
        End Try
        Return tFailed
    End Function
    '=== END StringToTime

    Friend Shared Function CombineSQLDateTime(ByVal dateField As String, ByVal timeField As String, ByVal isSQlProvider As Boolean) As String
        ' Access expects the date part names "h", "n" and "s". For SQL Server the hour part
        ' becomes "hh", while "n" and "s" are used for both providers.
        Dim tHourPart As String = "h"
        Dim tMinutesPart As String = "n"
        Dim tSecondsPart As String = "s"
        Dim tHours, tMinutes, tSeconds As String

        If isSQlProvider Then
            tHourPart = "hh"
        End If

        tHours = "DATEPART(""" & tHourPart & """, " & timeField & ")"
        tMinutes = "DATEPART(""" & tMinutesPart & """, " & timeField & ")"
        tSeconds = "DATEPART(""" & tSecondsPart & """, " & timeField & ")"
        ' The output nests three DATEADD calls. For Access with fields D and T this gives
        ' DATEADD("h", DATEPART("h", T), DATEADD("n", DATEPART("n", T), DATEADD("s", DATEPART("s",
        ' T), D)))), which adds T's clock time onto D.
        Return "DATEADD(""" & tHourPart & """, " & tHours &
                    ", DATEADD(""" & tMinutesPart & """, " & tMinutes &
                    ", DATEADD(""" & tSecondsPart & """, " & tSeconds &
                    ", " & dateField & ")))"
    End Function

    '============================================================================
    ' Converts a statement of timeframe in the form of two date and time examples and a table to 
    ' a SQL statement to process a timeframe. For example: StartDate > xMay-1-2001... For Task: 395
    '============================================================================
    Shared Function SQLTimeframe(ByVal DateFieldName As String, ByVal TimeFieldName As String _
            , Optional ByVal StartDateTime As DateTime = #1/1/1899# _
            , Optional ByVal EndDateTime As DateTime = #1/1/1899#) As String
        ' A bound equal to the default #1/1/1899# means that side of the range is open. Each
        ' clause starts with " And ", so the result is meant to be appended to an existing WHERE
        ' condition.
        Dim tSQL As String = ""

        ' Processing SQL with start and end times for a single date
        If StartDateTime <> #1/1/1899# Then
            ' A row is after the start if its date is later, or if its date is the same and its
            ' time is at or after the start's HH:mm time.
            tSQL &= " And (" & DateFieldName & " > " & GenericADO.SQLDate(StartDateTime.Date, True) _
                    & " or " _
                & "(" & DateFieldName & " = " & GenericADO.SQLDate(StartDateTime.Date, True) _
                    & " AND " & TimeFieldName & " >= " & GenericADO.SQLStr(StartDateTime.ToString(defTimeFormatShort)) _
                & "))"
        End If

        If EndDateTime <> #1/1/1899# Then
            ' The end bound compares times with seconds (HH:mm:ss) and is inclusive.
            tSQL &= " And (" & DateFieldName & " < " & GenericADO.SQLDate(EndDateTime.Date, True) _
                    & " or " _
                & "(" & DateFieldName & " = " & GenericADO.SQLDate(EndDateTime.Date, True) _
                    & " AND " & TimeFieldName & " <= " & GenericADO.SQLStr(EndDateTime.ToString(defTimeFormatLong)) & "))"
        End If
        If tSQL = "" Then tSQL = "xxxxxx"

        Return tSQL
    End Function

#Region "Task 947"
    Shared Function CombineDateAndTime(ByVal dateValue As Date, ByVal timeValue As String) As Date
        Try
            ' An empty time string or an empty date returns Nothing, which is Date.MinValue.
            If String.IsNullOrEmpty(timeValue) OrElse dateValue = Nothing Then Return Nothing
            Dim dv As DateTime
            dv = CDate(timeValue)
            ' Only hours and minutes are cleared; seconds are kept. For example, 2020-03-05
            ' 10:45:30 with "14:20" becomes 00:00:30 and then 14:20:30.
            dateValue = dateValue.AddMinutes(-dateValue.Minute).AddHours(-dateValue.Hour)
            Return dateValue.AddHours(dv.Hour).AddMinutes(dv.Minute)
        Catch ex As Exception
            ' A time string that cannot be parsed reaches this handler. The error is shown through
            ' modError.GenericErrorPrompt, and the empty date is returned.
            Call modError.GenericErrorPrompt(ex, "", True, False)
            Return Nothing
        End Try
    End Function
#End Region

End Class
'=== END NDDateTime
