' Loads, creates and validates the security record of one medical staff member, found by
' MedStaffID in the SecurityInfo table. Each factory wraps a ModelDataSeed in this class, and the
' commit check can also change a field.
Imports Garvefen.NNM.NNMGlobals

Public Class mdlSecurityInfo
  Inherits mdlSetupBase

#Region "Constructors"

  Public Shared Function GetSecurityInfo(MedicalStaffID As String) As mdlSecurityInfo

    ' A missing row is allowed here and returns Nothing, which this function passes on to the
    ' caller.
    Dim DS As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("SecurityInfo", "MedStaffID = " + SQLStr(MedicalStaffID), Nothing)

    If IsNothing(DS) Then Return Nothing

    Return New mdlSecurityInfo(DS)

  End Function

  Public Shared Function GetOrCreateSecurityInfo(MedicalStaffID As String) As mdlSecurityInfo

    Dim DS As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("SecurityInfo", "MedStaffID = " + SQLStr(MedicalStaffID), Nothing)

    ' No row exists, so a fresh record is built; role and staff type are not set, so it must get
    ' them before validation passes.
    If IsNothing(DS) Then Return CreateSecurityInfo(MedicalStaffID)

    Return New mdlSecurityInfo(DS)

  End Function

  Public Shared Function CreateSecurityInfo(MedicalStaffID As String) As mdlSecurityInfo

    Dim NewRecord As New mdlSecurityInfo(ModelDataSeed.CreateEntrySeed("SecurityInfo"))

    NewRecord("MedStaffID") = MedicalStaffID

    ' The organisation comes from the signed-in user, not from the staff member.
    NewRecord("PrimaryOrgID") = CurrentUser.OrgID

    Return NewRecord

  End Function

  Public Sub New(DataSeed As ModelDataSeed)

    MyBase.New(DataSeed)

  End Sub

  Public Overrides ReadOnly Property AuditRenamedColumns As System.Collections.Specialized.StringDictionary
    Get
      Return New Specialized.StringDictionary
    End Get
  End Property

#End Region

#Region "Overrides"

  Protected Overrides Sub SetDefaultValues()

    MyBase.SetDefaultValues()

    Me("ActiveFlag") = 1

  End Sub

#End Region

#Region "Validation"

  Public Overrides Function ValidateEntryForCommit() As Boolean

    If Not MyBase.ValidateEntryForCommit Then Return False

    If Not Validate_FieldIsRequired("NormalRoleID", "Normal User Role") Then Return False
    If Not Validate_FieldIsRequired("StaffTypeID", "Staff Type") Then Return False

    ' Only a saved record that was inactive when loaded and is active now has its last login time
    ' cleared; new records keep theirs.
    If Not Me.IsNewAndUncommited AndAlso
       Not DbBool(Me.OriginalFieldValue("ActiveFlag")) And
       DbBool(Me("ActiveFlag")) Then Me("LastSuccessfulLoginTime") = DBNull.Value

    Return True

  End Function

#End Region

End Class
