' Shows and saves a short admission form for an infant, reusing the infant's active admission or
' creating a new one when none exists. Two control managers bind the controls: one to the
' admission model and one to the auxiliary department and location data. The constructor registers
' the bindings and fills the staff and department lists. Load then applies configuration, sets
' defaults for a new record, adjusts the layout and applies read-only access. Save pulls screen
' values from both managers, validates and commits; Close and Delete either discard the new record
' or remove the admission and clear the infant's active admission.
Namespace NNM
Public Class frmInfantAdmitShort
    Inherits frmNNMPtBase

    'The control managers must be class variables in order to avoid 
    'being garbage collected before the form closes.
    Private Property CtlManagerInfantAdmit As NNMCtlManager
    ''' <summary>
    ''' Binds the department and location combos to the auxiliary data object rather than to the
    ''' admission model, so save and field focus must go through this manager for those fields.
    ''' </summary>
    Private Property CtlManagerAuxData As NNMCtlManager

    ''' <summary>
    ''' Either the infant's existing active admission or a new one made in the constructor; every
    ''' button handler reads and changes this same instance.
    ''' </summary>
    Private Property AdmissionData As AdmissionData
    ''' <summary>
    ''' Used as the default admit date and time for a new record when the DefaultAdmitDateTime
    ''' setting is off.
    ''' </summary>
    Private Property WorkingDateTime As Date

    ''' <summary>
    ''' Filled from the committed admission only after a successful save, just before the form
    ''' closes with DialogResult OK; the other exits leave it unset.
    ''' </summary>
    Public Property AdmitDateTime As Date

    ''' <summary>
    ''' Builds all bindings before Load runs, because Load reads the filled combo data sources and
    ''' writes control values through them.
    ''' </summary>
    Public Sub New(ByVal PassedInfant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(PassedInfant, "frmInfantAdmitShort")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        'If there is an active admission set it appropriately
        'if not create a new one and set it appropriately.
        If Not PassedInfant.ActiveAdmission Is Nothing Then
            '  An Active Admission exists and InfantAdmitModel is not uncommitted, we go to the underlying model
            AdmissionData = Me.Infant.ActiveAdmission
        Else
            '  No Active Admission exists, we must create one.
            AdmissionData = Me.Infant.Admissions.CreateAdmission
        End If

        ' Kept so Load can use it as the default admit date and time.
        Me.WorkingDateTime = WorkingDateTime

        ' Switches the infant's birth and admit vitals to admission-only commit mode before any
        ' binding takes place.
        Me.Infant.BirthAdmitVitals.Mode = BirthAdmitVitals.CommitMode.AdmissionOnly

        'Need two instantiations since some of the data objects are admissiondata and some auxillary data.
        CtlManagerInfantAdmit = New NNMCtlManager(Me)
        ' Each manager gets its own Entity below, which is why two are needed; both are bound to
        ' this form.
        CtlManagerAuxData = New NNMCtlManager(Me)

        'The attending combo box lookup is dependent on whether
        'you are supposed to restrict it to NEO and on whether
        'this is an existing record or not
        Dim restrictedSQL As String = ""
        ' Reused for all three staff combos, so each block below rebuilds it in full before
        ' filling its combo.
        Dim AttendingSQL As String = ""
        Dim ResidentSQL As String = ""

        ' Strategies are registered before Entity is assigned, so the manager has every
        ' field-to-control mapping when the entity is attached.
        With CtlManagerInfantAdmit

            .AddCtlStrategy(New CtlStrategyDate("AdmitDate", txtAdmitDate))
            .AddCtlStrategy(New CtlStrategyTime("AdmitTime", tmAdmitTime))

            '  List items (what) are not necessarily table columnnames.

            If NNMConfig.NNMConfigItem("LimitAttendingListToNEOSpecialty") Then
                ' With this setting on, the attending lists also require SpecialtyID 'NEO'; the
                ' open parenthesis is closed by the suffix added below.
                restrictedSQL = "Select Distinct MedicalStaffID, Name from ListMedicalStaffWithSpecialties where " & _
                                " (ListMedicalStaffWithSpecialties.StaffTypeID = 'Attend'  And " & _
                                "SpecialtyID = 'NEO' "
            Else
                restrictedSQL = "Select Distinct MedicalStaffID, Name from ListMedicalStaffWithSpecialties where " & _
                                " (ListMedicalStaffWithSpecialties.StaffTypeID = 'Attend'"
            End If
            ' A saved admission also lists its stored doctor through the OR clause, even if
            ' inactive, so the combo can still show the saved value; for example, an attending
            ' since made inactive still appears on reopening.
            If AdmissionData.InfantAdmitModel.IsNewAndUncommited Then
                AttendingSQL = restrictedSQL & " and Active = 1) order by Name"
            Else
                AttendingSQL = restrictedSQL & " and Active = 1) or ListMedicalStaffWithSpecialties.MedicalStaffID =  " & _
                    GenericADO.SQLStr(AdmissionData.DoctorIDAdmit) & " order by Name"
            End If
            .AddCtlStrategy(New CtlStrategyComboBox("DoctorIDAdmit", cmbAttending))
            ' Each staff combo shows Name and stores MedicalStaffID as its value.
            FillComboBoxSQL(cmbAttending, AttendingSQL, "Name", "MedicalStaffID")


            ' Same pattern as the admitting doctor, but the extra row kept for a saved record is
            ' the stored primary doctor.
            If AdmissionData.InfantAdmitModel.IsNewAndUncommited Then
                AttendingSQL = restrictedSQL & " and Active = 1) order by Name"
            Else
                AttendingSQL = restrictedSQL & " and Active = 1) or ListMedicalStaffWithSpecialties.MedicalStaffID =  " & _
                    GenericADO.SQLStr(AdmissionData.DoctorIDPrimary) & " order by Name"
            End If
            .AddCtlStrategy(New CtlStrategyComboBox("DoctorIDPrimary", cmbPrimaryAttending))
            FillComboBoxSQL(cmbPrimaryAttending, AttendingSQL, "Name", "MedicalStaffID")

            ResidentSQL = "Select Distinct MedicalStaffID, Name from ListMedicalStaffWithSpecialties where"
            ' Residents and NPs are not limited by the NEO setting; a saved record again keeps its
            ' stored ResidentID in the list.
            If AdmissionData.InfantAdmitModel.IsNewAndUncommited Then
                AttendingSQL = ResidentSQL & " ListMedicalStaffWithSpecialties.StaffTypeID in " & _
                    " ('RES','NP') " & _
                    " and Active = 1 order by Name"
            Else
                AttendingSQL = ResidentSQL & " " & _
                    " (ListMedicalStaffWithSpecialties.StaffTypeID in  ('RES','NP')" & _
                    " and Active = 1) or ListMedicalStaffWithSpecialties.MedicalStaffID = " & _
                    GenericADO.SQLStr(AdmissionData.ResidentID) & " order by Name"

            End If
            .AddCtlStrategy(New CtlStrategyComboBox("ResidentID", cmbResident))
            FillComboBoxSQL(cmbResident, AttendingSQL, "Name", "MedicalStaffID")

            .AddCtlStrategy(New CtlStrategyComboBox("HospitalIDTransferedFrom", cmbTransHospital, "Hospitals", "Name", "HospitalID"))

            .AddCtlStrategy(New CtlStrategyTextBox("AccountNumber", txtAccountNumber))

            .AddCtlStrategy(New CtlStrategyNumericTextBox("Weight", txtWeight))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("WorkingWeight", txtWorkingWeight))
            .AddCtlStrategy(New CtlStrategyTextBox("DoctorIDPediatrician", txtPediatricianID))

            ' All three radio buttons write one ReferredBy field with the codes O, P and U; the
            ' last call passes True where the others pass False.
            .AddCtlStrategy(New CtlStrategyRadioButton("ReferredBy", Me.rbObstetrician, "O", False))
            .AddCtlStrategy(New CtlStrategyRadioButton("ReferredBy", Me.rbPediatrician, "P", False))
            .AddCtlStrategy(New CtlStrategyRadioButton("ReferredBy", Me.rbNotYetSpecified, "U", True))

            .AddCtlStrategy(New CtlStrategyComboBox("AdmitTypeID", cmbAdmitType, "AdmitTypes", "Description", "AdmitTypeID"))

            .AddCtlStrategy(New CtlStrategyUpdatedBy("UpdatedBy", lblUpdatedBy))
            ' Shows the last update time with the format string given here.
            .AddCtlStrategy(New CtlStrategyLabel("UpdatedOn", lblUpdatedOn, "M/d/yy HH:mm:ss"))

            ' Attached last, after every strategy for this manager has been registered.
            .Entity = AdmissionData.InfantAdmitModel


        End With
        'InfantAdmitModel is mostly in the NNMLocations model; 
        '(Weight, Temperature, etc in AuxDataobj), which is a place holder in enity framework.
        '   which means it cannot or should not be assigned a value
        '   It is simply a way to setup trigger events, and validations.

        'We use AdmitDate and AdmitTime, instead of LocationEffectivedatetime

        Dim LocationsAuxData = AdmissionData.Admission_GetAuxData()

        ' New admissions list only active departments of the user's organisation with a nonzero
        ' OurService; saved ones also keep their stored DepartmentID, read from the auxiliary
        ' data.
        Dim AuxDataSQL As String = ""

        '-------------------------------
        'Begin Filling the Combo Boxes
        '-------------------------------


        AuxDataSQL = "Select * from Departments  where OrgID = " & GenericADO.SQLStr(CurrentUser.OrgID) & "and OurService <> 0 "
        If AdmissionData.InfantAdmitModel.IsNewAndUncommited Then
            AuxDataSQL = AuxDataSQL & " AND Active = 1 order by sortorder, DeptName "
        Else
            AuxDataSQL = AuxDataSQL & " and (Active = 1 or DepartmentID = " & GenericADO.SQLStr(LocationsAuxData.Item("DepartmentID")) & ") order by sortorder, DeptName"
        End If

        ' Department and both location combos bind to the auxiliary data object, not to the
        ' admission model.
        With CtlManagerAuxData
            .AddCtlStrategy(New CtlStrategyComboBox("DepartmentID", cmbDepartment))
            FillComboBoxSQL(Me.cmbDepartment, AuxDataSQL, "DeptName", "DepartmentID")

            .AddCtlStrategy(New CtlStrategyComboBox("CurrentLocation1ID", Me.cmbLoc1, "Locations1", "Description", "Location1ID"))
            .AddCtlStrategy(New CtlStrategyComboBox("CurrentLocation2ID", Me.cmbLoc2, "Locations2", "Description", "Location2ID"))


            ' Gets the auxiliary data object again instead of reusing LocationsAuxData; SetFocus
            ' and the save handler rely on this manager owning these fields.
            .Entity = AdmissionData.Admission_GetAuxData
        End With


    End Sub
    ''' <summary>
    ''' Runs after the constructor, so the combo data sources used for the defaults below are
    ''' already filled.
    ''' </summary>
    Private Sub frmInfantAdmitShort_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblBirthWeight.Text = Infant.BirthWeight.Value.ToStrISODecimalPlaces(-99, "InfantLiveBirths", "BirthWeight") & " grams"

        ' Called directly because Validated only fires when focus leaves the box, so the name
        ' label would otherwise stay blank for a loaded ID.
        txtPediatricianID_Validated(Nothing, Nothing)


        If CurrentUser.IsBreakGlassEnabled Then
            Me.Text = Me.Text & " - BreakGlass Privileges Initiated"
        End If

        ' Each config flag that makes a field required gives that control the same back colour as
        ' the admit date box.
        If NNMConfig.NNMConfigItem("RequirePrimaryID") Then
            cmbPrimaryAttending.BackColor = txtAdmitDate.BackColor
        End If
        If NNMConfig.NNMConfigItem("Location1Required") Then
            cmbLoc1.BackColor = txtAdmitDate.BackColor
        End If
        If NNMConfig.NNMConfigItem("Location2Required") Then
            cmbLoc2.BackColor = txtAdmitDate.BackColor
        End If
        If NNMConfig.NNMConfigItem("UseVONModule") Then
            cmbAdmitType.BackColor = txtAdmitDate.BackColor
        End If
        If NNMConfig.NNMConfigItem("RequireAccountNumber") Then
            txtAccountNumber.BackColor = txtAdmitDate.BackColor
        End If

        ' A blank label setting keeps the designer text; the same location settings also decide
        ' below whether the location panels are shown at all.
        If Trim(NNMConfig.NNMConfigItem("DeptLabel")) <> "" Then
            lblDepartment.Text = NNMConfig.NNMConfigItem("DeptLabel") & ":"
        End If

        If Trim(NNMConfig.NNMConfigItem("location1label")) <> "" Then
            lblLoc1.Text = NNMConfig.NNMConfigItem("location1label") & ":"
        End If
        If Trim(NNMConfig.NNMConfigItem("location2label")) <> "" Then
            lblLoc2.Text = NNMConfig.NNMConfigItem("location2label") & ":"
        End If

        ' Defaults are set only for a new uncommitted admission, so a saved one keeps the values
        ' the managers loaded.
        If AdmissionData.InfantAdmitModel.IsNewAndUncommited Then 'New Record, set default values

            ' Lowercased so the Select Case matches regardless of the case of the stored staff
            ' type.
            Dim StaffTypeIDLow = LCase(CurrentUser.StaffTypeID)
            Select Case StaffTypeIDLow
                Case "attend"
                    ' The user's ID is assigned only if it appears in the combo's filled list,
                    ' which keeps the combo from holding an ID it cannot show.
                    If CType(cmbAttending.ItemsDataSource, DataView).ToTable().Select("MedicalStaffID = " & _
                                                                 GenericADO.SQLStr(CurrentUser.MedicalStaffID)).Count > 0 Then
                        cmbAttending.Value = CurrentUser.MedicalStaffID
                    End If

                    If CType(cmbPrimaryAttending.ItemsDataSource, DataView).ToTable().Select("MedicalStaffID = " & _
                                                                         GenericADO.SQLStr(CurrentUser.MedicalStaffID)).Count > 0 Then
                        ' The primary attending is filled from the user only when RequirePrimaryID
                        ' is on; otherwise it stays empty.
                        If NNMConfig.NNMConfigItem("RequirePrimaryID") Then
                            cmbPrimaryAttending.Value = CurrentUser.MedicalStaffID
                        End If
                    End If

                Case "res", "np"
                    If CType(cmbResident.ItemsDataSource, DataView).ToTable().Select("MedicalStaffID = " & _
                                                                 GenericADO.SQLStr(CurrentUser.MedicalStaffID)).Count > 0 Then
                        cmbResident.Value = CurrentUser.MedicalStaffID
                    End If

            End Select

            ' Skipped when the user has no primary department or it is not in the filtered
            ' department list.
            If Trim(CurrentUser.PrimaryDepartmentID) <> "" AndAlso _
                 CType(cmbDepartment.ItemsDataSource, DataView).ToTable().Select("DepartmentID = " & _
                                                            GenericADO.SQLStr(CurrentUser.PrimaryDepartmentID)).Count > 0 Then
                cmbDepartment.Value = CurrentUser.PrimaryDepartmentID
            End If

            ' When the setting is on, the admit date and time start at the infant's birth date and
            ' birth time; otherwise they start at the working date and its ISO time string.
            If NNMConfig.NNMConfigItem("DefaultAdmitDateTime") Then
                txtAdmitDate.Value = Infant.BirthDate
                tmAdmitTime.Value = Infant.BirthTime
            Else
                txtAdmitDate.Value = WorkingDateTime.Date
                tmAdmitTime.Value = WorkingDateTime.ToStrISOTimeFmt
            End If

            ' Falls back to the literal "unk" when UnknownPhysicianID is not configured, then
            ' refreshes the name label for that ID.
            If DbStr(NNMConfig.NNMConfigItem("UnknownPhysicianID")) <> "" Then
                txtPediatricianID.Text = DbStr(NNMConfig.NNMConfigItem("UnknownPhysicianID"))
            Else
                txtPediatricianID.Text = "unk"
            End If
            txtPediatricianID_Validated(Nothing, Nothing)

            ' A new record has nothing to delete yet.
            cmdDelete.Enabled = False
            rbNotYetSpecified.Checked = True

        End If

        ' Saved first because pnlLoc2 may be moved up before pnlBelowLocations is placed.
        Dim oldPnlLoc2Top As Integer = pnlLoc2.Top
        '  We hide extra location if they are not in use
        If Trim(NNMConfig.NNMConfigItem("location1label")) = "" Then
            ' With no location1 label, panel 2 moves into panel 1's place and the form shrinks by
            ' panel 1's height plus 5 pixels.
            pnlLoc1.Visible = False
            pnlLoc2.Top = pnlLoc1.Top
            pnlBelowLocations.Top = oldPnlLoc2Top - 5
            '  We adjust the size of the screen to the correct one.

            Me.Height = Me.Height - pnlLoc1.Height - 5

        End If
        ' If both labels are empty, pnlLoc2.Top already holds panel 1's old position here, so the
        ' lower panel ends up just above that point and the form shrinks by both panel heights
        ' plus 10.
        If Trim(NNMConfig.NNMConfigItem("location2label")) = "" Then
            pnlLoc2.Visible = False
            pnlBelowLocations.Top = pnlLoc2.Top - 5
            '  We adjust the size of the screen to the correct one.
            Me.Height = Me.Height - pnlLoc2.Height - 5

        End If


        'Check access privilege.
        'Right now only the Infant Privilege Level is used; 
        'an admission security level may be needed at some point,
        'in which case the greater of the two would be passed.
        If MyBase.SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
            cmdDelete.Enabled = False
            cmdSaveAndClose.Enabled = False
            ' Disables the inputs of both managers so neither the admission nor the auxiliary
            ' fields can be edited.
            Me.CtlManagerInfantAdmit.DisableInputs()
            Me.CtlManagerAuxData.DisableInputs()
        End If


    End Sub
    ''' <summary>
    ''' Order matters: values must be pulled from both managers before validation, and AdmitDateTime
    ''' is read only after a successful commit.
    ''' </summary>
    Private Sub cmdSaveAndClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveAndClose.Click

        '  Both need to be called, otherwise setfocus in 
        '  validateforcommit will not get called because  
        '  setupfocus is only enforced on the control with focus.
        CtlManagerInfantAdmit.GetScreenValues()
        CtlManagerAuxData.GetScreenValues()

        ' The save validation needs the auxiliary object that the second manager edited.
        Dim AuxDataObj As AdmissionData.AuxilaryDataObj = CType(CtlManagerAuxData.Entity, AdmissionData.AuxilaryDataObj)

        If AdmissionData.Admission_ValidateForCommit(AuxDataObj) Then
            ' A failed commit shows the error and closes the form at once, without setting
            ' DialogResult OK or AdmitDateTime.
            If AdmissionData.Admission_Commit() = False Then
                MsgBox(AdmissionData.Err.Description & vbCrLf & vbCrLf & _
                       "When you press OK you will exit from the screen.", MsgBoxStyle.Exclamation, AdmissionData.Err.Title)
                Me.Close()
                Exit Sub
            End If
        Else
            ' A validation failure keeps the form open and moves focus to the field named in the
            ' error.
            MsgBox(AdmissionData.Err.Description, MsgBoxStyle.Exclamation, AdmissionData.Err.Title)
            SetFocus(AdmissionData.Err.FieldName)
            Exit Sub
        End If

        Me.AdmitDateTime = AdmissionData.AdmitDateTime.Value

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    ''' <summary>
    ''' Uses the model named in the error to pick the manager that owns the field; an empty field
    ''' name or an unknown model name leaves focus unchanged.
    ''' </summary>
    Private Sub SetFocus(ByVal FieldName As String)
        If FieldName <> "" Then
            Select Case LCase(AdmissionData.Err.ModelInError)
                Case "infantadmitmodel"
                    CtlManagerInfantAdmit.FocusCtl(FieldName)
                ' Department stay and location history errors both map to fields bound by the
                ' auxiliary manager.
                Case "infantdepartmentstay"
                    CtlManagerAuxData.FocusCtl(FieldName)
                Case "locationhistory"
                    CtlManagerAuxData.FocusCtl(FieldName)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Every branch closes with Cancel; the branches differ only in how unsaved data is discarded.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        If AdmissionData.InfantAdmitModel.IsNewAndUncommited Then
            '  InfantAdmitModel is a model that is an auxilary only table, so if we want to abort, we can simply delete the data.

            '  the underlying infantlocation model gets deleted when you call the admit, in which case
            '  it cascades to infantdepartment model.
            AdmissionData.InfantAdmitModel.Delete()
            ' Cleared so the infant no longer points at the admission that was just deleted.
            Infant.ActiveAdmission = Nothing
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        ElseIf AdmissionData.InfantAdmitModel.HasChanges Then
            '  This is entityframework's way of calling the reject-changes.
            AdmissionData.InfantAdmitModel.RejectChanges()
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The caller can tell outcomes apart: No after a successful delete, Abort after a concurrency
    ''' error, and the form stays open after any other error.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        If MsgBox("Are you sure you want to delete this admission?", MsgBoxStyle.YesNo, "Delete Confirmation") = Microsoft.VisualBasic.MsgBoxResult.Yes Then


            If AdmissionData.Admission_Delete Then
                ' The deleted admission must no longer be the infant's active one.
                Infant.ActiveAdmission = Nothing
                Me.DialogResult = Windows.Forms.DialogResult.No
                Me.Close()
            Else
                If AdmissionData.Err.ConcurrencyProblem Then
                    MsgBox(AdmissionData.Err.Description & vbCrLf & vbCrLf & _
                           "When you press OK you will exit from the screen.", MsgBoxStyle.Exclamation, AdmissionData.Err.Title)
                    Me.DialogResult = Windows.Forms.DialogResult.Abort
                    Me.Close()
                Else
                    MsgBox(AdmissionData.Err.Description, MsgBoxStyle.Exclamation, AdmissionData.Err.Title)
                    ' Other delete errors keep the form open and focus the field through the
                    ' admission manager only.
                    CtlManagerInfantAdmit.FocusCtl(AdmissionData.Err.FieldName)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Also called directly with Nothing arguments whenever code sets the ID, since Validated does
    ''' not fire on programmatic changes.
    ''' </summary>
    Private Sub txtPediatricianID_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPediatricianID.Validated

        ' Update the medical staff name concatenated string.
        If txtPediatricianID.Text.Trim.Length > 0 Then
            Dim dt As DataTable = Nothing
            ' Looks up the trimmed ID in MedicalStaff; if nothing matches, the label is blanked.
            CreateAndFillDt("Select FirstName, MiddleName, LastName from MedicalStaff where MedicalStaffID = " & SQLStr(txtPediatricianID.Text.Trim), dt, Nothing)

            If dt.Rows.Count = 0 Then
                Me.lblPediatrician.Text = ""
                Exit Sub
            End If
            Dim dr As DataRow = dt.Rows(0)

            ' Only the first matching row is used; its three name fields go through nested CC
            ' calls after "Dr. ".
            Me.lblPediatrician.Text = "Dr. " & CC(DbStr(dr("FirstName")), CC(DbStr(dr("MiddleName")), DbStr(dr("LastName"))))

        Else
            Me.lblPediatrician.Text = ""
        End If
    End Sub

    Private Sub cmdFindPediatrician_Click(sender As Object, e As EventArgs) Handles cmdFindPediatrician.Click
        ' The finder dialog receives the settings "D", "PEDS" and True; its ID is copied back only
        ' when it closes with OK.
        Dim frm As New frmNNMMedStaffFindID(New frmNNMMedStaffFindID.MedStaffFindSettings("D", "PEDS", True))
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtPediatricianID.Text = frm.FoundUserID
            txtPediatricianID_Validated(Nothing, Nothing)
        End If
    End Sub
    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ShowNNMHelp(Me, "Infant_Service_Admit_Screen.htm")
    End Sub

    ''' <summary>
    ''' Working weight is filled only while it is still empty; for example, with a birth weight of
    ''' 1200, entering 1100 sets it to 1200, while entering 1300 sets it to 1300.
    ''' </summary>
    Private Sub txtWeight_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWeight.ValueChanged
        If txtWeight.ValueIsDBNull = False And txtWorkingWeight.ValueIsDBNull = True Then
            Dim weight = DbDbl(txtWeight.Value)
            If weight < Infant.BirthWeight Then
                txtWorkingWeight.Value = Infant.BirthWeight
            Else
                txtWorkingWeight.Value = txtWeight.Value
            End If
        End If
    End Sub
End Class
End Namespace
