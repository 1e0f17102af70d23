' Builds sections of a patient note for the current infant. Most methods follow the same steps:
' build a SQL string from Infant.OrgID and Infant.PatientID (usually also the active admission's
' AdmitID and the ClinicalDataTimeFrame clause), fill a DataTable through ICLADO.CreateAndFillDt,
' turn each row into text, and hand it to Print_Line with an indent level and
' LineTypeEnum.DataLine. The methods share class state: Infant, ClinicalDataTimeFrame, DarFormat,
' drPatientNotes, NoteDateTime, NursingFlowsheetEnabled and NNMConfig items. FormatedName turns
' clinician name columns into display text for the consult and general comment lines. The
' gastroesophageal reflux entry point picks a flowsheet or non-flowsheet path, and each path calls
' further formatters in a fixed order that sets the order of the printed lines.
Imports Garvefen.Flowsheet
Imports Garvefen.CustomReports
Imports Garvefen.NNM.NNMenums
Imports System.Windows.Forms

Imports Garvefen.NNM

Namespace NNM
Partial Public Class clsFormatNotes

#Region "Reports"

    ''' <summary>
    ''' Only the exact value "all" leaves out ClinicalDataTimeFrame. Any other DateRange, including
    ''' an empty string, limits rows to the clinical time frame. Consults print oldest first,
    ''' because the query orders by the combined DataDate + DataTime. Each consult prints a heading
    ''' line at level 3, an optional comments line at level 4, and a blank level-3 line that
    ''' separates it from the next consult.
    ''' </summary>
    Private Sub Format_ConsultsPerformed_Lines(ByVal DateRange As String)
        Dim dt As DataTable = Nothing

        Dim qstr As String

        If DateRange = "all" Then
            qstr = "Select ConsultComments.*, FirstName, MiddleName, LastName, Specialties.Name as ConsultName from ConsultComments  " & _
                   " Left join MedicalStaff on MedicalStaff.MedicalStaffID = ConsultComments.PerformedBy  " & _
                   "Left join Specialties on Specialties.SpecialtyID = ConsultComments.ConsultType  " & _
                   "where orgid = " & GenericADO.SQLStr(Infant.OrgID) & " and  PatientID = " & GenericADO.SQLInt(Infant.PatientID) & " order by datadate + datatime "
        Else
            ' ClinicalDataTimeFrame is appended directly after the PatientID value with no
            ' connector, so its text must start with its own " and ..." condition for the SQL to
            ' stay valid.
            qstr = "Select ConsultComments.*, FirstName, MiddleName, LastName, Specialties.Name as ConsultName " & _
                  " from ConsultComments  " & _
                   " Left join MedicalStaff on MedicalStaff.MedicalStaffID = ConsultComments.PerformedBy  " & _
                   "Left join Specialties on Specialties.SpecialtyID = ConsultComments.ConsultType  " & _
                   "where orgid = " & GenericADO.SQLStr(Infant.OrgID) & " and  PatientID = " & GenericADO.SQLInt(Infant.PatientID) & ClinicalDataTimeFrame & " order by datadate + datatime "
        End If


        ' dt starts as Nothing and must come back filled; the loop below reads dt.Rows without
        ' checking it.
        ICLADO.CreateAndFillDt(qstr, dt)

        Dim str As String

        For Each drConsult As DataRow In dt.Rows
            ' Example: ConsultName "Cardiology", first name "X", last name "Y", and the name
            ' format "Firstname Lastname" give "Cardiology consult performed by X Y on <date
            ' time>". If the staff row has no last name, FormatedName returns "", and the line
            ' reads "... consult performed by  on ...".
            str = GenericADO.DbStr(drConsult("ConsultName")) & " consult performed by " & FormatedName(drConsult("FirstName"), drConsult("MiddleName"), drConsult("LastName")) & " on " & GenericADO.DbDateTimeCombineStr(drConsult("DataDate"), drConsult("DataTime"))
            Print_Line(str, 3, LineTypeEnum.DataLine)
            ' The Comments line is printed only when the text is not empty, one indent level
            ' deeper than the consult heading.
            If GenericADO.DbStr(drConsult("Comments")) <> "" Then
                str = "Comments: " & GenericADO.DbStr(drConsult("Comments"))

                Print_Line(str, 4, LineTypeEnum.DataLine)
            End If
            Print_Line("", 3, LineTypeEnum.DataLine)

        Next

    End Sub
    ''' <summary>
    ''' The output depends only on the config item ClinicianNameNoteFormat, which must match one of
    ''' the two case labels exactly, including their different capitalisation. For either known
    ''' format, an empty LastName gives an empty string even when FirstName is set. Example:
    ''' "LastName, FirstName" with last "Y" and first "X" gives "Y, X". Any other config value,
    ''' including a missing one, gives the literal error text in place of the name.
    ''' </summary>
    Private Function FormatedName(ByVal FirstName As Object, ByVal MiddleName As Object, ByVal LastName As Object) As String
        Dim ReportStr As String
        Dim NameFormat As String = NNMConfig.NNMConfigItem("ClinicianNameNoteFormat")
        Select Case NameFormat
            Case "Firstname Lastname"
                If GenericADO.DbStr(LastName) <> "" Then
                    ReportStr = GenericADO.DbStr(FirstName) & " " & GenericADO.DbStr(LastName)
                Else
                    ReportStr = ""
                End If
            Case "LastName, FirstName"
                If GenericADO.DbStr(LastName) <> "" Then
                    ReportStr = GenericADO.DbStr(LastName) & ", " & GenericADO.DbStr(FirstName)
                Else
                    ReportStr = ""
                End If
            Case Else
                ReportStr = "INVALID FORMAT FOR CLINICIAN NAME"
        End Select
        Return ReportStr
    End Function
    ''' <summary>
    ''' Collects the InternalDevEnvText values from every unrevised NrsEnvironments row of the
    ''' active admission within the time frame, newest first. It joins them into one list and
    ''' converts that list to entry text through NursingFlowsheetCodes. At most one line is printed
    ''' for the whole section.
    ''' </summary>
    Private Sub Format_DevIntervention_Lines()

        Dim str As String = ""

        Dim NEQstr As String


        Dim NEDt As DataTable = Nothing


        NEQstr = "Select * from NrsEnvironments where  " _
        & "orgid = " & GenericADO.SQLStr(Infant.OrgID) & "and PatientID = " & GenericADO.SQLInt(Infant.PatientID) & ClinicalDataTimeFrame & " and AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) _
        & " and revised = 0  order by datadate desc, datatime desc"

        ICLADO.CreateAndFillDt(NEQstr, NEDt)

        Dim IDStr As String = ""

        For Each NERow As DataRow In NEDt.Rows
            ' Each row's text is folded into IDStr through modStringFunctions.CCM with ", " as the
            ' separator, so the lookup below receives the combined ID list for all rows.
            IDStr = modStringFunctions.CCM(GenericADO.DbStr(NERow("InternalDevEnvText")), IDStr, ", ")
        Next

        str = NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(IDStr)

        ' If no row exists or no codes resolve, the section prints nothing, not even the label.
        If Trim(str) <> "" Then
            str = "Environment/Intervention: " & str
            ' In DAR format the line gets the "D:  " prefix (two spaces) after the label has been
            ' added, so the prefix comes first.
            If DarFormat = True Then
                str = "D:  " & str
            End If
            Print_Line(str, 3, LineTypeEnum.DataLine)
        End If


    End Sub


    ''' <summary>
    ''' Prints the active diagnoses of the admission in two passes. The first pass takes problems
    ''' with a BillingPriority, ordered by it. The second pass takes problems without a
    ''' BillingPriority. The ranked diagnoses therefore always print before the unranked ones, and
    ''' the unranked ones follow in whatever order the database returns, since that query has no
    ''' order by.
    ''' </summary>
    Private Sub Format_DiagnosisSummary_Lines()

        Dim str As String = ""

        Dim DxQstr As String = "Select InfantProblems.DateIdentified, Description from InfantProblems " _
        & " left join ProblemCodes on InfantProblems.ProblemCodeID = ProblemCodes.ProblemCodeID " _
        & " where PatientID = " & GenericADO.SQLInt(Infant.PatientID) & " and orgid = " & GenericADO.SQLStr(Infant.OrgID) & " and AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) _
        & " and DiagnosisStatusCodeID = 'Active' " _
        & " and BillingPriority is not null " _
        & " order by BillingPriority "

        Dim DxDt As DataTable = Nothing
        ICLADO.CreateAndFillDt(DxQstr, DxDt)

        For Each drPL As DataRow In DxDt.Rows
            ' Example line: "Description - Onset: <date>". If no ProblemCodes row matches, the
            ' left join leaves Description null and the line starts with " - Onset:".
            str = GenericADO.DbStr(drPL("Description")) & " - Onset: " & GenericADO.DbDate(drPL("DateIdentified"))
            If DarFormat = True Then
                str = "D:  " & str
            End If
            Print_Line(str, 3, LineTypeEnum.DataLine)
        Next

        Dim DxQstr2 As String = "Select InfantProblems.DateIdentified, Description from InfantProblems " _
        & " left join ProblemCodes on InfantProblems.ProblemCodeID = ProblemCodes.ProblemCodeID " _
        & " where PatientID = " & GenericADO.SQLInt(Infant.PatientID) & " and orgid = " & GenericADO.SQLStr(Infant.OrgID) & " and AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) _
        & " and DiagnosisStatusCodeID = 'Active' " _
        & " and BillingPriority is null "

        ' DxDt is reset before the second fill so the second query starts from an empty table
        ' rather than adding to the first result.
        DxDt = Nothing
        ICLADO.CreateAndFillDt(DxQstr2, DxDt)

        For Each drPL As DataRow In DxDt.Rows
            str = GenericADO.DbStr(drPL("Description")) & " - Onset: " & GenericADO.DbDate(drPL("DateIdentified"))
            If DarFormat = True Then
                str = "D:  " & str
            End If
            Print_Line(str, 3, LineTypeEnum.DataLine)
        Next

    End Sub

    ''' <summary>
    ''' The first pass widens the statuses to Active, Resolved and Further for problems with a
    ''' BillingPriority and formats dates with ToStrISODateFmt. The second pass still takes only
    ''' Active problems with no BillingPriority.
    ''' </summary>
    Private Sub Format_DiagnosisSummaryAll_Lines()

        Dim str As String = ""

        Dim DxQstr As String = "Select InfantProblems.*, Description from InfantProblems " _
        & " left join ProblemCodes on InfantProblems.ProblemCodeID = ProblemCodes.ProblemCodeID " _
        & " where PatientID = " & GenericADO.SQLInt(Infant.PatientID) & " and orgid = " & GenericADO.SQLStr(Infant.OrgID) & " and AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) _
        & " and DiagnosisStatusCodeID in ('Active', 'Resolved', 'Further')" _
        & " and BillingPriority is not null " _
        & " order by BillingPriority "

        Dim DxDt As DataTable = Nothing
        ICLADO.CreateAndFillDt(DxQstr, DxDt)

        For Each drPL As DataRow In DxDt.Rows
            str = GenericADO.DbStr(drPL("Description")) & " - Onset: " & GenericADO.DbDate(drPL("DateIdentified")).ToStrISODateFmt
            ' A resolution suffix is added only when DateResolved has a value, whatever the
            ' status. Example: a Resolved row gives "Desc - Onset: <iso date> - Resolved: <iso
            ' date>". A Further row gives "Desc - Onset: <iso date> - Further Specified <iso
            ' date>".
            If IsDBNull(drPL("DateResolved")) = False Then
                If GenericADO.DbStr(drPL("DiagnosisStatusCodeID")) = "Further" Then
                    str += " - Further Specified " & GenericADO.DbDate(drPL("DateResolved")).ToStrISODateFmt
                Else
                    str += " - Resolved: " & GenericADO.DbDate(drPL("DateResolved")).ToStrISODateFmt
                End If
            End If
            If DarFormat = True Then
                str = "D:  " & str
            End If
            Print_Line(str, 3, LineTypeEnum.DataLine)
        Next

        Dim DxQstr2 As String = "Select InfantProblems.*, Description from InfantProblems " _
        & " left join ProblemCodes on InfantProblems.ProblemCodeID = ProblemCodes.ProblemCodeID " _
        & " where PatientID = " & GenericADO.SQLInt(Infant.PatientID) & " and orgid = " & GenericADO.SQLStr(Infant.OrgID) & " and AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) _
        & " and DiagnosisStatusCodeID = 'Active' " _
        & " and BillingPriority is null "

        DxDt = Nothing
        ICLADO.CreateAndFillDt(DxQstr2, DxDt)

        For Each drPL As DataRow In DxDt.Rows
            str = GenericADO.DbStr(drPL("Description")) & " - Onset: " & GenericADO.DbDate(drPL("DateIdentified"))
            ' This query selects only 'Active' rows, so a row with a non-null DateResolved here
            ' takes the Resolved branch.
            If IsDBNull(drPL("DateResolved")) = False Then
                If GenericADO.DbStr(drPL("DiagnosisStatusCodeID")) = "Further" Then
                    str += " - Further Specified: " & GenericADO.DbDate(drPL("DateResolved")).ToStrISODateFmt
                Else
                    str += " - Resolved: " & GenericADO.DbDate(drPL("DateResolved")).ToStrISODateFmt
                End If
            End If
            If DarFormat = True Then
                str = "D:  " & str
            End If
            Print_Line(str, 3, LineTypeEnum.DataLine)
        Next

    End Sub
    ''' <summary>
    ''' Lists medications of the active admission whose ContinueAfterDischarge is non-zero, one line
    ''' per medication. The list is sorted by MedName only when the config item
    ''' MedicationDisplayType is "brand" in any letter case. Any other value, including empty, sorts
    ''' by GenericName.
    ''' </summary>
    Private Sub Format_DischargeMedications_Lines()
        Dim str As String = ""

        Dim DischargeMedicationQstr As String

        Dim DischargeMedicationDt As DataTable = Nothing

        DischargeMedicationQstr = "Select * from ListInfantMedicationsOrdered " _
                                & " where PatientID = " & GenericADO.SQLInt(Infant.PatientID) _
                                & " and orgid = " & GenericADO.SQLStr(Infant.OrgID) _
                                & " and AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) _
                                & " and ContinueAfterDischarge <> 0 "

        If LCase(NNMConfig.NNMConfigItem("MedicationDisplayType")) = "brand" Then
            DischargeMedicationQstr = DischargeMedicationQstr & " order by MedName "
        Else
            DischargeMedicationQstr = DischargeMedicationQstr & " order by GenericName "

        End If

        ICLADO.CreateAndFillDt(DischargeMedicationQstr, DischargeMedicationDt)

        ' Each optional part is appended only when it has a value. Example: name "M", dosage 2.5,
        ' unit "mg", route "PO", interval "q12h", planneddays 5 and no comments give "M, 2.5 mg,
        ' PO, q12h, 5 days". The dosage text comes from ToStrISODecimalPlaces, which is given the
        ' InfantMedications/dosage table and column names.
        For Each drDM As DataRow In DischargeMedicationDt.Rows
            Dim detailText As String
            detailText = MedName(drDM)
            If IsDBNull(drDM("dosage")) = False Then
                detailText = detailText & ", " & GenericADO.DbDbl(drDM("dosage")).ToStrISODecimalPlaces(, "InfantMedications", "dosage")
            End If
            ' The unit follows the dosage after a space rather than a comma, so the two read as
            ' one value.
            If GenericADO.DbStr(drDM("UnitofMeasure")) <> "" Then
                detailText = detailText & " " & GenericADO.DbStr(drDM("UnitofMeasure"))
            End If
            If GenericADO.DbStr(drDM("route")) <> "" Then
                detailText = detailText & ", " & GenericADO.DbStr(drDM("route"))
            End If
            If GenericADO.DbStr(drDM("Interval")) <> "" Then
                detailText = detailText & ", " & GenericADO.DbStr(drDM("Interval"))
            End If
            If GenericADO.DbStr(drDM("planneddays")) <> "" Then
                detailText = detailText & ", " & GenericADO.DbStr(drDM("planneddays")) & " days"
            End If
            If GenericADO.DbStr(drDM("Comments")) <> "" Then
                detailText = detailText & ", " & GenericADO.DbStr(drDM("Comments"))
            End If
            Print_Line(detailText, 3, LineTypeEnum.DataLine)
        Next

    End Sub

