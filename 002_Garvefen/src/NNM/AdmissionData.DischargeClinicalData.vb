' Checks whether any clinical record for the current infant admission has a timestamp later than a
' given moment, and describes the first one it finds. ClincalDataAfter takes the organisation and
' patient from Infant and the admission number from AdmitData.InfantAdmitModel, and builds one
' shared filter from them. It then queries a fixed list of clinical and flowsheet tables one at a
' time and stops at the first match. After that list it looks up user-defined flowsheet tables in
' griddefinitions and checks each one the same way. An empty string means no later entry was
' found, and ValidateEntryForDelete adds nothing to the base check.
Imports C1.Win.C1TrueDBGrid
Imports Infragistics.Win.UltraWinTree
Imports System.Windows.Forms

Namespace NNM
Partial Public Class AdmissionData
    Implements IAdmit

    Partial Public Class mdlInfantDischarge
        Inherits mdlPTDataBase

        ''' <summary>
        ''' Returns a sentence such as "A CBC entry at &lt;timestamp&gt;" for the first table, in
        ''' the order written here, that has a row for this admission dated after AsOfDateTime, or
        ''' an empty string when no table does. The search stops at the first hit, so the category
        ''' reported depends on the order of the queries and not on which entry is earliest.
        ''' Reordering or inserting queries changes which message callers see.
        ''' </summary>
        Private Function ClincalDataAfter(AsOfDateTime As Date) As String
            Dim sSQL As String
            Dim rowdata As DataRow
            Dim sMessage As String = ""
            ' The admission key comes from the model's "AdmitID" field through DbInt, so Infant
            ' and AdmitData.InfantAdmitModel must already describe the admission being checked
            ' before this runs.
            Dim iAdmitID As Integer = DbInt(AdmitData.InfantAdmitModel("AdmitID"))
            Dim oRet As Object
            Dim WhereSQL As String = ""
            ' Shared filter for every table whose timestamp is split into DataDate and DataTime:
            ' same organisation, patient and admission, and the sum of the two columns strictly
            ' later than AsOfDateTime. An entry stamped exactly at AsOfDateTime is therefore not
            ' reported. Tables that name their timestamp columns differently build their own
            ' clause below with the same three keys.
            WhereSQL = " where OrgID = " & SQLStr(Infant.OrgID) & " And PatientID = " & SQLInt(Infant.PatientID) & " And AdmitID = " & SQLInt(iAdmitID) & " And DataDate + DataTime > " & SQLDateTime(AsOfDateTime, True)
            ' There is no ORDER BY, so "top 1" returns any one qualifying row, and the time in the
            ' message is a later entry but not necessarily the earliest one. A row with a NULL
            ' date or time column gives a NULL sum, fails the comparison and is never counted.
            oRet = ExecScalar("Select top 1 DataDate + DataTime from Vitals " & WhereSQL, Nothing, False)
            ' Any non-Nothing scalar counts as a hit, so the method returns at once and the
            ' remaining tables are not queried.
            If oRet IsNot Nothing Then
                ' DbDate turns the scalar into a Date and ToStrISODateTimeFmt formats it, so every
                ' message ends with the matching entry's timestamp in the same format.
                Return "A weight entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from BloodDraw " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A Blood Draw entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from FluidTargets " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A Fluid Target entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from Images " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "An Image entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from InformationEvents " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "An Information Event entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from SpecialExam " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A Special Exam entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from LocationsHistory " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A Location History entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from ConsultComments " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A Consult entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If

            oRet = ExecScalar("Select top 1 DataDate + DataTime from HearingTest " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A Hearing Test entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from Urinalysis " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A Urinalysis entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from DrugScreen " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A Toxicology entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from MedLevel " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A Medication Level entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from BloodCulture " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A Blood Culture entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from UrineCulture " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A Urine Culture entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from TrachealAspirateCulture " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A Tracheal Aspirate Culture entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If

            oRet = ExecScalar("Select top 1 DataDate + DataTime from CBC " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A CBC entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from Bili " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A Bili entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from CTScans " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A CT Scan entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from NeoProfile " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A Neoprofile entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from ABs " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "An Apnea/Braycardia entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from EyeExam " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "An Eye Exam entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from LFTs " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "An LFT entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from SpinalFluidCulture " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A Spinal Fluid Culture entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from Immunizations2 " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "An Immunization entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from GeneralComments " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A General Comments entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            ' Blood screens store their timestamp as SpecimanDate and SpecimanTime, so WhereSQL
            ' cannot be reused here and the filter is written out with those columns. The three
            ' keys and the strict later-than test are the same.
            oRet = ExecScalar("Select top 1 SpecimanDate + SpecimanTime from InfantBloodScreens " &
                                 " where OrgID = " & SQLStr(Infant.OrgID) & " And PatientID = " & SQLInt(Infant.PatientID) & " And AdmitID = " & SQLInt(iAdmitID) & " And SpecimanDate + SpecimanTime > " & SQLDateTime(AsOfDateTime, True), Nothing, False)
            If oRet IsNot Nothing Then
                Return "A State Blood Screen entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from HeadUltrasound " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A Head Ultrasound entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from Transfusions " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A Transfusion entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            ' Medication orders are compared by OrderedDate plus OrderedTime, using the same three
            ' keys as WhereSQL.
            oRet = ExecScalar("Select top 1 OrderedDate + OrderedTime from InfantMedications " & " where OrgID = " & SQLStr(Infant.OrgID) & " And PatientID = " & SQLInt(Infant.PatientID) & " And AdmitID = " & SQLInt(iAdmitID) & " And OrderedDate + OrderedTime > " & SQLDateTime(AsOfDateTime, True), Nothing, False)
            If oRet IsNot Nothing Then
                Return "A Medication Order at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from Transfusions " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A Transfusion entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            ' Procedures, and the InfantLines query further down, are compared by their start date
            ' and time only. A procedure or line started before AsOfDateTime is therefore not
            ' reported, however long it ran.
            oRet = ExecScalar("Select top 1 DateStarted + TimeStarted from InfantProcedures " & " where OrgID = " & SQLStr(Infant.OrgID) & " And PatientID = " & SQLInt(Infant.PatientID) & " And AdmitID = " & SQLInt(iAdmitID) & " And DateStarted + TimeStarted > " & SQLDateTime(AsOfDateTime, True), Nothing, False)
            If oRet IsNot Nothing Then
                Return "A Procedure at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            ' Problems are compared by when they were identified, DateIdentified plus
            ' TimeIdentified.
            oRet = ExecScalar("Select top 1 DateIdentified + TimeIdentified from Infantproblems " & " where OrgID = " & SQLStr(Infant.OrgID) & " And PatientID = " & SQLInt(Infant.PatientID) & " And AdmitID = " & SQLInt(iAdmitID) & " And DateIdentified + TimeIdentified > " & SQLDateTime(AsOfDateTime, True), Nothing, False)
            If oRet IsNot Nothing Then
                Return "A diagnosis identified at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from Tasks " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A General Task entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DateStarted + TimeStarted from InfantLines " & " where OrgID = " & SQLStr(Infant.OrgID) & " And PatientID = " & SQLInt(Infant.PatientID) & " And AdmitID = " & SQLInt(iAdmitID) & " And DateStarted + TimeStarted > " & SQLDateTime(AsOfDateTime, True), Nothing, False)
            If oRet IsNot Nothing Then
                Return "A Lines entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            ' The Nrs tables from here on are flowsheet records, and their messages start with
            ' "flowsheet". The labels do not follow the table suffixes: NrsVitals1 is reported as
            ' "Vitals 1" and NrsVitals as "Vitals 2".
            oRet = ExecScalar("Select top 1 DataDate + DataTime from NrsVitals1 " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A flowsheet Vitals 1 entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from NrsVitals " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A flowsheet Vitals 2 entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from NrsAbs " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A flowsheet apneas And bradycardias entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            ' NrsAssessments is reported as "assess 2" and NrsAssessCVResps as "assess 1", so the
            ' label and the table name must be kept together if these lines move.
            oRet = ExecScalar("Select top 1 DataDate + DataTime from NrsAssessments " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A flowsheet assess 2 entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from NrsAssessCVResps " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A flowsheet assess 1 entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from NrsBloodGases " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A flowsheet blood gas entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from NrsEnvironments " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A flowsheet environments entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from NrsIntakes " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A flowsheet intakes entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            ' IV records are compared by StartDate plus StartTime, so an IV started before
            ' AsOfDateTime is not reported.
            oRet = ExecScalar("Select top 1 StartDate + StartTime from NrsIVs " & " where OrgID = " & SQLStr(Infant.OrgID) & " And PatientID = " & SQLInt(Infant.PatientID) & " And AdmitID = " & SQLInt(iAdmitID) & " And StartDate + StartTime > " & SQLDateTime(AsOfDateTime, True), Nothing, False)
            If oRet IsNot Nothing Then
                Return "A flowsheet IV starting at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from NrsMonitors " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A flowsheet monitors entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from NrsNursingCares " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A flowsheet nursing care entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from NrsOutputs " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A flowsheet output entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from NrsParentCares " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A flowsheet parent interaction entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If
            oRet = ExecScalar("Select top 1 DataDate + DataTime from FluidNutrition " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A fluid nutrition entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If

            oRet = ExecScalar("Select top 1 DataDate + DataTime from PhysicalExam " & WhereSQL, Nothing, False)
            If oRet IsNot Nothing Then
                Return "A physical exam entry at " & DbDate(oRet).ToStrISODateTimeFmt
            End If

            ' Notes are filtered on NoteDate alone against the value from SQLDate, not on NoteDate
            ' + NoteTime, so the note's time column plays no part in selecting the row. Only the
            ' message uses the combined value.
            oRet = ExecScalar("Select top 1 NoteDate + NoteTime from PatientNotes " & " where OrgID = " & SQLStr(Infant.OrgID) & " And PatientID = " & SQLInt(Infant.PatientID) & " And AdmitID = " & SQLInt(iAdmitID) & " And NoteDate > " & SQLDate(AsOfDateTime, True), Nothing, False)
            If oRet IsNot Nothing Then
                Return "A note With a Date/time Of " & DbDate(oRet).ToStrISODateTimeFmt
            End If

            ' User-defined flowsheet tables are found by name: every griddefinitions row whose
            ' TableName starts with "NrsUser" is checked, and its Caption supplies the label in
            ' the message.
            sSQL = "Select TableName, Caption from griddefinitions where tablename Like 'NrsUser%'"
            Dim UserTables As DataTable = Nothing
            ' UserTables starts as Nothing and the loop reads its Rows, so it depends on
            ' CreateAndFillDt filling it. When the lookup returns no rows the loop runs zero
            ' times.
            CreateAndFillDt(sSQL, UserTables, Nothing)
            For Each rowdata In UserTables.Rows
                ' The table name from griddefinitions is joined with WhereSQL, so each user table
                ' must have OrgID, PatientID, AdmitID, DataDate and DataTime columns like the
                ' fixed flowsheet tables.
                oRet = ExecScalar("Select top 1 DataDate + DataTime from " & DbStr(rowdata("TableName")) & WhereSQL, Nothing, False)
                If oRet IsNot Nothing Then
                    Return "A flowsheet " & DbStr(rowdata("Caption")) & " entry at " & DbDate(oRet).ToStrISODateTimeFmt
                End If
            Next
            ' Reached only when no query matched. sMessage is never assigned after its
            ' declaration, so this returns the empty string.
            Return sMessage
        End Function

        ''' <summary>
        ''' Adds no checks of its own: the result is exactly what the base class's
        ''' ValidateEntryForDelete returns, and ClincalDataAfter is not consulted here.
        ''' </summary>
        Public Overrides Function ValidateEntryForDelete() As Boolean
            Return MyBase.ValidateEntryForDelete()
        End Function
    End Class
End Class
End Namespace
