' Registers the built-in default HL7 map lines for an inbound daily-data map and an outbound TPN
' order map, and defines the value classes that those maps and field lookups use. Each loader
' method pushes its mappings one at a time through ado.AddInterfaceDefaultMapLines into a map the
' caller supplies, and stops at the first call that fails. HL7DefaultMap and HL7DefaultMapLine add
' per-version flags and a sort order to the base map classes, and their copy constructors back
' Clone. HL7Field and HL7FieldDef hold a segment, field, component and subcomponent position and
' render it as dotted text. FindHL7FieldDefs turns that text back into numbers to filter a
' definition collection.
Namespace HL7
Partial Public Class clsHL7DataLoad
    
#Region "Default Map Lines - Inbound from Neodata"

    ' Daily Data
    Friend Shared Function LoadDefaultDailyDataInboundMapLines(ByVal mapToAddTo As HL7DefaultMap, ByVal ado As HL7ADO) As Boolean
        ' Each mapping is one call. It passes the segment, the field, component and subcomponent
        ' numbers, an option string, the target name, a number and ten Boolean flags, and every
        ' line in this method passes True for all ten flags. A False return ends the method at
        ' once with False. Lines added by earlier calls are not removed here, so a caller that
        ' sees False may hold a partly filled map.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 1, 0, 0, "", "MessageHeader", 10, True, True, True, True, True, True, True, True, True, True) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 2, 0, 0, "", "ControlCharacters", 20, True, True, True, True, True, True, True, True, True, True) Then Return False
        ' MSH field 7 is registered twice, under MsgDate and under MsgTime, with the same format
        ' option and the same number 30, so both names read the one date-time field.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 7, 0, 0, "HISFormat=yyyyMMddHHmm", "MsgDate", 30, True, True, True, True, True, True, True, True, True, True) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 7, 0, 0, "HISFormat=yyyyMMddHHmm", "MsgTime", 30, True, True, True, True, True, True, True, True, True, True) Then Return False
        ' Components 1 and 2 of MSH field 9 map to separate names. On the other lines, a component
        ' of 0 names no component, which is also how DisplayField treats it.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 9, 1, 0, "", "MessageType", 40, True, True, True, True, True, True, True, True, True, True) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 9, 2, 0, "", "Trigger", 50, True, True, True, True, True, True, True, True, True, True) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 10, 0, 0, "", "MessageControlID", 5, True, True, True, True, True, True, True, True, True, True) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 11, 0, 0, "", "ProcessingID", 0, True, True, True, True, True, True, True, True, True, True) Then Return False

        ' Patient identifiers come from component 1 of PID fields 3 and 18, and location details
        ' from components 1 and 2 of PV1 field 3.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 3, 1, 0, "", "MedRecId", 70, True, True, True, True, True, True, True, True, True, True) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 18, 1, 0, "", "HospitalID", 120, True, True, True, True, True, True, True, True, True, True) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PV1", 3, 1, 0, "", "AssignedLocation", 0, True, True, True, True, True, True, True, True, True, True) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PV1", 3, 2, 0, "", "AssignedRoom", 0, True, True, True, True, True, True, True, True, True, True) Then Return False

        ' OBR field 7 uses the same minute-precision format option as MSH field 7.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 7, 0, 0, "HISFormat=yyyyMMddHHmm", "ObservationDateTimeOBR", 180, True, True, True, True, True, True, True, True, True, True) Then Return False

        ' The OBX lines take the set ID, component 1 of the observation identifier, the whole
        ' value field, the status, and the observation time.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 1, 0, 0, "", "DailyDataObxID", 200, True, True, True, True, True, True, True, True, True, True) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 3, 1, 0, "", "DailyDataObservationIdentifier", 220, True, True, True, True, True, True, True, True, True, True) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 5, 0, 0, "", "DailyDataResult", 230, True, True, True, True, True, True, True, True, True, True) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 11, 0, 0, "", "DailyDataResultStatus", 270, True, True, True, True, True, True, True, True, True, True) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 14, 0, 0, "HISFormat=yyyyMMddHHmm, ", "DailyDataObservationDateTime", 280, True, True, True, True, True, True, True, True, True, True) Then Return False

        ' Reached only when all eighteen calls above returned True.
        Return True

    End Function