#End Region


    ''' <summary>
    ''' First looks up the StaffCategory of the note's CreatedForUserID. If no MedicalStaff row
    ''' matches, it shows a message box and prints nothing. Staff in category "D" get their own
    ''' newest comment. Everyone else gets the set of comments chosen by the GeneralCommentsPrint
    ''' config item.
    ''' </summary>
    Private Sub Format_GeneralComments_Lines()

        Dim str As String
        Dim GeneralCommentsQstr As String = ""

        GeneralCommentsQstr = "Select StaffCategory from MedicalStaff where  MedicalStaffID = " & GenericADO.SQLStr(drPatientNotes("CreatedForUserID"))
        Dim staffCategoryDT As DataTable = Nothing

        ICLADO.CreateAndFillDt(GeneralCommentsQstr, staffCategoryDT)

        If staffCategoryDT.Rows.Count = 0 Then
            modMsgBox.MsgBox("Could not retrieve staff type for Staff ID: " & GenericADO.DbStr(drPatientNotes("CreatedForUserID")) & ".   Cannot build general comment portion of note.", vbOKOnly, "Error Message")
            Exit Sub
        End If

        Dim IncludeDate As Boolean = False
        Dim IncludeTime As Boolean = False
        Dim GeneralCommentsDt As DataTable
        ' Category "D" ignores both GeneralCommentsPrint and ClinicalDataTimeFrame and always uses
        ' the fixed 24-hour window below.
        If GenericADO.DbStr(staffCategoryDT(0)("StaffCategory")) = "D" Then

            IncludeDate = False
            IncludeTime = False

            ' The window covers NoteDateTime minus one day through NoteDateTime, and both ends are
            ' inclusive. Example: a note at 10:00 takes the newest comment by that staff member
            ' from 10:00 the previous day through 10:00.
            GeneralCommentsQstr = "Select top 1 GeneralComments.*, LastName, Firstname, Middlename from generalcomments " & _
                         " Left join MedicalStaff on MedicalStaff.MedicalStaffID = GeneralComments.CommentsByStaffID " & _
                           " where orgid = " & GenericADO.SQLStr(Infant.OrgID) & " and patientid = " & GenericADO.SQLInt(Infant.PatientID) & _
                        " and DataDate + DataTime > = " & GenericADO.SQLDateTime(NoteDateTime.AddDays(-1), True) & " and DataDate + DataTime < = " & GenericADO.SQLDateTime(NoteDateTime, True) & " and AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) _
                         & " and CommentsByStaffID = " & GenericADO.SQLStr(drPatientNotes("CreatedForUserID")) & " order by datadate desc, datatime desc"

        Else
            ' The config value is lowercased, so matching ignores case. Any value other than the
            ' three listed exits without printing anything.
            Select Case LCase(NNMConfig.NNMConfigItem("GeneralCommentsPrint"))

                Case "most recent for user"

                    IncludeDate = False
                    IncludeTime = False

                    GeneralCommentsQstr = "Select top 1 GeneralComments.*, LastName, Firstname, Middlename from generalcomments " & _
                                " Left join MedicalStaff on MedicalStaff.MedicalStaffID = GeneralComments.CommentsByStaffID " & _
                                  " Where orgid = " & GenericADO.SQLStr(Infant.OrgID) & " and patientid = " & GenericADO.SQLInt(Infant.PatientID) & ClinicalDataTimeFrame & " and AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) & _
                               " and CommentsByStaffID = " & GenericADO.SQLStr(drPatientNotes("CreatedForUserID")) & " order by datadate desc, datatime desc"

                Case "all for user"

                    IncludeDate = False
                    IncludeTime = True

                    GeneralCommentsQstr = "Select GeneralComments.*, LastName, Firstname, Middlename from generalcomments " & _
                                " Left join MedicalStaff on MedicalStaff.MedicalStaffID = GeneralComments.CommentsByStaffID " & _
                                  " Where orgid = " & GenericADO.SQLStr(Infant.OrgID) & " and patientid = " & GenericADO.SQLInt(Infant.PatientID) & ClinicalDataTimeFrame & " and AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) & _
                               " and CommentsByStaffID = " & GenericADO.SQLStr(drPatientNotes("CreatedForUserID")) & " order by DataDate + DataTime"

                ' Only this mode drops the CommentsByStaffID filter, so comments by every author
                ' are included. It is also the only mode that prints the author's name.
                Case "all for all users"

                    IncludeDate = True
                    IncludeTime = True

                    GeneralCommentsQstr = "Select GeneralComments.*, LastName, Firstname, Middlename from generalcomments " & _
                                " Left join MedicalStaff on MedicalStaff.MedicalStaffID = GeneralComments.CommentsByStaffID " & _
                                  " Where orgid = " & GenericADO.SQLStr(Infant.OrgID) & " and patientid = " & GenericADO.SQLInt(Infant.PatientID) & ClinicalDataTimeFrame & " and AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) & _
                               " order by DataDate + DataTime"

                Case Else
                    Exit Sub

            End Select
        End If

        GeneralCommentsDt = Nothing
        ICLADO.CreateAndFillDt(GeneralCommentsQstr, GeneralCommentsDt)


        For Each crRow As DataRow In GeneralCommentsDt.Rows
            ' Every comment after the first starts with vbCrLf, so successive comments are
            ' separated by a line break inside the printed text.
            If GeneralCommentsDt.Rows.IndexOf(crRow) = 0 Then
                str = ""
            Else
                str = vbCrLf
            End If
            ' Despite its name, IncludeDate adds the author's name followed by " at ". The date
            ' and time come only from IncludeTime. Example with both flags set and the "LastName,
            ' FirstName" format: "Y, X at <date time>: comment text".
            If IncludeDate = True Then
                str = str & FormatedName(crRow("FirstName"), crRow("MiddleName"), crRow("LastName")) & " at "
            End If

            If IncludeTime = True Then
                str = str & GenericADO.DbDateTimeCombineStr(crRow("DataDate"), crRow("DataTime")) & ": "
            End If
            str = str & Trim(GenericADO.DbStr(crRow("GeneralComments")))


            Print_Line(str, 3, LineTypeEnum.DataLine)
        Next

    End Sub

