' Exposes the notes-manager library to a COM client through one class whose methods mostly forward
' to module-level helpers. Most wrap the call in a Try block that sends any exception to
' GenericErrorPrompt, so a failed call usually shows a prompt and returns the type's default value
' instead of throwing. Many methods read the shared NNMGlobals.CurrentUser and the ICLADO
' connection, so a connection and a user must be in place before they are called. Flowsheet
' generation borrows or creates an NNMInfant and restores its admission afterwards.
' RepairO2DetailsFromAuditTrail replays audit-trail changes backwards, writing new O2 therapy
' detail rows inside one transaction per detail.
#Region " Imported Namespaces "

Imports Garvefen.NNM.modDateFunctions
Imports Garvefen.NeoData
Imports Garvefen.NNM
Imports Garvefen.Flowsheet
Imports Garvefen.Flowsheet.FlowsheetFunctions
Imports Garvefen.Flowsheet.FlowsheetBuilder
Imports Garvefen.Flowsheet.FlowsheetDefaults
Imports Garvefen.NNM.NNMDataRangeChecking
Imports Infragistics.Shared
Imports System.Text
Imports System.Threading
Imports Garvefen.NNM.modStringFunctions
Imports Garvefen.NNM.FormWrapperOnly.modFormWrapper

#End Region

Namespace NNM
''' <summary>
''' The three GUIDs here must match the ClassID, InterfaceID and EventsID constants below; they fix
''' the identities that COM clients bind to.
''' </summary>
<Microsoft.VisualBasic.ComClass("DD729DEA-0DCA-4EF0-B41C-4890AE42C3CA", "D4DE4437-7CCB-4F93-A33A-F4BC4045B850", "FABF4BAF-3D1D-4538-A679-F9B11EB77E52")> _
Public Class NNMInterop

#Region " Constant IDs "

    Friend Const ClassID = "DD729DEA-0DCA-4EF0-B41C-4890AE42C3CA"
    Friend Const InterfaceID = "D4DE4437-7CCB-4F93-A33A-F4BC4045B850"
    Friend Const EventsID = "FABF4BAF-3D1D-4538-A679-F9B11EB77E52"

#End Region

