' Declares the fields of a partial form class built on frmNNMPtBase: designer-managed controls, a
' security level, the current infant, one NNMCtlManager per data area, a load-complete flag, and a
' verification table with its adapter.
Imports IsoLookupClassLibrary
Imports C1.Win.C1TrueDBGrid

Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmNNMDemographicsOBHistory
    Inherits frmNNMPtBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets procedures with Handles clauses bind to these controls' events.
    ''' </summary>
    Friend WithEvents IsoLabel97 As ISOLabel
    Friend WithEvents tpSettings As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents txtSSN As ISOTextBoxSSN
    Friend WithEvents txtMotherSSN As ISOTextBoxSSN

    'security level
    Private _securityLevel As UserRoles.NNMPrivilegeSecuirtyLevel

    Public currentInfant As NNMInfant

    ''' <summary>
    ''' Reference fields start as Nothing until assigned.
    ''' </summary>
    Private infantModelCtlManager As NNMCtlManager
    Private infantlivebirthModelCtlManager As NNMCtlManager
    Private fetusModelCtlManager As NNMCtlManager
    Private pregnancyModelCtlManager As NNMCtlManager
    Private pregnancydeliverystatisticsModelCtlManager As NNMCtlManager
    Private pregnancymotherdemogModelCtlManager As NNMCtlManager
    Private pregnancycommentsModelCtlManager As NNMCtlManager
    Private motherModelCtlManager As NNMCtlManager

    ''' <summary>
    ''' A Boolean field starts as False.
    ''' </summary>
    Private FormLoadDone As Boolean

    Private dtDataVerifications As DataTable
    ''' <summary>
    ''' A DbDataAdapter can fill dtDataVerifications and write its changes back.
    ''' </summary>
    Private daDataVerifications As Common.DbDataAdapter

End Class
End Namespace
