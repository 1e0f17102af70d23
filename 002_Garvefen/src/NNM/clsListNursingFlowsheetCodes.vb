' Defines the maintenance list for nursing flowsheet codes. InitList sets the title, help page,
' sort, visible and hidden columns, editors and permission. Setting TableModifier renames the list
' and restricts it for particular code sets, and CreateModel turns each row into an
' mdlFlowsheetCodeListEntry.
Namespace NNM
Public Class clsListNursingFlowsheetCodes
    Inherits clsListBase

    Public Sub New(Cn As IDbConnection, App As GarvefenAppsEnum, UserID As String, _
                TableName As String, whereClause As String)
        MyBase.New(Cn, App, UserID, TableName, whereClause)
    End Sub
    Public Overrides Function CreateModel(list As clsListBase, DrEntry As DataRow) As mdlListEntryBase
        Return New mdlFlowsheetCodeListEntry(list, DrEntry)
    End Function

	Public Overrides Property TableModifier As String
		Get
			Return MyBase.TableModifier
		End Get
		Set(value As String)

			MyBase.TableModifier = value

			' An empty or Nothing modifier keeps the plain title, while "BloodProducts" gives
			' "Nursing Flowsheet Codes - BloodProducts".
			If String.IsNullOrEmpty(value) Then
				SetListName("Nursing Flowsheet Codes")
			Else
				SetListName("Nursing Flowsheet Codes - " & value)
			End If

			' The ResetBloodBalance column is hidden for every modifier other than BloodProducts,
			' including an empty one.
			If MyBase.TableModifier <> "BloodProducts" Then
				SetHiddenField("ResetBloodBalance")
			End If

			If MyBase.TableModifier = "BloodProducts" Or MyBase.TableModifier = "ABsEntryType" Then
				' Cannot delete any record that came by default out of the box
				SetAllowAdd(False)
				SetAllowDelete(False)
			End If
		End Set
	End Property

	Protected Overrides Sub InitList()

		' The sort starts with SortSequence, the same hidden column used for drag-and-drop below,
		' so rows show in their dragged order.
		SetListDesc("Nursing Flowsheet Codes", "Flowsheet_Codes_Setup_Screen.htm", "SortSequence, Code")
		SetFieldOrder("Code", "CodeDescription", "ResetBloodBalance", "Active")
		SetHiddenField("NursingFlowSheetCodeID")
		SetHiddenField("CodeType")
		SetHiddenField("NNMClassification")
		SetHiddenField("WorkingSelectFlag")
		SetHiddenField("SortSequence")
		SetHiddenField("DeleteNotAllowed")
		SetHiddenField("InactiveNotAllowed")

		SetStringParams("Code", "Code", True, True, False, 1, 55)
		SetFieldColumnWidth("Code", 100)
		SetStringParams("CodeDescription", "Description", True, True, False, 1, 55)
		SetFieldColumnWidth("CodeDescription", 300)
		SetBoolParams("ResetBloodBalance", "Reset Blood Balance", False, True)
		SetBoolParams("Active", "Active", False, True)
		SetFieldColumnWidth("Active", 50)
		SetStringParams("UpdatedBy", "Updated By", False, False, True)
		SetDateTimeParams("UpdatedOn", "Updated On", False, True, True, True)

		SetAllowDragAndDrop("SortSequence")
		SetUserRolePermissionID("frmMaintainFlowsheetCodes")

	End Sub

End Class
End Namespace
