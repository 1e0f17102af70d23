' IToXML turns an object into an element of a given XmlDocument and reports whether it has data;
' IEntityName adds a settable Name and ToString.
Option Strict On
Option Explicit On
Imports System.Xml

Namespace cdaModule
    Public Interface IToXML
        Function ToXML(ByVal xmlDoc As XmlDocument) As XmlElement
        Function HasData() As Boolean
    End Interface

    Public Interface IEntityName
        Property Name() As String
        Function ToXML(ByVal xmlDoc As XmlDocument) As XmlElement
        Function ToString() As String
        Function HasData() As Boolean

    End Interface
End Namespace
