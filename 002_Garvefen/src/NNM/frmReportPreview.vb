' Shows a CrystalReport for an infant in a viewer, with print and export buttons the caller can
' hide. Report must be assigned before the form loads. Load lays out the buttons and writes a View
' audit record, then Shown binds the viewer to the report and its record selection formula.
Imports System.Windows.Forms
Imports CrystalDecisions.Shared

Namespace NNM
Public Class frmReportPreview
    Inherits Garvefen.NNM.frmNNMPtBase

    Public Property Report() As CrystalReport

    Dim _showPrintButton As Boolean
    Dim _showExportButton As Boolean

    Public Sub New(Infant As NNMInfant, ShowPrintButton As Boolean, ShowExportButton As Boolean)
        MyBase.New(Infant, "")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me._showPrintButton = ShowPrintButton
        Me._showExportButton = ShowExportButton
    End Sub

    Private Sub frmReportPreview_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.SuspendLayout()
        cmdPrint.Visible = _showPrintButton
        cmdExport.Visible = _showExportButton
        RelayoutButtons()
        Me.ResumeLayout()
        Report.CreateAuditRecord(CrystalReportAuditActionEnum.View)
    End Sub

    ''' <summary>
    ''' The report is bound on Shown rather than Load, so this runs only after the form has first
    ''' been displayed.
    ''' </summary>
    Private Sub frmReportPreview_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        CRViewer.ReportSource = Nothing
        CRViewer.ReportSource = Report.GetReport
        CRViewer.SelectionFormula = Report.GetReport.RecordSelectionFormula
        CRViewer.EnableDrillDown = True
        CRViewer.Show()
    End Sub

    ''' <summary>
    ''' Centres the visible buttons with 10 pixels between them, sizing every slot by cmdPrint's
    ''' width. On a form 400 wide with three 80-wide buttons, the start is (400 - 90*3 - 10)/2 = 60,
    ''' placing the buttons at 60, 150 and 240.
    ''' </summary>
    Private Sub RelayoutButtons()
        Dim num As Integer = 0
        If cmdPrint.Visible Then num = num + 1
        If cmdExport.Visible Then num = num + 1
        If cmdClose.Visible Then num = num + 1

        Dim spacing As Integer = 10
        Dim x As Integer = CInt((Me.Width - (cmdPrint.Width + spacing) * num - spacing) / 2)
        If cmdPrint.Visible Then
            cmdPrint.Left = x
            x = cmdPrint.Left + cmdPrint.Width + spacing
        End If
        If cmdExport.Visible Then
            cmdExport.Left = x
            x = cmdExport.Left + cmdExport.Width + spacing
        End If
        If cmdClose.Visible Then
            cmdClose.Left = x
            x = cmdClose.Left + cmdClose.Width + spacing
        End If
    End Sub

    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdPrint_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrint.Click
        ' Prints only if the dialog is confirmed; a failed print shows the report's own error
        ' message.
        If Report.ShowPrintDialog(True) Then
            If Not Report.Print(False) Then
                Call MsgBox("Print Failed" + vbNewLine + Report.ErrorMsg, MsgBoxStyle.OkOnly, "Error Message")
            End If
        End If
    End Sub

    Private Sub cmdExport_Click(sender As System.Object, e As System.EventArgs) Handles cmdExport.Click
        Dim exportFinished As Boolean

        ' Cancelling the export dialog does nothing; otherwise the user is told whether the export
        ' succeeded or failed.
        If Report.ShowExportDialog() Then
            exportFinished = Report.Export(False)

            If exportFinished Then
                MsgBox("Export Successful", MsgBoxStyle.OkOnly, "Neonatal Notes Manager")
            Else
                Call MsgBox("Export Failed" + vbNewLine + Report.ErrorMsg, MsgBoxStyle.OkOnly, "Error Message")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Overridden with an empty body, so none of the base class's closing logic runs for this form.
    ''' </summary>
    Protected Overrides Sub Form_Closing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs)
    End Sub

End Class
End Namespace
