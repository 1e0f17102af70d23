Imports System.Text

''' <summary>
''' Shared-only helper that works through IDbConnection and branches on SqlClient versus OleDb
''' (Jet). The private constructor stops instances, and ComVisible(False) keeps the class out of COM
''' type libraries.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> Public Class GenericADO

    ''
    ''  Public ADO functions for use in Garvefen software
    ''

#Region "Constants"
    Public Const ErrorCodeColumnConstraintViolation As Long = -2147217873
    Public Const ErrorCodeUniqueKeyViolation As Integer = 2627
    ''' <summary>
    ''' The WithIntegry counts are one higher than the plain audit counts for the same operation: 3
    ''' against 2 on update, 4 against 3 on delete.
    ''' </summary>
    Public Const NeoDataAuditWithIntegryRecordsAffectedOnUpdate As Integer = 3
    Public Const NeoDataAuditRecordsAffectedOnUpdate As Integer = 2
    Public Const NeoDataAuditWithIntegryRecordsAffectedOnDelete As Integer = 4
    Public Const NeoDataAuditRecordsAffectedOnDelete As Integer = 3

#End Region

#Region "Global Variables"

    ''' <summary>
    ''' This is in seconds and shared by the whole process. Only CreateDataAdapter reads it, for the
    ''' select command. ExecNonQuery, ExecScalar and ExecReader take their own timeout or use the
    ''' command default, so changing this value does not affect them.
    ''' </summary>
    Public Shared GlobalCommandTimeout As Integer = 60

#End Region

    ''' <summary>
    ''' Every member is Shared, so the constructor is private to prevent instances.
    ''' </summary>
    Protected Sub New()
    End Sub

    ''' <summary>
    ''' Builds a SQL Server connection string.
    ''' </summary>
    ''' <param name="serverName"></param>
    ''' <param name="Database"></param>
    ''' <param name="userName"></param>
    ''' <param name="password"></param>
    ''' <param name="TimeOut">Time to attempt connection in seconds</param>
    ''' <param name="NetLibrary"></param>
    ''' <param name="IsOleDb" />
    ''' <returns></returns>
    ''' <remarks>    
    ''' DBMSSOCN determines whether a TCP/IP socket library will be used, 
    ''' DBNMPNTW will use Named Pipes, 
    ''' DBMSRPCN will use Multiprotocol, 
    ''' DBMSSPXN will use IPX/SPX, 
    ''' and DBMSVINN will use Banyan Vines. 
    ''' A string value. 
    ''' The default is NULL (for the default "DBMSSOCN").
    ''' </remarks>
    Public Shared Function BuildConnectionStringSQL(ByRef serverName As String,
                                                    ByRef Database As String,
                                                    ByRef userName As String,
                                                    ByRef password As String,
                                                    Optional ByVal TimeOut As Integer = 60,
                                                    Optional ByRef NetLibrary As String = "DBMSSOCN",
                                                    Optional IsOleDb As Boolean = False) _
                                                                                     As String

        ' DBMSSOCN determines whether a TCP/IP socket library will be used, 
        ' DBNMPNTW will use Named Pipes, 
        ' DBMSRPCN will use Multiprotocol, 
        ' DBMSSPXN will use IPX/SPX, 
        ' and DBMSVINN will use Banyan Vines. 
        ' A string value. 
        ' The default is NULL (for the default "DBMSSOCN").

        Dim SB As New StringBuilder

        ' The Provider keyword belongs only in an OLE DB string. SqlConnection and
        ' SqlConnectionStringBuilder reject it as an unsupported keyword, so a string built with
        ' IsOleDb True cannot be passed to CnCreateAndOpen with IsSQL True.
        If IsOleDb Then
            SB.Append("Provider=SQLOLEDB.1;")
        End If

        ' This always produces SQL Server authentication, with no Integrated Security option.
        ' Example: ("srv", "db", "u", "p") with the defaults gives "Data Source=srv;Initial
        ' Catalog=db;User ID=u;Password=p;Network Library=DBMSSOCN;Connection Timeout=60;". The
        ' ByRef arguments are only read.
        ' TCP/IP (DBMSSOCN) is asked for with the tcp: prefix of the server name, which every SqlClient takes
        ' (Mono's rejects the Network Library keyword); other libraries keep the keyword.
        SB.AppendFormat("Data Source={0};Initial Catalog={1};User ID={2};" & _
                        "Password={3};" & If(NetLibrary = "DBMSSOCN", "", "Network Library={4};") & "Connection Timeout={5};",
                        If(NetLibrary = "DBMSSOCN", "tcp:", "") & serverName,
                        Database,
                        userName,
                        password,
                        NetLibrary,
                        TimeOut)

        Return SB.ToString()

    End Function

    ''' <summary>
    ''' The provider is fixed to Jet 4.0. Username and Password are read with .Length, so they must
    ''' be "" rather than Nothing. An empty string leaves that keyword out.
    ''' </summary>
    Public Shared Function BuildConnectionStringAccess(ByRef FileName As String, _
                                                    Optional ByVal Username As String = "", _
                                                    Optional ByVal Password As String = "") _
                                                    As String

        Dim SB As New StringBuilder

        SB.Append("Provider=Microsoft.Jet.OLEDB.4.0;")

        ' Example: ("a.mdb") with no credentials gives "Provider=Microsoft.Jet.OLEDB.4.0;Data
        ' Source=a.mdb;".
        SB.AppendFormat("Data Source={0};", FileName)

        If Username.Length > 0 Then
            SB.AppendFormat("User ID={0};", Username)
        End If

        If Password.Length > 0 Then
            SB.AppendFormat("Password={0};", Password)
        End If

        Return SB.ToString()

    End Function


