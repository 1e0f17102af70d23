' Three categories with explicit values 0, 1 and 2.
Namespace NNM
Public Enum NoKnownTypeEnum
    MedicationAllergies = 0
    Medications = 1
    Problems = 2
End Enum
End Namespace
