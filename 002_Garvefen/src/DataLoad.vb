Partial Public Class DataLoad

    'thresholds
    Public Shared Function HyperBiliThresholds(ByVal GA As Integer _
                                               , ByVal HasNeuoRisk As Boolean _
                                               , ByVal ForTransfusion As Boolean) As List(Of HyperBiliDataPoint)
        If GA < 35 Then
            Return New List(Of HyperBiliDataPoint)
        End If
        GA = Math.Min(GA, 40)
        ' With either flag set, ages 39 and 40 both use the 38-week rows.
        If HasNeuoRisk Or ForTransfusion Then
            GA = Math.Min(GA, 38)
        End If

        ' Built once and shared by every call, so its filter and sort state carries over between
        ' calls.
        Static co As isoCollection(Of HyperBiliDataPoint) = HyperBiliThresholds()

        co.RemoveFilter()
        co.Filter = "GA = " & GA.ToString()
        co.Filter = "HasNeuroRisk = " & HasNeuoRisk.ToString()
        co.Filter = "IsTransfusion = " & ForTransfusion.ToString()
        co.Sort = "Hour"

        Dim ret As List(Of HyperBiliDataPoint) = co.ToList()

        co.RemoveFilter()
        Return ret
    End Function

    ''' <summary>
    ''' Every point of the hyperbilirubin chart, which the function above filters. The chart's values
    ''' are not in this repository, so the collection starts empty and every GA gets no thresholds.
    ''' </summary>
    Public Shared Function HyperBiliThresholds() As isoCollection(Of HyperBiliDataPoint)
        Return New isoCollection(Of HyperBiliDataPoint)
    End Function

End Class
