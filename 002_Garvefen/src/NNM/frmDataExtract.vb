' A form that edits a saved data extract definition and runs that extract into an XML file. Field
' values move between the entity and the screen controls through CtlManager, which maps each
' entity field name to a control. A run saves the definition first, loads the extract's data
' points, selects the infants, and opens the writer. It then writes one Infant element for each
' infant that has a first admission, closes the document, and stamps and saves the last run. The
' writer and the per-section DataTables are shared fields, so every Start helper must be balanced
' by its End helper on the same writer.
Imports System.Data.SqlClient
Imports System.Data.sqltypes
Imports C1.Win.C1Command
Imports System.Xml
Imports System.IO

Namespace NNM


Partial Public Class frmDataExtract
    Inherits frmNNMCfgBase

#Region " Class Base Code "

#Region " Windows Form Designer generated code "

#End Region
#End Region

#Region "Properties"

    Private Property CtlManager() As NNMCtlManager
    Private Property Infant() As NNMInfant

    ''' <summary>
    ''' The flowsheet start time as a fraction of a day, set at the start of each run. For example,
    ''' 07:30 gives (7*60+30)/1440 = 450/1440 = 0.3125.
    ''' </summary>
    Private Property DayFraction() As Decimal
    ''' <summary>
    ''' The data points requested by this extract, ordered by SortSeq and reloaded on every run.
    ''' </summary>
    Private _dtDataExtractDataPoints As DataTable
    ''' <summary>
    ''' Counts only infants actually written, meaning those with a first admission. It drives the
    ''' progress bar and the completion message.
    ''' </summary>
    Private _PatientCount As Integer = 0
    Private _dtServiceStayFlowsheetDays As DataTable
    Private _dtBreastMilkFeedings As DataTable = Nothing
    Private _dtFeeds As DataTable = Nothing
    Private _dtNPOEpisodes As DataTable = Nothing
    ''' <summary>
    ''' Holds no data rows, only a column layout. XMLWriteFluidNutrition writes one element per
    ''' column name, so the columns present decide which fields appear. Each run rebuilds it with
    ''' just InfantID and FlowsheetDay.
    ''' </summary>
    Private _dtFluidNutritionWrite As DataTable = Nothing
    Private _dtFlowsheetDayStatusWrite As DataTable = Nothing
    Private _dtDailyStatusWrite As DataTable = Nothing
    Private _dtNrsIntakes As DataTable = Nothing
    Private _dtO2RunAndDetails As DataTable = Nothing
    Private _dtDataPointTranslations As DataTable = Nothing
    Private _dtInfantProblems As DataTable = Nothing
    Private _dtGrowthVelocities As DataTable = Nothing
    Private _BreastMilkFeedingRequested As Boolean = False
    Private _FeedsAmKgRequested As Boolean = False
    Private _FeedsAmtRequested As Boolean = False
    Private _FeedsTypeRequested As Boolean = False
    Private _NPOEpisodesRequested As Boolean = False
    ''' <summary>
    ''' Reset to False at the start of each run and tested before each infant is processed.
    ''' </summary>
    Private _ExtractWasCancelled As Boolean
    ''' <summary>
    ''' StartOutput, EndOutput, StartPatient and EndPatient act only for the XML case; with any
    ''' other value they write nothing.
    ''' </summary>
    Private OutputType As OutputOption = OutputOption.XML
    ''' <summary>
    ''' Opened in StartOutput and closed either in EndOutput or in cmdRun_Click's Catch block before
    ''' the exception is rethrown.
    ''' </summary>
    Private MyXMLwriter As XmlTextWriter

    Private _DataExtractID As Integer = 0

    ''' <summary>
    ''' Set to 0 after a cancel, a delete or a failed commit, so a value of 0 after the form closes
    ''' means no saved record.
    ''' </summary>
    Friend Property DataExtractID() As Integer
        Get
            Return _DataExtractID
        End Get
        Set(ByVal Value As Integer)
            _DataExtractID = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored inside CtlManager rather than in a field; the getter casts the manager's entity back
    ''' to mdlDataExtract.
    ''' </summary>
    Friend Property CurrentDataExtract() As mdlDataExtract
        Get
            Return CType(CtlManager.Entity, mdlDataExtract)
        End Get
        Set(ByVal Value As mdlDataExtract)
            CtlManager.Entity() = Value
        End Set
    End Property

#End Region

#Region " Constructor "

    Public Sub New(ByVal DataExtractID As Integer)

        MyClass.New(mdlDataExtract.GetDataExtract(DataExtractID))


    End Sub

    Public Sub New()

        MyClass.New(mdlDataExtract.CreateDataExtract())

    End Sub

    ''' <summary>
    ''' The manager is created and configured before the entity is assigned. DataExtractID is then
    ''' read from whatever the loaded or newly created entity holds.
    ''' </summary>
    Public Sub New(ByVal DataExtract As mdlDataExtract)
        MyBase.New("DataExtract")

        InitializeComponent()

        CtlManager = New NNMCtlManager(Me)

        With CtlManager
            .AddCtlStrategy(New CtlStrategyTextBox("ExtractDescription", txtExtractDescription))
            .AddCtlStrategy(New CtlStrategyTextBox("DefaultFileName", txtExtractFileName))
            .AddCtlStrategy(New CtlStrategyUpdatedBy("LastRunByUserID", lblLastRunBy))
            ' Both date labels display with the pattern M/d/yy HH:mm:ss.
            .AddCtlStrategy(New CtlStrategyLabel("LastRunTime", lblLastRunOn, "M/d/yy HH:mm:ss"))
            .AddCtlStrategy(New CtlStrategyUpdatedBy("UpdatedBy", lblUpdatedBy))
            .AddCtlStrategy(New CtlStrategyLabel("UpdatedOn", lblUpdatedOn, "M/d/yy HH:mm:ss"))

            .AddCtlInFocusOnNew(txtExtractDescription)
            .AddCtlInFocusOnEdit(txtExtractDescription)
        End With

        CurrentDataExtract = DataExtract
        DataExtractID = DbInt(CurrentDataExtract("DataExtractID"))
    End Sub

#End Region

#Region " Form Load "

    Private Sub frmDataExtract_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The progress label stays hidden until a run reports its count.
        lblProgress.Visible = False
    End Sub

    Private Sub frmDataExtract_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown

        ' Only full-access users can edit, save or delete; every other user sees the definition
        ' read-only.
        If SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            EnableInput()
        Else
            DisableInput()
        End If

        ' Set control status for the current user
        If CurrentDataExtract.IsNewAndUncommited Then
            cmdDelete.Enabled = False
        End If

    End Sub

#End Region

#Region " Save, Close, and New:  Save/close screen or set up form for new record entry "

    'Disable inputs
    Protected Sub DisableInput()
        CtlManager.DisableInputs()
        cmdSaveAndClose.Enabled = False
        cmdDelete.Enabled = False
    End Sub

    Protected Overridable Sub EnableInput()
        CtlManager.EnableInputs()
        cmdSaveAndClose.Enabled = True
        cmdDelete.Enabled = True
    End Sub

    'Save Entity and if successful then close.
    Protected Overridable Sub Save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSaveAndClose.Click

        If SaveExtract() Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when validation and commit both succeed. A failed commit shows the error,
    ''' closes the form, zeroes DataExtractID and returns False. A failed validation returns False,
    ''' with a message only if the entity reports an error.
    ''' </summary>
    Private Function SaveExtract() As Boolean
        ' get screen information
        CtlManager.GetScreenValues()

        ' set values that cannot be modified by end user
        If CurrentDataExtract.IsNewAndUncommited Then
            ' OrgId is stamped only on a first save, so an existing definition keeps its
            ' organization.
            CurrentDataExtract("OrgId") = NNMGlobals.CurrentUser.OrgID
        End If

        'validate data
        If CurrentDataExtract.ValidateEntryForCommit() Then

            If CurrentDataExtract.Commit() Then
                'ok
                CtlManager.SetScreenValues()
                ' Re-read after commit because a new record's ID only becomes known once it is
                ' saved.
                DataExtractID = DbInt(CurrentDataExtract("DataExtractID"))
                Return True
            Else
                'commit failed
                CtlManager.FocusCtl(CurrentDataExtract.Err.FieldName)
                MsgBox(CurrentDataExtract.Err.Description & vbNewLine & vbNewLine & "When you press OK you will exit from the screen.", MsgBoxStyle.Exclamation, CurrentDataExtract.Err.Title)
                Me.Close()
                DataExtractID = 0
            End If
        Else
            If CurrentDataExtract.HasError Then
                'validation failed
                CtlManager.FocusCtl(CurrentDataExtract.Err.FieldName)
                MsgBox(CurrentDataExtract.Err.Description, MsgBoxStyle.Exclamation, CurrentDataExtract.Err.Title)
                Return False
            End If
        End If

        Return False
    End Function

    'If screen is canceled then delete an entity if new or reject changes if existing
    Protected Overridable Sub CloseAndCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        ' A new record is deleted instead of left half-created; an existing one has its unsaved
        ' edits rolled back.
        If Not CurrentDataExtract Is Nothing Then
            If CurrentDataExtract.IsNewAndUncommited Then
                CurrentDataExtract.Delete()
            Else
                CurrentDataExtract.RejectChanges()
            End If
        End If

        DataExtractID = 0
        Me.Close()

    End Sub

    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelp.Click

        ShowNNMHelp(Me, "Data_Extract_Definition_Screen.htm")

    End Sub

