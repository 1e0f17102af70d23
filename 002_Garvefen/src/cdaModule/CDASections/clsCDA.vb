' Turns in-memory clinical data into CDA body sections and defines the plain data objects that
' carry that data. The VitalSigns, Results and Procedures builders each follow the same path
' inside BuildSectionAndAddToDocument. They create a ComponentAct, stamp its section with template
' identifiers and a LOINC section code, and fill the section text from GenerateDerivedText. They
' then add one "DRIV" entry per battery or procedure and append the component to
' doc.BodyComponents. GenerateDerivedText writes TextReferenceID values onto the data objects, and
' it runs before the entries are built, so the narrative row IDs are already on the objects when
' the structured entries are made from them. The remaining classes hold values with getters and
' setters and only set defaults in their constructors.
Option Explicit On

Imports System.Text
Imports System.Web.HttpUtility
Imports Garvefen.cdaModule.TemplateManager
Imports System.Xml.XPath

Namespace cdaModule.CDASections

    Public Class VitalSigns
        Implements ICDASection

        ''' <summary>
        ''' Backing value for EffectiveDate; it starts at Date's default value until a caller sets
        ''' it.
        ''' </summary>
        Private Shadows _effectiveDate As DateTime

#Region "Properties"

        ''' <summary>
        ''' Created with the instance, so it starts empty rather than Nothing; each battery in it
        ''' becomes one organizer entry and contributes its observations to the narrative.
        ''' </summary>
        Public Shadows Property BatteryCollection As New isoCollection(Of CDABattery)

        ''' <summary>
        ''' The single time applied as ObservationTime to every vital-signs organizer, whatever the
        ''' dates of the individual observations.
        ''' </summary>
        Public Shadows Property EffectiveDate() As DateTime
            Get
                Return _effectiveDate
            End Get
            Set(ByVal Value As DateTime)
                _effectiveDate = Value
            End Set
        End Property

