' Line kinds numbered explicitly 0 through 4, with header first and footer last.
Namespace NNM
Public Enum LineTypeEnum
    Header = 0
    OutlineTopic = 1
    Comment = 2
    DataLine = 3
    Footer = 4
End Enum
End Namespace
