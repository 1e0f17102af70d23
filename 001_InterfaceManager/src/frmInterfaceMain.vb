''' <summary>
''' Main window of an administration tool for an HL7 interface: it loads hospital entries from the
''' XML configuration, lets a logged-in user add, copy, edit, delete and configure them, and
''' controls the Windows service that runs the interface. Load reads the configuration through
''' OpenConfigFile and builds a remoting proxy, hManager, to the running process; Shown then asks
''' for a login. Most hospital actions put their target in the shared currentHospital before opening
''' a child dialog and clear it afterwards. Those that change a hospital reload the configuration
''' and notify hManager, and the add and copy actions rebuild the proxy once if that call fails. A
''' timer drives cmdQuery_Click to keep the service status and the Start/Stop button current.
''' </summary>
Public Class frmInterfaceMain
    Private Sub frmInterfaceMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Check the version of the files and display it on start
        Dim VersionInfo As FileVersionInfo = Nothing

        ' The executing assembly's path gives this program's file version and, by substituting the
        ' file name, the path of the class library beside it.
        Dim appname As String = System.Reflection.Assembly.GetExecutingAssembly().Location
        VersionInfo = FileVersionInfo.GetVersionInfo(appname)
        Me.lblVersion.Text = "Interface Version " & VersionInfo.FileVersion.ToString
        Try
            ' The path is lowercased before Replace, so the name matches whatever case it has on
            ' disk. If the resulting file is missing or has no version, the exception is swallowed
            ' and the label keeps only the first line.
            VersionInfo = FileVersionInfo.GetVersionInfo(appname.ToLower.Replace("interfacemanager.exe", "garvefenclasslibrary.dll"))
            Me.lblVersion.Text &= vbCrLf & "ICL Version: " & VersionInfo.FileVersion.ToString
        Catch ex As Exception

        End Try


        ' This is the default help file, set before OpenConfigFile, which replaces it according to
        ' the configured target application and the first hospital.
        gHelpFileName = AppDomain.CurrentDomain.BaseDirectory & "NeoData.chm"

        ' OpenConfigFile ends the program itself when the configuration cannot be loaded and
        ' otherwise returns True, so this branch is not reached by the shown code paths.
        If Not OpenConfigFile() Then
            MsgBox("There was a problem loading the configuration file.  This should not have happened.  Please try reinstalling the interface or contact Garvefen Technical Support for further instructions.  This program will now end.")
            End
        End If

        Try
            ' Remoting settings come from remoting.config beside the executable, and every later
            ' hospital call goes through the proxy in hManager. On failure only the receiver and
            ' transmitter configuration buttons are disabled; the add, copy and status handlers
            ' try to build the proxy again themselves.
            System.Runtime.Remoting.RemotingConfiguration.Configure(AppDomain.CurrentDomain.BaseDirectory & "remoting.config", False)
            hManager = DirectCast(Garvefen.RemotingHelper.CreateProxy(GetType(Garvefen.HL7.IHospitalManager)), Garvefen.HL7.IHospitalManager)
        Catch ex As Exception
            MsgBox("The Interface Process does not appear to be running or a firewall is blocking access to Port 1999.  You will still be able to perform configuration functions, but you will not be able to Start, Stop, or check status on receivers or transmitters.")
            cmdConfigureReceiver.Enabled = False
            cmdConfigureTransmitters.Enabled = False
        End Try


        ' gTargetApplication was set by OpenConfigFile; any other enum value leaves the designer's
        ' caption in place.
        Select Case gTargetApplication
            Case Garvefen.GarvefenAppsEnum.appNeodata
                Me.Text = "NeoData Interface Manager"
            Case Garvefen.GarvefenAppsEnum.appNNM
                Me.Text = "NNM Interface Manager"
        End Select
        noPageTitle.Text = Me.Text
    End Sub

    ''' <summary>
    ''' This runs on every close, including the close forced by a failed or cancelled login in the
    ''' Shown handler, so a LOGOUT entry is written even without a successful login.
    ''' </summary>
    Private Sub frmInterfaceMain_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Audit.AddLogEntry("", "Interface Manager", "LOGOUT")
    End Sub

    ''' <summary>
    ''' Login happens after the form is displayed, so the configuration and proxy setup in Load have
    ''' already run. Any result other than OK closes the main window.
    ''' </summary>
    Private Sub frmInterfaceMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim frm As New frmLogin
        If frm.ShowDialog <> Windows.Forms.DialogResult.OK Then Me.Close()
    End Sub


    ''' <summary>
    ''' Reloads the configuration into shared state: target application, help file name, service
    ''' name, the hospitals list with its XML nodes in hospitalConfigs, and the hospitals combo box.
    ''' Hospital actions call it again after a change so the list matches the file. A load failure
    ''' shows the message and ends the process, so every return is True.
    ''' </summary>
    Private Function OpenConfigFile() As Boolean
        Dim msg As String = ""

        If Not Garvefen.HL7.Config.LoadConfigFile(msg) Then
            MsgBox(msg)
            End
        End If

        Try
            ' TargetApplication 1 selects the first application and 2 the second. Any other
            ' number, a missing node or non-numeric text falls back to the first. For example, the
            ' text "2" gives the second help file and appNNM.
            Select Case CInt(Garvefen.HL7.Config.configFile.FirstChild.SelectSingleNode("TargetApplication").InnerText)
                Case 1
                    gHelpFileName = AppDomain.CurrentDomain.BaseDirectory & "NeoData.chm"
                    gTargetApplication = Garvefen.GarvefenAppsEnum.appNeodata
                Case 2
                    gHelpFileName = AppDomain.CurrentDomain.BaseDirectory & "neonatal_notes_manager.chm"
                    gTargetApplication = Garvefen.GarvefenAppsEnum.appNNM
                Case Else
                    gHelpFileName = AppDomain.CurrentDomain.BaseDirectory & "NeoData.chm"
                    gTargetApplication = Garvefen.GarvefenAppsEnum.appNeodata
            End Select
        Catch ex As Exception
            gHelpFileName = AppDomain.CurrentDomain.BaseDirectory & "NeoData.chm"
            gTargetApplication = Garvefen.GarvefenAppsEnum.appNeodata
        End Try
        ' The data layer reads the target application from this shared property;
        ' cmdDeleteHospital_Click relies on it to decide which outbound tables to update.
        Garvefen.HL7.HL7ADO.TargetApplication = gTargetApplication

        ' Clearing first keeps repeated calls from duplicating hospitals; one Hospital is built
        ' from each Hospital element under the root.
        hospitals.Clear()

        hospitalConfigs = Garvefen.HL7.Config.configFile.FirstChild.SelectNodes("Hospital")
        If Not hospitalConfigs Is Nothing Then
            For Each hospitalConfig As Xml.XmlNode In hospitalConfigs
                Dim newHospital As New Garvefen.HL7.Hospital(hospitalConfig)
                hospitals.Add(newHospital)
            Next
        End If

        ' A default service name is chosen by application and given to the controller now. A
        ' ServiceName element, when present, then overrides gServiceName. cmdQuery_Click copies
        ' gServiceName into the controller on every status check, so the override takes effect at
        ' the first query.
        If gTargetApplication = Garvefen.GarvefenAppsEnum.appNeodata Then
            gServiceName = "Garvefen Interface Processor"
        Else
            gServiceName = "Garvefen NNM Interface Processor"
        End If
        processController.ServiceName = gServiceName


        ' A missing ServiceName element makes InnerText throw, which is ignored, keeping the
        ' default above.
        Try
            gServiceName = Garvefen.HL7.Config.configFile.FirstChild.SelectSingleNode("ServiceName").InnerText
        Catch ex As Exception

        End Try


        ' The combo box holds the Hospital objects themselves, so the action handlers use
        ' SelectedItem directly as currentHospital.
        cmbHospitals.Items.Clear()
        For Each hospital In hospitals
            cmbHospitals.Items.Add(hospital)
        Next
        If cmbHospitals.Items.Count > 0 Then
            cmbHospitals.SelectedIndex = 0
            ' The help file finally follows the first hospital's IsNNM flag, overriding the choice
            ' made from TargetApplication; selecting another hospital changes it again.
            If hospitals(0).IsNNM Then
                gHelpFileName = AppDomain.CurrentDomain.BaseDirectory & "neonatal_notes_manager.chm"
            Else
                gHelpFileName = AppDomain.CurrentDomain.BaseDirectory & "NeoData.chm"
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Stops the service, polls until it reports Stopped, then starts it again, refreshing the
    ''' status display at each stage. Polling gives up after five seconds. If the service stops
    ''' after three seconds, it is restarted; if it is still stopping at five, the user is told to
    ''' start it by hand and no Start is issued.
    ''' </summary>
    Private Sub RestartService(ByVal sender As Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor

        processController.Stop()
        cmdQuery_Click(sender, e)
        Dim Timeout As Date = Now
        ' ServiceController keeps its status values until Refresh is called, so each pass
        ' refreshes before the next comparison.
        While processController.Status <> ServiceProcess.ServiceControllerStatus.Stopped
            processController.Refresh()
            If Timeout.AddSeconds(5) <= Now Then
                Cursor.Current = Cursors.Default
                MsgBox("A timeout occurred attempting to restart the process. The process has taken longer than expected to stop.  Once the process has stopped you will need to start it manually using the Start button in the bottom left corner of the screen under the Windows Service heading.")
                cmdQuery_Click(sender, e)
                Exit Sub
            End If
        End While

        processController.Start()
        cmdQuery_Click(sender, e)

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A new hospital is entered in frmInterfaceHospital with currentHospital set to Nothing. After
    ''' OK, its ID is read from currentHospital and sent to the running process. If the process
    ''' cannot be reached even with a new proxy, the configuration change stands and the process is
    ''' not told.
    ''' </summary>
    Private Sub cmdAddHospital_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddHospital.Click
        ' Each action that changes the configuration first runs TestConfigFilePermissions and
        ' returns when it fails.
        If Not TestConfigFilePermissions() Then Return

        If cmdStartStopService.Text = "Start" Then
        End If
        currentHospital = Nothing

        ' frmInterfaceHospital is used through its default instance here; the Dispose below makes
        ' the next use create a fresh form.
        If frmInterfaceHospital.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            ' Reloading before notifying the process keeps the combo box and the hospitals list in
            ' step with the file.
            OpenConfigFile()
            Try
                hManager.LoadNewHospital(currentHospital.HospitalID)
            Catch ex As Exception
                Try
                    ' The first call can fail if the proxy no longer reaches the process. One new
                    ' proxy and one retry are tried, and a second failure is ignored.
                    hManager = DirectCast(Garvefen.RemotingHelper.CreateProxy(GetType(Garvefen.HL7.IHospitalManager)), Garvefen.HL7.IHospitalManager)
                    hManager.LoadNewHospital(currentHospital.HospitalID)
                Catch exx As Exception

                End Try
            End Try
            Me.Cursor = Cursors.Default
        End If
        frmInterfaceHospital.Dispose()
        currentHospital = Nothing
    End Sub

    Private Sub cmdEditHospital_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditHospital.Click
        If Not TestConfigFilePermissions() Then Return
        If cmbHospitals.SelectedIndex = -1 Then
            MsgBox("You must first select a hospital to edit.")
            Exit Sub
        End If

        ' The warning is shown only when the button reads Stop, that is while the service is
        ' running or starting; when it reads Start, no question is asked.
        If cmdStartStopService.Text = "Start" Then
        ElseIf MsgBox("WARNING: After editing an existing hospital, any currently running receivers or transmitters associated with this hospital will need to be restarted. You will be prompted to restart them after editing the existing hospital. Would you like to continue?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
            Exit Sub
        End If

        currentHospital = cmbHospitals.SelectedItem

        Dim DlgResult As DialogResult = frmInterfaceHospital.ShowDialog
        frmInterfaceHospital.Dispose()
        ' Any result other than Cancel counts as a change, so the configuration is reloaded and
        ' the process is asked to reload this hospital. A failure of that call is ignored without
        ' a retry.
        If DlgResult <> Windows.Forms.DialogResult.Cancel Then
            OpenConfigFile()
            Me.Cursor = Cursors.WaitCursor
            Try
                hManager.ReloadHospital(currentHospital.HospitalID)
            Catch ex As Exception

            End Try
            Me.Cursor = Cursors.Default
        End If
        currentHospital = Nothing

    End Sub

    ''' <summary>
    ''' The receiver dialog works on the hospital in currentHospital, which is set here and cleared
    ''' after the dialog is disposed.
    ''' </summary>
    Private Sub cmdConfigureReceiver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConfigureReceiver.Click
        If Not TestConfigFilePermissions() Then Return
        If cmbHospitals.SelectedIndex = -1 Then
            MsgBox("You must first select a hospital.")
            Exit Sub
        End If

        currentHospital = cmbHospitals.SelectedItem

        frmConfigureReceiver.ShowDialog()
        frmConfigureReceiver.Dispose()
        currentHospital = Nothing
    End Sub

    Private Sub cmdConfigureTransmitters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConfigureTransmitters.Click
        If Not TestConfigFilePermissions() Then Return
        If cmbHospitals.SelectedIndex = -1 Then
            MsgBox("You must first select a hospital.")
            Exit Sub
        End If

        ' Unlike the receiver dialog, the transmitter dialog is a new instance each time.
        Dim txForm As New frmManageTransmitters

        currentHospital = cmbHospitals.SelectedItem

        txForm.ShowDialog()
        txForm.Dispose()
        currentHospital = Nothing
    End Sub

    Private Sub cmdBackupConfigFile_Click(sender As System.Object, e As System.EventArgs) Handles cmdBackupConfigFile.Click
        Dim SaveDlg As New SaveFileDialog()
        SaveDlg.CheckPathExists = True
        SaveDlg.AddExtension = True
        SaveDlg.DefaultExt = ".cfg"
        SaveDlg.Title = "Copy Configuration File"
        SaveDlg.Filter = "Config Files (*.cfg)|*.cfg"
        If SaveDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The paths are compared as exact strings, which stops the backup from copying the
            ' configuration file onto itself.
            If Garvefen.HL7.Config.GetConfigFilePath = SaveDlg.FileName Then
                MsgBox("You can not overwrite the existing file.")
                Exit Sub
            End If
            ' If the config file does not exist, nothing is copied and no message is shown. An
            ' existing target file is replaced, as the save dialog has asked.
            Dim fi As New IO.FileInfo(Garvefen.HL7.Config.GetConfigFilePath)
            If fi.Exists Then
                fi.CopyTo(SaveDlg.FileName, True)
                MsgBox("Copy completed successfully.")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the receiver window for the selected hospital, in full mode only when the process
    ''' reports the hospital as initialized. An invalid hospital is refused outright. An unreachable
    ''' process or an uninitialized hospital gives log-view-only mode.
    ''' </summary>
    Private Sub cmdReceiverStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReceiverStatus.Click
        If cmbHospitals.SelectedIndex = -1 Then
            MsgBox("You must first select a hospital.")
            Exit Sub
        End If

        currentHospital = cmbHospitals.SelectedItem

        If Not currentHospital.IsValid Then
            MsgBox("This hospital's receiver cannot be started due to the following error: " & vbCrLf & vbCrLf & currentHospital.IsValidReason & "." & vbCrLf & vbCrLf & "Attempting to restart the service and interface manager may correct this problem.  Please contact Garvefen if this problem continues to occur.")
            currentHospital = Nothing
            Exit Sub
        End If


        Me.Cursor = Cursors.WaitCursor
        Dim hospitalInit As Boolean = False
        Try
            ' As in the add and copy handlers, there is one retry with a fresh proxy. If both
            ' calls fail, the window opens in log-view-only mode and the handler returns from
            ' inside the Catch.
            hospitalInit = hManager.IsHospitalInitialized(currentHospital.HospitalID)
        Catch ex As Exception
            Try
                hManager = DirectCast(Garvefen.RemotingHelper.CreateProxy(GetType(Garvefen.HL7.IHospitalManager)), Garvefen.HL7.IHospitalManager)
                hospitalInit = hManager.IsHospitalInitialized(currentHospital.HospitalID)
            Catch exx As Exception
                Me.Cursor = Cursors.Default
                MsgBox("The Interface Process is not currently running or a firewall is blocking access." & vbCrLf & vbCrLf & "This screen will load in 'log view only' mode; you will not be able to start or stop the receiver, " &
                   "and you will not have access to realtime logging, but you will be able to view historic logs.")
                Dim frm = New frmReceiverMain
                frm.LogViewOnly = True
                frm.ShowDialog()
                frm.Dispose()
                currentHospital = Nothing
                Exit Sub
            End Try
        End Try
        Me.Cursor = Cursors.Default

        If Not hospitalInit Then
            MsgBox("The selected hospital has not been initialized yet on the Interface Process." & vbCrLf & vbCrLf & "This screen will load in 'log view only' mode; you will not be able to start or stop the receiver, " &
                   "and you will not have access to realtime logging, but you will be able to view historic logs.")
        End If

        Dim frmTest = New frmReceiverMain
        ' hospitalInit False means the process answered but does not have this hospital loaded, so
        ' the window is limited to historic logs.
        frmTest.LogViewOnly = Not hospitalInit
        frmTest.ShowDialog()
        frmTest.Dispose()

        currentHospital = Nothing

    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' The help file name decides the topic: a path containing the first application's help
        ' file name gets the first topic, and every other file gets the second.
        If InStr(gHelpFileName, "NeoData.chm") > 0 Then
            Help.ShowHelp(Me, gHelpFileName, HelpNavigator.Topic, "NeoData_Interface_Manager_Form.htm")
        Else
            Help.ShowHelp(Me, gHelpFileName, HelpNavigator.Topic, "NNM_Interface_Manager_Form.htm")
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected hospital into a new Hospital that takes its name with " (copy)" appended
    ''' and both license keys. Other settings are left to frmInterfaceHospital, which receives the
    ''' source in originalHospital. For a hospital named Ward A, the copy starts as "Ward A (copy)".
    ''' </summary>
    Private Sub cmdCopyHospital_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopyHospital.Click
        If Not TestConfigFilePermissions() Then Return

        ' The new Hospital reports construction problems through HasError, which is checked before
        ' a selection is required.
        Dim newHospital As New Garvefen.HL7.Hospital

        If newHospital.HasError Then
            MsgBox("An error occurred attempting to initialize the new hospital.  The error was: " & newHospital.ErrorMessage)
            Exit Sub
        End If

        If cmbHospitals.SelectedIndex = -1 Then
            MsgBox("You must first select a hospital.")
            Exit Sub
        End If

        Dim newHospForm As New frmInterfaceHospital


        newHospForm.originalHospital = cmbHospitals.SelectedItem
        newHospital.Name = newHospForm.originalHospital.Name & " (copy)"
        newHospital.LicenseKey = newHospForm.originalHospital.LicenseKey
        newHospital.DailyDataLicenseKey = newHospForm.originalHospital.DailyDataLicenseKey

        currentHospital = newHospital

        newHospForm.ShowDialog()
        newHospForm.Dispose()

        Me.Cursor = Cursors.WaitCursor

        ' The reload and the LoadNewHospital call run whatever the dialog returned, using
        ' currentHospital as the dialog left it.
        OpenConfigFile()
        Try
            hManager.LoadNewHospital(currentHospital.HospitalID)
        Catch ex As Exception
            Try
                hManager = DirectCast(Garvefen.RemotingHelper.CreateProxy(GetType(Garvefen.HL7.IHospitalManager)), Garvefen.HL7.IHospitalManager)
                hManager.LoadNewHospital(currentHospital.HospitalID)
            Catch exx As Exception

            End Try
        End Try

        currentHospital = Nothing

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Deletes the selected hospital after confirmation. The database connection is tested and an
    ''' audit entry is written. The hospital's XML element is then removed and the file saved. Its
    ''' maps and outbound recipient data are removed from the database, and the process is told to
    ''' drop the hospital.
    ''' </summary>
    Private Sub cmdDeleteHospital_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteHospital.Click
        If Not TestConfigFilePermissions() Then Return
        If cmbHospitals.SelectedIndex = -1 Then
            MsgBox("You must first select a hospital to delete.")
            Exit Sub
        End If

        currentHospital = cmbHospitals.SelectedItem

        Dim DeleteDataOnly As Boolean = False

        ' Only an explicit No cancels here; on this path currentHospital is left set.
        If MsgBox("Are you sure you want to delete hospital " & currentHospital.Name & "?  THIS ACTION CANNOT BE UNDONE!", MsgBoxStyle.YesNo, "Confirm Delete") = MsgBoxResult.No Then
            MsgBox("Delete Cancelled")
            Exit Sub
        End If

        ' Confirm we can delete it by checking we can talk to the database.
        Me.Cursor = Cursors.WaitCursor

        Dim data As New Garvefen.HL7.HL7ADO(currentHospital.ConnectionString)

        Try
            ' If TestConnection returns False and the user continues, DeleteDataOnly is set, which
            ' skips all database clean-up below, so only the configuration entry is removed. An
            ' exception instead stops the delete.
            If Not data.TestConnection() Then
                If MsgBox("Could not connect to the database this hospital is configured for.  If you delete this hospital without being able to connect to the database there will be orphaned data left in the database." & vbCrLf & vbCrLf & "Do you want to continue deleting this hospital and leave orphaned data in the database?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                DeleteDataOnly = True
            End If
        Catch ex As Exception
            MsgBox("Could not connect to the database this hospital is configured for.  This hospital cannot be deleted without connecting to the database.")
            Exit Sub
        End Try

        Audit.AddLogEntry(currentHospital.Name, "Hospital", "DELETE")

        Dim TransmitterList As String = ""

        ' The matching Hospital element supplies the transmitter IDs. Each ID is passed through
        ' SQLStr and the results are joined with ", " to form the IN list used by the updates
        ' below.
        For Each hospitalConfig As Xml.XmlNode In hospitalConfigs
            If hospitalConfig.SelectSingleNode("HospitalID").InnerText = currentHospital.HospitalID Then
                Dim Transmitters = hospitalConfig.SelectNodes("TransmitterConfig/TransmitterID")
                For Each txmID As Xml.XmlNode In Transmitters
                    If Not String.IsNullOrEmpty(TransmitterList) Then TransmitterList &= ", "
                    TransmitterList &= Garvefen.GenericADO.SQLStr(txmID.InnerText)
                Next

                'remove and save config file
                Garvefen.HL7.Config.configFile.FirstChild.RemoveChild(hospitalConfig)

                ' The file is saved right after the element is removed; if saving fails, the
                ' handler stops before any database row is touched.
                Dim msg As String = ""
                If Not Garvefen.HL7.Config.SaveConfigFile(msg) Then
                    Me.Cursor = Cursors.Default
                    MsgBox(msg)
                    Exit Sub
                End If
            End If
        Next

        'remove maps
        If Not DeleteDataOnly And TransmitterList.Length > 0 Then

            ' Database clean-up runs only when the connection test passed and the hospital had at
            ' least one transmitter; with no transmitters, maps and recipients stay in the
            ' database. Any reported data error here ends the program.
            Dim maps As Garvefen.isoCollection(Of Garvefen.HL7.HL7Map) = currentHospital.GetMaps()
            If data.HasError Then
                Me.Cursor = Cursors.Default
                MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: " & data.ErrorMessage & ".  This program will now end")
                End
            End If
            Try
                ' An exception while deleting maps leaves the loop early and is ignored; a
                ' reported HasError ends the program instead.
                For Each Map In maps
                    data.DeleteMap(Map.MapID)
                    If data.HasError Then
                        Me.Cursor = Cursors.Default
                        MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: " & data.ErrorMessage & ".  This program will now end")
                        End
                    End If
                Next

            Catch ex As Exception

            End Try

            Try

                ' For the first target application, outbound immunization and problem rows for
                ' these transmitters keep their data but get " (DELETED)" appended to Recipient.
                ' Recipient rows for the hospital are then deleted for either application.
                If Garvefen.HL7.HL7ADO.TargetApplication = Garvefen.GarvefenAppsEnum.appNeodata Then
                    'Remove (Deleted) users from the transmitter
                    data.ExecNonQuery("UPDATE InterfaceOutboundImmunizations SET Recipient = Recipient + ' (DELETED)' WHERE TransID IN (" & TransmitterList & ")", Nothing, 30)
                    If data.HasError Then
                        MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: " & data.ErrorMessage & ".  This program will now end")
                        End
                    End If

                    data.ExecNonQuery("UPDATE InterfaceOutboundProblems SET Recipient = Recipient + ' (DELETED)' WHERE TransID IN (" & TransmitterList & ")", Nothing, 30)
                    If data.HasError Then
                        MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: " & data.ErrorMessage & ".  This program will now end")
                        End
                    End If

                End If

                'Remove users mapped to transmitters for this hospital
                data.ExecNonQuery("DELETE FROM InterfaceOutboundRecipients WHERE HospitalID=" & Garvefen.GenericADO.SQLStr(currentHospital.HospitalID), Nothing, 30)
                If data.HasError Then
                    MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: " & data.ErrorMessage & ".  This program will now end")
                    End
                End If


            Catch ex As Exception
                MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: " & ex.Message & ".  This program will now end")
                End
            End Try

        End If

        ' Reloading rebuilds the hospital list without the removed element before the process is
        ' asked to drop the hospital; a failed RemoveHospital call is ignored.
        OpenConfigFile()
        Try
            hManager.RemoveHospital(currentHospital.HospitalID)
        Catch ex As Exception
        End Try

        Me.Cursor = Cursors.Default
        currentHospital = Nothing
    End Sub

    ''' <summary>
    ''' Reads the service status and sets the label, the Start/Stop text and enabled state, and the
    ''' polling interval: 250 ms while a start or stop is pending, 1000 ms when running or unknown.
    ''' Stopped keeps the previous interval, so a service last seen as Stop Pending goes on polling
    ''' every 250 ms. Any exception here is taken as a missing or inaccessible service and ends the
    ''' program.
    ''' </summary>
    Private Sub cmdQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Find out the status of the process
        processController.ServiceName = gServiceName

        Dim status As System.ServiceProcess.ServiceControllerStatus

        ' Refresh makes the controller read the current status instead of its held value.
        processController.Refresh()

        Try
            status = processController.Status

            Select Case status
                Case ServiceProcess.ServiceControllerStatus.Running
                    lblServiceStatus.Text = "Running"
                    cmdStartStopService.Text = "Stop"
                    cmdStartStopService.Enabled = True
                    tmrServiceStatus.Interval = 1000

                Case ServiceProcess.ServiceControllerStatus.StartPending
                    lblServiceStatus.Text = "Start Pending"
                    cmdStartStopService.Text = "Stop"
                    cmdStartStopService.Enabled = False
                    tmrServiceStatus.Interval = 250

                Case ServiceProcess.ServiceControllerStatus.Stopped
                    lblServiceStatus.Text = "Stopped"
                    cmdStartStopService.Text = "Start"
                    cmdStartStopService.Enabled = True

                Case ServiceProcess.ServiceControllerStatus.StopPending
                    lblServiceStatus.Text = "Stop Pending"
                    cmdStartStopService.Text = "Start"
                    cmdStartStopService.Enabled = False
                    tmrServiceStatus.Interval = 250

                Case Else
                    lblServiceStatus.Text = "Unknown"
                    cmdStartStopService.Text = "Start"
                    cmdStartStopService.Enabled = False
                    tmrServiceStatus.Interval = 1000

            End Select

        Catch ex As Exception
            lblServiceStatus.Text = "Not Installed"
            tmrServiceStatus.Enabled = False
            MsgBox("The Interface Service is not currently installed or you do not have permission to access Windows Services.  Please ensure that the interface is installed and that you have permission to access Windows Services, then try again." & vbCrLf & vbCrLf & "This program will now end.")
            End
        End Try

    End Sub

    ''' <summary>
    ''' The button text, kept by cmdQuery_Click, selects the action. Starting writes an audit entry,
    ''' issues Start, waits in frmServiceStartWait and then checks the status once. Stopping only
    ''' issues Stop, and the timer later shows Stop Pending and then Stopped.
    ''' </summary>
    Private Sub cmdStartStopService_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStartStopService.Click

        If cmdStartStopService.Text = "Start" Then
            'starting
            Try

                Audit.AddLogEntry("", "Service", "START")
                processController.Start()
                Cursor.Current = Cursors.WaitCursor
                ' The modal wait form blocks here until it closes; the status check that follows
                ' decides whether to report a failed start.
                frmServiceStartWait.ShowDialog()
                Cursor.Current = Cursors.Default
                cmdQuery_Click(Nothing, Nothing)

                If processController.Status <> ServiceProcess.ServiceControllerStatus.Running Then
                    MsgBox("Could not start the " & gServiceName & " service.  Review the Windows Event Log for details on failure.")
                End If


            Catch ex As Exception
                MsgBox("An error occurred attempting to start the process.  The error was: " & ex.Message)
            Finally
                Cursor.Current = Cursors.Default
            End Try
        Else
            ' stopping
            Try
                Audit.AddLogEntry("", "Service", "STOP")
                processController.Stop()
                Cursor.Current = Cursors.WaitCursor
            Catch ex As Exception
                MsgBox("An error occurred attempting to stop the process.  The error was: " & ex.Message)
            Finally
                Cursor.Current = Cursors.Default
            End Try
        End If


    End Sub

    ''' <summary>
    ''' Each tick queries the service again; cmdQuery_Click adjusts this timer's interval and
    ''' disables the timer when the service cannot be read.
    ''' </summary>
    Private Sub tmrServiceStatus_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrServiceStatus.Tick
        cmdQuery_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Tracks the chosen hospital in currentHospital and switches the help file by its IsNNM flag.
    ''' Action handlers set currentHospital again from SelectedItem and clear it when done.
    ''' </summary>
    Private Sub cmbHospitals_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbHospitals.SelectionChangeCommitted
        If cmbHospitals.SelectedIndex <> -1 Then
            currentHospital = CType(cmbHospitals.SelectedItem, Garvefen.HL7.Hospital)
            If currentHospital.IsNNM Then
                gHelpFileName = AppDomain.CurrentDomain.BaseDirectory & "neonatal_notes_manager.chm"
            Else
                gHelpFileName = AppDomain.CurrentDomain.BaseDirectory & "NeoData.chm"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the password dialog modally; nothing here depends on its result.
    ''' </summary>
    Private Sub cmdChangePassword_Click(sender As System.Object, e As System.EventArgs) Handles cmdChangePassword.Click
        Dim frm As New frmChangePassword()
        frm.ShowDialog()
    End Sub


    ''' <summary>
    ''' Opens the audit log viewer modally; its result is not used.
    ''' </summary>
    Private Sub cmdViewAuditLog_Click(sender As System.Object, e As System.EventArgs) Handles cmdViewAuditLog.Click
        Dim frm As New frmAuditLogView
        frm.ShowDialog()
    End Sub
End Class
