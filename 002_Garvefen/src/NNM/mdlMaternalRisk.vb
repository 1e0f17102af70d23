' Represents one row of the MaternalRiskFactors table as an editable model entry. It is loaded by
' code ID or created blank through shared factory methods, because the constructor is private.
' Commit validation runs the base checks first. It then requires the ID and description to be
' present and unique, and rejects a single quote in the ID. Delete validation refuses codes still
' referenced from InfMaternalRisks, and a small wrapper opens the ID-entry form as a dialog.
Option Explicit On
Option Strict On

Namespace NNM
Public Class mdlMaternalRisk
    Inherits mdlSetupBaseWithClassifiers

    #Region " Static Methods "

    Public Shared Function GetMaternalRisk(ByVal MaternalRiskCodeID As String) As mdlMaternalRisk

        Dim AvailSeed As ModelDataSeed = _
             ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("MaternalRiskFactors", _
                                                              "MaternalRiskFactorsID = " & GenericADO.SQLStr(MaternalRiskCodeID), _
                                                              Nothing)


        ' A missing row yields Nothing rather than an error, so callers must test the result
        ' before use.
        If IsNothing(AvailSeed) Then Return Nothing

        Return New mdlMaternalRisk(AvailSeed)

    End Function

    Public Shared Function CreateMaternalRisk() As mdlMaternalRisk
        Return New mdlMaternalRisk(ModelDataSeed.CreateEntrySeed("MaternalRiskFactors"))
    End Function

    ''' <summary>
    ''' Private, so instances come only from the two factory methods above.
    ''' </summary>
    Private Sub New(ByVal DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)
    End Sub

    #End Region

    #Region " Business rules "

    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()
    End Sub

    Public Overrides Function ValidateEntryForCommit() As Boolean
        ' Each check returns False at its first failure, so later checks run only when earlier
        ' ones pass.
        If Not MyBase.ValidateEntryForCommit() Then Return False
        If Not Validate_FieldIsRequired("MaternalRiskFactorsID", _
                           "MaternalRisk ID") Then Return False

        If Not Validate_FieldIsUnique("MaternalRisk", _
                                      "MaternalRiskFactorsID", "MaternalRisk ID") Then Return False

        If GenericADO.DbStr(Me("MaternalRiskFactorsID")).Contains("'") Then
            SetError("Maternal Risk Code ID cannot contain the single quote (') character.")
            Err.FieldName = "MaternalRiskFactorsID"
            Return False
        End If

        If Not Validate_FieldIsRequired("Description", _
                         "Description") Then Return False

        If Not Validate_FieldIsUnique("Maternal Risk", _
                                      "Description", "Description") Then Return False


        Return True
    End Function


    Public Overrides Function ValidateEntryForDelete() As Boolean
        If Not MyBase.ValidateEntryForDelete() Then Return False
        ' Deletion is blocked when any InfMaternalRisks row still uses this code ID; TOP 1 stops
        ' at the first match.
        If Not Validate_EntryIsNotInUse("Maternal Risks", _
                                        "Select TOP 1 MaternalRiskFactorsID from InfMaternalRisks where MaternalRiskFactorsID  = " & GenericADO.SQLStr(FieldStr("MaternalRiskFactorsID"))) Then Return False

        Return True
    End Function

    #End Region

End Class

Public Class wrapMaternalRiskEnterID
    Public Sub ShowFrm()
        Try
            FormWrapperOnly.ShowDialog(New frmMaternalRiskEnterID)
        Catch ex As Exception
            ' Any exception raised while showing the dialog is passed to the generic prompt
            ' instead of propagating to the caller.
            GenericErrorPrompt(ex)
        End Try
    End Sub
End Class
End Namespace
