' Edit dialog for one monitor interface translation entry, where a tab choice narrows the table
' list and a table choice narrows the field list. Each list is loaded once into a DataView and
' only re-filtered afterwards, so picking a tab or table never queries the database again. A
' control manager binds the hospital code, table and field controls to the passed entity. Saving
' reads the screen values into the entity, validates, then commits. The dialog result tells the
' caller whether the save succeeded.
Option Explicit On
Option Strict On

Imports Garvefen.NNM

Namespace Flowsheet
Public Class frmMonitorInterfaceTranslateItem

    Private Property CtlManager As NNMCtlManager

    Private TranslateMdl As mdlInterfaceMonitorTrans
    Private DvTable As DataView
    Private DvField As DataView

    Public Sub New(ByVal mdl As mdlInterfaceMonitorTrans, ByVal TabID As Object)

        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.CtlManager = New NNMCtlManager(Me)

        Me.TranslateMdl = mdl

        ' Filling Tab combobox
        modNNMForms.FillComboBoxSQL( _
        cmbTab, _
        "SELECT TabID, Caption FROM TabDefinitions WHERE SystemUse = 0 AND CurrentlyActive = 1 AND PrimaryTable NOT IN ('O2View','NrsIVEntries') ORDER BY SortOrder", _
        "Caption", "TabID")

        ' Filling table combobox
        modNNMForms.FillComboBoxSQL( _
        cmbTable, _
        "SELECT TabID, Caption, TableName FROM GridDefinitions ORDER BY OrderWithinTab", _
        "Caption", "TableName")
        ' Keeps the full table list so the tab handler can re-filter it without another query; it
        ' must be captured before the tab value is set.
        Me.DvTable = CType(cmbTable.ItemsDataSource, DataView)

        ' Filling field combobox
        modNNMForms.FillComboBoxSQL( _
        cmbField, _
        "SELECT GridColumnDefinitions.GridTable, GridColumnDefinitions.DbTableName, " + _
        " CASE WHEN GridSplitDefinitions.Caption IS NULL OR GridSplitDefinitions.Caption = '' THEN '' ELSE GridSplitDefinitions.Caption " & _
        " + ' - ' END " & _
        " + GridColumnDefinitions.Caption As Caption" + _
        ", GridColumnDefinitions.DbColumnName" + _
        " FROM GridColumnDefinitions" + _
        " left join GridSplitDefinitions on GridColumnDefinitions.SplitID  = GridSplitDefinitions.SplitID " + _
        " left join NNMColumnDescriptions on DBTableName = NNMTableName and DbColumnName =NNMColumnName " + _
        " WHERE DbColumnName NOT IN ('UpdatedBy', 'Revision', 'DataTime') " + _
        "AND ([Type] = " & CStr(2) & " OR DbTableName='BP') And GridColumnDefinitions.CurrentlyActive = 1 " + _
        " ORDER BY GridColumnDefinitions.SplitIndex, GridColumnDefinitions.SortOrder", _
        "Caption", "DbColumnName")
        ' Keeps the full field list for the table handler to filter; it is captured before any
        ' selection change can use it.
        Me.DvField = CType(cmbField.ItemsDataSource, DataView)

        ' Set before the entity is bound, so the tab's table filter is in place before the stored
        ' table and field values are shown.
        Me.cmbTab.Value = TabID

        ' Specify how the form fields map to the underlying entity
        With Me.CtlManager
            .AddCtlStrategy(New CtlStrategyTextBox("HospCode", Me.txtHospCode))
            .AddCtlStrategy(New CtlStrategyComboBox( _
                            "OurTableName", Me.cmbTable))
            .AddCtlStrategy(New CtlStrategyComboBox( _
                            "OurFieldName", Me.cmbField))
            ' Bound last, so the manager works against combos whose lists are already filtered.
            .Entity = mdl
        End With

    End Sub


    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles cmdClose.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub


    Private Sub cmdSaveAndClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles cmdSaveAndClose.Click

        ' Validation and the difference between displayed values and updateable data values
        CtlManager.GetScreenValues()

        ' If validation fails without reporting an error, the dialog stays open and shows no
        ' message.
        If TranslateMdl.ValidateEntryForCommit Then

            If TranslateMdl.Commit() Then

                Me.DialogResult = Windows.Forms.DialogResult.OK

                Me.Close()

            Else

                ' A failed commit still ends the dialog, with Cancel, after the user is shown the
                ' error.
                CtlManager.FocusCtl(TranslateMdl.Err.FieldName)
                MsgBox(TranslateMdl.Err.Description + ControlChars.NewLine + ControlChars.NewLine + _
                        "When you press OK you will exit from the screen.", MsgBoxStyle.Exclamation, TranslateMdl.Err.Title)
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()

            End If

        Else

            If TranslateMdl.HasError Then

                ' Focus at erroneous control
                CtlManager.FocusCtl(TranslateMdl.Err.FieldName)

                ' Error message
                MsgBox(TranslateMdl.Err.Description, MsgBoxStyle.Exclamation, TranslateMdl.Err.Title)

            End If

        End If

    End Sub

    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        NNMMisc.ShowNNMHelp(Me, "Monitor_Interface_Translate_Item.htm")
    End Sub

    Private Sub cmbTable_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles cmbTable.ValueChanged
        ' Cleared first so a column chosen for a different table cannot stay selected.
        cmbField.Value = Nothing
        ' An empty or DB-null table leaves the field list disabled, so no field can be picked
        ' without a table.
        If Me.cmbTable.ValueIsDbNull OrElse Me.cmbTable.Value.ToString = "" Then
            Me.cmbField.Enabled = False
        Else
            Me.cmbField.Enabled = True
            ' Columns with no GridTable stay visible for every table; a table value of BP keeps
            ' those rows plus the rows whose GridTable is BP.
            Me.DvField.RowFilter = "GridTable IS NULL OR GridTable=" & GenericADO.SQLStr(Me.cmbTable.Value)
            Me.cmbField.ItemsDataSource = Me.DvField
        End If
    End Sub

    Private Sub cmbTab_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles cmbTab.ValueChanged
        ' Clearing the table also clears the field through the table handler, so the whole chain
        ' resets when the tab changes.
        Me.cmbTable.Value = Nothing
        If Me.cmbTab.ValueIsDbNull Then
            Me.cmbTable.Enabled = False
        Else
            Me.cmbTable.Enabled = True
            ' Tab 5 gives the filter "TabID IS NULL OR TabID=5", so grids with no tab are offered
            ' under every tab.
            Me.DvTable.RowFilter = "TabID IS NULL OR TabID=" + GenericADO.DbInt(Me.cmbTab.Value).ToString
            cmbTable.ItemsDataSource = Me.DvTable
        End If
    End Sub

End Class
End Namespace
