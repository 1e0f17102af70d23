' Hands flowsheet sending and document resending to callbacks that a host registers as native
' function pointers. It also offers screens and queries about outbound interface documents. The
' two Set...Callback subs turn an integer pointer into a managed delegate and keep it in a module
' field. The send and resend functions invoke that delegate later; an empty returned string counts
' as success, and any other string is the error text. Without a registered callback, those
' functions return False. Other routines build SQL against the document tables to show
' transmission history, find unsent documents, build one flowsheet through the document engine,
' and check revision and interface state.
Namespace Flowsheet
Module modHL7Interface

    ''' <summary>
    ''' Stays Nothing until the callback is registered, and Send_Flowsheet_To_HIS treats Nothing as
    ''' a host without sending support.
    ''' </summary>
    Private _callSendFlowsheetToHISDelegate As CallSendFlowsheetToHISDelegate
    Private _CallResendDocumentDelegate As CallResendDocumentsDelegate

    ''' <summary>
    ''' The pointer arrives as an Integer and is widened to IntPtr, so only 32-bit values can be
    ''' passed. If conversion fails, the error goes to GenericErrorPrompt and the previously stored
    ''' delegate stays in place.
    ''' </summary>
    Friend Sub SetCallSendFlowsheetToHISDelegateCallback(ByVal value As Integer)
        Try
            _callSendFlowsheetToHISDelegate = CType(Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(CType(value, IntPtr), GetType(CallSendFlowsheetToHISDelegate)), CallSendFlowsheetToHISDelegate)
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the patient ID and the admission ID from the infant's active admission, then uses the
    ''' ID-based overload.
    ''' </summary>
    Public Function Send_Flowsheet_To_HIS(ByVal infant As NNM.NNMInfant, ByVal FlowsheetDate As Date, ByRef ErrorMessage As String) As Boolean
        Return Send_Flowsheet_To_HIS(infant.PatientID, infant.ActiveAdmission.AdmitID, FlowsheetDate, ErrorMessage)
    End Function
    ''' <summary>
    ''' Returns True only when the callback returns an empty string, and a non-empty result is
    ''' copied into ErrorMessage. Any exception, including the one thrown when no callback is
    ''' registered, goes to GenericErrorPrompt and gives False with ErrorMessage unchanged.
    ''' </summary>
    Public Function Send_Flowsheet_To_HIS(ByVal patientID As Integer, ByVal admitID As Double, ByVal FlowsheetDate As Date, ByRef ErrorMessage As String) As Boolean
        Try
            If _callSendFlowsheetToHISDelegate IsNot Nothing Then
                Dim result As String = _callSendFlowsheetToHISDelegate.Invoke(patientID, admitID, FlowsheetDate)
                If result <> "" Then
                    ErrorMessage = result
                    Return False
                Else
                    Return True
                End If
            Else
                ' Inside the driver process a missing callback is expected, so the caller gets a
                ' message instead of an error prompt. The process name is matched without regard
                ' to case.
                If InStr(System.Diagnostics.Process.GetCurrentProcess.ProcessName, "nnmdriver", CompareMethod.Text) > 0 Then
                    ErrorMessage = "This does not work from the NNM driver app."
                    Return False
                End If
                Throw New System.NotImplementedException("This application does not support sending flowsheets to HIS.")
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
            Return False
        End Try
    End Function


