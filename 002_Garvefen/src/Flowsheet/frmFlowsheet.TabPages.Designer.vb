Namespace Flowsheet
    Partial Class frmFlowsheet
        Inherits Garvefen.NNM.frmNNMPtBase
        Implements Garvefen.NNM.ISupportsClinicalDataMenu

#Region "Flowsheet Tabstrip Tabs"
        Friend WithEvents tabFSTabs As C1.Win.C1Command.C1DockingTab
        Friend WithEvents tabNrsIVEntries As C1.Win.C1Command.C1DockingTabPage
        Friend WithEvents tabNrsVitals As C1.Win.C1Command.C1DockingTabPage
        Friend WithEvents tabNrsMonitors As C1.Win.C1Command.C1DockingTabPage
        Friend WithEvents tabO2View As C1.Win.C1Command.C1DockingTabPage
        Friend WithEvents tabNrsIntakes As C1.Win.C1Command.C1DockingTabPage
        Friend WithEvents tabNrsOutputs As C1.Win.C1Command.C1DockingTabPage
        Friend WithEvents tabNrsAssessCVResps As C1.Win.C1Command.C1DockingTabPage
        Friend WithEvents tabNrsAssessments As C1.Win.C1Command.C1DockingTabPage
        Friend WithEvents tabNrsNursingCares As C1.Win.C1Command.C1DockingTabPage
        Friend WithEvents tabNrsEnvironments As C1.Win.C1Command.C1DockingTabPage
        Friend WithEvents tabNrsParentCares As C1.Win.C1Command.C1DockingTabPage
        Friend WithEvents tabNrsABs As C1.Win.C1Command.C1DockingTabPage
#End Region
        Friend WithEvents grpNrsAssessments As System.Windows.Forms.GroupBox
        Friend WithEvents txtCommentsNrsAssessments As System.Windows.Forms.TextBox
        Friend WithEvents grpNrsVitals As System.Windows.Forms.GroupBox
        Friend WithEvents txtCommentsNrsVitals As System.Windows.Forms.TextBox
        Friend WithEvents Label5 As System.Windows.Forms.Label
        Friend WithEvents grpNrsMonitors As System.Windows.Forms.GroupBox
        Friend WithEvents txtCommentsNrsMonitors As System.Windows.Forms.TextBox
        Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
        Friend WithEvents hoverBar As C1.Win.C1Command.C1ToolBar
        Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
        Friend WithEvents cmdhoverbarSave As C1.Win.C1Command.C1Command
        Friend WithEvents cmdhoverbarClearAll As C1.Win.C1Command.C1Command
        Friend WithEvents grpNrsIntakes As System.Windows.Forms.GroupBox
        Friend WithEvents txtCommentsNrsIntakes As System.Windows.Forms.TextBox
        Friend WithEvents grpNrsOutputs As System.Windows.Forms.GroupBox
        Friend WithEvents txtCommentsNrsOutputs As System.Windows.Forms.TextBox
        Friend WithEvents grpNrsAssessCVResps As System.Windows.Forms.GroupBox
        Friend WithEvents txtCommentsNrsAssessCVResps As System.Windows.Forms.TextBox
        Friend WithEvents grpNrsNursingCares As System.Windows.Forms.GroupBox
        Friend WithEvents txtCommentsNrsNursingCares As System.Windows.Forms.TextBox
        Friend WithEvents grpNrsWounds As System.Windows.Forms.GroupBox
        Friend WithEvents txtCommentsNrsWounds As System.Windows.Forms.TextBox
        Friend WithEvents grpNrsEnvironments As System.Windows.Forms.GroupBox
        Friend WithEvents txtCommentsNrsEnvironments As System.Windows.Forms.TextBox
        Friend WithEvents grpNrsParentCares As System.Windows.Forms.GroupBox
        Friend WithEvents txtCommentsNrsParentCares As System.Windows.Forms.TextBox
        Friend WithEvents grpNrsABs As System.Windows.Forms.GroupBox
        Friend WithEvents txtCommentsNrsABs As System.Windows.Forms.TextBox

#Region "CustomControlOnFS"
        Friend WithEvents cmdClose As ISOFSButton
        Friend WithEvents cmdLockScreen As ISOFSButton
        Friend WithEvents cmdPrint As ISOFSButton
        Friend WithEvents cmdInterface As ISOFSButton
        Friend WithEvents cmdReferences As ISOFSButton
        Friend WithEvents cmdHelp As ISOFSButton
        Friend WithEvents cmdNextDay As ISOFSButton
        Friend WithEvents cmdPreviousDay As ISOFSButton
        Friend WithEvents cmdCancelNrsAssessments As ISOFSButton
        Friend WithEvents cmdSaveNrsAssessments As ISOFSButton
        Friend WithEvents cmdReviseNrsAssessments As ISOFSButton
        Friend WithEvents cmdNewNrsAssessments As ISOFSButton
#End Region

    End Class
End Namespace