#Region " Database Connection "

    ''' <summary>
    ''' Returns True only when the connection opens and a trivial query succeeds; a failed open
    ''' shows a message box and returns False. An exception is prompted and then falls out of the
    ''' function, so the result is False, the Boolean default.
    ''' </summary>
    Public Function CreateDbConnection(ByVal ServerInstance As String, ByVal Database As String, ByVal UserID As String, ByVal Password As String) As Boolean

        Try

            ' Both the ICLADO connection and the NDInterop connection are released first, so that
            ' a reconnect with new credentials starts from no open connection.
            CloseDbConnection()

            'Dispose of any potentially open connection to ensure that another connection may be created.
            GenericADO.CnCloseAndDispose(NDInterop.NdCn)

            Dim ErrorMessage As String = ""
            ' The 15 second timeout and the DBMSSOCN network library force a TCP/IP SQL Server
            ' connection; ErrorMessage is filled by CnCreateAndOpen when the open fails.
            Dim ConnectionString As String = GenericADO.BuildConnectionStringSQL(ServerInstance, Database, UserID, Password, TimeOut:=15, NetLibrary:="DBMSSOCN")
            if ICLADO.CnCreateAndOpen(ConnectionString, true, ErrorMessage) then
                'At this point, there should be a valid connection available.  Ensure that it is OPEN.
                if not GenericADO.EnsureCnOpen(ICLADO.GetConnection) Then
                    ' A connection that was created but cannot be opened is an error rather than a
                    ' False result, so it ends up in the Catch below.
                    Throw new modError.ExceptionDBUnavailable(ICLADO.GetConnection)
                Else
                    'Try to execute a basic SELECT to ensure that the connection is valid and able to be used...this should cause an error to be thrown if not...
                    GenericADO.ExecScalar(ICLADO.GetConnection, "Select GetDate()", Nothing)
                    ' The GetDate probe is only there to throw on a connection that reports open
                    ' but cannot run a command; the scalar it returns is discarded.
                    Return True
                End If
            Else
                ' This branch is reached when CnCreateAndOpen returns False; the text includes the
                ' server instance and the error ErrorMessage received.
                Dim ErrorText As New StringBuilder()
                ErrorText.AppendLine("There was a problem with connecting the ElroVo to the Neonatal Notes Manager database (" & ServerInstance & ")")
                ErrorText.AppendLine()
                ErrorText.AppendLine("The error returned was: " & ErrorMessage)
                ErrorText.AppendLine()
                ErrorText.AppendLine("Please contact your systems administrator for assistance.  If this problem persists, please contact Garvefen for support.")
                modMsgBox.MsgBox(ErrorText.ToString(), MsgBoxStyle.Critical, "Database Connection Error")

            End If

            Return False

        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try

    End Function

    Public Sub SetCrystalReportsDbCn(ByVal ServerInstance As String, ByVal Database As String, ByVal UserID As String, ByVal Password As String)
        CrystalReport.SetSQLConnection(ServerInstance, Database, UserID, Password)
    End Sub

    ''' <summary>
    ''' Only the ICLADO connection is closed here; the NDInterop connection is released only by
    ''' CreateDbConnection.
    ''' </summary>
    Public Sub CloseDbConnection()
        ICLADO.CnCloseAndDispose()
    End Sub

    Public Function GetSQLServerVersionMajor() As Integer
        Return GenericADO.GetSQLServerVersionMajor(ICLADO.GetConnection)
    End Function

    Private Shared Sub AppExitDbClose(ByVal sender As Object, ByVal e As EventArgs)
        ICLADO.CnCloseAndDispose()
    End Sub

    ''' <summary>
    ''' Shared, so the two global handlers are added at most once per process even if several
    ''' instances call ErrorHandlingInit.
    ''' </summary>
    Private Shared ErrorHandlerInitialized As Boolean = False
    Public Sub ErrorHandlingInit()
        If Not ErrorHandlerInitialized Then
            ' Application.ThreadException covers exceptions on Windows Forms UI threads; the
            ' AppDomain handler below covers the rest, including non-Exception throw objects.
            AddHandler Application.ThreadException, AddressOf Application_ThreadException
            AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf CurrentDomain_UnhandledException
            ErrorHandlerInitialized = True
        End If
    End Sub

    Private Shared Sub Application_ThreadException(ByVal sender As Object, _
    ByVal e As ThreadExceptionEventArgs)

        GenericErrorPrompt(e.Exception, "")

    End Sub

    ''' <summary>
    ''' This handler is an instance method, so it is bound to the instance that made the first
    ''' ErrorHandlingInit call.
    ''' </summary>
    Private Sub CurrentDomain_UnhandledException(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        'Using the code provided here: http://msdn.microsoft.com/en-us/library/system.appdomain.unhandledexception.aspx
        If e IsNot Nothing AndAlso e.ExceptionObject IsNot Nothing AndAlso _
                                   TypeOf e.ExceptionObject Is Exception Then
            GenericErrorPrompt(DirectCast(e.ExceptionObject, Exception), "")
        Else
            Dim ExceptionData As String
            Try
                ' When the thrown object is missing or not an Exception, a text describing it is
                ' built instead and wrapped in a new Exception for the prompt.
                If e Is Nothing Then
                    ExceptionData = "e (UnhandledExceptionEventArgs) is nothing."
                ElseIf e.ExceptionObject Is Nothing Then
                    ExceptionData = "e.ExceptionObject is nothing."
                Else
                    ExceptionData = "Can not convert object type to string:" & e.ExceptionObject.GetType.ToString
                    ExceptionData = e.ExceptionObject.ToString
                End If
            Catch ex2 As Exception
                ' Any failure while describing the object is folded into the text, so building the
                ' wrapper exception below cannot itself throw out of the handler.
                ExceptionData = "UNKNOWN -- E.ExceptionObject can not be converted to string.  " & ex2.ToString
            End Try
            Dim ExceptionHere As New Exception("UnhandledException was caught.  Data passed: " & ExceptionData)
            GenericErrorPrompt(ExceptionHere, "CurrentDomain.UnhandledException event handler")
        End If
    End Sub

    ''' <summary>
    ''' Marks the current application, installs the global error handlers once, and drops any infant
    ''' held from an earlier session, in that order.
    ''' </summary>
    Public Sub InitializeICL()
        Try
            CurrentApplication = GarvefenAppsEnum.appNNM
            ErrorHandlingInit()
            ClearInfant()
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub


#End Region

#Region " Current User "

    ''' <summary>
    ''' Replaces the shared current user; NNMUser loads its data from the ID, and methods below such
    ''' as ValidatePasswordForNoteSigning and Update_O2_Max_Values read it.
    ''' </summary>
    Public Sub SetCurrentUser(ByVal CurrentUserID As String)
        Try
            NNMGlobals.CurrentUser = New NNMUser(CurrentUserID)
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub

    Public Sub SetSupporSystemUser()
        Try
            NNMGlobals.CurrentUser = NNMUser.LoadSupportSystem()
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub

#End Region

#Region " Hook NND functions to NNM "

    ''' <summary>
    ''' Each Integer is a callback address from the COM host, registered with the module that calls
    ''' it. All five share one Try, so an exception in one registration skips the ones after it.
    ''' </summary>
    Public Sub InitializeDelegates(ByVal AddressOfConfigItem As Integer, ByVal AddressOfIsBreakGlassEnabled As Integer, _
                                   ByVal AddressOfSendFlowsheetToHIS As Integer, ByVal AddressOfResendDocument As Integer, _
                                   ByVal AddressOfSendNoteToHIS As Integer)
        Try
            NNMConfig.SetConfigItemCallback(AddressOfConfigItem)

            NNMPrivileges.SetIsBreakGlassEnabledDelegateCallback(AddressOfIsBreakGlassEnabled)

            modHL7Interface.SetCallSendFlowsheetToHISDelegateCallback(AddressOfSendFlowsheetToHIS)

            modHL7Interface.SetCallResendDocumentDelegateCallback(AddressOfResendDocument)

            modFNMisc.SetCallSendNoteToHISDelegateCallback(AddressOfSendNoteToHIS)
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub

#End Region

#Region " Configuration Access "

    Public Sub ClearCachedConfiguration()
        NNMConfig.ClearCachedConfiguration()
    End Sub

#End Region

#Region " Interrupted Upgrades "

    ''' <summary>
    ''' This method is for the purpose of finishing an interrupted 2007 upgrade.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FlowsheetUpdate() As String
        ' Returns "SUCCESS" or the formatted error text rather than a Boolean, so the COM caller
        ' can show what failed; the wait dialog is closed on both paths.
        Try
            frmFSUpgraderWaitScreen.ShowThreadedDialog("This part of the upgrade process may take several hours." & vbCrLf & vbCrLf & "If the dots are moving, be assured that the upgrade is running. Please do not close this screen.")

            'You have to login as GARVEFEN to get into this much!
            NNMGlobals.CurrentUser = NNMUser.LoadGarvefen
            ' The four migration steps run only while GridDefinitions is missing, so calling this
            ' again after a completed run skips straight to LoadDefaults.
            If Not ICLTables.TableExists("GridDefinitions") Then
                'Extra safety check here -- only do any of this if the GridDefinitions Table is not in the Database...it is not!
                DoFlowsheetDBSchemaChanges()

                PopulateNewSetupTables()

                ConvertExistingFlowsheetData()

                PostDataMigrationDBChanges()
            End If

            ' Runs whether or not the migration ran, so defaults are reloaded on every call.
            LoadDefaults()

            frmFSUpgraderWaitScreen.CloseThreadedDialog()

            NNMGlobals.CurrentUser = Nothing

            Return "SUCCESS"
        Catch ex As Exception
            frmFSUpgraderWaitScreen.CloseThreadedDialog()
            GenericErrorPrompt(ex)
            Return FormatErrorText(ex, "")
        End Try
    End Function

#End Region

#Region " Lock Out Timer "

    Public Sub StartLockoutScreenTimer()
        Try
            modLockScreen.StartLockoutScreenTimer()
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub

    Public Sub ShowLockoutScreen()
        Try
            modLockScreen.ShowLockScreen()
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub

#End Region

#Region " Release Lock "

    Public Function ReleaseLockOVERRIDE(ByVal featureName As String, ByRef errMessage As String) As Boolean
        Return FeatureLocks.ReleaseLockOVERRIDE(featureName, errMessage)
    End Function
#End Region

#Region " Reset Outline Topic Sort Order "

    Public Function ResetOutlineTopicSortOrder(ByRef errMessage As String) As Boolean
        Return modOutlineTopicSortOrder.ResetOutlineTopicSortOrder(errMessage)
    End Function

#End Region

#Region " Generating Flowsheets from VB6 "

    ''' <summary>
    ''' Uses the infant held by the form wrapper when there is one, otherwise loads a temporary one
    ''' for PatientID. In either case ActiveAdmission is switched to AdmitID only for the duration
    ''' of the flowsheet call; the returned Boolean and ErrorMessage come from
    ''' modHL7Interface.Make_One_Flowsheet.
    ''' </summary>
    Public Function Make_One_Flowsheet(ByVal OrgID As String, ByVal OutputType As Integer, ByVal FlowsheetDate As Date, ByVal PatientID As Integer, ByVal AdmitID As Double, ByVal Preview As Boolean, ByRef ErrorMessage As String, Optional ByRef ContentPreview As String = "") As Boolean
        Dim OInfant As NNMInfant = GetInfant()
        If OInfant Is Nothing Then
            OInfant = New NNMInfant(OrgID, PatientID, "nnminterop.make_one_flowsheet")
        Else
            ' A held infant for another patient or organisation is refused rather than silently
            ' replaced.
            If OInfant.PatientID <> PatientID OrElse OInfant.OrgID <> OrgID Then
                Throw New Exception("PatientID passed to Make_One_Flowsheet differs from the FormWrapperOnly infant")
            End If
        End If

        ' The held infant's admission is saved so it can be put back once the flowsheet is built.
        Dim OldAdmit As AdmissionData = OInfant.ActiveAdmission
        OInfant.ActiveAdmission = OInfant.Admissions.AdmissionById(AdmitID)
        Dim bPreview As Boolean = modHL7Interface.Make_One_Flowsheet(OutputType, FlowsheetDate, OInfant, Preview, ErrorMessage, ContentPreview)
        ' Checked again rather than remembered: with no held infant the temporary one is cleaned
        ' up, otherwise the saved admission is restored.
        If GetInfant() Is Nothing Then
            OInfant.CleanUp()
            OInfant = Nothing
        Else
            OInfant.ActiveAdmission = OldAdmit
        End If

        Return bPreview
    End Function

#End Region

#Region " O2 Summary "


    Public Function O2TherapySummary() As String
        Return modFNMisc.O2TherapySummary(GetInfant, True, False)
    End Function

#End Region

#Region " Tests for VB6 Run "

    ''' <summary>
    ''' True only when the host process is named vb6, compared in lower case; any other host,
    ''' including a Visual Studio hosting process, gives False.
    ''' </summary>
    Public Function RunningInVB6IDE() As Boolean
        'I looked at Application.RunningInVB6IDE, and there is a note about it not
        'working for RCWs.  I did try it.  To be safe, I implemented it with the two lines
        'of code here.  For some reason the name puts in the .exe, and for the debug run
        'from Visual Studio the name is developmentclassserver.vshost.  I could strip and
        'lower case, but this works.
        If Diagnostics.Process.GetCurrentProcess().ProcessName.ToLower <> "vb6" Then Return False
        Return True
    End Function

#End Region

#Region " NN Codes Cache "

    Public Sub NursingFlowsheet_ClearCodesCache()
        NursingFlowsheetCodes.ClearCodes()
    End Sub

#End Region

#Region " Updating Database "

    Public Function UpdateDB(ByVal currentCodeVersion As Integer) As Boolean
        Return NNMUpdate.CheckUpdateDB(currentCodeVersion)
    End Function

#End Region

#Region " Password / Logins "

    ''' <summary>
    ''' On an exception the prompt is shown and the function returns False, the Boolean default, so
    ''' a failed check never counts as a login.
    ''' </summary>
    Public Function ValidateLoginFromNNM(ByVal userID As String, ByVal password As String) As Boolean
        Try
            Return Logins.ValidateLogin(userID, password, Logins.NNMLoginCallers.LoginScreen)
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Function

    ''' <summary>
    ''' Validates with an empty password and the NeoData caller value, leaving it to
    ''' Logins.ValidateLogin to treat that caller differently from the login screen.
    ''' </summary>
    Public Function ValidateLoginFromNNMNeoData(ByVal userID As String) As Boolean
        Try
            Return Logins.ValidateLogin(userID, "", Logins.NNMLoginCallers.NeoData)
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Function

    ''' <summary>
    ''' The Using block disposes the dialog once ShowDialog returns.
    ''' </summary>
    Public Sub DisplayPasswordChangePrompt(ByVal medStaffID As String, ByVal forceChange As Boolean)
        Try
            Using passwordForm As New frmNewPassword(medStaffID, forceChange)
                passwordForm.ShowDialog()
            End Using
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub

    Public Sub ResetPassword(ByVal userID As String)
        Try
            Logins.ResetPassword(userID)
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub

    Public Function IsEmergencyPassword(ByVal password As String) As Boolean
        Return Logins.IsEmergencyPassword(password)
    End Function

    ''' <summary>
    ''' Checks a password against the current user without a database call: the salt is prefixed,
    ''' the result hashed and compared with the stored hash.
    ''' </summary>
    Public Function ValidatePasswordForNoteSigning(ByVal password As String) As Boolean
        ' When passwords are not case sensitive the entry is lower-cased before hashing, so
        ' "Secret" and "secret" give the same hash.
        If Not Logins.PasswordsCaseSensitive Then
            password = LCase(password)
        End If
        If GeneratePasswordHash(NNMGlobals.CurrentUser.Salt & password) = NNMGlobals.CurrentUser.PasswordHash Then
            Return True
        End If
        Return False
    End Function

