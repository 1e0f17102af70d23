Imports System.Text

Namespace cdaModule.CDASections
    ''' <summary>
    ''' Builds the allergies and alerts section. Each item in AllergyCollection gets one narrative
    ''' row and one problem act wrapping an alert observation.
    ''' </summary>
    Public Class Alerts
        Implements ICDASection 'Tells the compiler that this implements the Interface

        Private _allergyCollection As isoCollection(Of CDAAllergy)
        Public Property AllergyCollection() As isoCollection(Of CDAAllergy)
            Get
                Return _allergyCollection
            End Get
            Set(value As isoCollection(Of CDAAllergy))
                Me._allergyCollection = value
            End Set
        End Property

        Public Sub New()
            AllergyCollection = New isoCollection(Of CDAAllergy)
        End Sub

        'Give users the ability to indicate that there are no known allergies
        Public Sub SetNoneKnown()
            ' Appends a placeholder rather than replacing the list. Its code and description pass
            ' the agent check below, and its start date of today avoids the UNK effective time.
            Dim noneKnown As New CDAAllergy
            With noneKnown
                .AllergyID = Guid.NewGuid.ToString
                .MedicationCode = "160244002"
                .MedicationCodeSystem = "2.16.840.1.113883.6.96"
                .MedicationDescription = "No known allergies"
                .StatusDescription = "" 'Shouldn't be listed unless there are allergies under consideration
                .StartDate.DateValue = Now.Date
            End With
            AllergyCollection.Add(noneKnown)
        End Sub

        'Builds the Allergies, Adverse Reactions, and Alerts Section of the Continuity of Care Document (CCD)
        Public Sub BuildSectionAndAddToDocument(ByVal doc As CDADocument) Implements ICDASection.BuildSectionAndAddToDocument
            'Forces us to handle the possibility of Allergy Alert unknowns at this document level rather than deeper in the object

            'Create the Component and Section Objects
            Dim thisComponent As New componentAct
            'HeaderComment is an Garvefen addition for comments that should appear immediate before the "component" to which the record applies.
            thisComponent.HeaderComment = "Alerts Section"
            ' GenerateDerivedText runs before the entry loop and sets each allergy's
            ' TextReferenceID on the same objects the entries are built from.
            Dim thisSection As sectionAct = thisComponent.Section

            'Identify the template
            thisSection.AddTemplateId("2.16.840.1.113883.10.20.1.2")
            thisSection.AddTemplateId("2.16.840.1.113883.3.88.11.83.102")  'CCD template - LRI C32
            thisSection.AddTemplateId("1.3.6.1.4.1.19376.1.5.3.1.3.13")   'CCD templaetId for allergies

            thisSection.Code.SetCodeValues("48765-2", "2.16.840.1.113883.6.1", "LOINC", "", "", "")
            thisSection.Title = "Allergies, Adverse Reactions, and Alerts"  'Text description of this section

            'Set the Section narrative Text; 
            thisSection.Text = GenerateDerivedText()

            'Next particularly to CCD, for each allergy create an act allergy, inside of this is a problem observation.
            For Each allergy In AllergyCollection

                'Set the narrative text and create the entry wrapper
                Dim thisEntry As Entry = New Entry()
                thisEntry.TypeCode = "DRIV"
                thisSection.Entries.Add(thisEntry)

