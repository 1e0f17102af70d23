' Writes a time interval element built from TimeStamp endpoints, a center, a single value and a
' PhysicalQuantity period. The constructor creates every part with its own child tag, so ToXML and
' HasData can ask each part whether it has data without null checks. ToXML then appends only the
' parts that have data. A NullFlavor on the interval short-circuits everything else.
Imports System.Xml
Imports Garvefen.cdaModule

Namespace cdaModule
Public Class IntervalOfTime
    Inherits Interval(Of TimeStamp)


    Public Property Period As PhysicalQuantity
    Public Property institutionSpecified As String
    Public Property OperatorFlag As String

    Public Sub New()
        Me.New("time")
    End Sub
    Public Sub New(tagName As String)
        MyBase.New(tagName)

        ' Each endpoint gets its own tag, so its ToXML output nests as low, high, center and
        ' period children. Value is written as an attribute instead, so its tag is never emitted
        ' here.
        Me.LowValue = New TimeStamp("low")
        Me.HighValue = New TimeStamp("high")
        Me.CenterValue = New TimeStamp("center")
        Me.Value = New TimeStamp("value")
        Me.Period = New PhysicalQuantity("period")
    End Sub

    Overloads Overrides Function ToXML(xmlDoc As XmlDocument) As XmlElement
        Dim xmlNode As XmlElement
        xmlNode = xmlDoc.CreateElement(Me.TagName)

        If Not Me.NullFlavor = "" Then
            ' A null interval is written as a low child carrying the null flavor rather than as an
            ' attribute on the interval element. For example, NullFlavor "X" gives <time><low
            ' nullFlavor="X"/></time>.
            Dim low As XmlElement = xmlDoc.CreateElement("low")
            low.SetAttribute("nullFlavor", Me.NullFlavor)
            xmlNode.AppendChild(low)
            Return xmlNode
        Else
            If Me.Value.HasData Then
                ' A Value with only a null flavor has data but writes nothing, since the value
                ' attribute needs a date.
                If Me.Value.NullFlavor = "" Then
                    xmlNode.SetAttribute("value", Me.Value.Value.ToHL7DateTimeStamp)
                End If
            End If
            If Me.LowValue.HasData Then
                ' Children follow in the order low, center, high, literal, period, regardless of
                ' the order in which they were set.
                xmlNode.AppendChild(Me.LowValue.ToXML(xmlDoc))
            End If
            If Me.CenterValue.HasData Then
                xmlNode.AppendChild(Me.CenterValue.ToXML(xmlDoc))
            End If
            If Me.HighValue.HasData Then
                xmlNode.AppendChild(Me.HighValue.ToXML(xmlDoc))
            End If
            If Not Me.LiteralValue = "" Then
                xmlNode.AppendChild(XMLHelpers.CreateElementWithValue(xmlDoc, "literal", Me.LiteralValue))
            End If
            If Me.Period.HasData Then
                xmlNode.AppendChild(Me.Period.ToXML(xmlDoc))
            End If
            If Me.institutionSpecified <> "" Then
                xmlNode.SetAttribute("institutionSpecified", Me.institutionSpecified)
            End If
            If Me.OperatorFlag <> "" Then
                xmlNode.SetAttribute("operator", Me.OperatorFlag)
            End If
            If Me.XSITypeCode <> "" Then
                ' Uses the namespace-qualified overload so the attribute belongs to the XML Schema
                ' instance namespace, which is what xsi:type means.
                xmlNode.SetAttribute("type", "http://www.w3.org/2001/XMLSchema-instance", Me.XSITypeCode)
            End If
            Return xmlNode
        End If

    End Function

    ''' <summary>
    ''' institutionSpecified, OperatorFlag and XSITypeCode don't count, so an interval with only an
    ''' operator reports no data.
    ''' </summary>
    Public Overrides Function HasData() As Boolean
        If Not Me.NullFlavor = "" Then
            Return True
        ElseIf Me.Value.HasData Then
            Return True
        ElseIf Me.LowValue.HasData Then
            Return True
        ElseIf Me.CenterValue.HasData Then
            Return True
        ElseIf Me.HighValue.HasData Then
            Return True
        ElseIf Me.Period.HasData Then
            Return True
        ElseIf Me.LiteralValue IsNot Nothing Then
            If Not Me.LiteralValue = "" Then
                Return True
            End If
        End If
        Return False
    End Function
End Class
End Namespace
