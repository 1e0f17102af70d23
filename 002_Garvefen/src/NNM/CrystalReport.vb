' Wraps one Crystal Reports document so it can be loaded, filled with parameters, previewed,
' printed and exported, and writes an audit record after each successful print or export. Load
' must come first. It points every table of the report and its subreports at a database, verifies
' it, places the configured logo and snapshots the formula fields and summary text so the Reset
' methods can restore them. Print needs PrinterDocument and Export needs ExportOptions;
' ShowPrintDialog, ShowExportDialog or the setters supply these. SetAuditingParams must run before
' either one completes, because both end in CreateAuditRecord. Most failures come back as False
' plus ErrorMsg, while the nested CRPrinter renders pages itself and spreads pages wider than the
' paper across several sheets.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing

Namespace NNM
''' <summary>
''' Holds one ReportDocument at a time in _report. Load replaces it and Dispose closes it, and
''' nearly every other member reads through it, so calling them before the first Load fails on a
''' null reference.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class CrystalReport
    Implements IDisposable

#Region "Fields and Enumerations"

    'SQL Server info New to this class.  Was in basCrystalReports in the 
    'original nnm code
    Private Shared Property SQLServerName As String
    ''' <summary>
    ''' These are shared by all instances and read only inside Load. A change through
    ''' SetSQLConnection therefore affects reports loaded afterwards, not ones already loaded.
    ''' </summary>
    Private Shared Property SQLDatabaseName As String
    Private Shared Property SQLUserID As String
    Private Shared Property SQLPassword As String

    'The crystal report object
    Public _report As ReportDocument

    'Auditing variables
    Private _auditType As CrystalReportAuditTypeEnum = -1
    ''' <summary>
    ''' SetAuditingParams sets these three fields together. _auditType starts at -1, and
    ''' CreateAuditRecord throws while it holds a value that is not defined in its enum.
    ''' </summary>
    Private _auditInfant As NNMInfant = Nothing
    Private _auditDesc As String = Nothing

    'Values to "reset" report to when it is closed
    Private _orgFormulaFields As Dictionary(Of String, String)
    ''' <summary>
    ''' Filled by Cache_OrgReportParameters at the end of a successful Load, and read back by
    ''' ResetFormulaFields and ResetAllParameters. The dictionary is keyed by formula field name.
    ''' </summary>
    Private _orgRecordSelectionFormula As String
    Private _orgReportTitle As String
    Private _orgReportComments As String

    ''' <summary>
    ''' ShowPrintPreview, Print and Export set these, and Load and ResetAllParameters clear them.
    ''' Callers read them through DidExport, DidPrint and DidPreview.
    ''' </summary>
    Private _didExport As Boolean = False
    Private _didPrint As Boolean = False
    Private _didPreview As Boolean = False

#End Region

#Region "Database Connection Parameters"
    ''' <summary>
    ''' Set the connection parameters to the SQL database.  Pass nothing 
    ''' to reset them back to the default from the configuration file.
    ''' </summary>
    Public Shared Sub SetSQLConnection(ByVal serverName As String, ByVal databaseName As String, ByVal userName As String, ByVal password As String)
        SQLServerName = serverName
        SQLDatabaseName = databaseName
        SQLUserID = userName
        SQLPassword = password
    End Sub

#End Region

#Region "Printing/Exporting Properties"

    Private _PrinterDocument As PrintDocument
    ''' <summary>
    ''' Print refuses to run while this is Nothing. ShowPrintDialog stores the document the user
    ''' confirmed, so later Print calls reuse that printer and page range.
    ''' </summary>
    Public Property PrinterDocument() As PrintDocument
        Get
            Return _PrinterDocument
        End Get
        Set(ByVal Value As PrintDocument)
            _PrinterDocument = Value
        End Set
    End Property

    Private _ExportOptions As ExportOptions
    ''' <summary>
    ''' Export refuses to run while this is Nothing. ShowExportDialog and SetExportOptions each
    ''' replace it with a fresh disk-file destination.
    ''' </summary>
    Public Property ExportOptions() As ExportOptions
        Get
            Return _ExportOptions
        End Get
        Set(ByVal Value As ExportOptions)
            _ExportOptions = Value
        End Set
    End Property

#End Region

#Region "Events"

    ''' <summary>
    ''' Each Before event passes a CancelEventArgs. A handler that sets Cancel makes the matching
    ''' method return False before any dialog, printing or export happens.
    ''' </summary>
    Public Event BeforePrint As System.ComponentModel.CancelEventHandler
    Public Event BeforePrinterDialog As System.ComponentModel.CancelEventHandler
    Public Event BeforeExport As System.ComponentModel.CancelEventHandler
    Public Event BeforeExportDialog As System.ComponentModel.CancelEventHandler
    Public Event AfterPreviewFormLaunch As EventHandler

#End Region

