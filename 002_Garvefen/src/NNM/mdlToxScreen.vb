' Wraps rows of the ToxScreenCodes table as model objects. GetToxScreen loads an existing row by
' ID and CreateToxScreen starts a new one, both through the private constructor that passes a
' ModelDataSeed to the base class. Before a commit, the ID and then the description are checked,
' stopping at the first failure. Before a delete, the code is refused while DrugScreenDetails
' still references it. A separate wrapper opens the ID-entry form as a dialog.
Namespace NNM
Public Class mdlToxScreen
    Inherits mdlSetupBaseWithClassifiers

    ''' <summary>Returns a mdlToxScreen object if found, or Nothing if not found</summary>
    Public Shared Function GetToxScreen(ByVal ToxScreenCodeID As String) As mdlToxScreen
        Dim oSeed As ModelDataSeed
        ' The seed call returns Nothing rather than failing when no row matches, so callers must
        ' test the result for Nothing.
        oSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK( _
        "ToxScreenCodes", "ToxScreenCodeID = " & GenericADO.SQLStr(ToxScreenCodeID), Nothing)
        If IsNothing(oSeed) Then
            Return Nothing
        Else
            Return New mdlToxScreen(oSeed)
        End If
    End Function

    Public Shared Function CreateToxScreen() As mdlToxScreen
        Dim oSeed As ModelDataSeed
        oSeed = ModelDataSeed.CreateEntrySeed("ToxScreenCodes")
        Return New mdlToxScreen(oSeed)
    End Function

    ''' <summary>
    ''' Private, so instances come only from the two factory methods above.
    ''' </summary>
    Private Sub New(ByVal DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)
    End Sub

    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()
    End Sub


    Public Overrides Function ValidateEntryForCommit() As Boolean
        ' Base checks run first, and any failure there ends validation before the field checks.
        If Not MyBase.ValidateEntryForCommit Then Return False

        '==============================
        'validations...

        If Not Validate_FieldIsRequired("ToxScreenCodeID", "Tox Screen ID") Then Return False

        If Not Validate_FieldIsUnique("ToxScreenCodes", "ToxScreenCodeID", "Tox Screen ID") Then
            Return False
        End If

        ' An ID containing a single quote is rejected, and Err.FieldName ties the message to the
        ' ID field.
        If DbStr(Me("ToxScreenCodeID")).Contains("'") Then
            SetError("Tox Screen ID cannot contain the single quote (') character.")
            Err.FieldName = "ToxScreenCodeID"
            Return False
        End If

        '====

        If Not Validate_FieldIsRequired("Description", "Description") Then Return False

        '   Make sure the value is Unique in the designated table.
        If Not Validate_FieldIsUnique("Tox Screen", "Description", "Description") Then Return False

        Return True
    End Function

    Public Overrides Function ValidateEntryForDelete() As Boolean
        ' After the base checks, the entry counts as in use if any DrugScreenDetails row holds
        ' this ID.
        If Not MyBase.ValidateEntryForDelete Then Return False

        '==============================
        'validations...

        If Not Validate_EntryIsNotInUse("Toxicology", "Select TOP 1 ToxScreenCodeID from DrugScreenDetails where ToxScreenCodeID  = " & SQLStr(FieldStr("ToxScreenCodeID"))) Then Return False

        Return True
    End Function
End Class

Public Class wrapToxScreenEnterID

    Public Sub New()
    End Sub

    Public Sub ShowFrm()
        Try
            ' Any exception from showing the form goes to the generic error prompt instead of
            ' propagating to the caller.
            FormWrapperOnly.modFormWrapper.ShowDialog(New frmToxScreenEnterID)
        Catch ex As Exception
            modError.GenericErrorPrompt(ex, , True)
        End Try
    End Sub
End Class
End Namespace
