Imports System.Drawing
Imports System.Reflection
Imports System.Resources
Imports System.Windows.Forms
Imports Garvefen

Public Class ResourceTests
    <Fact>
    Public Sub MyResourcesBitmapLoads()
        Dim res = GetType(Garvefen.Crypto).Assembly.GetType("Garvefen.My.Resources.Resources")
        Dim bmp = res.GetProperty("Notes_BG_with_Bars_short", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Assert.IsType(Of Bitmap)(bmp)
    End Sub

    ''' <summary>
    ''' Each form with a .resx beside it is made (its designer reads its resources) and disposed.
    ''' Forms that take an infant or a model get Nothing: their designers run before it is used.
    ''' Left out, needing an infant or data in their constructors: frmBloodDraws, frmConsultComments,
    ''' frmInfoControlEvents, frmPhysicalExam, frmDischargeTasksView, frmInfantClassifications, frmPatientNoteLineComments,
    ''' frmFlowsheet, frmDischargeInformation, frmInfantAdmitShort, frmInfantDischargeShort, frmInfantReferralDetail,
    ''' frmNNMDemographicsOBHistory (an infant); frmO2Therapy (its flowsheet times); frmDataExtractTranslateSetup (a
    ''' translate definition); frmEventFlowsheet, frmImmunizations2Entry, frmRemindersEnter, frmNNMProcedureComments,
    ''' frmGridDesigner (their model); frmUserReport (a UserReports row). Left out, failing for a reason outside
    ''' resources: frmLocationsHistory (the grid columns its designer names are not made by the grid stand-in).
    ''' frmCompareTabs opens in BaseFormTests.
    ''' </summary>
    <Fact>
    Public Sub FormsWithResourcesAreMade()
        Dim err As String = ""
        Assert.True(ICLADO.CnCreateAndOpen(String.Format("Data Source=127.0.0.1,{0};Initial Catalog={1};User ID=sa;Password=x",
                                                        Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"),
                                                        Environment.GetEnvironmentVariable("SQLSTANDIN_DATABASE")), True, err), err)
        NNM.NNMConfig.ClearCachedConfiguration()
        NNM.NNMGlobals.CurrentUser = New NNM.NNMUser("admin")
        Dim d As Date = Date.Today
        Dim forms As New Dictionary(Of String, Object()) From {
            {"FrmFlowsheetDietSelect", {}}, {"FrmFlowsheetMultiSelect", {}}, {"frmAssignmentHistory", {Nothing}},
            {"frmBMI", {Nothing, d}}, {"frmBatchNotesReport", {}}, {"frmEventFlowsheetLog", {Nothing}},
            {"frmGroupNoteComments", {False, "", 0}}, {"frmInfantImages", {Nothing, d}}, {"frmInfantReferrals", {Nothing, d}},
            {"frmLipids", {""}}, {"frmMaintainComments", {""}}, {"frmMonitorInterfaceTranslateTable", {}},
            {"frmNMMQuickAdmitSetup", {}}, {"frmNNMAuditIntegrity", {}}, {"frmNNMDiagnosis", {""}},
            {"frmNNMListCfg", {ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, ""}}, {"frmNNMMeasuresReport", {}},
            {"frmNNMSecureTransfer", {}}, {"frmNNMVON", {Nothing}}, {"frmNeoDataDiagnoses", {Nothing, Nothing, d}},
            {"frmNewNote", {Nothing, d, 0, 0, 0}}, {"frmNoteLineCodes", {""}}, {"frmNoteLineCodesList", {}},
            {"frmNoteLineComments", {False}}, {"frmNoteLineFindID", {}}, {"frmO2DeliveryModeEditFields", {Nothing}},
            {"frmPatientNoteLines", {Nothing, Nothing, d}}, {"frmPtResources", {Nothing}}, {"frmRelinkMother", {Nothing, False}},
            {"frmReminders", {Nothing, "", d}}, {"frmSQLProcessor", {}}, {"frmUserReportList", {Nothing, False}},
            {"FrmFlowsheetPrint", {}}, {"FrmNrsIVComponents", {Nothing, Nothing}}, {"FrmTask", {}}, {"frmMaintainStaffCategory", {}},
            {"frmNNMMedStaffFindID", {"admin", "D"}},
            {"frmNewColumnQuickView", {Nothing, Nothing, 0}}, {"rptAuditTrail", {Nothing, d}}}
        Dim types = GetType(Crypto).Assembly.GetTypes()
        For Each f In forms
            Dim formType = types.Single(Function(t) t.Name = f.Key AndAlso GetType(Form).IsAssignableFrom(t))
            Using frm = CType(Activator.CreateInstance(formType, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, f.Value, Nothing), Form)
                Assert.NotNull(frm)
            End Using
        Next
    End Sub
End Class
