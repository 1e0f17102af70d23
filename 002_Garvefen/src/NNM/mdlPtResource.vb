' Wraps one row of the PatientResources table in the mdlSetupBase model, built from a
' ModelDataSeed by the two shared factories. Callers get or create an entry, validate it, then
' commit it, or validate it and then delete it. Commit gives new entries their key, and Delete
' removes the row together with its PatientResourceParmRules rows in one transaction.
Namespace NNM
Public Class mdlPtResource
    Inherits mdlSetupBase

    Public Shared Function GetPatientResource(ByVal PatientResourceRuleID As Integer) As mdlPtResource
        Dim seed As ModelDataSeed
        ' When no row matches the ID, the seed comes back as Nothing and the caller gets Nothing
        ' rather than a model.
        seed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("PatientResources", "PatientResourceRuleID = " & GenericADO.SQLStr(PatientResourceRuleID), Nothing)
        If IsNothing(seed) Then
            Return Nothing
        Else
            Return New mdlPtResource(seed)
        End If
    End Function

    Public Shared Function CreatePatientResource() As mdlPtResource
        Dim Seed As ModelDataSeed
        Seed = ModelDataSeed.CreateEntrySeed("PatientResources")
        Return New mdlPtResource(Seed)
    End Function

    ''' <summary>
    ''' Private, so models come only from the two factory functions.
    ''' </summary>
    Private Sub New(ByVal DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)
    End Sub

    Public Overrides ReadOnly Property AuditRenamedColumns As System.Collections.Specialized.StringDictionary
        Get
            ' A new empty dictionary is built on every read, so nothing a caller adds to it
            ' carries over to a later read.
            Return New Collections.Specialized.StringDictionary     'no re-named columns.
        End Get
    End Property

    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()
    End Sub

    Public Overrides Function ValidateEntryForCommit() As Boolean
        If Not MyBase.ValidateEntryForCommit Then Return False
        If Not Validate_FieldIsRequired("ResourceDescription", "Resource Description") Then Return False
        If Not Validate_FieldIsRequired("FilePath", "File Path ") Then Return False
        ' Uniqueness is checked last, so a blank description is reported as missing before any
        ' duplicate check runs.
        If Not Validate_FieldIsUnique("PatientResources", "ResourceDescription", "Resource Description") Then Return False
        Return True
    End Function

    Public Overrides Function Commit() As Boolean
        If Me.IsNewAndUncommited Then
            Dim Key As Integer
            ' Only unsaved entries get a key, set to one above the current maximum; for example, a
            ' largest existing ID of 7 gives the new row 8.
            Key = GenericADO.DbInt(ICLADO.ExecScalar("Select max(PatientResourceRuleID) as MaxKey from PatientResources", Nothing, False))
            Me("PatientResourceRuleID") = Key + 1
        End If
        Return MyBase.Commit
    End Function

    Public Overrides Function ValidateEntryForDelete() As Boolean
        If Not MyBase.ValidateEntryForDelete Then Return False
        Return True
    End Function

    Public Overrides Function Delete() As Boolean
        Dim ownTrans As Boolean = False
        Dim Tran As IDbTransaction = Nothing
        Dim PatientResourceRuleID As Integer
        ' Joins a transaction already open on the connection; only when none exists does it start
        ' one, and then it commits or rolls back that transaction itself.
        Tran = GenericADO.CnGetTransaction(Connection) : If Tran Is Nothing Then ownTrans = True : Tran = GenericADO.CnBeginTransaction(Connection)
        PatientResourceRuleID = GenericADO.DbInt(Me("PatientResourceRuleID"))
        If Not MyBase.Delete Then
            If ownTrans Then Tran.Rollback()
            Return False
        End If
        ' Child rule rows are removed after the base row, inside the same transaction, so a
        ' failure here undoes the whole delete.
        If Not ICLADO.ExecNonQuery("delete from PatientResourceParmRules where PatientResourceRuleid = " & GenericADO.SQLInt(PatientResourceRuleID), Tran, "") Then Tran.Rollback() : Return False
        If ownTrans Then Tran.Commit()
        Return True
    End Function

End Class
End Namespace
