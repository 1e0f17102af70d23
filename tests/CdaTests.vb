Imports System.Xml
Imports Garvefen.cdaModule
Imports Garvefen.cdaModule.CDASections

Public Class CdaTests
    <Fact>
    Public Sub InfantDocumentHoldsItsProblemSection()
        Dim doc = InfantDocument()

        Dim problems As New Problems
        Dim rds As New CDAProblemObs With {.ProblemID = "P1", .ProblemCode = "46775006", .ProblemCodeSystem = "2.16.840.1.113883.6.96", .ProblemDescription = "Respiratory distress syndrome"}
        rds.StartTime.DateValue = New Date(2026, 12, 1)
        problems.ProblemCollection.Add(rds)
        problems.BuildSectionAndAddToDocument(doc)
        doc.GenerateDocument()

        Dim xml As New XmlDocument
        ' The generated XML is reloaded into its own document, and the prefix h is bound to
        ' urn:hl7-org:v3, because XPath cannot match elements in a default namespace without a
        ' prefix.
        xml.LoadXml(doc.xmlDoc.OuterXml)
        Dim ns As New XmlNamespaceManager(xml.NameTable)
        ns.AddNamespace("h", "urn:hl7-org:v3")
        Assert.Equal("Smith", xml.SelectSingleNode("/h:ClinicalDocument/h:recordTarget/h:patientRole/h:patient/h:name/h:family", ns).InnerText)
        ' The section is found by its code attribute, not by its position among the body's
        ' components.
        Dim section = xml.SelectSingleNode("//h:structuredBody/h:component/h:section[h:code/@code='11450-4']", ns)
        Assert.Equal("Problems", section.SelectSingleNode("h:title", ns).InnerText)
        Assert.Contains("Respiratory distress syndrome", section.SelectSingleNode("h:text", ns).InnerXml)
        ' The problem code is expected as the value code of an observation somewhere inside the
        ' section's entry.
        Assert.Equal("46775006", section.SelectSingleNode("h:entry//h:observation/h:value/@code", ns).Value)
    End Sub

    ''' <summary>
    ''' Builds the header that both tests share: the document id and type, creation time,
    ''' confidentiality, patient, author and custodian. Each test then adds its own section to it.
    ''' </summary>
    Private Shared Function InfantDocument() As CDADocument
        Dim doc As New CDADocument
        doc.SetDocumentID("NNM-1", "2.16.840.1.113883.19.5")
        doc.SetDocumentType("34133-9", "Summarization of Episode Note")
        doc.DocumentCreationTime = New Date(2026, 12, 14, 9, 30, 0)
        doc.DocumentConfidentialityCode = "N"
        doc.AddPatientAsRecordTarget("MRN-0042", "2.16.840.1.113883.19.5", "Baby Girl", "Smith", New Date(2026, 12, 1), "08:15", CDAEnumerations.AdministrativeGenderCode.female)
        doc.AddDocumentAuthor("77", "2.16.840.1.113883.19.5", "Ann", "Careful", "MD", "1 Main St", "", "Provo", "UT", "84601", "555-0100")
        doc.SetDocumentCustodian("1", "2.16.840.1.113883.19.5", "County NICU", "1 Main St", "", "Provo", "UT", "84601", "555-0100")
        Return doc
    End Function

    <Fact>
    Public Sub ResultsSectionKeepsABatteryWithoutObservations()
        Dim doc = InfantDocument()
        Dim results As New Results
        ' This battery has no observations, yet the Results section is still expected to be
        ' written for it.
        results.BatteryCollection.Add(New CDABattery)
        results.BuildSectionAndAddToDocument(doc)
        Assert.True(doc.GenerateDocument()) ' a complete document reports success

        Dim xml As New XmlDocument
        xml.LoadXml(doc.xmlDoc.OuterXml)
        Dim ns As New XmlNamespaceManager(xml.NameTable)
        ns.AddNamespace("h", "urn:hl7-org:v3")
        Dim section = xml.SelectSingleNode("//h:structuredBody/h:component/h:section[h:code/@code='30954-2']", ns)
        Assert.Equal("Results", section.SelectSingleNode("h:title", ns).InnerText)
    End Sub
End Class
