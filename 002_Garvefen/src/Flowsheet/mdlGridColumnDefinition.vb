' Wraps rows of the GridColumnDefinitions table, or its DRAFT twin, as grid column entries and as
' collections of them. mdlGridColumnDefinition reads row fields, looks up the matching column
' description on first use, and works out which property-grid attributes a column gets from its
' grid table, column type and flags. mstGridColumnDefinition loads rows from a query or an
' existing table, turns each row into an entry through MakeEntry, builds new columns and finds
' them by name. The draft flag passes from the collection to each entry; it picks the DRAFT table
' and the draft description lookup, and it turns auditing off.
Imports C1.Win.C1TrueDBGrid
Imports Garvefen.Flowsheet

Namespace Flowsheet
Public Class mdlGridColumnDefinition
    Inherits mdlSetupBase

    ''' <summary>
    ''' Cache for DBColDef, filled on the first read or through its setter.
    ''' </summary>
    Private _dbColDef As mdlColumnDescriptions
    ''' <summary>
    ''' Loads one existing row by GridColumnID from the table chosen by IsDraft; the new entry takes
    ''' its draft flag back from that table's name.
    ''' </summary>
    Public Shared Function GetGridColumnDefinition(GridColumnID As Integer, IsDraft As Boolean) As mdlGridColumnDefinition
        Return New mdlGridColumnDefinition(ModelDataSeed.GetEntrySeed("GridColumnDefinitions" & modStringFunctions.IfStr(IsDraft, "DRAFT"), "GridColumnID = " & GenericADO.SQLInt(GridColumnID)))
    End Function
    ''' <summary>
    ''' Starts a new, unsaved row in the chosen table; nothing is written until the base class saves
    ''' it.
    ''' </summary>
    Public Shared Function CreateGridColumnDefinition(IsDraft As Boolean) As mdlGridColumnDefinition
        Return New mdlGridColumnDefinition(ModelDataSeed.CreateEntrySeed("GridColumnDefinitions" & modStringFunctions.IfStr(IsDraft, "DRAFT")))
    End Function

    Public Property DBTableName As String
        Get
            Return Me("DBTableName")
        End Get
        Set(value As String)
            Me("DBTableName") = value
        End Set
    End Property

    Public Property DBColumnname As String
        Get
            Return Me("DBColumnname")
        End Get
        Set(value As String)
            Me("DBColumnname") = value
        End Set
    End Property


    Public Property DBColDef As mdlColumnDescriptions
        Get
            ' Looked up only once per entry; draft entries read the draft description source.
            If _dbColDef Is Nothing Then
                If IsDraft Then
                    _dbColDef = ColumnDescriptions.GetDRAFTColumnDescription(DBTableName, DBColumnname)
                Else
                    _dbColDef = ColumnDescriptions.GetColumnDescription(DBTableName, DBColumnname)
                End If

            End If

            ' For LabsView grids a dotted name such as "A.B" is read as table A and column B. This
            ' lookup runs on every read and replaces the cached or assigned value, even for draft
            ' entries.
            If Me.FieldStr("GridTable") = "LabsView" AndAlso DBColumnname.Contains(".") Then
                _dbColDef = ColumnDescriptions.GetColumnDescription(DBColumnname.Split(".")(0), DBColumnname.Split(".")(1))
            End If

            Return _dbColDef
        End Get
        Set(value As mdlColumnDescriptions)
            _dbColDef = value
        End Set
    End Property


    Public Property SortOrder As Integer
        Get
            Return Me.FieldInt("SortOrder")
        End Get
        Set(value As Integer)
            Me.FieldInt("SortOrder") = value
        End Set
    End Property

    ''' <summary>
    ''' Held only in memory and never written to the row, so a freshly loaded entry has no display
    ''' column until the UI assigns one.
    ''' </summary>
    Private _DisplayColumn As C1DisplayColumn
    Public Property DisplayColumn As C1DisplayColumn
        Get
            Return _DisplayColumn
        End Get
        Set(value As C1DisplayColumn)
            _DisplayColumn = value
        End Set
    End Property

    Public ReadOnly Property PropertySettings As UserGridColumnProperties
        Get
            ' Each read builds a new wrapper around this entry.
            Return New UserGridColumnProperties(Me)
        End Get
    End Property

    ''' <summary>
    ''' Checks run in a fixed order and the first match wins: grid table (QuickView, O2View, names
    ''' starting with EventsGrid), then calculated fields, special types, the NrsIntakes MethodID
    ''' column, the UserConfigurable flag, and finally a default.
    ''' </summary>
    Public ReadOnly Property MyPropertyAttributeSettings As ColumnAttributesForPropertyGrid()
        Get
            If Me.FieldStr("GridTable") = "QuickView" Then
                Return New ColumnAttributesForPropertyGrid() {
                ColumnAttributesForPropertyGrid.NoRestriction,
                ColumnAttributesForPropertyGrid.TooltipReadonly
                }
            ElseIf Me.FieldStr("GridTable") = "O2View" Then
                Return New ColumnAttributesForPropertyGrid() {
                ColumnAttributesForPropertyGrid.NoRestriction,
                ColumnAttributesForPropertyGrid.TooltipReadonly
                }
            ElseIf Me.FieldStr("GridTable").StartsWith("EventsGrid") Then
                Return New ColumnAttributesForPropertyGrid() {
                ColumnAttributesForPropertyGrid.NoRestriction,
                ColumnAttributesForPropertyGrid.ColumnAllowsCopyForward,
                ColumnAttributesForPropertyGrid.TooltipReadonly
                }
            ElseIf DBColDef.Type = GridColumnType.CalculatedField Then
                Return New ColumnAttributesForPropertyGrid(0) {
                }
            End If
            ' ScoreTree never reaches the Select. A VB Case does not fall through, so an empty
            ' Checklist case returns nothing here and moves on to the checks below.
            If DBColDef.Type = GridColumnType.Special AndAlso DBColDef.SpecialType <> GridSpecialColumnType.ScoreTree Then
                Select Case DBColDef.SpecialType
                    Case GridSpecialColumnType.ScoreTree
                    Case GridSpecialColumnType.Checklist
                    Case GridSpecialColumnType.BPText
                        Return New ColumnAttributesForPropertyGrid() {
                        ColumnAttributesForPropertyGrid.NoRestriction,
                        ColumnAttributesForPropertyGrid.Printable,
                        ColumnAttributesForPropertyGrid.ColumnAllowsCopyForward
                    }
                    Case Else
                        Return New ColumnAttributesForPropertyGrid() {
                        ColumnAttributesForPropertyGrid.NoRestriction,
                        ColumnAttributesForPropertyGrid.Printable
                    }
                End Select
            End If
            ' The column name is compared ignoring case, so "methodid" also matches.
            If Me.DBTableName = "NrsIntakes" AndAlso Me.DBColumnname.ToLower = "MethodID".ToLower Then
                Return New ColumnAttributesForPropertyGrid() {
                    ColumnAttributesForPropertyGrid.NoRestriction,
                    ColumnAttributesForPropertyGrid.Printable,
                    ColumnAttributesForPropertyGrid.ColumnAllowsCopyForward
                }
            ElseIf Me.FieldBool("UserConfigurable") Then
                ' Built as a list because the number of attributes depends on the table, the
                ' column type and the copy rules.
                Dim myAtts As New List(Of ColumnAttributesForPropertyGrid)
                myAtts.Add(ColumnAttributesForPropertyGrid.NoRestriction)
                myAtts.Add(ColumnAttributesForPropertyGrid.TooltipEditable)
                myAtts.Add(ColumnAttributesForPropertyGrid.UserConfigurableColumn)
                myAtts.Add(ColumnAttributesForPropertyGrid.Printable)
                If DBTableName = "NrsMonitors" Then myAtts.Add(ColumnAttributesForPropertyGrid.GridAllowsDefaultValue)
                Select Case Me.DBColDef.Type
                    Case GridColumnType.Number
                        myAtts.Add(ColumnAttributesForPropertyGrid.NumericColumn)
                    Case GridColumnType.SingleSelectList, GridColumnType.MultiSelectList
                        myAtts.Add(ColumnAttributesForPropertyGrid.SelectionColumn)
                    Case GridColumnType.Text
                        myAtts.Add(ColumnAttributesForPropertyGrid.TextColumn)
                    Case GridColumnType.Special
                        Select Case DBColDef.SpecialType
                            Case GridSpecialColumnType.ScoreTree
                                myAtts.Add(ColumnAttributesForPropertyGrid.ScoreTreeColumn)
                            ' Checklist columns get both the checklist and the selection
                            ' attribute.
                            Case GridSpecialColumnType.Checklist
                                myAtts.Add(ColumnAttributesForPropertyGrid.ChecklistColumn)
                                myAtts.Add(ColumnAttributesForPropertyGrid.SelectionColumn)
                        End Select
                End Select
                ' Copy forward is allowed unless "Table.Column" is in the blocked column list or
                ' the table is in the blocked grid list.
                If Not Flowsheet.FlowsheetFunctions.NotCopyableColumns.Contains(DBTableName & "." & DBColumnname) AndAlso
                    Not Flowsheet.FlowsheetFunctions.NotCopyableGrids.Contains(DBTableName) Then
                    myAtts.Add(ColumnAttributesForPropertyGrid.ColumnAllowsCopyForward)
                End If
                Return myAtts.ToArray
            Else
                ' Columns that are not user-configurable get only the basic printable set.
                Return New ColumnAttributesForPropertyGrid() {
                ColumnAttributesForPropertyGrid.NoRestriction,
                ColumnAttributesForPropertyGrid.Printable
                }
            End If
        End Get
    End Property

    ''' <summary>
    ''' Plain auto-property that is never stored in the row.
    ''' </summary>
    Public Property MyWidthCalculatedAndAssignedByUIGrid As Integer

    ''' <summary>
    ''' Field names are matched ignoring case, and only reads are adjusted: a stored MinWidth of 4
    ''' reads as 10, and a MaxWidth of 0 or below reads as 10. Writes are stored unchanged, so a
    ''' value read back can differ from the one written.
    ''' </summary>
    Default Public Overrides Property Field(FieldName As String) As Object
        Get
            Select Case FieldName.ToLower
                Case "minwidth"
                    Return Math.Max(GenericADO.DbInt(MyBase.Field(FieldName)), 10)
                Case "maxwidth"
                    If GenericADO.DbInt(MyBase.Field(FieldName)) <= 0 Then
                        Return 10
                    Else
                        Return MyBase.Field(FieldName)
                    End If
                Case Else
                    Return MyBase.Field(FieldName)
            End Select

        End Get
        Set(value As Object)
            MyBase.Field(FieldName) = value
        End Set
    End Property

    Private _isdraft As Boolean = False
    ''' <summary>
    ''' Setting this also sets PreventAuditing to the same value, so draft rows are not audited.
    ''' </summary>
    Public Property IsDraft As Boolean
        Get
            Return _isdraft
        End Get
        Set(value As Boolean)
            If value Then
                Me.PreventAuditing = True
            Else
                Me.PreventAuditing = False
            End If

            _isdraft = value
        End Set
    End Property

    Public Overrides ReadOnly Property AuditExcludedColumns As List(Of String)
        Get
            ' A new list is built on each read; changes to these two columns are left out of the
            ' audit.
            Return New List(Of String) From {"SplitID", "ActiveDateHistory"}
        End Get
    End Property
    Public Overrides ReadOnly Property AuditRenamedColumns As Specialized.StringDictionary
        Get
            ' Changes to the proportion column show up in the audit as RequestedWidth.
            Return New Specialized.StringDictionary _
            From {
                {"proportion", "RequestedWidth"}
            }
        End Get
    End Property

    Public Overrides ReadOnly Property AuditTableKeyOverride As String
        Get
            ' Joined without separators, so GridColumnID 5 with GridID 12 starts with "512", the
            ' same as ID 51 with GridID 2.
            Return Me.FieldStr("GridColumnID") &
                   Me.FieldStr("GridID") &
                   Me.FieldStr("DBTableName") &
                   Me.FieldStr("DBColumnName")
        End Get
    End Property

    Public Overrides ReadOnly Property AuditTableKeyLiteralsOverride As String
        Get
            ' Labelled form of the same four fields, meant to be read by people.
            Return "Column ID: " & Me.FieldStr("GridColumnID") &
                   " Grid ID: " & Me.FieldStr("GridID") &
                   " Table: " & Me.FieldStr("DBTableName") &
                   " Column: " & Me.FieldStr("DBColumnName")
        End Get
    End Property


    ''' <summary>
    ''' Called by the collection's MakeEntry; it uses the current connection, the current
    ''' application and the signed-in user's staff ID.
    ''' </summary>
    Friend Sub New(dr As DataRow, da As Common.DbDataAdapter, isDraft As Boolean)
        MyBase.New(ICLADO.GetConnection, modGlobals.CurrentApplication, Garvefen.NNM.NNMGlobals.CurrentUser.MedicalStaffID, da, dr)
        Me.IsDraft = isDraft
    End Sub
    Public Sub New(seed As ModelDataSeed)
        MyBase.New(seed)
        ' Draft state is taken from the backing table's name, because a seed carries no separate
        ' flag.
        Me.IsDraft = seed.Dr.Table.TableName.Contains("DRAFT")
    End Sub

    Public Overrides Function Delete() As Boolean
        ' An ID of 0 marks a default column with no database row, so deleting it throws instead of
        ' calling the base delete.
        If Me.FieldInt("GridColumnID") = 0 Then Throw New NotSupportedException("Default columns cannot be deleted because they do not actually exist in the database.")
        Return MyBase.Delete()
    End Function
End Class

Public Class mstGridColumnDefinition
    Inherits mstBase

    ''' <summary>
    ''' Passed to every entry that MakeEntry builds.
    ''' </summary>
    Friend Property IsDraft As Boolean
    ''' <summary>
    ''' Makes the base adapter public, for callers that build this collection from an adapter they
    ''' already hold.
    ''' </summary>
    Public Property DataAdapter As Common.DbDataAdapter
        Get
            Return MyBase.DataAdapter
        End Get
        Set(value As Common.DbDataAdapter)
            MyBase.DataAdapter = value
        End Set
    End Property
    ''' <summary>
    ''' Runs the given SQL at once; the entries match the rows it returns.
    ''' </summary>
    Public Sub New(sql As String, isDraft As Boolean)
        MyBase.New(ICLADO.GetConnection, modGlobals.CurrentApplication, Garvefen.NNM.NNMGlobals.CurrentUser.MedicalStaffID)
        Me.IsDraft = isDraft
        Me.SelectQuery = sql
        Me.Fill()
    End Sub
    Public Sub New(da As Common.DbDataAdapter, dv As DataView, isDraft As Boolean)
        MyBase.New(ICLADO.GetConnection, modGlobals.CurrentApplication, Garvefen.NNM.NNMGlobals.CurrentUser.MedicalStaffID, da, dv.ToTable)
        ' Marks the copied rows as unchanged, so a later save does not insert them again as new
        ' rows.
        MyBase.DataTable.AcceptChanges()
        ' The source key columns belong to the view's table, so the key is rebuilt from the
        ' same-named columns of the copied table.
        Dim pks() As DataColumn = CType(dv.Table.PrimaryKey.Clone, DataColumn())
        Dim pks2(pks.Length - 1) As DataColumn
        For i = 0 To pks.Length - 1
            pks2(i) = MyBase.DataTable.Columns(pks(i).ColumnName)
        Next
        MyBase.DataTable.PrimaryKey = pks2
        Me.IsDraft = isDraft
    End Sub
    Public Sub New(da As Common.DbDataAdapter, dt As DataTable, isDraft As Boolean)
        MyBase.New(ICLADO.GetConnection, modGlobals.CurrentApplication, Garvefen.NNM.NNMGlobals.CurrentUser.MedicalStaffID, da, dt)
        Me.IsDraft = isDraft
    End Sub


    ''' <summary>
    ''' Fill runs during construction, using a fixed GridID filter on the table chosen by isDraft.
    ''' </summary>
    Public Sub New(da As Common.DbDataAdapter, isDraft As Boolean)
        MyBase.New(ICLADO.GetConnection, modGlobals.CurrentApplication, Garvefen.NNM.NNMGlobals.CurrentUser.MedicalStaffID, da)
        Me.IsDraft = isDraft
        Me.SelectQuery = "SELECT * FROM GridColumnDefinitions" & modStringFunctions.IfStr(Me.IsDraft, "DRAFT") & " WHERE GridID = -999"
        Me.Fill()
    End Sub
    Protected Overrides Function MakeEntry(Dr As DataRow) As mdlBase
        ' Every row becomes an entry that shares this collection's adapter and draft flag.
        Return New mdlGridColumnDefinition(Dr, Me.DataAdapter, IsDraft)
    End Function

    Public Function CreateColumn(split As mdlGridSplitDefinition,
                                 dbTableName As String,
                                 dbColumnName As String,
                                 caption As String,
                                 UserConfigurable As Boolean,
                                 minWidth As Integer,
                                 maxWidth As Integer,
                                 proportion As Integer,
                                 copyForward As Boolean) As mdlGridColumnDefinition
        ' The new entry comes from the base collection; the fields below fill it in, but nothing
        ' here saves it.
        Dim myNew As mdlGridColumnDefinition = Me.NewEntry
        ' SplitIndex stores the split's own SortOrder, not the split's position in any list.
        myNew.Field("SplitIndex") = split.FieldInt("SortOrder")
        myNew.FieldStr("Caption") = caption
        myNew.FieldInt("MinWidth") = minWidth
        myNew.FieldInt("MaxWidth") = maxWidth
        ' Adds the column at the end: a split that already has 3 columns gives the new one
        ' SortOrder 3.
        myNew.FieldInt("SortOrder") = split.Columns.Count
        myNew.FieldInt("Proportion") = proportion
        myNew.DBTableName = dbTableName
        myNew.DBColumnname = dbColumnName
        myNew.FieldBool("UserConfigurable") = UserConfigurable
        myNew.FieldBool("CurrentlyActive") = True
        myNew.FieldBool("CopyForward") = copyForward
        Return myNew

    End Function


    ''' <summary>
    ''' Returns the first column whose name matches, ignoring case, whatever its table; it returns
    ''' Nothing if none matches.
    ''' </summary>
    Default Public ReadOnly Property Entry(colName As String) As mdlGridColumnDefinition
        Get
            For Each rc As mdlGridColumnDefinition In Me
                If rc.DBColumnname.ToLower = colName.ToLower Then
                    Return rc
                End If
            Next
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Same search, but both the table and the column must match, ignoring case.
    ''' </summary>
    Default Public ReadOnly Property Entry(tableName As String, colName As String) As mdlGridColumnDefinition
        Get
            For Each rc As mdlGridColumnDefinition In Me
                If rc.DBTableName.ToLower = tableName.ToLower AndAlso rc.DBColumnname.ToLower = colName.ToLower Then
                    Return rc
                End If
            Next
            Return Nothing
        End Get
    End Property
End Class
End Namespace
