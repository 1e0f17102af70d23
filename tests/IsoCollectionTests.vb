Imports Garvefen

Public Class IsoCollectionTests
    ''' <summary>
    ''' Each property is named in the filter and sort strings the tests pass to isoCollection, such
    ''' as "Field = 3" or "Segment, Component DESC"; userDefined defaults to False when left out.
    ''' </summary>
    Public Class FieldDef
        Public Property Segment As String
        Public Property Field As Integer
        Public Property Component As Integer
        Public Property UserDefined As Boolean
        Public Sub New(segment As String, field As Integer, component As Integer, Optional userDefined As Boolean = False)
            Me.Segment = segment : Me.Field = field : Me.Component = component : Me.UserDefined = userDefined
        End Sub
    End Class

    ''' <summary>
    ''' Built anew on each call, so a filter or sort set in one test never reaches another. The
    ''' order is PV1/3/1, PID/3/0, PID/3/2, PID/5/1, then the user-defined PID/3/1, and the sort and
    ''' RemoveSort checks depend on it.
    ''' </summary>
    Private Shared Function Defs() As isoCollection(Of FieldDef)
        Return New isoCollection(Of FieldDef)({New FieldDef("PV1", 3, 1), New FieldDef("PID", 3, 0), New FieldDef("PID", 3, 2),
                                               New FieldDef("PID", 5, 1), New FieldDef("PID", 3, 1, True)})
    End Function

    <Fact>
    Public Sub FiltersAddUpUntilRemoveFilter()
        ' As clsHL7DataLoad.FindHL7FieldDefs narrows its definitions, with a bare segment name.
        Dim c = Defs()
        ' Each Filter adds to the ones before it. Field = 3 keeps four items, Component <= 1 drops
        ' PID/3/2, Segment = PID drops PV1, and UserDefined = False drops the user-defined one,
        ' leaving only PID/3/0.
        c.Filter = "Field = 3"
        c.Filter = "Component <= 1"
        c.Filter = "Segment = PID"
        c.Filter = "UserDefined = False"
        Assert.Equal(1, c.Count)
        Assert.Equal(0, c(0).Component)
        c.RemoveFilter()
        Assert.Equal(5, c.Count)
        c.Filter = "Segment <> 'PID'"
        ' After SetAsNewCollection the filtered items become the whole collection, so the later
        ' RemoveFilter only brings back the single PV1 item, not all five.
        c.SetAsNewCollection()
        c.RemoveFilter()
        Assert.Equal("PV1", Assert.Single(c).Segment)
    End Sub

    <Fact>
    Public Sub SortOrdersByEachNamedPropertyUntilRemoveSort()
        Dim c = Defs()
        c.Filter = "Field = 3"
        ' With the Field = 3 filter still on, PID sorts before PV1 ('I' < 'V'), then components
        ' run high to low: PID2, PID1, PID0, PV11.
        c.Sort = "Segment, Component DESC"
        Assert.Equal({"PID2", "PID1", "PID0", "PV11"}, c.Select(Function(d) d.Segment & d.Component).ToArray())
        ' The filter stays on, so RemoveSort gives back the four items in insertion order.
        c.RemoveSort()
        Assert.Equal({"PV11", "PID0", "PID2", "PID1"}, c.Select(Function(d) d.Segment & d.Component).ToArray())
    End Sub

    <Fact>
    Public Sub FindObjectReturnsTheFirstMatchOrNothing()
        ' As HL7Map and ConfigItem look items up by a quoted or bare name.
        Dim items = isoFunctions.ConvertEnumToCollection(GetType(GarvefenAppsEnum))
        Dim first As isoListItem = items(0)
        ' Assert.Same shows FindObject returns the item itself. The name works quoted, and the
        ' value bare.
        Assert.Same(first, items.FindObject("Text='" & first.Text & "'"))
        Assert.Same(first, items.FindObject("Value=" & first.Value))
        Assert.Null(items.FindObject("Text = 'no such app'"))
    End Sub
End Class
