' Defines the specialties setup list. InitList declares the columns, hidden flags, edit
' restriction, permission key and in-use checks. CreateModel wraps each data row in an
' mdlSpecialties entry, which carries the validation and commit rules for a single specialty.
Imports System.Data.SqlClient
Namespace NNM
Public Class clsListSpecialties
    Inherits clsListBase

#Region " List Properties and Initialization "
    Protected Overrides Sub InitList()
        SetListDesc("Specialties and Skills", "Specialties_Setup_Screen.htm", "Name ASC")
        SetListIDColName("SpecialtyID")

        SetStringParams("SpecialtyID", "Specialty ID", True, True, False)
        ' Each item is written as display text and a code joined by ^, with items separated by |;
        ' for example "Nurse^N" pairs the label Nurse with the code N.
        SetDropdownParams("StaffCategory", "Staff Type", True, "Doctor^D|Nurse^N|Technician^T|Ancillary Staff^A|Unit Secretary^U")
        SetStringParams("Name", "Name", False, True, False)
        SetBoolParams("Active", "Active", False, True)
        SetStringParams("UpdatedBy", "Updated By", False, False, True)
        SetDateTimeParams("UpdatedOn", "Updated On", False, True, True, True)

        ' Both flags are hidden from the user and default to False on new entries.
        SetHiddenField("DeleteNotAllowed")
        SetFieldDefault("DeleteNotAllowed", False)
        SetHiddenField("InactiveNotAllowed")
        SetFieldDefault("InactiveNotAllowed", False)

        ' The ID is locked once an entry exists, so any row that references it is not left
        ' pointing at an old value.
        SetDisallowEditAfterNew(New String() {"SpecialtyID"})
        SetUserRolePermissionID("frmSpecialties")

        'Tables that reference this entry
        SetAddInUseSearchDef("xMedicalStaffSpecialty", "SpecialtyID", "Medical Staff Specialty List")
        ' The consult table refers to specialties through its ConsultType column, not a column
        ' named SpecialtyID, so the search has to name that column explicitly.
        SetAddInUseSearchDef("ConsultComments", "ConsultType", "Consults")
    End Sub

    Sub New(ByVal Cn As IDbConnection, ByVal App As GarvefenAppsEnum, ByVal UserID As String, ByVal TableName As String, ByVal whereClause As String)
        MyBase.New(Cn, App, UserID, TableName, whereClause)
    End Sub

    Public Overrides Function CreateModel(List As clsListBase, DrEntry As DataRow) As mdlListEntryBase
        Return New mdlSpecialties(List, DrEntry)
    End Function
#End Region

End Class
End Namespace
