' Builds the extract output for one infant by walking the configured data-point rows and
' dispatching on each row's code. Scalar values such as birth measures, names and mother details
' go straight to CreateSimpleDataPoint, each labelled with the row's alternate abbreviation.
' Per-day measures first run a loader and then add columns to one of three shared write tables:
' fluid nutrition, flowsheet day status or daily status. After all rows are handled, each write
' table that gained columns, plus the NPO episode table when requested, is emitted row by row
' inside matching XML start and end calls.
Imports C1.Win.C1TrueDBGrid

Namespace NNM
Partial Public Class frmDataExtract
    Inherits frmNNMCfgBase

    ''' <summary>
    ''' Handles the infant currently held in Infant; the admission fields and reset must come first
    ''' because later cases read them. Any code with no matching Case, since there is no Case Else,
    ''' produces no output and raises no error.
    ''' </summary>
    Private Sub CreateSelectedDataPoints()
        ' Reused by the birth-measure cases for their formatted value, so each of those cases
        ' overwrites it before use rather than relying on an earlier case.
        Dim strInfantValue As String = ""
        ' Kept in a field so that later cases, such as the twelve-hour PaFi window below, measure
        ' from the first admission and not from a later readmission.
        _FirstAdmitDateTime = DbDateTime(Infant.FirstAdmission.AdmitDateTime)
        _FirstAdmitID = DbInt(Infant.FirstAdmission.AdmitID)
        ' Clears state left over from the previous infant before this infant's flags are set and
        ' the rows are read.
        ResetForNewInfant()
        SetDataPointFlags()

        For Each r As DataRow In _dtDataExtractDataPoints.Rows
            ' The flag is checked once per row, so a cancel stops before the next data point but
            ' lets the current one finish; the emitting steps after the loop still run with
            ' whatever was gathered.
            If _ExtractWasCancelled Then Exit For
            ' Stored in a field and passed as the output label, so the same code can appear under
            ' a different name in each extract definition.
            _AltAbbreviation = DbStr(r("AltAbbreviation"))

            Select Case DbStr(r("DataPointCodeID"))
                Case "Apgar1Min"
                    CreateSimpleDataPoint(_AltAbbreviation, DbStr(Infant.ApgarScore1Min), "string", Nothing)
                Case "Apgar10Min"
                    CreateSimpleDataPoint(_AltAbbreviation, DbStr(Infant.ApgarScore10Min), "string", Nothing)
                Case "Apgar5Min"
                    CreateSimpleDataPoint(_AltAbbreviation, DbStr(Infant.ApgarScore5Min), "string", Nothing)
                Case "AvgBreastMilkFirst14Days"
                    ' The breast-milk averages and the day-count methods below take no arguments
                    ' and create their own output from shared state.
                    AvgBreastMilkFirst14Days()
                Case "AvgBreastMilkFirst28Days"
                    AvgBreastMilkFirst28Days()
                Case "AvgBreastMilkNICUstay"
                    AvgBreastMilkNICUstay()
                Case "BirthDeliveryMethod"
                    CreateSimpleDataPoint(_AltAbbreviation, Infant.UltimateDeliveryMethod, "string", Nothing)
                Case "BloodStoolDays"
                    BloodStoolDays()
                Case "BloodStoolDaysDiscrete"
                    BloodStoolDaysDiscrete()
                Case "BreastMilkCals24hr"
                    ' Table-based measures follow one pattern: a loader fills the source data,
                    ' then the Build call adds this code's column to the fluid nutrition write
                    ' table, which is written out only after the loop.
                    LoadEnteralFeeds()
                    BuildFluidNutritionWriteColumns(DbStr(r("DataPointCodeID")))
                Case "BreastMilkExclusiveUseDays"
                    BreastMilkExclusiveUseDays()
                Case "BreastMilkFeeding"
                    LoadEnteralFeeds()
                    BuildFluidNutritionWriteColumns(DbStr(r("DataPointCodeID")))
                Case "BreastMilkFortifierFirstUsed"
                    BreastMilkFortifierFirstUsed()
                Case "BreastMilkPercentOfTotal"
                    ' The Round2 loaders serve the per-kilogram and percentage measures, while the
                    ' plain LoadEnteralFeeds serves the raw amount, type and calorie codes.
                    LoadEnteralFeedsRound2()
                    BuildFluidNutritionWriteColumns(DbStr(r("DataPointCodeID")))
                Case "CaloriesEnteralPerKg24hr"
                    LoadEnteralFeedsRound2()
                    BuildFluidNutritionWriteColumns(DbStr(r("DataPointCodeID")))
                Case "CaloriesParenteralPerKg24hr"
                    LoadIVsRound2()
                    BuildFluidNutritionWriteColumns(DbStr(r("DataPointCodeID")))
                Case "CaloriesTotal24hr"
                    LoadIVsRound2()
                    BuildFluidNutritionWriteColumns(DbStr(r("DataPointCodeID")))
                Case "CaloriesTotalPerKg24hr"
                    LoadIVsRound2()
                    BuildFluidNutritionWriteColumns(DbStr(r("DataPointCodeID")))
                Case "CaloriesTPNPerKg24hr"
                    LoadIVsRound2()
                    BuildFluidNutritionWriteColumns(DbStr(r("DataPointCodeID")))
                Case "CPAPO2days"
                    CPAPO2days()
                Case "CVLdays"
                    CVLdays()
                Case "DateOfBirth"
                    CreateSimpleDataPoint(_AltAbbreviation, DbDate(Infant.BirthDate).ToStrISODateFmt(), "string", Nothing)
                Case "Diag"
                    ' Rule-driven cases (Diag, DiagOnsetDOL, Med, MomMed, MomRisk, Proc) get the
                    ' row's RuleSQL, so one code can yield different results per configured row.
                    Diag(DbStr(r("RuleSQL")))
                Case "DiagOnsetDOL"
                    DiagOnsetDOL(DbStr(r("RuleSQL")))
                Case "DischargeDispo"
                    DischargeDispo()
                Case "FatTotal24hr"
                    LoadIVsRound2()
                    BuildFluidNutritionWriteColumns(DbStr(r("DataPointCodeID")))
                Case "FatTotalPerKg24hr"
                    LoadIVsRound2()
                    BuildFluidNutritionWriteColumns(DbStr(r("DataPointCodeID")))
                Case "FeedsAmKg"
                    LoadEnteralFeedsRound2()
                    BuildFluidNutritionWriteColumns(DbStr(r("DataPointCodeID")))
                Case "FeedsAmt"
                    LoadEnteralFeeds()
                    BuildFluidNutritionWriteColumns(DbStr(r("DataPointCodeID")))
                Case "FeedsType"
                    LoadEnteralFeeds()
                    BuildFluidNutritionWriteColumns(DbStr(r("DataPointCodeID")))
                Case "Firstname"
                    CreateSimpleDataPoint(_AltAbbreviation, Infant.FirstName, "string", Nothing)
                Case "FeedingsFullDay"
                    FeedingsFullDay()
                Case "FluidEnteral24hr"
                    LoadEnteralFeedsRound2()
                    BuildFluidNutritionWriteColumns(DbStr(r("DataPointCodeID")))
                Case "FluidEnteralPerKg24hr"
                    LoadEnteralFeedsRound2()
                    BuildFluidNutritionWriteColumns(DbStr(r("DataPointCodeID")))
                Case "FluidParenteral24hr"
                    LoadIVsRound2()
                    BuildFluidNutritionWriteColumns(DbStr(r("DataPointCodeID")))
                Case "FluidParenteralPerKg24hr"
                    LoadIVsRound2()
                    BuildFluidNutritionWriteColumns(DbStr(r("DataPointCodeID")))
                Case "Gender"
                    CreateSimpleDataPoint(_AltAbbreviation, Infant.GenderName, "string", Nothing)
                Case "GestAgeBirth"
                    CreateSimpleDataPoint(_AltAbbreviation, Infant.GestationalAgeWeeksDays, "string", Nothing)
                Case "GVpast7day"
                    ' Flowsheet days are loaded before the growth velocities in this case and in
                    ' the vitals, outputs and PO/NG cases below, so the second loader always runs
                    ' after them.
                    LoadServiceStayFlowsheetDays()
                    LoadGrowthVelocities()
                    BuildDailyStatusWriteColumns(DbStr(r("DataPointCodeID")))
                Case "GVsinceRegainBirthWeight"
                    LoadServiceStayFlowsheetDays()
                    LoadGrowthVelocities()
                    BuildDailyStatusWriteColumns(DbStr(r("DataPointCodeID")))
                Case "HeadCircBirth"
                    ' A missing head circumference yields no data point at all rather than an
                    ' empty value.
                    If Infant.HeadCirc Is Nothing Then
                        Exit Select
                    End If
                    strInfantValue = CType(Infant.HeadCirc, Double).ToStrISODecimalPlaces(-1, "InfantLiveBirths", "HeadCirc")
                    CreateSimpleDataPoint(_AltAbbreviation, strInfantValue, "string", Nothing)
                Case "HeadCircCurrent"
                    LoadAssess2()
                    BuildDailyStatusWriteColumns(DbStr(r("DataPointCodeID")))
                Case "HeadCircPercentileBirth"
                    ' Skips when DbDec gives 0. A "-1" result from GrowthPercentile is also
                    ' treated as no percentile and is skipped.
                    If DbDec(Infant.HeadCirc) = 0 Then
                        Exit Select
                    End If
                    Dim strGrowthPercentile As String = ""
                    strGrowthPercentile = NNMMisc.GrowthPercentile(Infant, DbDec(Infant.HeadCirc), DbDate(Infant.BirthDate), modGrowthChart.GrowthChartEnum.HeadCirc)
                    If strGrowthPercentile = "-1" Then
                        Exit Select
                    End If
                    CreateSimpleDataPoint(_AltAbbreviation, strGrowthPercentile, "string", Nothing)
                Case "HeadCircPercentileCurrent"
                    LoadAssess2()
                    BuildDailyStatusWriteColumns(DbStr(r("DataPointCodeID")))
                Case "HoodO2Days"
                    HoodO2Days()
                Case "IsoletteDays"
                    IsoletteDays()
                Case "IVFAm"
                    LoadIVsRound2()
                    BuildFluidNutritionWriteColumns(DbStr(r("DataPointCodeID")))
                Case "IVFAmKg"
                    LoadIVsRound2()
                    BuildFluidNutritionWriteColumns(DbStr(r("DataPointCodeID")))
                Case "IVHGrade"
                    LoadDiagnoses()
                    ' Both IVH and ROP use LoadDiagnoses, which sets _IVHhighestGrade and
                    ' _ROPhighestStage. A value of -1 is the "not coded" case.
                    If _IVHhighestGrade = -1 Then Exit Select   'handles IVH not coded but a data point was just requested
                    CreateSimpleDataPoint(_AltAbbreviation, _IVHhighestGrade.ToString(), "string", Nothing)
                Case "LastName"
                    CreateSimpleDataPoint(_AltAbbreviation, Infant.LastName, "string", Nothing)
                Case "LengthBirth"
                    If Infant.Length Is Nothing Then
                        Exit Select
                    End If
                    strInfantValue = CType(Infant.Length, Double).ToStrISODecimalPlaces(-1, "InfantLiveBirths", "Length")
                    CreateSimpleDataPoint(_AltAbbreviation, strInfantValue, "string", Nothing)
                Case "LengthCurrent"
                    LoadAssess2()
                    BuildDailyStatusWriteColumns(DbStr(r("DataPointCodeID")))
                Case "LengthPercentileBirth"
                    If DbDec(Infant.Length) = 0 Then
                        Exit Select
                    End If
                    Dim strGrowthPercentile As String = ""
                    strGrowthPercentile = NNMMisc.GrowthPercentile(Infant, DbDec(Infant.Length), DbDate(Infant.BirthDate), modGrowthChart.GrowthChartEnum.Length)
                    If strGrowthPercentile = "-1" Then
                        Exit Select
                    End If
                    CreateSimpleDataPoint(_AltAbbreviation, strGrowthPercentile, "string", Nothing)
                Case "LengthPercentileCurrent"
                    LoadAssess2()
                    BuildDailyStatusWriteColumns(DbStr(r("DataPointCodeID")))
                Case "LineInPlace"
                    LineInPlace()
                    ' This is the only code that feeds the flowsheet day status table; LineInPlace
                    ' fills the source data first.
                    BuildFlowsheetDayStatusWriteColumns(DbStr(r("DataPointCodeID")))
                Case "LowestMeanBP"
                    LoadServiceStayFlowsheetDays()
                    LoadVitals1()
                    ' A lowest mean BP of 0 is treated as no reading, so nothing is written;
                    ' LowestTemp uses the same 0 rule.
                    If _LowestMeanBP = 0 Then
                        Exit Select
                    End If
                    CreateSimpleDataPoint(_AltAbbreviation, _LowestMeanBP.ToStrISODecimalPlaces(-1, "NrsVitals1", "CuffMean"), "string", Nothing)
                Case "LowestPaFiRatio"
                    Dim startDateTime As Date = _FirstAdmitDateTime
                    ' The window runs twelve hours from the first admission. For an admission at
                    ' 08:00, readings from 08:00 to 20:00 are passed to LowestPaFiRatioCalc.
                    Dim stopDateTime As Date = DateAdd(Microsoft.VisualBasic.DateInterval.Hour, 12, _FirstAdmitDateTime)
                    Dim decValue As Decimal = NNMMisc.LowestPaFiRatioCalc(Infant.PatientID, startDateTime, stopDateTime)
                    ' -1 from the calculation means no ratio was found in the window. Unlike the
                    ' other formatted values, the result is rounded to 2 places with no table or
                    ' column given.
                    If decValue = -1 Then
                        Exit Select
                    End If
                    CreateSimpleDataPoint(_AltAbbreviation, decValue.ToStrISODecimalPlaces(2, Nothing, Nothing), "string", Nothing)
                Case "LowestPH"
                    LowestPh()
                Case "LowestTemp"
                    LoadServiceStayFlowsheetDays()
                    LoadVitals1()
                    If _LowestTemp = 0 Then
                        Exit Select
                    End If
                    CreateSimpleDataPoint(_AltAbbreviation, _LowestTemp.ToStrISODecimalPlaces(-1, "NrsVitals1", "TempPTAxillary"), "string", Nothing)
                Case "Med"
                    Med(DbStr(r("RuleSQL")))
                Case "MiddleName"
                    CreateSimpleDataPoint(_AltAbbreviation, Infant.MiddleName, "string", Nothing)
                Case "MomAge"
                    CreateSimpleDataPoint(_AltAbbreviation, DbStr(Infant.Pregnancy.MotherAge), "string", Nothing)
                Case "MomGravida"
                    CreateSimpleDataPoint(_AltAbbreviation, DbStr(Infant.Pregnancy.Pregnancies), "string", Nothing)
                Case "MomMaritalStat"
                    CreateSimpleDataPoint(_AltAbbreviation, Infant.Pregnancy.MotherMaritalStatus, "string", Nothing)
                Case "MomMed"
                    MomMed(DbStr(r("RuleSQL")))
                Case "MomParity"
                    ' Joins the four pregnancy counts into one labelled string. Counts of 1, 0, 0
                    ' and 1 give "F: 1 - P: 0 - A: 0 - L: 1".
                    Dim strValue As String = "F: " & DbStr(Infant.Pregnancy.FullTerms) & " - "
                    strValue &= "P: " & DbStr(Infant.Pregnancy.Prematures) & " - "
                    strValue &= "A: " & DbStr(Infant.Pregnancy.Abortions) & " - "
                    strValue &= "L: " & DbStr(Infant.Pregnancy.LivingChildren)
                    CreateSimpleDataPoint(_AltAbbreviation, strValue, "string", Nothing)
                Case "MomRisk"
                    MomRisk(DbStr(r("RuleSQL")))
                Case "MRN"
                    CreateSimpleDataPoint(_AltAbbreviation, Infant.MedicalRecordNumber, "string", Nothing)
                Case "NasalCanulaO2Days"
                    NasalCanulaO2Days()
                Case "NICUdays"
                    NICUDays()
                Case "NPOdays"
                    NPOdays()
                Case "NPOepisodes"
                    ' No data point is created here. The episodes are written after the loop, and
                    ' only if _NPOEpisodesRequested is set.
                    LoadEnteralFeeds()  'this loads _dtNPOEpisodes
                Case "O2days"
                    O2Days()
                Case "PCVCdays"
                    PCVCdays()
                Case "POFeedingsDayFull"
                    POFeedingsDayFull()
                Case "POFeedingsDayHalf"
                    POFeedingsDayHalf()
                Case "PONGFirstFeedingDOL"
                    LoadServiceStayFlowsheetDays()
                    LoadEnteralFeeds()
                    ' Any day of life of 0 or below is treated as no first PO/NG feeding, so
                    ' nothing is written.
                    If _PONGFirstFeedingDOL <= 0 Then
                        Exit Select
                    End If
                    CreateSimpleDataPoint(_AltAbbreviation, _PONGFirstFeedingDOL.ToString(), "string", Nothing)
                Case "PostMenstrAgeCurrent"
                    LoadDOLandWeightDays()
                    BuildDailyStatusWriteColumns(DbStr(r("DataPointCodeID")))
                Case "Proc"
                    Proc(DbStr(r("RuleSQL")))
                Case "ProteinTotalPerKg24hr"
                    LoadIVsRound2()
                    BuildFluidNutritionWriteColumns(DbStr(r("DataPointCodeID")))
                Case "Race"
                    CreateSimpleDataPoint(_AltAbbreviation, Infant.RaceNameList, "string", Nothing)
                Case "RegainBirthWtDay"
                    ' Both regain-birth-weight codes call the same loader with DayFraction and
                    ' then read separate result fields. A result of 0 or below skips the data
                    ' point.
                    LoadWeightsAndAges(Infant.PatientID, DayFraction)
                    If _RegainBirthWtDay <= 0 Then
                        Exit Select
                    End If
                    CreateSimpleDataPoint(_AltAbbreviation, _RegainBirthWtDay.ToString(), "string", Nothing)
                Case "RegainBirthWtDayWeight"
                    LoadWeightsAndAges(Infant.PatientID, DayFraction)
                    If _RegainBirthWtDayWeight <= 0 Then
                        Exit Select
                    End If
                    CreateSimpleDataPoint(_AltAbbreviation, _RegainBirthWtDayWeight.ToStrISODecimalPlaces(-1, "Vitals", "Weight"), "String", Nothing)
                Case "ROPStage"
                    LoadDiagnoses()
                    If _ROPhighestStage = -1 Then Exit Select 'handles ROP not coded but a data point was just requested
                    CreateSimpleDataPoint(_AltAbbreviation, _ROPhighestStage.ToString(), "string", Nothing)
                Case "SingleMutli"
                    ' Only a missing birth count skips output. A count of 2 or more gives
                    ' "Multiple", and any other value, including 0, gives "Singleton".
                    If Infant.OutOfTotalBirths Is Nothing Then
                        Exit Select
                    End If
                    If DbInt(Infant.OutOfTotalBirths) > 1 Then
                        CreateSimpleDataPoint(_AltAbbreviation, "Multiple", "String", Nothing)
                    Else
                        CreateSimpleDataPoint(_AltAbbreviation, "Singleton", "String", Nothing)
                    End If
                Case "SleepApneaDays"
                    SleepApneaDays()
                Case "TPNandIL24hr"
                    LoadIVsRound2()
                    BuildFluidNutritionWriteColumns(DbStr(r("DataPointCodeID")))
                Case "TPNandILPerKg24hr"
                    LoadIVsRound2()
                    BuildFluidNutritionWriteColumns(DbStr(r("DataPointCodeID")))
                Case "TPNdays"
                    TPNDays()
                Case "UACdays"
                    UACdays()
                Case "UrineOverFirst12hrsPostAdmit"
                    LoadServiceStayFlowsheetDays()
                    LoadOutputs()
                    ' -1 marks no urine total for the first twelve hours. Any other value,
                    ' including 0, is written.
                    If _UrineOverFirst12hrsPostAdmit = -1 Then
                        Exit Select
                    End If

                    CreateSimpleDataPoint(_AltAbbreviation, _UrineOverFirst12hrsPostAdmit.ToStrISODecimalPlaces(-1, "NrsOutputs", "UrineCC"), "String", Nothing)
                Case "UVCdays"
                    UVCdays()
                Case "VentO2days"
                    VentO2days()
                Case "WeightBirth"
                    ' A missing birth weight yields no data point, matching the head circumference
                    ' and length cases.
                    If Infant.BirthWeight Is Nothing Then Exit Select
                    strInfantValue = CType(Infant.BirthWeight, Double).ToStrISODecimalPlaces(-1, "InfantLiveBirths", "BirthWeight")
                    CreateSimpleDataPoint(_AltAbbreviation, strInfantValue, "String", Nothing)
                Case "WeightCurrent"
                    LoadDOLandWeightDays()
                    BuildDailyStatusWriteColumns(DbStr(r("DataPointCodeID")))
                Case "WeightPercentileBirth"
                    Dim strGrowthPercentile As String = ""
                    ' Unlike the head and length percentiles, weight is passed through DbInt and
                    ' only the "-1" result is checked before writing.
                    strGrowthPercentile = NNMMisc.GrowthPercentile(Infant, DbInt(Infant.BirthWeight), DbDate(Infant.BirthDate), modGrowthChart.GrowthChartEnum.Weight)
                    If strGrowthPercentile = "-1" Then
                        Exit Select
                    End If
                    CreateSimpleDataPoint(_AltAbbreviation, strGrowthPercentile, "String", Nothing)
                Case "WeightPercentileCurrent"
                    LoadDOLandWeightDays()
                    BuildDailyStatusWriteColumns(DbStr(r("DataPointCodeID")))
                Case "WorkingWeightFlowsheetDay"
                    LoadServiceStayFlowsheetDays()
                    ' Only loads flowsheet days before adding this code's fluid nutrition column.
                    BuildFluidNutritionWriteColumns(DbStr(r("DataPointCodeID")))
            End Select
        Next r
        ' The write table gets output only when it has more than two columns, so a table with just
        ' two columns (no data point added) emits nothing. WriteFluidNutritionDataPoints runs
        ' before the XML loop, then each row is wrapped in its own start and end elements.
        If _dtFluidNutritionWrite.Columns.Count > 2 Then
            WriteFluidNutritionDataPoints()
            For Each r As DataRow In _dtFluidNutritionWrite.Rows
                XMLStartFluidNutrition()
                XMLWriteFluidNutrition(r)
                XMLEndFluidNutrition()
            Next r
        End If

        ' NPO episodes are gated by a flag rather than a column count, because their case only
        ' loads data and adds no write columns.
        If _NPOEpisodesRequested Then
            For Each r As DataRow In _dtNPOEpisodes.Rows
                XMLStartNPOEpisode()
                XMLWriteNPOEpisode(r)
                XMLEndNPOEpisode()
            Next
        End If

        ' Same rule as fluid nutrition: more than two columns means at least one data point fed
        ' this table, and it is written before each row gets its XML.
        If _dtFlowsheetDayStatusWrite.Columns.Count > 2 Then
            WriteFlowsheetDayStatusDataPoints()
            For Each r As DataRow In _dtFlowsheetDayStatusWrite.Rows
                XMLStartFlowsheetDayStatus()
                XMLWriteFlowsheetDayStatus(r)
                XMLEndFlowsheetDayStatus()
            Next r
        End If

        ' Daily status is emitted last, after fluid nutrition, NPO episodes and flowsheet day
        ' status, so that order fixes the element order in the output for each infant.
        If _dtDailyStatusWrite.Columns.Count > 2 Then
            WriteDailyStatusDataPoints()
            For Each r As DataRow In _dtDailyStatusWrite.Rows
                XMLStartDailyStatus()
                XMLWriteDailyStatus(r)
                XMLEndDailyStatus()
            Next r
        End If

    End Sub
End Class
End Namespace
