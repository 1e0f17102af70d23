Namespace Flowsheet
Partial Class frmFlowsheet
    Inherits Garvefen.NNM.frmNNMPtBase

    Friend WithEvents cmdShowRevisedNrsAssessments As ISOFSButton
    Friend WithEvents cmdCancelNrsVitals As ISOFSButton
    Friend WithEvents cmdSaveNrsVitals As ISOFSButton
    Friend WithEvents cmdReviseNrsVitals As ISOFSButton
    Friend WithEvents cmdNewNrsVitals As ISOFSButton
    Friend WithEvents cmdShowRevisedNrsVitals As ISOFSButton
    Friend WithEvents cmdCancelNrsMonitors As ISOFSButton
    Friend WithEvents cmdSaveNrsMonitors As ISOFSButton
    Friend WithEvents cmdReviseNrsMonitors As ISOFSButton
    Friend WithEvents cmdNewNrsMonitors As ISOFSButton
    Friend WithEvents cmdShowRevisedNrsMonitors As ISOFSButton
    Friend WithEvents cmdViewCommentsNrsMonitors As ISOFSButton
    Friend WithEvents cmdViewCommentsNrsVitals As ISOFSButton
    Friend WithEvents cmdCancelNrsIntakes As ISOFSButton
    Friend WithEvents cmdSaveNrsIntakes As ISOFSButton
    Friend WithEvents cmdReviseNrsIntakes As ISOFSButton
    Friend WithEvents cmdNewNrsIntakes As ISOFSButton
    Friend WithEvents cmdShowRevisedNrsIntakes As ISOFSButton
    Friend WithEvents cmdViewCommentsNrsIntakes As ISOFSButton
    Friend WithEvents cmdViewCommentsNrsOutputs As ISOFSButton
    Friend WithEvents cmdCancelNrsOutputs As ISOFSButton
    Friend WithEvents cmdSaveNrsOutputs As ISOFSButton
    Friend WithEvents cmdReviseNrsOutputs As ISOFSButton
    Friend WithEvents cmdNewNrsOutputs As ISOFSButton
    Friend WithEvents cmdShowRevisedNrsOutputs As ISOFSButton
    Friend WithEvents cmdViewCommentsNrsAssessCVResps As ISOFSButton
    Friend WithEvents cmdCancelNrsAssessCVResps As ISOFSButton
    Friend WithEvents cmdSaveNrsAssessCVResps As ISOFSButton
    Friend WithEvents cmdReviseNrsAssessCVResps As ISOFSButton
    Friend WithEvents cmdNewNrsAssessCVResps As ISOFSButton
    Friend WithEvents cmdShowRevisedNrsAssessCVResps As ISOFSButton
    Friend WithEvents cmdViewCommentsNrsAssessments As ISOFSButton
    Friend WithEvents cmdCancelNrsNursingCares As ISOFSButton
    Friend WithEvents cmdSaveNrsNursingCares As ISOFSButton
    Friend WithEvents cmdReviseNrsNursingCares As ISOFSButton
    Friend WithEvents cmdNewNrsNursingCares As ISOFSButton
    Friend WithEvents cmdShowRevisedNrsNursingCares As ISOFSButton
    Friend WithEvents cmdViewCommentsNrsNursingCares As ISOFSButton
    Friend WithEvents cmdViewCommentsNrsWounds As ISOFSButton
    Friend WithEvents cmdShowRevisedNrsWounds As ISOFSButton
    Friend WithEvents cmdCancelNrsWounds As ISOFSButton
    Friend WithEvents cmdSaveNrsWounds As ISOFSButton
    Friend WithEvents cmdReviseNrsWounds As ISOFSButton
    Friend WithEvents cmdNewNrsWounds As ISOFSButton
    Friend WithEvents cmdCancelNrsEnvironments As ISOFSButton
    Friend WithEvents cmdSaveNrsEnvironments As ISOFSButton
    Friend WithEvents cmdReviseNrsEnvironments As ISOFSButton
    Friend WithEvents cmdNewNrsEnvironments As ISOFSButton
    Friend WithEvents cmdShowRevisedNrsEnvironments As ISOFSButton
    Friend WithEvents cmdViewCommentsNrsEnvironments As ISOFSButton
    Friend WithEvents cmdCancelNrsParentCares As ISOFSButton
    Friend WithEvents cmdSaveNrsParentCares As ISOFSButton
    Friend WithEvents cmdReviseNrsParentCares As ISOFSButton
    Friend WithEvents cmdNewNrsParentCares As ISOFSButton
    Friend WithEvents cmdShowRevisedNrsParentCares As ISOFSButton
    Friend WithEvents cmdViewCommentsNrsParentCares As ISOFSButton
End Class
End Namespace
