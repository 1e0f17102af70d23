' Wraps a UserReports row as an editable model and attaches its job-category rows as a custom data
' table, matched on UserReportsID and OrgID. Before saving, it stamps the current user's
' organisation and requires a file name and a unique description. Deletion uses the base checks
' unchanged.
Namespace NNM
Public Class mdlUserReport
    Inherits mdlSetupBase


    Public Sub New(DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)

        ' The filter uses the seeded row's field values as they stand at construction time.
        Dim SQL As String = "SELECT * FROM UserReportsJobCategories WHERE UserReportsID = " & Me.FieldInt("UserReportsID") & " AND OrgID = " & GenericADO.SQLStr(Me.FieldStr("OrgID"))

        AddCustomField_DataTable("dtUserReportsJobCategories", SQL).AddCopyFwd("UserReportsID")

    End Sub

    Public Overrides Function ValidateEntryForCommit() As Boolean

        If Not MyBase.ValidateEntryForCommit Then
            Return False
        End If

        If Not Me.Validate_FieldIsRequired("FileName", "Report File Name") Then
            Return False
        End If

        If Not Me.Validate_FieldIsRequired("ReportDescription", "Report Description") Then
            Return False
        End If

        ' Uniqueness is checked only after the required-field checks, so an empty description is
        ' reported as missing first.
        If Not Me.Validate_FieldIsUnique("User Report", "ReportDescription", "Report Description") Then
            Return False
        End If

        Return True
    End Function

    Public Overrides Function ValidateEntryForDelete() As Boolean

        Return MyBase.ValidateEntryForDelete
    End Function


    Protected Overrides Sub SetCommonValues()

        Me("OrgID") = NNMGlobals.CurrentUser.OrgID

        MyBase.SetCommonValues()
    End Sub


    Public Overrides Function Commit() As Boolean
        ' OrgID is stamped before the base commit, so every saved report belongs to the current
        ' user's organisation.
        SetCommonValues()

        Return MyBase.CommitEntryWithManualID("UserReportsID")

    End Function

End Class
End Namespace
