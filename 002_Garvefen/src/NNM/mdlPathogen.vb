' Models one pathogen lookup entry stored in the "Pathogens" table. Shared factories either load
' an existing row by PathogenID or create a new one, and the private constructor makes callers go
' through them. Before commit, PathogenID and Description must each be present and unique, and the
' ID may not contain a single quote. Before delete, the ID must not appear in any of four culture
' result tables. A separate wrapper class shows the ID-entry dialog modally and sends any
' exception to the generic error prompt.
Option Explicit On
Option Strict On

Imports C1.Win.C1TrueDBGrid
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports System.Web

Namespace NNM
Public Class mdlPathogen
    Inherits mdlSetupBaseWithClassifiers

    ''' <summary>
    ''' Returns Nothing instead of raising when no row matches, so callers must check the result.
    ''' </summary>
    Public Shared Function GetPathogen(ByVal PathogenID As String) As mdlPathogen
        Dim Seed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("Pathogens", "PathogenID = " & SQLStr(PathogenID), Nothing)
        If IsNothing(Seed) Then Return Nothing

        Return New mdlPathogen(Seed)
    End Function

    Public Shared Function CreatePathogen() As mdlPathogen
        Dim Seed = ModelDataSeed.CreateEntrySeed("Pathogens")
        Return New mdlPathogen(Seed)
    End Function

    Private Sub New(ByVal DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)
    End Sub

    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()

    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, and the base-class checks run first, so a
    ''' base failure hides every field message below.
    ''' </summary>
    Public Overrides Function ValidateEntryForCommit() As Boolean
        If Not MyBase.ValidateEntryForCommit() Then Return False
        If Not Validate_FieldIsRequired("PathogenID", "Pathogen ID") Then Return False
        If Not Validate_FieldIsUnique("Pathogens", "PathogenID", "Pathogen ID") Then Return False

        If DbStr(Me("PathogenID")).Contains("'") Then
            SetError("Pathogen ID cannot contain the single quote (') character.")
            ' Marks PathogenID as the field in error so the message can be tied to that input.
            Err.FieldName = "PathogenID"
            Return False
        End If

        If Not Validate_FieldIsRequired("Description", "Description") Then Return False
        If Not Validate_FieldIsUnique("Pathogens", "Description", "Description") Then Return False

        Return True
    End Function
    Public Overrides Function ValidateEntryForDelete() As Boolean
        If Not MyBase.ValidateEntryForDelete() Then Return False

        ' Each query fetches at most one row. The first table that still references this ID blocks
        ' the delete; for example, a pathogen used only in urine results passes the first three
        ' checks and fails the fourth.
        If Not Validate_EntryIsNotInUse("Blood Culture", "Select TOP 1 PathogenID from BloodCultureResults where PathogenID  = " & SQLStr(FieldStr("PathogenID"))) Then Return False
        If Not Validate_EntryIsNotInUse("Tracheal Aspirate Culture", "Select TOP 1 PathogenID from TrachealAspirateCultureResults where PathogenID  = " & SQLStr(FieldStr("PathogenID"))) Then Return False
        If Not Validate_EntryIsNotInUse("Spinal Fluid Culture", "Select TOP 1 PathogenID from SpinalFluidCultureResults where PathogenID  = " & SQLStr(FieldStr("PathogenID"))) Then Return False
        If Not Validate_EntryIsNotInUse("Urine Culture", "Select TOP 1 PathogenID from UrineCultureResults where PathogenID  = " & SQLStr(FieldStr("PathogenID"))) Then Return False

        Return True
    End Function
End Class
End Namespace

Namespace NNM
Public Class wrapPathogenEnterID

    Public Sub New()

    End Sub

    Public Sub ShowFrm()
        ' Exceptions from building or showing the dialog are reported here rather than passed to
        ' the caller.
        Try
            FormWrapperOnly.modFormWrapper.ShowDialog(New frmPathogenEnterID)
        Catch ex As Exception

            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

End Class
End Namespace
