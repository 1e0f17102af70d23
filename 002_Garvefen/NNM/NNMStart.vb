Imports Garvefen.NNM
Imports Garvefen.NNM.FormWrapperOnly

''' <summary>
''' The start of NNM, the Neonatal Notes Manager. It does the part the VB6 host played and no more: NNMInterop's
''' initialisation, the database connection from the workstation config file, the login, the caches, the idle
''' lock's timer, the main window and, given a patient id, Patient Central for that infant; NNMMisc.QuitNNM on exit.
''' </summary>
Public Module NNMStart
    Private ReadOnly _NNMInterop As New NNMInterop()

    ''' <summary>
    ''' NNM.exe [PATIENTID] starts NNM in the working folder (the one holding nnmworkstationconfig.txt).
    ''' NNM.exe --make-config FILE SERVER DATABASE PASSWORD writes the database config file and names it in the
    ''' working folder's nnmworkstationconfig.txt.
    ''' NNM.exe [PATIENTID] --call CLASS.METHOD [ARGS] makes the host's call instead of opening the main window: after
    ''' the login (and the infant set, given a patient id) CLASS is made as CreateObject makes it (by its ProgId or
    ''' full name) and METHOD is called late-bound with ARGS; each --then METHOD [ARGS] calls a further method on the same
    ''' object. Given a patient id, the infant's admission at the present time is made active, as the host made it.
    ''' The value each call returns is written to the standard output.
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

        If args.Contains("--call") Then
            HostCall(args)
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
    ''' The host's call of NNM.exe [PATIENTID] --call CLASS.METHOD [ARGS] [--then METHOD [ARGS]] ..., after the login.
    ''' </summary>
    Public Sub HostCall(ByVal args As String())
        Dim callAt As Integer = Array.IndexOf(args, "--call")
        If callAt > 0 Then
            Dim wrapper As New clsFormWrapper()
            wrapper.SetInfant(CInt(args(0)), "frmInitialEntry.Load_Patient_Info")
            wrapper.SetActiveAdmissionByDate(Now)
        End If
        Dim className As String = args(callAt + 1).Substring(0, args(callAt + 1).LastIndexOf("."c))
        Dim target As Object = CreateObject(className)
        Dim method As String = args(callAt + 1).Substring(className.Length + 1)
        Dim rest As String() = args.Skip(callAt + 2).ToArray()
        Do
            Dim thenAt As Integer = Array.IndexOf(rest, "--then")
            PrintValue(CallByName(target, method, CallType.Method, rest.Take(If(thenAt < 0, rest.Length, thenAt)).ToArray()))
            If thenAt < 0 Then Exit Do
            method = rest(thenAt + 1)
            rest = rest.Skip(thenAt + 2).ToArray()
        Loop
    End Sub

    ''' <summary>
    ''' A call's value as the host saw it: a plain value as text, an array or list item by item, an object of the library
    ''' (e.g. a NoteLine) by its public properties.
    ''' </summary>
    Private Sub PrintValue(ByVal value As Object)
        If value Is Nothing Then Return
        If TypeOf value Is IEnumerable AndAlso Not TypeOf value Is String Then
            For Each item As Object In CType(value, IEnumerable)
                PrintValue(item)
            Next
        ElseIf value.GetType().GetMethod("ToString", Type.EmptyTypes).DeclaringType Is GetType(Object) Then
            Console.WriteLine(String.Join(vbTab, value.GetType().GetProperties().Where(Function(p) p.GetIndexParameters().Length = 0).Select(Function(p) p.Name & "=" & Convert.ToString(p.GetValue(value)))))
        Else
            Console.WriteLine(Convert.ToString(value))
        End If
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
