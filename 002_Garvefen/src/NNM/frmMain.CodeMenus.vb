' Handles the main form's menu commands: the exit item closes the form, and each code-maintenance
' item opens its own screen as a modal dialog, so the main form waits until that screen is closed.
Imports System.Data.SqlClient

Namespace NNM
Partial Public Class frmMain
    Inherits Garvefen.NNM.frmNNMCfgBase

    Private Sub mnuExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        ' Close raises the form's closing events, so a FormClosing handler can still cancel the
        ' exit.
        Me.Close()
    End Sub

    Private Sub mnuProblemCodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProblemCodes.Click
        Dim frm As New frmNNMDiagnosisEnterID()
        frm.ShowDialog()
        ' A form shown with ShowDialog is hidden, not disposed, when closed, so Dispose is called
        ' here to free it.
        frm.Dispose()
    End Sub

    Private Sub mnuProcedureCodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProcedureCodes.Click
        Dim frm As New frmNNMProcedureEnterID()
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub mnuFlowsheetCodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFlowsheetCodes.Click
        Dim frm As New frmNursingFlowsheetCodesMaintainChoose()
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub mnuGeneralTaskCodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGeneralTaskCodes.Click
        ' The task codes screen sits in the ChecklistTool namespace under Garvefen.NNM, so it is
        ' named in full.
        Dim frm As New Garvefen.NNM.ChecklistTool.FrmTaskCodes()
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MedicationAllergiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MedicationAllergiesToolStripMenuItem.Click
        ' Unlike the other items, no dialog is created or disposed here; the wrapper's ShowFrm
        ' method is called instead.
        Call New frmNNMMedicationCodesGenEnterIDWrap().ShowFrm()
    End Sub

End Class
End Namespace
