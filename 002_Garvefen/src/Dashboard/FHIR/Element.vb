Imports System.Xml.Serialization
Namespace Dashboard.FHIR
'http://www.hl7.org/implement/standards/fhir/element.xsd
'Top Level Element (extends object - which is Base in DSTU1)
<Serializable()>
Public Class [Element]
    ''' <summary>
    ''' XmlSerializer writes base class members first, so id comes before the members of derived
    ''' types.
    ''' </summary>
    <XmlElement(Order:=1)>
    Public Property id As StringType
End Class
End Namespace