#End Region

#Region "Delete"

    Private Sub cmdBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdBrowse.Click

        Dim OpenFileDialog1 As New System.Windows.Forms.OpenFileDialog()

        ' CheckFileExists is False so the user can name an output file that does not exist yet.
        OpenFileDialog1.CheckFileExists = False

        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            txtExtractFileName.Text = OpenFileDialog1.FileName
        End If

    End Sub

    ''' <summary>
    ''' After confirmation the record must pass ValidateEntryForDelete. A successful delete closes
    ''' the form. A failed delete that reports an error also closes the form, while one without an
    ''' error leaves it open with a generic message.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        If MsgBox("Are you sure you want to delete this entry?", MsgBoxStyle.YesNo, "Delete Confirmation") = MsgBoxResult.Yes Then

            'Make sure is ok to delete
            If CurrentDataExtract.ValidateEntryForDelete Then

                'try to delete
                If CurrentDataExtract.Delete() Then
                    DataExtractID = 0
                    Me.Close()
                    Exit Sub
                End If

                'delete failed
                If CurrentDataExtract.HasError Then
                    MsgBox(CurrentDataExtract.Err.Description & "   When you press OK you will exit from the screen.", MsgBoxStyle.Critical, CurrentDataExtract.Err.Title)
                    DataExtractID = 0
                    Me.Close()
                    Exit Sub
                End If

                MsgBox("There was a problem deleting the entry.  Please contact Garvefen if the problem persists.", MsgBoxStyle.Critical, "Unable To Delete")
                Exit Sub

                'validate for delete failed
            Else
                If CurrentDataExtract.HasError Then
                    'validation failed
                    CtlManager.FocusCtl(CurrentDataExtract.Err.FieldName)
                    MsgBox(CurrentDataExtract.Err.Description, MsgBoxStyle.Critical, CurrentDataExtract.Err.Title)
                End If
            End If
        End If
    End Sub

