' A modal dialog for entering two lot numbers on a flowsheet intake entry. The constructor maps
' two text boxes to the entry's LotNumber1 and LotNumber2 through a control manager. Save reads
' the screen values back through that manager and returns OK. Close returns Cancel without reading
' them.
Imports Garvefen.NNM.modNNMForms

Namespace Flowsheet
Public Class frmLotNumber
    Inherits NNM.frmNNMPtBase
    Private Property CtlManager As NNM.NNMCtlManager
    Private Property currentEntry As mdlFlowsheetIntakes
    ''' <summary>
    ''' Ensures the first lot number box gets focus only on the first activation, not every time the
    ''' form is reactivated.
    ''' </summary>
    Dim FirstFocus As Boolean = True
    Public Sub New(ByVal currentEntry As mdlFlowsheetIntakes, ByVal editMode As FormModeEnum)
        MyBase.New(currentEntry.Infant, Nothing)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.currentEntry = currentEntry

        CtlManager = New NNM.NNMCtlManager(Me)
        With CtlManager
            .AddCtlStrategy(New NNM.CtlStrategyTextBox("LotNumber1", txtLotNumber))
            .AddCtlStrategy(New NNM.CtlStrategyTextBox("LotNumber2", txtLotNumber2))
        End With
        Me.CtlManager.Entity = currentEntry


        ' In display mode the inputs are locked and save is disabled, so the buttons can only end
        ' the dialog with Cancel.
        If editMode = FormModeEnum.DisplayMode Then
            CtlManager.DisableInputs()
            CmdClose.Text = "Close"
            CmdSaveandClose.Enabled = False
        End If



    End Sub


    Private Sub CmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdClose.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub CmdSaveandClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdSaveandClose.Click
        ' Screen values are read before the OK result is set and the form closes.
        Me.CtlManager.GetScreenValues()
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub frmBMBarcode_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If FirstFocus Then
            txtLotNumber.Focus()
            FirstFocus = False
        End If
    End Sub

    Private Sub CmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdHelp.Click
        Garvefen.NNM.NNMMisc.ShowNNMHelp(Me, "Feeding_Lot_Number_Screen.htm")
    End Sub



End Class
End Namespace
