' Form for looking up a medical staff member by ID and changing their staff category. On load, a
' local table of five category codes and descriptions fills the combo box. Entering or finding an
' ID queries the staff name, builds the staff model and records the combo text as the saved
' category. OK compares the combo against that saved text, asks for confirmation, writes the
' chosen code into the model, then validates and commits it.
Namespace NNM
Public Class frmMaintainStaffCategory
    Inherits frmNNMCfgBase

    Private Property MedicalStaffModel As mdlMedicalStaff
    Private Property dtStaffCategories As DataTable
    Private Property drStaffCategories As DataRow
    ''' <summary>
    ''' Combo text captured right after a successful lookup; OK treats an unchanged combo as no
    ''' edit, and it is emptied whenever the lookup finds nobody.
    ''' </summary>
    Private Property SavedCategoryDescription As String

    Public Sub New()
        MyBase.New("frmMaintainStaffCategory")
        InitializeComponent()
        ' Only OK is disabled at read-only level, so lookup and cancel still work.
        If Me.SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then cmdOK.Enabled = False

    End Sub

    Private Sub frmMaintainStaffCategory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtStaffID.Text = ""
        lblStaff.Text = ""
        ' The two column names become the display and value members given to FillComboBox below.
        dtStaffCategories = New DataTable
        dtStaffCategories.Columns.Add("StaffCategory", GetType(String))
        dtStaffCategories.Columns.Add("StaffCategoryDescription", GetType(String))
        AddCategory("N", "Nurse")
        AddCategory("D", "Doctor")
        AddCategory("A", "Ancillary Services Staff")
        AddCategory("T", "Technician")
        AddCategory("U", "Unit Secretary")

        ' The description is displayed and the code is the value, so picking "Nurse" makes
        ' cmbStaffCategory.Value return "N".
        modNNMForms.FillComboBox(cmbStaffCategory, dtStaffCategories, "StaffCategoryDescription", "StaffCategory", False)
    End Sub

    Private Sub AddCategory(ByVal StaffCategory As String, ByVal StaffCategoryDescription As String)
        drStaffCategories = dtStaffCategories.NewRow
        drStaffCategories("StaffCategory") = StaffCategory
        drStaffCategories("StaffCategoryDescription") = StaffCategoryDescription
        dtStaffCategories.Rows.Add(drStaffCategories)
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        ' The name label is blank after a failed lookup, so a typed but unknown ID is rejected
        ' here as well as an empty one.
        If Trim(txtStaffID.Text) = "" Or Trim(lblStaff.Text) = "" Then
            MsgBox("Valid Staff ID must be entered.", MsgBoxStyle.OkOnly, "Error Message")
            Return
        End If

        ' For example, a staff member loaded as Doctor with the combo still showing Doctor is
        ' refused.
        If cmbStaffCategory.Text = SavedCategoryDescription Then
            MsgBox("No staff category change has been entered.", MsgBoxStyle.OkOnly, "Error Message")
            Return
        End If

        If MsgBox("Are you sure you want to change the staff category for " & lblStaff.Text & " from " & SavedCategoryDescription & " to " & cmbStaffCategory.Text & "?", MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.Yes Then
            ' The code from Value, not the description, is stored in the model.
            MedicalStaffModel("StaffCategory") = cmbStaffCategory.Value
            ' AndAlso means Commit runs only after validation passes; either failure reports the
            ' model's Err.
            If MedicalStaffModel.ValidateEntryForCommit AndAlso MedicalStaffModel.Commit Then
                Me.Close()
            Else
                'Presentation Layer Responsibility
                MsgBox(MedicalStaffModel.Err.Description, MsgBoxStyle.Critical, MedicalStaffModel.Err.Title)
                ' Other errors leave the form open so the user can retry.
                If MedicalStaffModel.Err.ConcurrencyProblem Then
                    Me.Close() 'Can do nothing but cancel our entry--the record changed through another procss
                End If
                Return
            End If


        End If

    End Sub

    Private Sub cmdFindStaff_Click(sender As Object, e As EventArgs) Handles cmdFindStaff.Click
        Dim frmMedStaffFindID As New frmNNMMedStaffFindID(CurrentUser.MedicalStaffID, "")
        If frmMedStaffFindID.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            txtStaffID.Text = frmMedStaffFindID.FoundUserID
            ' Called directly because setting Text in code does not raise Validated; the handler
            ' ignores sender and e.
            txtStaffID_Validated(Nothing, Nothing)

        End If
    End Sub

    Private Sub txtStaffID_Validated(sender As Object, e As EventArgs) Handles txtStaffID.Validated
        If txtStaffID.Text.Trim.Length > 0 Then
            Dim dtStaff As DataTable = Nothing
            ' The trimmed ID goes through GenericADO.SQLStr before being concatenated into the
            ' query.
            CreateAndFillDt("Select FirstName, MiddleName, LastName, StaffCategory from MedicalStaff where MedicalStaffID = " & _
                     GenericADO.SQLStr(txtStaffID.Text.Trim), dtStaff, Nothing)

            ' With no match, everything is cleared so OK's first check fails.
            If dtStaff.Rows.Count = 0 Then
                lblStaff.Text = ""
                cmbStaffCategory.Value = ""
                SavedCategoryDescription = ""
            Else
                Dim dr As DataRow = dtStaff.Rows(0)
                Dim SelectedStaffCategory As String = DbStr(dr("StaffCategory"))
                Dim SelectedStaffDescription As String = ""
                Dim Criteria As String
                ' LCase lets stored codes match in either case; an unrecognised code leaves the
                ' description empty.
                Select Case LCase(SelectedStaffCategory)
                    Case "d"
                        SelectedStaffDescription = "Doctor"
                    Case "n"
                        SelectedStaffDescription = "Nurse"
                    Case "t"
                        SelectedStaffDescription = "Technician"
                    Case "a"
                        SelectedStaffDescription = "Ancillary Staff"
                    Case "u"
                        SelectedStaffDescription = "Unit Secretary"

                End Select

                ' A non-empty label is what OK takes as proof of a successful lookup.
                lblStaff.Text = CC(DbStr(dr("FirstName")), CC(DbStr(dr("MiddleName")), DbStr(dr("LastName"))))
                Criteria = " MedicalStaffID = " & GenericADO.SQLStr(txtStaffID.Text.Trim)
                ' The model is seeded from the MedicalStaff row matching the same ID criteria.
                MedicalStaffModel = New mdlMedicalStaff(ModelDataSeed.GetEntrySeed("MedicalStaff", Criteria), SelectedStaffCategory, SelectedStaffDescription)


                cmbStaffCategory.Value = DbStr(MedicalStaffModel("StaffCategory"))

                ' Read after setting Value, so the saved text is exactly what the combo shows.
                SavedCategoryDescription = cmbStaffCategory.Text
            End If
        Else
            lblStaff.Text = ""
            cmbStaffCategory.Value = ""
            SavedCategoryDescription = ""
        End If
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' Drops the model so no pending change survives the cancel.
        MedicalStaffModel = Nothing
        Me.Close()
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles CmdHelp.Click
        NNMMisc.ShowNNMHelp(Me, "Staff_Category_Maintenance_Screen.htm")
    End Sub
End Class
End Namespace
