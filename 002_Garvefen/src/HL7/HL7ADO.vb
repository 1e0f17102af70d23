Imports System.Reflection
Imports System.Text
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.IO
Imports System.Data.SqlClient
Imports System.Xml
Imports System.Runtime.InteropServices
Imports ElroVo
Imports Garvefen.HL7


Namespace HL7
<ComClass(HL7ADO.ClassID, HL7ADO.InterfaceID, HL7ADO.EventsID)>
Partial Public Class HL7ADO

#Region "API Related Variables and functions"
    'These constants are used ONLY for the ComClass Attribute and provide the correct identifiers for our method.  
    'They are also vital since son one can use this until the class has been registered with regsvr32 and visual 
    'Basic does that automatically 
    Friend Const ClassID As String = "73B5166A-9B90-412e-8ADE-42FB497E6F4B"
    ''' <summary>
    ''' ClassID above, this InterfaceID and EventsID below are the identifiers COM clients bind to
    ''' once the class is registered. Changing any of them leaves existing registrations and
    ''' compiled clients pointing at identifiers this class no longer carries.
    ''' </summary>
    Friend Const InterfaceID As String = "B9BCD35C-5400-43f6-9F2D-06F7785D5852"
    Friend Const EventsID As String = "991ED56B-7EA1-4214-A6A7-CA5BBB79B44D"

    ''' <summary>
    ''' Returns the single shared connection, which stays Nothing until CreateAndOpenCn or
    ''' EnsureCnOpen first builds it. Every helper in this class uses this one connection, so
    ''' closing it in one method affects every other caller.
    ''' </summary>
    Public Overloads ReadOnly Property Connection() As IDbConnection
        Get
            Return _cn
        End Get
    End Property

