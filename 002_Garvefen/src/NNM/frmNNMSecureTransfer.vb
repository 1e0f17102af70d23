' Sends a user-chosen file over a VPN into an outbound folder with a companion ".hash" file, logs
' each successful send to a database table, and checks the files in an inbound folder against
' their companion hash files. On load the form fills the sent grid from the log table. The send
' button runs SendFile and then refreshes that grid, while the received grid is filled only when
' its refresh button is pressed. SendFile dials the VPN, copies the file, writes its SHA-2 digest
' as hex, disconnects, and only then inserts the log row.
Imports System.Data.Common

Namespace NNM
Public Class frmNNMSecureTransfer
    Inherits frmNNMCfgBase

    ''' <summary>
    ''' Backing field for DtReceived; it stays Nothing until the first read and then holds the same
    ''' table across every refresh.
    ''' </summary>
    Private _dtReceived As DataTable

#Region "Properties"
    Private Property DtSent As New DataTable
    Private Property DaTransferred As DbDataAdapter
    ''' <summary>
    ''' Builds the three string columns on first access only, so Fill_DtRetrieved can clear and
    ''' refill one table on each refresh.
    ''' </summary>
    Private ReadOnly Property DtReceived As DataTable
        Get
            If _dtReceived Is Nothing Then
                _dtReceived = New DataTable
                _dtReceived.Columns.Add("FileName", Type.GetType("System.String"))
                _dtReceived.Columns.Add("CalcHashValue", Type.GetType("System.String"))
                _dtReceived.Columns.Add("ReceivedHashValue", Type.GetType("System.String"))
            End If
            Return _dtReceived
        End Get
    End Property
#End Region

#Region "Secure File Transfer Config Properties"
    ''' <summary>
    ''' None of these settings is kept on the form; each getter calls NNMConfig.NNMConfigItem on
    ''' every access.
    ''' </summary>
    Private ReadOnly Property InboundFolderName As String
        Get
            Return NNMConfig.NNMConfigItem("SecureTransferInboundFolderName")
        End Get
    End Property

    Private ReadOnly Property OutboundFolderName As String
        Get
            Return NNMConfig.NNMConfigItem("SecureTransferOutboundFolderName")
        End Get
    End Property

    Private ReadOnly Property VPNConnectionName As String
        Get
            Return NNMConfig.NNMConfigItem("SecureTransferVPNConnectionName")
        End Get
    End Property

    Private ReadOnly Property VPNUserName As String
        Get
            Return NNMConfig.NNMConfigItem("SecureTransferVPNUserName")
        End Get
    End Property

    Private ReadOnly Property VPNPassword As String
        Get
            Return NNMConfig.NNMConfigItem("SecureTransferVPNPassword")
        End Get
    End Property

    ''' <summary>
    ''' If CBool cannot convert the stored text, it raises an exception, which SendFile's outer
    ''' Catch reports before any dialing.
    ''' </summary>
    Private ReadOnly Property VPNPrompt As Boolean
        Get
            Return CBool(NNMConfig.NNMConfigItem("SecureTransferVPNPrompt"))
        End Get
    End Property
#End Region

    Public Sub New()
        MyBase.New("SecureFileTransfer")

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Only the sent log is loaded here; the received grid stays empty until cmdRefreshReceived
        ' is clicked.
        Fill_DtSent()
    End Sub

