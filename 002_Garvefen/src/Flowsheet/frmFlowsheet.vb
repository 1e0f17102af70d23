' Declares the controls, menu items and form-level state for a flowsheet form that derives from
' frmNNMPtBase and implements ISupportsClinicalDataMenu; the WithEvents declarations let Handles
' clauses bind to these objects' events.
Imports C1.Win.C1Command
Imports C1.Win.C1Input
Imports C1.Win.C1Ribbon
Imports C1.Win.C1SuperTooltip
Imports C1.Win.C1TrueDBGrid
Imports Infragistics.Win.UltraWinTree
Imports Garvefen.Flowsheet.Controls
Imports Garvefen.NNM

Namespace Flowsheet

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFlowsheet
    Inherits frmNNMPtBase
    Implements ISupportsClinicalDataMenu

    ''' <summary>
    ''' Windows Forms designer container for non-visual components, so they can be disposed together
    ''' with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents fields stay reachable from anywhere in the assembly, and reassigning one
    ''' moves its Handles bindings to the new instance.
    ''' </summary>
    Friend WithEvents cmdHBarCut As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink1 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmdNutritionCalculatorIntakes As ISOFSButton
    Friend WithEvents grpOutputTotals As System.Windows.Forms.GroupBox
    Friend WithEvents lblUrineAsOf As ISOLabel
    Friend WithEvents txtUrinePerHour As ISOTextBox
    Friend WithEvents IsoLabel19 As ISOLabel
    Friend WithEvents txtUrine24 As ISOTextBox
    Friend WithEvents IsoLabel17 As ISOLabel
    Friend WithEvents txtOtherTubes As ISOTextBox
    Friend WithEvents IsoLabel21 As ISOLabel
    Friend WithEvents txtChestTubeL As ISOTextBox
    Friend WithEvents IsoLabel20 As ISOLabel
    Friend WithEvents txtChestTubeR As ISOTextBox
    Friend WithEvents IsoLabel18 As ISOLabel
    Friend WithEvents txtTubesCalcTotal As ISOTextBox
    Friend WithEvents IsoLabel23 As ISOLabel
    Friend WithEvents IsoLabel22 As ISOLabel
    Friend WithEvents cmdNutritionCalculatorOutputs As ISOFSButton
    Friend WithEvents grpIntakeTotals As System.Windows.Forms.GroupBox
    Friend WithEvents RibbonMenu1 As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents cmdBloodGases As ISOFSButton
    Friend WithEvents cmdBloodGasesO2View As ISOFSButton
    ''' <summary>
    ''' TrueDBGrid dropdown, which a grid column can use as its value list.
    ''' </summary>
    Friend WithEvents grdDropDownFeedingMethod As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
    Friend WithEvents grpO2View As System.Windows.Forms.GroupBox
    Friend WithEvents lblPreviousWeightDate As ISOLabel
    Friend WithEvents lblCurrentWeightDate As ISOLabel
    Friend WithEvents lblNoWorkingWeight As ISOLabel
    Friend WithEvents lblOutputNoWorkingWeight As ISOLabel
    Friend WithEvents lblFeedingPreference As ISOLabel

#Region "Module variables"
    Dim _formulas As DataTable
    Dim _feedingMethods As DataTable
    ''' <summary>
    ''' Integer field that reads as 0 until code assigns it.
    ''' </summary>
    Dim _singleSelectDefaultRowHeight As Integer
    ''' <summary>
    ''' DateTime field that holds DateTime.MinValue until assigned, so a read before assignment
    ''' gives that value rather than a missing value.
    ''' </summary>
    Dim _currentWorkingDateTime As DateTime

    ''' <summary>
    ''' Windows Forms MenuItem fields declared WithEvents so their Click events can be bound through
    ''' Handles; each is Nothing until created.
    ''' </summary>
    Dim WithEvents mnuInterfaceDocumentLogEntry As MenuItem
    Dim WithEvents mnuInterfaceView As MenuItem
    Dim WithEvents mnuSendToInterface As MenuItem
    Dim WithEvents mnuDocumentLog As MenuItem
    Dim WithEvents mnuInterfaceMonitors As MenuItem

    ''' <summary>
    ''' Reads as 0 until assigned.
    ''' </summary>
    Dim _savedDietRow As Integer

    '-This variable is used to keep track of the current grid the user is in
    '  to make sure they do not click on another row/cell if a modification is currently underway

    '-This variable is used to trap those events that should only occur
    '  AFTER the entire form has been loaded (inside MyNewLoad())

#End Region

    ''' <summary>
    ''' Nothing until an frmImportFromMonitor instance is assigned.
    ''' </summary>
    Dim frmMonitorImport As frmImportFromMonitor
    Private _datePickerDate As DateTime
    ''' <summary>
    ''' Boolean flags default to False, so each condition they track starts off.
    ''' </summary>
    Private _skipDatePickerValueChange As Boolean
    Private _dropdownRowSelected As Boolean

End Class
End Namespace
