Imports System.Windows.Forms
Imports Garvefen
Imports Garvefen.NNM

''' <summary>
''' The clinical modules on the database that build.sh makes from the shipped schema on the SQL
''' Server stand-in: an admission and its discharge through AdmissionData, a note copied through
''' clsCreateNoteHelper and formatted by clsFormatNotes, and a clinical data menu form opened by name.
''' </summary>
Public Class ClinicalTests

    ''' <summary>
    ''' The login used for connecting, for the doctors on each admission, and as the note author.
    ''' </summary>
    Private Const UserID As String = "admin"
    ''' <summary>
    ''' The patient every test here seeds and clears. `NewInfant` deletes its rows first, so the
    ''' tests may run in any order.
    ''' </summary>
    Private Const PatientID As Integer = 9001

    ''' <summary>
    ''' Port and database name come from environment variables. The cached configuration is cleared
    ''' before the user is set and the site organisation is read, so a value cached under an earlier
    ''' connection is not reused.
    ''' </summary>
    Private Shared Function Connect() As String
        Dim err As String = ""
        Assert.True(ICLADO.CnCreateAndOpen(String.Format("Data Source=127.0.0.1,{0};Initial Catalog={1};User ID=sa;Password=x",
                                                        Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"),
                                                        Environment.GetEnvironmentVariable("SQLSTANDIN_DATABASE")), True, err), err)
        NNMConfig.ClearCachedConfiguration()
        NNMGlobals.CurrentUser = New NNMUser(UserID)
        Return NNMConfig.NNMConfigItem("SiteOrgID")
    End Function

    Private Shared Sub Exec(ByVal sql As String)
        ' Unlike the other class's helper, this one gives no SQL in its failure message.
        Assert.True(ICLADO.ExecNonQuery(sql, True, ""))
    End Sub

    ''' <summary>A new infant born two days ago, with no admission.</summary>
    Private Shared Function NewInfant(ByVal orgID As String) As NNMInfant
        ' Comments carry no `PatientID`, so they are found through their notes. They are deleted
        ' before those notes.
        Exec("DELETE FROM PatientNoteLineComments WHERE PatientNoteID IN (SELECT PatientNoteID FROM PatientNotes WHERE PatientID = " & PatientID & ")")
        ' Every table the tests fill for this patient, in the order dependents go before the
        ' `Infants` row.
        For Each t As String In {"InfantDischarges", "AdmissionDataForDate", "InfantDepartmentStays", "LocationsHistory", "InfantAdmits", "PatientNoteLines", "PatientNotes", "InfantLiveBirths", "Infants"}
            Exec("DELETE FROM " & t & " WHERE PatientID = " & PatientID)
        Next
        ' Birth is two days ago, so the admission yesterday that `Admit` creates falls after it.
        Dim born As Date = Date.Today.AddDays(-2)
        Exec("INSERT INTO Infants (OrgID, PatientID, MedicalRecordNumber, LastName, FirstName, GenderCodeID) VALUES (" &
             GenericADO.SQLStr(orgID) & ", " & PatientID & ", 'MR9001', 'Test', 'Baby', 'F')")
        Exec("INSERT INTO InfantLiveBirths (OrgID, PatientID, BirthDate, BirthTime, BirthWeight) VALUES (" &
             GenericADO.SQLStr(orgID) & ", " & PatientID & ", " & GenericADO.SQLDate(born, True) & ", '08:00:00', 2500)")
        Return New NNMInfant(orgID, PatientID, "frminitialentry.load_patient_info")
    End Function

    ''' <summary>Admits the infant yesterday at 09:00 into a test department and returns the admission.</summary>
    Private Shared Function Admit(ByVal infant As NNMInfant) As AdmissionData
        ' The infant's commit mode is set before the admission is created and committed.
        infant.BirthAdmitVitals.Mode = BirthAdmitVitals.CommitMode.AdmissionOnly
        Dim adm As AdmissionData = infant.Admissions.CreateAdmission()
        adm.InfantAdmitModel("AdmitDate") = Date.Today.AddDays(-1)
        adm.InfantAdmitModel("AdmitTime") = #9:00:00 AM#
        adm.InfantAdmitModel("DoctorIDAdmit") = UserID
        adm.InfantAdmitModel("DoctorIDPrimary") = UserID
        adm.InfantAdmitModel("DoctorIDPediatrician") = UserID
        adm.InfantAdmitModel("ReferredBy") = "P"
        adm.InfantAdmitModel("Weight") = 2500
        adm.InfantAdmitModel("WorkingWeight") = 2500
        Dim aux As AdmissionData.AuxilaryDataObj = adm.Admission_GetAuxData()
        ' The test department is recreated each run and assigned through the auxiliary data rather
        ' than the admission model.
        Exec("DELETE FROM Departments WHERE DepartmentID = 'T9001'")
        Exec("INSERT INTO Departments (DepartmentID, OrgID, Active, DeptName, OurService) VALUES ('T9001', " & GenericADO.SQLStr(infant.OrgID) & ", 1, 'Test NICU', 'Y')")
        aux("DepartmentID") = "T9001"
        ' Validation runs before the commit. The error's description, when there is one, becomes
        ' the failure message.
        Assert.True(adm.Admission_ValidateForCommit(aux), If(adm.Err Is Nothing, "", adm.Err.Description))
        Assert.True(adm.Admission_Commit(), If(adm.Err Is Nothing, "", adm.Err.Description))
        Return adm
    End Function

    <Fact>
    Public Sub AdmitReadBackAndDischarge()
        Dim orgID As String = Connect()
        Admit(NewInfant(orgID))

        ' A fresh infant object reads the committed admission back from the database instead of
        ' trusting the one in memory.
        Dim infant As New NNMInfant(orgID, PatientID, "frminitialentry.load_patient_info")
        infant.ActiveAdmission = infant.AdmissionAsOf(Date.Now)
        Dim adm As AdmissionData = infant.ActiveAdmission
        Assert.Equal(Date.Today.AddDays(-1).AddHours(9), adm.AdmitDateTime.Value)
        Assert.False(adm.IsDischarged)

        ' The discharge record is created before its fields are set.
        adm.DischargeCreate()
        adm.InfantDischargeModel("DischargeDate") = Date.Today.AddDays(-1)
        adm.InfantDischargeModel("DischargeTime") = "10:00:00"
        adm.InfantDischargeModel("DoctorIDDischarge") = UserID
        adm.InfantDischargeModel("DischargeDispositionCodeID") = "Home"
        ' `AndAlso` stops at a failed validation, so the commit only runs on a valid discharge.
        Assert.True(adm.Discharge_ValidateForCommit() AndAlso adm.Discharge_Commit(), If(adm.Err Is Nothing, "", adm.Err.Description))

        ' Read again so the discharge is checked as stored: yesterday at 10:00, an hour after the
        ' 09:00 admission.
        Dim reread As New NNMInfant(orgID, PatientID, "frminitialentry.load_patient_info")
        Assert.True(reread.Admissions.LastAdmission.IsDischarged)
        Assert.Equal(Date.Today.AddDays(-1).AddHours(10), reread.Admissions.LastAdmission.DischargeDateTime.Value)
        ' Patient Central's Disposition reads the description of the code the discharge screen wrote.
        Assert.Equal("Home", reread.Admissions.LastAdmission.DischargeDisposition)
    End Sub

    ''' <summary>The Ballard screen: New, the sections, Save; the entry is saved under the admission, its Score the sections' total.</summary>
    <Fact>
    Public Sub BallardScoreOfAnAdmittedInfantIsSavedUnderItsAdmission()
        Dim orgID As String = Connect()
        Dim infant As NNMInfant = NewInfant(orgID)
        infant.ActiveAdmission = Admit(infant)
        Exec("DELETE FROM NewBallard WHERE PatientID = " & PatientID)
        Using frm As New FrmBallardTool(infant, Date.Now.AddMinutes(-5))
            frm.Show()
            CType(frm.Controls.Find("cmdNew", True)(0), Button).PerformClick()
            For Each f As String In {"Posture", "SquareWindow", "ArmRecoil", "PoplitealAngle", "ScarfSign", "HeelToEar", "Skin", "Lanugo", "PlantarSurface", "Breast", "EyeEar", "GenitalsFemale"}
                CType(frm.Controls.Find("txt" & f, True)(0), ISONumericTextBox).Value = 3
            Next
            ' Save computes the score. The checks below read it from the form and from the stored
            ' row.
            CType(frm.Controls.Find("cmdSave", True)(0), Button).PerformClick()
            Assert.Equal(36, CInt(CType(frm.Controls.Find("txtScore", True)(0), ISONumericTextBox).Value))
        End Using
        Assert.Equal(infant.ActiveAdmission.AdmitID, CInt(ICLADO.ExecScalar("SELECT AdmitID FROM NewBallard WHERE PatientID = " & PatientID, Nothing, False)))
        Assert.Equal(36, CInt(ICLADO.ExecScalar("SELECT Score FROM NewBallard WHERE PatientID = " & PatientID, Nothing, False)))
    End Sub

    ''' <summary>Discharge Planning's referrals list shows each referral's own Referred For, not its organisation's service.</summary>
    <Fact>
    Public Sub ReferralIsListedWithItsOwnReferredFor()
        Dim orgID As String = Connect()
        Exec("DELETE FROM InfantReferrals WHERE PatientID = " & PatientID)
        Exec("DELETE FROM SupportServices WHERE SupportServiceID IN ('T1', 'T2')")
        Exec("DELETE FROM LongTermProviders WHERE LongTermProviderID = 'T9001'")
        Exec("INSERT INTO SupportServices (SupportServiceID, Name) VALUES ('T1', 'Audiology')")
        Exec("INSERT INTO SupportServices (SupportServiceID, Name) VALUES ('T2', 'Cardiology')")
        ' The provider's own service is T1, Audiology, while the referral names T2, Cardiology.
        ' The view must return the referral's service.
        Exec("INSERT INTO LongTermProviders (LongTermProviderID, Name, SupportServiceID) VALUES ('T9001', 'Clinic', 'T1')")
        Exec("INSERT INTO InfantReferrals (InfantReferralID, OrgID, PatientID, LongTermProviderID, SupportServiceID) VALUES (9001, " & GenericADO.SQLStr(orgID) & ", " & PatientID & ", 'T9001', 'T2')")
        Assert.Equal("Cardiology", ICLADO.ExecScalar("SELECT SupportServiceName FROM ListInfantReferrals WHERE InfantReferralID = 9001", Nothing, False))
    End Sub

    ''' <summary>Discharge Planning's Diagnoses grid (no column headers, rows of 18) draws its first row's text.</summary>
    <Fact>
    Public Sub DischargePlanningDrawsTheFirstDiagnosis()
        Dim infant As NNMInfant = AdmittedInfant()
        ' Gives the infant a gestational age before the discharge screen opens.
        Exec("UPDATE InfantLiveBirths SET GestationalAgeWeeks = 36, GestationalAgeDaysAdd = 2 WHERE PatientID = " & PatientID)
        Exec("DELETE FROM Mothers WHERE MotherID = 0")
        Exec("INSERT INTO Mothers (MotherID, OrgID, CurrentLastName) VALUES (0, " & GenericADO.SQLStr(infant.OrgID) & ", 'Test')")
        Exec("DELETE FROM InfantProblems WHERE PatientID = " & PatientID)
        ' One active diagnosis for the current admission, which fills the grid's first row.
        Exec("INSERT INTO InfantProblems (InfantProblemID, OrgID, PatientID, AdmitID, ProblemCodeID, DiagnosisStatusCodeID, BillingPriority) VALUES (9001, " &
             GenericADO.SQLStr(infant.OrgID) & ", " & PatientID & ", " & infant.ActiveAdmission.AdmitID & ", 'T1', 'Active', '1')")
        Using frm As New frmDischargeTasksView(infant, Date.Now)
            frm.Show()
            Dim g = CType(frm.Controls.Find("grdDiagnoses", True)(0), DataGridView)
            ' The grid is drawn into a bitmap the size of the grid, so its pixels can be
            ' inspected.
            Using bmp As New Drawing.Bitmap(g.Width, g.Height)
                g.DrawToBitmap(bmp, New Drawing.Rectangle(0, 0, g.Width, g.Height))
                ' Column 1 of row 0.
                Dim r = g.GetCellDisplayRectangle(1, 0, False)
                ' Looks inside the cell with a 2-pixel margin, which keeps the borders out. Any
                ' pixel with brightness below 0.5 counts as drawn text.
                Assert.Contains(Enumerable.Range(r.Left + 2, r.Width - 4).SelectMany(Function(x) Enumerable.Range(r.Top + 2, r.Height - 4).Select(Function(y) bmp.GetPixel(x, y).GetBrightness())), Function(b) b < 0.5F)
            End Using
        End Using
    End Sub

    ''' <summary>The referrals screen lists the organisations by name (its grid laid out before it was bound).</summary>
    <Fact>
    Public Sub ReferralsScreenListsTheOrganisations()
        Dim infant As NNMInfant = AdmittedInfant()
        Exec("DELETE FROM LongTermProviders WHERE LongTermProviderID = 'T9002'")
        ' Row 0 is asserted, so the name is chosen to come first among the providers listed.
        Exec("INSERT INTO LongTermProviders (LongTermProviderID, Active, Name, City) VALUES ('T9002', 1, 'AAA Clinic', 'Town')")
        Using frm As New frmInfantReferrals(infant, Date.Now)
            frm.Show()
            Assert.Equal("AAA Clinic", CType(frm.Controls.Find("grdLongTermProviders", True)(0), DataGridView).Rows(0).Cells(0).FormattedValue)
        End Using
    End Sub

    <Fact>
    Public Sub CopiedNoteIsFormattedIntoItsLines()
        Dim orgID As String = Connect()
        Dim infant As NNMInfant = NewInfant(orgID)
        Dim adm As AdmissionData = Admit(infant)
        infant.ActiveAdmission = adm
        Dim oldID As Integer = 9001
        ' The original note yesterday at 11:00, with one line and one comment.
        Exec("INSERT INTO PatientNotes (PatientNoteID, OrgID, PatientID, AdmitID, NoteTypeID, NoteDate, NoteTime, DailyID, Revision, CreatedByUserID) VALUES (" &
             oldID & ", " & GenericADO.SQLStr(orgID) & ", " & PatientID & ", " & adm.AdmitID & ", 'A', " & GenericADO.SQLDate(Date.Today.AddDays(-1), True) & ", '11:00:00', 1, 0, 'admin')")
        Exec("INSERT INTO PatientNoteLines (PatientNoteLineID, OrgID, PatientID, AdmitID, PatientNoteID, ProblemNumber, NoteLineCodeID, PrintOnNote, PrintDescriptionFrom) VALUES (9001, " &
             GenericADO.SQLStr(orgID) & ", " & PatientID & ", " & adm.AdmitID & ", " & oldID & ", 1, 'RESP', 'Yes', 'Note Line Text')")
        Exec("INSERT INTO PatientNoteLineComments (PatientNoteLineCommentID, OrgID, AdmitID, PatientNoteID, PatientNoteLineID, CommentNumber, PatientNoteComment, LineLevel) VALUES (9001, " &
             GenericADO.SQLStr(orgID) & ", " & adm.AdmitID & ", " & oldID & ", 9001, '1', 'Breathing comfortably in room air', 3)")

        Dim helper As New clsCreateNoteHelper(infant, Date.Today.AddDays(-1).AddHours(11))
        ' Copies note 9001 into a new note and returns the new note's ID.
        Dim newID As Integer = helper.CopyNoteHelper(oldID, False, "A", Date.Today.AddDays(-1), #11:30:00 AM#, Date.Today.AddDays(-1), #12:00:00 AM#, Date.Today.AddDays(-1), #11:30:00 AM#, UserID)
        ' The copy must get a new, higher ID rather than overwrite the original.
        Assert.True(newID > oldID)

        Dim fmt As New clsFormatNotes(infant, newID)
        ' `Format_Note` fills the lines that `GetContent` returns.
        fmt.Format_Note()
        Assert.Contains(fmt.GetContent(), Function(l) l.LineText.Contains("Breathing comfortably in room air"))
        ' The unsigned note's header is the seeded NoteHeaderTemplateUnsigned filled for this note.
        Assert.StartsWith("Admission Note - Test, Baby - ", fmt.GetContent()(0).LineText)
    End Sub

    ''' <summary>
    ''' The host's call NNM.exe PATIENTID --call Garvefen.NNM.FormatNotesWrap.GetNoteContent NOTEID, as the NNM start makes
    ''' it after the login: the infant and its admission at the present time are set as the host set them (the note's O2
    ''' line reads the admission) and the lines returned are written out.
    ''' </summary>
    <Fact>
    Public Sub HostCallSetsTheAdmissionAndWritesTheNotesLines()
        Dim orgID As String = Connect()
        Dim adm As AdmissionData = Admit(NewInfant(orgID))
        ' The note's data retrieval window is today 00:00–00:30.
        Exec("INSERT INTO PatientNotes (PatientNoteID, OrgID, PatientID, AdmitID, NoteTypeID, NoteDate, NoteTime, DailyID, Revision, CreatedByUserID, DataRetrieveStartDate, DataRetrieveStartTime, DataRetrievalEndDate, DataRetrievalEndTime) VALUES (9002, " &
             GenericADO.SQLStr(orgID) & ", " & PatientID & ", " & adm.AdmitID & ", 'A', " & GenericADO.SQLDate(Date.Today, True) & ", '00:30:00', 1, 0, 'admin', " &
             GenericADO.SQLDate(Date.Today, True) & ", '00:00:00', " & GenericADO.SQLDate(Date.Today, True) & ", '00:30:00')")
        Exec("INSERT INTO PatientNoteLines (PatientNoteLineID, OrgID, PatientID, AdmitID, PatientNoteID, ProblemNumber, NoteLineCodeID, PrintOnNote, PrintDescriptionFrom) VALUES (9002, " &
             GenericADO.SQLStr(orgID) & ", " & PatientID & ", " & adm.AdmitID & ", 9002, 1, 'RESP', 'Yes', 'Note Line Text')")
        Exec("INSERT INTO PatientNoteLineComments (PatientNoteLineCommentID, OrgID, AdmitID, PatientNoteID, PatientNoteLineID, CommentNumber, PatientNoteComment, LineLevel) VALUES (9002, " &
             GenericADO.SQLStr(orgID) & ", " & adm.AdmitID & ", 9002, 9002, '1', 'Breathing comfortably in room air', 3)")
        ' Console output is redirected into this writer, and the original writer is kept so it can
        ' be restored.
        Dim out As New IO.StringWriter
        Dim console As IO.TextWriter = System.Console.Out
        ' An error's prompt is closed, so that a failure ends the call.
        Using closer As New Timer With {.Interval = 5000}
            ' Closes every open form each five seconds.
            AddHandler closer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                            f.Close()
                                        Next
                                    End Sub
            closer.Start()
            System.Console.SetOut(out)
            Try
                ' Passes the same arguments the host would, in order: patient ID, "--call", the
                ' method's full name, and the note ID.
                NNMStart.HostCall({PatientID.ToString(), "--call", "Garvefen.NNM.FormatNotesWrap.GetNoteContent", "9002"})
            Finally
                ' The console is restored, and the infant that the call set is cleared, even when
                ' the call throws.
                System.Console.SetOut(console)
                FormWrapperOnly.modFormWrapper.ClearInfant()
            End Try
        End Using
        ' The lines are written as "Name=value" text, so the comment text appears after
        ' "LineText=".
        Assert.Contains("LineText=Breathing comfortably in room air", out.ToString())
    End Sub

    ''' <summary>New Note's written-for check (the staff type the seed gives the administrator) passes for the seeded admin.</summary>
    <Fact>
    Public Sub SeededAdminCanBeTheNotesWrittenForStaff()
        Dim infant As NNMInfant = NewInfant(Connect())
        Using frm As New frmNewNote(infant, Date.Now)
            ' The form is never shown. The staff ID is typed into its box and the label update
            ' runs directly.
            frm.Controls.Find("txtStaffID", True)(0).Text = UserID
            Assert.True(frm.UpdateStaffLabel(False))
        End Using
    End Sub

    <Fact>
    Public Sub ClinicalDataMenuOpensAFormByName()
        Dim orgID As String = Connect()
        Dim infant As NNMInfant = NewInfant(orgID)
        ' The admission is created but not committed. It only gives the clinical form an active
        ' admission.
        infant.ActiveAdmission = infant.Admissions.CreateAdmission()
        Dim opened As String = ""
        ' The timer closes the first clinical entry form the call opens and records its type name.
        ' That lets the call return when the form is modal.
        Using owner As New Form, t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If TypeOf f Is frmNNMClinicalEntry Then
                                           opened = f.GetType().Name
                                           f.Close()
                                       End If
                                   Next
                               End Sub
            t.Start()
            ' The form is picked by its name, and the array becomes its constructor's arguments:
            ' the infant and noon today.
            ClinicalDataMenu.CallFormByName(owner, "frmBili", New Object() {infant, Date.Today.AddHours(12)})
        End Using
        Assert.Equal("frmBili", opened)
    End Sub

    <Fact>
    Public Sub TheMaternalScreensGridTakesItsResultListFromTheFormsLayout()
        Connect()
        ' The Demographics/OB History grid as its designer sets it up: its layout from the form's resources.
        Dim grid As New ISOGrid
        ' The grid is set up the way the form's designer does it, from the layout stored in the
        ' form's resources.
        grid.PropBag = New System.ComponentModel.ComponentResourceManager(GetType(frmNNMDemographicsOBHistory)).GetString("grdMaternalScreens.PropBag")
        ' The strategy is built only for its effect on the grid: the Result column should come out
        ' with a drop-down list.
        Dim strategy As New CtlStrategyGridViewMultiSelectList("dtInfMaternalScreens", grid, "MaternalScreensID", "ResultID",
                                                               New GridViewDataSrcDB("MaternalScreens", "MaternalScreensID", "Description", "Description"),
                                                               New GridViewDataSrcDB("MaternalScreenResults", "MatScreenResultsID", "Description", "SortOrder, Description"), "UKN", True, False)
        Assert.NotNull(grid.Columns("Result").DropDown)
        Assert.True(grid.Splits(0).DisplayColumns("Result").AutoDropDown)
    End Sub

    ''' <summary>The infant admitted yesterday, as the clinical screens get it from Patient Central.</summary>
    Private Shared Function AdmittedInfant() As NNMInfant
        Dim orgID As String = Connect()
        ' Clears the tables the screen tests write to. Without this, a rerun would find the
        ' previous run's rows.
        For Each t As String In {"FluidTargets", "InfantProcedures", "NrsBloodGases", "Reminders"}
            Exec("DELETE FROM " & t & " WHERE PatientID = " & PatientID)
        Next
        Admit(NewInfant(orgID))
        ' The infant is reread so its active admission comes from the database, as it does for the
        ' clinical screens.
        Dim infant As New NNMInfant(orgID, PatientID, "frminitialentry.load_patient_info")
        infant.ActiveAdmission = infant.AdmissionAsOf(Date.Now)
        Return infant
    End Function

    ''' <summary>Fluid Targets (a table without UpdatedBy): New, a number (a letter typed is refused), Save; the entry is stored.</summary>
    <Fact>
    Public Sub GenericScreenSavesAnEntryOnATableWithoutUpdatedBy()
        Dim infant As NNMInfant = AdmittedInfant()
        Using frm As New frmNNMFluidTargets(infant, Date.Now.AddMinutes(-5))
            frm.Show()
            CType(frm.Controls.Find("cmdNew", True)(0), Button).PerformClick()
            Dim box = CType(frm.Controls.Find("txtMlPerHour", True)(0), ISONumericTextBox)
            ' A letter in a numeric box.
            Dim letter As New KeyPressEventArgs("L"c)
            ' `OnKeyPress` is protected and is called through reflection. `Handled` coming back
            ' True means the key was refused.
            GetType(ISONumericTextBox).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {letter})
            Assert.True(letter.Handled)
            box.Value = 4.5
            CType(frm.Controls.Find("cmdSave", True)(0), Button).PerformClick()
        End Using
        ' The single stored row holds the value that was set, not the refused letter.
        Assert.Equal(4.5, CDbl(ICLADO.ExecScalar("SELECT MlPerHour FROM FluidTargets WHERE PatientID = " & PatientID, Nothing, False)))
    End Sub

    ''' <summary>Urinalysis offers the results Labs View reads (WBC ...) and saves them.</summary>
    <Fact>
    Public Sub UrinalysisSavesItsResults()
        Dim infant As NNMInfant = AdmittedInfant()
        Exec("DELETE FROM Urinalysis WHERE PatientID = " & PatientID)
        Using frm As New frmUrinalysis(infant, Date.Now.AddMinutes(-5))
            frm.Show()
            CType(frm.Controls.Find("cmdNew", True)(0), Button).PerformClick()
            CType(frm.Controls.Find("txtWBC", True)(0), ISONumericTextBox).Value = 3
            CType(frm.Controls.Find("cmdSave", True)(0), Button).PerformClick()
        End Using
        Assert.Equal(3.0, CDbl(ICLADO.ExecScalar("SELECT WBC FROM Urinalysis WHERE PatientID = " & PatientID, Nothing, False)))
    End Sub

    ''' <summary>A procedure saved on the procedure entry screen is an entry of the Procedures screen's set.</summary>
    <Fact>
    Public Sub ProcedureSavedOnTheEntryScreenIsListed()
        Dim infant As NNMInfant = AdmittedInfant()
        Exec("DELETE FROM ProcedureCodes WHERE ProcedureCodeID = 'T9001'")
        Exec("INSERT INTO ProcedureCodes (ProcedureCodeID, Description, Active) VALUES ('T9001', 'Test puncture', 1)")
        Using frm As New frmNNMProcedureEntry("T9001", Nothing, infant, Date.Now.AddMinutes(-5))
            frm.Show()
            ' Apply saves the procedure with the code passed to the constructor.
            CType(frm.Controls.Find("cmdApply", True)(0), Button).PerformClick()
        End Using
        Dim procedures As New mstNNMInfantProcedures(infant)
        procedures.Fill()
        ' The check assumes the last entry of the set is the one just saved.
        procedures.MoveLast()
        Assert.Equal("T9001", CType(procedures.CurrentEntry, mdlNNMInfantProcedure).FieldStr("ProcedureCodeID"))
    End Sub

    ''' <summary>Eye Exam New reads the seeded EyeExamDefaultNormal setting.</summary>
    <Fact>
    Public Sub EyeExamNewMakesAnEntry()
        Using frm As New frmNNMEyeExams(AdmittedInfant(), Date.Now.AddMinutes(-5))
            frm.Show()
            CType(frm.Controls.Find("cmdNew", True)(0), Button).PerformClick()
            ' The exam New creates is new and not yet committed.
            Assert.True(frm.CurrentExam.IsNewAndUncommited)
        End Using
    End Sub

    ''' <summary>Labs View lists a blood gas of its timeframe, opens with it and shows its time.</summary>
    <Fact>
    Public Sub LabsViewListsABloodGas()
        Dim infant As NNMInfant = AdmittedInfant()
        Exec("INSERT INTO NrsBloodGases (NrsBloodGasesID, OrgID, PatientID, AdmitID, DataDate, DataTime, Ph, Revised) VALUES (9001, " & GenericADO.SQLStr(infant.OrgID) & ", " &
             PatientID & ", " & infant.ActiveAdmission.AdmitID & ", " & GenericADO.SQLDate(Date.Today, True) & ", '08:00:00', 7.3, 0)")
        Using frm As New frmLabs(infant, Date.Today.AddHours(8))
            ' The private labs table is read through reflection before `Show`. It is already
            ' filled by then and lists the blood gas.
            Dim labs = CType(GetType(frmLabs).GetField("dtLabs", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm), DataTable)
            Assert.Contains(labs.Rows.Cast(Of DataRow), Function(r) GenericADO.DbStr(r("LabType")) = "Blood Gases")
            Dim failure As Exception = Nothing
            ' Exceptions raised while the form shows are routed to `Application.ThreadException`
            ' rather than thrown here. They are captured instead, so the test can assert there
            ' were none.
            Dim onFailure As Threading.ThreadExceptionEventHandler = Sub(s, e) failure = e.Exception
            AddHandler Application.ThreadException, onFailure
            frm.Show()
            RemoveHandler Application.ThreadException, onFailure
            Assert.Null(failure)
            ' Its Time column shows the lab's time, not a date.
            Dim grid = frm.Controls.Find("grpLabsView", True)(0).Controls.OfType(Of DataGridView)().First()
            ' The expected text uses `ToLongTimeString`, so it matches under whatever culture runs
            ' the test.
            Assert.Equal(#8:00:00 AM#.ToLongTimeString(), grid.Rows(0).Cells("DataTime").FormattedValue)
        End Using
    End Sub

    ''' <summary>Do on a reminder of a General task rule opens the task screen.</summary>
    <Fact>
    Public Sub RemindersDoOpensTheGeneralTask()
        Dim infant As NNMInfant = AdmittedInfant()
        Exec("DELETE FROM TaskCodes WHERE TaskCodeID = 'T9001'")
        Exec("INSERT INTO TaskCodes (TaskCodeID, TaskDescription, TaskType, Active) VALUES ('T9001', 'Test task', 'Single Task', 1)")
        ' The `TaskCodeID` column holds the rule type 'General task', and the task code itself
        ' goes in `TaskCodeQualifierID`.
        Exec("INSERT INTO Reminders (OrgID, ReminderID, PatientID, AdmitID, TaskCodeID, TaskCodeQualifierID, ReminderText, TargetDate, ReminderTime, NotNeeded) VALUES (" &
             GenericADO.SQLStr(infant.OrgID) & ", 9001, " & PatientID & ", " & infant.ActiveAdmission.AdmitID & ", 'General task', 'T9001', 'Test task', " & GenericADO.SQLDate(Date.Today, True) & ", '08:00:00', 0)")
        Dim opened As String = ""
        Using frm As New frmReminders(infant, Nothing, Date.Now), t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       ' Any form other than the reminders list counts as the one
                                       ' that Do opened.
                                       If f IsNot frm Then
                                           opened = f.GetType().Name
                                           f.Close()
                                       End If
                                   Next
                               End Sub
            frm.Show()
            ' The timer starts after `Show` and before the click. It closes the task screen so the
            ' click returns.
            t.Start()
            CType(frm.Controls.Find("cmdDo", True)(0), Button).PerformClick()
        End Using
        Assert.Equal("FrmTask", opened)
    End Sub

    ''' <summary>
    ''' A finished NC run of today, 08:00-12:00 at 1 LPM, for an admitted infant, with its details (time, O2 percent, ...) stored
    ''' in the order given, analysed by O2 Run Analysis: its maxima are 60% ever and 40% held over two hours.
    ''' </summary>
    Private Shared Function AnalysedO2Run(ParamArray details As Object()) As NNMInfant
        Dim orgID As String = Connect()
        Dim infant As NNMInfant = NewInfant(orgID)
        infant.ActiveAdmission = Admit(infant)
        Exec("DELETE FROM InfantO2TherapyRunDetails WHERE InfantO2TherapyRunID = 9001")
        Exec("DELETE FROM InfantO2TherapyRuns WHERE InfantO2TherapyRunID = 9001")
        FormEditTests.Exec("INSERT INTO InfantO2TherapyRuns (InfantO2TherapyRunID, OrgID, PatientID, AdmitID, DeliveryMode, StartDate, StartTime, EndDate, EndTime, RunComplete) VALUES (9001, @p0, @p1, @p3, 'NC', @p2, '08:00:00', @p2, '12:00:00', 1)", orgID, PatientID, Date.Today, infant.ActiveAdmission.AdmitID)
        ' The details are read as (time, percent) pairs, two at a time.
        For i As Integer = 0 To details.Length - 1 Step 2
            ' Detail IDs run 9001, 9002, … one per pair. Every detail is at a flow of 1.
            FormEditTests.Exec("INSERT INTO InfantO2TherapyRunDetails (InfantO2TherapyRunDetailsID, OrgID, PatientID, InfantO2TherapyRunID, DataDate, DataTime, DeliveryMode, O2Percent, FlowRate) VALUES (@p0, @p1, @p2, 9001, @p3, @p4, 'NC', @p5, 1)", 9001 + i \ 2, orgID, PatientID, Date.Today, details(i), details(i + 1))
        Next
        ' The call that writes the maxima onto the run.
        Call New NNMInterop().Update_O2_Max_Values(9001)
        Dim dt As DataTable = Nothing
        ICLADO.CreateAndFillDt("SELECT * FROM InfantO2TherapyRuns WHERE InfantO2TherapyRunID = 9001", dt)
        ' Checks the maximum ever, the maximum held over two hours, the flow rate, and the PEEP.
        Assert.Equal({60.0, 40.0, 1.0, 0.0}, {"MaxPercentEver", "MaxPercentGT2Hrs", "MaxRateGT2Hrs", "MaxPeepGT2Hrs"}.Select(Function(c) GenericADO.DbDbl(dt.Rows(0)(c))))
        Return infant
    End Function

    ''' <summary>
    ''' O2 Run Analysis (frmO2RunAnalysis calls NNMInterop.Update_O2_Max_Values for each run) on a finished run with the
    ''' nursing flowsheet on: 40% held 08:00-10:30, 60% for half an hour, then 30% to the run's end at 12:00, at 1 LPM; a note's
    ''' O2 therapy summary (modFNMisc) then prints both maxima.
    ''' </summary>
    <Fact>
    Public Sub O2RunAnalysisWritesTheMaximaHeldOverTwoHours()
        ' Worked example: 40% lasts from 08:00 to 10:30, which is 2.5 hours, 60% lasts 0.5 hours,
        ' and 30% lasts 1 hour. The maximum ever is 60, and the maximum held over two hours is 40.
        Dim infant As NNMInfant = AnalysedO2Run("08:00:00", 40, "10:30:00", 60, "11:00:00", 30)
        Assert.Contains("(Max O2: 60%)  (Max O2 > 2 hours: 40%)", modFNMisc.O2TherapySummary(infant, False, False))
    End Sub

    ''' <summary>
    ''' An admitted infant with its mother, pregnancy and fetus, read from the database (their models not yet
    ''' loaded), validates without a null reference.
    ''' </summary>
    <Fact>
    Public Sub InfantWithChildModelsNotLoadedValidates()
        Dim orgID As String = Connect()
        For Each t As String In {"Mothers", "Pregnancies", "Fetuses", "PregnancyDeliveryStatistics"}
            ' `Mothers` is keyed by `MotherID`, `Fetuses` by `FetusID`, and the other two tables
            ' by `PregnancyID`. All four use the patient's number as that ID.
            Exec("DELETE FROM " & t & " WHERE " & If(t = "Mothers", "MotherID", If(t = "Fetuses", "FetusID", "PregnancyID")) & " = " & PatientID)
        Next
        Admit(NewInfant(orgID))
        FormEditTests.Exec("INSERT INTO Mothers (MotherID, OrgID, CurrentFirstName, CurrentLastName) VALUES (@p0, @p1, 'Mum', 'Test')", PatientID, orgID)
        FormEditTests.Exec("INSERT INTO Pregnancies (PregnancyID, OrgID, MotherID) VALUES (@p0, @p1, @p0)", PatientID, orgID)
        FormEditTests.Exec("INSERT INTO Fetuses (FetusID, OrgID, PregnancyID) VALUES (@p0, @p1, @p0)", PatientID, orgID)
        FormEditTests.Exec("INSERT INTO PregnancyDeliveryStatistics (OrgID, PregnancyID) VALUES (@p1, @p0)", PatientID, orgID)
        ' Links the infant to the mother, pregnancy and fetus rows, so they are read with the
        ' infant but not yet loaded.
        Exec("UPDATE Infants SET MotherID = " & PatientID & ", PregnancyID = " & PatientID & ", FetusID = " & PatientID & " WHERE PatientID = " & PatientID)
        Dim infant As New NNMInfant(orgID, PatientID, "frminitialentry.load_patient_info")
        infant.ActiveAdmission = infant.AdmissionAsOf(Date.Now)
        Assert.True(infant.Validate(), If(infant.Err Is Nothing, "", infant.Err.Description))
    End Sub

    ''' <summary>
    ''' The run details of O2RunAnalysisWritesTheMaximaHeldOverTwoHours, stored latest first, give the same
    ''' maxima held over two hours.
    ''' </summary>
    <Fact>
    Public Sub O2RunAnalysisTakesDetailsInTimeOrder()
        ' The same periods as in the O2 maxima test above, but inserted latest first. The maxima
        ' checks inside the helper must give the same results.
        AnalysedO2Run("11:00:00", 30, "10:30:00", 60, "08:00:00", 40)
    End Sub

    ''' <summary>An unsigned note of yesterday 11:00 written for STAFFID, its one outline topic CODE, formatted.</summary>
    Private Shared Function FormatNoteWithTopic(ByVal infant As NNMInfant, ByVal code As String, ByVal staffID As String) As clsFormatNotes
        Dim yesterday As Date = Date.Today.AddDays(-1)
        ' Note 9003 is removed with the patient's notes by `NewInfant`, which runs before this
        ' inside `AdmittedInfant`.
        FormEditTests.Exec("INSERT INTO PatientNotes (PatientNoteID, OrgID, PatientID, AdmitID, NoteTypeID, NoteDate, NoteTime, DailyID, Revision, CreatedByUserID, CreatedForUserID, DataRetrieveStartDate, DataRetrieveStartTime, DataRetrievalEndDate, DataRetrievalEndTime) VALUES (9003, @p0, @p1, @p2, 'A', @p3, '11:00:00', 1, 0, 'admin', @p4, @p3, '09:30:00', @p3, '11:00:00')",
                           infant.OrgID, PatientID, infant.ActiveAdmission.AdmitID, yesterday, staffID)
        FormEditTests.Exec("INSERT INTO PatientNoteLines (PatientNoteLineID, OrgID, PatientID, AdmitID, PatientNoteID, ProblemNumber, NoteLineCodeID, PrintOnNote, PrintDescriptionFrom) VALUES (9003, @p0, @p1, @p2, 9003, 1, @p3, 'Yes', 'Note Line Text')",
                           infant.OrgID, PatientID, infant.ActiveAdmission.AdmitID, code)
        Dim fmt As New clsFormatNotes(infant, 9003)
        fmt.Format_Note()
        Return fmt
    End Function

    ''' <summary>The New Ballard topic prints each exam with its own items: an older exam's item left empty prints empty, not the newer exam's value.</summary>
    <Fact>
    Public Sub BallardTopicPrintsEachExamsOwnItems()
        Dim infant As NNMInfant = AdmittedInfant()
        Exec("DELETE FROM NewBallard WHERE PatientID = " & PatientID)
        Dim yesterday As Date = Date.Today.AddDays(-1)
        ' The newer exam at 10:30 has Square Window 2. The older exam at 10:00 leaves it empty.
        FormEditTests.Exec("INSERT INTO NewBallard (OrgID, PatientID, AdmitID, DataDate, DataTime, Posture, SquareWindow, Score) VALUES (@p0, @p1, @p2, @p3, '10:30', 3, 2, 5)",
                           infant.OrgID, PatientID, infant.ActiveAdmission.AdmitID, yesterday)
        FormEditTests.Exec("INSERT INTO NewBallard (OrgID, PatientID, AdmitID, DataDate, DataTime, Posture, Score) VALUES (@p0, @p1, @p2, @p3, '10:00', 3, 3)",
                           infant.OrgID, PatientID, infant.ActiveAdmission.AdmitID, yesterday)
        Dim fmt As clsFormatNotes = FormatNoteWithTopic(infant, "NEWBLRD", UserID)
        ' Lines come newest first. The older exam's line must stay empty rather than take the 2.
        Assert.Equal({"Square Window: 2", "Square Window: "}, fmt.GetContent().Where(Function(l) l.LineText.StartsWith("Square Window")).Select(Function(l) l.LineText))
    End Sub

    ''' <summary>The General Comments topic of a note written for a nurse, with the seeded GeneralCommentsPrint setting (none of its three options): the note is formatted.</summary>
    <Fact>
    Public Sub GeneralCommentsTopicOfANursesNoteWithTheSeededSetting()
        Dim infant As NNMInfant = AdmittedInfant()
        Exec("DELETE FROM MedicalStaff WHERE MedicalStaffID = 'T9001N'")
        ' A staff category of 'N' makes the note's author a nurse.
        Exec("INSERT INTO MedicalStaff (MedicalStaffID, StaffCategory, LastName, FirstName, Active) VALUES ('T9001N', 'N', 'Nurse', 'Test', 1)")
        Dim fmt As clsFormatNotes = FormatNoteWithTopic(infant, "GENERAL", "T9001N")
        Assert.Contains(fmt.GetContent(), Function(l) l.LineType = LineTypeEnum.OutlineTopic)
    End Sub

    ''' <summary>With FHHUseNeoDataDb the Family Health History topic prints the history that the NeoData database holds for the infant's medical record number.</summary>
    <Fact>
    Public Sub FamilyHistoryTopicPrintsTheNeoDataHistory()
        Dim infant As NNMInfant = AdmittedInfant()
        Dim nd As IDbConnection = Nothing
        Dim server As String = "127.0.0.1," & Environment.GetEnvironmentVariable("SQLSTANDIN_PORT")
        ' A second connection, on the same server, to a database named neodata.
        Assert.True(GenericADO.CnCreateAndOpen(nd, GenericADO.BuildConnectionStringSQL(server, "neodata", "sa", "x"), True, ""))
        For Each t As String In {"FamilyHealthHistory (PatientID int, FHHRelativeListID int, FHHStatusListID int, FHHProblemListID int, FHHProblemStatusListID int, ProblemOnset datetime, ProblemResolved datetime, Comments nvarchar(max))",
                                 "FHHRelativeList (ListID int, FHHRelative nvarchar(55), RelationDegree float)", "FHHStatusList (ListID int, FHHStatus nvarchar(55))",
                                 "FHHProblemList (ListID int, FHHProblem nvarchar(255))", "FHHProblemStatusList (ListID int, FHHProblemStatus nvarchar(55))"}
            ' Each table is created when missing, found by the name before the first space, and
            ' then emptied.
            If GenericADO.DbInt(GenericADO.ExecScalar(nd, "SELECT COUNT(*) FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = '" & t.Split(" "c)(0) & "'")) = 0 Then
                Assert.True(GenericADO.ExecNonQuery(nd, "CREATE TABLE " & t, False))
            End If
            Assert.True(GenericADO.ExecNonQuery(nd, "DELETE FROM " & t.Split(" "c)(0), False))
        Next
        ' The `Patients` statements' results are not asserted.
        GenericADO.ExecNonQuery(nd, "DELETE FROM Patients WHERE MedRecNum = 'MR9001'", False)
        GenericADO.ExecNonQuery(nd, "INSERT INTO Patients (MedRecNum, LastName, FirstName) VALUES ('MR9001', 'Test', 'Baby')", False)
        ' The patient ID is read back, and the family history row is keyed to it.
        Dim ndPatientID As Integer = GenericADO.DbInt(GenericADO.ExecScalar(nd, "SELECT PatientID FROM Patients WHERE MedRecNum = 'MR9001'"))
        GenericADO.ExecNonQuery(nd, "INSERT INTO FHHRelativeList (ListID, FHHRelative, RelationDegree) VALUES (1, 'Grandmother', 2)", False)
        GenericADO.ExecNonQuery(nd, "INSERT INTO FHHProblemList (ListID, FHHProblem) VALUES (1, 'Asthma')", False)
        GenericADO.ExecNonQuery(nd, "INSERT INTO FamilyHealthHistory (PatientID, FHHRelativeListID, FHHProblemListID) VALUES (" & ndPatientID & ", 1, 1)", False)
        nd.Close()
        ' Settings and values are paired by index.
        Dim settings As String() = {"FHHUseNeoDataDb", "NeoDataEnabled", "NeoDataSQLServerName", "NeoDataDatabaseName", "NeoDataDatabaseLogin", "NeoDataDatabasePassword"}
        Dim values As String() = {"1", "1", server, "neodata", "sa", "x"}
        For i As Integer = 0 To settings.Length - 1
            FormEditTests.Exec("UPDATE Settings SET CurrentValue = @p0 WHERE Setting = @p1", values(i), settings(i))
        Next
        NNMConfig.ClearCachedConfiguration()
        Dim fmt As clsFormatNotes = Nothing
        Try
            ' No message box may appear while the note is formatted.
            Assert.Empty(LoginTests.ClosingMessageBoxes(Sub() fmt = FormatNoteWithTopic(infant, "FHH", UserID)))
        Finally
            For i As Integer = 0 To settings.Length - 1
                ' The first two settings go back to "0" and the connection settings to empty. The
                ' cache is cleared again so later tests read them off.
                FormEditTests.Exec("UPDATE Settings SET CurrentValue = @p0 WHERE Setting = @p1", If(i < 2, "0", ""), settings(i))
            Next
            NNMConfig.ClearCachedConfiguration()
        End Try
        Assert.Contains(fmt.GetContent(), Function(l) l.LineText = "Grandmother")
        Assert.Contains(fmt.GetContent(), Function(l) l.LineText = "Asthma")
    End Sub

    ''' <summary>The Family Health History topic prints the unit's own history of the infant, by org and patient.</summary>
    <Fact>
    Public Sub FamilyHistoryTopicPrintsTheUnitsHistory()
        Dim infant As NNMInfant = AdmittedInfant()
        Exec("DELETE FROM FamilyHealthHistory WHERE PatientID = " & PatientID)
        ' Relative and problem IDs of 0 match no list entry. The topic therefore prints "RELATIVE
        ' DESCRIPTION NOT FOUND", which still shows the unit's row was found by organisation and
        ' patient.
        FormEditTests.Exec("INSERT INTO FamilyHealthHistory (OrgID, PatientID, FHHRelativeListID, FHHProblemListID) VALUES (@p0, @p1, 0, 0)", infant.OrgID, PatientID)
        Assert.Contains(FormatNoteWithTopic(infant, "FHH", UserID).GetContent(), Function(l) l.LineText = "RELATIVE DESCRIPTION NOT FOUND")
    End Sub

    ''' <summary>A new department stay must start after the open stay, not only after an earlier stay that has ended.</summary>
    <Fact>
    Public Sub NewDepartmentStayStartingBeforeTheOpenStayIsRefused()
        Dim orgID As String = Connect()
        Dim adm As AdmissionData = Admit(NewInfant(orgID))
        Dim yesterday As Date = Date.Today.AddDays(-1)
        ' The admission's stay (from 09:00) ended at 11:00, and a second stay is open from 11:00.
        FormEditTests.Exec("UPDATE InfantDepartmentStays SET DateEnded = @p0, TimeEnded = '11:00:00' WHERE PatientID = @p1", yesterday, PatientID)
        ' A second stay that is still open, starting at 11:00.
        FormEditTests.Exec("INSERT INTO InfantDepartmentStays (AdmitID, OrgID, PatientID, DateStarted, TimeStarted, DepartmentID) VALUES (@p0, @p1, @p2, @p3, '11:00:00', 'T9001')",
                           adm.AdmitID, orgID, PatientID, yesterday)
        ' The stays are requeried, so the rows written directly into the database above are in the
        ' set.
        adm.DepartmentStays.Requery()
        Dim stay As mdlInfantDepartmentStay = CType(adm.DepartmentStays.NewEntry, mdlInfantDepartmentStay)
        stay.WorkingAdmission = adm
        stay("DateStarted") = yesterday
        ' 10:00 falls after the ended stay's 09:00 start but before the open stay's 11:00 start,
        ' so validation must refuse it.
        stay("TimeStarted") = "10:00:00"
        stay("DepartmentID") = "T9001"
        Assert.False(stay.ValidateEntryForCommit())
        ' The error names `DateStarted` as the field at fault.
        Assert.Equal("DateStarted", stay.Err.FieldName)
    End Sub

    ''' <summary>
    ''' A medication level whose detail row (one of its drugs) is deleted is saved, and the row is gone.
    ''' </summary>
    <Fact>
    Public Sub MedicationLevelIsSavedAfterADrugRowIsDeleted()
        Dim infant As NNMInfant = AdmittedInfant()
        ' Details go before their level.
        Exec("DELETE FROM MedLevelDetails WHERE MedLevelID = 9001")
        Exec("DELETE FROM MedLevel WHERE PatientID = " & PatientID)
        FormEditTests.Exec("INSERT INTO MedLevel (MedLevelID, AdmitID, OrgID, PatientID, DataDate, DataTime, ValueSummary) VALUES (9001, @p0, @p1, @p2, @p3, '12:00', '')", infant.ActiveAdmission.AdmitID, infant.OrgID, PatientID, Date.Today.AddDays(-1))
        FormEditTests.Exec("INSERT INTO MedLevelDetails (MedLevelDetailsID, OrgID, MedicationCodeID, MedLevelID, Result, Timing) VALUES (9001, @p0, 'GENT', 9001, '1.5', 'pre')", infant.OrgID)
        FormEditTests.Exec("INSERT INTO MedLevelDetails (MedLevelDetailsID, OrgID, MedicationCodeID, MedLevelID, Result, Timing) VALUES (9002, @p0, 'VANC', 9001, '12', 'post')", infant.OrgID)
        Dim levels As New mstMedLevel(infant)
        levels.Fill()
        levels.MoveLast()
        Dim level = CType(levels.CurrentEntry, mdlMedLevel)
        ' `Select` returns the matching detail rows. `Delete` only marks the VANC row, and the
        ' commit is what removes it from the table.
        level.MedLevelDetails.Select("MedLevelDetailsID = 9002")(0).Delete()
        Assert.True(level.ValidateEntryForCommit(), If(level.HasError, level.Err.Description, ""))
        Assert.True(level.Commit(), If(level.HasError, level.Err.Description, ""))
        ' Only the GENT row remains.
        Assert.Equal(1, CInt(ICLADO.ExecScalar("SELECT COUNT(*) FROM MedLevelDetails WHERE MedLevelID = 9001", Nothing, False)))
    End Sub

End Class
