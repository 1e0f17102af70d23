Namespace cdaModule
    ''' <summary>
    ''' A string-valued element, written either as a nullFlavor attribute or as element text.
    ''' </summary>
    Public Class CDAString
        Implements IToXML

        Private _tagName As String
        Private _nullFlavor As String
        Private _value As String

        Public Property Value() As String
            Get
                Return _value
            End Get
            Set(value As String)
                Me._value = value
            End Set
        End Property
        ''' <summary>
        ''' The element's tagname
        ''' </summary>
        ''' <value>The XML tagName of the element.</value>
        Public Property TagName() As String
            Get
                Return _tagName
            End Get
            Set(value As String)
                _tagName = value
            End Set
        End Property


        ''' <summary>
        ''' What type of null value is this string (e.g., unk, asked but no answer, null, etc.  Requried by CDA
        ''' </summary>
        ''' <value>Any valid nullFlavor code (see http://www.hl7.org/v3ballot/html/infrastructure/vocabulary/vocabulary.htm#NullFlavors).  Can also be blank.</value>
        Public Property NullFlavor() As String
            Get
                Return _nullFlavor
            End Get
            Set(value As String)
                _nullFlavor = value
            End Set
        End Property

        Public Sub New()
            Me.New("value")
        End Sub
        Public Sub New(ByVal tagName As String)
            Me.TagName = tagName
            ' NullFlavor starts as "" while Value stays Nothing. VB treats both as empty in the <>
            ' "" tests below.
            Me.NullFlavor = ""
        End Sub

        ''' <summary>
        ''' This function should be overridden by it's inherited functions.
        ''' </summary>
        ''' <returns>True if the object contains data; false if not.</returns>
        Public Overloads Function HasData() As Boolean Implements IToXML.HasData
            If Me.Value <> "" Then Return True
            If Me.NullFlavor <> "" Then Return True
            Return False
        End Function


        Public Overridable Function ToXML(ByVal xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement Implements IToXML.ToXML
            Dim newElement As System.Xml.XmlElement = xmlDoc.CreateElement(Me.TagName)
            ' A non-empty NullFlavor wins, and Value is then not written even if set. An element
            ' is always returned, and it is empty when there is no data.
            If Me.NullFlavor <> "" Then
                newElement.SetAttribute("nullFlavor", Me.NullFlavor)
                Return newElement

            Else
                ' InnerText escapes XML special characters, so Value needs no prior encoding.
                If Not String.IsNullOrEmpty(Me.Value) Then newElement.InnerText = Me.Value
                Return newElement
            End If

        End Function
    End Class
End Namespace
