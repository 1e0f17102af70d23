' The form loads the modes of one table into a collection whose order matches the list box, so a
' selected index picks its entry directly. ShowMode is the one place that copies an entry into the
' edit controls and makes it the current one. Save copies the controls back into the current
' entry, validates and commits it, then reloads the shared codes and the list. Compare and Move to
' Production both run the draft/production comparison for the current mode's ID first. Only Move
' goes on to merge, and only after the differences dialog returns OK and the user confirms.
Imports Garvefen.NNM

Namespace Flowsheet
''' <summary>
''' O2 delivery modes: the draft modes (Settings menu, isDraft True) or the production ones.
''' A mode's ID, description, active flag and type are edited here; its O2 and RT fields in
''' frmO2DeliveryModeEditFields. Draft modes can be compared with and moved to production.
''' Holds the "frmO2DeliveryModes" feature lock.
''' </summary>
Public Class frmO2DeliveryModes
    Inherits NNM.frmNNMCfgBase

    ''' <summary>
    ''' Set once at construction; it picks the table read, the kind of entry New creates, and which
    ''' buttons are shown or enabled.
    ''' </summary>
    Private ReadOnly _isDraft As Boolean
    ''' <summary>
    ''' Rebuilt by every LoadModes; its items are in the same order as lstModes.Items, which the
    ''' selection handler relies on.
    ''' </summary>
    Private _modes As mstO2DeliveryMode
    ''' <summary>
    ''' The entry in the editor; Nothing until a row is picked or New is clicked, and again after
    ''' every reload.
    ''' </summary>
    Private _current As mdlO2DeliveryMode
    Private WithEvents lstModes As New ListBox
    Private txtID As New TextBox
    Private txtDescription As New TextBox
    Private chkActive As New CheckBox With {.Text = "Active"}
    Private chkVent As New CheckBox With {.Text = "Vent"}
    Private chkCPAP As New CheckBox With {.Text = "CPAP"}
    Private chkCannula As New CheckBox With {.Text = "Cannula"}
    Private chkHood As New CheckBox With {.Text = "Hood"}
    Private WithEvents cmdNew As New Button With {.Text = "New"}
    Private WithEvents cmdSave As New Button With {.Text = "Save"}
    Private WithEvents cmdEditFields As New Button With {.Text = "Edit Fields"}
    Private WithEvents cmdCompare As New Button With {.Text = "Compare"}
    Private WithEvents cmdMoveToProduction As New Button With {.Text = "Move to Production"}
    Private WithEvents cmdClose As New Button With {.Text = "Close"}

    Public Sub New(ByVal isDraft As Boolean)
        MyBase.New("frmO2DeliveryModes")
        _isDraft = isDraft
        Me.Name = "frmO2DeliveryModes"
        Me.Text = "O2 Delivery Modes" & IfStr(isDraft, " (Draft)")
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(600, 360)
        lstModes.SetBounds(12, 12, 250, 290)
        Dim y As Integer = 12
        ' Each label and box pair takes a 30-pixel row from y = 12, so Mode ID sits at 12,
        ' Description at 42, and the check boxes start at 72.
        For Each pair In New KeyValuePair(Of String, Control)() {New KeyValuePair(Of String, Control)("Mode ID", txtID), New KeyValuePair(Of String, Control)("Description", txtDescription)}
            Me.Controls.Add(New Label With {.Text = pair.Key, .Location = New Point(276, y + 3), .AutoSize = True})
            pair.Value.SetBounds(360, y, 220, 22)
            Me.Controls.Add(pair.Value)
            y += 30
        Next
        ' Rows 26 pixels apart: Active at 72, Vent 98, CPAP 124, Cannula 150, Hood 176.
        For Each chk As CheckBox In New CheckBox() {chkActive, chkVent, chkCPAP, chkCannula, chkHood}
            chk.Location = New Point(360, y)
            Me.Controls.Add(chk)
            y += 26
        Next
        Dim x As Integer = 12
        ' Buttons sit 96 pixels apart on one row at y = 318: x = 12, 108, 204, 300, 396, 492.
        For Each b As Button In New Button() {cmdNew, cmdSave, cmdEditFields, cmdCompare, cmdMoveToProduction, cmdClose}
            b.AutoSize = True
            b.Location = New Point(x, 318)
            x += 96
        Next
        ' On production, Edit Fields stays visible but disabled, while Compare and Move are
        ' hidden.
        cmdEditFields.Enabled = isDraft
        cmdCompare.Visible = isDraft
        cmdMoveToProduction.Visible = isDraft
        cmdClose.DialogResult = DialogResult.Cancel
        Me.CancelButton = cmdClose
        Me.Controls.AddRange(New Control() {lstModes, cmdNew, cmdSave, cmdEditFields, cmdCompare, cmdMoveToProduction, cmdClose})
        SupportsFeatureLock = True
        LoadModes()
    End Sub

    Private Sub LoadModes()
        ' The query orders by Description, which fixes the list order that the selection handler's
        ' index lookup depends on.
        _modes = New mstO2DeliveryMode("SELECT * FROM O2DeliveryModes" & IfStr(_isDraft, "DRAFT") & " ORDER BY Description", ICLADO.GetConnection, _isDraft)
        lstModes.Items.Clear()
        For Each m As mdlO2DeliveryMode In _modes
            lstModes.Items.Add(m.FieldStr("Description") & " (" & m.FieldStr("O2DeliveryModeID") & ")")
        Next
        ' A reload drops the current entry, including a new one that was never saved.
        ShowMode(Nothing)
    End Sub

    Private Sub ShowMode(ByVal mode As mdlO2DeliveryMode)
        _current = mode
        txtID.Text = If(mode Is Nothing, "", mode.FieldStr("O2DeliveryModeID"))
        ' The ID box is editable only when nothing is shown or the entry is new and uncommitted; a
        ' committed mode keeps its ID.
        txtID.ReadOnly = mode IsNot Nothing AndAlso Not mode.IsNewAndUncommited
        txtDescription.Text = If(mode Is Nothing, "", mode.FieldStr("Description"))
        chkActive.Checked = mode IsNot Nothing AndAlso mode.FieldBool("Active")
        chkVent.Checked = mode IsNot Nothing AndAlso mode.FieldBool("IsVent")
        chkCPAP.Checked = mode IsNot Nothing AndAlso mode.FieldBool("IsCPAP")
        chkCannula.Checked = mode IsNot Nothing AndAlso mode.FieldBool("IsCannula")
        chkHood.Checked = mode IsNot Nothing AndAlso mode.FieldBool("IsHood")
    End Sub

    Private Sub lstModes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstModes.SelectedIndexChanged
        ' Clearing the list or its selection raises this with -1; ignoring it keeps a new entry
        ' from New on screen.
        If lstModes.SelectedIndex < 0 Then Exit Sub
        ShowMode(CType(_modes(lstModes.SelectedIndex), mdlO2DeliveryMode))
    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        lstModes.ClearSelected()
        Dim m As mdlO2DeliveryMode = mdlO2DeliveryMode.CreateDeliveryMode(_isDraft)
        ' New modes start out active.
        m.FieldBool("Active") = True
        ShowMode(m)
        txtID.Focus()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        If _current Is Nothing Then Exit Sub
        ' The lock is checked again at save time, since it can be overridden while the form is
        ' open.
        If Not FeatureLocks.EnsureIStillHaveLock(Me.Name) Then
            MsgBox("You have lost your lock on the O2 Delivery Modes feature (most likely because a system administrator overrode your lock)." & vbCrLf & vbCrLf & "Your changes cannot be saved.  In order to save please log out and try again.", MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If
        ' The ID is written only for a new entry, matching the read-only rule in ShowMode.
        If _current.IsNewAndUncommited Then _current.FieldStr("O2DeliveryModeID") = txtID.Text.Trim
        _current.FieldStr("Description") = txtDescription.Text.Trim
        _current.FieldBool("Active") = chkActive.Checked
        _current.FieldBool("IsVent") = chkVent.Checked
        _current.FieldBool("IsCPAP") = chkCPAP.Checked
        _current.FieldBool("IsCannula") = chkCannula.Checked
        _current.FieldBool("IsHood") = chkHood.Checked
        ' What ValidateEntryForCommit refuses (required, unique, room air, one type) is told from the entry's error.
        If _current.ValidateEntryForCommit() AndAlso _current.Commit() Then
            ' The shared codes are reloaded before the list, and the list reload also clears the
            ' editor.
            O2DeliveryModes.ReloadCodes()
            LoadModes()
        ElseIf _current.HasError Then
            MsgBox(_current.Err.Description, MsgBoxStyle.Exclamation, _current.Err.Title)
        End If
    End Sub

    Private Sub cmdEditFields_Click(sender As Object, e As EventArgs) Handles cmdEditFields.Click, lstModes.DoubleClick
        ' Double-clicking the list also lands here; unsaved entries and the production form are
        ' ignored.
        If _current Is Nothing OrElse _current.IsNewAndUncommited OrElse Not _isDraft Then Exit Sub
        Using f As New frmO2DeliveryModeEditFields(_current)
            f.ShowDialog()
        End Using
        ' Reloading shows any changes made in the fields dialog, and it also clears the current
        ' entry.
        LoadModes()
    End Sub

    Private Sub CompareOrMove(ByVal commit As Boolean)
        If _current Is Nothing OrElse _current.IsNewAndUncommited Then
            MsgBox("Select a delivery mode.", MsgBoxStyle.OkOnly, "Select a Mode")
            Exit Sub
        End If
        ' Only moving writes to production, so Compare needs no lock check.
        If commit AndAlso Not FeatureLocks.EnsureIStillHaveLock(Me.Name) Then
            MsgBox("You have lost your lock on the O2 Delivery Modes feature (most likely because a system administrator overrode your lock)." & vbCrLf & vbCrLf & "Your changes cannot be saved.  In order to save please log out and try again.", MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If
        Dim modeID As String = _current.FieldStr("O2DeliveryModeID")
        Dim dtDifference As DataTable = FlowsheetFunctions.FlowsheetFunctions.CreateDifferencesTable()
        ' With False this only compares, filling dtDifference; a True result means nothing
        ' differs, so no dialog opens.
        If FlowsheetFunctions.FlowsheetFunctions.CompareMergeDeliveryModes(modeID, dtDifference, False) Then
            MsgBox("Draft and Production are identical ", MsgBoxStyle.OkOnly, "Comparison")
            Exit Sub
        End If
        Using compareTab As New frmCompareTabs("", dtDifference, If(commit, frmCompareTabs.CompareOrPromote.Promote, frmCompareTabs.CompareOrPromote.Compare))
            If compareTab.ShowDialog() = DialogResult.OK AndAlso commit AndAlso
               MsgBox("Moving to Production cannot be undone.  Are you sure you wish to continue?", MsgBoxStyle.YesNo, "Confirm") = MsgBoxResult.Yes Then
                ' The merge runs with True and a new empty table, so it works out the differences
                ' itself instead of reusing the ones shown.
                FlowsheetFunctions.FlowsheetFunctions.CompareMergeDeliveryModes(modeID, FlowsheetFunctions.FlowsheetFunctions.CreateDifferencesTable(), True)
                O2DeliveryModes.ReloadCodes()
                ' After a promotion, the codes are reloaded and the flowsheet grid definitions are
                ' cleared.
                FlowsheetGridDefinitions.ClearDefinitions()
            End If
        End Using
    End Sub

    Private Sub cmdCompare_Click(sender As Object, e As EventArgs) Handles cmdCompare.Click
        CompareOrMove(False)
    End Sub

    Private Sub cmdMoveToProduction_Click(sender As Object, e As EventArgs) Handles cmdMoveToProduction.Click
        CompareOrMove(True)
    End Sub
End Class
End Namespace
