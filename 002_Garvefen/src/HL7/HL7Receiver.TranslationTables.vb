' Translates codes from incoming HL7 result messages into local field names and tables, and builds
' the uniform error texts used while validating them. Each translate function reads from the
' in-memory ORUTranslationTables DataSet when it is loaded. The lab lookups fall back to a direct
' query, tried up to three times, and report through ByRef parameters and a Boolean result.
' ProcessConfigFiles runs as a polling loop: it re-reads the interface settings each refresh
' period and, when the LastORUTansTableUpdate setting is newer than its last reload, rebuilds that
' DataSet under _lockORUTransTables. On repeated query failure the message is stored in
' _errorMessage.
Imports System.Text
Imports System.Data
Imports System.Data.Common
Imports System.Xml

Namespace HL7
Partial Public Class HL7Receiver
    Implements IHL7Interface

#Region "Store Interface Settings"

#Region "Translation Table Members"


    ' For a more generic solution, there are many types of translations (such as ORU codes for specific lab types, etc.) These members will 
    ' accommodate those types.



#End Region


#Region "Translate Lab Table"
    ''' <summary>
    ''' Maps a foreign lab ID to a local field name, value, lab table and comment through
    ''' InterfaceLabNameTrans. LabNameID is both the lookup key on entry and the translated field
    ''' name on exit.
    ''' </summary>
    Private Function InterfaceTranslateTable(ByRef LabNameID As String, ByRef LabNameValue As String,
                                             ByRef LabTableOBR As String, ByRef Comment As String) As Boolean

        ' When the cached DataSet is loaded, no database access happens and the result is True
        ' even when no row matches.
        If Me.ORUTranslationTables IsNot Nothing Then
            ' Look up values in the ET
            Dim r() As DataRow = ORUTranslationTables.Tables("InterfaceLabNameTrans").Select("ForeignLabID = " & _
                                                                GenericADO.SQLStr(LabNameID))
            ' Because this is cleared before matching, a caller sees an empty LabNameID when
            ' nothing matched. LabNameValue, LabTableOBR and Comment keep whatever values they
            ' came in with.
            LabNameID = "" ' We will set it below if all is well.
            ' Only the first matching row is used on the cached path.
            If r.Count > 0 Then
                Dim LabTransRow As DataRow = r(0)

                LabNameID = GenericADO.DbStr(LabTransRow.Item("NeoDataFieldName"))
                LabNameValue = GenericADO.DbStr(LabTransRow.Item("NeoDataValue"))
                LabTableOBR = GenericADO.DbStr(LabTransRow.Item("LabTable"))
                Comment = GenericADO.DbStr(LabTransRow.Item("Comments"))

            End If
            Return True
        End If

        Dim ErrorMessageText As String = ""
        Dim dr As IDataReader = Nothing
        Dim SelectCommand As String = ""
        Dim ha As New HL7ADO(Me.ConnectionString)
        ' Each attempt either returns True after a successful query or records an error and tries
        ' again. Three failures end in False.
        For Attempt = 1 To 3
            Try
                SelectCommand = "SELECT * FROM InterfaceLabNameTrans WHERE " & _
                                        "ForeignLabID = " & _
                                        GenericADO.SQLStr(LabNameID)
                ' A failed ExecReader only records the message; control then passes through
                ' Finally into the next attempt.
                If Not ha.ExecReader(dr, SelectCommand, Me.DBCommandTimeout) Then
                    ErrorMessageText = "ERROR MESSAGE: 51" & vbCrLf &
                        DatabaseAccessError("Could not query the InterfaceLabNameTrans table.  The error was: " & ha.ErrorMessage)
                Else
                    ' Same reset as the cached path: an empty result means no translation row was
                    ' found.
                    LabNameID = "" ' We will set it below if all is well.
                    ' With several matching rows the last one read wins, whereas the cached path
                    ' keeps the first.
                    Do While dr.Read
                        LabNameID = GenericADO.DbStr(dr.Item("NeoDataFieldName"))
                        LabNameValue = GenericADO.DbStr(dr.Item("NeoDataValue"))
                        LabTableOBR = GenericADO.DbStr(dr.Item("LabTable"))
                        Comment = GenericADO.DbStr(dr.Item("Comments"))
                    Loop
                    ha.CloseReader(dr)
                    ' Returning from inside Try still runs the Finally block below.
                    Return True
                End If
            Catch ex As Exception
                ErrorMessageText = "ERROR MESSAGE: 52" & vbCrLf & DatabaseAccessError("Could not query the InterfaceLabNameTrans table.  The error was: " & ex.ToString)
            Finally
                ha.CloseReader(dr)
                ' Clearing the variable gives the next attempt's ExecReader an empty reader
                ' reference to fill.
                dr = Nothing
            End Try
        Next
        ' Only the message from the final attempt is kept for the caller.
        _errorMessage = ErrorMessageText
        Return False
    End Function
#End Region

#Region "Translate Birth Table"
    ''' <summary>
    ''' Decides whether a birth-data hospital code maps to a field in InterfaceBirthDataTrans.
    ''' HospCodeValid is False when the mapped NDField is empty or reads "ignore" in any case, e.g.
    ''' "Ignore" lowercases to "ignore" and so marks the code invalid.
    ''' </summary>
    Private Function TranslateTableBirthData(ByVal HospitalCode As String, ByRef HospCodeValid As Boolean, ByRef HospCodeField As String) As Boolean

        If Me.ORUTranslationTables IsNot Nothing Then
            ' Look up values in the ET
            Dim r() As DataRow = ORUTranslationTables.Tables("InterfaceBirthDataTrans").Select("HospCode = " &
                                                                GenericADO.SQLStr(HospitalCode))
            ' On the cached path HospCodeField is set on both branches, so the validity test below
            ' always sees this call's result.
            If r.Count > 0 Then
                Dim LabTransRow As DataRow = r(0)

                HospCodeField = GenericADO.DbStr(LabTransRow.Item("NDField"))

            Else
                HospCodeField = ""
            End If
            If String.IsNullOrEmpty(HospCodeField) Or HospCodeField.ToLower = "ignore" Then
                HospCodeValid = False
            Else
                HospCodeValid = True
            End If
            Return True
        End If

        ' Database fallback when the cached tables are not loaded; only the NDField column is
        ' fetched.
        Dim ha As New HL7ADO(Me.ConnectionString)
        Dim dr As IDataReader = Nothing
        Dim SelectCommand As String = ""
        Dim ErrorMessageText As String = ""

        ' HospCodeValTmp drives the validity test. When no row is read it stays empty, so
        ' HospCodeValid becomes False while HospCodeField keeps its incoming value, unlike the
        ' cached path, which sets it to "".
        Dim HospCodeValTmp As String = ""
        ' An exception or a failed query leads to another attempt. Every pass whose query succeeds
        ' returns True.
        For Attempt = 1 To 3
            Try
                SelectCommand = "SELECT NDField FROM InterfaceBirthDataTrans"
                ' 11/26/2010 ID 340 - just check for this hospCode at this level to clean up the execution of code a little.  If there are no hosp codes in the table, we never process birth.
                SelectCommand = SelectCommand & " WHERE HospCode = " & GenericADO.SQLStr(HospitalCode)
                If Not ha.ExecReader(dr, SelectCommand, Me.DBCommandTimeout) Then
                    ErrorMessageText = "ERROR MESSAGE: 61" & vbCrLf &
                            DatabaseAccessError("Could not query the InterfaceBirthDataTrans table.  The error was: " & ha.ErrorMessage)
                    ' On a failed query the connection is closed before moving to the next
                    ' attempt. Continue For still runs the Finally block.
                    ha.CloseConnection()
                    Continue For
                Else
                    ' If several rows share the hospital code, the last one read decides both
                    ' outputs.
                    Do While dr.Read
                        HospCodeValTmp = GenericADO.DbStr(dr.Item("NDField"))
                        HospCodeField = HospCodeValTmp
                    Loop
                    ha.CloseReader(dr)

                End If
                If HospCodeValTmp = "" OrElse HospCodeValTmp.ToLower = "ignore" Then
                    HospCodeValid = False
                Else
                    HospCodeValid = True
                End If
                ' Any pass whose query succeeds returns True, whether or not the code turned out
                ' valid.
                Return True
            Catch ex As Exception
                ErrorMessageText = "ERROR MESSAGE: 62" & vbCrLf & DatabaseAccessError("Could not query the LabNames table.  The error was: " & ex.ToString)
            Finally
                ha.CloseReader(dr)
                dr = Nothing
            End Try
        Next
        _errorMessage = ErrorMessageText
        Return False
    End Function
