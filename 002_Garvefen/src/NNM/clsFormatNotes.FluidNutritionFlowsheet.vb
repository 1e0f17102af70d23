' Builds the fluid and nutrition section of a note from the infant's flowsheet calculations held
' in myFNCalcs, plus the latest lab rows read for the note's clinical time frame.
' Format_FN_Lines_NursingFlowsheet drives the order: weight, fluid targets, the newest Neoprofile
' chemistry, the newest liver tests, outputs, NPO, enteral feeds, intake by route, totals, and
' finally ordered medications. Every section goes through Print_Line at level 3 and gets a "D:  "
' prefix when DarFormat is set. myFNCalcs must be filled before any of this runs, and a missing
' one stops the section after a single explanatory line.
Option Explicit On
Imports Garvefen.Flowsheet
Imports Garvefen.NNM.NNMConfig
Imports Garvefen.LabOrderResultEntry
Imports Garvefen.LabOrderResultEntry.LabOrderCodeIDs
Imports Garvefen.LabOrderResultEntry.ClinicalLabCodes
Imports Garvefen.NNM.NNMLibrary.ICL
Imports Garvefen.NNM.UDEntriesStoreProcs

Imports Garvefen.HL7

Namespace NNM


Partial Public Class clsFormatNotes


Private Sub Format_FN_Lines_NursingFlowsheet()
'First line should be Daily Weight    [I decided 6/23//2009 Daily weight should always come from todays flowsheet, even if it is old and even when the Infant has been discharged)
Dim DataLine As String = ""
    ' With no calculations there is no weight to divide by, so the section prints only the reason
    ' and returns; nothing below this point checks myFNCalcs for Nothing again.
    If myFNCalcs Is Nothing Then
        DataLine = "A working weight was not found within 48 hours prior to " & DataRetrievalEndDateTime.ToStrISODateTimeFmt & ", which is the end of the retrieval timeframe for your note.  Cannot proceed without working weight. "
        Me.Print_Line(DataLine, 3, LineTypeEnum.DataLine)
        Return
    End If

    ' The order of these calls is the order the lines appear in the note, so weight and targets
    ' always come before the lab lines.
    Me.Print_Weight_Line(3, True)
    Me.Format_FluidTarget_Lines(3)
    Me.Print_NeoProfile()
    Me.Print_LFTforFN()

    ' The output block prints when any one of the five outputs is positive, and then shows all
    ' five; for example, urine 0 and stool 12 still prints "Urine: 0ml" beside "Stool: 12ml".
    If myFNCalcs.UrineOutputCC > 0 Or myFNCalcs.StoolOutputCC > 0 Or myFNCalcs.EmesisOutputCC > 0 Or myFNCalcs.OtherDrainageTubesCC > 0 _
       Or myFNCalcs.CTOutputCC > 0 Then
        DataLine = "Output  Urine: " & myFNCalcs.UrineOutputCC.ToStrISODecimalPlaces(5) & "ml (" & myFNCalcs.UrineOutputCCperKg.ToStrISODecimalPlaces(5) & " ml/kg)"
        DataLine = DataLine & "   Stool: " & myFNCalcs.StoolOutputCC.ToStrISODecimalPlaces(5) & "ml"
        DataLine = DataLine & "   Emesis: " & myFNCalcs.EmesisOutputCC.ToStrISODecimalPlaces(5) & "ml"
        DataLine = DataLine & "   Other Drainage Tubes Total: " & myFNCalcs.OtherDrainageTubesCC.ToStrISODecimalPlaces(5) & "ml"
        DataLine = DataLine & "   Chest Tubes: " & myFNCalcs.CTOutputCC.ToStrISODecimalPlaces(5) & "ml"
        If Me.DarFormat Then DataLine = "D:  " & DataLine
        Me.Print_Line(DataLine, 3, LineTypeEnum.DataLine)

        ' Diaper counts sit inside the output block, so they are never printed when every output
        ' is zero, even with the config item turned on.
        If DbBool(NNMConfigItem("DocDiaperCountsFN")) Then
            DataLine = "Diapers Count With Urine: " & myFNCalcs.DiapersUrineCount.ToStrISODecimalPlaces(0) & "   "   '6.4.4.4.2
            DataLine = DataLine & "Diapers Count With Stool: " & myFNCalcs.DiapersStoolCount.ToStrISODecimalPlaces(0) & "   "   '6.4.4.4.2 
            If Me.DarFormat Then DataLine = "D:  " & DataLine
            Me.Print_Line(DataLine, 3, LineTypeEnum.DataLine)
        End If
    End If

    ' NPO time is compared against the empty Date value, so the line appears only when an actual
    ' NPO time was recorded.
    If CDate(myFNCalcs.NPOasofDateTime) <> Nothing Then    '6.4.4.2                                                  
        DataLine = "NPO as of " & CDate(myFNCalcs.NPOasofDateTime).ToStrISODateTimeFmt
        If Me.DarFormat Then DataLine = "D:  " & DataLine
        Me.Print_Line(DataLine, 3, LineTypeEnum.DataLine)
    End If

    ' Trim keeps a whitespace-only feeds summary from producing a blank data line.
    If Trim(myFNCalcs.EnteralFeedsByRoute) <> "" Then                                                                      '6.4.4.3.3  (If documented frequency of care is EVERY care period)       
        DataLine = myFNCalcs.EnteralFeedsByRoute
        If Me.DarFormat Then DataLine = "D:  " & DataLine
        Me.Print_Line(DataLine, 3, LineTypeEnum.DataLine)
    End If
    If Trim(myFNCalcs.EnteralAmtByType) <> "" Then
        DataLine = myFNCalcs.EnteralAmtByType
        If Me.DarFormat Then DataLine = "D:  " & DataLine
        Me.Print_Line(DataLine, 3, LineTypeEnum.DataLine)
    End If
    ' Minutes are joined as raw text with no decimal formatting, unlike the other amounts in this
    ' section.
    If myFNCalcs.BreastFeedMinutes <> 0.0 Then
        DataLine = "On breast: " & myFNCalcs.BreastFeedMinutes & " minutes"
        If Me.DarFormat Then DataLine = "D:  " & DataLine
        Me.Print_Line(DataLine, 3, LineTypeEnum.DataLine)
    End If
    ' The first pump time is tested for Nothing before CDate converts it, so CDate only ever
    ' receives a recorded value.
    If Not myFNCalcs.FirstBreastPumpDateTime Is Nothing Then
        DataLine = "First breast pump date/time: " & CDate(myFNCalcs.FirstBreastPumpDateTime).ToStrISODateTimeFmt
        If Me.DarFormat Then DataLine = "D:  " & DataLine
        Me.Print_Line(DataLine, 3, LineTypeEnum.DataLine)
    End If

    ' DataLine is reset so the intake routes can collect onto one line; each route is appended
    ' only when nonzero, so PO 30 with IV 0 gives just the PO part followed by its percent of
    ' enteral.
    DataLine = ""
    If myFNCalcs.POcc <> 0.0 Then DataLine = DataLine & "PO: " & myFNCalcs.POcc.ToStrISODecimalPlaces(5) & "ml  (" & myFNCalcs.POPctEnteral & "% of enteral)   "
    If myFNCalcs.NGcc <> 0.0 Then DataLine = DataLine & "NG/GT: " & myFNCalcs.NGcc.ToStrISODecimalPlaces(5) & "ml   "
    If myFNCalcs.IVcc <> 0.0 Then DataLine = DataLine & "IV: " & myFNCalcs.IVcc.ToStrISODecimalPlaces(5) & "ml   "
    If myFNCalcs.LipidCC <> 0.0 Then DataLine = DataLine & "IV Lipids: " & myFNCalcs.LipidCC.ToStrISODecimalPlaces(5) & "ml   "
    If myFNCalcs.HyperalProteinGramsPerKg <> 0.0 Then DataLine = DataLine & "IV Protein: " & myFNCalcs.HyperalProteinGramsPerKg.ToStrISODecimalPlaces(5) & "g/kg   "
    If myFNCalcs.BloodProductCC <> 0.0 Then DataLine = DataLine & "Blood Products: " & myFNCalcs.BloodProductCC.ToStrISODecimalPlaces(5) & "ml   "
    ' When every route is zero, DataLine stays empty and no intake line is printed.
    If Trim(DataLine) <> "" Then
        If Me.DarFormat Then DataLine = "D:  " & DataLine
        Me.Print_Line(DataLine, 3, LineTypeEnum.DataLine)
    End If
    ' The totals line pairs the raw volume with its per-kg value and calories per kg, and is
    ' skipped entirely when total fluids are zero.
    If myFNCalcs.TotalFluids <> 0.0 Then
        DataLine = "Total fluid for Time Period: " & myFNCalcs.TotalFluids.ToStrISODecimalPlaces(5) & "ml" & "   " & myFNCalcs.TotalFluidsPerKg.ToStrISODecimalPlaces(5) & "ml/kg" & "   " _
            & myFNCalcs.TotalCaloriesPerKg.ToStrISODecimalPlaces(5) & "calories/kg" & "   "
        If Me.DarFormat Then DataLine = "D:  " & DataLine
        Me.Print_Line(DataLine, 3, LineTypeEnum.DataLine)
