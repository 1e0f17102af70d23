' Builds CDA clinical-statement objects (acts, observations, substance administrations, products
' and organizers) from the module's source records, and checks them against template conformance
' rules. Each nested class derives from TemplateBase. It holds one CDA object created in its
' constructor, along with that template's IDs and description, and fills the object in Generate by
' copying the template IDs onto it and setting fixed and source-derived codes. Most Generate
' methods then call Validate, which appends messages to the template's own errorMsgs array and
' finally rolls them into the CDADocument passed in. That way one document collects the errors of
' every template generated against it. Exceptions raised inside the Try blocks are recorded
' through AddErrorMsg rather than propagated, and the CDA object is returned even when errors were
' recorded.
Imports Garvefen.cdaModule.CDAEnumerations
Imports Garvefen.cdaModule.CDASections


Namespace cdaModule
''' <summary>
''' Acts only as a container: every template class is nested inside it, and the classes refer to one
''' another through TemplateManager-qualified names such as TemplateManager.TemplateBase.
''' </summary>
Public Class TemplateManager

    ''' <summary>
    ''' Shared base for all templates. It holds the template IDs that Generate copies onto the CDA
    ''' object, a description that the subclasses reuse as the XML comment, and a growing array of
    ''' error messages. Subclasses must supply Validate, and every override shown ends by calling
    ''' RollErrorsToDocumentErrorCollection.
    ''' </summary>
    Public MustInherit Class TemplateBase
        Implements ICDATemplate

        ''' <summary>
        ''' IDs this template asserts; subclass constructors add to it, and each subclass's Generate
        ''' copies them onto its CDA object.
        ''' </summary>
        Public Property TemplateIDs As isoCollection(Of String)
        Public Property TemplateDescription As String Implements ICDATemplate.TemplateDescription
        ''' <summary>
        ''' Stays Nothing until the first AddErrorMsg call; RollErrorsToDocumentErrorCollection
        ''' treats Nothing as having no errors.
        ''' </summary>
        Public Property errorMsgs As String() Implements ICDATemplate.errorMsgs


        ''' <summary>
        ''' Creates the collection before any subclass constructor body runs, so subclass
        ''' constructors can call AddTemplateId or TemplateIDs.Add straight away.
        ''' </summary>
        Public Sub New()
            TemplateIDs = New isoCollection(Of String)
        End Sub

        Public Sub AddTemplateId(ByVal templateId As String) Implements ICDATemplate.AddTemplateId
            TemplateIDs.Add(templateId)
        End Sub

        ''' <summary>
        ''' Appends one message and grows the array by exactly one slot per call. A message flagged
        ''' programmerOnly gets a prefix telling users the error is internal and should be reported.
        ''' Messages passed with programmerOnly False are left as-is, and those are the ones
        ''' describing missing user data such as codes or descriptions.
        ''' </summary>
        Public Sub AddErrorMsg(errorMsg As String, programmerOnly As Boolean) Implements ICDATemplate.AddErrorMsg

            ' First message: ReDim to upper bound 0 creates a one-element array.
            If (errorMsgs Is Nothing) Then
                ReDim errorMsgs(0)
            Else
                ' ReDim Preserve with an upper bound equal to the current Length adds one slot.
                ' For example, Length 2 becomes upper bound 2 and Length 3, and the assignment
                ' below writes the new message at index 2 (Length - 1).
                ReDim Preserve errorMsgs(errorMsgs.Length)
            End If

            If programmerOnly Then
                errorMsg = "INTERNAL ERROR (If you are a user please contact Garvefen and report" _
                    & " this error; it should not have happened): " & errorMsg
            End If
            errorMsgs(errorMsgs.Length - 1) = errorMsg

        End Sub

        ''' <summary>
        ''' Copies this template's messages onto doc.errorMsgs, skipping any text the document
        ''' already holds. Rolling the same template twice, or two templates producing identical
        ''' text, therefore adds each message only once. The template's own array is left intact, so
        ''' later rolls rely on that IndexOf check to avoid repeats.
        ''' </summary>
        Public Function RollErrorsToDocumentErrorCollection(doc As CDADocument) As Boolean Implements ICDATemplate.RollErrorsToDocumentErrorCollection

            ' --- If no error messages, just return
            If (errorMsgs Is Nothing) Then Return True


            For Each errorMsg As String In errorMsgs
                ' An empty document list gets its first slot without a duplicate check, since
                ' there is nothing yet to compare against.
                If doc.errorMsgs Is Nothing Then
                    ReDim doc.errorMsgs(0)
                Else

                    ' Array.IndexOf matches by string equality, so only identical texts are
                    ' skipped; two messages that differ only in the value appended after "Value
                    ' is:" are both kept.
                    If Array.IndexOf(doc.errorMsgs, errorMsg) >= 0 Then
                        ' --- we already have this one
                        Continue For
                    End If

                    ' Grows the document array by one slot, the same way AddErrorMsg grows the
                    ' template array.
                    ReDim Preserve doc.errorMsgs(doc.errorMsgs.Length)
                End If
                doc.errorMsgs(doc.errorMsgs.Length - 1) = errorMsg

            Next errorMsg

        End Function

        ''' <summary>
        ''' Each subclass checks its CDA object here. The overrides return True after their checks
        ''' (ProblemStatusObservation's returns False only when it catches an exception), so callers
        ''' learn about problems through the document's error list, not through the return value.
        ''' </summary>
        Protected MustOverride Function Validate(doc As CDADocument) As Boolean

    End Class

    ''' <summary>
    ''' Produces a purpose Act: an ACT/EVN/completed act coded as the SNOMED CT "Documentation
    ''' procedure". It carries an RSON entry relationship to a nested Act whose code holds the
    ''' caller's purpose code and description.
    ''' </summary>
    Public Class PurposeActivity
        Inherits TemplateManager.TemplateBase

        Public Property ActObject As Act
        Public Property PurposeCode As String
        Public Property PurposeDescription As String

        ''' <summary>
        ''' Private, so instances come only from the two-argument constructor, which runs this first
        ''' to create the outer Act, register the template ID and default both purpose fields to
        ''' empty strings.
        ''' </summary>
        Private Sub New()
            ActObject = New Act("act")
            AddTemplateId("2.16.840.1.113883.10.20.1.30")
            TemplateDescription = "Purpose activity template"
            PurposeCode = ""
            PurposeDescription = ""
        End Sub

        Public Sub New(purposeCode As String, purposeDescription As String)
            Me.New()
            Me.PurposeCode = purposeCode
            Me.PurposeDescription = purposeDescription

        End Sub

        ''' <summary>
        ''' Fills ActObject in place and returns that same instance. A second call adds another RSON
        ''' entry relationship to the same act, because nothing here removes the one added earlier.
        ''' </summary>
        Public Overloads Function Generate(doc As CDADocument) As Act
            Try

                With ActObject
                    For Each templateId As String In TemplateIDs
                        .AddTemplateId(templateId)
                    Next

                    .ClassCode.Code = "ACT"
                    .MoodCode.Code = "EVN"
                    .StatusCode.Code = "completed"
                    ' The outer code is fixed. SetCodeValues receives code, code-system OID,
                    ' code-system name, an empty fourth argument, display name and an empty sixth
                    ' argument.
                    .Code.SetCodeValues("23745001", "2.16.840.1.113883.6.96", "SNOMED CT", "", "Documentation procedure", "")
                    ' Links the outer act to its reason act through a relationship whose typeCode
                    ' is set to RSON in the block below.
                    Dim relatedEntry As New EntryRelationship("entryRelationship")
                    .RelatedEntries.Add(relatedEntry)
                    With relatedEntry
                        .TypeCode = "RSON"
                        Dim Act2 As New Act("act")
                        .ClinicalStatement = Act2
                        With Act2
                            .ClassCode.Code = "ACT"
                            .MoodCode.Code = "EVN"
                            .StatusCode.Code = "completed"
                            ' Only the purpose code and description vary; the code system is
                            ' always the SNOMED CT OID, so the caller's purpose code is emitted as
                            ' a SNOMED CT code.
                            .Code.SetCodeValues(PurposeCode, "2.16.840.1.113883.6.96", "SNOMED CT", "", PurposeDescription, "")
                        End With
                    End With
                End With
                ' The template description doubles as the XML comment on the emitted element.
                ActObject.XMLComment = TemplateDescription
            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in PurposeActivity.Generate) was: " & ex.ToString, True)
            End Try
            ' Validation runs even after a caught exception, so a half-built act still gets
            ' checked and its errors reach doc.
            Me.Validate(doc)
            Return ActObject
        End Function

        ''' <summary>
        ''' Rechecks the fixed values Generate set, then the entry relationships. With no related
        ''' entries it reports CONF-26. Otherwise each entry is checked for typeCode RSON, and for a
        ''' clinical statement whose type is ActBase or has ActBase as its immediate base type.
        ''' </summary>
        Protected Overrides Function Validate(doc As CDADocument) As Boolean
            Try
                With ActObject
                    If .ClassCode.Code <> "ACT" Then AddErrorMsg("PURPOSE ACTIVITY: CCD: CONF-21: The value for Act / @classCode is a purpose activity SHALL be 'ACT' 2.16.840.1.113883.5.6 ActClass STATIC.  Value is: " & .ClassCode.Code, True)
                    If .MoodCode.Code <> "EVN" Then AddErrorMsg("PURPOSE ACTIVITY: CCD: CONF-22: The value for Act / @moodCode in a purpose activity SHALL be 'EVN' 2.16.840.1.113883.5.1001 ActMood STATIC.  Value is: " & .MoodCode.Code, True)
                    If .StatusCode.Code <> "completed" Then AddErrorMsg("PURPOSE ACTIVITY: CCD: CONF-24: The value for Act / statusCode in a purpose activity SHALL be 'completed' 2.16.840.1.113883.5.14 ActStatus STATIC.  Value is: " & .StatusCode.Code, True)
                    If .Code.Code <> "23745001" Then AddErrorMsg("'PURPOSE ACTIVITY: CCD: CONF-25: A purpose activity SHALL contain exactly one Act / code, with a value of '23745001' 'Documentation procedure' 2.16.840.1.113883.6.96 SNOMED CT STATIC.  Value is: " & .Code.Code, True)
                    If .RelatedEntries.Count() < 1 Then
                        AddErrorMsg("'PURPOSE ACTIVITY: CCD: CONF-26: A purpose activity SHALL contain exactly one Act / entryRelationship / @typeCode with a value of 'RSON' 'Has reason' 2.16.840.1.113883.5.1002 ActRelationshipType STATIC", True)
                    Else
                        For Each relatedEntry As EntryRelationship In .RelatedEntries
                            ' intCount is declared inside the loop, so it only ever reflects the
                            ' current entry; the CONF-26 message below is raised for each entry
                            ' whose TypeCode is not RSON.
                            Dim intCount As Integer = 0
                            If relatedEntry.TypeCode = "RSON" Then intCount += 1
                            ' Looks one level up the inheritance chain only: a statement class
                            ' deriving directly from ActBase passes, while a class two levels
                            ' below ActBase is reported.
                            If (relatedEntry.ClinicalStatement.GetType().BaseType IsNot GetType(ActBase)) AndAlso (relatedEntry.ClinicalStatement.GetType() IsNot GetType(ActBase)) Then AddErrorMsg("PURPOSE ACTIVITY: CCD: CONF-27: The target of Act / entryRelationship / @typeCode in a purpose activity SHALL be an Act, Encounter, Observation, Procedure, SubstanceAdministration, or Supply", True)
                            If intCount <> 1 Then AddErrorMsg("'PURPOSE ACTIVITY: CCD: CONF-26: A purpose activity SHALL contain exactly one Act / entryRelationship / @typeCode with a value of 'RSON' 'Has reason' 2.16.840.1.113883.5.1002 ActRelationshipType STATIC", True)
                        Next
                    End If
                End With
            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in PurposeActivity.Validate) was: " & ex.ToString, True)
            End Try
            ' Errors are rolled into doc even when an exception was caught above.
            Me.RollErrorsToDocumentErrorCollection(doc)
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Wraps a problem or an allergy concern in an ACT/EVN act with a null-flavored code. For
    ''' allergies the constructor sets statusCode and effectiveTime; for problems, Generate derives
    ''' them from the problem's dates. Subject observations are attached through AddSubject.
    ''' </summary>
    Public Class ProblemAct
        Inherits TemplateManager.TemplateBase
        ''' <summary>
        ''' Typed as ActBase although constructed as an Act, so Generate returns the base type.
        ''' </summary>
        Public Property ActObject As ActBase
        Public Property RelatedProblemObject As Garvefen.cdaModule.CDASections.CDAProblemObs
        ''' <summary>
        ''' True only when built from a CDAAllergy. Generate and Validate then skip all status and
        ''' effectiveTime logic, because the allergy constructor already set those.
        ''' </summary>
        Private _isAllergy As Boolean

        Private Sub New()
            ActObject = New Act("act")
            TemplateIDs.Add("2.16.840.1.113883.10.20.1.27")
            TemplateDescription = "Problem Act Template"
            _isAllergy = False
        End Sub

        ''' <summary>
        ''' Maps an allergy onto a problem record (start, resolved time and ID), then sets status
        ''' and times from the allergy's StatusDescription, compared in lower case.
        ''' StatusDescription must not be Nothing, since ToLower is called on it directly.
        ''' </summary>
        Public Sub New(ByVal allergy As CDAAllergy)
            Me.New()
            RelatedProblemObject = New CDAProblemObs
            With RelatedProblemObject
                .StartTime = allergy.StartDate
                .ResolvedTime = allergy.InactiveDate
                .ProblemID = allergy.AllergyID
            End With
            _isAllergy = True
            ' "Active" maps to active with a low time only; "inactive" and "suspended" both map to
            ' suspended; "completed" also sets a high time. Each branch uses nullFlavor UNK in
            ' place of a missing date.
            Select Case allergy.StatusDescription.ToLower
                Case "active"
                    ActObject.StatusCode.Code = "active"
                    If allergy.StartDate <> Nothing Then
                        ActObject.EffectiveTime.LowValue.Value = allergy.StartDate
                    Else
                        ActObject.EffectiveTime.LowValue.NullFlavor = "UNK"
                    End If
                Case "inactive", "suspended"
                    ActObject.StatusCode.Code = "suspended"
                    If allergy.StartDate <> Nothing Then
                        ActObject.EffectiveTime.LowValue.Value = allergy.StartDate
                    Else
                        ActObject.EffectiveTime.LowValue.NullFlavor = "UNK"
                    End If
                Case "completed"
                    ActObject.StatusCode.Code = "completed"
                    If allergy.StartDate <> Nothing Then
                        ActObject.EffectiveTime.LowValue.Value = allergy.StartDate
                    Else
                        ActObject.EffectiveTime.LowValue.NullFlavor = "UNK"
                    End If
                    If allergy.InactiveDate <> Nothing Then
                        ActObject.EffectiveTime.HighValue.Value = allergy.InactiveDate
                    Else
                        ActObject.EffectiveTime.HighValue.NullFlavor = "UNK"
                    End If
                Case Else

                    ' Any other status text leaves status and times unset, unless the medication
                    ' description reads "no known allergies". That case is marked active with low
                    ' nullFlavor NA instead of UNK. Generate does not fill the unset case later,
                    ' because _isAllergy is True.
                    If allergy.MedicationDescription.ToLower = "no known allergies" Then
                        ActObject.StatusCode.Code = "active"
                        ActObject.EffectiveTime.LowValue.NullFlavor = "NA"
                    End If
            End Select


        End Sub

        ''' <summary>
        ''' Problem path: stores a new cdaProblemObs constructed from prob (VB names are
        ''' case-insensitive, so this is the CDAProblemObs type) and leaves status and times for
        ''' Generate to derive.
        ''' </summary>
        Public Sub New(ByVal prob As cdaProblemObs)
            Me.New()
            RelatedProblemObject = New cdaProblemObs(prob)
        End Sub

        ''' <summary>
        ''' Marks the caller's relationship as SUBJ, sets inversionInd only when a non-empty value
        ''' is passed, and attaches it. Subjects must be added before Generate, because Generate's
        ''' Validate reports CONF-151 when the act has no entry relationship.
        ''' </summary>
        Public Sub AddSubject(ByVal relatedEntry As EntryRelationship, Optional inversionInd As String = "")
            Try
                With relatedEntry
                    .TypeCode = "SUBJ"
                    If inversionInd <> "" Then .InversionInd = inversionInd
                End With

                ActObject.RelatedEntries.Add(relatedEntry)

            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in ProblemAct.AddSubject) was: " & ex.ToString, True)
            End Try

        End Sub

        ''' <summary>
        ''' Sets the fixed ACT/EVN codes and an id whose extension is the problem ID. It then sets a
        ''' code with nullFlavor NA and, for problems only, derives status and effectiveTime from
        ''' the problem's dates.
        ''' </summary>
        Public Overloads Function Generate(doc As CDADocument) As ActBase
            Try

                With ActObject
                    For Each templateId As String In TemplateIDs
                        .AddTemplateId(templateId)
                    Next

                    .ClassCode.Code = "ACT"
                    .MoodCode.Code = "EVN"

                    With .ID
                        .Extension = RelatedProblemObject.ProblemID
                        ' When no hospital root is configured, the id root is left at whatever the
                        ' id object already holds.
                        If modCDAGlobalSettings.HospitalRoot <> "" Then
                            .Root = modCDAGlobalSettings.HospitalRoot
                        End If
                    End With
                    .Code.NullFlavor = "NA"
                    ' Status is derived in order, with later steps overriding earlier ones: an
                    ' inactive time gives suspended, a resolved time then gives completed, and a
                    ' still-empty code becomes active. Examples: InactiveTime and ResolvedTime
                    ' both set gives completed; only InactiveTime gives suspended; neither gives
                    ' active.
                    If Not _isAllergy Then
                        If RelatedProblemObject.InactiveTime <> Nothing Then
                            .StatusCode.Code = "suspended"
                        End If
                        If RelatedProblemObject.ResolvedTime <> Nothing Then
                            .StatusCode.Code = "completed"
                        End If

                        ' A missing start time also puts nullFlavor UNK on the status code, in
                        ' addition to whichever code is chosen.
                        If RelatedProblemObject.StartTime = Nothing Then
                            .StatusCode.NullFlavor = "UNK"
                        End If

                        If .StatusCode.Code = "" Then .StatusCode.Code = "active"

                        ' With no start time the whole interval gets nullFlavor UNK. Otherwise low
                        ' is the start time, and high is the resolved time, or UNK when the status
                        ' is completed and no resolved time exists.
                        If RelatedProblemObject.StartTime = Nothing Then
                            .EffectiveTime.NullFlavor = "UNK"
                        Else
                            .EffectiveTime.LowValue.Value = RelatedProblemObject.StartTime

                            If RelatedProblemObject.ResolvedTime <> Nothing Then
                                .EffectiveTime.HighValue.Value = RelatedProblemObject.ResolvedTime
                            ElseIf .StatusCode.Code = "completed" Then
                                .EffectiveTime.HighValue.NullFlavor = "UNK"
                            End If
                        End If
                    End If
                End With
                ActObject.XMLComment = TemplateDescription
            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in ProblemAct.Generate) was: " & ex.ToString, True)
            End Try
            ' Validate runs whether or not generation threw.
            Validate(doc)
            Return ActObject
        End Function

        ''' <summary>
        ''' Checks the fixed codes, a non-empty problem ID and the NA code nullFlavor. For problems
        ''' only, it checks the IHE low/high rules against the status. It ends with the CONF-151
        ''' entry-relationship count.
        ''' </summary>
        Protected Overrides Function Validate(doc As CDADocument) As Boolean
            Try
                With ActObject

                    If .ClassCode.Code <> "ACT" Then AddErrorMsg("PROBLEM ACT: CCD: CONF-146: The value for Act / @classCode in a problem act SHALL be 'ACT' 2.16.840.1.113883.5.6 ActClass STATIC  Value is: " & .ClassCode.Code, True)
                    If .MoodCode.Code <> "EVN" Then AddErrorMsg("PROBLEM ACT: CCD: CONF-147: The value for Act / @moodCode in a problem act SHALL be 'EVN' 2.16.840.1.113883.5.1001 ActMood STATIC.  Value is: " & .MoodCode.Code, True)


                    ' Required for both allergy and problem acts; the message is flagged
                    ' programmerOnly, so users see the internal-error prefix.
                    If RelatedProblemObject.ProblemID = "" Then
                        AddErrorMsg("Problem ID is required", True)
                    End If

                    If .Code.NullFlavor <> "NA" Then AddErrorMsg("PROBLEM ACT: CCD: CONF-149: The value for Act / code / @nullFlavor in a problem act SHALL be 'NA' 'Not applicable' 2.16.840.1.113883.5.1008 NullFlavor STATIC.  Value is: " & .Code.NullFlavor, True)
                    If Not _isAllergy Then
                        ' Reports a missing low only when the interval carries its own nullFlavor
                        ' while low has neither a value nor a nullFlavor.
                        If .EffectiveTime.LowValue.Value = Nothing AndAlso .EffectiveTime.NullFlavor <> "" AndAlso .EffectiveTime.LowValue.NullFlavor = "" Then
                            AddErrorMsg("PROBLEM ACT: IHE: The <effectiveTime> element records the starting and ending times during which the concern was " _
                                        & "active. The <low> element shall be present.", True)
                        End If
                        ' A completed concern needs a high value, or a nullFlavor on either high
                        ' or the whole interval.
                        If .StatusCode.Code = "completed" AndAlso .EffectiveTime.HighValue.Value = Nothing AndAlso .EffectiveTime.NullFlavor = "" AndAlso .EffectiveTime.HighValue.NullFlavor = "" Then
                            AddErrorMsg("PROBLEM ACT: IHE: The <effectiveTime> element records the starting and ending times during which the concern was " _
                                        & "active. The <low> element shall be present. The <high> element shall be present for concerns in the " _
                                        & "completed or aborted state, and shall not be present otherwise.", True)
                        End If
                        ' Conversely, a high value is reported unless the status is completed or
                        ' suspended, or high itself carries a nullFlavor.
                        If .StatusCode.Code <> "completed" AndAlso .StatusCode.Code <> "suspended" AndAlso .EffectiveTime.HighValue.Value <> Nothing AndAlso .EffectiveTime.HighValue.NullFlavor = "" Then
                            AddErrorMsg("PROBLEM ACT: IHE: The <effectiveTime> element records the starting and ending times during which the concern was " _
                                        & "active. The <low> element shall be present. The <high> element shall be present for concerns in the " _
                                        & "completed or aborted state, and shall not be present otherwise.", True)
                        End If
                    End If
                    If .RelatedEntries.Count() < 1 Then
                        AddErrorMsg("PROBLEM ACT: CCD: CONF-151: A problem act SHALL contain one or more Act / entryRelationship.", True)
                    End If
                End With
            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in ProblemAct.Validate) was: " & ex.ToString, True)
            End Try
            Me.RollErrorsToDocumentErrorCollection(doc)
            Return True
        End Function
    End Class


    ''' <summary>
    ''' Builds the OBS/EVN problem observation coded 55607006 "Problem", whose value carries the
    ''' problem code. It can point to other entries through REFR relationships.
    ''' </summary>
    Public Class ProblemObservation
        Inherits TemplateManager.TemplateBase
        Public Property ObservationObject As Observation(Of CodedWithEquivalents)
        Public Property ProblemCode As String
        Public Property ProblemCodeSystem As String
        Public Property ProblemDescription As String
        ''' <summary>
        ''' Holds the onset and resolved dates collected at construction; Generate puts it on the
        ''' observation only when it has data.
        ''' </summary>
        Public Property EffectiveTime As IntervalOfTime
        Public Property TextReferenceID As String
        ''' <summary>
        ''' Shares its name with the constructor parameter; inside that constructor, Me.problemId
        ''' selects the property.
        ''' </summary>
        Public Property problemId As String


        Private Sub New()
            ObservationObject = New Observation(Of CodedWithEquivalents)("observation")
            AddTemplateId("2.16.840.1.113883.10.20.1.28")
            TemplateDescription = "Problem observation"
            EffectiveTime = New IntervalOfTime("effectiveTime")
        End Sub

        Public Sub New(ByVal problemId As String, ByVal onsetDate As CDADateTime, ByVal resolvedDate As CDADateTime, ByVal problemCode As String, ByVal problemCodeSystem As String, ByVal problemDescription As String)
            Me.New()
            ' Only non-Nothing dates are copied, so an interval with neither date stays empty and
            ' Generate marks the observation's time UNK.
            If onsetDate <> Nothing Then EffectiveTime.LowValue.Value = onsetDate
            If resolvedDate <> Nothing Then EffectiveTime.HighValue.Value = resolvedDate
            Me.ProblemCode = problemCode
            Me.ProblemCodeSystem = problemCodeSystem
            Me.ProblemDescription = problemDescription
            Me.problemId = problemId
        End Sub

        ''' <summary>
        ''' Additionally keeps the narrative reference ID, which Generate uses for both the text and
        ''' the value's originalText.
        ''' </summary>
        Public Sub New(ByVal prob As CDAProblemObs)
            Me.New(prob.ProblemID, prob.StartTime, prob.ResolvedTime, prob.ProblemCode, prob.ProblemCodeSystem, prob.ProblemDescription)
            Me.TextReferenceID = prob.TextReferenceID
        End Sub

        ''' <summary>
        ''' Forces typeCode REFR on the caller's relationship before attaching it, overwriting any
        ''' earlier typeCode.
        ''' </summary>
        Public Sub AddRefersTo(relatedEntry As EntryRelationship)
            relatedEntry.TypeCode = "REFR"
            ObservationObject.RelatedEntries.Add(relatedEntry)
        End Sub

        ''' <summary>
        ''' Fills the observation in place: fixed OBS/EVN/completed codes, an id, text and time, the
        ''' fixed problem-type code, and a CD value built from the problem code. It then validates
        ''' and returns the same instance.
        ''' </summary>
        Public Overloads Function Generate(doc As CDADocument) As ActBase
            Try

                With ObservationObject
                    For Each templateId As String In TemplateIDs
                        .AddTemplateId(templateId)
                    Next
                    .ClassCode.Code = "OBS"
                    .MoodCode.Code = "EVN"
                    With .ID
                        ' With a problem ID, the id is that extension plus the configured hospital
                        ' root. Without one, a new GUID becomes the root with no extension, so
                        ' every call produces a different id.
                        If Me.problemId <> "" Then
                            .Extension = Me.problemId
                            .Root = modCDAGlobalSettings.HospitalRoot
                        Else
                            .Root = Guid.NewGuid.ToString
                        End If
                    End With
                    ' Text becomes a reference to the narrative element "#" plus the ID; with no
                    ' ID, Text is left untouched.
                    If Me.TextReferenceID <> "" Then
                        .Text = "<reference value='#" & Me.TextReferenceID & "'/>"
                    End If

                    .StatusCode.Code = "completed"
                    ' Uses this template's interval only when it holds a date; otherwise the
                    ' observation's own interval is marked UNK.
                    If EffectiveTime.HasData() Then
                        .EffectiveTime = EffectiveTime
                    Else
                        .EffectiveTime.NullFlavor = "UNK"
                    End If

                    With .Code
                        .Code = "55607006"
                        .DisplayName = "Problem"
                        .CodeSystem = "2.16.840.1.113883.6.96"
                        .CodeSystemName = "SNOMED-CT"
                    End With

                    ' A fresh value object replaces any earlier one on every call.
                    .ObsValue = New Any(Of CodedWithEquivalents)
                    .ObsValue.Value = New CodedWithEquivalents("value")

                    With .ObsValue
                        .XSITypeCode = "CD"
                        ' Only codes whose system is the SNOMED CT OID go directly into the value.
                        ' A code from any other system yields a value with nullFlavor UNK,
                        ' carrying that code, its description and its system as a single
                        ' translation.
                        If ProblemCodeSystem <> "2.16.840.1.113883.6.96" Then
                            .Value.NullFlavor = "UNK"
                            Dim newTrans As ConceptDescriptor = New ConceptDescriptor()
                            With newTrans
                                .Code = Me.ProblemCode
                                Dim transDisplayName As String = Me.ProblemDescription
                                ' Only a description containing an angle bracket is passed through
                                ' ToXMLEncodedString; any other text is used as-is.
                                If transDisplayName.Contains("<") OrElse transDisplayName.Contains(">") Then transDisplayName = transDisplayName.ToXMLEncodedString
                                .DisplayName = transDisplayName
                                .CodeSystem = Me.ProblemCodeSystem
                            End With
                            .Value.AddTranslation(newTrans)
                        Else
                            .Value.Code = Me.ProblemCode
                            .Value.CodeSystem = Me.ProblemCodeSystem
                            Dim valueDisplayName As String = Me.ProblemDescription
                            If valueDisplayName.Contains("<") OrElse valueDisplayName.Contains(">") Then valueDisplayName = valueDisplayName.ToXMLEncodedString
                            .Value.DisplayName = valueDisplayName
                        End If
                        ' The narrative reference also goes into the value's originalText.
                        ' Validate requires it whenever the value is null-flavored, so a problem
                        ' coded outside SNOMED CT needs a TextReferenceID to avoid that message.
                        If Me.TextReferenceID <> "" Then
                            .Value.OriginalText = "<reference value='#" & Me.TextReferenceID & "'/>"
                        End If
                    End With

                End With
                Me.ObservationObject.XMLComment = TemplateDescription
            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in ProblemObservation.Generate) was: " & ex.ToString, True)
            End Try
            Me.Validate(doc)
            Return Me.ObservationObject
        End Function

        ''' <summary>
        ''' Checks the fixed codes, the id extension, the narrative reference and the coded value,
        ''' then rolls all messages into doc.
        ''' </summary>
        Protected Overrides Function Validate(doc As CDADocument) As Boolean
            Try

                With ObservationObject

                    If .ClassCode.Code <> "OBS" Then AddErrorMsg("PROBLEM OBSERVATION: IHE: The basic pattern for reporting a problem uses the CDA <observation> element, setting the classCode='OBS' to represent that this is an observation of a problem, and the moodCode='EVN', to represent that this is an observation that has in fact taken place. ", True)
                    If .MoodCode.Code <> "EVN" Then AddErrorMsg("PROBLEM OBSERVATION: CCD: CONF-155: The value for Observation / @moodCode in a problem observation SHALL be 'EVN' 2.16.840.1.113883.5.1001 ActMood STATIC", True)
                    With .ID
                        ' Reports an id without an extension.
                        If .Extension = "" Then AddErrorMsg("PROBLEM OBSERVATION: IHE: The specific observation being recorded must have an identifier (<id>) that shall be provided for tracking purposes. If the source EMR does not or cannot supply an intrinsic identifier, then a GUID shall be provided as the root, with no extension", True)
                    End With

                    ' The text reference is checked only when a TextReferenceID was supplied.
                    If Me.TextReferenceID <> "" Then
                        If .Text.IndexOf("<reference") = -1 Then
                            AddErrorMsg("PROBLEM OBSERVATION: IHE: The <text> element is required and points to the text describing the problem being recorded; " _
                                        & "including any dates, comments, et cetera. ", True)
                        End If
                    End If

                    If .StatusCode.Code <> "completed" Then AddErrorMsg("PROBLEM OBSERVATION: CCD: CONF-157: The value for Observation / statusCode in a problem observation SHALL be 'completed' 2.16.840.1.113883.5.14 ActStatus STATIC", True)
                    With .Code
                        If .Code <> "55607006" Then AddErrorMsg("PROBLEM OBSERVATION: C83-[DE-7.02-1] The problem type SHALL be coded as specified in HITSP/C80 Section 2.2.3.1.2 Problem Type.  Iso: Currently restricted to 55607006.", True)
                        If .CodeSystem <> "2.16.840.1.113883.6.96" Then AddErrorMsg("PROBLEM OBSERVATION: C83-[DE-7.02-1] The problem type SHALL be coded as specified in HITSP/C80 Section 2.2.3.1.2 Problem Type.  Iso: Currently restricted to 2.16.840.1.113883.6.96.", True)
                        If .CodeSystemName <> "SNOMED-CT" Then AddErrorMsg("PROBLEM OBSERVATION: C83-[DE-7.02-1] The problem type SHALL be coded as specified in HITSP/C80 Section 2.2.3.1.2 Problem Type.  Iso: Currently restricted to SNOMED-CT", True)
                    End With
                    With .ObsValue

                        If .XSITypeCode <> "CD" Then AddErrorMsg("PROBLEM OBSERVATION: The <value> element must be of type CD", True)
                        ' The three required-field checks apply only to a directly coded value, so
                        ' a null-flavored translated value skips them. They are user-facing
                        ' (programmerOnly False) and append the description so the user can find
                        ' the record.
                        If .Value.NullFlavor = Nothing AndAlso .Value.Code = Nothing Then
                            Dim msg As String = "Problem code is a required field.  "
                            If Me.ProblemDescription <> "" Then msg = msg & "(" & Me.ProblemDescription & ")"
                            AddErrorMsg(msg, False)
                        End If
                        If .Value.NullFlavor = Nothing AndAlso .Value.CodeSystem = Nothing Then
                            Dim msg As String = "Problem codesystem is a required field.  "
                            If Me.ProblemDescription <> "" Then msg = msg & "(" & Me.ProblemDescription & ")"
                            AddErrorMsg(msg, False)
                        End If
                        If .Value.NullFlavor = Nothing AndAlso .Value.DisplayName = Nothing Then
                            Dim msg As String = "Problem Description is a required field.  "
                            If Me.ProblemDescription <> "" Then msg = msg & "(" & Me.ProblemDescription & ")"
                            AddErrorMsg(msg, False)
                        End If

                        ' A null-flavored value must link back to the narrative through a
                        ' reference in its originalText.
                        If .Value.NullFlavor <> Nothing AndAlso .Value.OriginalText.IndexOf("<reference") = -1 Then
                            AddErrorMsg("PROBLEM OBSERVATION: IHE: The <value> contains a <reference> to the <originalText> in order to link the coded value to the problem narrative text", True)
                        End If
                    End With
                End With
            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in ProblemObservation.Validate) was: " & ex.ToString, True)
            End Try
            Me.RollErrorsToDocumentErrorCollection(doc)
            Return True

        End Function

    End Class

    ''' <summary>
    ''' Specializes Status for problem status. It inherits the status template ID and observation,
    ''' replaces the description, builds the observation during construction, and validates the
    ''' value against a fixed list of eight codes.
    ''' </summary>
    Public Class ProblemStatusObservation
        Inherits TemplateManager.Status

        ''' <summary>
        ''' Status's protected constructor runs first, creating the observation and adding the
        ''' status template ID; only the description is replaced here.
        ''' </summary>
        Private Sub New()
            TemplateDescription = " Problem Status Observation"
        End Sub

        Private Sub New(statusCode As String, statusCodeSystem As String, statusDescription As String)
            Me.New()
            Me.StatusCode = statusCode
            Me.StatusCodeSystem = statusCodeSystem
            Me.StatusDescription = statusDescription
        End Sub

        ''' <summary>
        ''' Converts the problem's status enumeration to its string code and pairs it with the
        ''' SNOMED CT OID and the status description. It then immediately runs Status.Generate, so
        ''' the observation is fully built once the constructor returns.
        ''' </summary>
        Public Sub New(ByVal doc As CDADocument, ByVal prob As CDAProblemObs)
            Me.New(ConvertEnumerationToString(prob.StatusCode), "2.16.840.1.113883.6.96", prob.StatusDescription)
            ' MyBase.Generate does not validate, and it sets the XML comment from the description
            ' already replaced above.
            Me.ObservationObject = MyBase.Generate(doc)
        End Sub
        ''' <summary>
        ''' Validates and re-sets the XML comment only. It does not rebuild the observation, so
        ''' changing StatusCode after construction has no effect on the output.
        ''' </summary>
        Public Overloads Function Generate(doc As CDADocument) As Observation(Of CodedWithEquivalents)
            Try
                Dim Obs As Observation(Of CodedWithEquivalents) = ObservationObject

                Validate(doc)
                ObservationObject.XMLComment = TemplateDescription
            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in ProblemStatusObservation.Generate) was: " & ex.ToString, True)
            End Try
            Return ObservationObject
        End Function

        ''' <summary>
        ''' Accepts the value code only if it is one of the listed codes; anything else, including
        ''' an empty code, reports CONF-164. The Status checks on class, mood, code and value type
        ''' are not run from this override.
        ''' </summary>
        Protected Overrides Function Validate(doc As CDADocument) As Boolean
            Try
                Select Case ObservationObject.ObsValue.Value.Code
                    Case "55561003", "73425007", "90734009", "7087005", "255227004", "415684004", "410516002", "413322009"
                    Case Else
                        AddErrorMsg("PROBLEM STATUS OBSERVATION: CCD: CONF-164: The value for Observation / value in a problem status observation SHALL be selected from ValueSet 2.16.840.1.113883.1.11.20.13 ProblemStatusCode STATIC 20061017.", True)
                End Select

            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in ProblemStatusObservation.Validate) was: " & ex.ToString, True)
                ' On an exception this returns before the roll below, so that message stays only
                ' in this template's errorMsgs.
                Return False
            End Try
            Me.RollErrorsToDocumentErrorCollection(doc)
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Generic status observation: OBS/EVN/completed, coded LOINC 33999-4, with a CE value carrying
    ''' the caller's status code, system and description. Subclasses build on it by calling its
    ''' Generate from their constructors.
    ''' </summary>
    Public Class Status
        Inherits TemplateManager.TemplateBase
        Public Property ObservationObject As Observation(Of CodedWithEquivalents)
        Public Property StatusCode As String
        Public Property StatusCodeSystem As String
        Public Property StatusDescription As String

        ''' <summary>
        ''' Protected, so subclasses start from an empty observation with this template's ID already
        ''' registered.
        ''' </summary>
        Protected Sub New()
            ObservationObject = New Observation(Of CodedWithEquivalents)("observation")
            AddTemplateId("2.16.840.1.113883.10.20.1.50")
            TemplateDescription = "Status Template"
        End Sub

        Public Sub New(statusCode As String, statusCodeSystem As String, statusDescription As String)
            Me.New()
            Me.StatusCode = statusCode
            Me.StatusCodeSystem = statusCodeSystem
            Me.StatusDescription = statusDescription
        End Sub

        ''' <summary>
        ''' Subclasses declare a Generate with the same signature using Overloads, which hides this
        ''' one; a call through a Status-typed reference still runs this method. It does not call
        ''' Validate.
        ''' </summary>
        Public Function Generate(doc As CDADocument) As Observation(Of CodedWithEquivalents)
            Try
                With ObservationObject
                    For Each templateId As String In TemplateIDs
                        .AddTemplateId(templateId)
                    Next

                    .ClassCode.Code = "OBS"
                    .MoodCode.Code = "EVN"
                    .Code.Code = "33999-4"
                    .Code.CodeSystem = "2.16.840.1.113883.6.1"
                    .Code.CodeSystemName = "LOINC"
                    .StatusCode.Code = "completed"

                    ' Replaces any existing value object, so repeated calls leave a single value.
                    .ObsValue = New Any(Of CodedWithEquivalents)
                    .ObsValue.Value = New CodedWithEquivalents("value")

                    With .ObsValue
                        .XSITypeCode = "CE"
                        With .Value
                            .Code = Me.StatusCode
                            .CodeSystem = StatusCodeSystem
                            .DisplayName = StatusDescription
                        End With
                    End With
                End With
                Me.ObservationObject.XMLComment = TemplateDescription
            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in Status.Generate) was: " & ex.ToString, True)
            End Try

            Return ObservationObject
        End Function

        ''' <summary>
        ''' Checks the fixed LOINC code, the class, mood and status codes, and the value type, then
        ''' rolls messages into doc. It also copies the template IDs onto the observation again
        ''' before checking.
        ''' </summary>
        Protected Overrides Function Validate(doc As CDADocument) As Boolean
            Try
                With ObservationObject
                    For Each templateId As String In TemplateIDs
                        .AddTemplateId(templateId)
                    Next


                    If .ClassCode.Code <> "OBS" Then AddErrorMsg("STATUS TEMPLATE: CCD: CONF-510: The value for Observation / @classCode in a status observation SHALL be OBS 2.16.840.1.113883.5.6 ActClass STATIC.  The ClassCode is: " & .ClassCode.Code, True)
                    If .MoodCode.Code <> "EVN" Then AddErrorMsg("STATUS TEMPLATE: CCD: CONF-511: The value for Observation / @moodCode in a status observation SHALL be EVN 2.16.840.1.113883.5.1001 ActMood STATIC.  The MoodCode is: " & .MoodCode.Code, True)

                    With .Code
                        If .Code <> "33999-4" Then AddErrorMsg("STATUS TEMPLATE: CCD: CONF-513: The value for Observation / code in a status observation SHALL be 33999-4 Status 2.16.840.1.113883.6.1 LOINC STATIC.  The code is: " & .Code, True)

                        If .CodeSystem <> "2.16.840.1.113883.6.1" Then AddErrorMsg("STATUS TEMPLATE: CCD: CONF-513: The value for Observation / code in a status observation SHALL be 33999-4 Status 2.16.840.1.113883.6.1 LOINC STATIC.  The CodeSystem is: " & .CodeSystem, True)

                        If .CodeSystemName <> "LOINC" Then AddErrorMsg("STATUS TEMPLATE: CCD: CONF-513: The value for Observation / code in a status observation SHALL be 33999-4 Status 2.16.840.1.113883.6.1 LOINC STATIC.  The CodeSystemName is: " & .CodeSystemName, True)
                    End With

                    ' An empty statusCode gives a user-facing message; any other value that is not
                    ' completed is reported as internal.
                    If .StatusCode.Code = "" Then
                        AddErrorMsg("STATUS TEMPLATE: CCD CONF-514 A status observation SHALL contain exactly one Observation / statusCode.  The statusCode is an empty string.", False)
                    ElseIf .StatusCode.Code <> "completed" Then
                        AddErrorMsg("STATUS TEMPLATE: CCD: CONF-515: The value for Observation / statusCode in a status observation SHALL be completed 2.16.840.1.113883.5.14 ActStatus STATIC.  The statusCode is: " & .StatusCode.Code, True)
                    End If

                    ' A missing value object or value is reported first, so the type check in the
                    ' ElseIf never reads a Nothing ObsValue.
                    If .ObsValue Is Nothing OrElse .ObsValue.Value Is Nothing Then
                        AddErrorMsg("STATUS TEMPLATE: CCD CONF-516 requires a status observation be specified", False)
                    ElseIf .ObsValue.XSITypeCode <> "CE" Then
                        AddErrorMsg("STATUS TEMPLATE: CCD: CONF-516: A status observation SHALL contain exactly one Observation / value, which SHALL be of datatype CE.  The type is: " & .ObsValue.XSITypeCode, True)
                    End If
                End With
            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in Status.Validate) was: " & ex.ToString, True)
            End Try
            Me.RollErrorsToDocumentErrorCollection(doc)
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Builds the alert observation for an allergy: OBS/EVN/completed with a fixed code, and a
    ''' value that repeats the agent's medication code. It adds a consumable participant for the
    ''' agent, and optional REFR and MFST entry relationships.
    ''' </summary>
    Public Class AlertObservation
        Inherits TemplateManager.TemplateBase
        Public Property ObservationObject As Observation(Of ConceptDescriptor)
        Public Property EffectiveTime As IntervalOfTime
        Public Property TextReferenceID As String
        ''' <summary>
        ''' Set by AddMedicationAsAgent. Generate fills the observation value only when this is not
        ''' Nothing, so AddMedicationAsAgent must run before Generate for the value to carry the
        ''' medication code.
        ''' </summary>
        Public Property RelatedAllergyObj As CDAAllergy

        ''' <summary>
        ''' Public, unlike most template constructors here; the template ID is added straight to the
        ''' collection.
        ''' </summary>
        Public Sub New()
            ObservationObject = New Observation(Of ConceptDescriptor)("observation")
            TemplateIDs.Add("2.16.840.1.113883.10.20.1.18")
            TemplateDescription = "Alert Observation Template"
            EffectiveTime = New IntervalOfTime("effectiveTime")
        End Sub

        Public Sub AddRefersTo(ByVal relatedEntry As EntryRelationship)
            relatedEntry.TypeCode = "REFR"
            ObservationObject.RelatedEntries.Add(relatedEntry)
        End Sub

        ''' <summary>
        ''' Records the allergy as the agent: a CSM participant playing a MANU role, whose MMAT
        ''' entity is coded with the allergy's medication code and named by its description. It also
        ''' keeps the allergy and its text reference ID for Generate. Each call adds another
        ''' participant.
        ''' </summary>
        Public Sub AddMedicationAsAgent(ByVal allergy As CDAAllergy)
            Try

                Me.TextReferenceID = allergy.TextReferenceID
                Me.RelatedAllergyObj = allergy

                Dim relatedParticipant As New Participant("participant")
                Me.ObservationObject.RelatedParticipants.Add(relatedParticipant)
                With relatedParticipant
                    .TypeCode = "CSM"
                    With .ParticipantRole
                        .ClassCode = "MANU"
                        With .PlayingEntity
                            .ClassCode = "MMAT"
                            With .Code
                                .Code = allergy.MedicationCode
                                .CodeSystem = allergy.MedicationCodeSystem
                                .DisplayName = allergy.MedicationDescription
                                ' The reference uses the same narrative ID that Generate later
                                ' writes into the observation text.
                                If Me.TextReferenceID <> "" Then
                                    .OriginalText += "<reference value='#" & allergy.TextReferenceID & "'/>"
                                End If
                            End With
                            .Name.Name = allergy.MedicationDescription
                        End With
                    End With
                End With
            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in AlertObservation.AddMedicationAsAgent) was: " & ex.ToString, True)
            End Try
        End Sub

        ''' <summary>
        ''' MFST marks the related reaction observation as a manifestation of this alert.
        ''' </summary>
        Public Sub AddReactionObservation(ByVal relatedEntry As EntryRelationship)
            relatedEntry.TypeCode = "MFST"
            ObservationObject.RelatedEntries.Add(relatedEntry)
        End Sub

        ''' <summary>
        ''' Fills the observation in place and returns it without calling Validate. Errors recorded
        ''' here reach doc only if Validate or RollErrorsToDocumentErrorCollection is called
        ''' separately.
        ''' </summary>
        Public Overloads Function Generate(doc As CDADocument) As Observation(Of ConceptDescriptor)
            Try
                With ObservationObject

                    For Each templateId As String In Me.TemplateIDs
                        .AddTemplateId(templateId)
                    Next

                    ' A new GUID root is assigned on every call, so the id changes between calls.
                    .ID.Root = Guid.NewGuid.ToString
                    .ClassCode.Code = "OBS"
                    .MoodCode.Code = "EVN"

                    If Me.TextReferenceID <> "" Then
                        .Text = "<reference value='#" & Me.TextReferenceID & "'/>"
                    End If


                    .StatusCode.Code = "completed"
                    ' Unlike ProblemObservation, an interval without dates is left off rather than
                    ' marked UNK.
                    If EffectiveTime.HasData() Then
                        .EffectiveTime = EffectiveTime
                    End If
                    With .Code
                        .Code = "416098002"
                        .CodeSystem = "2.16.840.1.113883.6.96"
                        .DisplayName = "Drug Allergy (disorder)"
                    End With

                    .ObsValue = New Any(Of ConceptDescriptor)
                    .ObsValue.Value = New ConceptDescriptor("value")

                    With .ObsValue
                        .XSITypeCode = "CD"
                        If RelatedAllergyObj IsNot Nothing Then

                            With .Value
                                .Code = Me.RelatedAllergyObj.MedicationCode
                                .CodeSystem = Me.RelatedAllergyObj.MedicationCodeSystem
                                .DisplayName = Me.RelatedAllergyObj.MedicationDescription
                            End With
                        End If
                    End With
                End With
                ObservationObject.XMLComment = TemplateDescription
            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in AlertObservation.Generate) was: " & ex.ToString, True)
            End Try

            Return ObservationObject
        End Function

        ''' <summary>
        ''' Generate does not call this. It assigns a fresh GUID root before checking, then compares
        ''' class, mood, status and the observation code fields with fixed values.
        ''' </summary>
        Protected Overrides Function Validate(doc As CDADocument) As Boolean
            Try

                With Me.ObservationObject
                    .ID.Root = Guid.NewGuid.ToString
                    If .ClassCode.Code <> "OBS" Then AddErrorMsg("ALERT OBSERVATION: The value for ClassCode should be OBS", True)
                    If .MoodCode.Code <> "EVN" Then AddErrorMsg("ALERT OBSERVATION: CCD: CONF-263: The value for Observation / @moodCode in an alert observation SHALL be EVN 2.16.840.1.113883.5.1001 ActMood STATIC.", True)
                    If Me.TextReferenceID.IndexOf("<reference") = -1 Then

                    End If

                    If .StatusCode.Code <> "completed" Then AddErrorMsg("ALERT OBSERVATION: CCD: CONF-265: The value for Observation / statusCode in an alert observation SHALL be 'completed' 2.16.840.1.113883.5.14 ActStatus STATIC", True)
                    With .Code
                        If .Code <> "419511003" Then AddErrorMsg("ALERT OBSERVATION: C83-[DE-6.02-1] Adverse event types SHALL be coded as specified in HITSP/C80 Section 2.2.3.4.2 Allergy/Adverse Event Type.  ISO: Required to be 419511003", True)
                        If .CodeSystem <> "2.16.840.1.113883.6.96" Then AddErrorMsg("ALERT OBSERVATION: C83-[DE-6.02-1] Adverse event types SHALL be coded as specified in HITSP/C80 Section 2.2.3.4.2 Allergy/Adverse Event Type.  ISO: Required to be 2.16.840.1.113883.6.96", True)
                        If .DisplayName <> "Propensity to adverse reactions to drug (disorder)" Then AddErrorMsg("ALERT OBSERVATION: C83-[DE-6.02-1] Adverse event types SHALL be coded as specified in HITSP/C80 Section 2.2.3.4.2 Allergy/Adverse Event Type.  ISO: Required to be Propensity to adverse reactions to drug (disorder)", True)
                    End With


                End With
            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in AlertObservation.Validate) was: " & ex.ToString, True)
            End Try
            Me.RollErrorsToDocumentErrorCollection(doc)
            Return True

        End Function
    End Class

    ''' <summary>
    ''' Status observation for an allergy. It adds a second template ID to the one Status registers,
    ''' sets its own description, and builds the observation during construction from the allergy's
    ''' status.
    ''' </summary>
    Public Class AlertStatusObservation
        Inherits TemplateManager.Status

        Private Sub New()
            AddTemplateId("2.16.840.1.113883.10.20.1.39")
            TemplateDescription = " Alert Status Observation"
        End Sub

        Private Sub New(statusCode As String, statusCodeSystem As String, statusDescription As String)
            Me.New()
            Me.StatusCode = statusCode
            Me.StatusCodeSystem = statusCodeSystem
            Me.StatusDescription = statusDescription
        End Sub

        ''' <summary>
        ''' Same shape as ProblemStatusObservation: convert the status enumeration, use the SNOMED
        ''' CT OID, then build through Status.Generate.
        ''' </summary>
        Public Sub New(ByVal doc As CDADocument, ByVal allergy As CDAAllergy)
            Me.New(ConvertEnumerationToString(allergy.StatusCode), "2.16.840.1.113883.6.96", allergy.StatusDescription)
            Me.ObservationObject = MyBase.Generate(doc)
        End Sub

        ''' <summary>
        ''' Only re-sets the XML comment; it neither rebuilds nor validates the observation.
        ''' </summary>
        Public Overloads Function Generate(doc As CDADocument) As Observation(Of CodedWithEquivalents)
            Try
                Dim Obs As Observation(Of CodedWithEquivalents) = ObservationObject

                ObservationObject.XMLComment = TemplateDescription
            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in AlertStatusObservation.Generate) was: " & ex.ToString, True)
            End Try
            Return ObservationObject
        End Function

        ''' <summary>
        ''' Status.Validate already rolls errors into doc; the second roll below adds nothing new,
        ''' because texts already in the document are skipped.
        ''' </summary>
        Protected Overrides Function Validate(doc As CDADocument) As Boolean
            Try
                MyBase.Validate(doc)

            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in AlertStatusObservation.Validate) was: " & ex.ToString, True)
            End Try
            Me.RollErrorsToDocumentErrorCollection(doc)
            Return True
        End Function


    End Class

    ''' <summary>
    ''' Builds a reaction observation: OBS/EVN/completed, coded ASSERTION, with a CE value holding
    ''' the reaction code, system and description.
    ''' </summary>
    Public Class ReactionObservation
        Inherits TemplateManager.TemplateBase
        Public Property ObservationObject As Observation(Of ConceptDescriptor)
        Public Property ReactionCode As String
        Public Property ReactionCodeSystem As String
        Public Property ReactionDescription As String

        Private Sub New()
            ObservationObject = New Observation(Of ConceptDescriptor)("observation")
            AddTemplateId("2.16.840.1.113883.10.20.1.54")
            TemplateDescription = "Reaction observation template"
        End Sub

        Public Sub New(ByVal reactionCode As String, ByVal reactionCodeSystem As String, ByVal reactionDescription As String)
            Me.New()
            Me.ReactionCode = reactionCode
            Me.ReactionCodeSystem = reactionCodeSystem
            Me.ReactionDescription = reactionDescription
        End Sub

        ''' <summary>
        ''' Takes the three reaction fields from an allergy record.
        ''' </summary>
        Public Sub New(ByVal allergy As CDAAllergy)
            Me.New(allergy.ReactionCode, allergy.ReactionCodeSystem, allergy.ReactionDescription)
        End Sub

        Public Sub AddRefersTo(ByVal relatedEntry As EntryRelationship)
            relatedEntry.TypeCode = "REFR"
            ObservationObject.RelatedEntries.Add(relatedEntry)
        End Sub

        Public Overloads Function Generate(doc As CDADocument) As ActBase
            Try
                With ObservationObject
                    For Each templateId As String In TemplateIDs
                        .AddTemplateId(templateId)
                    Next

                    .ClassCode.Code = "OBS"
                    .MoodCode.Code = "EVN"
                    ' ASSERTION is paired with the same code-system OID that the immunization
                    ' branch of MedicationActivity names ActCode.
                    .Code.Code = "ASSERTION"
                    .Code.CodeSystem = "2.16.840.1.113883.5.4"
                    .StatusCode.Code = "completed"

                    .ObsValue = New Any(Of ConceptDescriptor)
                    .ObsValue.Value = New ConceptDescriptor("value")

                    With .ObsValue
                        .XSITypeCode = "CE"
                        With .Value
                            .Code = Me.ReactionCode
                            .CodeSystem = Me.ReactionCodeSystem
                            .DisplayName = Me.ReactionDescription
                        End With
                    End With

                End With
            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in ReactionObservation.Generate) was: " & ex.ToString, True)
            End Try

            ' Validation runs before the XML comment is set; Validate does not read the comment,
            ' so the order has no effect on its checks.
            Me.Validate(doc)
            ObservationObject.XMLComment = TemplateDescription

            Return Me.ObservationObject
        End Function

        ''' <summary>
        ''' Checks class, mood and status codes; an empty status gets its own message before the
        ''' completed check.
        ''' </summary>
        Protected Overrides Function Validate(doc As CDADocument) As Boolean
            Try

                With ObservationObject
                    If .ClassCode.Code <> "OBS" Then AddErrorMsg("REACTION OBSERVATION: CCD: CONF-283: The value for Observation / @classCode in a reaction observation SHALL be OBS 2.16.840.1.113883.5.6 ActClass STATIC.  The value is: " & .ClassCode.Code, True)
                    If .MoodCode.Code <> "EVN" Then AddErrorMsg("REACTION OBSERVATION: CCD: CONF-284: The value for Observation / @moodCode in a reaction observation SHALL be EVN 2.16.840.1.113883.5.1001 ActMood STATIC.  The value is: " & .MoodCode.Code, True)
                    If .Code.Code = "ASSERTION" AndAlso .Code.CodeSystem <> "2.16.840.1.113883.5.4" Then

                    End If

                    If .StatusCode.Code = "" Then
                        AddErrorMsg("REACTION OBSERVATION: CCD: CONF-285: A reaction observation SHALL include exactly one Observation / statusCode.  The value is an empty string.", True)
                    ElseIf .StatusCode.Code <> "completed" Then
                        AddErrorMsg("REACTION OBSERVATION: CCD: CONF-286: The value for Observation / statusCode in a reaction observation SHALL be completed 2.16.840.1.113883.5.14 ActStatus STATIC.  The value is: " & .StatusCode.Code, True)
                    End If

                End With
            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in ReactionObservation.Generate) was: " & ex.ToString, True)
            End Try
            Me.RollErrorsToDocumentErrorCollection(doc)

            Return True
        End Function

    End Class

    ''' <summary>
    ''' Builds a substanceAdministration for either a medication (mood INT) or an immunization (mood
    ''' EVN, coded IMMUNIZ), depending on which constructor ran. The consumable product is attached
    ''' separately through SetConsumable, which generates a Product template against the same
    ''' document.
    ''' </summary>
    Public Class MedicationActivity
        Inherits TemplateManager.TemplateBase
        ''' <summary>
        ''' Exposes the ActBase field as a SubstanceAdministration; this setter is the only code
        ''' shown that writes the field, so the CType on get receives what was set here.
        ''' </summary>
        Public Property ActObject As SubstanceAdministration
            Get
                Return CType(Me._actObject, SubstanceAdministration)
            End Get
            Set(value As SubstanceAdministration)
                Me._actObject = value
            End Set
        End Property

        Private _actObject As ActBase

        Public Property AssociatedMed As CDAMedication
        Public Property AssociatedImmunization As CDAImmunization
        ''' <summary>
        ''' Selects every mode-dependent branch in Generate and Validate. Medication mode reads only
        ''' AssociatedMed and immunization mode only AssociatedImmunization, so the other object may
        ''' stay Nothing.
        ''' </summary>
        Private Enum MedicationActivityType
            medication
            immunization
        End Enum
        Private _activityType As MedicationActivityType

        Private Sub New()
            ActObject = New SubstanceAdministration("substanceAdministration")
            AddTemplateId("2.16.840.1.113883.10.20.1.24")
            TemplateDescription = "Medication Activity Template"
        End Sub

        Public Sub New(ByVal med As Garvefen.cdaModule.CDASections.CDAMedication)
            Me.New()
            AssociatedMed = med
            Me._activityType = MedicationActivityType.medication
        End Sub

        Public Sub New(ByVal imm As Garvefen.cdaModule.CDASections.CDAImmunization)
            Me.New()
            AssociatedImmunization = imm
            Me._activityType = MedicationActivityType.immunization
        End Sub

        ''' <summary>
        ''' Attaches a Product generated from the medication as the consumable, with an empty
        ''' typeCode and two extra template IDs. The product's errors roll into doc during
        ''' product.Generate. ProductTypeDescription is set first because Product's Validate puts it
        ''' in its messages.
        ''' </summary>
        Public Sub SetConsumable(doc As CDADocument, ByVal med As CDAMedication)
            Try

                Dim consumable As ConsumableParticipant = ActObject.Consumable
                consumable.TypeCode = ""

                Dim product As New Product(med)
                product.ProductTypeDescription = "Medication"
                product.AddTemplateId("1.3.6.1.4.1.19376.1.5.3.1.4.7.2")
                product.AddTemplateId("2.16.840.1.113883.3.88.11.83.8.2")
                consumable.Product = product.Generate(doc)

            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in MedicationActivity.SetConsumable) was: " & ex.ToString, True)
            End Try
        End Sub
        ''' <summary>
        ''' Immunization version: adds one extra template ID, and also sets negationInd to false on
        ''' the administration.
        ''' </summary>
        Public Sub SetConsumable(doc As CDADocument, ByVal imm As CDAImmunization)
            Try

                Dim consumable As ConsumableParticipant = ActObject.Consumable
                consumable.TypeCode = ""
                Dim product As New Product(imm)
                product.ProductTypeDescription = "Immunization"
                product.AddTemplateId("1.3.6.1.4.1.19376.1.5.3.1.4.7.2")
                consumable.Product = product.Generate(doc)
                ActObject.NegationInd = "false"
            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in MedicationActivity.SetConsumable2) was: " & ex.ToString, True)
            End Try
        End Sub


        ''' <summary>
        ''' Fills the administration in place according to _activityType, validates it and returns
        ''' the same instance.
        ''' </summary>
        Public Overloads Function Generate(doc As CDADocument) As ActBase
            ' For medications, route code, route description, dose text and unit are XML-encoded
            ' in place on AssociatedMed when they contain an angle bracket. This runs outside the
            ' Try, so those four fields must not be Nothing.
            If _activityType = MedicationActivityType.medication Then
                If AssociatedMed.RouteCode.Contains("<") OrElse AssociatedMed.RouteCode.Contains(">") Then AssociatedMed.RouteCode = AssociatedMed.RouteCode.ToXMLEncodedString
                If AssociatedMed.RouteDescription.Contains("<") OrElse AssociatedMed.RouteDescription.Contains(">") Then AssociatedMed.RouteDescription = AssociatedMed.RouteDescription.ToXMLEncodedString
                If AssociatedMed.DoseText.Contains("<") OrElse AssociatedMed.DoseText.Contains(">") Then AssociatedMed.DoseText = AssociatedMed.DoseText.ToXMLEncodedString
                If AssociatedMed.UnitOfMeasure.Contains("<") OrElse AssociatedMed.UnitOfMeasure.Contains(">") Then AssociatedMed.UnitOfMeasure = AssociatedMed.UnitOfMeasure.ToXMLEncodedString
            End If
            Try
                With ActObject
                    For Each templateId As String In TemplateIDs
                        .AddTemplateId(templateId)
                    Next

                    .ClassCode.Code = "SBADM"
                    If _activityType = MedicationActivityType.medication Then
                        .MoodCode.Code = "INT"
                    Else
                        .MoodCode.Code = "EVN"
                    End If

                    With .ID
                        If _activityType = MedicationActivityType.medication Then
                            .Extension = AssociatedMed.MedicationID
                        Else
                            .Extension = AssociatedImmunization.ImmunizationID
                        End If
                        ' Empty source ID: a new GUID becomes the root and the extension stays
                        ' empty. Non-empty ID: the configured hospital root is used when there is
                        ' one.
                        If .Extension = "" Then
                            .Root = Guid.NewGuid().ToString
                        ElseIf modCDAGlobalSettings.HospitalRoot <> "" Then
                            .Root = modCDAGlobalSettings.HospitalRoot
                        End If
                    End With

                    .StatusCode.Code = "completed"
                    If _activityType <> MedicationActivityType.medication Then
                        With .Code
                            .Code = "IMMUNIZ"
                            .CodeSystem = "2.16.840.1.113883.5.4"
                            .CodeSystemName = "ActCode"
                        End With
                    End If
                    If _activityType = MedicationActivityType.medication Then
                        If Me.AssociatedMed.TextReferenceID <> "" Then
                            .Text = "<reference value='#" & Me.AssociatedMed.TextReferenceID & "'/>"
                        End If
                    Else
                        If Me.AssociatedImmunization.TextReferenceID <> "" Then
                            .Text = "<reference value='#" & Me.AssociatedImmunization.TextReferenceID & "'/>"
                        End If
                    End If
                    If _activityType = MedicationActivityType.medication Then
                        ' A description of exactly "No drug therapy prescribed" suppresses the
                        ' interval and frequency entirely.
                        If Me.AssociatedMed.MedicationDescription <> "No drug therapy prescribed" Then
                            .EffectiveTime.XSITypeCode = "IVL_TS"
                            ' A missing start or end date becomes nullFlavor UNK on low or high,
                            ' so both bounds always get either a value or a nullFlavor.
                            If AssociatedMed.StartDate <> Nothing Then
                                .EffectiveTime.LowValue.Value = AssociatedMed.StartDate
                            Else
                                .EffectiveTime.LowValue.NullFlavor = "UNK"
                            End If

                            If AssociatedMed.EndDate <> Nothing Then
                                .EffectiveTime.HighValue.Value = AssociatedMed.EndDate
                            Else
                                .EffectiveTime.HighValue.NullFlavor = "UNK"
                            End If
                            ' Example: an interval of "8" hours with the flag "Interval" produces
                            ' a PIVL_TS period of 8 h, institutionSpecified "false" and operator
                            ' A; the flag "Frequency" gives "true" instead. Any other flag leaves
                            ' institutionSpecified unset, which Validate reports.
                            If Me.AssociatedMed.FrequencyIntervalHoursBetweenDose <> "" Then
                                With .FrequencyTime
                                    .XSITypeCode = "PIVL_TS"
                                    With .Period
                                        .Value = Me.AssociatedMed.FrequencyIntervalHoursBetweenDose
                                        .Unit.Code = "h"
                                    End With
                                    If Me.AssociatedMed.FrequencyIntervalFlag.ToLower = "frequency" Then .institutionSpecified = "true"
                                    If Me.AssociatedMed.FrequencyIntervalFlag.ToLower = "interval" Then .institutionSpecified = "false"
                                    .OperatorFlag = "A"
                                End With
                            End If
                        End If
                    Else
                        ' Immunizations use a single effectiveTime value, not low and high bounds.
                        If AssociatedImmunization.ImmunizationDate <> Nothing Then
                            .EffectiveTime.XSITypeCode = "IVL_TS"
                            .EffectiveTime.Value.Value = AssociatedImmunization.ImmunizationDate
                        End If
                        ' The immunization's narrative reference is appended to the code's
                        ' originalText, which Validate requires for immunizations.
                        If AssociatedImmunization.TextReferenceID <> "" Then
                            With .Code
                                .OriginalText += "<reference value='#" & AssociatedImmunization.TextReferenceID & "'/>"
                            End With
                        End If
                    End If
                    If _activityType = MedicationActivityType.medication Then

                        ' The route is emitted only when a route description exists, even if a
                        ' route code is present.
                        If Me.AssociatedMed.RouteDescription <> "" Then
                            With .RouteCode
                                .Code = Me.AssociatedMed.RouteCode
                                .CodeSystem = Me.AssociatedMed.RouteCodeSystem
                                .CodeSystemName = Me.AssociatedMed.RouteCodeSystemName
                                .DisplayName = Me.AssociatedMed.RouteDescription
                            End With
                        End If

                        With .DoseQuantity
                            ' A dose is set only for a numeric dosage, and a unit only when
                            ' UnitOfMeasure is non-empty.
                            If IsNumeric(Me.AssociatedMed.Dosage) AndAlso Me.AssociatedMed.Dosage <> Nothing Then
                                .Value = Me.AssociatedMed.Dosage.ToString
                                If Me.AssociatedMed.UnitOfMeasure <> "" Then .Unit.Code = Me.AssociatedMed.UnitOfMeasure
                            End If

                        End With

                    End If

                End With
                ActObject.XMLComment = TemplateDescription
            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in MedicationActivity.Generate) was: " & ex.ToString, True)
            End Try
            Me.Validate(doc)
            Return Me.ActObject
        End Function

        ''' <summary>
        ''' Checks mood, id and status for both modes, the IMMUNIZ code for immunizations, the
        ''' narrative reference, and then either the medication timing rules or the immunization
        ''' date and originalText rules.
        ''' </summary>
        Protected Overrides Function Validate(doc As CDADocument) As Boolean
            Try
                With Me.ActObject
                    If .MoodCode.Code <> "INT" AndAlso .MoodCode.Code <> "EVN" Then AddErrorMsg("MED ACT: CCD: CONF-305: The value for SubstanceAdministration / @moodCode in a medication activity SHALL be EVN or INT 2.16.840.1.113883.5.1001 ActMood STATIC.", True)
                    If .ID.Extension = "" Then AddErrorMsg("MED ACT: CCD: CONF-306: A medication activity SHALL contain at least one SubstanceAdministration / id.", True)
                    If .StatusCode.Code <> "completed" Then AddErrorMsg("MED ACT: IHE: The status of all <substanceAdministration> elements must be completed. The act has either occurred, or the request or order has been placed.", True)
                    If Me._activityType <> MedicationActivityType.medication Then
                        With .Code
                            If .Code = "" OrElse .CodeSystem = "" Then
                                AddErrorMsg("MED ACT: IHE: In IHE PCC Immunizations (1.3.6.1.4.1.19376.1.5.3.1.4.12), this required element records " _
                                            & "that the act was an immunization. The substance administration act must have a <code> element with code " _
                                            & "and codeSystem attributes present.", True)
                            End If
                        End With
                    End If
                    ' Both modes require a narrative reference in text, so a source record without
                    ' a TextReferenceID always yields this message.
                    If .Text.IndexOf("<reference") = -1 Then

                        AddErrorMsg("MED ACT: IHE: The URI given in the value attribute of the <reference> element points to an element in the narrative " _
                                    & "content that contains the complete text", True)
                    End If
                    If _activityType = MedicationActivityType.medication Then

                        If Me.AssociatedMed.MedicationDescription <> "No drug therapy prescribed" Then
                            If .EffectiveTime.XSITypeCode <> "IVL_TS" Then
                                AddErrorMsg("MED ACT: IHE: The first <effectiveTime> element encodes the start and stop time of the medication regimen. This an interval " _
                                            & "of time (xsi:type='IVL_TS')", True)
                            End If

                            ' Reports when either bound lacks both a value and a nullFlavor;
                            ' Generate writes UNK for a missing date.
                            If Not .EffectiveTime.LowValue.HasData OrElse Not .EffectiveTime.HighValue.HasData() Then
                                AddErrorMsg("MED ACT: IHE: The <low> and <high> values of the first <effectiveTime> element represent the start and stop times for " _
                                            & "the medication. The <low> value represents the start time, and the <high> value represents the stop time. If either the " _
                                            & "<low> or the <high> value is unknown, this shall be recorded by setting the nullFlavor attribute to UNK.", True)
                            End If


                            ' The frequency rules apply only when a frequency was emitted.
                            If .FrequencyTime.HasData Then
                                With .FrequencyTime
                                    If .XSITypeCode <> "PIVL_TS" Then AddErrorMsg("MED ACT: C83-[DE-8.04-CDA-1] Medications that are administered at a specified frequency SHALL record the " _
                                                & "expected interval between doses in the <period> element beneath an <effectiveTime> of type PIVL_TS." _
                                                & "  Invalid xsi-type (" & .XSITypeCode & ")", True)
                                    If Not .Period.HasData Then AddErrorMsg("MED ACT: C83-[DE-8.04-CDA-1] Medications that are administered at a specified frequency SHALL record the " _
                                                & "expected interval between doses in the <period> element beneath an <effectiveTime> of type PIVL_TS." _
                                                & "  Period has no data", True)
                                    If .institutionSpecified = "" OrElse (.institutionSpecified <> "true" AndAlso .institutionSpecified <> "false") Then AddErrorMsg("MED ACT: C83-[DE-8.04-CDA-1] Medications that are administered at a specified frequency SHALL record the " _
                                                & "expected interval between doses in the <period> element beneath an <effectiveTime> of type PIVL_TS." _
                                                & "  Invalid institutionSpecified (" & .institutionSpecified & ")", True)
                                    If .OperatorFlag <> "A" Then AddErrorMsg("MED ACT: C83-[DE-8.04-CDA-1] Medications that are administered at a specified frequency SHALL record the " _
                                                & "expected interval between doses in the <period> element beneath an <effectiveTime> of type PIVL_TS." _
                                                & "  Invalid operator (" & .OperatorFlag & ")", True)
                                End With
                            End If
                        End If
                    Else
                        ' Immunizations: a dated effectiveTime must be IVL_TS, and the code's
                        ' originalText must hold a narrative reference.
                        If .EffectiveTime.HasData AndAlso .EffectiveTime.XSITypeCode <> "IVL_TS" Then
                            AddErrorMsg("MED ACT: The immunization date should be entered", True)
                        End If
                        If .Code.OriginalText.IndexOf("<reference") = -1 Then
                            AddErrorMsg("MED ACT: The code.originalText should point to the narrative", True)
                        End If
                    End If
                End With
            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in MedicationActivity.Validate) was: " & ex.ToString, True)

            End Try
            Me.RollErrorsToDocumentErrorCollection(doc)
            Return True
        End Function


    End Class

    ''' <summary>
    ''' Builds the manufacturedProduct role and its material for a medication or an immunization.
    ''' For medications with a brand name, it adds a brand-name translation and uses the generic
    ''' name as original text.
    ''' </summary>
    Public Class Product
        Inherits TemplateManager.TemplateBase
        Public Property ManufacturedProductObject As ManufacturedProductRole
        Public Property ProductCode As String
        Public Property ProductCodeSystem As String
        Public Property ProductDescription As String
        Public Property ProductCodeSystemName As String
        Public Property TextReferenceID As String
        Public Property ProductTypeDescription As String
        Public Property RelatedMed As CDAMedication
        ''' <summary>
        ''' True only after the medication constructor; it enables the brand-name handling, which
        ''' reads RelatedMed.
        ''' </summary>
        Private _isMedication As Boolean = False

        Private Sub New()
            ManufacturedProductObject = New ManufacturedProductRole("manufacturedProduct")
            AddTemplateId("2.16.840.1.113883.10.20.1.53")
            TemplateDescription = "Product template"
        End Sub

        ''' <summary>
        ''' No constructor here sets ProductCodeSystemName, so it stays whatever the caller assigns
        ''' before Generate.
        ''' </summary>
        Public Sub New(ByVal ProductCode As String, ByVal ProductCodeSystem As String, ByVal ProductDescription As String)
            Me.New()
            Me.ProductCode = ProductCode
            Me.ProductCodeSystem = ProductCodeSystem
            Me.ProductDescription = ProductDescription
        End Sub

        Public Sub New(ByVal med As CDAMedication)
            Me.New(med.MedicationCode, med.MedicationCodeSystem, med.MedicationDescription)
            Me.TextReferenceID = med.TextReferenceID
            Me.RelatedMed = med
            _isMedication = True
        End Sub

        ''' <summary>
        ''' Immunizations leave RelatedMed and _isMedication unset, so no brand handling happens for
        ''' them.
        ''' </summary>
        Public Sub New(ByVal imm As CDAImmunization)
            Me.New(imm.ImmunizationCode, imm.ImmunizationCodeSystem, imm.ImmunizationDescription)
            Me.TextReferenceID = imm.TextReferenceID
        End Sub

        ''' <summary>
        ''' Fills a new material from the product fields, validates and returns the same role
        ''' object.
        ''' </summary>
        Public Overloads Function Generate(doc As CDADocument) As ManufacturedProductRole
            If _isMedication Then
                ' Brand code and brand name are encoded in place on RelatedMed, outside the Try,
                ' so both must not be Nothing for medications.
                If Me.RelatedMed.BrandNameCode.Contains("<") OrElse Me.RelatedMed.BrandNameCode.Contains(">") Then Me.RelatedMed.BrandNameCode = Me.RelatedMed.BrandNameCode.ToXMLEncodedString
                If Me.RelatedMed.BrandName.Contains("<") OrElse Me.RelatedMed.BrandName.Contains(">") Then Me.RelatedMed.BrandName = Me.RelatedMed.BrandName.ToXMLEncodedString
            End If
            Try
                With ManufacturedProductObject
                    For Each templateId As String In TemplateIDs
                        .AddTemplateId(templateId)
                    Next

                    ' A new material replaces any earlier one on each call.
                    .Material = New ManufacturedMaterial("manufacturedMaterial")
                    With .Material
                        With .Code
                            .Code = Me.ProductCode
                            .CodeSystem = Me.ProductCodeSystem
                            .CodeSystemName = Me.ProductCodeSystemName
                            .DisplayName = Me.ProductDescription
                            If _isMedication Then
                                ' Only when a brand name exists: the brand goes in as a
                                ' translation that shares the product's code system, and
                                ' originalText becomes the generic name. For example, brand "B"
                                ' and generic "g" give a translation displaying B and an
                                ' originalText starting with g.
                                If Me.RelatedMed.BrandName <> "" Then
                                    Dim brandName As String = Me.RelatedMed.BrandName
                                    If brandName.Contains("<") OrElse brandName.Contains(">") Then brandName = brandName.ToXMLEncodedString
                                    Dim trans As New ConceptDescriptor("translation") With {.Code = Me.RelatedMed.BrandNameCode, .CodeSystem = Me.ProductCodeSystem, .CodeSystemName = Me.ProductCodeSystemName, .DisplayName = brandName}
                                    .Translations.Add(trans)
                                    Dim genericName As String = Me.RelatedMed.GenericName
                                    If genericName.Contains("<") OrElse genericName.Contains(">") Then genericName = genericName.ToXMLEncodedString
                                    .OriginalText = genericName
                                End If
                            End If
                            ' The reference is appended after any generic name, so originalText
                            ' can hold both.
                            If Me.TextReferenceID <> "" Then
                                .OriginalText += "<reference value='#" & Me.TextReferenceID & "'/>"
                            End If
                        End With

                        If _isMedication Then
                            ' The name uses the brand name even when it is empty.
                            .Name.Name = Me.RelatedMed.BrandName
                        End If
                    End With
                End With
                ManufacturedProductObject.XMLComment = TemplateDescription
            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in Product.Generate) was: " & ex.ToString, True)
            End Try
            Me.Validate(doc)
            Return Me.ManufacturedProductObject

        End Function

        ''' <summary>
        ''' Missing code and code system are reported as user-facing messages naming the product
        ''' type and description. The reference check requires the source record to have supplied a
        ''' TextReferenceID.
        ''' </summary>
        Protected Overrides Function Validate(doc As CDADocument) As Boolean
            Try

                With Me.ManufacturedProductObject.Material.Code
                    If .Code = "" Then AddErrorMsg(Me.ProductTypeDescription & " code should be specified (" & Me.ProductDescription & ")", False)
                    If .CodeSystem = "" Then AddErrorMsg(Me.ProductTypeDescription & " codesystem should be specified (" & Me.ProductDescription & ")", False)

                    If .OriginalText.IndexOf("<reference") = -1 Then
                        AddErrorMsg("PRODUCT: IHE: In a CDA document, the <originalText> shall contain a <reference> whose URI value points to the generic name " _
                                    & "and strength of the medication, or just the generic name alone if strength is not relevant. Inside a message, the <originalText> " _
                                    & "may contain the actual text that describes the medication in similar fashion.", True)

                    End If
                End With

            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in Product.Validate) was: " & ex.ToString, True)
            End Try
            Me.RollErrorsToDocumentErrorCollection(doc)
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Groups result observations or procedures under one organizer, with classCode BATTERY by
    ''' default and a code in SNOMED CT. Children are generated as they are added, each wrapped in a
    ''' component relationship.
    ''' </summary>
    Public Class ResultOrganizer
        Inherits TemplateManager.TemplateBase
        Public Property ObservationObject As Organizer
        Public Property Code As String
        Public Property CodeDisplayName As String
        Public Property ObservationTime As Date
        Public Property ClassCode As String
        Public Property OrganizerId As String

        Public Sub New()
            ObservationObject = New Organizer("organizer")
            ' Replaces the collection the base constructor created; the two-argument constructor
            ' clears it again to swap in the caller's template ID.
            TemplateIDs = New isoCollection(Of String)
            AddTemplateId("2.16.840.1.113883.10.20.1.32")
            ' Default description, replaced by the two-argument constructor.
            TemplateDescription = "Vital signs organizer template"
            ObservationTime = Nothing
            ClassCode = "BATTERY"
        End Sub
        Public Sub New(ByVal templateId As String, ByVal templateDescription As String)
            Me.New()
            TemplateIDs.Clear()
            AddTemplateId(templateId)
            Me.TemplateDescription = templateDescription
        End Sub

        ''' <summary>
        ''' Generates the child immediately against doc, so the child's errors reach doc at add
        ''' time, before the organizer itself is generated.
        ''' </summary>
        Public Sub AddObservation(doc As CDADocument, relatedEntry As ResultObservation)
            Dim relatedEntry2 As New EntryRelationship("component")
            relatedEntry2.ClinicalStatement = relatedEntry.Generate(doc)
            ObservationObject.RelatedEntries.Add(relatedEntry2)
        End Sub

        ''' <summary>
        ''' Same as AddObservation, for a procedure child.
        ''' </summary>
        Public Sub AddProcedure(doc As CDADocument, ByVal relatedEntry As ProcedureAct)
            Dim relatedEntry2 As New EntryRelationship("component")
            relatedEntry2.ClinicalStatement = relatedEntry.Generate(doc)
            ObservationObject.RelatedEntries.Add(relatedEntry2)
        End Sub


        ''' <summary>
        ''' Fills the organizer in place, validates it and returns it; children added earlier stay
        ''' in RelatedEntries.
        ''' </summary>
        Public Overloads Function Generate(doc As CDADocument) As Organizer
            Try
                With ObservationObject

                    For Each templateId As String In Me.TemplateIDs
                        .AddTemplateId(templateId)
                    Next

                    .ClassCode.Code = ClassCode
                    .MoodCode.Code = "EVN"

                    ' Without an OrganizerId, a new GUID becomes the extension, not the root, so
                    ' the id always has an extension and the CONF-395 check passes either way.
                    If Me.OrganizerId <> "" Then
                        .ID.Extension = Me.OrganizerId
                        .ID.Root = modCDAGlobalSettings.HospitalRoot
                    Else
                        .ID.Extension = Guid.NewGuid.ToString
                        .ID.Root = modCDAGlobalSettings.HospitalRoot
                    End If
                    .StatusCode.Code = "completed"

                    ' Date and time are stored separately: DateValue gets the date part, and
                    ' TimeValue gets the time of day added to Date.MinValue. For example, 14:30 on
                    ' any day gives that day at midnight plus Date.MinValue advanced by 14 h 30
                    ' min.
                    If ObservationTime <> Nothing Then
                        .EffectiveTime.Value.Value.DateValue = ObservationTime.Date
                        .EffectiveTime.Value.Value.TimeValue = Date.MinValue.Add(ObservationTime.TimeOfDay)
                    End If

                    With .Code

                        ' The code system is fixed to SNOMED CT; only the code and display name
                        ' come from the properties.
                        .Code = Me.Code
                        .CodeSystem = "2.16.840.1.113883.6.96"
                        .CodeSystemName = "SNOMED CT"
                        .DisplayName = Me.CodeDisplayName

                    End With
                End With
                ObservationObject.XMLComment = TemplateDescription
            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in ResultOrganizer.Generate) was: " & ex.ToString, True)
            End Try
            Me.Validate(doc)
            Return ObservationObject
        End Function

        ''' <summary>
        ''' Checks mood, id extension, status and code, then rolls messages into doc.
        ''' </summary>
        Protected Overrides Function Validate(doc As CDADocument) As Boolean
            Try
                With ObservationObject
                    If .MoodCode.Code <> "EVN" Then AddErrorMsg("CCD: CONF-394: The value for Organizer / @moodCode in a result organizer SHALL be " _
                        & "EVN 2.16.840.1.113883.5.1001 ActMood STATIC.", True)
                    If .ID.Extension = "" Then AddErrorMsg("CCD: CONF-395: A result organizer SHALL contain at least one Organizer / id", True)
                    If .StatusCode.Code <> "completed" Then AddErrorMsg("CCD: CONF-396: A result organizer SHALL contain exactly one Organizer / statusCode.", True)
                    If .Code.Code = "" Then AddErrorMsg("CCD: CONF-397: A result organizer SHALL contain exactly one Organizer / code.", True)
                End With
            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in ResultOrganizer.Validate) was: " & ex.ToString, True)

            End Try
            Me.RollErrorsToDocumentErrorCollection(doc)
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Builds a result observation whose value is a physical quantity when the source value is
    ''' numeric, and a string otherwise.
    ''' </summary>
    Public Class ResultObservation
        Inherits TemplateManager.TemplateBase
        ''' <summary>
        ''' Has two value slots, ObsValue for PQ and ObsValue2 for ST; Generate fills only one of
        ''' them per call.
        ''' </summary>
        Public Property ObservationObject As Observation(Of PhysicalQuantity, Garvefen.cdaModule.CDAString)
        Public Property ObservationDate As CDADateTime
        Public Property ObservationCode As String
        Public Property ObservationCodeSystem As String
        Public Property ObservationCodeSystemName As String
        Public Property ObservationValue As String
        Public Property ObservationUOM As String
        Public Property ObservationID As String
        Public Property ObservationDescription As String
        Public Property TextReferenceID As String


        Private Sub New()
            ObservationObject = New Observation(Of PhysicalQuantity, Garvefen.cdaModule.CDAString)("observation")
            AddTemplateId("2.16.840.1.113883.10.20.1.31")
            TemplateDescription = "Result observation template"
            ObservationDate = New CDADateTime()
        End Sub

        Public Sub New(ByVal observationId As String, ByVal observationDate As CDADateTime, ByVal observationCode As String, ByVal observationCodeSystem As String, ByVal observationCodeSystemName As String, ByVal observationDescription As String, ByVal observationValue As String, ByVal observationUOM As String)
            Me.New()
            Me.ObservationID = observationId
            Me.ObservationDate = observationDate
            Me.ObservationCode = observationCode
            Me.ObservationCodeSystem = observationCodeSystem
            Me.ObservationCodeSystemName = observationCodeSystemName
            Me.ObservationDescription = observationDescription
            Me.ObservationValue = observationValue
            Me.ObservationUOM = observationUOM
        End Sub

        ''' <summary>
        ''' Alternate codes are attached as translations to the observation code at construction,
        ''' before Generate sets the main code.
        ''' </summary>
        Public Sub New(ByVal obs As CDAObservation)
            Me.New(obs.ObservationID, obs.ObservationDate, obs.ObservationCode, obs.ObservationCodeSystem, obs.ObservationCodeSystemName, obs.ObservationDescription, obs.ObservationValue, obs.ObservationUnitOfMeasure)
            Me.TextReferenceID = obs.TextReferenceID
            For Each sdCode As ConceptDescriptor In obs.AlternateCodes
                Me.ObservationObject.Code.AddTranslation(sdCode)
            Next
        End Sub

        Public Overloads Function Generate(doc As CDADocument) As ActBase
            Try
                With ObservationObject
                    For Each templateId As String In TemplateIDs
                        .AddTemplateId(templateId)
                    Next


                    .ClassCode.Code = "OBS"
                    .MoodCode.Code = "EVN"
                    With .ID
                        ' The extension is the observation ID and the root is the hospital root,
                        ' both set unconditionally.
                        .Extension = Me.ObservationID
                        .Root = modCDAGlobalSettings.HospitalRoot
                    End With


                    .StatusCode.Code = "completed"
                    ' Without a date the effectiveTime is UNK, which Validate's CONF-411 check
                    ' accepts.
                    If Me.ObservationDate <> Nothing Then
                        .EffectiveTime.Value.Value = Me.ObservationDate
                    Else
                        .EffectiveTime.NullFlavor = "UNK"
                    End If
                    With .Code
                        .Code = Me.ObservationCode
                        .CodeSystem = Me.ObservationCodeSystem
                        .CodeSystemName = Me.ObservationCodeSystemName
                        .DisplayName = Me.ObservationDescription
                    End With

                    If Me.TextReferenceID <> "" Then
                        .Text = "<reference value='#" & Me.TextReferenceID & "'/>"
                    End If

                    ' Example: "7.2" passes IsNumeric and becomes a PQ value with the unit when
                    ' one is given; "positive" does not and becomes an ST value.
                    If IsNumeric(Me.ObservationValue) Then
                        .ObsValue = New Any(Of PhysicalQuantity)
                        .ObsValue.Value = New PhysicalQuantity("value")
                        With .ObsValue
                            .XSITypeCode = "PQ"
                            .Value.Value = Me.ObservationValue
                            If Me.ObservationUOM <> "" Then
                                .Value.Unit.Code = Me.ObservationUOM
                            End If
                        End With
                    Else
                        .ObsValue2 = New Any(Of Garvefen.cdaModule.CDAString)
                        .ObsValue2.Value = New Garvefen.cdaModule.CDAString("value")
                        With .ObsValue2
                            .XSITypeCode = "ST"
                            .Value.Value = Me.ObservationValue
                        End With
                    End If
                End With
                ObservationObject.XMLComment = TemplateDescription
            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in ResultObservation.Generate) was: " & ex.ToString, True)
            End Try

            Me.Validate(doc)
            Return Me.ObservationObject

        End Function

        ''' <summary>
        ''' Checks class, mood, id, status, time, code, narrative reference and the unit of a PQ
        ''' value, then rolls messages into doc.
        ''' </summary>
        Protected Overrides Function Validate(doc As CDADocument) As Boolean
            Try
                With Me.ObservationObject
                    If .ClassCode.Code <> "OBS" Then AddErrorMsg("RESULT ORGANIZER: IHE: These acts are simply observations that have occurred, and so are recored using the <observation> element as shown above.", True)
                    If .MoodCode.Code <> "EVN" Then AddErrorMsg("RESULT ORGANIZER: CCD: CONF-408: A result observation (templateId 2.16.840.1.113883.10.20.1.31) SHALL be represented with Observation. The value for Observation / @moodCode in a result observation SHALL be EVN 2.16.840.1.113883.5.1001 ActMood STATIC.", True)
                    If .ID.Extension = "" Then AddErrorMsg("RESULT ORGANIZER: CCD: CONF-409: A result observation SHALL contain at least one Observation / id.", True)
                    If .StatusCode.Code <> "completed" Then AddErrorMsg("RESULT ORGANIZER: CCD: CONF-410: A result observation SHALL contain exactly one Observation / statusCode.  IHE: The status code of all observations shall be completed.", True)
                    If Me.ObservationDate = Nothing AndAlso .EffectiveTime.NullFlavor = "" Then AddErrorMsg("RESULT ORGANIZER: CCD: CONF-411: A result observation SHOULD contain exactly one Observation / effectiveTime, which represents the biologically relevant time (e.g. time the specimen was obtained from the patient).", True)
                    With .Code
                        ' Code and code system are reported together as one user-facing message,
                        ' with the description appended when present.
                        If .Code = "" OrElse .CodeSystem = "" Then

                            Dim msg As String = "Result Type Code and CodeSystem are required fields"

                            If Me.ObservationDescription <> "" Then msg = msg & " (" & Me.ObservationDescription & ")"
                            AddErrorMsg(msg, False)

                        End If
                    End With
                    If .Text.IndexOf("<reference") = -1 Then AddErrorMsg("RESULT ORGANIZER: For CDA based uses of Simple Observations, this element SHALL be present, " _
                                & "and SHALL contain a <reference> element that points to the related string in the narrative portion of the document.", True)
                    ' Warns, as a user-facing message, when a PQ value has no unit, naming the
                    ' observation description.
                    With .ObsValue
                        If .XSITypeCode = "PQ" AndAlso .Value.Unit.Code = "" Then
                            Dim msg As String = "Unit of Measure is generally a required field.  Please verify that there is no unit of measure for this value"
                            If Me.ObservationDescription <> "" Then msg = msg & " (" & Me.ObservationDescription & ")"
                            AddErrorMsg(msg, False)
                        End If

                    End With
                End With
            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in ResultObservation.Validate) was: " & ex.ToString, True)
            End Try
            Me.RollErrorsToDocumentErrorCollection(doc)
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Builds a completed procedure event with three template IDs, a code taken from the source
    ''' record, and narrative references in both the code's originalText and the text.
    ''' </summary>
    Public Class ProcedureAct
        Inherits TemplateManager.TemplateBase
        Public Property ActObject As Procedure
        Public Property ProcedureId As String
        Public Property ProcedureDate As CDADateTime
        Public Property ProcedureCode As String
        Public Property ProcedureCodeSystem As String
        Public Property ProcedureDescription As String
        Public Property TextReferenceID As String

        Private Sub New()
            TemplateDescription = "Procedure Act Template"
            ActObject = New Procedure
            AddTemplateId("2.16.840.1.113883.10.20.1.29")
            AddTemplateId("2.16.840.1.113883.3.88.11.83.17")
            AddTemplateId("1.3.6.1.4.1.19376.1.5.3.1.4.19")
            ' Starts as a new CDADateTime; the public constructor replaces it with the caller's
            ' date.
            ProcedureDate = New CDADateTime()
        End Sub

        Public Sub New(ByVal procedureId As String, ByVal procedureDate As CDADateTime, ByVal procedureCode As String, ByVal procedureCodeSystem As String, ByVal procedureDescription As String)
            Me.New()
            Me.ProcedureId = procedureId
            Me.ProcedureDate = procedureDate
            Me.ProcedureCode = procedureCode
            Me.ProcedureCodeSystem = procedureCodeSystem
            Me.ProcedureDescription = procedureDescription
        End Sub

        Public Sub New(ByVal proc As CDAProcedureObs)
            Me.New(proc.ProcedureID, proc.ProcedureDate, proc.procedureCode, proc.ProcedureCodeSystem, proc.procedureDescription)
            Me.TextReferenceID = proc.TextReferenceID
        End Sub

        ''' <summary>
        ''' Sets mood and status but no classCode. The id root comes from HospitalRoot when one is
        ''' configured, and Validate reports an empty root.
        ''' </summary>
        Public Overloads Function Generate(doc As CDADocument) As Procedure
            Try
                With ActObject
                    For Each templateId As String In TemplateIDs
                        .AddTemplateId(templateId)
                    Next

                    .MoodCode.Code = "EVN"

                    With .ID
                        .Extension = Me.ProcedureId
                        If modCDAGlobalSettings.HospitalRoot <> "" Then
                            .Root = modCDAGlobalSettings.HospitalRoot
                        End If
                    End With

                    .StatusCode.Code = "completed"
                    If Me.ProcedureDate <> Nothing Then
                        .EffectiveTime.Value.Value = Me.ProcedureDate
                    End If

                    With .Code
                        .Code = Me.ProcedureCode
                        .CodeSystem = Me.ProcedureCodeSystem
                        .DisplayName = Me.ProcedureDescription
                        ' originalText is the encoded description followed by a narrative
                        ' reference. The reference is appended whether or not TextReferenceID is
                        ' empty, while the text below gets one only when it is set.
                        Dim origText As String = Me.ProcedureDescription
                        If origText.Contains("<") OrElse origText.Contains(">") Then origText = origText.ToXMLEncodedString
                        .OriginalText = origText
                        .OriginalText += "<reference value='#" & Me.TextReferenceID & "'/>"
                    End With

                    ' Text also starts with the encoded description, so the reference sits after
                    ' the description rather than replacing it.
                    Dim txt As String = Me.ProcedureDescription
                    If txt.Contains("<") OrElse txt.Contains(">") Then txt = txt.ToXMLEncodedString
                    .Text = txt

                    If Me.TextReferenceID <> "" Then
                        .Text += "<reference value='#" & Me.TextReferenceID & "'/>"
                    End If
                End With
                ActObject.XMLComment = TemplateDescription
            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in ProcedureAct.Generate) was: " & ex.ToString, True)
            End Try
            Me.Validate(doc)
            Return ActObject
        End Function

        ''' <summary>
        ''' Checks mood, id extension and root, status, originalText and the text reference, then
        ''' rolls messages into doc.
        ''' </summary>
        Protected Overrides Function Validate(doc As CDADocument) As Boolean
            Try
                With ActObject
                    If .MoodCode.Code <> "EVN" Then AddErrorMsg("PROCEDURE ACT: CCD: CONF-428: The value for [Act | Observation | Procedure] / @moodCode in a procedure activity SHALL be EVN 2.16.840.1.113883.5.1001 ActMood STATIC", True)
                    With .ID
                        If .Extension = "" Then AddErrorMsg("PROCEDURE ACT: CCD: CONF-429: A procedure activity SHALL contain at least one [Act | Observation | Procedure] / id.", True)
                        ' A missing root is reported as a user-facing configuration message rather
                        ' than an internal error.
                        If .Root = "" Then AddErrorMsg("The Root Hospital ID must be specified in the configuration.", False)
                    End With
                    If .StatusCode.Code <> "completed" Then AddErrorMsg("PROCEDURE ACT: IHE: The <statusCode> element shall be present when used to describe " _
                                & "a procedure event. It shall have the value 'completed' for procedures that have been completed, and 'active' for procedures " _
                                & "that are still in progress. Procedures that were stopped prior to completion shall use the value 'aborted', and procedures that were " _
                                & "cancelled before being started shall use the value 'cancelled'.  ISO: We limit to completed procedures.", True)
                    With .Code
                        If .OriginalText = "" Then AddErrorMsg("Procedure Description is required.", False)

                        If .OriginalText.IndexOf("<reference") = -1 Then
                        End If
                    End With
                    ' Text must contain a reference, so a procedure without a TextReferenceID
                    ' always yields this message.
                    If .Text.IndexOf("<reference") = -1 Then AddErrorMsg("PROCEDURE ACT: IHE: The <text> element shall contain a reference to the narrative text describing the procedure.", True)
                End With
            Catch ex As Exception
                AddErrorMsg("An unexpected error occurred generating the document.  The error (in ProcedureAct.Validate) was: " & ex.ToString, True)
            End Try
            Me.RollErrorsToDocumentErrorCollection(doc)
            Return True
        End Function
    End Class


End Class

End Namespace
