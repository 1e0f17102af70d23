Namespace NNM
''' <summary>
''' Finds a medication code: the medication list, where Select (or a double click) closes with OK and the chosen
''' row's code in SelectedMedicationCodeID. In set-up mode the list can also be added to and saved.
''' </summary>
Public Class frmNNMMedicationFindID
    Inherits frmCodeListEditor

    Public Property SelectedMedicationCodeID As String = ""

    Public Sub New(ByVal SetupMode As Boolean)
        MyBase.New("MedicationCodes", "MedicationCodeID", "Find Medication")
        PermissionID = If(SetupMode, "frmMedication", "")
        cmdNew.Visible = SetupMode
        cmdSave.Visible = SetupMode
        Dim cmdSelect As New Button With {.Text = "Select"}
        cmdClose.Parent.Controls.Add(cmdSelect)
        grdList.ReadOnly = Not SetupMode
        AddHandler cmdSelect.Click, Sub() SelectCurrent()
        AddHandler grdList.CellDoubleClick, Sub() SelectCurrent()
    End Sub

    Private Sub SelectCurrent()
        If grdList.CurrentRow Is Nothing Then Exit Sub
        SelectedMedicationCodeID = DbStr(grdList.CurrentRow.Cells(KeyColumn).Value)
        DialogResult = DialogResult.OK
    End Sub
End Class
End Namespace
