' Lists infants already enrolled and infants eligible to enroll, and lets the user send a selected
' infant's data on. The enrolled list comes from tblEnicqInfant over CnVO, merged with stored XML
' records in tblExternalData. The eligible list comes from the main database through ICLADO. Load
' builds the enrolled list first because the eligible query leaves out every medical record number
' in DvEnrolledPts. Each list has a born-after date or an all-patients choice that uses the
' VODate2002 floor: the enrolled list applies it in SQL and in code, the eligible list through a
' DataView row filter. Enroll and Extract pass the selected row's DataRow to ExtractPatientData in
' enroll or update mode.
Option Strict On

Imports System.Math
Imports Garvefen.NNM

Imports System.Xml
Imports System.Security
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Namespace NNM
Partial Friend Class frmNNMVON
    Inherits frmNNMBase

    Friend WithEvents gbFilterEnrolled As System.Windows.Forms.GroupBox
    Friend WithEvents gbFilterEligible As System.Windows.Forms.GroupBox
    Friend WithEvents grdEnrolledPts As ISOGrid
    Protected WithEvents IsoLabel1 As ISOLabel
    Protected WithEvents cmdClose As ISOButton
    Protected WithEvents cmdHelp As ISOButton
    Protected WithEvents CmdRefreshEligible As ISOButton
    Protected WithEvents cmdPrintEligible As ISOButton
    Protected WithEvents cmdEnroll As ISOButton
    Protected WithEvents cmdRefreshEnrolled As ISOButton
    Protected WithEvents cmdPrintEnrolled As ISOButton
    Protected WithEvents cmdExtract As ISOButton
    Friend WithEvents rbAllPatientsEligible As ISORadioButton
    Friend WithEvents rbBornAfterEligible As ISORadioButton
    Friend WithEvents rbBornAfterEnrolled As ISORadioButton
    Friend WithEvents rbAllPatientsEnrolled As ISORadioButton
    Protected WithEvents dtDateEligible As ISODateEdit
    Protected WithEvents dtDateEnrolled As ISODateEdit
    Friend WithEvents grdEligiblePts As ISOGrid

    ''' <summary>
    ''' Supplies CenterNumber, SiteOrgID, UseExpanded and MonthsForLog; the constructor sets it
    ''' before InitializeComponent, so it is ready when Load runs.
    ''' </summary>
    Private Property Settings As NNMVONSettings

#Region "Form Variables"

    Private Const tblEnicqInfant As String = "tblEnicqInfant"
    Private Const tblExternalData As String = "tblExternalData"
    Private VODate2002 As DateTime = New Date(2002, 1, 1)
    Private VODate2004 As DateTime = New Date(2004, 1, 1)
    Private VODate2005 As DateTime = New Date(2005, 1, 1)
    Private VODate2006 As DateTime = New Date(2006, 1, 1)
    Private VODate2008 As DateTime = New Date(2008, 1, 1)
    Private VODate2009 As DateTime = New Date(2009, 1, 1)
    Private VODate2011 As DateTime = New Date(2011, 1, 1)
    Private VODate2012 As DateTime = New Date(2012, 1, 1)
    Private VODate2013 As DateTime = New Date(2013, 1, 1)
    Private VODate2014 As DateTime = New Date(2014, 1, 1)
    Private VODate2015 As DateTime = New Date(2015, 1, 1)
    Private VODate2018 As DateTime = New Date(2018, 1, 1)
    Private VODate2019 As DateTime = New Date(2019, 1, 1)
    Private VODate2020 As DateTime = New Date(2020, 1, 1)
    Private VODate2021 As DateTime = New Date(2021, 1, 1)
    Private VODate2022 As DateTime = New Date(2022, 1, 1)
    Private VODate2023 As DateTime = New Date(2023, 1, 1)
    Private VODate2024 As DateTime = New Date(2024, 1, 1)
    ''' <summary>
    ''' One year past VODate2024.
    ''' </summary>
    Private VODateLastSupported As DateTime = VODate2024.AddYears(1)

    ''' <summary>
    ''' Connection for the tblEnicqInfant and tblExternalData reads; each enrolled load reopens it
    ''' through EnsureCnOpen and closes it with CnClose once the grid is bound.
    ''' </summary>
    Private CnVO As IDbConnection = Nothing

    ''' <summary>
    ''' Replaced on every enrolled load; the eligible query reads its record numbers and Extract
    ''' indexes it by grid row.
    ''' </summary>
    Private DvEnrolledPts As DataView = Nothing

    ''' <summary>
    ''' Kept across refreshes; each eligible load clears its "Enroll" table and fills it again
    ''' through DaEligiblePts.
    ''' </summary>
    Private DsEligiblePts As DataSet = Nothing
    Private DaEligiblePts As Common.DbDataAdapter = Nothing
    ''' <summary>
    ''' Rebuilt after each eligible fill; its RowFilter holds the born-after cutoff.
    ''' </summary>
    Private DvEligiblePts As DataView = Nothing

    '#DB Version 6.3 have the same sturcture as version 6.2
    Private ENicqVersion2005 As Boolean = False
    Private ENicqVersion2006 As Boolean = False
    Private ENicqVersion2008 As Boolean = False
    Private ENicqVersion2009 As Boolean = False
    Private ENicqVersion2011 As Boolean = False
    Private ENicqVersion2012 As Boolean = False

    Private VO6XMLDoc As XmlDocument = Nothing


