' Models one split of a flowsheet grid definition, read from GridSplitDefinitions or its
' DRAFT-suffixed twin, together with a collection class that turns rows into splits. A split owns
' a column collection, which it either queries itself or receives from a tab loader. Commit writes
' the split row first, then stamps grid and split IDs onto each column and commits the columns.
' All of this runs in one transaction, and only the call that began that transaction commits or
' rolls it back. The collection builds splits from a query, from an empty schema query or from a
' filtered view of rows already loaded, and appends new splits after a grid's existing ones.
Imports Garvefen.Flowsheet.FlowsheetFunctions
Imports Garvefen.NNM
Namespace Flowsheet
Public Class mdlGridSplitDefinition
	Inherits mdlSetupBase
#Region "Member Variables"
	Private _ParentGrid As mdlGridDefinition
	Private _Columns As mstGridColumnDefinition
	Private _IsDefaultGrid As Boolean
	Private _MyWidthCalculatedAndAssignedByUIGrid As Integer
	Private _isdraft As Boolean = False
	Private _uiSplit As C1.Win.C1TrueDBGrid.Split
	Private _IsInactiveSplit As Boolean = False
	''' <summary>
	''' Extra columns that Commit writes after the regular columns; each receives only this split's
	''' SplitID.
	''' </summary>
	Public Property ColumnsForMoveToProduction As isoCollection(Of mdlGridColumnDefinition) = New isoCollection(Of mdlGridColumnDefinition)
	Private _DeleteFlagForMoveToProduction As Boolean = False
#End Region
#Region "New Constructor"
	''' <summary>
	''' The seed constructor infers draft state from the table name, so the IsDraft argument only
	''' picks which table is queried.
	''' </summary>
	Public Shared Function GetGridSplitDefinition(ByVal SplitID As Integer, ByVal IsDraft As Boolean) As mdlGridSplitDefinition
		Return New mdlGridSplitDefinition(ModelDataSeed.GetEntrySeed("GridSplitDefinitions" & IfStr(IsDraft, "DRAFT"), "SplitID = " & SQLInt(SplitID)))
	End Function
