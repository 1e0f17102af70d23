' Builds CDA clinical-act XML elements from in-memory objects. Each act class holds coded,
' identifier, time and nested parts, and its ToXML first asks ActBase.ToXMLBase for the shared
' element, then adds its own children. Most parts are written only when their HasData is true, so
' the empty sub-objects the constructors create do not appear in the output. ToXMLBase records the
' first participant or related-entry node it appends, and AddChildElement later inserts children
' ahead of that node, which puts Observation values and codes before participants and nested acts.
' Sections hold Entry objects whose clinical statement is an ActBase, and Any wraps a typed value
' with an optional xsi:type attribute.
Namespace cdaModule
''' <summary>
''' Shared state and serialization for the act classes below; subclasses pick a default tag name and
''' add their own children after calling ToXMLBase.
''' </summary>
Public MustInherit Class ActBase
    Implements IToXML
    'http://hl7-r3-workbench.wikidot.com/cda-workbench:act
    Private _tagName As String
    Private _moodCode As CodedSimple
    Private _classCode As CodedSimple
    Private _id As InstanceIdentifier
    Private _code As CodedWithEquivalents
    Private _negationInd As String
    Private _statusCode As CodedSimple
    Private _effectiveTime As IntervalOfTime
    ''' <summary>
    ''' Anchor that ToXMLBase sets to the first participant or related-entry child it appended, or
    ''' Nothing if it appended none; AddChildElement inserts before it. It is per-instance state, so
    ''' it only describes the element returned by the most recent ToXMLBase call on this object.
    ''' </summary>
    Private _firstRelatedEntryNode As System.Xml.XmlNode
    Private _xMLComment As String
    Private _text As String


#Region "Properties"
    ''' <summary>
    ''' Name of the element ToXMLBase creates; each subclass constructor supplies its own default.
    ''' </summary>
    Public Property TagName() As String
        Get
            Return _tagName
        End Get
        Set(ByVal p_TagName As String)
            _tagName = p_TagName
        End Set
    End Property


    Public Property ClassCode() As CodedSimple
        Get
            Return _classCode
        End Get
        Set(ByVal p_ClassCode As CodedSimple)
            _classCode = p_ClassCode
        End Set
    End Property

    Public Property MoodCode() As CodedSimple
        Get
            Return _moodCode
        End Get
        Set(ByVal p_MoodCode As CodedSimple)
            _moodCode = p_MoodCode
        End Set
    End Property


    Public Property ID() As InstanceIdentifier
        Get
            Return _id
        End Get
        Set(ByVal p_Id As InstanceIdentifier)
            _id = p_Id
        End Set
    End Property

    Public Property Code() As CodedWithEquivalents
        Get
            Return _code
        End Get
        Set(ByVal p_Code As CodedWithEquivalents)
            _code = p_Code
        End Set
    End Property

    Public Property StatusCode() As CodedSimple
        Get
            Return _statusCode
        End Get
        Set(ByVal p_StatusCode As CodedSimple)
            _statusCode = p_StatusCode
        End Set
    End Property
    Public Property NegationInd() As String
        Get
            Return _negationInd
        End Get
        Set(ByVal p_NegationInd As String)
            _negationInd = p_NegationInd
        End Set
    End Property

    Public Property EffectiveTime() As IntervalOfTime
        Get
            Return _effectiveTime
        End Get
        Set(ByVal p_EffectiveTime As IntervalOfTime)
            _effectiveTime = p_EffectiveTime
        End Set
    End Property

    ''' <summary>
    ''' Nested acts, written after the participants in collection order, with no HasData filter, so
    ''' an empty nested act still produces its element.
    ''' </summary>
    Public Property RelatedEntries() As isoCollection(Of ActBase)
    Public Property RelatedParticipants() As isoCollection(Of ParticipationBase)
    ''' <summary>
    ''' Written first among the children, but never consulted by HasData.
    ''' </summary>
    Public Property TemplateIds As isoCollection(Of InstanceIdentifier)
    ''' <summary>
    ''' When non-empty, becomes the first child node of the element, ahead of the template ids.
    ''' </summary>
    Public Property XMLComment() As String
        Get
            Return _xMLComment
        End Get
        Set(ByVal value As String)
            _xMLComment = value
        End Set
    End Property

    Public Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal Value As String)
            _text = Value
        End Set
    End Property

