Option Explicit On
Option Strict On


Imports System.Text
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Reflection
Imports System.IO


''' <summary>
''' Every public entry point here dispatches on CurrentApplication, so it must be set before the
''' first error is reported. A value with no case in GenericErrorPrompt makes it throw instead of
''' reporting.
''' </summary>
<ComVisible(False)>
Public Module modError

    'A static number used to keep track of the current infant ID to log errors with
    'only used if you're in Neonatal Notes Manager
    Dim _CurrentNNMInfantID As Integer
    ''' <summary>
    ''' Sets the current NNM infant Id
    ''' </summary>
    ''' <param name="value">The current value of the NNM infant id to set to</param>
    Public Sub SetCurrentNNMInfantID(ByVal value As Integer)
        _CurrentNNMInfantID = value
    End Sub

#Region " Error Handling User Interface "

    Public Const ERROR_CONTACT_GARVEFEN As String = "   This should not have happened.  Please contact Garvefen Technical Support and report this error."

    '''<summary>
    '''Handles errors thrown by exceptions and logs them to the database
    '''<para>Depending on the application, will show a form with the error prompt, and potentially terminate the program</para>
    '''</summary>
    ''' <param name="Ex">Exception of the error that was thrown</param>
    ''' <param name="Cn">The database connection to rollback a transaction on, if applicable</param>
    ''' <param name="Msg">Additional information about the exception</param>
    ''' <param name="DoExit">Terminates the program if true</param>
    ''' <param name="LogOnly">If true, disables displaying the error form, and simply logs it to the database</param>
    Public Sub GenericErrorPrompt(ByVal Ex As System.Exception, ByRef Cn As IDbConnection, Optional ByRef Msg As String = "", Optional ByVal DoExit As Boolean = True, Optional ByVal LogOnly As Boolean = False)
        ' The passed connection is rolled back first. The overload called next also rolls back the
        ' application's own connections.
        GenericADO.CnRollbackTransaction(Cn)
        GenericErrorPrompt(Ex, Msg, DoExit, LogOnly)
    End Sub

    '''<summary>
    '''Handles errors thrown by exceptions and logs them to the database
    '''<para>Depending on the application, will show a form with the error prompt, and potentially terminate the program</para>
    '''</summary>
    ''' <param name="Ex">Exception of the error that was thrown</param>
    ''' <param name="Msg">Additional information about the exception</param>
    ''' <param name="DoExit">Terminates the program if true</param>
    ''' <param name="LogOnly">If true, disables displaying the error form, and simply logs it to the database</param>
    Public Sub GenericErrorPrompt(ByVal Ex As Exception, Optional ByRef Msg As String = "", Optional ByVal DoExit As Boolean = True, Optional ByVal LogOnly As Boolean = False)
        ' This runs before any dialog, log write or rethrow, so open transactions are undone even
        ' when the handler ends the process.
        RollbackAllTransactions()

        ' HL7 and any application without a case here get no dialog and no logging from this
        ' module.
        Select Case CurrentApplication
            Case GarvefenAppsEnum.appNeodata
                NdGenericErrorPrompt(Ex, Msg, DoExit, LogOnly)

            Case GarvefenAppsEnum.appNNM
                NNMGenericErrorPrompt(Ex, Msg, DoExit, LogOnly)

            Case GarvefenAppsEnum.appDistributedReporting
                DistReportingGenericErrorPrompt(Ex, Msg, DoExit, LogOnly, ErrorLogFile)

            Case GarvefenAppsEnum.appHL7Interface
                ' Rethrowing through ExceptionDispatchInfo keeps the exception's original StackTrace.
                System.Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Ex).Throw()

            Case Else
                ' The report text is embedded in the message so the original error is not lost
                ' when the dispatch itself fails.
                Throw New NotSupportedException("The CurrentApplication variable is not set to a supported application from within GenericErrorPrompt." & vbNewLine & _
                                                "CurrentApplication: " & CurrentApplication & vbNewLine & _
                                                "The original error was:" & vbNewLine & vbNewLine & FormatErrorText(Ex, Msg))

        End Select

    End Sub

    ''' <summary>
    ''' rollback all active transactions for all possible connections
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RollbackAllTransactions()
        Select Case CurrentApplication
            Case GarvefenAppsEnum.appNeodata
                RollbackAllTransactionsND()

            Case GarvefenAppsEnum.appNNM
                RollbackAllTransactionsNNM()

            ' No connections are rolled back here for these applications. Only the connection
            ' passed to the first overload is rolled back for them.
            Case GarvefenAppsEnum.appHL7Interface, GarvefenAppsEnum.appANY, GarvefenAppsEnum.appDistributedReporting
            Case Else

        End Select
    End Sub


    ''' <summary>
    ''' formats error message text similarly across all apps
    ''' </summary>
    ''' <param name="Ex">error exception thrown</param>
    ''' <param name="Msg">message send to show error</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FormatErrorText(ByRef Ex As System.Exception, ByRef Msg As String) As String
        Dim s As New StringBuilder()

        'These can sometimes fail due to object DB being down, better to fail here than to fail in a later section of this method.
        Try
            ' An ID of 0 or less means no infant is set, and the line is left out.
            If CurrentApplication = GarvefenAppsEnum.appNNM And _CurrentNNMInfantID > 0 Then
                s.AppendLine("CurrentInfantID: " & _CurrentNNMInfantID)
            End If
        Catch
        End Try

        'These can sometimes fail due to object DB being down, better to fail here than to fail in a later section of this method.
        Try
            If CurrentApplication = GarvefenAppsEnum.appNNM And NNM.NNMGlobals.CurrentUser IsNot Nothing Then
                s.AppendLine("CurrentUserID: " & NNM.NNMGlobals.CurrentUser.MedicalStaffID)
            End If
        Catch
        End Try

        ' Each item sits in its own Try, so one failing lookup drops only its line and not the
        ' whole report.
        Try
            s.AppendLine("Workstation: " & GetMachineName())
        Catch
        End Try

        s.AppendLine()
        Try
            ' This is the version of this library, as opposed to the host executable's file
            ' version on the next line.
            s.AppendLine("ICL Version: " & System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString)
        Catch
        End Try
        Try
            s.AppendLine("EXE Version: " & Process.GetCurrentProcess.MainModule.FileVersionInfo.FileVersion)
        Catch
        End Try
        ' A Nothing or empty Msg leaves out the Message section entirely.
        If Msg IsNot Nothing AndAlso Msg.Length > 0 Then
            s.AppendLine()
            s.AppendLine("Message:     " & Msg)
        End If
        s.AppendLine()
        s.AppendLine()

        s.Append(ExceptionFormat(Ex))

        Try
            ' Inner exceptions are listed from the outermost down, numbered from 1.
            Dim ExInner As Exception = Ex.InnerException
            Dim iInnerExceptionCount As Integer = 1

            Do Until ExInner Is Nothing
                s.AppendLine()
                s.AppendLine()
                s.AppendLine("Inner Exception #" & iInnerExceptionCount)
                s.AppendLine()

                s.Append(ExceptionFormat(ExInner))

                iInnerExceptionCount += 1
                ExInner = ExInner.InnerException
            Loop
        Catch
        End Try

        Try
            s.AppendLine()
            s.AppendLine()
            s.AppendLine("Call Stack:")
            ' This is the stack of the reporting call, not of the exception, so it shows how the
            ' handler was reached. Splitting on " at " gives one frame per piece, and the leading
            ' empty piece is skipped by the length check.
            For Each sLine As String In Split(New System.Diagnostics.StackTrace(True).ToString, " at ")
                sLine = sLine.Trim
                ' Frames from modError.vb that carry line numbers are dropped. Frames without line
                ' info are kept whole.
                If sLine.Length > 0 AndAlso InStr(sLine, "modError.vb:") = 0 Then
                    If InStr(sLine, ":line") = 0 Then
                        s.Append(sLine & vbCrLf)
                    Else
                        s.Append(Left(sLine, InStr(sLine, "(") - 1))
                        s.Append(Mid(sLine, InStr(sLine, ":line ") + 1).Replace("line ", vbTab & "Line: "))
                        s.Append(vbCrLf)
                    End If
                End If
            Next
        Catch
        End Try

        Return s.ToString
    End Function

    Private Function ExceptionFormat(ByRef Ex As Exception) As String
        Dim s As New StringBuilder(
        )

        Try
            If Ex IsNot Nothing Then
                s.AppendLine("Error: " & vbTab & Ex.Message)

                Try
                    Dim iCounter As Integer
                    Dim sErrCode As String = ""
                    ' This is an exact type match, so subclasses of these exception types report
                    ' no Error# line.
                    If Ex.GetType Is GetType(System.Data.OleDb.OleDbException) Then
                        For iCounter = 0 To DirectCast(Ex, System.Data.OleDb.OleDbException).Errors.Count - 1
                            With DirectCast(Ex, System.Data.OleDb.OleDbException).Errors.Item(iCounter)
                                sErrCode = CCM(sErrCode, .NativeError.ToString, ", ")
                            End With
                        Next
                    ElseIf Ex.GetType Is GetType(System.Data.SqlClient.SqlException) Then
                        For iCounter = 0 To DirectCast(Ex, System.Data.SqlClient.SqlException).Errors.Count - 1
                            With DirectCast(Ex, System.Data.SqlClient.SqlException).Errors.Item(iCounter)
                                sErrCode = CCM(sErrCode, .Number.ToString, ", ")
                            End With
                        Next
                    End If
                    ' The Error# line appears only when at least one provider error number was
                    ' collected.
                    If sErrCode.Length > 0 Then
                        s.AppendLine("Error#: " & vbTab & sErrCode)
                    End If
                Catch
                End Try

                Try
                    Dim sMessage As String = Ex.ToString
                    ' Ex.ToString starts with the full type name followed by ": ", as in
                    ' "System.InvalidOperationException: ...", so the text before the first ": "
                    ' is the type.
                    Dim iPos As Integer = sMessage.IndexOf(": ")
                    If iPos >= 0 Then
                        s.AppendLine()
                        s.AppendLine("ErrType: " & vbTab & sMessage.Substring(0, iPos).Trim)
                    End If
                Catch
                End Try

                Try
                    s.AppendLine()
                    s.AppendLine("StackTrace:")
                    For Each sLine As String In Split(Ex.StackTrace, " at ")
                        sLine = sLine.Trim
                        If sLine.Length > 0 Then
                            If InStr(sLine, ":line") = 0 Then
                                s.AppendLine(sLine)
                            Else
                                ' Unlike the call stack above, the parameter list is kept up to
                                ' the closing ")", for example "Ns.Cls.Run(Int32 a)<Tab>Line: 42".
                                s.Append(Left(sLine, InStr(sLine, ")")))
                                s.Append(Mid(sLine, InStr(sLine, ":line ") + 1).Replace("line ", vbTab & "Line: "))
                                s.Append(vbCrLf)
                            End If
                        End If
                    Next sLine
                Catch
                End Try


            Else
                s.AppendLine("Error: " & vbTab & "UNKNOWN - Exception was nothing.")
            End If
        Catch
        End Try

        Return s.ToString
    End Function


    '''<summary>
    '''Rollback all transactions with the Neodata application before showing any error prompt
    '''</summary>
    Private Sub RollbackAllTransactionsND()
        Try
            GenericADO.CnRollbackTransaction(NeoData.NDInterop.NdCn)
        Catch
        End Try
        Try
            GenericADO.CnRollbackTransaction(ICLADO.GetConnection)
        Catch
        End Try
    End Sub


    '''<summary>
    '''Handles errors thrown by exceptions and logs them to the database
    '''<para>Using the Neodata application, will display a custom form with the error prompt</para>
    '''</summary>
    ''' <param name="Ex">Exception of the error that was thrown</param>
    ''' <param name="Msg">Additional information about the exception</param>
    ''' <param name="DoExit">Terminates the program if true</param>
    ''' <param name="LogOnly">If true, disables displaying the error form, and simply logs it to the database</param>
    Public Sub NdGenericErrorPrompt(ByRef Ex As System.Exception, Optional ByRef Msg As String = "", Optional ByVal DoExit As Boolean = True, Optional ByVal LogOnly As Boolean = False)
        ' This is Static, so it is shared by every call in the process. It stays True while the
        ' dialog is open, so an error raised during that time is neither shown nor logged. DoExit
        ' still applies to that error.
        Static iEntries As Boolean = False

        Dim s As String = FormatErrorText(Ex, Msg)

        If iEntries = False Then
            If Not LogOnly Then
                Try
                    iEntries = True
                    Using errMsg As New frmError(s, DoExit)
                        errMsg.ShowDialog()
                    End Using
                Catch
                Finally
                    iEntries = False
                End Try
            End If

            'For some apps the core code does not have the ability to access a central error logging.
            Try
                ' Logging happens only through this delegate, and only after the dialog is closed.
                ' When the delegate is not set, the error is shown but not recorded.
                If NeoData.NDInterop.NdLogErrMsg IsNot Nothing Then
                    NeoData.NDInterop.NdLogErrMsg.Invoke(s)
                End If
            Catch
            End Try

        End If

        ' Application.Exit only closes forms and message loops. Kill ends the process even if
        ' other threads or a COM host keep it alive, and no further code of the program runs.
        If DoExit = True Then
            System.Windows.Forms.Application.Exit()
            Process.GetCurrentProcess.Kill()
        End If
    End Sub


    '''<summary>
    '''Handles errors thrown by exceptions and logs them to the database
    '''<para>Using the NNM application, will display a custom form with the error prompt</para>
    '''</summary>
    ''' <param name="Ex">Exception of the error that was thrown</param>
    ''' <param name="Msg">Additional information about the exception</param>
    ''' <param name="DoExit">Terminates the program if true</param>
    ''' <param name="LogOnly">If true, disables displaying the error form, and simply logs it to the database</param>
    Private Sub NNMGenericErrorPrompt(ByRef Ex As System.Exception, Optional ByRef Msg As String = "", Optional ByVal DoExit As Boolean = True, Optional ByVal LogOnly As Boolean = False)
        Dim sErrText As String = FormatErrorText(Ex, Msg)

        Try
            Dim qry As New StringBuilder
            qry.AppendLine(" INSERT INTO [dbo].[CriticalErrorLog] ")
            qry.AppendLine(" ( ")
            qry.AppendLine("   [UserID], ")
            qry.AppendLine("   [ErrorDateTime], ")
            qry.AppendLine("   [ErrorMsg] ")
            qry.AppendLine(" ) ")
            qry.AppendLine(" VALUES ")
            qry.AppendLine(" ( ")
            If NNM.NNMGlobals.CurrentUser IsNot Nothing Then
                qry.AppendLine(GenericADO.SQLStr(NNM.NNMGlobals.CurrentUser.MedicalStaffID) & ", ")
            Else
                ' Without a current user, the UserID is written as an empty string.
                qry.AppendLine("'', ")
            End If
            ' The timestamp comes from the database server's clock, not the workstation's.
            qry.AppendLine("   GetDate(), ")
            qry.AppendLine(GenericADO.SQLStr(sErrText, 8000))
            qry.AppendLine(" ) ")

            ' The log row is written before the dialog, so it exists even if the process is ended
            ' while the dialog is open. Failures are swallowed so that a database outage still
            ' lets the dialog show.
            ICLADO.ExecNonQuery(qry.ToString, True, "")
        Catch
        End Try

        If LogOnly = False Then
            Try
                Using errMsg As New frmError(sErrText, DoExit)
                    errMsg.ShowDialog()
                End Using
            Catch
            End Try
        End If

        ' When the host process is named vb6, the program is not ended, even with DoExit set.
        If DoExit = True AndAlso Process.GetCurrentProcess.ProcessName.ToLower <> "vb6" Then
            Try
                System.Windows.Forms.Application.Exit()
                Process.GetCurrentProcess.Kill()
            Catch
            End Try
        End If
    End Sub

    '''<summary>
    '''Rollback all transactions with the NNM application before showing any error prompt
    '''</summary>
    Private Sub RollbackAllTransactionsNNM()
        Try
            GenericADO.CnRollbackTransaction(NeoData.NDInterop.NdCn)
        Catch
        End Try
        Try
            GenericADO.CnRollbackTransaction(ICLADO.GetConnection)
        Catch
        End Try
    End Sub


    '''<summary>
    '''Handles errors thrown by exceptions and logs them to the database
    '''<para>Using the Distributed Reporting application, will display a custom form with the error prompt</para>
    '''</summary>
    ''' <param name="Ex">Exception of the error that was thrown</param>
    ''' <param name="Msg">Additional information about the exception</param>
    ''' <param name="DoExit">Terminates the program if true</param>
    ''' <param name="LogOnly">If true, disables displaying the error form, and simply logs it to the database</param>
    Private Sub DistReportingGenericErrorPrompt(ByRef Ex As System.Exception, Optional ByRef Msg As String = "", Optional ByVal DoExit As Boolean = False, Optional ByVal LogOnly As Boolean = False, Optional logFileName As String = "")
        Dim sErrText As String = FormatErrorText(Ex, Msg)

        Try
            ICLADO.ExecNonQuery(" INSERT INTO [dbo].[DistReportingCriticalErrorLog] " & _
                                " ( " & _
                                "[ErrorDateTime], " & _
                                "[ErrorMsg] " & _
                                ") " & _
                                " VALUES " & _
                                " ( " & _
                                "GetDate(), " & _
                                GenericADO.SQLStr(sErrText, 8000) & _
                                " ) ", Nothing, True, "")
        Catch
        End Try

        Dim sw As StreamWriter = Nothing
        Try
            ' The default file lands in the current working directory, which need not be the
            ' executable's folder.
            If logFileName = "" Then logFileName = Environment.CurrentDirectory & "\IsoDistReporting.err"
            ' The file is opened in append mode and created if absent. Each entry is the local
            ' time, the report and a blank line.
            sw = New StreamWriter(logFileName, True)
            sw.WriteLine(Now.ToString())
            sw.WriteLine(sErrText)
            sw.WriteLine()
        Catch
        Finally
            ' Flush and Close run even if a write fails. sw stays Nothing if the file could not be
            ' opened.
            If sw IsNot Nothing Then
                sw.Flush()
                sw.Close()
            End If
        End Try

        If LogOnly = False Then
            Try
                Using errMsg As New frmError(sErrText, DoExit)
                    errMsg.ShowDialog()
                End Using
            Catch
            End Try
        End If

        If DoExit = True Then
            Try
                System.Windows.Forms.Application.Exit()
                Process.GetCurrentProcess.Kill()
            Catch
            End Try
        End If
    End Sub

#End Region

#Region "Exceptions"
    '''<summary>
    '''Handles the exception thrown when a database is unavailable
    '''</summary>
    Public Class ExceptionDBUnavailable : Inherits Exception
        ''' <param name="Cn">Database connection</param>
        Public Sub New(ByVal Cn As IDbConnection)
            MyBase.New(GetMessage(Cn))
        End Sub

        '''<summary>
        '''Gets an exception message based on whether the server name and catalog information
        ''' (initial catalog) can be found when
        ''' a database connection cannot be established
        '''</summary>
        '''<param name="Cn">Database connection</param>
        Private Shared Function GetMessage(ByVal Cn As IDbConnection) As String
            Dim sDBName As String = ""
            If Cn IsNot Nothing AndAlso Cn.ConnectionString IsNot Nothing AndAlso Cn.ConnectionString.Length > 0 Then
                Try
                    ' SqlConnectionStringBuilder rejects keywords it does not know, such as an OLE
                    ' DB Provider entry. The failure is swallowed and the message without a
                    ' database name is used.
                    Dim csb As New System.Data.SqlClient.SqlConnectionStringBuilder(Cn.ConnectionString)
                    sDBName = CCM(csb.DataSource, csb.InitialCatalog, "\")
                Catch
                End Try
            End If

            If sDBName.Length > 0 Then
                Return "The database connection to " & sDBName & " is not available. This could be because of a network related issue or the database is offline."
            Else
                Return "The database connection is not available. This could be because of a network related issue or the database is offline."
            End If
        End Function
    End Class

#End Region
End Module
