' Builds an in-memory table with one row per flowsheet day across the infant's hospital stays,
' fills it with daily enteral intake totals, and derives breast-milk averages in mL per kg per day
' for export data points. LoadServiceStayFlowsheetDays creates the day rows, with dates shifted
' back by DayFraction and with weights and percentiles. LoadEnteralFeeds calls it first and then
' adds each intake to the matching day row. The averaging routines read those totals through
' AvgBreastMilkPerDay. Each loader keeps its results until the infant's PatientID changes, tracked
' in its own ID field, so repeat calls for one infant neither requery nor double the totals.
Imports C1.Win.C1TrueDBGrid
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid

Namespace NNM
Partial Public Class frmDataExtract
    Inherits frmNNMCfgBase



    ''' <summary>
    ''' Number of hospital stay rows found for the infant. It is set only when the flowsheet days
    ''' are rebuilt, so it reflects the infant whose days were last loaded.
    ''' </summary>
    Private _ServiceStayCount As Long

    ''' <summary>
    ''' Builds one row per calendar flowsheet date covered by the infant's hospital stays, each date
    ''' being a timestamp shifted back by DayFraction days and cut to its date. Columns are created
    ''' on first use only, and rows are rebuilt only when PatientID differs from the last one
    ''' loaded. Most columns stay empty here for LoadEnteralFeeds and other routines to fill. It
    ''' also sets _LastDischargeDateTime from the last stay in admit order, or to Nothing if that
    ''' stay has no discharge.
    ''' </summary>
    Private Sub LoadServiceStayFlowsheetDays()
        ' Day 1 of the flowsheet is the shifted birth date. For example, with DayFraction = 0.25,
        ' a birth at 03:00 on the 10th becomes 21:00 on the 9th, so the 9th is day 1.
        Dim BaseDate = Infant.BirthDateTime.Value.AddDays(DayFraction * -1).Date

        If IsNothing(_dtServiceStayFlowsheetDays) Then
            _dtServiceStayFlowsheetDays = New DataTable
            _dtServiceStayFlowsheetDays.Columns.Add("FlowsheetDate", GetType(Date))
            _dtServiceStayFlowsheetDays.Columns.Add("FlowsheetDay", GetType(Integer))
            _dtServiceStayFlowsheetDays.Columns.Add("Weight", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("WeightPercentile", GetType(String))

            _dtServiceStayFlowsheetDays.Columns.Add("WorkingWeightFlowsheetDay", GetType(Decimal))

            _dtServiceStayFlowsheetDays.Columns.Add("HeadCircCurrent", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("HeadCircPercentileCurrent", GetType(String))
            _dtServiceStayFlowsheetDays.Columns.Add("LengthCurrent", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("LengthPercentileCurrent", GetType(String))

            _dtServiceStayFlowsheetDays.Columns.Add("BreastMilkML", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("BreastMilkCals24hr", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("BreastMinutes", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("BreastMilkFortifierML", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("BreastMilkPercentOfTotal", GetType(Decimal))

            _dtServiceStayFlowsheetDays.Columns.Add("NonBreastMilkML", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("CaloriesEnteral24hr", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("CaloriesEnteralPerKg24hr", GetType(Decimal))

            _dtServiceStayFlowsheetDays.Columns.Add("EnteralFatGrams", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("EnteralProteinGrams", GetType(Decimal))

            _dtServiceStayFlowsheetDays.Columns.Add("EnteralPOml", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("EnteralNGml", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("SameAsNPOml", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("POml", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("NGml", GetType(Decimal))

            _dtServiceStayFlowsheetDays.Columns.Add("FluidEnteral24hr", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("FluidEnteralPerKG24hr", GetType(Decimal))

            _dtServiceStayFlowsheetDays.Columns.Add("HyperalML", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("CaloriesTPN24hr", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("CaloriesTPNPerKg24hr", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("HyperalProteinGrams", GetType(Decimal))

            _dtServiceStayFlowsheetDays.Columns.Add("IVLipidML", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("IVLipidFatGrams", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("IVLipidCalories", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("IVFAm", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("IVFAmKg", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("OtherIVCalories", GetType(Decimal))

            _dtServiceStayFlowsheetDays.Columns.Add("BloodProductsML", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("LactatedRingersSolutionML", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("CaloriesParenteral24hr", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("CaloriesParenteralPerKG24hr", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("FluidParenteral24hr", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("FluidParenteralPerKG24hr", GetType(Decimal))

            _dtServiceStayFlowsheetDays.Columns.Add("TPNandIL24hr", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("TPNandILperKG24hr", GetType(Decimal))

            _dtServiceStayFlowsheetDays.Columns.Add("CaloriesTotal24hr", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("CaloriesTotalPerKG24hr", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("FatTotalPerKg24hr", GetType(Decimal))
            _dtServiceStayFlowsheetDays.Columns.Add("ProteinTotalPerKg24Hr", GetType(Decimal))

            ' These usage flags default to False so new day rows read as not used until something
            ' sets them. HoodUsed and O2Used get no default and start as DBNull.
            _dtServiceStayFlowsheetDays.Columns.Add("CPAPUsed", GetType(Boolean))
            _dtServiceStayFlowsheetDays.Columns("CPAPUsed").DefaultValue = False

            _dtServiceStayFlowsheetDays.Columns.Add("VentUsed", GetType(Boolean))
            _dtServiceStayFlowsheetDays.Columns("VentUsed").DefaultValue = False

            _dtServiceStayFlowsheetDays.Columns.Add("NasalCanulaUsed", GetType(Boolean))
            _dtServiceStayFlowsheetDays.Columns("NasalCanulaUsed").DefaultValue = False
            _dtServiceStayFlowsheetDays.Columns.Add("NasalCanulaMaxO2percent", GetType(Decimal))

            _dtServiceStayFlowsheetDays.Columns.Add("HoodUsed", GetType(Boolean))
            _dtServiceStayFlowsheetDays.Columns.Add("HoodMaxO2percent", GetType(Decimal))

            _dtServiceStayFlowsheetDays.Columns.Add("O2Used", GetType(Boolean))
            _dtServiceStayFlowsheetDays.Columns.Add("O2MaxPercent", GetType(Decimal))

            _dtServiceStayFlowsheetDays.Columns.Add("IsoletteUsed", GetType(Boolean))
            _dtServiceStayFlowsheetDays.Columns("IsoletteUsed").DefaultValue = False
            _dtServiceStayFlowsheetDays.Columns.Add("LineInPlace", GetType(Boolean))
            _dtServiceStayFlowsheetDays.Columns("LineInPlace").DefaultValue = False
            _dtServiceStayFlowsheetDays.Columns.Add("CVLused", GetType(Boolean))
            _dtServiceStayFlowsheetDays.Columns("CVLused").DefaultValue = False
            _dtServiceStayFlowsheetDays.Columns.Add("PCVCused", GetType(Boolean))
            _dtServiceStayFlowsheetDays.Columns("PCVCused").DefaultValue = False
            _dtServiceStayFlowsheetDays.Columns.Add("UACused", GetType(Boolean))
            _dtServiceStayFlowsheetDays.Columns("UACused").DefaultValue = False
            _dtServiceStayFlowsheetDays.Columns.Add("UVCused", GetType(Boolean))
            _dtServiceStayFlowsheetDays.Columns("UVCused").DefaultValue = False
            _dtServiceStayFlowsheetDays.Columns.Add("SleepApneaOccurred", GetType(Boolean))
            _dtServiceStayFlowsheetDays.Columns("SleepApneaOccurred").DefaultValue = False
        End If

        If Infant.PatientID <> _InfantIDforServiceStayFlowsheetDays Then
            Dim rw As DataRow

            ' Clearing keeps the schema, so the column set above is built only once while the
            ' table field lives.
            _dtServiceStayFlowsheetDays.Clear()
            Dim dt As DataTable = Nothing
            ' Style 1 of convert to varchar keeps only the mm/dd/yy date part, so the adjusted
            ' admit and discharge values fall at midnight of the shifted date. The raw
            ' DischargeDateTime is kept unshifted for _LastDischargeDateTime. Stays come back in
            ' admit order, which the duplicate-day check below relies on.
            Call CreateAndFillDt("" _
            & "Select AdmitID, " _
            & " convert(datetime, convert(varchar,(AdmitDate + AdmitTime) - " & DayFraction & ",1)) as AdjustedAdmitDate,  " _
            & " convert(datetime, convert(varchar,(DischargeDate + DischargeTime) - " & DayFraction & ",1)) as AdjustedDischargeDate, " _
            & " DischargeDate + DischargeTime as DischargeDateTime " _
            & " from ListInfantHospitalStays " _
            & " where OrgID = " & SQLStr(CurrentUser.OrgID) _
            & " and PatientID = " & SQLInt(Infant.PatientID) _
            & " order by AdmitDate + AdmitTime ", dt, Nothing)

            _ServiceStayCount = dt.Rows.Count

            Dim AdmitDate As Date
            Dim DischargeDateTime As Date
            Dim LastFlowsheetDay As Date
            Dim ThisFlowsheetDay As Date

            For Each rw In dt.Rows
                ' An open stay with no discharge runs through today's server date, shifted by the
                ' same DayFraction, and clears _LastDischargeDateTime.
                If IsDBNull(rw("AdjustedDischargeDate")) Then
                    LastFlowsheetDay = SQLServerDateTime().AddDays(DayFraction * -1).Date
                    _LastDischargeDateTime = Nothing
                Else
                    DischargeDateTime = DbDateTime(rw("DischargeDateTime"))
                    LastFlowsheetDay = DbDateTime(rw("AdjustedDischargeDate")).Date
                    _LastDischargeDateTime = DischargeDateTime
                End If

                AdmitDate = DbDate(rw("AdjustedAdmitDate")).Date

                ThisFlowsheetDay = AdmitDate
                Do Until ThisFlowsheetDay > LastFlowsheetDay
                    ' Only the most recently added row is compared, so this catches a stay that
                    ' starts on the date the previous stay ended.
                    If _dtServiceStayFlowsheetDays.Rows.Count > 0 AndAlso ThisFlowsheetDay = DbDate(_dtServiceStayFlowsheetDays.Rows(_dtServiceStayFlowsheetDays.Rows.Count - 1)("FlowsheetDate")) Then
                        ' this will avoid getting into a duplicate FlowsheetDay if there are multiple hospital stays on the same day
                        ThisFlowsheetDay = ThisFlowsheetDay.AddDays(1)
                        Continue Do
                    End If
                    Dim NewRow As DataRow = _dtServiceStayFlowsheetDays.NewRow
                    NewRow("FlowsheetDate") = ThisFlowsheetDay
                    ' Example: with a base date of the 9th and a flowsheet date of the 11th,
                    ' DateDiff gives 2, plus 1, so FlowsheetDay is 3.
                    NewRow("FlowsheetDay") = DateDiff(DateInterval.Day, BaseDate, ThisFlowsheetDay) + 1
                    Dim WorkingWeight As Decimal = WorkingWeightForFlowsheetDate(Infant.PatientID, DayFraction, ThisFlowsheetDay)
                    ' A zero or negative working weight leaves the column DBNull rather than
                    ' storing zero.
                    If WorkingWeight > 0 Then
                        NewRow("WorkingWeightFlowsheetDay") = CDec(WorkingWeight.ToStrISODecimalPlaces(-1, "Vitals", "WorkingWeight"))
                    End If
                    ' GetActualWeightAndDate reports through the fields _ActualWeight and
                    ' _ActualWeightDate rather than a return value. A value of -1 in _ActualWeight
                    ' means no weight was found, and then both weight columns stay empty.
                    GetActualWeightAndDate(Infant.PatientID, DayFraction, ThisFlowsheetDay)
                    If _ActualWeight <> -1 Then
                        NewRow("Weight") = _ActualWeight
                        NewRow("WeightPercentile") = NNMMisc.GrowthPercentile(Infant,
                                                                              DbInt(NewRow("Weight")),
                                                                              _ActualWeightDate.Value,
                                                                              modGrowthChart.GrowthChartEnum.Weight)

                    End If
                    _dtServiceStayFlowsheetDays.Rows.Add(NewRow)

                    ThisFlowsheetDay = ThisFlowsheetDay.AddDays(1)
                Loop
            Next
            ' The ID is recorded only after all stays are processed. If an exception occurs
            ' mid-loop, the old ID remains, so the next call clears and rebuilds the rows.
            _InfantIDforServiceStayFlowsheetDays = Infant.PatientID
        End If
    End Sub

    ''' <summary>
    ''' Writes one data point with the mean breast milk in mL per kg per day over the first 14
    ''' flowsheet days, counting the shifted birth date as day 1. LoadEnteralFeeds must run before
    ''' averaging because it fills BreastMilkML; it also loads the flowsheet days itself.
    ''' </summary>
    Private Sub AvgBreastMilkFirst14Days()
        Dim AvgMilk As Decimal = 0
        Call LoadServiceStayFlowsheetDays()
        Call LoadEnteralFeeds()

        Dim StayStartDate = Infant.BirthDateTime.Value.AddDays(DayFraction * -1).Date
        Dim PeriodStartDate = StayStartDate
        ' AddDays(13) makes an inclusive 14-day window: if day 1 is the 1st, the window ends on
        ' the 14th.
        Dim PeriodEndDate = PeriodStartDate.AddDays(13)

        ' Counts the day rows up to the window end. Fewer than 14 means some day of the window
        ' falls outside every stay or lies beyond today, and then nothing is written.
        Dim DaysCount = _dtServiceStayFlowsheetDays.Select("FlowsheetDate <= " & SQLDate(PeriodEndDate, True)).Count
        If DaysCount < 14 Then
            Return
        End If

        AvgMilk = Me.AvgBreastMilkPerDay(StayStartDate, PeriodEndDate)

        ' A result of -1 from AvgBreastMilkPerDay suppresses the data point. That happens when the
        ' window ends after today, or when a day with milk has no working weight.
        If AvgMilk <> -1 Then
            Call CreateSimpleDataPoint(_AltAbbreviation, AvgMilk.ToStrISODecimalPlaces(-1, "NrsIntakes", "Amount"), "string", Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Works like AvgBreastMilkFirst14Days, but over days 1 to 28: AddDays(27) gives the inclusive
    ''' end, and all 28 day rows must exist.
    ''' </summary>
    Private Sub AvgBreastMilkFirst28Days()
        Dim AvgMilk As Decimal = 0
        Call LoadServiceStayFlowsheetDays()
        Call LoadEnteralFeeds()

        Dim StayStartDate = Infant.BirthDateTime.Value.AddDays(DayFraction * -1).Date
        Dim PeriodStartDate = StayStartDate
        Dim PeriodEndDate = PeriodStartDate.AddDays(27)

        Dim DaysCount = _dtServiceStayFlowsheetDays.Select("FlowsheetDate <= " & SQLDate(PeriodEndDate, True)).Count
        If DaysCount < 28 Then
            Return
        End If

        AvgMilk = Me.AvgBreastMilkPerDay(StayStartDate, PeriodEndDate)

        If AvgMilk <> -1 Then
            Call CreateSimpleDataPoint(_AltAbbreviation, AvgMilk.ToStrISODecimalPlaces(-1, "NrsIntakes", "Amount"), "string", Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Produces a day-weighted mean across all stays. Each stay's per-day average is multiplied
    ''' back by that stay's length in days, the products are summed, and the sum is divided by the
    ''' total days. For example, a 10-day stay averaging 100 and a 5-day stay averaging 40 give
    ''' (1000 + 200) / 15 = 80 mL per kg per day.
    ''' </summary>
    Private Sub AvgBreastMilkNICUstay()
        Call LoadServiceStayFlowsheetDays()
        Call LoadEnteralFeeds()
        Dim DaysCount As Long = 0
        Dim AvgMilk As Decimal = 0
        Dim DaysMilk As Decimal = 0
        Dim PeriodDaysCount As Long = 0
        Dim PeriodDaysMilk As Decimal = 0
        Dim AvgMilk24hr As Decimal = 0

        Dim StayEndDateTime As Date
        Dim StayEndDate As Date
        Dim dt As DataTable = Nothing
        ' Requeries the stays rather than reading the flowsheet table, so each stay's own admit
        ' and discharge dates bound its average.
        Call CreateAndFillDt("" _
        & "Select AdmitDate + Admittime as AdmitDateTime, " _
        & " DischargeDate + DischargeTime as DischargeDateTime, " _
        & " convert(datetime, convert(varchar,(AdmitDate + AdmitTime) - " & DayFraction & ",1)) as AdjustedAdmitDate,  " _
            & " convert(datetime, convert(varchar,(DischargeDate + DischargeTime) - " & DayFraction & ",1)) as AdjustedDischargeDate " _
        & " from ListInfantHospitalStays " _
            & " where OrgID = " & SQLStr(CurrentUser.OrgID) _
            & " and PatientID = " & SQLInt(Infant.PatientID) _
            & " order by AdmitDateTime ", dt, Nothing)

        For Each rw As DataRow In dt.Rows
            ' An open stay ends at the current server time, shifted and cut to its date like the
            ' closed case.
            If IsDBNull(rw("DischargeDateTime")) Then
                StayEndDateTime = SQLServerDateTime()
                StayEndDate = StayEndDateTime.AddDays(DayFraction * -1).Date
            Else
                StayEndDateTime = DbDateTime(rw("DischargeDateTime"))
                StayEndDate = DbDateTime(rw("AdjustedDischargeDate")).Date
            End If

            ' The shifted flowsheet dates are passed here, not the raw times. One stay
            ' returning -1 (a window past today or a day with no working weight) abandons the
            ' whole export with no data point.
            AvgMilk24hr = AvgBreastMilkPerDay(DbDateTime(rw("AdjustedAdmitDate")).Date, StayEndDate)
            If AvgMilk24hr = -1 Then
                Return
            End If

            ' Inclusive day count of the stay: an admit on the 3rd and an end on the 7th give 4 +
            ' 1 = 5.
            PeriodDaysCount = DateDiff(DateInterval.Day, DbDateTime(rw("AdjustedAdmitDate")).Date, StayEndDate) + 1
            DaysCount += PeriodDaysCount

            PeriodDaysMilk = AvgMilk24hr * PeriodDaysCount
            DaysMilk += PeriodDaysMilk
        Next

        ' With no hospital stays, DaysCount stays 0 and no data point is written.
        If DaysCount = 0 Then
            Return
        End If
        AvgMilk = DaysMilk / DaysCount

        Call CreateSimpleDataPoint(_AltAbbreviation, AvgMilk.ToStrISODecimalPlaces(-1, "NrsIntakes", "Amount"), "string", Nothing)
    End Sub
    ''' <summary>
    ''' Returns the mean breast milk in mL per kg per day over the inclusive date range, or -1. Each
    ''' day row with nonzero BreastMilkML contributes its milk divided by that day's working weight,
    ''' which is treated as grams and divided by 1000. Days without milk add nothing but still count
    ''' in the divisor. Example over 3 days: 150 mL at 1500 g gives 100, the next day gives 0, and
    ''' 180 mL at 1500 g gives 120, so (100 + 0 + 120) / 3 ≈ 73.3.
    ''' </summary>
    Private Function AvgBreastMilkPerDay(StartDate As Date, EndDate As Date) As Decimal
        Dim DaysCount = DateDiff(DateInterval.Day, StartDate, EndDate) + 1

        Dim AvgMilk As Decimal
        Dim ThisDayWorkingWeight As Decimal = 0

        ' A range ending after today's server date returns -1 without reading any rows, since day
        ' rows for those dates are not built yet.
        If EndDate.Date > SQLServerDateTime.Date Then
            AvgMilk = -1
        Else
            Dim drs As DataRow() = _dtServiceStayFlowsheetDays.Select("FlowsheetDate >= " & SQLDate(StartDate, True) & "and FlowsheetDate <= " & SQLDate(EndDate, True))
            For Each dr As DataRow In drs
                If DbDec(dr("BreastMilkMl")) <> 0 Then ' have to have something charted else assumption is this is an error like a formula feeding not rev
                    ' Working weight is fetched again for each day rather than read from
                    ' WorkingWeightFlowsheetDay. A result of -1 aborts the whole average.
                    ThisDayWorkingWeight = WorkingWeightForFlowsheetDate(Infant.PatientID, DayFraction, DbDate(dr("FlowsheetDate")))
                    If ThisDayWorkingWeight <> -1 Then
                        AvgMilk += (DbDec(dr("BreastMilkMl")) / (ThisDayWorkingWeight / 1000))
                    Else
                        AvgMilk = -1
                        Return AvgMilk
                    End If
                End If
            Next
            ' Dividing by the full range length, not the number of milk days, spreads the total
            ' over every calendar day, including days with no row.
            AvgMilk = AvgMilk / DaysCount
        End If

        Return AvgMilk
    End Function

    ''' <summary>
    ''' Adds every unrevised intake for the infant into the matching flowsheet-day row as running
    ''' totals by volume, calories, fat, protein, route and formula class. When requested, it also
    ''' writes per-feeding detail rows through LoadBreastMilkFeeding and WriteFeed. Intakes are
    ''' placed by their timestamp shifted back by DayFraction, the same shift used for the day rows,
    ''' and an intake whose shifted date has no day row is ignored. The work runs once per
    ''' PatientID, tracked in _InfantIDforEnteralFeeds, which keeps totals from being added twice.
    ''' </summary>
    Public Sub LoadEnteralFeeds()
        ' This must come first, because the day rows it builds are what the totals below are added
        ' into, and a new infant gets fresh empty rows.
        Call LoadServiceStayFlowsheetDays()

        ' The detail tables get their schemas once and are cleared, not recreated, when the infant
        ' changes.
        If IsNothing(_dtBreastMilkFeedings) Then
            _dtBreastMilkFeedings = New DataTable

            _dtBreastMilkFeedings.Columns.Add("InfantID", GetType(Integer))
            _dtBreastMilkFeedings.Columns.Add("FlowsheetDay", GetType(Integer))
            _dtBreastMilkFeedings.Columns.Add("DateTime", GetType(Date))
            _dtBreastMilkFeedings.Columns.Add("BreastMilkType", GetType(String))
            _dtBreastMilkFeedings.Columns.Add("CaloriesPerOunce", GetType(Decimal))
            _dtBreastMilkFeedings.Columns.Add("FatGramsPerDeciliter", GetType(Decimal))
            _dtBreastMilkFeedings.Columns.Add("ProteinGramsPerDeciliter", GetType(Decimal))
            _dtBreastMilkFeedings.Columns.Add("Route", GetType(String))
            _dtBreastMilkFeedings.Columns.Add("Amount", GetType(Decimal))
        End If

        If IsNothing(_dtFeeds) Then
            _dtFeeds = New DataTable

            _dtFeeds.Columns.Add("InfantID", GetType(Integer))
            _dtFeeds.Columns.Add("FlowsheetDay", GetType(Integer))
            _dtFeeds.Columns.Add("FeedsType", GetType(String))
            _dtFeeds.Columns.Add("FeedsAmt", GetType(Decimal))
            _dtFeeds.Columns.Add("FeedsAmKg", GetType(Decimal))
            _dtFeeds.Columns.Add("WorkingWeight", GetType(Decimal))
        End If


        Dim rw As DataRow

        If Infant.PatientID <> _InfantIDforEnteralFeeds Then

            _dtBreastMilkFeedings.Clear()
            _dtFeeds.Clear()
            ' _dtNrsIntakes holds the raw intake rows only during this block. It is dropped before
            ' the query and again after PONGFirstFeedingDOL and NPOEpisodes have run.
            _dtNrsIntakes = Nothing

            ' The left join sets SameAsNPODietID only for diets listed under the SAMEASNPO
            ' classifier of the Formulas code type; other rows get DBNull there. Revised = 0
            ' leaves out revised entries, and rows come back in charting-time order.
            Dim SQL As String =
                "Select datadate + datatime as DataDateTime, " _
                & " convert(datetime, convert(varchar,(DataDate + DataTime) - " & DayFraction & ",1)) as FlowsheetEntryDate,  " _
                & " DietID, FormulaName, Amount, BreastMinutes, Type, Description, CodeValue as SameAsNPODietID, " _
                & " CaloriesPerOunce, ProteinGramsPerDeciliter, FatGramsPerDeciliter " _
                & " from ListIntakes " _
                & " Left Join " _
                        & " (select * from CodeClassifications where CodeType = 'Formulas' and" _
                        & "    CodeClassifierID = 'SAMEASNPO') as NPOFormulas " _
                        & " on DietID = NPOFormulas.CodeValue" _
                & " where OrgID = " & SQLStr(CurrentUser.OrgID) & " and PatientID =" & Infant.PatientID _
                & " and Revised = 0 " _
                & " Order by DataDate + DataTime"

            CreateAndFillDt(SQL, _dtNrsIntakes, Nothing)
            Dim FlowsheetDateMatch As String
            Dim drs As DataRow()
            Dim drssvc As DataRow = Nothing

            For Each rw In _dtNrsIntakes.Rows
                ' Matching is on the shifted entry date, so with a positive DayFraction an intake
                ' charted shortly after midnight belongs to the previous flowsheet day.
                FlowsheetDateMatch = "FlowsheetDate = " & SQLDate(DbDate(rw("FlowsheetEntryDate")), True)

                drs = _dtServiceStayFlowsheetDays.Select(FlowsheetDateMatch)
                ' Only the first matching day row receives the totals.
                If drs.Count <> 0 Then
                    drssvc = drs(0)

                    ' Breast milk is any diet classified FNBRMLK, and everything else counts as
                    ' non-breast-milk volume. The calorie, fat, protein, fortifier, minute and
                    ' route totals further down take every intake regardless of class.
                    If IsClassified(DbStr(rw("DietID")), "Formulas", "FNBRMLK") Then
                        drssvc("BreastMilkML") = DbDec(drssvc("BreastMilkML")) + DbDec(rw("Amount"))
                        ' Calories use 30 mL per ounce: 60 mL at 24 cal/oz gives 60 / 30 × 24 = 48
                        ' calories.
                        drssvc("BreastMilkCals24hr") = DbDec(drssvc("BreastMilkCals24hr")) + ((DbDec(rw("Amount")) / 30) * DbDec(rw("CaloriesPerOunce")))
                        ' Detail rows are written only when requested and only for positive
                        ' amounts, whereas the totals also take zero and negative amounts.
                        If _BreastMilkFeedingRequested AndAlso
                            DbDec(rw("Amount")) > 0 Then

                            LoadBreastMilkFeeding(rw, DbDate(drssvc("FlowsheetDate")), DbInt(drssvc("FlowsheetDay")))
                        End If
                    Else
                        drssvc("NonBreastMilkML") = DbDec(drssvc("NonBreastMilkML")) + DbDec(rw("Amount"))
                    End If

                    ' Feed detail rows need at least one of the three feed fields requested and a
                    ' nonzero amount. The day's working weight is passed along, read through DbDec
                    ' from a column that may be empty.
                    If (_FeedsAmtRequested Or _FeedsAmKgRequested Or _FeedsTypeRequested) AndAlso
                        DbDec(rw("Amount")) <> 0 Then

                        WriteFeed(rw, DbDate(drssvc("FlowsheetDate")), DbInt(drssvc("FlowsheetDay")), DbDec(drssvc("WorkingWeightFlowsheetDay")))
                    End If
                    drssvc("CaloriesEnteral24hr") = DbDec(drssvc("CaloriesEnteral24hr")) + ((DbDec(rw("Amount")) / 30) * DbDec(rw("CaloriesPerOunce")))

                    ' Per-deciliter values are divided by 100 to get grams per mL: 60 mL at 3.5
                    ' g/dL adds 2.1 g.
                    drssvc("EnteralFatGrams") = DbDec(drssvc("EnteralFatGrams")) + (DbDec(rw("Amount")) * (DbDec(rw("FatGramsPerDeciliter")) / 100))
                    drssvc("EnteralProteinGrams") = DbDec(drssvc("EnteralProteinGrams")) + (DbDec(rw("Amount")) * (DbDec(rw("ProteinGramsPerDeciliter")) / 100))

                    If IsClassified(DbStr(rw("DietID")), "Formulas", "FNFORTBM") Then
                        drssvc("BreastMilkFortifierML") = DbDec(drssvc("BreastMilkFortifierML")) + DbDec(rw("Amount"))
                    End If

                    ' A non-null SameAsNPODietID comes from the left join above and marks the diet
                    ' as classified SAMEASNPO.
                    If Not IsDBNull(rw("SameAsNPODietID")) Then
                        drssvc("SameAsNPOml") = DbDec(drssvc("SameAsNPOml")) + DbDec(rw("Amount"))
                    End If

                    drssvc("BreastMinutes") = DbDec(drssvc("BreastMinutes")) + DbDec(rw("BreastMinutes"))

                    ' Type is compared case-insensitively with po, and any other value, blank
                    ' included, is counted as NG volume.
                    If LCase(DbStr(rw("Type"))) = "po" Then
                        drssvc("POml") = DbDec(drssvc("POml")) + DbDec(rw("Amount"))
                    Else
                        drssvc("NGml") = DbDec(drssvc("NGml")) + DbDec(rw("Amount"))
                    End If
                End If
            Next

            ' These run after every intake has been added to the day rows and while _dtNrsIntakes
            ' is still loaded. NPOEpisodes runs only when its data is requested.
            Call PONGFirstFeedingDOL()
            If _NPOEpisodesRequested Then
                Call NPOEpisodes()
            End If

            ' Because the ID is recorded last, the guard above skips this block only for an infant
            ' whose intakes were fully processed.
            _InfantIDforEnteralFeeds = Infant.PatientID
            _dtNrsIntakes = Nothing
        End If
    End Sub

End Class
End Namespace
