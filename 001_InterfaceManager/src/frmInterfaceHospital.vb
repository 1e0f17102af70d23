' Shows a dialog for adding, editing or copying an HL7 interface hospital, and saves it only after
' several checks pass. The checks are the license keys, a working database connection and a
' database schema revision above zero. On Save, the path depends on two values. When
' currentHospital is Nothing, a new Hospital is added to the configuration. When originalHospital
' is Nothing, the existing hospital is updated, and its maps are carried over if its database
' changed. Otherwise the settings, maps, receiver and transmitter values, and lab names are copied
' from originalHospital into currentHospital. The edit and copy paths then write the configuration
' file.
Imports Garvefen
Imports Garvefen.HL7
Imports Garvefen.HL7.helpers

Public Class frmInterfaceHospital
    ''' <summary>
    ''' The connection string this form works on. Load fills it with the decrypted value of the
    ''' hospital, the builder dialog replaces it, and Save tests it and assigns it to the hospital.
    ''' It stays empty for a hospital whose name ends in "(copy)" until a string is built.
    ''' </summary>
    Private currentConnectionString As String = ""
    ''' <summary>
    ''' When the caller sets this before Save, the edit branch becomes a copy. This hospital is then
    ''' the source of maps, XML node values and lab names, and the target is currentHospital.
    ''' </summary>
    Public originalHospital As Garvefen.HL7.Hospital = Nothing

    Private Sub frmInterfaceHospital_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'populate the form with the selected Hospital information
        If currentHospital IsNot Nothing Then
            txtHospitalName.Text = currentHospital.Name
            txtDailyDataLicenseKey.Text = currentHospital.DailyDataLicenseKey
            txtLicenseKey.Text = currentHospital.LicenseKey
            If currentHospital.Name.EndsWith("(copy)") = False Then   'we dont want to show the bogus copied connection string
                currentConnectionString = Garvefen.HL7.clsHL7Security.DecryptConnectionString(currentHospital.ConnectionString)
                txtConnectionString.Text = ProcessDBConnectionString(currentConnectionString)
            End If
        End If
        ' Hiding the daily data key only affects the display; Save still validates it whenever the
        ' text box is not empty.
        If Garvefen.HL7.HL7ADO.IsNNM Then
            txtDailyDataLicenseKey.Visible = False
            lblDailyDataLicenseKey.Visible = False
        Else
            txtDailyDataLicenseKey.Visible = True
            lblDailyDataLicenseKey.Visible = True
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' The key is checked against the hospital name as it is typed, so renaming a hospital
        ' needs a key that matches the new name.
        If clsHL7Security.ValidateLicenseKey(txtHospitalName.Text, txtLicenseKey.Text, clsHL7Security.LicenseTypeEnum.BaseInterface) = False Then
            MsgBox("Invalid License Key.  Please contact Garvefen Technical Support to obtain a license key.")
            Exit Sub
        End If
        ' An empty daily data key is allowed and skips validation; a non-empty one must match the
        ' name under the DailyDataInterface license type.
        If txtDailyDataLicenseKey.Text <> "" Then
            If clsHL7Security.ValidateLicenseKey(txtHospitalName.Text, txtDailyDataLicenseKey.Text, clsHL7Security.LicenseTypeEnum.DailyDataInterface) = False Then
                MsgBox("Invalid Daily Data License Key.  Please contact Garvefen Technical Support to obtain a license key.")
                Exit Sub
            End If
        End If
        ' Set on the HL7ADO type before the connection object below is built and tested.
        HL7ADO.TargetApplication = gTargetApplication

        Dim hl7db As New HL7ADO(currentConnectionString)
        Try
            ' A False result exits with the ErrorMessage of the object; an exception in any step
            ' of this Try block is reported the same way by the Catch below.
            Dim connectionOK As Boolean = hl7db.TestConnection
            If Not connectionOK Then
                MsgBox("Invalid Connection String.  Could not connect to database." & vbCrLf & vbCrLf & "The error was: " & hl7db.ErrorMessage & vbCrLf & "You must enter a valid connection string before saving this hospital.")
                Exit Sub
            Else
                ' The revision is read for the NNM or Neodata application, depending on IsNNM; any
                ' value of 0 or less counts as a database too old for the interface.
                If HL7ADO.IsNNM Then
                    If hl7db.GetAppCurrRevision(Garvefen.GarvefenAppsEnum.appNNM) <= 0 Then
                        MsgBox("The " & HL7ADO.ClientName & " database is not on a new enough version to accommodate the Garvefen Interface.  Please update to the latest " & HL7ADO.ClientName & " and try again.")
                        Exit Sub
                    End If
                Else
                    If hl7db.GetAppCurrRevision(Garvefen.GarvefenAppsEnum.appNeodata) <= 0 Then
                        MsgBox("The " & HL7ADO.ClientName & " database is not on a new enough version to accommodate the Garvefen Interface.  Please update to the latest " & HL7ADO.ClientName & " and try again.")
                        Exit Sub
                    End If
                End If
                ' Catches an error raised by the revision query itself. End stops the whole
                ' application at once, with no further handlers run.
                If hl7db.HasError Then
                    MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: " & hl7db.ErrorMessage & ".  This program will now end")
                    End
                End If
            End If
        Catch ex As Exception
            MsgBox("Invalid Connection String.  Could not connect to database." & vbCrLf & vbCrLf & "The error was: " & hl7db.ErrorMessage & vbCrLf & "You must enter a valid connection string before saving this hospital.")
            Exit Sub
        End Try


        ' The two branches share the checks above but differ in what they write: the add branch
        ' calls only AddToConfig, while the edit branch also calls Update or copies data and then
        ' saves the config file.
        If currentHospital Is Nothing Then    'adding a new hospital
            Dim newHospital As New Garvefen.HL7.Hospital
            newHospital.Name = txtHospitalName.Text
            newHospital.LicenseKey = txtLicenseKey.Text
            newHospital.DailyDataLicenseKey = txtDailyDataLicenseKey.Text
            newHospital.ConnectionString = currentConnectionString

            'warn the user but allow for multiple databases for 1 hospital
            For Each h As Hospital In hospitals
                ' Both strings are decrypted and lowercased before comparing, so a case-only
                ' difference still counts as a match. Each matching hospital gets its own Yes/No
                ' prompt, and any No aborts the save.
                If clsHL7Security.DecryptConnectionString(newHospital.ConnectionString).ToLower = clsHL7Security.DecryptConnectionString(h.ConnectionString).ToLower Then
                    Dim res As MsgBoxResult = MsgBox("This connection string is already in use by hospital: " & h.Name & ".  Are you sure you want to use this " & HL7ADO.ClientName & " database for more than 1 hospital?", MsgBoxStyle.YesNo)
                    If res = MsgBoxResult.No Then Exit Sub
                End If
            Next

            Try
                Me.Cursor = Cursors.WaitCursor
                ' The audit entry is written before AddToConfig, so an ADD is logged even when the
                ' add then fails with a duplicate name.
                Audit.AddLogEntry(newHospital.Name, "Hospital", "ADD")
                newHospital.AddToConfig()
                Me.Cursor = Cursors.Default

            Catch ex As DuplicateNameException
                Me.Cursor = Cursors.Default
                MsgBox(ex.Message)
                Exit Sub
            End Try

            ' Assigned only after a successful add, so a caller reading currentHospital after
            ' DialogResult OK gets the new hospital.
            currentHospital = newHospital

        Else   'editing the current hospital
            Dim hconnChanged As Boolean = False
            ' Kept before the field is overwritten, so maps can still be read from the old
            ' database below.
            Dim connStringOrig As String = currentHospital.ConnectionString

            ' Fields are assigned before the duplicate check, so a No answer exits with
            ' currentHospital already holding the edited values but nothing written by Update or
            ' SaveConfigFile.
            currentHospital.Name = txtHospitalName.Text
            currentHospital.LicenseKey = txtLicenseKey.Text
            currentHospital.DailyDataLicenseKey = txtDailyDataLicenseKey.Text
            If currentHospital.ConnectionString <> currentConnectionString Then hconnChanged = True
            currentHospital.ConnectionString = currentConnectionString

            'warn the user but allow for multiple databases for 1 hospital
            For Each h As Hospital In hospitals
                ' The hospital being edited is skipped by ID, so its own unchanged connection
                ' string never triggers the prompt.
                If currentHospital.HospitalID <> h.HospitalID Then
                    If clsHL7Security.DecryptConnectionString(currentHospital.ConnectionString).ToLower = clsHL7Security.DecryptConnectionString(h.ConnectionString).ToLower Then
                        Dim res As MsgBoxResult = MsgBox("This connection string is already in use by hospital: " & h.Name & ".  Are you sure you want to use this " & HL7ADO.ClientName & " database for more than 1 hospital?", MsgBoxStyle.YesNo)
                        If res = MsgBoxResult.No Then Exit Sub
                    End If
                End If
            Next

            Try
                ' Nothing means a plain edit; a set originalHospital means the copy path in the
                ' Else below.
                If originalHospital Is Nothing Then
                    Audit.AddLogEntry(currentHospital.Name, "Hospital", "EDIT")

                    If hconnChanged Then
                        'get the maps from the new database
                        Dim hl7Ado2 As New HL7ADO(currentHospital.ConnectionString)
                        ' Maps are first read from the new database, in case it already has maps
                        ' for this HospitalID.
                        Dim newMaps As isoCollection(Of HL7Map) = hl7Ado2.GetMaps(currentHospital.HospitalID, currentHospital.GetApplicationFields)
                        If hl7Ado2.HasError Then
                            MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: " & "" & "Maps cannot be retrieved from the copy from new database; the following error occurred: " & hl7Ado2.ErrorMessage & ".  This program will now end")
                            End
                        End If
                        Me.Cursor = Cursors.WaitCursor
                        ' Example: if the new database returns Nothing or a count of 0, every map
                        ' for this hospital is read from the old database and written into the new
                        ' one; if it returns 3 maps, nothing is copied.
                        If newMaps Is Nothing OrElse newMaps.Count <= 0 Then
                            'get the maps from the old database
                            Dim hl7AdoOld As New HL7ADO(connStringOrig)
                            Dim origMaps As isoCollection(Of HL7Map) = hl7AdoOld.GetMaps(currentHospital.HospitalID, currentHospital.GetApplicationFields)
                            If hl7AdoOld.HasError OrElse origMaps Is Nothing Then
                                Me.Cursor = Cursors.Default
                                MsgBox("A connection could not be established to the old database, so editing the hospital could not continue.")
                                Exit Sub
                            End If

                            'write the orig maps to the new database
                            For Each m As HL7Map In origMaps
                                ' Each map is pointed at this hospital and given MapID 0 before
                                ' SaveMap, so it is written without keeping the identifier it had
                                ' in the source.
                                m.HospitalId = currentHospital.HospitalID
                                m.MapID = 0
                                hl7Ado2.SaveMap(m)
                                If hl7Ado2.HasError Then
                                    Me.Cursor = Cursors.Default
                                    MsgBox("An unexpected error occurred trying to write to the new database (Error: " & hl7Ado2.ErrorMessage & ").  If you are using an MS Access database please ensure the database is not marked as ReadOnly.  If you are using SQL Server please ensure the SQL Server account has appropriate permissions to write to " & HL7ADO.ClientName & " database tables.  If that does not solve your problem please contact Garvefen Technical Support and report the following error: " & vbCrLf & hl7db.ErrorMessage & vbCrLf & vbCrLf & "This program will now end")
                                    End
                                End If
                            Next
                        End If
                    End If
                    ' Update runs after any map transfer, so the stored hospital only changes once
                    ' the new database holds its maps.
                    currentHospital.Update()
                    Me.Cursor = Cursors.Default
                Else  'we want to copy the settings from the origHospital to the current hospital
                    'set the focus on all the fields and write them to the current configuration - start with the receiver node
                    Audit.AddLogEntry(currentHospital.Name, "Hospital", "COPY", "From", originalHospital.Name, "")

                    ' The copied hospital is first added to the config and its destination
                    ' database validated; both must succeed before maps are saved for its
                    ' HospitalID.
                    If currentHospital.AddToConfig = False Then
                        MsgBox("An unexpected error occurred.  " & vbCrLf & "The interface was not able to add the new hospital to the configuration." & vbCrLf & "The error was:" & currentHospital.ErrorMessage & vbCrLf & vbCrLf & "This program will now end")
                        End
                    End If
                    If currentHospital.ValidateAndUpdateDatabase = False Then
                        MsgBox("An unexpected error occurred.  " & vbCrLf & "The interface was not able to update the destination database for the copied hospital." & vbCrLf & "The error was:" & currentHospital.ErrorMessage & vbCrLf & vbCrLf & "This program will now end")
                        End
                    End If

                    'get the maps from the origHospital and write them to the currentHospital
                    Dim origHospitalMaps As isoCollection(Of HL7Map) = (New HL7ADO(originalHospital.ConnectionString)).GetMaps(originalHospital.HospitalID, currentHospital.GetApplicationFields)
                    If hl7db.HasError Then
                        MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: " & vbCrLf & hl7db.ErrorMessage & vbCrLf & vbCrLf & "This program will now end")
                        End
                    End If
                    ' Nothing lets the copy continue without maps; an empty collection just runs
                    ' the loop zero times.
                    If origHospitalMaps Is Nothing Then
                        'continue su we can finish configuring the hospital
                        MsgBox("Maps could not be retrieved from the ""Copy From"" hospital to be copied to the new hospital.  The new hospital will be set up with default maps instead of the maps from the ""Copy From"" hospital")
                    Else
                        Me.Cursor = Cursors.WaitCursor
                        For Each m As HL7Map In origHospitalMaps
                            m.HospitalId = currentHospital.HospitalID
                            m.MapID = 0
                            ' Saved through hl7db, which was built on currentConnectionString, the
                            ' database of the target hospital.
                            hl7db.SaveMap(m)
                            If hl7db.HasError Then
                                Me.Cursor = Cursors.Default
                                MsgBox("An unexpected error occurred.  If you are using an MS Access database please ensure the database is not marked as ReadOnly.  If you are using SQL Server please ensure the SQL Server account has appropriate permissions to write to " & HL7ADO.ClientName & " database tables.  If that does not solve your problem please contact Garvefen Technical Support and report the following error: " & vbCrLf & hl7db.ErrorMessage & vbCrLf & "This program will now end")
                                End
                            End If
                        Next
                        Me.Cursor = Cursors.Default
                    End If

                    'Write all the values from origHospital to thisHospital
                    Me.Cursor = Cursors.WaitCursor
                    'write the files values of the origHospital to the currentHospital
                    Dim newXMLNode As Xml.XmlNode
                    Dim origXMLNode As Xml.XmlNode
                    Dim newTransmitterNode As Xml.XmlNode
                    ' Each child of the source receiver node is matched by name to the first child
                    ' of the same name in the target. Names missing in the target are skipped, and
                    ' ReceiverID keeps its own value.
                    For Each node As Xml.XmlNode In originalHospital.ReceiverNode.ChildNodes
                        newXMLNode = currentHospital.ReceiverNode.SelectSingleNode(node.Name)
                        If newXMLNode IsNot Nothing Then
                            Select Case newXMLNode.Name
                                Case "ReceiverID"
                                    'don't set the receiver ID
                                Case Else
                                    newXMLNode.InnerText = node.InnerText
                            End Select
                        End If
                    Next

                    ' Transmitter counts are brought level before copying. Example: with 3 in the
                    ' source and 1 in the target, the loop runs 1 To 2 and adds two. With the
                    ' target at 3 or more, the range is empty and nothing is added.
                    If currentHospital.TransmitterNodes Is Nothing Then
                        For i = 1 To originalHospital.TransmitterNodes.Count
                            currentHospital.AddTransmitterToConfig()
                        Next
                    Else
                        For i = 1 To originalHospital.TransmitterNodes.Count - currentHospital.TransmitterNodes.Count
                            currentHospital.AddTransmitterToConfig()
                        Next
                    End If

                    ' Transmitters are paired by position, index i to index i. As with the
                    ' receiver, only same-named child nodes are copied and TransmitterID is left
                    ' as it is.
                    For i As Integer = 0 To originalHospital.TransmitterNodes.Count - 1
                        origXMLNode = originalHospital.TransmitterNodes.Item(i)
                        newTransmitterNode = currentHospital.TransmitterNodes.Item(i)
                        For Each node As Xml.XmlNode In origXMLNode.ChildNodes
                            newXMLNode = newTransmitterNode.SelectSingleNode(node.Name)
                            If newXMLNode IsNot Nothing Then
                                Select Case newXMLNode.Name
                                    Case "TransmitterID"
                                        'don't set the transmitter ID
                                    Case Else
                                        newXMLNode.InnerText = node.InnerText
                                End Select
                            End If
                        Next
                    Next

                    'update the LabName
                    Try
                        ' Lab names are carried from the source database to the target. Any
                        ' exception here ends the program after showing its full text.
                        HL7ADO.LoadHospitalLabNames(originalHospital.ConnectionString, currentHospital.ConnectionString)
                    Catch ex As Exception
                        Me.Cursor = Cursors.Default
                        MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: " & ex.ToString & ".  This program will now end")
                        End
                    End Try
                End If

                'write the XML file - all the hospital information and the comm ports
                Dim lErrMessage As String = ""
                ' Writes the config file for both the edit and the copy path, after every
                ' in-memory change above. A failure keeps the dialog open with the returned
                ' message.
                If Not Config.SaveConfigFile(lErrMessage) Then
                    Me.Cursor = Cursors.Default
                    MsgBox(lErrMessage)
                    Exit Sub
                End If
            Catch ex As DuplicateNameException
                Me.Cursor = Cursors.Default
                MsgBox(ex.Message)
                Exit Sub
            End Try

        End If

        Me.Cursor = Cursors.Default
        ' Setting OK before Close lets the caller tell a completed save from Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds a version 2.3 map for one transmission type from the default map of the hospital and
    ''' saves it to the database of that hospital. Any failure ends the program.
    ''' </summary>
    Private Sub CreateMap(ByVal transType As HL7Enumerations.TransmissionTypeEnum, ByVal cHospital As Hospital)
        Dim db As New HL7ADO(clsHL7Security.DecryptConnectionString(cHospital.ConnectionString))

        ' Nothing here means no 2.3 default exists for this type. That case is handled below only
        ' after HasError is checked.
        Dim dMap As HL7Map = cHospital.GetDefaultMap(transType, "2.3")
        If db.HasError Then
            MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: " & db.ErrorMessage & ".  This program will now end")
            End
        End If
        If dMap Is Nothing Then
            MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: " & "Default Map for " & System.Enum.GetName(GetType(HL7Enumerations.TransmissionTypeEnum), transType) & " 2.3 could not be found.  This program will now end")
            End
        End If

        Dim newMap As New HL7Map
        newMap.HL7Version = "2.3"
        newMap.HospitalId = cHospital.HospitalID
        newMap.TransmissionType = transType
        newMap.Name = dMap.Name
        newMap.Direction = dMap.Direction
        newMap.SegmentList = dMap.SegmentList

        Dim newMapLine As HL7MapLine
        For Each dMapLine As HL7MapLine In dMap.MapLines
            ' Lines are matched by OutputFieldName. If a name repeats in the default map, the
            ' later line overwrites the position fields of the earlier one instead of adding a
            ' second line.
            newMapLine = newMap.MapLines.FindObject("OutputFieldName='" & dMapLine.OutputFieldName & "'")
            If newMapLine Is Nothing Then
                newMapLine = New HL7MapLine
                newMapLine.MapID = newMap.MapID
                newMapLine.OutputFieldName = dMapLine.OutputFieldName
                newMapLine.Segment = dMapLine.Segment
                newMapLine.Field = dMapLine.Field
                newMapLine.Component = dMapLine.Component
                newMapLine.SubComponent = dMapLine.SubComponent
                newMapLine.AttributeString = dMapLine.AttributeString

                newMap.MapLines.Add(newMapLine)
            Else
                newMapLine.Segment = dMapLine.Segment
                newMapLine.Field = dMapLine.Field
                newMapLine.Component = dMapLine.Component
                newMapLine.SubComponent = dMapLine.SubComponent
                newMapLine.AttributeString = dMapLine.AttributeString
            End If
        Next

        'save the map
        db.SaveMap(newMap)
        ' SaveMap reports failure through HasError rather than an exception, so the flag is
        ' checked right after the call.
        If db.HasError Then
            MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: " & db.ErrorMessage & ".  This program will now end")
            End
        End If
    End Sub

    Private Sub cmdConnectionString_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnectionString.Click
        ' The builder starts from the current string, so editing refines the existing connection
        ' instead of starting empty.
        frmBuildConnectionString.connectionString = currentConnectionString
        If frmBuildConnectionString.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Only an OK result replaces the working string; the text box shows it as processed by
            ' ProcessDBConnectionString.
            currentConnectionString = frmBuildConnectionString.connectionString
            txtConnectionString.Text = ProcessDBConnectionString(currentConnectionString)
        End If
        ' Disposed whatever the dialog result, so the next click gets a fresh builder form.
        frmBuildConnectionString.Dispose()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Nothing is written on Cancel, but a prior Save that exited early may already have
        ' changed the fields of currentHospital in memory.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' Opens the Interface_Hospital_Form.htm topic in the help file named by gHelpFileName.
        Help.ShowHelp(Me, gHelpFileName, HelpNavigator.Topic, "Interface_Hospital_Form.htm")
    End Sub

End Class
