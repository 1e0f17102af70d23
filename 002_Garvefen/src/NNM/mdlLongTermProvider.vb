' A model for one LongTermProviders row, built from a ModelDataSeed that is either loaded by ID or
' created empty. The private constructor leaves the two shared factories as the only way in.
' Commit validation requires four fields, and deletion is refused while infant referrals still
' point at the provider. A small wrapper shows the picker dialog and passes any exception to the
' generic error prompt.
Imports System.Collections.Specialized

Namespace NNM
Public Class mdlLongTermProvider
    Inherits mdlSetupBase

    ''' <summary>
    ''' Returns Nothing when no row matches instead of failing, so callers must check the result;
    ''' the ID goes through GenericADO.SQLStr before it is joined into the WHERE clause.
    ''' </summary>
    Public Shared Function GetLongTermProvider(LongTermProviderID As String) As mdlLongTermProvider
        Dim EntrySeed As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("LongTermProviders", "LongTermProviderID = " & _
                                            GenericADO.SQLStr(LongTermProviderID), Nothing)
        If IsNothing(EntrySeed) Then
            Return Nothing
        Else
            Return New mdlLongTermProvider(EntrySeed)
        End If
    End Function
    Public Shared Function CreateLongTermProvider() As mdlLongTermProvider
        Dim DataSeed As ModelDataSeed = ModelDataSeed.CreateEntrySeed("LongTermProviders")
        Return New mdlLongTermProvider(DataSeed)
    End Function
    Private Sub New(DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)
    End Sub
    ''' <summary>
    ''' Audit output lists the longtermproviderid column under this name instead.
    ''' </summary>
    Public Overrides ReadOnly Property AuditRenamedColumns As System.Collections.Specialized.StringDictionary
        Get
            ' A fresh dictionary is built on every read of the property.
            Dim out As New StringDictionary
            out.Add("longtermproviderid", "ReferralOrganziationID")
            Return out
        End Get
    End Property
    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()

    End Sub
    Public Overrides Function ValidateEntryForCommit() As Boolean
        If Not MyBase.ValidateEntryForCommit Then Return False
        ' The checks run in order and stop at the first failure, so later fields are not checked
        ' in that attempt; the second argument is the label shown for the field.
        If Not Validate_FieldIsRequired("LongTermProviderID", "Referral Organziation ID") Then Return False
        If Not Validate_FieldIsRequired("SupportServiceID", "Typically Referred For") Then Return False
        If Not Validate_FieldIsRequired("City", "City") Then Return False
        If Not Validate_FieldIsRequired("Name", "Name") Then Return False

        Return True
    End Function
    Public Overrides Function ValidateEntryForDelete() As Boolean
        If Not MyBase.ValidateEntryForDelete Then Return False
        ' TOP 1 is enough because only the existence of a referencing InfantReferrals row matters.
        If Not Validate_EntryIsNotInUse("Infant Discharge Referrals", "Select TOP 1 LongTermProviderID from InfantReferrals where LongTermProviderID  = " & _
                                        GenericADO.SQLStr(Me.FieldStr("LongTermProviderID"))) Then Return False
        Return True
    End Function

End Class

Public Class wrapLongTermProvidersEnterID
    Public Sub ShowFrm()
        Try
            FormWrapperOnly.modFormWrapper.ShowDialog(New frmLongTermProvidersEnterID)
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class
End Namespace
