' Maintains two SQL Server scalar functions, ISOGetDate and ISOGetDateInternal, that return the
' database's current date, and lets callers point that date at a named time zone. InitFunctions
' creates any that are missing, with ISOGetDate only delegating to ISOGetDateInternal.
' AlterGetDateInternal rewrites the inner body, and IsFuncCfgSync checks that ISOGetDate matches
' the expected expression. Zone names are checked against dtTimeZones, a cached table built on
' first use. All of these share the lazily obtained DbCN connection.
Imports System.Text

Public Module modISOGetDate

  Private _DbCN As IDbConnection

  Private _dtTimeZones As DataTable = Nothing

  Public ReadOnly Property dtTimeZones As DataTable
    Get
      If (_dtTimeZones Is Nothing) Then
        Dim bFilled As Boolean = False
        If (DbCN IsNot Nothing) Then
          ' sys.time_zone_info is only queried on SQL connections with major version 13 or higher,
          ' where that view exists.
          If (CnIsSQL(DbCN) = True) AndAlso (GetSQLServerVersionMajor(DbCN) >= 13) Then
            Dim sSQL As String = "select * from sys.time_zone_info"
            CreateAndFillDt(DbCN, sSQL, _dtTimeZones, Nothing)
            bFilled = True
          End If
        End If
        ' The fallback builds the same three columns from the local machine's zones. Any exception
        ' is swallowed, which can leave the table partly filled.
        If (Not bFilled) Then
          _dtTimeZones = New DataTable()
          _dtTimeZones.Columns.Add("name")
          _dtTimeZones.Columns.Add("current_utc_offset")
          _dtTimeZones.Columns.Add("is_currently_dst", GetType(Boolean))
          Try : For Each tz As TimeZoneInfo In TimeZoneInfo.GetSystemTimeZones()
              Dim r As DataRow = _dtTimeZones.NewRow
              r("name") = tz.Id
              Dim sOffset As String
              Dim off = tz.GetUtcOffset(Date.Now)
              sOffset = off.ToString
              ' A TimeSpan of 5h30 prints as "05:30:00", and dropping the last three characters
              ' gives "05:30", which becomes "+05:30". A negative offset prints as "-08:00:00" and
              ' becomes "-08:00".
              sOffset = sOffset.Substring(0, sOffset.Length - 3)
              If (InStr(sOffset, "-") = 0) Then
                sOffset = "+" & sOffset
              End If
              r("current_utc_offset") = sOffset
              r("is_currently_dst") = tz.IsDaylightSavingTime(Date.Now)
              _dtTimeZones.Rows.Add(r)
            Next
          Catch
          End Try
        End If
        ' These columns are added after either source, so both paths end up with the same shape.
        _dtTimeZones.Columns.Add("FloatOffset", GetType(Decimal))
        _dtTimeZones.Columns.Add("DisplayName")
        For Each r As DataRow In _dtTimeZones.Rows
          Dim sOffset As String = DbStr(r("current_utc_offset"))
          ' "+05:30" becomes "+05.30", or 5.30, so minutes act as hundredths. Minutes stay below
          ' 60, so offsets still sort in the right order.
          sOffset = sOffset.Replace(":", ".")
          r("FloatOffset") = DbDec(sOffset)
          ' This gives, for example, "[+05:30] India Standard Time".
          r("DisplayName") = String.Format("[{1}] {0}", r("name"), r("current_utc_offset"))
        Next
        Dim dv As DataView = _dtTimeZones.DefaultView
        dv.Sort = "FloatOffset asc, DisplayName desc"
        ' The cached table is replaced by a sorted copy.
        _dtTimeZones = dv.ToTable
      End If
      Return _dtTimeZones
    End Get
  End Property

  Public Property DbCN As IDbConnection
    Get
      If (_DbCN Is Nothing) Then
        _DbCN = GetConnection()
      End If
      Return _DbCN
    End Get
    Set(value As IDbConnection)
      _DbCN = value
    End Set
  End Property

  Public Function InitFunctions() As Boolean
    Try
      If (Not FunctionExists("ISOGetDateInternal", DbCN)) Then
        Dim SQL As New StringBuilder
        SQL.AppendLine(" CREATE FUNCTION [dbo].[ISOGetDateInternal] () ")
        SQL.AppendLine(" RETURNS DATETIME ")
        SQL.AppendLine("   BEGIN ")
        SQL.AppendLine("       RETURN GetDate() ")
        SQL.AppendLine("   END ")
        ExecNonQuery(DbCN, SQL.ToString, "")
      End If
      If (Not FunctionExists("ISOGetDate", DbCN)) Then
        Dim SQL As New StringBuilder
        SQL.AppendLine(" CREATE FUNCTION [dbo].[ISOGetDate] () ")
        SQL.AppendLine(" RETURNS DATETIME ")
        SQL.AppendLine(" BEGIN ")
        ' Only the inner function's body is ever altered, so ISOGetDate always follows it.
        SQL.AppendLine(" " & vbTab & "RETURN [dbo].[ISOGetDateInternal]() ")
        SQL.AppendLine(" END ")
        ExecNonQuery(DbCN, SQL.ToString, "")
      End If
      Return True
    Catch
      Return False
    End Try
  End Function

  Public Sub AlterGetDateInternal(timezone As String)
    Dim offset As String = GetOffsetSQL(timezone)
    Try
      ' The expression is trial-run first, so a bad zone fails here and the function is left
      ' unchanged.
      ExecScalar(DbCN, "Select " & offset, Nothing, True, 30)
    Catch ex As Exception
      Throw New Exception("ISOGetDateInternal could not be set to the following: " & offset, ex)
    End Try
    Dim SQL As New StringBuilder
    SQL.AppendLine(" ALTER FUNCTION [dbo].[ISOGetDateInternal] () ")
    SQL.AppendLine(" RETURNS DATETIME ")
    SQL.AppendLine("   BEGIN ")
    SQL.AppendLine("       RETURN " & offset)
    SQL.AppendLine("   END ")
    SQL.ToString()
    ExecNonQuery(DbCN, SQL.ToString, "")
  End Sub

  Public Function IsFuncCfgSync(timezone As String) As Boolean
    Dim offset As String = GetOffsetSQL(timezone)
    ' DATEDIFF(hour) counts hour boundaries crossed, so two times within the same clock hour give
    ' 0.
    Dim sql As String = "select DATEDIFF(hour, dbo.ISOGetDate(), " & offset & ")"
    Dim retVal = GenericADO.ExecScalar(DbCN, sql, Nothing, False, 30)
    Return DbInt(retVal) = 0
  End Function

  Private Function GetOffsetSQL(timezone As String) As String
    Dim result As String = ""
    ' Below version 13, any zone is ignored and plain GetDate() is used.
    If (GetSQLServerVersionMajor(DbCN) < 13) Then
      timezone = ""
    End If
    If (timezone Is Nothing) Then
      timezone = ""
    End If
    ' This strips a DisplayName prefix. In "[+05:30] X", InStr returns 8 (1-based), and
    ' Substring(8) starts right after "]".
    If (InStr(timezone, "]") > 0) Then
      timezone = timezone.Substring(InStr(timezone, "]"))
    End If
    timezone = timezone.Trim
    If (timezone = "") Then
      result = "GetDate()"
    Else
      If (Not ValidTimeZone(timezone)) Then
        Throw New Exception(timezone & " is not a valid timezone.")
      End If
      result = "convert(datetime, SYSDATETIMEOFFSET() at time zone " & SQLStr(timezone) & ")"
    End If
    Return result
  End Function

  Private Function ValidTimeZone(timezone As String) As Boolean
    ' SQLStr quotes the name for the DataTable filter. One or more matching rows counts as valid.
    Dim sel() As DataRow = dtTimeZones.Select("name = " & SQLStr(timezone))
    Return (sel.Count >= 1)
  End Function

End Module
