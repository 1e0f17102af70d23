' Verifies breast milk for an infant by comparing a scanned milk barcode with a scanned patient
' barcode and, when configuration asks for it, comparing the patient barcode with one of the
' infant's identifiers. The constructor binds both text boxes to the intake entry through a
' control manager, then refreshes the match labels, which every later text change refreshes again.
' Save and Close passes screen values to the control manager only after verification passes or the
' user agrees to clear both barcodes. Two configuration items decide whether the ID check runs and
' which identifier it uses.
Imports Garvefen.NNM

Namespace Flowsheet
Public Class frmBMBarcode
    Inherits NNM.frmNNMPtBase


    ''' <summary>
    ''' Only identical, non-empty texts count as a match; otherwise the getter falls through and
    ''' returns the default False, so two empty boxes give False.
    ''' </summary>
    Public ReadOnly Property BarcodeMatch() As Boolean
        Get
            If txtMilkBarcode.Text = txtPatientBarcode.Text AndAlso txtMilkBarcode.Text <> "" Then
                Return True
            End If
        End Get
    End Property

    ''' <summary>
    ''' With the ID check switched off, matching barcodes are enough; with it on, the patient
    ''' barcode must also equal the configured identifier.
    ''' </summary>
    Public ReadOnly Property VerificationCompleted() As Boolean
        Get
            If txtMilkBarcode.Text = txtPatientBarcode.Text AndAlso txtMilkBarcode.Text <> "" Then
                If CheckPatientID Then
                    If CheckPatientIDForMatch() Then
                        Return True
                    End If
                Else
                    Return True
                End If
            End If
        End Get
    End Property

    Private Property CtlManager() As NNMCtlManager

    Private Property currentEntry As mdlFlowsheetIntakes

    Public Sub New(ByVal currentEntry As mdlFlowsheetIntakes, ByVal editMode As modNNMForms.FormModeEnum)
        MyBase.New(currentEntry.Infant, Nothing)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.currentEntry = currentEntry

        ' Both text boxes are registered under the same "Barcode" name, so both are tied to the
        ' entry's barcode value.
        CtlManager = New NNMCtlManager(Me)
        With CtlManager
            .AddCtlStrategy(New CtlStrategyTextBox("Barcode", txtPatientBarcode))
            .AddCtlStrategy(New CtlStrategyTextBox("Barcode", txtMilkBarcode))
        End With
        CtlManager.Entity = currentEntry

        ' Display mode leaves the screen read-only, so saving is blocked and the close button is
        ' relabelled.
        If editMode = NNM.modNNMForms.FormModeEnum.DisplayMode Then
            CtlManager.DisableInputs()
            Me.CmdClose.Text = "Close"
            Me.CmdSaveandClose.Enabled = False
        End If

        ' The patient ID label appears only when the ID check is configured.
        If CheckPatientID Then
            lblPatientMatch.Visible = True
        Else
            lblPatientMatch.Visible = False
        End If

        ' Runs the change handler once so the labels show the state of the loaded values before
        ' any typing.
        txtPatientBarcode_TextChanged(txtPatientBarcode, Nothing)
    End Sub

    Private Sub CmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdClose.Click
        Me.DialogResult = DialogResult.Cancel

        Close()
    End Sub

    Private Sub CmdSaveandClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSaveandClose.Click
        ' A barcode mismatch needs confirmation; answering No keeps the dialog open.
        If Not (Me.BarcodeMatch) Then
            If MsgBox("The barcodes do not match, so the validation is incomplete.  Are you sure you want to leave this screen with the validation incomplete?" + vbCrLf + vbCrLf + "The barcode will NOT be saved.", MsgBoxStyle.YesNo, "Validation Incomplete") = MsgBoxResult.No Then
                Exit Sub
            Else
                ' Clearing both boxes before the save below means a blank barcode is stored
                ' instead of the mismatched ones.
                txtPatientBarcode.Text = ""
                txtMilkBarcode.Text = ""
            End If
        Else
            ' Matching barcodes can still fail when the configured identifier differs from the
            ' patient barcode.
            If CheckPatientID Then
                If Not CheckPatientIDForMatch() Then
                    If MsgBox("The patient barcode does not match the patient ID number, so the validation is incomplete.  Are you sure you want to leave this screen with the validation incomplete?" + vbCrLf + vbCrLf + "The barcode will NOT be saved.", MsgBoxStyle.YesNo, "Validation Incomplete") = MsgBoxResult.No Then
                        Exit Sub
                    Else
                        txtPatientBarcode.Text = ""
                        txtMilkBarcode.Text = ""
                    End If
                End If
            End If
        End If
        ' Reached only after verification passes or both boxes have been cleared.
        CtlManager.GetScreenValues()
        Me.DialogResult = DialogResult.OK

        Close()
    End Sub

    ''' <summary>
    ''' Selecting all text means the next scan replaces the old value instead of appending to it.
    ''' </summary>
    Private Sub txtMilkBarcode_Click(sender As Object, e As EventArgs) Handles txtMilkBarcode.Click, txtPatientBarcode.Click
        CType(sender, TextBox).SelectAll()
    End Sub

    Private Sub txtMilkBarcode_GotFocus(sender As Object, e As EventArgs) Handles txtMilkBarcode.GotFocus, txtPatientBarcode.GotFocus
        CType(sender, TextBox).SelectAll()
    End Sub

    Private Sub txtPatientBarcode_TextChanged(sender As Object, e As EventArgs) Handles txtPatientBarcode.TextChanged, txtMilkBarcode.TextChanged
        Dim BarcodeText As String = ""
        ' The "BARCODE: " prefix sets this label apart from the patient ID label, which is shown
        ' only when the check is on.
        If CheckPatientID Then
            BarcodeText = "BARCODE: "
        End If
        If Me.BarcodeMatch Then
            lblBarcodeMatch.Text = BarcodeText & "MATCH"
            lblBarcodeMatch.ForeColor = Color.Green
        Else
            lblBarcodeMatch.Text = BarcodeText & "NO MATCH"
            lblBarcodeMatch.ForeColor = Color.Red
        End If
        ' The patient label is updated even when it is hidden.
        If CheckPatientIDForMatch() Then
            lblPatientMatch.Text = "PATIENT ID: MATCH"
            lblPatientMatch.ForeColor = Color.Green
        Else
            lblPatientMatch.Text = "PATIENT ID: NO MATCH"
            lblPatientMatch.ForeColor = Color.Red
        End If
    End Sub

    Private ReadOnly Property CheckPatientID As Boolean
        Get
            ' The setting is read on every access, so each label refresh and each save sees the
            ' current configuration.
            Return GenericADO.DbBool(NNMConfig.NNMConfigItem("BreastMilkVerificationCheckPatientID"))
        End Get
    End Property

    Private Enum IDType
        MRN = 0
        BandNumber = 1
        AlternateID = 2
        AccountNumber = 3
    End Enum

    Private ReadOnly Property IDTypeTocheck As IDType
        Get
            ' Unrecognised text matches no case and returns the enum default 0, which is MRN, so
            ' the check then falls back to the medical record number.
            Dim Identifier As String = NNMConfig.NNMConfigItem("BreastMilkVerificationWhichID")
            Select Case Identifier
                Case "Medical Record Number"
                    Return IDType.MRN
                Case "Alternate ID"
                    Return IDType.AlternateID
                Case "Band Number"
                    Return IDType.BandNumber
                Case "Account Number"
                    Return IDType.AccountNumber
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Returns True only when the chosen identifier equals the patient barcode text. For example,
    ''' with MRN selected, a record number of "123" and a scanned "123" give True, while "0123"
    ''' gives False.
    ''' </summary>
    Private Function CheckPatientIDForMatch() As Boolean
        'Verify against the patient's ID Number
        Select Case IDTypeTocheck
            Case IDType.MRN
                If Me.Infant.MedicalRecordNumber <> txtPatientBarcode.Text Then
                    Return False
                End If
            Case IDType.AlternateID
                If Me.Infant.AlternateID <> txtPatientBarcode.Text Then
                    Return False
                End If
            Case IDType.BandNumber
                If Me.Infant.BandNumber <> txtPatientBarcode.Text Then
                    Return False
                End If
            Case IDType.AccountNumber
                If Me.Infant.ActiveAdmission.AccountNumber <> txtPatientBarcode.Text Then
                    Return False
                End If
            Case Else
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Patient barcode gets focus on the first activation only, so switching back to the window
    ''' does not move the cursor.
    ''' </summary>
    Private FirstFocus As Boolean = True
    Private Sub frmBMBarcode_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        If FirstFocus Then
            txtPatientBarcode.Focus()
            FirstFocus = False
        End If
    End Sub

    Private Sub CmdHelp_Click(sender As Object, e As EventArgs) Handles CmdHelp.Click
        ' Opens the help page for this screen.
        NNMMisc.ShowNNMHelp(Me, "Breast_Milk_Barcode_Verification_Screen.htm")
    End Sub
End Class
End Namespace
