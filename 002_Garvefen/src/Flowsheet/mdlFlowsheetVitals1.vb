Namespace Flowsheet
''' <summary>
''' Extends mdlFlowsheet with the EnvChangeTriggerNeedsRun flag, passing the user, infant, adapter,
''' row and grid definition straight through to the base constructor.
''' </summary>
Public Class mdlFlowsheetVitals1

    Inherits mdlFlowsheet

    ''' <summary>
    ''' Always starts False on construction. Callers set it themselves.
    ''' </summary>
    Friend Property EnvChangeTriggerNeedsRun() As Boolean


    Friend Sub New(ByVal UserID As String, _
            ByVal Infant As IInfant, _
            ByVal Da As System.Data.Common.DbDataAdapter, _
            ByVal DrEntry As System.Data.DataRow, _
            ByVal gd As mdlGridDefinition)
        MyBase.New(UserID, Infant, Da, DrEntry, gd)
        EnvChangeTriggerNeedsRun = False
    End Sub

    Public Sub New(ByVal mds As ModelDataSeed, _
            ByVal gd As mdlGridDefinition)
        ' Chains to the Friend constructor, so a seed-built model also starts with the flag reset.
        Me.New(mds.UserID, _
            mds.Infant, _
            mds.Da, _
            mds.Dr, _
            gd)
    End Sub

    Public Shared Function GetEntry(ByVal infant As IInfant, ByVal whereClause As String, ByVal gd As mdlGridDefinition) As mdlFlowsheetVitals1
        Dim mds As ModelDataSeed

        ' Searches the table named by the grid definition, filtered by the caller's whereClause,
        ' for this infant.
        mds = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK(gd.DBTableName, whereClause, infant)
        ' No matching record gives Nothing rather than an exception.
        If mds Is Nothing Then Return Nothing

        ' Builds the model from the found seed, reusing the same grid definition.
        Return New mdlFlowsheetVitals1(mds, gd)

    End Function

End Class
End Namespace
