' Collects LabValue rows and renders them as a fixed-width text table under a two-line header. Add
' does the measuring: it trial-wraps each field to its column's maximum width, keeps the widest
' wrapped line per column in the longestXxx fields, and records each distinct pair of message
' control ID and received time. GenerateDetailSection turns those maxima into final widths and
' centring indents, then builds each row's lines column by column through WrapAndBuild. It inserts
' a banner line when the message ID changes and prepends BuildHeader. The shared
' currentNumberOfSpaces carries the running left offset between the WrapAndBuild calls of one row.
Imports System.Runtime.InteropServices
Imports System.Text

Namespace HL7
''' <summary>
''' ComClass gives the class its COM identity from the three GUID constants below.
''' </summary>
<ComClass(LabValuesCollection.ClassID, LabValuesCollection.InterfaceID, LabValuesCollection.EventsID)> _
Public Class LabValuesCollection
    Inherits CollectionBase

    ' These  GUIDs provide the COM identity for this class and its COM interfaces.
    ' If you change them, existing clients will no longer be able to access the class.
    Friend Const ClassID As String = "C12E9CFE-014C-4385-B9D3-BEAFD49BB95D"
    Friend Const InterfaceID As String = "54925EC1-9A21-46e2-BEE1-CDB9D4D7B75D"
    Friend Const EventsID As String = "95B029EC-CCA8-42c9-84F5-F126B8D3E5EF"

    Public Sub AddLabValue(ByVal labDescr As String, ByVal labValue As String, ByVal labUnits As String, ByVal flags As String, ByVal refRange As String, ByVal resultStatus As String, ByVal testingFacility As String, ByVal messageControlID As String, ByVal receivedDateTime As String, ByVal comments As String)
        Dim lv As New LabValue(labDescr, labValue, labUnits, flags, refRange, resultStatus, testingFacility, messageControlID, receivedDateTime, comments)
        Add(lv)
    End Sub

    Public Sub Add(ByVal lv As LabValue)

        ' Only Add updates the longestXxx widths, and only upward through Math.Max. Replacing an
        ' item through Item, or removing items, leaves the widths as they were.
        List.Add(lv)
        ' tracking longestXxxx variables for determining real widths at print time
        longestDescr = Math.Max(TestWrap(lv.LabDescription, DescrMaxLength, firstItemIndent), longestDescr)
        longestValue = Math.Max(TestWrap(lv.fn, ValueMaxLength, otherItemIndent), longestValue)
        longestUnits = Math.Max(TestWrap(lv.LabUnits, UnitsMaxLength, otherItemIndent), longestUnits)
        longestFlags = Math.Max(TestWrap(lv.Flags, FlagsMaxLength, otherItemIndent), longestFlags)
        longestRefRange = Math.Max(TestWrap(lv.ReferenceRange, RefRangeMaxLength, otherItemIndent), longestRefRange)
        longestTestingFacility = Math.Max(TestWrap(lv.TestingFacility, TestingFacilityMaxLength, otherItemIndent), longestTestingFacility)
        longestResultStatus = Math.Max(TestWrap(lv.ResultStatus, ResultStatusMaxLength, otherItemIndent), longestResultStatus)

        ' A pair counts as a duplicate only when both the ID and the received time match. The same
        ' ID with a different time adds a second record, so that ID later prints two banners.
        If Not lv.MessageControlID = "" Then
            Dim included As Boolean = False
            For Each MCIDstring As MessageControlIDString In messagecontrolIDStrings
                If MCIDstring.MessageControlID = lv.MessageControlID Then
                    If MCIDstring.ReceivedDateTime = lv.ReceivedDateTime Then
                        included = True
                    End If
                End If
            Next
            If Not included Then
                Dim newMCID As New MessageControlIDString With {
                 .MessageControlID = lv.MessageControlID,
                 .ReceivedDateTime = lv.ReceivedDateTime
                }
                messagecontrolIDStrings.Add(newMCID)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Assigning through this setter bypasses Add, so the new row is neither measured nor recorded
    ''' for banners.
    ''' </summary>
    Default Friend Property Item(ByVal Index As Integer) As LabValue
        Get
            Return List(Index)
        End Get
        Set(ByVal Value As LabValue)
            List(Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' These are the continuation-line indents passed to WrapText: 1 space for the first column and
    ''' none for the others.
    ''' </summary>
    Private Const firstItemIndent As Integer = 1
    Private Const otherItemIndent As Integer = 0
    Private Const columnSpacing As Integer = 3
    Private longestDescr As Integer = 0
    Private longestValue As Integer = 0
    Private longestUnits As Integer = 0
    Private longestFlags As Integer = 0
    Private longestRefRange As Integer = 0
    Private longestTestingFacility As Integer = 0
    Private longestResultStatus As Integer = 0

    ''' <summary>
    ''' Each minimum equals the length of its column's longest header word, for example "Reference"
    ''' is 9 characters, so headers never overflow their column.
    ''' </summary>
    Private Const minDescr As Integer = 8
    Private Const minValue As Integer = 6
    Private Const minUnits As Integer = 5
    Private Const minFlags As Integer = 8
    Private Const minRefRange As Integer = 9
    Private Const minFacility As Integer = 8
    Private Const minResultStatus As Integer = 6
    ''' <summary>
    ''' These are the break lengths passed to WrapText. A single word longer than its limit is never
    ''' split, so a line can still exceed it.
    ''' </summary>
    Private Const DescrMaxLength As Integer = 25
    Private Const ValueMaxLength As Integer = 15
    Private Const UnitsMaxLength As Integer = 23
    Private Const FlagsMaxLength As Integer = 10
    Private Const RefRangeMaxLength As Integer = 17
    Private Const TestingFacilityMaxLength As Integer = 12
    Private Const ResultStatusMaxLength As Integer = 9
    ''' <summary>
    ''' CalculateMaxesAndAverages overwrites these widths. Until it runs they hold only their
    ''' initial values.
    ''' </summary>
    Public DescrFinalLength As Integer = DescrMaxLength
    Public ValueFinalLength As Integer = ValueMaxLength
    Public UnitsFinalLength As Integer = UnitsMaxLength
    Public FlagsFinalLength As Integer = FlagsMaxLength
    Public RefRangeFinalLength As Integer = minRefRange
    Public TestingFacilityFinalLength As Integer = TestingFacilityMaxLength
    Public ResultStatusFinalLength As Integer = ResultStatusMaxLength

    Private Const Line1Descr As String = ""
    Private Const Line2Descr As String = "Lab Type"
    Private Const Line1Result As String = ""
    Private Const Line2Result As String = "Result"
    Private Const Line1Units As String = ""
    Private Const Line2Units As String = "Units"
    Private Const Line1Flags As String = "Abnormal"
    Private Const Line2Flags As String = " Flags"

    Private Const Line1Range As String = "Reference"
    Private Const Line2Range As String = "  Range"
    Private Const Line1Facility As String = "Testing"
    Private Const Line2Facility As String = "Facility"
    Private Const Line1Status As String = "Result"
    Private Const Line2Status As String = "Status"

    Private DescrIndent As String = ""
    Private ValueIndent As String = ""
    Private UnitsIndent As String = ""
    Private FlagsIndent As String = ""
    Private RangeIndent As String = ""
    Private FacilityIndent As String = ""
    Private StatusIndent As String = ""
    ''' <summary>
    ''' This is Shared, so every collection instance and every WrapAndBuild caller share one running
    ''' offset. GenerateDetailSection resets it to 0 before each row.
    ''' </summary>
    Public Shared currentNumberOfSpaces As Integer = 0
    ''' <summary>
    ''' When set, a banner is printed even if only one message ID pair was recorded.
    ''' </summary>
    Friend alwaysShowMCID As Boolean

    Private Class MessageControlIDString
        Friend MessageControlID As String
        Friend ReceivedDateTime As String

        Public Overrides Function ToString() As String
            Dim txt As String
            txt = "---- MESSAGE CONTROL ID: " & MessageControlID
            If Not String.IsNullOrEmpty(ReceivedDateTime) Then
                txt &= "   RECEIVED: " & ReceivedDateTime & " ----"
            Else
                txt &= " ----"
            End If
            Return txt
        End Function
    End Class

    ''' <summary>
    ''' This holds one record per distinct pair of ID and received time, in the order the pairs were
    ''' first added.
    ''' </summary>
    Private messagecontrolIDStrings As New isoCollection(Of MessageControlIDString)

    ''' <summary>
    ''' Each final width is the larger of the measured maximum and the header minimum, plus 3 for
    ''' spacing. Example: longestValue 4 gives Max(4,6)=6, so ValueFinalLength is 9, and ValueIndent
    ''' is Fix((6-4)/2)=1 space to centre narrow values under "Result". A measured width above the
    ''' minimum gives a negative value, which Math.Max clamps to no indent.
    ''' </summary>
    Private Sub CalculateMaxesAndAverages()

        Dim maxLength As Integer
        maxLength = Math.Max(longestDescr, minDescr)
        DescrFinalLength = maxLength + columnSpacing

        maxLength = Math.Max(longestValue, minValue)
        ValueFinalLength = maxLength + columnSpacing

        maxLength = Math.Max(longestUnits, minUnits)
        UnitsFinalLength = maxLength + columnSpacing

        maxLength = Math.Max(longestFlags, minFlags)
        FlagsFinalLength = maxLength + columnSpacing

        maxLength = Math.Max(longestRefRange, minRefRange)
        RefRangeFinalLength = maxLength + columnSpacing

        maxLength = Math.Max(longestTestingFacility, minFacility)
        TestingFacilityFinalLength = maxLength + columnSpacing

        maxLength = Math.Max(longestResultStatus, minResultStatus)
        ResultStatusFinalLength = maxLength + columnSpacing

        ' first indent not needed because the full result must be displayed in the first column...
        DescrIndent = ""
        ValueIndent = "".PadRight(Math.Max(0, CInt(Fix((minValue - longestValue) / 2))))
        UnitsIndent = "".PadRight(Math.Max(0, CInt(Fix((minUnits - longestUnits) / 2))))
        FlagsIndent = "".PadRight(Math.Max(0, CInt(Fix((minFlags - longestFlags) / 2))))
        RangeIndent = "".PadRight(Math.Max(0, CInt(Fix((minRefRange - longestRefRange) / 2))))
        FacilityIndent = "".PadRight(Math.Max(0, CInt(Fix((minFacility - longestTestingFacility) / 2))))
        StatusIndent = "".PadRight(Math.Max(0, CInt(Fix((minResultStatus - longestResultStatus) / 2))))

    End Sub

    Public Function GenerateDetailSection() As String

        Dim sb As New StringBuilder
        Dim EntryLine() As String

        Dim CurrentMCID As String = ""

        ' This must run before any row is built, because WrapAndBuild and BuildHeader both read
        ' the final widths and indents it sets.
        CalculateMaxesAndAverages()

        For Each lv As LabValue In List
            If Not String.IsNullOrEmpty(lv.MessageControlID) Then
                ' A banner prints only when the ID changes. CurrentMCID is updated only when
                ' banners are shown at all, and rows without an ID leave it untouched. Every
                ' recorded pair with this ID is printed, one banner per received time.
                If Not lv.MessageControlID = CurrentMCID Then
                    If messagecontrolIDStrings.Count > 1 OrElse alwaysShowMCID Then
                        For Each MCIDstring In messagecontrolIDStrings
                            If MCIDstring.MessageControlID = lv.MessageControlID Then
                                sb.AppendLine(MCIDstring.ToString)
                            End If
                        Next
                        CurrentMCID = lv.MessageControlID
                    End If
                End If
            End If

            currentNumberOfSpaces = 0
            ' ReDim EntryLine(0) leaves one Nothing slot. The "&=" in WrapAndBuild treats that
            ' slot as "".
            ReDim EntryLine(0)

            If Not lv.LabDescription = "" Then
                ' The call order fixes the column order, because each call appends to the right of
                ' the previous one and advances currentNumberOfSpaces by its final width.
                WrapAndBuild(DescrIndent & lv.LabDescription, DescrMaxLength, EntryLine, firstItemIndent, DescrFinalLength)
                WrapAndBuild(ValueIndent & lv.fn, ValueMaxLength, EntryLine, otherItemIndent, ValueFinalLength)
                WrapAndBuild(UnitsIndent & lv.LabUnits, UnitsMaxLength, EntryLine, otherItemIndent, UnitsFinalLength)
                WrapAndBuild(FlagsIndent & lv.Flags, FlagsMaxLength, EntryLine, otherItemIndent, FlagsFinalLength)
                WrapAndBuild(RangeIndent & lv.ReferenceRange, RefRangeMaxLength, EntryLine, otherItemIndent, RefRangeFinalLength)
                WrapAndBuild(FacilityIndent & lv.TestingFacility, TestingFacilityMaxLength, EntryLine, otherItemIndent, TestingFacilityFinalLength)
                WrapAndBuild(StatusIndent & lv.ResultStatus, ResultStatusMaxLength, EntryLine, otherItemIndent, ResultStatusFinalLength)

                If Not String.IsNullOrEmpty(lv.Comments) Then
                    ' This grows the array by one slot for the comment. WrapText is called with
                    ' indentOnly, so it does no wrapping and only indents the comment's
                    ' continuation lines by 14 spaces, which is the length of "    Comments: ", so
                    ' they line up under the first line.
                    ReDim Preserve EntryLine(EntryLine.Count)
                    EntryLine(EntryLine.Count - 1) = "    Comments: " & WrapText(lv.Comments, 0, "    Comments: ".Length, True)
                End If

                For Each line As String In EntryLine
                    sb.AppendLine(line)
                Next

            End If

        Next

        ' The header is built here because it depends on the widths computed at the start of this
        ' method.
        Return BuildHeader() & sb.ToString

    End Function

    Private Function BuildHeader() As String
        Dim line1 As String = ""
        Dim line2 As String = ""

        ' the first indent is not needed because the first column data is always printed completely
        line1 &= "".PadRight(DescrFinalLength)
        line2 &= Line2Descr.PadRight(DescrFinalLength)

        line1 &= "".PadRight(ValueFinalLength)
        line2 &= Line2Result.PadRight(ValueFinalLength)

        line1 &= "".PadRight(UnitsFinalLength)
        line2 &= Line2Units.PadRight(UnitsFinalLength)

        line1 &= Line1Flags.PadRight(FlagsFinalLength)
        line2 &= Line2Flags.PadRight(FlagsFinalLength)

        line1 &= Line1Range.PadRight(RefRangeFinalLength)
        line2 &= Line2Range.PadRight(RefRangeFinalLength)

        line1 &= Line1Facility.PadRight(TestingFacilityFinalLength)
        line2 &= Line2Facility.PadRight(TestingFacilityFinalLength)

        line1 &= Line1Status.PadRight(ResultStatusFinalLength)
        line2 &= Line2Status.PadRight(ResultStatusFinalLength)

        ' The underline matches the longer header line. Because both lines use the same padded
        ' widths, it spans the full table width.
        Dim underline As String = "".PadRight(Math.Max(line1.Length, line2.Length), "="c)

        Return line1 & vbCrLf & line2 & vbCrLf & underline & vbCrLf

    End Function
    ''' <summary>
    ''' WrapText works in three modes. indentOnly only re-indents the existing line breaks. A string
    ''' shorter than BreakLength is returned unchanged. Anything else is wrapped greedily at spaces:
    ''' a word starts a new line when the current length plus the word length reaches BreakLength,
    ''' and each new line starts with NextLineIndentLength spaces. Example with BreakLength 15 and
    ''' indent 0: "Total cholesterol HDL" becomes "Total ", then "cholesterol " (6+11=17≥15), then
    ''' "HDL" (12+3=15≥15).
    ''' </summary>
    Private Shared Function WrapText(CommentStr As String, BreakLength As Integer, NextLineIndentLength As Integer, Optional indentOnly As Boolean = False) As String

        Dim words(1000) As String
        Dim FinalString As String = ""
        Dim i As Integer


        If indentOnly Then
            ' this call will avoid wrapping and only set indent lengths for this column's elements
            ' this happens up front in order to ensure width length is set for all lefthand indents
            ' needed for cases where more than one element is provided for tests or scheduled events

            Dim indented As String = CommentStr
            ' A trailing CR-LF is dropped first, so the Replace below does not leave an indented
            ' blank line at the end.
            If indented.EndsWith(ControlChars.CrLf) Then
                indented = indented.Remove(indented.LastIndexOf(ControlChars.CrLf))
            End If

            indented = indented.Replace(ControlChars.CrLf, ControlChars.CrLf & "".PadRight(NextLineIndentLength))
            WrapText = indented

        ElseIf CommentStr.Length < BreakLength Then
            ' in this case the String is short enough for a single line - return original String

            WrapText = CommentStr

        Else

            words = CommentStr.Split(" "c)
            If words.Count > 0 Then

                CommentStr = ""

                For i = 0 To words.Count - 1
                    If (CommentStr.Length + words(i).Length) >= BreakLength Then
                        CommentStr &= ControlChars.CrLf & "".PadRight(NextLineIndentLength)
                        FinalString &= CommentStr
                        CommentStr = words(i) & " "
                    Else
                        CommentStr &= (words(i) & " ")
                    End If
                Next
                FinalString &= CommentStr

                If FinalString.EndsWith(ControlChars.CrLf) Then
                    FinalString = FinalString.Remove(FinalString.LastIndexOf(ControlChars.CrLf))
                End If

                ' Each word is appended with a trailing space, so the final space is trimmed here.
                ' Earlier lines keep theirs before the CR-LF.
                If FinalString.EndsWith(" ") Then
                    FinalString = FinalString.Remove(FinalString.LastIndexOf(" "))
                End If

                WrapText = FinalString

            Else

                WrapText = ""

            End If
        End If

    End Function
    ''' <summary>
    ''' TestWrap returns the length of the widest line WrapText would produce, counting the
    ''' continuation indent. Add uses it as the column width this row needs.
    ''' </summary>
    Private Function TestWrap(CommentStr As String, BreakLength As Integer, NextLineIndentLength As Integer) As Integer

        Dim result As Integer = 0

        Dim wrapped As String = WrapText(CommentStr, BreakLength, NextLineIndentLength)
        ' The split treats CR and LF as separate separators, and RemoveEmptyEntries drops the
        ' empty piece between them.
        Dim lines() As String = wrapped.Split(ControlChars.CrLf.ToCharArray, StringSplitOptions.RemoveEmptyEntries)
        For Each line As String In lines
            If line.Length > result Then result = line.Length
        Next

        Return result

    End Function

    ''' <summary>
    ''' WrapAndBuild appends one column of a row to entryLines and grows the array to the tallest
    ''' column seen so far. Example: Description wraps to 2 lines at width 28, so slot 1 is added
    ''' and both lines are padded to 28. Value, with 1 line at width 9, pads slot 1 with 9 spaces,
    ''' and the offset becomes 37. If Units then needs 3 lines, the new slot 2 is first filled with
    ''' 37 spaces so its text starts under the Units column.
    ''' </summary>
    Public Shared Sub WrapAndBuild(textToWrap As String, maxLength As Integer, ByRef entryLines() As String, indentNumberOfSpaces As Integer, finalLength As Integer)
        Dim lines() As String = WrapText(textToWrap, maxLength, indentNumberOfSpaces).Split(ControlChars.CrLf.ToCharArray, StringSplitOptions.RemoveEmptyEntries)
        Dim current As Integer

        ' resize the entryLines array to the max number of lines needed for this text block
        If lines.Count > entryLines.Count Then
            current = entryLines.Count
            ReDim Preserve entryLines(lines.Count - 1)

            ' ensure this text block column reset to blank to line up with THIS text block if previous blocks forced expansion in THIS iteration
            If Not current = 0 Then
                For i = current To entryLines.Count - 1
                    entryLines(i) = "".PadRight(currentNumberOfSpaces)
                Next
            End If
        End If

        ' compose this column of text and push out on right side with spaces to match the array length
        For i = 0 To lines.Count - 1
            ' PadRight never truncates. A line longer than finalLength, such as a long unbroken
            ' word, pushes the later columns on that line to the right.
            entryLines(i) &= lines(i).PadRight(finalLength, " "c)
        Next
        ' compose the remainder of this column for spaces to the height required for this item
        For i = lines.Count To entryLines.Count - 1
            entryLines(i) &= "".PadRight(finalLength)
        Next

        ' when building next text block, need to know how far to the right to indent it...
        currentNumberOfSpaces += finalLength

    End Sub

End Class
End Namespace