#Region " Connection state "
    ''' <summary>
    ''' Checks if the connection is open.  
    ''' </summary>
    ''' <param name="Cn">The connection to check.</param>
    ''' <returns>True if the connection is open.</returns>
    Public Shared Function IsCnOpen(ByRef Cn As IDbConnection) As Boolean
        ' A Nothing connection returns False quietly. If reading State throws, the error is
        ' prompted and the function falls through to its default return of False.
        Try
            If Cn Is Nothing Then
                Return False
            End If

            ' Check Bits in state identifier. 
            ' Bitwise And should be used because the property
            ' allows for multiple flags to be set, although the base
            ' classes make no use of this.
            If (Cn.State And ConnectionState.Open) = 0 Then
                ' Closed falls in this block.
                Return False
            End If

            Return True

        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Function


    ''' <summary>
    ''' Opens the connection if it is not open and returns
    ''' True if it is open.
    ''' CHANGES the State of the connection!
    ''' </summary>
    ''' <param name="Cn">The connection to open.</param>
    ''' <returns>True if the connection is open.</returns>
    Public Shared Function EnsureCnOpen(ByRef Cn As IDbConnection, Optional RethrowException As Boolean = False) As Boolean
        'Provides a standard way to test if a connection is open.

        If GenericADO.IsCnOpen(Cn) Then
            ' An already-open connection is returned untouched, so callers can call this before
            ' every command without reopening.
            Return True
        ElseIf Cn Is Nothing Then
            'This function does not handle creating a new connection object.
            Return False
        Else
            ' This only opens an existing object. With RethrowException False, an Open failure is
            ' reported only as False, with no prompt.
            Try
                Cn.Open()
            Catch EX As Exception
                If RethrowException Then
                    Throw
                End If
                Return False
            End Try
            ' The state is read again rather than assumed to be True, so a connection that Open
            ' did not leave Open still reports False.
            Return GenericADO.IsCnOpen(Cn)
        End If
    End Function

    ''' <summary>
    ''' Checks if a connection is open, and if not, opens it and sets a flag to close the connection
    ''' </summary>
    ''' <param name="Cn">The connection to check.</param>
    ''' <param name="DoCnClose">Will generally be set to True if the connection is open 
    ''' and needs to be closed, or False if the connection was already open before the test.</param>
    ''' <returns>True, if the given connection is open and ready for use, False otherwise.</returns>
    Public Shared Function CheckCnOpen(ByRef Cn As IDbConnection, ByRef DoCnClose As Boolean, _
                                       Optional RethrowException As Boolean = False) As Boolean

        ' DoCnClose must be computed before EnsureCnOpen runs, because after the open it would
        ' always read False. Example: a closed connection gives DoCnClose True and an open one
        ' gives False. A Nothing connection gives True but returns False, and CheckCnClose then
        ' does nothing because CnClose exits on Nothing.
        DoCnClose = Not GenericADO.IsCnOpen(Cn)
        Return GenericADO.EnsureCnOpen(Cn, RethrowException)
    End Function

    ''' <summary>
    ''' Closes a connection, if it is open and the given DoCnClose is set to true.
    ''' </summary>
    ''' <param name="Cn">The connection to check for a close.</param>
    ''' <param name="DoCnClose"></param>
    Public Shared Sub CheckCnClose(ByRef Cn As IDbConnection, ByVal DoCnClose As Boolean)

        ' This closes but does not dispose, so the connection can be opened again. Pass the flag
        ' from CheckCnOpen so that a connection the caller found already open stays open.
        If DoCnClose = True Then CnClose(Cn)

    End Sub

    ''' <summary>
    ''' Creates A new connection and opens it.
    ''' </summary>
    ''' <param name="Cn">A new connection object.</param>
    ''' <param name="ConnectionString">The connection string to use to create the connection.</param>
    ''' <param name="IsSQL">True if the connection is going to be Microsoft SQL, otherwise assumed Access.</param>
    ''' <param name="ErrorMessage">Same as the error message that would be returned, except those that 
    ''' are described below.</param>
    ''' <returns>True if creation and opening of the connection was successful, 
    ''' otherwise False with possible Error Message</returns>
    Public Shared Function CnCreateAndOpen(ByRef Cn As IDbConnection, _
                                           ByRef ConnectionString As String, _
                                           ByVal IsSQL As Boolean, _
                                           ByRef ErrorMessage As String, _
                                           Optional RethrowException As Boolean = False) As Boolean
        ' The string is first parsed by the builder for the chosen provider. A malformed string or
        ' an unknown keyword throws here, in the caller, rather than coming back as False.
        If IsSQL Then
            Return GenericADO.CnCreateAndOpenSQL(Cn, New Data.SqlClient.SqlConnectionStringBuilder(ConnectionString), ErrorMessage, RethrowException)
        Else
            Return GenericADO.CnCreateAndOpenAccess(Cn, New Data.OleDb.OleDbConnectionStringBuilder(ConnectionString), ErrorMessage, RethrowException)
        End If
    End Function

    ''' <summary>
    ''' Cn is replaced through ByRef. Any connection it held before is closed and disposed first,
    ''' and on a handled failure Cn ends up Nothing.
    ''' </summary>
    Private Shared Function CnCreateAndOpenSQL(ByRef Cn As IDbConnection,
                                               ByRef ConnectionStringBuilder As Data.SqlClient.SqlConnectionStringBuilder,
                                               ByRef ErrorMessage As String,
                                               Optional RethrowException As Boolean = False) As Boolean

        Try

            ' This is cleared first so a message from an earlier call never survives a successful
            ' one.
            ErrorMessage = ""

            'Close connection
            CnCloseAndDispose(Cn)

            'Create new connection.
            Cn = New Data.SqlClient.SqlConnection

            ' This is a case-insensitive substring test on the whole normalized string, so any
            ' keyword or value containing "timeout" keeps the caller's setting. Example: "Data
            ' Source=x" gets Connect Timeout=10, while "Data Source=x;Connect Timeout=60" keeps
            ' 60.
            If Not ConnectionStringBuilder.ConnectionString.ToLower.Contains("timeout") Then
                ConnectionStringBuilder.ConnectTimeout = 10
            End If

            Cn.ConnectionString = ConnectionStringBuilder.ConnectionString

            ' The handler is attached before Open so that the first transition to Open, and every
            ' later reopen, runs SetContextInfo.
            CnAddStateChangeEventHandler(Cn)

            'Open the connection.
            Cn.Open()
            Return True

        Catch ex As Data.SqlClient.SqlException

            ' The rethrow happens before cleanup, so with RethrowException True the caller's Cn
            ' still holds the created, unopened connection.
            If RethrowException Then Throw

            CnCloseAndDispose(Cn)
            ' Only these three SqlException numbers produce an ErrorMessage. Any other number is
            ' prompted and leaves ErrorMessage as "".
            Select Case ex.Number
                Case 17
                    'The Server name is invalid
                    ErrorMessage = "The Server name (" & ConnectionStringBuilder.DataSource & ") is invalid."

                Case 4060
                    'The Database name is invalid
                    ErrorMessage = "The Database name (" & ConnectionStringBuilder.InitialCatalog & ") is invalid."

                Case 18456
                    ErrorMessage = "The User Name or Password is invalid."
                Case Else
                    GenericErrorPrompt(ex)
            End Select
            ' All handled failures return False with Cn set to Nothing.
            Return False

        Catch ex As Exception

            CnCloseAndDispose(Cn)
            GenericErrorPrompt(ex)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' No StateChange handler is attached and no default timeout is applied, so Access connections
    ''' never run SetContextInfo.
    ''' </summary>
    Private Shared Function CnCreateAndOpenAccess(ByRef Cn As IDbConnection, _
                                               ByRef ConnectionStringBuilder As Data.OleDb.OleDbConnectionStringBuilder, _
                                               ByRef ErrorMessage As String, _
                                               Optional RethrowException As Boolean = False) As Boolean

        Try

            ErrorMessage = ""

            'Close connection
            CnCloseAndDispose(Cn)

            'Create new connection.
            Cn = New Data.OleDb.OleDbConnection

            Cn.ConnectionString = ConnectionStringBuilder.ConnectionString

            'Open the connection.
            Cn.Open()
            Return True

        Catch ex As Data.OleDb.OleDbException

            If RethrowException Then Throw

            CnCloseAndDispose(Cn)

            'special access error codes:
            Select Case ex.ErrorCode
                ' OleDbException.ErrorCode is an HRESULT compared as a signed Int32, not a
                ' provider-native number like SqlException.Number. The message chosen for each
                ' value comes from this code.
                Case -2147467259
                    'The file name is invalid
                    ErrorMessage = "The Access Database filename (" & ConnectionStringBuilder.DataSource & ") is invalid."
                Case -2147217843
                    ErrorMessage = "The User Name or Password is invalid."
                Case Else
                    GenericErrorPrompt(ex)
            End Select
            Return False

        Catch ex As Exception

            CnCloseAndDispose(Cn)
            GenericErrorPrompt(ex)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' RemoveHandler comes first so repeated calls on the same connection leave exactly one
    ''' subscription; removing a handler that is not attached does nothing. Cn must derive from
    ''' DbConnection or the DirectCast throws.
    ''' </summary>
    Public Shared Sub CnAddStateChangeEventHandler(ByRef Cn As IDbConnection)
        'Setup state change events
        RemoveHandler DirectCast(Cn, Data.Common.DbConnection).StateChange, AddressOf CnStateChange
        AddHandler DirectCast(Cn, Data.Common.DbConnection).StateChange, AddressOf CnStateChange
    End Sub

    ''' <summary>
    ''' By the time StateChange fires, the state is already Open. The nested ExecNonQuery in
    ''' SetContextInfo therefore finds the connection open and does not call Open again. A failure
    ''' surfaces as an exception out of the caller's Open.
    ''' </summary>
    Public Shared Sub CnStateChange(sender As Object, e As System.Data.StateChangeEventArgs)
        If e.CurrentState = ConnectionState.Open Then
            If Not GenericADO.SetContextInfo(DirectCast(sender, IDbConnection)) Then
                Throw New Exception("SetContextInfo failed.")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only SQL connections are affected; Access returns True without running anything.
    ''' CONTEXT_INFO belongs to the session, which is why it is sent on each Open rather than once.
    ''' ReThrowException is True, so a failure throws instead of prompting.
    ''' </summary>
    Public Shared Function SetContextInfo(ByVal Cn As IDbConnection) As Boolean
        If GenericADO.CnIsSQL(Cn) Then
            Return GenericADO.ExecNonQuery(Cn, "SET CONTEXT_INFO 0x4E656F44617461", True, "SetContextInfo")
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Errors from Close are swallowed. Closing a connection that is already closed is allowed by
    ''' ADO.NET.
    ''' </summary>
    Public Shared Sub CnClose(ByRef Cn As IDbConnection)

        'Closes connection

        Try
            If Cn Is Nothing Then Exit Sub
            Cn.Close()

        Catch

        End Try
    End Sub

    ''' <summary>
    ''' The caller's reference becomes Nothing through ByRef. If Dispose throws, the error is
    ''' swallowed and Cn keeps its old value.
    ''' </summary>
    Public Shared Sub CnCloseAndDispose(ByRef Cn As IDbConnection)

        'Closes and disposes connection

        Try
            If Cn IsNot Nothing Then
                CnClose(Cn)
                Cn.Dispose()
                Cn = Nothing
            End If
        Catch

        End Try
    End Sub
#End Region

#Region " Connection transaction "
    ''' <summary>
    ''' Will get any current transaction that is active on the connection
    ''' </summary>
    ''' <param name="Cn">Connection in which to check for a transaction</param>
    ''' <returns>Transaction if one was found, Null in not.</returns>
    ''' <remarks></remarks>
    Public Shared Function CnGetTransaction(ByRef Cn As IDbConnection) As IDbTransaction

        ' This opens a closed connection as a side effect and leaves it open. If the connection
        ' cannot be opened, it throws ExceptionDBUnavailable instead of returning Nothing.
        If EnsureCnOpen(Cn, False) Then

            Dim InnerConnection As Object
            ' These are non-public members of the System.Data implementation, looked up by name.
            ' If a runtime lacks one, GetProperty returns Nothing and the GetValue call that
            ' follows throws.
            InnerConnection = Cn.GetType().GetProperty("InnerConnection", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Cn, Nothing)

            ' OleDb keeps its local transaction object directly on the inner connection, and that
            ' object is Nothing when none is active.
            If TypeOf Cn Is Data.OleDb.OleDbConnection Then

                Return DirectCast(InnerConnection.GetType().GetProperty("LocalTransaction", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(InnerConnection, Nothing), IDbTransaction)

            Else

                Dim SqlTransaction As Object
                ' SqlClient keeps an internal transaction object; its Parent is the public
                ' SqlTransaction that callers hold.
                SqlTransaction = InnerConnection.GetType().GetProperty("CurrentTransaction", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(InnerConnection, Nothing)
                If SqlTransaction IsNot Nothing Then
                    Return DirectCast(SqlTransaction.GetType().GetProperty("Parent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(SqlTransaction, Nothing), IDbTransaction)
                Else
                    Return Nothing
                End If

            End If

        Else

            ' A connection that is Nothing also ends here, because EnsureCnOpen returns False for
            ' it.
            Throw New modError.ExceptionDBUnavailable(Cn)

        End If

    End Function

    ''' <summary>
    ''' Will return the active transaction on the given connection or
    ''' begin a new transaction and return it.
    ''' </summary>
    ''' <param name="Cn">Connection in which to retreive or begin the transaction.</param>
    ''' <returns>The transaction object.</returns>
    Public Shared Function CnBeginTransaction(ByRef Cn As IDbConnection) As IDbTransaction

        ' An active transaction is returned as-is, so nested callers share one transaction and
        ' cannot tell whether they received a new one or an existing one.
        Dim Trans As IDbTransaction = CnGetTransaction(Cn)
        If Trans IsNot Nothing Then Return Trans

        ' ADO.NET allows one local transaction per connection, and a second BeginTransaction would
        ' throw; the check above avoids that.
        Return Cn.BeginTransaction(IsolationLevel.ReadCommitted)

    End Function

    ''' <summary>
    ''' Rolls back then disposes of the transaction associated with the given connection
    ''' </summary>
    ''' <param name="Cn">Connection to rollback.</param>
    Public Shared Sub CnRollbackTransaction(ByRef Cn As IDbConnection)

        ' Unlike CnGetTransaction, this does not open a closed connection. The connection stays
        ' open after the rollback; only the transaction is disposed.
        If IsCnOpen(Cn) Then

            Dim Trans As IDbTransaction = CnGetTransaction(Cn)
            If Trans IsNot Nothing Then
                Trans.Rollback()
                Trans.Dispose()
            End If

        End If

    End Sub
#End Region

    ''' <summary>
    ''' Checks to see if the passed connection is SQL or Access.  
    ''' </summary>
    ''' <param name="Cn">The Connection to check.</param>
    ''' <returns>True is the connection is SQL; False if it is Access, or has a problem.</returns>
    ''' <remarks>False is returned if there is any error, but an error prompt is provided.</remarks>
    Public Shared Function CnIsSQL(ByRef Cn As IDbConnection) As Boolean

        'Returns true if the connection is SQL, and false if it is Access, 
        'or has a problem.  An error prompt is provided if false is returned.

        Try
            ' Any connection string that does not name the Jet provider counts as SQL, including
            ' an OleDb connection using the SQLOLEDB provider. A True result therefore does not
            ' guarantee a SqlConnection. The match ignores case. A Nothing connection throws
            ' inside the Try and returns False after a prompt.
            If InStr(Cn.ConnectionString, "Provider=Microsoft.Jet", CompareMethod.Text) > 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try

    End Function

    ''' <summary>
    ''' These values are distinct codes, not bit flags. dacInsertUpdate is 5, while dacInsert Or
    ''' dacUpdate is 2 Or 4 = 6, which is dacInsertDelete. Always pick a member; never combine them.
    ''' dacNone builds only the select command.
    ''' </summary>
    Public Enum DaCommands
        dacNone = 0&
        dacAll = 1
        dacInsert = 2&
        dacDelete = 3&
        dacUpdate = 4&
        dacInsertUpdate = 5&
        dacInsertDelete = 6&
        dacDeleteUpdate = 7&
    End Enum

    ''' <summary>
    ''' Does a Create Data Adapter and then fills the given DataSet by table name
    ''' </summary>
    ''' <param name="da">Data adapter to create and fill.</param>
    ''' <param name="Cn">Connection to use in creating data adapter</param>
    ''' <param name="SQL">Command select sql</param>
    ''' <param name="dac">Determines if delete, update, and inset commands are created</param>
    ''' <param name="AddWithKey">Determines if scehma will be addded to the data adapter.</param>
    ''' <param name="ds">Data set to fill</param>
    ''' <param name="TName">Table name</param>
    ''' <param name="trans">Transaction to wrap the filling in.</param>
    Public Shared Sub CreateDaAndFillDs(ByRef da As Data.Common.DbDataAdapter, _
                                        ByRef Cn As IDbConnection, _
                                        ByVal SQL As String, _
                                        Optional ByVal dac As DaCommands = DaCommands.dacAll, _
                                        Optional ByVal AddWithKey As Boolean = False, _
                                        Optional ByRef ds As DataSet = Nothing, _
                                        Optional ByVal TName As String = Nothing, _
                                        Optional ByVal trans As IDbTransaction = Nothing, _
                                        Optional ByVal ReThrowEx As Boolean = False)

        'Create a Data adapter and fill the dataset.
        GenericADO.CreateDataAdapter(da, Cn, trans, SQL, dac, ReThrowEx)
        ' MissingSchemaAction must be set after the adapter exists and before Fill so that the
        ' fill also loads primary-key and constraint schema.
        If AddWithKey Then da.MissingSchemaAction = MissingSchemaAction.AddWithKey
        GenericADO.FillDataSet(da, ds, TName, ReThrowEx)

    End Sub

    ''' <summary>
    ''' Does a Create Data Adapter and then fills the given DataTable
    ''' </summary>
    ''' <param name="da">Data adapter to create and fill.</param>
    ''' <param name="Cn">Connection to use in creating data adapter</param>
    ''' <param name="SQL">Command select sql</param>
    ''' <param name="dac">Determines if delete, update, and inset commands are created</param>
    ''' <param name="AddWithKey">Determines if scehma will be addded to the data adapter.</param>
    ''' <param name="Dt">Data cable to fill</param>
    ''' <param name="Trans">Transaction to wrap the filling in.</param>
    ''' <param name="ReThrowEx"></param>
    ''' <returns>True if successful, False if not.</returns>
    ''' <remarks>False is returned if there is any error, but an error prompt is provided.</remarks>
    Public Shared Function CreateDaAndFillDs(ByRef da As Data.Common.DbDataAdapter, _
                                             ByRef Cn As IDbConnection, _
                                             ByVal SQL As String, _
                                             Optional ByVal dac As DaCommands = DaCommands.dacAll, _
                                             Optional ByVal AddWithKey As Boolean = False, _
                                             Optional ByRef Dt As DataTable = Nothing, _
                                             Optional ByVal Trans As IDbTransaction = Nothing, _
                                             Optional ByVal ReThrowEx As Boolean = False) As Boolean

        'Create a Data adapter and fill the table.
        If GenericADO.CreateDataAdapter(da, Cn, Trans, SQL, dac, ReThrowEx) = False Then Return False
        ' Same ordering as in the DataSet overload: the key schema must be requested before
        ' FillDataSet runs.
        If AddWithKey Then da.MissingSchemaAction = MissingSchemaAction.AddWithKey
        If GenericADO.FillDataSet(da, Dt, ReThrowEx) = False Then Return False
        Return True

    End Function

    ''' <summary>
    ''' Creates a SQL data adapter with inser update and delete commands.
    ''' </summary>
    ''' <param name="Cn">Connection to fill table with command from.</param>
    ''' <param name="SQL">Command text.</param>
    ''' <param name="Dt">Data table to fill</param>
    ''' <param name="Trans">Transaction to execute in.</param>
    ''' <returns>True if first column is added, False if not.</returns>
    ''' <remarks>False is returned if there is any error, but an error prompt is provided.</remarks>
    Public Shared Function CreateAndFillDt(ByRef Cn As IDbConnection, _
                                           ByVal SQL As String, _
                                           ByRef Dt As DataTable, _
                                           Optional ByVal Trans As IDbTransaction = Nothing) _
                                                                                    As Boolean

        ' Defaults are no key schema and no rethrow; errors are prompted and return False.
        Return CreateAndFillDt(Cn, SQL, Dt, False, Trans)

    End Function

    ''' <summary>
    ''' Creates a SQL data adapter with inser update and delete commands.
    ''' </summary>
    ''' <param name="Cn">Connection to fill table with command from.</param>
    ''' <param name="SQL">Command text.</param>
    ''' <param name="Dt">Data table to fill</param>
    ''' <param name="Trans">Transaction to execute in.</param>
    ''' <param name="ReThrowEx"></param>
    ''' <param name="AddWithKey">Incliude Scehma information when adapter and table are created.</param>
    ''' <returns>True if first column is added, False if not.</returns>
    ''' <remarks>False is returned if there is any error, but an error prompt is provided.</remarks>
    Public Shared Function CreateAndFillDt(ByRef Cn As IDbConnection, _
                     ByVal SQL As String, _
                     ByRef Dt As DataTable, _
                     ByVal AddWithKey As Boolean, _
                     ByVal Trans As IDbTransaction, _
                     Optional ByVal ReThrowEx As Boolean = False) As Boolean

        ' Any table the caller passed in is discarded, not appended to. FillDataSet then creates a
        ' fresh table, which the caller receives through ByRef.
        Dt = Nothing

        ' Passing Nothing for the adapter means it lives only in a temporary and is dropped after
        ' the fill. dacNone means no insert, update or delete commands are generated.
        Return CreateDaAndFillDs(Nothing, Cn, SQL, DaCommands.dacNone, _
                                      AddWithKey, Dt, Trans, ReThrowEx)

    End Function


    ''' <summary>
    ''' Provides a generic way of creating all needed commands,
    ''' and a data adapter  It prevents errors by
    ''' forcing the caller to correctly choose the 
    ''' identified it will work for.
    ''' </summary>
    ''' <param name="da">This is the object that will contain all
    '''  Commands.</param>
    ''' <param name="Cn">Connection for which the object is created.</param>
    Public Shared Function CreateDataAdapter(ByRef da As Data.Common.DbDataAdapter, _
                                             ByRef Cn As IDbConnection, _
                                             ByRef Tr As IDbTransaction, _
                                             ByVal SQL As String, _
                                             Optional ByVal Dac As DaCommands = DaCommands.dacAll, _
                                             Optional ByVal ReThrowEx As Boolean = False) As Boolean

        'Provides a generic way of creating all needed commands, 
        'and a data adapter  It prevents errors by 
        'forcing the caller to correctly choose the
        'identifier it will work for.

        Try

            ' A Nothing connection raises ArgumentNullException, which is then rethrown or
            ' prompted according to ReThrowEx.
            If Cn Is Nothing Then Throw New ArgumentNullException("Cn")

            If TypeOf Cn Is Data.SqlClient.SqlConnection Then

                'Cast the object to SQL.
                Dim CnSQL As Data.SqlClient.SqlConnection = DirectCast(Cn, Data.SqlClient.SqlConnection)
                ' Tr must belong to the same provider as Cn, or the DirectCast throws
                ' InvalidCastException. SqlClient rejects a command without its Transaction set
                ' while the connection has a pending local transaction, which is why the select
                ' command gets Tr1.
                Dim Tr1 As Data.SqlClient.SqlTransaction
                If Tr IsNot Nothing Then
                    Tr1 = DirectCast(Tr, Data.SqlClient.SqlTransaction)
                Else
                    Tr1 = Nothing
                End If

                'Create data adapter for SQL
                Dim daSQL As New Data.SqlClient.SqlDataAdapter(SQL, CnSQL)
                ' Only the select command receives GlobalCommandTimeout here.
                daSQL.SelectCommand.CommandTimeout = GlobalCommandTimeout
                daSQL.SelectCommand.Transaction = Tr1

                ' The builder derives its commands from the select statement's metadata.
                ' GetUpdateCommand and GetDeleteCommand throw when the select does not return a
                ' primary key or unique column from a single table.
                Dim cb As New Data.SqlClient.SqlCommandBuilder(daSQL)
                ' Brackets let generated SQL handle names that contain spaces or are reserved
                ' words. The same quoting is applied for Jet below.
                cb.QuotePrefix = "["
                cb.QuoteSuffix = "]"

                ' Each combined code that includes insert is listed by hand, because the enum
                ' values cannot be tested as bits.
                If Dac = DaCommands.dacAll Or _
                    Dac = DaCommands.dacInsert Or _
                    Dac = DaCommands.dacInsertUpdate Or _
                    Dac = DaCommands.dacInsertDelete Then
                    'Create insert command
                    daSQL.InsertCommand = cb.GetInsertCommand()
                End If

                If Dac = DaCommands.dacAll Or _
                    Dac = DaCommands.dacDelete Or _
                    Dac = DaCommands.dacDeleteUpdate Or _
                    Dac = DaCommands.dacInsertDelete Then
                    'create deleteComand
                    daSQL.DeleteCommand = cb.GetDeleteCommand()
                End If

                If Dac = DaCommands.dacAll Or _
                    Dac = DaCommands.dacUpdate Or _
                    Dac = DaCommands.dacInsertUpdate Or _
                    Dac = DaCommands.dacDeleteUpdate Then
                    'create Update command
                    daSQL.UpdateCommand = cb.GetUpdateCommand()
                End If

                'Assign it to the generic data adapter.
                da = daSQL

            ElseIf TypeOf (Cn) Is Data.OleDb.OleDbConnection Then

                'Cast the object to Access.
                Dim CnAccess As Data.OleDb.OleDbConnection = DirectCast(Cn, Data.OleDb.OleDbConnection)
                ' The OleDb branch mirrors the SQL branch: the transaction must be an
                ' OleDbTransaction, and the same DaCommands codes select the same commands.
                Dim Tr1 As Data.OleDb.OleDbTransaction
                If Tr IsNot Nothing Then
                    Tr1 = DirectCast(Tr, Data.OleDb.OleDbTransaction)
                Else
                    Tr1 = Nothing
                End If

                'Create data adapter for Access
                Dim daAccess As New Data.OleDb.OleDbDataAdapter(SQL, CnAccess)
                daAccess.SelectCommand.CommandTimeout = GlobalCommandTimeout
                daAccess.SelectCommand.Transaction = Tr1

                Dim cb As New Data.OleDb.OleDbCommandBuilder(daAccess)
                cb.QuotePrefix = "["
                cb.QuoteSuffix = "]"

                If Dac = DaCommands.dacAll Or Dac = DaCommands.dacInsert Or _
                    Dac = DaCommands.dacInsertUpdate Or Dac = DaCommands.dacInsertDelete Then
                    'Create insert command
                    daAccess.InsertCommand = cb.GetInsertCommand()
                End If
                If Dac = DaCommands.dacAll Or Dac = DaCommands.dacDelete Or _
                    Dac = DaCommands.dacDeleteUpdate Or Dac = DaCommands.dacInsertDelete Then
                    'create deleteComand
                    daAccess.DeleteCommand = cb.GetDeleteCommand()
                End If
                If Dac = DaCommands.dacAll Or Dac = DaCommands.dacUpdate Or _
                    Dac = DaCommands.dacInsertUpdate Or Dac = DaCommands.dacDeleteUpdate Then
                    'create Update command
                    daAccess.UpdateCommand = cb.GetUpdateCommand()
                End If

                'Assign it to the generic data adapter.
                da = daAccess

            Else

                'The connection type was not recognized.
                Return False

            End If

        Catch ex As Exception

            ' A bare Throw keeps the original stack trace.
            If ReThrowEx Then Throw
            GenericErrorPrompt(ex)
            Return False

        End Try

        Return True

    End Function

    ''' <summary>
    ''' Fills the data table with the given data adapter.
    ''' </summary>
    ''' <param name="da">Data adapter to fill dt with.</param>
    ''' <param name="Dt">Data table to fill with da.</param>
    ''' <param name="ReThrowEx"></param>
    ''' <returns>Returns False if there is any error, but an error prompt is provided</returns>
    ''' <remarks>True if successful, False if not.</remarks>
    Public Shared Function FillDataSet(ByRef da As Data.Common.DbDataAdapter, _
                 ByRef Dt As DataTable, _
                 Optional ByVal ReThrowEx As Boolean = False) As Boolean
        Try

            ' A table is created only when Dt is Nothing. An existing table is filled in place:
            ' rows are appended, or merged by primary key when the table has one.
            If Dt Is Nothing Then Dt = New DataTable
            da.Fill(Dt)
            Return True

        Catch ex As Exception
            If ReThrowEx Then Throw
            GenericErrorPrompt(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills the data set with the given data adapter.
    ''' </summary>
    ''' <param name="da">Data adapter to fill dt with.</param>
    ''' <param name="Ds">Data set to fill with da.</param>
    ''' <param name="TName">Table name to fill within data set.</param>
    ''' <param name="ReThrowEx"></param>
    ''' <returns>True if successful, False if not.</returns>
    ''' <remarks>False is returned if there is any error, but an error prompt is provided.</remarks>
    Public Shared Function FillDataSet(ByRef da As Data.Common.DbDataAdapter, _
                                       ByRef Ds As DataSet, _
                                       ByVal TName As String, _
                                       Optional ByVal ReThrowEx As Boolean = False) As Boolean

        Try

            ' Fill creates the TName table when it is missing. Any additional result sets become
            ' TName1, TName2 and so on.
            da.Fill(Ds, TName)
            Return True

        Catch ex As Exception
            If ReThrowEx Then Throw
            GenericErrorPrompt(ex)
            Return False
        End Try

    End Function


