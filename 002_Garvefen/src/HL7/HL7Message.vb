' Turns HL7 v2 text into mapped XML for import, and builds HL7 v2 text from outbound database
' rows, holding one message's state per instance. Inbound runs the text constructor, then
' ValidateAndParseHL7 (framing, MSH header, HL7Fields and an intermediate XML tree), then
' RunFilters (loads _map and applies the event, A02, processing ID and department rules), then
' ConvertMessageToXML. ConvertMessageToXML needs the _map that RunFilters loads, and fills the
' document exposed by XMLDoc. Outbound runs the DataSet constructor, then
' CreateHL7FromOutboundTable, which writes escaped segments into MessageText, and SetOutboundID.
' Failures set ErrorMessage and return False or Nothing instead of throwing.
Imports System.Collections.Generic, System.Text, System.IO
Imports System.Xml
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports Garvefen.HL7, Garvefen.HL7.HL7Enumerations
Namespace HL7


<System.Runtime.InteropServices.ComVisible(False)> Partial Public Class HL7Message : Implements IDisposable

    ''' <summary>
    ''' Compared with the upper-cased MSH-9.1 through Split(",").Contains, so matching is exact per
    ''' entry and ignores case. The rejection text in ValidateAndParseHL7 spells the same list out
    ''' literally, so keep both in step when adding a type.
    ''' </summary>
    Private Const ALLOWED_MESSAGE_TYPES As String = "ADT,ORU,ACK,MDM" 'What message types will we accept.  Acknowledgements are read from this type of message, not via MSA

    'HL7 Approved EventCodes
    Private Const ALLOWED_ADT_EVENTS As String = "A01,A02,A08"
    ''' <summary>
    ''' RunFilters checks these event lists. For Lab, BirthData, Monitor and DailyData an empty
    ''' trigger passes, but Admission must carry one of the ADT events.
    ''' </summary>
    Private Const ALLOWED_LAB_EVENTS As String = "R01"
    Private Const ALLOWED_BTH_EVENTS As String = "R01"
    Private Const ALLOWED_MON_EVENTS As String = "R01"
    Private Const ALLOWED_DAILY_EVENTS As String = "R01"

    'PRIVATE VARIABLES ==========================================================================================================
    Private _messageText As String 'Raw HL7 Text
    ''' <summary>
    ''' Holds the segment strings produced by ParseToSegments. Blank entries from the split are kept
    ''' and skipped later by ParseHL7Message.
    ''' </summary>
    Private _segments As String()
    ''' <summary>
    ''' A parsed field is stored several times at different levels. Example "PID|1" gives
    ''' (PID,1,0,0)="1" and (PID,1,1,0)="1"; a component without subcomponents gives both (c,0) and
    ''' (c,1) entries. GetRawValue and FindField return the first match in insertion order.
    ''' </summary>
    Public HL7Fields As New isoCollection(Of HL7Field) 'Every field, component and subcomponent parsed from the message
    ''' <summary>
    ''' Derived from MSH-9 or taken from the receiver port during validation. It selects the
    ''' receiver map in RunFilters, which resets it to Unknown when no map exists.
    ''' </summary>
    Private _TransmissionType As TransmissionTypeEnum
    ''' <summary>
    ''' Set from the mapped Trigger output inbound and from MDMEVNTrigger/MDMTrigger outbound.
    ''' RunFilters reads the trigger into a local of the same name and does not use this field.
    ''' </summary>
    Private _EventCode As String
    ''' <summary>
    ''' Validation sets this to "0" until MSH-10 is read. Outbound it is replaced by the generated
    ''' control ID.
    ''' </summary>
    Private _MessageControlID As String
    Private _messageDateTime As DateTime
    Private _hl7Version As String
    ''' <summary>
    ''' Only the first character of MSH-11 is kept.
    ''' </summary>
    Private _processingID As Char
    Private _priorInterfaceStatus As OutboundStatusEnum
    ''' <summary>
    ''' Unlike the other separators, nothing in this class reassigns the field separator. Segments
    ''' are always split on "|", whatever character MSH-1 carries.
    ''' </summary>
    Private _fieldSeparator As String = "|"
    ''' <summary>
    ''' These defaults stay in force for any encoding character that MSH-2 leaves out. Example:
    ''' MSH-2 "^~" keeps the default escape and subcomponent characters.
    ''' </summary>
    Private _componentSeparator As String = "^"
    Private _subcomponentSeparator As String = "&"
    Private _repetitionSeparator As String = "~"
    Private _escapeChar As String = "\"
    ''' <summary>
    ''' An empty string means no error, which is what HasError tests. Only ValidateAndParseHL7
    ''' clears it, so an error from any later call stays until validation runs again.
    ''' </summary>
    Private _errorMessage As String = ""
    ''' <summary>
    ''' Becomes True as soon as the encoding characters are read, even if a later MSH check fails.
    ''' </summary>
    Private _isFullHL7Message As Boolean = False
    ''' <summary>
    ''' Set only when ConvertMessageToXML completes without returning False.
    ''' </summary>
    Private _xmlDocReady As Boolean = False

    ''' <summary>
    ''' Passed to Split as a character array, so each character is a separator on its own. With
    ''' CR+LF, "A&lt;CR&gt;&lt;LF&gt;B" splits into "A", "" and "B", and the empty middle entry is
    ''' skipped by ParseHL7Message. The inbound constructor overwrites it from settings; the
    ''' outbound constructor keeps the CR default unless a caller changes it.
    ''' </summary>
    Public SEGMENT_TERMINATOR As String = vbCr
    ''' <summary>
    ''' This is the mapped output. The private constructor gives it an empty "HL7" root, which
    ''' rootElement points to.
    ''' </summary>
    Private _outputFile As XmlDocument 'Internal XML Document
    ''' <summary>
    ''' Mapped values from segments other than OBR, OBX and NTE are appended here.
    ''' </summary>
    Private rootElement As System.Xml.XmlElement 'Internal Root Element
    ''' <summary>
    ''' AddElement appends to this element when createAsChild is True. ProcessAddress points it at
    ''' the LabAddress element before adding address parts.
    ''' </summary>
    Private lastElement As System.Xml.XmlElement 'Keep track of the last added element so we can add to it or siblings
    Private settings As MessageSettings 'General Object that contains Settings to use
    ''' <summary>
    ''' The intermediate tree built by ParseHL7Message: segment, field, component and subcomponent
    ''' elements, each starting with a text node that holds its raw text. ConvertMessageToXML
    ''' consumes it and strips those text nodes as it goes.
    ''' </summary>
    Private _xmlMessage As XmlDocument = New XmlDocument
    Private _logging As clsLogging
    ''' <summary>
    ''' Chooses the direction of the HISFormat date conversion in ApplyAttributes.
    ''' </summary>
    Private _direction As HL7Enumerations.MapDirection
    Private _sourceXML As XmlDocument 'XMLDoc used as source data
    ''' <summary>
    ''' The enum value 0 means the port supplied no type, and the type is then derived from MSH-9.
    ''' </summary>
    Friend Property MessageTypeFromReceiverPort As TransmissionTypeEnum
    ''' <summary>
    ''' Set only after a fully successful validation, so ConvertMessageToXML validates again
    ''' otherwise.
    ''' </summary>
    Private _messageValidated As Boolean
    Private _outboundID As Integer
    Private _interfaceDocumentID As Integer
    Private _documentIDFinal As String
    ''' <summary>
    ''' Inbound this is loaded by RunFilters; outbound it comes from the constructor. It is reused
    ''' for every map-line lookup and filter.
    ''' </summary>
    Private _map As HL7Map
    Private _dsOutboundTransactionsToSend As DataSet
    ''' <summary>
    ''' Holds MSH-9.1 as sent, with its case kept.
    ''' </summary>
    Friend Property MessageTypeString As String = ""
    ''' <summary>
    ''' Changes which tables and ID columns CreateHL7FromOutboundTable and SetOutboundID read for
    ''' notes.
    ''' </summary>
    Public Property NDSigningEnabled As Boolean

    'HL7 Escape Characters
    Private _FieldSeparatorPreEscape As String = "%%FieldSeparator%%"
    Private _SubComponentSeparatorPreEscape As String = "%%SubComponentSeparator%%"
    Private _ComponentSeparatorPreEscape As String = "%%ComponentSeparator%%"
    Private _RepetitionSeparatorPreEscape As String = "%%RepetitionSeparator%%"
    Private _EscapeCharacterPreEscape As String = "%%EscapeCharacter%%"

    ''' <summary>
    ''' Supplies the receiver maps, application field definitions and HL7 field definitions.
    ''' </summary>
    Private ownerHospital As Hospital
    Private _documentHeaderID As Integer
    Private _interfaceOutboundDocumentID As String
    Private _IVFluidID As String
    Private _ChargeID As Integer
    ''' <summary>
    ''' Collects the Lab* values that ProcessElement finds within the current OBR group.
    ''' ConvertMessageToXML clears it at the start of each segment unless the previous OBX kept it
    ''' pending.
    ''' </summary>
    Private currentObrAddress As address = Nothing
    Private _medRecID As String
    Private _hospitalID As String
    'Public Properties ==========================================================================================================
    Public Property MessageText As String
        Get
            Return _messageText
        End Get
        Set(value As String)
            _messageText = value
        End Set
    End Property

    Private Property Segments As String()
        Get
            Return _segments
        End Get
        Set(value As String())
            _segments = value
        End Set
    End Property

    'TransmissionType for enumeration
    Friend Property TransmissionType As TransmissionTypeEnum
        Get
            Return _TransmissionType
        End Get
        Set(value As TransmissionTypeEnum)
            _TransmissionType = value
        End Set
    End Property

    Friend Property EventCode As String
        Get
            Return _EventCode
        End Get
        Set(value As String)
            _EventCode = value
        End Set
    End Property

    ''' <summary>
    ''' Stays Nothing unless MSH-12 was exactly three characters in digit, dot, digit form.
    ''' </summary>
    Public ReadOnly Property HL7Version As String
        Get
            Return _hl7Version
        End Get
    End Property

    Public Property ProcessingID As Char
        Get
            Return _processingID
        End Get
        Set(value As Char)
            _processingID = value
        End Set
    End Property

    Friend Property PriorNoteStatus As OutboundStatusEnum
        Get
            Return _priorInterfaceStatus
        End Get
        Set(value As OutboundStatusEnum)
            _priorInterfaceStatus = value
        End Set
    End Property

    Friend Property MessageDateTime As DateTime
        Get
            Return _messageDateTime
        End Get
        Set(value As DateTime)
            _messageDateTime = value
        End Set
    End Property

    Friend Property MessageControlID As String
        Get
            Return _MessageControlID
        End Get
        Set(value As String)
            _MessageControlID = value
        End Set
    End Property

    Friend ReadOnly Property IsFullHL7Message As Boolean
        Get
            Return _isFullHL7Message
        End Get
    End Property

    Friend ReadOnly Property FieldSeparator As String
        Get
            Return _fieldSeparator
        End Get
    End Property

    Friend ReadOnly Property ComponentSepatator As String
        Get
            Return _componentSeparator
        End Get
    End Property

    Friend ReadOnly Property SubcomponentSeparator As String
        Get
            Return _subcomponentSeparator
        End Get
    End Property

    Friend ReadOnly Property RepetitionSeparator As String
        Get
            Return _repetitionSeparator
        End Get
    End Property

    Friend ReadOnly Property EscapeCharacter As String
        Get
            Return _escapeChar
        End Get
    End Property

    Friend ReadOnly Property FieldSeparatorPreEscape As String
        Get
            Return _FieldSeparatorPreEscape
        End Get
    End Property

    Friend ReadOnly Property SubComponentSeparatorPreEscape As String
        Get
            Return _SubComponentSeparatorPreEscape
        End Get
    End Property

    Friend ReadOnly Property ComponentSeparatorPreEscape As String
        Get
            Return _ComponentSeparatorPreEscape
        End Get
    End Property

    Friend ReadOnly Property RepetitionSeparatorPreEscape As String
        Get
            Return _RepetitionSeparatorPreEscape
        End Get
    End Property

    Friend ReadOnly Property EscapeCharacterPreEscape As String
        Get
            Return _EscapeCharacterPreEscape
        End Get
    End Property

    ''' <summary>
    ''' Meaningful only once XMLDocReady is True. Before that it holds the root plus whatever a
    ''' failed conversion left behind.
    ''' </summary>
    Public ReadOnly Property XMLDoc As XmlDocument
        Get
            Return _outputFile
        End Get
    End Property
    Public ReadOnly Property XMLDocReady As Boolean
        Get
            Return _xmlDocReady
        End Get
    End Property

    Public ReadOnly Property ErrorMessage As String
        Get
            Return _errorMessage
        End Get
    End Property

    ''' <summary>
    ''' Every method in the class reports failure through _errorMessage, so callers test this after
    ''' a False or Nothing result.
    ''' </summary>
    Public ReadOnly Property HasError As Boolean
        Get
            Return Not String.IsNullOrEmpty(_errorMessage)
        End Get
    End Property


    Public ReadOnly Property OutboundID As Integer
        Get
            Return _outboundID
        End Get
    End Property
    Public Property InterfaceDocumentID As Integer
        Get
            Return _interfaceDocumentID
        End Get
        Set(value As Integer)
            _interfaceDocumentID = value
        End Set
    End Property
    Public Property DocumentHeaderID As Integer
        Get
            Return _documentHeaderID
        End Get
        Set(value As Integer)
            _documentHeaderID = value
        End Set
    End Property
    Public Property InterfaceOutboundDocumentID As String
        Get
            Return _interfaceOutboundDocumentID
        End Get
        Set(value As String)
            _interfaceOutboundDocumentID = value
        End Set
    End Property
    Public Property IVFluidID As String
        Get
            Return _IVFluidID
        End Get
        Set(value As String)
            _IVFluidID = value
        End Set
    End Property
    Public Property ChargeID As Integer
        Get
            Return _ChargeID
        End Get
        Set(value As Integer)
            _ChargeID = value
        End Set
    End Property


    Public Property DocumentIDFinal As String
        Get
            Return _documentIDFinal
        End Get
        Set(value As String)
            _documentIDFinal = value
        End Set
    End Property

    Public Property MedRecID As String
        Get
            Return _medRecID
        End Get
        Set(value As String)
            _medRecID = value
        End Set
    End Property

    Public Property HospitalID As String
        Get
            Return _hospitalID
        End Get
        Set(value As String)
            _hospitalID = value
        End Set
    End Property

    Public ReadOnly Property HL7Interface As IHL7Interface
        Get
            Return settings.CurrentHL7Interface
        End Get
    End Property
    Public ReadOnly Property Logger As clsLogging
        Get
            Return _logging
        End Get
    End Property
    'Public Methods =============================================================================================================
    ''' <summary>
    ''' Parses the Supplied into into an XML Text Object.  The Direction for mapping is assumed to be "Inbound"
    ''' </summary>
    ''' <param name="hl7Text"></param>
    ''' <param name="passSettings"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal hl7Text As String, ByVal passSettings As MessageSettings, ByRef logWriter As clsLogging, ByVal ownerHospital As Hospital)
        ' The private constructor must run first so the output document and rootElement exist
        ' before anything else is set.
        Me.New()
        Me.ownerHospital = ownerHospital
        _direction = HL7Enumerations.MapDirection.dirInbound
        settings = passSettings
        _logging = logWriter
        MessageText = hl7Text
        ' This replaces the CR default before ValidateAndParseHL7 splits the text, so the settings
        ' value decides what a segment boundary is.
        SEGMENT_TERMINATOR = settings.SegmentSeparator

    End Sub

    Public Sub New(ByVal dsToSend As DataSet, ByVal passSettings As MessageSettings, ByRef logWriter As clsLogging, ByVal ownerHospital As Hospital, ByVal map As HL7Map)
        Me.New()
        Me.ownerHospital = ownerHospital
        _direction = HL7Enumerations.MapDirection.dirOutbound
        settings = passSettings
        _logging = logWriter
        _sourceXML = New XmlDocument
        ' At this point XMLDoc holds only the empty root that the private constructor made, so
        ' that is all this copy contains.
        _sourceXML.LoadXml(Me.XMLDoc.OuterXml)
        _dsOutboundTransactionsToSend = dsToSend
        _map = map

    End Sub

    Private Sub New()
        'Default constructor
        _outputFile = New XmlDocument
        ' The empty InnerText gives the root a text node before any mapped children are added.
        Dim newRoot As XmlElement = _outputFile.CreateElement("HL7") 'Basic start
        newRoot.InnerText = ""
        'Store the xmlmessage
        _outputFile.AppendChild(newRoot)
        ' The new root is the only child of the document, so index 0 is that root.
        rootElement = _outputFile.ChildNodes(0)
        _messageValidated = False
        MessageControlID = Nothing
        ' Gives a default timestamp; outbound code uses its own captured time instead.
        MessageDateTime = Now
        _EventCode = ""
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order: settings loaded, framing, segments, MSH first, encoding
    ''' characters, MSH-9, MSH-10, the message type list, then the full parse, the transmission type
    ''' and the optional MSH-11/12. The first failure sets ErrorMessage and returns False. The
    ''' message-type rejection is the one failure that is not also written to the critical log.
    ''' </summary>
    Public Function ValidateAndParseHL7() As Boolean
        Dim strMshSegment As String
        Dim strEncodingChars As String
        Dim fieldArray As String()
        Dim tempHL7Version As String

        ' Clearing first keeps an error from an earlier run from failing the HasError checks on
        ' this run.
        ClearError()

        If Not settings.ValuesHaveBeenSet Then
            _errorMessage = "Can not validate message without first setting the MessageSettings.  This is an internal error and should not have happened.  Please contact Garvefen Technical Support and report this error."
            WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
            Return False
        End If

        ' Gives the error paths below a control ID before MSH-10 has been read.
        MessageControlID = "0"
        Try
            'HL7 must be wrapped in a Start Block and End Block - they are removed before parsing
            If Not MessageText.StartsWith(settings.StartBlockChar) OrElse Not MessageText.EndsWith(settings.EndBlockChar) Then
                _errorMessage = "Message missing start block or end block."
                WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
                Return False
            Else
                ' MessageText is overwritten without its framing. A second validation of the same
                ' object would then fail the framing check, which is why ConvertMessageToXML tests
                ' _messageValidated first.
                MessageText = MessageText.Remove(0, settings.StartBlockChar.Length)
                MessageText = MessageText.Remove(MessageText.Length - settings.EndBlockChar.Length, settings.EndBlockChar.Length)
            End If
            ' ParseToSegments returns Nothing on failure, so HasError is tested before Segments is
            ' used.
            Segments = ParseToSegments()
            If HasError Then Return False
            'Make sure we have at least one segment
            If Segments.Count < 1 Then
                _errorMessage = "There are no segments in the HL7 Text.  If you believe you are receiving this message in error you should check your segment delimiter.  Used ASCII " & Asc(SEGMENT_TERMINATOR)
                WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
                Return False
            End If

            'Ensure the first segment is an MSH Segment
            If Not Segments(0).ToLower.StartsWith("msh" & FieldSeparator) Then
                _errorMessage = "A message must always begin with a MSH Segment"
                WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
                Return False
            End If

            'Work in the MSH Segment
            strMshSegment = Segments(0)

            'Check for one potential formatting error inside the header -- some systems/user combinations send MSH||> etc instead of MSH|^~\|
            If strMshSegment.ToUpper.StartsWith("MSH" & FieldSeparator & FieldSeparator) Then
                strMshSegment = strMshSegment.Remove(4, 1)
            End If

            ' Index 0 is "MSH" and index 1 is the encoding characters, which is MSH-2, so index n
            ' holds MSH-(n+1). MSH-9 is therefore fieldArray(8).
            fieldArray = strMshSegment.Split(FieldSeparator.ToCharArray)

            'Check to ensure encoding characters field has a value and get the separators if so.
            If fieldArray.Length < 2 OrElse String.IsNullOrEmpty(fieldArray(1)) Then
                _errorMessage = "Field Separator (MSH-1) and Encoding Characters (MSH-2) are required fields"
                WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
                Return False
            End If

            'Everything else is encoding characters, the 0 item is component separator, 1 is repetition
            'The 2nd item is the escape character.  The items in this string array are literal chars (not a bit flag or anything)
            strEncodingChars = fieldArray(1)
            ' Characters are read by position, and any position missing from MSH-2 keeps its
            ' default separator.
            _componentSeparator = strEncodingChars.Chars(0)
            If strEncodingChars.Length >= 2 Then
                _repetitionSeparator = strEncodingChars.Chars(1)
            End If
            If strEncodingChars.Length >= 3 Then
                _escapeChar = strEncodingChars.Chars(2)
            End If
            'item 3 - subcomponent separator (can be optional)
            If strEncodingChars.Length >= 4 Then
                _subcomponentSeparator = strEncodingChars.Chars(3)
            End If

            'Perform actual validaiton on the Encoding characters
            If String.IsNullOrEmpty(ComponentSepatator) Then
                _errorMessage = "Component Separator (in MSH-2) is a required field"
                WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
                Return False
            End If

            If String.IsNullOrEmpty(SubcomponentSeparator) Then
                _errorMessage = "Subcomponent Separator (in MSH-2) is a required field"
                WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
                Return False
            End If

            If String.IsNullOrEmpty(RepetitionSeparator) Then
                _errorMessage = "Repetition Separator (in MSH-2) is a required field"
                WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
                Return False
            End If

            If String.IsNullOrEmpty(EscapeCharacter) Then
                _errorMessage = "Escape Character (in MSH-2) is a required field"
                WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
                Return False
            End If

            ' Set before the MSH-9/10 checks, so a message that fails them still reports as a full
            ' HL7 message.
            _isFullHL7Message = True

            'Check for the presence of the message type field
            If fieldArray.Length < 9 OrElse String.IsNullOrEmpty(fieldArray(8)) Then
                _errorMessage = "Message Type (MSH-9) is a required field"
                WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
                Return False
            End If


            'Check for the presence of the message control ID
            If fieldArray.Length < 10 OrElse String.IsNullOrEmpty(fieldArray(9)) Then
                _errorMessage = "Message Control ID (MSH-10) is a required field"
                WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
                Return False
            Else
                MessageControlID = fieldArray(9).ToString
                If MessageControlID.Length > 60 Then
                    _errorMessage = "MessageControlID exceeds the maximum allowable length of 60 characters"
                    WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
                    Return False
                End If
            End If

            ' Only the first component is kept. Example "ORU^R01" gives "ORU".
            MessageTypeString = fieldArray(8).Split(ComponentSepatator.ToCharArray)(0)
            If String.IsNullOrEmpty(MessageTypeString) Then
                _errorMessage = "Message Type (MSH-9.1) is a required field"
                WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
                Return False
            End If

            'Check if the message type is allowed
            If Not ALLOWED_MESSAGE_TYPES.Split(",").Contains(MessageTypeString.ToUpper) Then
                _errorMessage = " Failed Message Type Validation. """ & MessageTypeString & """ was sent.  Allowed values are: ADT,ORU,ACK,MDM"
                Return False
            End If

            'Run the parsing below - we run the validation within the parsing
            ParseHL7Message()
            If HasError Then Return False

            'Set the type when the receiver port did not supply one
            If MessageTypeFromReceiverPort = 0 Then

                Select Case MessageTypeString.ToUpper

                    Case "ORU"
                        _TransmissionType = TransmissionTypeEnum.Lab

                        'Check to see if this is a birth information or lab result class
                        If Not HL7ADO.IsNNM Then
                            ' A blank ORUBirthInfoField leaves the message classed as Lab.
                            If settings.ORUBirthInfoField.Trim.Length > 0 Then
                                Dim intFieldCompSub As Integer()

                                'Get what relevant field contains the observation code
                                intFieldCompSub = GetBirthInfoField()

                                'Get this raw value
                                Dim observationCode As String = UCase(GetRawValue("OBR", intFieldCompSub(0), intFieldCompSub(1), intFieldCompSub(2)).ToString).Trim

                                ' Codes are trimmed and compared without case, and the first match
                                ' switches the type to BirthData.
                                Dim birthCodeArray As String() = UCase(settings.ORUBirthInfoCodes).Split(",")

                                For Each birthCode As String In birthCodeArray
                                    If observationCode.ToLower = birthCode.Trim.ToLower Then
                                        _TransmissionType = TransmissionTypeEnum.BirthData
                                        Exit For
                                    End If
                                Next
                            End If
                        End If

                    Case "ADT"
                        _TransmissionType = TransmissionTypeEnum.Admission

                End Select
            Else
                'We have this from the receiverport originally
                _TransmissionType = MessageTypeFromReceiverPort

            End If

            'Aquire the Processing ID and HL7 Version
            'MSH-11
            If fieldArray.Length >= 11 AndAlso Not String.IsNullOrEmpty(fieldArray(10)) Then
                ProcessingID = fieldArray(10).Chars(0)
            End If

            'MSH-12
            If fieldArray.Length >= 12 AndAlso Not String.IsNullOrEmpty(fieldArray(11)) AndAlso fieldArray(11).ToString.Length = 3 Then
                tempHL7Version = fieldArray(11).ToString

                'Do some basic validation for the field
                If IsNumeric(tempHL7Version.ToCharArray()(0)) AndAlso IsNumeric(tempHL7Version.ToCharArray()(2)) AndAlso tempHL7Version.ToCharArray()(1) = "." Then
                    _hl7Version = tempHL7Version
                End If
            End If
        Catch ex As Exception
            _errorMessage = "An unexpected error occurred Validating and parsing the message.  This should not have happened.  Please contact Garvefen Technical Support and report this error." + vbCrLf + vbCrLf + "Error Details: " + vbCrLf + ex.ToString
            WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
            Return False
        End Try

        ' Reached only on full success, which lets ConvertMessageToXML skip revalidating.
        _messageValidated = True
        Return True
    End Function
    ''' <summary>
    ''' Builds the intermediate XML and HL7Fields together. Each segment element holds field
    ''' elements named x plus the field number, which hold component and then subcomponent elements,
    ''' all tagged with Segment, Field, Component and SubComponent attributes. Each element gets its
    ''' raw text as its first child before its own children are added, which ConvertMessageToXML
    ''' relies on. MSH fields are numbered split index + 1 because MSH-1 is the separator itself.
    ''' </summary>
    Private Function ParseHL7Message() As Boolean
        Try

            ' A direct call without validation still gets segments.
            If Segments Is Nothing OrElse Segments.Count = 0 Then
                Segments = ParseToSegments()
                If HasError Then Return False
            End If

            ' Resets where AddElement writes in the output document.
            lastElement = rootElement
            Dim _rootElement As XmlElement = _xmlMessage.CreateElement("HL7") 'Basic start

            'Store the xmlmessage
            _xmlMessage.AppendChild(_rootElement)


            For Each segment As String In Segments
                ' Skips empty and one-character entries and any without a field separator, such as
                ' whitespace left between terminators.
                If segment <> "" AndAlso Not segment.Length = 1 AndAlso segment.Contains(FieldSeparator) Then
                    ' Example: "obx|1|NM" gives the element name "OBX".
                    Dim segmentName As String = segment.Substring(0, segment.IndexOf(FieldSeparator)).ToUpper
                    Dim segmentElement As XmlElement = _xmlMessage.CreateElement(segmentName)
                    ' This text node becomes the segment's first child; ConvertMessageToXML
                    ' removes it before walking the fields.
                    segmentElement.InnerText = segment
                    _rootElement.AppendChild(segmentElement)
                    Dim fieldParent As XmlElement = segmentElement 'This is the field in a line

                    Dim fields() As String = segment.Split(FieldSeparator.ToCharArray)
                    For y As Integer = 0 To fields.Count - 1
                        Dim fieldElement As XmlElement

                        Dim fieldText As String = fields(y) 'This is the field's text
                        'Populate the HL7Field Object Collection
                        If segmentName.ToLower = "msh" AndAlso y = 0 Then
                            Dim newField As New HL7Field()
                            With newField
                                .Segment = segmentName
                                .Field = 1
                                .Component = 0
                                .Subcomponent = 0
                                .Value = FieldSeparator
                            End With
                            HL7Fields.Add(newField)
                            Continue For
                        End If

                        ' Empty fields are skipped, but y keeps counting, so "PID|||X" still files
                        ' X as field 3.
                        If String.IsNullOrEmpty(fields(y)) Then
                            Continue For
                        End If

                        'Add the object to the collection
                        Dim tempfield = New HL7Field()
                        tempfield.Segment = segmentName

                        ' For MSH the split index is one lower than the field number, so y=1 is
                        ' MSH-2.
                        If segmentName.ToLower = "msh" Then
                            tempfield.Field = y + 1 'Account for the Fields Notation on the MSH Segment
                            fieldElement = _xmlMessage.CreateElement("x" & (y + 1).ToString) 'Note - caption and notation here are different
                        Else

                            tempfield.Field = y
                            fieldElement = _xmlMessage.CreateElement("x" & y.ToString)
                        End If
                        tempfield.Component = 0
                        tempfield.Subcomponent = 0
                        tempfield.Value = fields(y)

                        'Add reference to the collection of objects
                        HL7Fields.Add(tempfield)

                        'Create a segment subelement, append to existing, and store reference
                        fieldElement.SetAttribute("Segment", segmentName)
                        fieldElement.SetAttribute("Field", tempfield.Field.ToString)
                        fieldElement.SetAttribute("Component", tempfield.Component.ToString)
                        fieldElement.SetAttribute("SubComponent", tempfield.Subcomponent.ToString)
                        ' The field's raw text becomes the first child of its element;
                        ' ProcessElement reads it from there.
                        fieldElement.InnerText = fieldText
                        fieldParent.AppendChild(fieldElement)
                        Dim componentParent As XmlElement = fieldElement 'This is the component in a line.  May only be 1 in length

                        'Parse for components (MSH-2 holds the encoding characters and is not split)
                        Dim components() As String = {}

                        ' MSH-2 holds the encoding characters themselves, so splitting it on "^"
                        ' would break it apart.
                        If Not (y = 1 AndAlso segmentName.ToLower = "msh") Then

                            If fieldText.IndexOf(ComponentSepatator) <> -1 Then
                                components = fieldText.Split(ComponentSepatator.ToCharArray)

                                For fcount As Integer = 0 To components.Count - 1
                                    Dim componentText As String = components(fcount)

                                    ' Empty components are skipped, and fcount keeps the
                                    ' numbering. Example "123^^^H" yields components 1 and 4 only.
                                    If String.IsNullOrEmpty(componentText) Then
                                        Continue For
                                    End If

                                    'Populate the newField object
                                    Dim newField As New HL7Field
                                    newField.Segment = segmentName
                                    If segmentName.ToLower = "msh" Then
                                        newField.Field = y + 1 'Account for the Fields Notation on the MSH Segment
                                    Else
                                        newField.Field = y
                                    End If
                                    newField.Component = fcount + 1
                                    ' The component-level entry always has subcomponent 0.
                                    ' Subcomponent entries, or a single subcomponent-1 copy,
                                    ' follow it.
                                    newField.Subcomponent = 0 ' There will not be any Subcomponents when Applicable
                                    newField.Value = components(fcount)

                                    HL7Fields.Add(newField)
                                    fieldElement = _xmlMessage.CreateElement("x" & newField.Component.ToString)
                                    fieldElement.SetAttribute("Segment", segmentName)
                                    fieldElement.SetAttribute("Field", newField.Field.ToString)
                                    fieldElement.SetAttribute("Component", newField.Component.ToString)
                                    fieldElement.SetAttribute("SubComponent", newField.Subcomponent.ToString)
                                    fieldElement.InnerText = components(fcount)
                                    componentParent.AppendChild(fieldElement)
                                    Dim subcomponentparent As XmlElement = fieldElement
                                    'Parse for Subcomponents

                                    Dim subcomponents() As String = {}
                                    ' Example "A&B" as component 2 adds (c2,s1)="A" and
                                    ' (c2,s2)="B" under the component element.
                                    If components(fcount).IndexOf(SubcomponentSeparator) <> -1 Then
                                        subcomponents = components(fcount).Split(SubcomponentSeparator.ToCharArray)

                                        For scount As Integer = 0 To subcomponents.Count - 1
                                            Dim subcomponentText As String = subcomponents(scount)
                                            If String.IsNullOrEmpty(subcomponentText) Then Continue For

                                            newField = New HL7Field
                                            newField.Segment = segmentName
                                            If segmentName.ToLower = "msh" Then
                                                newField.Field = y + 1 'Account for the Fields Notation on the MSH Segment
                                            Else
                                                newField.Field = y
                                            End If
                                            newField.Component = fcount + 1
                                            newField.Subcomponent = scount + 1
                                            newField.Value = subcomponents(scount)
                                            HL7Fields.Add(newField)
                                            fieldElement = _xmlMessage.CreateElement("x" & newField.Subcomponent.ToString)
                                            fieldElement.SetAttribute("Segment", segmentName)
                                            fieldElement.SetAttribute("Field", newField.Field.ToString)
                                            fieldElement.SetAttribute("Component", newField.Component.ToString)
                                            fieldElement.SetAttribute("SubComponent", newField.Subcomponent.ToString)
                                            fieldElement.InnerText = subcomponents(scount)
                                            subcomponentparent.AppendChild(fieldElement)
                                        Next


                                    Else
                                        'No subcomponents, create a single one for the component text
                                        newField = New HL7Field
                                        newField.Segment = segmentName
                                        If segmentName.ToLower = "msh" Then
                                            newField.Field = y + 1 'Account for the Fields Notation on the MSH Segment
                                        Else
                                            newField.Field = y
                                        End If
                                        newField.Component = fcount + 1
                                        newField.Subcomponent = 1
                                        newField.Value = components(fcount)
                                        HL7Fields.Add(newField)
                                        fieldElement = _xmlMessage.CreateElement("x" & newField.Component.ToString)
                                        fieldElement.SetAttribute("Segment", segmentName)
                                        fieldElement.SetAttribute("Field", newField.Field.ToString)
                                        fieldElement.SetAttribute("Component", newField.Component.ToString)
                                        fieldElement.SetAttribute("SubComponent", newField.Subcomponent.ToString)
                                        fieldElement.InnerText = components(fcount)
                                        componentParent.AppendChild(fieldElement)
                                        subcomponentparent = fieldElement

                                    End If


                                Next
                            Else
                                'The segment name itself (field 0) gets no component
                                If y <> 0 Then
                                    'A field without component separators is stored as component 1
                                    Dim newField As New HL7Field
                                    newField.Segment = segmentName
                                    If segmentName.ToLower = "msh" Then
                                        newField.Field = y + 1 'Account for the Fields Notation on the MSH Segment
                                    Else
                                        newField.Field = y
                                    End If
                                    newField.Component = 1
                                    newField.Subcomponent = 0
                                    newField.Value = fields(y)
                                    HL7Fields.Add(newField)
                                    fieldElement = _xmlMessage.CreateElement("x" & newField.Field.ToString)
                                    fieldElement.SetAttribute("Segment", segmentName)
                                    fieldElement.SetAttribute("Field", newField.Field.ToString)
                                    fieldElement.SetAttribute("Component", newField.Component.ToString)
                                    fieldElement.SetAttribute("SubComponent", newField.Subcomponent.ToString)
                                    fieldElement.InnerText = fieldText
                                    fieldParent.AppendChild(fieldElement)
                                    componentParent = fieldElement
                                End If


                            End If
                        End If
                    Next


                End If
            Next

        Catch ex As Exception
            ' Besides the critical log, this failure is also written to the Windows event log.
            _errorMessage = "An unexpected error occurred Validating and parsing the message.  This should not have happened.  Please contact Garvefen Technical Support and report this error." + vbCrLf + vbCrLf + "Error Details: " + vbCrLf + ex.ToString
            WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
            helpers.WriteToWindowsLog("Interface Processor", EventLogEntryType.Error, _errorMessage)
            Return False
        End Try


        Return True
    End Function

    ''' <summary>
    ''' Runs after validation and before ConvertMessageToXML, which depends on the _map loaded here.
    ''' Every value is read through the map's named lines (Trigger, AssignedLocation, PriorLocation,
    ''' ProcessingID and so on) via GetRawValue. A False result leaves the reason in ErrorMessage.
    ''' </summary>
    Public Function RunFilters() As Boolean
        'For an A02 transfer, only transfers into our department from another department are processed.
        'Transfers within our department and transfers out of our department are rejected.
        Dim priorDepartment As String = ""
        Dim assignedDepartment As String = ""
        Dim DeptList As String = ""
        Dim DeptCheck As Boolean

        Try

            'Retrieve the mapping for this map
            _map = ownerHospital.GetReceiverMap(_TransmissionType)
            If _map Is Nothing Then
                _errorMessage = " Could not find an HL7 map for: """ & _TransmissionType.ToString & """." & "     This should not have happened.  Please contact Garvefen Technical Support and report this error."
                _TransmissionType = TransmissionTypeEnum.Unknown
                Return False
            End If
            ' If the map has no Trigger line, GetRawValue's own catch records an error and returns
            ' Nothing, and the chained ToString then lands in this method's catch.
            Dim EventCode As String = GetRawValue(_map.MapLines.FindObject("OutputFieldName='Trigger'")).ToString.Trim.ToUpper

            'Check the Event Code

            Select Case _TransmissionType
                Case TransmissionTypeEnum.Admission
                    If Not ALLOWED_ADT_EVENTS.Split(",").Contains(EventCode) Then
                        _errorMessage = " Failed Event Filter.  The Admissions Interface only allows: A01,A02,A08 but """ & EventCode & """ was sent."
                        Return False
                    End If
                Case TransmissionTypeEnum.Lab
                    ' For non-ADT types an empty trigger is let through, and only a non-empty one
                    ' outside the list fails.
                    If Not EventCode = "" AndAlso Not ALLOWED_LAB_EVENTS.Split(",").Contains(EventCode) Then
                        _errorMessage = " Failed Event Filter.  The Labs Interface only allows: R01 but """ & EventCode & """ was sent."
                        Return False
                    End If
                Case TransmissionTypeEnum.BirthData
                    If Not EventCode = "" AndAlso Not ALLOWED_BTH_EVENTS.Split(",").Contains(EventCode) Then
                        _errorMessage = " Failed Event Filter.  The Birth Data Interface only allows: R01 but """ & EventCode & """ was sent."
                        Return False
                    End If
                Case TransmissionTypeEnum.Monitor
                    If Not EventCode = "" AndAlso Not ALLOWED_MON_EVENTS.Split(",").Contains(EventCode) Then
                        _errorMessage = " Failed Event Filter.  The Monitors Interface only allows: R01 but """ & EventCode & """ was sent."
                        Return False
                    End If
                Case TransmissionTypeEnum.DailyData
                    If Not EventCode = "" AndAlso Not ALLOWED_DAILY_EVENTS.Split(",").Contains(EventCode) Then
                        _errorMessage = " Failed Event Filter.  The Daily Data Interface only allows: R01 but """ & EventCode & """ was sent."
                        Return False
                    End If
            End Select

            Select Case EventCode
                Case "A02"
                    ' priorDepartment first holds the assigned location, plus the room when
                    ' AppendRoomToDeptFilter is set. Example "NICU" and "12" give "NICU12".
                    priorDepartment = GetRawValue(_map.MapLines.FindObject("OutputFieldName='AssignedLocation'")).ToString.Trim
                    If settings.AppendRoomToDeptFilter Then
                        priorDepartment = priorDepartment & GetRawValue(_map.MapLines.FindObject("OutputFieldName='AssignedRoom'")).ToString.Trim
                    End If
                    assignedDepartment = priorDepartment.ToUpper

                    ' The variable is then reused for the real prior location, built the same way.
                    priorDepartment = GetRawValue(_map.MapLines.FindObject("OutputFieldName='PriorLocation'")).ToString.Trim
                    If settings.AppendRoomToDeptFilter Then
                        priorDepartment = priorDepartment & GetRawValue(_map.MapLines.FindObject("OutputFieldName='PriorRoom'")).ToString.Trim
                    End If
                    priorDepartment = priorDepartment.ToUpper

                    ' The A02 rule applies only when both locations are known. Otherwise the
                    ' transfer passes to the later checks.
                    If priorDepartment <> "" AndAlso assignedDepartment <> "" Then
                        Dim oldmNICU As Boolean = False
                        Dim newmNICU As Boolean = False

                        ' IndexOf is a substring test on the department list in settings. Example:
                        ' with list "NICU,SCN", "ICU" is found too.
                        If settings.GarvefenNicuDepartments.IndexOf(priorDepartment) <> -1 Then oldmNICU = True
                        If settings.GarvefenNicuDepartments.IndexOf(assignedDepartment) <> -1 Then newmNICU = True
                        ' Outcomes: in-list to in-list is rejected; any move to a department
                        ' outside the list is rejected; outside to in-list passes.
                        If oldmNICU = True Then
                            If newmNICU = True Then
                                'The patient was transferred from our department to our department
                                _errorMessage = " Failed A02 Filter: A02 From our department to our department are not processed"
                                Return False
                            End If
                        End If
                        If newmNICU = False Then
                            'The patient was transferred to another department
                            _errorMessage = " Failed A02 Filter: A02 Transactions from our department to other departments are not processed"
                            Return False
                        End If
                    End If
            End Select
            'Check the ProcessingID
            If settings.ValidateProcessingIDs Then
                ' The value is compared after trimming and upper-casing against each trimmed entry
                ' of the ProcessingIDs list.
                Dim ProcessingID As String = GetRawValue(_map.MapLines.FindObject("OutputFieldName='ProcessingID'")).ToString.Trim.ToUpper
                DeptCheck = False
                For Each Allowed As String In UCase(settings.ProcessingIDs).Split(",")
                    If Allowed.Trim = ProcessingID Then
                        DeptCheck = True
                        Exit For
                    End If
                Next

                If Not DeptCheck Then
                    _errorMessage = " Failed Processing ID Filter.  """ & ProcessingID & """ was sent.  Allowed values are: " & settings.ProcessingIDs
                    Return False
                End If
            End If

            ' BirthData follows the ADT toggle and, further on, the ADT department list. Each
            ' other type has its own toggle.
            If (settings.ValidateDepartmentADT And _TransmissionType = TransmissionTypeEnum.Admission) OrElse _
               (settings.ValidateDepartmentADT And _TransmissionType = TransmissionTypeEnum.BirthData) OrElse _
               (settings.ValidateDepartmentMonitors And _TransmissionType = TransmissionTypeEnum.Monitor) OrElse _
               (settings.ValidateDepartmentDaily And _TransmissionType = TransmissionTypeEnum.DailyData) OrElse _
                (settings.ValidateDepartmentORU And _TransmissionType = TransmissionTypeEnum.Lab) Then

                Select Case _TransmissionType
                    Case TransmissionTypeEnum.Admission, TransmissionTypeEnum.BirthData
                        DeptList = UCase(settings.ADTDepartments).Trim
                    Case TransmissionTypeEnum.Lab
                        DeptList = UCase(settings.ORUDepartments).Trim
                    Case TransmissionTypeEnum.Monitor
                        DeptList = UCase(settings.MonitorDepartments).Trim
                    Case TransmissionTypeEnum.DailyData
                        DeptList = UCase(settings.DailyDepartments).Trim
                End Select

                'We need to add the Admit department if we are transferring out of our HIS
                If Not DeptList = "" Then

                    Dim assignedLocation As String = ""

                    ' For an A02 the assigned department is already filled in; other events read
                    ' it here, with the same optional room suffix.
                    If assignedDepartment.Trim = "" Then
                        assignedLocation = GetRawValue(_map.MapLines.FindObject("OutputFieldName='AssignedLocation'")).ToString.Trim
                        If settings.AppendRoomToDeptFilter Then
                            assignedLocation = assignedLocation & GetRawValue(_map.MapLines.FindObject("OutputFieldName='AssignedRoom'")).ToString.Trim
                        End If
                        assignedDepartment = assignedLocation.ToUpper
                    End If

                    DeptCheck = False
                    ' The match is exact equality, unlike the substring test in the A02 rule.
                    ' Example: "NICU12" does not match "NICU".
                    For Each validDepartment As String In UCase(DeptList).Split(",")
                        If assignedDepartment = validDepartment.Trim Then
                            DeptCheck = True
                        End If
                    Next

                    If Not DeptCheck Then
                        _errorMessage = " Failed Department Filter. """ & assignedDepartment & """ was sent.  Allowed values are: " & DeptList
                        Return False
                    End If
                End If


            End If

        Catch ex As Exception
            ' The error includes the whole raw message text.
            _errorMessage = "An error occurred running filters.  The error was: " & ex.ToString & vbCrLf & "Writing HL7 to Log: " & vbCrLf & _messageText
            WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Parses the HL7 Message into an Array of segments
    ''' </summary>
    ''' <remarks></remarks>
    Private Function ParseToSegments() As String()
        Try
            'Populate the array of Segments for the Object 
            Dim segmentstring As String
            segmentstring = _messageText

            'Split the message into its separate segments
            Dim segments() As String = segmentstring.Split(SEGMENT_TERMINATOR.ToCharArray)
            'Trim the segments
            For i = 0 To segments.Length - 1
                If Not segments(i).Trim = "" Then
                    segments(i) = segments(i).Trim
                End If
            Next

            Return segments

        Catch ex As Exception
            _errorMessage = "An error occurred parsing the message into segments.  The error was: " & ex.ToString
            WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fills the output document from the intermediate tree using _map, which must already be
    ''' loaded by RunFilters. OBR starts a container under the root; each OBX is built separately
    ''' and attached to the latest OBR container only if it has more than one child; NTE goes under
    ''' the latest OBR except for admissions; all other segments write under the root. Each segment
    ''' then adds elements for unvalued map lines with Default or Literal. Lab address parts are
    ''' gathered per OBR group and attached as a LabAddress element.
    ''' </summary>
    Public Function ConvertMessageToXML() As Boolean
        Dim templine As HL7MapLine
        Dim segmentElement As XmlElement 'May not be one every time
        Dim segmentParent As XmlElement = Nothing 'This is the parent to the segment.
        Dim n As XmlElement = Nothing
        Dim parent As XmlElement = rootElement
        Dim NK1 As String = ""
        Dim mapLine_NK1 As HL7MapLine
        Dim mapLine_DataType As HL7MapLine
        Dim single_address_exists As Boolean = False
        Dim obxDataType As String = ""

        Try
            'If we haven't validated the message already, then validate it
            If Not _messageValidated AndAlso Not ValidateAndParseHL7() Then
                Return False
            End If

            mapLine_NK1 = _map.MapLines.FindObject("OutputFieldName='NextofKinRelationship'")
            mapLine_DataType = _map.MapLines.FindObject("OutputFieldName='DataType'")
            ' HasValue implements first-value-wins per map line. All flags start clear so earlier
            ' messages do not block output.
            For Each mapLine As HL7MapLine In _map.MapLines
                mapLine.HasValue = False
            Next

            For Each segmentLine As XmlElement In _xmlMessage.FirstChild.ChildNodes
                ' Removes the segment's raw-text node so only field elements remain to walk.
                segmentLine.RemoveChild(segmentLine.FirstChild)
                Dim field As XmlElement = Nothing
                obxDataType = ""
                ' A pending address survives into this segment only when the previous OBX left it
                ' pending.
                If Not single_address_exists Then
                    currentObrAddress = Nothing
                End If


                Select Case segmentLine.Name
                    ' Each OBR opens a new container, and later OBX and NTE segments attach to it
                    ' until the next OBR.
                    Case "OBR"
                        'Make a parent node for all OBXs
                        segmentParent = _outputFile.CreateElement("OBR")
                        parent.AppendChild(segmentParent)
                        n = segmentParent
                    Case "OBX"
                        'Create a test node
                        field = _outputFile.CreateElement("OBX")
                        n = field
                    Case "NTE"
                        ' NTE is skipped for admissions and before the first OBR.
                        If Not TransmissionType = TransmissionTypeEnum.Admission AndAlso Not segmentParent Is Nothing Then
                            'Create a NTE node
                            segmentElement = _outputFile.CreateElement("NTE")
                            n = segmentElement
                            segmentParent.AppendChild(segmentElement)
                        Else
                            Continue For
                        End If
                    Case "NK1"
                        'Only the mother's next of kin segment is used, once found the remaining NK1 segments are skipped
                        If NK1 = "M" OrElse NK1 = "MTH" OrElse NK1 = "MO" OrElse mapLine_NK1 Is Nothing Then
                            Continue For
                        End If

                        Dim tempNode As XmlElement = SearchForNode(segmentLine, mapLine_NK1)
                        If Not tempNode Is Nothing Then
                            ' The relationship goes through ApplyAttributes, so a Translate on
                            ' that map line can turn local codes into M, MTH or MO.
                            NK1 = ApplyAttributes(mapLine_NK1, tempNode.InnerText).ToString
                        Else
                            NK1 = ApplyAttributes(mapLine_NK1, "").ToString
                        End If

                        NK1 = NK1.ToUpper.Trim

                        ' A next-of-kin segment that is not the mother is not mapped at all.
                        If NK1 <> "M" AndAlso NK1 <> "MTH" AndAlso NK1 <> "MO" Then
                            Continue For
                        End If

                    Case Else
                        n = parent
                End Select

                'Applying to all lines in the segment a possible single OBX-2 DataType
                If Not field Is Nothing AndAlso Not mapLine_DataType Is Nothing AndAlso Not mapLine_DataType.DisplaySegmentAndField = "" Then
                    Dim tNode As XmlElement = SearchForNode(segmentLine, mapLine_DataType)
                    If Not tNode Is Nothing Then
                        obxDataType = tNode.InnerText
                    End If
                End If
                ' The three nested loops follow the field, component and subcomponent nesting
                ' built by ParseHL7Message. At each level the element is mapped first and its text
                ' node removed afterwards, because ProcessElement reads that text and the next
                ' level's loop should see only child elements.
                For Each childField As XmlElement In segmentLine.ChildNodes
                    ' The filter must be set for this exact element before ProcessElement iterates
                    ' the map lines.
                    If Not SetupMapLineFilterForSegment(_map, childField) Then Return False
                    If Not ProcessElement(_map, childField, n, obxDataType) Then Return False
                    childField.RemoveChild(childField.FirstChild)
                    For Each subfield As XmlElement In childField.ChildNodes
                        If Not SetupMapLineFilterForSegment(_map, subfield) Then Return False
                        If Not ProcessElement(_map, subfield, n, obxDataType) Then Return False
                        subfield.RemoveChild(subfield.FirstChild)
                        For Each subsubfield As XmlElement In subfield.ChildNodes
                            If Not SetupMapLineFilterForSegment(_map, subsubfield) Then Return False
                            If Not ProcessElement(_map, subsubfield, n, obxDataType) Then Return False
                            subsubfield.RemoveChild(subsubfield.FirstChild)
                        Next
                    Next
                Next

                'Next, we want to make an element for every map line of the segment that wasn't set and has a Default or Literal value
                _map.MapLines.RemoveFilter()
                _map.MapLines.Filter = "Segment='" & segmentLine.Name & "'"
                For Each templine In _map.MapLines
                    If Not templine.HasValue Then
                        If templine.HasAttribute("Default") OrElse templine.HasAttribute("Literal") Then
                            Dim newel As XmlElement
                            newel = _outputFile.CreateElement(templine.OutputFieldName)
                            newel.InnerText = ""
                            If Not ProcessElement(templine, newel, n, obxDataType) Then Return False
                            templine.HasValue = True
                        End If
                    End If
                Next

                'Resets the HasValue flags after OBX, NTE and OBR segments, so that the next OBR group searches all of its OBXs and NTEs again
                If segmentLine.Name.ToLower = "obx" OrElse segmentLine.Name.ToLower = "nte" OrElse segmentLine.Name.ToLower = "obr" Then
                    For Each dtl As HL7MapLine In _map.MapLines
                        dtl.HasValue = False
                    Next

                End If

                'Create a new parent if needed and remove the blank ones
                'Account for duplicate data containing a blank CE component
                single_address_exists = False
                If Not field Is Nothing AndAlso obxDataType.ToUpper = "CE" AndAlso field.SelectSingleNode("LabType") Is Nothing AndAlso field.SelectSingleNode("Units") Is Nothing AndAlso field.SelectSingleNode("ReferenceRange") Is Nothing AndAlso field.SelectSingleNode("AbnormalFlags") Is Nothing AndAlso field.SelectSingleNode("ResultStatus") Is Nothing AndAlso field.SelectSingleNode("LabAddress") Is Nothing AndAlso Not currentObrAddress Is Nothing Then
                    single_address_exists = True
                End If

                ' An OBX is kept only when it has more than one child element.
                If Not field Is Nothing AndAlso Not single_address_exists AndAlso Not segmentParent Is Nothing AndAlso field.ChildNodes.Count > 1 Then
                    segmentParent.AppendChild(field)
                End If


                ' The pending address is merged into a LabAddress under the current OBR. A new
                ' element is inserted as the OBR's first child, while a matching existing one is
                ' updated in place.
                If Not currentObrAddress Is Nothing AndAlso Not single_address_exists AndAlso Not segmentParent Is Nothing Then

                    Dim addressPresentInOBR As Boolean = False
                    Dim DualAddress As XmlElement = ProcessAddress(segmentParent.SelectNodes("LabAddress"), currentObrAddress, addressPresentInOBR)

                    If Not addressPresentInOBR Then
                        segmentParent.InsertBefore(DualAddress, segmentParent.FirstChild)
                    End If

                    currentObrAddress = Nothing
                End If
            Next
            'Next, we want to make an element for every remaining map line that wasn't set and has a Default or Literal value
            _map.MapLines.RemoveFilter()
            ' These assignments select the map lines for the final default pass. Their values go
            ' under n, which still points at the last segment's parent.
            _map.MapLines.Filter = "Segment <> 'OBX'"
            _map.MapLines.Filter = "Segment <> 'OBR'"
            _map.MapLines.Filter = "Segment <> 'NTE'"
            For Each templine In _map.MapLines
                If Not templine.HasValue Then
                    If templine.HasAttribute("Default") OrElse templine.HasAttribute("Literal") Then
                        Dim newel As XmlElement
                        newel = _outputFile.CreateElement(templine.OutputFieldName)
                        newel.InnerText = ""
                        If Not ProcessElement(templine, newel, n, obxDataType) Then Return False

                        templine.HasValue = True
                    End If
                End If
            Next
        Catch ThreadEx As System.Threading.ThreadAbortException
            'Thread aborts are not reported as errors

        Catch ex As Exception
            _errorMessage = "An unexpected error occurred converting the message to XML.  This should not have happened.  Please contact Garvefen Technical Support and report this error." + vbCrLf + vbCrLf + "Error Details: " + vbCrLf + ex.ToString
            WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
            helpers.WriteToWindowsLog("Interface Processor", EventLogEntryType.Error, _errorMessage)
            Return False
        End Try

        _xmlDocReady = True
        Return True
    End Function

    ''' <summary>
    ''' Returns a LabAddress element for currentObrAddress (the caller passes the same object as
    ''' currentAddress). It reuses an existing element whose LabMnemonic equals the address's
    ''' mnemonic and sets existingLine, or else makes a new one. Example: existing mnemonic "A" with
    ''' current "A" is reused; current "B" gives a new element.
    ''' </summary>
    Private Function ProcessAddress(ByRef existingAddresses As XmlNodeList, ByRef currentAddress As address, ByRef existingLine As Boolean) As XmlElement
        Try
            Dim parent As XmlElement = Nothing

            'Here we want to check to see if we already have an XML address based upon the already created lab address element

            For Each existingAddress As XmlElement In existingAddresses
                'If we have one existing then we want to use it, otherwise make another new element to use

                If existingAddress Is Nothing Then
                    parent = _outputFile.CreateElement("LabAddress")
                ElseIf existingAddress.SelectSingleNode("LabMnemonic") Is Nothing Then
                    parent = _outputFile.CreateElement("LabAddress")
                Else
                    ' Only the first matching LabMnemonic is used; the loop stops there.
                    If existingAddress.SelectSingleNode("LabMnemonic").InnerText = currentAddress.LabMnemonic Then
                        parent = existingAddress 'Use this parent
                        existingLine = True
                        Exit For
                    Else
                        parent = _outputFile.CreateElement("LabAddress")
                    End If
                End If
            Next

            ' With no existing LabAddress elements, the loop never runs and a new element is made
            ' here.
            If Not existingAddresses.Count > 0 Then
                parent = _outputFile.CreateElement("LabAddress")
            End If

            ' AddElement appends to lastElement, so pointing it at parent sends the parts below
            ' into this address.
            lastElement = parent

            Dim e As XmlElement

            'Now add all of the elements and settings into the element for all of the columns selecteed
            If Not String.IsNullOrEmpty(currentObrAddress.LabAddress) Then
                ' An existing part is overwritten, and a missing part is added. Empty values are
                ' left out entirely.
                e = parent.SelectSingleNode("LabAddress1")
                If Not e Is Nothing Then
                    e.InnerText = currentObrAddress.LabAddress
                Else
                    AddElement("LabAddress1", currentObrAddress.LabAddress, True)
                    If HasError Then Return Nothing
                End If
            End If

            If Not String.IsNullOrEmpty(currentObrAddress.LabAddress2) Then
                e = parent.SelectSingleNode("LabAddress2")
                If Not e Is Nothing Then
                    e.InnerText = currentObrAddress.LabAddress2
                Else
                    AddElement("LabAddress2", currentObrAddress.LabAddress2, True)
                    If HasError Then Return Nothing
                End If
            End If

            If Not String.IsNullOrEmpty(currentObrAddress.LabCity) Then
                e = parent.SelectSingleNode("LabCity")
                If Not e Is Nothing Then
                    e.InnerText = currentObrAddress.LabCity
                Else
                    AddElement("LabCity", currentObrAddress.LabCity, True)
                    If HasError Then Return Nothing
                End If

            End If

            If Not String.IsNullOrEmpty(currentObrAddress.LabState) Then
                e = parent.SelectSingleNode("LabState")
                If Not e Is Nothing Then
                    e.InnerText = currentObrAddress.LabState
                Else
                    AddElement("LabState", currentObrAddress.LabState, True)
                    If HasError Then Return Nothing
                End If
            End If

            If Not String.IsNullOrEmpty(currentObrAddress.LabZip) Then
                e = parent.SelectSingleNode("LabZip")
                If Not e Is Nothing Then
                    e.InnerText = currentObrAddress.LabZip
                Else
                    AddElement("LabZip", currentObrAddress.LabZip, True)
                    If HasError Then Return Nothing
                End If
            End If

            If Not String.IsNullOrEmpty(currentObrAddress.LabName) Then
                e = parent.SelectSingleNode("LabName")
                If Not e Is Nothing Then
                    e.InnerText = currentObrAddress.LabName
                Else
                    AddElement("LabName", currentObrAddress.LabName, True)
                    If HasError Then Return Nothing
                End If
            End If

            If Not String.IsNullOrEmpty(currentObrAddress.LabMnemonic) Then
                e = parent.SelectSingleNode("LabMnemonic")
                If Not e Is Nothing Then
                    e.InnerText = currentObrAddress.LabMnemonic
                Else
                    AddElement("LabMnemonic", currentObrAddress.LabMnemonic, True)
                    If HasError Then Return Nothing
                End If
            End If

            Return parent

        Catch ex As Exception
            _errorMessage = "An error occurred processing the address.  The error was: " & ex.ToString
            WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns the first HL7Fields entry matching the map line's segment, field, component and
    ''' subcomponent. Gives "" when none match and Nothing (with an error set) if the lookup throws.
    ''' </summary>
    Private Function GetRawValue(def As HL7MapLine) As Object
        Try
            For Each mlItem As HL7Field In HL7Fields
                If mlItem.Segment = def.Segment AndAlso mlItem.Field = def.Field AndAlso mlItem.Component = def.Component AndAlso mlItem.Subcomponent = def.SubComponent Then
                    Return mlItem.Value
                End If

            Next

        Catch ex As Exception
            _errorMessage = "An error occurred getting a raw value.  The error was: " & ex.ToString
            WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
            Return Nothing
        End Try

        Return ""
    End Function

    ''' <summary>
    ''' Same lookup as the map-line overload but with explicit coordinates. Used for the birth-info
    ''' field, which is not a map line.
    ''' </summary>
    Private Function GetRawValue(ByVal segment As String, ByVal field As Integer, ByVal component As Integer, ByVal subcomponent As Integer) As Object
        Try
            For Each mlItem As HL7Field In HL7Fields
                If mlItem.Segment = segment AndAlso mlItem.Field = field AndAlso mlItem.Component = component AndAlso mlItem.Subcomponent = subcomponent Then
                    Return mlItem.Value
                End If

            Next

        Catch ex As Exception
            _errorMessage = "An error occurred getting a raw value.  The error was: " & ex.ToString
            WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
            Return Nothing
        End Try

        Return ""
    End Function

    ''' <summary>
    ''' Applies the Attributes of one mapline and returns the value.  If any errors would occur, the _errorMessage and _hasError properties are set
    ''' </summary>
    ''' <param name="def">Mapline to apply</param>
    ''' <param name="startValue">Default Start Value</param>
    ''' <returns>Either the start value in an acceptable format or a null object</returns>
    ''' <remarks></remarks>
    Private Function ApplyAttributes(ByVal def As HL7MapLine, ByVal startValue As Object, Optional ByVal obxDataType As String = "") As Object
        Dim returnValue As Object = startValue

        'Apply Attributes
        Try
            If def.Attributes IsNot Nothing Then

                For Each att As isoListItem In def.Attributes

                    Dim prefixValue As String

                    Select Case att.Value.ToLower
                        ' Has no effect when the hospital has no application field named like the
                        ' output field.
                        Case "hisformat"
                            Dim fld As ApplicationField

                            fld = ownerHospital.GetApplicationField(def.OutputFieldName)

                            If fld IsNot Nothing Then
                                If _direction = MapDirection.dirInbound Then
                                    'To HIS Format
                                    'we want a certain format.

                                    Dim defaultDataType As String = "" 'This is the data type format we want to use 
                                    ' The target format comes from the application field's
                                    ' DefaultDataType. Any other type leaves the format "", and
                                    ' DateTime.ToString then uses its general format.
                                    If Not String.IsNullOrEmpty(fld.DefaultDataType.ToString) Then
                                        Select Case fld.DefaultDataType.ToString.ToLower
                                            Case "date"
                                                defaultDataType = "MM/dd/yyyy"
                                            Case "time"
                                                defaultDataType = "HH:mm:ss"
                                            Case "datetime"
                                                defaultDataType = "MM/dd/yyyy HH:mm:ss"

                                        End Select
                                    End If

                                    'Go here for the format strings -- http://msdn.microsoft.com/en-us/library/8kb3ddd4(VS.80).aspx
                                    Dim stringDT As String = returnValue.ToString

                                    ' The incoming value is cut to the length of the format before
                                    ' exact parsing. Example: a 14-character value against a
                                    ' 12-character format keeps its first 12 characters.
                                    If stringDT.Length > att.Text.Length Then
                                        stringDT = stringDT.Substring(0, att.Text.Length)
                                    End If

                                    Dim datetimeout As DateTime  'This is the datetime format we're getting the value in

                                    'Here we are assuming that the DateTime is validated again before sending it to the database
                                    If DateTime.TryParseExact(stringDT, att.Text, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, datetimeout) Then

                                        returnValue = datetimeout.ToString(defaultDataType)


                                    Else

                                        'The value will be validated again in the Data Access
                                        WriteCriticalLogEntry("Invalid HISFormat on " & def.OutputFieldName & ".  Format specified: " & att.Text & "  Value Sent: " & returnValue.ToString & ".  The HISFormat parameter will be ignored")

                                    End If
                                Else
                                    Dim StringForDateValue As String
                                    Dim DateResult As DateTime
                                    'To Nomad Format, no need for defaults or anything, it's always text, just apply the format
                                    StringForDateValue = returnValue.ToString

                                    ' An empty outbound value returns "" at once, so attributes
                                    ' after HISFormat are not applied.
                                    If StringForDateValue Is Nothing OrElse String.IsNullOrEmpty(StringForDateValue) Then
                                        'The nothing will be mapped to empty
                                        Return ""
                                    End If

                                    Try
                                        DateResult = Convert.ToDateTime(StringForDateValue)

                                        returnValue = DateResult.ToString(att.Text)

                                    Catch ex As Exception
                                        WriteCriticalLogEntry("Invalid HISFormat on " & def.OutputFieldName & ".  Format specified: " & att.Text & "  Value Sent: " & returnValue.ToString & ".  The HISFormat parameter will be ignored")
                                    End Try


                                End If


                            End If


                        ' Replaces only an empty value; a non-empty value keeps priority over the
                        ' default.
                        Case "default"
                            'Make sure that returnValue equals the starting value or that the source is null
                            If String.IsNullOrEmpty(returnValue.ToString) Then
                                returnValue = att.Text

                            End If

                        ' Always replaces the value, whatever it was.
                        Case "literal"
                            'We don't care what the original value was, we're going to make it into this
                            returnValue = att.Text


                        Case "padwithleadingzeros"
                            'This value will be the string representation of the length that we want to pad the returnvalue up to.
                            Dim MaxValue As Integer = Convert.ToInt32(att.Text)
                            Dim CurrentLength As Integer = returnValue.ToString.Length

                            'If the return value's string is shorter than the value
                            While CurrentLength < MaxValue
                                returnValue = "0" & returnValue.ToString
                                CurrentLength = returnValue.ToString.Length
                            End While

                        Case "maxlength"
                            'We're giving a potential maximum length for the string.  
                            Dim MaxValue As Integer = Convert.ToInt32(att.Text)
                            'If the string is -longer- than the maxValue then truncate it.
                            If (returnValue.ToString.Length > MaxValue) Then
                                returnValue = returnValue.ToString.Substring(0, Convert.ToInt32(att.Text))
                            End If

                        Case "trim"
                            'We're never going to specify anything other than true for the "Trim" attribute
                            If att.Text.ToLower = "yes" OrElse att.Text.ToLower = "true" Then
                                'Trim the return value
                                returnValue = returnValue.ToString.Trim
                            End If

                        ' "X" keeps the line only when OBX-2 equals X; "not X" drops it only when
                        ' OBX-2 equals X. An empty data type always passes. Example: ValueType
                        ' "NM" with OBX-2 "ST" returns Nothing.
                        Case "valuetype"
                            Dim value As String = att.Text

                            If att.Text.ToLower.StartsWith("not ") Then
                                value = value.Remove(0, 4)

                                If String.IsNullOrEmpty(obxDataType) OrElse obxDataType.ToUpper <> value.ToUpper Then
                                    Continue For
                                End If

                                Return Nothing
                            Else
                                If String.IsNullOrEmpty(obxDataType) OrElse obxDataType.ToUpper = value.ToUpper Then
                                    Continue For
                                End If

                                Return Nothing
                            End If


                        Case "prefix"
                            'Put the attribute text in front of the existing value
                            prefixValue = att.Text

                            ' Applied even to an empty value. Example: prefix "X" on "" gives "X".
                            returnValue = prefixValue & returnValue.ToString

                        Case "suffix"
                            'Append the attribute text to the existing value
                            Dim suffixvalue As String
                            suffixvalue = att.Text
                            returnValue = returnValue.ToString & suffixvalue

                        ' Translation is case-insensitive against each item's Value, and the
                        ' result is the item's Text.
                        Case "translate"

                            ' A value with repetitions is split, each repetition is translated on
                            ' its own, and the parts are joined with CR+LF. Example "A~B" with
                            ' A→Alpha gives "Alpha" CR+LF "B".
                            If Not _repetitionSeparator = "" AndAlso returnValue.ToString.Contains(_repetitionSeparator) Then
                                Dim currentReturnValue As String = returnValue.ToString
                                Dim translatedReturnValue As String = ""

                                Dim rValues As String() = returnValue.ToString.Split(_repetitionSeparator)

                                For Each translateitem As isoListItem In def.TranslateItems

                                    For ValueCount As Integer = 0 To rValues.Length - 1
                                        If translateitem.Value.ToLower = rValues(ValueCount).ToLower Then
                                            currentReturnValue = rValues(ValueCount)
                                            rValues(ValueCount) = rValues(ValueCount).Replace(currentReturnValue, translateitem.Text)
                                        End If
                                    Next

                                Next


                                For Each rVal As String In rValues
                                    translatedReturnValue = translatedReturnValue & rVal & vbCrLf
                                Next

                                returnValue = translatedReturnValue.Substring(0, translatedReturnValue.LastIndexOf(vbCrLf))
                            Else

                                'A single value is translated directly
                                For Each translateitem As isoListItem In def.TranslateItems
                                    If translateitem.Value.ToLower = returnValue.ToString.ToLower Then
                                        returnValue = translateitem.Text
                                        Exit For
                                    End If
                                Next
                            End If


                        Case "ignorelist"
                            'List of segments to ignore from sending
                            Dim segments() As String = att.Text.Split("|".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                            For Each s As String In segments
                                If s.ToLower = returnValue.ToString.ToLower Then
                                    returnValue = "**IGNOREPERMAPLINE**"
                                    Exit For
                                End If
                            Next


                    End Select '"find the right value for the att.text combination"

                Next 'attribute item
            End If '"test to see that there are attributes to apply"


            Return returnValue
        Catch ex As Exception
            _errorMessage = "An error occurred applying attributes to a field.  The error was: " & ex.ToString
            WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Depth-first search for an element whose four position attributes equal the map line's.
    ''' Attributes are compared as strings against the line's numbers converted to text. It returns
    ''' Nothing when the line has no DisplaySegmentAndField. It descends only into elements with
    ''' more than one child node.
    ''' </summary>
    Private Function SearchForNode(parentXmlElement As XmlElement, mapLine As HL7MapLine) As XmlElement
        'This recursive looping function searches for an element of a given name and returns it
        Try
            If mapLine.DisplaySegmentAndField <> "" Then

                If parentXmlElement.GetAttribute("Segment") = mapLine.Segment AndAlso _
                parentXmlElement.GetAttribute("Field") = mapLine.Field.ToString AndAlso _
                parentXmlElement.GetAttribute("Component") = mapLine.Component.ToString AndAlso _
                parentXmlElement.GetAttribute("SubComponent") = mapLine.SubComponent.ToString Then
                    Return parentXmlElement
                End If

                If Not parentXmlElement.NodeType = XmlNodeType.Text Then  'Note - also we should have a way of getting to the text node
                    If parentXmlElement.ChildNodes.Count > 1 Then
                        For i As Integer = 0 To parentXmlElement.ChildNodes.Count - 1
                            If Not parentXmlElement.ChildNodes(i).NodeType = XmlNodeType.Text Then
                                Dim tempElement As XmlElement
                                tempElement = SearchForNode(parentXmlElement.ChildNodes(i), mapLine)
                                If Not tempElement Is Nothing Then
                                    Return tempElement
                                End If
                            End If
                        Next
                    End If

                End If
            Else
                Return Nothing

            End If

        Catch ex As Exception
            _errorMessage = "An error occurred trying to locate a node.  The error was: " & ex.ToString
            WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
            Return Nothing
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Sets the map-line filter to the element's Segment, Field, Component and SubComponent
    ''' attributes. The ProcessElement call that follows iterates whatever lines the collection
    ''' yields under that filter.
    ''' </summary>
    Private Function SetupMapLineFilterForSegment(ByRef map As HL7Map, element As XmlElement) As Boolean
        Try

            map.MapLines.RemoveFilter()
            map.MapLines.Filter = "Segment='" & element.GetAttribute("Segment") & "'"
            map.MapLines.Filter = "Field=" & element.GetAttribute("Field")
            map.MapLines.Filter = "Component=" & element.GetAttribute("Component")
            map.MapLines.Filter = "SubComponent=" & element.GetAttribute("SubComponent")
            Return True


        Catch ex As Exception
            _errorMessage = "An error occurred filtering the maplines.  The error was: " & ex.ToString
            WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Depends on SetupMapLineFilterForSegment having been called for the same element just before.
    ''' </summary>
    Private Function ProcessElement(ByRef map As HL7Map, elementToProcess As XmlElement, ByRef currentParent As XmlElement, ByVal obxDataType As String) As Boolean
        Try

            ' Applies every map line that passed the current filter. A False result from one line
            ' stops the loop and is returned; its error stays in _errorMessage.
            For Each ml As HL7MapLine In map.MapLines
                If Not ProcessElement(ml, elementToProcess, currentParent, obxDataType) Then Return False

            Next

        Catch ex As Exception
            _errorMessage = "An error occurred Processing the Element.  The error was: " & ex.ToString
            WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Maps one line onto one element. The element's first child must be its text node, which both
    ''' parsed elements and the empty default elements have.
    ''' </summary>
    Private Function ProcessElement(ByRef ml As HL7MapLine, elementToProcess As XmlElement, ByRef currentParent As XmlElement, ByVal obxDataType As String) As Boolean
        Try
            Dim returnValue As Object = ApplyAttributes(ml, elementToProcess.FirstChild.Value, obxDataType)
            If HasError Then Return False

            ' Nothing (a ValueType mismatch) produces no output and leaves HasValue unset, so a
            ' later element can still fill the line.
            If Not returnValue Is Nothing Then
                ml.HasValue = True  'This is here to make sure that we end up remembering that we have already gotten some information here, because more than one input field can lead to the same output field, and we only want data showing up once per transaction.   Logic here is that we're going to use the "first one"
                Select Case ml.OutputFieldName
                    ' Lab address parts are kept out of the XML and gathered into
                    ' currentObrAddress for ProcessAddress.
                    Case "LabAddress", "LabAddress2", "LabCity", "LabState", "LabZip", "LabMnemonic", "LabName"
                        If currentObrAddress Is Nothing Then currentObrAddress = New address
                        ' The property is found by name, so these output field names must match
                        ' the address class's property names exactly.
                        TypeDescriptor.GetProperties(GetType(address))(ml.OutputFieldName).SetValue(currentObrAddress, returnValue.ToString)
                    Case Else
                        Dim e As XmlElement = _outputFile.CreateElement(ml.OutputFieldName)
                        e.InnerText = returnValue.ToString
                        currentParent.AppendChild(e)
                        'For order action filter
                        Select Case ml.OutputFieldName
                            ' A mapped Trigger also updates EventCode.
                            Case "Trigger"
                                EventCode = returnValue.ToString
                        End Select
                End Select
            End If

        Catch ex As Exception
            _errorMessage = "An error occurred Processing the Element.  The error was: " & ex.ToString
            WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' With createAsChild the element goes under lastElement, which stays unchanged. Otherwise it
    ''' goes under the root and becomes the new lastElement.
    ''' </summary>
    Private Function AddElement(elementName As String, elementText As String, createAsChild As Boolean) As XmlElement
        Try
            Dim e As XmlElement
            e = _outputFile.CreateElement(elementName)
            e.InnerText = elementText
            If createAsChild Then
                lastElement.AppendChild(e)
            Else
                rootElement.AppendChild(e)
                lastElement = e
            End If
            Return e
        Catch ex As Exception
            _errorMessage = "An error occurred creating the element.  The error was: " & ex.ToString
            WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds MessageText for row rowIndex. It maps every map line against the row into
    ''' messageFields, lays out one string per distinct segment, adds set IDs, and appends per-line
    ''' OBX segments for notes or RXC segments for TPN. It sorts the segments with segmentComparer
    ''' and joins them with SEGMENT_TERMINATOR. TransmissionType must be set by the caller, because
    ''' the outbound constructor does not set it.
    ''' </summary>
    Public Function CreateHL7FromOutboundTable(ByVal rowIndex As Integer) As Boolean
        Dim interfaceOutboundFields As isoCollection(Of HL7Field)
        Dim messageFields As isoCollection(Of HL7Field)
        Dim newField As HL7Field
        Dim DateTimeOfLastAction As Date
        Dim dataTable As String
        Dim dataTableForLines As DataTable
        Dim dataRow As DataRow
        Dim returnValue As Object
        Dim columnToMap As DataColumn

        Try
            'Retrieve a copy of the _map object and the receiver Fields to be used to format values
            If _map Is Nothing Then
                _errorMessage = "No Map Set for Transmitter"
                WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
                Return False
            End If

            Try
                ' A failure here stops the build with an error.
                ownerHospital.GetHL7FieldDefs(_map.HL7Version)
            Catch ex As Exception
                _errorMessage = "An error occurred trying to retrieve the map and HL7 Field Definitions in the transmitter.  The error was: " & ex.ToString
                WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
                Return False
            End Try

            'Assign a new collection of HL7 objects
            messageFields = New isoCollection(Of HL7Field)

            'Set the "Last Action DateTime" from OutboundTransaction_update
            DateTimeOfLastAction = Now

            'Get the main outbound record's information

            dataTable = helpers.GetTableName(TransmissionType, NDSigningEnabled)
            ' The table name depends on the transmission type and NDSigningEnabled.
            dataTableForLines = _dsOutboundTransactionsToSend.Tables(dataTable)

            'Select the row in the DT that matches the parameter passed to the function
            dataRow = dataTableForLines.Rows(rowIndex)

            ' Notes record their document IDs by target application. An unknown application
            ' returns False with ErrorMessage left empty.
            If TransmissionType = TransmissionTypeEnum.Note Then

                Select Case HL7ADO.TargetApplication
                    Case GarvefenAppsEnum.appNeodata

                        If Not NDSigningEnabled Then
                            InterfaceDocumentID = GenericADO.DbInt(dataRow("DocumentID"))
                        Else
                            InterfaceDocumentID = GenericADO.DbInt(dataRow("DocumentID"))
                            DocumentHeaderID = GenericADO.DbInt(dataRow("DocHeaderDocumentID"))
                            InterfaceOutboundDocumentID = GenericADO.DbStr(dataRow("InterfaceOutboundDocumentID"))
                        End If


                    Case GarvefenAppsEnum.appNNM
                        InterfaceOutboundDocumentID = GenericADO.DbStr(dataRow("InterfaceOutboundDocumentID"))
                    Case Else
                        Return False
                End Select
            End If

            ' For billing and TPN the FKValue column gives the charge or fluid ID.
            If TransmissionType = TransmissionTypeEnum.Billing Then
                ChargeID = GenericADO.DbInt(dataRow("FKValue"))
            End If

            If TransmissionType = TransmissionTypeEnum.TPN Then
                IVFluidID = GenericADO.DbStr(dataRow("FKValue"))
            End If

            Dim notelinedataTable As String = "" 'This data table is used for notes to populate the line data
            ' Picks the table that note lines are read from for the OBX segments.
            If HL7ADO.TargetApplication = GarvefenAppsEnum.appNNM Then
                notelinedataTable = "InterfaceOutboundDocumentLines"
            Else 'Neo data
                If Not NDSigningEnabled Then
                    notelinedataTable = "PatientNoteLines"
                Else
                    notelinedataTable = "DocumentASCII"
                End If
            End If

            'Loop through and build the HL7Fields Values
            For Each dtmapline As HL7MapLine In _map.MapLines

                'we need to see if there's anything in our data table for the column specified in the map line
                Select Case dtmapline.OutputFieldName
                    ' A few output names map to fixed columns, such as TPNBarcode to OrderNumber.
                    ' Every other line looks for a column named exactly like its output field.
                    Case "MedRecID", "MedRecId"
                        columnToMap = dataTableForLines.Columns("MedRecID")
                    Case "HospitalID"
                        columnToMap = dataTableForLines.Columns("HospitalID")
                    Case "FirstName"
                        columnToMap = dataTableForLines.Columns("FirstName")
                    Case "LastName"
                        columnToMap = dataTableForLines.Columns("LastName")
                    Case "TPNBarcode"
                        columnToMap = dataTableForLines.Columns("OrderNumber")
                    Case Else
                        columnToMap = dataTableForLines.Columns(dtmapline.OutputFieldName)
                End Select
                returnValue = Nothing
                ' A missing column still runs the attributes on "", so a Default or Literal can
                ' supply the value.
                If columnToMap Is Nothing Then
                    returnValue = ApplyAttributes(dtmapline, "")
                    If HasError Then Return False
                Else 'we have something to count for
                    returnValue = ApplyAttributes(dtmapline, dataRow(columnToMap.ColumnName))
                    If HasError Then Return False
                End If

                'Special logic out here - Set the IDs here for the correct transactions
                'Although almost all of these are strings, leave them as returning objects because 
                'InterfaceDocumentID requires it

                Select Case dtmapline.OutputFieldName

                    ' The prefix is fixed by target application unless UseNumericMessageControlID
                    ' is set, in which case the mapped column value is kept as the prefix. The
                    ' suffix joins day of month, second, millisecond and a random value mod 1000,
                    ' keeps at most the last 10 digits and pads to 10. Example: 7, 5, 42 and 913
                    ' give "7542913", so "ND" becomes "ND0007542913".
                    Case "MessageControlID"

                        'Formats an MSG ID when the transTemp table does not already specify a Message ID

                        If Not settings.UseNumericMessageControlID Then
                            Select Case HL7ADO.TargetApplication
                                Case GarvefenAppsEnum.appNeodata
                                    returnValue = "ND"
                                Case GarvefenAppsEnum.appNNM
                                    returnValue = "NNM"
                                Case Else
                                    returnValue = "GARVEFEN"    'Should never happen but adds robustness
                            End Select
                        End If

                        Dim newRand As New Random
                        Dim rndMilliSeconds As String = Now.Date.Day & Now.Second & Now.Millisecond & (newRand.Next() Mod 1000)
                        returnValue = returnValue.ToString & Format(Convert.ToInt64(rndMilliSeconds.Substring(rndMilliSeconds.Length - Math.Min(rndMilliSeconds.Length, 10), Math.Min(rndMilliSeconds.Length, 10))), "0000000000")
                        MessageControlID = returnValue.ToString
                    ' All three timestamps use the single time captured earlier in this call, so
                    ' they agree.
                    Case "MessageDateTime", "MDMEVNMessageDateTime", "ADTEVNMessageDateTime"
                        returnValue = ApplyAttributes(dtmapline, DateTimeOfLastAction)
                        If HasError Then Return False

                    ' These come straight from settings, and the line's attributes are not
                    ' applied. The full ProcessingIDs setting is sent as is.
                    Case "HL7Version"
                        returnValue = settings.HL7Version
                    Case "ProcessingID"
                        returnValue = settings.ProcessingIDs

                    ' When a map has both lines, whichever of DocumentID and TransactionID comes
                    ' later in map-line order sets DocumentIDFinal.
                    Case "DocumentID"
                        'NNM Will send document ID based up its time stamp
                        '     ND will send signed note transactionID based upon settings in the DLL INI File
                        'NOTE - The //DocumentIDFinal// property is used in the query func that inserts the Control ID into _outbound and sets Processed=1
                        DocumentIDFinal = returnValue
                    Case "TransactionID"
                        'Transaction ID overrides DocumentID
                        returnValue = ApplyAttributes(dtmapline, dataRow("FKValue"))
                        'For the billing interface specifically DocumentID will match the TransactionID
                        '"TransactionID =  FKValue in the InterfaceOutbound table.  It is also the DocumentID in the _masterTransactions tables and should be zero for all billing transactions.

                        DocumentIDFinal = returnValue

                    ' Only the "MedRecId" spelling sets MedRecID here; the Select Case comparison
                    ' is case-sensitive.
                    Case "MedRecId"
                        MedRecID = GenericADO.DbStr(returnValue)
                    Case "MDMEVNTrigger", "MDMTrigger" 'for filters
                        EventCode = GenericADO.DbStr(returnValue)
                    Case "HospitalID"
                        HospitalID = GenericADO.DbStr(returnValue)
                    Case "AssigningAuthority", "NamespaceID"
                        'The assigning authority comes from the settings
                        returnValue = ApplyAttributes(dtmapline, settings.AssigningAuthority)
                    Case "PerformedBy"
                        'THIS VALUE COMES FROM THE "PROVIDERID" INSTEAD OF "DOCTOR"
                        returnValue = ApplyAttributes(dtmapline, dataRow("ProviderID"))
                        'DX Codes / Descriptions / CodeSets for Billing Interface DG1 Segments
                    Case "DiagnosisCode" 'THIS ONE IS DG1 - Remember to edit the link tables as linking tables to put in fields in the DG1 segment
                        ' Each diagnosis row becomes code, description and codeset joined by the
                        ' component placeholder. It is added to the running value via
                        ' modStringFunctions.CCM with the repetition placeholder. The placeholders
                        ' become real "^" and "~" during escaping.
                        If Not _dsOutboundTransactionsToSend.Tables("InterfaceOutboundBillingDiagnosis") Is Nothing Then
                            If _dsOutboundTransactionsToSend.Tables("InterfaceOutboundBillingDiagnosis").Rows.Count > 0 Then
                                For Each drDiagnosisCodeLine As DataRow In _dsOutboundTransactionsToSend.Tables("InterfaceOutboundBillingDiagnosis").Rows

                                    Dim DiagLine As String = _
                                        GenericADO.DbStr(drDiagnosisCodeLine("Code")) & ComponentSeparatorPreEscape & _
                                        GenericADO.DbStr(drDiagnosisCodeLine("Description")) & ComponentSeparatorPreEscape & _
                                        GenericADO.DbStr(drDiagnosisCodeLine("Codeset"))
                                    returnValue = modStringFunctions.CCM(GenericADO.DbStr(returnValue), DiagLine, RepetitionSeparatorPreEscape)
                                Next
                            End If
                        End If
                    Case "TransactionCode"
                        ' With BillingProceduresIn25, a procedure row's code and description move
                        ' from the transaction fields to the procedure fields. Non-procedure rows
                        ' send empty procedure fields.
                        If settings.BillingProceduresIn25 AndAlso GenericADO.DbBool(dataRow("IsProcedure")) Then
                            returnValue = ""
                        End If

                    Case "ProcedureCode"
                        If settings.BillingProceduresIn25 Then
                            If GenericADO.DbBool(dataRow("IsProcedure")) Then
                                returnValue = ApplyAttributes(dtmapline, dataRow("TransactionCode"))
                            Else
                                returnValue = ""
                            End If
                        End If
                    Case "TransactionDescription"
                        If settings.BillingProceduresIn25 AndAlso GenericADO.DbBool(dataRow("IsProcedure")) Then
                            returnValue = ""
                        End If
                    Case "ProcedureDescription"
                        If settings.BillingProceduresIn25 Then
                            If GenericADO.DbBool(dataRow("IsProcedure")) Then
                                returnValue = ApplyAttributes(dtmapline, dataRow("TransactionDescription"))
                            Else
                                returnValue = ""
                            End If
                        End If

                    Case "OrderStartDate"
                        ' The start is the order date plus the TPNOrderStartTime setting read as
                        ' HHmm. Example "0630" adds 6 hours 30 minutes.
                        Dim OrderDate As DateTime = GenericADO.DbDate(dataRow("OrderDate"))

                        Dim OrderStartTime As DateTime = DateTime.ParseExact(settings.TPNOrderStartTime, "HHmm", System.Globalization.CultureInfo.CurrentCulture)
                        OrderDate = OrderDate.AddTicks(OrderStartTime.TimeOfDay.Ticks)
                        returnValue = ApplyAttributes(dtmapline, OrderDate)
                    Case "OrderStopDate"
                        Dim OrderDate As DateTime = GenericADO.DbDate(dataRow("OrderDate"))

                        ' The stop uses the same start-time setting, plus one day minus one
                        ' minute. Example: a 06:30 start stops at 06:29 the next day.
                        Dim OrderStopTime As DateTime = DateTime.ParseExact(settings.TPNOrderStartTime, "HHmm", System.Globalization.CultureInfo.CurrentCulture)
                        OrderDate = OrderDate.AddTicks(OrderStopTime.TimeOfDay.Ticks).AddDays(1).AddMinutes(-1)
                        returnValue = ApplyAttributes(dtmapline, OrderDate)

                    Case "SendingFacility"
                        ' The facility ID replaces the mapped value only for TPN.
                        If TransmissionType = TransmissionTypeEnum.TPN Then
                            returnValue = ApplyAttributes(dtmapline, settings.FacilityID)
                        End If

                    Case "Overfill"
                        returnValue = ApplyAttributes(dtmapline, settings.Overfill)

                    Case "AutoRuleName"
                        returnValue = ApplyAttributes(dtmapline, dataRow("AutoRuleName"))

                    Case Else
                        'Do Nothing  -- returnValue is what it is

                End Select

                'Make sure that the value isn't an empty string or nothing
                If returnValue IsNot Nothing And Not String.IsNullOrEmpty(returnValue.ToString) Then
                    newField = New HL7Field
                    newField.Segment = dtmapline.Segment
                    newField.Field = dtmapline.Field
                    newField.Component = dtmapline.Component
                    newField.Subcomponent = dtmapline.SubComponent
                    newField.Value = (returnValue.ToString)

                    'Add the object to the collection
                    messageFields.Add(newField)
                End If
            Next

            ' BuildSegmentString depends on this sort: it takes the last entry as the highest
            ' field and fills components in order.
            messageFields.Sort = "Segment, Field, Component, Subcomponent"
            'Start building the Message
            Dim segmentArray As String()
            Dim previousSegment As String = ""


            ' One slot is made per distinct segment. A slot is allocated by looking at the segment
            ' just left, and leaving OBX (non-TPN) or RXC (TPN) allocates nothing, so the next
            ' segment reuses the slot that case left unset. Example: sorted MSH, OBR, OBX, PID
            ' gives "MSH", "OBR|", "PID|".
            For Each outputField As HL7Field In messageFields
                If Not previousSegment = outputField.Segment Then

                    If Not previousSegment = "OBX" AndAlso Not TransmissionType = TransmissionTypeEnum.TPN OrElse _
                        Not previousSegment = "RXC" AndAlso TransmissionType = TransmissionTypeEnum.TPN Then
                        If segmentArray Is Nothing Then
                            ReDim segmentArray(0)
                        Else
                            ReDim Preserve segmentArray((segmentArray.Length))
                        End If
                    End If

                    previousSegment = outputField.Segment

                    Select Case previousSegment

                        Case "MSH"
                            ' MSH gets no separator after its name here; the other segment types
                            ' do.
                            segmentArray((segmentArray.Length - 1)) = previousSegment

                        Case "OBX"

                            If TransmissionType = TransmissionTypeEnum.TPN Then
                                segmentArray((segmentArray.Length - 1)) = previousSegment & FieldSeparator
                            End If

                        Case "RXC"

                            If Not TransmissionType = TransmissionTypeEnum.TPN Then
                                segmentArray((segmentArray.Length - 1)) = previousSegment & FieldSeparator
                            End If

                        Case Else

                            segmentArray((segmentArray.Length - 1)) = previousSegment & FieldSeparator
                    End Select
                End If
            Next

            For i As Integer = 0 To segmentArray.Length - 1
                ' These segment types always get "1" as field 1, added before the segment is
                ' built.
                If segmentArray(i).StartsWith("FT1") OrElse segmentArray(i).StartsWith("AL1") OrElse segmentArray(i).StartsWith("TXA") OrElse segmentArray(i).StartsWith("OBR") OrElse segmentArray(i).StartsWith("PID") Then

                    newField = New HL7Field
                    newField.Segment = segmentArray(i).Substring(0, 3)
                    newField.Field = 1
                    newField.Component = 0
                    newField.Subcomponent = 0
                    newField.Value = "1"

                    'Add the object to the collection
                    messageFields.RemoveFilter()
                    messageFields.Add(newField)
                    messageFields.Sort = "Segment, Field, Component, Subcomponent"

                End If

                ' Each slot's name-plus-separator is replaced by the finished segment string.
                segmentArray(i) = BuildSegmentString(messageFields, segmentArray(i))
            Next

            interfaceOutboundFields = New isoCollection(Of HL7Field)

            If TransmissionType = TransmissionTypeEnum.Note Then
                If Not _dsOutboundTransactionsToSend.Tables(notelinedataTable) Is Nothing Then
                    If _dsOutboundTransactionsToSend.Tables(notelinedataTable).Rows.Count > 0 Then

                        ' Multi-OBX mode: each note line becomes its own OBX with OBX-1 counting
                        ' 1, 2, 3, built from a fresh collection so one line's values do not leak
                        ' into the next.
                        If settings.UseSingleOBX = False Then
                            'This is for sending Note Lines in an OBX.  
                            _map.MapLines.RemoveFilter()
                            _map.MapLines.Filter = "Segment='OBX'"

                            Dim tempInt As Integer = 1
                            For Each linedr As DataRow In _dsOutboundTransactionsToSend.Tables(notelinedataTable).Rows
                                'Make a blank collection to use on the OBX level so we don't end up with superfluous data

                                interfaceOutboundFields = New isoCollection(Of HL7Field)

                                newField = New HL7Field
                                newField.Segment = "OBX"
                                newField.Field = 1
                                newField.Component = 0
                                newField.Subcomponent = 0
                                newField.Value = tempInt.ToString

                                messageFields.Add(newField)
                                interfaceOutboundFields.Add(newField)
                                tempInt = tempInt + 1

                                For Each dtMl As HL7MapLine In _map.MapLines
                                    columnToMap = _dsOutboundTransactionsToSend.Tables(notelinedataTable).Columns(dtMl.OutputFieldName)
                                    returnValue = Nothing
                                    If columnToMap Is Nothing Then
                                        returnValue = ApplyAttributes(dtMl, "")
                                        If HasError Then Return False
                                    Else 'we have something to count for
                                        returnValue = ApplyAttributes(dtMl, linedr(columnToMap.ColumnName))
                                        If HasError Then Return False
                                    End If

                                    'Make sure that the value isn't an empty string or nothing
                                    If returnValue IsNot Nothing And Not String.IsNullOrEmpty(returnValue.ToString) Then
                                        newField = New HL7Field
                                        newField.Segment = dtMl.Segment
                                        newField.Field = dtMl.Field
                                        newField.Component = dtMl.Component
                                        newField.Subcomponent = dtMl.SubComponent
                                        newField.Value = returnValue.ToString

                                        'Add the object to the collections
                                        messageFields.Add(newField)
                                        interfaceOutboundFields.Add(newField)
                                    End If
                                Next

                                ' The array grows by one for each OBX appended.
                                ReDim Preserve segmentArray((segmentArray.Length))
                                'Its an OBX so no segment specific separator
                                interfaceOutboundFields.Sort = "Segment, Field, Component, Subcomponent"
                                segmentArray((segmentArray.Length - 1)) = BuildSegmentString(interfaceOutboundFields, "OBX")

                                If HasError Then Return False
                            Next

                        Else 'Single OBX
                            ' A separator setting equal to one of the message's separators is
                            ' swapped for its placeholder. Escaping then leaves it alone and turns
                            ' it back into that separator. Example "~" ends up as a bare
                            ' repetition separator between lines.
                            Dim OBXSeparator As String = settings.OBXSeparator
                            Select Case OBXSeparator
                                Case FieldSeparator
                                    OBXSeparator = FieldSeparatorPreEscape
                                Case ComponentSepatator
                                    OBXSeparator = ComponentSeparatorPreEscape
                                Case EscapeCharacter
                                    OBXSeparator = EscapeCharacterPreEscape
                                Case RepetitionSeparator
                                    OBXSeparator = RepetitionSeparatorPreEscape
                            End Select

                            Dim notebuildersb As New StringBuilder

                            For Each linedr As DataRow In _dsOutboundTransactionsToSend.Tables(notelinedataTable).Rows

                                Dim dtLine As DataColumn = _dsOutboundTransactionsToSend.Tables(notelinedataTable).Columns("LineText")

                                If Not dtLine Is Nothing Then
                                    notebuildersb.Append(linedr(dtLine.ColumnName)).Append(OBXSeparator)
                                End If

                            Next

                            Dim noteline As String = notebuildersb.ToString
                            If Not noteline.Trim = "" Then
                                ' Removes the separator after the last line. Skipped when the
                                ' joined text is blank.
                                noteline = noteline.Substring(0, noteline.Length - Len(OBXSeparator))
                            End If

                            interfaceOutboundFields = New isoCollection(Of HL7Field)

                            Dim newField1 As New HL7Field
                            newField1.Segment = "OBX"
                            newField1.Field = 1
                            newField1.Component = 0
                            newField1.Subcomponent = 0
                            newField1.Value = "1"
                            'Add the object to the collections
                            messageFields.Add(newField1)
                            interfaceOutboundFields.Add(newField1)

                            ' Other OBX map lines take their values from the first note line.
                            ' LineText is replaced with the joined text of all lines.
                            Dim firstLineRow As DataRow = _dsOutboundTransactionsToSend.Tables(notelinedataTable).Rows(0)
                            For Each dtMl As HL7MapLine In _map.MapLines
                                columnToMap = _dsOutboundTransactionsToSend.Tables(notelinedataTable).Columns(dtMl.OutputFieldName)
                                returnValue = Nothing
                                If columnToMap Is Nothing Then
                                    returnValue = ApplyAttributes(dtMl, "")
                                    If HasError Then Return False
                                Else 'we have something to count for
                                    returnValue = ApplyAttributes(dtMl, firstLineRow(columnToMap.ColumnName))
                                    If HasError Then Return False
                                End If

                                If dtMl.OutputFieldName = "LineText" Then
                                    returnValue = noteline
                                End If

                                'Make sure that the value isn't an empty string or nothing
                                If returnValue IsNot Nothing And Not String.IsNullOrEmpty(returnValue.ToString) Then
                                    newField = New HL7Field
                                    newField.Segment = dtMl.Segment
                                    newField.Field = dtMl.Field
                                    newField.Component = dtMl.Component
                                    newField.Subcomponent = dtMl.SubComponent
                                    newField.Value = (returnValue.ToString)

                                    'Add the object to the collections
                                    messageFields.Add(newField)
                                    interfaceOutboundFields.Add(newField)
                                End If
                            Next

                            ReDim Preserve segmentArray((segmentArray.Length))
                            'Its an OBX so no segment specific separator
                            interfaceOutboundFields.Sort = "Segment, Field, Component, Subcomponent"
                            segmentArray((segmentArray.Length - 1)) = BuildSegmentString(interfaceOutboundFields, "OBX")
                            If HasError Then Return False


                        End If 'true setting for single OBX true false

                    End If 'no records in table
                End If 'table exists
            End If 'Notes

            If TransmissionType = TransmissionTypeEnum.TPN Then
                If Not _dsOutboundTransactionsToSend.Tables(dataTable) Is Nothing Then
                    If _dsOutboundTransactionsToSend.Tables("InterfaceOutboundTPNElements").Rows.Count > 0 Then
                        'This is for sending TPN elements in an RXC.  
                        _map.MapLines.RemoveFilter()
                        _map.MapLines.Filter = "Segment='RXC'"

                        Dim tempInt As Integer = 1
                        ' Each TPN element row becomes its own RXC with RXC-1 counting from 1,
                        ' built the same way as per-line OBX segments.
                        For Each linedr As DataRow In _dsOutboundTransactionsToSend.Tables("InterfaceOutboundTPNElements").Rows
                            'Make a blank collection to use on the RXC level so we don't end up with superfluous data

                            interfaceOutboundFields = New isoCollection(Of HL7Field)

                            newField = New HL7Field
                            newField.Segment = "RXC"
                            newField.Field = 1
                            newField.Component = 0
                            newField.Subcomponent = 0
                            newField.Value = tempInt.ToString

                            messageFields.Add(newField)
                            interfaceOutboundFields.Add(newField)
                            tempInt = tempInt + 1

                            For Each dtMl As HL7MapLine In _map.MapLines
                                columnToMap = _dsOutboundTransactionsToSend.Tables("InterfaceOutboundTPNElements").Columns(dtMl.OutputFieldName)
                                returnValue = Nothing
                                If columnToMap Is Nothing Then
                                    returnValue = ApplyAttributes(dtMl, "")
                                    If HasError Then Return False
                                Else 'we have something to count for
                                    returnValue = ApplyAttributes(dtMl, linedr(columnToMap.ColumnName))
                                    If HasError Then Return False
                                End If

                                'Make sure that the value isn't an empty string or nothing
                                If returnValue IsNot Nothing And Not String.IsNullOrEmpty(returnValue.ToString) Then
                                    newField = New HL7Field
                                    newField.Segment = dtMl.Segment
                                    newField.Field = dtMl.Field
                                    newField.Component = dtMl.Component
                                    newField.Subcomponent = dtMl.SubComponent
                                    newField.Value = (returnValue.ToString)

                                    'Add the object to the collections
                                    messageFields.Add(newField)
                                    interfaceOutboundFields.Add(newField)
                                End If
                            Next

                            ReDim Preserve segmentArray((segmentArray.Length))
                            'Its an RXC so no segment specific separator
                            interfaceOutboundFields.Sort = "Segment, Field, Component, Subcomponent"
                            segmentArray((segmentArray.Length - 1)) = BuildSegmentString(interfaceOutboundFields, "RXC")
                            If HasError Then Return False
                        Next

                    End If
                End If
            End If

            'Gotta sort any custom segments correctly
            Dim sc As New segmentComparer
            ' The comparer receives the field separator, and Array.Sort with it sets the final
            ' order, including the OBX and RXC segments appended last.
            sc.FieldSeparator = Me.FieldSeparator
            Array.Sort(segmentArray, sc)


            'Finally set the MessageText for use outside of the function
            MessageText = Join(segmentArray, SEGMENT_TERMINATOR)
            Return True

        Catch ex As Exception
            _errorMessage = "An error occurred writing the message to the database.  The error was: " & ex.ToString
            WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Builds one segment from the sorted entries of segmentType's first three letters. It starts
    ''' with a field separator for each field up to the highest field number (the last entry, given
    ''' the sort) and writes each value into position Field-1. Example PID fields 1="1" and 3="123":
    ''' "||||" becomes "1||123|", then "PID|1||123|".
    ''' </summary>
    Private Function BuildSegmentString(outputFields As isoCollection(Of HL7Field), segmentType As String) As String
        Dim segmentstring As String
        Try
            'Express collection as a segment string
            outputFields.RemoveFilter()
            outputFields.Filter = "Segment='" & segmentType.Substring(0, 3) & "'"
            segmentstring = ""
            For i As Integer = 0 To outputFields.Item(outputFields.Count - 1).Field
                segmentstring = segmentstring & FieldSeparator
            Next

            For Each segObj As HL7Field In outputFields
                Dim currentField As Integer = segObj.Field - 1
                Dim currentComponent As Integer = segObj.Component - 1
                Dim currentsubcomponent As Integer = segObj.Subcomponent - 1

                ' The string is re-split on every pass so each value lands in the current layout.
                Dim segmentArray As String() = segmentstring.ToString.Split(FieldSeparator)
                Dim newSegValue As String = segmentArray(currentField)
                ' Component 2 and up are written into position; component 0 or 1 is written ahead
                ' of any existing text. Example comp1 "Smith" then comp2 "John" gives
                ' "Smith^John".
                If currentComponent > 0 Then
                    'Make sure that there's enough components in the array
                    Dim componentArray As String() = newSegValue.Split(ComponentSepatator)
                    ' ReDim Preserve adds empty slots so that a higher component can be written.
                    ' Example: "Smith" widened to two slots for component 2.
                    If componentArray.Length < currentComponent + 1 Then
                        ReDim Preserve componentArray(currentComponent)
                    End If

                    ' Subcomponents follow the same rule one level down. Example sub1 "A" then
                    ' sub2 "B" gives "A&B".
                    If currentsubcomponent > 0 Then
                        Dim subcomponentArray As String() = componentArray(currentComponent).Split(SubcomponentSeparator)
                        If subcomponentArray.Length < currentsubcomponent + 1 Then
                            ReDim Preserve subcomponentArray(currentsubcomponent)
                        End If

                        subcomponentArray(currentsubcomponent) = EscapeHL7FieldValue(segObj)
                        componentArray(currentComponent) = Join(subcomponentArray, SubcomponentSeparator)

                    Else
                        componentArray(currentComponent) = EscapeHL7FieldValue(segObj)

                    End If
                    newSegValue = Join(componentArray, ComponentSepatator)
                Else
                    newSegValue = EscapeHL7FieldValue(segObj) & newSegValue

                End If

                segmentArray(currentField) = newSegValue
                segmentstring = Join(segmentArray, FieldSeparator)

            Next

            ' OBX, DG1 and RXC callers pass the bare name, so the separator is added here. Other
            ' segment types already include it.
            If segmentType.StartsWith("OBX") OrElse segmentType.StartsWith("DG1") OrElse segmentType.StartsWith("RXC") OrElse segmentType.StartsWith("DG1") Then
                segmentstring = segmentType.Substring(0, 3) & FieldSeparator & segmentstring
            Else
                segmentstring = segmentType & segmentstring

            End If

            Return segmentstring
        Catch ex As Exception
            _errorMessage = "An error occurred building the segment string.  The error was: " & ex.ToString
            WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " & _errorMessage)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' MSH-1 and MSH-2 are left unescaped because they hold the separators themselves.
    ''' </summary>
    Private Function EscapeHL7FieldValue(field As HL7Field) As String
        Dim returnValue As String = field.Value

        If field.Segment = "MSH" AndAlso (field.Field = 1 OrElse field.Field = 2) Then
            'Don't escape values for MSH 1 or 2.
        Else

            ' The escape character is replaced first so the escapes added next are not escaped
            ' again. Example "A|B^C" becomes "A\F\B\S\C".
            returnValue = returnValue.Replace(_escapeChar, _escapeChar & "E" & _escapeChar)
            returnValue = returnValue.Replace(Me.FieldSeparator, _escapeChar & "F" & _escapeChar)
            returnValue = returnValue.Replace(_componentSeparator, _escapeChar & "S" & _escapeChar)
            returnValue = returnValue.Replace(_subcomponentSeparator, _escapeChar & "T" & _escapeChar)
            returnValue = returnValue.Replace(_repetitionSeparator, _escapeChar & "R" & _escapeChar)

        End If

        ' Placeholders become real separators after escaping, so they are sent unescaped in every
        ' field, MSH included.
        returnValue = returnValue.Replace(_FieldSeparatorPreEscape, _fieldSeparator)
        returnValue = returnValue.Replace(_ComponentSeparatorPreEscape, _componentSeparator)
        returnValue = returnValue.Replace(_SubComponentSeparatorPreEscape, _subcomponentSeparator)
        returnValue = returnValue.Replace(_EscapeCharacterPreEscape, _escapeChar)
        returnValue = returnValue.Replace(_RepetitionSeparatorPreEscape, _repetitionSeparator)

        Return returnValue
    End Function

    ''' <summary>
    ''' Reads the key column for the row from the same table CreateHL7FromOutboundTable used. Notes
    ''' use the NDSigningEnabled property to pick the column. Types without a listed column throw
    ''' InvalidOperationException.
    ''' </summary>
    Public Sub SetOutboundID(ByVal rowIndex As Integer, transType As TransmissionTypeEnum, signingEnabled As Boolean)

        Dim dataTable As String = helpers.GetTableName(transType, signingEnabled)
        Dim dataRow As DataRow = _dsOutboundTransactionsToSend.Tables(dataTable).AsEnumerable.ElementAtOrDefault(rowIndex)
        Select Case transType
            Case TransmissionTypeEnum.Note
                If HL7ADO.TargetApplication = GarvefenAppsEnum.appNNM Then
                    _outboundID = GenericADO.DbInt(dataRow("InterfaceOutboundDocumentID"))
                Else
                    If Not NDSigningEnabled Then
                        _outboundID = GenericADO.DbInt(dataRow("PatientNoteID"))
                    Else 'signing enabled
                        _outboundID = GenericADO.DbInt(dataRow("InterfaceOutboundDocumentID"))
                    End If
                End If

            Case TransmissionTypeEnum.Immunization
                _outboundID = GenericADO.DbInt(dataRow("ImmTransID"))
            Case TransmissionTypeEnum.Problem
                _outboundID = GenericADO.DbInt(dataRow("ProbTransID"))
            Case TransmissionTypeEnum.Billing
                _outboundID = GenericADO.DbInt(dataRow("InterfaceOutboundBillingID"))
            Case TransmissionTypeEnum.TPN
                _outboundID = GenericADO.DbInt(dataRow("TPNTransID"))

            Case Else
                Throw New InvalidOperationException("Unknown Outbound Table ID Column for TransmissionType of " & transType.ToString)
        End Select

    End Sub

    'Private Methods ============================================================================================================
    Private Sub WriteLogEntry(entryLine As String, logLevel As Integer)
        ' Logging does nothing when no logger was supplied.
        If Not _logging Is Nothing Then
            _logging.WriteLogEntry(logLevel, entryLine)
        End If
    End Sub

    Private Sub WriteMessageLogEntry(message As String, logLevel As Integer)
        If Not _logging Is Nothing Then
            _logging.WriteMessageLogEntry(logLevel, message)
        End If
    End Sub

    ''' <summary>
    ''' Public so other classes can log through this message's logger.
    ''' </summary>
    Public Sub WriteCriticalLogEntry(entryLine As String)
        If Not _logging Is Nothing Then
            _logging.WriteCriticalLogEntry(entryLine)
        End If
    End Sub

    Private Sub ClearError()
        Me._errorMessage = ""
    End Sub

    ''' <summary>
    ''' Turns ORUBirthInfoField ("field.component.subcomponent") into three integers, with missing
    ''' or empty parts left at 0. Example "4..2" gives {4,0,2}. A fourth part overflows the array
    ''' and throws.
    ''' </summary>
    Private Function GetBirthInfoField() As Integer()
        Dim arrFieldNumber As String() = {}
        Dim intReturnValue(2) As Integer

        'Split field component by field component
        arrFieldNumber = settings.ORUBirthInfoField.Split(".")

        For x As Integer = 0 To arrFieldNumber.Length - 1
            If arrFieldNumber(x) <> "" Then
                intReturnValue(x) = CInt(arrFieldNumber(x))
            End If
        Next

        GetBirthInfoField = intReturnValue

    End Function
    ''' <summary>
    ''' Looks in HL7Fields and finds the associated segment and field
    ''' </summary>
    ''' <param name="segment"></param>
    ''' <param name="field"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FindField(segment As String, field As Integer) As HL7Field
        For Each fieldItem As HL7Field In HL7Fields
            If fieldItem.Segment = segment AndAlso fieldItem.Field = field Then
                Return fieldItem
            End If
        Next

        Return Nothing
    End Function
    ''' <summary>
    ''' The property names are used as XML element names in ProcessAddress and as lookup keys in
    ''' ProcessElement.
    ''' </summary>
    Private Class address
        Public Property LabAddress As String = ""
        Public Property LabAddress2 As String = ""
        Public Property LabCity As String = ""
        Public Property LabMnemonic As String = ""
        Public Property LabName As String = ""
        Public Property LabState As String = ""
        Public Property LabZip As String = ""
    End Class

    ''' <summary>
    ''' Makes a second Dispose call do nothing.
    ''' </summary>
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The logger handed to the constructor is disposed here together with the message.
        ' HL7Fields is then Nothing, so no method that reads it can run afterwards.
        If Not Me.disposedValue Then
            If disposing Then
                If Not _logging Is Nothing Then
                    _logging.Dispose()
                End If
                HL7Fields = Nothing
            End If

        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
End Namespace
