' Wraps one DataRow as a read-only seed, together with the data adapter that produced it, a
' connection, an application value, a user ID and an optional infant. Shared factories fill it in
' four ways. GetEntrySeed loads the first row matching a WHERE clause and throws
' RecordNotFoundException when none does, while GetEntrySeedWhereNoRecordFoundIsOK returns Nothing
' instead. CreateEntrySeed makes a blank row from the table's schema, and GetOrCreateEntrySeed
' loads a matching row or else creates a blank one. Each short overload supplies
' ICLADO.GetConnection, appNNM and the current user's MedicalStaffID, then delegates to the full
' form.
Imports System.Data.Common

Public Class ModelDataSeed

    ''' <summary>
    ''' VB names are case-insensitive, so _Cn is the _cn field; like every field here, it is set
    ''' only by the constructor.
    ''' </summary>
    Public ReadOnly Property Connection() As IDbConnection
        Get
            Return Me._Cn
        End Get
    End Property
    Dim _cn As IDbConnection
    Public ReadOnly Property DbApp() As GarvefenAppsEnum
        Get
            Return _dbApp
        End Get
    End Property
    Dim _dbApp As GarvefenAppsEnum
    Public ReadOnly Property UserID As String
        Get
            Return _UserID
        End Get
    End Property
    Dim _UserID As String
    Public ReadOnly Property Infant() As IInfant
        Get
            Return Me._Infant
        End Get
    End Property
    Dim _Infant As IInfant
    Public ReadOnly Property Da() As DbDataAdapter
        Get
            Return Me._da
        End Get
    End Property
    Dim _da As DbDataAdapter
    Public ReadOnly Property Dr() As DataRow
        Get
            Return Me._dr
        End Get
    End Property
    Dim _dr As DataRow

    ''' <summary>
    ''' Stores each argument as given, with no checks; Infant is Nothing whenever a factory overload
    ''' without an infant parameter was used.
    ''' </summary>
    Public Sub New(ByVal Cn As IDbConnection, ByVal DbApp As GarvefenAppsEnum, ByVal UserID As String, ByVal Infant As IInfant, ByVal Da As DbDataAdapter, ByVal Dr As DataRow)
        Me._cn = Cn
        Me._dbApp = DbApp
        Me._UserID = UserID
        Me._Infant = Infant
        Me._da = Da
        Me._dr = Dr
    End Sub

    ''' <summary>
    ''' Fills connection, application and user from the same defaults the short shared factories
    ''' use.
    ''' </summary>
    Public Sub New(ByVal Infant As IInfant, ByVal Da As DbDataAdapter, ByVal Dr As DataRow)
        Me.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNM.NNMGlobals.CurrentUser.MedicalStaffID, Infant, Da, Dr)

    End Sub

    ''' <summary>
    ''' Same lookup as GetEntrySeed, but a missing row yields Nothing instead of an exception.
    ''' </summary>
    Public Shared Function GetEntrySeedWhereNoRecordFoundIsOK(ByVal TableName As String, ByVal WhereClause As String, ByVal infant As IInfant) As ModelDataSeed
        Return GetEntrySeedWhereNoRecordFoundIsOK(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNM.NNMGlobals.CurrentUser.MedicalStaffID, infant, TableName, WhereClause)
    End Function

    Public Shared Function GetEntrySeedWhereNoRecordFoundIsOK(ByVal Connection As IDbConnection, ByVal DbApp As GarvefenAppsEnum, ByVal UserID As String, ByVal Infant As IInfant, ByVal TableName As String, ByVal WhereClause As String) As ModelDataSeed
        'Get a Da and Dr
        Dim da As DbDataAdapter = Nothing
        Dim dr As DataRow = Nothing
        ' An empty TableName or WhereClause still throws ArgumentException here; only the no-match
        ' case is tolerated.
        ModelDataSeed.CreateDaAndGetDr(Connection, TableName, WhereClause, da, dr)
        If dr Is Nothing Then
            Return Nothing
        Else
            Return New ModelDataSeed(Connection, DbApp, UserID, Infant, da, dr)
        End If
    End Function

    ''' <summary>
    ''' Infant is left as Nothing on the resulting seed.
    ''' </summary>
    Public Shared Function GetEntrySeed(ByVal TableName As String, ByVal WhereClause As String) As ModelDataSeed
        Return ModelDataSeed.GetEntrySeed(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNM.NNMGlobals.CurrentUser.MedicalStaffID, Nothing, TableName, WhereClause)
    End Function
    Public Shared Function GetEntrySeed(Infant As IInfant, ByVal TableName As String, ByVal WhereClause As String) As ModelDataSeed
        Return ModelDataSeed.GetEntrySeed(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNM.NNMGlobals.CurrentUser.MedicalStaffID, Infant, TableName, WhereClause)
    End Function


    Public Shared Function GetEntrySeed(ByVal Connection As IDbConnection, ByVal DbApp As GarvefenAppsEnum, ByVal UserID As String, ByVal TableName As String, ByVal WhereClause As String) As ModelDataSeed
        Return GetEntrySeed(Connection, DbApp, UserID, Nothing, TableName, WhereClause)
    End Function
    ''' <summary>
    ''' Every lookup overload ends here; the adapter and row come from CreateDaAndGetDr.
    ''' </summary>
    Public Shared Function GetEntrySeed(ByVal Connection As IDbConnection, ByVal DbApp As GarvefenAppsEnum, ByVal UserID As String, ByVal Infant As IInfant, ByVal TableName As String, ByVal WhereClause As String) As ModelDataSeed
        'Get a Da and Dr
        Dim da As DbDataAdapter = Nothing
        Dim dr As DataRow = Nothing
        ModelDataSeed.CreateDaAndGetDr(Connection, TableName, WhereClause, da, dr)
        If dr Is Nothing = True Then
            ' The message names the table and the WHERE clause, and also the database when the
            ' connection string can be parsed.
            Throw New RecordNotFoundException(Connection, TableName, WhereClause)
        End If
        'Return seed
        Return New ModelDataSeed(Connection, DbApp, UserID, Infant, da, dr)
    End Function

    ''' <summary>
    ''' WhereClause is inserted as written, so it must be a complete SQL condition without the WHERE
    ''' keyword: TableName T and WhereClause ID = 5 give SELECT TOP 1 * FROM T WHERE ID = 5. Dr
    ''' comes back as the first returned row or Nothing; with no ORDER BY, which of several matches
    ''' comes first is left to the database.
    ''' </summary>
    Protected Shared Sub CreateDaAndGetDr(ByRef Cn As IDbConnection, ByVal TableName As String, ByVal WhereClause As String, ByRef Da As DbDataAdapter, ByRef Dr As DataRow)
        If TableName Is Nothing = True OrElse TableName.Length = 0 Then Throw New ArgumentException("TableName can not be empty.", "TableName")
        If WhereClause Is Nothing = True OrElse WhereClause.Length = 0 Then Throw New ArgumentException("WhereClause can not be empty.", "WhereClause")
        'Get a Da and Dr for the line in question
        Dim sSelect As String = "SELECT TOP 1 * FROM " & TableName & " WHERE " & WhereClause
        Dim dt As DataTable = Nothing
        ' Passes whatever transaction CnGetTransaction returns for Cn; the next line reads
        ' dt.Rows, so the code relies on the helper handing back a filled table.
        GenericADO.CreateDaAndFillDs(Da, Cn, sSelect, GenericADO.DaCommands.dacAll, True, dt, GenericADO.CnGetTransaction(Cn), False)
        If dt.Rows.Count > 0 Then
            Dr = dt.Rows.Item(0)
        Else
            Dr = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Creates a blank row for TableName; no WhereClause is needed because nothing is read.
    ''' </summary>
    Public Shared Function CreateEntrySeed(ByVal TableName As String) As ModelDataSeed
        Return ModelDataSeed.CreateEntrySeed(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNM.NNMGlobals.CurrentUser.MedicalStaffID, Nothing, TableName)
    End Function
    Public Shared Function CreateEntrySeed(Infant As IInfant, ByVal TableName As String) As ModelDataSeed
        Return ModelDataSeed.CreateEntrySeed(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNM.NNMGlobals.CurrentUser.MedicalStaffID, Infant, TableName)
    End Function


    Public Shared Function CreateEntrySeed(ByVal Connection As IDbConnection, ByVal DbApp As GarvefenAppsEnum, ByVal UserID As String, ByVal TableName As String) As ModelDataSeed
        Return CreateEntrySeed(Connection, DbApp, UserID, Nothing, TableName)
    End Function
    Public Shared Function CreateEntrySeed(ByVal Connection As IDbConnection, ByVal DbApp As GarvefenAppsEnum, ByVal UserID As String, ByVal Infant As IInfant, ByVal TableName As String) As ModelDataSeed
        'Get a Da and Dr
        Dim da As DbDataAdapter = Nothing
        Dim dr As DataRow = Nothing
        CreateDaAndCreateDr(Connection, TableName, da, dr)
        Return New ModelDataSeed(Connection, DbApp, UserID, Infant, da, dr)
    End Function

    ''' <summary>
    ''' WHERE 0 = 1 is never true, so the fill returns only the table's columns, which shape the
    ''' blank row. NewRow gives a detached row that is not in dt.Rows until something adds it.
    ''' </summary>
    Protected Shared Sub CreateDaAndCreateDr(ByRef Cn As IDbConnection, ByVal TableName As String, ByRef Da As DbDataAdapter, ByRef Dr As DataRow)
        If TableName Is Nothing = True OrElse TableName.Length = 0 Then Throw New ArgumentException("TableName can not be empty.", "TableName")
        'Get a Da and Dr for the line in question
        Dim sSelect As String = "SELECT * FROM " & TableName & " WHERE 0 = 1"
        Dim dt As DataTable = Nothing
        GenericADO.CreateDaAndFillDs(Da, Cn, sSelect, GenericADO.DaCommands.dacAll, True, dt, GenericADO.CnGetTransaction(Cn), False)
        'hook up a row to the dr
        Dr = dt.NewRow
    End Sub

    Public Shared Function GetOrCreateEntrySeed(ByVal TableName As String, ByVal WhereClause As String) As Garvefen.ModelDataSeed
        Return ModelDataSeed.GetOrCreateEntrySeed(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNM.NNMGlobals.CurrentUser.MedicalStaffID, Nothing, TableName, WhereClause)
    End Function
    Public Shared Function GetOrCreateEntrySeed(Infant As IInfant, ByVal TableName As String, ByVal WhereClause As String) As Garvefen.ModelDataSeed
        Return ModelDataSeed.GetOrCreateEntrySeed(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNM.NNMGlobals.CurrentUser.MedicalStaffID, Infant, TableName, WhereClause)
    End Function


    ''' <summary>
    ''' Repeats the argument checks and the TOP 1 query of CreateDaAndGetDr inline, keeping dt so it
    ''' can build the fallback row.
    ''' </summary>
    Public Shared Function GetOrCreateEntrySeed(ByVal Cn As IDbConnection, ByVal DbApp As GarvefenAppsEnum, ByVal UserID As String, ByVal Infant As IInfant, ByVal TableName As String, ByVal WhereClause As String) As Garvefen.ModelDataSeed
        If TableName Is Nothing = True OrElse TableName.Length = 0 Then Throw New ArgumentException("TableName can not be empty.", "TableName")
        If WhereClause Is Nothing = True OrElse WhereClause.Length = 0 Then Throw New ArgumentException("WhereClause can not be empty.", "WhereClause")

        'Objects
        Dim da As DbDataAdapter = Nothing
        Dim dt As DataTable = Nothing
        Dim dr As DataRow = Nothing

        'Sql command
        Dim sCmd As String = "SELECT TOP 1 * FROM " & TableName & " WHERE " & WhereClause

        'Create a DA to be returned to the routine and used to save the record
        GenericADO.CreateDaAndFillDs(da, Cn, sCmd, GenericADO.DaCommands.dacAll, True, dt, GenericADO.CnGetTransaction(Cn), False)

        ' An existing match comes back from dt.Rows; otherwise a detached blank row is used, so
        ' callers can tell the two cases apart by whether the row's RowState is Detached.
        If dt.Rows.Count > 0 Then
            dr = dt.Rows(0)
        Else
            dr = dt.NewRow
        End If

        Return New ModelDataSeed(Cn, DbApp, UserID, Infant, da, dr)
    End Function

