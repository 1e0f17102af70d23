' Maintains one row of the ProcedureCodes setup table. Rows are reached only through GetProcedure,
' which loads an existing code, or CreateProcedure, which starts a new one. The class adds its own
' defaults, save validation and a delete guard on top of the classifier base class. The save
' checks cover required codes, quote characters and unique IDs. The delete guard stops removal
' while any infant procedure still uses the code.
Imports System.Data

Namespace NNM
Public Class mdlNNMProcedure
	Inherits mdlSetupBaseWithClassifiers

	Public Shared Function GetProcedure(ByVal ProcedureCodeID As String) As mdlNNMProcedure
		Dim seed As ModelDataSeed
		' Returns Nothing rather than failing when no row has the given code.
		seed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("ProcedureCodes", "ProcedureCodeID = " + GenericADO.SQLStr(ProcedureCodeID), Nothing)
		If IsNothing(seed) Then Return Nothing
		Return New mdlNNMProcedure(seed)
	End Function
	Public Shared Function CreateProcedure() As mdlNNMProcedure
		Return New mdlNNMProcedure(ModelDataSeed.CreateEntrySeed("ProcedureCodes"))
	End Function
	Private Sub New(ByVal DataSeed As ModelDataSeed)
		MyBase.New(DataSeed)
	End Sub
	Protected Overrides Sub SetDefaultValues()

		Dim ColumnToSet As DataColumn

		' Every non-nullable Boolean column starts as False, and then InfantTreatment is switched
		' on. The base defaults run last, so they can still override these values.
		For Each ColumnToSet In Me.DataTable.Columns
			If ColumnToSet.AllowDBNull = False And ColumnToSet.DataType Is GetType(Boolean) Then
				Me.DrEntry(ColumnToSet) = False
			End If
		Next

		Me.FieldBool("InfantTreatment") = True
		MyBase.SetDefaultValues()
	End Sub

	Public Overrides Function ValidateEntryForCommit() As Boolean
		If MyBase.ValidateEntryForCommit = False Then Return False

		If Not Me.Validate_FieldIsRequired("ProcedureCodeID", "Procedure ID") Then Return False
		' Single quotes are refused in the code fields. ICD9Code is optional, but when it is
		' filled it gets the same quote check.
		If GenericADO.DbStr(Me("ProcedureCodeID")).Contains("'") Then
			Me.SetError("Procedure Code ID cannot contain the single quote (') character.")
			Err.FieldName = "ProcedureCodeID"
			Return False
		End If


		If Not Me.Validate_FieldIsRequired("CPTCode", "CPT Code") Then Return False
		If GenericADO.DbStr(Me("CPTCode")).Contains("'") Then
			Me.SetError("CPT Code cannot contain the single quote (') character.")
			Err.FieldName = "CPTCode"
			Return False
		End If


		If GenericADO.DbStr(Me("ICD9Code")).Contains("'") Then
			Me.SetError("ICD9 Code cannot contain the single quote (') character.")
			Err.FieldName = "ICD9Code"
			Return False
		End If


		If Me.Validate_FieldIsRequired("Description", "Description") = False Then Return False

		If Me.Validate_FieldIsUnique("Procedure", "ProcedureCodeID", "Procedure ID") = False Then Return False

		Return True

	End Function

	Public Overrides Function ValidateEntryForDelete() As Boolean
		If MyBase.ValidateEntryForDelete = False Then Return False

		' Deletion is blocked if any InfantProcedures row references this code.
		If Me.Validate_EntryIsNotInUse("Infant Procedures", "Select TOP 1 ProcedureCodeID from InfantProcedures where ProcedureCodeID  = " + GenericADO.SQLStr(Me.FieldStr("ProcedureCodeID"))) = False Then Return False

		Return True

	End Function

End Class
End Namespace
