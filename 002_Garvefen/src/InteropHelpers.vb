Option Explicit On
Option Strict On

Imports System.Runtime.InteropServices

''' <summary>
''' CurrentApp writes the process-wide CurrentApplication, so setting it here also changes how
''' modError dispatches errors.
''' </summary>
<ComClass(InteropHelpers.ClassID, InteropHelpers.InterfaceID, InteropHelpers.EventsID)> _
Public Class InteropHelpers
#Region "COM GUIDs"
    ' These  GUIDs provide the COM identity for this class 
    ' and its COM interfaces. If you change them, existing 
    ' clients will no longer be able to access the class.
    Friend Const ClassID As String = "C2D4FA6B-A315-42ba-B7FD-FB66EC3BAEB0"
    Friend Const InterfaceID As String = "655AEAC8-F16C-4734-BF3B-2865B85992F9"
    Friend Const EventsID As String = "52C15320-504D-4bbc-B808-C1A6156BA882"
#End Region


    ' A creatable COM class must have a Public Sub New() 
    ' with no parameters, otherwise, the class will not be 
    ' registered in the COM registry and cannot be created 
    ' via CreateObject.
    Public Sub New()
        MyBase.New()
    End Sub

    'Error message that interop will produce when things don't work so well
    Private m_errorMessage As String

    ' Property procedures
    Public ReadOnly Property ErrorMessage() As String
        Get
            Return m_errorMessage
        End Get
    End Property


    Public ReadOnly Property HasError() As Boolean
        Get
            Return (String.IsNullOrEmpty(m_errorMessage) = False)
        End Get
    End Property


    'Gets and sets which application the interop will run in
    Public Property CurrentApp() As GarvefenAppsEnum
        Get
            Return CurrentApplication
        End Get
        Set(ByVal value As GarvefenAppsEnum)
            CurrentApplication = value
        End Set
    End Property

    '''<summary>
    '''Checks versions between the target app and requesting app
    '''<para>If the version check was successful, interop core could then proceed to do its stuff</para>
    '''</summary>
    ''' <param name="TargetApp">Target Application that Interop could try to interact with</param>
    ''' <param name="RequestingApp">Application asking if it can do interop with another application</param>
    ''' <param name="ConnectionString">Connection string that interop can use to gather version info on the applications</param>
    Public Function InteropVersionCheck(ByVal TargetApp As Garvefen.GarvefenAppsEnum, ByVal RequestingApp As Garvefen.GarvefenAppsEnum, ByVal ConnectionString As String) As Boolean

        ' Each query below opens the connection and closes it right after, so this one instance
        ' serves all three lookups.
        Dim adoHL7 As New HL7.HL7ADO(ConnectionString)

        'queries to be utilized for version checking
        Dim AppRevDBRevSQLFirstPart As String = ""
        Dim NecessaryDBRevSQLFirstPart As String = ""
        Dim NecessaryDBRevSQLSecondPart As String = ""
        Dim DBRev As Object
        Dim CallingAppAppName As String = ""
        Dim DestAppAppName As String = ""

        'error messages that could pop up for the user to see
        Dim IsOlderDBMsg As String = "This version of {0} is older than the current version of {1}." & vbNewLine & "{0} must be upgraded to the latest version in order to use {1}'s features."
        Dim NoFindDBMsg As String = "Can not find the current version of {0}.  This could mean that {0} may be out of date." & vbNewLine & "Please contact Garvefen to obtain the latest version."

        'query building and version checking for the application that would be calling Dll Core stuff
        If TargetApp = RequestingApp Then
            'if target app equals the app that is requesting the version check
            '  then this is probably a timing thing in app setup and is not unexpected
            '     just return out of it
            Return True
        Else
            ' The message is cleared only on this path. A call with equal applications returns
            ' True above and keeps any earlier message, so HasError can still be True after it.
            m_errorMessage = ""
            Select Case RequestingApp
                ' appNULL or appANY cannot request a check. This returns False with an empty
                ' ErrorMessage, so HasError is False.
                Case GarvefenAppsEnum.appNULL, GarvefenAppsEnum.appANY
                    Return False
                Case GarvefenAppsEnum.appNeodata
                    'build up AppRevDBRevSQLFirstPart for Neodata and make the First part of the NecessaryDBRevSQL.
                    AppRevDBRevSQLFirstPart = "SELECT CurrRevision FROM VersionMatrix WHERE AppName = " + GenericADO.SQLStr("Neodata6")
                    ' This is completed below with the requesting app's own revision. It counts
                    ' rows whose requirement for this app is higher than what is installed.
                    NecessaryDBRevSQLFirstPart = "Select COUNT(*) from VersionMatrix WHERE NeodataRequired > "
                    CallingAppAppName = "Neodata"
                Case GarvefenAppsEnum.appHL7Interface
                    'build up AppRevDBRevSQLFirstPart for HL7 and make the First part of the NecessaryDBRevSQL.
                    AppRevDBRevSQLFirstPart = "SELECT CurrRevision FROM VersionMatrix WHERE AppName = " + GenericADO.SQLStr("HL7Interface3")
                    NecessaryDBRevSQLFirstPart = "Select COUNT(*) from VersionMatrix WHERE HL7InterfaceRequired > "
                    CallingAppAppName = "HL7Interface"
                Case GarvefenAppsEnum.appNNM
                    'build up AppRevDBRevSQLFirstPart for NNM and make the First part of the NecessaryDBRevSQL.
                    AppRevDBRevSQLFirstPart = "SELECT CurrRevision FROM VersionMatrix WHERE AppName = " + GenericADO.SQLStr("NNM")
                    NecessaryDBRevSQLFirstPart = "Select COUNT(*) from VersionMatrix WHERE NNMRequired > "
                    CallingAppAppName = "Neonatal Notes Manager"
                Case Else
            End Select

            'also have to check that the dll requesting app version is at least the minimum requirement to run this version of Neodata/HL7/NNM
            Try
                If adoHL7.EnsureCnOpen Then
                    ' DBRev now holds the requesting app's CurrRevision. A null or non-positive
                    ' value ends the check with NoFindDBMsg. A value that does not convert to
                    ' Integer throws, and its message is returned.
                    DBRev = adoHL7.ExecScalar(AppRevDBRevSQLFirstPart, Nothing, 30)
                    adoHL7.CloseConnection()
                    If DBRev IsNot Nothing AndAlso (Not IsDBNull(DBRev)) Then
                        'if data found, make sure the database revision found is something other than 0 (this is the check for the requesting app)
                        If CType(DBRev, Integer) > 0 Then
                            'if 0, then neodata is not in the version matrix or something very weird has gone wrong.
                            'ok, got the requesting app (like Neodata6 or HL7Interface6), now use this information to see if target app version check is ok
                        Else
                            m_errorMessage = String.Format(NoFindDBMsg, CallingAppAppName)
                            Return False
                        End If
                    Else
                        m_errorMessage = String.Format(NoFindDBMsg, CallingAppAppName)
                        Return False
                    End If
                Else
                    'there was a problem opening the database
                    m_errorMessage = "Could not create a database connection."
                    Return False
                End If
            Catch ex As Exception
                m_errorMessage = ex.Message
                Return False
            End Try
            'finish what I started with NecessaryDBRevSQL
            NecessaryDBRevSQLFirstPart &= GenericADO.DbInt(DBRev)

        End If

        'query building and version checking for the application that would be calling Dll Core stuff
        Select Case TargetApp
            Case GarvefenAppsEnum.appNULL
                Return False
            ' With appANY there is no AppName filter and no target lookup, so the count covers
            ' every row. The requesting revision must meet all requirements in the matrix, and {1}
            ' in the message stays empty.
            Case GarvefenAppsEnum.appANY
                AppRevDBRevSQLFirstPart = ""
            Case GarvefenAppsEnum.appNeodata
                'build up AppRevDBRevSQLFirstPart for Neodata and make the First part of the NecessaryDBRevSQL.
                NecessaryDBRevSQLFirstPart += " AND AppName = " + GenericADO.SQLStr("Neodata6")
                AppRevDBRevSQLFirstPart = "SELECT CurrRevision FROM VersionMatrix WHERE AppName = " + GenericADO.SQLStr("Neodata6")
                DestAppAppName = "NeoData"
            Case GarvefenAppsEnum.appHL7Interface
                'build up AppRevDBRevSQLFirstPart for HL7 and make the First part of the NecessaryDBRevSQL.
                NecessaryDBRevSQLFirstPart += " AND AppName = " + GenericADO.SQLStr("HL7Interface3")
                AppRevDBRevSQLFirstPart = "SELECT CurrRevision FROM VersionMatrix WHERE AppName = " + GenericADO.SQLStr("HL7Interface3")
                DestAppAppName = "HL7Interface"
            Case GarvefenAppsEnum.appNNM
                'build up AppRevDBRevSQLFirstPart for NNM and make the First part of the NecessaryDBRevSQL.
                NecessaryDBRevSQLFirstPart += " AND AppName = " + GenericADO.SQLStr("NNM")
                AppRevDBRevSQLFirstPart = "SELECT CurrRevision FROM VersionMatrix WHERE AppName = " + GenericADO.SQLStr("NNM")
                DestAppAppName = "Neonatal Notes Manager"
            Case Else
        End Select

        ' This is an existence check for the target. It must have a positive CurrRevision, but the
        ' number itself is not compared.
        If String.IsNullOrEmpty(AppRevDBRevSQLFirstPart) = False Then
            'also have to check that the dll requesting app version is at least the minimum requirement to run this version of Neodata/HL7/NNM
            Try
                If adoHL7.EnsureCnOpen Then
                    DBRev = adoHL7.ExecScalar(AppRevDBRevSQLFirstPart, Nothing, 30)
                    adoHL7.CloseConnection()
                    If DBRev IsNot Nothing AndAlso (Not IsDBNull(DBRev)) Then
                        'if data found, make sure the database revision found is something other than 0 (this is the check for the target app)
                        If CType(DBRev, Integer) > 0 Then
                            'if 0, then the app is not in the version matrix or something very weird has gone wrong.
                        Else
                            m_errorMessage = String.Format(NoFindDBMsg, DestAppAppName)
                            Return False
                        End If
                    Else
                        m_errorMessage = String.Format(NoFindDBMsg, DestAppAppName)
                        Return False
                    End If
                Else
                    'there was a problem opening the database
                    m_errorMessage = "Could not create a database connection."
                    Return False
                End If
            Catch ex As Exception
                m_errorMessage = ex.Message
                Return False
            End Try
        End If

        Try
            If adoHL7.EnsureCnOpen Then
                ' For example, Neodata CurrRevision 120 and NNM's row NeodataRequired 125 give a
                ' count of 1 and the "older" message. NeodataRequired 110 gives 0, and the check
                ' passes.
                DBRev = adoHL7.ExecScalar(NecessaryDBRevSQLFirstPart, Nothing, 30)
                adoHL7.CloseConnection()
                If DBRev IsNot Nothing AndAlso (Not IsDBNull(DBRev)) Then
                    If CType(DBRev, Integer) <> 0 Then
                        m_errorMessage = String.Format(IsOlderDBMsg, CallingAppAppName, DestAppAppName)

                        Return False
                    Else
                        Return True
                    End If
                Else
                    'Error could not get a version related field from the database to check against
                End If
            Else
                m_errorMessage = "Could not create a database connection."
                Return False
            End If
        Catch ex As Exception
            m_errorMessage = ex.Message
            Return False
        End Try

        ' This is reached only when the count came back null, and ErrorMessage is not set on this
        ' path.
        Return False
    End Function

    '''<summary>
    '''Checks versions between 2 applications both ways
    '''<para>Useful if you are working with 2 applications which can interop with each other</para>
    '''</summary>
    ''' <param name="Application1">One of the applications that will interop with the other application</param>
    ''' <param name="Application2">The other application that will interop with the first application</param>
    ''' <param name="ConnectionString">Connection string that interop can use to gather version info on the applications</param>
    Public Function BidirectionalVersionCheck(ByVal Application1 As Garvefen.GarvefenAppsEnum, ByVal Application2 As Garvefen.GarvefenAppsEnum, ByVal ConnectionString As String) As Boolean
        ' This function calls the InteropVersionCheck from both sides to determine if the version matrix allows
        ' communication between the two applications.
        For i As Integer = 1 To 3
            ' Each call checks the first argument's row against the second argument's revision, so
            ' both directions must pass. AndAlso skips the reverse check when the first fails. Up
            ' to three attempts re-run all queries, and after three failures ErrorMessage holds
            ' the last failure.
            If InteropVersionCheck(Application1, Application2, ConnectionString) AndAlso InteropVersionCheck(Application2, Application1, ConnectionString) Then
                Return True
            Else
                ' Ignore version check errors
            End If
        Next

        Return False
    End Function

End Class
