Namespace Flowsheet
''' <summary>
''' Queries of the set-up and viewer forms written for the flowsheet: values go in as
''' parameters @p0, @p1 ... on the shared connection (and its open transaction, if any).
''' </summary>
Friend Module FlowsheetSQL

    Private Sub AddParameters(ByVal cmd As IDbCommand, ByVal values() As Object)
        For i As Integer = 0 To values.Length - 1
            Dim p As IDbDataParameter = cmd.CreateParameter()
            p.ParameterName = "@p" & i
            p.Value = If(values(i), DBNull.Value)
            cmd.Parameters.Add(p)
        Next
    End Sub

    ''' <summary>Rows of a query, read only.</summary>
    Friend Function FillDt(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        ICLADO.EnsureCnOpen()
        Using cmd As IDbCommand = ICLADO.GetConnection().CreateCommand()
            cmd.CommandText = sql
            cmd.Transaction = ICLADO.CnGetTransaction()
            AddParameters(cmd, values)
            Dim dt As New DataTable
            Using rdr As IDataReader = cmd.ExecuteReader()
                dt.Load(rdr)
            End Using
            Return dt
        End Using
    End Function

    ''' <summary>A statement that returns no rows.</summary>
    Friend Sub ExecuteSql(ByVal sql As String, ByVal ParamArray values() As Object)
        ICLADO.EnsureCnOpen()
        Using cmd As IDbCommand = ICLADO.GetConnection().CreateCommand()
            cmd.CommandText = sql
            cmd.Transaction = ICLADO.CnGetTransaction()
            AddParameters(cmd, values)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

End Module
End Namespace
