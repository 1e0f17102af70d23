' Describes one line of an HL7 map: a message location (segment, field, component, subcomponent)
' tied to an output field name, with name/value attributes, translate items and display labels
' taken from an ApplicationField. Map line rows feed the DataRow constructor; the two copy
' constructors rebuild attributes and translate items as new isoListItem objects, one keeping the
' source's display labels and one taking them from a given ApplicationField. Attributes round-trip
' through AttributeString, which parses comma-separated text on set and rebuilds it on get. A
' Component or SubComponent of 0 marks that part as absent, which the display properties rely on.
Namespace HL7
<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
Public Class HL7MapLine
    Implements System.ICloneable

#Region "Constructors"
    ''' <summary>
    ''' Starts with empty collections so Attributes and TranslateItems can be iterated and added to
    ''' at once; the display labels stay Nothing until a constructor given an ApplicationField or a
    ''' source line sets them.
    ''' </summary>
    Sub New()
        _MapLineID = 0
        _MapID = 0
        _Segment = ""
        _Field = 0
        _Component = 0
        _SubComponent = 0
        _Attributes = New isoCollection(Of isoListItem)()
        _translateLines = New isoCollection(Of isoListItem)()
        _OutputFieldName = ""
        _hasValue = False
    End Sub
#End Region

#Region "Properties"

    ''' <summary>
    ''' Read-only, so the constructors write _MapLineID directly.
    ''' </summary>
    Public ReadOnly Property MapLineID() As Integer
        Get
            Return _MapLineID
        End Get
    End Property

    Public Property MapID() As Long
        Get
            Return _MapID
        End Get
        Set(ByVal value As Long)
            _MapID = value
        End Set
    End Property

    Public Property Segment() As String
        Get
            Return _Segment
        End Get
        Set(ByVal value As String)
            _Segment = value
        End Set
    End Property

    Public Property Field() As Integer
        Get
            Return _Field
        End Get
        Set(ByVal value As Integer)
            _Field = value
        End Set
    End Property

    Public Property Component() As Integer
        Get
            Return _Component
        End Get
        Set(ByVal value As Integer)
            _Component = value
        End Set
    End Property

    Public Property SubComponent() As Integer
        Get
            Return _SubComponent
        End Get
        Set(ByVal value As Integer)
            _SubComponent = value
        End Set
    End Property

    Public Property Attributes() As isoCollection(Of isoListItem)
        Get
            Return _Attributes
        End Get
        Set(ByVal value As isoCollection(Of isoListItem))
            _Attributes = value
        End Set
    End Property

    ''' <summary>
    ''' Not stored: each get rebuilds the text from Attributes, and each set replaces Attributes
    ''' with a newly parsed collection, so a reference held to the old collection no longer reflects
    ''' the line.
    ''' </summary>
    Public Property AttributeString() As String
        Get
            Return BuildAttributeStringFromAttributes(Me.Attributes)
        End Get
        Set(ByVal value As String)
            Attributes = ParseAttributeStringIntoAttributes(value)
        End Set
    End Property

    Public Property OutputFieldName() As String
        Get
            Return _OutputFieldName
        End Get
        Set(ByVal value As String)
            _OutputFieldName = value
        End Set
    End Property

    Public ReadOnly Property DisplayField() As String
        Get
            Dim str As String = ""
            ' For an Integer, <> Nothing means <> 0. Examples: (3,0,0) gives "3", (3,2,0) gives
            ' "3.2", (3,2,1) gives "3.2.1", and (3,0,4) gives "3" because SubComponent is shown
            ' only when Component is set.
            If Component <> Nothing Then
                If SubComponent <> Nothing Then
                    str = Field.ToString & "." & Component & "." & SubComponent
                Else
                    str = Field.ToString & "." & Component
                End If
            Else
                str = Field.ToString
            End If
            Return str
        End Get
    End Property

    Public ReadOnly Property DisplaySegmentAndField() As String
        Get
            Dim sField As String = ""
            ' A line with Field 0 or no segment, as ClearLine leaves it, shows as empty; otherwise
            ' the result, such as "PID 3.2", is the form HL7Map.FindHL7FieldsMapped(String) splits
            ' on its space.
            If Field = Nothing OrElse Segment = "" Then
                Return ""
            End If
            If Component <> Nothing Then
                If SubComponent <> Nothing Then
                    sField = Field.ToString & "." & Component & "." & SubComponent
                Else
                    sField = Field.ToString & "." & Component
                End If
            Else
                sField = Field.ToString
            End If
            Return Segment + " " + sField
        End Get
    End Property

    Public Property TranslateItems() As isoCollection(Of isoListItem)
        Get
            Return _translateLines
        End Get
        Set(ByVal value As isoCollection(Of isoListItem))
            _translateLines = value
        End Set
    End Property

    Public ReadOnly Property DisplayGroup() As String
        Get
            Return _DisplayGroup
        End Get
    End Property

    Public ReadOnly Property DisplayFieldName() As String
        Get
            Return _DisplayFieldName
        End Get
    End Property

    Public Property HasValue() As Boolean
        Get
            Return _hasValue
        End Get
        Set(ByVal value As Boolean)
            _hasValue = value
        End Set
    End Property

#End Region

#Region "Private Declarations"

    Private _MapLineID As Integer
    Private _MapID As Long
    Private _Segment As String
    Private _Field As Integer
    Private _Component As Integer
    Private _SubComponent As Integer
    Private _Attributes As isoCollection(Of isoListItem)
    Private _translateLines As isoCollection(Of isoListItem)
    Private _OutputFieldName As String
    Private _DisplayGroup As String
    Private _DisplayFieldName As String
    Private _hasValue As Boolean
#End Region

#Region "Constructors"

    Public Sub New(ByVal r As DataRow, ByVal af As ApplicationField)
        Me.New()
        With r
            _MapLineID = Convert.ToInt32(.Item("InterfaceMapLineID"))
            ' MapID is a Long but is read through Convert.ToInt32, so a stored value outside
            ' Integer range throws OverflowException.
            _MapID = Convert.ToInt32(.Item("MapID"))
            Segment = GenericADO.DbStr(.Item("Segment"))
            Field = Convert.ToInt32(.Item("Field"))
            ' A DBNull or blank Component or SubComponent becomes 0, the value that marks the part
            ' as absent.
            If IsDBNull(.Item("Component")) OrElse String.IsNullOrEmpty(.Item("Component").ToString) Then
                Component = 0
            Else
                Component = Convert.ToInt32(.Item("Component"))
            End If
            If IsDBNull(.Item("SubComponent")) OrElse String.IsNullOrEmpty(.Item("SubComponent").ToString) Then
                SubComponent = 0
            Else
                SubComponent = Convert.ToInt32(.Item("SubComponent"))
            End If
            ' Setting AttributeString parses the text into a new Attributes collection; an empty
            ' value gives an empty collection.
            If IsDBNull(.Item("Arguments")) OrElse .Item("Arguments").ToString = "" Then
                AttributeString = ""
            Else
                AttributeString = .Item("Arguments").ToString
            End If
            OutputFieldName = GenericADO.DbStr(.Item("OutputFieldName"))
            ' The display labels come from the ApplicationField matched to this line, not from the
            ' row.
            _DisplayGroup = af.DisplayGroup
            _DisplayFieldName = af.DisplayFieldName
        End With
    End Sub

    ''' <summary>
    ''' Copy constructor. Attributes and translate items are both
    ''' rebuilt as new isoListItem objects from Value and Text.
    ''' </summary>
    Public Sub New(ByVal l As HL7MapLine)
        Me.New()
        _MapLineID = l.MapLineID
        _MapID = l.MapID
        _Segment = l.Segment
        _Field = l.Field
        _Component = l.Component
        _SubComponent = l.SubComponent
        ' Attributes is checked for Nothing here, but TranslateItems below is iterated without a
        ' check, so the source line must hold a TranslateItems collection.
        If l.Attributes IsNot Nothing Then
            For Each aitem As isoListItem In l.Attributes
                _Attributes.Add(New isoListItem(aitem.Value, aitem.Text))
            Next
        End If
        _OutputFieldName = l.OutputFieldName
        _DisplayGroup = l.DisplayGroup
        _DisplayFieldName = l.DisplayFieldName

        _hasValue = l.HasValue

        TranslateItems.Clear()
        For Each litem As isoListItem In l.TranslateItems
            Dim li As isoListItem = New isoListItem(litem.Value, litem.Text)
            TranslateItems.Add(li)
        Next
    End Sub

    ''' <summary>
    ''' Same copy as the constructor above, except that DisplayGroup and DisplayFieldName come from
    ''' af instead of the source line.
    ''' </summary>
    Public Sub New(ByVal l As HL7MapLine, ByVal af As ApplicationField)
        Me.New()
        _MapLineID = l.MapLineID
        _MapID = l.MapID
        _Segment = l.Segment
        _Field = l.Field
        _Component = l.Component
        _SubComponent = l.SubComponent
        If l.Attributes IsNot Nothing Then
            For Each aitem As isoListItem In l.Attributes
                _Attributes.Add(New isoListItem(aitem.Value, aitem.Text))
            Next
        End If
        _OutputFieldName = l.OutputFieldName
        _hasValue = l.HasValue

        TranslateItems.Clear()
        For Each litem As isoListItem In l.TranslateItems
            Dim li As isoListItem = New isoListItem(litem.Value, litem.Text)
            TranslateItems.Add(li)
        Next

        _DisplayGroup = af.DisplayGroup
        _DisplayFieldName = af.DisplayFieldName
    End Sub

#End Region

    ''' <summary>
    ''' Linear scan comparing each attribute's Value, which holds the name, with attributeName by VB
    ''' string equality; Attributes must not be Nothing.
    ''' </summary>
    Public Function HasAttribute(ByVal attributeName As String) As Boolean
        For Each item As isoListItem In Attributes
            If item.Value = attributeName Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Returns the first attribute whose Value matches, or Nothing when none does; the attribute's
    ''' value is in its Text.
    ''' </summary>
    Public Function GetAttribute(ByVal attributeName As String) As isoListItem
        For Each item As isoListItem In Attributes
            If item.Value = attributeName Then
                Return item
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Build a map line's attributes from the attribute string.
    ''' attributestring is in the form: Attrib1=value,Attrib2="value 2",Attrib3,Attrib4="value 3".  Note that values can contain spaces
    ''' We will convert that to a list of isoListItem's in the collection "Attributes" with those values which are blank indicated as having "" as the value
    ''' </summary>
    Public Shared Function ParseAttributeStringIntoAttributes(ByVal str As String) As isoCollection(Of isoListItem)
        Dim newAttributes As New isoCollection(Of isoListItem)
        ' str must not be Nothing, since Trim is called before any check; whitespace-only input
        ' gives an empty collection.
        If str.Trim = "" Then Return newAttributes

        ' Commas always separate items, even inside quotes, and only the text before a second '='
        ' is kept as the value. Example: A=1, B="x y",C gives (A,1), (B,x y) and (C,"").
        Dim attributes As String() = GenericADO.DbStr(str).Split(","c)
        For Each item As String In attributes
            Dim parms As String() = item.Split("="c)
            Dim p1 As String = ""
            Dim p2 As String = ""
            If parms.Count = 1 Then
                p1 = parms(0).Trim
                p2 = ""
            Else
                p1 = parms(0).Trim
                p2 = parms(1).Trim
            End If
            ' Quotes are removed only when a part both starts and ends with one and is longer than
            ' one character, so a lone quote character is kept.
            If p1.Length > 1 AndAlso p1.StartsWith("""") AndAlso p1.EndsWith("""") Then p1 = p1.Substring(1, p1.Length - 2)
            If p2.Length > 1 AndAlso p2.StartsWith("""") AndAlso p2.EndsWith("""") Then p2 = p2.Substring(1, p2.Length - 2)
            Dim li As New isoListItem(p1, p2)
            newAttributes.Add(li)
        Next
        Return newAttributes
    End Function

    ''' <summary>
    ''' Nothing yields "". Items with an empty name are skipped; an item with an empty value is
    ''' written as a flag by name only. Each pair gets a trailing space, and values are written unquoted. (A,1),(B,x y)
    ''' gives "A=1 ,B=x y ".
    ''' </summary>
    Public Shared Function BuildAttributeStringFromAttributes(ByVal Attributes As isoCollection(Of isoListItem)) As String
        If Attributes Is Nothing Then Return ""
        Dim ss As New Text.StringBuilder
        For Each litem As isoListItem In Attributes
            If Not String.IsNullOrEmpty(litem.Value) Then
                ' Length > 1 holds once the first pair is written, since a pair is at least a name
                ' and a space, so a comma precedes every pair but the first. Parsing this output
                ' back trims the trailing spaces and yields the same pairs, as long as no value
                ' contains a comma or '='.
                If ss.ToString.Length > 1 Then ss.Append(",")
                ss.Append(litem.Value)
                If Not String.IsNullOrEmpty(litem.Text) Then ss.Append("=").Append(litem.Text)
                ss.Append(" ")
            End If
        Next
        Return ss.ToString
    End Function

    ''' <summary>
    ''' Blanks the location, attributes and translate items but keeps MapLineID, MapID,
    ''' OutputFieldName, the display labels and HasValue; afterwards DisplaySegmentAndField returns
    ''' "" and DisplayField returns "0".
    ''' </summary>
    Public Sub ClearLine()
        Me.Segment = ""
        Me.Field = Nothing
        Me.Component = Nothing
        Me.SubComponent = Nothing
        Me.AttributeString = ""
        Me.TranslateItems = New isoCollection(Of isoListItem)
    End Sub

#Region "ICloneable"

    ''' <summary>
    ''' Uses the first copy constructor, so the clone keeps this line's display labels and gets new
    ''' attribute and translate items.
    ''' </summary>
    Public Overridable Function Clone() As Object Implements System.ICloneable.Clone
        Return New HL7MapLine(Me)
    End Function
#End Region

End Class
End Namespace
