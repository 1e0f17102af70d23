' Wraps rows of the NoteMiscLines and UserPreferences tables as editable models built on
' mdlSetupBase. Each model has shared lookup, get-or-create and create factories that hand a
' ModelDataSeed to the constructor. A caller fetches or creates a model, sets its fields, then
' calls Commit, whose validation checks required fields before the base class saves. New signature
' lines get their key at commit time from the table's current maximum. A small wrapper opens the
' user preferences dialog for one staff ID, and a plain class holds the settings of one privilege
' entry.
Namespace NNM

  Public Class mdlSignatureText
    Inherits mdlSetupBase
    ''' <summary>
    ''' Matches on both the user and the line ID, so a line that belongs to another user yields
    ''' Nothing rather than a model.
    ''' </summary>
    Public Shared Function GetSignatureText(ByVal MedicalStaffID As String, ByVal NoteMiscLineID As Integer) As mdlSignatureText
      Dim dsNoteMiscLine As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("NoteMiscLines", _
       "UserID = " & SQLStr(MedicalStaffID) & " and NoteMiscLineID = " & SQLStr(NoteMiscLineID), Nothing)
      If IsNothing(dsNoteMiscLine) Then Return Nothing
      Return New mdlSignatureText(dsNoteMiscLine)
    End Function
    ''' <summary>
    ''' When no row matches, the new model carries only UserID; the requested NoteMiscLineID is not
    ''' copied into it, because Commit assigns the key.
    ''' </summary>
    Public Shared Function GetOrCreateSignatureText(ByVal MedicalStaffID As String, ByVal NoteMiscLineID As String) As mdlSignatureText
      Dim dsNoteMiscLine As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("NoteMiscLines", "UserID = " & SQLStr(MedicalStaffID) & " and NoteMiscLineID = " & SQLStr(NoteMiscLineID), Nothing)
      If IsNothing(dsNoteMiscLine) Then
        Return CreateSignatureText(MedicalStaffID)
      Else
        Return New mdlSignatureText(dsNoteMiscLine)
      End If
    End Function
    ''' <summary>
    ''' The returned record is unsaved and has only UserID filled, so the caller must set LineText
    ''' and NoteMiscLineType before Commit or validation fails.
    ''' </summary>
    Public Shared Function CreateSignatureText(ByVal MedicalStaffID As String) As mdlSignatureText
      Dim NMLDataSeed As ModelDataSeed = ModelDataSeed.CreateEntrySeed("NoteMiscLines")
      CreateSignatureText = New mdlSignatureText(NMLDataSeed)
      CreateSignatureText.Field("UserID") = MedicalStaffID
    End Function
    Public Sub New(ByVal DataSeed As ModelDataSeed)
      MyBase.New(DataSeed)
    End Sub
    Public Overrides ReadOnly Property AuditRenamedColumns() As System.Collections.Specialized.StringDictionary
      Get
        Return New System.Collections.Specialized.StringDictionary()
      End Get
    End Property
    Protected Overloads Overrides Sub SetDefaultValues()
      MyBase.SetDefaultValues()
    End Sub
    ''' <summary>
    ''' Checks run in order and stop at the first failure, with the base checks first, so a record
    ''' missing both LineText and UserID reports only LineText.
    ''' </summary>
    Public Overrides Function ValidateEntryForCommit() As Boolean
      If Not MyBase.ValidateEntryForCommit() Then Return False
      If Not Validate_FieldIsRequired("LineText", "Signature Line Text") Then Return False
      If Not Validate_FieldIsRequired("NoteMiscLineType", "Line Type") Then Return False
      If Not Validate_FieldIsRequired("UserID", "Medical Staff ID") Then Return False
      Return True
    End Function
    Public Overrides Function Commit() As Boolean
      Dim LastUniqueKey As Integer
      ' Only rows not yet saved get a key, and an existing row keeps its ID. For example, if the
      ' table's highest NoteMiscLineID is 41, the new row gets 42.
      If IsNewAndUncommited Then
        LastUniqueKey = DbInt(ICLADO.ExecScalar("Select max(NoteMiscLineID) as MaxKey from NoteMiscLines", Nothing, False))
        Me("NoteMiscLineID") = LastUniqueKey + 1
      End If
      Return MyBase.Commit()
    End Function
  End Class

  Public Class mdlUserPreference
    Inherits mdlSetupBase


    Public Shared Function GetUserPreferences(ByVal UserID As String) As mdlUserPreference
      Dim dsUserPref As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("UserPreferences", _
       "UserID = " & SQLStr(UserID), Nothing)
      If IsNothing(dsUserPref) Then Return Nothing
      Return New mdlUserPreference(dsUserPref)
    End Function
    ''' <summary>
    ''' Looks up by UserID alone. When no row exists, it returns an unsaved model with only UserID
    ''' set, which is stored only once Commit is called.
    ''' </summary>
    Public Shared Function GetOrCreateUserPreferences(ByVal UserID As String) As mdlUserPreference
      Dim dsUserPref As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("UserPreferences", "UserID = " & SQLStr(UserID), Nothing)
      If IsNothing(dsUserPref) Then
        Return CreateUserPreferences(UserID)
      Else
        Return New mdlUserPreference(dsUserPref)
      End If
    End Function
    Public Shared Function CreateUserPreferences(ByVal UserID As String) As mdlUserPreference
      Dim UserPrefDataSeed As ModelDataSeed = ModelDataSeed.CreateEntrySeed("UserPreferences")
      CreateUserPreferences = New mdlUserPreference(UserPrefDataSeed)
      CreateUserPreferences.Field("UserID") = UserID
    End Function
    Public Sub New(ByVal DataSeed As ModelDataSeed)
      MyBase.New(DataSeed)
    End Sub
    Public Overrides ReadOnly Property AuditRenamedColumns() As System.Collections.Specialized.StringDictionary
      Get
        Return New System.Collections.Specialized.StringDictionary()
      End Get
    End Property
    Protected Overloads Overrides Sub SetDefaultValues()
      MyBase.SetDefaultValues()
    End Sub
    Public Overrides Function ValidateEntryForCommit() As Boolean
      If Not MyBase.ValidateEntryForCommit() Then Return False
      If Not Validate_FieldIsRequired("UserID", "Medical Staff ID") Then Return False
      Return True
    End Function
  End Class

  Public Class wrapUserPreferences
    Public Sub ShowFrm(MedicalStaffID As String)
      Try
        ' Any exception raised while building or showing the form is caught and passed to
        ' GenericErrorPrompt instead of reaching the caller.
        Garvefen.NNM.FormWrapperOnly.modFormWrapper.ShowDialog(New frmUserPreferences(MedicalStaffID))
      Catch ex As Exception
        GenericErrorPrompt(ex, "", True, False)
      End Try

    End Sub
  End Class

  ''' <summary>
  ''' Plain data holder whose constructor copies each argument into the property of the same name,
  ''' with no checks.
  ''' </summary>
  Class NNMPrivilegeDefinition
    Public Property PermissionID As String
    Public Property DisplayValue As String
    Public Property Type As UserRoles.NNMPrivilegeItemType
    Public Property AllowFullAccess As Boolean
    Public Property AllowReadOnly As Boolean
    Public Property AllowNoAccess As Boolean
    Public Property DoAudit As Boolean
    Public Sub New(permissionID As String, displayValue As String, type As UserRoles.NNMPrivilegeItemType, AllowFullAccess As Boolean, AllowReadOnly As Boolean, AllowNoAccess As Boolean, doAudit As Boolean)
      Me.PermissionID = permissionID
      Me.DisplayValue = displayValue
      Me.Type = type
      Me.AllowFullAccess = AllowFullAccess
      Me.AllowReadOnly = AllowReadOnly
      Me.AllowNoAccess = AllowNoAccess
      Me.DoAudit = doAudit
    End Sub
  End Class
End Namespace
