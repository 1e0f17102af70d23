' Stand-in for the record selection of the Crystal Reports engine (part of the CrystalReports stand-in): the report's
' tables are read through their logon, joined as the report file's "Link" lines say (a left outer join, as a linked
' table's fields are read null where it has no row), and only the records that the record selection formula picks are
' kept. The formula is evaluated in the forms the project writes: {Table.Field} and {@Formula} compared (=, <>, <, <=,
' >, >=, in [list]) with strings, numbers, #MM/dd/yyyy#, Date(y, m, d) and DateTime(y, m, d, h, mi, s), joined with
' and, or, not and parentheses, and isnull(field).
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace CrystalDecisions.CrystalReports.Engine

    ''' <summary>A report file's "Link From.Field = To.Field" line: the To table's rows are joined to the From table's.</summary>
    Friend Class TableLink
        Public FromTable, FromField, ToTable, ToField As String

        Public Shared Function Parse(ByVal text As String) As TableLink
            Dim m As Match = Regex.Match(text, "^\s*(\w+)\.(\w+)\s*=\s*(\w+)\.(\w+)\s*$")
            If Not m.Success Then Throw New FormatException("A report link reads ""Link Table.Field = Table.Field"": " & text)
            Return New TableLink With {.FromTable = m.Groups(1).Value, .FromField = m.Groups(2).Value, .ToTable = m.Groups(3).Value, .ToField = m.Groups(4).Value}
        End Function
    End Class

    ''' <summary>The rows of a report's tables that its record selection keeps.</summary>
    Friend Class RecordSet
        Private Class TableData
            Public Columns As New List(Of String)
            Public Rows As New List(Of Object())

            Public Function Value(ByVal row As Object(), ByVal field As String) As Object
                Dim i As Integer = Columns.FindIndex(Function(c) String.Compare(c, field, True) = 0)
                If i < 0 Then Throw New InvalidOperationException("This field name is not known: " & field)
                Return If(row Is Nothing OrElse IsDBNull(row(i)), Nothing, row(i))
            End Function
        End Class

        ''' <summary>Each table's kept rows, as "Field: value; ..." lines, in the order the table gives them.</summary>
        Public Shared Function Read(ByVal tables As Tables, ByVal links As List(Of TableLink), ByVal formula As String,
                                    ByVal fields As FormulaFieldDefinitions) As Dictionary(Of Table, List(Of String))
            Dim data As New Dictionary(Of String, TableData)(StringComparer.OrdinalIgnoreCase)
            For Each t As Table In tables
                data(t.Name) = ReadTable(t)
            Next
            Dim sel As Func(Of Func(Of String, String, Object), Boolean) = Nothing
            Dim selTables As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            If Not String.IsNullOrWhiteSpace(formula) Then
                sel = New SelectionFormula(formula, fields).Compile()
                For Each m As Match In Regex.Matches(formula, "\{(\w+)\.\w+\}")
                    selTables.Add(m.Groups(1).Value)
                Next
            End If
            Dim kept As New Dictionary(Of String, HashSet(Of Object()))(StringComparer.OrdinalIgnoreCase)
            For Each t As Table In tables
                kept(t.Name) = New HashSet(Of Object())
            Next
            ' A table no link joins to another starts a record set of its own; its linked tables are joined in.
            For Each root As Table In tables.Where(Function(t) Not links.Any(Function(l) String.Compare(l.ToTable, t.Name, True) = 0))
                Dim group As New List(Of String) From {root.Name}
                Dim records As List(Of Dictionary(Of String, Object())) = data(root.Name).Rows.Select(Function(r) New Dictionary(Of String, Object())(StringComparer.OrdinalIgnoreCase) From {{root.Name, r}}).ToList()
                Dim i As Integer = 0
                While i < group.Count
                    Dim from As String = group(i)
                    For Each l As TableLink In links.Where(Function(x) String.Compare(x.FromTable, from, True) = 0 AndAlso data.ContainsKey(x.ToTable))
                        group.Add(l.ToTable)
                        Dim joined As New List(Of Dictionary(Of String, Object()))
                        For Each rec In records
                            Dim key As Object = data(from).Value(If(rec.ContainsKey(from), rec(from), Nothing), l.FromField)
                            Dim matches = data(l.ToTable).Rows.Where(Function(r) key IsNot Nothing AndAlso SelectionFormula.Compare(key, data(l.ToTable).Value(r, l.ToField)) = 0).ToList()
                            ' A record whose linked table has no matching row is kept here, with
                            ' that table's fields read as null (a left outer join). In Crystal a
                            ' new link is an inner join unless its type is changed, and an inner
                            ' join drops such a record.
                            If matches.Count = 0 Then joined.Add(rec)
                            For Each r As Object() In matches
                                joined.Add(New Dictionary(Of String, Object())(rec, StringComparer.OrdinalIgnoreCase) From {{l.ToTable, r}})
                            Next
                        Next
                        records = joined
                    Next
                    i += 1
                End While
                Dim filtered As Boolean = sel IsNot Nothing AndAlso group.Any(Function(g) selTables.Contains(g))
                For Each rec In records
                    Dim r As Dictionary(Of String, Object()) = rec
                    If filtered AndAlso Not sel(Function(tbl, fld) If(data.ContainsKey(tbl), data(tbl).Value(If(r.ContainsKey(tbl), r(tbl), Nothing), fld), Nothing)) Then Continue For
                    For Each kv In r
                        kept(kv.Key).Add(kv.Value)
                    Next
                Next
            Next
            Dim result As New Dictionary(Of Table, List(Of String))
            For Each t As Table In tables
                Dim d As TableData = data(t.Name)
                result(t) = d.Rows.Where(Function(r) kept(t.Name).Contains(r)).Select(Function(r) String.Join("; ", Enumerable.Range(0, d.Columns.Count).Select(Function(c) d.Columns(c) & ": " & Convert.ToString(r(c))))).ToList()
            Next
            Return result
        End Function

        ''' <summary>The table's rows, read through its logon; none before the code has given one.</summary>
        Private Shared Function ReadTable(ByVal t As Table) As TableData
            Dim d As New TableData
            Dim c As CrystalDecisions.Shared.ConnectionInfo = t.LogOnInfo.ConnectionInfo
            If String.IsNullOrEmpty(c.ServerName) Then Return d
            Using cn As New SqlClient.SqlConnection(String.Format("Data Source={0};Initial Catalog={1};User ID={2};Password={3}", c.ServerName, c.DatabaseName, c.UserID, c.Password))
                cn.Open()
                ' Each table is read whole here, with SELECT * through SqlClient, and the
                ' selection is applied in memory. Crystal can instead pass the record selection to
                ' the server as a WHERE clause.
                Using cmd As New SqlClient.SqlCommand("SELECT * FROM [" & t.Name & "]", cn), r As SqlClient.SqlDataReader = cmd.ExecuteReader()
                    For i As Integer = 0 To r.FieldCount - 1
                        d.Columns.Add(r.GetName(i))
                    Next
                    While r.Read()
                        Dim row(r.FieldCount - 1) As Object
                        r.GetValues(row)
                        d.Rows.Add(row)
                    End While
                End Using
            End Using
            Return d
        End Function
    End Class

    ''' <summary>A record selection formula, parsed into a test of a record (whose fields a function gives by table and field).</summary>
    Friend Class SelectionFormula
        Private ReadOnly m_Toks As New List(Of String)
        Private ReadOnly m_Fields As FormulaFieldDefinitions
        Private m_Pos As Integer

        Public Sub New(ByVal formula As String, ByVal fields As FormulaFieldDefinitions)
            m_Fields = fields
            For Each m As Match In Regex.Matches(formula, "\{[^}]*\}|'(?:[^']|'')*'|""(?:[^""]|"""")*""|#[^#]*#|\d+(?:\.\d+)?|\w+|<>|<=|>=|[=<>()\[\],]|\S")
                m_Toks.Add(m.Value)
            Next
        End Sub

        Public Function Compile() As Func(Of Func(Of String, String, Object), Boolean)
            m_Pos = 0
            Dim e As Func(Of Func(Of String, String, Object), Object) = ParseOr()
            If m_Pos < m_Toks.Count Then Throw New FormatException("The formula has text the stand-in doesn't read at '" & m_Toks(m_Pos) & "'.")
            ' Here a formula whose value is not the Boolean True drops the record, even when it
            ' gives a number or text. Crystal refuses a record selection formula that is not
            ' Boolean.
            Return Function(rec) True.Equals(e(rec))
        End Function

        Private Function Peek(ParamArray words As String()) As Boolean
            Return m_Pos < m_Toks.Count AndAlso words.Any(Function(w) String.Compare(m_Toks(m_Pos), w, True) = 0)
        End Function

        Private Function Take() As String
            If m_Pos >= m_Toks.Count Then Throw New FormatException("The formula ends too soon.")
            m_Pos += 1
            Return m_Toks(m_Pos - 1)
        End Function

        Private Sub Expect(ByVal tok As String)
            If Not Peek(tok) Then Throw New FormatException("The formula lacks '" & tok & "'.")
            m_Pos += 1
        End Sub

        Private Function ParseOr() As Func(Of Func(Of String, String, Object), Object)
            Dim l = ParseAnd()
            While Peek("or")
                m_Pos += 1
                Dim a = l, b = ParseAnd()
                l = Function(rec) True.Equals(a(rec)) OrElse True.Equals(b(rec))
            End While
            Return l
        End Function

        Private Function ParseAnd() As Func(Of Func(Of String, String, Object), Object)
            Dim l = ParseNot()
            While Peek("and")
                m_Pos += 1
                Dim a = l, b = ParseNot()
                l = Function(rec) True.Equals(a(rec)) AndAlso True.Equals(b(rec))
            End While
            Return l
        End Function

        Private Function ParseNot() As Func(Of Func(Of String, String, Object), Object)
            If Peek("not") Then
                m_Pos += 1
                Dim a = ParseNot()
                Return Function(rec) Not True.Equals(a(rec))
            End If
            Dim l = ParseValue()
            If Peek("=", "<>", "<", "<=", ">", ">=") Then
                Dim op As String = Take(), r = ParseValue()
                Return Function(rec)
                           Dim a As Object = l(rec), b As Object = r(rec)
                           If a Is Nothing OrElse b Is Nothing Then Return False
                           Dim c As Integer = Compare(a, b)
                           Select Case op
                               Case "=" : Return c = 0
                               Case "<>" : Return c <> 0
                               Case "<" : Return c < 0
                               Case "<=" : Return c <= 0
                               Case ">" : Return c > 0
                               Case Else : Return c >= 0
                           End Select
                       End Function
            End If
            If Peek("in") Then
                m_Pos += 1
                Expect("[")
                Dim items As New List(Of Func(Of Func(Of String, String, Object), Object)) From {ParseValue()}
                While Peek(",")
                    m_Pos += 1
                    items.Add(ParseValue())
                End While
                Expect("]")
                Return Function(rec)
                           Dim a As Object = l(rec)
                           Return a IsNot Nothing AndAlso items.Any(Function(i) i(rec) IsNot Nothing AndAlso Compare(a, i(rec)) = 0)
                       End Function
            End If
            Return l
        End Function

        Private Function ParseValue() As Func(Of Func(Of String, String, Object), Object)
            Dim t As String = Take()
            If t = "(" Then
                Dim e = ParseOr()
                Expect(")")
                Return e
            End If
            If t.StartsWith("{@") Then
                ' A formula field holds formula text (e.g. '1' for the infant's ID), read as a value.
                Dim text As String = m_Fields(t.Substring(2, t.Length - 3)).Text
                Return New SelectionFormula(If(String.IsNullOrEmpty(text), """""", text), m_Fields).ParseOr()
            End If
            If t.StartsWith("{") Then
                Dim parts As String() = t.Trim("{"c, "}"c).Split("."c)
                Return Function(rec) Normal(rec(parts(0), parts(1)))
            End If
            If t.StartsWith("'") OrElse t.StartsWith("""") Then
                Dim q As String = t.Substring(0, 1)
                Dim s As String = t.Substring(1, t.Length - 2).Replace(q & q, q)
                Return Function(rec) s
            End If
            If t.StartsWith("#") Then
                Dim d As Date = Date.Parse(t.Trim("#"c), CultureInfo.GetCultureInfo("en-US"))
                Return Function(rec) d
            End If
            If Char.IsDigit(t(0)) Then
                Dim n As Double = Double.Parse(t, CultureInfo.InvariantCulture)
                Return Function(rec) n
            End If
            If String.Compare(t, "true", True) = 0 OrElse String.Compare(t, "false", True) = 0 Then
                Dim b As Boolean = String.Compare(t, "true", True) = 0
                Return Function(rec) b
            End If
            If String.Compare(t, "isnull", True) = 0 Then
                Expect("(")
                Dim a = ParseValue()
                Expect(")")
                Return Function(rec) a(rec) Is Nothing
            End If
            If String.Compare(t, "Date", True) = 0 OrElse String.Compare(t, "DateTime", True) = 0 Then
                Expect("(")
                Dim n As New List(Of Integer) From {CInt(Take())}
                While Peek(",")
                    m_Pos += 1
                    n.Add(CInt(Take()))
                End While
                Expect(")")
                While n.Count < 6 : n.Add(0) : End While
                Dim d As New Date(n(0), n(1), n(2), n(3), n(4), n(5))
                Return Function(rec) d
            End If
            ' Only the forms above are read. Any other Crystal function or operator raises a
            ' FormatException in this stub, where Crystal would evaluate it.
            Throw New FormatException("The stand-in doesn't read '" & t & "' in a record selection formula.")
        End Function

        ''' <summary>A field's value as the formula compares it: numbers as Double, Nothing for null.</summary>
        Private Shared Function Normal(ByVal v As Object) As Object
            If v Is Nothing OrElse IsDBNull(v) Then Return Nothing
            If TypeOf v Is String OrElse TypeOf v Is Date OrElse TypeOf v Is Boolean Then Return v
            If TypeOf v Is IConvertible Then Return Convert.ToDouble(v, CultureInfo.InvariantCulture)
            Return Convert.ToString(v)
        End Function

        ''' <summary>Compares two values; a number or date and a text holding one are compared as that type.</summary>
        Public Shared Function Compare(ByVal a As Object, ByVal b As Object) As Integer
            a = Normal(a) : b = Normal(b)
            Dim n As Double, d As Date
            If TypeOf a Is Double AndAlso TypeOf b Is String AndAlso Double.TryParse(CStr(b), NumberStyles.Float, CultureInfo.InvariantCulture, n) Then b = n
            If TypeOf b Is Double AndAlso TypeOf a Is String AndAlso Double.TryParse(CStr(a), NumberStyles.Float, CultureInfo.InvariantCulture, n) Then a = n
            If TypeOf a Is Date AndAlso TypeOf b Is String AndAlso Date.TryParse(CStr(b), CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then b = d
            If TypeOf b Is Date AndAlso TypeOf a Is String AndAlso Date.TryParse(CStr(a), CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then a = d
            If a.GetType() Is b.GetType() AndAlso TypeOf a Is IComparable AndAlso Not TypeOf a Is String Then Return DirectCast(a, IComparable).CompareTo(b)
            Return String.Compare(Convert.ToString(a, CultureInfo.InvariantCulture), Convert.ToString(b, CultureInfo.InvariantCulture), StringComparison.OrdinalIgnoreCase)
        End Function
    End Class

End Namespace
