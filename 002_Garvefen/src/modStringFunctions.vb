''' <summary>
''' String helpers for joining, choosing, formatting and splitting text used across the program. CC
''' and CCM join two strings with a separator only when both are non-empty, IfStr and StrIfEmpty
''' pick a value, FormatNumForDisp turns strings, booleans or numbers into display text, and
''' StrAtDelimSeg returns one piece of a delimited string.
''' </summary>
Public Module modStringFunctions
  <Runtime.CompilerServices.Extension()> Public Function CCM(ByVal Str1 As String, ByVal Str2 As String, ByVal Str3 As String) As String
    If Str1 <> "" And Str2 <> "" Then
      CCM = Str1 & Str3 & Str2
    Else
      CCM = Str1 & Str2
    End If
  End Function

  ''' <summary>
  ''' Trailing whitespace on the first string is dropped before joining, so CC("a  ", "b") gives "a
  ''' b".
  ''' </summary>
  <Runtime.CompilerServices.Extension()> Public Function CC(ByVal Str1 As String, ByVal Str2 As String) As String
    Str1 = Str1.TrimEnd
    If Str1 <> "" And Str2 <> "" Then
      CC = Str1 & " " & Str2
    Else
      CC = Str1 & Str2
    End If
  End Function

  Public Function IfStr(ByVal Condition As Boolean, ByVal TrueStr As String, ByVal FalseStr As String) As String
    If Condition Then
      Return TrueStr
    Else
      Return FalseStr
    End If
  End Function
  Public Function IfStr(ByVal Condition As Boolean, ByVal TrueStr As String) As String
    Return IfStr(Condition, TrueStr, String.Empty)
  End Function

  Public Function StrIfEmpty(ByVal ParamArray StringValues() As String) As String
    'Returns the first non-empty value in the list.
    For Each str As String In StringValues
      If Not String.IsNullOrEmpty(str) Then
        Return str
      End If
    Next
    Return String.Empty
  End Function

  Friend Function FormatNumForDisp(ByVal value As Object, ByVal DecimalPlaces As Integer) As String
    If value Is Nothing Then Return ""

    If TypeOf value Is String Then
      value = Val(CStr(value).Replace(",", ""))
    ElseIf TypeOf value Is Boolean Then
      value = CInt(value)
    ElseIf Not IsNumeric(value) Then
      Throw New InvalidCastException("Unable to convert value to a number.")
    End If

    ' With DecimalPlaces 2 the pattern is "0.##", so the string "1,234.567" becomes 1234.567 and
    ' shows as "1234.57"; True converts to -1.
    Return CType(value, IFormattable).ToString("0" & IfStr(DecimalPlaces > 0, ".".PadRight(DecimalPlaces + 1, "#"c)), Nothing)
  End Function

  ''' <summary>
  ''' Takes s string value, parses it using a delimiter character, and returns a specific segment from it.
  ''' </summary>
  Friend Function StrAtDelimSeg(ByVal str As String, ByVal delim As Char, ByVal index As Integer) As String
    Dim parts() As String = str.Split(delim)

    ' An index past the last piece returns Nothing, e.g. "a|b" with index 2, while index 1 gives
    ' "b".
    If index < parts.Count Then
      Return parts(index)
    Else
      Return Nothing
    End If

  End Function

End Module
