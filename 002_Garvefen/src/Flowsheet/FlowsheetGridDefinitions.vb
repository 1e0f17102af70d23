' Caches the flowsheet grid layouts read from the database, keyed by table name. Each grid row
' gets its splits, and each split gets its columns. There is a live set and a DRAFT set, built the
' same way from parallel DRAFT tables. Each set loads on the first read of its property while its
' field is Nothing, and ClearDefinitions drops both. Both loaders end by wiring fixed parent/child
' links that read both dictionaries, so loading either set also loads the other.
Option Strict Off
Option Explicit On
Imports System.Data.Common
Namespace Flowsheet
Public Class FlowsheetGridDefinitions

    ''' <summary>
    ''' Gets/Sets the grid definitons collection
    '''   key = Table name
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared _gridDefinitions As Dictionary(Of String, mdlGridDefinition)
    Private Shared _gridDRAFTDefinitions As Dictionary(Of String, mdlGridDefinition)

    Public Shared Property gridDefinitions() As Dictionary(Of String, mdlGridDefinition)
        Get
            ' A Nothing field is the only trigger to load, so setting Nothing through the setter
            ' or ClearDefinitions forces a reload on the next read.
            If _gridDefinitions Is Nothing Then
                LoadDefinitionsFromDatabase()
            End If
            Return _gridDefinitions
        End Get
        Set(ByVal Value As Dictionary(Of String, mdlGridDefinition))
            _gridDefinitions = Value
        End Set
    End Property

    Public Shared Property gridDRAFTDefinitions() As Dictionary(Of String, mdlGridDefinition)
        Get
            If _gridDRAFTDefinitions Is Nothing Then
                LoadDRAFTDefinitionsFromDatabase()
            End If
            Return _gridDRAFTDefinitions
        End Get
        Set(ByVal Value As Dictionary(Of String, mdlGridDefinition))
            _gridDRAFTDefinitions = Value
        End Set
    End Property

    ''' <summary>
    ''' Only drops the references. The next read of either property reloads from the database, and
    ''' because each load pulls in the other set, both come back together.
    ''' </summary>
    Public Shared Sub ClearDefinitions()
        _gridDefinitions = Nothing
        _gridDRAFTDefinitions = Nothing
    End Sub

    ''' <summary>
    ''' Load all the grid definitions, get/set triggers the load
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub LoadDefinitionsFromDatabase()
        ' This is assigned before the connection check, so the getter sees a non-null value from
        ' here on. That stops the nested draft load from re-entering this method. If the
        ' connection fails, this empty dictionary stays and later reads return it until
        ' ClearDefinitions.
        gridDefinitions = New Dictionary(Of String, mdlGridDefinition)

        Dim dsDefinitions As New DataSet
        Dim sql As String
        Dim dbGD As DbDataAdapter = Nothing

        If ICLADO.EnsureCnOpen() Then
            'Get grid definitions
            sql = "SELECT * FROM GridDefinitions ORDER BY TabID, OrderWithinTab "
            ' All three tables share one DataSet under fixed table names. The ORDER BY clauses set
            ' row order, which the loops and unsorted views below follow.
            CreateDaAndFillDs(dbGD, sql, DaCommands.dacAll, True, dsDefinitions, "GridDefinitions")

            sql = "SELECT * FROM GridSplitDefinitions ORDER BY GridID, SortOrder"
            Dim dbSD As DbDataAdapter = Nothing
            CreateDaAndFillDs(dbSD, sql, DaCommands.dacAll, True, dsDefinitions, "GridSplitDefinitions")

            sql = "SELECT * FROM GridColumnDefinitions ORDER BY GridID, SplitIndex"
            Dim dbCD As DbDataAdapter = Nothing
            CreateDaAndFillDs(dbCD, sql, DaCommands.dacAll, True, dsDefinitions, "GridColumnDefinitions")

            For Each rowDef As DataRow In dsDefinitions.Tables("GridDefinitions").Rows
                ' Every grid definition gets the same grid adapter. False marks these as live,
                ' where the draft loader passes True.
                Dim gd As New mdlGridDefinition(rowDef, dbGD, False)
                'Get the split definitons for this grid
                Dim dvSplitDef As New DataView(dsDefinitions.Tables("GridSplitDefinitions"))
                ' A fresh view per grid keeps filters separate. GridID 7 gives the filter GridID =
                ' 7, so only that grid's splits are passed on.
                dvSplitDef.RowFilter = "GridID = " & DbInt(rowDef("GridID"))
                gd.Splits = New mstGridSplitDefinition(dbSD, dvSplitDef)
                For Each splitDef As mdlGridSplitDefinition In gd.Splits
                    'Get the column defintions for this split
                    Dim dvColumnDef As New DataView(dsDefinitions.Tables("GridColumnDefinitions"))
                    ' Columns must match both grid and split, e.g. GridID = 7 AND SplitID = 2, so
                    ' another grid's split with the same SplitID is not picked up.
                    dvColumnDef.RowFilter = "GridID = " & DbInt(rowDef("GridID")) & " AND SplitID = " & splitDef.FieldInt("SplitID")
                    splitDef.Columns = New mstGridColumnDefinition(dbCD, dvColumnDef, False)
                Next
                'Add columns with -1 split id
                Dim dvNonSplitColumns As New DataView(dsDefinitions.Tables("GridColumnDefinitions"))
                dvNonSplitColumns.RowFilter = "GridID = " & DbInt(rowDef("GridID")) & " AND SplitID = -1"
                ' Columns with SplitID -1 match no split in the loop above, so they are collected
                ' here instead.
                gd.ColumnDefinitionsCurrentlyInactive = New mstGridColumnDefinition(dbCD, dvNonSplitColumns, False)

                ' Dictionary.Add throws if two grid rows share a TableName, which stops the load
                ' part way.
                gridDefinitions.Add(DbStr(rowDef("TableName")), gd)
            Next
            ' Runs after every grid is added, because it looks up fixed table names by key.
            SetupParentChildGridRelationships()
        Else
            Throw New ExceptionDBUnavailable(ICLADO.GetConnection)
        End If


    End Sub

    ''' <summary>
    ''' Load Draft grid definitions - typically only used during definition modification
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared Sub LoadDRAFTDefinitionsFromDatabase()
        ' Mirrors the live loader against the DRAFT tables, reusing the same DataSet table names.
        ' Assigning first keeps the nested live load from re-entering here.
        gridDRAFTDefinitions = New Dictionary(Of String, mdlGridDefinition)

        Dim dsDefinitions As New DataSet
        Dim sql As String
        Dim dbGD As DbDataAdapter = Nothing

        If ICLADO.EnsureCnOpen() Then
            'Get grid definitions
            sql = "SELECT * FROM GridDefinitionsDRAFT ORDER BY TabID, OrderWithinTab "
            CreateDaAndFillDs(dbGD, sql, DaCommands.dacAll, True, dsDefinitions, "GridDefinitions")

            sql = "SELECT * FROM GridSplitDefinitionsDRAFT ORDER BY GridID, SortOrder"
            Dim dbSD As DbDataAdapter = Nothing
            CreateDaAndFillDs(dbSD, sql, DaCommands.dacAll, True, dsDefinitions, "GridSplitDefinitions")

            sql = "SELECT * FROM GridColumnDefinitionsDRAFT ORDER BY GridID, SplitIndex"
            Dim dbCD As DbDataAdapter = Nothing
            CreateDaAndFillDs(dbCD, sql, DaCommands.dacAll, True, dsDefinitions, "GridColumnDefinitions")

            For Each rowDef As DataRow In dsDefinitions.Tables("GridDefinitions").Rows
                Dim gd As New mdlGridDefinition(rowDef, dbGD, True)
                'Get the split definitons for this grid
                Dim dvSplitDef As New DataView(dsDefinitions.Tables("GridSplitDefinitions"))
                dvSplitDef.RowFilter = "GridID = " & DbInt(rowDef("GridID"))
                gd.Splits = New mstGridSplitDefinition(dbSD, dvSplitDef)
                For Each splitDef As mdlGridSplitDefinition In gd.Splits
                    'Get the column defintions for this split
                    Dim dvColumnDef As New DataView(dsDefinitions.Tables("GridColumnDefinitions"))
                    dvColumnDef.RowFilter = "GridID = " & DbInt(rowDef("GridID")) & " AND SplitID = " & splitDef.FieldInt("SplitID")
                    splitDef.Columns = New mstGridColumnDefinition(dbCD, dvColumnDef, True)
                Next
                'Add columns with -1 split id
                Dim dvNonSplitColumns As New DataView(dsDefinitions.Tables("GridColumnDefinitions"))
                dvNonSplitColumns.RowFilter = "GridID = " & DbInt(rowDef("GridID")) & " AND SplitID = -1"
                gd.ColumnDefinitionsCurrentlyInactive = New mstGridColumnDefinition(dbCD, dvNonSplitColumns, True)

                gridDRAFTDefinitions.Add(DbStr(rowDef("TableName")), gd)
            Next
            SetupParentChildGridRelationships()
        Else
            Throw New ExceptionDBUnavailable(ICLADO.GetConnection)
        End If


    End Sub

    ''' <summary>
    ''' Links three parent grids to one child each in both sets, so all six table names must exist
    ''' in each set or KeyNotFoundException is thrown. Reading the other set's property here loads
    ''' that set if needed, and its own loader then runs this method once more.
    ''' </summary>
    Private Shared Sub SetupParentChildGridRelationships()
        'Setup parent/child grid relationships 
        gridDefinitions("NrsIVs").ChildGridDef = gridDefinitions("NrsIVEntries")
        gridDefinitions("NrsIVEntries").ParentGridDef = gridDefinitions("NrsIVs")

        gridDefinitions("NrsNursingCares").ChildGridDef = gridDefinitions("NrsWounds")
        gridDefinitions("NrsWounds").ParentGridDef = gridDefinitions("NrsNursingCares")

        gridDefinitions("NrsIntakes").ChildGridDef = gridDefinitions("IntakeTotals")
        gridDefinitions("IntakeTotals").ParentGridDef = gridDefinitions("NrsIntakes")

        gridDRAFTDefinitions("NrsIVs").ChildGridDef = gridDRAFTDefinitions("NrsIVEntries")
        gridDRAFTDefinitions("NrsIVEntries").ParentGridDef = gridDRAFTDefinitions("NrsIVs")

        gridDRAFTDefinitions("NrsNursingCares").ChildGridDef = gridDRAFTDefinitions("NrsWounds")
        gridDRAFTDefinitions("NrsWounds").ParentGridDef = gridDRAFTDefinitions("NrsNursingCares")

        gridDRAFTDefinitions("NrsIntakes").ChildGridDef = gridDRAFTDefinitions("IntakeTotals")
        gridDRAFTDefinitions("IntakeTotals").ParentGridDef = gridDRAFTDefinitions("NrsIntakes")
    End Sub

    ''' <summary>
    ''' Clears only the live set's Grid references, not the draft set's. If the live set was
    ''' cleared, reading gridDefinitions here reloads it first.
    ''' </summary>
    Public Shared Sub ClearUIGrids()
        'Clear UI grids
        For Each gridDef As mdlGridDefinition In gridDefinitions.Values
            gridDef.Grid = Nothing
        Next
    End Sub

End Class
End Namespace
