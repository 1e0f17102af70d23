' Builds parameterized SqlCommand objects that insert and update rows of the flowsheet model's
' table through a data adapter. Both commands take their column lists from the model's DataTable
' and skip the three calculated columns. Each parameter is bound to its column through
' SourceColumn, so the adapter fills in values from the row being saved. The model must be passed
' to the constructor before either property is read.
Namespace Flowsheet
Public Class FlowsheetCommandBuilder
    Private Property mdl As mdlFlowsheet
    ''' <summary>
    ''' The database computes these columns, so neither command ever writes them.
    ''' </summary>
    Private ReadOnly Property columnsExcludedBecauseTheyAreCalculated As String()
        Get
            Return New String() {"SortDateTime", "SortID", "IVEntryTotal"}
        End Get
    End Property

    Public ReadOnly Property GetInsertCommand As SqlClient.SqlCommand
        Get
            Dim sql As String = "INSERT INTO " & mdl.TableName & "("
            Dim valueSql As String = ""
            Dim allValues As String = ""
            Dim cmd As New SqlClient.SqlCommand
            For Each col As DataColumn In mdl.DataTable.Columns
                ' Only columns whose value in the model's current entry row is not DBNull are
                ' inserted, which leaves the rest to database defaults; e.g. columns A, B and
                ' SortID with B null give INSERT INTO table(A) VALUES (@A).
                If Not columnsExcludedBecauseTheyAreCalculated.Contains(col.ColumnName) _
                   AndAlso Not IsDBNull(mdl.DrEntry(col.ColumnName)) Then
                    valueSql = CCM(valueSql, col.ColumnName, ", ")
                    allValues = CCM(allValues, "@" & col.ColumnName, ", ")
                    cmd.Parameters.Add(col.ColumnName, GetDBType(col.DataType)).SourceColumn = col.ColumnName
                End If
            Next col

            cmd.CommandText = sql & valueSql & ") VALUES (" & allValues & ")"
            Return cmd
        End Get
    End Property

    Public ReadOnly Property GetUpdateCommand As SqlClient.SqlCommand
        Get
            Dim whereClauses As String = ""
            Dim parameterSql As String = ""
            Dim sql As String = "UPDATE " & mdl.TableName & " SET "
            Dim cmd As New SqlClient.SqlCommand
            For Each col As DataColumn In mdl.DataTable.Columns
                ' SET lists every non-calculated column outside the primary key, so key columns
                ' are matched but never changed.
                If Not columnsExcludedBecauseTheyAreCalculated.Contains(col.ColumnName) _
                   AndAlso Not mdl.DataTable.PrimaryKey.Contains(col) Then
                    parameterSql = CCM(parameterSql, col.ColumnName & "= @" & col.ColumnName, " , ")
                    Dim sp As New SqlClient.SqlParameter(col.ColumnName, GetDBType(col.DataType))
                    sp.SourceColumn = col.ColumnName 'Tells a method how to update the dataadapter.
                    cmd.Parameters.Add(sp)
                End If
            Next
            ' WHERE matches every non-calculated column, keys included, against its original row
            ' value through a second parameter with a W suffix. A column that is NULL in the
            ' database also matches.
            For Each col As DataColumn In mdl.DataTable.Columns
                If Not columnsExcludedBecauseTheyAreCalculated.Contains(col.ColumnName) Then
                    whereClauses = CCM(whereClauses, "(" & col.ColumnName & " IS NULL " &
                                                     "OR " & col.ColumnName & "= @" & col.ColumnName & "W) ", " AND ")
                    Dim sp As New SqlClient.SqlParameter(col.ColumnName & "W", GetDBType(col.DataType))
                    sp.SourceColumn = col.ColumnName 'Tells a method how to update the dataadapter.
                    sp.SourceVersion = DataRowVersion.Original
                    cmd.Parameters.Add(sp)
                End If
            Next col

            cmd.CommandText = sql & parameterSql & " WHERE " & whereClauses
            Return cmd
        End Get
    End Property


    ''' <summary>
    ''' Passes the .NET type name to the DbType converter of a scratch parameter and reads the
    ''' SqlDbType that follows from it. If the fallback conversion throws, the error is swallowed
    ''' and the parameter's default type is returned.
    ''' </summary>
    Private Function GetDBType(ByVal theType As Type) As SqlDbType
        Dim sp As New SqlClient.SqlParameter
        Dim tc As ComponentModel.TypeConverter = ComponentModel.TypeDescriptor.GetConverter(sp.DbType)
        If tc.CanConvertFrom(theType) Then
            sp.DbType = CType(tc.ConvertFrom(theType.Name), DbType)
        Else
            Try
                sp.DbType = CType(tc.ConvertFrom(theType.Name), DbType)
            Catch 'Do nothing...
            End Try
        End If
        Return sp.SqlDbType
    End Function
    Public Sub New(ByVal entry As mdlFlowsheet)
        mdl = entry

    End Sub
End Class
End Namespace
