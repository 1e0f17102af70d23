' Loads intake flowsheet rows as intake entries so that formula copying and intake validation
' apply to each row, and orders them with EntityID between time and revision.
Namespace Flowsheet
Public Class mstFlowsheetIntakes
    Inherits mstFlowsheet

#Region "Properties"

    Public Overrides ReadOnly Property OrderBySQLString() As String
        Get
            ' EntityID groups rows that share a time by entity, and each entity's revisions follow
            ' in ascending order.
            If GridDef.Grid.ShowRevisions Then
                Return " ORDER BY SortDateTime, EntityID, Revision ASC"
            Else
                Return " ORDER BY DataDate, DataTime, EntityID,  Revision"
            End If
        End Get
    End Property

#End Region

#Region "Constructors"

    Public Sub New(ByVal Infant As IInfant, ByVal gridDef As mdlGridDefinition, ByVal flowsheetTimeframeSelect As String)

        MyBase.New(Infant, gridDef, flowsheetTimeframeSelect, True)

    End Sub

#End Region

#Region "Overrides"

    Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase

        Return New mdlFlowsheetIntakes(Garvefen.NNM.NNMGlobals.CurrentUser.MedicalStaffID, Me.Infant, Me.DataAdapter, Dr, Me.GridDef)

    End Function

    Private Overloads Function NewEntry() As mdlFlowsheet
        ' The cast throws unless the base set returned an intake entry.
        Return DirectCast(MyBase.NewEntry(), mdlFlowsheetIntakes)
    End Function

#End Region

End Class
End Namespace