#End Region

#Region "Translate Daily Data Table"
    ''' <summary>
    ''' Reads only the cached InterfaceDailyDataTrans table and has no database fallback.
    ''' ProcessConfigFiles loads that table only when HL7ADO.IsNNM is False, so it must be present
    ''' before this is called.
    ''' </summary>
    Private Function TranslateTableDailyData(ByVal HospitalCode As String, ByRef HospCodeValid As Boolean, ByRef NDFieldName As String) As Boolean

        ' For highest performance, always read the DataSet, which must be loaded with the interface tables before
        ' The DataSet should always be used if it is available.  It simply reads in memory caches of the tables.
        Dim r() As DataRow = ORUTranslationTables.Tables("InterfaceDailyDataTrans").Select("HospCode = " &
                                                            GenericADO.SQLStr(HospitalCode))
        ' Any matching row marks the code valid, even one whose NDField is empty or "ignore". The
        ' birth and monitor lookups treat those values as invalid.
        If r.Count > 0 Then
            Dim LabTransRow As DataRow = r(0)
            NDFieldName = GenericADO.DbStr(LabTransRow.Item("NDField"))
            HospCodeValid = True
        Else
            NDFieldName = ""
            HospCodeValid = False
        End If

        ' The result is always True. Callers learn the outcome from HospCodeValid.
        Return True
    End Function
#End Region

#Region "Translate Daily Data Table for monitors"
    ''' <summary>
    ''' Maps a monitor hospital code to a local table and field through the cached
    ''' InterfaceMonitorTrans table. ProcessConfigFiles loads that table only when HL7ADO.IsNNM is
    ''' True.
    ''' </summary>
    Private Function TranslateTableMonitors(ByVal HospitalCode As String, ByRef HospCodeValid As Boolean, ByRef OurTableName As String, ByRef OurFieldName As String) As Boolean
        ' For highest performance, always read the DataSet, which must be loaded with the interface tables before
        ' The DataSet should always be used if it is available.  It simply reads in memory caches of the tables.
        Dim r() As DataRow = ORUTranslationTables.Tables("InterfaceMonitorTrans").Select("HospCode = " &
                                                            GenericADO.SQLStr(HospitalCode))
        ' The first matching row supplies both the table and field names.
        If r.Count > 0 Then
            Dim LabTransRow As DataRow = r(0)
            OurTableName = GenericADO.DbStr(LabTransRow.Item("OurTableName"))
            OurFieldName = GenericADO.DbStr(LabTransRow.Item("OurFieldName"))
        Else
            ' Without a match only the field name is cleared. OurTableName keeps its incoming
            ' value, and the empty field name makes the code invalid below.
            OurFieldName = ""
        End If
        'for monitors, if no name is found then ignore all OBX segments in the message.
        If String.IsNullOrEmpty(OurFieldName) Or OurFieldName.ToLower = "ignore" Then
            ' For example, an OurFieldName of "IGNORE" lowercases to "ignore" and marks the code
            ' invalid, so the message's OBX segments are skipped.
            HospCodeValid = False
        Else
            HospCodeValid = True
        End If
        Return True
    End Function