#End Region

#Region "Default Map Lines - Outbound TPN"

    ''' <summary>
    ''' Builds the outbound TPN order map in the same way as the daily-data loader: one call per
    ''' mapping, returning False at the first failure, with earlier lines left in the map. Fixed
    ''' outgoing texts such as the field separators, message type, trigger and units are given as
    ''' Literal= option strings.
    ''' </summary>
    Friend Shared Function LoadDefaultTPNOutboundMapLines(ByVal mapToAddTo As HL7DefaultMap, ByVal ado As HL7ADO) As Boolean
        ' The first two MSH entries carry their fixed characters in Literal= options instead of
        ' the empty option string that the inbound map uses for the same fields.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 1, 0, 0, "Literal=|", "MessageHeader", 10, True, True, True, True, True, True, True, True, True, True) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 2, 0, 0, "Literal=^~\&", "ControlCharacters", 20, True, True, True, True, True, True, True, True, True, True) Then Return False
        ' This line, and every line from the Allergy entry down, passes False as the last of the
        ' ten flags. The header, patient and ordering lines in between pass True.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 3, 0, 0, "Literal=NeoData", "SendingApplication", 0, True, True, True, True, True, True, True, True, True, False) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 4, 0, 0, "", "SendingFacility", 20, True, True, True, True, True, True, True, True, True, True) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 7, 0, 0, "HISFormat=yyyyMMddHHmmss", "MessageDateTime", 30, True, True, True, True, True, True, True, True, True, True) Then Return False
        ' Message type and trigger are fixed texts in components 1 and 2 of MSH field 9.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 9, 1, 0, "Literal=RDE", "MDMMessageType", 40, True, True, True, True, True, True, True, True, True, True) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 9, 2, 0, "Literal=O01", "MDMTrigger", 50, True, True, True, True, True, True, True, True, True, True) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 10, 0, 0, "", "MessageControlID", 0, True, True, True, True, True, True, True, True, True, True) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 11, 0, 0, "", "ProcessingID", 0, True, True, True, True, True, True, True, True, True, True) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 12, 0, 0, "", "HL7Version", 0, True, True, True, True, True, True, True, True, True, True) Then Return False

        ' SecondaryID, and OrderedByDictationCode further down, are registered with an empty
        ' segment and zero positions, so each carries a name in the map with no HL7 location.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", 0, 0, 0, "", "SecondaryID", 0, True, True, True, True, True, True, True, True, True, True) Then Return False

        ' PID field 3 is taken whole here (component 0), whereas the inbound map reads component 1
        ' of the same field.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 3, 0, 0, "", "MedRecId", 0, True, True, True, True, True, True, True, True, True, True) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 5, 1, 0, "", "LastName", 0, True, True, True, True, True, True, True, True, True, True) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 5, 2, 0, "", "FirstName", 0, True, True, True, True, True, True, True, True, True, True) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 7, 0, 0, "HISFormat=yyyyMMddHHmm", "BirthDate", 100, True, True, True, True, True, True, True, True, True, True) Then Return False
        ' Sex carries a MaxLength=1 option, the only length option in either loader.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 8, 0, 0, "MaxLength=1", "Sex", 110, True, True, True, True, True, True, True, True, True, True) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 18, 0, 0, "", "HospitalID", 0, True, True, True, True, True, True, True, True, True, True) Then Return False

        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", 0, 0, 0, "", "OrderedByDictationCode", 0, True, True, True, True, True, True, True, True, True, True) Then Return False
        ' Components 2 and 3 of PV1 field 17 give the orderer's last and first names.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PV1", 17, 2, 0, "", "OrderedByLastName", 0, True, True, True, True, True, True, True, True, True, True) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PV1", 17, 3, 0, "", "OrderedByFirstName", 0, True, True, True, True, True, True, True, True, True, True) Then Return False

        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "AL1", 1, 0, 0, "", "ALSetID", 0, True, True, True, True, True, True, True, True, True, True) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "AL1", 3, 2, 0, "", "Allergy", 0, True, True, True, True, True, True, True, True, True, False) Then Return False

        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "ORC", 1, 0, 0, "", "OrderType", 0, True, True, True, True, True, True, True, True, True, False) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "ORC", 2, 0, 0, "", "OrderNumber", 0, True, True, True, True, True, True, True, True, True, False) Then Return False

        ' The start and stop dates sit in components 4 and 5 of RXE field 1, and both use a
        ' seconds-precision format option.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXE", 1, 4, 0, "HISFormat=yyyyMMddHHmmss", "OrderStartDate", 0, True, True, True, True, True, True, True, True, True, False) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXE", 1, 5, 0, "HISFormat=yyyyMMddHHmmss", "OrderStopDate", 0, True, True, True, True, True, True, True, True, True, False) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXE", 2, 1, 0, "Literal=TN", "TPNOrderType", 0, True, True, True, True, True, True, True, True, True, False) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXE", 7, 1, 0, "", "AdminInstructions", 0, True, True, True, True, True, True, True, True, True, False) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXE", 7, 3, 0, "", "SeparateLipidOrder", 0, True, True, True, True, True, True, True, True, True, False) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXE", 10, 0, 0, "", "Volume", 0, True, True, True, True, True, True, True, True, True, False) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXE", 11, 0, 0, "", "Overfill", 0, True, True, True, True, True, True, True, True, True, False) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXE", 22, 1, 0, "", "NumHours", 0, True, True, True, True, True, True, True, True, True, False) Then Return False
        ' Fixed unit texts for duration, rate and weight, and the bag count, are supplied as
        ' Literal= options next to the lines that map the numbers themselves.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXE", 22, 2, 0, "Literal=HR", "DurationUnits", 0, True, True, True, True, True, True, True, True, True, False) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXE", 23, 0, 0, "", "Rate", 0, True, True, True, True, True, True, True, True, True, False) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXE", 24, 0, 0, "Literal=ML/HR", "RateUnits", 0, True, True, True, True, True, True, True, True, True, False) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXE", 25, 0, 0, "Literal=1", "NumBags", 0, True, True, True, True, True, True, True, True, True, False) Then Return False

        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXR", 2, 0, 0, "", "Route", 0, True, True, True, True, True, True, True, True, True, False) Then Return False

        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXC", 2, 0, 0, "", "ForeignID", 0, True, True, True, True, True, True, True, True, True, False) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXC", 5, 0, 0, "", "Value", 0, True, True, True, True, True, True, True, True, True, False) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXC", 6, 0, 0, "", "UOM", 0, True, True, True, True, True, True, True, True, True, False) Then Return False

        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 5, 0, 0, "", "MostCurrentWeight", 0, True, True, True, True, True, True, True, True, True, False) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 6, 0, 0, "Literal=kg", "MostCurrentWeightUnits", 0, True, True, True, True, True, True, True, True, True, False) Then Return False

        ' ZRX is a Z segment, a segment type that HL7 leaves to local definition.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "ZRX", 3, 0, 0, "", "TPNBarcode", 0, True, True, True, True, True, True, True, True, True, False) Then Return False

        ' Reached only after all forty-three calls above succeed.
        Return True

    End Function

