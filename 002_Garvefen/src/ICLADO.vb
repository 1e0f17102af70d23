''' <summary>ADO delegate - handles all internal database calls for the application.</summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class ICLADO
    Inherits GenericADO

    ''' <summary>
    ''' Every shared wrapper below passes this one field to GenericADO, so all callers share a
    ''' single connection and whatever transaction CnGetTransaction finds on it.
    ''' </summary>
    Private Shared GlobalDbConnection As IDbConnection
    ''' <summary>
    ''' Replaced on each CnCreateAndOpen call. It stays Nothing until the first call, and becomes
    ''' Nothing again when a non-SQL connection string is rejected by the builder.
    ''' </summary>
    Private Shared _connectionSettings As SQLConnectionSettings
    Public Shared ReadOnly Property ConnectionSettings As SQLConnectionSettings
        Get
            Return _connectionSettings
        End Get
    End Property
    ''' <summary>
    ''' The constructor is private and the class has only shared members, so callers never create an
    ''' instance; they use ICLADO.Method directly.
    ''' </summary>
    Private Sub New()
        'no need to allow instantiation creation, only store connection at the moment...
        'this could also be a singleton
    End Sub
    Public Shared Function GetConnection() As IDbConnection
        Return GlobalDbConnection
    End Function
    Public Shared Overloads Function IsCnOpen() As Boolean
        'Returns True if the backend connection is considered open.
        Return GenericADO.IsCnOpen(GlobalDbConnection)
    End Function
    Public Shared Overloads Function EnsureCnOpen() As Boolean
        'Returns True if it connection is/can be opened/re-opened.
        Return GenericADO.EnsureCnOpen(GlobalDbConnection, False)
    End Function
    Public Shared Overloads Function CnGetTransaction() As IDbTransaction
        'Returns a Transaction reference if ongoing transaction in backend.
        'Otherwise it return undefined/null/nothing...
        Return GenericADO.CnGetTransaction(GlobalDbConnection)
    End Function
    Public Shared Overloads Sub CnClose()
        'Commits any ongoing transaction at the backend and disposes of the open connection.
        'To restart again, call CNCreateAndOpen.
        GenericADO.CnClose(GlobalDbConnection)
    End Sub
    Public Shared Overloads Sub CnCloseAndDispose()
        GenericADO.CnCloseAndDispose(GlobalDbConnection)
    End Sub
    Public Shared Overloads Function CnCreateAndOpen(ByRef ConnectionString As String, ByVal IsSQL As Boolean, ByRef ErrorMessage As String) As Boolean
        ' Settings are parsed before the open is attempted, so they are replaced even when the
        ' open fails. The builder throws if the string has keywords that SqlClient does not
        ' recognise; for a non-SQL connection the settings are then left as Nothing.
        Try
            ' For an SQL connection the ArgumentException filter does not match, so the exception
            ' propagates out of this function and GenericADO.CnCreateAndOpen is never reached.
            _connectionSettings = New SQLConnectionSettings(ConnectionString)
        Catch ex As ArgumentException When Not IsSQL
            _connectionSettings = Nothing
        End Try
        Return GenericADO.CnCreateAndOpen(GlobalDbConnection, ConnectionString, IsSQL, ErrorMessage, False)
    End Function
    ''' <summary>
    ''' Fills a named table inside a caller-supplied DataSet, with no result and no rethrow option.
    ''' Dac and AddWithKey are passed through unchanged, and the trailing False is fixed.
    ''' </summary>
    Public Shared Overloads Sub CreateDaAndFillDs(ByRef Da As System.Data.Common.DbDataAdapter, ByVal SQL As String, ByVal Dac As GenericADO.DaCommands, ByVal AddWithKey As Boolean, ByRef Ds As DataSet, ByVal TName As String, Optional ByVal Trans As IDbTransaction = Nothing)
        GenericADO.CreateDaAndFillDs(Da, GlobalDbConnection, SQL, Dac, AddWithKey, Ds, TName, Trans, False)
    End Sub
    ''' <summary>
    ''' DataTable variant that reports success as a Boolean and lets the caller choose whether
    ''' exceptions are rethrown.
    ''' </summary>
    Public Shared Overloads Function CreateDaAndFillDs(ByRef Da As System.Data.Common.DbDataAdapter, ByVal SQL As String, ByVal Dac As GenericADO.DaCommands, ByVal AddWithKey As Boolean, ByRef Dt As DataTable, Optional ByVal Trans As IDbTransaction = Nothing, Optional ByVal ReThrowEx As Boolean = False) As Boolean
        Return GenericADO.CreateDaAndFillDs(Da, GlobalDbConnection, SQL, Dac, AddWithKey, Dt, Trans, ReThrowEx)
    End Function
    Public Shared Overloads Function CreateAndFillDt(ByVal SQL As String, ByRef Dt As DataTable, Optional ByVal Trans As IDbTransaction = Nothing) As Boolean
        Return GenericADO.CreateAndFillDt(GlobalDbConnection, SQL, Dt, Trans)
    End Function
    ''' <summary>
    ''' Unlike the overload above, Trans is required here, and the trailing False is fixed.
    ''' </summary>
    Public Shared Overloads Function CreateAndFillDt(ByVal SQL As String, ByRef Dt As DataTable, ByVal AddWithKey As Boolean, ByVal Trans As IDbTransaction) As Boolean
        Return GenericADO.CreateAndFillDt(GlobalDbConnection, SQL, Dt, AddWithKey, Trans, False)
    End Function
    ''' <summary>
    ''' Returns the row count through the ByRef RecordsAffected and passes an empty message.
    ''' </summary>
    Public Shared Overloads Function ExecNonQuery(ByVal SQL As String, ByVal Trans As IDbTransaction, ByVal ReThrowException As Boolean, ByRef RecordsAffected As Integer) As Boolean
        Return GenericADO.ExecNonQuery(GlobalDbConnection, Trans, SQL, ReThrowException, RecordsAffected, "")
    End Function
    Public Shared Overloads Function ExecNonQuery(ByVal SQL As String, ByVal Trans As IDbTransaction, ByVal ReThrowException As Boolean, Optional ByVal msg As String = "") As Boolean
        Return GenericADO.ExecNonQuery(GlobalDbConnection, Trans, SQL, ReThrowException, msg)
    End Function
    Public Shared Overloads Function ExecNonQuery(ByVal SQL As String, ByVal Trans As IDbTransaction, Optional ByVal msg As String = "") As Boolean
        Return GenericADO.ExecNonQuery(GlobalDbConnection, Trans, SQL, False, msg)
    End Function
    Public Shared Overloads Function ExecNonQuery(ByVal SQL As String, Optional msg As String = "") As Boolean
        Return GenericADO.ExecNonQuery(GlobalDbConnection, Nothing, SQL, False, msg)
    End Function
    Public Shared Overloads Function ExecNonQuery(ByVal SQL As String, ByVal ReThrowException As Boolean, Optional msg As String = "") As Boolean
        Return GenericADO.ExecNonQuery(GlobalDbConnection, Nothing, SQL, ReThrowException, msg)
    End Function
    ''' <summary>
    ''' An Integer third argument selects this overload over the Boolean ones; for example
    ''' ExecNonQuery(sql, Nothing, 120) gives a 120 timeout. It always passes True in the position
    ''' the other overloads use for ReThrowException, plus a fixed 0 before the timeout.
    ''' </summary>
    Public Shared Overloads Function ExecNonQuery(ByVal SQL As String, ByVal trans As IDbTransaction, ByVal CommandTimeout As Integer, Optional ByVal Msg As String = "") As Boolean
        Return GenericADO.ExecNonQuery(GlobalDbConnection, trans, SQL, True, 0, CommandTimeout, Msg)
    End Function
    ''' <summary>
    ''' The trailing 30 is passed on every call, and callers cannot change it.
    ''' </summary>
    Public Shared Overloads Function ExecScalar(ByVal SQL As String, Optional ByVal Trans As IDbTransaction = Nothing, Optional ByVal ReThrowException As Boolean = False) As Object
        Return GenericADO.ExecScalar(GlobalDbConnection, SQL, Trans, ReThrowException, 30)
    End Function
    Public Shared Overloads Function TableExist(ByVal TableName As String, ByVal isSqlProvider As Boolean) As Boolean
        Return GenericADO.TableExist(TableName, GlobalDbConnection, isSqlProvider)
    End Function
    Public Shared Overloads Function SQLServerDateTime() As DateTime
        Return GenericADO.SQLServerDateTime(GlobalDbConnection)
    End Function
    Public Shared Overloads Function CnBeginTransaction() As IDbTransaction
        ' GetConnection returns the same shared field, so this is the same connection the other
        ' wrappers use.
        Dim Con As IDbConnection = GetConnection()
        Return GenericADO.CnBeginTransaction(Con)
    End Function
    Public Shared Overloads Sub CnRollbackTransaction()
        Dim Con As IDbConnection = GetConnection()
        GenericADO.CnRollbackTransaction(Con)
    End Sub
    ''' <summary>
    ''' Usage pattern: call TransOpenChk, do the work with Trans, then pass the same flag and Trans
    ''' to TransCommitChk on success or TransRollbackChk on failure. A nested call finds the outer
    ''' transaction and gets DoTransClose False, so only the outermost caller, whose flag is True,
    ''' commits or rolls back.
    ''' </summary>
    Public Shared Sub TransOpenChk(ByRef DoTransClose As Boolean, ByRef Trans As IDbTransaction)
        'Creates a transaction if none already exists for the connection
        'DoTransClose returns True if a new transaction object has been created. Must be subsequently acceptd or rolled back.
        Trans = CnGetTransaction()
        If Trans Is Nothing Then
            Trans = CnBeginTransaction()
            ' Throwing here means a caller never continues with DoTransClose True and a Nothing
            ' transaction.
            If Trans Is Nothing Then Throw New NullReferenceException("CnBeginTransaction did not return a valid transaction reference.")
            DoTransClose = True
        Else
            DoTransClose = False
        End If
    End Sub
    ''' <summary>
    ''' Does nothing when DoTransClose is False, leaving the transaction open for the caller that
    ''' created it. When True, it commits before disposing.
    ''' </summary>
    Public Shared Sub TransCommitChk(ByVal DoTransClose As Boolean, ByVal Trans As IDbTransaction)
        If DoTransClose Then
            Trans.Commit()
            Trans.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Rolls back only when this caller began the transaction; an inherited transaction is left to
    ''' its owner.
    ''' </summary>
    Public Shared Sub TransRollbackChk(ByVal DoTransClose As Boolean, ByVal Trans As IDbTransaction)
        If DoTransClose Then
            Trans.Rollback()
        End If
    End Sub
    Public Shared Overloads Sub SetDataAdapterTransaction(ByVal Da As System.Data.Common.DbDataAdapter, trans As IDbTransaction)
        GenericADO.SetDataAdapterTransaction(Da, trans)
    End Sub
    Public Shared Overloads Function UpdateVersionMatrix(ByVal appName As String, ByVal NewRevision As Integer, Optional ByVal AdditionalFieldUpdates As String = "") As Boolean
        Return GenericADO.UpdateVersionMatrix(GlobalDbConnection, appName, NewRevision, AdditionalFieldUpdates)
    End Function
    Public Shared Overloads Function GetDBRevision(ByVal appName As String, ByRef DBRevisionNum As Integer) As Boolean
        Return GenericADO.GetDBRevision(GlobalDbConnection, appName, DBRevisionNum)
    End Function

End Class
''' <summary>
''' A read-only view of a parsed connection string. Each property reads straight from the builder,
''' and AutoDual exposes them to COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class SQLConnectionSettings
    Private _sqlConnectionString As System.Data.SqlClient.SqlConnectionStringBuilder

    Public Sub New(connectionString As String)
        ' The builder parses the string once, here. Keywords missing from the string come back as
        ' the builder's defaults: empty strings for the text properties and 15 for ConnectTimeout.
        _sqlConnectionString = New System.Data.SqlClient.SqlConnectionStringBuilder(connectionString)
    End Sub

    Public ReadOnly Property SQLServerName As String
        Get
            ' Returns the builder's DataSource value.
            Return _sqlConnectionString.DataSource
        End Get
    End Property
    Public ReadOnly Property DatabaseName As String
        Get
            ' Returns the builder's InitialCatalog value.
            Return _sqlConnectionString.InitialCatalog
        End Get
    End Property
    Public ReadOnly Property UserName As String
        Get
            ' Returns the builder's UserID value.
            Return _sqlConnectionString.UserID
        End Get
    End Property
    Public ReadOnly Property Password As String
        Get
            ' Returns the stored password as plain text, exactly as parsed from the string.
            Return _sqlConnectionString.Password
        End Get
    End Property
    Public ReadOnly Property ConnectTimeout As Integer
        Get
            Return _sqlConnectionString.ConnectTimeout
        End Get
    End Property