#End Region

#Region "Translate Table"
    ''' <summary>
    ''' Looks up a lab type in LabNames. LabNameValue receives the row's Comments column and
    ''' LabTableOBX its LabTable. IsBGType marks rows whose value selects a sub-type rather than
    ''' holding a result.
    ''' </summary>
    Private Function TranslateTable(ByRef LabType As String, ByRef LabNameValue As String, ByRef LabTableOBX As String, ByRef IsBGType As Boolean) As Boolean
        ' Look up values in the ET
        If Me.ORUTranslationTables IsNot Nothing Then
            Dim r() As DataRow = ORUTranslationTables.Tables("LabNames").Select("LabType = " & _
                                                                GenericADO.SQLStr(LabType))
            ' With no matching row none of the ByRef outputs are touched, yet the result is still
            ' True.
            If r.Count > 0 Then
                Dim LabTransRow As DataRow = r(0)
                ' OBX comments don't go into the value, they go into their own field.
                LabNameValue = GenericADO.DbStr(LabTransRow.Item("Comments"))
                LabTableOBX = GenericADO.DbStr(LabTransRow.Item("LabTable"))
                ' Matching is case-insensitive. IsBGType is True for a LabName of bgtype or
                ' dssource anywhere, for "type" only in frmbloodgas, and for "source" only in
                ' frmdrugscreen. For example, LabName "Type" with LabTable "frmDrugScreen" gives
                ' False.
                If GenericADO.DbStr(LabTransRow.Item("LabName")).ToLower = "bgtype" OrElse _
                    GenericADO.DbStr(LabTransRow.Item("LabName")).ToLower = "dssource" OrElse _
                    (GenericADO.DbStr(LabTransRow.Item("LabName")).ToLower = "type" And _
                     GenericADO.DbStr(LabTransRow.Item("LabTable")).ToLower = "frmbloodgas") OrElse _
                    (GenericADO.DbStr(LabTransRow.Item("LabName")).ToLower = "source" And _
                     GenericADO.DbStr(LabTransRow.Item("LabTable")).ToLower = "frmdrugscreen") Then
                    IsBGType = True
                Else
                    IsBGType = False
                End If
            End If
            Return True
        End If

        Dim dr As IDataReader = Nothing
        Dim SelectCommand As String = ""
        Dim ErrorMessageText As String = ""
        Dim ha As New HL7ADO(Me.ConnectionString)
        ' Same three-attempt pattern as InterfaceTranslateTable. A successful query returns True
        ' even when it reads no rows.
        For Attempt = 1 To 3
            Try
                SelectCommand = "SELECT * FROM LabNames WHERE " & _
                                        "LabType = " & _
                                        GenericADO.SQLStr(LabType)
                If Not ha.ExecReader(dr, SelectCommand, Me.DBCommandTimeout) Then
                    ErrorMessageText = "ERROR MESSAGE: 25" & vbCrLf & _
                        DatabaseAccessError("Could not query the LabNames table.  The error was: " & ha.ErrorMessage)
                Else
                    ' When several rows share the lab type, the last row read sets all three
                    ' outputs.
                    Do While dr.Read
                        ' OBX comments don't go into the value, they go into their own field.
                        LabNameValue = GenericADO.DbStr(dr.Item("Comments"))
                        LabTableOBX = GenericADO.DbStr(dr.Item("LabTable"))
                        If GenericADO.DbStr(dr.Item("LabName")).ToLower = "bgtype" OrElse _
                            GenericADO.DbStr(dr.Item("LabName")).ToLower = "dssource" OrElse _
                            (GenericADO.DbStr(dr.Item("LabName")).ToLower = "type" And _
                             GenericADO.DbStr(dr.Item("LabTable")).ToLower = "frmbloodgas") OrElse _
                            (GenericADO.DbStr(dr.Item("LabName")).ToLower = "source" And _
                             GenericADO.DbStr(dr.Item("LabTable")).ToLower = "frmdrugscreen") Then
                            IsBGType = True
                        Else
                            IsBGType = False
                        End If
                    Loop
                    ha.CloseReader(dr)
                    Return True
                End If
            Catch ex As Exception
                ErrorMessageText = "ERROR MESSAGE: 26" & vbCrLf &
                    DatabaseAccessError("Could not query the LabNames table.  The error was: " & ex.ToString)
            Finally
                ha.CloseReader(dr)
                dr = Nothing
            End Try
        Next
        ' Only the message from the last failed attempt is kept.
        _errorMessage = ErrorMessageText
        Return False
    End Function
#End Region

#End Region

#Region "Utilities"
    ''' <summary>
    ''' Decides whether an NTE or OBX node carries note text instead of a result. For birth data,
    ''' every NTE counts, and an OBX counts when its BTH-prefixed data type is TX and its hospital
    ''' code matches LabType. For other data, each kind counts only when UseNTEnotes or
    ''' UseOBXtextNotes is on.
    ''' </summary>
    Private Function IsAComment(ByVal message As HL7Message, ByRef OBXNode As System.Xml.XmlNode, ByVal LabType As String) As Boolean
        Dim IsBirthData As Boolean = message.TransmissionType = HL7Enumerations.TransmissionTypeEnum.BirthData
        ' A missing node is never a comment.
        If OBXNode Is Nothing Then Return False
        ' The node name is lowercased, so "NTE" and "nte" are treated alike. Any other node name
        ' falls through to False.
        Select Case OBXNode.Name.ToLower
            Case "nte"
                If IsBirthData OrElse UseNTEnotes Then
                    Return True
                End If
            Case "obx"
                If IsBirthData Then
                    If OBXNode.Item("BTHDataType") Is Nothing OrElse (
                                                        OBXNode.Item("BTHHospitalCode") Is Nothing) Then Return False ' Not enough info to evaluate.

                    ' Both sides are compared in lower case. For example, BTHDataType "TX" with
                    ' BTHHospitalCode "abc" and LabType "ABC" returns True.
                    If (OBXNode.Item("BTHDataType").InnerText.ToLower = "tx") AndAlso (
                                                        OBXNode.Item("BTHHospitalCode").InnerText.ToLower = LabType.ToLower) Then
                        Return True ' This tests for txt data that is an OBX for notes.
                    End If
                Else
                    If OBXNode.Item("DataType") Is Nothing OrElse (
                                                        OBXNode.Item("LabType") Is Nothing) Then Return False ' Not enough info to evaluate.

                    ' Besides the TX type and matching LabType, the UseOBXtextNotes setting must
                    ' also be on. Birth data skips that setting.
                    If (OBXNode.Item("DataType").InnerText.ToLower = "tx") AndAlso (
                                                        OBXNode.Item("LabType").InnerText.ToLower = LabType.ToLower) _
                                                        AndAlso UseOBXtextNotes Then
                        Return True ' This tests for txt data that is an OBX for notes.
                    End If
                End If

        End Select

        Return False

    End Function

    ''' <summary>
    ''' Used to create an error message for a value that was not in the acceptable set of values (such as lists or translate tables)
    ''' This technique for creating error messages for fields has the advantage of being very succinct and having all of the right components
    ''' to ensure consistency: include a published error code, name the field that had a problem, name the value in the field (very important
    ''' for users to see), and then explain what a valid value would be.
    ''' </summary>
    ''' <param name="FieldName"></param>
    ''' <param name="FieldValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ValidationError(ByVal FieldName As String, ByVal FieldValue As String) As String
        ' Substituting a visible label keeps the message from ending in nothing. For example,
        ' ("Sex", "") gives "Field: Sex contains an invalid value of: Empty String".
        If FieldValue = "" Then FieldValue = "Empty String"
        Return "Field: " & FieldName & " contains an invalid value of: " & FieldValue
    End Function

    ''' <summary>
    ''' Builds a length-violation message. When the minimum and maximum differ it states a range,
    ''' otherwise a single exact length. For example, ("MRN", 12, 1, 10) gives "Field: MRN has an
    ''' invalid length of: 12 (Must be between 1 and 10 characters long)".
    ''' </summary>
    Private Function FieldLengthError(ByVal FieldName As String, ByVal FieldLength As Integer,
                                    ByVal MinimumRange As Integer, ByVal MaximumRange As Integer) As String

        Dim StrLengthRange As String = ""
        ' Equal bounds mean only one length is allowed, so the exact-length wording is used.
        If MinimumRange <> MaximumRange Then
            ' Range of allowable lengths
            If MaximumRange = 1 Then
                StrLengthRange = " (Must be between " & MinimumRange.ToString & " and " & _
                    MaximumRange.ToString & " character long)"
            Else
                StrLengthRange = " (Must be between " & MinimumRange.ToString & " and " & _
                    MaximumRange.ToString & " characters long)"
            End If
        Else
            ' The singular "character" is chosen only when the maximum is 1. For example, (X, 3,
            ' 1, 1) ends "(Must be only 1 character long)".
            If MaximumRange = 1 Then
                StrLengthRange = " (Must be only " & MinimumRange.ToString & " character long)"
            Else
                StrLengthRange = " (Must be only " & MinimumRange.ToString & " characters long)"
            End If
        End If

        ' The & operator converts the integer FieldLength to text.
        Return "Field: " & FieldName & " has an invalid length of: " & FieldLength & StrLengthRange
    End Function

    ''' <summary>
    ''' Used when a datetime field cannot be converted into a date because the date is malformed.
    ''' </summary>
    ''' <param name="FieldName"></param>
    ''' <param name="FieldValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DateError(ByVal FieldName As String, ByVal FieldValue As String) As String
        ' Same empty-value substitution as ValidationError, so the message always names a value.
        If FieldValue = "" Then FieldValue = "Empty String"
        Return "Field: " & FieldName & " contains an invalid value of: " & FieldValue & _
            ", which cannot be converted to a date or is out of the range of allowable date values."
    End Function


    ''' <summary>
    ''' Used for a required element absent from a message, e.g. "PID" gives "Missing the required
    ''' element: PID".
    ''' </summary>
    Private Function MissingElementError(ByVal Element As String) As String
        Return "Missing the required element: " & Element
    End Function

    ''' <summary>
    ''' Used when an ADO database access error occurs.  We need to add an explanatory message to every database access error.
    ''' This is important, because without it its not clear what to do or who to contact.
    ''' </summary>
    ''' <param name="passErrorMessage"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DatabaseAccessError(ByVal passErrorMessage As String) As String
        ' Each line is appended with a line break. The Access-file advice is added only when
        ' HL7ADO.IsNNM is False, and a blank line separates the guidance from the passed-in error
        ' text.
        Dim sb As New StringBuilder
        sb.AppendLine("Could not open the " & HL7ADO.ClientName & " database. Make sure that the database is ")
        sb.AppendLine("accessible. If you are using SQL Server, then make sure the service ")
        sb.AppendLine("manager is running and there is a connection to the database.")
        If HL7ADO.IsNNM = False Then
            sb.AppendLine("If you are using the Access database, then make sure the Neodata.mdb file ")
            sb.AppendLine("has not been moved or deleted.")
        End If
        sb.AppendLine("")
        sb.AppendLine("The error was: " & passErrorMessage)
        Return sb.ToString
    End Function
