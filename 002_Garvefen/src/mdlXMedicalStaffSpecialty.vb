' Keeps the link rows that pair one medical staff member with one specialty in
' XMedicalStaffSpecialty. The get, get-or-create and create functions find or build a row by both
' IDs together. ValidateEntryForCommit requires both IDs and refuses any pair the table already
' holds.
Imports Garvefen.NNM.NNMGlobals

Public Class mdlXMedicalStaffSpecialty
  Inherits mdlSetupBase

#Region "Constructors"

  Public Shared Function GetXMedicalStaffSpecialty(MedicalStaffID As String, SpecialtyID As String) As mdlXMedicalStaffSpecialty

    ' Both IDs must match the same row; if none does, the result is Nothing.
    Dim DS As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("XMedicalStaffSpecialty", "MedicalStaffID = " + SQLStr(MedicalStaffID) + " and SpecialtyID = " + SQLStr(SpecialtyID), Nothing)

    If IsNothing(DS) Then Return Nothing

    Return New mdlXMedicalStaffSpecialty(DS)

  End Function

  Public Shared Function GetOrCreateXMedicalStaffSpecialty(MedicalStaffID As String, SpecialtyID As String) As mdlXMedicalStaffSpecialty

    Dim DS As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("XMedicalStaffSpecialty", "MedicalStaffID = " + SQLStr(MedicalStaffID) + " and SpecialtyID = " + SQLStr(SpecialtyID), Nothing)

    ' With no matching row, a new record is built with both IDs already filled in.
    If IsNothing(DS) Then Return CreateXMedicalStaffSpecialty(MedicalStaffID, SpecialtyID)

    Return New mdlXMedicalStaffSpecialty(DS)

  End Function

  Public Shared Function CreateXMedicalStaffSpecialty(MedicalStaffID As String, SpecialtyID As String) As mdlXMedicalStaffSpecialty

    Dim NewRecord As New mdlXMedicalStaffSpecialty(ModelDataSeed.CreateEntrySeed("XMedicalStaffSpecialty"))

    NewRecord("MedicalStaffID") = MedicalStaffID
    NewRecord("SpecialtyID") = SpecialtyID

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

  ''' <summary>
  ''' Nothing is defaulted beyond what the base class sets.
  ''' </summary>
  Protected Overrides Sub SetDefaultValues()

    MyBase.SetDefaultValues()

  End Sub

#End Region

#Region "Validation"

  Public Overrides Function ValidateEntryForCommit() As Boolean

    If Not MyBase.ValidateEntryForCommit Then Return False

    If Not Validate_FieldIsRequired("MedicalStaffID", "Medical Staff ID") Then Return False
    If Not Validate_FieldIsRequired("SpecialtyID", "Specialty ID") Then Return False

    ' The query returns the staff ID of any row with this same pair, and only an empty string
    ' counts as no match. For example, if staff 12 with specialty 4 is already stored, another 12
    ' and 4 pair fails here. The error is tied to the SpecialtyID field.
    If DbStr(ICLADO.ExecScalar("Select Top 1 MedicalStaffID from XMedicalStaffSpecialty  where MedicalStaffID = " + SQLStr(Me("MedicalStaffID")) + " and SpecialtyID = " + SQLStr(Me("SpecialtyID")), Nothing, False)) <> "" Then SetError("This selection has already been associated with this user.") : Err.FieldName = "SpecialtyID" : Return False

    Return True

  End Function

#End Region

End Class
