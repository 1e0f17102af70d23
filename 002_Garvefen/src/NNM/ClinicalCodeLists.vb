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
    End Sub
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
