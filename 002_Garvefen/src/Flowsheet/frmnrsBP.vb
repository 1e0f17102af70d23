' A dialog for entering or viewing the blood pressure readings (cuff, arterial line and UAC) of a
' flowsheet vitals entry. The constructor binds each control to a column through strategies
' registered on an NNMCtlManager, and that manager's entity is the entry. The nine numeric boxes
' share one validating handler. When the config item is on, that handler holds values taken from
' the monitors at the entry's current revision. Save collects the screen values, formats the BP
' text on the same entry and returns OK, while Close returns Cancel.
Imports Garvefen.NNM
Imports Garvefen.Flowsheet.NrsVitals

Namespace Flowsheet
Public Class frmnrsBP
Inherits frmNNMPtBase
    Private Property CtlManager As NNMCtlManager
    Private Property currentEntry As mdlFlowsheetVitals1

#Region "Form Specific Initialization"
    Public Sub New(ByVal currentEntry As mdlFlowsheetVitals1, ByVal editMode As modNNMForms.FormModeEnum)
        ' currentEntry must not be Nothing, because its Infant is read here before any other step.
        MyBase.New(currentEntry.Infant, Nothing)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        Me.currentEntry = currentEntry

        ' The manager is built after InitializeComponent so that the controls it registers already
        ' exist.
        CtlManager = New NNMCtlManager(Me)

        With CtlManager
            'Register each control on the screen to a column in the backend database table.
            'A Control Strategy is an abstraction for each column to screen control translation
            .AddCtlStrategy(New CtlStrategyComboBoxFlowsheet("CuffSiteID", cmbCuff))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("CuffSyst", txtCuffSyst))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("CuffDias", txtCuffDias))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("CuffMean", txtCuffMean))
            .AddCtlStrategy(New CtlStrategyComboBoxFlowsheet("ArtSiteID", CmbArtLine))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("ArtSyst", txtArtSyst))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("ArtDias", txtArtDias))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("ArtMean", txtArtMean))
            ' Checkboxes carry the calibration flags, combo boxes carry site and observation IDs,
            ' and numeric boxes carry the pressures.
            .AddCtlStrategy(New CtlStrategyCheckBox("ArtCalib", chkArtLine))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("UACSyst", txtUACSyst))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("UACDias", txtUACDias))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("UACMean", txtUACMean))
            .AddCtlStrategy(New CtlStrategyCheckBox("UACCalib", ChkUAC))
            .AddCtlStrategy(New CtlStrategyComboBoxFlowsheet("ObsID", CmbBPObs))
        End With

        'Let the CtlManager know which NNMEntity is being modified with this screen.
        CtlManager.Entity = currentEntry

        'Add validating events
        AddHandler txtCuffSyst.Validating, AddressOf TextboxValidating
        ' Only ISONumericTextBox controls get this handler, because TextboxValidating casts its
        ' sender to that type.
        AddHandler txtCuffDias.Validating, AddressOf TextboxValidating
        AddHandler txtCuffMean.Validating, AddressOf TextboxValidating
        AddHandler txtArtSyst.Validating, AddressOf TextboxValidating
        AddHandler txtArtDias.Validating, AddressOf TextboxValidating
        AddHandler txtArtMean.Validating, AddressOf TextboxValidating
        AddHandler txtUACSyst.Validating, AddressOf TextboxValidating
        AddHandler txtUACDias.Validating, AddressOf TextboxValidating
        AddHandler txtUACMean.Validating, AddressOf TextboxValidating

        'If we are in view only mode, disable all inputs.
        If editMode = modNNMForms.FormModeEnum.DisplayMode Then
            ' In display mode only Close stays active, so the dialog can only return Cancel.
            CtlManager.DisableInputs()
            CmdClose.Text = "Close"
            CmdSaveandClose.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The sender's FieldBoundTo finds its strategy, which in turn supplies the column used to look
    ''' up the monitor audit data.
    ''' </summary>
    Private Sub TextboxValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If NNMConfig.NNMConfigItem("GarvefenMonitorsLockColumnsFromMonitor") Then
            If currentEntry.HasMonitorAuditData Then
                Dim ctlStrategy As ICtlStrategy = CtlManager.FindStrategy(DirectCast(sender, ISONumericTextBox).FieldBoundTo)
                Dim fieldData = currentEntry.GetMonitorAuditDataForField(currentEntry.TableName, ctlStrategy.FieldName)
                ' The lock applies only when the audit record's revision equals the entry's
                ' Revision. For example, a monitor value saved at revision 3 no longer blocks
                ' edits once the entry reaches revision 4.
                If fieldData IsNot Nothing AndAlso fieldData.RevisionNum = currentEntry.FieldInt("Revision") Then
                    'check if the entered value is equal to the value from the monitors
                    If DirectCast(sender, ISONumericTextBox).Text <> fieldData.ValueFromMonitor Then
                        'it's different...reset it and display an error
                        modMsgBox.MsgBox("This value is from the monitors interface and cannot be changed.", MsgBoxStyle.OkOnly, "Error")
                        ' If the monitor value was 60 and the user typed 65, the box goes back to
                        ' 60.
                        DirectCast(sender, ISONumericTextBox).Text = fieldData.ValueFromMonitor.ToString
                        ' Cancelling keeps focus on the box after its monitor value is put back.
                        e.Cancel = True
                    End If
                End If
            End If
        End If
    End Sub
#End Region

#Region "Command Button Click Event Handlers"
    Private Sub CmdClose_Click(sender As System.Object, e As System.EventArgs) Handles CmdClose.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CmdSaveandClose_Click(sender As System.Object, e As System.EventArgs) Handles CmdSaveandClose.Click
        ' Screen values are gathered through the manager, whose entity is currentEntry, before the
        ' BP text is formatted from that entry.
        CtlManager.GetScreenValues()
        modVitalsFunctions.FormatBPTextForVitalsRecord(currentEntry)
        ' Setting DialogResult to OK tells the caller to keep the changes on the entry.
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub
#End Region

End Class
End Namespace
