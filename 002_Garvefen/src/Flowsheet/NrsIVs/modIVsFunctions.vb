' Works out which fluid categories a nursing IV record carries and how much was infused. It also
' keeps the flowsheet form's IV entries grid and fluid summary boxes in step with the IV grid. The
' field-name arrays drive both the per-row presence checks and the column list of the
' running-totals query, so both read the same columns. OnRowChange feeds the selected IV into the
' entries grid and its buttons, while UpdateFluidTotals fills the totals, weights, GIR and target
' display from a working weight and a fluid calculation. IVRunningTotals sums infused amounts into
' one row per entry time, and IVDetailsForATime lists the entries behind one such time.
Imports C1.Win.C1TrueDBGrid
Imports Garvefen.NNM
Imports Garvefen.Flowsheet

Namespace Flowsheet.NrsIVs

    Module modIVsFunctions

        ''' <summary>
        ''' SQL condition fragments that mark an IV row as carrying each fluid category. They test
        ''' somewhat different columns than the matching Bool functions: the unit columns appear
        ''' only in solutionFieldNames, and here only NormalSaline must also be non-blank text.
        ''' </summary>
        Public Const SolutionDataPresentSQL = "SolutionDextrosePct is Not Null " & _
            " or NaCL is not null " & _
            " or KCL is not null " & _
            " or CalciumGluconate is not null " & _
            " or Heparin is not null " & _
            " or (NormalSaline is not null And Trim(NormalSaline) <> '') " &
            " or MedicationConcentration is not null " &
            " or KAcetate is not null " &
            " or NaAcetate is not null "

        ''' <summary>
        ''' EarlyHyperal is a flag column, so it counts only when non-zero, while the bag number
        ''' counts when its trimmed text is non-blank.
        ''' </summary>
        Public Const HyperalDataPresentSQL = "HyperalDextrosePct is not Null " &
            " Or HyperalBagVolume is not null" &
            " Or Trim(HyperalBagNumber) <> '' " &
            " Or EarlyHyperal <> 0 " &
            " Or HyperalHeparin is not null " &
            " Or HyperalProteinGrams is not null"

        Public Const LipidsDataPresentSQL = "LipidsID is not Null "

        Public Const BloodDataPresentSQL = "trim(BloodProduct) <> '' " &
            " Or trim(BloodUnitNumber) <> '' " &
            " Or Albumin is not null"

        Public Const RingersSolutionPresentSQL = "RingersSolution <> 0 "

        ''' <summary>
        ''' Each list names the columns one category checks in a DataRow and is also joined into the
        ''' SELECT of IVRunningTotals. Every name must therefore exist as a column of NrsIVEntries
        ''' or NrsIVs, or the query fails, and DataRow.Item throws for a name missing from the row.
        ''' </summary>
        Public solutionFieldNames() As String = {"SolutionDextrosePct", "NormalSaline", _
                "NaCL", "NaCLUnit", "KCL", "KCLUnit", "Heparin", "CalciumGluconate", _
                "CalciumGluconateUnit", "KAcetate", "KAcetateUnit", "NaAcetate", "NaAcetateUnit", _
                "MedicationConcentration", "MedicationConcentrationUOM"}

        Public hyperalFieldNames() As String = {"HyperalBagVolume", "HyperalBagNumber", "HyperalDextrosePct", _
                 "HyperalProteinGrams", "EarlyHyperal", "HyperalHeparin"}

        Public lipidsFieldNames() As String = {"LipidsID"}

        Public bloodProductFieldNames() As String = {"BloodProduct", "BloodUnitNumber", "Albumin"}

        Public lrsFieldNames() As String = {"RingersSolution"}

        ''' <summary>
        ''' True as soon as any solution column, units included, has non-blank trimmed text; the row
        ''' must hold every column named in solutionFieldNames.
        ''' </summary>
        Public Function SolutionDataPresentBool(ByVal NrsIVs As DataRow) As Boolean

            Dim testStr As String
            For Each testFieldName As String In solutionFieldNames
                testStr = Trim(DbStr(NrsIVs.Item(testFieldName)))
                If testStr <> "" Then Return True
            Next

            Return False

        End Function

        Public Function HyperalDataPresentBool(ByVal NrsIVs As DataRow) As Boolean

            Dim testStr As String
            For Each testFieldName As String In hyperalFieldNames
                ' Flag columns are read with DbBool so a stored false counts as absent; every
                ' other hyperal column counts when its trimmed text is non-blank.
                Select Case LCase(testFieldName)
                    Case "earlyhyperal"
                        ' A set EarlyHyperal flag alone is enough to mark the row as hyperal.
                        If DbBool(NrsIVs.Item(testFieldName)) Then Return True
                        'ignore the early hyperal flag
                    Case Else
                        testStr = Trim(DbStr(NrsIVs.Item(testFieldName)))
                        If testStr <> "" Then Return True
                End Select
            Next

            Return False

        End Function

        ''' <summary>
        ''' Lipids are present whenever LipidsID has any non-blank text.
        ''' </summary>
        Public Function LipidDataPresentBool(ByVal NrsIVs As DataRow) As Boolean

            Dim testStr As String
            For Each testFieldName As String In lipidsFieldNames
                testStr = Trim(DbStr(NrsIVs.Item(testFieldName)))
                If testStr <> "" Then Return True
            Next

            Return False

        End Function

        ''' <summary>
        ''' Blood product data counts when the product name, unit number or albumin value is
        ''' non-blank.
        ''' </summary>
        Public Function BloodDataPresentBool(ByVal NrsIVs As DataRow) As Boolean

            Dim testStr As String
            For Each testFieldName As String In bloodProductFieldNames
                testStr = Trim(DbStr(NrsIVs.Item(testFieldName)))
                If testStr <> "" Then Return True
            Next

            Return False

        End Function

        Public Function RingersSolutionPresentBool(ByVal NrsIVs As DataRow) As Boolean

            Dim testStr As String
            For Each testFieldName As String In lrsFieldNames
                ' lrsFieldNames holds only RingersSolution, so the row counts as Ringer's only
                ' when that flag reads true under DbBool; any other name would take the text test.
                Select Case LCase(testFieldName)
                    Case "ringerssolution"
                        If DbBool(NrsIVs.Item(testFieldName)) Then Return True
                        'ignore the ringers solution flag
                    Case Else
                        testStr = Trim(DbStr(NrsIVs.Item(testFieldName)))
                        If testStr <> "" Then Return True
                End Select
            Next

            Return False

        End Function

        ''' <summary>
        ''' Does nothing while the form reports its tab is being refreshed; otherwise it rebuilds
        ''' the entries grid for the newly selected IV.
        ''' </summary>
        Public Sub OnRowChange(ByVal fs As frmFlowsheet, ByVal ivsGrid As FlowsheetGrid)

            If fs.TabIsBeingRefreshed = True Then Exit Sub

            UpdateIVEntriesGrid(fs, ivsGrid)

        End Sub

        ''' <summary>
        ''' Loads the selected IV's entries, sets the caption and enables or disables the entries
        ''' grid's buttons. Later checks can only disable, so a stopped IV, or one without a
        ''' components description, stays read-only even after the display-mode buttons were set.
        ''' </summary>
        Private Sub UpdateIVEntriesGrid(ByVal fs As frmFlowsheet, ByVal ivsGrid As FlowsheetGrid)

            ' Searches the form's controls recursively for grdNrsIVEntries; indexing the result
            ' with (0) throws if no such control exists.
            Dim ivEntriesGrid As FlowsheetGrid = DirectCast(fs.Controls.Find("grdNrsIVEntries", True)(0), FlowsheetGrid)

            ' With no IV rows there is no CurrentEntry to read, so the method leaves before the
            ' checks below that use it.
            If ivsGrid.Modelset.Count = 0 Then
                fs.DisableAllButtons(ivEntriesGrid.Parent, ivEntriesGrid.Definition.DBTableName)
                Exit Sub
            End If

            ' While the IV grid is adding or editing, the entries grid is emptied and its caption
            ' and comments cleared, so no entries of another IV stay shown.
            If ivsGrid.DEMode <> modNNMForms.FormModeEnum.DisplayMode Then
                fs.DisableAllButtons(ivEntriesGrid.Parent, ivEntriesGrid.Definition.DBTableName)
                SetSplit1Caption(ivEntriesGrid, "") 'sets the caption back to default
                ivEntriesGrid.Modelset = Nothing
                If ivEntriesGrid.CommentsBox IsNot Nothing Then ivEntriesGrid.CommentsBox.Text = ""
            Else
                ' A new IV that is not yet saved has no entries to load, so the grid is left
                ' unchanged and the stop-date checks are skipped.
                If ivsGrid.Modelset.CurrentEntry.IsNewAndUncommited = True Then Exit Sub

                ' The model set is built from the selected IV entry, so the entries grid then
                ' shows that IV's entries.
                Dim ivEntriesModelSet As New mstFlowsheetIVEntries(fs.Infant, ivEntriesGrid.Definition, _
                                                                   ivsGrid.Modelset.CurrentEntry)
                ' The caption is only set once the grid is on the form, since SetSplit1Caption
                ' reads Splits(1).
                If ivEntriesGrid.HasBeenBuiltAndAddedToForm Then _
                    SetSplit1Caption(ivEntriesGrid, ivsGrid.Modelset.CurrentEntry.FieldStr("IVIDUserAssigned"))

                ivEntriesGrid.Modelset = ivEntriesModelSet
                ' A revised IV keeps its entries grid read-only.
                If ivsGrid.Modelset.CurrentEntry.FieldBool("Revised") = True Then
                    fs.DisableAllButtons(ivEntriesGrid.Parent, ivEntriesGrid.Definition.DBTableName)
                Else
                    fs.SetButtonsToDisplayMode(ivEntriesGrid.Parent, ivEntriesGrid.Definition.DBTableName)
                End If

                ' Comments are cleared only when the IV has no entries; otherwise the box keeps
                ' its text.
                If ivEntriesModelSet.Count = 0 AndAlso ivEntriesGrid.CommentsBox IsNot Nothing Then
                    ivEntriesGrid.CommentsBox.Text = ""
                End If
            End If

            ' Runs after both branches above: a stop date on the IV disables the entries buttons,
            ' overriding the display-mode buttons just set.
            If ivsGrid.Modelset.CurrentEntry.FieldIsNull("StopDate") = False _
                                            Then
                fs.DisableAllButtons(ivEntriesGrid.Parent, ivEntriesGrid.Definition.DBTableName)
                Exit Sub
            End If

            ' An IV without a components description also gets no entry buttons.
            If ivsGrid.Modelset.CurrentEntry.FieldStr("ComponentsDescription") = "" _
                 Then
                fs.DisableAllButtons(ivEntriesGrid.Parent, ivEntriesGrid.Definition.DBTableName)
            End If

        End Sub

        ''' <summary>
        ''' Appends the IV identifier to the split's default caption from the grid definition. For
        ''' example, default 'Entries' and ID 'A1' give 'Entries for IV: A1', and an empty ID
        ''' restores the plain default. UpdateIVEntriesGrid passes the entries grid here, despite
        ''' the parameter name.
        ''' </summary>
        Public Sub SetSplit1Caption(ByVal ivsGrid As FlowsheetGrid, ByVal iviDForCaption As String)

            Dim defaultCaption As String = ivsGrid.Definition.Splits.Item(1).FieldStr("Caption")
            If iviDForCaption <> "" Then
                ivsGrid.Splits(1).Caption = defaultCaption & " for IV: " & iviDForCaption
            Else
                ivsGrid.Splits(1).Caption = defaultCaption
            End If

        End Sub

        ''' <summary>
        ''' Calculates the fluid information to be displayed at the top of the flowsheet maintenance & entry screen
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub UpdateFluidTotals(ByVal fs As frmFlowsheet)

            ' Both no-weight labels are hidden up front so they show only when the working weight
            ' lookup below fails.
            fs.lblNoWorkingWeight.Visible = False
            fs.lblNoWorkingWeight2.Visible = False

            ' Looks up the flowsheet working weight as of the flowsheet end time; its fo part
            ' supplies the weight used for all per-kg figures.
            Dim wt As New WorkingWeight(WorkingWeight.WorkWeightType.Flowsheet, fs.Infant, _
                                         fs.FlowsheetEndDateTime)

            ' Without a working weight nothing can be scaled per kilogram. Every total is reset to
            ' zero, targets and dates are blanked, GIR is hidden and the no-weight labels are
            ' shown before leaving.
            If wt.fo.WeightFound = False Then
                fs.txtFluidsIVs.Text = "0"
                fs.txtFluidsLipids.Text = "0"
                fs.txtFluidsBloodProduct.Text = "0"
                fs.txtFluidsOral.Text = "0"
                fs.txtFluidsTotal.Text = "0"
                fs.lblFluidTarget.Text = ""
                fs.lblFluidTargetAsOf.Text = ""
                fs.txtWeightCurrent.Text = "0"
                fs.lblCurrentWeightDate.Text = ""
                fs.txtWeightWorking.Text = "0"
                fs.lblPreviousWeightDate.Text = ""
                fs.txtWeightPrevious.Text = ""
                fs.txtMLKg24Hr.Text = "0"
                fs.txtCalKg24hr.Text = "0"
                fs.lblNoWorkingWeight.Visible = True
                fs.lblNoWorkingWeight2.Visible = True
                fs.txtGIR.Visible = False
                fs.lblGIR.Visible = False
                fs.txtGIR.Text = ""
                Exit Sub
                'throws exceptions if not setup correctly and its fluids are being calculated
            Else
                ' Calculates the fluid and calorie totals over the flowsheet start-to-end window,
                ' using the working weight for the per-kg values; each figure is shown through
                ' ToStrISODecimalPlaces with 5 as its argument.
                Dim fcObj As New NNM.FNCalcs(fs.Infant, fs.FlowsheetStartDateTime, fs.FlowsheetEndDateTime, True, wt.fo.Value)
                With fs
                    .txtFluidsIVs.Text = fcObj.IVcc.ToStrISODecimalPlaces(5, Nothing, Nothing)
                    .txtFluidsLipids.Text = fcObj.LipidCC.ToStrISODecimalPlaces(5, Nothing, Nothing)
                    .txtFluidsBloodProduct.Text = fcObj.BloodProductCC.ToStrISODecimalPlaces(5, Nothing, Nothing)
                    .txtFluidsOral.Text = fcObj.OralNGCC.ToStrISODecimalPlaces(5, Nothing, Nothing)
                    .txtFluidsTotal.Text = fcObj.TotalFluids.ToStrISODecimalPlaces(5, Nothing, Nothing)
                    .txtMLKg24Hr.Text = fcObj.TotalFluidsPerKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
                    .txtCalKg24hr.Text = fcObj.TotalCaloriesPerKg.ToStrISODecimalPlaces(5, Nothing, Nothing)

                    '-99999 = error in calculation
                    Dim girValue As Double = -99999

                    ' GIR stays at the -99999 sentinel, and so hidden below, unless a current
                    ' weight exists and the ShowGIRCalculation setting is true; a GIR result equal
                    ' to -99999 is hidden the same way.
                    If wt.CurrentWeight.WeightFound = True Then
                        .txtWeightCurrent.Text = wt.CurrentWeight.Value.ToString
                        .txtWeightWorking.Text = wt.fo.Value.ToString
                        .lblCurrentWeightDate.Text = wt.CurrentWeight.WeightDateTime.ToStrISODateTimeFmt
                        'GIR needs a current weight to be calculated
                        If DbBool(NNMConfig.NNMConfigItem("ShowGIRCalculation")) = True Then
                            girValue = fcObj.GIR
                        End If
                    Else
                        ' Without a current weight its box shows zero, as when no weight is found.
                        .txtWeightCurrent.Text = "0"
                        .txtWeightWorking.Text = wt.fo.Value.ToString
                        .lblCurrentWeightDate.Text = ""
                    End If

                    ' A missing previous weight leaves its box blank rather than zero.
                    If wt.PreviousWeight.WeightFound = True Then
                        .txtWeightPrevious.Text = wt.PreviousWeight.Value.ToString
                        .lblPreviousWeightDate.Text = wt.PreviousWeight.WeightDateTime.ToStrISODateTimeFmt
                    Else
                        .lblPreviousWeightDate.Text = ""
                        .txtWeightPrevious.Text = ""
                    End If

                    If girValue = -99999 Then
                        .txtGIR.Visible = False
                        .lblGIR.Visible = False
                        .txtGIR.Text = ""
                    Else
                        .txtGIR.Visible = True
                        .lblGIR.Visible = True
                        .txtGIR.Text = girValue.ToStrISODecimalPlaces(5, Nothing, Nothing)
                    End If

                    ' The weight-based display uses the per-kg target and the FluidTargetUnits
                    ' setting: 'ml/kg/hr' shows the hourly amount and any other value the daily
                    ' amount. Otherwise the ml target is always shown per hour.
                    If NNMConfig.NNMConfigItem("FluidTargetDisplay") = "weight-based" Then
                        'this requires that a current weight and target be entered to produce a target ml
                        If fcObj.CurrFluidTargetMlPerKg IsNot Nothing Then
                            ' Only a non-negative daily target is written to the labels.
                            If fcObj.CurrFluidTargetMlPerKg.TargetAmountPerDay >= 0 Then
                                Dim targetStr As String
                                If NNMConfig.NNMConfigItem("FluidTargetUnits") = "ml/kg/hr" Then
                                    targetStr = fcObj.CurrFluidTargetMlPerKg.TargetAmountPerHr.ToStrISODecimalPlaces(5, Nothing, Nothing)
                                Else
                                    targetStr = fcObj.CurrFluidTargetMlPerKg.TargetAmountPerDay.ToStrISODecimalPlaces(5, Nothing, Nothing)
                                End If
                                ' The unit text follows the number with no space: with
                                ' FluidTargetUnits 'ml/kg/hr' and an hourly amount of 6, the label
                                ' is 'Target: ', the formatted 6, then 'ml/kg/hr'.
                                .lblFluidTarget.Text = "Target: " & targetStr & NNMConfig.NNMConfigItem("FluidTargetUnits")
                                .lblFluidTargetAsOf.Text = fcObj.CurrFluidTargetMlPerKg.TargetDateTime.ToStrISODateTimeFmt
                            End If
                        Else
                            .lblFluidTarget.Text = ""
                            .lblFluidTargetAsOf.Text = ""
                        End If
                    Else
                        If fcObj.CurrFluidTargetMl IsNot Nothing Then
                            ' Only a non-negative hourly target is written; the ml/hr suffix here
                            ' is fixed text, not taken from the settings.
                            If fcObj.CurrFluidTargetMl.TargetAmountPerHr >= 0 Then
                                Dim targetStr As String = fcObj.CurrFluidTargetMl.TargetAmountPerHr.ToStrISODecimalPlaces(5, Nothing, Nothing)
                                .lblFluidTarget.Text = "Target: " & targetStr & " ml/hr"
                                .lblFluidTargetAsOf.Text = fcObj.CurrFluidTargetMl.TargetDateTime.ToStrISODateTimeFmt
                            End If
                        Else
                            .lblFluidTarget.Text = ""
                            .lblFluidTargetAsOf.Text = ""
                        End If
                    End If

                End With

            End If

        End Sub

        ''' <summary>
        ''' Returns one row per distinct entry date-time in the window, holding the ml infused in
        ''' that hour per category plus their total. An entry adds its AmtInfusedLastHr to every
        ''' category whose data it carries, so an IV with both solution and hyperal fields counts in
        ''' both, and twice in the total.
        ''' </summary>
        Public Function IVRunningTotals(ByVal Infant As NNMInfant, ByVal StartDateTime As Date, _
                                        ByVal EndDateTime As Date) As DataTable

            Dim dt As New DataTable
            ' The empty expression argument keeps each column a plain stored column.
            dt.Columns.Add("IVEntryDateTime", GetType(System.DateTime), "")
            dt.Columns.Add("SolutionMlForTime", GetType(Double), "")
            dt.Columns.Add("HyperalMlForTime", GetType(Double), "")
            dt.Columns.Add("LipidMlForTime", GetType(Double), "")
            dt.Columns.Add("BloodProductMlForTime", GetType(Double), "")
            dt.Columns.Add("RingersSolutionMlForTime", GetType(Double), "")
            dt.Columns.Add("TotalmlForTime", GetType(Double), "")

            ' Selects the hourly amount plus every category column so the presence functions can
            ' test each joined row. The NrsIVs.Revised = 0 test rejects entries with no matching
            ' IV, because the null Revised of an unmatched LEFT JOIN row does not equal 0.
            Dim sql As String = "select DataDate, DataTime, AmtInfusedLastHr, " & _
                 String.Join(", ", solutionFieldNames) & ", " & _
                 String.Join(", ", hyperalFieldNames) & ", " & _
                 String.Join(", ", lipidsFieldNames) & ", " & _
                 String.Join(", ", bloodProductFieldNames) & ", " & _
                 String.Join(", ", lrsFieldNames) & _
            " from NrsIVEntries " & _
            " LEFT JOIN NrsIVs ON NrsIVEntries.NrsIVsID = NrsIVs.NrsIVsID " & _
            " where NrsIVEntries.OrgID = " & SQLStr(Infant.OrgID) & " and NRsIVEntries.PatientID = " & SQLInt(Infant.PatientID) & " " & _
                NDDateTime.SQLTimeframe("DataDate", "DataTime", StartDateTime, EndDateTime) & _
            " and NrsIVEntries.Revised = 0 " &
            " AND NrsIVs.Revised = 0 " &
            " ORDER BY DataDate, DataTime"

            Dim ivEntries As DataTable = Nothing
            ' CreateAndFillDt is expected to assign the filled table to ivEntries, since the next
            ' line reads its rows.
            CreateAndFillDt(sql, ivEntries, Nothing)
            ' No entries yields the empty table with its columns still defined.
            If ivEntries.Rows.Count <= 0 Then Return dt

            Dim dr As DataRow = Nothing

            ' Entries for the same date and time arrive next to each other, in date and time
            ' order. A bucket is closed whenever the time changes.
            For i As Integer = 0 To ivEntries.Rows.Count - 1
                Dim iveDataRow As DataRow = ivEntries.Rows(i)
                Dim dataDateTime As DateTime = DbDateTimeCombine(iveDataRow("DataDate"), _
                      iveDataRow("DataTime"))

                ' The first row is started here so the comparison below has a row to test; at i =
                ' 0 the times match, so no empty row is added.
                If i = 0 Then
                    dr = dt.NewRow
                    dr("IVEntryDateTime") = dataDateTime
                    dr("SolutionMlForTime") = 0
                    dr("HyperalMlForTime") = 0
                    dr("LipidMlForTime") = 0
                    dr("BloodProductMlForTime") = 0
                    dr("RingersSolutionMlForTime") = 0
                    dr("TotalmlForTime") = 0
                End If

                ' For example, an 08:00 entry with solution 2 ml and an 08:00 entry with lipids
                ' 0.5 ml fill one row (2, 0.5, total 2.5). A 09:00 entry then adds that row and
                ' starts a new one at zero.
                If DbDateTime(dr("IVEntryDateTime")) <> dataDateTime Then
                    dt.Rows.Add(dr)
                    dr = dt.NewRow
                    dr("IVEntryDateTime") = dataDateTime
                    dr("SolutionMlForTime") = 0
                    dr("HyperalMlForTime") = 0
                    dr("LipidMlForTime") = 0
                    dr("BloodProductMlForTime") = 0
                    dr("RingersSolutionMlForTime") = 0
                    dr("TotalmlForTime") = 0
                End If

                If SolutionDataPresentBool(iveDataRow) = True Then dr("SolutionMlForTime") = DbDbl(dr("SolutionMlForTime")) + DbDbl(iveDataRow("AmtInfusedLastHr"))
                If HyperalDataPresentBool(iveDataRow) = True Then dr("HyperalMlForTime") = DbDbl(dr("HyperalMlForTime")) + DbDbl(iveDataRow("AmtInfusedLastHr"))
                If LipidDataPresentBool(iveDataRow) = True Then dr("LipidMlForTime") = DbDbl(dr("LipidMlForTime")) + DbDbl(iveDataRow("AmtInfusedLastHr"))
                If BloodDataPresentBool(iveDataRow) = True Then dr("BloodProductMlForTime") = DbDbl(dr("BloodProductMlForTime")) + DbDbl(iveDataRow("AmtInfusedLastHr"))
                If RingersSolutionPresentBool(iveDataRow) = True Then dr("RingersSolutionMlForTime") = DbDbl(dr("RingersSolutionMlForTime")) + DbDbl(iveDataRow("AmtInfusedLastHr"))
                ' The total is recomputed from the five category sums after every entry rather
                ' than accumulated, so it always matches them when the row is added.
                dr("TotalmlForTime") = DbDbl(dr("SolutionMlForTime")) + DbDbl(dr("HyperalMlForTime")) + DbDbl(dr("LipidMlForTime")) _
                    + DbDbl(dr("BloodProductMlForTime")) + DbDbl(dr("RingersSolutionMlForTime"))

            Next

            ' The row still open after the loop is the last time bucket and is added here; the
            ' early return on no entries keeps dr from being Nothing.
            dt.Rows.Add(dr)

            Return dt

        End Function

        ''' <summary>
        ''' Lists the description and hourly amount of every current entry at exactly one date-time,
        ''' such as one produced by IVRunningTotals, one row per entry with no summing.
        ''' </summary>
        Public Function IVDetailsForATime(ByVal Infant As NNMInfant, ByVal IVEntryDateTime As DateTime) As DataTable

            Dim dt As New DataTable
            dt.Columns.Add("IVDescription", GetType(String), "")
            dt.Columns.Add("IVAmountInfused", GetType(Double), "")

            ' Date and time columns are added in SQL and compared with the full timestamp, so only
            ' entries stored at that exact combined time match. The same Revised filters as the
            ' running totals apply, and there is no ORDER BY.
            Dim sql As String = "select ComponentsDescription, AmtInfusedLastHr " & _
            " from NrsIVEntries " & _
            " LEFT JOIN NrsIVs ON NrsIVEntries.NrsIVsID = NrsIVs.NrsIVsID " & _
            " where NrsIVEntries.OrgID = " & SQLStr(Infant.OrgID) & " and NRsIVEntries.PatientID = " & SQLInt(Infant.PatientID) & "  and DataDate + DataTime = " & _
                SQLDateTime(IVEntryDateTime, True) & _
            " and NrsIVEntries.Revised = 0 " &
            " AND NrsIVs.Revised = 0 "

            Dim ivEntries As DataTable = Nothing
            CreateAndFillDt(sql, ivEntries, Nothing)
            ' No entries returns the empty, column-defined table.
            If ivEntries.Rows.Count <= 0 Then Return dt

            Dim dr As DataRow = Nothing

            For i As Integer = 0 To ivEntries.Rows.Count - 1

                Dim iveDataRow As DataRow = ivEntries.Rows(i)
                dr = dt.NewRow
                dr("IVDescription") = iveDataRow("ComponentsDescription")
                dr("IVAmountInfused") = iveDataRow("AmtInfusedLastHr")
                dt.Rows.Add(dr)

            Next

            Return dt

        End Function

    End Module

End Namespace
