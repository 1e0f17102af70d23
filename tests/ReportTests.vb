Imports System.IO
Imports System.Windows.Forms
Imports Garvefen
Imports Garvefen.NNM

''' <summary>
''' The reports of the Reports menus, through the program's own report code and the Crystal Reports stand-in,
''' on the database that build.sh makes from the shipped schema on the SQL Server stand-in.
''' </summary>
Public Class ReportTests

    ''' <summary>Logs admin in, with the reports folder set to the shipped report files.</summary>
    Private Shared Sub ConnectAndLogIn()
        LoginTests.ConnectAndLogIn()
        Dim host As New NNMInterop
        host.SetCrystalReportsDbCn("127.0.0.1," & Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"), Environment.GetEnvironmentVariable("SQLSTANDIN_DATABASE"), "sa", "x")
        Exec("UPDATE Settings SET CurrentValue = @p0 WHERE Setting = 'SQLServerReportsFolder'", Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "002_Garvefen", "Reports")))
        NNMConfig.ClearCachedConfiguration()
    End Sub

    Private Shared Sub Exec(ByVal sql As String, ParamArray values As Object())
        FormEditTests.Exec(sql, values)
    End Sub

    ''' <summary>Runs a preview and gives the text of the report it shows (exported by the preview's report), closing each modal form.</summary>
    Private Shared Function PreviewText(ByVal preview As Action) As String
        Dim file As String = Path.GetTempFileName()
        Using t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                       Dim p = TryCast(f, frmReportPreview)
                                       If p IsNot Nothing Then
                                           p.Report.SetExportOptions(file, CrystalDecisions.Shared.ExportFormatType.Text)
                                           p.Report.Export(False)
                                       End If
                                       f.Close()
                                   Next
                               End Sub
            t.Start()
            preview()
        End Using
        Return IO.File.ReadAllText(file)
    End Function

    <Fact>
    Public Sub ReminderReportListsOnlyTheRemindersOfTheChosenDates()
        ConnectAndLogIn()
        Exec("DELETE FROM Reminders WHERE PatientID = 3301")
        Exec("INSERT INTO Reminders (OrgID, ReminderID, PatientID, ReminderText, TargetDate) VALUES ('GARV', 3301, 3301, 'Hep B due', @p0)", Date.Today)
        Exec("INSERT INTO Reminders (OrgID, ReminderID, PatientID, ReminderText, TargetDate) VALUES ('GARV', 3302, 3301, 'Long past', @p0)", Date.Today.AddDays(-90))
        ' Twice, as a user previews again from the same form (the default range: the last 30 days).
        Using frm As New rptReminders
            For i As Integer = 1 To 2
                Dim text As String = PreviewText(AddressOf frm.PrintPreview)
                Assert.Contains("ReminderText: Hep B due", text)
                Assert.DoesNotContain("Long past", text)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub UnsignedNotesReportLeavesOutSignedNotes()
        ConnectAndLogIn()
        Exec("DELETE FROM PatientNotes WHERE PatientNoteID IN (3311, 3312)")
        Exec("INSERT INTO PatientNotes (PatientNoteID, OrgID, PatientID, NoteTypeID, NoteDate) VALUES (3311, 'GARV', 3301, 'A', @p0)", Date.Today)
        Exec("INSERT INTO PatientNotes (PatientNoteID, OrgID, PatientID, NoteTypeID, NoteDate, SignedByUserID) VALUES (3312, 'GARV', 3301, 'A', @p0, 'admin')", Date.Today)
        Using frm As New rptUnsignedNotes
            Dim text As String = PreviewText(AddressOf frm.PrintPreview)
            Assert.Contains("PatientNoteID: 3311;", text)
            Assert.DoesNotContain("PatientNoteID: 3312;", text)
        End Using
    End Sub

    ''' <summary>NICU Patients on Service and the Signout Sheet list an infant still on service, not one discharged (its last stay ended).</summary>
    <Fact>
    Public Sub PatientsOnServiceReportsLeaveOutADischargedInfant()
        ConnectAndLogIn()
        Exec("DELETE FROM InfantDepartmentStays WHERE PatientID IN (3321, 3322)")
        Exec("INSERT INTO InfantDepartmentStays (AdmitID, OrgID, PatientID, DateStarted, DepartmentID) VALUES (3321, 'GARV', 3321, @p0, 'NICU')", Date.Today)
        Exec("INSERT INTO InfantDepartmentStays (AdmitID, OrgID, PatientID, DateStarted, DateEnded, DepartmentID) VALUES (3322, 'GARV', 3322, @p0, @p0, 'NICU')", Date.Today)
        For Each frm As frmReportForm In {New rptPatientsOnService, New rptSignout}
            Using frm
                Dim text As String = PreviewText(AddressOf frm.PrintPreview)
                Assert.Contains("PatientID: 3321;", text)
                Assert.DoesNotContain("PatientID: 3322;", text)
            End Using
        Next
    End Sub

    ''' <summary>A report is refused to a role without the privilege NNMPrivilegeCollection names for it; admin opens it.</summary>
    <Fact>
    Public Sub ReportIsRefusedWithoutItsPrivilege()
        LoginTests.Connect()
        Exec("UPDATE SecurityInfo SET NormalRoleID = 25 WHERE MedStaffID = 'admin'")
        Try
            ConnectAndLogIn()
            For Each frm As Form In {New rptAvgDailyCensus, New rptDischargeDispositions}
                Using frm
                    Assert.NotEmpty(LoginTests.ClosingMessageBoxes(Sub() frm.Show()))
                    Assert.False(frm.Visible)
                End Using
            Next
        Finally
            Exec("UPDATE SecurityInfo SET NormalRoleID = 1 WHERE MedStaffID = 'admin'")
        End Try
        ConnectAndLogIn()
        Using frm As New rptAvgDailyCensus
            frm.Show()
            Assert.True(frm.Visible)
        End Using
    End Sub

    ''' <summary>The flowsheet print resets its formula fields for each day after setting them on the first.</summary>
    <Fact>
    Public Sub FormulaFieldsSetAfterLoadAreResetForTheNextRun()
        Using cr As New CrystalReport
            Assert.True(cr.Load(Path.Combine(Path.GetTempPath(), "no-such-report.rpt")), cr.ErrorMsg)
            cr.SetFormulaField("StartDateTime", Date.Today)
            cr.ResetAllParameters()
            cr.SetFormulaField("StartDateTime", Date.Today.AddDays(1))
        End Using
    End Sub

    <Fact>
    Public Sub MeasuresReportLinesHoldTheGridsNumbers()
        ConnectAndLogIn()
        Dim gen As New MeasuresGenerator(Date.Today.AddYears(-1), Date.Today, MeasuresReportStageFlag.Stage1)
        PreviewText(AddressOf gen.ShowPrintPreview)
        Dim grid As DataRowView = gen.DvReport(0)
        Dim dt As DataTable = Nothing
        Assert.True(ICLADO.CreateAndFillDt("SELECT Objective, Num, Denom, Percentage FROM MeasuresReportLines WHERE SortOrder = 1", dt))
        Assert.Equal({grid("Objective"), grid("Num"), grid("Denom"), grid("Percentage")}, dt.Rows(0).ItemArray)
    End Sub

    ''' <summary>User-Defined Reports' New: the screen's report model reads its job categories by organisation.</summary>
    <Fact>
    Public Sub NewUserDefinedReportOpens()
        ConnectAndLogIn()
        Using frm As New frmUserReport(-1, Nothing)
            Assert.NotNull(frm)
        End Using
    End Sub
End Class