#End Region

End Class

#Region "Default Maps"

''' <summary>
''' An HL7Map whose lines are HL7DefaultMapLine objects kept in its own collection, with eight
''' HL7-version flags and two usage flags. The base MapLines property is hidden by one that throws,
''' so lines are reached through DefaultMapLines.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class HL7DefaultMap
    Inherits HL7Map

    ''' <summary>
    ''' Created empty in both constructors and never replaced, so DefaultMapLines returns the same
    ''' collection object for the whole life of a map.
    ''' </summary>
    Private _mapLines As isoCollection(Of HL7DefaultMapLine)
    ''' <summary>
    ''' One flag per HL7 version. The parameterless constructor sets all eight to True, and the copy
    ''' constructor copies them from the source.
    ''' </summary>
    Private _Version21 As Boolean
    Private _Version22 As Boolean
    Private _Version23 As Boolean
    Private _Version231 As Boolean
    Private _Version24 As Boolean
    Private _Version25 As Boolean
    Private _Version251 As Boolean
    Private _Version26 As Boolean

    ''' <summary>
    ''' The parameterless constructor leaves these unset, so a new map starts with both False until
    ''' they are assigned or copied.
    ''' </summary>
    Private _UseInND As Boolean
    Private _UseInNNM As Boolean

    Public Property Version21() As Boolean
        Get
            Return _Version21
        End Get
        Set(ByVal Value As Boolean)
            _Version21 = Value
        End Set
    End Property
    Public Property Version22() As Boolean
        Get
            Return _Version22
        End Get
        Set(ByVal Value As Boolean)
            _Version22 = Value
        End Set
    End Property
    Public Property Version23() As Boolean
        Get
            Return _Version23
        End Get
        Set(ByVal Value As Boolean)
            _Version23 = Value
        End Set
    End Property

    Public Property Version231() As Boolean
        Get
            Return _Version231
        End Get
        Set(ByVal Value As Boolean)
            _Version231 = Value
        End Set
    End Property
    Public Property Version24() As Boolean
        Get
            Return _Version24
        End Get
        Set(ByVal Value As Boolean)
            _Version24 = Value
        End Set
    End Property
    Public Property Version25() As Boolean
        Get
            Return _Version25
        End Get
        Set(ByVal Value As Boolean)
            _Version25 = Value
        End Set
    End Property
    Public Property Version251() As Boolean
        Get
            Return _Version251
        End Get
        Set(ByVal Value As Boolean)
            _Version251 = Value
        End Set
    End Property
    Public Property Version26() As Boolean
        Get
            Return _Version26
        End Get
        Set(ByVal Value As Boolean)
            _Version26 = Value
        End Set
    End Property

    Public Property UseInND() As Boolean
        Get
            Return _UseInND
        End Get
        Set(ByVal Value As Boolean)
            _UseInND = Value
        End Set
    End Property
    Public Property UseInNNM() As Boolean
        Get
            Return _UseInNNM
        End Get
        Set(ByVal Value As Boolean)
            _UseInNNM = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the map's own collection rather than a copy, so adding or removing items through it
    ''' changes this map's lines.
    ''' </summary>
    Public Overloads ReadOnly Property DefaultMapLines() As isoCollection(Of HL7DefaultMapLine)
        Get
            Return _mapLines
        End Get
    End Property

    ''' <summary>
    ''' Hides the base MapLines with a getter that always throws NotSupportedException, so code
    ''' holding an HL7DefaultMap must use DefaultMapLines. Code that reads the property through an
    ''' HL7Map reference gets the base property instead, because this one hides it rather than
    ''' overriding it.
    ''' </summary>
    <Obsolete()> _
    Public Overloads ReadOnly Property MapLines() As isoCollection(Of HL7MapLine)
        Get
            Throw New NotSupportedException("Please use the DefaultMapLines collection instead")
        End Get
    End Property

    ''' <summary>
    ''' Starts with an empty line collection and all eight version flags set to True.
    ''' </summary>
    Public Sub New()
        Me._mapLines = New isoCollection(Of HL7DefaultMapLine)
        Me.Version21 = True
        Me.Version22 = True
        Me.Version23 = True
        Me.Version231 = True
        Me.Version24 = True
        Me.Version25 = True
        Me.Version251 = True
        Me.Version26 = True
    End Sub

    ''' <summary>
    ''' Copies the base settings and both flag groups, then fills a fresh collection with new line
    ''' objects built from the source lines, so the two maps do not share line instances.
    ''' SegmentList is assigned as it stands on the source.
    ''' </summary>
    Public Sub New(ByVal copyFrom As HL7DefaultMap)
        Me._mapLines = New isoCollection(Of HL7DefaultMapLine)

        Me.TransmissionType = copyFrom.TransmissionType
        Me.Direction = copyFrom.Direction
        Me.SegmentList = copyFrom.SegmentList
        Me.Name = copyFrom.Name
        Me.HL7Version = copyFrom.HL7Version

        Me.Version21 = copyFrom.Version21
        Me.Version22 = copyFrom.Version22
        Me.Version23 = copyFrom.Version23
        Me.Version231 = copyFrom.Version231
        Me.Version24 = copyFrom.Version24
        Me.Version25 = copyFrom.Version25
        Me.Version251 = copyFrom.Version251
        Me.Version26 = copyFrom.Version26

        Me.UseInND = copyFrom.UseInND
        Me.UseInNNM = copyFrom.UseInNNM

        ' Each line goes through the HL7DefaultMapLine copy constructor, which keeps the line's
        ' version flags and sort order along with whatever the base copy constructor carries.
        For Each mpln As HL7DefaultMapLine In copyFrom.DefaultMapLines
            Dim newMapLine As New HL7DefaultMapLine(mpln)
            Me._mapLines.Add(newMapLine)
        Next
    End Sub

    ''' <summary>
    ''' Built on the copy constructor, so a cloned map gets its own line objects.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Dim m As New HL7DefaultMap(Me)

        Return m
    End Function
