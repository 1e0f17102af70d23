Namespace NNM
''' <summary>
''' Documents log: the documents (notes and flowsheets, ListDocuments) of one infant or of all
''' patients, dated within a range (or outside it), with whether each revision was sent to the
''' hospital system (InterfaceOutboundDocuments). The initial filters come from the caller.
''' </summary>
Public Class frmPatientDocumentLog
    Inherits frmNNMCfgBase

    Private ReadOnly _allPatientsAllowed As Boolean
    Private ReadOnly _startDate As Date?
    Private ReadOnly _endDate As Date?
    Private grdDocuments As New DataGridView
    Private WithEvents cmdClose As New Button With {.Text = "Close"}

    ''' <param name="allPatientsAllowed">All patients may be listed.</param>
    ''' <param name="allAdmissionsAllowed">All admissions of the infant may be listed.</param>
    ''' <param name="patientSpecific">The log is for the Infant set on the form.</param>
    Public Sub New(ByVal allPatientsAllowed As Boolean, ByVal allAdmissionsAllowed As Boolean, ByVal startDate As Date?, ByVal endDate As Date?, ByVal patientSpecific As Boolean)
        MyBase.New("frmPatientDocumentLog")
        _allPatientsAllowed = allPatientsAllowed
        _startDate = startDate
        _endDate = endDate
        AllPtsSelected = Not patientSpecific
        Me.Text = "Documents Log"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(760, 420)
        grdDocuments.SetBounds(0, 0, 760, 375)
        grdDocuments.ReadOnly = True
        grdDocuments.AllowUserToAddRows = False
        grdDocuments.AllowUserToDeleteRows = False
        grdDocuments.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        cmdClose.Location = New Point(672, 385)
        cmdClose.DialogResult = DialogResult.Cancel
        Me.CancelButton = cmdClose
        Me.Controls.AddRange(New Control() {grdDocuments, cmdClose})
    End Sub

    Public Property Infant As NNMInfant
    Public Property Admit As AdmissionData
    Public Property ShowRevisions As Boolean
    Public Property AllPtsSelected As Boolean
    ''' <summary>"Only Notes", "Flowsheet", or anything else for all documents.</summary>
    Public Property InitialDocType As String = ""
    ''' <summary>"Unsent", "Sent", or anything else for both.</summary>
    Public Property InitialSentStatus As String = ""
    Public Property InitialSignStatus As String = ""
    Public Property InitialSignedBy As String = ""
    ''' <summary>List the documents dated outside the range instead of inside it.</summary>
    Public Property InverseRangeSelected As Boolean
    ''' <summary>Flowsheet days of an admission start the day before an admit before the flowsheet start time.</summary>
    Public Property DoFlowsheetAdmitOffset As Boolean
    Public Property UseAdmitDischForServiceStay As Boolean

    ''' <summary>The documents listed.</summary>
    Public ReadOnly Property Documents As DataTable
        Get
            Return TryCast(grdDocuments.DataSource, DataTable)
        End Get
    End Property

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        LoadDocuments()
    End Sub

    Public Sub LoadDocuments()
        Dim sql As New System.Text.StringBuilder(
            "SELECT ListDocuments.DocumentID, ListDocuments.Revision, ListDocuments.DocTypeID, ListDocuments.DocumentDate, ListDocuments.PatientID," &
            " CASE WHEN EXISTS (SELECT 1 FROM InterfaceOutboundDocuments o WHERE o.DocumentID = ListDocuments.DocumentID AND o.Revision = ListDocuments.Revision) THEN 'Sent' ELSE 'Unsent' END AS SentStatus" &
            " FROM ListDocuments WHERE ListDocuments.OrgID = @p0")
        Dim values As New List(Of Object) From {NNMGlobals.CurrentUser.OrgID}
        If Infant IsNot Nothing AndAlso Not (AllPtsSelected AndAlso _allPatientsAllowed) Then
            values.Add(Infant.PatientID)
            sql.Append(" AND ListDocuments.PatientID = @p" & values.Count - 1)
        End If
        If Admit IsNot Nothing Then
            values.Add(Admit.AdmitID)
            sql.Append(" AND ListDocuments.AdmitID = @p" & values.Count - 1)
        End If
        Dim range As String = ""
        If _startDate.HasValue Then
            values.Add(_startDate.Value.Date)
            range = "ListDocuments.DocumentDate >= @p" & values.Count - 1
        End If
        If _endDate.HasValue Then
            values.Add(_endDate.Value.Date.AddDays(1))
            range &= If(range = "", "", " AND ") & "ListDocuments.DocumentDate < @p" & values.Count - 1
        End If
        If range <> "" Then sql.Append(If(InverseRangeSelected, " AND NOT (", " AND (") & range & ")")
        Select Case InitialDocType
            Case "Only Notes" : sql.Append(" AND ListDocuments.DocTypeID <> 'FS'")
            Case "Flowsheet" : sql.Append(" AND ListDocuments.DocTypeID = 'FS'")
        End Select
        sql.Append(" ORDER BY ListDocuments.DocumentDate, ListDocuments.DocumentID, ListDocuments.Revision")
        Dim dt As DataTable = Flowsheet.FlowsheetSQL.FillDt(sql.ToString, values.ToArray)
        If InitialSentStatus = "Unsent" OrElse InitialSentStatus = "Sent" Then dt.DefaultView.RowFilter = "SentStatus = '" & InitialSentStatus & "'"
        If Not ShowRevisions Then
            ' Only the latest revision of each document stays.
            For Each dr As DataRow In dt.Select()
                If dt.Select("DocumentID = " & GenericADO.DbInt(dr("DocumentID")) & " AND Revision > " & GenericADO.DbInt(dr("Revision"))).Length > 0 Then dr.Delete()
            Next
            dt.AcceptChanges()
        End If
        grdDocuments.DataSource = dt
    End Sub
End Class
End Namespace
