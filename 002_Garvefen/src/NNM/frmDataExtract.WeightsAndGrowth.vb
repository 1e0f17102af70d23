Imports System.Xml


Namespace NNM
Partial Public Class frmDataExtract
    Inherits frmNNMCfgBase


    'Variables for the encounter date range
    Private _FirstAdmitDateTime As DateTime
    Private _LastDischargeDateTime As DateTime?
    Private _AltAbbreviation As String

    Private _dtDOLdays As DataTable
    Private _dtWeightsAndAges As DataTable
    Private _dtFormulaClassifications As DataTable


    Private _RegainBirthWtDay As Int32
    Private _RegainBirthWtDayWeight As Decimal

    Private _ActualWeight As Decimal
    Private _ActualWeightDate As DateTime?

#Region "DataPointCalcs"

    Private Sub CreateSimpleDataPoint(ByVal DPName As String, ByVal DPValue As String, ByVal DPFormat As String, Optional ByVal DPParent As Object = Nothing)

        'DPName - Data point name.  This will become the XML element name
        'DPValue - The value of the data point
        'DPFormat - This should be one of the following: 
        '           String - Character data stored as a string
        'DPFormat - This should be one of the following:
        '           String - Character data stored as a string (enclosed in quotes)
        '           Number - Integer or decimal number (not in quotes)
        '           Date/Time - Date or DateTime value (not in quotes)
        'DPParent  This paraemter is used to support hierarchical relationships for output such as CSV
        '           Tree views can have multiple levels of children.  Other hierarchies with multiple recrds (birth history)
        '           These tables need to have separate records for the child records.  That is why a record is needed after
        '           The hierarchical tree is complete.  DP

        Select Case OutputType
            ' Only XML output writes anything; other output types produce no data point.
            Case OutputOption.XML
                'DataPoint value is optional
                If Trim(DPValue) <> "" Then
                    MyXMLwriter.WriteElementString(DPName, DPValue)
                End If

        End Select

    End Sub


    Private Sub LowestPh()
        Dim dt As DataTable = Nothing

        ' Only an upper bound is applied, so every ABG up to 12 hours after the first admission is
        ' included, even ones recorded before it.
        ICLADO.CreateAndFillDt("Select min(Ph) as LowPh from NrsBloodGases where " &
                                    " OrgID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID) &
                                    " and PatientID = " & GenericADO.SQLInt(Infant.PatientID) &
                                    " And DataDate + DataTime <= " & GenericADO.SQLStr(DateAdd(DateInterval.Hour, 12, _FirstAdmitDateTime)) &
                                    " And Type = 'ABG'", dt, Nothing)

        If dt.Rows.Count > 0 Then
            Dim row As DataRow = dt.Rows(0)
            ' min() over no matching rows still returns one row, holding NULL, which this check
            ' skips.
            If Not IsDBNull(row("LowPh")) Then
                CreateSimpleDataPoint(_AltAbbreviation, GenericADO.DbDec(row("LowPh")).ToStrISODecimalPlaces(-1, "NrsBloodGases", "Ph"), "string", Nothing)
            End If
        End If
    End Sub

    Private Sub BloodStoolDays()
        Dim StoolTypeCodes As String
        StoolTypeCodes = BuildDataExtractFlowsheetCodeList("BloodStoolDays", "StoolType")

        Dim StoolTypeDayCount As Int32
        StoolTypeDayCount = CountStoolTypeFlowsheetDays(StoolTypeCodes)


        CreateSimpleDataPoint(_AltAbbreviation, StoolTypeDayCount.ToStrISO, "string", Nothing)

    End Sub
    Private Function CountStoolTypeFlowsheetDays(ByVal StoolType As String) As Int32
        'count distinct flowsheet dates where the stool type was blood, because data is flowsheeted

        Dim dt As DataTable = Nothing
        ' Subtracting DayFraction shifts each entry back by that fraction of a day before convert
        ' style 1 drops the time. With DayFraction 0.25, a 03:00 entry on the 5th counts toward
        ' the 4th's flowsheet date.
        ICLADO.CreateAndFillDt("select count(distinct (convert (varchar,(datadate + datatime) - " & DayFraction & ",1))) as FlowsheetDayCount" &
                                 " from NrsOutputs  " &
                                 " cross apply BuildNrsChildTable('StoolType',InternalStoolType)" &
                                 " where OrgID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID) &
                                 " and PatientID =" & Infant.PatientID &
                                 " and Revised = 0 and  FSCodeID IN (" & StoolType & ") ", dt, Nothing)

        ' A count query always returns exactly one row, even when nothing matches, so Rows(0) is
        ' always present.
        CountStoolTypeFlowsheetDays = GenericADO.DbInt(dt.Rows(0)("FlowsheetDayCount"))
    End Function



    Private Function BuildDataExtractFlowsheetCodeList(ByVal dataPointCode As String, categoryID As String) As String
        'This routine gets a comma delimited list of nursing flowsheet codes from the data point translations table
        'for the given data point and category.
        ' The function returns the string for the purpose of an SQL - IN Statement
        'This is subject to change

        Dim dt As DataTable = Nothing
        Dim StrList As String = ""

        ICLADO.CreateAndFillDt("select NursingFlowsheetCodeID from datapointtranslations  where datapointcodeid = " & GenericADO.SQLStr(dataPointCode) _
                               & " and CategoryID = " & GenericADO.SQLStr(categoryID), dt, Nothing)

        For Each row As DataRow In dt.Rows
            StrList = CCM(StrList, GenericADO.DbStr(row("NursingFlowSheetCodeID")), ",")
        Next
        If StrList = "" Then
            ' Keeps the IN list non-empty when no translations exist, because an empty IN () is
            ' not valid SQL.
            BuildDataExtractFlowsheetCodeList = "-99999"
        Else
            BuildDataExtractFlowsheetCodeList = StrList
        End If

    End Function
    Private Sub BloodStoolDaysDiscrete()
        'count flowsheet dates where the stool type was blood,
        ' consider all discrete flowsheet events on the same date negating the influence of multiple events by the same nurse

        Dim StoolTypeCodes As String
        StoolTypeCodes = BuildDataExtractFlowsheetCodeList("BloodStoolDaysDiscrete", "StoolType")
        Dim StoolTypeDayCount As Int32
        StoolTypeDayCount = CountStoolTypeDiscreteFlowsheetDays(StoolTypeCodes)

        CreateSimpleDataPoint(_AltAbbreviation, StoolTypeDayCount.ToStrISO, "string", Nothing)

    End Sub
    Public Function CountStoolTypeDiscreteFlowsheetDays(ByVal StoolType As String) As Int32

        'Get a list of data records reflecting a consolidation of the data to one data value per flowsheet date because the data records can be 
        'flowsheeted more than once (even multiple times) per day

        Dim StoolTypeEventCount As Int32 = 0

        ' Sentinel far enough back that the first row is never the day after it, so the first date
        ' always starts a run.
        Dim PreviousFlowsheetDate As DateTime = #1/1/1960#

        Dim dt As DataTable = Nothing
        ICLADO.CreateAndFillDt("select distinct convert(datetime, convert (varchar,(datadate + datatime) - " & DayFraction & ",1)) as FlowsheetDate" &
                               " from NrsOutputs " &
                               " cross apply BuildNrsChildTable('StoolType',InternalStoolType) " &
                               " Where NrsOutputs.OrgID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID) &
                                " and PatientID =" & Infant.PatientID &
                                " and Revised = 0 and  FSCodeID IN (" & StoolType & ") " &
                               " Order by FlowsheetDate", dt, Nothing)


        'This code counts the runs of consecutive flowsheet days
        For Each row As DataRow In dt.Rows
            ' A date adds to the count only when it is not the day after the previous date, so a
            ' run of consecutive flowsheet dates counts once. For example, dates 3, 4, 5 and 9 of
            ' a month give 2.
            If GenericADO.DbDate(row("FlowsheetDate")) <> PreviousFlowsheetDate.AddDays(1) Then
                StoolTypeEventCount += 1
            End If
            PreviousFlowsheetDate = GenericADO.DbDate(row("FlowsheetDate"))

        Next

        CountStoolTypeDiscreteFlowsheetDays = StoolTypeEventCount
    End Function


    Private Function WorkingWeightForFlowsheetDate(ByVal InfantID As Long, ByVal DayFraction As Decimal, ByVal FlowsheetDate As DateTime) As Decimal

        ' -1 means no weight was found; callers must test for it before using the value.
        Dim WorkingWeight As Decimal = -1
        Dim LatestDateTime As DateTime = DateTime.MinValue
        LoadWeightsAndAges(InfantID, DayFraction)

        For intX = 0 To _dtWeightsAndAges.Rows.Count - 1
            If GenericADO.DbDate(_dtWeightsAndAges.Rows(intX)("FlowsheetDate")) = FlowsheetDate AndAlso GenericADO.DbDate(_dtWeightsAndAges.Rows(intX)("DataDateTime")) > LatestDateTime Then
                'The weight measured on this flowsheet date
                WorkingWeight = GenericADO.DbDec(_dtWeightsAndAges.Rows(intX)("WorkingWeight"))
                LatestDateTime = GenericADO.DbDate(_dtWeightsAndAges.Rows(intX)("DataDateTime"))
            End If
        Next
        ' Falls back only one flowsheet date; if neither date has a weight, -1 is returned.
        If WorkingWeight = -1 Then
            ' No weight for this flowsheet date.  Look for the latest weight measured the previous flowsheet date
            For intX = 0 To _dtWeightsAndAges.Rows.Count - 1
                If GenericADO.DbDate(_dtWeightsAndAges.Rows(intX)("FlowsheetDate")) = FlowsheetDate.AddDays(-1) AndAlso GenericADO.DbDate(_dtWeightsAndAges.Rows(intX)("DataDateTime")) > LatestDateTime Then

                    WorkingWeight = GenericADO.DbDec(_dtWeightsAndAges.Rows(intX)("WorkingWeight"))
                    LatestDateTime = GenericADO.DbDate(_dtWeightsAndAges.Rows(intX)("DataDateTime"))
                End If
            Next
        End If
        Return WorkingWeight
    End Function


    Private Sub GetActualWeightAndDate(ByVal InfantID As Long, ByVal DayFraction As Decimal, ByVal FlowsheetDate As DateTime)
        LoadWeightsAndAges(InfantID, DayFraction)

        _ActualWeight = -1
        _ActualWeightDate = Nothing
        Dim LatestDateTime As DateTime = DateTime.MinValue
        For intX = 0 To _dtWeightsAndAges.Rows.Count - 1
            If GenericADO.DbDate(_dtWeightsAndAges.Rows(intX)("FlowsheetDate")) = FlowsheetDate AndAlso GenericADO.DbDate(_dtWeightsAndAges.Rows(intX)("DataDateTime")) > LatestDateTime Then
                'The weight measured on this flowsheet date
                _ActualWeight = GenericADO.DbDec(_dtWeightsAndAges.Rows(intX)("Weight"))
                ' Time is dropped so the stored date compares by calendar day.
                _ActualWeightDate = GenericADO.DbDate(_dtWeightsAndAges.Rows(intX)("DataDateTime")).Date
                LatestDateTime = GenericADO.DbDate(_dtWeightsAndAges.Rows(intX)("DataDateTime"))
            End If
        Next
        If _ActualWeight = -1 Then
            ' No weight for this flowsheet date.  Look for the latest weight measured the previous flowsheet date
            For intX = 0 To _dtWeightsAndAges.Rows.Count - 1
                If GenericADO.DbDate(_dtWeightsAndAges.Rows(intX)("FlowsheetDate")) = FlowsheetDate.AddDays(-1) AndAlso GenericADO.DbDate(_dtWeightsAndAges.Rows(intX)("DataDateTime")) > LatestDateTime Then
                    'The most recent weight measured on the previous flowsheet date

                    _ActualWeight = GenericADO.DbDec(_dtWeightsAndAges.Rows(intX)("Weight"))
                    _ActualWeightDate = GenericADO.DbDate(_dtWeightsAndAges.Rows(intX)("DataDateTime")).Date
                    LatestDateTime = GenericADO.DbDate(_dtWeightsAndAges.Rows(intX)("DataDateTime"))
                End If
            Next
        End If

    End Sub


    Private Function ActualWeightForCalendarDate(ByVal InfantID As Long, ByVal CalendarDate As DateTime, ByVal CheckPriorDate As Boolean) As Decimal

        Dim ActualWeight As Decimal = -1
        LoadWeightsAndAges(InfantID, DayFraction)

        For intX = 0 To _dtWeightsAndAges.Rows.Count - 1
            If GenericADO.DbDate(_dtWeightsAndAges.Rows(intX)("DataDateTime")).Date = CalendarDate Then
                'The weight measured on this flowsheet date
                ActualWeight = GenericADO.DbDec(_dtWeightsAndAges.Rows(intX)("Weight"))
                ' Jumps past the prior-date fallback once a weight for the calendar date is found.
                GoTo AllSet
            End If
        Next

        If ActualWeight = -1 Then

            ' No weight for this flowsheet date.  Look for the latest weight measured the previous flowsheet date
            If CheckPriorDate Then

                For intX = 0 To _dtWeightsAndAges.Rows.Count - 1
                    If GenericADO.DbDate(_dtWeightsAndAges.Rows(intX)("DataDateTime")).Date = CalendarDate.AddDays(-1) Then

                        ActualWeight = GenericADO.DbDec(_dtWeightsAndAges.Rows(intX)("Weight"))
                        Exit For
                    End If
                Next
            End If
        End If
