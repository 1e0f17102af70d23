Imports C1.Win.C1Input
Imports System.Data.Common
Imports System.Text
Imports System.Text.RegularExpressions

Namespace NNM.ChecklistTool
Public Module ModTask

    ''' <summary>
    ''' When OleDbException.ErrorCode equals this value, TryUpdateNewRow retries with the next ID
    ''' instead of rethrowing.
    ''' </summary>
    Public Const ErrorCodeColumnConstraintViolation As Long = -2147217873
    ''' <summary>
    ''' One entry per TaskCodes row, rebuilt from scratch on each load.
    ''' </summary>
    Public TaskList As New List(Of TaskSettings)
    ''' <summary>
    ''' Delimits field names and values in ListChanges. AuditDeleteNNM writes Chr(181) directly
    ''' instead of this variable, so changing the value here alone would leave two different
    ''' delimiters in the audit trail.
    ''' </summary>
    Public NNMAuditSep As String = Chr(181)        ' Delimiter for AuditTrail.ListChanges -- Was Chr(167) Pre 2010

#Region "NoteOutline setup"
    ''' <summary>
    ''' This exact text is searched for in HelpDescription, and everything from it onward is
    ''' regenerated. Changing the wording means lists already written are no longer found and a
    ''' second list gets appended.
    ''' </summary>
    Private Const NoteDescIncludesTask As String = "Retrieves the following General Tasks (see setup of the General Tasks for what is printed and when):"
    ''' <summary>
    ''' Removed wherever it appears in HelpDescription before the list is rebuilt.
    ''' </summary>
    Private Const Notedescincludestask_OLD As String = "Retrieves General Tasks."

    ''' <summary>
    ''' Written only when no linked tasks and no other text remain. ClinicalDataRetrieved = False
    ''' marks that this text is present.
    ''' </summary>
    Private Const NoteDescNoData As String = "No clinical data is retrieved for this note line code."

