Option Explicit On 
Option Strict On
Imports Garvefen.ICCBL.DataAccess.GenericADO
Imports Garvefen.ICCBL.DataAccess.ICLADO
Imports Garvefen.ICCBL.GarvefenCommonUtilities
Imports Garvefen.ICCBL.GarvefenDAL
Imports Garvefen.NNM
Imports Garvefen.ICCBL.SystemTools.modOutlineTopicSortOrder

Namespace NNM
    Partial Public Class frmMain
        Inherits Garvefen.NNM.frmNNMCfgBase

#Region "Menu Items"

        ''' <summary>
        ''' The wrapper is created and used in one statement. Call is required because a VB
        ''' statement cannot start with New. ShowFrm is given True as its only argument here.
        ''' </summary>
        Private Sub MedicationsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MedicationsToolStripMenuItem.Click
            Call New frmNNMMedicationFindIDWrap().ShowFrm(True)
        End Sub

        Private Sub mnuSpecialExam_Click(sender As Object, e As EventArgs) Handles mnuSpecialExam.Click
            ' Like most handlers in this file, this builds a new form on each click and shows it
            ' modally. The main window stays inactive until the editor closes, and nothing carries
            ' over from one click to the next.
            Dim f As New frmSpecialExamCodeEnterID()
            f.ShowDialog()
        End Sub

        Private Sub mnuToxicologyScreenCodes_Click(sender As Object, e As EventArgs) Handles mnuToxicologyScreenCodes.Click
            Dim f As New frmToxScreenEnterID()
            f.ShowDialog()
        End Sub

        Private Sub mnuBloodDrawnReason_Click(sender As Object, e As EventArgs) Handles mnuBloodDrawnReason.Click
            ' The third argument names the list to edit as a plain string, so a misspelling fails
            ' only at run time. Keep each string exactly as written.
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "BloodDrawnCodes")
            f.ShowDialog()
        End Sub

        Private Sub mnuBloodScreenCodes_Click(sender As Object, e As EventArgs) Handles mnuBloodScreenCodes.Click
            ' This uses the same shared list editor as the blood drawn reasons.
            ' ICLADO.GetConnection is called again on each click and handed to the editor with the
            ' application enum and the list name.
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "BloodScreenCodes")
            f.ShowDialog()
        End Sub

        Private Sub mnuPathogenCodes_Click(sender As Object, e As EventArgs) Handles mnuPathogenCodes.Click
            Dim f As New frmPathogenEnterID()
            f.ShowDialog()
        End Sub

        Private Sub mnuBiliRiskCodes_Click(sender As Object, e As EventArgs) Handles mnuBiliRiskCodes.Click
            ' BiliRiskCodes opens the shared editor with only the three arguments, with no filter
            ' and no caption, the form used for every plain list in this file.
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "BiliRiskCodes")
            f.ShowDialog()
        End Sub

        Private Sub mnuImmunizationCodes_Click(sender As Object, e As EventArgs) Handles mnuImmunizationCodes.Click
            ' Immunization codes are another plain list. Only the list name string tells this
            ' handler apart from the other shared-editor handlers.
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "ImmunizationCodes")
            f.ShowDialog()
        End Sub

        ''' <summary>
        ''' The trailing underscore is part of both the handler name and the menu item name. The
        ''' Handles clause must keep mnuO2DeliveryModesProd_ exactly as the menu item is named.
        ''' </summary>
        Private Sub mnuO2DeliveryModesProd__Click(sender As Object, e As EventArgs) Handles mnuO2DeliveryModesProd_.Click
            ' False here and True under Settings open the same O2 delivery modes form in its two
            ' modes.
            Dim f As New Flowsheet.frmO2DeliveryModes(False)
            f.ShowDialog()
        End Sub

        ''' <summary>
        ''' The handler is named mnuFormulas_Click, but the Handles clause ties it to
        ''' FormulasToolStripMenuItem. The clause, not the method name, decides which click runs it.
        ''' </summary>
        Private Sub mnuFormulas_Click(sender As Object, e As EventArgs) Handles FormulasToolStripMenuItem.Click
            Dim f As New frmFormulaEnterID()
            f.ShowDialog()
        End Sub

        Private Sub mnuFeedingMethods_Click(sender As Object, e As EventArgs) Handles FeedingMethodsToolStripMenuItem.Click
            Dim f As New frmFeedingMethodEnterID()
            f.ShowDialog()
        End Sub

        Private Sub mnuIVLipids_Click(sender As Object, e As EventArgs) Handles IVLipidsToolStripMenuItem.Click
            Dim f As New frmLipidsEnterID()
            f.ShowDialog()
        End Sub

        ''' <summary>
        ''' Code classifiers have their own editor with no arguments, unlike the list-based screens.
        ''' </summary>
        Private Sub mnuCodeClassifiers_Click(sender As Object, e As EventArgs) Handles mnuCodeClassifiers.Click
            Dim f As New frmCodeClassifierEnterID()
            f.ShowDialog()
        End Sub

        Private Sub mnuWeightFemale_Click(sender As Object, e As EventArgs) Handles WeightFemaleToolStripMenuItem.Click
            ' The filter is literal SQL text. F, M and B must match the Gender values stored in
            ' the chart table. The head circumference and length charts repeat the same pattern.
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "WeightChart", "Gender = 'F'", "female")
            f.ShowDialog()
        End Sub

        ''' <summary>
        ''' The fifth argument is the caption word, lower case "male", while the filter compares
        ''' Gender with the single letter M. The two must agree for the caption to match the rows
        ''' shown.
        ''' </summary>
        Private Sub mnuWeightMale_Click(sender As Object, e As EventArgs) Handles WeightMaleToolStripMenuItem.Click
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "WeightChart", "Gender = 'M'", "male")
            f.ShowDialog()
        End Sub

        Private Sub mnuWeightBoth_Click(sender As Object, e As EventArgs) Handles WeightBothToolStripMenuItem.Click
            ' B is a third stored Gender value beside F and M. Rows marked B are edited in this
            ' list, apart from either single-gender list.
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "WeightChart", "Gender = 'B'", "both")
            f.ShowDialog()
        End Sub

        ''' <summary>
        ''' Head circumference uses the HeadCircChart list with the same three Gender filters as
        ''' WeightChart. The lower-case mnuheadcirc names still work because VB identifiers are
        ''' case-insensitive.
        ''' </summary>
        Private Sub mnuheadcircFemale_Click(sender As Object, e As EventArgs) Handles HeadCircFemaleToolStripMenuItem.Click
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "HeadCircChart", "Gender = 'F'", "female")
            f.ShowDialog()
        End Sub

        Private Sub mnuheadcircMale_Click(sender As Object, e As EventArgs) Handles HeadCircMaleToolStripMenuItem.Click
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "HeadCircChart", "Gender = 'M'", "male")
            f.ShowDialog()
        End Sub

        Private Sub mnuheadcircBoth_Click(sender As Object, e As EventArgs) Handles HeadCircBothToolStripMenuItem.Click
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "HeadCircChart", "Gender = 'B'", "both")
            f.ShowDialog()
        End Sub

        ''' <summary>
        ''' LengthChart follows the same F, M and B pattern as the weight and head circumference
        ''' charts. Only the list name differs.
        ''' </summary>
        Private Sub mnuLengthFemale_Click(sender As Object, e As EventArgs) Handles LengthFemaleToolStripMenuItem.Click
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "LengthChart", "Gender = 'F'", "female")
            f.ShowDialog()
        End Sub

        Private Sub mnuLengthMale_Click(sender As Object, e As EventArgs) Handles LengthMaleToolStripMenuItem.Click
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "LengthChart", "Gender = 'M'", "male")
            f.ShowDialog()
        End Sub

        Private Sub mnuLengthBoth_Click(sender As Object, e As EventArgs) Handles LengthBothToolStripMenuItem.Click
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "LengthChart", "Gender = 'B'", "both")
            f.ShowDialog()
        End Sub

        Private Sub mnuFHHRelatives_Click(sender As Object, e As EventArgs) Handles RelativesToolStripMenuItem.Click
            ' The family history lists for relatives, history statuses and problem statuses are
            ' plain lists in the shared editor. Problem codes are the only family history entry
            ' with a wrapper of their own.
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "FHHRelativeList")
            f.ShowDialog()
        End Sub

        Private Sub mnuFHHHistoryStatuses_Click(sender As Object, e As EventArgs) Handles HistoryStatusesToolStripMenuItem.Click
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "FHHStatusList")
            f.ShowDialog()
        End Sub

        Private Sub mnuFHHProblemCodes_Click(sender As Object, e As EventArgs) Handles ProblemCodesToolStripMenuItem.Click
            ' This wrapper opens through ShowFrm rather than ShowDialog.
            Dim f As New frmFHHProblemEnterWrap()
            f.ShowFrm()
        End Sub

        Private Sub mnuFHHProblemStatuses_Click(sender As Object, e As EventArgs) Handles ProblemStatusesToolStripMenuItem.Click
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "FHHProblemStatusList")
            f.ShowDialog()
        End Sub

        Private Sub mnuEyeExamResults_Click(sender As Object, e As EventArgs) Handles ResultsToolStripMenuItem.Click
            ' The filter is SQL text, and SQLStr quotes the code type. Both eye exam editors share
            ' the same table and differ only in this code type and their caption.
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "nursingflowsheetcodes", "CodeType = " & SQLStr("EyeExamDetails"), "Eye Exam Details")
            f.ShowDialog()
            ' ShowDialog is modal, so this runs only once the editor has closed, on every close
            ' including a cancel. Keep it after ShowDialog so that NursingFlowsheetCodes is
            ' cleared of what it held before the edit.
            Flowsheet.NursingFlowsheetCodes.ClearCodes()
        End Sub

        Private Sub mnuEyeExamOtherFindings_Click(sender As Object, e As EventArgs) Handles OtherFindingsToolStripMenuItem.Click
            ' EyeExamFindings is the code type for other findings, and EyeExamDetails is the code
            ' type for results. Both strings must match the CodeType values stored in
            ' nursingflowsheetcodes.
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "nursingflowsheetcodes", "CodeType = " & SQLStr("EyeExamFindings"), "Eye Exam Other Findings")
            f.ShowDialog()
            ' Same order as the Eye Exam Results handler: clear only after the modal editor has
            ' closed.
            Flowsheet.NursingFlowsheetCodes.ClearCodes()
        End Sub

        Private Sub mnuNoteOutlineTopics_Click(sender As Object, e As EventArgs) Handles NoteOutlineTopicsToolStripMenuItem.Click
            ' frmNoteLineCodesList takes no arguments, unlike the comment and template forms
            ' below, which take the For All flag.
            Dim f As New frmNoteLineCodesList
            f.ShowDialog()
        End Sub

        Private Sub mnuNoteOutlineTopicCommentsForMe_Click(sender As Object, e As EventArgs) Handles NoteOutlineTopicCommentsForMeToolStripMenuItem.Click
            ' False is passed for the For Me menu and True for For All. The physical exam comment
            ' selector uses the same convention.
            Dim f As New frmNoteLineComments(False)
            f.ShowDialog()
        End Sub

        Private Sub mnuNoteOutlineTopicCommentsForAll_Click(sender As Object, e As EventArgs) Handles NoteOutlineTopicCommentsForAllToolStripMenuItem.Click
            Dim f As New frmNoteLineComments(True)
            f.ShowDialog()
        End Sub

        Private Sub mnuNoteTemplatesForMe_Click(sender As Object, e As EventArgs) Handles NoteTemplatesForMeToolStripMenuItem.Click
            ' Note templates use the same flag as the topic comments: False for For Me and True
            ' for For All.
            Dim f As New frmNoteTemplatesFind(False)
            f.ShowDialog()
        End Sub

        Private Sub mnuNoteTemplatesForAll_Click(sender As Object, e As EventArgs) Handles NoteTemplatesForAllToolStripMenuItem.Click
            Dim f As New frmNoteTemplatesFind(True)
            f.ShowDialog()
        End Sub

        Private Sub mnuNoteCommentGroupsForMe_Click(sender As Object, e As EventArgs) Handles NoteCommentGroupsForMeToolStripMenuItem.Click
            ' ShowFrm takes the For All flag first, then an empty string and zero. The two comment
            ' group menus differ only in that flag.
            Call New wrapGroupNoteComments().ShowFrm(False, "", 0)
        End Sub

        Private Sub mnuNoteCommentGroupsForAll_Click(sender As Object, e As EventArgs) Handles NoteCommentGroupsForAllToolStripMenuItem.Click
            Call New wrapGroupNoteComments().ShowFrm(True, "", 0)
        End Sub

        Private Sub mnuNoteTypes_Click(sender As Object, e As EventArgs) Handles NoteTypesToolStripMenuItem.Click
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "NoteTypes")
            f.ShowDialog()
        End Sub

        Private Sub mnuTextCommentTemplatesForMe_Click(sender As Object, e As EventArgs) Handles TextCommentTemplatesForMeToolStripMenuItem.Click
            Dim f As New frmTextCommentTemplateFindWrap
            ' The two flags are swapped between the For Me and For All menus, and that is the only
            ' difference between them.
            f.ShowFrm(True, False)
        End Sub

        Private Sub mnuTextCommentTemplatesForAll_Click(sender As Object, e As EventArgs) Handles TextCommentTemplatesForAllToolStripMenuItem.Click
            Dim f As New frmTextCommentTemplateFindWrap
            f.ShowFrm(False, True)
        End Sub

        Private Sub mnuPhysicalExamCommentsForMe_Click(sender As Object, e As EventArgs) Handles PhysicalExamCommentsForMeToolStripMenuItem.Click
            Dim f As New frmSelectPhysExamCommentType(False)
            f.ShowDialog()
        End Sub

        Private Sub mnuPhysicalExamCommentsForAll_Click(sender As Object, e As EventArgs) Handles PhysicalExamCommentsForAllToolStripMenuItem.Click
            Dim f As New frmSelectPhysExamCommentType(True)
            f.ShowDialog()
        End Sub

        Private Sub IVSolutionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IVSolutionsToolStripMenuItem.Click
            ' This handler keeps the designer's default name, IVSolutionsToolStripMenuItem_Click.
            ' The Handles clause wires it to the IV solutions item.
            Dim f As New frmIVTemplateEnterID()
            f.ShowDialog()
        End Sub

        Private Sub mnuMaternalComplications_Click(sender As Object, e As EventArgs) Handles MaternalComplicationsToolStripMenuItem.Click
            ' Complications, medications, risk factors and screens each have a dedicated maternal
            ' editor. Only the screen results, further down, go through the shared list editor.
            Dim f As New frmMaternalComplicationEnterID
            f.ShowDialog()
        End Sub

        Private Sub mnuMaternalMedications_Click(sender As Object, e As EventArgs) Handles MaternalMedicationsToolStripMenuItem.Click
            Dim f As New frmMaternalMedicationEnterID
            f.ShowDialog()
        End Sub

        Private Sub mnuMaternalRiskFactors_Click(sender As Object, e As EventArgs) Handles MaternalRiskFactorsToolStripMenuItem.Click
            Dim f As New frmMaternalRiskEnterID
            f.ShowDialog()
        End Sub

        Private Sub mnuMaternalScreens_Click(sender As Object, e As EventArgs) Handles MaternalScreensToolStripMenuItem.Click
            Dim f As New frmMaternalScreenEnterID
            f.ShowDialog()
        End Sub

        Private Sub mnuMaternalScreenResults_Click(sender As Object, e As EventArgs) Handles MaternalScreenResultsToolStripMenuItem.Click
            ' MaternalScreenResults is a plain list in the shared editor, unlike the four maternal
            ' editors above it.
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "MaternalScreenResults")
            f.ShowDialog()
        End Sub

        Private Sub mnuResuscitationProcs_Click(sender As Object, e As EventArgs) Handles mnuResuscitationProcs.Click
            Dim f As New frmResuscitationProcedureEnterID()
            f.ShowDialog()
        End Sub

        Private Sub mnuOccupations_Click(sender As Object, e As EventArgs) Handles OccupationsToolStripMenuItem.Click
            ' From Occupations to Countries, and again for MaritalStatuses, the demographic lists
            ' use the shared editor. Ethnicities, races and counties have their own forms.
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "Occupations")
            f.ShowDialog()
        End Sub

        Private Sub mnuIndustries_Click(sender As Object, e As EventArgs) Handles IndustriesToolStripMenuItem.Click
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "Industries")
            f.ShowDialog()
        End Sub

        Private Sub mnuReligions_Click(sender As Object, e As EventArgs) Handles ReligionsToolStripMenuItem.Click
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "Religions")
            f.ShowDialog()
        End Sub

        Private Sub mnuLanguages_Click(sender As Object, e As EventArgs) Handles LanguagesToolStripMenuItem.Click
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "Languages")
            f.ShowDialog()
        End Sub

        Private Sub mnuCountries_Click(sender As Object, e As EventArgs) Handles CountriesToolStripMenuItem.Click
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "Countries")
            f.ShowDialog()
        End Sub

        ''' <summary>
        ''' The handler and the menu item are both spelled Enthnics. The Handles clause must match
        ''' the menu item's name exactly as written.
        ''' </summary>
        Private Sub mnuEnthnics_Click(sender As Object, e As EventArgs) Handles EnthnicsToolStripMenuItem.Click
            Dim f As New frmEthnicEnterID
            f.ShowDialog()
        End Sub

        Private Sub mnuRaces_Click(sender As Object, e As EventArgs) Handles RacesToolStripMenuItem.Click
            Dim f As New frmRaceEnterID
            f.ShowDialog()
        End Sub

        Private Sub mnuCounties_Click(sender As Object, e As EventArgs) Handles CountiesToolStripMenuItem.Click
            Dim f As New frmCountyEnterID()
            f.ShowDialog()
        End Sub

        Private Sub mnuMaritalStatuses_Click(sender As Object, e As EventArgs) Handles MaritalStatusesToolStripMenuItem.Click
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "MaritalStatuses")
            f.ShowDialog()
        End Sub

        ''' <summary>
        ''' This handler's name lacks the _Click suffix, but the Handles clause still wires it to
        ''' the Medical Groups menu item.
        ''' </summary>
        Private Sub mnuMedicalGroups(sender As Object, e As EventArgs) Handles MedicalGroupsToolStripMenuItem.Click
            ' The same editor serves Medical Groups and Personnel Agencies. Only the code passed
            ' in tells them apart: "D" here and "P" for agencies.
            Dim f As New frmMedicalGroupEnterID("D")
            f.ShowDialog()
        End Sub

        Private Sub mnuMedicalGroupTypes_Click(sender As Object, e As EventArgs) Handles MedicalGroupTypesToolStripMenuItem.Click
            ' DoctorGroupTypes is the list name behind the Medical Group Types menu. It is named
            ' after doctor groups, not after the menu text.
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "DoctorGroupTypes")
            f.ShowDialog()
        End Sub

        Private Sub mnuPersonnelAgencies_Click(sender As Object, e As EventArgs) Handles PersonnelAgenciesToolStripMenuItem.Click
            ' "P" opens the same medical group editor for personnel agencies, as the Medical
            ' Groups handler notes for "D".
            Dim f As New frmMedicalGroupEnterID("P")
            f.ShowDialog()
        End Sub

        Private Sub mnuSpecialties_Click(sender As Object, e As EventArgs) Handles SpecialtiesToolStripMenuItem.Click
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "Specialties")
            f.ShowDialog()
        End Sub

        Private Sub mnuSigningAuthorities_Click(sender As Object, e As EventArgs) Handles SigningAuthoritiesToolStripMenuItem.Click
            Dim f As New frmSigningAuthorityEnterID
            f.ShowDialog()
        End Sub

        Private Sub mnuEmployeeTypes_Click(sender As Object, e As EventArgs) Handles EmployeeTypesToolStripMenuItem.Click
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "EmployeeTypes")
            f.ShowDialog()
        End Sub

        Private Sub EmployeeClassesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EmployeeClassesToolStripMenuItem.Click
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "EmployeeClasses")
            f.ShowDialog()
        End Sub

        Private Sub mnuDoctors_Click(sender As Object, e As EventArgs) Handles DoctorsToolStripMenuItem.Click
            ' The string picks which staff category the shared editor opens. Nurses, Technicians,
            ' AncillaryStaff and UnitSecretaries use the same form.
            Dim f As New frmMedicalStaffEnterID("Doctors")
            f.ShowDialog()
        End Sub

        Private Sub mnuNurses_Click(sender As Object, e As EventArgs) Handles NursesToolStripMenuItem.Click
            Dim f As New frmMedicalStaffEnterID("Nurses")
            f.ShowDialog()
        End Sub

        Private Sub mnuTechnicians_Click(sender As Object, e As EventArgs) Handles TechniciansToolStripMenuItem.Click
            Dim f As New frmMedicalStaffEnterID("Technicians")
            f.ShowDialog()
        End Sub

        Private Sub mnuAncillaryServicesStaff_Click(sender As Object, e As EventArgs) Handles AncillaryServicesStaffToolStripMenuItem.Click
            Dim f As New frmMedicalStaffEnterID("AncillaryStaff")
            f.ShowDialog()
        End Sub

        Private Sub mnuUnitSecretaries_Click(sender As Object, e As EventArgs) Handles UnitSecretariesToolStripMenuItem.Click
            Dim f As New frmMedicalStaffEnterID("UnitSecretaries")
            f.ShowDialog()
        End Sub

        Private Sub mnuMaintainStaffCategory_Click(sender As Object, e As EventArgs) Handles MaintainStaffCategoryToolStripMenuItem.Click
            ' Staff categories are maintained in their own form. The per-category staff editors
            ' above each receive a category string instead.
            Dim f As New frmMaintainStaffCategory()
            f.ShowDialog()
        End Sub

        Private Sub mnuResetUserPassword_Click(sender As Object, e As EventArgs) Handles ResetUserPasswordToolStripMenuItem.Click
            ' The password reset form is built without arguments, so it does not receive the
            ' current user from this handler.
            Dim f As New frmResetUserPassword()
            f.ShowDialog()
        End Sub

        Private Sub mnuHospitals_Click(sender As Object, e As EventArgs) Handles HospitalsToolStripMenuItem.Click
            Dim f As New frmHospitalEnterID
            f.ShowDialog()
        End Sub

        Private Sub mnuReferralOrganizations_Click(sender As Object, e As EventArgs) Handles ReferralOrganizationsToolStripMenuItem.Click
            Dim f As New frmLongTermProvidersEnterID
            f.ShowDialog()
        End Sub

        Private Sub mnuSupportServices_Click(sender As Object, e As EventArgs) Handles SupportServicesToolStripMenuItem.Click
            Dim f As New frmSupportServiceEnterID
            f.ShowDialog()
        End Sub

        Private Sub mnuPayers_Click(sender As Object, e As EventArgs) Handles PayersToolStripMenuItem.Click
            ' The list name is spelled "Payors", unlike the menu text. Keep the string as it is.
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "Payors")
            f.ShowDialog()
        End Sub

        Private Sub mnuPayerTypes_Click(sender As Object, e As EventArgs) Handles PayerTypesToolStripMenuItem.Click
            ' PayorTypes keeps the same "Payor" spelling as the Payors list. The menu text says
            ' Payer, but the string must stay as it is.
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "PayorTypes")
            f.ShowDialog()
        End Sub

        Private Sub mnuOtherAgencies_Click(sender As Object, e As EventArgs) Handles OtherAgenciesToolStripMenuItem.Click
            Dim f As New frmOtherAgencyEnterID
            f.ShowDialog()
        End Sub

        Private Sub mnuDepartments_Click(sender As Object, e As EventArgs) Handles DepartmentsToolStripMenuItem.Click
            Dim f As New frmDepartmentEnterID
            f.ShowDialog()
        End Sub

        ''' <summary>
        ''' Locations1 and Locations2 are two separate plain lists with identical handling. Only the
        ''' digit in the list name tells them apart.
        ''' </summary>
        Private Sub mnuLocations1_Click(sender As Object, e As EventArgs) Handles Locations1ToolStripMenuItem.Click
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "Locations1")
            f.ShowDialog()
        End Sub

        Private Sub mnuLocations2_Click(sender As Object, e As EventArgs) Handles Locations2ToolStripMenuItem.Click
            Dim f As New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "Locations2")
            f.ShowDialog()
        End Sub

        Private Sub mnuUserPreferences_Click(sender As Object, e As EventArgs) Handles mnuUserPreferences.Click
            ' Acts on the logged-in user. MedicalStaffID is read at the moment of the click, not
            ' when the form was built.
            Dim f As New frmUserPreferences(CurrentUser.MedicalStaffID)
            f.ShowDialog()
        End Sub

        Private Sub mnuCopyUserSelections_Click(sender As Object, e As EventArgs) Handles mnuCopyUserSelections.Click
            ' Copies from the logged-in user, read at the moment of the click.
            Dim f As New frmCopyUserSelections(CurrentUser.MedicalStaffID)
            f.ShowDialog()
        End Sub

        Private Sub mnuReminders_Click(sender As Object, e As EventArgs) Handles RemindersToolStripMenuItem.Click
            ' Passing .Date drops the time of day, so the form gets the server's date alone.
            Dim f As New frmReminders(Nothing, "", SQLServerDateTime.Date)
            f.ShowDialog()
        End Sub

        Private Sub mnuNotes_Click(sender As Object, e As EventArgs) Handles NotesToolStripMenuItem.Click
            ' The report handlers start here. Each builds the report form and shows it modally,
            ' and most take no arguments.
            Dim f As New frmBatchNotesReport
            f.ShowDialog()
        End Sub

        Private Sub mnuFlowsheets_Click(sender As Object, e As EventArgs) Handles FlowsheetsToolStripMenuItem.Click
            ' FrmFlowsheetPrint is in the Flowsheet namespace, so it is named with that prefix.
            Dim f As New Flowsheet.FrmFlowsheetPrint
            f.ShowDialog()
        End Sub

        Private Sub mnuUnsignedNotes_Click(sender As Object, e As EventArgs) Handles UnsignedNotesToolStripMenuItem.Click
            Dim f As New rptUnsignedNotes()
            f.ShowDialog()
        End Sub

        Private Sub mnuSignoutSheet_Click(sender As Object, e As EventArgs) Handles SignoutSheetToolStripMenuItem.Click
            Dim f As New rptSignout()
            f.ShowDialog()
        End Sub

        Private Sub mnuRemindersReport_Click(sender As Object, e As EventArgs) Handles RemindersToolStripMenuItem1.Click
            Dim f As New rptReminders()
            f.ShowDialog()
        End Sub

        ''' <summary>
        ''' The handler names in this report group lack the mnu prefix. Each Handles clause names
        ''' its menu item.
        ''' </summary>
        Private Sub NICUPatientsOnService_Click(sender As Object, e As EventArgs) Handles NICUPatientsOnServiceToolStripMenuItem.Click
            Dim f As New rptPatientsOnService()
            f.ShowDialog()
        End Sub

        Private Sub ProblemsByPatient_Click(sender As Object, e As EventArgs) Handles ProblemsByPatientToolStripMenuItem.Click
            Dim f As New rptInfantProblems()
            f.ShowDialog()
        End Sub

        Private Sub ProceduresByPatient_Click(sender As Object, e As EventArgs) Handles ProceduresByPatientToolStripMenuItem.Click
            Dim f As New rptInfantProcedures()
            f.ShowDialog()
        End Sub

        Private Sub MedicationsByPatient_Click(sender As Object, e As EventArgs) Handles MedicationsByPatientToolStripMenuItem.Click
            Dim f As New rptInfantMedications()
            f.ShowDialog()
        End Sub

        Private Sub CensusStatistics_Click(sender As Object, e As EventArgs) Handles CensusStatisticsToolStripMenuItem.Click
            Dim f As New rptAvgDailyCensus()
            f.ShowDialog()
        End Sub

        Private Sub DischargeDispositions_Click(sender As Object, e As EventArgs) Handles DischargeDispositionsToolStripMenuItem.Click
            Dim f As New rptDischargeDispositions()
            f.ShowDialog()
        End Sub

        Private Sub InfantClassifications_Click(sender As Object, e As EventArgs) Handles InfantClassificationsToolStripMenuItem.Click
            Dim f As New rptInfantClassification()
            f.ShowDialog()
        End Sub

        Private Sub MeaningfulUseMeasures_Click(sender As Object, e As EventArgs) Handles MeaningfulUseMeasuresToolStripMenuItem.Click
            ' The measures report form is opened from the Reports menu like the rpt forms around
            ' it, though its name starts with frm.
            Dim f As New frmNNMMeasuresReport()
            f.ShowDialog()
        End Sub

        Private Sub mnuGeneralTasksReport_Click(sender As Object, e As EventArgs) Handles GeneralTasksReportToolStripMenuItem.Click
            ' Only the date part of the server time is passed, as in the reminders form.
            Dim f As New rptGeneralTasks(Nothing, SQLServerDateTime.Date)
            f.ShowDialog()
        End Sub

        Private Sub mnuPrintClassifications_Click(sender As Object, e As EventArgs) Handles PrintClassificationsToolStripMenuItem.Click
            ' An empty string is passed to the print classifications form.
            Dim f As New frmNNMPrintClassifications("")
            f.ShowDialog()
        End Sub

        Private Sub mnuAuditTrail_Click(sender As Object, e As EventArgs) Handles AuditTrailToolStripMenuItem.Click
            ' Only the date part of the server time is passed.
            Dim f As New rptAuditTrail(Nothing, SQLServerDateTime.Date)
            f.ShowDialog()
        End Sub

        ''' <summary>
        ''' Like the Medical Groups handler, this one lacks the _Click suffix and is wired only by
        ''' its Handles clause.
        ''' </summary>
        Private Sub mnuDeviceUsageReport(sender As Object, e As EventArgs) Handles DeviceUsageReportToolStripMenuItem.Click
            ' The report title string picks which infection report the shared form builds. The
            ' patients-on-lines menu passes a different title to the same form.
            Dim f As New rptInfectionReports("DEVICE USAGE REPORT")
            f.ShowDialog()
        End Sub

        Private Sub mnuPatientsOnLinesReport(sender As Object, e As EventArgs) Handles PatientsOnLinesReportToolStripMenuItem.Click
            ' The title is upper case like the device usage title. Keep each report title string
            ' exactly as written.
            Dim f As New rptInfectionReports("PATIENTS ON LINES REPORT")
            f.ShowDialog()
        End Sub

#Region "LoginRelated"
        ''' <summary>
        ''' Sets the Interface menu from configuration and from the logged-in user. The whole menu
        ''' needs UseGarvefenInterface to be true and a non-blank MedicalStaffID. Under that, the
        ''' ADT, Labs and patient document items each follow their own flag.
        ''' </summary>
        Private Sub InterfaceMenuFilter()

            ' And, unlike AndAlso, evaluates both sides, so the config item and the user ID are
            ' both read on every call. If the config value is text, CBool accepts "True", "False"
            ' or a number and raises InvalidCastException on anything else, including an empty
            ' string.
            If CBool(NNMConfig.NNMConfigItem("UseGarvefenInterface")) And Trim(CurrentUser.MedicalStaffID) <> "" Then
                ' Log and Status have no flag of their own. They are enabled whenever the parent
                ' is.
                mnuInterface.Enabled = True
                mnuInterfaceLog.Enabled = True
                mnuInterfaceStatus.Enabled = True
                ' Each sub-item flag also goes through CBool, so the same InvalidCastException can
                ' come from GarvefenADT, GarvefenLabs or GarvefenMDM. For example, with ADT True,
                ' Labs False and MDM True, ADT and the patient document log are enabled, Labs is
                ' disabled, and Log and Status stay enabled.
                If CBool(NNMConfig.NNMConfigItem("GarvefenADT")) Then
                    mnuInterfaceADT.Enabled = True
                Else
                    mnuInterfaceADT.Enabled = False
                End If
                If CBool(NNMConfig.NNMConfigItem("GarvefenLabs")) Then
                    mnuInterfaceLabs.Enabled = True
                Else
                    mnuInterfaceLabs.Enabled = False
                End If
                ' GarvefenMDM controls the patient document log item, not an item named after MDM.
                If CBool(NNMConfig.NNMConfigItem("GarvefenMDM")) Then
                    mnuPatientDocumentLog.Enabled = True
                Else
                    mnuPatientDocumentLog.Enabled = False
                End If
            Else
                ' Only the parent is switched off here. The sub-items keep the Enabled state they
                ' last had, which cannot be seen while the parent's drop-down cannot open.
                mnuInterface.Enabled = False
            End If
        End Sub

        ''' <summary>
        ''' Sets the menus that depend on configuration and on the current user. InterfaceMenuFilter
        ''' runs first, then LoadReferencesMenu, then the break-glass check.
        ''' </summary>
        Private Sub LoginProcess()
            ' This reads UseGarvefenInterface and the user's MedicalStaffID. An
            ' InvalidCastException from a bad config value stops LoginProcess here, before the
            ' references menu and the break-glass item are set.
            InterfaceMenuFilter()
            ' LoadReferencesMenu clears and rebuilds the References drop-down from the user's
            ' OrgID rows, so a repeated login leaves no duplicate items.
            LoadReferencesMenu()
            ' AndAlso skips reading BreakGlassRoleID when break-glass is not allowed. The item is
            ' enabled when the test passes and disabled when a later run fails it.
            If CBool(NNMConfig.NNMConfigItem("BreakGlassAllowed")) AndAlso Not IsNothing(CurrentUser.BreakGlassRoleID) Then
                ' For example, BreakGlassAllowed True with a BreakGlassRoleID set enables the
                ' item. BreakGlassAllowed False disables it whatever the role holds.
                mnuInitiateBreakGlass.Enabled = True
            Else
                mnuInitiateBreakGlass.Enabled = False
            End If
        End Sub

        ''' <summary>
        ''' Each click re-runs LoginProcess in full, so every step in it must tolerate being
        ''' repeated.
        ''' </summary>
        Private Sub cmdLogin_Click(sender As Object, e As EventArgs) Handles cmdLogin.Click
            ' The Login menu item in the other part of this class calls LoginProcess in the same
            ' way, so both paths set the same menus.
            LoginProcess()
        End Sub

