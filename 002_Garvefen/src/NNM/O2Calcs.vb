Namespace NNM
Public Class O2Calcs
    Inherits Object

    ''' <summary>
    ''' function used to find the maximum O2 percent for more then maxTimeMinutesLimit minutes
    ''' NOTE : if the detail records are already sorted, no need to pass a dataview
    ''' </summary>
    ''' <param name="dtInfantO2TherapyRunDetails">
    ''' datatable containing all the details records for this run (SORTED, NOT CHECKED) (as a datatable)
    ''' </param>
    ''' <param name="MaxTimeMinutesLimit">
    ''' minimum time limit for an O2 percent to be considered
    ''' </param>
    Friend Shared Function MaxO2PercentForGTxMinutes(ByVal dtInfantO2TherapyRunDetails As DataTable _
                                                   , ByVal MaxTimeMinutesLimit As Double _
                                                   ) As O2MaxParams

        ' Finds the highest O2 percent held unchanged for longer than MaxTimeMinutesLimit minutes.
        ' With no rows, NoO2Records is True and RunFoundOverMaxTimeLimit stays False.
        Dim sngMaxO2PercentOverXMinutes As New O2MaxParams

        'if no 02 data, return 0
        If dtInfantO2TherapyRunDetails.Rows.Count = 0 Then
            sngMaxO2PercentOverXMinutes.MaxO2OverXMinutes = 0.0
            sngMaxO2PercentOverXMinutes.StartDateTimeOnMaxO2 = Date.MinValue
            sngMaxO2PercentOverXMinutes.EndDateTimeOnMaxO2 = Date.MinValue
            sngMaxO2PercentOverXMinutes.NoO2Records = True
            Return sngMaxO2PercentOverXMinutes
        End If

        ' Sorting the view rather than the table puts rows in time order without reordering the
        ' caller's table.
        Dim dvInfantO2TherapyRunDetails As DataView = New DataView(dtInfantO2TherapyRunDetails) 'all code after here uses dvInfantO2TherapyRunDetails
        dvInfantO2TherapyRunDetails.Sort = "DataDate, DataTime"


        'if can still find the run?
        Dim bRunFound As Boolean = False
        Dim sngCurMaxO2OverXMinutes As Double = 0.0 'start at 0
        Dim dtStartDt As Date = New Date(1900, 1, 1)
        Dim dtEndDt As Date = New Date(1900, 1, 1)

        Dim sngCurO2Percent As Double
        Dim dtCurDateTime As Date
        Dim dtNextDateTime As Date = New Date(1900, 1, 1)
        ' The first row starts the first segment. The loop then sees it again as an unchanged row.
        sngCurO2Percent = GenericADO.DbDbl(dvInfantO2TherapyRunDetails.Item(0)("O2Percent"))
        dtCurDateTime = GenericADO.DbDateTimeCombine(dvInfantO2TherapyRunDetails.Item(0)("DataDate"), dvInfantO2TherapyRunDetails.Item(0)("DataTime"))
        'look at time since last 02 reading in difference for calc of most. if O2 change and no data rec, dont use this as the end of prior denomenator (rev 6.0.2)
        Dim i As Integer = -1
        ' i follows drvO2's position in the sorted view, so Item(i) is the current row and Item(i
        ' + 1) the next one.
        For Each drvO2 As System.Data.DataRowView In dvInfantO2TherapyRunDetails
            i = i + 1

            If GenericADO.DbDbl(drvO2("O2Percent")) = sngCurO2Percent Then
                'no change, so loop

            Else 'can use this record (even if end of run)
                ' A Discontinued or DCO2 row followed exactly one minute later by a row at the
                ' current percent is skipped. The brief stop then neither closes the current
                ' segment nor starts a new one.
                If (LCase(GenericADO.DbStr(drvO2("deliverymode"))) = "discontinued") OrElse (LCase(GenericADO.DbStr(dvInfantO2TherapyRunDetails.Item(i)("deliverymode"))) = "dco2") Then
                    If i < dvInfantO2TherapyRunDetails.Count - 1 Then
                        'reset baseline data if needed
                        Dim dtThisDateTime As Date = GenericADO.DbDateTimeCombine(dvInfantO2TherapyRunDetails.Item(i)("DataDate"), dvInfantO2TherapyRunDetails.Item(i)("DataTime"))
                        Dim dtFollowingDateTime As Date = GenericADO.DbDateTimeCombine(dvInfantO2TherapyRunDetails.Item(i + 1)("DataDate"), dvInfantO2TherapyRunDetails.Item(i + 1)("DataTime"))
                        If DateDiff(DateInterval.Minute, dtThisDateTime, dtFollowingDateTime) = 1 Then
                            If GenericADO.DbDbl(dvInfantO2TherapyRunDetails.Item(i + 1)("O2Percent")) = sngCurO2Percent Then
                                Continue For
                            End If
                        End If
                    End If
                End If

                'on change of percent, see if end of last max run. If so, update to new of there, else just go with it
                If sngCurO2Percent > sngCurMaxO2OverXMinutes Then

                    ' Only a percent above the best so far can replace it, and only if it lasted
                    ' strictly longer than the limit. With a limit of 120, 40% at 08:00 then 30%
                    ' at 10:30 is 150 minutes, so 40 becomes the max with start 08:00 and end
                    ' 10:30. A change at 10:00, exactly 120 minutes, would not count.
                    dtNextDateTime = GenericADO.DbDateTimeCombine(drvO2("DataDate"), drvO2("DataTime"))
                    'revert back to this simpler version rather than looking ahead, since no data can skew results
                    If DateDiff(DateInterval.Minute, dtCurDateTime, dtNextDateTime) > MaxTimeMinutesLimit Then

                        sngCurMaxO2OverXMinutes = sngCurO2Percent
                        dtStartDt = dtCurDateTime
                        dtEndDt = dtNextDateTime
                        bRunFound = True

                    End If

                End If

                ' The changed row starts a new segment at its own percent and time.
                sngCurO2Percent = GenericADO.DbDbl(drvO2("O2Percent"))
                dtCurDateTime = GenericADO.DbDateTimeCombine(drvO2("DataDate"), drvO2("DataTime"))
            End If
        Next
        Dim nLastRecordIndex As Integer = dvInfantO2TherapyRunDetails.Count - 1
        ' The final segment has no later change to close it, so it is measured up to the last
        ' reading. If the last row itself changed the percent, start and end are that same row and
        ' the difference is 0.
        If sngCurO2Percent > sngCurMaxO2OverXMinutes Then

            dtNextDateTime = GenericADO.DbDateTimeCombine(dvInfantO2TherapyRunDetails.Item(nLastRecordIndex)("DataDate"), dvInfantO2TherapyRunDetails.Item(nLastRecordIndex)("DataTime")) 'look at time since last 02 reading in difference for calc of most
            If DateDiff(DateInterval.Minute, dtCurDateTime, dtNextDateTime) > MaxTimeMinutesLimit Then

                sngCurMaxO2OverXMinutes = sngCurO2Percent
                dtStartDt = dtCurDateTime
                dtEndDt = dtNextDateTime
                bRunFound = True

            End If

        End If

        sngMaxO2PercentOverXMinutes.MaxO2OverXMinutes = sngCurMaxO2OverXMinutes
        sngMaxO2PercentOverXMinutes.RunFoundOverMaxTimeLimit = bRunFound

        ' A max above 0 always comes with dates set in the loop, so the 1900 defaults never reach
        ' the caller here.
        If sngCurMaxO2OverXMinutes > 0 Then
            sngMaxO2PercentOverXMinutes.StartDateTimeOnMaxO2 = dtStartDt
            sngMaxO2PercentOverXMinutes.EndDateTimeOnMaxO2 = dtEndDt

        Else
            sngMaxO2PercentOverXMinutes.StartDateTimeOnMaxO2 = Date.MinValue
            sngMaxO2PercentOverXMinutes.EndDateTimeOnMaxO2 = Date.MinValue

        End If

        Return sngMaxO2PercentOverXMinutes

    End Function

    ''' <summary>
    ''' function used to find the maximum consecutive hours on O2 over a given percent
    ''' NOTE : if the detail records are already sorted, no need to pass a dataview
    ''' </summary>
    ''' <param name="dtInfantO2TherapyRunDetails">
    ''' datatable containing all the details records for this run (NOT SORTED, SO IS DONE HERE) (as a datatable, not dataview)
    ''' </param>
    ''' <param name="O2PercentLimit">
    ''' minimum percent O2 to calculate consecutive hours for
    ''' </param>
    Friend Shared Function MaxConsecutiveHoursOnO2GTxPercent(ByVal dtInfantO2TherapyRunDetails As DataTable _
                                                          , ByVal O2PercentLimit As Double _
                                                          ) As MaxConsecutiveHoursOnO2GTxPercentParams

        ' Finds the longest stretch in minutes above O2PercentLimit and returns it in hours. With
        ' no rows, NoO2Records is True.
        Dim sngMaxConsecutiveO2HoursOverXPercent As New MaxConsecutiveHoursOnO2GTxPercentParams

        'if no 02 data, return 0
        If dtInfantO2TherapyRunDetails.Rows.Count = 0 Then
            sngMaxConsecutiveO2HoursOverXPercent.MaxHours = 0.0
            sngMaxConsecutiveO2HoursOverXPercent.StartDateTime = Date.MinValue
            sngMaxConsecutiveO2HoursOverXPercent.EndDateTime = Date.MinValue
            sngMaxConsecutiveO2HoursOverXPercent.NoO2Records = True
            Return sngMaxConsecutiveO2HoursOverXPercent
        End If

        Dim dvInfantO2TherapyRunDetails As DataView = New DataView(dtInfantO2TherapyRunDetails) 'all code after here uses dvInfantO2TherapyRunDetails
        dvInfantO2TherapyRunDetails.Sort = "DataDate, DataTime"


        Dim sngCurMaxConsecutiveO2Hours As Double = 0.0 'start at 0
        Dim dtStartDt As Date = New Date(1900, 1, 1)
        Dim dtEndDt As Date = New Date(1900, 1, 1)
        Dim sngCurO2Percent As Double
        Dim dtCurDateTime As Date
        Dim dtNextDateTime As Date
        Dim sngCurConsecutiveO2HourCount As Double

        sngCurO2Percent = GenericADO.DbDbl(dvInfantO2TherapyRunDetails.Item(0)("O2Percent"))
        dtNextDateTime = New Date(1900, 1, 1)



        'v6.0.2 loop all records sequentially to clear out past max when a new 02 greater than or equal to max is found. Then command is resolved.

        Dim bOKToGetNewStartTime As Boolean = True

        For i As Integer = 0 To dvInfantO2TherapyRunDetails.Count - 1
            'old version did not loop but looked ahead. loop for 02 of 30 with 30 lpm v 10 lpm reading of 30 at the same datetime (right after a discontinued command)

            If bOKToGetNewStartTime Then
                ' A stretch starts at the first row read after the previous one closed, whatever
                ' its percent. If that row is at or below the limit, the stretch closes at once
                ' with 0 minutes.
                dtCurDateTime = GenericADO.DbDateTimeCombine(dvInfantO2TherapyRunDetails.Item(i)("DataDate"), dvInfantO2TherapyRunDetails.Item(i)("DataTime")) 'look at time since last 02 reading in difference for calc of most
                bOKToGetNewStartTime = False
            End If

            If LCase(GenericADO.DbStr(dvInfantO2TherapyRunDetails.Item(i)("deliverymode"))) = "discontinued" OrElse LCase(GenericADO.DbStr(dvInfantO2TherapyRunDetails.Item(i)("deliverymode"))) = "dco2" Then

                If i < dvInfantO2TherapyRunDetails.Count - 1 Then   'not last record

                    Dim dtThisDateTime As Date = GenericADO.DbDateTimeCombine(dvInfantO2TherapyRunDetails.Item(i)("DataDate"), dvInfantO2TherapyRunDetails.Item(i)("DataTime"))
                    Dim dtNextNextDateTime As Date = GenericADO.DbDateTimeCombine(dvInfantO2TherapyRunDetails.Item(i + 1)("DataDate"), dvInfantO2TherapyRunDetails.Item(i + 1)("DataTime")) 'look at time since last 02 reading in difference for calc of most
                    ' A stop closes the stretch only when the next reading is more than one minute
                    ' later. DCO2 at 10:00 followed by O2 at 10:01 keeps the stretch open.
                    If DateDiff(DateInterval.Minute, dtThisDateTime, dtNextNextDateTime) > 1 Then  '12217 in only gets one minute one data when DCO2 is added is one minute later. If nursing O2 change is assumed, use nothing between DCO2 and regular O2 data

                        dtNextDateTime = GenericADO.DbDateTimeCombine(dvInfantO2TherapyRunDetails.Item(i)("DataDate"), dvInfantO2TherapyRunDetails.Item(i)("DataTime")) 'look at time since last 02 reading in difference for calc of most
                        sngCurConsecutiveO2HourCount = DateDiff(DateInterval.Minute, dtCurDateTime, dtNextDateTime)
                        ' Either way the stretch is closed, so the next row starts a new one.
                        If sngCurConsecutiveO2HourCount > sngCurMaxConsecutiveO2Hours Then
                            sngCurMaxConsecutiveO2Hours = sngCurConsecutiveO2HourCount
                            dtStartDt = dtCurDateTime
                            dtEndDt = dtNextDateTime
                            bOKToGetNewStartTime = True
                        Else
                            bOKToGetNewStartTime = True
                        End If
                    End If
                Else
                    dtNextDateTime = GenericADO.DbDateTimeCombine(dvInfantO2TherapyRunDetails.Item(i)("DataDate"), dvInfantO2TherapyRunDetails.Item(i)("DataTime")) 'look at time since last 02 reading in difference for calc of most
                    sngCurConsecutiveO2HourCount = DateDiff(DateInterval.Minute, dtCurDateTime, dtNextDateTime)
                    If sngCurConsecutiveO2HourCount > sngCurMaxConsecutiveO2Hours Then
                        sngCurMaxConsecutiveO2Hours = sngCurConsecutiveO2HourCount
                        dtStartDt = dtCurDateTime
                        dtEndDt = dtNextDateTime
                        bOKToGetNewStartTime = True
                    End If
                End If

            ElseIf GenericADO.DbDbl(dvInfantO2TherapyRunDetails.Item(i)("O2Percent")) <= O2PercentLimit Then 'not discontinued, so the above record was a below percent

                ' A reading at or below the limit closes the stretch at this reading's time.
                dtNextDateTime = GenericADO.DbDateTimeCombine(dvInfantO2TherapyRunDetails.Item(i)("DataDate"), dvInfantO2TherapyRunDetails.Item(i)("DataTime")) 'look at time since last 02 reading in difference for calc of most
                sngCurConsecutiveO2HourCount = DateDiff(DateInterval.Minute, dtCurDateTime, dtNextDateTime)
                If sngCurConsecutiveO2HourCount > sngCurMaxConsecutiveO2Hours Then
                    sngCurMaxConsecutiveO2Hours = sngCurConsecutiveO2HourCount
                    dtStartDt = dtCurDateTime
                    dtEndDt = dtNextDateTime
                    bOKToGetNewStartTime = True
                Else
                    bOKToGetNewStartTime = True
                End If

            ElseIf i = dvInfantO2TherapyRunDetails.Count - 1 Then 'end of recordset and current record is greater percent (so if lower percent and at end, no need to do it)
                ' The last row above the limit closes the stretch at the last reading, and nothing
                ' past it is counted.
                dtNextDateTime = GenericADO.DbDateTimeCombine(dvInfantO2TherapyRunDetails.Item(i)("DataDate"), dvInfantO2TherapyRunDetails.Item(i)("DataTime")) 'look at time since last 02 reading in difference for calc of most
                sngCurConsecutiveO2HourCount = DateDiff(DateInterval.Minute, dtCurDateTime, dtNextDateTime)
                If sngCurConsecutiveO2HourCount > sngCurMaxConsecutiveO2Hours Then
                    sngCurMaxConsecutiveO2Hours = sngCurConsecutiveO2HourCount
                    dtStartDt = dtCurDateTime
                    dtEndDt = dtNextDateTime
                End If
            End If
        Next

        'convert to hours (double value) and round to 5 decimals

        sngMaxConsecutiveO2HoursOverXPercent.MaxHours = Math.Round((sngCurMaxConsecutiveO2Hours / 60), 5)
        ' MaxHours above is minutes / 60 rounded to 5 places, so 150 minutes gives 2.5 and 100
        ' gives 1.66667. With no stretch over 0 minutes, start and end stay at 1 Jan 1900, not
        ' Date.MinValue as in the empty-table result.
        sngMaxConsecutiveO2HoursOverXPercent.StartDateTime = dtStartDt
        sngMaxConsecutiveO2HoursOverXPercent.EndDateTime = dtEndDt

        Return sngMaxConsecutiveO2HoursOverXPercent

    End Function


    ''' <summary>
    ''' Consolidate code to update O2 MaxValues here
    ''' </summary>
    Public Shared Sub Update_O2_Max_Values(drRun As DataRow, dtDetails As DataTable)

        ' With the nursing flowsheet off, maxima are only ever raised and the run need not be
        ' complete. With it on, a complete run is rebuilt from scratch below and an incomplete one
        ' is left alone.
        If Not CBool(NNMConfig.NNMConfigItem("NursingFlowSheetEnabled")) Then
            Update_O2_Max_Values_NursingOff(drRun, dtDetails)
            Exit Sub
        End If

        If GenericADO.DbBool(drRun("RunComplete")) Then
            With drRun
                .Item("NitricOxide") = False
                .Item("LongProngsEver") = False
                .Item("ShortProngsEver") = False
                .Item("InlineSuctionEver") = False
                If NNMConfig.NNMConfigItem("NursingFlowsheetEnabled") Then
                    .Item("MaxMAPEver") = 0
                    .Item("MaxRateEver") = 0
                    .Item("MaxPeepEver") = 0
                    .Item("MaxPercentEver") = 0
                    .Item("MaxPeakPressureEver") = 0
                    .Item("NitricOxide") = False
                    .Item("MaxPeepGT2Hrs") = 0
                    .Item("MaxPeakPressureGT2Hrs") = 0
                    .Item("maxpercentgt2hrs") = 0
                    .Item("MaxrateGT2Hrs") = 0
                End If
            End With


            ' Compute takes the highest non-null value in the column. When no row has one it
            ' returns DBNull, and that replaces the zero set above.
            drRun("MaxMAPEver") = dtDetails.Compute("MAX(MAP)", "")
            drRun("MaxRateEver") = dtDetails.Compute("MAX(FlowRate)", "")
            drRun("MaxPEEPEver") = dtDetails.Compute("MAX(VentPEEP)", "")
            drRun("MaxPercentEver") = dtDetails.Compute("MAX(O2Percent)", "")
            drRun("MaxPeakPressureEver") = dtDetails.Compute("MAX(VentPIP)", "")

            ' The GT2Hrs fields must be zeroed before these calls, because CalculateMaxGT2Hours
            ' only writes a value that is higher than what the run field already holds.
            CalculateMaxGT2Hours(dtDetails, drRun, "O2Percent", "maxpercentgt2hrs")
            CalculateMaxGT2Hours(dtDetails, drRun, "VentPEEP", "MaxPeepGT2Hrs")
            CalculateMaxGT2Hours(dtDetails, drRun, "VentPIP", "MaxPeakPressureGT2Hrs")
            CalculateMaxGT2Hours(dtDetails, drRun, "FlowRate", "MaxrateGT2Hrs")


        End If

    End Sub

    ''' <summary>
    ''' Finds the highest value of one detail column that was held unchanged for more than 120
    ''' minutes, and raises the run field to it. After the loop, the last held value is measured
    ''' against the run's EndDate and EndTime, because no later change row closes it.
    ''' </summary>
    Private Shared Sub CalculateMaxGT2Hours(dtDetails As DataTable, drRun As DataRow, detailFieldName As String, runFieldName As String)

        Dim loopValue As Decimal = -1
        Dim priorTime As DateTime

        ' Rows are taken sorted by date and time, whatever order the table holds them in.
        For Each drrecord As DataRow In dtDetails.Select("", "DataDate, DataTime")

            ' -1 means nothing is held yet. The first row with a non-null value seeds the value
            ' and its time, even a row that is then skipped for an empty DeliveryMode.
            If loopValue = -1 AndAlso Not IsDBNull(drrecord(detailFieldName)) Then
                ' initialize the loop
                loopValue = GenericADO.DbDec(drrecord(detailFieldName))
                priorTime = GenericADO.DbDateTimeCombine(drrecord("DataDate"), drrecord("DataTime"))
            End If

            If GenericADO.DbStr(drrecord("DeliveryMode")) = "" Then
                ' this is an influential command that we don't need to check value against
                Continue For

            Else
                ' This match is case-sensitive, unlike the LCase checks in the other methods.
                If GenericADO.DbStr(drrecord("DeliveryMode")) = "Discontinued" OrElse GenericADO.DbStr(drrecord("DeliveryMode")) = "DCO2" Then
                    ' A Discontinued or DCO2 row ends the scan. The held value is credited only if
                    ' it lasted more than 120 minutes up to this row and beats the run field.
                    ' Leaving the loop here still reaches the end-of-run check after it.
                    If DateDiff(DateInterval.Minute, priorTime, GenericADO.DbDateTimeCombine(drrecord("DataDate"), drrecord("DataTime"))) <= 120 OrElse GenericADO.DbDec(drRun(runFieldName)) >= loopValue Then
                        Exit For
                    Else
                        drRun(runFieldName) = loopValue
                        Exit For
                    End If
                End If
            End If

            ' On a change, the held value counts only if it was held more than 120 minutes. For
            ' example, 40 from 08:00 then 30 at 10:30 is 150 minutes, so 40 is written if the run
            ' field is below 40. The changed row then becomes the held value.
            If loopValue <> GenericADO.DbDec(drrecord(detailFieldName)) Then

                If DateDiff(DateInterval.Minute, priorTime, GenericADO.DbDateTimeCombine(drrecord("DataDate"), drrecord("DataTime"))) > 120 AndAlso GenericADO.DbDec(drRun(runFieldName)) < loopValue Then
                    drRun(runFieldName) = loopValue
                End If
                'GT2Hours flag gets assigned if current record time > priorTime>2Hours.
                'So, check the value of the current record does not equal the priorValue (itemAmount)
                'GT2Hour flag gets assigned at the point in time of the LOWERcurrent record (not at the time higher time of the immediate record after.
                loopValue = GenericADO.DbDec(drrecord(detailFieldName))
                priorTime = GenericADO.DbDateTimeCombine(drrecord("DataDate"), drrecord("DataTime"))

            End If

        Next
        'After the loop ends, check the last time
        If priorTime <> GenericADO.DbDateTimeCombine(drRun("EndDate"), drRun("EndTime")) And loopValue <> -1 AndAlso DateDiff(DateInterval.Minute, priorTime, GenericADO.DbDateTimeCombine(drRun("EndDate"), drRun("EndTime"))) > 120 AndAlso GenericADO.DbDec(drRun(runFieldName)) < loopValue Then
            'last call didn't exceed the GT2 limit, but the difference that it is contributing could.
            drRun(runFieldName) = loopValue 'last change added a GT2 limit (EndTime - LastPriorRecord < 120 AND LastRecord - traversed/PriorRecords >120) 
        End If

    End Sub

    Public Shared Sub Update_O2_Max_Values_If_Needed(drRun As DataRow)

        ' The details are only queried when Update_O2_Max_Values will act, which means a complete
        ' run or the nursing flowsheet off.
        If GenericADO.DbBool(drRun("RunComplete")) OrElse Not CBool(NNMConfig.NNMConfigItem("NursingFlowSheetEnabled")) Then

            Dim strSQLInfantO2TherapyRunDetails As String = "SELECT * FROM InfantO2TherapyRunDetails " _
                                            & "WHERE OrgID = " & GenericADO.SQLStr(drRun("OrgID")) _
                                            & " AND PatientID = " & GenericADO.SQLInt(drRun("PatientID")) _
                                            & " AND InfantO2TherapyRunID = " & GenericADO.DbInt(drRun("InfantO2TherapyRunID"))
            Dim dtDetails As DataTable = Nothing
            ICLADO.CreateAndFillDt(strSQLInfantO2TherapyRunDetails, dtDetails, ICLADO.CnGetTransaction)

            Update_O2_Max_Values(drRun, dtDetails)

        End If

    End Sub

    Public Shared Sub Update_O2_Max_Values_NursingOff(drRun As DataRow, dtDetails As DataTable)

        ' Each max is replaced only when the details hold a higher value, so a stored max is never
        ' lowered.
        If GenericADO.DbDec(drRun("MaxMAPEver")) < GenericADO.DbDec(dtDetails.Compute("MAX(MAP)", "")) Then
            drRun("MaxMAPEver") = dtDetails.Compute("MAX(MAP)", "")
        End If
        If GenericADO.DbDec(drRun("MaxRateEver")) < GenericADO.DbDec(dtDetails.Compute("MAX(FlowRate)", "")) Then
            drRun("MaxRateEver") = dtDetails.Compute("MAX(FlowRate)", "")
        End If
        If GenericADO.DbDec(drRun("MaxPEEPEver")) < GenericADO.DbDec(dtDetails.Compute("MAX(VentPEEP)", "")) Then
            drRun("MaxPEEPEver") = dtDetails.Compute("MAX(VentPEEP)", "")
        End If
        If GenericADO.DbDec(drRun("MaxPercentEver")) < GenericADO.DbDec(dtDetails.Compute("MAX(O2Percent)", "")) Then
            drRun("MaxPercentEver") = dtDetails.Compute("MAX(O2Percent)", "")
        End If
        If GenericADO.DbDec(drRun("MaxPeakPressureEver")) < GenericADO.DbDec(dtDetails.Compute("MAX(VentPIP)", "")) Then
            drRun("MaxPeakPressureEver") = dtDetails.Compute("MAX(VentPIP)", "")
        End If

        ' The prong flags are only ever set to True, never cleared. A length of exactly 1 sets
        ' neither.
        If dtDetails.Select("CPAPNasalProngsLength > 1").Count > 0 Then
            drRun("LongProngsEver") = True
        End If
        If dtDetails.Select("CPAPNasalProngsLength < 1").Count > 0 Then
            drRun("ShortProngsEver") = True
        End If

    End Sub

    Public Class O2MaxParams

        ''' <summary>
        ''' Result of MaxO2PercentForGTxMinutes. The defaults are 0, Date.MinValue and False.
        ''' </summary>
        Private _MaxO2OverXMinutes As Double = 0
        Property MaxO2OverXMinutes() As Double
            Get
                Return _MaxO2OverXMinutes
            End Get
            Set(ByVal value As Double)
                _MaxO2OverXMinutes = value
            End Set
        End Property

        Private _StartDateTimeOnMaxO2 As Date = Date.MinValue
        Property StartDateTimeOnMaxO2() As Date
            Get
                Return _StartDateTimeOnMaxO2
            End Get
            Set(ByVal value As Date)
                _StartDateTimeOnMaxO2 = value
            End Set
        End Property

        Private _EndDateTimeOnMaxO2 As Date = Date.MinValue
        Property EndDateTimeOnMaxO2() As Date
            Get
                Return _EndDateTimeOnMaxO2
            End Get
            Set(ByVal value As Date)
                _EndDateTimeOnMaxO2 = value
            End Set
        End Property

        Private _NoO2Records As Boolean = False
        Property NoO2Records() As Boolean
            Get
                Return _NoO2Records
            End Get
            Set(ByVal value As Boolean)
                _NoO2Records = value
            End Set
        End Property

        Private _RunFoundOverMaxTimeLimit As Boolean = False
        Property RunFoundOverMaxTimeLimit() As Boolean
            Get
                Return _RunFoundOverMaxTimeLimit
            End Get
            Set(ByVal value As Boolean)
                _RunFoundOverMaxTimeLimit = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Result of MaxConsecutiveHoursOnO2GTxPercent. MaxHours is in hours, not minutes.
    ''' </summary>
    Public Class MaxConsecutiveHoursOnO2GTxPercentParams

        Private _MaxHours As Double = 0
        Property MaxHours() As Double
            Get
                Return _MaxHours
            End Get
            Set(ByVal value As Double)
                _MaxHours = value
            End Set
        End Property

        Private _StartDateTime As Date = Date.MinValue
        Property StartDateTime() As Date
            Get
                Return _StartDateTime
            End Get
            Set(ByVal value As Date)
                _StartDateTime = value
            End Set
        End Property

        Private _EndDateTime As Date = Date.MinValue
        Property EndDateTime() As Date
            Get
                Return _EndDateTime
            End Get
            Set(ByVal value As Date)
                _EndDateTime = value
            End Set
        End Property

        Private _NoO2Records As Boolean = False
        Property NoO2Records() As Boolean
            Get
                Return _NoO2Records
            End Get
            Set(ByVal value As Boolean)
                _NoO2Records = value
            End Set
        End Property

    End Class


End Class
End Namespace
