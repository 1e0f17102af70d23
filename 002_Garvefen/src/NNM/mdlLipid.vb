Namespace NNM
''' <summary>
''' An IV lipid of the Lipids code list, edited by frmLipids.
''' </summary>
Public Class mdlLipid
    Inherits mdlSetupBase

    ''' <summary>
    ''' This returns Nothing when no Lipids row has this ID, instead of failing. The ID is put into
    ''' the WHERE text as a literal through SQLStr.
    ''' </summary>
    Public Shared Function GetLipid(ByVal LipidsID As String) As Garvefen.NNM.mdlLipid
        Dim DataSeed As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK( _
                                            "Lipids", _
                                            "LipidsID = " & SQLStr(LipidsID), _
                                            Nothing)
        If IsNothing(DataSeed) Then Return Nothing
        Return New Garvefen.NNM.mdlLipid(DataSeed)
    End Function

    Public Shared Function CreateLipid() As Garvefen.NNM.mdlLipid
        Return New Garvefen.NNM.mdlLipid(ModelDataSeed.CreateEntrySeed("Lipids"))
    End Function

    ''' <summary>
    ''' The constructor is private, so instances come only from GetLipid, for a stored row, or from
    ''' CreateLipid, for a new one.
    ''' </summary>
    Private Sub New(ByVal DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)
    End Sub

    ''' <summary>
    ''' The checks run in a fixed order and stop at the first failure, so only one error is set at a
    ''' time: base checks, then ID required, ID unique, no single quote, and description required. A
    ''' duplicate ID is therefore reported before a quote in it.
    ''' </summary>
    Public Overrides Function ValidateEntryForCommit() As Boolean
        If Not MyBase.ValidateEntryForCommit() Then Return False
        If Not Validate_FieldIsRequired("LipidsID", "Lipid ID") Then Return False
        If Not Validate_FieldIsUnique("Lipids", "LipidsID", "Lipid ID") Then Return False
        If DbStr(Me("LipidsID")).Contains("'") Then
            SetError("Lipid ID cannot contain the single quote (') character.")
            ' Setting FieldName after SetError ties the message to the LipidsID field.
            Err.FieldName = "LipidsID"
            Return False
        End If
        If Not Validate_FieldIsRequired("Description", "Description") Then Return False
        Return True
    End Function

End Class
End Namespace
