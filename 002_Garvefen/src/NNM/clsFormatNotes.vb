' Loads one patient note's line rows and its parent PatientNotes row for the infant's
' organisation, then builds the note's printable content. Content is built as an ordered
' collection of NoteLine objects through Print_Line and Print_Line_Comment, and ContentText
' renders it as indented plain text. The constructor must fill the data before anything else: the
' date, signing and DAR properties all read drPatientNotes. drNoteLine must also point at the
' current note line before any outline topic, data line or comment is printed. DataLineCount and
' FooterLineCount keep running across calls, so numbering continues for the life of the instance.
Imports Garvefen.NNM.iCLSecurity
Imports System.Xml
Imports System.Text

Namespace NNM
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)>
Partial Public Class clsFormatNotes

#Region "Private data and properties"

    Private _patientNoteId As Integer = 0
    Private drNoteLine As DataRow = Nothing
    Private drPatientNotes As DataRow = Nothing
    Private CommaCHR As Char = ","
    Private myFNCalcs As FNCalcs
    Dim MyWW As WorkingWeight

    ''' <summary>
    ''' These print-check flags are only stored and exposed here; nothing in this code reads them.
    ''' </summary>
    Private _BloodCulturePrintCheckDone As Boolean = False
    Private _UrineCulturePrintCheckDone As Boolean = False
    Private _SpinalCulturePrintCheckDone As Boolean = False
    Private _TrachCulturePrintCheckDone As Boolean = False
    Private _NasalCulturePrintCheckDone As Boolean = False
    Private Property Infant As NNMInfant
    Private Property Content As isoCollection(Of NoteLine) = New isoCollection(Of NoteLine)
    Private Property DataLineCount As Integer
    Private Property FooterLineCount As Integer


    Private ReadOnly Property NursingFlowsheetEnabled As Boolean
        Get
            Return NNMConfig.NNMConfigItem("NursingFlowsheetEnabled")
        End Get
    End Property
    Public Property BloodCulturePrintCheckDone() As Boolean
        Get
            Return _BloodCulturePrintCheckDone
        End Get
        Set(ByVal Value As Boolean)
            _BloodCulturePrintCheckDone = Value
        End Set
    End Property
    Public Property UrineCulturePrintCheckDone() As Boolean
        Get
            Return _UrineCulturePrintCheckDone
        End Get
        Set(ByVal Value As Boolean)
            _UrineCulturePrintCheckDone = Value
        End Set
    End Property
    Public Property SpinalCulturePrintCheckDone() As Boolean
        Get
            Return _SpinalCulturePrintCheckDone
        End Get
        Set(ByVal Value As Boolean)
            _SpinalCulturePrintCheckDone = Value
        End Set
    End Property
    Public Property TrachCulturePrintCheckDone() As Boolean
        Get
            Return _TrachCulturePrintCheckDone
        End Get
        Set(ByVal Value As Boolean)
            _TrachCulturePrintCheckDone = Value
        End Set
    End Property
    Public Property NasalCulturePrintCheckDone() As Boolean
        Get
            Return _NasalCulturePrintCheckDone
        End Get
        Set(ByVal Value As Boolean)
            _NasalCulturePrintCheckDone = Value
        End Set
    End Property

    Private ReadOnly Property PatientNoteID As Integer
        Get
            Return _patientNoteId
        End Get
    End Property

    Private ReadOnly Property DataRetrievalStartDateTime As Date
        Get
            Return DbDateTimeCombine(drPatientNotes("DataRetrieveStartDate"), drPatientNotes("DataRetrieveStartTime"))
        End Get
    End Property
    Private ReadOnly Property DataRetrievalEndDateTime As Date
        Get
            Return DbDateTimeCombine(drPatientNotes("DataRetrievalEndDate"), drPatientNotes("DataRetrievalEndTime"))
        End Get
    End Property
    Private ReadOnly Property NoteDateTime As Date
        Get
            Return DbDateTimeCombine(drPatientNotes("NoteDate"), drPatientNotes("NoteTime"))
        End Get
    End Property
    Private ReadOnly Property NoteSigned As Boolean
        Get

            ' A note counts as signed when SignedByUserID has any text; an empty or null value is
            ' treated as unsigned.
            If DbStr(drPatientNotes("SignedByUserID")).Length > 0 Then
                NoteSigned = True
            Else
                NoteSigned = False
            End If

        End Get
    End Property

    ''' <summary>
    ''' Gives a SQL fragment that starts with " and" so it can be appended to an existing WHERE
    ''' clause. Both bounds are inclusive and compare the combined datadate + datatime against the
    ''' note's retrieval window.
    ''' </summary>
    Private ReadOnly Property ClinicalDataTimeFrame As String
        Get
            Return _
                " and (datadate + datatime >= " & SQLDateTime(DataRetrievalStartDateTime, True) &
                " and datadate + datatime <= " & SQLDateTime(DataRetrievalEndDateTime, True) & ") "

        End Get
    End Property

    Private ReadOnly Property DarFormat As Boolean
        Get
            ' Static locals in an instance property keep their values per instance, so the config
            ' check and the security lookup run at most once for each clsFormatNotes.
            Static blnDarFormat As Boolean
            Static blnGotDar As Boolean = False

            If blnGotDar = True Then
                Return blnDarFormat
            End If


            If NNMConfig.NNMConfigItem("NursingDARFormat") = True Then
                'This config item was handy for testing; But this won't work for a note created by a Nursing Manager, which is still a Nurse.
                ' We have to worry about a note for a patient signed by a manager using nursing PAD.
                'If the note is created for a nurse.
                If DbStr(ICLADO.ExecScalar("Select StaffTypeID from SecurityInfo where MedStaffID = " & SQLStr(drPatientNotes("CreatedForUserID")))).ToLower = "nurse" Then
                    blnDarFormat = True
                Else
                    blnDarFormat = False
                End If

            Else
                blnDarFormat = False
            End If

            blnGotDar = True
            Return blnDarFormat

        End Get
    End Property

    Private Property DtListPatientNoteLines As DataTable

