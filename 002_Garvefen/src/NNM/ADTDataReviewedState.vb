Namespace NNM
''' <summary>
''' The Reviewed state of an ADTData row: the interface stages a row as 1; admitting the infant
''' from it marks it Admitted.
''' </summary>
Public Enum ADTDataReviewedState
    NotReviewed = 0
    Staged = 1
    Admitted = 2
End Enum
End Namespace
