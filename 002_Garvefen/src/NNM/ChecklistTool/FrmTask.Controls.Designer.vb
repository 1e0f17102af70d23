Imports Garvefen.Garvefen.Global_Subs
Namespace NNM.ChecklistTool
Partial Class FrmTask
	Inherits System.Windows.Forms.Form

	Friend WithEvents imgList As System.Windows.Forms.ImageList
	Friend WithEvents PnlScoreTree As System.Windows.Forms.Panel
	Friend WithEvents PnlChecklistTree As System.Windows.Forms.Panel
	Friend WithEvents txtCheckTime As ISOTextBox
	Friend WithEvents Label6 As ISOLabel
	Friend WithEvents txtCheckUserID As ISOTextBox
	Friend WithEvents Label5 As ISOLabel
	Friend WithEvents Label4 As ISOLabel
	Friend WithEvents Label3 As ISOLabel
	Friend WithEvents txtCheckComments As ISOTextBox
	Friend WithEvents PnlStart As System.Windows.Forms.Panel
	Friend WithEvents Label2 As ISOLabel
	Friend WithEvents txtStartTime As ISOTextBox
	Friend WithEvents Label1 As ISOLabel
	Friend WithEvents PnlCompletionDate As System.Windows.Forms.Panel
	Friend WithEvents Label8 As ISOLabel
	Friend WithEvents Label7 As ISOLabel
	Friend WithEvents txtCompletionTime As ISOTextBox
	Friend WithEvents lblHeader As ISOLabel
	Friend WithEvents cmdNext As ISOButton
	Friend WithEvents cmdPrevious As ISOButton
	Friend WithEvents cmbTaskName As ISOComboBox
	Friend WithEvents Label10 As ISOLabel
	Friend WithEvents PnlPerformedBy As System.Windows.Forms.Panel
	Friend WithEvents Label11 As ISOLabel
	Friend WithEvents txtCompletedUserID As ISOTextBox
	Friend WithEvents PnlSingleTask As System.Windows.Forms.Panel
	Friend WithEvents cmdSave As ISOButton
	Friend WithEvents cmdNew As ISOButton
	Friend WithEvents cmdEdit As ISOButton
	Friend WithEvents cmdDelete As ISOButton
	Friend WithEvents cmdCancel As ISOButton
	Friend WithEvents Label12 As ISOLabel
	Friend WithEvents txtTaskComments As ISOTextBox
	Friend WithEvents Label13 As ISOLabel
	Friend WithEvents chkResults As System.Windows.Forms.CheckedListBox
	Friend WithEvents dtStartDate As ISODateEdit
	Friend WithEvents dtDoneDate As ISODateEdit
	Friend WithEvents dtCheckDate As ISODateEdit
	Friend WithEvents cmdSaveAndClose As ISOButton
	Friend WithEvents cmdClose As ISOButton
	Friend WithEvents lblEntryExpected As ISOLabel
	Friend WithEvents lblUpdatedOn As ISOLabel
	Friend WithEvents lblUpdatedBy As ISOLabel
	Friend WithEvents lblUpdatedOnLbl As ISOLabel
	Friend WithEvents lblUpdatedByLbl As ISOLabel
	Friend WithEvents lblPerformedByName As ISOLabel
	Friend WithEvents lblCheckUserName As ISOLabel
	Friend WithEvents cmdHelp As ISOButton
	Friend WithEvents cmdNow As ISOButton
	Friend WithEvents Label16 As ISOLabel
End Class
End Namespace