#End Region

#Region " O2 Max Values "

    ''' <summary>
    ''' Loads the run row through an update adapter, lets O2Calcs adjust its maximum values, and
    ''' writes the row back through the same adapter.
    ''' </summary>
    Public Sub Update_O2_Max_Values(ByVal runID As Double)
        Try
            ' The OrgID filter limits the lookup to the current user's organisation, so
            ' CurrentUser must be set.
            Dim sClause As String = "SELECT * FROM InfantO2TherapyRuns WHERE OrgID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID) & " AND InfantO2TherapyRunID = " & GenericADO.SQLInt(runID)
            Dim dt As DataTable = Nothing
            Dim da As System.Data.Common.DbDataAdapter = Nothing
            ICLADO.CreateDaAndFillDs(da, sClause, GenericADO.DaCommands.dacUpdate, True, dt, Nothing, True)

            ' Zero or several matching rows are treated as an error, so
            ' Update_O2_Max_Values_If_Needed only ever sees a single row.
            If dt.Rows.Count <> 1 Then
                Throw New Exception("Expected to find 1 O2 Therapy Run with ID: " & runID & " and instead found: " & dt.Rows.Count & " in NNMInterop.Update_O2_Max_Values.     This should not have happened.  Please contact Garvefen Technical Support and report this error.")
            End If
            O2Calcs.Update_O2_Max_Values_If_Needed(dt.Rows(0))

            ' da.Update writes only the rows changed by O2Calcs, using the update command built by
            ' dacUpdate.
            da.Update(dt)
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub

