' Builds the printed lines of a patient note: the eye exam for each eye, and the sepsis section,
' which holds infection meds, the newest CBC and active cultures. Each routine reads database rows
' for the current infant and admission, skips null or blank fields, and joins the rest into text
' lines passed to Print_Line. Print_Culture can also change data. At the four-day mark of a
' no-growth culture it asks the user whether to keep printing it and commits the answer.
' Per-culture flags on the class make that prompt happen once per culture type.
Imports System.Drawing.Printing
Imports Infragistics.Win.UltraWinTree
Imports C1.Win.C1Input
Imports Garvefen.Flowsheet
Imports System.Xml.Serialization

Namespace NNM
Partial Public Class clsFormatNotes


    ''' <summary>
    ''' Writes a Left Eye block and then a Right Eye block from one EyeExam row, with headings at
    ''' level 4 and details at level 5. A detail line that ends up empty is not printed, so an eye
    ''' with no data prints only its heading.
    ''' </summary>
    Private Sub Print_Eye_Exam(ByVal drEyeExam As DataRow)
        Dim LineOt As String

        LineOt = ""

        'Left Eye
        LineOt = "Left Eye"
        Print_Line(LineOt, 4, LineTypeEnum.DataLine)

        LineOt = ""
        ' Zone and stage share one line and each part is optional. "II" and "3" give "Zone II
        ' Stage 3", and a blank zone gives "Stage 3" alone.
        If Trim(DbStr(drEyeExam.Item("LeftZone"))) <> "" Then LineOt = "Zone " & DbStr(drEyeExam.Item("LeftZone")) & "    "
        If Trim(DbStr(drEyeExam.Item("LeftStage"))) <> "" Then LineOt = LineOt & "Stage " & DbStr(drEyeExam.Item("LeftStage"))
        If LineOt.Length > 0 Then Print_Line(LineOt, 5, LineTypeEnum.DataLine)

        LineOt = ""
        ' The "Clock hrs: " prefix is added only when at least one clock-hour column is non-null.
        ' A plus value with no clock hours therefore prints without that prefix.
        If Not IsDBNull(drEyeExam.Item("LeftClockHrsContinuous")) Or Not IsDBNull(drEyeExam.Item("LeftClockHrsIntermitant")) Then LineOt = "Clock hrs: "
        If Not IsDBNull(drEyeExam.Item("LeftClockHrsContinuous")) Then LineOt = LineOt & ToStrISODecimalPlaces(DbDbl(drEyeExam.Item("LeftClockHrsContinuous")), -1, "EyeExam", "LeftClockHrsContinuous") & " hrs continuous    "
        If Not IsDBNull(drEyeExam.Item("LeftClockHrsIntermitant")) Then LineOt = LineOt & ToStrISODecimalPlaces(DbDbl(drEyeExam.Item("LeftClockHrsIntermitant")), -1, "EyeExam", "LeftClockHrsIntermitant") & " hrs intermittent    "
        If Trim(DbStr(drEyeExam.Item("LeftPlus"))) <> "" Then LineOt = LineOt & DbStr(drEyeExam.Item("LeftPlus")) & " plus"
        If LineOt.Length > 0 Then Print_Line(LineOt, 5, LineTypeEnum.DataLine)

        If Not IsDBNull(drEyeExam.Item("LDetailsNormal")) Then
            ' The column holds a list of flowsheet code IDs, which is expanded to its readable
            ' entries before printing.
            LineOt = "Normal: " & NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(DbStr(drEyeExam.Item("LDetailsNormal")))
            Print_Line(LineOt, 5, LineTypeEnum.DataLine)
        End If

        If Not IsDBNull(drEyeExam.Item("LDetailsAbnormal")) Then
            LineOt = "Abnormal: " & NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(DbStr(drEyeExam.Item("LDetailsAbnormal")))
            Print_Line(LineOt, 5, LineTypeEnum.DataLine)
        End If

        If Not IsDBNull(drEyeExam.Item("InternalLOtherFindings")) Then
            LineOt = "Other findings: " & NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(DbStr(drEyeExam.Item("InternalLOtherFindings")))
            Print_Line(LineOt, 5, LineTypeEnum.DataLine)
        End If

        'Right Eye

        LineOt = "Right Eye"
        Print_Line(LineOt, 4, LineTypeEnum.DataLine)
        LineOt = ""
        If Trim(DbStr(drEyeExam.Item("RightZone"))) <> "" Then LineOt = "Zone " & DbStr(drEyeExam.Item("RightZone")) & "    "
        If Trim(DbStr(drEyeExam.Item("RightStage"))) <> "" Then LineOt = LineOt & "Stage " & DbStr(drEyeExam.Item("RightStage"))
        If LineOt.Length > 0 Then Print_Line(LineOt, 5, LineTypeEnum.DataLine)

        LineOt = ""
        If Not IsDBNull(drEyeExam.Item("RightClockHrsContinuous")) Or Not IsDBNull(drEyeExam.Item("RightClockHrsIntermitant")) Then LineOt = "Clock hrs: "
        If Not IsDBNull(drEyeExam.Item("RightClockHrsContinuous")) Then LineOt = LineOt & ToStrISODecimalPlaces(DbDbl(drEyeExam.Item("RightClockHrsContinuous")), -1, "EyeExam", "RightClockHrsContinuous") & " hrs continuous    "
        If Not IsDBNull(drEyeExam.Item("RightClockHrsIntermitant")) Then LineOt = LineOt & ToStrISODecimalPlaces(DbDbl(drEyeExam.Item("RightClockHrsIntermitant")), -1, "EyeExam", "RightClockHrsIntermitant") & " hrs intermittent    "
        If Trim(DbStr(drEyeExam.Item("RightPlus"))) <> "" Then LineOt = LineOt & DbStr(drEyeExam.Item("RightPlus")) & " plus"
        If LineOt.Length > 0 Then Print_Line(LineOt, 5, LineTypeEnum.DataLine)

        If Not IsDBNull(drEyeExam.Item("RDetailsNormal")) Then
            LineOt = "Normal: " & NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(DbStr(drEyeExam.Item("RDetailsNormal")))
            Print_Line(LineOt, 5, LineTypeEnum.DataLine)
        End If

        If Not IsDBNull(drEyeExam.Item("RDetailsAbnormal")) Then
            LineOt = "Abnormal: " & NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(DbStr(drEyeExam.Item("RDetailsAbnormal")))
            Print_Line(LineOt, 5, LineTypeEnum.DataLine)
        End If

        If Not IsDBNull(drEyeExam.Item("InternalROtherFindings")) Then
            LineOt = "Other findings: " & NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(DbStr(drEyeExam.Item("InternalROtherFindings")))
            Print_Line(LineOt, 5, LineTypeEnum.DataLine)
        End If

        ' Comments print at heading level, below both eye blocks.
        If Trim(DbStr(drEyeExam.Item("Comments"))) <> "" Then
            LineOt = "Comments: " & DbStr(drEyeExam.Item("Comments"))
            Print_Line(LineOt, 4, LineTypeEnum.DataLine)
        End If

        Print_Line(LineOt, 4, LineTypeEnum.DataLine)

    End Sub

    ''' <summary>
    ''' Packs stage and plus into one number, with the stage in the whole part and the plus in the
    ''' hundredths. Stage "III" with Plus "Moderate" gives 3.02, and "Normal" with "Full" gives
    ''' 0.13. An unrecognised stage leaves 0, so only the plus fraction remains. An unrecognised
    ''' plus adds nothing, and matching is exact and case-sensitive.
    ''' </summary>
    Private Function EyeExam_Value(ByVal Stage As String, ByVal Plus As String) As Double
        EyeExam_Value = 0

        Select Case Stage
            Case "Normal", "0"
                ' Normal and Immature map to tenths, so they rank above an unknown stage (0) and
                ' below Stage I (1).
                EyeExam_Value = 0.1
            Case "Immature"
                EyeExam_Value = 0.2
            Case "I"
                EyeExam_Value = 1
            Case "II"
                EyeExam_Value = 2
            Case "III"
                EyeExam_Value = 3
            Case "IV"
                EyeExam_Value = 4
            Case "V"
                EyeExam_Value = 5
        End Select

        Select Case Plus
            Case "Mild"
                EyeExam_Value = EyeExam_Value + 0.01
            Case "Moderate"
                EyeExam_Value = EyeExam_Value + 0.02
            Case "Full"
                EyeExam_Value = EyeExam_Value + 0.03
            Case "S"
                EyeExam_Value = EyeExam_Value + 0.04
        End Select

    End Function


    ''' <summary>
    ''' Sets the sepsis section order: infection meds, then the CBC lines, then the cultures in a
    ''' fixed order. Each culture gets its own done flag, so its no-growth prompt is offered at most
    ''' once.
    ''' </summary>
    Private Sub Format_Sepsis_Lines()
        Ordered_Meds_For("Infection")

        Format_Sepsis_Line_Get_CBC()

        Print_Culture("bloodculture", BloodCulturePrintCheckDone)
        Print_Culture("urineculture", UrineCulturePrintCheckDone)
        Print_Culture("spinalfluidculture", SpinalCulturePrintCheckDone)
        Print_Culture("trachealaspirateculture", TrachCulturePrintCheckDone)
        Print_Culture("nasalculture", NasalCulturePrintCheckDone)
    End Sub

    ''' <summary>
    ''' Prints up to two lines from the single newest CBC row for this admission. The first holds
    ''' counts and Segs, the second holds the rest of the differential. Each line ends with the draw
    ''' date and time.
    ''' </summary>
    Private Sub Format_Sepsis_Line_Get_CBC()
        Dim LineOt As String
        Dim dtCBC As DataTable = Nothing

        ' ClinicalDataTimeFrame is appended directly to the WHERE clause, before the ORDER BY. It
        ' must therefore be a complete SQL condition fragment or an empty string. Sorting by date
        ' and then time makes TOP 1 the most recent draw.
        ICLADO.CreateAndFillDt("Select top 1 * from CBC where OrgID = " & SQLStr(Infant.OrgID) & " AND PatientID = " & SQLInt(Infant.PatientID) & " AND AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & _
                                Me.ClinicalDataTimeFrame & " order by datadate desc, datatime desc", dtCBC)

        If dtCBC.Rows.Count <= 0 Then Exit Sub
        Dim drCBC As DataRow

        drCBC = dtCBC.Rows(0)
        LineOt = ""
        ' WBC and platelets go through ToStrDbK, which appends "K". The other values are formatted
        ' without a suffix.
        If Not IsDBNull(drCBC.Item("WBC")) Then LineOt = LineOt & "WBC " & ToStrDbK(DbDbl(drCBC.Item("WBC"))) & "   "
        If Not IsDBNull(drCBC.Item("Hgb")) Then LineOt = LineOt & "Hgb " & ToStrISODecimalPlaces(DbDbl(drCBC.Item("Hgb"))) & "   "
        If Not IsDBNull(drCBC.Item("Hct")) Then LineOt = LineOt & "Hct " & ToStrISODecimalPlaces(DbDbl(drCBC.Item("Hct"))) & "   "
        If Not IsDBNull(drCBC.Item("Pit")) Then LineOt = LineOt & "Plt " & ToStrDbK(DbDbl(drCBC.Item("Pit"))) & "   "
        If Not IsDBNull(drCBC.Item("Segs")) Then LineOt = LineOt & "Segs " & ToStrISODecimalPlaces(DbDbl(drCBC.Item("Segs"))) & "   "
        ' A line is printed only if at least one value was present. This keeps a row with only
        ' nulls from producing a bare " on <date>".
        If Trim(LineOt) <> "" Then
            LineOt = LineOt & " on " & DbDateTimeCombineStr(drCBC.Item("DataDate"), drCBC.Item("DataTime"))
            If DarFormat Then
                LineOt = "D:  " & LineOt
            End If
            Print_Line(LineOt, 3)
        End If
        LineOt = ""
        If Not IsDBNull(drCBC.Item("Bands")) Then LineOt = LineOt & "Bands " & ToStrISODecimalPlaces(DbDbl(drCBC.Item("Bands"))) & "   "
        If Not IsDBNull(drCBC.Item("Meta")) Then LineOt = LineOt & "Meta " & ToStrISODecimalPlaces(DbDbl(drCBC.Item("Meta"))) & "   "
        If Not IsDBNull(drCBC.Item("Lymphs")) Then LineOt = LineOt & "Lymphs " & ToStrISODecimalPlaces(DbDbl(drCBC.Item("Lymphs"))) & "   "
        If Not IsDBNull(drCBC.Item("Monos")) Then LineOt = LineOt & "Monos " & ToStrISODecimalPlaces(DbDbl(drCBC.Item("Monos"))) & "   "
        If Not IsDBNull(drCBC.Item("Eosino")) Then LineOt = LineOt & "Eosino " & ToStrISODecimalPlaces(DbDbl(drCBC.Item("Eosino"))) & "   "
        If Not IsDBNull(drCBC.Item("Base")) Then LineOt = LineOt & "Base " & ToStrISODecimalPlaces(DbDbl(drCBC.Item("Base"))) & "   "

        If Trim(LineOt) <> "" Then
            LineOt = LineOt & " on " & DbDateTimeCombineStr(drCBC.Item("DataDate"), drCBC.Item("DataTime"))
            If DarFormat Then
                LineOt = "D:  " & LineOt
            End If
            Print_Line(LineOt, 3)
        End If

    End Sub

    ''' <summary>
    ''' CultureType names the culture table. It is also used to build the results table name
    ''' (CultureType &amp; "Results") and the ID column name (CultureType &amp; "ID"). Any value
    ''' passed in must therefore match those schema names.
    ''' </summary>
    Private Sub Print_Culture(ByVal CultureType As String, ByVal PrintCheckDone As Boolean) 'CultureType = bloodculture, urineculture, spinalfluidculture, trachealaspirateculture, nasalculture
        Dim LineOt As String
        Dim CultureName As String

        LineOt = ""
        CultureName = ""

        ' An unmapped CultureType leaves CultureName empty. The prompt then names no culture, and
        ' no done flag is set at the end.
        Select Case LCase(CultureType)
            Case "bloodculture"
                CultureName = "blood culture"
            Case "urineculture"
                CultureName = "urine culture"
            Case "spinalfluidculture"
                CultureName = "spinal fluid culture"
            Case "trachealaspirateculture"
                CultureName = "tracheal aspirate culture"
            Case "nasalculture"
                CultureName = "nasal culture"
        End Select

        Dim dtCulture As DataTable = Nothing

        ' Only rows drawn at or before the retrieval end, and still marked to print, are fetched,
        ' newest first.
        ICLADO.CreateAndFillDt("Select * from " & CultureType & " where PatientID = " & SQLInt(Infant.PatientID) & " and orgid = " & SQLStr(Infant.OrgID) & " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & _
                                " and DataDate + datatime  <= " & SQLDateTime(DataRetrievalEndDateTime, True) & " and ContinuePrinting <> 0 order by datadate desc, datatime desc", dtCulture)

        For Each drCulture As DataRow In dtCulture.Rows
            ' PrintCheckDone is passed ByVal, so setting it True below affects only this loop. The
            ' check therefore runs only on the first row returned, which is the most recent
            ' culture. Older rows are never prompted.
            If PrintCheckDone = False Then
                ' Fires only when the retrieval end date is exactly four days after the draw date
                ' and the result is exactly "N. G.". A culture drawn on the 3rd is checked only on
                ' a note ending on the 7th.
                If DbDate(drCulture.Item("DataDate")).AddDays(4) = DataRetrievalEndDateTime.Date AndAlso DbStr(drCulture.Item("Result")) = "N. G." Then
                    If MessageBox.Show("The " & CultureName & " drawn on " & DbDateTimeCombineStr(drCulture("DataDate"), drCulture("DataTime")) & " is N.G. after 4 days.  Do you want this culture to continue to print on the note?", "", MessageBoxButtons.YesNo) = DialogResult.No Then
                        ' The answer No is saved through the culture object so that later notes
                        ' skip this culture.
                        Dim CultureObject As mdlNNMCultureBase = mdlNNMCultureBase.GetCulture(Me.Infant, CultureType, DbInt(drCulture(CultureType & "ID")))

                        CultureObject.FieldBool("ContinuePrinting") = False
                        CultureObject.Commit()
                        ' The committed values are copied back into the row so that the
                        ' ContinuePrinting test below sees False. Without this copy, the culture
                        ' would still print on this note.
                        For Each CultureColumn As DataColumn In dtCulture.Columns
                            drCulture.Item(CultureColumn) = CultureObject.Item(CultureColumn.ColumnName)
                        Next
                    End If
                End If
                PrintCheckDone = True
            End If

            If DbBool(drCulture.Item("ContinuePrinting")) Then
                Dim OrganismDescription As String = ""
                Dim dtResults As DataTable = Nothing

                ' Left join on Pathogens, so a result row with no matching pathogen gives a null
                ' description.
                ICLADO.CreateAndFillDt("Select Description from " & CultureType & "Results " & _
                " Left join Pathogens on " & CultureType & "Results .PathogenID = Pathogens.PathogenID" & _
                " Where " & CultureType & "ID  = " & SQLDbl(drCulture.Item(CultureType & "ID")), dtResults)

                For Each drCultureResult As DataRow In dtResults.Rows
                    OrganismDescription = OrganismDescription & DbStr(drCultureResult.Item("Description")) & ", "
                Next

                ' Removes the trailing separator. "A, B, " trims to "A, B," and then to "A, B".
                OrganismDescription = Trim(OrganismDescription).TrimEnd(","c)

                ' The day count is calendar days from the draw date to the retrieval end date. A
                ' draw on the 3rd with an end date on the 7th gives "@ 4 days".
                LineOt = StrConv(CultureName, VbStrConv.ProperCase) & "    Drawn " & ToStrISODateFmt(DbDate(drCulture.Item("DataDate"))) & "    " & DbStr(drCulture.Item("Result")) & "  " & OrganismDescription & "    @ " & CStr(DateDiff(DateInterval.Day, DbDate(drCulture.Item("DataDate")), DataRetrievalEndDateTime.Date)) & " days "
                If DarFormat Then
                    LineOt = "D:  " & LineOt
                End If
                Print_Line(LineOt, 3)
            End If
        Next


        ' Records on the class that this culture type has been checked. The next call then
        ' receives True and skips the prompt, even if no rows were found this time.
        Select Case LCase(CultureName)
            Case "blood culture"
                BloodCulturePrintCheckDone = True
            Case "urine culture"
                UrineCulturePrintCheckDone = True
            Case "spinal fluid culture"
                SpinalCulturePrintCheckDone = True
            Case "tracheal aspirate culture"
                TrachCulturePrintCheckDone = True
            Case "nasal culture"
                NasalCulturePrintCheckDone = True
        End Select


    End Sub


    ''' <summary>
    ''' A count in thousands, as the note shows WBC and platelets: the value and "K".
    ''' </summary>
    Private Function ToStrDbK(ByVal Value As Double) As String
        Return ToStrISODecimalPlaces(Value) & "K"
    End Function

End Class
End Namespace