#Region " Non "

    Public Shared Function ExecNonQuery(ByRef Cn As IDbConnection, _
                                        ByVal SQL As String, _
                                        Optional ByVal msg As String = "") As Boolean

        ' This overload runs with no transaction, and errors are prompted rather than thrown.
        Return ExecNonQuery(Cn, Nothing, SQL, False, msg)

    End Function


    Public Shared Function ExecNonQuery(ByRef Cn As IDbConnection, _
                                        ByVal SQL As String, _
                                        ByVal ReThrowException As Boolean, _
                                        Optional ByVal msg As String = "") As Boolean

        Return ExecNonQuery(Cn, Nothing, SQL, ReThrowException, msg)

    End Function

    Public Shared Function ExecNonQuery(ByRef Cn As IDbConnection, _
                                        ByVal Trans As IDbTransaction, _
                                        ByVal SQL As String, _
                                        Optional ByVal ReThrowException As Boolean = False, _
                                        Optional ByVal msg As String = "") As Boolean

        ' The row count is discarded. Overloads without a timeout argument use the command's
        ' default timeout, not GlobalCommandTimeout.
        Dim tmp As Integer = 0
        Return ExecNonQuery(Cn, Trans, SQL, ReThrowException, tmp, msg)

    End Function

    ''' <summary>
    ''' commandTimeout is in seconds; 0 means no limit for SqlCommand.
    ''' </summary>
    Public Shared Function ExecNonQuery(ByRef Cn As IDbConnection, _
                                        ByVal Trans As IDbTransaction, _
                                        ByVal SQL As String, _
                                        ByVal ReThrowException As Boolean, _
                                        <System.Runtime.InteropServices.Out()> ByRef RecordsAffected As Integer, _
                                        commandTimeout As Integer, _
                                        Optional ByVal msg As String = "") As Boolean

        Try

            ' A closed connection is opened here and left open afterwards. On a handled failure
            ' RecordsAffected is left unchanged.
            If EnsureCnOpen(Cn) Then
                Dim ocmd As IDbCommand = Cn.CreateCommand()
                ocmd.CommandTimeout = commandTimeout
                ocmd.CommandText = SQL
                ' When the connection has a pending local transaction, Trans must be that
                ' transaction or SqlClient throws.
                ocmd.Transaction = Trans
                ' ExecuteNonQuery returns -1 for statements other than INSERT, UPDATE and DELETE,
                ' such as DDL.
                RecordsAffected = ocmd.ExecuteNonQuery()
            Else
                ' A connection that cannot be opened returns False with no prompt, even when
                ' ReThrowException is True.
                Return False
            End If

        Catch ex As Exception

            If ReThrowException Then
                ' "Throw ex" restarts the stack trace at this line, unlike the bare Throw used in
                ' CreateDataAdapter.
                Throw ex
            Else
                GenericErrorPrompt(ex, Cn, msg)
                Return False
            End If

        End Try

        Return True

    End Function

    Public Shared Function ExecNonQuery(ByRef Cn As IDbConnection, _
                                        ByVal Trans As IDbTransaction, _
                                        ByVal SQL As String, _
                                        ByVal ReThrowException As Boolean, _
                                        <System.Runtime.InteropServices.Out()> ByRef RecordsAffected As Integer, _
                                        Optional ByVal msg As String = "") As Boolean

        Try

            If EnsureCnOpen(Cn) Then
                Dim ocmd As IDbCommand = Cn.CreateCommand()
                ocmd.CommandText = SQL
                ocmd.Transaction = Trans
                RecordsAffected = ocmd.ExecuteNonQuery()
            Else
                Return False
            End If

        Catch ex As Exception

            If ReThrowException Then
                Throw ex
            Else
                GenericErrorPrompt(ex, Cn, msg)
                Return False
            End If


        End Try

        Return True

    End Function

#End Region

#Region " Scalar "

    ''' <summary>
    ''' This returns the first column of the first row. It returns Nothing when there are no rows,
    ''' when the connection will not open, or after a prompted error, and DBNull when that value is
    ''' NULL, so callers must test for both.
    ''' </summary>
    Public Shared Function ExecScalar(ByRef Cn As IDbConnection, ByVal SQL As String, _
     Optional ByVal Trans As IDbTransaction = Nothing, _
     Optional ByVal ReThrowException As Boolean = False, _
     Optional ByVal timeout As Integer = 30) As Object

        Try
            If EnsureCnOpen(Cn) Then
                Dim ocmd As IDbCommand = Cn.CreateCommand()
                ocmd.CommandTimeout = timeout
                ocmd.CommandText = SQL
                ocmd.Transaction = Trans
                Return ocmd.ExecuteScalar()
            Else
                Return Nothing
            End If
        Catch ex As Exception
            If ReThrowException Then
                Throw ex
            Else
                GenericErrorPrompt(ex)
                Return Nothing
            End If
        End Try

    End Function

#End Region


#Region " Reader "

    ''' <summary>
    ''' Executes the sql passed in.
    ''' </summary>
    ''' <param name="Cn">Connection to run the command against</param>
    ''' <param name="SQL">Sql to execute</param>
    ''' <param name="dr">IDataReader to hold the results of sql execution</param>
    ''' <returns>True if the reader was successfully filled, False in not.</returns>
    ''' <remarks>False is returned if there is any error.</remarks>
    Public Shared Function ExecReader(ByRef dr As IDataReader, ByVal cn As IDbConnection, ByVal sql As String, Optional timeout As Integer = 30, Optional ByVal ReThrowException As Boolean = False) As Boolean

        ' The open check sits outside the Try, so a connection that will not open returns False
        ' with no prompt and no exception. Failures inside the Try also return False without a
        ' prompt, and dr is left unchanged.
        If EnsureCnOpen(cn) = False Then Return False

        Try
            Dim cmd As IDbCommand = cn.CreateCommand()
            cmd.CommandTimeout = timeout
            cmd.CommandText = sql
            ' No transaction is set on this command. The caller owns the returned reader and must
            ' close it, since an open reader blocks other commands on the same SqlConnection.
            dr = cmd.ExecuteReader()
            Return True

        Catch ex As Exception
            If ReThrowException Then
                Throw ex
            Else
                Return False
            End If
        End Try

    End Function

    ''' <summary>
    ''' Closes the IDataReader if it is not already closed.
    ''' </summary>
    ''' <param name="Dr">IDataReader object to close.</param>
    Public Shared Sub CloseReader(ByRef Dr As IDataReader)

        'Closes the data reader.
        'Does not destroy object.

        Try
            ' This closes without disposing. Closing is what frees the connection for the next
            ' command.
            If Not (Dr Is Nothing) Then
                If Dr.IsClosed = False Then Dr.Close()
            End If
        Catch

        End Try
    End Sub

