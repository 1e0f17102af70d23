' Holds one interface map: its header values from a map row and an ordered collection of
' HL7MapLine objects, one per mapped output field. Setting SegmentList splits it on commas and
' reorders the current lines by the position of their segment in that list, dropping lines whose
' segment is not listed. The FindHL7FieldsMapped overloads parse a text location such as "PID 3.2"
' into segment, field, component and subcomponent, then filter the shared line collection and
' clear that filter before returning. Clone and the copy constructor build new HL7MapLine objects
' rather than sharing the source's lines.
Imports Garvefen.GenericADO
Imports System.Windows.Forms
Imports Garvefen.SharedUtils

Namespace HL7
<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
Public Class HL7Map
    Implements System.ICloneable

#Region "Private Declarations"
    Private _direction As HL7Enumerations.MapDirection = HL7Enumerations.MapDirection.dirNull
    Private _mapLines As isoCollection(Of HL7MapLine)
    Private _segmentList As String = ""
    Private _HospitalId As String = Nothing
    Private _mapID As Integer = Nothing
    Private _name As String = ""
    Private _segmentListArr As String() = Nothing
    Private _hl7Version As String = ""
    Private _transmitterID As String = ""
    Private _transmissionType As HL7Enumerations.TransmissionTypeEnum = HL7Enumerations.TransmissionTypeEnum.Unknown
#End Region

#Region "Properties"
    Public Property TransmissionType() As HL7Enumerations.TransmissionTypeEnum
        Get
            Return _transmissionType
        End Get
        Set(ByVal value As HL7Enumerations.TransmissionTypeEnum)
            _transmissionType = value
        End Set
    End Property

    Public Property Direction() As HL7Enumerations.MapDirection
        Get
            Return _direction
        End Get
        Set(ByVal value As HL7Enumerations.MapDirection)
            _direction = value
        End Set
    End Property

    Public Property TransmitterID() As String
        Get
            Return _transmitterID
        End Get
        Set(ByVal value As String)
            _transmitterID = value
        End Set
    End Property

    Public Overridable ReadOnly Property MapLines() As isoCollection(Of HL7MapLine)
        Get
            Return _mapLines
        End Get
    End Property

    Public Property SegmentList() As String
        Get
            Return _segmentList
        End Get
        Set(ByVal value As String)
            ' Order matters: SortFieldDefs walks the array rebuilt just before it. The sort covers
            ' only the lines present when the property is set, so lines added later are not
            ' reordered by this setter.
            _segmentList = value
            SplitSegmentListIntoArray()
            SortFieldDefs()
        End Set
    End Property

    Private Property SegmentListArray() As String()
        Get
            Return _segmentListArr
        End Get
        Set(ByVal value As String())
            _segmentListArr = value
        End Set
    End Property

    Public Property HospitalId() As String
        Get
            Return _HospitalId
        End Get
        Set(ByVal value As String)
            _HospitalId = value
        End Set
    End Property

    Public Property MapID() As Integer
        Get
            Return _mapID
        End Get
        Set(ByVal value As Integer)
            _mapID = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property

    Public Property HL7Version() As String
        Get
            Return _hl7Version
        End Get
        Set(ByVal value As String)
            _hl7Version = value
        End Set
    End Property

#End Region

#Region "Constructors"

    Public Sub New()
        _mapLines = New isoCollection(Of HL7MapLine)()
    End Sub

    Public Sub New(ByVal mapRow As DataRow, ByVal mapLines As DataTable, ByVal applicationFields As isoCollection(Of ApplicationField), ByVal isNNM As Boolean)

        ' Clears any filter the caller left on applicationFields so the mode filter below starts
        ' from the full list; on exit the collection is left unfiltered, not restored to its
        ' earlier filter.
        applicationFields.RemoveFilter()
        With mapRow
            TransmissionType = DbInt(.Item("TransmissionType"))
            Direction = DirectCast(.Item("Direction"), HL7Enumerations.MapDirection)
            ' SegmentList is set while _mapLines is still Nothing, so the sort yields an empty
            ' collection that is replaced below; the lines built below stay in the row order of
            ' mapLines.
            SegmentList = GenericADO.DbStr(.Item("SegmentList"))
            HospitalId = GenericADO.DbStr(.Item("HospitalId"))
            Name = GenericADO.DbStr(.Item("Name"))
            MapID = Convert.ToInt32(.Item("InterfaceMapID"))
            HL7Version = GenericADO.DbStr(.Item("HL7Version"))
            TransmitterID = GenericADO.DbStr(.Item("TransmitterID"))
        End With


        ' Only application fields flagged for the chosen mode can be found, so a map line whose
        ' OutputFieldName names a field not used in that mode is left out of the map.
        If isNNM Then
            applicationFields.Filter = "UsedInNNM = True"
        Else
            applicationFields.Filter = "UsedInND = True"
        End If
        ' take that list of fields and their corresponding map lines and create a map line collection for this map
        _mapLines = New isoCollection(Of HL7MapLine)()
        For Each mapLine As DataRow In mapLines.Rows
            Dim af As ApplicationField = applicationFields.FindObject("InternalName = '" + mapLine.Item("OutputFieldName").ToString + "'")
            If af Is Nothing Then Continue For
            Dim hml As New HL7MapLine(mapLine, af)
            _mapLines.Add(hml)

        Next
        applicationFields.RemoveFilter()
    End Sub

    Public Sub New(ByVal existingMap As HL7Map)
        Me.New()
        TransmissionType = existingMap.TransmissionType
        Direction = existingMap.Direction
        ' The sort here runs on the empty collection from Me.New, so the copied lines below keep
        ' the source map's order.
        SegmentList = existingMap.SegmentList
        HospitalId = existingMap.HospitalId
        Name = existingMap.Name
        MapID = existingMap.MapID
        HL7Version = existingMap.HL7Version
        TransmitterID = existingMap.TransmitterID

        For Each hl7Line As HL7MapLine In existingMap.MapLines
            Dim l As New HL7MapLine(hl7Line)
            _mapLines.Add(l)
        Next
    End Sub
