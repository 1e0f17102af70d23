' Compares draft flowsheet configuration (tabs, grids, splits, columns, column descriptions, data
' ranges, event flowsheets and O2 delivery modes) with production, logs each difference into a
' four-column DataTable, and writes the draft values into production when asked to commit. The
' CompareOrMerge entry points walk down that hierarchy and hand each pair of models to a
' CompareMerge helper. Every helper goes through CompareField, which both logs a difference and
' copies the draft value onto the production model, so even a pass without commit leaves
' production models changed in memory. Schema changes are gathered as ALTER TABLE text during the
' walk and run only in the commit step, inside a transaction that is begun here only when none is
' already open on the connection. Active periods are kept as a small XML history of start/end
' rows, which MakeActive, MakeInActive and IsActive read and rewrite after snapping each date to
' the flowsheet day start.
Imports Garvefen.NNM
Imports System.IO
Imports System.Linq
Imports System.Collections.Generic
Imports System.Windows.Forms

Namespace Flowsheet.FlowsheetFunctions
Friend Module FlowsheetFunctions
    ''' <summary>
    ''' Grid table names treated as not copyable; a new array literal is built on every read, so
    ''' changing the returned array does not affect later calls.
    ''' </summary>
    Public ReadOnly Property NotCopyableGrids() As String()
        Get
            Return {"NrsIVs", "NrsWounds"}
        End Get
    End Property

    ''' <summary>
    ''' Unlike the grid list above, entries here are in Table.Column form, so a membership test must
    ''' combine the table and column name with a dot before looking them up.
    ''' </summary>
    Public ReadOnly Property NotCopyableColumns() As String()
        Get
            Return {"NrsIVEntries.AmtOnPump", "NrsVitals.O2Percent", "NrsVitals.O2Mode", "NrsABs.EntryType"}
        End Get
    End Property

    ''' <summary>
    ''' Same Table.Column form as NotCopyableColumns; it currently holds a single entry.
    ''' </summary>
    Public ReadOnly Property MustBeSingleSelect() As String()
        Get
            Return {"NrsIntakes.MethodID"}
        End Get
    End Property

    ''' <summary>
    ''' Exact, case-sensitive match on three bare column names with no table prefix, so
    ''' "NrsVitals.O2Mode" or "o2mode" both return False.
    ''' </summary>
    Public Function IsSpecialSingleSelectColumnThatDoesntUseNursingFlowsheetCodes(ByVal colName As String) As Boolean
        If {"MethodID", "O2Mode", "DeliveryMode"}.Contains(colName) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Builds the empty difference log filled by AddToTableLog, which adds rows positionally, so
    ''' the column order here must stay object name, field description, draft value, production
    ''' value. Booleans and integers passed as values are converted to text by the DataTable when
    ''' the row is stored.
    ''' </summary>
    Public Function CreateDifferencesTable() As DataTable
        Dim dtDifferences As New DataTable
        dtDifferences.Columns.Add("ObjectName", GetType(String))
        dtDifferences.Columns.Add("FieldDescription", GetType(String))
        dtDifferences.Columns.Add("DraftValue", GetType(String))
        dtDifferences.Columns.Add("ProductionValue", GetType(String))

        Return dtDifferences
    End Function

    ''' <summary>
    ''' Renumbers production O2 delivery modes to follow the draft order and appends a numbered
    ''' listing of the resulting order to reportStr. Returns True when any mode is new, reactivated
    ''' or out of place. With commit False the new SortSequence is still assigned on the in-memory
    ''' production model; only the Commit call is skipped.
    ''' </summary>
    Public Function CompareDeliveryModeSortOrder(ByRef reportStr As String, ByVal commit As Boolean) As Boolean
        ' this method assumes that the DRAFT table has just what it should have, but the production table may have
        ' inactive deliverymodes listed earlier in the order than they should be.
        Dim changesMade As Boolean = False
        ' Keyed by the position counter, so Values enumerate in final display order; each key is
        ' used once because counter is incremented after every Add.
        Dim newOrder As New SortedDictionary(Of Integer, String)

        ' Both sets exclude 'DCO2' and are read in SortSequence order; the draft order alone
        ' decides the numbering.
        Dim modelsetDRAFT As New mstO2DeliveryMode("SELECT * FROM O2DeliveryModesDRAFT  WHERE O2DeliveryModeID <> 'DCO2'  ORDER BY SortSequence", ICLADO.GetConnection, True)
        Dim modelsetProduction As New mstO2DeliveryMode("SELECT * FROM O2DeliveryModes  WHERE O2DeliveryModeID <> 'DCO2' ORDER BY SortSequence", ICLADO.GetConnection, False)

        ' Next position to hand out; only rows that are added to newOrder consume a position,
        ' while rows skipped with Continue For leave it unchanged.
        Dim counter As Integer = 1


        For Each draft As mdlO2DeliveryMode In modelsetDRAFT
            If draft.FieldStr("O2DeliveryModeID") = "DCO2" Then
                counter += 1
            Else
                ' Paired by the draft's primary key, so a production mode stored under a different
                ' key is treated as missing.
                Dim production As mdlO2DeliveryMode = modelsetProduction.FindByKeys(draft.PrimaryKeyValue)
                ' Active in draft but absent from production: it is listed at its draft position
                ' so the report shows where it will appear, but no production row is touched here.
                If production Is Nothing AndAlso draft.FieldBool("Active") Then
                    changesMade = True
                    newOrder.Add(counter, draft.FieldStr("Description"))
                    counter += 1
                ElseIf production IsNot Nothing AndAlso production.FieldBool("Active") = False AndAlso draft.FieldBool("Active") Then
                    changesMade = True
                    newOrder.Add(counter, draft.FieldStr("Description"))
                    counter += 1
                ElseIf production IsNot Nothing AndAlso production.FieldBool("Active") OrElse draft.FieldBool("Active") = False OrElse production Is Nothing Then
                    If production Is Nothing AndAlso draft.FieldBool("Active") = False Then
                        Continue For
                    End If
                    ' A mode still active in production but deactivated in draft keeps its current
                    ' SortSequence and takes no position in the new order.
                    If production IsNot Nothing AndAlso production.FieldBool("Active") AndAlso draft.FieldBool("Active") = False Then
                        Continue For
                    End If

                    ' Example: draft order A, B, C, all active on both sides, with production
                    ' SortSequence 1, 3, 2. A keeps 1, B is set to 2 and C to 3, and changesMade
                    ' becomes True because two values moved.
                    If production.FieldInt("SortSequence") <> counter Then
                        changesMade = True
                        production.FieldInt("SortSequence") = counter
                        If commit Then
                            production.Commit()
                        End If
                    End If
                    ' Keyed by the value just assigned, which now equals counter, so the
                    ' dictionary keys stay aligned with the numbering used above.
                    newOrder.Add(production.FieldInt("SortSequence"), production.FieldStr("Description"))
                    counter += 1
                End If
            End If
        Next

        counter = 1
        If changesMade Then
            ' Report text is produced only when something changed, so an unchanged order leaves
            ' reportStr exactly as passed in.
            reportStr = CCM(reportStr, "The Sort Orders of the production delivery modes will be updated to match the draft order.  Here is the new sort order:", vbCrLf & vbCrLf)
            For Each desc In newOrder.Values
                reportStr = CCM(reportStr, counter & ") " & desc, vbCrLf)
                counter += 1
            Next
            ' Two trailing line breaks separate this block from whatever the caller appends after
            ' it.
            reportStr = reportStr & vbCrLf & vbCrLf
        End If

        Return changesMade
    End Function

    ''' <summary>
    ''' Same renumbering as CompareDeliveryModeSortOrder, applied to tabs and their SortOrder field,
    ''' using CurrentlyActive for the active flag and Caption for the report. SystemUse tabs are
    ''' excluded on both sides, and tabs are paired by PrimaryTable instead of primary key.
    ''' </summary>
    Public Function CompareTabSortOrder(ByRef reportStr As String, ByVal commit As Boolean) As Boolean
        ' this method assumes that the DRAFT table has just what it should have, but the production table may have
        ' inactive tabs listed earlier in the order than they should be.
        Dim changesMade As Boolean = False
        Dim newOrder As New SortedDictionary(Of Integer, String)

        ' The trailing flag is True for the DRAFT query and False for production, as in the
        ' delivery mode method; no connection is passed to these constructors.
        Dim modelsetDRAFT As New mstTabDefinition("SELECT * FROM TabDefinitionsDRAFT WHERE SystemUse <> 1 ORDER BY SortOrder", True)
        Dim modelsetProduction As New mstTabDefinition("SELECT * FROM TabDefinitions  WHERE SystemUse <> 1 ORDER BY SortOrder", False)

        Dim counter As Integer = 1


        For Each draft As mdlTabDefinition In modelsetDRAFT
            Dim production As mdlTabDefinition = Nothing
            ' Linear scan per draft tab; the first production tab with the same PrimaryTable is
            ' taken, so a second production tab with that PrimaryTable is never paired or
            ' renumbered.
            For Each tab As mdlTabDefinition In modelsetProduction
                If tab.FieldStr("PrimaryTable") = draft.FieldStr("PrimaryTable") Then
                    production = tab
                    Exit For
                End If
            Next
            ' New active tab: listed at its position only; the production side has nothing to
            ' update yet.
            If production Is Nothing AndAlso draft.FieldBool("CurrentlyActive") Then
                changesMade = True
                newOrder.Add(counter, draft.FieldStr("Caption"))
                counter += 1
            ElseIf production Is Nothing AndAlso draft.FieldBool("CurrentlyActive") = False Then
                Continue For
            ElseIf production IsNot Nothing AndAlso production.FieldBool("CurrentlyActive") = False AndAlso draft.FieldBool("CurrentlyActive") Then
                changesMade = True
                newOrder.Add(counter, draft.FieldStr("Caption"))
                counter += 1
            ElseIf production IsNot Nothing AndAlso production.FieldBool("CurrentlyActive") OrElse draft.FieldBool("CurrentlyActive") = False OrElse production Is Nothing Then
                ' A tab still active in production but retired in draft keeps its sort value and
                ' takes no position.
                If production IsNot Nothing AndAlso production.FieldBool("CurrentlyActive") AndAlso draft.FieldBool("CurrentlyActive") = False Then
                    Continue For
                End If

                ' Tabs active in both sets, and tabs inactive in both, are renumbered to the next
                ' position; each changed tab is committed on its own when commit is True.
                If production.FieldInt("SortOrder") <> counter Then
                    changesMade = True
                    production.FieldInt("SortOrder") = counter
                    If commit Then
                        production.Commit()
                    End If
                End If
                ' Keyed by the freshly assigned SortOrder, which equals counter at this point.
                newOrder.Add(production.FieldInt("SortOrder"), production.FieldStr("Caption"))
                counter += 1
            End If
        Next

        ' Report numbering restarts at 1 regardless of the dictionary keys.
        counter = 1
        If changesMade Then
            reportStr = CCM(reportStr, "The Sort Orders of the production tabs will be updated to match the draft order.  Here is the new sort order:", vbCrLf & vbCrLf)
            For Each desc In newOrder.Values
                reportStr = CCM(reportStr, counter & ") " & desc, vbCrLf)
                counter += 1
            Next
            reportStr = reportStr & vbCrLf & vbCrLf
        End If

        Return changesMade
    End Function

#Region "Move Draft Flowsheets to Production"