#End Region

    Public ReadOnly Property CurrentUserID() As String
        Get
            Return NNMGlobals.CurrentUser.MedicalStaffID
        End Get
    End Property


    Public Enum DbErrorEnum
        OK
        RetriesExceeded
        ConcurrencyProblem
    End Enum

    ''' <summary>
    ''' Case-insensitive, first match wins, and Nothing is returned when no task matches. A Nothing
    ''' CodeID throws inside the Try, which shows the error and returns Nothing.
    ''' </summary>
    Public Function FindTask(ByVal CodeID As String) As TaskSettings
        Try

            For Each Item As TaskSettings In TaskList
                If Item.TaskCodeID.ToLower = CodeID.ToLower Then Return Item

            Next
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try

        Return Nothing

    End Function

    Public Function GetCurrentDateTime(Optional ByVal Trans As IDbTransaction = Nothing) As Date
        Dim Cn As IDbConnection = GetConnection()

        Return SQLServerDateTime(Cn, Trans)
    End Function
    ''' <summary>
    ''' The time part is dropped, so the time becomes 00:00, e.g. 14:30 on a day gives
    ''' 00:00 on that day.
    ''' </summary>
    Public Function GetDateComponent(ByVal dt As Date) As Date
        Return dt.Date
    End Function

    ''' <summary>
    ''' 24-hour clock, e.g. 9:05 pm gives "21:05", the form CheckTimeStrValid accepts.
    ''' </summary>
    Public Function GetTimeComponent(ByVal dt As Date) As String
        Return dt.ToString("HH:mm")
    End Function

    ''' <summary>
    ''' Returns "" outside appNNM, for an ID containing a quote (the ID is placed inside a SQL
    ''' literal), or when no staff row matches; Nothing only after an error. A null MiddleName gives
    ''' "First Last".
    ''' </summary>
    Public Function GetStaffName(ByVal UserID As String) As String

        Try
            If CurrentApplication = GarvefenAppsEnum.appNNM Then
                If UserID.Contains("'") Then Return ""
                Dim Da As DbDataAdapter = Nothing
                Dim Ds As New DataSet
                Dim StaffName As String = ""
                CreateDaAndFillDs(Da, "SELECT FirstName, MiddleName, LastName FROM MedicalStaff WHERE MedicalStaffID = '" & UserID & "'", DaCommands.dacNone, True, Ds, "MedicalStaff", Nothing)
                If Ds.Tables(0).Rows.Count > 0 Then
                    With Ds.Tables(0).Rows(0)
                        StaffName = DbStr(.Item("FirstName")) & " "
                        If Not IsDBNull(.Item("MiddleName")) Then
                            StaffName &= DbStr(.Item("MiddleName")) & " "
                        End If
                        StaffName &= DbStr(.Item("LastName"))
                    End With
                End If
                Return StaffName
            Else
                Return ""
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
            Return Nothing
        End Try
    End Function

    Public Sub LoadTaskCodes()
        Try

            EnsureCnOpen()
            Dim Da As DbDataAdapter = Nothing
            Dim Ds As New DataSet

            ' The DataView has no Sort, so TaskList keeps this TaskDescription order.
            CreateDaAndFillDs(Da, "SELECT * FROM TaskCodes ORDER BY TaskDescription", DaCommands.dacNone, False, Ds, "TaskCodes", Nothing)

            ' Cleared only after the fill succeeds; if the fill throws, the previous list is kept.
            TaskList.Clear()

            Dim dv As New DataView(Ds.Tables("TaskCodes"))
            For i As Integer = 0 To dv.Count - 1
                TaskList.Add(New TaskSettings(dv.Item(i).Row))

            Next
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
    Public Sub LoadTaskCodesUseExistingResultDataView()
        Try

            EnsureCnOpen()
            Dim Da As DbDataAdapter = Nothing
            Dim Ds As New DataSet

            CreateDaAndFillDs(Da, "SELECT * FROM TaskCodes ORDER BY TaskDescription", DaCommands.dacNone, False, Ds, "TaskCodes", Nothing)

            ' Same as in LoadTaskCodes: the old list survives a failed TaskCodes fill. A failure
            ' while filling TaskResultCodes leaves the list empty.
            TaskList.Clear()

            Dim Da2 As DbDataAdapter = Nothing
            ' The same DataView object is passed to every TaskSettings and refiltered on the next
            ' pass, so its rows match this task only during the constructor call. The filter keeps
            ' only top-level result codes, in SortOrder.
            CreateDaAndFillDs(Da2, "SELECT * FROM TaskResultCodes ORDER BY TaskCodeID, SortOrder", DaCommands.dacNone, False, Ds, "TaskResultCodes", Nothing)
            Dim ResultCodes As New DataView(Ds.Tables("TaskResultCodes"))
            Dim dv As New DataView(Ds.Tables("TaskCodes"))
            For i As Integer = 0 To dv.Count - 1
                ResultCodes.RowFilter = ""
                ResultCodes.RowFilter = "TaskCodeID = '" & DbStr(dv(i).Row.Item("TaskCodeID")) & "' AND ParentResultCode IS NULL"
                TaskList.Add(New TaskSettings(dv.Item(i).Row, ResultCodes))

            Next
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub


    Public Function ConvertDateToDbFormat(ByVal dt As Date) As Object
        ' Nothing for a Date is DateTime.MinValue; that value is stored as DBNull.
        If dt = Nothing Then Return DBNull.Value

        Return dt
    End Function

    Public Function ConvertTimeToDbFormat(ByVal t As String) As Object
        ' Any non-empty string is stored unchanged.
        If String.IsNullOrEmpty(t) Then Return DBNull.Value

        Return t
    End Function

