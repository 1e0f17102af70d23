' Checks one fluid-target record before it is committed, running the base class's checks first and
' then its own in order. The first failing check records a message through SetError, mostly
' against DataDate, and returns False. The combined date and time must not be in the future,
' before birth, a duplicate for the same organisation, patient and admission, or, for new or
' interface-mode entries, before admission. At least one of the two target rates must be nonzero.
Imports Garvefen.NNM
Namespace NNM
	Public Class mdlNNMFluidTargets
		Inherits mdlPTDataBase

		Public Sub New(ByVal seed As ModelDataSeed)
			MyBase.New(seed)
		End Sub

		Public Overrides Function ValidateEntryForCommit() As Boolean
			If Not MyBase.ValidateEntryForCommit() Then
				Return False
			End If
			If Not Me.Validate_FieldIsRequired("DataDate", "fluid target date") Then Return False
			If Not Me.Validate_FieldIsRequired("DataTime", "fluid target time") Then Return False
			' The database server's clock, not the workstation's, decides what counts as the
			' future.
			If GenericADO.DbDateTimeCombine(Me!DataDate, Me!DataTime) > GenericADO.SQLServerDateTime(Connection) Then
				SetError("Error Message", "Date/Time cannot be in the future.", "DataDate")
				Return False
			End If
			If GenericADO.DbDateTimeCombine(Me!DataDate, Me!DataTime) < Me.Infant.BirthDateTime Then
				SetError("Error Message", "Date/Time cannot be prior to the birth date/time, which is: " & Me.Infant.BirthDateTime.Value.ToStrISODateTimeFmt & ".", "DataDate")
				Return False
			End If
			If Not Me.Validate_FieldsAreUnique("An entry already exists for this date and time.", "OrgID", "PatientID", "AdmitID", "DataDate", "DataTime") Then Return False
			' Only new unsaved entries and interface-mode entries are checked against the active
			' admission's admit time; saved records are not rechecked.
			If Me.IsNewAndUncommited OrElse Me.IsInterfaceMode Then
				If GenericADO.DbDateTimeCombine(Me!DataDate, Me!DataTime) < Me.Infant.ActiveAdmission.AdmitDateTime.Value Then
					SetError("Error Message", "Date/Time cannot be prior to the admit date/time, which is: " & Me.Infant.ActiveAdmission.AdmitDateTime.Value.ToStrISODateTimeFmt & ".", "DataDate")
					Return False
				End If
			End If
			' The entry fails only when both rates are zero: 0 mL/kg/day with 5 mL/h passes, and
			' so does 120 mL/kg/day with 0 mL/h.
			If Me.FieldDouble("MlPerKgPerDay") = 0 And Me.FieldDouble("MlPerHour") = 0 Then
				SetError("Error Message", "A fluid target must be entered.")
				Return False
			End If
			Return True
		End Function

	End Class
End Namespace
