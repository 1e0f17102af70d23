Imports Garvefen.NNM

Namespace NNM
''' <summary>
''' This class is a model for all cultures that create cultures, like Urine Cultures and Blood Cultures.
''' </summary>
Public Class mdlNNMCultureBase

    Inherits mdlPTDataBase

    ''' <summary>
    ''' Returns a culture object for a <paramref name="TableName"/> that has a primary key with name "[TableName]"ID"
    ''' </summary>
    Public Shared Function GetCulture(Infant As NNMInfant, TableName As String, ID As Integer) As mdlNNMCultureBase
        ' The key column must be named TableName plus "ID", and the row must belong to the active
        ' admission.
        Dim sWhere = "[OrgID] = " & GenericADO.DbStr(Infant.OrgID) & " AND [PatientID] = " & GenericADO.DbInt(Infant.PatientID) & " AND [AdmitID] = " & GenericADO.DbInt(Infant.ActiveAdmission.AdmitID) & " AND " & TableName & "ID = " & ID
        Return New mdlNNMCultureBase(ModelDataSeed.GetEntrySeed(Infant, TableName, sWhere))
    End Function

    ''' <summary>
    ''' Instances can only be made through GetCulture.
    ''' </summary>
    Private Sub New(DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)
    End Sub

    Public Overrides Function Commit() As Boolean
        If Not HasChanges Then
            ' With nothing changed, no write is made and the commit counts as a success.
            Return True
        Else
            SetCommonValues()
            ' Common values are set first, then the key is written under the column named
            ' TableName plus "ID".
            Return MyBase.CommitEntryWithManualID(TableName & "ID")
        End If
    End Function
End Class
End Namespace
