Namespace NNM
''' <summary>
''' The reference growth curves kept in the WeightChart, HeadCircChart and LengthChart tables (set up
''' under Setup, Growth Charts): one row per week with its percentiles, for Gender F, M or B (both).
''' </summary>
Public Module modGrowthChart

    Public Enum GrowthChartEnum
        Weight
        HeadCirc
        Length
    End Enum

    ''' <summary>
    ''' Fills dtRefCurve with the chart's rows for the infant's gender, or with the rows for both
    ''' genders when that gender has none. With no rows at all, strNeedGrowthChartData says which
    ''' chart needs its data and False is returned.
    ''' </summary>
    Public Function GetReferenceCurve(ByVal ChartType As GrowthChartEnum, ByVal GenderCodeID As String, ByRef dtRefCurve As DataTable, ByRef strNeedGrowthChartData As String) As Boolean
        Dim tableName As String = ChartType.ToString & "Chart"
        ICLADO.EnsureCnOpen()
        For Each gender As String In {UCase(GenderCodeID), "B"}
            dtRefCurve = New DataTable
            Using cmd As IDbCommand = ICLADO.GetConnection.CreateCommand()
                cmd.CommandText = "SELECT * FROM " & tableName & " WHERE Gender = @Gender ORDER BY Week"
                cmd.Transaction = ICLADO.CnGetTransaction()
                Dim param As IDbDataParameter = cmd.CreateParameter()
                param.ParameterName = "@Gender"
                param.Value = gender
                cmd.Parameters.Add(param)
                Using reader As IDataReader = cmd.ExecuteReader()
                    dtRefCurve.Load(reader)
                End Using
            End Using
            If dtRefCurve.Rows.Count > 0 Then Return True
        Next
        strNeedGrowthChartData = "The " & ChartType.ToString & " growth chart has no reference data.  Enter it under Setup, Growth Charts."
        Return False
    End Function

End Module
End Namespace
