' Model for a maternal screen record stored in the MaternalScreens table. Instances come only from
' the two shared factories: one loads an existing row by ID, and the other builds a new entry
' seed. Commit validation runs the base checks first. It then requires a unique ID with no single
' quote and a unique description. Delete is blocked while InfMaternalScreens still references the
' ID.
Option Explicit On
Option Strict On

Namespace NNM
    Public Class mdlMaternalScreen
        Inherits mdlSetupBaseWithClassifiers

        'Factory methods
        Public Shared Function GetMaternalScreen(ByVal MaternalScreenCodeID As String) As mdlMaternalScreen
            Dim dataSeed As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("MaternalScreens", "MaternalScreensID = " & GenericADO.SQLStr(MaternalScreenCodeID), Nothing)
            ' A missing row returns Nothing to the caller instead of a model.
            If IsNothing(dataSeed) Then GetMaternalScreen = Nothing : Exit Function
            GetMaternalScreen = New mdlMaternalScreen(dataSeed)
        End Function

        Public Shared Function CreateMaternalScreen() As mdlMaternalScreen
            CreateMaternalScreen = New mdlMaternalScreen(ModelDataSeed.CreateEntrySeed("MaternalScreens"))
        End Function

        ''' <summary>
        ''' Private, so callers must go through the load or create factory.
        ''' </summary>
        Private Sub New(ByVal DataSeed As ModelDataSeed)
            MyBase.New(DataSeed)
        End Sub

        'Default value management
        Protected Overrides Sub SetDefaultValues()
            MyBase.SetDefaultValues()
        End Sub

        Public Overrides Function ValidateEntryForCommit() As Boolean

            ' Each check returns on its first failure, so only one error is reported per commit
            ' attempt.
            If Not MyBase.ValidateEntryForCommit() Then Return False

            If Not Validate_FieldIsRequired("MaternalScreensID", "MaternalScreen ID") Then Return False
            If Not Validate_FieldIsUnique("MaternalScreen", "MaternalScreensID", "MaternalScreen ID") Then Return False

            If DbStr(Me("MaternalScreensID")).Contains("'") Then
                SetError("Maternal Screen ID cannot contain the single quote (') character.")
                Err.FieldName = "MaternalScreensID"
                Return False
            End If


            If Not Validate_FieldIsRequired("Description", "Description") Then Return False
            If Not Validate_FieldIsUnique("Maternal Screen", "Description", "Description") Then Return False

            Return True
        End Function

        Public Overrides Function ValidateEntryForDelete() As Boolean
            If Not MyBase.ValidateEntryForDelete() Then Return False
            ' TOP 1 is enough because any single referencing row makes the entry in use.
            If Not Validate_EntryIsNotInUse("Maternal Screens", "Select TOP 1 MaternalScreensID from InfMaternalScreens where MaternalScreensID  = " & GenericADO.SQLStr(Me.FieldStr("MaternalScreensID"))) Then Return False
            Return True
        End Function
    End Class
End Namespace
