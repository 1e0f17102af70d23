Imports C1.C1Excel
Imports Garvefen.ICL.Controls
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinDataSource
Imports Infragistics.Win.UltraWinTree.Sorting
Imports C1.Win.C1TrueDBGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinEditors
Imports Garvefen
Imports Garvefen.ICL
Imports Garvefen.ICL
Imports Garvefen.ICL.Windows.Forms


Namespace NNM
Partial Public Class frmDataExtract
    Inherits frmNNMCfgBase

    Private _PONGFirstFeedingDOL As Long
    Private _UrineOverFirst12hrsPostAdmit As Decimal
    ''' <summary>
    ''' Emits the date of the first flowsheet day, in table order, with fortifier volume above zero.
    ''' Nothing is emitted if no day has any.
    ''' </summary>
    Private Sub BreastMilkFortifierFirstUsed()

        LoadServiceStayFlowsheetDays()
        LoadEnteralFeeds()

        For Each dRow As DataRow In _dtServiceStayFlowsheetDays.Rows

            If DbDec(dRow("BreastMilkFortifierML")) > 0 Then
                Dim Flowsheetdaydate As Date = DbDate(dRow("FlowsheetDate")).Date
                CreateSimpleDataPoint(_AltAbbreviation, Flowsheetdaydate.ToStrISODateFmt(), "string")
                Exit Sub
            End If

        Next

    End Sub

    Private Sub FeedingsFullDay()

        LoadServiceStayFlowsheetDays()
        LoadEnteralFeeds()
        LoadIVs()

        For Each dRow As DataRow In _dtServiceStayFlowsheetDays.Rows

            ' A day qualifies when there is any enteral volume or breastfeeding and zero TPN,
            ' other IV and lipid calories together.
            If (DbDec(dRow("BreastMilkML")) + DbDec(dRow("NonBreastMilkML")) > 0 Or DbDec(dRow("BreastMinutes")) > 0) AndAlso DbDec(dRow("CaloriesTPN24hr")) + DbDec(dRow("OtherIVCalories")) + DbDec(dRow("IVLipidCalories")) = 0 Then
                Dim Flowsheetdaydate As Date = DbDate(_dtServiceStayFlowsheetDays.Rows(_dtServiceStayFlowsheetDays.Rows.IndexOf(dRow))("FlowsheetDate")).Date
                CreateSimpleDataPoint(_AltAbbreviation, Flowsheetdaydate.ToStrISODateFmt(), "string")
                Exit Sub
            End If

        Next

    End Sub

    ''' <summary>
    ''' Counts only days with HyperalML above zero. It always emits a value, 0 when there are none.
    ''' </summary>
    Private Sub TPNDays()

        ' number of days on either IV or Parenteral nutrition of any kind
        LoadServiceStayFlowsheetDays()
        LoadIVs()

        Dim IVDays As Integer = 0

        For Each dRow As DataRow In _dtServiceStayFlowsheetDays.Rows
            If DbDec(dRow("HyperalML")) > 0 Then
                IVDays = IVDays + 1
            End If

        Next

        CreateSimpleDataPoint(_AltAbbreviation, IVDays.ToString(), "string")

    End Sub

    Private Sub NICUDays()

        ' number of Days in the NICU - code only works if full data entry of admissions and discharges has taken palce for this baby's stays

        Dim NICUDays As Long = 0

        Dim dtStays As DataTable = Nothing
        CreateAndFillDt("Select AdmitID, AdmitDate, DischargeDate  " & _
                " from ListInfantHospitalStays " & _
                " where OrgID = " & SQLStr(CurrentUser.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & _
                " order by AdmitDate + AdmitTime ", dtStays)


        ' Start value that no real stay is expected to match, so the first stay is never reduced.
        Dim PrevDischargeDate As Date = #1/1/1955#

        For Each dRow As DataRow In dtStays.Rows

            If Not IsDBNull(dRow("DischargeDate")) Then
                ' Each stay counts both admit and discharge days, so admit on the 3rd and
                ' discharge on the 5th gives 3. A stay with no discharge counts up to today's
                ' server date.
                NICUDays = NICUDays + DateDiff(DateInterval.Day, DbDate(dRow("AdmitDate")), DbDate(dRow("DischargeDate"))) + 1
            Else
                NICUDays = NICUDays + DateDiff(DateInterval.Day, DbDate(dRow("AdmitDate")), SQLServerDateTime().Date) + 1
            End If

            ' A stay admitted on the previous stay's discharge date has the shared day counted
            ' once. Example: 1st–4th is 4, 4th–6th is 3, total 6.
            If DbDate(dRow("AdmitDate")) = PrevDischargeDate Then
                ' same day admit and re-admit
                NICUDays = NICUDays - 1
            End If

            ' A stay without a discharge leaves the previous discharge date in place.
            If Not IsDBNull(dRow("DischargeDate")) Then
                PrevDischargeDate = DbDate(dRow("DischargeDate"))
            End If

        Next

        CreateSimpleDataPoint(_AltAbbreviation, NICUDays.ToString(), "string")

    End Sub


    Private Sub POFeedingsDayFull()

        'day is fully oral with breast feeding or bottle being partially oral, but no NG

        LoadServiceStayFlowsheetDays()
        LoadEnteralFeeds()

        For Each dRow As DataRow In _dtServiceStayFlowsheetDays.Rows

            If (DbDec(dRow("POml")) > 0 Or DbDec(dRow("BreastMinutes")) > 0) AndAlso DbDec(dRow("NGml")) = 0 Then
                Dim Flowsheetdaydate As Date = DbDate(_dtServiceStayFlowsheetDays.Rows(_dtServiceStayFlowsheetDays.Rows.IndexOf(dRow))("FlowsheetDate")).Date
                CreateSimpleDataPoint(_AltAbbreviation, Flowsheetdaydate.ToStrISODateFmt(), "string")
                Exit Sub
            End If

        Next

    End Sub

    Private Sub POFeedingsDayHalf()

        ' take the enteral feeds and see if more than 50% oral feeds PO/(PO +NG)
        ' and report the first date greater tahn or equal to 50% PO

        LoadServiceStayFlowsheetDays()
        LoadEnteralFeeds()

        For Each dRow As DataRow In _dtServiceStayFlowsheetDays.Rows

            ' The guard keeps the ratio's denominator from being zero on days with no PO or NG
            ' volume.
            If DbDec(dRow("POml")) > 0 Or DbDec(dRow("NGml")) > 0 Then
                ' Exactly half counts: 30 mL PO with 30 mL NG gives 0.5.
                If DbDec(dRow("POml")) / (DbDec(dRow("POml")) + DbDec(dRow("NGml"))) >= 0.5 Then
                    Dim Flowsheetdaydate As Date = DbDate(_dtServiceStayFlowsheetDays.Rows(_dtServiceStayFlowsheetDays.Rows.IndexOf(dRow))("FlowsheetDate")).Date
                    CreateSimpleDataPoint(_AltAbbreviation, Flowsheetdaydate.ToStrISODateFmt(), "string")
                    Exit Sub
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Reads _dtNrsIntakes without loading it, so the caller must fill it first. The first
    ''' qualifying row in table order wins, and 0 means no feeding was found.
    ''' </summary>
    Private Sub PONGFirstFeedingDOL()

        ' first feeding day of life where amount is > 0 or recorded minutes > 0 ignore RTE
        ' first day of life where a feeding was given.
        _PONGFirstFeedingDOL = 0

        For Each dRow As DataRow In _dtNrsIntakes.Rows

            If (DbDec(dRow("Amount")) > 0 Or DbDec(dRow("BreastMinutes")) > 0) Then
                Dim FlowsheetDate As Date = DbDate(_dtNrsIntakes.Rows(_dtNrsIntakes.Rows.IndexOf(dRow))("DataDateTime")).Date
                ' Birth date is day of life 1. Infant.BirthDate must have a value or .Value
                ' throws.
                Dim DOL As Long = DateDiff(DateInterval.Day, Infant.BirthDate.Value, FlowsheetDate) + 1
                _PONGFirstFeedingDOL = DOL
                Exit Sub
            End If

        Next

    End Sub

    Private Sub NPOdays()
        ' number of days oral feeds ordered but none given to date - note does not consider if it is a short chunk of feeds that you missed on that day

        LoadServiceStayFlowsheetDays()
        LoadEnteralFeeds()

        Dim NPODays As Integer = 0

        For Each dRow As DataRow In _dtServiceStayFlowsheetDays.Rows
            ' A day counts only with no breastfeeding minutes, and either no PO volume or PO equal
            ' to SAMEASNPOml.
            If DbDec(dRow("BreastMinutes")) = 0 Then
                If DbDec(dRow("POml")) = 0 Then
                    NPODays = NPODays + 1
                ElseIf DbDec(dRow("POml")) = DbDec(dRow("SAMEASNPOml")) Then
                    NPODays = NPODays + 1
                End If
            End If
        Next

        CreateSimpleDataPoint(_AltAbbreviation, NPODays.ToString(), "string")

    End Sub


    Private Sub LoadRespiratory()

        ' loads max O2 percentages used

        LoadServiceStayFlowsheetDays()

        If Infant.PatientID <> _InfantIDforRespiratory Then
            ' Run end is shifted back one minute (1/1440 of a day) more than the start. A run
            ' ending exactly at the flowsheet start time therefore counts only toward the previous
            ' flowsheet day.
            Dim EndOffset As Decimal = CDec(DayFraction + 1 / 1440)
            _dtO2RunAndDetails = Nothing
            ' Subtracting DayFraction and converting through varchar style 1 drops the time, so
            ' each timestamp maps to its flowsheet day. Open runs end at the current server date.
            ' Only runs with a detail row where Revised = 0 are returned, one row per detail.
            CreateAndFillDt("select InfantO2TherapyRuns.InfantO2TherapyRunID, " & _
                                    "convert(datetime, convert(varchar,(Startdate + Starttime) - " & DayFraction & ",1)) as FlowsheetDayRunStartDate, " & _
                                    "isnull(convert(datetime,convert(varchar,(Enddate + Endtime) - " & EndOffset & ",1)),dbo.ISOGetDate()) as FlowsheetDayRunEndDate, " & _
                                    " IsVent, IsCPAP, IsCannula, IsHood, InfantO2TherapyRuns.DeliveryMode as RunDeliveryMode, " & _
                                    " convert(datetime, convert(varchar,(DataDate + DataTime) - " & DayFraction & ",1)) as FlowsheetDayDetailDate, " & _
                                    " O2Percent, DataDate + DataTime as DataDateTime " & _
                                    " from InfantO2TherapyRuns " & _
                                    " LEFT JOIN O2DeliveryModes ON InfantO2TherapyRuns.DeliveryMode = O2DeliveryModes.O2DeliveryModeID " & _
                                    " Left Join InfantO2TherapyRunDetails on InfantO2TherapyRunDetails.InfantO2TherapyRunID = InfantO2TherapyRuns.InfantO2TherapyRunID " & _
                                    " where InfantO2TherapyRuns.OrgID = " & SQLStr(CurrentUser.OrgID) & " and InfantO2TherapyRuns.PatientID =" & SQLInt(Infant.PatientID) & " and InfantO2TherapyRunDetails.Revised = 0 " & _
                                    " order by FlowsheetDayRunStartDate ", _dtO2RunAndDetails)

            ' With no O2 rows the cache ID is not set, so the next call queries again.
            If _dtO2RunAndDetails.Rows.Count = 0 Then
                Exit Sub
            End If

            Dim InfantO2TherapyRunIDWalker As Integer = 0
            For Each dRow As DataRow In _dtO2RunAndDetails.Rows
                ' Each run is expanded into days once, when its ID first appears. This relies on a
                ' run's detail rows being adjacent, which the ordering by run start gives.
                If DbInt(dRow("InfantO2TherapyRunID")) <> InfantO2TherapyRunIDWalker Then
                    'get the Flowsheet Days between start and stops

                    Dim DayWalker As Date = DbDate(dRow("FlowsheetDayRunStartDate"))

                    Dim RunEndDate As Date = DbDate(dRow("FlowsheetDayRunEndDate"))


                    ' Both the start and end flowsheet days of the run are included. Days without
                    ' a loaded flowsheet row are skipped.
                    While DayWalker <= RunEndDate

                        Dim FlowsheetFilter As String = "FlowsheetDate = " & SQLDate(DayWalker, True)
                        Dim FlowsheetDayRows() As DataRow = _dtServiceStayFlowsheetDays.Select(FlowsheetFilter)

                        If FlowsheetDayRows.Count <> 0 Then
                            Dim FlowsheetDayRow As DataRow = FlowsheetDayRows(0)
                            If DbBool(dRow("IsVent")) Then
                                FlowsheetDayRow("VentUsed") = True
                            End If
                            If DbBool(dRow("IsCPAP")) Then
                                FlowsheetDayRow("CPAPUsed") = True
                            End If
                            If DbBool(dRow("IsCannula")) Then
                                FlowsheetDayRow("NasalCanulaUsed") = True
                            End If
                            If DbBool(dRow("IsHood")) Then
                                FlowsheetDayRow("HoodUsed") = True
                            End If
                            ' Needs _dtO2RunAndDetails still filled, so it must be cleared only
                            ' after this loop.
                            SetO2Percentages(FlowsheetDayRow, DbInt(dRow("InfantO2TherapyRunID")))
                        End If
                        DayWalker = DateAdd(DateInterval.Day, 1, DayWalker)

                    End While

                    InfantO2TherapyRunIDWalker = DbInt(dRow("InfantO2TherapyRunID"))
                End If
            Next

            ' The cache ID is set only after every run has been applied. A second call for the
            ' same infant does nothing, and the day flags it set stay on the flowsheet rows.
            _InfantIDforRespiratory = Infant.PatientID
            _dtO2RunAndDetails = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Finds the highest O2Percent of one run that applies on this flowsheet day. The result only
    ''' ever raises the day's maxima, so several runs on one day keep the largest value.
    ''' </summary>
    Private Sub SetO2Percentages(ByRef FlowsheetDayRow As DataRow, ByVal InfantO2TherapyRunID As Integer)
        ' note assumes the day is different then the run
        ' dont have to worry about hours <24 or >=24 by definition
        ' note priority of RowFilter for max
        ' check to see if flowsheet time matches : StartTime or End Time
        ' cases:
        ' day is later then the Flowsheet Day 
        ' day is earlier then flowsheet day
        ' day is equal to flowsheet day
        '   on flowsheet start time = day start time <- the last event from previous day and the first event in the flowsheet day
        '   on flowsheet end time not = day start time <- the first event in the next flowsheet day because it IsNot the last event of the flowsheet day
        ' where o2 percent of the row > max o2 percent of day

        Dim FlowsheetTime As DateTime = DbDate(NNMConfigItem("FlowSheetStartTime"))

        Dim dtRDetails As DataTable
        Dim dvRDetails As New DataView(_dtO2RunAndDetails)
        dvRDetails.RowFilter = "InfantO2TherapyRunID = " & SQLInt(InfantO2TherapyRunID)
        dvRDetails.Sort = "DataDateTime desc"

        dtRDetails = dvRDetails.ToTable

        Dim CurD As Date = DbDate(FlowsheetDayRow("FlowsheetDate")).Date

        Dim Maxo2percent As Decimal = 0
        Dim RD2Row As DataRow = Nothing
        Dim IndexOfFirstRowLaterThan0000OnCurrentFlowsheet As Integer = 0

        For ctr = 0 To dtRDetails.Rows.Count - 1
            RD2Row = dtRDetails.Rows(ctr)

            If DbDate(RD2Row("FlowsheetDayDetailDate")).Date <= CurD Then

                ' we don't care about records gt CurD these events are for the next day
                If DbDate(RD2Row("FlowsheetDayDetailDate")).Date = CurD Then

                    If DbDec(RD2Row("O2Percent")) > Maxo2percent Then
                        Maxo2percent = DbDec(RD2Row("O2Percent"))
                    End If
                    IndexOfFirstRowLaterThan0000OnCurrentFlowsheet = ctr
                ElseIf IndexOfFirstRowLaterThan0000OnCurrentFlowsheet = 0 Then

                    If DbDec(RD2Row("O2Percent")) > Maxo2percent Then
                        Maxo2percent = DbDec(RD2Row("O2Percent"))
                        Exit For
                    End If

                ElseIf DbDate(dtRDetails.Rows(ctr - 1)("DataDateTime")).TimeOfDay = FlowsheetTime.TimeOfDay Then
                    ' if the last event is on the flowsheet endtime of the flowsheet day then
                    ' or new greater o2percent in less then 24 hrs
                    Exit For
                ElseIf DbDec(RD2Row("O2Percent")) > Maxo2percent Then
                    Maxo2percent = DbDec(RD2Row("O2Percent"))
                    Exit For
                End If

            End If

        Next

        ' attach max percentage to row
        Dim IsHood As Boolean = DbBool(dtRDetails.AsEnumerable()(0)("IsHood"))

        If Maxo2percent > DbDec(FlowsheetDayRow("O2MaxPercent")) Then
            FlowsheetDayRow("O2MaxPercent") = Maxo2percent
        End If

        ' Delivery flags come from the run's columns, so any detail row of the run gives them. The
        ' table has at least one row because the run ID came from _dtO2RunAndDetails.
        If DbBool(dtRDetails.AsEnumerable()(0)("IsCannula")) AndAlso Maxo2percent > DbDec(FlowsheetDayRow("NasalCanulaMaxO2percent")) Then
            FlowsheetDayRow("NasalCanulaMaxO2percent") = Maxo2percent
        End If

        If DbBool(dtRDetails.AsEnumerable()(0)("IsHood")) AndAlso Maxo2percent > DbDec(FlowsheetDayRow("HoodMaxO2percent")) Then
            FlowsheetDayRow("HoodMaxO2percent") = Maxo2percent
        End If


    End Sub

    Private Sub VentO2days()


        LoadServiceStayFlowsheetDays()
        LoadRespiratory()

        Dim ResSelect As String = "VentUsed = true"
        Dim VentteDays() As DataRow = _dtServiceStayFlowsheetDays.Select(ResSelect)
        Dim rslt As Integer = VentteDays.Length
        CreateSimpleDataPoint(_AltAbbreviation, rslt.ToString(), "string")


    End Sub

    Private Sub CPAPO2days()
        LoadServiceStayFlowsheetDays()
        LoadRespiratory()

        '  CPAP in this code, means not on a vent mode does not mean less than the cpap O2 percent
        Dim ResSelect As String = "CPAPUsed = True and VentUsed = False"
        Dim CPAPTtDays() As DataRow = _dtServiceStayFlowsheetDays.Select(ResSelect)
        Dim rslt As Integer = CPAPTtDays.Length

        CreateSimpleDataPoint(_AltAbbreviation, rslt.ToString(), "string")


    End Sub


    Private Sub NasalCanulaO2Days()
        LoadServiceStayFlowsheetDays()
        LoadRespiratory()

        ' Requires more than 21%, room air, on the cannula, and excludes CPAP and vent days.
        Dim ResSelect As String = "NasalCanulaUsed = true and NasalCanulaMaxO2percent > 21  and CPAPUsed = False and VentUsed = False"
        Dim NCOTtDays() As DataRow = _dtServiceStayFlowsheetDays.Select(ResSelect)
        Dim rslt As Integer = NCOTtDays.Length

        CreateSimpleDataPoint(_AltAbbreviation, rslt.ToString(), "string")

    End Sub

    Private Sub HoodO2Days()

        LoadServiceStayFlowsheetDays()
        LoadRespiratory()

        ' Hood days also exclude days already counted as nasal cannula days above 21%. Vent, CPAP,
        ' cannula and hood thus form an order where each day counts at most once.
        Dim ResSelect As String = "HoodUsed = true and HoodMaxO2percent > 21 and " &
            "(NasalCanulaUsed = false or (NasalCanulaUsed = true and NasalCanulaMaxO2percent <= 21))  and CPAPUsed= False and VentUsed= False"
        Dim HoodTtDays() As DataRow = _dtServiceStayFlowsheetDays.Select(ResSelect)
        Dim rslt As Integer = HoodTtDays.Length

        CreateSimpleDataPoint(_AltAbbreviation, rslt.ToString(), "string")

    End Sub

    Private Sub O2Days()

        ' defn days on oxygen by any modality or mode. o2 percent > 21 or cpap or vent, does not require HOOD O2 was used before we classify it an O2 day
        LoadServiceStayFlowsheetDays()
        LoadRespiratory()

        ' Each day counts once however many modes match. Hood and cannula need more than 21%, CPAP
        ' and vent need no percentage.
        Dim ResSelect As String = "HoodMaxO2percent > 21 or " &
         "NasalCanulaMaxO2percent > 21  or CPAPUsed = True or VentUsed = true"
        Dim OxygenDays() As DataRow = _dtServiceStayFlowsheetDays.Select(ResSelect)
        Dim rslt As Integer = OxygenDays.Length

        CreateSimpleDataPoint(_AltAbbreviation, rslt.ToString(), "string")

    End Sub

    Private Sub CVLdays()

        LoadServiceStayFlowsheetDays()
        LoadIVs()
        LoadNursingCares()

        Dim ResSelect As String = "CVLUsed = true"
        Dim CVLDays() As DataRow = _dtServiceStayFlowsheetDays.Select(ResSelect)
        Dim rslt As Integer = CVLDays.Length

        CreateSimpleDataPoint(_AltAbbreviation, rslt.ToString(), "string")

    End Sub

    Private Sub PCVCdays()

        ' PCVC = peripherally inserted central venous catheter

        LoadServiceStayFlowsheetDays()
        LoadIVs()
        LoadNursingCares()

        Dim ResSelect As String = "PCVCUsed = true"
        Dim PCVCDays() As DataRow = _dtServiceStayFlowsheetDays.Select(ResSelect)
        Dim rslt As Integer = PCVCDays.Length

        CreateSimpleDataPoint(_AltAbbreviation, rslt.ToString(), "string")

    End Sub

    Private Sub UACdays()

        ' UAC = Umbilical Artery Line

        LoadServiceStayFlowsheetDays()
        LoadIVs()
        LoadNursingCares()

        Dim ResSelect As String = "UACUsed = true"
        Dim UACDays() As DataRow = _dtServiceStayFlowsheetDays.Select(ResSelect)
        Dim rslt As Integer = UACDays.Length

        CreateSimpleDataPoint(_AltAbbreviation, rslt.ToString(), "string")

    End Sub


    Private Sub UVCdays()

        ' UVC = Umbilical Venous Catheter

        LoadServiceStayFlowsheetDays()
        LoadIVs()
        LoadNursingCares()

        Dim ResSelect As String = "UVCUsed = true"
        Dim UVCDays() As DataRow = _dtServiceStayFlowsheetDays.Select(ResSelect)
        Dim rslt As Integer = UVCDays.Length

        CreateSimpleDataPoint(_AltAbbreviation, rslt.ToString(), "string")

    End Sub

    ''' <summary>
    ''' Loads the day flags only and emits no data point.
    ''' </summary>
    Private Sub LineInPlace()
        ' any kind of line
        LoadServiceStayFlowsheetDays()
        LoadIVs()
        LoadNursingCares()
    End Sub

    ''' <summary>
    ''' Sets line flags on the flowsheet day of each care entry for the current infant, once per
    ''' infant. Flags are only ever set to True, so entries on one day add together.
    ''' </summary>
    Public Sub LoadNursingCares()


        ' records the lines used and in place for each day by life day
        ' for each infant by infant ID


        LoadServiceStayFlowsheetDays()

        If Infant.PatientID <> _InfantIDforNursingCares Then
            Dim dtCares As DataTable = Nothing
            ' The Revised = 0 filter on NrsWounds means only care entries with a wound row are
            ' returned.
            CreateAndFillDt("Select " &
                             " convert(datetime, convert(varchar,(DataDate + DataTime) - " & DayFraction & ",1)) as FlowsheetEntryDate,  " & _
                             " InternalLocation " & _
                             " from NrsNursingCares " &
                             " Left join NrsWounds on NrsWounds.NrsNursingCaresID = NrsNursingCares.NrsNursingCaresID " &
                             " where NrsNursingCares.OrgID = " & SQLStr(CurrentUser.OrgID) & " and NrsNursingCares.PatientID =" & Infant.PatientID & " and NrsNursingCares.Revised = 0 and  NrsWounds.Revised = 0 " &
                             "Order by DataDate + DataTime", dtCares)

            Dim Lifedayrow As DataRow = Nothing
            For Each dRow As DataRow In dtCares.Rows
                ' add infant CV days info for this lifedate - create the row

                Dim FlowsheetFilter As String = "FlowsheetDate = " & SQLDate(DbDate(dRow("FlowsheetEntryDate")), True)
                Dim FlowsheetDayRows() As DataRow = _dtServiceStayFlowsheetDays.Select(FlowsheetFilter)
                If FlowsheetDayRows.Count <> 0 Then
                    Lifedayrow = FlowsheetDayRows(0)
                    ' Entries without an InternalLocation, or whose flowsheet day is not loaded,
                    ' change nothing.
                    If Not IsDBNull(dRow("InternalLocation")) Then
                        ' LineInPlace, CVLDays
                        If IsDataExtractFlowsheetCodeType("LineInPlace", "WoundSite", DbStr(dRow("InternalLocation"))) = True Then
                            Lifedayrow("LineInPlace") = True
                        End If
                        If IsDataExtractFlowsheetCodeType("CVLDays", "WoundSite", DbStr(dRow("InternalLocation"))) = True Then
                            Lifedayrow("CVLused") = True
                        End If
                        ' PCVCUsed, UACUsed, UVCUsed
                        If IsDataExtractFlowsheetCodeType("PCVCDays", "WoundSite", DbStr(dRow("InternalLocation"))) = True Then
                            Lifedayrow("PCVCused") = True
                        End If
                        If IsDataExtractFlowsheetCodeType("UACDays", "WoundSite", DbStr(dRow("InternalLocation"))) = True Then
                            Lifedayrow("UACused") = True
                        End If
                        If IsDataExtractFlowsheetCodeType("UVCDays", "WoundSite", DbStr(dRow("InternalLocation"))) = True Then
                            Lifedayrow("UVCused") = True
                        End If
                    End If
                End If

            Next

            _InfantIDforNursingCares = Infant.PatientID
            dtCares = Nothing

        End If


    End Sub

    ''' <summary>
    ''' Stores the figure in _UrineOverFirst12hrsPostAdmit and emits no data point. It runs once per
    ''' infant.
    ''' </summary>
    Public Sub LoadOutputs()

        ' Loads urine output first 12 hours post admit
        ' when day is midnight - subtract DayFraction from Day.Time and see if it matches

        LoadServiceStayFlowsheetDays()
        If Infant.PatientID <> _InfantIDforOutputs Then
            Dim dtOutputs As DataTable = Nothing
            CreateAndFillDt("Select datadate + datatime as DataDateTime, " & _
                         " convert(datetime, convert(varchar,(DataDate + DataTime) - " & DayFraction & ",1)) as FlowsheetEntryDate, " & _
                         "  AdmitID, UrineCC" & _
                         " from NrsOutputs " & _
                         " where OrgID = " & SQLStr(CurrentUser.OrgID) & " and PatientID =" & Infant.PatientID & " and Revised = 0 " & _
                         " Order by DataDate + DataTime", dtOutputs)

            ' Every output timed up to and including 12 hours after _FirstAdmitDateTime is summed,
            ' with no lower bound. The caller must set _FirstAdmitDateTime first.
            Dim Time12hrsPastAdmit As DateTime = _FirstAdmitDateTime.AddHours(12)
            Dim TimeFilter As String = " DataDateTime <= " & SQLDateTime(Time12hrsPastAdmit, True)

            _UrineOverFirst12hrsPostAdmit = DbDec(dtOutputs.Compute("Sum(UrineCC)", TimeFilter))
            ' need to find birthweight prior to this time
            Dim Flowsheetdate As Date = _FirstAdmitDateTime.AddDays(DayFraction * -1).Date
            Dim BW As Decimal = WorkingWeightForFlowsheetDate(Infant.PatientID, DayFraction, Flowsheetdate)
            If BW > 0 Then
                ' Converts the total to mL per kg per hour. Example: 24 mL and 1500 g give 24 /
                ' 1.5 / 12 = 1.33.
                _UrineOverFirst12hrsPostAdmit = (_UrineOverFirst12hrsPostAdmit / (BW / 1000)) / 12
            Else
                ' -1 marks that no positive working weight was found for the admit's flowsheet
                ' day.
                _UrineOverFirst12hrsPostAdmit = -1
            End If

            _InfantIDforOutputs = Infant.PatientID
            dtOutputs = Nothing

        End If


    End Sub


End Class
End Namespace
