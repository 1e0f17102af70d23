' Names a table, a field and a location as three public string fields.
Namespace NNM
Public Structure ListInUseSearchDef

	Public Table As String
	Public Field As String
	Public Location As String

End Structure
End Namespace