#End Region


    ''' <summary>
    ''' CreateDataAdapter only sets the transaction on the select command, so this must run before
    ''' Update for the generated insert, update and delete commands to enlist. Passing Nothing
    ''' clears the transaction from all four commands.
    ''' </summary>
    Public Shared Sub SetDataAdapterTransaction(ByVal Da As Data.Common.DbDataAdapter, _
                                                ByVal Trans As IDbTransaction)

        Try

            If Not Da Is Nothing Then
                If Not Da.UpdateCommand Is Nothing Then
                    ' Trans must derive from DbTransaction. Any other IDbTransaction makes the
                    ' DirectCast throw, and that error is prompted.
                    Da.UpdateCommand.Transaction = DirectCast(Trans, Data.Common.DbTransaction)
                End If
                If Not Da.InsertCommand Is Nothing Then
                    Da.InsertCommand.Transaction = DirectCast(Trans, Data.Common.DbTransaction)
                End If
                If Not Da.DeleteCommand Is Nothing Then
                    Da.DeleteCommand.Transaction = DirectCast(Trans, Data.Common.DbTransaction)
                End If
                If Not Da.SelectCommand Is Nothing Then
                    Da.SelectCommand.Transaction = DirectCast(Trans, Data.Common.DbTransaction)
                End If
            End If

        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try

    End Sub


    ''' <summary>
    ''' Return the highest value from the Unique KeyColumn in the TableName table.
    ''' </summary>
    ''' <param name="cn">The connection to use.</param>
    ''' <param name="Trans"></param>
    ''' <param name="TableName">The Table to use.</param>
    ''' <param name="ColumnName">The Column to use.</param>
    ''' <returns>Highest KeyColumn value in the TableName table, or null if there 
    ''' are no rows in the table.</returns>
    ''' <remarks>Error prompts are provided if there is an error.</remarks>
    Public Shared Function GetMaxKey(ByRef cn As IDbConnection, ByRef Trans As IDbTransaction, _
                                     ByVal TableName As String, ByVal ColumnName As String, _
                                     ByVal ReThrowException As Boolean) As Object

        ' On an empty table MAX returns one NULL row, so the result is DBNull. Nothing means the
        ' connection did not open or an error was prompted.
        Try
            If GenericADO.EnsureCnOpen(cn) Then
                Return ExecScalar(cn, "select max(" & ColumnName & ") from " & TableName, Trans, ReThrowException, 30)
            Else
                Return Nothing
            End If

        Catch ex As Exception
            If ReThrowException Then
                Throw
            Else
                GenericErrorPrompt(ex)
                Return Nothing
            End If
        End Try

    End Function

    Public Shared Function SQLServerDateTime(ByRef Cn As IDbConnection) As Date

        ' The query enlists in the connection's current transaction, if there is one, so it does
        ' not fail under SqlClient's transaction rule.
        Return GenericADO.SQLServerDateTime(Cn, GenericADO.CnGetTransaction(Cn))

    End Function

    Friend Shared Function SQLServerDateTime(ByRef Cn As IDbConnection, ByRef Trans As IDbTransaction) As Date

        If GenericADO.EnsureCnOpen(Cn) Then
            ' The time comes from the server's clock through dbo.ISOGetDate, which must exist in
            ' the database. Errors throw, and a NULL result becomes NDDateTime.NullDate.
            Dim SQL As String = "SELECT dbo.ISOGetDate()"
            Return GenericADO.DbDateTime(GenericADO.ExecScalar(Cn, SQL, Trans, True, 30))
        Else
            Throw New modError.ExceptionDBUnavailable(Cn)
        End If

    End Function

    Friend Shared Function MSAccessDateTime() As Date
        'The local machine is assumed to be set up properly.
        Return Now
    End Function


#Region " SQL String "

    ''' <summary>
    ''' If given a null will return 'NULL', otherwise 'strItem'.
    ''' </summary>
    ''' <param name="TItem">Item to check for Null or String to return</param>
    ''' <returns>'NULL' or strItem with quotes placed around it.</returns>
    Public Shared Function SQLStr(ByVal TItem As Object) As String

        ' An empty string becomes NULL, so SQLStr can never write ''. A Nothing value also gives
        ' "NULL", because CStr(Nothing) is "". Example: it's becomes 'it''s'.
        If IsDBNull(TItem) OrElse CStr(TItem) = "" Then
            Return "NULL"
        Else
            Return DoubleQuote(CStr(TItem))
        End If

    End Function

    ''' <summary>
    ''' If given a null will return 'NULL', otherwise 'strItem' truncated at MaxLen if necessary.
    ''' </summary>
    ''' <param name="TItem">Item to check for Null or String to return.</param>
    ''' <param name="MaxLen">Maximum length of string to return.</param>
    ''' <returns>'NULL' or strItem with quotes placed around it and truncated at MaxLen if necessary.</returns>
    Public Shared Function SQLStr(ByVal TItem As Object, ByVal MaxLen As Integer) As String

        If IsDBNull(TItem) OrElse CStr(TItem) = "" Then
            Return "NULL"
        Else
            ' Truncation happens before quoting, so MaxLen counts characters of the raw value.
            ' Example: ("ab'cd", 3) gives ab' and then 'ab'''.
            Return DoubleQuote(TrimLen(CStr(TItem), MaxLen))
        End If

    End Function

    ''' <summary>
    ''' If given a null will return '((FName IS NULL) or (FName = ''))', otherwise '(FName = 'strItem')'.
    ''' </summary>
    ''' <param name="FName">Field name to check for provided item to be valid</param>
    ''' <param name="TItem">Item to check for Null or String to return.</param>
    ''' <returns>'((FName IS NULL) or (FName = ''))' or strItem with quotes placed around both it and FName</returns>
    Public Shared Function SQLStrWC(ByVal FName As String, ByVal TItem As Object) As String

        ' An empty or null item matches both NULL and '' in the column. FName is inserted as
        ' given, so the caller supplies any brackets, as GenWhereClause does.
        If IsDBNull(TItem) OrElse CStr(TItem) = "" Then
            Return "((" & FName & " IS NULL) OR (" & FName & " = ''))"
        Else
            Return "(" & FName & " = " & DoubleQuote(CStr(TItem)) & ")"
        End If

    End Function

#End Region

#Region " SQL Numeric "

    ''' <summary>
    ''' Converts an integer to its enclosed string.  
    ''' If the integer is null, then NULL is returned.
    ''' </summary>
    ''' <param name="TItem">Item to convert to string.</param>
    ''' <returns>String representation of integer or if integer is null otherwise 'NULL'.</returns>
    Public Shared Function SQLInt(ByVal TItem As Object) As String

        ' DBNull gives NULL, but the literal string "NULL" gives 0. A Nothing item throws on
        ' ToString.
        If IsDBNull(TItem) Then
            Return "NULL"
        ElseIf TItem.ToString = "NULL" Then
            Return "0"
        Else
            ' CInt rounds half to even: 2.5 becomes 2 and 3.5 becomes 4. Numeric strings such as
            ' "12" also convert.
            Return CInt(TItem).ToString
        End If

    End Function

    Public Shared Function SQLInt(ByVal TItem As Object, ByVal IntAsNull As Integer) As String

        ' IsNumeric guards the CInt so DBNull and text skip the test. Example: SQLInt(0, 0) gives
        ' NULL, while SQLInt(5, 0) gives 5.
        If IsNumeric(TItem) AndAlso CInt(TItem) = IntAsNull Then
            Return "NULL"
        End If

        Return SQLInt(TItem)

    End Function

    ''' <summary>
    ''' CInt(True) is -1 in Visual Basic, so True becomes 1 for SQL Server and -1 for Access,
    ''' matching how each stores true. DBNull makes CBool throw.
    ''' </summary>
    Public Shared Function SQLBool(ByVal TItem As Object, Optional ByVal isSQlProvider As Boolean = True) As String

        If isSQlProvider Then
            Return SQLInt(Math.Abs(CInt(CBool(TItem))))
        Else
            Return SQLInt(Math.Abs(CInt(CBool(TItem))) * -1)
        End If

    End Function

    ''' <summary>
    ''' Converts an Single to its enclosed string.
    ''' If the Single is null, then NULL is returned.
    ''' </summary>
    ''' <param name="TItem">Item to convert to string.</param>
    ''' <returns>String representation of Single or if Single is null otherwise 'NULL'.</returns>
    Public Shared Function SQLSng(ByVal TItem As Object) As String

        If IsDBNull(TItem) Then
            Return "NULL"
        Else
            Return CSng(TItem).ToString
        End If

    End Function
    ''' <summary>
    ''' Converts an Double to its enclosed string.
    ''' If the Double is null, then NULL is returned.
    ''' </summary>
    ''' <param name="TItem">Item to convert to string.</param>
    ''' <returns>String representation of Double or if Double is null otherwise 'NULL'.</returns>
    Public Shared Function SQLDbl(ByVal TItem As Object) As String

        If IsDBNull(TItem) Then
            Return "NULL"
        Else
            Return CDbl(TItem).ToString
        End If

    End Function

#End Region

#Region " SQL Date "

    ''' <summary>
    ''' Converts a date to its enclosed string.
    ''' If the date is null or less than null date then NULL is returned.
    ''' </summary>
    ''' <param name="TItem">Item to convert to string.</param>
    ''' <returns>String representation of date replace may extra apostrophe's
    '''  or if date is null or less than null date otherwise 'NULL'.</returns>
    Public Shared Function SQLDate(ByVal TItem As Object, Optional ByVal isSQlProvider As Boolean = True) As String

        ' Dates at or before NDDateTime.NullDate become NULL. This mirrors DbDate, which turns
        ' NULL into NullDate, so the sentinel makes a round trip back to NULL. A value that is not
        ' a date makes CDate throw.
        If IsDBNull(TItem) OrElse CDate(TItem) <= NDDateTime.NullDate Then
            Return "NULL"
        Else
            Return NDDateTime.DateToSQL(CDate(TItem), isSQlProvider)
        End If

    End Function


    ''' <summary>
    ''' Converts a date to its enclosed string.
    ''' If the date is null or less than null date then NULL is returned.
    ''' </summary>
    ''' <param name="TItem">Item to convert to string.</param>
    ''' <returns>String representation of date replace may extra apostrophe's
    '''  or if date is null or less than null date otherwise 'NULL'.</returns>
    Public Shared Function SQLDateMDB(ByVal TItem As Object) As String

        ' The MDB variants call the Access formatter directly and take no provider flag.
        If IsDBNull(TItem) OrElse CDate(TItem) <= NDDateTime.NullDate Then
            Return "NULL"
        Else
            Return NDDateTime.DateToSQLMDB(CDate(TItem))
        End If

    End Function

    ''' <summary>
    ''' Converts a date/time to its enclosed string.
    ''' If the date/time is null or less than null date/time then NULL is returned.
    ''' </summary>
    ''' <param name="TItem">Item to convert to string.</param>
    ''' <returns>String representation of date/time replace may extra apostrophe's
    '''  or if date/time is null or less than null date/time otherwise 'NULL'.</returns>
    Public Shared Function SQLTime(ByVal TItem As Object, ByVal isSQlProvider As Boolean) As String

        ' The time and date-time variants below apply the same NullDate cutoff, so NULL handling
        ' is the same for every date-based type.
        If IsDBNull(TItem) OrElse CDate(TItem) <= NDDateTime.NullDate Then
            Return "NULL"
        Else
            Return NDDateTime.TimeToSQL(CDate(TItem), isSQlProvider)
        End If

    End Function

    ''' <summary>
    ''' Converts a date/time to its enclosed string.
    ''' If the date/time is null or less than null date/time then NULL is returned.
    ''' </summary>
    ''' <param name="TItem">Item to convert to string.</param>
    ''' <returns>String representation of date/time replace may extra apostrophe's
    '''  or if date/time is null or less than null date/time otherwise 'NULL'.</returns>
    Public Shared Function SQLTimeMDB(ByVal TItem As Object) As String

        If IsDBNull(TItem) OrElse CDate(TItem) <= NDDateTime.NullDate Then
            Return "NULL"
        Else
            Return NDDateTime.TimeToSQLMDB(CDate(TItem))
        End If

    End Function

    ''' <summary>
    ''' Converts a date/time to its enclosed string.
    ''' If the date/time is null or less than null date/time then NULL is returned.
    ''' </summary>
    ''' <param name="TItem">Item to convert to string.</param>
    ''' <returns>String representation of date/time replace may extra apostrophe's
    '''  or if date/time is null or less than null date/time otherwise 'NULL'.</returns>
    Public Shared Function SQLDateTime(ByVal TItem As Object, Optional ByVal isSQlProvider As Boolean = True) As String

        If IsDBNull(TItem) OrElse CDate(TItem) <= NDDateTime.NullDate Then
            Return "NULL"
        Else
            Return NDDateTime.DateTimeToSQL(CDate(TItem), isSQlProvider)
        End If

    End Function

    ''' <summary>
    ''' Converts a date/time to its enclosed string.
    ''' If the date/time is null or less than null date/time then NULL is returned.
    ''' </summary>
    ''' <param name="TItem">Item to convert to string.</param>
    ''' <returns>String representation of date/time replace may extra apostrophe's
    '''  or if date/time is null or less than null date/time otherwise 'NULL'.</returns>
    Public Shared Function SQLDateTimeMDB(ByVal TItem As Object) As String

        If IsDBNull(TItem) OrElse CDate(TItem) <= NDDateTime.NullDate Then
            Return "NULL"
        Else
            Return NDDateTime.DateTimeToSQLMDB(CDate(TItem))
        End If

    End Function


#End Region

#Region " SQL to DB value "

#Region " db string "

    ''' <summary>
    ''' If given a null will return '', otherwise "strItem"
    ''' </summary>
    ''' <param name="TItem">Item to check for Null or String to return.</param>
    ''' <returns>'' or strItem.</returns>
    Public Shared Function DbStr(ByVal TItem As Object) As String
        If IsDBNull(TItem) Then
            Return ""
        Else
            Return CStr(TItem)
        End If
    End Function

    ''' <summary>
    ''' IsNullVal is assigned on both paths, so the caller's prior value never leaks through.
    ''' </summary>
    Public Shared Function DbStr(ByVal TItem As Object, _
                                 ByRef IsNullVal As Boolean) As String
        If IsDBNull(TItem) Then
            IsNullVal = True
            Return ""
        Else
            IsNullVal = False
            Return CStr(TItem)
        End If
    End Function

    Public Shared Function DbStr(ByVal TItem As Object, _
                                 ByVal DefVal As String) As String
        If IsDBNull(TItem) Then
            Return DefVal
        Else
            Return CStr(TItem)
        End If
    End Function

#End Region

