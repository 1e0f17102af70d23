' Shows an infant's body mass index from the latest recorded weight and length. On load it locks
' both inputs for read-only users, reads the newest non-null weight from Vitals and newest
' unrevised length from NrsAssessments, computes the BMI and logs a view audit entry. Any later
' edit to either box recomputes it.
Namespace NNM
Public Class frmBMI
    Public Sub New(ByVal infant As NNMInfant, ByVal workingDate As Date)
        MyBase.New(infant, "")
        InitializeComponent()
    End Sub


    Private Sub frmBMI_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If NNMGlobals.CurrentUser.IsBreakGlassEnabled = True Then Me.Text += " - BreakGlass Privileges Initiated"
        If SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
            txtLength.Enabled = False
            txtWeight.Enabled = False
        End If
        ' Sorting by DataDate + DataTime descending makes top 1 the newest row; single quotes in
        ' the org id are doubled before it enters the SQL text.
        Dim Weight As Decimal = GenericADO.DbDec(ICLADO.ExecScalar("Select top 1 Weight from Vitals where  orgid = '" + Replace(NNMGlobals.CurrentUser.OrgID, "'", "''") + "' and PatientID = " + GenericADO.SQLInt(Infant.PatientID) + " and Weight is not null  order by DataDate + DataTime desc ", Nothing, False))
        txtWeight.Value = Weight
        Dim Length As Decimal = GenericADO.DbDec(ICLADO.ExecScalar("Select top 1 IntLength as Length from NrsAssessments where  orgid = '" + Replace(NNMGlobals.CurrentUser.OrgID, "'", "''") + "' and PatientID = " + GenericADO.SQLInt(Infant.PatientID) + " and Revised = 0  and IntLength is not null  order by DataDate + DataTime desc ", Nothing, False))
        txtLength.Value = Length
        CalculateBMI()
        clsNNMAudit.AuditNNMCreateViewRecord(Infant.PatientID, "BMI")
    End Sub

    Private Sub CalculateBMI()
        ' Length is treated as centimetres and weight as grams, so 50 and 3500 become 0.5 m and
        ' 3.5 kg, giving 3.5 / 0.25 = 14.0.
        Dim PtHeight As Decimal = GenericADO.DbDec(txtLength.Value) / 100
        Dim PtWeight As Decimal = GenericADO.DbDec(txtWeight.Value) / 1000
        ' A zero in either value shows 0 instead of a result, which also avoids dividing by a zero
        ' height.
        If PtHeight = 0 Or PtWeight = 0 Then
            lblBMI.Text = "BMI: 0"
            Exit Sub
        End If
        Dim PtBMI As Decimal = PtWeight / (PtHeight * PtHeight)
        lblBMI.Text = "BMI: " + PtBMI.ToStrISODecimalPlaces(1)
    End Sub

    Private Sub txtWeight_Change() Handles txtWeight.ValueChanged
        CalculateBMI()
    End Sub
    Private Sub txtLength_Change() Handles txtLength.ValueChanged
        CalculateBMI()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Cursor = Cursors.WaitCursor
        Me.Close()
    End Sub
    Private Sub CmdHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdHelp.Click
        NNMMisc.ShowNNMHelp(Me, "BMI_Calculator.htm")
    End Sub
End Class
End Namespace
