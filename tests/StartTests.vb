Imports System.Windows.Forms
Imports Garvefen
Imports Garvefen.NNM

''' <summary>
''' The NNM start on the database that build.sh makes from the shipped schema on the SQL Server stand-in: the
''' connection through NNMInterop.CreateDbConnection and the start's login form.
''' </summary>
Public Class StartTests

    ''' <summary>The administrator's password made Start#1, stored as the program stores a new password.</summary>
    Private Shared Sub SetAdminPassword()
        ' The failed-login count and lockout are cleared along with the new salt and hash, so a
        ' wrong attempt made by an earlier run cannot leave the admin account refused here; the
        ' hash is taken over the salt followed by the password.
        Dim salt As String = NNMEncryption.GenerateSalt()
        ICLADO.ExecNonQuery("UPDATE SecurityInfo SET Salt = " & GenericADO.SQLStr(salt) & ", PasswordHash = " &
                            GenericADO.SQLStr(NNMEncryption.GeneratePasswordHash(salt & "Start#1")) &
                            ", NumberFailedLogins = 0, LockedOut = 0 WHERE MedStaffID = 'admin'", True, "")
    End Sub

    <Fact>
    Public Sub LoginFormStaysOpenOnAWrongPasswordAndClosesOnTheRightOne()
        Dim interop As New NNMInterop()
        interop.InitializeICL()
        Assert.True(interop.CreateDbConnection("127.0.0.1," & Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"),
                                               Environment.GetEnvironmentVariable("SQLSTANDIN_DATABASE"), "garvefenuser", "x"))
        ' Configuration cached by an earlier test is dropped, so anything read afterwards comes
        ' from this connection.
        NNMConfig.ClearCachedConfiguration()
        ' The password is written only after the connection exists, because SetAdminPassword goes
        ' through ICLADO.
        SetAdminPassword()

        ' A message box is modal, so PerformClick does not return while it is up; the timer ticks
        ' on the UI thread inside that modal loop and closes it.
        Using login As New NNMStart.frmNNMLogin(interop), closer As New Timer With {.Interval = 200}
            ' The refusal's message box is closed as it comes up.
            AddHandler closer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                            ' The message box is found by its type name only,
                                            ' since its type is not referenced here.
                                            If f.GetType().Name = "MessageBoxForm" Then f.Close()
                                        Next
                                    End Sub
            closer.Start()
            login.Show()
            ' The user ID box is taken to be the first TextBox and the password box the second,
            ' both inside the form's first control, in the order of its Controls collection.
            Dim fields As TextBox() = login.Controls(0).Controls.OfType(Of TextBox)().ToArray()
            fields(0).Text = "admin"
            fields(1).Text = "wrong"
            login.AcceptButton.PerformClick()
            ' A refused login leaves the dialog result short of OK and empties the password box,
            ' which is what the next attempt relies on.
            Assert.NotEqual(DialogResult.OK, login.DialogResult)
            Assert.Equal("", fields(1).Text)

            ' The second attempt is made on the same form instance after the refusal.
            fields(1).Text = "Start#1"
            login.AcceptButton.PerformClick()
            Assert.Equal(DialogResult.OK, login.DialogResult)
        End Using
        ' The logged-in user outlives the disposed form because it is kept in NNMGlobals.
        Assert.Equal("admin", NNMGlobals.CurrentUser.MedicalStaffID)
    End Sub

    ''' <summary>
    ''' The SQL Processor's Main, as its start runs it, from a folder whose workstation config names the stand-in's
    ''' database: a timer logs in and hands the processor's form to work, then closes it.
    ''' </summary>
    Private Shared Sub RunSQLProcessor(work As Action(Of Form))
        ' Each run gets a fresh, randomly named temp folder, so config files from other runs
        ' cannot be picked up.
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(folder)
        ' db.cfg holds three encrypted lines in this order: server and port, database name,
        ' password.
        IO.File.WriteAllLines(IO.Path.Combine(folder, "db.cfg"),
                              {NNMEncryption.VB6Rijndael.strEncrypt("127.0.0.1," & Environment.GetEnvironmentVariable("SQLSTANDIN_PORT")),
                               NNMEncryption.VB6Rijndael.strEncrypt(Environment.GetEnvironmentVariable("SQLSTANDIN_DATABASE")),
                               NNMEncryption.VB6Rijndael.strEncrypt("x")})
        Dim workstationConfig As New NNMWorkstationConfigFile With {.FilePath = folder}
        ' The workstation config in the folder is pointed at the db.cfg just written.
        workstationConfig("DatabaseConfigFilePath") = IO.Path.Combine(folder, "db.cfg")

        ' The driver counts its 300 ms ticks; the cut-off of more than 40 ticks comes at the 41st,
        ' about 12.3 seconds in.
        Dim ticks As Integer = 0
        Dim oldFolder As String = Environment.CurrentDirectory
        Using driver As New Timer With {.Interval = 300}
            AddHandler driver.Tick, Sub()
                                        ticks += 1
                                        ' OpenForms is copied to a list first, because closing a
                                        ' form changes that collection during the loop.
                                        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                            ' After twelve seconds whatever is open is closed, so that a failure ends the run.
                                            If ticks > 40 Then f.Close() : Continue For
                                            Select Case f.GetType().Name
                                                Case "frmSQLProcessorLogin"
                                                    ' The password is reset each time the login form is
                                                    ' seen, so a count left by an earlier refusal does
                                                    ' not block this login.
                                                    SetAdminPassword()
                                                    Dim fields As TextBox() = f.Controls(0).Controls.OfType(Of TextBox)().ToArray()
                                                    fields(0).Text = "admin"
                                                    fields(1).Text = "Start#1"
                                                    f.AcceptButton.PerformClick()
                                                Case "frmSQLProcessor"
                                                    ' work runs on the UI thread inside the tick, while
                                                    ' the processor's form is still open.
                                                    work(f)
                                                    f.Close()
                                            End Select
                                        Next
                                    End Sub
            driver.Start()
            ' Main is run with the new folder as the current directory; Finally puts the old
            ' directory back even if Main throws.
            Environment.CurrentDirectory = folder
            Try
                ' The driver timer was started before this call, and its ticks fire only while a
                ' message loop is running, so all the driving happens inside Main.
                modSQLProcessor.Main()
            Finally
                Environment.CurrentDirectory = oldFolder
            End Try
        End Using
    End Sub

    ''' <summary>A SELECT typed into the processor shows its rows.</summary>
    <Fact>
    Public Sub SQLProcessorLogsInAndShowsTheRowsOfASelect()
        Dim rows As DataTable = Nothing
        ' rows is captured by the callback and read only after RunSQLProcessor has returned.
        RunSQLProcessor(Sub(f)
                            f.Controls.Find("txtSQL", True)(0).Text = "SELECT MedStaffID FROM SecurityInfo WHERE MedStaffID = 'admin'"
                            DirectCast(f.Controls.Find("cmdRun", True)(0), Button).PerformClick()
                            ' The grid's DataSource is reached through a late-bound Object.
                            rows = CType(CObj(f.Controls.Find("grdTable", True)(0)), Object).DataSource
                        End Sub)
        Assert.Equal({"admin"}, rows.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
    End Sub

    ''' <summary>
    ''' An edit, an insert and a delete made in the processor's grid and saved leave their AuditTrail records, with
    ''' SQLProcessorAudit's skipped (Infants.MotherID) and renamed (Infants.NoMeds) columns applied.
    ''' </summary>
    <Fact>
    Public Sub SQLProcessorAuditsTheRowsSavedFromItsGrid()
        Dim audit As DataTable = Nothing
        RunSQLProcessor(Sub(f)
                            ' The two rows are inserted after login and before the SELECT runs, so
                            ' both appear in the grid.
                            ICLADO.ExecNonQuery("INSERT INTO Infants (OrgID, PatientID, LastName) VALUES ('GARV', 9024, 'Garden')", Nothing, True, "")
                            ICLADO.ExecNonQuery("INSERT INTO Infants (OrgID, PatientID, LastName) VALUES ('GARV', 9026, 'Gone')", Nothing, True, "")
                            f.Controls.Find("txtSQL", True)(0).Text = "SELECT OrgID, PatientID, LastName, MotherID, NoMeds FROM Infants WHERE PatientID IN (9024, 9026)"
                            DirectCast(f.Controls.Find("cmdRun", True)(0), Button).PerformClick()
                            DirectCast(f.Controls.Find("cmdEdit", True)(0), Button).PerformClick()
                            Dim dt As DataTable = CType(CObj(f.Controls.Find("grdTable", True)(0)), Object).DataSource
                            Dim edited As DataRow = dt.Select("PatientID = 9024")(0)
                            edited("LastName") = "Gardner" : edited("MotherID") = 5 : edited("NoMeds") = True
                            ' The values follow the SELECT's column order: OrgID, PatientID,
                            ' LastName, MotherID and NoMeds.
                            dt.Rows.Add("GARV", 9025, "Nest", 7, False)
                            dt.Select("PatientID = 9026")(0).Delete()
                            DirectCast(f.Controls.Find("cmdCommit", True)(0), Button).PerformClick()
                            ' The audit rows are read inside the callback, before the form is
                            ' closed.
                            ICLADO.CreateAndFillDt("SELECT TableKey, UpdateType, ListChanges FROM AuditTrail WHERE TableName = 'Infants' AND TableKey IN ('9024', '9025', '9026') ORDER BY TableKey", audit)
                        End Sub)
        ' ListChanges is a µ-separated run of column, old value and new value for Chg, or column
        ' and value for Ins and Del; MotherID never appears and NoMeds shows as NoneKnownMeds,
        ' e.g. 9024's LastNameµGardenµGardner.
        Assert.Equal({"9024 Chg LastNameµGardenµGardnerµNoneKnownMedsµFalseµTrueµ",
                      "9025 Ins OrgIDµGARVµLastNameµNestµNoneKnownMedsµFalseµ",
                      "9026 Del OrgIDµGARVµLastNameµGoneµNoneKnownMedsµFalseµ"},
                     audit.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1) & " " & r(2)).ToArray())
    End Sub
End Class