#Region "Handling Active Dates"
    ''' <summary>
    ''' Opens a new active period starting at the snapped asOfDate unless the latest period is still
    ''' open. Example: a history holding one closed period from day 1 to day 5, called with a time
    ''' on day 10, gains a second row starting at day 10's flowsheet start with no end; if the last
    ''' row had no end, the text is rewritten with the same rows.
    ''' </summary>
    Private Sub MakeActive(ByRef activeHistoryText As String, ByVal asOfDate As Date)
        ' Changes an ActiveDateHistory XML string (contained in the ByRef param) to indicate that the field should be active beginning asOfDate.  commit is NOT done here.
        asOfDate = DetermineFlowsheetStartDateTimeForDateTime(asOfDate)
        ' WriteXml below writes data without an embedded schema, so the table name and typed
        ' columns must be declared before ReadXml for the stored rows to load into this table.
        Dim dt As New DataTable()
        dt.TableName = "History"
        dt.Columns.Add("StartDateTime", GetType(DateTime))
        dt.Columns.Add("endDateTime", GetType(DateTime))
        ' An empty string means no history yet; ReadXml is skipped because empty text is not a
        ' valid XML document.
        If activeHistoryText <> "" Then
            Dim stringReader As New StringReader(activeHistoryText)
            dt.ReadXml(stringReader)
        End If
        Dim dr As DataRow
        ' No rows: a single open-ended period starting at asOfDate is created.
        If dt.Rows.Count = 0 Then
            dr = dt.NewRow
            ' DataTable column lookup falls back to a case-insensitive match, so "startDateTime"
            ' reaches the "StartDateTime" column declared above.
            dr("startDateTime") = asOfDate
            dr("endDateTime") = DBNull.Value
            dt.Rows.Add(dr)
        Else
            ' Only the last row is examined; both MakeActive and MakeInActive append or close
            ' periods at the end, which keeps the rows in time order.
            dr = dt.Rows(dt.Rows.Count - 1)
            ' A closed last period means the field is currently inactive, so a new open period is
            ' appended; an already open period is left alone, which makes repeated calls harmless.
            If IsDBNull(dr("endDateTime")) = False Then
                dr = dt.NewRow
                dr("startDateTime") = asOfDate
                dr("endDateTime") = DBNull.Value
                dt.Rows.Add(dr)
            End If
        End If

        ' The rewritten XML replaces the caller's string through the ByRef parameter.
        Dim sw As New StringWriter()
        dt.WriteXml(sw)
        activeHistoryText = sw.ToString()
    End Sub

    ''' <summary>
    ''' Closes the current active period at the snapped asOfDate. With no history it writes one
    ''' period from DateTime.MinValue to asOfDate, so the field reads as active for every earlier
    ''' date and inactive afterwards. Example: an open period starting day 3, deactivated during day
    ''' 9, ends at day 9's flowsheet start.
    ''' </summary>
    Private Sub MakeInActive(ByRef activeHistoryText As String, ByVal asOfDate As Date)
        ' Changes an ActiveDateHistory XML string (contained in the ByRef param) to indicate that the field is no longer active as of asOfDate.  commit is NOT done here.
        asOfDate = DetermineFlowsheetStartDateTimeForDateTime(asOfDate)
        Dim dt As New DataTable()
        dt.TableName = "History"
        dt.Columns.Add("StartDateTime", GetType(DateTime))
        dt.Columns.Add("endDateTime", GetType(DateTime))
        If activeHistoryText <> "" Then
            Dim stringReader As New StringReader(activeHistoryText)
            dt.ReadXml(stringReader)
        End If
        Dim dr As DataRow

        ' Empty history: the synthetic MinValue start lets IsActive still answer True for earlier
        ' dates.
        If dt.Rows.Count = 0 Then
            dr = dt.NewRow
            dr("startDateTime") = DateTime.MinValue
            dr("endDateTime") = asOfDate
            dt.Rows.Add(dr)
        Else
            dr = dt.Rows(dt.Rows.Count - 1)
            ' Only an open last period is closed; an already closed one keeps its original end, so
            ' a second deactivation does not move the end date.
            If IsDBNull(dr("endDateTime")) Then
                dr("endDateTime") = asOfDate
            End If
        End If

        Dim sw As New StringWriter()
        dt.WriteXml(sw)
        activeHistoryText = sw.ToString()
    End Sub

    ''' <summary>
    ''' Returns True when the snapped asOfDate falls inside any stored period, with both bounds
    ''' inclusive and a missing end treated as unbounded. Empty history text means the field has
    ''' always been active.
    ''' </summary>
    Public Function IsActive(ByVal activeHistoryText As String, ByVal asOfDate As Date) As Boolean
        ' Snapping lets any time inside a flowsheet day match the periods, which MakeActive and
        ' MakeInActive store at day-start values.
        asOfDate = DetermineFlowsheetStartDateTimeForDateTime(asOfDate)
        If activeHistoryText = "" Then
            Return True
        Else
            Dim dt As New DataTable()
            dt.TableName = "History"
            dt.Columns.Add("StartDateTime", GetType(DateTime))
            dt.Columns.Add("endDateTime", GetType(DateTime))
            Dim stringReader As New StringReader(activeHistoryText)
            dt.ReadXml(stringReader)

            ' When getting records, use the beginning of the flowsheet start time since flowsheet start time doesn't show up in the UI

            Dim numRecords As Integer = dt.Select("StartDateTime <=" & GenericADO.SQLDateTime(asOfDate, True) & " AND (" & GenericADO.SQLDateTime(asOfDate, True) & " <= EndDateTime OR EndDateTime IS NULL)").Count
            ' The count comes from a DataTable.Select filter built with GenericADO.SQLDateTime
            ' literals. Example: a period from day 3 to day 9 and a time on day 9 snapped to day
            ' 9's start passes both inclusive comparisons, so the end day itself still counts as
            ' active.
            If numRecords > 0 Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Unlike IsActive, this function does not snap flowsheetStartDateTime, so callers must pass a
    ''' value already on the flowsheet day start for the inclusive bounds to line up. The RT
    ''' (internal) history decides first: "INVALID" hides the field, empty text shows it, otherwise
    ''' the start must fall inside one of its periods.
    ''' </summary>
    Public Function IsVisibleOnRTTab(ByVal deliveryMode As String, ByVal fieldName As String, ByVal flowsheetStartDateTime As DateTime) As Boolean
        ' Determines whether a field whould be visible on the RT tab as of the given flowsheetStartDateTime.

        ' The external relationship history will override the internal.  For example, if a field has the RT called out as invalid during a time period, but there isn't an external relationship defined for that time period,
        ' the RT relationship will not be shown on the RT tab.
        Dim externalHistoryText As String = O2Relationships.GetActiveHistoryForField(deliveryMode, fieldName)
        Dim internalHistoryText As String = RTRelationships.GetActiveHistoryForField(deliveryMode, fieldName)

        ' "INVALID" is a marker, not XML, so it must be tested before any parsing.
        If internalHistoryText = "INVALID" Then
            Return False
        ElseIf internalHistoryText = "" Then
            Return True
        Else
            Dim dt As New DataTable()
            dt.TableName = "History"
            dt.Columns.Add("StartDateTime", GetType(DateTime))
            dt.Columns.Add("endDateTime", GetType(DateTime))
            Dim stringReader As New StringReader(internalHistoryText)
            dt.ReadXml(stringReader)

            ' When getting records, use the beginning of the flowsheet start time since flowsheet start time doesn't show up in the UI
            ' If the history list contains the element, then show it on the grid only if the RT relationship is not invalid and the element falls within range for the external history list
            Dim numRecords As Integer = dt.Select("StartDateTime <=" & GenericADO.SQLDateTime(flowsheetStartDateTime, True) & " AND (" & GenericADO.SQLDateTime(flowsheetStartDateTime, True) & " <= EndDateTime OR EndDateTime IS NULL)").Count
            ' Inside an internal period: the external history can still hide the field, but only
            ' in the single case tested below.
            If numRecords > 0 Then
                ' An empty or "INVALID" external history never hides a field that the internal
                ' history shows.
                If externalHistoryText = "" OrElse externalHistoryText = "INVALID" Then
                    Return True
                Else
                    Dim dtExternal As New DataTable()
                    dtExternal.TableName = "History"
                    dtExternal.Columns.Add("StartDateTime", GetType(DateTime))
                    dtExternal.Columns.Add("endDateTime", GetType(DateTime))
                    Dim sr2 As New StringReader(externalHistoryText)
                    dtExternal.ReadXml(sr2)

                    ' Only an external period whose end equals the flowsheet start hides the
                    ' field; no other overlap is checked. Example: an external period closed at
                    ' day 7's flowsheet start, queried for that same start, returns False.
                    If dtExternal.Select(GenericADO.SQLDateTime(flowsheetStartDateTime, True) & " = EndDateTime ").Count > 0 Then
                        Return False
                    Else
                        Return True
                    End If
                End If
            Else
                Return False
            End If
        End If
    End Function

#Region "Tabs"
    ''' <summary>
    ''' Always returns True. Because MakeActive snaps the date, callers may pass a raw time or an
    ''' already snapped one with the same result; SortOrder is left as it is.
    ''' </summary>
    Public Function MakeTabActive(ByRef tab As mdlTabDefinition, ByVal asOfDate As Date) As Boolean
        ' Changes a TabDefinition modeltype (contained in the ByRef param) to indicate that the field should be active beginning asOfDate.  commit is NOT done here.
        Dim activeDateHistory As String = tab.FieldStr("ActiveDateHistory")
        MakeActive(activeDateHistory, asOfDate)
        tab.FieldStr("ActiveDateHistory") = activeDateHistory
        tab.FieldBool("CurrentlyActive") = True
        Return True
    End Function

    ''' <summary>
    ''' Same pattern as MakeTabActive for a grid column: history updated, CurrentlyActive set, split
    ''' and sort fields left as they are.
    ''' </summary>
    Public Function MakeColumnActive(ByRef col As mdlGridColumnDefinition, ByVal asOfDate As Date) As Boolean
        ' Changes a Column modeltype (contained in the ByRef param) to indicate that the field should be active beginning asOfDate.  commit is NOT done here.
        Dim activeDateHistory As String = col.FieldStr("ActiveDateHistory")
        MakeActive(activeDateHistory, asOfDate)
        col.FieldStr("ActiveDateHistory") = activeDateHistory
        col.FieldBool("CurrentlyActive") = True
        Return True
    End Function

    ''' <summary>
    ''' Takes mdlBase so one routine serves both O2 and RT relationship models; both must expose
    ''' ActiveDateHistory and CurrentlyActive fields.
    ''' </summary>
    Public Function MakeO2OrRTRelationActive(ByRef col As mdlBase, ByVal asOfDate As Date) As Boolean
        ' Changes an O2Relationship or RTRelationship modeltype (contained in the ByRef param) to indicate that the field should be active beginning asOfDate.  commit is NOT done here.
        Dim activeDateHistory As String = col.FieldStr("ActiveDateHistory")
        MakeActive(activeDateHistory, asOfDate)
        col.FieldStr("ActiveDateHistory") = activeDateHistory
        col.FieldBool("CurrentlyActive") = True
        Return True
    End Function

    ''' <summary>
    ''' Delivery modes keep their flag in an "Active" field rather than CurrentlyActive, which is
    ''' why they have their own wrapper.
    ''' </summary>
    Public Function MakeO2DeliveryModeActive(ByRef deliveryMode As mdlO2DeliveryMode, ByVal asOfDate As Date) As Boolean
        ' Changes an O2 Delivery ModeTabDefinition modeltype (contained in the ByRef param) to indicate that the field should be active beginning asOfDate.  commit is NOT done here.
        Dim activeDateHistory As String = deliveryMode.FieldStr("ActiveDateHistory")
        MakeActive(activeDateHistory, asOfDate)
        deliveryMode.FieldStr("ActiveDateHistory") = activeDateHistory
        deliveryMode.FieldBool("Active") = True
        Return True
    End Function

    ''' <summary>
    ''' Besides closing the active period, it sets SortOrder to 999 so the retired tab sorts after
    ''' tabs with ordinary positions.
    ''' </summary>
    Public Function MakeTabInactive(ByRef tab As mdlTabDefinition, ByVal asOfDate As Date) As Boolean
        ' Changes a TabDefinition modeltype (contained in the ByRef param) to indicate that the field is no longer active beginning asOfDate.  commit is NOT done here.
        Dim activeDateHistory As String = tab.FieldStr("ActiveDateHistory")
        MakeInActive(activeDateHistory, asOfDate)
        tab.FieldInt("SortOrder") = 999
        tab.FieldStr("ActiveDateHistory") = activeDateHistory
        tab.FieldBool("CurrentlyActive") = False
        Return True
    End Function

    ''' <summary>
    ''' Also clears the split assignment (SplitID and SplitIndex set to -1), sets SortOrder to 999
    ''' and turns CopyForward off, in addition to closing the active period.
    ''' </summary>
    Public Function MakeColumnInactive(ByRef col As mdlGridColumnDefinition, ByVal asOfDate As Date) As Boolean
        ' Changes a Column modeltype (contained in the ByRef param) to indicate that the field is no longer active beginning asOfDate.  commit is NOT done here.
        Dim activeDateHistory As String = col.FieldStr("ActiveDateHistory")
        MakeInActive(activeDateHistory, asOfDate)
        col.FieldInt("SplitID") = -1
        col.FieldInt("SplitIndex") = -1
        col.FieldInt("SortOrder") = 999
        col.FieldStr("ActiveDateHistory") = activeDateHistory
        col.FieldBool("CopyForward") = False
        col.FieldBool("CurrentlyActive") = False
        Return True
    End Function

    ''' <summary>
    ''' Shared by O2 and RT relationship models; both get SortOrder 999 along with the closed
    ''' period.
    ''' </summary>
    Public Function MakeO2OrRTRelationInactive(ByRef col As mdlBase, ByVal asOfDate As Date) As Boolean
        ' Changes an O2 Relationship or RT Relationship modeltype (contained in the ByRef param) to indicate that the field is no longer active beginning asOfDate.  commit is NOT done here.
        Dim activeDateHistory As String = col.FieldStr("ActiveDateHistory")
        MakeInActive(activeDateHistory, asOfDate)
        col.FieldInt("SortOrder") = 999
        col.FieldStr("ActiveDateHistory") = activeDateHistory
        col.FieldBool("CurrentlyActive") = False
        Return True
    End Function

    ''' <summary>
    ''' Delivery modes use SortSequence and Active instead of SortOrder and CurrentlyActive.
    ''' </summary>
    Public Function MakeO2DeliveryModeInactive(ByRef deliveryMode As mdlO2DeliveryMode, ByVal asOfDate As Date) As Boolean
        ' Changes an O2DeliveryMode modeltype (contained in the ByRef param) to indicate that the field is no longer active beginning asOfDate.  commit is NOT done here.
        Dim activeDateHistory As String = deliveryMode.FieldStr("ActiveDateHistory")
        MakeInActive(activeDateHistory, asOfDate)
        deliveryMode.FieldInt("SortSequence") = 999
        deliveryMode.FieldStr("ActiveDateHistory") = activeDateHistory
        deliveryMode.FieldBool("Active") = False
        Return True
    End Function