AllSet:
        Return ActualWeight
    End Function

    Private Sub LoadWeightsAndAges(ByVal InfantID As Long, ByVal DayFraction As Decimal)

        ' The cache is keyed by InfantID only, so a later call with a different DayFraction for
        ' the same infant reuses the FlowsheetDate column computed earlier.
        If _InfantIDforWeightsAndAges <> InfantID Then
            _dtWeightsAndAges = Nothing

            ' Within one calendar date the latest time comes first, so the forward scans below
            ' pick the latest reading of that date.
            ICLADO.CreateAndFillDt("Select WorkingWeight, Weight, " &
                                " DataDate + DataTime as DataDateTime, " &
                              " convert(datetime, convert(varchar,(DataDate + DataTime) - " & DayFraction & ",1)) as FlowsheetDate " &
                              " from Vitals where " &
                              " PatientID = " & InfantID &
                              " and OrgID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID) &
                              " order by DataDate asc, DataTime Desc ", _dtWeightsAndAges, Nothing)

            _dtWeightsAndAges.Columns.Add("DayOfLife", GetType(Decimal))
            _dtWeightsAndAges.Columns.Add("PMA", GetType(String))
            _dtWeightsAndAges.Columns.Add("PMAweeks", GetType(Decimal))

            Dim DOL As Long

            For Each row As DataRow In _dtWeightsAndAges.Rows
                ' Birth date is day of life 1. Born on the 1st and weighed on the 3rd gives DOL 3.
                DOL = DateDiff(DateInterval.Day, Infant.BirthDate.Value, GenericADO.DbDate(row("DataDateTime")).Date) + 1
                row("DayOfLife") = DOL
                row("PMA") = PMAstring(Infant.GestationalAgeTotalDays.Value, Infant.BirthDate.Value, GenericADO.DbDate(row("DataDateTime")).Date)
                row("PMAweeks") = NNMMisc.PMAweeksInteger(Infant.GestationalAgeTotalDays.Value, Infant.BirthDate.Value, GenericADO.DbDate(row("DataDateTime")).Date)
            Next

            RegainBirthWtDay()

            ' Set only after the table and derived columns are complete, so an exception during
            ' loading leaves the ID unchanged and the next call reloads.
            _InfantIDforWeightsAndAges = InfantID
        End If
    End Sub
    Private Sub LoadGrowthVelocities()

        LoadWeightsAndAges(Infant.PatientID, DayFraction)
        LoadDOLandWeightDays()


        'Initialize a private data table to hold the weights and growth velocities for each day of life

        If IsNothing(_dtGrowthVelocities) Then
            _dtGrowthVelocities = New DataTable
            _dtGrowthVelocities.Columns.Add("DOL", GetType(Int32))
            _dtGrowthVelocities.Columns.Add("DOLdate", GetType(DateTime))
            _dtGrowthVelocities.Columns.Add("Weight", GetType(Decimal))
            _dtGrowthVelocities.Columns.Add("7DayGV", GetType(Decimal))
            _dtGrowthVelocities.Columns.Add("RegainBwGV", GetType(Decimal))

        End If

        If Infant.PatientID <> _InfantIDforGrowthVelocities Then
            'Only recalculate if we have to

            _dtGrowthVelocities.Clear()
            Dim intDOL As Int32 = 1
            Dim TempDate As DateTime
            Dim LastDate As DateTime

            ' Day of life counts from 1 at the birth date, matching the DOL used in
            ' LoadWeightsAndAges.
            TempDate = Infant.BirthDate.Value

            If _LastDischargeDateTime.HasValue Then
                LastDate = _LastDischargeDateTime.Value.Date
            Else
                'if it is the most recent encounter, use today's date to count DOL
                LastDate = ICLADO.SQLServerDateTime.Date
            End If

            'Create a data row for every day from birth to the last date that has a measured weight
            While TempDate <= LastDate
                Dim Weight As Decimal
                ' No prior-date fallback here, so a row exists only for calendar days with their
                ' own weight, and velocities pair measured weights only.
                Weight = ActualWeightForCalendarDate(Infant.PatientID, TempDate.Date, False)

                If Weight <> -1 Then
                    Dim row As DataRow = _dtGrowthVelocities.NewRow
                    row("DOL") = intDOL
                    row("DOLdate") = TempDate
                    row("weight") = Weight

                    _dtGrowthVelocities.Rows.Add(row)
                End If
                ' Advances even on days without a weight, so DOL stays aligned to the calendar
                ' date.
                intDOL = intDOL + 1
                TempDate = DateAdd(DateInterval.Day, 1, TempDate)
            End While

            Dim rows() As DataRow

            TempDate = LastDate

            ' Only the last date and the 7 days before it get a 7-day velocity, and each needs a
            ' weight on that date and on exactly 7 days earlier.
            While TempDate >= LastDate.AddDays(-7)

                rows = _dtGrowthVelocities.Select("DOLdate = " & GenericADO.SQLDate(TempDate, True))
                If rows.Count > 0 Then
                    Dim prior7DayDate As DateTime
                    prior7DayDate = TempDate.AddDays(-7).Date
                    Dim priorWt7DayRows() As DataRow
                    priorWt7DayRows = _dtGrowthVelocities.Select("DOLdate = " & GenericADO.SQLDate(prior7DayDate, True))

                    If priorWt7DayRows.Count > 0 Then
                        Dim Avg7DayGV As Decimal

                        ' Weight gain over 7 days, divided by the current weight in thousands,
                        ' then by 7. From 1400 to 1500: 100 / 1.5 / 7 = 9.524 after rounding.
                        Avg7DayGV = ((GenericADO.DbDec(rows(0)("weight")) - _
                                      GenericADO.DbDec(priorWt7DayRows(0)("weight"))) / _
                                      (GenericADO.DbDec(rows(0)("weight")) / 1000)) / 7
                        rows(0)("7DayGV") = System.Math.Round(Avg7DayGV, 3)
                    End If

                End If
                TempDate = TempDate.AddDays(-1)

            End While
            If _RegainBirthWtDay > 0 Then

                Dim RegainRows() As DataRow = _dtGrowthVelocities.Select("DOL = " & GenericADO.SQLInt(_RegainBirthWtDay))


                Dim IndexOfRegainRow As Integer
                ' Starts at the row after the regain day so ElapsedDays is at least 1. This relies
                ' on rows being in DOL order, as they were added day by day, and on a weighed row
                ' existing for _RegainBirthWtDay.
                IndexOfRegainRow = _dtGrowthVelocities.Rows.IndexOf(RegainRows(0)) + 1

                For intX = IndexOfRegainRow To _dtGrowthVelocities.Rows.Count - 1
                    Dim CurrentDataRow As DataRow
                    Dim ElapsedDays As Int32
                    CurrentDataRow = _dtGrowthVelocities.Rows(intX)


                    ElapsedDays = GenericADO.DbInt(CurrentDataRow("DOL")) - _RegainBirthWtDay
                    Dim AvgRegainBwGV As Decimal
                    ' Gain since the regain day, divided by the current weight in thousands, then
                    ' by elapsed days. From 1200 to 1300 over 5 days: 100 / 1.3 / 5 = 15.385 after
                    ' rounding.
                    AvgRegainBwGV = ((GenericADO.DbDec(CurrentDataRow("weight")) - _
                                      _RegainBirthWtDayWeight) / _
                                      (GenericADO.DbDec(CurrentDataRow("weight")) / 1000)) / ElapsedDays
                    CurrentDataRow("RegainBwGV") = System.Math.Round(AvgRegainBwGV, 3)


                Next


            End If

            'Move the 7 day GV and regain birth weight GV to the data day
            Dim dataRowArraySearch() As DataRow = Nothing
            For Each row As DataRow In _dtGrowthVelocities.Rows
                ' Velocities for days that have no row in _dtDOLdays are not carried over.
                dataRowArraySearch = _dtDOLdays.Select("DayOfLife = " & GenericADO.SQLInt(row("DOL")))
                If dataRowArraySearch.Count > 0 Then
                    If Not IsDBNull(row("7DayGV")) Then
                        dataRowArraySearch(0)("GVpast7day") = GenericADO.DbDec(row("7DayGV"))
                    End If
                    If Not IsDBNull(row("RegainBwGV")) Then
                        dataRowArraySearch(0)("GVsinceRegainBirthWeight") = GenericADO.DbDec(row("RegainBwGV"))
                    End If

                End If
            Next
            ' Set last, so an exception during calculation leaves the table to be rebuilt on the
            ' next call.
            _InfantIDforGrowthVelocities = Infant.PatientID
        End If

    End Sub

    Private Function IsClassified(ByVal FieldValue As String, ByVal CodeType As String, ByVal CodeClassifierID As String) As Boolean
        'Check to see if the parameter values are in the code classifications table
        Dim strCodeTypes As String
        strCodeTypes = "('Formulas', 'ProblemCodes')"

        ' Loaded once for the life of the form, covering both code types, and then filtered in
        ' memory for each call.
        If IsNothing(_dtFormulaClassifications) Then
            ICLADO.CreateAndFillDt("Select CodeType, CodeValue, CodeClassifierID from CodeClassifications " &
                                         " where CodeType in " & strCodeTypes, _dtFormulaClassifications, Nothing)
        End If

        Dim strFilterCriteria As String
        strFilterCriteria = "CodeValue = " & GenericADO.SQLStr(FieldValue) & " and " &
                             "CodeClassifierID = " & GenericADO.SQLStr(CodeClassifierID) & " and " &
                             "CodeType = " & GenericADO.SQLStr(CodeType)


        If _dtFormulaClassifications.Select(strFilterCriteria).Count = 0 Then
            Return False
        Else
            Return True
        End If

    End Function

#End Region

End Class


End Namespace
