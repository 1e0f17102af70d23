' Export formats numbered 0 to 12 explicitly, so stored or passed numbers keep their meaning if
' members are reordered.
Namespace NNM
Public Enum IsoExportFormatType
    NoFormat = 0
    CrystalReport = 1
    RichText = 2
    WordForWindows = 3
    Excel = 4
    PortableDocFormat = 5
    HTML32 = 6
    HTML40 = 7
    ExcelRecord = 8
    Text = 9
    CharacterSeparatedValues = 10
    TabSeperatedText = 11
    EditableRTF = 12
End Enum
End Namespace
