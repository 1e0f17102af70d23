' Bit flags for a checklist task node, combined with Or because each is a distinct power of two
' (Caption Or Checkable is 9), plus a print-selection mode.
Namespace NNM.ChecklistTool
<Flags()>
Public Enum TaskNodePropertiesFlags
    None = 0
    Caption = 1
    Score = 2
    ChildrenRadio = 4
    Checkable = 8
    AllowNA = 16
    IsMultiAction = 32
    Editable = 64
    CollapseIfNA = 128
    IndOfChildren = 256
    AllowChildrenToMove = 512
    PrintWithParent = 1024
End Enum

Public Module modTaskEnums
    Public Enum NodePrintStatus
        AllNodes = 0
        OnlyCompletedNodes = 1
        OnlyCompletedWithinTimeframe = 2
        NoNodes = 3
    End Enum
End Module
End Namespace
