' Represents one row of the DataExtracts table as a setup entry built on mdlSetupBase. Because the
' constructor is private, callers get instances only from the shared lookup and create factories.
' Validation requires an organization and a unique description, and needs a file name ending in
' .xml. Commit gives a new row a key one above the current maximum. Delete removes the extract's
' data point and rule parameter rows through a transaction it opens, then calls the base delete,
' and commits only if all three steps succeed.
Namespace NNM
Public Class mdlDataExtract
    Inherits mdlSetupBase

    Public Shared Function GetDataExtract(ByVal DataExtractID As Integer) As mdlDataExtract
        Dim DataSeed As ModelDataSeed
        DataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("DataExtracts", "DataExtractID = " & GenericADO.SQLStr(DataExtractID), Nothing)

        ' A missing row yields Nothing rather than an error, so callers must check the result
        ' before use.
        If IsNothing(DataSeed) Then
            GetDataExtract = Nothing
        Else
            GetDataExtract = New mdlDataExtract(DataSeed)
        End If

    End Function

    Public Shared Function CreateDataExtract() As mdlDataExtract
        CreateDataExtract = New mdlDataExtract(ModelDataSeed.CreateEntrySeed("DataExtracts"))
    End Function


    ''' <summary>
    ''' Private, so the two shared factories above are the only way to build an instance.
    ''' </summary>
    Private Sub New(ByVal DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)
    End Sub

    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, so at most one error is reported, and the
    ''' base rules are checked first.
    ''' </summary>
    Public Overrides Function ValidateEntryForCommit() As Boolean
        If Not MyBase.ValidateEntryForCommit Then Return False

        If Not Validate_FieldIsRequired("OrgID", "Organization ID") Then Return False

        If Not Validate_FieldIsRequired("ExtractDescription", "Extract Description") Then Return False

        If Not Validate_FieldIsUnique("DataExtracts", "ExtractDescription", "Extract Description") Then Return False

        If Not Validate_FieldIsRequired("DefaultFileName", "Extract File Name") Then Return False

        ' Right returns the whole string when it is shorter than four characters, so "a.x" or an
        ' empty name fails here, while "report.xml" passes.
        If Right(GenericADO.DbStr(Me.Item("DefaultFileName")), 4) <> ".xml" Then
            SetError("Last four characters of data extract filename must be: .xml ")
            Err.FieldName = "DefaultFileName"
            Return False
        End If

        Return True
    End Function

    Public Overrides Function ValidateEntryForDelete() As Boolean
        If Not MyBase.ValidateEntryForDelete Then Return False

        Return True
    End Function

    Public Overrides Function Commit() As Boolean

        ' Only unsaved entries get a key; if the highest existing DataExtractID is 41, the new row
        ' gets 42.
        If Me.IsNewAndUncommited Then
            Dim IntKey As Integer
            IntKey = GenericADO.DbInt(ICLADO.ExecScalar("Select max(DataExtractID) as MaxKey from DataExtracts"))
            Me.Item("DataExtractID") = IntKey + 1
        End If

        Commit = MyBase.Commit

    End Function


    Public Overrides Function Delete() As Boolean

        Dim cn As IDbTransaction

        ' Every failure path below rolls back before returning, and an exception rolls back and is
        ' rethrown to the caller.
        cn = ICLADO.CnBeginTransaction
        Try

            ' Dependent rows go first, so no data point or rule parameter row is left referring to
            ' a removed extract.
            If Not ICLADO.ExecNonQuery("Delete from DataExtractDataPoints where DataExtractID = " & GenericADO.SQLInt(Me.Item("DataExtractID")), cn) Then
                cn.Rollback()
                Return False
            End If

            If Not ICLADO.ExecNonQuery("Delete from DataExtractRuleParameters where DataExtractID = " & GenericADO.SQLInt(Me.Item("DataExtractID")), cn) Then
                cn.Rollback()
                Return False
            End If


            If Not MyBase.Delete Then
                cn.Rollback()
                Return False
            End If

            cn.Commit()
            Return True

        Catch ex As Exception
            cn.Rollback()
            Throw
        End Try


    End Function
End Class
End Namespace
