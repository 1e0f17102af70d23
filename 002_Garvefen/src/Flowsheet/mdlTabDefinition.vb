' Models a flowsheet tab definition, read from TabDefinitions or its draft twin, plus a collection
' of tabs. LoadGridDefinitionsFromDatabase fills one DataSet from three queries: the tab's grids,
' then every split and column row. For each grid it builds split and column collections from
' filtered views that share those three adapters, then keys the grid by OrderWithinTab. The draft
' flag switches auditing on and off, and Commit joins or starts a transaction in the same way the
' split class does.
Imports Garvefen.NNM
Namespace Flowsheet
Public Class mdlTabDefinition
	Inherits mdlSetupBase
#Region "Member Variables"
	''' <summary>
	''' Keyed by OrderWithinTab; SortedList.Add throws on a duplicate key, so two grids with the
	''' same OrderWithinTab in one tab stop the load.
	''' </summary>
	Private _GridDefinitions As SortedList(Of Integer, mdlGridDefinition)
	Private _isdraft As Boolean = False
#End Region
#Region "New Constructor"
	Public Shared Function GetTab(ByVal primaryTable As String, ByVal isDraft As Boolean) As mdlTabDefinition
		' Returns Nothing rather than throwing when no tab row has this PrimaryTable.
		Dim VS As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("TabDefinitions" & IfStr(isDraft, "DRAFT"), "PrimaryTable = " & SQLStr(primaryTable), Nothing)
		If VS Is Nothing Then
			Return Nothing
		Else
			Return New mdlTabDefinition(VS, isDraft)
		End If
	End Function
#End Region
#Region "Public Properties"
	Friend Property GridDefinitions() As SortedList(Of Integer, mdlGridDefinition)
		Get
			Return _GridDefinitions
		End Get
		Set(ByVal value As SortedList(Of Integer, mdlGridDefinition))
			_GridDefinitions = value
		End Set
	End Property
	''' <summary>
	''' Unlike the split class, passing False turns auditing back on.
	''' </summary>
	Public Property IsDraft() As Boolean
		Get
			Return _isdraft
		End Get
		Set(ByVal value As Boolean)
			If value Then
				MyBase.PreventAuditing = True
			Else
				MyBase.PreventAuditing = False
			End If
			_isdraft = value
		End Set
	End Property
#End Region
#Region "Protected Properties"
	Public Overrides ReadOnly Property AuditExcludedColumns As System.Collections.Generic.List(Of String)
		Get
			Return New List(Of String)(New String() {"ActiveDateHistory"})
		End Get
	End Property

	Public Overrides ReadOnly Property AuditTableKeyOverride As String
		Get
			' Concatenates the two values without a separator, so TabID 7 with PrimaryTable
			' "Vitals" gives "7Vitals".
			Return FieldStr("TabID") & FieldStr("PrimaryTable").ToString
		End Get
	End Property

	Public Overrides ReadOnly Property AuditTableKeyLiteralsOverride As String
		Get
			Return "TabID: " & FieldStr("TabID") & " Primary Table: " & FieldStr("PrimaryTable")
		End Get
	End Property

#End Region
#Region "Constructors"
	Friend Sub New(ByVal dr As System.Data.DataRow, ByVal da As System.Data.Common.DbDataAdapter, ByVal isDraft As Boolean)
		MyBase.New(ICLADO.GetConnection, CurrentApplication, NNMGlobals.CurrentUser.MedicalStaffID, da, dr)
		Me.IsDraft = isDraft
	End Sub
	Public Sub New(ByVal DataSeed As ModelDataSeed, ByVal isDraft As Boolean)
		MyBase.New(DataSeed.Connection, DataSeed.DbApp, DataSeed.UserID, DataSeed.Da, DataSeed.Dr)
		Me.IsDraft = isDraft
	End Sub
#End Region
#Region "Overrides"
	Public Overrides Function Delete() As Boolean
		' A TabID of 0 marks a tab with no database row, which cannot be deleted.
		If FieldInt("TabID") = 0 Then
			Throw New NotSupportedException("Default tabs cannot be deleted because they do not actually exist in the database.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
		Else
			Return MyBase.Delete
		End If
	End Function
	''' <summary>
	''' Commits only the tab row; any child grids are not committed here.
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
			If Not MyBase.Commit() Then
				If FirstTimeIn Then trn.Rollback()
				Return False ' only the creator (parent) of this tran should rollback.
			Else
				If FirstTimeIn Then trn.Commit()
				Return True
			End If
		Catch
			If FirstTimeIn Then trn.Rollback()
			Throw
		End Try
	End Function
	Protected Overrides Sub SetDefaultValues()
		MyBase.SetDefaultValues()
		' Defaults CurrentlyActive to True only when the row has that column.
		If FieldExists("CurrentlyActive") Then FieldBool("CurrentlyActive") = True
	End Sub


#End Region
#Region "Other Public Methods"
	Public Sub LoadGridDefinitionsFromDatabase()
		' The list is replaced before the connection check, so a failed connection leaves an empty
		' list and then throws.
		_GridDefinitions = New SortedList(Of Integer, mdlGridDefinition)

		Dim ds As New System.Data.DataSet
		Dim sql As String

		Dim da1 As System.Data.Common.DbDataAdapter = Nothing
		If ICLADO.EnsureCnOpen Then

			sql = "SELECT * FROM GridDefinitions" & IfStr(IsDraft, "DRAFT") & " WHERE TabID =  " & SQLInt(FieldInt("TabID")) & " ORDER BY TabID, OrderWithinTab "
			ICLADO.CreateDaAndFillDs(da1, sql, GenericADO.DaCommands.dacAll, True, ds, "GridDefinitions", Nothing)

			' The split and column queries are not limited to this tab; they load every row, and
			' the loop below filters them in memory per grid.
			sql = "SELECT * FROM GridSplitDefinitions" & IfStr(IsDraft, "DRAFT") & " ORDER BY GridID, SortOrder"
			Dim da2 As System.Data.Common.DbDataAdapter = Nothing
			ICLADO.CreateDaAndFillDs(da2, sql, GenericADO.DaCommands.dacAll, True, ds, "GridSplitDefinitions", Nothing)

			sql = "SELECT * FROM GridColumnDefinitions" & IfStr(IsDraft, "DRAFT") & " ORDER BY GridID, SplitID, SortOrder"
			Dim da3 As System.Data.Common.DbDataAdapter = Nothing
			ICLADO.CreateDaAndFillDs(da3, sql, GenericADO.DaCommands.dacAll, True, ds, "GridColumnDefinitions", Nothing)

			' populate each grid with splits and columns
			For Each grdRow As System.Data.DataRow In ds.Tables("GridDefinitions").Rows
				Dim gridDef As New mdlGridDefinition(grdRow, da1, IsDraft)

				' Each grid gets its own view, filtered to its GridID, and all grids share adapter
				' da2 for later saves.
				Dim splitView As New System.Data.DataView(ds.Tables("GridSplitDefinitions"))
				splitView.RowFilter = "GridID = " & GenericADO.DbInt(grdRow.Item("GridID"))
				gridDef.Splits = New mstGridSplitDefinition(da2, splitView)

				For Each split As mdlGridSplitDefinition In gridDef.Splits
					Dim colView As New System.Data.DataView(ds.Tables("GridColumnDefinitions"))
					' Columns are matched on both GridID and SplitID, and all grids share adapter
					' da3.
					colView.RowFilter = "GridID = " & GenericADO.DbInt(grdRow.Item("GridID")) & " AND SplitID = " & split.FieldInt("SplitID")
					split.Columns = New mstGridColumnDefinition(da3, colView, IsDraft)
				Next

				Me.GridDefinitions.Add(GenericADO.DbInt(grdRow("OrderWithinTab")), gridDef)
			Next
		Else
			Throw New modError.ExceptionDBUnavailable(ICLADO.GetConnection)
		End If
	End Sub
#End Region
End Class

''' <summary>
''' Holds tab definitions and wraps each row in an mdlTabDefinition through MakeEntry.
''' </summary>
Public Class mstTabDefinition
	Inherits mstBase
