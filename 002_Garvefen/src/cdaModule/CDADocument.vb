Imports System.Xml
Imports System.IO

Namespace cdaModule
''' <summary>
''' Builds a CDA clinical document as an XmlDocument. Set the properties or call the Add and Set
''' methods, then call GenerateDocument and read errorMsgs. IsC83 switches on the stricter checks,
''' the fixed document type and the extra header elements.
''' </summary>
Public Class CDADocument
#Region " Properties "
    Private _xmlDoc As XmlDocument
    ' Gets the final XMLDoc
    Public ReadOnly Property xmlDoc() As XmlDocument
        Get
            ' Stays Nothing until GenerateDocument runs. Each run replaces it with a new document.
            Return _xmlDoc
        End Get
    End Property

    Private _styleSheetName As String
    ''' <summary>
    ''' The full path to a style sheet to be added to the CDA Document, if one should exist.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property StyleSheetName() As String
        Get
            Return _styleSheetName
        End Get
        Set(ByVal value As String)
            _styleSheetName = value
        End Set
    End Property

    Private _isC83 As Boolean = False


    ''' <summary>
    ''' When True, validation adds address and phone checks and overwrites the document type and the
    ''' service event class codes. The header also gains realmCode, typeId and the templateId
    ''' elements.
    ''' </summary>
    Public Property IsC83() As Boolean
        Get
            Return _isC83
        End Get
        Set(ByVal value As Boolean)
            _isC83 = value
        End Set
    End Property

    Private _isNCR As Boolean

