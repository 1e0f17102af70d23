Namespace NNM.ChecklistTool
<System.Runtime.InteropServices.ComVisible(False)> _
Module modXMLHelpers

    ''' <summary>
    ''' Appends a child element named Name, holding Text, under Node and returns it. On any failure
    ''' the error is reported through GenericErrorPrompt and Nothing is returned, so callers must
    ''' check the result.
    ''' </summary>
    Public Function AddXMLTextNode(ByVal Doc As Xml.XmlDocument, ByVal Node As Xml.XmlNode, ByVal Name As String, ByVal Text As String) As System.Xml.XmlNode
        Dim Temp As Xml.XmlNode
        Dim ErrMsg As String

        Try
            'create a new node
            Temp = Doc.CreateElement(Name)
            'add the text to the new node
            Temp.AppendChild(Doc.CreateTextNode(Text))

            'insert the new node at the end of the document
            Node.AppendChild(Temp)
            AddXMLTextNode = Temp

        Catch ex As Exception
            ErrMsg = ""
            GenericErrorPrompt(ex, ErrMsg, True, False)
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Booleans are written as "1" or "0". The readers below treat any text other than "0" as True,
    ''' so a written value reads back unchanged.
    ''' </summary>
    Public Function AddXmlBooleanNode(ByVal Doc As Xml.XmlDocument, ByVal Node As Xml.XmlNode, ByVal Name As String, ByVal Val As Boolean) As System.Xml.XmlNode
        Dim Temp As Xml.XmlNode
        Dim ErrMsg As String

        Try
            'create a new node
            Temp = Doc.CreateElement(Name)
            'add the text to the new node
            If Val = True Then
                Temp.AppendChild(Doc.CreateTextNode("1"))
            Else
                Temp.AppendChild(Doc.CreateTextNode("0"))
            End If


            'insert the new node at the end of the document
            Node.AppendChild(Temp)
            AddXmlBooleanNode = Temp

        Catch ex As Exception
            ErrMsg = ""
            GenericErrorPrompt(ex, ErrMsg, True, False)
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Gets the inner text of a node in an Xml node.
    ''' </summary>
    ''' <param name="Node">The Xml parent node.</param>
    ''' <param name="Name">The child node whose inner text should be read.</param>
    ''' <param name="ExceptionMsg">Optional.  Provide a string to customize the error message if the node doesn't exist.</param>
    ''' <remarks></remarks>
    Public Function GetStringFromXmlElement(ByVal Node As Xml.XmlNode, ByVal Name As String, Optional ByVal ExceptionMsg As String = "") As String

        Try

            'Look for the child node
            Dim list As Xml.XmlElement = Node(Name)

            ' Node(Name) gives the first child element with that name, or Nothing. The exceptions
            ' thrown here are caught below, so a missing node is reported and Nothing is returned
            ' instead of propagating.
            If list Is Nothing Then
                If String.IsNullOrEmpty(ExceptionMsg) = False Then
                    Throw New Exception(ExceptionMsg)
                Else
                    Throw New Exception("Node " & Name & " not found in " & Node.Name)
                End If
            Else
                GetStringFromXmlElement = list.InnerText
            End If

        Catch ex As Exception
            Dim ErrMsg As String = ""
            GenericErrorPrompt(ex, ErrMsg, True, False)
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Gets the inner text of a node in an Xml node, and converts it into True if it is equal to "1";  or False otherwise..
    ''' </summary>
    ''' <param name="Node">The Xml parent node.</param>
    ''' <param name="Name">The child node whose inner text should be read.</param>
    ''' <param name="ExceptionMsg">Optional.  Provide a string to customize the error message if the node doesn't exist.</param>
    ''' <remarks></remarks>
    Public Function GetBooleanFromXmlElement(ByVal Node As Xml.XmlNode, ByVal Name As String, Optional ByVal ExceptionMsg As String = "") As Boolean

        Try

            'Look for the child node
            Dim list As Xml.XmlElement = Node(Name)

            If list Is Nothing Then
                If String.IsNullOrEmpty(ExceptionMsg) = False Then
                    Throw New Exception(ExceptionMsg)
                Else
                    Throw New Exception("Node " & Name & " not found in " & Node.Name)
                End If
            Else
                ' Any text other than "0", including empty text, reads as True.
                GetBooleanFromXmlElement = (list.InnerText <> "0")
            End If

        Catch ex As Exception

            'If we failed to find an expected node, throw an error.
            If ex.ToString.ToLower.Contains("multiaction not found") Then Throw ex
            ' These checks match the default missing-node message for those node names, so a
            ' missing required node reaches the caller instead of being reported. A custom
            ' ExceptionMsg escapes this unless it contains the same words.
            If ex.ToString.ToLower.Contains("include on note not found") Then Throw ex
            If ex.ToString.ToLower.Contains("summarize on note not found") Then Throw ex

            'Otherwise, report the error and return false
            Dim ErrMsg As String = ""
            GenericErrorPrompt(ex, ErrMsg, True, False)
            ' Nothing converts to False in a Boolean function, so every other failure reads as
            ' False.
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Gets the inner text of a node in an Xml node, and converts it into True if it is equal to "1";  or False otherwise 
    ''' and assigns the value to the second parameter.  If the name is optional, use the ReadBooleanFromXmlElement
    ''' function instead.
    ''' </summary>
    ''' <param name="Node">The Xml parent node.</param>
    ''' <param name="Name">The child node whose inner text should be read.</param>
    ''' <remarks>Returns TRUE if the value was successfully assigned.  Returns FALSE otherwise.</remarks>
    Public Function ReadBooleanFromXmlElement(ByVal Node As Xml.XmlNode, ByVal Name As String, ByRef ReadInto As Boolean) As Boolean

        'Look for the child node
        Dim list As Xml.XmlElement = Node(Name)

        ' A missing node leaves ReadInto untouched and returns False without any prompt. With no
        ' Try, a Nothing Node throws to the caller.
        If list Is Nothing Then
            Return False
        Else
            ReadInto = (list.InnerText <> "0")
            Return True
        End If


    End Function

End Module
End Namespace