#End Region

#Region "Public Methods"
    Public Function GetContent() As NoteLine()
        'share fx to return type-safe dataset
        'assuming this is the best way to get Content for formatting? 
        Content.Sort = "Order"
        Return Content.ToArray

    End Function

    Public Function GetContentAsCollection() As isoCollection(Of NoteLine)

        Return Content

    End Function
    Public Function ContentText() As String
        'This assumes the content is in order ascending, as when it was printed; If the order of the table has been altered, then the content line is not sorted on Content
        Dim sb As New StringBuilder
        For Each Note In GetContent()
            Dim LineText As String = Note.LineText
            ' The indent is five spaces for each level above 2, and levels 1 and 2 get none. For
            ' example, LineLevel 4 gives (4-2)*5 = 10 spaces, added after every embedded line
            ' break and again before the first line.
            LineText = Replace(LineText, vbCrLf, vbCrLf & Space(Math.Max(Note.LineLevel - 2, 0) * 5)) 'Indent all subsequent lines
            ' Level-2 lines get a blank line before them, which separates top-level sections in
            ' the text output.
            If Note.LineLevel = 2 Then LineText = vbCrLf & LineText
            LineText = Space(Math.Max(Note.LineLevel - 2, 0) * 5) & LineText 'Indent first line of this Note
            sb.AppendLine(LineText)
        Next Note

        ContentText = sb.ToString
    End Function

#End Region

    Public Sub New(ByVal Infant As NNMInfant, ByVal PatientNoteID As Integer)
        Me.Infant = Infant
        _patientNoteId = PatientNoteID
        ' The constructor fills the data at once, so a missing note or a failed query surfaces
        ' when the object is created.
        Fill_DtListPatientNoteLines()
    End Sub

    Protected Sub Fill_DtListPatientNoteLines()
        ' Lines come back ordered by ProblemNumber. A failed fill throws here, before the parent
        ' row is read.
        If Not ICLADO.CreateAndFillDt("Select * from ListPatientNoteLines where  orgid = " & SQLStr(Infant.OrgID) & " And PatientNoteID = " & PatientNoteID & " order by ProblemNumber", DtListPatientNoteLines) Then
            Throw New Exception("Could not get PatientNoteLines.")
        End If

        Dim dtNoteParent As DataTable = Nothing
        ICLADO.CreateAndFillDt("Select * from PatientNotes where  orgid = " & SQLStr(Infant.OrgID) & " And PatientNoteID = " & SQLInt(PatientNoteID), dtNoteParent)
        ' This assumes the parent note exists; if no PatientNotes row matches, Rows(0) throws.
        drPatientNotes = dtNoteParent.Rows(0)
    End Sub

    ''' <summary>
    ''' LineText is passed ByRef and cleared at the end, including for unhandled line types, so
    ''' callers can reuse the same buffer for the next line.
    ''' </summary>
    Protected Sub Print_Line(ByRef LineText As String, ByVal LineLevel As Integer, Optional ByVal LineType As LineTypeEnum = LineTypeEnum.DataLine)

        Select Case LineType
            Case LineTypeEnum.Header
                ' Headers get no line ID and -1 in the second slot, which keeps them apart from
                ' lines tied to a note-line row.
                Content.Add(New NoteLine(0, -1, Content.Count, LineLevel, LineType, LineText))

            Case LineTypeEnum.OutlineTopic
                Content.Add(New NoteLine(drNoteLine("PatientNoteLineID"), 0, Content.Count, LineLevel, LineType, LineText))

            Case LineTypeEnum.Comment
                ' Comments need an explicit ID, so they have to go through Print_Line_Comment.
                Throw New  _
                    ArgumentException("Comment LineTypes are not supported in Print_Line, use Print_Line_Comments instead.")

            ' Each data line gets the next running number, for example 1, 2, 3 across all topics,
            ' along with the ID of the current drNoteLine.
            Case LineTypeEnum.DataLine
                DataLineCount += 1 'the count for orienting pointers w/in sub-levels
                Content.Add(New _
                    NoteLine(DataLineCount, drNoteLine("PatientNoteLineID"), Content.Count, LineLevel, LineType, LineText))

            Case LineTypeEnum.Footer
                FooterLineCount += 1 '(0 unless there are footers)
                Content.Add(New NoteLine(FooterLineCount, 0, Content.Count, LineLevel, LineType, LineText))

            Case Else
                'skip
        End Select


        LineText = ""

    End Sub
    Protected Sub Print_Line_Comment(ByVal ID As Integer, ByRef LineText As String, ByVal LineLevel As Integer)

        ' The caller supplies the comment ID, and the comment is linked to the current drNoteLine,
        ' so that row must already be set.
        Content.Add(New NoteLine(ID, drNoteLine("PatientNoteLineID"), Content.Count, LineLevel, LineTypeEnum.Comment, LineText))

        LineText = ""

    End Sub

End Class
End Namespace
