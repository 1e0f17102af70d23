Namespace NNM
Public Class mdlPatientNoteLineComments
    Inherits mdlPTDataBase

#Region "Constructors"
    Public Sub New(ByVal Infant As NNMInfant, ByVal Da As Data.Common.DbDataAdapter, ByVal Dr As DataRow)
        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant, Da, Dr)
        PreventAuditing = True
    End Sub
#End Region

#Region "Commit"
    '*
    '* Commit the entry back to the database, setting whatever default values we need to ensure.
    '* Usually, you will NOT override this function but WILL override SetCommonValues()
    '*
    Public Overrides Function Commit() As Boolean
        ' An unchanged entry counts as saved without touching the database.
        If Not HasChanges Then Return True
        SetCommonValues()
        Return CommitEntryWithManualID("PatientNoteLineCommentID")
    End Function

    '*
    '* Set the default values that should be set or updated during every commit.
    '*
    Protected Overrides Sub SetCommonValues()
        ' These values are set only before the first insert, so later updates keep the original
        ' OrgID, PatientID and AdmitID.
        If IsNewAndUncommited Then
            If FieldExists("OrgID") Then Me("OrgID") = Infant.OrgID
            If FieldExists("PatientID") Then Me("PatientID") = Infant.PatientID
            If FieldExists("AdmitID") Then Me("AdmitID") = Infant.ActiveAdmission.AdmitID
            ' A caller-supplied UpdatedOn is kept. Otherwise the server's time is used rather than
            ' the workstation clock.
            If FieldIsNullOrEmpty("UpdatedOn") Then
                Me("UpdatedBy") = UserID
                Me("UpdatedOn") = GenericADO.SQLServerDateTime(Connection)
            End If
        End If
    End Sub

    '*
    '* Commit this entry to the database.  Make any pre-commit adjustments necessary and set any audit variables.
    '* This is called by Commit() after it sets any common columns. You normally would not override this 
    '* but instead override Commit() so that you can make any last-minute adjustments to data before committing.
    '*
    Protected Overrides Function CommitEntryWithManualID(ByVal IDColumnName As String) As Boolean
        '* Make sure we are ready to commit 
        Dim AutoCommitTransaction As Boolean = False
        Dim Tr As IDbTransaction = Nothing

        Try
            '*
            '* ALWAYS CLEAR PRIOR ERROR BEFORE A COMMIT
            '*
            ClearError()
            If IsDeleted Then Throw New Exception("Can not commit model because it has been deleted.")
            If Not (DataAdapter IsNot Nothing And DrEntry IsNot Nothing) Then Throw New Exception("Unable to commit the entry to the database because it was improperly initiated.  This should not have happened.  Please contact Garvefen for support.")

            If IsNewAndUncommited Then    ' we need to add this new entry to the database
                If GenericADO.EnsureCnOpen(Connection, False) Then
                    '* Now lock the database so that we are the only ones updating the table
                    Tr = GenericADO.CnGetTransaction(Connection)
                    ' An open transaction on the connection is joined if there is one. Only a
                    ' transaction begun here is committed or rolled back by this method. An outer
                    ' caller's transaction is left to the caller.
                    If Tr Is Nothing Then
                        AutoCommitTransaction = True
                        Tr = GenericADO.CnBeginTransaction(Connection)
                    End If
                    ' The adapter's commands must run in the same transaction as the MAX(ID) read,
                    ' so the seed and the insert see the same data.
                    GenericADO.SetDataAdapterTransaction(DataAdapter, Tr)
                    '*
                    '* Give the inheriting class the ability to handle changes before they are committed.
                    '* If the inheriting class returns false, then the commit is canceled.
                    '*
                    If Not OnBeforeCommit() Then
                        ' Only a transaction this method began is rolled back. Otherwise the
                        ' caller decides.
                        If AutoCommitTransaction Then GenericADO.CnRollbackTransaction(Connection)
                        Return False
                    End If

                    '* Add a handler to the update so that when we update in the database, we get the new identity value.
                    RowUpdatedHandlerAdd()

                    '* Get the next available ID and set it.
                    If GenericADO.DbInt(Me(IDColumnName)) = 0 Then Me(IDColumnName) = GenericADO.DbInt(GenericADO.ExecScalar(Connection, "SELECT MAX(PatientNoteLineCommentID) FROM PatientNoteLineComments WHERE OrgID = " & GenericADO.SQLStr(Infant.OrgID), Tr, True, 30))

                    '* Now, add the row to the table if it hasn't already been, as a fail safe.
                    '* (You need to add the row to the table so that the dataAdapter.update function will find it (by RowState))
                    If DrEntry.RowState = DataRowState.Detached Then DataTable.Rows.Add(DrEntry)

                    '* Now, try the update.  If it fails due to a duplicate ID, then skip to the 
                    '* next ID and try again until we either generate a commit or error out for a different 
                    '* reason (up to 1500 attempts).
                    Dim i As Integer = 0
                    ' This flag means "try again". It ends the loop once an insert succeeds or an
                    ' error other than a duplicate key is rethrown. Each duplicate key adds one to
                    ' the count, up to 1500 attempts.
                    Dim RecordAdded As Boolean = True
                    Do While i < 1500 And RecordAdded
                        '* First, we need to add the data
                        Try
                            ' The flag is cleared before each attempt, so only a duplicate-key
                            ' catch below can start another pass.
                            RecordAdded = False
                            ' Only this row is sent. A duplicate key surfaces here as an
                            ' exception.
                            DataAdapter.Update(New DataRow() {DrEntry})
                            If Not OnAfterCommit() Then
                                If AutoCommitTransaction Then GenericADO.CnRollbackTransaction(Connection)
                                Return False
                            End If
                            '*
                            '* Add this change to the audit history.
                            '*
                            AuditEntryInsert()
                            If AutoCommitTransaction Then Tr.Commit()
                        Catch ex As OleDb.OleDbException
                            '* OLEDB Error Code 2147217873 = -2147217873 = SQL code -2627  - Violation of PRIMARY KEY constraint <Key Name>. Cannot insert duplicate key in object <Table Name>.
                            Select Case ex.ErrorCode
                                ' This is the OLE DB HRESULT for a duplicate primary key. Any
                                ' other code is rethrown to the outer handler, which rolls back a
                                ' transaction begun here.
                                Case GenericADO.ErrorCodeColumnConstraintViolation
                                    '* Increment the ID, then try updating again. Stop trying after 1500 tries.
                                    i += 1
                                    ' Moves on to the next ID. For example, a seed of 40 that
                                    ' collides becomes 41, and the loop tries the insert again.
                                    FieldInt(IDColumnName) += 1
                                    RecordAdded = True
                                Case Else
                                    Throw
                            End Select
                            '* 2627 = Violation of PRIMARY KEY constraint 'PK_....'. Cannot insert duplicate key in object 'dbo.....'.
                        Catch ex As SqlClient.SqlException
                            Select Case ex.Number
                                ' This is the SQL Server duplicate primary key error. It is
                                ' handled the same way as the OLE DB code above.
                                Case GenericADO.ErrorCodeUniqueKeyViolation
                                    '* Increment the ID, then try updating again. Stop trying after 1500 tries.
                                    i += 1
                                    FieldInt(IDColumnName) += 1
                                    RecordAdded = True
                                Case Else
                                    Throw
                            End Select
                        End Try
                    Loop
                    If Not RecordAdded Then Return True
                    If AutoCommitTransaction Then GenericADO.CnRollbackTransaction(Connection)
                    SetError("Database Commit Error", "Over 1000 attempts were made to update the database without success.")
                    Return False
                End If
                '* Can't lock the database, so never got the next record ID.
                Throw New modError.ExceptionDBUnavailable(Connection)
            End If

            '* This entry already exists for this admit and therefore needs to be updated rather than added to the table.
            Return CommitEntryToDB()

        Catch ex As DBConcurrencyException
            '*
            '* DBConcurrencyException is thrown by dataAdapter.update() function in CommitEntry() when another 
            '* user has changed the record in the interval between opening the form & therefore record and 
            '* attempting to commit it to the database.
            '*
            If AutoCommitTransaction Then GenericADO.CnRollbackTransaction(Connection)
            ' A concurrency clash is reported through SetError and returns False instead of
            ' throwing. Any transaction begun here has already been rolled back.
            SetError("Concurrency Error", "While you were editing information, another user changed the same data. Your data cannot be saved, since this would cause the other user's changes to be lost." & vbCrLf & vbCrLf & "You may need to re-enter your changes.", "", True)
            Return False
        Catch ex As Exception
            If AutoCommitTransaction Then GenericADO.CnRollbackTransaction(Connection)
            Throw
        Finally
            ' This runs on every path, including the early returns. It leaves the adapter without
            ' a transaction and removes the row-updated handler.
            GenericADO.SetDataAdapterTransaction(DataAdapter, Nothing)
            RowUpdatedHandlerRemove()
        End Try
    End Function
