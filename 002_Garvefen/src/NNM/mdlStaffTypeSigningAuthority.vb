' Reads, creates and validates rows of StaffTypeSigningAuthorities, each pairing a staff type with
' another staff type it can sign for, always scoped to the current user's organization. The
' lookups build a seed from a filtered query. When no row is found, one path returns Nothing and
' the get-or-create path builds a new entry filled with the two IDs and the org. Before a commit,
' the base validation, the required-field checks and a duplicate-pair check run in turn. A
' separate COM-visible wrapper opens a dialog form and reports any exception through the generic
' error prompt.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Namespace NNM
    Public Class mdlStaffTypeSigningAuthority
        Inherits mdlSetupBase
#Region "Methods"
        ''' <summary>
        ''' Returns Nothing when no row in the current org matches both IDs, so callers must check
        ''' the result before using it.
        ''' </summary>
        Public Shared Function GetStaffTypeSigningAuthority(StaffTypeID As String, CanSignForStaffTypeID As String) As mdlStaffTypeSigningAuthority
            Dim seed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("StaffTypeSigningAuthorities", "StaffTypeID = " & SQLStr(StaffTypeID) & " And CanSignForStaffTypeID = " & SQLStr(CanSignForStaffTypeID) & " and OrgID = " & SQLStr(NNMGlobals.CurrentUser.OrgID), Nothing)
            If IsNothing(seed) Then Return Nothing
            Return New mdlStaffTypeSigningAuthority(seed)
        End Function

        ''' <summary>
        ''' Differs from GetStaffTypeSigningAuthority only in falling back to
        ''' CreateStaffTypeSigningAuthority, so this path does not return Nothing for a missing row.
        ''' </summary>
        Public Shared Function GetOrCreateStaffTypeSigningAuthority(StaffTypeID As String, CanSignForStaffTypeID As String) As mdlStaffTypeSigningAuthority
            Dim seed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("StaffTypeSigningAuthorities", " StaffTypeID = " & SQLStr(StaffTypeID) & " And CanSignForStaffTypeID = " & SQLStr(CanSignForStaffTypeID) & " and OrgID = " & SQLStr(NNMGlobals.CurrentUser.OrgID), Nothing)
            If IsNothing(seed) Then
                Return CreateStaffTypeSigningAuthority(StaffTypeID, CanSignForStaffTypeID)
            Else
                Return New mdlStaffTypeSigningAuthority(seed)
            End If
        End Function

        ''' <summary>
        ''' The org is taken from the current user, the same value the lookups filter on, so the new
        ''' entry fits later lookups for that pair in that org.
        ''' </summary>
        Public Shared Function CreateStaffTypeSigningAuthority(StaffTypeID As String, CanSignForStaffTypeID As String) As mdlStaffTypeSigningAuthority
            Dim result = New mdlStaffTypeSigningAuthority(ModelDataSeed.CreateEntrySeed("StaffTypeSigningAuthorities"))
            result("StaffTypeID") = StaffTypeID
            result("CanSignForStaffTypeID") = CanSignForStaffTypeID
            result("OrgID") = NNMGlobals.CurrentUser.OrgID
            Return result
        End Function

        Public Sub New(DataSeed As ModelDataSeed)
            MyBase.New(DataSeed)
        End Sub
#End Region

#Region "Overrides"
        ''' <summary>
        ''' Builds a new empty dictionary on each read.
        ''' </summary>
        Public Overrides ReadOnly Property AuditRenamedColumns() As StringDictionary
            Get
                Return New StringDictionary()
            End Get
        End Property

        Protected Overrides Sub SetDefaultValues()
            MyBase.SetDefaultValues()
        End Sub

        ''' <summary>
        ''' Each check returns at its first failure, so the duplicate query runs only after the base
        ''' validation and both required-field checks have passed.
        ''' </summary>
        Public Overrides Function ValidateEntryForCommit() As Boolean
            If Not MyBase.ValidateEntryForCommit Then Return False
            If Not Validate_FieldIsRequired("StaffTypeID", "Can Sign Staff Type") Then Return False
            If Not Validate_FieldIsRequired("CanSignForStaffTypeID", "Can Sign For Staff Type") Then Return False
            ' Rejects the entry when any other stored row in this org already has the same
            ' StaffTypeID and CanSignForStaffTypeID pair; a stored entry excludes its own row.
            If DbStr(ICLADO.ExecScalar("Select Top 1 CanSignForStaffTypeID from StaffTypeSigningAuthorities " &
                                      " where StaffTypeID = " & SQLStr(Me.Item("StaffTypeID")) &
                                      " and CanSignForStaffTypeID = " & SQLStr(Me.Item("CanSignForStaffTypeID")) &
                                      " and OrgID = " & SQLStr(NNMGlobals.CurrentUser.OrgID) &
                                      If(Me.IsNewAndUncommited, "", " and StaffTypeSigningAuthorityID <> " & SQLInt(Me.Item("StaffTypeSigningAuthorityID"))))) <> "" Then
                Me.SetError("Staff type can already sign for the selected staff type.")
                ' Ties the duplicate error to the CanSignForStaffTypeID field.
                Err.FieldName = "CanSignForStaffTypeID"
                Return False
            End If
            Return True
        End Function
#End Region

    End Class

    ''' <summary>
    ''' AutoDual gives COM clients a dual interface through which they can call ShowFrm.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.AutoDual)> _
  Public Class wrapSigningAuthorityEnterID

        Public Sub ShowFrm()
            ' Any exception from building or showing the form goes to GenericErrorPrompt and is
            ' not passed back to the caller.
            Try
                Dim frm = New frmSigningAuthorityEnterID
                FormWrapperOnly.modFormWrapper.ShowDialog(frm)
            Catch ex As Exception
                GenericErrorPrompt(ex, "", True, False)
            End Try
        End Sub
    End Class

End Namespace
