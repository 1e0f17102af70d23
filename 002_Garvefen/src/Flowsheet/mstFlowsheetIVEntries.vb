' Loads the IV entries that belong to one IV record and gives each row a running total of the
' amount infused. Both constructors store the IV and the grid definition. If the grid is already
' on the form, they caption its first split with the IV's user-assigned ID. They then call
' RefreshModelset, which builds the query, fills the table, adds the totals and selects the first
' entry. The copy-to-revised flag forces revised rows to be shown, which changes both the row
' filter and the sort order.
Imports Garvefen.Flowsheet.mdlFlowsheetDefinitions
Imports C1.Win.C1TrueDBGrid
Imports Garvefen.NNM
Imports C1.Win.C1Input
Imports Garvefen.Flowsheet.NrsIVs

Namespace Flowsheet
Public Class mstFlowsheetIVEntries
    Inherits mstFlowsheet

    Public Property myIV As mdlFlowsheetIVs
    Private Property isForCopyToRevisedIV As Boolean = False

#Region "Special Declarations"
    ''' <summary>
    ''' A set built for copying to a revised IV always includes revisions, whatever the grid's own
    ''' setting is.
    ''' </summary>
    Private ReadOnly Property ShowRevisions As Boolean
        Get
            If isForCopyToRevisedIV = True Then
                Return True
            Else
                Return GridDef.Grid.ShowRevisions
            End If
        End Get
    End Property
#End Region

#Region " Declarations "
    ''' <summary>
    ''' SortDateTime exists only as a query column: the entity time, or date plus time when that is
    ''' null.
    ''' </summary>
    Public Overrides ReadOnly Property OrderBySQLString() As String
        Get
            If Me.ShowRevisions = True Then
                Return " ORDER BY SortDateTime, Revision ASC"
            Else
                Return " ORDER BY DataDate, DataTime, Revision"
            End If
        End Get
    End Property

#End Region

#Region " Constructor & Destructor "
    Public Sub New(ByVal Infant As IInfant, ByVal gridDef As mdlGridDefinition, currentIV As mdlFlowsheetIVs)
        MyBase.New(Infant, gridDef, "", False)

        Me.GridDef = gridDef
        Me.myIV = currentIV

        If Me.GridDef.Grid.HasBeenBuiltAndAddedToForm = True Then
            ' This constructor gives a blank caption both for a missing IV and for an empty
            ' user-assigned ID.
            If Me.myIV Is Nothing OrElse Me.myIV.FieldStr("IVIDUserAssigned") = "" Then
                SetSplit1Caption(Me.GridDef.Grid, "")
            Else
                SetSplit1Caption(Me.GridDef.Grid, Me.myIV.FieldStr("IVIDUserAssigned"))
            End If
        End If

        RefreshModelset()

    End Sub

    Public Sub New(ByVal currentIV As mdlFlowsheetIVs, ByVal gridDef As mdlGridDefinition, ByVal isForCopyToRevisedIV As Boolean)
        ' currentIV is read for its Infant before anything else runs, so this constructor needs a
        ' non-null IV.
        MyBase.New(currentIV.Infant, gridDef, "", False)

        Me.myIV = currentIV
        Me.GridDef = gridDef

        If isForCopyToRevisedIV = True Then Me.isForCopyToRevisedIV = True

        If Me.GridDef.Grid.HasBeenBuiltAndAddedToForm = True Then
            If Me.myIV Is Nothing Then
                SetSplit1Caption(Me.GridDef.Grid, "")
            Else
                SetSplit1Caption(Me.GridDef.Grid, Me.myIV.FieldStr("IVIDUserAssigned"))
            End If
        End If

        RefreshModelset()

    End Sub


#End Region

    ''' <summary>
    ''' The time-frame argument is ignored, because entries are always scoped by their IV.
    ''' </summary>
    Public Overrides Sub RefreshModelset(flowsheetTimeFrameSelect As String)
        RefreshModelset()

    End Sub

    Public Overloads Sub RefreshModelset()
        DataTable = Nothing
        Dim query As String = ""
        Dim total As Double

        Select Case Me.GridDef.DBTableName
            Case "NrsIVEntries"
                If Me.myIV Is Nothing Then
                    ' Keeps the SortDateTime column, so the shared ORDER BY still resolves when
                    ' there is no IV.
                    query = "SELECT *, NULL As SortDateTime FROM NrsIVEntries WHERE OrgID = 'xxx' AND NrsIVsID = -1"
                Else
                    query = "SELECT *,  isnull(EntityDateTime, DataDate + DataTime) As SortDateTime FROM NrsIVEntries " &
                            "WHERE OrgID = " & SQLStr(Me.myIV.FieldStr("OrgID")) & " AND NrsIVsID = " & Me.myIV.FieldInt("NrsIVsID")
                End If
                If Me.ShowRevisions = False Then
                    query &= " AND Revised = " & SQLBool(False, True)
                End If

                query &= OrderBySQLString
            Case Else
                Throw New NotSupportedException("This version of RefreshModelset (IVEntries) does not support entries from the specified table: " & Me.GridDef.DBTableName & _
                                                "   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
        End Select

        Me.SelectQuery = query
        Fill()

        ' The column is added after Fill with only a name, so DataTable gives it the String type.
        DataTable.Columns.Add("IVEntryTotal")

        total = 0

        ' Totals build up in query order. For example, amounts 10, 5 (revised) and 20 give 10,
        ' blank and 30.
        For Each Dr As DataRow In DataTable.Rows
            'skip revised entries...
            If DbBool(Dr("Revised")) = True Then
                Dr("IVEntryTotal") = DBNull.Value
            Else
                total += DbDbl(Dr("AmtInfusedLastHr"))
                Dr("IVEntryTotal") = total
            End If
        Next

        ' An empty result leaves CurrentEntry unchanged.
        If Me.Count > 0 Then CurrentEntry = Me.Item(0)

    End Sub

    Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
        Return New mdlFlowsheetIVEntries(CurrentUser.MedicalStaffID, Me.Infant, DataAdapter, Dr, Me.GridDef, Me.myIV)
    End Function

    Public Overrides Function NewEntry() As mdlFlowsheet
        Return CType(MyBase.NewEntry(), mdlFlowsheetIVEntries)
    End Function


End Class
End Namespace
