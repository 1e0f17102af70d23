' Shows a preview dialog with two grids from a tab definition: an intake grid and its totals grid.
' The constructor works out which grid definition is the intake one. It then builds a local table
' for each grid, loads each grid into its group container and sets up the resolution combo.
' Changing the resolution or zoom, or finishing a resize, redraws both grids. A zoom change also
' stores the new factor on the current user once FormLoaded is set.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTree

Imports System.Math
Imports System.Data.SqlClient
Imports C1.Win.C1Ribbon
Imports C1.Win.C1Input


Namespace Flowsheet
Public Class frmIntakeGridPreview
    Inherits Garvefen.NNM.frmNNMCfgBase

#Region "Module Variables"

    Private Property TabDef As mdlTabDefinition
    'Local copy of the input datatable
    Private Property dtSampleIntakeData As New DataTable
    Private Property dtSampleIntakeTotalsData As New DataTable
    Private Property FormLoaded As Boolean = False
    Private Property IntakeGridDef As mdlGridDefinition
    Private Property IntakeTotalsGridDef As mdlGridDefinition

#End Region

#Region "Constructor"

    Public Sub New(ByVal parentTab As mdlTabDefinition)

        TabDef = parentTab
        InitializeComponent()

        'Figure out which one is the Intake grid by looking at the DBTableName
        If (parentTab.GridDefinitions.Values(0).DBTableName = "NrsIntakes") Then
            IntakeGridDef = parentTab.GridDefinitions.Values(0)
            IntakeTotalsGridDef = parentTab.GridDefinitions.Values(1)
        Else
            IntakeGridDef = parentTab.GridDefinitions.Values(1)
            IntakeTotalsGridDef = parentTab.GridDefinitions.Values(0)
        End If

        'Build out the two internal datatables
        BuildGridPreviewInternalTableStructure(dtSampleIntakeData, IntakeGridDef)
        BuildGridPreviewInternalTableStructure(dtSampleIntakeTotalsData, IntakeTotalsGridDef)
        LoadGridPreviewGrid(dtSampleIntakeData, IntakeGridDef, Me.grpIntakeContainer)
        LoadGridPreviewGrid(dtSampleIntakeTotalsData, IntakeTotalsGridDef, Me.grpTotalsContainer)
        


        'Setup the Resolution Combo Box
        SetupGridPreviewResolutionCombo(Me, cmbResolution)


    End Sub

#End Region

#Region "Events"

    Private Sub frmIntakeGridPreview_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim _zoomRatio As Integer

        ' ZoomFactor is kept as a fraction, e.g. 1.25 becomes 125 on the bar; any ValueChanged
        ' raised here runs while FormLoaded is still False, so it only updates the label.
        _zoomRatio = CType(Garvefen.NNM.NNMGlobals.CurrentUser.ZoomFactor * 100, Integer)
        Me.zoomBar.Value = _zoomRatio

        ' Set last so that only zoom changes made after loading are stored and redrawn.
        FormLoaded = True

    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

    '**********************************************************************************
    '* Procedure: cmbResolution_ValueChanged - Changes the resolution based on
    '*            combo box click
    '*********************************************************************************
    Private Sub cmbResolution_ValueChanged(sender As Object, e As EventArgs) Handles cmbResolution.ValueChanged

        ' An empty combo text skips the resolution change and the redraw.
        If Not (cmbResolution.Text = "") Then
            HandleResolutionChanged(Me, cmbResolution)
            RefreshGridPreviewGrid(IntakeGridDef.Grid)
            RefreshGridPreviewGrid(IntakeTotalsGridDef.Grid)
            ' Recentres the form after both grids are redrawn at the new resolution.
            Me.CenterToScreen()
        End If

    End Sub

    Private Sub zoomBar_ValueChanged(sender As Object, e As EventArgs) Handles zoomBar.ValueChanged

        ' For example, a bar value of 80 gives 0.8, which is stored as a Single on the current
        ' user.
        Dim _zoomRatio As Double = zoomBar.Value / 100
        Me.lblCurrentZoom.Text = zoomBar.Value.ToString & "%"

        If (FormLoaded) Then
            Garvefen.NNM.NNMGlobals.CurrentUser.ZoomFactor = CSng(_zoomRatio)
            RefreshGridPreviewGrid(IntakeGridDef.Grid)
            RefreshGridPreviewGrid(IntakeTotalsGridDef.Grid)
        End If


    End Sub

    ''' <summary>
    ''' Redraws once when resizing ends, not at every step of a drag.
    ''' </summary>
    Private Sub frmIntakeGridPreview_ResizeEnd(sender As Object, e As EventArgs) Handles MyBase.ResizeEnd

        RefreshGridPreviewGrid(IntakeGridDef.Grid)
        RefreshGridPreviewGrid(IntakeTotalsGridDef.Grid)
    End Sub

#End Region

End Class
End Namespace