#End Region


        Public Sub BuildSectionAndAddToDocument(doc As CDADocument) Implements ICDASection.BuildSectionAndAddToDocument

            ' With no batteries nothing is added to the document at all, so the "No Vitals
            ' Selected" placeholder in GenerateDerivedText is only seen by callers that call it
            ' directly.
            If Me.BatteryCollection.Count = 0 Then Exit Sub

            Dim vitalComponent As New ComponentAct
            vitalComponent.HeaderComment = "Vital Signs"

            ' All further section settings go through this reference to the component's section;
            ' the component, not this local, is what is added to the document at the end.
            Dim objSec As sectionAct = vitalComponent.Section

            objSec.AddTemplateId("2.16.840.1.113883.10.20.1.16")
            objSec.AddTemplateId("2.16.840.1.113883.3.88.11.83.119")
            objSec.AddTemplateId("1.3.6.1.4.1.19376.1.5.3.1.1.5.3.2")
            objSec.AddTemplateId("1.3.6.1.4.1.19376.1.5.3.1.3.25")
            ' The section is coded as 8716-3, with the code system identifier and the name "LOINC"
            ' passed alongside it.
            objSec.Code.SetCodeValues("8716-3", "2.16.840.1.113883.6.1", "LOINC")
            objSec.Title = "Vital Signs"
            ' Text must be generated before the entry loop below, because GenerateDerivedText is
            ' what assigns each observation's TextReferenceID ("vbat-…" IDs); observations passed
            ' to ResultObservation afterwards already carry those IDs.
            objSec.Text = Me.GenerateDerivedText()

            'this is where you populate the document's data structure, using nested loops based on document content
            For Each batt As CDABattery In Me.BatteryCollection

                'for each item you want to include in the document, create an entry
                Dim newEntry As New Entry
                ' Every entry in this section gets the same fixed type code; only its clinical
                ' statement differs.
                newEntry.TypeCode = "DRIV"
                objSec.Entries.Add(newEntry)

                'create the result organizer
                Dim vOrg As New ResultOrganizer()
                vOrg.AddTemplateId("1.3.6.1.4.1.19376.1.5.3.1.4.13.1")
                vOrg.AddTemplateId("2.16.840.1.113883.10.20.1.35")


                ' Every vital-signs organizer uses this same fixed code with the display name
                ' "Vital signs", unlike Results, which derives the code from the battery type.
                vOrg.Code = "46680005"
                vOrg.CodeDisplayName = "Vital signs"
                ' "CLUSTER" here contrasts with "BATTERY" in the Results section; it is the only
                ' class code these organizers get.
                vOrg.ClassCode = "CLUSTER"

                ' The section-level EffectiveDate is used, not the observation dates, so all
                ' organizers in one build share one time.
                vOrg.ObservationTime = Me.EffectiveDate

                For Each ent As CDAObservation In batt.ObservationCollection
                    ' Each observation is wrapped as a result observation and given three
                    ' vital-sign template identifiers before it joins the organizer.
                    Dim resultObs As New ResultObservation(ent)

                    'add the neccessary templateIds
                    resultObs.AddTemplateId("2.16.840.1.113883.3.88.11.83.14")
                    resultObs.AddTemplateId("1.3.6.1.4.1.19376.1.5.3.1.4.13")
                    resultObs.AddTemplateId("1.3.6.1.4.1.19376.1.5.3.1.4.13.2")


                    ' The document is passed along with the observation so the organizer can work
                    ' against the document being built.
                    vOrg.AddObservation(doc, resultObs)

                Next

                ' Generate runs only after the inner loop, so the statement it returns includes
                ' every observation of this battery; moving it above the loop would produce an
                ' organizer without them.
                newEntry.ClinicalStatement = vOrg.Generate(doc)

            Next

            objSec = Nothing

            'add to document
            doc.BodyComponents.Add(vitalComponent)

        End Sub

        Public Function GenerateDerivedText() As String Implements ICDASection.GenerateDerivedText

            ' Both start at Date's default value (midnight of 1 January, year 1); minDate treats
            ' that value as "not set yet", while maxDate needs no marker because any real date is
            ' larger.
            Dim minDate As Date
            Dim maxDate As Date

            For Each b As CDABattery In Me.BatteryCollection
                For Each o As CDAObservation In b.ObservationCollection

                    ' The first observation always sets minDate through the sentinel test; later
                    ' ones replace it only when earlier. For dates 5 March, 2 March and 9 March,
                    ' minDate ends at 2 March and maxDate at 9 March.
                    If o.ObservationDate.Value < minDate OrElse minDate = #12:00:00 AM# Then
                        minDate = o.ObservationDate.Value
                    End If

                    If o.ObservationDate.Value > maxDate Then
                        maxDate = o.ObservationDate.Value
                    End If

                Next
            Next

            'convert date to a string
            Dim strDate As String = minDate.ToString

            ' A single distinct date gives just that date; otherwise the text becomes "<min> to
            ' <max>", e.g. "2 March … to 9 March …" using the current culture's date format.
            If minDate <> maxDate Then
                strDate = strDate & " to " & maxDate
            End If

            Dim textBuilder As New StringBuilder

            ' Placeholder table returned immediately when there are no batteries, so the grouping
            ' loop below never runs on an empty collection.
            If Me.BatteryCollection.Count = 0 Then
                textBuilder.AppendLine("<table border='1' width='100%'>")
                textBuilder.AppendLine("   <thead>")
                textBuilder.AppendLine("        <tr><th align='left'>No Vitals Selected</th></tr>")
                textBuilder.AppendLine("   </thead>")
                textBuilder.AppendLine("   <tbody>")
                textBuilder.AppendLine("       <tr><td>No vitals selected</td></tr>")
                textBuilder.AppendLine("   </tbody>")
                textBuilder.AppendLine("</table>")
                Return textBuilder.ToString
            End If


            ' Holds the date of the table currently open; its default value means no table has
            ' been opened yet.
            Dim curDate As Date

            'need to loop through date
            For Each battery As CDABattery In Me.BatteryCollection

                ' Observations from all batteries are walked in collection order, and curDate
                ' carries over between batteries, so observations with the same date in different
                ' batteries can share one table.
                For Each Observation As CDAObservation In battery.ObservationCollection
                    'add table header
                    If curDate = #12:00:00 AM# Then

                        ' The first observation opens the first table, headed with its own date.
                        curDate = Observation.ObservationDate.Value
                        'start the table
                        textBuilder.AppendLine("<table border='1' width='100%'>")
                        textBuilder.AppendLine("   <thead>")
                        textBuilder.AppendLine("        <tr><th align='left'>Date / Time: " & curDate & "</th></tr>")
                        textBuilder.AppendLine("   </thead>")
                        textBuilder.AppendLine("   <tbody>")
                    End If

                    ' A new table is started whenever the date differs from the previous
                    ' observation's, not per distinct date: dates A, A, B, A give three tables (A,
                    ' B, then A again), since nothing is sorted.
                    If curDate <> Observation.ObservationDate.Value Then
                        'close last table
                        textBuilder.AppendLine("   </tbody>")
                        textBuilder.AppendLine("</table>")
                        'start new table
                        curDate = Observation.ObservationDate.Value
                        textBuilder.AppendLine("<table border='1' width='100%'>")
                        textBuilder.AppendLine("   <thead>")
                        textBuilder.AppendLine("        <tr><th align='left'>Date / Time: " & curDate & "</th></tr>")
                        textBuilder.AppendLine("   </thead>")
                        textBuilder.AppendLine("   <tbody>")
                    End If

                    'add a table row for each observation
                    Observation.TextReferenceID = "vbat-" & Me.BatteryCollection.IndexOf(battery) & "-obs" & "-" & battery.ObservationCollection.IndexOf(Observation)

                    ' Description, value and unit are XML-encoded before being placed in the row,
                    ' so markup characters in the data do not break the narrative; the row ID is
                    ' the TextReferenceID just assigned.
                    textBuilder.AppendLine("<tr ID='" & Observation.TextReferenceID & "'><td align='left'>" & Observation.ObservationDescription.ToXMLEncodedString & " " & Observation.ObservationValue.ToXMLEncodedString & " " & Observation.ObservationUnitOfMeasure.ToXMLEncodedString & "</td></tr>")

                Next

            Next

            ' The builder is empty only when batteries exist but none has observations; in that
            ' case no table was opened, no closing tags are written, and the method returns an
            ' empty string.
            If textBuilder.Length > 0 Then
                textBuilder.AppendLine("   </tbody>")
                textBuilder.AppendLine("</table>")
            End If

            Return textBuilder.ToString

        End Function

        ''' <summary>
        ''' Always reports success and records nothing on the document.
        ''' </summary>
        Public Function Validate(doc As CDADocument) As Boolean Implements ICDASection.Validate

            Return True
        End Function

    End Class

    Public Class Results
        Implements ICDASection

        Private Shadows _effectiveDate As DateTime
        ''' <summary>
        ''' Set to False and not read anywhere in this class.
        ''' </summary>
        Private _noDataSpecifiedByUser As Boolean = False
#Region "Properties"

        ''' <summary>
        ''' Created with the instance; each battery becomes one organizer entry with its own
        ''' narrative table.
        ''' </summary>
        Public Shadows Property BatteryCollection As New isoCollection(Of CDABattery)

        ''' <summary>
        ''' Stored for callers; unlike VitalSigns, the Results build does not apply it to the
        ''' organizers.
        ''' </summary>
        Public Shadows Property EffectiveDate() As DateTime
            Get
                Return _effectiveDate
            End Get
            Set(ByVal Value As DateTime)
                _effectiveDate = Value
            End Set
        End Property

#End Region


        ''' <summary>
        ''' There is no early exit here, so an empty results section is still added to the document
        ''' with its "No Results Selected" text, after Validate has recorded an error for it.
        ''' </summary>
        Public Sub BuildSectionAndAddToDocument(doc As CDADocument) Implements ICDASection.BuildSectionAndAddToDocument

            Dim resultsComponent As New ComponentAct
            resultsComponent.HeaderComment = "Results section"

            Dim objSec As sectionAct = resultsComponent.Section

            objSec.AddTemplateId("2.16.840.1.113883.10.20.1.14")
            objSec.AddTemplateId("2.16.840.1.113883.3.88.11.83.122")
            objSec.AddTemplateId("1.3.6.1.4.1.19376.1.5.3.1.3.28")

            ' The section is coded as 30954-2, with the code system identifier and the name
            ' "LOINC" passed alongside it.
            objSec.Code.SetCodeValues("30954-2", "2.16.840.1.113883.6.1", "LOINC")
            objSec.Title = "Results"
            ' As in VitalSigns, text generation runs first because it assigns the observations'
            ' "bat-…" TextReferenceIDs that the entries built below carry.
            objSec.Text = Me.GenerateDerivedText()


            'this is where you populate the document's data structure, using nested loops based on document content
            For Each batt As CDABattery In Me.BatteryCollection

                'for each item you want to include in the document, create an entry
                Dim newEntry As New Entry
                newEntry.TypeCode = "DRIV"
                objSec.Entries.Add(newEntry)

                'create the result organizer
                Dim vOrg As New ResultOrganizer("2.16.840.1.113883.10.20.1.32", "Result organizer template")

                ' The organizer code comes from the battery's type through the enumeration
                ' converter, while the display name is just the enum member's name.
                vOrg.Code = CDAEnumerations.ConvertEnumerationToString(batt.BatteryTypeCode)
                vOrg.CodeDisplayName = batt.BatteryTypeCode.ToString()
                ' Results organizers are marked "BATTERY", in contrast to the "CLUSTER" used for
                ' vital signs.
                vOrg.ClassCode = "BATTERY"

                'procedure
                Dim i As New CDAProcedureObs()
                ' A new GUID is generated on every build, so the procedure ID differs each time
                ' the section is built, even for the same battery.
                i.ProcedureID = Guid.NewGuid.ToString

                Dim pa As New procedureAct(i)
                ' "bat-N" matches the ID given to the battery's header row in GenerateDerivedText,
                ' which uses the same IndexOf position, so the procedure points at that table's
                ' title row.
                pa.TextReferenceID = "bat-" & Me.BatteryCollection.IndexOf(batt)
                vOrg.AddProcedure(doc, pa)


                For Each ent As CDAObservation In batt.ObservationCollection

                    Dim resultObs As New ResultObservation(ent)

                    'add the neccessary templateIds
                    resultObs.AddTemplateId("2.16.840.1.113883.3.88.11.83.15.1")
                    ' Only two template identifiers are added here, compared with three on
                    ' vital-sign observations.
                    resultObs.AddTemplateId("1.3.6.1.4.1.19376.1.5.3.1.4.13")


                    vOrg.AddObservation(doc, resultObs)

                Next

                ' Called after the procedure and all observations are added, so the generated
                ' statement contains them.
                newEntry.ClinicalStatement = vOrg.Generate(doc)


            Next

            ' Only the local variable is cleared; the section stays with resultsComponent, which
            ' is added below.
            objSec = Nothing

            ' Runs before the component is added, so an empty collection records an error message
            ' on the document, and the section is still added.
            Me.Validate(doc)

            'add to document
            doc.BodyComponents.Add(resultsComponent)

        End Sub

        ''' <summary>
        ''' You should be careful when using the same data from the document to generate both the structured data and the derived text.  For example, moving these routines to XSLT will often be problematic
        ''' because if both the structured bit and the text portions of a section are generated through XSLT you can't test handling and populating the data structure in VB.  For simple sections
        ''' XSLT is usually faster for doing data conversions.  For complex sections you'll be better off in VB.  This is because you can test the sturctured data build as a separate step from the text
        ''' generation.
        ''' </summary>
        Public Function GenerateDerivedText() As String Implements ICDASection.GenerateDerivedText

            ' Same min/max scan as in VitalSigns: the default Date value marks minDate as unset,
            ' and any real date exceeds the initial maxDate.
            Dim minDate As Date
            Dim maxDate As Date

            For Each b As CDABattery In Me.BatteryCollection
                For Each o As CDAObservation In b.ObservationCollection

                    If o.ObservationDate.Value < minDate OrElse minDate = #12:00:00 AM# Then
                        minDate = o.ObservationDate.Value
                    End If

                    If o.ObservationDate.Value > maxDate Then
                        maxDate = o.ObservationDate.Value
                    End If

                Next
            Next

            'convert date to a string
            Dim strDate As String = minDate.ToString

            ' With one distinct date, strDate is just that date; otherwise it reads "<min> to
            ' <max>".
            If minDate <> maxDate Then
                strDate = strDate & " to " & maxDate
            End If

            Dim textBuilder As New StringBuilder

            ' Placeholder table used when no batteries are present; since
            ' BuildSectionAndAddToDocument does not exit early, this text does reach the document.
            If Me.BatteryCollection.Count = 0 Then
                textBuilder.AppendLine("<table border='1' width='100%'>")
                textBuilder.AppendLine("   <thead>")
                textBuilder.AppendLine("        <tr><th align='left'>No Results Selected</th></tr>")
                textBuilder.AppendLine("   </thead>")
                textBuilder.AppendLine("   <tbody>")
                textBuilder.AppendLine("        <tr><td>No Results Selected</td></tr>")
                textBuilder.AppendLine("   </tbody>")
                textBuilder.AppendLine("</table>")
            Else

                ' Unlike VitalSigns, tables here are per battery, not per date, so each battery
                ' gets exactly one table regardless of its observations' dates.
                For Each Battery As CDABattery In Me.BatteryCollection

                    Dim TableTitle As String = "Results"

                    ' The generic title "Results" is kept only for batteries whose type is
                    ' Unknown, which is what a new CDABattery starts with; any other type shows
                    ' its enum member name.
                    If Battery.BatteryTypeCode <> CDAEnumerations.ResultTypeCode.Unknown Then
                        TableTitle = Battery.BatteryTypeCode.ToString()
                    End If

                    ' Reads the first observation's date. A battery with no observations keeps
                    ' its title without a date.
                    If Battery.ObservationCollection.Count > 0 Then
                        TableTitle = String.Concat(TableTitle, " at ", Battery.ObservationCollection(0).ObservationDate.ToString())
                    End If

                    'start the table
                    textBuilder.AppendLine("<table border='1' width='100%'>")
                    textBuilder.AppendLine("   <thead>")
                    ' The header row carries the battery's "bat-N" ID, the same string the
                    ' battery's procedure act received as its TextReferenceID during the build.
                    textBuilder.AppendLine("        <tr ID='bat-" & Me.BatteryCollection.IndexOf(Battery) & "'><th colspan='3' align='left'>" & TableTitle & "</th></tr>")
                    textBuilder.AppendLine("   </thead>")
                    textBuilder.AppendLine("   <tbody>")

                    For Each Observation As CDAObservation In Battery.ObservationCollection

                        ' Position-based ID, e.g. the first observation of the third battery
                        ' becomes "bat-2-obs-0"; it extends the header's "bat-2" so row and
                        ' battery IDs never collide.
                        Observation.TextReferenceID = "bat-" & Me.BatteryCollection.IndexOf(Battery) & "-obs" & "-" & Battery.ObservationCollection.IndexOf(Observation)
                        textBuilder.AppendLine("<tr ID='" & Observation.TextReferenceID & "'><td align='left'>" & Observation.ObservationDescription.ToXMLEncodedString & " " & Observation.ObservationValue.ToXMLEncodedString & " " & Observation.ObservationUnitOfMeasure.ToXMLEncodedString & "</td></tr>")

                    Next

                    ' Each table is closed inside the battery loop, so a battery with no
                    ' observations still yields a complete table with only its title row.
                    textBuilder.AppendLine("   </tbody>")
                    textBuilder.AppendLine("</table>")

                Next

            End If

            Return textBuilder.ToString

        End Function

        ''' <summary>
        ''' Records an error on the document when there are no batteries but still returns True in
        ''' every case.
        ''' </summary>
        Public Function Validate(doc As CDADocument) As Boolean Implements ICDASection.Validate

            If Me.BatteryCollection.Count = 0 Then doc.AddErrorMsg("At least one results entry is required.", False)
            Return True
        End Function

    End Class

    Public Class Procedures
        Implements ICDASection

        ''' <summary>
        ''' Each procedure in this collection becomes one entry and one narrative row.
        ''' </summary>
        Public Shadows Property ProcedureCollection As New isoCollection(Of CDAProcedureObs)
        Public Sub BuildSectionAndAddToDocument(doc As CDADocument) Implements ICDASection.BuildSectionAndAddToDocument
            ' An empty collection adds nothing, so the "No Procedures Selected." row is only
            ' produced when GenerateDerivedText is called directly.
            If Me.ProcedureCollection.Count = 0 Then Exit Sub

            Dim procedureComponent As New ComponentAct
            procedureComponent.HeaderComment = "Procedures Section"

            Dim objSec As sectionAct = procedureComponent.Section

            objSec.AddTemplateId("2.16.840.1.113883.10.20.1.12")
            ' The fourth argument is skipped and the display name "History of procedures" is
            ' passed as the fifth, alongside code 47519-4 and the "LOINC" code system name.
            objSec.Code.SetCodeValues("47519-4", "2.16.840.1.113883.6.1", "LOINC", , "History of procedures")
            objSec.Title = "Procedures"
            ' Generated before the entry loop so each procedure already has its "proc-N"
            ' TextReferenceID when wrapped in a procedureAct below.
            objSec.Text = Me.GenerateDerivedText()

            For Each proc As CDAProcedureObs In Me.ProcedureCollection
                Dim newEntry As New Entry
                newEntry.TypeCode = "DRIV"
                objSec.Entries.Add(newEntry)

                ' Each procedure is wrapped and generated on its own, with no organizer around it
                ' as the other sections use.
                Dim p As New procedureAct(proc)
                newEntry.ClinicalStatement = p.Generate(doc)
            Next

            objSec = Nothing

            doc.BodyComponents.Add(procedureComponent)

        End Sub

        ''' <summary>
        ''' Always emits one table with a Procedure/Date header, whether or not any procedures
        ''' exist.
        ''' </summary>
        Public Function GenerateDerivedText() As String Implements ICDASection.GenerateDerivedText
            Dim textBuilder As New StringBuilder

            textBuilder.AppendLine("<table border='1' width='100%'>")
            textBuilder.AppendLine("   <thead>")
            textBuilder.AppendLine("        <tr><th>Procedure</th><th>Date</th></tr>")
            textBuilder.AppendLine("   </thead>")
            textBuilder.AppendLine("   <tbody>")
            ' When the collection is empty the body holds a single row spanning both columns.
            If Me.ProcedureCollection.Count = 0 Then
                textBuilder.AppendLine("<tr><td colspan='2'>No Procedures Selected.</td></tr>")
            End If

            For Each p As CDAProcedureObs In Me.ProcedureCollection
                ' The ID is the procedure's position, e.g. the first procedure gets "proc-0"; this
                ' value is written back onto the procedure object.
                p.TextReferenceID = "proc-" & Me.ProcedureCollection.IndexOf(p)
                ' Only the description is XML-encoded; the date is written through its ToString as
                ' it stands.
                textBuilder.AppendLine("<tr ID='" & p.TextReferenceID & "'><td>" & p.procedureDescription.ToXMLEncodedString & "</td><td>" & p.ProcedureDate.ToString & "</td></tr>")
            Next

            textBuilder.AppendLine("   </tbody>")
            textBuilder.AppendLine("</table>")
            Return textBuilder.ToString()

        End Function

        ''' <summary>
        ''' Always reports success and records nothing on the document.
        ''' </summary>
        Public Function Validate(doc As CDADocument) As Boolean Implements ICDASection.Validate
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Holds one problem: its code, code system, description and status, its start, resolved and
    ''' inactive times, and the IDs used to link it to narrative text.
    ''' </summary>
    Public Class CDAProblemObs

        Private _startTime As CDADateTime
        Private _resolvedTime As CDADateTime
        Private _inactiveTime As CDADateTime
        Private _problemCodeSystem As String
        Private _statusCode As CDAEnumerations.ProblemStatusCode
        Private _statusDescription As String
        Private _problemID As String
        Private _textReferenceID As String
        Private _problemCode As String
        Private _problemDescription As String
        Public Overloads Property StartTime() As CDADateTime
            Get
                Return _startTime
            End Get
            Set(ByVal Value As CDADateTime)
                _startTime = Value
            End Set
        End Property
        Public Overloads Property ProblemCode() As String
            Get
                Return _problemCode
            End Get
            Set(ByVal Value As String)
                _problemCode = Value
            End Set
        End Property
        Public Overloads Property ProblemDescription() As String
            Get
                Return _problemDescription
            End Get
            Set(ByVal Value As String)
                _problemDescription = Value
            End Set
        End Property
        Public Overloads Property ResolvedTime() As CDADateTime
            Get
                Return _resolvedTime
            End Get
            Set(ByVal Value As CDADateTime)
                _resolvedTime = Value
            End Set
        End Property
        Public Overloads Property ProblemCodeSystem() As String
            Get
                Return _problemCodeSystem
            End Get
            Set(ByVal Value As String)
                _problemCodeSystem = Value
            End Set
        End Property
        Public Overloads Property StatusCode() As CDAEnumerations.ProblemStatusCode
            Get
                Return _statusCode
            End Get
            Set(ByVal Value As CDAEnumerations.ProblemStatusCode)
                _statusCode = Value
            End Set
        End Property
        Public Overloads Property StatusDescription() As String
            Get
                Return _statusDescription
            End Get
            Set(ByVal Value As String)
                _statusDescription = Value
            End Set
        End Property
        Public Overloads Property ProblemID() As String
            Get
                Return _problemID
            End Get
            Set(ByVal Value As String)
                _problemID = Value
            End Set
        End Property
        Public Overloads Property InactiveTime() As CDADateTime
            Get
                Return _inactiveTime
            End Get
            Set(ByVal Value As CDADateTime)
                _inactiveTime = Value
            End Set
        End Property
        Public Overloads Property TextReferenceID() As String
            Get
                Return _textReferenceID
            End Get
            Set(ByVal Value As String)
                _textReferenceID = Value
            End Set
        End Property

        ''' <summary>
        ''' Gives every date field a fresh CDADateTime and every string an empty value, so none of
        ''' them is Nothing after construction; StatusCode stays at the enum's default.
        ''' </summary>
        Public Sub New()
            StartTime = New CDADateTime
            ResolvedTime = New CDADateTime
            InactiveTime = New CDADateTime
            ProblemCode = ""
            ProblemDescription = ""
            ProblemCodeSystem = ""
            StatusDescription = ""
            TextReferenceID = ""
            ProblemID = ""
        End Sub

        ''' <summary>
        ''' Builds a new problem carrying each property of the given one.
        ''' </summary>
        Public Sub New(prob As CDAProblemObs)
            ' Defaults are set first and then overwritten, so every field ends up with the
            ' source's value.
            Me.New()
            Me.StartTime = prob.StartTime
            Me.ResolvedTime = prob.ResolvedTime
            Me.InactiveTime = prob.InactiveTime
            Me.ProblemCode = prob.ProblemCode
            Me.ProblemDescription = prob.ProblemDescription
            Me.ProblemCodeSystem = prob.ProblemCodeSystem
            ' StatusCode is the one value the parameterless constructor does not set, so it is
            ' copied explicitly here along with the rest.
            Me.StatusCode = prob.StatusCode
            Me.StatusDescription = prob.StatusDescription
            Me.TextReferenceID = prob.TextReferenceID
            Me.ProblemID = prob.ProblemID
        End Sub
    End Class

    ''' <summary>
    ''' Holds one allergy: the substance as a medication code, code system and description, the
    ''' reaction and its code, status, start and inactive dates, and the text and record IDs.
    ''' </summary>
    Public Class CDAAllergy

        Private _statusDescription As String
        Private _statusCode As CDAEnumerations.ProblemStatusCode
        Private _allergyID As String
        Private _startDate As CDADateTime
        Private _inactiveDate As CDADateTime
        Private _textReferenceID As String
        Private _reactionDescription As String
        Private _medicationCode As String
        Private _medicationDescription As String
        Private _medicationCodeSystem As String
        Private _reactionCode As String
        Private _reactionCodeSystem As String
        Public Overloads Property StatusDescription() As String
            Get
                Return _statusDescription
            End Get
            Set(ByVal Value As String)
                _statusDescription = Value
            End Set
        End Property
        Public Overloads Property StatusCode() As CDAEnumerations.ProblemStatusCode
            Get
                Return _statusCode
            End Get
            Set(ByVal Value As CDAEnumerations.ProblemStatusCode)
                _statusCode = Value
            End Set
        End Property
        Public Overloads Property AllergyID() As String
            Get
                Return _allergyID
            End Get
            Set(ByVal Value As String)
                _allergyID = Value
            End Set
        End Property
        Public Overloads Property ReactionCode() As String
            Get
                Return _reactionCode
            End Get
            Set(ByVal Value As String)
                _reactionCode = Value
            End Set
        End Property
        Public Overloads Property ReactionCodeSystem() As String
            Get
                Return _reactionCodeSystem
            End Get
            Set(ByVal Value As String)
                _reactionCodeSystem = Value
            End Set
        End Property
        Public Overloads Property ReactionDescription() As String
            Get
                Return _reactionDescription
            End Get
            Set(ByVal Value As String)
                _reactionDescription = Value
            End Set
        End Property
        Public Overloads Property MedicationCode() As String
            Get
                Return _medicationCode
            End Get
            Set(ByVal Value As String)
                _medicationCode = Value
            End Set
        End Property
        Public Overloads Property MedicationDescription() As String
            Get
                Return _medicationDescription
            End Get
            Set(ByVal Value As String)
                _medicationDescription = Value
            End Set
        End Property
        Public Overloads Property MedicationCodeSystem() As String
            Get
                Return _medicationCodeSystem
            End Get
            Set(ByVal Value As String)
                _medicationCodeSystem = Value
            End Set
        End Property
        Public Overloads Property TextReferenceID() As String
            Get
                Return _textReferenceID
            End Get
            Set(ByVal Value As String)
                _textReferenceID = Value
            End Set
        End Property
        Public Overloads Property StartDate() As CDADateTime
            Get
                Return _startDate
            End Get
            Set(ByVal Value As CDADateTime)
                _startDate = Value
            End Set
        End Property
        Public Overloads Property InactiveDate() As CDADateTime
            Get
                Return _inactiveDate
            End Get
            Set(ByVal Value As CDADateTime)
                _inactiveDate = Value
            End Set
        End Property

        ''' <summary>
        ''' Only the two date fields are created here; the string fields remain Nothing until a
        ''' caller sets them, unlike CDAProblemObs.
        ''' </summary>
        Public Sub New()
            StartDate = New CDADateTime
            InactiveDate = New CDADateTime
        End Sub

    End Class

    ''' <summary>
    ''' Holds one medication: its code and description, brand and generic names, route, dose and
    ''' frequency details, status, start and end dates, and the text and record IDs.
    ''' </summary>
    Public Class CDAMedication

        Private _medicationID As String = ""
        Private _medicationCode As String = ""
        Private _medicationCodeSystem As String = ""
        Private _medicationDescription As String = ""
        Private _medicationCodeSystemName As String = ""
        Private _statusCode As String = ""
        Private _startDate As CDADateTime
        Private _endDate As CDADateTime
        Private _doseText As String = ""
        Private _textReferenceID As String = ""
        Private _routeCode As String = ""
        Private _unitOfMeasure As String = ""
        ''' <summary>
        ''' A numeric dose that starts at 0, alongside the free-text DoseText and the separate
        ''' UnitOfMeasure string.
        ''' </summary>
        Private _dosage As Double
        ''' <summary>
        ''' Kept as a String, not a number, so any numeric use requires the caller to parse it.
        ''' </summary>
        Private _frequencyIntervalHoursBetweenDose As String = ""
        Private _frequencyDescription As String = ""
        Private _frequencyIntervalFlag As String = ""
        ''' <summary>
        ''' False until set by a caller.
        ''' </summary>
        Private _singleDose As Boolean
        Private _brandName As String = ""
        Private _brandNameCode As String = ""
        Private _genericName As String = ""
        Private _routeDescription As String = ""
        Private _routeCodeSystem As String = ""
        Private _routeCodeSystemName As String = ""
        Public Property FrequencyDescription As String
            Get
                Return _frequencyDescription
            End Get
            Set(value As String)
                _frequencyDescription = value
            End Set
        End Property
        Public Property FrequencyIntervalHoursBetweenDose As String
            Get
                Return _frequencyIntervalHoursBetweenDose
            End Get
            Set(value As String)
                _frequencyIntervalHoursBetweenDose = value
            End Set
        End Property
        Public Property FrequencyIntervalFlag As String
            Get
                Return _frequencyIntervalFlag
            End Get
            Set(value As String)
                _frequencyIntervalFlag = value
            End Set
        End Property
        Public Property SingleDose As Boolean
            Get
                Return _singleDose
            End Get
            Set(value As Boolean)
                _singleDose = value
            End Set
        End Property
        Public Overloads Property UnitOfMeasure() As String
            Get
                Return _unitOfMeasure
            End Get
            Set(ByVal Value As String)
                _unitOfMeasure = Value
            End Set
        End Property
        Public Overloads Property RouteCode() As String
            Get
                Return _routeCode
            End Get
            Set(ByVal Value As String)
                _routeCode = Value
            End Set
        End Property

        Public Overloads Property RouteDescription() As String
            Get
                Return _routeDescription
            End Get
            Set(ByVal Value As String)
                _routeDescription = Value
            End Set
        End Property

        Public Overloads Property RouteCodeSystem() As String
            Get
                Return _routeCodeSystem
            End Get
            Set(ByVal Value As String)
                _routeCodeSystem = Value
            End Set
        End Property

        Public Overloads Property RouteCodeSystemName() As String
            Get
                Return _routeCodeSystemName
            End Get
            Set(ByVal Value As String)
                _routeCodeSystemName = Value
            End Set
        End Property

        Public Overloads Property Dosage As Double
            Get
                Return _dosage
            End Get
            Set(value As Double)
                _dosage = value
            End Set
        End Property

        Public Overloads Property MedicationCode() As String
            Get
                Return _medicationCode
            End Get
            Set(ByVal Value As String)
                _medicationCode = Value
            End Set
        End Property
        Public Overloads Property MedicationCodeSystem() As String
            Get
                Return _medicationCodeSystem
            End Get
            Set(ByVal Value As String)
                _medicationCodeSystem = Value
            End Set
        End Property
        Public Overloads Property MedicationCodeSystemName() As String
            Get
                Return _medicationCodeSystemName
            End Get
            Set(ByVal Value As String)
                _medicationCodeSystemName = Value
            End Set
        End Property
        Public Overloads Property MedicationDescription() As String
            Get
                Return _medicationDescription
            End Get
            Set(ByVal Value As String)
                _medicationDescription = Value
            End Set
        End Property
        Public Overloads Property StatusCode() As String
            Get
                Return _statusCode
            End Get
            Set(ByVal Value As String)
                _statusCode = Value
            End Set
        End Property
        Public Overloads Property StartDate() As CDADateTime
            Get
                Return _startDate
            End Get
            Set(ByVal Value As CDADateTime)
                _startDate = Value
            End Set
        End Property

        Public Overloads Property EndDate() As CDADateTime
            Get
                Return _endDate
            End Get
            Set(ByVal Value As CDADateTime)
                _endDate = Value
            End Set
        End Property

        Public Overloads Property MedicationID() As String
            Get
                Return _medicationID
            End Get
            Set(ByVal Value As String)
                _medicationID = Value
            End Set
        End Property
        Public Overloads Property DoseText() As String
            Get
                Return _doseText
            End Get
            Set(ByVal Value As String)
                _doseText = Value
            End Set
        End Property
        Public Overloads Property BrandName() As String
            Get
                Return _brandName
            End Get
            Set(ByVal Value As String)
                _brandName = Value
            End Set
        End Property
        Public Overloads Property BrandNameCode() As String
            Get
                Return _brandNameCode
            End Get
            Set(ByVal Value As String)
                _brandNameCode = Value
            End Set
        End Property
        Public Overloads Property GenericName() As String
            Get
                Return _genericName
            End Get
            Set(ByVal Value As String)
                _genericName = Value
            End Set
        End Property
        Public Overloads Property TextReferenceID() As String
            Get
                Return _textReferenceID
            End Get
            Set(ByVal Value As String)
                _textReferenceID = Value
            End Set
        End Property

        ''' <summary>
        ''' Every string field already starts as "" through its initializer; the constructor adds
        ''' fresh start and end dates, so no field of this class starts as Nothing except none of
        ''' the strings.
        ''' </summary>
        Public Sub New()
            StartDate = New CDADateTime
            EndDate = New CDADateTime
            Me.UnitOfMeasure = ""
            Me.RouteCode = ""
            Me.RouteDescription = ""
            Me.DoseText = ""
        End Sub
    End Class


    ''' <summary>
    ''' Holds one immunization: its code, code system, description, date, and the text and record
    ''' IDs.
    ''' </summary>
    Public Class CDAImmunization

        Private _immunizationID As String
        Private _immunizationCode As String
        Private _immunizationCodeSystem As String
        Private _immunizationDescription As String
        Private _immunizationDate As CDADateTime
        Private _textReferenceID As String

        Public Overloads Property ImmunizationCode() As String
            Get
                Return _immunizationCode
            End Get
            Set(ByVal Value As String)
                _immunizationCode = Value

            End Set
        End Property
        Public Overloads Property ImmunizationCodeSystem() As String
            Get
                Return _immunizationCodeSystem
            End Get
            Set(ByVal Value As String)
                _immunizationCodeSystem = Value
            End Set
        End Property
        Public Overloads Property ImmunizationDescription() As String
            Get
                Return _immunizationDescription
            End Get
            Set(ByVal Value As String)
                _immunizationDescription = Value
            End Set
        End Property
        Public Overloads Property ImmunizationDate() As CDADateTime
            Get
                Return _immunizationDate
            End Get
            Set(ByVal Value As CDADateTime)
                _immunizationDate = Value
            End Set
        End Property
        Public Overloads Property ImmunizationID() As String
            Get
                Return _immunizationID
            End Get
            Set(ByVal Value As String)
                _immunizationID = Value
            End Set
        End Property

        Public Overloads Property TextReferenceID() As String
            Get
                Return _textReferenceID
            End Get
            Set(ByVal Value As String)
                _textReferenceID = Value
            End Set
        End Property

        ''' <summary>
        ''' Only the date is created; the string fields stay Nothing until a caller sets them.
        ''' </summary>
        Public Sub New()
            ImmunizationDate = New CDADateTime
        End Sub

    End Class

    ''' <summary>
    ''' Groups observations taken together under one result type; the Results section makes one
    ''' organizer and one narrative table per battery, and VitalSigns one organizer per battery.
    ''' </summary>
    Public Class CDABattery

        Private _batteryTypeCode As CDAEnumerations.ResultTypeCode

        Public Overloads Property BatteryTypeCode() As CDAEnumerations.ResultTypeCode
            Get
                Return _batteryTypeCode
            End Get
            Set(ByVal Value As CDAEnumerations.ResultTypeCode)
                _batteryTypeCode = Value
            End Set
        End Property

        ''' <summary>
        ''' Created with the battery, so it starts empty rather than Nothing; its order sets the
        ''' observation positions in the "obs-N" part of text reference IDs.
        ''' </summary>
        Public Shadows Property ObservationCollection As New isoCollection(Of CDAObservation)

        ''' <summary>
        ''' Defaults to Unknown, which the Results narrative treats as "use the generic 'Results'
        ''' title".
        ''' </summary>
        Public Sub New()
            BatteryTypeCode = CDAEnumerations.ResultTypeCode.Unknown
        End Sub
    End Class

    ''' <summary>
    ''' Holds one measured value: its code and code system, description, value and unit as strings,
    ''' date, any alternate codes, and the text reference ID assigned during narrative generation.
    ''' </summary>
    Public Class CDAObservation

        Private _observationID As String
        ''' <summary>
        ''' Created by its initializer and again in the constructor, so ObservationDate is never
        ''' Nothing on a new instance.
        ''' </summary>
        Private _observationDate As New CDADateTime
        Private _observationValue As String
        Private _observationUnitOfMeasure As String
        Private _observationDescription As String
        ''' <summary>
        ''' Starts empty and is filled in by a section's GenerateDerivedText with a position-based
        ''' ID such as "bat-0-obs-1".
        ''' </summary>
        Private _textReferenceID As String = ""
        Private _observationCode As String
        Private _observationCodeSystem As String
        Private _observationCodeSystemName As String

        Public Overloads Property ObservationCode() As String
            Get
                Return _observationCode
            End Get
            Set(ByVal Value As String)
                _observationCode = Value
            End Set
        End Property
        Public Overloads Property ObservationCodeSystem() As String
            Get
                Return _observationCodeSystem
            End Get
            Set(ByVal Value As String)
                _observationCodeSystem = Value
            End Set
        End Property

        Public Overloads Property ObservationCodeSystemName() As String
            Get
                Return _observationCodeSystemName
            End Get
            Set(ByVal Value As String)
                _observationCodeSystemName = Value
            End Set
        End Property

        Public Overloads Property ObservationDate() As CDADateTime
            Get
                Return _observationDate
            End Get
            Set(ByVal Value As CDADateTime)
                _observationDate = Value
            End Set
        End Property
        Public Overloads Property ObservationID() As String
            Get
                Return _observationID
            End Get
            Set(ByVal Value As String)
                _observationID = Value
            End Set
        End Property
        Public Overloads Property ObservationValue() As String
            Get
                Return _observationValue
            End Get
            Set(ByVal Value As String)
                _observationValue = Value
            End Set
        End Property
        Public Overloads Property ObservationUnitOfMeasure() As String
            Get
                Return _observationUnitOfMeasure
            End Get
            Set(ByVal Value As String)
                _observationUnitOfMeasure = Value
            End Set
        End Property
        Public Overloads Property ObservationDescription() As String
            Get
                Return _observationDescription
            End Get
            Set(ByVal Value As String)
                _observationDescription = Value
            End Set
        End Property
        Public Overloads Property TextReferenceID() As String
            Get
                Return _textReferenceID
            End Get
            Set(ByVal Value As String)
                _textReferenceID = Value
            End Set
        End Property

        ''' <summary>
        ''' Created with the observation, so it starts empty; AddAlternateCode appends to it.
        ''' </summary>
        Public Shadows Property AlternateCodes As New isoCollection(Of ConceptDescriptor)

        ''' <summary>
        ''' The code, value, unit, description and ID strings are left as Nothing until a caller
        ''' sets them.
        ''' </summary>
        Public Sub New()
            ObservationDate = New CDADateTime
            TextReferenceID = ""
        End Sub

        ''' <summary>
        ''' Wraps the four values in a ConceptDescriptor created with "translation" and appends it;
        ''' entries keep insertion order, and duplicates are not checked, so the same code added
        ''' twice appears twice.
        ''' </summary>
        Sub AddAlternateCode(ByVal code As String, ByVal codeSystem As String, ByVal codeSystemName As String, ByVal codeDescription As String)

            Dim alternate As New ConceptDescriptor("translation")
            alternate.Code = code
            alternate.CodeSystem = codeSystem
            alternate.CodeSystemName = codeSystemName
            alternate.DisplayName = codeDescription
            Me.AlternateCodes.Add(alternate)

        End Sub

    End Class


End Namespace