End Class
''' <summary>
''' Thrown by GetEntrySeed when the lookup returns no row; beyond Exception, it adds only the
''' composed message text.
''' </summary>
Public Class RecordNotFoundException
    Inherits Exception
    Public Sub New(ByVal Cn As IDbConnection, ByVal TableName As String, ByVal WhereClause As String)
        MyBase.new(GetMessage(Cn, TableName, WhereClause))
    End Sub
    ''' <summary>
    ''' Reads the data source and initial catalog through SqlConnectionStringBuilder and passes
    ''' them, with a backslash, to CCM; any parse error is swallowed and leaves the name empty.
    ''' </summary>
    Private Shared Function GetMessage(ByVal Cn As IDbConnection, ByVal TableName As String, ByVal WhereClause As String) As String
        Dim sDatabaseName As String = ""
        If Cn Is Nothing = False _
            AndAlso Cn.ConnectionString Is Nothing = False _
            AndAlso Cn.ConnectionString.Length > 0 Then
            Try
                Dim cnBuilder As New System.Data.SqlClient.SqlConnectionStringBuilder(Cn.ConnectionString)
                sDatabaseName = CCM(cnBuilder.DataSource, cnBuilder.InitialCatalog, "\")
            Catch ex As Exception
                'Do nothing
            End Try
        End If
        ' An empty name covers a missing connection, an empty connection string, an unparseable
        ' one or an empty CCM result, and all of these get the invalid-connection text.
        If sDatabaseName.Length = 0 Then
            Return "Could not find the record because the database connection is not valid."
        Else
            Return "Could not find a record on " & TableName & " that meets the criteria of " & "'" & WhereClause & "' on the database (" & sDatabaseName & ")"
        End If

    End Function
End Class
