' Members take implicit values: Stage1 is 0 and Stage2 is 1.
Namespace NNM
<Flags()>
Public Enum MeasuresReportStageFlag
    Stage1
    Stage2
End Enum
End Namespace
