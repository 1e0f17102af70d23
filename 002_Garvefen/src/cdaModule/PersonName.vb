' Specializes the name for people. ToString joins the parts like the base does, and ToXML builds
' the base element and then strips every part whose qualifier contains "LS".
Namespace cdaModule
Public Class PersonName
    Inherits EntityName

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
    Friend Overloads Overrides Function ToXML(xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement
        Dim retval As System.Xml.XmlElement = MyBase.ToXML(xmlDoc)
        Dim removalList() As System.Xml.XmlElement = Nothing
        ' Matches are collected first and removed afterwards, since removing children while
        ' enumerating ChildNodes would disturb the enumeration.
        For Each element As System.Xml.XmlElement In retval.ChildNodes
            ' GetAttribute returns "" when the attribute is missing, so parts without a qualifier
            ' never match.
            Dim qualifier As String = element.GetAttribute("qualifier")
            If qualifier.Contains("LS") Then
                If removalList Is Nothing Then
                    ' The array grows by one slot per match, so after two matches it holds exactly
                    ' two elements and the newest sits at Count - 1.
                    ReDim Preserve removalList(0)
                Else
                    ReDim Preserve removalList(removalList.Count)
                End If
                removalList(removalList.Count - 1) = element
            End If
        Next
        If removalList IsNot Nothing Then
            For Each removeEl As System.Xml.XmlElement In removalList
                retval.RemoveChild(removeEl)
            Next
        End If
        Return retval
    End Function
End Class
End Namespace
