' Builds the CBC, bilirubin, phototherapy, oxygen saturation and ordered-medication lines of a
' note for the current infant's active admission. Each routine queries the newest matching rows,
' formats any non-null values and passes the text to Print_Line at level 3 as a data line. The
' Bili, BiliSum and CLD dispatchers pick a nursing-flowsheet path or a plain-table path from
' NursingFlowsheetEnabled. Both bili paths first print the bilirubin values line and then add
' phototherapy details. The summary paths build an opening phototherapy sentence and hand it to
' Format_BiliSum_Lines_Get_BiliLabData, which appends highest and latest values and prints them
' all as one line.
Imports Garvefen.Flowsheet

Namespace NNM
Partial Public Class clsFormatNotes
   ''' <summary>
   ''' Prints one line from the newest CBC row that passes the ClinicalDataTimeFrame filter for this
   ''' admission. Each non-null value is appended with a label and trailing spaces. When all four
   ''' columns are null, nothing is printed.
   ''' </summary>
   Private Sub Format_Anemia_Line_Get_CBC()

      Dim Sql As String
      Dim WorkText As String
      Dim rsResult As DataTable = Nothing
      Dim Row As DataRow

      ''This is a complex routine for now, because it grabs information previous to the target date.
      ''However, there is a weakness here as it cannot be in the notes - only added to the note

      Sql =
         "Select top 1 * from CBC where" &
            " OrgID = " & SQLStr(Infant.OrgID) &
            " AND PatientID = " & SQLInt(Infant.PatientID) &
            " AND AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) &
         ClinicalDataTimeFrame &
         " order by datadate desc, datatime desc"
      ' rsResult is filled here. The row-count check that follows treats an empty table as "no CBC
      ' yet" and prints nothing.
      CreateAndFillDt(Sql, rsResult, Nothing)

      If rsResult.Rows.Count > 0 Then
         WorkText = ""
         Row = rsResult.Rows(0)

            If Not IsDBNull(Row("Hgb")) Then WorkText = WorkText & "Hgb " & ToStrISODecimalPlaces(DbDbl(Row("Hgb")), -1, "CBC", "Hgb") & "   "
            If Not IsDBNull(Row("Hct")) Then WorkText = WorkText & "Hct " & ToStrISODecimalPlaces(DbDbl(Row("Hct")), -1, "CBC", "Hct") & "   "
            If Not IsDBNull(Row("ReticAbs")) Then WorkText = WorkText & "Retic % " & ToStrISODecimalPlaces(DbDbl(Row("ReticAbs")), -1, "CBC", "ReticAbs") & "   "
            If Not IsDBNull(Row("ReticCorrected")) Then WorkText = WorkText & "Retic Corrected " & ToStrISODecimalPlaces(DbDbl(Row("ReticCorrected")), -1, "CBC", "ReticCorrected")

         ' The length test suppresses the line when every column was null. The "D:  " prefix is
         ' added only after that test, so a DAR-formatted note never gets a bare prefix.
         If WorkText.Length > 0 Then
            If DarFormat Then WorkText = "D:  " & WorkText
            Print_Line(WorkText, 3, LineTypeEnum.DataLine)
         End If
      End If

   End Sub
   ''' <summary>
   ''' Chooses the flowsheet or plain-table layout. Both layouts print the bilirubin values line
   ''' first, because each begins by calling Format_Bili_Lines_Get_BiliValues.
   ''' </summary>
   Private Sub Format_Bili_Lines()

      If NursingFlowsheetEnabled Then
         Format_Bili_Lines_NursingFlowsheet()
      Else
         Format_Bili_Lines_Without_NursingFlowsheet()
      End If

   End Sub
   ''' <summary>
   ''' Plain-table path. After the values line, it reads the same newest Bili row again for the
   ''' light level and the phototherapy flag, and prints each as its own line.
   ''' </summary>
   Private Sub Format_Bili_Lines_Without_NursingFlowsheet()
      Dim WorkText As String
      Dim rsResult As DataTable = Nothing
      Dim Row As DataRow = Nothing
      Dim Sql As String

      ''This is a complex routine for now, because it grabs information previous to the target date.
      ''However, there is a weakness here as it cannot be in the notes - only added to the note

      Format_Bili_Lines_Get_BiliValues()

      ''Line 2: light level, if phototherapy
      WorkText = ""
      ' This query is the same one used in Format_Bili_Lines_Get_BiliValues, so both lines
      ' describe the same reading.
      Sql =
         "Select top 1 Bili.*, BiliRiskCodes.Description AS RiskDescription from Bili" &
         " LEFT JOIN BiliRiskCodes ON Bili.RiskID = BiliRiskCodes.RiskID" &
         " where " &
         " orgid = " & SQLStr(Infant.OrgID) &
         " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) &
         " and PatientID = " & SQLInt(Infant.PatientID) &
         ClinicalDataTimeFrame &
         " order by datadate desc, datatime desc"
      CreateAndFillDt(Sql, rsResult, Nothing)
      ' With no Bili row there is nothing to add. The values routine has already returned silently
      ' in that case.
      If rsResult.Rows.Count = 0 Then Exit Sub
      Row = rsResult.Rows(0)

      If Not IsDBNull(Row("LightLevel")) Then WorkText = WorkText & "Light Level " & ToStrISODecimalPlaces(DbDbl(Row("LightLevel")), -1, "Bili", "LightLevel")
      If Trim(WorkText) <> "" Then
         If DarFormat Then WorkText = "D:  " & WorkText
         Print_Line(WorkText, 3, LineTypeEnum.DataLine)
      End If

      ''Line 3: Phototherapy now
      With rsResult.Rows(0)
         ' DbBool turns the stored flag into a Boolean. The fixed text is printed only when the
         ' flag is set, so an unset or false flag adds no line.
         If DbBool(.Item("UnderPhotoTherapyNow")) Then
            WorkText = "Under phototherapy"
            If DarFormat Then WorkText = "D:  " & WorkText
            Print_Line(WorkText, 3, LineTypeEnum.DataLine)
         End If
      End With
   End Sub
   ''' <summary>
   ''' Flowsheet path. After the values line, it reads the newest non-revised nrsEnvironments row.
   ''' That row can give two lines: the phototherapy codes, then lights, lumens and eye covering,
   ''' each stamped with the entry time.
   ''' </summary>
   Private Sub Format_Bili_Lines_NursingFlowsheet()
      Dim WorkText As String
      Dim rsResult As DataTable = Nothing
      Dim Row As DataRow = Nothing
      Dim Sql As String

      ''This is a complex routine for now, because it grabs information previous to the target date.
      ''However, there is a weakness here as it cannot be in the notes - only added to the note

      Format_Bili_Lines_Get_BiliValues()

      ''New format line 3, Phototherapy 
      WorkText = ""

      ' DataDate + DataTime is aliased as EntryTime, giving one timestamp for the "(as of …)"
      ' suffix on both lines.
      Sql =
         "Select NrsEnvironmentsID, InternalPhototherapyText, Lights, InternalLights, Lumens, EyesCovered, DataDate + DataTime as EntryTime" &
         " from nrsEnvironments" &
         " where " &
         " orgid = " & SQLStr(Infant.OrgID) &
         "and PatientID = " & SQLInt(Infant.PatientID) &
         ClinicalDataTimeFrame &
         " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) &
         " and Revised = 0" &
         " order by datadate desc, datatime desc"
      CreateAndFillDt(Sql, rsResult, Nothing)
      If rsResult.Rows.Count = 0 Then
         'leave now, because if there is no environment, then there are no orders
         Exit Sub
      End If

      Row = rsResult.Rows(0)
      ' The stored text is a list of flowsheet code IDs. GetEntriesSTRINGFromFlowsheetCodeIDList
      ' turns it into readable entries before printing.
      If Trim(DbStr(Row.Item("InternalPhototherapyText"))) <> "" Then
         WorkText = "Phototherapy: "

         WorkText = WorkText & Flowsheet.NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(DbStr(Row.Item("InternalPhototherapyText")))
         WorkText = WorkText & " (as of " & ToStrISODateTimeFmt(DbDate(Row.Item("entrytime"))) & ")"

         If WorkText <> "" Then
            If DarFormat Then WorkText = "D:  " & WorkText
            Print_Line(WorkText, 3, LineTypeEnum.DataLine)
         End If
         ' WorkText is cleared here so the lights and lumens line starts empty and does not repeat
         ' the phototherapy text.
         WorkText = ""

      End If
      ' Presence is tested on the Lights column, but the printed text comes from decoding the
      ' InternalLights code list.
      If Trim(DbStr(Row.Item("Lights"))) <> "" Then WorkText = WorkText & "Lights: " & Flowsheet.NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(DbStr(Row.Item("InternalLights"))) & "   "
      If Trim(DbStr(Row.Item("Lumens"))) <> "" Then WorkText = WorkText & "Lumens: " & ToStrISODecimalPlaces(DbDbl(Row.Item("Lumens")), -1, "NrsEnvironments", "Lumens") & "   "
      If DbBool(Row.Item("EyesCovered")) Then WorkText = WorkText & "Eyes Covered   "
      ' Each part appended above ends in spaces, so Trim is needed to detect when none of the
      ' three parts was added. Only then is the timestamp suffix skipped.
      If Trim(WorkText) <> "" Then
         WorkText = WorkText & "(as of " & ToStrISODateTimeFmt(DbDate(Row.Item("entrytime"))) & ")"
         If DarFormat Then WorkText = "D:  " & WorkText
         Print_Line(WorkText, 3, LineTypeEnum.DataLine)
      End If


   End Sub
   ''' <summary>
   ''' Formats the newest Bili row as one line. In the plain-table mode it prints only the total and
   ''' direct values. In flowsheet mode it adds the Tc value, the risk description and the reading
   ''' time, plus a trend against the immediately earlier Bili row.
   ''' </summary>
   Private Sub Format_Bili_Lines_Get_BiliValues()
      ''This checks the historical values of bilirubin
      ''It doesn't check the values of the flowsheet, but instead goes to the bili orders

      Dim Sql As String
      Dim WorkText As String
      Dim rsResult As DataTable = Nothing
      Dim Row As DataRow = Nothing
      Dim rsDown As DataTable = Nothing
      Dim RowDown As DataRow = Nothing


      ''This is a complex routine for now, because it grabs information previous to the target date.
      ''However, there is a weakness here as it cannot be in the notes - only added to the note


      Sql =
         "Select top 1 Bili.*, BiliRiskCodes.Description AS RiskDescription from Bili" &
         " LEFT JOIN BiliRiskCodes ON Bili.RiskID = BiliRiskCodes.RiskID" &
         " where " &
         " orgid = " & SQLStr(Infant.OrgID) &
         " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) &
         " and PatientID = " & SQLInt(Infant.PatientID) &
         ClinicalDataTimeFrame &
         " order by datadate desc, datatime desc"
      ' The LEFT JOIN keeps Bili rows whose RiskID has no BiliRiskCodes match. For those rows
      ' RiskDescription comes back null and the risk text is skipped.
      CreateAndFillDt(Sql, rsResult, Nothing)
      If rsResult.Rows.Count = 0 Then Exit Sub
      Row = rsResult.Rows(0)

      WorkText = ""
      ' When both values exist, they share one "T/D" label, for example "Bili T/D 12.1/0.4".
      ' Otherwise the Else branch shows whichever one is present.
      If Not IsDBNull(Row("total")) And Not IsDBNull(Row("Direct")) Then
         WorkText =
            "Bili T/D " &
            ToStrISODecimalPlaces(DbDbl(Row("total")), -1, "Bili", "total") &
            "/" &
            ToStrISODecimalPlaces(DbDbl(Row("Direct")), -1, "Bili", "Direct")
      Else
         If Not IsDBNull(Row("total")) Then
            WorkText =
               "Bili Total " &
               ToStrISODecimalPlaces(DbDbl(Row("total")), -1, "Bili", "total")
         End If
         ' Inside the Else branch at most one of total and direct is non-null, so this assignment
         ' never overwrites a total.
         If Not IsDBNull(Row("Direct")) Then
            WorkText =
               "Bili Direct " &
               ToStrISODecimalPlaces(DbDbl(Row("Direct")), -1, "Bili", "Direct")
         End If
      End If

      ' In plain-table mode the line is printed without the DAR prefix, and the routine stops
      ' before the Tc, risk and trend parts.
      If Not NursingFlowsheetEnabled Then
         If WorkText <> "" Then Print_Line(WorkText, 3, LineTypeEnum.DataLine)
         Exit Sub
      End If

      If Not IsDBNull(Row("TcValue")) Then
         WorkText = WorkText & "  Bili Tc " & ToStrISODecimalPlaces(DbDbl(Row("TcValue")), -1, "Bili", "TcValue")
      End If
      If Not IsDBNull(Row("RiskDescription")) Then
         WorkText = WorkText & "  Risk " & DbStr(Row("Riskdescription"))
      End If
      ' The reading time is appended only when some value was written, so a row with no values
      ' does not print a lone " at …".
      If WorkText <> "" Then
         WorkText = WorkText & " at " & DbDateTimeCombineStr(Row("DataDate"), Row("DataTime"))
      Else
         WorkText = ""
      End If

      ' Finds the previous Bili entry in the admission, whatever its date. It applies no
      ' ClinicalDataTimeFrame filter and does not require a total, so if that earlier row has no
      ' total, no trend is shown.
      Sql =
         "Select top 1 * from Bili" &
         " where " &
         " orgid = " & SQLStr(Infant.OrgID) & "" &
         " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & "" &
         " and PatientID = " & SQLInt(Infant.PatientID) & "" &
         " and datadate + datatime < " & SQLDateTime(DbDateTimeCombine((Row("DataDate")), Row("DataTime")), True) &
         " order by datadate desc, datatime desc"
      CreateAndFillDt(Sql, rsDown, Nothing)
      Dim diff As Double = 0
      Dim strDown As String = ""
      ' With no earlier entry, strDown stays empty and the line is shown without a trend.
      If rsDown.Rows.Count = 0 Then GoTo display
      RowDown = rsDown.Rows(0)
      ' Both totals must be present for a trend. A difference of zero falls into the "Up" branch.
      ' Example: a current total of 12.4 against a previous total of 14.0 gives diff = -1.6, so
      ' the text reads "Bili Total Down 1.6 from" plus the earlier time.
      If Not IsDBNull(Row("total")) And Not IsDBNull(RowDown("total")) Then
         diff = DbDbl(Row("total")) - DbDbl(RowDown("total"))
         If diff < 0 Then
            strDown = "   Bili Total Down " & ToStrISODecimalPlaces(Math.Abs(diff), -1, "Bili", "Total") & " from " & DbDateTimeCombineStr(RowDown("DataDate"), RowDown("DataTime"))
         Else
            strDown = "   Bili Total Up " & ToStrISODecimalPlaces(Math.Abs(diff), -1, "Bili", "Total") & " from " & DbDateTimeCombineStr(RowDown("DataDate"), RowDown("DataTime"))
         End If

      End If
display:
      ' The trailing spaces make WorkText non-empty even when nothing was found. The Trim test
      ' below keeps such blank lines out of the note.
      WorkText = WorkText & strDown & "        "
      If Trim(WorkText) <> "" Then
         If DarFormat Then WorkText = "D:  " & WorkText
         Print_Line(WorkText, 3, LineTypeEnum.DataLine)
      End If

   End Sub
   ''' <summary>
   ''' Picks the phototherapy-day source by mode. Either way the lab summary is appended by
   ''' Format_BiliSum_Lines_Get_BiliLabData.
   ''' </summary>
   Private Sub Format_BiliSum_Lines()

      If NursingFlowsheetEnabled Then
         Format_BiliSum_Lines_NursingFlowsheet()
      Else
         Format_BiliSum_Lines_Without_NursingFlowsheet()
      End If

   End Sub
   Private Sub Format_BiliSum_Lines_Without_NursingFlowsheet()

      Dim rsResult As DataTable = Nothing
      Dim WorkText As String
      WorkText = ""

      ''BiliSum Line 1
      CreateAndFillDt("Select Distinct DataDate from Bili" &
                       " where " &
                       " orgid = " & SQLStr(Infant.OrgID) & "" &
                       " and PatientID = " & SQLInt(Infant.PatientID) & "" &
                       " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & "" &
                       " and PhotoTherapyAtAllToday <> 0" &
                       "  order by DataDate asc", rsResult, Nothing)

      If rsResult.Rows.Count <> 0 Then
         ' The day count is the number of distinct dates, not the span between them. Entries on
         ' day 1, day 2 and day 5 give "3 days". This wording always uses the plural "days".
         WorkText = "Phototherapy was first initiated on " & ToStrISODateFmt(DbDate(rsResult.Rows(0).Item("DataDate"))) & " and last provided on " & ToStrISODateFmt(DbDate(rsResult.Rows(rsResult.Rows.Count - 1).Item("DataDate"))) & ".  During that time, the infant received " & ToStrISO(rsResult.Rows.Count) & " days of phototherapy."
      End If

      Format_BiliSum_Lines_Get_BiliLabData(WorkText)

   End Sub
   Private Sub Format_BiliSum_Lines_NursingFlowsheet()

      Dim rsResult As DataTable = Nothing
      Dim WorkText As String
      WorkText = ""

      ''BiliSum Line 1
      CreateAndFillDt("Select distinct DataDate from nrsEnvironments " & " where OrgID = " & SQLStr(Infant.OrgID) &
                       " and PatientID = " & SQLInt(Infant.PatientID) &
                       " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) &
                       " and Revised = 0 " &
                       " and phototherapytext is not null " &
                       " and phototherapytext <> ''  " &
                       " order by DataDate  ", rsResult, Nothing)

      If rsResult.Rows.Count <> 0 Then
         Dim firstDay As DateTime = DbDate(rsResult.Rows(0).Item("DataDate"))
         Dim lastDay As DateTime = DbDate(rsResult.Rows(rsResult.Rows.Count - 1).Item("DataDate"))
         Dim cntDays As Integer = rsResult.Rows.Count
         Dim strDays As String
         ' Picks "day" or "days" from the count. One qualifying date gives "1 day", and the first
         ' and last dates are then the same.
         If cntDays > 1 Then
            strDays = "days"
         Else
            strDays = "day"
         End If
         WorkText = "Phototherapy was first initiated on " & ToStrISODateFmt(firstDay) & " and last discontinued on " & ToStrISODateFmt(lastDay) & ".  During that time, the infant received " & ToStrISO(cntDays) & " " & strDays & " of phototherapy.  "
      End If

      Format_BiliSum_Lines_Get_BiliLabData(WorkText)


   End Sub
   ''' <summary>
   ''' Appends bilirubin extremes and latest values to the given phototherapy text, then prints the
   ''' result as a single line. WorkText is passed ByVal, so the caller's string is not changed.
   ''' </summary>
   Private Sub Format_BiliSum_Lines_Get_BiliLabData(WorkText As String)

      Dim rsResult As DataTable = Nothing
      Dim Row As DataRow = Nothing
      Dim nextText As String = WorkText
      ' ExecScalar gives Nothing when the admission has no Bili row at all. Then only the
      ' phototherapy sentence is printed, if there is one, and the six lookups below are skipped.
      If ExecScalar("Select top 1 'found' from bili" &
                       " where " &
                       " orgid = " & SQLStr(Infant.OrgID) & "" &
                       " and " &
                       " PatientID = " & SQLInt(Infant.PatientID) & "" &
                       " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID), Nothing, False) Is Nothing Then

         'If no days recorded, it may be because the data was not entered back then.
         'So, do not use DisplayDaysForData, but instead display, if any data at all.
         'Most likely <<none>> even for phototherapy days, which should be recorded.

         If nextText <> "" Then
            Print_Line(nextText, 3, LineTypeEnum.DataLine)
         End If

         Exit Sub

      End If

      ''BiliSum - go through all bili enteries to find highest total bili

      CreateAndFillDt("Select top 1 * from bili" &
                       " where " &
                       " orgid = " & SQLStr(Infant.OrgID) & "" &
                       " and " &
                       " PatientID = " & SQLInt(Infant.PatientID) & "" &
                       " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & "" &
                       " and Total is not null " &
                       " order by Total desc, DataDate + DataTime desc ", rsResult, Nothing)
      ' Each lookup adds its sentence only when some row has that column filled. Missing Total,
      ' Direct or TCValue data simply shortens the paragraph.
      If rsResult.Rows.Count > 0 Then
         Row = rsResult.Rows(0)
         nextText = nextText & "The highest total bili ever was " & ToStrISODecimalPlaces(DbDbl(Row.Item("Total")), -1, "Bili", "Total") & " recorded on " & ToStrISODateFmt(DbDate(Row.Item("DataDate"))) & ".  "
      End If

      CreateAndFillDt("Select top 1 * from bili" &
                       " where " &
                       " orgid = " & SQLStr(Infant.OrgID) & "" &
                       " and " &
                       " PatientID = " & SQLInt(Infant.PatientID) & "" &
                       " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & "" &
                       " and Direct is not null " &
                       " order by Direct desc, DataDate + DataTime desc ", rsResult, Nothing)
      If rsResult.Rows.Count > 0 Then
         Row = rsResult.Rows(0)
         nextText = nextText & "The highest direct bili ever was " & ToStrISODecimalPlaces(DbDbl(Row.Item("Direct")), -1, "Bili", "Direct") & " recorded on " & ToStrISODateFmt(DbDate(Row.Item("DataDate"))) & ".  "
      End If

      CreateAndFillDt("Select top 1 * from bili" &
                       " where " &
                       " orgid = " & SQLStr(Infant.OrgID) & "" &
                       " and " &
                       " PatientID = " & SQLInt(Infant.PatientID) & "" &
                       " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & "" &
                       " and TCValue is not null " &
                       " order by TCValue desc, DataDate + DataTime desc ", rsResult, Nothing)
      If rsResult.Rows.Count > 0 Then
         Row = rsResult.Rows(0)
         nextText = nextText & "The highest TC bili ever was " & ToStrISODecimalPlaces(DbDbl(Row.Item("TCValue")), -1, "Bili", "TCValue") & " recorded on " & ToStrISODateFmt(DbDate(Row.Item("DataDate"))) & ".  "
      End If

      'last bili, direct

      CreateAndFillDt("Select top 1 * from bili" &
                       " where " &
                       " orgid = " & SQLStr(Infant.OrgID) & "" &
                       " and " &
                       " PatientID = " & SQLInt(Infant.PatientID) & "" &
                       " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & "" &
                       " and Direct is not null " &
                       " order by datadate desc, datatime desc ", rsResult, Nothing)
      If rsResult.Rows.Count > 0 Then
         Row = rsResult.Rows(0)
         nextText = nextText & "The last direct bili was " & ToStrISODecimalPlaces(DbDbl(Row.Item("Direct")), -1, "Bili", "Direct") & " recorded on " & ToStrISODateFmt(DbDate(Row.Item("DataDate"))) & ".  "
      End If

      CreateAndFillDt("Select top 1 * from bili" &
                       " where " &
                       " orgid = " & SQLStr(Infant.OrgID) & "" &
                       " and " &
                       " PatientID = " & SQLInt(Infant.PatientID) & "" &
                       " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & "" &
                       " and Total is not null " &
                       " order by datadate desc, datatime desc ", rsResult, Nothing)
      If rsResult.Rows.Count > 0 Then
         Row = rsResult.Rows(0)
         nextText = nextText & "The last total bili was " & ToStrISODecimalPlaces(DbDbl(Row.Item("Total")), -1, "Bili", "Total") & " recorded on " & ToStrISODateFmt(DbDate(Row.Item("DataDate"))) & ".  "
      End If

      CreateAndFillDt("Select top 1 * from bili" &
                       " where " &
                       " orgid = " & SQLStr(Infant.OrgID) & "" &
                       " and " &
                       " PatientID = " & SQLInt(Infant.PatientID) & "" &
                       " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & "" &
                       " and TcValue is not null " &
                       " order by datadate desc, datatime desc ", rsResult, Nothing)
      If rsResult.Rows.Count > 0 Then
         Row = rsResult.Rows(0)
         nextText = nextText & "The last Tc bili was " & ToStrISODecimalPlaces(DbDbl(Row.Item("TcValue")), -1, "Bili", "TcValue") & " recorded on " & ToStrISODateFmt(DbDate(Row.Item("DataDate"))) & ".  "
      End If

      ' The routine prints one combined line at the end. If there was no phototherapy text and no
      ' bili values were found, it prints nothing.
      If Trim(nextText) <> "" Then
         Print_Line(nextText, 3, LineTypeEnum.DataLine)
      End If

   End Sub
   ''' <summary>
   ''' Format_RESP_Lines runs first, so the respiratory lines come before the saturation and
   ''' medication lines.
   ''' </summary>
   Private Sub Format_CLD_Lines()

      Format_RESP_Lines()

      If NursingFlowsheetEnabled Then
         Format_CLD_Lines_NursingFlowsheet()
      Else
         Format_CLD_Lines_Without_NursingFlowsheet()
      End If

   End Sub
   Private Sub Format_CLD_Lines_NursingFlowsheet()
      ''Line 2, O2 Sats
      Dim Sql As String
      Dim rsResult As DataTable = Nothing
      Dim Row As DataRow
      Dim WorkText As String
      WorkText = ""

      ' The newest non-revised nrsVitals row that has at least one saturation is used. The filter
      ' means WorkText below always gets at least one part, so no emptiness check is needed before
      ' printing.
      Sql =
         "Select O2SatPre, O2SatPost from nrsVitals" &
         " where " &
         " orgid = " & SQLStr(Infant.OrgID) & "" &
         " and PatientID = " & SQLInt(Infant.PatientID) &
         ClinicalDataTimeFrame &
         " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) &
         " and Revised = 0 " &
         " and (O2SatPre is not null or O2SatPost is not null)" &
         "  order by datadate desc, datatime desc"
      CreateAndFillDt(Sql, rsResult, Nothing)

      If rsResult.Rows.Count > 0 Then
         Row = rsResult.Rows(0)
         If Not IsDBNull(Row("O2SatPre")) Then WorkText = WorkText & "O2 Sat (pre): " & ToStrISODecimalPlaces(DbDbl(Row("O2SatPre")), -1, "nrsVitals", "O2SatPre") & "%     "
         If Not IsDBNull(Row("O2SatPost")) Then WorkText = WorkText & "O2 Sat (post): " & ToStrISODecimalPlaces(DbDbl(Row("O2SatPost")), -1, "nrsVitals", "O2SatPost") & "%     "
         If DarFormat Then WorkText = "D:  " & WorkText
         Print_Line(WorkText, 3, LineTypeEnum.DataLine)
      End If

      ''Line 3, ordered respiratory medications
      Ordered_Meds_For("Respiratory")
   End Sub
   Private Sub Format_CLD_Lines_Without_NursingFlowsheet()
      ''Line 2, O2 Sat
      Dim Sql As String
      Dim rsResult As DataTable = Nothing
      Dim Row As DataRow
      Dim WorkText As String
      WorkText = ""

      ' The plain Vitals table has a single O2Sat column. Because the query requires it to be
      ' non-null, the value can be formatted without an IsDBNull check.
      Sql =
         "Select top 1 * from Vitals" &
         " where " &
         " orgid = " & SQLStr(Infant.OrgID) & "" &
         " and PatientID = " & SQLInt(Infant.PatientID) &
         ClinicalDataTimeFrame &
         " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) &
         " and O2Sat is not null  " &
         " order by datadate desc, datatime desc"
      CreateAndFillDt(Sql, rsResult, Nothing)

      If rsResult.Rows.Count > 0 Then
         Row = rsResult.Rows(0)
         WorkText = WorkText & "O2 Sat: " & ToStrISODecimalPlaces(DbDbl(Row("O2Sat")), -1, "Vitals", "O2Sat") & "%     "
         If DarFormat Then WorkText = "D:  " & WorkText
         Print_Line(WorkText, 3, LineTypeEnum.DataLine)
      End If


      ''Line 3, ordered respiratory medications
      Ordered_Meds_For("Respiratory")

   End Sub
   ''' <summary>
   ''' Lists medications ordered up to DataRetrievalEndDateTime, with no lower bound, ordered by
   ''' start time. "all" skips the class filter. Any other value is inserted as a column name, so
   ''' "Respiratory" adds "and Respiratory &lt;&gt; 0".
   ''' </summary>
   Private Sub Ordered_Meds_For(ClassType As String)
      Dim Sql As String
      Sql = ""
      If ClassType = "all" Then
         Sql = "Select * from ListNrsInfantMedications " &
            " where orgid = " & SQLStr(Infant.OrgID) & "" &
            " and PatientID = " & SQLInt(Infant.PatientID) & "" &
            " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & "" &
            " and OrderedDate + OrderedTime <= " & SQLDateTime(DataRetrievalEndDateTime, True) &
            " order by DateStarted + TimeStarted "

      Else
         Sql = "Select * from ListNrsInfantMedications " &
            " where orgid = " & SQLStr(Infant.OrgID) & "" &
            " and PatientID = " & SQLInt(Infant.PatientID) & "" &
            " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & "" &
            " and OrderedDate + OrderedTime <= " & SQLDateTime(DataRetrievalEndDateTime, True) &
            " and " & ClassType & "  <> 0 " &
            " order by DateStarted + TimeStarted"
      End If

      ' Process_ListInfantMedications receives the finished SQL text and does the fetching and
      ' printing for both branches.
      Process_ListInfantMedications(Sql)

   End Sub
End Class
End Namespace
