' Turns one HL7 admission message, already parsed into XML under an /HL7 root, into either a new
' ADTData row or a recorded status. Control runs in a fixed order: a database check, the
' ProcessADT switch, duplicate-element and root checks, copying the /HL7 children into local
' strings, field validation, a lookup for trigger A08 only, and finally an INSERT handed to
' ADTWriteToDatabase. IsNNM changes both the length limits and the shape of the A08 lookup query.
' Most outcomes are reported through ado.WriteMessageToDB as traFail, traSuccess or traIgnore.
Imports System.Threading
Imports System.Text
Imports Garvefen.HL7.HL7Enumerations
Imports Garvefen.HL7.HL7Parser
Imports Garvefen.HL7.HL7ADO
Imports Garvefen.HL7.HL7Configuration
Imports Garvefen.HL7.HL7Util
Imports Garvefen.HL7.HL7AutoEdit
Imports Garvefen.HL7.CliaADO
Imports System.Xml
Imports System.Data.SqlClient
Imports Garvefen.HL7.EHRUtil
Imports System.Reflection
Imports System.Xml.Serialization
Imports Garvefen.HL7.NPADS
Imports Garvefen.HL7.HL7ADO.ADO

Namespace HL7
Partial Public Class HL7Receiver

#Region "HL7 Processing Routines"

    ''' <summary>
    ''' Returns False when the database cannot be reached, a duplicate or missing element is found,
    ''' any field fails validation, the A08 lookup fails, the INSERT call reports failure, the
    ''' thread is aborted, or an exception is caught. Returns True when the ADT interface is
    ''' switched off, when a row is inserted, when an A08 is ignored as unchanged, and also when the
    ''' write comes back with its error flag set.
    ''' </summary>
    Private Function Admission(ByVal message As HL7Message) As Boolean
        ' Holds the failure or status text that is passed to WriteMessageToDB or to the critical
        ' log; it is reassigned before each use rather than built up.
        Dim MessageString As String = ""

        'Need to parse the HL7 XML into its component parts.
        'Send them to the DB on our way out to be safely errored or UNLOADED and processed elsewhere
        'We need to evaluate each segment and its values to determine if critical errors are present
        'Critical errors are as follows:  Duplicate segments, and should reject an entire response

        Dim msgDate As String = ""
        ' Must be exactly three characters once validated; it is compared case-insensitively
        ' against "a08" (run the lookup) and "a02" (prior location required), and it is always the
        ' first value of the INSERT.
        Dim trigger As String = ""
        Dim msgtime As String = ""
        Dim messagetype As String = ""
        Dim messagecontrolId As String = ""
        Dim medrecid As String = ""
        ' Under IsNNM this value is validated as the Account Number and matched against AccountNum
        ' in the lookup; otherwise it is matched against the HospitalID column.
        Dim hospitalid As String = ""  'Essentially pid3.1 and pid2
        Dim pid2 As String = ""
        Dim secondaryid As String = ""
        Dim lastname As String = ""
        Dim firstname As String = ""
        Dim sex As String = ""
        Dim birthdate As String = ""
        Dim birthtime As String = ""
        Dim multiplebirth As String = ""
        ' A single character at most; with a multiple-birth flag of Y it must be a number no
        ' greater than 8, and in the non-IsNNM lookup "1" to "8" become the letters A to H.
        Dim birthorder As String = ""
        Dim bandnumber As String = ""
        Dim motherlastname As String = ""
        Dim motherfirstname As String = ""
        Dim middlename As String = ""
        Dim mothermiddlename As String = ""
        Dim nextofkinrelationship As String = ""
        Dim motheraddress As String = ""
        Dim motheraddress2 As String = ""
        Dim mothercity As String = ""
        Dim motherstate As String = ""
        Dim motherzip As String = ""
        Dim mothercountry As String = ""
        Dim motherphone As String = ""
        Dim mothermrn As String = ""
        Dim motherhospitalid As String = ""  'Essentially nk115.1 and nk110
        Dim motherssn As String = ""
        Dim motherbirthdate As String = ""
        ' The identifier type decides where this ID goes: an ss/ssn type makes it the mother's
        ' SSN, an mr/mrn type makes it the mother's MRN, and any other type clears both.
        Dim nextofkinIdentifierID As String = ""
        Dim nextofkinIdentifiertype As String = ""
        Dim admissiondate As String = ""
        Dim admissiontime As String = ""

        ' These location and room values are all optional and capped at 40 characters; only the
        ' prior location becomes required, and only for trigger A02.
        Dim assignedlocation As String = ""
        Dim assignedlocation1 As String = ""
        Dim assignedlocation2 As String = ""
        Dim assignedroom As String = ""
        Dim priorlocation As String = ""
        Dim priorroom As String = ""

        'Add here to add reviewed value for finish button status
        Dim reviewed As Integer
        ' First holds the A08 lookup query and is then reused for the INSERT statement, so the
        ' INSERT branch clears it before building.
        Dim sSQL As String = ""
        ' Column list and value list of the INSERT are built side by side and joined only at the
        ' end, so each optional field must be appended to both or neither.
        Dim sFields As String = ""
        Dim sValues As String = ""

        ' LoadXml builds a separate document from the message's markup, so the XPath queries below
        ' run on their own copy; malformed XML throws here, before the Try, and reaches the
        ' caller.
        Dim XmlDoc As New XmlDocument
        XmlDoc.LoadXml(message.XMLDoc.InnerXml)

        Const method = "Admission"

        ' The connection test sits outside the Try; on failure nothing can be recorded in the
        ' database, so the whole raw message text goes to the critical log instead, prefixed with
        ' the thread name.
        Dim ado As HL7ADO
        ado = New HL7ADO(ConnectionString)
        If Not ado.TestConnection Then
            _logging.WriteCriticalLogEntry(Thread.CurrentThread.Name & ": Could not connect to database.  Unable to process Admission." & vbCrLf & "Writing HL7 To Log:" & vbCrLf & message.MessageText)
            Return False
        End If

        Try
            ' When the ADT interface is switched off the message is neither validated nor given a
            ' status row; only a log entry is written and the method returns True.
            If ProcessADT Then
                ' More than one ControlCharacters element under /HL7 means the message had more
                ' than one MSH segment, which rejects the whole message before any field is read.
                If XmlDoc.SelectNodes("/HL7/ControlCharacters") IsNot Nothing Then
                    If XmlDoc.SelectNodes("/HL7/ControlCharacters").Count > 1 Then
                        MessageString = "Multiple MSH segments in the same message are not supported"
                        ado.WriteMessageToDB(message, TransactionStatusEnum.traFail, MessageString)
                        Return False
                    End If
                End If
                ' A second LastName element is rejected the same way and with the same status
                ' text.
                If XmlDoc.SelectNodes("/HL7/LastName") IsNot Nothing Then
                    If XmlDoc.SelectNodes("/HL7/LastName").Count > 1 Then
                        MessageString = "Multiple MSH segments in the same message are not supported"
                        ado.WriteMessageToDB(message, TransactionStatusEnum.traFail, MessageString)
                        Return False
                    End If
                End If
                ' Without an /HL7 root there are no fields to read, so the message is failed with
                ' MissingElementError.
                Dim HL7Node = XmlDoc.SelectSingleNode("/HL7")
                If HL7Node Is Nothing Then
                    'Then we don't have anything to do here
                    ado.WriteMessageToDB(message, TransactionStatusEnum.traFail, MissingElementError("HL7"))
                    Return False
                End If
                ' Only direct children of /HL7 are read; names are lowercased so element case does
                ' not matter, unknown names and non-element nodes fall through the Select unused,
                ' and a repeated name keeps its last value.
                For Each element As XmlNode In HL7Node
                    Select Case element.Name.ToLower
                        Case "msgdate"
                            msgDate = element.InnerText
                        Case "msgtime"
                            msgtime = element.InnerText
                        Case "messagetype"
                            messagetype = element.InnerText
                        Case "trigger"
                            trigger = element.InnerText
                        Case "messagecontrolid"
                            messagecontrolId = element.InnerText
                        Case "medrecid"
                            medrecid = element.InnerText
                        Case "pid2"
                            pid2 = element.InnerText
                        Case "secondaryid"
                            secondaryid = element.InnerText
                        Case "lastname"
                            lastname = element.InnerText
                        Case "firstname"
                            firstname = element.InnerText
                        Case "sex"
                            sex = element.InnerText
                        Case "birthdate"
                            birthdate = element.InnerText
                        Case "birthtime"
                            birthtime = element.InnerText
                        Case "hospitalid"
                            hospitalid = element.InnerText
                        Case "multiplebirth"
                            multiplebirth = element.InnerText
                        Case "birthorder"
                            birthorder = element.InnerText
                        Case "bandnumber"
                            bandnumber = element.InnerText
                        Case "middlename"
                            middlename = element.InnerText
                        Case "motherlastname"
                            motherlastname = element.InnerText
                        Case "motherfirstname"
                            motherfirstname = element.InnerText
                        Case "nextofkinrelationship"
                            nextofkinrelationship = element.InnerText
                        Case "motheraddress"
                            motheraddress = element.InnerText
                        Case "motheraddress2"
                            motheraddress2 = element.InnerText
                        Case "mothercity"
                            mothercity = element.InnerText
                        Case "motherstate"
                            motherstate = element.InnerText
                        Case "motherzip"
                            motherzip = element.InnerText
                        Case "mothermrn"
                            mothermrn = element.InnerText
                        Case "motherhospitalid"
                            motherhospitalid = element.InnerText
                        Case "motherbirthdate"
                            motherbirthdate = element.InnerText
                        Case "motherssn"
                            motherssn = element.InnerText
                        Case "nextofkinidentifierid"
                            nextofkinIdentifierID = element.InnerText
                        Case "nextofkinidentifiertype"
                            nextofkinIdentifiertype = element.InnerText
                        Case "mothermiddlename"
                            mothermiddlename = element.InnerText
                        Case "mothercountry"
                            mothercountry = element.InnerText
                        Case "motherphone"
                            motherphone = element.InnerText
                        Case "admissiondate"
                            admissiondate = element.InnerText
                        Case "admissiontime"
                            admissiontime = element.InnerText

                        ' These are the PV1 values; the message may not carry them, in which case
                        ' they stay empty and are left out of the INSERT.
                        Case "assignedlocation"
                            assignedlocation = element.InnerText
                        Case "assignedlocation1"
                            assignedlocation1 = element.InnerText
                        Case "assignedlocation2"
                            assignedlocation2 = element.InnerText
                        Case "assignedroom"
                            assignedroom = element.InnerText
                        Case "priorlocation"
                            priorlocation = element.InnerText
                        Case "priorroom"
                            priorroom = element.InnerText
                    End Select
                Next

                ' Validation stops at the first failing field, so the order of these calls decides
                ' which error is reported. When a validator returns False, Admission returns at
                ' once without writing a status of its own.
                If Not ValidateString(message, trigger, "Trigger", 3, 3) Then
                    Return False
                End If

                ' The last two arguments of ValidateString form a length range, as the explicit
                ' 1-to-40 prior-location check with FieldLengthError further down shows; a minimum
                ' of 0 makes the field optional.
                If Not ValidateString(message, messagecontrolId, "Message Control ID", 1, 60) Then
                    Return False
                End If

                ' The two flags of ValidateDate vary by field: message date and mother birth date
                ' pass False, True; birth and admission dates pass True, True; times pass False,
                ' False, except admission time, which passes True, False.
                If Not ValidateDate(message, msgDate, "Message Date", False, True) Then
                    Return False
                End If

                If Not ValidateDate(message, msgtime, "Message Time", False, False) Then
                    Return False
                End If

                If Not ValidateString(message, medrecid, "Medical Record Number", 1, 30) Then
                    Return False
                End If

                ' NNM: account number is mandatory
                If IsNNM Then
                    ' Same 1-to-30 range as the non-IsNNM branch; only the label that appears in a
                    ' validation error differs.
                    If Not ValidateString(message, hospitalid, "Account Number", 1, 30) Then
                        Return False
                    End If
                Else
                    If Not ValidateString(message, hospitalid, "Hospital / Admit ID", 1, 30) Then
                        Return False
                    End If
                End If

                ' Secondary ID and band number may be empty; band number allows up to 60
                ' characters.
                If Not ValidateString(message, secondaryid, "Secondary ID", 0, 30) Then
                    Return False
                End If

                If Not ValidateString(message, bandnumber, "Band Number", 0, 60) Then
                    Return False
                End If
                ' NNM pat name fields are mandatory
                If IsNNM Then
                    If Not ValidateString(message, firstname, "First Name", 1, 20) Then
                        Return False
                    End If

                    If Not ValidateString(message, lastname, "Last Name", 1, 20) Then
                        Return False
                    End If
                    If Not ValidateString(message, middlename, "Middle Name", 0, 20) Then
                        Return False
                    End If
                Else
                    ' Outside IsNNM the first and middle names may be empty and only the last name
                    ' is required, with a 50-character cap instead of 20.
                    If Not ValidateString(message, firstname, "First Name", 0, 50) Then
                        Return False
                    End If
                    If Not ValidateString(message, lastname, "Last Name", 1, 50) Then
                        Return False
                    End If
                    If Not ValidateString(message, middlename, "Middle Name", 0, 50) Then
                        Return False
                    End If
                End If

                ' Limiting sex to one character first lets the Select below deal only with single
                ' letters or an empty value.
                If Not ValidateString(message, sex, "Sex", 0, 1) Then
                    Return False
                End If

                ' The match ignores case but keeps the letter as received: "F" passes and is
                ' stored as "F", an empty value becomes "U", and "X" fails with ValidationError.
                Select Case sex.ToLower
                    Case "m"
                    Case "f"
                    Case "u"
                    Case ""
                        ' From here on sex always holds m, f or u in one case or the other, so it
                        ' is never empty in the lookup or the INSERT.
                        sex = "U"
                    Case Else
                        MessageString = ValidationError("Sex", sex)
                        ado.WriteMessageToDB(message, TransactionStatusEnum.traFail, MessageString)
                        Return False
                End Select

                If Not ValidateString(message, multiplebirth, "Multiple Birth", 0, 1) Then
                    Return False
                End If

                ' The multiple-birth flag must be Y, N or empty, in either case; any other single
                ' character fails with a fixed text.
                Select Case multiplebirth.ToLower
                    Case "y"
                    Case "n"
                    Case ""
                    Case Else
                        MessageString = "Multiple Birth Indicator must be Y or N"
                        ado.WriteMessageToDB(message, TransactionStatusEnum.traFail, MessageString)
                        Return False
                End Select

                If Not ValidateString(message, birthorder, "Birth Order", 0, 1) Then
                    Return False
                End If

                ' Birth order is checked only for multiple births; it is one character at most, so
                ' among digits only "9" fails the range test, "0" to "8" pass, and a non-digit
                ' fails IsNumeric. With N or an empty flag any single character is accepted.
                If multiplebirth.ToLower = "y" Then
                    If Not IsNumeric(birthorder) Then
                        MessageString = ValidationError("BirthOrder", birthorder)
                        ado.WriteMessageToDB(message, TransactionStatusEnum.traFail, MessageString)
                        Return False
                    Else
                        If CInt(birthorder) > 8 Then
                            MessageString = ValidationError("BirthOrder", birthorder)
                            ado.WriteMessageToDB(message, TransactionStatusEnum.traFail, MessageString)
                            Return False
                        End If
                    End If
                End If

                ' Birth date and birth time are validated after the identity fields and before the
                ' mother block, so a bad mother field is reported only once these pass.
                If Not ValidateDate(message, birthdate, "Birth Date", True, True) Then
                    Return False
                End If

                If Not ValidateDate(message, birthtime, "Birth Time", False, False) Then
                    Return False
                End If

                ' Mother fields are validated and kept only when the next-of-kin relationship is
                ' mth, m or mo, in any case; for any other relationship every mother field is
                ' cleared, so none of them reaches the lookup or the INSERT.
                Select Case nextofkinrelationship.ToLower
                    Case "mth", "m", "mo"
                        Select Case nextofkinIdentifiertype.ToLower
                            Case "ss", "ssn"
                                ' On success the next-of-kin ID replaces any motherssn read
                                ' directly from the XML; an SSN may be up to 11 characters.
                                If Not ValidateString(message, nextofkinIdentifierID, "Mother SSN", 0, 11) Then
                                    Return False
                                Else
                                    motherssn = nextofkinIdentifierID
                                End If
                            ' On success the next-of-kin ID replaces any mothermrn read directly
                            ' from the XML.
                            Case "mr", "mrn"
                                If Not ValidateString(message, nextofkinIdentifierID, "Mother MRN", 0, 30) Then
                                    Return False
                                Else
                                    mothermrn = nextofkinIdentifierID
                                End If
                            ' With an unrecognised identifier type both the MRN and the SSN are
                            ' cleared, even if the XML supplied them as separate elements.
                            Case Else
                                mothermrn = ""
                                motherssn = ""
                        End Select

                        If Not ValidateString(message, motherhospitalid, "Mother Hospital ID", 0, 30) Then
                            Return False
                        End If
                        ' Mother name fields are optional in both modes; IsNNM only lowers their
                        ' caps from 50 to 20 characters.
                        If IsNNM Then
                            If Not ValidateString(message, motherlastname, "Mother Last Name", 0, 20) Then
                                Return False
                            End If
                            If Not ValidateString(message, motherfirstname, "Mother First Name", 0, 20) Then
                                Return False
                            End If
                            If Not ValidateString(message, mothermiddlename, "Mother Middle Name", 0, 20) Then
                                Return False
                            End If
                        Else
                            If Not ValidateString(message, motherlastname, "Mother Last Name", 0, 50) Then
                                Return False
                            End If
                            If Not ValidateString(message, motherfirstname, "Mother First Name", 0, 50) Then
                                Return False
                            End If
                            If Not ValidateString(message, mothermiddlename, "Mother Middle Name", 0, 50) Then
                                Return False
                            End If
                        End If

                        If Not ValidateDate(message, motherbirthdate, "Mother Birth Date", False, True) Then
                            Return False
                        End If

                        ' Mother address lines and city allow 40 characters, state 2, zip 10 (room
                        ' for a hyphenated zip split in the IsNNM lookup), country and phone 20.
                        If Not ValidateString(message, motheraddress, "Mother Address", 0, 40) Then
                            Return False
                        End If

                        If Not ValidateString(message, motheraddress2, "Mother Address 2", 0, 40) Then
                            Return False
                        End If

                        If Not ValidateString(message, mothercity, "Mother City", 0, 40) Then
                            Return False
                        End If

                        If Not ValidateString(message, motherstate, "Mother State", 0, 2) Then
                            Return False
                        End If

                        If Not ValidateString(message, motherzip, "Mother Zip", 0, 10) Then
                            Return False
                        End If

                        If Not ValidateString(message, mothercountry, "Mother Country", 0, 20) Then
                            Return False
                        End If

                        If Not ValidateString(message, motherphone, "Mother Phone", 0, 20) Then
                            Return False
                        End If
                    ' Clearing here keeps values from a non-mother next of kin out of both the A08
                    ' match and the INSERT, because every later use tests for an empty string.
                    Case Else
                        motherlastname = ""
                        motherfirstname = ""
                        mothermiddlename = ""
                        mothercountry = ""
                        motherphone = ""
                        motheraddress = ""
                        motheraddress2 = ""
                        mothercity = ""
                        motherstate = ""
                        motherzip = ""
                        mothermrn = ""
                        motherhospitalid = ""
                        motherbirthdate = ""
                        motherssn = ""
                End Select

                ' Admission date and time are the only fields validated with True as the first
                ' ValidateDate flag together with a time.
                If Not ValidateDate(message, admissiondate, "Admission Date", True, True) Then
                    Return False
                End If

                If Not ValidateDate(message, admissiontime, "Admission Time", True, False) Then
                    Return False
                End If

                'The A08 sometimes includes PV1 data but does not necessarily.  If it is present, validate it
                If Not ValidateString(message, assignedlocation, "Assigned Location", 0, 40) Then
                    Return False
                End If
                If Not ValidateString(message, assignedlocation1, "Assigned Location1", 0, 40) Then
                    Return False
                End If
                If Not ValidateString(message, assignedlocation2, "Assigned Location2", 0, 40) Then
                    Return False
                End If
                If Not ValidateString(message, assignedroom, "Assigned Room", 0, 40) Then
                    Return False
                End If
                If Not ValidateString(message, priorlocation, "Prior Location", 0, 40) Then
                    Return False
                End If
                ' For trigger A02 the prior location must hold 1 to 40 characters; the 40 cap is
                ' already enforced above, so in effect this requires a non-empty value. For
                ' example, an A02 without a prior location fails with
                ' FieldLengthError("PriorLocation", 0, 1, 40).
                If (priorlocation.Length > 40 Or priorlocation.Length < 1) And trigger.ToLower = "a02" Then
                    MessageString = FieldLengthError("PriorLocation", priorlocation.Length, 1, 40)
                    ado.WriteMessageToDB(message, TransactionStatusEnum.traFail, MessageString)
                    Return False
                End If
                If Not ValidateString(message, priorroom, "Prior Room", 0, 40) Then
                    Return False
                End If

                ' True means an existing record already matches every compared field, so the A08
                ' would change nothing; it stays False for every other trigger, so those always go
                ' on to insert.
                Dim bIsUpdated As Boolean = False
                If trigger.ToLower = "a08" Then
                    Dim reader As IDataReader = Nothing
                    ' Outside IsNNM the lookup joins patients to admissions and pregnancies and
                    ' requires equality on each identity field; an empty patient field is matched
                    ' with IS NULL instead.
                    If IsNNM = False Then
                        sSQL = "SELECT medrecnum, secondaryid, lastname, firstname, sex, twin, birthdate, hospitalid, admitdate, "
                        sSQL &= "matlastname, matfirstname, matmedrecnum, matssn, matbirthdate, address1, address2, "
                        sSQL &= "city, county, state, zip  "
                        sSQL &= "FROM (patients LEFT JOIN admissions ON admissions.patientid = patients.patientid) "
                        sSQL &= " LEFT JOIN pregnancies on patients.PregnancyID = pregnancies.PregnancyID"
                        sSQL &= " WHERE "
                        sSQL &= " MedRecNum = " & SQLStr(medrecid)
                        sSQL &= " AND HospitalID = " & SQLStr(hospitalid)
                        ' Secondary ID takes part in the match only when cfgUseSecondaryID is set;
                        ' when it is set, an empty value must match NULL.
                        If cfgUseSecondaryID Then
                            If secondaryid <> "" Then
                                sSQL &= " AND SecondaryID = " & SQLStr(secondaryid)
                            Else
                                sSQL &= " AND SecondaryID IS NULL "
                            End If
                        End If
                        If lastname <> "" Then
                            sSQL &= " AND LastName = " & SQLStr(lastname)
                        Else
                            sSQL &= " AND LastName IS NULL "
                        End If
                        If firstname <> "" Then
                            sSQL &= " AND FirstName = " & SQLStr(firstname)
                        Else
                            sSQL &= " AND FirstName is null"
                        End If
                        Dim strTwin As String
                        ' Birth order "1" to "8" becomes "A" to "H" because the Twin column holds
                        ' a letter; for example "2" becomes "B", and any other value gives an
                        ' empty letter.
                        Select Case birthorder
                            Case "1"
                                strTwin = "A"
                            Case "2"
                                strTwin = "B"
                            Case "3"
                                strTwin = "C"
                            Case "4"
                                strTwin = "D"
                            Case "5"
                                strTwin = "E"
                            Case "6"
                                strTwin = "F"
                            Case "7"
                                strTwin = "G"
                            Case "8"
                                strTwin = "H"
                            Case Else
                                strTwin = ""
                        End Select
                        ' Twin is compared only for multiple births; a Y flag with an unmapped
                        ' birth order requires Twin to be NULL.
                        If multiplebirth.ToUpper = "Y" Then
                            If strTwin <> "" Then
                                sSQL &= " AND Twin = " & SQLStr(strTwin)
                            Else
                                sSQL &= " AND Twin IS NULL"
                            End If
                        End If
                        ' Dates in the lookup go through SQLDate with ado.IsSQLProvider, while the
                        ' INSERT below converts them with DbDate and NDDateTime.DateToSQL instead.
                        If birthdate <> "" Then
                            sSQL &= " AND BirthDate = " & SQLDate(birthdate, ado.IsSQLProvider)
                        Else
                            sSQL &= " AND BirthDate IS NULL"
                        End If
                        If admissiondate <> "" Then
                            sSQL &= " AND AdmitDate = " & SQLDate(admissiondate, ado.IsSQLProvider)
                        Else
                            sSQL &= " AND AdmitDate IS NULL"
                        End If
                        ' The stored Sex column holds words, so the single letter is widened for
                        ' the comparison: m becomes Male, f becomes Female and u becomes Unknown,
                        ' whatever its case.
                        Dim tempSex As String = sex.ToLower
                        If tempSex <> "" Then
                            If tempSex = "m" Then
                                tempSex = "Male"
                            ElseIf tempSex = "f" Then
                                tempSex = "Female"
                            Else
                                tempSex = "Unknown"
                            End If
                        End If
                        If tempSex <> "" Then
                            sSQL &= " AND Sex = " & SQLStr(tempSex)
                        Else
                            sSQL &= " AND Sex IS NULL"
                        End If

                        ' Mother fields are compared only for a mother relationship; unlike the
                        ' patient fields above, an empty mother value is compared to an empty
                        ' string, not to NULL.
                        If nextofkinrelationship.ToLower = "mth" OrElse nextofkinrelationship.ToLower = "m" OrElse nextofkinrelationship.ToLower = "mo" Then
                            If motherlastname <> "" Then
                                sSQL &= " AND MatLastName = " & SQLStr(motherlastname)
                            Else
                                sSQL &= " AND MatLastName = ''"
                            End If
                            If motherfirstname <> "" Then
                                sSQL &= " AND MatFirstName = " & SQLStr(motherfirstname)
                            Else
                                sSQL &= " AND MatFirstName = ''"
                            End If
                            If motherbirthdate <> "" Then
                                sSQL &= " AND MatBirthDate = " & SQLDate(motherbirthdate, ado.IsSQLProvider)
                            Else
                                sSQL &= " AND MatBirthDate = ''"
                            End If
                            If motherssn <> "" Then
                                sSQL &= " AND MatSSN = " & SQLStr(motherssn)
                            Else
                                sSQL &= " AND MatSSN = ''"
                            End If
                            If mothermrn <> "" Then
                                sSQL &= " AND MatMedRecNum = " & SQLStr(mothermrn)
                            Else
                                sSQL &= " AND MatMedRecNum = ''"
                            End If
                            If motherhospitalid <> "" Then
                                sSQL &= " AND MatHospitalID = " & SQLStr(motherhospitalid)
                            Else
                                sSQL &= " AND MatHospitalID = ''"
                            End If
                            If motheraddress <> "" Then
                                sSQL &= " AND Address1 = " & SQLStr(motheraddress)
                            Else
                                sSQL &= " AND Address1 = ''"
                            End If
                            If motheraddress2 <> "" Then
                                sSQL &= " AND Address2 = " & SQLStr(motheraddress2)
                            Else
                                sSQL &= " AND Address2 = ''"
                            End If
                            If mothercity <> "" Then
                                sSQL &= " AND City = " & SQLStr(mothercity)
                            Else
                                sSQL &= " AND City = ''"
                            End If
                            If motherstate <> "" Then
                                sSQL &= " AND State = " & SQLStr(motherstate)
                            Else
                                sSQL &= " AND State = ''"
                            End If
                            If motherzip <> "" Then
                                sSQL &= " AND Zip = " & SQLStr(motherzip)
                            Else
                                sSQL &= " AND Zip = ''"
                            End If
                            If motherphone <> "" Then
                                sSQL &= " AND Phone = " & SQLStr(motherphone)
                            Else
                                sSQL &= " AND Phone = ''"
                            End If

                        End If
                    Else
                        ' Under IsNNM the lookup reads the ListInfantDataForADT view and compares
                        ' every field; an empty value matches either NULL or an empty string, so
                        ' records stored either way count as unchanged.
                        Dim sqlSelect As New StringBuilder()
                        ' AppendLine ends the FROM clause with a line break, which is what
                        ' separates it from the WHERE that follows, since that WHERE has no
                        ' leading space.
                        sqlSelect.AppendLine("SELECT * FROM ListInfantDataForADT")
                        If (String.IsNullOrEmpty(medrecid)) Then
                            sqlSelect.Append("WHERE (InfantMRN IS NULL OR InfantMRN = '')")
                        Else
                            sqlSelect.AppendFormat("WHERE InfantMRN = {0}", SQLStr(medrecid))
                        End If
                        If (String.IsNullOrEmpty(bandnumber)) Then
                            sqlSelect.Append(" AND  (InfantBandNumber IS NULL OR InfantBandNumber = '')")
                        Else
                            sqlSelect.AppendFormat(" AND  InfantBandNumber = {0}", SQLStr(bandnumber))
                        End If
                        If (String.IsNullOrEmpty(secondaryid)) Then
                            sqlSelect.Append(" AND (InfantSecondaryID IS NULL OR InfantSecondaryID = '')")
                        Else
                            sqlSelect.AppendFormat(" AND InfantSecondaryID = {0}", SQLStr(secondaryid))
                        End If
                        If (String.IsNullOrEmpty(lastname)) Then
                            sqlSelect.Append(" AND (InfantLastName IS NULL OR InfantLastName = '')")
                        Else
                            sqlSelect.AppendFormat(" AND InfantLastName = {0}", SQLStr(lastname))
                        End If
                        If (String.IsNullOrEmpty(firstname)) Then
                            sqlSelect.Append(" AND (InfantFirstName IS NULL OR InfantFirstName = '')")
                        Else
                            sqlSelect.AppendFormat(" AND InfantFirstName = {0}", SQLStr(firstname))
                        End If
                        If (String.IsNullOrEmpty(middlename)) Then
                            sqlSelect.Append(" AND (InfantMiddleName IS NULL OR InfantMiddleName = '')")
                        Else
                            sqlSelect.AppendFormat(" AND InfantMiddleName = {0}", SQLStr(middlename))
                        End If
                        ' A birth date that DbDate turns into Date.MinValue is matched as NULL,
                        ' the same as an empty one.
                        If (String.IsNullOrEmpty(birthdate) OrElse DbDate(birthdate) = Date.MinValue) Then
                            sqlSelect.Append(" AND InfantBirthDate IS NULL")
                        Else
                            sqlSelect.AppendFormat(" AND InfantBirthDate = {0}", SQLDate(birthdate, ado.IsSQLProvider))
                        End If
                        'birthtime -- since it can come as 0000, an empty or midnight time is matched as blank
                        If (String.IsNullOrEmpty(birthtime) OrElse DbTime(birthtime) = Date.MinValue) Then
                            sqlSelect.Append(" AND (InfantBirthTime IS NULL OR InfantBirthTime = '' OR InfantBirthTime = '00:00:00')")
                        Else
                            ' A real birth time is compared as the raw message string, not
                            ' converted through DbTime.
                            sqlSelect.AppendFormat(" AND InfantBirthTime = {0}", SQLStr(birthtime))
                        End If
                        If String.IsNullOrEmpty(sex) Then
                            sqlSelect.Append(" AND (InfantGender IS NULL OR InfantGender = '')")
                        Else
                            ' InfantGender is compared in upper case, so a received "m" is looked
                            ' up as "M".
                            sqlSelect.AppendFormat(" AND InfantGender = {0}", SQLStr(sex.ToUpper()))
                        End If
                        If (String.IsNullOrEmpty(birthorder)) Then
                            sqlSelect.Append(" AND (BirthOrder IS NULL OR BirthOrder = '')")
                        Else
                            sqlSelect.AppendFormat(" AND BirthOrder = {0}", SQLStr(birthorder))
                        End If
                        ' An empty multiple-birth flag requires BirthOrderOutOf to be blank and N
                        ' requires it to equal 1; for Y no BirthOrderOutOf condition is added.
                        If (String.IsNullOrEmpty(multiplebirth)) Then
                            sqlSelect.Append(" AND (BirthOrderOutOf IS NULL OR BirthOrderOutOf = '')")
                        Else
                            If multiplebirth.ToUpper() = "N" Then
                                sqlSelect.Append(" AND BirthOrderOutOf = 1")
                            End If
                        End If
                        If (String.IsNullOrEmpty(motherssn)) Then
                            ' An empty mother SSN also matches the masked placeholder, so a record
                            ' saved with only the input mask counts as blank.
                            sqlSelect.Append(" AND (MotherSSN IS NULL OR MotherSSN = '' OR MotherSSN = '___-__-____')")
                        Else
                            sqlSelect.AppendFormat(" AND MotherSSN = {0}", SQLStr(motherssn))
                        End If
                        If (String.IsNullOrEmpty(mothermrn)) Then
                            sqlSelect.Append(" AND (MotherMRN IS NULL OR MotherMRN = '')")
                        Else
                            sqlSelect.AppendFormat(" AND MotherMRN = {0}", SQLStr(mothermrn))
                        End If
                        If (String.IsNullOrEmpty(motherlastname)) Then
                            sqlSelect.Append(" AND (MothersLastName IS NULL OR MothersLastName = '')")
                        Else
                            sqlSelect.AppendFormat(" AND MothersLastName = {0}", SQLStr(motherlastname))
                        End If
                        If (String.IsNullOrEmpty(motherfirstname)) Then
                            sqlSelect.Append(" AND (MothersFirstName IS NULL OR MothersFirstName = '')")
                        Else
                            sqlSelect.AppendFormat(" AND MothersFirstName = {0}", SQLStr(motherfirstname))
                        End If
                        If (String.IsNullOrEmpty(mothermiddlename)) Then
                            sqlSelect.Append(" AND (MothersMiddleName IS NULL OR MothersMiddleName = '')")
                        Else
                            sqlSelect.AppendFormat(" AND MothersMiddleName = {0}", SQLStr(mothermiddlename))
                        End If
                        'Note date comes as 00000000

                        If (String.IsNullOrEmpty(motherbirthdate) OrElse DbDate(motherbirthdate) = Date.MinValue) Then
                            sqlSelect.Append(" AND MotherBirthDate IS NULL")
                        Else
                            sqlSelect.AppendFormat(" AND MotherBirthDate = {0}", SQLDate(motherbirthdate, ado.IsSQLProvider))
                        End If

                        ' The view holds one address column, so the two message lines are combined
                        ' to match it; for example "12 Main St" and "Apt 4" are looked up as "12
                        ' Main St Apt 4".
                        If (String.IsNullOrEmpty(motheraddress)) Then
                            ' If first is missing the second is used alone
                            If (String.IsNullOrEmpty(motheraddress2)) Then
                                sqlSelect.Append(" AND (MotherAddress IS NULL OR MotherAddress = '')")
                            Else
                                sqlSelect.AppendFormat(" AND MotherAddress = {0}", SQLStr(motheraddress2))
                            End If
                        Else
                            If (String.IsNullOrEmpty(motheraddress2)) Then
                                'If first is present and second is not only first is used
                                sqlSelect.AppendFormat(" AND MotherAddress = {0}", SQLStr(motheraddress))
                            Else
                                'If both are present look for a concatenation of both
                                sqlSelect.AppendFormat(" AND MotherAddress = {0}", SQLStr(motheraddress & " " & motheraddress2))
                            End If
                        End If

                        If (String.IsNullOrEmpty(mothercity)) Then
                            sqlSelect.Append(" AND (MotherAddrCity IS NULL OR MotherAddrCity = '')")
                        Else
                            sqlSelect.AppendFormat(" AND MotherAddrCity = {0}", SQLStr(mothercity))
                        End If

                        If (String.IsNullOrEmpty(motherphone)) Then
                            sqlSelect.Append(" AND (MotherPhone IS NULL OR MotherPhone = '')")
                        Else
                            sqlSelect.AppendFormat(" AND MotherPhone = {0}", SQLStr(motherphone))
                        End If
                        If (String.IsNullOrEmpty(motherstate)) Then
                            sqlSelect.Append(" AND (MotherAddrState IS NULL OR MotherAddrState = '')")
                        Else
                            sqlSelect.AppendFormat(" AND MotherAddrState = {0}", SQLStr(motherstate))
                        End If
                        If (String.IsNullOrEmpty(motherzip)) Then
                            sqlSelect.Append(" AND (MotherAddrZip5 IS NULL OR MotherAddrZip5 = '')")
                            sqlSelect.Append(" AND (MotherAddrZip4 IS NULL OR MotherAddrZip4 = '')")
                        Else
                            ' A hyphenated zip is split across both zip columns: "12345-6789"
                            ' compares Zip5 with "12345" and Zip4 with "6789". A zip without a
                            ' hyphen constrains only Zip5, leaving Zip4 free.
                            If InStr(motherzip, "-") > 0 Then
                                Dim vZipArray() As String
                                vZipArray = motherzip.Split("-"c)
                                sqlSelect.AppendFormat(" AND MotherAddrZip5 = {0}", SQLStr(vZipArray(0)))
                                sqlSelect.AppendFormat(" AND MotherAddrZip4 = {0}", SQLStr(vZipArray(1)))
                            Else
                                sqlSelect.AppendFormat(" AND MotherAddrZip5 = {0}", SQLStr(motherzip))
                            End If

                        End If

                        ' Admission date and time follow the same blank rules as birth date and
                        ' birth time, including matching a midnight time as blank.
                        If (String.IsNullOrEmpty(admissiondate) OrElse DbDate(admissiondate) = Date.MinValue) Then
                            sqlSelect.Append(" AND AdmissionDate IS NULL")
                        Else
                            sqlSelect.AppendFormat(" AND AdmissionDate = {0}", SQLDate(admissiondate, ado.IsSQLProvider))
                        End If
                        If (String.IsNullOrEmpty(admissiontime) OrElse DbTime(admissiontime) = Date.MinValue) Then
                            sqlSelect.Append(" AND (AdmissionTime IS NULL OR AdmissionTime = '' OR AdmissionTime = '00:00:00')")
                        Else
                            sqlSelect.AppendFormat(" AND AdmissionTime = {0}", SQLStr(admissiontime))
                        End If
                        ' The account number is the hospital ID read from the message; empty
                        ' matches NULL or an empty string.
                        If (String.IsNullOrEmpty(hospitalid)) Then
                            sqlSelect.Append(" AND (AccountNum IS NULL OR AccountNum = '')")
                        Else
                            sqlSelect.AppendFormat(" AND AccountNum = {0}", SQLStr(hospitalid))
                        End If
                        sSQL = sqlSelect.ToString()
                    End If

                    Try
                        ' CreateAndOpenCn returning Nothing and ExecReader returning False both
                        ' fail the message with ado.ErrorMessage appended; a reader that yields at
                        ' least one row marks the A08 as already applied.
                        If ado.CreateAndOpenCn() IsNot Nothing Then
                            If ado.ExecReader(reader, sSQL, DBCommandTimeout) Then
                                If reader.Read Then
                                    bIsUpdated = True
                                End If
                            Else
                                MessageString = "An unexpected error occurred.  The error was: " & ado.ErrorMessage
                                ado.WriteMessageToDB(message, TransactionStatusEnum.traFail, MessageString)
                                Return False
                            End If
                            ' The reader is closed only on the successful read path; the failure
                            ' paths return before this call.
                            ado.CloseReader(reader)
                        Else
                            MessageString = "An unexpected error occurred.  The error was: " & ado.ErrorMessage
                            ado.WriteMessageToDB(message, TransactionStatusEnum.traFail, MessageString)
                            Return False
                        End If
                    Catch ex As ThreadAbortException
                        Return False
                    Catch ex As Exception
                        ' The critical log receives the whole raw message, while the status row
                        ' gets only a generic text that points to the Interface Manager; the
                        ' exception itself is not included in either.
                        WriteCriticalLogEntry("An unexpected error occurred while attempting to read the patient record table.  Can not process A08." & vbCrLf & "Writing HL7 To Log:" & vbCrLf & message.MessageText)
                        ado.WriteMessageToDB(message, TransactionStatusEnum.traFail, "An unexpected error occurred while attempting to read the patient record table. Can not process A08. Review the Interface Manager for more details.")
                        Return False
                    End Try

                End If

                ' Reached for every non-A08 trigger and for an A08 whose lookup found no matching
                ' record.
                If Not bIsUpdated Then
                    sSQL = ""
                    sFields = ""
                    sValues = ""
                    ' The Trigger column name is bracketed because TRIGGER is a reserved word in
                    ' SQL; trigger is the only field always present, and every other field is
                    ' appended only when non-empty, leaving its column to the table default.
                    sFields = "INSERT INTO ADTData ([Trigger] "
                    sValues = "VALUES (" & SQLStr(trigger)
                    If msgDate <> "" Then
                        sFields &= ", MsgDate"
                        ' Dates and times are converted through DbDate or DbTime and then
                        ' NDDateTime, with ado.IsSQLProvider passed along with each value.
                        sValues &= ", " & NDDateTime.DateToSQL(DbDate(msgDate), ado.IsSQLProvider)
                    End If
                    If msgtime <> "" Then
                        sFields &= ", MsgTime"
                        sValues &= ", " & NDDateTime.TimeToSQL(DbTime(msgtime), ado.IsSQLProvider)
                    End If
                    If medrecid <> "" Then
                        sFields = sFields & ", MedRecID"
                        sValues = sValues & ", " & SQLStr(medrecid)
                    End If
                    If hospitalid <> "" Then
                        sFields = sFields & ", HospitalID"
                        sValues = sValues & ", " & SQLStr(hospitalid)
                    End If
                    If secondaryid <> "" Then
                        sFields = sFields & ", SecondaryID"
                        sValues = sValues & ", " & SQLStr(secondaryid)
                    End If
                    If birthdate <> "" Then
                        sFields = sFields & ", BirthDate"
                        sValues = sValues & ", " & NDDateTime.DateToSQL(DbDate(birthdate), ado.IsSQLProvider)
                    End If
                    If birthtime <> "" Then
                        sFields = sFields & ", BirthTime"
                        sValues = sValues & ", " & NDDateTime.TimeToSQL(DbTime(birthtime), ado.IsSQLProvider)
                    End If
                    If admissiondate <> "" Then
                        sFields = sFields & ", AdmissionDate"
                        sValues = sValues & ", " & NDDateTime.DateToSQL(DbDate(admissiondate), ado.IsSQLProvider)
                    End If
                    If admissiontime <> "" Then
                        sFields = sFields & ", AdmissionTime"
                        sValues = sValues & ", " & NDDateTime.TimeToSQL(DbTime(admissiontime), ado.IsSQLProvider)
                    End If
                    If lastname <> "" Then
                        sFields = sFields & ", LastName"
                        sValues = sValues & ", " & SQLStr(lastname)
                    End If
                    If firstname <> "" Then
                        sFields = sFields & ", FirstName"
                        sValues = sValues & ", " & SQLStr(firstname)
                    End If
                    If middlename <> "" Then
                        sFields = sFields & ", MiddleName"
                        sValues = sValues & ", " & SQLStr(middlename)
                    End If
                    ' Sex is never empty at this point, so it is always inserted as the single
                    ' letter received, or "U" when it was blank.
                    If sex <> "" Then
                        sFields = sFields & ", Sex"
                        sValues = sValues & ", " & SQLStr(sex)
                    End If
                    If multiplebirth <> "" Then
                        sFields = sFields & ", MultipleBirth"
                        sValues = sValues & ", " & SQLStr(multiplebirth)
                    End If
                    If birthorder <> "" Then
                        sFields = sFields & ", BirthOrder"
                        sValues = sValues & ", " & SQLStr(birthorder)
                    End If
                    'Mothers stuff here
                    If mothermrn <> "" Then
                        ' Mother values are non-empty only when the relationship was a mother
                        ' code, because every other relationship cleared them during validation.
                        sFields = sFields & ", MotherMRN"
                        sValues = sValues & ", " & SQLStr(mothermrn)
                    End If
                    If motherhospitalid <> "" Then
                        sFields = sFields & ", MotherHospitalID"
                        sValues = sValues & ", " & SQLStr(motherhospitalid)
                    End If
                    If motherlastname <> "" Then
                        sFields = sFields & ", MotherLastName"
                        sValues = sValues & ", " & SQLStr(motherlastname)
                    End If
                    If motherfirstname <> "" Then
                        sFields = sFields & ", MotherFirstName"
                        sValues = sValues & ", " & SQLStr(motherfirstname)
                    End If
                    If mothermiddlename <> "" Then
                        sFields = sFields & ", MotherMiddleName"
                        sValues = sValues & ", " & SQLStr(mothermiddlename)
                    End If
                    If motherbirthdate <> "" Then
                        sFields = sFields & ", MotherBirthDate"
                        sValues = sValues & ", " & NDDateTime.DateToSQL(DbDate(motherbirthdate), ado.IsSQLProvider)
                    End If
                    If motherssn <> "" Then
                        sFields = sFields & ", MotherSSN"
                        sValues = sValues & ", " & SQLStr(motherssn)
                    End If
                    If motheraddress <> "" Then
                        sFields = sFields & ", MotherAddress"
                        sValues = sValues & ", " & SQLStr(motheraddress)
                    End If
                    If motheraddress2 <> "" Then
                        sFields = sFields & ", MotherAddress2"
                        sValues = sValues & ", " & SQLStr(motheraddress2)
                    End If
                    If mothercity <> "" Then
                        sFields = sFields & ", MotherCity"
                        sValues = sValues & ", " & SQLStr(mothercity)
                    End If
                    If motherphone <> "" Then
                        sFields = sFields & ", MotherPhone"
                        sValues = sValues & ", " & SQLStr(motherphone)
                    End If
                    If motherstate <> "" Then
                        sFields = sFields & ", MotherState"
                        sValues = sValues & ", " & SQLStr(motherstate)
                    End If
                    If motherzip <> "" Then
                        sFields = sFields & ", MotherZip"
                        sValues = sValues & ", " & SQLStr(motherzip)
                    End If
                    If mothercountry <> "" Then
                        sFields = sFields & ", MotherCountry"
                        sValues = sValues & ", " & SQLStr(mothercountry)
                    End If
                    ' The value separator here lacks the trailing space used above; the column and
                    ' value lists still line up because both sides are appended together.
                    If messagecontrolId <> "" Then
                        sFields = sFields & ", MessageControlID"
                        sValues = sValues & "," & SQLStr(messagecontrolId)
                    End If
                    If bandnumber <> "" Then
                        sFields = sFields & ", BandNumber"
                        sValues = sValues & "," & SQLStr(bandnumber)
                    End If

                    If assignedlocation <> "" Then
                        sFields = sFields & ", AssignedLocation"
                        sValues = sValues & "," & SQLStr(assignedlocation)
                    End If
                    If assignedlocation1 <> "" Then
                        sFields = sFields & ", AssignedLocation1"
                        sValues = sValues & "," & SQLStr(assignedlocation1)
                    End If
                    If assignedlocation2 <> "" Then
                        sFields = sFields & ", AssignedLocation2"
                        sValues = sValues & "," & SQLStr(assignedlocation2)
                    End If
                    If assignedroom <> "" Then
                        sFields = sFields & ", AssignedRoom"
                        sValues = sValues & "," & SQLStr(assignedroom)
                    End If
                    If priorlocation <> "" Then
                        sFields = sFields & ", PriorLocation"
                        sValues = sValues & "," & SQLStr(priorlocation)
                    End If
                    If priorroom <> "" Then
                        sFields = sFields & ", PriorRoom"
                        sValues = sValues & "," & SQLStr(priorroom)
                    End If

                    'add reviewed to complete sql insert to PassedOnADT command after successful add to ADTData table
                    reviewed = 1
                    ' Reviewed is always the last column, so an INSERT from a message carrying
                    ' only trigger, MRN and sex ends up as INSERT INTO ADTData ([Trigger] ,
                    ' MedRecID, Sex, Reviewed) VALUES (...) with four matching values.
                    sFields = sFields & ", Reviewed"
                    sValues = sValues & ", '" & reviewed & "'"

                    ' Both lists are closed only after every optional field has been considered,
                    ' so no field may be appended after this point.
                    sFields = sFields & ")"
                    sValues = sValues & ")"

                    sSQL = sFields & " " & sValues

                    ' ADTWriteToDatabase reports two kinds of failure: a False result with
                    ' errorMessage filled, or a True result with bGotError set. Both give the same
                    ' generic traFail status text, and only a clean write records traSuccess.
                    Dim bGotError As Boolean
                    Dim errorMessage As String = ""
                    If Not ADTWriteToDatabase(sSQL, errorMessage, bGotError) Then
                        WriteCriticalLogEntry(errorMessage & vbCrLf & "Writing HL7 To Log:" & vbCrLf & message.MessageText)
                        ado.WriteMessageToDB(message, TransactionStatusEnum.traFail, "An unexpected error occurred while attempting to transfer the message to the database. Review the Interface Manager for more details.")
                        Return False
                    Else
                        If Not bGotError Then
                            ado.WriteMessageToDB(message, TransactionStatusEnum.traSuccess, "")
                        Else
                            ' This failure is logged with the raw message, but the method then
                            ' falls through to the final Return True rather than returning False.
                            MessageString = "ERROR MESSAGE: 2" & vbCrLf & DatabaseAccessError("Could not write to the ADTData table.") & vbCrLf & "Writing HL7 To Log:" & vbCrLf & message.MessageText
                            WriteCriticalLogEntry(MessageString)
                            ado.WriteMessageToDB(message, TransactionStatusEnum.traFail, "An unexpected error occurred while attempting to transfer the message to the database. Review the Interface Manager for more details.")
                        End If
                    End If
                Else
                    ' A matched A08 is recorded as traIgnore rather than as a failure, with
                    ' ClientName in the status text.
                    MessageString = "This A08 would not modify any data in " & ClientName & ", so it will be ignored"
                    ado.WriteMessageToDB(message, TransactionStatusEnum.traIgnore, MessageString)
                End If
            Else
                ' The message is logged at level 4 and no status row is written for it.
                WriteMessageLogEntry("The ADT Interface is currently disabled. Any ADT messages that should have been processed are being ignored.", 4)
            End If
            ' Reached by the disabled, inserted, ignored and write-error-flag paths; every other
            ' outcome returns False earlier.
            Return True
        Catch ex As ThreadAbortException
            Return False
        Catch ex As Exception
            ' The full exception text and raw message go only to the critical log with the thread
            ' name, while the status row carries a generic text that points to the Interface
            ' Manager.
            MessageString = "An unexpected error occurred while processing an admission transmission.  The error was: " & ex.ToString & vbCrLf & "Writing HL7 To Log:" & vbCrLf & message.MessageText
            _logging.WriteCriticalLogEntry(Thread.CurrentThread.Name & ": " & MessageString)
            ado.WriteMessageToDB(message, TransactionStatusEnum.traFail, "An unexpected error occurred while processing an admission transmission. Review the Interface Manager for more details.")
            Return False
        End Try
    End Function


#End Region


End Class

End Namespace
