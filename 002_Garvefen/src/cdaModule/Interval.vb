' Base class for intervals of a value type T, holding low, center, high and single values plus
' literal text, a tag name, an xsi:type code and a null flavor. Subclasses must supply ToXML and
' HasData, and they replace the Nothing values set here with real objects.
Imports System.Xml
Imports Garvefen.cdaModule

Namespace cdaModule
Public MustInherit Class Interval(Of T)
    Implements IToXML

    Public MustOverride Overloads Function ToXML(xmldDoc As XmlDocument) As XmlElement Implements IToXML.ToXML
    Public MustOverride Overloads Function HasData() As Boolean Implements IToXML.HasData


    Public Property LowValue As T
    Public Property CenterValue As T
    Public Property HighValue As T
    Public Property LiteralValue As String
    Public Property TagName As String

    Public Property XSITypeCode As String
    Public Property Value As T
    Public Property NullFlavor As String

    Public Sub New()
        Me.TagName = "interval"
        ' For a reference type T these start as Nothing, so a subclass must fill them before its
        ' ToXML or HasData dereferences them.
        Me.Value = Nothing
        Me.LowValue = Nothing
        Me.CenterValue = Nothing
        Me.HighValue = Nothing
        Me.NullFlavor = ""
    End Sub
    Public Sub New(tagName As String)
        ' Runs the default constructor first so every field is reset before the tag name is
        ' replaced.
        Me.New()
        Me.TagName = tagName
    End Sub
End Class
End Namespace