End If

' Medications come after every fluid line so they close the section.
Me.Ordered_Meds_For("GeneralHealth")

End Sub

''' <summary>
''' Prints one line holding the newest liver panel values found in the clinical time frame, leaving
''' out each column that is null.
''' </summary>
Private Sub Print_LFTforFN()
    Dim mystr As String = ""
    Dim myQ As String
    ' The rows are sorted newest first by date and then time, so row 0 is the latest panel; unlike
    ' the Neoprofile query, this one is not limited to the active admission.
    myQ = "Select * from LFTs where " & _
            " orgid = " & Me.Infant.OrgID.SQLStr & _
            " and patientid = " & Me.Infant.PatientID & _
            Me.ClinicalDataTimeFrame & _
            " order by DataDate desc, DataTime desc"

    Dim MainDT As DataTable = Nothing
    CreateAndFillDt(myQ, MainDT, Nothing)
    ' When there are no rows, nothing is printed, not even a header.
    If MainDT.Rows.Count <= 0 Then Exit Sub
    Dim myRow As DataRow = MainDT.Rows(0)
    'headers
    If IsDBNull(myRow.Item("TP")) = False Then mystr = mystr & "TP: " & DbDbl(myRow.Item("TP")).ToStrISODecimalPlaces(-1, "LFTs", "TP") & "    "
    If IsDBNull(myRow.Item("Albumin")) = False Then mystr = mystr & "ALB: " & DbDbl(myRow.Item("Albumin")).ToStrISODecimalPlaces(-1, "LFTs", "Albumin") & "    "
    If IsDBNull(myRow.Item("AlkPhos")) = False Then mystr = mystr & "AlkPhos: " & DbDbl(myRow.Item("AlkPhos")).ToStrISODecimalPlaces(-1, "LFTs", "AlkPhos") & "    "
    If IsDBNull(myRow.Item("AST")) = False Then mystr = mystr & "AST: " & DbDbl(myRow.Item("AST")).ToStrISODecimalPlaces(-1, "LFTs", "AST") & "    "
    If IsDBNull(myRow.Item("Alt")) = False Then mystr = mystr & "ALT: " & DbDbl(myRow.Item("Alt")).ToStrISODecimalPlaces(-1, "LFTs", "Alt") & "    "
    If IsDBNull(myRow.Item("Phosphorus")) = False Then mystr = mystr & "Phos: " & DbDbl(myRow.Item("Phosphorus")).ToStrISODecimalPlaces(-1, "LFTs", "Phosphorus")
    ' If every column is null the string stays empty and no line is printed.
    If Trim(mystr) <> "" Then
        If Me.DarFormat Then mystr = "D:  " & mystr
        Me.Print_Line(mystr, 3, LineTypeEnum.DataLine)
    End If

