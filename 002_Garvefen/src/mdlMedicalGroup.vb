''' <summary>
''' Wraps a row of the MedicalGroups table, which holds both medical groups and personnel agencies,
''' told apart by GroupType. Instances come only from the two shared factories: one loads an
''' existing row by MedicalGroupID and the other creates a new seed and stamps GroupType. Validation
''' then runs before a commit or a delete.
''' </summary>
Public Class mdlMedicalGroup
    Inherits mdlSetupBase

    Public Shared Function GetMedicalGroup(MedicalGroupID As String, OrgType As String) As mdlMedicalGroup
        Dim DataSeed As ModelDataSeed
        ' A missing record is tolerated here, so an unknown ID returns Nothing rather than raising
        ' an error.
        DataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("MedicalGroups", "MedicalGroupID = " & GenericADO.SQLStr(MedicalGroupID), Nothing)
        If IsNothing(DataSeed) Then Return Nothing
        Return New mdlMedicalGroup(DataSeed, OrgType)
    End Function

    Public Shared Function CreateMedicalGroup(OrgType As String) As mdlMedicalGroup
        Dim x As New mdlMedicalGroup(ModelDataSeed.CreateEntrySeed("MedicalGroups"), OrgType)
        x.FieldStr("GroupType") = OrgType
        Return x
    End Function

    Private Sub New(DataSeed As ModelDataSeed, OrgType As String)
        MyBase.New(DataSeed)
    End Sub

    Public Overrides ReadOnly Property AuditRenamedColumns As Specialized.StringDictionary
        Get
            Return New Specialized.StringDictionary
        End Get
    End Property

    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()
    End Sub

    Public Overrides Function ValidateEntryForCommit() As Boolean
        If Not MyBase.ValidateEntryForCommit Then Return False

        Dim ScreenText As String = ""
        Dim StaffingGroupTypeText As String = ""
        ' GroupType "D" selects medical-group wording and "P" selects agency wording. Any other
        ' value leaves both labels empty for the messages and the uniqueness checks.
        Select Case FieldStr("GroupType")
            Case "D"
                ScreenText = "Medical Group ID"
                StaffingGroupTypeText = "Medical Groups"
            Case "P"
                ScreenText = "Personnel Agency ID"
                StaffingGroupTypeText = "Personnel Agencies"
        End Select

        If Not Validate_FieldIsRequired("MedicalGroupID", ScreenText) Then Return False
        ' An ID containing a single quote is rejected, and Err.FieldName points the error at the
        ' ID field.
        If DbStr(Me("MedicalGroupID")).Contains("'") Then
            SetError(ScreenText & " cannot contain the single quote (') character.")
            Err.FieldName = "MedicalGroupID"
            Return False
        End If

        ' The ID and the Name are each checked for uniqueness only after their required check
        ' passes, and validation stops at the first failure.
        If Not Validate_FieldIsUnique(StaffingGroupTypeText, "MedicalGroupID", ScreenText) Then Return False
        If Not Validate_FieldIsRequired("Name", "Name") Then Return False
        If Not Validate_FieldIsUnique(StaffingGroupTypeText, "Name", "Name") Then Return False

        Return True
    End Function

    Public Overrides Function ValidateEntryForDelete() As Boolean
        If Not MyBase.ValidateEntryForDelete Then Return False

        ' Deletion is refused while any MedicalStaff row references this ID; TOP 1 only needs to
        ' find one such row.
        If Not Validate_EntryIsNotInUse("Medical Staff", "Select TOP 1 MedicalGroupID from MedicalStaff where MedicalGroupID  = " & GenericADO.SQLStr(FieldStr("MedicalGroupID"))) Then Return False

        Return True
    End Function
End Class
