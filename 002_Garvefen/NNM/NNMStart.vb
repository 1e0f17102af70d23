Imports Garvefen.NNM
Imports Garvefen.NNM.FormWrapperOnly

''' <summary>
''' The start of NNM, the Neonatal Notes Manager. It does the part the VB6 host played and no more: NNMInterop's
''' initialisation, the database connection from the workstation config file, the login, the caches, the idle
''' lock's timer, the main window and, given a patient id, Patient Central for that infant; NNMMisc.QuitNNM on exit.
''' </summary>
Module NNMStart
    Private ReadOnly _NNMInterop As New NNMInterop()

    ''' <summary>
    ''' NNM.exe [PATIENTID] starts NNM in the working folder (the one holding nnmworkstationconfig.txt).
    ''' NNM.exe --make-config FILE SERVER DATABASE PASSWORD writes the database config file and names it in the
    ''' working folder's nnmworkstationconfig.txt.
    ''' NNM.exe [PATIENTID] --call CLASS.METHOD [ARGS] makes the host's call instead of opening the main window: after
    ''' the login (and the infant set, given a patient id) CLASS is made as CreateObject makes it (by its ProgId or
    ''' full name) and METHOD is called late-bound with ARGS.
    ''' </summary>
    <STAThread>
    Public Sub Main(ByVal args As String())
        If args.Length = 5 AndAlso args(0) = "--make-config" Then
            MakeConfig(args(1), args(2), args(3), args(4))
            Return
        End If

        _NNMInterop.InitializeICL()
        If Not ConnectToDatabase() Then Return

        Using login As New frmNNMLogin(_NNMInterop)
            If login.ShowDialog() <> DialogResult.OK Then Return
        End Using
        _NNMInterop.LoadCache()
        _NNMInterop.StartLockoutScreenTimer()

        Dim callAt As Integer = Array.IndexOf(args, "--call")
        If callAt >= 0 Then
            If callAt > 0 Then Call New clsFormWrapper().SetInfant(CInt(args(0)), "frmInitialEntry.Load_Patient_Info")
            Dim className As String = args(callAt + 1).Substring(0, args(callAt + 1).LastIndexOf("."c))
            CallByName(CreateObject(className), args(callAt + 1).Substring(className.Length + 1), CallType.Method, args.Skip(callAt + 2).ToArray())
            NNMMisc.QuitNNM()
            Return
        End If

        Dim main As New frmMain()
        If args.Length > 0 Then AddHandler main.Shown, Sub() OpenPatientCentral(CInt(args(0)))
        Application.Run(main)
        NNMMisc.QuitNNM()
    End Sub

    ''' <summary>
    ''' As modSQLProcessor.ConnectToDatabase: the workstation config file in the working folder names the database
    ''' config file, whose three encrypted lines are the server, the database and the garvefenuser password.
    ''' </summary>
    Private Function ConnectToDatabase() As Boolean
        Dim folder As String = IO.Directory.GetCurrentDirectory()
        If Not IO.File.Exists(IO.Path.Combine(folder, "nnmworkstationconfig.txt")) Then
            MsgBox(IO.Path.Combine(folder, "nnmworkstationconfig.txt") & " does not exist.", MsgBoxStyle.OkOnly, "Error Message")
            Return False
        End If
        Dim databaseConfigFilePath As String = New NNMWorkstationConfigFile With {.FilePath = folder}("DatabaseConfigFilePath")
        If databaseConfigFilePath = "" Then
            MsgBox("DatabaseConfigFilePath is empty.", MsgBoxStyle.OkOnly, "Error Message")
            Return False
        End If
        Dim lines As String() = IO.File.ReadAllLines(databaseConfigFilePath)
        ' The reports reach the same database, as the host set them up.
        _NNMInterop.SetCrystalReportsDbCn(NNMEncryption.VB6Rijndael.strDecrypt(lines(0)), NNMEncryption.VB6Rijndael.strDecrypt(lines(1)),
                                          "garvefenuser", NNMEncryption.VB6Rijndael.strDecrypt(lines(2)))
        Return _NNMInterop.CreateDbConnection(NNMEncryption.VB6Rijndael.strDecrypt(lines(0)), NNMEncryption.VB6Rijndael.strDecrypt(lines(1)),
                                              "garvefenuser", NNMEncryption.VB6Rijndael.strDecrypt(lines(2)))
    End Function

    Private Sub MakeConfig(ByVal databaseConfigFilePath As String, ByVal server As String, ByVal database As String, ByVal password As String)
        IO.File.WriteAllLines(databaseConfigFilePath, {NNMEncryption.VB6Rijndael.strEncrypt(server), NNMEncryption.VB6Rijndael.strEncrypt(database),
                                                       NNMEncryption.VB6Rijndael.strEncrypt(password)})
        Dim workstationConfig As New NNMWorkstationConfigFile With {.FilePath = IO.Directory.GetCurrentDirectory()}
        workstationConfig("DatabaseConfigFilePath") = IO.Path.GetFullPath(databaseConfigFilePath)
    End Sub

    ''' <summary>
    ''' Patient Central for the infant, opened over the main window as the host opened it: from its patient entry
    ''' screen (frmInitialEntry.Load_Patient_Info, one of the routines NNMInfant lets create an infant).
    ''' </summary>
    Private Sub OpenPatientCentral(ByVal patientID As Integer)
        Call New clsFormWrapper().SetInfant(patientID, "frmInitialEntry.Load_Patient_Info")
        Call New wrapFrmPatientCentralScreen().ShowFrm(Now)
    End Sub
End Module