#End Region

#Region " Display File with IE "

    Public Sub DisplayFileWithIE(ByVal Location As String)
        Try
            NNMMisc.DisplayFileWithIE(Location)
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub

#End Region

#Region " Show Help Document "

    Public Sub ShowHelpDoc(ByVal TopicFilePath As String)
        ShowNNMHelp(Nothing, TopicFilePath)
    End Sub

#End Region

#Region " Cache Reset "

    ''' <summary>
    ''' Resets by running the full setup and load again rather than just clearing it.
    ''' </summary>
    Public Sub DataRangeCacheReset()
        SetupAndLoadDataRanges()
    End Sub

    Public Sub ReminderRulesCacheReset()
        ReminderGenerationRulesCache.ClearCodes()
    End Sub

#End Region

#Region " Form Security "

    ''' <summary>
    ''' Returns the privilege level as an Integer for the COM caller; doAudit and multPatients are
    ''' passed straight to NNMPrivileges.
    ''' </summary>
    Public Function GetFormSecurityLevel(ByVal permissionID As String, ByVal skipInfantSecurity As Boolean, ByVal doAudit As Boolean, ByVal multPatients As Boolean) As Integer
        Return NNMPrivileges.GetNNMPrivilegeLevelForVB6(permissionID, skipInfantSecurity, doAudit, multPatients)
    End Function

    Public Sub DenyFormAccess(ByVal permissionID As String)
        NNMPrivileges.DisplayPermissionDenied(permissionID)
    End Sub

#End Region

#Region " Break Glass "

    ''' <summary>
    ''' Sets the flag on the shared current user, so it holds for later privilege checks until the
    ''' user is replaced.
    ''' </summary>
    Public Sub SetBreakGlass(ByVal enabled As Boolean)
        NNMGlobals.CurrentUser.BreakGlassEnabled() = enabled
    End Sub

#End Region

#Region " Document Parameters " ' FormatTextParametersPackage "

    Public Function FormatTextParametersForNote(ByVal FormatText As String, ByVal noteID As Integer, _
                                                ByVal FileNameSafe As Boolean, ByVal SignedByID As String) As String
        Return modFormatParameters.FormatTextParametersForNote(FormatText, noteID, FileNameSafe, SignedByID)
    End Function

    Public Function FormatTextParametersForFlowsheet(ByVal FormatText As String, ByVal FSDate As Date, ByVal PatientID As Integer, ByVal AdmitID As Integer, _
                                                ByVal FileNameSafe As Boolean) As String
        Return modFormatParameters.FormatTextParametersForFlowsheet(FormatText, FSDate, PatientID, AdmitID, FileNameSafe)
    End Function

    Public Function FormatSampleParametersForNote(ByVal FormatText As String, ByVal FileNameSafe As Boolean) As String
        Return modFormatParameters.FormatSampleParametersForNote(FormatText, FileNameSafe)
    End Function

    Public Function FormatSampleParametersForFlowsheet(ByVal FormatText As String, ByVal FileNameSafe As Boolean) As String
        Return modFormatParameters.FormatSampleParametersForFlowsheet(FormatText, FileNameSafe)
    End Function

#End Region

#Region " Timezone Stuff "

    ''' <summary>
    ''' Builds one string from dtTimeZones: each row becomes DisplayName^name, and the rows are
    ''' joined through CCM with "|" as the separator argument.
    ''' </summary>
    Public Function GetTimezoneSettingList() As String
        Dim rval As String = ""

        For Each dr As DataRow In dtTimeZones.Rows
            rval = CCM(rval, DbStr(dr("DisplayName")) & "^" & DbStr(dr("name")), "|")
        Next

        Return rval
    End Function

    ''' <summary>
    ''' Errors from AlterGetDateInternal, such as an unknown timezone name, are prompted rather than
    ''' passed back to the caller.
    ''' </summary>
    Public Sub SetTimezoneOffset(ByVal timezone As String)
        Try
            AlterGetDateInternal(timezone)

        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub

#End Region

#Region " Updating Applications "

    ''' <summary>
    ''' On an exception the prompt is shown and False is returned, the Boolean default.
    ''' </summary>
    Public Function CheckForApplicationUpgrade(ByVal UpdateFolderPath As String) As Boolean
        Try
            Return modNNMUpdater.CheckForApplicationUpgrade(UpdateFolderPath)
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Function

