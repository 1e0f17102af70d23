''' <summary>
''' Caches the names of every user table in the database together with their column names, loaded
''' lazily through one catalog query into a shared array. Lookups by table or column name ignore
''' case and return an index or -1. Callers can clear the cache or reload it with RefreshData when
''' the schema changes.
''' </summary>
Public Class ICLTables

    ''' <summary>
    ''' Shared by all callers in the process; Nothing until the first load or after ClearData.
    ''' </summary>
    Private Shared _tableList() As TableInfo

    Public Structure TableInfo
        Public Name As String
        Public Fields() As String
    End Structure

    Public Shared ReadOnly Property TableList As TableInfo()
        Get
            ' An empty result also triggers a reload, so a database with no user tables is queried
            ' on every access.
            If _tableList Is Nothing OrElse _tableList.Count = 0 Then
                LoadTableData()
            End If
            Return _tableList
        End Get
    End Property

    Public Shared Sub RefreshData()
        ClearData()
        LoadTableData()
    End Sub

    Public Shared Sub ClearData()
        _tableList = Nothing
    End Sub

    Private Shared Sub LoadTableData()
        Dim sql As New Text.StringBuilder
        ' Reads SQL Server catalog views and keeps only objects of type 'U', meaning user tables,
        ' sorted by table and then by column.
        sql.AppendLine(" SELECT tbls.name AS TABLE_NAME, ")
        sql.AppendLine("        cols.name AS COLUMN_NAME ")
        sql.AppendLine(" FROM   sys.columns AS cols ")
        sql.AppendLine("        INNER JOIN sys.objects AS tbls ")
        sql.AppendLine("                ON cols.object_id = tbls.object_id ")
        sql.AppendLine(" WHERE  tbls.[type] = 'U' ")
        sql.AppendLine(" ORDER  BY tbls.name, ")
        sql.AppendLine("           cols.name  ")

        Dim tran As IDbTransaction = GenericADO.CnGetTransaction(ICLADO.GetConnection)
        Dim tmpTablesDt As DataTable = Nothing

        ' If the fill fails, _tableList keeps its previous contents, which is Nothing after
        ' ClearData.
        If ICLADO.CreateAndFillDt(sql.ToString, tmpTablesDt, tran) = True Then
            Dim tableDic As New Dictionary(Of String, List(Of String))

            For Each dr As DataRow In tmpTablesDt.Rows
                Dim tName As String = GenericADO.DbStr(dr("TABLE_NAME"))
                Dim fName As String = GenericADO.DbStr(dr("COLUMN_NAME"))

                ' Groups rows by table name. Because the query is sorted, each table's columns
                ' arrive together and in name order.
                If tableDic.Keys.Contains(tName) Then
                    tableDic.Item(tName).Add(fName)
                Else
                    Dim tmpLi As New List(Of String)
                    tmpLi.Add(fName)
                    tableDic.Add(tName, tmpLi)
                End If
            Next

            'For each table initialize the _tableList
            ReDim _tableList(tableDic.Count - 1)
            'loop through each table
            For i As Integer = 0 To tableDic.Count - 1
                ' Keys(i) and Values(i) are read at the same position, so each table name is
                ' paired with its own column list.
                _tableList(i).Name = tableDic.Keys(i)
                _tableList(i).Fields = tableDic.Values(i).ToArray
            Next
        End If

    End Sub

    ''' <summary>
    ''' Linear search ignoring case: with tables "Orders" and "Users", "USERS" returns 1 and "Items"
    ''' returns -1.
    ''' </summary>
    Public Shared Function FindTableName(ByVal TName As String) As Integer
        Dim i As Integer = -1

        TName = TName.ToLower
        If ICLTables.TableList IsNot Nothing Then
            Dim j As Integer
            For j = 0 To ICLTables.TableList.Length - 1
                If TName = ICLTables.TableList(j).Name.ToLower Then
                    Return j
                End If
            Next
        End If
        Return i
    End Function

    Public Shared Function TableExists(ByVal TName As String) As Boolean
        Return FindTableName(TName) >= 0
    End Function

    Public Shared Function FieldExists(ByVal TName As String, ByVal FName As String) As Boolean
        Dim Result As Boolean = False


        ' Brackets are removed only when both ends have one, so "[Order Id]" becomes "Order Id"
        ' while "[Order" is left as it is.
        If FName.StartsWith("[") AndAlso FName.EndsWith("]") Then
            FName = FName.Replace("[", "").Replace("]", "")
        End If

        Dim TableIndex As Integer = ICLTables.FindTableName(TName)
        If TableIndex >= 0 Then
            Result = ICLTables.FindFieldName(TableIndex, FName) >= 0
        End If


        Return Result
    End Function

    Public Shared Function FieldExists(ByVal TIndex As Integer, _
                           ByVal FName As String) As Boolean
        Return ICLTables.FindFieldName(TIndex, FName) >= 0
    End Function

    ''' <summary>
    ''' TIndex must be a valid index into TableList; an out-of-range value throws instead of
    ''' returning -1.
    ''' </summary>
    Public Shared Function FindFieldName(ByVal TIndex As Integer, ByVal FName As String) As Integer
        Dim i As Integer = -1


        FName = FName.ToLower
        Dim j As Integer
        For j = 0 To ICLTables.TableList(TIndex).Fields.Length - 1
            If FName = ICLTables.TableList(TIndex).Fields(j).ToLower Then
                Return j
            End If
        Next
        Return i
    End Function

End Class
