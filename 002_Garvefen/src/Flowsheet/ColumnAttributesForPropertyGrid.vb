' Codes 0 to 13 each name one column or grid attribute. They are sequential, not bits, so they
' cannot be combined with Or.
Namespace Flowsheet

Public Enum ColumnAttributesForPropertyGrid
    NoRestriction = 0
    UserConfigurableColumn = 1
    NumericColumn = 2
    SelectionColumn = 3
    GridAllowsDefaultValue = 4
    ColumnAllowsCopyForward = 5
    Printable = 6
    ScoreTreeColumn = 7
    TextColumn = 8
    GridAllowsCopyForward = 9
    ChecklistColumn = 10
    O2Grid = 11
    TooltipEditable = 12
    TooltipReadonly = 13

End Enum


End Namespace