End Sub

''' <summary>
''' Prints the newest Neoprofile row for the current admission: triglyceride on a line of its own,
''' then electrolytes and glucose together on a second line.
''' </summary>
Private Sub Print_NeoProfile()
    Dim mystr As String = ""
    Dim myQ As String
    ' Top 1 with newest-first sorting and the AdmitID filter pick the single latest row within
    ' both the time frame and the active admission.
    myQ = "Select top 1 *  from Neoprofile " & _
            " where orgid = " & Me.Infant.OrgID.SQLStr & _
            " and PatientID = " & Me.Infant.PatientID.SQLInt & _
            Me.ClinicalDataTimeFrame & " and AdmitID = " & Me.Infant.ActiveAdmission.AdmitID.SQLInt & _
            " order by DataDate desc, DataTime desc"
    Dim MainDT As DataTable = Nothing
    CreateAndFillDt(myQ, MainDT, Nothing)
    If MainDT.Rows.Count <= 0 Then Exit Sub
    Dim myRow As DataRow = MainDT.Rows(0)

    'Triglycerides
    If IsDBNull(myRow.Item("Triglyceride")) = False Then
        ' The triglyceride is printed right away and mystr is cleared, so the electrolyte line
        ' below starts empty.
        mystr = "TG Level: " & DbDbl(myRow.Item("Triglyceride")).ToStrISODecimalPlaces(-1, "Neoprofile", "Triglyceride")
        If Me.DarFormat Then mystr = "D:  " & mystr
        Me.Print_Line(mystr, 3, LineTypeEnum.DataLine)
        mystr = ""
    End If

    If IsDBNull(myRow.Item("Na")) = False Then mystr = mystr & "Na: " & DbDbl(myRow.Item("Na")).ToStrISODecimalPlaces(-1, "Neoprofile", "Na") & "   "
    If IsDBNull(myRow.Item("k")) = False Then mystr = mystr & "K: " & DbDbl(myRow.Item("k")).ToStrISODecimalPlaces(-1, "Neoprofile", "k") & "   "
    If IsDBNull(myRow.Item("Cl")) = False Then mystr = mystr & "Cl: " & DbDbl(myRow.Item("Cl")).ToStrISODecimalPlaces(-1, "Neoprofile", "Cl") & "   "
    If IsDBNull(myRow.Item("HCO3")) = False Then mystr = mystr & "HCO3: " & DbDbl(myRow.Item("HCO3")).ToStrISODecimalPlaces(-1, "Neoprofile", "HCO3") & "   "
    If IsDBNull(myRow.Item("Ca")) = False Then mystr = mystr & "Ca: " & DbDbl(myRow.Item("Ca")).ToStrISODecimalPlaces(-1, "Neoprofile", "Ca") & "   "
    If IsDBNull(myRow.Item("IonizedCa")) = False Then mystr = mystr & "Ion Ca: " & DbDbl(myRow.Item("IonizedCa")).ToStrISODecimalPlaces(-1, "Neoprofile", "IonizedCa") & "   "
    If IsDBNull(myRow.Item("mg")) = False Then mystr = mystr & "Mg: " & DbDbl(myRow.Item("mg")).ToStrISODecimalPlaces(-1, "Neoprofile", "mg") & "   "

    ' Glucose is added last so the method that follows "by:" ends the line.
    If IsDBNull(myRow.Item("glucose")) = False Then                       '3.4.24.8
        mystr = mystr & "Glucose: " & DbDbl(myRow.Item("glucose")).ToStrISODecimalPlaces(-1, "Neoprofile", "glucose")
        ' The stored method ID is turned into display text through the flowsheet code list; an
        ' empty result leaves the suffix off.
        Dim myAdditionalInfo As String = NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(DbStr(myRow.Item("InternalGlucoseMethodID")))
        If myAdditionalInfo <> "" Then mystr = mystr & "  by: " & myAdditionalInfo
    End If
    If Trim(mystr) <> "" Then
        If Me.DarFormat Then mystr = "D:  " & mystr
        Me.Print_Line(mystr, 3, LineTypeEnum.DataLine)
    End If

