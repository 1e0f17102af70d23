' Fills a Crystal report's formula fields from one infant's record and from settings, then opens a
' print preview. RunReport loads the report file and sets the common fields. It adds
' infant-specific summaries and measurements only where the report defines the matching formula
' field. It then sets the nursing-flowsheet flag, the title and the auditing parameters, and
' finally shows the preview. The wait cursor is on while this runs, and the Finally block clears
' it on every exit.
Imports System.Windows.Forms

Namespace NNM
Module UserReports

    Public Sub RunReport( _
            ByVal reportFileName As String, _
            ByVal reportDescription As String, _
            ByVal Infant As NNMInfant)

        ' In Visual Basic a Nothing string also compares equal to "", so both cases stop here
        ' before the wait cursor is set.
        If reportFileName = "" Then
            MsgBox("No report has been selected.", vbOKOnly, "Warning Message")
            Exit Sub
        End If

        Try
            Application.UseWaitCursor = True

            Dim report As New CrystalReport

            If Not report.Load(reportFileName) Then
                ' The cursor was set True just above, so this turns it off before the error box;
                ' Exit Sub still runs the Finally block.
                Application.UseWaitCursor = Not Application.UseWaitCursor
                MsgBox(report.ErrorMsg, vbOKOnly, "Error Message")
                Exit Sub
            End If

            report.SetCommonFormulaFields(Infant)


            ' With no infant, only the common fields, the flowsheet flag and the title are set, so
            ' the report still runs without patient-specific values.
            If Infant IsNot Nothing Then

                ' Each HasFormulaField check skips computing a summary that the loaded report has
                ' no field for.
                If report.HasFormulaField("O2TherapySummary") Then
                    Dim d As String = modFNMisc.O2TherapySummary(Infant, True, False)
                    report.SetOptionalFormulaField("O2TherapySummary", CrystalReport.CRFormulaStr(d))
                End If

                If report.HasFormulaField("FluidNutritionSummary") Then
                    Dim d As String = FNCalcs.FluidNutritionSummary(Infant)
                    report.SetOptionalFormulaField("FluidNutritionSummary", CrystalReport.CRFormulaStr(d))
                End If

                report.SetOptionalFormulaField("DischargeTitle", CrystalReport.CRFormulaStr(NNMConfig.NNMConfigItem("DischargePlanningTitle").ToUpper()))

                If Infant.ActiveAdmission IsNot Nothing Then
                    If report.HasFormulaField("AdmitTemp") Then
                        Dim admitDt As Date = Infant.ActiveAdmission.AdmitDateTime.Value
                        ' Looks for the earliest temperature in the hour after admission, so an
                        ' 08:30 admission searches 08:30 to 09:30; a found 36.72 prints as "36.7",
                        ' and no reading gives a single space.
                        Dim v As Object = modFNMisc.TimeframeValue(Infant, "temp", admitDt, admitDt.AddHours(1), "earliest")
                        If v IsNot Nothing Then
                            report.SetOptionalFormulaField("AdmitTemp", CrystalReport.CRFormulaStr(GenericADO.DbDec(v).ToString("###.0")))
                        Else
                            report.SetOptionalFormulaField("AdmitTemp", CrystalReport.CRFormulaStr(" "))
                        End If
                    End If

                    If Infant.ActiveAdmission.DischargeDateTime.HasValue Then

                        Dim dcDt As Date = Infant.ActiveAdmission.DischargeDateTime.Value

                        If report.HasFormulaField("DischargeWeight") Then
                            ' Takes the latest weight within the 24 hours ending at discharge;
                            ' "##,###" drops decimals and groups thousands, so 2450 prints
                            ' "2,450". With no reading the field is left unset.
                            Dim v As Object = modFNMisc.TimeframeValue(Infant, "weight", dcDt.AddDays(-1), dcDt, "latest")
                            If v IsNot Nothing Then
                                report.SetOptionalFormulaField("DischargeWeight", CrystalReport.CRFormulaStr(GenericADO.DbDec(v).ToString("##,###")))
                            End If
                        End If

                        If report.HasFormulaField("DischargeLength") Then
                            Dim v As Object = modFNMisc.TimeframeValue(Infant, "length", dcDt.AddDays(-1), dcDt, "latest")
                            If v IsNot Nothing Then
                                report.SetOptionalFormulaField("DischargeLength", CrystalReport.CRFormulaStr(GenericADO.DbDec(v).ToString("##,###")))
                            End If
                        End If

                        If report.HasFormulaField("DischargeHeadCirc") Then
                            Dim v As Object = modFNMisc.TimeframeValue(Infant, "headcirc", dcDt.AddDays(-1), dcDt, "latest")
                            If v IsNot Nothing Then
                                report.SetOptionalFormulaField("DischargeHeadCirc", CrystalReport.CRFormulaStr(GenericADO.DbDec(v).ToString("##,###")))
                            End If
                        End If

                    End If

                End If

                If report.HasFormulaField("RaceList") Then
                    report.SetOptionalFormulaField("RaceList", CrystalReport.CRFormulaStr(Infant.RaceNameList))
                End If

            End If

            ' CBool throws if the setting is not a string convertible to Boolean, and the Catch
            ' below reports that error.
            If CBool(NNMConfig.NNMConfigItem("NursingFlowsheetEnabled")) Then
                report.SetOptionalFormulaField("NursingFlowsheetEnabled", "True")
            Else
                report.SetOptionalFormulaField("NursingFlowsheetEnabled", "False")
            End If


            ' The same title is used for the preview heading and for the audit record.
            Dim reportTitle As String = "User Defined Report - " & reportDescription
            report.SetTitle(reportTitle)
            report.SetAuditingParams(CrystalReportAuditTypeEnum.MultipleInfants, Nothing, reportTitle)
            Application.UseWaitCursor = False
            report.ShowPrintPreview(Infant, True, True)

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        Finally
            Application.UseWaitCursor = False
        End Try

    End Sub

End Module
End Namespace
