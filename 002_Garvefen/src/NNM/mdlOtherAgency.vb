' Models an entry of the OtherAgencies table, plus a launcher for the form that enters its ID.
' Entries come only from the two shared factories, because the constructor is private: one loads
' an existing row by ID and the other starts a new row. Before saving, the validation checks run
' in order and stop at the first failure. Before deleting, the entry must not be used by any
' infant discharge record.
Imports Microsoft.VisualBasic

Namespace NNM
    Public Class mdlOtherAgency
        Inherits mdlSetupBase

        ''' <summary>
        ''' Returns Nothing instead of failing when no row has the given ID.
        ''' </summary>
        Public Shared Function GetOtherAgency(ByVal OtherAgencyID As String) As mdlOtherAgency
            Dim DataSeed As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("OtherAgencies", "OtherAgencyID = " & SQLStr(OtherAgencyID), Nothing)
            If (IsNothing(DataSeed)) Then
                Return Nothing
            Else
                Return New mdlOtherAgency(DataSeed)
            End If
        End Function

        Public Shared Function CreateOtherAgency() As mdlOtherAgency
            Return New mdlOtherAgency(ModelDataSeed.CreateEntrySeed("OtherAgencies"))
        End Function

        ''' <summary>
        ''' Private, so callers must go through GetOtherAgency or CreateOtherAgency.
        ''' </summary>
        Private Sub New(ByVal DataSeed As ModelDataSeed)
            MyBase.New(DataSeed)
        End Sub

        Public Overrides ReadOnly Property AuditRenamedColumns() As System.Collections.Specialized.StringDictionary
            Get
                ' A new empty dictionary is built on each read, so no columns are reported as
                ' renamed.
                Return New System.Collections.Specialized.StringDictionary
            End Get
        End Property

        Protected Overrides Sub SetDefaultValues()
            MyBase.SetDefaultValues()
        End Sub

        Public Overrides Function ValidateEntryForCommit() As Boolean
            If Not MyBase.ValidateEntryForCommit Then Return False
            If Not Validate_FieldIsRequired("OtherAgencyID", "Agency ID") Then Return False
            ' An ID containing a single quote, such as AB'C, is refused here even though the
            ' required check has passed.
            If InStr(FieldStr("OtherAgencyID"), "'") > 0 Then
                SetError("Error Message", "Agency ID cannot contain the single quote character.", "OtherAgencyID")
                Return False
            End If
            If Not Validate_FieldIsUnique("OtherAgencies", "OtherAgencyID", "Agency ID") Then Return False
            If Not Validate_FieldIsRequired("Name", "Name") Then Return False
            If Not Validate_FieldIsUnique("Other Agencies", "Name", "Name") Then Return False
            ' The state agency code is required only when the health department flag is set.
            If FieldBool("HeathDeptAgency") Then
                If Not Validate_FieldIsRequired("StateAgencyCode", "State Agency Code") Then Return False
            End If
            If Not Validate_FieldIsRequired("City", "City") Then Return False
            Return True
        End Function

        Public Overrides Function ValidateEntryForDelete() As Boolean
            If Not MyBase.ValidateEntryForDelete Then Return False
            ' Deletion is refused if any InfantDischarges row names this agency in
            ' TransOtherAgencyID.
            If Not Validate_EntryIsNotInUse("Discharges", "Select TOP 1 TransOtherAgencyID from InfantDischarges where TransOtherAgencyID  = " & SQLStr(FieldStr("OtherAgencyID"))) Then Return False
            Return True
        End Function
    End Class

    Public Class wrapOtherAgencyEnterID
        Public Sub ShowFrm()
            Try
                ' Any exception from showing the dialog goes to GenericErrorPrompt instead of
                ' reaching the caller.
                FormWrapperOnly.modFormWrapper.ShowDialog(New frmOtherAgencyEnterID)
            Catch ex As Exception
                GenericErrorPrompt(ex, "", True, False)
            End Try
        End Sub
    End Class
End Namespace
