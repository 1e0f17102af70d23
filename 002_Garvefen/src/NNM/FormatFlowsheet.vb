' Turns one infant's charted data within a date/time window into text rows in five per-user
' flowsheet report tables, then sets formula fields on a CrystalReport that prints them.
' Format_Flowsheet clears the current user's earlier rows, opens an adapter per report table, and
' for each TabDefinitions tab listed in PrintTabs calls the generator matching that tab's primary
' table. Generators query the source rows, render each column through FormatColumnForPrint as
' "Label: value", and number rows with a shared SortOrder counter. Fluid and weight totals from
' FNCalc are added last, pending rows are written back, and suppress flags are cleared for each
' section that got rows.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports Garvefen.Flowsheet
Imports Garvefen.Flowsheet.NrsVitals
Imports Garvefen.Flowsheet.NrsIntakes

Namespace NNM

''' <summary>
''' Each instance serves one generation run: the constructor only stores its inputs and
''' Format_Flowsheet does all querying and writing. Format_Flowsheet never resets SortOrder, so
''' calling it twice on one instance continues the numbering from where the first run stopped.
''' </summary>
Public Class FormatFlowsheet

    ''' <summary>
    ''' Each da/dt pair below is created in Format_Flowsheet from its report table's own query;
    ''' generators add new rows to the dt and the matching da's Update inserts them into that table.
    ''' This pair receives the rows from GenTabLines and GenO2Lines and is only written by the
    ''' Update at the end of Format_Flowsheet.
    ''' </summary>
    Private Property daFlowsheetReportRecords As DbDataAdapter = Nothing
    Private Property dtFlowsheetReportRecords As DataTable = Nothing

    ''' <summary>
    ''' Receives one row per nursing care and joined wound from GenNursingCareLines, which calls
    ''' Update after every row it adds.
    ''' </summary>
    Private Property daFlowsheetReportRecordsNursingCares As DbDataAdapter = Nothing
    Private Property dtFlowsheetReportRecordsNursingCares As DataTable = Nothing

    ''' <summary>
    ''' Receives one row per intake from GenIntakeLines; that method saves each row as it goes, and
    ''' Format_Flowsheet never calls Update on this adapter itself.
    ''' </summary>
    Private Property daFlowsheetReportRecordsIntakes As DbDataAdapter = Nothing
    Private Property dtFlowsheetReportRecordsIntakes As DataTable = Nothing

    ''' <summary>
    ''' Receives one row per IV and joined IV entry from GenIVLines; as with intakes, rows are saved
    ''' by the generator's per-row Update only.
    ''' </summary>
    Private Property daFlowsheetReportRecordsIVs As DbDataAdapter = Nothing
    Private Property dtFlowsheetReportRecordsIVs As DataTable = Nothing

    ''' <summary>
    ''' Filled only by FillFluidTotalsFields, so on every run it gets the same fixed set of totals
    ''' rows regardless of which tabs were printed.
    ''' </summary>
    Private Property daFlowsheetReportRecordsFluidTotals As DbDataAdapter = Nothing
    Private Property dtFlowsheetReportRecordsFluidTotals As DataTable = Nothing

    ''' <summary>
    ''' The window handed to NDDateTime.SQLTimeframe in every generator query; the start is also
    ''' stamped on each report row and both are passed to the report as StartDateTime and
    ''' EndDateTime.
    ''' </summary>
    Private Property FlowsheetStartDateTime As DateTime
    Private Property FlowsheetEndDateTime As DateTime
    ''' <summary>
    ''' Row counter shared by all five report tables: each generated row takes the next value, so
    ''' report rows sort by generation order, tabs in TabDefinitions SortOrder first and the fluid
    ''' totals last. It starts at 0 for each new instance.
    ''' </summary>
    Private Property SortOrder As Integer = 0


    ''' <summary>
    ''' Precomputed totals; this class only reads its properties, in OutputTotals and
    ''' GenFluidTotalsLines, and always formats them with five decimal places.
    ''' </summary>
    Private Property FNCalc As FNCalcs

    ''' <summary>
    ''' Second text line shared by all rows of one tab: Format_Flowsheet clears it before every tab
    ''' and fills it only for the outputs tab, so GenTabLines and GenO2Lines copy either nothing or
    ''' the output totals into each row's DataText2.
    ''' </summary>
    Private Property DataText2 As String = ""

    Private Property Infant As NNMInfant
    ''' <summary>
    ''' Comma-separated TabIDs to print. It is split without trimming, so each item must match a
    ''' TabID exactly: "3, 4" yields " 4", which only matches a TabID that itself starts with a
    ''' space.
    ''' </summary>
    Private Property PrintTabs As String
    Private Property Report As CrystalReport
    ''' <summary>
    ''' When False, every generator adds a Revised = 0 condition so superseded entries are left out;
    ''' when True all revisions print.
    ''' </summary>
    Private Property ShowRevisions As Boolean

    ''' <summary>
    ''' Only stores its arguments; PrintRevisions becomes ShowRevisions. Report may be Nothing, in
    ''' which case Format_Flowsheet still fills the report tables but sets no formula fields.
    ''' </summary>
    Public Sub New(Infant As NNMInfant, FlowsheetStartDateTime As DateTime, FlowsheetEndDateTime As DateTime, PrintRevisions As Boolean, PrintTabs As String, FNCalc As FNCalcs, Report As CrystalReport)

        Me.Infant = Infant
        Me.FlowsheetStartDateTime = FlowsheetStartDateTime
        Me.FlowsheetEndDateTime = FlowsheetEndDateTime
        Me.FNCalc = FNCalc
        Me.PrintTabs = PrintTabs
        Me.Report = Report
        Me.ShowRevisions = PrintRevisions

    End Sub


    ''' <summary>
    ''' Entry point. The order of steps matters: old rows are deleted before new ones are made,
    ''' adapters must exist before any generator adds rows, and the final Update calls run before
    ''' the report reads the tables. Rows already saved by a generator's per-row Update are
    ''' Unchanged afterwards, so the later Update on nursing cares only writes rows still pending.
    ''' </summary>
    Public Sub Format_Flowsheet()
        Dim mySQL As String
        Dim arPrintTabs() As String
        Dim dtTabDefinitions As DataTable

        ' Clears this user's rows from any earlier run in all five report tables, so the user's
        ' report only holds rows from this generation. Rows generated by other users stay, because
        ' each row carries its GeneratedByUserID.
        ICLADO.ExecScalar("Delete from FlowsheetReportRecords where GeneratedByUserID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID), Nothing, False)
        ICLADO.ExecScalar("Delete from FlowsheetReportRecordsNursingCares where GeneratedByUserID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID), Nothing, False)
        ICLADO.ExecScalar("Delete from FlowsheetReportRecordsIntakes where GeneratedByUserID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID), Nothing, False)
        ICLADO.ExecScalar("Delete from FlowsheetReportRecordsIVs where GeneratedByUserID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID), Nothing, False)
        ICLADO.ExecScalar("Delete from FlowsheetReportRecordsFluidTotals where GeneratedByUserID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID), Nothing, False)

        ' Each of these TOP 1 queries gives an adapter its select command and a DataTable the
        ' report table's column layout; the generators then add new rows to the table, and Update
        ' writes those rows back.
        mySQL = "SELECT TOP 1 * FROM FlowsheetReportRecords WHERE OrgID='xxx'"
        ICLADO.CreateDaAndFillDs(daFlowsheetReportRecords, mySQL, GenericADO.DaCommands.dacNone, True, dtFlowsheetReportRecords)

        mySQL = "SELECT TOP 1 * FROM FlowsheetReportRecordsNursingCares WHERE OrgID='xxx'"
        ICLADO.CreateDaAndFillDs(daFlowsheetReportRecordsNursingCares, mySQL, GenericADO.DaCommands.dacNone, True, dtFlowsheetReportRecordsNursingCares)

        mySQL = "SELECT TOP 1 * FROM FlowsheetReportRecordsIntakes WHERE OrgID='xxx'"
        ICLADO.CreateDaAndFillDs(daFlowsheetReportRecordsIntakes, mySQL, GenericADO.DaCommands.dacNone, True, dtFlowsheetReportRecordsIntakes)

        mySQL = "SELECT TOP 1 * FROM FlowsheetReportRecordsIVs WHERE OrgID='xxx'"
        ICLADO.CreateDaAndFillDs(daFlowsheetReportRecordsIVs, mySQL, GenericADO.DaCommands.dacNone, True, dtFlowsheetReportRecordsIVs)

        mySQL = "SELECT TOP 1 * FROM FlowsheetReportRecordsFluidTotals WHERE OrgID='xxx'"
        ICLADO.CreateDaAndFillDs(daFlowsheetReportRecordsFluidTotals, mySQL, GenericADO.DaCommands.dacNone, True, dtFlowsheetReportRecordsFluidTotals)

        arPrintTabs = PrintTabs.Split(","c)

        ' Tabs are handled in TabDefinitions SortOrder, not in the order given in PrintTabs, and
        ' since SortOrder numbers rows as they are made, this sets the order of sections in the
        ' report.
        mySQL = "Select * from TabDefinitions  Order by SortOrder "
        dtTabDefinitions = Nothing

        Call ICLADO.CreateAndFillDt(mySQL, dtTabDefinitions)

        For Each drTabDefinitions As DataRow In dtTabDefinitions.Rows
            DataText2 = ""
            If arPrintTabs.Contains(GenericADO.DbStr(drTabDefinitions("TabID"))) Then
                ' Dispatch on the lower-cased PrimaryTable: IVs, O2 therapy run details, nursing
                ' cares and intakes have their own generators that join or look up extra data;
                ' every other table, outputs included, goes through GenTabLines.
                Select Case LCase(GenericADO.DbStr(drTabDefinitions("PrimaryTable")))
                    Case "nrsiventries"
                        Call GenIVLines(drTabDefinitions, ShowRevisions)
                    Case "infanto2therapyrundetails"
                        Call GenO2Lines(drTabDefinitions, ShowRevisions)
                    Case "nrsnursingcares"
                        Call GenNursingCareLines(drTabDefinitions, ShowRevisions)
                    Case "nrsintakes"
                        Call GenIntakeLines(drTabDefinitions, ShowRevisions)
                    Case "nrsoutputs"
                        ' OutputTotals has to run before GenTabLines so that each outputs row
                        ' carries the totals text in DataText2.
                        DataText2 = OutputTotals()
                        Call GenTabLines(drTabDefinitions, ShowRevisions)
                    Case Else
                        Call GenTabLines(drTabDefinitions, ShowRevisions)
                End Select
            End If
        Next

        ' Runs whatever tabs were chosen, so the fluid totals table always gets its ten rows;
        ' whether they print depends on the intake and IV suppress flags set below.
        Call GenFluidTotalsLines()

        ' Intakes and IVs are missing here on purpose of the data flow: their rows were already
        ' inserted by the per-row Update calls inside GenIntakeLines and GenIVLines.
        Call daFlowsheetReportRecords.Update(Me.dtFlowsheetReportRecords)
        Call daFlowsheetReportRecordsNursingCares.Update(Me.dtFlowsheetReportRecordsNursingCares)
        Call daFlowsheetReportRecordsFluidTotals.Update(Me.dtFlowsheetReportRecordsFluidTotals)

        If Report IsNot Nothing Then
            Report.ResetFormulaFields()

            ' Flags are only ever set to False here; a section with no rows is left as
            ' ResetFormulaFields leaves it. Row counts include rows already saved, since Update
            ' keeps the rows in the DataTable.
            If Me.dtFlowsheetReportRecords.Rows.Count > 0 Then
                Report.SetFormulaField("SuppressGeneralTabs", "False")
            End If

            If Me.dtFlowsheetReportRecordsNursingCares.Rows.Count > 0 Then
                Report.SetFormulaField("SuppressNursingCares", "False")
            End If

            ' Fluid totals are shown when intakes or IVs produced rows, although the fluid totals
            ' table itself is filled on every run.
            If Me.dtFlowsheetReportRecordsIntakes.Rows.Count > 0 Then
                Report.SetFormulaField("SuppressIntakes", "False")
                Report.SetFormulaField("SuppressFluidTotals", "False")
            End If

            If Me.dtFlowsheetReportRecordsIVs.Rows.Count > 0 Then
                Report.SetFormulaField("SuppressIVs", "False")
                Report.SetFormulaField("SuppressFluidTotals", "False")
            End If

            Report.SetFormulaField("StartDateTime", FlowsheetStartDateTime)

            Report.SetFormulaField("EndDateTime", FlowsheetEndDateTime)


            Report.SetFormulaField("UserIDRunningReport", CrystalReport.CRFormulaStr(NNMGlobals.CurrentUser.MedicalStaffID))
            Report.SetCommonFormulaFields(Infant)


            Report.SetFormulaField("MRN", CrystalReport.CRFormulaStr(Infant.MedicalRecordNumber))
            Report.SetFormulaField("BirthDate", Infant.BirthDate.Value)
            Report.SetFormulaField("AccountNumber", CrystalReport.CRFormulaStr(GenericADO.DbStr(Infant.ActiveAdmission.AccountNumber)))
            ' GetAttendingForPrint never returns an empty name: when no doctor is found the field
            ' gets "** Not Found **".
            Report.SetFormulaField("AttendingDoc", CrystalReport.CRFormulaStr(GetAttendingForPrint(Infant)))

        End If


    End Sub

    ''' <summary>
    ''' Generic generator: one general report row per source row of the tab's PrimaryTable within
    ''' the window. Columns follow GridSplitDefinitions order, then GridColumnDefinitions order, and
    ''' a column is only formatted when its ActiveDateHistory marks it active at the entry's
    ''' DataDate plus DataTime; O2 therapy details use the delivery-mode-aware check instead.
    ''' </summary>
    Private Sub GenTabLines(drTabDefinitions As System.Data.DataRow, ShowRevisions As Boolean)
        Dim mySQL As String = ""
        ' Read once from the database server, so every row of this tab shares one
        ' GeneratedDateTime.
        Dim GenDateTime As DateTime = ICLADO.SQLServerDateTime()
        Dim TableName As String = ""

        TableName = GenericADO.DbStr(drTabDefinitions("PrimaryTable"))
        ' The table name from TabDefinitions is put straight into the SQL. That table must have
        ' OrgID, PatientID, UpdatedBy, Revised, DataDate and DataTime for this query, and
        ' EntityID, EntityDateTime, Revision and LongComments for the row mapping below.
        mySQL = "Select " & TableName & ".*, FullNameFirstMiddleLast as UpdatedByName " &
                " from  " & TableName &
                " Left Join MedicalStaff on MedicalStaff.MedicalStaffID = " & TableName & ".UpdatedBy " &
                " where OrgID = " & GenericADO.SQLStr(Infant.OrgID) &
                " and PatientID = " & GenericADO.SQLInt(Infant.PatientID)

        If ShowRevisions = False Then
            mySQL = mySQL & " and Revised = 0"
        End If

        ' The text returned by SQLTimeframe is appended as it stands after the PatientID
        ' condition, so it has to bring its own leading connector.
        mySQL = mySQL & NDDateTime.SQLTimeframe("DataDate", "DataTime", FlowsheetStartDateTime, FlowsheetEndDateTime)

        Dim dtTableToPrint As DataTable = Nothing
        Call ICLADO.CreateAndFillDt(mySQL, dtTableToPrint)

        ' Definitions for this table come from GridColumnDefinitions, with NNMColumnDescriptions
        ' joined on table and column name; NNMColumnName from this result is the column read from
        ' each data row, and the split's sort order is the first sort key.
        mySQL = "Select GridColumnDefinitions.*, NNMColumnDescriptions.* " &
                " from  GridColumnDefinitions " &
                " left outer join NNMColumnDescriptions on  GridColumnDefinitions.DBTableName = NNMColumnDescriptions.NNMTableName " &
                " and GridColumnDefinitions.DBColumnName = NNMColumnDescriptions.NNMColumnName " &
                " left join GridSplitDefinitions ON GridColumnDefinitions.SplitID = GridSplitDefinitions.SplitID " &
                " where GridColumnDefinitions.GridTable = " & GenericADO.SQLStr(TableName) &
                " order by GridSplitDefinitions.sortorder, GridColumnDefinitions.SortOrder"

        Dim dtGridColumns As DataTable = Nothing
        Call ICLADO.CreateAndFillDt(mySQL, dtGridColumns)

        For Each drTableToPrint As DataRow In dtTableToPrint.Rows
            Dim DataText = ""

            For Each drGridColumnDefinitions As DataRow In dtGridColumns.Rows

                If LCase(TableName) = "infanto2therapyrundetails" Then 'Only O2 Therapy needs to be checked.  Other fields are columns in the database.

                    If FlowsheetFunctions.FlowsheetFunctions.IsColumnActiveO2Therapy(GenericADO.DbStr(drGridColumnDefinitions("ActiveDateHistory")), TableName, GenericADO.DbStr(drGridColumnDefinitions("NNMColumnName")), GenericADO.DbDateTimeCombine(drTableToPrint("DataDate"), drTableToPrint("DataTime")), GenericADO.DbStr(drTableToPrint("DeliveryMode"))) = False Then
                        Continue For
                    End If

                Else 'the rest are all column history active...

                    If FlowsheetFunctions.FlowsheetFunctions.IsActive(GenericADO.DbStr(drGridColumnDefinitions("ActiveDateHistory")), GenericADO.DbDateTimeCombine(drTableToPrint("DataDate"), drTableToPrint("DataTime"))) = False Then
                        Continue For
                    End If
                End If
                ' Every active column goes on to CCM, even when its text is empty; CCM receives
                ' the running DataText, the right-trimmed column text and the ";  " separator.
                Dim ColumnText = FormatColumnForPrint(TableName, GenericADO.DbStr(drGridColumnDefinitions("NNMColumnName")), drGridColumnDefinitions, drTableToPrint)
                DataText = CCM(DataText, RTrim(ColumnText), ";  ")

            Next


            ' One report row per source row. EntityID and EntityDateTime identify the charted
            ' entity; when EntityDateTime is null, DataDate combined with DataTime stands in for
            ' it.
            Dim drFSReportRecord As DataRow = dtFlowsheetReportRecords.NewRow


            drFSReportRecord("OrgiD") = Infant.OrgID
            drFSReportRecord("PatientID") = Infant.PatientID
            drFSReportRecord("FlowsheetStartDateTime") = FlowsheetStartDateTime
            drFSReportRecord("GeneratedByUserID") = NNMGlobals.CurrentUser.MedicalStaffID
            SortOrder = SortOrder + 1
            drFSReportRecord("SortOrder") = SortOrder
            drFSReportRecord("GeneratedDateTime") = GenDateTime
            drFSReportRecord("EntryType") = GenericADO.DbStr(drTabDefinitions("Caption"))
            drFSReportRecord("EntityID") = GenericADO.DbDbl(drTableToPrint("EntityID"))

            If IsDBNull(drTableToPrint("EntityDateTime")) Then
                drFSReportRecord("EntityDateTime") = GenericADO.DbDateTimeCombine(drTableToPrint("DataDate"), drTableToPrint("DataTime"))
            Else
                drFSReportRecord("EntityDateTime") = GenericADO.DbDateTime(drTableToPrint("EntityDateTime"))
            End If

            drFSReportRecord("EntryByUserID") = GenericADO.DbStr(drTableToPrint("UpdatedBy"))
            drFSReportRecord("EntryByUserName") = GenericADO.DbStr(drTableToPrint("UpdatedByName"))
            drFSReportRecord("DataDate") = GenericADO.DbDate(drTableToPrint("DataDate"))
            ' Keeps the first five characters of the stored time, e.g. "14:30:00" becomes "14:30";
            ' a DataTime text shorter than five characters makes Substring throw
            ' ArgumentOutOfRangeException.
            drFSReportRecord("DataTime") = GenericADO.DbStr(drTableToPrint("DataTime")).Substring(0, 5)
            drFSReportRecord("Revision") = GenericADO.DbInt(drTableToPrint("Revision"))
            drFSReportRecord("Revised") = GenericADO.DbBool(drTableToPrint("Revised"))

            drFSReportRecord("LineLevel") = 1
            drFSReportRecord("DataText") = DataText
            drFSReportRecord("CommentText") = GenericADO.DbStr(drTableToPrint("LongComments"))
            drFSReportRecord("DataText2") = DataText2

            dtFlowsheetReportRecords.Rows.Add(drFSReportRecord)

        Next

    End Sub

    ''' <summary>
    ''' Builds HTML-style text for DataText2: urine total with its ml/kg/hr rate over 24 hours on
    ''' the first line, then the left chest tube, right chest tube and other drainage totals on the
    ''' second. It reads only FNCalc, so every row of the outputs tab gets identical text.
    ''' </summary>
    Private Function OutputTotals() As String
        Dim TotalsText As String
        ' TAB is three and TAB5 five non-breaking-space entities; they only turn into spacing
        ' where the report renders the text as HTML, as with the bold tags and the line break.
        Dim TAB As String = "&nbsp;&nbsp;&nbsp;"
        Dim TAB5 As String = "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;"
        Dim NEWLINE As String = "<br>"

        TotalsText = TAB & "<b>Urine Total: </b>" & FNCalc.UrineOutputCC.ToStrISODecimalPlaces(5) & " (" & FNCalc.UrineOutputCCPerKgPerHrAtTimePeriodEnd.OutputAmount.ToStrISODecimalPlaces(5) & " ml/kg/hr over 24 hours)" & NEWLINE

        TotalsText += TAB & "<b>Chest Tube Left Total: </b>" & FNCalc.CTCollector1OutputCC.ToStrISODecimalPlaces(5)
        TotalsText += TAB5 & "<b>Chest Tube Right Total: </b>" & FNCalc.CTCollector2OutputCC.ToStrISODecimalPlaces(5)
        TotalsText += TAB5 & "<b>Other Drainage Tubes Totals: </b>" & FNCalc.OtherDrainageTubesCC.ToStrISODecimalPlaces(5)

        Return TotalsText
    End Function


    ''' <summary>
    ''' Writes two sections to the fluid totals table: section 1 is a header plus IVs, lipids, blood
    ''' products, oral/NG and total fluids (6 rows); section 2 is a header plus working weight,
    ''' ml/kg and cal/kg (4 rows). Each row takes the next SortOrder, so within a section rows keep
    ''' this order and all come after every tab row.
    ''' </summary>
    Private Sub GenFluidTotalsLines()
        ' One server time for all ten totals rows.
        Dim GenDateTime As DateTime = ICLADO.SQLServerDateTime()

        Dim TAB = "&nbsp;&nbsp;&nbsp;"

        FillFluidTotalsFields(GenDateTime, 1, "<b>FLUIDS FOR TODAY (ml)</b>")
        FillFluidTotalsFields(GenDateTime, 1, TAB & "<b>IVs: </b>" & FNCalc.IVcc.ToStrISODecimalPlaces(5))
        FillFluidTotalsFields(GenDateTime, 1, TAB & "<b>Lipids: </b>" & FNCalc.LipidCC.ToStrISODecimalPlaces(5))
        FillFluidTotalsFields(GenDateTime, 1, TAB & "<b>Blood Products: </b>" & FNCalc.BloodProductCC.ToStrISODecimalPlaces(5))
        FillFluidTotalsFields(GenDateTime, 1, TAB & "<b>Oral/NG: </b>" & FNCalc.OralNGCC.ToStrISODecimalPlaces(5))
        FillFluidTotalsFields(GenDateTime, 1, TAB & "<b>TOTAL: </b>" & FNCalc.TotalFluids.ToStrISODecimalPlaces(5))

        FillFluidTotalsFields(GenDateTime, 2, "<b>WEIGHT STATISTICS</b>")
        FillFluidTotalsFields(GenDateTime, 2, TAB & "<b>Working Weight (g): </b>" & FNCalc.WorkingWeight.ToStrISODecimalPlaces(5))
        FillFluidTotalsFields(GenDateTime, 2, TAB & "<b>ml/kg/timeframe: </b>" & FNCalc.TotalFluidsPerKg.ToStrISODecimalPlaces(5))
        FillFluidTotalsFields(GenDateTime, 2, TAB & "<b>cal/kg/timeframe: </b>" & FNCalc.TotalCaloriesPerKg.ToStrISODecimalPlaces(5))


    End Sub

    ''' <summary>
    ''' Appends one totals row. Unlike tab rows it has no entry data, only the identity fields (org,
    ''' patient, window start, generating user and time), its SectionNum and the next SortOrder.
    ''' </summary>
    Private Sub FillFluidTotalsFields(GenDateTime As DateTime, SectionNum As Integer, DataText As String)
        Dim drFSReportRecordsFluidTotals As DataRow

        drFSReportRecordsFluidTotals = dtFlowsheetReportRecordsFluidTotals.NewRow
        drFSReportRecordsFluidTotals("DataText") = DataText
        drFSReportRecordsFluidTotals("OrgiD") = Infant.OrgID
        drFSReportRecordsFluidTotals("PatientID") = Infant.PatientID
        drFSReportRecordsFluidTotals("FlowsheetStartDateTime") = FlowsheetStartDateTime
        drFSReportRecordsFluidTotals("GeneratedByUserID") = NNMGlobals.CurrentUser.MedicalStaffID
        drFSReportRecordsFluidTotals("GeneratedDateTime") = GenDateTime
        drFSReportRecordsFluidTotals("SectionNum") = SectionNum

        SortOrder = SortOrder + 1
        drFSReportRecordsFluidTotals("SortOrder") = SortOrder

        dtFlowsheetReportRecordsFluidTotals.Rows.Add(drFSReportRecordsFluidTotals)
    End Sub

#Region "ColumnFormatting"


    ''' <summary>
    ''' Renders one column of a data row as "PrintLabel: value", or an empty string when nothing
    ''' should print. NNMColumnName is the column read from drFSData and may carry a table prefix,
    ''' such as "NrsIVs_Rate" in joined queries; NNMTableName picks table-specific cases. A first
    ''' pass handles particular names, returning early or dropping through; everything else is
    ''' formatted by the definition's Type.
    ''' </summary>
    Private Function FormatColumnForPrint(NNMTableName As String, NNMColumnName As String, drGridColumnDefinitions As DataRow, drFSData As DataRow) As String
        Dim ColumnValue = ""

        Select Case LCase(NNMColumnName)


            ' These date, time, revision and update columns, and the IV entry total, never print
            ' as column text. The match is on the lower-cased name, so prefixed names like
            ' "NrsIVs_Revised" are caught by their lower-case entries.
            Case "datadate", "datatime", "revised", "revision", "updatedon", "updatedby",
                "nrsivs_revised", "nrsivs_revision", "nrsivs_updatedon", "nrsivs_updatedby",
                "nrsnursingcares_updatedon", "nrsnursingcares_updatedby",
                "nrswounds_updatedon", "nrswounds_updatedby",
                "nrsnursingcares_datatime",
                "nrsnursingcares_revised", "nrsnursingcares_revision",
                "nrswounds_datatime",
                "nrswounds_revised", "nrswounds_revision",
                "nrsiventries_datadate", "nrsiventries_datatime", "nrsiventries_revised", "nrsiventries_revision",
                "nrsiventries_updatedon", "nrsiventries_updatedby", "nrsiventries_iventrytotal"
                Return ""

            ' The early cases add PrintLabel themselves and return, and empty data returns "".
            ' bptext hands the whole data row to FormatBPTextForPrint rather than the single
            ' value.
            Case "bptext"
                If GenericADO.DbStr(drFSData(NNMColumnName)) = "" Then
                    Return ""
                End If
                Return GenericADO.DbStr(drGridColumnDefinitions("PrintLabel")) & ": " & modVitalsFunctions.FormatBPTextForPrint(drFSData)

            Case "dietid"
                If GenericADO.DbStr(drFSData(NNMColumnName)) = "" Then
                    Return ""
                End If

                ' dietid and methodid only get the description-with-code lookup in nrsintakes; in
                ' any other table Exit Select drops through to the Type-based formatting below.
                If Not (LCase(NNMTableName)) = "nrsintakes" Then
                    Exit Select
                End If

                Return GenericADO.DbStr(drGridColumnDefinitions("PrintLabel")) & ": " & NursingFlowsheetCodes.GetFormulaDescriptionWithCode(GenericADO.DbStr(drFSData("dietid")))

            Case "methodid"
                If GenericADO.DbStr(drFSData(NNMColumnName)) = "" Then
                    Return ""
                End If
                If Not (LCase(NNMTableName)) = "nrsintakes" Then
                    Exit Select
                End If

                Return GenericADO.DbStr(drGridColumnDefinitions("PrintLabel")) & ": " & NursingFlowsheetCodes.GetFeedingMethodDescriptionWithCode(GenericADO.DbStr(drFSData("methodid")))

            Case "o2mode"
                If GenericADO.DbStr(drFSData(NNMColumnName)) = "" Then
                    Return ""
                End If
                ' o2mode gets the delivery-mode description only in nrsvitals; elsewhere it is
                ' formatted by its Type.
                If Not (LCase(NNMTableName)) = "nrsvitals" Then
                    Exit Select
                End If

                Return GenericADO.DbStr(drGridColumnDefinitions("PrintLabel")) & ": " & O2DeliveryModes.GetDeliveryModeDescriptionWithCode(GenericADO.DbStr(drFSData("o2mode")))

            Case "deliverymode"
                If GenericADO.DbStr(drFSData(NNMColumnName)) = "" Then
                    Return ""
                End If
                ' deliverymode gets the description in either O2 therapy table; in other tables
                ' the case ends without returning, so Type formatting applies.
                If (LCase(NNMTableName)) = "infanto2therapyruns" Or (LCase(NNMTableName)) = "infanto2therapyrundetails" Then
                    Return GenericADO.DbStr(drGridColumnDefinitions("PrintLabel")) & ": " & O2DeliveryModes.GetDeliveryModeDescriptionWithCode(GenericADO.DbStr(drFSData("deliverymode")))
                End If
        End Select

        ' Type holds a GridColumnType value. ManualID prints nothing, and a value matching no case
        ' throws.
        Dim ColumnIndex As Integer = GenericADO.DbInt(drGridColumnDefinitions("Type"))
        Select Case ColumnIndex
            ' A Boolean column always yields Yes or No, so it always prints with its label, even
            ' when the flag is off.
            Case GridColumnType.Boolean
                If GenericADO.DbBool(drFSData(NNMColumnName)) Then
                    ColumnValue = "Yes"
                Else
                    ColumnValue = "No"
                End If
            Case GridColumnType.CalculatedField
                If Not IsDBNull(drFSData(NNMColumnName)) Then
                    ' nrsivs_continuedfromid is printed as stored text; every other calculated
                    ' field prints as a number with five decimal places, and a null prints
                    ' nothing.
                    If NNMColumnName.ToLower = "nrsivs_continuedfromid" Then
                        ColumnValue = GenericADO.DbStr(drFSData(NNMColumnName))
                    Else
                        ColumnValue = GenericADO.DbDbl(drFSData(NNMColumnName)).ToStrISODecimalPlaces(5)
                    End If
                End If
            Case GridColumnType.Number
                If Not IsDBNull(drFSData(NNMColumnName)) Then
                    Dim ColumnNameForFormat = ""

                    ' The format lookup gets the bare column name: "NrsIVentries_AmtInfusedLastHr"
                    ' gives "AmtInfusedLastHr". Only the text between the first and second
                    ' underscore is kept, so a name with more underscores is cut short.
                    If NNMColumnName.Contains("_") Then
                        ColumnNameForFormat = NNMColumnName.Split("_"c)(1)
                    Else
                        ColumnNameForFormat = NNMColumnName
                    End If

                    ColumnValue = GenericADO.DbDbl(drFSData(NNMColumnName)).ToStrISODecimalPlaces(-1, NNMTableName, ColumnNameForFormat)


                End If

            Case GridColumnType.Date
                If Not IsDBNull(drFSData(NNMColumnName)) Then
                    ColumnValue = GenericADO.DbDate(drFSData(NNMColumnName)).ToStrISODateFmt
                End If
            Case GridColumnType.MultiSelectList, GridColumnType.SingleSelectList
                ' List values are read from the companion Internal column, not the named one:
                ' "NrsNursingCares_Site" reads "NrsNursingCares_InternalSite", and a plain "Site"
                ' reads "InternalSite". That stored code ID list is turned into text by
                ' NursingFlowsheetCodes.
                If (NNMColumnName).Contains("_") Then
                    ColumnValue = NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(GenericADO.DbStr(drFSData(NNMColumnName.Split("_"c)(0) & "_Internal" & NNMColumnName.Split("_"c)(1))))
                Else
                    ColumnValue = NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(GenericADO.DbStr(drFSData("Internal" & NNMColumnName)))
                End If
            Case GridColumnType.Text
                ColumnValue = GenericADO.DbStr(drFSData(NNMColumnName))
            Case GridColumnType.Special
                ' SpecialType must hold a value for Special columns; DirectCast of DBNull to the
                ' enum throws InvalidCastException.
                Select Case DirectCast(drGridColumnDefinitions("SpecialType"), GridSpecialColumnType)

                    Case GridSpecialColumnType.ScoreTree
                        ' A score prints only when its text is not empty, then as a number with
                        ' five decimal places.
                        If GenericADO.DbStr(drFSData(NNMColumnName)) <> "" Then
                            ColumnValue = GenericADO.DbDbl(drFSData(NNMColumnName)).ToStrISODecimalPlaces(5)
                        End If
                    Case GridSpecialColumnType.Checklist
                        ' Checklists use the same Internal companion column scheme as the list
                        ' types above.
                        If (NNMColumnName).Contains("_") Then
                            ColumnValue = NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(GenericADO.DbStr(drFSData(NNMColumnName.Split("_"c)(0) & "_Internal" & NNMColumnName.Split("_"c)(1))))
                        Else
                            ColumnValue = NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(GenericADO.DbStr(drFSData("Internal" & NNMColumnName)))
                        End If

                    Case GridSpecialColumnType.BreastMilkBarcodeCheck
                        ' A true flag prints the Barcode column from the same data row next to
                        ' "Yes".
                        If GenericADO.DbBool(drFSData(NNMColumnName)) Then
                            ColumnValue = "Yes, Barcode: " & GenericADO.DbStr(drFSData("Barcode"))
                        Else
                            ColumnValue = "No"
                        End If

                    ' The named column is not used here; LotNumber1 and LotNumber2 are read, and a
                    ' second lot is only added, through CCM with the ", Lot 2 #: " separator, when
                    ' the first is present.
                    Case GridSpecialColumnType.LotNumber
                        If GenericADO.DbStr(drFSData("LotNumber1")) = "" Then
                            ColumnValue = ""
                        Else
                            ColumnValue = "Lot 1 #: " & GenericADO.DbStr(drFSData("LotNumber1"))
                            If GenericADO.DbStr(drFSData("LotNumber2")) <> "" Then
                                ColumnValue = CCM(ColumnValue, GenericADO.DbStr(drFSData("LotNumber2")), ", Lot 2 #: ")
                            End If
                        End If
                    Case Else
                        ColumnValue = GenericADO.DbStr(drFSData(NNMColumnName))

                End Select


            Case GridColumnType.Time
                ' Prints only when the stored time text is not empty, converting it through DbDate
                ' to the ISO time format.
                If GenericADO.DbStr(drFSData(NNMColumnName)) <> "" Then
                    ColumnValue = GenericADO.DbDate(drFSData(NNMColumnName)).ToStrISOTimeFmt
                End If
            Case GridColumnType.ManualID

            Case Else
                Throw New Exception("Invalid column type: " & GenericADO.DbInt(drGridColumnDefinitions("Type")).ToString & "   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
        End Select

        ' The label is added only to non-empty values, so a column with no data drops out of the
        ' line instead of printing a bare label.
        If ColumnValue <> "" Then
            ColumnValue = GenericADO.DbStr(drGridColumnDefinitions("PrintLabel")) & ": " & ColumnValue
        End If

        Return ColumnValue


    End Function


#End Region

    ''' <summary>
    ''' Prints IVs with their entries. NrsIVEntries is left-joined to NrsIVs, so each result row is
    ''' one IV paired with one entry, or with nulls when the IV has none, and each becomes one
    ''' report row holding the IV fields plus Entr* entry fields. The window is applied to the IV's
    ''' StartDate and StartTime, not to entry times.
    ''' </summary>
    Private Sub GenIVLines(drTabDefinitions As System.Data.DataRow, ShowRevisions As Boolean)
        Dim mySQL As String = ""
        Dim GenDateTime As DateTime = ICLADO.SQLServerDateTime()
        Dim NrsIVsSelects As String = ""

        ' Every field of both tables is selected under a table-prefixed alias (NrsIVs_X,
        ' NrsIVentries_X), so same-named columns such as OrgID, Revised and UpdatedBy stay apart
        ' in one row. The field lists come from ICLTables, and the Trim and TrimEnd drop the
        ' trailing ", ".
        For Each Fld In ICLTables.TableList(ICLTables.FindTableName("NrsIVs")).Fields
            NrsIVsSelects = NrsIVsSelects & "NrsIVs." & Fld & " as NrsIVs_" & Fld & ", "
        Next
        NrsIVsSelects = Trim(NrsIVsSelects).TrimEnd(","c)

        Dim NrsIVentriesSelects As String = ""
        For Each Fld In ICLTables.TableList(ICLTables.FindTableName("NrsIVEntries")).Fields
            NrsIVentriesSelects = NrsIVentriesSelects & "NrsIVentries." & Fld & " as NrsIVentries_" & Fld & ", "
        Next
        NrsIVentriesSelects = Trim(NrsIVentriesSelects).TrimEnd(","c)


        ' NrsIVentries_DataDateTime adds the entry's DataDate and DataTime in the query; the
        ' running-total filter below compares against it. The two MedicalStaff aliases give
        ' separate updater names for the IV and the entry.
        mySQL = "Select " & NrsIVsSelects & ",  " & NrsIVentriesSelects & ", IVMedicalStaff.FullNameFirstMiddleLast as IVUpdatedByName, IVEntriesMedicalStaff.FullNameFirstMiddleLast as IVEntryUpdatedByName, " &
                "  NrsIVentries.DataDate + NrsIVentries.DataTime as NrsIVentries_DataDateTime " &
                " from  NrsIVs " &
                " Left Join MedicalStaff as IVMedicalStaff on IVMedicalStaff.MedicalStaffID = NrsIVs.UpdatedBy " &
                " Left Join NrsIVEntries on NrsIVEntries.OrgID = NrsIVs.OrgID " &
                " and NrsIVEntries.NrsIVsID = NrsIVs.NrsIVsID " &
                " Left Join MedicalStaff as IVEntriesMedicalStaff on IVEntriesMedicalStaff.MedicalStaffID = NrsIVEntries.UpdatedBy " &
                " where NrsIVs.OrgID = " & GenericADO.SQLStr(Infant.OrgID) &
                " and NrsIVs.PatientID = " & GenericADO.SQLInt(Infant.PatientID)

        If ShowRevisions = False Then
            ' Entry columns are null for an IV with no entries, so the "is null" test keeps such
            ' IVs when revisions are hidden.
            mySQL = mySQL & " and NrsIVs.Revised = 0 and (NrsIVentries.Revised = 0 or NrsIVentries.Revised is null) "
        End If

        mySQL = mySQL & NDDateTime.SQLTimeframe("StartDate", "StartTime", FlowsheetStartDateTime, FlowsheetEndDateTime)

        Dim dtTableToPrint As DataTable = Nothing
        Call ICLADO.CreateAndFillDt(mySQL, dtTableToPrint)

        ' Separate definitions for the IV part and the entry part, each rendered into its own
        ' text: DataText for the IV and EntrDataText for the entry.
        mySQL = "Select GridColumnDefinitions.*, NNMColumnDescriptions.* " &
                " from  GridColumnDefinitions " &
                " left outer join NNMColumnDescriptions on  GridColumnDefinitions.DBTableName = NNMColumnDescriptions.NNMTableName " &
                " and GridColumnDefinitions.DBColumnName = NNMColumnDescriptions.NNMColumnName " &
                " left join GridSplitDefinitions ON GridColumnDefinitions.SplitID = GridSplitDefinitions.SplitID " &
                " where GridColumnDefinitions.GridTable = " & GenericADO.SQLStr("NrsIVs") &
                " order by GridSplitDefinitions.sortorder, GridColumnDefinitions.SortOrder"

        Dim dtGridIVColumns As DataTable = Nothing
        Call ICLADO.CreateAndFillDt(mySQL, dtGridIVColumns)

        mySQL = "Select GridColumnDefinitions.*, NNMColumnDescriptions.* " &
                " from  GridColumnDefinitions " &
                " left outer join NNMColumnDescriptions on  GridColumnDefinitions.DBTableName = NNMColumnDescriptions.NNMTableName " &
                " and GridColumnDefinitions.DBColumnName = NNMColumnDescriptions.NNMColumnName " &
                " left join GridSplitDefinitions ON GridColumnDefinitions.SplitID = GridSplitDefinitions.SplitID " &
                " where GridColumnDefinitions.GridTable = " & GenericADO.SQLStr("NrsIVEntries") &
                " order by GridSplitDefinitions.sortorder, GridColumnDefinitions.SortOrder"

        Dim dtGridIVEntriesColumns As DataTable = Nothing
        Call ICLADO.CreateAndFillDt(mySQL, dtGridIVEntriesColumns)

        For Each drTableToPrint As DataRow In dtTableToPrint.Rows
            Dim DataText = ""
            For Each drGridColumnDefinitions As DataRow In dtGridIVColumns.Rows
                ' Definitions hold bare column names, so the prefix is added to reach the aliased
                ' column. Empty columns are skipped and each kept one is followed by ";  ".
                Dim ColumnText = FormatColumnForPrint("NrsIVs", "NrsIVs_" & GenericADO.DbStr(drGridColumnDefinitions("NNMColumnName")), drGridColumnDefinitions, drTableToPrint)
                If Trim(ColumnText) = "" Then
                    Continue For
                End If
                DataText = DataText & RTrim(ColumnText) & ";  "
            Next

            ' "Rate: 5;  Site: L;  " is trimmed to "Rate: 5;  Site: L;" and then to "Rate: 5;
            ' Site: L". Replace then removes "NrsIVs_" wherever it appears in the finished text.
            DataText = Trim(DataText).TrimEnd(";"c)
            DataText = Replace(DataText, "NrsIVs_", "")


            Dim drFSReportRecord As DataRow = dtFlowsheetReportRecordsIVs.NewRow

            drFSReportRecord("OrgiD") = Infant.OrgID
            drFSReportRecord("PatientID") = Infant.PatientID
            drFSReportRecord("FlowsheetStartDateTime") = FlowsheetStartDateTime
            drFSReportRecord("GeneratedByUserID") = NNMGlobals.CurrentUser.MedicalStaffID
            SortOrder = SortOrder + 1
            drFSReportRecord("SortOrder") = SortOrder
            drFSReportRecord("GeneratedDateTime") = GenDateTime
            drFSReportRecord("EntryType") = GenericADO.DbStr(drTabDefinitions("Caption"))
            ' EntityDateTime falls back to StartDate plus StartTime, and EntityIVIDUserAssigned
            ' falls back to IVIDUserAssigned, when the entity values are null.
            If IsDBNull(drTableToPrint("NrsIVs_EntityDateTime")) Then
                drFSReportRecord("EntityDateTime") = GenericADO.DbDateTimeCombine(drTableToPrint("NrsIVs_StartDate"), drTableToPrint("NrsIVs_StartTime"))
            Else
                drFSReportRecord("EntityDateTime") = GenericADO.DbDateTime(drTableToPrint("NrsIVs_EntityDateTime"))
            End If
            If IsDBNull(drTableToPrint("NrsIVs_EntityIVIDUserAssigned")) Then
                drFSReportRecord("EntityIVIDUserAssigned") = GenericADO.DbStr(drTableToPrint("NrsIVs_IVIDUserAssigned"))
            Else
                drFSReportRecord("EntityIVIDUserAssigned") = GenericADO.DbStr(drTableToPrint("NrsIVs_EntityIVIDUserAssigned"))
            End If
            drFSReportRecord("IVIDUserAssigned") = GenericADO.DbStr(drTableToPrint("NrsIVs_IVIDUserAssigned"))

            drFSReportRecord("EntryByUserID") = GenericADO.DbStr(drTableToPrint("NrsIVs_UpdatedBy"))
            drFSReportRecord("EntryByUserName") = GenericADO.DbStr(drTableToPrint("IVUpdatedByName"))
            drFSReportRecord("StartDate") = GenericADO.DbDate(drTableToPrint("NrsIVs_StartDate"))
            drFSReportRecord("StartTime") = GenericADO.DbDate(drTableToPrint("NrsIVs_StartTime")).ToStrISOTimeFmt
            drFSReportRecord("Revision") = GenericADO.DbInt(drTableToPrint("NrsIVs_Revision"))
            drFSReportRecord("Revised") = GenericADO.DbBool(drTableToPrint("NrsIVs_Revised"))
            drFSReportRecord("NrsIVsID") = GenericADO.DbDbl(drTableToPrint("NrsIVs_NrsIVsID"))

            drFSReportRecord("LineLevel") = 1
            drFSReportRecord("DataText") = DataText
            drFSReportRecord("CommentText") = GenericADO.DbStr(drTableToPrint("NrsIVs_LongComments"))

            ' DataText is reused to build the entry part.
            DataText = ""

            For Each drGridColumnDefinitions As DataRow In dtGridIVEntriesColumns.Rows
                Dim ColumnText = FormatColumnForPrint("NrsIVentries", "NrsIVentries_" & GenericADO.DbStr(drGridColumnDefinitions("NNMColumnName")), drGridColumnDefinitions, drTableToPrint)
                If Trim(ColumnText) = "" Then
                    Continue For
                End If
                DataText = DataText & RTrim(ColumnText) & ";  "
            Next

            DataText = Trim(DataText).TrimEnd(";"c)
            DataText = Replace(DataText, "NrsIVentries_", "")

            ' Entry fields are filled only when NrsIVentries_DataDate is not null, which it never
            ' is for an IV without entries; such a row keeps its Entr* fields unset.
            If Not IsDBNull(drTableToPrint("NrsIVentries_DataDate")) Then
                drFSReportRecord("EntrEntityID") = GenericADO.DbDbl(drTableToPrint("NrsIVentries_EntityID"))
                drFSReportRecord("EntrEntryByUserName") = GenericADO.DbStr(drTableToPrint("IVEntryUpdatedByName"))
                If IsDBNull(drTableToPrint("NrsIVentries_EntityDateTime")) Then
                    drFSReportRecord("EntrEntityDateTime") = GenericADO.DbDateTimeCombine(drTableToPrint("NrsIVentries_DataDate"), drTableToPrint("NrsIVentries_DataTime"))
                Else
                    drFSReportRecord("EntrEntityDateTime") = GenericADO.DbDateTime(drTableToPrint("NrsIVentries_EntityDateTime"))
                End If
                drFSReportRecord("EntrRevision") = GenericADO.DbInt(drTableToPrint("NrsIVentries_Revision"))
                drFSReportRecord("EntrLineLevel") = 1
                drFSReportRecord("EntrDataDate") = GenericADO.DbDate(drTableToPrint("NrsIVentries_DataDate"))
                ' Same five-character cut as the other DataTime columns; shorter text throws.
                drFSReportRecord("EntrDataTime") = GenericADO.DbStr(drTableToPrint("NrsIVentries_DataTime")).Substring(0, 5)
                drFSReportRecord("EntrDataText") = DataText
                drFSReportRecord("EntrCommentText") = GenericADO.DbStr(drTableToPrint("NrsIVentries_LongComments"))
                drFSReportRecord("EntrRevised") = GenericADO.DbBool(drTableToPrint("NrsIVentries_Revised"))
                drFSReportRecord("EntrNrsIVEntriesID") = GenericADO.DbDbl(drTableToPrint("NrsIVentries_NrsIVEntriesID"))
            End If

            ' For a non-revised entry, the running total sums AmtInfusedLastHr over the fetched
            ' rows of the same IV that are not revised and not later than this entry. Entries at
            ' 01:00 (2), 02:00 (3) and 03:00 (1.5) get totals 2, 5 and 6.5. Only rows in
            ' dtTableToPrint count, so the window and revision filter limit the sum.
            If Not IsDBNull(drTableToPrint("NrsIVentries_Revised")) AndAlso Not GenericADO.DbBool(drTableToPrint("NrsIVentries_Revised")) Then
                Dim RunningTotal As Double = GenericADO.DbDbl(dtTableToPrint.Compute("sum(NrsIVentries_AmtInfusedLastHr)", "NrsIVs_NrsIVsID = " & GenericADO.SQLDbl(drTableToPrint("NrsIVs_NrsIVsID")) & " and NrsIVentries_Revised = False " & " and NrsIVentries_DataDateTime <= " & GenericADO.SQLDateTime(GenericADO.DbDateTimeCombine(drTableToPrint("NrsIVentries_DataDate"), drTableToPrint("NrsIVentries_DataTime")), True)))
                drFSReportRecord("EntrDataText") = GenericADO.DbStr(drFSReportRecord("EntrDataText")) & ";  Running Total: " & RunningTotal.ToStrISODecimalPlaces(3)
            End If

            ' Saved at once; Format_Flowsheet never calls Update on the IV adapter, so this
            ' per-row Update is what stores IV rows.
            dtFlowsheetReportRecordsIVs.Rows.Add(drFSReportRecord)
            Call daFlowsheetReportRecordsIVs.Update(dtFlowsheetReportRecordsIVs)

        Next


    End Sub

    ''' <summary>
    ''' Prints nursing cares with their wounds, using the same aliasing and left-join pairing as
    ''' GenIVLines: each result row is one nursing care with one wound or with nulls, and wound data
    ''' goes into Wnd* fields of the same report row.
    ''' </summary>
    Private Sub GenNursingCareLines(drTabDefinitions As System.Data.DataRow, ShowRevisions As Boolean)
        Dim mySQL As String = ""
        Dim GenDateTime As DateTime = ICLADO.SQLServerDateTime()
        Dim NrsNursingCaresSelects As String = ""
        For Each Fld In ICLTables.TableList(ICLTables.FindTableName("NrsNursingCares")).Fields
            NrsNursingCaresSelects = NrsNursingCaresSelects & "NrsNursingCares." & Fld & " as NrsNursingCares_" & Fld & ", "
        Next
        NrsNursingCaresSelects = Trim(NrsNursingCaresSelects).TrimEnd(","c)

        Dim NrsWoundsSelects As String = ""
        For Each Fld In ICLTables.TableList(ICLTables.FindTableName("NrsWounds")).Fields
            NrsWoundsSelects = NrsWoundsSelects & "NrsWounds." & Fld & " as NrsWounds_" & Fld & ", "
        Next
        NrsWoundsSelects = Trim(NrsWoundsSelects).TrimEnd(","c)

        mySQL = "Select " & NrsNursingCaresSelects & ",  " & NrsWoundsSelects & ", NursingCaresMedicalStaff.FullNameFirstMiddleLast as NursingCaresUpdatedByName, WoundsMedicalStaff.FullNameFirstMiddleLast as WoundUpdatedByName  " &
                " from  NrsNursingCares " &
                " Left Join MedicalStaff as NursingCaresMedicalStaff on NursingCaresMedicalStaff.MedicalStaffID = NrsNursingCares.UpdatedBy " &
                " Left Join NrsWounds on NrsWounds.OrgID = NrsNursingCares.OrgID " &
                " and NrsWounds.NrsNursingCaresID = NrsNursingCares.NrsNursingCaresID " &
                " Left Join MedicalStaff as WoundsMedicalStaff on WoundsMedicalStaff.MedicalStaffID = NrsWounds.UpdatedBy " &
                " where NrsNursingCares.OrgID = " & GenericADO.SQLStr(Infant.OrgID) &
                " and NrsNursingCares.PatientID = " & GenericADO.SQLInt(Infant.PatientID)

        If ShowRevisions = False Then
            ' Wound columns are null for a nursing care with no wound, so the "is null" test keeps
            ' such rows when revisions are hidden.
            mySQL = mySQL & " and NrsNursingCares.Revised = 0 and (NrsWounds.Revised = 0 or NrsWounds.Revised is null)"
        End If

        ' The date and time columns are qualified so the window applies to the nursing care entry,
        ' not to the joined wound.
        mySQL = mySQL & NDDateTime.SQLTimeframe("NrsNursingCares.DataDate", "NrsNursingCares.DataTime", FlowsheetStartDateTime, FlowsheetEndDateTime)

        Dim dtTableToPrint As DataTable = Nothing
        Call ICLADO.CreateAndFillDt(mySQL, dtTableToPrint)

        mySQL = "Select GridColumnDefinitions.*, NNMColumnDescriptions.* " &
                " from  GridColumnDefinitions " &
                " left outer join NNMColumnDescriptions on  GridColumnDefinitions.DBTableName = NNMColumnDescriptions.NNMTableName " &
                " and GridColumnDefinitions.DBColumnName = NNMColumnDescriptions.NNMColumnName " &
                " left join GridSplitDefinitions ON GridColumnDefinitions.SplitID = GridSplitDefinitions.SplitID " &
                " where GridColumnDefinitions.GridTable = " & GenericADO.SQLStr("NrsNursingCares") &
                " order by GridSplitDefinitions.sortorder, GridColumnDefinitions.SortOrder"

        Dim dtGridNursingCaresColumns As DataTable = Nothing
        Call ICLADO.CreateAndFillDt(mySQL, dtGridNursingCaresColumns)

        mySQL = "Select GridColumnDefinitions.*, NNMColumnDescriptions.* " &
                " from  GridColumnDefinitions " &
                " left outer join NNMColumnDescriptions on  GridColumnDefinitions.DBTableName = NNMColumnDescriptions.NNMTableName " &
                " and GridColumnDefinitions.DBColumnName = NNMColumnDescriptions.NNMColumnName " &
                " left join GridSplitDefinitions ON GridColumnDefinitions.SplitID = GridSplitDefinitions.SplitID " &
                " where GridColumnDefinitions.GridTable = " & GenericADO.SQLStr("NrsWounds") &
                " order by GridSplitDefinitions.sortorder, GridColumnDefinitions.SortOrder"

        Dim dtGridWoundsColumns As DataTable = Nothing
        Call ICLADO.CreateAndFillDt(mySQL, dtGridWoundsColumns)

        For Each drTableToPrint As DataRow In dtTableToPrint.Rows
            Dim DataText = ""
            For Each drGridColumnDefinitions As DataRow In dtGridNursingCaresColumns.Rows
                Dim ColumnText = FormatColumnForPrint("NrsNursingCares", "NrsNursingCares_" & GenericADO.DbStr(drGridColumnDefinitions("NNMColumnName")), drGridColumnDefinitions, drTableToPrint)
                If Trim(ColumnText) = "" Then
                    Continue For
                End If
                DataText = DataText & RTrim(ColumnText) & ";  "
            Next

            DataText = Trim(DataText).TrimEnd(";"c)
            DataText = Replace(DataText, "NrsNursingCares_", "")

            ' Nursing care part of the row: identity, entity fields with the DataDate plus
            ' DataTime fallback, updater, revision data and the rendered text.
            Dim drFSReportRecord As DataRow = dtFlowsheetReportRecordsNursingCares.NewRow

            drFSReportRecord("OrgiD") = Infant.OrgID
            drFSReportRecord("PatientID") = Infant.PatientID
            drFSReportRecord("FlowsheetStartDateTime") = FlowsheetStartDateTime
            drFSReportRecord("GeneratedByUserID") = NNMGlobals.CurrentUser.MedicalStaffID
            SortOrder = SortOrder + 1
            drFSReportRecord("SortOrder") = SortOrder
            drFSReportRecord("GeneratedDateTime") = GenDateTime
            drFSReportRecord("EntryType") = GenericADO.DbStr(drTabDefinitions("Caption"))
            drFSReportRecord("EntityID") = GenericADO.DbDbl(drTableToPrint("NrsNursingCares_EntityID"))
            If IsDBNull(drTableToPrint("NrsNursingCares_EntityDateTime")) Then
                drFSReportRecord("EntityDateTime") = GenericADO.DbDateTimeCombine(drTableToPrint("NrsNursingCares_DataDate"), drTableToPrint("NrsNursingCares_DataTime"))
            Else
                drFSReportRecord("EntityDateTime") = GenericADO.DbDateTime(drTableToPrint("NrsNursingCares_EntityDateTime"))
            End If
            drFSReportRecord("EntryByUserID") = GenericADO.DbStr(drTableToPrint("NrsNursingCares_UpdatedBy"))
            drFSReportRecord("EntryByUserName") = GenericADO.DbStr(drTableToPrint("NursingCaresUpdatedByName"))
            drFSReportRecord("DataDate") = GenericADO.DbDate(drTableToPrint("NrsNursingCares_DataDate"))
            drFSReportRecord("DataTime") = GenericADO.DbStr(drTableToPrint("NrsNursingCares_DataTime")).Substring(0, 5)
            drFSReportRecord("Revision") = GenericADO.DbInt(drTableToPrint("NrsNursingCares_Revision"))
            drFSReportRecord("Revised") = GenericADO.DbBool(drTableToPrint("NrsNursingCares_Revised"))
            drFSReportRecord("NrsNursingCaresID") = GenericADO.DbDbl(drTableToPrint("NrsNursingCares_NrsNursingCaresID"))

            drFSReportRecord("LineLevel") = 1
            drFSReportRecord("DataText") = DataText
            drFSReportRecord("CommentText") = GenericADO.DbStr(drTableToPrint("NrsNursingCares_LongComments"))

            DataText = ""
            For Each drGridColumnDefinitions As DataRow In dtGridWoundsColumns.Rows
                Dim ColumnText = FormatColumnForPrint("NrsWounds", "NrsWounds_" & GenericADO.DbStr(drGridColumnDefinitions("NNMColumnName")), drGridColumnDefinitions, drTableToPrint)
                If Trim(ColumnText) = "" Then
                    Continue For
                End If
                DataText = DataText & RTrim(ColumnText) & ";  "
            Next

            DataText = Trim(DataText).TrimEnd(";"c)
            DataText = Replace(DataText, "NrsWounds_", "")

            ' Wound fields are filled only when a wound was joined, i.e. when its NrsWoundsID is
            ' not null.
            If Not IsDBNull(drTableToPrint("NrsWounds_NrsWoundsID")) Then
                drFSReportRecord("WndEntityID") = GenericADO.DbDbl(drTableToPrint("NrsWounds_EntityID"))
                drFSReportRecord("WndEntryByUserName") = GenericADO.DbStr(drTableToPrint("WoundUpdatedByName"))
                drFSReportRecord("WndRevision") = GenericADO.DbInt(drTableToPrint("NrsWounds_Revision"))
                drFSReportRecord("WndLineLevel") = 1
                drFSReportRecord("WndDataText") = DataText
                drFSReportRecord("WndCommentText") = GenericADO.DbStr(drTableToPrint("NrsWounds_LongComments"))
                drFSReportRecord("WndRevised") = GenericADO.DbBool(drTableToPrint("NrsWounds_Revised"))
                drFSReportRecord("WndNrsWoundsID") = GenericADO.DbDbl(drTableToPrint("NrsWounds_NrsWoundsID"))
                ' When the wound has no EntityID and the "FlowsheetUpgEnd" implementation date is
                ' earlier than the flowsheet start, the wound's own NrsWoundsID becomes
                ' WndEntityID; otherwise the value converted from NrsWounds_EntityID is kept.
                If IsDBNull(drTableToPrint("NrsWounds_EntityID")) AndAlso FeatureImplementations.GetImplementationDate("FlowsheetUpgEnd") < FlowsheetStartDateTime Then
                    drFSReportRecord("WndEntityID") = GenericADO.DbDbl(drTableToPrint("NrsWounds_NrsWoundsID"))
                Else
                    drFSReportRecord("WndEntityID") = GenericADO.DbDbl(drTableToPrint("NrsWounds_EntityID"))
                End If

            End If

            dtFlowsheetReportRecordsNursingCares.Rows.Add(drFSReportRecord)
            ' Saved per row like IVs; the Update in Format_Flowsheet then has only rows still
            ' pending to write.
            Call daFlowsheetReportRecordsNursingCares.Update(dtFlowsheetReportRecordsNursingCares)

        Next


    End Sub

    ''' <summary>
    ''' Like GenTabLines but fixed to NrsIntakes, skipping empty columns, writing to the intakes
    ''' table and adding a second line of feeding totals. IntakeRunningTotals is computed once for
    ''' the whole window before the loop and matched to each intake by time.
    ''' </summary>
    Private Sub GenIntakeLines(drTabDefinitions As System.Data.DataRow, ShowRevisions As Boolean)
        Dim IntakeTotalsTable As DataTable = modIntakesFunctions.IntakeRunningTotals(Infant, FlowsheetStartDateTime, FlowsheetEndDateTime)

        Dim mySQL As String = ""
        Dim DataText = ""
        Dim GenDateTime As DateTime = ICLADO.SQLServerDateTime()
        Dim TableName As String = "NrsIntakes"

        mySQL = "Select " & TableName & ".*, FullNameFirstMiddleLast as UpdatedByName " &
                " from  " & TableName &
                " Left Join MedicalStaff on MedicalStaff.MedicalStaffID = " & TableName & ".UpdatedBy " &
                " where OrgID = " & GenericADO.SQLStr(Infant.OrgID) &
                " and PatientID = " & GenericADO.SQLInt(Infant.PatientID)

        If ShowRevisions = False Then
            mySQL = mySQL & " and Revised = 0"
        End If

        mySQL = mySQL & NDDateTime.SQLTimeframe("DataDate", "DataTime", FlowsheetStartDateTime, FlowsheetEndDateTime)

        Dim dtTableToPrint As DataTable = Nothing
        Call ICLADO.CreateAndFillDt(mySQL, dtTableToPrint)

        mySQL = "Select GridColumnDefinitions.*, NNMColumnDescriptions.* " &
                " from  GridColumnDefinitions " &
                " left outer join NNMColumnDescriptions on  GridColumnDefinitions.DBTableName = NNMColumnDescriptions.NNMTableName " &
                " and GridColumnDefinitions.DBColumnName = NNMColumnDescriptions.NNMColumnName " &
                " left join GridSplitDefinitions ON GridColumnDefinitions.SplitID = GridSplitDefinitions.SplitID " &
                " where GridColumnDefinitions.GridTable = " & GenericADO.SQLStr(TableName) &
                " order by GridSplitDefinitions.sortorder, GridColumnDefinitions.SortOrder"

        Dim dtGridColumns As DataTable = Nothing
        Call ICLADO.CreateAndFillDt(mySQL, dtGridColumns)

        For Each drTableToPrint As DataRow In dtTableToPrint.Rows
            DataText = ""
            For Each drGridColumnDefinitions As DataRow In dtGridColumns.Rows

                ' Columns inactive at the intake's date and time are skipped before formatting.
                If FlowsheetFunctions.FlowsheetFunctions.IsActive(GenericADO.DbStr(drGridColumnDefinitions("ActiveDateHistory")), GenericADO.DbDateTimeCombine(drTableToPrint("DataDate"), drTableToPrint("DataTime"))) = False Then
                    Continue For
                End If

                Dim ColumnText = FormatColumnForPrint(TableName, GenericADO.DbStr(drGridColumnDefinitions("NNMColumnName")), drGridColumnDefinitions, drTableToPrint)
                If Trim(ColumnText) = "" Then
                    Continue For
                End If
                DataText = DataText & RTrim(ColumnText) & ";  "
            Next

            DataText = Trim(DataText).TrimEnd(";"c)

            Dim drFSReportRecord As DataRow = dtFlowsheetReportRecordsIntakes.NewRow

            drFSReportRecord("OrgiD") = Infant.OrgID
            drFSReportRecord("PatientID") = Infant.PatientID
            drFSReportRecord("FlowsheetStartDateTime") = FlowsheetStartDateTime

            drFSReportRecord("GeneratedByUserID") = NNMGlobals.CurrentUser.MedicalStaffID

            SortOrder = SortOrder + 1
            drFSReportRecord("SortOrder") = SortOrder
            drFSReportRecord("GeneratedDateTime") = GenDateTime
            drFSReportRecord("EntryType") = GenericADO.DbStr(drTabDefinitions("Caption"))
            drFSReportRecord("EntityID") = GenericADO.DbDbl(drTableToPrint("EntityID"))
            If IsDBNull(drTableToPrint("EntityDateTime")) Then
                drFSReportRecord("EntityDateTime") = GenericADO.DbDateTimeCombine(drTableToPrint("DataDate"), drTableToPrint("DataTime"))
            Else
                drFSReportRecord("EntityDateTime") = GenericADO.DbDateTime(drTableToPrint("EntityDateTime"))
            End If
            drFSReportRecord("EntryByUserID") = GenericADO.DbStr(drTableToPrint("UpdatedBy"))
            drFSReportRecord("EntryByUserName") = GenericADO.DbStr(drTableToPrint("UpdatedByName"))
            drFSReportRecord("DataDate") = GenericADO.DbDate(drTableToPrint("DataDate"))
            drFSReportRecord("DataTime") = GenericADO.DbStr(drTableToPrint("DataTime")).Substring(0, 5)
            drFSReportRecord("Revision") = GenericADO.DbInt(drTableToPrint("Revision"))
            drFSReportRecord("Revised") = GenericADO.DbBool(drTableToPrint("Revised"))

            drFSReportRecord("LineLevel") = 1
            drFSReportRecord("DataText") = DataText
            drFSReportRecord("CommentText") = GenericADO.DbStr(drTableToPrint("LongComments"))


            ' The totals row is found by IntakeDateTime equal to the report row's EntityDateTime,
            ' which is EntityDateTime or DataDate plus DataTime. dRows(0) needs a match: an intake
            ' with no totals row throws IndexOutOfRangeException, and with several matches the
            ' first is used.
            Dim filter = "IntakeDateTime = " & GenericADO.SQLDateTime(GenericADO.DbDateTime(drFSReportRecord("EntityDateTime")), True)

            Dim dRows() As DataRow = IntakeTotalsTable.Select(filter)

            ' TextLine2 holds PO, NG and total ml for this time, the 24-hour ml, and the calories
            ' for this time and over 24 hours, all with five decimal places.
            drFSReportRecord("TextLine2") = "  Feeding Totals: " &
                " PO ml: " & GenericADO.DbDbl(dRows(0)("POml")).ToStrISODecimalPlaces(5, "", "") &
                "   NG ml: " & GenericADO.DbDbl(dRows(0)("NgGtml")).ToStrISODecimalPlaces(5, "", "") &
                "   Total ml: " & GenericADO.DbDbl(dRows(0)("TotalForTimeml")).ToStrISODecimalPlaces(5, "", "") &
                "       24 hour ml: " & GenericADO.DbDbl(dRows(0)("RunningTotalml")).ToStrISODecimalPlaces(5, "", "") &
                "       Total cals: " & GenericADO.DbDbl(dRows(0)("TotalForTimeCalories")).ToStrISODecimalPlaces(5, "", "") &
                "       24 hour cals: " & GenericADO.DbDbl(dRows(0)("RunningTotalCalories")).ToStrISODecimalPlaces(5, "", "")

            dtFlowsheetReportRecordsIntakes.Rows.Add(drFSReportRecord)
            ' Saved per row; Format_Flowsheet does not call Update on this adapter.
            Call daFlowsheetReportRecordsIntakes.Update(dtFlowsheetReportRecordsIntakes)
        Next


    End Sub

    ''' <summary>
    ''' Returns the attending doctor's name, or "** Not Found **". The date looked at is the later
    ''' of the flowsheet start date and the admission date: with admission on the 10th and a
    ''' flowsheet starting on the 8th, the 10th is used.
    ''' </summary>
    Public Function GetAttendingForPrint(Infant As NNMInfant) As String
        Dim AttendingString As String


        Dim DateOfInterest As DateTime
        If FlowsheetStartDateTime.Date < Infant.ActiveAdmission.AdmitDate.Value Then
            DateOfInterest = Infant.ActiveAdmission.AdmitDate.Value
        Else
            DateOfInterest = FlowsheetStartDateTime.Date
        End If

        ' With the PrintDailyAttending setting on, the primary doctor recorded for that date in
        ' AdmissionDataForDate is used; otherwise the active admission's primary doctor name.
        If GenericADO.DbBool(NNMConfig.NNMConfigItem("PrintDailyAttending")) Then

            ' The IDs come from Me.Infant while the date uses the Infant parameter;
            ' Format_Flowsheet passes the instance's own Infant, so both are the same there.
            Dim mySQL As String = "SELECT FullNameLastFirstMiddle FROM AdmissionDataForDate " &
                " LEFT JOIN MedicalStaff ON AdmissionDataForDate.DoctorIDPrimary = MedicalStaff.MedicalStaffID " &
                " WHERE orgid = " & GenericADO.SQLStr(Me.Infant.OrgID) & " AND PatientID = " & GenericADO.SQLInt(Me.Infant.PatientID) & " AND AdmitID = " & GenericADO.SQLInt(Me.Infant.ActiveAdmission.AdmitID) & " and DataDate = " & GenericADO.SQLDate(DateOfInterest, True)

            Dim dt As DataTable = Nothing
            Call ICLADO.CreateAndFillDt(mySQL, dt)
            ' No row for that date, or a row with an empty name, both give "** Not Found **".
            If dt.Rows.Count > 0 Then
                If GenericADO.DbStr(dt.Rows(0)("FullNameLastFirstMiddle")) <> "" Then
                    AttendingString = GenericADO.DbStr(dt.Rows(0)("FullNameLastFirstMiddle"))
                Else
                    AttendingString = "** Not Found **"
                End If
            Else
                AttendingString = "** Not Found **"
            End If

        Else
            If Infant.ActiveAdmission.DoctorPrimaryNameLastFirst <> "" Then
                AttendingString = Infant.ActiveAdmission.DoctorPrimaryNameLastFirst
            Else
                AttendingString = "** Not Found **"
            End If
        End If

        Return AttendingString

    End Function

    ''' <summary>
    ''' O2 therapy details: unlike GenTabLines, the printed columns depend on each row's
    ''' DeliveryMode. Text is built from three groups in order, static O2 columns, the delivery
    ''' mode's own columns, then RT columns, each checked with IsColumnActiveO2Therapy at the
    ''' entry's date and time. Rows go to the general report table next to GenTabLines rows.
    ''' </summary>
    Private Sub GenO2Lines(drTabDefinitions As System.Data.DataRow, ShowRevisions As Boolean)
        Dim mySQL As String = ""
        Dim GenDateTime As DateTime = ICLADO.SQLServerDateTime()
        Dim TableName As String = ""

        TableName = GenericADO.DbStr(drTabDefinitions("PrimaryTable"))

        mySQL = "Select " & TableName & ".*, FullNameFirstMiddleLast as UpdatedByName " &
                " from  " & TableName &
                " Left Join MedicalStaff on MedicalStaff.MedicalStaffID = " & TableName & ".UpdatedBy " &
                " where OrgID = " & GenericADO.SQLStr(Infant.OrgID) &
                " and PatientID = " & GenericADO.SQLInt(Infant.PatientID)

        If ShowRevisions = False Then
            mySQL = mySQL & " and Revised = 0"
        End If

        mySQL = mySQL & NDDateTime.SQLTimeframe("DataDate", "DataTime", FlowsheetStartDateTime, FlowsheetEndDateTime)

        Dim dtTableToPrint As DataTable = Nothing
        Call ICLADO.CreateAndFillDt(mySQL, dtTableToPrint)

        mySQL = "Select GridColumnDefinitions.*, NNMColumnDescriptions.* " &
                " from  GridColumnDefinitions " &
                " left outer join NNMColumnDescriptions on  GridColumnDefinitions.DBTableName = NNMColumnDescriptions.NNMTableName " &
                " and GridColumnDefinitions.DBColumnName = NNMColumnDescriptions.NNMColumnName " &
                " left join GridSplitDefinitions ON GridColumnDefinitions.SplitID = GridSplitDefinitions.SplitID " &
                " where GridColumnDefinitions.GridTable = " & GenericADO.SQLStr(TableName) &
                " order by GridSplitDefinitions.sortorder, GridColumnDefinitions.SortOrder"

        Dim dtGridColumns As DataTable = Nothing
        Call ICLADO.CreateAndFillDt(mySQL, dtGridColumns)


        For Each drTableToPrint As DataRow In dtTableToPrint.Rows
            Dim DataText = ""

            If GenericADO.DbStr(drTableToPrint("DeliveryMode")) <> "" Then

                For Each O2Column In O2Relationships.StaticO2Columns

                    ' Every listed column name must have a definition for this table:
                    ' drThisColDef(0) throws IndexOutOfRangeException when Select finds none.
                    Dim drThisColDef() As DataRow = dtGridColumns.Select("NNMColumnName = " & GenericADO.SQLStr(O2Column))

                    If FlowsheetFunctions.FlowsheetFunctions.IsColumnActiveO2Therapy(GenericADO.DbStr(drThisColDef(0)("ActiveDateHistory")), TableName, GenericADO.DbStr(drThisColDef(0)("NNMColumnName")), GenericADO.DbDateTimeCombine(drTableToPrint("DataDate"), drTableToPrint("DataTime")), GenericADO.DbStr(drTableToPrint("DeliveryMode"))) = False Then
                        Continue For
                    End If

                    Dim ColumnText = FormatColumnForPrint(TableName, GenericADO.DbStr(drThisColDef(0)("NNMColumnName")), drThisColDef(0), drTableToPrint)
                    DataText = CCM(DataText, RTrim(ColumnText), ";  ")

                Next

                ' O2Relationships supplies the columns that belong to this row's delivery mode;
                ' they are looked up and checked the same way as the static ones.
                Dim dvInfantO2Columns = O2Relationships.GetFieldsForDeliveryModeAsDataView(GenericADO.DbStr(drTableToPrint("DeliveryMode")))

                For Each rvColumn As DataRowView In dvInfantO2Columns

                    Dim drThisColDef() As DataRow = dtGridColumns.Select("NNMColumnName = " & GenericADO.SQLStr(rvColumn("ColumnName")))

                    If FlowsheetFunctions.FlowsheetFunctions.IsColumnActiveO2Therapy(GenericADO.DbStr(drThisColDef(0)("ActiveDateHistory")), TableName, GenericADO.DbStr(drThisColDef(0)("NNMColumnName")), GenericADO.DbDateTimeCombine(drTableToPrint("DataDate"), drTableToPrint("DataTime")), GenericADO.DbStr(drTableToPrint("DeliveryMode"))) = False Then
                        Continue For
                    End If

                    Dim ColumnText = FormatColumnForPrint(TableName, GenericADO.DbStr(drThisColDef(0)("NNMColumnName")), drThisColDef(0), drTableToPrint)
                    DataText = CCM(DataText, RTrim(ColumnText), ";  ")
                Next


                ' RT columns are added only when the charting user has staff type "rt" or is the
                ' "garvefen" user.
                If LCase(NNMMedStaff.GetStaffType(GenericADO.DbStr(drTableToPrint("UpdatedBy")))) = "rt" OrElse LCase(GenericADO.DbStr(drTableToPrint("UpdatedBy"))) = "garvefen" Then
                    ' RTRelationships supplies the RT columns for the same delivery mode, with the
                    ' same lookup and active check.
                    Dim dvInfantRTColumns = RTRelationships.GetFieldsForDeliveryModeAsDataView(GenericADO.DbStr(drTableToPrint("DeliveryMode")))

                    For Each rvColumn As DataRowView In dvInfantRTColumns

                        Dim drThisColDef() As DataRow = dtGridColumns.Select("NNMColumnName = " & GenericADO.SQLStr(rvColumn("ColumnName")))

                        If FlowsheetFunctions.FlowsheetFunctions.IsColumnActiveO2Therapy(GenericADO.DbStr(drThisColDef(0)("ActiveDateHistory")), TableName, GenericADO.DbStr(drThisColDef(0)("NNMColumnName")), GenericADO.DbDateTimeCombine(drTableToPrint("DataDate"), drTableToPrint("DataTime")), GenericADO.DbStr(drTableToPrint("DeliveryMode"))) = False Then
                            Continue For
                        End If

                        Dim ColumnText = FormatColumnForPrint(TableName, GenericADO.DbStr(drThisColDef(0)("NNMColumnName")), drThisColDef(0), drTableToPrint)
                        DataText = CCM(DataText, RTrim(ColumnText), ";  ")

                    Next
                End If


            Else
                DataText = " " 'Because a set row with nothing in it acts as a visual header, but an empty string does not.
            End If


            ' General report row as in GenTabLines, but without CommentText.
            Dim drFSReportRecord As DataRow = dtFlowsheetReportRecords.NewRow

            drFSReportRecord("OrgiD") = Infant.OrgID
            drFSReportRecord("PatientID") = Infant.PatientID
            drFSReportRecord("FlowsheetStartDateTime") = FlowsheetStartDateTime
            drFSReportRecord("GeneratedByUserID") = NNMGlobals.CurrentUser.MedicalStaffID
            SortOrder = SortOrder + 1
            drFSReportRecord("SortOrder") = SortOrder
            drFSReportRecord("GeneratedDateTime") = GenDateTime
            drFSReportRecord("EntryType") = GenericADO.DbStr(drTabDefinitions("Caption"))
            drFSReportRecord("EntityID") = GenericADO.DbDbl(drTableToPrint("EntityID"))
            If IsDBNull(drTableToPrint("EntityDateTime")) Then
                drFSReportRecord("EntityDateTime") = GenericADO.DbDateTimeCombine(drTableToPrint("DataDate"), drTableToPrint("DataTime"))
            Else
                drFSReportRecord("EntityDateTime") = GenericADO.DbDateTime(drTableToPrint("EntityDateTime"))
            End If
            drFSReportRecord("EntryByUserID") = GenericADO.DbStr(drTableToPrint("UpdatedBy"))
            drFSReportRecord("EntryByUserName") = GenericADO.DbStr(drTableToPrint("UpdatedByName"))
            drFSReportRecord("DataDate") = GenericADO.DbDate(drTableToPrint("DataDate"))
            drFSReportRecord("DataTime") = GenericADO.DbStr(drTableToPrint("DataTime")).Substring(0, 5)
            drFSReportRecord("Revision") = GenericADO.DbInt(drTableToPrint("Revision"))
            drFSReportRecord("Revised") = GenericADO.DbBool(drTableToPrint("Revised"))

            drFSReportRecord("LineLevel") = 1
            drFSReportRecord("DataText") = DataText
            ' Format_Flowsheet cleared DataText2 before this tab, so O2 rows always get it empty.
            drFSReportRecord("DataText2") = DataText2

            dtFlowsheetReportRecords.Rows.Add(drFSReportRecord)

        Next

    End Sub


End Class

End Namespace