#Region "Audit Trail"
    Public Sub SetDataAdapterTransaction(ByVal Da As DbDataAdapter, ByVal Trans As IDbTransaction)
        If Da.UpdateCommand IsNot Nothing Then Da.UpdateCommand.Transaction = Trans
        If Da.InsertCommand IsNot Nothing Then Da.InsertCommand.Transaction = Trans
        If Da.DeleteCommand IsNot Nothing Then Da.DeleteCommand.Transaction = Trans
    End Sub

    ''' <summary>
    ''' Only duplicate-key errors are retried, each time with the next ID. After 1000 retries it
    ''' returns RetriesExceeded; any other error is rethrown.
    ''' </summary>
    Public Function TryUpdateNewRow(ByVal Row As DataRowView, ByVal IDCol As String, ByVal Dv As DataView, ByVal Da As DbDataAdapter) As DbErrorEnum
        ' this function is used to try updating when a new row has been added... It recovers in the event the ID field
        ' collides with another ID in the database.  THEREFORE - the ID must be assigned monotically increasing
        Dim Count As Integer = 0
        Dim TryAgain As Boolean = True
        ' Retries count up from the row's current ID, e.g. 41 collides, then 42, then 43.
        Dim RetryID As Integer = DbInt(Row(IDCol))
        While TryAgain
            Try
                Da.Update(Dv.Table)
                TryAgain = False
            Catch ex As OleDb.OleDbException
                Select Case ex.ErrorCode
                    Case ErrorCodeColumnConstraintViolation
                        ' retry with another ID number
                        Count += 1
                        If Count > 1000 Then Return DbErrorEnum.RetriesExceeded
                        RetryID += 1
                        Row(IDCol) = RetryID
                        ' Commits the new ID into the row before Da.Update runs again.
                        Row.EndEdit()
                    Case Else
                        Throw
                End Select
            Catch ex As SqlClient.SqlException
                Select Case ex.Number
                    Case GenericADO.ErrorCodeUniqueKeyViolation
                        ' an error from duplicate key
                        ' retry with another ID number
                        Count += 1
                        If Count > 1000 Then Return DbErrorEnum.RetriesExceeded
                        RetryID += 1
                        Row(IDCol) = RetryID
                        Row.EndEdit()
                    Case Else
                        Throw
                End Select
            End Try
        End While
        Return DbErrorEnum.OK
    End Function

    ''' <summary>
    ''' Only DBConcurrencyException is mapped to a result; every other exception propagates.
    ''' </summary>
    Public Function TryUpdateDataAdapter(ByVal Dv As DataView, ByVal Da As DbDataAdapter) As DbErrorEnum
        Try
            Da.Update(Dv.Table)
        Catch ex As Data.DBConcurrencyException
            ' concurrency problems.
            ' report to user... update aborted
            Return DbErrorEnum.ConcurrencyProblem
        End Try
        Return DbErrorEnum.OK
    End Function

    ''' <summary>
    ''' Returns MAX + 1, or 1 for an empty table because MAX is NULL there. The number is not
    ''' reserved, so two inserts can receive the same value; TryUpdateNewRow recovers by
    ''' incrementing.
    ''' </summary>
    Public Function GetNewMaxID(ByVal TableName As String, ByVal ColumnName As String, Optional ByVal Trans As IDbTransaction = Nothing) As Integer
        Try
            Dim result As Object = ICLADO.ExecScalar("SELECT MAX(" & ColumnName & ") + 1 FROM " & TableName, Trans, False)

            If IsDBNull(result) Then Return 1

            Return result
        Catch ex As Exception
            ' The caller's transaction is left to the caller, which rolls it back and shows the
            ' error.
            Throw
        End Try
    End Function

    Friend Sub AuditInsertNNM(ByVal tasktype As TaskSettings.TypeEnum, ByVal taskID As Integer,
                              ByVal NewRow As DataRowView, ByVal results As DataView,
                              ByVal TableName As String, ByVal PatientID As Integer, ByVal KeyFields() As String, ByVal SkipFields() As String,
                              ByVal Trans As IDbTransaction, ByVal ExtraStr As String)

        Try
            Dim Da As DbDataAdapter = Nothing
            Dim Ds As New DataSet
            CreateDaAndFillDs(Da, "SELECT * FROM AuditTrail WHERE MyKey = 0", DaCommands.dacAll, True, Ds, "AuditTrail", Trans)

            Dim Dv As New DataView(Ds.Tables(0))
            Dv.AddNew()
            Dim DRow As DataRowView = Dv(0)    ' the new row

            DRow("TableName") = TableName
            If PatientID > 0 Then DRow("PatientID") = PatientID
            ' Uses the database server's time, read through Trans.
            DRow("UpdateDateTime") = GetCurrentDateTime(Trans)
            DRow("UpdateUser") = CurrentUserID
            DRow("UpdateType") = "Ins"
            DRow("ListChanges") = ""
            DRow("TableKey") = ""
            DRow("TableKeyLiterals") = ""
            DRow("WorkStation") = GetMachineName()

            ' KeyFields and SkipFields are matched against column captions, and the caption is
            ' also used to read the value.
            For i As Integer = 0 To NewRow.DataView.Table.Columns.Count - 1
                Dim col As String = NewRow.DataView.Table.Columns.Item(i).Caption
                If SkipFields.Contains(col) Then Continue For   'don't audit certain fields --> meaningless
                If KeyFields.Contains(col) Then
                    ' Key values are joined with no separator, e.g. keys 12 and 7 give TableKey
                    ' "127". TableKeyLiterals keeps the names: "ID: 12 PatID: 7 ".
                    DRow("TableKey") = DRow("TableKey").ToString & DbStr(NewRow(col))
                    DRow("TableKeyLiterals") = DRow("TableKeyLiterals").ToString & col & ": " & DbStr(NewRow(col)) & " "
                ElseIf NewRow.DataView.Table.Columns.Item(col).DataType Is GetType(Boolean) Then
                    ' Boolean columns are always listed, including False.
                    If DbBool(NewRow(col)) Then DRow("ListChanges") = DRow("ListChanges").ToString & col & NNMAuditSep & "True" & NNMAuditSep Else DRow("ListChanges") = DRow("ListChanges").ToString & col & NNMAuditSep & "False" & NNMAuditSep
                Else
                    ' Nulls and empty strings are left out of insert records, so only populated
                    ' non-Boolean fields are listed.
                    If Not (IsDBNull(NewRow(col)) Or
                            (NewRow.DataView.Table.Columns.Item(col).DataType Is GetType(String) AndAlso String.IsNullOrEmpty(DbStr(NewRow(col))))) Then
                        DRow("ListChanges") = DRow("ListChanges").ToString & col & NNMAuditSep & (DbStr(NewRow(col))) & NNMAuditSep
                    End If
                End If
            Next


            ' The RowFilter is set on the caller's view and left in place after this returns.
            If tasktype <> TaskSettings.TypeEnum.ChecklistTree Then

                ' add decision N/D/R/I
                ' TaskID should be in the view
                results.RowFilter = "TaskID = " & SQLInt(taskID)
                DRow("ListChanges") = DRow("ListChanges").ToString & ExtraStr

            End If

            DRow.EndEdit()

            Da.Update(Dv.Table)

        Catch ex As Exception
            ' Errors are shown, not rethrown, so a failed audit insert does not stop the caller,
            ' and Trans is left untouched.
            GenericErrorPrompt(ex, "", True, False)
        End Try

    End Sub


    ''' <summary>
    ''' Returns "caption, separator, detail, separator" for the node and then its descendants, depth
    ''' first. A deleted node is not reported, but its children still are.
    ''' </summary>
    Public Function AuditInsertNodeNNM(ByVal tasktype As TaskSettings.TypeEnum, ByVal node As TaskNodeData) As String

        ' this routine creates part of the checklist answer string for audit trail purposes
        '         If items are checked/unchecked this is reported on and audited
        '         If a score other than zero is added, this is reported and audited if different from the current ChecklistResults value.
        ' It loops recursively through all the children of the node

        Dim ParentStr As String = ""
        Dim Report As String = ""

        Try

            ' below will add the parent caption to the begining of the line
            If tasktype = TaskSettings.TypeEnum.ChecklistTree AndAlso node.TreeNode.Parent IsNot Nothing Then ParentStr = "Parent: " & node.TreeNode.Parent.Text & "; "

            'check
            If Not node.IsDeleted Then
                ' If evaluates only the chosen branch: GenerateCheckListInsertString and
                ' GeneratePositionString read the tree node, which a single task's items don't have.
                If node.IsActionNode OrElse node.CheckState <> CheckState.Unchecked OrElse
                    ((Not node.Checkable AndAlso GenericADO.DbInt(node.CurrentScore) > 0) OrElse
                     (tasktype <> TaskSettings.TypeEnum.SingleTask AndAlso node.TreeNode.Parent IsNot Nothing AndAlso node.OriginalPosition <> node.GetNodeIndex())) Then
                    'changed checked status of an item or item has a score
                    Report &= ParentStr & GenericADO.DbStr(node.Caption) & NNMAuditSep &
                        If(tasktype = TaskSettings.TypeEnum.ChecklistTree, GenerateCheckListInsertString(node) & " " & node.GeneratePositionString(tasktype), "Score " & GenericADO.DbStr(node.CurrentScore)) & NNMAuditSep
                End If
            End If


            'This node's children
            For Each child As TaskNodeData In node.Children
                ' A failing child returns whatever it had built so far, and the remaining siblings
                ' are still visited.
                Report &= AuditInsertNodeNNM(tasktype, child)
            Next


        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
        Return Report
    End Function

    Private Function GenerateCheckListInsertString(ByVal node As TaskNodeData) As String
        ' creates the checklist answer string for audit trail purposes
        Dim tmp As String = ""

        With node

            ' Date, Time and User are always written, even when empty; Comments appears only when
            ' non-empty.
            tmp &= "Date: " & GenericADO.DbStr(.DoneDate) & " "
            tmp &= "Time: " & GenericADO.DbStr(.DoneTime) & " "
            tmp &= "User: " & GenericADO.DbStr(.UserID) & " "
            If Not String.IsNullOrEmpty(GenericADO.DbStr(.Comment)) Then tmp &= "Comments: " & GenericADO.DbStr(.Comment)

            ' Same moved-child rule as the reporting condition in AuditInsertNodeNNM. Action nodes
            ' never get the original-position note.
            If node.TreeNode.Parent IsNot Nothing AndAlso Not node.IsActionNode AndAlso node.OriginalPosition <> node.GetNodeIndex Then
                tmp &= " (Original Position: " & node.LookupOriginalPosition(node.TreeNode) & ")"
            End If

        End With


        ' E.g. a checked node gives "[X ] Date: ... Time: ... User: ...".
        Return ReturnGraphicFromCheckState(node.CheckStateToString(node.CheckState)) & " " & tmp
    End Function


    Private Function ReturnGraphicFromCheckState(ByVal st As String) As String
        ' Only "un", "ch" and "na" are accepted, in any case. Anything else throws and ends the
        ' current node's report in the caller.
        Select Case st.ToLower
            Case "un"
                ReturnGraphicFromCheckState = "[ ]"
            Case "ch"
                ReturnGraphicFromCheckState = "[X ]"
            Case "na"
                ReturnGraphicFromCheckState = "[NA ]"
            Case Else
                Throw New Exception(st & " is not a valid check state in ReturnGraphicFromCheckState ")
        End Select
    End Function

    'ExtraChanges is used to pass extra information to the audit record that is not part of the programming data... for example,
    ' in Immuno, it can be used to record the report of a proposal assessment change
    Friend Sub AuditChangeNNM(ByVal OldRow As DataRow, ByVal NewRow As DataRowView, ByVal TableName As String,
                              ByVal PatientID As Integer, ByVal KeyFields() As String, ByVal SkipFields() As String,
                              ByVal Trans As IDbTransaction, Optional ByVal ExtraChanges As String = "")

        Dim MyOwnTransaction As Boolean = False
        Try
            Dim Da As DbDataAdapter = Nothing
            Dim Ds As New DataSet
            CreateDaAndFillDs(Da, "SELECT * FROM AuditTrail WHERE MyKey = 0", DaCommands.dacAll, True, Ds, "AuditTrail", Trans)

            Dim Dv As New DataView(Ds.Tables(0))
            ' A transaction opened here is committed only after the audit row saves. A transaction
            ' supplied by the caller is never committed here.
            If Trans Is Nothing Then MyOwnTransaction = True : Trans = CnBeginTransaction()
            SetDataAdapterTransaction(Da, Trans)

            Dv.AddNew()
            Dim DRow As DataRowView = Dv(0)    ' the new row

            DRow("TableName") = TableName
            If PatientID > 0 Then DRow("PatientID") = PatientID
            DRow("UpdateDateTime") = GetCurrentDateTime(Trans)
            DRow("UpdateUser") = CurrentUserID
            DRow("UpdateType") = "Chg"
            DRow("ListChanges") = ""
            DRow("TableKey") = ""
            DRow("TableKeyLiterals") = ""
            DRow("Workstation") = GetMachineName()
            Dim ModDate As String = ""

            For i As Integer = 0 To NewRow.DataView.Table.Columns.Count - 1
                Dim Col As String = NewRow.DataView.Table.Columns(i).Caption
                If SkipFields.Contains(Col) Then Continue For   'don't audit certain fields
                If KeyFields.Contains(Col) Then
                    DRow("TableKey") = DRow("TableKey").ToString & DbStr(NewRow(Col))
                    DRow("TableKeyLiterals") = DRow("TableKeyLiterals").ToString & Col & ": " & DbStr(NewRow(Col)) & " "
                Else
                    If Col = "UpdatedOn" Then
                        ' we add the updated on change to the end of the ListChanges string
                        ModDate = GenerateAuditChangeStr(OldRow, NewRow, Col)
                    Else
                        DRow("ListChanges") = DRow("ListChanges").ToString & GenerateAuditChangeStr(OldRow, NewRow, Col)
                    End If

                End If
            Next

            If Not String.IsNullOrEmpty(ExtraChanges) Then DRow("ListChanges") = DRow("ListChanges").ToString & ExtraChanges
            ' here we add the UpDatedOn change to the end of the ListChanges string so this is the LAST field printed in the audit trail
            DRow("ListChanges") = DRow("ListChanges").ToString & ModDate
            DRow.EndEdit()

            Try
                Da.Update(Dv.Table)
            Catch
                ' Setting Trans to Nothing keeps the outer catch from rolling back a second time.
                If MyOwnTransaction Then Trans.Rollback() : Trans = Nothing
                Throw
            End Try

            If MyOwnTransaction Then
                Trans.Commit()
            End If

        Catch ex As Exception
            ' A caller-supplied transaction is left untouched here. Trans is ByVal, so the caller
            ' still holds a reference to it.
            If MyOwnTransaction AndAlso Trans IsNot Nothing Then Trans.Rollback() : Trans = Nothing
            GenericErrorPrompt(ex, "", True, False)
        End Try

    End Sub

    ''' <summary>
    ''' Returns "" for an unchanged field unless it is a name field. A change in Status from Open to
    ''' Done gives "Status", sep, "Open", sep, "Done", sep. A DBNull side is shown as a single
    ''' space.
    ''' </summary>
    Private Function GenerateAuditChangeStr(ByVal OldRow As DataRow, ByVal NewRow As DataRowView, ByVal Col As String) As String
        ' the audit trail row, for the fields named here, will print the values even when unchanged to determine which record is being changed
        Dim NameFields As String() = New String() {"StartDate", "StartTime", "TaskDescription"}
        Dim PrintString As String = Col & NNMAuditSep

        If DbStr(OldRow(Col)) <> DbStr(NewRow(Col)) Then
            If NewRow.DataView.Table.Columns.Item(Col).DataType Is GetType(Boolean) AndAlso
                Not IsDBNull(OldRow(Col)) AndAlso Not IsDBNull(NewRow(Col)) Then
                ' The Boolean pair is derived from the old value alone: old True gives True then
                ' False.
                If DbBool(OldRow(Col)) Then
                    Return Col & NNMAuditSep & "True" & NNMAuditSep & "False" & NNMAuditSep
                Else
                    Return Col & NNMAuditSep & "False" & NNMAuditSep & "True" & NNMAuditSep
                End If
            Else
                If IsDBNull(OldRow(Col)) Then
                    PrintString &= " " & NNMAuditSep
                Else
                    PrintString &= DbStr(OldRow(Col)) & NNMAuditSep
                End If

                If IsDBNull(NewRow(Col)) Then
                    PrintString &= " " & NNMAuditSep
                Else
                    PrintString &= DbStr(NewRow(Col)) & NNMAuditSep
                End If

                Return PrintString
            End If
        ElseIf NameFields.Contains(Col) Then
            ' Name fields are always written, so the record can be identified even when they did
            ' not change.
            PrintString &= DbStr(OldRow(Col)) & NNMAuditSep & DbStr(NewRow(Col)) & NNMAuditSep
            Return PrintString
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Trans is ByRef: on failure it is rolled back and the caller's variable is set to Nothing.
    ''' Returns True after the audit row is saved, and False after an exception.
    ''' </summary>
    Public Function AuditDeleteNNM(ByVal DRow As DataRowView, ByVal TableName As String, ByVal PatientID As Integer, ByVal KeyFields() As String, ByVal SkipFields() As String,
        Optional ByVal ExtraChanges As String = "", Optional ByRef Trans As IDbTransaction = Nothing) As Boolean

        Try
            Dim Da As DbDataAdapter = Nothing
            Dim Ds As New DataSet
            CreateDaAndFillDs(Da, "SELECT * FROM AuditTrail WHERE MyKey = 0", DaCommands.dacAll, True, Ds, "AuditTrail", Trans)

            Dim Dv As New DataView(Ds.Tables("AuditTrail"))

            Dv.AddNew()
            Dim DRow2 As DataRowView = Dv(0)    ' the new row

            DRow2("TableName") = TableName
            If PatientID > 0 Then DRow2("PatientID") = PatientID
            DRow2("UpdateDateTime") = GetCurrentDateTime(Trans)
            DRow2("UpdateUser") = CurrentUserID
            DRow2("UpdateType") = "Del"
            DRow2("ListChanges") = ""
            DRow2("TableKey") = ""
            DRow2("TableKeyLiterals") = ""
            DRow2("WorkStation") = GetMachineName()

            For i As Integer = 0 To DRow.DataView.Table.Columns.Count - 1
                Dim Col As String = DRow.DataView.Table.Columns(i).Caption
                If SkipFields.Contains(Col) Then Continue For   'don't audit certain fields --> UpDatedOn is meaningless
                If KeyFields.Contains(Col) Then
                    DRow2("TableKey") = DRow2("TableKey").ToString & DbStr(DRow(Col))
                    DRow2("TableKeyLiterals") = DRow2("TableKeyLiterals").ToString & Col & ": " & DbStr(DRow(Col)) & " "
                ElseIf DRow.DataView.Table.Columns.Item(i).DataType Is GetType(Boolean) Then
                    If DbBool(DRow(Col)) Then DRow2("ListChanges") = DRow2("ListChanges").ToString & Col & Chr(181) & "True" & Chr(181) Else DRow2("ListChanges") = DRow2("ListChanges").ToString & Col & Chr(181) & "False" & Chr(181)
                Else
                    ' Delete records list every non-skipped field, with nulls shown as a single
                    ' space.
                    If IsDBNull(DRow(Col)) Then
                        DRow2("ListChanges") = DRow2("ListChanges").ToString & Col & Chr(181) & " " & Chr(181)
                    Else
                        DRow2("ListChanges") = DRow2("ListChanges").ToString & Col & Chr(181) & DbStr(DRow(Col)) & Chr(181)
                    End If

                End If
            Next

            If Not String.IsNullOrEmpty(ExtraChanges) Then DRow2("ListChanges") = DRow2("ListChanges").ToString & ExtraChanges

            DRow2.EndEdit()

            ' Without a transaction the adapter's commands run without one.
            If Trans IsNot Nothing Then SetDataAdapterTransaction(Da, Trans)

            Da.Update(Dv.Table)

            Return True

        Catch ex As Exception
            If Trans IsNot Nothing Then Trans.Rollback() : Trans = Nothing
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Function

#End Region

#Region "String info"


    ''' <summary>
    ''' ("a", "b", ", ") gives "a, b"; ("", "b") gives "b"; ("a", "") gives "a".
    ''' </summary>
    Friend Function SpliceWithSep(Str1 As String, Str2 As String, Sep As String) As String

        'puts in a separator between the two strings if both strings are not empty

        If String.IsNullOrEmpty(Str1) Then
            SpliceWithSep = Str2
        ElseIf String.IsNullOrEmpty(Str2) Then
            SpliceWithSep = Str1
        Else
            SpliceWithSep = Str1 & Sep & Str2
        End If

    End Function

    ''' <summary>
    ''' Empty counts as valid. "7:05" and "07:05" pass; "24:00" and "7:5" fail.
    ''' </summary>
    Friend Function CheckTimeStrValid(str As String) As Boolean
        ' time is HH:MM
        If String.IsNullOrEmpty(str) Then Return True
        Dim reg As New Regex("^([0-1]?[0-9]|2[0-3]):([0-5][0-9])$")

        Return reg.IsMatch(str)
    End Function

    ''' <summary>
    ''' Inserts a colon before the last two characters: "930" gives "9:30" and "1415" gives "14:15".
    ''' Strings of length 0 or 1, or already containing a colon, are returned unchanged. A Nothing
    ''' str throws.
    ''' </summary>
    Friend Function ColonifyTime(str As String) As String
        'colonifies time
        If str.Length > 1 AndAlso Not str.Contains(":") Then str = str.Insert(str.Length - 2, ":")
        Return str
    End Function