#Region "Show Interface Views and Logs"
    Public Sub Show_Flowsheet_Interface_Document_Log(ByVal infant As NNM.NNMInfant, ByVal FlowsheetDate As Date)
        ' Users below full access on the log form are stopped before any database work.
        If NNM.NNMPrivileges.GetNNMPrivilegeLevel("frmInterfaceDocumentLog") < NNM.UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            NNM.NNMPrivileges.DisplayPermissionDenied("frmInterfaceDocumentLog")
            Return
        End If
        Dim ErrorMessage As String = Nothing
        ' The log opens only after the version check between the two applications passes. A
        ' failure that returns no text gets a generic message.
        If Not GenericADO.BidirectionalVersionCheck(ICLADO.GetConnection(), GarvefenAppsEnum.appHL7Interface, GarvefenAppsEnum.appNNM, ErrorMessage) Then
            If Not String.IsNullOrEmpty(ErrorMessage) Then
                MsgBox("Error: " & vbCrLf & ErrorMessage, MsgBoxStyle.OkOnly, "Error Message")
            Else
                MsgBox("Could not validate version dependences.  This should not have happened, please contact Garvefen for support.", MsgBoxStyle.OkOnly, "Error Message")
            End If
            Return
        End If

        ' Picks one outbound flowsheet document ("FS") for the user's organization, the patient
        ' and the exact document date. With no ORDER BY, TOP 1 returns any one of several matching
        ' rows.
        Dim SQL As String = "SELECT TOP 1 LastName, Sex, MedRecID, ListDocuments.DocumentID, CreationDateTime" & _
                            " FROM ListDocuments" & _
                            " INNER JOIN InterfaceOutboundDocuments ON ListDocuments.DocumentID = InterfaceOutboundDocuments.DocumentID" & _
                            " WHERE OrgID = " & SQLStr(NNM.NNMGlobals.CurrentUser.OrgID) & _
                            " AND ListDocuments.PatientID = " & SQLInt(infant.PatientID) & _
                            " AND DocumentDate = " & SQLDateTime(FlowsheetDate, True) & _
                            " AND DocTypeID = " & SQLStr("FS")

        Dim dt As DataTable = Nothing
        CreateAndFillDT(SQL, dt, Nothing)
        ' No row means nothing has been sent yet, so the history window is not opened.
        If dt.Rows.Count = 0 Then
            MsgBox("This document has not yet been sent to the interface.  No transmission history is available.", MsgBoxStyle.OkOnly, "Error Message")
            Return
        End If
        Dim dr As DataRow = dt.Rows(0)
        Dim errMsg As String
        ' Builds the header as last name, gender abbreviation, then record number. Each field
        ' prefers the value stored with the document and falls back to the infant's current data
        ' when that value is null. A null Sex together with an empty GenderCodeID leaves out the
        ' comma and abbreviation.
        If dr.IsNull("LastName") Then
            errMsg = infant.LastName
        Else
            errMsg = DbStr(dr("LastName"))
        End If
        If dr.IsNull("Sex") Then
            If infant.GenderCodeID <> "" Then
                errMsg &= ", " & NNM.NNMMisc.GetGenderAbbreviation(infant.GenderCodeID)
            End If
        Else
            errMsg &= ", " & NNM.NNMMisc.GetGenderAbbreviation(DbStr(dr("Sex")))
        End If
        If dr.IsNull("MedRecID") Then
            errMsg &= " " & infant.MedicalRecordNumber
        Else
            errMsg &= " " & DbStr(dr("MedRecID"))
        End If

        Dim f As New NNM.frmInterfaceDocumentLog(errMsg, DbInt(dr("DocumentID")), "Flowsheet", infant.PatientID)
        f.Text = "Transmission History    -  " & infant.FullName & "     -  LOGGED IN USERID: " & NNM.NNMGlobals.CurrentUser.MedicalStaffID
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' Any applies no type filter in Find_Unsent_Documents and leaves the form's initial type unset
    ''' in Show_Unsent_Documents.
    ''' </summary>
    Public Enum OutboundDocTypeEnum
        Any
        Notes
        Flowsheet
    End Enum

    Public Sub Show_Unsent_Documents(ByVal DocType As OutboundDocTypeEnum, ByVal OnlyForCurrentPt As Boolean, Optional ByVal StartDateTime As Date = #1/1/1900#, Optional ByVal EndDateTime As Date = #1/1/1900#, Optional SignedByID As String = "", Optional ByVal InverseDates As Boolean = True, Optional ByVal Infant As NNM.NNMInfant = Nothing, Optional ByVal Admit As NNM.AdmissionData = Nothing)
        'Displays a list of unsent documents
        Dim sng As Nullable(Of Date) = CType(Nothing, Date?)
        ' A date at or before the 1/1/1900 default reaches the form as Nothing, meaning that bound
        ' is not set.
        If StartDateTime > #1/1/1900# Then
            sng = CType(StartDateTime, Date?)
        End If
        Dim eng As Nullable(Of Date) = CType(Nothing, Date?)
        If EndDateTime > #1/1/1900# Then
            eng = CType(EndDateTime, Date?)
        End If
        ' When OnlyForCurrentPt is False, the three Boolean constructor arguments are all True.
        Dim f As NNM.frmPatientDocumentLog = New NNM.frmPatientDocumentLog(Not OnlyForCurrentPt, Not OnlyForCurrentPt, sng, eng, Not OnlyForCurrentPt)
        ' Choosing Flowsheet also turns on the form's admission offset.
        Select Case DocType
            Case OutboundDocTypeEnum.Notes
                f.InitialDocType = "Only Notes"
            Case OutboundDocTypeEnum.Flowsheet
                f.InitialDocType = "Flowsheet"
                f.DoFlowsheetAdmitOffset = True
        End Select

        f.InitialSentStatus = "Unsent"
        f.InverseRangeSelected = InverseDates
        f.InitialSignedBy = SignedByID
        f.ShowRevisions = False
        f.Infant = Infant
        f.Admit = Admit
        f.UseAdmitDischForServiceStay = True
        f.ShowDialog()
        f = Nothing
    End Sub
    ''' <summary>
    ''' A TOP 1 query, with the same filters as the unsent list, decides whether anything matches.
    ''' </summary>
    Public Function Find_Unsent_Documents(ByVal DocType As OutboundDocTypeEnum, Optional ByVal Infant As NNM.NNMInfant = Nothing, Optional ByVal StartDateTime As Date = #1/1/1900#, Optional ByVal EndDateTime As Date = #1/1/1900#, Optional SignedByID As String = "", Optional ByVal InverseDates As Boolean = True) As Boolean
        'Returns true if there are any unsent documents.
        If Not CBool(NNM.NNMConfig.NNMConfigItem("MDMCheckForUnsentAtBatch")) Then
            Return False 'If disabled, the answer is always no.
        End If
        Dim SQL As New System.Text.StringBuilder
        SQL.AppendLine(" SELECT TOP 1 1 ")
        SQL.AppendLine("           FROM   ListOutboundDocuments ")
        SQL.AppendLine("              INNER JOIN InterfaceDocTypes ")
        SQL.AppendLine("                      ON InterfaceDocTypes.NoteTypeId = ListOutboundDocuments.DocTypeId ")
        SQL.AppendLine("                     AND InterfaceDocTypes.Enabled = 1 ")
        ' The discharge join is needed only by the last clause, which skips recent flowsheets of
        ' undischarged admissions. That clause also runs for Any.
        If Not DocType = OutboundDocTypeEnum.Notes Then
            SQL.AppendLine("               LEFT JOIN InfantDischarges")
            SQL.AppendLine("                      ON InfantDischarges.PatientID = ListOutboundDocuments.PatientID")
            SQL.AppendLine("                         AND InfantDischarges.AdmitID = ListOutboundDocuments.AdmitID")
        End If
        ' Only pending documents of enabled interface types are counted.
        SQL.AppendLine("           WHERE  MDMInterfaceState = " & SQLInt(NNM.MDMInterfaceStateEnum.misPending))
        If DocType = OutboundDocTypeEnum.Flowsheet Then
            SQL.AppendLine("              AND InterfaceDocTypes.NoteTypeId = 'FS' ")
        ElseIf DocType = OutboundDocTypeEnum.Notes Then
            SQL.AppendLine("          AND InterfaceDocTypes.NoteTypeId IN (SELECT NoteTypeid FROM NoteTypes) ")
        End If
        If Not Infant Is Nothing Then
            SQL.AppendLine("              AND ListOutboundDocuments.PatientId = " & SQLInt(Infant.PatientID))
            SQL.AppendLine("              AND ListOutboundDocuments.Admitid = " & SQLInt(CInt(Infant.ActiveAdmission.AdmitID)))
        End If
        ' InverseDates puts NOT before the date test, so by default documents outside the range
        ' are counted. Equal start and end dates are widened by a day: start 3/5 and end 3/5
        ' become BETWEEN 3/5 AND 3/6.
        If StartDateTime > #1/1/1900# And EndDateTime > #1/1/1900# Then
            If StartDateTime = EndDateTime Then
                SQL.AppendLine("          AND " & IfStr(InverseDates, "NOT", "") & " (DocumentDateTime BETWEEN " & SQLDateTime(StartDateTime, True) & " AND " & SQLDateTime(EndDateTime.AddDays(1), True) & ")")
            Else
                SQL.AppendLine("          AND " & IfStr(InverseDates, "NOT", "") & " (DocumentDateTime BETWEEN " & SQLDateTime(StartDateTime, True) & " AND " & SQLDateTime(EndDateTime, True) & ")")
            End If

        ElseIf StartDateTime > #1/1/1900# Then
            ' With only a start date, the test is on or after the start, or the reverse when
            ' inverted.
            SQL.AppendLine("          AND " & IfStr(InverseDates, "NOT", "") & " DocumentDateTime >= " & SQLDateTime(StartDateTime, True))
        Else
            ' This clause is added even when neither date is set. It then compares against
            ' 1/1/1900, and with InverseDates True it becomes NOT DocumentDateTime <= 1/1/1900,
            ' which every later document passes.
            SQL.AppendLine("          AND " & IfStr(InverseDates, "NOT", "") & " DocumentDateTime <= " & SQLDateTime(EndDateTime, True))
        End If
        ' Zero length means no signer filter.
        If Len(SignedByID) > 0 Then
            SQL.AppendLine("        AND ListOutboundDocuments.PrimarySignerUserID = " & SQLStr(SignedByID))
        End If
        ' Skips flowsheets dated less than one day before the server's current time whose
        ' admission has no discharge date. For example, a flowsheet dated yesterday 08:00 is
        ' skipped at 07:00 today and counts from 08:00 today on.
        If Not DocType = OutboundDocTypeEnum.Notes Then
            SQL.AppendLine("       AND NOT ( DATEADD(d, 1, ListOutboundDocuments.DocumentDateTime) > " & SQLDateTime(ICLADO.SQLServerDateTime, True))
            SQL.AppendLine("                 AND InterfaceDocTypes.NoteTypeId = 'FS' ")
            SQL.AppendLine("                 AND InfantDischarges.DischargeDate IS NULL ) ")
        End If

        Dim dt As DataTable = Nothing
        CreateAndFillDT(SQL.ToString, dt, Nothing)
        ' Any returned row means at least one unsent document matches.
        Return dt.Rows.Count > 0
    End Function

#End Region

#Region "Resend documents"
    ''' <summary>
    ''' Same conversion and error handling as the send callback, but stored in the resend field.
    ''' </summary>
    Friend Sub SetCallResendDocumentDelegateCallback(ByVal value As Integer)
        Try
            _CallResendDocumentDelegate = CType(Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(CType(value, IntPtr), GetType(CallResendDocumentsDelegate)), CallResendDocumentsDelegate)
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same result rule as Send_Flowsheet_To_HIS. An empty callback string means success;
    ''' otherwise the text goes to ErrorMessage. Exceptions are prompted and return False.
    ''' </summary>
    Public Function Resend_Document(ByVal DocumentID As Integer, ByVal Revision As Integer, ByRef ErrorMessage As String) As Boolean
        Try
            If _CallResendDocumentDelegate IsNot Nothing Then
                Dim result As String = _CallResendDocumentDelegate.Invoke(DocumentID, Revision)
                If result <> "" Then
                    ErrorMessage = result
                    Return False
                Else
                    Return True
                End If
            Else
                If InStr(System.Diagnostics.Process.GetCurrentProcess.ProcessName, "nnmdriver", CompareMethod.Text) > 0 Then
                    ErrorMessage = "This does not work from the NNM driver app."
                    Return False
                End If
                Throw New System.NotImplementedException("This application does not support sending flowsheets to HIS.")
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
            Return False
        End Try

    End Function
#End Region

#Region "Create, Create (one), Initialize - HL7 Interface"
    ''' <summary>
    ''' Builds one flowsheet for an infant and a date through the document engine and returns False
    ''' with ErrorMessage set on failure.
    ''' </summary>
    Public Function Make_One_Flowsheet(ByVal OutputType As DocumentOutputTypeEnum, ByVal FlowsheetDate As Date, ByVal infant As NNM.NNMInfant, ByVal Preview As Boolean, ByRef ErrorMessage As String, Optional ByRef ContentPreview As String = "") As Boolean
        'Select a setting for Revision display - used both for printing and interface
        Dim showrev As Boolean
        ' The NursingDefaultPrintRev setting decides whether revisions are shown. Any value other
        ' than hide, show or prompt leaves showrev False.
        Select Case LCase(NNM.NNMConfig.NNMConfigItem("NursingDefaultPrintRev"))
            Case "hide" : showrev = False
            Case "show" : showrev = True
            Case "prompt"
                Select Case MsgBox("Show Revisions for Flowsheet Entries?", MsgBoxStyle.YesNoCancel, _
                                   "Show Revisions")
                    ' Cancel stops the build with a message that fits the output type, and the
                    ' message is empty for the interface.
                    Case MsgBoxResult.Cancel
                        Select Case OutputType
                            Case DocumentOutputTypeEnum.Print
                                ErrorMessage = "The user cancelled printing the flowsheet."
                            Case DocumentOutputTypeEnum.Preview
                                ErrorMessage = "The user cancelled showing the print preview of the flowsheet."
                            Case DocumentOutputTypeEnum.Export
                                ErrorMessage = "The user cancelled exporting the flowsheet."
                            Case DocumentOutputTypeEnum.HL7Interface
                                ErrorMessage = ""
                        End Select
                        Return False
                    Case MsgBoxResult.No : showrev = False
                    Case MsgBoxResult.Yes : showrev = True
                End Select
        End Select

        'Get the list of tabs included on the print
        Dim sql As String = "SELECT TabID FROM TabDefinitions WHERE IncludeOnPrint=1 ORDER BY Caption"
        Dim dt As DataTable = Nothing
        CreateAndFillDT(sql, dt, Nothing)
        Dim s As String = ""
        ' Joins the IDs of tabs marked for print into a comma list ordered by caption, and the
        ' engine uses it to choose what to include.
        For i As Integer = 0 To dt.Rows.Count - 1
            s = CCM(s, DbStr(dt.Rows(i)("TabID")), ",")
        Next
        Dim mgr As FlowsheetDocEngine = Garvefen.Flowsheet.FlowsheetDocEngine.CreateEng_SingleDoc( _
            infant, _
            FlowsheetDate, _
            OutputType, _
            showrev, _
            s, _
            Preview)
        ' Initialize_Batch must succeed before Create_Flowsheet is called, and its error text
        ' becomes ErrorMessage.
        If Not mgr.Initialize_Batch() Then
            ErrorMessage = mgr.GetError.Text
            Return False
        End If
        If Not mgr.Create_Flowsheet Then
            ' A cancel inside the engine is reported apart from other engine errors.
            If mgr.CancelRequested Then
                ErrorMessage = "The user cancelled the flowsheet creation process."
            Else
                ErrorMessage = mgr.GetError.Text
            End If
            Return False
        End If
        'Return True no matter preview or not.
        If Preview And OutputType = DocumentOutputTypeEnum.HL7Interface Then
            ' Engine content is copied out only for interface previews; other outputs leave
            ' ContentPreview as passed in.
            ContentPreview = mgr.ContentPreview
        End If
        Return True
    End Function
#End Region

#Region "Helper Functions Common to Preview and Interface"

    ''' <summary>
    ''' Builds the interface view window title for one document and internal note ID, or returns an
    ''' empty string when no row matches.
    ''' </summary>
    Public Function BuildDocumentFormCaption(ByVal PatientNoteID As Integer, ByVal DocID As Integer) As String
        Dim SQL As String = "SELECT FullName AS DenormalizedFullName, (Infants.LastName + ', ' + Infants.FirstName) AS CurrentFullName, DocTypeDesc, Revision, SignedByUserID" &
                            " FROM ListDocuments" &
                            " LEFT JOIN Infants ON ListDocuments.PatientID = Infants.PatientID" &
                            " LEFT JOIN InfantAdmits ON ListDocuments.PatientID = InfantAdmits.PatientID AND ListDocuments.AdmitID = InfantAdmits.AdmitID" &
                            " LEFT JOIN InterfaceDocTypes ON ListDocuments.DocTypeID = InterfaceDocTypes.NoteTypeID" &
                            " WHERE DocumentID = " & SQLInt(DocID) &
                            " AND InternalDocID = " & SQLInt(PatientNoteID)
        Dim dt As DataTable = Nothing
        CreateAndFillDT(SQL, dt, Nothing)
        If dt.Rows.Count = 0 Then Return ""
        Dim r As DataRow = dt.Rows(0)
        If r.IsNull("SignedByUserID") = True Then
            'Doc isn't signed, so use the Current FullName from Infants
            Return "Interface View - " _
              & DbStr(r("CurrentFullName")) _
              & " - Document Type: " _
              & DbStr(r("DocTypeDesc")) _
              & " - Revision: " _
              & DbStr(r("Revision")) _
              & "  -  LOGGED IN USERID: " _
              & NNM.NNMGlobals.CurrentUser.MedicalStaffID
        Else
            ' Signed documents show the full name stored with the document row, not the infant's
            ' current name.
            Return "Interface View - " _
              & DbStr(r("DenormalizedFullName")) _
              & " - Document Type: " _
              & DbStr(r("DocTypeDesc")) _
              & " - Revision: " _
              & DbStr(r("Revision")) _
              & "  -  LOGGED IN USERID: " _
              & NNM.NNMGlobals.CurrentUser.MedicalStaffID
        End If
    End Function
    ''' <summary>
    ''' Sending is allowed when no revision of the document has been sent, or when the given
    ''' revision is at least the highest one sent. For example, with 3 as the highest sent,
    ''' revisions 3 and 4 pass, and 2 is refused with a message naming 3.
    ''' </summary>
    Public Function Revision_Can_Send(ByVal DocumentID As Integer, ByVal Revision As Integer, Optional ByRef OUTErrorMessage As String = "") As Boolean
        Dim SQL As String = " SELECT MAX(Revision) AS MaxRevision " & vbNewLine & _
                            " FROM   InterfaceOutboundDocuments " & vbNewLine & _
                            " WHERE  DocumentID = " & SQLInt(DocumentID) & vbNewLine & _
                            " GROUP  BY DocumentID  "
        Dim dt As DataTable = Nothing
        CreateAndFillDT(SQL, dt, Nothing)
        ' GROUP BY yields no row when the document has never been sent, so that case is detected
        ' here.
        If dt.Rows.Count = 0 Then
            Return True
        End If
        If DbInt(dt.Rows(0)("MaxRevision")) <= Revision Then Return True

        OUTErrorMessage = "You cannot send Revision #" & Revision & " for Document ID " & DocumentID _
        & " because a more recent revision (#" & DbInt(dt.Rows(0)("MaxRevision")) & ") was already sent through the interface."
        Return False
    End Function

    ''' <summary>
    ''' Reads the interface state of one document revision, and a missing row maps to
    ''' misNotSendable.
    ''' </summary>
    Public Function Get_Interface_State(ByVal DocumentID As Integer, ByVal Revision As Integer) As NNM.MDMInterfaceStateEnum
        Dim dt As DataTable = Nothing
        CreateAndFillDT("SELECT MDMInterfaceState FROM ListDocuments WHERE DocumentID = " & DocumentID & " and Revision = " & Revision, dt, Nothing)
        If dt.Rows.Count = 0 Then
            'Document has never gone through this stage.
            Return NNM.MDMInterfaceStateEnum.misNotSendable
        Else
            Return CType(DbInt(dt.Rows.Item(0).Item("MDMInterfaceState")), NNM.MDMInterfaceStateEnum)
        End If
    End Function

    ''' <summary>
    ''' Returns True if an earlier revision of the document was already sent.
    ''' </summary>
    Public Function Has_Earlier_Sent_Revision(ByVal DocumentID As Long, ByVal Revision As Long) As Boolean
        ' IF EXISTS always returns a single row holding 1 or 0, so ExecScalar always has a value
        ' to convert. Only revisions strictly below Revision that are in the sent state count.
        Dim SQL As String = " IF EXISTS(SELECT 1 " & vbNewLine & _
                            "           FROM   ListDocuments " & vbNewLine & _
                            "           WHERE  DocumentID = " & DocumentID & vbNewLine & _
                            "                  AND Revision < " & Revision & vbNewLine & _
                            "                  AND MDMInterfaceState = " & SQLInt(NNM.MDMInterfaceStateEnum.misSent) & " ) " & vbNewLine & _
                            "   SELECT 1 AS FOUND ELSE SELECT 0 AS FOUND"
        Return DbBool(ExecScalar(SQL, Nothing, False))
    End Function

#End Region

    ''' <summary>
    ''' Native signature of the host's send callback: 32-bit integer patient ID, double admission
    ''' ID, a date, and a TBStr string result that is empty on success.
    ''' </summary>
    Friend Delegate Function CallSendFlowsheetToHISDelegate(<Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.I4)> ByVal PatientID As Integer, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.R8)> ByVal AdmitID As Double, ByVal FSDate As Date) As <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.TBStr)> String
    ''' <summary>
    ''' Native signature of the resend callback: document ID and revision in, with the same string
    ''' result rule.
    ''' </summary>
    Friend Delegate Function CallResendDocumentsDelegate(ByVal DocumentID As Integer, ByVal Revision As Integer) As <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.TBStr)> String
End Module
End Namespace
