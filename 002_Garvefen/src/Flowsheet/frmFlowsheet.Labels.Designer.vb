Namespace Flowsheet
Partial Class frmFlowsheet
    Inherits Garvefen.NNM.frmNNMPtBase
    Implements Garvefen.NNM.ISupportsClinicalDataMenu

    Friend WithEvents cmdCancelNrsABs As Garvefen.Flowsheet.ISOFSButton
    Friend WithEvents cmdSaveNrsABs As Garvefen.Flowsheet.ISOFSButton
    Friend WithEvents cmdReviseNrsABs As Garvefen.Flowsheet.ISOFSButton
    Friend WithEvents cmdNewNrsABs As Garvefen.Flowsheet.ISOFSButton
    Friend WithEvents cmdShowRevisedNrsABs As Garvefen.Flowsheet.ISOFSButton
    Friend WithEvents cmdViewCommentsNrsABs As Garvefen.Flowsheet.ISOFSButton
    Friend WithEvents lblPatientName As Garvefen.ISOLabel
    Friend WithEvents lblMRN As Garvefen.ISOLabel
    Friend WithEvents Label1 As Garvefen.ISOLabel
    Friend WithEvents Label2 As Garvefen.ISOLabel
    Friend WithEvents lblNrsVitalsComments As Garvefen.ISOLabel
    Friend WithEvents lblNrsMonitorsComments As Garvefen.ISOLabel
    Friend WithEvents lblNrsIntakesComments As Garvefen.ISOLabel
    Friend WithEvents lblNrsOutputsComments As Garvefen.ISOLabel
    Friend WithEvents lblNrsAssessCVRespsComments As Garvefen.ISOLabel
    Friend WithEvents lblNrsAssessmentsComments As Garvefen.ISOLabel
    Friend WithEvents lblNrsWounds1Comments As Garvefen.ISOLabel
    Friend WithEvents lblNrsNursingCaresComments As Garvefen.ISOLabel
    Friend WithEvents lblNrsEnvironmentsComments As Garvefen.ISOLabel
    Friend WithEvents lblNrsParentInteractionsComments As Garvefen.ISOLabel
    Friend WithEvents lblNrsABsComments As Garvefen.ISOLabel
    Friend WithEvents C1StatusBar1 As C1.Win.C1Ribbon.C1StatusBar
    Friend WithEvents fsDatePicker As C1.Win.C1Ribbon.RibbonDatePicker
    Friend WithEvents zoomBar As C1.Win.C1Ribbon.RibbonTrackBar
    Friend WithEvents lblCurrentZoom As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents txtMLKg24Hr As ISOTextBox
    Friend WithEvents IsoLabel12 As ISOLabel
    Friend WithEvents txtGIR As ISOTextBox
    Friend WithEvents lblGIR As ISOLabel
    Friend WithEvents txtWeightWorking As ISOTextBox
    Friend WithEvents IsoLabel10 As ISOLabel
    Friend WithEvents txtCalKg24hr As ISOTextBox
    Friend WithEvents IsoLabel13 As ISOLabel
    Friend WithEvents IsoLabel16 As ISOLabel
    Friend WithEvents IsoLabel15 As ISOLabel
    Friend WithEvents IsoLabel14 As ISOLabel
    Friend WithEvents cmdNutritionCalculator As Garvefen.Flowsheet.ISOFSButton
    Friend WithEvents cmdWeight As Garvefen.Flowsheet.ISOFSButton
    Friend WithEvents tip As C1.Win.C1SuperTooltip.C1SuperTooltip
    Friend WithEvents lblTimeframe As ISOLabel
    Friend WithEvents cmdHBarSave As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink4 As C1.Win.C1Command.C1CommandLink
End Class
End Namespace