#End Region

#Region "NoteOutline setup"


    ''' <summary>
    ''' Rebuilds the general-task list for this note line without TaskCodeID. Rows(0) requires the
    ''' note line to exist. If no tasks remain, GeneralTaskDataRetrieved becomes False;
    ''' ClinicalDataRetrieved becomes False only when no other help text is left.
    ''' </summary>
    Public Sub NoteOutline_RemoveTaskDescription(ByVal NoteLineCodeID As String, ByVal TaskCodeID As String)

        Dim Da As DbDataAdapter = Nothing
        Dim NoteLineCodes As DataTable = Nothing
        CreateDaAndFillDs(Da, "select * from NoteLineCodes where NoteLineCodeID = " & SQLStr(NoteLineCodeID), DaCommands.dacAll, True, NoteLineCodes, CnGetTransaction, False)
        Dim currentNoteLine As DataRow = NoteLineCodes.Rows(0)
        ' complicated query to deal with the null note line codes in the task codes --> ALL note line codes
        Dim dt As DataTable = Nothing
        Dim qry As New StringBuilder
        qry.AppendLine(" SELECT DISTINCT TaskCodes.TaskDescription ")
        qry.AppendLine(" FROM   TaskCodes ")
        qry.AppendLine("        INNER JOIN TaskCodeOutlines ")
        qry.AppendLine("                ON TaskCodeOutlines.TaskCodeID = TaskCodes.TaskCodeID ")
        qry.AppendLine(" WHERE  TaskCodeOutlines.NoteLineCodeID = " & SQLStr(NoteLineCodeID))
        qry.AppendLine("        AND TaskCodeOutlines.TaskCodeID <> " & SQLStr(TaskCodeID))

        CreateAndFillDt(qry.ToString, dt, CnGetTransaction)

        Dim desc As String = DbStr(currentNoteLine("HelpDescription"))
        Dim NoteDescToReplaceLoc As Integer = desc.IndexOf(NoteDescIncludesTask)

        ' Everything from the marker to the end is dropped, so any text placed after the task list
        ' is lost as well.
        If NoteDescToReplaceLoc >= 0 Then desc = desc.Substring(0, NoteDescToReplaceLoc).Trim() ' trim off the part I want to replace
        desc = desc.Replace(Notedescincludestask_OLD, "").Trim()

        If dt.Rows.Count > 0 Then
            currentNoteLine("ClinicalDataRetrieved") = True     'this indicates that there is clinical data
            currentNoteLine("GeneralTaskDataRetrieved") = True  ' this indicates that general task data is retrieved for this note
            Dim tdes As String = ""
            For Each row As DataRow In dt.Rows
                tdes = CCM(tdes, """" & DbStr(row("TaskDescription")) & """", ", ")
            Next

            ' build the new description
            Dim finalTaskDes As String = NoteDescIncludesTask & " " & tdes

            desc = CCM(desc, finalTaskDes, vbNewLine & vbNewLine)
        Else
            If desc.Length = 0 Then
                desc = NoteDescNoData
                currentNoteLine("ClinicalDataRetrieved") = False     'this indicates that there is no clinical data
            End If
            currentNoteLine("GeneralTaskDataRetrieved") = False
        End If

        currentNoteLine("HelpDescription") = desc

        clsNNMAudit.AuditNNMCreateChangeRecord(GetConnection, CurrentUserID, 0, "NoteLineCodes", currentNoteLine)

        Da.Update(NoteLineCodes)
    End Sub

    ''' <summary>
    ''' The OR brings TaskCodeID into the list once, whether or not its TaskCodeOutlines link
    ''' already exists. The join condition excludes it, so it is never listed twice.
    ''' </summary>
    Public Sub NoteOutline_AddTaskDescription(ByVal NoteLineCodeID As String, ByVal TaskCodeID As String)

        Dim Da As DbDataAdapter = Nothing
        Dim NoteLineCodes As DataTable = Nothing
        CreateDaAndFillDs(Da, "select * from NoteLineCodes where NoteLineCodeID = " & SQLStr(NoteLineCodeID), DaCommands.dacAll, True, NoteLineCodes, CnGetTransaction, False)
        Dim currentNoteLine As DataRow = NoteLineCodes.Rows(0)

        ' complicated query to deal with the null note line codes in the task codes --> ALL note line codes
        Dim dt As DataTable = Nothing
        Dim qry As New StringBuilder
        qry.AppendLine(" SELECT DISTINCT TaskCodes.TaskDescription ")
        qry.AppendLine(" FROM   TaskCodes ")
        qry.AppendLine("        LEFT JOIN TaskCodeOutlines ")
        qry.AppendLine("               ON TaskCodeOutlines.TaskCodeID = TaskCodes.TaskCodeID ")
        qry.AppendLine(" WHERE  ( TaskCodeOutlines.NoteLineCodeID = " & SQLStr(NoteLineCodeID))
        qry.AppendLine("          AND TaskCodeOutlines.TaskCodeID <> " & SQLStr(TaskCodeID) & ") ")
        qry.AppendLine("         OR TaskCodes.TaskCodeID = " & SQLStr(TaskCodeID))

        CreateAndFillDt(qry.ToString, dt, CnGetTransaction)

        Dim desc As String = DbStr(currentNoteLine("HelpDescription"))
        Dim NoteDescToReplaceLoc As Integer = desc.IndexOf(NoteDescIncludesTask)

        If NoteDescToReplaceLoc >= 0 Then desc = desc.Substring(0, NoteDescToReplaceLoc).Trim() ' trim off the part I want to replace
        desc = desc.Replace(Notedescincludestask_OLD, "").Trim()

        'now for a strange twist... if there is no clinical data, then we add this into the desc... the desc has been appended to --> the 
        ' problem is the desc embedded in UniversalConfig stores NDR information... creating an automatic desc for NNM going forward
        ' does not work... we have to allow for overwrite of the content.... so an additional field in universalconfig is required to make this work
        ' we reset it to its original desc if current note desc does not have clinical data
        If Not DbBool(currentNoteLine("ClinicalDataRetrieved")) Then
            currentNoteLine("ClinicalDataRetrieved") = True
            desc = "" ' we had "No clinical data" in the desc ... since clinical data is now added (when done in setup) --> we reset
        End If

        currentNoteLine("GeneralTaskDataRetrieved") = True  ' this indicates that general task data is retrieved for this note
        Dim tdes As String = ""
        For Each row As DataRow In dt.Rows
            tdes = CCM(tdes, """" & DbStr(row("TaskDescription")) & """", ", ")
        Next

        ' build the new description
        Dim finalTaskDes As String = NoteDescIncludesTask & " " & tdes

        currentNoteLine("HelpDescription") = CCM(desc, finalTaskDes, vbNewLine & vbNewLine)

        clsNNMAudit.AuditNNMCreateChangeRecord(GetConnection, CurrentUserID, 0, "NoteLineCodes", currentNoteLine)

        Da.Update(NoteLineCodes)
    End Sub


#End Region


End Module
End Namespace
