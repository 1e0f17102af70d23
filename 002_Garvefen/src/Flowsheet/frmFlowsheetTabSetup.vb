Imports Garvefen.NNM

Namespace Flowsheet
''' <summary>
''' Flowsheet tab set-up (Settings menu): lists the tabs and the grids of the selected tab; a grid
''' opens in frmGridDesigner, a tab in its preview. On the draft tabs the changes can be compared
''' with production and moved to production. Holds the "frmFlowsheetTabSetup" feature lock.
''' </summary>
Public Class frmFlowsheetTabSetup
    Inherits NNM.frmNNMCfgBase

    Private ReadOnly _isDraft As Boolean
    Private _tabs As mstTabDefinition
    Private WithEvents lstTabs As New ListBox
    Private WithEvents lstGrids As New ListBox
    Private WithEvents cmdEditGrid As New Button
    Private WithEvents cmdPreview As New Button
    Private WithEvents cmdCompare As New Button
    Private WithEvents cmdMoveToProduction As New Button
    Private WithEvents cmdClose As New Button

    Public Sub New(ByVal isDraft As Boolean)
        MyBase.New("frmFlowsheetTabSetup")
        _isDraft = isDraft
        Me.Name = "frmFlowsheetTabSetup"
        Me.Text = "Flowsheet Tab Setup" & IfStr(isDraft, " (Draft)")
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(560, 380)
        Dim lblTabs As New Label With {.Text = "Tabs", .Location = New Point(12, 8), .AutoSize = True}
        Dim lblGrids As New Label With {.Text = "Grids", .Location = New Point(282, 8), .AutoSize = True}
        lstTabs.SetBounds(12, 28, 260, 300)
        lstGrids.SetBounds(282, 28, 266, 300)
        cmdEditGrid.Text = "Edit Grid"
        cmdPreview.Text = "Preview Tab"
        cmdCompare.Text = "Compare"
        cmdMoveToProduction.Text = "Move to Production"
        cmdClose.Text = "Close"
        Dim x As Integer = 12
        For Each b As Button In New Button() {cmdEditGrid, cmdPreview, cmdCompare, cmdMoveToProduction, cmdClose}
            b.AutoSize = True
            b.Location = New Point(x, 340)
            x += 108
        Next
        cmdCompare.Visible = isDraft
        cmdMoveToProduction.Visible = isDraft
        cmdClose.DialogResult = DialogResult.Cancel
        Me.CancelButton = cmdClose
        Me.Controls.AddRange(New Control() {lblTabs, lblGrids, lstTabs, lstGrids, cmdEditGrid, cmdPreview, cmdCompare, cmdMoveToProduction, cmdClose})
        SupportsFeatureLock = True
        LoadTabs()
    End Sub

    Private Sub LoadTabs()
        _tabs = New mstTabDefinition("SELECT * FROM TabDefinitions" & IfStr(_isDraft, "DRAFT") & " ORDER BY SortOrder", _isDraft)
        lstTabs.Items.Clear()
        For Each tab As mdlTabDefinition In _tabs
            lstTabs.Items.Add(tab.FieldStr("Caption"))
        Next
        lstGrids.Items.Clear()
    End Sub

    Private ReadOnly Property SelectedTab As mdlTabDefinition
        Get
            If lstTabs.SelectedIndex < 0 Then Return Nothing
            Return CType(_tabs.Entry(lstTabs.SelectedIndex), mdlTabDefinition)
        End Get
    End Property

    Private Sub lstTabs_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstTabs.SelectedIndexChanged
        lstGrids.Items.Clear()
        Dim tab As mdlTabDefinition = SelectedTab
        If tab Is Nothing Then Exit Sub
        If tab.GridDefinitions Is Nothing Then tab.LoadGridDefinitionsFromDatabase()
        For Each gd As mdlGridDefinition In tab.GridDefinitions.Values
            lstGrids.Items.Add(gd.FieldStr("Caption"))
        Next
    End Sub

    Private Sub cmdEditGrid_Click(sender As Object, e As EventArgs) Handles cmdEditGrid.Click, lstGrids.DoubleClick
        Dim tab As mdlTabDefinition = SelectedTab
        If tab Is Nothing OrElse lstGrids.SelectedIndex < 0 Then
            MsgBox("Select a tab and one of its grids.", MsgBoxStyle.OkOnly, "Select a Grid")
            Exit Sub
        End If
        Dim gd As mdlGridDefinition = tab.GridDefinitions.Values(lstGrids.SelectedIndex)
        Using f As New frmGridDesigner(gd, tab)
            f.ShowDialog()
        End Using
        ' The designer commits its own changes; the tab is read again so the lists show them.
        tab.LoadGridDefinitionsFromDatabase()
        lstTabs_SelectedIndexChanged(Nothing, EventArgs.Empty)
    End Sub

    Private Sub cmdPreview_Click(sender As Object, e As EventArgs) Handles cmdPreview.Click
        Dim tab As mdlTabDefinition = SelectedTab
        If tab Is Nothing Then
            MsgBox("Select a tab.", MsgBoxStyle.OkOnly, "Select a Tab")
            Exit Sub
        End If
        If tab.GridDefinitions Is Nothing Then tab.LoadGridDefinitionsFromDatabase()
        If tab.GridDefinitions.Count = 0 Then Exit Sub
        Dim tables As New List(Of String)
        For Each gd As mdlGridDefinition In tab.GridDefinitions.Values
            tables.Add(gd.DBTableName)
        Next
        Dim f As Form
        If tables.Count > 1 AndAlso tables.Contains("NrsIntakes") Then
            f = New frmIntakeGridPreview(tab)
        ElseIf tables.Count > 1 AndAlso tables.Contains("NrsIVs") Then
            f = New frmIVGridPreview(tab)
        ElseIf tables.Count > 1 AndAlso tables.Contains("NrsNursingCares") Then
            f = New frmNursingGridPreview(tab)
        Else
            f = New frmGridPreview(tab.GridDefinitions.Values(0))
        End If
        Using f
            f.ShowDialog()
        End Using
    End Sub

    ''' <summary>Compares (commit False) or moves (commit True) the selected draft tab against production.</summary>
    Private Sub CompareOrMove(ByVal commit As Boolean)
        Dim draftTab As mdlTabDefinition = SelectedTab
        If draftTab Is Nothing Then
            MsgBox("Select a tab.", MsgBoxStyle.OkOnly, "Select a Tab")
            Exit Sub
        End If
        If commit AndAlso Not FeatureLocks.EnsureIStillHaveLock(Me.Name) Then
            MsgBox("You have lost your lock on the Flowsheet Tab Setup feature (most likely because a system administrator overrode your lock)." & vbCrLf & vbCrLf & "Your changes cannot be saved.  In order to save please log out and try again.", MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If
        If draftTab.GridDefinitions Is Nothing Then draftTab.LoadGridDefinitionsFromDatabase()
        Dim prodTab As mdlTabDefinition = mdlTabDefinition.GetTab(draftTab.FieldStr("PrimaryTable"), False)
        If prodTab Is Nothing Then
            If Not commit Then
                MsgBox("This tab is not in production yet.", MsgBoxStyle.OkOnly, "Comparison")
            ElseIf MsgBox("Moving to Production cannot be undone.  Are you sure you wish to continue?", MsgBoxStyle.YesNo, "Confirm") = MsgBoxResult.Yes Then
                FlowsheetFunctions.FlowsheetFunctions.RollNewTabToProduction(draftTab)
            End If
        Else
            prodTab.LoadGridDefinitionsFromDatabase()
            Dim dtDifference As DataTable = FlowsheetFunctions.FlowsheetFunctions.CreateDifferencesTable()
            If FlowsheetFunctions.FlowsheetFunctions.CompareOrMergeFlowsheetTabs(draftTab, prodTab, dtDifference, False) Then
                MsgBox("Draft and Production are identical ", MsgBoxStyle.OkOnly, "Comparison")
            Else
                Using compareTab As New frmCompareTabs("", dtDifference, If(commit, frmCompareTabs.CompareOrPromote.Promote, frmCompareTabs.CompareOrPromote.Compare))
                    If compareTab.ShowDialog() = DialogResult.OK AndAlso commit AndAlso
                       MsgBox("Moving to Production cannot be undone.  Are you sure you wish to continue?", MsgBoxStyle.YesNo, "Confirm") = MsgBoxResult.Yes Then
                        FlowsheetFunctions.FlowsheetFunctions.CompareOrMergeFlowsheetTabs(draftTab, prodTab, FlowsheetFunctions.FlowsheetFunctions.CreateDifferencesTable(), True)
                    End If
                End Using
            End If
        End If
        NNMDataRangeChecking.SetupAndLoadDataRanges()
        ColumnDescriptions.SetupAndLoadColumnDescriptions()
        FlowsheetGridDefinitions.ClearDefinitions()
        FlowsheetTabDefinitions.ClearDefinitions()
    End Sub

    Private Sub cmdCompare_Click(sender As Object, e As EventArgs) Handles cmdCompare.Click
        CompareOrMove(False)
    End Sub

    Private Sub cmdMoveToProduction_Click(sender As Object, e As EventArgs) Handles cmdMoveToProduction.Click
        CompareOrMove(True)
    End Sub
End Class
End Namespace