End Class

''' <summary>
''' Basic ErrorBase address class for use in delegates and objects across the application.
''' </summary>
''' <remarks></remarks>
Public Class ErrBase
    ''' <summary>
    ''' Auto-implemented properties; the constructor writes their compiler-named backing fields
    ''' (_title and so on) directly.
    ''' </summary>
    Public Property Title As String
    Public Property Description As String
    Public Property FieldName As String
    ''' <summary>
    ''' True marks the error as a concurrency conflict rather than a validation message; the shorter
    ''' constructors always set False.
    ''' </summary>
    Public Property ConcurrencyProblem As Boolean
    ''' <summary>
    ''' This is the only constructor that sets FieldName and ConcurrencyProblem; the others chain
    ''' into it with defaults.
    ''' </summary>
    Public Sub New(ByVal Title As String, ByVal Description As String, ByVal FieldName As String, ByVal ConcurrencyProblem As Boolean)
        _title = Title
        _description = Description
        _fieldName = FieldName
        _concurrencyProblem = ConcurrencyProblem
    End Sub
    ''' <summary>
    ''' Chains with an empty FieldName and ConcurrencyProblem False.
    ''' </summary>
    Public Sub New(ByVal Title As String, ByVal Description As String)
        Me.New(Title, Description, "", False)
    End Sub
    ''' <summary>
    ''' Chains with the fixed title "Error Message", an empty FieldName and ConcurrencyProblem
    ''' False. For example, New ErrBase("Row locked") gives Title "Error Message" and Description
    ''' "Row locked".
    ''' </summary>
    Public Sub New(ByVal Description As String)
        Me.New("Error Message", Description, "", False)
    End Sub
End Class
