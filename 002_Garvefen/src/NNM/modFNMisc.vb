' Builds the plain-text paragraphs of a neonatal note: resuscitations, birth measurements, birth
' history, maternal history, admission procedures and oxygen therapy. Each generator runs SQL
' through CreateAndFillDt and joins fixed phrases to the column values it finds. The
' resuscitation, birth-measurement and procedure generators return either an empty string or text
' led by two line breaks, so a caller can append them in sequence. Several branches read settings
' through NNMConfigItem, so the same infant can produce different wording on different
' installations. O2TherapySummary uses DaysHours and TimeframeValue, and Send_Note_To_HIS depends
' on a callback registered beforehand through SetCallSendNoteToHISDelegateCallback.
Option Explicit On
Imports Garvefen.Flowsheet

Imports System.Runtime.InteropServices
Namespace NNM
Public Module modFNMisc
    ''' <summary>
    ''' Output modes for a single note report; MakeOneNoteReport passes the chosen value straight to
    ''' clsBatchNoteReports.
    ''' </summary>
    Public Enum BatchNoteReportOutputEnum
        Print
        Preview
        Export
        MDM
    End Enum

    ''' <summary>
    ''' Returns one sentence listing the infant's resuscitation procedure descriptions, led by two
    ''' line breaks, or an empty string when there are none. Example: two rows with descriptions A
    ''' and B give CRLF CRLF "Infant resuscitations included: A, B.  ".
    ''' </summary>
    Public Function Generate_Resuscitation_Text(ByVal OrgID As String, ByVal InfantID As Integer) As String
        Dim SQL As String
        ' The left join keeps every resuscitation row for the infant, even when its code has no
        ' match in ResuscitationProcedures.
        SQL = "Select InfantAdmitResuscitations.PatientID, ResuscitationProcedures.Description " &
              "from InfantAdmitResuscitations " &
              " left join ResuscitationProcedures on InfantAdmitResuscitations.InfantAdmitResuscitationCodeID = ResuscitationProcedures.ResuscitationProcID " &
              " where orgID = " & SQLStr(OrgID) & " and PatientID = " & SQLInt(InfantID)

        Dim Instance As String
        Dim dT As DataTable = Nothing

        CreateAndFillDt(SQL, dT)
        If dT.Rows.Count > 0 Then
            Instance = vbCrLf & vbCrLf
            Instance &= "Infant resuscitations included: "
            For Each r As DataRow In dT.Rows
                Instance &= DbStr(r.Item("Description")) & ", "
            Next
            ' Trim strips only spaces, so the leading line breaks survive. The final ", " loses
            ' its space here and then its comma through TrimEnd.
            Instance = Trim(Instance).TrimEnd(","c)
            Instance &= ".  "
        Else
            Instance = ""
        End If
        Return Instance
    End Function
    ''' <summary>
    ''' Describes the measurements in the infant's first matching live-birth row and mentions only
    ''' fields that have values. Both a missing row and a row with all five fields null produce an
    ''' empty string.
    ''' </summary>
    Public Function Generate_Birth_Measurements_Text(ByVal OrgID As String, ByVal InfantID As Integer) As String
        Dim sQ As String
        ' TOP 1 limits the result to at most one row, which is why the test below checks for
        ' exactly one.
        sQ = "SELECT TOP 1 [Length], HeadCirc, " &
             "AbdominalGirth, ChestGirth, CordVesselsCount " &
             "FROM InfantLiveBirths " &
             " where orgID = " & SQLStr(OrgID) & " and PatientID = " & SQLInt(InfantID)

        Dim Instance As String
        Dim dT As DataTable = Nothing

        CreateAndFillDt(sQ, dT)
        If dT.Rows.Count = 1 Then
            If IsDBNull(dT.Rows(0)("Length")) And
                IsDBNull(dT.Rows(0)("HeadCirc")) And
                IsDBNull(dT.Rows(0)("AbdominalGirth")) And
                IsDBNull(dT.Rows(0)("ChestGirth")) And
                IsDBNull(dT.Rows(0)("CordVesselsCount")) Then
                Instance = ""
            Else
                Instance = vbCrLf & vbCrLf
                Instance &= "Birth measurements: "
                If Not IsDBNull(dT.Rows(0)("Length")) Then
                    ' Each size that is present is passed with 3 decimal places and followed by
                    ' "cm, ". Chest circumference ends with "cm. " instead, so when it is present
                    ' the sentence is already closed and the comma repair below is skipped.
                    Instance &= "length " & ToStrISODecimalPlaces(DbDbl(dT.Rows(0)("Length")), 3) & "cm, "
                End If
                If Not IsDBNull(dT.Rows(0)("HeadCirc")) Then
                    Instance &= "head circumference " & ToStrISODecimalPlaces(DbDbl(dT.Rows(0)("HeadCirc")), 3) & "cm, "
                End If
                If Not IsDBNull(dT.Rows(0)("AbdominalGirth")) Then
                    Instance &= "abdominal girth " & ToStrISODecimalPlaces(DbDbl(dT.Rows(0)("AbdominalGirth")), 3) & "cm, "
                End If
                If Not IsDBNull(dT.Rows(0)("ChestGirth")) Then
                    Instance &= "chest circumference " & ToStrISODecimalPlaces(DbDbl(dT.Rows(0)("ChestGirth")), 3) & "cm. "
                End If

                ' Closes the sentence when the last size written was not chest circumference.
                ' Example: length and head circumference alone give "...length <L>cm, head
                ' circumference <H>cm. ". With only the cord count set, the text ends in ": " and
                ' the count follows directly, as in "Birth measurements: 3 Cord Vessels.".
                If Instance.EndsWith(", ") Then
                    Instance = Trim(Instance).TrimEnd(","c)
                    Instance &= ". "
                End If

                If Not IsDBNull(dT.Rows(0)("CordVesselsCount")) Then
                    ' The singular wording is used only for a count of exactly 1; zero and every
                    ' other count use the plural.
                    If DbInt(dT.Rows(0)("CordVesselsCount")) = 1 Then
                        Instance &= DbInt(dT.Rows(0)("CordVesselsCount")) & " Cord Vessel."
                    Else
                        Instance &= DbInt(dT.Rows(0)("CordVesselsCount")) & " Cord Vessels."
                    End If
                End If
            End If

        Else
            Instance = ""
        End If

        Return Instance
    End Function

    ''' <summary>
    ''' Builds the birth-history paragraph by appending phrases in a fixed order: weight and
    ''' gestation, size for age, sex, mother's age and obstetric history, blood group, marital
    ''' status, due date, prenatal remarks, labor, membranes, fluid, delivery, Apgars, birthplace
    ''' and transfer. BirthWeight and BirthDate are read with .Value, so both must have values or
    ''' the Nullable access throws.
    ''' </summary>
    Public Function Generate_History_Text(ByVal Infant As NNMInfant) As String
        Dim TextBlock As String
        Dim MainHx, PrenatalHistory As String
        Dim HxNotes As String
        TextBlock = ""
        MainHx = ""
        PrenatalHistory = ""
        HxNotes = ""

        ' The weight value is divided by 1000 and labelled KG, and the week-and-day gestation
        ' string follows it.
        MainHx = ToStrISODecimalPlaces(Infant.BirthWeight.Value / 1000, 3) & " KG   " & Infant.GestationalAgeWeeksDays & " wks "


        ' Basis values other than the four listed add nothing, so the text runs straight on to
        ' size for gestational age.
        Select Case Infant.BasisOfGestationalAge
            Case "LMP"
                MainHx = MainHx & "by dates, "
            Case "OB Exam"
                MainHx = MainHx & "by OB Exam, "
            Case "Ultrasound"
                MainHx = MainHx & "by ultrasound, "
            Case "Neo Exam"
                MainHx = MainHx & "by Neo Exam, "
            Case Else
        End Select

        ' The value "Not Yet Specified" is left out of the text. Any other value, including an
        ' empty one, is inserted before "for Gestational Age".
        If Infant.SizeVSGestationalAge = "Not Yet Specified" Then
        Else
            MainHx = MainHx & Infant.SizeVSGestationalAge & " for Gestational Age "
        End If

        If Infant.GenderCodeID = "F" Then
            MainHx = MainHx & " baby girl "
        ElseIf Infant.GenderCodeID = "M" Then
            MainHx = MainHx & " baby boy "
        Else
            MainHx = MainHx & " baby "
        End If

        If Infant.Pregnancy.MotherAge Is Nothing Then
            MainHx &= "born to a "
        Else
            MainHx = MainHx & "born to a " & ToStrISO(Infant.Pregnancy.MotherAge.Value) & " y.o. "
        End If

        ' When the configuration flag is off, the compact form treats each missing count as 0 and
        ' writes the four para digits with no separators. Example: 3 pregnancies, 2 full term, 0
        ' premature, 0 abortions and 2 living give "G 3 P 2002 ".
        If Not DbBool(NNMConfigItem("IncludePregnancyHistoryOnAHT")) Then
            Dim Pregs As Integer = If(Infant.Pregnancy.Pregnancies Is Nothing, 0, CType(Infant.Pregnancy.Pregnancies, Integer))
            Dim Fterms As Integer = If(Infant.Pregnancy.FullTerms Is Nothing, 0, CType(Infant.Pregnancy.FullTerms, Integer))
            Dim Premats As Integer = If(Infant.Pregnancy.Prematures Is Nothing, 0, CType(Infant.Pregnancy.Prematures, Integer))
            Dim AbortPreg As Integer = If(Infant.Pregnancy.Abortions Is Nothing, 0, CType(Infant.Pregnancy.Abortions, Integer))
            Dim LivingChildren As Integer = If(Infant.Pregnancy.LivingChildren Is Nothing, 0, CType(Infant.Pregnancy.LivingChildren, Integer))


            MainHx = MainHx & "G " & ToStrISO(Pregs) &
                              " P " & ToStrISO(Fterms) & ToStrISO(Premats) &
                              ToStrISO(AbortPreg) & ToStrISO(LivingChildren) & " "
        Else
            ' When the flag is on, only counts that have values appear, each with a letter label.
            ' Example: gravida 3, full term 2 and living 2 give "Gravida: 3 Para  F:2 L:2 ", with
            ' two spaces after Para because each item brings its own leading space.
            Dim ExtendedHx As String
            ExtendedHx = ""
            If Infant.Pregnancy.FullTerms Is Nothing Then
            Else
                ExtendedHx = ExtendedHx & " F:" & ToStrISO(Infant.Pregnancy.FullTerms.Value)
            End If

            If Infant.Pregnancy.Prematures Is Nothing Then
            Else
                ExtendedHx = ExtendedHx & " P:" & ToStrISO(Infant.Pregnancy.Prematures.Value)
            End If

            If Infant.Pregnancy.Abortions Is Nothing Then
            Else
                ExtendedHx = ExtendedHx & " A:" & ToStrISO(Infant.Pregnancy.Abortions.Value)
            End If
            If Infant.Pregnancy.LivingChildren Is Nothing Then
            Else
                ExtendedHx = ExtendedHx & " L:" & ToStrISO(Infant.Pregnancy.LivingChildren.Value)
            End If

            If ExtendedHx <> "" Then
                ExtendedHx = "Para " & ExtendedHx
            End If
            ' Gravida is prepended after the Para label is added, so it always comes first. When
            ' only gravida is known, the result is "Gravida: 3 " with no Para part.
            If Not Infant.Pregnancy.Pregnancies Is Nothing Then
                ExtendedHx = "Gravida: " & ToStrISO(Infant.Pregnancy.Pregnancies.Value) & " " & ExtendedHx
            End If

            If ExtendedHx <> "" Then
                MainHx = MainHx & ExtendedHx & " "
            End If

        End If

        ' Rh is written only for "+" or "-". A blood type with any other Rh value appears on its
        ' own, and an empty blood type skips both.
        If Infant.Mother.BloodType <> "" Then
            MainHx = MainHx & Infant.Mother.BloodType
            If Infant.Mother.BloodRH = "+" Then
                MainHx = MainHx & " pos "
            ElseIf Infant.Mother.BloodRH = "-" Then
                MainHx = MainHx & " neg "
            End If
        End If
        ' Marital status is appended unconditionally, so an empty value still yields " mother, ".
        MainHx = MainHx & Infant.Pregnancy.MotherMaritalStatus & " mother, "

        ' The basis note is added only for LMP or Ultrasound; for any other basis, the EDC date is
        ' followed by no sentence ending.
        If Not Infant.Pregnancy.AssignedEDC Is Nothing Then
            MainHx = MainHx & " EDC " & ToStrISODateFmt(Infant.Pregnancy.AssignedEDC.Value)
            If Infant.Pregnancy.AssignedEDCBasedOn = "LMP" Then MainHx = MainHx & " (dates). "
            If Infant.Pregnancy.AssignedEDCBasedOn = "Ultrasound" Then MainHx = MainHx & " (US). "
        End If


        ' Prior c-section is the only maternal-history item checked, and the intro phrase is added
        ' only when that item set the text. Pregnancy remarks below follow the same pattern, with
        ' a planned VBAC attempt as their only trigger.
        If Infant.Pregnancy.PriorCsection Then PrenatalHistory = " prior c-section.  "
        If PrenatalHistory <> "" Then PrenatalHistory = "  Maternal history remarkable for" & PrenatalHistory
        MainHx = MainHx & PrenatalHistory


        If Infant.Pregnancy.TriedVBAC Then HxNotes = " planned attempted VBAC.  "
        If HxNotes <> "" Then HxNotes = "Pregnancy remarkable for" & HxNotes
        MainHx = MainHx & HxNotes

        ' The labor and membrane-rupture sentences appear only when their date is set. The time, a
        ' free string, is inserted only when it is non-empty.
        If Infant.Pregnancy.LaborOnsetDate Is Nothing Then
        Else
            MainHx = MainHx & "Labor began "
            If Infant.Pregnancy.LaborOnsetTime <> "" Then
                MainHx = MainHx & "at " & Infant.Pregnancy.LaborOnsetTime & " "
            End If
            MainHx = MainHx & "on " & ToStrISODateFmt(Infant.Pregnancy.LaborOnsetDate.Value) & ".  "
        End If

        If Infant.MembraneRuptureDate Is Nothing Then
        Else
            MainHx = MainHx & "Rupture of membranes occurred "
            If Infant.MembraneRuptureTime <> "" Then
                MainHx = MainHx & "at " & Infant.MembraneRuptureTime & " "
            End If
            MainHx = MainHx & "on " & ToStrISODateFmt(Infant.MembraneRuptureDate.Value) & ". "
        End If

        ' The three fluid flags are independent, so more than one fluid sentence can appear.
        If Infant.FluidClear Then
            MainHx = MainHx & "  Clear fluid.  "
        End If
        If Infant.FluidBlood Then
            MainHx = MainHx & "  Blood in fluid.  "
        End If
        If Infant.FluidMeconium Then
            MainHx = MainHx & "  Meconium in fluid.  "
        End If

        MainHx = MainHx & "  Infant born"
        ' Delivery codes V, C and E choose the wording; any other code gives just "at" before the
        ' birth time.
        If Infant.UltimateDeliveryMethod = "V" Then
            MainHx = MainHx & " by vaginal delivery at "
        ElseIf Infant.UltimateDeliveryMethod = "C" Then
            MainHx = MainHx & " by cesarean delivery at "
        ElseIf Infant.UltimateDeliveryMethod = "E" Then
            MainHx = MainHx & " by emergency cesarean delivery at "
        Else
            MainHx = MainHx & " at "
        End If
        MainHx = MainHx & Infant.BirthTime & " "

        MainHx = MainHx & " on " & ToStrISODateFmt(Infant.BirthDate.Value)
        If Infant.GenderCodeID = "F" Then
            MainHx = MainHx & " for a viable baby girl. "
        ElseIf Infant.GenderCodeID = "M" Then
            MainHx = MainHx & " for a viable baby boy. "
        Else
            MainHx = MainHx & " for a viable baby. "
        End If

        ' Each Apgar slot starts as a single space so the summary keeps its slashes. When all
        ' three scores are missing, the summary is exactly " / / " and is omitted. Example: scores
        ' 8 and 9 with no 10-minute score give " Apgars 8/9/ . ".
        Dim Score1 As String = " "
        Dim Score5 As String = " "
        Dim Score10 As String = " "
        Dim ScoreSummary As String = ""

        If Infant.ApgarScore1Min Is Nothing Then
        Else
            Score1 = ToStrISO(Infant.ApgarScore1Min.Value)
        End If

        If Infant.ApgarScore5Min Is Nothing Then
        Else
            Score5 = ToStrISO(Infant.ApgarScore5Min.Value)
        End If

        If Infant.ApgarScore10Min Is Nothing Then
        Else
            Score10 = ToStrISO(Infant.ApgarScore10Min.Value)
        End If
        ScoreSummary = Score1 & "/" & Score5 & "/" & Score10
        If ScoreSummary <> " / / " Then MainHx = MainHx & " Apgars " & ScoreSummary & ". "

        MainHx = MainHx & "Born at " & Infant.HospitalBornAt & ". "

        ' The transport sentence is added only when the active admission names a sending hospital.
        If Not Infant.ActiveAdmission.HospitalTransferedFrom = "" Then
            MainHx &= "Transported from " & Infant.ActiveAdmission.HospitalTransferedFrom & ". "
        End If

        TextBlock = MainHx
        Return TextBlock

    End Function

    ''' <summary>
    ''' Builds the maternal paragraph from infant properties, then from four lookups keyed by org,
    ''' mother and pregnancy (complications, medications, risk factors and screens), then from the
    ''' first pregnancy comment. Each lookup adds one labelled list only when it returns rows. The
    ''' result always begins with two line breaks, even when nothing was found.
    ''' </summary>
    Public Function Generate_Maternal_Text(ByVal Infant As NNMInfant) As String
        Dim TextBlock As String
        Dim MotherText As String
        TextBlock = ""
        MotherText = ""
        If Infant.MotherTransportedFromHospital <> "" Then
            MotherText &= "Mother transported from " & Infant.MotherTransportedFromHospital & ".  "
        End If

        Dim MComps As String
        MComps = "Select InfMaternalComps.MotherID, MaternalComplications.Description " &
                 "from InfMaternalComps " &
                 " left join MaternalComplications on InfMaternalComps.MaternalComplicationsID = MaternalComplications.MaternalComplicationsID " &
                 " where orgID = " & SQLStr(Infant.OrgID) & " and MotherID = " & SQLInt(Infant.MotherID) & " and PregnancyID = " & SQLDbl(Infant.PregnancyID)
        Dim MCdT As DataTable = Nothing

        CreateAndFillDt(MComps, MCdT)
        If MCdT.Rows.Count > 0 Then
            ' No space follows this colon or the medications colon, so the first description joins
            ' it directly, as in "Maternal complications:A, B.  ".
            MotherText &= "Maternal complications:"
            For Each r As DataRow In MCdT.Rows
                MotherText &= DbStr(r.Item("Description")) & ", "
            Next
            ' Trim runs over the whole accumulated text, but only its ends are affected. The
            ' list's trailing ", " becomes nothing before the period, and earlier sentences keep
            ' their inner spacing.
            MotherText = Trim(MotherText).TrimEnd(","c)
            MotherText &= ".  "
        End If

        Dim MDrugs As String
        MDrugs = "Select InfMaternalMeds.MotherID, MaternalMedications.Description " &
                 "from InfMaternalMeds " &
                 " left join MaternalMedications on InfMaternalMeds.MaternalMedicationID = MaternalMedications.MaternalMedicationsID " &
                 " where orgID = " & SQLStr(Infant.OrgID) & " and MotherID = " & SQLInt(Infant.MotherID) & " and PregnancyID = " & SQLDbl(Infant.PregnancyID)
        Dim MDrg As DataTable = Nothing
        CreateAndFillDt(MDrugs, MDrg)
        If MDrg.Rows.Count > 0 Then
            MotherText &= "Maternal medications:"
            For Each r As DataRow In MDrg.Rows
                MotherText &= DbStr(r.Item("Description")) & ", "
            Next
            MotherText = Trim(MotherText).TrimEnd(","c)
            MotherText &= ".  "
        End If


        Dim MotherRiskSQL As String
        MotherRiskSQL = "Select InfMaternalRisks.MotherID, MaternalRiskFactors.Description " &
                        "from InfMaternalRisks " &
                        " left join MaternalRiskFactors on InfMaternalRisks.MaternalRiskFactorsID = MaternalRiskFactors.MaternalRiskFactorsID " &
                        " where orgID = " & SQLStr(Infant.OrgID) & " and MotherID = " & SQLInt(Infant.MotherID) & " and PregnancyID = " & SQLDbl(Infant.PregnancyID)

        Dim MR As DataTable = Nothing
        CreateAndFillDt(MotherRiskSQL, MR)

        If MR.Rows.Count > 0 Then
            MotherText &= "Maternal risk factors: "
            For Each r As DataRow In MR.Rows
                MotherText &= DbStr(r.Item("Description")) & ", "
            Next
            MotherText = Trim(MotherText).TrimEnd(","c)
            MotherText &= ".  "
        End If

        Dim MGBStrepSQL As String
        ' Each screen contributes its name and result as "<screen> <result>, ". The IncludeOnNote
        ' test in the WHERE clause also drops screens with no matching row in
        ' MaternalScreenResults, because a null fails the comparison.
        MGBStrepSQL = "Select InfMaternalScreens.MotherID, MaternalScreenResults.Description as MSRDesc, " &
                      "MaternalScreens.Description as MSDesc " &
                      "from InfMaternalScreens " &
                      "left join MaternalScreenResults on InfMaternalScreens.ResultID = MaternalScreenResults.MatScreenResultsID " &
                      "left join MaternalScreens on infMaternalScreens.MaternalScreensID = MaternalScreens.MaternalScreensID " &
                      "where orgID = " & SQLStr(Infant.OrgID) & " and MotherID = " & SQLInt(Infant.MotherID) & " and PregnancyID = " &
                      SQLDbl(Infant.PregnancyID) &
                      " and MaternalScreenResults.IncludeOnNote <> 0"

        Dim GBS As DataTable = Nothing
        CreateAndFillDt(MGBStrepSQL, GBS)
        If GBS.Rows.Count > 0 Then
            MotherText &= "Screen: "
            For Each r As DataRow In GBS.Rows
                MotherText &= DbStr(r.Item("MSDesc")) & " "
                MotherText &= DbStr(r.Item("MSRDesc")) & ", "
            Next
            MotherText = Trim(MotherText).TrimEnd(","c)
            MotherText &= ".  "
        End If

        Dim sQ As String
        sQ = "Select * from PregnancyComments " &
             " where orgID = " & SQLStr(Infant.OrgID) & " and PregnancyID = " & SQLDbl(Infant.PregnancyID)

        Dim Comments As DataTable = Nothing
        CreateAndFillDt(sQ, Comments)
        If Comments.Rows.Count > 0 Then
            ' Only the first comment row is read, and its BirthHistoryComments is added only when
            ' it is non-blank after trimming. No period or spacing is added after it.
            If Trim(DbStr(Comments.Rows(0)("BirthHistoryComments"))) <> "" Then MotherText &= "Perinatal history comment: " & DbStr(Comments.Rows(0)("BirthHistoryComments"))


        End If

        ' The two line breaks are prefixed even when MotherText is empty, so this generator never
        ' returns an empty string.
        TextBlock = vbCrLf & vbCrLf & MotherText
        Return TextBlock

    End Function

    ''' <summary>
    ''' Returns admission procedure text for the active admission, in a style chosen by
    ''' configuration. Any Proc value other than "admit" shows a message box and returns an empty
    ''' string, and so does a configuration value that matches neither case. Non-empty results start
    ''' with two line breaks.
    ''' </summary>
    Public Function Generate_Procedure_Text(ByVal Infant As NNMInfant, ByVal Proc As String, ByVal CreatedForUserID As String) As String
        Dim TextBlock As String
        TextBlock = ""
        If Proc = "admit" Then
            Select Case CStr(NNMConfigItem("AdmitProceduresinAdmitHistoryText"))
                Case "Personal Procedure Template Text"

                    ' Personal template mode: the derived table narrows procedure text to
                    ' CreatedForUserID, and "ProcedureText is not null" then keeps only procedures
                    ' that user has text for. Each non-blank text becomes its own paragraph, in
                    ' ProcedureOrder.
                    Dim Sql4 = "select infantprocedures.*, Proceduretext, ProcedureCodes.Description " &
                               "from InfantProcedures " &
                               " left join (select * from Proceduretext where UserID = " & SQLStr(CreatedForUserID) & ") as MyProcText " &
                               " on InfantProcedures.ProcedureCodeID = MyProcText.ProcedureCodeID " &
                               " left join ProcedureCodes " &
                               " on MyProcText.ProcedureCodeID = ProcedureCodes.ProcedureCodeID " &
                               " where infantprocedures.orgID = " & SQLStr(Infant.OrgID) &
                               " and infantprocedures.PatientID = " & SQLInt(Infant.PatientID) &
                               " and ProcedureType = 'A' " &
                               " and infantprocedures.admitid = " & SQLInt(Infant.ActiveAdmission.AdmitID) &
                               " and ProcedureText is not null " &
                               " Order by ProcedureOrder"

                    Dim ProcData4 As DataTable = Nothing
                    CreateAndFillDt(Sql4, ProcData4)
                    For Each rrr5 As DataRow In ProcData4.Rows
                        If Trim(DbStr(rrr5.Item("ProcedureText"))) <> "" Then
                            TextBlock &= DbStr(rrr5.Item("ProcedureText")) & vbCrLf & vbCrLf
                        End If
                    Next

                Case "Procedure List"

                    ' List mode: the header is added whenever rows exist, even if every
                    ' FullDescription turns out blank.
                    Dim Sql3 As String = "Select * from ListInfantProcedures where  orgid = " & SQLStr(Infant.OrgID) &
                                         " and  PatientID = " & SQLInt(Infant.PatientID) &
                                         " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) &
                                         " and ProcedureType = 'A' " &
                                         " Order by ProcedureOrder"
                    Dim ProcData2 As DataTable = Nothing
                    CreateAndFillDt(Sql3, ProcData2)
                    If ProcData2.Rows.Count > 0 Then
                        TextBlock &= vbCrLf & vbCrLf & "Admission Procedures:" & vbCrLf
                    End If
                    For Each rr3 As DataRow In ProcData2.Rows
                        If Trim(DbStr(rr3.Item("FullDescription"))) <> "" Then
                            TextBlock &= DbStr(rr3.Item("FullDescription")) & vbCrLf
                        End If

                    Next

            End Select

        Else
            MsgBox("Generate procedure text function does not currently support anything but admit procedures.")
        End If


        ' The leading breaks are added only to non-empty text, so an absent section leaves no gap
        ' in the note.
        If TextBlock <> "" Then TextBlock = vbCrLf & vbCrLf & TextBlock
        Return TextBlock
    End Function

    ''' <summary>
    ''' Formats post-menstrual age as whole weeks plus a day fraction, adding gestational days at
    ''' birth to the calendar days since birth. Example: 196 gestational days and 10 days after
    ''' birth make 206, giving "29 3/7"; a total of 203 gives just "29". An as-of date before birth
    ''' returns "could not calculate".
    ''' </summary>
    Public Function PMAstring(ByVal GAtotalDays As Integer, ByVal BirthDate As Date,
                              ByVal AsOfDate As Date) As String
        If BirthDate > AsOfDate Then 'just for safety
            Return "could not calculate"
        End If
        Dim pmaWeeks As Integer
        Dim Total As Integer
        Total = GAtotalDays + CInt(DateDiff(DateInterval.Day, BirthDate, AsOfDate))
        ' Int floors the quotient, which matches integer division when the total is non-negative.
        pmaWeeks = Int(Total / 7)
        Dim Remainder As Integer
        Remainder = Total - (pmaWeeks * 7)
        If Remainder <> 0 Then
            Return ToStrISO(pmaWeeks) & " " & ToStrISO(Remainder) & "/7"
        Else
            Return ToStrISO(pmaWeeks)
        End If

    End Function
    ''' <summary>
    ''' Appends ToAdd to a running list in place, inserting ", " except when the list is blank or
    ''' ends with a colon. A label therefore takes its first item directly: "Meds:" then "A" then
    ''' "B" gives "Meds:A, B".
    ''' </summary>
    Public Sub CommaList(ByRef ToBuild As String, ByVal ToAdd As String)
        If Trim(ToBuild) = "" Or Right(Trim(ToBuild), 1) = ":" Then
            ToBuild = ToBuild & ToAdd
        Else
            ToBuild = ToBuild & ", " & ToAdd
        End If
    End Sub

    ''' <summary>
    ''' Builds the oxygen narrative in this order: an opening about CPAP or ventilation, one line
    ''' per delivery mode with its duration and peak O2, and a total line. An optional discharge
    ''' line follows, and when IncludeVON is set, so does the O2 detail recorded latest on the 28th
    ''' day after admission. The opening text is returned even when the admission has no runs.
    ''' </summary>
    Public Function O2TherapySummary(ByVal Infant As NNMInfant, ByVal IncludeVON As Boolean, ByVal DARformat As Boolean) As String

        'this function attempts to add to the o2 day by day based paragraph the following:
        'total days on o2 with and without cpap hrs days
        'the max O2 for each delivery type
        'if > 2 hours on O2, the max O2 for each period > 2 hours
        'if cpap or vent used anytime, figure first day and last day cpap or vent was given and note total days.

        Dim Accumulated As String = ""

        Dim DayMessage As String = ""

        Dim SectionSubText As String

        Dim OngoingDeliveryMode As String = ""

        ' The first pass reads only CPAP or ventilator runs, in start order. The first row
        ' supplies the start date, and the last row shows whether support is still running.
        Dim SQL_O2 As String = "select *, Description as ModeDescription from InfantO2TherapyRuns " &
                                " left outer join O2DeliveryModes as ModeDescriptions " &
                                " on ModeDescriptions.O2DeliveryModeID = InfantO2TherapyRuns.DeliveryMode " &
                                " where orgid = " & SQLStr(Infant.OrgID) &
                                " and PatientID = " & SQLInt(Infant.PatientID) &
                                " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) &
                                " and (IsCPAP = 1 OR IsVent = 1) " &
                                " order by StartDate, StartTime"

        Dim dT As DataTable = Nothing
        CreateAndFillDt(SQL_O2, dT)
        Dim DayCount As Long
        Dim LastLine As String
        Dim InitialText As String = ""

        If dT.Rows.Count > 0 Then

            Dim r As DataRow = dT.Rows(0)
            ' Counts the birth date as day 1. Example: support starting the day after birth gives
            ' DayCount 2, shown as "(DOL #2)", or as "(Age: 1 days)" under other AgeDisplay
            ' settings.
            DayCount = DateDiff(DateInterval.Day, Infant.BirthDate.Value, DbDate(r("StartDate")), FirstDayOfWeek.Sunday) + 1

            If NNMConfigItem("AgeDisplay") = "Day of Life" Then
                LastLine = " (DOL #" & CStr(DayCount) & ")"
            Else
                LastLine = " (Age: " & CStr(DayCount - 1) & " days)"
            End If


            ' Org "chs" gets the start date only; every other org gets the start date and time.
            Select Case LCase(Infant.OrgID)
                Case "chs"
                    InitialText = "As of " & ToStrISODateFmt(DbDate(r("StartDate"))) & LastLine & " the infant was on either CPAP support or intubated and being given ventilator support.  "
                Case Else
                    InitialText = "As of " & DbDateTimeCombineStr(r("StartDate"), r("StartTime")) & LastLine & " the infant was on either CPAP support or intubated and being given ventilator support.  "
            End Select


            ' The last row by start order decides whether CPAP or ventilation is still running. An
            ' open row sets OngoingDeliveryMode, which later suppresses that mode's Max O2 text.
            If IsDBNull(dT(dT.Rows.Count - 1)("EndDate")) Then
                OngoingDeliveryMode = DbStr(dT(dT.Rows.Count - 1)("DeliveryMode")) 'fix the issue of both vent and cpap being given at the same time in historic documentation.
                InitialText &= " As of " & ToStrISODateTimeFmt(SQLServerDateTime()) & " infant is on " & DbStr(dT(dT.Rows.Count - 1)("ModeDescription")) & ".  "
            Else
                ' When the last run has ended, its end date is reported as the last day of
                ' support. That run is the latest by start, not necessarily the one that ended
                ' last.
                InitialText &= "The last day the infant received ventilator or CPAP support was " & ToStrISODateFmt(DbDate(dT(dT.Rows.Count - 1)("EndDate"))) & ".  "
            End If
        End If

        ' When no CPAP or ventilator run is open, open runs of any mode are checked instead. An
        ' ongoing mode of another kind then still sets OngoingDeliveryMode and adds the "infant is
        ' on" sentence. Only the first open row found is used.
        If OngoingDeliveryMode = "" Then
            Dim OngoingDR As DataTable = Nothing
            CreateAndFillDt("select DeliveryMode from InfantO2TherapyRuns " &
                            " where orgid = " & SQLStr(Infant.OrgID) &
                            " and PatientID = " & SQLInt(Infant.PatientID) &
                            " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) &
                            " and EndDate is null", OngoingDR)
            If OngoingDR.Rows.Count > 0 Then
                OngoingDeliveryMode = DbStr(OngoingDR(0)("DeliveryMode"))
                InitialText &= " As of " & ToStrISODateTimeFmt(SQLServerDateTime()) & " infant is on " & O2DeliveryModes.GetDeliveryModeDescriptionWithCode(DbStr(OngoingDR(0)("DeliveryMode"))) & ".  "
            End If
        End If

        InitialText &= "The following is a summary of all O2 therapy that was provided: "

        Accumulated = InitialText
        ' The second pass reuses dT for every run of the admission, ordered by DeliveryMode so
        ' that runs of one mode are adjacent. The grouping loop below depends on that ordering.
        CreateAndFillDt("select * from InfantO2TherapyRuns " &
                        " where orgid = " & SQLStr(Infant.OrgID) &
                        " and PatientID = " & SQLInt(Infant.PatientID) &
                        " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) &
                        " order by DeliveryMode", dT)
        If dT.Rows.Count > 0 Then

            Dim PreviousDM As String = ""
            Dim PreviousDMDescription As String = ""


            Dim PreviousModeDays As Double = 0
            Dim PreviousModeHours As Double = 0
            Dim PreviousModeMaxPercent As Double = 0
            Dim PreviousModeMaxPercentGT2Hrs As Double = 0
            Dim O2PercentText As String

            Dim TotalDays As Double = 0
            Dim TotalHours As Double = 0
            Dim TotalMaxPercent As Double = 0
            Dim TotalMaxPercentGT2Hrs As Double = 0

            PreviousDM = DbStr(dT(0)("deliverymode"))
            PreviousDMDescription =
                O2DeliveryModes.GetDeliveryModeDescriptionWithCode(DbStr(dT(0)("deliverymode")))
            Dim r As DataRow
            Dim i As Integer = 0
            Dim HoursToAdd As Double


            ' Control-break loop. The inner loop consumes each consecutive row sharing PreviousDM,
            ' summing durations and keeping the highest MaxPercentEver and maxpercentgt2hrs. The
            ' outer loop then writes that mode's line and primes the next mode.
            Do While i <= dT.Rows.Count - 1

                Do While i <= dT.Rows.Count - 1 AndAlso
                         PreviousDM = DbStr(dT(i)("deliverymode"))
                    r = dT.Rows(i)

                    ' A run with no end date is measured up to the database server's current time.
                    ' DateDiff counts minutes here, so HoursToAdd holds minutes.
                    If IsDBNull(r("EndDate")) Then
                        HoursToAdd = DateDiff(DateInterval.Minute, DbDateTimeCombine(r("StartDate"), r("StartTime")),
                                              SQLServerDateTime())
                    Else
                        HoursToAdd = DateDiff(DateInterval.Minute, DbDateTimeCombine(r("StartDate"), r("StartTime")),
                                              DbDateTimeCombine(r("EndDate"), r("EndTime")))

                    End If
                    PreviousModeHours += HoursToAdd

                    If DbDbl(r("MaxPercentEver")) > PreviousModeMaxPercent Then
                        PreviousModeMaxPercent = DbDbl(r("MaxPercentEver"))
                    End If

                    If DbDbl(r("maxpercentgt2hrs")) > PreviousModeMaxPercentGT2Hrs Then
                        PreviousModeMaxPercentGT2Hrs = DbDbl(r("maxpercentgt2hrs"))
                    End If

                    i += 1
                Loop

                ' The summed minutes are floored at 60 and divided by 60, and CInt rounds half to
                ' even, so both 90 and 150 minutes give 2. The resulting whole hours go into
                ' PreviousModeDays and are passed to DaysHours as hours: 1500 minutes become 25,
                ' printed "1 day 1 hour ".
                If PreviousModeHours < 60 Then PreviousModeHours = 60
                PreviousModeDays = CInt(PreviousModeHours / 60)
                ' The mode recorded as ongoing in OngoingDeliveryMode is listed without Max O2 figures.
                If OngoingDeliveryMode = PreviousDM Then
                    O2PercentText = ""
                Else
                    O2PercentText = "  (Max O2: " &
                                    ToStrISODecimalPlaces(PreviousModeMaxPercent, -1, "NrsVitals", "O2Percent") & "%)"
                    ' The over-2-hours figure is shown only when it is nonzero.
                    If PreviousModeMaxPercentGT2Hrs <> 0 Then
                        O2PercentText = O2PercentText & "  (Max O2 > 2 hours: " &
                                        ToStrISODecimalPlaces(PreviousModeMaxPercentGT2Hrs, -1, "NrsVitals", "O2Percent") &
                                        "%)"
                    End If
                End If

                DayMessage = PreviousDMDescription & ": " & DaysHours(0, PreviousModeDays) & O2PercentText
                Accumulated = Accumulated & vbCrLf & DayMessage
                ' TotalDays adds up each mode's hour count, and the overall maxima keep the
                ' highest per-mode values. TotalHours is never added to, so the total line formats
                ' TotalDays as hours.
                TotalDays += PreviousModeDays
                If PreviousModeMaxPercent > TotalMaxPercent Then
                    TotalMaxPercent = PreviousModeMaxPercent
                End If
                If PreviousModeMaxPercentGT2Hrs > TotalMaxPercentGT2Hrs Then
                    TotalMaxPercentGT2Hrs = PreviousModeMaxPercentGT2Hrs
                End If

                ' The accumulators are reset only when another mode follows; after the last group
                ' they keep their values.
                If i <= dT.Rows.Count - 1 Then
                    PreviousDM = DbStr(dT(i)("deliverymode"))
                    PreviousDMDescription =
                        O2DeliveryModes.GetDeliveryModeDescriptionWithCode(DbStr(dT(i)("deliverymode")))
                    PreviousModeDays = 0
                    PreviousModeMaxPercent = 0
                    PreviousModeHours = 0
                    PreviousModeMaxPercentGT2Hrs = 0
                End If
            Loop

            ' The overall Max O2 figures are shown only when no mode is ongoing.
            If OngoingDeliveryMode = "" Then
                O2PercentText = "  (Max O2: " & ToStrISODecimalPlaces(TotalMaxPercent, -1, "NrsVitals", "O2Percent") & "%)"
                If TotalMaxPercentGT2Hrs <> 0 Then
                    O2PercentText = O2PercentText & "  (Max O2 > 2 hours: " &
                                    ToStrISODecimalPlaces(TotalMaxPercentGT2Hrs, -1, "NrsVitals", "O2Percent") & "%)"
                End If
            Else
                O2PercentText = ""
            End If

            SectionSubText = "Total time on oxygen therapy: " & DaysHours(TotalHours, TotalDays) & O2PercentText
            ' DAR format prefixes only the total line.
            If DARformat Then SectionSubText = "D:  " & SectionSubText
            Accumulated = Accumulated & vbCrLf & SectionSubText


            Dim O2DischargeRest As DataTable = Nothing
            ' Looks for detail entries recorded with mode DCO2. When any exist, the discharge
            ' sentence names the mode of the parent run of the first one found, described through
            ' O2DeliveryModes.
            CreateAndFillDt("Select InfantO2TherapyRunDetailsID, InfantO2TherapyRuns.DeliveryMode from InfantO2TherapyRunDetails " &
                " left join InfantO2TherapyRuns on InfantO2TherapyRunDetails.InfantO2TherapyRunID = InfantO2TherapyRuns.InfantO2TherapyRunID " &
                " where  InfantO2TherapyRunDetails.orgid = " & SQLStr(Infant.OrgID) &
                " and InfantO2TherapyRunDetails.AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) &
                " and InfantO2TherapyRunDetails.PatientID = " & SQLInt(Infant.PatientID) &
                " and InfantO2TherapyRunDetails.DeliveryMode = 'DCO2'",
                O2DischargeRest)

            If O2DischargeRest.Rows.Count > 0 Then
                SectionSubText = "Infant was discharged on " &
                                 O2DeliveryModes.GetDeliveryModeDescriptionWithCode(
                                     DbStr(O2DischargeRest(0)("DeliveryMode")))
                Accumulated = Accumulated & vbCrLf & SectionSubText
            End If

            If IncludeVON Then
                ' The window runs from the admit date-time plus 28 days to 23:59 on that same
                ' calendar day. TimeframeValue returns the latest O2 detail in it as "mode
                ' O2%:nn" text, or Nothing, in which case no Day 28 line is added.
                Dim DOL28 As DateTime = Infant.ActiveAdmission.AdmitDate.Value.AddDays(28)
                Dim TimeEnd As DateTime = DateTime.Parse(ToStrISODateFmt(Infant.ActiveAdmission.AdmitDate.Value.AddDays(28)) & "  23:59:00")

                Dim Day28Value
                Day28Value = TimeframeValue(Infant, "O2Detail", DOL28, TimeEnd, "latest")
                If Not Day28Value Is Nothing Then
                    SectionSubText = "Day 28: " & Day28Value.ToString
                    Accumulated = Accumulated & vbCrLf & SectionSubText
                End If

            End If


        End If

        Return Accumulated

    End Function

    ''' <summary>
    ''' Splits a span given as days plus hours into whole days and rounded leftover hours, omitting
    ''' zero parts and pluralising the rest. Example: (0, 50) gives 50 hours, d = 2 and a remainder
    ''' of 2, so "2 days 2 hours "; (1, 0) gives "1 day ". The result keeps a trailing space, and a
    ''' zero span gives an empty string.
    ''' </summary>
    Public Function DaysHours(ByVal MyDays As Double, ByVal MyHours As Double) As String
        Dim sDays As String = ""
        Dim sHours As String = ""
        Dim Result As Double

        Result = (MyDays * 24) + MyHours
        Dim d As Integer
        d = CInt(Fix(Result / 24))
        Result = Result Mod 24
        Result = Math.Round(Result, 0)

        Select Case d
            Case 0
                sDays = ""
            Case 1
                sDays = d.ToString & " day "
            Case Else
                sDays = d.ToString & " days "
        End Select

        Select Case Result
            Case 0
                sHours = ""
            Case 1
                sHours = Result.ToString & " hour "
            Case Else
                sHours = Result.ToString & " hours "
        End Select

        Return sDays & sHours

    End Function

    ''' <summary>
    ''' Returns whole years completed. DateDiff by year counts calendar-year boundaries, so one is
    ''' subtracted when the as-of date falls before this year's anniversary. Example: born in June
    ''' and measured in March ten calendar years later, DateDiff gives 10 and the result is 9. For a
    ''' 29 February birth, DateSerial rolls the day to 1 March in non-leap years.
    ''' </summary>
    Public Function AgeInYears(ByVal BirthDate As DateTime, ByVal AsOfDate As DateTime) As Integer
        Dim AgeY As Long

        AgeY = DateDiff(DateInterval.Year, BirthDate, AsOfDate)
        If AsOfDate < DateSerial(AsOfDate.Year, BirthDate.Month, BirthDate.Day) Then AgeY -= 1

        Return CInt(AgeY)

    End Function

    ''' <summary>
    ''' Returns the earliest or latest value of one measurement for the active admission between two
    ''' date-times, or Nothing when no row qualifies. ValueType is matched case-insensitively
    ''' against temp, o2detail, weight, length and headcirc. Valuetime "earliest" sorts ascending,
    ''' and any other value sorts descending.
    ''' </summary>
    Public Function TimeframeValue(ByVal Infant As NNMInfant, ByVal ValueType As String, ByVal StartDateTime As DateTime, ByVal EndDateTime As DateTime, ByVal Valuetime As String) As Object
        Dim Sort As String = ""
        Dim TargetTable As String = ""
        Dim TargetField As String = ""
        Dim Filter As String = ""
        Dim SQL As String = ""

        If LCase(Valuetime) = "earliest" Then
            Sort = "asc"
        Else
            Sort = "desc"
        End If

        Select Case LCase(ValueType)
            Case "temp"
                ' With the nursing flowsheet enabled, temperature, length and head circumference
                ' come from flowsheet tables instead of Vitals. For temperature, the unspecified
                ' site is preferred and axillary is the fallback.
                If NNMConfigItem("NursingFlowsheetEnabled") Then
                    TargetTable = "NrsVitals1"
                    TargetField = "isnull(TempPTUnspecified, TempPTAxillary)"
                Else
                    TargetTable = "Vitals"
                    TargetField = "Tempr"
                End If
                Filter = "Myvalue is not null"

            Case "o2detail"
                TargetTable = "InfantO2TherapyRunDetails"
                ' Builds text of the form "<mode>  O2%:" plus the percent as a three-character
                ' field with no decimals. The filter also rejects blank text.
                TargetField = "DeliveryMode + '  O2%:' + str(O2Percent, 3, 0)"
                Filter = "Myvalue is not null and trim(MyValue) <> ''"
            Case "weight"
                TargetTable = "Vitals"
                TargetField = "Weight"
                Filter = "Myvalue is not null"
            Case "length"
                If NNMConfigItem("NursingFlowsheetEnabled") Then
                    TargetTable = "NrsAssessments"
                    TargetField = "IntLength"
                Else
                    TargetTable = "Vitals"
                    TargetField = "Length"
                End If
                Filter = "Myvalue is not null"
            Case "headcirc"
                If NNMConfigItem("NursingFlowsheetEnabled") Then
                    TargetTable = "NrsAssessments"
                    TargetField = "IntHeadCirc"
                Else
                    TargetTable = "Vitals"
                    TargetField = "HeadCirc"
                End If
                Filter = "Myvalue is not null"

        End Select
        ' The flowsheet tables also exclude revised rows, which Vitals does not filter. Both
        ' bounds on DataDate + DataTime are inclusive.
        Select Case LCase(TargetTable)
            Case "nrsvitals1", "infanto2therapyrundetails", "nrsassessments"


                SQL = "Select DataDate, DataTime, " & TargetField & " as MyValue" &
                      " from " & TargetTable &
                      " where Orgid = " & SQLStr(Infant.OrgID) &
                      " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) &
                      " and PatientID = " & SQLInt(Infant.PatientID) &
                      " and DataDate + DataTime >= '" & CStr(StartDateTime) &
                      "' and DataDate + DataTime <= '" & CStr(EndDateTime) &
                      "' and Revised = 0 " &
                      " order by datadate + datatime " & Sort
            Case Else
                SQL = "Select  DataDate, DataTime, " & TargetField & " as MyValue" &
                      " from " & TargetTable &
                      " where Orgid = " & SQLStr(Infant.OrgID) &
                      " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) &
                      " and PatientID = " & SQLInt(Infant.PatientID) &
                      " and DataDate + DataTime >= '" & CStr(StartDateTime) &
                      "' and DataDate + DataTime <= '" & CStr(EndDateTime) &
                      "' order by datadate + datatime " & Sort

        End Select

        Dim RetrieveTable As DataTable = Nothing
        CreateAndFillDt(SQL, RetrieveTable)

        If RetrieveTable.Rows.Count = 0 Then
            TimeframeValue = Nothing
        Else
            ' The null and blank checks run client-side through DataTable.Select on the MyValue
            ' alias, re-sorted in the same direction, and the first surviving row is taken. When
            ' every row is filtered out, the function result is never assigned and stays Nothing.
            Dim Matches() As DataRow = RetrieveTable.Select(Filter, "DataDate " & Sort & ", DataTime " & Sort)
            If Matches.Count > 0 Then
                TimeframeValue = Matches(0).Item("MyValue")
            End If
        End If

    End Function

    ''' <summary>
    ''' Thin wrapper that passes its arguments to FormatTextParametersForNote unchanged.
    ''' </summary>
    Friend Function GenTextFromNote(ByVal FormatText As String, ByVal NoteID As Integer, ByVal FileNameSafe As Boolean,
       Optional ByVal SignedByStaffID As String = "") As String
        Return FormatTextParametersForNote(FormatText, NoteID, FileNameSafe, SignedByStaffID)

    End Function

    ''' <summary>
    ''' Runs the batch report machinery for one note of the current patient with the given output
    ''' mode. Returns False on failure, and shows a message only when the failure came from a user
    ''' cancel.
    ''' </summary>
    Public Function MakeOneNoteReport(ByVal OutputType As BatchNoteReportOutputEnum, ByVal PatientNoteID As Integer,
                                      ByVal Infant As NNMInfant, Optional ByVal NotePreview As Boolean = False,
                                      Optional ByVal CacheForMDM As Boolean = False) As Boolean
        Dim bp As New clsBatchNoteReports(clsBatchNoteReports.BatchTypeEnum.CurPatientOneNote, OutputType)
        bp.PatientNoteID = PatientNoteID
        bp.Infant = Infant
        bp.CacheForMDM = CacheForMDM
        bp.NotePreview = NotePreview

        If Not bp.CreateNoteReport() Then
            If bp.CancelRequested Then
                MsgBox("The user canceled the note creation process.", , "Neonatal Notes Manager")
            End If
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Wraps text at word boundaries to at most MaxCharacters per line, keeping existing CRLF
    ''' breaks and trimming trailing spaces from each line. Null or empty input returns an empty
    ''' array, and blank lines inside the text are kept as empty entries. Example with MaxCharacters
    ''' 5: "aaa bbb ccc" gives "aaa", "bbb", "ccc".
    ''' </summary>
    Public Function SplitLongLine(ByVal LineText As String, ByVal MaxCharacters As Integer) As String()
        If String.IsNullOrEmpty(LineText) Then Return {}

        Dim Results As New List(Of String)
        For Each ln As String In Split(LineText, vbCrLf)
            ln = RTrim(ln)
            Dim LineLen As Integer = Len(ln)
            If LineLen <= MaxCharacters Then
                Results.Add(ln)
                Continue For
            End If

            Dim CurPos As Integer = 0
            While CurPos + MaxCharacters < LineLen
                ' LastIndexOf searches backwards from CurPos + MaxCharacters. Math.Max turns both
                ' "not found" (-1) and a space at CurPos into CurPos, which forces a hard cut.
                ' Example with 4: "abcdefghij" gives "abcd", "efgh", "ij".
                Dim SpacePos As Integer = Math.Max(ln.LastIndexOf(" "c, CurPos + MaxCharacters), CurPos)
                If SpacePos = CurPos Then
                    'no space in the string, so add a single complete line to results
                    Results.Add(ln.Substring(CurPos, MaxCharacters))
                    CurPos += MaxCharacters
                Else
                    ' Steps back over a run of spaces so the emitted piece ends on its last
                    ' non-space character.
                    Dim LastNonSpacePos As Integer = SpacePos
                    Do
                        LastNonSpacePos -= 1
                    Loop While ln.Substring(LastNonSpacePos, 1) = " " And CurPos <> LastNonSpacePos

                    Results.Add(ln.Substring(CurPos, LastNonSpacePos - CurPos + 1))
                    ' Moves CurPos to the first non-space after the break. RTrim above guarantees
                    ' a non-space follows any interior space, so this loop cannot run past the
                    ' end.
                    CurPos = SpacePos
                    Do
                        CurPos += 1 'skip past the space character
                    Loop While ln.Substring(CurPos, 1) = " "
                End If
            End While

            ' What remains is no longer than MaxCharacters and becomes the final piece.
            If CurPos < LineLen Then
                Results.Add(ln.Substring(CurPos))
            End If
        Next

        Return Results.ToArray

    End Function

    ''' <summary>
    ''' Signature of the native send-to-HIS callback: it takes a document ID and returns a string
    ''' marshalled as TBStr. Send_Note_To_HIS treats an empty reply as success.
    ''' </summary>
    Friend Delegate Function CallSendNoteToHISDelegate(ByVal DocumentID As Integer) _
        As <MarshalAs(UnmanagedType.TBStr)> String

    ''' <summary>
    ''' Holds the registered callback; it stays Nothing until SetCallSendNoteToHISDelegateCallback
    ''' succeeds.
    ''' </summary>
    Private _CallSendNoteToHISDelegate As CallSendNoteToHISDelegate

    ''' <summary>
    ''' Registers the callback from a function pointer passed as an Integer. If the conversion
    ''' fails, the error is shown and any previously registered delegate stays in place.
    ''' </summary>
    Friend Sub SetCallSendNoteToHISDelegateCallback([value] As Integer)
        Try
            _CallSendNoteToHISDelegate = CType(Marshal.GetDelegateForFunctionPointer(New IntPtr([value]),
                GetType(CallSendNoteToHISDelegate)),
                CallSendNoteToHISDelegate)
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sends a document through the registered callback, returning True on an empty reply and False
    ''' otherwise, with the reply placed in ErrorMessage. Without a callback, a process whose name
    ''' contains "nnmdriver" (any case) gets a specific ErrorMessage. Any other process throws
    ''' NotImplementedException, which the Catch turns into an error prompt and False, leaving
    ''' ErrorMessage unchanged.
    ''' </summary>
    Public Function Send_Note_To_HIS(ByVal DocumentID As Integer, ByRef ErrorMessage As String) As Boolean
        Try
            If _CallSendNoteToHISDelegate IsNot Nothing Then
                Dim sResult As String = _CallSendNoteToHISDelegate(DocumentID)
                If sResult <> "" Then
                    ErrorMessage = sResult
                    Return False
                End If

                Return True
            End If

            If InStr(System.Diagnostics.Process.GetCurrentProcess.ProcessName, "nnmdriver", CompareMethod.Text) > 0 Then
                ErrorMessage = "This does not work from the NNM driver app."
                Return False
            End If

            Throw New NotImplementedException("This application does not support sending flowsheets to HIS.")

        Catch ex As System.Exception
            GenericErrorPrompt(ex)
            Return False

        End Try
    End Function
End Module
End Namespace
