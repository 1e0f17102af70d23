' Supplies the O2 therapy parts of the flowsheet form: Aa DO2 and OI labels, the O2 therapy
' dialog, and a merged O2 view table. OnRowChange passes the selected grid row to the two label
' functions, each of which checks its columns and positive values before computing. ShowO2Details
' may first seed the current vitals entry from an earlier O2 record, following a configured
' strategy, and then opens frmO2Therapy. O2ViewTable builds typed columns from the grid
' definition, then fills them from each source table, merging rows that share a date and time.
Imports Garvefen.Flowsheet.Flowsheet.modFlowsheetEnums
Imports Garvefen.Flowsheet.FlowsheetFunctions
Imports Garvefen.NNM
Namespace Flowsheet.NrsO2
Module modNrsO2TherapyFunctions

    Public Sub OnRowChange(ByVal fs As frmFlowsheet, ByVal grid As FlowsheetGrid)
        ' grid.Row is used as an index into grid.Data, so it must point at an existing row
        ' whenever Data is not empty.
        If grid.Data.Count > 0 Then
            fs.lblAaDO2.Text = CalculateAaDO2Label(grid.Data(grid.Row).Row)
            fs.lblOI.Text = CalculateOILabel(grid.Data(grid.Row).Row)
        Else
            fs.lblAaDO2.Text = "Aa DO2: Not Available for this time"
            fs.lblOI.Text = "OI:  Not Available for this time"
        End If
    End Sub

    ''' <summary>
    ''' The result is O2Percent / 100 × 713 − CO2 − O2, rounded to two places and stamped with the
    ''' row's combined date and time. For example, 40, 40 and 60 give 0.4 × 713 − 40 − 60 = 185.20.
    ''' Any of the three that is not above zero gives the not-available text.
    ''' </summary>
    Public Function CalculateAaDO2Label(ByVal dr As DataRow) As String
        If Not dr.Table.Columns.Contains("O2Percent") OrElse
            Not dr.Table.Columns.Contains("CO2") OrElse
            Not dr.Table.Columns.Contains("O2") Then
            Return "Aa DO2: Not Available for this time"

        Else
            If Not dr Is Nothing _
        AndAlso DbDbl(dr("O2Percent")) > 0.0 _
        AndAlso DbDbl(dr("CO2")) > 0.0 _
        AndAlso DbDbl(dr("O2Percent")) > 0.0 _
        AndAlso DbDbl(dr("O2")) > 0.0 Then
                Return "Aa DO2: " & (DbDbl(dr("O2Percent")) / 100 * 713 - DbDbl(dr("CO2")) - DbDbl(dr("O2"))).ToStrISODecimalPlaces(2) _
                    & " at " & DbDateTimeCombine(dr("DataDate"), dr("DataTime")).ToStrISOTimeFmt
            Else
                Return "Aa DO2: Not Available for this time"
            End If
        End If
    End Function

    ''' <summary>
    ''' For O2Percent 50, MAP 10 and O2 50, the result is 0.5 × 10 / 50 × 100 = 10.00. Requiring O2
    ''' above zero also rules out dividing by zero.
    ''' </summary>
    Public Function CalculateOILabel(ByVal dr As DataRow) As String
        If Not dr.Table.Columns.Contains("O2Percent") OrElse
            Not dr.Table.Columns.Contains("MAP") OrElse
            Not dr.Table.Columns.Contains("O2") Then
            Return "OI: Not Available for this time"

        Else
            If Not dr Is Nothing AndAlso DbDbl(dr("O2Percent")) > 0.0 _
                AndAlso DbDbl(dr("MAP")) > 0.0 _
                AndAlso DbDbl(dr("O2")) > 0.0 Then
                Return "OI: " & (DbDbl(dr("O2Percent")) / 100 * DbDbl(dr("MAP")) / DbDbl(dr("O2")) * 100).ToStrISODecimalPlaces(2) _
                    & " at " & DbDateTimeCombine(dr("DataDate"), dr("DataTime")).ToStrISOTimeFmt
            Else
                Return "OI:  Not Available for this time"
            End If
        End If
    End Function

    ''' <summary>
    ''' Copy-forward is tried only for an entry being edited that has no O2Mode yet and is not a
    ''' revision, and only when the strategy is not None. Every other case jumps to ShowDisplay and
    ''' just opens the dialog.
    ''' </summary>
    Public Sub ShowO2Details(ByVal grid As FlowsheetGrid,
               ByVal flowsheetTimeFrameSelect As String,
               ByVal flowsheetEndDateTime As Date,
               ByVal currentWorkingDateTime As Date,
                       Optional ByVal showTime As Boolean = False)

        Dim mdl As mdlFlowsheetVitals2
        Dim mst As mstFlowsheetO2Detail
        Dim copyForward As FlowsheetCopyForwardStrategy
        Dim o2CopiedForward As Boolean

        If grid.DEMode = modNNMForms.FormModeEnum.DisplayMode OrElse DirectCast(grid.Modelset.CurrentEntry, mdlFlowsheetVitals2).FieldStr("O2Mode") <> "" Then GoTo ShowDisplay

        ' The strategy comes from the NrsVitals grid definition, not from the grid passed in.
        copyForward = FlowsheetGridDefinitions.gridDefinitions("NrsVitals").FieldInt("O2CopyForwardStrategy")

        If copyForward = FlowsheetCopyForwardStrategy.None OrElse grid.Modelset.CurrentEntry.mdlBeingRevised IsNot Nothing Then GoTo ShowDisplay

        Dim aVM As mdlFlowsheetVitals2 = Nothing
        Dim lVM As mdlFlowsheetVitals2 = Nothing
        Dim mVM As mdlFlowsheetVitals2 = Nothing

        If grid.Modelset.Count > 0 Then  'look for last vitals entries per staff per remark type...  note these will already be in type sequence
            ' The backward scan over committed rows keeps the first match for each candidate,
            ' judged by UpdatedBy. This gives the latest entry by anyone (aVM), the latest by the
            ' current user's staff type (lVM) and the latest by the current user (mVM).
            For i As Integer = grid.Modelset.DataView.Count - 1 To 0 Step -1
                If Not grid.Modelset(i).IsNewAndUncommited Then

                    If aVM Is Nothing Then aVM = DirectCast(grid.Modelset(i), mdlFlowsheetVitals2)

                    If NNMMedStaff.GetStaffType(grid.Modelset.DataView(i)("UpdatedBy").ToString) = NNM.NNMGlobals.CurrentUser.StaffTypeID AndAlso lVM Is Nothing Then
                        lVM = DirectCast(grid.Modelset(i), mdlFlowsheetVitals2)
                    End If

                    If grid.Modelset.DataView(i)("UpdatedBy").ToString = NNM.NNMGlobals.CurrentUser.MedicalStaffID AndAlso mVM Is Nothing Then
                        mVM = DirectCast(grid.Modelset(i), mdlFlowsheetVitals2)
                    End If

                End If
            Next
        End If

        o2CopiedForward = False

        Dim mdlO2Detail As mdlO2Detail = Nothing

        ' mst holds the patient's O2 detail records for the selected time frame and also receives
        ' any copied-forward entry.
        mst = New mstFlowsheetO2Detail(grid.Infant,
                                       DirectCast(grid.Modelset.CurrentEntry, mdlFlowsheetVitals2).O2GridDef,
                                       flowsheetTimeFrameSelect)

        ' The three direct strategies accept a candidate only if its O2Mode is set, and then load
        ' its O2 record. Prompt lets frmFlowsheetEntryCopyFromPrompt do the copy and report it
        ' through o2Copied. It leaves mdlO2Detail empty, so the step below does nothing.
        Select Case copyForward
            Case FlowsheetCopyForwardStrategy.Anyone
                If aVM IsNot Nothing AndAlso aVM.FieldStr("O2Mode") <> "" Then
                    aVM.LoadO2(DirectCast(grid.Modelset.CurrentEntry, mdlFlowsheetVitals2).O2GridDef)
                    mdlO2Detail = aVM.o2Record
                End If
            Case FlowsheetCopyForwardStrategy.MyStaffType
                If lVM IsNot Nothing AndAlso lVM.FieldStr("O2Mode") <> "" Then
                    lVM.LoadO2(DirectCast(grid.Modelset.CurrentEntry, mdlFlowsheetVitals2).O2GridDef)
                    mdlO2Detail = lVM.o2Record
                End If

            Case FlowsheetCopyForwardStrategy.MyOwn
                If mVM IsNot Nothing AndAlso mVM.FieldStr("O2Mode") <> "" Then
                    mVM.LoadO2(DirectCast(grid.Modelset.CurrentEntry, mdlFlowsheetVitals2).O2GridDef)
                    mdlO2Detail = mVM.o2Record
                End If

            Case FlowsheetCopyForwardStrategy.Prompt
                If mst.Count > 0 Then  ' then we have data to work with...
                    Using f As New frmFlowsheetEntryCopyFromPrompt(grid.Modelset, True, mst)
                        f.ShowDialog()
                        o2CopiedForward = f.o2Copied
                    End Using
                End If
        End Select

        ' A found record is copied forward only if Prompt has not already copied and its
        ' DeliveryMode is not Discontinued, so a stopped therapy is not carried forward.
        If Not o2CopiedForward AndAlso mdlO2Detail IsNot Nothing AndAlso mdlO2Detail.FieldStr("DeliveryMode") <> "Discontinued" Then
            mst.NewCopyForwardEntry(mdlO2Detail)
            o2CopiedForward = True
        End If

        If o2CopiedForward Then
            With DirectCast(grid.Modelset.CurrentEntry, mdlFlowsheetVitals2)
                ' The Double is tested as a Boolean, so O2Percent and O2Mode are copied only when
                ' the copied O2Percent is nonzero. The O2 record is attached either way.
                If mst.CurrentEntry.FieldDouble("O2Percent") Then
                    .FieldDouble("O2Percent") = mst.CurrentEntry.FieldDouble("O2Percent")
                    .FieldStr("O2Mode") = mst.CurrentEntry.FieldStr("DeliveryMode")
                End If

                .o2Record = DirectCast(mst.CurrentEntry, mdlO2Detail)
            End With
        End If

