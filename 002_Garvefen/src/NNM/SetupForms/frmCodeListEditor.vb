Namespace NNM
''' <summary>
''' A code list in its plainest form: a grid over one table (optionally the rows of one column value), with New,
''' Save and Close. The frm...EnterID editors of the Setup menus derive from it and name their table and key.
''' New rows are inserted and changed rows updated by their key (one column, or several joined by commas); values go
''' as parameters. A subclass names its privilege (PermissionID): frmNNMBase refuses the editor to a role without it,
''' and a read-only grant shows the list read-only.
''' </summary>
Public Class frmCodeListEditor
    Inherits frmNNMCfgBase

    Protected ReadOnly TableName As String
    Protected ReadOnly KeyColumn As String
    Private ReadOnly _filterColumn As String
    Private ReadOnly _filterValue As Object
    Friend ReadOnly grdList As New DataGridView
    Friend ReadOnly cmdNew As New Button
    Friend ReadOnly cmdSave As New Button
    Friend ReadOnly cmdClose As New Button
    Friend ReadOnly cmdOK As New Button
    Private _dt As DataTable
    ''' <summary>
    ''' The record's own screen where the code has one (given the selected row's key, or Nothing for a new record):
    ''' OK opens it for the selected row and New for a new record, as frmNNMDiagnosisEnterID opens frmNNMDiagnosis.
    ''' </summary>
    Protected RecordScreen As Func(Of Object, Form)

    Public Sub New(ByVal tableName As String, ByVal keyColumn As String, ByVal caption As String,
                   Optional ByVal filterColumn As String = "", Optional ByVal filterValue As Object = Nothing)
        Me.TableName = tableName
        Me.KeyColumn = keyColumn
        _filterColumn = filterColumn
        _filterValue = filterValue
        Text = caption
        Size = New Size(760, 480)
        StartPosition = FormStartPosition.CenterParent
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        cmdClose.Text = "Close"
        cmdSave.Text = "Save"
        cmdNew.Text = "New"
        cmdOK.Text = "OK"
        buttons.Controls.AddRange(New Control() {cmdClose, cmdSave, cmdNew, cmdOK})
        grdList.Dock = DockStyle.Fill
        grdList.AllowUserToAddRows = False
        grdList.AllowUserToDeleteRows = False
        Controls.Add(grdList)
        Controls.Add(buttons)
        AddHandler cmdNew.Click, Sub() If RecordScreen Is Nothing Then AddRow() Else OpenRecord(Nothing)
        AddHandler cmdOK.Click, Sub() If grdList.CurrentRow IsNot Nothing Then OpenRecord(_dt.DefaultView(grdList.CurrentRow.Index)(KeyColumn))
        AddHandler cmdSave.Click, Sub()
                                      Try
                                          If SaveList() Then MsgBox("Saved.", MsgBoxStyle.Information, Text)
                                      Catch ex As Exception
                                          MsgBox(ex.Message, MsgBoxStyle.Exclamation, Text)
                                      End Try
                                  End Sub
        AddHandler cmdClose.Click, Sub() Close()
        AddHandler Load, Sub()
                             cmdOK.Visible = RecordScreen IsNot Nothing
                             If SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then SetReadOnly()
                             LoadList()
                         End Sub
    End Sub

    Private Sub OpenRecord(ByVal key As Object)
        Using f As Form = RecordScreen(key)
            f.ShowDialog()
        End Using
        LoadList()
    End Sub

    ''' <summary>The rows shown, as loaded from the table.</summary>
    Public ReadOnly Property List As DataTable
        Get
            Return _dt
        End Get
    End Property

    Friend Shared Function NewCommand(ByVal sql As String) As IDbCommand
        ICLADO.EnsureCnOpen()
        Dim cmd As IDbCommand = ICLADO.GetConnection().CreateCommand()
        cmd.CommandText = sql
        cmd.Transaction = ICLADO.CnGetTransaction()
        Return cmd
    End Function

    Friend Shared Sub AddParameter(ByVal cmd As IDbCommand, ByVal name As String, ByVal value As Object)
        Dim p As IDbDataParameter = cmd.CreateParameter()
        p.ParameterName = name
        p.Value = If(value, DBNull.Value)
        cmd.Parameters.Add(p)
    End Sub

    ''' <summary>A command on the program's connection whose values go as parameters @p0, @p1 ...</summary>
    Friend Shared Function ParamCommand(ByVal sql As String, ByVal ParamArray values() As Object) As IDbCommand
        Dim cmd As IDbCommand = NewCommand(sql)
        For i As Integer = 0 To values.Length - 1
            AddParameter(cmd, "@p" & i, values(i))
        Next
        Return cmd
    End Function

    ''' <summary>Hides New and Save and makes the grid read-only, for the log viewers.</summary>
    Protected Sub SetReadOnly()
        grdList.ReadOnly = True
        cmdNew.Visible = False
        cmdSave.Visible = False
    End Sub

    Public Sub LoadList()
        Dim cmd As IDbCommand = NewCommand("SELECT * FROM " & TableName & If(_filterColumn = "", "", " WHERE " & _filterColumn & " = @f") & " ORDER BY " & KeyColumn)
        If _filterColumn <> "" Then AddParameter(cmd, "@f", _filterValue)
        _dt = New DataTable(TableName)
        Using r As IDataReader = cmd.ExecuteReader()
            _dt.Load(r)
        End Using
        ' Keys and required values are checked on save, so a new row can be added before they are typed.
        _dt.PrimaryKey = Nothing
        _dt.Constraints.Clear()
        For Each c As DataColumn In _dt.Columns
            c.AllowDBNull = True
            c.ReadOnly = c.AutoIncrement
        Next
        grdList.DataSource = _dt
    End Sub

    Public Function AddRow() As DataRow
        Dim row As DataRow = _dt.NewRow()
        For Each c As DataColumn In _dt.Columns
            If c.DataType Is GetType(Boolean) Then row(c) = (c.ColumnName = "Active")
        Next
        ' New entries belong to this site, as the list models' defaults set them.
        If _dt.Columns.Contains("OrgID") Then row("OrgID") = NNMConfig.NNMConfigItem("SiteOrgID")
        If _filterColumn <> "" Then row(_filterColumn) = _filterValue
        _dt.Rows.Add(row)
        Return row
    End Function

    ''' <summary>A list whose entries have a model checks a new or changed row by the model's rules here.</summary>
    Protected Overridable Function RowIsValid(ByVal row As DataRow) As Boolean
        Return True
    End Function

    ''' <summary>Writes the new and changed rows; a row without its key is refused.</summary>
    Public Function SaveList() As Boolean
        grdList.EndEdit()
        Dim keys() As String = KeyColumn.Split(","c).Select(Function(k) k.Trim()).ToArray()
        For Each row As DataRow In _dt.Rows
            If row.RowState <> DataRowState.Added AndAlso row.RowState <> DataRowState.Modified Then Continue For
            For Each k As String In keys
                If Not _dt.Columns(k).AutoIncrement AndAlso Trim(GenericADO.DbStr(row(k))) = "" Then
                    MsgBox(k & " must be entered.", MsgBoxStyle.Exclamation, Text)
                    Return False
                End If
            Next
            If Not RowIsValid(row) Then Return False
            If _dt.Columns.Contains("UpdatedBy") AndAlso NNMGlobals.CurrentUser IsNot Nothing Then row("UpdatedBy") = NNMGlobals.CurrentUser.MedicalStaffID
            If _dt.Columns.Contains("UpdatedOn") Then row("UpdatedOn") = Now
            Dim cols As New List(Of DataColumn)
            For Each c As DataColumn In _dt.Columns
                If Not c.AutoIncrement AndAlso Not (row.RowState = DataRowState.Added AndAlso IsDBNull(row(c))) Then cols.Add(c)
            Next
            If cols.Count = 0 Then Continue For
            Dim cmd As IDbCommand
            If row.RowState = DataRowState.Added Then
                cmd = NewCommand("INSERT INTO " & TableName & " (" & String.Join(", ", cols.Select(Function(c) c.ColumnName)) &
                                 ") VALUES (" & String.Join(", ", cols.Select(Function(c) "@p" & c.Ordinal)) & ")")
            Else
                cmd = NewCommand("UPDATE " & TableName & " SET " & String.Join(", ", cols.Select(Function(c) c.ColumnName & " = @p" & c.Ordinal)) &
                                 " WHERE " & String.Join(" AND ", keys.Select(Function(k, i) k & " = @key" & i)) & If(_filterColumn = "", "", " AND " & _filterColumn & " = @f"))
                For i As Integer = 0 To keys.Length - 1
                    AddParameter(cmd, "@key" & i, row(keys(i), DataRowVersion.Original))
                Next
                If _filterColumn <> "" Then AddParameter(cmd, "@f", _filterValue)
            End If
            For Each c As DataColumn In cols
                AddParameter(cmd, "@p" & c.Ordinal, row(c))
            Next
            cmd.ExecuteNonQuery()
            row.AcceptChanges()
        Next
        Return True
    End Function

End Class
End Namespace
