Namespace NNM
''' <summary>
''' Asks which of several open reminders a completed task fulfils: the reminders (DvReminders) in a grid; OK returns
''' the chosen row's ReminderID, Cancel none.
''' </summary>
Public Class FrmNNMChooseReminder
    Inherits Form

    Friend ReadOnly lblPrompt As New Label With {.Dock = DockStyle.Top, .Height = 36}
    ''' <summary>
    ''' Full-row, single selection means CurrentRow is the one reminder the user picked.
    ''' </summary>
    Friend ReadOnly grdReminders As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
        .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
    Friend ReadOnly cmdOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
    Friend ReadOnly cmdCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}

    ''' <summary>
    ''' TaskDescription and DvReminders must be set before the dialog is shown. The Load handler
    ''' reads both, putting TaskDescription upper-cased into the prompt.
    ''' </summary>
    Public Property TaskDescription As String = ""
    Public Property DvReminders As DataView
    ''' <summary>The ReminderID of the row chosen when the dialog closed with OK.</summary>
    Public Property ReminderID As Integer

    Public Sub New()
        Text = "Reminder Check"
        Size = New Size(560, 320)
        StartPosition = FormStartPosition.CenterParent
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        buttons.Controls.AddRange(New Control() {cmdCancel, cmdOK})
        Controls.Add(grdReminders)
        Controls.Add(lblPrompt)
        Controls.Add(buttons)
        AcceptButton = cmdOK
        CancelButton = cmdCancel
        ' Binding happens at load time rather than in the constructor, so properties set after
        ' construction still take effect.
        AddHandler Load, Sub()
                             lblPrompt.Text = "There are several open " & UCase(TaskDescription) & " reminders. Choose the one that can be marked as complete."
                             grdReminders.DataSource = DvReminders
                         End Sub
        ' When OK is pressed with no current row, the close is cancelled and the dialog stays
        ' open. Any other way of closing leaves ReminderID as it was.
        AddHandler FormClosing, Sub(s, e)
                                    If DialogResult <> DialogResult.OK Then Exit Sub
                                    If grdReminders.CurrentRow Is Nothing Then
                                        e.Cancel = True
                                    Else
                                        ' DataBoundItem is a DataRowView because the grid is bound
                                        ' to a DataView.
                                        ReminderID = GenericADO.DbInt(DirectCast(grdReminders.CurrentRow.DataBoundItem, DataRowView)("ReminderID"))
                                    End If
                                End Sub
    End Sub
End Class
End Namespace
