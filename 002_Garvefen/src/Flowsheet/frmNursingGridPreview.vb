' Shows a preview dialog for a flowsheet tab that holds a nursing-care grid and a wound grid, each
' filled from a sample table built from its grid definition. The constructor works out which of
' the tab's first two grid definitions is which, builds and loads both grids, then fills the
' resolution combo. Resolution changes, zoom changes and the end of a resize each resize both
' group boxes and refresh both grids. Zoom changes do this only after Load has set FormLoaded, and
' they also save the new zoom to CurrentUser.
Imports C1.Win.C1TrueDBGrid.C1TrueDBGrid
Imports Garvefen.NNM.NNMGlobals
Imports Garvefen.NNM
Imports Garvefen.Flowsheet.FlowsheetFunctions
Imports Garvefen.Flowsheet.FlowsheetGlobals
Imports C1.Win.C1TrueDBGrid


Namespace Flowsheet
Public Class frmNursingGridPreview
    Inherits Garvefen.NNM.frmNNMCfgBase

    Private Property TabDef As mdlTabDefinition

    Private Property dtSampleNCData As New DataTable
    Private Property dtSampleWoundData As New DataTable
    Private Property FormLoaded As Boolean = False

    Private Property NCGridDef As mdlGridDefinition
    Private Property WoundGridDef As mdlGridDefinition


    Public Sub New(ByVal parentTab As mdlTabDefinition)

        TabDef = parentTab

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If parentTab.GridDefinitions.Values.Item(0).DBTableName = "NrsNursingCares" Then
            NCGridDef = parentTab.GridDefinitions.Values.Item(0)
            WoundGridDef = parentTab.GridDefinitions.Values.Item(1)
        Else
            NCGridDef = parentTab.GridDefinitions.Values.Item(1)
            WoundGridDef = parentTab.GridDefinitions.Values.Item(0)
        End If


        BuildGridPreviewInternalTableStructure(dtSampleNCData, NCGridDef)
        BuildGridPreviewInternalTableStructure(dtSampleWoundData, WoundGridDef)

        LoadGridPreviewGrid(dtSampleNCData, NCGridDef, grpNCContainer)
        LoadGridPreviewGrid(dtSampleWoundData, WoundGridDef, grpWoundContainer)

        SetupGridPreviewResolutionCombo(Me, cmbResolution)

    End Sub

    Private Sub frmNursingGridPreview_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Setting the bar here fires zoomBar_ValueChanged while FormLoaded is still False, so only
        ' the label updates; e.g. a stored factor of 1.25 puts the bar at 125.
        zoomBar.Value = CurrentUser.ZoomFactor * 100
        FormLoaded = True
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ResizeMyGroupboxes()
        ' Both group boxes are sized together, against the flowsheet start time worked out from
        ' the current moment.
        SetGroupboxSizesForMultiGridFlowsheetTabs(NCGridDef, grpNCContainer, WoundGridDef, grpWoundContainer, DetermineFlowsheetStartDateTimeForDateTime(Now))
    End Sub

    Private Sub cmbResolution_ValueChanged(sender As Object, e As EventArgs) Handles cmbResolution.ValueChanged

        ' The handler does nothing while the combo text is empty.
        If Not cmbResolution.Text = "" Then
            HandleResolutionChanged(Me, cmbResolution)
            ResizeMyGroupboxes()
            RefreshGridPreviewGrid(NCGridDef.Grid)
            RefreshGridPreviewGrid(WoundGridDef.Grid)
            CenterToScreen()
        End If
    End Sub

    Private Sub zoomBar_ValueChanged(sender As Object, e As EventArgs) Handles zoomBar.ValueChanged
        ' For example, a bar value of 80 gives a zoom factor of 0.8.
        Dim newValueAsZoomFactor As Double = zoomBar.Value / 100.0

        lblCurrentZoom.Text = zoomBar.Value.ToString & "%"

        If FormLoaded Then
            CurrentUser.ZoomFactor = newValueAsZoomFactor

            ResizeMyGroupboxes()

            RefreshGridPreviewGrid(NCGridDef.Grid)
            RefreshGridPreviewGrid(WoundGridDef.Grid)
        End If
    End Sub

    Private Sub frmNursingGridPreview_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd

        ResizeMyGroupboxes()

        RefreshGridPreviewGrid(NCGridDef.Grid)
        RefreshGridPreviewGrid(WoundGridDef.Grid)

    End Sub

End Class
End Namespace
