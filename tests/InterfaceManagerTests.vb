Imports System.Reflection
Imports System.Runtime.Serialization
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

    ' The hospital form's Save stops at the licence check, which refuses the key; the saving code behind it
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

    ' Build Connection String shows a hospital's Server=/Database= string, and the string it builds (TCP/IP asked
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

        Assert.True(New HL7ADO(cs).ExecNonQuery("INSERT INTO InterfaceOutboundRecipients (HospitalID) VALUES ('ConnectionStringTest')", Nothing, 30))
        Assert.Equal(1, CInt(New HL7ADO(cs).ExecScalar("SELECT COUNT(*) FROM InterfaceOutboundRecipients WHERE HospitalID = 'ConnectionStringTest'")))
    End Sub

    ' The service's wait dialog closes by itself (Mono raises no Activated for it).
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

    ' Answers the dialogs the map form opens: its message boxes are closed (their text kept), the file dialog opens
    ' fileToOpen as typed into its file name box, the XML window's text is kept, and the map line dialog takes
    ' newAttributes and OK.
    Private fileToOpen, newAttributes, shownXml As String
    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        CloseMessageBoxes(sender, e)
        For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Dim owner As FieldInfo = form.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance)
            If TypeOf form Is InterfaceManager.frmDisplayXML Then
                shownXml = form.Controls(0).Text
                form.Close()
            ElseIf TypeOf form Is InterfaceManager.frmMapLineEdit Then
                form.Controls.OfType(Of TextBox)().Single().Text = newAttributes
                DirectCast(form.AcceptButton, Button).PerformClick()
            ElseIf owner IsNot Nothing AndAlso TypeOf owner.GetValue(form) Is OpenFileDialog Then
                Dim dialog As Object = owner.GetValue(form)
                Dim field = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
                DirectCast(field("fileNameComboBox"), ComboBox).Text = fileToOpen
                DirectCast(field("openSaveButton"), Button).PerformClick()
            End If
        Next
    End Sub

    ' The map form on the inbound ADT map of ndinterface.cfg's hospital (under an ID of its own), on the
    ' stand-in. Its licence key is refused, so the test makes the map and the receiver as Hospital's constructor does
    ' past the check (the receiver's Jet log kept closed as in HL7InterfaceTests), and makes it the current hospital.
    Private Function OpenAdtMap() As InterfaceManager.frmConfigureMap
        HL7ADO.TargetApplication = Garvefen.GarvefenAppsEnum.appNeodata
        Config.configFile = New Xml.XmlDocument
        Config.configFile.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "InterfaceManager", "ndinterface.cfg"))
        Dim node As Xml.XmlNode = Config.configFile.SelectSingleNode("/Config/Hospital")
        node("HospitalID").InnerText = Guid.NewGuid().ToString()
        node("ConnectionString").InnerText = String.Format("Server=127.0.0.1,{0};Database={1};User ID=sa;Password=x;", Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"), Environment.GetEnvironmentVariable("SQLSTANDIN_DATABASE"))
        node("ReceiverConfig")("LoggingLevel").InnerText = "0"
        Dim hospital As New Hospital(node)
        Assert.Equal("Invalid License Key", hospital.IsValidReason)
        Dim ado As New HL7ADO(hospital.ConnectionString)
        Assert.True(ado.CreateMap(hospital.GetDefaultMap(HL7Enumerations.TransmissionTypeEnum.Admission, "2.3"), hospital.HospitalID, hospital.GetApplicationFields()), ado.ErrorMessage)
        Assert.True(hospital.RefreshMaps())
        Dim cn = DirectCast(FormatterServices.GetUninitializedObject(GetType(OleDb.OleDbConnection)), OleDb.OleDbConnection)
        GC.SuppressFinalize(cn)
        Dim logConnection As FieldInfo = GetType(clsLogging).GetField("_connection", BindingFlags.NonPublic Or BindingFlags.Static)
        logConnection.SetValue(Nothing, cn)
        GetType(Hospital).GetField("_receiver", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(hospital, New HL7Receiver(node("ReceiverConfig"), hospital))
        logConnection.SetValue(Nothing, Nothing)
        GetType(InterfaceManager.frmInterfaceHospital).Assembly.GetType("InterfaceManager.modGlobals").GetField("currentHospital").SetValue(Nothing, hospital)
        Dim form As New InterfaceManager.frmConfigureMap With {.Map = hospital.GetReceiverMap(HL7Enumerations.TransmissionTypeEnum.Admission)}
        form.Show()
        Return form
    End Function

    ' Test HL7 File converts a file of two ADT messages against the hospital's ADT map and shows the XML.
    <Fact>
    Public Sub TestHL7FileShowsTheXmlOfBothAdtMessages()
        fileToOpen = Path.GetTempFileName()
        ' Mono's file dialog opens in the folder it last used, else the Desktop, and stops on a message of its own where that is gone.
        Directory.CreateDirectory(Path.Combine(Environment.GetEnvironmentVariable("HOME"), "Desktop"))
        File.WriteAllText(fileToOpen, "MSH|^~\&|HIS|GENERAL|NEODATA|GARVEFEN|202612141015||ADT^A01|MSG1|T|2.3" & vbCr & "PID|1||111111^^^GEN^MR||Garden^Anna||20261214|F" & vbCr & "PV1|1|I|NICU^12^1" & vbCr &
                                  "MSH|^~\&|HIS|GENERAL|NEODATA|GARVEFEN|202612141020||ADT^A01|MSG2|T|2.3" & vbCr & "PID|1||222222^^^GEN^MR||Brook^Ben||20261214|M" & vbCr & "PV1|1|I|NICU^14^1" & vbCr)
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, AddressOf AnswerDialogs
        closer.Start()
        Try
            Using form = OpenAdtMap()
                DirectCast(form.Controls.Find("cmdTestHL7File", True)(0), Button).PerformClick()
            End Using
        Finally
            closer.Stop()
            File.Delete(fileToOpen)
        End Try
        Assert.Equal({"Would you like to save your changes before testing an HL7 file?"}, messages)
        Dim xml As New Xml.XmlDocument
        xml.LoadXml(shownXml)
        Assert.Equal({"111111", "222222"}, xml.SelectNodes("//MedRecId").Cast(Of Xml.XmlNode).Select(Function(n) n.InnerText))
        Assert.Equal({"Garden", "Brook"}, xml.SelectNodes("//LastName").Cast(Of Xml.XmlNode).Select(Function(n) n.InnerText))
    End Sub

    ' A map line edited and saved writes a CHANGE MAP audit entry with its old and new values.
    <Fact>
    Public Sub MapLineEditIsAudited()
        newAttributes = "Default=" & Guid.NewGuid().ToString("N")
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, AddressOf AnswerDialogs
        closer.Start()
        Dim oldAttributes As String
        Try
            Using form = OpenAdtMap()
                Dim grid = DirectCast(form.Controls.Find("grdMap", True)(0), DataGridView)
                Dim row = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) DirectCast(r.DataBoundItem, InterfaceManager.MapLineGroup).OutputFieldName = "LastName")
                grid.ClearSelection()
                row.Selected = True
                oldAttributes = DirectCast(row.DataBoundItem, InterfaceManager.MapLineGroup).AttributeString
                DirectCast(form.Controls.Find("cmdEditLine", True)(0), Button).PerformClick()
                DirectCast(form.Controls.Find("cmdSave", True)(0), Button).PerformClick()
            End Using
        Finally
            closer.Stop()
        End Try
        Dim log As String = CStr(GetType(InterfaceManager.frmConfigureMap).Assembly.GetType("InterfaceManager.Audit").GetMethod("ReadAuditLog", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, New Object() {Date.Today, Date.Today}))
        Assert.Empty(messages)
        Assert.Contains("CHANGE MAP    ___LastName Attributes:|" & oldAttributes & "|" & newAttributes & " |", log)
    End Sub

    ' Edit and Clear with no row of the map selected leave the map form as it was, with no message.
    <Fact>
    Public Sub EditAndClearWithNoRowSelectedDoNothing()
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, AddressOf AnswerDialogs
        closer.Start()
        Try
            Using form = OpenAdtMap()
                DirectCast(form.Controls.Find("grdMap", True)(0), DataGridView).ClearSelection()
                DirectCast(form.Controls.Find("cmdEditLine", True)(0), Button).PerformClick()
                DirectCast(form.Controls.Find("cmdClearMapLine", True)(0), Button).PerformClick()
                Assert.True(form.Visible)
            End Using
        Finally
            closer.Stop()
        End Try
        Assert.Empty(messages)
    End Sub

    ' A receiver port typed with a decimal point is refused with the ports message, and nothing is saved.
    <Fact>
    Public Sub ReceiverPortWithADecimalPointIsRefused()
        HL7ADO.TargetApplication = Garvefen.GarvefenAppsEnum.appNeodata
        Config.configFile = New Xml.XmlDocument
        Config.configFile.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "InterfaceManager", "ndinterface.cfg"))
        Dim node As Xml.XmlNode = Config.configFile.SelectSingleNode("/Config/Hospital")
        node("ConnectionString").InnerText = String.Format("Server=127.0.0.1,{0};Database={1};User ID=sa;Password=x;", Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"), Environment.GetEnvironmentVariable("SQLSTANDIN_DATABASE"))
        Dim oldPort As String = node("ReceiverConfig")("Port").InnerText
        GetType(InterfaceManager.frmInterfaceHospital).Assembly.GetType("InterfaceManager.modGlobals").GetField("currentHospital").SetValue(Nothing, New Hospital(node))
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, AddressOf CloseMessageBoxes
        closer.Start()
        Try
            Using form As New InterfaceManager.frmConfigureReceiver
                Save(form, New Dictionary(Of String, String) From {{"Port", "2301.5"}})
            End Using
        Finally
            closer.Stop()
        End Try
        Assert.Equal({"ADT/Lab ports must be between 1 and 65,535"}, messages)
        Assert.Equal(oldPort, node("ReceiverConfig")("Port").InnerText)
    End Sub

End Class
