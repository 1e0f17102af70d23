Namespace NNM
' The code lists the clinical screens open, each the plain code-list editor over its table and key.

Public Class frmNNMMedicationEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("MedicationCodes", "MedicationCodeID", "Medications")
        PermissionID = "frmMedication"
    End Sub
End Class

Public Class frmNNMMedicationCodesGenEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("MedicationCodesGeneral", "Code", "Medication General Codes")
        PermissionID = "frmMedicationCodesGen"
    End Sub
End Class

''' <summary>
''' The data points of one data extract.
''' </summary>
Public Class frmDataExtractDataPoints
    Inherits frmCodeListEditor
    Public Sub New(ByVal DataExtractID As Integer, ByVal ExtractDescription As String)
        MyBase.New("DataExtractDataPoints", "DataExtractDataPointID", "Data Points - " & ExtractDescription, "DataExtractID", DataExtractID)
        ' The data point is picked by its description from the data point codes the extract computes.
        AddHandler Load, Sub()
                             If List Is Nothing Then Exit Sub
                             Dim codes As DataTable = Nothing
                             ICLADO.CreateAndFillDt("SELECT DataPointCodeID, DataPointDescription FROM DataPointCodes ORDER BY DataPointDescription", codes, Nothing)
                             Dim at As Integer = grdList.Columns("DataPointCodeID").Index
                             grdList.Columns.RemoveAt(at)
                             grdList.Columns.Insert(at, New DataGridViewComboBoxColumn With {.Name = "DataPointCodeID", .DataPropertyName = "DataPointCodeID", .HeaderText = "DataPointCodeID",
                                                    .DataSource = codes, .DisplayMember = "DataPointDescription", .ValueMember = "DataPointCodeID", .Width = 260})
                             ' The description picked is stored as its code, and a code is shown as its description (Mono's combo
                             ' cell hands on and shows the value as it is).
                             AddHandler List.ColumnChanging, Sub(sender, e)
                                                                 If e.Column.ColumnName <> "DataPointCodeID" Then Exit Sub
                                                                 Dim picked As DataRow = codes.AsEnumerable().FirstOrDefault(Function(c) GenericADO.DbStr(c("DataPointDescription")) = GenericADO.DbStr(e.ProposedValue))
                                                                 If picked IsNot Nothing Then e.ProposedValue = picked("DataPointCodeID")
                                                             End Sub
                             AddHandler grdList.CellFormatting, Sub(sender, e)
                                                                    If e.ColumnIndex <> at Then Exit Sub
                                                                    Dim shown As DataRow = codes.AsEnumerable().FirstOrDefault(Function(c) GenericADO.DbStr(c("DataPointCodeID")) = GenericADO.DbStr(e.Value))
                                                                    If shown IsNot Nothing Then e.Value = shown("DataPointDescription") : e.FormattingApplied = True
                                                                End Sub
                         End Sub
    End Sub

    ''' <summary>
    ''' A data point's rules are its model's: the name (AltAbbreviation, the XML element it is written under) is required,
    ''' a letter then letters and digits, and unique within the extract.
    ''' </summary>
    Protected Overrides Function RowIsValid(ByVal row As DataRow) As Boolean
        Dim point As mdlDataExtractDataPoint = If(row.RowState = DataRowState.Added, mdlDataExtractDataPoint.CreateDataExtractDataPoint(),
                                                  mdlDataExtractDataPoint.GetDataExtractDataPoint(GenericADO.DbInt(row("DataExtractDataPointID", DataRowVersion.Original))))
        For Each column As String In {"DataExtractID", "AltAbbreviation", "DataPointCodeID", "SortSeq"}
            point(column) = row(column)
        Next
        If point.ValidateEntryForCommit() Then Return True
        MsgBox(point.Err.Description, MsgBoxStyle.Exclamation, Text)
        Return False
    End Function
End Class

''' <summary>
''' The rule parameters of one data extract; new rows take the rule type and the user's
''' organisation.
''' </summary>
Public Class frmRuleParms
    Inherits frmCodeListEditor
    Public Sub New(ByVal ExtractRuleType As String, ByVal ExtractDescription As String, ByVal DataExtract As mdlDataExtract, _
                   ByVal RuleName As String, ByVal DataExtractDataPointID As Object, ByVal DataPointDescription As Object)
        MyBase.New("DataExtractRuleParameters", "DataExtractRuleParameterID", "Rules - " & ExtractDescription, "DataExtractID", DataExtract("DataExtractID"))
        AddHandler Load, Sub()
                             If List Is Nothing Then Exit Sub
                             List.Columns("ExtractRuleType").DefaultValue = ExtractRuleType
                             List.Columns("OrgID").DefaultValue = NNMGlobals.CurrentUser.OrgID
                             If DataExtractDataPointID IsNot Nothing Then List.Columns("DataExtractDataPointID").DefaultValue = DataExtractDataPointID
                         End Sub
    End Sub
End Class

End Namespace
