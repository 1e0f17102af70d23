' Shows a preview of one grid definition. The constructor builds a sample DataTable shaped by that
' definition, loads the preview grid into its container and fills the resolution combo. Later
' changes to resolution, zoom or form size each refresh the preview grid. Zoom is kept in the
' current user's setting, and FormLoaded keeps the zoom bar's initial value from being written
' back.
Imports System.Windows.Forms
Imports C1.Win.C1Input
Imports Garvefen.NNM
Imports Garvefen.Flowsheet

Namespace Flowsheet

Public Class frmGridPreview

    Private Property CurrentGridDef As mdlGridDefinition

    Private Property dtSampleData As DataTable = New DataTable
    Private Property FormLoaded As Boolean = False

    Public Sub New(gridToPreview As mdlGridDefinition)
        MyBase.New()

        CurrentGridDef = gridToPreview

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        modGridPreview.BuildGridPreviewInternalTableStructure(dtSampleData, CurrentGridDef)
        modGridPreview.LoadGridPreviewGrid(dtSampleData, CurrentGridDef, grpGridContainer)

        modGridPreview.SetupGridPreviewResolutionCombo(Me, cmbResolution)

    End Sub

    Private Sub frmGridPreview_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Set before FormLoaded becomes True, so the ValueChanged this raises only updates the
        ' label: a factor of 1.25 shows 125%, with no write-back or refresh.
        zoomBar.Value = NNM.NNMGlobals.CurrentUser.ZoomFactor * 100

        FormLoaded = True

    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        DialogResult = DialogResult.OK

        Close()
    End Sub


    Private Sub cmbResolution_ValueChanged(sender As Object, e As EventArgs) Handles cmbResolution.ValueChanged
        ' Empty combo text skips the resolution change, refresh and recentring.
        If (cmbResolution.Text <> "") Then
            modGridPreview.HandleResolutionChanged(Me, cmbResolution)

            modGridPreview.RefreshGridPreviewGrid(CurrentGridDef.Grid)

            modNNMForms.CenterToCurrentScreen(Me)
        End If
    End Sub


    Private Sub zoomBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles zoomBar.ValueChanged

        ' VB "/" yields a Double, so a bar value of 150 gives 1.5.
        Dim newZoomFactor As Double = (Me.zoomBar.Value / 100)

        '. The label gets updated right away
        Me.lblCurrentZoom.Text = Me.zoomBar.Value.ToString & "%"

        '. The form, grids and images do not get updated until the form has been loaded, so capture requests
        '. from the spin control until then
        If Me.FormLoaded Then

            NNMGlobals.CurrentUser.ZoomFactor = newZoomFactor

            modGridPreview.RefreshGridPreviewGrid(CurrentGridDef.Grid)
        End If
    End Sub

    Private Sub frmGridPreview_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        modGridPreview.RefreshGridPreviewGrid(CurrentGridDef.Grid)
    End Sub
End Class
End Namespace
