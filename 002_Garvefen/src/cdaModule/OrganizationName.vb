' Treats an organization's name as a single string. Only Name counts as data, ToXML reuses the
' base output, and ToString returns Name alone.
Namespace cdaModule
Public Class OrganizationName
    Inherits EntityName

    Friend Overloads Overrides Function HasData() As Boolean
        If Not String.IsNullOrEmpty(Me.Name) Then
            Return True
        End If
        Return False
    End Function

    Friend Overloads Overrides Function ToXML(xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement
        ' With Name set, the base method's InnerText assignment leaves just the name text in the
        ' element.
        Return MyBase.ToXML(xmlDoc)
    End Function
    Friend Overloads Function ToString() As String
        Return Me.Name
    End Function
End Class
End Namespace