End Class

''' <summary>
''' Map line that adds eight HL7-version flags and a sort order to HL7MapLine.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class HL7DefaultMapLine
    Inherits HL7MapLine

    Private _Version21 As Boolean
    Private _Version22 As Boolean
    Private _Version23 As Boolean
    Private _Version231 As Boolean
    Private _Version24 As Boolean
    Private _Version25 As Boolean
    Private _Version251 As Boolean
    Private _Version26 As Boolean
    Private _MessageType As String
    Private _SortOrder As Integer

    Public Property Version21() As Boolean
        Get
            Return _Version21
        End Get
        Set(ByVal Value As Boolean)
            _Version21 = Value
        End Set
    End Property
    Public Property Version22() As Boolean
        Get
            Return _Version22
        End Get
        Set(ByVal Value As Boolean)
            _Version22 = Value
        End Set
    End Property
    Public Property Version23() As Boolean
        Get
            Return _Version23
        End Get
        Set(ByVal Value As Boolean)
            _Version23 = Value
        End Set
    End Property

    Public Property Version231() As Boolean
        Get
            Return _Version231
        End Get
        Set(ByVal Value As Boolean)
            _Version231 = Value
        End Set
    End Property
    Public Property Version24() As Boolean
        Get
            Return _Version24
        End Get
        Set(ByVal Value As Boolean)
            _Version24 = Value
        End Set
    End Property
    Public Property Version25() As Boolean
        Get
            Return _Version25
        End Get
        Set(ByVal Value As Boolean)
            _Version25 = Value
        End Set
    End Property
    Public Property Version251() As Boolean
        Get
            Return _Version251
        End Get
        Set(ByVal Value As Boolean)
            _Version251 = Value
        End Set
    End Property
    Public Property Version26() As Boolean
        Get
            Return _Version26
        End Get
        Set(ByVal Value As Boolean)
            _Version26 = Value
        End Set
    End Property

    ''' <summary>
    ''' Starts at 0 in the parameterless constructor and is carried over by the copy constructor.
    ''' </summary>
    Public Property SortOrder() As Integer
        Get
            Return _SortOrder
        End Get
        Set(ByVal Value As Integer)
            _SortOrder = Value
        End Set
    End Property

    ''' <summary>
    ''' All version flags start True and SortOrder starts at 0, matching the defaults of a new
    ''' HL7DefaultMap.
    ''' </summary>
    Public Sub New()
        Me.Version21 = True
        Me.Version22 = True
        Me.Version23 = True
        Me.Version231 = True
        Me.Version24 = True
        Me.Version25 = True
        Me.Version251 = True
        Me.Version26 = True
        Me.SortOrder = 0
    End Sub

    Public Sub New(ByVal copyFrom As HL7DefaultMapLine)
        ' The base copy constructor runs first; this class's version flags and SortOrder are
        ' copied after it.
        MyBase.new(copyFrom)

        Me.Version21 = copyFrom.Version21
        Me.Version22 = copyFrom.Version22
        Me.Version23 = copyFrom.Version23
        Me.Version231 = copyFrom.Version231
        Me.Version24 = copyFrom.Version24
        Me.Version25 = copyFrom.Version25
        Me.Version251 = copyFrom.Version251
        Me.Version26 = copyFrom.Version26
        Me.SortOrder = copyFrom.SortOrder

    End Sub

    ''' <summary>
    ''' Returns a new line made by the copy constructor, so the version flags and sort order travel
    ''' with the clone.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Dim ml As New HL7DefaultMapLine(Me)

        Return ml
    End Function
