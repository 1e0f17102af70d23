Imports System.Text

Namespace cdaModule.CDASections
    ''' <summary>
    ''' Builds the immunizations section, coding each vaccine as a medication activity with
    ''' immunization template IDs.
    ''' </summary>
    Public Class Immunizations
        Implements ICDASection 'Tells the compiler that this implements the Interface

        Private _immunizationCollection As isoCollection(Of CDAImmunization)
        Public Property ImmunizationCollection() As isoCollection(Of CDAImmunization)
            Get
                Return _immunizationCollection
            End Get
            Set(value As isoCollection(Of CDAImmunization))
                Me._immunizationCollection = value
            End Set
        End Property

        Public Sub New()
            ImmunizationCollection = New isoCollection(Of CDAImmunization)
        End Sub

        ''' <summary>
        ''' An empty collection adds no section at all and skips Validate, so the "No immunizations
        ''' entered." row never reaches the document from here. This section has no SetNoneKnown.
        ''' </summary>
        Public Sub BuildSectionAndAddToDocument(ByVal doc As CDADocument) Implements ICDASection.BuildSectionAndAddToDocument

            'Create the Component and Section Objects
            If ImmunizationCollection.Count = 0 Then Exit Sub
            Dim thisComponent As New componentAct
            'HeaderComment is an Garvefen addition for comments that should appear immediate before the "component" to which the record applies.
            thisComponent.HeaderComment = "Immunization Section"
            Dim thisSection As sectionAct = thisComponent.Section

            'Identify the template
            thisSection.AddTemplateId("2.16.840.1.113883.10.20.1.6") ' C32
            thisSection.AddTemplateId("1.3.6.1.4.1.19376.1.5.3.1.3.23") ' CCD
            thisSection.Code.SetCodeValues("11369-6", "2.16.840.1.113883.6.1", "LOINC", "", "", "")
            thisSection.Title = "Immunizations"  'Text description of this section

            'Set the Section narrative Text; 
            thisSection.Text = GenerateDerivedText()

            'Next particularly to CCD, for each immunization create a medication activity.
            For Each immunization In ImmunizationCollection

                'Set the narrative text and create the entry wrapper
                Dim thisEntry As Entry = New Entry()
                thisEntry.TypeCode = "DRIV"
                thisSection.Entries.Add(thisEntry)

                'Imms in C32 follow medications, including the consumable for the vaccine.
                Dim thisImmAct As New TemplateManager.MedicationActivity(immunization)
                ' Here the consumable is set before the template IDs, the reverse of the
                ' medications section. Both happen before Generate.
                thisImmAct.SetConsumable(doc, immunization)
                'Identify the CCD if relevant
                thisImmAct.AddTemplateId("2.16.840.1.113883.3.88.11.83.13") 'C32
                thisImmAct.AddTemplateId("1.3.6.1.4.1.19376.1.5.3.1.4.12") 'CCD Imunization

                'Add the created medication wrapper class
                thisEntry.ClinicalStatement = thisImmAct.Generate(doc)
            Next

            'QA and validation
            Validate(doc)

            'Add the section to the doc
            doc.BodyComponents.Add(thisComponent)
        End Sub

        ''' <summary>
        ''' Auto generates a simple HTML table for the narrative portion of the CDA from the attached immunization array.  Intended to
        ''' replace manual generation of the narrative text
        ''' </summary>
        Public Function GenerateDerivedText() As String Implements ICDASection.GenerateDerivedText
            Dim sb As New StringBuilder
            sb.AppendLine("<table border='1' width='100%'>")
            sb.AppendLine("   <thead>")
            sb.AppendLine("        <tr><th>Vaccine</th><th>Date</th><th>Status</th></tr>")
            sb.AppendLine("   </thead>")
            sb.AppendLine("   <tbody>")
            If ImmunizationCollection.Count = 0 Then sb.AppendLine("<tr><td colspan='3'>No immunizations entered.</td></tr>")
            For Each CDAImmunization In ImmunizationCollection
                'Set an automatic reference ID to the immunization index number
                CDAImmunization.TextReferenceID = "imm-" & ImmunizationCollection.IndexOf(CDAImmunization)
                'Create the new row, escape the content, and build the table
                With sb
                    ' The status column is always "complete". The ID is "imm-" plus the item's
                    ' first IndexOf position, e.g. "imm-1", so it needs no encoding.
                    .AppendLine("<tr ID='" & CDAImmunization.TextReferenceID & "'><td>" & CDAImmunization.ImmunizationDescription.ToXMLEncodedString & "</td>" &
                        "<td>" & CDAImmunization.ImmunizationDate.ToString & "</td>" &
                        "<td>complete</td></tr>")
                End With
            Next
            sb.AppendLine("   </tbody>")
            sb.AppendLine("</table>")
            Return sb.ToString
        End Function

        Public Function Validate(ByVal doc As CDADocument) As Boolean Implements ICDASection.Validate
            ' Never records a message, since an empty list is handled by skipping the section.
            Return True
        End Function
    End Class

End Namespace