#End Region
End Class

Public Class mstPatientNoteLineComments
    Inherits mstPTDataBase

#Region "Constructors"
    Public Sub New(ByVal Infant As NNMInfant, ByVal PatientNoteID As Int32, ByVal PatientNoteLineID As Int32)
        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)
        SelectQuery = "Select * from PatientNoteLineComments where PatientNoteID = " & PatientNoteID & " and PatientNoteLineID = " & PatientNoteLineID & " Order by CommentNumber"
    End Sub
    Public Sub New(ByVal Infant As NNMInfant, ByVal PatientNoteID As Int32, ByVal PatientNoteLineCommentIDs() As Int32)
        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)
        ' An empty list would produce "in ()", which is not valid SQL. The -1 keeps the query
        ' valid, so only a row with ID -1 could match.
        If PatientNoteLineCommentIDs.Count = 0 Then
            SelectQuery = "Select * from PatientNoteLineComments where PatientNoteID = " & PatientNoteID & " and PatientNoteLineCommentID = -1 Order by CommentNumber"
        Else
            ' The IDs are integers joined into the list. For example, {3, 7} gives "in (3, 7)".
            SelectQuery = "Select * from PatientNoteLineComments where PatientNoteID = " & PatientNoteID & " and PatientNoteLineCommentID in (" & String.Join(", ", PatientNoteLineCommentIDs) & ") Order by CommentNumber"
        End If
    End Sub
#End Region

#Region "Make the appropriate model type, based on the fields in the row"
    Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
        ' Each loaded row becomes a comment model that shares this list's data adapter.
        Return New mdlPatientNoteLineComments(Infant, DataAdapter, Dr)
    End Function
#End Region
End Class
End Namespace
