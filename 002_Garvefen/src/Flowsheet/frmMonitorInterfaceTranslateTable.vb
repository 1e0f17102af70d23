' Lists the interface monitor translation entries in a grid and lets the user add, edit or delete
' them. On load the form builds an editable collection from the whole InterfaceMonitorTrans table,
' then fills the grid from a separate joined query that adds tab, table and field captions. Edit
' and delete map the selected grid row back to a model in that collection through MonitorEntryID.
' After each successful dialog or delete the grid is queried again, and closing with the Close
' button reloads the monitor translate table.
Imports Garvefen.NNM
Namespace Flowsheet
Public Class frmMonitorInterfaceTranslateTable
    Dim HelpFileLocation As String
    Dim Mst As mstInterfaceMonitorTrans
    Dim DvTrans As DataView

    Private Sub frmInterfaceTranslateTable_Load(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles MyBase.Load

        ' The collection is built only once here, while the grid rows come from their own query
        ' that Fill_grdTranslations reruns.
        Mst = New mstInterfaceMonitorTrans("SELECT * FROM InterfaceMonitorTrans")

        Fill_grdTranslations()

    End Sub

    Private Sub Fill_grdTranslations()

        Dim sSql As String
        Dim DtTrans As DataTable = Nothing

        ' Left joins keep a translation row even when its table or field has no grid definition.
        ' FieldCaption gets a split prefix only when the split caption is non-empty: split "Left"
        ' and column "Pulse" give "Left - Pulse", and no split gives "Pulse".
        sSql = "SELECT MonitorEntryID, HospCode, TabDefinitions.TabID AS TabID, TabDefinitions.Caption AS TabCaption, GridDefinitions.Caption AS TableCaption, " & _
            " CASE WHEN COALESCE(GridSplitDefinitions.Caption, '') = '' THEN '' ELSE GridSplitDefinitions.Caption  + ' - ' END  + GridColumnDefinitions.Caption AS FieldCaption" & _
            " FROM InterfaceMonitorTrans LEFT JOIN GridDefinitions ON InterfaceMonitorTrans.OurTableName = GridDefinitions.TableName" & _
            " LEFT JOIN TabDefinitions ON GridDefinitions.TabID = TabDefinitions.TabID" & _
            " LEFT JOIN GridColumnDefinitions ON InterfaceMonitorTrans.OurFieldName = GridColumnDefinitions.DbColumnName AND GridDefinitions.GridID = GridColumnDefinitions.GridID" & _
            " left join GridSplitDefinitions on GridColumnDefinitions.SplitID  = GridSplitDefinitions.SplitID " & _
            " ORDER BY TabDefinitions.SortOrder, GridColumnDefinitions.SplitIndex, GridColumnDefinitions.SortOrder"

        ICLADO.CreateAndFillDt(sSql, DtTrans, Nothing)

        ' The view is kept in a field because EditRow and cmdDelete_Click index it by grid row
        ' position to read MonitorEntryID.
        DvTrans = New DataView(DtTrans)

        grdTranslations.SetDataBinding(DvTrans, "", True)
        ' This runs after DvTrans is replaced, so the buttons follow the new row count.
        UpdateButtonsEnabled()

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' This reload runs only on this button's path, after any adds, edits or deletes made in
        ' the form.
        NNMInterfaceMonitorTranslateItems.ReloadMonitorsTranslateTable()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        NNMMisc.ShowNNMHelp(Me, "Monitor_Interface_Translate_Table.htm")
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        EditRow()
    End Sub

    Private Sub EditRow()

        Dim Mdl As mdlInterfaceMonitorTrans
        Dim drv As DataRowView
        Dim NewFrm As frmMonitorInterfaceTranslateItem

        ' Guards against there being no current row, and against a row index beyond the view, for
        ' example when the grid is empty.
        If grdTranslations.Row >= 0 AndAlso grdTranslations.Row < DvTrans.Count Then
            drv = DvTrans.Item(grdTranslations.Row)
            ' The model is found by key rather than by position because the grid and Mst come from
            ' different queries in different orders.
            Mdl = CType(Mst.FindByKeys(drv("MonitorEntryID")), mdlInterfaceMonitorTrans)

            NewFrm = New frmMonitorInterfaceTranslateItem(Mdl, drv("TabID"))

            If NewFrm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Fill_grdTranslations()
            End If
        End If
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click

        Dim NewFrm As frmMonitorInterfaceTranslateItem

        ' A new entry has no row yet, so it passes Nothing where EditRow passes the row's TabID.
        NewFrm = New frmMonitorInterfaceTranslateItem(CType(Mst.NewEntry(), mdlInterfaceMonitorTrans), Nothing)

        If NewFrm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Fill_grdTranslations()
        End If

    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        Dim Mdl As mdlInterfaceMonitorTrans
        Dim drv As DataRowView

        ' AndAlso short-circuits, so the confirmation appears only when a valid row is selected.
        If grdTranslations.Row >= 0 AndAlso grdTranslations.Row < DvTrans.Count AndAlso _
            MsgBox("Are you sure you want to delete this entry?", MsgBoxStyle.YesNo, "Delete Confirmation") = MsgBoxResult.Yes Then
            drv = DvTrans.Item(grdTranslations.Row)
            Mdl = CType(Mst.FindByKeys(drv("MonitorEntryID")), mdlInterfaceMonitorTrans)

            ' If validation fails, a message is shown only when the model set an error. If the
            ' delete fails with an error, the form closes; without an error, a generic message is
            ' shown and the form stays open.
            If Mdl.ValidateEntryForDelete() Then

                If Mdl.Delete() Then
                    Fill_grdTranslations()
                Else
                    If Mdl.HasError Then
                        MsgBox(Mdl.Err.Description & "   When you press OK you will exit from the screen.", MsgBoxStyle.Critical, Mdl.Err.Title)
                        Me.Close()
                    Else
                        MsgBox("There was a problem deleting the entry.  Please contact Garvefen if the problem persists.", MsgBoxStyle.Critical, "Unable To Delete")
                    End If
                End If
            Else
                If Mdl.HasError Then
                    MsgBox(Mdl.Err.Description, MsgBoxStyle.Critical, Mdl.Err.Title)
                End If
            End If

        End If

    End Sub

    Public Sub UpdateButtonsEnabled()

        If DvTrans.Count = 0 Then
            cmdEdit.Enabled = False
            cmdDelete.Enabled = False
        Else
            cmdEdit.Enabled = True
            cmdDelete.Enabled = True
        End If

    End Sub

    Private Sub grdTranslations_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTranslations.DoubleClick
        EditRow()
    End Sub
End Class
End Namespace
