Namespace NNM
''' <summary>
''' Growth reference curves: one table per measure (WeightChart, HeadCircChart, LengthChart), a row
''' per Gender ('F', 'M' or 'B' for both) and post-menstrual Week with the Percent10, Percent50 and
''' Percent90 values.
''' </summary>
Public Module modGrowthChart

    Public Enum GrowthChartEnum
        Weight
        HeadCirc
        Length
    End Enum

    Public Function ChartTableName(ByVal ChartType As GrowthChartEnum) As String
        Select Case ChartType
            Case GrowthChartEnum.HeadCirc
                Return "HeadCircChart"
            Case GrowthChartEnum.Length
                Return "LengthChart"
            Case Else
                Return "WeightChart"
        End Select
    End Function

    ''' <summary>
    ''' Fills dtRefCurve with the curve for the gender, or for both genders where the gender has
    ''' none. Returns False, with the missing chart named in strNeedGrowthChartData, when no rows
    ''' are set up.
    ''' </summary>
    Public Function GetReferenceCurve(ByVal ChartType As GrowthChartEnum, ByVal GenderCodeID As String, ByRef dtRefCurve As DataTable, ByRef strNeedGrowthChartData As String) As Boolean
        Dim TableName As String = ChartTableName(ChartType)
        dtRefCurve = ClinicalSql.FillTable("select * from " & TableName & " where Gender = @Gender order by Week", "@Gender", UCase(Trim(DbStr(GenderCodeID))))
        If dtRefCurve.Rows.Count = 0 Then
            dtRefCurve = ClinicalSql.FillTable("select * from " & TableName & " where Gender = 'B' order by Week")
        End If
        If dtRefCurve.Rows.Count = 0 Then
            strNeedGrowthChartData = TableName
            Return False
        End If
        strNeedGrowthChartData = ""
        Return True
    End Function

End Module
End Namespace