End Class


#End Region

''' <summary>
''' Position of one value in an HL7 message, given as segment, field, component and subcomponent,
''' together with its text. Numbers default to 0 and strings to empty.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class HL7Field
    Implements System.ICloneable
    Private _segment As String = ""
    Private _field As Integer = 0
    Private _component As Integer = 0
    Private _subcomponent As Integer = 0
    Private _value As String = ""

    ''' <summary>
    ''' Builds dotted position text: the field alone when Component is 0, field.component when only
    ''' Subcomponent is 0, and all three otherwise. For example, Field 5, Component 2, Subcomponent
    ''' 0 gives "5.2", while Field 5, Component 0, Subcomponent 3 gives "5", because a zero
    ''' component hides the subcomponent.
    ''' </summary>
    Public ReadOnly Property DisplayField() As String
        Get
            Dim f As Integer
            Dim c As Integer
            Dim sc As Integer
            Dim h As String = ""

            f = Me.Field

            If Me.Component <> 0 Then
                c = Me.Component
                If Me.Subcomponent <> 0 Then
                    sc = Me.Subcomponent
                    h = f & "." & c & "." & sc
                Else
                    h = f & "." & c
                End If
            Else
                h = f.ToString
            End If
            Return h
        End Get
    End Property

    Public Property Segment() As String
        Get
            Return Me._segment
        End Get
        Set(ByVal Value As String)
            Me._segment = Value
        End Set
    End Property
    Public Property Field() As Integer
        Get
            Return Me._field
        End Get
        Set(ByVal Value As Integer)
            Me._field = Value
        End Set
    End Property
    Public Property Component() As Integer
        Get
            Return Me._component
        End Get
        Set(ByVal Value As Integer)
            Me._component = Value
        End Set
    End Property
    Public Property Subcomponent() As Integer
        Get
            Return Me._subcomponent
        End Get
        Set(ByVal Value As Integer)
            Me._subcomponent = Value
        End Set
    End Property
    Public Property Value() As String
        Get
            Return Me._value
        End Get
        Set(ByVal Value As String)
            Me._value = Value
        End Set
    End Property

    Public Sub New()
    End Sub
    ''' <summary>
    ''' Copies all five values one by one. fld must not be Nothing, since its members are read
    ''' directly.
    ''' </summary>
    Public Sub New(ByVal fld As HL7Field)
        Me.Segment = fld.Segment
        Me.Field = fld.Field
        Me.Component = fld.Component
        Me.Subcomponent = fld.Subcomponent
        Me.Value = fld.Value
    End Sub

    ''' <summary>
    ''' Built on the copy constructor, so the clone holds the same position and value as this field.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim f As New HL7Field(Me)

        Return f
    End Function

End Class

''' <summary>
''' Definition of one HL7 position: its segment and numbers plus length, data type, optional flag,
''' rp, table, item number, element name, HL7 version, definition ID and a user-defined flag.
''' FindHL7FieldDefs searches a collection of these by position.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class HL7FieldDef
    Implements System.ICloneable

    Private _segment As String = ""
    Private _field As Integer = 0
    Private _component As Integer = 0
    Private _subcomponent As Integer = 0
    Private _length As Integer = 0
    Private _dataType As String = ""
    Private _optionalFlag As String = ""
    Private _rp As String = ""
    Private _associatedTable As String = ""
    Private _itemNumber As Integer = 0
    Private _elementName As String = ""
    Private _hl7Version As String = ""
    Private _definitionID As Integer = 0
    Private _UserDefined As Boolean = False

    ''' <summary>
    ''' Follows the same rule as HL7Field.DisplayField: a zero component drops both the component
    ''' and the subcomponent from the text.
    ''' </summary>
    Public ReadOnly Property DisplayField() As String
        Get
            Dim f As Integer
            Dim c As Integer
            Dim sc As Integer
            Dim h As String = ""

            f = Me.Field

            If Me.Component <> 0 Then
                c = Me.Component
                If Me.Subcomponent <> 0 Then
                    sc = Me.Subcomponent
                    h = f & "." & c & "." & sc
                Else
                    h = f & "." & c
                End If
            Else
                h = f.ToString
            End If
            Return h
        End Get
    End Property
    ''' <summary>
    ''' Segment and dotted position joined by one space, for example "PID 5.1". This is the form
    ''' that the two-argument FindHL7FieldDefs overload splits apart.
    ''' </summary>
    Public ReadOnly Property DisplaySegmentAndField() As String
        Get
            Return Me.Segment & " " & Me.DisplayField
        End Get
    End Property
    Public Property Segment() As String
        Get
            Return Me._segment
        End Get
        Set(ByVal Value As String)
            Me._segment = Value
        End Set
    End Property
    Public Property Field() As Integer
        Get
            Return Me._field
        End Get
        Set(ByVal Value As Integer)
            Me._field = Value
        End Set
    End Property
    Public Property Component() As Integer
        Get
            Return Me._component
        End Get
        Set(ByVal Value As Integer)
            Me._component = Value
        End Set
    End Property
    Public Property Subcomponent() As Integer
        Get
            Return Me._subcomponent
        End Get
        Set(ByVal Value As Integer)
            Me._subcomponent = Value
        End Set
    End Property
    Public Property Length() As Integer
        Get
            Return Me._length
        End Get
        Set(ByVal Value As Integer)
            Me._length = Value
        End Set
    End Property
    Public Property DataType() As String
        Get
            Return Me._dataType
        End Get
        Set(ByVal Value As String)
            Me._dataType = Value
        End Set
    End Property
    Public Property OptionalFlag() As String
        Get
            Return Me._optionalFlag
        End Get
        Set(ByVal Value As String)
            Me._optionalFlag = Value
        End Set
    End Property
    Public Property rp() As String
        Get
            Return Me._rp
        End Get
        Set(ByVal Value As String)
            Me._rp = Value
        End Set
    End Property
    Public Property AssociatedTable() As String
        Get
            Return Me._associatedTable
        End Get
        Set(ByVal Value As String)
            Me._associatedTable = Value
        End Set
    End Property
    Public Property ItemNumber() As Integer
        Get
            Return Me._itemNumber
        End Get
        Set(ByVal Value As Integer)
            Me._itemNumber = Value
        End Set
    End Property
    Public Property ElementName() As String
        Get
            Return Me._elementName
        End Get
        Set(ByVal Value As String)
            Me._elementName = Value
        End Set
    End Property
    Public Property HL7Version() As String
        Get
            Return Me._hl7Version
        End Get
        Set(ByVal Value As String)
            Me._hl7Version = Value
        End Set
    End Property
    Public Property DefinitionID() As Integer
        Get
            Return Me._definitionID
        End Get
        Set(ByVal Value As Integer)
            Me._definitionID = Value
        End Set
    End Property
    Public Property UserDefined() As Boolean
        Get
            Return Me._UserDefined
        End Get
        Set(ByVal Value As Boolean)
            Me._UserDefined = Value
        End Set
    End Property

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copies every property one by one, including DefinitionID and UserDefined, so a copy matches
    ''' the source in every search filter.
    ''' </summary>
    Public Sub New(ByVal fld As HL7FieldDef)
        Me.Segment = fld.Segment
        Me.Field = fld.Field
        Me.Component = fld.Component
        Me.Subcomponent = fld.Subcomponent
        Me.Length = fld.Length
        Me.DataType = fld.DataType
        Me.OptionalFlag = fld.OptionalFlag
        Me.rp = fld.rp
        Me.AssociatedTable = fld.AssociatedTable
        Me.ItemNumber = fld.ItemNumber
        Me.ElementName = fld.ElementName
        Me.HL7Version = fld.HL7Version
        Me.DefinitionID = fld.DefinitionID
        Me.UserDefined = fld.UserDefined

    End Sub

    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim f As New HL7FieldDef(Me)

        Return f
    End Function

    ''' <summary>
    ''' Splits the text at spaces and passes the first piece as the segment and the second as the
    ''' dotted position, so "PID 5.1" becomes segment "PID" and field "5.1". The text needs at least
    ''' one space or the second index fails. Any pieces after the second are ignored.
    ''' </summary>
    Public Shared Function FindHL7FieldDefs(ByRef HL7FieldDefCollection As isoCollection(Of HL7FieldDef), ByVal SegmentAndField As String, ByVal IncludeUserDefined As Boolean) As isoCollection(Of HL7FieldDef)

        Return FindHL7FieldDefs(HL7FieldDefCollection, SegmentAndField.Split(" "c)(0), SegmentAndField.Split(" "c)(1), IncludeUserDefined)

    End Function

    ''' <summary>
    ''' Turns the dotted position into three integers and passes them to the numeric overload. Each
    ''' part must convert with CInt.
    ''' </summary>
    Public Shared Function FindHL7FieldDefs(ByRef HL7FieldDefCollection As isoCollection(Of HL7FieldDef), ByVal Segment As String, ByVal Field As String, ByVal IncludeUserDefined As Boolean) As isoCollection(Of HL7FieldDef)

        Dim x As String()
        Dim i As Integer

        x = Field.Split("."c)
        ' With fewer than three parts, the array grows to three and each empty or Nothing part
        ' becomes "0", so "7" gives 7, 0, 0 and "5.1" gives 5, 1, 0. With three or more parts
        ' nothing is padded, and only the first three are used.
        If x.Count < 3 Then
            ReDim Preserve x(2)
            For i = 0 To 2
                If String.IsNullOrEmpty(x(i)) Then
                    x(i) = "0"
                End If
            Next
        End If

        Return FindHL7FieldDefs(HL7FieldDefCollection, Segment, CInt(x(0)), CInt(x(1)), CInt(x(2)), IncludeUserDefined)

    End Function

    ''' <summary>
    ''' Narrows HL7FieldDefCollection step by step by assigning filters on field, component,
    ''' subcomponent and segment, plus the UserDefined flag unless IncludeUserDefined is True, and
    ''' reads Count after each step. If any count read is zero, the result is a new empty
    ''' collection. Otherwise it is a new collection built from the filtered one and sorted. The
    ''' caller's collection is passed ByRef and its filter is changed during the search.
    ''' </summary>
    Public Shared Function FindHL7FieldDefs(ByRef HL7FieldDefCollection As isoCollection(Of HL7FieldDef), ByVal Segment As String, ByVal Field As Integer, ByVal Component As Integer, ByVal SubComponent As Integer, ByVal IncludeUserDefined As Boolean) As isoCollection(Of HL7FieldDef)
        Dim tmp As New isoCollection(Of HL7FieldDef)

        ' Clears any filter the caller left, so the first filter applies to the whole collection.
        HL7FieldDefCollection.RemoveFilter()
        HL7FieldDefCollection.Filter = "Field = " & Field.ToString
        If HL7FieldDefCollection.Count > 0 Then

            'For the purposes of finding the field
            'equate any component of less than or equal 1 to "1"
            If Component <= 1 Then
                ' For example, a position of "7" reaches here with Component 0 and gets the same
                ' filter string as Component 1.
                HL7FieldDefCollection.Filter = "Component <= 1"
            Else
                HL7FieldDefCollection.Filter = "Component = " & Component.ToString
            End If

            If HL7FieldDefCollection.Count > 0 Then

                'For the purposes of finding the field
                'equate any subcomponent of 0 and 1, and anything less than 0, to "1"
                If SubComponent <= 1 Then
                    ' A dotted position with two parts, such as "5.1", arrives with SubComponent 0
                    ' and falls into this branch.
                    HL7FieldDefCollection.Filter = "SubComponent <= 1"
                Else
                    HL7FieldDefCollection.Filter = "SubComponent = " & SubComponent.ToString
                End If

                If HL7FieldDefCollection.Count > 0 Then

                    ' The segment filter is assigned only after the field, component and
                    ' subcomponent counts were non-zero.
                    HL7FieldDefCollection.Filter = "Segment = " & Segment

                    If Not IncludeUserDefined Then
                        HL7FieldDefCollection.Filter = "UserDefined = False"
                    End If

                    ' This count is read after the segment filter and, when user-defined entries
                    ' are excluded, the UserDefined filter have been assigned.
                    If HL7FieldDefCollection.Count > 0 Then
                        ' The result is a new collection built from the filtered one and sorted by
                        ' HL7Version first, then by segment and the position numbers, so
                        ' definitions for one position group by version.
                        tmp = New isoCollection(Of HL7FieldDef)(HL7FieldDefCollection)
                        tmp.Sort = "HL7Version, Segment, Field, Component, SubComponent"
                    End If

                End If

            End If
        End If

        ' Removes the filter so that, on every normal return, the caller's collection is left
        ' unfiltered.
        HL7FieldDefCollection.RemoveFilter()

        ' A collection object even when nothing matched, so callers can test Count without
        ' checking for Nothing.
        Return tmp

    End Function

End Class

End Namespace
