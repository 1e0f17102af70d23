' Declares public WithEvents control fields for one part of the FrmPatientCentral partial class:
' labels, two buttons and a time editor, with no logic of their own.
#Region "  Imports  "

Imports NNMIS.Application.Processing.iApplication.Action
Imports NNMIS.Application.Processing.iPrint.CrystalReportProcessing
Imports NNMIS.Functions.COMC.Users.iUsers
Imports NNMIS.Functions.DA
Imports NNMIS.Functions.NNM.PatientRegistry.GarveFenData
Imports CrystalDecisions.CrystalReports.Engine
Imports C1.Win.C1Input
Imports C1.Win.C1Command
#End Region
Namespace NNM
Partial Public Class FrmPatientCentral
    Inherits frmNNMPtBase

    ''' <summary>
    ''' With WithEvents, other parts of this class can attach handlers through Handles clauses.
    ''' Assigning a new control to a field moves those handlers onto that new instance.
    ''' </summary>
    Public WithEvents Label2 As ISOLabel
    Public WithEvents Label3 As ISOLabel
    ''' <summary>
    ''' CmdNextDay and cmdPrevDay are the only ISOButton fields here.
    ''' </summary>
    Public WithEvents CmdNextDay As ISOButton
    Public WithEvents cmdPrevDay As ISOButton
    Public WithEvents lblName As ISOLabel
    Public WithEvents IsoLabel2 As ISOLabel
    Public WithEvents lblMRN As ISOLabel
    Public WithEvents IsoLabel3 As ISOLabel
    Public WithEvents lblBandNumber As ISOLabel
    Public WithEvents lblBandLabelLabel As ISOLabel
    Public WithEvents lblAlternateID As ISOLabel
    Public WithEvents lblAlternateIDLabel As ISOLabel
    ''' <summary>
    ''' tmTime is the only ISOTimeEdit field. Like every field here, it is Nothing until a control
    ''' is assigned, so reading it earlier throws a NullReferenceException.
    ''' </summary>
    Public WithEvents tmTime As ISOTimeEdit
    Public WithEvents lblCurrentRoom As ISOLabel
    Public WithEvents lblCurrentDeptLbl As ISOLabel
    Public WithEvents lblRoomStartDate As ISOLabel
    Public WithEvents lblDeptStartDeptLabel As ISOLabel
    Public WithEvents lblRoomEndDate As ISOLabel
    Public WithEvents lblDeptEndDeptLabel As ISOLabel
    Public WithEvents lblServiceEndDate As ISOLabel
    Public WithEvents IsoLabel4 As ISOLabel
    Public WithEvents lblServiceStartDate As ISOLabel
    Public WithEvents IsoLabel8 As ISOLabel
    Public WithEvents lblAccountNumber As ISOLabel
    Public WithEvents IsoLabel10 As ISOLabel
    Public WithEvents lblAttending As ISOLabel
    Public WithEvents IsoLabel6 As ISOLabel
    Public WithEvents lblResident As ISOLabel
    ''' <summary>
    ''' Because each field is Public, code outside the form can read or replace any of these
    ''' controls.
    ''' </summary>
    Public WithEvents IsoLabel9 As ISOLabel

End Class
End Namespace