End Sub

''' <summary>
''' Prints up to two target lines: one per-kg target whose unit comes from configuration, and one
''' plain ml/hr target, each followed by its previous value when one exists.
''' </summary>
Private Sub Format_FluidTarget_Lines(Optional ByVal MyLineLevel As Integer = 3)
    Dim myline As String = ""
    'clarify how we handle multiple units of measure and change in mild 4.18.2014
    If myFNCalcs Is Nothing Then
        myline = "A working weight was not found within 48 hours prior to " & DataRetrievalEndDateTime.ToStrISODateTimeFmt & ", which is the end of the retrieval timeframe for your note.  Cannot proceed without working weight. "
        Me.Print_Line(myline, MyLineLevel, LineTypeEnum.DataLine)
        Return
    End If

    If myFNCalcs.CurrFluidTargetMlPerKg IsNot Nothing Then
        ' The FluidTargetUnits setting picks the hourly or daily amount; any value other than
        ' "ml/kg/hr" falls through to the per-24-hour form.
        If NNMConfigItem("FluidTargetUnits") = "ml/kg/hr" Then
            myline = "Current Fluid Target : " & myFNCalcs.CurrFluidTargetMlPerKg.TargetAmountPerHr.ToStrISODecimalPlaces & " ml/kg/hr  " _
                & myFNCalcs.CurrFluidTargetMlPerKg.TargetDateTime.ToStrISODateTimeFmt
        Else
            myline = "Current Fluid Target : " & myFNCalcs.CurrFluidTargetMlPerKg.TargetAmountPerDay.ToStrISODecimalPlaces & " ml/kg/24hrs  " _
                & myFNCalcs.CurrFluidTargetMlPerKg.TargetDateTime.ToStrISODateTimeFmt
        End If
        If myFNCalcs.PrevFluidTargetMlPerKg IsNot Nothing Then
            ' The previous target is read against the same setting so both values on the line
            ' share a unit.
            If NNMConfigItem("FluidTargetUnits") = "ml/kg/hr" Then
                myline = myline & "    Previous: " & myFNCalcs.PrevFluidTargetMlPerKg.TargetAmountPerHr.ToStrISODecimalPlaces & " ml/kg/hr  " _
                    & myFNCalcs.PrevFluidTargetMlPerKg.TargetDateTime.ToStrISODateTimeFmt
            Else
                myline = myline & "    Previous: " & myFNCalcs.PrevFluidTargetMlPerKg.TargetAmountPerDay.ToStrISODecimalPlaces & " ml/kg/24hrs  " _
                & myFNCalcs.PrevFluidTargetMlPerKg.TargetDateTime.ToStrISODateTimeFmt
            End If

        End If
        If Me.DarFormat Then myline = "D:  " & myline
        Me.Print_Line(myline, MyLineLevel, LineTypeEnum.DataLine)

    End If
    ' The volume target is handled apart from the per-kg target, so both lines can appear, or
    ' either one alone.
    If myFNCalcs.CurrFluidTargetMl IsNot Nothing Then
        myline = "Current Fluid Target: " & myFNCalcs.CurrFluidTargetMl.TargetAmountPerHr.ToStrISODecimalPlaces & " ml/hr  " _
                & myFNCalcs.CurrFluidTargetMl.TargetDateTime.ToStrISODateTimeFmt
        If myFNCalcs.PrevFluidTargetMl IsNot Nothing Then
            myline = myline & "    Previous: " & myFNCalcs.PrevFluidTargetMl.TargetAmountPerHr.ToStrISODecimalPlaces & " ml/hr  " _
                & myFNCalcs.PrevFluidTargetMl.TargetDateTime.ToStrISODateTimeFmt
        End If
        If Me.DarFormat Then myline = "D:  " & myline
        Me.Print_Line(myline, MyLineLevel, LineTypeEnum.DataLine)
    End If


End Sub

End Class
End Namespace