#Region " db integer "
    ''' <summary>
    ''' If given a null will return 0, otherwise cast strItem as integer
    ''' </summary>
    ''' <param name="TItem">Item to check for Null or String to return.</param>
    ''' <returns>0 or strItem.</returns>
    Public Shared Function DbShort(ByVal TItem As Object) As Short
        If IsDBNull(TItem) Then
            Return 0
        Else
            ' CType narrows to Short and throws OverflowException outside -32768 to 32767, for
            ' example 40000.
            Return CType(TItem, Short)
        End If
    End Function

    ''' <summary>
    ''' If given a null will return 0, otherwise cast strItem as integer
    ''' </summary>
    ''' <param name="TItem">Item to check for Null or String to return.</param>
    ''' <returns>0 or strItem.</returns>
    Public Shared Function DbInt(ByVal TItem As Object) As Integer

        If IsDBNull(TItem) Then
            Return 0
        Else
            ' Fractions round half to even (2.5 becomes 2), and values outside the Int32 range
            ' throw OverflowException.
            Return CInt(TItem)
        End If

    End Function

    ''' <summary>
    ''' If given a null will return IsNullVal = True and 0, otherwise 
    ''' cast strItem as integer and set IsNullVal = True
    ''' </summary>
    ''' <param name="TItem">Item to check for Null or String to return.</param>
    ''' <param name="IsNullVal">Is null variable to set dependant on itam being null.</param>
    ''' <returns>0 or strItem.</returns>
    Public Shared Function DbInt(ByVal TItem As Object, _
                                 ByRef IsNullVal As Boolean) As Integer

        If IsDBNull(TItem) Then
            IsNullVal = True
            Return 0
        Else
            IsNullVal = False
            ' IsNullVal is set on both branches, so it always reflects the current item.
            Return CInt(TItem)
        End If

    End Function

    ''' <summary>
    ''' If given a null will return DefVal, otherwise 
    ''' cast strItem as integer.
    ''' </summary>
    ''' <param name="TItem">Item to check for Null or String to return.</param>
    ''' <param name="DefVal">Integer to return if Item is DBNull.</param>
    ''' <returns>DefVal or strItem.</returns>
    Public Shared Function DbInt(ByVal TItem As Object, _
                                 ByVal DefVal As Integer) As Integer

        If IsDBNull(TItem) Then
            Return DefVal
        Else
            Return CInt(TItem)
        End If

    End Function

#End Region

#Region " db Single "

    Public Shared Function DbSng(ByVal TItem As Object) As Single

        If IsDBNull(TItem) Then
            Return 0
        Else
            Return CSng(TItem)
        End If

    End Function
    Public Shared Function DbSng(ByVal TItem As Object, _
                                 ByRef IsNullVal As Boolean) As Single

        If IsDBNull(TItem) Then
            IsNullVal = True
            Return 0
        Else
            IsNullVal = False
            Return CSng(TItem)
        End If

    End Function
    Public Shared Function DbSng(ByVal TItem As Object, _
                                 ByVal DefVal As Single) As Single

        If IsDBNull(TItem) Then
            Return DefVal
        Else
            Return CSng(TItem)
        End If

    End Function

    Public Shared Function DbSngF(ByVal TItem As Object, _
                                  ByVal FormatStr As String) As String
        Dim str As String
        ' DBNull gives an empty string, not a formatted zero.
        If IsDBNull(TItem) Then
            str = ""
        Else
            str = CSng(TItem).ToString(FormatStr)
            'A hack to handle the C formatter behavior not included in the .net formatting.
            If FormatStr = "0.#" Or FormatStr = "0.##" Or FormatStr = "0.###" Then
                ' Only these three formats are touched, and only a single trailing dot is removed.
                If str.EndsWith(".") Then str = str.Substring(0, str.Length - 1)
            End If
        End If

        Return str

    End Function

#End Region

#Region " db Double "
    ''' <summary>
    ''' If given a null will return 0.0R, otherwise cast strItem as Double
    ''' </summary>
    ''' <param name="TItem">Item to check for Null or String to return.</param>
    ''' <returns>0.0R or the item as Double.</returns>
    Public Shared Function DbDbl(ByVal TItem As Object) As Double

        If IsDBNull(TItem) Then
            Return 0.0R
        Else
            Return CDbl(TItem)
        End If

    End Function

#End Region

#Region " db Decimal "
    ''' <summary>
    ''' If given a null will return 0.0D, otherwise cast strItem as Decimal
    ''' </summary>
    ''' <param name="TItem">Item to check for Null or String to return.</param>
    ''' <returns>0.0D or the item as Decimal.</returns>
    Public Shared Function DbDec(ByVal TItem As Object) As Decimal

        If IsDBNull(TItem) Then
            Return 0.0D
        Else
            Return CDec(TItem)
        End If

    End Function

#End Region

#Region " db Date "

    ''' <summary>
    ''' If given a null will return NDDateTime.NullDate, otherwise cast TItem as Date
    ''' </summary>
    ''' <param name="TItem">Item to check for Null or String to return.</param>
    ''' <returns>NDDateTime.NullDate or strItem.</returns>
    Public Shared Function DbDateTime(ByVal TItem As Object) As Date

        If IsDBNull(TItem) Then
            ' NDDateTime.NullDate is the sentinel for NULL; SQLDate writes it back as NULL.
            Return NDDateTime.NullDate
        Else
            Return CDate(TItem)
        End If

    End Function

    ''' <summary>
    ''' If given a null will return NDDateTime.NullDate, otherwise cast TItem as Date
    ''' </summary>
    ''' <param name="TItem">Item to check for Null or String to return.</param>
    ''' <returns>NDDateTime.NullDate or strItem.</returns>
    Public Shared Function DbDate(ByVal TItem As Object) As Date

        If IsDBNull(TItem) Then
            Return NDDateTime.NullDate
        Else
            Return CDate(TItem)
        End If

    End Function

    ''' <summary>
    ''' If given a null will return NDDateTime.NullDate and IsNullVal = True, otherwise cast TItem as Date
    ''' </summary>
    ''' <param name="TItem">Item to check for Null or String to return.</param>
    ''' <param name="IsNullVal">Return true if TItem is null.</param>
    ''' <returns>NDDateTime.NullDate and IsNullVal = True or strItem.</returns>
    Public Shared Function DbDate(ByVal TItem As Object, _
                                  ByRef IsNullVal As Boolean) As Date

        If IsDBNull(TItem) Then
            IsNullVal = True
            Return NDDateTime.NullDate
        Else
            IsNullVal = False
            Return CDate(TItem)
        End If

    End Function

    ''' <summary>
    ''' If given a null will return DefVal, otherwise cast TItem as Date.
    ''' </summary>
    ''' <param name="TItem">Item to check for Null or String to return.</param>
    ''' <param name="DefVal">Date to return if TItem is Null.</param>
    ''' <returns>DefVal or strItem.</returns>
    Public Shared Function DbDate(ByVal TItem As Object, _
                                  ByVal DefVal As Date) As Date

        If IsDBNull(TItem) Then
            Return DefVal
        Else
            Return CDate(TItem)
        End If

    End Function
#End Region

#Region " db Time "

    ''' <summary>
    ''' If given a null will return NDDateTime.NullDate, otherwise cast TItem as Date
    ''' </summary>
    ''' <param name="TItem">Item to check for Null or String to return.</param>
    ''' <returns>NDDateTime.NullDate or strItem.</returns>
    Public Shared Function DbTime(ByVal TItem As Object) As Date

        If IsDBNull(TItem) Then
            Return NDDateTime.NullDate
        Else
            ' Only the time of day is kept. A NULL item returns NullDate as it is, without passing
            ' it through TimeOnly.
            Return NDDateTime.TimeOnly(CDate(TItem))
        End If

    End Function

    ''' <summary>
    ''' If given a null will return NDDateTime.NullDate and IsNullVal = True, otherwise cast TItem as Date
    ''' </summary>
    ''' <param name="TItem">Item to check for Null or String to return.</param>
    ''' <param name="IsNullVal">Return true if TItem is null.</param>
    ''' <returns>NDDateTime.NullDate and IsNullVal = True or strItem.</returns>
    Public Shared Function DbTime(ByVal TItem As Object, _
                                  ByRef IsNullVal As Boolean) As Date

        If IsDBNull(TItem) Then
            IsNullVal = True
            Return NDDateTime.NullDate
        Else
            IsNullVal = False
            Return NDDateTime.TimeOnly(CDate(TItem))
        End If

    End Function

    ''' <summary>
    ''' If given a null will return DefVal, otherwise cast TItem as Date.
    ''' </summary>
    ''' <param name="TItem">Item to check for Null or String to return.</param>
    ''' <param name="DefVal">Date to return if TItem is Null.</param>
    ''' <returns>DefVal or strItem.</returns>
    Public Shared Function DbTime(ByVal TItem As Object, _
                                  ByVal DefVal As Date) As Date

        If IsDBNull(TItem) Then
            Return DefVal
        Else
            Return NDDateTime.TimeOnly(CDate(TItem))
        End If

    End Function

#End Region

#Region " db bool "

    ''' <summary>
    ''' If given a null will return false, otherwise cast strItem as boolean
    ''' </summary>
    ''' <param name="TItem">Item to check for Null or String to return.</param>
    ''' <returns>False or the item as Boolean.</returns>
    Public Shared Function DbBool(ByVal TItem As Object) As Boolean

        If IsDBNull(TItem) Then
            Return False
        Else
            ' CBool treats any nonzero number as True, so the Access -1 and the SQL Server 1 both
            ' read as True.
            Return CBool(TItem)
        End If

    End Function

#End Region

#End Region

#Region " combine and convert "

    ''' <summary>
    ''' Takes two db objects (as a date and a time), and returns
    ''' a combined date/time object.
    ''' </summary>
    ''' <param name="TDate">Date piece to us in the combination.</param>
    ''' <param name="TTime">Time piece to use in the combination.</param>
    ''' <returns>Date time represntation of db objects.</returns>
    Public Shared Function DbDateTimeCombine(ByVal TDate As Object, _
                                             ByVal TTime As Object) As DateTime

        ' Each part goes through DbDate or DbTime, so a NULL part contributes the matching part of
        ' NDDateTime.NullDate.
        Dim DateVal As Date = DbDate(TDate)
        Dim TimeVal As Date = DbTime(TTime)

        ' The result is the calendar date of TDate plus the time of day of TTime. Any time stored
        ' in TDate is dropped.
        Return DateVal.Date.Add(TimeVal.TimeOfDay)

    End Function

    ''' <summary>
    ''' Takes two db values (as a date and a time), and returns
    ''' a sql formatted string of the combinned data/time object.
    ''' </summary>
    ''' <param name="TDate">Date piece to combine into string.</param>
    ''' <param name="TTime">Time piece to combine into string.</param>
    ''' <returns>String representing the combined db values.</returns>
    Public Shared Function DbDateTimeCombineStr(ByVal TDate As Object, ByVal TTime As Object) As String

        ' The result is neither quoted nor checked for NULL; two NULL inputs give NullDate
        ' formatted as text.
        Return DbDateTimeCombine(TDate, TTime).ToStrISODateTimeFmt

    End Function

    'Usess provided schema to construct a piece that can be plunked into a
    'larger sql statement, to provide a where clause.
    Public Shared Function GenWhereClause(ByVal Dr As DataRow, _
                                          ByVal Cols() As DataColumn, _
                                          ByVal IsSqlCn As Boolean) As String

        ' str starts as Nothing, so an empty Cols array returns Nothing. Column names are
        ' bracketed before being passed to SQLStrWC.
        Dim str As String = Nothing
        Dim ColName As String

        For Each Col As DataColumn In Cols
            'Temporary duplicate variable for futurs use
            ColName = "[" & Col.ColumnName & "]"
            ' String, Date and Boolean columns are chosen by column type first. The remaining
            ' cases are chosen by testing the row value.
            If Col.DataType Is GetType(String) Then
                str = CCM(str, SQLStrWC(ColName, Dr(Col.ColumnName)), " AND ")
            ElseIf Col.DataType Is GetType(Date) Then
                str = CCM(str, ColName & " = " & GenericADO.SQLDate(Dr(Col.ColumnName), IsSqlCn), " AND ")
            ElseIf Col.DataType Is GetType(Boolean) Then
                str = CCM(str, ColName & " = " & GenericADO.SQLBool(Dr(Col.ColumnName), IsSqlCn), " AND ")
            ElseIf IsNumeric(Dr(Col.ColumnName)) Then
                If Col.DataType Is GetType(Decimal) OrElse Col.DataType Is GetType(Double) OrElse Col.DataType Is GetType(Single) Then
                    str = CCM(str, ColName & " = " & Convert.ToString(Dr(Col.ColumnName), Globalization.CultureInfo.InvariantCulture), " AND ")
                Else
                    str = CCM(str, ColName & " = " & GenericADO.SQLInt(Dr(Col.ColumnName)), " AND ")
                End If
            ElseIf IsDBNull(Dr(Col.ColumnName)) Then
                str = CCM(str, ColName & " is NULL", " AND ")
            Else
                'We should not be able to get here.
                Throw New ArgumentException(Col.ColumnName & " is not a valid column name that can be used in a where clause.")
            End If
        Next

        Return str

    End Function

    Public Shared Function TrimLen(ByVal TStr As String, ByVal TLen As Integer) As String
        'Returns a database acceptable string

        If TStr Is Nothing Then TStr = ""

        ' Nothing becomes "". Example: ("abcdef", 3) gives "abc", and ("ab", 3) gives "ab". A
        ' negative TLen makes Substring throw.
        If TStr.Length <= TLen Then Return TStr
        Return TStr.Substring(0, TLen)

    End Function

    ''' <summary>
    ''' Only single quotes are doubled, which forms a literal in both SQL Server and Jet. Nothing
    ''' gives ''.
    ''' </summary>
    Public Shared Function DoubleQuote(ByVal TStr As String) As String

        If TStr Is Nothing Then TStr = ""

        'Replace quotes with double quotes
        Return "'" & Replace(TStr, "'", "''") & "'"

    End Function

#End Region

