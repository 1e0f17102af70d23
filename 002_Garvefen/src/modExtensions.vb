Option Explicit On
Option Strict On

Imports Garvefen.Flowsheet

''' <summary>
''' Display formatting shared by the application. Group and date separators follow the current
''' culture.
''' </summary>
Public Module modExtensions

    ''' <summary>
    ''' Digit grouping with at least one integer digit. A decimal point with no digit after it
    ''' adds nothing, so the value rounds to a whole number: 1234.6 shows "1,235" in en-US.
    ''' Appending "#" characters adds optional fraction digits.
    ''' </summary>
    Public Const ISO_INTEGER_FORMAT As String = "###,###,###,##0."
    ''' <summary>
    ''' In .NET custom formats "/" becomes the current culture's date separator, and HH below is
    ''' a 24-hour clock.
    ''' </summary>
    Public Const ISO_DATE_FORMAT As String = "M/d/yy"
    Public Const ISO_DATETIME_FORMAT As String = "M/d/yy HH:mm"
    Public Const ISO_DATETIME_WSECONDS_FORMAT As String = "M/d/yy HH:mm:ss"
    Public Const ISO_DATETIME_WMILISECONDS_FORMAT As String = "M/d/yy HH:mm:ss.fff"
    Public Const ISO_TIME_FORMAT As String = "HH:mm"
    Public Const ISO_TIME_WSECONDS_FORMAT As String = "HH:mm:ss"

    ''' <summary>
    ''' Returns numPounds "#" characters, e.g. 3 gives "###". Zero or a negative count gives "".
    ''' </summary>
    Private Function PoundSignsStr(numPounds As Integer) As String
        If numPounds = 0 Then
            Return ""
        Else
            Dim retStr As String = ""
            For ctr As Integer = 0 To numPounds - 1
                retStr &= "#"
            Next
            Return retStr
        End If
    End Function

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Returns a number as a string formatted appropriately for display via the specified [maxNumberDigitsAfterDecimal]
    ' or via the number of decimal places specified in the NNMColumnDescriptions database table.
    ' (NumDecimalPlaces column that matches the [tableName] and [columnName] SQL database parameters.)
    '
    '   Parameters:
    '       num - The single/double/decimal number for which an API formatted string is to be returned.
    '       maxNumberDigitsAfterDecimal - The maximum number of digits after the decimal place to be displayed.
    '           If [maxNumberDigitsAfterDecimal] is a non-negative number then [tableName] & [columnName] must be
    ' .         either Nothing or Vbnullstring.
    '           If [maxNumberDigitsAfterDecimal] is a negative number then it is ignored, and then [tableName] & [columnName]
    ' .         must NOT be Nothing/Vbnullstring, as they will be used to obtain the number of decimal digits from
    ' .         the column meta-data database table.
    '       tableName, columnName - the SQL table/column names, as used to look-up the DB column meta-data database table.
    '           This can also be used with the @UserInterface.frmTableColumnDescription if any details need to be corrected.
    '           [tableName] & [columnName] must be set to either Nothing/Vbnullstring if maxNumberDigitsAfterDecimal
    '           is a positive integer.
    '           [tableName] & [columnName] cannot be Nothing/Vbnullstring if [maxNumberDigitsAfterDecimal] has the
    '           negative integer value.  ([maxNumberDigitsAfterDecimal] set to value equal to -1 can be used to force
    '           the use of the database value.)
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    <Runtime.CompilerServices.Extension()> Public Function ToStrISODecimalPlaces(ByVal num As Single, Optional ByVal maxNumberDigitsAfterDecimal As Integer = 5, _
    Optional tableName As String = Nothing, Optional columnName As String = Nothing) As String
        ' All three overloads share the same format rules; see GetDecimalPlacesFormat.
        Return num.ToString(GetDecimalPlacesFormat(maxNumberDigitsAfterDecimal, tableName, columnName))
    End Function

    <Runtime.CompilerServices.Extension()> Public Function ToStrISODecimalPlaces(ByVal num As Double, Optional ByVal maxNumberDigitsAfterDecimal As Integer = 5, _
    Optional tableName As String = Nothing, Optional columnName As String = Nothing) As String
        Return num.ToString(GetDecimalPlacesFormat(maxNumberDigitsAfterDecimal, tableName, columnName))
    End Function

    <Runtime.CompilerServices.Extension()> Public Function ToStrISODecimalPlaces(ByVal num As Decimal, Optional ByVal maxNumberDigitsAfterDecimal As Integer = 5, _
            Optional tableName As String = Nothing, Optional columnName As String = Nothing) As String
        Return num.ToString(GetDecimalPlacesFormat(maxNumberDigitsAfterDecimal, tableName, columnName))
    End Function

    ''' <summary>
    ''' Exactly one source supplies the place count. Either a non-negative
    ''' maxNumberDigitsAfterDecimal with both names empty, or a negative one with both names
    ''' set. Any other mix throws ArgumentException.
    ''' </summary>
    Private Function GetDecimalPlacesFormat(maxNumberDigitsAfterDecimal As Integer, _
            tableName As String, columnName As String) As String
        'Parameter tests.
        If maxNumberDigitsAfterDecimal < 0 Then
            If String.IsNullOrEmpty(tableName) Or String.IsNullOrEmpty(columnName) Then
                Throw New ArgumentException("If maxNumberDigitsAfterDecimal is less than 0, TableName and ColumnName must be specified.")
            End If
        ElseIf Not (String.IsNullOrEmpty(tableName) And String.IsNullOrEmpty(columnName)) Then
            Throw New ArgumentException("If maxNumberDigitsAfterDecimal is greater than or equal to -1, TableName and ColumnName must be set to Nothing.")
        End If

        Dim fmtString As String
        If maxNumberDigitsAfterDecimal < 0 Then 'Get the DB value.
            ' Looked up on every call. A missing row, a NULL NumDecimalPlaces and a negative
            ' value each throw a different exception.
            Dim data As mdlColumnDescriptions = ColumnDescriptions.GetColumnDescription(tableName, columnName)
            If data Is Nothing Then
                Throw New KeyNotFoundException("Could not find " & CCM(SQLStr(tableName), SQLStr(columnName), ".") & " within the column descriptions (NNMColumnDescriptions) table.")
            ElseIf data.FieldIsNull("NumDecimalPlaces") Then
                Throw New ArgumentNullException("NumDecimalPlaces is NULL for " & CCM(SQLStr(tableName), SQLStr(columnName), ".") & _
                " within the column descriptions (NNMColumnDescriptions) table.  NumDecimalPlaces must be set to a valid integer.")
            ElseIf data.FieldInt("NumDecimalPlaces") < 0 Then
                Throw New ArgumentException("NumDecimalPlaces is less than zero for " & CCM(SQLStr(tableName), SQLStr(columnName), ".") & _
                " within the column descriptions (NNMColumnDescriptions) table.  NumDecimalPlaces must be set to a valid integer.")
            Else
                ' NumDecimalPlaces 2 gives "###,###,###,##0.##". So 1234.567 shows "1,234.57",
                ' 1234.5 shows "1,234.5", and trailing zeros are dropped.
                fmtString = ISO_INTEGER_FORMAT & PoundSignsStr(data.FieldInt("NumDecimalPlaces"))
            End If
        Else
            fmtString = ISO_INTEGER_FORMAT & PoundSignsStr(maxNumberDigitsAfterDecimal)
        End If
        Return fmtString
    End Function

    <Runtime.CompilerServices.Extension()> _
    Public Function ToStrISO(ByVal num As Integer) As String
        ' 1234567 gives "1,234,567" in en-US, with no decimal part.
        Return num.ToString(ISO_INTEGER_FORMAT)
    End Function

    <Runtime.CompilerServices.Extension()> _
    Public Function ToStrISO(ByVal num As Long) As String
        Return num.ToString(ISO_INTEGER_FORMAT)
    End Function

    <Runtime.CompilerServices.Extension()> _
    Public Function ToStrISODateFmt(ByVal value As DateTime) As String
        Return value.ToString(ISO_DATE_FORMAT)
    End Function

    <Runtime.CompilerServices.Extension()> _
    Public Function ToStrISODateTimeFmt(ByVal value As DateTime) As String
        Return value.ToString(ISO_DATETIME_FORMAT)
    End Function

    <Runtime.CompilerServices.Extension()> _
    Public Function ToStrISODateTimeWSecondsFmt(ByVal value As DateTime) As String
        Return value.ToString(ISO_DATETIME_WSECONDS_FORMAT)
    End Function

    <Runtime.CompilerServices.Extension()> _
    Public Function ToStrISODateTimeWMilliSecondsFmt(ByVal value As DateTime) As String
        Return value.ToString(ISO_DATETIME_WMILISECONDS_FORMAT)
    End Function

    <Runtime.CompilerServices.Extension()> _
    Public Function ToStrISOTimeFmt(ByVal value As DateTime) As String
        Return value.ToString(ISO_TIME_FORMAT)
    End Function

    <Runtime.CompilerServices.Extension()> _
    Public Function ToStrISOTimeWSecondsFmt(ByVal value As DateTime) As String
        Return value.ToString(ISO_TIME_WSECONDS_FORMAT)
    End Function

End Module
