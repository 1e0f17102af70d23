' Dialog for adding one column to a chosen split of a grid definition, inserted at a given sort
' position. The constructor stores the grid, split and position, then fills the field picker with
' data points from three sources: lab tables, flowsheet grid columns and Quick View columns. Each
' is coded as "Table.Column". OK checks the selection and the widths, and rejects a column name
' already active on the grid. It then builds the column record, shifts later columns in the split,
' commits it and closes with OK. Cancel closes without adding anything.
Imports Garvefen.NNM

Namespace Flowsheet
Public Class frmNewColumnQuickView

    Private Property currentGridDef As mdlGridDefinition
    Private Property currentSplit As mdlGridSplitDefinition
    ''' <summary>
    ''' Position the new column takes within the split; existing columns at or after it are moved up
    ''' by one in cmdOK_Click.
    ''' </summary>
    Private Property sortOrder As Integer

    Public Sub New(ByVal gd As mdlGridDefinition, ByVal selectedSplit As mdlGridSplitDefinition, ByVal sortOrder As Integer)
        Me.InitializeComponent()

        currentGridDef = gd
        currentSplit = selectedSplit
        Me.sortOrder = sortOrder

        ' Three unioned selects, each prefixing DisplayValue with its source and excluding the
        ' DataTime, Revision and UpdatedBy bookkeeping columns. In the flowsheet branch the "IS
        ' NOT NULL" test on the grid column caption keeps only columns that have a grid column
        ' definition. The split caption segment is dropped when it is null or empty. UNION also
        ' removes duplicate rows.
        Dim SQL As String = " select 'Lab:  ' + NNMTableName + ' - ' + ShortDescription As DisplayValue, NNMTableName + '.' + NNMColumnName As CodeValue, " &
                            " ShortDescription as ShortDescription  from NNMColumnDescriptions " &
                            " WHERE NNMTableName IN ('Bili','CBC','LFTs','NeoProfile','NrsBloodGases') AND NNMColumnName NOT IN ('DataTime','Revision','UpdatedBy')  " &
                            " union " &
                            " select 'Flowsheet:  ' + GridDefinitions.Caption + ' - ' + CASE WHEN GridSplitDefinitions.Caption IS NULL OR GridSplitDefinitions.Caption = '' THEN '' ELSE GridSplitDefinitions.Caption  + ' - ' END  + GridColumnDefinitions.Caption As DisplayValue, " &
                            " NNMTableName + '.' + NNMColumnName as codeValue, ShortDescription As ShortDescription from nnmcolumndescriptions " &
                            " left join griddefinitions on NNMColumnDescriptions.NNMTableName = GridDefinitions.TableName " &
                            " left join GridColumnDefinitions ON GridDefinitions.TableName = GridColumnDefinitions.GridTable AND GridColumnDefinitions.DbColumnName = NNMColumnDescriptions.NNMColumnName   " &
                            " left join GridSplitDefinitions on GridColumnDefinitions.SplitID  = GridSplitDefinitions.SplitID " &
                            " WHERE ((NNMTableName LIKE 'Nrs%' AND NNMTableName NOT IN ('NrsBloodGases','IntakeTotals', 'NrsWounds', 'NrsIVs', 'NrsIVEntries')) OR NNMTableName='InfantO2TherapyRunDetails' ) AND GridColumnDefinitions.Caption IS NOT NULL  AND  NNMColumnName NOT IN ('DataTime','Revision','UpdatedBy') " &
                            " union " &
                            " select 'Quick View:  ' + ShortDescription As DisplayValue, NNMTableName + '.' + NNMColumnName As CodeValue, ShortDescription as ShortDescription  from NNMColumnDescriptions WHERE NNMTableName IN ('QuickView') AND NNMColumnName NOT IN ('DataTime','Revision','UpdatedBy')  "
        ' The combo shows DisplayValue while its Value holds CodeValue, which cmdOK_Click splits
        ' back into table and column.
        NNM.modNNMForms.FillComboBoxSQL(Me.cmbFieldList, ICLADO.GetConnection(), SQL, "DisplayValue", "CodeValue")
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        If DbStr(cmbFieldList.Value) = "" Then
            MsgBox("You must select a data point", MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If

        If txtMinWidth.ValueIsDBNull = True Then
            MsgBox("You must choose a minimum width", MsgBoxStyle.OkOnly, "Error")
            txtMinWidth.Focus()
            Exit Sub
        End If

        If txtMaxWidth.ValueIsDBNull = True Then
            MsgBox("You must choose a maximum width", MsgBoxStyle.OkOnly, "Error")
            txtMaxWidth.Focus()
            Exit Sub
        End If

        If txtDefaultWidth.ValueIsDBNull = True Then
            MsgBox("You must choose a requested width", MsgBoxStyle.OkOnly, "Error")
            txtDefaultWidth.Focus()
            Exit Sub
        End If

        ' Equal values pass, so min 50 and max 50 is accepted; only a strictly larger minimum is
        ' rejected.
        If CInt(txtMinWidth.Value) > CInt(txtMaxWidth.Value) Then
            MsgBox("Minimum width must be less than maximum width.", MsgBoxStyle.OkOnly, "Error")
            txtMinWidth.Focus()
            Exit Sub
        End If

        If CInt(txtDefaultWidth.Value) > CInt(txtMaxWidth.Value) Then
            MsgBox("Requested width must be less than maximum width.", MsgBoxStyle.OkOnly, "Error")
            txtDefaultWidth.Focus()
            Exit Sub
        End If

        ' CodeValue is "Table.Column", so a value like "CBC.X" yields table "CBC" and column "X".
        Dim dataPoint As String = cmbFieldList.Value.ToString
        Dim dataPointTableName As String = dataPoint.Split(".")(0)
        Dim dataPointColumnName As String = dataPoint.Split(".")(1)

        ' The match is on column name only, case-insensitive and across all active columns of the
        ' grid, because the same name on two tables is not supported.
        For Each colDef In currentGridDef.ColumnDefinitionsCurrentlyActive
            If colDef.DBColumnname.ToLower = dataPointColumnName.ToLower Then
                MsgBox("There is already a column on the Quick View with the same column name.  The Quick View does " &
                       "not support two columns with the same name even if they are on different tables.", MsgBoxStyle.OkOnly, "Error")
                Exit Sub
            End If
        Next

        Dim col As mdlGridColumnDefinition = Nothing
        Dim split As mdlGridSplitDefinition = Me.currentSplit
        ' The new record comes from the split's own column collection, so it inherits that split's
        ' grid, split id and position fields below.
        col = split.Columns.NewEntry()
        With col
            .FieldInt("GridID") = split.FieldInt("GridID")
            .FieldInt("SplitID") = split.FieldInt("SplitID")
            ' SplitIndex mirrors the split's SortOrder, not the column's.
            .FieldInt("SplitIndex") = split.FieldInt("SortOrder")
            .FieldStr("GridTable") = Me.currentGridDef.FieldStr("TableName")
            .FieldStr("DBTableName") = dataPointTableName
            .FieldStr("DbColumnName") = dataPointColumnName
            .FieldStr("Caption") = Me.txtCaption.Text
            ' Only columns of this split are shifted: with sortOrder 3 and existing orders
            ' 1,2,3,4, they become 1,2,4,5 and the new column takes 3.
            For Each gc As mdlGridColumnDefinition In split.Columns
                If gc.FieldInt("SortOrder") >= Me.sortOrder Then
                    gc.FieldInt("SortOrder") += 1 'Bumps up other column sort orders if necessary
                End If
            Next
            .FieldInt("SortOrder") = Me.sortOrder
            .FieldBool("UserConfigurable") = True
            .FieldBool("CurrentlyActive") = True
            .FieldInt("MinWidth") = Me.txtMinWidth.Value
            .FieldInt("MaxWidth") = Me.txtMaxWidth.Value
            ' The requested width is stored as the column's Proportion.
            .FieldInt("Proportion") = Me.txtDefaultWidth.Value
            .FieldBool("CopyForward") = False
        End With
        col.Commit()

        ' Callers check for DialogResult.OK to know a column was committed.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace
