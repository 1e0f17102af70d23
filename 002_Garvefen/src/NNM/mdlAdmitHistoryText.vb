' Wraps the admission history text entry kept in AdmitData. One factory loads the infant's
' existing entry for its active admission, matched on OrgID, PatientID and AdmitID; the other
' creates a new entry. Both pass the resulting seed to the constructor. Commit validation adds a
' required GeneralComments check to the base checks, and the defaults take the data and admit date
' and time from the active admission's admit timestamp.
Imports Garvefen.IsoWarr
Namespace NNM
Public Class mdlAdmitHistoryText
    Inherits mdlPTDataBase


    Public Shared Function GetAdmitData(Infant As NNMInfant) As mdlAdmitHistoryText
        ' OrgID goes through SQLStr and the IDs through DbInt before being joined into the filter
        ' text.
        Return New mdlAdmitHistoryText(ModelDataSeed.GetEntrySeed(Infant, "AdmitData",
            "[OrgID] = " & GenericADO.SQLStr(Infant.OrgID) & " AND [PatientID] = " & GenericADO.DbInt(Infant.PatientID) &
            " and [AdmitID] = " & GenericADO.DbInt(Infant.ActiveAdmission.AdmitID)))
    End Function

    Public Shared Function CreateAdmitData(Infant As NNMInfant) As mdlAdmitHistoryText
        Return New mdlAdmitHistoryText(ModelDataSeed.CreateEntrySeed(Infant, "AdmitData"))
    End Function

    Public Sub New(seed As ModelDataSeed)
        MyBase.New(seed)

    End Sub

    Default Public Overrides Property Field(FieldName As String) As Object
        Get
            Return MyBase.Field(FieldName)
        End Get
        Set(value As Object)
            MyBase.Field(FieldName) = value
        End Set
    End Property

    Public Overrides Function ValidateEntryForCommit() As Boolean
        ' A failed base check returns before the history text check runs.
        If Not MyBase.ValidateEntryForCommit() Then Return False

        If Not Validate_FieldIsRequired("GeneralComments", "History Text") Then Return False

        Return True
    End Function

    Protected Overrides Sub SetDefaultValues()

        MyBase.SetDefaultValues()

        Me.FieldDate("DataDate") = Infant.ActiveAdmission.AdmitDateTime.Value.Date
        Me.FieldStr("DataTime") = Infant.ActiveAdmission.AdmitDateTime.Value.ToStrISOTimeWSecondsFmt
        Me.FieldDate("AdmitDate") = Infant.ActiveAdmission.AdmitDateTime.Value.Date
        Me.FieldStr("AdmitTime") = Infant.ActiveAdmission.AdmitDateTime.Value.ToStrISOTimeWSecondsFmt
    End Sub


End Class
End Namespace