#Region " Version Matrix Checks - Bidirectional "

    ''' <summary>
    ''' Performs the SQL conneciton, interop and client version checks
    ''' </summary>
    ''' <param name="Cn">Sql connection to VersionMatrix DB to run version check on.</param>
    ''' <param name="Application1">First application to check interop against.</param>
    ''' <param name="Application2">Second application to check interop against.</param>
    ''' <param name="Err">Error message to pass back.  If both sidirectional checks are successful
    ''' an empty string is returned.</param>
    ''' <returns>True if VersionMatrix DB is compatible between the two given applications,
    ''' False is it is not.</returns>
    Public Shared Function BidirectionalVersionCheck(ByRef Cn As IDbConnection, _
                                                     ByVal Application1 As Garvefen.GarvefenAppsEnum, _
                                                     ByVal Application2 As Garvefen.GarvefenAppsEnum, _
                                                     <System.Runtime.InteropServices.Out()> ByRef Err As String) As Boolean
        'This code checks to see if the current HL7 Server is compatible with
        'the current version of Neodata, and vice versa from Neodata to HL7Interface

        'Check to see if the Neodata code is compatible with the HL7 database version.
        If InteropVersionCheck(Cn, Application1, Application2, Err) _
            AndAlso InteropVersionCheck(Cn, Application2, Application1, Err) Then 'Check to see if the HL7 code is compatible with the Neodata DB version.

            ' Each InteropVersionCheck call only asks whether the requesting app is new enough for
            ' what the target records, so both orders are needed. AndAlso runs the second only
            ' after the first passes, so Err carries the first failure's message.
            Return True

        Else

            Return False

        End If

    End Function

    ''' <summary>
    ''' Does the SQL connection client and server version checks between the two given apps
    ''' </summary>
    ''' <param name="Cn">Sql connection to VersionMatrix DB to run version check on.</param>
    ''' <param name="TargetApp">Target app to check database version for inter-op.</param>
    ''' <param name="RequestingApp">Requesting app that the database is being checked to work with.</param>
    ''' <param name="Err">Error message to pass back.  If all checks successful and 
    ''' returns True, an empty string is returned.</param>
    ''' <returns>True if db is compatible with given apps.  False if it is not.</returns>
    Public Shared Function InteropVersionCheck(ByRef Cn As IDbConnection, _
                                               ByVal TargetApp As Garvefen.GarvefenAppsEnum, _
                                               ByVal RequestingApp As Garvefen.GarvefenAppsEnum, _
                                               <System.Runtime.InteropServices.Out()> ByRef Err As String) As Boolean

        Try

            'VARIABLE DECLARATIONS'
            Dim CurrRevSQL As String = ""
            Dim AppCodeCheckSQL As String = ""
            Dim RequestingAppCodeRevision As Object = Nothing
            Dim LogToErr As String = ""
            Dim SoftwareNameStr As String = ""
            ' {0} is the requesting app's name and {1} is the target's.
            Const ERRSTR_OLDER_CODE_THAN_DB As String = "This version of {0} is older than the current version of {1}." & vbCrLf & _
                                                        "{0} must be upgraded to the latest version in order to use {1}'s features."
            Const ERRSTR_CANNOT_FIND_CURRENT_REVISION_NUMBER As String = "Can not find the current version of {0}.  This could mean that {0} may be out of date." & vbCrLf & _
                                                                         "Please contact Garvefen to obtain the latest version."

            'One must always be compatible with itself.  Otherwise exit and just return true
            If TargetApp = RequestingApp Then Return True

            ' This is cleared after the same-app return, so that path leaves Err unassigned.
            Err = ""

            'Get requesting revision.
            Select Case RequestingApp
                ' appNULL and appANY cannot be requesting apps; they return False with Err empty.
                Case Garvefen.GarvefenAppsEnum.appNULL
                    Return False
                Case Garvefen.GarvefenAppsEnum.appANY
                    Return False
                Case Garvefen.GarvefenAppsEnum.appNeodata
                    CurrRevSQL = "SELECT CurrRevision FROM VersionMatrix WHERE AppName = " & SQLStr("Neodata6")
                    AppCodeCheckSQL = "Select COUNT(*) from VersionMatrix WHERE NeodataRequired > "
                    LogToErr = "Neodata"
                Case Garvefen.GarvefenAppsEnum.appHL7Interface
                    CurrRevSQL = "SELECT CurrRevision FROM VersionMatrix WHERE AppName = " & SQLStr("HL7Interface3")
                    AppCodeCheckSQL = "Select COUNT(*) from VersionMatrix WHERE HL7InterfaceRequired > "
                    LogToErr = "HL7Interface"
                Case Garvefen.GarvefenAppsEnum.appNNM
                    CurrRevSQL = "SELECT CurrRevision FROM VersionMatrix WHERE AppName = " & SQLStr("NNM")
                    AppCodeCheckSQL = "Select COUNT(*) from VersionMatrix WHERE NNMRequired > "
                    LogToErr = "Neonatal Notes Manager"
            End Select

            ''RUN SQL STUFF TO DETERMINE COMPATIBILITY BETWEEN 2 GIVEN APPS'''
            Try

                ' Step one requires the requesting app's CurrRevision row to exist and be
                ' positive. A missing row, NULL, zero or a negative value returns False with the
                ' not-found message.
                If GenericADO.EnsureCnOpen(Cn, False) Then
                    RequestingAppCodeRevision = GenericADO.ExecScalar(Cn, CurrRevSQL, Nothing, False, 30)
                    If Not RequestingAppCodeRevision Is Nothing AndAlso Not IsDBNull(RequestingAppCodeRevision) Then
                        If CInt(RequestingAppCodeRevision) <= 0 Then
                            Err = String.Format(ERRSTR_CANNOT_FIND_CURRENT_REVISION_NUMBER, LogToErr)
                            Return False
                        End If
                    Else
                        Err = String.Format(ERRSTR_CANNOT_FIND_CURRENT_REVISION_NUMBER, LogToErr)
                        Return False
                    End If
                Else
                    Throw New modError.ExceptionDBUnavailable(Cn)
                End If

            Catch ex As Exception
                GenericErrorPrompt(ex)
            End Try

            'Create sql command which will tell us if there is a database revision that is required
            'that is NEWER than our information, and thus we are incompattible with that database
            AppCodeCheckSQL &= DbInt(RequestingAppCodeRevision)

            '''''''IF WE GET HERE WE ARE ASSUMING WE ARE CONNECTED TO VERSION MATRIX DB'''''''
            Select Case TargetApp
                Case Garvefen.GarvefenAppsEnum.appNULL
                    Return False
                Case Garvefen.GarvefenAppsEnum.appANY
                    ' With appANY as the target there is no AppName filter, so any row requiring a
                    ' newer revision of the requesting app fails the check, and the target
                    ' revision lookup is skipped.
                    CurrRevSQL = ""
                Case Garvefen.GarvefenAppsEnum.appNeodata
                    ' The finished query counts target rows whose required revision of the
                    ' requesting app is above the requesting app's current revision. Example: the
                    ' requesting app is at revision 42 and the target row requires 45, so the
                    ' count is 1 and the check fails; if the target requires 40, the count is 0
                    ' and it passes.
                    AppCodeCheckSQL &= " AND AppName = " & SQLStr("Neodata6")
                    CurrRevSQL = "SELECT CurrRevision FROM VersionMatrix WHERE AppName = " & SQLStr("Neodata6")
                    SoftwareNameStr = "NeoData"
                Case Garvefen.GarvefenAppsEnum.appHL7Interface
                    AppCodeCheckSQL &= " AND AppName = " & SQLStr("HL7Interface3")
                    CurrRevSQL = "SELECT CurrRevision FROM VersionMatrix WHERE AppName = " & SQLStr("HL7Interface3")
                    SoftwareNameStr = "HL7Interface"
                Case Garvefen.GarvefenAppsEnum.appNNM
                    AppCodeCheckSQL &= " AND AppName = " & SQLStr("NNM")
                    CurrRevSQL = "SELECT CurrRevision FROM VersionMatrix WHERE AppName = " & SQLStr("NNM")
                    SoftwareNameStr = "Neonatal Notes Manager"
            End Select

            'Get target revision.
            Try

                ' This only confirms that the target row exists with a positive revision.
                ' AppCodeCheckSQL was completed before this point, so the value read here does not
                ' change the comparison.
                If Not String.IsNullOrEmpty(CurrRevSQL) Then
                    If GenericADO.EnsureCnOpen(Cn, False) Then
                        RequestingAppCodeRevision = GenericADO.ExecScalar(Cn, CurrRevSQL, Nothing, False, 30)
                        If Not RequestingAppCodeRevision Is Nothing AndAlso Not IsDBNull(RequestingAppCodeRevision) Then
                            If CInt(RequestingAppCodeRevision) <= 0 Then
                                Err = String.Format(ERRSTR_CANNOT_FIND_CURRENT_REVISION_NUMBER, SoftwareNameStr)
                                Return False
                            End If
                        Else
                            Err = String.Format(ERRSTR_CANNOT_FIND_CURRENT_REVISION_NUMBER, SoftwareNameStr)
                            Return False
                        End If
                    Else
                        Throw New modError.ExceptionDBUnavailable(Cn)
                    End If
                End If

            Catch ex As Exception
                GenericErrorPrompt(ex)
            End Try

            'Check to see if the requesting app is out of date.
            Try

                If GenericADO.EnsureCnOpen(Cn, False) Then

                    Dim OutOfDate As Object = GenericADO.ExecScalar(Cn, AppCodeCheckSQL, Nothing, False, 30)

                    If Not OutOfDate Is Nothing AndAlso Not IsDBNull(OutOfDate) Then
                        ' Any nonzero count means at least one target row needs a newer requesting
                        ' app.
                        If CInt(OutOfDate) <> 0 Then
                            'If DB is > than the rev the app Needs
                            Err = String.Format(ERRSTR_OLDER_CODE_THAN_DB, LogToErr, SoftwareNameStr)
                            Return False
                        End If
                        ' True is returned only when the count query returned a non-null zero.
                        Return True
                    End If

                Else
                    Throw New modError.ExceptionDBUnavailable(Cn)
                End If

            Catch ex As Exception
                GenericErrorPrompt(ex)
            End Try

            ' This is reached when the count came back as Nothing or DBNull, or when a step's
            ' error was prompted.
            Return False

        Catch ex As Exception
            ' Errors outside the inner blocks are prompted, and the function returns its default
            ' of False.
            GenericErrorPrompt(ex)
        End Try

    End Function

#End Region

#Region " DataTable Change check "

    ''' <summary>
    ''' IgnoreColumns matches names case-insensitively, and Nothing means no column is ignored.
    ''' Unchanged rows report False.
    ''' </summary>
    Public Shared Function RowHasChanges(ByVal dr As DataRow, ByVal IgnoreColumns As String()) As Boolean
        For Each col As DataColumn In dr.Table.Columns

            'Ignore all columns in IgnoreColumns array.
            Dim Ignore As Boolean = False
            If IgnoreColumns IsNot Nothing Then
                For Each iCol As String In IgnoreColumns
                    If String.Compare(col.ColumnName, iCol, True) = 0 Then
                        Ignore = True
                        Exit For
                    End If
                Next
            End If

            If Not Ignore Then
                If Not dr.RowState = DataRowState.Unchanged And dr.HasVersion(DataRowVersion.Original) Then
                    ' Values are compared with Equals, so a row edited back to its original values
                    ' reports no change even though its RowState is Modified. Two DBNull values
                    ' compare as equal.
                    If dr(col, DataRowVersion.Current).Equals(dr(col, DataRowVersion.Original)) Then
                        'Not changed, continue
                    Else
                        Return True
                    End If
                ElseIf dr.RowState = DataRowState.Added Then
                    ' Added rows have no Original version, so any column that is not ignored
                    ' counts as a change. If every column is ignored, the result is False.
                    Return True
                End If
            End If
        Next
        Return False
    End Function

#End Region

