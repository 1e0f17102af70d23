' A picker dialog that loads every long-term provider into a combo box, shown by name and keyed by
' LongTermProviderID, and opens the provider edit form for the chosen entry or for a new one. The
' list is reloaded after each edit form closes. Users below full access cannot start a new entry.
Namespace NNM
Public Class frmLongTermProvidersEnterID
    Inherits frmNNMCfgBase

    Public Sub New()
        MyBase.New("frmLongTermProviders")

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If SecurityLevel < UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            cmdNew.Enabled = False
        End If

        Call FillComboBoxSQL(cmbLongTermProvider, ICLADO.GetConnection(), "SELECT * FROM LongTermProviders Order by name", "Name", "LongTermProviderID", False)
    End Sub
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' A DBNull value means nothing is selected, so no form opens, but the list below is still
        ' reloaded.
        If Not (IsDBNull(cmbLongTermProvider.Value)) Then
            Dim LongTermProviders As frmLongTermProviders
            LongTermProviders = New frmLongTermProviders(cmbLongTermProvider.Value.ToString, False)
            LongTermProviders.ShowDialog()

        End If
        Call FillComboBoxSQL(cmbLongTermProvider, ICLADO.GetConnection(), "SELECT * FROM LongTermProviders Order by name", "Name", "LongTermProviderID", False)
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Dim frmLongTermProviders As frmLongTermProviders

        frmLongTermProviders = New frmLongTermProviders(False)
        frmLongTermProviders.ShowDialog()
        ' Reloading here makes a newly saved provider appear in the picker.
        Call FillComboBoxSQL(cmbLongTermProvider, ICLADO.GetConnection(), "SELECT * FROM LongTermProviders Order by name", "Name", "LongTermProviderID", False)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
End Namespace