#End Region

    ''' <summary>
    ''' Decides whether an O2 therapy column is active at a time. Columns in
    ''' O2Relationships.StaticO2Columns are always active; otherwise the column's own history must
    ''' be active, and then either the O2 relationship history or, failing that, a non-INVALID RT
    ''' relationship history must be active for the delivery mode. Empty relationship text counts as
    ''' active, because IsActive treats empty history as always active.
    ''' </summary>
    Public Function IsColumnActiveO2Therapy(ByVal activeHistoryText As String, ByVal dbTableName As String, ByVal dbColumnName As String, ByVal asOfDate As Date, ByVal deliveryMode As String) As Boolean
        Dim flowsheetStartDateTime As DateTime = DetermineFlowsheetStartDateTimeForDateTime(asOfDate)

        ' The name is lower-cased before the lookup, so StaticO2Columns must hold lower-case names
        ' for a match.
        If O2Relationships.StaticO2Columns.Contains(dbColumnName.ToLower) Then
            Return True
        End If

        ' The column's own history is checked first, so an inactive column returns False before
        ' any relationship lookup.
        If IsActive(activeHistoryText, flowsheetStartDateTime) = False Then
            Return False
        End If

        ' See if there is an O2 relationship by the same name and if it is active
        Dim o2HistoryText As String = O2Relationships.GetActiveHistoryForField(deliveryMode, dbColumnName)
        ' "INVALID" is tested before IsActive because IsActive would try to read the marker as
        ' XML.
        If o2HistoryText <> "INVALID" AndAlso IsActive(o2HistoryText, flowsheetStartDateTime) Then
            Return True
        Else
            ' There is no active O2 relationship by this name, check the RT relationships
            Dim rtHistoryText As String = RTRelationships.GetActiveHistoryForField(deliveryMode, dbColumnName)

            ' An O2 relationship that is missing or inactive falls through to the RT relationship,
            ' where "INVALID" again means not active.
            If rtHistoryText = "INVALID" Then
                Return False
            ElseIf IsActive(rtHistoryText, flowsheetStartDateTime) = False Then
                Return False
            Else
                Return True
            End If
        End If
    End Function

#End Region

    ''' <summary>
    ''' The tab is committed before its grids so TabID exists to stamp on each grid. If
    ''' skipWritingActiveDate is False, an active period starting at the current flowsheet day is
    ''' written and saved. When this call opened the transaction it commits it and reloads the
    ''' cached tab, grid, column description and data range definitions.
    ''' </summary>
    Public Function RollNewTabToProduction(ByVal draftTab As mdlTabDefinition, Optional ByVal skipWritingActiveDate As Boolean = False) As Boolean
        ' Loads the gridDefinition models for the SRC tab def, and then creates a new tab and new grids in production model for events gridDefinition models.

        draftTab.LoadGridDefinitionsFromDatabase()

        Dim prodTab As New mdlTabDefinition(ModelDataSeed.CreateEntrySeed("TabDefinitions"), False)
        draftTab.CopyTo(prodTab)

        ' User-defined tabs are appended after every existing production tab instead of keeping
        ' the SortOrder copied from draft. Example: a production maximum SortOrder of 12 gives the
        ' new tab 13.
        If prodTab.FieldBool("UserDefined") = True Then
            Dim maxOrder As Integer = GenericADO.DbInt(ICLADO.ExecScalar("SELECT MAX(SortOrder) FROM TabDefinitions", Nothing, False))
            prodTab.FieldInt("SortOrder") = maxOrder + 1
        End If


        ' Sets up a transaction
        Dim cnA As IDbTransaction = Nothing
        Dim noTransExisting As Boolean = False

        ' An open transaction on the shared connection is reused; only when none exists does this
        ' method begin one, and only then does it commit at the end, so an outer caller's
        ' transaction decides the outcome.
        cnA = GenericADO.CnGetTransaction(ICLADO.GetConnection)
        If cnA Is Nothing Then
            noTransExisting = True
            cnA = GenericADO.CnBeginTransaction(ICLADO.GetConnection)
        End If

        ' Must precede the grid loop, since each grid receives prodTab's TabID.
        prodTab.Commit()

        ' Each grid call finds the transaction opened above, so it neither commits nor reloads the
        ' caches itself.
        For Each newDraftGrid As mdlGridDefinition In draftTab.GridDefinitions.Values
            RollNewGridIntoProduction(newDraftGrid, prodTab.FieldInt("TabID"))
        Next

        If skipWritingActiveDate = False Then
            ' Uses the SQL server clock snapped to the flowsheet day start, then commits again to
            ' save the updated history.
            MakeTabActive(prodTab, DetermineFlowsheetStartDateTimeForDateTime(ICLADO.SQLServerDateTime))
            prodTab.Commit()
        End If

        ' Caches are reloaded only after this method commits its own transaction; inside an outer
        ' transaction the cached definitions are left as they are.
        If noTransExisting Then
            cnA.Commit()
            ' We need to set the globals to be reloaded since we are making new grid and tab definitions in Production
            FlowsheetTabDefinitions.ClearDefinitions()
            ColumnDescriptions.SetupAndLoadColumnDescriptions()
            FlowsheetGridDefinitions.ClearDefinitions()
            NNM.NNMDataRangeChecking.SetupAndLoadDataRanges()
        End If

        Return True

    End Function

    ''' <summary>
    ''' Copies one draft grid with its splits and columns into production under tabID. For a
    ''' non-zero tabID and a grid other than IntakeTotals or O2View it also creates the physical
    ''' table when missing and adds missing data columns, descriptions and numeric data ranges. It
    ''' ends by committing the grid and writing a default column order built from its currently
    ''' active columns.
    ''' </summary>
    Public Sub RollNewGridIntoProduction(ByVal draftGrid As mdlGridDefinition, ByVal tabID As Integer)
        ' Moves single grid definition from DRAFT to Production
        Dim cnA As IDbTransaction = Nothing
        Dim noTransExisting As Boolean = False

        ' Same reuse rule as RollNewTabToProduction: an outer transaction is joined, otherwise one
        ' is begun and committed here.
        cnA = GenericADO.CnGetTransaction(ICLADO.GetConnection)
        If cnA Is Nothing Then
            noTransExisting = True
            cnA = GenericADO.CnBeginTransaction(ICLADO.GetConnection)
        End If

        Dim daProdGrid As System.Data.Common.DbDataAdapter = Nothing
        Dim daProdGridSplit As System.Data.Common.DbDataAdapter = Nothing
        Dim daProdGridCol As System.Data.Common.DbDataAdapter = Nothing
        Dim daProdColOrder As System.Data.Common.DbDataAdapter = Nothing
        ' Each adapter is filled through the current transaction with a fixed WHERE value; the
        ' modelsets built from these adapters below receive the new production rows.
        ICLADO.CreateDaAndFillDs(daProdGrid, "SELECT * FROM GridDefinitions WHERE GridID = -999", GenericADO.DaCommands.dacNone, True, New DataTable, cnA, False)
        ICLADO.CreateDaAndFillDs(daProdGridSplit, "SELECT * FROM GridSplitDefinitions WHERE GridID = -999", GenericADO.DaCommands.dacNone, True, New DataTable, cnA, False)
        ICLADO.CreateDaAndFillDs(daProdGridCol, "SELECT * FROM GridColumnDefinitions WHERE GridID = -999", GenericADO.DaCommands.dacNone, True, New DataTable, cnA, False)
        ICLADO.CreateDaAndFillDs(daProdColOrder, "SELECT * FROM GridColumnOrders WHERE GridTable = 'xx'", GenericADO.DaCommands.dacNone, True, New DataTable, cnA, False)

        ' A tabID of 0 skips all physical schema work, and IntakeTotals and O2View are skipped as
        ' well. The new table gets the shared flowsheet columns plus the grid's own ID column,
        ' with OrgID and that ID as a nonclustered primary key.
        If tabID <> 0 AndAlso ICLTables.TableExists(draftGrid.DBTableName) = False AndAlso draftGrid.DBTableName <> "IntakeTotals" AndAlso draftGrid.DBTableName <> "O2View" Then
            ICLADO.ExecNonQuery("CREATE TABLE " & draftGrid.DBTableName & "( " &
                        "OrgID varchar(9) NOT NULL, " &
                        draftGrid.FieldStr("IDColumnName") & " float NOT NULL,  " &
                        "PatientID bigint NOT NULL,  " &
                        "DataDate datetime NULL,  " &
                        "DataTime varchar(11) NULL,  " &
                        "Revision int NULL,  " &
                        "Revised bit DEFAULT 0 NOT NULL,  " &
                        "AdmitID float NULL,  " &
                        "UpdatedBy varchar(15) NULL,  " &
                        "UpdatedOn datetime NULL,  " &
                        "longcomments varchar(2000) NULL,  " &
                        "EntityID float NULL,  " &
                        "EntityDateTime datetime NULL,  " &
                        "MonitorAudit varchar(max) NULL,  " &
                        "EventFlowsheetID float NULL,  " &
                        "CONSTRAINT [PK_" & draftGrid.DBTableName & "] PRIMARY KEY NONCLUSTERED (" & vbTab &
                        "OrgID, " & draftGrid.FieldStr("IDColumnName") & " ASC " &
                        ") " &
                        ") ", cnA, "")

            ' Clustered index on OrgID, PatientID, DataDate, DataTime and Revision, created in the
            ' same transaction as the table.
            ICLADO.ExecNonQuery("CREATE CLUSTERED INDEX [IX_" & draftGrid.DBTableName & "] ON [dbo].[" & draftGrid.DBTableName & "] (" & vbTab &
                                "[OrgID] ASC," & vbTab &
                                "[PatientID] ASC," & vbTab &
                                "[DataDate] ASC," & vbTab &
                                "[DataTime] ASC," & vbTab &
                                "[Revision] ASC )", cnA, "")
        End If

        ' Refreshes ICLTables' cached schema so the FieldExists checks below see a table created
        ' just above.
        ICLTables.RefreshData()
        ' The production grid and its split set are built on the adapters prepared above.
        Dim prodGrid As mdlGridDefinition = New mstGridDefinition(daProdGrid, False).NewEntry
        prodGrid.Splits = New mstGridSplitDefinition(daProdGridSplit, False)

        ' The grid row is copied first; splits and columns are then created under it one level at
        ' a time.
        draftGrid.CopyTo(prodGrid)

        For Each draftSplit As mdlGridSplitDefinition In draftGrid.Splits
            Dim prodSplit As mdlGridSplitDefinition = prodGrid.CreateSplit()
            prodSplit.Columns = New mstGridColumnDefinition(daProdGridCol, False)

            ' GridID and SplitID are left out of the copy so the production split keeps the values
            ' set on its new entry.
            draftSplit.CopyTo(prodSplit, New String() {"GridID", "SplitID"})

            For Each draftColumn As mdlGridColumnDefinition In draftSplit.Columns
                Dim prodColumn As mdlGridColumnDefinition = prodSplit.CreateColumn
                draftColumn.CopyTo(prodColumn, New String() {"GridID", "SplitID"})

                ' CopyForwardFields may also need to be added to the production flowsheet (for example, Current Shift MAP in Vitals)
                If tabID <> 0 AndAlso draftGrid.DBTableName <> "IntakeTotals" AndAlso draftGrid.DBTableName <> "O2View" AndAlso draftColumn.DBColumnname <> "IVEntryTotal" Then
                    Dim mdl As mdlDataRange = Nothing
                    Dim colDef As mdlColumnDescriptions = draftColumn.DBColDef

                    Dim colDesc As mdlColumnDescriptions = ColumnDescriptions.GetColumnDescription(draftColumn.FieldStr("DBTableName"), draftColumn.FieldStr("DBColumnName"))
                    ' A column with no production description gets one created from the draft
                    ' definition and committed at once, so the type lookup below always has a
                    ' description to read.
                    If colDesc Is Nothing Then
                        colDesc = ColumnDescriptions.descriptionsModelset.CreateColumn("", "", GridColumnType.Text, "", "")
                        draftColumn.DBColDef.CopyTo(colDesc)
                        colDesc.Commit()
                    End If

                    ' The returned fragment starts with a space so it can be appended straight
                    ' after the column name in ALTER TABLE.
                    Dim dataType As String = GetDataTypeString(colDesc.Type, colDesc.SpecialType)

                    ' Places the data range record in production if one hasn't been created for this column
                    If colDesc.Type = GridColumnType.Number Then
                        ' Only numeric columns get data ranges; the draft range is looked up by
                        ' table and column name.
                        Dim existingDataRange As mdlDataRange = NNMDataRangeChecking.GetDRAFTmdlDataRange(draftColumn.FieldStr("DBTableName"), draftColumn.FieldStr("DBColumnName"))

                        ' A production range entry is created for every numeric column, but it is
                        ' filled and committed only when a draft range exists.
                        mdl = NNMDataRangeChecking.msDataRanges.CreateDataRange("", "")
                        If existingDataRange IsNot Nothing Then
                            existingDataRange.CopyTo(mdl)
                            mdl.Commit()
                        End If
                    End If

                    ' Physical columns are added only when missing, so running this again over an
                    ' existing table adds nothing. Example: a Number column X missing from table T
                    ' runs "ALTER TABLE T ADD X decimal (19,5)".
                    If ICLTables.FieldExists(draftColumn.FieldStr("DBTableName"), draftColumn.FieldStr("DBColumnName")) = False Then
                        ICLADO.ExecNonQuery("ALTER TABLE " & draftColumn.DBTableName & " ADD " & draftColumn.DBColumnname & dataType, cnA, "")


                        ' List columns also get an Internal-prefixed varchar(500) companion column
                        ' and a child view built from the list code in the draft description.
                        If colDesc.Type = GridColumnType.SingleSelectList OrElse colDesc.Type = GridColumnType.MultiSelectList Then
                            ICLADO.ExecNonQuery("ALTER TABLE " & draftColumn.DBTableName & " ADD Internal" & draftColumn.DBColumnname & " varchar(500)", cnA, "")
                            FlowsheetBuilder.CreateNrsChildView(draftColumn.DBTableName, draftColumn.DBColumnname, draftColumn.DBColDef.FieldStr("FlowsheetListCode"))


                        End If

                        ' Checklist specials receive the same Internal column and child view as
                        ' list columns.
                        If colDesc.Type = GridColumnType.Special AndAlso colDesc.SpecialType = GridSpecialColumnType.Checklist Then
                            ICLADO.ExecNonQuery("ALTER TABLE " & draftColumn.DBTableName & " ADD Internal" & draftColumn.DBColumnname & " varchar(500)", cnA, "")
                            FlowsheetBuilder.CreateNrsChildView(draftColumn.DBTableName, draftColumn.DBColumnname, draftColumn.DBColDef.FieldStr("FlowsheetListCode"))
                        End If
                    End If

                End If
            Next
        Next

        ' Audit fields use the current user and the SQL server clock; the grid is committed after
        ' all splits and columns are attached to it.
        prodGrid.FieldInt("TabID") = tabID
        prodGrid.FieldStr("LastMovedToProductionBy") = NNMGlobals.CurrentUser.MedicalStaffID
        prodGrid.FieldDate("LastMovedToProductionOn") = ICLADO.SQLServerDateTime
        prodGrid.Commit()

        Dim columnsList As String = ""
        ' Only currently active columns enter the default order, in the sequence
        ' ColumnDefinitionsCurrentlyActive returns them, joined with commas.
        For Each Col In prodGrid.ColumnDefinitionsCurrentlyActive
            columnsList = CCM(columnsList, Col.DBColumnname, ",")
        Next

        Dim prodColOrder As mdlColumnOrder = New mstColumnOrder(False).NewEntry
        prodColOrder.FieldStr("GridTable") = prodGrid.FieldStr("TableName")
        prodColOrder.FieldInt("OrderType") = ColumnOrderType.Default
        prodColOrder.FieldStr("ColOrder") = columnsList

        ' UpdatedBy is a fixed literal here, whereas the merge methods stamp the current user's
        ' MedicalStaffID.
        prodColOrder.FieldStr("UpdatedBy") = "garvefen"
        prodColOrder.Commit()

        ' Caches are reloaded only by the owner of the transaction, after it commits.
        If noTransExisting Then
            cnA.Commit()
            ' We need to set the globals to be reloaded since we are making new grid and tab definitions in Production
            FlowsheetTabDefinitions.ClearDefinitions()
            ColumnDescriptions.SetupAndLoadColumnDescriptions()
            FlowsheetGridDefinitions.ClearDefinitions()
            NNM.NNMDataRangeChecking.SetupAndLoadDataRanges()
        End If

    End Sub

    ''' <summary>
    ''' Maps a column type to the SQL type fragment appended after a column name in ALTER TABLE.
    ''' Numbers and ScoreTree specials become decimal(19,5), Booleans a non-null bit defaulting to
    ''' 0, and every other type varchar(200). Each fragment begins with a space so it can follow the
    ''' column name directly.
    ''' </summary>
    Private Function GetDataTypeString(ByVal type As GridColumnType, Optional ByVal specialType As GridSpecialColumnType = GridSpecialColumnType.None) As String
        Select Case type
            Case GridColumnType.Boolean
                ' The default of 0 lets SQL Server add a NOT NULL column to a table that already
                ' holds rows.
                Return " bit default(0) not null "
            Case GridColumnType.Number
                Return " decimal (19,5) "
            Case GridColumnType.Text
                Return " varchar(200) "
            Case GridColumnType.SingleSelectList, GridColumnType.MultiSelectList
                Return " varchar(200) "
            Case GridColumnType.Special
                Select Case specialType
                    Case GridSpecialColumnType.ScoreTree
                        Return " decimal (19,5) "
                    Case GridSpecialColumnType.Checklist
                        Return " varchar(200) "
                    Case Else
                        Return " varchar(200)"
                End Select
            Case Else
                Return " varchar(200) "
        End Select
    End Function

    ''' <summary>
    ''' Returns True only when draft and production match. Inactive on both sides returns True at
    ''' once with no log. Inactive only in draft logs DEACTIVATED, deactivates production on commit
    ''' and returns False. Otherwise production is reactivated if needed, event fields and the
    ''' associated grid are compared, and the commit step deletes production splits flagged by the
    ''' grid comparison, rebuilds the column order and stamps both sides.
    ''' </summary>
    Public Function CompareOrMergeEventFlowsheet(ByVal draftEvent As mdlEventFlowsheetType, _
                             ByVal prodEvent As mdlEventFlowsheetType, _
                             ByRef dtDifferences As DataTable, _
                             ByVal commitChanges As Boolean) _
            As Boolean

        ' No report row is written for an event inactive on both sides.
        If draftEvent.FieldBool("Active") = False AndAlso prodEvent.FieldBool("Active") = False Then
            Return True
        End If

        Dim IsReadyForProduction As Boolean = True
        Dim currentObjectNameForReport As String = ""
        Dim currentIndentForReport As Integer = 0
        Dim asOfDate As DateTime = ICLADO.SQLServerDateTime

        Dim listOfSqlAlterTableStatements As New List(Of String)
        Dim alterTableDone As Boolean = False

        ' Draft inactive while production is active: the grid is not examined at all.
        If draftEvent.FieldBool("Active") = False Then
            ' Deactivating the event flowsheet draft
            IsReadyForProduction = False

            currentObjectNameForReport = draftEvent.FieldStr("CodeDescription") & " Event"
            currentIndentForReport = 0

            AddToTableLog(dtDifferences, draftEvent.FieldStr("CodeDescription"), 0, "DEACTIVATED", "", "")

            ' The field comparison fills the report and, through CompareField, copies draft values
            ' onto prodEvent in memory; the Commit below saves them together with Active = False.
            CompareMergeEventTypeModel(dtDifferences, currentObjectNameForReport, currentIndentForReport, draftEvent, prodEvent)

            If commitChanges Then
                prodEvent("Active") = False
                prodEvent.Commit()
            End If

            Return False
        End If

            ' check if the production event need to be reactivated
        If prodEvent.FieldBool("Active") = False Then
            ' Reactivation is set in memory at once, even without a commit; only the commit block
            ' saves it.
            IsReadyForProduction = False
            prodEvent("Active") = True
            AddToTableLog(dtDifferences, draftEvent.FieldStr("CodeDescription"), 0, "ACTIVATED", "", "")

        End If


        currentObjectNameForReport = "Event " & draftEvent.FieldStr("CodeDescription")
        currentIndentForReport = 0

        ' report differences at the Event flowsheet level
        If Not CompareMergeEventTypeModel(dtDifferences, currentObjectNameForReport, currentIndentForReport, draftEvent, prodEvent) Then
            IsReadyForProduction = False
        Else
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "No Changes", "", "")
        End If

        ' Both grids come from the event models; CompareOrMergeFlowsheetGrid changes prodGrid in
        ' memory (column values, split delete flags, new splits).
        Dim draftGrid As mdlGridDefinition = draftEvent.AssociatedGridDef
        Dim prodGrid As mdlGridDefinition = prodEvent.AssociatedGridDef

        ' Grid differences make the event not ready, but the comparison still runs in full so
        ' every difference is reported.
        If CompareOrMergeFlowsheetGrid(draftGrid, prodGrid, dtDifferences, listOfSqlAlterTableStatements) = False Then
            IsReadyForProduction = False
        End If

        If commitChanges Then

            Dim startFromSCRATCH As Boolean = False
            Dim trans As IDbTransaction = Nothing

            ' Same transaction reuse rule as elsewhere: only a transaction begun here is committed
            ' here.
            trans = ICLADO.CnGetTransaction()
            If trans Is Nothing Then
                startFromSCRATCH = True
                trans = ICLADO.CnBeginTransaction()
            End If

            ' The event is saved before any split or grid work.
            prodEvent.Commit()

            ' Take all of the splits that maked the delete flag and ACTUALLY DELETE them
            For splitCounter As Integer = prodGrid.Splits.Count - 1 To 0 Step -1
                ' Iterates backwards so deleting a split does not shift splits not yet visited.
                ' The grid comparison set this flag on every production split that existed before
                ' it added the draft-based splits.
                If CType(prodGrid.Splits(splitCounter), mdlGridSplitDefinition).DeleteFlagForMoveToProduction = True Then
                    prodGrid.Splits(splitCounter).Delete()
                End If
            Next

            ' The draft grid is stamped too, so both sides record the same move.
            draftGrid.FieldStr("LastMovedToProductionBy") = NNM.NNMGlobals.CurrentUser.MedicalStaffID
            draftGrid.FieldDate("LastMovedToProductionOn") = ICLADO.SQLServerDateTime
            draftGrid.Commit()

            prodGrid.FieldStr("LastMovedToProductionBy") = NNM.NNMGlobals.CurrentUser.MedicalStaffID
            prodGrid.FieldDate("LastMovedToProductionOn") = ICLADO.SQLServerDateTime
            prodGrid.Commit()


            ' Recreates the column display order - Delete what is currently there
            ICLADO.ExecNonQuery("DELETE FROM GridColumnOrders WHERE GridTable=" & GenericADO.SQLStr(prodGrid.FieldStr("TableName")), trans, "")

            ' Recreate the column display order with the column order from GridDefinition model
            Dim columnsList As String = ""
            ' Existing order rows for the table were just deleted, so the default order is rebuilt
            ' from the currently active columns only.
            For Each Col In prodGrid.ColumnDefinitionsCurrentlyActive
                columnsList = CCM(columnsList, Col.DBColumnname, ",")
            Next

            Dim prodColOrder As mdlColumnOrder = New mstColumnOrder(False).NewEntry
            prodColOrder.FieldStr("GridTable") = prodGrid.FieldStr("TableName")
            prodColOrder.FieldInt("OrderType") = ColumnOrderType.Default
            prodColOrder.FieldStr("ColOrder") = columnsList
            prodColOrder.FieldStr("UpdatedBy") = NNMGlobals.CurrentUser.MedicalStaffID
            prodColOrder.Commit()

            draftEvent.FieldStr("LastMovedToProductionBy") = NNMGlobals.CurrentUser.MedicalStaffID
            draftEvent.FieldDate("LastMovedToProductionOn") = ICLADO.SQLServerDateTime
            draftEvent.Commit()

            prodEvent.FieldStr("LastMovedToProductionBy") = NNMGlobals.CurrentUser.MedicalStaffID
            prodEvent.FieldDate("LastMovedToProductionOn") = ICLADO.SQLServerDateTime
            prodEvent.Commit()

            ' Only a transaction begun in this method is committed here.
            If startFromSCRATCH = True Then
                trans.Commit()
            End If
        Else
            ' Without a commit, cached grid definitions are cleared so the next use reloads them
            ' instead of reusing the models this comparison changed.
            FlowsheetGridDefinitions.ClearDefinitions()
        End If

        Return IsReadyForProduction
    End Function

    ''' <summary>
    ''' Compares a draft tab with production, then every displayed draft grid with the production
    ''' grid of the same DBTableName. Returns True only when nothing differs. On commit it saves the
    ''' tab, deletes flagged splits, rebuilds column orders, saves changed data ranges and
    ''' descriptions, and runs the collected ALTER TABLE statements, all inside one transaction.
    ''' </summary>
    Public Function CompareOrMergeFlowsheetTabs(ByVal draftTab As mdlTabDefinition, ByVal prodTab As mdlTabDefinition, _
                                                    ByRef dtDifferences As DataTable, ByVal commitChanges As Boolean) As Boolean
        Dim IsReadyForProduction As Boolean = True
        Dim currentObjectNameForReport As String = ""
        Dim currentIndentForReport As Integer = 0
        Dim asOfDate As DateTime = ICLADO.SQLServerDateTime

        Dim listOfSqlAlterTableStatements As New List(Of String)
        Dim alterTableDone As Boolean = False

        ' Refreshes descriptions and data ranges to get new columns in the production table that were added to fix issues during review
        NNMDataRangeChecking.SetupAndLoadDataRanges()
        ' Fresh description and data range caches are loaded first; the CompareMerge helpers then
        ' edit or add models in these caches, and the commit block saves every one with changes.
        ColumnDescriptions.SetupAndLoadColumnDescriptions()

        ' Draft inactive: returns True if production is already inactive; otherwise it logs,
        ' compares for the report, deactivates production on commit and returns False without
        ' touching grids.
        If draftTab.FieldBool("CurrentlyActive") = False Then
            ' Deactivating the flowsheet tab draft
            If prodTab.FieldBool("CurrentlyActive") = False Then
                ' already inactive, nothing to do
                Return True
            Else

                ' Retiring a tab always counts as a change.
                IsReadyForProduction = False

                currentObjectNameForReport = draftTab.FieldStr("Caption") & " Tab"
                currentIndentForReport = 0

                AddToTableLog(dtDifferences, draftTab.FieldStr("Caption"), 0, "DEACTIVATED", "", "")

                CompareMergeTabDefModel(dtDifferences, currentObjectNameForReport, currentIndentForReport, draftTab, prodTab)

                If commitChanges Then
                    ' MakeTabInactive also moves the tab to SortOrder 999.
                    MakeTabInactive(prodTab, asOfDate)
                    prodTab.Commit()
                End If

                Return False
            End If
        End If

        ' check if the production tab need to be reactivated
        If prodTab.FieldBool("CurrentlyActive") = False Then
            ' Reactivation is applied to prodTab in memory now and saved only by the commit block.
            IsReadyForProduction = False
            AddToTableLog(dtDifferences, draftTab.FieldStr("Caption"), 0, "ACTIVATED", "", "")
            MakeTabActive(prodTab, asOfDate)
        End If


        currentObjectNameForReport = "Tab " & draftTab.FieldStr("Caption")
        currentIndentForReport = 0

        ' report differences at the Tab level
        If Not CompareMergeTabDefModel(dtDifferences, currentObjectNameForReport, currentIndentForReport, draftTab, prodTab) Then
            IsReadyForProduction = False
        Else
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "No Changes", "", "")
        End If

        ' We need to load the grid definition models for both the Production tab and the Draft tab
        draftTab.LoadGridDefinitionsFromDatabase()
        ' Lists are taken after loading from the database; the same production grid objects are
        ' compared below and committed later.
        Dim draftGridModelList As List(Of mdlGridDefinition) = draftTab.GridDefinitions.Values.ToList
        prodTab.LoadGridDefinitionsFromDatabase()
        Dim prodGridModelList As List(Of mdlGridDefinition) = prodTab.GridDefinitions.Values.ToList

        For Each draftGrid As mdlGridDefinition In draftGridModelList
            ' Grids flagged UnDisplayedTable are neither compared nor merged.
            If draftGrid.FieldBool("UnDisplayedTable") Then
                Continue For
            End If

            draftGrid.LoadSplitAndColumnDefinitionsFromDatabase()

            ' get the prodGrid for this draftGrid
            Dim prodGrid As mdlGridDefinition = Nothing
            ' Paired by DBTableName; there is no Exit For, so the last match wins and every
            ' matching production grid loads its splits.
            For Each tempProdGrid As mdlGridDefinition In prodGridModelList
                If tempProdGrid.DBTableName = draftGrid.DBTableName Then
                    prodGrid = tempProdGrid
                    prodGrid.LoadSplitAndColumnDefinitionsFromDatabase()
                End If
            Next


            ' The shared statement list collects ALTER TABLE text for every grid of the tab, to be
            ' run together at commit.
            If CompareOrMergeFlowsheetGrid(draftGrid, prodGrid, dtDifferences, listOfSqlAlterTableStatements) = False Then
                IsReadyForProduction = False
            End If
        Next


        If commitChanges Then

            Dim startFromSCRATCH As Boolean = False
            Dim trans As IDbTransaction = Nothing

            trans = ICLADO.CnGetTransaction()
            If trans Is Nothing Then
                startFromSCRATCH = True
                trans = ICLADO.CnBeginTransaction()
            End If

            ' The tab is saved before grid work, within the transaction.
            prodTab.Commit()

            ' Every production grid of the tab is processed, including any that matched no draft
            ' grid.
            For Each prodGrid As mdlGridDefinition In prodGridModelList
                ' Take all of the splits that marked the delete flag and ACTUALLY DELETE them
                For splitCounter As Integer = prodGrid.Splits.Count - 1 To 0 Step -1
                    ' Backwards loop so deleting a split does not shift splits not yet checked.
                    If CType(prodGrid.Splits(splitCounter), mdlGridSplitDefinition).DeleteFlagForMoveToProduction = True Then
                        prodGrid.Splits(splitCounter).Delete()
                    End If
                Next

                ' The grid is committed after its flagged splits are deleted.
                prodGrid.FieldStr("LastMovedToProductionBy") = NNM.NNMGlobals.CurrentUser.MedicalStaffID
                prodGrid.FieldDate("LastMovedToProductionOn") = ICLADO.SQLServerDateTime
                prodGrid.Commit()

                ' Recreates the column display order - Delete what is currently there
                ICLADO.ExecNonQuery("DELETE FROM GridColumnOrders WHERE GridTable=" & GenericADO.SQLStr(prodGrid.FieldStr("TableName")), trans, "")

                ' Recreate the column display order with the column order from GridDefinition model
                Dim columnsList As String = ""
                ' The default order is rebuilt from currently active columns after the old rows
                ' for this table were deleted.
                For Each Col In prodGrid.ColumnDefinitionsCurrentlyActive
                    columnsList = CCM(columnsList, Col.DBColumnname, ",")
                Next

                Dim prodColOrder As mdlColumnOrder = New mstColumnOrder(False).NewEntry
                prodColOrder.FieldStr("GridTable") = prodGrid.FieldStr("TableName")
                prodColOrder.FieldInt("OrderType") = ColumnOrderType.Default
                prodColOrder.FieldStr("ColOrder") = columnsList
                prodColOrder.FieldStr("UpdatedBy") = NNMGlobals.CurrentUser.MedicalStaffID
                prodColOrder.Commit()
            Next

            ' needed since any modifications to ColumnDescriptions or data ranges will be two steps away from production
            For Each setting As mdlDataRange In NNMDataRangeChecking.msDataRanges
                ' Changes were made directly on cached models during comparison, so the whole
                ' cached set is scanned and only models reporting HasChanges are saved.
                If setting.HasChanges Then
                    setting.Commit()
                End If
            Next

            For Each colDesc As mdlColumnDescriptions In ColumnDescriptions.descriptionsModelset
                If colDesc.HasChanges Then
                    colDesc.Commit()
                End If
            Next

            ' Run all necessary "alter table add" commands to add missing columns to production tables
            For Each sql As String In listOfSqlAlterTableStatements
                ' Statements run in the order they were collected, inside the same transaction,
                ' with a timeout argument of 300.
                Try
                    ICLADO.ExecNonQuery(sql, trans, 300, "")
                Catch ex As Exception
                    ' A timeout is rethrown wrapped with the failing statement text; any other
                    ' error is rethrown, which stops the remaining statements and the rest of the
                    ' commit.
                    If ex.Message.Contains("Timeout Expired") Then
                        Throw New Exception("The following query timed out moving a flowsheet to production: " & sql, ex)
                    Else
                        Throw ex
                    End If
                End Try

                ' The schema cache is refreshed after each statement so later lookups see the new
                ' column.
                ICLTables.RefreshData()
            Next

            draftTab.FieldStr("LastMovedToProductionBy") = NNM.NNMGlobals.CurrentUser.MedicalStaffID
            draftTab.FieldDate("LastMovedToProductionOn") = ICLADO.SQLServerDateTime
            draftTab.Commit()

            prodTab.FieldStr("LastMovedToProductionBy") = NNM.NNMGlobals.CurrentUser.MedicalStaffID
            prodTab.FieldDate("LastMovedToProductionOn") = ICLADO.SQLServerDateTime
            prodTab.Commit()

            ' Only a transaction begun in this method is committed here.
            If startFromSCRATCH = True Then
                trans.Commit()
            End If

        Else
            ' no need to reload definitions if not committing to Production

            ' Refreshes descriptions and data ranges to get back original references
            NNMDataRangeChecking.SetupAndLoadDataRanges()
            ' Reloading replaces the cached descriptions and data ranges the comparison changed in
            ' memory.
            ColumnDescriptions.SetupAndLoadColumnDescriptions()
            FlowsheetGridDefinitions.ClearDefinitions()
        End If

        Return IsReadyForProduction
    End Function

    ''' <summary>
    ''' Logs grid-level differences and checks split count and captions, then clears SplitID on
    ''' active production columns and flags every existing production split for deletion. For event,
    ''' QuickView and O2View grids, production-only columns are queued for deactivation. A new
    ''' production split is built for each draft split; new columns are deep-copied with ALTER
    ''' statements queued, existing ones reactivated and compared. Finally, production columns
    ''' inactive in draft are deactivated. Returns True only when no difference was found.
    ''' </summary>
    Public Function CompareOrMergeFlowsheetGrid(ByVal draftGrid As mdlGridDefinition, _
                            ByVal prodGrid As mdlGridDefinition, _
                            ByRef dtDifferences As DataTable, _
                            ByRef sqlAlterTableStatementsToRun As List(Of String)) _
            As Boolean
        Dim IsReadyForProduction As Boolean = True
        Dim currentObjectNameForReport As String = ""
        Dim currentIndentForReport As Integer = 0
        Dim asOfDate As DateTime = ICLADO.SQLServerDateTime

        ' report differences at the Grid level
        currentObjectNameForReport = "Grid " & draftGrid.FieldStr("Caption")
        ' Report indents nest rows under the tab (0): grid 5, split 7, split captions 8, columns
        ' 10.
        currentIndentForReport = 5
        If Not CompareMergeGridDefModel(dtDifferences, currentObjectNameForReport, currentIndentForReport, draftGrid, prodGrid) Then
            IsReadyForProduction = False
        Else
            AddToTableLog(dtDifferences, "Grid: " & draftGrid.FieldStr("Caption"), 5, "No Change", "", "")
        End If


        ' check that the number of splits is the same
        If prodGrid.Splits.Count <> draftGrid.Splits.Count Then
            ' A different split count marks the grid not ready without a report row; captions are
            ' compared by position only when the counts match.
            IsReadyForProduction = False
        Else
            ' check that the splits have the same captions
            For splitCounter = 0 To prodGrid.Splits.Count - 1
                ' Example: split 1 captioned differently logs "Split: 1" at indent 8 with the
                ' draft caption, then the production caption.
                If prodGrid.Splits(splitCounter).FieldStr("Caption") <> draftGrid.Splits(splitCounter).FieldStr("Caption") Then
                    AddToTableLog(dtDifferences, "Split: " & splitCounter, 8, "Caption", draftGrid.Splits(splitCounter).FieldStr("Caption"), prodGrid.Splits(splitCounter).FieldStr("Caption"))
                    IsReadyForProduction = False
                End If
            Next
        End If

        ' In case we need to override the split assigned to a column due to a special split setup, set all active columns in the prod split to NOT be in any split for now
        For Each prodCol In prodGrid.ColumnDefinitionsCurrentlyActive
            ' Zeroing SplitID detaches every active production column from the splits about to be
            ' flagged; existing columns are then collected per new split in
            ' ColumnsForMoveToProduction below.
            prodCol.FieldInt("SplitID") = 0
        Next


        For Each prodSplit In prodGrid.Splits
            ' Every production split present at this point is flagged; the splits created below
            ' come later, and the commit step deletes the flagged ones.
            CType(prodSplit, mdlGridSplitDefinition).DeleteFlagForMoveToProduction = True
        Next

        ' Only event, QuickView and O2View grids drop production columns absent from draft;
        ' ordinary grids keep them and rely on the inactive-column pass at the end.
        If draftGrid.FieldStr("TableName").StartsWith("EventsGrid") OrElse draftGrid.FieldStr("TableName") = "QuickView" OrElse draftGrid.FieldStr("TableName") = "O2View" Then
            ' check if all of the CodeItems in the Production gridDefn exist in the Draft gridDefn
            For Each prodColumn As mdlGridColumnDefinition In prodGrid.ColumnDefinitionsActiveAsOf(DetermineFlowsheetStartDateTimeForDateTime(asOfDate))
                ' Columns are paired by table and column name, looking at production columns
                ' active at the current flowsheet day start.
                If draftGrid.FindColumn(prodColumn.FieldStr("DBTableName"), prodColumn.FieldStr("DBColumnName")) Is Nothing Then
                    ' We found a column is in Production that isn't in the Draft, so delete them in the Production - don't merge them in 2016-12-25
                    AddToTableLog(dtDifferences, prodColumn.FieldStr("DBColumnName") & " Column", 5, "REMOVED", "", "")
                    ' The column is queued on the grid's list rather than deactivated here.
                    prodGrid.ColumnsToBeDeactivatedDuringMerge.Add(prodColumn)
                    IsReadyForProduction = False
                End If
            Next
        End If


        ' Now go through the Grid SPLITS in DRAFT and check if each is in Production.  If so, compare the values.  If not, then move it to Production
        For Each draftSplit As mdlGridSplitDefinition In draftGrid.Splits
            Dim prodSplit As mdlGridSplitDefinition = Nothing
            ' The split label uses the draft SortOrder and "(No Caption)" when the caption is
            ' blank.
            currentObjectNameForReport = "Split " & draftSplit.FieldInt("SortOrder") & ": " & IfStr(draftSplit.FieldStr("Caption") = "", "(No Caption)", draftSplit.FieldStr("Caption"))
            currentIndentForReport = 7


            ' prodSplit is always Nothing at this point, so a fresh production split is created
            ' for every draft split, using the draft columns' DataAdapter for its column set.
            If prodSplit Is Nothing Then
                prodSplit = prodGrid.CreateSplit
                prodSplit.Columns = New mstGridColumnDefinition(draftSplit.Columns.DataAdapter, False)

                draftSplit.CopyTo(prodSplit, New String() {"GridID", "SplitID"})
            End If

            ' See if the current split needs to be moved
            AddToTableLog(dtDifferences, "Checking " & currentObjectNameForReport, currentIndentForReport, "", "", "")
            ' Split differences are logged but the column loop below runs regardless.
            If CompareMergeSplitDefModel(dtDifferences, currentObjectNameForReport, currentIndentForReport, draftSplit, prodSplit) = False Then
                IsReadyForProduction = False
            End If

            ' Now go through each of the Columns for the CURRENT SPLIT.   We need to figure out if the columns is in the table for Production easily.  If not, we have to move it (that is
            ' the easy part), but also we need to add the column in Production.
            For Each draftColumn As mdlGridColumnDefinition In draftSplit.Columns
                ' Column rows are logged at indent 10, nested under the split.
                currentObjectNameForReport = draftColumn.FieldStr("DBColumnName") & " Column"
                currentIndentForReport = 10

                ' Tries to find the draft column in the production grid definition
                Dim prodColumn As mdlGridColumnDefinition = prodGrid.FindColumn(draftColumn.FieldStr("DBTableName"), draftColumn.FieldStr("DBColumnName"))
                ' FindColumn searches the whole production grid by table and column name, so a
                ' column moved between splits is still treated as existing.
                If prodColumn Is Nothing Then
                    ' The column didn't exist in Production - making a DeepCopy to Prod automatically (will also add to look up list if is Single or Multi Select List)
                    IsReadyForProduction = False

                    AddToTableLog(dtDifferences, draftColumn.FieldStr("DBColumnName") & " Column", 10, "NEW COLUMN", "", "")
                    ' The new entry comes from the new split's column set; passing Nothing to
                    ' CompareMergeGridColDefModel only logs the draft values.
                    prodColumn = prodSplit.Columns.NewEntry
                    CompareMergeGridColDefModel(dtDifferences, currentObjectNameForReport, currentIndentForReport, draftColumn, Nothing)
                    draftColumn.CopyTo(prodColumn, New String() {"GridID", "SplitID"})
                    ' GridID is set from the split because the copy skips GridID and SplitID.
                    prodColumn.FieldInt("GridID") = prodSplit.FieldInt("GridID")

                    ' Adds the product column to the ColumnsForMoveToProduction list for TABLE-LEVEL relationship building later
                    prodSplit.ColumnsForMoveToProduction.Add(prodColumn)

                    ' Activates the column
                    MakeColumnActive(prodColumn, DetermineFlowsheetStartDateTimeForDateTime(asOfDate))

                    Dim draftColDesc As mdlColumnDescriptions = draftColumn.DBColDef
                    ' May be Nothing for a column without a production description; the grid-type
                    ' check below decides whether it gets created.
                    Dim prodColDesc As mdlColumnDescriptions = ColumnDescriptions.GetColumnDescription(draftColumn.FieldStr("DBTableName"), draftColumn.FieldStr("DBColumnName"))
                    ' Unless it is a new GRID, an EVENTSGRID, or one of the summary tabs, compare column definitions
                    If prodGrid.DBTableName <> "QuickView" AndAlso prodGrid.DBTableName <> "O2View" AndAlso prodGrid.DBTableName <> "O2ViewNursingOff" AndAlso prodGrid.DBTableName.StartsWith("EventsGrid") = False Then
                        ' prodColDesc is passed ByRef; when missing, the helper creates one from
                        ' the draft in the cached description set, so it is non-null after this
                        ' call.
                        CompareMergeColumnDescriptionModel(dtDifferences, currentObjectNameForReport, currentIndentForReport, draftColDesc, prodColDesc)

                        ' Compare data range values
                        Dim existingDraftDataRangeValues As mdlDataRange = NNMDataRangeChecking.GetDRAFTmdlDataRange(draftColumn.FieldStr("DBTableName"), draftColumn.FieldStr("DBColumnName"))
                        ' Data ranges are compared only when the draft has one; a missing
                        ' production range is created by the helper.
                        If existingDraftDataRangeValues IsNot Nothing Then
                            Dim existingProdDataRangeValues As mdlDataRange = NNMDataRangeChecking.GetmdlDataRange(draftColumn.FieldStr("DBTableName"), draftColumn.FieldStr("DBColumnName"))
                            CompareMergeValueRangeModel(dtDifferences, currentObjectNameForReport, currentIndentForReport, existingDraftDataRangeValues, existingProdDataRangeValues)
                        End If

                    End If


                    ' Grids that skip the step above may still have no production description, so
                    ' the draft description supplies the type.
                    If prodColDesc Is Nothing Then
                        prodColDesc = draftColDesc
                    End If

                    ' Create the datatype string
                    Dim dataType As String = GetDataTypeString(prodColDesc.Type, prodColDesc.SpecialType)

                    ' Create AlterTable sql statement
                    sqlAlterTableStatementsToRun.Add("ALTER TABLE " & draftColumn.DBTableName & " ADD " & draftColumn.DBColumnname & dataType)


                    ' The Internal column and the child view text are queued after the base
                    ' column, and the list is executed in order at commit.
                    If prodColDesc.Type = GridColumnType.SingleSelectList OrElse prodColDesc.Type = GridColumnType.MultiSelectList Then
                        sqlAlterTableStatementsToRun.Add("ALTER TABLE " & draftColumn.DBTableName & " ADD Internal" & draftColumn.DBColumnname & " varchar(500)")
                        sqlAlterTableStatementsToRun.Add(FlowsheetBuilder.BuildCreateNrsChildViewQuertyText(draftColumn.DBTableName, draftColumn.DBColumnname, draftColumn.DBColDef.FieldStr("FlowsheetListCode")))
                    End If

                    ' Checklist specials queue the same Internal column and child view as list
                    ' columns.
                    If prodColDesc.Type = GridColumnType.Special AndAlso prodColDesc.SpecialType = GridSpecialColumnType.Checklist Then
                        sqlAlterTableStatementsToRun.Add("ALTER TABLE " & draftColumn.DBTableName & " ADD Internal" & draftColumn.DBColumnname & " varchar(500)")
                        sqlAlterTableStatementsToRun.Add(FlowsheetBuilder.BuildCreateNrsChildViewQuertyText(draftColumn.DBTableName, draftColumn.DBColumnname, draftColumn.DBColDef.FieldStr("FlowsheetListCode")))
                    End If


                Else
                    ' the column already existed in prodection :


                    ' if column was inActive, reactivate it in Production
                    If prodColumn.FieldBool("CurrentlyActive") = False Then
                        ' An existing but inactive production column is reactivated from the
                        ' current flowsheet day start.
                        AddToTableLog(dtDifferences, draftColumn.FieldStr("DBColumnName") & " Column", 10, "Reactivating", "", "")
                        MakeColumnActive(prodColumn, DetermineFlowsheetStartDateTimeForDateTime(asOfDate))
                    End If

                    ' Check to see if the columns in Draft and Production have different definitions
                    currentObjectNameForReport = draftColumn.FieldStr("DBColumnName") & " Column"
                    currentIndentForReport = 10
                    ' CompareMergeGridColDefModel copies differing draft values onto prodColumn as
                    ' it logs them.
                    If CompareMergeGridColDefModel(dtDifferences, currentObjectNameForReport, currentIndentForReport, draftColumn, prodColumn) = False Then
                        IsReadyForProduction = False
                    End If

                    ' Adds the product column to the ColumnsForMoveToProduction list for TABLE-LEVEL relationship building later
                    prodSplit.ColumnsForMoveToProduction.Add(prodColumn)

                    ' Summary grids are skipped; unlike the new-column branch, EventsGrid tables
                    ' are compared here, and the draft description comes from the DRAFT lookup
                    ' rather than draftColumn.DBColDef.
                    If prodGrid.DBTableName <> "QuickView" AndAlso prodGrid.DBTableName <> "O2View" AndAlso prodGrid.DBTableName <> "O2ViewNursingOff" Then 'O2View is weird and doesn't contain most columns in a gridDef
                        ' compare the column description in Draft and Production to make sure they are the same
                        Dim draftColDesc As mdlColumnDescriptions = ColumnDescriptions.GetDRAFTColumnDescription(draftColumn.FieldStr("DBTableName"), draftColumn.FieldStr("DBColumnName"))
                        Dim prodColDesc As mdlColumnDescriptions = ColumnDescriptions.GetColumnDescription(draftColumn.FieldStr("DBTableName"), draftColumn.FieldStr("DBColumnName"))
                        If CompareMergeColumnDescriptionModel(dtDifferences, currentObjectNameForReport, currentIndentForReport, draftColDesc, prodColDesc) = False Then
                            IsReadyForProduction = False
                        End If

                        ' Compare data range values if there are data range values to compare
                        Dim existingDraftDataRangeValues As mdlDataRange = NNMDataRangeChecking.GetDRAFTmdlDataRange(draftColumn.FieldStr("DBTableName"), draftColumn.FieldStr("DBColumnName"))
                        ' Ranges are compared only when the draft has one.
                        If existingDraftDataRangeValues IsNot Nothing Then
                            Dim existingProdDataRangeValues As mdlDataRange = NNMDataRangeChecking.GetmdlDataRange(draftColumn.FieldStr("DBTableName"), draftColumn.FieldStr("DBColumnName"))
                            If CompareMergeValueRangeModel(dtDifferences, currentObjectNameForReport, currentIndentForReport, existingDraftDataRangeValues, existingProdDataRangeValues) = False Then
                                IsReadyForProduction = False
                            End If
                        End If
                    End If
                End If
            Next

        Next

        ' Figure out the column BY COLUMN if there are any columns that are inactive in Draft and active in production, then we need to remove them from Production
        For Each draftColumn As mdlGridColumnDefinition In draftGrid.ColumnDefinitionsCurrentlyInactive
            ' A draft column that is inactive deactivates its production copy only while that copy
            ' is still active, from the unsnapped asOfDate, which MakeInActive snaps.
            Dim prodColumn As mdlGridColumnDefinition = prodGrid.FindColumn(draftColumn.FieldStr("DBTableName"), draftColumn.FieldStr("DBColumnName"))
            If prodColumn IsNot Nothing Then
                If prodColumn.FieldBool("CurrentlyActive") Then
                    ' The column is deactivated in memory now and also queued on the grid's
                    ' deactivation list.
                    MakeColumnInactive(prodColumn, asOfDate)
                    AddToTableLog(dtDifferences, draftColumn.FieldStr("DBColumnName") & " Column", 10, "INACTIVE", "", "")
                    prodGrid.ColumnsToBeDeactivatedDuringMerge.Add(prodColumn)
                    IsReadyForProduction = False
                End If
            End If
        Next

        Return IsReadyForProduction
    End Function

    ''' <summary>
    ''' Also covers the O2 and RT relationship fields of the mode and the InfantO2TherapyRunDetails
    ''' columns they name. Deactivation and reactivation are handled first, as for tabs; a mode
    ''' missing from production is created from the draft with copies of all its fields. ALTER
    ''' statements for new columns are collected and run, along with saving the grid, mode, data
    ''' ranges and descriptions, only when commitChanges is True.
    ''' </summary>
    Public Function CompareMergeDeliveryModes(ByVal deliveryMode As String, ByRef dtDifferences As DataTable, ByVal commitChanges As Boolean) As Boolean
        ' do any field checks first since if more fields are added needing to be moved to production from DRAFT, but unimagined fields are found DURING review they need to have
        ' the appropriate links set - this protects moving a delivery mode over prematurely
        Dim IsReadyForProduction As Boolean = True
        Dim currentObjectNameForReport As String = ""
        Dim currentIndentForReport As Integer = 0
        Dim asOfDate As DateTime = ICLADO.SQLServerDateTime

        Dim listOfSqlAlterTableCommandsToRun As New List(Of String)
        Dim listOfColumnAdditions As New List(Of String)

        ' The grid name is fixed; the draft grid is loaded fresh from the database while the
        ' production grid comes from the cached definitions, and only the first split of each is
        ' used.
        Dim drafGrid As mdlGridDefinition = mdlGridDefinition.GetGrid("InfantO2TherapyRunDetails", True)
        drafGrid.LoadSplitAndColumnDefinitionsFromDatabase()
        Dim prodGrid As mdlGridDefinition = FlowsheetGridDefinitions.gridDefinitions("InfantO2TherapyRunDetails")
        Dim prodSplit As mdlGridSplitDefinition = prodGrid.Splits(0)

        ' The trailing flag selects the draft (True) or production (False) record; production may
        ' be Nothing for a new mode.
        Dim draftDeliveryMode As mdlO2DeliveryMode = mdlO2DeliveryMode.GetDeliveryMode(deliveryMode, True)
        ' Check if the Delivery mode exists in Production yet
        Dim prodDeliveryMode As mdlO2DeliveryMode = mdlO2DeliveryMode.GetDeliveryMode(deliveryMode, False)

        ' Activation state is settled only when the mode already exists in production.
        If prodDeliveryMode IsNot Nothing Then
            ' Delivery Mode (o2Relationships mstTable and RTRelationships mstTable) exists in both Draft and Production
            If draftDeliveryMode.FieldBool("Active") = False Then
                ' the mode is being deactivated
                If prodDeliveryMode.FieldBool("Active") = False Then
                    ' does not need to be acttivated
                    Return True
                Else
                    ' has to be deactivated
                    IsReadyForProduction = False
                    ' Retiring a mode logs DEACTIVATED and compares fields only for the report
                    ' before returning False.
                    AddToTableLog(dtDifferences, draftDeliveryMode.FieldStr("Description"), 0, "DEACTIVATED", "", "")
                    CompareMergeO2DeliveryModeModel(dtDifferences, currentObjectNameForReport, currentIndentForReport, draftDeliveryMode, prodDeliveryMode)
                    If commitChanges Then
                        MakeO2DeliveryModeInactive(prodDeliveryMode, asOfDate)
                        prodDeliveryMode.Commit()
                    End If
                    Return False
                End If
            End If
            ' check if the production event need to be reactivated
            If prodDeliveryMode.FieldBool("Active") = False Then
                ' Reactivation is applied in memory now and saved by the commit block.
                IsReadyForProduction = False
                AddToTableLog(dtDifferences, draftDeliveryMode.FieldStr("Description"), 0, "ACTIVATED", "", "")
                MakeO2DeliveryModeActive(prodDeliveryMode, asOfDate)
            End If

        End If

        currentObjectNameForReport = "O2 Fields"
        currentIndentForReport = 0

        ' compare all o2 fields first since we can only carry over columns associated with an O2 Field
        Dim listOfDraftO2Columns As New List(Of String)
        ' Column names from both O2 and RT fields are pooled; a draft grid column is merged only
        ' when its DBColumnName is in this list.
        For Each o2Field As mdlO2Relationship In draftDeliveryMode.O2Fields
            listOfDraftO2Columns.Add(o2Field.FieldStr("ColumnName"))
        Next
        For Each o2Field As mdlRTRelationship In draftDeliveryMode.RTFields
            listOfDraftO2Columns.Add(o2Field.FieldStr("ColumnName"))
        Next

        ' Only the draft grid's first split is walked.
        For Each draftColumn As mdlGridColumnDefinition In CType(drafGrid.Splits(0), mdlGridSplitDefinition).Columns
            If listOfDraftO2Columns.Contains(draftColumn.FieldStr("DBColumnName")) Then
                currentObjectNameForReport = draftColumn.FieldStr("DBColumnName") & " Column"
                currentIndentForReport = 0

                Dim prodColumn As mdlGridColumnDefinition = prodGrid.FindColumn(draftColumn.FieldStr("DBTableName"), draftColumn.FieldStr("DBColumnName"))
                ' Missing in production: a deep copy is added to the production grid's first split
                ' and activated from today's flowsheet start.
                If prodColumn Is Nothing Then
                    ' The column didn't exist - making a DeepCopy to Prod automatically
                    IsReadyForProduction = False

                    AddToTableLog(dtDifferences, draftColumn.FieldStr("DBColumnName") & " Column", 10, "NEW COLUMN", "", "")
                    ' The new entry comes from the production first split's column set.
                    prodColumn = prodSplit.Columns.NewEntry
                    CompareMergeGridColDefModel(dtDifferences, currentObjectNameForReport, currentIndentForReport, draftColumn, Nothing)
                    draftColumn.CopyTo(prodColumn, New String() {"GridID", "SplitID"})
                    prodColumn.FieldInt("GridID") = prodSplit.FieldInt("GridID")
                    ' Adds the product column to the ColumnsForMoveToProduction list for TABLE-LEVEL relationship building later
                    prodSplit.ColumnsForMoveToProduction.Add(prodColumn)
                    MakeColumnActive(prodColumn, DetermineFlowsheetStartDateTimeForDateTime(asOfDate))

                    Dim draftColDesc As mdlColumnDescriptions = draftColumn.DBColDef
                    Dim prodColDesc As mdlColumnDescriptions = ColumnDescriptions.GetColumnDescription(draftColumn.FieldStr("DBTableName"), draftColumn.FieldStr("DBColumnName"))
                    ' prodColDesc is passed ByRef and is created from the draft when missing, so
                    ' the SQL type below can always be read from it.
                    CompareMergeColumnDescriptionModel(dtDifferences, currentObjectNameForReport, currentIndentForReport, draftColDesc, prodColDesc)

                    ' Compare data range values
                    Dim existingDraftDataRangeValues As mdlDataRange = NNMDataRangeChecking.GetDRAFTmdlDataRange(draftColumn.FieldStr("DBTableName"), draftColumn.FieldStr("DBColumnName"))
                    If existingDraftDataRangeValues IsNot Nothing Then
                        Dim existingProdDataRangeValues As mdlDataRange = NNMDataRangeChecking.GetmdlDataRange(draftColumn.FieldStr("DBTableName"), draftColumn.FieldStr("DBColumnName"))
                        CompareMergeValueRangeModel(dtDifferences, currentObjectNameForReport, currentIndentForReport, existingDraftDataRangeValues, existingProdDataRangeValues)
                    End If

                    ' Create the datatype string
                    Dim dataType As String = GetDataTypeString(prodColDesc.Type, prodColDesc.SpecialType)

                    ' Create AlterTable sql statement
                    listOfSqlAlterTableCommandsToRun.Add("ALTER TABLE " & draftColumn.DBTableName & " ADD " & draftColumn.DBColumnname & dataType)
                    ' Records each physical column name queued for addition, including Internal
                    ' companions.
                    listOfColumnAdditions.Add(draftColumn.DBColumnname)


                    ' List columns also queue an Internal varchar(500) column and the child view
                    ' text.
                    If prodColDesc.Type = GridColumnType.SingleSelectList OrElse prodColDesc.Type = GridColumnType.MultiSelectList Then
                        listOfColumnAdditions.Add("Internal" & draftColumn.DBColumnname)
                        listOfSqlAlterTableCommandsToRun.Add("ALTER TABLE " & draftColumn.DBTableName & " ADD Internal" & draftColumn.DBColumnname & " varchar(500)")
                        listOfSqlAlterTableCommandsToRun.Add(FlowsheetBuilder.BuildCreateNrsChildViewQuertyText(draftColumn.DBTableName, draftColumn.DBColumnname, draftColumn.DBColDef.FieldStr("FlowsheetListCode")))
                    End If

                    If prodColDesc.Type = GridColumnType.Special AndAlso prodColDesc.SpecialType = GridSpecialColumnType.Checklist Then
                        listOfColumnAdditions.Add("Internal" & draftColumn.DBColumnname)
                        listOfSqlAlterTableCommandsToRun.Add("ALTER TABLE " & draftColumn.DBTableName & " ADD Internal" & draftColumn.DBColumnname & " varchar(500)")
                        listOfSqlAlterTableCommandsToRun.Add(FlowsheetBuilder.BuildCreateNrsChildViewQuertyText(draftColumn.DBTableName, draftColumn.DBColumnname, draftColumn.DBColDef.FieldStr("FlowsheetListCode")))
                    End If

                Else
                    ' the column already existed
                    ' check if we are compare updated values in the grid column definition
                    If CompareMergeGridColDefModel(dtDifferences, currentObjectNameForReport, currentIndentForReport, draftColumn, prodColumn) = False Then
                        IsReadyForProduction = False
                    End If

                    ' Adds the product column to the ColumnsForMoveToProduction list for TABLE-LEVEL relationship building later
                    prodSplit.ColumnsForMoveToProduction.Add(prodColumn)

                    ' compare the coulmn description
                    Dim draftColDesc As mdlColumnDescriptions = ColumnDescriptions.GetDRAFTColumnDescription(draftColumn.FieldStr("DBTableName"), draftColumn.FieldStr("DBColumnName"))
                    ' Existing columns compare the DRAFT description lookup with the production
                    ' one.
                    Dim prodColDesc As mdlColumnDescriptions = ColumnDescriptions.GetColumnDescription(draftColumn.FieldStr("DBTableName"), draftColumn.FieldStr("DBColumnName"))
                    If CompareMergeColumnDescriptionModel(dtDifferences, currentObjectNameForReport, currentIndentForReport, draftColDesc, prodColDesc) = False Then
                        IsReadyForProduction = False
                    End If

                    ' Compare data range values
                    Dim existingDraftDataRangeValues As mdlDataRange = NNMDataRangeChecking.GetDRAFTmdlDataRange(draftColumn.FieldStr("DBTableName"), draftColumn.FieldStr("DBColumnName"))
                    If existingDraftDataRangeValues IsNot Nothing Then
                        Dim existingProdDataRangeValues As mdlDataRange = NNMDataRangeChecking.GetmdlDataRange(draftColumn.FieldStr("DBTableName"), draftColumn.FieldStr("DBColumnName"))
                        If CompareMergeValueRangeModel(dtDifferences, currentObjectNameForReport, currentIndentForReport, existingDraftDataRangeValues, existingProdDataRangeValues) = False Then
                            IsReadyForProduction = False
                        End If
                    End If

                End If
            End If
        Next


        currentObjectNameForReport = deliveryMode
        currentIndentForReport = 0

        ' New mode: CompareMergeO2DeliveryModeModel receives prodDeliveryMode ByRef and creates it
        ' from the draft, so the With block below works on that new model.
        If prodDeliveryMode Is Nothing Then
            ' New mode - add everything
            IsReadyForProduction = False
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "NEW DELIVERY MODE", "", "")
            CompareMergeO2DeliveryModeModel(dtDifferences, currentObjectNameForReport, currentIndentForReport, draftDeliveryMode, prodDeliveryMode)
            ' The With expression is evaluated after the call above has assigned prodDeliveryMode.
            With prodDeliveryMode
                ' FieldStr is a property, so passing it ByRef writes the updated history back
                ' through its setter after MakeActive returns.
                MakeActive(.FieldStr("ActiveDateHistory"), asOfDate)
                ' copy each o2FieldRecord and RtOfieldRecord indivdually - links to o2Relationship types need to be updated
                For Each o2Field As mdlO2Relationship In draftDeliveryMode.O2Fields
                    ' Each field is copied into the new mode's collections one by one; no separate
                    ' activation is applied to these copies.
                    Dim newO2 As mdlO2Relationship = prodDeliveryMode.O2Fields.NewEntry
                    o2Field.CopyTo(newO2)
                    currentObjectNameForReport = "Field: " & o2Field.FieldStr("ColumnName")
                    currentIndentForReport = 5
                    AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "ADDED", "", "")
                Next
                For Each rtField As mdlRTRelationship In draftDeliveryMode.RTFields
                    Dim newRtField As mdlRTRelationship = prodDeliveryMode.rtFields.NewEntry
                    rtField.CopyTo(newRtField)
                    currentObjectNameForReport = "rtField: " & rtField.FieldStr("ColumnName")
                    currentIndentForReport = 5
                    AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "ADDED", "", "")
                Next
            End With

        Else
            ' Delivery Mode (o2Relationships mstTable and RTRelationships mstTable) exists in both Draft and Production
            If CompareMergeO2DeliveryModeModel(dtDifferences, currentObjectNameForReport, currentIndentForReport, draftDeliveryMode, prodDeliveryMode) = False Then
                IsReadyForProduction = False
            End If

            ' compare each pair
            For Each draftO2Field As mdlO2Relationship In draftDeliveryMode.O2Fields
                currentObjectNameForReport = "O2 Field: " & draftO2Field.FieldStr("ColumnName")
                currentIndentForReport = 5
                ' Draft and production O2 fields are paired by ColumnName.
                Dim prodO2Field As mdlO2Relationship = prodDeliveryMode.O2Fields.FindO2Relationship(draftO2Field.FieldStr("ColumnName"))
                If prodO2Field Is Nothing Then
                    ' o2Field did not exist in Production, copy it over and reactive/inactivate appropriately
                    IsReadyForProduction = False
                    prodO2Field = prodDeliveryMode.O2Fields.NewEntry
                    draftO2Field.CopyTo(prodO2Field)
                    MakeO2OrRTRelationActive(prodO2Field, DetermineFlowsheetStartDateTimeForDateTime(asOfDate))
                    AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "ADDED", "", "")

                ElseIf draftO2Field.FieldBool("CurrentlyActive") Then
                    ' Prod field existed, but needs to be reactivated
                    If prodO2Field.FieldBool("CurrentlyActive") = False Then
                        IsReadyForProduction = False
                        AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Reactivating", "", "")
                        MakeO2OrRTRelationActive(prodO2Field, DetermineFlowsheetStartDateTimeForDateTime(asOfDate))
                    End If
                    ' For active fields only SortOrder is compared, and CompareField copies it to
                    ' production when it differs.
                    If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Sort Order", "SortOrder", draftO2Field, prodO2Field) = False Then
                        IsReadyForProduction = False
                    End If
                Else
                    ' the draft field is being deactivated, deactivate the Production field if it is active
                    If prodO2Field.FieldBool("CurrentlyActive") Then
                        IsReadyForProduction = False
                        AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "REMOVED", "", "")
                        MakeO2OrRTRelationInactive(prodO2Field, DetermineFlowsheetStartDateTimeForDateTime(asOfDate))
                    End If

                End If
            Next

            'Find any fields that are active in production but not in draft, deactivate them
            For Each prodO2Field As mdlO2Relationship In prodDeliveryMode.O2Fields
                ' This second pass catches production fields whose ColumnName no longer exists in
                ' draft at all.
                If draftDeliveryMode.O2Fields.FindO2Relationship(prodO2Field.FieldStr("ColumnName")) Is Nothing AndAlso prodO2Field.FieldBool("CurrentlyActive") Then
                    IsReadyForProduction = False
                    AddToTableLog(dtDifferences, "O2 Field: " & prodO2Field.FieldStr("ColumnName"), 10, "Deactivating", "", "")
                    MakeO2OrRTRelationInactive(prodO2Field, DetermineFlowsheetStartDateTimeForDateTime(asOfDate))
                End If
            Next



            currentObjectNameForReport = deliveryMode
            currentIndentForReport = 0

            ' Compare all fields in the ModeRTRelationshipsDefinitions view
            For Each draftRtField As mdlRTRelationship In draftDeliveryMode.RTFields
                currentObjectNameForReport = "RT Field: " & draftRtField.FieldStr("ColumnName")
                currentIndentForReport = 5
                ' RT fields are paired by ColumnName, like the O2 fields above.
                Dim prodRtField As mdlRTRelationship = prodDeliveryMode.RTFields.FindrtRelationship(draftRtField.FieldStr("ColumnName"))
                If prodRtField Is Nothing Then
                    ' the rtFieldrecord did not exist in Production, copy it over and reactive/inactivate appropriately
                    IsReadyForProduction = False
                    prodRtField = prodDeliveryMode.rtFields.NewEntry
                    draftRtField.CopyTo(prodRtField)
                    MakeO2OrRTRelationActive(prodRtField, DetermineFlowsheetStartDateTimeForDateTime(asOfDate))
                    AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "ADDED", "", "")
                ElseIf draftRtField.FieldBool("CurrentlyActive") Then
                    ' the draftRtField is an active RTRelationshipsDefinitions ColumnName - move the property updates over
                    If prodRtField.FieldBool("CurrentlyActive") = False Then
                        ' Prod rtField existed, but needs to be reactivated
                        IsReadyForProduction = False
                        AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Reactivating", "", "")
                        MakeO2OrRTRelationActive(prodRtField, DetermineFlowsheetStartDateTimeForDateTime(asOfDate))
                    End If
                    If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Sort Order", "SortOrder", draftRtField, prodRtField) = False Then
                        IsReadyForProduction = False
                    End If
                Else
                    ' the draft field is being deactivated (code maybe should not get here)- deactivate the Production field if it is active
                    If prodRtField.FieldBool("CurrentlyActive") Then
                        IsReadyForProduction = False
                        AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "REMOVED", "", "")
                        MakeO2OrRTRelationInactive(prodRtField, DetermineFlowsheetStartDateTimeForDateTime(asOfDate))
                    End If
                End If
            Next
            'Find fields active in Production but not Draft and deactivate them
            For Each prodRtField As mdlRTRelationship In prodDeliveryMode.rtFields
                ' Production RT fields missing from draft and still active are deactivated.
                If draftDeliveryMode.RTFields.FindrtRelationship(prodRtField.FieldStr("ColumnName")) Is Nothing AndAlso prodRtField.FieldBool("CurrentlyActive") Then
                    IsReadyForProduction = False
                    AddToTableLog(dtDifferences, "RT Field: " & prodRtField.FieldStr("ColumnName"), 10, "Deactivating", "", "")
                    MakeO2OrRTRelationInactive(prodRtField, DetermineFlowsheetStartDateTimeForDateTime(asOfDate))
                End If
            Next
        End If

        ' Nothing below runs without a commit, so the in-memory changes made above remain unsaved.
        If commitChanges Then
            ' Set up a transaction
            Dim cnA As IDbTransaction = Nothing
            Dim noTransExisting As Boolean = False
            cnA = GenericADO.CnGetTransaction(ICLADO.GetConnection)
            If cnA Is Nothing Then
                noTransExisting = True
                cnA = GenericADO.CnBeginTransaction(ICLADO.GetConnection)
            End If

            ' Set Date and Usertype
            prodDeliveryMode.FieldStr("LastMovedToProductionBy") = NNM.NNMGlobals.CurrentUser.MedicalStaffID
            prodDeliveryMode.FieldDate("LastMovedToProductionOn") = ICLADO.SQLServerDateTime

            draftDeliveryMode.FieldStr("LastMovedToProductionBy") = NNM.NNMGlobals.CurrentUser.MedicalStaffID
            draftDeliveryMode.FieldDate("LastMovedToProductionOn") = ICLADO.SQLServerDateTime

            ' The cached production grid holds any columns added to its first split above, so
            ' committing it saves them.
            prodGrid.Commit()
            prodDeliveryMode.Commit()
            draftDeliveryMode.Commit()

            ' needed since any modifications to data ranges will be two steps away from production
            For Each setting As mdlDataRange In NNMDataRangeChecking.msDataRanges
                If setting.HasChanges Then
                    setting.Commit()
                End If
            Next

            For Each colDesc As mdlColumnDescriptions In ColumnDescriptions.descriptionsModelset
                If colDesc.HasChanges Then
                    colDesc.Commit()
                End If
            Next

            ' Statements run in collection order within the transaction, with a timeout argument
            ' of 120 here against 300 in the tab merge.
            For Each sql As String In listOfSqlAlterTableCommandsToRun
                Try
                    ICLADO.ExecNonQuery(sql, cnA, 120, "")
                Catch ex As Exception
                    If ex.Message.Contains("Timeout Expired") Then
                        Throw New Exception("The following query timed out moving a flowsheet to production: " & sql, ex)
                    Else
                        Throw ex
                    End If
                End Try

                ICLTables.RefreshData()
            Next

            ' Only a transaction begun here is committed here.
            If noTransExisting Then
                cnA.Commit()
            End If
        End If

        Return IsReadyForProduction
    End Function

