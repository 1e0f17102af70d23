' Models resuscitation procedure records in the ResuscitationProcedures table, built only through
' the shared factories because the constructor is private. A record's ID and Description must each
' be present and unique before a commit. A record cannot be deleted while an infant admission
' resuscitation refers to its ID. A small wrapper shows the ID-entry form as a dialog.
Namespace NNM
Public Class mdlResuscitationProcedure
    Inherits mdlSetupBaseWithClassifiers
    '////////////////////
    '// SHARED METHODS //
    '////////////////////
    Public Shared Function GetResuscitationProcedure(ByVal ResuscitationProcID As String) As mdlResuscitationProcedure
        ' The ID is quoted with SQLStr before being placed in the filter.
        Dim EntrySeed As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("ResuscitationProcedures", "ResuscitationProcID = " & GenericADO.SQLStr(ResuscitationProcID), Nothing)
        ' A missing record yields Nothing instead of an object.
        If IsNothing(EntrySeed) Then Return Nothing
        Return New mdlResuscitationProcedure(EntrySeed)
    End Function
    Public Shared Function CreateResuscitationProcedure() As mdlResuscitationProcedure
        ' Builds an instance on a fresh seed for the table, not yet saved.
        Return New mdlResuscitationProcedure(ModelDataSeed.CreateEntrySeed("ResuscitationProcedures"))
    End Function
    '//////////////////
    '// CONSTRUCTORS //
    '//////////////////
    Private Sub New(ByVal DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)
    End Sub
    '////////////////////////
    '// defaults & CRUD... //
    '////////////////////////
    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()
    End Sub
    Public Overrides Function ValidateEntryForCommit() As Boolean
        ' Checks run in order and stop at the first failure, so base rules are tested first.
        If Not MyBase.ValidateEntryForCommit() Then Return False
        If Not Me.Validate_FieldIsRequired("ResuscitationProcID", "Resuscitation Procedure ID") Then Return False
        If Not Me.Validate_FieldIsUnique("ResuscitationProcedures", "ResuscitationProcID", "Resuscitation Procedure ID") Then Return False
        ' An ID such as A'1 is rejected. Setting Err.FieldName ties the error to the ID field.
        If GenericADO.DbStr(Me("ResuscitationProcID")).Contains("'") Then
            SetError("Resuscitation Procedure ID cannot contain the single quote (') character.")
            Err.FieldName = "ResuscitationProcID"
            Return False
        End If
        If Not Me.Validate_FieldIsRequired("Description", "Description") Then Return False
        If Not Me.Validate_FieldIsUnique("ResuscitationProcedures", "Description", "Description") Then Return False
        Return True
    End Function

    Public Overrides Function ValidateEntryForDelete() As Boolean
        If Not MyBase.ValidateEntryForDelete() Then Return False
        ' Deletion is refused if any InfantAdmitResuscitations row's code equals this ID. One
        ' matching row is enough, hence TOP 1.
        If Not Me.Validate_EntryIsNotInUse("Infant Admission Resuscitations", "Select TOP 1 InfantAdmitResuscitationCodeID from InfantAdmitResuscitations where  InfantAdmitResuscitationCodeID  = " & GenericADO.SQLStr(Me.FieldStr("ResuscitationProcID"))) Then Return False
        Return True
    End Function
End Class
Public Class wrapResuscitationProcedureEnterID
    Sub ShowFrm()
        Try
            ' Any exception raised while showing the dialog is handed to GenericErrorPrompt and
            ' not rethrown.
            FormWrapperOnly.modFormWrapper.ShowDialog(New frmResuscitationProcedureEnterID)
        Catch ex As Exception
            GenericErrorPrompt(ex, String.Empty, True, False)
        End Try
    End Sub
End Class
End Namespace
