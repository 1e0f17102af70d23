' Builds the shift-summary part of a note as a series of printed text lines, all sent to
' Print_Line with 3 as the second argument. It first works out day of life and PMA for a header,
' then queries the nurse vitals tables and merges them into one in-memory table keyed by combined
' date and time. That merged, time-sorted view feeds the vitals and BP sections, while the Airway
' and Environment sections read the raw query results. Further sections run their own queries in a
' fixed order: A&Bs, phototherapy, IVs, feedings and output. The output totals come from myFNCalcs
' rather than from the queried rows, and PadText lines up the vitals columns.
Option Strict Off
Option Explicit On

Imports C1.Win.C1TrueDBGrid
Imports Garvefen.ClientInterfaces
Imports Garvefen.ICLADO
Imports Garvefen.ICLIO

Namespace NNM
Partial Public Class clsFormatNotes

  ''' <summary>
  ''' Sections print in a fixed order, each a blank line then a header; most print " None Noted"
  ''' when their query is empty, but the vitals and BP sections print nothing under their headers in
  ''' that case.
  ''' </summary>
  Private Sub Format_ShiftSummary_Lines()
    Dim MyLine As String = ""
    Dim DOL As Integer
    ' find number of days of life ( this could occur more than once so it needs to be done in every method
    DOL = DateDiff(DateInterval.Day, Infant.BirthDate.Value, DataRetrievalEndDateTime.Date) + 1
    Dim PMA As String
    PMA = PMAString(Infant.GestationalAgeTotalDays.Value, Infant.BirthDate.Value, DataRetrievalEndDateTime.Date)

    Print_Line("", 3)  ' blank line 

    Print_Line("" & "On " & DataRetrievalEndDateTime.Date.ToStrISODateFmt & "  DOL: " & DOL.ToStrISO & "  PMA: " & PMA & "  Working Wt: " & MyWW.fo.Value.ToStrISODecimalPlaces(0, "", "") & " (" & MyWW.fo.WeightDateTime.ToStrISODateTimeFmt & ")", 3)
    Print_Line("", 3)  ' blank line 

    Dim tableVitals1NRS As DataTable
    tableVitals1NRS = Nothing
    ' ClinicalDataTimeFrame is pasted straight into the WHERE clause between two conditions, so it
    ' must be empty or start with its own " and" for the SQL to stay valid. Only unrevised rows
    ' with at least one of environment, temp, HR, BP or respirations are returned; Env is a
    ' description string the database function builds from InternalTempEnvID.
    CreateAndFillDt("Select *, dbo.FSCodesDescToString(InternalTempEnvID, ', ') as Env " &
                    "from nrsVitals1 where " &
                    " orgid = " & Infant.OrgID.SQLStr() &
                    " and PatientID = " & Infant.PatientID.SQLInt() &
                    ClinicalDataTimeFrame &
                    " and Revised = 0 " &
                    " and ((InternalTempEnvID is not null and InternalTempEnvID <>'') " &
                    "      Or TempPTAxillary Is Not null " &
                    "      Or HeartRate Is Not null " &
                    "      Or BPText Is Not null " &
                    "      Or Respirations Is Not null ) " &
                    " order by datadate + datatime ", tableVitals1NRS)

    Dim tableVitalsNRS As DataTable
    tableVitalsNRS = Nothing
    ' Only unrevised nrsVitals rows carrying some oxygen data (sats, O2 percent or mode) are
    ' fetched.
    CreateAndFillDt("Select * from nrsVitals where " &
                    " orgid = " & Infant.OrgID.SQLStr() &
                    " And PatientID = " & Infant.PatientID.SQLInt() &
                    ClinicalDataTimeFrame &
                    " And Revised = 0 " &
                    " And (O2SatPre Is Not null Or O2SatPost Is Not null   " &
                    "    or O2Percent is not null or O2Mode is not null) " &
                    " order by datadate + datatime ", tableVitalsNRS)

    ' MyDt combines both vitals sources so a temperature and an O2 sat taken at the same timestamp
    ' print on one line in the vitals section.
    Dim MyDt As New DataTable
    MyDt.Columns.Add("DataDateTime", GetType(DateTime))
    MyDt.Columns.Add("TempPTAxillary", GetType(Decimal))
    MyDt.Columns.Add("HeartRate", GetType(Decimal))
    MyDt.Columns.Add("BPText", GetType(String))
    MyDt.Columns.Add("Respirations", GetType(Decimal))
    MyDt.Columns.Add("Env", GetType(String))

    MyDt.Columns.Add("O2SatPre", GetType(Decimal))
    MyDt.Columns.Add("O2SatPost", GetType(Decimal))

    MyDt.Columns.Add("O2Percent", GetType(Decimal))
    MyDt.Columns.Add("O2Mode", GetType(String))

    'add rows for airway form
    For Each Dr1 As DataRow In tableVitals1NRS.Rows
      Dim MyDr As DataRow = MyDt.NewRow
      ' The combined date and time becomes the key that the O2 rows are matched against below.
      MyDr("DataDateTime") = DbDateTimeCombine(Dr1("DataDate"), Dr1("DataTime"))
      MyDr("TempPTAxillary") = Dr1("TempPTAxillary")
      MyDr("HeartRate") = Dr1("HeartRate")
      MyDr("BPText") = Dr1("BPText")
      MyDr("Respirations") = Dr1("Respirations")
      MyDr("BPText") = Dr1("BPText")
      MyDr("Env") = Dr1("Env")   '- the description of the env.
      MyDt.Rows.Add(MyDr)
    Next

    'add the O2 Sat Values from the Vitals table
    Dim Dt As DateTime = Nothing
    For Each Dr1 As DataRow In tableVitalsNRS.Rows
      Dt = DbDateTimeCombine(Dr1("DataDate"), Dr1("DataTime"))
      ' Matching is on exact timestamp and only the first match is updated. Example: a nrsVitals1
      ' row at 08:00 plus nrsVitals rows at 08:00 and 09:00 gives the 08:00 row its O2 values and
      ' a new 09:00 row with only O2 fields. A later nrsVitals row with the same timestamp
      ' overwrites the earlier one's values.
      Dim DrArr() As DataRow = MyDt.Select("DataDateTime = " & Dt.SQLDateTime())
      If DrArr.Count > 0 Then
        DrArr(0)("O2SatPre") = Dr1("O2SatPre")
        DrArr(0)("O2SatPost") = Dr1("O2SatPost")
        DrArr(0)("O2Percent") = Dr1("O2Percent")

        DrArr(0)("O2Mode") = Dr1("O2Mode")
      Else
        'add a row
        Dim MyDr As DataRow = MyDt.NewRow
        MyDr("DataDateTime") = DbDateTimeCombine(Dr1("DataDate"), Dr1("DataTime"))
        MyDr("O2SatPre") = Dr1("O2SatPre")
        MyDr("O2SatPost") = Dr1("O2SatPost")
        MyDr("O2Percent") = Dr1("O2Percent")
        MyDr("O2Mode") = Dr1("O2Mode")
        MyDt.Rows.Add(MyDr)
      End If
    Next

    'Sort by DataDateTime
    Dim MyView As DataView = MyDt.DefaultView
    ' Only the view is sorted, not the table. Rows appended from the second query therefore only
    ' appear in time order when the later loops walk MyView.
    MyView.Sort = "DataDateTime"

    '*************Airway *******************

    '-----------------------------------------------------------------------
    ' Display on Vitals Form O2 Mode, Percent and Non blank of O2SatsPre or O2SatsPost
    '-----------------------------------------------------------------------

    Print_Line(" ", 3)
    Print_Line("Airway", 3)
    Dim selOxyTherapy As DataRow()

    ' This reads tableVitalsNRS directly, so only rows with an O2 mode are listed here. Sats
    ' recorded without a mode appear only in the vitals section.
    selOxyTherapy = tableVitalsNRS.Select("O2Mode Is Not Null", "DataDate ASC, Datatime ASC")
    If selOxyTherapy.Count > 0 Then

      For Each dr As DataRow In selOxyTherapy
        MyLine = " " & DbDateTimeCombine(dr("DataDate"), dr("DataTime")).ToStrISODateTimeFmt
        MyLine = MyLine & " " & DbStr(dr("O2Mode"))
        If (Not IsDBNull(dr("O2Percent"))) Then
          MyLine = MyLine & " O2%: " & DbDec(dr("O2Percent")).ToStrISODecimalPlaces(-1, "NrsVitals", "O2Percent")
        End If
        If (Not IsDBNull(dr("O2SatPre"))) Then
          MyLine = MyLine & "  SaO2Pre: " & DbDec(dr("O2SatPre")).ToStrISODecimalPlaces(-1, "NrsVitals", "O2SatPre")
        End If
        If (Not IsDBNull(dr("O2SatPost"))) Then
          MyLine = MyLine & "  SaO2Post: " & DbDec(dr("O2SatPost")).ToStrISODecimalPlaces(-1, "NrsVitals", "O2SatPost")
        End If
        Print_Line(MyLine, 3)
      Next

    Else
      Print_Line(" No O2 Therapy Noted", 3)
    End If

    '*************** Apneas and Bradycardias **************
    Print_Line(" ", 3) '  blank line
    Print_Line("Apneas and Bradycardias ", 3)
    ' The body of this section comes entirely from Print_ABs_Lines_for_Shift_Summary.
    Print_ABs_Lines_for_Shift_Summary(True)

    '******* Vitals - (Temp, HR, RR, O2 Sats) ////////
    Print_Line(" ", 3) ' blank line
    Print_Line("Vitals - (Temp, HR, RR, O2 Sats) ", 3)
    Dim FieldText = ""
    For Each dr As DataRowView In MyView
      ' The columns use fixed widths: 16 for the time, 12 for temp, 9 each for HR and RR, and 13
      ' for SaO2Pre. A missing value becomes blanks of that width so later columns stay aligned.
      ' SaO2Post is last and is not padded.
      MyLine = " " & PadText(DbDateTime(dr("DataDateTime")).ToStrISODateTimeFmt, 16)
      If (Not IsDBNull(dr("TempPTAxillary"))) Then
        FieldText = "Temp: " & DbDec(dr("TempPTAxillary")).ToStrISODecimalPlaces(-1, "NrsVitals1", "TempPTAxillary")
      Else
        FieldText = ""
      End If
      MyLine = MyLine & PadText(FieldText, 12)

      If (Not IsDBNull(dr("HeartRate"))) Then
        FieldText = "HR: " & DbDec(dr("HeartRate")).ToStrISODecimalPlaces(-1, "NrsVitals1", "HeartRate")
      Else
        FieldText = ""
      End If
      MyLine = MyLine & PadText(FieldText, 9)

      If (Not IsDBNull(dr("Respirations"))) Then
        FieldText = "RR: " & DbDec(dr("Respirations")).ToStrISODecimalPlaces(-1, "NrsVitals1", "Respirations")
      Else
        FieldText = ""
      End If
      MyLine = MyLine & PadText(FieldText, 9)

      If (Not IsDBNull(dr("O2SatPre"))) Then
        FieldText = ("SaO2Pre: " & DbDec(dr("O2SatPre")).ToStrISODecimalPlaces(-1, "NrsVitals", "O2SatPre"))
      Else
        FieldText = ""
      End If

      MyLine = MyLine & PadText(FieldText, 13)

      If (Not IsDBNull(dr("O2SatPost"))) Then
        FieldText = "SaO2Post: " & DbDec(dr("O2SatPost")).ToStrISODecimalPlaces(-1, "NrsVitals", "O2SatPost")
      Else
        FieldText = ""
      End If

      MyLine = MyLine & FieldText
      Print_Line(MyLine, 3)
    Next

    '******************  Vitals - (BP)  *************
    Print_Line(" ", 3) '  blank line
    Print_Line("Vitals - (BP) ", 3)
    For Each dr As DataRowView In MyView
      ' Rows with empty BP text are skipped, which includes rows that came only from the O2 query.
      If (DbStr(dr("BPText")) <> "") Then
        MyLine = " " & DbDateTime(dr("DataDateTime")).ToStrISODateTimeFmt
        MyLine = MyLine & " " & DbStr(dr("BPText"))
        Print_Line(MyLine, 3)
      End If
    Next
    '************ Environment *****************
    Print_Line(" ", 3) ' blank line
    Print_Line("Environment", 3)

    Dim selEnv As DataRow()
    ' Environment rows are sorted ascending by date then time, so index 0 is the earliest and the
    ' last index is the latest. With exactly one row, a single "First and Last" line is printed
    ' instead of two.
    selEnv = tableVitals1NRS.Select("InternalTempEnvID Is Not Null And InternalTempEnvID <> ''", "DataDate, DataTime ASC")

    If selEnv.Count > 0 Then
      MyLine = ""
      MyLine = DbDateTimeCombine(selEnv(0)("DataDate"), selEnv(0)("DataTime")).ToStrISODateTimeFmt
      MyLine = MyLine & " " & DbStr(selEnv(0)("Env"))

      ' TempOfENV is available here because the first query selected every column.
      If Not IsDBNull(selEnv(0)("TempOfENV")) Then
        MyLine = MyLine & "  Env Temp: " & DbDec(selEnv(0)("TempOfENV")).ToStrISODecimalPlaces(-1, "NrsVitals1", "TempOfENV")
      End If
      If selEnv.Count = 1 Then
        MyLine = " First and Last: " & MyLine
        Print_Line(MyLine, 3)
      Else
        MyLine = " First: " & MyLine
        Print_Line(MyLine, 3)
        ' LastIndex holds the index of the latest environment row.
        Dim LastIndex As Integer = selEnv.Count - 1

        MyLine = " Last: " & DbDateTimeCombine(selEnv(LastIndex)("DataDate"), selEnv(LastIndex)("DataTime")).ToStrISODateTimeFmt
        MyLine = MyLine & " " & DbStr(selEnv(LastIndex)("Env"))
        If Not IsDBNull(selEnv(LastIndex)("TempOfENV")) Then
          MyLine = MyLine & "  Env Temp: " & DbDec(selEnv(LastIndex)("TempOfENV")).ToStrISODecimalPlaces(-1, "NrsVitals1", "TempOfENV")
        End If
        Print_Line(MyLine, 3)
      End If
    Else
      Print_Line(" None Noted", 3)
    End If

    '******************* Phototherapy **********************
    Print_Line(" ", 3) ' blank line
    Print_Line("Phototherapy", 3)
    Dim tablePhoto As DataTable
    tablePhoto = Nothing
    ' Top 1 with a descending sort returns only the most recent environment record in the time
    ' frame. Its therapy description is built by the same database function used for Env.
    CreateAndFillDt("Select top 1 *, dbo.FSCodesDescToString(InternalPhotoTherapyText, ', ') as Therapy from NrsEnvironments where " &
                    " orgid = " & Infant.OrgID.SQLStr() &
                    " And PatientID = " & Infant.PatientID.SQLInt() &
                    ClinicalDataTimeFrame &
                    " And Revised = 0 " &
                    " order by datadate + datatime Desc", tablePhoto)

    If tablePhoto.Rows.Count > 0 Then
      MyLine = " As of: " & DbDateTimeCombine(tablePhoto.Rows(0)("DataDate"), tablePhoto.Rows(0)("DataTime")).ToStrISODateTimeFmt
      ' A latest record with blank phototherapy text still prints its "As of" time, followed by
      ' None Noted.
      If Trim(DbStr(tablePhoto.Rows(0)("InternalPhototherapyText"))) <> "" Then
        MyLine = MyLine & " " & DbStr(tablePhoto.Rows(0)("Therapy"))
        Print_Line(MyLine, 3)
      Else
        MyLine = MyLine & "  None Noted"
        Print_Line(MyLine, 3)
      End If

    Else
      Print_Line(" None Noted", 3)
    End If


    '************* IVs *********************
    Print_Line(" ", 3) ' blank line
    Print_Line("IVs", 3)
    Dim tableIVs As DataTable
    tableIVs = Nothing
    ' IVs are filtered by start time against the retrieval start and end, not by
    ' ClinicalDataTimeFrame. An IV started before the window is not listed even if it is still
    ' running.
    CreateAndFillDt("Select * from nrsIVs where " &
                    " orgid = " & Infant.OrgID.SQLStr() &
                    " and Revised = 0 " &
                    " and PatientID = " & Infant.PatientID.SQLInt() &
                    " and Startdate + startTime >= " & DataRetrievalStartDateTime.SQLDateTime() &
                    " and Startdate + StartTime  <= " & DataRetrievalEndDateTime.SQLDateTime() &
                    " order by Startdate + StartTime ", tableIVs)

    If tableIVs.Rows.Count > 0 Then
      For Each dr As DataRow In tableIVs.Rows
        MyLine = " " & Trim(DbStr(dr("ComponentsDescription")))
        MyLine = MyLine & "  Started " & DbDateTimeCombine(dr("StartDate"), dr("StartTime")).ToStrISODateTimeFmt
        If Not IsDBNull(dr("StopDate")) Then
          MyLine = MyLine & "  Stopped " & DbDateTimeCombine(dr("StopDate"), dr("StopTime")).ToStrISODateTimeFmt
        End If
        Print_Line(MyLine, 3)
      Next
    Else
      Print_Line(" None Noted", 3)
    End If

    '**************   Feedings  ********
    Print_Line(" ", 3) ' blank line
    Print_Line("Feedings", 3)
    Dim tableFeeds As DataTable
    tableFeeds = Nothing
    ' The left joins keep intake rows whose diet or method has no match; in that case FormulaName
    ' and FeedingMethodDescription come back null.
    CreateAndFillDt("Select DataDate, DataTime, FormulaName, Amount, MethodID, " &
                    " Description as FeedingMethodDescription, BreastMinutes from nrsIntakes " &
                    " Left Join Formulas on NrsIntakes.DietID = Formulas.FormulaID " &
                    " Left Join FeedingMethods on NrsIntakes.MethodID = FeedingMethods.FeedingMethodID " &
                    " where orgid = " & Infant.OrgID.SQLStr() &
                    " And Revised = 0 " &
                    " And PatientID = " & Infant.PatientID.SQLInt() &
                    ClinicalDataTimeFrame &
                    " order by DataDate + DataTime ", tableFeeds)

    If tableFeeds.Rows.Count > 0 Then
      For Each dr As DataRow In tableFeeds.Rows
        MyLine = " " & DbDateTimeCombine(dr("DataDate"), dr("DataTime")).ToStrISODateTimeFmt
        MyLine = MyLine & " " & DbStr(dr("FormulaName"))
        If (Not IsDBNull(dr("Amount"))) Then
          MyLine = MyLine & " " & DbDec(dr("Amount")).ToStrISODecimalPlaces(-1, "NrsIntakes", "Amount") & "ml"
        End If
        MyLine = MyLine & " by " & DbStr(dr("FeedingMethodDescription"))
        ' Breast minutes are shown only when nonzero.
        If DbDec(dr("BreastMinutes")) <> 0 Then
          MyLine = MyLine & "  Breast Minutes " & DbDec(dr("BreastMinutes")).ToStrISODecimalPlaces(-1, "nrsIntakes", "BreastMinutes")
        End If
        Print_Line(MyLine, 3)
      Next
    Else
      Print_Line(" None Noted", 3)
    End If

    '****************** Output ************
    Print_Line(" ", 3) ' blank line
    Print_Line("Output", 3)
    Dim TableOutputs As DataTable
    TableOutputs = Nothing
    CreateAndFillDt("Select * from nrsOutPuts where" &
                    " orgid = " & Infant.OrgID.SQLStr() &
                    " And Revised = 0 " &
                    " And PatientID = " & Infant.PatientID.SQLInt() &
                    ClinicalDataTimeFrame &
                    " order by DataDate + DataTime ", TableOutputs)

    ' Row presence decides between None Noted and totals, but the totals themselves come from
    ' myFNCalcs. If rows exist and all five totals are zero or less, nothing is printed under the
    ' header.
    If TableOutputs.Rows.Count > 0 Then
      If myFNCalcs.UrineOutputCC > 0 Or myFNCalcs.StoolOutputCC > 0 _
        Or myFNCalcs.EmesisOutputCC > 0 Or myFNCalcs.OtherDrainageTubesCC > 0 Or myFNCalcs.CTOutputCC > 0 Then
        MyLine = " Urine: " & myFNCalcs.UrineOutputCC.ToStrISODecimalPlaces(5) & "ml (" & myFNCalcs.UrineOutputCCperKg.ToStrISODecimalPlaces(5) & " ml/kg)"
        MyLine = MyLine & " Stool: " & myFNCalcs.StoolOutputCC.ToStrISODecimalPlaces(5) & "ml"
        MyLine = MyLine & " Emesis: " & myFNCalcs.EmesisOutputCC.ToStrISODecimalPlaces(5) & "ml"
        Print_Line(MyLine, 3)
        ' The drain and chest-tube lines depend on whether any row has those columns filled, not
        ' on the size of the totals.
        Dim OtherDrains = TableOutputs.Select("NGcc Is Not null Or Hemofiltrate Is Not null")
        If OtherDrains.Count > 0 Then
          MyLine = MyLine & " Other Drainage Tubes Total: " & myFNCalcs.OtherDrainageTubesCC.ToStrISODecimalPlaces(5) & "ml"
          Print_Line(MyLine, 3)
        End If

        Dim ChestTubes = TableOutputs.Select("CtCollector1cc Is Not null Or CtCollector2cc Is Not null")
        If ChestTubes.Count > 0 Then
          MyLine = MyLine & " Chest Tubes: " & myFNCalcs.CTOutputCC.ToStrISODecimalPlaces(5) & "ml"
          Print_Line(MyLine, 3)
        End If

        ' Diaper counts are printed only when the DocDiaperCountsFN config item is true.
        If NNMConfigItem("DocDiaperCountsFN").DbBool = True Then
          MyLine = " Diapers Count With Urine: " & myFNCalcs.DiapersUrineCount.ToStrISODecimalPlaces(0) & "   "
          MyLine = MyLine & "Diapers Count With Stool: " & myFNCalcs.DiapersStoolCount.ToStrISODecimalPlaces(0) & "   "
          Print_Line(MyLine, 3)
        End If
      End If

    Else
      Print_Line(" None Noted", 3)
    End If

    '***************** end of output ********
    Print_Line(" ", 3) ' blank line

  End Sub ' end of Format-ShiftSummary-lines

  ''' <summary>
  ''' Right-pads text to MyLength, or appends a single space when the text is already that long, so
  ''' adjacent fields never run together. Example: "HR: 120" (7 chars) at width 9 becomes "HR: 120"
  ''' plus two spaces, while "SaO2Pre: 100.5" (14 chars) at width 13 just gets one trailing space.
  ''' </summary>
  Private Function PadText(MyText As String, MyLength As Integer) As String
    If Len(MyText) < MyLength Then
      Return (MyText.PadRight(MyLength))
    Else
      Return (MyText & " ")
    End If
  End Function
End Class
End Namespace
