Option Explicit On
Imports Garvefen
Imports System
Imports System.Linq
Imports GarvefenClassLibrary
Imports GarvefenClassLibrary.XmlUtilities
Imports GarvefenClassLibrary.isoDictionary
Imports Garvefen.HL7

''' <summary>
''' Class frmTranslateTable. This class maintains map items that are in a translate table.
''' In a Translate table, an HIS value is translated into an Application value or visa versa.
''' </summary>
Public Class frmTranslateTable

    Dim ado As New Garvefen.HL7.HL7ADO

    Friend translateLines As New isoCollection(Of isoListItem)
    Public OutputFieldName As String = ""
    ''' <summary>
    ''' Any value other than Feedback keeps the default headers.
    ''' </summary>
    Public Direction As HL7Enumerations.MapDirection = Nothing

    ''' <summary>
    ''' Frms the map line edit_ load.
    ''' </summary>
    ''' <param name="sender">The sender.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Private Sub frmMapLineEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblFieldName.Text = "Table for: " & OutputFieldName
        ' The grid edits this list in place, and Save hands back no other copy.
        grdTranslate.DataSource = translateLines
        ' Only the headers swap, because binding still puts Value in the first column and Text in
        ' the second.
        If Direction = HL7Enumerations.MapDirection.dirOutbound Then    'Change labels if required
            grdTranslate.Columns(0).HeaderText = "Application Value"
            grdTranslate.Columns(1).HeaderText = "HIS Value"
        End If
    End Sub

    ''' <summary>
    ''' Cmds the save_ click.
    ''' </summary>
    ''' <param name="sender">The sender.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        ' The first blank stops the loop with the dialog left open, and any items before it have
        ' already been trimmed.
        For Each item In translateLines
            ' Nothing must be caught here, before the Trim calls below, which would otherwise
            ' throw.
            If item.Value Is Nothing Then
                MsgBox("You must enter a value for the column " & grdTranslate.Columns(0).HeaderText)
                Exit Sub
            End If
            If item.Text Is Nothing Then
                MsgBox("You must enter a value for the column " & grdTranslate.Columns(1).HeaderText)
                Exit Sub
            End If
            ' Trimmed values are written back, so the caller reads trimmed text, and a
            ' whitespace-only entry becomes empty and fails the check below.
            item.Value = item.Value.Trim
            item.Text = item.Text.Trim
            If item.Value = "" Then
                MsgBox("You must enter a value for the column " & grdTranslate.Columns(0).HeaderText)
                Exit Sub
            End If
            If item.Text = "" Then
                MsgBox("You must enter a value for the column " & grdTranslate.Columns(1).HeaderText)
                Exit Sub
            End If
        Next

        ' OK is set only after every item passes, so the caller can take translateLines as
        ' complete.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cmds the cancel_ click.
    ''' </summary>
    ''' <param name="sender">The sender.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cms the add_ click.
    ''' </summary>
    ''' <param name="sender">The sender.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Private Sub cmAdd_Click(sender As Object, e As EventArgs) Handles cmAdd.Click
        translateLines.AddNew()
    End Sub

    ''' <summary>
    ''' Cmds the delete_ click.
    ''' </summary>
    ''' <param name="sender">The sender.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Dim intRowIndex As Integer

        If grdTranslate.Rows.Count >= 1 Then
            If MsgBox("Are you sure you want to delete this item?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            If grdTranslate.SelectedCells.Count = 0 And grdTranslate.SelectedRows.Count = 0 Then
                MsgBox("You must first select a row to delete")
                Exit Sub
            End If

            ' With CellSelect and MultiSelect off, SelectedRows is normally empty, so the row of
            ' the single selected cell is used instead.
            If grdTranslate.SelectedRows.Count > 0 Then
                grdTranslate.Rows.Remove(grdTranslate.SelectedRows(0))
            Else
                intRowIndex = grdTranslate.SelectedCells(0).RowIndex
                grdTranslate.Rows.RemoveAt(intRowIndex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cmds the help_ click.
    ''' </summary>
    ''' <param name="sender">The sender.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        Windows.Forms.Help.ShowHelp(Me, gHelpFileName, HelpNavigator.Topic, "Maintain_Translate_Table_Form.htm")
    End Sub

    ''' <summary>
    ''' Sets the translate lines.
    ''' </summary>
    ''' <param name="TranslateItems">The translate items.</param>
    Public Sub SetTranslateLines(TranslateItems As isoCollection(Of isoListItem))

        For Each translateItem In TranslateItems
            ' A new item is built from Value and Text, so grid edits and deletions act on this
            ' dialog's items and leave the caller's items unchanged.
            Dim newTranslate As New isoListItem(translateItem.Value, translateItem.Text)
            translateLines.Add(newTranslate)
        Next

    End Sub

End Class