#End Region

#End Region

#Region "Settings Menu Items"

        Private Sub mnuUserDefinedReports_Click(sender As Object, e As EventArgs) Handles UserDefinedReportsToolStripMenuItem.Click
            ' False is passed here and True for the copy on the System menu. Otherwise the two
            ' user-defined report entries are identical.
            Dim f As New frmUserReportList(Nothing, False)
            ' Like most editors here, the user report list is shown modally. Nothing is refreshed
            ' on the main window when it closes.
            f.ShowDialog()
        End Sub

        Private Sub mnuSettings_Click(sender As Object, e As EventArgs) Handles SettingsToolStripMenuItem.Click

        End Sub

        Private Sub mnuReferenceSources_Click(sender As Object, e As EventArgs) Handles ReferenceSourcesToolStripMenuItem.Click
            ' This edits the reference sources that LoadReferencesMenu reads. The References
            ' drop-down is rebuilt only when LoginProcess runs again, not when this editor closes.
            Dim f As New frmReferenceSourceEnterID
            f.ShowDialog()
        End Sub

        Private Sub mnuSystemTaskCodes_Click(sender As Object, e As EventArgs) Handles SystemTaskCodesToolStripMenuItem.Click
            ' System task codes have their own editor. The general task codes menu in the other
            ' part of this class opens a different form.
            Dim f As New frmSystemTaskCodeEnterID
            f.ShowDialog()
        End Sub

        Private Sub mnuReminderGenerationRules_Click(sender As Object, e As EventArgs) Handles ReminderGenerationRulesToolStripMenuItem.Click
            ' The reminder rule editor is opened with no arguments. The reminders form under
            ' Reports receives the server date instead.
            Dim f As New frmReminderRuleEnterID
            f.ShowDialog()
        End Sub

        Private Sub mnuPatientEducationResourceRules_Click(sender As Object, e As EventArgs) Handles PatientEducationResourceRulesToolStripMenuItem.Click
            Dim f As New frmPtResourcesEnterID
            f.ShowDialog()
        End Sub

        Private Sub mnuQuickAdmissionSetup_Click(sender As Object, e As EventArgs) Handles QuickAdmissionSetupToolStripMenuItem.Click
            ' The quick admission setup form is in the QuickAdmit namespace. Its lock is released
            ' from the System menu under the key frmNMMQuickAdmitSetup.
            Dim f As New QuickAdmit.frmNMMQuickAdmitSetup
            f.ShowDialog()
        End Sub

        Private Sub mnuFlowsheetTabSetup_Click(sender As Object, e As EventArgs) Handles FlowsheetTabSetupToolStripMenuItem.Click
            ' True is passed to the flowsheet tab setup form. Its lock is released under the key
            ' frmFlowsheetTabSetup.
            Dim f As New Flowsheet.frmFlowsheetTabSetup(True)
            f.ShowDialog()
        End Sub

        Private Sub mnuQuickViewSetup_Click(sender As Object, e As EventArgs) Handles QuickViewSteupToolStripMenuItem.Click
            Dim f As New Flowsheet.frmQuickViewDesigner
            f.ShowDialog()
            ' Runs after the designer closes, on every close. The O2 view and event flowsheet
            ' setups clear the definitions in the same place.
            Flowsheet.FlowsheetGridDefinitions.ClearDefinitions()
        End Sub

        Private Sub mnuO2ViewSetup_Click(sender As Object, e As EventArgs) Handles O2ViewSetupToolStripMenuItem.Click
            ' The O2 view designer's lock is released under frmO2ViewDesigner, and its definitions
            ' are cleared after it closes, as in the quick view setup.
            Dim f As New Flowsheet.frmO2ViewDesigner()
            f.ShowDialog()
            Flowsheet.FlowsheetGridDefinitions.ClearDefinitions()
        End Sub

        Private Sub mnuO2DeliveryModesSetup_Click(sender As Object, e As EventArgs) Handles O2DeliveryModesSetupToolStripMenuItem.Click
            Dim f As New Flowsheet.frmO2DeliveryModes(True)
            f.ShowDialog()
        End Sub

        Private Sub mnuEventFlowsheetSetup_Click(sender As Object, e As EventArgs) Handles EventFlowsheetSetupToolStripMenuItem.Click
            ' The event flowsheet setup is opened modally, and the flowsheet grid definitions are
            ' cleared once it has closed.
            Dim f As New frmEventFlowsheetsSetup
            f.ShowDialog()
            Flowsheet.FlowsheetGridDefinitions.ClearDefinitions()
        End Sub
        Private Sub mnuClinicalDataMenuSetup_Click(sender As Object, e As EventArgs) Handles ClinicalDataMenuSetupToolStripMenuItem.Click
            ' The lock for this setup form is released from the help-menu part of the class under
            ' the key frmClinicalDataMenuSetup.
            Dim f As New frmClinicalDataMenuSetup
            f.ShowDialog()
        End Sub