#End Region

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Looks up the module's permission name and writes a create/view audit record before the
    ''' controls are built.
    ''' </summary>
    Public Sub New(ByVal Settings As NNMVONSettings)
        MyBase.New("VermontOxfordModule")

        NNMPrivilegeCollection.FindPermissionName("VermontOxfordModule")
        clsNNMAudit.AuditNNMCreateViewRecord("VermontOxfordModule")
        Me.Settings = Settings
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

#End Region

#Region "Main Form Events"
    Private Sub frmNNMVON_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor = Cursors.WaitCursor
        ' Uses the database server's clock with the time removed, so the default cutoffs follow
        ' the server date rather than the workstation's.
        Dim CurDate As DateTime = NDDateTime.DateOnly(ICLADO.SQLServerDateTime())

        ' Both born-after pickers start at the current date shifted by MonthsForLog months; a
        ' value of -12, for example, puts them one year back.
        dtDateEnrolled.Value = CurDate.AddMonths(Settings.MonthsForLog)
        rbBornAfterEnrolled.Checked = True
        dtDateEligible.Value = CurDate.AddMonths(Settings.MonthsForLog)
        rbBornAfterEligible.Checked = True

        ' The enrolled load must come first, since the eligible load reads DvEnrolledPts to leave
        ' out enrolled infants; if the database does not open, neither list is loaded.
        If OpenEnicqDatabase() Then
            InitializeDsEnrolledPts()
            InitializeDsEligiblePts()
        End If

        Cursor = Cursors.Default
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Close()
    End Sub


    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ShowNNMHelp(Me, "Vermont_Oxford_Interface_Enroll_Extract_Screen.htm")

    End Sub
#End Region

