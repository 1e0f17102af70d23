' Loads, creates, validates and guards deletion of rows in the Hospitals table through
' mdlHospital, a model built on mdlSetupBase from a ModelDataSeed. GetHospital finds a row by
' HospitalID and returns Nothing when none exists, while CreateHospital starts a fresh entry seed;
' the private constructor means instances can only be made inside the class. Commit validation
' checks required and unique fields in a fixed order, and delete validation refuses removal while
' other tables still hold the hospital's ID. A small wrapper shows the hospital ID entry form as a
' dialog.
Imports System.Data.SqlClient
Imports Garvefen.NNM
Imports Garvefen.NNM.FormWrapperOnly
Imports C1.Win.C1Input
Namespace NNM

Public Class mdlHospital
  Inherits mdlSetupBase

  Public Shared Function GetHospital( _
    ByVal HospitalID As String) _
    As mdlHospital

    Dim uTranslation As ModelDataSeed

    ' The lookup tolerates a missing row, so an unknown ID gives Nothing rather than an error; the
    ' ID goes through GenericADO.SQLStr before being joined into the filter text.
    uTranslation = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK( _
                          "Hospitals", _
                          "HospitalID = " & GenericADO.SQLStr(HospitalID), _
                          Nothing)

    If IsNothing(uTranslation) Then
      Return Nothing
    Else
      Return New mdlHospital(uTranslation)
    End If

  End Function

  Public Shared Function CreateHospital() As mdlHospital
    Dim uDataSeed As ModelDataSeed
    uDataSeed = ModelDataSeed.CreateEntrySeed("Hospitals")

    Return New mdlHospital(uDataSeed)
  End Function

  Private Sub New(ByVal DataSeed As ModelDataSeed)
    MyBase.New(DataSeed)
  End Sub

#Region " Audit Field Name Renames "
  ''' <summary>
  ''' A new empty dictionary is returned on each call, so no audit columns are renamed for
  ''' hospitals.
  ''' </summary>
  Public Overrides ReadOnly Property AuditRenamedColumns() As System.Collections.Specialized.StringDictionary
    Get
      Return New System.Collections.Specialized.StringDictionary
    End Get
  End Property
#End Region

#Region " Business Rules "

  Protected Overrides Sub SetDefaultValues()
    MyBase.SetDefaultValues()

  End Sub

#End Region

  ''' <summary>
  ''' Checks stop at the first failure, so one error is reported per commit attempt; the HospitalID
  ''' rules run before those for state code, city and name.
  ''' </summary>
  Public Overrides Function ValidateEntryForCommit() As Boolean

    If Not MyBase.ValidateEntryForCommit() Then Return False

    If Not Validate_FieldIsRequired("HospitalID", "Hospital ID") Then
      Return False

    ElseIf DbStr(Me("HospitalID")).Contains("'") Then
      SetError("Hospital ID cannot contain the single quote (') character.")
      Err.FieldName = "HospitalID"
      Return False

    ElseIf Not Validate_FieldIsUnique("Hospitals ", "HospitalID", "Hospital ID") Then
      Return False

    ElseIf Not Validate_FieldIsRequired("StateHospitalCode", "State Hospital Code") Then
      Return False

    ElseIf Not Validate_FieldIsRequired("City", "City") Then
      Return False

    ElseIf Not Validate_FieldIsRequired("Name", "Name") Then
      Return False

    ElseIf Not Validate_FieldIsUnique("Hospitals", "Name", "Name") Then
      Return False

    Else
      Return True
    End If

  End Function

  Public Overrides Function ValidateEntryForDelete() As Boolean

    If Not MyBase.ValidateEntryForDelete() Then Return False

    ' Each lookup selects TOP 1 because only existence matters; the first table still referencing
    ' this ID, checked as Admissions, Discharges, Infant Live Births, Security Information, State
    ' Blood Screens, then Infants, blocks the delete.
    Dim uHospitalID As String = FieldStr("HospitalID")

    'Admissions
    If Not Validate_EntryIsNotInUse("Admissions", _
      "Select TOP 1 HospitalIDTransferedFrom from InfantAdmits where HospitalIDTransferedFrom  = " & SQLStr(uHospitalID)) Then
      Return False

      'Discharges
    ElseIf Not Validate_EntryIsNotInUse("Discharges",
         "Select TOP 1 HospitalIDTransferedTo from InfantDischarges where HospitalIDTransferedTo  = " & SQLStr(uHospitalID)) Then
      Return False

      'Infant Live Births
    ElseIf Not Validate_EntryIsNotInUse("Infant Live Births",
      "Select TOP 1 HospitalID from InfantLiveBirths where HospitalID  = " & SQLStr(uHospitalID)) Then
      Return False

      'Security Information
    ElseIf Not Validate_EntryIsNotInUse("Security Information",
      "Select TOP 1 PrimaryOrgID from SecurityInfo where PrimaryOrgID  = " & SQLStr(uHospitalID)) Then
      Return False

      'State Blood Screens 
    ElseIf Not Validate_EntryIsNotInUse("State Blood Screens",
      "Select TOP 1 ScreenAtOtherHospitalID from InfantBloodScreens where ScreenAtOtherHospitalID  = " & SQLStr(uHospitalID)) Then
      Return False

      'Infants 
    ElseIf Not Validate_EntryIsNotInUse("Infants",
      "Select TOP 1 OrgID from Infants where OrgID  = " & SQLStr(uHospitalID)) Then
      Return False
    Else
      Return True
    End If

  End Function

End Class

Public Class wrapHospitalEnterID
  Public Sub ShowFrm()
    Try

      ShowDialog(New frmHospitalEnterID)

    Catch ex As Exception
      ' Exceptions from showing the form go to GenericErrorPrompt instead of reaching the caller.
      GenericErrorPrompt(ex, "", True, False)

    End Try
  End Sub

End Class

End Namespace
