Imports Garvefen.NNM

Namespace Flowsheet

''' <summary>
''' Multi-select box of a checklist column: the button first opens the general task (checklist)
''' named by taskCode for the infant, then, unless Locked, the multi-select dialog for the column.
''' </summary>
Public Class ISOChecklistGeneralTask
    Inherits ISOMultiSelectBox

    Private _taskCode As String

    ''' <summary>
    ''' The task code of the checklist (the column's SpecialTypeModifier).
    ''' </summary>
    Public Property taskCode() As String
        Get
            Return _taskCode
        End Get
        Set(ByVal value As String)
            _taskCode = value
        End Set
    End Property

    Protected Overrides Sub OnSelectClick()
        If String.IsNullOrEmpty(taskCode) Then
            modMsgBox.MsgBox("A task has not yet been selected to use as the Checklist.", MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If
        Dim fs As New Garvefen.NNM.ChecklistTool.Proxy.FrmTask
        fs.DoAudit = NNMConfigItem("AuditTrailOn")
        fs.NewIfNoneExist = Not Locked
        fs.ShowCopyToFlowsheet = False
        fs.ReadOnlyMode = Locked
        fs.DefaultTaskCode = taskCode
        fs.CodeFilter = taskCode
        If Not Locked AndAlso Entity IsNot Nothing AndAlso Not Entity.FieldIsNull("DataDate") Then
            fs.DefaultDate = Entity.FieldDate("DataDate").Date
            If Not Entity.FieldIsNull("DataTime") Then fs.DefaultTime = Entity.Field("DataTime").ToString
        End If
        fs.Show(1)
        If Not Locked Then MyBase.OnSelectClick()
    End Sub

End Class

End Namespace
