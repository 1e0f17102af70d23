' These members of the partial note formatter print the nursing-flowsheet sections of a note, one
' text line at a time, through Print_Line. Headings go at indent 3, details at indent 4 and
' comments at indent 5. They share the instance state Infant, MyWW, myFNCalcs, DarFormat,
' NursingFlowsheetEnabled and DataRetrievalEndDateTime. Some lines are built from precomputed
' objects such as myFNCalcs and MyWW. Others come from direct SQL queries through ICLADO or, for
' family history, from the NeoData connection. When DarFormat is on, most data lines are prefixed
' with "D:  " just before they are printed.
#Region "Imports"
Imports System.Math
Imports C1.Win.C1TrueDBGrid
Imports C1.Win.C1Ribbon

Imports System.DBNull
Imports Garvefen.IEnumExtensions
Imports Garvefen.NeoData
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Windows


#End Region

Namespace NNM
Partial Public Class clsFormatNotes
#Region "privateVariables"

#End Region 'privateVariables

#Region "Nursing Flowsheet"

    ''' <summary>
    ''' Prints a fixed series of headed sections: each heading goes at indent 3, then a helper
    ''' prints that section's body, then an empty line follows as a separator, so the order of the
    ''' calls here is the order in the note.
    ''' </summary>
    Private Sub Format_HealthMaintenance_Lines()
        'print fluid/nutrition, immunizations, blood screens, head ultrasounds, hearing tests, eye exams
        Dim s As String = ""

        ' The empty string prints a blank line that separates this block from whatever was printed
        ' before it.
        Print_Line(s, 3, LineTypeEnum.DataLine)
        s = "FLUID/NUTRITION: "
        Print_Line(s, 3, LineTypeEnum.DataLine)
        ' Only this helper is called without an argument; every other section helper here is
        ' passed True.
        Format_FN_Lines()
        s = ""
        Print_Line(s, 3, LineTypeEnum.DataLine)

        s = "IMMUNIZATIONS IN TIMEFRAME: "
        Print_Line(s, 3, LineTypeEnum.DataLine)
        Print_Immunizations2(True, True)
        s = ""
        Print_Line(s, 3, LineTypeEnum.DataLine)

        s = "BLOOD SCREENS IN TIMEFRAME: "
        Print_Line(s, 3, LineTypeEnum.DataLine)
        Format_State_Screens(True)
        s = ""
        Print_Line(s, 3, LineTypeEnum.DataLine)
        s = "MOST RECENT HEAD ULTRASOUND AND CT SCAN IN TIMEFRAME: "
        Print_Line(s, 3, LineTypeEnum.DataLine)
        Format_Ultrasound_Lines(True)
        s = ""
        Print_Line(s, 3, LineTypeEnum.DataLine)
        s = "HEARING TESTS IN TIMEFRAME: "
        Print_Line(s, 3, LineTypeEnum.DataLine)
        Format_HearingTest_Lines(True)
        s = ""
        Print_Line(s, 3, LineTypeEnum.DataLine)
        s = "EYE EXAMS: "
        Print_Line(s, 3, LineTypeEnum.DataLine)
        Format_ROP_Lines(True)
        s = ""
        Print_Line(s, 3, LineTypeEnum.DataLine)
    End Sub


    ''' <summary>
    ''' Prints nothing when NursingFlowsheetEnabled is False; otherwise calls five sub-formatters in
    ''' a fixed order and adds no heading or blank lines of its own.
    ''' </summary>
    Private Sub Format_Nutrition_Lines()
        If NursingFlowsheetEnabled Then

            Format_FN_Lines()
            Format_Emesis_Lines_NursingFlowsheet()
            Format_Residuals_Lines_NursingFlowsheet()
            Format_AbdomenObs_Lines_NursingFlowsheet()
            Format_Thermoreg_Lines()

        End If

    End Sub

    ''' <summary>
    ''' Prints the nutrition assessment: anthropometrics from Infant, MyWW and two NrsAssessments
    ''' queries, then intake and fluid totals read from myFNCalcs, then fluid targets, and all of it
    ''' only while the nursing flowsheet is enabled.
    ''' </summary>
    Private Sub Format_NutritionAssessment_Lines()
        If NursingFlowsheetEnabled Then

            Dim line As String = ""
            'print nutrition
            ' check working weight exists

            If myFNCalcs Is Nothing Then
                ' A missing myFNCalcs is reported as a missing working weight from the 48 hours
                ' before the retrieval end, and the whole assessment is skipped, because every
                ' intake line below reads myFNCalcs.
                line = "A working weight was not found within 48 hours prior to " & ToStrISODateTimeFmt(DataRetrievalEndDateTime) & _
                    ", which is the end of the retrieval timeframe for your note.  Cannot proceed without working weight. "
                Print_Line(line, 3, LineTypeEnum.DataLine)
            Else
                'print Anthropometrics
                Dim tempTable As DataTable

                ' Section heading at indent 3; the measurements under it print at indent 4.
                Dim s As String = "Anthropometrics: "
                Print_Line(s, 3, LineTypeEnum.DataLine)

                'print birth wgt
                If Infant.BirthWeight.HasValue Then
                    ' A stored zero counts as not recorded, so neither a null nor a zero birth
                    ' weight prints a line; length and head circumference below follow the same
                    ' rule.
                    If Infant.BirthWeight.Value <> 0 Then
                        line = "Birth Weight: " & ToStrISODecimalPlaces(Infant.BirthWeight.Value, -1, "infantlivebirths", "birthweight") & " grams"
                        ' The DAR prefix is added after the full text is built, so "D:  " comes
                        ' before the label.
                        If DarFormat Then
                            line = "D:  " & line
                        End If
                        Print_Line(line, 4, LineTypeEnum.DataLine)
                    End If
                End If

                'print birth length
                If Infant.Length.HasValue Then
                    If Infant.Length.Value <> 0 Then
                        line = "Birth Length: " & ToStrISODecimalPlaces(Infant.Length.Value, -1, "infantlivebirths", "length") & " cm"
                        If DarFormat Then
                            line = "D:  " & line
                        End If
                        Print_Line(line, 4, LineTypeEnum.DataLine)
                    End If
                End If

                'print birth head circ
                If Infant.HeadCirc.HasValue Then
                    If Infant.HeadCirc.Value <> 0 Then
                        line = "Birth Head Circ: " & ToStrISODecimalPlaces(Infant.HeadCirc.Value, -1, "infantlivebirths", "headcirc") & " cm"
                        If DarFormat Then
                            line = "D:  " & line
                        End If
                        Print_Line(line, 4, LineTypeEnum.DataLine)
                    End If
                End If

                'print current WT
                Print_Weight_Line(4, True)

                ' Working weight date and value come from MyWW.fo and are printed unconditionally
                ' in this branch.
                line = "Current Working Weight (" & ToStrISODateTimeFmt(MyWW.fo.WeightDateTime) & "):  " & ToStrISODecimalPlaces(MyWW.fo.Value, -1, "Vitals", "WorkingWeight") & " grams"
                If DarFormat Then
                    line = "D:  " & line
                End If
                Print_Line(line, 4, LineTypeEnum.DataLine)

                'print current Length
                Dim StrSQL As String = "select top 1 * from NrsAssessments " & _
                    " where OrgID = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & NDDateTime.SQLTimeframe("DataDate", "DataTime", DataRetrievalEndDateTime.AddDays(-2), DataRetrievalEndDateTime) & _
                    " and IntLength is not null " & _
                    " and Revised = 0 " & _
                    " order by DataDate desc, DataTime desc "
                tempTable = Nothing
                ' Runs the query built above, which selects the newest non-revised NrsAssessments
                ' row with a length in the two days ending at DataRetrievalEndDateTime; the
                ' descending date and time ordering with top 1 picks the latest.
                ICLADO.CreateAndFillDt(StrSQL, tempTable, Nothing)

                ' When no length was charted in that window, no line and no placeholder are
                ' printed.
                If tempTable.Rows.Count > 0 Then
                    line = "Current Length (" & DbDateTimeCombineStr(tempTable.Rows(0)("DataDate"), tempTable.Rows(0)("DataTime")) & "): " & ToStrISODecimalPlaces(DbDbl(tempTable.Rows(0)("IntLength")), -1, "NrsAssessments", "IntLength") & " cm"
                    If DarFormat Then
                        line = "D:  " & line
                    End If
                    Print_Line(line, 4, LineTypeEnum.DataLine)
                End If

                'print current Head Circ
                StrSQL = "select top 1 * from NrsAssessments " & _
                    " where OrgID = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & NDDateTime.SQLTimeframe("DataDate", "DataTime", DataRetrievalEndDateTime.AddDays(-2), DataRetrievalEndDateTime) & _
                    " and IntHeadCirc is not null " & _
                    " and Revised = 0 " & _
                    " order by DataDate desc, DataTime desc "
                ' The head-circumference query uses the same window and ordering but filters on
                ' IntHeadCirc, so current length and head circ can come from different assessment
                ' rows and times.
                ICLADO.CreateAndFillDt(StrSQL, tempTable, Nothing)
                If tempTable.Rows.Count > 0 Then
                    line = "Current Head Circ (" & DbDateTimeCombineStr(tempTable.Rows(0)("DataDate"), tempTable.Rows(0)("DataTime")) & "): " & ToStrISODecimalPlaces(DbDbl(tempTable.Rows(0)("IntHeadCirc")), -1, "NrsAssessments", "IntHeadCirc") & " cm"
                    If DarFormat Then
                        line = "D:  " & line
                    End If
                    Print_Line(line, 4, LineTypeEnum.DataLine)
                End If

                'print Intake
                s = "Intake: "
                ' The Intake heading is printed at indent 3 no matter which intake values exist.
                Print_Line(s, 3, LineTypeEnum.DataLine)

                ' The per-kg enteral summary text from myFNCalcs is printed as given, even when it
                ' is empty.
                line = myFNCalcs.EnteralAmtPerKgByType
                If DarFormat Then
                    line = "D:  " & line
                End If
                Print_Line(line, 4, LineTypeEnum.DataLine)

                'print last feeding not NPO
                If Not myFNCalcs.MostRecentFeedInTimeframe Is Nothing Then
                    ' The last-feeding line and the PO/NG/GT totals line are both printed only
                    ' when a most recent feed exists in the timeframe, so without one the totals
                    ' line is left out as well.
                    line = "Last PO/NG/GT feeding (" & ToStrISODateTimeFmt(myFNCalcs.MostRecentFeedInTimeframe.FeedDateTime) & "): " & _
                        myFNCalcs.MostRecentFeedInTimeframe.FeedDiet & " (" & ToStrISODecimalPlaces(myFNCalcs.MostRecentFeedInTimeframe.FeedAmount, 5, Nothing, Nothing) & "ml)"
                    If DarFormat Then
                        line = "D:  " & line
                    End If
                    Print_Line(line, 4, LineTypeEnum.DataLine)
                    ' OralNGCC and OralNGCCPerKg are joined with default string conversion, unlike
                    ' the other values, which go through ToStrISODecimalPlaces.
                    line = "Total PO/NG/GT: " & myFNCalcs.OralNGCC & "ml, " & myFNCalcs.OralNGCCPerKg & "ml/kg  (PO " & _
                        ToStrISODecimalPlaces(myFNCalcs.POPctEnteral, 5, Nothing, Nothing) & "% of enteral), " & ToStrISODecimalPlaces(myFNCalcs.PoNGCalories, 5, Nothing, Nothing) & _
                        "calories,  " & ToStrISODecimalPlaces(myFNCalcs.PoNGCaloriesPerKg, 5, Nothing, Nothing) & "calories/kg"
                    If DarFormat Then
                        line = "D:  " & line
                    End If
                    Print_Line(line, 4, LineTypeEnum.DataLine)
                End If

                'print last parenteral not bilad
                If Not myFNCalcs.MostRecentHyperalIVinTimeframe Is Nothing Then
                    ' The line is built only when a most recent hyperal IV exists; it shows the IV
                    ' date, trimmed components, volume, volume per kg and protein grams per kg.
                    line = "Last Hyperal IV (" & ToStrISODateTimeFmt(myFNCalcs.MostRecentHyperalIVinTimeframe.IVDate) & "): " & _
                        Trim(myFNCalcs.MostRecentHyperalIVinTimeframe.IVComponents) & ",   " & ToStrISODecimalPlaces(myFNCalcs.MostRecentHyperalIVinTimeframe.IVAmount, 5, Nothing, Nothing) & _
                        "ml,  " & ToStrISODecimalPlaces(myFNCalcs.MostRecentHyperalIVinTimeframe.IVAmountPerKg, 5, Nothing, Nothing) & _
                        "ml/kg,  Protein: " & ToStrISODecimalPlaces(myFNCalcs.MostRecentHyperalIVinTimeframe.IVProteinGramsPerKg, 5, Nothing, Nothing) & "g/kg  "
                    If DarFormat Then
                        line = "D:  " & line
                    End If
                    Print_Line(line, 4, LineTypeEnum.DataLine)
                End If

                'print last lipids
                If Not myFNCalcs.MostRecentLipidsIVinTimeframe Is Nothing Then
                    ' The lipids line gives the volume and lipid grams per kg but, unlike the
                    ' hyperal line, no ml/kg.
                    line = "Last Lipids IV (" & ToStrISODateTimeFmt(myFNCalcs.MostRecentLipidsIVinTimeframe.IVDate) & "): " & _
                        Trim(myFNCalcs.MostRecentLipidsIVinTimeframe.IVComponents) & ",   " & ToStrISODecimalPlaces(myFNCalcs.MostRecentLipidsIVinTimeframe.IVAmount, 5, Nothing, Nothing) & _
                        "ml,  " & ToStrISODecimalPlaces(myFNCalcs.MostRecentLipidsIVinTimeframe.IVLipidGramsPerKg, 5, Nothing, Nothing) & "g/kg  "
                    If DarFormat Then
                        line = "D:  " & line
                    End If
                    Print_Line(line, 4, LineTypeEnum.DataLine)
                End If

                'print total All IVs
                '## TOTAL FLUIDS section ###
                If Not (myFNCalcs.IVccWithLipidsAndBlood = 0) Then
                    ' Printed only when the IV volume including lipids and blood is non-zero, so a
                    ' zero volume hides the IV calories and protein figures too.
                    line = "Total All IVs (including lipids and blood products): " & ToStrISODecimalPlaces(myFNCalcs.IVccWithLipidsAndBlood, 5, Nothing, Nothing) & "ml,  " & _
                    ToStrISODecimalPlaces(myFNCalcs.IVccWithLipidsAndBloodPerKg, 5, Nothing, Nothing) & "ml/kg,  " & ToStrISODecimalPlaces(myFNCalcs.IVCalories, 5, Nothing, Nothing) & _
                    "calories,  " & ToStrISODecimalPlaces(myFNCalcs.IVCaloriesPerKg, 5, Nothing, Nothing) & "calories/kg,  Protein: " & ToStrISODecimalPlaces(myFNCalcs.HyperalProteinGramsPerKg, 5, Nothing, Nothing) & _
                    "g/kg  Lipids: " & ToStrISODecimalPlaces(myFNCalcs.LipidGramsPerKg, 5, Nothing, Nothing) & "g/kg  "
                    If DarFormat Then
                        line = "D:  " & line
                    End If
                    Print_Line(line, 4, LineTypeEnum.DataLine)
                End If

                ' The same zero test applies to TotalFluids; a zero total leaves out the total
                ' calories, protein and fat line.
                If Not (myFNCalcs.TotalFluids = 0) Then
                    line = "Total Fluids: " & ToStrISODecimalPlaces(myFNCalcs.TotalFluids, 5, Nothing, Nothing) & _
                    "ml,  " & ToStrISODecimalPlaces(myFNCalcs.TotalFluidsPerKg, 5, Nothing, Nothing) & "ml/kg,  " & ToStrISODecimalPlaces(myFNCalcs.TotalCalories, 5, Nothing, Nothing) & _
                    "calories,  " & ToStrISODecimalPlaces(myFNCalcs.TotalCaloriesPerKg, 5, Nothing, Nothing) & "calories/kg,  Protein: " & _
                    ToStrISODecimalPlaces(myFNCalcs.ProteinTotalPerKg, 5, Nothing, Nothing) & "g/kg  Lipids/Fat: " & _
                    ToStrISODecimalPlaces(myFNCalcs.FatTotalPerKg, 5, Nothing, Nothing) & "g/kg  "
                    If DarFormat Then
                        line = "D:  " & line
                    End If
                    Print_Line(line, 4, LineTypeEnum.DataLine)
                End If

                ' Fluid targets close the assessment at indent 3 and are reached only when
                ' myFNCalcs exists.
                Format_FluidTarget_Lines(3)

            End If  'If myFNCalcs Is Nothing Then

        End If  'If NursingFlowsheetEnabled Then
    End Sub

    ''' <summary>
    ''' Builds one weight line from MyWW: the current weight, then the change since the previous
    ''' weight when both exist. For example, current 1500 and previous 1540 give DiffWT -40 and "
    ''' DOWN 40 grams since …", while equal weights report " UP 0". The line is printed even when no
    ''' current weight is found.
    ''' </summary>
    Private Sub Print_Weight_Line(ByVal LineIndent As Integer, ByVal ShowBW As Boolean)

        'print current WT
        Dim S As String = ""
        Dim CurrWT As Double
        Dim CurrWTDate As Date
        If MyWW.CurrentWeight.WeightFound Then
            CurrWT = MyWW.CurrentWeight.Value
            CurrWTDate = MyWW.CurrentWeight.WeightDateTime
            ' The trailing space after "grams" plus the leading space of " DOWN"/" UP" leaves two
            ' spaces between the parts.
            S = "WT on " & ToStrISODateTimeFmt((CurrWTDate)) & " was " & ToStrISODecimalPlaces(CurrWT, -1, "Vitals", "Weight") & " grams "
            If MyWW.PreviousWeight.WeightFound Then
                Dim PrevWT As Double = MyWW.PreviousWeight.Value
                Dim PrevWTDate As Date = MyWW.PreviousWeight.WeightDateTime
                Dim DiffWT As Double = CurrWT - PrevWT
                If DiffWT < 0 Then
                    ' The absolute difference is joined as a raw Double, so a fractional
                    ' difference prints with default formatting rather than through
                    ' ToStrISODecimalPlaces.
                    S &= " DOWN " & (Math.Abs(DiffWT)) & " grams since " & ToStrISODateTimeFmt((PrevWTDate))
                Else
                    S &= " UP " & (Math.Abs(DiffWT)) & " grams since " & ToStrISODateTimeFmt((PrevWTDate))
                End If
            End If
        End If

        'add BW
        If ShowBW Then
            ' Birth weight is appended whenever it has a value, zero included, after seven spaces
            ' of separation.
            If Infant.BirthWeight.HasValue Then
                S &= "       BW " & ToStrISODecimalPlaces(Infant.BirthWeight.Value, -1, "infantlivebirths", "birthweight") & " grams"
            End If
            ' Print_Line is called in both branches, so ShowBW only decides whether BW is
            ' appended; an empty S still prints a line.
            Print_Line(S, LineIndent, LineTypeEnum.DataLine)
        Else
            Print_Line(S, LineIndent, LineTypeEnum.DataLine)
        End If
        ' CurrWTDate is set only when a current weight was found, so the comments line is kept
        ' under the same guard.
        If MyWW.CurrentWeight.WeightFound Then
            If DbStr(MyWW.CurrentWeight.WeightComments) <> "" Then
                ' The weight comments go on their own line at the same indent, printed only when
                ' DbStr of them is non-empty.
                S = "Comments for WT on " & ToStrISODateTimeFmt((CurrWTDate)) & ": " & MyWW.CurrentWeight.WeightComments
                Print_Line(S, LineIndent, LineTypeEnum.DataLine)
            End If
        End If

    End Sub

    Private Sub Format_O2Therapy_Lines()
        Dim S As String = ""
        ' The whole O2 summary comes from O2TherapySummary as one string; DarFormat is passed into
        ' it rather than prefixed here.
        S = O2TherapySummary(Infant, False, DarFormat)
        Print_Line(S, 3, LineTypeEnum.DataLine)
    End Sub

    Private Sub Format_Medication_Allergies_Lines()
        Dim S As String = ""
        ' When the infant is flagged with no allergies, "None Known." is printed and the database
        ' is not queried.
        If Infant.NoAllergies Then
            S = "None Known."
            Print_Line(S, 3, LineTypeEnum.DataLine)
            Exit Sub
        End If

        'sorted alphabetically by CodeDescription
        Dim StrSQL As String = " SELECT MedicationCodesGeneral.CodeDescription, " & _
            " MedicationAllergyReactionList.Reaction, " & _
            " MedicationALlergySeverityLIst.Severity, " & _
            " MedicationAllergies.StartDate, " & _
            " MedicationAllergies.InactiveDate " & _
            " FROM MedicationAllergies " & _
            " LEFT JOIN MedicationCOdesGeneral " & _
            " ON MedicationAllergies.MedicationCodeGeneralCode = MedicationCodesGeneral.Code " & _
            " LEFT JOIN MedicationAllergyReactionList" & _
            " ON MedicationAllergies.ReactionListID = MedicationAllergyReactionList.ListID " & _
            " LEFT JOIN MedicationAllergySeverityList" & _
            " ON MedicationAllergies.SeverityListID = MedicationAllergySeverityList.ListID " & _
            " WHERE  OrgID = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & _
            " ORDER BY MedicationCodesGeneral.CodeDescription ASC"

        'indent, description, reaction & severity, start date, inactive date
        'need to have S not = "" and preserve leading spaces to avoid elipse
        Dim tempTable As DataTable = Nothing
        ' The LEFT JOINs keep allergies whose code, reaction or severity has no lookup row; those
        ' columns come back null and are replaced by NOT FOUND text below.
        ICLADO.CreateAndFillDt(StrSQL, tempTable, Nothing)
        ' An empty result is distinct from NoAllergies: it prints that nothing has been entered.
        If tempTable.Rows.Count = 0 Then
            S = "No medication allergies entered."
            Print_Line(S, 3, LineTypeEnum.DataLine)
            Exit Sub
        End If

        For Each R As DataRow In tempTable.Rows
            S = ""
            S = Trim(DbStr(R("CodeDescription")))
            ' A null or blank description still yields a header line, so every allergy row prints
            ' two lines.
            If Len(S) = 0 Then
                S = "MED ALLERGY DESCRIPTION NOT FOUND"
            End If
            If DarFormat Then
                S = "D:  " & S
            End If
            Print_Line(S, 3, LineTypeEnum.DataLine)

            S = ""
            ' The reaction text starts with a space, but the placeholder does not; severity is
            ' then always appended after a comma, as a real value or its placeholder.
            If Len(Trim(DbStr(R("Reaction")))) > 0 Then
                S = " Reaction: " & Trim(DbStr(R("Reaction")))
            Else
                S = "MED ALLERGY REACTION NOT FOUND"
            End If

            If Len(Trim(DbStr(R("Severity")))) > 0 Then
                S &= ", Severity: " & Trim(DbStr(R("Severity")))
            Else
                S &= ", Severity: " & "MED ALLERGY SEVERITY NOT FOUND"
            End If

            ' Onset and inactive dates are appended only when the column is not DBNull, formatted
            ' as dates without a time.
            If IsDBNull(R("StartDate")) = False Then
                S &= ", Onset: " & ToStrISODateFmt(DbDate(R("StartDate")))
            End If

            If IsDBNull(R("InactiveDate")) = False Then
                S &= ", Inactive: " & ToStrISODateFmt(DbDate(R("InactiveDate")))
            End If
            ' The DAR prefix is applied separately to the description line and to the detail line.
            If DarFormat Then
                S = "D:  " & S
            End If
            Print_Line(S, 4, LineTypeEnum.DataLine)
        Next

    End Sub

    ''' <summary>
    ''' Prints family health history grouped by relative: one header per relative at indent 3, one
    ''' detail line per entry at indent 4 and any comments at indent 5. Rows come from the local
    ''' database or from NeoData, chosen by the FHHUseNeoDataDb setting.
    ''' </summary>
    Private Sub Format_FHH_Lines()
        Dim S As String = ""
        Dim StrSQL As String = " SELECT FHHRelativeList.FHHRelative, " & _
            " FHHStatusList.FHHStatus," & _
            " FHHProblemList.FHHProblem, " & _
            " FHHProblemStatusList.FHHProblemStatus, " & _
            " FamilyHealthHistory.FHHRelativeListID, " & _
            " FamilyHealthHistory.FHHStatusListID, " & _
            " FamilyHealthHistory.FHHProblemListID, " & _
            " FamilyHealthHistory.FHHProblemStatusListID, " & _
            " FamilyHealthHistory.ProblemOnset, " & _
            " FamilyHealthHistory.ProblemResolved, " & _
            " FamilyHealthHistory.Comments " & _
            " FROM   FamilyHealthHistory " & _
            " LEFT JOIN FHHProblemStatusList" & _
            " ON FamilyHealthHistory.FHHProblemStatusListID = FHHProblemStatusList.ListID " & _
            " LEFT JOIN FHHProblemList" & _
            " ON FamilyHealthHistory.FHHProblemListID = FHHProblemList.ListID " & _
            " LEFT JOIN FHHRelativeList" & _
            " ON FamilyHealthHistory.FHHRelativeListID = FHHRelativeList.ListID " & _
            " LEFT JOIN FHHStatusList" & _
            " ON FamilyHealthHistory.FHHStatusListID = FHHStatusList.ListID "

        'relative desc
        'family health history status or Problem code desc
        'start date or problem onset
        'inactive date or problem resolved
        'comments below

        Dim tempTable As DataTable = Nothing
        Dim LastRelativeID As Integer
        ' With the setting False, the local table is filtered by OrgID and PatientID; sorting by
        ' degree, then name, then ID keeps each relative's rows together for the grouping loop.
        If CBool(NNMConfig.NNMConfigItem("FHHUseNeoDataDb")) = False Then
            StrSQL &= " WHERE  OrgID = " & SQLStr(Infant.OrgID) & " AND  PatientID = " & SQLInt(Infant.PatientID) & " ORDER BY FHHRelativeList.RelationDegree ASC, FHHRelativeList.FHHRelative ASC, FamilyHealthHistory.FHHRelativeListID"
            ICLADO.CreateAndFillDt(StrSQL, tempTable, Nothing)
        Else
            Dim errorString As String = ""
            Dim OpenedNDcn As Boolean = False
            ' OpenedNDcn records that the connection was closed before this call, so each exit
            ' path below closes it only when this method was the one that opened it.
            If IsCnOpen(NDInterop.NdCn) = False Then OpenedNDcn = True
            If NeoDataIntegration.EnsureNdCnOpen(NNMGlobals.CurrentUser.MedicalStaffID, ICLADO.GetConnection(), NDInterop.NdCn, errorString) = True Then
                ' The NeoData patient is found by medical record number, and the query then
                ' filters only by that NeoData PatientID.
                Dim NDPatientID As Integer = GetNDPatientID(NDInterop.NdCn, Infant.MedicalRecordNumber)
                ' When no NeoData patient matches (ID zero or below), the method returns without
                ' printing anything for this section.
                If NDPatientID > 0 Then
                    StrSQL &= "WHERE PatientID = " & SQLInt(NDPatientID) & " ORDER BY FHHRelativeList.RelationDegree ASC, FHHRelativeList.FHHRelative ASC, FamilyHealthHistory.FHHRelativeListID"
                    GenericADO.CreateAndFillDt(NDInterop.NdCn, StrSQL, tempTable, Nothing)
                    If OpenedNDcn Then CnClose(NDInterop.NdCn)
                Else
                    If OpenedNDcn Then CnClose(NDInterop.NdCn)
                    Exit Sub
                End If
            Else
                ' This Static flag lives on across calls, so the connection error box is shown at
                ' most once and later failures return silently.
                Static ErrorMessageDisplayed As Boolean = False
                If ErrorMessageDisplayed = False Then
                    ErrorMessageDisplayed = True
                    MsgBox("There was an error connecting to the NeoData Database to retrieve the Family Health History data for the patient." & vbCrLf & "Please check your connection settings to the NeoData database and restart Neonatal Notes Manager." & vbCrLf & vbCrLf & _
                        "The error was: " & errorString, MsgBoxStyle.OkOnly, "Error Message")
                End If
                If OpenedNDcn Then CnClose(NDInterop.NdCn)
                Exit Sub
            End If
        End If

        S = ""
        ' Starting at -1 makes the first row always print its relative header.
        LastRelativeID = -1
        For Each R As DataRow In tempTable.Rows

            S = ""
            ' A header is printed each time FHHRelativeListID changes, so the grouping depends on
            ' the ORDER BY keeping a relative's rows contiguous.
            If Not LastRelativeID = DbInt(R("FHHRelativeListID")) Then
                LastRelativeID = DbInt(R("FHHRelativeListID"))
                S = Trim(DbStr(R("FHHRelative")))
                If Len(S) = 0 Then
                    S = "RELATIVE DESCRIPTION NOT FOUND"
                End If
                If DarFormat Then
                    S = "D:  " & S
                End If
                Print_Line(S, 3, LineTypeEnum.DataLine)
                S = ""
            End If

            ' A positive history status ID takes priority; when it is set, the problem columns of
            ' that row are not printed.
            If DbInt(R("FHHStatusListID")) > 0 Then
                S = Trim(DbStr(R("FHHStatus")))
                If Len(S) = 0 Then
                    S = "HISTORY STATUS DESCRIPTION NOT FOUND"
                End If
                S = "History Status: " & S
            ElseIf DbInt(R("FHHProblemListID")) > 0 Then
                If Len(Trim(DbStr(R("FHHProblem")))) > 0 Then
                    S = Trim(DbStr(R("FHHProblem")))
                Else
                    S = "PROBLEM DESCRIPTION NOT FOUND"
                End If
                If IsDBNull(R("ProblemOnset")) = False Then
                    S &= ", Onset: " & ToStrISODateFmt(DbDate(R("ProblemOnset")))
                End If
                If IsDBNull(R("ProblemResolved")) = False Then
                    S &= ", Resolved: " & ToStrISODateFmt(DbDate(R("ProblemResolved")))
                End If
                ' Problem status is appended only when its ID is positive; an ID with no matching
                ' description gets a placeholder.
                If DbInt(R("FHHProblemStatusListID")) > 0 Then
                    If Len(Trim(DbStr(R("FHHProblemStatus")))) > 0 Then
                        S &= ", Status: " & Trim(DbStr(R("FHHProblemStatus")))
                    Else
                        S &= ", Status: " & "PROBLEM STATUS DESCRIPTION NOT FOUND"
                    End If
                End If

            Else
                ' Rows with neither a positive status ID nor a positive problem ID still print a
                ' line, so no entry is dropped silently.
                S = "FAMILY HEALTH HISTORY ENTRY DOES NOT HAVE A HISTORY STATUS OR A PROBLEM CODE"
            End If

            If DarFormat Then
                S = "D:  " & S
            End If
            Print_Line(S, 4, LineTypeEnum.DataLine)

            'comments
            If Len(DbStr(R("Comments"))) > 0 Then
                S = "Comments: " & DbStr(R("Comments"))
                Print_Line(S, 5, LineTypeEnum.DataLine)
            End If

        Next

    End Sub

#End Region 'NursingFlowsheet

End Class
End Namespace
