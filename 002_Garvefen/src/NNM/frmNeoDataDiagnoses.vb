' Shows one NeoData patient's diagnoses in a grid and lets the user narrow them by status relative
' to a working date. On load, the grid's columns are built from NeoData field metadata. The
' patient's Diagnoses rows are then loaded into a DataView bound to the grid, and checking Active
' applies the first filter. The three status check boxes share one handler that rebuilds the
' view's RowFilter on every change, so filtering happens in memory without another query. The
' working date given to the constructor is the cutoff for every date comparison.
Namespace NNM
Public Class frmNeoDataDiagnoses
    Inherits frmNNMPtBase

    ''' <summary>
    ''' Supplies the NeoData name and the PatientID used to select the diagnosis rows.
    ''' </summary>
    Private _NDInfant As NeoData.NDInfant
    ''' <summary>
    ''' The view bound to the grid; CheckedChanged replaces its RowFilter, so it must exist before
    ''' any check box changes.
    ''' </summary>
    Private _dv As System.Data.DataView
    ''' <summary>
    ''' Cutoff date: end, inactive and start dates are each compared against it to decide which rows
    ''' are shown.
    ''' </summary>
    Private _workingDate As DateTime
    ''' <summary>
    ''' Set while CheckedChanged changes a check box itself, so the nested event it raises returns
    ''' at once instead of filtering twice.
    ''' </summary>
    Private _ignoreCheck As Boolean = False

    Public Sub New(ByVal NNMInfant As NNMInfant, ByVal NDInfant As NeoData.NDInfant, ByVal workingDate As DateTime)
        MyBase.New(NNMInfant, "NeoDataDiagnoses")
        InitializeComponent()
        _NDInfant = NDInfant
        _workingDate = workingDate
    End Sub

    Private Sub frmNeoDataDiagnoses_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Puts the name recorded in NeoData beside the medical record number from this program's
        ' infant record.
        Dim templateText As String = "Patient Identified in NeoData as {0}   MRN:  {1}"
        lblNDName.Text = String.Format(templateText, _NDInfant.FullName, Infant.MedicalRecordNumber)

        ' The order matters: columns must exist before binding, and FillGrd must set _dv before
        ' checking Active raises CheckedChanged, which writes _dv.RowFilter.
        InitGrd()
        FillGrd()
        chkActive.Checked = True
    End Sub

    Private Sub InitGrd()
        Dim sqlText As New System.Text.StringBuilder
        sqlText.AppendLine(" SELECT GroupFields.FieldName, ")
        sqlText.AppendLine("        GroupFields.Width, ")
        sqlText.AppendLine("        FieldParams.FieldType, ")
        sqlText.AppendLine("        FieldParams.FieldLabel, ")
        sqlText.AppendLine("        FieldParams.NumberFormat ")
        sqlText.AppendLine(" FROM   GroupFields ")
        sqlText.AppendLine("        INNER JOIN FieldParams ")
        sqlText.AppendLine("                ON GroupFields.FieldName = FieldParams.FieldName ")
        sqlText.AppendLine(" WHERE  GroupFields.GroupName = 'diagnoses' ")
        sqlText.AppendLine("        AND GroupFields.FormName = 'Problems and Diagnoses' ")
        sqlText.AppendLine("        AND GroupFields.FormType = 'NeoData' ")
        sqlText.AppendLine(" ORDER  BY FieldOrder ")
        Dim Dt As DataTable = Nothing
        ' Reads the column layout for the NeoData 'Problems and Diagnoses' diagnoses group in
        ' FieldOrder, one row per grid column.
        GenericADO.CreateAndFillDt(NeoData.NDInterop.NdCn, sqlText.ToString(), Dt, Nothing)

        Dim fieldname As String, fieldtype As Type, iColumn As Integer
        ' Clears existing display columns so the grid holds only the columns added below.
        grdDiagnoses.Splits(0).DisplayColumns.Clear()
        For Each aRow As DataRow In Dt.Rows
            ' FieldName holds a qualified name, and only the part after the first dot is kept as
            ' the bound column name; a value with no dot makes index 1 fail.
            fieldname = GenericADO.DbStr(aRow("FieldName")).Split(".")(1)
            Select Case fieldname.ToUpper
                ' Code columns get no grid column at all.
                Case "ICD9", "ICD10", "SNOMED"

                Case Else
                    Select Case GenericADO.DbStr(aRow("FieldType")).ToLower()
                        Case "list", "text"
                            fieldtype = GetType(String)
                        Case "date"
                            fieldtype = GetType(Date)
                        Case "time"
                            fieldtype = GetType(Date)
                        Case "integer"
                            fieldtype = GetType(Integer)
                        Case "real"
                            fieldtype = GetType(Double)
                        Case Else
                            ' Any field type outside the five handled here throws and stops the
                            ' form from loading.
                            Throw New InvalidOperationException("FieldType is invalid. " + GenericADO.DbStr(aRow("FieldType")).ToLower)
                    End Select

                    'Add Column to grid
                    iColumn = grdDiagnoses.Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn(GenericADO.DbStr(aRow("FieldLabel")), fieldname, fieldtype))
                    ' The index returned by Columns.Add also addresses the matching display column
                    ' in the first split.
                    Dim gridColumn As C1.Win.C1TrueDBGrid.C1DisplayColumn = grdDiagnoses.Splits(0).DisplayColumns(iColumn)
                    gridColumn.Visible = True
                    gridColumn.AllowSizing = True
                    gridColumn.Style.Trimming = StringTrimming.EllipsisCharacter
                    gridColumn.Style.WrapText = False
                    If fieldname.ToUpper.Equals("DIAGNOSIS") Then
                        ' The Diagnosis column is never narrower than 330: a stored width of 200
                        ' gives 330, while 400 stays 400.
                        gridColumn.Width = Math.Max(330, GenericADO.DbInt(aRow("Width")))
                    Else
                        gridColumn.Width = GenericADO.DbInt(aRow("Width"))
                    End If

                    Select Case GenericADO.DbStr(aRow("FieldType")).ToLower()
                        Case "list", "text"
                            gridColumn.HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                            gridColumn.Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                        Case "date"
                            gridColumn.HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                            gridColumn.Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                            gridColumn.DataColumn.NumberFormat = "M/d/yy"
                        Case "time"
                            gridColumn.HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                            gridColumn.Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                            gridColumn.DataColumn.NumberFormat = "HH:mm"
                        Case "integer"
                            gridColumn.HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                            gridColumn.Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                            gridColumn.DataColumn.NumberFormat = "###,###,###,##0."
                        Case "real"
                            gridColumn.HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                            gridColumn.Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                            gridColumn.DataColumn.NumberFormat = GenericADO.DbStr(aRow("NumberFormat"))
                        Case Else
                            Throw New InvalidOperationException("FieldType is invalid. " + GenericADO.DbStr(aRow("FieldType")).ToLower)
                    End Select
                    gridColumn = Nothing
            End Select
        Next
    End Sub

    Private Sub FillGrd()
        ' Loads all diagnoses for the patient; status filtering is left to the DataView.
        Dim sql As String = "Select * from Diagnoses where PatientID = " & _NDInfant.PatientID

        sql &= " ORDER BY StartDate, System, DiagnosisID"

        Dim Dt As DataTable = Nothing
        GenericADO.CreateAndFillDt(NeoData.NDInterop.NdCn, sql, Dt, Nothing)
        _dv = Dt.DefaultView
        ' Binding to _dv means later RowFilter changes show in the grid at once; the third
        ' argument keeps the columns built by InitGrd.
        grdDiagnoses.SetDataBinding(_dv, "", True)
    End Sub

    Private Sub CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkActive.CheckedChanged, chkResolved.CheckedChanged, chkInactive.CheckedChanged
        If _ignoreCheck Then
            Return
        End If

        ' At least one box always stays checked: clearing the last one re-checks Resolved if
        ' Active was cleared, otherwise Active, and this call goes on to filter with that new
        ' state.
        If chkActive.Checked = False And chkInactive.Checked = False And chkResolved.Checked = False Then
            _ignoreCheck = True
            If sender Is chkActive Then
                chkResolved.Checked = True
            Else
                chkActive.Checked = True
            End If
            _ignoreCheck = False
        End If

        ' When all three boxes are checked, no branch below matches and the filter stays empty, so
        ' only the start-date condition can limit rows.
        Dim RowFilter As String = ""

        ' Active means neither ended nor inactivated before the working date; with a working date
        ' of 3/10, a row ending 3/12 with no InactiveDate shows, and one ending 3/5 does not.
        If chkActive.Checked = True AndAlso chkResolved.Checked = False AndAlso chkInactive.Checked = False Then
            RowFilter = "((EndDate IS NULL OR EndDate >= " & NDDateTime.DateToSQL(_workingDate, True) & ") AND " & _
                "(InactiveDate IS NULL OR InactiveDate >= " & NDDateTime.DateToSQL(_workingDate, True) & "))"

        ElseIf chkActive.Checked = False AndAlso chkResolved.Checked = True AndAlso chkInactive.Checked = False Then
            ' Resolved means an end date earlier than the working date.
            RowFilter = "((EndDate IS NOT NULL) AND (EndDate < " & NDDateTime.DateToSQL(_workingDate, True) & "))"

        ElseIf chkActive.Checked = False AndAlso chkResolved.Checked = False AndAlso chkInactive.Checked = True Then
            ' Inactive means an inactive date earlier than the working date.
            RowFilter = "((InactiveDate IS NOT NULL) AND (InactiveDate < " & NDDateTime.DateToSQL(_workingDate, True) & "))"

        ElseIf chkActive.Checked AndAlso chkResolved.Checked AndAlso Not chkInactive.Checked Then
            RowFilter = "((EndDate IS NOT NULL) AND (EndDate < " & NDDateTime.DateToSQL(_workingDate, True) & ") OR " & _
                "(InactiveDate IS NULL OR InactiveDate >= " & NDDateTime.DateToSQL(_workingDate, True) & "))"


        ElseIf chkActive.Checked AndAlso Not chkResolved.Checked AndAlso chkInactive.Checked Then
            ' Active with Inactive keeps every diagnosis not ended before the working date,
            ' plus every diagnosis inactivated before it.
            RowFilter = "((EndDate IS NULL OR EndDate >= " & NDDateTime.DateToSQL(_workingDate, True) & ") OR " & _
                "(InactiveDate IS NOT NULL AND InactiveDate < " & NDDateTime.DateToSQL(_workingDate, True) & "))"

        ElseIf Not chkActive.Checked AndAlso chkResolved.Checked AndAlso chkInactive.Checked Then
            ' Resolved with Inactive keeps rows that either ended or were inactivated before the
            ' working date.
            RowFilter = "((EndDate IS NOT NULL AND EndDate < " & NDDateTime.DateToSQL(_workingDate, True) & ") OR " & _
                "(InactiveDate IS NOT NULL AND InactiveDate < " & NDDateTime.DateToSQL(_workingDate, True) & "))"


        End If

        With Infant.ActiveAdmission
            ' The start-date limit applies only while the active admission has no discharge date
            ' or its discharge comes after the working date.
            If Not .DischargeDate.HasValue OrElse .DischargeDate.Value > _workingDate Then
                ' Adds the start-date condition to the status filter with " AND ", hiding
                ' diagnoses that start after the working date, such as one starting 3/11 when the
                ' working date is 3/10.
                RowFilter = CCM("(StartDate <= " & NDDateTime.DateToSQL(_workingDate, True) & ")", RowFilter, " AND ")
            End If
        End With

        ' An empty filter string shows every loaded row.
        _dv.RowFilter = RowFilter
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' Opens the help topic for this screen.
        NNMMisc.ShowNNMHelp(Me, "Physician_Diagnoses_in_NeoData_Screen.htm")
    End Sub
End Class
End Namespace
