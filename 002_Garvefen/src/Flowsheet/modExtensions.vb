' Extension helpers for flowsheet controls and values. They match a text box's coded entry against
' codes, recolour and focus rich text boxes, and swap a numeric edit's display format between
' bracketed and plain negatives. They also turn dates and numbers into ISO-style strings. Every
' decimal-places overload ends in the four-argument Decimal version. The String overloads convert
' numeric text with CDec first and return any other text unchanged.
Imports C1.Win.C1TrueDBGrid
Imports C1.Win.C1Input

Namespace Flowsheet
    Public Module modExtensions

#Region "TextBox Extensions"

        ''' <summary>
        ''' Compares the code that GetLCCode takes from the text, not the raw text, so any text
        ''' yielding the same code matches.
        ''' </summary>
        ''' <summary>
        ''' The code in a list text written "Description (CODE)": the text in its last
        ''' parentheses, or the whole trimmed text when it has none.
        ''' </summary>
        Private Function GetLCCode(ByVal text As String) As String
            ' Nothing is treated as empty text, so the result is never Nothing.
            Dim s As String = If(text, "").Trim
            Dim open As Integer = s.LastIndexOf("("c)
            ' "Apnea monitor (AM)" gives "AM", while "Apnea (AM" does not end with ")" and comes
            ' back whole. With nested parentheses only the last opening one counts.
            If s.EndsWith(")") AndAlso open >= 0 Then Return s.Substring(open + 1, s.Length - open - 2).Trim
            Return s
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function IsMatch(tbox As TextBox, s As String) As Boolean
            ' The argument is compared as given, so it must be a bare code, not a full
            ' "Description (CODE)" text.
            Return GetLCCode(tbox.Text) = s
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function IsMatch(tbox As TextBox, codes As String()) As Boolean
            ' The code is extracted once, and the first equal element returns True. An empty array
            ' gives False.
            Dim curCode As String = GetLCCode(tbox.Text)
            For Each c As String In codes
                If curCode = c Then
                    Return True
                End If
            Next
            Return False
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Sub Highlight(tbox As RichTextBox)
            ' A disabled box is left untouched: no selection, colour change or focus.
            If tbox.Enabled Then
                tbox.SelectAll()
                tbox.SelectionColor = Color.Black
                tbox.Focus()
            End If
        End Sub

        <Runtime.CompilerServices.Extension()>
        Public Sub RedToRedger(tbox As RichTextBox)
            If tbox.Enabled Then
                tbox.SelectAll()
                tbox.SelectionColor = Color.FromArgb(0, 200, 0)
                tbox.Focus()
            End If
        End Sub


#End Region

#Region "NumericEditBox Extensions"

        <Runtime.CompilerServices.Extension()>
        Public Sub Highlight(tbox As C1NumericEdit)
            If tbox.Enabled Then
                tbox.SelectAll()
                ' Appending "." guarantees a second element after the split. More than one ";"
                ' piece after the first dot means the format has a separate negative section.
                ' "0.00;-0.00" yields "00;-0", which is two pieces, so it is replaced. "0.00" and
                ' "0;-0" yield one piece each and stay as they are.
                Dim pieces() As String = (tbox.FormatNumber & ".").Split(".")(1).Split(";")
                If pieces.Length > 1 Then
                    ' Negatives are then shown in parentheses with three decimals.
                    tbox.formatnumber = "0.000;(0.000)"
                End If
                tbox.Focus()
            End If
        End Sub

        <Runtime.CompilerServices.Extension()>
        Public Sub Normal(tbox As C1NumericEdit)
            ' The same test as Highlight. Here the replacement's negative section carries neither
            ' a sign nor brackets.
            Dim pieces() As String = (tbox.FormatNumber & ".").Split(".")(1).Split(";")
            If pieces.Length > 1 Then
                tbox.formatnumber = "0.000;0.000"
            End If
        End Sub

#End Region

