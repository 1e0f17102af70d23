' Previews two flowsheet grids, an IV grid and an IV entry grid, taken from one tab definition and
' shown in two group boxes. The constructor gives each grid an empty sample table shaped by its
' definition and loads it into its group box. A resolution combo, a zoom bar and the end of a form
' resize all resize the group boxes and then refresh both grids. The zoom bar also stores its
' value as the current user's zoom factor.
Imports System.Windows.Forms
Imports System.Runtime.CompilerServices
Imports C1.Win.C1TrueDBGrid
Imports Garvefen.NNM
Imports System.Math
Imports System.ComponentModel
Imports C1.Win.C1Command
Imports Garvefen.Flowsheet.FlowsheetFunctions
Imports C1.Win

Namespace Flowsheet
Public Class frmIVGridPreview
    Inherits frmNNMCfgBase

    Private Property TabDef As mdlTabDefinition
    Private Property dtSampleIVData As New DataTable
    Private Property dtSampleIVEntryData As New DataTable
    Private Property FormLoaded As Boolean = False
    Private Property IVGridDef As mdlGridDefinition
    Private Property IVEntryGridDef As mdlGridDefinition


    Sub New(ByVal parentTab As mdlTabDefinition)
        MyBase.New()

        TabDef = parentTab

        ' This call is required by the designer.
        InitializeComponent()

        ' The tab must hold at least two grid definitions; whichever of the first two is not named
        ' "NrsIVs" becomes the entry grid.
        If parentTab.GridDefinitions.Values(0).DBTableName = "NrsIVs" Then
            IVGridDef = parentTab.GridDefinitions.Values(0)
            IVEntryGridDef = parentTab.GridDefinitions.Values(1)
        Else
            IVGridDef = parentTab.GridDefinitions.Values(1)
            IVEntryGridDef = parentTab.GridDefinitions.Values(0)
        End If

        ' Each sample table is built from its definition before it is loaded into its group box.
        BuildGridPreviewInternalTableStructure(dtSampleIVData, IVGridDef)
        BuildGridPreviewInternalTableStructure(dtSampleIVEntryData, IVEntryGridDef)
        LoadGridPreviewGrid(dtSampleIVData, IVGridDef, Me.grpIVContainer)
        LoadGridPreviewGrid(dtSampleIVEntryData, IVEntryGridDef, Me.grpIVEntriesContainer)

        SetupGridPreviewResolutionCombo(Me, Me.cmbResolution)

    End Sub

    Private Sub frmIVGridPreview_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A zoom factor of 1.25 becomes 125. This fires zoomBar_ValueChanged while FormLoaded is
        ' still False, so only the label is updated.
        Me.zoomBar.Value = CInt(NNMGlobals.CurrentUser.ZoomFactor * 100.0F)

        Me.FormLoaded = True
    End Sub

    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Private Sub ResizeMyGroupboxes()
        ' Sizing uses the flowsheet start time worked out from the current time.
        SetGroupboxSizesForMultiGridFlowsheetTabs(IVGridDef, (Me.grpIVContainer), IVEntryGridDef, (Me.grpIVEntriesContainer), DetermineFlowsheetStartDateTimeForDateTime(Now))
    End Sub


    Private Sub cmbResolution_ValueChanged(sender As Object, e As EventArgs) Handles cmbResolution.ValueChanged

        ' An empty selection is ignored.
        If cmbResolution.Text <> "" Then
            HandleResolutionChanged(Me, Me.cmbResolution)

            ResizeMyGroupboxes()
            RefreshGridPreviewGrid(IVGridDef.Grid)
            RefreshGridPreviewGrid(IVEntryGridDef.Grid)
            Me.CenterToScreen()
        End If
    End Sub

    Private Sub zoomBar_ValueChanged(sender As Object, e As EventArgs) Handles zoomBar.ValueChanged
        ' VB "/" divides as floating point, so 85 gives 0.85.
        Dim iZoomFactor As Double = CDbl(Me.zoomBar.Value / 100)

        Me.lblCurrentZoom.Text = Me.zoomBar.Value.ToString + "%"
        If FormLoaded = True Then
            NNMGlobals.CurrentUser.ZoomFactor = CSng(iZoomFactor)
            ResizeMyGroupboxes()
            RefreshGridPreviewGrid(IVGridDef.Grid)
            RefreshGridPreviewGrid(IVEntryGridDef.Grid)
        End If

    End Sub

    ''' <summary>
    ''' ResizeEnd fires once when a drag finishes, so both grids are refreshed once, not at every
    ''' step.
    ''' </summary>
    Private Sub frmIVGridPreview_ResizeEnd(sender As Object, e As EventArgs) Handles MyBase.ResizeEnd
        ResizeMyGroupboxes()
        RefreshGridPreviewGrid(IVGridDef.Grid)
        RefreshGridPreviewGrid(IVEntryGridDef.Grid)
    End Sub

End Class

End Namespace