#End Region

#Region "Public Methods"

#Region "Map line handlers"

    Private Sub SplitSegmentListIntoArray()
        SegmentListArray = _segmentList.Split(","c)
        For Each s As String In SegmentListArray
            s.Trim()
        Next
    End Sub

    Private Sub SortFieldDefs()
        Dim l As New isoCollection(Of HL7MapLine)
        ' Example: SegmentList "PID,PV1" with lines [PV1 3, PID 5, OBX 2] gives [PID 5, PV1 3];
        ' OBX 2 is dropped, and a segment listed twice adds its lines twice. Names are compared
        ' trimmed and ignoring case, so " pv1" matches "PV1".
        For Each Segment As String In SegmentListArray
            If MapLines Is Nothing Then Continue For
            For Each line As HL7MapLine In MapLines
                If line.Segment.Trim.ToLower = Segment.Trim.ToLower Then l.Add(line)
            Next
        Next
        _mapLines = l
    End Sub

    ''' <summary>
    ''' Add a new field to the map.  It handles sorting
    ''' </summary>
    Private Sub AddField(ByVal newField As HL7MapLine)
        ' Because the re-sort keeps only listed segments, a field whose Segment is not in
        ' SegmentList is added and then dropped.
        _mapLines.Add(newField)
        SortFieldDefs()
    End Sub

    Public Function FindHL7FieldsMapped(ByVal SegmentAndField As String) As isoCollection(Of HL7MapLine)
        ' Expects the form built by HL7MapLine.DisplaySegmentAndField, e.g. "PID 3.2" gives
        ' ("PID", "3.2"); text with no space throws IndexOutOfRangeException at index 1.
        Return FindHL7FieldsMapped(SegmentAndField.Split(" "c)(0), SegmentAndField.Split(" "c)(1))
    End Function

    Public Function FindHL7FieldsMapped(ByVal Segment As String, ByVal Field As String) As isoCollection(Of HL7MapLine)
        ' Missing parts are padded with "0": "3" becomes 3,0,0 and "3.2" becomes 3,2,0. Padding
        ' happens only with fewer than three parts, so an empty middle part in "3..1" reaches CInt
        ' as an empty string; parts after the third are ignored.
        Dim strArr = Field.Split("."c)
        If strArr.Count < 3 Then
            ReDim Preserve strArr(2)
            For i As Integer = 0 To 2
                If String.IsNullOrEmpty(strArr(i)) Then strArr(i) = "0"
            Next
        End If
        Return FindHL7FieldsMapped(Segment, CInt(strArr(0)), CInt(strArr(1)), CInt(strArr(2)))
    End Function

    Public Function FindHL7FieldsMapped(ByVal Segment As String, ByVal Field As Integer, ByVal Component As Integer, ByVal SubComponent As Integer) As isoCollection(Of HL7MapLine)
        Dim l As New isoCollection(Of HL7MapLine)
        _mapLines.RemoveFilter()
        _mapLines.Filter = "Field = " + Field.ToString
        ' Filters run in the order Field, Component, SubComponent, Segment, and the method returns
        ' an empty collection as soon as one leaves Count at 0.
        If _mapLines.Count > 0 Then
            ' Values 0 and 1 are treated alike: a request for 3.0.0 or 3.1.1 matches lines stored
            ' with 0 or 1 there, while 3.2 needs Component exactly 2.
            If Component <= 1 Then
                _mapLines.Filter = "Component <= 1"
            Else
                _mapLines.Filter = "Component = " + Component.ToString
            End If
            If _mapLines.Count > 0 Then
                If SubComponent <= 1 Then
                    _mapLines.Filter = "SubComponent <= 1"
                Else
                    _mapLines.Filter = "SubComponent = " + SubComponent.ToString
                End If
                If _mapLines.Count > 0 Then
                    _mapLines.Filter = "Segment = " + Segment
                    If _mapLines.Count > 0 Then
                        l = New isoCollection(Of HL7MapLine)(_mapLines)
                    End If
                End If
            End If
        End If
        _mapLines.RemoveFilter()
        Return l
    End Function

#End Region

#End Region

#Region "ICloneable"

    Public Overridable Function Clone() As Object Implements ICloneable.Clone
        ' Goes through the copy constructor, so each map line in the clone is a new HL7MapLine.
        Return New HL7Map(Me)
    End Function

#End Region

End Class
End Namespace
