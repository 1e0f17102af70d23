' Wraps one CodeClassifiers row. Instances are built only through the two shared factories, either
' loaded by ID or newly seeded. Before commit, a new or edited entry must pass a chain of checks
' that stops at the first failure. Delete removes the dependent CodeClassifications rows first and
' then the row itself inside one transaction. A small wrapper opens the ID entry dialog and
' reports its errors.
Imports System
Imports System.Data
Imports Microsoft.VisualBasic
Imports Garvefen.NNM.FormWrapperOnly.modFormWrapper

Namespace NNM
Public Class mdlCodeClassifier
    Inherits mdlSetupBase

    ''' <summary>
    ''' A missing ID gives Nothing rather than an error, so callers must test the result.
    ''' </summary>
    Public Shared Function GetCodeClassifier(ByVal CodeClassifierID As String) As mdlCodeClassifier
        Dim DS As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("CodeClassifiers", "CodeClassifierID = " & SQLStr(CodeClassifierID), Nothing)
        If IsNothing(DS) Then
            Return Nothing
        Else
            Return New mdlCodeClassifier(DS)
        End If
    End Function

    Public Shared Function CreateCodeClassifier() As mdlCodeClassifier
        Return New mdlCodeClassifier(ModelDataSeed.CreateEntrySeed("CodeClassifiers"))
    End Function

    ''' <summary>
    ''' Private, so the factories are the only way to get an instance.
    ''' </summary>
    Private Sub New(ByVal DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)
    End Sub

    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()
    End Sub

    ''' <summary>
    ''' Each failed check sets a message and Err.FieldName to mark the offending field, then returns
    ''' False without running the checks after it.
    ''' </summary>
    Public Overrides Function ValidateEntryForCommit() As Boolean

        If Not MyBase.ValidateEntryForCommit Then Return False

        If Not Validate_FieldIsRequired("CodeClassifierID", "Code Classifier ID") Then Return False
        If Not Validate_FieldIsUnique("Code Classifiers", "CodeClassifierID", "Code Classifier ID") Then Return False
        If DbStr(Me("CodeClassifierID")).Contains("'") Then
            SetError("Code Classifier ID cannot contain the single quote (') character.")
            Err.FieldName = "CodeClassifierID"
            Return False
        End If

        If Not Validate_FieldIsRequired("Description", "Description") Then Return False
        If Not Validate_FieldIsUnique("Code Classifiers", "Description", "Description") Then Return False
        If DbStr(Me("Description")).Contains("'") Then
            SetError("Description cannot contain the single quote (') character.")
            Err.FieldName = "Description"
            Return False
        End If
        ' A Description may not equal another row's ID. The second condition excludes this row, so
        ' ID "ABC" with Description "ABC" passes here, while Description "XYZ" fails if another
        ' row has ID "XYZ".
        If ExecScalar("Select TOP 1 'found' from CodeClassifiers where CodeClassifierID = " & SQLStr(Me("Description")) & " and CodeClassifierID <> " & SQLStr(Me("CodeClassifierID")), Nothing, False) IsNot Nothing Then
            SetError("Description cannot be the same as the Code Classifier ID of an existing Code Classifier.")
            Err.FieldName = "Description"
            Return False
        End If
        ' This is the mirror check: this ID may not equal the Description of any other row.
        If ExecScalar("Select TOP 1 'found' from CodeClassifiers where Description = " & SQLStr(Me("CodeClassifierID")) & " and CodeClassifierID <> " & SQLStr(Me("CodeClassifierID")), Nothing, False) IsNot Nothing Then
            SetError("Code Classifier ID cannot be the same as the Description of an existing Code Classifier.")
            Err.FieldName = "CodeClassifierID"
            Return False
        End If
        ' Only entries not yet committed are checked, so existing IDs that contain digits can
        ' still be edited. A new ID "AB1" is rejected.
        If IsNewAndUncommited AndAlso (DbStr(Me("CodeClassifierID")).Contains("0") _
                                       Or DbStr(Me("CodeClassifierID")).Contains("1") _
                                       Or DbStr(Me("CodeClassifierID")).Contains("2") _
                                       Or DbStr(Me("CodeClassifierID")).Contains("3") _
                                       Or DbStr(Me("CodeClassifierID")).Contains("4") _
                                       Or DbStr(Me("CodeClassifierID")).Contains("5") _
                                       Or DbStr(Me("CodeClassifierID")).Contains("6") _
                                       Or DbStr(Me("CodeClassifierID")).Contains("7") _
                                       Or DbStr(Me("CodeClassifierID")).Contains("8") _
                                       Or DbStr(Me("CodeClassifierID")).Contains("9")) Then
            SetError("Code Classifier ID entered by user cannot contain a number.")
            Err.FieldName = "CodeClassifierID"
            Return False
        End If

        ' The current Description is compared with its loaded value, so a system-use row can still
        ' be saved as long as its name is unchanged.
        If DbBool(Me("SystemUse")) AndAlso DbStr(Me("Description")) <> DbStr(OriginalFieldValue("Description")) Then
            SetError("This code is for system use and cannot be renamed.")
            Err.FieldName = "Description"
            Return False
        End If

        Return True

    End Function

    Public Overrides Function ValidateEntryForDelete() As Boolean

        If Not MyBase.ValidateEntryForDelete Then Return False

        If DbBool(Me("SystemUse")) Then
            SetError("This code is for system use and cannot be deleted.")
            Err.FieldName = "CodeClassifierID"
            Return False
        End If

        Return True

    End Function

    Public Overrides Function Delete() As Boolean

        ' The code commits or rolls back only when Controlled is True; otherwise it leaves the
        ' transaction to the caller.
        Dim Controlled As Boolean = False
        Dim Trans As IDbTransaction = Nothing

        Try
            TransOpenChk(Controlled, Trans)

            ' Child classifications go first so that removing this row leaves none pointing at its
            ' ID. A failure here stops the delete before the row is touched.
            If Not ExecNonQuery("Delete from CodeClassifications where CodeClassifierID = " & SQLStr(Me("CodeClassifierID")), Trans, "") Then
                If Controlled Then Trans.Rollback()
                Return False
            End If

            If Not MyBase.Delete() Then
                If Controlled Then Trans.Rollback()
                Return False
            End If

            If Controlled Then Trans.Commit()
            Return True

        Catch ex As Exception
            ' The rollback runs before the rethrow, so neither delete survives an exception.
            If Controlled Then Trans.Rollback()
            Throw
        End Try

    End Function

End Class


Public Class wrapCodeClassifierEnterID

    Public Sub ShowFrm()

        Try
            ShowDialog(New frmCodeClassifierEnterID)

        Catch ex As Exception
            ' Exceptions from the dialog are shown to the user here and do not propagate to the
            ' caller.
            GenericErrorPrompt(ex, "", True, False)
        End Try

    End Sub

End Class
End Namespace
