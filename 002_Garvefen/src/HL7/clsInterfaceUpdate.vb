' Brings an interface database's schema and stored version markers up to the revision of the
' running assembly, one step at a time. CheckUpdateDb is the entry point. If the
' InterfaceReference table still exists, it first runs OldCheckUpdateDb, which walks the legacy
' InterfaceDBInfo flag counter and ends by seeding a VersionMatrix row. GetDBRevision then reads
' the VersionMatrix revision, and the main loop applies each numbered step, recording progress
' after every one. A failing step goes through UpdateError, which writes to the Windows event log
' and leaves a row in an UpgradeFailure table that later runs check for first. The shared
' DataVersion and DBRevisionNum fields carry state between these methods.
Imports Garvefen.Interface_Send
Imports Garvefen.Interface_Recv
Imports Garvefen.HL7interface
Imports iEnumerable = System.Collections.IEnumerable
Imports iEnumerator = System.Collections.IEnumerator
Imports System.Xml
Imports System.Data.OleDb
Imports System.Data.sqlClient

Namespace HL7
''' <summary>
''' Every member here is Shared, so all callers in the process work on the same DataVersion,
''' codeDataVersion and DBRevisionNum. Calls that overlap in time would overwrite each other's
''' values. ComVisible(False) keeps the class out of COM.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> Public Class clsInterfaceUpdate

    'Structure is being kept just like the Hipaa structures in case they need to be bumped up more than a revision, otherwise it doesn't need to be a structure
    Public Structure VersionInfo
        Public Major As Integer
        Public Minor As Integer
        Public Build As Integer
        ''' <summary>
        ''' Flags also serves as the legacy step counter: OldCheckUpdateDb starts its lastUpdate
        ''' loop from the stored value and writes the code's value back once steps have run.
        ''' </summary>
        Public Flags As Integer
        Public LastPurge As Date
    End Structure

    ''' <summary>
    ''' Filled from the highest InterfaceDBInfo row by OldCheckUpdateDb and read by
    ''' CurrentVersionLessThanOrEqualTo. It is zeroed before each read, so a table with no rows
    ''' compares as version 0.0 with Flags 0.
    ''' </summary>
    Private Shared DataVersion As VersionInfo
    ''' <summary>
    ''' OldCheckUpdateDb sets Major 2, Minor 2 and Flags 12 on every call; Build is never assigned
    ''' in this class, so it keeps its default of 0.
    ''' </summary>
    Private Shared codeDataVersion As VersionInfo 'code version info -- VersionInfo structure is set to the code version in CheckUpdateDb, and should not be modified otherwise
    ''' <summary>
    ''' GetDBRevision fills this through its ByRef argument, and each step of the CheckUpdateDb loop
    ''' then advances it. ChangeMapLineFieldName reads it to report the revision reached when a
    ''' rename fails. Because it is Public, outside code can read the last revision reached.
    ''' </summary>
    Public Shared DBRevisionNum As Integer

    ''' <summary>
    ''' Returns True once the database is at, or has been moved to, the assembly's revision. Returns
    ''' False when the database is newer than the code, its revision cannot be read, an earlier
    ''' failure is recorded, or a step fails. The outer Catch logs and then falls through to End
    ''' Function, which makes this Boolean function return False. CurrentHospital may be Nothing;
    ''' only the steps that edit transmitter XML use it.
    ''' </summary>
    Public Shared Function CheckUpdateDb(ByRef ado As HL7ADO, ByVal CurrentHospital As Hospital) As Boolean
        Dim s As String
        Dim dr As IDataReader = Nothing
        ' The target revision is the Build part of this assembly's version; for example, version
        ' 3.1.5100.0 gives 5100. Raising the assembly build number is therefore what makes an
        ' installed database count as behind.
        Dim NewRevision As Integer = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Build

        Try

            'Ensure that this is an updateable database, and not something weird
            If ado.TableExist("InterfaceReference") AndAlso Not OldCheckUpdateDb(ado, CurrentHospital) Then
                Return False
            End If

            ' Besides filling DBRevisionNum, GetDBRevision renames a legacy 'HL7Interface'
            ' VersionMatrix row to 'HL7Interface3', the name that UpdateVersionMatrix and
            ' UpdateInteropRequirements write to later.
            If Not GetDBRevision(ado, DBRevisionNum) Then
                WriteToWindowsLog("Garvefen Interface", EventLogEntryType.Error, "Could not read from VerionMatrix Table.  " &
                "This is likely because the database is not at a new enough version.  Please try to upgrade to the newest version of the " + HL7ADO.ClientName)
                Return False
            End If
            ' A database already past this build, for example revision 5200 against a NewRevision
            ' of 5100, is left untouched, so older code never rewrites a newer schema.
            If DBRevisionNum > NewRevision Then
                WriteToWindowsLog("Garvefen Interface", EventLogEntryType.Error, "This instance of the Garvefen Interface is older than the current version " &
                "of the database that is trying to connect to. Please try to upgrade to the newest version of the Garvefen Interface")
                Return False
            End If

            'Check for an UpgradeFailure table
            s = "SELECT * FROM UpgradeFailure "
            ' UpdateError writes a row to UpgradeFailure when a step fails; finding one here logs
            ' that text again and stops the update, so the database stays blocked until the row is
            ' removed. If the table does not exist, the read either returns False or throws into
            ' the empty Catch, and both let the update go on. The early Return still runs Finally,
            ' so the reader is closed on every path.
            Try
                If ado.ExecReader(dr, s, 30) Then
                    If dr.Read() Then
                        Dim err As String = SQLStr(dr(0))
                        WriteToWindowsLog("Garvefen Interface", EventLogEntryType.Warning, err)
                        Return False
                    End If
                    ado.CloseReader(dr)
                End If
            Catch
                'This error here is ok, we've rolled back our open query
            Finally
                ado.CloseReader(dr)
            End Try

            'Check to do direct Iso data update
            Dim UpdateID As Integer = -1

            ' Numbered steps exist only up to 5002. A database at or above that revision skips the
            ' loop and only has its version markers rewritten below.
            If DBRevisionNum < 5002 Then

                ' Opens an update-history record through GenericADO, passing the starting revision
                ' and the same two constants later given to UpdateInteropRequirements. The
                ' returned ID ties each DbUpdateHistoryLogCase call to this run; UpdateID stays -1
                ' when the loop is skipped.
                UpdateID = GenericADO.DbUpdateHistoryStart(ado.Connection, "HL7Interface", DBRevisionNum, 5652, DBNull.Value, 1626)


                ' Each pass runs the first Case whose bound is above the current revision, then
                ' sets DBRevisionNum to that bound, so steps run in ascending order and each at
                ' most once per run. For example, a database at 4300 runs the < 4301 step and
                ' becomes 4301, then runs the < 4302 step, and so on until 5002 ends the loop. A
                ' failing step returns from the function, so the loop never repeats on an
                ' unchanged revision.
                While DBRevisionNum < 5002
                    Select Case DBRevisionNum
                        Case Is < 3862  'This update only deletes old interface info data
                            Try
                                ' Schema steps test TableExist or FieldExists before acting, so a
                                ' step rerun after a partial failure does not trip over tables or
                                ' columns it already removed or added.
                                If ado.TableExist("InterfaceDBInfo") Then
                                    s = "DROP TABLE InterfaceDBInfo"
                                    If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                        UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                        Return False
                                    End If
                                End If
                            Catch ex As Exception
                                UpdateError(ex, DBRevisionNum, "Last SQL Query: " & s, ado)
                                Return False
                            End Try
                            DBRevisionNum = 3862

                        Case Is < 3867  'added usedIn Notification Manager and Notification Doc to InterfaceFieldsAvailable table
                            Try
                                If Not ado.FieldExists("InterfaceFieldsAvailable", "UsedInNNM") Then
                                    ' AddNewField receives two definitions of the same column, one
                                    ' with bracketed types and one in the plainer form used for
                                    ' the other provider, such as text(40) in the ADTData step
                                    ' below.
                                    If Not ado.AddNewField("InterfaceFieldsAvailable", "UsedInNNM [bit] null", "UsedInNNM bit null") Then
                                        UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Adding UsedInNNM to InterfaceFieldsAvailable", ado)
                                        Return False
                                    End If
                                End If

                                If Not ado.FieldExists("InterfaceFieldsAvailable", "UsedInND") Then
                                    If Not ado.AddNewField("InterfaceFieldsAvailable", "UsedInND [bit] null", "UsedInND bit null") Then
                                        UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Adding UsedInND to InterfaceFieldsAvailable", ado)
                                        Return False
                                    End If
                                End If
                            Catch ex As Exception
                                UpdateError(ex, DBRevisionNum, "Last SQL Query: " & s, ado)
                                Return False
                            End Try
                            DBRevisionNum = 3867
                        Case Is < 3868 'Add MotherMiddleName and MiddleName to ADTDATA. MotherCountry for NONE
                            Try

                                If Not ado.FieldExists("ADTData", "MotherMiddleName") Then
                                    If Not ado.AddNewField("ADTData", "MotherMiddleName [varchar](40) null", "MotherMiddleName text(40) null") Then
                                        UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Adding MotherMiddleName to ADTData", ado)
                                        Return False
                                    End If
                                End If

                                If Not ado.FieldExists("ADTData", "MiddleName") Then
                                    If Not ado.AddNewField("ADTData", "MiddleName [varchar](40) null", "MiddleName text(40) null") Then
                                        UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Adding MiddleName to ADTData", ado)
                                        Return False
                                    End If
                                End If

                                If Not ado.FieldExists("ADTData", "MotherCountry") Then
                                    If Not ado.AddNewField("ADTData", "MotherCountry [varchar](40) null", "MotherCountry text(40) null") Then
                                        UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Adding MotherCountry to ADTData", ado)
                                        Return False
                                    End If
                                End If
                            Catch ex As Exception
                                UpdateError(ex, DBRevisionNum, "Last SQL Query: " & s, ado)
                                Return False
                            End Try
                            DBRevisionNum = 3868
                        Case Is < 3870 'Add reviewed field to labdata
                            Try

                                If Not ado.FieldExists("LabDataSupplemental", "Reviewed") Then
                                    If Not ado.AddNewField("LabDataSupplemental", "Reviewed int null", "Reviewed int null") Then
                                        UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Adding ResultStatus to LabDataSupplemental", ado)
                                        Return False
                                    End If
                                End If

                                ' Existing rows get Reviewed 2 when PatientID is set and 1 when it
                                ' is null. Together the two UPDATEs cover every row, so none keeps
                                ' a null Reviewed after the column is added.
                                s = "update LabDataSupplemental SET Reviewed = " & 2
                                s &= " WHERE LabDataSupplemental.PatientID IS NOT NULL"
                                If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                    UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                    Return False
                                End If

                                s = "update LabDataSupplemental SET Reviewed = " & 1
                                s &= " WHERE LabDataSupplemental.PatientID IS NULL"
                                If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                    UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                    Return False
                                End If

                            Catch ex As Exception
                                UpdateError(ex, DBRevisionNum, "Last SQL Query: " & s, ado)
                                Return False
                            End Try
                            DBRevisionNum = 3870
                        Case Is < 3880
                            Try
                                ' Drops five definition tables, each only if present. The first
                                ' drop that fails ends the whole update, with that DROP statement
                                ' included in the error text.
                                If ado.TableExist("InterfaceAttributes") Then
                                    s = "DROP TABLE InterfaceAttributes"
                                    If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                        UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                        Return False
                                    End If
                                End If
                                If ado.TableExist("InterfaceDefaultMaps") Then
                                    s = "DROP TABLE InterfaceDefaultMaps"
                                    If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                        UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                        Return False
                                    End If
                                End If
                                If ado.TableExist("InterfaceDefaultMapLines") Then
                                    s = "DROP TABLE InterfaceDefaultMapLines"
                                    If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                        UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                        Return False
                                    End If
                                End If
                                If ado.TableExist("InterfaceFieldsAvailable") Then
                                    s = "DROP TABLE InterfaceFieldsAvailable"
                                    If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                        UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                        Return False
                                    End If
                                End If
                                If ado.TableExist("InterfaceHL7FieldDefinitions") Then
                                    s = "DROP TABLE InterfaceHL7FieldDefinitions"
                                    If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                        UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                        Return False
                                    End If
                                End If
                            Catch ex As Exception
                                UpdateError(ex, DBRevisionNum, "Last SQL Query: " & s, ado)
                                Return False
                            End Try
                            DBRevisionNum = 3880

                        Case Is < 4005
                            Try
                                s = "update InterfaceMapLines SET OutputFieldName = 'LabType'"
                                s &= " WHERE OutputFieldName ='Labtype'"
                                If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                    UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                    Return False
                                End If
                            Catch ex As Exception
                                UpdateError(ex, DBRevisionNum, "Last SQL Query: " & s, ado)
                                Return False
                            End Try
                            DBRevisionNum = 4005

                        Case Is < 4006
                            Try
                                s = "update InterfaceMapLines SET OutputFieldName = 'MedRecId'"
                                s &= " WHERE OutputFieldName ='MedRecID'"
                                If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                    UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                    Return False
                                End If
                            Catch ex As Exception
                                UpdateError(ex, DBRevisionNum, "Last SQL Query: " & s, ado)
                                Return False
                            End Try
                            DBRevisionNum = 4006

                        Case Is < 4220
                            Try
                                'Add a transmitteriD field to InterfaceMaps
                                If Not ado.FieldExists("InterfaceMaps", "TransmitterID") Then
                                    ' The TransmitterID column added here is the one the < 4501
                                    ' step fills from the hospital's transmitter XML.
                                    s = "ALTER TABLE InterfaceMaps ADD TransmitterID VARCHAR(50)"
                                    If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                        UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                        Return False
                                    End If
                                End If

                            Catch ex As Exception
                                UpdateError(ex, DBRevisionNum, "Last SQL Query: " & s, ado)
                                Return False
                            End Try
                            DBRevisionNum = 4220
                        Case Is < 4221
                            Try
                                'add a transmission type field to interfacemaps
                                If Not ado.FieldExists("InterfaceMaps", "TransmissionType") Then
                                    ' The back-fill UPDATEs sit inside the FieldExists check, so
                                    ' they run only in the pass that creates the column.
                                    ' MessageType ADT maps to Admission, BTH to BirthData, ORU to
                                    ' Lab and MDM to Note. Maps with any other MessageType keep
                                    ' the null that the new column starts with.
                                    s = "ALTER TABLE InterfaceMaps ADD TransmissionType Int"
                                    If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                        UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                        Return False
                                    End If

                                    'Set the transmission type for each based on the Message type of the map
                                    s = "UPDATE InterfaceMaps SET TransmissionType = " & SQLInt(HL7Enumerations.TransmissionTypeEnum.Admission) & " WHERE MessageType='ADT'"
                                    If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                        UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                        Return False
                                    End If

                                    s = "UPDATE InterfaceMaps SET TransmissionType = " & SQLInt(HL7Enumerations.TransmissionTypeEnum.BirthData) & " WHERE MessageType='BTH'"
                                    If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                        UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                        Return False
                                    End If

                                    s = "UPDATE InterfaceMaps SET TransmissionType = " & SQLInt(HL7Enumerations.TransmissionTypeEnum.Lab) & " WHERE MessageType='ORU'"
                                    If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                        UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                        Return False
                                    End If

                                    s = "UPDATE InterfaceMaps SET TransmissionType = " & SQLInt(HL7Enumerations.TransmissionTypeEnum.Note) & " WHERE MessageType='MDM'"
                                    If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                        UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                        Return False
                                    End If
                                End If
                            Catch ex As Exception
                                UpdateError(ex, DBRevisionNum, "Last SQL Query: " & s, ado)
                                Return False
                            End Try
                            DBRevisionNum = 4221

                        Case Is < 4301
                            Try

                                ' Each rename goes through ChangeMapLineFieldName, which updates
                                ' both InterfaceMapLines and InterfaceCodesTranslateTable and
                                ' calls UpdateError itself on failure, so these calls only need to
                                ' return False.
                                If Not ChangeMapLineFieldName("PatientNoteLineID", "OutboundDocumentLineID", ado) Then
                                    Return False
                                End If
                                If Not ChangeMapLineFieldName("NoteDateTime", "DocumentDateTime", ado) Then
                                    Return False
                                End If
                                If Not ChangeMapLineFieldName("PatientNoteID", "DocumentID", ado) Then
                                    Return False
                                End If
                                If Not ChangeMapLineFieldName("PreparersDictationCode", "PreparerDictationCode", ado) Then
                                    Return False
                                End If
                                If Not ChangeMapLineFieldName("AttendingMD", "CurrentAttendingFullName", ado) Then
                                    Return False
                                End If
                                If Not ChangeMapLineFieldName("AttendingMDdictationCode", "CurrentAttendingDictationCode", ado) Then
                                    Return False
                                End If

                            Catch ex As Exception
                                UpdateError(ex, DBRevisionNum, "Last SQL Query: " & s, ado)
                                Return False
                            End Try
                            DBRevisionNum = 4301
                        Case Is < 4302
                            Try
                                ' When TargetApplication is appNNM, every SendingApplication map
                                ' line gets the fixed literal. For any other target, only
                                ' SendingApplication lines holding exactly that literal are
                                ' deleted, and other SendingApplication lines stay as they are.
                                If HL7ADO.TargetApplication = GarvefenAppsEnum.appNNM Then
                                    s = "update InterfaceMapLines SET Arguments = 'Literal=NeonatalNotesManager'"
                                    s &= " WHERE OutputFieldName ='SendingApplication'"
                                    If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                        UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                        Return False
                                    End If
                                Else 'This has become a valid value in some namespaces. So this only needs to happen when NNM is the TargetApp
                                    s = "DELETE FROM InterfaceMapLines WHERE Arguments = 'Literal=NeonatalNotesManager' AND OutputFieldName ='SendingApplication'"
                                    If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                        UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                        Return False
                                    End If
                                End If
                            Catch ex As Exception
                                UpdateError(ex, DBRevisionNum, "Last SQL Query: " & s, ado)
                                Return False
                            End Try
                            DBRevisionNum = 4302

                        Case Is < 4304
                            Try
                                ' Removes every CreationDateTime map line from all maps, whatever
                                ' their transmission type.
                                s = "DELETE FROM InterfaceMapLines where OutputFieldName = 'CreationDateTime'"
                                If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                    UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                    Return False
                                End If
                            Catch ex As Exception
                                UpdateError(ex, DBRevisionNum, "Last SQL Query: " & s, ado)
                                Return False
                            End Try
                            DBRevisionNum = 4304

                        Case Is < 4305
                            Try
                                ' Removes BandNumber lines only from maps whose TransmissionType
                                ' is 4, chosen by a subquery on InterfaceMaps.
                                s = "DELETE FROM InterfaceMapLines WHERE OutputFieldName = 'BandNumber' AND MapID IN (SELECT InterfaceMapID FROM InterfaceMaps WHERE TransmissionType = 4)"
                                If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                    UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                    Return False
                                End If
                            Catch ex As Exception
                                UpdateError(ex, DBRevisionNum, "Last SQL Query: " & s, ado)
                                Return False
                            End Try
                            DBRevisionNum = 4305

                        Case Is < 4306
                            Try
                                ' The result of this rename is not checked, so a failed UPDATE
                                ' does not stop the step; only an exception does.
                                s = "UPDATE InterfaceMaps SET [Name] = 'Documents Outbound' WHERE TransmissionType = " & SQLInt(HL7Enumerations.TransmissionTypeEnum.Note)
                                ado.ExecNonQuery(s, Nothing, 30)
                                ' Then the hospital's transmitter XML is edited to match. The
                                ' first node whose TransmissionType text equals the Note value
                                ' written as a number gets its DisplayName prefix replaced and its
                                ' DataType rewritten. The configuration is saved, and Exit For
                                ' ends the scan. When CurrentHospital or its TransmitterNodes is
                                ' Nothing, only the database rename happens.
                                If CurrentHospital IsNot Nothing AndAlso CurrentHospital.TransmitterNodes IsNot Nothing Then
                                    For Each xn As XmlNode In CurrentHospital.TransmitterNodes
                                        If xn.SelectSingleNode("TransmissionType") IsNot Nothing AndAlso xn.SelectSingleNode("TransmissionType").InnerText = CStr(CInt(HL7Enumerations.TransmissionTypeEnum.Note)) Then
                                            If xn.SelectSingleNode("DisplayName") IsNot Nothing Then
                                                xn.SelectSingleNode("DisplayName").InnerText = Replace(xn.SelectSingleNode("DisplayName").InnerText, "Notes Outbound - ", "Documents Outbound - ")
                                            End If
                                            If xn.SelectSingleNode("DataType") IsNot Nothing Then
                                                xn.SelectSingleNode("DataType").InnerText = "Documents Outbound"
                                            End If
                                            Dim xmlFileName As String = ""
                                            Config.SaveConfigFile(xmlFileName)
                                            Exit For 'this is an easy fix
                                        End If
                                    Next
                                End If
                            Catch ex As Exception
                                UpdateError(ex, DBRevisionNum, "Last SQL Query: " & s, ado)
                                Return False
                            End Try
                            DBRevisionNum = 4306

                        Case Is < 4501
                            Try
                                ' Copies the TransmitterID of the first Note transmitter node into
                                ' InterfaceMaps rows that lack one. CInt on a non-numeric
                                ' TransmissionType text throws, and the Catch turns that into an
                                ' UpdateError call and a False result.
                                If CurrentHospital IsNot Nothing AndAlso CurrentHospital.TransmitterNodes IsNot Nothing Then
                                    For Each xn As XmlNode In CurrentHospital.TransmitterNodes
                                        If xn.SelectSingleNode("TransmissionType") IsNot Nothing AndAlso
                                           CInt(xn.SelectSingleNode("TransmissionType").InnerText) = HL7Enumerations.TransmissionTypeEnum.Note AndAlso
                                           xn.SelectSingleNode("TransmitterID") IsNot Nothing Then
                                            Dim transmitterId As String = xn.SelectSingleNode("TransmitterID").InnerText
                                            Dim sb As New Text.StringBuilder
                                            sb.AppendLine(" SELECT 1 ")
                                            sb.AppendLine(" FROM   InterfaceMaps")
                                            sb.AppendLine(" WHERE  TransmissionType = " & SQLInt(HL7Enumerations.TransmissionTypeEnum.Note))
                                            sb.AppendLine("        AND TransmitterID = " & SQLStr(transmitterId))
                                            sb.AppendLine("        AND HospitalID = " & SQLStr(CurrentHospital.HospitalID))
                                            s = sb.ToString
                                            ' If this hospital already has a Note map carrying
                                            ' this transmitter ID, the scan stops without
                                            ' updating. Otherwise, maps for this HospitalID with
                                            ' TransmissionType 4 and a NULL or blank TransmitterID
                                            ' are filled, and the scan stops as well. Either way,
                                            ' at most one node is applied.
                                            If DbBool(ado.ExecScalar(s, Nothing, 30)) Then
                                                Exit For 'this transmitter is already set
                                            End If
                                            sb = New Text.StringBuilder
                                            sb.AppendLine(" UPDATE InterfaceMaps")
                                            sb.AppendLine(" SET    TransmitterID = " + SQLStr(transmitterId))
                                            sb.AppendLine(" WHERE  (TransmitterID IS NULL OR TransmitterID = '') ")
                                            sb.AppendLine("        AND TransmissionType = " & 4)
                                            sb.AppendLine("        AND HospitalID = " & SQLStr(CurrentHospital.HospitalID))
                                            s = sb.ToString
                                            If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                                UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                                Return False
                                            End If
                                            Exit For 'this is an easy fix
                                        End If
                                    Next
                                End If
                            Catch ex As Exception
                                UpdateError(ex, DBRevisionNum, "Last SQL Query: " & s, ado)
                                Return False
                            End Try
                            DBRevisionNum = 4501
                        Case Is < 4502
                            Try
                                ' Repeats the translate-table renames that ChangeMapLineFieldName
                                ' already did at 4301. Rows renamed then no longer carry the old
                                ' names, so rerunning these statements changes nothing for them.
                                s = "UPDATE InterfaceCodesTranslateTable SET ApplicationFieldName = 'OutboundDocumentLineID' WHERE ApplicationFieldName = 'PatientNoteLineID'"
                                If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                    UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                    Return False
                                End If
                                s = "UPDATE InterfaceCodesTranslateTable SET ApplicationFieldName = 'DocumentDateTime' WHERE ApplicationFieldName = 'NoteDateTime'"
                                If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                    UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                    Return False
                                End If
                                s = "UPDATE InterfaceCodesTranslateTable SET ApplicationFieldName = 'DocumentID' WHERE ApplicationFieldName = 'PatientNoteID'"
                                If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                    UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                    Return False
                                End If
                                s = "UPDATE InterfaceCodesTranslateTable SET ApplicationFieldName = 'PreparerDictationCode' WHERE ApplicationFieldName = 'PreparersDictationCode'"
                                If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                    UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                    Return False
                                End If
                                s = "UPDATE InterfaceCodesTranslateTable SET ApplicationFieldName = 'CurrentAttendingFullName' WHERE ApplicationFieldName = 'AttendingMD'"
                                If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                    UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                    Return False
                                End If
                                s = "UPDATE InterfaceCodesTranslateTable SET ApplicationFieldName = 'CurrentAttendingDictationCode' WHERE ApplicationFieldName = 'AttendingMDdictationCode'"
                                If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                    UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                    Return False
                                End If
                            Catch ex As Exception
                                UpdateError(ex, DBRevisionNum, "Last SQL Query: " & s, ado)
                                Return False
                            End Try
                            DBRevisionNum = 4502
                        Case Is < 4703
                            Try

                                ' A single ALTER TABLE string is used here instead of AddNewField,
                                ' so the same VARCHAR definition is sent whichever provider is
                                ' connected.
                                If Not ado.FieldExists("ADTData", "AssignedLocation1") Then
                                    s = "ALTER TABLE ADTData ADD AssignedLocation1 VARCHAR(40)"
                                    If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                        UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                        Return False
                                    End If
                                End If

                                If Not ado.FieldExists("ADTData", "AssignedLocation2") Then
                                    s = "ALTER TABLE ADTData ADD AssignedLocation2 VARCHAR(40)"
                                    If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                        UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                        Return False
                                    End If
                                End If

                                If Not ado.FieldExists("ADTData", "MotherPhone") Then
                                    s = "ALTER TABLE ADTData ADD MotherPhone VARCHAR(20)"
                                    If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                        UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
                                        Return False
                                    End If
                                End If

                            Catch ex As Exception
                                UpdateError(ex, DBRevisionNum, "Last SQL Query: " & s, ado)
                                Return False
                            End Try
                            DBRevisionNum = 4703

                        Case Is < 5002
                            Try

                                ' Widens five LabData text columns to 255. When AlterColumnWidth
                                ' returns False, the step returns immediately; no UpdateError call
                                ' is made here for that result.
                                If Not ado.AlterColumnWidth("LabData", "Units", 255, True) Then
                                    Return False
                                End If

                                If Not ado.AlterColumnWidth("LabData", "ReferenceRange", 255, True) Then
                                    Return False
                                End If

                                If Not ado.AlterColumnWidth("LabData", "AbnormalFlags", 255, True) Then
                                    Return False
                                End If

                                If Not ado.AlterColumnWidth("LabData", "ResultStatus", 255, True) Then
                                    Return False
                                End If

                                If Not ado.AlterColumnWidth("LabData", "PerformingLabMnemonic", 255, True) Then
                                    Return False
                                End If

                            Catch ex As Exception
                                UpdateError(ex, DBRevisionNum, "Last SQL Query: " & s, ado)
                                Return False
                            End Try
                            DBRevisionNum = 5002

                    End Select

                    ' Recording the revision after every step means a run that fails later leaves
                    ' VersionMatrix at the last completed step, and the next run's GetDBRevision
                    ' resumes from there. A failed step returns before reaching this line, so it
                    ' is not recorded. The Boolean from UpdateVersionMatrix is ignored.
                    UpdateVersionMatrix(ado, DBRevisionNum) 'after each Revision LOG that it is completed
                    DbUpdateHistoryLogCase(ado.Connection, UpdateID, DBRevisionNum)

                    ' Clearing s keeps a later step's error text from showing the previous step's
                    ' query when that step fails before assigning its own.
                    s = "" 'Reset the update string for each update
                End While


            End If


            'After the intraDatabase updates, go ahead and set it to the newest version. (so that Interop updates will work)
            UpdateVersionMatrix(ado, NewRevision)
            'Don't forget to update the interoperability columns, even if no DB update was done
            UpdateInteropRequirements(ado, 5652, 1626)

            ' By this point VersionMatrix already holds NewRevision, and the interop columns have
            ' been rewritten whether or not any step ran. For example, a database at 5002 with
            ' build 5100 skips the loop and has UpdateID -1, so a history record is opened here
            ' and the 5100 row is checked off. When the loop ends exactly at NewRevision, nothing
            ' more is logged.
            If DBRevisionNum <> NewRevision Then
                If UpdateID < 0 Then
                    UpdateID = GenericADO.DbUpdateHistoryStart(ado.Connection, "HL7Interface", DBRevisionNum, 5652, DBNull.Value, 1626)
                End If
                'now that we are done, update the one last time to make sure the final row is checked off
                DbUpdateHistoryLogCase(ado.Connection, UpdateID, NewRevision)
            End If

            ' The results of the version-matrix and interop writes above do not affect this return
            ' value.
            Return True
        Catch ex As Exception
            ' The update number -1 marks a failure outside any numbered step. After logging,
            ' control leaves the Try and reaches End Function, which returns False.
            UpdateError(ex, -1, "", ado)
        End Try

    End Function

    ''' <summary>
    ''' Renames one application field in both tables that key on it: map lines by OutputFieldName
    ''' and code translations by ApplicationFieldName, so maps and their translations keep matching.
    ''' The map-line update runs first. If the second update fails, the map lines are already
    ''' renamed, and a rerun repeats the first update on zero rows. Errors report the shared
    ''' DBRevisionNum as the revision reached.
    ''' </summary>
    Private Shared Function ChangeMapLineFieldName(ByVal oldFieldName As String, ByVal newFieldName As String, ByVal ado As HL7ADO) As Boolean
        Dim s As String = ""

        s = "update InterfaceMapLines SET OutputFieldName = " & SQLStr(newFieldName)
        s &= " WHERE OutputFieldName =" & SQLStr(oldFieldName)
        If Not ado.ExecNonQuery(s, Nothing, 30) Then
            UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
            Return False
        End If

        s = "update InterfaceCodesTranslateTable SET ApplicationFieldName = " & SQLStr(newFieldName)
        s &= " WHERE ApplicationFieldName = " & SQLStr(oldFieldName)
        If Not ado.ExecNonQuery(s, Nothing, 30) Then
            UpdateError(New Exception(ado.ErrorMessage), DBRevisionNum, "Last SQL Query: " & s, ado)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Handles databases that still track their version in InterfaceDBInfo. It rejects versions
    ''' newer than the code and versions at 2.0 or lower, walks the flag counter from its stored
    ''' value up to the code's 12, and then writes the code version back into InterfaceDBInfo.
    ''' Returns True when there was nothing to do or every step succeeded.
    ''' </summary>
    Public Shared Function OldCheckUpdateDb(ByRef ado As HL7ADO, ByVal CurrentHospital As Hospital) As Boolean
        Dim s As String
        Dim dr As IDataReader = Nothing
        codeDataVersion.Major = 2
        codeDataVersion.Minor = 2
        codeDataVersion.Flags = 12

        ' Assigning the function name sets the value returned by any path that ends without an
        ' explicit Return.
        OldCheckUpdateDb = False

        ' Zeroing first means an empty InterfaceDBInfo leaves DataVersion at 0.0, which the 2.0.0
        ' check below rejects.
        With DataVersion
            .Major = 0
            .Minor = 0
            .Build = 0
            .Flags = 0
            .LastPurge = NDDateTime.NullDate
        End With

        'Get the current version of the interface database
        s = "SELECT TOP 1 * FROM InterfaceDBInfo"
        ' Sorting by MajorVersion and then MinorVersion, both descending, makes TOP 1 the highest
        ' version row when several have been inserted over time.
        s &= " ORDER BY MajorVersion DESC, MinorVersion DESC"

        Try
            If ado.ExecReader(dr, s, 30) Then
                If dr.Read Then
                    With DataVersion
                        .Major = DbInt(dr.Item("MajorVersion"))
                        .Minor = DbInt(dr.Item("MinorVersion"))
                        .Build = DbInt(dr.Item("Revision"))
                        .Flags = DbInt(dr.Item("Flags"))
                        .LastPurge = DbDate(dr.Item("LastPurge"))
                    End With
                End If
                ado.CloseReader(dr)
            End If
        Catch
            ' A missing InterfaceDBInfo table lands here. A warning is logged and False is
            ' returned, which also stops CheckUpdateDb.
            WriteToWindowsLog("Garvefen Interface", EventLogEntryType.Warning, "Could not read from InterfaceDBInfo.  This is likely because " +
"the interface is not at a new enough version.  Please try to upgrade to the newest version of the interface and try again")
            Return False
        Finally
            ado.CloseReader(dr)
        End Try

        ' And binds tighter than OrElse, so the third test reads as (same Major and same Minor)
        ' And higher Flags. For example, a stored 2.2 with Flags 13 against the code's 2.2 with
        ' Flags 12 is rejected as newer, while 2.2 with Flags 8 goes on to the 2.0.0 test.
        With DataVersion
            'Do we need to bump the version info?
            If .Major > codeDataVersion.Major OrElse _
               (.Major = codeDataVersion.Major AndAlso .Minor > codeDataVersion.Minor) OrElse _
               (.Major = codeDataVersion.Major AndAlso .Minor = codeDataVersion.Minor) And .Flags > codeDataVersion.Flags Then

                WriteToWindowsLog("Garvefen Interface", EventLogEntryType.Warning, "The database is at a newer version than this version of the " +
                                                                                   "Interface can handle.  Please upgrade the Interface and try again")
                Return False

                'earlier version of HL7 are not allowed past version 3.1.1 for 3.1.1 They MUST be be on the newest full Version before going to a dbupdate.
            ElseIf CurrentVersionLessThanOrEqualTo(2, 0, 0) Then
                ' Versions 2.0 and lower, including an empty table read as 0.0, are not upgraded
                ' here; they only produce this error entry and a False result.
                WriteToWindowsLog("Garvefen Interface", EventLogEntryType.Error, "ERROR: One or more databases are on interface version less than 2.0.0 and" & _
                                  " could not be upgraded or are on an old version of " + HL7ADO.ClientName + ".  Please update both the interface, " + HL7ADO.ClientName + " to the latest version and try again.")
                Return False
            End If
        End With

        'Check for an UpgradeFailure table
        s = "SELECT * FROM UpgradeFailure "
        ' This is the same blocking check as in CheckUpdateDb. It runs before any legacy step, so
        ' a database with a recorded failure gets no further changes.
        Try
            If ado.ExecReader(dr, s, 30) Then
                If dr.Read() Then
                    Dim err As String = SQLStr(dr(0))
                    WriteToWindowsLog("Garvefen Interface", EventLogEntryType.Warning, err)
                    Return False
                End If
                ado.CloseReader(dr)
            End If
        Catch
            'This error here is ok, we've rolled back our open query
        Finally
            ado.CloseReader(dr)
        End Try


        'Do direct Iso data update (note - should happen before the client-level updates, since the garvefen update might be needed for
        '  initialization (patient) data conversion)
        Dim lastUpdate As Long
        ' lastUpdate starts at the stored Flags and rises step by step. It is also the update
        ' number that UpdateError reports when a legacy step fails.
        lastUpdate = DataVersion.Flags

        ' Only 2.1 and 2.2 databases with Flags up to 12 reach the steps, because 2.0 and lower
        ' and anything newer than the code already returned above.
        If CurrentVersionLessThanOrEqualTo(2, 2, 0) Then
            ' When Flags already equals 12, the method returns True at once and skips both the
            ' steps and the InterfaceDBInfo write below.
            If lastUpdate = codeDataVersion.Flags Then 'Something is not right
                'do nothing so if it is not at the last version it can update
                Return True
            End If

            ' For example, a database with Flags 8 runs the map-name fix and moves to 9. Step 9
            ' adds UsedOnBirth, step 10 only advances the counter, and step 11 seeds VersionMatrix
            ' and drops InterfaceReference. The loop then stops at 12. Values 1 and 4 both jump to
            ' 5, and 0, 5, 6, 7 and 10 only advance the counter.
            While lastUpdate < codeDataVersion.Flags

                Select Case lastUpdate
                    Case 0
                        lastUpdate = 1
                    Case 1, 4
                        lastUpdate = 5
                    Case 5
                        lastUpdate = 6
                    Case 6
                        lastUpdate = 7
                    Case 7
                        lastUpdate = 8
                    Case 8 'This update only changes names to the default InterfaceMaps table, since Strings are unimportant, 
                        'I have left the names of the errors incorrect.  We do not change strings with these interface updates
                        Try
                            s = "UPDATE InterfaceMaps SET [name] = 'Admissions Inbound' WHERE ([name] = ' ADT Inbound')"
                            ' The results of these three renames are not checked; only an
                            ' exception fails this step.
                            ado.ExecNonQuery(s, Nothing, 30)

                            s = "UPDATE InterfaceMaps SET [name] = 'Labs Inbound' WHERE ([name] = ' ORU Inbound')"
                            ado.ExecNonQuery(s, Nothing, 30)

                            s = "UPDATE InterfaceMaps SET [name] = 'Notes Outbound' WHERE ([name] = ' MDM Outbound')"
                            ado.ExecNonQuery(s, Nothing, 30)
                        Catch ex As Exception
                            UpdateError(ex, lastUpdate, "Last SQL Query: " & s, ado)
                            Return False
                        End Try
                        lastUpdate = 9
                    Case 9
                        Try
                            If Not ado.FieldExists("InterfaceFieldsAvailable", "UsedOnBirth") Then
                                ' The Boolean from AddNewField is ignored here, so a False result
                                ' still lets the counter move to 10.
                                ado.AddNewField("InterfaceFieldsAvailable", "UsedOnBirth [bit] NULL", "UsedOnBirth bit NULL")
                            End If
                        Catch ex As Exception
                            UpdateError(ex, lastUpdate, "Last SQL Query: " & s, ado)
                            Return False
                        End Try
                        lastUpdate = 10
                    Case 10
                        lastUpdate = 11
                    Case 11 'Delete the old Interface Data and add an entry into the versionMatrix
                        Try
                            s = "INSERT INTO VersionMatrix (AppName, CurrRevision, NeoDataRequired, NNMRequired, HL7InterfaceRequired)"
                            ' Seeds the VersionMatrix row under the older name 'HL7Interface' with
                            ' CurrRevision 3861. GetDBRevision then finds it by that name and
                            ' renames it to 'HL7Interface3', and the main loop starts at its first
                            ' step, < 3862. Dropping InterfaceReference next keeps CheckUpdateDb
                            ' from entering this legacy path again.
                            s &= " VALUES (" & SQLStr("HL7Interface") & ",3861,3861,122,NULL)"
                            If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                UpdateError(New Exception(ado.ErrorMessage), lastUpdate, "Last SQL Query: " & s, ado)
                                Return False
                            End If

                            If ado.TableExist("InterfaceReference") Then
                                s = "DROP TABLE InterfaceReference"
                                If Not ado.ExecNonQuery(s, Nothing, 30) Then
                                    UpdateError(New Exception(ado.ErrorMessage), lastUpdate, "Last SQL Query: " & s, ado)
                                    Return False
                                End If
                            End If

                        Catch ex As Exception
                            UpdateError(ex, lastUpdate, "Last SQL Query: " & s, ado)
                            Return False
                        End Try
                        lastUpdate = 12

                End Select
            End While
        End If

        'Do a data version update -- if needed
        With DataVersion
            ' If the stored Major or Minor is below the code's 2.2, a new InterfaceDBInfo row with
            ' the code version is inserted. Otherwise, if the steps moved lastUpdate past the
            ' stored Flags, the existing 2.2 row gets Flags 12. Example: stored 2.1 with Flags 9
            ' inserts a 2.2 row, while stored 2.2 with Flags 9 updates the row in place.
            If (.Major < codeDataVersion.Major) Or _
               (.Major = codeDataVersion.Major And _
                .Minor < codeDataVersion.Minor) Then
                s = "INSERT INTO InterfaceDBInfo (MajorVersion, MinorVersion, Revision, Flags)"
                ' Revision is written from codeDataVersion.Build, which this class never assigns,
                ' so the value inserted is 0.
                s &= " VALUES (" & codeDataVersion.Major & ", " & codeDataVersion.Minor & ", " & codeDataVersion.Build & ", " & codeDataVersion.Flags & ")"
                If Not ado.ExecNonQuery(s, Nothing, 30) Then
                    'This means an error in at least 1 of the executes above
                    UpdateError(New Exception(ado.ErrorMessage), lastUpdate, "Last SQL Query: " & s, ado)
                    Return False
                End If
            ElseIf (.Flags < lastUpdate) Then
                s = "UPDATE InterfaceDBInfo"
                s &= " SET Flags = " & codeDataVersion.Flags & ", Revision = " & codeDataVersion.Build
                s &= " WHERE (MajorVersion = " & codeDataVersion.Major & ")"
                s &= "   AND (MinorVersion = " & codeDataVersion.Minor & ")"
                If Not ado.ExecNonQuery(s, Nothing, 30) Then
                    'This means an error in at least 1 of the executes above
                    UpdateError(New Exception(ado.ErrorMessage), lastUpdate, "Last SQL Query: " & s, ado)
                    Return False
                End If
            ElseIf .Build < codeDataVersion.Build Then
                s = "UPDATE InterfaceDBInfo"
                s &= " SET Revision = " & codeDataVersion.Build
                s &= " WHERE (MajorVersion = " & codeDataVersion.Major & ")"
                s &= "   AND (MinorVersion = " & codeDataVersion.Minor & ")"
                If Not ado.ExecNonQuery(s, Nothing, 30) Then
                    'This means an error in at least 1 of the executes above
                    UpdateError(New Exception(ado.ErrorMessage), lastUpdate, "Last SQL Query: " & s, ado)
                    Return False
                End If
            End If
        End With
        Return True

    End Function

    ''' <summary>Updates the VersionMatrix table to the given revision of the interface.</summary>
    Private Shared Function UpdateVersionMatrix(ByRef ado As HL7ADO, ByVal NewRevision As Integer) As Boolean
        ' Points CurrRevision of the 'HL7Interface3' row, the name GetDBRevision establishes, at
        ' the given revision; if no row has that name, the UPDATE changes nothing. CheckUpdateDb
        ' calls this after each step and once more with NewRevision, and ignores its result every
        ' time.
        Dim s As String = ""

        'THis function ia meant to just update the vern matrix table

        s = "UPDATE VersionMatrix"
        s &= " SET CurrRevision = " & SQLInt(NewRevision)
        s &= " WHERE AppName = " & SQLStr("HL7Interface3")
        'don't try to update if this doesn't work -- the version number check after this should handle properly informing the user
        If Not ado.ExecNonQuery(s, Nothing, 30) Then
            Return True ' the update of the last row by ID Number will correct this
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Sets NeoDataRequired and NNMRequired on the 'HL7Interface3' row. CheckUpdateDb calls this on
    ''' every pass that gets past the revision checks, with the same two constants used for the
    ''' update-history record, and ignores the result.
    ''' </summary>
    Private Shared Function UpdateInteropRequirements(ByRef ado As HL7ADO, ByVal NeodataRequired As Integer, ByVal NNMRequired As Integer) As Boolean
        Dim s As String = ""
        s = "UPDATE VersionMatrix"
        s &= " SET NeoDataRequired = " & SQLInt(NeodataRequired) & ", "
        s &= " NNMRequired = " & SQLInt(NNMRequired)
        s &= " WHERE AppName = " & SQLStr("HL7Interface3")

        If ado.ExecNonQuery(s, Nothing, 30) Then Return True
        Return False

    End Function

    ''' <summary>
    ''' Compares DataVersion with a target in Major, Minor, Flags order. Examples against (2, 2, 0):
    ''' a stored 2.1 with any Flags gives True, 1.9 gives True, and 2.3 gives False.
    ''' </summary>
    Private Shared Function CurrentVersionLessThanOrEqualTo(ByVal TMajor As Integer, ByVal TMinor As Integer, ByVal TFlags As Integer) As Boolean
        Dim retVal As Boolean = False

        'If datamajor is less than targetMajor Then 
        With DataVersion
            If .Major < TMajor Then 'if Db is less than return true
                retVal = True
            ElseIf (.Major = TMajor And .Minor <= TMinor) Then
                retVal = True
            ElseIf (.Major = TMajor And .Minor = TMinor And .Flags <= TFlags) Then
                retVal = True
            End If
        End With
        CurrentVersionLessThanOrEqualTo = retVal

    End Function

    ''' <summary>
    ''' Builds the message, logs it, and stores it in UpgradeFailure so that both UpgradeFailure
    ''' checks refuse later runs. The CREATE TABLE result is ignored, so an existing table simply
    ''' receives the new row. The SQL provider gets a varchar(2000) column and the other provider a
    ''' memo column. dbUpdateNumber is the revision or legacy flag reached before the failing step,
    ''' or -1. Any exception here is swallowed, so reporting never throws into the caller.
    ''' </summary>
    Private Shared Sub UpdateError(ByVal ex As Exception, ByVal dbUpdateNumber As Long, ByVal customText As String, ByRef ado As HL7ADO)
        Dim err As String = "An error occurred updating the database.  This is a CRITICAL error and should not have happened.  " & _
        "You should not continue until you have contacted Garvefen Technical Support via phone, fax, or email and reported this problem, along with the information below." & _
        vbNewLine & vbNewLine & "Exception: " & ex.ToString & vbNewLine & "Last Update Completed: " & dbUpdateNumber
        If customText <> "" Then
            err &= vbNewLine & vbNewLine & customText
        End If

        WriteToWindowsLog("Garvefen Interface", EventLogEntryType.Warning, err)

        Try
            Dim s As String
            If ado.IsSQLProvider Then
                s = "CREATE TABLE [dbo].[UpgradeFailure] ("
                s &= " err varchar(2000) NULL)"
            Else
                s = "CREATE TABLE UpgradeFailure ("
                s &= " err memo NULL)"
            End If
            ado.ExecNonQuery(s, Nothing, 30)

            s = "INSERT INTO UpgradeFailure (err)"
            ' Only on the SQL provider is the text cut to 2000 characters to fit the varchar(2000)
            ' column; the memo column takes the full text, and Left returns a shorter string
            ' whole.
            s &= " VALUES (" & SQLStr(If(ado.IsSQLProvider, Left(err, 2000), err)) & ")"
            ado.ExecNonQuery(s, Nothing, 30)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the current revision in VersionMatrix, first under 'HL7Interface3' and then under
    ''' the older 'HL7Interface' name, which it renames so later writes find it. Returns True only
    ''' when a numeric CurrRevision was found and, for the older row, the rename succeeded. If the
    ''' rename fails, DBRevision has already been set even though False is returned. Any exception
    ''' is logged and returns False.
    ''' </summary>
    Public Shared Function GetDBRevision(ByRef ado As HL7ADO, ByRef DBRevision As Integer) As Boolean
        Const AppName As String = "HL7Interface3"
        Dim Found As Boolean = False
        Dim s As String = ""
        Dim value As Object = New Object


        Try
            'The correct table is there use it old revision number errors
            If Not Found Then
                ' Found is always False at this point, so this first lookup always runs.
                s = "SELECT TOP 1 CurrRevision FROM VersionMatrix WHERE AppName = '" & AppName & "'"
                value = ado.ExecScalar(s, Nothing, 30)
                ' A missing row or a non-numeric value leaves Found False, so the older name is
                ' tried next.
                If value IsNot Nothing AndAlso IsNumeric(value) Then
                    DBRevision = DbInt(value)
                    Found = True
                End If
            End If
            'Maybe converting from the old name to the new?
            If Not Found Then
                s = "SELECT TOP 1 CurrRevision FROM VersionMatrix WHERE AppName = 'HL7Interface'"
                value = ado.ExecScalar(s, Nothing, 30)
                If value IsNot Nothing AndAlso IsNumeric(value) Then
                    DBRevision = DbInt(value)

                    s = "UPDATE VersionMatrix SET AppName = " & SQLStr(AppName) & " WHERE AppName = " & SQLStr("HL7Interface")
                    If ado.ExecNonQuery(s, Nothing, 30) Then
                        Found = True
                    Else
                        WriteToWindowsLog("Garvefen Interface", EventLogEntryType.Error, "Failed to convert HL7Interface to HL7Interface3 in the " &
                        "VersionMatrix Table. This is a CRITICAL error and should not have happened.  " & _
                        "You should not continue until you have contacted Garvefen Technical Support via phone, fax, or email and reported this problem.")
                    End If
                End If
            End If
        Catch e As Exception
            WriteToWindowsLog("Garvefen Interface", EventLogEntryType.Error, "Failed to find the CurrRevision for the HL7Interface from the " & _
            "VersionMatrix table. This is a CRITICAL error and should not have happened.  " & _
            "You should not continue until you have contacted Garvefen Technical Support " & _
            "via phone, fax, or email and reported this problem." & _
             vbNewLine + e.ToString())
            Return False
        End Try
        ' When neither name yields a number, this error is logged and False is returned;
        ' CheckUpdateDb then logs its own VersionMatrix message and stops.
        If Not Found Then
            WriteToWindowsLog("Garvefen Interface", EventLogEntryType.Error, "Could not find the HL7Interface's CurrRevision number from the " & _
                "VersionMatrix Table.  This is a CRITICAL error and should not have happened.  " & _
                "You should not continue until you have contacted Garvefen Technical Support via phone, fax, or email and reported this problem.")
            Return False
        Else
            Return True
        End If
    End Function

End Class
End Namespace