#End Region

#Region "System Menu Items"

        Private Sub mnuDataFieldLimits_Click(sender As Object, e As EventArgs) Handles DataFieldLimitsToolStripMenuItem.Click
            ' The data field limits editor is opened with no arguments.
            Dim f As New frmDataRangeEnterID()
            f.ShowDialog()
        End Sub

        Private Sub mnuResetOutlineTopicSortOrders_Click(sender As Object, e As EventArgs) Handles ResetOutlineTopicSortOrdersToolStripMenuItem.Click
            Dim errMsg As String = ""
            ' On a False return the message box shows errMsg as set by the call. A True return
            ' shows nothing.
            If Not ResetOutlineTopicSortOrder(errMsg) Then
                modMsgBox.MsgBox(errMsg, MsgBoxStyle.OkOnly, "Failed")
            End If
        End Sub

        Private Sub mnuUserRolesSetup_Click(sender As Object, e As EventArgs) Handles UserRolesSetupToolStripMenuItem.Click
            ' User role setup opens a role selection form first. That form takes no arguments.
            Dim f As New frmUserRoleSelect
            f.ShowDialog()
        End Sub

        Private Sub mnuAuditTrailIntegrity_Click(sender As Object, e As EventArgs) Handles AuditTrailIntegrityToolStripMenuItem.Click
            ' The audit integrity check is a separate form from the audit trail report under
            ' Reports, which receives the server date.
            Dim f As New frmNNMAuditIntegrity
            f.ShowDialog()
        End Sub

        Private Sub mnuEventLog_Click(sender As Object, e As EventArgs) Handles EventLogToolStripMenuItem.Click
            Dim f As New frmNNMEventLog
            f.ShowDialog()
        End Sub

        Private Sub mnuCriticalErrorLog_Click(sender As Object, e As EventArgs) Handles CriticalErrorLogToolStripMenuItem.Click
            Dim f As New frmCriticalErrorLog
            f.ShowDialog()
        End Sub

        Private Sub mnuMergePatientRecords_Click(sender As Object, e As EventArgs) Handles MergePatientRecordsToolStripMenuItem.Click

        End Sub

        Private Sub mnuSystemAccessLogReport_Click(sender As Object, e As EventArgs) Handles SystemAccessLogReportToolStripMenuItem.Click
            ' rptLogins is the form behind the System Access Log Report menu item.
            Dim f As New rptLogins
            f.ShowDialog()
        End Sub

        Private Sub mnuDatabaseUpdateHistory_Click(sender As Object, e As EventArgs) Handles DatabaseUpdateHistoryToolStripMenuItem.Click
            ' The update history form is opened with no arguments and shown modally.
            Dim f As New frmDbUpdateHistory()
            f.ShowDialog()
        End Sub

        Private Sub mnuDataExtracts_Click(sender As Object, e As EventArgs) Handles DataExtractsToolStripMenuItem.Click
            ' Data extract definitions are chosen in this enter-ID form.
            Dim f As New frmDataExtractEnterID
            f.ShowDialog()
        End Sub

        Private Sub mnuNutritionCalculator_Click(sender As Object, e As EventArgs) Handles NutritionCalculatorToolStripMenuItem.Click
            ' The nutrition calculator setup is opened modally with no arguments.
            Dim f As New frmNutritionCalculatorSetup
            f.ShowDialog()
        End Sub

        Private Sub mnuUserDefinedReportsToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles UserDefinedReportsToolStripMenuItem1.Click
            Dim f As New frmUserReportList(Nothing, True)
            f.ShowDialog()
        End Sub

        Private Sub mnuReportDesignerTODO_Click(sender As Object, e As EventArgs) Handles ReportDesignerTODOToolStripMenuItem.Click

        End Sub

        Private Sub mnuDatabaseServerDateAndTime_Click(sender As Object, e As EventArgs) Handles DatabaseServerDateAndTimeToolStripMenuItem.Click
            ' The server date and time form is separate from SQLServerDateTime, which the report
            ' handlers read to pass in the date.
            Dim f As New frmServerDateTime()
            f.ShowDialog()
        End Sub

        Private Sub mnuVermontOxford_Click(sender As Object, e As EventArgs) Handles VermontOxfordToolStripMenuItem.Click

        End Sub

        Private Sub mnuUtilities_Click(sender As Object, e As EventArgs) Handles UtilitiesToolStripMenuItem.Click

        End Sub

        Private Sub mnuMotherPregnancyLinkLockReset_Click(sender As Object, e As EventArgs) Handles MotherPregnancyLinkToolStripMenuItem.Click
            Dim errMsg As String = ""
            ' The lock key is a fixed string, not taken from the form type, so renaming a form
            ' leaves this key unchanged. On a False return the message box shows errMsg as set by
            ' the call. A True return shows nothing.
            If Not FeatureLocks.ReleaseLockOVERRIDE("frmMotherLink", errMsg) Then
                modMsgBox.MsgBox(errMsg, MsgBoxStyle.OkOnly, "Failed")
            End If
        End Sub
        ''' <summary>
        ''' The key keeps the NMM spelling of the form class frmNMMQuickAdmitSetup. Changing it to
        ''' NNM would release a different key.
        ''' </summary>
        Private Sub mnuQuickAdmissionSetupLockReset_Click(sender As Object, e As EventArgs) Handles QuickAdmissionSetupToolStripMenuItem1.Click
            Dim errMsg As String = ""
            If Not FeatureLocks.ReleaseLockOVERRIDE("frmNMMQuickAdmitSetup", errMsg) Then
                modMsgBox.MsgBox(errMsg, MsgBoxStyle.OkOnly, "Failed")
            End If
        End Sub
        ''' <summary>
        ''' The key is the flowsheet tab setup form's name. On a False return, errMsg holds the text
        ''' shown in the message box.
        ''' </summary>
        Private Sub mnuFlowsheetTabSetupLockReset_Click(sender As Object, e As EventArgs) Handles FlowsheetTabSetupToolStripMenuItem1.Click
            Dim errMsg As String = ""
            If Not FeatureLocks.ReleaseLockOVERRIDE("frmFlowsheetTabSetup", errMsg) Then
                modMsgBox.MsgBox(errMsg, MsgBoxStyle.OkOnly, "Failed")
            End If
        End Sub
        ''' <summary>
        ''' The key frmO2ViewDesigner matches the name of the designer opened from the Settings
        ''' menu.
        ''' </summary>
        Private Sub mnuO2ViewSetupLockReset_Click(sender As Object, e As EventArgs) Handles O2ViewSetupToolStripMenuItem1.Click
            Dim errMsg As String = ""
            If Not FeatureLocks.ReleaseLockOVERRIDE("frmO2ViewDesigner", errMsg) Then
                modMsgBox.MsgBox(errMsg, MsgBoxStyle.OkOnly, "Failed")
            End If
        End Sub
        ''' <summary>
        ''' The reset item is named QuickViewSetupToolStripMenuItem, and the setup item is
        ''' QuickViewSteupToolStripMenuItem. Those two spellings keep their Handles clauses apart,
        ''' so neither name may be corrected alone.
        ''' </summary>
        Private Sub mnuQuickViewSetupLockReset_Click(sender As Object, e As EventArgs) Handles QuickViewSetupToolStripMenuItem.Click
            Dim errMsg As String = ""
            If Not FeatureLocks.ReleaseLockOVERRIDE("frmQuickViewDesigner", errMsg) Then
                modMsgBox.MsgBox(errMsg, MsgBoxStyle.OkOnly, "Failed")
            End If
        End Sub
        ''' <summary>
        ''' The O2 delivery modes form opens in two modes from two menus, but a single key,
        ''' frmO2DeliveryModes, is released here.
        ''' </summary>
        Private Sub mnuO2DeliveryModesSetupLockReset_Click(sender As Object, e As EventArgs) Handles O2DeliveryModesSetupToolStripMenuItem1.Click
            Dim errMsg As String = ""
            If Not FeatureLocks.ReleaseLockOVERRIDE("frmO2DeliveryModes", errMsg) Then
                modMsgBox.MsgBox(errMsg, MsgBoxStyle.OkOnly, "Failed")
            End If
        End Sub

        Private Sub mnuDemographicsOBhxLockReset_Click(sender As Object, e As EventArgs) Handles DemographicsOBhxToolStripMenuItem.Click
            ' Unlike the other lock resets, this one opens a form instead of releasing a fixed
            ' key.
            Dim f As New frmFeatureLockDemogPatientRelease
            ' The demographics release form is shown modally. What it releases is chosen inside
            ' that form, not passed in from here.
            f.ShowDialog()
        End Sub
        Private Sub mnuEventFlowsheetSetupLockReset_Click(sender As Object, e As EventArgs) Handles EventFlowsheetSetupToolStripMenuItem1.Click
            Dim errMsg As String = ""
            ' The key here is "frmEventGridDesigner", not the name of the form the Event Flowsheet
            ' Setup menu opens. Keep this exact string.
            If Not FeatureLocks.ReleaseLockOVERRIDE("frmEventGridDesigner", errMsg) Then
                modMsgBox.MsgBox(errMsg, MsgBoxStyle.OkOnly, "Failed")
            End If
        End Sub

#End Region

    End Class
End Namespace
