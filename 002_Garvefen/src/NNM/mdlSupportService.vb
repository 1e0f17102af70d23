Namespace NNM
    Public Class mdlSupportService
        Inherits mdlSetupBaseWithClassifiers

        ''' <summary>
        ''' Fetches one SupportServices row by ID and returns Nothing when no row matches, because
        ''' the seed lookup accepts a missing record.
        ''' </summary>
        Public Shared Function GetSupportService(ByVal SupportServiceID As String) As mdlSupportService
            Dim DataSeed As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("SupportServices", "SupportServiceID = " & SQLStr(SupportServiceID), Nothing)
            If IsNothing(DataSeed) Then Return Nothing
            Return New mdlSupportService(DataSeed)
        End Function

        ''' <summary>
        ''' Builds a new entry from a fresh SupportServices seed.
        ''' </summary>
        Public Shared Function CreateSupportService() As mdlSupportService
            Return New mdlSupportService(ModelDataSeed.CreateEntrySeed("SupportServices"))
        End Function

        ''' <summary>
        ''' The constructor is private, so instances come only from the two shared factory functions
        ''' above.
        ''' </summary>
        Private Sub New(ByVal DataSeed As ModelDataSeed)
            MyBase.New(DataSeed)
        End Sub

        Protected Overrides Sub SetDefaultValues()
            MyBase.SetDefaultValues()
        End Sub

        ''' <summary>
        ''' Checks stop at the first failure: base rules first, then the ID, then the Name. Each of
        ''' the two fields must be present, unique in SupportServices and free of single quotes.
        ''' </summary>
        Public Overrides Function ValidateEntryForCommit() As Boolean
            If Not MyBase.ValidateEntryForCommit Then Return False
            If Not Validate_FieldIsRequired("SupportServiceID", "SupportService ID") Then Return False
            If Not Validate_FieldIsUnique("SupportServices", "SupportServiceID", "SupportService ID") Then Return False
            If DbStr(Me.Field("SupportServiceID")).Contains("'") Then
                Me.SetError("SupportService ID cannot contain the single quote (') character.")
                ' When a quote is found, the message and Err.FieldName are both set before
                ' returning False.
                Err.FieldName = "SupportServiceID"
                Return False
            End If
            If Not Validate_FieldIsRequired("Name", "Name") Then Return False
            If Not Validate_FieldIsUnique("SupportServices", "Name", "Name") Then Return False
            If DbStr(Me.Field("Name")).Contains("'") Then
                Me.SetError("Name cannot contain the single quote (') character.")
                Err.FieldName = "Name"
                Return False
            End If
            Return True
        End Function


        ''' <summary>
        ''' Deletion is refused while any InfantReferrals or LongTermProviders row still holds this
        ''' ID. TOP 1 is enough because a single match proves the entry is in use.
        ''' </summary>
        Public Overrides Function ValidateEntryForDelete() As Boolean
            If Not MyBase.ValidateEntryForDelete() Then Return False
            If Not Validate_EntryIsNotInUse( _
            "Infant Referrals", _
            "Select TOP 1 SupportServiceID from InfantReferrals" & _
                " where SupportServiceID  = " & SQLStr(FieldStr("SupportServiceID"))) Then Return False
            If Not Validate_EntryIsNotInUse( _
            "Long Term Providers", _
            "Select TOP 1 SupportServiceID from LongTermProviders" & _
                " where SupportServiceID  = " & SQLStr(FieldStr("SupportServiceID"))) Then Return False
            Return True
        End Function
    End Class

    Public Class wrapSupportServiceEnterID
        ''' <summary>
        ''' Shows the ID-entry form as a dialog. Any exception is handed to GenericErrorPrompt
        ''' instead of propagating to the caller.
        ''' </summary>
        Public Sub ShowFrm()
            Try
                FormWrapperOnly.ShowDialog(New frmSupportServiceEnterID)
            Catch ex As Exception
                Call GenericErrorPrompt(ex, "", True, False)
            End Try
        End Sub
    End Class
End Namespace
