' Decides whether an infant admission already has clinical data recorded against it and, if so,
' produces a short readable description of one such record. The single function builds a filter on
' the infant's OrgID and PatientID plus this record's AdmitID, optionally limited to rows timed
' before a cutoff. It then probes a fixed sequence of tables one query at a time. The first probe
' that returns a value sets the description and jumps to the shared exit. After the fixed tables
' it also probes each user-defined flowsheet table listed in griddefinitions, and returns an empty
' string if nothing matched.
Imports System.Data.SqlClient
Imports Garvefen.NNM
Imports Garvefen.ICLADO
Imports Garvefen.ICLNNM
Imports C1.Win.C1TrueDBGrid
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data
Imports CrystalDecisions.Shared
Imports Garvefen
Imports System.Drawing.Design


Namespace NNM
Partial Public Class AdmissionData
	Implements IAdmit

    Partial Public Class mdlInfantAdmit
        Inherits mdlPTDataBase

        ''' <summary>
        ''' Returns "" when nothing is found, otherwise text such as "A Blood Draw entry at "
        ''' followed by the formatted time. An AsOfDateTime with Year 1, which is what an unset Date
        ''' (Nothing) has, means no cutoff, so every record for the admission counts. Any other
        ''' value limits every probe that runs to records strictly earlier than it, so a record
        ''' timed exactly at the cutoff is not reported. A non-empty result therefore means clinical
        ''' data exists, and the text names only the first table, in probe order, that matched.
        ''' </summary>
        Private Function ClincalData(ByVal AsOfDateTime As Date) As String
            Dim aRtrn As String = ""
            ' The admission key comes from this record's AdmitID field and is combined with the
            ' infant's OrgID and PatientID in every clinical-data probe below.
            Dim nAdmitID As Integer = GenericADO.DbInt(Me("AdmitID"))
            Dim sSQL As String = ""
            Dim oResult As Object
            ' sWhere is built once and reused by every table whose timestamp is stored as DataDate
            ' plus DataTime. Tables that keep their time in differently named columns build their
            ' own clause instead, because the cutoff condition here names DataDate and DataTime.
            Dim sWhere As String = ""
            ' Year 1 is the sentinel for no cutoff, so only the three key columns are filtered.
            If AsOfDateTime.Year = 1 Then
                sWhere = " where OrgID = " & SQLStr(InfantAsNNMInfant.OrgID) & " and " &
                        "PatientID = " & SQLInt(InfantAsNNMInfant.PatientID) & " and " &
                        "AdmitID = " & SQLInt(nAdmitID)
            Else
                ' With a cutoff, DataDate + DataTime combines the separate date and time columns
                ' into one moment for the strict before-cutoff comparison.
                sWhere = " where OrgID = " & SQLStr(InfantAsNNMInfant.OrgID) & " and " &
                    "PatientID = " & SQLInt(InfantAsNNMInfant.PatientID) & " and " &
                    "AdmitID = " & SQLInt(nAdmitID) & " and " &
                    "DataDate + DataTime < " & SQLDateTime(AsOfDateTime, True)
            End If

            ' The admit moment is taken from the original AdmitDate and AdmitTime values rather
            ' than the current field values, and it is used only to exclude Vitals rows below.
            Dim dAdmitTime As Date = GenericADO.DbDateTimeCombine(Me.OriginalFieldValue("AdmitDate"), Me.OriginalFieldValue("AdmitTime"))

            ' Vitals is probed first and with its own clause, because rows stamped exactly at the
            ' infant's birth date/time or at the admit date/time are excluded and are not counted
            ' as Vitals data. Example: with no cutoff, if the only Vitals row sits at the admit
            ' time, this query returns nothing and the search moves on to BloodDraw.
            If AsOfDateTime.Year = 1 Then
                sSQL = "Select top 1 DataDate + DataTime from Vitals " &
                 " where OrgID = " & SQLStr(InfantAsNNMInfant.OrgID) & " and " &
                        "PatientID = " & SQLInt(InfantAsNNMInfant.PatientID) & " and " &
                        "AdmitID = " & SQLInt(nAdmitID) & " and " &
                        "DataDate + DataTime <> " & SQLDateTime(InfantAsNNMInfant.BirthDateTime, True) & " and " &
                        "DataDate + DataTime <> " & SQLDateTime(dAdmitTime, True)
            Else
                ' With a cutoff, the same birth and admit exclusions apply on top of the
                ' before-cutoff condition.
                sSQL = "Select top 1 DataDate + DataTime from Vitals " &
                        " where OrgID = " & SQLStr(InfantAsNNMInfant.OrgID) & " and " &
                        "PatientID = " & SQLInt(InfantAsNNMInfant.PatientID) & " and " &
                        "AdmitID = " & SQLInt(nAdmitID) & " and " &
                        "DataDate + DataTime < " & SQLDateTime(AsOfDateTime, True) & " and " &
                        "DataDate + DataTime <> " & SQLDateTime(InfantAsNNMInfant.BirthDateTime, True) & " and " &
                        "DataDate + DataTime <> " & SQLDateTime(dAdmitTime, True)
            End If

            ' A result of Nothing from ExecScalar is treated as no matching row, and any other
            ' result is converted with DbDate and formatted into the message. Neither this probe
            ' nor the later ones use an ORDER BY, so the reported time comes from whichever
            ' matching row the database returns, not necessarily the earliest.
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A weight entry at " & DbDate(oResult).ToStrISODateTimeFmt
                ' GoTo finished skips every remaining probe, so the order of the blocks decides
                ' which message wins. If both BloodDraw and Images have rows, only the Blood Draw
                ' entry is reported.
                GoTo finished
            End If

            ' From here on, each table keyed by DataDate and DataTime reuses sWhere, so any cutoff
            ' applies to it in the same way.
            sSQL = "Select top 1 DataDate + DataTime from BloodDraw " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A Blood Draw entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from FluidTargets " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A Fluid Target entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from Images " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "An Image entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            ' Discharge referrals are checked only when there is no cutoff, and with a cutoff this
            ' table is skipped entirely. The scalar here is the SupportServiceID, which goes into
            ' the message as text rather than as a time.
            If AsOfDateTime.Year = 1 Then
                sSQL = "Select top 1 SupportServiceID from InfantReferrals " & _
                " where OrgID = " & SQLStr(InfantAsNNMInfant.OrgID) & " and " & _
                                "PatientID = " & SQLInt(InfantAsNNMInfant.PatientID) & " and " & _
                                "AdmitID = " & SQLInt(nAdmitID)
                oResult = ExecScalar(sSQL, Nothing, False)
                If Not oResult Is Nothing Then
                    aRtrn = "A " & DbStr(oResult) & " Discharge Referral "
                    GoTo finished
                End If
            End If

            ' InformationEvents and the tables after it, up to GeneralComments, all share sWhere
            ' and differ only in table name and message wording.
            sSQL = "Select top 1 DataDate + DataTime from InformationEvents " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "An Information Event entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from SpecialExam " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A Special Exam entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from ConsultComments " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A Consult entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from HearingTest " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A Hearing Test entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from Urinalysis " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A Urinalysis entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from DrugScreen " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A Toxicology entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from MedLevel " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A Medication Level entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from BloodCulture " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A Blood Culture entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from UrineCulture " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A Urine Culture entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from TrachealAspirateCulture " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A Tracheal Aspirate Culture entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from CBC " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A CBC entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from Bili " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A Bili entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from CTScans " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A CT Scan entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from NeoProfile " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A Neoprofile entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from ABs " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "An Apnea/Braycardia entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from EyeExam " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "An Eye Exam entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from LFTs " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "An LFT entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from SpinalFluidCulture " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A Spinal Fluid Culture entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from Immunizations2 " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "An Immunization entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from GeneralComments " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A General Comments entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If

            ' InfantBloodScreens keeps its time in SpecimanDate and SpecimanTime, so it needs its
            ' own clause, and the cutoff compares the sum of those two columns instead.
            If AsOfDateTime.Year = 1 Then
                sSQL = "Select top 1 SpecimanDate + SpecimanTime from InfantBloodScreens " & _
                " where OrgID = " & SQLStr(InfantAsNNMInfant.OrgID) & " and " & _
                                "PatientID = " & SQLInt(InfantAsNNMInfant.PatientID) & " and " & _
                                "AdmitID = " & SQLInt(nAdmitID)
            Else
                sSQL = "Select top 1 SpecimanDate + SpecimanTime from InfantBloodScreens " & _
                " where OrgID = " & SQLStr(InfantAsNNMInfant.OrgID) & " and " & _
                                "PatientID = " & SQLInt(InfantAsNNMInfant.PatientID) & " and " & _
                                "AdmitID = " & SQLInt(nAdmitID) & " and " & _
                                "SpecimanDate + SpecimanTime < " & SQLDateTime(AsOfDateTime, True)
            End If
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A State Blood Screen entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from HeadUltrasound " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A Head Ultrasound entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from Transfusions " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A Transfusion entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            ' Medication orders are timed by OrderedDate plus OrderedTime, so the clause is
            ' rebuilt with those columns for both the returned value and the cutoff.
            If AsOfDateTime.Year = 1 Then
                sSQL = "Select top 1 OrderedDate + OrderedTime from InfantMedications " & _
                " where OrgID = " & SQLStr(InfantAsNNMInfant.OrgID) & " and " & _
                                "PatientID = " & SQLInt(InfantAsNNMInfant.PatientID) & " and " & _
                                "AdmitID = " & SQLInt(nAdmitID)
            Else
                sSQL = "Select top 1 OrderedDate + OrderedTime from InfantMedications " & _
                " where OrgID = " & SQLStr(InfantAsNNMInfant.OrgID) & " and " & _
                                "PatientID = " & SQLInt(InfantAsNNMInfant.PatientID) & " and " & _
                                "AdmitID = " & SQLInt(nAdmitID) & " and " & _
                                "OrderedDate + OrderedTime < " & SQLDateTime(AsOfDateTime, True)
            End If
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A Medication Order at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If

            sSQL = "Select top 1 DataDate + DataTime from Transfusions " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A Transfusion entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If

            ' Procedures use DateStarted plus TimeStarted for both the returned value and the
            ' cutoff comparison.
            If AsOfDateTime.Year = 1 Then
                sSQL = "Select top 1 DateStarted + TimeStarted from InfantProcedures " & _
                " where OrgID = " & SQLStr(InfantAsNNMInfant.OrgID) & " and " & _
                                "PatientID = " & SQLInt(InfantAsNNMInfant.PatientID) & " and " & _
                                "AdmitID = " & SQLInt(nAdmitID)
            Else
                sSQL = "Select top 1 DateStarted + TimeStarted from InfantProcedures " & _
                " where OrgID = " & SQLStr(InfantAsNNMInfant.OrgID) & " and " & _
                                "PatientID = " & SQLInt(InfantAsNNMInfant.PatientID) & " and " & _
                                "AdmitID = " & SQLInt(nAdmitID) & " and " & _
                                "DateStarted + TimeStarted < " & SQLDateTime(AsOfDateTime, True)
            End If
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A Procedure at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            ' Diagnoses are checked only without a cutoff, when sWhere carries no date condition.
            ' DateIdentified plus TimeIdentified is only the value reported and is never filtered
            ' on.
            If AsOfDateTime.Year = 1 Then
                sSQL = "Select top 1 DateIdentified + TimeIdentified from Infantproblems " & sWhere
                oResult = ExecScalar(sSQL, Nothing, False)
                If Not oResult Is Nothing Then
                    aRtrn = "A diagnosis at " & DbDate(oResult).ToStrISODateTimeFmt
                    GoTo finished
                End If
            End If
            ' Tasks reuses sWhere and is checked whether or not there is a cutoff, unlike the
            ' diagnosis probe just before it.
            sSQL = "Select top 1 DataDate + DataTime from Tasks " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A General Task entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            ' InfantLines, like procedures, is timed by DateStarted plus TimeStarted and so builds
            ' its own clause.
            If AsOfDateTime.Year = 1 Then
                sSQL = "Select top 1 DateStarted + TimeStarted from InfantLines " & _
                " where OrgID = " & SQLStr(InfantAsNNMInfant.OrgID) & " and " & _
                                "PatientID = " & SQLInt(InfantAsNNMInfant.PatientID) & " and " & _
                                "AdmitID = " & SQLInt(nAdmitID)
            Else
                sSQL = "Select top 1 DateStarted + TimeStarted from InfantLines " & _
                " where OrgID = " & SQLStr(InfantAsNNMInfant.OrgID) & " and " & _
                                "PatientID = " & SQLInt(InfantAsNNMInfant.PatientID) & " and " & _
                                "AdmitID = " & SQLInt(nAdmitID) & " and " & _
                                "DateStarted + TimeStarted < " & SQLDateTime(AsOfDateTime, True)
            End If
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A Lines entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            ' The Nrs tables that follow reuse sWhere and are probed in this fixed order, and each
            ' message names the flowsheet section the table belongs to.
            sSQL = "Select top 1 DataDate + DataTime from NrsVitals1 " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A flowsheet Vitals 1 entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from NrsVitals " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A flowsheet Vitals 2 entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from NrsAbs " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A flowsheet apneas and bradycardias entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from NrsAssessments " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A flowsheet assess 2 entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from NrsAssessCVResps " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A flowsheet assess 1 entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from NrsBloodGases " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A flowsheet blood gas entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from NrsEnvironments " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A flowsheet environments entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from NrsIntakes " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A flowsheet intakes entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            ' NrsIVs is timed by StartDate plus StartTime, so it gets its own clause rather than
            ' sWhere.
            If AsOfDateTime.Year = 1 Then
                sSQL = "Select top 1 StartDate + StartTime from NrsIVs " & _
                " where OrgID = " & SQLStr(InfantAsNNMInfant.OrgID) & " and " & _
                                "PatientID = " & SQLInt(InfantAsNNMInfant.PatientID) & " and " & _
                                "AdmitID = " & SQLInt(nAdmitID)
            Else
                sSQL = "Select top 1 StartDate + StartTime from NrsIVs " & _
                " where OrgID = " & SQLStr(InfantAsNNMInfant.OrgID) & " and " & _
                                "PatientID = " & SQLInt(InfantAsNNMInfant.PatientID) & " and " & _
                                "AdmitID = " & SQLInt(nAdmitID) & " and " & _
                                "StartDate + StartTime < " & SQLDateTime(AsOfDateTime, True)
            End If
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A flowsheet IV entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from NrsMonitors " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A flowsheet monitors entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from NrsNursingCares " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A flowsheet nursing care entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from NrsOutputs " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A flowsheet output entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from NrsParentCares " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A flowsheet parent interaction entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            ' FluidNutrition and PhysicalExam are probed after the fixed flowsheet tables but
            ' before patient notes, and they share sWhere.
            sSQL = "Select top 1 DataDate + DataTime from FluidNutrition " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A fluid nutrition entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            sSQL = "Select top 1 DataDate + DataTime from PhysicalExam " & sWhere
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A physical exam entry at " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If

            ' Patient notes use NoteDate plus NoteTime, and with a cutoff, notes at or after
            ' AsOfDateTime are ignored.
            If AsOfDateTime.Year = 1 Then
                sSQL = "Select top 1 NoteDate + NoteTime from PatientNotes " & _
                " where OrgID = " & SQLStr(InfantAsNNMInfant.OrgID) & " and " & _
                                "PatientID = " & SQLInt(InfantAsNNMInfant.PatientID) & " and " & _
                                "AdmitID = " & SQLInt(nAdmitID)
            Else
                sSQL = "Select top 1 NoteDate + NoteTime from PatientNotes " & _
                " where OrgID = " & SQLStr(InfantAsNNMInfant.OrgID) & " and " & _
                                "PatientID = " & SQLInt(InfantAsNNMInfant.PatientID) & " and " & _
                                "AdmitID = " & SQLInt(nAdmitID) & " and " & _
                                "NoteDate + NoteTime < " & SQLDateTime(AsOfDateTime, True)
            End If
            oResult = ExecScalar(sSQL, Nothing, False)
            If Not oResult Is Nothing Then
                aRtrn = "A note with a date/time of " & DbDate(oResult).ToStrISODateTimeFmt
                GoTo finished
            End If
            ' This last stage is data-driven: griddefinitions lists user-defined flowsheet tables
            ' whose TableName starts with NrsUser, and each listed table is probed with sWhere.
            ' Each such table must therefore have OrgID, PatientID, AdmitID, DataDate and DataTime
            ' columns, or its query fails. When griddefinitions has no matching rows, the loop
            ' does nothing and the function returns an empty string.
            Dim dt As DataTable = Nothing, dr As DataRow
            sSQL = "select TableName, Caption from griddefinitions where tablename Like 'NrsUser%'"
            ICLADO.CreateAndFillDt(sSQL, dt, Nothing)
            For Each dr In dt.Rows
                ' The table name read from griddefinitions is concatenated directly into the FROM
                ' clause, while the Caption of the same row supplies the wording of the message.
                sSQL = "Select top 1 DataDate + DataTime from " & GenericADO.DbStr(dr("TableName")) & sWhere
                oResult = ExecScalar(sSQL, Nothing, False)
                If Not oResult Is Nothing Then
                    aRtrn = "A flowsheet " & GenericADO.DbStr(dr("Caption")) & " entry at " & DbDate(oResult).ToStrISODateTimeFmt
                    GoTo finished
                End If
            Next

' Single exit point for every early GoTo, and aRtrn still holds "" if no probe matched.
finished:
            Return aRtrn
        End Function

    End Class

End Class
End Namespace
