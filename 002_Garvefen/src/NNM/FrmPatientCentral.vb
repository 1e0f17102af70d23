' Declares the designer-managed part of a patient form that derives from frmNNMPtBase and
' implements ISupportsClinicalDataMenu. It holds the form's disposal logic, its component
' container, a menu strip with its menu items, and one public constant. Each menu item is a Friend
' WithEvents field, so event handlers can attach to it with Handles clauses.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient
Imports Garvefen.IsoBusinessLayer
Imports Garvefen.IsoSupportLayer
Imports Garvefen.Flowsheet.ClassSpecifications
Imports Garvefen.IsoUserPrefs
Imports Garvefen.IsoEnums
Imports Garvefen.NNM


Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmPatientCentral
    Inherits Garvefen.NNM.frmNNMPtBase
    Implements ISupportsClinicalDataMenu

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base class still releases its resources even if disposing the
        ' component container throws.
        Try
            ' Components are released only on an explicit Dispose call (disposing True), not
            ' during finalization. The null check covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Must run last so the inherited form tears down its own handles and controls after
            ' this class's components are gone.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The menu strip holds the remaining ToolStripMenuItem fields below. Because they are
    ''' WithEvents, replacing a field's instance moves any Handles-bound event wiring to the new
    ''' object.
    ''' </summary>
    Friend WithEvents mnuMainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuAllClinicalData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLabs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExams As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGeneralTasksMain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFlowsheets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNursingFlowsheet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEventFlowsheets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuQuickView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLabsView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuo2TherapyView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GrowthChartsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDischargePlanning As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuServiceStays As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PregnancyHistoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PatientEducationResourcesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewGeneralTasks As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClassifications As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInformationEvents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReports As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInterface As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ThisScreenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReferences As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OurHelpDocumentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNutritionCalculator As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuLogout As System.Windows.Forms.ToolStripMenuItem

#Region "Constants"
    ''' <summary>
    ''' A Const is implicitly Shared, so other code can read this value through the class name
    ''' without creating the form.
    ''' </summary>
    Public Const NUM_USER_DEFINED_BUTTONS_AVAILABLE_PATIENT_CENTRAL_SCREEN As Integer = 7
#End Region
#Region "Variables"

    'Need to prevent access of the screen until the initial menu is "removed" in preparation for readmit.
#End Region
End Class
End Namespace
