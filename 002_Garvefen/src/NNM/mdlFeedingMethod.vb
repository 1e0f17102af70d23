' Finds, creates and validates feeding-method records stored in the FeedingMethods table, and
' wraps the form used to enter a feeding-method ID. Objects come only from the two shared
' factories, since the constructor is private. Each validation override runs the base checks first
' and stops at the first rule that fails.
Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM
Public Class mdlFeedingMethod
    Inherits mdlSetupBaseWithClassifiers

    Public Shared Function GetFeedingMethod(ByVal FeedingMethodID As String) As mdlFeedingMethod
        ' When no row matches, the seed is Nothing and callers receive Nothing rather than an
        ' object.
        Dim objSeed As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("FeedingMethods", "FeedingMethodID = " & SQLStr(FeedingMethodID), Nothing)
        If IsNothing(objSeed) Then Return Nothing
        Return New mdlFeedingMethod(objSeed)
    End Function

    Public Shared Function CreateFeedingMethod() As mdlFeedingMethod
        Return New mdlFeedingMethod(ModelDataSeed.CreateEntrySeed("FeedingMethods"))
    End Function

    Private Sub New(ByVal DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)
    End Sub

    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()
    End Sub

    Public Overrides Function ValidateEntryForCommit() As Boolean

        If Not MyBase.ValidateEntryForCommit() Then Return False

        If Not Validate_FieldIsRequired("FeedingMethodID", "FeedingMethod ID") Then Return False
        If Not Validate_FieldIsUnique("FeedingMethods", "FeedingMethodID", "FeedingMethod ID") Then Return False
        ' This runs after the uniqueness check, so a duplicate ID reports that error first, and
        ' Err.FieldName ties this error to the ID field.
        If DbStr(Me("FeedingMethodID")).Contains("'") Then
            SetError("FeedingMethod ID cannot contain the single quote (') character.")
            Err.FieldName = "FeedingMethodID"
            Return False
        End If
        If Not Validate_FieldIsRequired("Description", "Description") Then Return False
        If Not Validate_FieldIsUnique("FeedingMethods", "Description", "Description") Then Return False

        If Not Validate_FieldIsRequired("Type", "Type") Then Return False

        Return True
    End Function
    Public Overrides Function ValidateEntryForDelete() As Boolean
        If Not MyBase.ValidateEntryForDelete() Then Return False

        ' Deletion is refused when any NrsIntakes row still refers to this ID through MethodID;
        ' TOP 1 stops at the first match.
        If Not Validate_EntryIsNotInUse("Intakes", "Select TOP 1 MethodID from NrsIntakes where MethodID  =" & SQLStr(FieldStr("FeedingMethodID"))) Then Return False
        Return True
    End Function


End Class

Public Class wrapFeedingMethodEnterID
    Public Sub ShowFrm()
        Try
            ' Exceptions from showing the form go to GenericErrorPrompt instead of reaching the
            ' caller.
            ShowDialog(New frmFeedingMethodEnterID)
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
            Exit Sub
        End Try
    End Sub
End Class
End Namespace
