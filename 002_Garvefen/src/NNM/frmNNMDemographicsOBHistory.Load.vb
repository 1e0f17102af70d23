' Builds and loads the patient data entry form, which covers an infant, its birth, the fetus, the
' pregnancy and the mother. The Load handler creates eight NNMCtlManager instances. On each it
' registers control strategies that pair a model field name with a control, then hands the manager
' its model from currentInfant. After binding, Load applies styling and visibility from
' configuration and fills default values when the infant's EditMode is Closed. It then disables
' saving and input according to the user's privilege level and whether the active admission is
' discharged. Helper methods reload the data-verification grid, move focus to the control for a
' field named in a model error, and switch between the metric and imperial measurement boxes.
Imports System.Web.Mail
Imports System.ComponentModel
Imports C1.Win.C1TrueDBGrid

Namespace NNM

    Partial Public Class frmNNMDemographicsOBHistory
        Inherits frmNNMPtBase

        ''' <summary>
        ''' Bound to the infant model's ShowMonitorsInterface field in Load, and visible only when
        ''' the GarvefenMonitors config item is True.
        ''' </summary>
        Public WithEvents chkShowMonitorsInterface As ISOCheckbox

        Dim PumpingHistoryModelCtlManager As NNMCtlManager
        ''' <summary>
        ''' Stays False until SecurityLevel has fetched the privilege level once; after that the
        ''' stored level is reused.
        ''' </summary>
        Dim _securityLevelFound As Boolean = False
        Dim ScreenWasLockedComingIn As Boolean = False 'This indicates that another user had sole write access to the same key as the Contact screen when we tried to bring up the Contact Screen
        Dim GAorEDCorLMPcalculated As Boolean = False 'if the user manually does say an EDC calculation
        ''' <summary>
        ''' Holds txtGA's text as it stood when Load finished, after all binding and defaulting had
        ''' been applied.
        ''' </summary>
        Dim SavedGAtext As String = ""
        Dim IsClosing As Boolean = False

        ''' <summary>
        ''' Looks up the privilege level for PermissionID only on the first read and stores it in
        ''' _securityLevel. Later reads return the stored value without another lookup, so Load's
        ''' single read near its end costs one lookup per form instance.
        ''' </summary>
        Public Overrides ReadOnly Property SecurityLevel() As UserRoles.NNMPrivilegeSecuirtyLevel
            Get
                If _securityLevelFound = False Then
                    _securityLevel = NNMPrivileges.GetNNMPrivilegeLevel(Me.PermissionID)
                    _securityLevelFound = True
                End If
                Return _securityLevel
            End Get
        End Property

        ''' <summary>
        ''' Passes the infant and the name frmQuickEntry to the base form and builds the designer
        ''' controls. It keeps the infant in currentInfant, which Load later uses to hand each
        ''' control manager its model.
        ''' </summary>
        Public Sub New(ByVal Infant As NNMInfant)
            MyBase.New(Infant, "frmQuickEntry")

            ' This call is required by the Windows Form Designer.
            InitializeComponent()
            currentInfant = Infant
            ' Add any initialization after the InitializeComponent() call.
            Infant.BirthAdmitVitals.Mode = BirthAdmitVitals.CommitMode.InfantOnly  'we'll create the FHR and GA and weight info for the admit vitals record
            ' Feature locking is switched on only when the FeatureLockfrmQuickEntry config item is
            ' True. The lock reuses the frmQuickEntry name given to the base constructor and is
            ' scoped to this one infant.
            If NNMConfigItem("FeatureLockfrmQuickEntry") = True Then
                'This screen supports featurelocking 
                Me.SupportsFeatureLock = True
                Me.FeatureLockName = "frmQuickEntry"
                Me.FeatureLockInfantSpecific = True
            End If
        End Sub

        Private Sub frmNNMDemographicsOBHistory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' FormLoadDone stays False for the whole binding and defaulting sequence below and is
            ' set back to True only as the last step before GA text is saved.
            FormLoadDone = False
            ' The form always opens on the tpKey tab, whichever tab the designer left selected.
            tcMain.SelectedTab = tpKey
            If NNMGlobals.CurrentUser.IsBreakGlassEnabled = True Then
                ' Modified to indicate that the user has selected "Break Glass" privileges if the
                ' user has elected to use this feature.
                Me.Text &= " - BreakGlass Privileges Initiated"
            End If
            ' Each manager owns the controls of one model object. All eight are created fresh on
            ' every load. Later they are all passed to DisableInputs for read-only users, and
            ' SetFocus picks one of them by the name of the model in error.
            infantModelCtlManager = New NNMCtlManager(Me)
            infantlivebirthModelCtlManager = New NNMCtlManager(Me)
            fetusModelCtlManager = New NNMCtlManager(Me)
            pregnancyModelCtlManager = New NNMCtlManager(Me)
            pregnancymotherdemogModelCtlManager = New NNMCtlManager(Me)
            pregnancydeliverystatisticsModelCtlManager = New NNMCtlManager(Me)
            pregnancycommentsModelCtlManager = New NNMCtlManager(Me)
            motherModelCtlManager = New NNMCtlManager(Me)

            With infantModelCtlManager
                ' Strategy constructors take the model field name first and the control second.
                ' Combo box strategies given three more arguments name a lookup table, its display
                ' column and its key column, as GenderCodes, GenderName and GenderCodeID on the
                ' next line.
                .AddCtlStrategy(New CtlStrategyComboBox("FirstName", txtFirstName))
                .AddCtlStrategy(New CtlStrategyTextBox("MiddleName", txtMiddleName))
                .AddCtlStrategy(New CtlStrategyTextBox("LastName", txtLastName))
                .AddCtlStrategy(New CtlStrategyTextBox("AlsoKnownAs", txtAlsKnownAs))
                .AddCtlStrategy(New CtlStrategyComboBox("GenderCodeID", cmbDBGender, "GenderCodes", "GenderName", "GenderCodeID"))
                .AddCtlStrategy(New CtlStrategyTextBox("MedicalRecordNumber", txtMedicalRecordNumber))
                .AddCtlStrategy(New CtlStrategyTextBox("AlternateID", txtAlternateID))
                .AddCtlStrategy(New CtlStrategyTextBox("SSN", txtSSN))
                .AddCtlStrategy(New CtlStrategyComboBox("InfantLanguageID", cmbDBLanguage, "Languages", "Description", "LanguageID"))
                .AddCtlStrategy(New CtlStrategyComboBox("EthnicID", cmbDBEthnicity, "Ethnics", "EthnicName", "EthnicID"))
                .AddCtlStrategy(New CtlStrategyComboBox("BloodType", cmbBloodType))
                .AddCtlStrategy(New CtlStrategyComboBox("BloodRh", cmbBloodRh))

                .AddCtlStrategy(New CtlStrategyTextBox("FatherFirstName", txtFatherFirstName))
                .AddCtlStrategy(New CtlStrategyTextBox("FatherLastName", txtFatherLastName))
                .AddCtlStrategy(New CtlStrategyTextBox("FatherHomePhone", txtFatherPhone))

                .AddCtlStrategy(New CtlStrategyTextBox("FatherEmail", txtFatherEmail))
                ' Multi-select grid strategies tie a child table of the model, here dtInfantRaces,
                ' to a grid. They store InfantRaceCodeID values picked from the Races table's
                ' RaceID and RaceName pairs.
                .AddCtlStrategy(New CtlStrategyGridViewMultiSelect("dtInfantRaces", grdRaces, "InfantRaceCodeID", New GridViewDataSrcDB("Races", "RaceID", "RaceName"), False))
                .AddCtlStrategy(New CtlStrategyGridViewMultiSelect("dtInfantAdmitResuscitations", grdResuscitations, "InfantAdmitResuscitationCodeID", New GridViewDataSrcDB("ResuscitationProcedures", "ResuscitationProcID", "Description"), False))

                .AddCtlStrategy(New CtlStrategyCheckBox("ShowMonitorsInterface", chkShowMonitorsInterface))

                .AddCtlStrategy(New CtlStrategyUpdatedBy("InfantClassUpdatedBy", lblUpdatedBy))
                .AddCtlStrategy(New CtlStrategyLabel("InfantClassUpdatedOn", lblUpdatedOn, "M/d/yy HH:mm:ss"))

                ' Entity is assigned only after every strategy has been added, so each registered
                ' control is already in the manager when it is given its model; the other seven
                ' blocks follow the same order.
                .Entity = currentInfant.InfantModel
            End With
            'set radio buttons
            rbBirthWeightOpt1.Checked = True
            ' When a button is not already checked, setting Checked raises its CheckedChanged
            ' handler at the bottom of this file. That handler enables the centimetre box and
            ' disables the inch box, and for weight it enables the main weight box while disabling
            ' the pound and ounce boxes.
            rbBirthLengthOpt1.Checked = True
            rbBirthHeadCircOpt1.Checked = True
            rbBirthAbGirthOpt1.Checked = True
            rbBirthChestCircOpt1.Checked = True

            With infantlivebirthModelCtlManager
                .AddCtlStrategy(New CtlStrategyNumericTextBox("BirthOrder", txtBirthOrder))
                .AddCtlStrategy(New CtlStrategyNumericTextBox("OutOfTotalBirths", txtOutOfTotalBirths))
                .AddCtlStrategy(New CtlStrategyDate("BirthDate", dtBirthDate))
                .AddCtlStrategy(New CtlStrategyTime("BirthTime", tmBirthTime))
                .AddCtlStrategy(New CtlStrategyNumericTextBox("BirthWeight", txtBirthWeight))
                .AddCtlStrategy(New CtlStrategyNumericTextBox("Length", txtBirthLengthCM))
                .AddCtlStrategy(New CtlStrategyNumericTextBox("HeadCirc", txtBirthHeadCircCM))
                .AddCtlStrategy(New CtlStrategyTextBox("BandNumber", txtBandNumber))
                ' One gestational-age strategy maps two model fields, GestationalAgeWeeks and
                ' GestationalAgeDaysAdd, onto the single txtGA text box.
                .AddCtlStrategy(New QuickAdmit.CtlStrategyGestAge("GestationalAgeWeeks", "GestationalAgeDaysAdd", txtGA))
                .AddCtlStrategy(New CtlStrategyComboBox("BasisOfGestationalAge", cmbBasisOfGestationalAge))
                .AddCtlStrategy(New CtlStrategyComboBox("SizeVsGestationalAge", cmbSizeVsGA))
                .AddCtlStrategy(New CtlStrategyComboBox("HospitalID", cmbDBBirthHospital, "Hospitals", "Name", "HospitalID"))
                .AddCtlStrategy(New CtlStrategyComboBox("MotherTransportedFromHospitalID", cmbDBMotherTransportedFrom, "Hospitals", "Name", "HospitalID"))
                ' Four radio buttons share the UltimateDeliveryMethod field, each standing for one
                ' code: V for rvVaginal, C for rbCsection, E for rbEmergCsect and U for
                ' rbNotYetSpecified.
                .AddCtlStrategy(New CtlStrategyRadioButton("UltimateDeliveryMethod", rvVaginal, "V", True))
                .AddCtlStrategy(New CtlStrategyRadioButton("UltimateDeliveryMethod", rbCsection, "C", False))
                .AddCtlStrategy(New CtlStrategyRadioButton("UltimateDeliveryMethod", rbEmergCsect, "E", False))
                .AddCtlStrategy(New CtlStrategyRadioButton("UltimateDeliveryMethod", rbNotYetSpecified, "U", False))
                .AddCtlStrategy(New CtlStrategyNumericTextBox("ApgarScore1Min", txtApgar1Min))
                .AddCtlStrategy(New CtlStrategyNumericTextBox("ApgarScore5Min", txtApgar5Min))
                .AddCtlStrategy(New CtlStrategyNumericTextBox("ApgarScore10Min", txtApgar10Min))
                .AddCtlStrategy(New CtlStrategyNumericTextBox("CordVesselsCount", txtNumCordVessels))
                .AddCtlStrategy(New CtlStrategyNumericTextBox("AbdominalGirth", txtBirthAbGirthCM))
                .AddCtlStrategy(New CtlStrategyNumericTextBox("ChestGirth", txtBirthChestCircCM))


                .Entity = currentInfant.InfantLiveBirthModel
            End With

            With fetusModelCtlManager
                .AddCtlStrategy(New CtlStrategyCheckBox("FluidClear", chkFluidClear))
                .AddCtlStrategy(New CtlStrategyCheckBox("FluidBlood", chkFluidBlood))
                .AddCtlStrategy(New CtlStrategyCheckBox("FluidMeconium", chkFluidMeconium))
                .AddCtlStrategy(New CtlStrategyDate("MembraneRuptureDate", dtMembraneRuptureDate))
                .AddCtlStrategy(New CtlStrategyTime("MembraneRuptureTime", tmMembraneRuptureTime))

                .Entity = currentInfant.FetusModel
            End With

            With pregnancyModelCtlManager
                .AddCtlStrategy(New CtlStrategyNumericTextBox("Pregnancies", txtGravida))
                .AddCtlStrategy(New CtlStrategyNumericTextBox("FullTerms", txtFullTerms))
                .AddCtlStrategy(New CtlStrategyNumericTextBox("Prematures", txtPrematures))
                .AddCtlStrategy(New CtlStrategyNumericTextBox("Abortions", txtAbortions))
                .AddCtlStrategy(New CtlStrategyNumericTextBox("LivingChildren", txtLiving))
                .AddCtlStrategy(New CtlStrategyDate("LastMenstrualPeriodDate", dtLMP))
                .AddCtlStrategy(New CtlStrategyCheckBox("PrenatalCare", chkPrenatalCare))
                .AddCtlStrategy(New CtlStrategyCheckBox("PriorCsection", chkPriorCsection))
                .AddCtlStrategy(New CtlStrategyTextBox("DoctorIDPrimaryOB", txtPrimaryOBID))
                .AddCtlStrategy(New CtlStrategyComboBoxFlowsheet("FeedingPrefCode", cmbDBFeedingPreference))

                .AddCtlStrategy(New CtlStrategyDate("AssignedEDC", dtAssignedEDC))
                .AddCtlStrategy(New CtlStrategyComboBox("AssignedEDCBasedOn", cmbAssignedEDCBasedOn))
                .AddCtlStrategy(New CtlStrategyDate("FirstBreastPumpDate", dtFirstBreastPump))
                .AddCtlStrategy(New CtlStrategyTime("FirstBreastPumpTime", tmFirstBreastPump))

                .AddCtlStrategy(New CtlStrategyGridViewMultiSelect("dtInfMaternalComps", grdMaternalComplications, "MaternalComplicationsID", New GridViewDataSrcDB("MaternalComplications", "MaternalComplicationsID", "Description"), False))

                .AddCtlStrategy(New CtlStrategyGridViewMultiSelect("dtInfMaternalMeds", grdMaternalMedications, "MaternalMedicationID", New GridViewDataSrcDB("MaternalMedications", "MaternalMedicationsID", "Description"), False))

                .AddCtlStrategy(New CtlStrategyGridViewMultiSelect("dtInfMaternalRisks", grdMaternalRisks, "MaternalRiskFactorsID", New GridViewDataSrcDB("MaternalRiskFactors", "MaternalRiskFactorsID", "Description"), False))

                ' The maternal screens grid pairs each screen from MaternalScreens with a result
                ' ID chosen from MaternalScreenResults. The results list is sorted by SortOrder
                ' and then Description, while the screens are sorted by Description.
                .AddCtlStrategy(New CtlStrategyGridViewMultiSelectList("dtInfMaternalScreens", grdMaternalScreens, "MaternalScreensID", "ResultID", New GridViewDataSrcDB("MaternalScreens", "MaternalScreensID", "Description", "Description"), New GridViewDataSrcDB("MaternalScreenResults", "MatScreenResultsID", "Description", "SortOrder, Description"), "UKN", True, False))


                .Entity = currentInfant.PregnancyModel
            End With
            ' completes the population of the fields descending from the OutpatientProviderID
            Call txtPrimaryOBID_Validated(Nothing, Nothing)

            'These next sets change the validation labels and cause the cmbDBProviders to have the masklists they need
            With pregnancydeliverystatisticsModelCtlManager

                .AddCtlStrategy(New CtlStrategyNumericTextBox("MotherAge", txtMotherAgeAtDelivery))
                .AddCtlStrategy(New CtlStrategyDate("LaborOnsetDate", dtLaborOnsetDate))
                .AddCtlStrategy(New CtlStrategyTime("LaborOnsetTime", tmLaborOnsetTime))
                .AddCtlStrategy(New CtlStrategyCheckBox("TriedVBAC", chkVBACattempted))
                .Entity = currentInfant.PregnancyDeliveryStatisticsModel
            End With

            With pregnancymotherdemogModelCtlManager
                .AddCtlStrategy(New CtlStrategyComboBox("MotherMaritalStatusID", cmbDBMaritalStatus, "MaritalStatuses", "Description", "MaritalStatusID"))
                .AddCtlStrategy(New CtlStrategyTextBox("MotherAddrStreet", txtStreetAddress))
                .AddCtlStrategy(New CtlStrategyTextBox("MotherAddrApptNumber", txtApmtNumber))
                .AddCtlStrategy(New CtlStrategyTextBox("MotherAddrCity", txtCity))
                .AddCtlStrategy(New CtlStrategyComboBox("MotherAddrCounty", cmbDBcounty, "CountyCodes", "CountyName", "CountyID"))
                .AddCtlStrategy(New CtlStrategyComboBox("MotherAddrState", cmbDBstate, "States", "StateName", "StateID"))
                .AddCtlStrategy(New CtlStrategyTextBox("MotherAddrZipCode5", txtZip5))
                .AddCtlStrategy(New CtlStrategyTextBox("MotherAddrZipCode4", txtZip4))
                .AddCtlStrategy(New CtlStrategyComboBox("MotherAddressCountryID", cmbDBcountry, "Countries", "Description", "CountryID"))
                .AddCtlStrategy(New CtlStrategyCheckBox("MotherInsideCity", chkInsideCity))
                .AddCtlStrategy(New CtlStrategyTextBox("MotherPhone", txtHomePhone))
                .AddCtlStrategy(New CtlStrategyTextBox("MotherPager", txtCellPhone))
                .AddCtlStrategy(New CtlStrategyTextBox("MotherAlternatePhone", txtAltPhone))
                .AddCtlStrategy(New CtlStrategyTextBox("MotherEmail", txtEmail))
                .AddCtlStrategy(New CtlStrategyTextBox("MotherHospRoomPhone", txtMotherHospRoomPhone))
                .AddCtlStrategy(New CtlStrategyTextBox("MotherFax", txtFax))
                .AddCtlStrategy(New CtlStrategyTextBox("MotherWebSite", txtWebSite))
                .AddCtlStrategy(New CtlStrategyTextBox("MotherEmployer", txtEmployer))
                .AddCtlStrategy(New CtlStrategyComboBox("MotherOccupationID", cmbDBoccupation, "Occupations", "Description", "OccupationID"))
                .AddCtlStrategy(New CtlStrategyComboBox("MotherIndustryID", cmbDBindustry, "Industries", "Description", "IndustryID"))
                .AddCtlStrategy(New CtlStrategyComboBox("MotherReligionID", cmbDBreligion, "Religions", "Description", "ReligionID"))
                .AddCtlStrategy(New CtlStrategyComboBox("MotherPrimaryLanguageID", cmbDBPrimaryLanguage, "Languages", "Description", "LanguageID"))
                .AddCtlStrategy(New CtlStrategyComboBox("MotherSecondLanguageID", cmbDBSecondaryLanguage, "Languages", "Description", "LanguageID"))
                .AddCtlStrategy(New CtlStrategyNumericTextBox("MotherYearsOfEducation", txtYearsEducation))
                .AddCtlStrategy(New CtlStrategyComboBox("InsPlanIDPrimary", cmbDBprimarypayor, "Payors", "Description", "PayorID"))
                .AddCtlStrategy(New CtlStrategyComboBox("InsPlanIDSecondary", cmbDBsecondarypayor, "Payors", "Description", "PayorID"))
                .Entity = currentInfant.PregnancyMotherDemogModel
            End With

            With pregnancycommentsModelCtlManager
                .AddCtlStrategy(New CtlStrategyTextBox("BirthHistoryComments", txtPregnancyComments))
                .Entity = currentInfant.PregnancyCommentsModel
            End With
            With motherModelCtlManager
                .AddCtlStrategy(New CtlStrategyTextBox("CurrentFirstName", txtMotherFirstName))
                .AddCtlStrategy(New CtlStrategyTextBox("CurrentMiddleName", txtMotherMiddleName))
                .AddCtlStrategy(New CtlStrategyTextBox("CurrentLastName", txtMotherLastName))
                .AddCtlStrategy(New CtlStrategyTextBox("MaidenLastName", txtMotherMaidenName))
                .AddCtlStrategy(New CtlStrategyDate("DateOfBirth", dtMotherBirthDate))
                .AddCtlStrategy(New CtlStrategyTextBox("MedicalRecordNumber", txtMotherMRN))
                .AddCtlStrategy(New CtlStrategyTextBox("SSN", txtMotherSSN))
                .AddCtlStrategy(New CtlStrategyComboBox("BloodType", cmbMotherBloodType))
                .AddCtlStrategy(New CtlStrategyComboBox("BloodRh", cmbMotherBloodRh))
                .Entity = currentInfant.motherModel
            End With
            ' Once binding is done, a basis of gestational age that is empty or only spaces is
            ' shown as Not Yet Specified.
            If Trim(cmbBasisOfGestationalAge.Text) = "" Then
                cmbBasisOfGestationalAge.Text = "Not Yet Specified"
            End If
            ' Each Require config item that is True gives the matching control the same background
            ' colour as txtLastName; the EDC item colours both the date and its based-on combo.
            If NNMConfigItem("RequireAlternateID") = True Then
                Me.txtAlternateID.BackColor = Me.txtLastName.BackColor
            End If
            If NNMConfigItem("RequireBandNumber") = True Then
                Me.txtBandNumber.BackColor = Me.txtLastName.BackColor
            End If
            If NNMConfigItem("RequireEDC") = True Then
                Me.dtAssignedEDC.BackColor = Me.txtLastName.BackColor
                Me.cmbAssignedEDCBasedOn.BackColor = Me.txtLastName.BackColor
            End If
            ' The monitors checkbox is hidden unless GarvefenMonitors is True, but it stays bound
            ' to ShowMonitorsInterface either way.
            If NNMConfigItem("GarvefenMonitors") = True Then
                Me.chkShowMonitorsInterface.Visible = True
            Else
                Me.chkShowMonitorsInterface.Visible = False
            End If

            ' Both captions come from configuration text.
            lblBandNumber.Text = NNMConfigItem("BandNumberLabel")
            lblAlternateID.Text = NNMConfigItem("AlternateIDLabel")

            ' We will allow a comment by default to be entered on the Admission screen. 
            cmdTextTemplate.Enabled = CBool(NNMConfigItem("AllowPersonalTextCommentTemplates")) Or CBool(NNMConfigItem("AllowGlobalTextCommentTemplates"))


            ' These defaults are written after all managers have their entities, so they replace
            ' whatever the bound controls showed. The data verification and Ballard buttons stay
            ' disabled in this branch and are enabled only in the Else branch.
            If Me.currentInfant.EditMode = ConnectionState.Closed Then
                Me.cmbBasisOfGestationalAge.Text = "Not Yet Specified"
                Me.txtFirstName.Text = "Baby Girl"
                Me.cmbDBGender.Text = "Female"
                ' The birth date default is the date part of the SQL Server clock rather than the
                ' workstation clock.
                Me.dtBirthDate.Value = NDDateTime.DateOnly(ICLADO.SQLServerDateTime())
                Me.cmbBasisOfGestationalAge.Text = "Not Yet Specified"
                Me.cmbSizeVsGA.Text = "Not Yet Specified"
                rbNotYetSpecified.Checked = True
                txtMotherFirstName.Text = "Mom"
                ' The primary OB ID comes from the UnknownPhysicianID config item. When that item
                ' reads as an empty string through DbStr, the literal unk is used instead.
                If GenericADO.DbStr(NNMConfig.NNMConfigItem("UnknownPhysicianID")) <> "" Then
                    txtPrimaryOBID.Text = GenericADO.DbStr(NNMConfig.NNMConfigItem("UnknownPhysicianID"))
                Else
                    txtPrimaryOBID.Text = "unk"
                End If
                ' The validation handler is called again by hand because changing Text in code
                ' does not raise Validated, which WinForms fires only when focus leaves the
                ' control.
                Call txtPrimaryOBID_Validated(Nothing, Nothing)
                ' The birth hospital defaults to the infant's OrgID, the country to USA and the
                ' state to the DefaultState config item.
                cmbDBBirthHospital.Value = Me.currentInfant.OrgID
                cmbDBcountry.Value = "USA"
                cmbDBstate.Text = NNMConfig.NNMConfigItem("DefaultState")
                Me.cmdDataVerifications.Enabled = False
                Me.cmdBallard.Enabled = False
                ' A new record starts as birth 1 out of 1 total births.
                Me.txtBirthOrder.Value = 1
                Me.txtOutOfTotalBirths.Value = 1

            Else
                Me.cmdDataVerifications.Enabled = True
                Me.cmdBallard.Enabled = True
                ' refresh the verifications databind
                RefreshDataVerifications()
            End If


            ' in the interest of safety as well as improved security, we are going to disable all the Patient Data screens if the user doesn't have read-write access
            If SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then 'the user doesn't have write access; we disable all the buttons and patient-data input ctls here
                ' Read-only users lose both save buttons and the verifications button, and every
                ' input on all eight managers is disabled.
                Me.cmdSave.Enabled = False
                Me.cmdSaveAndClose.Enabled = False
                Me.cmdDataVerifications.Enabled = False
                'set the ctl managers to disable
                infantModelCtlManager.DisableInputs()
                infantlivebirthModelCtlManager.DisableInputs()
                fetusModelCtlManager.DisableInputs()
                pregnancyModelCtlManager.DisableInputs()
                pregnancydeliverystatisticsModelCtlManager.DisableInputs()
                pregnancymotherdemogModelCtlManager.DisableInputs()
                pregnancycommentsModelCtlManager.DisableInputs()
                motherModelCtlManager.DisableInputs()

            End If
            ' disable the save button if the admission has been de-activated
            If Me.Infant.ActiveAdmission IsNot Nothing AndAlso Me.Infant.ActiveAdmission.IsDischarged Then
                ' A discharged active admission disables only the two save buttons; inputs and the
                ' verifications button keep whatever state the steps above gave them. This check
                ' only ever disables and never re-enables, so it cannot undo the read-only block.
                Me.cmdSave.Enabled = False
                Me.cmdSaveAndClose.Enabled = False
            End If
            FormLoadDone = True
            ' GA text is captured after FormLoadDone is set, so it reflects the bound value plus
            ' any defaults applied above.
            Me.SavedGAtext = txtGA.Text
        End Sub

        ''' <summary>
        ''' Rebuilds the verification grid from scratch on every call. The old table and adapter are
        ''' dropped, a new query selects every DemographicDataVerifications row for this infant's
        ''' OrgID and PatientID, and the grid is rebound to the new table's DefaultView.
        ''' </summary>
        Private Sub RefreshDataVerifications()
            'refresh the verifications databind
            dtDataVerifications = Nothing
            daDataVerifications = Nothing
            Dim vsql As String
            ' SQLStr and SQLInt format the organisation and patient values into the SQL text, and
            ' rows come back newest VerifiedOn first, so the latest verification is the top grid
            ' row.
            vsql = "Select * from DemographicDataVerifications " & _
            " where Orgid = " & GenericADO.SQLStr(Me.currentInfant.OrgID) & " And PatientID = " & GenericADO.SQLInt(Me.currentInfant.PatientID) & _
        " ORDER BY VerifiedOn Desc"
            ' CreateDaAndFillDs builds a new adapter in daDataVerifications and fills
            ' dtDataVerifications, which the next line needs to be non-Nothing before it binds the
            ' grid.
            Call ICLADO.CreateDaAndFillDs(daDataVerifications, vsql, GenericADO.DaCommands.dacInsert, True, dtDataVerifications, Nothing, False)
            grdDataVerifications.SetDataBinding(dtDataVerifications.DefaultView, "", True)
        End Sub

        ''' <summary>
        ''' Moves focus to the control bound to FieldName in the model named by
        ''' currentInfant.Err.ModelInError. The model name is lower-cased before matching, so an
        ''' error in PregnancyModel becomes pregnancymodel and focus goes through
        ''' pregnancyModelCtlManager.FocusCtl. An empty field name returns at once, and a model name
        ''' matching none of the eight cases does nothing.
        ''' </summary>
        Private Sub SetFocus(ByVal FieldName As String)
            If FieldName = "" Then Exit Sub

            Select Case LCase(currentInfant.Err.ModelInError)

                Case "infantmodel"

                    infantModelCtlManager.FocusCtl(FieldName)
                Case "infantlivebirthmodel"

                    infantlivebirthModelCtlManager.FocusCtl(FieldName)
                Case "fetusmodel"

                    fetusModelCtlManager.FocusCtl(FieldName)
                Case "mothermodel"

                    motherModelCtlManager.FocusCtl(FieldName)
                Case "pregnancymodel"

                    pregnancyModelCtlManager.FocusCtl(FieldName)
                Case "pregnancymotherdemogmodel"

                    pregnancymotherdemogModelCtlManager.FocusCtl(FieldName)
                Case "pregnancycommentsmodel"

                    pregnancycommentsModelCtlManager.FocusCtl(FieldName)

                Case "pregnancydeliverystatisticsmodel"

                    pregnancydeliverystatisticsModelCtlManager.FocusCtl(FieldName)


            End Select


        End Sub


        ''' <summary>
        ''' Opens the Patient_Data_Screen.htm topic of the help with this form as owner.
        ''' </summary>
        Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click

            NNMMisc.ShowNNMHelp(Me, "Patient_Data_Screen.htm")

        End Sub

        ''' <summary>
        ''' Each Opt1 or Opt2 handler enables the box or boxes for its own unit and disables the
        ''' other unit's. The weight pair switches between txtBirthWeight and the two pound and
        ''' ounce boxes, while the length, head, abdominal and chest pairs each switch one
        ''' centimetre box against one inch box.
        ''' </summary>
        Private Sub rbBirthWeightOpt1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbBirthWeightOpt1.CheckedChanged
            txtBirthWeight.Enabled = True
            txtBirthWeightLbs.Enabled = False
            txtBirthWeightOz.Enabled = False
        End Sub
        Private Sub rbBirthWeightOpt2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbBirthWeightOpt2.CheckedChanged
            txtBirthWeightLbs.Enabled = True
            txtBirthWeightOz.Enabled = True
            txtBirthWeight.Enabled = False
        End Sub
        Private Sub rbBirthLengthOpt1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbBirthLengthOpt1.CheckedChanged
            txtBirthLengthCM.Enabled = True
            txtBirthLengthIN.Enabled = False
        End Sub
        ''' <summary>
        ''' Opt2 handlers are the mirror of their Opt1 partners, enabling the inch box and disabling
        ''' the centimetre box that is bound to the live birth model.
        ''' </summary>
        Private Sub rbBirthLengthOpt2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbBirthLengthOpt2.CheckedChanged
            txtBirthLengthIN.Enabled = True
            txtBirthLengthCM.Enabled = False
        End Sub
        Private Sub rbBirthHeadCircOpt1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbBirthHeadCircOpt1.CheckedChanged
            txtBirthHeadCircCM.Enabled = True
            txtBirthHeadCircIN.Enabled = False
        End Sub
        Private Sub rbBirthHeadCircOpt2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbBirthHeadCircOpt2.CheckedChanged
            txtBirthHeadCircIN.Enabled = True
            txtBirthHeadCircCM.Enabled = False
        End Sub
        Private Sub rbBirthAbGirthOpt1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbBirthAbGirthOpt1.CheckedChanged
            txtBirthAbGirthCM.Enabled = True
            txtBirthAbGirthIN.Enabled = False
        End Sub
        Private Sub rbBirthAbGirthOpt2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbBirthAbGirthOpt2.CheckedChanged
            txtBirthAbGirthIN.Enabled = True
            txtBirthAbGirthCM.Enabled = False
        End Sub
        Private Sub rbBirthChestCircOpt1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbBirthChestCircOpt1.CheckedChanged
            txtBirthChestCircCM.Enabled = True
            txtBirthChestCircIN.Enabled = False
        End Sub
        Private Sub rbBirthChestCircOpt2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbBirthChestCircOpt2.CheckedChanged
            txtBirthChestCircIN.Enabled = True
            txtBirthChestCircCM.Enabled = False
        End Sub

    End Class

End Namespace
