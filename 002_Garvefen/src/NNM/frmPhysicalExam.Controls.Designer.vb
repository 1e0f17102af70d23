Namespace NNM
Partial Class frmPhysicalExam
    Inherits Garvefen.NNM.frmNNMStandardExam

    Public WithEvents lblPerformedBy As ISOLabel
    Public WithEvents IsoLabel4 As ISOLabel
    Public WithEvents cmdFind As ISOButton
    Public WithEvents txtPerformedBy As ISOTextBox
    Friend WithEvents tcPhysicalExam As ISOTabControl
    Friend WithEvents tpHeadandNeck As ISOTabPage
    Friend WithEvents tpChesandAbd As ISOTabPage
    Friend WithEvents tpExtremities As ISOTabPage
    Friend WithEvents tpNeuro As ISOTabPage
    Friend WithEvents tpComments As ISOTabPage
    Public WithEvents Label10 As ISOLabel
    Public WithEvents cmdNeck As ISOButton
    Public WithEvents IsoLabel6 As ISOLabel
    Public WithEvents cmdOropharynx As ISOButton
    Public WithEvents IsoLabel5 As ISOLabel
    Public WithEvents cmdNose As ISOButton
    Public WithEvents IsoLabel3 As ISOLabel
    Public WithEvents cmdEars As ISOButton
    Public WithEvents IsoLabel2 As ISOLabel
    Public WithEvents cmdEyes As ISOButton
    Public WithEvents IsoLabel1 As ISOLabel
    Public WithEvents cmdHead As ISOButton
    Public WithEvents cmdAnus As ISOButton
    Public WithEvents IsoLabel7 As ISOLabel
    Public WithEvents cmdHips As ISOButton
    Public WithEvents IsoLabel8 As ISOLabel
    Public WithEvents cmdGenitalia As ISOButton
    Public WithEvents IsoLabel9 As ISOLabel
    Public WithEvents cmdAbdomen As ISOButton
    Public WithEvents IsoLabel10 As ISOLabel
    Public WithEvents cmdHeart As ISOButton
    Public WithEvents IsoLabel11 As ISOLabel
    Public WithEvents cmdChest As ISOButton
    Public WithEvents IsoLabel12 As ISOLabel
    Public WithEvents cmdSkin As ISOButton
    Public WithEvents IsoLabel13 As ISOLabel
    Public WithEvents cmdExtremities As ISOButton
    Public WithEvents IsoLabel14 As ISOLabel
    Public WithEvents cmdGeneral As ISOButton
    Public WithEvents IsoLabel15 As ISOLabel
    Public WithEvents cmdReflexes As ISOButton
    Public WithEvents IsoLabel16 As ISOLabel
    Public WithEvents cmdSuckSwallow As ISOButton
    Public WithEvents IsoLabel17 As ISOLabel
    Public WithEvents cmdToneActivity As ISOButton
    Public WithEvents IsoLabel18 As ISOLabel
    Public WithEvents cmdBackSpine As ISOButton
    Public WithEvents IsoLabel19 As ISOLabel
    Public WithEvents txtComments As ISOTextBox
    Public WithEvents cmdCopyToNew As ISOButton
End Class
End Namespace
