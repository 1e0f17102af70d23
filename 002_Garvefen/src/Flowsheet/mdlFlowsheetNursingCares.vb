' Holds nursing-care flowsheet entries and the set that loads them. When a nursing-care entry that
' revises an older one is committed, the older entry's wound entries are loaded, including revised
' ones. Each is copied onto a new wound entry linked to the new nursing-care ID and committed
' inside the same open transaction. The set turns each loaded row into a nursing-care entry, and
' GetEntry loads a single entry by a where clause.
Namespace Flowsheet
Public Class mdlFlowsheetNursingCares
    Inherits mdlFlowsheet
    Public Property copyFromNursingCareID() As Integer = 0


    Friend Sub New(ByVal UserID As String, _
                ByVal Infant As IInfant, _
                ByVal Da As System.Data.Common.DbDataAdapter, _
                ByVal DrEntry As DataRow, _
                ByVal gd As mdlGridDefinition)
        MyBase.New(UserID, Infant, Da, DrEntry, gd)
    End Sub

    ''' <summary>
    ''' Returns False if the base post-commit actions fail, and throws if no transaction is open, so
    ''' the wound copies commit or roll back together with the nursing-care entry.
    ''' </summary>
    Public Overrides Function PerformFlowsheetSpecificPostCommitActions() As Boolean
        'first, call base version
        If Not MyBase.PerformFlowsheetSpecificPostCommitActions Then Return False
        'Confirm that we have a transaction open-- if not, throw an error
        If CnGetTransaction() Is Nothing Then Throw New Exception("PerformFlowsheetSpecificCommitActions is designed to be called from within the Commit Transaction.  It was just reached outside of a transaction." & _
            "   This should not have happened.  Please contact Garvefen Technical Support and report this error.")

        'Create the Revised Model Set if needed.
        If Me.mdlBeingRevised IsNot Nothing Then
            ' Passing True makes this set show revised wound rows too, so the whole revision
            ' history is copied, not just the current rows.
            Dim mstWoundsBeingRevised As New mstFlowsheetWounds(Me.mdlBeingRevised, Me.GridDef.ChildGridDef, True)
            Dim mstWounds As New mstFlowsheetWounds(Me, Me.GridDef.ChildGridDef, False)
            Dim newRev0ID As Integer = 0
            Dim entityIDUsed As Boolean = False
            'Setting the 4.0 version of "entityIDUsed" indicates we no longer use AdventageEntityID for the flowsheets.
            'If that's the case then we can't use that to track related entries.  So we just use ancestory to track the ID of the original entry.
            If Me.GridDef.Grid.IsOnFlowsheet AndAlso NNM.FeatureImplementations.GetImplementationDate("FlowsheetUpgEnd") > Me.GridDef.Grid.flowsheetEndDateTime Then entityIDUsed = True
            Dim entityID As String = ""
            For Each mdlWound As mdlFlowsheetWounds In mstWoundsBeingRevised
                Dim mdlNewWound As mdlFlowsheetWounds = mstWounds.NewEntry()
                mdlWound.CopyTo(mdlNewWound)
                'Need to set the NrsNursingCaresID from the newly revised entry.
                mdlNewWound.FieldInt("NrsNursingCaresID") = Me.FieldInt("NrsNursingCaresID")
                mdlNewWound.UpdatedBy_SetOnCommit = False
                If entityIDUsed Then
                    ' In that case the copied EntityID is cleared and is not filled in on commit.
                    mdlNewWound.EntityID_SetOnCommit = False
                    mdlNewWound("EntityID") = DBNull.Value
                End If
                ' Otherwise rows arrive ordered by SortID and then Revision, so a revision-0 wound
                ' commits before its later revisions. If it was revised, its EntityID is carried
                ' to those following rows so they stay linked to it; if not, the carried value is
                ' reset to empty.
                If mdlNewWound.FieldInt("Revision") = 0 Then
                    mdlNewWound.Commit()
                    If mdlNewWound.FieldBool("Revised") AndAlso Not entityIDUsed Then
                        entityID = mdlNewWound.FieldStr("EntityID")
                    Else
                        entityID = ""
                    End If
                Else
                    If Not entityIDUsed Then mdlNewWound("EntityID") = entityID
                    mdlNewWound.Commit()
                End If
            Next
        End If
        Return True
    End Function

    Public Overrides Sub CopyFromAnotherModel(ByVal otherModel As mdlFlowsheet, ByVal isRevisionOfOtherModel As Boolean)
        MyBase.CopyFromAnotherModel(otherModel, isRevisionOfOtherModel)
        ' Keeps the source entry's NrsNursingCaresID after the base copy has run.
        copyFromNursingCareID = otherModel.FieldInt("NrsNursingCaresID")
    End Sub

    ''' <summary>
    ''' Returns Nothing when no row matches. Otherwise the found row is wrapped using the seed's
    ''' user, infant and adapter.
    ''' </summary>
    Public Shared Function GetEntry(ByVal infant As IInfant, ByVal whereClause As String, ByVal gd As mdlGridDefinition) As mdlFlowsheetNursingCares
        Dim msd As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK(gd.DBTableName, whereClause, infant)
        If msd Is Nothing Then Return Nothing
        Return New mdlFlowsheetNursingCares(msd.UserID, msd.Infant, msd.Da, msd.Dr, gd)
    End Function

End Class

Public Class mstFlowsheetNursingCares
    Inherits mstFlowsheet

    Public Sub New(ByVal Infant As IInfant, ByVal gridDef As mdlGridDefinition, ByVal flowsheetTimeframeSelect As String)
        MyBase.New(Infant, gridDef, flowsheetTimeframeSelect, True)
    End Sub

    ''' <summary>
    ''' Each loaded row becomes an entry under the current user's medical staff ID, sharing this
    ''' set's adapter and grid definition.
    ''' </summary>
    Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
        Return New mdlFlowsheetNursingCares(NNM.NNMGlobals.CurrentUser.MedicalStaffID, Infant, Me.DataAdapter, Dr, Me.GridDef)
    End Function

    ''' <summary>
    ''' Privately hides the base NewEntry and casts its result to the nursing-care type.
    ''' </summary>
    Private Shadows Function NewEntry() As mdlFlowsheet
        Return CType(MyBase.NewEntry(), mdlFlowsheetNursingCares)
    End Function
End Class

End Namespace
