Option Explicit On
Imports [Global] = Garvefen.NNM.NNMGlobals
Imports CDS = Garvefen.NNM.ClinDocStructure
Imports ICLADO = Garvefen.NNM.IsoClinADO
Imports GenericADO = Garvefen.GenericADO
Imports System.Windows.Forms
Imports GrowthRuleEngine = Garvefen.NNM.InfantGrowthRule
Imports C1.Win.C1SuperTooltip
Imports C1.Win.C1TrueDBGrid
Imports VB6 = Microsoft.VisualBasic
Imports C1.Win.C1Chart
Imports System.Data.OleDb
Namespace NNM
Partial Public Class frmDataExtract
    Inherits Garvefen.NNM.frmNNMCfgBase

    'VAR used to create, fill in, and transfer to Flat:
#Disable Warning IDE0044 ' Add readonly modifier
#Enable Warning IDE0044 ' Add readonly modifier
#Disable Warning IDE0044 ' Add readonly modifier
#Enable Warning IDE0044 ' Add readonly modifier

#Disable Warning IDE0044 ' Add readonly modifier
#Enable Warning IDE0044 ' Add readonly modifier
#Disable Warning IDE0044 ' Add readonly modifier
#Enable Warning IDE0044 ' Add readonly modifier
#Disable Warning IDE0044 ' Add readonly modifier
#Enable Warning IDE0044 ' Add readonly modifier
#Disable Warning IDE0044 ' Add readonly modifier
#Enable Warning IDE0044 ' Add readonly modifier
#Disable Warning IDE0044 ' Add readonly modifier
#Enable Warning IDE0044 ' Add readonly modifier

    ''' <summary>
    ''' Fills head circumference, length and their growth percentiles onto the day-of-life rows.
    ''' LoadDOLandWeightDays runs first so those rows exist. The assessment pass runs only once per
    ''' infant, guarded by _InfantIDforAssess2.
    ''' </summary>
    Private Sub LoadAssess2()
        Call LoadDOLandWeightDays()

        'load head circumfrence and length for every DOL day
        If Infant.PatientID <> _InfantIDforAssess2 Then

            Dim dtassessments As DataTable = Nothing
            ' Only unrevised assessments are read, oldest first. A later measurement on the same
            ' calendar day therefore overwrites an earlier one, so each day ends up with its last
            ' reading. Single quotes in OrgID are doubled before being placed in the literal.
            ICLADO.CreateAndFillDt("Select datadate,  IntHeadCirc, IntLength " & _
                                    " from NrsAssessments " & _
                                    " where OrgID = '" & Replace([Global].CurrentUser.OrgID, "'", "''") & _
                                    "' and PatientID =" & Infant.PatientID & _
                                    " and Revised = 0 " & _
                                    " Order by DataDate + DataTime", dtassessments)

            Dim drToUpd As DataRow = Nothing
            'Load values for the image DOL dataset:
            For Each drAssessment As DataRow In dtassessments.Rows

                ' The match is on calendar date only. An assessment whose date has no day-of-life
                ' row is skipped.
                Dim selCriteria As String = "CalendarDate = " & GenericADO.SQLDate(GenericADO.DbDate(drAssessment("DataDate")), True)
                Dim drarray() As DataRow = _dtDOLdays.Select(selCriteria)

                If drarray.Count() = 0 Then
                    Continue For
                End If

                ' Only the first matching day row is updated.
                drToUpd = drarray(0)

                ' A null measurement leaves the day's existing value as it is. A day can therefore
                ' hold head circumference from one assessment and length from another. The
                ' percentile is computed from the value just written and the assessment date.
                If VB6.IsDBNull(drAssessment("IntHeadCirc")) = False Then
                    drToUpd("HeadCircCurrent") = GenericADO.DbDec(drAssessment("IntHeadCirc"))
                    drToUpd("HeadCircPercentileCurrent") = GrowthPercentile(Infant, GenericADO.DbDec(drToUpd("HeadCircCurrent")), GenericADO.DbDate(drAssessment("DataDate")), GrowthChartEnum.HeadCirc)
                End If
                If VB6.IsDBNull(drAssessment("IntLength")) = False Then
                    drToUpd("LengthCurrent") = GenericADO.DbDec(drAssessment("IntLength"))
                    drToUpd("LengthPercentileCurrent") = GrowthPercentile(Infant, GenericADO.DbDec(drToUpd("LengthCurrent")), GenericADO.DbDate(drAssessment("DataDate")), GrowthChartEnum.Length)
                End If
            Next
            ' Set after the loop, so a later call for the same infant skips the reload.
            _InfantIDforAssess2 = Infant.PatientID
            dtassessments = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Writes a Y or N data point under _AltAbbreviation. The value is Y when at least one maternal
    ''' medication on the infant's pregnancy satisfies the configured rule SQL, and N when none
    ''' does.
    ''' </summary>
    Private Sub MomMed(ByVal DataPointRuleSQL As String)
        'Build query for  mom med/risks that meets the criteria
        'if query completed, create Yes point or no point from resultant RecordSet
        If VB6.Trim(DataPointRuleSQL & "") = "" Then
            ' OK only skips this data point and the extract goes on. Cancel sets
            ' _ExtractWasCancelled and no point is written.
            If MsgBox("No rule was found that defined the " & _AltAbbreviation & " datapoint.  As a result, the data point cannot be extracted.  This may be the result of the software upgrade. " & vbCrLf & vbCrLf & "Please use the data extract setup screen to re-enter a rule for this data point so that it can be extracted.", MsgBoxStyle.OKCancel, "Error Message") = MsgBoxResult.Cancel Then
                _ExtractWasCancelled = True
                Exit Sub
            End If
        Else
            Dim dtMMRQuery As DataTable = Nothing
            ' The rule is wrapped in parentheses so an OR inside it cannot escape the OrgID and
            ' PatientID filter.
            ICLADO.CreateAndFillDt(" select " & " InfMaternalMedID" &
                                                                       " from infmaternalmeds " &
                                   " left join infants on infants.pregnancyid = infmaternalmeds.pregnancyid " &
                                               "  where Infants.OrgID = '" & Replace([Global].CurrentUser.OrgID, "'", "''") &
                                                "' and PatientID =" & Infant.PatientID &
                                                " and (" & DataPointRuleSQL & ")", dtMMRQuery)
            If dtMMRQuery.Rows.Count = 0 Then
                CreateSimpleDataPoint(_AltAbbreviation, "N", "string")
            Else
                CreateSimpleDataPoint(_AltAbbreviation, "Y", "string")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works the same way as MomMed, but tests maternal risk rows on the infant's pregnancy instead
    ''' of medications.
    ''' </summary>
    Private Sub MomRisk(ByVal DataPointRuleSQL As String)
        'Build query for  mom med/risks that meets the criteria
        'if query completed, create Yes point or no point from resultant RecordSet
        If VB6.Trim(DataPointRuleSQL & "") = "" Then
            If MsgBox("No rule was found that defined the " & _AltAbbreviation & " datapoint.  As a result, the data point cannot be extracted.  This may be the result of the software upgrade. " & vbCrLf & vbCrLf & "Please use the data extract setup screen to re-enter a rule for this data point so that it can be extracted.", MsgBoxStyle.OKCancel, "Error Message") = MsgBoxResult.Cancel Then
                _ExtractWasCancelled = True
                Exit Sub
            End If
        Else
            Dim dtMMRQuery As DataTable = Nothing
            ICLADO.CreateAndFillDt(" select " & " InfMaternalRiskID" &
                                   " from infmaternalRisks " &
                                   " left join infants on infants.pregnancyid = infmaternalRisks.pregnancyid " &
                                               "  where Infants.OrgID = '" & Replace([Global].CurrentUser.OrgID, "'", "''") &
                                                "' and PatientID =" & Infant.PatientID &
                                                " and (" & DataPointRuleSQL & ")", dtMMRQuery)
            If dtMMRQuery.Rows.Count = 0 Then
                CreateSimpleDataPoint(_AltAbbreviation, "N", "string")
                Exit Sub
            End If
            CreateSimpleDataPoint(_AltAbbreviation, "Y", "string")
        End If
    End Sub

    ''' <summary>
    ''' Each call adds a new row and never merges with existing rows, so the same intake passed
    ''' twice gives two rows. The intake's Description is stored as Route.
    ''' </summary>
    Private Sub LoadBreastMilkFeeding(ByVal drNrsIntakes As DataRow, ByVal FlowsheetDate As Date, ByVal FlowsheetDay As Integer)
        Dim dr As DataRow = _dtBreastMilkFeedings.NewRow
        dr("InfantID") = Infant.PatientID
        dr("FlowsheetDay") = FlowsheetDay
        dr("DateTime") = GenericADO.DbDate(drNrsIntakes("DataDateTime"))
        dr("BreastMilkType") = GenericADO.DbStr(drNrsIntakes("FormulaName"))
        dr("CaloriesPerOunce") = GenericADO.DbDec(drNrsIntakes("CaloriesPerOunce"))
        dr("FatGramsPerDeciliter") = GenericADO.DbDec(drNrsIntakes("FatGramsPerDeciliter"))
        dr("ProteinGramsPerDeciliter") = GenericADO.DbDec(drNrsIntakes("ProteinGramsPerDeciliter"))
        dr("Route") = GenericADO.DbStr(drNrsIntakes("Description"))
        dr("Amount") = GenericADO.DbDec(drNrsIntakes("Amount"))
        _dtBreastMilkFeedings.Rows.Add(dr)
    End Sub

    ''' <summary>
    ''' Sums intake amounts into one _dtFeeds row per flowsheet day and formula name. Example: 20 mL
    ''' then 25 mL of the same formula on day 3 gives FeedsAmt 45. WorkingWeight is taken only from
    ''' the call that creates the row.
    ''' </summary>
    Private Sub WriteFeed(ByVal drNrsIntakes As DataRow, ByVal FlowsheetDate As Date, ByVal FlowsheetDay As Integer, ByVal FlowsheetDayWeight As Decimal)
        Dim dr As DataRow = Nothing
        ' The formula name is quoted with SQLStr before it goes into the DataTable filter.
        Dim drToUpd() As DataRow = _dtFeeds.Select("FlowsheetDay = " & FlowsheetDay.ToString & " and FeedsType = " & GenericADO.SQLStr(GenericADO.DbStr(drNrsIntakes("FormulaName"))))
        If drToUpd.Count = 0 Then
            dr = _dtFeeds.NewRow
            ' The row is added before its fields are set. The addition on the last line then
            ' starts from the new row's empty FeedsAmt.
            _dtFeeds.Rows.Add(dr)
            dr("InfantID") = Infant.PatientID
            dr("FlowsheetDay") = FlowsheetDay
            dr("WorkingWeight") = FlowsheetDayWeight
        Else
            dr = drToUpd(0)
        End If

        dr("FeedsType") = GenericADO.DbStr(drNrsIntakes("FormulaName"))
        dr("FeedsAmt") = GenericADO.DbDec(dr("FeedsAmt")) + GenericADO.DbDec(drNrsIntakes("Amount"))
    End Sub

    ''' <summary>
    ''' Converts each feed total to an amount per kilogram, using a working weight held in grams.
    ''' Example: 45 mL at 1500 g gives 45 / 1.5 = 30. Rows with no positive weight keep FeedsAmKg
    ''' unset.
    ''' </summary>
    Private Sub WriteFeedsWeightCalc()
        For Each dr As DataRow In _dtFeeds.Rows
            If GenericADO.DbDec(dr("WorkingWeight")) > 0 Then
                dr("FeedsAmKg") = (GenericADO.DbDec(dr("FeedsAmt")) / (GenericADO.DbDec(dr("WorkingWeight")) / 1000))
                ' Rounded to the decimal places configured for nrsIntakes.Amount. The value comes
                ' back as a string and is converted back to a decimal.
                dr("FeedsAmKg") = CDec(ToStrISODecimalPlaces(GenericADO.DbDec(dr("FeedsAmKg")), -1, "nrsIntakes", "Amount"))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Records each gap of more than 12 hours between consecutive feeds that had volume or breast
    ''' minutes, plus a trailing gap up to now. Example: feeds at 08:00 and 22:00 differ by 14
    ''' hours, so one episode runs from 08:00 to 22:00. The table is created once and cleared on
    ''' every call.
    ''' </summary>
    Private Sub NPOEpisodes()
        Dim dr As DataRow = Nothing
        If _dtNPOEpisodes Is Nothing Then
            _dtNPOEpisodes = New DataTable
            _dtNPOEpisodes.Columns.Add("InfantID", GetType(Integer))
            _dtNPOEpisodes.Columns.Add("StartDateTime", GetType(DateTime))
            _dtNPOEpisodes.Columns.Add("EndDateTime", GetType(DateTime))
        End If
        _dtNPOEpisodes.Clear()
        Dim drv As DataRowView
        Dim dvNrsIntakes As DataView = _dtNrsIntakes.DefaultView
        ' This filter and sort stay on the shared DefaultView of _dtNrsIntakes after the method
        ' returns. Intakes with SameAsNPODietID set are not treated as feeds.
        dvNrsIntakes.RowFilter = "SameAsNPODietID is null and (amount > 0 or BreastMinutes > 0)"
        dvNrsIntakes.Sort = "DataDateTime"
        Dim FirstOne As Boolean = True
        ' Despite its name, this holds the time of the previous feed, and each gap is measured
        ' from it.
        Dim EpisodeStartTime As Date = Nothing
        For Each drv In dvNrsIntakes
            If FirstOne Then
                EpisodeStartTime = GenericADO.DbDateTime(drv("DataDateTime"))
                FirstOne = False
            Else
                ' A gap of exactly 12 hours does not count.
                If VB6.DateDiff(VB6.DateInterval.Hour, EpisodeStartTime, GenericADO.DbDateTime(drv("DataDateTime"))) > 12 Then
                    dr = _dtNPOEpisodes.NewRow
                    dr("InfantID") = Infant.PatientID
                    dr("StartDateTime") = EpisodeStartTime
                    dr("EndDateTime") = GenericADO.DbDateTime(drv("DataDateTime"))
                    _dtNPOEpisodes.Rows.Add(dr)
                End If
                EpisodeStartTime = GenericADO.DbDateTime(drv("DataDateTime"))
            End If
        Next
        ' The final open gap is measured against the database server's clock, not the local
        ' machine's. It is recorded only when the last feed was more than 12 hours ago.
        If dvNrsIntakes.Count > 0 Then
            Dim dtnow As Date = ICLADO.SQLServerDateTime()
            EpisodeStartTime = GenericADO.DbDateTime(dvNrsIntakes(dvNrsIntakes.Count - 1)("DataDateTime"))
            If VB6.DateDiff(VB6.DateInterval.Hour, EpisodeStartTime, dtnow) > 12 Then
                dr = _dtNPOEpisodes.NewRow
                dr("InfantID") = Infant.PatientID
                dr("StartDateTime") = EpisodeStartTime
                dr("EndDateTime") = dtnow
                _dtNPOEpisodes.Rows.Add(dr)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Runs only while _PatientCount is 0, so the requested data points are read once per extract.
    ''' Flags are only ever set to True here, never reset to False.
    ''' </summary>
    Private Sub SetDataPointFlags()
        If _PatientCount > 0 Then Exit Sub
        If _dtDataExtractDataPoints.Select("DataPointCodeID = 'BreastMilkFeeding'").Count > 0 Then _BreastMilkFeedingRequested = True
        If _dtDataExtractDataPoints.Select("DataPointCodeID = 'FeedsAmKg'").Count > 0 Then _FeedsAmKgRequested = True
        If _dtDataExtractDataPoints.Select("DataPointCodeID = 'FeedsAmt'").Count > 0 Then _FeedsAmtRequested = True
        If _dtDataExtractDataPoints.Select("DataPointCodeID = 'FeedsType'").Count > 0 Then _FeedsTypeRequested = True
        If _dtDataExtractDataPoints.Select("DataPointCodeID = 'NPOEpisodes'").Count > 0 Then _NPOEpisodesRequested = True
    End Sub


    ''' <summary>
    ''' Adds one string column per data point code while the first patient is being handled. Later
    ''' patients reuse those columns. Passing the same code twice would raise a duplicate-column
    ''' error from DataColumnCollection.Add.
    ''' </summary>
    Private Sub BuildFluidNutritionWriteColumns(ByVal DataPointCodeID As String)
        If _PatientCount <> 0 Then Exit Sub
        _dtFluidNutritionWrite.Columns.Add(DataPointCodeID, GetType(String))
    End Sub

End Class
End Namespace
