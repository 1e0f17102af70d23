''' <summary>
''' Medical staff ID box with a Find button that opens the staff look-up (with the given find
''' settings, or doctors by default) and puts the chosen ID in the box.
''' </summary>
Public Class ISOPhysicianPicker
    Inherits FlowLayoutPanel

    Public ReadOnly txtMedStaffID As New ISOTextBox
    Private WithEvents cmdFind As New ISOButton

    ''' <summary>
    ''' Holds the caller's find settings; while this is Nothing, the Find button falls back to the
    ''' current user's staff ID with the "D" argument.
    ''' </summary>
    Private _medStaffFindSettings As NNM.frmNNMMedStaffFindID.MedStaffFindSettings

    Public Sub New()
        MyBase.New()
        Me.AutoSize = True
        Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.WrapContents = False
        Me.Margin = New Padding(0)
        txtMedStaffID.Width = 80
        cmdFind.Text = "Find"
        cmdFind.Size = New Size(45, 20)
        Me.Controls.Add(txtMedStaffID)
        Me.Controls.Add(cmdFind)
    End Sub

    Public Property MedStaffFindSettings() As NNM.frmNNMMedStaffFindID.MedStaffFindSettings
        Get
            Return _medStaffFindSettings
        End Get
        Set(ByVal value As NNM.frmNNMMedStaffFindID.MedStaffFindSettings)
            _medStaffFindSettings = value
        End Set
    End Property

    Private Sub cmdFind_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFind.Click
        ' When the ID box is read-only, Find does nothing, so the look-up cannot overwrite a value
        ' the form has locked.
        If txtMedStaffID.ReadOnly Then Exit Sub
        Dim frm As NNM.frmNNMMedStaffFindID
        ' Settings given by the caller take priority; otherwise the look-up opens with the current
        ' user's medical staff ID and "D".
        If MedStaffFindSettings IsNot Nothing Then
            frm = New NNM.frmNNMMedStaffFindID(MedStaffFindSettings)
        Else
            frm = New NNM.frmNNMMedStaffFindID(NNM.NNMGlobals.CurrentUser.MedicalStaffID, "D")
        End If
        ' Using disposes the dialog on every path; the box changes only on OK, so Cancel keeps the
        ' old ID, and after a pick focus returns to the box.
        Using frm
            If frm.ShowDialog() = DialogResult.OK Then
                txtMedStaffID.Text = frm.FoundUserID
                txtMedStaffID.Focus()
            End If
        End Using
    End Sub

End Class