#End Region
#Region "Public Properties"
	Friend Property ParentGrid() As mdlGridDefinition
		Get
			Return _ParentGrid
		End Get
		Set(ByVal value As mdlGridDefinition)
			_ParentGrid = value
		End Set
	End Property
	''' <summary>
	''' Builds a new collection on every call, so adding to or removing from the result leaves
	''' Columns unchanged; Columns must already be set, because enumerating Nothing throws.
	''' </summary>
	Public Overloads ReadOnly Property ColumnsAsIsoCollection() As isoCollection(Of mdlGridColumnDefinition)
		Get
			Dim isoColl As New isoCollection(Of mdlGridColumnDefinition)
			For Each Col As mdlGridColumnDefinition In Columns
				isoColl.Add(Col)
			Next
			Return isoColl
		End Get
	End Property
	Public Overloads Property Columns() As mstGridColumnDefinition
		Get
			Return _Columns
		End Get
		Set(ByVal value As mstGridColumnDefinition)
			_Columns = value
		End Set
	End Property
	Public Property IsDefaultGrid() As Boolean
		Get
			Return _IsDefaultGrid
		End Get
		Set(ByVal value As Boolean)
			_IsDefaultGrid = value
		End Set
	End Property
	Public Property MyWidthCalculatedAndAssignedByUIGrid() As Integer
		Get
			Return _MyWidthCalculatedAndAssignedByUIGrid
		End Get
		Set(ByVal value As Integer)
			_MyWidthCalculatedAndAssignedByUIGrid = value
		End Set
	End Property
	Public ReadOnly Property PropertySettings() As UserGridsplitProperties
		Get
			Return New UserGridsplitProperties(Me)
		End Get
	End Property
	''' <summary>
	''' Passing False never clears PreventAuditing, so a split once marked draft stays unaudited.
	''' </summary>
	Private Property IsDraft() As Boolean
		Get
			Return _isdraft
		End Get
		Set(ByVal value As Boolean)
			' Only a draft split sets PreventAuditing.
			If value Then MyBase.PreventAuditing = True
			_isdraft = value
		End Set
	End Property
	Public Property uiSplit() As C1.Win.C1TrueDBGrid.Split
		Get
			Return _uiSplit
		End Get
		Set(ByVal value As C1.Win.C1TrueDBGrid.Split)
			_uiSplit = value
		End Set
	End Property
	Public Property IsInactiveSplit() As Boolean
		Get
			Return _IsInactiveSplit
		End Get
		Set(ByVal value As Boolean)
			_IsInactiveSplit = value
		End Set
	End Property

	Public Property DeleteFlagForMoveToProduction() As Boolean
		Get
			Return _DeleteFlagForMoveToProduction
		End Get
		Set(ByVal value As Boolean)
			_DeleteFlagForMoveToProduction = value
		End Set
	End Property

#End Region
#Region "Constructors"
	''' <summary>
	''' Used by the collection's MakeEntry; it binds the row and shared adapter to the global
	''' connection and the current user's staff ID.
	''' </summary>
	Public Sub New(ByVal dr As System.Data.DataRow, ByVal da As System.Data.Common.DbDataAdapter, ByVal isDraft As Boolean)
		MyBase.New(ICLADO.GetConnection, CurrentApplication, NNMGlobals.CurrentUser.MedicalStaffID, da, dr)
		Me.IsDraft = isDraft
	End Sub
	Public Sub New(ByVal seed As ModelDataSeed)
		MyBase.New(seed)
		' The check is a case-sensitive substring test, so a seed from GridSplitDefinitionsDRAFT
		' yields True and one from GridSplitDefinitions yields False.
		IsDraft = seed.Dr.Table.TableName.Contains("DRAFT")
	End Sub
#End Region
#Region "Public Methods"
	''' <summary>
	''' An inactive split yields an empty collection whatever its columns' dates; otherwise a column
	''' is kept when IsActive accepts its ActiveDateHistory text for the given start date.
	''' </summary>
	Public Function ColumnDefinitionsActiveAsOf(ByVal flowsheetStartDate As Date) As isoCollection(Of mdlGridColumnDefinition)
		Dim isocolumns As New isoCollection(Of mdlGridColumnDefinition)
		If Not IsInactiveSplit Then
			For Each Column As mdlGridColumnDefinition In Me.Columns
				If IsActive(Column.FieldStr("ActiveDateHistory"), flowsheetStartDate) Then isocolumns.Add(Column)
			Next
			Return isocolumns
		Else
			Return isocolumns
		End If
	End Function
	''' <summary>
	''' This method does not consult IsInactiveSplit, so for an inactive split the date-active
	''' columns appear in neither list.
	''' </summary>
	Public Function ColumnDefinitionsInactiveAsOf(ByVal flowsheetStartDate As Date) As isoCollection(Of mdlGridColumnDefinition)
		Dim isocolumns As New isoCollection(Of mdlGridColumnDefinition)
		For Each Column As mdlGridColumnDefinition In Me.Columns
			If Not IsActive(Column.FieldStr("ActiveDateHistory"), flowsheetStartDate) Then isocolumns.Add(Column)
		Next
		Return isocolumns
	End Function
	''' <summary>
	''' Returns silently and keeps the current Columns when the connection cannot be opened. For
	''' GridID 4 and SplitID 9 the query ends "WHERE GridID = 4 AND SplitID = 9 ORDER BY SortOrder".
	''' </summary>
	Public Sub LoadGridColumnDefinitionsFromDatabase()
		If Not ICLADO.EnsureCnOpen Then Exit Sub
		Dim sql As String
		sql = "SELECT * FROM GridColumnDefinitions" & IfStr(IsDraft, "DRAFT") & " WHERE GridID = " & FieldInt("GridID") & " AND SplitID = " & FieldInt("SplitID") & "  ORDER BY SortOrder"
		_Columns = New mstGridColumnDefinition(sql, IsDraft)
	End Sub
	''' <summary>
	''' Takes the table name from the parent grid, so ParentGrid must be set first; CreateSplit sets
	''' it.
	''' </summary>
	Friend Function CreateColumn(ByVal dbColumnName As String, ByVal caption As String, ByVal UserConfigurable As Boolean, minWidth As Integer, maxWidth As Integer, proportion As Integer, copyForward As Boolean) As mdlGridColumnDefinition
		Return Columns.CreateColumn(Me, _ParentGrid.DBTableName, dbColumnName, caption, UserConfigurable, minWidth, maxWidth, proportion, copyForward)
	End Function
	Friend Function CreateColumn(ByVal dbTableName As String, ByVal dbColumnName As String, ByVal caption As String, ByVal UserConfigurable As Boolean, minWidth As Integer, maxWidth As Integer, proportion As Integer, copyForward As Boolean) As mdlGridColumnDefinition
		Return Columns.CreateColumn(Me, dbTableName, dbColumnName, caption, UserConfigurable, minWidth, maxWidth, proportion, copyForward)
	End Function
	''' <summary>
	''' Creates a blank column that is user-configurable, with zero min width, max width and
	''' proportion, and no copy-forward.
	''' </summary>
	Public Function CreateColumn() As mdlGridColumnDefinition
		Return Columns.CreateColumn(Me, "", "", "", True, 0, 0, 0, False)
	End Function
	''' <summary>
	''' Compares table and column names without regard to case and returns the first match; returns
	''' Nothing when there is no match or no columns are loaded.
	''' </summary>
	Friend Function FindColumn(ByVal dbTableName As String, ByVal dbColumnName As String) As mdlGridColumnDefinition
		If Not Columns Is Nothing Then
			For Each column As mdlGridColumnDefinition In Columns
				If column.DBTableName.ToLower = dbTableName.ToLower AndAlso column.DBColumnname.ToLower = dbColumnName.ToLower Then
					Return column
				End If
			Next
		End If
		Return Nothing
	End Function
#End Region
#Region "Overrides"
	''' <summary>
	''' Joins the connection's open transaction if there is one; otherwise it starts one and is the
	''' only party that commits or rolls back.
	''' </summary>
	Public Overrides Function Commit() As Boolean
		Dim trn As System.Data.IDbTransaction = Nothing
		Dim FirstTimeIn As Boolean = False
		trn = CnGetTransaction(Connection)
		If trn Is Nothing Then
			FirstTimeIn = True
			trn = CnBeginTransaction(Connection)
		End If
		Try
		' The split row is committed before its columns, so the SplitID copied to the columns
		' below is the value present after MyBase.Commit.
		If Not MyBase.Commit() Then
			If FirstTimeIn Then trn.Rollback()
			Return False
		End If

		For Each Col As mdlGridColumnDefinition In Columns
			Col.FieldStr("GridTable") = FieldStr("GridTable")
			Col.FieldInt("GridID") = FieldInt("GridID")
			' GridTable and GridID are always overwritten, but SplitID is filled in only when it
			' is 0, so a column already tied to a split keeps it.
			If Col.FieldInt("SplitID") = 0 Then Col.FieldInt("SplitID") = FieldInt("SplitID")
			If Not Col.Commit() Then
				If FirstTimeIn Then trn.Rollback()
				Return False
			End If
		Next

		' These columns keep their own GridTable and GridID; only SplitID is overwritten, and that
		' happens every time.
		For Each Col As mdlGridColumnDefinition In _ColumnsForMoveToProduction
			Col.FieldInt("SplitID") = FieldInt("SplitID")
			If Not Col.Commit() Then
				If FirstTimeIn Then trn.Rollback()
				Return False
			End If
		Next

		If FirstTimeIn Then trn.Commit()
		Return True
		Catch
			If FirstTimeIn Then trn.Rollback()
			Throw
		End Try
	End Function
	Public Overrides Function Delete() As Boolean
		' CreateSplit marks every split it creates as default, so such a split throws here instead
		' of being deleted.
		If IsDefaultGrid Then
			Throw New NotSupportedException("Default splits cannot be deleted because they do not actually exist in the database.")
		Else

			Dim trn As System.Data.IDbTransaction = Nothing
			Dim FirstTimeIn As Boolean = False

			trn = CnGetTransaction(Connection)
			If trn Is Nothing Then
				FirstTimeIn = True
				trn = CnBeginTransaction(Connection)
			End If

			If Not MyBase.Delete() Then
				If FirstTimeIn Then trn.Rollback()
				Return False
			End If

			If FirstTimeIn Then trn.Commit()
			Return True

		End If
	End Function
#End Region
End Class
''' <summary>
''' Holds the splits of one or more grids and wraps each row in an mdlGridSplitDefinition through
''' MakeEntry.
''' </summary>
Public Class mstGridSplitDefinition
	Inherits mstBase
#Region "Member Variables"
	Private _IsDraft As Boolean
#End Region
#Region "Properties"
	Friend Property IsDraft() As Boolean
		Get
			Return _IsDraft
		End Get
		Set(ByVal value As Boolean)
			_IsDraft = value
		End Set
	End Property
#End Region
#Region "Constructors"
	''' <summary>
	''' Fill runs the given query immediately, so the collection is populated when construction
	''' ends.
	''' </summary>
	Public Sub New(ByVal sql As String, ByVal isDraft As Boolean)
		MyBase.New(ICLADO.GetConnection, CurrentApplication, NNMGlobals.CurrentUser.MedicalStaffID)
		Me.IsDraft = isDraft
		SelectQuery = sql
		Fill()
	End Sub
	Public Sub New(ByVal da As System.Data.Common.DbDataAdapter, ByVal isDraft As Boolean)
		MyBase.New(ICLADO.GetConnection, CurrentApplication, NNMGlobals.CurrentUser.MedicalStaffID, da)
		Me.IsDraft = isDraft
		' The GridID -999 filter loads the table's schema for NewEntry, along with whatever rows
		' happen to carry that ID.
		SelectQuery = "SELECT * FROM GridSplitDefinitions" & IfStr(isDraft, "DRAFT") & " WHERE GridID = -999"
		Fill() ' Fill the entry.
	End Sub
	''' <summary>
	''' ToTable copies only the rows the view shows. AcceptChanges marks them unchanged, so a later
	''' adapter update does not insert them again. ToTable carries no primary key, so the key is
	''' rebuilt by column name: a source key on SplitID maps to this table's SplitID column.
	''' </summary>
	Public Sub New(ByVal da As System.Data.Common.DbDataAdapter, ByVal dv As System.Data.DataView)
		MyBase.New(ICLADO.GetConnection, CurrentApplication, NNMGlobals.CurrentUser.MedicalStaffID, da, dv.ToTable)
		DataTable.AcceptChanges()
		Dim pk() As System.Data.DataColumn = CType(dv.Table.PrimaryKey.Clone, System.Data.DataColumn())
		Dim np(pk.Length - 1) As System.Data.DataColumn
		For i As Integer = 0 To pk.Length - 1
			np(i) = DataTable.Columns(pk(i).ColumnName)
		Next
		DataTable.PrimaryKey = np
	End Sub
	''' <summary>
	''' Lists only rows with Fixed = 0. A blank or whitespace caption becomes a label such as
	''' "(Split 2 - No Caption)" for SortOrder 2, and both columns of the result are strings.
	''' </summary>
	Friend ReadOnly Property SplitListForNewColumnDropdown As System.Data.DataView   ' some hackery to avoid null captions
		Get
			Dim tbl As New System.Data.DataTable
			tbl.Columns.Add("SortOrder")
			tbl.Columns.Add("Caption")
			Dim dv As New System.Data.DataView(Me.DataTable)
			dv.RowFilter = "Fixed = 0"
			For Each rowView As System.Data.DataRowView In dv
				Dim row As System.Data.DataRow = tbl.NewRow()
				row.Item("SortOrder") = rowView.Item("SortOrder")
				If DbStr(rowView.Item("Caption")).Trim = "" Then
					row.Item("Caption") = "(Split " & DbStr(rowView.Item("SortOrder")) & " - No Caption)"
				Else
					row.Item("Caption") = rowView.Item("Caption")
				End If
				tbl.Rows.Add(row)
			Next
			Return tbl.DefaultView
		End Get
	End Property
#End Region
#Region "Overrides"
	Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
		' Every split shares this collection's adapter and draft flag.
		Return New mdlGridSplitDefinition(Dr, DataAdapter, IsDraft)
	End Function
#End Region
#Region "Public Methods"
	''' <summary>
	''' SortOrder is set to the grid's current split count, so a grid with three splits gives the
	''' new one SortOrder 3.
	''' </summary>
	Public Function CreateSplit(ByVal gridDef As mdlGridDefinition, ByVal caption As String, ByVal fixed As Boolean) As mdlGridSplitDefinition
		Dim newEnt As mdlGridSplitDefinition
		newEnt = CType(NewEntry(), mdlGridSplitDefinition)
		newEnt.ParentGrid = gridDef
		newEnt.FieldStr("Caption") = caption
		newEnt.FieldInt("SortOrder") = gridDef.Splits.Count
		newEnt.Item("Fixed") = fixed
		newEnt.FieldInt("GridID") = gridDef.FieldInt("GridID")
		' Marking the split as default makes Delete refuse it.
		newEnt.IsDefaultGrid = True
		Return newEnt
	End Function
#End Region
End Class
End Namespace
