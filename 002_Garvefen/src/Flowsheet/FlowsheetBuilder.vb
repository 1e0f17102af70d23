' Applies the flowsheet database changes to SQL Server through shared methods that build SQL text
' and run it with ICLADO or the bare ExecScalar/ExecNonQuery helpers. DoFlowsheetDBSchemaChanges
' creates the production/DRAFT definition tables, adds columns and rebuilds the O2 and blood-gas
' views. PopulateNewSetupTables seeds the definition tables. ConvertExistingFlowsheetData rewrites
' existing clinical and setup rows, and it needs columns and tables that the schema step creates.
' PostDataMigrationDBChanges drops columns, a table and an index that the conversion still reads,
' so it has to come last. The class keeps no fields; the steps share only the database and
' whatever transaction CnGetTransaction reports.
Imports System.Data.Common

Namespace Flowsheet
Public Class FlowsheetBuilder

  ''' <summary>
  ''' Rebuilds the chain of O2 views after column FieldName has been added to tableName, appending
  ''' "tableName.FieldName" to the select list of three of them. For example,
  ''' ("InfantO2TherapyRunDetails", "JetBackupPEEP") adds InfantO2TherapyRunDetails.JetBackupPEEP to
  ''' ListInfantO2TherapyRuns, TransGasesNoO2Detail and transo2detailleftjoingases. The first and
  ''' last views are recreated from their stored text with nothing added.
  ''' </summary>
  Public Shared Sub UpdateO2Views(tableName As String, FieldName As String)

    RefreshO2View("ListInfantO2TherapyRunDetails")
    ' ListInfantO2TherapyRuns is left untouched when the new column belongs to
    ' ListBloodGasesActive; for any other table it gets the column, the same as the two Trans
    ' views below.
    If tableName <> "ListBloodGasesActive" Then RefreshO2View("ListInfantO2TherapyRuns", tableName & "." & FieldName)
    RefreshO2View("TransGasesNoO2Detail", tableName & "." & FieldName)
    RefreshO2View("transo2detailleftjoingases", tableName & "." & FieldName)
    ' Refreshed last. In DoFlowsheetDBSchemaChanges this view is a SELECT * UNION of
    ' TransGasesNoO2Detail and TransO2DetailLeftJoinGases. It therefore has to be recreated after
    ' both branches have gained the column, and the UNION works only while both branches have the
    ' same column count.
    RefreshO2View("ListO2DetailWithGases")

  End Sub

  ''' <summary>
  ''' Rebuild views. Associated table is assumed to be same as view base name.
  ''' </summary>
  ''' <param name="viewName"></param>
  ''' <param name="newFieldName"></param>
  ''' <remarks></remarks>
  Private Shared Sub RefreshO2View(viewName As String, Optional newFieldName As String = "")
    ' sp_helptext returns the stored CREATE VIEW text as a result set of one or more rows. The
    ' rows are joined in the order returned, so the text can be run again as a complete statement.
    Dim sql As String = "sp_helptext " & viewName
    Dim dt As DataTable = Nothing
    Call CreateAndFillDt(sql, dt)
    Dim definitions As String = ""
    For Each dr As DataRow In dt.Rows
      definitions &= dr.Item(0).ToString
    Next
    If newFieldName <> "" Then
      ' The new column is inserted before the first " from ". The match is lowercase, needs a
      ' space on each side and is case-sensitive. With a limit of 2, "CREATE VIEW v AS SELECT a.x
      ' from a join b" and "a.y" become "CREATE VIEW v AS SELECT a.x, a.y from a join b". The text
      ' must contain that exact separator; if it does not, Parts has only one element and Parts(1)
      ' throws.
      Dim Parts() As String = definitions.Split(New String() {" from "}, 2, StringSplitOptions.None)
      definitions = Parts(0) & ", " & newFieldName & " from " & Parts(1)
      If Parts.Count > 2 Then
        definitions &= Parts(2)
      End If
    End If
    ' The view must be dropped before its stored CREATE VIEW text can run again. If the second
    ' statement fails, the view stays dropped.
    ICLADO.ExecNonQuery("DROP VIEW " & viewName)
    ICLADO.ExecNonQuery(definitions)
  End Sub

  ''' <summary>
  ''' Builds the CREATE VIEW text for a child view that turns the comma-separated code IDs in the
  ''' parent's Internal&lt;ChildColumnName&gt; column into one row per code. Example: ("NrsABs",
  ''' "NrsABsActivitys", "Activity", "ABsActivity", "ABsActivityCodeID") selects OrgID, NrsABsID,
  ''' FSCodeID AS ABsActivityCodeID, UpdatedBy, UpdatedOn, FSCode and FSDescription FROM NrsABs
  ''' CROSS APPLY BuildNrsChildTable(&lt;ABsActivity via SQLStr&gt;, InternalActivity). Table and
  ''' column names go into the text exactly as passed; only the code type goes through SQLStr.
  ''' </summary>
  Public Shared Function BuildCreateNrsChildViewQuertyText(ByVal ParentTableName As String,
                                                           ByVal ChildViewName As String,
                                                           ByVal ChildColumnName As String,
                                                           ByVal FlowsheetCodeType As String,
                                                           ByVal CodeColumnName As String) As String

    Dim Query As New Text.StringBuilder

    Query.AppendLine(" CREATE VIEW [dbo].[" & ChildViewName & "] ")
    Query.AppendLine(" AS ")
    Query.AppendLine("   SELECT " & ParentTableName & ".OrgID, ")
    ' The parent key column is always <ParentTableName>ID. For NrsVitals1, compared without regard
    ' to case, it is exposed as NrsVitalsID rather than NrsVitals1ID, so child views over
    ' NrsVitals and NrsVitals1 have the same key column name.
    If ParentTableName.ToLower = "nrsvitals1" Then
      Query.AppendLine("          " & ParentTableName & "." & ParentTableName & "ID as NrsVitalsID, ")
    Else
      Query.AppendLine("          " & ParentTableName & "." & ParentTableName & "ID, ")
    End If
    ' FSCodeID is renamed per view, so each view can give its code column its own name, or share
    ' FlowsheetCodeID, as the chest-tube views do.
    Query.AppendLine("          ChildTable.FSCodeID AS " & CodeColumnName & ", ")
    Query.AppendLine("          " & ParentTableName & ".UpdatedBy, ")
    Query.AppendLine("          " & ParentTableName & ".UpdatedOn, ")
    Query.AppendLine("          ChildTable.FSCode, ")
    Query.AppendLine("          ChildTable.FSDescription ")
    Query.AppendLine("   FROM   " & ParentTableName)
    ' CROSS APPLY keeps a parent row only if the function returns at least one row for it. Parents
    ' whose Internal column is NULL or blank, or whose IDs match no code of this type, are missing
    ' from the view entirely. BuildNrsChildTable is created in ConvertExistingFlowsheetData and
    ' must exist before this text runs.
    Query.AppendLine("          CROSS APPLY BuildNrsChildTable(" & SQLStr(FlowsheetCodeType) & ", ")
    Query.AppendLine("                                         Internal" & ChildColumnName & ") AS ChildTable  ")

    Return Query.ToString

  End Function

  ''' <summary>
  ''' Replaces a child view: it drops the view if ViewExists finds it, then runs the text from
  ''' BuildCreateNrsChildViewQuertyText. The existence check, the drop and the create all receive
  ''' CnGetTransaction, so when a transaction is open the view change commits or rolls back with it.
  ''' </summary>
  Public Shared Sub CreateNrsChildView(ByVal ParentTableName As String,
                                       ByVal ChildViewName As String,
                                       ByVal ChildColumnName As String,
                                       ByVal FlowsheetCodeType As String,
                                       ByVal CodeColumnName As String)

    ' Without this drop, CREATE VIEW fails when a view of that name already exists.
    If ViewExists(ChildViewName, ICLADO.GetConnection, CnGetTransaction) Then
      ICLADO.ExecNonQuery("DROP VIEW [" & ChildViewName & "]", CnGetTransaction)
    End If

    ICLADO.ExecNonQuery(BuildCreateNrsChildViewQuertyText(ParentTableName,
                                                          ChildViewName,
                                                          ChildColumnName,
                                                          FlowsheetCodeType,
                                                          CodeColumnName), CnGetTransaction)
  End Sub

  ''' <summary>
  ''' This override is assuming we want to use ParentTableName + ChildColumnName for the view name
  '''  and "CodeID" for the codeID column name
  ''' </summary>
  ''' <param name="ParentTableName"></param>
  ''' <param name="ChildColumnName"></param>
  ''' <param name="FlowsheetCodeType"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Shared Function BuildCreateNrsChildViewQuertyText(ByVal ParentTableName As String,
                                                           ByVal ChildColumnName As String,
                                                           ByVal FlowsheetCodeType As String) As String
    ' Uses ParentTableName & ChildColumnName as the view name and "CodeID" as the code column
    ' name. For example, ("NrsWounds", "Dressing", "Dressing") builds the view NrsWoundsDressing,
    ' which selects ChildTable.FSCodeID AS CodeID expanded from NrsWounds.InternalDressing.
    Return BuildCreateNrsChildViewQuertyText(ParentTableName,
                                             ParentTableName & ChildColumnName,
                                             ChildColumnName,
                                             FlowsheetCodeType,
                                             "CodeID")
  End Function

  ''' <summary>
  ''' This override is assuming we want to use ParentTableName + ChildColumnName for the view name
  '''  and "CodeID" for the codeID column name
  ''' </summary>
  ''' <param name="ParentTableName"></param>
  ''' <param name="ChildColumnName"></param>
  ''' <param name="FlowsheetCodeType"></param>
  ''' <remarks></remarks>
  Public Shared Sub CreateNrsChildView(ByVal ParentTableName As String,
                                       ByVal ChildColumnName As String,
                                       ByVal FlowsheetCodeType As String)
    ' Applies the same naming defaults as the function overload, but goes through the
    ' five-argument CreateNrsChildView, so an existing view with that name is dropped before the
    ' new one is created.
    CreateNrsChildView(ParentTableName,
                       ParentTableName & ChildColumnName,
                       ChildColumnName,
                       FlowsheetCodeType,
                       "CodeID")
  End Sub

  ''' <summary>
  ''' Applies the schema part of the change in a fixed order: definition tables in production/DRAFT
  ''' pairs, new columns on the clinical tables, EntityID columns through AddEntityID, rebuilt O2
  ''' views, and finally removal of temporary 'missing_index' indexes. None of the CREATE TABLE
  ''' statements checks whether the table exists first. Several column additions are wrapped in
  ''' FieldExists tests, so they are applied only when the column is absent.
  ''' </summary>
  Public Shared Sub DoFlowsheetDBSchemaChanges()

    Dim sql As String

    ' Tab rows get an identity TabID starting at 1 and stepping by 1. ShowMostRecentTime,
    ' IncludeOnPrint and CurrentlyActive default to 1, and UserDefined and SystemUse default to 0,
    ' so inserts that leave them out get those values. The DRAFT table below repeats this column
    ' list, and PopulateNewSetupTables stamps LastMovedToProductionBy/On on both.
    ICLADO.ExecScalar("CREATE TABLE [dbo].[TabDefinitions]" &
                      "([TabID] [int] IDENTITY(1,1) NOT NULL," &
                      "	[Caption] [varchar](50) NOT NULL," &
                      "	[TabTooltipText] [varchar](500) NULL," &
                      "	[PrimaryTable] [varchar](50) NULL," &
                      "	[SecondaryTable] [varchar](50) NULL," &
                      "	[ShowMostRecentTime] [bit] DEFAULT 1 NOT NULL," &
                      "	[SortOrder] [int] NULL," &
                      "	[TabPrintCaption] [varchar](100) NULL," &
                      " [IncludeOnPrint] [bit] DEFAULT 1 NOT NULL," &
                      "	[UserDefined] [bit] DEFAULT 0 NOT NULL," &
                      " [SystemUse] [bit] DEFAULT 0 NOT NULL," &
                      "	[CurrentlyActive] [bit] DEFAULT 1 NOT NULL," &
                      "	[ActiveDateHistory] [varchar](2000) NULL," &
                      " LastMovedToProductionBy varchar(15) NULL," &
                      " LastMovedToProductionOn datetime NULL," &
                      " CONSTRAINT [PK_TabDefinitions] PRIMARY KEY NONCLUSTERED " &
                      "(" &
                      "	[TabID] ASC" &
                      " )" &
                      " )")

    ' Same columns as TabDefinitions, with a differently named key constraint. Constraint names
    ' must be unique within a schema in SQL Server, so every DRAFT table needs its own.
    ICLADO.ExecScalar("CREATE TABLE [dbo].[TabDefinitionsDRAFT]" &
                      "([TabID] [int] IDENTITY(1,1) NOT NULL," &
                      "	[Caption] [varchar](50) NOT NULL," &
                      "	[TabTooltipText] [varchar](500) NULL," &
                      "	[PrimaryTable] [varchar](50) NULL," &
                      "	[SecondaryTable] [varchar](50) NULL," &
                      "	[ShowMostRecentTime] [bit] DEFAULT 1 NOT NULL," &
                      "	[SortOrder] [int] NULL," &
                      "	[TabPrintCaption] [varchar](100) NULL," &
                      " [IncludeOnPrint] [bit] DEFAULT 1 NOT NULL," &
                      "	[UserDefined] [bit] DEFAULT 0 NOT NULL," &
                      " [SystemUse] [bit] DEFAULT 0 NOT NULL," &
                      "	[CurrentlyActive] [bit] DEFAULT 1 NOT NULL," &
                      "	[ActiveDateHistory] [varchar](2000) NULL," &
                      " LastMovedToProductionBy varchar(15) NULL," &
                      " LastMovedToProductionOn datetime NULL," &
                      " CONSTRAINT [PK_TabDefinitionsDRAFT] PRIMARY KEY NONCLUSTERED " &
                      "(" &
                      "	[TabID] ASC" &
                      " )" &
                      " )")


    ' Grid rows refer to their tab through TabID and are ordered within it by OrderWithinTab.
    ' TabID is nullable and no foreign key is declared, so the database does not enforce that the
    ' tab exists.
    ICLADO.ExecScalar("CREATE TABLE [dbo].[GridDefinitions]" &
                      "([GridID] [int] IDENTITY(1,1) NOT NULL," &
                      " [TabID] [int] NULL," &
                      "	[Caption] [varchar](200) NULL," &
                      "	[TableName] [varchar](50) NOT NULL," &
                      "	[IDColumnName] [varchar](50) NULL," &
                      "	[AllowDefaultColumnValues] [bit] DEFAULT 0 NOT NULL," &
                      "	[AllowPersonalColumnOrder] [bit] DEFAULT 0 NOT NULL," &
                      "[CopyForwardStrategy] [int] NULL," &
                      " [RevisionLimitStrategy] [int] NULL," &
                      "[RequireCommentForRevision] [bit] DEFAULT 0 NOT NULL," &
                      " LastMovedToProductionBy varchar(15) NULL," &
                      " LastMovedToProductionOn datetime NULL," &
                      " OrderWithinTab int," &
                      " CONSTRAINT [PK_GridDefinitions] PRIMARY KEY NONCLUSTERED " &
                      "(" &
                      "	[GridID] ASC" &
                      ")" &
                      " )")

    ' Twin of GridDefinitions. ConvertExistingFlowsheetData writes the integer values of
    ' FlowsheetCopyForwardStrategy and FlowsheetRevisionLimitStrategy into CopyForwardStrategy and
    ' RevisionLimitStrategy of both tables with paired UPDATE statements.
    ICLADO.ExecScalar("CREATE TABLE [dbo].[GridDefinitionsDRAFT]" &
                      "([GridID] [int] IDENTITY(1,1) NOT NULL," &
                      " [TabID] [int] NULL," &
                      "	[Caption] [varchar](200) NULL," &
                      "	[TableName] [varchar](50) NOT NULL," &
                      "	[IDColumnName] [varchar](50) NULL," &
                      "	[AllowDefaultColumnValues] [bit] DEFAULT 0 NOT NULL," &
                      "	[AllowPersonalColumnOrder] [bit] DEFAULT 0 NOT NULL," &
                      "[CopyForwardStrategy] [int] NULL," &
                      " [RevisionLimitStrategy] [int] NULL," &
                      "[RequireCommentForRevision] [bit] DEFAULT 0 NOT NULL," &
                      "LastMovedToProductionBy varchar(15) NULL," &
                      " LastMovedToProductionOn datetime NULL," &
                      " OrderWithinTab int," &
                      " CONSTRAINT [PK_GridDefinitionsDRAFT] PRIMARY KEY NONCLUSTERED " &
                      "(" &
                      "	[GridID] ASC" &
                      ")" &
                      " )")

    ' Each split row names its grid twice, by GridID and by GridTable. GridColumnDefinitions rows
    ' point to a split through SplitID and SplitIndex. Unlike the tab and grid tables, the split
    ' tables use a CLUSTERED key.
    ICLADO.ExecScalar("CREATE TABLE [dbo].[GridSplitDefinitions]" &
                      "([SplitID] [int] IDENTITY(1,1) NOT NULL," &
                      "[Caption] [varchar](50) NOT NULL," &
                      "[SortOrder] [int] NOT NULL," &
                      " [Fixed] [bit] DEFAULT 0 NOT NULL," &
                      "	[GridID] [int] NOT NULL," &
                      " [GridTable] [varchar](50) NOT NULL," &
                      " CONSTRAINT [PK_GridSplitDefinition] PRIMARY KEY CLUSTERED " &
                      "([SplitID] ASC) ) ")

    ICLADO.ExecScalar("CREATE TABLE [dbo].[GridSplitDefinitionsDRAFT]" &
                      "([SplitID] [int] IDENTITY(1,1) NOT NULL," &
                      "[Caption] [varchar](50) NOT NULL," &
                      "[SortOrder] [int] NOT NULL," &
                      " [Fixed] [bit] DEFAULT 0 NOT NULL," &
                      "	[GridID] [int] NOT NULL," &
                      " [GridTable] [varchar](50) NOT NULL," &
                      " CONSTRAINT [PK_GridSplitDefinitionDRAFT] PRIMARY KEY CLUSTERED " &
                      "([SplitID] ASC)" &
                      " ) ")

    ' DbTableName and DbColumnName locate the data column. ConvertExistingFlowsheetData matches
    ' them against NNMColumnDescriptions and CopyFields, fills DefaultValue from old settings and
    ' sets CopyForward, and scales MaxWidth for multi-select list columns. UserConfigurable and
    ' CurrentlyActive default to 1 and CopyForward to 0.
    ICLADO.ExecScalar("CREATE TABLE [dbo].[GridColumnDefinitions]" &
                      "([GridColumnID] [int] IDENTITY(1,1) NOT NULL," &
                      "[SplitIndex] [int] NOT NULL," &
                      "[GridID] [int] NOT NULL," &
                      "[SplitID] [int] NOT NULL," &
                      " 	[GridTable] [varchar](50) NOT NULL," &
                      "[DBTableName] [varchar](50) NULL," &
                      "[DbColumnName] [varchar](50) NOT NULL," &
                      "[Caption] [varchar](50) NOT NULL," &
                      "[SortOrder] [int] NOT NULL," &
                      "[UserConfigurable] [bit] DEFAULT 1 NOT NULL," &
                      "	[MinWidth] [int] NOT NULL," &
                      "	[MaxWidth] [int] NOT NULL," &
                      "	[Proportion] [int] NOT NULL," &
                      " [CopyForward] [bit] DEFAULT 0 NOT NULL," &
                      " [DefaultValue] [varchar](20) NULL," &
                      "	[CurrentlyActive] [bit] DEFAULT 1 NOT NULL," &
                      "	[ActiveDateHistory] [varchar](2000) NULL," &
                      " SampleValue varchar(100) NULL," &
                      " CONSTRAINT [PK_GridColumnDefinitions] PRIMARY KEY NONCLUSTERED (" &
                      "[GridColumnID] ASC" &
                      ")" &
                      " )")

    ' Must keep the production column set. Conversion copies DefaultValue from production into
    ' this table by matching GridTable, DBTableName and DbColumnName in a correlated subquery.
    ICLADO.ExecScalar("CREATE TABLE [dbo].[GridColumnDefinitionsDRAFT]" &
                      "([GridColumnID] [int] IDENTITY(1,1) NOT NULL," &
                      "[SplitIndex] [int] NOT NULL," &
                      "[GridID] [int] NOT NULL," &
                      "[SplitID] [int] NOT NULL," &
                      " 	[GridTable] [varchar](50) NOT NULL," &
                      "[DBTableName] [varchar](50) NULL," &
                      "[DbColumnName] [varchar](50) NOT NULL," &
                      "[Caption] [varchar](50) NOT NULL," &
                      "[SortOrder] [int] NOT NULL," &
                      "[UserConfigurable] [bit] DEFAULT 1 NOT NULL," &
                      "	[MinWidth] [int] NOT NULL," &
                      "	[MaxWidth] [int] NOT NULL," &
                      "	[Proportion] [int] NOT NULL," &
                      " [CopyForward] [bit] DEFAULT 0 NOT NULL," &
                      " [DefaultValue] [varchar](20) NULL," &
                      "	[CurrentlyActive] [bit] DEFAULT 1 NOT NULL," &
                      "	[ActiveDateHistory] [varchar](2000) NULL," &
                      "SampleValue varchar(100) NULL," &
                      " CONSTRAINT [PK_GridColumnDefinitionsDRAFT] PRIMARY KEY NONCLUSTERED (" &
                      "[GridColumnID] ASC" &
                      ")" &
                      " )")

    ' Column-order rows get an identity ColumnOrderID, and every other column is nullable, so a
    ' row can be inserted with nothing but a GridTable or even with nothing at all.
    ICLADO.ExecScalar("CREATE TABLE [dbo].[GridColumnOrders](" &
                      "	[ColumnOrderID] [int] IDENTITY(1,1) NOT NULL," &
                      "	[OrderType] [int] NULL," &
                      "	[ColOrder] [varchar](2000) NULL," &
                      "	[Modifier] [varchar](2000) NULL," &
                      "	[UpdatedBy] [varchar](15) NULL," &
                      "	[UpdatedOn] [datetime] NULL," &
                      "[GridTable] [varchar](50) NULL," &
                      " CONSTRAINT [PK_GridColumnOrders] PRIMARY KEY CLUSTERED " &
                      "(" &
                      "[ColumnOrderID] ASC" &
                      ")" &
                      " )")

    ICLADO.ExecScalar("CREATE TABLE [dbo].[GridColumnOrdersDRAFT] (" &
                      "	[ColumnOrderID] [int] IDENTITY(1,1) NOT NULL," &
                      "	[OrderType] [int] NULL," &
                      "	[ColOrder] [varchar](2000) NULL," &
                      "	[Modifier] [varchar](2000) NULL," &
                      "	[UpdatedBy] [varchar](15) NULL," &
                      "	[UpdatedOn] [datetime] NULL," &
                      "[GridTable] [varchar](50) NULL," &
                      " CONSTRAINT [PK_GridColumnOrdersDRAFT] PRIMARY KEY CLUSTERED " &
                      "(" &
                      "[ColumnOrderID] ASC" &
                      ")" &
                      " )")

    ' Extends the existing description table. The loop in ConvertExistingFlowsheetData later reads
    ' Type and compares it with GridColumnType values, and reads SpecialType and compares it with
    ' GridSpecialColumnType values.
    ICLADO.ExecScalar("ALTER TABLE [dbo].[NNMColumnDescriptions] ADD [Type] [int] NULL," &
                      "[SpecialType] [int] NULL," &
                      "[SpecialTypeModifier] [varchar](150) NULL," &
                      "[FlowsheetListCode] [varchar](50) NULL," &
                      " [NumDecimalPlaces] [int] NULL," &
                      "[ReferenceRange] [varchar](200) NULL," &
                      "[PrintLabel] [varchar](100) NULL" &
                      " , [MaxTextLength] [int] NULL"
    )

    ' The column list must match production after the ALTER above. PopulateNewSetupTables copies
    ' production rows here with an INSERT … SELECT that names these same nineteen columns. The key
    ' is (OrgID, NNMTableName, NNMColumnName), so two source rows with the same triple would make
    ' that copy fail.
    ICLADO.ExecScalar("CREATE TABLE [dbo].[NNMColumnDescriptionsDRAFT](" &
                      "	[OrgID] [varchar](9) NOT NULL," &
                      "	[NNMTableName] [varchar](100) NOT NULL," &
                      "	[NNMColumnName] [varchar](100) NOT NULL," &
                      "	[ShortDescription] [varchar](75) NULL," &
                      "	[NursingFlowsheetCodeType] [varchar](30) NULL," &
                      "	[UpdatedBy] [varchar](15) NULL," &
                      "	[UpdatedOn] [datetime] NULL," &
                      "	[UOM] [varchar](20) NULL," &
                      "	[LOINC] [varchar](50) NULL," &
                      "	[RelatedfrmLabsColumnName] [varchar](50) NULL," &
                      "	[LabPanelResults] [varchar](1000) NULL," &
                      "	[Type] [int] NULL," &
                      "	[SpecialType] [int] NULL," &
                      "	[SpecialTypeModifier] [varchar](150) NULL," &
                      "	[FlowsheetListCode] [varchar](50) NULL," &
                      "	[NumDecimalPlaces] [int] NULL," &
                      "	[ReferenceRange] [varchar](200) NULL," &
                      "	[PrintLabel] [varchar](100) NULL," &
                      " [MaxTextLength] [int] NULL," &
                      " CONSTRAINT [pk_NNMColumnDescriptionsdraft] PRIMARY KEY CLUSTERED " &
                      "(" &
                      "	[OrgID] ASC," &
                      "	[NNMTableName] ASC," &
                      "	[NNMColumnName] ASC" &
                      ")" &
                      " )")

    sql = "DELETE FROM NNMColumnDescriptions WHERE NNMTableName IN ('ListO2DetailWithGases','ListRTData')"
    ICLADO.ExecNonQuery(sql)


    ' The draft range table already has the absolute limit columns. The production ValueRanges
    ' table gains them just below, and only when they are missing.
    ICLADO.ExecScalar("CREATE TABLE [dbo].[ValueRangesDRAFT](" &
                      "[OrgID] [varchar](9) NOT NULL," &
                      "[RangeTableName] [varchar](100) NOT NULL," &
                      "[RangeColumnName] [varchar](100) NOT NULL," &
                      "[WarningLowerLimit] [float] NULL," &
                      "[WarningUpperLimit] [float] NULL," &
                      "[CriticalLowerLimit] [float] NULL," &
                      "[CriticalUpperLimit] [float] NULL," &
                      "[UpdatedBy] [varchar](15) NULL," &
                      "[UpdatedOn] [datetime] NULL," &
                      "[AbsoluteLowerLimit] [float] NULL," &
                      "[AbsoluteUpperLimit] [float] NULL," &
                      " CONSTRAINT [pk_ValueRangesDRAFT] PRIMARY KEY CLUSTERED " &
                      "(" &
                      "[OrgID] ASC," &
                      "[RangeTableName] ASC," &
                      "[RangeColumnName] ASC" &
                      ")" &
                      " )")

    ' Only AbsoluteLowerLimit is checked, but both columns are added in one statement, so finding
    ' one column is taken to mean both are present.
    If Not ICLTables.FieldExists("ValueRanges", "AbsoluteLowerLimit") Then
      ICLADO.ExecNonQuery("ALTER TABLE ValueRanges ADD AbsoluteLowerLimit float, AbsoluteUpperLimit float")
    End If

    ' Column order matters here. ConvertExistingFlowsheetData fills this table with INSERT …
    ' SELECT * from O2DeliveryModes, which matches columns by position. The two ALTERs below
    ' append IsVent and then ActiveDateHistory to production, which is the order of the last two
    ' columns here.
    ICLADO.ExecScalar("CREATE TABLE [dbo].[O2DeliveryModesDRAFT] " &
                      "([O2DeliveryModeID] [varchar](20) NOT NULL," &
                      "[Description] [varchar](100) NOT NULL," &
                      "[Active] [bit] NOT NULL DEFAULT 1," &
                      "[SortSequence] [int] NULL," &
                      "[UpdatedBy] [varchar](15) NULL," &
                      "[UpdatedOn] [datetime] NULL," &
                      "[IsVent] [bit] NULL," &
                      "[ActiveDateHistory] [varchar](2000) NULL," &
                      " CONSTRAINT [PK_O2DeliveryModesDRAFT] PRIMARY KEY NONCLUSTERED " &
                      "([O2DeliveryModeID] ASC)" &
                      " )")

    ' The single IsVent check guards all three statements, so ActiveDateHistory is added exactly
    ' when IsVent was missing.
    If Not ICLTables.FieldExists("O2DeliveryModes", "IsVent") Then
      ExecScalar("ALTER TABLE O2DeliveryModes ADD IsVent bit DEFAULT 0 NOT NULL")
      ' Adding a NOT NULL column with DEFAULT 0 fills every existing row with 0. This update then
      ' sets 1 only for the delivery-mode IDs listed; all other rows keep 0.
      ExecScalar("UPDATE O2DeliveryModes SET IsVent = 1 " &
                  "WHERE O2DeliveryModeID IN " &
                  "('Nasal vent','Jet Vent','Pressure vent','Pressure support','Volume vent','CV','ETTCPAP','Biphasic','HFO')")
      ExecScalar("ALTER TABLE O2DeliveryModes ADD [ActiveDateHistory] [varchar](2000) NULL")
    End If
    ' Deletes the O2DeliveryMode codes before the code-type row itself, so no code row is left
    ' whose CodeType has no type row.
    sql = "DELETE FROM NursingFlowsheetCodes WHERE CodeType = " & SQLStr("O2DeliveryMode")
    ICLADO.ExecNonQuery(sql)
    sql = "DELETE FROM NursingFlowsheetCodeTypes WHERE TypeID = " & SQLStr("O2DeliveryMode")
    ICLADO.ExecNonQuery(sql)

    ' Pairs a DeliveryMode with a ColumnName and a SortOrder. The two-column key allows each
    ' column at most once per mode. RTRelationships below has the identical shape, and both tables
    ' have DRAFT twins.
    ExecScalar("CREATE TABLE [dbo].[O2Relationships](" &
               "[DeliveryMode] [varchar](20) NOT NULL," &
               "[ColumnName] [varchar](200) NOT NULL," &
               "[SortOrder] [int] NOT NULL," &
               " [CurrentlyActive] [bit] DEFAULT 1 NOT NULL," &
               "	[ActiveDateHistory] [varchar](2000) NULL," &
               " CONSTRAINT [PK_O2Relationships] PRIMARY KEY CLUSTERED " &
               "(" &
               "[DeliveryMode] ASC," &
               "[ColumnName] ASC" &
               ")" &
               " )")

    ExecScalar("CREATE TABLE [dbo].[O2RelationshipsDRAFT](" &
               "[DeliveryMode] [varchar](20) NOT NULL," &
               "[ColumnName] [varchar](200) NOT NULL," &
               "[SortOrder] [int] NOT NULL," &
               " [CurrentlyActive] [bit] DEFAULT 1 NOT NULL," &
               "	[ActiveDateHistory] [varchar](2000) NULL," &
               " CONSTRAINT [PK_O2RelationshipsDRAFT] PRIMARY KEY CLUSTERED " &
               "(" &
               "[DeliveryMode] ASC," &
               "[ColumnName] ASC" &
               ")" &
               " )")

    ExecScalar("CREATE TABLE [dbo].[RTRelationships](" &
               "[DeliveryMode] [varchar](20) NOT NULL," &
               "[ColumnName] [varchar](200) NOT NULL," &
               "[SortOrder] [int] NOT NULL," &
               " [CurrentlyActive] [bit] DEFAULT 1 NOT NULL," &
               "	[ActiveDateHistory] [varchar](2000) NULL," &
               " CONSTRAINT [PK_RTRelationships] PRIMARY KEY CLUSTERED " &
               "(" &
               "[DeliveryMode] ASC," &
               "[ColumnName] ASC" &
               ")" &
               " )")

    ExecScalar("CREATE TABLE [dbo].[RTRelationshipsDRAFT](" &
               "[DeliveryMode] [varchar](20) NOT NULL," &
               "[ColumnName] [varchar](200) NOT NULL," &
               "[SortOrder] [int] NOT NULL," &
               " [CurrentlyActive] [bit] DEFAULT 1 NOT NULL," &
               "	[ActiveDateHistory] [varchar](2000) NULL," &
               " CONSTRAINT [PK_RTRelationshipsDRAFT] PRIMARY KEY CLUSTERED " &
               "(" &
               "[DeliveryMode] ASC," &
               "[ColumnName] ASC" &
               ")" &
               " )")


    ' The report tables share the key OrgID, PatientID, FlowsheetStartDateTime, GeneratedByUserID,
    ' SortOrder. Rows for one patient, start time and generating user are told apart only by
    ' SortOrder, so writers must give each row in that run a distinct SortOrder.
    ExecScalar("CREATE TABLE [dbo].[FlowsheetReportRecords](" &
               "[OrgID] [varchar](9) NOT NULL," &
               "[PatientID] [bigint] NOT NULL," &
               "[FlowsheetStartDateTime] [datetime] NOT NULL," &
               "[GeneratedByUserID] [varchar](15) NOT NULL," &
               "[SortOrder] [int] NOT NULL," &
               "[GeneratedDateTime] [datetime] NOT NULL," &
               "[EntryType] [varchar](50) NULL," &
               "[EntityID] [float] NOT NULL," &
               "[EntryByUserID] [varchar](15) NULL," &
               "[EntryByUserName] [varchar](100) NULL," &
               "	[DataDate] [datetime] NULL," &
               "[DataTime] [varchar](11) NULL," &
               "[Revision] [int] NULL," &
               "[LineLevel] [int] NOT NULL," &
               "[EntityDateTime] [datetime] NULL," &
               "[DataText] [varchar](5000) NULL," &
               "	[CommentText] [varchar](2500) NULL," &
               "	[Revised] [bit] NULL," &
               "	[DataText2] [varchar](2500) NULL," &
               " CONSTRAINT [PK_FlowsheetReportRecords] PRIMARY KEY CLUSTERED " &
               "(" &
               "	[OrgID] ASC," &
               "	[PatientID] ASC," &
               "	[FlowsheetStartDateTime] ASC," &
               "	[GeneratedByUserID] ASC," &
               "	[SortOrder] ASC)" &
               ")")

    ' The fluid-totals variant keeps only the key, GeneratedDateTime, DataText and a SectionNum,
    ' so each row carries pre-formatted text rather than entity fields.
    ExecScalar("CREATE TABLE [dbo].[FlowsheetReportRecordsFluidTotals](" &
               "	[OrgID] [varchar](9) NOT NULL," &
               "	[PatientID] [bigint] NOT NULL," &
               "	[FlowsheetStartDateTime] [datetime] NOT NULL," &
               "	[GeneratedByUserID] [varchar](15) NOT NULL," &
               "	[SortOrder] [int] NOT NULL," &
               "	[GeneratedDateTime] [datetime] NOT NULL," &
               "	[DataText] [varchar](5000) NULL," &
               "	[SectionNum] [int] NULL," &
               " CONSTRAINT [PK_FlowsheetReportRecordsFluidTotals] PRIMARY KEY CLUSTERED " &
               "(" &
               "	[OrgID] ASC," &
               "	[PatientID] ASC," &
               "	[FlowsheetStartDateTime] ASC," &
               "	[GeneratedByUserID] ASC," &
               "	[SortOrder] ASC)" &
               ")")

    ExecScalar("CREATE TABLE [dbo].[FlowsheetReportRecordsIntakes](" &
               "	[OrgID] [varchar](9) NOT NULL," &
               "	[PatientID] [bigint] NOT NULL," &
               "	[FlowsheetStartDateTime] [datetime] NOT NULL," &
               "	[GeneratedByUserID] [varchar](15) NOT NULL," &
               "	[SortOrder] [int] NOT NULL," &
               "	[GeneratedDateTime] [datetime] NOT NULL," &
               "	[EntryType] [varchar](50) NULL," &
               "	[EntityID] [float] NOT NULL," &
               "	[EntryByUserID] [varchar](15) NULL," &
               "	[EntryByUserName] [varchar](100) NULL," &
               "	[DataDate] [datetime] NULL," &
               "	[DataTime] [varchar](11) NULL," &
               "	[Revision] [int] NULL," &
               "	[LineLevel] [int] NOT NULL," &
               "	[EntityDateTime] [datetime] NULL," &
               "	[DataText] [varchar](5000) NULL," &
               "	[CommentText] [varchar](2500) NULL," &
               "	[Revised] [bit] NULL," &
               "	[TextLine2] [varchar](500) NULL," &
               " CONSTRAINT [PK_[FlowsheetReportRecordsIntakes] PRIMARY KEY CLUSTERED " &
               "(" &
               "	[OrgID] ASC," &
               "	[PatientID] ASC," &
               "	[FlowsheetStartDateTime] ASC," &
               "	[GeneratedByUserID] ASC," &
               "	[SortOrder] ASC)" &
               ")")

    ' Besides the NrsIVs fields, each row carries a second set of Entr-prefixed fields, including
    ' EntrNrsIVEntriesID, so one report row can hold an NrsIVs entity and an NrsIVEntries entity
    ' side by side.
    ExecScalar("CREATE TABLE [dbo].[FlowsheetReportRecordsIVs](" &
               "	[OrgID] [varchar](9) NOT NULL," &
               "	[PatientID] [bigint] NOT NULL," &
               "	[FlowsheetStartDateTime] [datetime] NOT NULL," &
               "	[GeneratedByUserID] [varchar](15) NOT NULL," &
               "	[SortOrder] [int] NOT NULL," &
               "	[GeneratedDateTime] [datetime] NOT NULL," &
               "	[EntryType] [varchar](50) NULL," &
               "	[EntryByUserID] [varchar](15) NULL," &
               "	[EntryByUserName] [varchar](100) NULL," &
               "	[IVIDUserAssigned] [varchar](9) NULL," &
               "	[StartDate] [datetime] NULL," &
               "	[StartTime] [varchar](11) NULL," &
               "	[Revision] [int] NULL," &
               "	[LineLevel] [int] NOT NULL," &
               "	[EntityDateTime] [datetime] NULL," &
               "	[EntityIVIDUserAssigned] [varchar](9) NULL," &
               "	[DataText] [varchar](5000) NULL," &
               "	[CommentText] [varchar](2500) NULL," &
               "	[Revised] [bit] NULL," &
               "	[NrsIVsID] [float] NULL," &
               "	[EntrEntityID] [float] NULL," &
               "	[EntrEntryByUserName] [varchar](100) NULL," &
               "	[EntrDataDate] [datetime] NULL," &
               "	[EntrDataTime] [varchar](11) NULL," &
               "	[EntrRevision] [int] NULL," &
               "	[EntrLineLevel] [int] NULL," &
               "	[EntrEntityDateTime] [datetime] NULL," &
               "	[EntrDataText] [varchar](500) NULL," &
               "	[EntrCommentText] [varchar](500) NULL," &
               "	[EntrRevised] [bit] NULL," &
               "	[EntrNrsIVEntriesID] [float] NULL," &
               " CONSTRAINT [PK_FlowsheetReportRecordsIVs] PRIMARY KEY CLUSTERED " &
               "(" &
               "	[OrgID] ASC," &
               "	[PatientID] ASC," &
               "	[FlowsheetStartDateTime] ASC," &
               "	[GeneratedByUserID] ASC," &
               "	[SortOrder] ASC)" &
               ")")

    ' Same pattern as the IV table: Wnd-prefixed fields, including WndNrsWoundsID, let one row
    ' hold a wound entry next to its NrsNursingCares entry.
    ExecScalar("CREATE TABLE [dbo].[FlowsheetReportRecordsNursingCares](" &
               "	[OrgID] [varchar](9) NOT NULL," &
               "	[PatientID] [bigint] NOT NULL," &
               "	[FlowsheetStartDateTime] [datetime] NOT NULL," &
               "	[GeneratedByUserID] [varchar](15) NOT NULL," &
               "	[SortOrder] [int] NOT NULL," &
               "	[GeneratedDateTime] [datetime] NOT NULL," &
               "	[EntryType] [varchar](50) NULL," &
               "	[EntityID] [float] NOT NULL," &
               "	[EntryByUserID] [varchar](15) NULL," &
               "	[EntryByUserName] [varchar](100) NULL," &
               "	[DataDate] [datetime] NULL," &
               "	[DataTime] [varchar](11) NULL," &
               "	[Revision] [int] NULL," &
               "	[LineLevel] [int] NOT NULL," &
               "	[EntityDateTime] [datetime] NULL," &
               "	[DataText] [varchar](5000) NULL," &
               "	[CommentText] [varchar](2500) NULL," &
               "	[Revised] [bit] NULL," &
               "	[NrsNursingCaresID] [float] NULL," &
               "	[WndEntityID] [float] NULL," &
               "	[WndEntryByUserName] [varchar](100) NULL," &
               "	[WndRevision] [int] NULL," &
               "	[WndLineLevel] [int] NULL," &
               "	[WndDataText] [varchar](500) NULL," &
               "	[WndCommentText] [varchar](500) NULL," &
               "	[WndRevised] [bit] NULL," &
               "	[WndNrsWoundsID] [float] NULL," &
               " CONSTRAINT [PK_FlowsheetReportRecordsNursingCares] PRIMARY KEY CLUSTERED " &
               "(" &
               "	[OrgID] ASC," &
               "	[PatientID] ASC," &
               "	[FlowsheetStartDateTime] ASC," &
               "	[GeneratedByUserID] ASC," &
               "	[SortOrder] ASC)" &
               ")")

    ' NrsWoundsUpdate fills this column to link each wound to an NrsNursingCares row, so the
    ' column must exist before ConvertExistingFlowsheetData runs.
    If Not ICLTables.FieldExists("NrsWounds", "NrsNursingCaresID") Then
      ExecScalar("ALTER TABLE NrsWounds ADD NrsNursingCaresID float NULL")
    End If

    ' Widens the AuditTrail key columns to varchar(150) and varchar(450) without touching the data
    ' they hold.
    ExecScalar("ALTER TABLE AuditTrail ALTER COLUMN TableKey varchar(150)")
    ExecScalar("ALTER TABLE AuditTrail ALTER COLUMN TableKeyLiterals varchar(450)")

    ' Adds two PERSISTED computed name columns. With last name L, first name F and a NULL middle
    ' name, FullNameLastFirstMiddle is "L, F " (the ISNULL gives '' after the space) and
    ' FullNameFirstMiddleLast is "F  L" with the double space replaced, giving "F L". A NULL last
    ' or first name makes the whole value NULL, because + on a NULL string yields NULL.
    If Not ICLTables.FieldExists("MedicalStaff", "FullNameLastFirstMiddle") Then
      ExecScalar("ALTER TABLE dbo.MedicalStaff ADD" &
                 " FullNameLastFirstMiddle  AS (((([lastname]+', ')+[firstname])+' ')+isnull([middlename],'')) PERSISTED ," &
                 "	FullNameFirstMiddleLast  AS (replace(((([firstname]+' ')+isnull([middlename],''))+' ')+[lastname],'  ',' ')) PERSISTED ")
    End If

    ' These fifteen tables get EntityID columns. The same fifteen names appear again as
    ' BinaryRecordFSTables in ConvertExistingFlowsheetData, which selects the grids to convert.
    Dim Tables() As String = {"NrsABs",
                              "NrsAssessCVResps",
                              "NrsMonitors",
                              "NrsAssessments",
                              "NrsEnvironments",
                              "NrsIntakes",
                              "NrsVitals",
                              "NrsVitals1",
                              "NrsNursingCares",
                              "NrsOutputs",
                              "NrsParentCares",
                              "NrsIVs",
                              "NrsIVEntries",
                              "NrsWounds",
                              "InfantO2TherapyRunDetails"}

    For Each tableName In Tables
      AddEntityID(tableName)
    Next

    ' All fourteen RT columns are added together under one check on AnteriorApicalLeft, so a table
    ' that already has that column is assumed to have the rest. MigrateRTEntries later copies
    ' RTEntries values into these columns by name.
    If Not ICLTables.FieldExists("InfantO2TherapyRunDetails", "AnteriorApicalLeft") Then
      ICLADO.ExecNonQuery("ALTER TABLE InfantO2TherapyRunDetails ADD AnteriorApicalLeft varchar(30)")
      ICLADO.ExecNonQuery("ALTER TABLE InfantO2TherapyRunDetails ADD AnteriorBasalLeft varchar(30)")
      ICLADO.ExecNonQuery("ALTER TABLE InfantO2TherapyRunDetails ADD PosteriorApicalLeft varchar(30)")
      ICLADO.ExecNonQuery("ALTER TABLE InfantO2TherapyRunDetails ADD PosteriorBasalLeft varchar(30)")
      ICLADO.ExecNonQuery("ALTER TABLE InfantO2TherapyRunDetails ADD AnteriorApicalRight varchar(30)")
      ICLADO.ExecNonQuery("ALTER TABLE InfantO2TherapyRunDetails ADD AnteriorBasalRight varchar(30)")
      ICLADO.ExecNonQuery("ALTER TABLE InfantO2TherapyRunDetails ADD PosteriorApicalRight varchar(30)")
      ICLADO.ExecNonQuery("ALTER TABLE InfantO2TherapyRunDetails ADD PosteriorBasalRight varchar(30)")
      ICLADO.ExecNonQuery("ALTER TABLE InfantO2TherapyRunDetails ADD Respirations varchar(30)")
      ICLADO.ExecNonQuery("ALTER TABLE InfantO2TherapyRunDetails ADD Comments varchar(7500)")
      ICLADO.ExecNonQuery("ALTER TABLE InfantO2TherapyRunDetails ADD NextRTCheckIn smallint")
      ' Adding a NOT NULL column with DEFAULT 0 fills every existing row with 0. These two
      ' additions are the only ones in the group that pass the current transaction and the 600
      ' argument.
      ICLADO.ExecNonQuery("ALTER TABLE InfantO2TherapyRunDetails ADD MDI bit default 0 not null", CnGetTransaction, 600)
      ICLADO.ExecNonQuery("ALTER TABLE InfantO2TherapyRunDetails ADD MedNeb bit default 0 not null", CnGetTransaction, 600)
      ICLADO.ExecNonQuery("ALTER TABLE InfantO2TherapyRunDetails ADD CircuitChangeDate datetime")
    End If

    ' Guarded separately from the RT group above, so a table that already has the RT columns but
    ' not JetBackupPEEP still receives it.
    If Not ICLTables.FieldExists("InfantO2TherapyRunDetails", "JetBackupPEEP") Then
      '  Jet backup PEEP field was missed when JetBackup PC fields were added. Add it to install from previous release.
      ICLADO.ExecNonQuery("ALTER TABLE InfantO2TherapyRunDetails ADD JetBackupPEEP real")
      ' Pushes InfantO2TherapyRunDetails.JetBackupPEEP into the dependent views by rewriting their
      ' stored definitions.
      UpdateO2Views("InfantO2TherapyRunDetails", "JetBackupPEEP")
    End If

    'Rebuild some of the views to make sure it includes needed columns

    ICLADO.ExecNonQuery("DROP VIEW TransO2DetailLeftJoinGases")
    ' Selects every O2 detail row with Revised = 0. Each row is left-joined to its NrsVitals row
    ' by NrsVitalsID and to ListBloodGasesActive on PatientID, DataTime, DataDate and OrgID, so a
    ' detail with no gas at the same date and time still appears with NULL gas columns, and a
    ' detail matching two gas rows appears twice. Comments is exposed as RTComments. The column
    ' list must match TransGasesNoO2Detail position for position, because ListO2DetailWithGases
    ' unions the two with SELECT *.
    ICLADO.ExecNonQuery("create view [dbo].[TransO2DetailLeftJoinGases]" &
                        " as SELECT InfantO2TherapyRunDetails.EntityID," &
                        " InfantO2TherapyRunDetails.EntityDateTime, InfantO2TherapyRunDetails.OrgID," &
                        " InfantO2TherapyRunDetails.InfantO2TherapyRunDetailsID, InfantO2TherapyRunDetails.InfantO2TherapyRunID," &
                        " InfantO2TherapyRunDetails.DataDate, InfantO2TherapyRunDetails.DataTime, InfantO2TherapyRunDetails.PatientID," &
                        " InfantO2TherapyRunDetails.Revision, InfantO2TherapyRunDetails.Revised, " &
                        " InfantO2TherapyRunDetails.DeliveryMode, InfantO2TherapyRunDetails.O2Percent," &
                        " InfantO2TherapyRunDetails.Intubated, InfantO2TherapyRunDetails.O2CPAPValue," &
                        " InfantO2TherapyRunDetails.CPAPBackgroundRate, InfantO2TherapyRunDetails.CPAPNasalProngsLength," &
                        " InfantO2TherapyRunDetails.FlowRate, InfantO2TherapyRunDetails.Venttype, " &
                        " InfantO2TherapyRunDetails.VentTidalVolume, InfantO2TherapyRunDetails.VentMinVolume," &
                        " InfantO2TherapyRunDetails.VentRate, InfantO2TherapyRunDetails.VentPEEP," &
                        " InfantO2TherapyRunDetails.VentItime, InfantO2TherapyRunDetails.VentPIP," &
                        " InfantO2TherapyRunDetails.MAP, InfantO2TherapyRunDetails.VentDeltaP," &
                        " InfantO2TherapyRunDetails.VentHertz, " &
                        " InfantO2TherapyRunDetails.VentWiggle, InfantO2TherapyRunDetails.VentTubeTapedAt," &
                        " InfantO2TherapyRunDetails.VentTubeSize, InfantO2TherapyRunDetails.SecretionsAmount," &
                        " InfantO2TherapyRunDetails.SecretionsConsistancy, InfantO2TherapyRunDetails.SecretionsColor," &
                        " InfantO2TherapyRunDetails.NOOrdered, InfantO2TherapyRunDetails.NOAnalyzed, " &
                        " InfantO2TherapyRunDetails.NO2Analyzed, InfantO2TherapyRunDetails.MethHGBLevel," &
                        " InfantO2TherapyRunDetails.NrsVitalsID, ListBloodGasesActive.Ph, ListBloodGasesActive.O2," &
                        " ListBloodGasesActive.CO2, ListBloodGasesActive.HCO3, ListBloodGasesActive.Base," &
                        " ListBloodGasesActive.BaseValue, ListBloodGasesActive.Type, InfantO2TherapyRunDetails.AdmitID, " &
                        " InfantO2TherapyRunDetails.UpdatedBy, InfantO2TherapyRunDetails.UpdatedOn," &
                        " InfantO2TherapyRunDetails.VerifiedBy, InfantO2TherapyRunDetails.VerifiedOn," &
                        " InfantO2TherapyRunDetails.TotalRate, InfantO2TherapyRunDetails.VentSN, InfantO2TherapyRunDetails.PeepLow," &
                        " InfantO2TherapyRunDetails.PeepHigh, InfantO2TherapyRunDetails.IP, " &
                        " InfantO2TherapyRunDetails.MeanPressure, InfantO2TherapyRunDetails.PeakPressure," &
                        " InfantO2TherapyRunDetails.PlateauPressure, InfantO2TherapyRunDetails.Sensitivity," &
                        " InfantO2TherapyRunDetails.GasTemp, InfantO2TherapyRunDetails.MinuteVolume," &
                        " InfantO2TherapyRunDetails.VentTemp, InfantO2TherapyRunDetails.FiO2Low, InfantO2TherapyRunDetails.FiO2High, " &
                        " InfantO2TherapyRunDetails.Flow, InfantO2TherapyRunDetails.PressureLimitLow," &
                        " InfantO2TherapyRunDetails.PressureLimitHigh , InfantO2TherapyRunDetails.OperationalVerification," &
                        " InfantO2TherapyRunDetails.BagPresent, InfantO2TherapyRunDetails.ITimePercent," &
                        " InfantO2TherapyRunDetails.VTSpontaneous, InfantO2TherapyRunDetails.VTExhaled, " &
                        " InfantO2TherapyRunDetails.ExpiratoryTime, InfantO2TherapyRunDetails.NasalProngsSize," &
                        " InfantO2TherapyRunDetails.VTExpCalc, InfantO2TherapyRunDetails.IntubatedReason," &
                        " InfantO2TherapyRunDetails.AnteriorApicalLeft, InfantO2TherapyRunDetails.AnteriorBasalLeft," &
                        " InfantO2TherapyRunDetails.PosteriorApicalLeft, InfantO2TherapyRunDetails.PosteriorBasalLeft," &
                        " InfantO2TherapyRunDetails.AnteriorApicalRight, " &
                        " InfantO2TherapyRunDetails.AnteriorBasalRight, InfantO2TherapyRunDetails.PosteriorApicalRight," &
                        " InfantO2TherapyRunDetails.PosteriorBasalRight, InfantO2TherapyRunDetails.NextRTCheckIn," &
                        " InfantO2TherapyRunDetails.Comments AS RTComments, InfantO2TherapyRunDetails.Respirations," &
                        " InfantO2TherapyRunDetails.CircuitChangeDate, InfantO2TherapyRunDetails.PressureSupport," &
                        " NrsVitals.O2SatPre, NrsVitals.O2SatPost, " &
                        " NrsVitals.SuctionLocation, NrsVitals.SuctionMethod, NrsVitals.TransCO2," &
                        " InfantO2TherapyRunDetails.ETtubeRetaped, InfantO2TherapyRunDetails.ETtubeRetapeReasonID, " &
                        " InfantO2TherapyRunDetails.JetBackupRate, InfantO2TherapyRunDetails.JetBackupPIP ," &
                        " InfantO2TherapyRunDetails.JetBackupPEEP, NrsVitals.NasalAssessmentsID, NrsVitals.SuctionResultsID," &
                        " InfantO2TherapyRunDetails.MaskSizeID, InfantO2TherapyRunDetails.VentMinVolumeLowAlarm," &
                        " InfantO2TherapyRunDetails.VentMinVolumeHighAlarm, InfantO2TherapyRunDetails.FiO2Analyzed," &
                        " InfantO2TherapyRunDetails.FiO2Calibration, InfantO2TherapyRunDetails.FlowRateID," &
                        " InfantO2TherapyRunDetails.VerifyNoLeak, InfantO2TherapyRunDetails.EDICatheter," &
                        " InfantO2TherapyRunDetails.ByBagMask, InfantO2TherapyRunDetails.VentServo," &
                        " InfantO2TherapyRunDetails.VentIERatio, InfantO2TherapyRunDetails.JetBackupItime," &
                        " InfantO2TherapyRunDetails.JetBackupTemperature, InfantO2TherapyRunDetails.JetBackupIERatio," &
                        " InfantO2TherapyRunDetails.MapLow, InfantO2TherapyRunDetails.MapHigh," &
                        " InfantO2TherapyRunDetails.ServoLow, InfantO2TherapyRunDetails.ServoHigh," &
                        " InfantO2TherapyRunDetails.NasalCannulaType, InfantO2TherapyRunDetails.NasalProngColor," &
                        " InfantO2TherapyRunDetails.NAVALevel, InfantO2TherapyRunDetails.EdiPeak," &
                        " InfantO2TherapyRunDetails.EdiMin, InfantO2TherapyRunDetails.EdiCatheterLocation," &
                        " InfantO2TherapyRunDetails.ApneaTime, InfantO2TherapyRunDetails.LeakPercent" &
                        " from InfantO2TherapyRunDetails" &
                        " LEFT OUTER JOIN " &
                        " NrsVitals ON InfantO2TherapyRunDetails.NrsVitalsID = NrsVitals.NrsVitalsID" &
                        " LEFT OUTER JOIN " &
                        " ListBloodGasesActive ON InfantO2TherapyRunDetails.PatientID = ListBloodGasesActive.PatientID" &
                        " AND " &
                        " InfantO2TherapyRunDetails.DataTime = ListBloodGasesActive.DataTime" &
                        " AND " &
                        " InfantO2TherapyRunDetails.DataDate = ListBloodGasesActive.DataDate" &
                        " AND " &
                        " InfantO2TherapyRunDetails.OrgID = ListBloodGasesActive.OrgID " &
                        " Where (InfantO2TherapyRunDetails.Revised = 0)")

    ICLADO.ExecNonQuery("DROP VIEW TransGasesNoO2Detail")
    ' The gas-only half. The right join keeps every ListBloodGasesActive row, and the IS NULL
    ' filter keeps only those with no detail at the same DataTime, DataDate, PatientID and OrgID.
    ' Every InfantO2TherapyRunDetails and NrsVitals column is therefore NULL here. OrgID,
    ' DataDate, DataTime, PatientID, Revision, Revised, AdmitID and the Updated/Verified columns
    ' are taken from the gas row so that those rows still carry them.
    ICLADO.ExecNonQuery("create view [dbo].[TransGasesNoO2Detail]" &
                        " as SELECT InfantO2TherapyRunDetails.EntityID, InfantO2TherapyRunDetails.EntityDateTime," &
                        " ListBloodGasesActive.OrgID, InfantO2TherapyRunDetails.InfantO2TherapyRunDetailsID," &
                        " InfantO2TherapyRunDetails.InfantO2TherapyRunID, ListBloodGasesActive.DataDate," &
                        " ListBloodGasesActive.DataTime, ListBloodGasesActive.PatientID, ListBloodGasesActive.Revision," &
                        " ListBloodGasesActive.Revised, " &
                        " InfantO2TherapyRunDetails.DeliveryMode, InfantO2TherapyRunDetails.O2Percent," &
                        " InfantO2TherapyRunDetails.Intubated, InfantO2TherapyRunDetails.O2CPAPValue," &
                        " InfantO2TherapyRunDetails.CPAPBackgroundRate, InfantO2TherapyRunDetails.CPAPNasalProngsLength," &
                        " InfantO2TherapyRunDetails.FlowRate, InfantO2TherapyRunDetails.Venttype, " &
                        " InfantO2TherapyRunDetails.VentTidalVolume, InfantO2TherapyRunDetails.VentMinVolume," &
                        " InfantO2TherapyRunDetails.VentRate, InfantO2TherapyRunDetails.VentPEEP," &
                        " InfantO2TherapyRunDetails.VentItime, InfantO2TherapyRunDetails.VentPIP," &
                        " InfantO2TherapyRunDetails.MAP, InfantO2TherapyRunDetails.VentDeltaP," &
                        " InfantO2TherapyRunDetails.VentHertz, " &
                        " InfantO2TherapyRunDetails.VentWiggle, InfantO2TherapyRunDetails.VentTubeTapedAt," &
                        " InfantO2TherapyRunDetails.VentTubeSize, InfantO2TherapyRunDetails.SecretionsAmount," &
                        " InfantO2TherapyRunDetails.SecretionsConsistancy, InfantO2TherapyRunDetails.SecretionsColor," &
                        " InfantO2TherapyRunDetails.NOOrdered, InfantO2TherapyRunDetails.NOAnalyzed, " &
                        " InfantO2TherapyRunDetails.NO2Analyzed, InfantO2TherapyRunDetails.MethHGBLevel," &
                        " InfantO2TherapyRunDetails.NrsVitalsID, ListBloodGasesActive.Ph, ListBloodGasesActive.O2," &
                        " ListBloodGasesActive.CO2, ListBloodGasesActive.HCO3, ListBloodGasesActive.Base," &
                        " ListBloodGasesActive.BaseValue, ListBloodGasesActive.Type, ListBloodGasesActive.AdmitID, " &
                        " ListBloodGasesActive.UpdatedBy, ListBloodGasesActive.UpdatedOn, ListBloodGasesActive.VerifiedBy, ListBloodGasesActive.VerifiedOn," &
                        " InfantO2TherapyRunDetails.TotalRate, InfantO2TherapyRunDetails.VentSN, InfantO2TherapyRunDetails.PeepLow," &
                        " InfantO2TherapyRunDetails.PeepHigh, InfantO2TherapyRunDetails.IP, " &
                        " InfantO2TherapyRunDetails.MeanPressure, InfantO2TherapyRunDetails.PeakPressure," &
                        " InfantO2TherapyRunDetails.PlateauPressure, InfantO2TherapyRunDetails.Sensitivity," &
                        " InfantO2TherapyRunDetails.GasTemp, InfantO2TherapyRunDetails.MinuteVolume," &
                        " InfantO2TherapyRunDetails.VentTemp, InfantO2TherapyRunDetails.FiO2Low, InfantO2TherapyRunDetails.FiO2High, " &
                        " InfantO2TherapyRunDetails.Flow, InfantO2TherapyRunDetails.PressureLimitLow," &
                        " InfantO2TherapyRunDetails.PressureLimitHigh , InfantO2TherapyRunDetails.OperationalVerification," &
                        " InfantO2TherapyRunDetails.BagPresent, InfantO2TherapyRunDetails.ITimePercent," &
                        " InfantO2TherapyRunDetails.VTSpontaneous, InfantO2TherapyRunDetails.VTExhaled, " &
                        " InfantO2TherapyRunDetails.ExpiratoryTime, InfantO2TherapyRunDetails.NasalProngsSize," &
                        " InfantO2TherapyRunDetails.VTExpCalc, InfantO2TherapyRunDetails.IntubatedReason," &
                        " InfantO2TherapyRunDetails.AnteriorApicalLeft, InfantO2TherapyRunDetails.AnteriorBasalLeft," &
                        " InfantO2TherapyRunDetails.PosteriorApicalLeft, InfantO2TherapyRunDetails.PosteriorBasalLeft," &
                        " InfantO2TherapyRunDetails.AnteriorApicalRight, " &
                        " InfantO2TherapyRunDetails.AnteriorBasalRight, InfantO2TherapyRunDetails.PosteriorApicalRight," &
                        " InfantO2TherapyRunDetails.PosteriorBasalRight, InfantO2TherapyRunDetails.NextRTCheckIn," &
                        " InfantO2TherapyRunDetails.Comments AS RTComments, InfantO2TherapyRunDetails.Respirations," &
                        " InfantO2TherapyRunDetails.CircuitChangeDate, InfantO2TherapyRunDetails.PressureSupport," &
                        " NrsVitals.O2SatPre, NrsVitals.O2SatPost, " &
                        " NrsVitals.SuctionLocation, NrsVitals.SuctionMethod, NrsVitals.TransCO2," &
                        " InfantO2TherapyRunDetails.ETtubeRetaped, InfantO2TherapyRunDetails.ETtubeRetapeReasonID, " &
                        " InfantO2TherapyRunDetails.JetBackupRate, InfantO2TherapyRunDetails.JetBackupPIP ," &
                        "InfantO2TherapyRunDetails.JetBackupPEEP," &
                        " NrsVitals.NasalAssessmentsID, NrsVitals.SuctionResultsID," &
                        " InfantO2TherapyRunDetails.MaskSizeID, InfantO2TherapyRunDetails.VentMinVolumeLowAlarm," &
                        " InfantO2TherapyRunDetails.VentMinVolumeHighAlarm, InfantO2TherapyRunDetails.FiO2Analyzed," &
                        " InfantO2TherapyRunDetails.FiO2Calibration, InfantO2TherapyRunDetails.FlowRateID," &
                        " InfantO2TherapyRunDetails.VerifyNoLeak, InfantO2TherapyRunDetails.EDICatheter," &
                        " InfantO2TherapyRunDetails.ByBagMask, InfantO2TherapyRunDetails.VentServo," &
                        " InfantO2TherapyRunDetails.VentIERatio, InfantO2TherapyRunDetails.JetBackupItime," &
                        " InfantO2TherapyRunDetails.JetBackupTemperature, InfantO2TherapyRunDetails.JetBackupIERatio," &
                        " InfantO2TherapyRunDetails.MapLow, InfantO2TherapyRunDetails.MapHigh," &
                        " InfantO2TherapyRunDetails.ServoLow, InfantO2TherapyRunDetails.ServoHigh," &
                        " InfantO2TherapyRunDetails.NasalCannulaType, InfantO2TherapyRunDetails.NasalProngColor," &
                        " InfantO2TherapyRunDetails.NAVALevel, InfantO2TherapyRunDetails.EdiPeak," &
                        " InfantO2TherapyRunDetails.EdiMin, InfantO2TherapyRunDetails.EdiCatheterLocation," &
                        " InfantO2TherapyRunDetails.ApneaTime, InfantO2TherapyRunDetails.LeakPercent" &
                        " from InfantO2TherapyRunDetails" &
                        " LEFT OUTER JOIN " &
                        " NrsVitals ON InfantO2TherapyRunDetails.NrsVitalsID = NrsVitals.NrsVitalsID" &
                        " RIGHT OUTER JOIN " &
                        " ListBloodGasesActive ON InfantO2TherapyRunDetails.DataTime = ListBloodGasesActive.DataTime" &
                        " AND " &
                        " InfantO2TherapyRunDetails.DataDate = ListBloodGasesActive.DataDate" &
                        " AND " &
                        " InfantO2TherapyRunDetails.PatientID = ListBloodGasesActive.PatientID" &
                        " AND " &
                        " InfantO2TherapyRunDetails.OrgID = ListBloodGasesActive.OrgID " &
                        " Where (InfantO2TherapyRunDetails.InfantO2TherapyRunDetailsID Is Null) "
                       )


    ICLADO.ExecNonQuery("drop view ListO2DetailWithGases")
    ' Combines detail rows with their matching gases and gas rows with no detail. UNION, unlike
    ' UNION ALL, also removes rows that are identical in every column. Because both branches are
    ' read with SELECT *, this view has to be recreated after either branch changes.
    ICLADO.ExecNonQuery("create view [dbo].[ListO2DetailWithGases] " &
                        "as " &
                        "SELECT  * From TransGasesNoO2Detail " &
                        " Union " &
                        "SELECT * From TransO2DetailLeftJoinGases"
    )

    'Remove any indexes that were created temporarily
    sql = "select sys.tables.name as TableName, sys.indexes.name as IndexName from" &
          " sys.indexes left join sys.tables on sys.indexes.object_id = sys.tables.object_id " &
          " where sys.indexes.name like 'missing_index%'"

    ' Reads every index whose name matches LIKE 'missing_index%', together with its table name
    ' from the left join to sys.tables.
    Dim dt As DataTable = Nothing
    CreateAndFillDt(sql, dt)
    For Each dr As DataRow In dt.Rows
      ' Each matched index is dropped by name on its table, one statement per row returned by the
      ' query above.
      ICLADO.ExecNonQuery("DROP INDEX " & DbStr(dr.Item("IndexName")) & " ON " & DbStr(dr.Item("TableName")))
    Next

  End Sub

  ''' <summary>
  ''' Seeds the setup tables for a new install in dependency order. FlowsheetDefaults loads the
  ''' defaults and fills production NNMColumnDescriptions, and those rows are copied to the draft
  ''' table. ColumnDescriptions is then loaded, after which the draft and production tabs and grids,
  ''' the value ranges and the O2 relationships are written.
  ''' </summary>
  Public Shared Sub PopulateNewSetupTables()

    Call FlowsheetDefaults.LoadDefaults()
    Call FlowsheetDefaults.PopulateProdNNMColumnDescriptionsTableForNewInstall()

    ' Copies every production description row into the draft table, naming the nineteen columns on
    ' both sides. The draft key (OrgID, NNMTableName, NNMColumnName) makes the copy fail if the
    ' draft table already holds any of those keys.
    Call ICLADO.ExecScalar("INSERT INTO NNMColumnDescriptionsDRAFT " &
                           " ([OrgID]," &
                           "[NNMTableName]," &
                           "[NNMColumnName]," &
                           "[ShortDescription]," &
                           "[NursingFlowsheetCodeType]," &
                           "[UpdatedBy]," &
                           "[UpdatedOn]," &
                           "[UOM]," &
                           "[LOINC]," &
                           "[RelatedfrmLabsColumnName]," &
                           "[LabPanelResults]," &
                           "[Type]," &
                           "[SpecialType]," &
                           "[SpecialTypeModifier]," &
                           "[FlowsheetListCode]," &
                           "[NumDecimalPlaces]," &
                           "[ReferenceRange]," &
                           "[PrintLabel]," &
                           "[MaxTextLength]" &
                           ")" &
                           " SELECT " &
                           " [OrgID]," &
                           "[NNMTableName]," &
                           "[NNMColumnName]," &
                           "[ShortDescription]," &
                           "[NursingFlowsheetCodeType]," &
                           "[UpdatedBy]," &
                           "[UpdatedOn]," &
                           "[UOM]," &
                           "[LOINC]," &
                           "[RelatedfrmLabsColumnName]," &
                           "[LabPanelResults]," &
                           "[Type]," &
                           "[SpecialType]," &
                           "[SpecialTypeModifier]," &
                           "[FlowsheetListCode]," &
                           "[NumDecimalPlaces]," &
                           "[ReferenceRange]," &
                           "[PrintLabel]," &
                           "[MaxTextLength]" &
                           " FROM NNMColumnDescriptions")

    'Create the NNMColumnDescriptions objects now that NNMColumnDescriptions is populated.
    Call ColumnDescriptions.SetupAndLoadColumnDescriptions()

    ' The draft tab and grid definitions are reset before the production ones are populated, so
    ' both sets are rebuilt from the same defaults in this one run.
    Call FlowsheetDefaults.ResetAllDraftTabDefinitionsForNewInstall()
    Call FlowsheetDefaults.ResetAllDRAFTGridDefinitionsForNewInstall()
    Call FlowsheetDefaults.PopulateProdTabsAndGridsForNewInstall()

    ' Stamps every tab and grid row, in both production and draft, with the same fixed user ID and
    ' the time from dbo.ISOGetDate, so the two copies carry identical LastMovedToProduction
    ' values.
    ICLADO.ExecNonQuery("UPDATE TabDefinitions SET LastMovedToProductionBy='garvefen', LastMovedToProductionOn=dbo.ISOGetDate()")
    ICLADO.ExecNonQuery("UPDATE TabDefinitionsDRAFT SET LastMovedToProductionBy='garvefen', LastMovedToProductionOn=dbo.ISOGetDate()")
    ICLADO.ExecNonQuery("UPDATE GridDefinitions SET LastMovedToProductionBy='garvefen', LastMovedToProductionOn=dbo.ISOGetDate()")
    ICLADO.ExecNonQuery("UPDATE GridDefinitionsDRAFT SET LastMovedToProductionBy='garvefen', LastMovedToProductionOn=dbo.ISOGetDate()")

    ' Value ranges are written to production first and then to draft.
    FlowsheetDefaults.PopulateProdValueRangesForNewInstall()

    FlowsheetDefaults.PopulateDRAFTValueRangesForNewInstall()

    ' The O2 relationship defaults are written first, then the production O2 relationships.
    Call FlowsheetDefaults.PopulateDefaultO2RelationshipsForNewInstall()

    Call FlowsheetDefaults.PopulateProdO2RelationshipsForNewInstall()


  End Sub

  ''' <summary>
  ''' Converts existing data after DoFlowsheetDBSchemaChanges, whose tables and columns it uses
  ''' (GridColumnDefinitions, NrsWounds.NrsNursingCaresID, O2DeliveryModesDRAFT, JetBackupPEEP). It
  ''' relinks wounds, moves IV medications and RT entries, copies old settings into grid
  ''' definitions, assigns description types, and adds Internal list columns and the child views
  ''' that expand them. Settings are read here before this same method deletes them, so statements
  ''' that read settings must stay above the deletion.
  ''' </summary>
  Public Shared Sub ConvertExistingFlowsheetData()

    '
    '  Perform data conversions for existing Flowsheet data
    '
    Call NrsWoundsUpdate()
    ' Builds MedicationGivenIDs on NrsIVs and replaces the NrsIVMedications table with a view of
    ' the same name.
    Call NrsIvsMedications_Convert()

    ' Only acts when RTEntries exists and has no Migrated column yet, so a second run of this
    ' method skips it.
    Call MigrateRTEntries()

    ' Each NrsMonitors alarm-limit column takes its default from the Settings row of the same
    ' name. When no Settings row matches, the subquery yields NULL, so DefaultValue becomes NULL.
    ' These reads must come before the settings are deleted near the end of this method.
    ExecNonQuery("update GridColumnDefinitions set defaultvalue = (select currentvalue from Settings where setting='CardLL') where GridTable='NrsMonitors' AND DbColumnName='CardLL'")
    ExecNonQuery("update GridColumnDefinitions set defaultvalue = (select currentvalue from Settings where setting='CardHL') where GridTable='NrsMonitors' AND DbColumnName='CardHL'")
    ExecNonQuery("update GridColumnDefinitions set defaultvalue = (select currentvalue from Settings where setting='RespLL') where GridTable='NrsMonitors' AND DbColumnName='RespLL'")
    ExecNonQuery("update GridColumnDefinitions set defaultvalue = (select currentvalue from Settings where setting='RespHL') where GridTable='NrsMonitors' AND DbColumnName='RespHL'")
    ExecNonQuery("update GridColumnDefinitions set defaultvalue = (select currentvalue from Settings where setting='ApneaDelay') where GridTable='NrsMonitors' AND DbColumnName='ApneaDelay'")
    ExecNonQuery("update GridColumnDefinitions set defaultvalue = (select currentvalue from Settings where setting='O2LL') where GridTable='NrsMonitors' AND DbColumnName='O2LL'")
    ExecNonQuery("update GridColumnDefinitions set defaultvalue = (select currentvalue from Settings where setting='O2HL') where GridTable='NrsMonitors' AND DbColumnName='O2HL'")
    ExecNonQuery("update GridColumnDefinitions set defaultvalue = (select currentvalue from Settings where setting='SystLL') where GridTable='NrsMonitors' AND DbColumnName='SystLL'")
    ExecNonQuery("update GridColumnDefinitions set defaultvalue = (select currentvalue from Settings where setting='DiasLL') where GridTable='NrsMonitors' AND DbColumnName='DiasLL'")
    ExecNonQuery("update GridColumnDefinitions set defaultvalue = (select currentvalue from Settings where setting='MeanLL') where GridTable='NrsMonitors' AND DbColumnName='MeanLL'")
    ' Copies each production DefaultValue to the draft row with the same GridTable, DBTableName
    ' and DbColumnName. Draft rows without a production match get NULL, and more than one match
    ' makes the correlated subquery raise an error.
    ExecNonQuery("update GridColumnDefinitionsDRAFT set defaultvalue = (select defaultvalue from GridColumnDefinitions as prod where prod.gridtable = GridColumnDefinitionsDRAFT.gridtable and prod.dbtablename = GridColumnDefinitionsDRAFT.dbtablename and prod.dbcolumnname = GridColumnDefinitionsDRAFT.dbcolumnname)")

    ' Marks copy-forward by comparing concatenated names: DBTableName "NrsVitals" plus
    ' DbColumnName "Temp" matches a CopyFields row with CopyTable "NrsVitals" and CopyField
    ' "Temp", because both sides give "NrsVitalsTemp". CopyFields is dropped later in
    ' PostDataMigrationDBChanges, so this has to run before that.
    ExecNonQuery("update GridColumnDefinitions set copyforward = 1 where dbtablename + dbcolumnname in (select copytable + copyfield from copyfields)")
    ExecNonQuery("update GridColumnDefinitionsDRAFT set copyforward = 1 where dbtablename + dbcolumnname in (select copytable + copyfield from copyfields)")
    ' Rate and Site of NrsIVEntries are set to copy forward in both tables, whether or not
    ' CopyFields lists them.
    ExecNonQuery("update GridColumnDefinitions set copyforward = 1 where dbtablename = 'NrsIVEntries' AND dbcolumnname in ('Rate','Site')")
    ExecNonQuery("update GridColumnDefinitionsDRAFT set copyforward = 1 where dbtablename = 'NrsIVEntries' AND dbcolumnname in ('Rate','Site')")

    ' Widens multi-select list columns by 20 percent: a MaxWidth of 100 becomes 120, and 83 gives
    ' 99.6, which is truncated to 99 when stored back into the int column. Each run multiplies
    ' again, so two runs turn 100 into 144.
    ExecNonQuery("update gridcolumndefinitions" &
                 " set maxwidth = maxwidth * 1.2" &
                 " from gridcolumndefinitions join nnmcolumndescriptions on dbtablename=nnmtablename and dbcolumnname = nnmcolumnname" &
                 " where type = " & SQLInt(GridColumnType.MultiSelectList))

    ' The draft update also takes the column Type from production nnmcolumndescriptions, not from
    ' NNMColumnDescriptionsDRAFT.
    ExecNonQuery("update gridcolumndefinitionsDRAFT" &
                 " set maxwidth = maxwidth * 1.2" &
                 " from gridcolumndefinitionsDRAFT join nnmcolumndescriptions on dbtablename=nnmtablename and dbcolumnname = nnmcolumnname" &
                 " where type = " & SQLInt(GridColumnType.MultiSelectList))

    '   Update SpecialTypeModifier for specific NNMColumnDescriptions for monitor-ccu-nicu config,
    '   where SpecialTypeModifier = the TaskCodeID with AssociatedFlowsheetField='Pain Score'
    '
    Dim painTC As String = DbStr(ICLADO.ExecScalar("select TaskCodeID " &
                                               " from TaskCodes " &
                                               "where AssociatedFlowsheetField='Pain Score'"))
    ' When no task code is tied to 'Pain Score', painTC is empty and both description tables are
    ' left as they are. AssociatedFlowsheetField is dropped in PostDataMigrationDBChanges, so this
    ' lookup has to run first.
    If painTC <> "" Then
      ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                          " SET SpecialTypeModifier = " & SQLStr(painTC) &
                          " WHERE NNMTableName='NrsVitals1' AND NNMColumnName='PainScore'")
      ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                          " SET SpecialTypeModifier = " & SQLStr(painTC) &
                          " WHERE NNMTableName='NrsVitals1' AND NNMColumnName='PainScore'")
    End If
    Dim sedTC As String = DbStr(ICLADO.ExecScalar("select TaskCodeID " &
                                               " from TaskCodes " &
                                               "where AssociatedFlowsheetField='Sed Score'"))
    ' Same rule for the sedation score: the task code found for 'Sed Score' becomes
    ' SpecialTypeModifier of NrsVitals1.SedationScore in both tables.
    If sedTC <> "" Then
      ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                          " SET SpecialTypeModifier = " & SQLStr(sedTC) &
                          " WHERE NNMTableName='NrsVitals1' AND NNMColumnName='SedationScore'")
      ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                          " SET SpecialTypeModifier = " & SQLStr(sedTC) &
                          " WHERE NNMTableName='NrsVitals1' AND NNMColumnName='SedationScore'")
    End If

    ' The draft delivery modes are cleared because all production rows are copied back in below
    ' once they have been renumbered.
    ICLADO.ExecNonQuery("DELETE FROM O2DeliveryModesDRAFT")
    ' Inactive modes are pushed to 999 so they sort after every renumbered active mode.
    ICLADO.ExecNonQuery("UPDATE O2DeliveryModes SET SortSequence = 999 WHERE Active = 0")
    ' Loads the active modes other than DCO2 in their current SortSequence order. Rows that share
    ' a SortSequence come back in no defined order.
    Dim odmList As New mstO2DeliveryMode("SELECT * FROM O2DeliveryModes " &
                                         " WHERE O2DeliveryModeID <> 'DCO2' AND Active = 1 " &
                                         " ORDER BY SortSequence", ICLADO.GetConnection, False)
    Dim SortSequence As Integer = 1
    ' Renumbers in load order starting at 1. Active modes at 5, 7 and 20 become 1, 2 and 3, and
    ' each change is committed row by row. DCO2 is then set to -1 so it sorts ahead of all of
    ' them.
    For Each odm As mdlO2DeliveryMode In odmList
      odm.FieldInt("SortSequence") = SortSequence
      odm.Commit()
      SortSequence += 1
    Next

    'DBChecks on P2K13267
    ICLADO.ExecNonQuery("UPDATE O2DeliveryModes SET SortSequence = -1 WHERE O2DeliveryModeID='DCO2' ")
    ' Positional INSERT … SELECT *; it relies on O2DeliveryModesDRAFT having the same columns in
    ' the same order as production.
    ICLADO.ExecNonQuery("insert into [O2DeliveryModesDRAFT] " &
                        " select * from [O2DeliveryModes]")

    ' For Jet Vent rows, VentPEEP is copied into JetBackupPEEP first and only then cleared.
    ' Swapping the two statements would lose the value. A second run would copy the now-NULL
    ' VentPEEP over JetBackupPEEP.
    ICLADO.ExecNonQuery("UPDATE InfantO2TherapyRunDetails SET JetBackupPEEP = VentPEEP WHERE DeliveryMode='Jet Vent'")
    ICLADO.ExecNonQuery("UPDATE InfantO2TherapyRunDetails SET VentPEEP = NULL WHERE DeliveryMode='Jet Vent'")

    ' Removes description rows whose OrgID is blank before the type codes are assigned.
    ICLADO.ExecNonQuery("DELETE FROM NNMColumnDescriptions WHERE OrgID = ''")

    ' Sets numeric Type codes per table and column list. The number is concatenated into the SQL
    ' text, so " SET Type = " & 2 gives "SET Type = 2". These values are in place before
    ' ColumnDescriptions is reloaded further down, and the grid loop then branches on Type.
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='ABs' and NNMColumnName IN ('SignificantEvents','APs','ABs','Bs','DesatEpisodes')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 10 &
                        " WHERE NNMTableName='ABs' and NNMColumnName IN ('AtRest','FeedingRelated')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='Bili' and NNMColumnName IN ('Total','Direct','LightLevel','BloodTaken','TcValue')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 10 &
                        " WHERE NNMTableName='Bili' and NNMColumnName IN ('PhotoTherapyAtAllToday','UnderPhototherapyNow')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='BloodCulture' and NNMColumnName IN ('BloodTaken')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 3 &
                        " WHERE NNMTableName='BloodCulture' and NNMColumnName IN ('Site','Result')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 5 &
                        " WHERE NNMTableName='BloodCulture' and NNMColumnName IN ('Pathogen')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='CBC' and NNMColumnName IN ('WBC','Hgb','Hct','Pit','Segs','Bands','Lymphs','Monos','Eosino','ReticAbs','ReticCorrected','BloodTaken','Meta','Base')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 3 &
                        " WHERE NNMTableName='CTScans' and NNMColumnName IN ('LeftResult','LeftStatus','RightResult','RightStatus')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 10 &
                        " WHERE NNMTableName='CTScans' and NNMColumnName IN ('Edema','Fracture','IVH','LeftHydrocephalus','ParenchymalHem','PVL','RightHydrocephalus','StructuralAbnormality','SubArachnoidHem','SubduralHem','VentricularHem')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 0 &
                        " WHERE NNMTableName='CTScans' and NNMColumnName IN ('OtherFindings')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 3 &
                        " WHERE NNMTableName='DrugScreen' and NNMColumnName IN ('Source')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 5 &
                        " WHERE NNMTableName='DrugScreen' and NNMColumnName IN ('Result')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='EyeExam' and NNMColumnName IN ('LeftClockHrsContinuous','LeftClockHrsIntermitant','RightClockHrsContinuous','RightClockHrsIntermitant')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 3 &
                        " WHERE NNMTableName='EyeExam' and NNMColumnName IN ('LeftPlus','LeftStage','LeftZone','RightPlus','RightStage','RightZone')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 0 &
                        " WHERE NNMTableName='GeneralComments' and NNMColumnName IN ('GeneralComments')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 0 &
                        " WHERE NNMTableName='HeadUltrasound' and NNMColumnName IN ('OtherFindings')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 10 &
                        " WHERE NNMTableName='HeadUltrasound' and NNMColumnName IN ('LeftSidePVLCaudothalamic','LeftSidePVLFrontal','LeftSidePVLOccipital','LeftSidePVLParietal','RightSidePVLCaudothalamic','RightSidePVLFrontal','RightSidePVLOccipital','RightSidePVLParietal','LeftHydrocephalus','RightHydrocephalus')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 3 &
                        " WHERE NNMTableName='HeadUltrasound' and NNMColumnName IN ('LeftResult','LeftStatus','RightResult','RightStatus','LeftSidePVLResult','LeftSidePVLStatus','RightSidePVLResult','RightSidePVLStatus','LeftSidePVLVasculopathy','RightSidePVLVasculopathy')")
    ' No column filter: every Immunizations description row gets the same code.
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 10 &
                        " WHERE NNMTableName='Immunizations'")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='InfantBloodScreens' and NNMColumnName IN ('SpecimanNumber','BloodTaken')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 10 &
                        " WHERE NNMTableName='InfantBloodScreens' and NNMColumnName IN ('BreastFed','FormRejected','OtherFed','ParentalRefusal','ParentsNotifiedOfPositive','ResultsPositive','ResultsReceived','Retest','SoyFed','SpecimanRejected')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 0 &
                        " WHERE NNMTableName='InfantBloodScreens' and NNMColumnName IN ('BarCodeID')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 5 &
                        " WHERE NNMTableName='InfantBloodScreens' and NNMColumnName IN ('DoctorID')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='LFTs' and NNMColumnName IN ('Albumin','AlkPhos','AST','ALT','TP','Phosphorus','BloodTaken')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='MedLevel' and NNMColumnName IN ('BloodTaken')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='NeoProfile' and NNMColumnName IN ('Na','K','Cl','HCO3','Ca','Mg','Glucose','Triglyceride','BUN','Creatinine','BloodTaken','IonizedCa')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 3 &
                        " WHERE NNMTableName='NeoProfile' and NNMColumnName IN ('GlucoseMethodID')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='NrsBloodGases' and NNMColumnName IN ('Ph','O2','CO2','HCO3','BaseValue','BloodTaken')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 3 &
                        " WHERE NNMTableName='NrsBloodGases' and NNMColumnName IN ('Type','Base')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='SpecialExam' and NNMColumnName IN ('LabValue','BloodTaken')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 0 &
                        " WHERE NNMTableName='SpecialExam' and NNMColumnName IN ('Comments')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 3 &
                        " WHERE NNMTableName='SpinalFluidCulture' and NNMColumnName IN ('Result')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 5 &
                        " WHERE NNMTableName='SpinalFluidCulture' and NNMColumnName IN ('Pathogen')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 3 &
                        " WHERE NNMTableName='TrachealAspirateCulture' and NNMColumnName IN ('Result')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 5 &
                        " WHERE NNMTableName='TrachealAspirateCulture' and NNMColumnName IN ('Pathogen')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='Transfusions' and NNMColumnName IN ('Amount')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 10 &
                        " WHERE NNMTableName='Transfusions' and NNMColumnName IN ('Irradiated','LeukocyteReduced','ONegativeNonCrossMatched','TestedForCMVNegative','Washed')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 0 &
                        " WHERE NNMTableName='Transfusions' and NNMColumnName IN ('Units')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 3 &
                        " WHERE NNMTableName='Transfusions' and NNMColumnName IN ('BloodProduct')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='Urinalysis' and NNMColumnName IN ('WBC','SpecificGravity','pH','UCR','UNa','Osmuosm','RBC')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 3 &
                        " WHERE NNMTableName='Urinalysis' and NNMColumnName IN ('Bacteria','Cast','CastType','Leucocyte','Nitrite','Protein')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 3 &
                        " WHERE NNMTableName='UrineCulture' and NNMColumnName IN ('Result','Method')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 5 &
                        " WHERE NNMTableName='UrineCulture' and NNMColumnName IN ('Pathogen')")
    ' Every Vitals description row gets the same code, whatever the column.
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='Vitals' ")
    ' Every IntakeTotals column except IntakeDateTime gets code 2.
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptions" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='IntakeTotals' AND NNMColumnName NOT IN ('IntakeDateTime') ")

    ' The draft table receives the same codes on the same table and column lists as the production
    ' block above, statement for statement.
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='ABs' and NNMColumnName IN ('SignificantEvents','APs','ABs','Bs','DesatEpisodes')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 10 &
                        " WHERE NNMTableName='ABs' and NNMColumnName IN ('AtRest','FeedingRelated')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='Bili' and NNMColumnName IN ('Total','Direct','LightLevel','BloodTaken','TcValue')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 10 &
                        " WHERE NNMTableName='Bili' and NNMColumnName IN ('PhotoTherapyAtAllToday','UnderPhototherapyNow')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='BloodCulture' and NNMColumnName IN ('BloodTaken')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 3 &
                        " WHERE NNMTableName='BloodCulture' and NNMColumnName IN ('Site','Result')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 5 &
                        " WHERE NNMTableName='BloodCulture' and NNMColumnName IN ('Pathogen')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='CBC' and NNMColumnName IN ('WBC','Hgb','Hct','Pit','Segs','Bands','Lymphs','Monos','Eosino','ReticAbs','ReticCorrected','BloodTaken','Meta','Base')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 3 &
                        " WHERE NNMTableName='CTScans' and NNMColumnName IN ('LeftResult','LeftStatus','RightResult','RightStatus')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 10 &
                        " WHERE NNMTableName='CTScans' and NNMColumnName IN ('Edema','Fracture','IVH','LeftHydrocephalus','ParenchymalHem','PVL','RightHydrocephalus','StructuralAbnormality','SubArachnoidHem','SubduralHem','VentricularHem')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 0 &
                        " WHERE NNMTableName='CTScans' and NNMColumnName IN ('OtherFindings')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 3 &
                        " WHERE NNMTableName='DrugScreen' and NNMColumnName IN ('Source')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 5 &
                        " WHERE NNMTableName='DrugScreen' and NNMColumnName IN ('Result')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='EyeExam' and NNMColumnName IN ('LeftClockHrsContinuous','LeftClockHrsIntermitant','RightClockHrsContinuous','RightClockHrsIntermitant')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 3 &
                        " WHERE NNMTableName='EyeExam' and NNMColumnName IN ('LeftPlus','LeftStage','LeftZone','RightPlus','RightStage','RightZone')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 0 &
                        " WHERE NNMTableName='GeneralComments' and NNMColumnName IN ('GeneralComments')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 0 &
                        " WHERE NNMTableName='HeadUltrasound' and NNMColumnName IN ('OtherFindings')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 10 &
                        " WHERE NNMTableName='HeadUltrasound' and NNMColumnName IN ('LeftSidePVLCaudothalamic','LeftSidePVLFrontal','LeftSidePVLOccipital','LeftSidePVLParietal','RightSidePVLCaudothalamic','RightSidePVLFrontal','RightSidePVLOccipital','RightSidePVLParietal','LeftHydrocephalus','RightHydrocephalus')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 3 &
                        " WHERE NNMTableName='HeadUltrasound' and NNMColumnName IN ('LeftResult','LeftStatus','RightResult','RightStatus','LeftSidePVLResult','LeftSidePVLStatus','RightSidePVLResult','RightSidePVLStatus','LeftSidePVLVasculopathy','RightSidePVLVasculopathy')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 10 &
                        " WHERE NNMTableName='Immunizations'")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='InfantBloodScreens' and NNMColumnName IN ('SpecimanNumber','BloodTaken')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 10 &
                        " WHERE NNMTableName='InfantBloodScreens' and NNMColumnName IN ('BreastFed','FormRejected','OtherFed','ParentalRefusal','ParentsNotifiedOfPositive','ResultsPositive','ResultsReceived','Retest','SoyFed','SpecimanRejected')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 0 &
                        " WHERE NNMTableName='InfantBloodScreens' and NNMColumnName IN ('BarCodeID')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 5 &
                        " WHERE NNMTableName='InfantBloodScreens' and NNMColumnName IN ('DoctorID')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='LFTs' and NNMColumnName IN ('Albumin','AlkPhos','AST','ALT','TP','Phosphorus','BloodTaken')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='MedLevel' and NNMColumnName IN ('BloodTaken')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='NeoProfile' and NNMColumnName IN ('Na','K','Cl','HCO3','Ca','Mg','Glucose','Triglyceride','BUN','Creatinine','BloodTaken','IonizedCa')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 3 &
                        " WHERE NNMTableName='NeoProfile' and NNMColumnName IN ('GlucoseMethodID')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='NrsBloodGases' and NNMColumnName IN ('Ph','O2','CO2','HCO3','BaseValue','BloodTaken')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 3 &
                        " WHERE NNMTableName='NrsBloodGases' and NNMColumnName IN ('Type','Base')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='SpecialExam' and NNMColumnName IN ('LabValue','BloodTaken')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 0 &
                        " WHERE NNMTableName='SpecialExam' and NNMColumnName IN ('Comments')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 3 &
                        " WHERE NNMTableName='SpinalFluidCulture' and NNMColumnName IN ('Result')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 5 &
                        " WHERE NNMTableName='SpinalFluidCulture' and NNMColumnName IN ('Pathogen')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 3 &
                        " WHERE NNMTableName='TrachealAspirateCulture' and NNMColumnName IN ('Result')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 5 &
                        " WHERE NNMTableName='TrachealAspirateCulture' and NNMColumnName IN ('Pathogen')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='Transfusions' and NNMColumnName IN ('Amount')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 10 &
                        " WHERE NNMTableName='Transfusions' and NNMColumnName IN ('Irradiated','LeukocyteReduced','ONegativeNonCrossMatched','TestedForCMVNegative','Washed')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 0 &
                        " WHERE NNMTableName='Transfusions' and NNMColumnName IN ('Units')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 3 &
                        " WHERE NNMTableName='Transfusions' and NNMColumnName IN ('BloodProduct')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='Urinalysis' and NNMColumnName IN ('WBC','SpecificGravity','pH','UCR','UNa','Osmuosm','RBC')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 3 &
                        " WHERE NNMTableName='Urinalysis' and NNMColumnName IN ('Bacteria','Cast','CastType','Leucocyte','Nitrite','Protein')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 3 &
                        " WHERE NNMTableName='UrineCulture' and NNMColumnName IN ('Result','Method')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 5 &
                        " WHERE NNMTableName='UrineCulture' and NNMColumnName IN ('Pathogen')")
    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='Vitals' ")

    ICLADO.ExecNonQuery("UPDATE NNMColumnDescriptionsDRAFT" &
                        " SET Type = " & 2 &
                        " WHERE NNMTableName='IntakeTotals'  AND NNMColumnName NOT IN ('IntakeDateTime') ")

    ' NrsIntakeTotals description rows are removed from both tables; the IntakeTotals rows typed
    ' above are kept.
    ICLADO.ExecNonQuery("DELETE FROM NNMColumnDescriptions WHERE NNMTableName='NrsIntakeTotals'")
    ICLADO.ExecNonQuery("DELETE FROM NNMColumnDescriptionsDRAFT WHERE NNMTableName='NrsIntakeTotals'")

    'From this point on use descriptions for data processing
    ColumnDescriptions.SetupAndLoadColumnDescriptions()

    ' Only grids whose DBTableName is in this list are converted below; these are the fifteen
    ' tables that got EntityID columns in DoFlowsheetDBSchemaChanges.
    Dim BinaryRecordFSTables() As String = {"NrsABs",
                              "NrsAssessCVResps",
                              "NrsMonitors",
                              "NrsAssessments",
                              "NrsEnvironments",
                              "NrsIntakes",
                              "NrsVitals",
                              "NrsVitals1",
                              "NrsNursingCares",
                              "NrsOutputs",
                              "NrsParentCares",
                              "NrsIVs",
                              "NrsIVEntries",
                              "NrsWounds",
                              "InfantO2TherapyRunDetails"}
    ' Walks the grids in FlowsheetDefaults.defaultGrids, not the grid rows stored in the database,
    ' and for each matching grid only its currently active columns.
    For Each gdef As mdlGridDefinition In FlowsheetDefaults.defaultGrids
      If BinaryRecordFSTables.Contains(gdef.DBTableName) Then

        For Each mdlCol As mdlGridColumnDefinition In gdef.ColumnDefinitionsCurrentlyActive
          ' Columns without a description definition have no Type to branch on, so they are passed
          ' over.
          If mdlCol.DBColDef IsNot Nothing Then
            Select Case mdlCol.DBColDef.FieldInt("Type")

              ' Single- and multi-select list columns get a VARCHAR(500) Internal<column>
              ' companion on the production table. CreateNrsChildView later expands those
              ' companions through BuildNrsChildTable.
              Case CType(GridColumnType.SingleSelectList, Integer), CType(GridColumnType.MultiSelectList, Integer)
                ' These four column names get no Internal column, whichever table they belong to;
                ' Continue For moves on to the next column of the grid.
                If (New String() {"DietID", "MethodID", "O2Mode", "DeliveryMode"}).Contains(mdlCol.DBColumnname) Then
                  Continue For
                End If
                'Add the <column> + Internal column for all single/multi select list columns for these tables
                '  to the prod table. Do not add here to draft yet (will be copied during data migration to draft
                '  table when views are requreied 
                ICLADO.ExecNonQuery("ALTER TABLE " & gdef.DBTableName & " ADD Internal" & mdlCol.DBColumnname & " VARCHAR(500)")
                ' For O2 detail columns the new Internal column is appended to the O2 view chain
                ' through UpdateO2Views, qualified as InfantO2TherapyRunDetails.Internal<column>.
                If gdef.DBTableName = "InfantO2TherapyRunDetails" Then
                  UpdateO2Views("InfantO2TherapyRunDetails", "Internal" & mdlCol.DBColumnname)
                ElseIf gdef.DBTableName = "NrsVitals" Then
                  ' Among NrsVitals list columns, only these four names get their Internal column
                  ' appended to the two Trans views. Each of the four is a column those views
                  ' already select from NrsVitals.
                  If (New String() {"SuctionLocation", "SuctionMethod", "SuctionResultsID", "NasalAssessmentsID"}).Contains(mdlCol.DBColumnname) Then
                    RefreshO2View("TransGasesNoO2Detail", "NrsVitals.Internal" & mdlCol.DBColumnname)
                    RefreshO2View("TransO2DetailLeftJoinGases", "NrsVitals.Internal" & mdlCol.DBColumnname)
                  End If
                End If

              ' Number columns become decimal(19,5): 19 digits in total with 5 after the point,
              ' leaving 14 before it. Any stored value at or above 10^14 therefore cannot be
              ' converted and the ALTER fails.
              Case CType(GridColumnType.Number, Integer)

                'Convert decimal values to 14, 5 (decimal(19,5))
                Dim isDone As Boolean = False
                Dim lastColumn As String = ""
                ' Retries the ALTER until it succeeds. The first failure leads to one repair pass
                ' for the column; a second failure on the same column ends the run with a message
                ' box and an exception. lastColumn is declared inside this case, so each column
                ' starts with an empty value.
                Do While Not isDone
                  Try
                    ICLADO.ExecNonQuery("ALTER TABLE " & gdef.DBTableName & " ALTER COLUMN " & mdlCol.DBColumnname & " decimal(19,5)", True)
                    isDone = True
                  Catch ex As Exception
                    If lastColumn = gdef.DBTableName & "." & mdlCol.DBColumnname Then
                      modMsgBox.MsgBox("Update cannot continue.  There is a problem converting: " & lastColumn & " to decimal.", MsgBoxStyle.OkOnly, "Error Converting")
                      Throw New Exception("Update cannot continue.  There is a problem converting: " & lastColumn & " to decimal.")
                    End If
                    lastColumn = gdef.DBTableName & "." & mdlCol.DBColumnname
                    'maybe we have too many digits to the left of the decimal place.
                    Dim selectSql As String = "SELECT * FROM " & gdef.DBTableName & " WHERE " & mdlCol.DBColumnname & " > 99999999999999"
                    Dim dt As DataTable = Nothing
                    Dim da As DbDataAdapter = Nothing
                    ' The global command timeout is raised to 600 for the scan and repair and is
                    ' put back after the pass.
                    Dim saveTimeOut = GenericADO.GlobalCommandTimeout
                    GenericADO.GlobalCommandTimeout = 600
                    ' Loads the rows that are too large through an adapter, so edits made below
                    ' can be written back with da.Update. For example, 123456789012345.5 has 15
                    ' digits before the point and is selected; 12345678901234 is not.
                    ICLADO.CreateDaAndFillDs(da, selectSql, GenericADO.DaCommands.dacUpdate, True, dt, Nothing, False)
                    For Each dr As DataRow In dt.Rows
                      ' Rows whose OrgID is one of the two codes listed are not shown to anyone:
                      ' the value is overwritten with 99 and a TruncateNumber event is logged. All
                      ' other rows open frmPromptUserChangeValueForUpgrade, which receives the
                      ' patient ID, both captions, the DataRow and the column name.
                      If DbStr(dr.Item("OrgID")) = "RSH" OrElse
                         DbStr(dr.Item("OrgID")) = "UCH" Then
                        dr.Item(mdlCol.DBColumnname) = 99
                        LogUpdateEvents("TruncateNumber",
                                        "A number could not be rounded and was truncated in " & gdef.DBTableName & "." & mdlCol.DBColumnname)
                      Else
                        Using fmvalue As New frmPromptUserChangeValueForUpgrade(DbInt(dr.Item("PatientID")),
                                                                                gdef.FieldStr("Caption"),
                                                                                mdlCol.FieldStr("Caption"),
                                                                                dr,
                                                                                mdlCol.DBColumnname)
                          fmvalue.ShowDialog()
                        End Using
                      End If
                    Next
                    ' Writes back whatever the rows now hold. A row that still holds a value of 14
                    ' or more integer digits makes the retried ALTER fail again, which ends the
                    ' run.
                    da.Update(dt)
                    'Update local values where this digit insufficiency occured
                    If dt.Rows.Count = 0 Then
                      ' Reached when the ALTER failed although no value had more than 14 integer
                      ' digits. Values whose varchar(10) text is longer than 7 characters are then
                      ' rounded with round(x, 5), for example 1.2345678 to 1.23457, before the
                      ' ALTER is tried again.
                      LogUpdateEvents("RoundNumber",
                                      "A number was rounded to 5 digits in " & gdef.DBTableName & "." & mdlCol.DBColumnname)
                      ICLADO.ExecNonQuery("UPDATE " & gdef.DBTableName & " set " & mdlCol.DBColumnname & " = round(" & mdlCol.DBColumnname & ", 5) where  len(convert(varchar(10),(" & mdlCol.DBColumnname & ")) ) > 7")
                    End If
                    ' Restores the saved timeout so later commands run with their usual limit.
                    GenericADO.GlobalCommandTimeout = saveTimeOut
                  End Try
                Loop

              Case CType(GridColumnType.Special, Integer)
                Select Case mdlCol.DBColDef.SpecialType

                  ' ScoreTree special columns get the same decimal(19,5) conversion, but without
                  ' the retry and repair used for Number columns.
                  Case CType(GridSpecialColumnType.ScoreTree, Integer)
                    'Convert decimal values to 14, 5 (decimal(19,5))
                    ICLADO.ExecNonQuery("ALTER TABLE " & gdef.DBTableName & " ALTER COLUMN " & mdlCol.DBColumnname & " decimal(19,5)", True)
                End Select
            End Select
          End If
        Next mdlCol

        ' NrsVitals1 also gets Internal columns for these three names, added without a FieldExists
        ' check, like the list columns in the loop above.
        If gdef.DBTableName = "NrsVitals1" Then
          Dim SpecialTcTablesColumns() As String = {"CuffSiteID", "ArtSiteID", "ObsID"}
          'Add the <column> + Internal column for all single/multi select list columns for these tables
          '  to the prod table. Do not add here to draft yet (will be copied during data migration to draft
          '  table when views are requreied 
          For Each fldName In SpecialTcTablesColumns
            ICLADO.ExecNonQuery("ALTER TABLE " & gdef.DBTableName & " ADD Internal" & fldName & " VARCHAR(500)")
          Next
        End If

      End If
    Next

    ' Unlike the loop above, these additions check FieldExists first, so they are skipped when the
    ' column is already there.
    If Not ICLTables.FieldExists("NeoProfile", "InternalGlucoseMethodID") Then
      ICLADO.ExecNonQuery("ALTER TABLE NeoProfile ADD InternalGlucoseMethodID VARCHAR(500)")
    End If
    If Not ICLTables.FieldExists("NrsIVs", "InternalBloodProduct") Then
      ICLADO.ExecNonQuery("ALTER TABLE NrsIVs ADD InternalBloodProduct VARCHAR(500)")
    End If


    ' Adding InternalType changes ListBloodGasesActive's base table, so the view and the views
    ' built on it are rebuilt inside this guard and only when the column is new.
    If Not ICLTables.FieldExists("NrsBloodGases", "InternalType") Then
      ICLADO.ExecNonQuery("ALTER TABLE NrsBloodGases ADD InternalType VARCHAR(500)")
      'Following RefreshO2View command will name all columns in view
      '  so any additional columns will show. Close your eyes when
      '  you run this code!!!
      RefreshO2View("ListBloodGasesActive")
      ' Once ListBloodGasesActive has been recreated and picks up InternalType, UpdateO2Views
      ' appends ListBloodGasesActive.InternalType to the views that read it; its own tableName
      ' test leaves ListInfantO2TherapyRuns out for this table.
      UpdateO2Views("ListBloodGasesActive", "InternalType")
    End If

    '   Update Copy Forward Strategy for NrsIVEntries table in grid definitions
    ICLADO.ExecNonQuery("UPDATE GridDefinitions " &
                        "SET CopyForwardStrategy = " & CInt(FlowsheetCopyForwardStrategy.Anyone) &
                        " WHERE TableName = " & SQLStr("NrsIVEntries"))

    ' NrsIVEntries grids in both tables get the Anyone copy-forward strategy, whatever the
    ' settings say.
    ICLADO.ExecNonQuery("UPDATE GridDefinitionsDRAFT " &
                        "SET CopyForwardStrategy = " & CInt(FlowsheetCopyForwardStrategy.Anyone) &
                        " WHERE TableName = " & SQLStr("NrsIVEntries"))

    '   Update Copy Forward Strategy for NrsAssessments table in grid definitions to default to 'No' if config setting indicates that we do not want to
    '   allow Assessment record default. Otherwise use the config setting for the default.
    Dim AsmtSetting As String = DbStr(ICLADO.ExecScalar("SELECT CurrentValue FROM settings where setting='AllowAssessmentsDefault'"))
    ' Maps the setting to a strategy for NrsAssessments and NrsAssessCVResps: "No" gives None,
    ' "From Any User" gives Anyone, and "From Current User" gives MyOwn. Any other value,
    ' including an empty one when the setting is missing, leaves both grids unchanged.
    If AsmtSetting <> "No" Then
      Select Case AsmtSetting
        Case "From Any User"
          ICLADO.ExecNonQuery("UPDATE GridDefinitions " &
                              "SET CopyForwardStrategy = " & CInt(FlowsheetCopyForwardStrategy.Anyone) &
                              " WHERE TableName IN (" &
                                   SQLStr("NrsAssessments") & "," &
                                   SQLStr("NrsAssessCVResps") & ")")

          ICLADO.ExecNonQuery("UPDATE GridDefinitionsDRAFT " &
                              "SET CopyForwardStrategy = " & CInt(FlowsheetCopyForwardStrategy.Anyone) &
                              " WHERE TableName IN (" &
                                   SQLStr("NrsAssessments") & "," &
                                   SQLStr("NrsAssessCVResps") & ")")
        Case "From Current User"
          ICLADO.ExecNonQuery("UPDATE GridDefinitions " &
                              "SET CopyForwardStrategy = " & CInt(FlowsheetCopyForwardStrategy.MyOwn) &
                              " WHERE TableName IN (" &
                                   SQLStr("NrsAssessments") & "," &
                                   SQLStr("NrsAssessCVResps") & ")")

          ICLADO.ExecNonQuery("UPDATE GridDefinitionsDRAFT " &
                              "SET CopyForwardStrategy = " & CInt(FlowsheetCopyForwardStrategy.MyOwn) &
                              " WHERE TableName IN (" &
                                   SQLStr("NrsAssessments") & "," &
                                   SQLStr("NrsAssessCVResps") & ")")

      End Select
    Else
      ICLADO.ExecNonQuery("UPDATE GridDefinitions " &
                          "SET CopyForwardStrategy = " & CInt(FlowsheetCopyForwardStrategy.None) &
                          " WHERE TableName IN (" &
                               SQLStr("NrsAssessments") & "," &
                               SQLStr("NrsAssessCVResps") & ")")

      ICLADO.ExecNonQuery("UPDATE GridDefinitionsDRAFT " &
                          "SET CopyForwardStrategy = " & CInt(FlowsheetCopyForwardStrategy.None) &
                          " WHERE TableName IN (" &
                               SQLStr("NrsAssessments") & "," &
                               SQLStr("NrsAssessCVResps") & ")")
    End If

    ' When the setting reads as true, NrsIntakes grids get Anyone; otherwise their strategy is
    ' left as it was.
    If DbBool(ICLADO.ExecScalar("SELECT CurrentValue FROM settings where setting='AllowIntakesDefault'")) Then
      ICLADO.ExecNonQuery("UPDATE GridDefinitions " &
                          "SET CopyForwardStrategy = " & CInt(FlowsheetCopyForwardStrategy.Anyone) &
                          " WHERE TableName = " & SQLStr("NrsIntakes"))

      ICLADO.ExecNonQuery("UPDATE GridDefinitionsDRAFT " &
                          "SET CopyForwardStrategy = " & CInt(FlowsheetCopyForwardStrategy.Anyone) &
                          " WHERE TableName = " & SQLStr("NrsIntakes"))
    End If

    ' Same rule for NrsNursingCares, driven by AllowNursingCaresDefault.
    If DbBool(ICLADO.ExecScalar("SELECT CurrentValue FROM settings where setting='AllowNursingCaresDefault'")) Then
      ICLADO.ExecNonQuery("UPDATE GridDefinitions " &
                          "SET CopyForwardStrategy = " & CInt(FlowsheetCopyForwardStrategy.Anyone) &
                          " WHERE TableName = " & SQLStr("NrsNursingCares"))

      ICLADO.ExecNonQuery("UPDATE GridDefinitionsDRAFT " &
                          "SET CopyForwardStrategy = " & CInt(FlowsheetCopyForwardStrategy.Anyone) &
                          " WHERE TableName = " & SQLStr("NrsNursingCares"))
    End If

    '   Update RevisionLimit Strategy for all Flowsheet tables in grids table based on Config setting.
    Dim CrossUserRevTypeSetting As String = DbStr(ICLADO.ExecScalar("SELECT CurrentValue FROM settings where setting='FSRevisionRule'"))
    ' These updates have no WHERE clause, so every grid in both tables gets the chosen revision
    ' strategy. A value other than the three texts leaves all grids unchanged.
    Select Case CrossUserRevTypeSetting
      Case "Any User"
        ICLADO.ExecNonQuery("UPDATE GridDefinitions " &
                            "SET RevisionLimitStrategy = " & CInt(FlowsheetRevisionLimitStrategy.AnyUser))

        ICLADO.ExecNonQuery("UPDATE GridDefinitionsDRAFT " &
                            "SET RevisionLimitStrategy = " & CInt(FlowsheetRevisionLimitStrategy.AnyUser))
      Case "Any User With Same Staff Type"
        ICLADO.ExecNonQuery("UPDATE GridDefinitions " &
                            "SET RevisionLimitStrategy = " & CInt(FlowsheetRevisionLimitStrategy.OnlyMyStaffType))

        ICLADO.ExecNonQuery("UPDATE GridDefinitionsDRAFT " &
                            "SET RevisionLimitStrategy = " & CInt(FlowsheetRevisionLimitStrategy.OnlyMyStaffType))
      Case "Current User Only"
        ICLADO.ExecNonQuery("UPDATE GridDefinitions " &
                            "SET RevisionLimitStrategy = " & CInt(FlowsheetRevisionLimitStrategy.OnlyMyOwn))

        ICLADO.ExecNonQuery("UPDATE GridDefinitionsDRAFT " &
                            "SET RevisionLimitStrategy = " & CInt(FlowsheetRevisionLimitStrategy.OnlyMyOwn))
    End Select

    '
    '   Delete config settings that have been converted to FlowsheetGridColumnDefinitions entries
    '
    Dim sql As New Text.StringBuilder
    ' Runs only after every read of these settings above; deleting them earlier would leave the
    ' default-value copies and the strategy choices with nothing to read.
    sql.AppendLine(" DELETE FROM settings ")
    sql.AppendLine(" WHERE  setting IN ( 'CardLL', 'CardHL', 'RespLL', 'RespHL', ")
    sql.AppendLine("                     'ApneaDelay', 'O2LL', 'O2HL', 'SystLL', ")
    sql.AppendLine("                     'DiasLL', 'MeanLL', 'AllowIntakesDefault', 'AllowNursingCaresDefault', ")
    sql.AppendLine("                     'AllowAssessmentsDefault', 'FSRevisionRule', 'NPassPath' )  ")

    ICLADO.ExecNonQuery(sql.ToString)

    '
    '   Remove any old views/functions of children, before dropping parent
    '    This list should exactly match list of views that are created to
    '    get comboList values.
    '
    Dim ViewArr() As String = {"NrsAbdomens",
                               "NrsABsActivitys",
                               "NrsABsObservations",
                               "NrsABsStimulations",
                               "NrsBreakdowns",
                               "NrsBreathSounds",
                               "NrsCapRefills",
                               "NrsComfortInterventions",
                               "NrsDevEnvInterventions",
                               "NrsDressings",
                               "NrsEdemas",
                               "NrsFedBy",
                               "NrsFeedingCues",
                               "NrsFeedingInterventions",
                               "NrsFeedingQualities",
                               "NrsFontanels",
                               "NrsHeartSounds",
                               "NrsIVSites",
                               "NrsNasalAssessments",
                               "NrsNeuroActivities",
                               "NrsNeuroMovements",
                               "NrsNeuroReflexes",
                               "NrsNeuroSutures",
                               "NrsOralCares",
                               "NrsOutputsCTCollector1Function",
                               "NrsOutputsCTCollector1Location",
                               "NrsOutputsCTCollector2Function",
                               "NrsOutputsCTCollector2Location",
                               "NrsParentPersons",
                               "NrsParentProvideds",
                               "NrsPeriCare",
                               "NrsPhotoTherapys",
                               "NrsPositions",
                               "NrsRashes",
                               "NrsResiduals",
                               "NrsRespColors",
                               "NrsRespEfforts",
                               "NrsRetractions",
                               "NrsStoolTypes",
                               "NrsSuctionLocations",
                               "NrsSuctionMethods",
                               "NrsSuctionResults",
                               "NrsTempEnvs",
                               "NrsWoundAppearances"}
    ' The list names the same 44 views that the CreateNrsChildView calls below build. They are
    ' dropped before the function because each of them refers to BuildNrsChildTable through CROSS
    ' APPLY. ViewExists is given no transaction here.
    For Each view In ViewArr
      If ViewExists(view, ICLADO.GetConnection, Nothing) Then
        ICLADO.ExecNonQuery("DROP VIEW [" & view & "]")
      End If
    Next

    Dim fnName As String = "BuildNrsChildTable"

    ' The function is dropped and recreated, so the definition below always replaces any earlier
    ' one.
    If FunctionExists(fnName, ICLADO.GetConnection) Then
      ICLADO.ExecNonQuery("DROP FUNCTION [BuildNrsChildTable]")
    End If

    Dim fnSQL As New Text.StringBuilder

    ' Table-valued function that expands a comma-separated list of code IDs into code rows of one
    ' CodeType. For example, ('Position', '12,7') returns the NursingFlowSheetCodes rows with IDs
    ' 12 and 7 of type Position, each with its Code and CodeDescription.
    fnSQL.AppendLine(" CREATE FUNCTION [dbo].[BuildNrsChildTable] ( ")
    fnSQL.AppendLine("   @codeType VARCHAR(50), ")
    fnSQL.AppendLine("   @string   VARCHAR(500) ")
    fnSQL.AppendLine(" ) ")
    fnSQL.AppendLine(" RETURNS @output TABLE ( ")
    fnSQL.AppendLine("   FSCodeID      INT, ")
    fnSQL.AppendLine("   FSCode        VARCHAR(50), ")
    fnSQL.AppendLine("   FSDescription VARCHAR(200)) ")
    fnSQL.AppendLine("   BEGIN ")
    ' A NULL or all-blank string returns an empty table, so under CROSS APPLY that parent row is
    ' left out of its child view.
    fnSQL.AppendLine("       IF @string IS NULL ")
    fnSQL.AppendLine("         RETURN ")
    fnSQL.AppendLine("  ")
    fnSQL.AppendLine("       SET @string = Ltrim(Rtrim(@string)) ")
    fnSQL.AppendLine("  ")
    fnSQL.AppendLine("       IF Len(@string) = 0 ")
    fnSQL.AppendLine("         RETURN ")
    fnSQL.AppendLine("  ")
    fnSQL.AppendLine("       DECLARE @delimiter CHAR(1) ")
    fnSQL.AppendLine("  ")
    fnSQL.AppendLine("       SET @delimiter = ',' ")
    fnSQL.AppendLine("  ")
    fnSQL.AppendLine("       DECLARE @start INT, ")
    fnSQL.AppendLine("               @end   INT ")
    fnSQL.AppendLine("  ")
    ' @start marks the beginning of the current piece and @end the next comma, or 0 when there is
    ' none.
    fnSQL.AppendLine("       SELECT @start = 1, ")
    fnSQL.AppendLine("              @end = Charindex(@delimiter, ")
    fnSQL.AppendLine("                               @string) ")
    fnSQL.AppendLine("  ")
    fnSQL.AppendLine("       DECLARE @currentInternalCode INT ")
    fnSQL.AppendLine("  ")
    ' Trace for '12,7' (length 4): start 1 and end 3 take '12'; then start 4, CHARINDEX finds no
    ' further comma, end becomes 5 and '7' is taken; start 6 is past the length, so the loop
    ' stops. A trailing comma, as in '12,', ends the loop without an empty final piece.
    fnSQL.AppendLine("       WHILE @start < Len(@string) + 1 ")
    fnSQL.AppendLine("         BEGIN ")
    fnSQL.AppendLine("             IF @end = 0 ")
    fnSQL.AppendLine("               SET @end = Len(@string) + 1 ")
    fnSQL.AppendLine("  ")
    ' Each piece is trimmed and cast to INT. A piece that is not a whole number makes the CAST
    ' fail and with it the query reading the view. An empty piece, such as the one between two
    ' adjacent commas, casts to 0.
    fnSQL.AppendLine("             SET @currentInternalCode = Cast(Ltrim(Rtrim(Substring(@string, ")
    fnSQL.AppendLine("                                                                   @start, ")
    fnSQL.AppendLine("                                                                   @end - @start))) AS INT) ")
    fnSQL.AppendLine("  ")
    ' Only a code of the requested type with that ID produces a row, so IDs with no matching code
    ' add nothing.
    fnSQL.AppendLine("             INSERT INTO @output ")
    fnSQL.AppendLine("             SELECT NursingFlowsheetCodeID, ")
    fnSQL.AppendLine("                    Code, ")
    fnSQL.AppendLine("                    CodeDescription ")
    fnSQL.AppendLine("             FROM   NursingFlowSheetCodes ")
    fnSQL.AppendLine("             WHERE  CodeType = @codeType ")
    fnSQL.AppendLine("                    AND NursingFlowsheetCodeID = @currentInternalCode ")
    fnSQL.AppendLine("  ")
    fnSQL.AppendLine("             SET @start = @end + 1 ")
    fnSQL.AppendLine("             SET @end = Charindex(@delimiter, ")
    fnSQL.AppendLine("                                  @string, ")
    fnSQL.AppendLine("                                  @start) ")
    fnSQL.AppendLine("         END ")
    fnSQL.AppendLine("  ")
    fnSQL.AppendLine("       RETURN ")
    fnSQL.AppendLine("   END  ")

    ICLADO.ExecNonQuery(fnSQL.ToString)

    'Create NrsABs children views
    CreateNrsChildView("NrsABs", "NrsABsActivitys", "Activity", "ABsActivity", "ABsActivityCodeID")
    ' Arguments are the parent table, the view name, the suffix after "Internal", the
    ' NursingFlowsheetCodes CodeType and the name given to FSCodeID. This view expands
    ' NrsABs.InternalObservation with code type ABsObservation.
    CreateNrsChildView("NrsABs", "NrsABsObservations", "Observation", "ABsObservation", "ABsObservationCodeID")
    CreateNrsChildView("NrsABs", "NrsABsStimulations", "Stimulation", "Stimulation", "ABsStimulationCodeID")

    'Create NrsAssessCVResps children views
    CreateNrsChildView("NrsAssessCVResps", "NrsCapRefills", "CVCapillaryRefill", "CapillaryRefill", "RefillCodeID")
    ' NrsAssessCVResps feeds six views, one per list column, each with its own code type and code
    ' column name.
    CreateNrsChildView("NrsAssessCVResps", "NrsHeartSounds", "CVHeartSounds", "HeartSounds", "HeartSoundCodeID")
    CreateNrsChildView("NrsAssessCVResps", "NrsBreathSounds", "RespBreathSounds", "BreathSound", "BreathSoundCodeID")
    CreateNrsChildView("NrsAssessCVResps", "NrsRespColors", "RespColor", "Color", "ColorCodeID")
    CreateNrsChildView("NrsAssessCVResps", "NrsRespEfforts", "RespEffort", "Effort", "EffortCodeID")
    CreateNrsChildView("NrsAssessCVResps", "NrsRetractions", "RespRetractions", "Retraction", "RetractionCodeID")

    'Create NrsAssessments children views
    CreateNrsChildView("NrsAssessments", "NrsAbdomens", "GiAbdomen", "Abdomen", "AbdomenCodeID")
    ' NrsAssessments feeds nine views. The Internal copies of IntBreakdownText and IntRashText
    ' must hold comma-separated integers for the CAST in BuildNrsChildTable to succeed.
    CreateNrsChildView("NrsAssessments", "NrsBreakdowns", "IntBreakdownText", "Breakdown", "BreakdownCodeID")
    CreateNrsChildView("NrsAssessments", "NrsEdemas", "IntEdema", "Edema", "EdemaCodeID")
    CreateNrsChildView("NrsAssessments", "NrsRashes", "IntRashText", "Rash", "RashCodeID")
    CreateNrsChildView("NrsAssessments", "NrsNeuroActivities", "NeuroActivity", "Activity", "ActivityCodeID")
    CreateNrsChildView("NrsAssessments", "NrsFontanels", "NeuroFontanel", "Fontanel", "FontanelCodeID")
    CreateNrsChildView("NrsAssessments", "NrsNeuroMovements", "NeuroMovements", "NeuroMovements", "MovementCodeID")
    CreateNrsChildView("NrsAssessments", "NrsNeuroReflexes", "NeuroReflexes", "NeuroReflexes", "ReflexCodeID")
    CreateNrsChildView("NrsAssessments", "NrsNeuroSutures", "NeuroSutures", "NeuroSutures", "SuturesCodeID")

    'Create NrsEnvironments children views
    CreateNrsChildView("NrsEnvironments", "NrsDevEnvInterventions", "DevEnvText", "DevEnvIntervention", "DevEnvInterventionCodeID")
    ' Both NrsEnvironments views read Internal copies of *Text columns with the same integer-list
    ' requirement.
    CreateNrsChildView("NrsEnvironments", "NrsPhotoTherapys", "PhototherapyText", "PhotoTherapy", "PhotoTherapyCodeID")

    'Create NrsIntakes children views
    CreateNrsChildView("NrsIntakes", "NrsFedBy", "FedBy", "FedBy", "FedByCodeID")
    ' NrsIntakes feeds five views. FedBy's view and column share the name FedBy, so its view is
    ' NrsFedBy rather than a plural name.
    CreateNrsChildView("NrsIntakes", "NrsFeedingCues", "FeedingCues", "FeedingCues", "CueCodeID")
    CreateNrsChildView("NrsIntakes", "NrsFeedingInterventions", "FeedingInterventions", "FeedingInterventions", "InterventionCodeID")
    CreateNrsChildView("NrsIntakes", "NrsFeedingQualities", "FeedingQualities", "FeedingQualities", "QualityCodeID")
    CreateNrsChildView("NrsIntakes", "NrsResiduals", "ResidualsText", "Residual", "ResidualCodeID")

    'Create NrsIVEntries children views
    CreateNrsChildView("NrsIVEntries", "NrsIVSites", "Site", "IVSite", "IVSiteCodeID")

    'Create NrsNursingCares children views
    CreateNrsChildView("NrsNursingCares", "NrsOralCares", "OralCaresID", "OralCares", "OralCareCodeID")
    ' NrsNursingCares feeds the oral-care and position views; the oral-care view reads
    ' InternalOralCaresID.
    CreateNrsChildView("NrsNursingCares", "NrsPositions", "Position", "Position", "PositionCodeID")

    'Create NrsOutputs children views
    CreateNrsChildView("NrsOutputs", "NrsOutputsCTCollector1Function", "CTCollector1Function", "ChestTubeFunction", "FlowsheetCodeID")
    ' The four chest-tube collector views share two code types, and all of them name their code
    ' column FlowsheetCodeID.
    CreateNrsChildView("NrsOutputs", "NrsOutputsCTCollector1Location", "CTCollector1Location", "ChestTubeLocation", "FlowsheetCodeID")
    CreateNrsChildView("NrsOutputs", "NrsOutputsCTCollector2Function", "CTCollector2Function", "ChestTubeFunction", "FlowsheetCodeID")
    CreateNrsChildView("NrsOutputs", "NrsOutputsCTCollector2Location", "CTCollector2Location", "ChestTubeLocation", "FlowsheetCodeID")
    CreateNrsChildView("NrsOutputs", "NrsPeriCare", "PeriCare", "PeriCares", "CareCodeID")
    CreateNrsChildView("NrsOutputs", "NrsStoolTypes", "StoolType", "StoolType", "StoolTypeCodeID")

    'Create NrsParentCares children views
    CreateNrsChildView("NrsParentCares", "NrsParentProvideds", "ParentProvidedsText", "ParentCare", "ParentProvidedsCodeID")
    CreateNrsChildView("NrsParentCares", "NrsParentPersons", "Person", "People", "PersonCodeID")

    'Create NrsVitals children views
    CreateNrsChildView("NrsVitals", "NrsNasalAssessments", "NasalAssessmentsID", "NasalAssessments", "NasalAssessmentCodeID")
    ' These four NrsVitals views read the Internal columns for the same four names that the grid
    ' loop appended to the two Trans O2 views.
    CreateNrsChildView("NrsVitals", "NrsSuctionLocations", "SuctionLocation", "O2SuctionLoc", "SuctionLocationCodeID")
    CreateNrsChildView("NrsVitals", "NrsSuctionMethods", "SuctionMethod", "O2SuctionMeth", "SuctionMethodCodeID")
    CreateNrsChildView("NrsVitals", "NrsSuctionResults", "SuctionResultsID", "SuctionResults", "SuctionResultCodeID")

    'Create NrsVitals1 children views
    CreateNrsChildView("NrsVitals1", "NrsComfortInterventions", "ComfortText", "Comfort", "ComfortInterventionCodeID")
    ' Both NrsVitals1 views expose the parent key as NrsVitalsID because of the nrsvitals1 rule in
    ' BuildCreateNrsChildViewQuertyText.
    CreateNrsChildView("NrsVitals1", "NrsTempEnvs", "TempEnvID", "TempEnv", "TempEnvCodeID")

    'Create NrsWounds children views
    CreateNrsChildView("NrsWounds", "NrsWoundAppearances", "Appearance", "WoundAppearance", "WoundAppearanceCodeID")
    ' The NrsWounds views select only OrgID, NrsWoundsID, UpdatedBy, UpdatedOn and the expanded
    ' codes from the parent. They do not depend on the DataDate and DataTime columns that
    ' PostDataMigrationDBChanges drops.
    CreateNrsChildView("NrsWounds", "NrsDressings", "Dressing", "Dressing", "DressingCodeID")

    '
    '  NrsVitals and NrsIvEntries - SatO2PRe, SatO2Post, PulseOx, and FIO2 need to just be greater than zero
    '
    ICLADO.ExecNonQuery("UPDATE ValueRanges SET AbsoluteLowerLimit = 0 WHERE RangeTableName = 'NrsVitals' " &
                        "AND RangeColumnName IN ('O2SatPre','O2SatPost','O2Percent')")
    ' No column filter here: every NrsIVEntries range row gets 0 as its absolute lower limit, in
    ' production and, below, in draft.
    ICLADO.ExecNonQuery("UPDATE ValueRanges SET AbsoluteLowerLimit = 0 WHERE RangeTableName = 'NrsIVEntries' ")

    ' The draft range table gets the same two updates, so both copies carry the same absolute
    ' lower limits.
    ICLADO.ExecNonQuery("UPDATE ValueRangesDRAFT SET AbsoluteLowerLimit = 0 WHERE RangeTableName = 'NrsVitals' " &
                        "AND RangeColumnName IN ('O2SatPre','O2SatPost','O2Percent')")
    ICLADO.ExecNonQuery("UPDATE ValueRangesDRAFT SET AbsoluteLowerLimit = 0 WHERE RangeTableName = 'NrsIVEntries' ")

    '
    '   Update Flowsheet Tab TemperaturePT Inventory item descriptions and set to Inactive
    '
    Dim beginDateForPTRemoval As DateTime = DbDate(ICLADO.ExecScalar("SELECT FeatureImplmentationDateTime " &
                                                                     " FROM FeatureImplementations WHERE FEATURENAME='BodyCooling' "))

    ' The TempPTUnspecified column is looked up separately in draft and production because the two
    ' tables assign their GridColumnIDs from independent identity sequences.
    Dim tempPTUnspecifiedDraftColID As Integer = DbInt(ICLADO.ExecScalar("SELECT GridColumnID FROM GridColumnDefinitionsDRAFT " &
                                                                         "where DbColumnName='TempPTUnspecified'"))

    Dim tempPTUnspecifiedProdColID As Integer = DbInt(ICLADO.ExecScalar("SELECT GridColumnID FROM GridColumnDefinitions " &
                                                                        "where DbColumnName='TempPTUnspecified'"))

    ' The second argument is True for the ID read from the DRAFT table and False for the
    ' production one, so each lookup goes to the table its ID came from.
    Dim tempPTUnSpecColDRAFT As mdlGridColumnDefinition = mdlGridColumnDefinition.GetGridColumnDefinition(tempPTUnspecifiedDraftColID, True)
    Dim tempPTUnSpecColProd As mdlGridColumnDefinition = mdlGridColumnDefinition.GetGridColumnDefinition(tempPTUnspecifiedProdColID, False)

    ' Set column inactive beginning with cutover date for PT
    FlowsheetFunctions.FlowsheetFunctions.MakeColumnInactive(tempPTUnSpecColDRAFT, beginDateForPTRemoval)
    ' Both copies are made inactive from the BodyCooling feature date; the change is persisted
    ' only by the two Commit calls that follow.
    FlowsheetFunctions.FlowsheetFunctions.MakeColumnInactive(tempPTUnSpecColProd, beginDateForPTRemoval)

    tempPTUnSpecColDRAFT.Commit()
    tempPTUnSpecColProd.Commit()

    ' CLear out all old meaningless meds on file from old Flowsheet Meds Screen
    ICLADO.ExecNonQuery("DELETE FROM NursingFlowsheetCodes WHERE CodeType = 'MedTestTiming'")

  End Sub

  ''' <summary>
  ''' Final clean-up after conversion. It removes the NrsWounds date columns, the TaskCodes link
  ''' column and the CopyFields table that ConvertExistingFlowsheetData reads, so it must run after
  ''' that method and cannot be followed by it.
  ''' </summary>
  Public Shared Sub PostDataMigrationDBChanges()
    'Tests, at least in DBPatch for P2K14731 want this index NOT to exist.
    ICLADO.ExecNonQuery(" DROP INDEX IX_NrsWounds ON NrsWounds")
    ' NrsWoundsUpdate matched wounds to care records on DataDate and DataTime; once the wounds
    ' carry NrsNursingCaresID, those columns are removed.
    ICLADO.ExecNonQuery("ALTER TABLE NrsWounds DROP COLUMN DataDate, DataTime")
    ' Read earlier to find the pain and sedation task codes.
    ICLADO.ExecNonQuery("ALTER TABLE TaskCodes DROP COLUMN AssociatedFlowsheetField")
    ' Read earlier when the copy-forward flags were set.
    ICLADO.ExecNonQuery("DROP TABLE CopyFields")
    ' After the rename, the TableExists test in MigrateRTEntries fails, so a rerun of the
    ' conversion skips the RT migration.
    ICLADO.ExecNonQuery("EXEC sp_rename 'RTEntries','svRTEntries'")
  End Sub

  ''' <summary>
  ''' Ensures the entity columns each flowsheet table needs. Every addition is guarded by
  ''' FieldExists, so calling this again for the same table adds nothing, although the NrsIntakes
  ''' branch rebuilds ListIntakes on every call.
  ''' </summary>
  Private Shared Sub AddEntityID(tableName As String)
    Select Case tableName
      ' NrsIVs gets EntityID, EntityIVIDUserAssigned and EntityDateTime, each under its own check,
      ' so a table that already has some of them gets only the missing ones.
      Case "NrsIVs"
        'Already done by P2K13244 db patch. Need for data mod before
        'Clean up components of that table at the end.
        If Not ICLTables.FieldExists(tableName, "EntityID") Then
          ICLADO.ExecNonQuery("ALTER TABLE " & tableName & " ADD EntityID float", False)
        End If
        If Not ICLTables.FieldExists(tableName, "EntityIVIDUserAssigned") Then
          ICLADO.ExecNonQuery("ALTER TABLE " & tableName & " ADD EntityIVIDUserAssigned varchar(9)", False)
        End If
        If Not ICLTables.FieldExists(tableName, "EntityDateTime") Then
          ICLADO.ExecNonQuery("ALTER TABLE " & tableName & " ADD EntityDateTime datetime", False)
        End If

      Case "NrsIntakes"
        If Not ICLTables.FieldExists(tableName, "EntityID") Then
          ' NrsIntakes renames UniqueIntakesID to EntityID instead of adding a float column, so
          ' existing identifiers carry over. The column keeps whatever type UniqueIntakesID had.
          ICLADO.ExecNonQuery("exec sp_rename 'NrsIntakes.UniqueIntakesID','EntityID','COLUMN'", False)
        End If
        If Not ICLTables.FieldExists(tableName, "EntityDateTime") Then
          ICLADO.ExecNonQuery("ALTER TABLE " & tableName & " ADD EntityDateTime datetime", False)
        End If
        'NrsIntakes view might have been changed to exclude UniqueIntakesID column when column was renamed,
        '  Rebuild view to be sure that it includes EntityID and EntityDateTime.
        ExecScalar("DROP VIEW [dbo].[ListIntakes]")
        ' CaloriesConsumed is CaloriesPerOunce × Amount / 30; for example, 24 and 60 give 48. A
        ' NULL in either input gives NULL, and intakes without a matching method or formula still
        ' appear, with those columns NULL through the left joins.
        ExecScalar("CREATE VIEW [dbo].[ListIntakes] AS " &
                   "SELECT     dbo.NrsIntakes.OrgID, dbo.NrsIntakes.NrsIntakesID, dbo.NrsIntakes.PatientID, dbo.NrsIntakes.DataDate, dbo.NrsIntakes.DataTime, " &
                   "  dbo.NrsIntakes.DietID, dbo.NrsIntakes.CaloriesPerOunce, dbo.NrsIntakes.MethodID, dbo.NrsIntakes.Revision, dbo.NrsIntakes.Revised, " &
                   "  dbo.NrsIntakes.Amount, dbo.NrsIntakes.BreastMinutes, dbo.NrsIntakes.ResidualsText, dbo.NrsIntakes.ResidAmount, dbo.NrsIntakes.AdmitID, " &
                   "  dbo.NrsIntakes.UpdatedBy, dbo.NrsIntakes.UpdatedOn, dbo.NrsIntakes.VerifiedBy, dbo.NrsIntakes.VerifiedOn, dbo.NrsIntakes.longcomments, " &
                   "  dbo.NrsIntakes.ProteinGramsPerDeciliter, dbo.NrsIntakes.FatGramsPerDeciliter, dbo.NrsIntakes.FeedingCues, dbo.NrsIntakes.FeedingQualities, " &
                   "  dbo.NrsIntakes.FeedingInterventions, dbo.NrsIntakes.FedBy, dbo.NrsIntakes.EntityID, dbo.NrsIntakes.EntityDateTime , dbo.Formulas.FormulaName, " &
                   "  dbo.Formulas.CaloriesPerOunce AS FormulaCaloriesPerOunce, dbo.FeedingMethods.Description, dbo.FeedingMethods.Type, " &
                   "  dbo.NrsIntakes.CaloriesPerOunce * dbo.NrsIntakes.Amount / 30 AS CaloriesConsumed, dbo.Formulas.MotherMilkPercent, " &
                   "  dbo.Formulas.DonorMilkPercent , dbo.Formulas.FormulaPercent " &
                   "FROM         dbo.NrsIntakes LEFT OUTER JOIN " &
                   "  dbo.FeedingMethods ON dbo.NrsIntakes.MethodID = dbo.FeedingMethods.FeedingMethodID LEFT OUTER JOIN " &
                   "  dbo.Formulas ON dbo.NrsIntakes.DietID = dbo.Formulas.FormulaID " &
                   "")

      ' NrsWounds gets only EntityID; no EntityDateTime is added.
      Case "NrsWounds"
        If Not ICLTables.FieldExists(tableName, "EntityID") Then
          ICLADO.ExecNonQuery("ALTER TABLE " & tableName & " ADD EntityID float", False)
        End If

      ' All other listed tables get both EntityID and EntityDateTime, each under its own check.
      Case Else
        If Not ICLTables.FieldExists(tableName, "EntityID") Then
          ICLADO.ExecNonQuery("ALTER TABLE " & tableName & " ADD EntityID float", False)
        End If
        If Not ICLTables.FieldExists(tableName, "EntityDateTime") Then
          ICLADO.ExecNonQuery("ALTER TABLE " & tableName & " ADD EntityDateTime datetime", False)
        End If
    End Select

  End Sub

  ''' <summary>
  ''' Relinks wounds to care records. It first deletes wounds whose key matches no NrsNursingCares
  ''' row, logging each one, then fills NrsNursingCaresID in batches of 2500. Where a care record
  ''' with Revised = 1 shares its key with one with Revised = 0, the wounds of the Revised = 0
  ''' record are copied to the Revised = 1 record. Everything runs in one transaction, begun here
  ''' when none is open. It always returns True when it finishes; errors are rethrown.
  ''' </summary>
  Private Shared Function NrsWoundsUpdate() As Boolean
    '
    '  1.  Remove any orphaned entries--where the parent Nrs Nursing
    '      Cares record does not exist.  Log detailed data in
    '      upgrade_events table as an audit trail.  The clients should
    '      never be able to see this orphaned record.
    '
    '  2.  For remaining child Wounds records:
    '        For records where DataDate/DataTime matches between Wounds 
    '        record and latest revision of the NrsNursingCares record...
    '           - create new Wounds record for revised record - update plan
    '              wound record dataDate/datetime to match revised record.

    '      NOTE:  There are a couple of other minor data corruption issues
    '        that involved two NrsNursingCares entries having an immediate
    '        child Wounds record with the exact same DataDate/DataTime as the
    '        Parent Nurse care record.  These ambiguities have not been  
    '        addressed or corrected.
    '
    Dim sql As New Text.StringBuilder
    ' A wound counts as orphaned when no NrsNursingCares row shares its OrgID, PatientID, DataDate
    ' and DataTime. The linking step joins on the same four columns, so after these deletions
    ' every remaining wound has at least one match.
    sql.AppendLine(" SELECT NrsWounds.* ")
    sql.AppendLine(" FROM   NrsWounds ")
    sql.AppendLine("        LEFT JOIN NrsNursingCares ")
    sql.AppendLine("               ON NrsWounds.OrgID = NrsNursingCares.OrgID ")
    sql.AppendLine("                  AND NrsWounds.PatientID = NrsNursingCares.PatientID ")
    sql.AppendLine("                  AND NrsWounds.DataDate = NrsNursingCares.DataDate ")
    sql.AppendLine("                  AND NrsWounds.DataTime = NrsNursingCares.DataTime ")
    sql.AppendLine(" WHERE  NrsNursingCares.OrgID IS NULL  ")

    'That was simple, now for the hard part, on to a straight sql repeating
    '  loop for 2500 records each pass.

    'Only have one more step to do, so now just create the simple batch query
    '   for the single step used to repeat the process until no more records
    '   found...
    '   - find the the original records with no replacement.
    '   - find the most recent insert for each original record
    '   - update original record with the dates of the most recent insert

    Dim sqlFirst As New Text.StringBuilder
    ' Links up to 2500 unlinked wounds per execution. For each one, the highest NrsNursingCaresID
    ' among care rows with the same OrgID, PatientID, DataDate and DataTime is taken, so when
    ' several care rows share that key the wound points at the highest ID. TOP has no ORDER BY, so
    ' which 2500 are chosen is not defined.
    With sqlFirst
      .AppendLine(" UPDATE NrsWounds ")
      .AppendLine(" SET    NrsWounds.NrsNursingCaresID = src.LastNrsNursingCaresid ")
      .AppendLine(" FROM   NrsWounds ")
      .AppendLine("        INNER JOIN (SELECT DISTINCT TOP " & 2500 & " drv.orgid, ")
      .AppendLine("                                             drv.NrsWoundsID, ")
      .AppendLine("                                             Max(NrsNursingCares.NrsNursingCaresid) AS LastNrsNursingCaresid ")
      .AppendLine("                    FROM   NrsNursingCares ")
      .AppendLine("                           INNER JOIN (SELECT orgid, ")
      .AppendLine("                                              NrsWoundsID, ")
      .AppendLine("                                              patientid, ")
      .AppendLine("                                              datadate, ")
      .AppendLine("                                              datatime ")
      .AppendLine("                                       FROM   NrsWounds ")
      .AppendLine("                                       WHERE  NrsNursingCaresID IS NULL) AS drv ")
      .AppendLine("                                   ON NrsNursingCares.OrgID = drv.OrgID ")
      .AppendLine("                                      AND NrsNursingCares.PatientID = drv.PatientID ")
      .AppendLine("                                      AND NrsNursingCares.DataDate = drv.DataDate ")
      .AppendLine("                                      AND NrsNursingCares.DataTime = drv.DataTime ")
      .AppendLine("                    GROUP  BY drv.OrgID, ")
      .AppendLine("                              drv.NrsWoundsID) src ")
      .AppendLine("                ON NrsWounds.orgid = src.orgid ")
      .AppendLine("                   AND NrsWounds.NrsWoundsid = src.NrsWoundsid ")
    End With

    'The next Sql will pick up the original unrevised parent NursingCare record that 
    '   has a revised record.  
    'If the actual original with the revised records does NOT have a related wounds record,
    '    but the revised record has a wound record.
    '  This Sql will also pick up all parent records that have no related wounds record

    Dim sqlCheck As New Text.StringBuilder
    ' Finds pairs of care rows with the same key where the Revised = 0 row has linked wounds and
    ' the Revised = 1 row has none. The NOT EXISTS condition drops a pair once its copies exist,
    ' so a later pass does not copy the same wounds again.
    With sqlCheck
      .AppendLine(" SELECT UnrevisedCares.OrgID, ")
      .AppendLine("        RevisedCares.NrsNursingCaresID   AS RevNrsId, ")
      .AppendLine("        UnrevisedCares.NrsNursingCaresID AS CurNrsId ")
      .AppendLine(" FROM   NrsNursingCares RevisedCares ")
      .AppendLine("        INNER JOIN NrsNursingCares UnrevisedCares ")
      .AppendLine("                ON RevisedCares.OrgID = UnrevisedCares.OrgID ")
      .AppendLine("                   AND RevisedCares.PatientID = UnrevisedCares.PatientID ")
      .AppendLine("                   AND RevisedCares.DataDate = UnrevisedCares.DataDate ")
      .AppendLine("                   AND revisedcares.DataTime = UnrevisedCares.DataTime ")
      .AppendLine(" WHERE  RevisedCares.Revised = 1 ")
      .AppendLine("        AND UnrevisedCares.Revised = 0 ")
      .AppendLine("        AND EXISTS (SELECT 1 ")
      .AppendLine("                    FROM   NrsWounds ")
      .AppendLine("                    WHERE  NrsWounds.NrsNursingCaresID = UnrevisedCares.NrsNursingCaresID ")
      .AppendLine("                           AND NrsWounds.OrgID = UnrevisedCares.Orgid) ")
      .AppendLine("        AND NOT EXISTS (SELECT 1 ")
      .AppendLine("                        FROM   NrsWounds ")
      .AppendLine("                        WHERE  nrswounds.NrsNursingCaresID = RevisedCares.NrsNursingCaresID ")
      .AppendLine("                               AND NrsWounds.OrgID = revisedcares.OrgID)  ")
    End With

    'Now for the repeated insert until no record condition is true, so that all
    'disconnect Wounds records have been connected with a parent Care record.
    Dim sqlCheckData As String = "SELECT * FROM NrsWounds WHERE  OrgID = {0} AND NrsNursingCaresID = {1}"


    ' Reuses an open transaction if CnGetTransaction has one; otherwise it begins one and marks
    ' itself as owner with isOuter, so only the owner commits or rolls back.
    Dim tran As IDbTransaction = ICLADO.CnGetTransaction
    Dim isOuter As Boolean = False
    If tran Is Nothing Then
      tran = CnBeginTransaction()
      isOuter = True
    End If

    Try
    '  Delete any records where the parent NursingCares record doesn't exist.
    Dim dt As DataTable = Nothing
    CreateAndFillDt(sql.ToString, dt, tran)
    For Each dr As DataRow In dt.Rows
      Dim RowData As String = ""
      For Each dc As DataColumn In dt.Columns
        ' Builds a text record of every column value for the audit log, with "NULL" as DbStr's
        ' fallback for null values.
        RowData = CCM(RowData, DbStr(dr.Item(dc.ColumnName), "NULL"), ", ")
      Next
      LogUpdateEvents("NrsWounds", "Deleting orphaned NrsWounds entry did not have a parent NrsNursingCares record. Values: " & RowData)
      ' Deletes by OrgID and NrsWoundsID inside the same transaction, after logging the row.
      ICLADO.ExecNonQuery("Delete from NrsWounds where OrgID = " & SQLStr(dr.Item("OrgID")) & " and NrsWoundsID = " & SQLInt(dr.Item("NrsWoundsID")), tran, True)
    Next

    'Correct the child records pointers.
    Dim rowsAffected As Integer = -1
    ' rowsAffected starts at -1 so the loop runs at least once; it repeats while the last batch
    ' was full. For 6000 unlinked wounds the batches are 2500, 2500 and 1000, and the loop stops
    ' after the 1000 batch. For exactly 5000 a third pass updates 0 rows and the loop stops.
    Do While rowsAffected = -1 Or rowsAffected >= 2500
      ICLADO.ExecNonQuery(sqlFirst.ToString, tran, True, rowsAffected)
      ' New wound IDs are assigned from the current maximum plus one. If MAX is 900, the copies
      ' get 901, 902 and so on; the value is recomputed at the start of each pass.
      Dim maxID As Integer = DbInt(ICLADO.ExecScalar("select MAX(NrsWoundsID) from NrsWounds", tran)) + 1
      Dim dt2 As DataTable = Nothing
      CreateAndFillDt(sqlCheck.ToString, dt2, tran)
      For Each dr As DataRow In dt2.Rows
        Dim dtData As DataTable = Nothing
        Dim da As DbDataAdapter = Nothing
        Dim sql3 As String = String.Format(sqlCheckData, SQLStr(dr.Item("OrgID")), SQLInt(dr.Item("CurNrsId")))
        ' Loads the wounds of the Revised = 0 care row (CurNrsId) through an adapter whose
        ' commands come from dacAll, so rows added to a table with the same schema can be inserted
        ' with it.
        CreateDaAndFillDs(da, sql3, GenericADO.DaCommands.dacAll, True, dtData, tran, False)
        Dim newDataTable As DataTable = dtData.Clone
        For Each newRow As DataRow In dtData.Rows
          Dim nr As DataRow = newDataTable.NewRow
          For Each dc As DataColumn In dtData.Columns
            Dim value As Object = Nothing
            ' Each copy gets a fresh NrsWoundsID and points at the Revised = 1 care row
            ' (RevNrsId); every other column is copied unchanged.
            Select Case dc.ColumnName.ToLower
              Case "nrswoundsid"
                value = maxID
              Case "nrsnursingcaresid"
                value = dr.Item("RevNrsId")
              Case Else
                value = newRow.Item(dc.ColumnName)
            End Select
            nr.Item(dc.ColumnName) = value
          Next
          newDataTable.Rows.Add(nr)
          maxID += 1
        Next
        ' The new rows are in the Added state, so Update sends them to the adapter's insert
        ' command.
        da.Update(newDataTable)
      Next

    Loop

    ' Commits only a transaction begun here; an outer caller's transaction is left for the caller
    ' to finish.
    If isOuter Then
      tran.Commit()
      tran = Nothing
    End If
    Catch
      ' Rolls back and disposes only a transaction begun here, then rethrows so the caller sees
      ' the original error.
      If isOuter AndAlso tran IsNot Nothing Then
        tran.Rollback()
        tran.Dispose()
      End If
      Throw
    End Try

    Return True
  End Function

  ''' <summary>
  ''' Copies RT values from RTEntries onto the matching InfantO2TherapyRunDetails rows and records
  ''' the outcome in a new Migrated flag on each RTEntries row. It updates only existing detail
  ''' rows; it never inserts new ones. All changes happen in one transaction that is committed at
  ''' the end.
  ''' </summary>
  Private Shared Sub MigrateRTEntries()

    '   This step will move relevant data from the RTEntries table to the 
    '      new O2 Details table.
    '
    '   NOTE:  This RTEntries data migration is only an aid.  The user must 
    '          still manually perform verification.  Using automated mapping
    '          of data from one table to another is not a sufficient 
    '          substitute for NOC staff going in to verify and add data 
    '          corresponding to RT data entry.
    '
    '   Now for the RT entries table data..
    Dim tran As IDbTransaction = Nothing
    ' Migrated doubles as a marker that the migration has run, because its presence skips this
    ' whole block.
    If ICLTables.TableExists("RTEntries") AndAlso
       Not ICLTables.FieldExists("RTEntries", "Migrated") Then
      Dim cn As IDbConnection = GetConnection()
      tran = CnBeginTransaction(cn)
      If Not ICLTables.FieldExists("RTEntries", "Migrated") Then
        ' The new column is nullable with a default, and adding such a column leaves existing rows
        ' NULL rather than 0. That is why the select below accepts both Migrated = 0 and Migrated
        ' IS NULL.
        ExecNonQuery("ALTER TABLE RTEntries ADD Migrated bit default 0",
                     tran, 600)
      End If

      '   First go through and create new O2 Therapy rows for all RT
      '     Entries.  Also add any member data that has values that can
      '     be moved into existing O2 Therapy entries.

      '   Also update all corresponding revised RTEntries rows to have 
      '     corresponding revision number.

      'Create the recordset of RTEntries records
      Dim selectRTEntriesSQL As String _
           = "SELECT * FROM RTEntries WHERE Migrated = 0 OR Migrated IS NULL " &
             "ORDER BY DataDate, DataTime, Revision"
      Dim dtRTEntries As DataTable = Nothing
      Dim da0 As DbDataAdapter = Nothing
      ' Loads the pending entries in date, time and revision order through an adapter, so the
      ' Migrated flags set below can be written back in one Update.
      CreateDaAndFillDs(da0, selectRTEntriesSQL, GenericADO.DaCommands.dacAll,
                        True, dtRTEntries, tran, False)
      Const updateStatement As String = "UPDATE InfantO2TherapyRunDetails SET "
      Dim setClause As String = ""

      ' Placeholder tokens are replaced with the quoted values of each entry. R_Revision and
      ' R_Revised are different tokens and neither contains the other, so the Replace calls cannot
      ' change each other's text.
      Const pkWhereClause As String =
            " WHERE OrgID = R_ORGID And PatientID = R_PatientID " &
            "and DataDate = R_DataDate AND DataTime = R_DataTime " &
            "AND Revision = R_Revision AND Revised = R_Revised"

      Dim whereClause As String = pkWhereClause
      Dim PKhandledColumns() As String = {"OrgID",
                                          "RTEntryID",
                                          "AdmitID",
                                          "PatientID",
                                          "DataDate",
                                          "DataTime",
                                          "Revised",
                                          "Revision",
                                          "UpdatedBy",
                                          "UpdatedOn"}
      'create arrays to hold each field data type.
      Dim CharData() As String = {"AnteriorApicalLeft",
                                  "AnteriorBasalLeft",
                                  "PosteriorApicalLeft",
                                  "PosteriorBasalLeft",
                                  "AnteriorApicalRight",
                                  "AnteriorBasalRight",
                                  "PosteriorApicalRight",
                                  "PosteriorBasalRight",
                                  "Comments",
                                  "Respirations"}

      Dim bitData() As String = {"MDI", "MedNeb"}

      Dim intData() As String = {"NextRTCheckIn", "VTExpCalc"}

      Dim dtData() As String = {"CircuitChangeDate"}

      ' whereClause and setClause are reset for every entry, so values from one entry never leak
      ' into the next update.
      For Each dr As DataRow In dtRTEntries.Rows

        '
        '  Handle the parent records - Must be create new entry
        '
        '  First handle any data in RTEntry row
        '
        whereClause = pkWhereClause
        setClause = ""

        ' Collects only non-null values, formatting each by its type list. An entry with Comments
        ' 'x' and MDI true gives a SET clause joining Comments = 'x' and MDI = 1 with commas. The
        ' formatting depends on SQLStr, SQLBool, SQLInt and SQLDateTime.
        For Each column As String In CharData
          If Not IsDBNull(dr.Item(column)) Then
            setClause = CCM(setClause,
                            column & " = " & SQLStr(dr.Item(column)),
                            ",")
          End If
        Next

        For Each column As String In bitData
          If Not IsDBNull(dr.Item(column)) Then
            setClause = CCM(setClause,
                            column & " = " & SQLBool(dr.Item(column), True),
                            ",")
          End If
        Next

        For Each column As String In intData
          If Not IsDBNull(dr.Item(column)) Then
            setClause = CCM(setClause,
                            column & " = " & SQLInt(dr.Item(column)),
                            ",")
          End If
        Next

        For Each column As String In dtData
          If Not IsDBNull(dr.Item(column)) Then
            setClause = CCM(setClause,
                            column & " = " & SQLDateTime(dr.Item(column), True),
                            ",")
          End If
        Next

        ' Entries with no non-null value in any listed column run no update and keep Migrated
        ' unset.
        If setClause <> "" Then
          'An Update statement is required
          '  Fill in where clause
          whereClause = whereClause.Replace("R_ORGID", SQLStr(dr.Item("OrgID")))
          whereClause = whereClause.Replace("R_PatientID", SQLInt(dr.Item("PatientID")))
          whereClause = whereClause.Replace("R_DataDate", SQLDate(dr.Item("DataDate"), True))
          whereClause = whereClause.Replace("R_DataTime", SQLStr(dr.Item("DataTime")))
          whereClause = whereClause.Replace("R_Revision", SQLInt(dr.Item("Revision")))
          whereClause = whereClause.Replace("R_Revised", SQLBool(dr.Item("Revised"), True))

          Dim otherUpdatesql As String = updateStatement & setClause & whereClause
          Dim thisComm As IDbCommand = GetConnection.CreateCommand
          thisComm.CommandText = otherUpdatesql
          thisComm.Transaction = tran

          ' Migrated is true only when exactly one detail row matched the full key. No match, or
          ' more than one match, marks the entry false.
          If thisComm.ExecuteNonQuery = 1 Then
            dr.Item("Migrated") = True
          Else
            dr.Item("Migrated") = False
          End If
        End If
      Next

      ' Writes the Migrated flags back before the transaction commits, so the flags and the detail
      ' updates become visible together.
      Dim r As Integer = da0.Update(dtRTEntries)
      tran.Commit()

    End If


    '
    '  The corresponding revised/history RTEntries records are not transferred.
    '  Apparently they don't show up on the printout, which means that as a history
    '  tracking thing, they are not important.
    '

  End Sub

  ''' <summary>
  ''' Converts the NrsIVMedications child rows into a comma-separated MedicationGivenIDs column on
  ''' NrsIVs, keeps the old table under the name SVNrsIVMedications, and creates a view named
  ''' NrsIVMedications that expands the column back into rows. The steps must run in this order
  ''' because the concatenating function reads the table by its old name.
  ''' </summary>
  Private Shared Sub NrsIvsMedications_Convert()
    '
    '   Create MedicationGivenIDs column in NrsIvs table
    '
    ICLADO.ExecNonQuery("ALTER TABLE NrsIVs ADD MedicationGivenIDs [VARCHAR](500) NULL")

    '
    '   Create user defined function to concatenate all of the NrsIvMedications all of the
    '      MedicationGivenIDs relating to a specific NrsIVsID separated by a comma.  Update
    '      all NrsIvs records with these comma separated MedicationGivenIDs string.
    '
    Dim sql As New Text.StringBuilder
    ' Returns the medication IDs of one NrsIVs row joined with commas. STR renders a float as a
    ' right-aligned ten-character string and LTRIM removes the padding, so IDs 101 and 205 give
    ' '101,205'. With no rows, @listStr stays NULL and NULL is returned.
    sql.AppendLine(" CREATE FUNCTION [dbo].[ConcatenateNrsIvMedications] ( ")
    sql.AppendLine("   @orgID    VARCHAR(9), ")
    sql.AppendLine("   @NrsIVsID FLOAT ")
    sql.AppendLine(" ) ")
    sql.AppendLine(" RETURNS VARCHAR(500) ")
    sql.AppendLine("   BEGIN ")
    sql.AppendLine("       DECLARE @listStr VARCHAR(500) ")
    ' COALESCE puts a comma in front of every value except the first, because @listStr is still
    ' NULL when the first row is read. No ORDER BY is given, so the order of the IDs is not
    ' defined.
    sql.AppendLine("       SELECT @listStr = COALESCE(@listStr+',', '') ")
    sql.AppendLine("                         + Ltrim(Str(NrsIVMedications.MedicationGivenID)) ")
    sql.AppendLine("       FROM   NrsIVMedications ")
    sql.AppendLine("       WHERE  OrgID = @orgID ")
    sql.AppendLine("              AND NrsIVsID = @NrsIVsID ")
    sql.AppendLine("       RETURN @listStr ")
    sql.AppendLine("   END ")

    ICLADO.ExecNonQuery(sql.ToString)

    'This execNonQuery does the update of the MedicationGivenIDs columns in the NrsIvs table
    '  using the udf above
    ICLADO.ExecNonQuery("UPDATE NrsIVs " &
                        "SET NrsIVs.MedicationGivenIDs = dbo.ConcatenateNrsIvMedications(NrsIVs.orgid, NrsIVs.nrsivsid) ",
                        ICLADO.CnGetTransaction,
                        600)

    ' Runs after the UPDATE because ConcatenateNrsIvMedications reads NrsIVMedications by name.
    ' After the rename, that name belongs to the view created below.
    ICLADO.ExecNonQuery(" EXEC sp_rename 'NrsIVMedications', 'SVNrsIVMedications' ")

    '
    '   Create a user defined function that builds a child table relating to NrsIvsID foreign key.
    '      Use this function to populate the new NrsIvMedications view table.
    '
    Dim sql2 As New Text.StringBuilder
    ' Expands an org's comma-separated medication IDs back into rows, adding the medication code,
    ' brand and generic names. A NULL string makes LEN return NULL, so the WHILE test is not true
    ' and an empty table is returned.
    sql2.AppendLine(" CREATE FUNCTION [dbo].[BuildNrsIVMedicationsChildTable] ( ")
    sql2.AppendLine("   @orgID  VARCHAR(9), ")
    sql2.AppendLine("   @string VARCHAR(500) ")
    sql2.AppendLine(" ) ")
    sql2.AppendLine(" RETURNS @output TABLE ( ")
    sql2.AppendLine("   MedicationGivenID FLOAT, ")
    sql2.AppendLine("   MedicationCodeID  VARCHAR(20), ")
    sql2.AppendLine("   BrandName         VARCHAR(40), ")
    sql2.AppendLine("   GenericName       VARCHAR(40)) ")
    sql2.AppendLine("   BEGIN ")
    sql2.AppendLine("       DECLARE @delimiter CHAR(1), ")
    sql2.AppendLine("               @start     INT, ")
    sql2.AppendLine("               @end       INT ")
    sql2.AppendLine("       SET @delimiter = ',' ")
    sql2.AppendLine("       SELECT @start = 1, ")
    sql2.AppendLine("              @end = Charindex(@delimiter, @string) ")
    sql2.AppendLine("       WHILE @start < Len(@string) + 1 ")
    sql2.AppendLine("         BEGIN ")
    sql2.AppendLine("             IF @end = 0 ")
    sql2.AppendLine("               SET @end = Len(@string) + 1 ")
    sql2.AppendLine("             INSERT INTO @output ")
    sql2.AppendLine("             SELECT InfantMedications.MedicationGivenID, ")
    sql2.AppendLine("                    MedicationCodes.MedicationCodeID, ")
    sql2.AppendLine("                    MedicationCodes.BrandName, ")
    sql2.AppendLine("                    MedicationCodes.GenericName ")
    sql2.AppendLine("             FROM   InfantMedications ")
    sql2.AppendLine("                    LEFT JOIN MedicationCodes ")
    sql2.AppendLine("                           ON InfantMedications.MedicationCodeID = MedicationCodes.MedicationCodeID ")
    sql2.AppendLine("             WHERE  orgid = @orgID ")
    ' Each trimmed piece is compared with the float MedicationGivenID through implicit conversion.
    ' The left join keeps a medication whose code has no MedicationCodes row, leaving its names
    ' NULL.
    sql2.AppendLine("                    AND InfantMedications.MedicationGivenID = Ltrim(Rtrim(Substring(@string, @start, @end - @start))) ")
    sql2.AppendLine("             SET @start = @end + 1 ")
    sql2.AppendLine("             SET @end = Charindex(@delimiter, @string, @start) ")
    sql2.AppendLine("         END ")
    sql2.AppendLine("       RETURN ")
    sql2.AppendLine("   END ")

    ICLADO.ExecNonQuery(sql2.ToString)

    Dim sql3 As New Text.StringBuilder
    ' Takes the renamed table's old name and exposes OrgID, NrsIVsID, MedicationGivenID, AdmitID,
    ' UpdatedBy and UpdatedOn from NrsIVs, plus the code and both names.
    sql3.AppendLine(" CREATE VIEW [NrsIVMedications] ")
    sql3.AppendLine(" AS ")
    sql3.AppendLine("   SELECT NrsIVs.OrgID, ")
    sql3.AppendLine("          NrsIVs.NrsIVsID, ")
    sql3.AppendLine("          ChildTable.MedicationGivenID, ")
    sql3.AppendLine("          NrsIVs.AdmitID, ")
    sql3.AppendLine("          NrsIVs.UpdatedBy, ")
    sql3.AppendLine("          NrsIVs.UpdatedOn, ")
    sql3.AppendLine("          ChildTable.MedicationCodeID, ")
    sql3.AppendLine("          ChildTable.BrandName, ")
    sql3.AppendLine("          ChildTable.GenericName ")
    sql3.AppendLine("   FROM   NrsIVs ")
    ' CROSS APPLY leaves out NrsIVs rows whose MedicationGivenIDs is NULL or matches no
    ' medication.
    sql3.AppendLine("          CROSS APPLY BuildNrsIVMedicationsChildTable(NrsIVs.OrgID, NrsIVs.MedicationGivenIDs) AS ChildTable ")

    ICLADO.ExecNonQuery(sql3.ToString)
  End Sub

  ''' <summary>
  ''' Writes one row to UpgradeEvents on the current transaction, if there is one, so the log
  ''' entries commit or roll back with the changes they describe. NrsWoundsUpdate and the number
  ''' conversion use it to record deleted, truncated and rounded values.
  ''' </summary>
  Public Shared Sub LogUpdateEvents(ByVal EventType As String, ByVal EventDesc As String)

    ICLADO.ExecNonQuery("INSERT INTO [UpgradeEvents] " &
                        "( [EventType], [EventDesc] ) " &
                        "VALUES " &
                        "( " & SQLStr(EventType) & ", " & SQLStr(EventDesc) & " )", CnGetTransaction)

  End Sub

End Class
End Namespace