ShowDisplay:

        Using f As frmO2Therapy = New frmO2Therapy(DirectCast(grid.Modelset.CurrentEntry.Infant, NNM.NNMInfant),
                                                      DirectCast(grid.Modelset.CurrentEntry, mdlFlowsheetVitals2),
                                                      grid.DEMode,
                                                      flowsheetEndDateTime,
                                                      currentWorkingDateTime,
                                                      showTime
                                                                  )
            ' A zero O2Percent leaves the text box as the dialog set it, instead of showing 0.
            If grid.Modelset.CurrentEntry.FieldDouble("O2Percent") <> 0 Then f.txtO2Perc.Text = grid.Modelset.CurrentEntry.FieldDouble("O2Percent").ToString
            f.ShowDialog()

        End Using
    End Sub

#Region "O2 View"
    Public Function O2ViewTable(ByVal gridDef As mdlGridDefinition,
                                               ByVal Infant As NNMInfant,
                                               ByVal StartDateTime As DateTime,
                                               ByVal EndDateTime As DateTime) As DataTable

        Dim dtO2View As DataTable

        dtO2View = BuildInternalTableStructure(gridDef)
        BuildInternalTableData(gridDef, dtO2View, Infant, StartDateTime, EndDateTime)

        Return dtO2View

    End Function

    ''' <summary>
    ''' DataDateTime comes first as the merge key, followed by one column per active grid column,
    ''' typed by its definition. Single and multi select lists and checklist specials also get a
    ''' string column prefixed with "Internal". Boolean columns default to False. A column with no
    ''' type is added with the DataTable default type, String.
    ''' </summary>
    Private Function BuildInternalTableStructure(ByVal gridDef As mdlGridDefinition) As DataTable

        Dim dtOut As New DataTable

        dtOut.Columns.Add("DataDateTime", GetType(DateTime))

        For Each dcd As mdlGridColumnDefinition In gridDef.ColumnDefinitionsCurrentlyActive
            If dcd.DBColDef Is Nothing OrElse dcd.DBColDef.FieldIsNull("Type") Then
                dtOut.Columns.Add(dcd.DBColumnname)
            Else
                Select Case dcd.DBColDef.Type
                    Case GridColumnType.Time, GridColumnType.Date
                        dtOut.Columns.Add(dcd.DBColumnname, GetType(DateTime))
                    Case GridColumnType.Number
                        dtOut.Columns.Add(dcd.DBColumnname, GetType(Double))
                    Case GridColumnType.SingleSelectList, GridColumnType.MultiSelectList
                        dtOut.Columns.Add(dcd.DBColumnname, GetType(String))
                        dtOut.Columns.Add("Internal" & dcd.DBColumnname, GetType(String))
                    Case GridColumnType.Text
                        dtOut.Columns.Add(dcd.DBColumnname, GetType(String))
                    Case GridColumnType.Boolean
                        dtOut.Columns.Add(dcd.DBColumnname, GetType(Boolean)).DefaultValue = False
                    Case GridColumnType.Special
                        Select Case dcd.DBColDef.SpecialType
                            Case GridSpecialColumnType.Checklist
                                dtOut.Columns.Add(dcd.DBColumnname, GetType(String))
                                dtOut.Columns.Add("Internal" & dcd.DBColumnname, GetType(String))
                            Case Else
                                dtOut.Columns.Add(dcd.DBColumnname, GetType(String))
                        End Select
                    Case Else
                        dtOut.Columns.Add(dcd.DBColumnname, GetType(String))  'handle the other types as strings, primarily...  could also add other types like boolean, image, etc.
                End Select
            End If
        Next

        Return dtOut

    End Function

    Private Sub BuildInternalTableData(ByVal gridDef As mdlGridDefinition,
                                        ByVal dto2view As DataTable,
                                        ByVal Infant As NNMInfant,
                                        ByVal StartDateTime As DateTime,
                                        ByVal EndDateTime As DateTime)

        Dim SourceTables() As String = Nothing

        ' Each distinct source table is collected once; columns whose table is O2View contribute
        ' no table.
        For Each dcd As mdlGridColumnDefinition In gridDef.ColumnDefinitionsCurrentlyActive
            If SourceTables Is Nothing OrElse Array.IndexOf(SourceTables, dcd.DBTableName) = -1 Then
                If Not dcd.DBTableName = "O2View" Then AddATable(SourceTables, dcd.DBTableName)
            End If
        Next

        For Each tableName As String In SourceTables

            ' Only tables whose names start with Nrs, plus InfantO2TherapyRunDetails, are filtered
            ' on Revised = 0.
            Dim FoundRevisedColumn As Boolean = IIf(tableName.StartsWith("Nrs") OrElse tableName = "InfantO2TherapyRunDetails", True, False)

            CheckSourceTableAndFillInternalTable(gridDef, tableName, FoundRevisedColumn, dto2view, Infant, StartDateTime, EndDateTime)

        Next

    End Sub

    ''' <summary>
    ''' The ByRef array grows by one through ReDim Preserve. For example, Nothing becomes a
    ''' one-element array, and a one-element array gains a second element holding the new name. A
    ''' name already present leaves the array unchanged.
    ''' </summary>
    Private Sub AddATable(ByRef tablesToSelectFrom() As String, ByVal tableName As String)
        If tablesToSelectFrom Is Nothing OrElse Array.IndexOf(tablesToSelectFrom, tableName) = -1 Then
            Dim c As Integer
            If tablesToSelectFrom Is Nothing Then
                c = 0
            Else
                c = tablesToSelectFrom.Count
            End If
            ReDim Preserve tablesToSelectFrom(c)
            tablesToSelectFrom(c) = tableName
        End If
    End Sub


    Private Sub CheckSourceTableAndFillInternalTable(ByVal gridDef As mdlGridDefinition,
                                                     ByVal tableName As String,
                                                     ByVal RevisedFieldPresent As Boolean,
                                                     ByVal dtO2View As DataTable,
                                                     ByVal Infant As NNMInfant,
                                                     ByVal StartDateTime As Date,
                                                     ByVal EndDateTime As Date)

        Dim whereclause As String = ""
        Dim ID As String

        ' For NrsVitals, only rows with an O2Mode are read, unless the setting also admits rows
        ' that have a pre or post O2 saturation.
        If tableName = "NrsVitals" Then
            If CBool(NNMConfig.NNMConfigItem("nursingincludeo2satswithouto2modeonview")) Then
                whereclause = " AND ((O2Mode IS NOT NULL AND O2Mode <> '') OR (O2SatPre IS NOT NULL OR O2SatPost IS NOT NULL))"
            Else
                whereclause = " AND (O2Mode IS NOT NULL AND O2Mode <> '')"
            End If
        End If

        Dim sqlo2data As String
        Dim timeframe As String = NDDateTime.SQLTimeframe("DataDate", "DataTime", StartDateTime, EndDateTime)
        If RevisedFieldPresent Then
            sqlo2data = "SELECT * FROM " & tableName & " WHERE OrgID = " & SQLStr(Infant.OrgID) & " AND PatientID = " & _
                SQLInt(Infant.PatientID) & timeframe & " AND Revised = 0"
        Else
            sqlo2data = "SELECT * FROM " & tableName & " WHERE OrgID = " & SQLStr(Infant.OrgID) & " AND PatientID = " & _
                SQLInt(Infant.PatientID) & timeframe
        End If
        sqlo2data = sqlo2data & whereclause

        Dim dtO2 As DataTable = Nothing
        CreateAndFillDt(sqlo2data, dtO2)

        Dim dr As DataRow
        Dim drO2View As DataRow

        ' Rows from all source tables with the same combined date and time share one view row,
        ' found with DataTable.Select. A table processed later overwrites any same-named column
        ' already set.
        For Each dr In dtO2.Rows
            Dim addDataRow As Boolean = False
            Dim drs() As DataRow = dtO2View.Select("DataDateTime = " & SQLDateTime(DbDateTimeCombine(dr("DataDate"), dr("DataTime"))))
            If drs.Count > 0 Then
                drO2View = drs(0)
            Else
                ' Building a new row needs DataDate and DataTime columns among the active grid
                ' columns, because the row indexer throws for an unknown column name.
                drO2View = dtO2View.NewRow
                drO2View("DataDateTime") = DbDateTimeCombine(dr("DataDate"), dr("DataTime"))
                drO2View("DataDate") = DbDate(dr("DataDate")).ToStrISODateFmt
                drO2View("DataTime") = DbDate(dr("DataTime")).ToStrISOTimeFmt
                addDataRow = True
            End If

            For Each dc As DataColumn In dtO2.Columns
                ' A source column is copied only when the grid defines it for this table and the
                ' view has it. DataTime is skipped so the formatted time set above is kept.
                If gridDef.FindColumn(tableName, dc.ColumnName) IsNot Nothing AndAlso
                    dtO2View.Columns.Contains(dc.ColumnName) AndAlso
                    dc.ColumnName <> "DataTime" Then
                    drO2View(dc.ColumnName) = dr(dc.ColumnName)
                    If gridDef.FindColumn(tableName, dc.ColumnName).DBColDef.Type = GridColumnType.SingleSelectList OrElse
                       gridDef.FindColumn(tableName, dc.ColumnName).DBColDef.Type = GridColumnType.MultiSelectList Then
                        ' The Internal value is copied only when the source table has that column;
                        ' otherwise the view keeps its current value.
                        If dtO2.Columns.Contains("Internal" & dc.ColumnName) Then
                            drO2View("Internal" & dc.ColumnName) = dr("Internal" & dc.ColumnName)
                        End If
                    End If
                    If gridDef.FindColumn(tableName, dc.ColumnName).DBColDef.Type = GridColumnType.Special AndAlso
                        gridDef.FindColumn(tableName, dc.ColumnName).DBColDef.SpecialType = GridSpecialColumnType.Checklist Then
                        If dtO2.Columns.Contains("Internal" & dc.ColumnName) Then
                            drO2View("Internal" & dc.ColumnName) = dr("Internal" & dc.ColumnName)
                        End If
                    End If

                End If
            Next
            ' The row is added only after it is filled, and from then on Select finds it for later
            ' rows with the same time.
            If addDataRow Then dtO2View.Rows.Add(drO2View)
        Next


    End Sub
#End Region

End Module
End Namespace
