' Value range levels 0 to 6 with implicit numbering. Each Description attribute gives display text
' readable through reflection; for example, CriticalUpperLimit shows as "Critical Upper Limit".
Namespace NNM
Public Enum ValueRangeEnum
	<System.ComponentModel.Description("Normal")> Normal = 0
	<System.ComponentModel.Description("Warning Lower Limit")> WarningLowerLimit
	<System.ComponentModel.Description("Warning Upper Limit")> WarningUpperLimit
	<System.ComponentModel.Description("Critical Lower Limit")> CriticalLowerLimit
	<System.ComponentModel.Description("Critical Upper Limit")> CriticalUpperLimit
	<System.ComponentModel.Description("Absolute Lower Limit")> AbsoluteLowerLimit
	<System.ComponentModel.Description("Absolute Upper Limit")> AbsoluteUpperLimit
End Enum
End Namespace
