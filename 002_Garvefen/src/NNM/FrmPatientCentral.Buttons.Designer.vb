Namespace NNM
Partial Class FrmPatientCentral
    Inherits frmNNMPtBase


    Public WithEvents lblPediatrician As ISOLabel
    Public WithEvents IsoLabel12 As ISOLabel
    Public WithEvents lblLastNurse As ISOLabel
    Public WithEvents lblLastNurseCaption As ISOLabel
    Public WithEvents lblDisposition As ISOLabel
    Public WithEvents lblDispositionLabel As ISOLabel
    Friend WithEvents mnuNeoDataNotes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNeoDataDiagnoses As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents cmdNewNote As ISOButton
    Public WithEvents cmdEditNote As ISOButton
    Public WithEvents cmdViewNote As ISOButton
    Public WithEvents cmdCopyNote As ISOButton
    Public WithEvents cmdDeleteNote As ISOButton
    Public WithEvents cmdShowRevision As ISOButton
    Public WithEvents cmdReset As ISOButton
    Friend WithEvents grpPatientNotes As System.Windows.Forms.Panel

    Public WithEvents cmdUserButton1 As ISOButton
    Public WithEvents cmdUserButton2 As ISOButton
    Public WithEvents cmdUserButton3 As ISOButton
    Public WithEvents cmdUserButton4 As ISOButton
    Public WithEvents cmdUserButton5 As ISOButton
    Public WithEvents cmdUserButton6 As ISOButton
    Public WithEvents cmdUserButton7 As ISOButton
    Friend WithEvents ServiceStaySummaryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SignoutSheetCommentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotesLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BatchSignedNotesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BatchFlowsheetReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GeneralTasksReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EventFlowsheetsReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UserDefinedReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AuditTrailToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents cmdAdmit As ISOButton
    Public WithEvents cmdReassign As ISOButton
    Public WithEvents lblDispositionLine2 As ISOLabel
    Public WithEvents cmdReverseDischarge As ISOButton
    Public WithEvents cmdDischargePatient As ISOButton
    Public WithEvents cmdTransfer As ISOButton
    Public WithEvents cmdMotherPreg As ISOButton
    Public WithEvents cmdReminders As ISOButton
    Public WithEvents lblDOL As ISOLabel
    Public WithEvents lblWeights As ISOLabel
    Friend WithEvents GrowthChartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HeadCircumferenceChartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LengthChartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DocumentsLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
