' Builds intake summaries for an infant from the ListIntakes table and applies a chosen formula to
' a flowsheet grid entry. IntakeRunningTotals groups non-revised intake rows by their timestamp
' over a timeframe, splits volume by route and carries cumulative ml and calorie totals.
' IntakeDetailsForATime breaks one exact timestamp down by formula. Both grouping loops only
' compare each source row with the row being built, so they depend on the query's ORDER BY to keep
' equal keys adjacent. ShowFormulaChooser lets the user pick a formula, then copies its calorie
' and nutrient values onto the grid's current entry, clearing feeding fields for NPO when
' configured.
Imports Garvefen.NNM

Namespace Flowsheet.NrsIntakes
Module modIntakesFunctions
    ''' <summary>
    ''' Returns one row per distinct intake time. For example, source rows 08:00 PO 10, 08:00 NG 5
    ''' and 11:00 PO 20 give two rows: 08:00 with PO 10, NG 5, total 15 and running total 15, then
    ''' 11:00 with PO 20, total 20 and running total 35.
    ''' </summary>
    Function IntakeRunningTotals(ByVal Infant As NNM.NNMInfant, ByVal StartDateTime As DateTime, ByVal EndDateTime As DateTime) As DataTable
        Dim Dt As New DataTable
        Dt.Columns.Add("IntakeDateTime", GetType(DateTime), "")
        Dt.Columns.Add("POml", GetType(Double), "")
        Dt.Columns.Add("NgGtml", GetType(Double), "")
        Dt.Columns.Add("Otherml", GetType(Double), "")
        ' This is an expression column, so its value is computed from the three route columns and
        ' never assigned. Each route column is seeded with 0 when a row is started, so the sum is
        ' not left null.
        Dt.Columns.Add("TotalForTimeml", GetType(Double), "POml + NgGtml + Otherml")
        Dt.Columns.Add("RunningTotalml", GetType(Double), "")
        Dt.Columns.Add("TotalForTimeCalories", GetType(Double), "")
        Dt.Columns.Add("RunningTotalCalories", GetType(Double), "")
        Dt.Columns.Add("BreastMinutes", GetType(Double), "")
        Dt.Columns.Add("ResidAmount", GetType(Double), "")

        ' The ordering by DataDate, DataTime is required. If rows with the same time were not
        ' adjacent, the loop would emit separate rows for that time.
        Dim Sql As String = "Select * from ListIntakes " & _
            " where OrgID = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & " and Revised = 0 " & _
            NDDateTime.SQLTimeframe("DataDate", "DataTime", StartDateTime, EndDateTime) & _
            " order by DataDate, DataTime "
        Dim TotalsDt As DataTable = Nothing
        CreateAndFillDt(Sql, TotalsDt, Nothing)
        ' An empty query result returns the table with its columns but no rows.
        If TotalsDt.Rows.Count > 0 Then
            Dim RunningTotal As Double = 0
            Dim RunningTotalCalories As Double = 0
            Dim DtRow As DataRow = Nothing
            For I As Integer = 0 To TotalsDt.Rows.Count - 1
                Dim DRow As DataRow = TotalsDt.Rows(I)
                Dim CurIntakeDateTime As DateTime = DbDateTimeCombine(DRow("DataDate"), DRow("DataTime"))
                ' The first pass seeds DtRow with the current row's time. This way the change
                ' check below neither reads a Nothing row nor closes an empty group.
                If I = 0 Then
                    DtRow = Dt.NewRow
                    DtRow("IntakeDateTime") = CurIntakeDateTime
                    DtRow("POml") = 0
                    DtRow("NgGtml") = 0
                    DtRow("Otherml") = 0
                    DtRow("TotalForTimeCalories") = 0
                    DtRow("BreastMinutes") = 0
                    DtRow("ResidAmount") = 0
                End If
                'If the row found doesn't match the DateTime of the current row, close off 
                'the currently built row and start a new row
                If DbDateTime(DtRow("IntakeDateTime")) <> CurIntakeDateTime Then
                    ' The running totals are stored before the current source row is added. The
                    ' closed row therefore shows the cumulative values through its own group only.
                    DtRow("RunningTotalml") = RunningTotal
                    DtRow("RunningTotalCalories") = RunningTotalCalories
                    Dt.Rows.Add(DtRow)
                    DtRow = Dt.NewRow
                    DtRow("IntakeDateTime") = CurIntakeDateTime
                    DtRow("POml") = 0
                    DtRow("NgGtml") = 0
                    DtRow("Otherml") = 0
                    DtRow("TotalForTimeCalories") = 0
                    DtRow("BreastMinutes") = 0
                    DtRow("ResidAmount") = 0
                End If
                ' Any type other than exactly "PO" or "NG" is counted as Otherml.
                Select Case DbStr(DRow("Type"))
                    Case "PO"
                        DtRow("POml") = DbDbl(DtRow("POml")) + DbDbl(DRow("Amount"))
                    Case "NG"
                        DtRow("NgGtml") = DbDbl(DtRow("NgGtml")) + DbDbl(DRow("Amount"))
                    Case Else
                        DtRow("Otherml") = DbDbl(DtRow("Otherml")) + DbDbl(DRow("Amount"))
                End Select
                DtRow("BreastMinutes") = DbDbl(DtRow("BreastMinutes")) + DbDbl(DRow("BreastMinutes"))
                ' Calories are rounded to one decimal for each source row before summing. For
                ' example, two rows of 2.25 each round to 2.3 and total 4.6, not 4.5. The same
                ' rounding is repeated for the running total so the two stay consistent.
                DtRow("TotalForTimeCalories") = DbDbl(DtRow("TotalForTimeCalories")) + Math.Round(DbDbl(DRow("CaloriesConsumed")), 1, MidpointRounding.AwayFromZero)

                DtRow("ResidAmount") = DbDbl(DtRow("ResidAmount")) + DbDbl(DRow("ResidAmount"))

                RunningTotalCalories = RunningTotalCalories + Math.Round(DbDbl(DRow("CaloriesConsumed")), 1, MidpointRounding.AwayFromZero)
                ' The running total adds the raw Amount whatever its type. It therefore equals the
                ' cumulative sum of TotalForTimeml.
                RunningTotal = RunningTotal + DbDbl(DRow("Amount"))
            Next I
            ' The last group is never closed inside the loop, because closing only happens when
            ' the time changes. It has to be finalized and added here.
            DtRow("RunningTotalml") = RunningTotal
            DtRow("RunningTotalCalories") = RunningTotalCalories
            Dt.Rows.Add(DtRow)
        End If
        Return Dt
    End Function

    ''' <summary>
    ''' Returns one row per formula name for intakes recorded at exactly IntakeDateTime, with volume
    ''' split by route.
    ''' </summary>
    Function IntakeDetailsForATime(ByVal Infant As NNM.NNMInfant, ByVal IntakeDateTime As DateTime) As DataTable
        Dim Dt As New DataTable
        Dt.Columns.Add("IntakeDiet", GetType(String), "")
        Dt.Columns.Add("POml", GetType(Double), "")
        Dt.Columns.Add("NgGtml", GetType(Double), "")
        Dt.Columns.Add("Otherml", GetType(Double), "")
        Dt.Columns.Add("TotalForDietml", GetType(Double), "POml + NgGtml + Otherml")

        ' The match is on DataDate plus DataTime equal to the full timestamp. Ordering by
        ' FormulaName keeps each formula's rows adjacent for the grouping loop.
        Dim Sql As String = "Select * from ListIntakes " & _
            " where OrgID = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & " and Revised = 0 " & _
            " and DataDate + DataTime = " & SQLDateTime(IntakeDateTime, True) & _
            " order by FormulaName "

        Dim TotalsDt As DataTable = Nothing
        CreateAndFillDt(Sql, TotalsDt, Nothing)
        If TotalsDt.Rows.Count > 0 Then
            Dim DtRow As DataRow = Nothing
            For I As Integer = 0 To TotalsDt.Rows.Count - 1
                Dim DRow As DataRow = TotalsDt.Rows(I)

                If I = 0 Then
                    DtRow = Dt.NewRow
                    DtRow("IntakeDiet") = DRow("FormulaName")
                    DtRow("POml") = 0
                    DtRow("NgGtml") = 0
                    DtRow("Otherml") = 0
                End If
                'IF the row found doesn't match the formula of the current row, close off 
                'the currently built row and start a new row
                If DbStr(DtRow("IntakeDiet")) <> DbStr(DRow("FormulaName")) Then
                    ' Closes the previous formula's row once a different name appears. The final
                    ' formula's row is added after the loop.
                    Dt.Rows.Add(DtRow)
                    DtRow = Dt.NewRow
                    DtRow("IntakeDiet") = DRow("FormulaName")
                    DtRow("POml") = 0
                    DtRow("NgGtml") = 0
                    DtRow("Otherml") = 0
                End If
                Select Case DbStr(DRow("Type"))
                    Case "PO"
                        DtRow("POml") = DbDbl(DtRow("POml")) + DbDbl(DRow("Amount"))
                    Case "NG"
                        DtRow("NgGtml") = DbDbl(DtRow("NgGtml")) + DbDbl(DRow("Amount"))
                    Case Else
                        DtRow("Otherml") = DbDbl(DtRow("Otherml")) + DbDbl(DRow("Amount"))
                End Select

            Next I
            Dt.Rows.Add(DtRow)
        End If
        Return Dt
    End Function

    ''' <summary>
    ''' If the dialog is not confirmed with OK, the grid is left unchanged.
    ''' </summary>
    Sub ShowFormulaChooser(ByVal grid As FlowsheetGrid)
        Using F As New FrmFlowsheetDietSelect
            F.FormulaID = grid.CurrentColumn.Value.ToString
            If F.ShowDialog() = DialogResult.OK Then
                ' The new FormulaID is written to the grid before the NPO check and the lookup, so
                ' both use the chosen value.
                grid.CurrentColumn.Value = F.FormulaID
                Dim IsNPO As Boolean = NursingFlowsheetCodes.IsFormulaSameAsNPO(grid.CurrentColumn.Value.ToString)
                If IsNPO Then
                    Dim cdrv As Flowsheet.mdlFlowsheet = grid.Modelset.CurrentEntry
                    ' The feeding fields are cleared only when the EnableNPORestrictions setting
                    ' is on. CaloriesPerOunce set here is overwritten again further down from the
                    ' formula record.
                    If NNMConfig.NNMConfigItem("EnableNPORestrictions") Then
                        cdrv("CaloriesPerOunce") = 0
                        cdrv("Amount") = DBNull.Value
                        cdrv("BreastMinutes") = DBNull.Value
                        cdrv.FieldStr("MethodID") = ""
                        cdrv("ResidAmount") = DBNull.Value
                    End If
                    cdrv = Nothing
                End If

                Dim drv As DataRowView = NursingFlowsheetCodes.GetFormula(grid.CurrentColumn.Value.ToString)
                If drv Is Nothing Then
                    ' By the time this is thrown, the grid column already holds the new FormulaID.
                    Throw New Exception("Formula with ID " & SQLStr(grid.CurrentColumn.Value.ToString) & " could not be found.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
                End If
                Dim CurrentDataRowView As Flowsheet.mdlFlowsheet = grid.Modelset.CurrentEntry
                'NPO and "Perc Lipid 20%" both have 0 calories, but users should not be prompted to enter calories for NPO.
                If Not IsDBNull(drv("CaloriesPerOunce")) OrElse IsNPO Then
                    CurrentDataRowView("CaloriesPerOunce") = DbDbl(drv("CaloriesPerOunce"))
                Else
                    Using frmCalories As New frmEnterCalories(drv("FormulaName").ToString)
                        ' The dialog result is not checked, so CaloriesEntered is stored however
                        ' the form was closed.
                        frmCalories.ShowDialog()
                        CurrentDataRowView("CaloriesPerOunce") = frmCalories.CaloriesEntered
                    End Using
                End If
                ' The nutrient values are copied exactly as stored on the formula, including
                ' DBNull.
                CurrentDataRowView("ProteinGramsPerDeciliter") = drv("ProteinGramsPerDeciliter")
                CurrentDataRowView("FatGramsPerDeciliter") = drv("FatGramsPerDeciliter")
                CurrentDataRowView("CalciumMgPerDeciliter") = drv("CalciumMgPerDeciliter")
                CurrentDataRowView("PhosphorusMgPerDeciliter") = drv("PhosphorusMgPerDeciliter")
                CurrentDataRowView("IronMgPerDeciliter") = drv("IronMgPerDeciliter")
                CurrentDataRowView("ZincMgPerDeciliter") = drv("ZincMgPerDeciliter")
                CurrentDataRowView("VitaminDIUsPerDeciliter") = drv("VitaminDIUsPerDeciliter")
                CurrentDataRowView("VitaminAIUsPerDeciliter") = drv("VitaminAIUsPerDeciliter")
                CurrentDataRowView("MagnesiumMgPerDeciliter") = drv("MagnesiumMgPerDeciliter")
                CurrentDataRowView = Nothing
            End If
        End Using

    End Sub
End Module
End Namespace