#End Region

#Region "Interface Control"

    ''' <summary>
    ''' Runs as a long-lived loop on its own thread. Each pass tests the connection, applies every
    ''' interface setting, reloads the translation tables when needed, then sleeps. It returns False
    ''' after logging when a step fails. When the loop condition turns false it reaches its end
    ''' without a Return, so it yields the Boolean default False.
    ''' </summary>
    Friend Function ProcessConfigFiles() As Boolean
        Try
            ' Static locals keep their values across calls on this instance. A later call
            ' therefore reloads the tables only if the setting is newer than the last reload.
            Static LastUpdate As DateTime = DateTime.MinValue
            Static LastORUReload As DateTime = DateTime.MinValue
            Dim dba As New HL7ADO(Me.ConnectionString)
            ' The loop continues while the receiver is active, listening or starting, and not
            ' stopping. Each pass re-reads the settings.
            While Me.Active And (Me.Listening Or Me.isStarting) And Not Me.isStopping
                WriteLogEntry(System.Threading.Thread.CurrentThread.Name & ": " &
                                "Reading Config Now", HL7Enumerations.Logging.Full)


                ' A connection failure stops listening rather than retrying, because the settings
                ' and tables cannot be loaded.
                If Not dba.TestConnection() Then
                    WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": " &
                                    "Could not connect to database.  The Interface's settings will not be loaded for the receiver.")
                    Me.StopListening()
                    Return False
                End If

                Dim col As isoCollection(Of isoListItem) = dba.GetInterfaceSettings()

                If dba.HasError Then
                    WriteCriticalLogEntry("An ADO error occurred, could not read Interface Settings.  The error was: " & dba.ErrorMessage)
                    Me.StopListening()
                    Return False
                End If

                For Each interfaceSetting As isoListItem In col
                    ' Each item's Value is the setting key and Text its value. Malformed text
                    ' makes Convert throw, which the outer Catch turns into a stop of the whole
                    ' interface.
                    Select Case interfaceSetting.Value
                        Case "GarvefenADT"
                            ProcessADT = Convert.ToBoolean(interfaceSetting.Text)
                        Case "GarvefenLabs"

                            ProcessLabs = Convert.ToBoolean(interfaceSetting.Text)
                        Case "GarvefenMonitors"

                            ProcessMonitors = Convert.ToBoolean(interfaceSetting.Text)
                        Case "GarvefenMonitorHours"

                            MonitorDataPurgeHours = Convert.ToInt32(interfaceSetting.Text)
                        Case "GarvefenMonitorsAlsoLogSuccessful"
                            WriteSuccessfulMonitorsToInterfaceLog = Convert.ToBoolean(interfaceSetting.Text)
                        Case "GarvefenDailyInterface"
                            ProcessDaily = Convert.ToBoolean(interfaceSetting.Text)
                        Case "GarvefenDailyPurgeAfterHours"
                            DailyDataPurgeHours = Convert.ToInt32(interfaceSetting.Text)
                        Case "GarvefenDailyAlsoLogSuccess"
                            WriteSuccessfulDailyDataToInterfaceLog = Convert.ToBoolean(interfaceSetting.Text)
                        Case "GarvefenLabUseOBXTXNotes"
                            UseOBXtextNotes = Convert.ToBoolean(interfaceSetting.Text)
                        Case "GarvefenLabUseNTENotes"
                            UseNTEnotes = Convert.ToBoolean(interfaceSetting.Text)
                        Case "UseSecondaryID"
                            cfgUseSecondaryID = Convert.ToBoolean(interfaceSetting.Text)
                        Case "GarvefenBirthData"
                            ProcessBirth = Convert.ToBoolean(interfaceSetting.Text)
                        Case "GarvefenNicuDepartments"
                            ' Stored trimmed and uppercased, so later comparisons against it do
                            ' not depend on the case or spacing entered.
                            Me.GarvefenNicuDepartments = interfaceSetting.Text.Trim.ToUpper
                        Case "LastORUTansTableUpdate"
                            ' The key is matched exactly as spelled here. Its time decides whether
                            ' the cached tables are rebuilt below.
                            LastUpdate = Convert.ToDateTime(interfaceSetting.Text)
                    End Select
                Next

                ' For example, if the setting holds a time later than the last reload, the tables
                ' are refilled. LastORUReload is then set to the current time, so the same setting
                ' does not trigger another reload.
                If LastUpdate > LastORUReload Then
                    ' The whole rebuild happens inside _lockORUTransTables.
                    SyncLock _lockORUTransTables

                        ' A fresh DataSet replaces the previous one before filling. Each fill
                        ' below adds one named table to it.
                        _dsORUTranslationTables = New DataSet
                        ' Up to three fill attempts. A success exits early; the third failure
                        ' logs, stops listening and returns False, and SyncLock releases the lock
                        ' on the way out.
                        For Attempt = 1 To 3
                            ' Get all of the rows in the table.
                            If dba.CreateDaAndFillDs(Nothing, "SELECT * FROM LabNames", GenericADO.DaCommands.dacNone, True,
                            _dsORUTranslationTables, "LabNames", Nothing) Then
                                Exit For
                            End If
                            If Attempt >= 3 Then
                                WriteCriticalLogEntry("An ADO error occurred, could not read LabNames table.  The error was: " & dba.ErrorMessage)
                                Me.StopListening()
                                Return False
                            End If
                        Next

                        For Attempt = 1 To 3
                            ' Get all of the rows in the table.
                            If dba.CreateDaAndFillDs(Nothing, "SELECT * FROM InterfaceLabNameTrans", GenericADO.DaCommands.dacNone, True,
                            _dsORUTranslationTables, "InterfaceLabNameTrans", Nothing) Then
                                Exit For
                            End If
                            If Attempt >= 3 Then
                                WriteCriticalLogEntry("An ADO error occurred, could not read InterfaceLabNameTrans table.  The error was: " & dba.ErrorMessage)
                                Me.StopListening()
                                Return False
                            End If
                        Next

                        ' The monitor table is loaded only when IsNNM is True, and the birth and
                        ' daily tables only when it is False. This matches which translate
                        ' functions can find their table in the DataSet.
                        If HL7ADO.IsNNM Then
                            For Attempt = 1 To 3
                                ' Get all of the rows in the table.
                                If dba.CreateDaAndFillDs(Nothing, "SELECT * FROM InterfaceMonitorTrans", GenericADO.DaCommands.dacNone, True,
                                _dsORUTranslationTables, "InterfaceMonitorTrans", Nothing) Then
                                    Exit For
                                End If
                                If Attempt >= 3 Then
                                    WriteCriticalLogEntry("An ADO error occurred, could not read InterfaceMonitorTrans table.  The error was: " & dba.ErrorMessage)
                                    Me.StopListening()
                                    Return False
                                End If
                            Next
                        End If

                        If HL7ADO.IsNNM = False Then
                            For Attempt = 1 To 3
                                ' Get all of the rows in the table.
                                If dba.CreateDaAndFillDs(Nothing, "SELECT * FROM InterfaceBirthDataTrans", GenericADO.DaCommands.dacNone, True,
                                _dsORUTranslationTables, "InterfaceBirthDataTrans", Nothing) Then
                                    Exit For
                                End If
                                If Attempt >= 3 Then
                                    WriteCriticalLogEntry("An ADO error occurred, could not read InterfaceBirthDataTrans table.  The error was: " & dba.ErrorMessage)
                                    Me.StopListening()
                                    Return False
                                End If
                            Next

                        End If

                        If HL7ADO.IsNNM = False Then
                            For Attempt = 1 To 3
                                ' Get all of the rows in the table.
                                If dba.CreateDaAndFillDs(Nothing, "SELECT * FROM InterfaceDailyDataTrans", GenericADO.DaCommands.dacNone, True,
                                _dsORUTranslationTables, "InterfaceDailyDataTrans", Nothing) Then
                                    Exit For
                                End If
                                If Attempt >= 3 Then
                                    WriteCriticalLogEntry("An ADO error occurred, could not read InterfaceDailyDataTrans table.  The error was: " & dba.ErrorMessage)
                                    Me.StopListening()
                                    Return False
                                End If
                            Next

                        End If

                    End SyncLock
                    ' Recorded after the lock is released, and only when every fill succeeded,
                    ' since each failure returns earlier.
                    LastORUReload = DateTime.Now
                End If

                ' AppSettingsRefreshRate is in minutes. For example, 5 gives 5 * 60 * 1000 =
                ' 300000 milliseconds between passes.
                System.Threading.Thread.Sleep(Me.AppSettingsRefreshRate * 60 * 1000)
            End While
        Catch tae As System.Threading.ThreadAbortException
        Catch ex As Exception
            ' Unlike the earlier failures, which only stop listening, an unexpected exception
            ' stops the whole interface after logging the message.
            _errorMessage = ("An error occurred, could not read Interface Settings.  The error was: " & ex.ToString)
            WriteCriticalLogEntry(_errorMessage)
            Me.StopInterface()
            Return False
        End Try

    End Function

#End Region

End Class
End Namespace