#Region "Tabbed Grid Events"

    Private Sub cmdExtract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExtract.Click
        If DvEnrolledPts Is Nothing OrElse DvEnrolledPts.Count = 0 Then
            MessageBox.Show("There are no entries in the Enrolled Patients list. " & vbCrLf & vbCrLf & _
                            "Modify the Born After date and click Refresh to widen the search for enrolled patients.", _
                            "Enrolled Patient List Blank")
            Exit Sub
        End If

        ' Row is below zero when no grid row is selected.
        If grdEnrolledPts.Row < 0 Then
            MsgBox("No patient selected to update.  Click on a patient before hitting the enroll button.", MsgBoxStyle.Information, "No Patient Selected")
            Exit Sub
        End If

        ' The grid is bound to DvEnrolledPts, so the grid row index picks the matching view row,
        ' and its underlying DataRow is passed on.
        Dim DvRow As DataRow = DvEnrolledPts(grdEnrolledPts.Row).Row
        ExtractPatientData(DvRow, EnrollOrUpdate.update)


    End Sub
    Private Sub cmdPrintEnrolled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintEnrolled.Click
        If grdEnrolledPts.RowCount > 0 Then
            ' Prints the grid under the given title, using the multiple-infant audit type.
            grdEnrolledPts.PrintGrid("Enrolled Patients", CrystalReportAuditTypeEnum.MultipleInfants, Nothing)
        Else
            MessageBox.Show("There are no entries in the Enrolled Patients list to print.", "Enrolled Patient List Blank")
        End If
    End Sub

    Private Sub cmdRefreshEnrolled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefreshEnrolled.Click
        ' Rebuilds the enrolled table and view from both sources.
        InitializeDsEnrolledPts()
        RefreshEnrolledGridList()

    End Sub

    Private Sub cmdEnroll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnroll.Click
        If DvEligiblePts Is Nothing OrElse DvEligiblePts.Count = 0 Then
            MessageBox.Show("There are no entries in the Eligible Patients list. " & vbCrLf & vbCrLf & _
                            "Modify the Born After date and click Refresh to widen the search for eligible patients.", _
                            "Eligible Patient List Blank")
            Exit Sub
        End If

        If grdEligiblePts.Row < 0 Then
            MsgBox("No patient selected to enroll.  Click on a patient before hitting the enroll button.", MsgBoxStyle.Information, "No Patient Selected")
            Exit Sub
        End If

        ' The grid is bound to DvEligiblePts, so the grid row index selects the matching view row.
        Dim DvRow As DataRow = DvEligiblePts(grdEligiblePts.Row).Row
        ExtractPatientData(DvRow, EnrollOrUpdate.enroll)

    End Sub

    Private Sub cmdPrintEligible_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintEligible.Click
        If grdEligiblePts.RowCount > 0 Then
            grdEligiblePts.PrintGrid("Eligible Patients", CrystalReportAuditTypeEnum.MultipleInfants, Nothing)
        Else
            MessageBox.Show("There are no entries in the Eligible Patients list to print.", "Eligible Patient List Blank")
        End If
    End Sub

    Private Sub CmdRefreshEligible_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdRefreshEligible.Click

    End Sub

    Private Sub CmdRefreshEligible_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdRefreshEligible.Click
        ' The eligible query needs the enrolled view to build its exclusion list, and that view is
        ' Nothing until an enrolled load succeeds.
        If DvEnrolledPts Is Nothing Then
            MessageBox.Show("The Enrolled Patients list could not be loaded, so the Eligible Patients list cannot be refreshed.", _
                            "Eligible Patient List Blank")
            Exit Sub
        End If
        ' Runs the eligible query again with the exclusion list rebuilt from the current enrolled
        ' rows, then reapplies the born-after filter.
        InitializeDsEligiblePts()
        RefreshEligibleGridList()
    End Sub

    Private Sub RefreshEnrolledGridList()
        InitializeDsEnrolledPts()
    End Sub

    ''' <summary>
    ''' Runs a SQL query for infants that have a VONInfantID, then adds infants found only in stored
    ''' XML records. Both sources use the same date and center tests, and the result is bound to
    ''' grdEnrolledPts.
    ''' </summary>
    Private Sub InitializeDsEnrolledPts()
        Dim DtExternalData As DataTable = Nothing
        Dim DtEnrolledPts As DataTable = Nothing
        Dim DtSentEnrolledPts As DataTable = Nothing
        Dim QryStr As String

        If GenericADO.EnsureCnOpen(CnVO, False) Then

            ' The rows added at the end are copied by position, so this column order must match
            ' the column order of DtSentEnrolledPts.
            QryStr = "SELECT VONInfantID, CenterID, PatientLastName + ', ' + PatientFirstName AS PatientName, "
            QryStr = QryStr & " MRN as MedicalRecordNumber, DOB, BWgt, "
            ' DelDie 1 gives Yes and anything else gives No; FDISP 2 gives Yes, 1 or 3 gives No,
            ' and any other value or null gives blank.
            QryStr = QryStr & " Case DelDie WHEN 1 THEN 'Yes' Else 'No' END AS DrDeath,"
            QryStr = QryStr & " Case FDISP WHEN 2 THEN 'Yes'  WHEN 1 THEN 'No'  WHEN 3 THEN 'No'  ELSE '' END AS Transfer "
            QryStr = QryStr & " FROM tblEnicqInfant"
            QryStr = QryStr & " WHERE (VONInfantID IS NOT NULL) AND (VONInfantID <> '')"
            If rbAllPatientsEnrolled.Checked Then
                ' All patients still has a floor at VODate2002; otherwise the picker's date is
                ' used, and a birth on that date is included (>=).
                QryStr = QryStr & " AND (DOB >= " & NDDateTime.DateToSQL(VODate2002, True) & ")"
            Else
                QryStr = QryStr & " AND (DOB >= " & NDDateTime.DateToSQL(CDate(dtDateEnrolled.Text), True) & ")"
            End If
            QryStr = QryStr & " AND (CenterID = " & Settings.CenterNumber & ")"
            QryStr = QryStr & " AND (MRN IS NOT NULL) AND (MRN <> '')"

            ' Rows flagged as deleted are left out.
            QryStr = (QryStr & " AND [Deleted] = 0")

            GenericADO.CreateAndFillDt(CnVO, QryStr, DtEnrolledPts, Nothing)
            ' Newest records come first, which decides which record is kept when several share a
            ' medical record number.
            GenericADO.CreateAndFillDt(CnVO, "Select [Data] FROM tblExternalData ORDER BY Created DESC ", DtExternalData, Nothing)

            Dim SkippedRecords As Int32 = 0
            ' Adds records for infants that are not yet in the SQL result, taking each one from
            ' its stored XML.
            For Each row As DataRow In DtExternalData.Rows
                ' A record that fails to parse, or lacks any of the DOB, BWGT, DELDIE, LOCATE or
                ' FDISP nodes, throws on the direct reads below. It is then skipped and counted,
                ' and a message follows the loop.
                Try
                    Dim dvVON6Doc As XmlDocument = New XmlDocument()
                    ' Loading the stored text then fetches no external DTDs or entities.
                    dvVON6Doc.XmlResolver = Nothing
                    ' Setting InnerXml parses the text, and malformed XML throws into the Catch
                    ' below.
                    dvVON6Doc.InnerXml = GenericADO.DbStr(row.Item("Data"))
                    ' NodeStr returns Nothing when the node is missing, so a missing record number
                    ' does not throw here.
                    Dim MedRecordNo As String = NodeStr(dvVON6Doc.SelectSingleNode("descendant::MEDICALRECORDNUMBER"))
                    ' Built only when first needed; Columns.Add with just a name creates String
                    ' columns.
                    If DtSentEnrolledPts Is Nothing Then
                        DtSentEnrolledPts = New DataTable
                        DtSentEnrolledPts.Columns.Add("VONInfantID")
                        DtSentEnrolledPts.Columns.Add("CenterID")
                        DtSentEnrolledPts.Columns.Add("PatientName")
                        DtSentEnrolledPts.Columns.Add("MedicalRecordNumber")
                        DtSentEnrolledPts.Columns.Add("DOB")
                        DtSentEnrolledPts.Columns.Add("Bwgt")
                        DtSentEnrolledPts.Columns.Add("DrDeath")
                        DtSentEnrolledPts.Columns.Add("Transfer")
                    End If
                    ' Skips a record number that is already in the SQL result or already taken
                    ' from a newer record. Because reading is newest first, the first record that
                    ' passes the tests wins for each number.
                    If DtSentEnrolledPts.Select("MedicalRecordNumber = " & SQLStr(MedRecordNo)).Count = 0 AndAlso _
                        DtEnrolledPts.Select("MedicalRecordNumber = " & SQLStr(MedRecordNo)).Count = 0 Then
                        Dim PtLastName As String = NodeStr(dvVON6Doc.SelectSingleNode("descendant::PATIENTLASTNAME"))
                        Dim PtFirstName As String = NodeStr(dvVON6Doc.SelectSingleNode("descendant::PATIENTFIRSTNAME"))
                        Dim VONCenterID As String = NodeStr(dvVON6Doc.SelectSingleNode("descendant::HOSPNO"))
                        ' These reads use InnerText directly, so a missing node or text that does
                        ' not convert throws and the record is counted as skipped.
                        Dim PtDOB As Date = CDate(dvVON6Doc.SelectSingleNode("descendant::DOB").InnerText)
                        Dim BirthWgt As Int32 = CInt(dvVON6Doc.SelectSingleNode("descendant::BWGT").InnerText)
                        Dim DiedInDelRm As Int32 = CInt(dvVON6Doc.SelectSingleNode("descendant::DELDIE").InnerText)
                        Dim BirthLoc As Int32 = CInt(dvVON6Doc.SelectSingleNode("descendant::LOCATE").InnerText)
                        ' Stays 0 when the FDISP text is empty, which gives a blank Transfer
                        ' later.
                        Dim FtransDisp As Int32 = 0

                        Dim PatientName As String = PtLastName & ", " & PtFirstName
                        Dim FilterMatch As Boolean = False

                        If dvVON6Doc.SelectSingleNode("descendant::FDISP").InnerText <> "" Then
                            FtransDisp = GenericADO.DbInt(dvVON6Doc.SelectSingleNode("descendant::FDISP").InnerText)
                        End If
                        'If VONInfantID is not blank determine if sent by enrolled date or DOB
                        If Not (rbAllPatientsEnrolled.Checked) Then
                            If GenericADO.DbDate(PtDOB) < CDate(dtDateEnrolled.Text) Then
                                FilterMatch = False
                            Else
                                FilterMatch = True
                            End If
                        Else ' For all patients VONInfantID not blank also match all
                            If GenericADO.DbDate(PtDOB) < VODate2002 Then
                                FilterMatch = False
                            Else
                                FilterMatch = True
                            End If

                        End If
                        ' HOSPNO is compared as text with CenterNumber.ToString, so "0123" against
                        ' a center number of 123 does not match, and the record is dropped.
                        If VONCenterID <> Settings.CenterNumber.ToString Then
                            If FilterMatch Then
                                FilterMatch = False
                            End If
                        End If

                        If FilterMatch Then
                            Dim DtRow As DataRow = DtSentEnrolledPts.NewRow
                            ' Rows built from XML get VONInfantID 0, because no infant ID is read
                            ' from the XML.
                            DtRow.Item("VONInfantID") = 0
                            DtRow.Item("CenterID") = VONCenterID
                            DtRow.Item("PatientName") = PatientName
                            DtRow.Item("MedicalRecordNumber") = MedRecordNo
                            DtRow.Item("DOB") = PtDOB
                            DtRow.Item("Bwgt") = BirthWgt
                            If DiedInDelRm = 1 Then
                                DtRow.Item("DrDeath") = "Yes"
                            Else
                                DtRow.Item("DrDeath") = "No"
                            End If
                            ' FDISP 2 gives Yes; 1, 3 or any other nonzero value such as 4 gives
                            ' No. In the SQL mapping above, 4 gives a blank.
                            If FtransDisp = 0 Then
                                DtRow.Item("Transfer") = ""
                            ElseIf FtransDisp = 2 Then
                                DtRow.Item("Transfer") = "Yes"
                            Else
                                DtRow.Item("Transfer") = "No"
                            End If
                            DtSentEnrolledPts.Rows.Add(DtRow)
                        End If
                    End If
                Catch
                    SkippedRecords += 1
                End Try
            Next
            ' One message covers all skipped records; those infants can then show up in the
            ' eligible list, because their record numbers are not excluded.
            If SkippedRecords > 0 Then
                MessageBox.Show("One or more stored external records could not be read. " & vbCrLf & vbCrLf & _
                                "Some enrolled patients may be missing from the Enrolled Patients list and may appear as eligible.", _
                                "Enrolled Patient List Incomplete")
            End If
            If Not (DtSentEnrolledPts Is Nothing) AndAlso DtSentEnrolledPts.Rows.Count > 0 Then
                ' The rows are in newest-first order, so walking backward appends the oldest
                ' first. ItemArray values go in by position and are converted to the SQL table's
                ' column types. AcceptChanges leaves each added row unchanged.
                For i As Int32 = DtSentEnrolledPts.Rows.Count - 1 To 0 Step -1
                    Dim readRow As DataRow = DtSentEnrolledPts.Rows(i)
                    DtEnrolledPts.Rows.Add(readRow.ItemArray)
                    DtEnrolledPts.AcceptChanges()
                Next
                DtSentEnrolledPts.Dispose()
            End If

            DvEnrolledPts = DtEnrolledPts.DefaultView

            grdEnrolledPts.SetDataBinding(DvEnrolledPts, "", True)

            ' Makes the header taller so captions can wrap onto two lines.
            grdEnrolledPts.Splits(0).ColumnCaptionHeight = 34
            ENicqVersion2005 = True
            ENicqVersion2006 = True
            ENicqVersion2008 = True
            ENicqVersion2009 = True
            ENicqVersion2011 = True
            ENicqVersion2012 = True
            ' Each enrolled load closes the connection; the next load reopens it through
            ' EnsureCnOpen.
            GenericADO.CnClose(CnVO)
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Returns a node's text after it passes through SecurityElement, whose constructor throws on
    ''' text it rejects; a missing node gives Nothing instead of an exception.
    ''' </summary>
    Private Function NodeStr(ByVal node As XmlNode) As String
        If node IsNot Nothing Then
            Dim st As SecurityElement = New SecurityElement("temp", node.InnerText)
            Return st.Text
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Filters the view that is already loaded, with no new query. With all patients chosen, rows
    ''' born before VODate2002 are hidden; otherwise rows born before the picker's value are hidden.
    ''' </summary>
    Private Sub RefreshEligibleGridList()
        If rbAllPatientsEligible.Checked Then
            DvEligiblePts.RowFilter = "BirthDate >= " & SQLDate(VODate2002, True)
        Else
            DvEligiblePts.RowFilter = "BirthDate >= " & SQLDate(dtDateEligible.Value, True)
        End If

    End Sub

    ''' <summary>
    ''' Queries the main database for infants who meet the birth weight, gestational age and
    ''' admission rules and are not already enrolled. The result fills the "Enroll" table, and it is
    ''' bound to grdEligiblePts through a new view.
    ''' </summary>
    Private Sub InitializeDsEligiblePts()
        Dim SelectClause As String

        Dim FilterString As String

        If ICLADO.EnsureCnOpen Then
            ' Clearing the existing table, rather than making a new dataset, stops a refill from
            ' adding rows beside the old ones.
            If DsEligiblePts Is Nothing Then
                DsEligiblePts = New DataSet
            ElseIf DsEligiblePts.Tables.Contains("Enroll") Then
                DsEligiblePts.Tables("Enroll").Clear()
            End If

            SelectClause = "SELECT ListInfantMotherBirth.PatientID, "
            SelectClause = SelectClause & "ListInfantMotherBirth.LastName, "
            SelectClause = SelectClause & "ListInfantMotherBirth.FirstName, "
            SelectClause = SelectClause & "ListInfantMotherBirth.GenderCodeID as Sex, "
            SelectClause = SelectClause & SQLStr("No") & " AS DiedInDr, "
            SelectClause = SelectClause & "ListInfantMotherBirth.BirthOrder as Twin, "
            SelectClause = SelectClause & "ListInfantMotherBirth.BirthDate, "
            SelectClause = SelectClause & "ListInfantMotherBirth.BirthWeight, "
            SelectClause = SelectClause & "ListInfantMotherBirth.InfantMedRecordNum As MedicalRecordNumber, "
            SelectClause = SelectClause & "AdmitInfo.FirstInfantAdmitDateTime, "
            SelectClause = SelectClause & "(CASE ListInfantMotherBirth.BirthHospitalID WHEN " & SQLStr(Settings.SiteOrgID) & " THEN 'Inborn' ELSE 'Outborn' END)  AS WhereBorn, OutOfTotalBirths, "
            SelectClause = SelectClause & "InfantDischarges.DischargeDate , InfantDischarges.DischargeDispositionCodeID "
            SelectClause = SelectClause & "FROM ListInfantMotherBirth"
            SelectClause = SelectClause & " LEFT JOIN (SELECT InfantAdmit.OrgID, InfantAdmit.PatientID, InfantAdmit.AdmitTypeID , InfantAdmit.AdmitID , FirstInfantStay.FirstInfantAdmitDateTime  "
            SelectClause = SelectClause & "FROM ListFirstInfantHospitalStay FirstInfantStay "
            SelectClause = SelectClause & " LEFT JOIN InfantAdmits InfantAdmit ON InfantAdmit.AdmitDate + InfantAdmit.AdmitTime = FirstInfantStay.FirstInfantAdmitDateTime "
            SelectClause = SelectClause & "and InfantAdmit.Orgid = FirstInfantStay.OrgID  and InfantAdmit.PatientID = FirstInfantStay.PatientID ) AdmitInfo "
            SelectClause = SelectClause & "   ON ListInfantMotherBirth.orgid = AdmitInfo.OrgID and ListInfantMotherBirth.PatientID = AdmitInfo.PatientID "
            SelectClause = SelectClause & " LEFT JOIN InfantDischarges ON AdmitInfo.AdmitID = InfantDischarges.AdmitID "
            ' The infant needs a first admission, found by matching admit date plus time to the
            ' first-stay record.
            SelectClause = SelectClause & " WHERE FirstInfantAdmitDateTime IS NOT NULL"
            SelectClause = SelectClause & " AND (ListInfantMotherBirth.InfantMedRecordNum IS NOT NULL AND ListInfantMotherBirth.InfantMedRecordNum <> '')"
            ' Births before VODate2018 need an admit type other than FromHome; from VODate2018 on,
            ' any non-blank admit type qualifies.
            SelectClause = SelectClause & " AND (AdmitTypeID IS NOT NULL AND AdmitTypeID <> ' ' AND ((AdmitTypeID <> 'FromHome' AND ListInfantMotherBirth.BirthDate < " & SQLDate(VODate2018, True) & ") OR " & _
                " ListInfantMotherBirth.BirthDate >= " & SQLDate(VODate2018, True) & "))"

            ' This parenthesis opens the whole eligibility group. Either the expanded branch's
            ' final parentheses or the plain ")" below close it, so edits must keep the count
            ' balanced.
            SelectClause = SelectClause & " AND (ListInfantMotherBirth.BirthHospitalID = " & SQLStr(Settings.SiteOrgID)
            ' Inborn infants qualify at 401 to 1500 grams, or at 22 to 29 weeks; 400 grams at 30
            ' weeks fails both tests.
            SelectClause = SelectClause & " AND ((ListInfantMotherBirth.BirthWeight >= 401 AND ListInfantMotherBirth.BirthWeight <= 1500) "
            SelectClause = SelectClause & " OR (ListInfantMotherBirth.GestationalAgeWeeks >= 22 AND ListInfantMotherBirth.GestationalAgeWeeks < 30))"
            SelectClause = SelectClause & " OR"

            SelectClause = SelectClause & " ((ListInfantMotherBirth.BirthHospitalID <> " & SQLStr(Settings.SiteOrgID)
            SelectClause = SelectClause & " AND ((ListInfantMotherBirth.BirthWeight >= 401 AND ListInfantMotherBirth.BirthWeight <= 1500) "
            SelectClause = SelectClause & " OR (ListInfantMotherBirth.GestationalAgeWeeks >= 22 AND ListInfantMotherBirth.GestationalAgeWeeks < 30))"
            ' Outborn infants meet the same ranges but must be admitted within 27 days of birth;
            ' an admission on day 28 gives DATEDIFF 28 and excludes the infant.
            SelectClause = SelectClause & " AND DATEDIFF(day, ListInfantMotherBirth.BirthDate, FirstInfantAdmitDateTime) <= 27))"

            ' In expanded mode, infants over 1500 grams also qualify if admitted within 27 days,
            ' or if they died with a discharge date no later than 27 days after birth.
            If Settings.UseExpanded Then

                SelectClause = SelectClause & " OR"

                SelectClause = SelectClause & "  ((ListInfantMotherBirth.BirthWeight > 1500 AND DATEDIFF(day, ListInfantMotherBirth.BirthDate, FirstInfantAdmitDateTime) <= 27) "
                SelectClause = SelectClause & " OR (ListInfantMotherBirth.BirthWeight > 1500 AND InfantDischarges.DischargeDispositionCodeID = 'Died' "
                SelectClause = SelectClause & "AND InfantDischarges.DischargeDate <= DateAdd(day, 27, ListInfantMotherBirth.BirthDate))))"
            Else
                SelectClause = SelectClause & ")"
            End If


            ' Clears the enrolled view's filter for the loop so that every enrolled row is read,
            ' then restores the filter afterward.
            Dim FilterHold As String = ""

            If DvEnrolledPts.RowFilter <> "" Then
                FilterHold = DvEnrolledPts.RowFilter
                DvEnrolledPts.RowFilter = ""
            End If
            If DvEnrolledPts.Count > 0 Then
                FilterString = ""
                Dim EnrolledMRN As String
                ' Each non-empty record number goes through DoubleQuote and is joined by CCM with
                ' ", " into the NOT IN list.
                For i As Int32 = 0 To DvEnrolledPts.Count - 1
                    EnrolledMRN = GenericADO.DbStr(DvEnrolledPts(i).Item("MedicalRecordNumber"))
                    If EnrolledMRN <> "" Then
                        FilterString = CCM(FilterString, DoubleQuote(EnrolledMRN), ", ")
                    End If
                Next
                FilterString = "(" & FilterString & ")"
                ' Only added when the enrolled view has rows; otherwise no infant is excluded as
                ' enrolled.
                SelectClause = SelectClause & "   AND (ListInfantMotherBirth.InfantMedRecordNum NOT IN " & FilterString & ")"
            End If
            DvEnrolledPts.RowFilter = FilterHold


            ' Sorting by last name, then birth order, keeps twins together.
            SelectClause = SelectClause & " ORDER BY ListInfantMotherBirth.LastName, Twin, ListInfantMotherBirth.BirthDate"


            ' Population
            ICLADO.CreateDaAndFillDs(DaEligiblePts, SelectClause, GenericADO.DaCommands.dacNone, True, DsEligiblePts, "Enroll", Nothing)

            ' A new view over the refilled table, which RefreshEligibleGridList then filters.
            DvEligiblePts = New DataView(DsEligiblePts.Tables("Enroll"))

            grdEligiblePts.SetDataBinding(DvEligiblePts, "", True)

            RefreshEligibleGridList()

        End If
    End Sub

#End Region

End Class
End Namespace
