' Implements a search dialog that lets the user find a medical staff member's ID, filtered by
' last-name range, active and employee status, group or agency, specialty and staff type. The
' constructor fixes the staff category, and from it the permission ID and the captions. On Load,
' the three lookup combos are filled, each with a leading "All" row that carries a DBNull ID.
' FillGrid turns every non-DBNull combo value and every filled-in criterion into a WHERE clause,
' then adds the category restriction and binds the result view to the grid. SelectAndClose reads
' the chosen row's MedicalStaffID from that same view into FoundUserID and closes with OK.
Imports C1.Win.C1TrueDBGrid
Imports System.Data
Imports System.Windows.Forms
Imports Garvefen.NNM.modMsgBox
Imports System.Text
Imports Garvefen.NNM.ReportFunctions

Namespace NNM
Public Class frmNNMMedStaffFindID
    Inherits frmNNMCfgBase

    ''' <summary>
    ''' Immutable bundle of startup options: the category code passed to the main constructor, an
    ''' optional specialty value to preselect, and whether the grid is filled as soon as the form
    ''' loads.
    ''' </summary>
    Public Class MedStaffFindSettings
        Private _staffCategory As String
        Public ReadOnly Property StaffCategory As String
            Get
                Return _staffCategory
            End Get
        End Property

        Private _defaultSpecialties As String
        Public ReadOnly Property DefaultSpecialties As String
            Get
                Return _defaultSpecialties
            End Get
        End Property

        Private _loadGridOnShow As Boolean
        Public ReadOnly Property LoadGridOnShow As Boolean
            Get
                Return _loadGridOnShow
            End Get
        End Property

        Public Sub New(StaffCategory As String, DefaultSpecialties As String, LoadGridOnShow As Boolean)
            _staffCategory = StaffCategory
            _defaultSpecialties = DefaultSpecialties
            _loadGridOnShow = LoadGridOnShow
        End Sub

        ''' <summary>
        ''' Each access builds a new instance. Pediatricians preselects the "PEDS" specialty and
        ''' fills the grid on load. Doctors preselects nothing and waits for the user to press
        ''' Generate.
        ''' </summary>
        Public Shared ReadOnly Property def_Pediatricians As MedStaffFindSettings
            Get
                Return New MedStaffFindSettings("D", "PEDS", True)
            End Get
        End Property

        Public Shared ReadOnly Property def_Doctors As MedStaffFindSettings
            Get
                Return New MedStaffFindSettings("D", Nothing, False)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Set only by SelectAndClose, so callers should read it after a DialogResult of OK.
    ''' </summary>
    Public Property FoundUserID As String
    Protected Property Settings As MedStaffFindSettings
    Protected Property SetupMode As Boolean
    Protected Property StaffCategory As String
    ''' <summary>
    ''' View over the last FillGrid result. It stays Nothing until the grid has been filled, which
    ''' SelectAndClose checks before it indexes into it.
    ''' </summary>
    Protected Property DvUsers As DataView
    ''' <summary>
    ''' Title passed to PrintGrid, set by SetLabels according to the category.
    ''' </summary>
    Private _printCaption As String
    ''' <summary>
    ''' StaffCategory is stored before SetPermissionID and SetLabels run, because both switch on it.
    ''' It may hold a comma-separated list, such as "D,N", which FillSpecialties and FillGrid split.
    ''' </summary>
    Public Sub New(ByVal UserID As String, StaffCategory As String)
        MyBase.New("")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        SetupMode = False
        Me.StaffCategory = StaffCategory
        SetPermissionID()
        SetLabels()
        If SecurityLevel < UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            cmdNew.Enabled = False
        Else
            cmdNew.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Settings is assigned only after the chained constructor has finished, so nothing in that
    ''' constructor can see it. It is first read in the Load handler.
    ''' </summary>
    Public Sub New(ByVal Settings As MedStaffFindSettings)
        Me.New(CurrentUser.MedicalStaffID, Settings.StaffCategory)
        Me.Settings = Settings
    End Sub

    ''' <summary>
    ''' Matches the whole StaffCategory string, so a list such as "D,N" or an unknown code falls
    ''' through to the Doctors permission.
    ''' </summary>
    Private Sub SetPermissionID()
        Select Case StaffCategory
            Case "A"
                PermissionID = "AncillaryStaff"
            Case "D"
                PermissionID = "Doctors"
            Case "N"
                PermissionID = "Nurses"
            Case "T"
                PermissionID = "Technicians"
            Case "U"
                PermissionID = "UnitSecretaries"
            Case Else
                PermissionID = "Doctors"
        End Select
    End Sub

    ''' <summary>
    ''' The Case Else branch, which also covers multi-category strings like "D,N", uses generic
    ''' "Staff" captions and disables cmdNew.
    ''' </summary>
    Private Sub SetLabels()
        Select Case StaffCategory
            Case "A"
                lblHeader.Text = "Find Ancillary Staff ID"
                Me.Text = "Find Ancillary Staff ID"
                grdUsers.Columns("MedicalStaffID").Caption = "Staff ID"
                cmdNew.Text = "New Staff"
                _printCaption = "Ancillary Service Staff"
            Case "D"
                lblHeader.Text = "Find Doctor ID"
                Me.Text = "Find Doctor ID"
                grdUsers.Columns("MedicalStaffID").Caption = "Doctor ID"
                cmdNew.Text = "New Doctor"
                _printCaption = "Doctors"
            Case "N"
                lblHeader.Text = "Find Nurses ID"
                Me.Text = "Find Nurses ID"
                grdUsers.Columns("MedicalStaffID").Caption = "Nurse ID"
                cmdNew.Text = "New Nurse"
                _printCaption = "Nurses"
            Case "T"
                lblHeader.Text = "Find Technicians ID"
                Me.Text = "Find Technicians ID"
                grdUsers.Columns("MedicalStaffID").Caption = "Technician ID"
                cmdNew.Text = "New Technician"
                _printCaption = "Technicians"
            Case "U"
                lblHeader.Text = "Find Unit Secretaries ID"
                Me.Text = "Find Unit Secretaries ID"
                grdUsers.Columns("MedicalStaffID").Caption = "Secretary ID"
                cmdNew.Text = "New Secretary"
                _printCaption = "Secretaries"
            Case Else
                lblHeader.Text = "Find Staff ID"
                Me.Text = "Find Staff ID"
                grdUsers.Columns("MedicalStaffID").Caption = "Staff ID"
                cmdNew.Text = "New Staff"
                cmdNew.Enabled = False
                _printCaption = "Staff"
        End Select

    End Sub

    ''' <summary>
    ''' The combos must be filled before the default specialty is applied, because setting
    ''' cmbSpecialties.Value needs its item source. The grid fill comes last so that it sees that
    ''' preselected specialty.
    ''' </summary>
    Private Sub FrmSearchUserID_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        FillMedicalGroups()
        FillSpecialties()
        FillStaffTypes()
        If Settings IsNot Nothing Then
            ' In VB, Nothing compares equal to "", so def_Doctors, whose DefaultSpecialties is
            ' Nothing, skips the preselection.
            If Settings.DefaultSpecialties <> "" Then
                cmbSpecialties.Value = Settings.DefaultSpecialties
            End If
            If Settings.LoadGridOnShow Then
                FillGrid()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Picks the MedicalGroups GroupType from the category: 'D' when the string contains D (so
    ''' "D,N" counts too), 'P' only for exactly "N", and 'A' for everything else, including an empty
    ''' category.
    ''' </summary>
    Private Sub FillMedicalGroups()
        Dim SQLGroups As String
        If StaffCategory.Contains("D") Then
            SQLGroups = String.Format("SELECT {0}, {1} FROM MedicalGroups WHERE GroupType = " & SQLStr("D") & " AND Active <> 0 ORDER BY {1}", _
                                      "MedicalGroupID", _
                                      "Name")
        ElseIf StaffCategory = "N" Then
            SQLGroups = String.Format("SELECT {0}, {1} FROM MedicalGroups WHERE GroupType = " & SQLStr("P") & " AND Active <> 0 ORDER BY {1}", _
                                      "MedicalGroupID", _
                                      "Name")
        Else
            SQLGroups = String.Format("SELECT {0}, {1} FROM MedicalGroups WHERE GroupType = 'A' AND Active <> 0 ORDER BY {1}", _
                                      "MedicalGroupID", _
                                      "Name")
        End If
        Dim dtMedicalGroups As DataTable = Nothing
        GenericADO.CreateAndFillDt(ICLADO.GetConnection(), SQLGroups, dtMedicalGroups, Nothing)
        ' This placeholder row has a DBNull ID. It is inserted at index 0 and selected, so by
        ' default FillGrid's IsDBNull test adds no group filter.
        Dim drString As DataRow = dtMedicalGroups.NewRow
        drString("MedicalGroupID") = DBNull.Value
        ' An empty category gets the "Medical Group" wording even though its query used GroupType
        ' 'A'.
        If StaffCategory.Contains("D") Or _
         String.IsNullOrEmpty(StaffCategory) Then
            lblMedicalGroup.Text = "Medical Group:"
            drString("Name") = "All Groups"
            grdUsers.Columns("MedicalGroupID").Caption = "Group ID"
        Else
            lblMedicalGroup.Text = "Employment Agency:"
            drString("Name") = "All Agencies"
            grdUsers.Columns("MedicalGroupID").Caption = "Agency ID"
        End If

        dtMedicalGroups.Rows.InsertAt(drString, 0)

        With cmbMedicalGroups
            .ItemsValueMember = "MedicalGroupID"
            .ItemsDataSource = dtMedicalGroups.DefaultView
            .ItemsDisplayMember = "Name"
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' With no category, every active specialty is listed. Otherwise only the specialties whose
    ''' StaffCategory is in the given list are listed.
    ''' </summary>
    Private Sub FillSpecialties()
        Dim SQLSpecialties As String
        If String.IsNullOrEmpty(StaffCategory) Then
            SQLSpecialties = String.Format("SELECT {0}, {1} FROM Specialties WHERE Active <> 0 ORDER BY {1}", _
                                           "SpecialtyID", _
                                           "Name")
        Else
            Dim INList As String = ""
            ' For example, "A, T" splits into "A" and " T". Each part is trimmed and quoted
            ' through SQLStr, then joined with ", " by CCM to form the IN list.
            Dim categories As String() = StaffCategory.Split(","c)
            For Each C As String In categories
                INList = CCM(INList, SQLStr(C.Trim), ", ")
            Next
            SQLSpecialties = _
                String.Format("SELECT {0}, {1} FROM Specialties WHERE StaffCategory IN (" & INList & ") AND Active <> 0 ORDER BY {1}", _
                              "SpecialtyID", _
                              "Name")
        End If

        Dim dtSpecialties As DataTable = Nothing
        GenericADO.CreateAndFillDt(ICLADO.GetConnection(), SQLSpecialties, dtSpecialties, Nothing)
        Dim drString As DataRow = dtSpecialties.NewRow
        drString("SpecialtyID") = DBNull.Value
        ' Any category string containing U, such as "U" or "N,U", relabels the specialty filter as
        ' skills.
        If StaffCategory.Contains("U") Then
            lblSpecialty.Text = "Skill:"
            drString("Name") = "All Skills"
            grdUsers.Columns("SpecialtyID").Caption = "Skill ID"
        Else
            lblSpecialty.Text = "Specialties:"
            drString("Name") = "All Specialties"
            grdUsers.Columns("SpecialtyID").Caption = "Specialty ID"
        End If

        dtSpecialties.Rows.InsertAt(drString, 0)

        With cmbSpecialties
            .ItemsValueMember = "SpecialtyID"
            .ItemsDataSource = dtSpecialties.DefaultView
            .ItemsDisplayMember = "Name"
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' Same pattern as the other lookups: an "All Staff Types" row with a DBNull ID is selected by
    ''' default, so FillGrid applies no type filter.
    ''' </summary>
    Private Sub FillStaffTypes()
        Dim SQLTypes As String
        SQLTypes = String.Format("SELECT {0}, {1} FROM StaffTypes WHERE Active <> 0 ORDER BY {1}", _
                                 "StaffTypeID", _
                                 "Description")
        Dim dtStaffTypes As DataTable = Nothing
        GenericADO.CreateAndFillDt(ICLADO.GetConnection(), SQLTypes, dtStaffTypes, Nothing)
        Dim drString As DataRow = dtStaffTypes.NewRow
        drString("StaffTypeID") = DBNull.Value
        drString("Description") = "All Staff Types"
        dtStaffTypes.Rows.InsertAt(drString, 0)

        With cmbStaffTypes
            .ItemsValueMember = "StaffTypeID"
            .ItemsDataSource = dtStaffTypes.DefaultView
            .ItemsDisplayMember = "Description"
            .SelectedIndex = 0
        End With
    End Sub

    Private Sub cmdClose_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Handles both a double-click on the grid and the Select button. grdUsers.Row is used as an
    ''' index into DvUsers because the grid is bound to that view. If nothing has been loaded or the
    ''' view is empty, the dialog stays open.
    ''' </summary>
    Private Sub SelectAndClose(ByVal Sender As Object, ByVal e As System.EventArgs) Handles grdUsers.DoubleClick, cmdSelect.Click
        If (DvUsers IsNot Nothing) AndAlso (DvUsers.Count > 0) Then
            FoundUserID = DbStr(DvUsers(grdUsers.Row)("MedicalStaffID"))
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub cmdGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGenerate.Click
        FillGrid()
    End Sub

    ''' <summary>
    ''' Builds its filters as "AND" clauses, warns when the user has entered none, then always
    ''' prepends a category restriction before querying the view.
    ''' </summary>
    Private Sub FillGrid()
        Dim SQLList As String
        Dim WhereString As String

        SQLList = "SELECT *, LastName + ', ' + FirstName AS DisplayName FROM ListMedicalStaffWithSpecialties"

        WhereString = ""

        If Not String.IsNullOrEmpty(txtLastNameFrom.Text) Then
            WhereString = CCM(WhereString, "LastName >= " & SQLStr(txtLastNameFrom.Text), " AND ")
        End If

        If Not String.IsNullOrEmpty(txtLastNameTo.Text) Then
            WhereString = CCM(WhereString, "LastName <= " & SQLStr(txtLastNameTo.Text), " AND ")
        End If

        ' The Active and Employee radio pairs each add at most one clause. When neither button of
        ' a pair is checked, both values pass.
        If radActive.Checked Then
            WhereString = CCM(WhereString, "Active = 1", " AND ")
        End If

        If radInactive.Checked Then
            WhereString = CCM(WhereString, "Active = 0", " AND ")
        End If


        If radInternal.Checked Then
            WhereString = CCM(WhereString, "Employee = 1", " AND ")
        End If

        If radExternal.Checked Then
            WhereString = CCM(WhereString, "Employee = 0", " AND ")
        End If


        ' The "All" rows added by the Fill methods return DBNull here, so they leave the filter
        ' out.
        If Not IsDBNull(cmbMedicalGroups.Value) Then
            WhereString = CCM(WhereString, "MedicalGroupID = " & SQLStr(cmbMedicalGroups.Value), " AND ")
        End If

        If Not IsDBNull(cmbSpecialties.Value) Then
            WhereString = CCM(WhereString, "SpecialtyID = " & SQLStr(cmbSpecialties.Value), " AND ")
        End If

        If Not IsDBNull(cmbStaffTypes.Value) Then
            WhereString = CCM(WhereString, "StaffTypeID = " & SQLStr(cmbStaffTypes.Value), " AND ")
        End If

        ' This runs before the category clause is added, so the warning depends only on the user's
        ' criteria. Answering No leaves the grid as it was.
        If String.IsNullOrEmpty(WhereString) Then
            Dim M As New StringBuilder
            M.AppendLine("You have not entered any selection criteria.  All people in the database will be listed.  This could take a long time and slow the system for other users.")
            M.AppendLine()
            M.AppendLine("                                Are you sure you want to do this?")
            If MsgBox(M.ToString, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Performance Warning") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' An empty category excludes rows whose StaffCategory is a single space. A string
        ' containing both D and N, such as "D,N", matches doctors or rows with StaffTypeID 'NP'.
        ' Any other string becomes an IN list, as in FillSpecialties.
        If String.IsNullOrEmpty(StaffCategory) Then
            WhereString = CCM("StaffCategory <> ' '", WhereString, " AND ")
        ElseIf StaffCategory.Contains("D") And StaffCategory.Contains("N") Then
            WhereString = CCM("(StaffCategory = 'D' or StaffTypeID = 'NP')", WhereString, " AND ")
        Else
            WhereString = CCM("StaffCategory IN (" & String.Join(", ", Array.ConvertAll(Of String, String)(StaffCategory.Split(","c), Function(C As String) SQLStr(C.Trim))) & ")", WhereString, " AND ")
        End If

        ' The category clause is always present at this point, so a WHERE is always appended.
        SQLList = CCM(SQLList, WhereString, " WHERE ")

        Dim dtUsers As DataTable = Nothing
        ICLADO.CreateAndFillDt(SQLList, dtUsers, Nothing)
        ' Replacing DvUsers here changes the rows that SelectAndClose indexes on the next
        ' selection.
        DvUsers = dtUsers.DefaultView
        grdUsers.SetDataBinding(DvUsers, "", True)
    End Sub

    Private Sub cmdHelp_Click(sender As System.Object, e As System.EventArgs) Handles cmdHelp.Click
        ShowNNMHelp(Me, "Find_Screens.htm")
    End Sub

    ''' <summary>
    ''' Prints whatever the grid currently shows, under the caption chosen in SetLabels, with no
    ''' auditing.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrint.Click
        grdUsers.PrintGrid(_printCaption, CrystalReportAuditTypeEnum.NoAuditing, Nothing)
    End Sub

    Private Sub cmdNew_Click(sender As System.Object, e As System.EventArgs) Handles cmdNew.Click
        Throw New NotImplementedException("New Button is not implemented.")
    End Sub
End Class
End Namespace
