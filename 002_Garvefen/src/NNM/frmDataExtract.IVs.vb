' Builds per-day nutrition and line-use figures for an infant's service-stay flowsheet days from
' IV records, then derives per-kilogram rates and a count of exclusively breast-fed days. LoadIVs
' reads the infant's unrevised IV entries and maps each one to a row of
' _dtServiceStayFlowsheetDays by its shifted entry date. It then adds millilitres, calories, fat
' and protein into that row through one Process routine per IV kind. The round-2 routines work
' over the same day rows after calling LoadIVs and the enteral round 2, and compute totals and
' per-kg values from the accumulated columns. Each load step is skipped when its stored patient ID
' already matches Infant.PatientID, so repeat calls for the same infant do no work.
Imports Garvefen.Flowsheet.NrsIVs

Namespace NNM
Partial Public Class frmDataExtract
    Inherits Garvefen.NNM.frmNNMCfgBase

    Private Sub LoadEnteralFeedsRound2()
        ' Runs once per infant: the ID is stored at the end, so later calls for the same patient
        ' reuse the recomputed rows.
        If Infant.PatientID <> _InfantIDforEnteralFeedsRound2 Then
            LoadEnteralFeeds()  'Be sure we are loaded with the infant current flowsheet days 

            For Each dr As DataRow In _dtServiceStayFlowsheetDays.Rows
                'Now calculate the percent of breast milk compared to the total enteral feedings
                If DbDec(dr("BreastMilkML")) + DbDec(dr("NonBreastMilkML")) > 0 Then
                    ' Set only when the total is above zero, which also keeps the division safe
                    ' from zero; otherwise the column keeps whatever it held. Example: 60 mL
                    ' breast milk and 20 mL other gives 60 / 80 * 100 = 75.
                    dr("BreastMilkPercentOfTotal") = Math.Round((DbDec(dr("BreastMilkML")) / (DbDec(dr("BreastMilkML")) + DbDec(dr("NonBreastMilkML")))) * 100, 0)
                End If

                dr("FluidEnteral24hr") = DbDec(dr("BreastMilkML")) + DbDec(dr("NonBreastMilkML"))
                ' Rounded by converting to the string ToStrISODecimalPlaces formats for the
                ' NrsIntakes Amount column and back to Decimal, so the stored value carries that
                ' column's precision.
                dr("FluidEnteral24hr") = CDec(ToStrISODecimalPlaces(DbDec(dr("FluidEnteral24hr")), -1, "NrsIntakes", "Amount"))

                'Note must completely recalc as this is second round 
                If DbDec(dr("WorkingWeightFlowsheetDay")) > 0 Then
                    If DbDec(dr("CaloriesEnteral24hr")) > 0 Then
                        ' Working weight is divided by 1000 to give kilograms: 120 kcal at 1500 g
                        ' gives 120 / 1.5 = 80.0 kcal/kg. The column is left untouched when there
                        ' are no enteral calories.
                        dr("CaloriesEnteralPerKg24hr") = Math.Round((DbDec(dr("CaloriesEnteral24hr")) / (DbDec(dr("WorkingWeightFlowsheetDay")) / 1000)), 1)
                    End If
                    ' Computed even when fluid is zero, giving 0 for any day with a positive
                    ' weight; days without a weight keep their previous value.
                    dr("FluidEnteralPerKg24hr") = DbDec(dr("FluidEnteral24hr")) / (DbDec(dr("WorkingWeightFlowsheetDay")) / 1000)
                    dr("FluidEnteralPerKg24hr") = CDec(ToStrISODecimalPlaces(DbDec(dr("FluidEnteralPerKg24hr")), -1, "NrsIntakes", "Amount"))
                End If
            Next dr

            ' Called only after every day row has been recomputed, so it sees the final round-2
            ' values.
            WriteFeedsWeightCalc()

            _InfantIDforEnteralFeedsRound2 = Infant.PatientID
        End If
    End Sub

    'This function counts the infant's flowsheet days fed only breast milk, with no non-breast-milk enteral feeds and no IV calories.
    Private Sub BreastMilkExclusiveUseDays()
        Dim BreastMilkExclusiveCount As Integer

        ' Days are loaded first so the enteral and IV loads have rows to add into; the IV figures
        ' come from LoadIVs rather than its round 2, because only the raw calorie columns are
        ' checked below.
        LoadServiceStayFlowsheetDays() 'Make sure dt has date
        LoadEnteralFeeds()
        LoadIVs()

        'Loop through Infant records and count if exclusively breast milk    
        BreastMilkExclusiveCount = 0
        For Each dr As DataRow In _dtServiceStayFlowsheetDays.Rows
            With dr

                ' A day qualifies by breast milk volume or by breastfeeding minutes alone. It must
                ' also have no non-breast-milk volume and a zero sum of TPN, other IV and lipid
                ' calories; for example, 40 mL breast milk alongside 2 kcal of IV dextrose is not
                ' counted.
                If DbDec(dr("BreastMilkML")) > 0 Or (DbDec(dr("BreastMinutes")) > 0) Then   'Must have a breast milk feeding
                    If DbDec(dr("NonBreastMilkML")) = 0 Then    'No non-milk enteral feed
                        If (DbDec(dr("CaloriesTPN24hr")) + DbDec(dr("OtherIVCalories")) + DbDec(dr("IVLipidCalories"))) = 0 Then  'No IVs containing calories
                            BreastMilkExclusiveCount += 1
                        End If
                    End If
                End If
            End With
        Next dr

        'Then create data point
        CreateSimpleDataPoint(_AltAbbreviation, BreastMilkExclusiveCount.ToString, "string", Nothing)
    End Sub

    Public Sub LoadIVs()
        Dim dtIVEntries As DataTable
        Dim FlowsheetEntryDate As String
        Dim drFlowsheetDay As DataRow
        Dim drServiceStayFlowsheetDays() As DataRow

        ' Days are loaded before the cache check so the table exists even when IV processing is
        ' skipped.
        LoadServiceStayFlowsheetDays() 'Make sure dt has date

        ' Cached per infant through _InfantIDforIVs; the Process routines add into the day rows
        ' rather than overwrite them.
        If Infant.PatientID <> _InfantIDforIVs Then

            dtIVEntries = Nothing
            ' FlowsheetEntryDate moves each entry's date plus time back by DayFraction, and the
            ' conversion through varchar style 1 (mm/dd/yy) drops the time. Entries before the
            ' flowsheet day's start therefore fall on the previous date. Only unrevised IV and
            ' entry rows are read, in charting-time order.
            CreateAndFillDt("Select NrsIVs.*, convert(datetime, convert(varchar,(DataDate + DataTime) - " & DayFraction & ",1)) as FlowsheetEntryDate, " & _
                            "  AmtInfusedLastHr, InternalSite " & _
                            " from NrsIVs " & _
                            " Left join NrsIVEntries on NrsIvs.NrsIVsID = NrsIVEntries.NrsIVsID " & _
                            " where NrsIvs.OrgID = " & SQLStr(CurrentUser.OrgID) & " and NrsIvs.PatientID =" & Infant.PatientID & " and NrsIvs.Revised = 0 and  NrsIVEntries.Revised = 0 " & _
                            "Order by DataDate + DataTime", dtIVEntries, Nothing)

            drFlowsheetDay = Nothing

            For Each drIVDetail As DataRow In dtIVEntries.Rows
                ' The matching day is found by exact date through a DataTable.Select filter built
                ' with SQLDate.
                FlowsheetEntryDate = "FlowsheetDate = " & SQLDate(DbDate(drIVDetail("FlowsheetEntryDate")), True)
                drServiceStayFlowsheetDays = _dtServiceStayFlowsheetDays.Select(FlowsheetEntryDate)

                ' Used as a condition, any nonzero count is true; entries whose date has no day
                ' row are skipped, and when several rows match only the first receives the values.
                If drServiceStayFlowsheetDays.Count Then 'We should always have one and only one
                    drFlowsheetDay = drServiceStayFlowsheetDays(0)

                    ' Checks run in this order and only the first kind found is processed, so an
                    ' entry that passes both the solution and hyperal checks counts only as
                    ' solution.
                    If SolutionDataPresentBool(drIVDetail) Then
                        ProcessSolutionData(drFlowsheetDay, drIVDetail)
                    ElseIf HyperalDataPresentBool(drIVDetail) Then
                        ProcessHyperalData(drFlowsheetDay, drIVDetail)
                    ElseIf LipidDataPresentBool(drIVDetail) Then
                        ProcessLipidData(drFlowsheetDay, drIVDetail)
                    ElseIf BloodDataPresentBool(drIVDetail) Then
                        ProcessBloodProductsData(drFlowsheetDay, drIVDetail)
                    ElseIf RingersSolutionPresentBool(drIVDetail) Then
                        ProcessRingersSolutionData(drFlowsheetDay, drIVDetail)
                    End If

                    ' Site flags are set whatever the IV kind above, and only ever set to True
                    ' here, so one qualifying entry marks the whole day.
                    If Not IsDBNull(drIVDetail("InternalSite")) Then
                        If IsDataExtractFlowsheetCodeType("LineInPlace", "IVSite", DbStr(drIVDetail("InternalSite"))) Then
                            drFlowsheetDay("LineInPlace") = True
                        End If
                        If IsDataExtractFlowsheetCodeType("CVLDays", "IVSite", DbStr(drIVDetail("InternalSite"))) Then
                            drFlowsheetDay("CVLused") = True
                        End If
                        If IsDataExtractFlowsheetCodeType("PCVCDays", "IVSite", DbStr(drIVDetail("InternalSite"))) Then
                            drFlowsheetDay("PCVCused") = True
                        End If
                        If IsDataExtractFlowsheetCodeType("UACDays", "IVSite", DbStr(drIVDetail("InternalSite"))) Then
                            drFlowsheetDay("UACused") = True
                        End If
                        If IsDataExtractFlowsheetCodeType("UVCDays", "IVSite", DbStr(drIVDetail("InternalSite"))) Then
                            drFlowsheetDay("UVCused") = True
                        End If

                    End If

                End If

            Next drIVDetail
            _InfantIDforIVs = Infant.PatientID
            dtIVEntries = Nothing
        End If
    End Sub
    ''' <summary>
    ''' A second pass over the day rows combines IV and enteral results into parenteral and total
    ''' figures. It calls LoadIVs and LoadEnteralFeedsRound2 first because it reads the IV sums and
    ''' enteral per-kg calories they fill.
    ''' </summary>
    Private Sub LoadIVsRound2()
        Dim TPNIntakes As Boolean

        If Infant.PatientID <> _InfantIDforIVsRound2 Then
            LoadIVs() 'Be sure we are loaded with the current flowsheet days 
            LoadEnteralFeedsRound2()

            For Each dr As DataRow In _dtServiceStayFlowsheetDays.Rows
                'Set working flag 
                If DbDec(dr("CaloriesEnteral24hr")) > 0 Or DbDec(dr("BreastMinutes")) > 0 Then
                    TPNIntakes = True
                Else
                    TPNIntakes = False
                End If

                ' Parenteral fluid sums the hyperal, lipid, IV fluid (IVFAm), blood product and
                ' Ringer's volumes.
                dr("FluidParenteral24hr") = DbDec(dr("HyperalML")) + DbDec(dr("IVLipidML")) + DbDec(dr("IVFAm")) + _
                                            DbDec(dr("BloodProductsML")) + DbDec(dr("LactatedRingersSolutionML"))

                dr("CaloriesParenteral24hr") = DbDec(dr("CaloriesTPN24hr")) + DbDec(dr("IVLipidCalories")) + DbDec(dr("OtherIVCalories"))


                'Note: all of the following set formulas as we reget for this second round
                If DbDec(dr("FluidParenteral24hr")) > 0 Then
                    ' When parenteral fluid is zero and the day has no enteral intake,
                    ' TPNandIL24hr keeps its prior value, which decides below whether
                    ' TPNandILperKg24hr is computed.
                    dr("TPNandIL24hr") = DbDec(dr("HyperalML")) + DbDec(dr("IVLipidML"))
                ElseIf TPNIntakes = True Then
                    dr("TPNandIL24hr") = 0
                End If

                If DbDec(dr("WorkingWeightFlowsheetDay")) > 0 Then
                    If DbDec(dr("CaloriesTPN24hr")) > 0 Then
                        ' Example: 30 kcal of TPN at 1200 g gives 30 / 1.2 = 25.0 kcal/kg.
                        dr("CaloriesTPNPerKg24hr") = Math.Round(DbDec(dr("CaloriesTPN24hr")) / (DbDec(dr("WorkingWeightFlowsheetDay")) / 1000), 1)
                    ElseIf TPNIntakes = True Or DbDec(dr("FluidParenteral24hr")) > 0 Then
                        dr("CaloriesTPNPerKg24hr") = 0
                    End If

                    If DbDec(dr("CaloriesParenteral24hr")) > 0 Then
                        dr("CaloriesParenteralPerKg24hr") = Math.Round(DbDec(dr("CaloriesParenteral24hr")) / (DbDec(dr("WorkingWeightFlowsheetDay")) / 1000), 1)
                    ElseIf TPNIntakes = True Or DbDec(dr("FluidParenteral24hr")) > 0 Then
                        dr("CaloriesParenteralPerKg24hr") = 0
                    End If
                    If DbDec(dr("FluidParenteral24hr")) > 0 Then
                        dr("FluidParenteralPerKg24hr") = DbDec(dr("FluidParenteral24hr")) / (DbDec(dr("WorkingWeightFlowsheetDay")) / 1000)
                        dr("FluidParenteralPerKg24hr") = CDec(ToStrISODecimalPlaces(DbDec(dr("FluidParenteralPerKg24hr")), -1, "NrsIVEntries", "AmtOnPump"))
                    ElseIf TPNIntakes = True Then
                        dr("FluidParenteralPerKg24hr") = 0
                    End If
                    If DbDec(dr("IVFam")) > 0 Then
                        dr("IVFamKg") = DbDec(dr("IVFam")) / (DbDec(dr("WorkingWeightFlowsheetDay")) / 1000)
                        dr("IVFamKg") = CDec(ToStrISODecimalPlaces(DbDec(dr("IVFamKg")), -1, "NrsIVEntries", "AmtOnPump"))
                    ElseIf TPNIntakes = True Or DbDec(dr("FluidParenteral24hr")) > 0 Then
                        dr("IVFamKg") = 0
                    End If
                    ' A per-kg figure is computed only for days where TPNandIL24hr holds a value.
                    If Not IsDBNull(dr("TPNandIL24hr")) Then
                        dr("TPNandILperKg24hr") = DbDec(dr("TPNandIL24hr")) / (DbDec(dr("WorkingWeightFlowsheetDay")) / 1000)
                        dr("TPNandILperKg24hr") = CDec(ToStrISODecimalPlaces(DbDec(dr("TPNandILperKg24hr")), -1, "NrsIVEntries", "AmtOnPump"))
                    End If
                End If

                dr("CaloriesTotal24Hr") = Math.Round(DbDec(dr("CaloriesEnteral24Hr")) + DbDec(dr("CaloriesParenteral24Hr")), 1)
                ' Sums the per-kg values already rounded above, rather than dividing the total
                ' calories by weight.
                dr("CaloriesTotalPerKg24Hr") = Math.Round((DbDec(dr("CaloriesEnteralPerKg24Hr")) + DbDec(dr("CaloriesParenteralPerKg24Hr"))), 1)

                'Next, calcluate total Fat/Kg and Protein/Kg daily amounts
                If DbDec(dr("WorkingWeightFlowsheetDay")) > 0 Then
                    ' Fat combines enteral fat grams with lipid fat grams, and protein combines
                    ' enteral protein with hyperal protein; both are rounded to three decimals.
                    ' For example, 2 g plus 1 g of fat at 1500 g gives 2.000 g/kg.
                    dr("FatTotalPerKg24hr") = (DbDec(dr("EnteralFatGrams")) + DbDec(dr("IVLipidFatGrams"))) / (DbDec(dr("WorkingWeightFlowsheetDay")) / 1000)
                    dr("FatTotalPerKg24hr") = Math.Round(DbDec(dr("FatTotalPerKg24hr")), 3)
                    dr("ProteinTotalPerKg24Hr") = (DbDec(dr("EnteralProteinGrams")) + DbDec(dr("HyperalProteinGrams"))) / (DbDec(dr("WorkingWeightFlowsheetDay")) / 1000)
                    dr("ProteinTotalPerKg24Hr") = Math.Round(DbDec(dr("ProteinTotalPerKg24Hr")), 3)
                End If

            Next dr

            _InfantIDforIVsRound2 = Infant.PatientID
        End If
    End Sub
    ''' <summary>
    ''' Returns True when at least one translation row matches the data point code, the category and
    ''' any of the given flowsheet codes.
    ''' </summary>
    Private Function IsDataExtractFlowsheetCodeType(ByVal DataPointCodeID As String, CategoryID As String, ByVal FieldValues As String) As Boolean
        Dim criteria As String

        ' Blank input returns False without loading or filtering the translations.
        If Trim(FieldValues) = "" Then
            Return False
        End If

        ' The translation table is loaded on first use and kept for all later calls, whichever
        ' infant is current.
        If IsNothing(_dtDataPointTranslations) Then
            CreateAndFillDt("Select DataPointCodeID, CategoryID, NursingFlowsheetCodeID " &
                            " From DataPointTranslations Order by DataPointCodeID ", _dtDataPointTranslations, Nothing)
        End If

        ' FieldValues goes into the IN list as given, so it must already be in DataTable
        ' expression form, for example a single code or a comma-separated list.
        criteria = "DataPointCodeID = " & SQLStr(DataPointCodeID) & " and CategoryID = " & SQLStr(CategoryID) & " and NursingFlowsheetCodeID in (" & FieldValues & ")"
        If _dtDataPointTranslations.Select(criteria).Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Adds the hour's infused volume to IVFAm and its dextrose calories to OtherIVCalories.
    ''' </summary>
    Private Sub ProcessSolutionData(drFlowsheetDay As DataRow, ByRef drIVDetailRow As DataRow)
        Dim Milliliters As Decimal
        Dim Dextrose As Decimal
        Dim Calories As Decimal

        Milliliters = DbDec(drIVDetailRow("AmtInfusedLastHR"))
        Dextrose = DbDec(drIVDetailRow("SolutionDextrosePct"))
        drFlowsheetDay("IVFAm") = DbDec(drFlowsheetDay("IVFAm")) + Milliliters
        ' Dextrose percent is taken as grams per 100 mL at 3.4 kcal per gram: 10 mL of 10% gives
        ' 10 * 0.1 * 3.4 = 3.4 kcal.
        Calories = (CDbl(Milliliters * (Dextrose / 100)) * 3.4)
        drFlowsheetDay("OtherIVCalories") = DbDec(drFlowsheetDay("OtherIVCalories")) + Calories
    End Sub

    Private Sub ProcessHyperalData(drFlowsheetDay As DataRow, ByRef drIVDetailRow As DataRow)
        Dim Milliliters As Decimal
        Dim DextrosePct As Decimal
        Dim ProteinGrams As Decimal
        Dim BagVolume As Decimal

        Dim Calories As Decimal
        Dim ProteinGramsForThisItem As Decimal

        Milliliters = DbDec(drIVDetailRow("AmtInfusedLastHR"))
        DextrosePct = DbDec(drIVDetailRow("HyperalDextrosePct"))
        ProteinGrams = DbDec(drIVDetailRow("HyperalProteinGrams"))
        BagVolume = DbDec(drIVDetailRow("HyperalBagVolume"))
        drFlowsheetDay("HyperalML") = DbDec(drFlowsheetDay("HyperalML")) + Milliliters
        ' Hyperal calories come from dextrose at 3.4 kcal/g plus protein at 4 kcal/g, and both
        ' parts are added to CaloriesTPN24hr.
        Calories = (CDbl(Milliliters * (DextrosePct / 100)) * 3.4)
        drFlowsheetDay("CaloriesTPN24hr") = DbDec(drFlowsheetDay("CaloriesTPN24hr")) + Calories
        ProteinGramsForThisItem = 0 'Defualt value
        ' Protein is prorated from the bag: 10 mL from a 100 mL bag holding 3 g gives 10 * 3 / 100
        ' = 0.3 g, or 1.2 kcal. With no bag volume, no protein is added and the protein calorie
        ' step adds 0.
        If BagVolume > 0 Then
            ProteinGramsForThisItem = Milliliters * (ProteinGrams / BagVolume)
            drFlowsheetDay("HyperalProteinGrams") = DbDec(drFlowsheetDay("HyperalProteinGrams")) + ProteinGramsForThisItem
        End If
        Calories = ProteinGramsForThisItem * 4
        drFlowsheetDay("CaloriesTPN24hr") = DbDec(drFlowsheetDay("CaloriesTPN24hr")) + Calories
    End Sub

    Private Sub ProcessLipidData(drFlowsheetDay As DataRow, ByRef drIVDetailRow As DataRow)
        Dim Milliliters As Decimal
        Dim ConcentrationPercentage As Decimal
        Dim CaloriesPerML As Decimal
        Dim FatGrams As Decimal
        Dim Calories As Decimal

        Milliliters = DbDec(drIVDetailRow("AmtInfusedLastHR"))
        ConcentrationPercentage = DbDec(drIVDetailRow("LipidsConcentrationPercentage"))
        CaloriesPerML = DbDec(drIVDetailRow("LipidsCaloriesPerML"))
        drFlowsheetDay("IVLipidML") = DbDec(drFlowsheetDay("IVLipidML")) + DbDec(drIVDetailRow("AmtInfusedLastHR"))
        ' 10 mL of 20% lipid gives 2 g of fat; the calories use the entry's own calories per mL,
        ' not the fat grams.
        FatGrams = Milliliters * (ConcentrationPercentage / 100)
        drFlowsheetDay("IVLipidFatGrams") = DbDec(drFlowsheetDay("IVLipidFatGrams")) + FatGrams
        Calories = Milliliters * CaloriesPerML
        drFlowsheetDay("IVLipidCalories") = DbDec(drFlowsheetDay("IVLipidCalories")) + Calories
    End Sub

    Private Sub ProcessBloodProductsData(drFlowsheetDay As DataRow, ByRef drIVDetailRow As DataRow)
        ' Blood products add volume only, with no calories.
        drFlowsheetDay("BloodProductsML") = DbDec(drFlowsheetDay("BloodProductsML")) + DbDec(drIVDetailRow("AmtInfusedLastHR"))
    End Sub

    Private Sub ProcessRingersSolutionData(drFlowsheetDay As DataRow, ByRef drIVDetailRow As DataRow)
        ' Ringer's volume is added both to its own column and to IVFAm.
        drFlowsheetDay("LactatedRingersSolutionML") = DbDec(drFlowsheetDay("LactatedRingersSolutionML")) + DbDec(drIVDetailRow("AmtInfusedLastHR"))
        drFlowsheetDay("IVFAm") = DbDec(drFlowsheetDay("IVFAm")) + DbDec(drIVDetailRow("AmtInfusedLastHR"))
    End Sub

    Private Sub DebugPrintFlowsheetDatesTable()
        Dim dr2 As DataRow
        Dim dc2 As DataColumn


        For Each dr2 In _dtServiceStayFlowsheetDays.Rows
            For Each dc2 In _dtServiceStayFlowsheetDays.Columns
            Next
        Next
    End Sub
    Private Sub DebugPrintDOLTable()
        Dim dr2 As DataRow
        Dim dc2 As DataColumn


        For Each dr2 In _dtDOLdays.Rows
            For Each dc2 In _dtDOLdays.Columns
            Next
        Next
    End Sub
    Private Sub DebugPrintBreastMilkFeedingsTable()
        Dim dr2 As DataRow
        Dim dc2 As DataColumn


        For Each dr2 In _dtBreastMilkFeedings.Rows
            For Each dc2 In _dtBreastMilkFeedings.Columns
            Next
        Next
    End Sub
    Private Sub DebugPrintFeedsTable()
        Dim dr2 As DataRow
        Dim dc2 As DataColumn

        For Each dr2 In _dtFeeds.Rows
            For Each dc2 In _dtFeeds.Columns
            Next
        Next
    End Sub
End Class
End Namespace
