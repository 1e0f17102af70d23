' Collects birth-data rows and renders them as a fixed-width text report, with one block for each
' distinct pair of message control ID and received time. Add stores each row, can widen per-column
' maxima through TestWrap, and registers the row's pair. GenerateDetailSection fixes the column
' widths through CalculateMaxesAndAverages, then, for each pair, prints a banner, physician lines,
' a BuildHeader header and the rows that match. WrapAndBuild lays out each row column by column,
' using WrapText and the shared currentNumberOfSpaces offset, which is reset before each row. Rows
' added after a report is generated affect only the next report.
Imports System.Text
Namespace HL7
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class BirthDataCollection
    Inherits CollectionBase
    ''' <summary>
    ''' Running character offset of the next column within the row being built. WrapAndBuild pads
    ''' newly added lines by this amount and then adds each column's width to it.
    ''' GenerateDetailSection sets it back to zero for every row.
    ''' </summary>
    Private currentNumberOfSpaces As Integer = 0
    ''' <summary>
    ''' GenerateDetailSection sets this True once any row has a Reviewed value, and nothing in this
    ''' class sets it back to False. While it is True, BuildHeader and the row layout add the
    ''' Transfer Status column to every later header and row, including those in later reports.
    ''' </summary>
    Private DoReviewedHeading As Boolean = False


    ''' <summary>
    ''' Continuation-line indent passed to WrapText. Description lines after the first start one
    ''' space in, while the other columns start at the margin.
    ''' </summary>
    Const firstItemIndent As Integer = 1
    Const otherItemIndent As Integer = 0

    ''' <summary>
    ''' Gap added after every column's measured width, so adjacent columns are separated by at least
    ''' three spaces.
    ''' </summary>
    Const columnSpacing As Integer = 3

    ''' <summary>
    ''' Widest wrapped line seen for each column among rows added with DoTestWraps True. These
    ''' values only grow, because nothing here lowers them.
    ''' </summary>
    Dim longestItem As Integer = 0
    Dim longestValue As Integer = 0
    Dim longestUnits As Integer = 0
    Dim longestFlags As Integer = 0
    Dim longestRefRange As Integer = 0
    Dim longestResultStatus As Integer = 0
    Dim longestReviewed As Integer = 0

    ''' <summary>
    ''' Floor widths for each column, so a column with short values still fits its header words. For
    ''' example, minItem equals the length of "Description".
    ''' </summary>
    Const minItem As Integer = 11
    Const minValue As Integer = 6
    Const minUnits As Integer = 5
    Const minFlags As Integer = 8
    Const minRefRange As Integer = 9
    Const minResultStatus As Integer = 6
    Const minReviewed As Integer = 6

    ''' <summary>
    ''' Wrap limits handed to WrapText. Text is broken between words at these lengths, but a single
    ''' word longer than the limit stays whole, so a column can grow past its limit.
    ''' </summary>
    Const ItemMaxLength As Integer = 45
    Const ValueMaxLength As Integer = 25
    Const UnitsMaxLength As Integer = 23
    Const FlagsMaxLength As Integer = 10
    Const RefRangeMaxLength As Integer = 17
    Const TestingFacilityMaxLength As Integer = 12
    Const ResultStatusMaxLength As Integer = 9
    Const ReviewedMaxLength As Integer = 45

    ''' <summary>
    ''' Header words. The Line1 strings form the upper header line and the Line2 strings the lower
    ''' one, and BuildHeader pads each to its column's final width.
    ''' </summary>
    Const Line1Item As String = ""
    Const Line2Item As String = "Description"
    Const Line1Result As String = ""
    Const Line2Result As String = "Value"
    Const Line1Units As String = ""
    Const Line2Units As String = "Units"
    Const Line1Flags As String = "Abnormal"
    Const Line2Flags As String = " Flags"
    Const Line1Range As String = "Reference"
    Const Line2Range As String = "  Range"

    Const Line1Status As String = "Result"
    Const Line2Status As String = "Status"
    Const Line1Reviewed As String = "Transfer"
    Const Line2Reviewed As String = " Status"


    ''' <summary>
    ''' Column widths used by BuildHeader and by the row layout. These starting values apply only
    ''' until GenerateDetailSection recalculates them. ReviewedFinalLength is never recalculated, so
    ''' the Transfer Status column stays 25 wide.
    ''' </summary>
    Public ItemFinalLength As Integer = ItemMaxLength
    Public ValueFinalLength As Integer = ValueMaxLength
    Public UnitsFinalLength As Integer = UnitsMaxLength
    Public FlagsFinalLength As Integer = FlagsMaxLength
    Public RefRangeFinalLength As Integer = 9
    Public ResultStatusFinalLength As Integer = 9
    Public ReviewedFinalLength As Integer = ValueMaxLength


    ''' <summary>
    ''' Leading spaces placed before each cell's text to centre a short column under its header. The
    ''' pad is half the gap between the column minimum and its longest value, rounded down.
    ''' </summary>
    Private ItemIndent As String = ""
    Private ValueIndent As String = ""
    Private UnitsIndent As String = ""
    Private FlagsIndent As String = ""
    Private RangeIndent As String = ""
    Private StatusIndent As String = ""
    Private ReviewedIndent As String = ""

    ''' <summary>
    ''' When True, the banner and its physician lines are printed even if only one group exists.
    ''' </summary>
    Friend alwaysShowMCID As Boolean
    ''' <summary>
    ''' Distinct pairs of message control ID and received time recorded by Add.
    ''' GenerateDetailSection makes one pass over all rows for each entry.
    ''' </summary>
    Private messagecontrolIDStrings As New isoCollection(Of MessageControlIDString)

    ''' <summary>
    ''' Builds a BirthDatum and adds it with column measuring switched on. Both branches produce a
    ''' row whose Reviewed is either the given value or empty.
    ''' </summary>
    Public Sub AddBirthDatum(ByVal ScreenLabel As String, ByVal Value As String, ByVal flags As String, ByVal MessageControlID As String, ByVal ReceivedDateTime As String, ByVal BirthDataID As Integer, ByVal Comments As String, ByVal ResultStatus As String, ByVal Units As String, ByVal ReferenceRange As String, Optional ByVal Reviewed As String = "")
        If Reviewed <> "" Then
            Dim BD As New BirthDatum(ScreenLabel, Value, flags, MessageControlID, ReceivedDateTime, BirthDataID, Comments, ResultStatus, Units, ReferenceRange, Reviewed)
            Add(BD, True)
        Else
            Dim BD As New BirthDatum(ScreenLabel, Value, flags, MessageControlID, ReceivedDateTime, BirthDataID, Comments, ResultStatus, Units, ReferenceRange)
            Add(BD, True)
        End If

    End Sub

    ''' <summary>
    ''' Appends the row and, when DoTestWraps is true, widens the column maxima to fit it; with
    ''' False the row affects no column width. A MessageControlID, an empty one too, registers its
    ''' pair of ID and received time once, in first-seen order, which is the order the report prints
    ''' groups.
    ''' </summary>
    Public Sub Add(ByVal bd As BirthDatum, ByVal DoTestWraps As Boolean)
        List.Add(bd)

        ' Each column is measured as the widest line WrapText would produce, using the same limit
        ' and indent that the row layout uses later, so the computed widths match the printed
        ' cells.
        If DoTestWraps Then
            longestItem = Math.Max(TestWrap(bd.ScreenLabel, ItemMaxLength, firstItemIndent), longestItem)
            longestValue = Math.Max(TestWrap(bd.Value, ValueMaxLength, otherItemIndent), longestValue)
            longestUnits = Math.Max(TestWrap(bd.Units, UnitsMaxLength, otherItemIndent), longestUnits)
            longestFlags = Math.Max(TestWrap(bd.Flags, FlagsMaxLength, otherItemIndent), longestFlags)
            longestRefRange = Math.Max(TestWrap(bd.ReferenceRange, RefRangeMaxLength, otherItemIndent), longestRefRange)
            longestResultStatus = Math.Max(TestWrap(bd.ResultStatus, ResultStatusMaxLength, otherItemIndent), longestResultStatus)
            ' An empty Reviewed value leaves longestReviewed untouched.
            If bd.Reviewed <> "" Then
                longestReviewed = Math.Max(TestWrap(bd.Reviewed, ReviewedMaxLength, otherItemIndent), longestReviewed)
            End If
        End If

        ' Only a Nothing ID is skipped here. An empty ID forms its own group, and that group
        ' counts toward the total that decides whether banners are printed.
        If bd.MessageControlID IsNot Nothing Then
            Dim MCIDFound As Boolean = False
            For Each mcid As MessageControlIDString In messagecontrolIDStrings
                If mcid.MessageControlID = bd.MessageControlID AndAlso mcid.ReceivedDateTime = bd.ReceivedDateTime Then
                    MCIDFound = True
                End If
            Next
            If MCIDFound = False Then
                Dim mcid As New MessageControlIDString()
                mcid.MessageControlID = bd.MessageControlID
                mcid.ReceivedDateTime = bd.ReceivedDateTime
                messagecontrolIDStrings.Add(mcid)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Typed access to a row by position. The cast holds because rows enter the protected List only
    ''' through Add and this setter, and both take a BirthDatum.
    ''' </summary>
    Default Friend Property Item(ByVal Index As Integer) As BirthDatum
        Get
            Return DirectCast(List(Index), BirthDatum)
        End Get

        Set(ByVal value As BirthDatum)
            List(Index) = value
        End Set

    End Property


    ''' <summary>
    ''' Returns a new list on each call. Adding or removing entries in it does not change the
    ''' collection, although the BirthDatum objects inside are the same ones.
    ''' </summary>
    Public ReadOnly Property Items() As IList(Of BirthDatum)
        Get
            Return List.Cast(Of BirthDatum)().ToList()
        End Get
    End Property


    ''' <summary>
    ''' Turns the measured maxima into final widths: the larger of the longest line and the column
    ''' minimum, plus the spacing. For example, a longest value of 4 gives Max(4, 6) + 3 = 9, and a
    ''' longest value of 20 gives 23.
    ''' </summary>
    Private Sub CalculateMaxesAndAverages()
        '' The Minimum values are based on the label + three columnSpacings 
        ItemFinalLength = Math.Max(longestItem, minItem) + columnSpacing
        ValueFinalLength = Math.Max(longestValue, minValue) + columnSpacing
        UnitsFinalLength = Math.Max(longestUnits, minUnits) + columnSpacing
        FlagsFinalLength = Math.Max(longestFlags, minFlags) + columnSpacing
        RefRangeFinalLength = Math.Max(longestRefRange, minRefRange) + columnSpacing
        ResultStatusFinalLength = Math.Max(longestResultStatus, minResultStatus) + columnSpacing

        ItemIndent = ""
        ' Example: with minValue 6 and a longest value of 2, Truncate((6 - 2) / 2) gives 2 spaces.
        ' Once the longest value reaches the minimum, the result is zero or negative and Max
        ' clamps it to 0.
        ValueIndent = "".PadRight(Math.Max(0, Math.Truncate((minValue - longestValue) / 2)))
        UnitsIndent = "".PadRight(Math.Max(0, Math.Truncate((minUnits - longestUnits) / 2)))
        FlagsIndent = "".PadRight(Math.Max(0, Math.Truncate((minFlags - longestFlags) / 2)))
        RangeIndent = "".PadRight(Math.Max(0, Math.Truncate((minRefRange - longestRefRange) / 2)))
        StatusIndent = "".PadRight(Math.Max(0, Math.Truncate((minResultStatus - longestResultStatus) / 2)))
        ReviewedIndent = "".PadRight(Math.Max(0, Math.Truncate((minResultStatus - longestReviewed) / 2)))

    End Sub
    ''' <summary>
    ''' One group key, made of an ID and a received time. Its ToString output is both the printed
    ''' banner and the text that the row filter searches for the row's received time.
    ''' </summary>
    Private Class MessageControlIDString
        Friend MessageControlID As String
        Friend ReceivedDateTime As String

        ''' <summary>
        ''' Omits the RECEIVED part when the time is empty or Nothing, which gives "---- MESSAGE
        ''' CONTROL ID: X ----" for an ID of X.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim fullstring As String = "---- MESSAGE CONTROL ID: " & MessageControlID
            If Not String.IsNullOrEmpty(ReceivedDateTime) Then
                fullstring = fullstring & "   RECEIVED: " & ReceivedDateTime & " ----"
            Else
                fullstring = fullstring & " ----"
            End If
            Return fullstring
        End Function

    End Class


    ''' <summary>
    ''' Builds the report text. Widths are fixed first. Then each group makes a full pass over the
    ''' rows and prints only the rows that match it. The Current* variables remember the last
    ''' printed ID, time, physician and comment so banners and physician lines are not repeated, and
    ''' they are cleared after each group. OnlyViewer adds '=' separator lines: one before the whole
    ''' report and one after each group.
    ''' </summary>
    Public Function GenerateDetailSection(ByVal Physicians As isoCollection(Of BirthResult.PhysicianData), ByVal OnlyViewer As Boolean) As String

        Dim DetailSectionBuilder As New StringBuilder()
        Dim viewerBuilder As New StringBuilder()

        Dim CurrentMessageControlID As String = ""
        Dim CurrentDateTimeReceived As String = ""
        Dim CurrentPhysicianName As String = ""
        Dim CurrentComments As String = ""
        Dim localHeaderString As String = ""

        Dim br As New BirthResult()

        CalculateMaxesAndAverages()

        For Each mcid As MessageControlIDString In messagecontrolIDStrings
            For Each birthdatum As BirthDatum In List

                If birthdatum.Reviewed <> "" Then
                    DoReviewedHeading = True
                End If

                If Not String.IsNullOrEmpty(birthdatum.MessageControlID) Then
                    ' A new ID or received time, ignoring case, starts a new block. On the first
                    ' row the Current* values are empty, so any non-empty ID starts a block.
                    If birthdatum.MessageControlID.ToLower <> CurrentMessageControlID.ToLower OrElse birthdatum.ReceivedDateTime.ToLower <> CurrentDateTimeReceived.ToLower Then
                        ' Banners are written only when there are several groups or alwaysShowMCID
                        ' is set. Otherwise control falls through to the header test below.
                        If messagecontrolIDStrings.Count > 1 OrElse alwaysShowMCID Then
                            ' A row from another group is skipped for this pass and is printed
                            ' during its own group's pass.
                            If mcid.MessageControlID.ToLower = birthdatum.MessageControlID.ToLower AndAlso mcid.ReceivedDateTime.ToLower = birthdatum.ReceivedDateTime.ToLower Then
                                DetailSectionBuilder.AppendLine(mcid.ToString())
                                ' Cleared so the physician loop accepts the first named physician
                                ' whatever its time. After that it holds that physician's time, so
                                ' later names print only if they share that time.
                                CurrentDateTimeReceived = ""
                                For Each physician As BirthResult.PhysicianData In Physicians
                                    If physician.MessageControlID.ToLower = mcid.MessageControlID.ToLower AndAlso physician.ReceivedDateTime.ToLower = mcid.ReceivedDateTime.ToLower Then
                                        If Not String.IsNullOrEmpty(physician.PhysicianName) Then
                                            If CurrentDateTimeReceived.ToLower = physician.ReceivedDateTime.ToLower OrElse CurrentDateTimeReceived = "" Then
                                                ' Consecutive entries with the same name, ignoring
                                                ' case, are printed once.
                                                If CurrentPhysicianName.ToLower <> physician.PhysicianName.ToLower Then
                                                    DetailSectionBuilder.Append("Physician of Record: ")
                                                    DetailSectionBuilder.Append(physician.PhysicianName).Append(vbNewLine)
                                                    If Not String.IsNullOrEmpty(physician.Comments) Then
                                                        DetailSectionBuilder.Append("Comments: ")
                                                        DetailSectionBuilder.Append(physician.Comments)
                                                    End If
                                                    CurrentDateTimeReceived = physician.ReceivedDateTime
                                                    CurrentPhysicianName = physician.PhysicianName
                                                End If
                                            End If
                                        Else
                                            If Not String.IsNullOrEmpty(physician.Comments) Then
                                                If CurrentDateTimeReceived.ToLower = physician.ReceivedDateTime.ToLower OrElse CurrentDateTimeReceived = "" Then
                                                    If CurrentComments.ToLower <> physician.Comments.ToLower Then
                                                        DetailSectionBuilder.Append("Comments: ")
                                                        DetailSectionBuilder.Append(physician.Comments)
                                                    End If
                                                End If
                                            End If

                                            ' Updated even when nothing was printed, so a comment
                                            ' repeats only if a different comment comes between.
                                            CurrentComments = physician.Comments
                                        End If
                                    End If
                                Next

                                localHeaderString = BuildHeader(False)
                                DetailSectionBuilder.Append(localHeaderString)
                                ' Recorded so the header test below finds a match and does not
                                ' print the header a second time for this row.
                                CurrentMessageControlID = birthdatum.MessageControlID


                            Else
                                Continue For
                            End If
                        End If
                    End If
                Else
                    '' we have nothing to compare to, force a mismatch
                    CurrentDateTimeReceived = ""
                End If

                ' Prints physician lines and the column header whenever the row's ID differs from
                ' the last one, or no header is written yet. With a single group and alwaysShowMCID
                ' off, this is the only place they are written.
                If birthdatum.MessageControlID <> CurrentMessageControlID OrElse localHeaderString = "" Then
                    For Each physician As BirthResult.PhysicianData In Physicians
                        ' Unlike the banner branch, this loop matches physicians on ID only. The
                        ' time restriction comes from the CurrentDateTimeReceived check below.
                        If physician.MessageControlID.ToLower = mcid.MessageControlID.ToLower Then
                            If Not String.IsNullOrEmpty(physician.PhysicianName) Then
                                If CurrentDateTimeReceived.ToLower = physician.ReceivedDateTime.ToLower OrElse CurrentDateTimeReceived = "" Then
                                    If CurrentPhysicianName.ToLower <> physician.PhysicianName.ToLower Then
                                        DetailSectionBuilder.Append("Physician of Record: ")
                                        DetailSectionBuilder.AppendLine(physician.PhysicianName)
                                        If Not String.IsNullOrEmpty(physician.Comments) Then
                                            DetailSectionBuilder.Append("Comments: ")
                                            DetailSectionBuilder.Append(physician.Comments)
                                        End If
                                        CurrentDateTimeReceived = physician.ReceivedDateTime
                                        CurrentPhysicianName = physician.PhysicianName
                                    End If
                                End If
                            Else
                                If Not String.IsNullOrEmpty(physician.Comments) Then
                                    If CurrentDateTimeReceived.ToLower = physician.ReceivedDateTime.ToLower OrElse CurrentDateTimeReceived = "" Then
                                        If CurrentComments.ToLower <> physician.Comments.ToLower Then
                                            DetailSectionBuilder.Append("Comments: ")
                                            DetailSectionBuilder.Append(physician.Comments)
                                        End If
                                    End If
                                End If
                                CurrentComments = physician.Comments
                            End If
                        End If
                    Next

                    localHeaderString = BuildHeader(False)
                    DetailSectionBuilder.Append(localHeaderString)
                End If


                ' Decides whether the row belongs to this pass's group. The ID must match,
                ' ignoring case, while the row's received time only has to appear somewhere in the
                ' banner text. An empty time therefore matches every banner with the same ID.
                If mcid.ToString().ToLower.Contains(birthdatum.ReceivedDateTime.ToLower) AndAlso mcid.MessageControlID.ToLower = birthdatum.MessageControlID.ToLower Then
                    ' Each row's columns start at offset zero, and WrapAndBuild adds to it as
                    ' columns are appended.
                    currentNumberOfSpaces = 0
                    ' Starts with one empty line, so the first column writes into it without any
                    ' pre-padding.
                    Dim entryLines() As String = {""}
                    ' A row with an empty label prints nothing, but the Current* values still move
                    ' to this row.
                    If birthdatum.ScreenLabel <> "" Then
                        WrapAndBuild(ItemIndent & birthdatum.ScreenLabel, ItemMaxLength, entryLines, firstItemIndent, ItemFinalLength)
                        WrapAndBuild(ValueIndent & birthdatum.Value, ValueMaxLength, entryLines, otherItemIndent, ValueFinalLength)

                        WrapAndBuild(UnitsIndent & birthdatum.Units, UnitsMaxLength, entryLines, otherItemIndent, UnitsFinalLength)

                        WrapAndBuild(FlagsIndent & birthdatum.Flags, FlagsMaxLength, entryLines, otherItemIndent, FlagsFinalLength)
                        WrapAndBuild(RangeIndent & birthdatum.ReferenceRange, RefRangeMaxLength, entryLines, otherItemIndent, RefRangeFinalLength)
                        WrapAndBuild(StatusIndent & birthdatum.ResultStatus, ResultStatusMaxLength, entryLines, otherItemIndent, ResultStatusFinalLength)

                        If DoReviewedHeading Then
                            WrapAndBuild(ReviewedIndent & birthdatum.Reviewed, ReviewedMaxLength, entryLines, otherItemIndent, ReviewedFinalLength)
                        End If

                        If Not String.IsNullOrEmpty(birthdatum.Comments) Then
                            ' Adds one extra element after the column lines for the comment. Its
                            ' continuation lines are indented 14 spaces, the length of the prefix,
                            ' so they sit under the comment text. The trailing line break plus
                            ' AppendLine leaves a blank line after the comment.
                            ReDim Preserve entryLines(entryLines.Count)
                            entryLines(entryLines.Count - 1) = "    Comments: " & WrapText(birthdatum.Comments, 0, Len("    Comments: "), True) & vbNewLine

                        End If

                        For Each enline As String In entryLines
                            DetailSectionBuilder.AppendLine(enline)
                        Next

                        CurrentMessageControlID = birthdatum.MessageControlID
                        CurrentDateTimeReceived = birthdatum.ReceivedDateTime
                    End If
                Else
                    ' Rows outside the group still update the current ID and time, and the next
                    ' row is compared against these when deciding whether to start a new block.
                    CurrentMessageControlID = birthdatum.MessageControlID
                    CurrentDateTimeReceived = birthdatum.ReceivedDateTime
                End If

            Next

            ' Cleared so the next group's first row always triggers a banner or header, and that
            ' group's physicians print afresh.
            CurrentMessageControlID = ""
            CurrentDateTimeReceived = ""
            CurrentPhysicianName = ""
            CurrentComments = ""
            ' Four blank lines separate one group block from the next.
            DetailSectionBuilder.AppendLine()
            DetailSectionBuilder.AppendLine()
            DetailSectionBuilder.AppendLine()
            DetailSectionBuilder.AppendLine()

            If OnlyViewer Then
                DetailSectionBuilder.AppendLine(BuildHeader(True))
            End If
        Next

        ' The opening separator comes before all group text because it is written to viewerBuilder
        ' before the detail is appended.
        If OnlyViewer Then
            viewerBuilder.AppendLine(BuildHeader(True))
        End If

        viewerBuilder.AppendLine(DetailSectionBuilder.ToString())

        Return viewerBuilder.ToString()
    End Function
    ''' <summary>
    ''' Builds either the two-line column header with a dash rule beneath it or, when
    ''' PrintOnlySeparator is True, just an '=' rule of the same width. With every column at its
    ''' minimum and no Transfer Status column, the widths 14 + 9 + 8 + 11 + 12 + 9 give lines of 63
    ''' characters.
    ''' </summary>
    Private Function BuildHeader(ByVal PrintOnlySeparator As Boolean) As String
        Dim line1 As String = ""
        Dim line2 As String = ""
        Dim line3 As String = ""
        Dim localHeaderString As String = ""

        ' Each header word is padded to its column's final width, the same width each cell uses,
        ' so the header lines up with the rows.
        line1 &= "".PadRight(ItemFinalLength)
        line2 &= Line2Item.PadRight(ItemFinalLength)
        line1 &= "".PadRight(ValueFinalLength)
        line2 &= Line2Result.PadRight(ValueFinalLength)
        line1 &= "".PadRight(UnitsFinalLength)
        line2 &= Line2Units.PadRight(UnitsFinalLength)
        line1 &= Line1Flags.PadRight(FlagsFinalLength)
        line2 &= Line2Flags.PadRight(FlagsFinalLength)
        line1 &= Line1Range.PadRight(RefRangeFinalLength)
        line2 &= Line2Range.PadRight(RefRangeFinalLength)

        line1 &= Line1Status.PadRight(ResultStatusFinalLength)
        line2 &= Line2Status.PadRight(ResultStatusFinalLength)

        If DoReviewedHeading Then
            line1 &= Line1Reviewed.PadRight(ReviewedFinalLength)
            line2 &= Line2Reviewed.PadRight(ReviewedFinalLength)
        End If

        If PrintOnlySeparator = False Then
            ' The rule spans the longer of the two lines. Every column adds the same padded width
            ' to both lines, so they match in length.
            line3 = "".PadRight(Math.Max(line1.Length, line2.Length), "-")
            localHeaderString = line1 & vbNewLine & line2 & vbNewLine & line3 & vbNewLine
        Else
            line3 = "".PadRight(Math.Max(line1.Length, line2.Length), "=")
            localHeaderString = line3 & vbNewLine
        End If


        Return localHeaderString
    End Function
#Region "WrapText"
    ''' <summary>
    ''' Word-wraps text for the column layout or, when indentOnly is True, only re-indents the line
    ''' breaks already in the text.
    ''' </summary>
    Private Function WrapText(ByVal CommentStr As String, ByVal BreakLength As Integer, ByVal NextLineIndentLength As Integer, Optional ByVal indentOnly As Boolean = False) As String
        'break long string in such a way so it is elegant 
        Dim words(1000) As String
        Dim i As Integer = 0
        Dim tempStr As String = ""
        ' Indent-only mode drops one trailing line break, then follows every remaining break with
        ' NextLineIndentLength spaces. BreakLength is ignored in this mode.
        If indentOnly Then
            Dim str As String = CommentStr
            If str.EndsWith(vbNewLine) Then
                str = str.Remove(str.LastIndexOf(vbNewLine))
            End If
            str = str.Replace(vbNewLine, vbNewLine & "".PadRight(NextLineIndentLength))
            Return str
        Else
            ' Text shorter than the limit is returned unchanged. This includes empty text, which
            ' WrapAndBuild then splits into no pieces.
            If CommentStr.Length < BreakLength Then
                Return CommentStr
            End If

            ' Adding a space after each line break makes the break end a word when the text is
            ' split on spaces, so explicit breaks survive and can be detected below.
            CommentStr = CommentStr.Replace(vbNewLine, vbNewLine & " ")
            words = CommentStr.Split(CType(" ", Char()))
            Dim tok As Integer = 0

            If words.Count > 0 Then
                CommentStr = ""
                For i = 0 To words.Count - 1
                    ' A new line starts when the current line plus the next word would reach the
                    ' limit. The indent padding goes at the end of the finished line so it leads
                    ' the next one. Example with limit 6, indent 0 and "aa bb cc": "aa " (2 < 6),
                    ' "aa bb " (3 + 2 = 5 < 6), then 6 + 2 = 8 ≥ 6 breaks before cc, giving "aa bb
                    ' " and "cc".
                    tok = CommentStr.Length + words(i).Length
                    If tok >= BreakLength Then
                        CommentStr = CommentStr & vbNewLine & "".PadRight(NextLineIndentLength)
                        tempStr = tempStr & CommentStr
                        CommentStr = words(i) & " "
                    Else
                        CommentStr = CommentStr & words(i) & " "
                        ' A word that carried an original line break ends the line there. Trim
                        ' removes the spaces at both ends of the flushed text.
                        If CommentStr.EndsWith(vbNewLine & " ") Then
                            tempStr = tempStr & CommentStr.Trim(CType(" ", Char))
                            CommentStr = ""
                        End If
                    End If
                Next
                tempStr = tempStr & CommentStr

                ' Drops one trailing line break, then one trailing space.
                If tempStr.EndsWith(vbNewLine) Then
                    tempStr = tempStr.Remove(tempStr.LastIndexOf(vbNewLine))
                End If
                If tempStr.EndsWith(" ") Then
                    tempStr = tempStr.Remove(tempStr.LastIndexOf(" "))
                End If
                Return tempStr
            Else
                Return ""
            End If

        End If
    End Function
    ''' <summary>
    ''' Measures the widest line WrapText would produce. Pieces come from splitting on the CR and LF
    ''' characters with empty entries dropped, and any trailing space left on a line counts. For "aa
    ''' bb cc" at limit 6 the lines are "aa bb " and "cc", so the result is 6.
    ''' </summary>
    Private Function TestWrap(ByVal CommentStr As String, ByVal BreakLength As Integer, ByVal NextLineIndentLength As Integer) As Integer
        Dim longest As Integer = 0
        For Each line As String In WrapText(CommentStr, BreakLength, NextLineIndentLength, False).Split(vbNewLine.ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
            If line.Length > longest Then
                longest = line.Length
            End If
        Next
        Return longest
    End Function
    ''' <summary>
    ''' Adds one column to the row being built in entryLines. The wrapped pieces go onto successive
    ''' lines, each padded to finalLength, and lines the column does not fill get finalLength spaces
    ''' so later columns stay aligned. currentNumberOfSpaces must equal the combined width of the
    ''' columns already added.
    ''' </summary>
    Private Sub WrapAndBuild(ByVal textToWrap As String, ByVal maxLength As Integer, ByRef entryLines() As String, ByVal indentNumberOfSpaces As Integer, ByVal finalLength As Integer)

        Dim entryPieces As String() = WrapText(textToWrap, maxLength, indentNumberOfSpaces, False).Split(vbNewLine.ToCharArray(), StringSplitOptions.RemoveEmptyEntries)

        ' When this column wraps onto more lines than the row has, new lines are added and
        ' pre-filled with currentNumberOfSpaces spaces so they sit under the earlier columns.
        ' Example: a one-line description of width 14 followed by a value that wraps to two lines
        ' creates a second line that starts with 14 spaces.
        If entryPieces.Count > entryLines.Count Then
            Dim numberOfLines As Integer = entryLines.Count
            ReDim Preserve entryLines(entryPieces.Count - 1)
            If numberOfLines <> 0 Then
                For imtx As Integer = numberOfLines To entryLines.Count - 1
                    entryLines(imtx) = "".PadRight(currentNumberOfSpaces)
                Next
            End If
        End If

        For imtx As Integer = 0 To entryPieces.Count - 1
            entryLines(imtx) &= entryPieces(imtx).PadRight(finalLength, " ")
        Next

        ' A column with fewer pieces than the row has lines, including empty text with none, still
        ' pads every remaining line to its width.
        For imtx As Integer = entryPieces.Count To entryLines.Count - 1
            entryLines(imtx) &= "".PadRight(finalLength)
        Next
        currentNumberOfSpaces += finalLength

    End Sub
#End Region

End Class
End Namespace
