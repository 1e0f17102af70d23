' Models a name either as prefix, given names, family name and suffix, or as one unstructured Name
' string. It turns the name into a display string or a name element. The qualifier setters cache
' the string form of each enum so ToXML can add a qualifier attribute without converting. ToString
' and ToXML walk the parts in the same order, and HasData lets callers skip empty names. The
' Overridable ToXML and HasData are the hooks that PersonName and OrganizationName override, and
' the IEntityName members route to the same code.
Namespace cdaModule
Public Class EntityName
    Implements IEntityName, IToXML

    Private _prefix As String
    Friend Property Prefix As String Implements IEntityName.Prefix
        Get
            Return _prefix
        End Get
        Set(value As String)
            _prefix = value
        End Set
    End Property

    Private _prefixQualifier As CDAEnumerations.NamePartQualifier
    Friend Property PrefixQualifier As CDAEnumerations.NamePartQualifier Implements IEntityName.PrefixQualifier
        Get
            Return _prefixQualifier
        End Get
        Set(value As CDAEnumerations.NamePartQualifier)
            _prefixQualifier = value
            ' The string code is only filled here. A qualifier that is never set leaves the cached
            ' code Nothing, and ToXML then adds no qualifier attribute.
            _prefixQualifierCode = CDAEnumerations.ConvertEnumerationToString(_prefixQualifier)
        End Set
    End Property
    Private _prefixQualifierCode As String
    Protected ReadOnly Property PrefixQualifierCode As String
        Get
            Return _prefixQualifierCode
        End Get
    End Property

    Private _firstName As String
    Friend Property FirstName As String Implements IEntityName.FirstName
        Get
            Return _firstName
        End Get
        Set(value As String)
            _firstName = value
        End Set
    End Property

    Private _middleName As String
    Friend Property MiddleName As String Implements IEntityName.MiddleName
        Get
            Return _middleName
        End Get
        Set(value As String)
            _middleName = value
        End Set
    End Property

    Private _lastName As String
    Friend Property LastName As String Implements IEntityName.LastName
        Get
            Return _lastName
        End Get
        Set(value As String)
            _lastName = value
        End Set
    End Property

    Private _suffix As String
    Friend Property Suffix As String Implements IEntityName.Suffix
        Get
            Return _suffix
        End Get
        Set(value As String)
            _suffix = value
        End Set
    End Property

    Private _suffixQualifier As CDAEnumerations.NamePartQualifier
    Friend Property SuffixQualifier As CDAEnumerations.NamePartQualifier Implements IEntityName.SuffixQualifier
        Get
            Return _suffixQualifier
        End Get
        Set(value As CDAEnumerations.NamePartQualifier)
            _suffixQualifier = value
            ' Same caching as the prefix qualifier; ToXML reads this field directly rather than
            ' through the property.
            _suffixQualifierCode = CDAEnumerations.ConvertEnumerationToString(_suffixQualifier)
        End Set
    End Property
    Private _suffixQualifierCode As String
    Protected ReadOnly Property SuffixQualifierCode As String
        Get
            Return _suffixQualifierCode
        End Get
    End Property

    ''' <summary>
    ''' Name is the unstructured alternative to the parts; ToXML writes it last and lets it replace
    ''' them.
    ''' </summary>
    Private _name As String
    Public Property Name As String Implements IEntityName.Name
        Get
            Return _name
        End Get
        Set(value As String)
            _name = value
        End Set
    End Property

    ''' <summary>
    ''' Joins the non-empty parts, each followed by a space except Suffix. Prefix "P", FirstName "F"
    ''' and LastName "L" with no suffix give "P F L ", with a trailing space. Name is not included.
    ''' </summary>
    Friend Overloads Function ToString() As String
        Dim str As New Text.StringBuilder
        If Not String.IsNullOrEmpty(Prefix) Then
            str.Append(Prefix & " ")
        End If
        If Not String.IsNullOrEmpty(FirstName) Then
            str.Append(FirstName & " ")
        End If
        If Not String.IsNullOrEmpty(MiddleName) Then
            str.Append(MiddleName & " ")
        End If
        If Not String.IsNullOrEmpty(LastName) Then
            str.Append(LastName & " ")
        End If
        If Not String.IsNullOrEmpty(Suffix) Then
            str.Append(Suffix)
        End If
        Return str.ToString
    End Function
    Private Overloads Function EntityNameToString() As String Implements IEntityName.ToString
        ' Binds to the ToString overload declared in this class; since that one is not
        ' overridable, the ToString versions declared in derived classes are not reached through
        ' the interface.
        Return Me.ToString
    End Function

    ''' <summary>
    ''' Children go in the order prefix, given (first, then middle), family, suffix, each only when
    ''' non-empty. Two given elements therefore appear when both first and middle names are set.
    ''' </summary>
    Friend Overridable Shadows Function ToXML(xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement Implements IToXML.ToXML, IEntityName.ToXML
        Dim xmlNode As System.Xml.XmlElement
        xmlNode = xmlDoc.CreateElement("name")
        If Not String.IsNullOrEmpty(Me.Prefix) Then
            Dim prefix As System.Xml.XmlElement = XMLHelpers.CreateElementWithInnerText(xmlDoc, "prefix", Me.Prefix, False)
            xmlNode.AppendChild(prefix)
            ' Nothing compares equal to "" here, so an unset qualifier adds no attribute.
            If _prefixQualifierCode <> "" Then
                prefix.SetAttribute("qualifier", _prefixQualifierCode)
            End If
        End If

        If Not String.IsNullOrEmpty(Me.FirstName) Then
            xmlNode.AppendChild(XMLHelpers.CreateElementWithInnerText(xmlDoc, "given", Me.FirstName, False))
        End If
        If Not String.IsNullOrEmpty(Me.MiddleName) Then
            xmlNode.AppendChild(XMLHelpers.CreateElementWithInnerText(xmlDoc, "given", Me.MiddleName, False))
        End If

        If Not String.IsNullOrEmpty(Me.LastName) Then
            xmlNode.AppendChild(XMLHelpers.CreateElementWithInnerText(xmlDoc, "family", Me.LastName, False))
        End If

        If Not String.IsNullOrEmpty(Me.Suffix) Then
            Dim suffix As System.Xml.XmlElement = XMLHelpers.CreateElementWithInnerText(xmlDoc, "suffix", Me.Suffix, False)
            xmlNode.AppendChild(suffix)
            If _suffixQualifierCode <> "" Then
                suffix.SetAttribute("qualifier", _suffixQualifierCode)
            End If
        End If

        ' Setting InnerText replaces every child built above with one text node. A non-empty Name
        ' therefore makes the output just the name text inside the name element and drops the
        ' structured parts.
        If Not String.IsNullOrEmpty(Me.Name) Then
            xmlNode.InnerText = Me.Name
        End If
        Return xmlNode
    End Function
    ''' <summary>
    ''' Any single non-empty part, including Name alone, counts as data; the qualifiers are ignored.
    ''' </summary>
    Friend Overridable Shadows Function HasData() As Boolean Implements IToXML.HasData, IEntityName.HasData
        If Not String.IsNullOrEmpty(Me.Prefix) Then
            Return True
        ElseIf Not String.IsNullOrEmpty(Me.FirstName) Then
            Return True
        ElseIf Not String.IsNullOrEmpty(Me.MiddleName) Then
            Return True
        ElseIf Not String.IsNullOrEmpty(Me.LastName) Then
            Return True
        ElseIf Not String.IsNullOrEmpty(Me.Suffix) Then
            Return True
        ElseIf Not String.IsNullOrEmpty(Me.Name) Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
End Namespace
