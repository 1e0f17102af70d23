Imports System.Reflection
Imports System.Windows.Forms
Imports Garvefen.HL7

' The Interface Manager's hospital, receiver and transmitter forms on ndinterface.cfg (the Interface Manager's own copy,
' put beside the tests where Config looks for it), with the hospital's database on the SQL Server stand-in.
Public Class InterfaceManagerTests

    Private ReadOnly messages As New List(Of String)

    ' Closes the message boxes the forms show, keeping their text.
    Private Sub CloseMessageBoxes(sender As Object, e As EventArgs)
        For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If form.GetType().Name.Contains("MessageBox") Then
                Dim text As FieldInfo = form.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                messages.Add(If(text Is Nothing, form.Text, CStr(text.GetValue(form))))
                form.Close()
            End If
        Next
    End Sub

    Private Shared Sub Save(form As Form, controlValues As Dictionary(Of String, String))
        form.Show()
        For Each pair In controlValues
            form.Controls.Find(pair.Key, True)(0).Text = pair.Value
        Next
        DirectCast(form.Controls.Find("cmdSave", True)(0), Button).PerformClick()
    End Sub

    Private Shared Function ReloadHospital(name As String) As Xml.XmlNode
        Dim err As String = ""
        Assert.True(Config.LoadConfigFile(err), err)
        Return Config.configFile.SelectSingleNode("/Config/Hospital[Name='" & name & "']")
    End Function

    ' Issue 10: the hospital form's Save stops at the licence check, which refuses the key; the saving code behind it
    ' writes the hospital into ndinterface.cfg; the receiver and transmitter forms open for that hospital of the file
    ' and save their settings into it.
    <Fact>
    Public Sub HospitalReceiverAndTransmitterAreSavedIntoTheConfigFile()
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "InterfaceManager", "ndinterface.cfg"), Config.GetConfigFilePath(), True)
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, AddressOf CloseMessageBoxes
        closer.Start()
        Try
            HL7ADO.TargetApplication = Garvefen.GarvefenAppsEnum.appNeodata
            Assert.NotNull(ReloadHospital("General Hospital"))
            Using form As New InterfaceManager.frmInterfaceHospital
                Save(form, New Dictionary(Of String, String) From {{"txtHospitalName", "Memorial"}, {"txtLicenseKey", "MEM-0001-0002"}})
            End Using
            Assert.Equal({"Invalid License Key.  Please contact Garvefen Technical Support to obtain a license key."}, messages)
            Assert.Null(ReloadHospital("Memorial"))

            Dim added As New Hospital With {.Name = "Memorial", .LicenseKey = "MEM-0001-0002",
                .ConnectionString = String.Format("Server=127.0.0.1,{0};Database={1};User ID=sa;Password=x;", Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"), Environment.GetEnvironmentVariable("SQLSTANDIN_DATABASE"))}
            Assert.True(added.AddToConfig(), added.ErrorMessage)
            Dim hospital As New Hospital(ReloadHospital("Memorial"))
            Assert.Equal("Invalid License Key", hospital.IsValidReason)
            GetType(InterfaceManager.frmInterfaceHospital).Assembly.GetType("InterfaceManager.modGlobals").GetField("currentHospital").SetValue(Nothing, hospital)

            Using form As New InterfaceManager.frmConfigureReceiver
                Save(form, New Dictionary(Of String, String) From {{"Port", "2301"}})
            End Using
            Using form As New InterfaceManager.frmConfigureTransmitter With {.IsNewTransmitter = True}
                GetType(InterfaceManager.frmConfigureTransmitter).GetProperty("TransmitterNode", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(form, hospital.AddTransmitterToConfig())
                Save(form, New Dictionary(Of String, String) From {{"Recipient", "Lab"}})
            End Using
            Assert.Single(messages)
            Dim saved As Xml.XmlNode = ReloadHospital("Memorial")
            Assert.Equal("2301", saved.SelectSingleNode("ReceiverConfig/Port").InnerText)
            Assert.Equal("Lab", saved.SelectSingleNode("TransmitterConfig/Recipient").InnerText)
        Finally
            closer.Stop()
            ' The forms' saves asked RemotingHelper for the service (none runs here); its type cache, filled on that first
            ' lookup, is emptied again so that a later remoting configuration in this process is seen.
            GetType(Garvefen.RemotingHelper).GetField("_wellKnownTypes", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, Nothing)
            File.Delete(Config.GetConfigFilePath())
        End Try
    End Sub

    ' Issue 25: Build Connection String shows a hospital's Server=/Database= string, and the string it builds (TCP/IP asked
    ' for with tcp:, not Network Library) connects to the stand-in; a transmitter's edit writes through a new HL7ADO.
    <Fact>
    Public Sub BuildConnectionStringReadsTheHospitalsStringAndConnects()
        Dim globals = GetType(InterfaceManager.frmInterfaceHospital).Assembly.GetType("InterfaceManager.modGlobals")
        globals.GetField("gTargetApplication").SetValue(Nothing, Garvefen.GarvefenAppsEnum.appNeodata)
        globals.GetField("currentHospital").SetValue(Nothing, New Hospital With {.Name = "Memorial"})
        Dim cs = String.Format("Server=127.0.0.1,{0};Database={1};User ID=sa;Password=x;", Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"), Environment.GetEnvironmentVariable("SQLSTANDIN_DATABASE"))
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, AddressOf CloseMessageBoxes
        closer.Start()
        Using form As New InterfaceManager.frmBuildConnectionString
            GetType(InterfaceManager.frmBuildConnectionString).GetField("connectionString", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(form, cs)
            form.Show()
            Assert.Equal("127.0.0.1," & Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"), form.Controls.Find("txtInstanceName", True)(0).Text)
            Assert.Equal(Environment.GetEnvironmentVariable("SQLSTANDIN_DATABASE"), form.Controls.Find("txtDatabaseName", True)(0).Text)
            DirectCast(form.Controls.Find("cmdTestConnection", True)(0), Button).PerformClick()
        End Using
        closer.Stop()
        Assert.Equal({"Connection Successful!"}, messages)

        Assert.True(New HL7ADO(cs).ExecNonQuery("INSERT INTO InterfaceOutboundRecipients (HospitalID) VALUES ('Issue25')", Nothing, 30))
        Assert.Equal(1, CInt(New HL7ADO(cs).ExecScalar("SELECT COUNT(*) FROM InterfaceOutboundRecipients WHERE HospitalID = 'Issue25'")))
    End Sub

    ' Issue 25: the service's wait dialog closes by itself (Mono raises no Activated for it).
    <Fact>
    Public Sub ServiceWaitDialogClosesByItself()
        Dim watch = Stopwatch.StartNew()
        Using form As New InterfaceManager.frmServiceStartWait, guard As New Timer With {.Interval = 15000}
            AddHandler guard.Tick, Sub() form.Close()
            guard.Start()
            form.ShowDialog()
        End Using
        Assert.True(watch.ElapsedMilliseconds < 15000)
    End Sub

End Class
