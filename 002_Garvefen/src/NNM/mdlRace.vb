' Loads or creates Races rows as mdlRace entries through ModelDataSeed; the private constructor
' means callers must use GetRace or CreateRace. Commit validation requires RaceID, RaceName and
' MUCode, keeps RaceID and RaceName unique and bars quotes from RaceID. Deletion is refused while
' InfantRaces still references the RaceID.
Namespace NNM
Partial Public Class mdlRace
    Inherits mdlSetupBaseWithClassifiers

    Public Shared Function GetRace(ByVal RaceID As String) As mdlRace
        Dim sd As ModelDataSeed

        sd = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("Races", "RaceID = " & SQLStr(RaceID), Nothing)

        ' A missing record gives Nothing rather than an error, so callers must check the result.
        If IsNothing(sd) Then
            Return Nothing
        End If

        Return New mdlRace(sd)

    End Function

    Public Shared Function CreateRace() As mdlRace
        Dim sd As ModelDataSeed

        sd = ModelDataSeed.CreateEntrySeed("Races")

        Return New mdlRace(sd)

    End Function

    Private Sub New(ByVal DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)

    End Sub

    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()

    End Sub

    Public Overrides Function ValidateEntryForCommit() As Boolean

        If Not MyBase.ValidateEntryForCommit() Then Return False

        If Not Validate_FieldIsRequired("RaceID", "Race ID") Then Return False
        If Not Validate_FieldIsUnique("Races", "RaceID", "Race ID") Then Return False

        ' Checks run in order and return False at the first failure, so this test runs only once
        ' RaceID is present and unique.
        If DbStr(Me("RaceID")).Contains("'") Then
            SetError("Race ID cannot contain the single quote (') character.")

            Err.FieldName = "RaceID"

            Return False
        End If

        If Not Validate_FieldIsRequired("RaceName", "Description") Then Return False
        If Not Validate_FieldIsUnique("Races", "RaceName", "Description") Then Return False

        If Not Validate_FieldIsRequired("MUCode", "OMB Race Description") Then Return False

        Return True
    End Function

    Public Overrides Function ValidateEntryForDelete() As Boolean
        If Not MyBase.ValidateEntryForDelete Then Return False

        ' Any InfantRaces row whose InfantRaceCodeID equals this RaceID blocks the delete.
        If Not Validate_EntryIsNotInUse("Race", "Select TOP 1 InfantRaceCodeID from InfantRaces where InfantRaceCodeID  = " & SQLStr(FieldStr("RaceID"))) Then Return False

        Return True
    End Function

End Class
End Namespace
