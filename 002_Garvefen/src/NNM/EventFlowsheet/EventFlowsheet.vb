' Loads, creates, validates, deletes and saves one patient's event flowsheet records in the
' EventFlowsheets table. Deleting a record first detaches the rows that point to it in the Nrs*
' flowsheet data tables, within a 24-hour window from its start. Module helpers build empty
' in-memory grids from grid definitions and clone a grid definition under a new table name in one
' transaction. The COM-visible wrapper classes open the picker, log, report and editing dialogs.
' New or procedure flowsheets are opened only when the main flowsheet form is not showing.
Imports System.DateTime
Imports System.Text
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports C1.Win.C1Input

Imports Garvefen.Flowsheet
Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM.EventFlowsheet

Public Class mdlEventFlowsheet
    Inherits mdlPTDataBase

    ''' <summary>
    ''' Built lazily by the FlowsheetEventModelManager property and then reused for the life of this
    ''' model.
    ''' </summary>
    Private _flowsheetEventModelManager As FlowsheetEventModelManager

    Public Shared Function GetEventFlowsheet(EventFlowsheetID As Integer, Infant As NNMInfant) As mdlEventFlowsheet
        ' The ID is concatenated into the filter, and the result is Nothing when no row matches.
        Dim seed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("EventFlowsheets", "EventFlowsheetID = " & EventFlowsheetID, Infant)
        If seed Is Nothing Then Return Nothing
        Return New mdlEventFlowsheet(seed)
    End Function

    ''' <summary>
    ''' Restricted to the infant's active admission; a procedure lookup passes the InfantProcedureID
    ''' as the LinkedID string, so at most the first match is wrapped.
    ''' </summary>
    Public Shared Function GetEventFlowsheet(Infant As NNMInfant, EventType As String, LinkedID As String) As mdlEventFlowsheet
        Dim Sql As New StringBuilder
        Sql.AppendLine(" OrgId = " & GenericADO.SQLStr(Infant.OrgID))
        Sql.AppendLine(" AND PatientID = " & GenericADO.SQLInt(Infant.PatientID))
        Sql.AppendLine(" AND AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID))
        Sql.AppendLine(" AND EventType = " & GenericADO.SQLStr(EventType))
        Sql.AppendLine(" AND LinkedID = " & GenericADO.SQLStr(LinkedID))

        Dim seed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("EventFlowsheets", Sql.ToString, Infant)
        If seed Is Nothing Then Return Nothing
        Return New mdlEventFlowsheet(seed)
    End Function

    Public Shared Function CreateEventFlowsheet(Infant As NNMInfant) As mdlEventFlowsheet
        Return New mdlEventFlowsheet(ModelDataSeed.CreateEntrySeed(Infant, "EventFlowsheets"))
    End Function

    Public ReadOnly Property FlowsheetEventModelManager As FlowsheetEventModelManager
        Get
            ' The first access clears the UI grids before building the manager, so that clearing
            ' happens once per model instance.
            If _flowsheetEventModelManager Is Nothing Then
                FlowsheetGridDefinitions.ClearUIGrids()
                _flowsheetEventModelManager = New FlowsheetEventModelManager(Me)
            End If
            Return _flowsheetEventModelManager
        End Get
    End Property

    Public Sub New(seed As ModelDataSeed)
        MyBase.New(seed)
    End Sub

    Public Overrides Function ValidateEntryForCommit() As Boolean
        If Not MyBase.ValidateEntryForCommit Then Return False

        If Not Validate_FieldIsRequired("StartDate", "Start Date") Then Return False
        If Not Validate_FieldIsRequired("StartTime", "Start Time") Then Return False
        If Not Validate_FieldIsRequired("EventType", "Event Flowsheet Type") Then Return False

        If Not Validate_NotBeforeBirthDateTime("StartDate", "StartTime") Then Return False
        If Not Validate_NotBeforeAdmitDateTime("StartDate", "StartTime", Infant.ActiveAdmission) Then Return False
        If Not Validate_NotInFuture("StartDate", "StartTime") Then Return False

        ' A start is a duplicate only when organisation, patient, admission, event type, start
        ' date and start time all match another record.
        If Not Validate_FieldsAreUnique("You can only have one instance of an event type starting for a specific time.",
                                        "OrgID", "PatientID", "AdmitID", "EventType", "StartDate", "StartTime") Then Return False

        ' DateTime.MinValue from the manager means there are no recorded entries, and both range
        ' checks below are then skipped.
        Dim firstRecordDateTime As DateTime = FlowsheetEventModelManager.FirstRecordDateTime

        ' The start must not be later than the first recorded entry: with a first entry at 09:00,
        ' a start of 09:05 fails and a start of 08:30 passes.
        If firstRecordDateTime <> DateTime.MinValue AndAlso GenericADO.DbDateTimeCombine(Me("StartDate"), Me("StartTime")) > firstRecordDateTime Then
            Dim msg As String = ""
            msg = msg & "The starting date and time of the Event Flowsheet can not be after " & firstRecordDateTime.ToStrISODateTimeFmt() & "." & vbNewLine & vbNewLine
            msg = msg & "Event Flowsheets must start before their first entry."
            SetError("Error Message", msg, "StartTime")
            Return False
        End If

        Dim latestRecordDatetime As DateTime = FlowsheetEventModelManager.LatestRecordDateTime
        If latestRecordDatetime <> DateTime.MinValue Then
            ' The earliest allowed start is the latest entry minus one day plus one minute: a
            ' latest entry at 10:30 on day 2 gives 10:31 on day 1. That is exactly the start whose
            ' window from ClearEntryIDFromFlowsheetTables (start plus a day minus a minute) ends
            ' at 10:30 on day 2.
            Dim earliestStartDateTime As DateTime = latestRecordDatetime.AddDays(-1).AddMinutes(1)
            If GenericADO.DbDateTimeCombine(Me("StartDate"), Me("StartTime")) < earliestStartDateTime Then
                Dim msg As String = ""
                msg = msg & "The starting date and time of the Event Flowsheet can not be before " & earliestStartDateTime.ToStrISODateTimeFmt() & "." & vbNewLine & vbNewLine
                msg = msg & "Event Flowsheets are limited to the 24-hour time period before the last entry."
                SetError("Error Message", msg, "StartTime")
                Return False
            End If
        End If

        Return True
    End Function

    Public Overrides Function Delete() As Boolean
        Dim Cn As IDbConnection
        Dim trans As IDbTransaction = Nothing
        Dim TransStartedHere As Boolean = False

        ' An existing transaction on the connection is joined; otherwise one is begun here, and
        ' only then is it committed or rolled back in this method.
        Cn = Connection
        trans = GenericADO.CnGetTransaction(Cn)

        If trans Is Nothing Then
            TransStartedHere = True
            Cn = Connection
            trans = GenericADO.CnBeginTransaction(Cn)
        End If

        Try
            ' Data rows are detached before the base delete, so that this flowsheet's ID is
            ' cleared inside the same transaction as the deletion.
            ClearEntryIDFromFlowsheetTables(Me)

            If Not MyBase.Delete Then
                If TransStartedHere Then
                    trans.Rollback()
                End If
                Return False
            End If
        Catch
            ' On any exception a locally started transaction is rolled back and the exception is
            ' rethrown, so a caller's transaction is left for the caller to end.
            If TransStartedHere Then trans.Rollback()
            Throw
        End Try

        If TransStartedHere Then
            trans.Commit()
        End If
        Return True
    End Function

    Public Overrides Function Commit() As Boolean
        ' With no pending changes this reports success without writing anything.
        If Not HasChanges Then Return True

        SetCommonValues()
        ' SetCommonValues runs first so its values are part of the commit, which supplies
        ' EventFlowsheetID itself rather than relying on the database to generate it.
        Return MyBase.CommitEntryWithManualID("EventFlowsheetID")
    End Function

    Public Function EventTypeModel() As mdlEventFlowsheetType
        ' Uses GetEntrySeed rather than the no-record-is-OK variant, looking up the code row by
        ' this record's event type.
        Dim seed = ModelDataSeed.GetEntrySeed("EventFlowsheetCodes", "EventType=" & GenericADO.SQLStr(FieldStr("EventTYpe")))
        Return New mdlEventFlowsheetType(seed, False)
    End Function

End Class

Module EventFlowsheetFunctions
    ''' <summary>
    ''' Nrs tables listed here are skipped when event flowsheet IDs are cleared.
    ''' </summary>
    Public ExcludedTableList As String() = {"NrsBloodGases", "IntakeTotals", "NrsWounds", "NrsIVs", "NrsIntakes", "NrsIVEntries", "NrsOutputs"}

    Public Sub ClearEntryIDFromFlowsheetTables(mdlEvent As mdlEventFlowsheet)
        Dim StartDateTime As DateTime
        Dim EndDateTime As DateTime

        ' The window runs from the start to one minute short of a day later: a start of 08:00 on
        ' day 1 ends at 07:59 on day 2.
        StartDateTime = GenericADO.DbDateTimeCombine(mdlEvent("StartDate"), mdlEvent("StartTime"))
        EndDateTime = StartDateTime.AddDays(1)
        EndDateTime = EndDateTime.AddMinutes(-1)

        Dim sql As String
        ' TABLENAME is a placeholder replaced per table. Only rows for this organisation and
        ' patient, inside the window and still carrying this flowsheet's ID, are set to NULL.
        sql = "UPDATE TABLENAME SET EventFlowsheetID = NULL " & _
              "  WHERE OrgID = " & GenericADO.SQLStr(mdlEvent.Infant.OrgID) & " AND PatientID = " & GenericADO.SQLInt(mdlEvent.Infant.PatientID) & _
              NDDateTime.SQLTimeframe("DataDate", "DataTime", StartDateTime, EndDateTime) & _
              " AND EventFlowsheetID = " & GenericADO.SQLInt(mdlEvent.FieldInt("EventFlowsheetID"))

        'Clear EventIDs from flowsheet data tables
        Dim dt As DataTable
        Dim DRs As IEnumerator
        Dim tablesSql As String

        ' Candidate tables are the grid definitions whose TableName begins with Nrs.
        tablesSql = " select TableName from griddefinitions " & _
                    "  WHERE (TableName LIKE 'Nrs%'  ) "
        dt = Nothing
        ICLADO.CreateAndFillDt(tablesSql, dt, ICLADO.CnGetTransaction)

        DRs = dt.Rows.GetEnumerator
        Do While DRs.MoveNext
            Dim dr As DataRow = DRs.Current
            Dim tablename As String = GenericADO.DbStr(dr("TableName"))
            If ExcludedTableList.Contains(tablename) Then Continue Do
            ' Each update runs on the transaction ICLADO currently holds.
            ICLADO.ExecNonQuery(sql.Replace("TABLENAME", tablename), ICLADO.CnGetTransaction(), "")
        Loop

    End Sub

    ''' <summary>
    ''' Gives DataDate and EventFlowsheetID first, then one column per active grid column. Single
    ''' and multi-select lists, and checklist special columns, also get a second column with the
    ''' same name prefixed by Internal. A column with no DB definition or no Type is added without a
    ''' type, which a DataTable treats as String.
    ''' </summary>
    Public Function BuildEmptyEventFlowsheetDataTable(gdEventFlowsheet As mdlGridDefinition) As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("DataDate")  'date corresponding to date of event datetime
        dt.Columns.Add("EventFlowsheetID")
        For Each cd In gdEventFlowsheet.ColumnDefinitionsCurrentlyActive
            If cd.DBColDef Is Nothing OrElse cd.DBColDef.FieldIsNull("Type") Then
                dt.Columns.Add(cd.DBColumnname)
            Else
                Select Case cd.DBColDef.Type
                    Case GridColumnType.Time
                        dt.Columns.Add(cd.DBColumnname, GetType(String))
                    Case GridColumnType.Number
                        dt.Columns.Add(cd.DBColumnname, GetType(Double))
                    Case GridColumnType.SingleSelectList, GridColumnType.MultiSelectList
                        dt.Columns.Add(cd.DBColumnname, GetType(String))
                        dt.Columns.Add("Internal" & cd.DBColumnname, GetType(String))
                    Case GridColumnType.Text
                        dt.Columns.Add(cd.DBColumnname, GetType(String))
                    Case GridColumnType.Boolean
                        dt.Columns.Add(cd.DBColumnname, GetType(Boolean))
                        ' New rows get False rather than DBNull in Boolean columns.
                        dt.Columns(cd.DBColumnname).DefaultValue = False
                    Case GridColumnType.Special
                        dt.Columns.Add(cd.DBColumnname, GetType(String))
                        If cd.DBColDef.SpecialType = GridSpecialColumnType.Checklist Then
                            dt.Columns.Add("Internal" & cd.DBColumnname, GetType(String))
                        End If
                    Case Else
                        dt.Columns.Add(cd.DBColumnname, GetType(String))
                End Select
            End If
        Next
        Return dt
    End Function

    Public Function CheckForFlowsheetAndPrompt() As Boolean
        ' Returns False after telling the user when frmFlowsheet is open, and callers then stop
        ' before showing any event flowsheet.
        If frmFlowsheet.IsShowing Then
            modMsgBox.MsgBox("The Event Flowsheet can not be shown while the Flowsheet is active.", MsgBoxStyle.OkOnly, "Error Message")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Copies a grid definition with all its splits and columns under newTableName, then saves a
    ''' default column order. The isDraft flag picks the DRAFT-suffixed tables throughout.
    ''' </summary>
    Public Sub CreateNewEventFlowsheetGrid(
            copyFrom As mdlGridDefinition,
            newTableName As String,
            isDraft As Boolean)

        'Create new table with our same data.
        Dim Cn As IDbConnection
        Dim trans As IDbTransaction = Nothing
        Dim TransStartedHere As Boolean = False

        Cn = ICLADO.GetConnection
        trans = GenericADO.CnGetTransaction(Cn)

        If trans Is Nothing Then
            TransStartedHere = True
            Cn = ICLADO.GetConnection
            trans = GenericADO.CnBeginTransaction(Cn)
        End If

        Try

        Dim daGrids As Data.Common.DbDataAdapter = Nothing
        Dim daSplits As Data.Common.DbDataAdapter = Nothing
        Dim daColumns As Data.Common.DbDataAdapter = Nothing
        Dim daColumnOrders As Data.Common.DbDataAdapter = Nothing
        Dim newTable As mdlGridDefinition
        Dim sql As String
        ' The filters on GridID = -999 and GridTable = 'xx' let these adapters give the new models
        ' the table's schema and an adapter to save through.
        ICLADO.CreateDaAndFillDs(
            daGrids,
            "SELECT * FROM GridDefinitions" & IIf(isDraft, "DRAFT", "").ToString & " WHERE GridID = -999",
            GenericADO.DaCommands.dacNone, False, Nothing, trans)
        ICLADO.CreateDaAndFillDs(
            daSplits,
            "SELECT * FROM GridSplitDefinitions" & IIf(isDraft, "DRAFT", "").ToString & " WHERE GridID = -999",
            GenericADO.DaCommands.dacNone, False, Nothing, trans)
        ICLADO.CreateDaAndFillDs(
            daColumns,
            "SELECT * FROM GridColumnDefinitions" & IIf(isDraft, "DRAFT", "").ToString & " WHERE GridID = -999",
            GenericADO.DaCommands.dacNone, False, Nothing, trans)
        ICLADO.CreateDaAndFillDs(
            daColumnOrders,
            "SELECT * FROM GridColumnOrders" & IIf(isDraft, "DRAFT", "").ToString & " WHERE GridTable = 'xx'",
            GenericADO.DaCommands.dacNone, False, Nothing, trans)

        newTable = New mstGridDefinition(daGrids, isDraft).NewEntry()
        newTable.Splits = New mstGridSplitDefinition(daSplits, isDraft) 'don't new, so we can copy ids and things later.
        'copy EVERYTHING but the tableName
        copyFrom.CopyTo(newTable)
        ' CopyTo also copied the source TableName, so it is overwritten here.
        newTable("TableName") = newTableName
        For Each cSplit As mdlGridSplitDefinition In copyFrom.Splits
            Dim newSplit As mdlGridSplitDefinition = newTable.CreateSplit
            newSplit.Columns = New mstGridColumnDefinition(daColumns, isDraft) 'don't new, so we can copy ids and things later.
            ' GridID and SplitID are excluded so that the copied split and its columns keep the
            ' IDs assigned to the new entries rather than the source's.
            cSplit.CopyTo(newSplit, New String() {"GridID", "SplitID"})
            For Each cColumn As mdlGridColumnDefinition In cSplit.Columns
                Dim newColumn As mdlGridColumnDefinition = newSplit.CreateColumn()
                cColumn.CopyTo(newColumn, New String() {"GridID", "SplitID"})
            Next
        Next
        ' The copy is detached from any tab and stamped as moved to production by the current user
        ' at the database server's time.
        newTable.FieldInt("TabID") = 0
        newTable.FieldStr("LastMovedToProductionBy") = NNMGlobals.CurrentUser.MedicalStaffID
        newTable.FieldDate("LastMovedToProductionOn") = ICLADO.SQLServerDateTime
        ' A failed save throws, which sends control to the Catch, so a locally started transaction
        ' is rolled back.
        If Not newTable.Commit() Then Throw New ApplicationException("The grid definition could not be saved.")

        'also set up the default column order.
        sql = ""
        ' The default order lists the new grid's active column names in the order
        ' ColumnDefinitionsCurrentlyActive returns them.
        For Each cd As mdlGridColumnDefinition In newTable.ColumnDefinitionsCurrentlyActive
            sql = CCM(sql, cd.DBColumnname, ",")
        Next
        Dim co As mdlColumnOrder = New mstColumnOrder(isDraft:=isDraft).NewEntry
        co("GridTable") = newTable.FieldStr("TableName")
        co("OrderType") = ColumnOrderType.Default
        co("ColOrder") = sql
        co("UpdatedBy") = "garvefen"
        If Not co.Commit() Then Throw New ApplicationException("The default column order could not be saved.")
        If TransStartedHere Then
            trans.Commit()
            ' Cached grid definitions are cleared only after a locally started transaction
            ' commits; when a caller owns the transaction, clearing is left to the caller.
            FlowsheetGridDefinitions.ClearDefinitions()
        End If
        Catch
            If TransStartedHere Then trans.Rollback()
            Throw
        End Try

    End Sub

End Module

Public Class mstEventFlowsheet
    Inherits mstPTDataBase


    ''' <summary>
    ''' Returns this admission's flowsheets whose combined start date and time fall within the
    ''' inclusive range, in ascending start order. Task and procedure types are left out.
    ''' </summary>
    Public Shared Function ForDateRange(Infant As NNMInfant, StartDateTime As Date, EndDateTime As Date) As mstEventFlowsheet
        Dim Sql As New StringBuilder
        Dim DA As System.Data.Common.DbDataAdapter = Nothing
        Dim DT As System.Data.DataTable = Nothing

        Sql.AppendLine(" SELECT * ")
        Sql.AppendLine(" FROM   EventFlowsheets ")
        Sql.AppendLine(" WHERE  OrgID = " & GenericADO.SQLStr(Infant.OrgID))
        Sql.AppendLine("        AND PatientID = " & GenericADO.SQLInt(Infant.PatientID))
        Sql.AppendLine("        AND AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID))
        Sql.AppendLine("        AND EventType not in ('task','procedure')")
        Sql.AppendLine("        AND (StartDate + StartTime >= " & GenericADO.SQLDateTime(StartDateTime, True) & " AND StartDate + StartTime <= " & GenericADO.SQLDateTime(EndDateTime, True) & ")")
        Sql.AppendLine("        ORDER BY StartDate + StartTime ASC")

        ICLADO.CreateDaAndFillDs(DA, Sql.ToString, GenericADO.DaCommands.dacAll, True, DT, Nothing, False)

        Return New mstEventFlowsheet(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant, DA, DT)
    End Function

    Protected Sub New(Cn As IDbConnection,
                      App As GarvefenAppsEnum,
                      UserID As String,
                      Infant As IInfant,
                      Da As System.Data.Common.DbDataAdapter,
                      Dt As DataTable)
        MyBase.New(Cn, App, UserID, Infant, Da, Dt)
    End Sub

    Protected Overrides Function MakeEntry(Dr As DataRow) As mdlBase
        ' Wraps each loaded row as a model that shares this collection's data adapter.
        Return New mdlEventFlowsheet(New ModelDataSeed(Infant, DataAdapter, Dr))
    End Function
End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class frmEventFlowsheetPickerWrap

    Public Sub New()

    End Sub

    ''' <summary>
    ''' A Nothing from the picker ends quietly, and any exception is shown through
    ''' GenericErrorPrompt instead of propagating.
    ''' </summary>
    Public Sub NewEventFlowsheet()
        Try
            If Not CheckForFlowsheetAndPrompt() Then Exit Sub

            Dim mdlEvent As mdlEventFlowsheet = frmEventFlowsheetPicker.NewEventFlowsheet(GetInfant(), Nothing, Nothing)
            If mdlEvent Is Nothing Then Exit Sub
            Using frm As New frmEventFlowsheet(mdlEvent)
                frm.ShowDialog()
            End Using
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True once an existing or newly created procedure flowsheet has been shown. It
    ''' returns False when the flowsheet form is open or the picker gives nothing. After an
    ''' exception is prompted, it also falls through to the Boolean default of False.
    ''' </summary>
    Public Function Procedure_NewOrEdit(InfantProcedureID As Integer) As Boolean
        Try
            If Not CheckForFlowsheetAndPrompt() Then Return False

            ' An existing flowsheet linked to this procedure is opened for editing before any new
            ' one is offered.
            Dim mdlEvent As mdlEventFlowsheet = mdlEventFlowsheet.GetEventFlowsheet(GetInfant(), "procedure", InfantProcedureID.ToString())
            If mdlEvent IsNot Nothing Then
                Using frm1 As New frmEventFlowsheet(mdlEvent)
                    frm1.ShowDialog()
                End Using
                Return True
            End If

            mdlEvent = frmEventFlowsheetPicker.NewEventFlowsheet(GetInfant(), "procedure", InfantProcedureID.ToString())
            If mdlEvent IsNot Nothing Then
                Using frm2 As New frmEventFlowsheet(mdlEvent)
                    frm2.ShowDialog()
                End Using
                Return True
            End If

            Return False
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Function

End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class frmEventFlowsheetLogWrap

    Public Sub New()

    End Sub

    Public Sub ShowFrm()
        Try
            ShowDialog(New frmEventFlowsheetLog(GetInfant()))
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class frmEventsReportWrap

    Public Sub New()

    End Sub

    Public Sub ShowFrm()
        Try
            ShowDialog(New frmEventsReport(GetInfant()))
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

End Class

End Namespace
