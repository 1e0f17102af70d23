' Shows an infant's patient education resources in a grid and lets the user add, remove, view,
' print or copy the files behind them. PopulateGrid fills the in-memory table dtGrid on Load from
' the organisation's PatientResources rows that pass a rules check for the infant. Every button
' handler reads or changes dtGrid through the bound grid, so none of them works before Load has
' run. Print and Save act only on rows whose ResourceSelect box is ticked, and report results
' through message boxes.
Option Strict On
Imports System.Data.SqlClient
Imports System.IO
Imports C1.Win.C1TrueDBGrid

Namespace NNM
Partial Public Class frmPtResources
    Inherits frmNNMPtBase

    ''' <summary>
    ''' Bound to grdResources and shared by all handlers, with columns id, ResourceSelect,
    ''' ResourceDescription and ResourceFilePath. It stays Nothing until PopulateGrid runs.
    ''' </summary>
    Private dtGrid As DataTable

    Public Sub New(ByVal Infant As NNMInfant)
        MyBase.New(Infant, "PatientResources")
        InitializeComponent()

        ' The handler is attached here rather than with Handles. cmdAdd_Click also calls it
        ' directly with Nothing arguments, which works because the handler reads neither sender
        ' nor e.
        AddHandler Me.grdResources.ButtonClick, AddressOf grdResources_ButtonClick

    End Sub

    Public Sub PopulateGrid()

        ' A new table is built on every call, so calling this again drops rows added by hand and
        ' clears all ticks.
        dtGrid = New DataTable

        dtGrid.Columns.Add("id", GetType(String))
        dtGrid.Columns.Add("ResourceSelect", GetType(Boolean))
        dtGrid.Columns.Add("ResourceDescription", GetType(String))
        dtGrid.Columns.Add("ResourceFilePath", GetType(String))

        Dim SQL As String = "Select * from PatientResources where OrgID = " & GenericADO.SQLStr(CurrentUser.OrgID)
        Dim DT As DataTable = Nothing
        ICLADO.CreateAndFillDt(SQL, DT, Nothing)

        For Each DR As DataRow In DT.Rows()
            ' A row is listed only when the rules processor accepts its PatientResourceRuleID for
            ' this infant. The others are left out of the grid entirely.
            If NNM.Reminders.RulesProcessor.ProcessPatientResourceParms(
                                                                Infant, GenericADO.DbInt(DR("PatientResourceRuleID"))) Then
                Dim DR_Insert As DataRow = dtGrid.NewRow()
                ' The id is a fresh GUID, not the database key. It exists so cmdDelete_Click can
                ' find the grid's current row in dtGrid.
                DR_Insert("id") = Guid.NewGuid.ToString
                DR_Insert("ResourceSelect") = False
                DR_Insert("ResourceDescription") = GenericADO.DbStr(DR("ResourceDescription"))
                DR_Insert("ResourceFilePath") = GenericADO.DbStr(DR("FilePath"))
                dtGrid.Rows.Add(DR_Insert)
            End If
        Next

        grdResources.SetDataBinding(dtGrid, "", True)

    End Sub

    Private Sub frmPtResources_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        PopulateGrid()

    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAdd.Click
        ' Turning off edit mode commits a half-typed cell into dtGrid before it is read. The other
        ' handlers start the same way for the same reason.
        grdResources.EditActive = False
        Dim DR As DataRow = dtGrid.NewRow()
        DR("id") = Guid.NewGuid.ToString
        ' A new row starts ticked, so Print and Save include it without an extra click.
        DR("ResourceSelect") = True
        DR("ResourceDescription") = ""
        DR("ResourceFilePath") = ""
        dtGrid.Rows.Add(DR)
        ' The new row is the last one, at index Count - 1. It is made current so the file dialog
        ' writes its path there. If the dialog is cancelled, the row stays with an empty path and
        ' description.
        grdResources.Row = dtGrid.Rows.Count - 1
        grdResources_ButtonClick(Nothing, Nothing)
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDelete.Click
        grdResources.EditActive = False
        ' An empty id means the grid has no current row.
        Dim CurrentRowID As String = GenericADO.DbStr(grdResources("id"))

        If CurrentRowID = "" Then
            MsgBox("No resource highlighted to delete.", MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End If

        dtGrid.Select("id = " & GenericADO.SQLStr(CurrentRowID))(0).Delete()
        ' AcceptChanges removes the deleted row from the table at once, so it no longer appears in
        ' the grid.
        dtGrid.AcceptChanges()
    End Sub

    Private Sub cmdView_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdView.Click
        grdResources.EditActive = False
        Dim CurrentRowID As String = GenericADO.DbStr(grdResources("id"))

        If CurrentRowID = "" Then
            MsgBox("No resource highlighted to View.", MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End If

        DisplayFileWithIE(GenericADO.DbStr(grdResources("ResourceFilePath")))

    End Sub

    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        grdResources.EditActive = False
        If HasFilesSelected() = False Then
            MsgBox("You must first select a resource.", MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End If

        For RowCounter As Integer = 0 To dtGrid.Rows.Count() - 1
            Dim DR As DataRow = dtGrid.Rows(RowCounter)
            ' Moves the grid's focus to each row as it is handled, in column 2, so the user can
            ' see which row a message refers to.
            grdResources.SetActiveCell(RowCounter, 2)
            If GenericADO.DbBool(DR("ResourceSelect")) = True Then
                Dim FilePath As String = GenericADO.DbStr(DR("ResourceFilePath"))
                ' A ticked row with no path gets a warning and is skipped, and the loop goes on to
                ' the next row. Each printed file gets its own confirmation message.
                If FilePath = "" Then
                    MsgBox("A File path must be entered in order to print.  This resource will not be printed.",
                           MsgBoxStyle.OkOnly, "Warning Message")
                Else
                    Dim FileFunc As New clsFileFunctions
                    Dim ErrMsg As String = ""
                    If FileFunc.PrintFile(FilePath, ErrMsg) Then
                        MsgBox("Resource successfully printed.", MsgBoxStyle.OkOnly, "Confirmation")
                    Else
                        ' A failed print with an empty ErrMsg shows nothing.
                        If ErrMsg <> "" Then MsgBox(ErrMsg, MsgBoxStyle.OkOnly, "Error Message")
                    End If
                End If
            End If
        Next

    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' OverWriteAllFiles comes from "Yes (Apply To All)" and makes later copies overwrite
        ' without asking. ApplyAll comes from "No (Apply To All)" and skips later name clashes
        ' silently, adding each one to FailedFiles.
        Dim OverWriteAllFiles As Boolean = False
        Dim ApplyAll As Boolean = False
        Dim FailedFiles As String = ""
        Dim ErrorMsg As String = ""
        Dim FileCount As Integer = 0
        grdResources.EditActive = False
        If HasFilesSelected() = False Then
            MsgBox("You must first select a resource.", MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End If
        Dim FolderDiag As New FolderBrowserDialog
        FolderDiag.Description = "Select a folder to save the Patient Education Resources."

        If FolderDiag.ShowDialog() = Windows.Forms.DialogResult.OK Then

            For RowCounter As Integer = 0 To dtGrid.Rows.Count() - 1
                Dim DR As DataRow = dtGrid.Rows(RowCounter)
                grdResources.SetActiveCell(RowCounter, 2)
                If GenericADO.DbBool(DR("ResourceSelect")) = True Then
                    ' Counts every selected row up to a Cancel, including skipped or failed ones. The success
                    ' message below is shown only when none failed, so the count is accurate
                    ' there.
                    FileCount += 1
                    Dim FilePath As String = GenericADO.DbStr(DR("ResourceFilePath"))
                    Dim FileName As String = Path.GetFileName(FilePath)
                    ' GetFileName returns "" for a path ending in a separator. In that case the
                    ' whole path is used as the name, so "C:\docs\" becomes "C:\docs\" again.
                    If FileName = "" Then
                        FileName = FilePath
                    End If
                    Try
                        Dim DestinationFile = FolderDiag.SelectedPath & "\" & FileName
                        'New folder path with original file name.

                        If OverWriteAllFiles = True Then
                            File.Copy(FilePath, DestinationFile, True)
                        Else
                            If File.Exists(DestinationFile) Then
                                If ApplyAll = True Then
                                    FailedFiles &= vbCrLf & FileName : Continue For
                                End If
                                ' The cases treat the return value as the 1-based position of the
                                ' chosen button. Any other value skips the file without recording
                                ' it as failed.
                                Select Case frmCustomMsgBox.Prompt(FileName & " already exists. Overwrite?", "Overwrite File?",
                                                        {"Yes", "Yes (Apply To All)", "No", "No (Apply To All)", "Cancel"})
                                    Case 1 : File.Copy(FilePath, DestinationFile, True) : Continue For
                                    Case 2 : File.Copy(FilePath, DestinationFile, True) : OverWriteAllFiles = True : Continue For
                                    Case 3 : FailedFiles &= vbCrLf & FileName : Continue For
                                    Case 4 : FailedFiles &= vbCrLf & FileName : ApplyAll = True : Continue For
                                    ' Cancel takes back this row's count and stops the loop. Files
                                    ' already copied stay copied, and the summary messages below
                                    ' still appear.
                                    Case 5 : FileCount -= 1 : Exit For
                                    Case Else : Continue For
                                End Select
                            End If
                            ' Reached only when the destination does not exist yet, so this copy
                            ' does not overwrite.
                            File.Copy(FilePath, DestinationFile)
                        End If
                    Catch ex As Exception
                        ' A failed copy, including an overwrite, is recorded in both ErrorMsg and
                        ' FailedFiles, so one error produces two message boxes.
                        ErrorMsg &= vbCrLf & vbCrLf & FileName & ": " & TranslateError(ex.Message)
                        FailedFiles &= vbCrLf & FileName
                    End Try
                End If
            Next

            If String.IsNullOrEmpty(ErrorMsg) = False Then MsgBox("The following errors were reported during copying:" & ErrorMsg,
                                                                  MsgBoxStyle.Critical, "Error Message")
            If String.IsNullOrEmpty(FailedFiles) = False Then MsgBox("The following files were not copied:" & FailedFiles,
                                                                  MsgBoxStyle.OkOnly, "Warning Message")
            ' The success count is shown only when no file errored or was skipped.
            If String.IsNullOrEmpty(ErrorMsg) And String.IsNullOrEmpty(FailedFiles) Then MsgBox(FileCount & " files successfully copied.",
                                                                                                MsgBoxStyle.OkOnly, "File Copy Success")
        End If
        ' The dialog is disposed whether or not the user clicked OK.
        FolderDiag.Dispose()
    End Sub

    Private Function TranslateError(ErrMsg As String) As String
        ' Rewords one exact exception message and returns every other message unchanged.
        If ErrMsg = "Absolute path information is required." Then Return "Invalid path format."

        Return ErrMsg
    End Function

    Private Function HasFilesSelected() As Boolean
        For Each DR As DataRow In dtGrid.Rows()
            ' Returns on the first ticked row, so an empty table gives False.
            If GenericADO.DbBool(DR("ResourceSelect")) = True Then Return True
        Next
        Return False
    End Function

    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdHelp.Click
        Call Garvefen.NNM.ShowNNMHelp(Me, "Patient_Education_Resources_Screen.htm")
    End Sub

    ''' <summary>
    ''' The file button of a resource row: the chosen file becomes the row's path, and its name the
    ''' description when none is typed. Called with Nothing for a row just added.
    ''' </summary>
    Private Sub grdResources_ButtonClick(ByVal sender As Object, ByVal e As ColEventArgs)
        Using dlg As New OpenFileDialog
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            grdResources("ResourceFilePath") = dlg.FileName
            If GenericADO.DbStr(grdResources("ResourceDescription")) = "" Then
                grdResources("ResourceDescription") = Path.GetFileNameWithoutExtension(dlg.FileName)
            End If
        End Using
    End Sub

    Private Sub grdResources_Click(sender As Object, e As EventArgs) Handles grdResources.Click

    End Sub
End Class
End Namespace