#End Region
#Region "Methods"
    Public Sub New()
        Me.New("act")
    End Sub
    ''' <summary>
    ''' Each coded, identifier and time part starts as an empty object that already carries its XML
    ''' tag name, so later code can call HasData on it directly. ToXMLBase guards only ClassCode and
    ''' MoodCode against Nothing, and HasData guards none of them, so setting any of these
    ''' properties to Nothing makes those calls throw.
    ''' </summary>
    Public Sub New(ByVal tagName As String)
        Me.TagName = tagName
        Me.MoodCode = New CodedSimple("moodCode")
        Me.ClassCode = New CodedSimple("classCode")
        Me.ID = New InstanceIdentifier("id")
        Me.Code = New CodedWithEquivalents("code")
        ' Nothing compares equal to "" in Visual Basic, so no negationInd attribute is written
        ' until a real value is set.
        Me.NegationInd = Nothing
        Me.StatusCode = New CodedSimple("statusCode")
        Me.EffectiveTime = New IntervalOfTime("effectiveTime")
        Me.RelatedEntries = New isoCollection(Of ActBase)
        Me.RelatedParticipants = New isoCollection(Of ParticipationBase)
        Me.TemplateIds = New isoCollection(Of InstanceIdentifier)
    End Sub
    ''' <summary>
    ''' Wraps the string as the root of a new templateId element; ToXMLBase writes these in
    ''' insertion order and skips any whose HasData is false.
    ''' </summary>
    Public Sub AddTemplateId(ByVal templateId As String)
        Dim templateIdToAdd As New InstanceIdentifier("templateId")
        templateIdToAdd.Root = templateId
        TemplateIds.Add(templateIdToAdd)
    End Sub
    ''' <summary>
    ''' Child order is templateId, id, code, text, statusCode, effectiveTime, participants, related
    ''' entries. classCode, moodCode and negationInd become attributes, so their position among the
    ''' children does not matter.
    ''' </summary>
    Protected Function ToXMLBase(ByVal xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement
        Dim element As System.Xml.XmlElement = xmlDoc.CreateElement(Me.TagName)
        ' Reset so that an anchor left by an earlier call, which belongs to a different element,
        ' is never reused by AddChildElement.
        Me._firstRelatedEntryNode = Nothing
        If Me.ClassCode IsNot Nothing AndAlso Me.ClassCode.HasData Then
            element.SetAttribute("classCode", Me.ClassCode.Code)
        End If
        If Me.MoodCode IsNot Nothing AndAlso Me.MoodCode.HasData Then
            element.SetAttribute("moodCode", Me.MoodCode.Code)
        End If
        For Each templateId As InstanceIdentifier In Me.TemplateIds
            If templateId.HasData Then
                element.AppendChild(templateId.ToXML(xmlDoc))
            End If
        Next
        If Me.ID.HasData Then
            element.AppendChild(Me.ID.ToXML(xmlDoc))
        End If
        If Me.Code.HasData Then
            element.AppendChild(Me.Code.ToXML(xmlDoc))
        End If
        ' A Nothing Text also equals "" here, so it is skipped the same way as an empty one.
        If Text <> "" Then


            element.AppendChild(XMLHelpers.CreateElementWithInnerText(xmlDoc, "text", Text, True))
        End If
        If NegationInd <> "" Then
            element.SetAttribute("negationInd", NegationInd)
        End If
        If StatusCode.HasData Then
            element.AppendChild(Me.StatusCode.ToXML(xmlDoc))
        End If
        If EffectiveTime.HasData Then
            element.AppendChild(Me.EffectiveTime.ToXML(xmlDoc))
        End If

        ' Participants come before related entries, so when both exist the anchor is the first
        ' participant. Example: two participants and one nested act make the anchor the first
        ' participant element, and subclass children inserted later sit before all three.
        If RelatedParticipants.Count > 0 Then
            For Each Participation As ParticipationBase In RelatedParticipants
                element.AppendChild(Participation.ToXML(xmlDoc))
                If Me._firstRelatedEntryNode Is Nothing Then
                    Me._firstRelatedEntryNode = element.LastChild
                End If
            Next

        End If
        ' The anchor is set here only when no participant was appended, because the check sees the
        ' node already recorded by the participant loop.
        If RelatedEntries.Count > 0 Then

            For Each act As IToXML In RelatedEntries
                element.AppendChild(act.ToXML(xmlDoc))
                If Me._firstRelatedEntryNode Is Nothing Then
                    Me._firstRelatedEntryNode = element.LastChild
                End If
            Next
        End If
        ' Prepended after every child exists, so the comment ends up as the very first child node.
        If XMLComment <> "" Then
            element.PrependChild(xmlDoc.CreateComment(XMLComment))
        End If
        Return element
    End Function
    ''' <summary>
    ''' With an anchor, each call inserts the child immediately before it, so successive calls keep
    ''' their call order: adding A and then B gives A, B, anchor. Without an anchor the child is
    ''' simply appended. This is only meaningful right after ToXMLBase has run on the same element.
    ''' </summary>
    Protected Sub AddChildElement(ByRef parent As System.Xml.XmlElement, ByVal child As System.Xml.XmlElement)
        If Me._firstRelatedEntryNode IsNot Nothing Then
            parent.InsertBefore(child, Me._firstRelatedEntryNode)
        Else
            parent.AppendChild(child)
        End If
    End Sub
    ''' <summary>
    ''' Returns true as soon as any scalar part has content. Template ids, participants, related
    ''' entries and the XML comment are not consulted, so an act holding only those reports no data,
    ''' and Entry will then omit it.
    ''' </summary>
    Public Overridable Function HasData() As Boolean Implements IToXML.HasData
        If Me.ClassCode.HasData = True Then
            Return True
        ElseIf Me.MoodCode.HasData = True Then
            Return True
        ElseIf Me.ID.HasData = True Then
            Return True
        ElseIf Me.Code.HasData = True Then
            Return True
        ElseIf Me.NegationInd <> "" Then
            Return True
        ElseIf Me.StatusCode.HasData = True Then
            Return True
        ElseIf Me.EffectiveTime.HasData = True Then
            Return True
        ElseIf Text <> "" Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Each subclass decides which extra children to add after ToXMLBase and where to place them.
    ''' </summary>
    Public MustOverride Function ToXML(ByVal xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement Implements IToXML.ToXML
#End Region

End Class
''' <summary>
''' Plain act whose serialization is exactly the shared ToXMLBase output.
''' </summary>
Public Class Act
    Inherits ActBase
    Public Sub New()
        Me.New("act")
    End Sub
    Public Sub New(ByVal tagName As String)
        MyBase.New(tagName)
    End Sub
    Public Overrides Function ToXML(ByVal xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement
        Return MyBase.ToXMLBase(xmlDoc)
    End Function
End Class
Public Class EncounterAct
    Inherits ActBase
    Public Sub New()
        Me.New("encounter")
    End Sub
    Public Sub New(ByVal tagName As String)
        MyBase.New(tagName)
        ' Preset class code; a caller can still overwrite it after construction.
        Me.ClassCode.Code = "ENC"
    End Sub
    Public Overrides Function ToXML(ByVal xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement
        Return MyBase.ToXMLBase(xmlDoc)
    End Function
End Class

''' <summary>
''' Procedure children are appended after everything ToXMLBase wrote, including any participants and
''' related entries, because AddChildElement is not used here.
''' </summary>
Public Class Procedure
    Inherits ActBase
    Public Property MethodCode As CodedWithEquivalents
    Public Property ApproachSiteCode As ConceptDescriptor
    Public Property TargetSiteCode As ConceptDescriptor
    Public Sub New()
        Me.New("procedure")
    End Sub
    Public Sub New(ByVal tagName As String)
        MyBase.New(tagName)
        Me.MethodCode = New CodedWithEquivalents("methodCode")
        Me.ApproachSiteCode = New ConceptDescriptor("approachSiteCode")
        Me.TargetSiteCode = New ConceptDescriptor("targetSiteCode")
        ' Preset class code for procedures; it stays unless a caller changes it.
        Me.ClassCode.Code = "PROC"
    End Sub
    Public Overrides Function ToXML(ByVal xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement
        Dim element As System.Xml.XmlElement = MyBase.ToXMLBase(xmlDoc)
        If Me.MethodCode.HasData Then
            element.AppendChild(Me.MethodCode.ToXML(xmlDoc))
        End If
        If Me.ApproachSiteCode.HasData Then
            element.AppendChild(Me.ApproachSiteCode.ToXML(xmlDoc))
        End If
        If Me.TargetSiteCode.HasData Then
            element.AppendChild(Me.TargetSiteCode.ToXML(xmlDoc))
        End If
        Return element
    End Function
    ''' <summary>
    ''' Extends the base check with the three procedure-specific codes, and reports data if any one
    ''' of them has content.
    ''' </summary>
    Public Overrides Function HasData() As Boolean
        If MyBase.HasData Then
            Return True
        ElseIf Me.MethodCode.HasData Then
            Return True
        ElseIf Me.ApproachSiteCode.HasData Then
            Return True
        ElseIf Me.TargetSiteCode.HasData Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
''' <summary>
''' Adds quantity and expected use time, both appended after the shared children.
''' </summary>
Public Class Supply
    Inherits ActBase
    Public Property Quantity As PhysicalQuantity
    Public Property ExpectedUseTime As IntervalOfTime
    Public Sub New()
        Me.New("supply")
    End Sub
    Public Sub New(ByVal tagName As String)
        MyBase.New(tagName)
        Me.Quantity = New PhysicalQuantity("quantity")
        Me.ExpectedUseTime = New IntervalOfTime("expectedUseTime")
    End Sub
    Public Overrides Function ToXML(ByVal xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement
        Dim element As System.Xml.XmlElement = MyBase.ToXMLBase(xmlDoc)
        If Me.Quantity.HasData Then
            element.AppendChild(Me.Quantity.ToXML(xmlDoc))
        End If
        If Me.ExpectedUseTime.HasData Then
            element.AppendChild(Me.ExpectedUseTime.ToXML(xmlDoc))
        End If
        Return element
    End Function
    ''' <summary>
    ''' Same short-circuit pattern as the base: it returns true as soon as either supply-specific
    ''' part has content.
    ''' </summary>
    Public Overrides Function HasData() As Boolean
        If MyBase.HasData Then
            Return True
        ElseIf Me.Quantity.HasData Then
            Return True
        ElseIf Me.ExpectedUseTime.HasData Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
''' <summary>
''' Extra parts are appended in the order frequency, route, approach site, dose, rate, consumable,
''' all after the participants and related entries.
''' </summary>
Public Class SubstanceAdministration
    Inherits ActBase
    Public Property FrequencyTime As IntervalOfTime
    Public Property RouteCode As CodedWithEquivalents
    Public Property ApproachSiteCode As ConceptDescriptor
    Public Property DoseQuantity As PhysicalQuantity
    Public Property RateQuantity As PhysicalQuantity
    Public Property Consumable As ConsumableParticipant
    Public Sub New()
        Me.New("substanceAdministration")
    End Sub
    Public Sub New(ByVal tagName As String)
        MyBase.New(tagName)
        Me.RouteCode = New CodedWithEquivalents("routeCode")
        Me.ApproachSiteCode = New ConceptDescriptor("approachSiteCode")
        Me.DoseQuantity = New PhysicalQuantity("doseQuantity")
        Me.RateQuantity = New PhysicalQuantity("rateQuantity")
        Me.Consumable = New ConsumableParticipant("consumable")
        ' This part uses the tag effectiveTime, so an element can carry two effectiveTime
        ' children: the base EffectiveTime among the shared children, and this one after the
        ' nested content.
        Me.FrequencyTime = New IntervalOfTime("effectiveTime")
    End Sub
    Public Overrides Function ToXML(ByVal xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement
        Dim element As System.Xml.XmlElement = MyBase.ToXMLBase(xmlDoc)
        If Me.FrequencyTime.HasData Then
            element.AppendChild(Me.FrequencyTime.ToXML(xmlDoc))
        End If
        If Me.RouteCode.HasData Then
            element.AppendChild(Me.RouteCode.ToXML(xmlDoc))
        End If
        If Me.ApproachSiteCode.HasData Then
            element.AppendChild(Me.ApproachSiteCode.ToXML(xmlDoc))
        End If
        If Me.DoseQuantity.HasData Then
            element.AppendChild(Me.DoseQuantity.ToXML(xmlDoc))
        End If
        If Me.RateQuantity.HasData Then
            element.AppendChild(Me.RateQuantity.ToXML(xmlDoc))
        End If
        If Me.Consumable.HasData Then
            element.AppendChild(Me.Consumable.ToXML(xmlDoc))
        End If
        Return element
    End Function
    ''' <summary>
    ''' Any of the six extra parts having content makes the whole administration report data.
    ''' </summary>
    Public Overrides Function HasData() As Boolean
        If MyBase.HasData Then
            Return True
        ElseIf Me.FrequencyTime.HasData Then
            Return True
        ElseIf Me.RouteCode.HasData Then
            Return True
        ElseIf Me.ApproachSiteCode.HasData Then
            Return True
        ElseIf Me.DoseQuantity.HasData Then
            Return True
        ElseIf Me.RateQuantity.HasData Then
            Return True
        ElseIf Me.Consumable.HasData Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
''' <summary>
''' Observation carrying one typed value of T; its extra children are placed through AddChildElement
''' rather than appended.
''' </summary>
Public Class Observation(Of T As IToXML)
    Inherits ActBase
    ''' <summary>
    ''' Created inline, so ObsValue itself is never Nothing by default; its Value starts as the
    ''' default of T and must be assigned before the value is written.
    ''' </summary>
    Public Property ObsValue As New Any(Of T)
    Public Property InterpretationCode As CodedWithEquivalents
    Public Property MethodCode As CodedWithEquivalents
    Public Property TargetSiteCode As ConceptDescriptor
    Public Sub New()
        Me.New("observation")
    End Sub
    Public Sub New(ByVal tagName As String)
        MyBase.New(tagName)
        Me.InterpretationCode = New CodedWithEquivalents("interpretationCode")
        Me.MethodCode = New CodedWithEquivalents("methodCode")
        Me.TargetSiteCode = New ConceptDescriptor("targetSiteCode")
    End Sub
    ''' <summary>
    ''' Order of the inserted children is value, interpretationCode, methodCode, targetSiteCode, all
    ''' ahead of any participants or nested acts.
    ''' </summary>
    Public Overloads Overrides Function ToXML(ByVal xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement
        Dim element As System.Xml.XmlElement = MyBase.ToXMLBase(xmlDoc)
        ' A value is written when it has content, or when the wrapper is exactly Any(Of
        ' ConceptDescriptor) and has a non-empty XSITypeCode. The type check compares exact types,
        ' so this second case applies only when T is ConceptDescriptor, and a coded value with
        ' only an xsi type still produces an element.
        If Me.ObsValue IsNot Nothing AndAlso Me.ObsValue.Value IsNot Nothing AndAlso (Me.ObsValue.Value.HasData OrElse (Me.ObsValue.GetType Is GetType(Any(Of ConceptDescriptor)) AndAlso Me.ObsValue.XSITypeCode <> "")) Then
            Me.AddChildElement(element, Me.ObsValue.ToXML(xmlDoc))
        End If
        If Me.InterpretationCode.HasData Then
            Me.AddChildElement(element, Me.InterpretationCode.ToXML(xmlDoc))
        End If
        If Me.MethodCode.HasData Then
            Me.AddChildElement(element, Me.MethodCode.ToXML(xmlDoc))
        End If
        If Me.TargetSiteCode.HasData Then
            Me.AddChildElement(element, Me.TargetSiteCode.ToXML(xmlDoc))
        End If
        Return element
    End Function
    ''' <summary>
    ''' A value that has only an xsi type is not counted here, so such an observation reports data
    ''' only when another part does.
    ''' </summary>
    Public Overrides Function HasData() As Boolean
        If MyBase.HasData Then
            Return True
        ElseIf Me.InterpretationCode.HasData Then
            Return True
        ElseIf Me.MethodCode.HasData Then
            Return True
        ElseIf Me.TargetSiteCode.HasData Then
            Return True
        ElseIf Me.ObsValue.Value IsNot Nothing AndAlso Me.ObsValue.Value.HasData = True Then
            Return True
        Else
            Return False
        End If
    End Function

End Class

''' <summary>
''' Variant with a second typed value of R, written directly after the first.
''' </summary>
Public Class Observation(Of T As IToXML, R As IToXML)
    Inherits Observation(Of T)
    Public Property ObsValue2 As New Any(Of R)
    Public Sub New()
        Me.New("observation")
    End Sub
    Public Sub New(ByVal tagName As String)
        MyBase.New(tagName)
    End Sub
    Public Overloads Overrides Function ToXML(ByVal xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement
        ' Calls ToXMLBase directly instead of the parent ToXML, so ObsValue is written once and
        ' ObsValue2 can be placed between it and the codes.
        Dim element As System.Xml.XmlElement = MyBase.ToXMLBase(xmlDoc)
        If Me.ObsValue IsNot Nothing AndAlso Me.ObsValue.Value IsNot Nothing AndAlso (Me.ObsValue.Value.HasData OrElse (Me.ObsValue.GetType Is GetType(Any(Of ConceptDescriptor)) AndAlso Me.ObsValue.XSITypeCode <> "")) Then
            Me.AddChildElement(element, Me.ObsValue.ToXML(xmlDoc))
        End If
        ' Uses the same rule as the first value, including the exact-type ConceptDescriptor case.
        If Me.ObsValue2 IsNot Nothing AndAlso Me.ObsValue2.Value IsNot Nothing AndAlso (Me.ObsValue2.Value.HasData OrElse (Me.ObsValue2.GetType Is GetType(Any(Of ConceptDescriptor)) AndAlso Me.ObsValue2.XSITypeCode <> "")) Then
            Me.AddChildElement(element, Me.ObsValue2.ToXML(xmlDoc))
        End If
        If Me.InterpretationCode.HasData Then
            Me.AddChildElement(element, Me.InterpretationCode.ToXML(xmlDoc))
        End If
        If Me.MethodCode.HasData Then
            Me.AddChildElement(element, Me.MethodCode.ToXML(xmlDoc))
        End If
        If Me.TargetSiteCode.HasData Then
            Me.AddChildElement(element, Me.TargetSiteCode.ToXML(xmlDoc))
        End If
        Return element
    End Function
    ''' <summary>
    ''' The parent check already covers ObsValue and the codes; only the second value is added here.
    ''' </summary>
    Public Overrides Function HasData() As Boolean
        If MyBase.HasData Then
            Return True
        ElseIf Me.ObsValue2.Value IsNot Nothing AndAlso Me.ObsValue2.Value.HasData = True Then
            Return True
        Else
            Return False
        End If
    End Function
End Class

''' <summary>
''' HasData is inherited unchanged, so TypeCode, InversionInd and ClinicalStatement never make a
''' relationship report data on their own.
''' </summary>
Public Class EntryRelationship
    Inherits ActBase
    Public Property TypeCode As String
    Public Property ClinicalStatement() As Object
    Public Property InversionInd As String
    Public Sub New()
        Me.New("entryRelationship")
    End Sub
    Public Sub New(ByVal tagName As String)
        MyBase.New(tagName)
        ' A plain Object does not implement IToXML, so ToXML throws InvalidCastException until a
        ' caller assigns a real clinical statement.
        ClinicalStatement = New Object()
    End Sub
    Public Overloads Overrides Function ToXML(ByVal xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement
        Dim element As System.Xml.XmlElement = MyBase.ToXMLBase(xmlDoc)
        If Me.TypeCode <> "" Then
            element.SetAttribute("typeCode", Me.TypeCode)
        End If

        ' The nested statement is written only when it has data, and it follows any participants
        ' and related entries.
        If DirectCast(ClinicalStatement, IToXML).HasData Then
            element.AppendChild(DirectCast(ClinicalStatement, IToXML).ToXML(xmlDoc))
        End If
        If Me.InversionInd <> "" Then
            element.SetAttribute("inversionInd", InversionInd)
        End If

        Return element
    End Function
End Class
''' <summary>
''' Organizer whose serialization is exactly the shared ToXMLBase output.
''' </summary>
Public Class Organizer
    Inherits ActBase
    Public Sub New()
        Me.New("organizer")
    End Sub
    Public Sub New(ByVal tagName As String)
        MyBase.New(tagName)
    End Sub
    Public Overrides Function ToXML(ByVal xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement
        Return MyBase.ToXMLBase(xmlDoc)
    End Function
End Class


''' <summary>
''' Adds a list of service events, each written after the shared children.
''' </summary>
Public Class DocumentationOfAct
    Inherits ActBase
    Public Property ServiceEvents() As isoCollection(Of ServiceEventAct)
    Public Sub New()
        Me.New("documentationOf")
    End Sub
    Public Sub New(ByVal tagName As String)
        MyBase.New(tagName)
        Me.ServiceEvents = New isoCollection(Of ServiceEventAct)
    End Sub
    Public Overloads Overrides Function ToXML(ByVal xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement
        Dim element As System.Xml.XmlElement = ToXMLBase(xmlDoc)
        ' There is no HasData filter, so every service event in the list is written, even an empty
        ' one.
        For Each e As ServiceEventAct In Me.ServiceEvents
            element.AppendChild(e.ToXML(xmlDoc))

        Next
        Return element
    End Function
    ''' <summary>
    ''' Any service event in the list counts as data, whether or not that event has content itself.
    ''' </summary>
    Public Overrides Function HasData() As Boolean
        If MyBase.HasData Then
            Return True
        ElseIf Me.ServiceEvents.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
''' <summary>
''' Service event with a single performer, appended after the shared children when the performer has
''' data.
''' </summary>
Public Class ServiceEventAct
    Inherits ActBase
    Public Property Performer() As PerformerParticipant
    Public Sub New()
        Me.New("serviceEvent")
    End Sub
    Public Sub New(ByVal tagName As String)
        MyBase.New(tagName)
        Me.Performer = New PerformerParticipant("performer")
    End Sub
    Public Overrides Function ToXML(ByVal xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement
        Dim element As System.Xml.XmlElement = MyBase.ToXMLBase(xmlDoc)
        If Me.Performer.HasData Then
            element.AppendChild(Me.Performer.ToXML(xmlDoc))
        End If
        Return element
    End Function
    Public Overrides Function HasData() As Boolean
        If MyBase.HasData Then
            Return True
        ElseIf Me.Performer.HasData Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
''' <summary>
''' Plain wrapper, not an ActBase, that puts one section inside a component element.
''' </summary>
Public Class componentAct
    Public Property HeaderComment As String
    Public Property Section() As sectionAct

    Public Sub New()
        Me.Section = New sectionAct()
    End Sub
    Public Function ToXML(ByVal xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement
        Dim element As System.Xml.XmlElement = xmlDoc.CreateElement("component")
        ' If Section is Nothing, the result is an empty component element.
        If Me.Section IsNot Nothing Then
            element.AppendChild(Me.Section.ToXML(xmlDoc))
        End If
        Return element
    End Function
End Class
''' <summary>
''' Section holding title, text, template ids and entries; it does not derive from ActBase, so it
''' has no participants and no anchor logic.
''' </summary>
Public Class sectionAct


    Public Property Id As String

    ''' <summary>
    ''' Built with the parameterless constructor, unlike the act parts that are given an explicit
    ''' tag name.
    ''' </summary>
    Public Property Code() As CodedWithEquivalents = New CodedWithEquivalents

    Public Property Title() As String = ""
    Public Property Text() As String = ""


    Public Property TemplateIds() As isoCollection(Of InstanceIdentifier)
    Public Property Entries() As isoCollection(Of Entry) = New isoCollection(Of Entry)


    Public Sub New()
        Me.TemplateIds = New isoCollection(Of InstanceIdentifier)
    End Sub
    Public Sub AddTemplateId(ByVal templateId As String)
        Dim templateIdToAdd As New InstanceIdentifier("templateId")
        templateIdToAdd.Root = templateId
        TemplateIds.Add(templateIdToAdd)
    End Sub
    ''' <summary>
    ''' Child order is templateId, code, title, text, entries; Id becomes the ID attribute.
    ''' </summary>
    Public Function ToXML(ByVal xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement


        Dim element As System.Xml.XmlElement = xmlDoc.CreateElement("section")
        If Id <> "" Then
            element.SetAttribute("ID", Id)
        End If
        For Each templateId As InstanceIdentifier In Me.TemplateIds
            If templateId.HasData Then
                element.AppendChild(templateId.ToXML(xmlDoc))
            End If
        Next



        If Me.Code.HasData Then
            element.AppendChild(Me.Code.ToXML(xmlDoc))
        End If
        If Me.Title <> "" Then
            element.AppendChild(XMLHelpers.CreateElementWithInnerText(xmlDoc, "title", Me.Title, False))
        End If
        If Me.Text <> "" Then
            element.AppendChild(XMLHelpers.CreateElementWithInnerText(xmlDoc, "text", Me.Text, True))
        End If


        ' Every entry is written, and each Entry decides for itself whether its statement appears.
        If Entries.Count > 0 Then

            For Each e As Entry In Entries
                element.AppendChild(e.ToXML(xmlDoc))
            Next
        End If

        Return element
    End Function
End Class

''' <summary>
''' Wraps one clinical statement in an entry element, with an optional typeCode attribute.
''' </summary>
Public Class Entry
    Public Property TypeCode() As String
    Public Property ClinicalStatement() As Object

    Public Sub New()
        ' ClinicalStatement must be replaced with an ActBase before ToXML runs, because the cast
        ' of a plain Object throws InvalidCastException. TypeCode starts as "", so no typeCode
        ' attribute is written by default.
        Me.ClinicalStatement = New Object()
        Me.TypeCode = ""
    End Sub
    Public Function ToXML(ByVal xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement
        Dim e As System.Xml.XmlElement = xmlDoc.CreateElement("entry")
        If Me.TypeCode <> "" Then
            e.SetAttribute("typeCode", Me.TypeCode)
        End If
        ' If the statement reports no data, the entry element is still returned, but it is empty.
        If DirectCast(Me.ClinicalStatement, ActBase).HasData Then
            e.AppendChild(DirectCast(Me.ClinicalStatement, ActBase).ToXML(xmlDoc))
        End If
        Return e
    End Function
End Class
''' <summary>
''' Pairs a value with an optional xsi type name that is added to the value's own element.
''' </summary>
Public Class Any(Of T As IToXML)
    Public Property XSITypeCode As String
    Public Property Value As T
    ''' <summary>
    ''' Value must not be Nothing here; the Observation callers check this before calling.
    ''' </summary>
    Friend Overridable Function ToXML(ByVal xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement
        Dim element As System.Xml.XmlElement = Me.Value.ToXML(xmlDoc)
        If Me.XSITypeCode <> "" Then
            ' The type attribute is created in the XML Schema instance namespace, so it is
            ' serialized as a namespaced type attribute on the value element.
            element.SetAttribute("type", "http://www.w3.org/2001/XMLSchema-instance", Me.XSITypeCode)
        End If
        Return element
    End Function
End Class
End Namespace
