' Chooses the data-translation setup target; values 0 and 1 are set explicitly.
Namespace NNM
Public Enum DataExtractTranslateSetupTarget
    DataExtract = 0
    NutritionCalc = 1
End Enum
End Namespace