#Region "Member Variables"
	Private _IsDraft As Boolean = False
#End Region
#Region "Properties"
	Private Property IsDraft() As Boolean
		Get
			Return _IsDraft
		End Get
		Set(ByVal value As Boolean)
			_IsDraft = value
		End Set
	End Property
#End Region
#Region "Constructors"
	Public Sub New(ByVal isDraft As Boolean)
		' This constructor takes the staff ID from NNMUser.LoadGarvefen, while the other uses the
		' current user.
		MyBase.New(ICLADO.GetConnection, CurrentApplication, NNMUser.LoadGarvefen.MedicalStaffID)
		Me.IsDraft = isDraft
		' The query uses TOP 1 with TabId -999, giving the table's schema for new entries, plus at
		' most one row that carries that ID.
		SelectQuery = "SELECT TOP 1 * FROM TabDefinitions" & IfStr(isDraft, "Draft") & " WHERE TabId = -999"
		Fill() ' Fill the entry.
	End Sub
	Public Sub New(ByVal sql As String, ByVal isdraft As Boolean)
		MyBase.New(ICLADO.GetConnection, CurrentApplication, NNMGlobals.CurrentUser.MedicalStaffID)
		Me.IsDraft = isdraft
		SelectQuery = sql
		Me.Fill()
	End Sub
#End Region
#Region "Overrides"
	Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
		Return New mdlTabDefinition(Dr, DataAdapter, IsDraft)
	End Function
#End Region
#Region "Public Methods"
	''' <summary>
	''' The print caption starts out equal to the caption.
	''' </summary>
	Friend Function CreateTab(ByVal caption As String, ByVal primaryTable As String, ByVal secondaryTable As String, ByVal sortOrder As Integer, ByVal systemUse As Boolean, ByVal includeOnPrint As Boolean) As mdlTabDefinition
		Dim newEnt As mdlTabDefinition
		newEnt = CType(NewEntry(), mdlTabDefinition)
		newEnt.Item("Caption") = caption
		newEnt.Item("TabPrintCaption") = caption
		newEnt.Item("PrimaryTable") = primaryTable
		newEnt.Item("SecondaryTable") = secondaryTable
		newEnt.Item("SortOrder") = sortOrder
		newEnt.Item("SystemUse") = systemUse
		newEnt.Item("IncludeOnPrint") = includeOnPrint

		Return newEnt
	End Function
	''' <summary>
	''' As the default property, this returns the first tab whose PrimaryTable equals the argument,
	''' or Nothing when no tab matches.
	''' </summary>
	Default Public Overloads ReadOnly Property EntryForTable(ByVal primaryTable As String) As mdlTabDefinition
		Get
			For Each ent As mdlTabDefinition In Me
				If ent.FieldStr("PrimaryTable") = primaryTable Then Return ent
			Next
			Return Nothing
		End Get
	End Property
#End Region
End Class
End Namespace
