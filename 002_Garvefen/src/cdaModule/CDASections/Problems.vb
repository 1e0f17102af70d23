Imports System.Text

Namespace cdaModule.CDASections

    ''' <summary>
    ''' Builds the problem list section. Each item in ProblemCollection gets one narrative table row
    ''' and one coded problem act, in collection order.
    ''' </summary>
    Public Class Problems
        Implements ICDASection 'Tells the compiler that this implements the Interface

        'Supports adding a collection of problems
        Private _problemCollection As isoCollection(Of CDAProblemObs)
        Public Property ProblemCollection() As isoCollection(Of CDAProblemObs)
            Get
                Return _problemCollection
            End Get
            Set(value As isoCollection(Of CDAProblemObs))
                Me._problemCollection = value
            End Set
        End Property

        Public Sub New()
            ' Starts empty so the section can be built with no items. The setter accepts Nothing,
            ' after which building or validating throws.
            ProblemCollection = New isoCollection(Of CDAProblemObs)
        End Sub

        'Give users the ability to indicate that there are no known problems
        Public Sub SetNoneKnown()
            ' Appends a placeholder problem rather than replacing the list. Calling it twice, or
            ' after adding real problems, leaves several rows. Its start is today's local date
            ' with no time.
            Dim onlyProblem As New CDAProblemObs
            With onlyProblem
                .ProblemID = Guid.NewGuid.ToString
                .ProblemCode = "160245001"
                ' OID of SNOMED CT. The other "none known" placeholders use the same system.
                .ProblemCodeSystem = "2.16.840.1.113883.6.96"
                .ProblemDescription = "No current problems or disability"
                .StartTime.DateValue = Now.Date
            End With
            ProblemCollection.Add(onlyProblem)
        End Sub

        ''' <summary>
        ''' GenerateDerivedText runs before the entry loop and assigns each problem's
        ''' TextReferenceID. The IDs are therefore already set on the objects the acts are built
        ''' from.
        ''' </summary>
        Public Sub BuildSectionAndAddToDocument(ByVal doc As CDADocument) Implements ICDASection.BuildSectionAndAddToDocument

            'Create the Component and Section Objects
            Dim thisComponent As New componentAct
            'HeaderComment is an Garvefen addition for comments that should appear immediate before the "component" to which the record applies.
            thisComponent.HeaderComment = "Problem Section"
            Dim thisSection As sectionAct = thisComponent.Section

            'Identify the template
            thisSection.AddTemplateId("2.16.840.1.113883.10.20.1.11")
            thisSection.AddTemplateId("2.16.840.1.113883.3.88.11.83.103")  'CCD template - LRI C32
            thisSection.AddTemplateId("1.3.6.1.4.1.19376.1.5.3.1.3.6")   'CCD templaetId for problems

            thisSection.Code.SetCodeValues("11450-4", "2.16.840.1.113883.6.1", "LOINC", "", "Problem list", "")
            thisSection.Title = "Problems"  'Text description of this section

            'Set the Section narrative Text; 
            thisSection.Text = GenerateDerivedText()

            'Loop through each Problem and create a unique Act for this problem
            For Each problem In ProblemCollection

                'Set the narrative text and create the entry wrapper
                Dim thisEntry As Entry = New Entry()
                thisEntry.TypeCode = "DRIV"
                thisSection.Entries.Add(thisEntry)

                'Next particularly to CCD, for each problem create an actProblemAct, inside of this is a problemobservation.  And inside of that is a status observation.  
#Region "Basic Full CCD problem conversion layers"
                ' Actually create a 				<entryRelationship typeCode="SUBJ" inversionInd="false">
                '					<observation classCode="OBS" moodCode="EVN">
                ' That has this typeCode on it.  It is named as embedded, but, I don't know what else to call it.
                Dim embeddedObservationER As New EntryRelationship("entryRelationship")

                'Create the Problem Act; since the problem act is the primary wrapper just set it as the Entry.ClinicalStatement
                Dim thisProblemAct As New TemplateManager.ProblemAct(problem)
                thisProblemAct.AddTemplateId("2.16.840.1.113883.3.88.11.83.7")  'CCD template - LRI C32
                thisProblemAct.AddTemplateId("1.3.6.1.4.1.19376.1.5.3.1.4.5.2") 'CCD Entry
                thisProblemAct.AddTemplateId("1.3.6.1.4.1.19376.1.5.3.1.4.5.1") 'CCD Entry

                'Now create the problem observation and link it
                Dim thisProblemObs As New TemplateManager.ProblemObservation(problem)
                thisProblemObs.AddTemplateId("1.3.6.1.4.1.19376.1.5.3.1.4.5") 'CCD Entry
                'Check based upon expert review that any status flags are included in the problem observation.   
                'From NYeC expert review 8/8/2007: 
                '<!-- Reference to Condition Status Observation: 0...1 -->
                'Populate status if the code and the text come back as <> ""
                If CDAEnumerations.ConvertEnumerationToString(problem.StatusCode) <> "" OrElse problem.StatusDescription <> "" Then
                    'Condition Observation
                    Dim thisProblemStatusObs As New TemplateManager.ProblemStatusObservation(doc, problem)
                    ' Reached only when the status code converts to a non-empty string or a status
                    ' description is given. Otherwise the observation has no status link.
                    embeddedObservationER = New EntryRelationship("entryRelationship")
                    embeddedObservationER.ClinicalStatement = thisProblemStatusObs.Generate(doc)
                    thisProblemObs.AddRefersTo(embeddedObservationER)
                End If
                ' The observation is generated only after its status link is attached. The act is
                ' generated only after the observation is attached as subject.
                embeddedObservationER = New EntryRelationship("entryRelationship")
                embeddedObservationER.ClinicalStatement = thisProblemObs.Generate(doc)
                thisProblemAct.AddSubject(embeddedObservationER, "false")
                Dim generatedAct As Act = thisProblemAct.Generate(doc)

                'Set the Entry clinical statement to reference the Problem Act
                thisEntry.ClinicalStatement = generatedAct
#End Region
            Next

            'QA and Validation
            Validate(doc)

            'Add the section to the doc
            doc.BodyComponents.Add(thisComponent)
        End Sub

        ''' <summary>
        ''' Auto generates a simple HTML table for the narrative portion of the CDA from the attached problem array.  Intended to
        ''' replace manual generation of the narrative text
        ''' </summary>
        Public Function GenerateDerivedText() As String Implements ICDASection.GenerateDerivedText
            Dim sb As New StringBuilder
            sb.AppendLine("<table border='1' width='100%'>")
            sb.AppendLine("   <thead>")
            sb.AppendLine("        <tr><th>Problem</th><th>Onset Date</th><th>Resolved/Inactive Date</th><th>Status</th></tr>")
            sb.AppendLine("   </thead>")
            sb.AppendLine("   <tbody>")
            ' An empty collection still yields a table, with one row spanning all four columns.
            If ProblemCollection.Count = 0 Then sb.AppendLine("<tr><td colspan='4'>No Problems Entered</td></tr>")
            For Each CDAProblemObs In ProblemCollection
                'Set an automatic reference ID to the problem index number
                CDAProblemObs.TextReferenceID = "prob-" & ProblemCollection.IndexOf(CDAProblemObs)
                Dim thisStatus As String = ""
                Dim resolvedTime As New CDADateTime
                ' A resolved time wins over an inactive time, and the matching date fills the
                ' Resolved/Inactive column.
                If CDAProblemObs.ResolvedTime <> DateTime.MinValue Then
                    thisStatus = "Resolved"
                    resolvedTime = CDAProblemObs.ResolvedTime
                ElseIf CDAProblemObs.InactiveTime <> DateTime.MinValue Then
                    thisStatus = " Inactive"
                    resolvedTime = CDAProblemObs.InactiveTime
                End If
                ' Active only when neither time is set. An unset CDADateTime compares equal to
                ' DateTime.MinValue.
                If resolvedTime = DateTime.MinValue Then thisStatus = "Active"

                'Create the new row
                With sb
                    ' The dates need no encoding as they are formatted digits and separators. An
                    ' unset resolved time prints as an empty cell.
                    .AppendLine("<tr ID='" & CDAProblemObs.TextReferenceID.ToXMLEncodedString & "'><td>" & CDAProblemObs.ProblemDescription.ToXMLEncodedString & "</td>" &
                        "<td>" & CDAProblemObs.StartTime.ToString & "</td>" &
                        "<td>" & resolvedTime.ToString & "</td>" &
                        "<td>" & thisStatus & "</td></tr>")
                End With
            Next
            sb.AppendLine("   </tbody>")
            sb.AppendLine("</table>")
            Return sb.ToString
        End Function

        Public Function Validate(ByVal doc As CDADocument) As Boolean Implements ICDASection.Validate
            ' An empty list only records a message, and the result is always True.
            If ProblemCollection.Count = 0 Then doc.AddErrorMsg("At least one problem is required (or an indication that there are none known)", False)
            Return True
        End Function
    End Class

End Namespace
