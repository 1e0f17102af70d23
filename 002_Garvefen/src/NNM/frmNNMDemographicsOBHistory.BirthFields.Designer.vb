Namespace NNM
Partial Public Class frmNNMDemographicsOBHistory
    Inherits frmNNMPtBase

    Public WithEvents txtBirthOrder As ISONumericTextBox
    Public WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Public WithEvents gbString As System.Windows.Forms.GroupBox
    Friend WithEvents IsoLabel19 As ISOLabel
    Public WithEvents rbBirthWeightOpt2 As ISORadioButton
    Public WithEvents rbBirthWeightOpt1 As ISORadioButton
    Friend WithEvents IsoLabel21 As ISOLabel
    Public WithEvents txtBirthWeightOz As ISONumericTextBox
    Friend WithEvents IsoLabel20 As ISOLabel
    Public WithEvents txtBirthWeightLbs As ISONumericTextBox
    Public WithEvents txtBirthWeight As ISONumericTextBox
    Public WithEvents IsoLabel23 As ISOLabel
    Public WithEvents cmbBasisOfGestationalAge As ISOComboBox
    Friend WithEvents IsoLabel22 As ISOLabel
    Friend WithEvents txtGA As ISOTextBox
    Public WithEvents cmdBallard As ISOButton
    Public WithEvents IsoLabel24 As ISOLabel
    Public WithEvents cmbDBBirthHospital As ISOComboBox
    Public WithEvents IsoLabel25 As ISOLabel
    Public WithEvents cmbSizeVsGA As ISOComboBox
    Public WithEvents cmdGrowthChart As ISOButton
    Public WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents IsoLabel29 As ISOLabel
    Friend WithEvents IsoLabel30 As ISOLabel
    Public WithEvents txtBirthHeadCircIN As ISONumericTextBox
    Public WithEvents txtBirthHeadCircCM As ISONumericTextBox
    Friend WithEvents IsoLabel31 As ISOLabel
    Public WithEvents rbBirthHeadCircOpt2 As ISORadioButton
    Public WithEvents rbBirthHeadCircOpt1 As ISORadioButton
    Public WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents IsoLabel27 As ISOLabel
    Public WithEvents txtBirthLengthIN As ISONumericTextBox
    Public WithEvents txtBirthLengthCM As ISONumericTextBox
    Friend WithEvents IsoLabel28 As ISOLabel
    Public WithEvents rbBirthLengthOpt2 As ISORadioButton
    Public WithEvents rbBirthLengthOpt1 As ISORadioButton
    Public WithEvents grpDeliveryMethod As System.Windows.Forms.GroupBox
    Public WithEvents rbEmergCsect As ISORadioButton
    Public WithEvents rbCsection As ISORadioButton
    Public WithEvents rvVaginal As ISORadioButton
    Public WithEvents rbNotYetSpecified As ISORadioButton
    Friend WithEvents IsoLabel26 As ISOLabel
    Public WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents IsoLabel34 As ISOLabel
    Public WithEvents txtApgar10Min As ISONumericTextBox
    Friend WithEvents IsoLabel33 As ISOLabel
    Public WithEvents txtApgar5Min As ISONumericTextBox
    Friend WithEvents IsoLabel32 As ISOLabel
    Public WithEvents txtApgar1Min As ISONumericTextBox
    Public WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Public WithEvents chkFluidMeconium As ISOCheckbox
    Public WithEvents chkFluidBlood As ISOCheckbox
    Public WithEvents chkFluidClear As ISOCheckbox
    Public WithEvents tmMembraneRuptureTime As ISOTimeEdit
    Public WithEvents dtMembraneRuptureDate As ISODateEdit
    Public WithEvents IsoLabel35 As ISOLabel
    Public WithEvents IsoLabel36 As ISOLabel
    Public WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents txtMotherFirstName As ISOTextBox
    Friend WithEvents txtMotherMaidenName As ISOTextBox
End Class
End Namespace
