' Groups HL7MapLine objects that share attributes so that callers can treat them as one unit. Most
' read-only properties return the first member's value, so a group is expected to hold at least
' one line whose shared values stand for all of them. Setters write the same value to every
' member. The group keeps its own TranslateItems and pushes them down to each line whenever they
' are set. The copy constructor builds a group from copied lines, and FindGroup looks a group up
' by output field name.
Imports Garvefen
Imports Garvefen.HL7

''' --------------------------------------------------------------------------------------------------------------------------------------------------------------
''' <summary>
''' This collects MapLines with identical attributes into 'Groups' so that they may be treated as a single unit
''' This is used for LOOP segments, OBX segments after Storm v4.4.
''' </summary>
''' <remarks></remarks>
Public Class MapLineGroup
    Implements ICloneable

    Private m_MapLines As New isoCollection(Of HL7MapLine)
    Private m_TranslateItems As isoCollection(Of isoListItem) = Nothing

    Public ReadOnly Property DisplayGroup As String
        Get
            ' Reads only the first member, so a group built around Nothing or left empty fails
            ' here.
            Return m_MapLines(0).DisplayGroup
        End Get
    End Property

    Public ReadOnly Property DisplayFieldName As String
        Get
            Return m_MapLines(0).DisplayFieldName
        End Get
    End Property

    Public Property AttributeString As String
        Get
            Return m_MapLines(0).AttributeString
        End Get
        Set(value As String)
            ' Writes the value to every member so that the first-member getter stays
            ' representative of the whole group.
            For Each map In m_MapLines
                map.AttributeString = value
            Next
        End Set
    End Property

    Public Property Attributes As isoCollection(Of isoListItem)
        Get
            Return m_MapLines(0).Attributes
        End Get
        Set(value As isoCollection(Of isoListItem))
            For Each map In m_MapLines
                ' As with AttributeString, every member is assigned so the group reads back
                ' consistently.
                map.Attributes = value
            Next
        End Set
    End Property

    Public ReadOnly Property OutputFieldName As String
        Get
            Return m_MapLines(0).OutputFieldName
        End Get
    End Property

    Public ReadOnly Property MapLines As isoCollection(Of HL7MapLine)
        Get
            Return m_MapLines
        End Get
    End Property

    Public ReadOnly Property DisplaySegmentAndField As String
        Get
            ' Joins each member's value in list order, so two lines giving "A" and "B" produce "A,
            ' B", and an empty group gives "".
            Dim disp As String = ""
            For Each ms As HL7MapLine In m_MapLines
                If disp <> "" Then disp &= ", "
                disp &= ms.DisplaySegmentAndField
            Next
            Return disp
        End Get
    End Property

    Public Property TranslateItems As isoCollection(Of isoListItem)
        Get
            Return m_TranslateItems
        End Get
        Set(value As isoCollection(Of isoListItem))
            m_TranslateItems = value
            ' Propagating on every set keeps the member lines in step with the group, including
            ' when the value is Nothing.
            PropagateTranslateItemsToMapLines()
        End Set
    End Property

    Public ReadOnly Property TranslateItemsString As String
        Get
            ' A group with no translate items reports an empty string instead of throwing.
            If m_TranslateItems Is Nothing Then Return ""

            Dim s As String = ""
            For Each t In m_TranslateItems
                ' Each item is rendered as Text=Value and joined with CCM using ", " as the
                ' separator.
                s = CCM(s, t.Text & "=" & t.Value, ", ")
            Next
            Return s
        End Get
    End Property

    Public Sub New(mapline As HL7MapLine)
        ' The given line becomes index 0, which the delegating properties read from.
        m_MapLines.Add(mapline)
        If mapline IsNot Nothing Then
            Me.TranslateItems = mapline.TranslateItems
        End If
    End Sub

    Public Sub New(o As MapLineGroup)
        For Each ml In o.m_MapLines
            m_MapLines.Add(New HL7MapLine(ml)) 'Clone the mapline - it has a parent.
        Next
        ' The translate items are taken from the first copied line and then propagated, so any
        ' different items on later lines are overwritten.
        If m_MapLines.Count > 0 AndAlso m_MapLines.Item(0) IsNot Nothing Then
            Me.TranslateItems = m_MapLines.Item(0).TranslateItems
        End If
    End Sub

    Public Sub PropagateTranslateItemsToMapLines()
        For Each m In m_MapLines
            m.TranslateItems = TranslateItems
        Next
    End Sub

    ''' <summary>
    ''' Linear scan that returns the first group whose output field name matches, so a duplicate
    ''' name later in the list is never found; returns Nothing when there is no match.
    ''' </summary>
    Public Shared Function FindGroup(Groups As isoCollection(Of MapLineGroup), outname As String) As MapLineGroup
        For Each g In Groups
            If g.OutputFieldName = outname Then Return g
        Next
        Return Nothing
    End Function

    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' Delegates to the copy constructor, so a clone holds copied lines rather than the
        ' originals.
        Return New MapLineGroup(Me)
    End Function
End Class
