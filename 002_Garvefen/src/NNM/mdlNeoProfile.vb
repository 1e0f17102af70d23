' Adds NeoProfile commit checks after the base ones. Exam date and time are required. Their
' combined value must be no later than the SQL Server clock and no earlier than the infant's
' birth. Org, patient, admission, date and time together must also be unique. Each failed check
' sets an error and returns False at once, so only the first problem is reported.
Namespace NNM

Public Class mdlNeoProfile : Inherits mdlPTDataBase

  '//---------------------------------------------------------------------
  Public Sub New(ByVal seed As ModelDataSeed)
    MyBase.New(seed)
  End Sub
  
  '//---------------------------------------------------------------------
  Public Overrides Function ValidateEntryForCommit() As Boolean
    If Not MyBase.ValidateEntryForCommit() Then Return False
    If Not Validate_FieldIsRequired("DataDate", "Exam Date") Then Return False
    If Not Validate_FieldIsRequired("DataTime", "Exam Time") Then Return False
    If DbDateTimeCombine(Me("DataDate"), Me("DataTime")) > GenericADO.SQLServerDateTime(Me.Connection) Then
      SetError("Error Message", "Date/Time cannot be in the future.", "DataDate")
      Return False
    End If
    If DbDateTimeCombine(Me("DataDate"), Me("DataTime")) < Me.Infant.BirthDateTime Then
      SetError("Error Message", "Date/Time cannot be prior to the birth date/time, which is: " & Me.Infant.BirthDateTime.Value.ToStrISODateTimeFmt & ".", "DataDate")
      Return False
    End If
    ' Only new uncommitted entries or interface mode are held to the admit date/time; edits of
    ' existing entries skip this check.
    If Me.IsNewAndUncommited OrElse Me.IsInterfaceMode Then
      If DbDateTimeCombine(Me("DataDate"), Me("DataTime")) < Me.Infant.ActiveAdmission.AdmitDateTime Then
        SetError("Error Message", "Date/Time cannot be prior to the admit date/time, which is: " & Me.Infant.ActiveAdmission.AdmitDateTime.Value.ToStrISODateTimeFmt & ".", "DataDate")
        Return False
      End If
    End If
    If Not Validate_FieldsAreUnique("A NeoProfile entry already exists for this date and time.", {"OrgID", "PatientID", "AdmitID", "DataDate", "DataTime"}) Then Return False
    Return True
  End Function

End Class
End Namespace
