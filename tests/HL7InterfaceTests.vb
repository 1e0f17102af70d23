Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Runtime.Serialization
Imports Garvefen.HL7

' The HL7 interface against the SQL Server stand-in that build.sh starts (SQLSTANDIN_PORT, SQLSTANDIN_DATABASE).
' The receiver's own constructor opens its log, an Access database through OleDb, which Mono does not have, so
' the receiver is made without it: its protocol set as its configuration would, and a log that writes nothing.
Public Class HL7InterfaceTests

    Private Const SB As Char = Chr(11)
    Private Shared ReadOnly EB As String = Chr(28) & Chr(13)
    Private Const ADT As String = "MSH|^~\&|HIS|GENERAL|NEODATA|GARVEFEN|202612141015||ADT^A01|MSG00001|P|2.3" & vbCr &
                                  "EVN|A01|202612141015" & vbCr &
                                  "PID|1||123456^^^GEN^MR||Baby^Boy||20261214|M" & vbCr &
                                  "PV1|1|I|NICU^12^1"

    Private Shared Function ConnectionString() As String
        Return String.Format("Server=127.0.0.1,{0};Database={1};User ID=sa;Password=x;",
                             Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"), Environment.GetEnvironmentVariable("SQLSTANDIN_DATABASE"))
    End Function

    ' A hospital whose inbound ADT map is made from the default map, as Hospital.ValidateMaps makes a missing map.
    Private Shared Function NewHospital() As Hospital
        HL7ADO.TargetApplication = Garvefen.GarvefenAppsEnum.appNeodata
        Dim hospital As New Hospital()
        hospital.ConnectionString = ConnectionString()
        Dim ado As New HL7ADO(hospital.ConnectionString)
        Assert.True(ado.CreateMap(hospital.GetDefaultMap(HL7Enumerations.TransmissionTypeEnum.Admission, "2.3"), hospital.HospitalID, hospital.GetApplicationFields()), ado.ErrorMessage)
        Assert.True(hospital.RefreshMaps())
        Return hospital
    End Function

    Private Shared Function NewReceiver() As HL7Receiver
        Dim receiver = DirectCast(FormatterServices.GetUninitializedObject(GetType(HL7Receiver)), HL7Receiver)
        receiver.Protocol = "mllp"
        receiver.ApplicationName = "NeoData"
        GetType(HL7Receiver).GetField("_logging", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(receiver, FormatterServices.GetUninitializedObject(GetType(clsLogging)))
        Return receiver
    End Function

    <Fact>
    Public Sub AdtMessageIsParsedMappedAndAcknowledged()
        Dim hospital As Hospital = NewHospital()
        Dim receiver As HL7Receiver = NewReceiver()

        Dim message As New HL7Message(SB & ADT & EB, New MessageSettings(receiver), Nothing, hospital)
        Assert.True(message.ValidateAndParseHL7(), message.ErrorMessage)
        Assert.True(message.RunFilters(), message.ErrorMessage)
        Assert.True(message.ConvertMessageToXML(), message.ErrorMessage)
        Assert.Equal("123456", message.XMLDoc.SelectSingleNode("//MedRecId").InnerText)
        Assert.Equal("Baby", message.XMLDoc.SelectSingleNode("//LastName").InnerText)
        Assert.Equal("NICU", message.XMLDoc.SelectSingleNode("//AssignedLocation").InnerText)

        ' The ACK goes back on the connection the message came in on.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Using client As New TcpClient("127.0.0.1", CType(listener.LocalEndpoint, IPEndPoint).Port),
              stream As New MyNetworkStream(listener.AcceptSocket(), True)
            listener.Stop()
            Dim sendResponse As MethodInfo = GetType(HL7Receiver).GetMethod("SendResponse", BindingFlags.NonPublic Or BindingFlags.Instance)
            Assert.True(CBool(sendResponse.Invoke(receiver, New Object() {message, stream, HL7Enumerations.ResponseType.ApplicationAccept})))
            Dim buffer(4095) As Byte
            Dim ack As String = Text.Encoding.ASCII.GetString(buffer, 0, client.GetStream().Read(buffer, 0, buffer.Length))
            Assert.StartsWith(SB & "MSH|^~\&|NeoData|Garvefen|||", ack)
            Assert.Contains("||ACK^A01|MSG00001|P|2.3|" & vbCr & "MSA|AA|MSG00001||", ack)
            Assert.EndsWith(EB, ack)
        End Using
    End Sub

    <Fact>
    Public Sub MessageWithoutMshSegmentIsRefused()
        Dim message As New HL7Message(SB & ADT.Substring(ADT.IndexOf("EVN|")) & EB, New MessageSettings(NewReceiver()), Nothing, New Hospital())
        Assert.False(message.ValidateAndParseHL7())
        Assert.Equal("A message must always begin with a MSH Segment", message.ErrorMessage)
    End Sub

    ' No licence key passes, so a hospital loaded from the configuration stays invalid and gets no receiver.
    <Fact>
    Public Sub HospitalFromConfigurationIsRefusedItsLicence()
        HL7ADO.TargetApplication = Garvefen.GarvefenAppsEnum.appNeodata
        Config.configFile = New Xml.XmlDocument
        Config.configFile.LoadXml("<Config><Hospital><Name>General</Name><LicenseKey>GEN-0001-0002</LicenseKey><HospitalID>GEN</HospitalID>" &
                                  "<ConnectionString>" & ConnectionString() & "</ConnectionString><ReceiverConfig>" &
                                  DefaultConfig.NeoData_DefaultConfig().SelectSingleNode("/Config/DefaultReceiverConfig").InnerXml & "</ReceiverConfig></Hospital></Config>")
        Dim hospital As New Hospital(Config.configFile.SelectSingleNode("/Config/Hospital"))
        Assert.False(hospital.IsValid)
        Assert.Equal("Invalid License Key", hospital.IsValidReason)
        Assert.Null(hospital.Receiver)
    End Sub

    ' The configuration's hospital stops at its licence check; behind it, the receiver its own constructor
    ' makes from the hospital's ReceiverConfig listens on a free local port, acknowledges an ADT^A01 sent over MLLP and
    ' writes the admitted infant into ADTData. The log is an Access database (Jet), which Mono lacks, and every entry
    ' written makes an OleDbCommand, whose half-made object kills the process at the next GC: so the hospital's
    ' LoggingLevel is 0 (no entry passes it), and while the receiver's constructor makes its log, the log's shared
    ' connection is one that is never opened (taken away afterwards: without one the log purge has nothing to purge).
    <Fact>
    Public Sub ReceiverAcknowledgesAdtOverMllpAndWritesTheInfant()
        ReceiveAdtOverMllp("MSG00001", "123456", "A1001", False)
    End Sub

    ' A recipient row whose transmitter is gone from the configuration is deleted from the table.
    <Fact>
    Public Sub RecipientOfARemovedTransmitterIsDeleted()
        HL7ADO.TargetApplication = Garvefen.GarvefenAppsEnum.appNeodata
        Dim hospital As New Hospital()
        hospital.ConnectionString = ConnectionString()
        Using db As New SqlClient.SqlConnection(ConnectionString()),
              insert As New SqlClient.SqlCommand("INSERT INTO InterfaceOutboundRecipients (HospitalID, TransID, Recipient, DataType, Condition, Active, SendItems) VALUES (@hospital, @trans, 'Old Lab', 1, 'TRUE', 1, '')", db),
              count As New SqlClient.SqlCommand("SELECT COUNT(*) FROM InterfaceOutboundRecipients WHERE HospitalID = @hospital", db)
            insert.Parameters.AddWithValue("@hospital", hospital.HospitalID)
            insert.Parameters.AddWithValue("@trans", Guid.NewGuid().ToString())
            count.Parameters.AddWithValue("@hospital", hospital.HospitalID)
            db.Open()
            insert.ExecuteNonQuery()
            Assert.True(hospital.UpdateRecipientsTable())
            Assert.Equal(0, CInt(count.ExecuteScalar()))
        End Using
    End Sub

    ' A lab report whose collection and release dates are message timestamps (yyyyMMddHHmm) is written.
    <Fact>
    Public Sub LabReportShowsMessageTimestampDates()
        Dim lab As New LabResult()
        lab.SpecimenCollectDate = "202612141015"
        lab.ReportReleaseDate = "202612141130"
        Dim report As String = lab.GenerateReport()
        Assert.Contains("Specimen Collection Date/Time: " & New Date(2026, 12, 14, 10, 15, 0).ToString("MM/dd/yy HH:mm"), report)
        Assert.Contains("Report Release Date/Time: " & New Date(2026, 12, 14, 11, 30, 0).ToString("MM/dd/yy HH:mm"), report)
    End Sub

    ' A birth data report whose rows came without a message control ID shows them under the column header and physician.
    <Fact>
    Public Sub BirthReportShowsRowsWithoutAMessageControlId()
        Dim result As New BirthResult()
        result.AddPhysicianInfo("Dr. Stone", "", "202612141130", "", "")
        result.ValuesCollection.AddBirthDatum("Apgar 1 minute", "8", "", "", "", 1, "", "F", "", "")
        result.ValuesCollection.AddBirthDatum("Apgar 5 minutes", "9", "", "", "", 2, "", "F", "", "")
        Dim report As String = result.GenerateReport()
        Assert.Contains("Physician of Record: Dr. Stone", report)
        Assert.Contains("Description", report)
        Assert.Contains("Apgar 1 minute", report)
        Assert.Contains("Apgar 5 minutes", report)
    End Sub

    ' A map line on a subcomponent (PID-3.1.1) of a field sent with subcomponents maps that subcomponent.
    <Fact>
    Public Sub MapLineOnASubcomponentIsMapped()
        Dim hospital As Hospital = NewHospital()
        Dim medRecId As HL7MapLine = hospital.GetReceiverMap(HL7Enumerations.TransmissionTypeEnum.Admission).MapLines.FindObject("OutputFieldName='MedRecId'")
        Dim subComponent As Integer = medRecId.SubComponent
        medRecId.SubComponent = 1
        Try
            Dim message As New HL7Message(SB & ADT.Replace("|123456^^^GEN^MR|", "|123456&GEN^^^GEN^MR|") & EB, New MessageSettings(NewReceiver()), Nothing, hospital)
            Assert.True(message.ValidateAndParseHL7(), message.ErrorMessage)
            Assert.True(message.RunFilters(), message.ErrorMessage)
            Assert.True(message.ConvertMessageToXML(), message.ErrorMessage)
            Assert.Equal("123456", message.XMLDoc.SelectSingleNode("//MedRecId").InnerText)
            Assert.Equal("Baby", message.XMLDoc.SelectSingleNode("//LastName").InnerText)
        Finally
            medRecId.SubComponent = subComponent
        End Try
    End Sub

    ' A map line's flag attribute (a name without a value) survives saving, and a copied line has its own attributes.
    <Fact>
    Public Sub MapLineKeepsFlagAttributesAndCopiesOwnAttributes()
        Dim line As New HL7MapLine()
        line.AttributeString = "Translate,MaxLength=10"
        Dim saved As New HL7MapLine()
        saved.AttributeString = line.AttributeString
        Assert.True(saved.HasAttribute("Translate"), saved.AttributeString)
        Assert.Equal("10", saved.GetAttribute("MaxLength").Text)

        Dim copy As New HL7MapLine(line)
        copy.Attributes.Add(New Garvefen.isoListItem("Trim", "true"))
        Assert.False(line.HasAttribute("Trim"))
        Assert.True(line.HasAttribute("Translate"))
    End Sub

    ' An ADT^A01 whose second half arrives a second after its first over MLLP is taken as one message:
    ' acknowledged with AA and the infant written, as when it comes in one piece.
    <Fact>
    Public Sub ReceiverJoinsAnAdtThatArrivesInTwoParts()
        ReceiveAdtOverMllp("MSG04802", "480200", "A4802", True)
    End Sub

    ' A transmitter in Simple Byte mode sends a message and takes the peer's lone ACK byte (06), sent before it hangs up,
    ' as its acknowledgment.
    <Fact>
    Public Sub SimpleByteTransmitterAcceptsTheAckByte()
        Dim transmitter As HL7Transmitter = NewSimpleByteTransmitter()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Using client As New TcpClient("127.0.0.1", CType(listener.LocalEndpoint, IPEndPoint).Port),
              peer As Socket = listener.AcceptSocket()
            listener.Stop()
            Dim answering As New Threading.Thread(Sub()
                                                      Dim buffer(4095) As Byte
                                                      peer.Receive(buffer)
                                                      peer.Send(New Byte() {6})
                                                      peer.Shutdown(SocketShutdown.Send)
                                                  End Sub)
            answering.Start()
            Dim reply = CStr(GetType(HL7Transmitter).GetMethod("NSSend", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(transmitter, New Object() {New MyNetworkStream(client.Client, False), ADT}))
            answering.Join()
            Assert.Equal(Chr(6), reply)
            Assert.True(CBool(GetType(HL7Transmitter).GetMethod("ValidAck", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(transmitter, New Object() {reply, True})))
        End Using
    End Sub

    ' A Simple Byte peer that keeps the connection open after its ACK byte: the send returns with that byte.
    <Fact>
    Public Sub SimpleByteTransmitterReturnsOnTheAckByteOfAnOpenConnection()
        Dim transmitter As HL7Transmitter = NewSimpleByteTransmitter()
        transmitter.AckTimeout = 5
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Using client As New TcpClient("127.0.0.1", CType(listener.LocalEndpoint, IPEndPoint).Port),
              peer As Socket = listener.AcceptSocket()
            listener.Stop()
            Dim reply As Object = Nothing
            Dim sending As New Threading.Thread(Sub() reply = GetType(HL7Transmitter).GetMethod("NSSend", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(transmitter, New Object() {New MyNetworkStream(client.Client, False), ADT}))
            sending.Start()
            Dim buffer(4095) As Byte
            peer.Receive(buffer)
            peer.Send(New Byte() {6})
            Dim returned As Boolean = sending.Join(10000)
            peer.Close()
            sending.Join()
            Assert.True(returned)
            Assert.Equal(Chr(6), reply)
        End Using
    End Sub

    ' A sent note whose status update the database refuses (its 55-character control ID is longer than the column)
    ' is reported as an error, not as a plain False.
    <Fact>
    Public Sub RefusedNoteStatusUpdateIsReportedAsAnError()
        Using db As New SqlClient.SqlConnection(ConnectionString()),
              cmd As New SqlClient.SqlCommand("DELETE FROM PatientNotes WHERE PatientNoteID = 5401; INSERT INTO PatientNotes (PatientNoteID, NoteStatus) VALUES (5401, 0)", db)
            db.Open()
            cmd.ExecuteNonQuery()
        End Using
        Dim message As New HL7Message(SB & ADT.Replace("MSG00001", New String("M"c, 55)) & EB, New MessageSettings(NewReceiver()), Nothing, New Hospital())
        Assert.True(message.ValidateAndParseHL7(), message.ErrorMessage)
        GetType(HL7Message).GetField("_outboundID", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(message, 5401)
        Dim ado As New HL7ADO(ConnectionString())
        Dim updated = GetType(HL7ADO).GetMethod("UpdateNotesLogStatusFromTransmitter", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ado, New Object() {message, HL7Enumerations.OutboundStatusEnum.osTransmitterCompleted, ""})
        Assert.False(CBool(updated))
        Assert.Contains("String or binary data would be truncated", ado.ErrorMessage)
    End Sub

    Private Shared Function NewSimpleByteTransmitter() As HL7Transmitter
        Dim transmitter = DirectCast(FormatterServices.GetUninitializedObject(GetType(HL7Transmitter)), HL7Transmitter)
        transmitter.Protocol = "mllp"
        transmitter.ResponseMode = HL7Enumerations.ResponseMode.SimpleByte
        transmitter.ExpectAcknowledgment = True
        transmitter.AckTimeout = 1
        GetType(HL7Transmitter).GetField("_logging", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(transmitter, FormatterServices.GetUninitializedObject(GetType(clsLogging)))
        Return transmitter
    End Function

    ' Sends an ADT^A01 over MLLP to the receiver the configuration's hospital makes (in one piece, or split before PID
    ' with a pause between the parts), then checks its AA acknowledgement and the infant written into ADTData.
    Private Sub ReceiveAdtOverMllp(controlID As String, mrn As String, account As String, inTwoParts As Boolean)
        Dim cn = DirectCast(FormatterServices.GetUninitializedObject(GetType(OleDb.OleDbConnection)), OleDb.OleDbConnection)
        GC.SuppressFinalize(cn)
        Dim logConnection As FieldInfo = GetType(clsLogging).GetField("_connection", BindingFlags.NonPublic Or BindingFlags.Static)
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        HL7ADO.TargetApplication = Garvefen.GarvefenAppsEnum.appNeodata
        Config.configFile = New Xml.XmlDocument
        Config.configFile.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "InterfaceManager", "ndinterface.cfg"))
        Dim node As Xml.XmlNode = Config.configFile.SelectSingleNode("/Config/Hospital")
        node("ConnectionString").InnerText = ConnectionString()
        node("ReceiverConfig")("Port").InnerText = port.ToString()
        node("ReceiverConfig")("LoggingLevel").InnerText = "0"
        Dim hospital As New Hospital(node)
        Assert.Equal("Invalid License Key", hospital.IsValidReason)
        Dim ado As New HL7ADO(hospital.ConnectionString)
        Assert.True(ado.CreateMap(hospital.GetDefaultMap(HL7Enumerations.TransmissionTypeEnum.Admission, "2.3"), hospital.HospitalID, hospital.GetApplicationFields()), ado.ErrorMessage)
        Assert.True(hospital.RefreshMaps())

        ' The site's database turns its ADT interface on.
        Using db As New SqlClient.SqlConnection(ConnectionString()),
              cmd As New SqlClient.SqlCommand("DELETE FROM InterfaceSettings WHERE optionField = @name; INSERT INTO InterfaceSettings (optionField, optionValue) VALUES (@name, @value)", db)
            cmd.Parameters.AddWithValue("@name", "GarvefenADT")
            cmd.Parameters.AddWithValue("@value", "True")
            db.Open()
            cmd.ExecuteNonQuery()
        End Using
        logConnection.SetValue(Nothing, cn)
        Dim receiver As New HL7Receiver(node("ReceiverConfig"), hospital)
        logConnection.SetValue(Nothing, Nothing)
        Assert.False(receiver.HasError, receiver.ErrorMessage)
        Dim receiving As New Threading.Thread(Sub() receiver.StartListening()) With {.IsBackground = True}
        receiving.Start()
        Try
            Dim client As TcpClient = Nothing
            For i = 1 To 100
                Try
                    client = New TcpClient("127.0.0.1", port)
                    Exit For
                Catch ex As SocketException
                    Threading.Thread.Sleep(100)
                End Try
            Next
            Assert.True(client IsNot Nothing, receiver.ErrorMessage)
            Using client
                Dim stream = client.GetStream()
                stream.ReadTimeout = 20000
                ' The configuration's processing ID (T), and the account number (PID-18) and admit date (PV1-44) the load requires.
                Dim framed As String = SB & ADT.Replace("MSG00001", controlID).Replace("123456^^^GEN^MR", mrn & "^^^GEN^MR").Replace("|P|2.3", "|T|2.3").Replace("|M" & vbCr, "|M||||||||||" & account & vbCr) & New String("|"c, 41) & "202612141015" & vbCr & EB
                Dim half As Integer = If(inTwoParts, framed.IndexOf("PID|"), framed.Length)
                Dim bytes = Text.Encoding.ASCII.GetBytes(framed.Substring(0, half))
                stream.Write(bytes, 0, bytes.Length)
                If inTwoParts Then
                    Threading.Thread.Sleep(1500)
                    bytes = Text.Encoding.ASCII.GetBytes(framed.Substring(half))
                    stream.Write(bytes, 0, bytes.Length)
                End If
                Dim ack As String = ""
                Dim buffer(4095) As Byte
                Do Until ack.EndsWith(EB)
                    Dim n = stream.Read(buffer, 0, buffer.Length)
                    If n = 0 Then Exit Do
                    ack &= Text.Encoding.ASCII.GetString(buffer, 0, n)
                Loop
                Assert.Contains(vbCr & "MSA|AA|" & controlID, ack)
            End Using
            ' The ACK goes back before the message is processed.
            Dim lastName As Object = Nothing
            Using db As New SqlClient.SqlConnection(ConnectionString()),
                  cmd As New SqlClient.SqlCommand("SELECT LastName FROM ADTData WHERE MedRecID = @mrn AND AssignedLocation = @location", db)
                cmd.Parameters.AddWithValue("@mrn", mrn)
                cmd.Parameters.AddWithValue("@location", "NICU")
                db.Open()
                For i = 1 To 100
                    lastName = cmd.ExecuteScalar()
                    If lastName IsNot Nothing Then Exit For
                    Threading.Thread.Sleep(100)
                Next
            End Using
            Assert.Equal("Baby", lastName)
        Finally
            receiver.StopInterface()
            receiving.Join(10000)
        End Try
        Assert.False(receiver.Active)
    End Sub

End Class