#Region "Compare Draf to Production"
    ''' <summary>
    ''' Compares description, comment permission and comment location. A missing production event
    ''' logs the draft values with empty production values and returns False; the ByRef prodEvent is
    ''' not reassigned.
    ''' </summary>
    Private Function CompareMergeEventTypeModel(ByRef dtDifferences As DataTable, ByVal currentObjectNameForReport As String, ByVal currentIndentForReport As Integer,
                            ByVal draftEvent As mdlEventFlowsheetType, ByRef prodEvent As mdlEventFlowsheetType) As Boolean

        ' report differences at the EVENT level
        If prodEvent Is Nothing Then
            ' event had to have been deleted
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Description", draftEvent.FieldStr("CodeDescription"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Comments Allowed", draftEvent.FieldBool("AllowComments"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Comments Location", draftEvent.FieldStr("StoreComments"), "")

            Return False
        Else
            Dim IsReadyForProduction As Boolean = True

            ' compare field by field
            ' Look at description, commentsAllowed, and commentsLocation

            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Description", "CodeDescription", draftEvent, prodEvent) = False Then
                IsReadyForProduction = False
            End If

            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Comments Allowed", "AllowComments", draftEvent, prodEvent) = False Then
                IsReadyForProduction = False
            End If


            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Comments Location", "StoreComments", draftEvent, prodEvent) = False Then
                IsReadyForProduction = False
            End If
            Return IsReadyForProduction
        End If

    End Function

    ''' <summary>
    ''' Compares caption, tooltip, print caption, the show-time flag and SortOrder, copying each
    ''' differing draft value onto prodTab. A missing production tab logs the draft values only and
    ''' returns False.
    ''' </summary>
    Private Function CompareMergeTabDefModel(ByRef dtDifferences As DataTable, ByVal currentObjectNameForReport As String, ByVal currentIndentForReport As Integer,
                            ByVal draftTab As mdlTabDefinition, ByRef prodTab As mdlTabDefinition) As Boolean

        ' report differences at the Tab level
        If prodTab Is Nothing Then
            ' tab had to have been deleted
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Caption", draftTab.FieldStr("Caption"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Tooltip", draftTab.FieldStr("TabTooltipText"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Print Header", draftTab.FieldStr("TabPrintCaption"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Show Time", draftTab.FieldBool("ShowMostRecentTime"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Tab Sort #", draftTab.FieldInt("SortOrder"), "")

            Return False
        Else
            Dim IsReadyForProduction As Boolean = True

            ' compare field by field
            ' Look at Caption
            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Caption", "Caption", draftTab, prodTab) = False Then
                IsReadyForProduction = False
            End If
            ' Look at TabTooptip
            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Tooltip", "TabTooltipText", draftTab, prodTab) = False Then
                IsReadyForProduction = False
            End If


            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Print Header", "TabPrintCaption", draftTab, prodTab) = False Then
                IsReadyForProduction = False
            End If

            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Show Time", "ShowMostRecentTime", draftTab, prodTab) = False Then
                IsReadyForProduction = False
            End If

            ' SortOrder is compared too, so a tab whose position differs is reported and receives
            ' the draft position.
            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Tab Sort #", "SortOrder", draftTab, prodTab) = False Then
                IsReadyForProduction = False
            End If

            Return IsReadyForProduction
        End If

    End Function

    ''' <summary>
    ''' Compares caption, revision comment rule, copy-forward and revision strategies and the two
    ''' column-value flags, plus the O2 copy-forward strategy for NrsVitals. With no production
    ''' grid, the draft values are logged with strategies shown by enum description, and it returns
    ''' False.
    ''' </summary>
    Private Function CompareMergeGridDefModel(ByRef dtDifferences As DataTable, ByVal currentObjectNameForReport As String, ByVal currentIndentForReport As Integer, _
                                ByVal draftGrid As mdlGridDefinition, ByVal prodGrid As mdlGridDefinition) As Boolean


        ' Check if the passed grid is active.  If not, we don't need to move this flowsheet but wouldn't have gotten hear if the grid didn't already exist is production
        ' If the grid is INACTIVE there is no work to do
        ' If the grid is ACTIVE but the grid doesn't exist in production, copy the production definition over
        ' If the grid is ACTIVE and the grid DOES exist in production, move changes over

        ' report differences at the Grid level
        If prodGrid Is Nothing Then
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Caption", draftGrid.FieldStr("Caption"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Require Comment For Revision", draftGrid.FieldBool("RequireCommentForRevision"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Copy Forward Strategy", modFlowsheetEnums.EnumExtensions.GetDescriptionFromValueISO(Of modFlowsheetEnums.FlowsheetCopyForwardStrategy)(CType(draftGrid.FieldStr("CopyForwardStrategy"), modFlowsheetEnums.FlowsheetCopyForwardStrategy)), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Revision Strategy", modFlowsheetEnums.EnumExtensions.GetDescriptionFromValueISO(Of modFlowsheetEnums.FlowsheetRevisionLimitStrategy)(CType(draftGrid.FieldStr("RevisionLimitStrategy"), modFlowsheetEnums.FlowsheetRevisionLimitStrategy)), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Allow Default Column Values", draftGrid.FieldBool("AllowDefaultColumnValues"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Allow Personal Column Order", draftGrid.FieldBool("AllowPersonalColumnOrder"), "")
            ' O2CopyForwardStrategy exists only for the NrsVitals grid.
            If draftGrid.DBTableName = "NrsVitals" Then
                AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "O2 Copy Forward Strategy", modFlowsheetEnums.EnumExtensions.GetDescriptionFromValueISO(Of modFlowsheetEnums.FlowsheetCopyForwardStrategy)(CType(draftGrid.FieldStr("O2CopyForwardStrategy"), modFlowsheetEnums.FlowsheetCopyForwardStrategy)), "")
            End If

            Return False
        Else
            Dim IsReadyForProduction As Boolean = True

            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Caption", "Caption", draftGrid, prodGrid) = False Then
                IsReadyForProduction = False
            End If

            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Require Comment For Revision", "RequireCommentForRevision", draftGrid, prodGrid) = False Then
                IsReadyForProduction = False
            End If

            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Copy Forward Strategy", "CopyForwardStrategy", draftGrid, prodGrid) = False Then
                IsReadyForProduction = False
            End If

            ' Same NrsVitals-only rule in the compare branch.
            If draftGrid.DBTableName = "NrsVitals" Then
                If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "O2 Copy Forward Strategy", "O2CopyForwardStrategy", draftGrid, prodGrid) = False Then
                    IsReadyForProduction = False
                End If
            End If

            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Revision Strategy", "RevisionLimitStrategy", draftGrid, prodGrid) = False Then
                IsReadyForProduction = False
            End If
            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Allow Default Column Values", "AllowDefaultColumnValues", draftGrid, prodGrid) = False Then
                IsReadyForProduction = False
            End If
            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Allow Personal Column Order", "AllowPersonalColumnOrder", draftGrid, prodGrid) = False Then
                IsReadyForProduction = False
            End If
            Return IsReadyForProduction
        End If
    End Function

    ''' <summary>
    ''' Compares split caption and SortOrder; a missing production split logs both draft values and
    ''' returns False.
    ''' </summary>
    Private Function CompareMergeSplitDefModel(ByRef dtDifferences As DataTable, ByVal currentObjectNameForReport As String, ByVal currentIndentForReport As Integer,
                               ByVal draftSplit As mdlGridSplitDefinition, ByRef prodSplit As mdlGridSplitDefinition) As Boolean

        ' report differences at the Grid level
        If prodSplit Is Nothing Then
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Caption", draftSplit.FieldStr("Caption"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Sort Order", draftSplit.FieldInt("SortOrder"), "")
            Return False
        Else
            Dim IsReadyForProduction As Boolean = True
            ' compare field by field
            ' Look at Caption
            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Caption", "Caption", draftSplit, prodSplit) = False Then
                IsReadyForProduction = False
            End If

            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Sort Order", "SortOrder", draftSplit, prodSplit) = False Then
                IsReadyForProduction = False
            End If
            Return IsReadyForProduction
        End If

    End Function

    ''' <summary>
    ''' Nine column fields are compared: copy forward, caption, min and max width, proportion, sort
    ''' order, default value, split index and back colour. A missing production column logs the nine
    ''' draft values and returns False without creating anything.
    ''' </summary>
    Private Function CompareMergeGridColDefModel(ByRef dtDifferences As DataTable, ByVal currentObjectNameForReport As String, ByVal currentIndentForReport As Integer,
                            ByVal draftCol As mdlGridColumnDefinition, ByRef prodCol As mdlGridColumnDefinition) As Boolean


        ' report differences at the Grid level
        If prodCol Is Nothing Then
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Copy Forward", draftCol.FieldBool("CopyForward"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Caption", draftCol.FieldStr("Caption"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Min Width", draftCol.FieldInt("MinWidth"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Max Width", draftCol.FieldInt("MaxWidth"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Requested Width", draftCol.FieldInt("Proportion"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Sort Order", draftCol.FieldInt("SortOrder"), "")
            ' DefaultValue is read as a Double for the report.
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Default Value", draftCol.FieldDouble("DefaultValue"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Split Number", draftCol.FieldInt("SplitIndex"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Column Color", draftCol.FieldInt("BackColor"), "")


            Return False
        Else
            Dim IsReadyForProduction As Boolean = True
            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Copy Forward", "CopyForward", draftCol, prodCol) = False Then
                IsReadyForProduction = False
            End If

            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Caption", "Caption", draftCol, prodCol) = False Then
                IsReadyForProduction = False
            End If
            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Min Width", "MinWidth", draftCol, prodCol) = False Then
                IsReadyForProduction = False
            End If
            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Max Width", "MaxWidth", draftCol, prodCol) = False Then
                IsReadyForProduction = False
            End If
            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Requested Width", "Proportion", draftCol, prodCol) = False Then
                IsReadyForProduction = False
            End If
            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Sort Order", "SortOrder", draftCol, prodCol) = False Then
                IsReadyForProduction = False
            End If
            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Default Value", "DefaultValue", draftCol, prodCol) = False Then
                IsReadyForProduction = False
            End If
            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Split Number", "SplitIndex", draftCol, prodCol) = False Then
                IsReadyForProduction = False
            End If
            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Column Color", "BackColor", draftCol, prodCol) = False Then
                IsReadyForProduction = False
            End If
            Return IsReadyForProduction
        End If

    End Function

    ''' <summary>
    ''' A missing production description is created in the cached description set, filled from the
    ''' draft, handed back through the ByRef parameter, and its type-specific attributes logged.
    ''' Otherwise print label, type and tooltip are compared, then the attributes that apply to the
    ''' draft type.
    ''' </summary>
    Private Function CompareMergeColumnDescriptionModel(ByRef dtDifferences As DataTable, ByVal currentObjectNameForReport As String, ByVal currentIndentForReport As Integer, _
                                                        ByVal draftColDesc As mdlColumnDescriptions, ByRef prodColDesc As mdlColumnDescriptions) As Boolean

        If prodColDesc Is Nothing Then
            prodColDesc = ColumnDescriptions.descriptionsModelset.CreateColumn("", "", GridColumnType.Text, "", "")
            draftColDesc.CopyTo(prodColDesc)
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Print Label", draftColDesc.FieldStr("PrintLabel"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Tooltip", draftColDesc.FieldStr("ShortDescription"), "")
            Select Case draftColDesc.Type
                Case GridColumnType.Special
                    Select Case draftColDesc.SpecialType
                        Case GridSpecialColumnType.ScoreTree
                            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Score Tree", draftColDesc.FieldStr("SpecialTypeModifier"), "")
                        Case GridSpecialColumnType.Checklist
                            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Checklist", draftColDesc.FieldStr("SpecialTypeModifier"), "")
                    End Select

                Case GridColumnType.SingleSelectList, GridColumnType.MultiSelectList
                    AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Codes List", draftColDesc.FieldStr("FlowsheetListCode"), "")

                Case GridColumnType.Number
                    AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "UOM", draftColDesc.FieldStr("UOM"), "")

                    AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Num Decimal Places", draftColDesc.FieldInt("NumDecimalPlaces"), "")
                    AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Reference Range", draftColDesc.FieldStr("ReferenceRange"), "")
            End Select
            ' The type is logged last, using its text form.
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Column Type", draftColDesc.TypeAsString, "")

            Return False
        Else
            Dim IsReadyForProduction As Boolean = True
            ' compare field by field
            ' Look at Caption
            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Print Label", "PrintLabel", draftColDesc, prodColDesc) = False Then
                IsReadyForProduction = False
            End If


            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Column Type", "Type", draftColDesc, prodColDesc) = False Then
                IsReadyForProduction = False
            End If


            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Tooltip", "ShortDescription", draftColDesc, prodColDesc) = False Then
                IsReadyForProduction = False
            End If

            ' The attributes checked depend on the draft type; Type has already been copied to
            ' production above when it differed.
            Select Case draftColDesc.Type
                Case GridColumnType.Special
                    Select Case draftColDesc.SpecialType
                        Case GridSpecialColumnType.ScoreTree
                            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Score Tree", "SpecialTypeModifier", draftColDesc, prodColDesc) = False Then
                                IsReadyForProduction = False
                            End If
                        Case GridSpecialColumnType.Checklist
                            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Checklist", "SpecialTypeModifier", draftColDesc, prodColDesc) = False Then
                                IsReadyForProduction = False
                            End If
                    End Select

                Case GridColumnType.SingleSelectList, GridColumnType.MultiSelectList
                    ' Look at sort FlowsheetListCode
                    If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Codes List", "FlowsheetListCode", draftColDesc, prodColDesc) = False Then
                        IsReadyForProduction = False
                    End If

                    ' If the draft changes from MultiSelectList to SingleSelectList, the prodColType gets changed to MULTIselectList so it is flagged occasionally as having changes needing to be made
                    If draftColDesc.Type = GridColumnType.MultiSelectList AndAlso prodColDesc.Type = GridColumnType.SingleSelectList Then
                        ' Logs the draft and production type names as a Column Type row.
                        AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Column Type", draftColDesc.TypeAsString, prodColDesc.TypeAsString)
                        IsReadyForProduction = False
                    End If

                Case GridColumnType.Number
                    If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "UOM", "UOM", draftColDesc, prodColDesc) = False Then
                        IsReadyForProduction = False
                    End If

                    If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Num Decimal Places", "NumDecimalPlaces", draftColDesc, prodColDesc) = False Then
                        IsReadyForProduction = False
                    End If

                    If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Reference Range", "ReferenceRange", draftColDesc, prodColDesc) = False Then
                        IsReadyForProduction = False
                    End If
            End Select
            Return IsReadyForProduction
        End If

    End Function

    ''' <summary>
    ''' A missing production range is created through NNMDataRangeChecking.CreateNewDataRange,
    ''' filled from draft, handed back ByRef, and five of its limits are logged. Otherwise the
    ''' absolute, critical and warning lower and upper limits are compared one by one.
    ''' </summary>
    Private Function CompareMergeValueRangeModel(ByRef dtDifferences As DataTable, ByVal currentObjectNameForReport As String, ByVal currentIndentForReport As Integer, _
                                ByVal draftDataRange As mdlDataRange, ByRef prodDataRange As mdlDataRange) As Boolean

        ' The new range joins the data range set, where the commit step later finds it through
        ' HasChanges.
        If prodDataRange Is Nothing Then
            prodDataRange = NNMDataRangeChecking.CreateNewDataRange
            draftDataRange.CopyTo(prodDataRange)

            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Critical Lower Limit", draftDataRange.FieldStr("CriticalLowerLimit"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Warning Lower Limit", draftDataRange.FieldStr("WarningLowerLimit"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Warning Upper Limit", draftDataRange.FieldStr("WarningUpperLimit"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Critical Upper Limit", draftDataRange.FieldStr("CriticalUpperLimit"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Absolute Upper Limit", draftDataRange.FieldStr("AbsoluteUpperLimit"), "")

            Return False
        Else
            ' the valuerange exists in un-dratfed ranges but we want to show current changes and not in the reviews
            ' If the Base and Draft are aligning, don't show any difference in the reviews
            Dim IsReadyForProduction As Boolean = True
            ' Each limit is compared by its string form through CompareField, so stored values
            ' that print alike count as equal.
            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Absolute Lower Limit", "AbsoluteLowerLimit", draftDataRange, prodDataRange) = False Then
                IsReadyForProduction = False
            End If

            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Critical Lower Limit", "CriticalLowerLimit", draftDataRange, prodDataRange) = False Then
                IsReadyForProduction = False
            End If

            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Warning Lower Limit", "WarningLowerLimit", draftDataRange, prodDataRange) = False Then
                IsReadyForProduction = False
            End If

            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Warning Upper Limit", "WarningUpperLimit", draftDataRange, prodDataRange) = False Then
                IsReadyForProduction = False
            End If

            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Critical Upper Limit", "CriticalUpperLimit", draftDataRange, prodDataRange) = False Then
                IsReadyForProduction = False
            End If

            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Absolute Upper Limit", "AbsoluteUpperLimit", draftDataRange, prodDataRange) = False Then
                IsReadyForProduction = False
            End If

            Return IsReadyForProduction
        End If

    End Function

    ''' <summary>
    ''' A missing production mode is created with CreateDeliveryMode(False), filled from draft and
    ''' handed back through the ByRef parameter; six draft fields are logged. Otherwise seven
    ''' fields, including Active, are compared.
    ''' </summary>
    Private Function CompareMergeO2DeliveryModeModel(ByRef dtDifferences As DataTable, ByVal currentObjectNameForReport As String, ByVal currentIndentForReport As Integer, _
                                                     ByVal draftDeliveryMode As mdlO2DeliveryMode, ByRef prodDeliveryMode As mdlO2DeliveryMode) As Boolean

        ' field checks done in calling code
        If prodDeliveryMode Is Nothing Then
            ' The reassigned prodDeliveryMode reaches the caller, which uses it afterwards.
            prodDeliveryMode = mdlO2DeliveryMode.CreateDeliveryMode(False)
            draftDeliveryMode.CopyTo(prodDeliveryMode)

            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Sort Sequence", draftDeliveryMode.FieldInt("SortSequence"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Description", draftDeliveryMode.FieldStr("Description"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Is Vent", draftDeliveryMode.FieldStr("IsVent"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Is CPAP", draftDeliveryMode.FieldStr("IsCPAP"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Is Cannula", draftDeliveryMode.FieldStr("IsCannula"), "")
            AddToTableLog(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Is Hood", draftDeliveryMode.FieldStr("IsHood"), "")


            Return False
        Else
            Dim IsReadyForProduction As Boolean = True

            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Sort Sequence", "SortSequence", draftDeliveryMode, prodDeliveryMode) = False Then
                IsReadyForProduction = False
            End If

            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Description", "Description", draftDeliveryMode, prodDeliveryMode) = False Then
                IsReadyForProduction = False
            End If

            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Is Vent", "IsVent", draftDeliveryMode, prodDeliveryMode) = False Then
                IsReadyForProduction = False
            End If

            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Is CPAP", "IsCPAP", draftDeliveryMode, prodDeliveryMode) = False Then
                IsReadyForProduction = False
            End If
            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Is Cannula", "IsCannula", draftDeliveryMode, prodDeliveryMode) = False Then
                IsReadyForProduction = False
            End If

            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Is Hood", "IsHood", draftDeliveryMode, prodDeliveryMode) = False Then
                IsReadyForProduction = False
            End If
            ' Active is compared only in this branch; the missing-mode branch does not log it.
            If CompareField(dtDifferences, currentObjectNameForReport, currentIndentForReport, "Active", "Active", draftDeliveryMode, prodDeliveryMode) = False Then
                IsReadyForProduction = False
            End If
            Return IsReadyForProduction
        End If

    End Function

    ''' <summary>
    ''' Fields are compared by their string forms, so values that print alike count as equal.
    ''' Example: CopyForwardStrategy differing between two enum values logs both enum descriptions,
    ''' then sets production to the draft's raw stored value.
    ''' </summary>
    Private Function CompareField(ByRef dtDifferences As DataTable,
                                  ByVal objectNameForReport As String,
                                  ByVal numSpacesToIndentReport As Integer,
                                  ByVal propertyDescriptionForReport As String,
                                  ByVal dbFieldName As String,
                                  ByVal draftModel As mdlBase,
                                  ByVal prodModel As mdlBase) As Boolean


        ' compares a field of the draft model with the production model; when they differ the difference is logged and the draft value is copied to the production model
        ' Returns TRUE if the fields are the same and FALSE if they are different
        If draftModel.FieldStr(dbFieldName) <> prodModel.FieldStr(dbFieldName) Then

            ' grabbing the values for the report
            Dim prodValue As Object = prodModel(dbFieldName)
            ' Raw values are captured before any conversion, so the copy at the end writes the
            ' stored value, not the description.
            Dim draftValue As Object = draftModel(dbFieldName)
            ' massage the values in some cases (CopyForwardStrategy, RevisionLimitStrategy, and Type for ColDef)
            Select Case dbFieldName
                ' Descriptions are substituted only for non-null values; nulls are logged as they
                ' are.
                Case "CopyForwardStrategy", "O2CopyForwardStrategy"
                    If draftModel.FieldIsNull(dbFieldName) = False Then
                        draftValue = modFlowsheetEnums.EnumExtensions.GetDescriptionFromValueISO(Of modFlowsheetEnums.FlowsheetCopyForwardStrategy)(CType(draftValue, modFlowsheetEnums.FlowsheetCopyForwardStrategy))
                    End If
                    If prodModel.FieldIsNull(dbFieldName) = False Then
                        prodValue = modFlowsheetEnums.EnumExtensions.GetDescriptionFromValueISO(Of modFlowsheetEnums.FlowsheetCopyForwardStrategy)(CType(prodValue, modFlowsheetEnums.FlowsheetCopyForwardStrategy))
                    End If
                Case "RevisionLimitStrategy"
                    If draftModel.FieldIsNull(dbFieldName) = False Then
                        draftValue = modFlowsheetEnums.EnumExtensions.GetDescriptionFromValueISO(Of modFlowsheetEnums.FlowsheetRevisionLimitStrategy)(CType(draftValue, modFlowsheetEnums.FlowsheetRevisionLimitStrategy))
                    End If
                    If prodModel.FieldIsNull(dbFieldName) = False Then
                        prodValue = modFlowsheetEnums.EnumExtensions.GetDescriptionFromValueISO(Of modFlowsheetEnums.FlowsheetRevisionLimitStrategy)(CType(prodValue, modFlowsheetEnums.FlowsheetRevisionLimitStrategy))
                    End If
                Case "Type"
                    If draftModel.FieldIsNull(dbFieldName) = False Then
                        draftValue = modFlowsheetEnums.EnumExtensions.GetDescriptionFromValueISO(Of modFlowsheetEnums.GridColumnType)(CType(draftValue, modFlowsheetEnums.GridColumnType))
                    End If
                    If prodModel.FieldIsNull(dbFieldName) = False Then
                        prodValue = modFlowsheetEnums.EnumExtensions.GetDescriptionFromValueISO(Of modFlowsheetEnums.GridColumnType)(CType(prodValue, modFlowsheetEnums.GridColumnType))
                    End If
            End Select

            ' Draft is logged before production, matching the DraftValue and ProductionValue
            ' columns.
            AddToTableLog(dtDifferences, objectNameForReport, numSpacesToIndentReport, propertyDescriptionForReport, draftValue, prodValue)

            ' move the field over so if another field fails to compare, we will get them all
            prodModel(dbFieldName) = draftModel(dbFieldName)
            ' The copy happens before returning so that a later field's difference is also
            ' reported and merged in the same pass.
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Prefixes the object name with numSpacesToIndent spaces so rows nest visually; values go in
    ''' by position to match CreateDifferencesTable. Example: indent 10 with "X Column" stores ten
    ''' spaces followed by the name.
    ''' </summary>
    Private Sub AddToTableLog(ByRef dtDifferences As DataTable, ByVal objectName As String, ByVal numSpacesToIndent As Integer,
                              ByVal fieldDescription As String, ByVal draftValue As Object, ByVal prodValue As Object)
        dtDifferences.Rows.Add(Space(numSpacesToIndent) & objectName, fieldDescription, draftValue, prodValue)
    End Sub

    ' also in Security Review form
    <Runtime.CompilerServices.Extension()>
    Public Function DetermineFlowsheetStartDateTimeForDateTime(ByVal searchDateTime As DateTime) As DateTime
        ' Only the time-of-day part of the FlowsheetStartTime setting is used; CDate throws when
        ' the setting cannot be read as a date.
        Dim startTime As Date = CDate(NNMConfig.NNMConfigItem("FlowsheetStartTime"))

        ' Times before the configured start belong to the previous flowsheet day. Example with a
        ' start of 07:00: 05:30 maps to 07:00 of the previous day, while 07:00 and 09:00 both map
        ' to 07:00 of the same day.
        If searchDateTime.TimeOfDay < startTime.TimeOfDay Then
            Return searchDateTime.Date.AddDays(-1) + startTime.TimeOfDay
        Else
            Return searchDateTime.Date + startTime.TimeOfDay
        End If
    End Function

#End Region

#End Region

    ''' <summary>
    ''' Each grid's EstimateWidths gives a smallest, default and largest width, and fixed minimums
    ''' apply to the NrsIVEntries and NrsWounds pairings. The largest pair and then the default pair
    ''' replace the current widths whenever they fit. Spare pixels are then handed out one at a
    ''' time, left first, until each side reaches its smallest, then largest, then default width;
    ''' any remainder is split in proportion to the left width. The right container is finally
    ''' right-aligned in the parent.
    ''' </summary>
    Public Sub SetGroupboxSizesForMultiGridFlowsheetTabs(ByVal leftGridDef As mdlGridDefinition, ByRef leftContainer As Control, _
                                                            ByVal rightGridDef As mdlGridDefinition, ByRef rightContainer As Control, ByVal fsStartDateTime As Date)
        ' Small width for Vitals GB to show all RT columns as of the Start of the flowsheets
        Dim smallestVitalsGBWidth As Integer = 521
        ' has 4 splits :   totals, left side, measured only, right side
        Dim smallestIVEntriesGBWidth As Integer = 456
        ' Small width for Wounds GB
        Dim smallestWoundsGBWidth As Integer = 590
        ' has 4 splits :   totals, left side, measured only, right side
        Dim smallestNrsIvsGBWidth As Integer = 392

        ' Programattically calculate what the Vitals GB width should be for ALL Vitals definitions
        Dim totalGBWidth As Integer
        ' The current widths are the fallback when neither estimated pair fits the parent.
        Dim leftContainerOrigGBWidth As Integer = leftContainer.Width
        Dim rightContainerOrigGBWidth As Integer = rightContainer.Width
        Dim newTotalWidthAvailable As Integer
        ' This is the available width with an adjustment for the real panel borders
        newTotalWidthAvailable = leftContainer.Parent.Width - 7

        ' Get the optimal width based on the RT definition for vitals (current and future RT)

        Dim smallestLeftGBWidthToShowEntireGrid As Integer
        Dim defaultLeftGBWidth As Integer
        Dim largestLeftGBWidthToShowEntireGrid As Integer
        ' ByRef outputs: the smallest, default and largest widths at the user's zoom for the given
        ' flowsheet start.
        leftGridDef.EstimateWidths(fsStartDateTime, NNMGlobals.CurrentUser.ZoomFactor, leftGridDef.Grid, smallestLeftGBWidthToShowEntireGrid, defaultLeftGBWidth, largestLeftGBWidthToShowEntireGrid)

        Dim smallestRightGBWidthToShowEntireGrid As Integer
        Dim defaultRightGBWidth As Integer
        Dim largestRightGBWidthToShowEntireGrid As Integer
        rightGridDef.EstimateWidths(fsStartDateTime, NNMGlobals.CurrentUser.ZoomFactor, rightGridDef.Grid, smallestRightGBWidthToShowEntireGrid, defaultRightGBWidth, largestRightGBWidthToShowEntireGrid)

        ' For the NrsIVEntries pairing, the starting widths are reset to fixed minimums and the
        ' default and largest targets raised to at least those values.
        If rightGridDef.DBTableName = "NrsIVEntries" Then
            ' use larger of the "default" width - if is bigger then it can be reset later
            leftContainerOrigGBWidth = smallestVitalsGBWidth
            largestLeftGBWidthToShowEntireGrid = Math.Max(largestLeftGBWidthToShowEntireGrid, smallestVitalsGBWidth)
            defaultLeftGBWidth = Math.Max(defaultLeftGBWidth, smallestVitalsGBWidth)

            rightContainerOrigGBWidth = smallestIVEntriesGBWidth
            largestRightGBWidthToShowEntireGrid = Math.Max(largestRightGBWidthToShowEntireGrid, smallestIVEntriesGBWidth)
            defaultRightGBWidth = Math.Max(defaultRightGBWidth, smallestIVEntriesGBWidth)
        End If

        ' The NrsWounds pairing applies its own fixed minimums the same way.
        If rightGridDef.DBTableName = "NrsWounds" Then
            leftContainerOrigGBWidth = smallestWoundsGBWidth
            largestLeftGBWidthToShowEntireGrid = Math.Max(largestLeftGBWidthToShowEntireGrid, smallestWoundsGBWidth)
            defaultLeftGBWidth = Math.Max(defaultLeftGBWidth, smallestWoundsGBWidth)

            rightContainerOrigGBWidth = smallestNrsIvsGBWidth
            largestRightGBWidthToShowEntireGrid = Math.Max(largestRightGBWidthToShowEntireGrid, smallestNrsIvsGBWidth)
            defaultRightGBWidth = Math.Max(defaultRightGBWidth, smallestNrsIvsGBWidth)
        End If

        ' Check that BOTH the current and future vitals definitions widths fit together withing ths total width of the vitals container

        If largestRightGBWidthToShowEntireGrid + largestLeftGBWidthToShowEntireGrid < newTotalWidthAvailable Then
            ' The largest pair is taken when its sum is strictly less than the available width.
            leftContainerOrigGBWidth = largestLeftGBWidthToShowEntireGrid
            rightContainerOrigGBWidth = largestRightGBWidthToShowEntireGrid
        End If

        ' Checked after the largest pair, so when both pairs fit, the default pair wins.
        If defaultRightGBWidth + defaultLeftGBWidth < newTotalWidthAvailable Then
            leftContainerOrigGBWidth = defaultLeftGBWidth
            rightContainerOrigGBWidth = defaultRightGBWidth
        End If

        ' Pixels left after both starting widths; zero or a negative value leaves the chosen
        ' widths unchanged.
        totalGBWidth = newTotalWidthAvailable - leftContainerOrigGBWidth - rightContainerOrigGBWidth

        ' grow the vitals groupboxes so that they fill up the entire space allowed
        ' Add increase the left containers first half of the pixels left if there is excess room
        If totalGBWidth > 0 Then
            ' Each phase stops at its own target, and a side already at or above it is skipped.
            ' Example: left 400 needing 420, right 300 needing 300, spare 30: left gains 20 pixels
            ' while right is skipped, leaving 10 for the next phase.
            Dim leftSideHasGridsSmallestWidthsBeenMet As Boolean = leftContainerOrigGBWidth >= smallestLeftGBWidthToShowEntireGrid
            Dim rightSideHasGridsSmallestWidthsBeenMet As Boolean = rightContainerOrigGBWidth >= smallestRightGBWidthToShowEntireGrid

            While totalGBWidth > 0 AndAlso (leftSideHasGridsSmallestWidthsBeenMet = False OrElse rightSideHasGridsSmallestWidthsBeenMet = False)
                ' Get more space for NEXT grids
                If leftSideHasGridsSmallestWidthsBeenMet = False Then
                    leftContainerOrigGBWidth += 1
                    totalGBWidth -= 1
                    ' The equality test works because the width grows one pixel at a time from
                    ' below the target.
                    If leftContainerOrigGBWidth = smallestLeftGBWidthToShowEntireGrid Then
                        leftSideHasGridsSmallestWidthsBeenMet = True
                    End If
                End If

                ' Get more space for PREV grids
                If totalGBWidth > 0 AndAlso rightSideHasGridsSmallestWidthsBeenMet = False Then
                    rightContainerOrigGBWidth += 1
                    totalGBWidth -= 1
                    If rightContainerOrigGBWidth = smallestRightGBWidthToShowEntireGrid Then
                        rightSideHasGridsSmallestWidthsBeenMet = True
                    End If
                End If
            End While

            ' Get more space up to the largest widths
            Dim leftSideHasGridsLargestWidthsBeenMet As Boolean = leftContainerOrigGBWidth >= largestLeftGBWidthToShowEntireGrid
            Dim rightSideHasGridsLargestWidthsBeenMet As Boolean = rightContainerOrigGBWidth >= largestRightGBWidthToShowEntireGrid

            ' The second phase grows each side toward its largest width from whatever the first
            ' phase left.
            While totalGBWidth > 0 AndAlso (leftSideHasGridsLargestWidthsBeenMet = False OrElse rightSideHasGridsLargestWidthsBeenMet = False)
                ' Get more space for NEXT grids
                If leftSideHasGridsLargestWidthsBeenMet = False Then
                    leftContainerOrigGBWidth += 1
                    totalGBWidth -= 1
                    If leftContainerOrigGBWidth = largestLeftGBWidthToShowEntireGrid Then
                        leftSideHasGridsLargestWidthsBeenMet = True
                    End If
                End If

                ' Get more space for RT grids
                If totalGBWidth > 0 AndAlso rightSideHasGridsLargestWidthsBeenMet = False Then
                    rightContainerOrigGBWidth += 1
                    totalGBWidth -= 1
                    If rightContainerOrigGBWidth = largestRightGBWidthToShowEntireGrid Then
                        rightSideHasGridsLargestWidthsBeenMet = True
                    End If
                End If
            End While

            ' Get more space up to the default widths
            Dim leftSideHasGridsDefaultWidthsBeenMet As Boolean = leftContainerOrigGBWidth >= defaultLeftGBWidth
            Dim rightSideHasGridsDefaultWidthsBeenMet As Boolean = rightContainerOrigGBWidth >= defaultRightGBWidth

            While totalGBWidth > 0 AndAlso (leftSideHasGridsDefaultWidthsBeenMet = False OrElse rightSideHasGridsDefaultWidthsBeenMet = False)
                ' Get more space for NEXT grids
                If leftSideHasGridsDefaultWidthsBeenMet = False Then
                    leftContainerOrigGBWidth += 1
                    totalGBWidth -= 1
                    If leftContainerOrigGBWidth = defaultLeftGBWidth Then
                        leftSideHasGridsDefaultWidthsBeenMet = True
                    End If
                End If

                ' Get more space for RT grids
                If totalGBWidth > 0 AndAlso rightSideHasGridsDefaultWidthsBeenMet = False Then
                    rightContainerOrigGBWidth += 1
                    totalGBWidth -= 1
                    If rightContainerOrigGBWidth = defaultRightGBWidth Then
                        rightSideHasGridsDefaultWidthsBeenMet = True
                    End If
                End If
            End While

            ' Leftover pixels are split by the left side's share of the available width. Example:
            ' 1000 available, left 520, 50 left over: the left gains CInt(0.52 * 50) = 26 and the
            ' right 24.
            If totalGBWidth > 0 Then
                ' dump whatever is left in the next grid
                Dim nextGridSpaceAdjustment As Integer = CInt(leftContainerOrigGBWidth / newTotalWidthAvailable * totalGBWidth)
                leftContainerOrigGBWidth += nextGridSpaceAdjustment
                rightContainerOrigGBWidth += totalGBWidth - nextGridSpaceAdjustment
            End If
        End If

        ' Widths are applied only at the end, so the container sizes stay unchanged during the
        ' calculation.
        leftContainer.Width = leftContainerOrigGBWidth
        rightContainer.Width = rightContainerOrigGBWidth
        ' The right container sits flush with the parent's right edge with a 2 pixel margin; the
        ' left container's position is not changed.
        rightContainer.Left = rightContainer.Parent.Width - 2 - rightContainer.Width
    End Sub

    ''' <summary>
    ''' Chooses the flowsheet modelset class from DBTableName. NrsIVEntries and NrsWounds receive
    ''' Nothing instead of timeframeSQL, NrsVitals also receives the cached
    ''' InfantO2TherapyRunDetails grid definition, and any other table gets the plain mstFlowsheet.
    ''' </summary>
    Public Function GetNewModelsetForGrid(ByVal infant As NNMInfant, ByVal gridDef As mdlGridDefinition, ByVal timeframeSQL As String) As mstFlowsheet
        ' Here we build specific modelsets depending on the grid.  SharedIVEntries should build mstFlowsheetIVEntries
        ' Wounds should build mstFlowsheetWounds, the O2 should build mstFlowsheetO2, and everything else should just
        ' build a plain vanilla mstFlowsheet.

        Select Case gridDef.DBTableName
            Case "NrsIVEntries"
                Return New mstFlowsheetIVEntries(infant, gridDef, Nothing)
            Case "NrsWounds"
                Return New mstFlowsheetWounds(infant, gridDef, Nothing)
            Case "NrsIVs"
                Return New mstFlowsheetIVs(infant, gridDef, timeframeSQL)
            Case "NrsNursingCares"
                Return New mstFlowsheetNursingCares(infant, gridDef, timeframeSQL)
            Case "NrsVitals1"
                Return New mstFlowsheetVitals1(infant, gridDef, timeframeSQL)
            Case "NrsVitals"
                Return New mstFlowsheetVitals2(infant, gridDef, timeframeSQL, FlowsheetGridDefinitions.gridDefinitions("InfantO2TherapyRunDetails"))
            Case "NrsIntakes"
                Return New mstFlowsheetIntakes(infant, gridDef, timeframeSQL)
            Case "NrsABs"
                Return New mstFlowsheetABs(infant, gridDef, timeframeSQL)
            Case Else
                Return New mstFlowsheet(infant, gridDef, timeframeSQL, True)
        End Select

    End Function

End Module

End Namespace
