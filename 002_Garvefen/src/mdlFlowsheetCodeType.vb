''' <summary>
''' Model for a nursing flowsheet list type (a NursingFlowsheetCodeTypes row). Deleting a committed
''' type also deletes and audits every NursingFlowsheetCodes row whose CodeType matches its TypeID.
''' This runs inside the caller's open transaction if there is one, otherwise inside its own.
''' Validating a new type rejects reserved system list names (in any case), commas, and names that
''' already exist. mstFlowsheetCodeType loads types with a given or default query and looks them up
''' by TypeID without regard to case.
''' </summary>
Public Class mdlFlowsheetCodeType
	Inherits mdlBase

	Public Sub New(dr As DataRow, da As Common.DbDataAdapter)
		MyBase.New(ICLADO.GetConnection, CurrentApplication, NNM.NNMGlobals.CurrentUser.MedicalStaffID, da, dr)
	End Sub

	Public Overrides Function Delete() As Boolean
		' An uncommitted entry has no stored codes, so the base delete is all that is needed.
		If (IsNewAndUncommited) Then
			Return MyBase.Delete
		End If
		Dim AutoTransaction As Boolean = False
		Dim tr As IDbTransaction = Nothing
		' TypeID is read before the base delete runs, so the codes query does not depend on the
		' row after it is removed.
		Dim typeID As String = FieldStr("TypeID")
		' If the connection already has a transaction, the work joins it, and committing or
		' rolling back is left to the caller. Otherwise this method owns the transaction.
		tr = GenericADO.CnGetTransaction(Connection)
		If (tr Is Nothing) Then
			AutoTransaction = True
			tr = GenericADO.CnBeginTransaction(Connection)
		End If
		Try
			If (Not MyBase.Delete) Then
				If (AutoTransaction) Then
					tr.Rollback()
				End If
				Return False
			End If
			Dim da As Common.DbDataAdapter = Nothing
			Dim dt As DataTable = Nothing
			' The codes are loaded inside the same transaction, so the type and its codes are
			' removed together or not at all.
			ICLADO.CreateDaAndFillDs(da, "SELECT * FROM NursingFlowsheetCodes WHERE CodeType=" & GenericADO.SQLStr(typeID), GenericADO.DaCommands.dacDelete, True, dt, tr, False)
			For Each dr As DataRow In dt.Rows
				' Each code row is audited before it is marked deleted, while its values can still
				' be read.
				NNM.clsNNMAudit.AuditNNMCreateDeleteRecord(ICLADO.GetConnection, NNM.NNMGlobals.CurrentUser.MedicalStaffID, 0, "NursingFlowsheetCodes", dr)
				dr.Delete()
			Next
			da.Update(dt)
			If (AutoTransaction) Then
				tr.Commit()
			End If
		Catch
			' Only a transaction this method started is rolled back. The exception is rethrown in
			' either case.
			If (AutoTransaction) Then
				tr.Rollback()
			End If
			Throw
		End Try
		Return True
	End Function

	Public Overrides Function ValidateEntryForCommit() As Boolean
		If (Not MyBase.ValidateEntryForCommit) Then
			Return False
		End If
		If (IsNewAndUncommited) Then
			Dim str As String
			' Both sides are lowercased, so "formulas" or "FORMULAS" is also refused as a reserved
			' system list name.
			Select Case FieldStr("CodeType").ToLower
				Case "O2DeliveryModes".ToLower, "Formulas".ToLower, "FeedingMethods".ToLower
					SetError("Error", "The list name " & FieldStr("CodeType") & " is already used for a system list and cannot be used.")
					Return False
				Case Else
					If (FieldStr("CodeType").Contains(",")) Then
						SetError("Error", "Comma is not allowed in the list name.")
						Return False
					End If
					' The new CodeType value is compared against TypeID in the stored rows. Any
					' count above 0 blocks the name.
					str = "SELECT COUNT(*) FROM NursingFlowsheetCodeTypes WHERE TypeID = " & GenericADO.SQLStr(FieldStr("CodeType"))
					If (GenericADO.DbInt(ICLADO.ExecScalar(str, Nothing, False)) > 0) Then
						SetError("Error", "List name must be unique.  That name is already in use.")
						Return False
					End If
			End Select
		End If
		Return True
	End Function

	Protected Overrides Sub AuditEntryInsert()
		'this does nothing right now.
	End Sub
	
End Class

Public Class mstFlowsheetCodeType
	Inherits mstBase

	Public Sub New()
		MyBase.New(ICLADO.GetConnection, CurrentApplication, NNM.NNMGlobals.CurrentUser.MedicalStaffID)
		Me.SelectQuery = "SELECT * FROM NursingFlowsheetCodeTypes"
		Me.Fill()
	End Sub

	Public Sub New(ByVal sql As String)
		MyBase.New(ICLADO.GetConnection, CurrentApplication, NNM.NNMGlobals.CurrentUser.MedicalStaffID)
		Me.SelectQuery = sql
		Me.Fill()
	End Sub
	Protected Overrides Function MakeEntry(Dr As System.Data.DataRow) As mdlBase
		Return New mdlFlowsheetCodeType(Dr, DataAdapter)
	End Function

	''' <summary>
	''' This is a linear scan of the loaded entries, comparing lowercased values. It returns the
	''' first match, or Nothing if none matches. typeID must not be Nothing, because its ToLower
	''' would throw.
	''' </summary>
	Public Function FindFSCodeType(typeID As String) As mdlFlowsheetCodeType
		For Each fsCt As mdlFlowsheetCodeType In Me
			If fsCt.FieldStr("TypeID").ToLower = typeID.ToLower Then
				Return fsCt
			End If
		Next
		Return Nothing
	End Function

End Class