#Region "Subs"
    Private Sub Fill_DtSent()
        Try
            ' When the connection cannot be opened, nothing is queried and the grid keeps whatever
            ' it showed before.
            If ICLADO.EnsureCnOpen Then
                Dim strSQL As String = "Select * from SecureFileTransferLog ORDER BY [TransmittedDateTime] Desc"
                ' Clearing first makes a refresh replace the rows instead of adding to them.
                DtSent.Clear()
                ICLADO.CreateDaAndFillDs(DaTransferred, strSQL, GenericADO.DaCommands.dacNone, True, DtSent, Nothing, False)
                grdTransferred.SetDataBinding(DtSent.DefaultView, "", True)
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub Fill_DtRetrieved()
        Try
            DtReceived.Clear()
            Dim dirInbound As New IO.DirectoryInfo(InboundFolderName)
            ' The table has already been cleared, so a missing folder leaves an empty received
            ' list after the message.
            If dirInbound.Exists = False Then
                MsgBox("The inbound folder does not exist or you do not have permission to read the folder.", MsgBoxStyle.Critical, "Error Message")
                Exit Sub
            End If
            For Each fleFile In dirInbound.GetFiles
                ' Extension includes the dot, so companion hash files get no row of their own; for
                ' example, "a.pdf" and "a.pdf.hash" together yield one row for "a.pdf".
                If fleFile.Extension.EndsWith(".hash") = False Then
                    Dim strCalcHashValue As String = ""
                    Try
                        Using fsFile As IO.FileStream = fleFile.OpenRead
                            ' BitConverter gives dash-separated uppercase pairs such as
                            ' "AB-CD-EF"; removing the dashes gives "ABCDEF", the same form
                            ' SendFile writes.
                            strCalcHashValue = BitConverter.ToString(Crypto.GenerateSHA2Hash(fsFile))
                        End Using
                        strCalcHashValue = strCalcHashValue.Replace("-", "").Trim
                    Catch ex As Exception
                        ' A read failure is stored as text in the hash column so the file still
                        ' gets a row rather than stopping the loop.
                        strCalcHashValue = "The file could not be read."
                    End Try
                    Dim strReceivedHashValue As String = ""
                    Dim fleHashFile As String = fleFile.FullName & ".hash"
                    Try
                        If IO.File.Exists(fleHashFile) Then
                            ' Dashes are stripped and whitespace trimmed, so a trailing line break
                            ' such as the one SendFile's WriteLine adds does not stop the two
                            ' columns from matching.
                            strReceivedHashValue = IO.File.ReadAllText(fleHashFile, System.Text.Encoding.ASCII)
                            strReceivedHashValue = strReceivedHashValue.Replace("-", "").Trim
                        Else
                            strReceivedHashValue = "HASH FILE MISSING!"
                        End If
                    Catch ex As Exception
                        strReceivedHashValue = "The hash file could not be read."
                    End Try
                    Dim drNew As DataRow = DtReceived.NewRow
                    drNew.Item("FileName") = fleFile.Name
                    drNew.Item("CalcHashValue") = strCalcHashValue
                    drNew.Item("ReceivedHashValue") = strReceivedHashValue
                    DtReceived.Rows.Add(drNew)
                End If
            Next
            grdReceived.SetDataBinding(DtReceived.DefaultView, "", True)
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub


    ''' <summary>
    ''' Steps run in a fixed order: pick the file, connect the VPN, copy it and write the hash,
    ''' disconnect, and log only if no step failed.
    ''' </summary>
    Private Sub SendFile()
        Try
            Dim dlgOpen As New OpenFileDialog
            dlgOpen.CheckFileExists = True
            dlgOpen.Title = "Select file to transmit"
            dlgOpen.Filter = "All Files (*.*)|*.*"
            If dlgOpen.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

            ' ToLower makes this check case-insensitive, so "X.HASH" is refused as well.
            If dlgOpen.FileName.ToLower.EndsWith(".hash") Then
                MsgBox("You can not send .hash files using this utility.", MsgBoxStyle.Exclamation, "Error Message")
                Exit Sub
            End If

            Dim frmWait As New frmNNMWait(True, "Sending File", True, False, False)
            frmWait.Show(Me)
            frmWait.UpdateProgress("Establishing VPN Connection to " & VPNConnectionName & "...")

            Dim strProgram As String = "RasDial.exe"
            Dim strDQ As String = Chr(34)
            Dim strArgs As String = strDQ & VPNConnectionName & strDQ
            ' A prompt flag or a blank user name or password switches to RasPhone with "/d" so the
            ' user types the credentials; otherwise RasDial gets the name, user and password as
            ' quoted arguments. For example, with the flag False, user "u" and an empty password,
            ' RasPhone is used.
            If VPNPrompt OrElse VPNUserName = "" OrElse VPNPassword = "" Then
                'Capture VPN Credentials via Rasphone
                strArgs &= " " & "/d"
                strProgram = "RasPhone.exe"
            Else
                'Capture VPN Credentials via config
                strArgs &= " " & strDQ & VPNUserName & strDQ & " " & strDQ & VPNPassword & strDQ
            End If
            Dim pProcess As Process = Process.Start(strProgram, strArgs)
            ' Polls once a second until the dialer exits; the form's thread is blocked for the
            ' whole wait.
            Do Until pProcess.HasExited
                Threading.Thread.Sleep(1000)
            Loop
            ' A nonzero exit code cancels before anything is copied, so no disconnect is run on
            ' this path.
            If pProcess.ExitCode <> 0 Then
                'VPN Connection Failed
                frmWait.Close()
                MsgBox("It appears the VPN Connection Failed. File Transfer Canceled", MsgBoxStyle.Critical, "Error Message")
                Exit Sub
            End If

            frmWait.UpdateProgress("VPN Connection Established, Transferring File...")

            'Copy the file and create the hash file
            Dim blnError As Boolean = False
            Dim fleSelected As New IO.FileInfo(dlgOpen.FileName)
            Dim strHashValue As String = ""
            Dim fleDest As String = IO.Path.Combine(OutboundFolderName, fleSelected.Name)
            Dim dirOutBound As New IO.DirectoryInfo(OutboundFolderName)
            ' These failures set blnError instead of leaving the method, so the disconnect below
            ' still runs.
            If dirOutBound.Exists = False Then
                frmWait.Close()
                MsgBox("The destination folder does not exist or you do not have permission to write to the folder.", MsgBoxStyle.Critical, "Error Message")
                blnError = True
            ElseIf IO.File.Exists(fleDest) OrElse IO.File.Exists(fleDest & ".hash") Then
                frmWait.Close()
                MsgBox("The file already exists in the destination.  This utility will not overwrite existing files.", MsgBoxStyle.Critical, "Error Message")
                blnError = True
            Else
                Try
                    'All set to create the destination file
                    fleSelected.CopyTo(fleDest)
                    'Create the Hash File
                    Using fsSelected As IO.Stream = dlgOpen.OpenFile
                        ' The digest is taken from the source file through the dialog's stream
                        ' after the copy, not read back from the destination.
                        strHashValue = BitConverter.ToString(Crypto.GenerateSHA2Hash(fsSelected))
                    End Using
                    strHashValue = strHashValue.Replace("-", "").Trim
                    Dim strHashFile As String = IO.Path.Combine(OutboundFolderName, fleSelected.Name & ".hash")
                    If IO.File.Exists(strHashFile) = False Then
                        Using swHash As IO.StreamWriter = IO.File.CreateText(strHashFile)
                            swHash.WriteLine(strHashValue)
                            swHash.Flush()
                        End Using
                    End If
                Catch ex As Exception
                    ' The flag suppresses the log insert, but the VPN is still disconnected below.
                    blnError = True
                    GenericErrorPrompt(ex, "", False, False)
                End Try
            End If

            ' Every path that got past the connect step reaches this disconnect, whether the copy
            ' worked or not.
            frmWait.UpdateProgress("File Transfer Complete, Disconnecting VPN...")
            'Disconnect VPN
            strProgram = "RasDial.exe"
            strArgs = strDQ & VPNConnectionName & strDQ & " " & "/disconnect"
            pProcess = Process.Start(strProgram, strArgs)
            Do Until pProcess.HasExited
                Threading.Thread.Sleep(1000)
            Loop
            frmWait.Close()

            If blnError = False Then
                'Write the log entry
                Dim strSQL As String = "INSERT INTO SecureFileTransferLog"
                strSQL &= "(FileName, TransmittedDateTime, VPNName, HashValue)"
                strSQL &= " VALUES("
                ' The logged file name is the full destination path; the time comes from the
                ' database function, and a blank connection name is stored as "UNKNOWN".
                strSQL &= GenericADO.SQLStr(fleDest) & ", "
                strSQL &= "dbo.ISOGetDate(), "
                strSQL &= GenericADO.SQLStr(If(VPNConnectionName.Trim <> "", VPNConnectionName, "UNKNOWN")) & ", "
                strSQL &= GenericADO.SQLStr(strHashValue) & ")"
                If ICLADO.EnsureCnOpen Then
                    ICLADO.ExecNonQuery(strSQL, "")
                Else
                    ' By this point the file and its hash are already in the outbound folder; the
                    ' exception goes to the outer Catch and no log row is written.
                    Throw New modError.ExceptionDBUnavailable(ICLADO.GetConnection)
                End If

                MsgBox("Secure file Transfer Successful!", MsgBoxStyle.Information, "Neonatal Notes Manager")
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
#End Region

    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdHelp_Click(sender As System.Object, e As System.EventArgs) Handles cmdHelp.Click
        NNMMisc.ShowNNMHelp(Me, "Secure_File_Transfer_Screen.htm")
    End Sub

    Private Sub cmdRefreshSent_Click(sender As System.Object, e As EventArgs) Handles cmdRefreshSent.Click
        Try
            Fill_DtSent()
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    ''' <summary>
    ''' SendFile catches its own errors, so the sent grid is refreshed after every attempt,
    ''' including cancelled ones.
    ''' </summary>
    Private Sub cmdSend_Click(sender As System.Object, e As EventArgs) Handles cmdSend.Click
        Try
            SendFile()
            Fill_DtSent()
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub cmdViewFile_Click(sender As System.Object, e As EventArgs) Handles cmdViewFile.Click
        Try
            ' Opens Explorer on the configured inbound folder so the received files can be handled
            ' by hand.
            Process.Start("explorer.exe", InboundFolderName)
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    ''' <summary>
    ''' The received list and its hash comparison are built only here, never on load.
    ''' </summary>
    Private Sub cmdRefreshReceived_Click(sender As System.Object, e As EventArgs) Handles cmdRefreshReceived.Click
        Try
            Fill_DtRetrieved()
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

End Class
End Namespace
