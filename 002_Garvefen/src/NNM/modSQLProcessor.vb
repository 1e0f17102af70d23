' Starts a Windows Forms SQL tool. It sets up the interop layer, connects to the database, shows a
' login form, and opens the main form only after an OK login. Connection details are found in two
' steps: a workstation config file names a database config file, and the first three lines of that
' file are decrypted into server, database and password. The module fields carry these values
' between steps, so the path must be read before the settings, and both before CreateDbConnection.
Namespace NNM
Public Module modSQLProcessor
    Private _DatabaseConfigFilePath As String
    Private _SQLServerName As String
    Private _DatabaseName As String
    Private _GarvefenUserPassword As String
    Private _NNMInterop As NNMInterop

    Public Sub Main()
        ' Registered before anything else, so exceptions that escape every Catch reach the same
        ' prompt that the Catch below uses.
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf UnhandledException
        Try
            _NNMInterop = New NNMInterop()
            _NNMInterop.InitializeICL()

            ' Read failures have already shown their own message boxes, so startup just stops
            ' here.
            If Not ConnectToDatabase() Then
                Return
            End If

            Dim pwFrm As New frmSQLProcessorLogin()
            Application.Run(pwFrm)
            ' Only an OK result from the login form opens the main form. Any other way of closing
            ' it ends the program.
            If pwFrm.DialogResult = DialogResult.OK Then
                Application.Run(New frmSQLProcessor())
            End If

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Public Function ConnectToDatabase() As Boolean
        'Check for a valid DatabaseConfigFilePath. If found, use this to store various database connection information
        Dim readConfigFilePathAttempt1 As Boolean = True
        Dim nnmFolder As String = System.IO.Directory.GetCurrentDirectory()
        ' The first pass checks the working directory without a message. After that, the user
        ' picks folders until one works, and choosing Cancel gives False.
        Do Until ReadDatabaseConfigFilePath(nnmFolder, readConfigFilePathAttempt1)
            readConfigFilePathAttempt1 = False
            Dim dlg As New System.Windows.Forms.FolderBrowserDialog()
            If dlg.ShowDialog() = DialogResult.OK Then
                'prompt to locate folder
                nnmFolder = dlg.SelectedPath
            Else
                Return False
            End If
        Loop

        'read database connection info from configuration file
        If Not ReadConnectionSettings() Then Return False

        'create the DbConnection.
        If Not _NNMInterop.CreateDbConnection(_SQLServerName, _DatabaseName, "garvefenuser", _GarvefenUserPassword) Then Return False

        Return True
    End Function

    Public Function ReadDatabaseConfigFilePath(nnmFolder As String, initialAttempt As Boolean) As Boolean
        ' Cleared first, so a failed read never leaves a path from an earlier folder in place.
        _DatabaseConfigFilePath = ""
        Dim nnmConfigFilePath As String = nnmFolder & "\nnmworkstationconfig.txt"
        Dim fi = New System.IO.FileInfo(nnmConfigFilePath)
        If Not fi.Exists Then
            If Not initialAttempt Then
                MsgBox(nnmConfigFilePath & " does not exist.", MsgBoxStyle.OkOnly, "Error Message")
            End If
            Return False
        End If

        Try
            ' FilePath takes the folder, not the file. The indexer then looks up the named key.
            Dim myNNMWorkstationConfigFile = New NNMWorkstationConfigFile With {.FilePath = nnmFolder}
            _DatabaseConfigFilePath = myNNMWorkstationConfigFile("DatabaseConfigFilePath")

            If _DatabaseConfigFilePath = "" Then
                MsgBox("DatabaseConfigFilePath is empty.", MsgBoxStyle.OkOnly, "Error Message")
                Return False
            End If
            Return True
        Catch ex As Exception
            _DatabaseConfigFilePath = ""
            MsgBox("NNMWorkstationConfigFile threw an Exception: " & ex.Message, MsgBoxStyle.OkOnly, "Error Message")
            Return False
        End Try
    End Function

    Public Function ReadConnectionSettings() As Boolean
        Try
            _SQLServerName = ""
            _DatabaseName = ""
            _GarvefenUserPassword = ""

            ' The lines are read in a fixed order: server, database, password. If a later line
            ' fails, the earlier fields keep their decrypted values and the rest stay empty.
            Using objReader As New System.IO.StreamReader(_DatabaseConfigFilePath)
                _SQLServerName = NNMEncryption.VB6Rijndael.strDecrypt(objReader.ReadLine())
                _DatabaseName = NNMEncryption.VB6Rijndael.strDecrypt(objReader.ReadLine())
                _GarvefenUserPassword = NNMEncryption.VB6Rijndael.strDecrypt(objReader.ReadLine())

                objReader.Close()
            End Using
        Catch ex As Exception
            MsgBox("ReadConnectionString threw an exception: " & ex.ToString, MsgBoxStyle.OkOnly, "Error Message")
            Return False
        End Try

        Return True
    End Function

    Private Sub UnhandledException(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        ' DirectCast expects the thrown object to derive from Exception.
        Dim ex As Exception = DirectCast(e.ExceptionObject, Exception)
        GenericErrorPrompt(ex, "", True, False)
    End Sub
End Module
End Namespace
