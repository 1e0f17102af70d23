' Builds the text of clinical notes for an infant's current respiratory support and whole-blood
' transfusion history. GenerateO2String reads the newest unrevised InfantO2TherapyRunDetails rows
' inside a caller-supplied time window, picks one row, and turns it into a settings string whose
' fields depend on the delivery mode. The anemia lines first emit CBC output through
' Format_Anemia_Line_Get_CBC, then count whole-blood transfusions up to DataRetrievalEndDateTime
' and print that count with the latest date. NursingFlowsheetEnabled selects the data source:
' NrsIVs or Transfusions. Every query filters on Infant.OrgID, Infant.PatientID and
' Infant.ActiveAdmission.AdmitID, so Infant and its active admission must be set before any of
' these members run.
Option Strict On
Option Explicit On
Imports Garvefen.NNM

Namespace NNM
Partial Public Class clsFormatNotes

    ''' <summary>
    ''' ClinicalDataTimeFrame is pasted straight into the WHERE clause between the PatientID and
    ''' AdmitID conditions. It must therefore be empty or a complete SQL fragment starting with "
    ''' and ", or the query breaks. The result is an empty string when no row matches or when the
    ''' chosen row marks therapy as ended.
    ''' </summary>
    Public Function GenerateO2String(ClinicalDataTimeFrame As String) As String

        Dim myO2String As String
        Dim sql As String
        Dim dt As DataTable = Nothing
        Dim r As DataRow

        myO2String = ""

        ' The rows come newest first, by date and then by time. Only two rows are read, because
        ' the second one serves as a fallback when the newest row is a DCO2 entry.
        sql = "Select top 2 * from InfantO2TherapyRunDetails " & "Where  orgid = " & GenericADO.SQLStr(Infant.OrgID) &
            " and PatientID = " & GenericADO.SQLInt(Infant.PatientID) & ClinicalDataTimeFrame & " and AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) & " and revised = 0  " &
            " order by datadate desc, datatime desc"
        ICLADO.CreateAndFillDt(sql, dt, Nothing)
        ' With no rows the function skips all formatting and returns the empty string.
        If dt.Rows.Count > 0 Then
            r = dt.Rows(0)
            ' A DCO2 row has no settings of its own to print. The text gets the " Discharged on "
            ' prefix, and the settings shown are taken from a different row.
            If GenericADO.DbStr(r("deliverymode")) = "DCO2" Then
                ' When two rows exist, the older one supplies the settings. For example, if the
                ' rows are [DCO2 at 10:00, HFNC at 08:00], r becomes the HFNC row and the text
                ' starts " Discharged on HFNC   ".
                If dt.Rows.Count = 2 Then
                    r = dt.Rows(1)
                    myO2String &= " Discharged on "
                Else
                    myO2String &= " Discharged on "
                    ' When only one row exists, the code looks up the newest non-DCO2 row of the
                    ' same therapy run. This lookup omits ClinicalDataTimeFrame, so it can reach
                    ' settings recorded before the caller's window.
                    Dim InfantO2TherapyRunID As Integer = GenericADO.DbInt(r("InfantO2TherapyRunID"))
                    Dim l_Sql As String = "Select top 1 * from InfantO2TherapyRunDetails " &
                        "Where  OrgID = " & GenericADO.SQLStr(Infant.OrgID) & " and PatientID = " &
                        GenericADO.SQLInt(Infant.PatientID) & " and InfantO2TherapyRunID = " & GenericADO.SQLInt(InfantO2TherapyRunID) & " and AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) & " and revised = 0  " &
                        "and DeliveryMode <> 'DCO2'  order by datadate desc, datatime desc"
                    ' dt is cleared before it is refilled. If the lookup finds nothing, r stays on
                    ' the DCO2 row, and the check below then empties the string.
                    dt = Nothing
                    ICLADO.CreateAndFillDt(l_Sql, dt, Nothing)
                    If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                        r = dt.Rows(0)
                    End If
                End If
            End If

            ' If the chosen row is Discontinued or still DCO2, the whole string is reset,
            ' including any " Discharged on " prefix. In that case nothing is reported.
            If GenericADO.DbStr(r("deliverymode")) = "Discontinued" Or GenericADO.DbStr(r("deliverymode")) = "DCO2" Then
                myO2String = ""
            Else
                ' Each field is appended only when its column is not DBNull, so a missing value is
                ' left out of the text rather than printed as zero. The mode name is followed by
                ' three spaces as a separator.
                If Not IsDBNull(r("deliverymode")) Then
                    myO2String &= GenericADO.DbStr(r("deliverymode"))
                    myO2String &= "   "
                End If
                If Not IsDBNull(r("O2Percent")) Then
                    ' Numeric formatting is delegated to ToStrISODecimalPlaces, which receives the
                    ' table and column names. The percentage is followed by "%  ".
                    myO2String &= modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("O2Percent")), -1, "InfantO2TherapyRunDetails", "O2Percent") & "%  "
                End If
                ' The delivery mode decides which extra settings follow. Modes are matched by
                ' exact string. A mode not listed in any Case produces only the mode name and the
                ' O2 percentage.
                Select Case GenericADO.DbStr(r("deliverymode"))
                    ' These flow-based modes add just the flow rate, with an " LPM" suffix.
                    Case "Nasal cannula", "Vapotherm", "HHNC", "HFNC", "LFNC", "Oxyhood"
                        If Not IsDBNull(r("FlowRate")) Then
                            myO2String &= modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("FlowRate")), -1, "InfantO2TherapyRunDetails", "FlowRate") & " LPM"
                        End If

                    ' CPAP-type modes add only the CPAP value, prefixed by " CPAP +  ".
                    Case "ET CPAP", "Nasal CPAP", "CPAP", "Nasal vent", "BCPAP"
                        If Not IsDBNull(r("O2CPAPValue")) Then
                            myO2String &= " CPAP +  " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("O2CPAPValue")), -1, "InfantO2TherapyRunDetails", "O2CPAPValue")
                        End If

                    ' Volume ventilation lists tidal volume, rate, I-time, PEEP, tube size,
                    ' taped-at position, the retaped flag and the retape reason, in that order,
                    ' each followed by spaces.
                    Case "Volume vent"
                        If Not IsDBNull(r("VentTidalVolume")) Then
                            myO2String &= "VOL " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("VentTidalVolume")), -1, "InfantO2TherapyRunDetails", "VentTidalVolume") & "    "
                        End If

                        If Not IsDBNull(r("VentRate")) Then
                            myO2String &= "RATE " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("VentRate")), -1, "InfantO2TherapyRunDetails", "VentRate") & "    "
                        End If

                        If Not IsDBNull(r("VentItime")) Then
                            myO2String &= "I-Time " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("VentItime")), -1, "InfantO2TherapyRunDetails", "VentItime") & "    "
                        End If

                        If Not IsDBNull(r("VentPEEP")) Then
                            myO2String &= "PEEP +" & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("VentPEEP")), -1, "InfantO2TherapyRunDetails", "VentPEEP") & "    "
                        End If

                        If Not IsDBNull(r("VentTubeSize")) Then
                            myO2String &= "Tube Size " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("VentTubeSize")), -1, "InfantO2TherapyRunDetails", "VentTubeSize") & "  "
                        End If

                        If Not IsDBNull(r("VentTubeTapedAt")) Then
                            myO2String &= "ET Tube Taped At " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("VentTubeTapedAt")), -1, "InfantO2TherapyRunDetails", "VentTubeTapedAt") & "  "
                        End If

                        ' Unlike the numeric fields, the retape flag and the retape reason are not
                        ' checked with IsDBNull. They go through DbBool and DbStr, and the reason
                        ' is appended only when its text is non-empty.
                        If GenericADO.DbBool(r("Ettuberetaped")) = True Then
                            myO2String &= "ET Tube Retaped.  "
                        End If

                        If GenericADO.DbStr(r("ETtubeRetapeReasonID")).Length > 0 Then
                            myO2String &= "ET Tube Retape Reason: " & GenericADO.DbStr(r("ETtubeRetapeReasonID")) & "  "
                        End If

                    ' Pressure modes lead with PIP instead of tidal volume. They also add pressure
                    ' support and jet backup PIP and rate before the same tube details used for
                    ' volume ventilation.
                    Case "Pressure vent", "Pressure support", "Jet Vent", "CV", "ETTCPAP", "Biphasic"
                        If Not IsDBNull(r("VentPIP")) Then
                            myO2String &= "PIP " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("VentPIP")), -1, "InfantO2TherapyRunDetails", "VentPIP") & "    "
                        End If

                        If Not IsDBNull(r("VentRate")) Then
                            myO2String &= "RATE " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("VentRate")), -1, "InfantO2TherapyRunDetails", "VentRate") & "    "
                        End If

                        If Not IsDBNull(r("VentItime")) Then
                            myO2String &= "I-Time " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("VentItime")), -1, "InfantO2TherapyRunDetails", "VentItime") & "    "
                        End If

                        If Not IsDBNull(r("VentPEEP")) Then
                            myO2String &= "PEEP +" & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("VentPEEP")), -1, "InfantO2TherapyRunDetails", "VentPEEP") & "    "
                        End If

                        If Not IsDBNull(r("PressureSupport")) Then
                            'Pressure support should be shown/calculated in data lines and record with respect to NFS flag
                            If Not NursingFlowsheetEnabled Then
                                myO2String &= "Pressure Support " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("PressureSupport")), -1, "InfantO2TherapyRunDetails", "PressureSupport") & "    "
                            Else
                                ' The flowsheet flag changes only the label. The stored
                                ' PressureSupport value is printed unchanged in both branches.
                                myO2String &= "Pressure Support (including PEEP) " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("PressureSupport")), -1, "InfantO2TherapyRunDetails", "PressureSupport") & "    "
                            End If
                        End If

                        If Not IsDBNull(r("JetBackupPIP")) Then
                            myO2String &= "Backup PIP " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("JetBackupPIP")), -1, "InfantO2TherapyRunDetails", "JetBackupPIP") & "    "
                        End If

                        If Not IsDBNull(r("JetBackupRate")) Then
                            myO2String &= "Backup Rate " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("JetBackupRate")), -1, "InfantO2TherapyRunDetails", "JetBackupRate") & "    "
                        End If

                        If Not IsDBNull(r("VentTubeSize")) Then
                            myO2String &= "Tube Size " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("VentTubeSize")), -1, "InfantO2TherapyRunDetails", "VentTubeSize") & "  "
                        End If

                        If Not IsDBNull(r("VentTubeTapedAt")) Then
                            myO2String &= "ET Tube Taped At " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("VentTubeTapedAt")), -1, "InfantO2TherapyRunDetails", "VentTubeTapedAt") & "  "
                        End If

                        If GenericADO.DbBool(r("Ettuberetaped")) = True Then
                            myO2String &= "ET Tube Retaped.  "
                        End If

                        If GenericADO.DbStr(r("ETtubeRetapeReasonID")).Length > 0 Then
                            myO2String &= "ET Tube Retape Reason: " & GenericADO.DbStr(r("ETtubeRetapeReasonID")) & "  "
                        End If

                    ' HFO lists flow rate, MAP, hertz and delta P, then the NO and NO2 readings,
                    ' Meth HGB level and vent temperature. The same tube and retape details follow
                    ' at the end.
                    Case "HFO"
                        If Not IsDBNull(r("FlowRate")) Then
                            myO2String &= "Flow Rate " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("FlowRate")), -1, "InfantO2TherapyRunDetails", "FlowRate") & "  "
                        End If

                        If Not IsDBNull(r("MAP")) Then
                            myO2String &= "MAP " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("MAP")), -1, "InfantO2TherapyRunDetails", "MAP") & "  "
                        End If

                        If Not IsDBNull(r("VentHertz")) Then
                            myO2String &= "Hertz " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("VentHertz")), -1, "InfantO2TherapyRunDetails", "VentHertz") & "  "
                        End If

                        If Not IsDBNull(r("VentDeltaP")) Then
                            myO2String &= "Delta P " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("VentDeltaP")), -1, "InfantO2TherapyRunDetails", "VentDeltaP") & "  "
                        End If

                        ' Wiggle is appended as raw text through DbStr rather than through numeric
                        ' formatting.
                        If Not IsDBNull(r("VentWiggle")) Then
                            myO2String &= "Wiggle " & GenericADO.DbStr(r("VentWiggle")) & "  "
                        End If

                        If Not IsDBNull(r("NOOrdered")) Then
                            myO2String &= "NO Ordered " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("NOOrdered")), -1, "InfantO2TherapyRunDetails", "NOOrdered") & "  "
                        End If

                        If Not IsDBNull(r("NOAnalyzed")) Then
                            myO2String &= "NO Analyzed " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("NOAnalyzed")), -1, "InfantO2TherapyRunDetails", "NOAnalyzed") & "  "
                        End If

                        If Not IsDBNull(r("NO2Analyzed")) Then
                            myO2String &= "NO2 Analyzed " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("NO2Analyzed")), -1, "InfantO2TherapyRunDetails", "NO2Analyzed") & "  "
                        End If

                        If Not IsDBNull(r("MethHGBLevel")) Then
                            myO2String &= "Meth HGB Level " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("MethHGBLevel")), -1, "InfantO2TherapyRunDetails", "MethHGBLevel") & "  "
                        End If

                        If Not IsDBNull(r("VentTemp")) Then
                            myO2String &= "Temp to Vent " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("VentTemp")), -1, "InfantO2TherapyRunDetails", "VentTemp") & "  "
                        End If

                        If Not IsDBNull(r("VentTubeSize")) Then
                            myO2String &= "Tube Size " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("VentTubeSize")), -1, "InfantO2TherapyRunDetails", "VentTubeSize") & "  "
                        End If

                        If Not IsDBNull(r("VentTubeTapedAt")) Then
                            myO2String &= "ET Tube Taped At " & modExtensions.ToStrISODecimalPlaces(GenericADO.DbDbl(r("VentTubeTapedAt")), -1, "InfantO2TherapyRunDetails", "VentTubeTapedAt") & "  "
                        End If

                        If GenericADO.DbBool(r("Ettuberetaped")) = True Then
                            myO2String &= "ET Tube Retaped.  "
                        End If

                        If GenericADO.DbStr(r("ETtubeRetapeReasonID")).Length > 0 Then
                            myO2String &= "ET Tube Retape Reason: " & GenericADO.DbStr(r("ETtubeRetapeReasonID")) & "  "
                        End If

                End Select
            End If
        End If

        ' The string may start with a space, from the " Discharged on " prefix, and usually ends
        ' with trailing separator spaces.
        Return myO2String

    End Function


    ''' <summary>
    ''' Both branches print the CBC lines first and then the whole-blood transfusion summary. The
    ''' flag decides which table the transfusions are counted from.
    ''' </summary>
    Private Sub Format_Anemia_Lines()

        If NursingFlowsheetEnabled Then
            Format_Anemia_Lines_NursingFlowsheet()
        Else
            Format_Anemia_Lines_Without_NursingFlowsheet()
        End If

    End Sub

    ''' <summary>
    ''' The flowsheet variant counts unrevised NrsIVs rows with BloodProduct 'Whole blood' whose
    ''' StartDate is at or before DataRetrievalEndDateTime.
    ''' </summary>
    Private Sub Format_Anemia_Lines_NursingFlowsheet()
        Dim myline As String
        Dim num As Integer
        Dim result As Object
        Dim dtResult As Object
        Dim sql As String

        Format_Anemia_Line_Get_CBC()

        sql = "Select Count(PatientID) from NrsIVs where OrgID = " & GenericADO.SQLStr(Infant.OrgID) & " AND PatientID = " & GenericADO.SQLInt(Infant.PatientID) & " AND AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) & " AND Revised = 0 " & " AND BloodProduct = 'Whole blood' and StartDate <= " & GenericADO.SQLDate(DataRetrievalEndDateTime, True)

        ' A null or DBNull scalar is treated like a zero count, and no transfusion line is
        ' printed.
        result = ICLADO.ExecScalar(sql, Nothing, False)

        If result IsNot Nothing AndAlso Not IsDBNull(result) Then
            num = GenericADO.DbInt(result)

            ' With a zero count, only the CBC output from above appears.
            If num > 0 Then
                ' The date query repeats the count query's filter, so the "Last" date always
                ' belongs to the set of rows just counted.
                sql = "Select Max(StartDate) from NrsIVs where OrgID = " & GenericADO.SQLStr(Infant.OrgID) & " AND PatientID = " & GenericADO.SQLInt(Infant.PatientID) & " AND AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) & " AND Revised = 0 " & " AND BloodProduct = 'Whole blood' and StartDate <= " & GenericADO.SQLDate(DataRetrievalEndDateTime, True)

                dtResult = ICLADO.ExecScalar(sql, Nothing, False)

                If dtResult IsNot Nothing AndAlso Not IsDBNull(dtResult) Then

                    ' The count sets the noun's number. For example, 1 gives "1 Whole Blood
                    ' Transfusion, Last: <date>", while 3 gives "3 Whole Blood Transfusions, Last:
                    ' <date>".
                    If num = 1 Then
                        myline = ToStrISO(num) & " Whole Blood Transfusion, Last: " & ToStrISODateFmt(GenericADO.DbDate(dtResult))
                    Else
                        myline = ToStrISO(num) & " Whole Blood Transfusions, Last: " & ToStrISODateFmt(GenericADO.DbDate(dtResult))
                    End If
                    If myline.Length > 0 Then
                        ' In DAR format the line gets a "D:  " prefix. The non-flowsheet variant
                        ' never adds this prefix.
                        If DarFormat Then
                            myline = "D:  " & myline
                        End If
                        Print_Line(myline, 3, LineTypeEnum.DataLine)
                    End If
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' The non-flowsheet variant reads the Transfusions table and compares DataDate through
    ''' SQLDateTime instead of SQLDate. It has no Revised filter, so every matching row up to
    ''' DataRetrievalEndDateTime is counted.
    ''' </summary>
    Private Sub Format_Anemia_Lines_Without_NursingFlowsheet()
        Dim myline As String
        Dim num As Integer
        Dim result As Object
        Dim dtResult As Object
        Dim sql As String

        Format_Anemia_Line_Get_CBC()

        sql = "Select Count(PatientID) from Transfusions where  OrgID = " & GenericADO.SQLStr(Infant.OrgID) & " AND PatientID = " & GenericADO.SQLInt(Infant.PatientID) & " AND AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) & " AND BloodProduct = 'Whole blood' and DataDate <= " & GenericADO.SQLDateTime(DataRetrievalEndDateTime, True)

        result = ICLADO.ExecScalar(sql, Nothing, False)

        If result IsNot Nothing AndAlso Not IsDBNull(result) Then
            num = GenericADO.DbInt(result)

            If num > 0 Then
                ' This query uses the same OrgID, PatientID, AdmitID, product and end-date limits
                ' as the count, so the latest date comes from the counted rows.
                sql = "Select Max(DataDate) from Transfusions where  OrgID = " & GenericADO.SQLStr(Infant.OrgID) & " AND PatientID = " & Infant.PatientID & " AND AdmitID = " & Infant.ActiveAdmission.AdmitID & " AND BloodProduct = 'Whole blood' and DataDate <= " & GenericADO.SQLDateTime(DataRetrievalEndDateTime, True)

                dtResult = ICLADO.ExecScalar(sql, Nothing, False)

                If dtResult IsNot Nothing AndAlso Not IsDBNull(dtResult) Then

                    If num = 1 Then
                        myline = ToStrISO(num) & " Whole Blood Transfusion, Last: " & ToStrISODateFmt(GenericADO.DbDate(dtResult))
                    Else
                        myline = ToStrISO(num) & " Whole Blood Transfusions, Last: " & ToStrISODateFmt(GenericADO.DbDate(dtResult))
                    End If
                    If myline.Length > 0 Then
                        ' The line is printed with the same arguments as in the flowsheet variant,
                        ' but without any DAR prefix.
                        Print_Line(myline, 3, LineTypeEnum.DataLine)
                    End If
                End If

            End If
        End If

    End Sub

End Class
End Namespace
