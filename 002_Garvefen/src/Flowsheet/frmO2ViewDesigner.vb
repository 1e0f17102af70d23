Imports Garvefen.NNM

Namespace Flowsheet
''' <summary>
''' The grid designer over the draft O2 View grid (the one for a flowsheet without nursing when
''' NursingFlowsheetEnabled is off), under its own "frmO2ViewDesigner" feature lock.
''' </summary>
Public Class frmO2ViewDesigner
    Inherits frmGridDesigner

    Public Sub New()
        MyBase.New(DraftO2ViewGrid(), mdlTabDefinition.GetTab("O2View", True))
        Me.Name = "frmO2ViewDesigner"
        SupportsFeatureLock = True
    End Sub

    Private Shared Function DraftO2ViewGrid() As mdlGridDefinition
        Dim gd As mdlGridDefinition = mdlGridDefinition.GetGrid(If(CBool(NNMConfig.NNMConfigItem("NursingFlowsheetEnabled")), "O2View", "O2ViewNursingOff"), True)
        gd.LoadSplitAndColumnDefinitionsFromDatabase()
        Return gd
    End Function
End Class
End Namespace
