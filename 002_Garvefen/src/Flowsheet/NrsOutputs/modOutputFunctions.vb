' Fills the flowsheet form's output fields (urine total, urine rate per kg per hour, both chest
' tube collectors, other drainage tubes) from figures computed over the flowsheet's time window.
' An empty output set gives zeros and a message. A missing working weight gives zeros and shows
' the no-weight label. Otherwise the weight found at the flowsheet end time goes to FNCalcs, and
' each result is written with five decimal places. The tube total either copies the whole-window
' figure or is recomputed for the span picked in the two tube time pickers.
Imports Garvefen.Flowsheet.Utilities
Imports Garvefen.NNM

Namespace Flowsheet.NrsOutputs
    Friend Module modOutputFunctions
        Public Sub UpdateOutputTotals(fs As frmFlowsheet, outputModelset As mstFlowsheet)

            ' Hidden up front so the label shows only when the no-weight branch below turns it
            ' back on.
            fs.lblOutputNoWorkingWeight.Visible = False
            ' With no entries the working weight is never looked up, and the label explains the
            ' zeros.
            If outputModelset.Count = 0 Then
                With fs
                    .txtUrine24.Text = "0"
                    .txtUrinePerHour.Text = "0"
                    .lblUrineAsOf.Text = "No output entries for time period"

                    .txtChestTubeL.Text = "0"
                    .txtChestTubeR.Text = "0"
                    .txtOtherTubes.Text = "0"
                    .txtTubesCalcTotal.Text = "0"
                End With
                Exit Sub
            End If


            ' The weight is taken as of the flowsheet's end date and time.
            Dim workingWeight As New WorkingWeight(WorkingWeight.WorkWeightType.Flowsheet, fs.Infant, fs.FlowsheetEndDateTime)

            ' The per-kg-per-hour rate needs a weight, so every field is zeroed and the as-of
            ' label is blanked instead.
            If Not workingWeight.fo.WeightFound Then
                With fs
                    .txtUrine24.Text = "0"
                    .txtUrinePerHour.Text = "0"
                    .lblUrineAsOf.Text = ""

                    .txtChestTubeL.Text = "0"
                    .txtChestTubeR.Text = "0"
                    .txtOtherTubes.Text = "0"
                    .txtTubesCalcTotal.Text = "0"
                    .lblOutputNoWorkingWeight.Visible = True

                End With
                Exit Sub
            End If
            Dim ffo As New FNCalcs(fs.Infant, fs.FlowsheetStartDateTime, fs.FlowsheetEndDateTime, True, workingWeight.fo.Value)
            With fs
                .txtUrine24.Text = ffo.UrineOutputCC.ToStrISODecimalPlaces(5)
                .txtUrinePerHour.Text = ffo.UrineOutputCCPerKgPerHrAtTimeOfLastEntry.OutputAmount.ToStrISODecimalPlaces(5)
                .lblUrineAsOf.Text = " As of " & ffo.UrineOutputCCPerKgPerHrAtTimeOfLastEntry.OutputAsOfDateTime.ToStrISODateTimeFmt

                .txtChestTubeL.Text = ffo.CTCollector1OutputCC.ToStrISODecimalPlaces(5)
                .txtChestTubeR.Text = ffo.CTCollector2OutputCC.ToStrISODecimalPlaces(5)
                .txtOtherTubes.Text = ffo.OtherDrainageTubesCC.ToStrISODecimalPlaces(5)
                ' When both pickers still hold the flowsheet's own start and end times, the tube
                ' total equals the whole-window other-tubes figure, so that text is copied rather
                ' than recalculated.
                If (CDate(.dtStartTubes.Text) = fs.FlowsheetStartTime) AndAlso (CDate(.dtEndTubes.Text) = fs.FlowsheetEndTime) Then
                    .txtTubesCalcTotal.Text = .txtOtherTubes.Text
                Else


                    Dim sdt As Date
                    ' The pickers carry only a time of day. A time at or after the flowsheet start
                    ' time lands on the start date, and an earlier one lands on the next day. For
                    ' example, with a 07:00 start on day D, 09:00 becomes D 09:00 and 03:00
                    ' becomes D+1 03:00.
                    If CDate(.dtStartTubes.Value).TimeOfDay >= fs.FlowsheetStartTime.TimeOfDay Then
                        sdt = fs.FlowsheetStartDateTime.Date.Add(CDate(.dtStartTubes.Value).TimeOfDay)
                    Else
                        sdt = fs.FlowsheetStartDateTime.Date.AddDays(1).Add(CDate(.dtStartTubes.Value).TimeOfDay)
                    End If
                    Dim edt As Date
                    ' The end pick is compared with the start time, not the end time, so both
                    ' picks fall within the same 24 hours beginning at the flowsheet start.
                    If CDate(.dtEndTubes.Value).TimeOfDay >= fs.FlowsheetStartTime.TimeOfDay Then
                        edt = fs.FlowsheetStartDateTime.Date.Add(CDate(.dtEndTubes.Value).TimeOfDay)
                    Else
                        edt = fs.FlowsheetStartDateTime.Date.AddDays(1).Add(CDate(.dtEndTubes.Value).TimeOfDay)
                    End If
                    .txtTubesCalcTotal.Text = ffo.OtherDrainageTubesCCForTimeframe(sdt, edt).ToStrISODecimalPlaces(5)

                End If

            End With
        End Sub

    End Module
End Namespace