#End Region

#Region " Execute Extract "

    Private Sub cmdRun_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRun.Click
        Dim Infants As DataTable
        Dim strCriteria As String
        Dim strSQL As String

        ' Saving first means the run uses the committed definition and a valid DataExtractID,
        ' which the data point query below depends on.
        If SaveExtract() = False Then
            ' If saving failed then exit
            Exit Sub
        End If

        ' Only the parent folder is checked; the file itself is created later by StartOutput.
        Dim sFolder As String = My.Computer.FileSystem.GetParentPath(txtExtractFileName.Text)
        ' first check that the folder exists

        If Not My.Computer.FileSystem.DirectoryExists(sFolder) Then
            MsgBox("Folder " & sFolder & " for extract file could not be found", MsgBoxStyle.OkOnly, "error Message")
            Exit Sub
        End If

        ' Next see if the file exists, if yes then ask for delete
        If My.Computer.FileSystem.FileExists(txtExtractFileName.Text) Then
            If MsgBox("The extract file already exists. Do you want to replace it?", MsgBoxStyle.YesNo, "Warning Message") = MsgBoxResult.Yes Then
                ' Good. Delete the file
                My.Computer.FileSystem.DeleteFile(txtExtractFileName.Text)
            Else
                ' not OK
                Exit Sub
            End If
        End If

        ' The left join keeps data points that have no matching code row; their
        ' DataPointDescription is then null.
        strSQL = "select DataExtractDataPoints.*, DataPointDescription from DataExtractDataPoints " &
            " left join DataPointCodes on " &
            " DataPointCodes.DataPointCodeID = DataExtractDataPoints.DataPointCodeID " &
            " Where DataExtractID = " & SQLInt(DataExtractID) & " order by SortSeq "

        _dtDataExtractDataPoints = New DataTable()
        CreateAndFillDt(strSQL, _dtDataExtractDataPoints, Nothing)

        ' See if a range or specified infants is desired
        strCriteria = WhereClause(DataExtractID, "infant", 0)
        ' Also reset the progress bar
        ProgressBar1.Value = 0
        lblProgress.Text = ""
        lblProgress.Visible = False

        ' With no criteria the query covers every infant in the user's organization, so the user
        ' must confirm with Yes.
        If strCriteria = "" Then
            ' This means that no infants are selected
            If MsgBox("You are about to extract data for ALL infants on the database.  Do you want to proceed?", MsgBoxStyle.YesNo,
                "Extract Error") <> MsgBoxResult.Yes Then
                Exit Sub
            End If
            strSQL = "Select * from ListInfantMotherBirth where " &
                "OrgID = " & SQLStr(NNMGlobals.CurrentUser.OrgID) &
                " Order by LastName, FirstName "
        Else
            If Mid(strCriteria, 1, 5) = "ERROR" Then
                MsgBox(strCriteria, , "Extract Error")
                Exit Sub
            End If
            strSQL = "Select * from ListInfantMotherBirth where " &
                "OrgID = " & SQLStr(NNMGlobals.CurrentUser.OrgID) &
                " and (" & strCriteria & ") " &
                "Order by LastName, Firstname "
        End If

        ' Now fill the data table with the returned infants
        Infants = Nothing
        CreateAndFillDt(strSQL, Infants, Nothing)

        ' Calculate the day offset for the flowsheet, that is the start time of
        ' the flowsheet converted to minutes divided by the minutes in a day

        ' First construct hour/minute in minutes
        Dim hh, mm As Decimal

        ' Hours and minutes come from the configured flowsheet start time; for example, 07:30
        ' gives hh = 7 and mm = 30.
        hh = DatePart("h", DbDate(NNMConfig.NNMConfigItem("FlowSheetStartTime"), True))
        mm = DatePart("n", DbDate(NNMConfig.NNMConfigItem("FlowSheetStartTime"), True))

        mm = mm + (hh * 60)

        DayFraction = mm / 1440

        _dtServiceStayFlowsheetDays = Nothing

        ' StartOutput sits outside the Try, so a failure while opening the file is not caught.
        ' Once the writer is open, any later error closes it in the Catch and then rethrows, which
        ' means EndOutput is skipped on that path.
        StartOutput()
        Try
        ProgressBar1.Maximum = Infants.Rows.Count
        ' The three write tables are rebuilt on every run so that columns from a previous run do
        ' not carry over.
        _dtFluidNutritionWrite = Nothing
        _dtFluidNutritionWrite = New DataTable
        _dtFluidNutritionWrite.Columns.Add("InfantID", GetType(String))
        _dtFluidNutritionWrite.Columns.Add("FlowsheetDay", GetType(String))
        _dtFlowsheetDayStatusWrite = Nothing
        _dtFlowsheetDayStatusWrite = New DataTable
        _dtFlowsheetDayStatusWrite.Columns.Add("InfantID", GetType(String))
        _dtFlowsheetDayStatusWrite.Columns.Add("FlowsheetDay", GetType(String))
        _dtDailyStatusWrite = Nothing
        _dtDailyStatusWrite = New DataTable
        _dtDailyStatusWrite.Columns.Add("InfantID", GetType(String))
        _dtDailyStatusWrite.Columns.Add("DayOfLife", GetType(String))
        _PatientCount = 0
        _ExtractWasCancelled = False

        For Each InfantDataRow As DataRow In Infants.Rows
            ' Loop through infants and extract
            If _ExtractWasCancelled Then
                MsgBox("Extract has been cancelled while in progress.  Data extracted so far will be written to extract file.", MsgBoxStyle.OkOnly, "Status Message")
                Exit For
            End If


            ' StartPatient opens an Infant element only when the infant has a first admission, and
            ' EndPatient is called only under the same test, so the elements stay balanced.
            StartPatient(DbInt(InfantDataRow("PatientID")))

            If Not IsNothing(Infant.FirstAdmission) Then

                CreateSelectedDataPoints()
                EndPatient()
                _PatientCount += 1
                ProgressBar1.Value = _PatientCount
            End If
        Next
        Catch
            If OutputType = OutputOption.XML Then MyXMLwriter.Close()
            Throw
        End Try

        ProgressBar1.Value = ProgressBar1.Maximum

        lblProgress.Text = "Data for " & _PatientCount & " infants was extracted."
        lblProgress.Visible = True

        ' Closes the Root element and the document, which completes the file.
        EndOutput()

        ' The last run user and the database server time are recorded, then SaveExtract commits
        ' them and the screen labels are refreshed.
        CurrentDataExtract("LastRunByUserID") = NNMGlobals.CurrentUser.MedicalStaffID
        CurrentDataExtract("LastRuntime") = ICLADO.SQLServerDateTime()

        SaveExtract()
        CtlManager.SetScreenValues()


    End Sub


    Private Sub StartOutput()
        Select Case OutputType
            Case OutputOption.XML
                ' A Nothing encoding leaves the choice to XmlTextWriter's default. Indented
                ' formatting is set before the first element is written.
                MyXMLwriter = New XmlTextWriter(txtExtractFileName.Text, Nothing)
                MyXMLwriter.WriteStartDocument(True)
                MyXMLwriter.Formatting = Formatting.Indented
                MyXMLwriter.WriteStartElement("Root")
        End Select
    End Sub

    Private Sub EndOutput()
        Select Case OutputType
            Case OutputOption.XML
                MyXMLwriter.WriteEndElement()
                MyXMLwriter.WriteEndDocument()
                MyXMLwriter.Close()
        End Select
    End Sub

    ''' <summary>
    ''' A fresh NNMInfant is loaded for each patient within the current user's organization; the
    ''' shared Infant property is then read by the loop in cmdRun_Click.
    ''' </summary>
    Private Sub StartPatient(ByVal PatientID As Integer)
        Infant = New NNMInfant(NNMGlobals.CurrentUser.OrgID, PatientID, "dataextract")

        If Not IsNothing(Infant.FirstAdmission) Then
            Select Case OutputType
                Case OutputOption.XML
                    MyXMLwriter.WriteStartElement("Infant")
                    MyXMLwriter.WriteElementString("InfantID", PatientID.ToStrISO)
            End Select
        End If
    End Sub

    Private Sub EndPatient()
        Select Case OutputType
            Case OutputOption.XML
                MyXMLwriter.WriteEndElement()
        End Select
    End Sub

    Private Sub XMLStartFluidNutrition()
        MyXMLwriter.WriteStartElement("FluidNutrition")
    End Sub

    ''' <summary>
    ''' Loops over the columns of _dtFluidNutritionWrite rather than those of dr, and reads each
    ''' same-named field from dr. In the Case Else branch, dr must therefore contain every ordinary
    ''' column, and blank or whitespace-only values are skipped.
    ''' </summary>
    Private Sub XMLWriteFluidNutrition(ByVal dr As DataRow)
        Dim WasWritten As Boolean = False
        Dim FlowsheetDay As Integer = DbInt(dr("FlowsheetDay"))

        For Each dc As DataColumn In _dtFluidNutritionWrite.Columns
            Select Case dc.ColumnName
                Case "BreastMilkFeeding"
                    ' now see if there is a feeding for this flowsheet day and if so, write each feeding
                    Dim colRows() As DataRow
                    ' Matching rows are found by FlowsheetDay, so a row with FlowsheetDay 3 writes
                    ' every breast milk feeding whose FlowsheetDay is 3, each in its own element.
                    If _dtBreastMilkFeedings.Rows.Count > 0 Then
                        ' This is the Close replacement for inner join
                        colRows = _dtBreastMilkFeedings.Select("FlowsheetDay = " & SQLInt(FlowsheetDay))
                        For i As Integer = 0 To colRows.Count - 1
                            ' If so, write feeding
                            XMLStartBreastMilkFeeding()
                            XMLWriteBreastMilkFeeding(colRows(i))
                            XMLEndBreastMilkFeeding()
                        Next
                    End If
                Case "FeedsType", "FeedsAmt", "FeedsAmKg"
                    ' These three are treated together and if one is set, then write all feeds.
                    If WasWritten Then Continue For
                    ' first see if there was any feed recorded at all
                    ' And there is a shorter way to handle this task.  However, the join of dataset tables 
                    ' does not change regardless of the table size.  If this was SQL server I would do the join
                    ' of all tables up front and not worry about this at all.
                    Dim colRows() As DataRow
                    If _dtFeeds.Rows.Count > 0 Then
                        ' This is the Close replacement for inner join
                        colRows = _dtFeeds.Select("FlowsheetDay = " & SQLInt(FlowsheetDay))
                        For i As Integer = 0 To colRows.Count - 1

                            XMLStartFeed()
                            XMLWriteFeed(colRows(i))
                            XMLEndFeed()
                        Next
                    End If
                    WasWritten = True
                Case Else
                    If Trim(DbStr(dr(dc.ColumnName))) <> "" Then
                        MyXMLwriter.WriteElementString(dc.ColumnName, DbStr(dr(dc.ColumnName)))
                    End If

            End Select
        Next
    End Sub

    Private Sub XMLEndFluidNutrition()
        MyXMLwriter.WriteEndElement()
    End Sub

    Private Sub XMLStartFlowsheetDayStatus()
        MyXMLwriter.WriteStartElement("FlowsheetDayStatus")
    End Sub

    ''' <summary>
    ''' Follows the same column-driven pattern as the fluid nutrition writer, with no special
    ''' columns: each non-blank field named by _dtFlowsheetDayStatusWrite is written.
    ''' </summary>
    Private Sub XMLWriteFlowsheetDayStatus(ByVal dr As DataRow)
        For Each dc As DataColumn In _dtFlowsheetDayStatusWrite.Columns
            Select Case dc.ColumnName
                Case Else
                    If Trim(DbStr(dr(dc.ColumnName))) <> "" Then
                        MyXMLwriter.WriteElementString(dc.ColumnName, DbStr(dr(dc.ColumnName)))
                    End If
            End Select
        Next
    End Sub

    Private Sub XMLEndFlowsheetDayStatus()
        MyXMLwriter.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Opens a DailyStatus element on the shared writer; like the other Start helpers, it must be
    ''' balanced by a WriteEndElement.
    ''' </summary>
    Private Sub XMLStartDailyStatus()
        MyXMLwriter.WriteStartElement("DailyStatus")
    End Sub

#End Region

End Class
End Namespace