#Region "Gastroesophageal Reflux"

    ''' <summary>
    ''' NursingFlowsheetEnabled chooses which tables the reflux section reads from: the plain Vitals
    ''' path or the nursing flowsheet path.
    ''' </summary>
    Private Sub Format_GastroesophagealReflux_Lines()
        If NursingFlowsheetEnabled = False Then
            Format_GastroesophagealReflux_Lines_Without_NursingFlowsheet()
        Else
            Format_GastroesophagealReflux_Lines_NursingFlowsheet()
        End If


    End Sub

    ''' <summary>
    ''' Without the flowsheet, only the heart rate/respiration line and the ABs lines are printed,
    ''' in that order.
    ''' </summary>
    Private Sub Format_GastroesophagealReflux_Lines_Without_NursingFlowsheet()

        Format_HRRR_Lines_Without_NursingFlowsheet()
        Format_ABs_Lines_Without_NursingFlowsheet()

    End Sub

    ''' <summary>
    ''' The formatters print in this order: HR/RR, residuals, emesis, abdomen observations, then ABs
    ''' called with False.
    ''' </summary>
    Private Sub Format_GastroesophagealReflux_Lines_NursingFlowsheet()

        Format_HRRR_Lines_NursingFlowsheet()

        Format_Residuals_Lines_NursingFlowsheet()

        Format_Emesis_Lines_NursingFlowsheet()

        Format_AbdomenObs_Lines_NursingFlowsheet()

        Format_ABs_Lines_NursingFlowsheet(False)

    End Sub

    ''' <summary>
    ''' Takes only the newest Vitals row in the time frame that has a heart rate or a respiration
    ''' value. Example: HR 150 and RR 40 give "HR: 150  RR: 40  taken on: &lt;date time&gt;". With
    ''' only RR present, the line starts with "RR:". If no row matches, nothing is printed.
    ''' </summary>
    Private Sub Format_HRRR_Lines_Without_NursingFlowsheet()
        Dim HRStr As String = ""

        Dim HRRRQStr As String

        Dim HRRRDT As DataTable = Nothing

        HRRRQStr = "Select top 1 * from Vitals where  " _
                 & "orgid = " & GenericADO.SQLStr(Infant.OrgID) & " and PatientID = " & GenericADO.SQLInt(Infant.PatientID) & ClinicalDataTimeFrame & " and AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) & " and (HeartRate is not null or Respirations is not null) " _
                 & " order by datadate desc, datatime desc"

        ICLADO.CreateAndFillDt(HRRRQStr, HRRRDT)
        ' The query requires at least one of the two values to be non-null, so HRStr already holds
        ' some text by the time " taken on:" is appended.
        If HRRRDT.Rows.Count > 0 Then

            With HRRRDT.Rows(0)

                If IsDBNull(.Item("HeartRate")) = False Then
                    HRStr = "HR: " & GenericADO.DbDbl(.Item("HeartRate")).ToStrISODecimalPlaces(, "Vitals", "HeartRate")
                End If

                If IsDBNull(.Item("Respirations")) = False Then
                    If HRStr <> "" Then
                        HRStr = HRStr & "  RR: " & GenericADO.DbDbl(.Item("Respirations")).ToStrISODecimalPlaces(, "Vitals", "Respirations")
                    Else

                        HRStr = "RR: " & GenericADO.DbDbl(.Item("Respirations")).ToStrISODecimalPlaces(, "Vitals", "Respirations")
                    End If
                End If

                HRStr = HRStr & "  taken on: " & GenericADO.DbDateTimeCombineStr(.Item("DataDate"), .Item("DataTime"))

                Print_Line(HRStr, 3, LineTypeEnum.DataLine)

            End With
        End If

    End Sub

    ''' <summary>
    ''' Works the same way as the non-flowsheet version but reads nrsVitals1, skips revised entries
    ''' through Revised = 0, and passes the nrsVitals1 table and column names to
    ''' ToStrISODecimalPlaces.
    ''' </summary>
    Private Sub Format_HRRR_Lines_NursingFlowsheet()

        Dim HRStr As String = ""

        Dim HRRRQStr As String

        Dim HRRRDT As DataTable = Nothing

        HRRRQStr = "Select Top 1 HeartRate, Respirations, DataDate, DataTime from nrsVitals1 where  " _
                 & "orgid = " & GenericADO.SQLStr(Infant.OrgID) & " and PatientID = " & GenericADO.SQLInt(Infant.PatientID) & ClinicalDataTimeFrame & " and AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) & " and Revised = 0 " _
                 & " and (HeartRate is not null or Respirations is not null) " _
                 & " order by datadate desc, datatime desc"

        ICLADO.CreateAndFillDt(HRRRQStr, HRRRDT)
        If HRRRDT.Rows.Count > 0 Then

            With HRRRDT.Rows(0)

                If IsDBNull(.Item("HeartRate")) = False Then
                    HRStr = "HR: " & GenericADO.DbDbl(.Item("HeartRate")).ToStrISODecimalPlaces(, "nrsVitals1", "HeartRate")
                End If

                ' When HR is missing, RR starts the line without the two-space separator, so the
                ' line never begins with spaces.
                If IsDBNull(.Item("Respirations")) = False Then
                    If HRStr <> "" Then
                        HRStr = HRStr & "  RR: " & GenericADO.DbDbl(.Item("Respirations")).ToStrISODecimalPlaces(, "nrsVitals1", "Respirations")
                    Else

                        HRStr = "RR: " & GenericADO.DbDbl(.Item("Respirations")).ToStrISODecimalPlaces(, "nrsVitals1", "Respirations")
                    End If
                End If

                HRStr = HRStr & "  taken on: " & GenericADO.DbDateTimeCombineStr(.Item("DataDate"), .Item("DataTime"))

                Print_Line(HRStr, 3, LineTypeEnum.DataLine)

            End With

        End If

    End Sub

#End Region

End Class
End Namespace
