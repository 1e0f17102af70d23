' Builds the nutrition-lab section of a note from the current patient's active admission. It runs
' six queries, each covering the 30 days up to DataRetrievalEndDateTime, against neoprofile, blood
' gas, liver panel, CBC, bilirubin and special exam tables. For each analyte it takes the most
' recent row holding a value and prints one line: label, formatted value, then the combined date
' and time, through Print_Line with the argument 3. The order of the queries fixes the order of
' lines in the note, with special exams last and sorted by name. Infant, DataRetrievalEndDateTime,
' CreateAndFillDt and Print_Line come from the rest of the partial class.
Imports C1.Win.C1TrueDBGrid
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win

Namespace NNM
Partial Public Class clsFormatNotes
#Region "Format Cli Lines"
    Private Sub Format_NutritionLabs_Lines()

        ' Reused for every printed line; most blocks overwrite it with "=", but the bilirubin
        ' block appends with "&=" and so resets it first.
        Dim StrLine As String = ""


        'Neoprofiles
        Dim NpDt As DataTable = Nothing
        ' The window's upper bound compares DataDate + DataTime, so a reading later on the end day
        ' than the end time is left out. The lower bound compares DataDate alone against the end
        ' minus 30 days.
        CreateAndFillDt(" SELECT * from NeoProfile where  orgid = " & SQLStr(Infant.OrgID) & _
                                                  " and PatientID = " & SQLInt(Infant.PatientID) & _
                                                  " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & _
                                                  " and DataDate + DataTime <= " & SQLDateTime(DataRetrievalEndDateTime, True) & _
                                                  " and DataDate >= " & SQLDateTime(DataRetrievalEndDateTime.AddDays(-30), True) & _
                                                  " order by datadate desc, datatime desc", _
                         NpDt)

        ' Reassigned by every Select below; element 0 is always the newest matching row because
        ' each Select passes its own descending sort.
        Dim DRS() As DataRow

        ' When the query returns no rows, every neoprofile line is skipped. Otherwise each analyte
        ' is filtered separately, so lines can come from different draws: if Na was charted today
        ' but K only yesterday, Sodium shows today's time and Potassium shows yesterday's.
        If NpDt.Rows.Count > 0 Then

            ' The sort string is repeated here because DataTable.Select returns rows in its own
            ' sort order, not in the order of the SQL query.
            DRS = NpDt.Select("Na is not null", "DataDate desc, DataTime desc")
            If DRS.Count > 0 Then
                ' The table and column names passed to ToStrISODecimalPlaces select the formatting
                ' for this field; four spaces separate the value from the date and time.
                StrLine = "Sodium: " & GenericADO.DbDbl(DRS(0)("Na")).ToStrISODecimalPlaces(, "Neoprofile", "Na") & "    " & GenericADO.DbDateTimeCombineStr(DRS(0)("DataDate"), DRS(0)("DataTime"))
                Print_Line(StrLine, 3)
            End If

            DRS = NpDt.Select("K is not null", "DataDate desc, DataTime desc")
            If DRS.Count > 0 Then
                StrLine = "Potassium: " & GenericADO.DbDbl(DRS(0)("K")).ToStrISODecimalPlaces(, "Neoprofile", "K") & "    " & GenericADO.DbDateTimeCombineStr(DRS(0)("DataDate"), DRS(0)("DataTime"))
                Print_Line(StrLine, 3)
            End If

            DRS = NpDt.Select("Cl is not null", "DataDate desc, DataTime desc")
            If DRS.Count > 0 Then
                StrLine = "Chloride: " & GenericADO.DbDbl(DRS(0)("Cl")).ToStrISODecimalPlaces(, "Neoprofile", "Cl") & "    " & GenericADO.DbDateTimeCombineStr(DRS(0)("DataDate"), DRS(0)("DataTime"))
                Print_Line(StrLine, 3)
            End If

            ' Ionized and total calcium are separate columns and print as separate lines, each
            ' with its own most recent time.
            DRS = NpDt.Select("IonizedCa is not null", "DataDate desc, DataTime desc")
            If DRS.Count > 0 Then
                StrLine = "Ionized Calcium: " & GenericADO.DbDbl(DRS(0)("IonizedCa")).ToStrISODecimalPlaces(, "Neoprofile", "IonizedCa") & "    " & GenericADO.DbDateTimeCombineStr(DRS(0)("DataDate"), DRS(0)("DataTime"))
                Print_Line(StrLine, 3)
            End If

            DRS = NpDt.Select("Ca is not null", "DataDate desc, DataTime desc")
            If DRS.Count > 0 Then
                StrLine = "Calcium: " & GenericADO.DbDbl(DRS(0)("Ca")).ToStrISODecimalPlaces(, "Neoprofile", "Ca") & "    " & GenericADO.DbDateTimeCombineStr(DRS(0)("DataDate"), DRS(0)("DataTime"))
                Print_Line(StrLine, 3)
            End If

            DRS = NpDt.Select("Glucose is not null", "DataDate desc, DataTime desc")
            If DRS.Count > 0 Then
                StrLine = "Glucose: " & GenericADO.DbDbl(DRS(0)("Glucose")).ToStrISODecimalPlaces(, "Neoprofile", "Glucose") & "    " & GenericADO.DbDateTimeCombineStr(DRS(0)("DataDate"), DRS(0)("DataTime"))
                Print_Line(StrLine, 3)
            End If

            ' The label printed ("CRP") differs from the column name filtered on.
            DRS = NpDt.Select("CReactiveProtein is not null", "DataDate desc, DataTime desc")
            If DRS.Count > 0 Then
                StrLine = "CRP: " & GenericADO.DbDbl(DRS(0)("CReactiveProtein")).ToStrISODecimalPlaces(, "Neoprofile", "CReactiveProtein") & "    " & GenericADO.DbDateTimeCombineStr(DRS(0)("DataDate"), DRS(0)("DataTime"))
                Print_Line(StrLine, 3)
            End If

            DRS = NpDt.Select("Triglyceride is not null", "DataDate desc, DataTime desc")
            If DRS.Count > 0 Then
                StrLine = "Triglycerides: " & GenericADO.DbDbl(DRS(0)("Triglyceride")).ToStrISODecimalPlaces(, "Neoprofile", "Triglyceride") & "    " & GenericADO.DbDateTimeCombineStr(DRS(0)("DataDate"), DRS(0)("DataTime"))
                Print_Line(StrLine, 3)
            End If
        End If

        Dim Bgdt As DataTable = Nothing
        ' Same window and patient filter as above; only CO2 is read from this table.
        CreateAndFillDt(" SELECT * from NrsBloodGases where  orgid = " & SQLStr(Infant.OrgID) & _
                                                  " and PatientID = " & SQLInt(Infant.PatientID) & _
                                                  " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & _
                                                  " and DataDate + DataTime <= " & SQLDateTime(DataRetrievalEndDateTime, True) & _
                                                  " and DataDate >= " & SQLDateTime(DataRetrievalEndDateTime.AddDays(-30), True) & _
                                                  " order by datadate desc, datatime desc", _
                         Bgdt)

        If Bgdt.Rows.Count > 0 Then
            'CO2
            DRS = Bgdt.Select("CO2 is not null", "DataDate desc, DataTime desc")
            If DRS.Count > 0 Then
                StrLine = "CO2: " & GenericADO.DbDbl(DRS(0)("CO2")).ToStrISODecimalPlaces(, "NrsBloodGases", "CO2") & "    " & GenericADO.DbDateTimeCombineStr(DRS(0)("DataDate"), DRS(0)("DataTime"))
                Print_Line(StrLine, 3)
            End If
        End If

        Dim LFTSdt As DataTable = Nothing
        ' Only Phosphorus and AlkPHos are read from this liver-panel table.
        CreateAndFillDt(" SELECT * from LFTs where  orgid = " & SQLStr(Infant.OrgID) & _
                                                  " and PatientID = " & SQLInt(Infant.PatientID) & _
                                                  " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & _
                                                  " and DataDate + DataTime <= " & SQLDateTime(DataRetrievalEndDateTime, True) & _
                                                  " and DataDate >= " & SQLDateTime(DataRetrievalEndDateTime.AddDays(-30), True) & _
                                                  " order by datadate desc, datatime desc", _
                         LFTSdt)

        If LFTSdt.Rows.Count > 0 Then
            'Phosphorus
            DRS = LFTSdt.Select("Phosphorus is not null", "DataDate desc, DataTime desc")
            If DRS.Count > 0 Then
                StrLine = "Phosphorus: " & GenericADO.DbDbl(DRS(0)("Phosphorus")).ToStrISODecimalPlaces(, "LFTs", "Phosphorus") & "    " & GenericADO.DbDateTimeCombineStr(DRS(0)("DataDate"), DRS(0)("DataTime"))
                Print_Line(StrLine, 3)
            End If

            'AlkPHos
            DRS = LFTSdt.Select("AlkPHos is not null", "DataDate desc, DataTime desc")
            If DRS.Count > 0 Then
                StrLine = "Alkaline Phosphatase: " & GenericADO.DbDbl(DRS(0)("AlkPHos")).ToStrISODecimalPlaces(, "LFTs", "AlkPHos") & "    " & GenericADO.DbDateTimeCombineStr(DRS(0)("DataDate"), DRS(0)("DataTime"))
                Print_Line(StrLine, 3)
            End If
        End If

        Dim CbcDt As DataTable = Nothing
        ' The CBC query supplies hematocrit, hemoglobin and corrected retic, each printed from its
        ' own latest non-null row.
        CreateAndFillDt(" SELECT * from CBC where  orgid = " & SQLStr(Infant.OrgID) & _
                                                  " and PatientID = " & SQLInt(Infant.PatientID) & _
                                                  " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & _
                                                  " and DataDate + DataTime <= " & SQLDateTime(DataRetrievalEndDateTime, True) & _
                                                  " and DataDate >= " & SQLDateTime(DataRetrievalEndDateTime.AddDays(-30), True) & _
                                                  " order by datadate desc, datatime desc", _
                         CbcDt)

        If CbcDt.Rows.Count > 0 Then
            'Hct
            DRS = CbcDt.Select("Hct is not null", "DataDate desc, DataTime desc")
            If DRS.Count > 0 Then
                StrLine = "Hematocrit: " & GenericADO.DbDbl(DRS(0)("Hct")).ToStrISODecimalPlaces(, "CBC", "Hct") & "    " & GenericADO.DbDateTimeCombineStr(DRS(0)("DataDate"), DRS(0)("DataTime"))
                Print_Line(StrLine, 3)
            End If

            'Hgb
            DRS = CbcDt.Select("Hgb is not null", "DataDate desc, DataTime desc")
            If DRS.Count > 0 Then
                StrLine = "Hemoglobin: " & GenericADO.DbDbl(DRS(0)("Hgb")).ToStrISODecimalPlaces(, "CBC", "Hgb") & "    " & GenericADO.DbDateTimeCombineStr(DRS(0)("DataDate"), DRS(0)("DataTime"))
                Print_Line(StrLine, 3)
            End If

            'Retic Corrected
            DRS = CbcDt.Select("ReticCorrected is not null", "DataDate desc, DataTime desc")
            If DRS.Count > 0 Then
                StrLine = "Retic Corrected: " & GenericADO.DbDbl(DRS(0)("ReticCorrected")).ToStrISODecimalPlaces(, "CBC", "ReticCorrected") & "    " & GenericADO.DbDateTimeCombineStr(DRS(0)("DataDate"), DRS(0)("DataTime"))
                Print_Line(StrLine, 3)
            End If

        End If

        Dim BiliDt As DataTable = Nothing
        ' The bilirubin query yields at most one combined line for total and direct values.
        CreateAndFillDt(" SELECT * from Bili where  orgid = " & SQLStr(Infant.OrgID) & _
                                                  " and PatientID = " & SQLInt(Infant.PatientID) & _
                                                  " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & _
                                                  " and DataDate + DataTime <= " & SQLDateTime(DataRetrievalEndDateTime, True) & _
                                                  " and DataDate >= " & SQLDateTime(DataRetrievalEndDateTime.AddDays(-30), True) & _
                                                  " order by datadate desc, datatime desc", _
                         BiliDt)

        If BiliDt.Rows.Count > 0 Then
            ' Cleared because the lines below build StrLine by appending rather than assigning.
            StrLine = ""

            'Total and direct bilirubin
            DRS = BiliDt.Select("Total is not null or Direct is not null", "DataDate desc, DataTime desc")
            If DRS.Count > 0 Then
                If Not IsDBNull(DRS(0)("Total")) Then
                    StrLine &= "Total Bili: " & GenericADO.DbDbl(DRS(0)("Total")).ToStrISODecimalPlaces(, "Bili", "Total") & "    "
                End If
                If Not IsDBNull(DRS(0)("Direct")) Then
                    StrLine &= "Direct Bili: " & GenericADO.DbDbl(DRS(0)("Direct")).ToStrISODecimalPlaces(, "Bili", "Direct") & "    "
                End If

                ' Both fragments end in four spaces, so the date follows whichever value came
                ' last; two trailing spaces close the line.
                StrLine = StrLine & GenericADO.DbDateTimeCombineStr(DRS(0)("DataDate"), DRS(0)("DataTime")) & "  "
                Print_Line(StrLine, 3)
            End If

        End If


        'Add spec tests
        Dim SDt As DataTable = Nothing
        ' The left join supplies a display name for each exam code, and only rows with
        ' FluidNutrition = 1 are kept. An exam whose LabName has no matching code row still comes
        ' back, with a null SpecialExamName.
        CreateAndFillDt(" SELECT SpecialExam.*, SpecialExamName from SpecialExam   Left Join SpecialLabExamCodes on SpecialExam.LabName = SpecialLabExamCodes.SpecialExamID  Where orgid = " & SQLStr(Infant.OrgID) & _
                                      " and PatientID = " & SQLInt(Infant.PatientID) & _
                                      " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & _
                                      " and DataDate + DataTime <= " & SQLDateTime(DataRetrievalEndDateTime, True) & _
                                      " and DataDate >= " & SQLDateTime(DataRetrievalEndDateTime.AddDays(-30), True) & _
                                      " and FluidNutrition = 1  order by datadate desc, datatime desc", _
             SDt)

        Dim DTview As Data.DataView
        ' ToTable with distinct = True gives one row per exam name, so each exam prints at most
        ' once however many times it was charted.
        Dim dtSpecList As DataTable = SDt.DefaultView.ToTable(True, "SpecialExamName")
        DTview = New DataView(dtSpecList)
        'Sort on exam name
        DTview.Sort = "SpecialExamName"

        For Each drView As DataRowView In DTview

            Dim DRSpecS() As DataRow
            ' An exam row counts only if it has at least one of a numeric value, a normal flag or
            ' a positive flag. The name is passed through SQLStr to quote it inside the DataTable
            ' filter expression.
            Dim SelS As String = "SpecialExamName = " & SQLStr(drView("SpecialExamName")) & " and (LabValue is not null or Normal is not null or Positive is not null)"
            DRSpecS = SDt.Select(SelS, "DataDate desc, DataTime desc")
            If DRSpecS.Count > 0 Then
                ' The line is built from whichever of the three results the newest qualifying row
                ' holds. For example, LabValue 2.5 with Normal False and Positive null gives
                ' "Name: 2.5   Abnormal    " followed by the date and time.
                StrLine = GenericADO.DbStr(DRSpecS(0)("SpecialExamName")) & ": "
                If Not IsDBNull(DRSpecS(0)("LabValue")) Then
                    StrLine &= GenericADO.DbDbl(DRSpecS(0)("LabValue")).ToStrISODecimalPlaces(, "SpecialExam ", "LabValue") & "   "
                End If
                If Not IsDBNull(DRSpecS(0)("Normal")) Then
                    ' A non-null flag always prints one of its two words, so False shows as
                    ' Abnormal rather than being dropped.
                    If GenericADO.DbBool(DRSpecS(0)("Normal")) Then
                        StrLine &= "Normal   "
                    Else
                        StrLine &= "Abnormal   "
                    End If
                End If
                ' The positive flag is read the same way, printing Positive or Negative, and is
                ' independent of the normal flag.
                If Not IsDBNull(DRSpecS(0)("Positive")) Then
                    If GenericADO.DbBool(DRSpecS(0)("Positive")) Then
                        StrLine &= "Positive   "
                    Else
                        StrLine &= "Negative   "
                    End If
                End If

                ' A single space is added before the date, on top of the three spaces that end
                ' each result fragment.
                StrLine = StrLine & " " & GenericADO.DbDateTimeCombineStr(DRSpecS(0)("DataDate"), DRSpecS(0)("DataTime"))
                Print_Line(StrLine, 3)

            End If
        Next


    End Sub
#End Region
End Class
End Namespace
