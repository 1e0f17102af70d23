Imports System.Text

Namespace cdaModule.CDASections
    ''' <summary>
    ''' Builds the medications section. Each item in MedicationCollection gets one narrative row and
    ''' one medication activity.
    ''' </summary>
    Public Class Medications
        Implements ICDASection 'Tells the compiler that this implements the Interface

        Private _medicationCollection As isoCollection(Of CDAMedication)
        Public Property MedicationCollection() As isoCollection(Of CDAMedication)
            Get
                Return _medicationCollection
            End Get
            Set(value As isoCollection(Of CDAMedication))
                Me._medicationCollection = value
            End Set
        End Property

        Public Sub New()
            MedicationCollection = New isoCollection(Of CDAMedication)
        End Sub

        'Give users the ability to indicate that there are no known medications
        Public Sub SetNoneKnown()
            ' Appends a placeholder rather than replacing the list. Unlike the other placeholders,
            ' it sets no start date.
            Dim noneKnown As New CDAMedication
            With noneKnown
                .MedicationID = Guid.NewGuid.ToString
                .MedicationCode = "182849000"
                .MedicationCodeSystem = "2.16.840.1.113883.6.96"
                .MedicationDescription = "No drug therapy prescribed"
            End With

            MedicationCollection.Add(noneKnown)
        End Sub


        ''' <summary>
        ''' The narrative is generated first, so each medication's TextReferenceID is set before its
        ''' activity is built.
        ''' </summary>
        Public Sub BuildSectionAndAddToDocument(ByVal doc As CDADocument) Implements ICDASection.BuildSectionAndAddToDocument
            ' Forces us to handle the possibility of medication unknowns at this document level rather than deeper in the object


            'Create the Component and Section Objects
            Dim thisComponent As New componentAct
            'HeaderComment is an Garvefen addition for comments that should appear immediate before the "component" to which the record applies.
            thisComponent.HeaderComment = "Medications Section"
            Dim thisSection As sectionAct = thisComponent.Section

            'Identify the template
            thisSection.AddTemplateId("2.16.840.1.113883.10.20.1.8")  'C32 template
            thisSection.AddTemplateId("1.3.6.1.4.1.19376.1.5.3.1.3.19")   'CCD template
            thisSection.Code.SetCodeValues("10160-0", "2.16.840.1.113883.6.1", "LOINC", "", "", "")

            thisSection.Title = "Medications"

            'Set the Section narrative Text; 
            thisSection.Text = GenerateDerivedText()

            'Next particularly to CCD, for each medication create a medication activity.
            For Each medication In MedicationCollection

                'Set the narrative text and create the entry wrapper
                Dim thisEntry As Entry = New Entry()
                thisEntry.TypeCode = "DRIV"
                thisSection.Entries.Add(thisEntry)

                Dim thisMedicationActivity As New TemplateManager.MedicationActivity(medication)
                'Same template from C32
                thisMedicationActivity.AddTemplateId("2.16.840.1.113883.3.88.11.83.8")  'CCD template - LRI C32
                thisMedicationActivity.AddTemplateId("1.3.6.1.4.1.19376.1.5.3.1.4.7") 'CCD Entry
                thisMedicationActivity.AddTemplateId("1.3.6.1.4.1.19376.1.5.3.1.4.7.1") 'CCD Entry (now required)
                ' The consumable is set after the template IDs and before Generate builds the
                ' activity.
                thisMedicationActivity.SetConsumable(doc, medication)

                'Add the created medication wrapper class
                thisEntry.ClinicalStatement = thisMedicationActivity.Generate(doc)
            Next

            'QA and validation
            Validate(doc)

            'Add the section to the doc
            doc.BodyComponents.Add(thisComponent)

        End Sub

        Public Function GenerateDerivedText() As String Implements ICDASection.GenerateDerivedText
            Dim sb As New StringBuilder
            sb.AppendLine("<table border='1' width='100%'>")
            sb.AppendLine("   <thead>")
            sb.AppendLine("        <tr><th>Medication</th><th>Instructions</th><th>Start Date</th><th>Status</th><th>End Date</th></tr>")
            sb.AppendLine("   </thead>")
            sb.AppendLine("   <tbody>")
            ' An empty collection yields one row spanning the five columns.
            If MedicationCollection.Count = 0 Then sb.AppendLine("<tr><td colspan='5'>No medications entered.</td></tr>")
            For Each CDAMedication In MedicationCollection
                'Set an automatic reference ID to the medication index number
                CDAMedication.TextReferenceID = "med-" & MedicationCollection.IndexOf(CDAMedication)
                'Create the new row, escape the content, and build the table
                With sb
                    ' The ID is not encoded because it is "med-" plus a number, e.g. "med-3" for
                    ' the item at index 3. The other text cells are encoded.
                    .AppendLine("<tr ID='" & CDAMedication.TextReferenceID & "'><td>" & CDAMedication.MedicationDescription.ToXMLEncodedString & "</td>" &
                        "<td>" & CDAMedication.DoseText.ToXMLEncodedString & "</td>" &
                        "<td>" & CDAMedication.StartDate.ToString & "</td>" &
                        "<td>" & CDAMedication.StatusCode.ToXMLEncodedString & "</td>" &
                        "<td>" & CDAMedication.EndDate.ToString & "</td></tr>")
                End With
            Next
            sb.AppendLine("   </tbody>")
            sb.AppendLine("</table>")
            Return sb.ToString
        End Function

        Public Function Validate(ByVal doc As CDADocument) As Boolean Implements ICDASection.Validate
            ' An empty list only records a message, and the result is always True.
            If MedicationCollection.Count = 0 Then doc.AddErrorMsg("At least one medication order is required (or an indication that there are none known)", False)
            Return True
        End Function

    End Class
End Namespace
