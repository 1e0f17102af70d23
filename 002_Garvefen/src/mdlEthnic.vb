''' <summary>
''' Model for one Ethnics row. It is built only through GetEthnic, which returns Nothing when no row
''' matches, or through CreateEthnic, which makes a new row. Commit validation checks, in order,
''' that EthnicID is required, unique and free of quotes, that EthnicName is required and unique,
''' and that MUCode is required. It stops at the first failure. Delete is refused while any Infants
''' row still uses the ID.
''' </summary>
Public Class mdlEthnic
	Inherits mdlSetupBaseWithClassifiers

	''' <summary>
	''' A missing ID returns Nothing rather than raising an error, so callers must check for
	''' Nothing.
	''' </summary>
	Public Shared Function GetEthnic(EthnicID As String) As mdlEthnic
		Dim seed As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("Ethnics", "EthnicID = " & GenericADO.SQLStr(EthnicID), Nothing)
		If (IsNothing(seed)) Then
			Return Nothing
		End If
		Return New mdlEthnic(seed)
	End Function

	Public Shared Function CreateEthnic() As mdlEthnic
		Return New mdlEthnic(ModelDataSeed.CreateEntrySeed("Ethnics"))
	End Function

	''' <summary>
	''' The constructor is private, so every instance comes from one of the two factories above.
	''' </summary>
	Private Sub New(DataSeed As ModelDataSeed)
		MyBase.New(DataSeed)
	End Sub

	Protected Overrides Sub SetDefaultValues()
		MyBase.SetDefaultValues()
	End Sub

	Public Overrides Function ValidateEntryForCommit() As Boolean
		If (Not MyBase.ValidateEntryForCommit()) Then
			Return False
		End If
		If (Not Validate_FieldIsRequired("EthnicID", "Ethnic ID")) Then
			Return False
		End If
		If (Not Validate_FieldIsUnique("Ethnics", "EthnicID", "Ethnic ID")) Then
			Return False
		End If
		' An ID containing a single quote is rejected and the error is tied to the EthnicID field.
		' This check runs only after the required and unique checks have passed.
		If (GenericADO.DbStr(Me("EthnicID")).Contains("'")) Then
			SetError("Ethnic ID cannot contain the single quote (') character.")
			Err.FieldName = "EthnicID"
			Return False
		End If
		If (Not Validate_FieldIsRequired("EthnicName", "Description")) Then
			Return False
		End If
		If (Not Validate_FieldIsUnique("Ethnics", "EthnicName", "Description")) Then
			Return False
		End If
		If (Not Validate_FieldIsRequired("MUCode", "OMB Ethnic Description")) Then
			Return False
		End If
		Return True
	End Function

	Public Overrides Function ValidateEntryForDelete() As Boolean
		If (Not MyBase.ValidateEntryForDelete()) Then
			Return False
		End If
		' TOP 1 is enough because a single Infants row using this EthnicID already blocks the
		' delete.
		If (Not Validate_EntryIsNotInUse("Ethnic", "Select TOP 1 EthnicID from Infants where EthnicID  = " & GenericADO.SQLStr(FieldStr("EthnicID")))) Then
			Return False
		End If
		Return True
	End Function
End Class