#Region " Header Properties "

    ' Document Creation Time
    Private _documentCreationTime As DateTime = Nothing
    ''' <summary>
    ''' Left unset, this is DateTime.MinValue. Validation reports that, but the header still writes
    ''' the value.
    ''' </summary>
    Public Property DocumentCreationTime() As DateTime
        Get
            Return _documentCreationTime
        End Get
        Set(ByVal value As DateTime)
            _documentCreationTime = value
        End Set
    End Property

    ' DocumentConfidentialityCode
    Private _documentConfidentialityCode As String = "N"
    ''' <summary>
    ''' An empty code is reported by validation, yet it is still written as the code attribute.
    ''' </summary>
    Public Property DocumentConfidentialityCode() As String
        Get
            Return _documentConfidentialityCode
        End Get
        Set(ByVal value As String)
            _documentConfidentialityCode = value
        End Set
    End Property

    ' RecordTargets -- In our world, this is always a Patient!
    Private _recordTargets As New isoCollection(Of RecordTargetParticipant)
    ''' <summary>
    ''' Validation tests only the first entry for patient data, but the header writes every entry. A
    ''' Nothing collection leaves recordTarget out of the header.
    ''' </summary>
    Public Property RecordTargets() As isoCollection(Of RecordTargetParticipant)
        Get
            Return _recordTargets
        End Get
        Set(ByVal value As isoCollection(Of RecordTargetParticipant))
            _recordTargets = value
        End Set
    End Property

    ' Authors
    Private _authors As New isoCollection(Of AuthorParticipant)
    ''' <summary>
    ''' Validation looks only at the first author. The header overwrites every author's TimeAuthored
    ''' with DocumentCreationTime.
    ''' </summary>
    Public Property Authors() As isoCollection(Of AuthorParticipant)
        Get
            Return _authors
        End Get
        Set(ByVal value As isoCollection(Of AuthorParticipant))
            _authors = value
        End Set
    End Property

    ' Custodian Participant
    Private _custodian As New CustodianParticitant()
    ''' <summary>
    ''' The header writes the custodian with no Nothing or HasData check, unlike the other
    ''' participants.
    ''' </summary>
    Public Property Custodian() As CustodianParticitant
        Get
            Return _custodian
        End Get
        Set(ByVal value As CustodianParticitant)
            _custodian = value
        End Set
    End Property

    ' Authenticators
    Private _authenticators as new isocollection(Of AuthenticatorParticipant)
    Public Property Authenticators() As isoCollection(Of AuthenticatorParticipant)
        Get
            return _authenticators
        End Get
        Set(ByVal value As isoCollection(Of AuthenticatorParticipant))
            _authenticators = value
        End Set
    End Property

    ' LegalAuthenticator
    Private _legalAuthenticator As New LegalAutheticatorParticipant()
    ''' <summary>
    ''' Holds a single participant. AddLegalAuthenticator replaces it rather than adding to it.
    ''' </summary>
    Public Property LegalAuthenticator() As LegalAutheticatorParticipant
        Get
            Return _legalAuthenticator
        End Get
        Set(ByVal value As LegalAutheticatorParticipant)
            _legalAuthenticator = value
        End Set
    End Property

    Private _documentationOf As New DocumentationOfAct()
    Public Property DocumentationOf() As DocumentationOfAct
        Get
            Return _documentationOf
        End Get
        Set(ByVal value As DocumentationOfAct)
            _documentationOf = value
        End Set
    End Property
    ' Type of Document
    Private _documentType As New CodedWithEquivalents()
    ''' <summary>
    ''' In C83 mode, validation overwrites this with a fixed code before the header is written.
    ''' </summary>
    Public Property DocumentType() As CodedWithEquivalents
        Get
            Return _documentType
        End Get
        Set(ByVal value As CodedWithEquivalents)
            _documentType = value
        End Set
    End Property

    ' Document ID
    Private _documentID As New InstanceIdentifier()
    Public Property DocumentId() As InstanceIdentifier
        Get
            Return _documentID
        End Get
        Set(ByVal value As InstanceIdentifier)
            _documentID = value
        End Set
    End Property

    Private _documentTitle As String
    Public Property DocumentTitle() As String
        Get
            Return _documentTitle
        End Get
        Set(ByVal value As String)
            _documentTitle = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Set by InitializeDocument. The header and body append to it, so InitializeDocument must run
    ''' first.
    ''' </summary>
    Private clinicalDocRoot As Xml.XmlElement
    Private structuredBodyRoot As Xml.XmlElement

    ' Body Components
    Private _bodyComponents As New isoCollection(Of componentAct)
    Public Property BodyComponents() As isoCollection(Of componentAct)
        Get
            Return _bodyComponents
        End Get
        Set(ByVal value As isoCollection(Of componentAct))
            _bodyComponents = value
        End Set
    End Property

    Private _errorMsgs() As String
    ''' <summary>
    ''' Stays Nothing until the first message. Nothing here clears it, so messages from earlier runs
    ''' remain after another GenerateDocument call.
    ''' </summary>
    Public Property errorMsgs() As String()
        Get
            Return _errorMsgs
        End Get
        Set(ByVal value As String())
            _errorMsgs = value
        End Set
    End Property
#End Region

    Public Sub New()
        ' Do Nothing!
    End Sub

    ''' <summary>
    ''' Validate the Document AND set its required elements to a default value if the minimal info is provided 
    ''' and the value is not specified in the standard input mechanism (i.e. xml file or database)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ValidateAndDefaultRequiredDocumentElements() As Boolean
        ' Returns True once every check has run, even when messages were added. Only an unexpected
        ' exception leaves it False. Problems reach the caller through errorMsgs only. Each
        ' failure is logged and checking continues, so one pass collects every message.
        Try
            ' ClinicalDocument.Id is REQUIRED
            If Not DocumentId.HasData Then
                AddErrorMsg("CDA: Document ID must be set", True)
            End If

            ' ClinicalDocument.ClinicalDocumentType is REQUIRED
            If Not DocumentType.HasData Andalso Not IsC83 Then
                AddErrorMsg("CDA: Document Type must be set", True)
            End If

            ' ClinicalDocument.CreationTime is REQUIRED
            If DocumentCreationTime = Nothing Then
                ' For a DateTime, Nothing is DateTime.MinValue, so this catches a creation time
                ' that was never set.
                AddErrorMsg("CDA: Document Creation time must be set", True)
            End If

            ' ClinicalDocument.ConfidentialityCode is REQUIRED
            If DocumentConfidentialityCode = "" Then
                ' VB treats Nothing as equal to "", so a Nothing code is caught here too.
                AddErrorMsg("CDA: Document Confidentiality Code must be set", True)
            End If

            ' ClinicalDocument.RecordTarget is REQUIRED
            If RecordTargets Is Nothing OrElse RecordTargets.Count = 0 OrElse Not RecordTargets.Item(0).HasData OrElse Not RecordTargets.Item(0).PatientRole.Patient.HasData Then
                ' Only the first record target is checked for patient data. In C83 mode the others
                ' are checked for an address only.
                AddErrorMsg("CDA: You must enter at least 1 RecordTarget (Patient)", True)
            ElseIf IsC83 Then
                For Each rt As RecordTargetParticipant In RecordTargets
                    If Not rt.PatientRole.Address.HasData Then
                        ' Messages are de-duplicated by exact text. Because the patient name is in
                        ' the text, each patient without an address gets its own message.
                        AddErrorMsg("Address is required for patients (" & rt.PatientRole.Patient.Name.ToString & ")", False)
                    End If
                Next rt
            End If

            '*****************************************************************************************
            ' Author requirements
            '*****************************************************************************************
            'CONF-5: ClinicalDocument / author SHALL contain exactly one [1..1] author.
            'CONF-6: CDA Header Level (DocumentNamespace.CDA_HEADER ) ClinicalDocument / author / time SHALL be present and SHALL be the time of authentication.
            'CONF-7: CDA Header Level (DocumentNamespace.CDA_HEADER ) ClinicalDocument / author / assignedAuthor SHALL contain exactly one [1..1] id.
            'CONF-8: CDA Header Level (DocumentNamespace.CDA_HEADER ) ClinicalDocument / author / assignedAuthor SHALL contain at least one [1..*] addr.
            'CONF-9: CDA Header Level (DocumentNamespace.CDA_HEADER ) ClinicalDocument / author / assignedAuthor SHALL contain exactly one [1..1] telecom.
            'RULE-1: General Header Constraint (DocumentNamespace.CDA_HEADER ) The effectiveTime on author SHALL be precise to the day. At a minimum YYYYMMDD.
            'RULE-4: General Header Constraint (DocumentNamespace.GENERAL_HEADER_CONSTRAINTS ) For author, addr, telecom, assignedPerson are mandatory.

            If Authors.Count = 0 OrElse Not Authors.Item(0).HasData() OrElse Not Authors.item(0).AuthorRole.HasData() OrElse Not Authors.item(0).AuthorRole.Author.HasData Then
                ' Only Authors(0) and its nested role and person are required to have data.
                AddErrorMsg("Author name, address, and NPI number are required fields.", False)
            ElseIf IsC83() Then
                ' In C83 mode, every author must have both an address and a phone number.
                For Each a As AuthorParticipant In Authors ' Should be only one author per doc
                    If not a.AuthorRole.address.HasData OrElse not a.AuthorRole.PhoneNumber.HasData Then
                        AddErrorMsg("Address and Phone Number are required for authors (" & a.AuthorRole.Author.Name.ToString() & ")", False)
                    End If
                Next
            End If

            ' ClinicalDocument.Custodian is required
            If Custodian Is Nothing OrElse not Custodian.HasData() OrElse Not Custodian.AssignedCustodianRole.HasData() OrElse not Custodian.AssignedCustodianRole.Custodian.HasData  Then
                ' The role and the organisation must both have data before address and phone are
                ' checked.
                AddErrorMsg("CDA: Document Custodian must be set", True)
            ElseIf not Custodian.AssignedCustodianRole.Custodian.address.HasData OrElse not Custodian.AssignedCustodianRole.Custodian.PhoneNumber.HasData Then
                ' Unlike the other participants, the custodian's address and phone check runs in
                ' every mode, not just C83.
                AddErrorMsg("Organization address and phone number are required fields.", False)
            End If

            '*********************************************
            '* Legal Authenticator
            '*********************************************
            'CONF-48: The ClinicalDocument / legalAuthenticator element SHOULD be present. If present the legalAuthenticator element SHALL conform to section 2.1.8 of CDA Rel. 2.
            'RULE: General Header Constraint (DocumentNamespace.CCD_HEADER) ClinicalDocument / legalAuthenticator / time SHOULD be present.

            If LegalAuthenticator Is Nothing OrElse Not LegalAuthenticator.HasData() OrElse Not LegalAuthenticator.AssignedEntityRole.HasData() OrElse Not LegalAuthenticator.AssignedEntityRole.AssignedEntityPerson.HasData() Then
                ' A missing legal authenticator is only reported. The header then leaves the
                ' element out.
                AddErrorMsg("Attending of record name, address, and NPI number are required fields.", False)
            ElseIf IsC83() Then
                If Not LegalAuthenticator.AssignedEntityRole.address.HasData() OrElse Not LegalAuthenticator.AssignedEntityRole.PhoneNumber.HasData Then
                    AddErrorMsg("Address and Phone Number are required for authenticators (" & LegalAuthenticator.AssignedEntityRole.AssignedEntityPerson.Name.ToString() & ")", False)
                End If
            End If

            ' This block also sets values, not just checks. It has to run before
            ' GenerateDocumentHeader, which serialises DocumentType and DocumentationOf.
            If IsC83 Then
                ' CONF-1: CCD SHALL conform to the CDA Header as specified in section 2.1 of CDA Rel. 2.
                ' CONF-2: CCD SHALL identify itself with a ClinicalDocument / typeId with @extension="POCD_HD000040", @root="2.16.840.1.113883.1.3", where the root attribute identifies the document as a CDA document and the extension identifies the specific CCD specified in Table 3-1 CCD Document Template Constants.

                ' CCD Type (loinc code overrides doctype)
                With DocumentType
                    ' Replaces any code given through SetDocumentType.
                    .Code = "34133-9"
                    .CodeSystem = "2.16.840.1.113883.6.1"
                    .CodeSystemName = "LOINC"
                    .DisplayName = "Summarization of episode note"

                    '*****************************************************************************************
                    ' DocumentationOf / ServiceEvent
                    '*****************************************************************************************

                    'CONF-4: The ClinicalDocument / documentationOf / serviceEvent SHALL contain SHALL contain exactly one [1..1] serviceEvent / effectiveTime / low and exactly one [1..1] serviveEvent / effectiveTime / high.
                    'RULE-12: General Header Constraint (DocumentNamespace.CCD_HEADER ) ClinicalDocument / documentationOf / serviceEvent.effectiveTime / low SHALL be present and represents a start date.
                    'RULE-13: General Header Constraint (DocumentNamespace.CCD_HEADER ) ClinicalDocument / documentationOf / serviceEvent.effectiveTime / high SHALL be present and represents an end date.
                    'RULE-21: General Header Constraint (DocumentNamespace.GENERAL_HEADER_CONSTRAINTS ) For serviceEvent, id, code, effectiveTime, performer are mandatory.
                    'CONF-3: The ClinicalDocument / documentationOf / serviceEvent SHALL adhere to the constraints specified in 2.1.12 of CDA Rel. 2.
                    If DocumentationOf Is Nothing OrElse DocumentationOf.ServiceEvents.Count = 0 OrElse Not DocumentationOf.ServiceEvents.Item(0).HasData Then
                        ' When ServiceEvents is empty, both this message and the one below are
                        ' added.
                        AddErrorMsg("CCD: CONF-2: A CCD SHALL contain exactly one ClinicalDocument / documentationOf / serviceEvent.", True)
                    End If

                    ' Leading-dot names now refer to DocumentationOf. Unqualified names such as
                    ' RecordTargets still refer to this class.
                    With DocumentationOf
                        ' Service Event(s)
                        If (.ServiceEvents.Count = 0) Then
                            AddErrorMsg("CCD Requires a documentationOf / serviceEvent", True)
                        End If

                        For Each se As ServiceEventAct In .ServiceEvents
                            With se
                                With .ClassCode
                                    ' Fills the code system and display name that AddServiceEvent
                                    ' leaves unset, for every service event.
                                    .Code = "PCPR"
                                    .CodeSystem = "2.16.840.1.113883.5.6"
                                    .DisplayName = "Care provision"
                                End With
                                ' Date.MinValue marks an unset admit or discharge time. This fires
                                ' when there is no effective time at all or when both ends are
                                ' unset.
                                If Not .EffectiveTime.HasData OrElse (.EffectiveTime.LowValue.Value.DateValue = Date.MinValue AndAlso .EffectiveTime.HighValue.Value.DateValue = Date.MinValue) Then
                                    AddErrorMsg("CCD: CONF-4: ClinicalDocument / documentationOf / serviceEvent SHALL contain exactly one serviceEvent / effectiveTime / low and exactly one serviveEvent / effectiveTime / high.", True)
                                End If

                                ' With both ends unset, the three messages are all added. With
                                ' only the end unset, for example, only the discharge message
                                ' appears.
                                If .EffectiveTime.HasData AndAlso .EffectiveTime.LowValue.Value.DateValue = Date.MinValue Then
                                    AddErrorMsg("Admit time is a required field.", True)
                                End If

                                If .EffectiveTime.HasData AndAlso .EffectiveTime.HighValue.Value.DateValue = Date.MinValue Then
                                    AddErrorMsg("Discharge time is a required field.", True)
                                End If
                            End With
                        Next
                    End With
                    ' Record Targets
                    If RecordTargets.Count = 0 OrElse Not RecordTargets.Item(0).HasData() Then
                        ' Only a missing or empty first target is caught here.
                        AddErrorMsg("CONF-11: CCD SHALL contain one to two ClinicalDocument / recordTarget.", True)
                    End If


                End With
            End If 'IsC83
            Return True
        Catch ex As Exception
            ' An exception stops the remaining checks. Messages logged before it are kept.
            AddErrorMsg("An unexpected error occurred generating the document.  The error (in cdaModule.ValidateAndDefaultRequiredDocumentElements) was: " & ex.ToString, True)
        End Try
    End Function

    ''' <summary>
    ''' Each step catches its own exceptions, so later steps still run after an earlier one fails.
    ''' Validation messages never stop the XML from being built. Callers must inspect errorMsgs to
    ''' learn whether anything went wrong.
    ''' </summary>
    Public Function GenerateDocument() As Boolean
        Try

            InitializeDocument()
            ' Must come before the header. In C83 mode it writes the document type and service
            ' event codes that the header serialises.
            ValidateAndDefaultRequiredDocumentElements()
            GenerateDocumentHeader()
            GenerateDocumentBody()
            Return True
        Catch ex As Exception
            AddErrorMsg("An unexpected error occurred generating the document.  The error (in cdaModule.GenerateDocument) was: " & ex.ToString, True)
        End Try
    End Function

    Private Sub InitializeDocument()
        Try
            ' Create the XML Document and Clinical Document Root
            _xmlDoc = New XmlDocument()

            ' Add the XML Declaration 
            Dim xmlDec As XmlDeclaration = _xmlDoc.CreateXmlDeclaration("1.0", Nothing, Nothing)
            ' A new document has no DocumentElement. InsertBefore with a Nothing reference
            ' appends, so the declaration becomes the first node.
            Dim root As XmlElement = _xmlDoc.DocumentElement
            _xmlDoc.InsertBefore(xmlDec, root)

            ' Add a style sheet if exists
            If Not StyleSheetName = "" Then
                ' Only the file name goes into href, so the stylesheet must be reachable next to
                ' the saved document. The instruction has to precede the root element, which is
                ' why it is appended before ClinicalDocument.
                Dim xslProc As XmlProcessingInstruction = _xmlDoc.CreateProcessingInstruction("xml-stylesheet", "type=""text/xsl"" href=""" & IO.Path.GetFileName(StyleSheetName) & """")
                _xmlDoc.AppendChild(xslProc)
            End If

            ' Create Doc Root (Clinical Document)
            Dim clinicalDocEle As XmlElement = _xmlDoc.CreateElement("ClinicalDocument")
            ' Add Namespaces
            clinicalDocEle.SetAttribute("xmlns", "urn:hl7-org:v3")
            clinicalDocEle.SetAttribute("xmlns:voc", "urn:hl7-org:v3/voc")
            clinicalDocEle.SetAttribute("xmlns:mif", "urn:hl7-org:v3/mif")
            clinicalDocEle.SetAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
            ' Add clinicalDocEle to the XmlDoc
            _xmlDoc.AppendChild(clinicalDocEle)
            ' Save ClinicalDocument element to a forum level variable (will be used in a bit!)
            clinicalDocRoot = clinicalDocEle
            ' Save header comment(s)
            Dim xmlComment As XmlComment = _xmlDoc.CreateComment(XMLHelpers.BuildCommentBlock("CDA Header"))
            ' The header comment is the first child of ClinicalDocument, ahead of every header
            ' element.
            clinicalDocRoot.AppendChild(xmlComment)
        Catch ex As Exception
            AddErrorMsg("An unexpected error occurred generating the document.  The error (in cdaModule.InitializeDocument) was: " & ex.ToString, True)
        End Try
    End Sub

    Private Function GenerateDocumentHeader() As Boolean
        ' Header children are appended in a fixed order: realmCode, typeId, templateIds, id, code,
        ' title, effectiveTime, confidentialityCode, languageCode, then the participants and
        ' documentationOf. The CDA header schema expects this sequence, so insert new elements at
        ' their proper place.
        Try

            ' Add REALM
            If IsC83 Then
                Dim realmElement As XmlElement = _xmlDoc.CreateElement("realmCode")
                realmElement.SetAttribute("code", "US")
                clinicalDocRoot.AppendChild(realmElement)

                ' Add typeId
                Dim typeId As XmlElement = _xmlDoc.CreateElement("typeId")
                typeId.SetAttribute("root", "2.16.840.1.113883.1.3")
                typeId.SetAttribute("extension", "POCD_HD000040")
                clinicalDocRoot.AppendChild(typeId)

                ' CONF-91: CCD SHALL adhere to the CDA templates as specified in Table 6-1 Organization of CDA Template Id and Templates.
                ' Add templateId
                Dim templateId As XmlElement = _xmlDoc.CreateElement("templateId")
                templateId.SetAttribute("root", "2.16.840.1.113883.3.88.11.32.1")
                clinicalDocRoot.AppendChild(templateId)

                Dim templateId2 As XmlElement = _xmlDoc.CreateElement("templateId")
                templateId2.SetAttribute("root", "1.3.6.1.4.1.19376.1.5.3.1.1.1")
                clinicalDocRoot.AppendChild(templateId2)

                Dim templateId3 As XmlElement = _xmlDoc.CreateElement("templateId")
                templateId3.SetAttribute("root", "2.16.840.1.113883.10.20.3")
                clinicalDocRoot.AppendChild(templateId3)


                Dim templateId4 As XmlElement = _xmlDoc.CreateElement("templateId")
                templateId4.SetAttribute("root", "2.16.840.1.113883.3.88.11.83.1")
                clinicalDocRoot.AppendChild(templateId4)
            End If
            ' This second C83 block must stay here so that its templateId sits with the others,
            ' before the document id.
            If (IsC83)
                ' Create & add another templateId
                Dim cdaTemplateId As XmlElement = _xmlDoc.CreateElement("templateId")
                cdaTemplateId.SetAttribute("root", "2.16.840.1.113883.10.20.1")
                clinicalDocRoot.AppendChild(cdaTemplateId)
                ' The comment is placed right after the templateId it labels.
                Dim xmlComment As XmlComment = _xmlDoc.CreateComment("CCD v1.0 Templates Root")
                clinicalDocRoot.AppendChild(xmlComment)
            End If
            ' Add Document ID
            clinicalDocRoot.AppendChild(DocumentId.ToXML(xmlDoc))

            ' Add Document Type Code
            clinicalDocRoot.AppendChild(DocumentType.ToXML(xmlDoc))

            ' Add Document Title
            If Not DocumentTitle = "" Then
                clinicalDocRoot.AppendChild(XMLHelpers.CreateElementWithInnerText(xmlDoc, "title", DocumentTitle, False))
            End If

            ' Add Document Creation Time
            Dim xmlEle As XmlElement = _xmlDoc.CreateElement("effectiveTime")
            ' "zzz" writes the UTC offset with a colon, and Replace removes it. For example, 5
            ' March 2014 14:30:00 at -05:00 becomes "20140305143000-0500". Values that are not UTC
            ' take the local machine offset.
            xmlEle.SetAttribute("value", DocumentCreationTime.ToString("yyyyMMddHHmmsszzz").Replace(":", ""))
            clinicalDocRoot.AppendChild(xmlEle)

            ' Add Confidentiality Code
            xmlEle = _xmlDoc.CreateElement("confidentialityCode")
            xmlEle.SetAttribute("code", DocumentConfidentialityCode)
            xmlEle.SetAttribute("codeSystem", "2.16.840.1.113883.5.25")
            clinicalDocRoot.AppendChild(xmlEle)

            ' Language Code
            xmlEle = _xmlDoc.CreateElement("languageCode")
            xmlEle.SetAttribute("code", "en-US")
            clinicalDocRoot.AppendChild(xmlEle)


            ' Add Record Targets (patients)
            If RecordTargets IsNot Nothing AndAlso RecordTargets.Count > 0 Then
                For Each rt As RecordTargetParticipant In RecordTargets
                    clinicalDocRoot.AppendChild(rt.ToXML(_xmlDoc))
                Next
            End If

            ' Add Author(s)
            If Authors IsNot Nothing AndAlso Authors.Count > 0 Then
                For Each auth As AuthorParticipant In Authors
                    ' This changes the author objects held in Authors, not just the output.
                    auth.TimeAuthored = DocumentCreationTime
                    clinicalDocRoot.AppendChild(auth.ToXML(_xmlDoc))
                Next
            End If

            ' Add Custodian
            clinicalDocRoot.AppendChild(Custodian.ToXML(_xmlDoc))


            ' Add LegalAuthenticator
            If LegalAuthenticator IsNot Nothing AndAlso LegalAuthenticator.HasData Then
                ' Written only when it has data, so the empty default created with the class is
                ' left out.
                clinicalDocRoot.AppendChild(LegalAuthenticator.ToXML(_xmlDoc))
            End If

            ' Add Authenticator(s)
            If Authenticators IsNot Nothing AndAlso Authenticators.Count > 0 Then
                For Each auth As AuthenticatorParticipant In Authenticators
                    clinicalDocRoot.AppendChild(auth.ToXML(_xmlDoc))
                Next
            End If


            ' Add DocumentationOf
            If DocumentationOf IsNot Nothing AndAlso DocumentationOf.HasData Then
                ' Left out when empty, even in C83 mode where validation reported it.
                clinicalDocRoot.AppendChild(DocumentationOf.ToXML(_xmlDoc))
            End If

            Return True
        Catch ex As Exception
            AddErrorMsg("An unexpected error occurred generating the document.  The error (in cdaModule.GenerateDocumentHeader) was: " & ex.ToString, True)
        End Try
    End Function

    Private Function GenerateDocumentBody() As Boolean
        Try
            ' Add the body header comment
            Dim xmlComment As XmlComment = _xmlDoc.CreateComment(XMLHelpers.BuildCommentBlock("CDA Body"))
            ' The body comment goes after every header element, just before the body component.
            clinicalDocRoot.AppendChild(xmlComment)

            ' Add component
            Dim componentEle As XmlElement = _xmlDoc.CreateElement("component")
            clinicalDocRoot.AppendChild(componentEle)

            ' Add component / Structured Body
            Dim structuredBodyEle As XmlElement = _xmlDoc.CreateElement("structuredBody")
            componentEle.AppendChild(structuredBodyEle)
            ' Save structured body root
            structuredBodyRoot = structuredBodyEle

            ' Components are appended in collection order, each preceded by its own comment if one
            ' is given.
            If BodyComponents IsNot Nothing AndAlso BodyComponents.Count > 0 Then
                ' Build XML for each component
                For Each xc As componentAct In BodyComponents

                    If Not String.IsNullOrEmpty(xc.HeaderComment) Then
                        ' An empty or Nothing HeaderComment adds no comment node.
                        xmlComment = _xmlDoc.CreateComment(XMLHelpers.BuildCommentBlock(xc.HeaderComment))
                        structuredBodyRoot.AppendChild(xmlComment)
                    End If
                    ' Add other xml from xc (ComponentActXML)
                    structuredBodyRoot.AppendChild(xc.ToXML(_xmlDoc))
                Next
            Else
                ' Require at least one component
                Dim bodyComponentEle As XmlElement = _xmlDoc.CreateElement("component")
                ' This placeholder component, section and text keep structuredBody from ever being
                ' empty.
                structuredBodyRoot.AppendChild(bodyComponentEle)

                Dim sectionEle As XmlElement = _xmlDoc.CreateElement("section")
                bodyComponentEle.AppendChild(sectionEle)

                Dim textEle As XmlElement = _xmlDoc.CreateElement("text")
                textEle.InnerText = "No Text Specified"
                sectionEle.AppendChild(textEle)
            End If

            Return True
        Catch ex As Exception
            AddErrorMsg("An unexpected error occurred generating the document.  The error (in cdaModule.GenerateDocumentBody) was: " & ex.ToString, True)
        End Try
    End Function

#Region " Header Methods "

    ' Adds a Patient to the REcordTargets property
    Public Sub AddPatientAsRecordTarget(ByVal id As String, ByVal idRoot As String, Optional ByVal firstName As String = "", Optional ByVal lastName As String = "", Optional ByVal birthDate As DateTime = Nothing, Optional ByVal birthTime As String = "", Optional ByVal gender As CDAEnumerations.AdministrativeGenderCode = CDAEnumerations.AdministrativeGenderCode.notSpecified, Optional ByVal addr1 As String = "", Optional ByVal addr2 As String = "", Optional ByVal addrCity As String = "", Optional ByVal addrState As String = "", Optional ByVal addrZip As String = "", Optional ByVal phone As String = "")
        ' The record target is added only after every field is set. Any exception, such as an
        ' unparseable birthTime, leaves RecordTargets unchanged and logs a message.
        Try
            ' Create the necessary elements
            Dim patRole As New PatientRole()

            With patRole
                ' Set Patient Extension
                With .Id
                    .Root = idRoot
                    .Extension = id
                End With

                ' Add Patient demographic info
                With .Patient
                    With .Name
                        .FirstName = firstName
                        .LastName = lastName
                    End With
                    ' The default birthDate, Nothing, is DateTime.MinValue and is stored as it is.
                    .BirthTime.DateValue = birthDate
                    If birthTime <> "" Then
                        ' CDate parses using the current culture and raises InvalidCastException
                        ' on text it cannot read.
                        .BirthTime.TimeValue = NDDateTime.TimeOnly(CDate(birthTime))
                    End If
                    ' notSpecified writes NullFlavor "UNK" in place of a gender code.
                    If gender <> CDAEnumerations.AdministrativeGenderCode.notSpecified Then
                        .Gender.Gender = gender
                    Else
                        .Gender.NullFlavor = "UNK"
                    End If
                End With

                ' Add Patient address
                With .Address
                    .StreetAddress1 = addr1
                    .StreetAddress2 = addr2
                    .City = addrCity
                    .State = addrState
                    .PostalCode = addrZip
                End With

                ' Add Patient phone number
                .PhoneNumber.Number = phone
            End With

            ' Create the recordTargetParticipant and add to our property
            Dim rtp As New RecordTargetParticipant()
            rtp.SetPatientRole(patRole)
            ' Appends. Repeated calls add more targets, but validation inspects only the first.
            RecordTargets.Add(rtp)

        Catch ex As Exception
            AddErrorMsg("An unexpected error occurred generating the document.  The error (in cdaModule.AddPatientAsRecordTarget) was: " & ex.ToString, True)
        End Try
    End Sub

    ' Adds an author
    Public Sub AddDocumentAuthor(ByVal id As String, ByVal idRoot As String, Optional ByVal firstName As String = "", Optional ByVal lastName As String = "", Optional ByVal suffix As String = "", Optional ByVal addr1 As String = "", Optional ByVal addr2 As String = "", Optional ByVal addrCity As String = "", Optional ByVal addrState As String = "", Optional ByVal addrZip As String = "", Optional ByVal phone As String = "")
        ' The author is added only after every field is set. An exception leaves Authors unchanged
        ' and logs a message.
        Try
            ' Create the necessary elements
            Dim auth As New AuthorRole()

            With auth
                ' Set ID Extension
                With .Id
                    .Root = idRoot
                    .Extension = id
                End With

                ' Set name
                With .Author.Name
                    .FirstName = firstName
                    .LastName = lastName
                    .Suffix = suffix
                End With

                ' Add address
                With .Address
                    .StreetAddress1 = addr1
                    .StreetAddress2 = addr2
                    .City = addrCity
                    .State = addrState
                    .PostalCode = addrZip
                End With

                ' Add Phone Number to Cust Role
                .PhoneNumber.Number = phone
            End With

            ' Create the authorParticipant and add to our property
            Dim ap As New AuthorParticipant()
            ap.SetAuthorRole(auth)

            ' Appends. Repeated calls add further authors, and validation inspects only the first.
            Authors.Add(ap)

        Catch ex As Exception
            AddErrorMsg("An unexpected error occurred generating the document.  The error (in cdaModule.AddDocumentAuthor) was: " & ex.ToString, True)
        End Try
    End Sub

    ' Sets the Custodian
    Public Sub SetDocumentCustodian(ByVal id As String, ByVal idRoot As String, Optional ByVal name As String = "", Optional ByVal addr1 As String = "", Optional ByVal addr2 As String = "", Optional ByVal addrCity As String = "", Optional ByVal addrState As String = "", Optional ByVal addrZip As String = "", Optional ByVal phone As String = "")
        ' Replaces the role on the existing Custodian object, so earlier custodian data is lost.
        ' If Custodian is Nothing, the exception is logged.
        Try
            ' Create the necessary elements
            Dim custRole As New CustodianRole()

            With custRole
                ' Set Custodian Extension
                With .Custodian
                    With .Id
                        .Root = idRoot
                        .Extension = id
                    End With

                    .Name.Name = name
                    ' Add Custodian address
                    With .Address
                        .StreetAddress1 = addr1
                        .StreetAddress2 = addr2
                        .City = addrCity
                        .State = addrState
                        .PostalCode = addrZip
                    End With

                    ' Add Custodian phone number
                    .PhoneNumber.Number = phone
                End With

            End With

            ' Set CI Participant
            Custodian.AssignedCustodianRole = custRole
        Catch ex As Exception
            AddErrorMsg("An unexpected error occurred generating the document.  The error (in cdaModule.SetDocumentCustodian) was: " & ex.ToString, True)
        End Try
    End Sub

    ' Adds an Authenticator
    Public Sub AddAuthenticatingPerson(ByVal id As String, ByVal idRoot As String, ByVal firstName As String, ByVal lastName As String, ByVal authenticatedTime As DateTime, Optional ByVal addr1 As String = "", Optional ByVal addr2 As String = "", Optional ByVal addrCity As String = "", Optional ByVal addrState As String = "", Optional ByVal addrZip As String = "", Optional ByVal phone As String = "")
        ' Appends one authenticator and keeps its own authenticatedTime. On failure,
        ' Authenticators is left unchanged.
        Try
            ' Create the necessary elements
            Dim authRole As New AssignedEntityRole()

            With authRole
                ' Set ID
                With .Id
                    .Extension = id
                    .Root = idRoot
                End With

                '  Add perso's name
                With .AssignedEntityPerson.Name
                    .FirstName = firstName
                    .LastName = lastName
                End With

                ' Add address
                With .Address
                    .StreetAddress1 = addr1
                    .StreetAddress2 = addr2
                    .City = addrCity
                    .State = addrState
                    .PostalCode = addrZip
                End With

                ' Add Phone Number to Cust Role
                .PhoneNumber.Number = phone
            End With

            ' Create the authenticatorParticipant and add to our property
            Dim ap As New AuthenticatorParticipant()
            ap.SetAuthenticatorRole(authRole)
            ap.TimeAuthenticated = authenticatedTime

            Authenticators.Add(ap)

        Catch ex As Exception
            AddErrorMsg("An unexpected error occurred generating the document.  The error (in cdaModule.AddAuthenticatingPerson) was: " & ex.ToString, True)
        End Try
    End Sub

    ' Adds an AddLegalAuthenticator
    Public Sub AddLegalAuthenticator(ByVal id As String, ByVal idRoot As String, ByVal firstName As String, ByVal lastName As String, ByVal authenticatedTime As DateTime, Optional ByVal addr1 As String = "", Optional ByVal addr2 As String = "", Optional ByVal addrCity As String = "", Optional ByVal addrState As String = "", Optional ByVal addrZip As String = "", Optional ByVal phone As String = "")
        ' Replaces any earlier legal authenticator. On failure, the previous value is kept.
        Try
            ' Create the necessary elements
            Dim authRole As New AssignedEntityRole()

            With authRole
                ' Set ID
                With .Id
                    .Extension = id
                    .Root = idRoot
                End With

                With .AssignedEntityPerson.Name
                    .FirstName = firstName
                    .LastName = lastName
                End With

                ' Add address
                With .Address
                    .StreetAddress1 = addr1
                    .StreetAddress2 = addr2
                    .City = addrCity
                    .State = addrState
                    .PostalCode = addrZip
                End With

                ' Add Phone Number to Cust Role
                .PhoneNumber.Number = phone
            End With

            ' Create the authenticatorParticipant and add to our property
            Dim ap As New LegalAutheticatorParticipant()
            ap.SetAuthenticatorRole(authRole)
            ap.TimeAuthenticated = authenticatedTime

            LegalAuthenticator = ap

        Catch ex As Exception
            AddErrorMsg("An unexpected error occurred generating the document.  The error (in cdaModule.AddLegalAuthenticator) was: " & ex.ToString, True)
        End Try
    End Sub

    ' AddServiceEvent
    Public Sub AddServiceEvent(ByVal id As String, ByVal idRoot As String, ByVal firstName As String, ByVal lastName As String, ByVal serviceStartDate As DateTime, ByVal serviceStartTime As String, ByVal serviceEndDate As DateTime, ByVal serviceEndTime As String, Optional ByVal providerAddr1 As String = "", Optional ByVal providerAddr2 As String = "", Optional ByVal providerAddrCity As String = "", Optional ByVal providerAddrState As String = "", Optional ByVal providerAddrZip As String = "", Optional ByVal providerPhone As String = "")
        ' The same start and end values fill both the event's effective time and the performer's
        ' time, and each time string is parsed on every use. A failed parse leaves ServiceEvents
        ' unchanged.
        Try
            ' Assign Values
            Dim se As New ServiceEventAct
            With se
                With .ClassCode
                    ' Only the code is set here. In C83 mode, validation fills the code system and
                    ' display name.
                    .Code = "PCPR"
                End With

                ' Set the time of the service event - low value
                With .EffectiveTime.LowValue
                    .Value.DateValue = serviceStartDate
                    ' An empty time string leaves only the date set.
                    If serviceStartTime <> "" Then
                        .Value.TimeValue = NDDateTime.TimeOnly(CDate(serviceStartTime))
                    End If
                End With

                ' Set the time of the service event - high value
                With .EffectiveTime.HighValue
                    .Value.DateValue = serviceEndDate
                    If serviceEndTime <> "" Then
                        .Value.TimeValue = NDDateTime.TimeOnly(CDate(serviceEndTime))
                    End If
                End With

                ' Add Performer
                With .Performer
                    .TypeCode = CDAEnumerations.PerformerTypeCode.performer
                    ' Add time of service stats
                    With .Time
                        ' Set the time of the service event - low value
                        With .LowValue
                            .Value.DateValue = serviceStartDate
                            If serviceStartTime <> "" Then
                                .Value.TimeValue = NDDateTime.TimeOnly(CDate(serviceStartTime))
                            End If
                        End With

                        ' Set the time of the service event - high value
                        With .HighValue
                            .Value.DateValue = serviceEndDate
                            If serviceEndTime <> "" Then
                                .Value.TimeValue = NDDateTime.TimeOnly(CDate(serviceEndTime))
                            End If
                        End With
                    End With

                    ' Add provider
                    With .AssignedEntity
                        .ClassCode = "ASSIGNED"

                        ' Add ID
                        With .Id
                            .Root = idRoot
                            .Extension = id
                        End With

                        ' Add provider name
                        With .AssignedEntityPerson
                            .Name.FirstName = firstName
                            .Name.LastName = lastName
                        End With

                        ' Add address
                        With .Address
                            .StreetAddress1 = providerAddr1
                            .StreetAddress2 = providerAddr2
                            .City = providerAddrCity
                            .State = providerAddrState
                            .PostalCode = providerAddrZip
                        End With

                        ' Add Phone Number to Cust Role
                        .PhoneNumber.Number = providerPhone
                    End With
                End With

            End With

            ' Appends, so several service events can be added. C83 validation checks each one for
            ' admit and discharge times.
            DocumentationOf.ServiceEvents.Add(se)
        Catch ex As Exception
            AddErrorMsg("An unexpected error occurred generating the document.  The error (in cdaModule.AddServiceEvent) was: " & ex.ToString, True)
        End Try
    End Sub

    ' Sets the Document Type
    Public Sub SetDocumentType(ByVal code As String)
        ' Passes an empty display name and falls through to the LOINC default below.
        SetDocumentType(code, "")
    End Sub

    Public Sub SetDocumentType(ByVal code As String, ByVal displayName As String)
        ' Supplies the code system and name that the code defaults to.
        SetDocumentType(code, "2.16.840.1.113883.6.1", "LOINC", displayName)
    End Sub

    Public Sub SetDocumentType(ByVal code As String, ByVal codeSystem As String, ByVal codeSystemName As String, ByVal displayName As String)
        ' In C83 mode, validation overwrites all four values.
        With DocumentType
            .Code = code
            .CodeSystem = codeSystem
            .CodeSystemName = codeSystemName
            .DisplayName = displayName
        End With
    End Sub

    ' Sets the Document ID
    Public Sub SetDocumentID(ByVal id As String, ByVal idRoot As String)
        ' Validation reports an error unless this ID has data.
        With DocumentId
            .Extension = id
            .Root = idRoot
        End With
    End Sub
#End Region

    ''' <summary>
    ''' Adds a message unless identical text is already stored, growing the array by one element
    ''' each time.
    ''' </summary>
    Public Sub AddErrorMsg(ByVal errorMsg As String, ByVal programmerOnly As Boolean)
        If errorMsgs Is Nothing Then
            ' The first message creates a one-element array.
            ReDim errorMsgs(0)
        Else
            ' IndexOf compares with Equals, so only an exact, case-sensitive match counts as a
            ' duplicate.
            If Array.IndexOf(errorMsgs, errorMsg) >= 0 Then Exit Sub
            ' The upper bound is set to the old Length. Two messages give a new length of 3, and
            ' the new message goes into index 2.
            ReDim Preserve errorMsgs(errorMsgs.Length)
        End If
        errorMsgs(errorMsgs.Length - 1) = errorMsg
    End Sub

End Class
End Namespace
