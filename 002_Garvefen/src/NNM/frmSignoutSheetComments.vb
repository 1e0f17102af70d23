Namespace NNM
''' <summary>
''' The comments that go on the infant's signout sheet: the infant's general comments, entered by date and time.
''' </summary>
Public Class frmSignoutSheetComments
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(New mstGeneralComments(Infant), "frmSignoutSheetComments", WorkingDateTime, "Signout Sheet Comments")
    End Sub
End Class
End Namespace
