' Turns the current infant's per-day source rows into rows of three write tables: fluid and
' nutrition and flowsheet-day status keyed by FlowsheetDay, and daily status keyed by DayOfLife.
' Each Write routine walks its source table and starts a detached row stamped with the infant's
' PatientID and day number. It then fills only those columns of the write table whose names it
' recognises. A row is added to its write table only when at least one recognised column held a
' value, so days with nothing to report leave no row. The two Build routines add a string column
' to a write table only while _PatientCount is zero.
Imports C1.Win.C1TrueDBGrid
Imports C1.Win.C1Input

Namespace NNM
Partial Public Class frmDataExtract
    Inherits Garvefen.NNM.frmNNMCfgBase


#Region "Write"

    Public Enum OutputOption
        XML
    End Enum

    ''' <summary>
    ''' Builds one fluid and nutrition row per row of _dtServiceStayFlowsheetDays. The Select Case
    ''' is driven by the write table's columns, not the source's, so a source value is read only
    ''' when the write table carries a column of that name. Columns not named in a Case, such as
    ''' InfantID and FlowsheetDay, are skipped by the switch.
    ''' </summary>
    Private Sub WriteFluidNutritionDataPoints()
        Dim dr As DataRow = Nothing
        Dim HasData As Boolean = False
        For Each r As DataRow In _dtServiceStayFlowsheetDays.Rows

            ' Reset for each day so a flag or row from the previous day cannot carry into this
            ' one.
            dr = Nothing
            HasData = False

            ' NewRow only creates a detached row with the table's schema; it joins the table only
            ' at the Rows.Add below.
            dr = _dtFluidNutritionWrite.NewRow
            dr("InfantID") = Me.Infant.PatientID.ToString
            dr("FlowsheetDay") = DbInt(r("FlowsheetDay")).ToString

            For Each dc As DataColumn In _dtFluidNutritionWrite.Columns
                Select Case DbStr(dc.ColumnName)
                    Case "BreastMilkCals24hr"
                        ' A value of zero or less counts as absent: the cell stays empty and does
                        ' not make the row count as having data. For example, 0 leaves the cell
                        ' blank, while 2.46 is passed to the formatter with 1 as the place count.
                        If DbDec(r("BreastMilkCals24hr")) > 0 Then
                            dr("BreastMilkCals24hr") = ToStrISODecimalPlaces(DbDec(r("BreastMilkCals24hr")), 1)
                            HasData = True
                        End If

                    ' Unlike most cases, this one writes nothing into the row. It only marks the
                    ' day as having data when _dtBreastMilkFeedings holds at least one row for the
                    ' same FlowsheetDay, so the day is kept even if every other value is empty.
                    Case "BreastMilkFeeding"
                        If _dtBreastMilkFeedings.Select("FlowsheetDay = " & GenericADO.SQLInt(dr("FlowsheetDay"))).Count > 0 Then
                            HasData = True
                        End If

                    Case "BreastMilkPercentOfTotal"
                        If DbDec(r("BreastMilkPercentOfTotal")) > 0 Then
                            ' This column receives the decimal itself rather than a formatted
                            ' string.
                            dr("BreastMilkPercentOfTotal") = DbDec(r("BreastMilkPercentOfTotal"))
                            HasData = True
                        End If

                    Case "CaloriesEnteralPerKg24hr"
                        If DbDec(r("CaloriesEnteralPerKg24hr")) > 0 Then
                            dr("CaloriesEnteralPerKg24hr") = ToStrISODecimalPlaces(DbDec(r("CaloriesEnteralPerKg24hr")), 1)
                            HasData = True
                        End If

                    Case "CaloriesParenteralPerKg24hr"
                        If DbDec(r("CaloriesParenteralPerKg24hr")) > 0 Then
                            dr("CaloriesParenteralPerKg24hr") = ToStrISODecimalPlaces(DbDec(r("CaloriesParenteralPerKg24hr")), 1)
                            HasData = True
                        End If

                    Case "CaloriesTotal24hr"
                        If DbDec(r("CaloriesTotal24hr")) > 0 Then
                            dr("CaloriesTotal24hr") = ToStrISODecimalPlaces(DbDec(r("CaloriesTotal24hr")), 1)
                            HasData = True
                        End If

                    Case "CaloriesTotalPerKg24hr"
                        If DbDec(r("CaloriesTotalPerKg24hr")) > 0 Then
                            dr("CaloriesTotalPerKg24hr") = ToStrISODecimalPlaces(DbDec(r("CaloriesTotalPerKg24hr")), 1)
                            HasData = True
                        End If

                    Case "CaloriesTPNPerKg24hr"
                        If DbDec(r("CaloriesTPNPerKg24hr")) > 0 Then
                            dr("CaloriesTPNPerKg24hr") = ToStrISODecimalPlaces(DbDec(r("CaloriesTPNPerKg24hr")), 1)
                            HasData = True
                        End If

                    Case "FatTotalPerKg24hr"
                        If DbDec(r("FatTotalPerKg24hr")) > 0 Then
                            ' Fat uses three places where the calorie and weight values use one.
                            dr("FatTotalPerKg24hr") = ToStrISODecimalPlaces(DbDec(r("FatTotalPerKg24hr")), 3)
                            HasData = True
                        End If

                    ' The three feed column names share one test against _dtFeeds by FlowsheetDay.
                    ' As with breast-milk feedings, no value is written here, and the lookup runs
                    ' once for each of these columns the write table contains.
                    Case "FeedsAmKg", "FeedsAmt", "FeedsType"
                        If _dtFeeds.Select("FlowsheetDay = " & GenericADO.SQLInt(dr("FlowsheetDay"))).Count > 0 Then
                            HasData = True
                        End If

                    Case "FluidEnteral24hr"
                        If DbDec(r("FluidEnteral24hr")) > 0 Then
                            ' The -1 form passes a source table and column name, here
                            ' NrsIVEntries.AmtOnPump, instead of a fixed place count; the fluid,
                            ' IV and TPN volumes below use the same pair.
                            dr("FluidEnteral24hr") = ToStrISODecimalPlaces(DbDec(r("FluidEnteral24hr")), -1, "NrsIVEntries", "AmtOnPump")
                            HasData = True
                        End If

                    Case "FluidEnteralPerKg24hr"
                        If DbDec(r("FluidEnteralPerKg24hr")) > 0 Then
                            dr("FluidEnteralPerKg24hr") = ToStrISODecimalPlaces(DbDec(r("FluidEnteralPerKg24hr")), -1, "NrsIVEntries", "AmtOnPump")
                            HasData = True
                        End If

                    Case "FluidParenteral24hr"
                        If DbDec(r("FluidParenteral24hr")) > 0 Then
                            dr("FluidParenteral24hr") = ToStrISODecimalPlaces(DbDec(r("FluidParenteral24hr")), -1, "NrsIVEntries", "AmtOnPump")
                            HasData = True
                        End If

                    Case "FluidParenteralPerKg24hr"
                        If DbDec(r("FluidParenteralPerKg24hr")) > 0 Then
                            dr("FluidParenteralPerKg24hr") = ToStrISODecimalPlaces(DbDec(r("FluidParenteralPerKg24hr")), -1, "NrsIVEntries", "AmtOnPump")
                            HasData = True
                        End If

                    Case "IVFAm"
                        If DbDec(r("IVFAm")) > 0 Then
                            dr("IVFAm") = ToStrISODecimalPlaces(DbDec(r("IVFAm")), -1, "NrsIVEntries", "AmtOnPump")
                            HasData = True
                        End If

                    Case "IVFAmKg"
                        If DbDec(r("IVFAmKg")) > 0 Then
                            dr("IVFAmKg") = ToStrISODecimalPlaces(DbDec(r("IVFAmKg")), -1, "NrsIVEntries", "AmtOnPump")
                            HasData = True
                        End If

                    Case "ProteinTotalPerKg24hr"
                        If DbDec(r("ProteinTotalPerKg24hr")) > 0 Then
                            ' Protein names NrsIVs.HyperalProteinGrams as its source instead of
                            ' the NrsIVEntries pair used by the fluid values.
                            dr("ProteinTotalPerKg24hr") = ToStrISODecimalPlaces(DbDec(r("ProteinTotalPerKg24hr")), -1, "NrsIVs", "HyperalProteinGrams")
                            HasData = True
                        End If

                    Case "TPNandIL24hr"
                        If DbDec(r("TPNandIL24hr")) > 0 Then
                            dr("TPNandIL24hr") = ToStrISODecimalPlaces(DbDec(r("TPNandIL24hr")), -1, "NrsIVEntries", "AmtOnPump")
                            HasData = True
                        End If

                    Case "TPNandILPerKg24hr"
                        If DbDec(r("TPNandILPerKg24hr")) > 0 Then
                            dr("TPNandILPerKg24hr") = ToStrISODecimalPlaces(DbDec(r("TPNandILPerKg24hr")), -1, "NrsIVEntries", "AmtOnPump")
                            HasData = True
                        End If

                    Case "WorkingWeightFlowsheetDay"
                        If DbDec(r("WorkingWeightFlowsheetDay")) > 0 Then
                            dr("WorkingWeightFlowsheetDay") = ToStrISODecimalPlaces(DbDec(r("WorkingWeightFlowsheetDay")), 1)
                            HasData = True
                        End If

                End Select
            Next

            ' Days for which no case set HasData are dropped, and the detached row is simply
            ' discarded.
            If HasData Then
                _dtFluidNutritionWrite.Rows.Add(dr)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds a string column named by the data point code to the flowsheet-day status write table,
    ''' but only while _PatientCount is zero; once the count is nonzero the call does nothing.
    ''' Adding the same code twice while the count is zero raises a duplicate-name exception from
    ''' DataColumnCollection.Add.
    ''' </summary>
    Private Sub BuildFlowsheetDayStatusWriteColumns(ByVal DataPointCodeID As String)
        If _PatientCount = 0 Then
            _dtFlowsheetDayStatusWrite.Columns.Add(DataPointCodeID, GetType(System.String))
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the fluid routine over the same flowsheet days, with one recognised column.
    ''' </summary>
    Private Sub WriteFlowsheetDayStatusDataPoints()
        Dim dr As DataRow = Nothing
        Dim HasData As Boolean = False
        For Each r As DataRow In _dtServiceStayFlowsheetDays.Rows
            dr = Nothing
            HasData = False

            dr = _dtFlowsheetDayStatusWrite.NewRow
            dr("InfantID") = Me.Infant.PatientID.ToString
            dr("FlowsheetDay") = DbInt(r("FlowsheetDay")).ToString

            For Each dc As DataColumn In _dtFlowsheetDayStatusWrite.Columns
                Select Case DbStr(dc.ColumnName)
                    Case "LineInPlace"
                        ' Only a true, non-null LineInPlace produces output, as "Y". Null or False
                        ' leaves the cell empty and never writes "N", so a day whose only status
                        ' is a false flag gets no row.
                        If Not IsDBNull(r("LineInPlace")) AndAlso DbBool(r("LineInPlace")) Then
                            dr("LineInPlace") = "Y"
                            HasData = True
                        End If

                End Select
            Next

            If HasData Then
                _dtFlowsheetDayStatusWrite.Rows.Add(dr)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Counterpart of the flowsheet-day builder for _dtDailyStatusWrite, with the same zero-count
    ''' guard.
    ''' </summary>
    Private Sub BuildDailyStatusWriteColumns(ByVal DataPointCodeID As String)
        If _PatientCount = 0 Then
            _dtDailyStatusWrite.Columns.Add(DataPointCodeID, GetType(System.String))
        End If
    End Sub

    ''' <summary>
    ''' Builds daily status rows from _dtDOLdays, keying each row by DayOfLife instead of
    ''' FlowsheetDay.
    ''' </summary>
    Private Sub WriteDailyStatusDataPoints()
        Dim dr As DataRow = Nothing
        Dim HasData As Boolean = False
        For Each r As DataRow In _dtDOLdays.Rows

            dr = Nothing
            HasData = False

            dr = _dtDailyStatusWrite.NewRow
            dr("InfantID") = Me.Infant.PatientID.ToString
            dr("DayOfLife") = DbInt(r("DayOfLife")).ToString

            For Each dc As DataColumn In _dtDailyStatusWrite.Columns
                Select Case DbStr(dc.ColumnName)
                    Case "PostMenstrAgeCurrent"
                        ' Postmenstrual age is written as a whole number through DbInt; zero or
                        ' less is treated as absent.
                        If DbInt(r("PostMenstrAgeCurrent")) > 0 Then
                            dr("PostMenstrAgeCurrent") = DbInt(r("PostMenstrAgeCurrent")).ToString
                            HasData = True
                        End If

                    Case "WeightCurrent"
                        If DbDec(r("WeightCurrent")) > 0 Then
                            ' Weight, length and head circumference each pass their own source
                            ' table and column to the formatter instead of a place count.
                            dr("WeightCurrent") = ToStrISODecimalPlaces(DbDec(r("WeightCurrent")), -1, "Vitals", "Weight")
                            HasData = True
                        End If

                    Case "WeightPercentileCurrent"
                        ' Percentile columns are kept as text and count as present whenever the
                        ' string is non-empty.
                        If DbStr(r("WeightPercentileCurrent")) <> "" Then
                            dr("WeightPercentileCurrent") = DbStr(r("WeightPercentileCurrent"))
                            HasData = True
                        End If

                    Case "LengthCurrent"
                        If DbDec(r("LengthCurrent")) > 0 Then
                            dr("LengthCurrent") = ToStrISODecimalPlaces(DbDec(r("LengthCurrent")), -1, "NrsAssessments", "IntLength")
                            HasData = True
                        End If

                    Case "LengthPercentileCurrent"
                        If DbStr(r("LengthPercentileCurrent")) <> "" Then
                            dr("LengthPercentileCurrent") = DbStr(r("LengthPercentileCurrent"))
                            HasData = True
                        End If

                    Case "HeadCircCurrent"
                        If DbDec(r("HeadCircCurrent")) > 0 Then
                            dr("HeadCircCurrent") = ToStrISODecimalPlaces(DbDec(r("HeadCircCurrent")), -1, "NrsAssessments", "IntHeadCirc")
                            HasData = True
                        End If

                    Case "HeadCircPercentileCurrent"
                        If DbStr(r("HeadCircPercentileCurrent")) <> "" Then
                            dr("HeadCircPercentileCurrent") = DbStr(r("HeadCircPercentileCurrent"))
                            HasData = True
                        End If


                    Case "GVpast7day"
                        ' Growth velocity is tested for DBNull rather than for a positive value,
                        ' so zero or negative values are written too. For example, -3.4 is
                        ' formatted with 0 places and still marks the row as having data.
                        If Not IsDBNull(r("GVpast7day")) Then
                            dr("GVpast7day") = ToStrISODecimalPlaces(DbDec(r("GVpast7day")), 0)
                            HasData = True
                        End If
                    Case "GVsinceRegainBirthWeight"
                        If Not IsDBNull(r("GVsinceRegainBirthWeight")) Then
                            dr("GVsinceRegainBirthWeight") = ToStrISODecimalPlaces(DbDec(r("GVsinceRegainBirthWeight")), 0)
                            HasData = True
                        End If

                End Select
            Next

            ' As in the other routines, a day with no recognised value leaves no row.
            If HasData Then
                _dtDailyStatusWrite.Rows.Add(dr)
            End If
        Next
    End Sub

#End Region 'Write


End Class
End Namespace
