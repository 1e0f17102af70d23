' Builds printable note lines for an infant's discharge details and for three lab tables (blood
' gases, neo profile and CBC), passing each finished line to Print_Line. The discharge routine
' reads only Infant.ActiveAdmission fields and prints a disposition line, then optional nurse,
' nutrition, treatment, LHN and alternate-contact lines. Each lab routine builds a SQL query from
' Infant.OrgID, Infant.PatientID and the shared ClinicalDataTimeFrame text, optionally limited to
' bedside rows. It fills a DataTable through ICLADO.CreateAndFillDt and prints at most one line
' per row, oldest first, skipping null columns. Every numeric lab value is formatted by
' ToStrISODecimalPlaces with its table and column name.
Imports Garvefen.Flowsheet
Imports C1.C1Excel
Imports C1.Win.C1TrueDBGrid
Imports Garvefen.ICL.ClientDBSecurity
Imports Garvefen.ClientClass
Imports Garvefen.CommonClass
Imports Garvefen.Flowsheet.NursingFlowsheetCodes

Namespace NNM
Partial Public Class clsFormatNotes

    ' ***************************************************************************************************************************
    ' ------------------------------ Intrahospital transfers and discharge info----------------------------------------------
    ' ***************************************************************************************************************************

    Private Sub Format_OtherDischargeInfo_Lines()
        ' One buffer is reused for every printed line, so each section resets or overwrites it
        ' before it starts appending.
        Dim Line As String = ""

        ' Output appears only for a discharged admission whose disposition is not "died"; the code
        ' is lower-cased so the Case labels match whatever casing is stored.
        If Infant.ActiveAdmission.IsDischarged = True AndAlso Infant.ActiveAdmission.DischargeDispositionCodeID.ToLower <> "died" Then
            Select Case Infant.ActiveAdmission.DischargeDispositionCodeID.ToLower
                Case "home"
                    Line = "Discharged to Home"
                Case "otherhosp"
                    Line = "Discharged to "
                    Line &= Infant.ActiveAdmission.HospitalTransferedTo
                Case "ltcare"
                    Line = "Discharged to "
                    Line &= Infant.ActiveAdmission.TransLTCareProvider
                Case "othragncy"
                    Line = "Transferred to "
                    Line &= Infant.ActiveAdmission.TransOtherAgency
                Case "otherdept"
                    Line = "Transferred to "
                    Line &= Infant.ActiveAdmission.DischargedToDept
                ' An unrecognized disposition leaves Line empty, so the printed line then starts
                ' with " at " followed by the discharge time.
                Case Else
                    Line = ""
            End Select

            ' The time ends with ", " and the physician text begins with a space, giving
            ' "Discharged to Home at <time>,  Discharging Physician: <name>, M.D."
            Line &= " at " & DbStr(Infant.ActiveAdmission.DischargeDateTime) & ", "

            ' Note who discharged them.
            Line &= " Discharging Physician: " & FormatedName(Infant.ActiveAdmission.DoctorDischargeFirstName, Infant.ActiveAdmission.DoctorDischargeMiddleName, Infant.ActiveAdmission.DoctorDischargeLastName) & ", M.D."
            ' Level 3 is used for every top-level line in this routine; only the alternate-contact
            ' details use level 4.
            Print_Line(Line, 3, LineTypeEnum.DataLine)

            ' The nurse line depends on the ID being non-empty, but the printed name comes from
            ' the separate first, middle and last name fields.
            If Infant.ActiveAdmission.NurseIDforRNcontact <> "" Then
                Line = "Registered Nurse Contact: " & FormatedName(Infant.ActiveAdmission.NurseForRNcontactFirstName, Infant.ActiveAdmission.NurseForRNcontactMiddleName, Infant.ActiveAdmission.NurseForRNcontactLastName)
                Print_Line(Line, 3, LineTypeEnum.DataLine)
            End If

            ' Print Nutrition, Formula, Frequency, Amount, treatment plan, LHN
            Line = ""
            ' Breast and Bottle append a trailing comma and Tube appends "; ", so the text ends in
            ' either a comma or a semicolon depending on which flags are set.
            If Infant.ActiveAdmission.BreastFeed = True Or Infant.ActiveAdmission.BottleFeed = True Or Infant.ActiveAdmission.TubeFeed = True Then
                Line = "Nutrition Plan:"
                If Infant.ActiveAdmission.BreastFeed = True Then
                    Line = Line & " Breast Feed,"
                End If
                If Infant.ActiveAdmission.BottleFeed = True Then
                    Line = Line & " Bottle Feed,"
                End If
                If Infant.ActiveAdmission.TubeFeed = True Then
                    Line = Line & " Tube Feed; "
                End If
                ' When Tube Feed is absent, the final comma becomes "; ". For example, Breast and
                ' Bottle only gives "Nutrition Plan: Breast Feed, Bottle Feed; ". With Tube Feed
                ' the text already ends in "; " and is left alone.
                If Line.EndsWith(",") Then
                    Line = Line.Remove(Len(Line) - 1)
                    Line &= "; "
                End If
            End If

            ' Formula, frequency and amount are appended to the same buffer as the nutrition plan,
            ' so all of them print together as a single line.
            If Infant.ActiveAdmission.DischargeFormula <> "" Then
                Line = Line & "Formula: " & Infant.ActiveAdmission.DischargeFormula & ", "
            End If

            If Infant.ActiveAdmission.FormulaFrequency <> "" Then
                Line = Line & "Frequency: " & Infant.ActiveAdmission.FormulaFrequency & ", "
            End If


            ' A positive amount is appended as its number, and -1 prints "ad lib". Zero or any
            ' other negative adds nothing, so the text can end in ", ". For example, formula F,
            ' frequency q3h and amount 30 give "Formula: F, Frequency: q3h, 30".
            If Infant.ActiveAdmission.FormulaAmount > 0.0 Then
                Line = Line & Infant.ActiveAdmission.FormulaAmount
            ElseIf Infant.ActiveAdmission.FormulaAmount = -1 Then
                Line = Line & "ad lib"
            End If

            ' Printed only if at least one nutrition, formula, frequency or amount piece was
            ' added.
            If Line <> "" Then
                Print_Line(Line, 3, LineTypeEnum.DataLine)
            End If

            If Infant.ActiveAdmission.TreatmentPlan <> "" Then
                Line = "Treatment Plan: " & Infant.ActiveAdmission.TreatmentPlan
                Print_Line(Line, 3, LineTypeEnum.DataLine)
            End If

            ' Reset here because the previous contents could still hold the nutrition or treatment
            ' text.
            Line = ""
            ' The test is on the agency ID, but the printed text is the LHNAgency value.
            If Infant.ActiveAdmission.LHNAgencyID <> "" Then
                Line = "LHN Agency: " & Infant.ActiveAdmission.LHNAgency & ", "
            End If
            If Infant.ActiveAdmission.FamilyInformedOfLHN = True Then
                Line = Line & "Family informed of LHN"
            End If
            ' When the family flag is false, the line would end in ", ", so those two characters
            ' are removed. Agency A without the flag prints "LHN Agency: A".
            If Line.EndsWith(", ") Then
                Line = Line.Remove(Len(Line) - 2)
            End If
            If Line <> "" Then
                Print_Line(Line, 3, LineTypeEnum.DataLine)
            End If

            ' The whole alternate-contact block depends on a non-empty name. A heading prints at
            ' level 3, and each detail line prints at level 4.
            If Infant.ActiveAdmission.AltContactName <> "" Then
                Line = "Alternate Contact Information:"
                Print_Line(Line, 3, LineTypeEnum.DataLine)
                Line = Infant.ActiveAdmission.AltContactName
                Print_Line(Line, 4, LineTypeEnum.DataLine)
                If Infant.ActiveAdmission.AltContactRelationship <> "" Then
                    Line = Infant.ActiveAdmission.AltContactRelationship
                    Print_Line(Line, 4, LineTypeEnum.DataLine)
                End If

                If Infant.ActiveAdmission.AltContactAddr1 <> "" Then
                    Line = Infant.ActiveAdmission.AltContactAddr1
                    Print_Line(Line, 4, LineTypeEnum.DataLine)
                End If
                If Infant.ActiveAdmission.AltContactAddr2 <> "" Then
                    Line = Infant.ActiveAdmission.AltContactAddr2
                    Print_Line(Line, 4, LineTypeEnum.DataLine)
                End If

                ' City, state and ZIP are joined onto one line: city C, state S, zip5 Z and zip4 Y
                ' give "C, S Z-Y".
                Line = ""
                If Infant.ActiveAdmission.AltContactCity <> "" Then
                    Line = Infant.ActiveAdmission.AltContactCity & ","
                End If
                If Infant.ActiveAdmission.AltContactState <> "" Then
                    Line = Line & " " & Infant.ActiveAdmission.AltContactState
                End If
                If Infant.ActiveAdmission.AltContactZip5 <> "" Then
                    Line = Line & " " & Infant.ActiveAdmission.AltContactZip5
                End If
                If Infant.ActiveAdmission.AltContactZip4 <> "" Then
                    Line = Line & "-" & Infant.ActiveAdmission.AltContactZip4
                End If
                ' If the city is the only part present, its trailing comma is dropped. With no
                ' city, the line starts with the space placed before the state.
                If Line.EndsWith(",") Then
                    Line = Line.Remove(Len(Line) - 1)
                End If
                ' This line is printed without checking for content, so an empty string reaches
                ' Print_Line when city, state and both ZIP parts are empty.
                Print_Line(Line, 4, LineTypeEnum.DataLine)
                If Infant.ActiveAdmission.AltContactPhone <> "" Then
                    Line = Infant.ActiveAdmission.AltContactPhone
                    Print_Line(Line, 4, LineTypeEnum.DataLine)
                End If
            End If
        End If
    End Sub

    ' ***************************************************************************************************************************
    ' ------------------------------ Bld gas flowsheet data info- ----------------------------------------------
    ' ***************************************************************************************************************************
    Private Sub Format_BLDGas_Lines(ByVal BedsideLabs As Boolean)
        Dim Line As String = ""
        ' Only rows with Revised = 0 are read here. ClinicalDataTimeFrame is appended verbatim
        ' after the fixed conditions, so it must form valid SQL in that position.
        Dim SQL As String = "SELECT * FROM NrsBloodGases WHERE  OrgID = " & SQLStr(Infant.OrgID) & " AND PatientID = " & SQLInt(Infant.PatientID) & " AND Revised = 0 " & ClinicalDataTimeFrame
        ' The bedside condition is added before ORDER BY, because SQL requires ORDER BY to come
        ' after the WHERE conditions.
        If BedsideLabs = True Then
            SQL &= " AND Bedside = 1 "
        End If
        SQL &= " ORDER BY DataDate ASC, DataTime ASC"
        Dim dt As DataTable = Nothing
        ' The table is filled by this call and then iterated, already sorted oldest first by date
        ' and then time.
        ICLADO.CreateAndFillDt(SQL, dt, Nothing)
        For Each Dr As DataRow In dt.Rows
            Line = ""
            ' The timestamp is printed only when both date and time are present, and they are
            ' combined into one string. Each field is separated from the next by five spaces.
            If Not IsDBNull(Dr.Item("DataDate")) And Not IsDBNull(Dr.Item("DataTime")) Then
                Line &= DbDateTimeCombineStr(Dr.Item("DataDate"), Dr.Item("DataTime")) & "     "
            End If

            If Not IsDBNull(Dr.Item("Type")) Then
                Line &= DbStr(Dr.Item("Type")) & "     "
            End If

            If Not IsDBNull(Dr.Item("Ph")) Then
                ' Each numeric field follows the same pattern: convert with DbDbl, then format
                ' with -1 plus the table and column name, then add spacing.
                Line &= "Ph: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("Ph")), -1, "NrsBloodGases", "Ph") & "     "
            End If

            If Not IsDBNull(Dr.Item("CO2")) Then
                Line &= "CO2: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("CO2")), -1, "NrsBloodGases", "CO2") & "     "
            End If

            If Not IsDBNull(Dr.Item("O2")) Then
                Line &= "O2: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("O2")), -1, "NrsBloodGases", "O2") & "     "
            End If

            If Not IsDBNull(Dr.Item("HCO3")) Then
                Line &= "HCO3: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("HCO3")), -1, "NrsBloodGases", "HCO3") & "     "
            End If
            ' Presence is tested on BaseValue, but the Base column's text is joined directly
            ' before the formatted value, with no space between them.
            If Not IsDBNull(Dr.Item("BaseValue")) Then
                Line &= "BASE: " & DbStr(Dr.Item("Base")) & ToStrISODecimalPlaces(DbDbl(Dr.Item("BaseValue")), -1, "NrsBloodGases", "BaseValue") & "     "
            End If
            If Not IsDBNull(Dr.Item("LabText")) Then
                ' Only the comment label depends on the bedside flag. Comments come last and carry
                ' no trailing spacing.
                If BedsideLabs = True Then
                    Line &= "Blood Gas Comments: " & DbStr(Dr.Item("LabText"))
                Else
                    Line &= "Comments: " & DbStr(Dr.Item("LabText"))
                End If
            End If
            ' A row with every listed column null leaves Line empty and prints nothing.
            If Line.Length > 0 Then
                Print_Line(Line, 3, LineTypeEnum.DataLine)
            End If
        Next
    End Sub

    ' ***************************************************************************************************************************
    ' ------------------------------ Neo profile report data info- ----------------------------------------------
    ' ***************************************************************************************************************************
    Private Sub Format_NeoProfileLab_Lines(ByVal BedsideLabs As Boolean)
        Dim Line As String = ""
        Dim GlucoseMethod As String = ""
        ' There is no Revised filter here. ClinicalDataTimeFrame is concatenated directly after
        ' the patient ID, without an added space.
        Dim SQL As String = "SELECT * FROM Neoprofile WHERE OrgID = " & SQLStr(Infant.OrgID) & " AND PatientID = " & SQLInt(Infant.PatientID) & ClinicalDataTimeFrame
        If BedsideLabs = True Then
            SQL &= " AND Bedside = 1 "
        End If
        SQL &= " ORDER BY DataDate ASC, DataTime ASC"
        Dim dt As DataTable = Nothing
        ICLADO.CreateAndFillDt(SQL, dt, Nothing)
        For Each Dr As DataRow In dt.Rows
            Line = ""
            If Not IsDBNull(Dr.Item("DataDate")) And Not IsDBNull(Dr.Item("DataTime")) Then
                Line &= DbDateTimeCombineStr(Dr.Item("DataDate"), Dr.Item("DataTime")) & "     "
            End If

            ' Fields are appended in a fixed order regardless of the column order in the table, so
            ' the printed order is set by these blocks.
            If Not IsDBNull(Dr.Item("Na")) Then
                Line &= "Na: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("Na")), -1, "Neoprofile", "Na") & "     "
            End If

            If Not IsDBNull(Dr.Item("k")) Then
                Line &= "K: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("k")), -1, "Neoprofile", "k") & "     "
            End If

            If Not IsDBNull(Dr.Item("Cl")) Then
                Line &= "Cl: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("Cl")), -1, "Neoprofile", "Cl") & "     "
            End If

            If Not IsDBNull(Dr.Item("HCO3")) Then
                Line &= "HCO3: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("HCO3")), -1, "Neoprofile", "HCO3") & "     "
            End If
            If Not IsDBNull(Dr.Item("Ca")) Then
                Line &= "Ca: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("Ca")), -1, "Neoprofile", "Ca") & "     "
            End If
            If Not IsDBNull(Dr.Item("IonizedCa")) Then
                Line &= "Ion Ca: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("IonizedCa")), -1, "Neoprofile", "IonizedCa") & "     "
            End If
            If Not IsDBNull(Dr.Item("Mg")) Then
                Line &= "Mg: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("Mg")), -1, "Neoprofile", "Mg") & "     "
            End If
            If Not IsDBNull(Dr.Item("CReactiveProtein")) Then
                Line &= "C Reactive Protein: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("CReactiveProtein")), -1, "Neoprofile", "CReactiveProtein") & "     "
            End If
            ' The glucose value is not followed by spacing, so that a method suffix can attach to
            ' it directly.
            If Not IsDBNull(Dr.Item("Glucose")) Then
                Line &= "Glucose: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("Glucose")), -1, "Neoprofile", "Glucose")
                ' The method text is looked up from InternalGlucoseMethodID. It is reassigned for
                ' each row that has a glucose value, so no earlier row's method is reused.
                GlucoseMethod = NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(DbStr(Dr.Item("InternalGlucoseMethodID")))
                ' An empty lookup result prints the value alone, followed only by the usual five
                ' spaces.
                If GlucoseMethod <> "" Then
                    Line &= "  by: " & GlucoseMethod & "     "
                Else
                    Line &= "     "
                End If
            End If
            If Not IsDBNull(Dr.Item("Triglyceride")) Then
                Line &= "Triglyceride: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("Triglyceride")), -1, "Neoprofile", "Triglyceride") & "     "
            End If
            If Not IsDBNull(Dr.Item("Bun")) Then
                Line &= "BUN: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("Bun")), -1, "Neoprofile", "Bun") & "     "
            End If
            If Not IsDBNull(Dr.Item("Creatinine")) Then
                Line &= "Creatinine: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("Creatinine")), -1, "Neoprofile", "Creatinine") & "     "
            End If
            ' The comment label goes last and adds no trailing spaces.
            If Not IsDBNull(Dr.Item("LabText")) Then
                Line &= "Neo Profile Comments: " & DbStr(Dr.Item("LabText"))
            End If
            If Line.Length > 0 Then
                Print_Line(Line, 3, LineTypeEnum.DataLine)
            End If
        Next
    End Sub

    ' ***************************************************************************************************************************
    ' ------------------------------ CBC Report data info- ----------------------------------------------
    ' ***************************************************************************************************************************
    Private Sub Format_CBCLab_Lines(ByVal BedsideLabs As Boolean)
        Dim Line As String = ""
        ' There is no Revised filter here. Unlike the neo profile query, a space is added before
        ' ClinicalDataTimeFrame.
        Dim SQL As String = "SELECT * FROM CBC WHERE OrgID = " & SQLStr(Infant.OrgID) & " AND PatientID = " & SQLInt(Infant.PatientID) & " " & ClinicalDataTimeFrame
        If BedsideLabs = True Then
            SQL &= " AND Bedside = 1 "
        End If
        SQL &= " ORDER BY DataDate ASC, DataTime ASC"
        Dim dt As DataTable = Nothing
        ICLADO.CreateAndFillDt(SQL, dt, Nothing)
        For Each Dr As DataRow In dt.Rows
            Line = ""
            ' The same timestamp rule applies here: both date and time must be non-null.
            If Not IsDBNull(Dr.Item("DataDate")) And Not IsDBNull(Dr.Item("DataTime")) Then
                Line &= DbDateTimeCombineStr(Dr.Item("DataDate"), Dr.Item("DataTime")) & "     "
            End If

            If Not IsDBNull(Dr.Item("WBC")) Then
                Line &= "WBC: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("WBC")), -1, "CBC", "WBC") & "     "
            End If
            If Not IsDBNull(Dr.Item("Hgb")) Then
                Line &= "Hgb: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("Hgb")), -1, "CBC", "Hgb") & "     "
            End If
            If Not IsDBNull(Dr.Item("Hct")) Then
                Line &= "Hct: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("Hct")), -1, "CBC", "Hct") & "     "
            End If
            ' The column read is Pit, while the printed label is Plt.
            If Not IsDBNull(Dr.Item("Pit")) Then
                Line &= "Plt: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("Pit")), -1, "CBC", "Pit") & "     "
            End If

            If Not IsDBNull(Dr.Item("Segs")) Then
                Line &= "Segs: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("Segs")), -1, "CBC", "Segs") & "     "
            End If

            If Not IsDBNull(Dr.Item("Bands")) Then
                Line &= "Bands: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("Bands")), -1, "CBC", "Bands") & "     "
            End If
            If Not IsDBNull(Dr.Item("Meta")) Then
                Line &= "Meta: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("Meta")), -1, "CBC", "Meta") & "     "
            End If
            If Not IsDBNull(Dr.Item("Lymphs")) Then
                Line &= "Lymphs: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("Lymphs")), -1, "CBC", "Lymphs") & "     "
            End If
            If Not IsDBNull(Dr.Item("Monos")) Then
                Line &= "Monos: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("Monos")), -1, "CBC", "Monos") & "     "
            End If
            If Not IsDBNull(Dr.Item("Eosino")) Then
                Line &= "Eosino: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("Eosino")), -1, "CBC", "Eosino") & "     "
            End If
            ' Here Base is read as a number through DbDbl, whereas the blood gas routine uses its
            ' Base column as a text prefix.
            If Not IsDBNull(Dr.Item("Base")) Then
                Line &= "Base: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("Base")), -1, "CBC", "Base") & "     "
            End If
            ' Only ReticAbs gets a "%" suffix, with six spaces after it; ReticCorrected is printed
            ' without a unit.
            If Not IsDBNull(Dr.Item("ReticAbs")) Then
                Line &= "Retic: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("ReticAbs")), -1, "CBC", "ReticAbs") & "%      "
            End If
            If Not IsDBNull(Dr.Item("ReticCorrected")) Then
                Line &= "Retic Corrected: " & ToStrISODecimalPlaces(DbDbl(Dr.Item("ReticCorrected")), -1, "CBC", "ReticCorrected") & "     "
            End If
            If Not IsDBNull(Dr.Item("LabText")) Then
                Line &= "CBC Comments: " & DbStr(Dr.Item("LabText"))
            End If
            ' Rows whose checked columns are all null produce no line, so the output can have
            ' fewer lines than the query returned rows.
            If Line.Length > 0 Then
                Print_Line(Line, 3, LineTypeEnum.DataLine)
            End If
        Next
    End Sub

End Class
End Namespace
