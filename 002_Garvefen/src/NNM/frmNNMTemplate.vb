Namespace NNM
''' <summary>
''' The template clinical screen over mstNNMtemplate (NNMTemplateTest), entered by date and time.
''' </summary>
Public Class frmNNMTemplate
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(New mstNNMtemplate(Infant), "frmNNMTemplate", WorkingDateTime, "Template")
    End Sub
End Class
End Namespace
