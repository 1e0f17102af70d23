' Represents one county code record for the setup screens. Instances come only from the shared
' factories, which either load an existing record by its ID or start a new one. Before commit, the
' checks run in order and return False at the first failure. A delete is refused while hospitals
' or mother demographics still reference the county ID.
Imports Garvefen.DomainModel
Imports Garvefen.NNM.FormWrapperOnly
Imports System.Windows.Forms

Namespace NNM
Public Class mdlCounty
    Inherits mdlSetupBase

#Region "Static Methods: Get and Create"

    Public Shared Function GetCounty(ByVal CountyID As String) As mdlCounty
        ' This lookup tolerates finding no row, so callers get Nothing instead of an exception and
        ' must check for it.
        Dim DataSeed As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("CountyCodes", "CountyID = " & SQLStr(CountyID), Nothing)
        If IsNothing(DataSeed) Then Return Nothing 'No County record found

        Return New mdlCounty(DataSeed)
    End Function

    Public Shared Function CreateCounty() As mdlCounty
        Return New mdlCounty(ModelDataSeed.CreateEntrySeed("CountyCodes"))
    End Function

#End Region

#Region "Overriden Methods and Properties"

    ''' <summary>
    ''' Private, so every instance is built through GetCounty or CreateCounty.
    ''' </summary>
    Private Sub New(ByVal DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)
    End Sub

    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()
    End Sub

    Public Overrides Function ValidateEntryForCommit() As Boolean
        ' The base checks run first, and each later check stops at its first failure, so at most
        ' one error is reported per commit attempt.
        If Not MyBase.ValidateEntryForCommit Then Return False

        'County ID Validation
        If Not Validate_FieldIsRequired("CountyID", "County ID") Then Return False
        If Not Validate_FieldIsUnique("County Codes", "CountyID", "County ID") Then Return False
        'County ID cannot contain single quotes
        If DbStr(Me("CountyID")).Contains("'") Then SetError("County ID cannot contain the single quote (') character.") : Err.FieldName = "CountyID" : Return False

        'County Name validation
        If Not Validate_FieldIsRequired("CountyName", "County Name") Then Return False
        If Not Validate_FieldIsUnique("CountyCodes", "CountyName", "County Name") Then Return False

        'State Validation
        If Not Validate_FieldIsRequired("StateID", "State") Then Return False

        Return True
    End Function

    Public Overrides Function ValidateEntryForDelete() As Boolean
        If Not MyBase.ValidateEntryForDelete Then Return False

        ' One matching row is enough to show the county is in use, hence TOP 1, and both queries
        ' compare against the current CountyID.
        If Not Validate_EntryIsNotInUse("Hospital", "Select TOP 1 CountyCode from Hospitals where CountyCode " & _
                                        " = " & SQLStr(Me.FieldStr("CountyID"))) Then Return False
        If Not Validate_EntryIsNotInUse("Demographics OB/Hx", "Select TOP 1 MotherAddrCounty from PregnancyMotherDemog where MotherAddrCounty " & _
                                        " = " & SQLStr(Me.FieldStr("CountyID"))) Then Return False

        Return True
    End Function

#End Region

End Class
End Namespace
