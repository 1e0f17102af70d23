' Turns one infant's stored clinical data into formatted note lines, each sent to Print_Line at
' indent level 3 or 4 as a DataLine. The two CT scan routines format a DataRow supplied by the
' caller. The other routines build SQL from Infant.OrgID, PatientID and usually
' ActiveAdmission.AdmitID, narrowed by ClinicalDataTimeFrame or DataRetrievalEndDateTime, fill a
' DataTable through ICLADO.CreateAndFillDt, and format the newest or every matching row. Many
' lines get a "D:  " prefix when the shared DarFormat flag is set. Every routine reads class state
' (Infant, DarFormat, the time-frame values, drPatientNotes) and none of them changes it.
Imports System.Runtime.InteropServices
Imports Garvefen.NNM
Imports Garvefen.Flowsheet
Namespace NNM
Partial Public Class clsFormatNotes

    ''' <summary>
    ''' Maps each side's result text to a grade code (0 for "No bleed", 1-4 for Grade I-IV), treats
    ''' the scan as bilateral when both codes are equal, then prints the side with the higher grade
    ''' first. Example: Left "Grade III" and Right "Grade I" give 3 &gt; 1, so the left line prints
    ''' before the right line. Both "Grade II" gives one line starting "Grade II bilaterally",
    ''' followed by the status texts of each side.
    ''' </summary>
    Private Sub Gen_CTScan_IVH(ByVal drCTScans As DataRow)
        Dim LineOut As String
        ' -1 stays in place for any result text outside the five listed values, blank included.
        ' Two such sides therefore both hold -1, compare equal and take the bilateral branch.
        Dim CodeLeft As Integer = -1
        Dim CodeRight As Integer = -1
        Dim IsBilat As Boolean
        Dim LeftText As String
        Dim RightText As String

        Select Case GenericADO.DbStr(drCTScans("LeftResult"))
            Case "No bleed"
                CodeLeft = 0
            Case "Grade I"
                CodeLeft = 1
            Case "Grade II"
                CodeLeft = 2
            Case "Grade III"
                CodeLeft = 3
            Case "Grade IV"
                CodeLeft = 4
        End Select

        Select Case GenericADO.DbStr(drCTScans("RightResult"))
            Case "No bleed"
                CodeRight = 0
            Case "Grade I"
                CodeRight = 1
            Case "Grade II"
                CodeRight = 2
            Case "Grade III"
                CodeRight = 3
            Case "Grade IV"
                CodeRight = 4
        End Select

        IsBilat = False

        If CodeLeft = CodeRight Then
            IsBilat = True
        Else
            IsBilat = False
        End If

        LeftText = ""

        ' In the bilateral case the result text is left out of LeftText, so the combined line does
        ' not repeat it. Without a status, LeftText stays empty.
        If Trim(GenericADO.DbStr(drCTScans("LeftResult"))) <> "" Then
            If IsBilat = False Then
                LeftText = GenericADO.DbStr(drCTScans("LeftResult")) & " Left   "
                If Trim(GenericADO.DbStr(drCTScans("LeftStatus"))) <> "" Then
                    LeftText = LeftText & GenericADO.DbStr(drCTScans("LeftStatus")) & "  "
                End If
            Else
                If Trim(GenericADO.DbStr(drCTScans("LeftStatus"))) <> "" Then
                    LeftText = "Left side " & GenericADO.DbStr(drCTScans("LeftStatus")) & "  "
                End If
            End If
        End If

        ' Hydrocephalus is added whether or not a result was recorded. When the side text is still
        ' empty, the phrase names the side itself, because no "Left" label precedes it.
        If GenericADO.DbBool(drCTScans("LeftHydrocephalus")) Then
            If Trim(LeftText) = "" Then
                LeftText = "Left hydrocephalus present "
            Else
                LeftText = LeftText & " Hydrocephalus present "
            End If
        End If

        RightText = ""

        If Trim(GenericADO.DbStr(drCTScans("RightResult"))) <> "" Then
            If IsBilat = False Then
                RightText = GenericADO.DbStr(drCTScans("RightResult")) & " Right   "
                If Trim(GenericADO.DbStr(drCTScans("RightStatus"))) <> "" Then
                    RightText = RightText & GenericADO.DbStr(drCTScans("RightStatus")) & " "
                End If
            Else
                If Trim(GenericADO.DbStr(drCTScans("RightStatus"))) <> "" Then
                    RightText = "Right side " & GenericADO.DbStr(drCTScans("RightStatus")) & " "
                End If
            End If
        End If

        If GenericADO.DbBool(drCTScans("RightHydrocephalus")) Then
            If Trim(RightText) = "" Then
                RightText = "Right hydrocephalus present "
            Else
                RightText = RightText & " Hydrocephalus present "
            End If
        End If

        If IsBilat Then
            LineOut = ""
            LineOut = LineOut & GenericADO.DbStr(drCTScans("LeftResult")) & " bilaterally    "
            LineOut = LineOut & LeftText & "   " & RightText
            If DarFormat Then LineOut = "D:  " & LineOut
            Print_Line(LineOut, 4, LineTypeEnum.DataLine)
        ElseIf CodeLeft > CodeRight Then
            If Trim(LeftText) <> "" Then
                LineOut = ""
                LineOut = LineOut & LeftText
                If DarFormat Then LineOut = "D:  " & LineOut
                Print_Line(LineOut, 4, LineTypeEnum.DataLine)
            End If

            If Trim(RightText) <> "" Then
                LineOut = ""
                LineOut = LineOut & RightText
                If DarFormat Then LineOut = "D:  " & LineOut
                Print_Line(LineOut, 4, LineTypeEnum.DataLine)
            End If
        Else
            If Trim(RightText) <> "" Then
                LineOut = ""
                LineOut = LineOut & RightText
                If DarFormat Then LineOut = "D:  " & LineOut
                Print_Line(LineOut, 4, LineTypeEnum.DataLine)
            End If

            If Trim(LeftText) <> "" Then
                LineOut = ""
                LineOut = LineOut & LeftText
                If DarFormat Then LineOut = "D:  " & LineOut
                Print_Line(LineOut, 4, LineTypeEnum.DataLine)
            End If
        End If

        ' PVL is printed as its own line after the side lines, independent of either grade.
        If GenericADO.DbBool(drCTScans("PVL")) Then
            LineOut = "with PVL present"
            If DarFormat Then LineOut = "D:  " & LineOut
            Print_Line(LineOut, 4, LineTypeEnum.DataLine)
        End If
    End Sub

    ''' <summary>
    ''' Builds one comma-separated line of findings in a fixed order: Edema, Structural abnormality,
    ''' Fracture, Sub-dural, Sub-arachnoid, Parenchymal, Ventricular. Example: Edema and Fracture
    ''' set gives "Hemmorhage:  Edema, Fracture".
    ''' </summary>
    Private Sub Gen_CTScan_nonIVH(ByVal drCTScans As DataRow)
        Dim LineOut As String = ""
        ' HaveOne decides whether a ", " goes before the next finding, so only the first finding
        ' appended has no leading comma.
        Dim HaveOne As Boolean = False

        ' The test is Not of seven negated flags joined with And, so it is true when any one of
        ' the seven flags is set. VB's And does not short-circuit, so all seven fields are read.
        If Not (Not GenericADO.DbBool(drCTScans("Edema")) And Not GenericADO.DbBool(drCTScans("SubduralHem")) And Not GenericADO.DbBool(drCTScans("SubArachnoidHem")) And Not GenericADO.DbBool(drCTScans("ParenchymalHem")) And Not GenericADO.DbBool(drCTScans("VentricularHem")) And Not GenericADO.DbBool(drCTScans("StructuralAbnormality")) And Not GenericADO.DbBool(drCTScans("Fracture"))) Then

            LineOut = "Hemmorhage:  "
            If GenericADO.DbBool(drCTScans("Edema")) Then
                LineOut = LineOut & "Edema"
                HaveOne = True
            End If
            If GenericADO.DbBool(drCTScans("StructuralAbnormality")) Then
                If HaveOne Then
                    LineOut = LineOut & ", Structural abnormality"
                Else
                    LineOut = LineOut & "Structual abnormality"
                    HaveOne = True
                End If
            End If

            If GenericADO.DbBool(drCTScans("Fracture")) Then
                If HaveOne Then
                    LineOut = LineOut & ", Fracture"
                Else
                    LineOut = LineOut & "Fracture"
                    HaveOne = True
                End If
            End If

            If GenericADO.DbBool(drCTScans("SubduralHem")) Then
                If HaveOne Then
                    LineOut = LineOut & ", Sub-dural"
                Else
                    LineOut = LineOut & "Sub-dural"
                    HaveOne = True
                End If
            End If

            If GenericADO.DbBool(drCTScans("SubArachnoidHem")) Then
                If HaveOne Then
                    LineOut = LineOut & ", Sub-arachnoid"
                Else
                    LineOut = LineOut & "Sub-arachnoid"
                    HaveOne = True
                End If
            End If

            If GenericADO.DbBool(drCTScans("ParenchymalHem")) Then
                If HaveOne Then
                    LineOut = LineOut & ", Parenchymal"
                Else
                    LineOut = LineOut & "Parenchymal"
                    HaveOne = True
                End If
            End If

            If GenericADO.DbBool(drCTScans("VentricularHem")) Then
                If HaveOne Then
                    LineOut = LineOut & ", Ventricular"
                Else
                    LineOut = LineOut & "Ventricular"
                    HaveOne = True
                End If
            End If
            ' A line is printed only when at least one finding was appended after the label.
            If HaveOne Then
                If DarFormat Then LineOut = "D:  " & LineOut
                Print_Line(LineOut, 4, LineTypeEnum.DataLine)
            End If
        End If
    End Sub
    Private Sub Format_HypoGlycemia_Lines()
        Print_Glucose()
    End Sub
    ''' <summary>
    ''' Prints the glucose line first, then the medication lines that Ordered_Meds_For produces for
    ''' "MetabolicEndocrine", so the medications appear under the glucose value.
    ''' </summary>
    Private Sub Format_HyperGlycemia_Lines()
        Print_Glucose()
        Ordered_Meds_For("MetabolicEndocrine")
    End Sub
    ''' <summary>
    ''' Reads the newest non-null glucose for the active admission. "top 1" with a descending sort
    ''' on date and then time selects the most recent reading. ClinicalDataTimeFrame is spliced
    ''' between WHERE conditions, so it must be empty or begin with its own conjunction.
    ''' </summary>
    Private Sub Print_Glucose()
        Dim LineOut As String = ""

        Dim strSQL As String = "Select top 1 Glucose, InternalGlucoseMethodID, DataDate, DataTime from Neoprofile " & _
        " where orgid = " & GenericADO.SQLStr(Infant.OrgID) & _
        " and PatientID = " & GenericADO.SQLInt(Infant.PatientID) & ClinicalDataTimeFrame & _
        " and AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) & _
        " and Glucose is not null " & _
        " order by datadate desc, datatime desc"

        Dim dtNeoProfile As DataTable = Nothing
        ICLADO.CreateAndFillDt(strSQL, dtNeoProfile, Nothing)
        ' The code reads Rows straight after the fill, so it relies on CreateAndFillDt having
        ' assigned dtNeoProfile through its by-reference argument.
        If dtNeoProfile.Rows.Count > 0 Then
            Dim drNeoProfile As DataRow = dtNeoProfile.Rows(0)
            LineOut = "Glucose: " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(drNeoProfile("glucose")), -1, "Neoprofile", "glucose")
            ' The "by:" method suffix is added only when a method ID is stored. The ID text is
            ' passed to NursingFlowsheetCodes to produce the displayed entry names.
            If Not IsDBNull(drNeoProfile("InternalGlucoseMethodID")) Then
                LineOut = LineOut & "   by: " & NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(GenericADO.DbStr(drNeoProfile("InternalGlucoseMethodID")))
            End If
            LineOut = LineOut & "  taken on: " & GenericADO.DbDateTimeCombineStr(drNeoProfile("DataDate"), drNeoProfile("DataTime"))
        End If
        ' With no row found, LineOut is still empty and nothing is printed.
        If Trim(LineOut) <> "" Then
            If DarFormat Then
                LineOut = "D:  " & LineOut
            End If
            Print_Line(LineOut, 3, LineTypeEnum.DataLine)
        End If


    End Sub
    ''' <summary>
    ''' Follows the same query-and-print pattern as Print_Glucose, but for the newest non-null
    ''' sodium (Na), labelled "Sodium".
    ''' </summary>
    Private Sub Format_HyperNitremia_Lines()
        Dim LineOut As String = ""

        Dim strSQL As String = "Select top 1 Na, DataDate, DataTime " & _
        " from Neoprofile " & _
        " where orgid = " & GenericADO.SQLStr(Infant.OrgID) & _
        " and PatientID = " & GenericADO.SQLInt(Infant.PatientID) & ClinicalDataTimeFrame & _
        " and AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) & _
        " and Na is not null " & _
        " order by datadate desc, datatime desc"

        Dim dtNeoProfile As DataTable = Nothing
        ICLADO.CreateAndFillDt(strSQL, dtNeoProfile, Nothing)
        If dtNeoProfile.Rows.Count > 0 Then
            Dim drNeoProfile As DataRow = dtNeoProfile.Rows(0)
            LineOut = "Sodium: " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(drNeoProfile("Na")), -1, "Neoprofile", "Na")
            LineOut = LineOut & "  taken on: " & GenericADO.DbDateTimeCombineStr(drNeoProfile("DataDate"), drNeoProfile("DataTime"))
        End If
        If Trim(LineOut) <> "" Then
            If DarFormat Then
                LineOut = "D:  " & LineOut
            End If
            Print_Line(LineOut, 3, LineTypeEnum.DataLine)
        End If

    End Sub
    ''' <summary>
    ''' Prints the whole immunization history up to DataRetrievalEndDateTime, with no label line, at
    ''' indent level 4.
    ''' </summary>
    Private Sub Format_Immunization_Lines()
        Print_Immunizations2(False, False)
    End Sub
    ''' <summary>
    ''' Groups immunizations given at the same date and time into one line, "datetime Desc1, Desc2".
    ''' Trace with A and B at t1 and C at t2 (no label). Row A starts LineOut = "t1 A". Row B
    ''' matches the time and gives "t1 A, B". Row C differs, so "t1 A, B" is printed and LineOut
    ''' becomes "t2 C". The final check after the loop prints "t2 C".
    ''' </summary>
    Private Sub Print_Immunizations2(ForTimeframe As Boolean, PrintImmunizationsLabel As Boolean)

        Dim LineOut As String = ""
        Dim CurrentDateTime As String = ""
        Dim PrintString As String = ""

        Dim strSQL As String = "SELECT Immunizations2.* , ImmunizationCodes.Description " & _
        "FROM Immunizations2 " & _
        "LEFT JOIN ImmunizationCodes ON Immunizations2.ImmunizationCodeID = ImmunizationCodes.ImmunizationCodeID " & _
        "WHERE OrgID = " & GenericADO.SQLStr(Infant.OrgID) & " AND PatientID = " & GenericADO.SQLInt(Infant.PatientID)

        ' With ForTimeframe, the clinical time-frame fragment filters the rows. Without it, only
        ' an upper bound of DataRetrievalEndDateTime applies, so there is no lower limit.
        If ForTimeframe Then
            strSQL = strSQL & ClinicalDataTimeFrame
        Else
            strSQL = strSQL & " AND DataDate + DataTime <= " & GenericADO.SQLDateTime(DataRetrievalEndDateTime, True)
        End If

        ' The ascending sort keeps rows with the same date and time next to each other, which the
        ' grouping loop depends on. It also makes the groups print in chronological order.
        strSQL = strSQL & " ORDER BY DataDate ASC, DataTime ASC"

        Dim dtImmunizations As DataTable = Nothing
        ICLADO.CreateAndFillDt(strSQL, dtImmunizations, Nothing)
        If dtImmunizations.Rows.Count > 0 Then
            If PrintImmunizationsLabel Then
                LineOut = "Immunizations: "
            End If
            ' Only the label line gets the "D:  " prefix. The grouped date lines below are printed
            ' without it.
            If DarFormat And LineOut <> "" Then
                LineOut = "D:  " & LineOut
            End If
            If LineOut <> "" Then
                Print_Line(LineOut, 3, LineTypeEnum.DataLine)
            End If
        End If

        For Each drImm As DataRow In dtImmunizations.Rows
            ' Grouping compares the formatted strings returned by DbDateTimeCombineStr, not the
            ' raw date and time values.
            If CurrentDateTime = GenericADO.DbDateTimeCombineStr(drImm("DataDate"), drImm("DataTime")) Then
                ' PrintString is non-empty only right after a new group starts. The second item
                ' rebuilds the line from it and clears it, so third and later items append to
                ' LineOut instead.
                If PrintString <> "" Then
                    LineOut = PrintString & ", " & GenericADO.DbStr(drImm("Description"))
                    PrintString = ""
                Else
                    LineOut = LineOut & ", " & GenericADO.DbStr(drImm("Description"))
                End If
            Else ' If CurrentDateTime
                ' A change of time flushes the previous group before a new one starts. The indent
                ' is 3 when a label was requested and 4 otherwise.
                If LineOut <> "" Then
                    If PrintImmunizationsLabel Then
                        Print_Line(LineOut, 3, LineTypeEnum.DataLine)
                    Else
                        Print_Line(LineOut, 4, LineTypeEnum.DataLine)
                    End If
                End If

                LineOut = GenericADO.DbDateTimeCombineStr(drImm("DataDate"), drImm("DataTime")) & " "
                LineOut = LineOut & GenericADO.DbStr(drImm("Description"))

                PrintString = LineOut

            End If 'if CurrentDateTime
            CurrentDateTime = GenericADO.DbDateTimeCombineStr(drImm("DataDate"), drImm("DataTime"))
        Next 'drImm

        ' Flushes the last group, which the loop itself never prints.
        If LineOut <> "" Then
            If PrintImmunizationsLabel Then
                Print_Line(LineOut, 3, LineTypeEnum.DataLine)
            Else
                Print_Line(LineOut, 4, LineTypeEnum.DataLine)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Active = True keeps only lines with no DateStopped. Otherwise every line for the admission
    ''' is listed. Both queries sort newest start first, apply no time-frame filter and add no
    ''' DarFormat prefix. Each row prints one line, for example "&lt;type&gt; started on
    ''' &lt;date&gt; for &lt;purpose&gt;  Date Stopped: &lt;date&gt; pulled electively".
    ''' </summary>
    Private Sub Format_Lines_Lines(ByVal Active As Boolean)
        Dim strSQL As String
        If Active = True Then
            strSQL = "Select infantlines.*, description from InfantLines " & _
            "left Join LineTypes on infantlines.linetypeid = linetypes.linetypeid " & _
            " where orgid = " & GenericADO.SQLStr(Infant.OrgID) & _
            " and PatientID = " & GenericADO.SQLInt(Infant.PatientID) & _
            " and AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) & _
            " and DateStopped is Null " & _
            " order by DateStarted desc"
        Else
            strSQL = "Select infantlines.*, description from InfantLines " & _
            "left Join LineTypes on infantlines.linetypeid = linetypes.linetypeid " & _
         " where orgid = " & GenericADO.SQLStr(Infant.OrgID) & _
            " and PatientID = " & GenericADO.SQLInt(Infant.PatientID) & _
           " and AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) & _
            " order by DateStarted desc"
        End If

        Dim dtLines As DataTable = Nothing
        ICLADO.CreateAndFillDt(strSQL, dtLines, Nothing)

        Dim LineOut As String

        For Each drLine As DataRow In dtLines.Rows
            LineOut = GenericADO.DbStr(drLine("Description"))
            LineOut = LineOut & " started on " & modExtensions.ToStrISODateFmt(GenericADO.DbDate(drLine("DateStarted")))

            If Trim(GenericADO.DbStr(drLine("Purpose"))) <> "" Then
                LineOut = LineOut & " for " & GenericADO.DbStr(drLine("Purpose"))
            End If

            If Trim(GenericADO.DbStr(drLine("ChestXrayPlacement"))) <> "" Then
                LineOut = LineOut & "  Chest Xray Placement: " & GenericADO.DbStr(drLine("ChestXrayPlacement"))
            End If
            ' Stop details appear only for stopped lines, and PulledElectively is read only then.
            ' So "not pulled electively" means a stop date exists and the flag is false.
            If Not IsDBNull(drLine("DateStopped")) Then
                LineOut = LineOut & "  Date Stopped: " & modExtensions.ToStrISODateFmt(GenericADO.DbDate(drLine("DateStopped")))
                If GenericADO.DbBool(drLine("PulledElectively")) Then
                    LineOut = LineOut & " pulled electively"
                Else
                    LineOut = LineOut & " not pulled electively"
                End If
            End If
            Print_Line(LineOut, 3, LineTypeEnum.DataLine)
        Next 'drline
    End Sub
    ''' <summary>
    ''' "all" is passed as the category to Ordered_Meds_For, in contrast to "MetabolicEndocrine"
    ''' used for hyperglycemia.
    ''' </summary>
    Private Sub Format_MedicationSummary_Lines()
        Ordered_Meds_For("all")
    End Sub
    ''' <summary>
    ''' Reports the newest bone panel (LFTs) within the clinical time frame. If there is none, it
    ''' prints only the date of the last panel up to DataRetrievalEndDateTime. Otherwise it builds
    ''' one line with AlkPhos and its change from the previous panel, calcium values from
    ''' NeoProfile, phosphorus and the panel time. It can add a second line giving the time of the
    ''' earlier panel.
    ''' </summary>
    Private Sub Format_MetaBone_Lines()
        Dim LineOut As String = ""
        Dim drFirst As DataRow = Nothing

        Dim PriorResult As String = ""
        Dim overall As Double

        Dim strSQL As String = "Select top 1 * from LFTs where patientid = " & GenericADO.SQLInt(Infant.PatientID) & _
        " and orgid = " & GenericADO.SQLStr(Infant.OrgID) & _
        " and AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) & _
        ClinicalDataTimeFrame & _
        " order by datadate desc, datatime desc"

        Dim dtFirst As DataTable = Nothing
        ICLADO.CreateAndFillDt(strSQL, dtFirst, Nothing)
        ' The fallback query ignores ClinicalDataTimeFrame and uses only the end bound, so it can
        ' report a panel older than the note's window.
        If dtFirst.Rows.Count = 0 Then
            Dim dtLastPanel As DataTable = Nothing
            strSQL = "Select top 1 DataDate from LFTs" & _
            " where  orgid = " & GenericADO.SQLStr(Infant.OrgID) & _
            " and PatientID = " & GenericADO.SQLInt(Infant.PatientID) & _
           " and AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) & _
            " and datadate + datatime <= " & GenericADO.SQLDateTime(DataRetrievalEndDateTime, True) & _
            " order by datadate desc, datatime desc"

            ICLADO.CreateAndFillDt(strSQL, dtLastPanel, Nothing)
            If dtLastPanel.Rows.Count > 0 Then
                LineOut = "Last bone panel date: " & modExtensions.ToStrISODateFmt(GenericADO.DbDate(dtLastPanel.Rows(0)("DataDate")))
                If DarFormat Then
                    LineOut = "D:  " & LineOut
                End If
                Print_Line(LineOut, 3, LineTypeEnum.DataLine)
            End If ' If dtLastPanel.Rows.Count > 0 Then
        Else
            drFirst = dtFirst.Rows(0)
            'Alk Phos +units, change in past, resultdata and time
            If Not IsDBNull(drFirst("AlkPhos")) Then
                ' The change calculation runs only when the current panel has AlkPhos.
                LineOut = "AlkPhos " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(drFirst("AlkPhos")), -1, "LFTs", "AlkPhos")

                Dim dtSecond As DataTable = Nothing
                ' The previous panel is the newest one strictly earlier than the current panel's
                ' date and time, with no time-frame limit.
                strSQL = "Select top 1 * from LFTs" & _
                " where  orgid = " & GenericADO.SQLStr(Infant.OrgID) & _
                " and  PatientID = " & GenericADO.SQLInt(Infant.PatientID) & _
            " and AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) & _
                " and datadate + datatime < " & GenericADO.SQLDateTime(GenericADO.DbDateTimeCombine(drFirst("DataDate"), drFirst("DataTime")), True) & _
                " order by datadate desc, datatime desc"

                ICLADO.CreateAndFillDt(strSQL, dtSecond, Nothing)

                If dtSecond.Rows.Count > 0 Then
                    Dim drSecond As DataRow = dtSecond.Rows(0)
                    If Not IsDBNull(drSecond("AlkPhos")) Then
                        ' The difference is current minus previous. Example: current 320 and
                        ' previous 350 give -30, which appends "  down 30". Equal values append "
                        ' Unchanged ".
                        overall = 0.0
                        overall = GenericADO.DbDbl(drFirst("AlkPhos")) - GenericADO.DbDbl(drSecond("AlkPhos"))
                        If overall <> 0 Then
                            If overall < 0 Then
                                LineOut = LineOut & "  down "
                            Else
                                LineOut = LineOut & "  up "
                            End If
                            LineOut = LineOut & modExtensions.ToStrISODecimalPlaces(Math.Abs(overall), -1, "LFTs", "AlkPhos")
                        Else
                            LineOut = LineOut & " Unchanged "
                        End If
                        ' PriorResult is set only when the previous panel has an AlkPhos value,
                        ' and it controls the "Previous test" line at the end.
                        PriorResult = GenericADO.DbDateTimeCombineStr(drSecond("DataDate"), drSecond("DataTime"))
                    End If
                End If
                LineOut = LineOut & "      "
            End If

            Dim dtNeoProfile As DataTable = Nothing
            Dim CurrentResultDateTime As DateTime = GenericADO.DbDateTimeCombine(drFirst("DataDate"), drFirst("DataTime"))
            ' Calcium comes from the newest NeoProfile row between the note's retrieval start
            ' (read from drPatientNotes) and the bone panel's own time. So a calcium value
            ' recorded after the panel is not used.
            strSQL = "Select top 1 * from NeoProfile where  orgid = " & GenericADO.SQLStr(Infant.OrgID) & " and patientid = " & GenericADO.SQLInt(Infant.PatientID) & _
              " and AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) & _
                          " and datadate + datatime >=  " & GenericADO.SQLDateTime(GenericADO.DbDateTimeCombine(drPatientNotes("DataRetrieveStartDate"), drPatientNotes("DataRetrieveStarttime")), True) & _
                          " and datadate + datatime <= " & GenericADO.SQLDateTime(CurrentResultDateTime, True) & _
                          " order by datadate desc, datatime desc"
            ICLADO.CreateAndFillDt(strSQL, dtNeoProfile, Nothing)
            If dtNeoProfile.Rows.Count > 0 Then
                Dim drNeoProfile As DataRow = dtNeoProfile.Rows(0)
                If Not IsDBNull(drNeoProfile("Ca")) Then
                    LineOut = LineOut & "Ca: " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(drNeoProfile("Ca")), -1, "NeoProfile", "Ca") & "      "
                End If
                If Not IsDBNull(drNeoProfile("IonizedCa")) Then
                    LineOut = LineOut & "Ion Ca: " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(drNeoProfile("IonizedCa")), -1, "NeoProfile", "IonizedCa") & "      "
                End If
            End If
            If Not IsDBNull(drFirst("Phosphorus")) Then
                LineOut = LineOut & "Phos " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(drFirst("Phosphorus")), -1, "LFTs", "Phosphorus")
            End If
            ' The panel time is added only when some value was written. A panel with no AlkPhos,
            ' calcium or phosphorus prints nothing.
            If LineOut <> "" Then
                LineOut = LineOut & "   at  " & GenericADO.DbDateTimeCombineStr(drFirst("DataDate"), drFirst("DataTime"))
            End If
            If Trim(LineOut) <> "" Then
                If DarFormat Then
                    LineOut = "D:  " & LineOut
                End If
                Print_Line(LineOut, 3, LineTypeEnum.DataLine)
            End If
            ' The previous-panel line is printed without the "D:  " prefix, even when DarFormat is
            ' set.
            If PriorResult <> "" Then
                LineOut = "Previous test: " & PriorResult
                Print_Line(LineOut, 3, LineTypeEnum.DataLine)
            End If
        End If ' were there any in timeframe
    End Sub
    ''' <summary>
    ''' NursingFlowsheetEnabled decides which of the two pain formatters produces the lines.
    ''' </summary>
    Private Sub Format_Pain_Lines()
        If NursingFlowsheetEnabled Then
            Format_Pain_Lines_NursingFlowsheet()
        Else
            Format_Pain_Lines_Without_NursingFlowsheet()
        End If
    End Sub
End Class

End Namespace
