' Builds a table of quality-measure rows for a chosen stage and admission date range, writes those
' rows to a database table and shows them as a printable report. Each row holds objective text,
' numerator and denominator descriptions, the two counts and a percentage. The constructor fixes
' the dates and the stage. The first read of DvReport, or a call to ShowPrintPreview, triggers
' Generate, which walks the lazily built list of MeasureEntry values and invokes each entry's
' numerator and denominator delegates. Those delegates share one cached list of distinct patient
' IDs admitted in the range, and each counter caches its own result in a field that starts at -1.
' Entries without a delegate are left blank for manual entry, and errors caught inside methods go
' to GenericErrorPrompt instead of being rethrown.
Option Explicit On
Imports System.Enum
Imports System.Collections.Generic
Imports Garvefen.NeoData

Namespace NNM
Public Class MeasuresGenerator

    ''' <summary>
    ''' Denominator text for the Stage 1 entries whose denominator is PatientDenominator, the count
    ''' of distinct patients admitted in the window.
    ''' </summary>
    Private Const UniquePtsStr As String = "Unique patients admitted in timeframe"
    ''' <summary>
    ''' AddMeasureEntry appends this to a numerator or denominator description whose delegate is
    ''' Nothing. The two leading line breaks put the note in its own paragraph under the description
    ''' in the report.
    ''' </summary>
    Private Const ManuallyEnteredStr As String = vbNewLine & vbNewLine & "(must be entered manually on right)"

    ''' <summary>
    ''' Lower bound of the admission window. Leaving it at the default Date value, which is what
    ''' Nothing means for a Date, turns the bound off in PatientIDs and in ReportDetailsText.
    ''' </summary>
    Private _startDate As Date
    Private Property StartDate() As Date
        Get
            Return _startDate
        End Get
        Set(value As Date)
            _startDate = value
        End Set
    End Property

    ''' <summary>
    ''' Upper bound of the admission window, compared with &lt;= against AdmitDate. Leaving it at
    ''' the default Date value leaves the window open at the end.
    ''' </summary>
    Private _endDate As Date
    Private Property EndDate() As Date
        Get
            Return _endDate
        End Get
        Set(value As Date)
            _endDate = value
        End Set
    End Property

    'for report generator######################################################
    Private _dtReport As DataTable
    ''' <summary>
    ''' Built by Generate on the first read and cached. If Generate failed and returned Nothing, the
    ''' field stays Nothing and the next read tries again. DvReport and WriteToDatabase both read
    ''' through here, so they see the same rows and counts.
    ''' </summary>
    Private ReadOnly Property DtReport() As DataTable
        Get
            If _dtReport Is Nothing Then
                _dtReport = Generate()
            End If
            Return _dtReport
        End Get
    End Property

    ''' <summary>
    ''' View that callers bind to in order to show the measures. When generation failed, it falls
    ''' back to the view of a fresh empty table from InitDataTable, so callers still get the
    ''' expected columns instead of Nothing.
    ''' </summary>
    Public ReadOnly Property DvReport() As DataView
        Get
            Dim dt As DataTable = DtReport
            If dt Is Nothing Then Return InitDataTable().DefaultView
            Return dt.DefaultView
        End Get
    End Property
    '##########################################################################

    'for measures generator folder init ######################################

    Private Structure MeasureEntry
        ''' <summary>
        ''' One report row before evaluation: three texts shown as they are, plus two optional
        ''' counting delegates. A delegate left Nothing marks that side as manual: Generate writes
        ''' an empty value with the matching Manual flag set, and AddMeasureEntry adds the
        ''' manual-entry note to the description. Because this is a Structure, the list stores a
        ''' copy of each entry, which lets the Init methods reuse one variable for every entry.
        ''' </summary>
        Dim Objective As String
        Dim NumeratorDesc As String
        Dim DenominatorDesc As String
        ''' <summary>
        ''' Parameterless counting signature. PatientDenominator and every numerator counter below
        ''' match it, so AddressOf can bind them directly.
        ''' </summary>
        Delegate Function NumberDelegate() As Integer
        Dim NumeratorFunction As NumberDelegate
        Dim DenominatorFunction As NumberDelegate
    End Structure

    Private _measureEntryList As List(Of MeasureEntry)
    ''' <summary>
    ''' Built on first access for the stage given to the constructor. The field is set to an empty
    ''' list before the Init method runs, because that method adds entries through AddMeasureEntry,
    ''' which reads this property again. With the field already set, that nested read returns the
    ''' same list instead of starting another Init pass and recursing without end. A stage other
    ''' than Stage1 or Stage2 leaves the list empty, so Generate then returns a table with no rows.
    ''' </summary>
    Private Property MeasureEntryList() As List(Of MeasureEntry)
        Get
            If _measureEntryList Is Nothing Then
                _measureEntryList = New List(Of MeasureEntry)
                Select Case MeasuresReportStage
                    Case MeasuresReportStageFlag.Stage1
                        InitMeasureEntryListForStage1()
                    Case MeasuresReportStageFlag.Stage2
                        InitMeasureEntryListForStage2()
                End Select
            End If
            Return _measureEntryList
        End Get
        Set(value As List(Of MeasureEntry))
            _measureEntryList = value
        End Set
    End Property

    Private _measuresReportStage As MeasuresReportStageFlag
    ''' <summary>
    ''' Set once in the constructor. It selects which Init method fills MeasureEntryList and which
    ''' label ReportDetailsText prints.
    ''' </summary>
    Private Property MeasuresReportStage() As MeasuresReportStageFlag
        Get
            Return _measuresReportStage
        End Get
        Set(value As MeasuresReportStageFlag)
            _measuresReportStage = value
        End Set
    End Property

    ''' <summary>
    ''' Only stores the three values that the lazy members read later; nothing is queried here. The
    ''' list, the table and every count are cached on first use, so a different date range or stage
    ''' needs a new instance.
    ''' </summary>
    Public Sub New(ByVal StartDate As Date, ByVal EndDate As Date, ByVal MeasuresReportStage As MeasuresReportStageFlag)
        Me.StartDate = StartDate
        Me.EndDate = EndDate
        Me.MeasuresReportStage = MeasuresReportStage
    End Sub

    'for the reporting folder
    Private Function Generate() As DataTable
        ' Turns each MeasureEntry into one DataRow, in list order. For each side, a present
        ' delegate is invoked and its count stored with the Manual flag False; a missing delegate
        ' leaves an empty string with the flag True. Num and Denom are string columns, so the
        ' counts are stored as text. On any exception the error is shown and the function ends
        ' without a Return, so it yields Nothing and DtReport calls it again on its next read.
        Try
            Dim DtMeasures As DataTable = InitDataTable()
            ' Declared outside the loop, so both keep their values from earlier entries. They are
            ' read for the percentage only when both delegates of the current entry were just
            ' invoked, so a value left over from an earlier entry never reaches CalcPercentString.
            Dim DenominatorInt, NumeratorInt As Integer
            For Each MeasureEntry As MeasureEntry In MeasureEntryList
                Dim RowMeasures As DataRow = DtMeasures.NewRow

                RowMeasures("Objective") = MeasureEntry.Objective
                RowMeasures("NumDesc") = MeasureEntry.NumeratorDesc
                RowMeasures("DenomDesc") = MeasureEntry.DenominatorDesc
                'Numerator
                If MeasureEntry.NumeratorFunction IsNot Nothing Then
                    ' Runs a cached counter. The first call to each counter may query the
                    ' database; later calls, such as the many entries sharing PatientDenominator,
                    ' reuse cached values.
                    NumeratorInt = MeasureEntry.NumeratorFunction.Invoke
                    RowMeasures("Num") = NumeratorInt
                    RowMeasures("NumManual") = False
                Else
                    ' An empty string rather than DBNull, so the report shows a blank cell to be
                    ' filled in by hand.
                    RowMeasures("Num") = "" 'to be entered manually
                    RowMeasures("NumManual") = True
                End If
                'Denominator
                If MeasureEntry.DenominatorFunction IsNot Nothing Then
                    DenominatorInt = MeasureEntry.DenominatorFunction.Invoke
                    RowMeasures("Denom") = DenominatorInt
                    RowMeasures("DenomManual") = False
                Else
                    RowMeasures("Denom") = "" 'to be entered manually
                    RowMeasures("DenomManual") = True
                End If
                'Percentage
                If MeasureEntry.DenominatorFunction IsNot Nothing AndAlso MeasureEntry.NumeratorFunction IsNot Nothing Then
                    ' Computed only when both counts are automatic. Example: numerator 45 and
                    ' denominator 60 give 4500 / 60 = 75, shown as "75%"; a zero denominator gives
                    ' "100%".
                    RowMeasures("Percentage") = CalcPercentString(NumeratorInt, DenominatorInt)
                Else
                    RowMeasures("Percentage") = "" 'to be entered manually
                End If

                ' A 1-based position: the row count is read before this row is added, so the first
                ' entry gets 1, the second 2, and so on, following the order in which the Init
                ' method added the entries.
                RowMeasures("SortOrder") = DtMeasures.Rows.Count + 1

                ' Rows are never accepted, so they stay in the Added state that the insert in
                ' WriteToDatabase works from.
                DtMeasures.Rows.Add(RowMeasures)
            Next

            Return DtMeasures
        Catch ex As Exception
            ' The error is shown and swallowed. The rows built so far are dropped and the caller
            ' receives Nothing.
            GenericErrorPrompt(ex, "")
        End Try
    End Function

    'for the reporting folder
    Private Function InitDataTable() As DataTable
        ' Schema shared by Generate and by the empty fallback in DvReport. Num and Denom are
        ' strings so a manual row can hold an empty value beside numeric ones. The insert command
        ' built in WriteToDatabase maps its parameters to these columns by name, so renaming a
        ' column here also affects that insert.
        Dim dtMeasures As New DataTable
        With dtMeasures.Columns
            .Add("Objective", GetType(String))
            .Add("NumDesc", GetType(String))
            .Add("DenomDesc", GetType(String))
            .Add("Num", GetType(String))
            .Add("NumManual", GetType(Boolean))
            .Add("Denom", GetType(String))
            .Add("DenomManual", GetType(Boolean))
            .Add("Percentage", GetType(String))
            .Add("SortOrder", GetType(Integer))
        End With
        Return dtMeasures
    End Function

    'for the measures generator folder
    Private Sub InitMeasureEntryListForStage1()
        ' Fills the list with the Stage 1 measures in report order. Each block resets the shared
        ' variable, sets all five fields and passes it to AddMeasureEntry, which stores a copy.
        ' The first block starts from the variable's default structure value instead of New, which
        ' gives the same starting state with every field Nothing.
        Dim measureEntry As MeasureEntry

        With measureEntry
            .Objective = "Problem List"
            .NumeratorDesc = "Unique patients admitted in timeframe that have diagnoses or an indication that no problems are known."
            .DenominatorDesc = UniquePtsStr
            .NumeratorFunction = AddressOf DiagNumerator
            .DenominatorFunction = AddressOf PatientDenominator
        End With
        AddMeasureEntry(measureEntry)

        ' New clears every field before the next entry is filled; the list already holds its own
        ' copy of the previous entry.
        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Medication List"
            .NumeratorDesc = "Unique patients admitted in timeframe that have medications entered or an indication that no medications are known."
            .DenominatorDesc = UniquePtsStr
            .NumeratorFunction = AddressOf MedNumerator
            .DenominatorFunction = AddressOf PatientDenominator
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Medication Allergy List"
            .NumeratorDesc = "Unique patients admitted in timeframe that have allergies entered or an indication that no allergies are known."
            .DenominatorDesc = UniquePtsStr
            .NumeratorFunction = AddressOf AllergiesNumerator
            .DenominatorFunction = AddressOf PatientDenominator
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Computerized Provider Order Entry (CPOE)"
            .NumeratorDesc = "Unique patients with medications admitted in timeframe."
            .DenominatorDesc = "Unique patients with medications admitted in timeframe."
            ' Both sides are left Nothing, so the row shows empty counts and no percentage, and
            ' AddMeasureEntry appends the manual-entry note to both descriptions.
            .NumeratorFunction = Nothing 'to be entered manually
            .DenominatorFunction = Nothing 'to be entered manually
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Demographics"
            .NumeratorDesc = "Unique patients admitted in timeframe that have language, gender, race, ethnicity, date of birth, and (if died) date and cause of death."
            .DenominatorDesc = UniquePtsStr
            .NumeratorFunction = AddressOf DemographicsNumerator
            .DenominatorFunction = AddressOf PatientDenominator
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Vital Signs"
            .NumeratorDesc = "Number of patients in the denominator who have entries of height/length, weight and blood pressure recorded as structured data."
            .DenominatorDesc = "Number of unique patients 2 years of age or older admitted to an eligible hospital’s or CAH’s inpatient or emergency department (POS 21 or 23) during the EHR reporting period."
            .NumeratorFunction = AddressOf PatientsVitalSignsNumerator
            ' This entry has its own denominator, which counts only patients aged at least two at
            ' one of their admissions, instead of every admitted patient.
            .DenominatorFunction = AddressOf PatientsVitalSignsDenominator
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Vital Signs (Alternate)"
            .NumeratorDesc = "Patients 3 years of age or older in the denominator for whom height/length, weight, and blood pressure are recorded." & vbCrLf & vbCrLf & _
            " or " & vbCrLf & vbCrLf & "Patients younger than 3 years of age in the denominator for whom height/length and weight are recorded."
            .DenominatorDesc = "Number of unique patients admitted to an eligible hospital’s or CAH’s inpatient or emergency department (POS 21 or 23) during the EHR reporting period."
            ' The alternate row pairs the Stage 2 vital-signs count with the full patient count,
            ' so both vital-signs variants appear in the Stage 1 report.
            .NumeratorFunction = AddressOf PatientsVitalSignsStage2Numerator
            .DenominatorFunction = AddressOf PatientDenominator
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Smoking Status"
            ' Both sides are manual here too. The descriptions state the reason, and
            ' AddMeasureEntry still appends the manual-entry note after them.
            .NumeratorDesc = "Manual entry because we do not track data on patients over 2 years old."
            .DenominatorDesc = "Manual entry because we do not track data on patients over 2 years old."
            .NumeratorFunction = Nothing
            .DenominatorFunction = Nothing
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Lab Results Incorporated"
            .NumeratorDesc = "Lab-test results received in timeframe"
            .DenominatorDesc = "Lab-test results received in timeframe (regardless of if they were entered into NNM or not)."
            .NumeratorFunction = Nothing 'to be entered manually
            .DenominatorFunction = Nothing 'to be entered manually
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Medication Reconciliation"
            .NumeratorDesc = "Unique patients admitted via transfer in timeframe who had medication reconciliation performed."
            .DenominatorDesc = "Unique patients admitted via transfer in timeframe."
            .NumeratorFunction = Nothing 'to be entered manually
            .DenominatorFunction = Nothing 'to be entered manually
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Advance Directives"
            .NumeratorDesc = "Manual entry because we do not track data on patients over 2 years old."
            .DenominatorDesc = "Manual entry because we do not track data on patients over 2 years old."
            .NumeratorFunction = Nothing
            .DenominatorFunction = Nothing
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Patient-Specific Education Resources"
            .NumeratorDesc = "Unique patients admitted in timeframe that were provided with patient-specific education resources."
            .DenominatorDesc = UniquePtsStr
            .NumeratorFunction = AddressOf PtEdResNumerator
            .DenominatorFunction = AddressOf PatientDenominator
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Provide patients with an electronic copy of their health information (including diagnostic test results, problem list, medication lists, medication allergies, discharge summary, procedures), upon request."
            .NumeratorDesc = "Unique patients admitted in timeframe who requested and were provided health information within 3 business days."
            .DenominatorDesc = "Unique patients admitted in timeframe who requested health info. at most 3 business days ago or have requested and received health info."
            .NumeratorFunction = Nothing 'to be entered manually
            .DenominatorFunction = Nothing 'to be entered manually
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Provide patients with an electronic copy of their discharge instructions at time of discharge, upon request."
            .NumeratorDesc = "Unique patients admitted in timeframe who requested and were provided discharge instructions."
            .DenominatorDesc = "Unique patients admitted in timeframe who requested discharge instructions."
            .NumeratorFunction = Nothing 'to be entered manually
            .DenominatorFunction = Nothing 'to be entered manually
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "The EP, eligible hospital or CAH who transitions their patient to another setting of care or provider of care or refers their patient to another provider of care should provide summary of care record for each transition of care or referral."
            .NumeratorDesc = "Unique patients admitted in timeframe and subsequently transferred, with the destination provided with a summary of care."
            .DenominatorDesc = "Unique patients admitted in timeframe and subsequently transferred."
            .NumeratorFunction = Nothing 'to be entered manually
            .DenominatorFunction = Nothing 'to be entered manually
        End With
        AddMeasureEntry(measureEntry)
    End Sub

    ''' <summary>
    ''' Fills the list with the Stage 2 measures in report order, following the same pattern as the
    ''' Stage 1 method. Only Demographics, Vital Signs, Patient-Specific Education Resources, Family
    ''' Health History and Electronic Notes have delegates, and all five pair their numerator with
    ''' PatientDenominator. Every other entry is a manual row.
    ''' </summary>
    Private Sub InitMeasureEntryListForStage2()
        Dim measureEntry As MeasureEntry

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Computerized Provider Order Entry (CPOE) Measure 1: Medications"
            .NumeratorDesc = "Computerized Provider Order Entry (CPOE)"
            .DenominatorDesc = "Computerized Provider Order Entry (CPOE)"
            .NumeratorFunction = Nothing
            .DenominatorFunction = Nothing
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Computerized Provider Order Entry (CPOE) Measure 2: Radiology"
            .NumeratorDesc = "Computerized Provider Order Entry (CPOE)"
            .DenominatorDesc = "Computerized Provider Order Entry (CPOE)"
            .NumeratorFunction = Nothing
            .DenominatorFunction = Nothing
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Computerized Provider Order Entry (CPOE) Measure 3: Laboratory"
            .NumeratorDesc = "Computerized Provider Order Entry (CPOE)"
            .DenominatorDesc = "Computerized Provider Order Entry (CPOE)"
            .NumeratorFunction = Nothing
            .DenominatorFunction = Nothing
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Electronic Prescribing (eRx)"
            .NumeratorDesc = "The number of prescriptions in the denominator generated, queried for a drug formulary and transmitted electronically."
            .DenominatorDesc = "Number of new, changed, or refill prescriptions written for drugs requiring a prescription in order to be dispensed other than controlled substances for patients discharged during the EHR reporting period."
            .NumeratorFunction = Nothing
            .DenominatorFunction = Nothing
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Demographics"
            .NumeratorDesc = "The number of patients in the denominator who have all the elements of demographics (or a specific exclusion if the patient declined to provide one or more elements or if recording an element is contrary to state law) recorded as structured data."
            .DenominatorDesc = "Number of unique patients admitted to an eligible hospital’s or CAH’s inpatient or emergency departments (POS 21 or 23) during the EHR reporting period."
            .NumeratorFunction = AddressOf DemographicsNumerator
            .DenominatorFunction = AddressOf PatientDenominator
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Vital Signs"
            .NumeratorDesc = "Patients 3 years of age or older in the denominator for whom height/length, weight, and blood pressure are recorded." & vbCrLf & vbCrLf & _
            " or " & vbCrLf & vbCrLf & "Patients younger than 3 years of age in the denominator for whom height/length and weight are recorded."
            .DenominatorDesc = "Number of unique patients admitted to an eligible hospital’s or CAH’s inpatient or emergency department (POS 21 or 23) during the EHR reporting period."
            .NumeratorFunction = AddressOf PatientsVitalSignsStage2Numerator
            .DenominatorFunction = AddressOf PatientDenominator
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Smoking Status"
            .NumeratorDesc = "The number of patients in the denominator with smoking status recorded as structured data."
            .DenominatorDesc = "Number of unique patients age 13 admitted to an eligible hospital’s or CAH’s inpatient or emergency departments (POS 21 or 23) during the EHR reporting period."
            .NumeratorFunction = Nothing
            .DenominatorFunction = Nothing
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Lab Results Incorporated"
            .NumeratorDesc = "Number of lab test results which are expressed in a positive or negative affirmation or as a numeric result which are incorporated in CEHRT as structured data (from CMS Stage 2 Final Rule)."
            .DenominatorDesc = "Number of lab tests ordered during the EHR reporting period by the authorized providers of the eligible hospital or CAH for patients admitted to an eligible hospital’s or CAH’s inpatient or emergency department (POS 21 & 23) whose results are expressed in a positive or negative affirmation or as a number."
            .NumeratorFunction = Nothing
            .DenominatorFunction = Nothing
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            ' The line break is stored in the Objective text, so the report shows the measure
            ' label on a second line.
            .Objective = "View, Download, Transmit (VDT)" & vbCrLf & "(Measure A)"
            .NumeratorDesc = "The number of patients in the denominator whose information is available online within 36 hours of discharge."
            .DenominatorDesc = "Number of unique patients discharged from an eligible hospital's or CAH's inpatient or emergency department (POS 21 or 23) during the EHR reporting period."
            .NumeratorFunction = Nothing
            .DenominatorFunction = Nothing
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Patient-Specific Education Resources"
            .NumeratorDesc = "Number of patients in the denominator who are subsequently provided patient-specific education resources identified by CEHRT."
            .DenominatorDesc = "Number of unique patients admitted to the eligible hospital’s or CAH’s inpatient or emergency departments (POS 21 or 23) during the EHR reporting period."
            .NumeratorFunction = AddressOf PtEdResNumerator
            .DenominatorFunction = AddressOf PatientDenominator
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Medication Reconciliation"
            .NumeratorDesc = "The number of transitions of care in the denominator where medication reconciliation was performed."
            .DenominatorDesc = "Number of transitions of care (defined as all admissions to the inpatient and emergency departments) during the EHR reporting period for which the EP or eligible hospital's or CAH's inpatient or emergency department (POS 21 or 23) was the receiving party of the transition."
            .NumeratorFunction = Nothing
            .DenominatorFunction = Nothing
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Summary of Care" & vbCrLf & "(Measure A)"
            .NumeratorDesc = "The number of transitions of care and referrals in the denominator where a summary of care record was provided."
            .DenominatorDesc = "Number of transitions of care and referrals during the EHR reporting period for which the EP or eligible hospital’s or CAH’s inpatient or emergency department (POS 21 or 23) was the transferring or referring provider."
            .NumeratorFunction = Nothing
            .DenominatorFunction = Nothing
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Summary of Care" & vbCrLf & "(Measure B)"
            .NumeratorDesc = "- The number of transitions of care and referrals in the denominator where a summary of care record was electronically transmitted using CEHRT to a recipient" & vbCrLf & vbCrLf & _
            " or " & vbCrLf & vbCrLf & "- The number of transitions of care and referrals in the denominator where the recipient receives the summary of care record via exchange facilitated by an organization that is a NwHIN Exchange participant." & vbCrLf & vbCrLf & _
            " or " & vbCrLf & vbCrLf & "- The number of transitions of care and referrals in the denominator where the recipient receives the summary of care record in a manner that is consistent with the governance mechanism ONC establishes for the nationwide health information network."
            .DenominatorDesc = "Number of transitions of care and referrals during the EHR reporting period for which the EP or eligible hospital’s or CAH’s inpatient or emergency department (POS 21 or 23) was the transferring or referring provider."
            .NumeratorFunction = Nothing
            .DenominatorFunction = Nothing
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Imaging"
            .NumeratorDesc = "The number of results in the denominator that are accessible through CEHRT."
            .DenominatorDesc = "Number of tests whose result is one or more images ordered by an authorized provider on behalf of the eligible hospital or CAH for patients admitted to its inpatient or emergency department (POS 21 and 23) during the EHR reporting period."
            .NumeratorFunction = Nothing
            .DenominatorFunction = Nothing
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Family Health History"
            .NumeratorDesc = "Number of patients in the denominator with a structured data entry for one or more first-degree relatives (parents, siblings, and offspring)."
            .DenominatorDesc = "Number of unique patients admitted to the eligible hospital's or CAH's inpatient or emergency department (POS 21 or 23) during the EHR reporting period."
            .NumeratorFunction = AddressOf FamilyHistoryNumerator
            .DenominatorFunction = AddressOf PatientDenominator
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Electronic Notes"
            .NumeratorDesc = "The number of unique patients in the denominator who have at least one electronic progress note from an authorized provider of the eligible hospital's or CAH's inpatient or emergency department (POS 21 or 23) recorded as text-searchable data."
            .DenominatorDesc = "Number of unique patients admitted to an eligible hospital or CAH's inpatient or emergency department (POS 21 or 23) during the EHR reporting period."
            .NumeratorFunction = AddressOf ElectronicProgressNoteNumerator
            .DenominatorFunction = AddressOf PatientDenominator
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Advance Directives"
            .NumeratorDesc = "Manual entry because we do not track data on patients over 2 years old."
            .DenominatorDesc = "Manual entry because we do not track data on patients over 2 years old."
            .NumeratorFunction = Nothing
            .DenominatorFunction = Nothing
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Structured Lab EH to EP"
            .NumeratorDesc = "The number of lab orders in the denominator for which structured electronic clinical lab results were sent to the ordering provider."
            .DenominatorDesc = "The number of electronic lab orders received from ambulatory providers."
            .NumeratorFunction = Nothing
            .DenominatorFunction = Nothing
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Structured Lab EH to EP" & vbCrLf & "(Alternate Denominator)"
            .NumeratorDesc = "The number of lab orders in the denominator for which structured electronic clinical lab results were sent to the ordering provider."
            .DenominatorDesc = "The number of lab orders received from ambulatory providers."
            .NumeratorFunction = Nothing
            .DenominatorFunction = Nothing
        End With
        AddMeasureEntry(measureEntry)

        measureEntry = New MeasureEntry
        With measureEntry
            .Objective = "Electronic Medication Administration Record (eMAR)"
            .NumeratorDesc = "The number of orders in the denominator for which all doses are tracked using eMAR."
            .DenominatorDesc = "Number of medication orders created by authorized providers in the eligible hospital's or CAH's inpatient or emergency department (POS 21 or 23) during the EHR reporting period."
            .NumeratorFunction = Nothing
            .DenominatorFunction = Nothing
        End With
        AddMeasureEntry(measureEntry)
    End Sub

    ''' <summary>
    ''' Adds the manual-entry note to the description of each side whose delegate is Nothing, then
    ''' appends the entry. The entry arrives ByVal, so the note changes only this copy and the
    ''' caller's variable is untouched. Reading MeasureEntryList here during initialisation works
    ''' because its getter assigns the field before calling the Init methods.
    ''' </summary>
    Private Sub AddMeasureEntry(ByVal entry As MeasureEntry)
        'Appends to the end of entry  
        If entry.NumeratorFunction Is Nothing Then
            With entry
                .NumeratorDesc &= ManuallyEnteredStr
            End With
        End If

        If entry.DenominatorFunction Is Nothing Then
            With entry
                .DenominatorDesc &= ManuallyEnteredStr
            End With
        End If
        'Add Entry to the list
        MeasureEntryList.Add(entry)
    End Sub

    '###########Helpers##########################################################
    Private _patientIDs As List(Of String)
    ''' <summary>
    ''' Distinct patient IDs with an admission row inside the window, read once and cached. Every
    ''' count in this class is taken from or filtered by this list. A date bound is added only when
    ''' it is later than the default Date value, so with neither bound set every admitted patient is
    ''' included. If the connection cannot be opened or the query fails, the error is shown; while
    ''' the field is still Nothing, an empty list is returned and the next read queries again.
    ''' </summary>
    Private ReadOnly Property PatientIDs() As List(Of String)
        Get
            If _patientIDs Is Nothing Then
                Try
                    If EnsureCnOpen() Then
                        Dim Sql As String = "SELECT DISTINCT PatientID FROM InfantAdmits"
                        Dim WhereClause As String = ""
                        ' Comparing with Nothing compares with the default Date value, so an unset
                        ' StartDate adds no lower bound.
                        If StartDate > Nothing Then
                            WhereClause = CCM(WhereClause, "AdmitDate >= " & SQLDate(StartDate, True), " AND ")
                        End If
                        If EndDate > Nothing Then
                            WhereClause = CCM(WhereClause, "AdmitDate <= " & SQLDate(EndDate, True), " AND ")
                        End If

                        Dim Dt As DataTable = Nothing
                        CreateAndFillDt(CCM(Sql, WhereClause, " WHERE "), Dt)
                        ' The list is created only after the query has returned, so a failed query
                        ' leaves the field Nothing and allows a retry.
                        _patientIDs = New List(Of String)
                        For Each Row As DataRow In Dt.Rows
                            _patientIDs.Add(DbStr(Row("PatientID")))
                        Next
                    Else
                        Throw New ExceptionDBUnavailable(GetConnection())
                    End If
                Catch ex As Exception
                    GenericErrorPrompt(ex, "")
                End Try
            End If
            If _patientIDs Is Nothing Then Return New List(Of String)
            Return _patientIDs
        End Get
    End Property


    ''' <summary>
    ''' Comma-separated form of PatientIDs for SQL IN lists; for example, IDs 12, 15 and 20 give
    ''' "12,15,20". An empty list gives an empty string. Every query that embeds this text therefore
    ''' runs only after PatientDenominator() &gt; 0, and FamilyHistoryNumerator also checks that its
    ''' text is not empty.
    ''' </summary>
    Private ReadOnly Property PatientIDsToCSV() As String
        Get
            Return String.Join(",", PatientIDs.ToArray)
        End Get
    End Property

    ''' <summary>
    ''' Count of distinct patients admitted in the window. It is the denominator of most automatic
    ''' measures and the guard that skips queries when no patient qualifies.
    ''' </summary>
    Private Function PatientDenominator() As Integer
        Return PatientIDs.Count
    End Function

    ''' <summary>
    ''' Counts patients in PatientIDs whose Boolean column NoKnownField on Infants is true, or who
    ''' have at least one row in table TName. Each patient costs one query, plus a second only when
    ''' the flag is false. Example: patient A with the flag set counts; patient B with the flag
    ''' clear but two rows in TName counts once; patient C with neither does not; the result is 2.
    ''' If a query fails partway through, the error is shown and the count reached so far is
    ''' returned.
    ''' </summary>
    Private Function NoKnownOrHasDataNumerator(ByVal NoKnownField As String, ByVal TName As String) As Integer
        Dim Cnt As Integer
        Try
            If EnsureCnOpen() Then
                ' The IDs are held as strings; the Integer loop variable converts each one before
                ' it is put into the SQL.
                For Each PatientID As Integer In PatientIDs
                    Dim Sql As String = "SELECT " & NoKnownField & " FROM Infants WHERE PatientID = " & PatientID
                    ' The patient's no-known flag is read first; the data table is queried only
                    ' when that flag is false.
                    Dim NoKnownState As Boolean = DbBool(ExecScalar(Sql))
                    If NoKnownState Then
                        Cnt += 1 'Has Indicated they have no known
                    Else
                        'Does it have data
                        Sql = "SELECT TOP 1 1 FROM " & TName & " WHERE PatientID = " & PatientID
                        ' Problem rows with status code 'entryerr' or 'incorect' are excluded, so
                        ' a patient whose only diagnoses carry those codes does not count as
                        ' having data.
                        If TName = "InfantProblems" Then Sql &= " AND DiagnosisStatusCodeID NOT IN ('entryerr', 'incorect')"
                        ' TOP 1 1 returns the value 1 when any matching row exists. The patient
                        ' counts only when the converted scalar is positive.
                        Dim tmp As Integer = DbInt(ExecScalar(Sql))
                        If tmp > 0 Then
                            Cnt += 1 'has data
                        End If
                    End If
                Next
            Else
                Throw New ExceptionDBUnavailable(GetConnection())
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "")
        End Try
        Return Cnt
    End Function

    ''' <summary>
    ''' -1 marks the count as not yet computed; any value of 0 or more is reused. Whatever
    ''' NoKnownOrHasDataNumerator returns is cached, including a partial count after an error.
    ''' </summary>
    Private _DiagNumerator As Integer = -1
    Private Function DiagNumerator() As Integer
        If _DiagNumerator = -1 Then
            _DiagNumerator = NoKnownOrHasDataNumerator("NoProblems", "InfantProblems")
        End If
        Return _DiagNumerator
    End Function

    ''' <summary>
    ''' Cached the same way as DiagNumerator, using the NoMeds flag and rows in InfantMedications.
    ''' </summary>
    Private _MedNumerator As Integer = -1
    Private Function MedNumerator() As Integer
        If _MedNumerator = -1 Then
            _MedNumerator = NoKnownOrHasDataNumerator("NoMeds", "InfantMedications")
        End If
        Return _MedNumerator
    End Function

    ''' <summary>
    ''' Cached the same way as DiagNumerator, using the NoAllergies flag and rows in
    ''' MedicationAllergies.
    ''' </summary>
    Private _AllergiesNumerator As Integer = -1
    Private Function AllergiesNumerator() As Integer
        If _AllergiesNumerator = -1 Then
            _AllergiesNumerator = NoKnownOrHasDataNumerator("NoAllergies", "MedicationAllergies")
        End If
        Return _AllergiesNumerator
    End Function

    Private _DemographicsNumerator As Integer = -1
    ''' <summary>
    ''' Counts patients in PatientIDs whose records hold every demographic element the query tests,
    ''' and caches the result. With no patients it stores 0 without querying. If the query fails,
    ''' the error is shown and the function ends without a Return, so it yields 0. The field then
    ''' stays -1 and the next call queries again.
    ''' </summary>
    Private Function DemographicsNumerator() As Integer
        Try
            If _DemographicsNumerator = -1 Then
                If PatientDenominator() > 0 Then
                    If EnsureCnOpen() Then
                        Dim Sql As New System.Text.StringBuilder
                        ' The inner SELECT lists each qualifying patient once, since DISTINCT and
                        ' GROUP BY both collapse rows duplicated by the joins; the outer Count(1)
                        ' counts those patients.
                        Sql.AppendLine(" SELECT Count(1) ")
                        Sql.AppendLine(" FROM   (SELECT DISTINCT Infants.PatientID ")
                        Sql.AppendLine("         FROM   Infants")
                        Sql.AppendLine("                LEFT JOIN InfantLiveBirths")
                        Sql.AppendLine("                       ON Infants.OrgID = InfantLiveBirths.OrgID ")
                        Sql.AppendLine("                          AND Infants.PatientID = InfantLiveBirths.PatientID ")
                        Sql.AppendLine("                LEFT JOIN InfantRaces")
                        Sql.AppendLine("                       ON Infants.OrgID = InfantRaces.OrgID ")
                        Sql.AppendLine("                          AND Infants.PatientID = InfantRaces.PatientID ")
                        Sql.AppendLine("                LEFT JOIN InfantDischarges")
                        Sql.AppendLine("                       ON Infants.OrgID = InfantDischarges.OrgID ")
                        Sql.AppendLine("                          AND Infants.PatientID = InfantDischarges.PatientID ")
                        ' Limits the count to the admitted patients. The PatientDenominator() > 0
                        ' check above keeps this IN list from being empty.
                        Sql.AppendLine("         WHERE  Infants.PatientID IN ( " & PatientIDsToCSV & ") ")
                        Sql.AppendLine("                AND GenderCodeID IN ( 'f', 'm' ) ")
                        Sql.AppendLine("                AND NOT ( EthnicID IS NULL ")
                        Sql.AppendLine("                           OR EthnicID = '' ) ")
                        Sql.AppendLine("                AND NOT ( InfantLanguageID IS NULL ")
                        Sql.AppendLine("                           OR InfantLanguageID = '' ) ")
                        ' These tests on the LEFT JOINed birth and race tables sit in the WHERE
                        ' clause, so a patient with no InfantLiveBirths row or no InfantRaces row
                        ' fails them and is not counted.
                        Sql.AppendLine("                AND NOT InfantLiveBirths.BirthDate IS NULL ")
                        Sql.AppendLine("                AND NOT ( InfantRaces.InfantRaceID IS NULL ")
                        Sql.AppendLine("                           OR InfantRaces.InfantRaceID = '' )")
                        ' Death test: passes when there is no discharge row or disposition, when
                        ' the disposition is anything other than 'Died', or when it is 'Died' and
                        ' a non-empty cause of death is recorded. With several joined rows, a
                        ' patient counts if any one combination of birth, race and discharge rows
                        ' passes every test.
                        Sql.AppendLine("                AND ( InfantDischarges.DischargeDispositionCodeID IS NULL ")
                        Sql.AppendLine("                       OR InfantDischarges.DischargeDispositionCodeID <> 'Died' ")
                        Sql.AppendLine("                       OR ( InfantDischarges.DischargeDispositionCodeID = 'Died' ")
                        Sql.AppendLine("                            AND NOT ( InfantDischarges.CauseOfDeath IS NULL ")
                        Sql.AppendLine("                                       OR InfantDischarges.CauseOfDeath = '' ) ) ) ")
                        Sql.AppendLine("         GROUP  BY Infants.PatientID) AS Qry")
                        _DemographicsNumerator = DbInt(ExecScalar(Sql.ToString))
                    Else
                        Throw New ExceptionDBUnavailable(GetConnection())
                    End If
                Else
                    _DemographicsNumerator = 0
                End If
            End If
            Return _DemographicsNumerator
        Catch ex As Exception
            GenericErrorPrompt(ex, "")
        End Try
    End Function

    Private _PatientsVitalSignsNumerator As Integer = -1
    ''' <summary>
    ''' Counts patients from PatientIDs who were at least two years old at one of their admissions
    ''' and who have both a length and a blood pressure recorded. The NursingFlowSheetEnabled config
    ''' item chooses the sources. When it is True, blood pressure comes from NrsVitals1 and length
    ''' from NrsAssessments or InfantLiveBirths; otherwise both come from Vitals, with
    ''' InfantLiveBirths as a second source of length. Caching, the zero-patient shortcut and error
    ''' handling work as in DemographicsNumerator.
    ''' </summary>
    Private Function PatientsVitalSignsNumerator() As Integer
        Try
            If _PatientsVitalSignsNumerator = -1 Then
                If PatientDenominator() > 0 Then
                    If EnsureCnOpen() Then
                        Dim Sql As New System.Text.StringBuilder
                        'If Nursing Flowsheet is enabled, use entries in NrsVitals1 table (not Vitals table)
                        If NNMConfig.NNMConfigItem("NursingFlowSheetEnabled") = True Then
                            Sql.AppendLine(" SELECT Count(1) ")
                            Sql.AppendLine(" FROM   (SELECT DISTINCT NrsVitals1.PatientID ")
                            Sql.AppendLine("         FROM   NrsVitals1 ")
                            Sql.AppendLine("         WHERE  ( NrsVitals1.CuffSyst IS NOT NULL ")
                            Sql.AppendLine("                   OR NrsVitals1.CuffDias IS NOT NULL ")
                            Sql.AppendLine("                   OR NrsVitals1.ArtSyst IS NOT NULL ")
                            Sql.AppendLine("                   OR NrsVitals1.ArtDias IS NOT NULL ")
                            Sql.AppendLine("                   OR NrsVitals1.UACSyst IS NOT NULL ")
                            Sql.AppendLine("                   OR NrsVitals1.UACDias IS NOT NULL ) ")
                            ' Only rows with Revised = 0 are used, here and in the NrsAssessments
                            ' length test below. A non-null value in any one of the six pressure
                            ' columns is enough.
                            Sql.AppendLine("                AND NrsVitals1.Revised = 0 ")
                            Sql.AppendLine("                AND NrsVitals1.PatientID IN ")
                            Sql.AppendLine("                    (SELECT DISTINCT PatientID ")
                            Sql.AppendLine("                     FROM   (SELECT DISTINCT PatientID ")
                            Sql.AppendLine("                             FROM   NrsAssessments ")
                            Sql.AppendLine("                             WHERE  NrsAssessments.IntLength IS NOT NULL ")
                            Sql.AppendLine("                                    AND NrsAssessments.Revised = 0 ")
                            Sql.AppendLine("                             UNION ")
                            Sql.AppendLine("                             SELECT DISTINCT PatientID ")
                            Sql.AppendLine("                             FROM   InfantLiveBirths ")
                            Sql.AppendLine("                             WHERE  InfantLiveBirths.[Length] IS NOT NULL) AS LenthQry ")
                            Sql.AppendLine("                     WHERE  LenthQry.PatientID IN ")
                            Sql.AppendLine("                            (SELECT DISTINCT InfantLiveBirths.PatientID ")
                            Sql.AppendLine("                             FROM   InfantLiveBirths ")
                            Sql.AppendLine("                                    INNER JOIN InfantAdmits ")
                            Sql.AppendLine("                                            ON InfantAdmits.PatientID = InfantLiveBirths.PatientID ")
                            Sql.AppendLine("                                               AND InfantAdmits.OrgID = InfantLiveBirths.OrgID ")
                            ' Age test: a patient qualifies when the birth date is on or before
                            ' the admit date moved back two years. The join takes every
                            ' InfantAdmits row for the patient, not only those inside the window;
                            ' the window applies only through the IN list. Example: for a child
                            ' admitted on the second birthday, DATEADD gives the birth date
                            ' itself, so <= passes; for a child admitted the day before, it fails.
                            Sql.AppendLine("                             WHERE  InfantLiveBirths.BirthDate <= Dateadd(year, -2, InfantAdmits.AdmitDate)")
                            Sql.AppendLine("                                    AND InfantLiveBirths.PatientID IN ( " & PatientIDsToCSV & ")))) AS Qry  ")
                        Else
                            ' Without the flowsheet: patients with a length in Vitals or
                            ' InfantLiveBirths (the UNION) who also have a systolic or diastolic
                            ' value in Vitals and pass the same two-year age test.
                            Sql.AppendLine(" SELECT Count(1) ")
                            Sql.AppendLine(" FROM   (SELECT DISTINCT PatientID ")
                            Sql.AppendLine("         FROM   (SELECT DISTINCT PatientID ")
                            Sql.AppendLine("                 FROM   Vitals ")
                            Sql.AppendLine("                 WHERE  Vitals.[Length] IS NOT NULL ")
                            Sql.AppendLine("                 UNION ")
                            Sql.AppendLine("                 SELECT DISTINCT PatientID ")
                            Sql.AppendLine("                 FROM   InfantLiveBirths ")
                            Sql.AppendLine("                 WHERE  InfantLiveBirths.[Length] IS NOT NULL) AS LenthQry ")
                            Sql.AppendLine("         WHERE  LenthQry.PatientID IN ")
                            Sql.AppendLine("                (SELECT DISTINCT Vitals.PatientID ")
                            Sql.AppendLine("                 FROM   Vitals ")
                            Sql.AppendLine("                 WHERE  ( Vitals.BPdiast IS NOT NULL ")
                            Sql.AppendLine("                           OR Vitals.BPsyst IS NOT NULL ) ")
                            Sql.AppendLine("                        AND Vitals.PatientID IN ")
                            Sql.AppendLine("                            (SELECT DISTINCT InfantLiveBirths.PatientID ")
                            Sql.AppendLine("                             FROM   InfantLiveBirths ")
                            Sql.AppendLine("                                    INNER JOIN InfantAdmits ")
                            Sql.AppendLine("                                            ON InfantAdmits.PatientID = InfantLiveBirths.PatientID ")
                            Sql.AppendLine("                                               AND InfantAdmits.OrgID = InfantLiveBirths.OrgID ")
                            Sql.AppendLine("                             WHERE  InfantLiveBirths.BirthDate <= Dateadd(year, -2, InfantAdmits.AdmitDate)")
                            Sql.AppendLine("                                    AND InfantLiveBirths.PatientID IN ( " & PatientIDsToCSV & ")))) AS Qry  ")
                        End If

                        ' The result is cached, so changing NursingFlowSheetEnabled later has no
                        ' effect on this instance.
                        _PatientsVitalSignsNumerator = DbInt(ExecScalar(Sql.ToString))
                    Else
                        Throw New ExceptionDBUnavailable(GetConnection())
                    End If
                Else
                    _PatientsVitalSignsNumerator = 0
                End If
            End If
            Return _PatientsVitalSignsNumerator
        Catch ex As Exception
            GenericErrorPrompt(ex, "")
        End Try
    End Function

    Private _PatientsVitalSignsDenominator As Integer = -1
    ''' <summary>
    ''' Denominator for the Stage 1 Vital Signs row: patients from PatientIDs who were at least two
    ''' years old at one of their admissions. It uses the same DATEADD test as the numerator,
    ''' applied to any admission row of theirs. It follows the same -1 caching, zero-patient
    ''' shortcut and error handling as the numerators.
    ''' </summary>
    Private Function PatientsVitalSignsDenominator() As Integer
        Try
            If _PatientsVitalSignsDenominator = -1 Then
                If PatientDenominator() > 0 Then
                    If EnsureCnOpen() Then
                        Dim Sql As New System.Text.StringBuilder
                        Sql.AppendLine(" SELECT Count(1) ")
                        Sql.AppendLine(" FROM   (SELECT DISTINCT InfantLiveBirths.PatientID ")
                        Sql.AppendLine("         FROM   InfantLiveBirths")
                        Sql.AppendLine("                INNER JOIN InfantAdmits")
                        Sql.AppendLine("                        ON InfantAdmits.PatientID = InfantLiveBirths.PatientID ")
                        Sql.AppendLine("                           AND InfantAdmits.OrgID = InfantLiveBirths.OrgID ")
                        Sql.AppendLine("         WHERE  InfantLiveBirths.BirthDate <= Dateadd(year, -2, InfantAdmits.AdmitDate) ")
                        Sql.AppendLine("                AND InfantLiveBirths.PatientID IN ( " & PatientIDsToCSV & ")) AS Qry  ")

                        _PatientsVitalSignsDenominator = DbInt(ExecScalar(Sql.ToString))
                    Else
                        Throw New ExceptionDBUnavailable(GetConnection())
                    End If
                Else
                    _PatientsVitalSignsDenominator = 0
                End If
            End If
            Return _PatientsVitalSignsDenominator
        Catch ex As Exception
            GenericErrorPrompt(ex, "")
        End Try
    End Function

    Private _PatientsVitalSignsStage2Numerator As Integer = -1
    ''' <summary>
    ''' Adds two counts over PatientIDs. The first covers patients at least three years old at one
    ''' of their admissions who have both length and blood pressure recorded. The second covers
    ''' patients younger than three at one of their admissions who have a length recorded.
    ''' NursingFlowSheetEnabled chooses the sources as in PatientsVitalSignsNumerator. Example: 4
    ''' patients in the first group and 9 in the second give 13. The sum is cached like the other
    ''' counters.
    ''' </summary>
    Private Function PatientsVitalSignsStage2Numerator() As Integer
        Try
            If _PatientsVitalSignsStage2Numerator = -1 Then
                If PatientDenominator() > 0 Then
                    If EnsureCnOpen() Then
                        ' A new StringBuilder is created for each of the two queries, so the
                        ' second query does not carry the text of the first.
                        Dim Sql As System.Text.StringBuilder
                        'If Nursing Flowsheet is enabled, use entries in NrsVitals1 table (not Vitals table)
                        Dim patientsUnderTwo3Earlier, patientsOver2 As Integer
                        If NNMConfig.NNMConfigItem("NursingFlowSheetEnabled") = True Then
                            Sql = New Text.StringBuilder
                            Sql.AppendLine(" SELECT Count(1) ")
                            Sql.AppendLine(" FROM   (SELECT DISTINCT NrsVitals1.PatientID ")
                            Sql.AppendLine("         FROM   NrsVitals1 ")
                            Sql.AppendLine("         WHERE  ( NrsVitals1.CuffSyst IS NOT NULL ")
                            Sql.AppendLine("                   OR NrsVitals1.CuffDias IS NOT NULL ")
                            Sql.AppendLine("                   OR NrsVitals1.ArtSyst IS NOT NULL ")
                            Sql.AppendLine("                   OR NrsVitals1.ArtDias IS NOT NULL ")
                            Sql.AppendLine("                   OR NrsVitals1.UACSyst IS NOT NULL ")
                            Sql.AppendLine("                   OR NrsVitals1.UACDias IS NOT NULL ) ")
                            Sql.AppendLine("                AND NrsVitals1.Revised = 0 ")
                            Sql.AppendLine("                AND NrsVitals1.PatientID IN ")
                            Sql.AppendLine("                    (SELECT DISTINCT PatientID ")
                            Sql.AppendLine("                     FROM   (SELECT DISTINCT PatientID ")
                            Sql.AppendLine("                             FROM   NrsAssessments ")
                            Sql.AppendLine("                             WHERE  NrsAssessments.IntLength IS NOT NULL ")
                            Sql.AppendLine("                                    AND NrsAssessments.Revised = 0 ")
                            Sql.AppendLine("                             UNION ")
                            Sql.AppendLine("                             SELECT DISTINCT PatientID ")
                            Sql.AppendLine("                             FROM   InfantLiveBirths ")
                            Sql.AppendLine("                             WHERE  InfantLiveBirths.[Length] IS NOT NULL) AS LenthQry ")
                            Sql.AppendLine("                     WHERE  LenthQry.PatientID IN ")
                            Sql.AppendLine("                            (SELECT DISTINCT InfantLiveBirths.PatientID ")
                            Sql.AppendLine("                             FROM   InfantLiveBirths")
                            Sql.AppendLine("                                    INNER JOIN InfantAdmits")
                            Sql.AppendLine("                                            ON InfantAdmits.PatientID = InfantLiveBirths.PatientID ")
                            Sql.AppendLine("                                               AND InfantAdmits.OrgID = InfantLiveBirths.OrgID ")
                            ' Three-year form of the age test: the birth date must be on or before
                            ' the admit date less three years, so a child admitted on the third
                            ' birthday falls into this group.
                            Sql.AppendLine("                             WHERE  InfantLiveBirths.BirthDate <= Dateadd(year, -3, InfantAdmits.AdmitDate)")
                            Sql.AppendLine("                                    AND InfantLiveBirths.PatientID IN ( " & PatientIDsToCSV & ")))) AS Qry  ")
                            patientsUnderTwo3Earlier = DbInt(ExecScalar(Sql.ToString))

                            Sql = New Text.StringBuilder
                            Sql.AppendLine(" SELECT Count(1) ")
                            Sql.AppendLine(" FROM   (SELECT DISTINCT PatientID ")
                            Sql.AppendLine("         FROM   (SELECT DISTINCT PatientID ")
                            Sql.AppendLine("                 FROM   NrsAssessments ")
                            Sql.AppendLine("                 WHERE  NrsAssessments.IntLength IS NOT NULL ")
                            Sql.AppendLine("                        AND NrsAssessments.Revised = 0 ")
                            Sql.AppendLine("                 UNION ")
                            Sql.AppendLine("                 SELECT DISTINCT PatientID ")
                            Sql.AppendLine("                 FROM   InfantLiveBirths ")
                            Sql.AppendLine("                 WHERE  InfantLiveBirths.[Length] IS NOT NULL) AS LenthQry ")
                            Sql.AppendLine("         WHERE  LenthQry.PatientID IN ")
                            Sql.AppendLine("                (SELECT DISTINCT InfantLiveBirths.PatientID ")
                            Sql.AppendLine("                 FROM   InfantLiveBirths")
                            Sql.AppendLine("                        INNER JOIN InfantAdmits")
                            Sql.AppendLine("                                ON InfantAdmits.PatientID = InfantLiveBirths.PatientID ")
                            Sql.AppendLine("                                   AND InfantAdmits.OrgID = InfantLiveBirths.OrgID ")
                            ' Opposite age test: the birth date is after the admit date less three
                            ' years. This group needs no blood pressure, only a length from
                            ' unrevised NrsAssessments rows or from InfantLiveBirths.
                            Sql.AppendLine("                 WHERE  InfantLiveBirths.BirthDate > Dateadd(year, -3, InfantAdmits.AdmitDate)")
                            Sql.AppendLine("                        AND InfantLiveBirths.PatientID IN ( " & PatientIDsToCSV & "))) AS Qry  ")

                            patientsOver2 = DbInt(ExecScalar(Sql.ToString))
                        Else
                            Sql = New Text.StringBuilder
                            Sql.AppendLine(" SELECT Count(1) ")
                            Sql.AppendLine(" FROM   (SELECT DISTINCT PatientID ")
                            Sql.AppendLine("         FROM   (SELECT DISTINCT PatientID ")
                            Sql.AppendLine("                 FROM   Vitals ")
                            Sql.AppendLine("                 WHERE  Vitals.[Length] IS NOT NULL ")
                            Sql.AppendLine("                 UNION ")
                            Sql.AppendLine("                 SELECT DISTINCT PatientID ")
                            Sql.AppendLine("                 FROM   InfantLiveBirths ")
                            Sql.AppendLine("                 WHERE  InfantLiveBirths.[Length] IS NOT NULL) AS LenthQry ")
                            Sql.AppendLine("         WHERE  LenthQry.PatientID IN ")
                            Sql.AppendLine("                (SELECT DISTINCT Vitals.PatientID ")
                            Sql.AppendLine("                 FROM   Vitals ")
                            Sql.AppendLine("                 WHERE  ( Vitals.BPdiast IS NOT NULL ")
                            Sql.AppendLine("                           OR Vitals.BPsyst IS NOT NULL ) ")
                            Sql.AppendLine("                        AND Vitals.PatientID IN ")
                            Sql.AppendLine("                    (SELECT DISTINCT InfantLiveBirths.PatientID ")
                            Sql.AppendLine("                     FROM   InfantLiveBirths")
                            Sql.AppendLine("                            INNER JOIN InfantAdmits")
                            Sql.AppendLine("                                    ON InfantAdmits.PatientID = InfantLiveBirths.PatientID ")
                            Sql.AppendLine("                                       AND InfantAdmits.OrgID = InfantLiveBirths.OrgID ")
                            ' Same three-year split as the flowsheet branch, with blood pressure
                            ' and length taken from Vitals.
                            Sql.AppendLine("                     WHERE  InfantLiveBirths.BirthDate <= Dateadd(year, -3, InfantAdmits.AdmitDate)")
                            Sql.AppendLine("                            AND InfantLiveBirths.PatientID IN ( " & PatientIDsToCSV & ")))) AS Qry  ")

                            patientsUnderTwo3Earlier = DbInt(ExecScalar(Sql.ToString))

                            Sql = New Text.StringBuilder
                            Sql.AppendLine(" SELECT Count(1) ")
                            Sql.AppendLine(" FROM   (SELECT DISTINCT PatientID ")
                            Sql.AppendLine("         FROM   (SELECT DISTINCT PatientID ")
                            Sql.AppendLine("                 FROM   Vitals ")
                            Sql.AppendLine("                 WHERE  Vitals.[Length] IS NOT NULL ")
                            Sql.AppendLine("                 UNION ")
                            Sql.AppendLine("                 SELECT DISTINCT PatientID ")
                            Sql.AppendLine("                 FROM   InfantLiveBirths ")
                            Sql.AppendLine("                 WHERE  InfantLiveBirths.[Length] IS NOT NULL) AS LenthQry ")
                            Sql.AppendLine("         WHERE  LenthQry.PatientID IN ")
                            Sql.AppendLine("                (SELECT DISTINCT InfantLiveBirths.PatientID ")
                            Sql.AppendLine("                 FROM   InfantLiveBirths")
                            Sql.AppendLine("                        INNER JOIN InfantAdmits")
                            Sql.AppendLine("                                ON InfantAdmits.PatientID = InfantLiveBirths.PatientID ")
                            Sql.AppendLine("                                   AND InfantAdmits.OrgID = InfantLiveBirths.OrgID ")
                            ' Younger-than-three group without the flowsheet: a length from Vitals
                            ' or InfantLiveBirths is all that is required.
                            Sql.AppendLine("                 WHERE  InfantLiveBirths.BirthDate > Dateadd(year, -3, InfantAdmits.AdmitDate)")
                            Sql.AppendLine("                        AND InfantLiveBirths.PatientID IN ( " & PatientIDsToCSV & "))) AS Qry  ")

                            patientsOver2 = DbInt(ExecScalar(Sql.ToString))
                        End If

                        ' The two group counts are added as they stand.
                        _PatientsVitalSignsStage2Numerator = patientsUnderTwo3Earlier + patientsOver2
                    Else
                        Throw New ExceptionDBUnavailable(GetConnection())
                    End If
                Else
                    _PatientsVitalSignsStage2Numerator = 0
                End If
            End If
            Return _PatientsVitalSignsStage2Numerator
        Catch ex As Exception
            GenericErrorPrompt(ex, "")
        End Try
    End Function

    Private _PtEdResNumerator As Integer = -1
    ''' <summary>
    ''' Counts patients from PatientIDs with at least one InformationEvents row whose EventID is
    ''' 'GivenPtEd'. DISTINCT makes a patient with several such events count once. Cached, guarded
    ''' and error-handled like the other counters.
    ''' </summary>
    Private Function PtEdResNumerator() As Integer
        Try
            If _PtEdResNumerator = -1 Then
                If PatientDenominator() > 0 Then
                    If EnsureCnOpen() Then
                        Dim Sql As New System.Text.StringBuilder
                        Sql.AppendLine(" SELECT Count(1) ")
                        Sql.AppendLine(" FROM   (SELECT DISTINCT PatientID ")
                        Sql.AppendLine("         FROM   InformationEvents ")
                        Sql.AppendLine("         WHERE  EventID = 'GivenPtEd' ")
                        Sql.AppendLine("                AND PatientID IN ( " & PatientIDsToCSV & ")) AS Qry  ")

                        _PtEdResNumerator = DbInt(ExecScalar(Sql.ToString))
                    Else
                        Throw New ExceptionDBUnavailable(GetConnection())
                    End If
                Else
                    _PtEdResNumerator = 0
                End If
            End If
            Return _PtEdResNumerator
        Catch ex As Exception
            GenericErrorPrompt(ex, "")
        End Try
    End Function

    Private _FamilyHistoryNumerator As Integer = -1
    ''' <summary>
    ''' Counts patients from PatientIDs who have a family health history entry linked to a relative
    ''' whose RelationDegree is 1. The FHHUseNeoDataDb config item decides where that data is read.
    ''' When it is False, the main connection is used with the IDs as they are. Otherwise the
    ''' connection in NDInterop.NdCn is used, after BidirectionalVersionCheck succeeds and each ID
    ''' has been translated with GetNDPatientID. If no ID remains, the count is 0 and no query runs.
    ''' </summary>
    Private Function FamilyHistoryNumerator() As Integer
        Try
            If _FamilyHistoryNumerator = -1 Then
                If PatientDenominator() > 0 Then
                    Dim cnToUse As IDbConnection
                    Dim whereClause As String = ""

                    If NNMConfig.NNMConfigItem("FHHUseNeoDataDb") = False Then
                        cnToUse = GetConnection()
                        ' The main connection is opened through GenericADO with an explicit
                        ' connection, because the query below runs on whichever connection cnToUse
                        ' holds.
                        If Not GenericADO.EnsureCnOpen(cnToUse) Then Throw New ExceptionDBUnavailable(GetConnection())
                        whereClause = PatientIDsToCSV
                    Else
                        If EnsureNdCnOpen("", GetConnection, NDInterop.NdCn, "") = True Then
                            Dim failureMsg As String = ""
                            ' A failed check throws with failureMsg in the message, which the
                            ' Catch below shows. The count then stays -1 and is tried again on the
                            ' next call.
                            If BidirectionalVersionCheck(NDInterop.NdCn, GarvefenAppsEnum.appNeodata, GarvefenAppsEnum.appNNM, failureMsg) = True Then
                                Dim ndPatientID As Integer
                                For Each nnmPatientID As Integer In PatientIDs
                                    ndPatientID = GetNDPatientID(NDInterop.NdCn, GetConnection(), nnmPatientID)

                                    ' A translated ID that is 0 or less is skipped, so that
                                    ' patient is left out of the IN list.
                                    If ndPatientID > 0 Then whereClause = CCM(whereClause, ndPatientID.ToString, ", ")
                                Next
                                cnToUse = NDInterop.NdCn
                            Else
                                Throw New Exception("Version Check Error - " & failureMsg)
                            End If
                        Else
                            Throw New ExceptionDBUnavailable(NDInterop.NdCn)
                        End If
                    End If

                    ' Guards against an empty IN list, which occurs when no ID could be
                    ' translated.
                    If whereClause.Length > 0 Then
                        Dim Sql As New System.Text.StringBuilder

                        Sql.AppendLine(" SELECT Count(1) ")
                        Sql.AppendLine(" FROM   (SELECT DISTINCT PatientID ")
                        Sql.AppendLine("         FROM   FamilyHealthHistory")
                        Sql.AppendLine("                INNER JOIN FHHRelativeList")
                        Sql.AppendLine("                        ON FamilyHealthHistory.FHHRelativeListID = FHHRelativeList.ListID ")
                        Sql.AppendLine("         WHERE  FHHRelativeList.RelationDegree = 1 ")
                        Sql.AppendLine("                AND FamilyHealthHistory.PatientID IN ( " & whereClause & ")) AS Qry  ")

                        ' Runs on cnToUse, so the count comes from the same database whose IDs
                        ' were collected above.
                        _FamilyHistoryNumerator = DbInt(GenericADO.ExecScalar(cnToUse, Sql.ToString))
                    Else
                        _FamilyHistoryNumerator = 0
                    End If
                Else
                    _FamilyHistoryNumerator = 0
                End If
            End If
            Return _FamilyHistoryNumerator
        Catch ex As Exception
            GenericErrorPrompt(ex, "")
        End Try
    End Function

    Private _ElectronicProgressNoteNumerator As Integer = -1
    ''' <summary>
    ''' Counts patients from PatientIDs with at least one PatientNotes row whose NoteTypeID is 'p'
    ''' or 'n', each patient once. Cached, guarded and error-handled like the other counters.
    ''' </summary>
    Private Function ElectronicProgressNoteNumerator() As Integer
        Try
            If _ElectronicProgressNoteNumerator = -1 Then
                If PatientDenominator() > 0 Then
                    If EnsureCnOpen() Then
                        Dim Sql As New System.Text.StringBuilder
                        Sql.AppendLine(" SELECT Count(1) ")
                        Sql.AppendLine(" FROM   (SELECT DISTINCT PatientID ")
                        Sql.AppendLine("         FROM   PatientNotes")
                        Sql.AppendLine("         WHERE  NoteTypeID IN ( 'p', 'n' ) ")
                        Sql.AppendLine("                AND PatientID IN ( " & PatientIDsToCSV & ")) AS Qry  ")

                        _ElectronicProgressNoteNumerator = DbInt(ExecScalar(Sql.ToString))
                    Else
                        Throw New ExceptionDBUnavailable(GetConnection())
                    End If
                Else
                    _ElectronicProgressNoteNumerator = 0
                End If
            End If
            Return _ElectronicProgressNoteNumerator
        Catch ex As Exception
            GenericErrorPrompt(ex, "")
        End Try
    End Function

    '########################################################################

    'from the reporting folder
    Public Sub ShowPrintPreview()
        ' Refreshes MeasuresReportLines from DtReport, then loads MeasuresReport.rpt from the
        ' folder named by the SQLServerReportsFolder config item and previews it with the header
        ' from ReportDetailsText. WriteToDatabase handles its own errors, so a failed write does
        ' not stop the preview. A failed load shows the report's ErrorMsg and returns. Any other
        ' exception, including the ArgumentException that ReportDetailsText throws for an unknown
        ' stage, goes to GenericErrorPrompt. DtReport is cached, so repeated calls write the same
        ' rows again instead of recounting.
        Try
            WriteToDatabase()
            Dim rpt As New CrystalReport
            If Not rpt.Load(NNMConfig.NNMConfigItem("SQLServerReportsFolder") & "\MeasuresReport.rpt") Then
                MsgBox(rpt.ErrorMsg, , "Report Error") : Exit Sub
            End If
            rpt.SetAuditingParams(CrystalReportAuditTypeEnum.NoAuditing, Nothing, "")
            rpt.SetCommonFormulaFields(Nothing)
            rpt.SetFormulaField("ReportDetails", SQLStr(ReportDetailsText))
            rpt.ShowPrintPreview(Nothing, True, True)
        Catch ex As Exception
            GenericErrorPrompt(ex, "")
        End Try
    End Sub

    'from the reporting folder
    Private Function ReportDetailsText() As String
        ' Builds the header text: the stage label followed by each set date bound in MM/dd/yyyy
        ' form, passing two tabs as the separator to CCM. An unknown stage throws
        ' ArgumentException, which is caught in ShowPrintPreview.
        Dim rpttext As String = ""
        Select Case MeasuresReportStage
            Case MeasuresReportStageFlag.Stage1
                rpttext = "Stage 1"
            Case MeasuresReportStageFlag.Stage2
                rpttext = "Stage 2"
            Case Else
                Throw New ArgumentException
        End Select

        ' A date bound is printed only when it is later than the default Date value, matching the
        ' filter in PatientIDs.
        If StartDate > Nothing Then
            rpttext = CCM(rpttext, "Start Date: " & StartDate.ToString("MM/dd/yyyy"), vbTab & vbTab)
        End If
        If EndDate > Nothing Then
            rpttext = CCM(rpttext, "End Date: " & EndDate.ToString("MM/dd/yyyy"), vbTab & vbTab)
        End If

        Return rpttext
    End Function

    'from the reporting folder
    Private Sub WriteToDatabase()
        ' Replaces the whole content of MeasuresReportLines with the rows of DtReport. Every
        ' existing row is deleted, a command builder derives an INSERT from the SELECT * schema,
        ' and the adapter inserts each Added row. The brackets quote column names in the generated
        ' command. AcceptChangesDuringUpdate = False keeps DtReport's rows in the Added state
        ' after the insert, so the next call can delete the table again and insert the same cached
        ' rows once more.
        Try
            If EnsureCnOpen() Then
                ' All earlier rows are removed, so the table holds only the rows of the latest
                ' run.
                ExecNonQuery("delete from MeasuresReportLines", "")
                ' The adapter needs a SqlConnection, so the shared connection is cast. SELECT *
                ' supplies the column list that the command builder turns into the INSERT.
                Dim d As New SqlClient.SqlDataAdapter("select * from MeasuresReportLines", CType(GetConnection(), SqlClient.SqlConnection))
                Dim cb As New SqlClient.SqlCommandBuilder(d)
                cb.QuotePrefix = "["
                cb.QuoteSuffix = "]"
                d.InsertCommand = cb.GetInsertCommand()
                d.AcceptChangesDuringUpdate = False
                ' Reading DtReport here generates the table if DvReport has not already done so.
                d.Update(DtReport)
            Else
                Throw New ExceptionDBUnavailable(GetConnection())
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Formats Num as a percentage of Den with no decimals, and returns "100%" for a zero
    ''' denominator. The "###" format rounds to a whole number and prints nothing for a value that
    ''' rounds to zero, so both an exact 0 and an empty result map to "0%". Examples: 45 of 60 gives
    ''' 75 and "75%"; 2 of 3 gives 66.67 and "67%"; 1 of 300 gives 0.33, which formats as empty, so
    ''' "0%".
    ''' </summary>
    Public Shared Function CalcPercentString(ByVal Num As UInteger, Den As UInteger) As String
        If Den = 0 Then
            Return "100%"
        End If

        Dim p As Double
        ' Num * 100 is formed as a UInteger before CDbl. The division is then done in Double,
        ' which keeps the fraction for the formatter to round.
        p = CDbl(Num * 100) / Den

        If p = 0 OrElse p.ToString("###") = "" Then
            Return "0%"
        Else
            Return p.ToString("###") & "%"
        End If
    End Function
    '#######################################################################
End Class
End Namespace
