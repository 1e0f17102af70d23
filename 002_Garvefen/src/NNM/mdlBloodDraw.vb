' Models one blood-draw record and checks it before commit, stopping at the first failed rule,
' which is reported through SetError and returns False. The checks run in order: base checks,
' required drawn date and time, and the combined date/time not later than the database server's
' clock and not before birth. New or interface-mode entries are also checked against the admit
' time. Then come uniqueness within the admission and an active draw reason. Audit output renames
' one column.
Imports System.ComponentModel

Namespace NNM
Public Class mdlBloodDraw
  Inherits mdlPTDataBase

  Public Sub New(ByVal seed As ModelDataSeed)
    MyBase.New(seed)
  End Sub

  ''' <summary>
  ''' Audit output shows the labtext column under the name Comments, and each read builds a new
  ''' dictionary.
  ''' </summary>
  Public Overrides ReadOnly Property AuditRenamedColumns() As System.Collections.Specialized.StringDictionary
    Get
      Dim dict As New System.Collections.Specialized.StringDictionary
      dict.Add("labtext", "Comments")
      Return dict
    End Get
  End Property

  Public Overrides Function ValidateEntryForCommit() As Boolean

    If MyBase.ValidateEntryForCommit = False Then ' Check Base
      Return False
    End If

    If Validate_FieldIsRequired("DataDate", "Drawn Date") = False Then
      Return False
    End If

    If Validate_FieldIsRequired("DataTime", "Drawn Time") = False Then
      Return False
    End If

    ' Date and time are stored separately and combined before comparing, and "now" comes from the
    ' database server through Connection rather than the local clock.
    If GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime")) > GenericADO.SQLServerDateTime(Connection) Then
      Me.SetError("Error Message", "Date/Time cannot be in the future.", "DataDate")
      Return False
    End If

    If GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime")) < Me.Infant.BirthDateTime Then
      Me.SetError("Error Message", "Date/Time cannot be prior to the birth date/time, which is: " & ToStrISODateTimeFmt(Me.Infant.BirthDateTime.Value) & ".", "DataDate")
      Return False
    End If

    ' The admit-time rule applies only to uncommitted or interface-mode entries, so editing an
    ' existing record is not rejected by it.
    If Me.IsNewAndUncommited OrElse Me.IsInterfaceMode Then
      If GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime")) < Me.Infant.ActiveAdmission.AdmitDateTime.Value Then
        Me.SetError("Error Message", "Date/Time cannot be prior to the admit date/time, which is: " & ToStrISODateTimeFmt(Me.Infant.ActiveAdmission.AdmitDateTime.Value) & ".", "DataDate")
        Return False
      End If
    End If

    ' An entry counts as a duplicate when the organization, patient, admission, date and time all
    ' match another row.
    If Validate_FieldsAreUnique("An entry already exists for this date and time.", "OrgID", "PatientID", "AdmitID", "DataDate", "DataTime") = False Then
      Return False
    End If

    If Validate_FieldIsRequired("DrawReasonID", "Blood Drawn For") = False Then
      Return False
    End If

    If Validate_FieldCodeIsActive("DrawReasonID", "BloodDrawnCodes", "BloodDrawnCodeID", "Description", "Blood Drawn Reason", "") = False Then
      Return False
    End If

    Return True
  End Function

End Class
End Namespace