#Region "Error Handling"

    ''' <summary>
    ''' Only ClearError and this setter reset the message. A later successful call leaves an earlier
    ''' failure's text in place, so HasError reports any failure since the last ClearError.
    ''' </summary>
    Private _ErrorMsg As String
    Public Property ErrorMsg() As String
        Get
            Return Me._ErrorMsg
        End Get
        Set(ByVal Value As String)
            Me._ErrorMsg = Value
        End Set
    End Property
    Public Sub ClearError()
        ErrorMsg = String.Empty
    End Sub
    Public Function HasError() As Boolean
        Return Not String.IsNullOrEmpty(ErrorMsg)
    End Function
#End Region


    ''' <summary>
    ''' Load a crystal report with its default settings.  The database connection info
    ''' for all of the tables is set to the connection info for this module. 
    ''' </summary>
    Public Function Load(ByVal FileName As String) As Boolean
        ' Any report already loaded is closed before the field is replaced. If the new Load
        ' throws, _report is left as the new, unloaded document and False is returned.
        Try
            'Load the report
            If _report IsNot Nothing AndAlso _report.IsLoaded Then _report.Close()
            _report = New ReportDocument()
            _report.Load(FileName)
        Catch ex As Exception
            ErrorMsg = "Failed to load the Crystal Reports file." & ControlChars.NewLine & ControlChars.NewLine & _
                       "File name: " & ControlChars.NewLine & FileName & ControlChars.NewLine & ControlChars.NewLine & _
                       "Error Returned: " & ex.Message
            Return False
        End Try

        Try
            'set connection for the main report
            Dim Tables As Tables = _report.Database.Tables
            ' Each table's connection info is read, changed and then re-applied, because
            ' ApplyLogOnInfo is what pushes the change into the report.
            For Each tbl As Table In Tables
                Dim loginfo As TableLogOnInfo
                loginfo = tbl.LogOnInfo
                Dim conninfo As ConnectionInfo
                conninfo = loginfo.ConnectionInfo
                conninfo.ServerName = SQLServerName
                conninfo.DatabaseName = SQLDatabaseName
                conninfo.UserID = SQLUserID
                conninfo.Password = SQLPassword
                loginfo.ConnectionInfo = conninfo
                tbl.ApplyLogOnInfo(loginfo)
            Next

            'for the subreports.  If the report is named like "NEODATA_*" then it will
            'check to see if NeoData is enabled in the configuration.  If so then it
            'switches to the NeoData database information.  Otherwise NNM database
            'information is set like norma
            For i As Integer = 0 To _report.Subreports.Count - 1
                ' Subreports are walked by index. Returning from inside this loop leaves the
                ' tables handled so far already re-pointed.
                Dim SubRptDoc As ReportDocument = _report.Subreports(i)
                Dim SubTables As Tables = SubRptDoc.Database.Tables
                For Each tbl As Table In SubTables
                    Dim loginfo As TableLogOnInfo
                    loginfo = tbl.LogOnInfo
                    Dim conninfo As ConnectionInfo
                    conninfo = loginfo.ConnectionInfo
                    With conninfo
                        ' ToUpper makes the prefix test case-insensitive: "NeoData_Vitals"
                        ' matches, but "Vitals_NEODATA" does not and gets the shared settings.
                        If Not SubRptDoc.Name.ToUpper.StartsWith("NEODATA_") Then
                            .ServerName = SQLServerName
                            .DatabaseName = SQLDatabaseName
                            .UserID = SQLUserID
                            .Password = SQLPassword
                        Else
                            If DbBool(NNMConfigItem("NeoDataEnabled")) Then
                                .ServerName = NNMConfigItem("NeoDataSQLServerName")
                                .DatabaseName = NNMConfigItem("NeoDataDatabaseName")
                                .UserID = NNMConfigItem("NeoDataDatabaseLogin")
                                .Password = NNMConfigItem("NeoDataDatabasePassword")
                            Else
                                ' Returning here skips verification, the logo and the snapshot, so
                                ' the Reset methods keep whatever snapshot an earlier Load left.
                                ErrorMsg = "Unable to set database configuration for subreport '" & SubRptDoc.Name & "' because NeoData link is not enabled."
                                Return False
                            End If
                        End If
                    End With
                    loginfo.ConnectionInfo = conninfo
                    tbl.ApplyLogOnInfo(loginfo)
                Next
            Next
        Catch ex As Exception
            ErrorMsg = ex.Message
            Return False
        End Try

        Try
            ' This runs only after every table has its log-on info, so the check is made against
            ' the database the report now points at.
            _report.VerifyDatabase()
        Catch ex As Exception
            ErrorMsg = "Failed to Verify/Repair report: " & ControlChars.NewLine & ex.Message
            Return False
        End Try

        ' The logo step may prompt the user, and declining any prompt makes Load return False with
        ' ErrorMsg set.
        If Not SetHosptialLogo() Then Return False
        ' The snapshot is taken after the logo step, so the LogoPath text it wrote is what
        ' ResetFormulaFields restores.
        Cache_OrgReportParameters()
        _didExport = False
        _didPreview = False
        _didPrint = False
        Return True
    End Function
    'Searches the loaded crystal report for the page footer section. If there 
    'is no such section then the function returns true.  Then it searches for a 
    'PictureObject in that section named HospitalLogo.  If there is no such object
    'then the function returns true.  Then the funciton searches formula fields for
    'a formula field named 'LogoPath'.  If it doesn't find it then the user is 
    'asked if they want to contine without setting the hospital logo.  If they 
    'choose not to continue then the report is closed and the function returns 
    'false.  Then the funciton loads the logo into the HostpitalLogo PictureObject
    'and sets the LogoPath formula field appropriately.
    Private Function SetHosptialLogo() As Boolean
        ' Only the first section of kind PageFooter is searched; a report without one needs no
        ' logo work.
        Dim hdrSect As Section = Nothing
        For Each sec As Section In _report.ReportDefinition.Sections
            If sec.Kind = AreaSectionKind.PageFooter Then
                hdrSect = sec
                Exit For
            End If
        Next
        If hdrSect Is Nothing Then Return True


        Dim logoObj As PictureObject = Nothing
        Try
            ' The lookup sits in an empty Catch. Both a missing object and one that cannot convert
            ' to PictureObject leave logoObj as Nothing, and Nothing means the report is left as
            ' designed.
            logoObj = hdrSect.ReportObjects("HospitalLogo")
        Catch
        End Try
        If logoObj Is Nothing Then Return True

        Dim logoFile As FormulaFieldDefinition = Nothing
        Try
            ' The same pattern applies here: a missing LogoPath formula leaves logoFile as
            ' Nothing.
            logoFile = _report.DataDefinition.FormulaFields("LogoPath")
        Catch
        End Try
        If logoFile Is Nothing Then
            ' Yes keeps the designed logo and lets Load continue; No cancels the Load.
            If MsgBox("Unable to set the logo because the LogoPath Formula Field does not exist in the report.  Do you want to continue with the default Garvefen logo?", MsgBoxStyle.YesNo, "Warning Message") = MsgBoxResult.No Then
                ErrorMsg = "User canceled loading of the report."
                Return False
            Else
                Return True
            End If
        End If

        Dim ratio As Double
        Dim logoFileLocation As String
        logoFileLocation = NNMConfigItem("LogoFileName")

        If logoFileLocation <> "" Then
            Try
                ' The file is opened read-only with shared read just to measure the image. The
                ' report itself only receives the path through LogoPath.
                Using logoStream As New System.IO.FileStream(logoFileLocation, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
                Using bmp As New System.Drawing.Bitmap(logoStream)
                ' The ratio keeps the image's proportions at the designed height. For example, a
                ' 300 by 100 pixel file gives 3, so an object 720 units high becomes 2160 wide.
                ratio = bmp.Width / bmp.Height
                ' The path is wrapped in double quotes so the formula evaluates to a string
                ' literal.
                logoFile.Text = """" & logoFileLocation & """"
                logoObj.Width = ratio * logoObj.Height
                ' CanGrow is turned off so the object keeps the width computed above.
                logoObj.ObjectFormat.EnableCanGrow = False
                logoStream.Close()
                ' Returning inside the Using blocks still disposes the bitmap and the stream.
                Return True
                End Using
                End Using
            Catch
                ' Any failure in opening or decoding the file, or in setting the report
                ' properties, lands here and offers the same continue-or-cancel choice.
                If MsgBox("Logo file " & logoFileLocation & " could not be loaded.  Do you want to continue with the default Garvefen logo?", MsgBoxStyle.YesNo, "Warning Message") = MsgBoxResult.No Then
                    ErrorMsg = "User canceled loading of the report."
                    Return False
                Else
                    Return True
                End If
            End Try
        Else
            ' This branch is reached when the LogoFileName setting is empty.
            If MsgBox("No logo file specified in the configuration.  Do you want to continue with the default Garvefen logo?", MsgBoxStyle.YesNo, "Warning Message") = MsgBoxResult.No Then
                ErrorMsg = "User canceled loading of the report."
                Return False
            Else
                Return True
            End If
        End If

    End Function


#Region "Reset Parameters to Original State"
    'Gets information from the just loaded report and stores it in a state
    'for restoring the report to a loaded state when set to the same report
    'again.
    Private Sub Cache_OrgReportParameters()
        'Cache the original formula fields.
        _orgFormulaFields = New Dictionary(Of String, String)
        For Each myRFFD As FormulaFieldDefinition In _report.DataDefinition.FormulaFields
            ' For a duplicate name, the first text is kept and a message is shown.
            ' ResetFormulaFields later gives every field of that name the first one's text.
            If _orgFormulaFields.ContainsKey(myRFFD.Name) Then MsgBox("Duplicate Key Found: " & myRFFD.Name & "   This should not have happened.  Please contact Garvefen Technical Support and report this error.", MsgBoxStyle.OkOnly, "Error") : Continue For
            _orgFormulaFields.Add(myRFFD.Name, myRFFD.Text)
        Next

        'Cache report-level formulas
        _orgRecordSelectionFormula = _report.RecordSelectionFormula
        ' The summary title and comments are captured too, because SetTitle and SetReportComments
        ' overwrite them.
        _orgReportComments = _report.SummaryInfo.ReportComments
        _orgReportTitle = _report.SummaryInfo.ReportTitle

    End Sub
    'Reset the values of the defined formula fields back to the values
    'from the loaded report. 
    Public Sub ResetFormulaFields()
        For Each myFFD As FormulaFieldDefinition In _report.DataDefinition.FormulaFields
            ' Every field must appear in the snapshot. A missing name throws KeyNotFoundException,
            ' and calling this before any Load has cached fails on the Nothing dictionary.
            myFFD.Text = _orgFormulaFields(myFFD.Name)
        Next
    End Sub
    'Reset the values of the report title, report comments, and record selection
    'formula back to the values from the loaded report.
    Public Sub ResetAllParameters()
        ' Besides restoring the text, this clears the preview, print and export flags, so the
        ' reset report counts as unused.
        ResetFormulaFields()
        _report.RecordSelectionFormula = _orgRecordSelectionFormula
        _report.SummaryInfo.ReportComments = _orgReportComments
        _report.SummaryInfo.ReportTitle = _orgReportTitle
        _didExport = False
        _didPreview = False
        _didPrint = False
    End Sub

#End Region


#Region "Set Report Parameters"


    Public Sub SetRecordSelectionFormula(ByVal value As String)
        _report.RecordSelectionFormula = value
    End Sub
    Public Function GetRecordSelectionFormula() As String
        Return _report.RecordSelectionFormula
    End Function

    Public Sub SetTitle(ByVal value As String)
        ' The title and the comments both pass through TrimLen with the same 127 limit before they
        ' are stored.
        _report.SummaryInfo.ReportTitle = TrimLen(value, 127)
    End Sub

    Public Sub SetReportComments(ByVal value As String)
        _report.SummaryInfo.ReportComments = TrimLen(value, 127)
    End Sub
    Public Sub SetFormulaField(ByVal FieldName As String, ByVal Value As String)
        ' This looks the field up by name through the collection indexer without checking that it
        ' exists. SetOptionalFormulaField instead searches case-insensitively and reports a miss
        ' as False.
        _report.DataDefinition.FormulaFields(FieldName).Text = Value
    End Sub
    Public Sub SetFormulaField(ByVal FieldName As String, ByVal Value As Date)
        ' The date becomes a DateTime(...) expression, so the field holds a formula call rather
        ' than a quoted string.
        SetFormulaField(FieldName, DateTimeToCrStr(Value))
    End Sub
    Public Function SetOptionalFormulaField(ByVal FieldName As String, ByVal Value As String) As Boolean
        For Each myFFD As FormulaFieldDefinition In _report.DataDefinition.FormulaFields
            ' The comparison ignores case, so "hospitalname" matches "HospitalName". Only the
            ' first match is set.
            If String.Compare(myFFD.Name, FieldName, True) = 0 Then
                myFFD.Text = Value
                Return True
            End If
        Next
        Return False
    End Function
    Public Function SetRecordSelectionFormulaForSubreport(ByVal SubreportName As String, ByVal Value As String) As Boolean
        ' False comes back only when the subreport lookup yields Nothing.
        Dim SubrptDoc As ReportDocument = _report.Subreports(SubreportName)
        If SubrptDoc IsNot Nothing Then
            SubrptDoc.RecordSelectionFormula = Value
            Return True
        End If
        Return False
    End Function
    Public Function SetOptionalFormulaFieldForSubreport(ByVal SubreportName As String, ByVal FieldName As String, ByVal Value As String) As Boolean
        Dim SubrptDoc As ReportDocument = _report.Subreports(SubreportName)
        If SubrptDoc IsNot Nothing Then
            For Each myFFD As FormulaFieldDefinition In SubrptDoc.DataDefinition.FormulaFields
                If String.Compare(myFFD.Name, FieldName, True) = 0 Then
                    myFFD.Text = Value
                    Return True
                End If
            Next
        End If
        Return False
    End Function
    Public Function SetOptionalFormulaField(ByVal FieldName As String, ByVal Value As Date) As Boolean
        Return SetOptionalFormulaField(FieldName, DateTimeToCrStr(Value))
    End Function

    Private Function DateTimeToCrStr(ByVal value As Date) As String
        ' The custom format gives zero-padded parts separated by commas, with a 24-hour hour and
        ' whole seconds, which form the argument list of the formula's DateTime function.
        Return String.Format("DateTime({0:yyyy, MM, dd, HH, mm, ss})", value)
    End Function
    Public Shared Function CRFormulaStr(ByVal TItem As Object) As String 'puts quotes >> """" << around string or null object.
        Dim res As String
        ' IsDBNull is tested first because CStr of DBNull throws. CStr of Nothing is the empty
        ' string, so Nothing, DBNull and "" all give the same quoted empty value.
        If IsDBNull(TItem) OrElse CStr(TItem) = "" Then
            res = DoubleQuote("")
        Else
            res = DoubleQuote(CStr(TItem))
        End If

        ' Each CR LF pair becomes a chr(13) & chr(10) concatenation, so no raw line break is left
        ' in the formula text.
        Return res.Replace(ControlChars.CrLf, "' & chr(13) & chr(10) & '")
    End Function

    Public Sub SetCommonFormulaFields(ByVal Infant As NNMInfant)
        ' Every field goes through SetOptionalFormulaField, so a report lacking a field simply
        ' skips it. Infant fields are set only when an infant is passed, and AdmitID only when
        ' that infant has an active admission.
        SetOptionalFormulaField("HospitalName", CRFormulaStr(GetHospitalName))
        SetOptionalFormulaField("OrgID", CRFormulaStr(CurrentUser.OrgID))
        SetOptionalFormulaField("UserName", CRFormulaStr(CurrentUser.FullName))
        SetOptionalFormulaField("UserID", CRFormulaStr(CurrentUser.MedicalStaffID))
        If Infant IsNot Nothing Then
            SetOptionalFormulaField("InfantName", CRFormulaStr(Infant.FullName))
            SetOptionalFormulaField("InfantID", CRFormulaStr(Infant.PatientID))
            If Infant.ActiveAdmission IsNot Nothing Then SetOptionalFormulaField("AdmitID", CRFormulaStr(Infant.ActiveAdmission.AdmitID))
        End If
    End Sub
#End Region


#Region "Get Report Parameters"
    Public Function HasFormulaField(ByVal FieldName As String) As Boolean
        For Each myFFD As FormulaFieldDefinition In _report.DataDefinition.FormulaFields
            ' The name match ignores case, the same way SetOptionalFormulaField matches.
            If String.Compare(myFFD.Name, FieldName, True) = 0 Then
                Return True
            End If
        Next
        Return False
    End Function
    Public Function GetOptionalFormulaField(ByVal FieldName As String) As String
        For Each myFFD As FormulaFieldDefinition In _report.DataDefinition.FormulaFields
            If String.Compare(myFFD.Name, FieldName, True) = 0 Then
                Return myFFD.Text
            End If
        Next
        ' Nothing means no field matched, which tells a missing field apart from one whose text is
        ' empty.
        Return Nothing
    End Function
    Public Function GetAllFormulaFields() As String
        Dim sb As New System.Text.StringBuilder
        For Each myFFD As FormulaFieldDefinition In _report.DataDefinition.FormulaFields
            ' Builds one "Name: Text" line per field in collection order; a report with no formula
            ' fields gives an empty string.
            sb.AppendLine(myFFD.Name & ": " & myFFD.Text)
        Next
        Return sb.ToString
    End Function
    Private Shared Function GetHospitalName() As String
        Return CurrentUser.CurrentOrgName
    End Function


#End Region

#Region "Display or Print Report"
    Public Function GetReport() As ReportDocument
        Return _report
    End Function
    Public Sub ShowPrintPreview(ByVal Infant As NNMInfant, ByVal ShowPrintButton As Boolean, ByVal ShowExportButton As Boolean)
        ' Refresh runs first so the preview re-reads data with the current selection formula and
        ' formula values.
        _report.Refresh()
        ' The flag is set before the form opens, so it is True even if the preview is closed at
        ' once.
        _didPreview = True
        Dim frmRPreview As New frmReportPreview(Infant, ShowPrintButton, ShowExportButton)
        ' The form's Shown event is relayed as AfterPreviewFormLaunch, and the form reaches the
        ' report through this wrapper.
        AddHandler frmRPreview.Shown, AddressOf ReportPreviewShown
        frmRPreview.Report = Me
        ' ShowDialog blocks until the preview closes, and the form is disposed right after.
        frmRPreview.ShowDialog()
        frmRPreview.Dispose()
    End Sub
    Private Sub ReportPreviewShown(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent AfterPreviewFormLaunch(Me, New EventArgs)
    End Sub

    Public Function ShowPrintDialog(ByVal AllowSomePages As Boolean) As Boolean
        Dim PCE As New System.ComponentModel.CancelEventArgs
        RaiseEvent BeforePrinterDialog(Me, PCE)
        If PCE.Cancel Then
            Return False
        End If

        Dim printDoc As PrintDocument
        ' With no document yet, a default is built from the report's page count, orientation and
        ' paper size. Otherwise the previous choice is offered again.
        If PrinterDocument Is Nothing Then
            printDoc = CRPrinter.CreateDefaultPrintDoc(_report)
        Else
            printDoc = PrinterDocument
        End If
        Dim myPrintDialog As New PrintDialog
        myPrintDialog.Document = printDoc
        myPrintDialog.AllowSomePages = AllowSomePages
        If myPrintDialog.ShowDialog() = DialogResult.OK Then
            ' Only OK stores the document. Cancel leaves PrinterDocument as it was, which may
            ' still be Nothing.
            PrinterDocument = myPrintDialog.Document
            Return True
        Else
            Return False
        End If
    End Function

    Public Function Print(ByVal RefreshReport As Boolean) As Boolean
        Dim PCE As New System.ComponentModel.CancelEventArgs
        RaiseEvent BeforePrint(Me, PCE)
        If PCE.Cancel Then
            Return False
        End If

        ' A missing printer document throws here instead of returning False.
        If PrinterDocument Is Nothing Then Throw New NullReferenceException("CrystalReports.PrinterDocument cannot be nothing.  Call CrystalReports.ShowPrintDialog or set CrystalReports.PrinterDocument before calling CrystalReports.Print.")

        If RefreshReport Then
            _report.Refresh()
        End If

        ' CRPrinter reads the page range in its constructor, so the settings in PrinterDocument at
        ' this point decide which pages print.
        Dim myCRP As New CRPrinter(PrinterDocument, GetReport)
        Try
            myCRP.Print()
        Catch ex As Exception
            ' The type name is appended to the message, for example "... (System.IO.IOException)".
            ErrorMsg = ex.Message & " (" & ex.GetType.ToString & ")"
            GenericErrorPrompt(ex, "CRPrinter.Print Error", False, True)
            Return False
        End Try

        _didPrint = True
        ' The audit runs only after a successful print. It throws if SetAuditingParams was never
        ' called, even though the pages were already sent.
        CreateAuditRecord(CrystalReportAuditActionEnum.Print)
        Return True
    End Function

    Public Function ShowExportDialog() As Boolean
        Dim PCE As New System.ComponentModel.CancelEventArgs
        RaiseEvent BeforeExportDialog(Me, PCE)
        If PCE.Cancel Then
            Return False
        End If

        Dim myDtypes As String = ""
        ' The order of these entries fixes the FilterIndex values handled below.
        myDtypes = "Adobe Acrobat (*.pdf)|*.pdf" &
                            "|Microsoft Word (*.doc)|*.doc" &
                            "|Rich Text Format (*.rtf)|*.rtf" &
                            "|Plain Text (*.txt)|*.txt" &
                            "|Microsoft Excel (97-2003) (*.xls)|*.xls" &
                            "|Microsoft Excel (97-2003) - Data only (*.xls)|*.xls" &
                            "|Separated Values (*.csv)|*.csv" &
                            "|Tab Separated Text (*.ttx)|*.ttx"

        Dim myOFD As New SaveFileDialog
        myOFD.Title = "Export Document"
        myOFD.Filter = myDtypes
        myOFD.OverwritePrompt = True
        myOFD.CheckPathExists = True
        If myOFD.ShowDialog = Windows.Forms.DialogResult.OK Then
            ExportOptions = New ExportOptions
            ExportOptions.ExportDestinationType = ExportDestinationType.DiskFile
            Dim myDiskFileDestinationOptions As New DiskFileDestinationOptions
            myDiskFileDestinationOptions.DiskFileName = myOFD.FileName
            ExportOptions.ExportDestinationOptions = myDiskFileDestinationOptions
            ' FilterIndex is 1-based in filter order: choosing "Rich Text Format" gives 3 and
            ' RichText. The two Excel entries share *.xls and differ only by index 5 or 6.
            Select Case myOFD.FilterIndex
                Case 1
                    ExportOptions.ExportFormatType = ExportFormatType.PortableDocFormat
                Case 2
                    ExportOptions.ExportFormatType = ExportFormatType.WordForWindows
                Case 3
                    ExportOptions.ExportFormatType = ExportFormatType.RichText
                Case 4
                    ExportOptions.ExportFormatType = ExportFormatType.Text
                Case 5
                    ExportOptions.ExportFormatType = ExportFormatType.Excel
                Case 6
                    ExportOptions.ExportFormatType = ExportFormatType.ExcelRecord
                Case 7
                    ExportOptions.ExportFormatType = ExportFormatType.CharacterSeparatedValues
                Case 8
                    ExportOptions.ExportFormatType = ExportFormatType.TabSeperatedText
            End Select
            ' The dialog only prepares the options; nothing is written until Export runs.
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub SetExportOptions(ByVal FileName As String, ByVal FileType As ExportFormatType)
        ' This is the non-interactive form of ShowExportDialog: the file name and format are used
        ' as given.
        ExportOptions = New ExportOptions
        ExportOptions.ExportDestinationType = ExportDestinationType.DiskFile
        Dim myDiskFileDestinationOptions As New DiskFileDestinationOptions
        myDiskFileDestinationOptions.DiskFileName = FileName
        ExportOptions.ExportDestinationOptions = myDiskFileDestinationOptions
        ExportOptions.ExportFormatType = FileType
    End Sub

    Public Function Export(ByVal RefreshReport As Boolean) As Boolean
        Dim PCE As New System.ComponentModel.CancelEventArgs
        RaiseEvent BeforeExport(Me, PCE)
        If PCE.Cancel Then Return False
        ' Missing options throw here instead of returning False.
        If ExportOptions Is Nothing Then Throw New NullReferenceException("CrystalReports.ExportOptions cannot be nothing.  Call CrystalReports.ShowPrintDialog or set CrystalReports.ExportOptions before calling CrystalReports.Export.")

        If RefreshReport Then
            _report.Refresh()
        End If

        Try
            _report.Export(ExportOptions)
        Catch ex As Exception
            ErrorMsg = ex.Message & " (" & ex.GetType.ToString & ")"
            GenericErrorPrompt(ex, "CrystalReport.Export Error", False, True)
            Return False
        End Try

        _didExport = True
        ' Exports are audited as Copy actions.
        CreateAuditRecord(CrystalReportAuditActionEnum.Copy)
        Return True
    End Function

    Public Function DidExport() As Boolean
        Return _didExport
    End Function

    Public Function DidPrint() As Boolean
        Return _didPrint
    End Function

    Public Function DidPreview() As Boolean
        Return _didPreview
    End Function

#End Region

#Region "Auditing"
    Public Sub SetAuditingParams(ByVal AuditingType As CrystalReportAuditTypeEnum, ByVal Infant As NNMInfant, ByVal Description As String)
        ' SingleInfant needs an infant and a description. MultiInfant with a description and no
        ' infant is accepted. NoAuditing takes no infant and accepts a Nothing description.
        If AuditingType = CrystalReportAuditTypeEnum.SingleInfant And Infant Is Nothing Then Throw New ArgumentException("An infant must be specified if SingleInfant auditing is to be used.")
        If Not (AuditingType = CrystalReportAuditTypeEnum.SingleInfant) And Infant IsNot Nothing Then Throw New ArgumentException("An infant cannot be specified if SingleInfant auditing is not used.")
        If AuditingType <> CrystalReportAuditTypeEnum.NoAuditing And (Description Is Nothing OrElse String.IsNullOrEmpty(Description)) Then Throw New ArgumentException("Description cannot be nothing or empty if SingleInfant or MultiInfant auditing is to be used.")
        _auditType = AuditingType
        _auditInfant = Infant
        _auditDesc = Description
    End Sub

    Public Sub CreateAuditRecord(ByVal ActionType As CrystalReportAuditActionEnum)
        ' This checks only that the stored type is a defined member of the enum.
        If Not [Enum].IsDefined(GetType(CrystalReportAuditTypeEnum), _auditType) Then Throw New Exception("SetAuditingParams was not called before using the report.")
        ' NoAuditing returns without recording anything.
        If _auditType = CrystalReportAuditTypeEnum.NoAuditing Then Return

        Select Case ActionType
            Case CrystalReportAuditActionEnum.Copy
                If _auditType = CrystalReportAuditTypeEnum.SingleInfant Then
                    ' SingleInfant records against the infant's PatientID, while other types
                    ' record the description only.
                    clsNNMAudit.AuditNNMCreateCopyRecord(_auditInfant.PatientID, _auditDesc)
                Else
                    clsNNMAudit.AuditNNMCreateCopyRecord(_auditDesc)
                End If
            Case CrystalReportAuditActionEnum.Print
                If _auditType = CrystalReportAuditTypeEnum.SingleInfant Then
                    clsNNMAudit.AuditNNMCreatePrintRecord(_auditInfant.PatientID, _auditDesc)
                Else
                    clsNNMAudit.AuditNNMCreatePrintRecord(_auditDesc)
                End If
            Case CrystalReportAuditActionEnum.View
                If _auditType = CrystalReportAuditTypeEnum.SingleInfant Then
                    ' Preview views are recorded with a "Print Preview - " prefix on the
                    ' description.
                    clsNNMAudit.AuditNNMCreateViewRecord(_auditInfant.PatientID, "Print Preview - " & _auditDesc)
                Else
                    clsNNMAudit.AuditNNMCreateViewRecord("Print Preview - " & _auditDesc)
                End If
        End Select
    End Sub
#End Region


#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' disposedValue makes repeat calls do nothing. The report is closed only if it is loaded,
        ' then dropped.
        If Not Me.disposedValue Then
            If disposing AndAlso _report IsNot Nothing Then
                If _report.IsLoaded Then
                    _report.Close()
                End If
                _report = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#Region "Crystal Report Printer Support"
    Private Class CRPrinter
        Public Shared Function CreateDefaultPrintDoc(ByVal rpt As ReportDocument) As PrintDocument
            Dim printSettings As New PrinterSettings
            printSettings.FromPage = 1
            ' FormatEngine.GetLastPageNumber gives the page count, and the whole 1-to-last range
            ' becomes both the allowed maximum and the default selection.
            printSettings.MaximumPage = rpt.FormatEngine.GetLastPageNumber(New CrystalDecisions.Shared.PageRequestContext)
            printSettings.ToPage = rpt.FormatEngine.GetLastPageNumber(New CrystalDecisions.Shared.PageRequestContext)
            Dim printDoc As New PrintDocument
            printDoc.PrinterSettings = printSettings
            ' The landscape setting mirrors the report's own paper orientation.
            printDoc.DefaultPageSettings.Landscape = rpt.PrintOptions.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.Landscape
            ' A non-default report paper size is matched by kind against the printer settings'
            ' sizes. If none match, the printer's default paper stays.
            If rpt.PrintOptions.PaperSize <> CrystalDecisions.Shared.PaperSize.DefaultPaperSize Then
                Dim myCRRKind As PaperKind = CrystalDecisions.CrystalReports.Engine.PrintingConverter.PaperSizeToPaperKind(rpt.PrintOptions.PaperSize)
                For Each psDim As System.Drawing.Printing.PaperSize In printSettings.PaperSizes
                    If psDim.Kind = myCRRKind Then
                        printDoc.DefaultPageSettings.PaperSize = psDim
                        Exit For
                    End If
                Next
            End If
            Return printDoc
        End Function

        Private PrinterDocument As PrintDocument
        Private Report As ReportDocument
        Private ToPage As Integer
        Private CurPage As Integer
        Private XPrintingOffset As Integer
        Public Sub New(ByVal PrinterDocument As PrintDocument, ByVal Report As ReportDocument)
            Me.PrinterDocument = PrinterDocument
            Dim myPS As PrinterSettings = PrinterDocument.PrinterSettings
            ' AllPages prints 1 through the report's last page, and any other range uses FromPage
            ' and ToPage as set.
            If myPS.PrintRange = PrintRange.AllPages Then
                CurPage = 1
                ToPage = Report.FormatEngine.GetLastPageNumber(New CrystalDecisions.Shared.PageRequestContext)
            Else
                CurPage = myPS.FromPage
                ToPage = myPS.ToPage
            End If
            Me.Report = Report
        End Sub
        Public Sub Print()
            ' The handler is attached only for this call and removed in Finally, so a reused
            ' PrinterDocument does not keep it.
            AddHandler PrinterDocument.PrintPage, AddressOf PrintPageEventHander
            Try
                PrinterDocument.Print()
            Finally
                RemoveHandler PrinterDocument.PrintPage, AddressOf PrintPageEventHander
            End Try
        End Sub

        Private Sub PrintPageEventHander(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
            Dim pageRequestContext As New PageRequestContext()
            pageRequestContext.PageNumber = CurPage
            ' Each print event fetches page CurPage from the format engine as a stream and turns
            ' it into a page object for rendering.
            Dim PageByteStream As System.IO.Stream = Report.FormatEngine.GetPage(pageRequestContext)
            Dim pageObj As CrystalDecisions.CrystalReports.ViewerObjectModel.PageObject
            Dim epfPOF As New CrystalDecisions.CrystalReports.EPFPageObjectFactory.PageObjectFactory()
            pageObj = epfPOF.GetPage(PageByteStream)
            If pageObj IsNot Nothing Then
                e.Graphics.PageUnit = GraphicsUnit.Inch
                ' PageUnit inch with a scale of about 1/1440 makes one drawing unit one twip, the
                ' unit every offset below uses.
                e.Graphics.PageScale = 0.0006944445
                Dim pm As New PrinterMargins(e)
                ' This shifts the origin back by the printer's unprintable offset, so zero falls
                ' at the sheet edge rather than at the start of the printable area.
                e.Graphics.TranslateTransform(-1 * pm.LeftMargin, -1 * pm.TopMargin)
                ' This second shift moves the next horizontal strip of a wide page onto the sheet.
                e.Graphics.TranslateTransform(-1 * XPrintingOffset, 0)

                Dim render As New PageRender()
                ' For example, a 600 dpi device gives 1440 / 600 = 2.4 twips per pixel.
                render.TwipsPerPixel = 1440 / e.Graphics.DpiX
                render.Render(pageObj, e.Graphics)

                ' Wide pages are tiled across sheets. With a page 15840 wide and paper 12240, the
                ' offset goes 0, then 12240 (same page again), then 24480, which resets it and
                ' moves to the next page.
                XPrintingOffset += pageObj.PhysSize.Width
                If XPrintingOffset >= pageObj.Size.Width Then
                    XPrintingOffset = 0
                    CurPage += 1
                End If
                ' More pages are requested until CurPage passes ToPage.
                e.HasMorePages = CurPage <= ToPage
            Else
                ' A page that could not be read cancels the print job.
                e.Cancel = True
            End If
        End Sub
        Private Class PrinterMargins
            ''' <summary>
            ''' These are GetDeviceCaps indices for the physical printing offsets, which come back
            ''' in device pixels.
            ''' </summary>
            Private Const PHYSICALOFFSETX = 112
            Private Const PHYSICALOFFSETY = 113

            Private m_leftMargin As Integer
            Public ReadOnly Property LeftMargin() As Integer
                Get
                    Return m_leftMargin
                End Get
            End Property

            Private m_topMargin As Integer
            Public ReadOnly Property TopMargin() As Integer
                Get
                    Return m_topMargin
                End Get
            End Property

            Public Sub New(ByVal e As PrintPageEventArgs)
                ' Get the printable page margins
                Dim hdc As IntPtr = System.IntPtr.Zero

                Try
                    ' The device context is released in Finally, because the Graphics object
                    ' cannot be used while it is held.
                    hdc = e.Graphics.GetHdc()
                    m_leftMargin = GetDeviceCaps(hdc, PHYSICALOFFSETX)
                    m_topMargin = GetDeviceCaps(hdc, PHYSICALOFFSETY)
                Finally
                    e.Graphics.ReleaseHdc(hdc)
                End Try

                If e.Graphics.DpiX <> 0 Then
                    ' Pixels are converted to twips: 100 pixels at 600 dpi gives 240. A zero dpi
                    ' skips the conversion to avoid dividing by zero.
                    m_leftMargin = CInt(m_leftMargin * 1440 / e.Graphics.DpiX)
                End If

                If e.Graphics.DpiY <> 0 Then
                    m_topMargin = CInt(m_topMargin * 1440 / e.Graphics.DpiY)
                End If
            End Sub

            Private Declare Function GetDeviceCaps Lib "gdi32.dll" (ByVal hdc As IntPtr, ByVal capindex As Integer) As Integer
        End Class
    End Class
#End Region

End Class
End Namespace
