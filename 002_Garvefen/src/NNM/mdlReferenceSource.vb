' Model for a ReferenceSources row, built only through the shared factories. GetReferenceSource
' loads an existing row by ID and returns Nothing when none is found, while CreateReferenceSource
' starts a new entry. Commit-time validation requires a description that is unique in the table
' and a file name. wrapReferenceSourceEnterID shows the ID-entry dialog and passes any exception
' to the generic error prompt.
Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM

    Public Class mdlReferenceSource
        Inherits mdlSetupBase

        Public Shared Function GetReferenceSource(ByVal ReferenceSourceID As String) As mdlReferenceSource
            Dim nDataSeed As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("ReferenceSources", "ReferenceSourceID = " & GenericADO.SQLStr(ReferenceSourceID), Nothing)
            If IsNothing(nDataSeed) Then Return Nothing
            Return New mdlReferenceSource(nDataSeed)
        End Function

        Public Shared Function CreateReferenceSource() As mdlReferenceSource
            Return New mdlReferenceSource(ModelDataSeed.CreateEntrySeed("ReferenceSources"))
        End Function

        ''' <summary>
        ''' Private, so instances come only from the two shared factories.
        ''' </summary>
        Private Sub New(ByVal DataSeed As ModelDataSeed)
            MyBase.New(DataSeed)
        End Sub

        Protected Overrides Sub SetDefaultValues()
            MyBase.SetDefaultValues()
        End Sub

        Public Overrides Function ValidateEntryForCommit() As Boolean
            ' Checks run in order with base-class rules first and stop at the first failure, so
            ' later fields go unchecked.
            If Not MyBase.ValidateEntryForCommit Then Return False
            If Not Validate_FieldIsRequired("ReferenceDescription", "Description") Then Return False
            If Not Validate_FieldIsUnique("ReferenceSources", "ReferenceDescription", "Description") Then Return False
            If Not Validate_FieldIsRequired("ReferenceLocation", "File Name") Then Return False

            Return True
        End Function

        Public Overrides Function ValidateEntryForDelete() As Boolean
            If Not MyBase.ValidateEntryForDelete Then Return False

            Return True
        End Function


        Public Overrides Function Commit() As Boolean

            Return MyBase.Commit
        End Function
    End Class

    Public Class wrapReferenceSourceEnterID

        Public Sub ShowFrm()
            Try
                ShowDialog(New frmReferenceSourceEnterID)
            Catch ex As Exception
                GenericErrorPrompt(ex, "", True, False)
            End Try
        End Sub

    End Class


End Namespace
