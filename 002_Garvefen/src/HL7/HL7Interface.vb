' Loads and saves the application's XML configuration, and builds default configuration documents.
' Config keeps the parsed document in a shared field. LoadConfigFile fills that field from a file
' beside the executable, and accepts either plain XML or bytes it hands to Crypto. SaveConfigFile
' writes the same shared document back, and always passes it through Crypto. LoadConfigFile must
' succeed, or configFile must be assigned, before SaveConfigFile is called. DefaultConfig returns
' fresh XmlDocuments whose two builders differ only in application name and outbound data type.
Imports System.Text
Imports System.IO
Namespace HL7
    Public Class Config

        ''' <summary>
        ''' Shared by all callers in the process. LoadConfigFile replaces it with a new XmlDocument
        ''' before parsing, so a failed load leaves it holding an empty document.
        ''' </summary>
        Public Shared configFile As Xml.XmlDocument = Nothing
        ''' <summary>
        ''' Set True only after a successful load; nothing in this class sets it back to False.
        ''' </summary>
        Public Shared IsOpen As Boolean = False

        ''' <summary>
        ''' BaseDirectory normally ends with a path separator, so the file name is appended
        ''' directly. The result does not depend on the current working directory.
        ''' </summary>
        Public Shared Function GetConfigFilePath() As String
            Return System.AppDomain.CurrentDomain.BaseDirectory & "ndinterface.cfg"
        End Function

        ''' <summary>
        ''' On success, returns True with configFile filled and leaves errStr untouched. On failure,
        ''' returns False and puts a user-facing message in errStr. A missing file is reported
        ''' before any reading or parsing.
        ''' </summary>
        Public Shared Function LoadConfigFile(ByRef errStr As String) As Boolean
            Dim f As New FileInfo(GetConfigFilePath)
            If Not f.Exists Then
                errStr = "Configuration file (" & f.FullName & ") not found.  Please try reinstalling the interface or contact Garvefen Technical Support for further instructions.  This program will now end."
                Return False
            Else
                configFile = New Xml.XmlDocument
                ' Turns off external resource resolution, so DTDs or entities referenced by the
                ' file are not fetched while parsing.
                configFile.XmlResolver = Nothing

                Try
                    ' FileShare.ReadWrite lets the file open even while another handle has it open
                    ' for writing.
                    Dim fs As FileStream = File.Open(GetConfigFilePath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    ' A file above Integer.MaxValue bytes makes CInt throw inside the Try, and the
                    ' Catch reports it as a load failure.
                    Dim fileLength As Integer = CInt(fs.Length)
                    Dim br As New BinaryReader(fs)
                    Dim streamContents() As Byte = br.ReadBytes(fileLength)
                    br.Close()
                    fs.Close()

                    ' The first eight bytes decide the format. A file shorter than eight bytes
                    ' throws IndexOutOfRangeException here, and the Catch turns that into a False
                    ' return.
                    Dim val As String = Chr(streamContents(0)) & Chr(streamContents(1)) & Chr(streamContents(2)) & Chr(streamContents(3)) & Chr(streamContents(4)) & Chr(streamContents(5)) & Chr(streamContents(6)) & Chr(streamContents(7))
                    ' The comparison is lowercased, so a file starting with "<?xml version" or
                    ' with "<Config>" (as the default documents do) is parsed as plain XML. A file
                    ' beginning "<config " with a space, or with leading whitespace or a
                    ' byte-order mark, does not match and goes to decryption instead.
                    If val.ToLower = "<?xml ve" Or val.ToLower = "<config>" Then
                        ' ASCII decoding turns any byte above 127 into "?", so non-ASCII text in a
                        ' plain file does not survive loading.
                        Dim xmlString As String = Encoding.ASCII.GetString(streamContents)
                        configFile.LoadXml(xmlString)
                    Else
                        ' Any bytes not recognised as plain XML go to Crypto, constructed the same
                        ' way SaveConfigFile constructs it when writing this file.
                        Dim c As New Crypto("")
                        Dim xmlString As String = Encoding.ASCII.GetString(c.DecryptStream(New MemoryStream(streamContents)).ToArray())
                        configFile.LoadXml(xmlString)
                    End If

                Catch ex As Exception
                    ' Every exception from reading, decrypting or parsing ends up here, and its
                    ' text is embedded in the message for the user.
                    errStr = "There was a problem loading the configuration file.  This should not have happened.  Please try reinstalling the interface or contact Garvefen Technical Support for further instructions.  The error was: " & vbNewLine & ex.Message & vbNewLine & "  This program will now end."
                    Return False
                End Try

                IsOpen = True
                Return True
            End If
        End Function

        ''' <summary>
        ''' Serialises the shared configFile and overwrites the file with the encrypted form. A file
        ''' that was loaded as plain XML is therefore stored encrypted after the first save. If
        ''' configFile is Nothing, the code throws inside the Try and returns the generic error. On
        ''' success, returns True without touching errStr.
        ''' </summary>
        Public Shared Function SaveConfigFile(ByRef errStr As String) As Boolean
            Try
                ' 4000 is only the initial capacity; the stream grows as the document is written.
                Dim memStream As New MemoryStream(4000)
                ' Writes ASCII, which matches the ASCII decoding in LoadConfigFile.
                Dim xml As New Xml.XmlTextWriter(memStream, Encoding.ASCII)
                xml.Formatting = Xml.Formatting.Indented
                xml.Indentation = 2
                ' WriteContentTo writes all of the document's children, including any XML
                ' declaration node, so a declaration present at load is written out again.
                configFile.WriteContentTo(xml)
                ' Pushes the writer's buffered text into memStream before encryption, so the
                ' encrypted bytes hold the whole document.
                xml.Flush()

                Dim c As New Crypto("")
                Dim encrypted As Byte() = c.EncryptStream(memStream).ToArray()

                'save encrypted binary file
                Dim fs As FileStream = File.Open(GetConfigFilePath, FileMode.Create, FileAccess.Write, FileShare.Read)
                ' FileMode.Create above truncates an existing file or creates a new one.
                ' FileShare.Read still lets other processes read while this write runs.
                Dim bw As New BinaryWriter(fs)
                bw.Write(encrypted)
                bw.Flush()
                bw.Close()
                fs.Close()
            Catch ex As UnauthorizedAccessException
                errStr = "Either you do not have permission to write to the configuration file or the file is read-only.  Please ensure that the file is not read-only and that you have sufficient permission to write to the ndinterface.cfg file.  If you continue to receive this error please contact Garvefen Technical Support."
                Return False
            Catch ex As FileNotFoundException
                ' These specific handlers must stay ahead of the generic Exception handler,
                ' because the first matching Catch wins.
                errStr = "The configuration file could not be found.  Either you do not have permission to write to the configuration file or the file does not exist.  Please ensure that the file exists, is not read-only and that you have sufficient permission to write to the ndinterface.cfg file.  If you continue to receive this error please contact Garvefen Technical Support."
                Return False
            Catch ex As Exception
                errStr = "An unexpected error occurred trying to write to the configuration file.  Please ensure that the file exists, is not read-only and that you have sufficient permission to write to the ndinterface.cfg file.  If you continue to receive this error please contact Garvefen Technical Support."
                Return False
            End Try
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Builds default configuration documents from string literals. Each call returns a new
    ''' XmlDocument, so a caller can edit the result without affecting later calls.
    ''' </summary>
    Public Class DefaultConfig
        ''' <summary>
        ''' In the receiver section, Port holds two comma-separated ports in one element. Empty
        ''' elements such as ReceiverID read back as empty text, and boolean settings are stored as
        ''' "True"/"False" text. The transmitter section describes a "Notes Outbound" feed.
        ''' </summary>
        Public Shared Function NeoData_DefaultConfig() As System.Xml.XmlDocument
            Dim xml As New System.Text.StringBuilder

            xml.AppendLine("<Config>")
            xml.AppendLine("    <DefaultReceiverConfig>")
            xml.AppendLine("        <ReceiverID/>")
            xml.AppendLine("        <IPAddress>127.0.0.1</IPAddress>")
            xml.AppendLine("        <Port>2201,2202</Port>")
            xml.AppendLine("        <BTHPort/>")
            xml.AppendLine("        <MonitorPort/>")
            xml.AppendLine("        <DailyDataPort/>")
            xml.AppendLine("        <ValidateDepartmentsADT>False</ValidateDepartmentsADT>")
            xml.AppendLine("        <AcceptedDepartmentsADT/>")
            xml.AppendLine("        <ValidateDepartmentsORU>False</ValidateDepartmentsORU>")
            xml.AppendLine("        <AcceptedDepartmentsORU/>")
            xml.AppendLine("        <ValidateDepartmentsMonitors>False</ValidateDepartmentsMonitors>")
            xml.AppendLine("        <AcceptedDepartmentsMonitors/>")
            xml.AppendLine("        <ValidateDepartmentsDailyData>False</ValidateDepartmentsDailyData>")
            xml.AppendLine("        <AcceptedDepartmentsDailyData/>")
            xml.AppendLine("        <SendAcknowledgment>True</SendAcknowledgment>")
            xml.AppendLine("        <ApplicationName>NeoData</ApplicationName>")
            xml.AppendLine("        <ValidateProcessingID>True</ValidateProcessingID>")
            xml.AppendLine("        <ProcessingID>T</ProcessingID>")
            xml.AppendLine("        <ResponseHL7Version>2.3</ResponseHL7Version>")
            xml.AppendLine("        <Protocol>mllp2</Protocol>")
            xml.AppendLine("        <StartBlockChar/>")
            xml.AppendLine("        <EndBlockChar/>")
            xml.AppendLine("        <NumDaysBeforePurge>5</NumDaysBeforePurge>")
            xml.AppendLine("        <AutoStart>False</AutoStart>")
            xml.AppendLine("        <LogIgnoredHL7>False</LogIgnoredHL7>")
            xml.AppendLine("        <ResponseMode>HL7</ResponseMode>")
            xml.AppendLine("        <AlwaysSendAck>False</AlwaysSendAck>")
            xml.AppendLine("        <UseMessageEventInAck>True</UseMessageEventInAck>")
            xml.AppendLine("        <LoggingLevel>2</LoggingLevel>")
            xml.AppendLine("        <ThrottleTimeout>0</ThrottleTimeout>")
            xml.AppendLine("        <ORUBirthInfoField>4.1</ORUBirthInfoField>")
            xml.AppendLine("        <ORUBirthInfoCodes>BTH</ORUBirthInfoCodes>")
            xml.AppendLine("        <IncludeFinalSegmentTerminator>True</IncludeFinalSegmentTerminator>")
            xml.AppendLine("        <MaxSimultaneousConnectionsFromOneEndpoint>1</MaxSimultaneousConnectionsFromOneEndpoint>")
            xml.AppendLine("        <DBCommandTimeout>10</DBCommandTimeout>")
            xml.AppendLine("        <AppSettingsRefreshRate>5</AppSettingsRefreshRate>")
            xml.AppendLine("        <AppendRoomToDeptFilter>True</AppendRoomToDeptFilter>")
            xml.AppendLine("    </DefaultReceiverConfig>")
            xml.AppendLine("    <DefaultTransmitterConfig>")
            xml.AppendLine("        <TransmitterID/>")
            xml.AppendLine("        <DestinationIP>192.168.2.10</DestinationIP>")
            xml.AppendLine("        <DestinationPort>2202</DestinationPort>")
            xml.AppendLine("        <DisplayName>Notes Outbound - New Recipient</DisplayName>")
            xml.AppendLine("        <Recipient>New Recipient</Recipient>")
            xml.AppendLine("        <Protocol>mllp2</Protocol>")
            xml.AppendLine("        <TransmissionType>4</TransmissionType>")
            xml.AppendLine("        <DataType>Notes Outbound</DataType>")
            xml.AppendLine("        <StartBlockChar/>")
            xml.AppendLine("        <EndBlockChar/>")
            xml.AppendLine("        <AckChar/>")
            xml.AppendLine("        <NakChar/>")
            xml.AppendLine("        <AckTimeout>5</AckTimeout>")
            xml.AppendLine("        <NumRetries>2</NumRetries>")
            xml.AppendLine("        <HL7Version>2.2</HL7Version>")
            xml.AppendLine("        <ProcessingID>T</ProcessingID>")
            xml.AppendLine("        <NumDaysBeforePurge>5</NumDaysBeforePurge>")
            ' Written in lowercase, unlike the other boolean values in both builders.
            xml.AppendLine("        <UseNumericMessageControlID>false</UseNumericMessageControlID>")
            xml.AppendLine("        <ExpectAcknowledgment>True</ExpectAcknowledgment>")
            xml.AppendLine("        <AutoStart>False</AutoStart>")
            xml.AppendLine("        <ResponseMode>HL7</ResponseMode>")
            xml.AppendLine("        <LoggingLevel>2</LoggingLevel>")
            xml.AppendLine("        <IncludeFinalSegmentTerminator>True</IncludeFinalSegmentTerminator>")
            xml.AppendLine("        <OutboundNotesRequeryTime>2</OutboundNotesRequeryTime>")
            xml.AppendLine("        <AppSettingsRefreshRate>5</AppSettingsRefreshRate>")
            xml.AppendLine("    </DefaultTransmitterConfig>")
            xml.AppendLine("</Config>")

            Return ToXMLDoc(xml)
        End Function

        ''' <summary>
        ''' Has the same elements and values as NeoData_DefaultConfig, except ApplicationName and
        ''' the transmitter's DisplayName and DataType, which name a "Documents Outbound" feed. A
        ''' change to shared defaults has to be made in both builders.
        ''' </summary>
        Public Shared Function NNM_DefaultConfig() As System.Xml.XmlDocument
            Dim xml As New System.Text.StringBuilder

            xml.AppendLine("<Config>")
            xml.AppendLine("    <DefaultReceiverConfig>")
            xml.AppendLine("        <ReceiverID/>")
            xml.AppendLine("        <IPAddress>127.0.0.1</IPAddress>")
            xml.AppendLine("        <Port>2201,2202</Port>")
            xml.AppendLine("        <BTHPort/>")
            xml.AppendLine("        <MonitorPort/>")
            xml.AppendLine("        <DailyDataPort/>")
            xml.AppendLine("        <ValidateDepartmentsADT>False</ValidateDepartmentsADT>")
            xml.AppendLine("        <AcceptedDepartmentsADT/>")
            xml.AppendLine("        <ValidateDepartmentsORU>False</ValidateDepartmentsORU>")
            xml.AppendLine("        <AcceptedDepartmentsORU/>")
            xml.AppendLine("        <ValidateDepartmentsMonitors>False</ValidateDepartmentsMonitors>")
            xml.AppendLine("        <AcceptedDepartmentsMonitors/>")
            xml.AppendLine("        <ValidateDepartmentsDailyData>False</ValidateDepartmentsDailyData>")
            xml.AppendLine("        <AcceptedDepartmentsDailyData/>")
            xml.AppendLine("        <SendAcknowledgment>True</SendAcknowledgment>")
            xml.AppendLine("        <ApplicationName>NNM</ApplicationName>")
            xml.AppendLine("        <ValidateProcessingID>True</ValidateProcessingID>")
            xml.AppendLine("        <ProcessingID>T</ProcessingID>")
            xml.AppendLine("        <ResponseHL7Version>2.3</ResponseHL7Version>")
            xml.AppendLine("        <Protocol>mllp2</Protocol>")
            xml.AppendLine("        <StartBlockChar/>")
            xml.AppendLine("        <EndBlockChar/>")
            xml.AppendLine("        <NumDaysBeforePurge>5</NumDaysBeforePurge>")
            xml.AppendLine("        <AutoStart>False</AutoStart>")
            xml.AppendLine("        <LogIgnoredHL7>False</LogIgnoredHL7>")
            xml.AppendLine("        <ResponseMode>HL7</ResponseMode>")
            xml.AppendLine("        <AlwaysSendAck>False</AlwaysSendAck>")
            xml.AppendLine("        <UseMessageEventInAck>True</UseMessageEventInAck>")
            xml.AppendLine("        <LoggingLevel>2</LoggingLevel>")
            xml.AppendLine("        <ThrottleTimeout>0</ThrottleTimeout>")
            xml.AppendLine("        <ORUBirthInfoField>4.1</ORUBirthInfoField>")
            xml.AppendLine("        <ORUBirthInfoCodes>BTH</ORUBirthInfoCodes>")
            xml.AppendLine("        <IncludeFinalSegmentTerminator>True</IncludeFinalSegmentTerminator>")
            xml.AppendLine("        <MaxSimultaneousConnectionsFromOneEndpoint>1</MaxSimultaneousConnectionsFromOneEndpoint>")
            xml.AppendLine("        <DBCommandTimeout>10</DBCommandTimeout>")
            xml.AppendLine("        <AppSettingsRefreshRate>5</AppSettingsRefreshRate>")
            xml.AppendLine("        <AppendRoomToDeptFilter>True</AppendRoomToDeptFilter>")
            xml.AppendLine("    </DefaultReceiverConfig>")
            xml.AppendLine("    <DefaultTransmitterConfig>")
            xml.AppendLine("        <TransmitterID/>")
            xml.AppendLine("        <DestinationIP>192.168.2.10</DestinationIP>")
            xml.AppendLine("        <DestinationPort>2202</DestinationPort>")
            xml.AppendLine("        <DisplayName>Documents Outbound - New Recipient</DisplayName>")
            xml.AppendLine("        <Recipient>New Recipient</Recipient>")
            xml.AppendLine("        <Protocol>mllp2</Protocol>")
            xml.AppendLine("        <TransmissionType>4</TransmissionType>")
            xml.AppendLine("        <DataType>Documents Outbound</DataType>")
            xml.AppendLine("        <StartBlockChar/>")
            xml.AppendLine("        <EndBlockChar/>")
            xml.AppendLine("        <AckChar/>")
            xml.AppendLine("        <NakChar/>")
            xml.AppendLine("        <AckTimeout>5</AckTimeout>")
            xml.AppendLine("        <NumRetries>2</NumRetries>")
            xml.AppendLine("        <HL7Version>2.2</HL7Version>")
            xml.AppendLine("        <ProcessingID>T</ProcessingID>")
            xml.AppendLine("        <NumDaysBeforePurge>5</NumDaysBeforePurge>")
            xml.AppendLine("        <UseNumericMessageControlID>false</UseNumericMessageControlID>")
            xml.AppendLine("        <ExpectAcknowledgment>True</ExpectAcknowledgment>")
            xml.AppendLine("        <AutoStart>False</AutoStart>")
            xml.AppendLine("        <ResponseMode>HL7</ResponseMode>")
            xml.AppendLine("        <LoggingLevel>2</LoggingLevel>")
            xml.AppendLine("        <IncludeFinalSegmentTerminator>True</IncludeFinalSegmentTerminator>")
            xml.AppendLine("        <OutboundNotesRequeryTime>2</OutboundNotesRequeryTime>")
            xml.AppendLine("        <AppSettingsRefreshRate>5</AppSettingsRefreshRate>")
            xml.AppendLine("    </DefaultTransmitterConfig>")
            xml.AppendLine("</Config>")

            Return ToXMLDoc(xml)
        End Function

        ''' <summary>
        ''' LoadXml throws XmlException on malformed text, and both builders' literals are
        ''' well-formed. The indentation whitespace from AppendLine is not kept as nodes, because
        ''' PreserveWhitespace defaults to False.
        ''' </summary>
        Private Shared Function ToXMLDoc(ByVal sb As StringBuilder) As System.Xml.XmlDocument
            Dim doc As New System.Xml.XmlDocument
            doc.LoadXml(sb.ToString)
            Return doc
        End Function
    End Class
End Namespace
