Option Explicit On
Imports System.Xml
Namespace cdaModule
''' <summary>
''' Defines several base constants used throughout the HL7 CDA R1.0 module.
''' </summary>
Public Module modCDAGlobalSettings
    Public Const CD_XML_NAMESPACE As [String] = "urn:hl7-org:v3"
    Public Const CD_XML_NAMESPACE_MIF As [String] = "urn:hl7-org:v3/mif"
    Public Const CD_XML_NAMESPACE_XSI As [String] = "http://www.w3.org/2001/XMLSchema-instance"
    Public Const CD_XML_SCHEMA_LOCATION As [String] = "urn:hl7-org:v3 CDA.xsd"
    'Default code system for LOINC codes.
    Public Const LOINC_OID As String = "2.16.840.1.113883.6.1"
    Public Const LOINC_CODESYSTEM_NAME As String = "LOINC"
    Public Const LOINC_DISPLAYNAME As String = "LOINC"
    ''' <summary>
    ''' This is module-level state shared by every caller in the process. SetHospitalRoot overwrites
    ''' it for all documents built afterwards.
    ''' </summary>
    Public HospitalRoot As String
    Public Sub SetHospitalRoot(hospitalRoot As String)
        modCDAGlobalSettings.HospitalRoot = hospitalRoot
    End Sub
    Public IsC83 As Boolean
    Public IsNCR As Boolean

    ''' <summary>
    ''' MinValue maps to an empty string, matching the "unset" marker used for participant times.
    ''' Other dates use the current culture's default format, not an HL7 format.
    ''' </summary>
    Public Function DateTimeToString(d As DateTime) As String
        If d = DateTime.MinValue Then
            Return ""
        Else
            Return d.ToString()
        End If
    End Function
End Module

''' <summary>
''' Provides commonly used static helper functions for the HL7 CDA R1.0 module.
''' </summary>
''' <remarks></remarks>
Public Class XMLHelpers
    Public Const DATETIME_FORMAT_STRING As [String] = "yyyyMMddHHmmss"
    Public Const DATE_FORMAT_STRING As [String] = "yyyyMMdd"
    ''' <summary>
    ''' The "zzz" offset includes a colon, such as "+02:00". Callers strip it before writing an HL7
    ''' value.
    ''' </summary>
    Public Const DATETIME_FORMAT_STRING_WITHOFFSET As [String] = "yyyyMMddHHmmsszzz"

    ''' <summary>
    ''' This scratch document is only used to create throwaway elements for encoding and decoding;
    ''' nothing is ever appended to it.
    ''' </summary>
    Friend Shared tempDocForXMLEncode As New XmlDocument
    ''' <summary>
    ''' Any exception is swallowed and Nothing is returned, so callers must check the result before
    ''' appending it.
    ''' </summary>
    Public Shared Function CreateElementWithInnerText(ByRef xmlDoc As XmlDocument, elementName As String,
                                               elementValue As String, Optional skipXMLEscaping As Boolean = False) As XmlElement
        Try
            If skipXMLEscaping = True Then
                Dim result = xmlDoc.CreateElement(elementName)
                ' When escaping is skipped, the value is parsed as markup. A fragment that is not
                ' well-formed throws, and the method then returns Nothing.
                result.InnerXml = elementValue
                Return result
            End If

            Dim resultWithValue = xmlDoc.CreateElement(elementName)
            ' Encoding first makes the parsed InnerXml come back as plain text. For example, "a<b"
            ' becomes "a&lt;b" and is stored as the text "a<b".
            resultWithValue.InnerXml = elementValue.ToXMLEncodedString()
            Return resultWithValue

        Catch ex As Exception

        End Try

        Return Nothing

    End Function

    Public Shared Function CreateElementWithValue(ByRef xmlDoc As XmlDocument, elementName As String, elementValue As String) As XmlElement
        Dim result = xmlDoc.CreateElement(elementName)
        ' SetAttribute escapes the value itself, so no pre-encoding is needed here.
        result.SetAttribute("value", elementValue)

        Return result
    End Function

    Private Shared Function CreateHL7DateTimeStamp(targetDateTime As DateTime) As String
        Return targetDateTime.ToString(DATETIME_FORMAT_STRING)
    End Function

    Private Shared Function CreateHL7DateStamp(targetDateTime As DateTime) As String
        Return targetDateTime.ToString(DATE_FORMAT_STRING)
    End Function
    ''' <summary>
    ''' Creates a comment block of a certain format
    ''' </summary>
    ''' <param name="commentText">the text to put in to the comment block</param>
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    Public Shared Function BuildCommentBlock(commentText As String) As String
        ' The result is a CRLF, a row of asterisks, a CRLF, six spaces plus the text, a CRLF,
        ' asterisks, and a final CRLF.
        Return (ControlChars.CrLf & "*******************************************************" & ControlChars.CrLf & "      " & commentText _
                & ControlChars.CrLf & "*******************************************************" & ControlChars.CrLf)
    End Function

End Class
Module StringExtensions
    <Runtime.CompilerServices.Extension()>
    Public Function ToXMLEncodedString(aString As String) As String
        Dim temp = XMLHelpers.tempDocForXMLEncode.CreateElement("test")
        ' Assigning InnerText and reading InnerXml yields the escaped form. For example, "&"
        ' becomes "&amp;".
        temp.InnerText = aString
        Return temp.InnerXml
    End Function
    <Runtime.CompilerServices.Extension()>
    Public Function ToXMLDecodedString(aString As String) As String
        Dim temp = XMLHelpers.tempDocForXMLEncode.CreateElement("test")
        ' Here the input is parsed as markup. Malformed input throws an XmlException, which is not
        ' caught in this function.
        temp.InnerXml = aString
        Return temp.InnerText
    End Function
End Module
End Namespace
