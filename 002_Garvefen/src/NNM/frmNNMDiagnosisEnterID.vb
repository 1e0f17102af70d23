' Lets the user enter a diagnosis ID and open the diagnosis form for it. OK checks that the
' trimmed ID exists in ProblemCodes before opening frmNNMDiagnosis with it, New opens that form
' with no ID, and Find shows the search form. All child forms are shown modally, so this form
' waits until they close.
Imports System.Data.SqlClient
Imports C1.Win.C1TrueDBGrid

Namespace NNM
Public Class frmNNMDiagnosisEnterID

#Region "Preset method Code - Do not alter"
    Public Sub New()
        'Initialise the main form
        MyBase.New("frmProblem")
        InitializeComponent()
        ' Only users at full access may create a diagnosis; the other buttons stay enabled.
        If SecurityLevel < UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            cmdNew.Enabled = False
        End If
    End Sub
#End Region

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Blank or whitespace-only input makes OK do nothing.
        If txtDiagnosisID.Text.Trim.Length <> 0 Then
            If txtDiagnosisID.Text.Contains("'") Then
                MsgBox("The Diagnosis ID cannot contain the single quote (') character.", MsgBoxStyle.OkOnly, "Error Message")
                txtDiagnosisID.Focus()
            Else
                If Me.ValidateInput = True Then
                    Dim frmNNMDiagnosis As New frmNNMDiagnosis(txtDiagnosisID.Text.Trim)
                    frmNNMDiagnosis.ShowDialog()
                Else
                    MsgBox("Diagnosis ID " + txtDiagnosisID.Text.Trim() + " was not found.", MsgBoxStyle.OkOnly, "Error Message")
                End If
            End If
        End If
    End Sub

    Protected Function ValidateInput() As Boolean
        ' The query yields 1 when a ProblemCodes row matches the trimmed ID and no row otherwise;
        ' DbBool turns that scalar into the result.
        Return GenericADO.DbBool(ICLADO.ExecScalar("Select TOP 1 1 from ProblemCodes where ProblemCodeID = " + GenericADO.SQLStr(txtDiagnosisID.Text.Trim()), Nothing, False))
    End Function

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Dim frmNNMDiagnosis As New frmNNMDiagnosis()
        frmNNMDiagnosis.ShowDialog()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDiagnosisFindId_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDiagnosisFind.Click
        'Launch the diagnosis search form
        Dim frmNNMDiagnosisFindId As New frmNNMDiagnosisFindID(True)

        frmNNMDiagnosisFindId.ShowDialog()
    End Sub
End Class
End Namespace