#Region "Basic Full CCD problem conversion layers"
                ' Actually create a 				<entryRelationship typeCode="SUBJ" inversionInd="false">
                '					<observation classCode="OBS" moodCode="EVN">
                ' That has this typeCode on it.  It is named as embedded, but, I don't know what else to call it.
                Dim embeddedObservationER As EntryRelationship

                'Create the Problem Act; since the problem act is the primary wrapper just set it as the Entry.ClinicalStatement
                Dim thisProblemAct As New TemplateManager.ProblemAct(allergy)
                ' Allergies reuse the problem act type, and these template IDs mark the wrapper as
                ' an allergy entry rather than a problem entry.
                thisProblemAct.AddTemplateId("2.16.840.1.113883.3.88.11.83.6")  'CCD template - LRI C32
                thisProblemAct.AddTemplateId("1.3.6.1.4.1.19376.1.5.3.1.4.5.3") 'CCD Entry Allergy
                thisProblemAct.AddTemplateId("1.3.6.1.4.1.19376.1.5.3.1.4.5.1") 'CCD Entry Act

                'Now create the alert observation and link it
                Dim thisAlert As New TemplateManager.AlertObservation 'New type for CCD
                thisAlert.AddTemplateId("2.16.840.1.113883.10.20.1.28")  'CCD template - LRI C32
                thisAlert.AddTemplateId("1.3.6.1.4.1.19376.1.5.3.1.4.5")
                thisAlert.AddTemplateId("1.3.6.1.4.1.19376.1.5.3.1.4.6")

                'Set to UNK if not set. This is also a conformance rule from CCD.
                If allergy.StartDate <> DateTime.MinValue Then
                    thisAlert.EffectiveTime.LowValue.Value = allergy.StartDate
                Else
                    ' An unset StartDate, equal to DateTime.MinValue, gives nullFlavor UNK instead
                    ' of a low value. The narrative shows "Unknown" for the same case.
                    thisAlert.EffectiveTime.NullFlavor = "UNK"
                End If


                'Create allergy agent (this is actually the AllergenReference Observation, but we will name it as an agent)
                'Conditional, same as CCD, based upon the medication code being available.
                If (allergy.MedicationCode <> "" OrElse allergy.MedicationDescription <> "") Then
                    ' No agent is added when both the medication code and the description are
                    ' empty.
                    thisAlert.AddMedicationAsAgent(allergy)
                End If

                ' add in the reaction observation
                Dim thisReaction As New TemplateManager.ReactionObservation(allergy)  'This includes the criticality observation
                ' A reaction observation is always attached, even when the allergy has no reaction
                ' data.
                embeddedObservationER = New EntryRelationship("entryRelationship")
                embeddedObservationER.ClinicalStatement = thisReaction.Generate(doc)
                thisAlert.AddReactionObservation(embeddedObservationER)

                ' add the status observation
                ' Remember to translate this: http://www.hl7.org/v3ballot/html/infrastructure/vocabulary/vocabulary.htm#vocab_ActStatus
                ' its a bit different than the CCD format.
                Dim thisAlertStatusObs As New TemplateManager.AlertStatusObservation(doc, allergy)
                ' Unlike the problem section, every allergy gets a status observation, including
                ' the none-known placeholder with its blank status.
                embeddedObservationER = New EntryRelationship("entryRelationship")
                embeddedObservationER.ClinicalStatement = thisAlertStatusObs.Generate(doc)
                thisAlert.AddRefersTo(embeddedObservationER)

                ' Add the alert observation to the act.
                embeddedObservationER = New EntryRelationship("entryRelationship")
                ' The alert is generated only after its agent, reaction and status are attached.
                embeddedObservationER.ClinicalStatement = thisAlert.Generate(doc)
                thisProblemAct.AddSubject(embeddedObservationER, "false")

                'Set the Entry clinical statement to reference the Problem Act
                thisEntry.ClinicalStatement = thisProblemAct.Generate(doc)
#End Region

            Next

            'QA and validation
            Validate(doc)

            'Add the section to the doc
            doc.BodyComponents.Add(thisComponent)

        End Sub
        ''' <summary>
        ''' Auto generates a simple HTML table for the narrative portion of the CDA from the attached allergy array.  Intended to
        ''' replace manual generation of the narrative text
        ''' </summary>
        Public Function GenerateDerivedText() As String Implements ICDASection.GenerateDerivedText
            Dim sb As New StringBuilder
            sb.AppendLine("<table border='1' width='100%'>")
            sb.AppendLine("   <thead>")
            sb.AppendLine("        <tr><th>Substance</th><th>Reaction</th><th>Status</th><th>Start Date</th><th>Inactive Date</th></tr>")
            sb.AppendLine("   </thead>")
            sb.AppendLine("   <tbody>")
            If AllergyCollection.Count = 0 Then sb.AppendLine("<tr><td colspan='5'>No allergies listed.</td></tr>")
            For Each CDAAllergy In AllergyCollection
                'Derived Items
                Dim startDate As String
                If CDAAllergy.StartDate = DateTime.MinValue Then
                    startDate = "Unknown"
                Else
                    startDate = CDAAllergy.StartDate.ToString
                End If
                Dim inactiveDate As String
                ' An unset inactive date leaves the cell empty, while an unset start date shows
                ' "Unknown".
                If CDAAllergy.InactiveDate = Nothing Then
                    inactiveDate = ""
                Else
                    inactiveDate = CDAAllergy.InactiveDate.ToString
                End If
                'Set an automatic reference ID to the allergy index number
                CDAAllergy.TextReferenceID = "allergy-" & AllergyCollection.IndexOf(CDAAllergy)

                'Create the new row, escape the content, and build the table
                With sb
                    ' Every cell is encoded, including the computed ID and dates. The ID is
                    ' "allergy-" plus the item's first IndexOf position, e.g. "allergy-0" for the
                    ' first item.
                    .AppendLine("<tr ID='" & CDAAllergy.TextReferenceID.ToXMLEncodedString & "'><td>" & CDAAllergy.MedicationDescription.ToXMLEncodedString & "</td>" &
                        "<td>" & CDAAllergy.ReactionDescription.ToXMLEncodedString & "</td>" &
                        "<td>" & CDAAllergy.StatusDescription.ToXMLEncodedString & "</td>" &
                        "<td>" & startDate.ToXMLEncodedString & "</td>" &
                        "<td>" & inactiveDate.ToXMLEncodedString & "</td></tr>")
                End With
            Next
            sb.AppendLine("   </tbody>")
            sb.AppendLine("</table>")
            Return sb.ToString
        End Function

        Public Function Validate(ByVal doc As CDADocument) As Boolean Implements ICDASection.Validate
            ' An empty list only records a message, and the result is always True.
            If AllergyCollection.Count = 0 Then doc.AddErrorMsg("At least one medication allergy is required (or an indication that there are none known).", False)
            Return True
        End Function
    End Class


End Namespace