#End Region

    Private _cn As IDbConnection = Nothing
    Private _connectionString As String = ""

    Private _errorMessage As String

    ' The static setup lists, each loaded once per instance by its Get... function.
    Private fieldsAvailableCollection As isoCollection(Of ApplicationField)
    Private attributeCollection As isoCollection(Of InterfaceAttribute)
    Private hl7FieldsCollection As isoCollection(Of HL7FieldDef)
    Private defaultMapsCollection As isoCollection(Of HL7DefaultMap)

    ''' <summary>
    ''' The constructor for the Data Access Layer.  Calling this constructor is equivalent
    ''' to calling New with no parameters and then setting the Connectionstring property
    ''' </summary>
    ''' <param name="connectionString">A connection string as would be used to make a direct
    ''' connection to an ADO.NET provider.</param>
    Public Sub New(ByVal connectionString As String)
        Me.ConnectionString = connectionString
    End Sub

    ''' <summary>
    ''' The constructor for the Data Access Layer.  Calling this constructor is equivalent
    ''' to calling New with no parameters and then opening a connection.
    ''' </summary>
    Public Sub New()
        'Empty constructor
    End Sub

    ''' <summary>
    ''' Property to hold Connection String (Property Method)
    ''' Protected Const _init_ConnectionString As String = ""
    ''' </summary>
    ''' <value>Endpoint Required: Customer Database conn string</value>
    ''' <returns>String (s)</returns>
    ''' <remarks>This variable is a dependency that will be injected from an entpoint call</remarks>
    ''' <history>
    '''     [ ] 03/15/2016 Created
    ''' </history>
    Public Property ConnectionString() As String
        Get
            Return _connectionString
        End Get
        Set(ByVal value As String)
            ' Every assignment, including the one in the constructor, goes through
            ' DecryptConnectionString, so the getter always yields the decrypted form. Code that
            ' writes ConnectionString back, as TestConnection and CreateAndOpenCn do, runs the
            ' value through the decryptor again.
            _connectionString = clsHL7Security.DecryptConnectionString(value)
        End Set
    End Property

    ''' <summary>
    ''' Property to hold Is NNM (Property Method)
    ''' Protected Const _init_ConnectionString As Boolean = True
    ''' </summary>
    ''' <value>Endpoint Required: customer is working within NNM</value>
    ''' <returns>True or False</returns>
    ''' <remarks></remarks>
    ''' <history>
    '''     [ ] 03/15/2016 Created
    ''' </history>
    Public Shared ReadOnly Property IsNNM() As Boolean
        Get
            Return TargetApplication = GarvefenAppsEnum.appNNM
        End Get
    End Property

    ''' <summary>
    ''' TargetApplication is Shared, so one setting governs every HL7ADO instance in the process.
    ''' That includes the field, default map and map line filters applied while the cached
    ''' collections are first built. Changing it later does not rebuild collections that are already
    ''' loaded.
    ''' </summary>
    Public Shared Property TargetApplication() As GarvefenAppsEnum

    Public Shared ReadOnly Property ClientName() As String
        Get
            ' Any target other than NNM reports NeoData.
            If HL7ADO.IsNNM Then
                Return "NNM"
            Else
                Return "NeoData"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Use this property to determine if there were database errors
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property HasError() As Boolean
        Get
            ' Nothing and an empty string both count as no error. ClearError sets an empty string,
            ' and the status updaters set Nothing on success.
            Return Not String.IsNullOrEmpty(_errorMessage)
        End Get
    End Property

    ''' <summary>
    ''' Get the most recent error message
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ErrorMessage() As String
        Get
            Return _errorMessage
        End Get
    End Property

    ''' <summary>
    ''' Determines whether the currently configured provider is the Sql Provider
    ''' </summary>
    ''' <value>boolean indicating SQL/JET provider</value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IsSQLProvider As Boolean
        Get
            'To market, to market... check the connection string since we running two providers
            If Not ConnectionString.ToLower.Contains("jet") Then
                ' Any string that does not mention jet counts as SQL Server, whatever its
                ' provider. For example "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=x.mdb"
                ' reports False, while "Server=s;Database=d" and an unconverted
                ' "Provider=SQLOLEDB;..." both report True. The test ignores case.
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Checks the connection and test the connection to the database
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function TestConnection() As Boolean

        ' Nothing is rejected before decryption. An empty string is not rejected here and goes on
        ' to the connection attempt.
        If ConnectionString Is Nothing Then
            Return False
        End If

        ' The setter decrypts once more, so the stored string passes through
        ' DecryptConnectionString a second time here.
        ConnectionString = clsHL7Security.DecryptConnectionString(ConnectionString)

        ' Up to three attempts. Only a DbException escaping the body leads to another try. Any
        ' other exception ends the test at once with its message recorded, and a Nothing from
        ' CreateAndOpenCn or ExecScalar fails without retrying. A ThreadAbortException is caught
        ' only to skip recording it; the runtime raises it again when the catch block ends.
        For tryIdx As Integer = 1 To 3
            Try
                If CreateAndOpenCn() Is Nothing Then
                    Return False
                End If

                ' The check needs a readable VersionMatrix table and waits at most ten seconds. An
                ' empty table still passes, because COUNT returns 0 rather than Nothing.
                If ExecScalar("SELECT COUNT (*)  FROM VersionMatrix", Nothing, 10) Is Nothing Then
                    Return False
                End If

                ' A successful test closes the connection again, so the caller finds it closed
                ' afterwards.
                CloseConnection()
                Return True

            Catch th As Threading.ThreadAbortException
                'Just skip this one.  An error handler somewhere else gets called

            Catch dbEx As Common.DbException
                If tryIdx < 3 Then Continue For 'Keep trying to reconnect
                _errorMessage = dbEx.Message
                Return False

            Catch Ex As Exception
                _errorMessage = Ex.Message
                Return False
            End Try
        Next
        Return False
    End Function

    ''' <summary>
    ''' This method creates and returns an IDbConnection to a database based on the state of the 
    ''' Connection String property of the Data Access Layer class instance.  Note that this method
    ''' both creates and opens the connection.
    ''' </summary>
    ''' <returns>An open IDbConnection to database, determined by the Connectionstring property</returns>
    ''' <remarks></remarks>
    Public Function CreateAndOpenCn() As IDbConnection
        ' Clearing first means ErrorMessage afterwards reflects only this call.
        ClearError()
        If ConnectionString Is Nothing Then
            _errorMessage = "You must first specify a connection string"
            Return Nothing
        End If

        ' An existing connection object is reused and only reopened, and the connection string is
        ' not read again. A changed ConnectionString therefore takes effect only while _cn is
        ' Nothing.
        If Connection IsNot Nothing Then
            If Connection.State <> ConnectionState.Open Then
                Try
                    Connection.Open()
                Catch ex As Exception
                    _errorMessage = ex.Message
                    Return Nothing
                End Try
            End If
            Return Connection
        End If

        'Make sure we are race condition safe here
        Dim connectionStringCopy As String = ConnectionString
        ' A string that mentions neither jet nor server is treated as encrypted and decrypted into
        ' the copy. Only the local copy changes at this step.
        If Not connectionStringCopy.ToLower.Contains("jet") AndAlso Not connectionStringCopy.ToLower.Contains("server") Then
            connectionStringCopy = clsHL7Security.DecryptConnectionString(ConnectionString)
        End If

        'Be sure we have an actual ado.net connection string here instead of what older installations 
        'Put there, which is an ADODB connection string of the data link file
        If Not connectionStringCopy.ToLower.Contains("jet") Then
            ' Legacy strings that begin with the case-sensitive prefix Provider are rebuilt for
            ' SqlClient. For example "Provider=SQLOLEDB;Data Source=S1;Initial Catalog=D1;User
            ' ID=u;Password=p" becomes "Server=S1;Database=D1;User ID=u;Password=p;Connect
            ' Timeout=10;". Any other keys in the original string are dropped.
            If connectionStringCopy.StartsWith("Provider") Then
                Dim ocsb As New System.Data.OleDb.OleDbConnectionStringBuilder(connectionStringCopy)
                connectionStringCopy = "Server=" & ocsb.DataSource & ";"
                connectionStringCopy &= "Database=" & ocsb.Item("Initial Catalog").ToString & ";"
                connectionStringCopy &= "User ID=" & ocsb.Item("user id").ToString & ";"
                connectionStringCopy &= "Password=" & ocsb.Item("password").ToString & ";"
                connectionStringCopy &= "Connect Timeout=10;"
            End If
            ' The non-Jet copy is stored back through the setter, so the next call starts from the
            ' converted form. Jet strings are never rewritten or stored back.
            ConnectionString = connectionStringCopy
        End If

        Try
            ' IsSQLProvider is read after the store above, so a string that was just converted is
            ' opened as SQL Server.
            CnCreateAndOpen(_cn, connectionStringCopy, IsSQLProvider, ErrorMessage, True)

            Return _cn
        Catch ex As Exception
            _errorMessage = "An error occurred opening the connection.  The error was: " & ex.Message
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' This method ensures the connection is open, and attempts to open it if it is closed. 
    ''' Note (1):  If you use the additional params when you call, be sure to pass class members
    ''' such as ErrorMessage 
    ''' </summary>
    ''' <returns>True if connection is open after the call, false if the connection is closed</returns>
    ''' <remarks>General purpose connection routine</remarks>
    Public Function EnsureCnOpen() As Boolean
        ' The first call builds the connection. If that fails, ErrorMessage holds the reason from
        ' CreateAndOpenCn and is not cleared here.
        If _cn Is Nothing Then
            _cn = CreateAndOpenCn()
            If _cn Is Nothing Then Return False
        End If

        ' From here on any earlier error text is discarded, so HasError after this call reflects
        ' only this open attempt.
        ClearError()
        Try
            Return GenericADO.EnsureCnOpen(_cn, True)
        Catch ex As Exception
            _errorMessage = "An error occurred opening the connection.  The error was: " & ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' This method call CnClose to close the public connection to the database (named CN).
    ''' </summary>
    ''' <remarks>Also useful reference in the adotools help file section titled 
    ''' 'Public Interface - ADO Database Connection'.</remarks>
    Friend Sub CloseConnection()
        ' _cn keeps the connection object after closing, so EnsureCnOpen reopens the same object
        ' rather than building a new one.
        CnClose(Connection)
    End Sub

    ''' <summary>
    ''' This method calls ExecReader to execute a reader against our public 
    ''' connection to the database (named CN). 
    ''' </summary>
    ''' <param name="Dr">The DataReader object to be executed against the public connection.</param>
    ''' <param name="SQL">The filtering SQL that ExecReader uses to fill the reader.</param>
    ''' <param name="timeout">Alters ExecReader's default command timeout with an integer.</param>
    ''' <returns>A boolean, also giving the error status of the method call.</returns>
    ''' <remarks>Calling method should close datareader!!!  Also useful reference in the adotools help file section titled 
    ''' 'Public Access - ADO DATA READER'.</remarks>
    Friend Function ExecReader(ByRef Dr As IDataReader, ByVal SQL As String, Optional timeout As Integer = 30) As Boolean
        Try
            ' NOTE: When you call this method, make sure to close the reader
            ' THIS EXPLICITLY CLOSES THE CONNECTION.  MAKE SURE TO CALL EnSureCnOpen before each call to this method.
            Return GenericADO.ExecReader(Dr, Connection, SQL, timeout, True)
        Catch ex As Exception
            _errorMessage = "An error occurred trying to Execute a Datareader.  The error was: " & ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This method calls CloseReader in order to the currently open global DataReader.
    ''' </summary>
    ''' <param name="Dr">Needs the DataReader as a parameter for CloseReader.</param>
    ''' <remarks>Useful reference in the adotools help file section titled 
    ''' 'Public Access - ADO DATA READER'.</remarks>
    Friend Sub CloseReader(ByRef Dr As IDataReader)
        GenericADO.CloseReader(Dr)
    End Sub

    ''' <summary>
    ''' Executes a command against the public connection to the database. 
    ''' This method is the general purpose execution of SQL that doesn't return any rows. 
    ''' </summary>
    ''' <param name="SQL">ExecNonQuery's won't work without filtering SQL.</param>
    ''' <param name="Trans">Allows transactional control, and uses an IDbTransaction that defaults 
    ''' to nothing.</param>
    ''' <param name="timeout">Alters ExecNonQuery's default command timeout with an integer.</param>
    ''' <returns>A boolean, also giving the error status of the method call.</returns>
    ''' <remarks>Useful reference in the adotools help file section titled 
    ''' 'Public Access - NON-QUERY'.</remarks>
    Public Function ExecNonQuery(ByVal SQL As String, Optional ByVal Trans As IDbTransaction = Nothing, Optional ByVal timeout As Integer = 30) As Boolean
        Try
            If Not EnsureCnOpen() Then Return False
            Dim rowsAffected As Integer = 0
            ' The affected row count is not passed back; callers only get the success flag.
            Return GenericADO.ExecNonQuery(Connection, Trans, SQL, True, rowsAffected, timeout, "")
        Catch ex As Exception
            _errorMessage = "An error occurred in ExecNonQuery.  The error was: " & ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This method Executes a command and returns the first row, column of the returned table.  This
    ''' would be useful to execute a SQL COUNT statement or similar where we expect to get only a
    ''' single result back. 
    ''' </summary>
    ''' <param name="SQL">ExecScalar won't work without filtering SQL.</param>
    ''' <param name="Trans">Allows transactional control, and uses an IDbTransaction that defaults to nothing.</param>
    ''' <param name="timeout">Alters ExecScalar's default command timeout with an integer.</param>
    ''' <returns>An object that represents the value sought.</returns>
    ''' <remarks>Useful reference in the adotools help file section titled 
    ''' 'Public Access - EXECUTE A SCALAR'.</remarks>
    Public Function ExecScalar(ByVal SQL As String, Optional ByVal Trans As IDbTransaction = Nothing, Optional ByVal timeout As Integer = 30) As Object
        Try
            ' Any exception yields Nothing without setting ErrorMessage, so a failed query looks
            ' the same as one that returned nothing.
            If Not EnsureCnOpen() Then Return Nothing
            Return GenericADO.ExecScalar(_cn, SQL, Trans, True, timeout)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' This method calls CreateDataAdapter, and ensures then that the
    ''' connection to the database is open when the method call begins.
    ''' </summary>
    ''' <param name="Da">Creation of a ref DbDataAdapter based on the passed in filtering SQL, command,
    ''' and connection.</param>
    ''' <param name="SQL">SQL is needed to filter the SQL. </param>
    ''' <param name="Dac">DacFilter specifies what commands to create if any.</param>
    ''' <param name="Trans">Allows transactional control, and uses an IDbTransaction that defaults to nothing.</param>
    ''' <returns>A boolean, also giving the error status of the method call.</returns>
    ''' <remarks>This is a user-created method to use with our recent addition of transaction control to the toolset.
    ''' Also useful reference in the adotools help file section titled 'Public Access - DATA ADAPTER'.</remarks>
    Friend Function CreateDataAdapter(ByRef Da As Common.DbDataAdapter, ByVal SQL As String, ByVal Dac As DaCommands, Optional ByVal Trans As IDbTransaction = Nothing) As Boolean
        Try
            If EnsureCnOpen() Then
                Return GenericADO.CreateDataAdapter(Da, Connection, Trans, SQL, Dac, True)
            End If
        Catch ex As Exception
            _errorMessage = "An error occurred in CreateDataAdapter.  The error was: " & ex.ToString
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' This method calls FillDataSet to filfill a passed in a data table with a specific
    ''' SQL string. This writes into the TName (table name) within the DataSet referred to
    ''' as the connectionString in HL7ADO.
    ''' </summary>
    ''' <param name="Da">This requires a DbDataAdapter, which represents a set of data commands and a connection to a 
    '''         data source that are used to fill the Dataset and update a data source.
    ''' </param>
    ''' <param name="Ds">This needs a Dataset to populate the DataTable components of.</param>
    ''' <param name="TName">This takes in a String to define the table name in the Dataset to 
    '''         be filled.</param>
    ''' <returns>A boolean, also giving the error status of the method call.</returns>
    ''' <remarks>Useful reference in the adotools help file section titled 
    ''' 'Public Access - FILL DATASET'.  </remarks>
    Friend Function FillDataSet(ByRef Da As Common.DbDataAdapter, ByRef Ds As DataSet, ByVal TName As String) As Boolean

        Try
            GenericADO.FillDataSet(Da, Ds, TName, True)
        Catch ex As Exception
            _errorMessage = "An error occurred in FillDataSet.  The error was: " & ex.ToString
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' This method uses CreateDaAndFillDs to fill the Data Adapter and the passed in Dataset
    ''' with general purpose SQL against the connection string in HL7ADO.
    ''' </summary>
    ''' <param name="Da">This requires a Da (DATA ADAPTER), which represents a set of data commands and
    ''' a connection to a data source that are used to fill the Dataset and update a data source.</param>
    ''' <param name="SQL">Needed to fututher filter the SQL.</param>
    ''' <param name="Dac">DacFilter specifies what commands to create, usually used with DacAll.</param>
    ''' <param name="AddWithKey">Adds a DATA COLUMN to the end of the DATA TABLE's ROWS to include the DataKey.</param>
    ''' <param name="Ds">This takes an Ds (DATA SET) object as the place to store and manipulate data.</param>
    ''' <param name="TName">This takes in the name of the TABLE WITHIN THE DATASET to be filled.</param>
    ''' <param name="Trans">Allows transactional control, and uses an IDbTransaction that defaults to nothing.</param>
    ''' <returns>A boolean, also giving the error status of the method call.</returns>
    ''' <remarks>Useful reference in the adotools help file section titled 
    ''' 'Public Access - DATA ADAPTER'.</remarks>
    Public Function CreateDaAndFillDs(ByRef Da As Common.DbDataAdapter, ByVal SQL As String, ByVal Dac As DaCommands, ByVal AddWithKey As Boolean, ByRef Ds As DataSet, ByVal TName As String, Optional ByVal Trans As IDbTransaction = Nothing) As Boolean
        If Not EnsureCnOpen() Then Return False

        If Not CreateDataAdapter(Da, SQL, Dac, Trans) Then Return False
        ' MissingSchemaAction.AddWithKey must be set before Fill so that primary key information
        ' is loaded with the schema.
        If AddWithKey Then Da.MissingSchemaAction = MissingSchemaAction.AddWithKey
        ' The connection is closed only when the fill fails; on success it stays open for the
        ' caller.
        If FillDataSet(Da, Ds, TName) Then
            Return True
        Else
            CloseConnection()
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns the most inclusive list of all supported application fields
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetApplicationFields() As isoCollection(Of ApplicationField)
        Try

            ' The list is loaded once per instance. The empty collection is assigned before
            ' loading, so if loading throws, the partly filled collection stays cached and later
            ' calls return it without trying again.
            If fieldsAvailableCollection Is Nothing Then
                fieldsAvailableCollection = New isoCollection(Of ApplicationField)
                LoadInterfaceFieldsAvailable()
            End If
            Return fieldsAvailableCollection

        Catch ex As Exception
            _errorMessage = "An error occurred getting the list of application fields.  The error was: " & ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Note that while this method won't return boolean in a useful manner, we are certain 
    ''' that the Garvefen developer would want to reverse engineer a bad return set to see 
    ''' why anything has potentially broken.
    ''' </summary>
    ''' <returns>A developer bool for internal debugging.</returns>
    ''' <remarks></remarks>
    Friend Function LoadInterfaceFieldsAvailable() As Boolean
        ' Load the most inclusive list of all possible fields in any application
        clsHL7DataLoad.LoadInterfaceFieldsAvailable(Me)
        ' Always True; failures show up as exceptions caught by the caller.
        Return True
    End Function

    Friend Function AddInterfaceFieldsAvailable(DisplayGroup As String,
                                                InternalName As String,
                                                DisplayFieldName As String,
                                                DefaultLocation As String,
                                                HL7Version As String,
                                                DefaultField As Integer,
                                                DefaultComponent As Integer,
                                                DefaultSubComponent As Integer,
                                                DefaultDataType As String,
                                                TypicallyNeedsTranslate As Boolean,
                                                AllowedSegments As String,
                                                isReadOnly As Boolean,
                                                LiteralOnly As Boolean,
                                                UsedInNNM As Boolean,
                                                UsedInND As Boolean) As Boolean


        ' This method only acts as an aggregator.  Its called from the DataLoad module.
        With Me
            ' A field is kept only when it is flagged for the current TargetApplication; with any
            ' other target value nothing is added. And and Or do not short-circuit here, which
            ' makes no difference because every operand is a plain value.
            If (TargetApplication = GarvefenAppsEnum.appNeodata And UsedInND) Or _
                (TargetApplication = GarvefenAppsEnum.appNNM And UsedInNNM) Then
                ' The collection is created on demand, so adding works even when called before
                ' GetApplicationFields.
                If (fieldsAvailableCollection Is Nothing) Then
                    fieldsAvailableCollection = New isoCollection(Of ApplicationField)
                End If

                Dim aAvailableField As New ApplicationField
                aAvailableField.DisplayGroup = DisplayGroup
                aAvailableField.InternalName = InternalName
                aAvailableField.DisplayFieldName = DisplayFieldName
                aAvailableField.DefaultLocation = DefaultLocation
                aAvailableField.HL7Version = HL7Version
                aAvailableField.DefaultField = DefaultField
                aAvailableField.DefaultComponent = DefaultComponent
                aAvailableField.DefaultSubComponent = DefaultSubComponent
                aAvailableField.DefaultDataType = DefaultDataType
                aAvailableField.TypicallyNeedsTransltead = TypicallyNeedsTranslate
                aAvailableField.AllowedSegments = AllowedSegments
                aAvailableField.IsReadOnly = isReadOnly
                aAvailableField.IsLiteralOnly = LiteralOnly
                aAvailableField.UsedInNNM = UsedInNNM
                aAvailableField.UsedInND = UsedInND

                fieldsAvailableCollection.Add(aAvailableField)
            End If
        End With

        Return True
    End Function

    ''' <summary>
    ''' Function to get the list of all possible interface field attributes
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetAttributes() As isoCollection(Of InterfaceAttribute)
        Try

            ' The SortOrder sort is set once, after the first load has filled the collection.
            If attributeCollection Is Nothing Then
                attributeCollection = New isoCollection(Of InterfaceAttribute)
                LoadInterfaceAttributes()
                attributeCollection.Sort = "SortOrder"
            End If
            Return attributeCollection

        Catch ex As Exception
            _errorMessage = "An error occurred getting the list of hl7 field definitions.  The error was: " & ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Note that while this method won't return boolean in a useful manner, we are certain 
    ''' that the Garvefen developer would want to reverse engineer a bad return set to see 
    ''' why anything has potentially broken.
    ''' </summary>
    ''' <returns>A developer bool for internal debugging.</returns>
    ''' <remarks>Useful reference in the adotools help file section titled 
    ''' 'Public Access - FILL DATASET'.</remarks>
    Friend Function LoadInterfaceAttributes() As Boolean
        clsHL7DataLoad.LoadInterfaceAttributes(Me)
        Return True
    End Function

    ''' <summary>
    ''' Note that while this method won't return boolean in a useful manner, we are certain 
    ''' that the Garvefen developer would want to reverse engineer a bad return set to see 
    ''' why anything has potentially broken.
    ''' </summary>
    ''' <returns>A developer bool for internal debugging.</returns>
    ''' <remarks></remarks>
    Friend Function AddInterfaceAttributes(AttributeName As String,
                                   AttributeDescription As String,
                                   ValueAllowed As Boolean,
                                   IsNumeric As Boolean,
                                   IsBoolean As Boolean,
                                   ExampleText As String,
                                   ExampleValue As String,
                                   ExampleResult As String,
                                   Example2Text As String,
                                   Example2Result As String,
                                   SortOrder As Integer) As Boolean

        ' This method only acts as an aggregator.  Its called from the DataLoad module.
        With Me
            ' Unlike fields and default maps, attributes are not filtered by TargetApplication.
            If attributeCollection Is Nothing Then
                attributeCollection = New isoCollection(Of InterfaceAttribute)
            End If

            Dim attributeItem As New InterfaceAttribute
            attributeItem.AttributeName = AttributeName
            attributeItem.AttributeDescription = AttributeDescription
            attributeItem.ValueAllowed = ValueAllowed
            attributeItem.IsNumeric = IsNumeric
            attributeItem.IsBoolean = IsBoolean
            attributeItem.ExampleText = ExampleText
            attributeItem.ExampleValue = ExampleValue
            attributeItem.ExampleResult = ExampleResult
            attributeItem.Example2Text = Example2Text
            attributeItem.Example2Result = Example2Result
            attributeItem.SortOrder = SortOrder
            attributeCollection.Add(attributeItem)
        End With

        Return True
    End Function

    ''' <summary>
    ''' Function to get all HL7 Field definitions for all versions
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetHL7FieldDefs() As isoCollection(Of HL7FieldDef)
        Try

            If hl7FieldsCollection Is Nothing Then
                hl7FieldsCollection = New isoCollection(Of HL7FieldDef)
                LoadInterfaceHL7FieldDefinitions()
            End If
            Return hl7FieldsCollection

        Catch ex As Exception
            _errorMessage = "An error occurred getting the list of hl7 field definitions.  The error was: " & ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Note that while this method won't return boolean in a useful manner, we are certain 
    ''' that the Garvefen developer would want to reverse engineer a bad return set to see 
    ''' why anything has potentially broken.
    ''' </summary>
    ''' <returns>A developer bool for internal debugging.</returns>
    ''' <remarks></remarks>
    Friend Function LoadInterfaceHL7FieldDefinitions() As Boolean
        ' Load all HL7 Fields for all versions in the datadictionary.mdb
        clsHL7DataLoad.Load21FieldDefs(Me)
        ' The version loaders run from the oldest version to the newest, and DefinitionID follows
        ' this order.
        clsHL7DataLoad.Load22FieldDefs(Me)
        clsHL7DataLoad.Load23FieldDefs(Me)
        clsHL7DataLoad.Load231FieldDefs(Me)
        clsHL7DataLoad.Load24FieldDefs(Me)
        clsHL7DataLoad.Load25FieldDefs(Me)
        clsHL7DataLoad.Load251FieldDefs(Me)
        clsHL7DataLoad.Load26FieldDefs(Me)
        Return True
    End Function

    ''' <summary>
    ''' Note that while this method won't return boolean in a useful manner, we are certain 
    ''' that the Garvefen developer would want to reverse engineer a bad return set to see 
    ''' why anything has potentially broken.
    ''' </summary>
    ''' <returns>A developer bool for internal debugging.</returns>
    ''' <remarks></remarks>
    Friend Function AddInterfaceHL7FieldDefinitions(HL7Version As String,
                                                    Segment As String,
                                                    Field As String,
                                                    Component As String,
                                                    SubComponent As String,
                                                    Length As String,
                                                    DataType As String,
                                                    OptionalFlag As String,
                                                    RP As String,
                                                    AssociatedTable As String,
                                                    ItemNumber As String,
                                                    ElementName As String) As Boolean

        ' This method only acts as an aggregator.  Its called from the DataLoad module.
        With Me
            If hl7FieldsCollection Is Nothing Then
                hl7FieldsCollection = New isoCollection(Of HL7FieldDef)
            End If

            Dim hl7FieldItem As New HL7FieldDef
            hl7FieldItem.HL7Version = HL7Version
            hl7FieldItem.Segment = Segment
            ' Non-numeric text for Field, Component, SubComponent, Length and ItemNumber becomes 0
            ' instead of raising an error, so a blank value in the definition data reads as 0.
            If IsNumeric(Field) Then
                hl7FieldItem.Field = Convert.ToInt32(Field)
            Else
                hl7FieldItem.Field = 0
            End If
            If IsNumeric(Component) Then
                hl7FieldItem.Component = Convert.ToInt32(Component)
            Else
                hl7FieldItem.Component = 0
            End If
            If IsNumeric(SubComponent) Then
                hl7FieldItem.Subcomponent = Convert.ToInt32(SubComponent)
            Else
                hl7FieldItem.Subcomponent = 0
            End If
            If IsNumeric(Length) Then
                hl7FieldItem.Length = Convert.ToInt32(Length)
            Else
                hl7FieldItem.Length = 0
            End If
            hl7FieldItem.DataType = DataType
            hl7FieldItem.OptionalFlag = OptionalFlag
            hl7FieldItem.rp = RP
            hl7FieldItem.AssociatedTable = AssociatedTable
            If IsNumeric(ItemNumber) Then
                hl7FieldItem.ItemNumber = Convert.ToInt32(ItemNumber)
            Else
                hl7FieldItem.ItemNumber = 0
            End If
            hl7FieldItem.ElementName = ElementName
            ' DefinitionID is the count before the add, which gives zero-based ids in load order:
            ' the first definition added gets 0 and the 501st gets 500. Reordering or adding
            ' loader calls renumbers every definition after that point.
            hl7FieldItem.DefinitionID = hl7FieldsCollection.Count
            hl7FieldsCollection.Add(hl7FieldItem)
        End With

        Return True
    End Function

    ''' <summary>
    ''' Returns the default maps that the interface supports out of the box.  This is the most inclusive
    ''' list of maps.  Will only be called once at runtime.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetDefaultMaps() As isoCollection(Of HL7DefaultMap)
        Try

            If defaultMapsCollection Is Nothing Then
                defaultMapsCollection = New isoCollection(Of HL7DefaultMap)
                LoadInterfaceDefaultMaps()
            End If
            Return defaultMapsCollection

        Catch ex As Exception
            _errorMessage = "An error occurred getting the default maps.  The error was: " & ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Note that while this method won't return boolean in a useful manner, we are certain 
    ''' that the Garvefen developer would want to reverse engineer a bad return set to see 
    ''' why anything has potentially broken.
    ''' </summary>
    ''' <returns>A developer bool for internal debugging.</returns>
    ''' <remarks></remarks>
    Friend Function LoadInterfaceDefaultMaps() As Boolean
        ' The arguments after the name are the 2.1, 2.2, 2.3, 2.3.1, 2.4, 2.5, 2.5.1 and 2.6
        ' flags, followed by UseInND and UseInNNM. Maps named Inbound pass direction 1 and maps
        ' named Outbound pass 2. AddInterfaceDefaultMaps always returns True, so the chain always
        ' runs all ten entries.
        If Not AddInterfaceDefaultMaps(HL7Enumerations.TransmissionTypeEnum.Lab, "", 1, "Labs Inbound", "ALL", True, True, True, True, True, True, True, True, True, True) Then
            Return False
        ElseIf Not AddInterfaceDefaultMaps(HL7Enumerations.TransmissionTypeEnum.Admission, "", 1, "Admissions Inbound", "ALL", True, True, True, True, True, True, True, True, True, True) Then
            Return False
        ElseIf Not AddInterfaceDefaultMaps(HL7Enumerations.TransmissionTypeEnum.Note, "", 2, "Documents Outbound", "ALL", True, True, True, True, True, True, True, True, True, True) Then
            Return False
        ElseIf Not AddInterfaceDefaultMaps(HL7Enumerations.TransmissionTypeEnum.BirthData, "", 1, "Birth Data Inbound", "ALL", True, True, True, True, True, True, True, True, True, False) Then
            Return False
        ElseIf Not AddInterfaceDefaultMaps(HL7Enumerations.TransmissionTypeEnum.Billing, "", 2, "Billing Outbound", "ALL", True, True, True, True, True, True, True, True, True, True) Then
            Return False
        ElseIf Not AddInterfaceDefaultMaps(HL7Enumerations.TransmissionTypeEnum.Immunization, "", 2, "Immunization Outbound", "ALL", False, False, False, True, False, False, False, False, True, False) Then
            Return False
        ElseIf Not AddInterfaceDefaultMaps(HL7Enumerations.TransmissionTypeEnum.Problem, "", 2, "Problem Outbound", "ALL", False, False, False, True, False, False, False, False, True, False) Then
            Return False
        ElseIf Not AddInterfaceDefaultMaps(HL7Enumerations.TransmissionTypeEnum.Monitor, "", 1, "Monitors Inbound", "ALL", True, True, True, True, True, True, True, True, False, True) Then
            Return False
        ElseIf Not AddInterfaceDefaultMaps(HL7Enumerations.TransmissionTypeEnum.DailyData, "", 1, "Daily Data Inbound", "ALL", True, True, True, True, True, True, True, True, True, False) Then
            Return False
        ElseIf Not AddInterfaceDefaultMaps(HL7Enumerations.TransmissionTypeEnum.TPN, "", 2, "TPN Outbound", "ALL", True, True, True, True, True, True, True, True, True, False) Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Note that while this method won't return boolean in a useful manner, we are certain 
    ''' that the Garvefen developer would want to reverse engineer a bad return set to see 
    ''' why anything has potentially broken.
    ''' </summary>
    ''' <returns>A developer bool for internal debugging.</returns>
    ''' <remarks></remarks>
    Friend Function AddInterfaceDefaultMaps(
                                   TransmissionType As HL7Enumerations.TransmissionTypeEnum,
                                   SegmentList As String,
                                   Direction As Integer,
                                   Name As String,
                                   HL7Version As String,
                                   Version21 As Boolean,
                                   Version22 As Boolean,
                                   Version23 As Boolean,
                                   Version231 As Boolean,
                                   Version24 As Boolean,
                                   Version25 As Boolean,
                                   Version251 As Boolean,
                                   Version26 As Boolean,
                                   UseInND As Boolean,
                                   UseInNNM As Boolean) As Boolean


        ' This method only acts as an aggregator.  Its called from the DataLoad module.
        With Me
            If (TargetApplication = GarvefenAppsEnum.appNeodata And UseInND) Or _
                (TargetApplication = GarvefenAppsEnum.appNNM And UseInNNM) Then

                If defaultMapsCollection Is Nothing Then
                    defaultMapsCollection = New isoCollection(Of HL7DefaultMap)
                End If

                Dim aDefaultMap As New HL7DefaultMap
                aDefaultMap.TransmissionType = TransmissionType
                aDefaultMap.SegmentList = SegmentList
                ' The integer is cast to MapDirection without a range check, so 1 and 2 are read
                ' as whichever MapDirection members carry those numbers.
                aDefaultMap.Direction = CType(Direction, HL7Enumerations.MapDirection)
                aDefaultMap.HospitalId = Guid.Empty.ToString
                aDefaultMap.Name = Name
                aDefaultMap.HL7Version = HL7Version
                aDefaultMap.Version21 = Version21
                aDefaultMap.Version22 = Version22
                aDefaultMap.Version23 = Version23
                aDefaultMap.Version231 = Version231
                aDefaultMap.Version24 = Version24
                aDefaultMap.Version25 = Version25
                aDefaultMap.Version251 = Version251
                aDefaultMap.Version26 = Version26
                aDefaultMap.UseInNNM = UseInNNM
                aDefaultMap.UseInND = UseInND
                ' Lines are loaded before the map is added to the collection. A TransmissionType
                ' not listed here gets a map with no lines.
                Select Case TransmissionType
                    Case HL7Enumerations.TransmissionTypeEnum.Admission
                        LoadDefaultADTInboundMapLines(aDefaultMap)
                    Case HL7Enumerations.TransmissionTypeEnum.Lab
                        LoadDefaultLabInboundMapLines(aDefaultMap)
                    Case HL7Enumerations.TransmissionTypeEnum.Note
                        LoadDefaultNotesOutboundMapLines(aDefaultMap)
                    Case HL7Enumerations.TransmissionTypeEnum.BirthData
                        LoadDefaultBirthInboundMapLines(aDefaultMap)
                    Case HL7Enumerations.TransmissionTypeEnum.Immunization
                        LoadDefaultImmunizationOutboundMapLines(aDefaultMap)
                    Case HL7Enumerations.TransmissionTypeEnum.Problem
                        LoadDefaultProblemsOutboundMapLines(aDefaultMap)
                    Case HL7Enumerations.TransmissionTypeEnum.Billing
                        LoadDefaultBillingOutboundMapLines(aDefaultMap)
                    Case HL7Enumerations.TransmissionTypeEnum.Monitor
                        LoadDefaultMonitorsInboundMapLines(aDefaultMap)
                    Case HL7Enumerations.TransmissionTypeEnum.DailyData
                        LoadDefaultDailyDataInboundMapLines(aDefaultMap)
                    Case HL7Enumerations.TransmissionTypeEnum.TPN
                        LoadDefaultTPNOutboundMapLines(aDefaultMap)
                End Select

                defaultMapsCollection.Add(aDefaultMap)
            End If
        End With

        Return True
    End Function

    ''' <summary>
    ''' Note that while this method won't return boolean in a useful manner, we are certain 
    ''' that the Garvefen developer would want to reverse engineer a bad return set to see 
    ''' why anything has potentially broken.
    ''' </summary>
    ''' <returns>A developer bool for internal debugging.</returns>
    ''' <remarks>Right now, we can trust that we just get the appropriate data.</remarks>
    Private Function LoadDefaultADTInboundMapLines(ByVal mapToAddTo As HL7DefaultMap) As Boolean
        clsHL7DataLoad.LoadDefaultADTInboundMapLines(mapToAddTo, Me)
        Return True
    End Function

    ''' <summary>
    ''' Note that while this method won't return boolean in a useful manner, we are certain 
    ''' that the Garvefen developer would want to reverse engineer a bad return set to see 
    ''' why anything has potentially broken.
    ''' </summary>
    ''' <returns>A developer bool for internal debugging.</returns>
    ''' <remarks>Right now, we can trust that we just get the appropriate data.</remarks>
    Private Function LoadDefaultLabInboundMapLines(ByVal mapToAddTo As HL7DefaultMap) As Boolean
        clsHL7DataLoad.LoadDefaultLabInboundMapLines(mapToAddTo, Me)
        Return True
    End Function

    ''' <summary>
    ''' Note that while this method won't return boolean in a useful manner, we are certain 
    ''' that the Garvefen developer would want to reverse engineer a bad return set to see 
    ''' why anything has potentially broken.
    ''' </summary>
    ''' <returns>A developer bool for internal debugging.</returns>
    ''' <remarks>Right now, we can trust that we just get the appropriate data.</remarks>
    Private Function LoadDefaultBirthInboundMapLines(ByVal mapToAddTo As HL7DefaultMap) As Boolean
        clsHL7DataLoad.LoadDefaultBirthInboundMapLines(mapToAddTo, Me)
        Return True
    End Function

    ''' <summary>
    ''' Note that while this method won't return boolean in a useful manner, we are certain 
    ''' that the Garvefen developer would want to reverse engineer a bad return set to see 
    ''' why anything has potentially broken.
    ''' </summary>
    ''' <returns>A developer bool for internal debugging.</returns>
    ''' <remarks>Right now, we can trust that we just get the appropriate data.</remarks>
    Private Function LoadDefaultNotesOutboundMapLines(ByVal mapToAddTo As HL7DefaultMap) As Boolean
        clsHL7DataLoad.LoadDefaultNotesOutboundMapLines(mapToAddTo, Me)
        Return True
    End Function

    ''' <summary>
    ''' Note that while this method won't return boolean in a useful manner, we are certain 
    ''' that the Garvefen developer would want to reverse engineer a bad return set to see 
    ''' why anything has potentially broken.
    ''' </summary>
    ''' <returns>A developer bool for internal debugging.</returns>
    ''' <remarks>Right now, we can trust that we just get the appropriate data.</remarks>
    Private Function LoadDefaultImmunizationOutboundMapLines(ByVal mapToAddTo As HL7DefaultMap) As Boolean
        clsHL7DataLoad.LoadDefaultImmunizationOutboundMapLines(mapToAddTo, Me)
        Return True
    End Function

    ''' <summary>
    ''' Note that while this method won't return boolean in a useful manner, we are certain 
    ''' that the Garvefen developer would want to reverse engineer a bad return set to see 
    ''' why anything has potentially broken.
    ''' </summary>
    ''' <returns>A developer bool for internal debugging.</returns>
    ''' <remarks>Right now, we can trust that we just get the appropriate data.</remarks>
    Private Function LoadDefaultProblemsOutboundMapLines(ByVal mapToAddTo As HL7DefaultMap) As Boolean
        clsHL7DataLoad.LoadDefaultProblemsOutboundMapLines(mapToAddTo, Me)
        Return True
    End Function

    ''' <summary>
    ''' Note that while this method won't return boolean in a useful manner, we are certain 
    ''' that the Garvefen developer would want to reverse engineer a bad return set to see 
    ''' why anything has potentially broken.
    ''' </summary>
    ''' <returns>A developer bool for internal debugging.</returns>
    ''' <remarks>Right now, we can trust that we just get the appropriate data.</remarks>
    Private Function LoadDefaultBillingOutboundMapLines(ByVal mapToaddTo As HL7DefaultMap) As Boolean
        clsHL7DataLoad.LoadDefaultBillingOutboundMapLines(mapToaddTo, Me)
    End Function

    ''' <summary>
    ''' Note that while this method won't return boolean in a useful manner, we are certain 
    ''' that the Garvefen developer would want to reverse engineer a bad return set to see 
    ''' why anything has potentially broken.
    ''' </summary>
    ''' <returns>A developer bool for internal debugging.</returns>
    ''' <remarks>Right now, we can trust that we just get the appropriate data.</remarks>
    Private Function LoadDefaultMonitorsInboundMapLines(ByVal mapToaddTo As HL7DefaultMap) As Boolean
        clsHL7DataLoad.LoadDefaultMonitorsInboundMapLines(mapToaddTo, Me)
    End Function

    ''' <summary>
    ''' Note that while this method won't return boolean in a useful manner, we are certain 
    ''' that the Garvefen developer would want to reverse engineer a bad return set to see 
    ''' why anything has potentially broken.
    ''' </summary>
    ''' <returns>A developer bool for internal debugging.</returns>
    ''' <remarks>Right now, we can trust that we just get the appropriate data.</remarks>
    Private Function LoadDefaultDailyDataInboundMapLines(ByVal mapToaddTo As HL7DefaultMap) As Boolean
        clsHL7DataLoad.LoadDefaultDailyDataInboundMapLines(mapToaddTo, Me)
    End Function

    ''' <summary>
    ''' Note that while this method won't return boolean in a useful manner, we are certain 
    ''' that the Garvefen developer would want to reverse engineer a bad return set to see 
    ''' why anything has potentially broken.
    ''' </summary>
    ''' <returns>A developer bool for internal debugging.</returns>
    ''' <remarks>Right now, we can trust that we just get the appropriate data.</remarks>
    Private Function LoadDefaultTPNOutboundMapLines(ByVal mapToAddTo As HL7DefaultMap) As Boolean
        clsHL7DataLoad.LoadDefaultTPNOutboundMapLines(mapToAddTo, Me)
    End Function

    ''' <summary>
    ''' Note that while this method won't return boolean in a useful manner, we are certain 
    ''' that the Garvefen developer would want to reverse engineer a bad return set to see 
    ''' why anything has potentially broken.
    ''' </summary>
    ''' <returns>A developer bool for internal debugging.</returns>
    ''' <remarks></remarks>
    Friend Function AddInterfaceDefaultMapLines(ByVal mapToAddTo As HL7DefaultMap, Segment As String,
                                                Field As Integer, Component As Integer, SubComponent As Integer,
                                                Arguments As String, OutputFieldName As String, SortOrder As Integer,
                                                Version21 As Boolean, Version22 As Boolean, Version23 As Boolean,
                                                Version231 As Boolean, Version24 As Boolean, Version25 As Boolean, Version251 As Boolean,
                                                Version26 As Boolean, Optional UsedInND As Boolean = True, Optional UsedInNNM As Boolean = True) As Boolean


        ' This method only acts as an aggregator.  Its called from the DataLoad module.
        With Me
            ' Lines default to both applications. A line flagged off for the current target is
            ' skipped but still reports True, so the return value does not tell whether anything
            ' was added.
            If (TargetApplication = GarvefenAppsEnum.appNeodata And UsedInND) Or _
                (TargetApplication = GarvefenAppsEnum.appNNM And UsedInNNM) Then

                Dim aDefaultMapLine As New HL7DefaultMapLine
                aDefaultMapLine.Segment = Segment
                aDefaultMapLine.Field = Field
                aDefaultMapLine.Component = Component
                aDefaultMapLine.SubComponent = SubComponent
                aDefaultMapLine.AttributeString = Arguments
                aDefaultMapLine.OutputFieldName = OutputFieldName
                aDefaultMapLine.SortOrder = SortOrder
                aDefaultMapLine.Version21 = Version21
                aDefaultMapLine.Version22 = Version22
                aDefaultMapLine.Version23 = Version23
                aDefaultMapLine.Version231 = Version231
                aDefaultMapLine.Version24 = Version24
                aDefaultMapLine.Version25 = Version25
                aDefaultMapLine.Version251 = Version251
                aDefaultMapLine.Version26 = Version26

                mapToAddTo.DefaultMapLines.Add(aDefaultMapLine)
                Return True
            End If
        End With

        Return True
    End Function

    ''' <summary>
    ''' The short form the outbound and monitor loaders use: the line is offered in every HL7 version
    ''' and to both applications.
    ''' </summary>
    Friend Function AddInterfaceDefaultMapLines(ByVal mapToAddTo As HL7DefaultMap, Segment As String,
                                                Field As Integer, Component As Integer, SubComponent As Integer,
                                                Arguments As String, OutputFieldName As String, Optional SortOrder As Integer = 0) As Boolean
        Return AddInterfaceDefaultMapLines(mapToAddTo, Segment, Field, Component, SubComponent, Arguments, OutputFieldName, SortOrder,
                                           True, True, True, True, True, True, True, True)
    End Function

    ''' <summary>
    ''' Gets the interface settings from our database
    ''' </summary>
    ''' <returns></returns>
    Public Function GetInterfaceSettings() As isoCollection(Of isoListItem)

        ' Up to three attempts, each with a fresh collection, so a failed try leaves no partial
        ' rows behind. After three failures the result is Nothing and ErrorMessage holds the last
        ' reason.
        For tryidx As Integer = 1 To 3
            Try
                Dim theSet As New isoCollection(Of isoListItem)

                If Not EnsureCnOpen() Then Continue For

                'Grab our settings
                Try
                    Dim dt As New DataTable
                    ' Every row becomes an item keyed by optionField. Duplicate optionField rows
                    ' are all kept, in table order.
                    CreateAndFillDt(Connection, "Select * from InterfaceSettings ", dt, True, Nothing, False)
                    For Each dr As DataRow In dt.Rows
                        Dim option1 As New isoListItem(dr("optionField").ToString, dr("optionValue").ToString)
                        theSet.Add(option1)
                    Next

                    ' The Finally closes the connection before the collection reaches the caller.
                    Return theSet
                Catch ex As Exception
                    _errorMessage = "An error occurred retrieving the interface settings from the database.  The error was: " & ex.ToString
                Finally
                    CloseConnection()
                End Try

            Catch ex As Exception
                _errorMessage = "An error occurred retrieving the interface settings from the database.  The error was: " & ex.ToString
                CloseConnection()
            End Try
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Writes a received message to the database log for export
    ''' </summary>
    ''' <param name="message"></param>
    ''' <param name="status"></param>
    ''' <param name="errorMessage"></param>
    ''' <returns></returns>
    Public Function WriteMessageToDB(ByVal message As HL7Message, ByVal status As HL7Enumerations.TransactionStatusEnum, Optional ByVal errorMessage As String = "") As Boolean

        Try
            ' Up to three attempts. A DbException or a connection that will not open leads to
            ' another try, while any other exception ends the method at once. On the final failure
            ' the HL7 text is added to ErrorMessage, written as a critical entry, and then sent to
            ' the aux log. A ThreadAbortException is caught only to skip the error text; the
            ' runtime raises it again when the catch block ends, so no value is returned on that
            ' path.
            For tryIdx As Integer = 1 To 3
                If EnsureCnOpen() Then
                    ' A new command is built on every attempt against whatever the shared
                    ' connection is at that moment.
                    Dim cmdLogEntry As DbCommand = CreateInterfaceLogCmd(Connection, False, message, status, errorMessage)
                    Try
                        cmdLogEntry.ExecuteNonQuery()
                        CloseConnection()
                        Return True
                    Catch dbEx As DbException
                        If tryIdx < 3 Then Continue For
                        _errorMessage = "An error occurred writing the message to the database.  The error was: " & dbEx.ToString & vbCrLf & "Writing HL7 To Log:" & vbCrLf & message.MessageText
                        ' To final safety net the HL7, we will write the error condition to the InterfaceLog.
                        ' If this entry doesn't work, then we surely have a larger problem. You will
                        ' know it because one line in our legacy log will no longer work.
                        message.WriteCriticalLogEntry(_errorMessage)
                        CloseConnection()
                        ' The aux log receives the caller's errorMessage argument, not the
                        ' database error text built just above.
                        clsLogging.WriteToAuxInterfaceLog(message, status, errorMessage)
                        Return False

                    Catch ex As Exception
                        _errorMessage = "An error occurred writing the message to the database.  The error was: " & ex.ToString & vbCrLf & "Writing HL7 To Log:" & vbCrLf & message.MessageText
                        ' To final safety net the HL7, we will write the error condition to the InterfaceLog.
                        ' If this entry doesn't work, then we surely have a larger problem. You will
                        ' know it because one line in our legacy log will no longer work.
                        message.WriteCriticalLogEntry(_errorMessage)
                        CloseConnection()
                        clsLogging.WriteToAuxInterfaceLog(message, status, errorMessage)
                        Return False
                    End Try
                Else
                    If tryIdx < 3 Then Continue For
                    ' Appends to the text EnsureCnOpen left behind, so the open failure reason
                    ' comes first and the HL7 text follows it.
                    _errorMessage &= vbCrLf & "Writing HL7 To Log:" & vbCrLf & message.MessageText
                    ' To final safety net the HL7, we will write the error condition to the InterfaceLog.
                    ' If this entry doesn't work, then we surely have a larger problem. You will
                    ' know it because one line in our legacy log will no longer work.
                    message.WriteCriticalLogEntry(_errorMessage)
                    CloseConnection()
                    clsLogging.WriteToAuxInterfaceLog(message, status, errorMessage)
                    Return False
                End If
            Next
        Catch th As Threading.ThreadAbortException
            'Just skip this one.  An error handler somewhere else gets called
        Catch ex As Exception
            ' Exceptions from building the log command land here rather than in the retry
            ' handlers, because CreateInterfaceLogCmd runs before the inner Try on each pass.
            _errorMessage = "An error occurred writing the message to the database.  The error was: " & ex.ToString & vbCrLf & "Writing HL7 To Log:" & vbCrLf & message.MessageText
            ' To final safety net the HL7, we will write the error condition to the InterfaceLog.
            ' If this entry doesn't work, then we surely have a larger problem. You will
            ' know it because one line in our legacy log will no longer work.
            message.WriteCriticalLogEntry(_errorMessage)

            ' We purposefully DON'T write to the interface log here!
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Used by both HL7ADO and HL7 Logging to create a valid Command to the log
    ''' </summary>
    ''' <param name="Cn"></param>
    ''' <param name="IsAuxTable"></param>
    ''' <param name="message"></param>
    ''' <param name="status"></param>
    ''' <param name="errorMessage"></param>
    ''' <returns></returns>
    Public Shared Function CreateInterfaceLogCmd(Cn As IDbConnection, IsAuxTable As Boolean, message As HL7Message, status As HL7Enumerations.TransactionStatusEnum, errorMessage As String) As DbCommand
        Dim sql As String ' Our query string throughout the code
        Dim medRecNum As String = ""
        ' Values in the message XML win. The message properties are used only when the node is
        ' missing or its text is empty.
        Dim node As XmlNode = message.XMLDoc.SelectSingleNode("/HL7/MedRecId")
        If node IsNot Nothing Then medRecNum = node.InnerText
        If medRecNum = "" Then medRecNum = message.MedRecID
        Dim hospitalID As String = ""
        node = message.XMLDoc.SelectSingleNode("/HL7/HospitalID")
        If node IsNot Nothing Then hospitalID = node.InnerText
        If hospitalID = "" Then hospitalID = message.HospitalID

        ' Both inserts log the direction as inbound and keep only the first three characters of
        ' the event code, so "A01" and "A0" pass unchanged and "A01X" is stored as "A01". The
        ' error text is limited to 255 characters. The aux table also records the interface GUID.
        If IsAuxTable Then
            sql = "insert into AuxInterfaceLog (MessageControlID, TransactionDateTime, TransmissionType, TriggerEvent, " & _
                "direction, Status, hl7Data, [Error],  MedRecNum,  HospitalID, InterfaceGUID) " & _
                "values(" & SQLStr(message.MessageControlID) & ", " & SQLDateTime(Now, CnIsSQL(Cn)) & ", " & _
                SQLInt(message.TransmissionType) & "," & _
                SQLStr(message.EventCode.Substring(0, Math.Min(message.EventCode.Length, 3))) & ", " & _
                SQLInt(HL7Enumerations.TransactionDirectionEnum.dirInbound) & ", " & SQLInt(status) & ", " & _
                SQLStr(message.MessageText) & ", " & SQLStr(TrimLen(errorMessage, 255)) & ", " & _
                SQLStr(medRecNum) & ", " & SQLStr(hospitalID) & ", " & SQLStr(message.HL7Interface.InterfaceGUID.ToString) & ")"
        Else
            sql = "insert into InterfaceLog (MessageControlID, TransactionDateTime, TransmissionType, TriggerEvent, " & _
                "direction, Status, hl7Data,[Error],  MedRecNum,  HospitalID) " & _
                "values(" & SQLStr(message.MessageControlID) & ", " & SQLDateTime(Now, CnIsSQL(Cn)) & ", " & _
                SQLInt(message.TransmissionType) & "," & _
                SQLStr(message.EventCode.Substring(0, Math.Min(message.EventCode.Length, 3))) & ", " & _
                SQLInt(HL7Enumerations.TransactionDirectionEnum.dirInbound) & ", " & SQLInt(status) & ", " & _
                SQLStr(message.MessageText) & ", " & SQLStr(TrimLen(errorMessage, 255)) & ", " & _
                SQLStr(medRecNum) & ", " & SQLStr(hospitalID) & ")"
        End If

        Dim cmdLogEntry As DbCommand
        ' Only the main log on SQL Server gets a SqlCommand. The aux table is always written
        ' through OleDbCommand, so Cn must be an OleDbConnection whenever IsAuxTable is True; a
        ' SqlConnection there makes the DirectCast throw InvalidCastException.
        If CnIsSQL(Cn) AndAlso Not IsAuxTable Then
            cmdLogEntry = New SqlClient.SqlCommand(sql, DirectCast(Cn, SqlClient.SqlConnection))
        Else
            cmdLogEntry = New OleDbCommand(sql, DirectCast(Cn, OleDbConnection))
        End If

        ' The command is returned without being run; the caller executes it and keeps control of
        ' the connection state.
        Return cmdLogEntry


    End Function

    Private Function InternalGetMaps(SQL As String, applicationFields As isoCollection(Of ApplicationField)) As isoCollection(Of HL7Map)
        Try
            If EnsureCnOpen() Then

                Dim ds As New DataSet
                Dim da As DbDataAdapter = Nothing

                Try
                    GenericADO.CreateDaAndFillDs(da, Connection, SQL, DaCommands.dacAll, True, ds, "Map", Nothing, True)
                Catch ex As Exception
                    _errorMessage = "An error occurred loading the interface maps.  The error was: " & ex.ToString
                    CloseConnection()
                    Return Nothing
                End Try

                ' An empty result returns Nothing, not an empty collection, so callers have to
                ' test for Nothing before counting.
                If ds.Tables("Map").Rows.Count = 0 Then
                    CloseConnection()
                    Return Nothing
                End If

                Dim maps As New isoCollection(Of HL7Map)
                ' Tables(0) is the Map table, because it is the first table filled into this
                ' DataSet.
                For Each dr As DataRow In ds.Tables(0).Rows
                    Dim mapId As Integer = Convert.ToInt32(dr.Item("InterfaceMapID"))

                    da = Nothing
                    Try
                        ' Lines are filled into the same DataSet as MapLines, ordered by segment,
                        ' field, component and subcomponent, and the table is cleared after each
                        ' map is built from it.
                        GenericADO.CreateDaAndFillDs(da, Connection, "SELECT * FROM InterfaceMapLines WHERE MapID = " & DbInt(mapId) & _
                                " ORDER BY Segment, Field, Component, Subcomponent", DaCommands.dacAll, True, ds, "MapLines", Nothing, True)
                        da.Dispose()
                    Catch ex As Exception
                        _errorMessage = "An error occurred loading the map lines.  The error was: " & ex.ToString
                        CloseConnection()
                        Return Nothing
                    End Try

                    Dim thisMap As New HL7Map
                    thisMap = New HL7Map(dr, ds.Tables("MapLines"), applicationFields, IsNNM)
                    'Load the translate table entries for each map line
                    For Each ln As HL7MapLine In thisMap.MapLines
                        ' GetTranslateTable opens and closes the shared connection once for every
                        ' line. Its EnsureCnOpen clears ErrorMessage first, so HasError below
                        ' reflects only that one lookup. A failure there returns Nothing for the
                        ' whole set, and the maps already built are discarded.
                        ln.TranslateItems = GetTranslateTable(thisMap.HospitalId, thisMap.MapID, ln.OutputFieldName)
                        If HasError Then
                            Return Nothing
                        End If
                    Next

                    ' Add the map to the returned collection
                    maps.Add(thisMap)

                    ' Have to clear the data table at each turn in case two maps have the same InterfaceMapId
                    ds.Tables("MapLines").Clear()
                Next
                CloseConnection()
                Return maps
            End If


        Catch ex As Exception
            _errorMessage = "An error occurred retrieving and building the maps.  The error was: " & ex.ToString
            Return Nothing
        End Try


        Return Nothing

    End Function

    ''' <summary>
    ''' Retrieves the list of HL7Maps from the database.
    ''' </summary>
    ''' <param name="HospitalId"></param>
    ''' <param name="direction"></param>
    ''' <returns>A collection of all available maps</returns>
    Public Function GetMaps(ByVal HospitalId As String, ByVal direction As HL7Enumerations.MapDirection, applicationFields As isoCollection(Of ApplicationField)) As isoCollection(Of HL7Map)
        Try
            If EnsureCnOpen() Then
                Dim dirString As String = ""
                ' Each direction also pulls maps stored as both: inbound asks for inbound and
                ' both, outbound for outbound and both, and both for all three. Any other
                ' direction value leaves the IN list empty and the query fails.
                Select Case direction
                    Case HL7Enumerations.MapDirection.dirInbound
                        dirString = "(" & HL7Enumerations.MapDirection.dirInbound & ", " & HL7Enumerations.MapDirection.dirBoth & ")"
                    Case HL7Enumerations.MapDirection.dirOutbound
                        dirString = "(" & HL7Enumerations.MapDirection.dirOutbound & ", " & HL7Enumerations.MapDirection.dirBoth & ")"
                    Case HL7Enumerations.MapDirection.dirBoth
                        dirString = "(" & HL7Enumerations.MapDirection.dirInbound & ", " & HL7Enumerations.MapDirection.dirOutbound & ", " & HL7Enumerations.MapDirection.dirBoth & ")"
                End Select
                Dim sql As String = "SELECT * FROM InterfaceMaps WHERE HospitalId = " & SQLStr(HospitalId) & _
                        " and Direction IN " & dirString
                If IsNNM Then
                    'Only show monitors, NTcsource, ADT and notes for NNM
                    sql &= " AND TransmissionType IN (" & SQLInt(HL7Enumerations.TransmissionTypeEnum.Monitor) & ", " & SQLInt(HL7Enumerations.TransmissionTypeEnum.Lab) & ", " & SQLInt(HL7Enumerations.TransmissionTypeEnum.Admission) & ", " & SQLInt(HL7Enumerations.TransmissionTypeEnum.Note) & ")"
                End If
                sql &= " ORDER BY Name"
                Return InternalGetMaps(sql, applicationFields)

            End If
        Catch ex As Exception
            _errorMessage = "An error occurred retrieving and building the maps.  The error was: " & ex.ToString
            Return Nothing
        End Try


        Return Nothing
    End Function

    ''' <summary>
    ''' Shorthand that returns maps for every direction.
    ''' </summary>
    Public Function GetMaps(ByVal HospitalId As String, applicationFields As isoCollection(Of ApplicationField)) As isoCollection(Of HL7Map)
        Return GetMaps(HospitalId, HL7Enumerations.MapDirection.dirBoth, applicationFields)
    End Function

    Public Function GetTransmitterMap(ByVal HospitalId As String, applicationFields As isoCollection(Of ApplicationField), ByVal TransmitterId As String) As HL7Map
        Dim sql As String = "SELECT * FROM InterfaceMaps WHERE HospitalId = " & SQLStr(HospitalId) & _
                " AND TransmitterID = " & SQLStr(TransmitterId)
        Dim mapCol As isoCollection(Of HL7Map) = InternalGetMaps(sql, applicationFields)
        ' Only the first match is used. With no ORDER BY, which row wins among several maps for
        ' the same transmitter is up to the database.
        If mapCol IsNot Nothing AndAlso mapCol.Count > 0 Then
            Return mapCol.Item(0)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Saves a MapDefinition to the database
    ''' </summary>
    ''' <param name="map">Map to save</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SaveMap(ByRef map As HL7Map) As Boolean
        Try
            If EnsureCnOpen() Then
                Dim sql As String
                Dim mapID As Integer
                ' A MapID of 0 marks a map that has not been stored yet. The map is inserted, and
                ' its new id is read back by hospital and name, plus transmitter when one is set.
                ' Two maps with the same name for one hospital and transmitter make that lookup
                ' return whichever row the database gives first, so names need to be unique within
                ' that scope.
                If map.MapID = 0 Then
                    sql = "insert into InterfaceMaps (TransmissionType, Direction, SegmentList, HospitalId, Name, HL7Version, TransmitterID) values(" & _
                            SQLInt(map.TransmissionType) & ", " & SQLInt(map.Direction) & ", " & SQLStr(map.SegmentList) &
                            ", " & SQLStr(map.HospitalId) & ", " & SQLStr(map.Name) & ", " & SQLStr(map.HL7Version) & ", " & SQLStr(map.TransmitterID) & ")"
                    Try
                        GenericADO.ExecNonQuery(Connection, sql, True, "")

                    Catch ex As Exception
                        'Helps immensely with debugging
                        If ex.Message.ToLower.Contains("updateable query") Then
                            _errorMessage = "An error occurred attempting to save the map.  THE MOST LIKELY CAUSE OF THIS ERROR IS A READ-ONLY MS ACCESS DATABASE OR SQL SERVER ACCOUNT WITH INSUFFICIENT PERMISSIONS!  "
                        Else
                            _errorMessage = "An error occurred attempting to save the map.  The error was: " & ex.ToString
                        End If
                        CloseConnection()
                        Return False
                    End Try
                    sql = "select InterfaceMapID from InterfaceMaps where HospitalId = " & SQLStr(map.HospitalId) & " and Name = " & SQLStr(map.Name)
                    If Not map.TransmitterID = "" Then sql &= " and TransmitterID = " & SQLStr(map.TransmitterID)
                    mapID = Convert.ToInt32(GenericADO.ExecScalar(Connection, sql, Nothing, False, 30))
                    ' The id is set on the map object itself, so saving the same object again
                    ' takes the update path.
                    map.MapID = mapID
                    ' The lines under this id are cleared before the new lines are written, so
                    ' after a full save the stored lines equal map.MapLines.
                    sql = "delete from InterfaceMapLines where MapID = " & SQLInt(map.MapID)
                    GenericADO.ExecNonQuery(Connection, sql, True, "")
                    For Each mapline As HL7MapLine In map.MapLines
                        sql = "insert into InterfaceMapLines (MapID, Segment, Field, Component, SubComponent, Arguments, OutputfieldName) values(" & _
                                SQLInt(map.MapID) & ", " & SQLStr(mapline.Segment) & ", " & SQLInt(mapline.Field) & ", " & SQLInt(mapline.Component) &
                                ", " & SQLInt(mapline.SubComponent) & ", " & SQLStr(mapline.AttributeString) &
                                ", " & SQLStr(mapline.OutputFieldName) & ")"
                        Try
                            GenericADO.ExecNonQuery(Connection, sql, True, "")
                            ' Each line's translate rows are replaced right after that line is
                            ' inserted. Rows for output fields that no longer have a line are left
                            ' alone here and are removed only by DeleteMap.
                            SaveTranslateTable(map.HospitalId, map.MapID, mapline.OutputFieldName, mapline.TranslateItems)
                            If HasError Then
                                Return False
                            End If
                        Catch ex As Exception
                            _errorMessage = "An error occurred attempting to save the map.  The error was: " & ex.ToString
                            CloseConnection()
                            Return False
                        End Try
                    Next
                Else
                    ' The update rewrites every column except TransmitterID, which keeps the value
                    ' it was given on insert.
                    sql = "update InterfaceMaps set TransmissionType =" & SQLInt(map.TransmissionType) & _
                        ", Direction=" & SQLInt(map.Direction) & ", SegmentList=" & SQLStr(map.SegmentList) & _
                        ", HospitalId=" & SQLStr(map.HospitalId) & ", Name=" & SQLStr(map.Name) & ", HL7Version = " & SQLStr(map.HL7Version) & _
                        " where InterfaceMapID=" & SQLInt(map.MapID)
                    ' On this path the update and the line delete are not wrapped in their own
                    ' Try, so a failure in either goes to the outer handler.
                    GenericADO.ExecNonQuery(Connection, sql, True, "")
                    sql = "delete from InterfaceMapLines where MapID = " & SQLInt(map.MapID)
                    GenericADO.ExecNonQuery(Connection, sql, True, "")
                    For Each ln As HL7MapLine In map.MapLines
                        sql = "insert into InterfaceMapLines (MapID, Segment, Field, Component, SubComponent, Arguments, OutputfieldName) values(" & _
                                SQLInt(map.MapID) & ", " & SQLStr(ln.Segment) & ", " & SQLInt(ln.Field) & ", " & SQLInt(ln.Component) &
                                ", " & SQLInt(ln.SubComponent) & ", " & SQLStr(ln.AttributeString) &
                                ", " & SQLStr(ln.OutputFieldName) & ")"
                        Try
                            GenericADO.ExecNonQuery(Connection, sql, True, "")
                            SaveTranslateTable(map.HospitalId, map.MapID, ln.OutputFieldName, ln.TranslateItems)
                            If HasError Then
                                Return False
                            End If
                        Catch ex As Exception
                            _errorMessage = "An error occurred attempting to save the map.  The error was: " & ex.ToString
                            CloseConnection()
                            Return False
                        End Try
                    Next
                End If

                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            _errorMessage = "An error occurred attempting to save the map.  The error was: " & ex.ToString
            CloseConnection()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes an entire map, its mapline defintions and its translate table entries
    ''' </summary>
    ''' <param name="MapID">Id of the map to delete</param>
    ''' <returns>Boolean indicating success</returns>
    Public Function DeleteMap(ByVal MapID As Integer) As Boolean
        Try
            If EnsureCnOpen() Then
                Try
                    ' The three deletes run one by one without a transaction. If one fails, the
                    ' earlier deletes stay done and ErrorMessage holds the failing step's reason.
                    If Not ExecNonQuery("delete from InterfaceMaps where InterfaceMapID = " & SQLInt(MapID)) Then Return False
                    If Not ExecNonQuery("delete from InterfaceMapLines where MapID = " & SQLInt(MapID)) Then Return False
                    If Not ExecNonQuery("delete from InterfaceCodesTranslateTable where MapID = " & SQLInt(MapID)) Then Return False
                    CloseConnection()
                    Return True
                Catch ex As Exception
                    _errorMessage = "An error occurred attempting to delete the map.  The error was: " & ex.ToString
                    CloseConnection()
                    Return False
                End Try
            Else
                Return False
            End If
        Catch ex As Exception
            _errorMessage = "An error occurred attempting to delete the map.  The error was: " & ex.ToString
            CloseConnection()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Gets the translate table for an item
    ''' </summary>
    ''' <param name="mapID"></param>
    ''' <param name="applicationFieldName"></param>
    Public Function GetTranslateTable(ByVal hosptialID As String, ByVal mapID As Integer, ByVal applicationFieldName As String) As isoCollection(Of isoListItem)
        Try
            Dim returnSet As New isoCollection(Of isoListItem)

            If EnsureCnOpen() Then

                Dim dt As New DataTable
                Try
                    ' Rows are matched on hospital, map and field name together.
                    Dim sSQL As String = "select * from InterfaceCodesTranslateTable where HospitalID = " & SQLStr(hosptialID) & " and mapId = " & SQLInt(mapID) & " and ApplicationFieldName = " & SQLStr(applicationFieldName)
                    CreateAndFillDt(Connection, sSQL, dt, False, Nothing, True)
                Catch ex As Exception
                    _errorMessage = "An error occurred retrieving the translate table.  The error was: " & ex.ToString
                    Return Nothing
                Finally
                    ' The connection is closed even on success, before the rows are read from the
                    ' filled table.
                    CloseConnection()
                End Try

                For Each dr As DataRow In dt.Rows
                    ' InputValue is passed first to isoListItem. This matches SaveTranslateTable,
                    ' which writes item.Value as InputValue and item.Text as OutputValue.
                    Dim item As New isoListItem(dr("InputValue").ToString, dr("OutputValue").ToString)
                    returnSet.Add(item)
                Next

            Else
                Return Nothing
            End If

            ' No matching rows gives an empty collection; Nothing means the lookup failed.
            Return returnSet

        Catch ex As Exception
            _errorMessage = "An error occurred retrieving the translate table.  The error was: " & ex.ToString
            Return Nothing
        End Try


    End Function

    ''' <summary>
    ''' Saves a translate table for a map item
    ''' </summary>
    ''' <param name="mapId"></param>
    ''' <param name="applicationFieldName"></param>
    ''' <param name="translateTable"></param>
    ''' <returns></returns>
    Public Function SaveTranslateTable(ByVal hospitalID As String, ByVal mapId As Integer, ByVal applicationFieldName As String, ByVal translateTable As isoCollection(Of isoListItem)) As Boolean
        Dim sql As String

        Try
            If EnsureCnOpen() Then

                ' Existing rows for this hospital, map and field are deleted first, so saving an
                ' empty collection clears them. A Nothing collection throws after the delete has
                ' run and is reported as a failure.
                sql = "delete from InterfaceCodesTranslateTable where HospitalID = " & SQLStr(hospitalID) & " and mapID = " & SQLInt(mapId) & " and ApplicationFieldName = " & SQLStr(applicationFieldName)
                GenericADO.ExecNonQuery(Connection, sql, True, "")
                If translateTable.Count < 1 Then
                    Return True
                End If
                For Each item As isoListItem In translateTable
                    sql = "insert into InterfaceCodesTranslateTable (HospitalID, MapID,  ApplicationFieldName, InputValue, OutputValue) values (" & _
                            SQLStr(hospitalID) & ", " & SQLInt(mapId) & " , " & SQLStr(applicationFieldName) & ", " & _
                            SQLStr(item.Value) & ", " & SQLStr(item.Text) & "  )"
                    ' Each item is inserted on its own without a transaction, so a failure partway
                    ' through leaves the earlier items stored.
                    GenericADO.ExecNonQuery(Connection, sql, True, "")

                Next
            Else
                Return False
            End If

        Catch ex As Exception
            _errorMessage = "An error occurred saving the translate table.  The error was: " & ex.ToString
            Return False
        End Try

        Return True
    End Function

    '01/30/2015
    Public Function CreateMap(defaultMap As HL7DefaultMap, HospitalID As String, applicationFields As isoCollection(Of ApplicationField), Optional TransmitterID As String = "") As Boolean

        Dim aNewMap As New HL7Map
        ' Immunization and problem maps are built from their 2.3.1 lines, and every other type
        ' from its 2.3 lines. The filter stays set on defaultMap.DefaultMapLines after this method
        ' returns.
        If defaultMap.TransmissionType = HL7Enumerations.TransmissionTypeEnum.Immunization OrElse defaultMap.TransmissionType = HL7Enumerations.TransmissionTypeEnum.Problem Then
            aNewMap.HL7Version = "2.3.1"
            defaultMap.DefaultMapLines.Filter = "Version231 = TRUE"
        Else
            aNewMap.HL7Version = "2.3"
            defaultMap.DefaultMapLines.Filter = "Version23 = TRUE"
        End If
        aNewMap.HospitalId = HospitalID
        aNewMap.TransmissionType = defaultMap.TransmissionType
        aNewMap.Name = defaultMap.Name
        aNewMap.Direction = defaultMap.Direction
        aNewMap.SegmentList = defaultMap.SegmentList
        aNewMap.TransmitterID = TransmitterID
        Dim curMapLine As HL7MapLine

        ' Only lines whose output field exists for the current application are copied. The filter
        ' is removed again before saving.
        If IsNNM() Then
            applicationFields.Filter = "UsedInNNM = True"
        Else
            applicationFields.Filter = "UsedInND = True"
        End If

        For Each ln As HL7DefaultMapLine In defaultMap.DefaultMapLines
            If Not applicationFields.FindObject("InternalName = '" & ln.OutputFieldName & "'") Is Nothing Then
                ' When several default lines name the same output field, only one map line is
                ' kept, and the last default line's segment, position and attributes overwrite the
                ' earlier ones. For example, PID 3 followed by PID 2 for the same field ends as
                ' PID 2.
                curMapLine = aNewMap.MapLines.FindObject("OutputFieldName='" & ln.OutputFieldName & "'")
                If curMapLine Is Nothing Then
                    curMapLine = New HL7MapLine
                    ' aNewMap.MapID is still 0 here, so SaveMap takes the insert path and assigns
                    ' the real id.
                    curMapLine.MapID = aNewMap.MapID
                    curMapLine.OutputFieldName = ln.OutputFieldName
                    curMapLine.Segment = ln.Segment
                    curMapLine.Field = ln.Field
                    curMapLine.Component = ln.Component
                    curMapLine.SubComponent = ln.SubComponent
                    curMapLine.AttributeString = ln.AttributeString

                    'get mapline translate table
                    For Each item As isoListItem In curMapLine.TranslateItems
                        Dim collectionItem As New isoListItem(item.Value, item.Text)
                        curMapLine.TranslateItems.Add(collectionItem)
                    Next

                    aNewMap.MapLines.Add(curMapLine)
                Else
                    curMapLine.Segment = ln.Segment
                    curMapLine.Field = ln.Field
                    curMapLine.Component = ln.Component
                    curMapLine.SubComponent = ln.SubComponent
                    curMapLine.AttributeString = ln.AttributeString
                End If
            End If
        Next

        applicationFields.RemoveFilter()

        ' The return value of SaveMap is not used; the outcome is read from HasError instead.
        Me.SaveMap(aNewMap)

        If HasError() Then
            _errorMessage = "An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: " & ErrorMessage & ".  This program will now end"
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Imports an XML-Serialized version of the NeoData Lab Translate Table to the database
    ''' </summary>
    ''' <param name="FileName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ImportTranslateTable(ByVal FileName As String, ByRef IgnoreStr As String, Optional ByVal UpdatedBy As String = "garvefen") As Boolean
        Try
            If String.IsNullOrEmpty(FileName) Then
                _errorMessage = "No file name given to ImportTranslateTable"
                Return False
            End If

            ' IgnoreStr is reset before any work. It ends as "Failed!" on every failure path,
            ' including a connection that will not open.
            IgnoreStr = ""
            If EnsureCnOpen() Then
                'GetSerialized table
                Dim ds As New DataSet
                Dim readerSettings As New XmlReaderSettings()
                ' DTD processing is refused and no resolver is set, so the file cannot pull in
                ' external entities or documents while it is read.
                readerSettings.DtdProcessing = DtdProcessing.Prohibit
                readerSettings.XmlResolver = Nothing
                Using reader As XmlReader = XmlReader.Create(FileName, readerSettings)
                    ' ReadSchema takes the table layout from the schema inside the file. The file
                    ' must provide LabNames and LabNameTrans tables for LoadNNMLabNames.
                    ds.ReadXml(reader, XmlReadMode.ReadSchema)
                End Using
                ' The decrypted ConnectionString is handed on, and the HL7ADO built from it passes
                ' the string through the decryptor once more.
                IgnoreStr = LoadNNMLabNames(ds, ConnectionString, UpdatedBy)
                Return True
            End If
        Catch ex As Exception
            _errorMessage = ex.Message
        End Try
        IgnoreStr = "Failed!"
        Return False
    End Function

    '3/11/2015
    Public Shared Function LoadNNMLabNames(dsImportData As DataSet, toConnectionString As String, Optional ByVal UpdatedBy As String = "garvefen") As String
        Dim sb As New StringBuilder()
        Dim cmd As IDbCommand


        Dim dsTo As New DataSet
        ' The target is reached through a separate HL7ADO, and every adapter below casts its
        ' command to SqlCommand. This path therefore needs a SQL Server target; with a Jet
        ' connection the first DirectCast throws.
        Dim hl7ada As New HL7ADO(toConnectionString)
        If Not hl7ada.TestConnection() Then
            Return "ERROR: Could not establish connection to ""to hospital"" database"
        End If
        ' TestConnection closes the connection when it succeeds, so it is opened again here before
        ' the commands are built.
        hl7ada.CreateAndOpenCn()
        cmd = hl7ada.Connection.CreateCommand()
        cmd.Connection = hl7ada.Connection

        cmd.CommandText = "select * from labnames"
        Dim daLabNames As New SqlDataAdapter(DirectCast(cmd, SqlCommand))
        daLabNames.Fill(dsTo, "LabNames")
        cmd.CommandText = "select * from InterfaceStandardFields"
        Dim daInterfaceFields As New SqlDataAdapter(DirectCast(cmd, SqlCommand))
        daInterfaceFields.Fill(dsTo, "InterfaceStandardFields")
        cmd.CommandText = "select * from MedicationCodesGeneral"
        Dim daMedCodes As New SqlDataAdapter(DirectCast(cmd, SqlCommand))
        daMedCodes.Fill(dsTo, "MedicationCodesGeneral")
        cmd.CommandText = "select * from ToxScreenCodes"
        Dim daToxScreenCodes As New SqlDataAdapter(DirectCast(cmd, SqlCommand))
        daToxScreenCodes.Fill(dsTo, "ToxScreenCodes")
        cmd.CommandText = "select * from InterfaceLabNameTrans"
        Dim daInterfaceLabNames As New SqlDataAdapter(DirectCast(cmd, SqlCommand))
        daInterfaceLabNames.Fill(dsTo, "InterfaceLabNameTrans")


        For Each drTo As DataRow In dsImportData.Tables("LabNames").Rows
            ' Select also sees the rows added earlier in this loop. A LabType that appears twice
            ' in the import file is therefore reported as already in use on its second occurrence.
            If dsTo.Tables("LabNames").Select("LabType=" & SQLStr(drTo("LabType").ToString)).Count > 0 Then
                sb.AppendFormat("{0} will not be transferred because it is already in use in the system." & vbCrLf, drTo("LabType").ToString)
            Else
                Dim labName As String = drTo("LabName").ToString
                Dim labTable As String = drTo("LabTable").ToString
                Dim labType As String = drTo("LabType").ToString


                'need to first compare labtable.labname to InterfaceStandardFields,
                'if InterfaceStandardFields joined with FieldParams on FieldName  dont return anything 
                ' then dont transfer row report it.  It should tell user what fields they need to manually entereach  field individually in the UI to transfer to other NNM outside of neodata sites

                '3/9/2015 - We also need to account for cases where the lab type is frmMedLevel or FrmDrugScreen variables.

                If dsTo.Tables("InterfaceStandardFields").Select("Form = " & SQLStr(labTable) & " AND Field = " & SQLStr(labName)).Count = 0 AndAlso _
                    Not LCase(labName) = "ignore" AndAlso _
                    Not LCase(labType) = "bgtype" AndAlso _
                    Not LCase(labType) = "dssource" AndAlso _
                    Not LCase(labTable) = "frmmedlevel" AndAlso _
                    Not LCase(labTable) = "frmdrugscreen" Then

                    ' A row is refused when the target has no matching Form and Field in
                    ' InterfaceStandardFields. The exceptions are ignore rows, bgtype and dssource
                    ' types, and rows of frmMedLevel or frmDrugScreen; those last two are checked
                    ' against their own code tables below. All of these comparisons ignore case.
                    sb.Append(labName).Append(" will not be transferred to the new hospital because that hospital does not have the field ").Append(labTable & "." & labName).Append(" defined.").Append(vbCrLf)
                    sb.Append("     This Standard Lab translation will NOT be transferred: " & labName & " to " & labTable & "." & labName).Append(vbCrLf)

                Else

                    If LCase(labName) <> "ignore" AndAlso LCase(labType) <> "bgtype" AndAlso _
                                LCase(labType) <> "dssource" Then

                        ' A medication level row needs its LabName present as a Code in
                        ' MedicationCodesGeneral. A drug screen row needs it present as a
                        ' ToxScreenCodeID in ToxScreenCodes.
                        If labTable = "frmMedLevel" Then
                            If dsTo.Tables("MedicationCodesGeneral").Select("Code = " & SQLStr(labName)).Count = 0 Then
                                sb.Append(labName).Append(" will not be transferred to the new hospital because that hospital does not have the Medication Code ").Append(labName).Append(" defined.").Append(vbCrLf)
                                sb.Append("     This Medication Code translation will NOT be transferred: " & labType & " to " & labTable & "." & labName).Append(vbCrLf)
                                Continue For
                            End If
                        ElseIf labTable = "frmDrugScreen" Then
                            If dsTo.Tables("ToxScreenCodes").Select("ToxScreenCodeID = " & SQLStr(labName)).Count = 0 Then
                                sb.Append(labName).Append(" will not be transferred to the new hospital because that hospital does not have the Toxicology Code ").Append(labName).Append(" defined.").Append(vbCrLf)
                                sb.Append("     This Toxicology Code translation will NOT be transferred: " & labType & " to " & labTable & "." & labName).Append(vbCrLf)
                                Continue For
                            End If
                        End If
                    End If

                    Dim drNew As DataRow
                    drNew = dsTo.Tables("LabNames").NewRow()
                    drNew("LabType") = drTo("LabType")
                    drNew("LabName") = drTo("LabName")
                    drNew("LabTable") = drTo("LabTable")
                    drNew("LabDescr") = drTo("LabDescr")
                    drNew("SpecType") = drTo("SpecType")
                    drNew("SortOrder") = drTo("SortOrder")
                    drNew("Comments") = drTo("Comments")
                    drNew("UpdatedBy") = UpdatedBy
                    drNew("UpdatedOn") = NDDateTime.CurDateTime(hl7ada.Connection)

                    dsTo.Tables("LabNames").Rows.Add(drNew)
                End If
            End If
        Next


        For Each dr As DataRow In dsImportData.Tables("LabNameTrans").Rows
            ' ForeignLabID duplicates are refused the same way, including repeats within the
            ' import file, and each one is reported.
            If dsTo.Tables("InterfaceLabNameTrans").Select("ForeignLabID=" & SQLStr(dr("ForeignLabID").ToString)).Count > 0 Then
                sb.AppendFormat("{0} will not be transferred because it is already in use in the system." & vbCrLf, dr("ForeignLabID").ToString)
            Else
                Dim drNew As DataRow
                drNew = dsTo.Tables("InterfaceLabNameTrans").NewRow()
                drNew("ForeignLabID") = dr("ForeignLabID")
                drNew("NeoDataFieldName") = dr("NeoDataFieldName")
                drNew("NeoDataValue") = dr("NeoDataValue")
                drNew("LabTable") = dr("LabTable")
                drNew("Comments") = dr("Comments")
                dsTo.Tables("InterfaceLabNameTrans").Rows.Add(drNew)
            End If
        Next

        'save lab names & lab name trans
        'reselect only required fields
        cmd.CommandText = "select * from labNames"
        Dim da As DbDataAdapter = New SqlDataAdapter(DirectCast(cmd, SqlCommand))
        ' SqlCommandBuilder can build the update command only when the select returns key
        ' information, so LabNames and InterfaceLabNameTrans need a primary key or unique column.
        ' Only inserts run here, because every changed row was added in this method.
        Dim aCB As DbCommandBuilder = New SqlCommandBuilder(DirectCast(da, SqlDataAdapter))
        da.UpdateCommand = aCB.GetUpdateCommand()
        da.InsertCommand = aCB.GetInsertCommand()
        da.Update(dsTo, "LabNames")
        dsTo.Tables("LabNames").AcceptChanges()


        cmd.CommandText = "select * from InterfaceLabNameTrans"
        da = New SqlDataAdapter(DirectCast(cmd, SqlCommand))
        aCB = New SqlCommandBuilder(DirectCast(da, SqlDataAdapter))
        da.UpdateCommand = aCB.GetUpdateCommand()
        da.InsertCommand = aCB.GetInsertCommand()
        da.Update(dsTo, "InterfaceLabNameTrans")
        dsTo.Tables("InterfaceLabNameTrans").AcceptChanges()


        'Update when lab name translate table was last updated
        Dim TableDA As DbDataAdapter = Nothing
        Dim TableDS As DataTable = Nothing

        ' The timestamp is written only when the LastORUTansTableUpdate setting row already
        ' exists; no row is created when it is missing. It is stored as ISO text with seconds.
        GenericADO.CreateDaAndFillDs(TableDA, hl7ada.Connection, "select * from InterfaceSettings where optionField = 'LastORUTansTableUpdate'", DaCommands.dacAll, True, TableDS, Nothing, False)

        If TableDS.Rows.Count > 0 Then
            Dim dRow As DataRow = TableDS.Rows(0)
            dRow("optionValue") = NDDateTime.CurDateTime(hl7ada.Connection).ToStrISODateTimeWSecondsFmt()
            TableDA.Update(TableDS)
        End If

        ' Each skipped row adds a line to the report, so an empty string means every import row
        ' was transferred. A connection failure returns text starting with ERROR: instead.
        Return sb.ToString()
    End Function


    ''' <summary>
    ''' Imports the hospital's current lab name tables to a new SQL Server NNM interface
    ''' </summary>
    ''' <param name="fromConnectionString">Existing hospital database</param>
    ''' <param name="toConnectionString">SQL Server AID interface</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function LoadHospitalLabNames(fromConnectionString As String, toConnectionString As String) As String
        Dim dsFrom As New DataSet
        Dim hl7adaFrom As New HL7ADO(fromConnectionString)
        If Not hl7adaFrom.TestConnection() Then
            Return "ERROR: Could not establish connection to ""from hospital"" database"
        End If
        hl7adaFrom.CreateAndOpenCn()

        ' Source rows are filled into tables named LabNames and LabNameTrans, the names both
        ' loaders read. No commands are generated, since the source is only read.
        hl7adaFrom.CreateDaAndFillDs(Nothing, "select * from labnames", DaCommands.dacNone, False, dsFrom, "LabNames")
        hl7adaFrom.CreateDaAndFillDs(Nothing, "select * from InterfaceLabNameTrans", DaCommands.dacNone, False, dsFrom, "LabNameTrans")

        ' IsNNM picks the loader. NNM targets get the SQL Server only rules of LoadNNMLabNames,
        ' and all others get the overload that works with either provider.
        If IsNNM Then
            Return LoadNNMLabNames(dsFrom, toConnectionString)
        Else
            Return LoadHospitalLabNames(dsFrom, toConnectionString, CType(Nothing, IDbConnection))
        End If
    End Function

    ''' <summary>
    ''' Imports the hospital's current lab name tables to a new SQL Server NNM interface
    ''' </summary>
    ''' <param name="dsFrom">Dataset containing LabNames and LabNameTrans tables</param>
    ''' <param name="toConnectionString">Connection string to SQL Server hospital</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function LoadHospitalLabNames(dsFrom As DataSet, toConnectionString As String, Optional ByRef passConnection As IDbConnection = Nothing, Optional IsSQL As Boolean = False) As String

        Dim cmd As IDbCommand
        Dim lastLabTypeFound As String = ""
        Dim lastDrugFound As String = ""
        Dim closingHl7ada As Boolean = False

        Dim cn As IDbConnection
        Dim ds As New DataSet
        Dim da As DbDataAdapter
        Dim dt As DataTable

        ' A passed connection is reused and opened if needed, and IsSQL then decides the adapter
        ' type. Otherwise a new HL7ADO is built and the provider is taken from its connection
        ' string. closingHl7ada holds that provider choice for every adapter and builder below.
        If passConnection IsNot Nothing Then
            cn = passConnection
            If cn.State <> ConnectionState.Open Then cn.Open()
            closingHl7ada = IsSQL
        Else
            Dim hl7ada As New HL7ADO(toConnectionString)
            If Not hl7ada.TestConnection() Then
                Return "ERROR: Could not establish connection to ""to hospital"" database"
            End If
            hl7ada.CreateAndOpenCn()
            cn = hl7ada.Connection
            closingHl7ada = hl7ada.IsSQLProvider
        End If

        cmd = cn.CreateCommand()
        cmd.CommandText = "select * from labnames"
        cmd.Connection = cn
        If closingHl7ada Then
            da = New SqlClient.SqlDataAdapter(DirectCast(cmd, SqlCommand))
        Else
            da = New OleDb.OleDbDataAdapter(DirectCast(cmd, OleDbCommand))
        End If
        da.Fill(ds, "LabNames")

        ' LabTypeList is read first. If that read throws for any reason, the LabType entry of
        ' standardlists is used instead.
        Try
            cmd.CommandText = "select * from LabTypeList"
            If closingHl7ada Then
                da = New SqlClient.SqlDataAdapter(DirectCast(cmd, SqlCommand))
            Else
                da = New OleDb.OleDbDataAdapter(DirectCast(cmd, OleDbCommand))
            End If
            da.Fill(ds, "LabTypeList")
            For Each dr As DataRow In ds.Tables("LabTypeList").Rows
                ' Known lab types are kept as one lowercase string, with a comma after each entry.
                lastLabTypeFound &= dr("LabType").ToString().Trim().ToLower().Replace(vbCr, "") & ","
            Next
        Catch ex As Exception
            cmd.CommandText = "select * from standardlists where ListName='LabType'"
            If closingHl7ada Then
                da = New SqlClient.SqlDataAdapter(DirectCast(cmd, SqlCommand))
            Else
                da = New OleDb.OleDbDataAdapter(DirectCast(cmd, OleDbCommand))
            End If
            da.Fill(ds, "StandardListOtherLabs")
            For Each dr As DataRow In ds.Tables("StandardListOtherLabs").Rows
                ' Splitting on CR and LF separately yields an empty piece between them. For
                ' example, the entries Glucose and CBC on two lines become "glucose,,cbc,".
                Dim lt As String() = dr("ListEntries").ToString.Split(vbCrLf.ToCharArray)
                For Each lb As String In lt
                    lastLabTypeFound &= lb.Trim().ToLower().Replace(vbCr, "") & ","
                Next
            Next
        End Try
        Try
            cmd.CommandText = "select * from DrugTypeList"
            If closingHl7ada Then
                da = New SqlClient.SqlDataAdapter(DirectCast(cmd, SqlCommand))
            Else
                da = New OleDb.OleDbDataAdapter(DirectCast(cmd, OleDbCommand))
            End If
            da.Fill(ds, "DrugTypeList")
            For Each dr As DataRow In ds.Tables("DrugTypeList").Rows
                lastDrugFound &= dr("DrugType").ToString().Trim().ToLower().Replace(vbCr, "") & ","
            Next
        Catch ex As Exception
            cmd.CommandText = "select * from standardlists where ListName='DrugType'"
            If closingHl7ada Then
                da = New SqlClient.SqlDataAdapter(DirectCast(cmd, SqlCommand))
            Else
                da = New OleDb.OleDbDataAdapter(DirectCast(cmd, OleDbCommand))
            End If
            da.Fill(ds, "StandardListDrugTypes")
            For Each dr As DataRow In ds.Tables("StandardListDrugTypes").Rows
                Dim lt As String() = dr("ListEntries").ToString.Split(vbCrLf.ToCharArray)
                For Each lb As String In lt
                    lastDrugFound &= lb.Trim().ToLower().Replace(vbCr, "") & ","
                Next
            Next
        End Try

        cmd.CommandText = "Select FieldName from FieldParams"
        If closingHl7ada Then
            da = New SqlClient.SqlDataAdapter(DirectCast(cmd, SqlCommand))
        Else
            da = New OleDb.OleDbDataAdapter(DirectCast(cmd, OleDbCommand))
        End If
        da.Fill(ds, "FieldParams")

        Dim sbTransmissionWarnings As New StringBuilder

        For Each drFrom As DataRow In dsFrom.Tables("LabNames").Rows
            ' A row whose LabType already exists in the target, including rows added earlier in
            ' this loop, is skipped without any report line. This differs from LoadNNMLabNames,
            ' which reports it.
            If ds.Tables("LabNames").Select("LabType='" & drFrom("LabType").ToString.Replace("'", "''") & "'").Count = 0 Then
                Dim labName As String = drFrom("LabName").ToString
                Dim labTable As String = drFrom("LabTable").ToString

                ' FieldParams holds names in the form Table.Field, so a LabsOther row named x is
                ' looked up as "LabsOther.x". Rows named bd, platman or ignore skip this check.
                If ds.Tables("FieldParams").Select("FieldName='" & labTable & "." & labName & "'").Count = 0 AndAlso _
                    Not labName.ToLower = "bd" AndAlso _
                    Not labName.ToLower = "platman" AndAlso _
                    Not labName.ToLower = "ignore" Then

                    sbTransmissionWarnings.Append(drFrom("LabName").ToString).Append(" will not be transferred to the new hospital because that hospital does not have the field ").Append(labTable & "." & labName).Append(" defined.").Append(vbCrLf)
                    sbTransmissionWarnings.Append("     This Standard Lab translation will NOT be transferred: " & drFrom("LabName").ToString & " to " & labTable & "." & labName & "'").Append(vbCrLf)

                Else
                    ' Ignore rows skip the list checks. LabsOther rows need LabDescr in the lab
                    ' type list, and DrugLevels rows need it in the drug list; both are compared
                    ' trimmed and lowercase.
                    Select Case labName.ToLower()
                        Case "ignore"

                        Case Else
                            Select Case labTable
                                Case "LabsOther"
                                    If lastLabTypeFound.IndexOf(drFrom("LabDescr").ToString().Trim().ToLower() & ",") = -1 Then

                                        sbTransmissionWarnings.Append(drFrom("LabType").ToString).Append(" will not be transferred because the new hospital does not have the other lab ").Append(drFrom("LabDescr").ToString).Append(" defined in the LabType list.").Append(vbCrLf)
                                        sbTransmissionWarnings.Append("     This Other Lab translation will NOT be transferred: " & drFrom("LabType").ToString & " to " & drFrom("LabDescr").ToString().Trim().ToLower()).Append(vbCrLf)

                                        Continue For
                                    End If

                                Case "DrugLevels"
                                    If lastDrugFound.IndexOf(drFrom("LabDescr").ToString().Trim().ToLower() & ",") = -1 Then

                                        sbTransmissionWarnings.Append(drFrom("LabType").ToString).Append(" will not be transferred because the new hospital does not have the drug ").Append(drFrom("LabDescr").ToString).Append(" defined in the DrugName list.").Append(vbCrLf)
                                        sbTransmissionWarnings.Append("     This Drug Level translation will NOT be transferred: " & drFrom("LabType").ToString & " " & drFrom("Comments").ToString & " to " & drFrom("LabDescr").ToString().Trim().ToLower()).Append(vbCrLf)

                                        Continue For
                                    End If
                            End Select
                    End Select
                    Dim drNew As DataRow
                    drNew = ds.Tables("LabNames").NewRow()
                    drNew("LabType") = drFrom("LabType")
                    drNew("LabName") = drFrom("LabName")
                    drNew("LabTable") = drFrom("LabTable")
                    drNew("LabDescr") = drFrom("LabDescr")
                    drNew("SpecType") = drFrom("SpecType")
                    drNew("SortOrder") = drFrom("SortOrder")
                    drNew("Comments") = drFrom("Comments")
                    ds.Tables("LabNames").Rows.Add(drNew)
                End If
            End If
        Next

        cmd.CommandText = "select * from InterfaceLabNameTrans"
        If closingHl7ada Then
            da = New SqlClient.SqlDataAdapter(DirectCast(cmd, SqlCommand))
        Else
            da = New OleDb.OleDbDataAdapter(DirectCast(cmd, OleDbCommand))
        End If
        da.Fill(ds, "LabNameTrans")

        For Each dr As DataRow In dsFrom.Tables("LabNameTrans").Rows
            ' Trans rows whose ForeignLabID is already present are skipped without a report line.
            If ds.Tables("LabNameTrans").Select("ForeignLabID='" & dr("ForeignLabID").ToString & "'").Count = 0 Then
                Dim drNew As DataRow
                drNew = ds.Tables("LabNameTrans").NewRow()
                drNew("ForeignLabID") = dr("ForeignLabID")
                drNew("NeoDataFieldName") = dr("NeoDataFieldName")
                drNew("NeoDataValue") = dr("NeoDataValue")
                drNew("LabTable") = dr("LabTable")
                drNew("Comments") = dr("Comments")
                ds.Tables("LabNameTrans").Rows.Add(drNew)
            End If
        Next

        'save lab names & lab name trans
        'reselect only required fields
        cmd.CommandText = "select * from labNames"
        If closingHl7ada Then
            da = New SqlClient.SqlDataAdapter(DirectCast(cmd, SqlCommand))
        Else
            da = New OleDb.OleDbDataAdapter(DirectCast(cmd, OleDbCommand))
        End If
        ' The command builder follows the same provider choice as the adapter. Either one needs
        ' key information from the select before it can build the update command.
        Dim aCB As DbCommandBuilder
        If closingHl7ada Then
            aCB = New SqlClient.SqlCommandBuilder(DirectCast(da, SqlClient.SqlDataAdapter))
        Else
            aCB = New OleDb.OleDbCommandBuilder(DirectCast(da, OleDb.OleDbDataAdapter))
        End If
        da.UpdateCommand = aCB.GetUpdateCommand()
        da.InsertCommand = aCB.GetInsertCommand()
        da.Update(ds, "LabNames")
        ds.Tables("LabNames").AcceptChanges()


        cmd.CommandText = "select * from InterfaceLabNameTrans"
        If closingHl7ada Then
            da = New SqlClient.SqlDataAdapter(DirectCast(cmd, SqlCommand))
        Else
            da = New OleDb.OleDbDataAdapter(DirectCast(cmd, OleDbCommand))
        End If
        If closingHl7ada Then
            aCB = New SqlClient.SqlCommandBuilder(DirectCast(da, SqlClient.SqlDataAdapter))
        Else
            aCB = New OleDb.OleDbCommandBuilder(DirectCast(da, OleDb.OleDbDataAdapter))
        End If
        da.UpdateCommand = aCB.GetUpdateCommand()
        da.InsertCommand = aCB.GetInsertCommand()
        da.Update(ds, "LabNameTrans")
        ds.Tables("LabNameTrans").AcceptChanges()

        da = Nothing
        dt = Nothing
        GenericADO.CreateDaAndFillDs(da, cn, "select * from InterfaceSettings where optionField = 'LastORUTansTableUpdate'", DaCommands.dacAll, True, dt, Nothing, False)
        ' The timestamp is written only when the setting row already exists.
        If dt.Rows.Count > 0 Then
            dt.Rows(0)("optionValue") = NDDateTime.CurDateTime(cn).ToStrISODateTimeWSecondsFmt()
            da.Update(dt)
        End If

        'Return bad values
        Return sbTransmissionWarnings.ToString()
    End Function

    ''' <summary>
    ''' Exports the predefined monitor translate table
    ''' </summary>
    ''' <param name="FileName">File to write an xml export of the table to</param>
    ''' <returns>Boolean indicating success</returns>
    ''' <remarks></remarks>
    Public Function ExportMonitorsTranslateTable(ByVal FileName As String) As Boolean
        Try
            If String.IsNullOrEmpty(FileName) Then
                _errorMessage = "No file name given to ExportMonitorsTranslateTable"
                Return False
            End If

            If EnsureCnOpen() Then
                'write serialized table
                Dim Sql As String = "Select * from InterfaceMonitorTrans"
                Dim ds As New DataSet
                CreateDaAndFillDs(Nothing, Sql, DaCommands.dacNone, False, ds, "InterfaceMonitorTrans")
                ' WriteSchema embeds the table layout, so ImportMonitorsTranslateTable can read
                ' the file back with ReadSchema under the same table name.
                ds.WriteXml(FileName, XmlWriteMode.WriteSchema)
                CloseConnection()
                Return True
            End If
        Catch ex As Exception
            _errorMessage = ex.Message
            Return False
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Imports the predefined monitor translate table
    ''' </summary>
    ''' <param name="FileName">File containing an xml export of the table</param>
    ''' <returns>Boolean indicating success</returns>
    ''' <remarks></remarks>
    Public Function ImportMonitorsTranslateTable(ByVal FileName As String, ByRef IgnoreStr As String) As Boolean
        Try
            If String.IsNullOrEmpty(FileName) Then
                _errorMessage = "No file name given to ImportTranslateTable"
                Return False
            End If

            IgnoreStr = ""
            If EnsureCnOpen() Then
                'GetSerialized table
                Dim ds As New DataSet
                Dim readerSettings As New XmlReaderSettings()
                readerSettings.DtdProcessing = DtdProcessing.Prohibit
                readerSettings.XmlResolver = Nothing
                Using reader As XmlReader = XmlReader.Create(FileName, readerSettings)
                    ds.ReadXml(reader, XmlReadMode.ReadSchema)
                End Using
                IgnoreStr = LoadMonitorTrans(ds, ConnectionString)
                Return True
            End If
        Catch ex As Exception
            _errorMessage = ex.Message
        End Try
        IgnoreStr = "Failed!"
        Return False
    End Function

    '3/10/2015
    Public Shared Function LoadMonitorTrans(dsImportData As DataSet, toConnectionString As String) As String
        Dim sb As New StringBuilder()
        Dim cmd As IDbCommand

        Dim dsTo As New DataSet
        Dim hl7ada As New HL7ADO(toConnectionString)
        If Not hl7ada.TestConnection() Then
            Return "ERROR: Could not establish connection to ""to hospital"" database"
        End If
        hl7ada.CreateAndOpenCn()
        cmd = hl7ada.Connection.CreateCommand()
        cmd.Connection = hl7ada.Connection

        cmd.CommandText = "select * from InterfaceMonitorTrans"
        Dim daInterfaceMonitorTrans As New SqlDataAdapter(DirectCast(cmd, SqlCommand))
        daInterfaceMonitorTrans.Fill(dsTo, "InterfaceMonitorTrans")
        cmd.CommandText = "select * from GridDefinitions"
        Dim daGridDefinitions As New SqlDataAdapter(DirectCast(cmd, SqlCommand))
        daGridDefinitions.Fill(dsTo, "GridDefinitions")
        cmd.CommandText = "select * from GridColumnDefinitions"
        Dim daGridColumnDefinitions As New SqlDataAdapter(DirectCast(cmd, SqlCommand))
        daGridColumnDefinitions.Fill(dsTo, "GridColumnDefinitions")

        Dim drGridDEfinitions As DataTable
        drGridDEfinitions = dsTo.Tables("InterfaceMonitorTrans")

        For Each dr As DataRow In dsImportData.Tables("InterfaceMonitorTrans").Rows
            Dim hospCode As String = GenericADO.DbStr(dr("HospCode"))
            ' HospCode duplicates are checked against the target table, including rows added
            ' earlier in this loop. A code repeated in the file is therefore reported on its
            ' second occurrence.
            If drGridDEfinitions.Select("HospCode=" & SQLStr(hospCode)).Count > 0 Then
                sb.AppendFormat("{0} will not be transferred because it is already in use in the system." & vbCrLf, hospCode)
            Else
                Dim tableName As String = GenericADO.DbStr(dr("OurTableName"))
                Dim columnName As String = GenericADO.DbStr(dr("OurFieldName"))

                ' A translation is kept only when the target has a grid on that table and a column
                ' definition for that table and field. The first missing piece is the one
                ' reported.
                If dsTo.Tables("GridDefinitions").Select("TableName=" & SQLStr(tableName)).Count = 0 Then
                    sb.Append(hospCode).Append(" will not be transferred because the hospital does not have a flowsheet grid with database table ").Append(tableName).Append(".").Append(vbCrLf)
                ElseIf dsTo.Tables("GridColumnDefinitions").Select("DBTableName=" & SQLStr(tableName) & " AND DBColumnName=" & SQLStr(columnName)).Count = 0 Then
                    sb.Append(hospCode).Append(" will not be transferred because the hospital does not have a flowsheet field ").Append(tableName).Append(".").Append(columnName).Append(".").Append(vbCrLf)
                Else
                    Dim drNew As DataRow
                    drNew = drGridDEfinitions.NewRow()
                    drNew("HospCode") = dr("HospCode")
                    drNew("OurTableName") = dr("OurTableName")
                    drNew("OurFieldName") = dr("OurFieldName")
                    drGridDEfinitions.Rows.Add(drNew)
                End If

            End If
        Next

        'save monitor translations
        cmd.CommandText = "select * from InterfaceMonitorTrans"
        Dim da As DbDataAdapter = New SqlDataAdapter(DirectCast(cmd, SqlCommand))
        ' The builder needs key information from InterfaceMonitorTrans to build the update
        ' command. Only the added rows are written.
        Dim aCB As DbCommandBuilder = New SqlCommandBuilder(DirectCast(da, SqlDataAdapter))
        da.UpdateCommand = aCB.GetUpdateCommand()
        da.InsertCommand = aCB.GetInsertCommand()
        da.Update(dsTo, "InterfaceMonitorTrans")
        dsTo.Tables("InterfaceMonitorTrans").AcceptChanges()


        Return sb.ToString()
    End Function

    Public Function GetInterfaceLog(hosptialID As String, startDateTime As DateTime, endDateTime As DateTime) As DataTable
        Try

            Dim logPath As String = clsLogging.LogFilePath()
            ' The log lives in a separate Jet database at clsLogging.LogFilePath and is opened on
            ' its own connection, apart from the class connection.
            Dim dbString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & logPath
            Dim InterfaceLogCn As New OleDbConnection(dbString)

            Try
                InterfaceLogCn.Open()
                ' OLE DB parameters are positional, so the ? takes the single parameter added
                ' below whatever its name. The dates are written as # literals in the month-first
                ' form Jet reads, whatever the culture.
                Dim aCMD As New OleDbCommand("select * from InterfaceLog where HospitalID = ? and EntryDateTime >= #" & startDateTime.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "# and EntryDateTime <= #" & endDateTime.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "# ORDER BY SequenceNum", InterfaceLogCn)
                aCMD.Parameters.AddWithValue("Hospital ID", hosptialID)
                Dim dt As New DataTable
                Dim aDA As New OleDbDataAdapter(aCMD)
                aDA.Fill(dt)

                ' Assigning to the function name sets the return value, and the method returns dt
                ' once the Try ends.
                GetInterfaceLog = dt

            Catch ex As Exception
                _errorMessage = "Could not open ndinterface.mdb.  The error was: " & ex.ToString
                Return Nothing
            Finally
                CloseConnection()
            End Try

        Catch ex As Exception
            _errorMessage = "An error occurred retrieving the interface log.  The error was: " & ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Internal utility that facilitates the clearing of a once-set error message
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub ClearError()
        _errorMessage = ""
    End Sub

    ''' <summary>
    ''' This overloaded private method is used when the actual outgoing HL7 has left NNM.  This 
    ''' private overload does a bit of extra error handling that we need.  
    ''' </summary>
    ''' <param name="message"></param>
    ''' <param name="newStatus"></param>
    ''' <returns>Function returns a boolean</returns>
    ''' <remarks>Read the Garvefen Interface section in the neodata system for resolution to 
    ''' dates not existing in the past, or "last transmit with error."</remarks>
    Friend Function UpdateNotesLogStatusFromTransmitter(message As HL7Message, newStatus As HL7Enumerations.OutboundStatusEnum, Optional errorMessage As String = "") As Boolean
        Try

            Dim statusToSave As HL7Enumerations.OutboundStatusEnum

            ' A transmitter error is saved as is. Otherwise a note whose prior status was
            ' delete-pending is recorded as delete-request-transmitted, and any other note takes
            ' newStatus.
            If newStatus = HL7Enumerations.OutboundStatusEnum.osTransmitterError Then
                statusToSave = newStatus
            ElseIf message.PriorNoteStatus = HL7Enumerations.OutboundStatusEnum.osDeletePending Then
                statusToSave = HL7Enumerations.OutboundStatusEnum.osDeleteRequestTransmitted
            Else
                statusToSave = newStatus
            End If

            'Status code is sent as a number, not a string - a string is not converted to an enum within the transmitter! 
            Dim sql As String = "update PatientNotes set NoteStatus = " & _
                    SQLInt(statusToSave) & ", MessageControlID = " & SQLStr(message.MessageControlID)
            sql &= ", LastTransmittedDateTime = " & SQLDateTime(Now, Me.IsSQLProvider) & _
                    ", TransmitErrorMessage = " & SQLStr(errorMessage, 200)

            sql &= " where PatientNoteID = " & SQLInt(message.OutboundID)


            ' It is VERY important to the overall data integrity of this interface that the
            ' outbound and inbound logs stay in sync.  This routine will make 3 attempts to
            ' make sure the status is updated properly and then give up.  We will log any
            ' tabs
            Dim localErrMessage As String = Nothing
            Dim commandWasSuccessful As Boolean = False
            ' Up to three attempts, and Finally closes the connection after each one. The loop
            ' stops at the first attempt whose update succeeds.
            For loopcounter As Integer = 1 To 3
                Try
                    If EnsureCnOpen() Then
                        commandWasSuccessful = ExecNonQuery(sql)
                        If commandWasSuccessful Then Exit For
                        localErrMessage = "An error occurred trying to update the note status.  The error was: " & Me.ErrorMessage
                    Else
                        localErrMessage = "An error occurred trying to open the connection to update the note status.  The error was: " & ErrorMessage
                    End If
                Catch ex As Exception
                    localErrMessage = "An error occurred trying to update the note status.  The error was: " & ex.ToString
                Finally
                    CloseConnection()
                End Try
            Next

            If commandWasSuccessful Then
                _errorMessage = Nothing
                Return True
            End If
            _errorMessage = localErrMessage
            Return False

        Catch ex As Exception
            _errorMessage = "An error occurred trying to update the note status.  The error was: " & ex.ToString
            Return False
        End Try
    End Function

    Friend Function UpdateOutboundBillingLogStatusFromTransmitter(message As HL7Message, newStatus As HL7Enumerations.OutboundStatusEnum, Optional errorMessage As String = "") As Boolean
        Try

            Dim tblName As String = ""
            Dim tblIDFieldName As String = ""

            ' Only billing messages are handled here. Any other type returns False without
            ' touching ErrorMessage.
            Select Case message.TransmissionType
                Case HL7Enumerations.TransmissionTypeEnum.Billing
                    tblName = "InterfaceOutboundBilling"
                    tblIDFieldName = "InterfaceOutboundBillingID"
                Case Else
                    Return False
            End Select

            Dim sql As String = "UPDATE " & tblName & " SET InterfaceStatus = " & SQLInt(newStatus) & ", MessageControlID = " & SQLStr(message.MessageControlID)
            sql &= ", LastTransmittedDateTime = " & SQLDateTime(Now, Me.IsSQLProvider) & ", TransmitErrorMessage = " & SQLStr(errorMessage)
            ' InterfaceID receives the message's DocumentIDFinal along with the status.
            sql &= ", InterfaceID = " & SQLStr(message.DocumentIDFinal)

            sql &= " WHERE " & tblIDFieldName & " = " & message.OutboundID

            ' It is VERY important to the overall data integrity of this interface that the
            ' outbound and inbound logs stay in sync.  This routine will make 3 attempts to
            ' make sure the status is updated properly and then give up.  We will log any
            ' tabs
            Dim localErrMessage As String = Nothing
            Dim commandWasSuccessful As Boolean = False
            ' A failed ExecNonQuery here moves on to the next attempt. The loop exits early only on
            ' success.
            For loopcounter As Integer = 1 To 3
                Try
                    If EnsureCnOpen() Then
                        If ExecNonQuery(sql) Then
                            commandWasSuccessful = True
                            Exit For
                        Else
                            localErrMessage = "An error occurred trying to update the outbound status.  The error was: " & ErrorMessage
                        End If
                    Else
                        localErrMessage = "An error occurred trying to open the connection to update the outbound status.  The error was: " & ErrorMessage
                    End If
                Catch ex As Exception
                    localErrMessage = "An error occurred trying to update the outbound status.  The error was: " & ex.ToString
                Finally
                    CloseConnection()
                End Try
            Next

            If commandWasSuccessful Then
                _errorMessage = Nothing
                Return True
            End If
            _errorMessage = localErrMessage
            Return False

        Catch ex As Exception
            _errorMessage = "An error occurred trying to update the outbound status.  The error was: " & ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This overloaded private method is used when the actual outgoing HL7 has left NNM.  This 
    ''' private overload does a bit of extra error handling that we need.  
    ''' </summary>
    ''' <param name="message">Message needed for delivery</param>
    ''' <param name="newStatus">Enum of Status</param>
    ''' <returns>Function returns a boolean</returns>
    ''' <remarks></remarks>
    Friend Function UpdateOutboundLogStatusFromTransmitter(message As HL7Message, newStatus As HL7Enumerations.OutboundStatusEnum, Optional errorMessage As String = "") As Boolean
        Try

            Dim tblName As String = ""
            Dim tblIDFieldName As String = ""
            Dim tblNameFieldName As String = ""

            ' Each outbound type maps to its own table, key column and status column.
            ' Immunizations and problems use TransStatus, while notes, billing and TPN use
            ' InterfaceStatus. Any other type returns False without touching ErrorMessage.
            Select Case message.TransmissionType
                Case HL7Enumerations.TransmissionTypeEnum.Immunization
                    tblName = "InterfaceOutboundImmunizations"
                    tblIDFieldName = "ImmTransID"
                    tblNameFieldName = "TransStatus"
                Case HL7Enumerations.TransmissionTypeEnum.Problem
                    tblName = "InterfaceOutboundProblems"
                    tblIDFieldName = "ProbTransID"
                    tblNameFieldName = "TransStatus"
                Case HL7Enumerations.TransmissionTypeEnum.Note
                    tblName = "InterfaceOutboundDocuments"
                    tblIDFieldName = "InterfaceOutboundDocumentID"
                    tblNameFieldName = "InterfaceStatus"
                Case HL7Enumerations.TransmissionTypeEnum.Billing
                    tblName = "InterfaceOutboundBilling"
                    tblIDFieldName = "InterfaceOutboundBillingID"
                    tblNameFieldName = "InterfaceStatus"
                Case HL7Enumerations.TransmissionTypeEnum.TPN
                    tblName = "InterfaceOutboundTPN"
                    tblIDFieldName = "TPNTransID"
                    tblNameFieldName = "InterfaceStatus"
                Case Else
                    Return False
            End Select

            Dim sql As String = "UPDATE " & tblName & " SET " & tblNameFieldName & " = " & SQLInt(newStatus) & ", MessageControlID = " & SQLStr(message.MessageControlID)
            ' The error text goes through SQLStr with the same 200 limit the notes updater uses.
            sql &= ", LastTransmittedDateTime = " & SQLDateTime(Now, Me.IsSQLProvider) & ", TransmitErrorMessage = " & SQLStr(errorMessage, 200)

            sql &= " WHERE " & tblIDFieldName & " = " & message.OutboundID

            ' It is VERY important to the overall data integrity of this interface that the
            ' outbound and inbound logs stay in sync.  This routine will make 3 attempts to
            ' make sure the status is updated properly and then give up.  We will log any
            ' tabs
            Dim localErrMessage As String = Nothing
            Dim commandWasSuccessful As Boolean = False
            For loopcounter As Integer = 1 To 3
                Try
                    If EnsureCnOpen() Then
                        If ExecNonQuery(sql) Then
                            commandWasSuccessful = True
                            Exit For
                        Else
                            localErrMessage = "An error occurred trying to update the outbound status.  The error was: " & ErrorMessage
                        End If
                    Else
                        localErrMessage = "An error occurred trying to open the connection to update the outbound status.  The error was: " & ErrorMessage
                    End If
                Catch ex As Exception
                    localErrMessage = "An error occurred trying to update the outbound status.  The error was: " & ex.ToString
                Finally
                    CloseConnection()
                End Try
            Next

            If commandWasSuccessful Then
                _errorMessage = Nothing
                Return True
            End If
            _errorMessage = localErrMessage
            Return False

        Catch ex As Exception
            _errorMessage = "An error occurred trying to update the outbound status.  The error was: " & ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This Sub is called to update the StatusCode field in the DocumentsHeader table to the
    ''' received Neodata Outbound Hl7 message.
    ''' </summary>
    ''' <param name="message"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function UpdateDocumentsStatusFromTransmitter(message As HL7Message, newStatus As HL7Enumerations.OutboundStatusEnum, Optional errorMessage As String = "") As Boolean
        Try

            ' Only the status column is written; no control ID, time or error text is stored for
            ' document headers.
            Dim sql As String = "UPDATE DocumentsHeader SET InterfaceStatus = " & SQLInt(newStatus)
            sql &= " WHERE DocumentID = " & SQLInt(message.DocumentHeaderID)

            ' It is VERY important to the overall data integrity of this interface that the
            ' outbound and inbound logs stay in sync.  This routine will make 3 attempts to
            ' make sure the status is updated properly and then give up.  We will log any
            ' tabs
            Dim localErrMessage As String = Nothing
            Dim commandWasSuccessful As Boolean = False
            For loopcounter As Integer = 1 To 3
                Try
                    If EnsureCnOpen() Then
                        If ExecNonQuery(sql) Then
                            commandWasSuccessful = True
                            Exit For
                        Else
                            localErrMessage = "An error occurred trying to update the document status.  The error was: " & ErrorMessage
                        End If
                    Else
                        localErrMessage = "An error occurred trying to open the connection to update the document status.  The error was: " & ErrorMessage
                    End If
                Catch ex As Exception
                    localErrMessage = "An error occurred trying to update the document status.  The error was: " & ex.ToString
                Finally
                    CloseConnection()
                End Try
            Next

            If commandWasSuccessful Then
                _errorMessage = Nothing
                Return True
            End If
            _errorMessage = localErrMessage
            Return False

        Catch ex As Exception
            _errorMessage = "An error occurred trying to update the document status.  The error was: " & ex.ToString
            Return False
        End Try
    End Function

    Friend Function UpdateIVFluidStatusFromTransmitter(message As HL7Message, newStatus As HL7Enumerations.OutboundStatusEnum, Optional errorMessage As String = "") As Boolean
        Try

            ' Only InterfaceStatus changes, keyed on the message's IVFluidID.
            Dim sql As String = "UPDATE IVFluids SET InterfaceStatus = " & SQLInt(newStatus)
            sql &= " WHERE IVFluidsID = " & SQLInt(message.IVFluidID)

            ' It is VERY important to the overall data integrity of this interface that the
            ' outbound and inbound logs stay in sync.  This routine will make 3 attempts to
            ' make sure the status is updated properly and then give up.  We will log any
            ' tabs
            Dim localErrMessage As String = Nothing
            Dim commandWasSuccessful As Boolean = False
            For loopcounter As Integer = 1 To 3
                Try
                    If EnsureCnOpen() Then
                        If ExecNonQuery(sql) Then
                            commandWasSuccessful = True
                            Exit For
                        Else
                            localErrMessage = "An error occurred trying to update the document status.  The error was: " & ErrorMessage
                        End If
                    Else
                        localErrMessage = "An error occurred trying to open the connection to update the document status.  The error was: " & ErrorMessage
                    End If
                Catch ex As Exception
                    localErrMessage = "An error occurred trying to update the document status.  The error was: " & ex.ToString
                Finally
                    CloseConnection()
                End Try
            Next

            If commandWasSuccessful Then
                _errorMessage = Nothing
                Return True
            End If
            _errorMessage = localErrMessage
            Return False

        Catch ex As Exception
            _errorMessage = "An error occurred trying to update the document status.  The error was: " & ex.ToString
            Return False
        End Try
    End Function

    Friend Function UpdateDocumentsFinalStatusFromTransmitter(message As HL7Message) As Boolean
        Try

            ' The ID is shortened on the message itself, so later users of the message see the
            ' same value. For example, a 64-character ID is stored and kept as its first 50
            ' characters.
            If message.DocumentIDFinal.Length > 50 Then message.DocumentIDFinal = message.DocumentIDFinal.Substring(0, 50)
            Dim sql As String = "UPDATE InterfaceOutboundDocuments SET DocumentIDFinal = " & SQLStr(message.DocumentIDFinal)
            sql &= " WHERE InterfaceOutboundDocumentID = " & SQLInt(message.InterfaceOutboundDocumentID)

            ' It is VERY important to the overall data integrity of this interface that the
            ' outbound and inbound logs stay in sync.  This routine will make 3 attempts to
            ' make sure the status is updated properly and then give up.  We will log any
            ' tabs
            Dim localErrMessage As String = Nothing
            Dim commandWasSuccessful As Boolean = False
            For loopcounter As Integer = 1 To 3
                Try
                    If EnsureCnOpen() Then
                        If ExecNonQuery(sql) Then
                            commandWasSuccessful = True
                            Exit For
                        Else
                            localErrMessage = "An error occurred trying to update the DocumentIDFinal.  The error was: " & ErrorMessage
                        End If
                    Else
                        localErrMessage = "An error occurred trying to open the connection to update the DocumentIDFinal.  The error was: " & ErrorMessage
                    End If
                Catch ex As Exception
                    localErrMessage = "An error occurred trying to update the DocumentIDFinal.  The error was: " & ex.ToString
                Finally
                    CloseConnection()
                End Try
            Next

            If commandWasSuccessful Then
                _errorMessage = Nothing
                Return True
            End If
            _errorMessage = localErrMessage
            Return False

        Catch ex As Exception
            _errorMessage = "An error occurred trying to update the DocumentIDFinal.  The error was: " & ex.ToString
            Return False
        End Try
    End Function

    '01/30/2015
    Public Function GetAppCurrRevision(ByVal TargetApp As GarvefenAppsEnum) As Integer

        Dim sValueName As String = ""

        ' appNULL and appANY return 0 without a query. A missing row, a null revision, a failed
        ' query or a connection that will not open also give 0, so a 0 result does not say which
        ' of these happened.
        Select Case TargetApp
            Case GarvefenAppsEnum.appNULL
                Return 0
            Case GarvefenAppsEnum.appANY
                Return 0
            Case GarvefenAppsEnum.appNeodata
                ' Each application is looked up in VersionMatrix by its fixed AppName.
                sValueName = "SELECT CurrRevision FROM VersionMatrix WHERE AppName = " & SQLStr("Neodata6")
            Case GarvefenAppsEnum.appHL7Interface
                sValueName = "SELECT CurrRevision FROM VersionMatrix WHERE AppName = " & SQLStr("HL7Interface3")
            Case GarvefenAppsEnum.appNNM
                sValueName = "SELECT CurrRevision FROM VersionMatrix WHERE AppName = " & SQLStr("NNM")
        End Select

        Try

            If EnsureCnOpen() Then

                Dim retValue As Object = GenericADO.ExecScalar(Connection, sValueName, Nothing, True, 30)

                If retValue IsNot Nothing AndAlso Not IsDBNull(retValue) Then
                    Return DbInt(retValue)
                End If

                Return 0

            End If

        Catch ex As Exception
            _errorMessage = "An error occurred while checking for interoperability between Garvefen Applications.  The error was: " & ex.ToString
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Returns whether a field exists in a table
    ''' </summary>
    ''' <param name="Table"></param>
    ''' <param name="Field"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function FieldExists(ByVal Table As String, ByVal Field As String) As Boolean
        Dim i As Integer
        Dim RetVal As Boolean = False
        Dim dt As DataTable = Nothing

        If EnsureCnOpen() Then
            'Get a list of existing properties
            CreateAndFillDt(Connection, "SELECT TOP 1 * FROM " & Table, dt, DirectCast(Nothing, IDbTransaction))
            For i = 0 To dt.Columns.Count - 1
                ' Compares Caption, which is the column name unless it has been changed, ignoring
                ' case.
                If Field.ToLower = dt.Columns(i).Caption.ToLower Then
                    RetVal = True
                    Exit For
                End If
            Next
            Return RetVal
        Else
            ' Unlike most methods here, a connection that will not open throws instead of
            ' returning False.
            Throw New Exception("Unable to create a connection for FieldExists")
        End If
    End Function

    ''' <summary>
    ''' Adds a new field that is not FindParams dependent. Therefore
    ''' the column will not have a desecription to the end of the table.
    ''' </summary>
    ''' <param name="Table"></param>
    ''' <param name="FListSQL"></param>
    ''' <param name="FListMDB"></param>
    ''' <returns>True if the query succeeded, else false</returns>
    Friend Function AddNewField( _
        ByVal Table As String, _
            ByVal FListSQL As String, _
            ByVal FListMDB As String) As Boolean
        Dim Result As Boolean = False

        Dim sSQL As String

        ' The caller supplies both dialects and the provider picks one. For example, a SQL list of
        ' "Notes nvarchar(200) NULL" and a Jet list of "Notes TEXT(200)" each become ALTER TABLE t
        ' ADD followed by that text.
        If IsSQLProvider Then
            sSQL = "ALTER TABLE " & Table & " ADD " & FListSQL
            If ExecNonQuery(sSQL) Then
                Result = True
            End If
        Else
            sSQL = "ALTER TABLE " & Table & " ADD " & FListMDB
            If ExecNonQuery(sSQL) Then
                Result = True
            End If
        End If
        Return Result
    End Function

    ''' <summary>
    ''' Alters the length of a Sql Field (DOES NOT WORK WITH MS ACCESS!!!)
    ''' </summary>
    ''' <param name="TableName"></param>
    ''' <param name="ColumnName"></param>
    ''' <param name="NewWidth"></param>
    ''' <param name="IsNullable"></param>
    ''' <returns>True if the query succeeded, else false</returns>
    Friend Function AlterColumnWidth(ByVal TableName As String, ByVal ColumnName As String, ByVal NewWidth As Integer, IsNullable As Boolean) As Boolean
        Try
            Return GenericADO.AlterColumnWidth(Connection, TableName, ColumnName, NewWidth, IsNullable)
        Catch ex As Exception
            _errorMessage = "AlterColumnWidth returned an error: " & ex.ToString
            Return False
        End Try

    End Function

    Public Function TableExist(ByVal TableName As String) As Boolean
        Return GenericADO.TableExist(TableName, Connection, IsSQLProvider)
    End Function

End Class
End Namespace