#End Region

#Region " Load Cache "

    Public Sub LoadCache()
        FlowsheetGridDefinitions.LoadDefinitionsFromDatabase()
        ColumnDescriptions.SetupAndLoadColumnDescriptions()
        NNMMedStaff.LoadCache()
        ClinicalDataMenu.ReLoadClinicalDataMenuItems()
    End Sub

#End Region

#Region " O2 Therapy Bad Data Fix "

    ''' <summary>
    ''' Wraps one audit-trail row and splits its ListChanges text into field, old value and new
    ''' value triples.
    ''' </summary>
    Private Class AuditFix

        Public Property dr As DataRow

        ''' <summary>
        ''' Takes the text after "InfantO2TherapyRunDetailsID: " in TableKeyLiterals as the detail
        ''' key; for "InfantO2TherapyRunDetailsID: 42" it returns 42.
        ''' </summary>
        Public ReadOnly Property O2DetailID As Long
            Get
                Dim s As String = "InfantO2TherapyRunDetailsID: "
                Dim i As Integer = Me.TableKeyLiterals.IndexOf(s)
                Return CInt(Me.TableKeyLiterals.Substring(i + s.Length))
            End Get
        End Property

        Public ReadOnly Property UpdateDateTime As Date
            Get
                Return DbDateTime(dr("UpdateDateTime"))
            End Get
        End Property

        Public Property TableKeyLiterals As String

        Friend Class ChangeDescription
            Public Property FieldName As String
            Public Property OldValue As String
            Public Property NewValue As String

            Public Sub New(ByVal fieldname As String, ByVal oldValue As String, ByVal newValue As String)
                Me.FieldName = fieldname
                Me.OldValue = oldValue
                Me.NewValue = newValue
            End Sub
        End Class
        ''' <summary>
        ''' Filled by the constructor, one entry per field changed in this audit row.
        ''' </summary>
        Public Property Changes As New List(Of ChangeDescription)

        Public Sub New(ByVal dr As DataRow)
            Me.dr = dr
            Me.TableKeyLiterals = DbStr(dr("TableKeyLiterals"))
            ' ListChanges holds values separated by the µ character, grouped three at a time as
            ' field name, old value, new value.
            Dim ListChanges As String() = DbStr(dr("ListChanges")).Split("µ"c)
            ' Stepping by 3 up to Length - 2 keeps only complete triples. "Fµoldµnewµ" splits into
            ' 4 parts, so only index 0 runs and one change is made; a leftover part or two without
            ' a full triple is ignored.
            For Index As Integer = 0 To ListChanges.Length - 2 Step 3
                Dim change As New ChangeDescription(ListChanges(Index), ListChanges(Index + 1), ListChanges(Index + 2))
                Me.Changes.Add(change)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' Rebuilds each affected O2 therapy detail by undoing its audit-trail changes, newest first.
    ''' Every undo step is written as a new detail row that starts as a copy of the previous
    ''' version. Affected patient flowsheet days are recorded in FeatureImplementations at the end.
    ''' </summary>
    Public Sub RepairO2DetailsFromAuditTrail()
        'Stratgy, for all details changed after 1/1/2015, roll back the changes.

        Dim logText As New Dictionary(Of String, String)

        ' The grid definition supplies the column metadata used to rebuild list codes and the
        ' model wrapper for each detail row.
        Dim GridDef As Flowsheet.mdlGridDefinition = FlowsheetGridDefinitions.gridDefinitions("InfantO2TherapyRunDetails")
        Dim dt As DataTable = Nothing

        'Get the audit data on this
        ICLADO.CreateAndFillDt("select * from audittrail where UpdateDateTime > '2015-01-01' and tablename = 'InfantO2TherapyRunDetails' and UpdateType = 'Chg' and AuditTrail.ListChanges like '%NrsVitalsID%' order by patientid, tablekeyliterals, updatedatetime desc", dt)
        If dt.Rows.Count = 0 Then
            modMsgBox.MsgBox("There are no records to repair", MsgBoxStyle.OkOnly, "No Work")
            Exit Sub
        End If

        ' Groups the audit rows by detail ID, so each detail is repaired once with all of its
        ' changes.
        Dim AuditFixes As New Dictionary(Of Long, isoCollection(Of AuditFix))
        For Each dr As DataRow In dt.Rows
            Dim fix As New AuditFix(dr)
            If Not AuditFixes.Keys.Contains(fix.O2DetailID) Then
                AuditFixes.Add(fix.O2DetailID, New isoCollection(Of AuditFix))
            End If
            AuditFixes(fix.O2DetailID).Add(fix)
        Next

        For Each ID As Long In AuditFixes.Keys

            Dim ddt As DataTable = Nothing
            Dim dda As System.Data.Common.DbDataAdapter = Nothing
            'Grab the details
            ICLADO.CreateDaAndFillDs(dda, "SELECT * FROM InfantO2TherapyRunDetails WHERE OrgID = " & SQLStr(NNMGlobals.CurrentUser.OrgID) & " AND InfantO2TherapyRunDetailsID = " & DbInt(ID), GenericADO.DaCommands.dacAll, True, ddt)

            ' Serves as the starting version that each undo step copies from.
            Dim drBase As DataRow = ddt.Rows(0)
            Dim oInfant As New NNMInfant(NNMGlobals.CurrentUser.OrgID, DbInt(drBase("PatientID")), "o2detailfixprogram")
            Dim DetailBase As New Flowsheet.mdlO2Detail(New ModelDataSeed(oInfant, dda, drBase), GridDef)
            ' The infant's admission is set to the one in effect at the detail's own date and time
            ' before any new version is built.
            oInfant.ActiveAdmission = oInfant.AdmissionAsOf(DetailBase.FieldDateTime("DataDate", "DataTime"))

            'Backout the setting from the audit trail using the LAST APPLIED one first
            'Get ordered descending, but accept only the first change for every field name

            AuditFixes(ID).Sort = "UpdateDateTime desc"

            ' One transaction per detail: all undo steps for a detail are committed together at
            ' TransCommitChk.
            Dim T As IDbTransaction = ICLADO.CnBeginTransaction
            For Index As Integer = 0 To AuditFixes(ID).Count - 1
                Dim fix As AuditFix = AuditFixes(ID)(Index)
                ' Each audit row makes a fresh row copied from the previous version, leaving out
                ' the key column so a new key can be assigned.
                Dim drNew As DataRow = ddt.NewRow()
                Dim DetailNew As New Flowsheet.mdlO2Detail(New ModelDataSeed(oInfant, dda, drNew), GridDef)
                DetailBase.CopyTo(DetailNew, New String() {"InfantO2TherapyRunDetailsID"})

                'For every change, make a new version of the object, and fix one value.
                For Each change As AuditFix.ChangeDescription In fix.Changes
                    ' The audit trail records these two fields under older names; they are renamed
                    ' so the assignment below hits the current columns.
                    If change.FieldName = "ETTubeTapedAt" Then change.FieldName = "venttubetapedat"
                    If change.FieldName = "PressureSupportIncludingPEEP" Then change.FieldName = "pressuresupport"
                    ' An empty old value means the field was empty before the change, so it is
                    ' stored as DBNull rather than as an empty string.
                    If change.OldValue = "" Then
                        DetailNew(change.FieldName) = DBNull.Value
                    Else
                        DetailNew(change.FieldName) = change.OldValue
                    End If
                Next

                ' Keyed by patient and flowsheet start date, so the log gets one line per patient
                ' per flowsheet day however many rows were rebuilt.
                Dim sStartDate As Date = Flowsheet.FlowsheetFunctions.FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(DetailNew.FieldDateTime("DataDate", "DataTime"))
                Dim sPidFSDate As String = DetailNew.FieldStr("PatientID") & ":" & sStartDate.ToStrISODateFmt
                Dim sInfantDesc As String = "Patient: " & oInfant.FullName & " for date " & sStartDate.ToStrISODateFmt
                If Not logText.ContainsKey(sPidFSDate) Then logText.Add(sPidFSDate, sInfantDesc)

                'Check for multi values, and fix the internal list values

                For Each Col As Flowsheet.mdlGridColumnDefinition In GridDef.ColumnDefinitionsCurrentlyActive
                    ' For list and checklist columns the Internal companion column holds codes
                    ' derived from the displayed value, so it must be rebuilt after the old values
                    ' are restored.
                    If Col.DBColDef.Type = GridColumnType.MultiSelectList OrElse
                       Col.DBColDef.Type = GridColumnType.SingleSelectList OrElse
                       Col.DBColDef.Type = GridColumnType.Special AndAlso Col.DBColDef.SpecialType = GridSpecialColumnType.Checklist Then

                        'Reset the Internal Code for the field
                        If Col.DBColumnname <> "DeliveryMode" Then
                            ' DeliveryMode is left out of both the reset and the rebuild.
                            DetailNew("Internal" & Col.DBColumnname) = DBNull.Value
                        End If

                        Dim ct As mdlColumnDescriptions = GridDef.FindColumn(Col.DBTableName, Col.DBColumnname).DBColDef
                        If DetailNew.FieldStr(Col.DBColumnname) <> "" AndAlso Col.DBColumnname <> "DeliveryMode" Then
                            DetailNew.FieldStr("Internal" & Col.DBColumnname) = NursingFlowsheetCodes.GetInternalIDsFromCodesList(ct.FieldStr("FlowsheetListCode"), DetailNew.FieldStr(Col.DBColumnname))
                        End If
                    End If

                Next
                'Check for inactive columns values
                For Each Col As Flowsheet.mdlGridColumnDefinition In GridDef.ColumnDefinitionsCurrentlyInactive
                    ' For inactive columns the Internal companion is cleared for every column
                    ' type, then rebuilt only for list types with a value.
                    DetailNew("Internal" & Col.DBColumnname) = DBNull.Value
                    If Col.DBColDef.Type = GridColumnType.MultiSelectList OrElse
                       Col.DBColDef.Type = GridColumnType.SingleSelectList OrElse
                       Col.DBColDef.Type = GridColumnType.Special AndAlso Col.DBColDef.SpecialType = GridSpecialColumnType.Checklist Then

                        Dim ct As mdlColumnDescriptions = GridDef.FindColumn(Col.DBTableName, Col.DBColumnname).DBColDef
                        If DetailNew.FieldStr(Col.DBColumnname) <> "" AndAlso Col.DBColumnname <> "DeliveryMode" Then
                            DetailNew.FieldStr("Internal" & Col.DBColumnname) = NursingFlowsheetCodes.GetInternalIDsFromCodesList(ct.FieldStr("FlowsheetListCode"), DetailNew.FieldStr(Col.DBColumnname))
                        End If
                    End If
                Next

                ' These three on-commit flags are turned off and UpdatedBy is set explicitly, so
                ' the rows written by the repair carry that fixed value.
                DetailNew.UpdatedBy_SetOnCommit = False
                DetailNew.EntityID_SetOnCommit = False
                DetailNew.FlowsheetRecord_UpdateOnCommit = False
                DetailNew.FieldStr("UpdatedBy") = "garvefen"
                ' The new version is committed only when no detail row already carries its
                ' NrsVitalsID; the count runs inside transaction T so it sees rows written earlier
                ' in this loop.
                If DbInt(ICLADO.ExecScalar("SELECT COUNT(*) FROM InfantO2TherapyRunDetails WHERE NrsVitalsID = " & DetailNew.FieldInt("NrsVitalsID"), T)) = 0 Then DetailNew.Commit()
                ' The next undo step copies from this version, so each step steps one change
                ' further back in time.
                DetailBase = DetailNew
            Next
            ICLADO.TransCommitChk(True, T)
        Next

        Dim LogData As String = ""
        For Each s As String In logText.Values
            LogData = CCM(LogData, s, vbCrLf)
        Next
        ' Records that the repair ran, with the affected patient days joined by line breaks in
        ' ExtraData.
        ICLADO.ExecNonQuery("INSERT INTO FeatureImplementations (OrgID, FeatureName, FeatureImplmentationDateTime, UpdatedBy, UpdatedOn, ExtraData) VALUES (" & SQLStr(NNMGlobals.CurrentUser.OrgID) & ",'o2therapyfix',dbo.ISOGETDATE(),'garvefen',dbo.ISOGETDATE()," & SQLStr(LogData) & ") ")

    End Sub

#End Region

End Class
End Namespace
