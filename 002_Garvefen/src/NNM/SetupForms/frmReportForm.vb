Namespace NNM
''' <summary>
''' A report of the Reports menu in its plainest form: a date range, then Preview loads the report file from the
''' reports folder (SQLServerReportsFolder) through CrystalReport, selects the records of that range on the
''' report's date field and shows the print preview. A report kind names its privilege (permissionID): frmNNMBase
''' refuses the form to a role without it.
''' </summary>
Public Class frmReportForm
    Inherits frmNNMCfgBase

    Protected ReadOnly ReportFile As String
    Protected ReadOnly ReportTitle As String
    Protected ReadOnly DateField As String
    Friend ReadOnly dtStartDate As New DateTimePicker
    Friend ReadOnly dtEndDate As New DateTimePicker
    Friend ReadOnly cmdPrintPreview As New Button
    Friend ReadOnly cmdClose As New Button

    ''' <param name="dateField">The report's date field in Crystal syntax, as {Table.Column}; empty for no range.</param>
    Public Sub New(ByVal reportFile As String, ByVal reportTitle As String, ByVal dateField As String, ByVal permissionID As String)
        MyBase.New(permissionID)
        Me.ReportFile = reportFile
        Me.ReportTitle = reportTitle
        Me.DateField = dateField
        Text = reportTitle
        Size = New Size(420, 160)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill}
        dtStartDate.Format = DateTimePickerFormat.Short
        dtEndDate.Format = DateTimePickerFormat.Short
        dtStartDate.Value = Today.AddDays(-30)
        dtEndDate.Value = Today
        cmdPrintPreview.Text = "Preview"
        cmdClose.Text = "Close"
        panel.Controls.AddRange(New Control() {New Label With {.Text = "From", .AutoSize = True}, dtStartDate,
                                               New Label With {.Text = "Through", .AutoSize = True}, dtEndDate, cmdPrintPreview, cmdClose})
        dtStartDate.Enabled = dateField <> ""
        dtEndDate.Enabled = dateField <> ""
        Controls.Add(panel)
        AddHandler cmdPrintPreview.Click, Sub() PrintPreview()
        AddHandler cmdClose.Click, Sub() Close()
    End Sub

    ''' <summary>The record selection formula: the date range on DateField; none keeps the report file's own.</summary>
    Protected Overridable Function SelectionFormula() As String
        If DateField = "" Then Return ""
        Return DateField & " >= DateTime(" & dtStartDate.Value.ToString("yyyy, MM, dd") & ", 0, 0, 0) AND " &
               DateField & " < DateTime(" & dtEndDate.Value.AddDays(1).ToString("yyyy, MM, dd") & ", 0, 0, 0)"
    End Function

    Public Sub PrintPreview()
        If dtEndDate.Value.Date < dtStartDate.Value.Date Then
            MsgBox("The end date is before the start date.", MsgBoxStyle.Exclamation, ReportTitle)
            Exit Sub
        End If
        Dim cr As New CrystalReport
        If Not cr.Load(NNMConfig.NNMConfigItem("SQLServerReportsFolder") & "\" & ReportFile) Then
            MsgBox(cr.ErrorMsg)
            Exit Sub
        End If
        Dim selection As String = SelectionFormula()
        If selection <> "" Then cr.SetRecordSelectionFormula(selection)
        cr.SetTitle(ReportTitle)
        If DateField <> "" Then cr.SetReportComments("From " & dtStartDate.Value.ToShortDateString() & " through " & dtEndDate.Value.ToShortDateString())
        cr.SetAuditingParams(CrystalReportAuditTypeEnum.MultipleInfants, Nothing, ReportTitle)
        cr.SetCommonFormulaFields(Nothing)
        cr.ShowPrintPreview(Nothing, True, True)
    End Sub

End Class
End Namespace
