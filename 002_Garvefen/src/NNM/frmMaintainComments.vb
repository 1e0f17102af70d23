' Lets a user view, add, copy, delete and save note comments of one comment type, either the
' shared set for all users or the current user's own set. On Load, Load_Comments fills DtComments
' through DaComments and binds the grid to DvComments. Add, Copy, Delete and grid edits change
' only that in-memory view. Save and Close then sends each changed row through the same adapter
' inside one transaction, giving new rows keys and writing audit records. CommentType must be set
' before the form loads, because the query and every new row use it.
Imports System.Data
Imports System.Data.Common
Imports C1.Win.C1TrueDBGrid
Imports Infragistics.Win.UltraWinTree
Imports System.Data.SqlClient


Namespace NNM
Public Class frmMaintainComments
    Inherits frmNNMCfgBase

    Dim _CommentType As String
    ''' <summary>
    ''' Write-only; it is read only by Load_Comments and by the code that builds new rows, so it has
    ''' to be assigned before the form is shown.
    ''' </summary>
    Friend WriteOnly Property CommentType() As String
        Set(ByVal value As String)
            _CommentType = value
        End Set
    End Property

    ''' <summary>
    ''' Set once by the constructor. It selects both the query filter and the owner values written
    ''' into new rows.
    ''' </summary>
    Dim _ForAll As Boolean
    Dim DaComments As DbDataAdapter = Nothing
    Dim DtComments As DataTable = Nothing
    Dim DvComments As DataView = Nothing
    ''' <summary>
    ''' Created fresh on each save and attached to DaComments so that the updates, key lookups and
    ''' audit records share one commit or rollback.
    ''' </summary>
    Dim transNoteComments As IDbTransaction = Nothing
    ''' <summary>
    ''' Shared by Add and Copy; each new row replaces the previous reference.
    ''' </summary>
    Dim newRow As DataRowView = Nothing

    Public Sub New(ByVal ForWhom As String)
        MyBase.New(ForWhom)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' LCase makes the match case-insensitive; any other ForWhom value selects the current
        ' user's personal comments.
        If LCase(ForWhom) = "physicalexamcommentsall" Then
            _ForAll = True
        Else
            _ForAll = False
        End If
    End Sub
    Private Sub frmMaintainComments_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Load_Comments()

    End Sub

    Private Sub Load_Comments()
        'load the comments of this comment type into the grid

        Dim sSQL As String

        ' The shared set matches any row with AllUsers nonzero, whatever its UserID. The personal
        ' set matches rows whose UserID is the current staff ID. Both are sorted by comment text.
        If _ForAll = True Then
            sSQL = "SELECT * FROM NoteComments " & _
                    "WHERE CommentType = " & GenericADO.SQLStr(_CommentType) & _
                    " AND AllUsers <> 0 " & _
                    " ORDER BY comment"
        Else
            sSQL = "SELECT * FROM NoteComments " & _
                          "WHERE CommentType = " & GenericADO.SQLStr(_CommentType) & " AND UserID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID) & " " & _
                                   "ORDER BY comment"
        End If

        ' The adapter is kept in DaComments because cmdSaveAndClose_Click later calls Update on it
        ' with the edited rows.
        CreateDaAndFillDs(DaComments, sSQL, GenericADO.DaCommands.dacAll, False, DtComments, Nothing, False)
        ' The grid is bound through this view, so grid edits, AddNew and Delete all change the
        ' RowState values of rows in DtComments, and the save loop reads those states.
        DvComments = New DataView(DtComments)
        grdComments.SetDataBinding(DvComments, Nothing, True)
        grdComments.AllowUpdate = True

    End Sub
    Private Sub frmMaintainComments_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Only full access enables editing. Any other level leaves the grid and the change buttons
        ' disabled, so the form is read-only; Cancel and Help are not affected.
        If SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            cmdAdd.Enabled = True
            cmdDelete.Enabled = True
            cmdSaveAndClose.Enabled = True
            grdComments.Enabled = True
            cmdCopy.Enabled = True
        Else
            cmdAdd.Enabled = False
            cmdDelete.Enabled = False
            cmdSaveAndClose.Enabled = False
            grdComments.Enabled = False
            cmdCopy.Enabled = False
        End If
    End Sub
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        'Add a new row/comment to the grid for the data view
        newRow = DvComments.AddNew()
        grdComments.EditActive = True
        ' Puts the cursor on the new last row at column 4 so the user can start typing there.
        grdComments.SetActiveCell(grdComments.RowCount - 1, 4)

        ' Filling every flag column here means the inserted row never carries nulls in these
        ' fields.
        newRow.Row("CommentType") = Me._CommentType
        newRow.Row("Comment") = ""
        newRow.Row("TypicallyPlanComment") = False
        newRow.Row("DischargeComment") = False
        newRow.Row("CommentTypeDefault") = False

        If _ForAll = True Then
            newRow.Row("AllUsers") = True
            ' Shared comments are stored with an empty UserID, not with a null.
            newRow.Row("UserID") = ""
        Else
            newRow.Row("AllUsers") = False
            newRow.Row("UserID") = NNMGlobals.CurrentUser.MedicalStaffID
        End If

        grdComments.Item(grdComments.RowCount - 1, "Comment") = ""

    End Sub
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        ' The grid's current row index is passed to the view; this works because the grid is bound
        ' directly to DvComments in the same order. The row stays in DtComments as Deleted until
        ' it is saved.
        If DvComments.Count > 0 Then
            If MsgBox("Are you sure you want to delete the selected comment? ", MsgBoxStyle.YesNo, "Delete Confirmation") = MsgBoxResult.Yes Then
                DvComments.Delete(grdComments.Row)
            End If
        Else
            MsgBox("There are no comments to delete.", MsgBoxStyle.OkOnly, _
                   "Cannot Delete Comment")
        End If
    End Sub
    Private Sub cmdSaveAndClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveAndClose.Click

        Dim DaRow As DataRow = Nothing
        Dim OkToCommit As Boolean = True
        Dim keyNumber As Integer = 0
        Dim retries As Integer
        Dim TryAgain As Boolean

        ' Pushes any cell still being edited into the data source. Without it, the last typed
        ' value would not yet show in RowState and would not be saved.
        grdComments.UpdateData()

        transNoteComments = CnBeginTransaction()
        GenericADO.SetDataAdapterTransaction(DaComments, transNoteComments)

        Try

            'Update NoteComments
            For r As Integer = DtComments.Rows.Count - 1 To 0 Step -1
                ' The loop runs from the last row down. A successful Update of a Deleted row
                ' removes it from Rows, and walking backward keeps the remaining indexes valid.
                DaRow = DtComments.Rows(r)
                If DaRow.RowState <> DataRowState.Unchanged Then

                    If DaRow.RowState <> DataRowState.Deleted Then
                        If IsDBNull(DaRow("MyKey")) Then
                            ' The first keyless row reads the current maximum MyKey inside the
                            ' transaction; later rows just count up. For example, a maximum of 41
                            ' gives keys 42 and then 43.
                            If keyNumber = 0 Then
                                Dim c As IDbConnection = GetConnection()
                                keyNumber = DbInt(GetMaxKey(c, transNoteComments, "NoteComments", "MyKey", False)) + 1
                            Else
                                keyNumber += 1
                            End If
                            DaRow("MyKey") = keyNumber
                        End If

                        If DaRow.RowState = DataRowState.Added OrElse DaRow.RowState = DataRowState.Modified Then

                            DaRow("AutoLoadIntoNote") = False
                            DaRow("UpdatedBy") = NNMGlobals.CurrentUser.MedicalStaffID
                            ' The stamp uses server time, not local time, so all updates share one
                            ' clock.
                            DaRow("UpdatedOn") = SQLServerDateTime()

                        End If
                    End If

                    'Create an "audit" row with appropriate action code
                    Select Case DaRow.RowState
                        ' The audit must be written before Update, because a successful Update
                        ' accepts the row and it is no longer Deleted or Modified. Added rows get
                        ' no audit record here.
                        Case DataRowState.Deleted
                            clsNNMAudit.AuditNNMCreateDeleteRecord(ICLADO.GetConnection, transNoteComments, NNMGlobals.CurrentUser.MedicalStaffID, 0, "NoteComments", DaRow, Nothing, Nothing, Nothing, Nothing)
                        Case DataRowState.Modified
                            clsNNMAudit.AuditNNMCreateChangeRecord(ICLADO.GetConnection, transNoteComments, NNMGlobals.CurrentUser.MedicalStaffID, 0, "NoteComments", DaRow, Nothing, Nothing, Nothing, Nothing)
                    End Select

                    retries = 0
                    TryAgain = True

                    ' Retries cover only unique-key violations, up to 1000 attempts for each row.
                    ' Each retry moves to the next key, so a collision at 42 retries with 43.
                    ' Later new rows then continue from that raised keyNumber.
                    While retries < 1000 And TryAgain

                        Try
                            TryAgain = False
                            DaComments.Update(New DataRow() {DaRow})
                        Catch ex As DBConcurrencyException
                            ' A concurrency conflict rolls back the whole transaction. The check
                            ' at the end of the loop then stops processing further rows, and the
                            ' form closes.
                            OkToCommit = False
                            transNoteComments.Rollback()
                            MsgBox("While you were editing information, another user changed " & _
                                "the same data. " & _
                                "Your data cannot be saved, since " & _
                                "this would cause the other user's changes to be lost." & ControlChars.CrLf & ControlChars.CrLf & _
                                "You may need to re-enter your changes." & ControlChars.CrLf & ControlChars.CrLf & _
                                "When you press OK, your screen will close.  Please come back to this screen to see the most current information.", _
                                     MsgBoxStyle.OkOnly, "Concurrency Error")
                            TryAgain = False
                            Exit Try
                        Catch ex As SqlException
                            'If we try to add a new comment and its key already exists, then increment
                            'the key by one and try again
                            Select Case ex.Number
                                Case GenericADO.ErrorCodeUniqueKeyViolation
                                    'Cannot insert dupicate key row in case there is row that has changed and now violates a unique constraint
                                    retries += 1
                                    keyNumber += 1
                                    DaRow("MyKey") = keyNumber
                                    TryAgain = True
                                Case Else
                                    ' Any other SQL error propagates to the outer Catch, which
                                    ' rolls back before rethrowing.
                                    Throw
                            End Select
                        End Try

                    End While

                    ' retries reaches 1000 only when every attempt hit a key violation. The
                    ' transaction is rolled back and the loop stops.
                    If retries >= 1000 Then
                        'Failure to update after all the retries
                        OkToCommit = False
                        transNoteComments.Rollback()
                        MsgBox("Over 1000 attempts were " & _
                            "made to update the database without success.", _
                            MsgBoxStyle.OkOnly, "Database Commit Error")

                        Exit For
                    End If
                    If Not OkToCommit Then Exit For
                End If

            Next

            ' Commits only when every changed row was updated. Either failure path has already
            ' rolled back.
            If OkToCommit Then
                transNoteComments.Commit()
            End If

        Catch ex As Exception
            transNoteComments.Rollback()
            Throw
        Finally
            ' Detaches the finished transaction so the adapter is not left pointing at it.
            GenericADO.SetDataAdapterTransaction(DaComments, Nothing)
        End Try
        ' Reached after a commit or after a handled rollback. An exception that is rethrown leaves
        ' the form open.
        Close()
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Undoes all in-memory adds, edits and deletes; nothing was written to the database.
        DtComments.RejectChanges()
        DtComments = Nothing
        DvComments = Nothing
        Close()
    End Sub
    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdHelp.Click
        NNMMisc.ShowNNMHelp(Me, "Physical_Exam_Comments_Setup_Screen.htm")
    End Sub

    Private Sub grdComments_AfterColUpdate(sender As Object, e As ColEventArgs) Handles grdComments.AfterColUpdate
        'Only one comment of the comment type can be the default
        If e.Column.DataColumn.DataField = "CommentTypeDefault" Then
            ' Keeps at most one default within the view. Checking row B clears the default on
            ' every other row, for example on A. Unchecking a row changes nothing else.
            If CBool(CType(grdComments.CurrentDataBoundItem, DataRowView).Item("CommentTypeDefault")) = True Then
                For Each item As DataRowView In DvComments                      'Loop thru all drv objects in data view
                    If CType(grdComments.CurrentDataBoundItem, DataRowView) IsNot item Then
                        item.Item("CommentTypeDefault") = False
                    End If
                Next
            End If
        End If

    End Sub

    Private Sub cmdCopy_Click(sender As Object, e As EventArgs) Handles cmdCopy.Click

        ' Copies another user's comments of the same type into this view as new unsaved rows. They
        ' reach the database only through Save and Close.
        Using frm As New frmSelectUser
        frm.ShowDialog()
        ' An empty SelectedUserID is treated as no selection.
        If frm.SelectedUserID <> "" Then
            Dim dt As DataTable = Nothing

            CreateAndFillDt("Select * From NoteComments where  CommentType = " + SQLStr(_CommentType) + " and UserID = " + SQLStr(frm.SelectedUserID) + "Order by Comment", dt, Nothing)
            If dt.Rows.Count > 0 Then
                For Each row As DataRow In dt.Rows
                    Dim CommentfromDT As String = ""
                    CommentfromDT = Trim(DbStr(row.Item("Comment")))
                    ' Comments that are blank after trimming are skipped. The duplicate check
                    ' below compares the untrimmed text exactly, so text that differs only in case
                    ' or spacing is still copied.
                    If CommentfromDT <> "" Then
                        Dim rowFound As Boolean = False

                        For Each existingRow As DataRowView In DvComments
                            If DbStr(existingRow.Row.Item("Comment")) = DbStr(row.Item("Comment")) Then
                                rowFound = True
                                Exit For
                            End If
                        Next

                        If Not rowFound Then
                            newRow = DvComments.AddNew()
                            ' Copied rows take this form's type and owner, and every flag is reset
                            ' to False; only the comment text is taken from the source row.
                            newRow.Row("CommentType") = Me._CommentType
                            newRow.Row("Comment") = DbStr(row.Item("Comment"))
                            newRow.Row("TypicallyPlanComment") = False
                            newRow.Row("DischargeComment") = False
                            newRow.Row("CommentTypeDefault") = False

                            If _ForAll = True Then
                                newRow.Row("AllUsers") = True
                                newRow.Row("UserID") = ""
                            Else
                                newRow.Row("AllUsers") = False
                                newRow.Row("UserID") = NNMGlobals.CurrentUser.MedicalStaffID
                            End If
                            ' Ends the edit so each copied row is committed to DtComments as Added
                            ' before the next AddNew. This lets the save loop find it and lets
                            ' later duplicate checks see it.
                            newRow.EndEdit()


                        End If
                    End If

                Next
                MsgBox("Copy complete.  Duplicate or blank comments were not copied.", MsgBoxStyle.OkOnly, "Status")
            Else
                MsgBox("No comments were found to copy.", MsgBoxStyle.OkOnly, "Warning")
            End If
        Else
            MsgBox("No user was selected.", MsgBoxStyle.OkOnly, "Warning")
        End If
        End Using

    End Sub
End Class
End Namespace
