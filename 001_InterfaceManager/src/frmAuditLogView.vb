''' <summary>
''' Form that shows audit log text for an optional date range. An unchecked picker leaves that end
''' of the range open. Both pickers start at today. On Shown the audit table of contents is
''' validated before the first read. Keystrokes switch a picker between a blank "cleared" look and
''' its normal format. Clicking in the text selects the whole line that was clicked.
''' </summary>
Public Class frmAuditLogView

    Private Sub frmAuditLogView_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dtStartDate.Value = Date.Today
        dtEndDate.Value = Date.Today
    End Sub

    Private Sub RefreshLog()
        Cursor = Cursors.WaitCursor
        ' An unchecked picker contributes no bound, so leaving both unchecked reads from
        ' Date.MinValue to Date.MaxValue.
        Dim sd As Date = Date.MinValue
        Dim ed As Date = Date.MaxValue
        If dtStartDate.Checked Then sd = dtStartDate.Value
        If dtEndDate.Checked Then ed = dtEndDate.Value
        txtAuditLog.Text = Audit.ReadAuditLog(sd, ed)
        txtAuditLog.Focus()
        ' Putting the caret at the end and scrolling to it shows the end of the log. DeselectAll
        ' afterwards leaves nothing highlighted.
        txtAuditLog.SelectionStart = txtAuditLog.Text.Length
        txtAuditLog.ScrollToCaret()
        txtAuditLog.DeselectAll()
        Cursor = Cursors.Default
    End Sub

    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
        ' The order of the dates is only enforced when both bounds are active. For example, start
        ' 10th and end 9th is rejected, but an unchecked start is allowed with any end.
        If dtStartDate.Checked AndAlso dtEndDate.Checked AndAlso dtEndDate.Value < dtStartDate.Value Then
            MsgBox("End date cannot be before start date.", , "Error")
        Else
            RefreshLog()
        End If
    End Sub

    Private Sub frmAuditLogView_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' This runs on Shown rather than Load, so the form is already visible while the validation
        ' and the first read take place.
        Audit.ValidateTOC()
        RefreshLog()
    End Sub

    Private Function IsNewLine(ch As Char) As Boolean
        Return ch = vbCr Or ch = vbLf
    End Function

    Private Sub txtAuditLog_Click(sender As Object, e As EventArgs) Handles txtAuditLog.Click
        If txtAuditLog.SelectionLength > 0 Then Exit Sub
        ' The backward scan starts one character left of the caret, and the forward scan starts at
        ' the caret.
        Dim ss As Integer = txtAuditLog.SelectionStart - 1
        Dim se As Integer = txtAuditLog.SelectionStart
        If ss = txtAuditLog.Text.Length Then Exit Sub
        While ss > 0 AndAlso Not IsNewLine(txtAuditLog.Text(ss))
            ss -= 1
        End While
        ' A nonzero ss is stepped past the newline it stopped on. For "ab\r\ncd" with the caret at
        ' 5, ss stops at 3 and becomes 4, se runs to 6, and the selection is "cd". With the caret
        ' at 0, ss is -1 and becomes 0.
        If ss Then ss += 1
        While se < txtAuditLog.Text.Length AndAlso Not IsNewLine(txtAuditLog.Text(se))
            se += 1
        End While
        txtAuditLog.Select(ss, se - ss)
    End Sub

    Private Sub HandleDateKeyDown(dtCtrl As DateTimePicker, KeyCode As Keys)
        ' Delete clears the picker. Modifier keys alone are ignored so that they do not re-check
        ' it. Any other key restores the picker to its checked, short format.
        Select Case KeyCode
            Case Keys.Delete   'Delete
                ClearDatePicker(dtCtrl)
            Case Keys.ShiftKey, Keys.ControlKey 'Shift or Ctrl key
            ' do nothing
            Case Keys.LShiftKey, Keys.RShiftKey, Keys.LControlKey, Keys.RControlKey, Keys.Shift, Keys.Control, Keys.Alt, Keys.Menu, Keys.LMenu, Keys.RMenu
            'Do nothing
            Case Else
                UnclearDatePicker(dtCtrl)
        End Select
    End Sub

    Private Sub dtStartDate_KeyDown(sender As Object, e As KeyEventArgs) Handles dtStartDate.KeyDown
        HandleDateKeyDown(dtStartDate, e.KeyCode)
    End Sub

    Private Sub dtEndDate_KeyDown(sender As Object, e As KeyEventArgs) Handles dtEndDate.KeyDown
        HandleDateKeyDown(dtEndDate, e.KeyCode)
    End Sub

    ''' <summary>
    ''' Any change of value re-checks the picker, so choosing a date turns the bound back on.
    ''' </summary>
    Private Sub dtStartDate_ValueChanged(sender As Object, e As EventArgs) Handles dtStartDate.ValueChanged
        UnclearDatePicker(dtStartDate)
    End Sub

    Private Sub ClearDatePicker(dt As DateTimePicker)
        ' Shows a blank mask while unchecked, so RefreshLog ignores this bound.
        dt.CustomFormat = "__/__/____"
        dt.Format = DateTimePickerFormat.Custom
        dt.Checked = False
    End Sub

    Private Sub UnclearDatePicker(dt As DateTimePicker)
        dt.Format = DateTimePickerFormat.Short
        dt.Checked = True
    End Sub

    Private Sub dtEndDate_ValueChanged(sender As Object, e As EventArgs) Handles dtEndDate.ValueChanged
        UnclearDatePicker(dtEndDate)
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        ' InStr returns 0 when the text is absent, so the help topic name is chosen by whether the
        ' configured help file name contains that file name.
        If InStr(gHelpFileName, "NeoData.chm") > 0 Then
            '20150415 HTML Help Change
            Help.ShowHelp(Me, gHelpFileName, HelpNavigator.Topic, "Inteface_Manager_Audit_Log_Form.htm")
        Else
            '20150415 HTML Help Change
            Help.ShowHelp(Me, gHelpFileName, HelpNavigator.Topic, "Interface_Manager_Audit_Log_Screen.htm")
        End If
    End Sub

End Class