#Region "String Extensions"

        <Runtime.CompilerServices.Extension()>
        Public Function ToStrISODateFmt(s As String) As String
            ' There is no IsDate check here, so text that is not a date makes CDate throw.
            Return CDate(s).ToString("yyyy-MM-dd")
        End Function
        <Runtime.CompilerServices.Extension()>
        Public Function ToStrISODateFmt(d As Date) As String
            Return d.ToString("yyyy-MM-dd")
        End Function
        <Runtime.CompilerServices.Extension()>
        Public Function ToStrISODateTimeFmt(s As String) As String
            ' Non-date text, including "", is returned unchanged.
            If IsDate(s) Then
                s = CDate(s).ToString("yyyy-MM-dd HH:mm")
            End If
            Return s
        End Function
        <Runtime.CompilerServices.Extension()>
        Public Function ToStrISODateTimeFmt(s As DateTime) As String
            ' HH gives a 24-hour clock, so 2:05 PM becomes "14:05".
            Return s.ToString("yyyy-MM-dd HH:mm")
        End Function

        ' DECIMAL PLACES
        ' ==========================

        <Runtime.CompilerServices.Extension()>
        Public Function ToStrISODecimalPlaces(s As String, iNumDecimalPlaces As Integer) As String
            ' Passing Nothing for both extra formats selects the single-section path of the
            ' Decimal version.
            Return s.ToStrISODecimalPlaces(iNumDecimalPlaces, Nothing, Nothing)
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function ToStrISODecimalPlaces(s As String, iNumDecimalPlaces As Integer, fmtStringNegativeNumbers As String) As String
            Return s.ToStrISODecimalPlaces(iNumDecimalPlaces, fmtStringNegativeNumbers, Nothing)
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function ToStrISODecimalPlaces(s As String,
                                              iNumDecimalPlaces As Integer,
                                              fmtStringNegativeNumbers As String,
                                              fmtStringZeroNumbers As String) As String
            ' Text such as "N/A" fails IsNumeric and is returned as is.
            If IsNumeric(s) Then
                Return CDec(s).ToStrISODecimalPlaces(iNumDecimalPlaces,
                                                     fmtStringNegativeNumbers,
                                                     fmtStringZeroNumbers)
            Else
                Return s
            End If
        End Function


        <Runtime.CompilerServices.Extension()>
        Public Function ToStrISODecimalPlaces(s As Decimal, iNumDecimalPlaces As Integer) As String
            Return s.ToStrISODecimalPlaces(iNumDecimalPlaces,
                                           Nothing,
                                           Nothing)
        End Function
        <Runtime.CompilerServices.Extension()>
        Public Function ToStrISODecimalPlaces(decValue As Decimal,
                                              intNumDecimalPlaces As Integer,
                                              fmtStringNegativeNumbers As String) As String
            Return decValue.ToStrISODecimalPlaces(intNumDecimalPlaces,
                                                  fmtStringNegativeNumbers,
                                                  Nothing)
        End Function
        <Runtime.CompilerServices.Extension()>
        Public Function ToStrISODecimalPlaces(decValue As Decimal,
                                              intNumDecimalPlaces As Integer,
                                              fmtStringNegativeNumbers As String,
                                              fmtStringZeroNumbers As String) As String
            Dim strReturnValue As String
            Dim reg = "#,##0"
            ' With no negative format, one section is used, and negatives keep the usual minus
            ' sign. For 1234.5 with 2 places the format is "#,##0.00", giving "1,234.50".
            If fmtStringNegativeNumbers Is Nothing Then
                If intNumDecimalPlaces > 0 Then
                    ' Right caps the zeros at the string's 12, so asking for more than 12 places
                    ' still gives 12.
                    strReturnValue = decValue.ToString(reg & "." & Right("000000000000", intNumDecimalPlaces))
                Else
                    ' The trailing "." has no digit placeholders after it, so no decimal separator
                    ' is printed: 1234.56 gives "1,235".
                    strReturnValue = decValue.ToString(reg & ".")
                End If
            Else
                Dim fmt As String
                ' This branch has no zero-places check. Zero places again gives "#,##0.", which
                ' prints no decimals.
                fmt = reg & "." & Right("000000000000", intNumDecimalPlaces)
                If fmtStringZeroNumbers Is Nothing Then
                    ' Without a zero format, zero uses the positive section, so with 2 places it
                    ' prints "0.00".
                    fmtStringZeroNumbers = fmt
                End If
                ' This builds a three-section positive;negative;zero format. The negative section
                ' prints the absolute value with no minus sign added: -3.5 with 2 places and
                ' "(#,##0.00)" gives "(3.50)".
                strReturnValue = decValue.ToString(fmt & ";" & fmtStringNegativeNumbers & ";" & fmtStringZeroNumbers)
            End If
            Return strReturnValue
        End Function

#End Region

    End Module


End Namespace
