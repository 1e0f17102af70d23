Imports Garvefen.IsoWarr
Namespace NNM
Public Class clsBallardTool
    'This class converts a Ballard score to gestational age in weeks.

    ''' <summary>
    ''' Given the score, calculates Weeks based on Ballard tool.
    ''' </summary>
    Friend Shared Function Get_Gestational_Age(BallardScore As Integer) As String

        Dim RefWka As Single
        Dim RefPreciseWka As Single
        Dim RefWkaWeek As Integer
        Dim RefWkaDay As Integer

        ' Score 12 gives 144/5 = 28.8 weeks; 0.8 times 7 = 5.6 rounds to 6 days, so 202 days
        ' become "28 6/7".
        RefWka = (2 * BallardScore + 120) / 5
        RefWkaWeek = CInt(Int(RefWka))
        RefPreciseWka = (RefWka - RefWkaWeek) * 7
        RefWkaDay = CInt(Math.Round(RefPreciseWka))
        Get_Gestational_Age = GADaysToWeeks(RefWkaWeek * 7 + RefWkaDay)

    End Function

    ''' <summary>
    ''' Given the gestational age in days, converts it to weeks
    ''' </summary>
    Private Shared Function GADaysToWeeks(GADays As Integer) As String

        Dim Weeks As Double
        Dim CalcDays As Double
        Dim ExtraDays As Double
        Dim SlashString As String

        ' Zero or negative days, as from scores of -60 or below, return "0" rather than a negative
        ' week count.
        If GADays <= 0 Then
            GADaysToWeeks = "0"
        Else
            Weeks = Int(GADays / 7)
            CalcDays = Weeks * 7
            ExtraDays = GADays - CalcDays
            ' Whole weeks show no fraction, so 196 days gives "28".
            If ExtraDays <> 0 Then
                SlashString = " " & CStr(ExtraDays) & "/7"
            Else
                SlashString = ""
            End If
            GADaysToWeeks = CStr(Weeks) & SlashString
        End If

    End Function

End Class
End Namespace
