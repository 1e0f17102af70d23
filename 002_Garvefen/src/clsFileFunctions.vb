' Prints a file to a printer the user picks in a print dialog, choosing the route by file
' extension: Word documents and text files go through Word automation, images through a
' PrintDocument, and PDFs by driving an installed Acrobat or Acrobat Reader over DDE with
' DDEClient. PrintFile is the entry point; it shows the dialog first and passes the chosen
' PrinterSettings to the matching print method. Failures come back as False with a message in the
' ByRef ErrStr. The PDF route reads the registry to find the program, starts it hidden if no copy
' is running, and closes only an instance it started itself.
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Windows.Forms

Imports Microsoft.Win32

''' <summary>
''' AutoDual exposes the public members to COM clients through a dual interface, so PrintFile,
''' ShowDialog, CanPrintDocx and PrintPDFFile can be called from COM as well as from .NET.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class clsFileFunctions

    ''' <summary>
    ''' Returns False with ErrStr set for a missing file or an unknown extension, and False with
    ''' ErrStr untouched when the dialog is cancelled. The dialog comes before the extension check,
    ''' so an unsupported file is only rejected after the user has picked a printer. If an exception
    ''' reaches the Catch, no value is assigned and the function returns the default False.
    ''' </summary>
    Public Function PrintFile(ByVal FPath As String, ByRef ErrStr As String) As Boolean
        Try
            Dim Ext As String = ""
            Dim settings As PrinterSettings = Nothing

            Ext = IO.Path.GetExtension(FPath)

            If IO.File.Exists(FPath) = False Then
                ErrStr = FPath + " - File does not exist."
                Return False
            End If

            'Get Printer Settings
            If Me.ShowDialog(settings, ErrStr) = False Then Return False

            'Handle different types of files
            Select Case Ext.ToLower
                ' .docx needs a Word install that registers the Word.Document.12 class, and this
                ' is checked first so that an older Word gives a specific message.
                Case ".docx"
                    If Me.CanPrintDocx(ErrStr) = False Then
                        Return False
                    Else
                        Return Me.PrintWordFile(FPath, ErrStr, settings)
                    End If

                Case ".txt", ".rtf", ".doc"
                    If Me.PrintWordFile(FPath, ErrStr, settings) = False Then
                        Return False
                    End If

                    Return True

                Case ".png", ".bmp", ".jpg", ".jpeg"
                    Return Me.PrintImageFile(FPath, ErrStr, settings)

                Case ".pdf"
                    If Me.PrintPDFFile(FPath, ErrStr, settings) = False Then
                        Return False
                    End If

                    Return True

                Case Else
                    ErrStr = FPath + " - Unknown extension."
                    Return False

            End Select
        Catch ex As Exception
            GenericErrorPrompt(ex, ErrStr, True, False)
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the user presses OK and the dialog yields settings; Cancel returns
    ''' False and leaves both ErrStr and settings as they were.
    ''' </summary>
    Public Function ShowDialog(ByRef settings As PrinterSettings, ByRef ErrStr As String) As Boolean
        Try
            Dim dialog As New PrintDialog

            If dialog.ShowDialog() = DialogResult.OK Then

                settings = dialog.PrinterSettings
                If IsNothing(settings) Then
                    ErrStr = "Invalid printer settings."
                    Return False
                End If

                Return True
            End If

        Catch ex As Exception
            GenericErrorPrompt(ex, ErrStr, True, False)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Turns known Word automation failures into readable messages: the interop assembly failing to
    ''' load, Word not being installed, or Word lacking access to the file. Any other exception goes
    ''' to GenericErrorPrompt, and the function then returns the default False.
    ''' </summary>
    Private Function PrintWordFile(ByVal FPath As String, ByRef ErrStr As String, ByVal Settings As PrinterSettings) As Boolean
        Try
            Return InternalPrintWordFile(FPath, ErrStr, Settings)
        Catch ex As Exception
            If TypeOf ex Is System.IO.FileNotFoundException Then
                ' Only a missing Word interop assembly is mapped here; a FileNotFoundException for
                ' any other file falls through to the message checks below.
                If DirectCast(ex, System.IO.FileNotFoundException).FileName.StartsWith("Microsoft.Office.Interop.Word") Then
                    ErrStr = "Could not load Microsoft.Office.Interop.Word.dll. Cannot print file."
                    Return False
                End If
            End If

            'Catch Com Class factor not finding Word as Word not installed
            If ex.Message.StartsWith("Retrieving the COM class factory") Then
                ErrStr = "Microsoft Word not found. Cannot print file."
                Return False
            End If

            'Catch Word not having user privileges for file - caused by running the printing in a service which has special user
            If ex.Message.Contains("user does not have access privileges") Then
                ErrStr = "You do not have user privileges for this file."
                Return False
            End If

            GenericErrorPrompt(ex, ErrStr, True, False)
        End Try
    End Function

    ' Try calling InternalPrintWordFile as a new function to avoid something earlier in the function calling. Deferred Code types Error cause by INotifyComplete missing
    Private Function InternalPrintWordFile(ByVal FPath As String, ByRef ErrStr As String, ByVal Settings As PrinterSettings) As Boolean
        ' Word is created before the Try so that the Finally can always call Quit on it; if the
        ' document fails to open or print, Word is still shut down without saving.
        Dim WordApp As New Microsoft.Office.Interop.Word.Application
        Try
        WordApp.Visible = False
        Dim WordDocs As Microsoft.Office.Interop.Word.Documents = WordApp.Documents
        Dim WordDoc As Microsoft.Office.Interop.Word.Document

        ' Opened with ConfirmConversions False and ReadOnly True, so .txt and .rtf files open
        ' without a conversion prompt and the file is opened read-only.
        WordDoc = WordDocs.Open(FPath, False, True)

        ' The copy count and collation from the dialog are handed to Word, so all copies are made
        ' by a single PrintOut call.
        Dim oldCopyCount As Object = Settings.Copies
        Dim oldCollateDocuments As Object = Settings.Collate

        ' The Word instance is hidden, so alerts are turned off and the dialog's printer is made
        ' active before printing.
        WordApp.ActivePrinter = Settings.PrinterName
        WordApp.DisplayAlerts = Microsoft.Office.Interop.Word.WdAlertLevel.wdAlertsNone

        WordDoc.PrintOut(Background:=False, Copies:=oldCopyCount, Collate:=oldCollateDocuments)

        ' Background is already False, but the loop still waits, sleeping 100 ms between checks,
        ' until Word reports no background print jobs before the document is closed.
        While WordApp.BackgroundPrintingStatus > 0
            System.Threading.Thread.Sleep(100)
        End While

        WordDoc.Close(SaveChanges:=Microsoft.Office.Interop.Word.WdSaveOptions.wdDoNotSaveChanges)

        Return True
        Finally
            WordApp.Quit(SaveChanges:=Microsoft.Office.Interop.Word.WdSaveOptions.wdDoNotSaveChanges)
        End Try
    End Function

    ''' <summary>
    ''' Only tests whether the Word.Document.12 class key exists under HKEY_CLASSES_ROOT; Word
    ''' itself is not started.
    ''' </summary>
    Public Function CanPrintDocx(ByRef ErrStr As String) As Boolean
        Try
            Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("Word.Document.12", False)
            If key Is Nothing Then
                ErrStr = ".docx not supported by the currently installed version of Microsoft Word. Cannot print file."
                Return False
            End If

            key.Close()
            Return True
        Catch ex As Exception
            GenericErrorPrompt(ex, ErrStr, True, False)
        End Try
    End Function

    ''' <summary>
    ''' Picks the DDE service and topic for the Acrobat program at ExePath and connects client to
    ''' them. The defaults are acroview and control. If the registered acrobat open command points
    ''' at the same executable, the registered ddeexec application and topic replace them. If that
    ''' connect fails, the service name is rebuilt from the executable's major version and one last
    ''' connect is made.
    ''' </summary>
    Private Function ConnectPDFDDE(ByRef client As DDEClient, ByVal ExePath As String, ByVal ExeName As String) As Boolean
        'Reset to defaults
        Dim dde_application As String = "acroview"
        Dim dde_control As String = "control"

        Try
            Dim ExeVersion As FileVersionInfo
            Dim key As Microsoft.Win32.RegistryKey

            'Check which version of Acrobat
            key = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("acrobat\\shell\\open\\command")
            If key IsNot Nothing Then
                Dim KeyValue As String = CStr(key.GetValue(""))
                key.Close()

                'Check whether the current location matches where the command is registered to launch it from, if not then we have a chance of connecting to 
                'a different running version to the one we launched!
                If Me.GetFirstArgument(KeyValue).ToLower = ExePath.ToLower Then
                    key = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("acrobat\\shell\\open\\ddeexec\\application")
                    If key IsNot Nothing Then
                        dde_application = CStr(key.GetValue(""))
                        key.Close()
                    End If

                    key = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("acrobat\\shell\\open\\ddeexec\\topic")
                    If key IsNot Nothing Then
                        dde_control = CStr(key.GetValue(""))
                        key.Close()
                    End If
                End If
            End If

            'Now connect
            If client.Connect(dde_application, dde_control) Then Return True

            'If we couldn't connect and we picked it up from the registry then try without it
            dde_control = "control"
            ExeVersion = FileVersionInfo.GetVersionInfo(ExePath)
            ' Worked case: an ExeName of AcroRd32 with file major version 11 gives acroviewR11,
            ' and an Acrobat executable of version 10 gives acroviewA10. Version 9 or lower falls
            ' back to plain acroview. A name matching neither returns False without a final
            ' connect.
            If ExeVersion.FileMajorPart > 9 Then
                If ExeName.ToLower.Contains("acrord") Then
                    dde_application = "acroviewR" & ExeVersion.FileMajorPart
                ElseIf ExeName.ToLower.Contains("acrobat") Then
                    dde_application = "acroviewA" & ExeVersion.FileMajorPart
                Else
                    'Unknown version
                    Return False
                End If
            Else
                dde_application = "acroview"
            End If
        Catch ex As Exception
            ' An exception here, such as from reading the version, skips to the final connect with
            ' whatever names were set by then.
            GenericErrorPrompt(ex, "", True, False)
        End Try

        Return client.Connect(dde_application, dde_control)
    End Function

    ''' <summary>
    ''' Reads the port and driver name from the private outputPort and driverName fields of
    ''' PrinterSettings by reflection; PrintPDFFile puts both into its FilePrintTo command.
    ''' </summary>
    Private Function GetPrinterPortAndDriver(ByVal Settings As PrinterSettings, ByRef PortName As String, ByRef DriverName As String) As Boolean
        Try
            Dim t As Type = GetType(System.Drawing.Printing.PrinterSettings)
            Dim f As System.Reflection.FieldInfo

            f = t.GetField("outputPort", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
            PortName = CStr(f.GetValue(Settings))

            f = t.GetField("driverName", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
            DriverName = CStr(f.GetValue(Settings))
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Returns the executable part of a command line. For a quoted start such as "C:\Prog
    ''' Files\a.exe" "%1" it returns C:\Prog Files\a.exe; otherwise it returns the text before the
    ''' first space, so a.exe /p gives a.exe. An opening quote with no closing quote, or a null or
    ''' blank command, gives an empty string.
    ''' </summary>
    Private Function GetFirstArgument(ByVal Cmd As String) As String
        Dim FirstParam As String = If(Cmd Is Nothing, "", Cmd.TrimStart)
        Dim ParamEnd As Integer

        If String.IsNullOrEmpty(FirstParam) Then
            Return ""
        Else
            If FirstParam.First = """" Then
                'Allow for param in quotes
                ParamEnd = FirstParam.IndexOf("""", 1)
                If ParamEnd = -1 Then
                    FirstParam = ""
                Else
                    FirstParam = FirstParam.Substring(1, ParamEnd - 1)
                End If
            Else
                'Just get up to first space
                ParamEnd = FirstParam.IndexOf(" ")
                If ParamEnd <> -1 Then FirstParam = FirstParam.Substring(0, ParamEnd)
            End If

            Return FirstParam
        End If
    End Function

    ''' <summary>
    ''' Finds the program registered for .pdf files by following HKCR\.pdf to its class name and
    ''' then to that class's Shell\Open\Command. It accepts the program only if the executable name
    ''' starts with acrord or acrobat, and prints through DDE FilePrintTo commands. Success needs a
    ''' nonzero transaction result from the last command sent.
    ''' </summary>
    Public Function PrintPDFFile(ByVal FPath As String, ByRef ErrStr As String, ByVal Settings As PrinterSettings) As Boolean
        Dim Client As New DDEClient
        Dim AcrobatApp As New System.Diagnostics.Process
        Dim StartedNewApp As Boolean
        Dim PDFCmd As String
        Dim PrinterPort As String = Nothing
        Dim PrinterDriver As String = Nothing
        Dim ConnectAttempts As Integer = 0
        Dim RetCode As Integer

        Try
            If GetPrinterPortAndDriver(Settings, PrinterPort, PrinterDriver) = False Then
                ErrStr = "Problem with selected printer."
                Return False
            End If

            'Try and find the registry entry for the openning program for .pdf files
            Dim Key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(".pdf", False)

            ' Every broken link in this registry chain ends with the same message, so the caller
            ' cannot tell which step failed.
            If Key Is Nothing Then
                ErrStr = "No program found to open .pdf files. Cannot print file."
                Return False
            End If

            Dim KeyValue As String = CStr(Key.GetValue(""))
            Key.Close()

            If String.IsNullOrEmpty(KeyValue) Then
                ErrStr = "No program found to open .pdf files. Cannot print file."
                Return False
            End If

            'Next try and get the open command for that program
            Key = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyValue, False)
            If Key Is Nothing Then
                ErrStr = "No program found to open .pdf files. Cannot print file."
                Return False
            End If

            Dim SubKey As Microsoft.Win32.RegistryKey = Key.OpenSubKey("Shell\\Open\\Command")
            Key.Close()
            If SubKey Is Nothing Then
                ErrStr = "No program found to open .pdf files. Cannot print file."
                Return False
            End If

            KeyValue = CStr(SubKey.GetValue(""))
            SubKey.Close()

            KeyValue = Me.GetFirstArgument(KeyValue)

            'Start the app up
            Dim AppName As String = System.IO.Path.GetFileNameWithoutExtension(KeyValue)
            If AppName.ToLower.StartsWith("acrord") = False AndAlso AppName.ToLower.StartsWith("acrobat") = False Then
                ErrStr = AppName & ": Unsupported pdf program. Cannot print file."
                Return False
            End If

            ' An instance that is already running is reused and left open at the end; only an
            ' instance started here is asked to exit and, if needed, killed.
            If System.Diagnostics.Process.GetProcessesByName(AppName).Length > 0 Then
                'Already running - don't close
                StartedNewApp = False
            Else
                'No copy running - start and exit later
                AcrobatApp.StartInfo.FileName = KeyValue
                AcrobatApp.StartInfo.WindowStyle = ProcessWindowStyle.Hidden

                Try
                    If AcrobatApp.Start() = False Then
                        ErrStr = "Could not start " & System.IO.Path.GetFileName(KeyValue)
                        Return False
                    End If
                Catch ex As Exception
                    ErrStr = ex.Message
                    Return False
                End Try

                ' WaitForInputIdle lets the new instance finish starting before the DDE connection
                ' attempts begin.
                AcrobatApp.WaitForInputIdle()

                StartedNewApp = True
            End If

            'Connect to the acrobat reader instance
            RetCode = 0
            ConnectAttempts = 0

            ' Up to 10 attempts, sleeping one second after each failed one, give a slow-starting
            ' program about ten seconds to accept the conversation; the loop stops at the first
            ' success.
            While Not Client.IsConnected And ConnectAttempts < 10
                If Not Me.ConnectPDFDDE(Client, KeyValue, AppName) Then
                    System.Threading.Thread.Sleep(1000)
                End If
                ConnectAttempts += 1
            End While

            'Send the command
            If Client.IsConnected Then
                Dim CopyCount As Integer = Settings.Copies

                ' The command carries no copy count, so it is sent once per copy. RetCode is
                ' overwritten on every send, so only the last result is checked later. A Copies
                ' value of 0 sends nothing and leaves RetCode at 0, which ends in failure.
                For cpy As Integer = 0 To (CopyCount - 1)

                    PDFCmd = "[FilePrintTo("
                    PDFCmd &= """" & FPath & """"
                    PDFCmd &= ", """ & Settings.PrinterName & """"
                    PDFCmd &= ", """ & PrinterDriver & """"
                    PDFCmd &= ", """ & PrinterPort & """)]"

                    Client.SendQuery(PDFCmd, 30000, RetCode)

                Next
                ' AppExit goes only to an instance started here, and its result is discarded, so
                ' it cannot change RetCode.
                If StartedNewApp Then
                    'Don't want to shut down instance we found running
                    Client.SendQuery("[AppExit()]", 5000, 0)
                End If
                Client.Disconnect()
            Else
                ErrStr = "Could not connect to " & System.IO.Path.GetFileName(KeyValue)
                ' On failure, an instance started here is killed if it is still running, so no
                ' hidden process is left behind.
                If StartedNewApp Then
                    If Not AcrobatApp.HasExited Then AcrobatApp.Kill()
                    AcrobatApp.Close()
                End If
                Return False
            End If

            If StartedNewApp Then
                ConnectAttempts = 0
                'Wait for and close Acrobat
                While Not AcrobatApp.HasExited AndAlso ConnectAttempts < 20
                    AcrobatApp.CloseMainWindow()
                    AcrobatApp.WaitForExit(1000)
                    ConnectAttempts += 1
                End While
                If Not AcrobatApp.HasExited Then
                    AcrobatApp.Kill()
                End If

                AcrobatApp.Close()
            End If

            ' RetCode 0 means the last FilePrintTo transaction gave no result; ErrStr is filled
            ' only if nothing set it earlier.
            If RetCode = 0 Then
                If String.IsNullOrEmpty(ErrStr) Then ErrStr = "Unknown Error"
                Return False
            End If

            Return True
        Catch ex As Exception
            GenericErrorPrompt(ex, ErrStr, True, False)
        End Try
    End Function

    ''' <summary>
    ''' Prints one image file. The path rides on NDPrintDocument so that the shared PrintImagePage
    ''' handler can load it. With no settings, the document keeps its default printer. Exceptions
    ''' become ErrStr here rather than going to GenericErrorPrompt.
    ''' </summary>
    Friend Function PrintImageFile(ByVal FPath As String, ByRef ErrStr As String, ByVal Settings As PrinterSettings) As Boolean
        Try
            Dim p As New NDPrintDocument
            p.FilePath = FPath
            If Settings IsNot Nothing Then p.PrinterSettings = Settings
            p.DocumentName = FPath

            AddHandler p.PrintPage, AddressOf Me.PrintImagePage

            p.Print()

            Return True
        Catch ex As Exception
            ErrStr = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Draws the image at its own size from the page's top-left corner. HasMorePages is never set,
    ''' so each image prints on a single page. The file is loaded for the page and disposed by
    ''' Using, so no file handle stays open.
    ''' </summary>
    Private Sub PrintImagePage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
        Using img As System.Drawing.Image = System.Drawing.Image.FromFile(DirectCast(sender, NDPrintDocument).FilePath)
            e.Graphics.DrawImage(img, 0, 0)
        End Using
    End Sub

    ''' <summary>
    ''' Adds only a FilePath field to PrintDocument, so the page handler can reach the file through
    ''' the sender.
    ''' </summary>
    Private Class NDPrintDocument
        Inherits System.Drawing.Printing.PrintDocument
        Public FilePath As String
    End Class
End Class
