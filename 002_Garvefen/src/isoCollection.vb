Imports System.ComponentModel

''' <summary>
''' A bindable list of objects that can be filtered and sorted with DataView-style expressions over
''' the items' properties, such as "Segment = 'PID'" or "HL7Version, Segment DESC". Each Filter set
''' narrows the visible items further until RemoveFilter, and the sort holds until RemoveSort (items
''' added meanwhile go last until the view is rebuilt); SetAsNewCollection drops the hidden items.
''' </summary>
Public Class isoCollection(Of T)
    Inherits BindingList(Of T)

    Private _allItems As New List(Of T)
    Private _filters As New List(Of String)
    Private _sort As String = ""
    Private _rebuilding As Boolean

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copies the visible items of the source.
    ''' </summary>
    Public Sub New(ByVal items As IEnumerable(Of T))
        For Each item As T In items
            Add(item)
        Next
    End Sub

#Region "Filter and sort"
    ''' <summary>
    ''' Reading gives the filters in force joined with AND; setting adds one to them.
    ''' </summary>
    Public Property Filter As String
        Get
            Return String.Join(" AND ", _filters)
        End Get
        Set(value As String)
            If String.IsNullOrWhiteSpace(value) Then Exit Property
            _filters.Add(value)
            Rebuild()
        End Set
    End Property

    Public Sub RemoveFilter()
        _filters.Clear()
        Rebuild()
    End Sub

    ''' <summary>
    ''' Comma-separated property names, each optionally followed by ASC or DESC.
    ''' </summary>
    Public Property Sort As String
        Get
            Return _sort
        End Get
        Set(value As String)
            _sort = If(value, "").Trim
            Rebuild()
        End Set
    End Property

    ''' <summary>
    ''' The items go back to the order they were added in.
    ''' </summary>
    Public Sub RemoveSort()
        _sort = ""
        Rebuild()
    End Sub

    ''' <summary>
    ''' The visible (filtered) items become the whole collection; filters are cleared.
    ''' </summary>
    Public Sub SetAsNewCollection()
        _allItems = New List(Of T)(Me.Items)
        _filters.Clear()
    End Sub

    ''' <summary>
    ''' The first visible item that matches the expression, or Nothing.
    ''' </summary>
    Public Function FindObject(ByVal expression As String) As T
        For Each item As T In Me.Items
            If Matches(item, expression) Then Return item
        Next
        Return Nothing
    End Function

    Public Function ToList() As List(Of T)
        Return New List(Of T)(Me.Items)
    End Function

    Private Sub Rebuild()
        Dim raise As Boolean = RaiseListChangedEvents
        _rebuilding = True
        RaiseListChangedEvents = False
        Try
            Me.Items.Clear()
            Dim visible As List(Of T) = _allItems.FindAll(Function(item) _filters.TrueForAll(Function(f) Matches(item, f)))
            If _sort <> "" Then visible = SortItems(visible, _sort)
            For Each item As T In visible
                Me.Items.Add(item)
            Next
        Finally
            _rebuilding = False
            RaiseListChangedEvents = raise
        End Try
        If raise Then ResetBindings()
    End Sub
#End Region

#Region "Keeping the unfiltered list in step"
    Protected Overrides Sub InsertItem(index As Integer, item As T)
        If Not _rebuilding Then
            If index < Count Then
                _allItems.Insert(_allItems.IndexOf(Me.Items(index)), item)
            Else
                _allItems.Add(item)
            End If
        End If
        MyBase.InsertItem(index, item)
    End Sub

    Protected Overrides Sub RemoveItem(index As Integer)
        If Not _rebuilding Then _allItems.Remove(Me.Items(index))
        MyBase.RemoveItem(index)
    End Sub

    Protected Overrides Sub SetItem(index As Integer, item As T)
        If Not _rebuilding Then _allItems(_allItems.IndexOf(Me.Items(index))) = item
        MyBase.SetItem(index, item)
    End Sub

    Protected Overrides Sub ClearItems()
        If Not _rebuilding Then _allItems.Clear()
        MyBase.ClearItems()
    End Sub
#End Region

#Region "Expressions"
    Private Shared ReadOnly Operators As String() = {"<>", "!=", "<=", ">=", "=", "<", ">"}

    ''' <summary>
    ''' An expression is one or more "Property op value" terms joined by AND; op is =, &lt;&gt;,
    ''' &lt;, &lt;=, &gt; or &gt;=, and the value may be quoted ('PID') or bare (PID, 3, True).
    ''' </summary>
    Private Shared Function Matches(ByVal item As T, ByVal expression As String) As Boolean
        For Each term As String In System.Text.RegularExpressions.Regex.Split(expression, "\s+AND\s+", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            If Not MatchesTerm(item, term) Then Return False
        Next
        Return True
    End Function

    Private Shared Function MatchesTerm(ByVal item As T, ByVal term As String) As Boolean
        Dim pos As Integer = -1, op As String = ""
        For Each candidate As String In Operators
            Dim p As Integer = term.IndexOf(candidate)
            If p >= 0 AndAlso (pos < 0 OrElse p < pos) Then pos = p : op = candidate
        Next
        If pos < 0 Then Throw New ArgumentException("Filter expression has no comparison: " & term)
        Dim name As String = term.Substring(0, pos).Trim.Trim("["c, "]"c)
        Dim text As String = term.Substring(pos + op.Length).Trim
        If text.Length >= 2 AndAlso text.StartsWith("'") AndAlso text.EndsWith("'") Then
            text = text.Substring(1, text.Length - 2).Replace("''", "'")
        End If

        Dim result As Integer = Compare(GetValue(item, name), text)
        Select Case op
            Case "=" : Return result = 0
            Case "<>", "!=" : Return result <> 0
            Case "<" : Return result < 0
            Case "<=" : Return result <= 0
            Case ">" : Return result > 0
            Case Else : Return result >= 0
        End Select
    End Function

    ''' <summary>
    ''' Compares a property value with the expression's text, as a number, boolean or date where
    ''' the property is one, else as text ignoring case.
    ''' </summary>
    Private Shared Function Compare(ByVal value As Object, ByVal text As String) As Integer
        If value Is Nothing OrElse IsDBNull(value) Then
            Return If(text = "" OrElse text.Equals("null", StringComparison.OrdinalIgnoreCase), 0, -1)
        End If
        If TypeOf value Is [Enum] Then value = Convert.ToInt64(value)
        If TypeOf value Is Boolean Then
            Dim b As Boolean
            If Boolean.TryParse(text, b) Then Return CBool(value).CompareTo(b)
        ElseIf TypeOf value Is Date Then
            Dim d As Date
            If Date.TryParse(text, d) Then Return CDate(value).CompareTo(d)
        ElseIf IsNumeric(value) AndAlso Not TypeOf value Is String Then
            Dim n As Double
            If Double.TryParse(text, Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, n) Then Return CDbl(value).CompareTo(n)
        End If
        Return String.Compare(value.ToString, text, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Shared Function GetValue(ByVal item As T, ByVal name As String) As Object
        If item Is Nothing Then Return Nothing
        Dim prop As PropertyDescriptor = TypeDescriptor.GetProperties(item).Find(name, True)
        If prop IsNot Nothing Then Return prop.GetValue(item)
        If TypeOf item Is IIsoDataObject Then Return DirectCast(item, IIsoDataObject).Field(name)
        Throw New ArgumentException("No property " & name & " on " & item.GetType.Name)
    End Function

    Private Shared Function SortItems(ByVal list As List(Of T), ByVal sortExpression As String) As List(Of T)
        Dim ordered As IOrderedEnumerable(Of T) = Nothing
        For Each part As String In sortExpression.Split(","c)
            Dim words As String() = part.Trim.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            If words.Length = 0 Then Continue For
            Dim name As String = words(0).Trim("["c, "]"c)
            Dim descending As Boolean = words.Length > 1 AndAlso words(1).Equals("DESC", StringComparison.OrdinalIgnoreCase)
            Dim key As Func(Of T, Object) = Function(item) NullToNothing(GetValue(item, name))
            Dim cmp As IComparer(Of Object) = New ValueComparer
            If ordered Is Nothing Then
                ordered = If(descending, list.OrderByDescending(key, cmp), list.OrderBy(key, cmp))
            Else
                ordered = If(descending, ordered.ThenByDescending(key, cmp), ordered.ThenBy(key, cmp))
            End If
        Next
        Return If(ordered Is Nothing, list, ordered.ToList)
    End Function

    Private Shared Function NullToNothing(ByVal value As Object) As Object
        Return If(IsDBNull(value), Nothing, value)
    End Function

    ''' <summary>
    ''' Nothing sorts first; values of one type compare as that type, mixed ones as text.
    ''' </summary>
    Private Class ValueComparer : Implements IComparer(Of Object)
        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer(Of Object).Compare
            If x Is Nothing Then Return If(y Is Nothing, 0, -1)
            If y Is Nothing Then Return 1
            If TypeOf x Is String AndAlso TypeOf y Is String Then Return String.Compare(CStr(x), CStr(y), StringComparison.OrdinalIgnoreCase)
            If x.GetType Is y.GetType AndAlso TypeOf x Is IComparable Then Return DirectCast(x, IComparable).CompareTo(y)
            Return String.Compare(x.ToString, y.ToString, StringComparison.OrdinalIgnoreCase)
        End Function
    End Class
#End Region
End Class
