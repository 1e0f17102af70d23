' Writes a quantity as an element with optional value and unit attributes. The unit is a
' CodedSimple created in the constructor, so ToXML and HasData can query it directly.
Namespace cdaModule
Public Class PhysicalQuantity
    Implements IToXML
    Public Sub New()
        Me.New("value")
    End Sub

    Public Sub New(tagName As String)
        MyBase.New()
        Me.TagName = tagName
        Me.Unit = New CodedSimple
    End Sub

    Public Property Value As String
    Public Property Unit As CodedSimple
    Public Property TagName As String
    Public Function ToXML(xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement Implements IToXML.ToXML
        Dim xmlNode As Xml.XmlElement = xmlDoc.CreateElement(Me.TagName)
        ' Value starts as Nothing, which compares equal to "" here, so an unset value adds no
        ' attribute.
        If Not Me.Value = "" Then
            xmlNode.SetAttribute("value", Me.Value)
        End If
        If Me.Unit.HasData Then
            ' Only the unit's Code is written; no other content of the CodedSimple is emitted.
            xmlNode.SetAttribute("unit", Me.Unit.Code)
        End If
        Return xmlNode
    End Function
    Public Function HasData() As Boolean Implements IToXML.HasData
        If Me.Value <> "" Then
            Return True
        ElseIf Me.Unit.HasData Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
End Namespace
