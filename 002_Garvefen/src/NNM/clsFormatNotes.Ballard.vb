' Prints three sections of a nursing note: a nutrition daily sheet, a list of blood draws and New
' Ballard scoring exams. Each method builds one text line at a time in a local string and hands it
' to Print_Line with a level number and LineTypeEnum.DataLine. Level 3 is used for headings and
' per-entry lines, 4 for details, and 5 for the individual Ballard items. The nutrition method
' reads figures already held in myFNCalcs, Infant and MyWW and queries only for the latest length
' and head circumference. The other two methods build their lines entirely from rows that
' CreateAndFillDt fills from SQL keyed on the infant's OrgID and PatientID.
Option Strict On
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports Infragistics.Win.UltraWinTree
Imports System.Drawing.Printing

Namespace NNM

    Partial Public Class clsFormatNotes


#Region "Print functions"

        ''' <summary>
        ''' Prints nothing unless NursingFlowsheetEnabled is True. With no calculations available it
        ''' prints one notice at level 3. Otherwise it prints Demographics and Growth, Intake and
        ''' Output headings at level 3, each followed by its detail lines at level 4.
        ''' </summary>
        Private Sub Format_NutritionDailySheet_Lines()
            If NursingFlowsheetEnabled = True Then
                Dim l As String = ""
                ' The notice text ties a missing myFNCalcs to the lack of a working weight in the
                ' 48 hours before the retrieval end, and nothing else in the sheet is printed in
                ' that case.
                If myFNCalcs Is Nothing Then
                    l = "A working weight was not found within 48 hours prior to " & DataRetrievalEndDateTime.ToStrISODateTimeFmt & ", which is the end of the retrieval timeframe for your note.  Cannot proceed without working weight. "
                    Call Print_Line(l, 3, LineTypeEnum.DataLine)
                Else
                    Dim dt As DataTable
                    l = "Demographics and Growth: "
                    Call Print_Line(l, 3, LineTypeEnum.DataLine)
                    ' The birth line always starts with gestational age; weight, length and head
                    ' circ are appended only when they have a value that is not zero. For example,
                    ' a BirthWeight of 0 gives a line that shows only the gestational age plus any
                    ' length and head circ.
                    l = "Birth GA: " & Infant.GestationalAgeWeeksDays
                    If Infant.BirthWeight.HasValue Then
                        If Infant.BirthWeight.Value <> 0 Then
                            ' Here the decimal-places call is given -1 together with a table and
                            ' column name instead of a fixed count. The same form is used for
                            ' length, head circ and working weight.
                            l &= ",  Birth Weight: " & Infant.BirthWeight.Value.ToStrISODecimalPlaces(-1, "infantlivebirths", "birthweight") & " grams"
                        End If
                    End If
                    If Infant.Length.HasValue Then
                        If Infant.Length.Value <> 0 Then
                            l &= ",  Birth Length: " & Infant.Length.Value.ToStrISODecimalPlaces(-1, "infantlivebirths", "length") & " cm"
                        End If
                    End If
                    If Infant.HeadCirc.HasValue Then
                        If Infant.HeadCirc.Value <> 0 Then
                            l &= ",  Birth Head Circ: " & Infant.HeadCirc.Value.ToStrISODecimalPlaces(-1, "infantlivebirths", "headcirc") & " cm"
                        End If
                    End If
                    Call Print_Line(l, 4, LineTypeEnum.DataLine)
                    ' Prints the weight line at the same detail level as the birth line, between
                    ' the birth measurements and the weight-gain averages.
                    Call Print_Weight_Line(4, False)
                    ' The weekly gain line is skipped when the value equals -99999.
                    If myFNCalcs.WeightGainPerKgPerDayForWeek <> -99999 Then
                        l = "Average weight gain over past week: " & myFNCalcs.WeightGainPerKgPerDayForWeek.ToStrISODecimalPlaces(0) & " grams/kg/day"
                        Call Print_Line(l, 4, LineTypeEnum.DataLine)
                    End If
                    ' The previous week's gain is already a string, so it is printed as-is, and
                    ' only when it is not blank after trimming.
                    If Trim(myFNCalcs.WeightGainPerKgPerDayForPreviousWeek) <> "" Then
                        l = "Average weight gain over week prior to past week: " & myFNCalcs.WeightGainPerKgPerDayForPreviousWeek
                        Call Print_Line(l, 4, LineTypeEnum.DataLine)
                    End If
                    'Most Recent Length
                    Dim sql As String = "select top 1 * from NrsAssessments " & _
                        " where OrgID = " & SQLStr(Infant.OrgID) & _
                        " and PatientID = " & SQLInt(Infant.PatientID) & _
                        " and IntLength is not null " & _
                        " and Revised = 0 " & _
                        " order by DataDate desc, DataTime desc "
                    ' dt is set to Nothing before the length query; the head circ query below
                    ' fills this same variable again.
                    dt = Nothing
                    CreateAndFillDt(sql, dt)
                    ' TOP 1 with a descending date and time sort picks the newest non-revised
                    ' assessment that has a length recorded. No row means no length line is
                    ' printed.
                    If dt.Rows.Count > 0 Then
                        l = "Most Recent Length: " & DbDbl(dt.Rows(0)("IntLength")).ToStrISODecimalPlaces(-1, "NrsAssessments", "IntLength") & " cm   (" & DbDateTimeCombineStr(dt.Rows(0)("DataDate"), dt.Rows(0)("DataTime")) & ")"
                        ' In DAR format this data line gets a "D:  " prefix, as do the head circ
                        ' and total-all-sources lines.
                        If DarFormat = True Then
                            l = "D:  " & l
                        End If
                        Call Print_Line(l, 4, LineTypeEnum.DataLine)
                    End If
                    'Most Recent Head Circ
                    CreateAndFillDt("select top 1 * from NrsAssessments " & _
                        " where OrgID = " & SQLStr(Infant.OrgID) & _
                        " and PatientID = " & SQLInt(Infant.PatientID) & _
                        " and IntHeadCirc is not null " & _
                        " and Revised = 0 " & _
                        " order by DataDate desc, DataTime desc ", dt)
                    If dt.Rows.Count > 0 Then
                        l = "Most Recent Head Circ: " & DbDbl(dt.Rows(0)("IntHeadCirc")).ToStrISODecimalPlaces(-1, "NrsAssessments", "IntHeadCirc") & " cm   (" & DbDateTimeCombineStr(dt.Rows(0)("DataDate"), dt.Rows(0)("DataTime")) & ") "
                        If DarFormat = True Then
                            l = "D:  " & l
                        End If
                        Call Print_Line(l, 4, LineTypeEnum.DataLine)
                    End If

                    l = "Intake: "
                    Call Print_Line(l, 3, LineTypeEnum.DataLine)

                    ' The working weight is read from MyWW.fo without a check here. AndAlso stops
                    ' BirthWeight.Value from being read when there is no birth weight.
                    l = "Current Working Weight: " & MyWW.fo.Value.ToStrISODecimalPlaces(-1, "Vitals", "WorkingWeight") & " grams"
                    ' The "(Birth Weight)" tag appears only on an exact match, for example working
                    ' weight 1200 and birth weight 1200.
                    If Infant.BirthWeight.HasValue AndAlso MyWW.fo.Value = Infant.BirthWeight.Value Then
                        l &= " (Birth Weight)"
                    End If
                    l &= "  (" & MyWW.fo.WeightDateTime.ToStrISODateTimeFmt & ")"
                    Call Print_Line(l, 4, LineTypeEnum.DataLine)

                    ' Each IV source line is printed only when its volume is above zero. A
                    ' HyperalCC of 0, for example, leaves out the hyperal line completely.
                    If myFNCalcs.SolutionCC > 0 Then
                        l = "Solution IVs: " & myFNCalcs.SolutionCC.ToStrISODecimalPlaces(5) & " ml,  " & _
                                myFNCalcs.SolutionCCPerKg.ToStrISODecimalPlaces(5) & " ml/kg,  " & _
                                myFNCalcs.SolutionCaloriesPerKg.ToStrISODecimalPlaces(5) & " calories/kg "
                        Call Print_Line(l, 4, LineTypeEnum.DataLine)
                    End If

                    If myFNCalcs.HyperalCC > 0 Then
                        l = "Hyperal IVs: " & myFNCalcs.HyperalCC.ToStrISODecimalPlaces(5) & " ml,  " & _
                            myFNCalcs.HyperalCCPerKg.ToStrISODecimalPlaces(5) & " ml/kg,  " & _
                            myFNCalcs.HyperalCaloriesPerKg.ToStrISODecimalPlaces(5) & " calories/kg, " & _
                            myFNCalcs.HyperalProteinGramsPerKg.ToStrISODecimalPlaces(5) & " protein g/kg "
                        Call Print_Line(l, 4, LineTypeEnum.DataLine)
                    End If

                    If myFNCalcs.LipidCC > 0 Then
                        l = "Lipids IVs: " & myFNCalcs.LipidCC.ToStrISODecimalPlaces(5) & " ml, " & _
                            myFNCalcs.LipidCCPerKg.ToStrISODecimalPlaces(5) & " ml/kg, " & _
                            myFNCalcs.LipidCaloriesPerKg.ToStrISODecimalPlaces(5) & " calories/kg, " & _
                            myFNCalcs.LipidGramsPerKg.ToStrISODecimalPlaces(5) & " lipid/fat g/kg "
                        Call Print_Line(l, 4, LineTypeEnum.DataLine)
                    End If
                    If myFNCalcs.BloodProductCC > 0 Then
                        l = "Blood Products: " & myFNCalcs.BloodProductCC.ToStrISODecimalPlaces(5) & " ml  "
                        Call Print_Line(l, 4, LineTypeEnum.DataLine)
                    End If

                    If myFNCalcs.RingersSolutionCC > 0 Then
                        l = "Ringers Solution IVs: " & myFNCalcs.RingersSolutionCC.ToStrISODecimalPlaces(5) & " ml,  " & _
                                myFNCalcs.RingersSolutionCCPerKg.ToStrISODecimalPlaces(5) & " ml/kg  "
                        Call Print_Line(l, 4, LineTypeEnum.DataLine)
                    End If


                    'Enteral types
                    l = myFNCalcs.EnteralAmtPerKgByTypeWithDetails
                    ' The enteral-by-type details are printed without any condition, whatever
                    ' string the calculation returns.
                    Call Print_Line(l, 4, LineTypeEnum.DataLine)

                    l = "Total From Enteral Feedings: " & _
                        "Calcium " & myFNCalcs.CalciumEnteralMgPerKg.ToStrISODecimalPlaces(5) & " mg/kg,  " & _
                        "Phosphorus " & myFNCalcs.PhosphorusEnteralMgPerKg.ToStrISODecimalPlaces(5) & " mg/kg,  " & _
                        "Iron " & myFNCalcs.IronEnteralMgPerKg.ToStrISODecimalPlaces(5) & " mg/kg,  " & _
                        "Zinc " & myFNCalcs.ZincEnteralMgPerKg.ToStrISODecimalPlaces(5) & " mg/kg,  " & _
                        "Magnesium " & myFNCalcs.MagnesiumEnteralMgPerKg.ToStrISODecimalPlaces(5) & " mg/kg  "
                    Call Print_Line(l, 4, LineTypeEnum.DataLine)

                    l = "Total From Enteral Feedings: " & _
                       "Vitamin A " & myFNCalcs.VitaminAEnteralIUPerKg.ToStrISODecimalPlaces(5) & " IU/kg,  " & _
                        "Vitamin D " & myFNCalcs.VitaminDEnteralIU.ToStrISODecimalPlaces(5) & " IU  "
                    Call Print_Line(l, 4, LineTypeEnum.DataLine)

                    ' OralNGCC and OralNGCCPerKg are concatenated directly, not through
                    ' ToStrISODecimalPlaces, so their text uses default conversion rather than the
                    ' five-place formatting of the other figures.
                    l = "Total Enteral: " & _
                        myFNCalcs.OralNGCC & " ml, " & myFNCalcs.OralNGCCPerKg & " ml/kg " & " (PO " & myFNCalcs.POPctEnteral.ToStrISODecimalPlaces(5) & "% of enteral), " & _
                        myFNCalcs.PoNGCalories.ToStrISODecimalPlaces(5) & " calories,  " & _
                        myFNCalcs.PoNGCaloriesPerKg.ToStrISODecimalPlaces(5) & " calories/kg"
                    Call Print_Line(l, 4, LineTypeEnum.DataLine)

                    ' For a numeric value type, comparing with Nothing compares with zero, so a
                    ' zero fluid total skips the whole all-sources line.
                    If myFNCalcs.TotalFluids <> Nothing Then
                        l = "Total All Sources: " & _
                        myFNCalcs.TotalFluids.ToStrISODecimalPlaces(5) & " ml,  " & _
                        myFNCalcs.TotalFluidsPerKg.ToStrISODecimalPlaces(5) & " ml/kg,  " & _
                        myFNCalcs.TotalCalories.ToStrISODecimalPlaces(5) & " calories,  " & _
                        myFNCalcs.TotalCaloriesPerKg.ToStrISODecimalPlaces(5) & " calories/kg,  " & _
                        "Protein: " & myFNCalcs.ProteinTotalPerKg.ToStrISODecimalPlaces(5) & " g/kg,  " & _
                        "Lipids/Fat: " & myFNCalcs.FatTotalPerKg.ToStrISODecimalPlaces(5) & " g/kg  "
                        If DarFormat = True Then
                            l = "D:  " & l
                        End If
                        Call Print_Line(l, 4, LineTypeEnum.DataLine)
                    End If

                    ' Fluid target lines go under Intake at level 4, after the totals and before
                    ' the Output heading.
                    Call Format_FluidTarget_Lines(4)

                    l = "Output: "
                    Call Print_Line(l, 3, LineTypeEnum.DataLine)

                    ' When no output entries were found, a fixed "0 ml/kg/hour" line is printed
                    ' and OutputAmount is not read.
                    If myFNCalcs.UrineOutputCCPerKgPerHrAtTimePeriodEnd.OutputEntriesFound = True Then
                        l = "Urine: " & myFNCalcs.UrineOutputCCPerKgPerHrAtTimePeriodEnd.OutputAmount.ToStrISODecimalPlaces(5) & " ml/kg/hour"
                        Call Print_Line(l, 4, LineTypeEnum.DataLine)
                    Else
                        l = "Urine: 0 ml/kg/hour"
                        Call Print_Line(l, 4, LineTypeEnum.DataLine)
                    End If
                    l = "Stools: " & myFNCalcs.StoolAllCount.ToStrISODecimalPlaces(5) & " times "
                    Call Print_Line(l, 4, LineTypeEnum.DataLine)

                End If

            End If

        End Sub

        ''' <summary>
        ''' A DateRange of "all" lists every draw for the patient in any admission. Any other value
        ''' limits rows to the active admission and to DataDate + DataTime within the retrieval
        ''' start and end, both inclusive. Rows are printed oldest first, one line each at level 3.
        ''' </summary>
        Private Sub Format_BloodDraw_Lines(ByVal DateRange As String)

            Dim l As String = ""

            ' BloodTakenAmt sums the non-null amounts. BloodTakenValid becomes False on the first
            ' row without an amount and never returns to True.
            Dim BloodTakenAmt As Single = 0
            Dim BloodTakenValid As Boolean = True

            Dim sql As String = ""
            If DateRange = "all" Then
                ' Both queries share the same columns and the LEFT JOIN to BloodDrawnCodes. They
                ' differ only in the admission and date-window filters.
                sql = " SELECT DataDate, DataTime, BloodTaken, BloodDrawnCodes.[Description], Comments " & _
                        "FROM BloodDraw " & _
                        " LEFT JOIN BloodDrawnCodes ON BloodDraw.DrawReasonID = BloodDrawnCodes.BloodDrawnCodeID " & _
                        " WHERE  OrgID = " & SQLStr(Infant.OrgID) & _
                        " AND PatientID = " & SQLInt(Infant.PatientID) & _
                        " ORDER BY DataDate, DataTime"
            Else
                sql = " SELECT DataDate, DataTime, BloodTaken, BloodDrawnCodes.[Description], Comments " & _
                        "FROM BloodDraw " & _
                        " LEFT JOIN BloodDrawnCodes ON BloodDraw.DrawReasonID = BloodDrawnCodes.BloodDrawnCodeID " & _
                        " WHERE  OrgID = " & SQLStr(Infant.OrgID) & _
                        " AND PatientID = " & SQLInt(Infant.PatientID) & _
                        " AND AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & _
                        " AND DataDate + DataTime <= " & SQLDateTime(DataRetrievalEndDateTime, True) & _
                        " AND DataDate + DataTime >= " & SQLDateTime(DataRetrievalStartDateTime, True) & _
                        " ORDER BY DataDate, DataTime"
            End If

            Dim dt As DataTable = Nothing
            CreateAndFillDt(sql, dt)

            If dt.Rows.Count > 0 Then
                For Each r As DataRow In dt.Rows
                    l = "Drawn on " & _
                        DbDateTimeCombineStr(r("DataDate"), r("DataTime"))

                    ' Because of the LEFT JOIN, Description can be null when no code matches;
                    ' DbStr turns it into the reason text.
                    l = l & " for " & DbStr(r("Description"))

                    ' A row with no amount still gets its line, just without the Amount part, and
                    ' it blocks the total printed below.
                    If IsDBNull(r("BloodTaken")) = True Then
                        BloodTakenValid = False
                    Else
                        l = l & ": Amount: " & _
                            DbSng(r("BloodTaken")).ToStrISODecimalPlaces(5) & " ml"

                        BloodTakenAmt = BloodTakenAmt + DbSng(r("BloodTaken"))
                    End If

                    If DbStr(r("Comments")) <> "" Then
                        l = l & "   Comments: " & DbStr(r("Comments"))
                    End If


                    Call Print_Line(l, 3, LineTypeEnum.DataLine)
                Next
            End If

            ' The total line needs three conditions: a sum above zero, every row having an amount,
            ' and a date-limited range. For example, draws of 1.5 and 2 ml give "Total drawn in
            ' timeframe: 3.5 ml". A third draw with no amount suppresses the total while all three
            ' lines still print.
            If BloodTakenAmt > 0 Then
                If BloodTakenValid = True Then
                    If DateRange <> "all" Then
                        l = "Total drawn in timeframe: " & BloodTakenAmt.ToStrISODecimalPlaces(5) & " ml"
                        Call Print_Line(l, 3, LineTypeEnum.DataLine)
                    End If
                End If
            End If

        End Sub

        ''' <summary>
        ''' Lists every New Ballard exam for the patient, newest first, with no admission or date
        ''' filter. Each exam prints as a header line, a neuromuscular subtotal with six items, a
        ''' physical subtotal with seven items, and a blank separator.
        ''' </summary>
        Private Sub Format_NewBallardScoring_Lines()
            Dim l As String = ""

            ' Posture is an Integer while the other items are strings. A missing posture therefore
            ' prints as "Posture: 0", but other missing items print with nothing after the label.
            Dim BallardPosture As Integer
            Dim BallardSquareWindow As String = ""
            Dim BallardArmRecoil As String = ""
            Dim BallardPopliteal As String = ""
            Dim BallardScarfSign As String = ""
            Dim BallardHeelToEar As String = ""

            Dim BallardSkin As String = ""
            Dim BallardLanugo As String = ""
            Dim BallardSurface As String = ""
            Dim BallardBreast As String = ""
            Dim BallardEyeEar As String = ""
            Dim BallardGenitalsMale As String = ""
            Dim BallardGenitalsFemale As String = ""


            Dim TotalNeuromuscularScore As Integer = 0
            Dim TotalPhysicalScore As Integer = 0
            Dim sql As String = " SELECT * FROM NewBallard " & _
                    " WHERE  OrgID = " & SQLStr(Infant.OrgID) & _
                    " AND PatientID = " & SQLInt(Infant.PatientID) & _
                    " ORDER BY DataDate Desc, DataTime Desc"

            Dim dt As DataTable = Nothing
            CreateAndFillDt(sql, dt)

            If dt.Rows.Count > 0 Then
                For Each r As DataRow In dt.Rows
                    ' All totals and item values are reset for each row so that values from one
                    ' exam never carry into the next.
                    TotalNeuromuscularScore = 0
                    TotalPhysicalScore = 0
                    BallardPosture = 0
                    BallardSquareWindow = ""
                    BallardArmRecoil = ""
                    BallardPopliteal = ""
                    BallardScarfSign = ""
                    BallardHeelToEar = ""
                    BallardSkin = ""
                    BallardLanugo = ""
                    BallardSurface = ""
                    BallardBreast = ""
                    BallardEyeEar = ""
                    BallardGenitalsMale = ""
                    BallardGenitalsFemale = ""
                    l = DbDateTimeCombineStr(r("DataDate"), r("DataTime"))
                    ' The header uses the stored Score column both as text and, through DbInt, as
                    ' input to clsBallardTool.Get_Gestational_Age. The subtotals below are
                    ' recomputed from the item columns and are not compared with it.
                    l = l & " Total Score: " & DbStr(r("Score")) & ", Calculated Gestation Age: " & clsBallardTool.Get_Gestational_Age(DbInt(r("Score"))) & " Weeks"
                    Call Print_Line(l, 3, LineTypeEnum.DataLine)


                    ' Each item that is not null adds its integer value to the subtotal and keeps
                    ' its text for display; null items add nothing. For example, Posture 3 and
                    ' SquareWindow 2 with the other four null give a Neuromuscular Score of 5.
                    If IsDBNull(r("Posture")) = False Then
                        TotalNeuromuscularScore = TotalNeuromuscularScore + DbInt(r("Posture"))
                        BallardPosture = DbInt(r("Posture"))
                    End If

                    If IsDBNull(r("SquareWindow")) = False Then
                        TotalNeuromuscularScore = TotalNeuromuscularScore + DbInt(r("SquareWindow"))
                        BallardSquareWindow = DbStr(r("SquareWindow"))
                    End If

                    If IsDBNull(r("ArmRecoil")) = False Then
                        TotalNeuromuscularScore = TotalNeuromuscularScore + DbInt(r("ArmRecoil"))
                        BallardArmRecoil = DbStr(r("ArmRecoil"))
                    End If

                    If IsDBNull(r("PoplitealAngle")) = False Then
                        TotalNeuromuscularScore = TotalNeuromuscularScore + DbInt(r("PoplitealAngle"))
                        BallardPopliteal = DbStr(r("PoplitealAngle"))

                    End If


                    If IsDBNull(r("ScarfSign")) = False Then
                        TotalNeuromuscularScore = TotalNeuromuscularScore + DbInt(r("ScarfSign"))
                        BallardScarfSign = DbStr(r("ScarfSign"))

                    End If

                    If IsDBNull(r("HeelToEar")) = False Then
                        TotalNeuromuscularScore = TotalNeuromuscularScore + DbInt(r("HeelToEar"))
                        BallardHeelToEar = DbStr(r("HeelToEar"))

                    End If

                    ' DbStr converts the integer subtotal to text for the line.
                    l = "Neuromuscular Score: " & DbStr(TotalNeuromuscularScore)
                    Call Print_Line(l, 4, LineTypeEnum.DataLine)
                    l = "Posture: " & BallardPosture
                    Call Print_Line(l, 5, LineTypeEnum.DataLine)

                    l = "Square Window: " & BallardSquareWindow
                    Call Print_Line(l, 5, LineTypeEnum.DataLine)
                    l = "Arm Recoil: " & BallardArmRecoil
                    Call Print_Line(l, 5, LineTypeEnum.DataLine)

                    l = "Popliteal Angle: " & BallardPopliteal
                    Call Print_Line(l, 5, LineTypeEnum.DataLine)

                    l = "Scarf Sign: " & BallardScarfSign
                    Call Print_Line(l, 5, LineTypeEnum.DataLine)

                    l = "Heel to Ear: " & BallardHeelToEar
                    Call Print_Line(l, 5, LineTypeEnum.DataLine)


                    ' Physical items follow the same pattern as the neuromuscular ones, but into
                    ' TotalPhysicalScore. They are summed only after the neuromuscular lines have
                    ' already been printed.
                    If IsDBNull(r("Skin")) = False Then
                        TotalPhysicalScore = TotalPhysicalScore + DbInt(r("Skin"))
                        BallardSkin = DbStr(r("Skin"))

                    End If

                    If IsDBNull(r("Lanugo")) = False Then
                        TotalPhysicalScore = TotalPhysicalScore + DbInt(r("Lanugo"))
                        BallardLanugo = DbStr(r("Lanugo"))

                    End If

                    If IsDBNull(r("PlantarSurface")) = False Then
                        TotalPhysicalScore = TotalPhysicalScore + DbInt(r("PlantarSurface"))
                        BallardSurface = DbStr(r("PlantarSurface"))
                    End If


                    If IsDBNull(r("Breast")) = False Then
                        TotalPhysicalScore = TotalPhysicalScore + DbInt(r("Breast"))
                        BallardBreast = DbStr(r("Breast"))

                    End If

                    If IsDBNull(r("EyeEar")) = False Then
                        TotalPhysicalScore = TotalPhysicalScore + DbInt(r("EyeEar"))
                        BallardEyeEar = DbStr(r("EyeEar"))

                    End If

                    ' Each genital branch clears the other display value. When both columns have
                    ' values, both are added to the physical score, but only the female value is
                    ' shown because its branch runs second.
                    If IsDBNull(r("GenitalsMale")) = False Then
                        TotalPhysicalScore = TotalPhysicalScore + DbInt(r("GenitalsMale"))
                        BallardGenitalsMale = DbStr(r("GenitalsMale"))
                        BallardGenitalsFemale = ""

                    End If

                    If IsDBNull(r("GenitalsFemale")) = False Then
                        TotalPhysicalScore = TotalPhysicalScore + DbInt(r("GenitalsFemale"))
                        BallardGenitalsFemale = DbStr(r("GenitalsFemale"))

                        BallardGenitalsMale = ""

                    End If

                    l = "Physical Score: " & DbStr(TotalPhysicalScore)
                    Call Print_Line(l, 4, LineTypeEnum.DataLine)
                    l = "Skin: " & BallardSkin
                    Call Print_Line(l, 5, LineTypeEnum.DataLine)

                    l = "Lanugo: " & BallardLanugo
                    Call Print_Line(l, 5, LineTypeEnum.DataLine)
                    l = "Plantar Surface: " & BallardSurface
                    Call Print_Line(l, 5, LineTypeEnum.DataLine)

                    l = "Breast: " & BallardBreast
                    Call Print_Line(l, 5, LineTypeEnum.DataLine)

                    l = "Eye/Ear: " & BallardEyeEar
                    Call Print_Line(l, 5, LineTypeEnum.DataLine)

                    l = "Genitals Male: " & BallardGenitalsMale
                    Call Print_Line(l, 5, LineTypeEnum.DataLine)

                    l = "Genitals Female: " & BallardGenitalsFemale
                    Call Print_Line(l, 5, LineTypeEnum.DataLine)

                    ' An empty line at level 4 separates one exam from the next.
                    l = ""
                    Call Print_Line(l, 4, LineTypeEnum.DataLine)
                Next
            End If

        End Sub

#End Region 'Print functions 

    End Class 'clsFormatNotes
End Namespace
