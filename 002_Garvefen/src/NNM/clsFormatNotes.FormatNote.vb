' Builds a patient note by printing its header, checking for a working weight, then walking the
' patient's note lines in table order to print a heading and body for each line marked for
' printing. A working weight is required unless the note type is "G"; without one the note stops
' after its header. For unsigned notes, each line's NoteLineCodeID picks a section formatter, and
' task checks follow it. Signed notes get headings plus their stored comments or plan text only,
' and then their signature comments are printed as footers. DtListPatientNoteLines, NoteSigned,
' NursingFlowsheetEnabled and myFNCalcs are shared with the rest of the partial class.
Option Explicit On

Imports Garvefen.ISC
Imports System.Data.odbc
Imports Garvefen.NNM
Imports Garvefen.Data.UnitConversion
Imports Garvefen.One.Utils
Imports C1.Win.C1Chart
Imports System.Math
Imports C1.C1PrintDocument

Namespace NNM
Partial Public Class clsFormatNotes

    'Private Variables for Module Wide Reference

    Public Sub Format_Note()

        'open the note
        Print_Note_Header()

        'initialize the working weight instance
        MyWW = New WorkingWeight(WorkingWeight.WorkWeightType.NoteGeneration, Infant, DataRetrievalEndDateTime)
        ' Note type "G" is exempt from the weight requirement. For any other type a missing weight
        ' shows a message and returns, so only the header already printed ends up on the note.
        If Not MyWW.fo.WeightFound AndAlso DbStr(drPatientNotes("NoteTypeID")) <> "G" Then
            MsgBox("Working weight not found.  Note could not be generated.", MsgBoxStyle.OkOnly, "Error Message")
            Return
        End If

        ' myFNCalcs is only reassigned when the nursing flowsheet is enabled. A missing weight can
        ' only get this far for type "G", and then it is cleared to Nothing so later formatters
        ' see no calculation object rather than a stale one.
        If NursingFlowsheetEnabled Then
            If Not MyWW.fo.WeightFound Then
                myFNCalcs = Nothing
            Else
                myFNCalcs = New FNCalcs(Infant, DataRetrievalStartDateTime, DataRetrievalEndDateTime, True, MyWW.fo.Value)
            End If
        End If

        'process each notelinecodeid
        Dim PrintNumber As Integer = 0
        ' PrintNumber counts numbered headings across the whole note, so numbering follows the row
        ' order of DtListPatientNoteLines.
        For Each drNoteLine In DtListPatientNoteLines.Rows
            ' Rows with any other PrintOnNote value are skipped entirely, including their comments
            ' and plan text.
            If DbStr(drNoteLine("PrintOnNote")) = "Yes" Or DbStr(drNoteLine("PrintOnNote")) = "S/P" Then
                'Print the heading on the note
                Dim strBoldLine As String
                ' The heading text comes from the note line's own description or from the general
                ' description column, chosen per row.
                If DbStr(drNoteLine("PrintDescriptionFrom")) = "Note Line Text" Then
                    strBoldLine = DbStr(drNoteLine("notelineDescription"))
                Else
                    strBoldLine = DbStr(drNoteLine("description"))
                End If

                Dim HeaderText As String
                ' A PrintNumber of 0 gives an unnumbered heading indented with spaces. Otherwise
                ' the counter advances only for numbered rows, so flags of 1, 0, 1 print "#1", an
                ' unnumbered heading, then "#2".
                If DbInt(drNoteLine("PrintNumber")) = 0 Then
                    HeaderText = "           " & strBoldLine
                Else
                    PrintNumber += 1
                    ' One-digit numbers are followed by six spaces, and numbers of 10 or more by
                    ' four.
                    If PrintNumber < 10 Then
                        HeaderText = "#" & PrintNumber & "      " & strBoldLine
                    Else
                        HeaderText = "#" & PrintNumber & "    " & strBoldLine
                    End If
                End If

                ' "S/P" rows print like "Yes" rows but carry the marker after the heading text.
                If DbStr(drNoteLine("PrintOnNote")) = "S/P" Then
                    HeaderText += "  (S/P)"
                End If
                Print_Line(HeaderText, 2, LineTypeEnum.OutlineTopic)

                'Print the text on the note
                If Not NoteSigned Then
                    ' Body text is generated only while the note is unsigned. Codes are matched
                    ' upper-cased, several codes share one formatter, and the Boolean or string
                    ' arguments select that formatter's variant. A code with no matching case
                    ' prints no body.
                    Select Case DbStr(drNoteLine("NoteLineCodeID")).ToUpper
                        Case "AMEND"
                            Format_Amendment_Lines()
                        Case "ABS", "CARDV1"
                            Format_ABs_Lines(False)
                        Case "ABSUMISO"
                            Format_ABs_Lines(True)
                        Case "ADMX1"
                            Format_MaternalHistory_Lines()
                        Case "ANEMIA", "HEMA1"
                            Format_Anemia_Lines()
                        Case "BILI"
                            Format_Bili_Lines()
                        Case "BILISUM1"
                            Format_BiliSum_Lines()
                        Case "BLDDRWS"
                            Format_BloodDraw_Lines("timeframe")
                        Case "BLDGASES"
                            Format_BLDGas_Lines(False)
                        Case "CLD"
                            Format_CLD_Lines()
                        Case "CONSULTTEXT"
                            Format_ConsultText_Lines()
                        Case "CONSLTS"
                            Format_ConsultsPerformed_Lines("notetimeframe")
                        Case "CONSSUM"
                            Format_ConsultsPerformed_Lines("all")
                        Case "BLOODDRAWSUM"
                            Format_BloodDraw_Lines("all")
                        Case "DEVINT"
                            Format_DevIntervention_Lines()
                        Case "DIAGSUM", "ASSMADM1"
                            Format_DiagnosisSummary_Lines()
                        Case "DIAGSUMALL"
                            Format_DiagnosisSummaryAll_Lines()
                        Case "DISMEDS"
                            Format_DischargeMedications_Lines()
                        ' DISTASKS and GENREMS deliberately print no body but still reach
                        ' CheckForTasks below.
                        Case "DISTASKS"
                        Case "EVENTFS"
                            Format_EventFlowsheets_Lines()
                        Case "FHH"
                            Format_FHH_Lines()
                        Case "FN"
                            Format_FN_Lines()
                        Case "FNTEST$"
                            Format_FNTest_Lines()
                        Case "GENERAL"
                            Format_GeneralComments_Lines()
                        Case "GENREMS"
                        Case "GER"
                            Format_GastroesophagealReflux_Lines()
                        Case "HEAR"
                            Format_HearingTest_Lines(False)
                        Case "HEAD ULTRASND", "NEU1"
                            Format_Ultrasound_Lines(False)
                        Case "HEALTHMAINT"
                            Format_HealthMaintenance_Lines()
                        Case "HYGLY"
                            Format_HypoGlycemia_Lines()
                        Case "HYPERGLY"
                            Format_HyperGlycemia_Lines()
                        Case "HYPERNA", "HYPONA"
                            Format_HyperNitremia_Lines()
                        Case "IMMNX1"
                            Format_Immunization_Lines()
                        Case "LINESUM"
                            Format_Lines_Lines(True)
                        Case "LINESUMALL"
                            Format_Lines_Lines(False)
                        Case "MEDALL"
                            Format_Medication_Allergies_Lines()
                        Case "MEDSUM"
                            Format_MedicationSummary_Lines()
                        Case "MET BONE"
                            Format_MetaBone_Lines()
                        ' MISCLABS1 prints three lab sections one after another under the same
                        ' heading.
                        Case "MISCLABS1"
                            Format_BLDGas_Lines(True)
                            Format_NeoProfileLab_Lines(True)
                            Format_CBCLab_Lines(True)
                        Case "NEWBLRD"
                            Format_NewBallardScoring_Lines()
                        Case "NTRAS"
                            Format_NutritionAssessment_Lines()
                        Case "NUTRDAILY"
                            Format_NutritionDailySheet_Lines()
                        Case "NUTRITION"
                            Format_Nutrition_Lines()
                        Case "NUTRLABS"
                            Format_NutritionLabs_Lines()
                        Case "O2THPY"
                            Format_O2Therapy_Lines()
                        Case "OTHRDIS"
                            Format_OtherDischargeInfo_Lines()
                        Case "PAIN"
                            Format_Pain_Lines()
                        Case "PHYSEXAM"
                            Format_PHYSEXAM_Lines()
                        Case "PROCDESC"
                            Format_ProcedureComments_Lines()
                        Case "PROCSINPROG"
                            Format_ProcedureInProgress_Lines()
                        Case "PROCSPERF", "PROCSCOMP"
                            Format_ProceduresPerformed_Lines()
                        Case "PROCSSTART"
                            Format_ProceduresStarted_Lines()
                        Case "PROCSSUMM"
                            Format_ProcedureSummary_Lines()
                        Case "REFF1"
                            Format_Referral_Lines()
                        Case "REFDETLS"
                            Format_Referral_Details_Lines()
                        Case "RESP"
                            Format_RESP_Lines()
                        Case "ROP", "EYEEXAM"
                            Format_ROP_Lines(False)
                        Case "RTDETAIL"
                            Format_RTDetail_Lines()
                        Case "SEPSIS"
                            Format_Sepsis_Lines()
                        Case "SHIFTSUM"
                            Format_ShiftSummary_Lines()
                        Case "SKININT"
                            Format_SkinIntegrity_Lines()
                        Case "SOCIAL"
                            Format_Social_Lines()
                        Case "SPECLABS"
                            Format_SpecialLabs_Lines("timeframe")
                        Case "SPECLABSSUM"
                            Format_SpecialLabs_Lines("summary")
                        Case "STATE1"
                            Format_State_Screens(False)
                        Case "THERMOREG"
                            Format_Thermoreg_Lines()
                        Case "TOXSCREEN"
                            Format_Toxicology_Lines()
                        Case "TRANS1"
                            Format_Transfusion_Lines()
                    End Select
                    ' Runs for every printed row of an unsigned note, whether or not a formatter
                    ' matched. It receives the code in its original casing.
                    CheckForTasks(DbStr(drNoteLine("NoteLineCodeID")))
                End If

                ' This comparison is case-sensitive, unlike the Select above. It also runs for
                ' signed notes, so their stored line comments or plan text still appear under each
                ' heading.
                If DbStr(drNoteLine("NoteLineCodeID")) <> "PLAN" Then
                    Print_NoteLineComments(DbInt(drNoteLine("PatientNoteID")), DbInt(drNoteLine("PatientNoteLineID")), DbStr(drNoteLine("NoteLineCodeID")))
                Else
                    Format_Plan_Lines(DbInt(drNoteLine("PatientNoteLineID")))
                End If
            End If

        Next

        ' Signature lines are stored as comments under the fixed PatientNoteLineID 999999999
        ' rather than under a real note line.
        If NoteSigned Then
            'bring the signature line because it should not print on the export file
            Dim strSQL As String
            ' Comments are read in CommentNumber order, so multi-line signatures keep their
            ' sequence.
            strSQL = "Select PatientNoteComment from PatientNoteLineComments" _
                & " Where OrgID = " & SQLStr(CurrentUser.OrgID) _
                & " AND PatientNoteID = " & PatientNoteID _
                & " AND PatientNoteLineID = 999999999" _
                & " order by [CommentNumber]"

            Dim DtPatientNoteComments As DataTable = Nothing
            ' The table starts as Nothing, and the loop below relies on this call filling it.
            CreateAndFillDt(strSQL, DtPatientNoteComments, Nothing)
            For Each dr As DataRow In DtPatientNoteComments.Rows
                Dim Comment As String
                Comment = DbStr(dr("PatientNoteComment"))
                ' Each stored comment becomes one footer line, and with no rows no signature is
                ' printed.
                Print_Line(Comment, 2, LineTypeEnum.Footer)
            Next
        End If

    End Sub

End Class
End Namespace
