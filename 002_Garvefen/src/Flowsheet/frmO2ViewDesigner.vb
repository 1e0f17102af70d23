Imports Garvefen.NNM

Namespace Flowsheet
''' <summary>
''' The grid designer over the draft O2 View grid (the one for a flowsheet without nursing when
''' NursingFlowsheetEnabled is off), under its own "frmO2ViewDesigner" feature lock. The grid is on no
''' flowsheet tab, so File > Move to Production rolls it into production itself, as the Quick View
''' designer does its grid.
''' </summary>
Public Class frmO2ViewDesigner
    Inherits frmGridDesigner

    ''' <summary>
    ''' Held so the Move to Production handler can commit the draft, compare and merge it into
    ''' production, and stamp it as moved.
    ''' </summary>
    Private ReadOnly _draftGrid As mdlGridDefinition
    Private WithEvents MoveToProductionToolStripMenuItem As New ToolStripMenuItem("Move to Production")

    Public Sub New()
        Me.New(DraftO2ViewGrid())
    End Sub

    Private Sub New(ByVal draftGrid As mdlGridDefinition)
        ' The tab is always looked up as O2View, even when the grid chosen is O2ViewNursingOff.
        MyBase.New(draftGrid, mdlTabDefinition.GetTab("O2View", True))
        _draftGrid = draftGrid
        Me.Name = "frmO2ViewDesigner"
        SupportsFeatureLock = True
        ' Places the item just after Compare to Production; if that item were absent, IndexOf
        ' gives -1 and the item would go first.
        FileToolStripMenuItem.DropDownItems.Insert(FileToolStripMenuItem.DropDownItems.IndexOf(CompareToProductionToolStripMenuItem) + 1, MoveToProductionToolStripMenuItem)
    End Sub

    Private Shared Function DraftO2ViewGrid() As mdlGridDefinition
        ' The config value picks the grid: True loads O2View and False loads O2ViewNursingOff.
        Dim gd As mdlGridDefinition = mdlGridDefinition.GetGrid(If(CBool(NNMConfig.NNMConfigItem("NursingFlowsheetEnabled")), "O2View", "O2ViewNursingOff"), True)
        gd.LoadSplitAndColumnDefinitionsFromDatabase()
        Return gd
    End Function

    Private Sub MoveToProductionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveToProductionToolStripMenuItem.Click
        ' The lock is checked before anything is written, so a lost lock closes the designer with
        ' Cancel and leaves draft and production untouched.
        If Not FeatureLocks.EnsureIStillHaveLock(Me.Name) Then
            MsgBox("You have lost your lock on the O2 View Designer feature (most likely because a system administrator overrode your lock)." & vbCrLf & vbCrLf & "Your changes cannot be saved.  In order to save please log out and try again.", MsgBoxStyle.OkOnly, "Error")
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If
        ' The table name is read once and used as the key for the production lookups and in both
        ' SQL statements at the end.
        Dim tableName As String = _draftGrid.FieldStr("TableName")
        _draftGrid.Commit()
        ' Cached definitions are cleared first, so the next lookup does not return definitions
        ' held from before the draft commit.
        FlowsheetGridDefinitions.ClearDefinitions()
        Dim prodGrid As mdlGridDefinition = FlowsheetGridDefinitions.gridDefinitions(tableName)
        Dim dtDifference As DataTable = FlowsheetFunctions.FlowsheetFunctions.CreateDifferencesTable()
        ' This first call only fills dtDifference; a True result means there is nothing to move,
        ' and the handler stops.
        If FlowsheetFunctions.FlowsheetFunctions.CompareOrMergeFlowsheetGrid(_draftGrid, prodGrid, dtDifference, New List(Of String)) Then
            MsgBox("Draft and Production are identical ", MsgBoxStyle.OkOnly, "Comparison")
            Exit Sub
        End If
        ' The user must accept the differences with OK and then answer Yes to the confirmation;
        ' any other answer stops the move with nothing written.
        Using CompareTab As New frmCompareTabs("", dtDifference, frmCompareTabs.CompareOrPromote.Promote)
            If CompareTab.ShowDialog <> Windows.Forms.DialogResult.OK Then
                MsgBox("Move to Production Cancelled", MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            If MsgBox("Moving to Production cannot be undone.  Are you sure you wish to continue?", MsgBoxStyle.YesNo, "Confirm") <> MsgBoxResult.Yes Then Exit Sub
        End Using
        ' The production grid is fetched again and its splits and columns are loaded, so the merge
        ' below works on its full definition.
        prodGrid = FlowsheetGridDefinitions.gridDefinitions(tableName)
        prodGrid.LoadSplitAndColumnDefinitionsFromDatabase()
        Dim t As IDbTransaction = ICLADO.CnBeginTransaction
        ' The same call now merges into production inside transaction t; its result is not used.
        FlowsheetFunctions.FlowsheetFunctions.CompareOrMergeFlowsheetGrid(_draftGrid, prodGrid, dtDifference, New List(Of String))
        ' The loop walks from the end, so removing split J cannot shift the indexes still to be
        ' visited.
        For J As Integer = prodGrid.Splits.Count - 1 To 0 Step -1
            If CType(prodGrid.Splits(J), mdlGridSplitDefinition).DeleteFlagForMoveToProduction Then prodGrid.Splits(J).Delete()
        Next
        ' One server time is taken, so the draft and production grids record the same move time.
        Dim movedOn As DateTime = ICLADO.SQLServerDateTime
        For Each gd As mdlGridDefinition In New mdlGridDefinition() {_draftGrid, prodGrid}
            gd.FieldStr("LastMovedToProductionBy") = NNMGlobals.CurrentUser.MedicalStaffID
            gd.FieldDate("LastMovedToProductionOn") = movedOn
            gd.Commit()
        Next
        FlowsheetSQL.ExecuteSql("DELETE FROM GridColumnDefinitionsDRAFT WHERE GridTable = @p0 AND SplitID = -1", tableName)
        FlowsheetSQL.ExecuteSql("UPDATE GridColumnDefinitions SET ActiveDateHistory = NULL WHERE GridTable = @p0", tableName)
        ' Committed only after the merge, the split deletions, both stamps and both SQL
        ' statements.
        t.Commit()
        ' Caches are cleared and range checks and column descriptions reloaded, so they are
        ' rebuilt after the committed production change.
        FlowsheetGridDefinitions.ClearDefinitions()
        NNMDataRangeChecking.SetupAndLoadDataRanges()
        ColumnDescriptions.SetupAndLoadColumnDescriptions()
        MsgBox("Move to Production Complete", MsgBoxStyle.OkOnly)
    End Sub
End Class
End Namespace
