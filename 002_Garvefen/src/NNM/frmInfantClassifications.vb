' Lets a user view and edit which infant classifiers are assigned to one infant, and saves the
' changes with an optimistic concurrency check. The constructor loads the infant classifiers and
' the infant's existing assignments, then builds a separate grid table with a checkbox per
' classifier. On save, the assignments are re-read from the database and compared with the copy
' loaded at open; any difference aborts the save. Otherwise checked and unchecked grid rows are
' turned into inserts and deletes on the loaded assignment table, which is audited and pushed
' through its adapter inside a transaction.
Imports Garvefen.Generic
Namespace NNM
Partial Public Class frmInfantClassifications
  Inherits frmNNMPtBase

  Private _dtSetup As DataTable
  Private _dtAssignedToPt As DataTable
  ''' <summary>
  ''' Created with all commands so Update can insert and delete assignment rows.
  ''' </summary>
  Private _daAssignedToPt As Common.DbDataAdapter
  ''' <summary>
  ''' Bound to the grid. It holds Active, Description and CodeClassifierID per row, and only Active
  ''' is edited.
  ''' </summary>
  Private _dtGrid As DataTable

  Sub New(ByVal Infant As Garvefen.NNM.NNMInfant)

    MyBase.New(Infant, "frmInfantClassifications")
    'This call is required by the Windows Form Designer.
    InitializeComponent()

    ICLADO.CreateAndFillDt("select * from CodeClassifiers where Infants <> 0", _dtSetup)

    ICLADO.CreateDaAndFillDs(_daAssignedToPt, "select * from CodeClassifications where CodeType = 'Infants' " & _
                            " and CodeValue = " & SQLStr(Me.Infant.PatientID), GenericADO.DaCommands.dacAll, True, _dtAssignedToPt)

    _dtGrid = New DataTable
    _dtGrid.Columns.Add("Active", GetType(Boolean))
    _dtGrid.Columns.Add("Description")
    _dtGrid.Columns.Add("CodeClassifierID")

    For Each drSetup As DataRow In _dtSetup.Rows
      Dim drNew As DataRow = _dtGrid.NewRow
      drNew("Description") = drSetup("Description")
      drNew("CodeClassifierID") = drSetup("CodeClassifierID")
      Dim drs() As DataRow = _dtAssignedToPt.Select("CodeClassifierID = " & SQLStr(DbStr(drSetup("CodeClassifierID"))))
      ' A classifier is checked when the infant already has at least one assignment row for it.
      drNew("Active") = drs.Count > 0
      ' An inactive classifier still appears if it is already assigned, so the assignment stays
      ' visible and can be removed. If it is inactive and not assigned, it is left out.
      If DbBool(drNew("Active")) Or DbBool(drSetup("Active")) Then _dtGrid.Rows.Add(drNew)
    Next

    Dim dv As DataView = _dtGrid.DefaultView
    dv.Sort = "Active DESC, Description ASC"
    ' ToTable copies the rows in sorted order, with assigned classifiers first and each group
    ' alphabetical. The grid is bound to this copy and the save loop reads it.
    _dtGrid = dv.ToTable

    grdClassifications.SetDataBinding(_dtGrid, "", True)

    ' Below full access, the grid is read-only and saving is disabled, so the close button is the
    ' only way out.
    If SecurityLevel < UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
      grdClassifications.AllowUpdate = False
      cmdSaveAndClose.Enabled = False
      cmdClose.Text = "Close"
    End If

  End Sub

  Private Sub cmdSaveAndClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveAndClose.Click

    ' Check to see if data has changed since the screen was first filled
    ' Get the original values from the db again and check against those in the dataadapter
    Dim blnDataHasChanged As Boolean = False
    Dim dtOrigValues As DataTable = Nothing
    Dim dtNewDate As Date

    ICLADO.CreateAndFillDt("select CodeClassifierID from CodeClassifications where CodeType = 'Infants'  and CodeValue = " & SQLStr(Infant.PatientID), dtOrigValues)
    ' A different row count means another user added or removed assignments since the form opened.
    If dtOrigValues.Rows.Count <> _dtAssignedToPt.Rows.Count Then
      blnDataHasChanged = True
    End If

    If Not blnDataHasChanged Then
      ' This catches swaps where the count is unchanged. For example, if the database now has
      ' {A,B} but the form loaded {A,C}, B is not found.
      For Each dr As DataRow In dtOrigValues.Rows
        If _dtAssignedToPt.Select("CodeClassifierID = " & SQLStr(DbStr(dr("CodeClassifierID")))).Count = 0 Then
          blnDataHasChanged = True
          Exit For
        End If
      Next

    End If

    ' If data has changed since beginning of edit, don't allow save and close screen
    ' Were done - if they want to save, they'll have to start over again
    If blnDataHasChanged Then
      MsgBox("While you were editing information, another user changed the same data. " & _
             "Your data cannot be saved, since this would cause the other user's changes to be lost." & _
             vbCrLf & vbCrLf & "Clicking OK will close this screen. You may need to re-enter your changes.", _
             MsgBoxStyle.OkOnly, "Error Message")
      Me.Close()
      Exit Sub
    End If

    ' Copy info from grid to dt that is used for update
    dtNewDate = ICLADO.SQLServerDateTime()
    For Each dr As DataRow In _dtGrid.Rows
      If DbBool(dr("Active")) Then
        ' A row is added only if it is not already assigned, so rows that were already checked are
        ' not inserted again.
        If _dtAssignedToPt.Select("CodeClassifierID = " & SQLStr(DbStr(dr("CodeClassifierID")))).Count = 0 Then
          Dim drNew As DataRow = _dtAssignedToPt.NewRow

          drNew("CodeType") = "Infants"
          drNew("CodeValue") = Me.Infant.PatientID
          drNew("CodeClassifierID") = DbStr(dr("CodeClassifierID"))
          drNew("UpdatedBy") = NNMGlobals.CurrentUser.MedicalStaffID
          drNew("UpdatedOn") = dtNewDate
          _dtAssignedToPt.Rows.Add(drNew)
        End If
      Else
        Dim drFound() As DataRow
        drFound = _dtAssignedToPt.Select("CodeClassifierID = " & SQLStr(DbStr(dr("CodeClassifierID"))))
        ' Only the first matching assignment is marked deleted, and the adapter turns it into a
        ' DELETE.
        If drFound.Count <> 0 Then drFound(0).Delete()
      End If
    Next

    ' Try the update; if concurrency error, notify user

    Dim blnTranOverAll As Boolean = False
    Dim tran As IDbTransaction = Nothing

    Try
      ' The flag and transaction set here are passed to the matching commit and rollback calls.
      ICLADO.TransOpenChk(blnTranOverAll, tran)

      ' First, add rows to audit tables
      clsNNMAudit.AuditNNMDataTable(ICLADO.GetConnection, NNMGlobals.CurrentUser.MedicalStaffID, Me.Infant.PatientID, _dtAssignedToPt)

      ' The transaction for the adapter must be set
      GenericADO.SetDataAdapterTransaction(_daAssignedToPt, tran)
      ' A DBConcurrencyException here means a row changed between the check above and this update.
      _daAssignedToPt.Update(_dtAssignedToPt)
      ICLADO.TransCommitChk(blnTranOverAll, tran)
      ' The transaction is cleared from the adapter once it has been committed.
      GenericADO.SetDataAdapterTransaction(_daAssignedToPt, Nothing)
      Me.Close()

    Catch exc As System.Data.DBConcurrencyException
      ICLADO.TransRollbackChk(blnTranOverAll, tran)
      MsgBox("While you were editing information, another user changed the same data. " & _
             "Your data cannot be saved, since this would cause the other user's changes to be lost." & _
             vbCrLf & vbCrLf & "Clicking OK will close this screen. You may need to re-enter your changes.", _
             MsgBoxStyle.OkOnly, "Error Message")
      Me.Close()
    Catch ex As Exception
      ICLADO.TransRollbackChk(blnTranOverAll, tran)
      ' The transaction is rolled back first, then the original exception is rethrown with its
      ' stack intact.
      Throw
    End Try
  End Sub

  Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

    Me.Close()

  End Sub

  Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
    ' Opens the help page for this screen.
    NNMMisc.ShowNNMHelp(Me, "Infant_Classifications_Screen.htm")
  End Sub
End Class
End Namespace
