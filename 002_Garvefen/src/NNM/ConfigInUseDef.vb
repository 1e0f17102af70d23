' Pairs a configuration's name with its description as two public fields.
Namespace NNM
Public Structure ConfigInUseDef

	Public ConfigName As String
	Public ConfigDesc As String

End Structure
End Namespace