#Region " Database/schema inspection "

    ''' <summary>
    ''' Determines if a table exists.
    ''' Will not Throw an exception if table is not found.  It only guarantees that if 
    ''' the function returns true, then the column exists.
    ''' </summary>
    ''' <param name="TableName">Table name to check for existence.</param>
    ''' <param name="cn">Connection to Database table will be checked for existence.</param>
    ''' <param name="isSqlProvider">Indicates that the SQL server provider will be used 
    ''' to determine if the table exists.</param>
    ''' <returns>True if the table exists, False if not.</returns>
    ''' <remarks></remarks>
    Public Shared Function TableExist(ByVal TableName As String, ByRef cn As IDbConnection, ByVal isSqlProvider As Boolean) As Boolean

        ' On SQL Server only base tables are counted, so a view with that name returns False. The
        ' name is matched in any schema. A count above zero converts to True, and Nothing from a
        ' prompted error converts to False.
        If isSqlProvider Then

            Dim SqlText As String = "SELECT COUNT(*) FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_TYPE='BASE TABLE' AND TABLE_NAME=" & SQLStr(TableName)
            Return CBool(ExecScalar(cn, SqlText, Nothing, False, 30))

        Else

            If EnsureCnOpen(cn) Then
                'This function is used to save time.
                'If we were to get all column information and spin thru it, it would take a lot longer,
                'espically since our access file is over 20 megs.
                'It seems to be about 1 second.
                Dim open As System.Data.OleDb.OleDbConnection = CType(cn, OleDb.OleDbConnection)
                ' Passing four Nothing restrictions fetches columns for every table in the file,
                ' which are then filtered in memory. DataTable.Select compares strings
                ' case-insensitively by default. A table appears once for each of its columns, so
                ' the test uses Count > 0.
                Using SchemaTable As DataTable = open.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Columns, New Object(3) {})
                    Return SchemaTable.Select("TABLE_NAME = " & SQLStr(TableName)).Count > 0
                End Using
            Else
                Return False
            End If

        End If

    End Function

    ''' <summary>
    ''' Will return the length (number of characters) of the given column oin the fiven table.
    ''' </summary>
    ''' <param name="cn">Connection to the Database the Table</param>
    ''' <param name="TableName">Table containing the Column Name</param>
    ''' <param name="ColumnName">Column Name to find</param>
    ''' <returns>Will retun MAX if column is an SQL Text or </returns>
    ''' <remarks></remarks>
    Public Shared Function ColumnLength(ByVal cn As IDbConnection, ByVal TableName As String, ByVal ColumnName As String) As Integer

        ' 0 means the column is missing or is not a recognised text type. Callers such as
        ' AlterColumnWidth depend on that meaning.
        Dim Result As Integer = 0

        'Create a flag to determine if we have to open.
        Dim DoCnClose As Boolean = False

        ' RethrowException is True, so a failed open throws rather than returning 0. The
        ' connection is closed at the end only if this call opened it.
        If CheckCnOpen(cn, DoCnClose, True) Then

            If GenericADO.CnIsSQL(cn) Then

                Dim SB As New StringBuilder
                SB.AppendLine(" SELECT DATA_TYPE, CHARACTER_MAXIMUM_LENGTH ")
                SB.AppendLine(" FROM   information_schema.columns ")
                SB.AppendLine(" WHERE  TABLE_NAME = " & SQLStr(TableName))
                SB.AppendLine("        AND COLUMN_NAME = " & SQLStr(ColumnName))

                Dim dt As System.Data.DataTable = Nothing
                ' Errors in this query are rethrown rather than prompted.
                CreateAndFillDt(cn, SB.ToString, dt, False, Nothing, True)

                If dt.Rows.Count = 0 Then

                    Result = 0

                Else

                    Dim dr As DataRow = dt.Rows(0)
                    Dim DataType As String = DbStr(dr.Item("DATA_TYPE"))
                    Dim MaxLength As Integer = DbInt(dr.Item("CHARACTER_MAXIMUM_LENGTH"))

                    Select Case DataType.ToLower
                        ' Only varchar and text are measured; nvarchar, char and other types give
                        ' 0. varchar(max) reports -1, which is mapped to Integer.MaxValue.
                        ' Example: varchar(50) gives 50.
                        Case "varchar"
                            If MaxLength = -1 Then
                                Result = Integer.MaxValue
                            Else
                                Result = MaxLength
                            End If

                        Case "text"
                            Result = Integer.MaxValue

                        Case Else
                            Result = 0

                    End Select
                End If

            Else
                'query the schema of colums.

                Dim sqlConn As System.Data.OleDb.OleDbConnection = CType(cn, OleDb.OleDbConnection)
                ' The restriction array is catalog, schema, table, column. A NULL length, which
                ' non-text columns report, gives 0.
                Dim dt As DataTable = sqlConn.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Columns, _
                                                                  New Object() {Nothing, Nothing, TableName, ColumnName})
                If dt.Rows.Count = 0 Then
                    Result = 0
                Else
                    Dim MaxLenObject As Object = dt.Rows(0).Item("CHARACTER_MAXIMUM_LENGTH")
                    If IsNothingOrDBNull(MaxLenObject) Then
                        Result = 0
                    Else
                        ' A length of zero or less is treated as unlimited and becomes
                        ' Integer.MaxValue.
                        If DbInt(MaxLenObject) > 0 Then
                            Result = DbInt(MaxLenObject)
                        Else
                            Result = Integer.MaxValue
                        End If
                    End If
                End If

            End If

            CheckCnClose(cn, DoCnClose)
        End If

        Return Result

    End Function

    Public Shared Function ViewExists(ByVal ViewName As String, ByRef cn As IDbConnection, Optional trans As IDbTransaction = Nothing) As Boolean

        If CnIsSQL(cn) Then
            ' When no row exists, ExecScalar returns Nothing and DbBool turns it into False; a
            ' prompted error also gives False. The transaction argument keeps the query usable
            ' inside a pending transaction.
            Return DbBool(ExecScalar(cn, "SELECT TOP 1 1 FROM INFORMATION_SCHEMA.VIEWS WHERE TABLE_NAME = " & SQLStr(ViewName), trans))
        Else
            Throw New System.NotImplementedException("Access not supported")
        End If

    End Function

    Public Shared Function FunctionExists(ByVal FuncName As String, ByRef cn As IDbConnection) As Boolean

        If CnIsSQL(cn) Then
            ' INFORMATION_SCHEMA.ROUTINES lists stored procedures as well as functions, so a
            ' procedure with that name also returns True.
            Return DbBool(ExecScalar(cn, "select top 1 1 from INFORMATION_SCHEMA.ROUTINES where ROUTINE_NAME = " & SQLStr(FuncName)))
        Else
            Throw New System.NotImplementedException("Access not supported")
        End If

    End Function

    ''' <summary>
    ''' Alters a text column in a table to the given size.
    ''' If the column already has the given size, then no change is made.
    ''' </summary>
    ''' <param name="cn">Connection to the database.
    ''' </param>
    ''' <param name="TableName"></param>
    ''' <param name="ColumnName"></param>
    ''' <param name="NewWidth"></param>
    ''' <param name="IsNullable"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function AlterColumnWidth(ByVal cn As IDbConnection, ByVal TableName As String, ByVal ColumnName As String, ByVal NewWidth As Integer, ByVal IsNullable As Boolean) As Boolean

        'Create a flag to determine if we have to open.
        Dim DoCnClose As Boolean = False

        If CheckCnOpen(cn, DoCnClose, True) Then

            ' Because 0 means missing or non-text, only columns that ColumnLength measures can be
            ' altered. The connection is closed before throwing when this call opened it.
            Dim CurWidth As Integer = ColumnLength(cn, TableName, ColumnName)
            If CurWidth = 0 Then
                CheckCnClose(cn, DoCnClose)
                Throw New Exception(CCM(TableName, ColumnName, ".") & " does not exist or is not a valid text type.")
            End If

            'If the width is unchanged, then just return
            If CurWidth = NewWidth Then
                CheckCnClose(cn, DoCnClose)
                Return True
            End If

            ' Nullability is restated because ALTER COLUMN without NULL or NOT NULL can change the
            ' column's nullability.
            Dim NullableStr As String = IfStr(IsNullable, "NULL", "NOT NULL")
            Dim ColumnFQN As String = TableName & "." & ColumnName

            If CnIsSQL(cn) Then

                ' The SQL Server branch always produces VARCHAR(n), so a text column becomes
                ' varchar. SQL Server rejects n above 8000.
                Dim Sql As String = "ALTER TABLE [" & TableName & "] ALTER COLUMN [" & ColumnName & "] VARCHAR (" & NewWidth & ") " & NullableStr
                ' This overload rethrows, so a failed ALTER throws instead of returning False.
                ExecNonQuery(cn, Sql, True, "Alter " & ColumnFQN)

            Else

                ' Jet TEXT(n) accepts at most 255 characters.
                Dim Sql As String = "ALTER TABLE " & TableName & " ALTER COLUMN " & ColumnName & " TEXT (" & NewWidth & ") " & NullableStr
                ExecNonQuery(cn, Sql, True, "Alter " & ColumnFQN)

            End If

            CheckCnClose(cn, DoCnClose)
            Return True

        End If

        ' False is returned only when CheckCnOpen reports no open connection, which with rethrow
        ' enabled happens when cn is Nothing.
        Return False

    End Function

    ''' <summary>
    ''' An empty or Nothing ColumnName drops every constraint on the table. Each drop runs on its
    ''' own with no transaction, so drops that succeed before a failure stay done.
    ''' </summary>
    Public Shared Function DropAllContraints(ByVal cn As IDbConnection, ByVal TableName As String, ByVal ColumnName As String) As Boolean

        If CnIsSQL(cn) Then

            Dim SB As New StringBuilder


            ' ServerVersion looks like "08.00.nnnn", so the first part is 8. Major version 8 is
            ' queried through the old system tables; any other version uses the sys catalog views.
            If CInt(DirectCast(cn, Data.Common.DbConnection).ServerVersion.Split("."c)(0)) = 8 Then

                SB.AppendLine(" SELECT DISTINCT ConstraintName ")
                SB.AppendLine(" FROM   (SELECT Table_name      AS TableName, ")
                SB.AppendLine("                Column_Name     AS ColumnName, ")
                SB.AppendLine("                CONSTRAINT_NAME AS ConstraintName ")
                SB.AppendLine("         FROM   INFORMATION_SCHEMA.CONSTRAINT_COLUMN_USAGE ")
                SB.AppendLine("         UNION ")
                SB.AppendLine("         SELECT DbTables.name     AS TableName, ")
                SB.AppendLine("                DbColumns.name    AS ColumnName, ")
                ' A UNION takes its column names from the first SELECT, so the outer
                ' ConstraintName still resolves despite this alias.
                SB.AppendLine("                SysObjects.[Name] AS [ContraintName] ")
                SB.AppendLine("         FROM   SysObjects ")
                SB.AppendLine("                INNER JOIN (SELECT [Name], ")
                SB.AppendLine("                                   [ID] ")
                SB.AppendLine("                            FROM   SysObjects ")
                SB.AppendLine("                            WHERE  XType = 'U') AS DbTables ")
                SB.AppendLine("                        ON DbTables.[ID] = Sysobjects.[Parent_Obj] ")
                SB.AppendLine("                INNER JOIN sysconstraints ")
                SB.AppendLine("                        ON sysconstraints.Constid = Sysobjects.[ID] ")
                SB.AppendLine("                INNER JOIN SysColumns DbColumns ")
                SB.AppendLine("                        ON DbColumns.[ColID] = sysconstraints.[ColID] ")
                SB.AppendLine("                           AND DbColumns.[ID] = DbTables.[ID]) Constraints ")
                SB.AppendLine(" WHERE  Constraints.TableName = " & SQLStr(TableName))

                If Not String.IsNullOrEmpty(ColumnName) Then
                    SB.AppendLine("        AND Constraints.ColumnName = " & SQLStr(ColumnName))
                End If

            Else

                ' The four branches cover foreign keys, check constraints, primary and unique keys
                ' (through their index), and default constraints. DISTINCT removes the repeats a
                ' multi-column constraint produces, one per column.
                SB.AppendLine(" SELECT DISTINCT ConstraintName ")
                SB.AppendLine(" FROM   (SELECT DbTables.name    AS TableName, ")
                SB.AppendLine("                dbcolumns.name   AS ColumnName, ")
                SB.AppendLine("                ForeignKeys.name AS ConstraintName ")
                SB.AppendLine("         FROM   sys.columns AS DbColumns ")
                SB.AppendLine("                INNER JOIN sys.tables AS DbTables ")
                SB.AppendLine("                        ON DbColumns.[object_id] = DbTables.[object_id] ")
                SB.AppendLine("                INNER JOIN sys.foreign_keys ForeignKeys ")
                SB.AppendLine("                        ON DbTables.[object_id] = ForeignKeys.parent_object_id ")
                SB.AppendLine("                INNER JOIN sys.foreign_key_columns ForeignKeysCols ")
                SB.AppendLine("                        ON ForeignKeys.[object_id] = ForeignKeysCols.constraint_object_id ")
                SB.AppendLine("                           AND ForeignKeysCols.parent_column_id = DbColumns.column_id ")
                SB.AppendLine("         UNION ")
                SB.AppendLine("         SELECT DbTables.name           AS TableName, ")
                SB.AppendLine("                dbcolumns.name          AS ColumnName, ")
                SB.AppendLine("                DbCheckConstraints.Name AS ConstraintName ")
                SB.AppendLine("         FROM   sys.columns AS DbColumns ")
                SB.AppendLine("                INNER JOIN sys.tables AS DbTables ")
                SB.AppendLine("                        ON DbColumns.[object_id] = DbTables.[object_id] ")
                SB.AppendLine("                INNER JOIN sys.check_constraints AS DbCheckConstraints ")
                SB.AppendLine("                        ON DbTables.[object_id] = DbCheckConstraints.[parent_object_id] ")
                SB.AppendLine("                           AND DbColumns.[column_id] = DbCheckConstraints.[parent_column_id] ")
                SB.AppendLine("         UNION ")
                SB.AppendLine("         SELECT DbTables.name       AS TableName, ")
                SB.AppendLine("                dbcolumns.name      AS ColumnName, ")
                SB.AppendLine("                KeyConstraints.name AS ConstraintName ")
                SB.AppendLine("         FROM   sys.columns AS DbColumns ")
                SB.AppendLine("                INNER JOIN sys.tables AS DbTables ")
                SB.AppendLine("                        ON DbColumns.[object_id] = DbTables.[object_id] ")
                SB.AppendLine("                INNER JOIN sys.index_columns AS InxColumns ")
                SB.AppendLine("                        ON DbColumns.column_id = InxColumns.column_id ")
                SB.AppendLine("                           AND dbtables.[object_id] = InxColumns.[object_id] ")
                SB.AppendLine("                INNER JOIN sys.key_constraints AS KeyConstraints ")
                SB.AppendLine("                        ON KeyConstraints.parent_object_id = DbTables.[object_id] ")
                SB.AppendLine("                           AND KeyConstraints.unique_index_id = inxcolumns.index_id ")
                SB.AppendLine("         UNION ")
                SB.AppendLine("         SELECT DbTables.name            AS TableName, ")
                SB.AppendLine("                dbcolumns.name           AS ColumnName, ")
                SB.AppendLine("                DbDefaultContraints.Name AS ConstraintName ")
                SB.AppendLine("         FROM   sys.columns AS DbColumns ")
                SB.AppendLine("                INNER JOIN sys.tables AS DbTables ")
                SB.AppendLine("                        ON DbColumns.[object_id] = DbTables.[object_id] ")
                SB.AppendLine("                INNER JOIN sys.default_constraints AS DbDefaultContraints ")
                SB.AppendLine("                        ON dbcolumns.[default_object_id] = DbDefaultContraints.[object_id]) AS Constraints ")
                SB.AppendLine(" WHERE  Constraints.TableName = " & SQLStr(TableName))

                If Not String.IsNullOrEmpty(ColumnName) Then
                    SB.AppendLine("        AND Constraints.ColumnName = " & SQLStr(ColumnName))
                End If

            End If


            Dim SQL As String = SB.ToString
            Dim dt As New DataTable
            ' dt is replaced, because CreateAndFillDt sets it to Nothing and creates its own
            ' table.
            If Not CreateAndFillDt(cn, SQL, dt) Then
                Throw New Exception("Failed to find constraints for " & TableName)
            End If

            For Each dr As DataRow In dt.Rows
                Dim ConstraintName As String = DbStr(dr.Item("ConstraintName"))
                SQL = "ALTER TABLE [" & TableName & "] DROP CONSTRAINT [" & ConstraintName & "]"
                ' This overload rethrows, so the first failed drop throws and the constraints
                ' dropped before it stay dropped.
                If Not ExecNonQuery(cn, SQL, True, "Dropping Constraint " & ConstraintName) Then
                    Return False
                End If
            Next

        Else

            Dim whereClause As String = "TABLE_NAME = " & SQLStr(TableName) & IfStr(Not String.IsNullOrEmpty(ColumnName), " AND COLUMN_NAME = " & SQLStr(ColumnName))

            ' The Jet schema rowset is fetched without restrictions and filtered in memory with
            ' the same TABLE_NAME and COLUMN_NAME rule.
            Dim dr1() As DataRow = DirectCast(cn, Data.OleDb.OleDbConnection).GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Constraint_Column_Usage, New Object(3) {}).Select(whereClause)
            Dim ConstraintName As String = ""
            For Each dr As DataRow In dr1
                ConstraintName = DbStr(dr("CONSTRAINT_NAME"))
                Dim SQL As String = "ALTER TABLE [" & TableName & "] DROP CONSTRAINT [" & ConstraintName & "]"
                ' Unlike the SQL branch, this overload prompts and returns False instead of
                ' throwing.
                If Not ExecNonQuery(cn, SQL, "Dropping " & TableName & "'s constraint: " & ConstraintName) Then
                    Return False
                End If
            Next

        End If

        Return True

    End Function

    Public Shared Function DropAllIndexes(ByVal cn As IDbConnection, ByVal TableName As String, ByVal ColumnName As String) As Boolean

        If CnIsSQL(cn) Then

            Dim SB As New StringBuilder

            ' The same major-version switch as DropAllContraints: 8 uses sysindexes, anything else
            ' uses the sys catalog views.
            If CInt(DirectCast(cn, Data.Common.DbConnection).ServerVersion.Split("."c)(0)) = 8 Then

                'SQL SERVER 2000
                SB.AppendLine(" SELECT DISTINCT DbIndexes.[Name] AS IndexName ")

                SB.AppendLine(" FROM   sysindexes DbIndexes ")
                SB.AppendLine("        INNER JOIN (SELECT [Name], ")
                SB.AppendLine("                           [ID] ")
                SB.AppendLine("                    FROM   SysObjects ")
                SB.AppendLine("                    WHERE  XType = 'U') AS DbTables ")
                SB.AppendLine("                ON DbTables.[ID] = DbIndexes.[id] ")
                SB.AppendLine("        INNER JOIN sysindexkeys ")
                SB.AppendLine("                ON DbTables.[ID] = sysindexkeys.[id] ")
                SB.AppendLine("                   AND DbIndexes.indid = sysindexkeys.indid ")
                SB.AppendLine("        INNER JOIN SysColumns DbColumns ")
                SB.AppendLine("                ON DbColumns.[ColID] = sysindexkeys.[ColID] ")
                SB.AppendLine("                   AND DbColumns.[ID] = DbTables.[ID] ")
                SB.AppendLine(" WHERE  DbTables.name = " & SQLStr(TableName))

                If Not String.IsNullOrEmpty(ColumnName) Then
                    SB.AppendLine("        AND dbcolumns.name = " & SQLStr(ColumnName))
                End If

            Else

                'SQL SERVER 2005
                SB.AppendLine(" SELECT DISTINCT DbIndexes.name AS IndexName ")

                ' Indexes that enforce a PRIMARY KEY or UNIQUE constraint are listed as well. DROP
                ' INDEX refuses those, so their constraints must be dropped first, for example
                ' with DropAllContraints.
                SB.AppendLine(" FROM   sys.columns AS DbColumns ")
                SB.AppendLine("        INNER JOIN sys.tables AS DbTables ")
                SB.AppendLine("                ON DbColumns.[object_id] = DbTables.[object_id] ")
                SB.AppendLine("        INNER JOIN sys.index_columns AS InxColumns ")
                SB.AppendLine("                ON DbColumns.column_id = InxColumns.column_id ")
                SB.AppendLine("                   AND DbTables.[object_id] = InxColumns.[object_id] ")
                SB.AppendLine("        INNER JOIN sys.indexes AS DbIndexes ")
                SB.AppendLine("                ON DbIndexes.[object_id] = DbTables.[object_id] ")
                SB.AppendLine("                   AND DbIndexes.index_id = inxcolumns.index_id ")
                SB.AppendLine(" WHERE  DbTables.name = " & SQLStr(TableName))

                If Not String.IsNullOrEmpty(ColumnName) Then
                    SB.AppendLine("        AND dbcolumns.name = " & SQLStr(ColumnName))
                End If

            End If

            Dim SQL As String = SB.ToString

            Dim dt As New DataTable
            If Not CreateAndFillDt(cn, SQL, dt) Then
                Throw New Exception("Failed to find indexes for " & TableName)
            End If

            For Each dr As DataRow In dt.Rows
                Dim IndexName As String = DbStr(dr.Item("IndexName"))
                SQL = "DROP INDEX [" & IndexName & "] ON [" & TableName & "]"
                ' Errors rethrow, and indexes dropped before a failure stay dropped.
                If Not ExecNonQuery(cn, SQL, True, "Dropping Index " & IndexName) Then
                    Return False
                End If
            Next

        Else

            Dim str As String = "TABLE_NAME = " & SQLStr(TableName) & IfStr(Not String.IsNullOrEmpty(ColumnName), " AND COLUMN_NAME = " & SQLStr(ColumnName))

            Dim dr1() As DataRow = DirectCast(cn, OleDb.OleDbConnection).GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Indexes, New Object(3) {}).Select(str)
            Dim IndexName As String = ""
            For Each dr As DataRow In dr1
                IndexName = DbStr(dr("INDEX_NAME"))
                Dim SQL As String = "DROP INDEX " & IndexName & " ON " & TableName
                ' As in the Access branch of DropAllContraints, this overload prompts and returns
                ' False instead of throwing.
                If Not ExecNonQuery(cn, SQL, "Dropping " & TableName & "'s index: " & IndexName) Then
                    Return False
                End If
            Next

        End If

        Return True

    End Function

#End Region

    Public Shared Function UpdateVersionMatrix(ByVal cn As IDbConnection, ByVal appName As String, ByVal NewRevision As Integer, Optional ByVal AdditionalFieldUpdates As String = "") As Boolean
        Dim sql As String = ""
        sql = "UPDATE VersionMatrix"
        sql &= " SET CurrRevision = " & SQLInt(NewRevision)
        ' AdditionalFieldUpdates is inserted verbatim as extra SET clauses. Example: (appName "X",
        ' 12, "NNMRequired = 5") gives "UPDATE VersionMatrix SET CurrRevision = 12, NNMRequired =
        ' 5 WHERE AppName = 'X'".
        If AdditionalFieldUpdates <> "" Then
            sql &= ", " & AdditionalFieldUpdates
        End If
        sql &= " WHERE AppName = " & SQLStr(appName)

        If ExecNonQuery(cn, sql) Then
            Return True
        End If

        Return False
    End Function

    Public Shared Function GetDBRevision(ByVal cn As IDbConnection, ByVal appName As String, ByRef DBRevisionNum As Integer) As Boolean

        Try

            ICLADO.EnsureCnOpen()
            Dim sql As String = "SELECT TOP 1 CurrRevision FROM VersionMatrix WHERE AppName = " & SQLStr(appName)
            ' No matching row, or a NULL revision, gives 0.
            DBRevisionNum = DbInt(ExecScalar(cn, sql, Nothing, False, 30))
            Return True

        Catch

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Will wrie a record to the DatabaseUpdateHistory table
    ''' </summary>
    ''' <param name="Cn"></param>
    ''' <param name="AppName"></param>
    ''' <param name="NeodataRequired"></param>
    ''' <param name="HL7Required"></param>
    ''' <param name="NNMRequired"></param>
    ''' <returns>The newly created DatabaseUpdateHistoryID, else zero.</returns>
    ''' <remarks></remarks>
    Public Shared Function DbUpdateHistoryStart(ByRef Cn As IDbConnection, ByVal AppName As String, ByVal StartVersion As Integer, ByVal NeodataRequired As Object, ByVal HL7Required As Object, ByVal NNMRequired As Object) As Integer

        Dim IsSQl As Boolean = GenericADO.CnIsSQL(Cn)

        ' The history table is created on first use, with a separate DDL for each provider. The
        ' key column is an identity on SQL Server and an autoincrement on Jet.
        If Not GenericADO.TableExist("DatabaseUpdateHistory", Cn, IsSQl) Then

            If IsSQl Then

                ExecNonQuery(Cn, "CREATE TABLE [dbo].[DatabaseUpdateHistory] " & _
                         " ([DatabaseUpdateHistoryID] [int] IDENTITY(1,1) NOT NULL, " & _
                         " [AppName] varchar(50) NOT NULL, " & _
                         " [StartDateTime] datetime NULL, " & _
                         " [EndDateTime] datetime NULL, " & _
                         " [Workstation] varchar(255) NULL, " & _
                         " [StartVersion] [int] NULL, " & _
                         " [EndVersion] [int] NULL, " & _
                         " [NeoDataRequired] [int] NULL, " & _
                         " [NNMRequired] [int] NULL, " & _
                         " [HL7InterfaceRequired] [int] NULL, " & _
                         " CONSTRAINT PK_DatabaseUpdateHistory PRIMARY KEY CLUSTERED ([DatabaseUpdateHistoryID]))")


            Else

                ExecNonQuery(Cn, "CREATE TABLE DatabaseUpdateHistory " & _
                         " (DatabaseUpdateHistoryID AUTOINCREMENT CONSTRAINT PK_DatabaseUpdateHistory PRIMARY KEY, " & _
                         " AppName text(50) NOT NULL, " & _
                         " StartDateTime datetime NULL, " & _
                         " EndDateTime datetime NULL, " & _
                         " Workstation text(255) NULL, " & _
                         " StartVersion int NULL, " & _
                         " EndVersion int NULL, " & _
                         " NeoDataRequired int NULL, " & _
                         " NNMRequired int NULL, " & _
                         " HL7InterfaceRequired int NULL)")

            End If

        End If

        Dim WSName As String = GetMachineName()
        Dim NowDate As Date = Now
        ' SQL Server rows are stamped with the server's clock and Access rows with the local
        ' clock.
        If IsSQl Then NowDate = SQLServerDateTime(Cn)

        Dim SB As New StringBuilder
        SB.AppendLine(" INSERT INTO DatabaseUpdateHistory ")
        SB.AppendLine(" ( ")
        SB.AppendLine("   AppName, ")
        SB.AppendLine("   StartDateTime, ")
        SB.AppendLine("   Workstation, ")
        SB.AppendLine("   StartVersion, ")
        SB.AppendLine("   NeoDataRequired, ")
        SB.AppendLine("   HL7InterfaceRequired, ")
        SB.AppendLine("   NNMRequired ")
        SB.AppendLine(" ) ")
        SB.AppendLine(" VALUES ")
        SB.AppendLine(" ( ")
        SB.AppendLine("   " & SQLStr(AppName) & ", ")
        SB.AppendLine("   " & SQLDateTime(NowDate, IsSQl) & ", ")
        SB.AppendLine("   " & SQLStr(WSName) & ", ")
        SB.AppendLine("   " & SQLInt(StartVersion) & ", ")
        SB.AppendLine("   " & SQLInt(NeodataRequired) & ", ")
        SB.AppendLine("   " & SQLInt(HL7Required) & ", ")
        SB.AppendLine("   " & SQLInt(NNMRequired))
        SB.AppendLine(" ) ")

        ' A failed insert is prompted and execution continues to the lookup below.
        ExecNonQuery(Cn, SB.ToString)

        ' The new row is found again by AppName and the exact StartDateTime text inserted above,
        ' so NowDate must stay the same between the two statements. No match gives 0.
        Return DbInt(ExecScalar(Cn, "SELECT TOP 1 DatabaseUpdateHistoryID FROM DatabaseUpdateHistory WHERE AppName = " & SQLStr(AppName) & " AND StartDateTime = " & SQLDateTime(NowDate, IsSQl)))

    End Function

    Public Shared Sub DbUpdateHistoryLogCase(ByVal Cn As IDbConnection, ByVal DatabaseUpdateHistoryID As Integer, ByVal NewDatabaseVersion As Integer)

        Dim IsSQl As Boolean = GenericADO.CnIsSQL(Cn)

        Dim NowDate As Date = Now
        ' The end time uses the same clock rule as DbUpdateHistoryStart, so both ends of a row
        ' come from the same source.
        If IsSQl Then NowDate = SQLServerDateTime(Cn)

        ' A non-positive ID, such as the 0 that DbUpdateHistoryStart returns when its lookup finds
        ' nothing, throws before any update runs.
        If DatabaseUpdateHistoryID <= 0 Then Throw New ArgumentException("DatabaseUpdateHistoryID is not a valid value: " & DatabaseUpdateHistoryID.ToString)

        Dim SB As New StringBuilder
        SB.AppendLine(" UPDATE DatabaseUpdateHistory ")
        SB.AppendLine(" SET    EndDateTime = " & SQLDateTime(NowDate, IsSQl) & ", ")
        SB.AppendLine("        EndVersion = " & SQLInt(NewDatabaseVersion))
        SB.AppendLine(" WHERE  DatabaseUpdateHistoryID = " & SQLInt(DatabaseUpdateHistoryID))

        ExecNonQuery(Cn, SB.ToString)

    End Sub

    ''' <summary>
    ''' Returns the SQLServer Error Code
    ''' </summary>
    ''' <param name="ex"></param>
    ''' <returns></returns>
    ''' <remarks>will return zero for non-sqlserver exceptions.</remarks>
    Public Shared Function GetSQLErrorCode(ByVal ex As Exception) As Integer

        ' SqlException.Number is taken from the first error in its collection, and OleDbException
        ' gives an HRESULT. Both come back as the same Integer, so callers must know which
        ' provider raised the exception.
        If ex.GetType Is GetType(System.Data.SqlClient.SqlException) Then
            Return DirectCast(ex, System.Data.SqlClient.SqlException).Number
        ElseIf ex.GetType() Is GetType(System.Data.OleDb.OleDbException) Then
            Return DirectCast(ex, System.Data.OleDb.OleDbException).ErrorCode
        End If

        Return 0

    End Function

    ''' <summary>
    ''' Returns the major version of an SQLserver connection.
    ''' </summary>
    ''' <param name="cn">Database connection to perform check on.</param>
    ''' <returns>
    ''' -1 - no versioning
    ''' otherwise the major version number</returns>
    ''' <remarks></remarks>
    Public Shared Function GetSQLServerVersionMajor(ByVal cn As IDbConnection) As Integer

        Try

            Dim closeIt As Boolean = False
            ' Nothing, Access and connections that cannot be opened all give -1. The connection is
            ' closed again only when this call opened it.
            If cn IsNot Nothing AndAlso CnIsSQL(cn) AndAlso CheckCnOpen(cn, closeIt) Then
                Dim ret As Integer = -1
                ' CnIsSQL is also true for OleDb connections that are not Jet, so both connection
                ' types are handled. Example: a ServerVersion beginning "NN." gives NN.
                If TypeOf cn Is Data.SqlClient.SqlConnection Then
                    ret = CInt(DirectCast(cn, Data.SqlClient.SqlConnection).ServerVersion.Split("."c)(0))
                ElseIf TypeOf cn Is Data.OleDb.OleDbConnection Then
                    ret = CInt(DirectCast(cn, Data.OleDb.OleDbConnection).ServerVersion.Split("."c)(0))
                End If
                CheckCnClose(cn, closeIt)
                Return ret
            End If
            Return -1

        Catch ex As Exception

            ' Any failure, including a ServerVersion whose first part is not numeric, returns -1
            ' without a prompt.
            Return -1

        End Try

    End Function

End Class
