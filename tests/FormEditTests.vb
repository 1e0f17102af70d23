Imports System.Windows.Forms
Imports Garvefen
Imports Garvefen.NNM

''' <summary>
''' A set-up form edited as a user does, on the database that build.sh makes from the shipped schema on the
''' SQL Server stand-in.
''' </summary>
Public Class FormEditTests

    Private Shared Sub ConnectAndLogIn()
        LoginTests.ConnectAndLogIn()
    End Sub

    Friend Shared Sub Exec(ByVal sql As String, ParamArray values As Object())
        Dim cmd = ICLADO.GetConnection().CreateCommand()
        cmd.CommandText = sql
        For i As Integer = 0 To values.Length - 1
            Dim p = cmd.CreateParameter()
            p.ParameterName = "@p" & i
            p.Value = values(i)
            cmd.Parameters.Add(p)
        Next
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>The note outline topic form (C1TrueDBGrid of job categories, C1TextBox fields).</summary>
    <Fact>
    Public Sub NewOutlineTopicKeepsTheJobCategoryUncheckedInItsGrid()
        ConnectAndLogIn()
        Exec("DELETE FROM OutlineTopicJobCategories WHERE NoteLineCodeID = @p0", "TSTTOPIC")
        Exec("DELETE FROM NoteLineCodes WHERE NoteLineCodeID = @p0", "TSTTOPIC")
        Exec("DELETE FROM StaffTypes WHERE StaffTypeID IN (@p0, @p1)", "TSTA", "TSTB")
        Exec("INSERT INTO StaffTypes (StaffTypeID, OrgID, Description, Active) VALUES (@p0, @p1, @p2, 1)", "TSTA", NNMGlobals.CurrentUser.OrgID, "Aaa test nurse")
        Exec("INSERT INTO StaffTypes (StaffTypeID, OrgID, Description, Active) VALUES (@p0, @p1, @p2, 1)", "TSTB", NNMGlobals.CurrentUser.OrgID, "Aab test doctor")
        Using frm As New frmNoteLineCodes("")
            frm.Show()
            frm.Controls.Find("txtNoteLineCodeID", True)(0).Text = "TSTTOPIC"
            frm.Controls.Find("txtNoteLineDescription", True)(0).Text = "Test topic"
            Dim grid = CType(frm.Controls.Find("grdJobCategories", True)(0), ISOGrid)
            Assert.Equal("Aaa test nurse", grid.Columns("Description").CellText(0))
            ' A new topic starts with every job category authorised; the user types the first one off and moves down.
            grid.Row = 0
            grid.Col = grid.Splits(0).DisplayColumns.IndexOf("TopicAuthorized")
            Assert.True(grid.BeginEdit(True))
            grid.EditingControl.Text = "False"
            grid.Row = 1
            CType(frm.Controls.Find("cmdApply", True)(0), ISOButton).PerformClick()
        End Using
        Assert.Equal("Test topic", CStr(ICLADO.ExecScalar("SELECT NoteLineDescription FROM NoteLineCodes WHERE NoteLineCodeID = 'TSTTOPIC'")))
        Assert.False(CBool(ICLADO.ExecScalar("SELECT TopicAuthorized FROM OutlineTopicJobCategories WHERE NoteLineCodeID = 'TSTTOPIC' AND StaffTypeID = 'TSTA'")))
        Assert.True(CBool(ICLADO.ExecScalar("SELECT TopicAuthorized FROM OutlineTopicJobCategories WHERE NoteLineCodeID = 'TSTTOPIC' AND StaffTypeID = 'TSTB'")))
    End Sub

    ''' <summary>Apply to Current Note, reached from the note editor, applies the chosen template to that note.</summary>
    <Fact>
    Public Sub ChosenTemplateIsAppliedToTheNote()
        ConnectAndLogIn()
        Dim org As String = NNMGlobals.CurrentUser.OrgID
        For Each t As String In {"PatientNoteLineComments WHERE PatientNoteID", "PatientNoteLines WHERE PatientNoteID", "PatientNotes WHERE PatientID", "Vitals WHERE PatientID", "InfantLiveBirths WHERE PatientID", "Infants WHERE PatientID"}
            Exec("DELETE FROM " & t & " = @p0", 9201)
        Next
        For Each t As String In {"NoteTemplateLineComments", "NoteTemplateLines", "NoteTemplateHeaders"}
            Exec("DELETE FROM " & t & " WHERE TemplateID = @p0", 9201)
        Next
        Exec("INSERT INTO NoteTemplateHeaders (AllUsers, TemplateDescription, TemplateID) VALUES (1, @p0, @p1)", "Aaa jaundice", 9201)
        Exec("INSERT INTO NoteTemplateLines (TemplateID, TemplateLineID, NoteLineCodeID, ProblemNumber, PrintOnNote) VALUES (@p0, 1, @p1, 1, @p2)", 9201, "HEME", "Yes")
        Exec("INSERT INTO NoteTemplateLineComments (orgid, TemplateID, TemplateLineID, CommentNumber, PatientNoteComment) VALUES (@p0, @p1, 1, @p2, @p3)", org, 9201, "1", "Continue phototherapy")
        Exec("INSERT INTO Infants (OrgID, PatientID, LastName, FirstName) VALUES (@p0, @p1, @p2, @p3)", org, 9201, "Test", "Baby")
        Exec("INSERT INTO InfantLiveBirths (OrgID, PatientID, BirthDate, BirthTime, BirthWeight) VALUES (@p0, @p1, @p2, '06:00:00', 2500)", org, 9201, Date.Today.AddDays(-1))
        Exec("INSERT INTO Vitals (OrgID, PatientID, DataDate, DataTime, Weight, WorkingWeight) VALUES (@p0, @p1, @p2, '07:00:00', 2500, 2500)", org, 9201, Date.Today)
        Exec("INSERT INTO PatientNotes (PatientNoteID, OrgID, PatientID, NoteTypeID, NoteDate, DataRetrievalEndDate, DataRetrievalEndTime) VALUES (@p0, @p1, @p0, @p2, @p3, @p3, '08:00:00')", 9201, org, "PROG", Date.Today)

        Dim infant As New NNMInfant(org, 9201, "frminitialentry.load_patient_info")
        infant.ActiveAdmission = infant.Admissions.CreateAdmission()
        ' The note editor's "Templates for All..." opens the finder with Apply; the template is picked and applied.
        Using editor As New frmNoteDesigner(infant, 9201, Date.Today), t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f As frmNoteTemplatesFind In Application.OpenForms.OfType(Of frmNoteTemplatesFind)().ToList()
                                       CType(f.Controls.Find("cmbTemplateName", True)(0), ISOComboBox).SelectedIndex = 0
                                       CType(f.Controls.Find("cmdApply", True)(0), ISOButton).PerformClick()
                                   Next
                               End Sub
            editor.Show()
            t.Start()
            editor.Controls.OfType(Of FlowLayoutPanel)().First().Controls.OfType(Of Button)().First(Function(c) c.Text = "Templates for All...").PerformClick()
        End Using
        Assert.Equal("HEME", CStr(ICLADO.ExecScalar("SELECT NoteLineCodeID FROM PatientNoteLines WHERE PatientNoteID = 9201")))
        Assert.Equal("Continue phototherapy", CStr(ICLADO.ExecScalar("SELECT PatientNoteComment FROM PatientNoteLineComments WHERE PatientNoteID = 9201")))
    End Sub

    ''' <summary>Menu items of the main window whose handlers were joined open their screens, and Exit closes it.</summary>
    <Fact>
    Public Sub MainMenuItemsOpenTheirScreens()
        ConnectAndLogIn()
        Dim opened As New List(Of String)
        Using frm As New frmMain, t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f.Modal Then opened.Add(f.GetType().Name) : f.Close()
                                   Next
                               End Sub
            frm.Show()
            t.Start()
            For Each item As String In {"mnuProblemCodes", "mnuBloodDrawnReason", "MedicationsToolStripMenuItem", "MedicationAllergiesToolStripMenuItem",
                                        "NoteTemplatesForAllToolStripMenuItem", "NoteCommentGroupsForMeToolStripMenuItem", "MaternalScreenResultsToolStripMenuItem", "mnuExit"}
                CType(GetType(frmMain).GetProperty(item, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(frm), ToolStripMenuItem).PerformClick()
            Next
            Assert.False(frm.Visible)
        End Using
        Assert.Equal({"frmNNMDiagnosisEnterID", "frmNNMListCfg", "frmNNMMedicationFindID", "frmNNMMedicationCodesGenEnterID",
                      "frmNoteTemplatesFind", "frmGroupNoteComments", "frmNNMListCfg"}, opened.ToArray())
    End Sub

    ''' <summary>A code-list editor whose record has a screen opens it for the chosen row, as frmNNMDiagnosisEnterID does.</summary>
    <Fact>
    Public Sub HospitalListOpensTheHospitalScreen()
        ConnectAndLogIn()
        Dim opened As New List(Of String)
        Using frm As New frmHospitalEnterID, t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f.Modal Then opened.Add(f.GetType().Name & " " & f.Controls.Find("txtHospitalD", True)(0).Text) : f.Close()
                                   Next
                               End Sub
            frm.Show()
            t.Start()
            frm.Controls.OfType(Of FlowLayoutPanel)().First().Controls.OfType(Of Button)().First(Function(c) c.Text = "OK").PerformClick()
        End Using
        Assert.Equal({"frmHospital GARV"}, opened.ToArray())
    End Sub

    ''' <summary>A code list exported to CSV imports again (the file ends its last row as the reader splits rows).</summary>
    <Fact>
    Public Sub ExportedListImportsAgain()
        ConnectAndLogIn()
        Exec("DELETE FROM BloodScreenCodes WHERE BloodScreenCodeID = @p0", "TSTCSV")
        Exec("INSERT INTO BloodScreenCodes (BloodScreenCodeID, Description, Active, UpdatedBy, UpdatedOn) VALUES (@p0, @p1, 1, @p2, @p3)", "TSTCSV", "Csv test screen", "admin", Now)
        Dim file As String = IO.Path.GetTempFileName()
        Dim importer As New ListImporter(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "admin", "BloodScreenCodes")
        Assert.True(importer.ExportToFile(file))
        Assert.True(importer.MergeList(file, New Dictionary(Of DataRow, ErrBase)), If(importer.Err Is Nothing, "", importer.Err.Description))
    End Sub

    ''' <summary>A new code merged into a list keyed by its own ID column (BloodScreenCodeID) is stored and its key given back.</summary>
    <Fact>
    Public Sub MergedListEntryGetsItsNewKey()
        ConnectAndLogIn()
        Exec("DELETE FROM BloodScreenCodes WHERE BloodScreenCodeID = @p0", "TSTKEY")
        Dim source As New DataTable
        For Each c As String In {"BloodScreenCodeID", "Description", "Active", ListImporter.NewKeyColName}
            source.Columns.Add(c, If(c = "Active", GetType(Boolean), GetType(String)))
        Next
        source.Rows.Add("TSTKEY", "Key test screen", True, Nothing)
        Dim importer As New ListImporter(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "admin", "BloodScreenCodes")
        Dim errors As New Dictionary(Of DataRow, ErrBase)
        Assert.True(importer.MergeList(source, errors))
        Assert.Empty(errors)
        Assert.Equal("TSTKEY", CStr(source.Rows(0)(ListImporter.NewKeyColName)))
        Assert.Equal("Key test screen", CStr(ICLADO.ExecScalar("SELECT Description FROM BloodScreenCodes WHERE BloodScreenCodeID = 'TSTKEY'")))
    End Sub

    ''' <summary>
    ''' An extract's data points as a user enters them: the data point picked by its description is saved as its code, and
    ''' one without a name (the XML element its value is written under) is refused by the data point's rules.
    ''' </summary>
    <Fact>
    Public Sub ExtractDataPointIsSavedAsItsCodeAndNeedsAName()
        ConnectAndLogIn()
        Exec("DELETE FROM DataExtractDataPoints WHERE DataExtractID = @p0", 9035)
        Dim refusals As Integer = 0
        Using frm As New frmDataExtractDataPoints(9035, "Test"), t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f IsNot frm Then refusals += 1 : f.Close()
                                   Next
                               End Sub
            frm.Show()
            t.Start()
            Dim row As DataRow = frm.AddRow()
            row("DataPointCodeID") = "Medical record number"
            row("SortSeq") = 1
            Assert.False(frm.SaveList())
            row("AltAbbreviation") = "MRN"
            Assert.True(frm.SaveList())
        End Using
        Assert.Equal(1, refusals)
        Assert.Equal("MRN", CStr(ICLADO.ExecScalar("SELECT DataPointCodeID FROM DataExtractDataPoints WHERE DataExtractID = 9035 AND AltAbbreviation = 'MRN'")))
    End Sub

    ''' <summary>
    ''' The weights an extract writes (each flowsheet day's working weight, the current weight, the weight on the day birth
    ''' weight is regained) take their decimal places from the column descriptions of Vitals: grams, whole.
    ''' </summary>
    <Fact>
    Public Sub ExtractWritesWeightsInWholeGrams()
        ConnectAndLogIn()
        ColumnDescriptions.descriptionsModelset = Nothing
        Assert.Equal("2,900", 2900D.ToStrISODecimalPlaces(-1, "Vitals", "WorkingWeight"))
        Assert.Equal("2,951", 2950.6D.ToStrISODecimalPlaces(-1, "Vitals", "Weight"))
    End Sub

    ''' <summary>A combo box of plain items whose value is cleared shows no item, not the first one.</summary>
    <Fact>
    Public Sub ComboBoxOfPlainItemsClearedSelectsNoItem()
        Using box As New ISOComboBox
            box.Items.Add("Male")
            box.Items.Add("Female")
            box.Value = "Female"
            Assert.Equal(1, box.SelectedIndex)
            box.Value = Nothing
            Assert.Equal(-1, box.SelectedIndex)
        End Using
    End Sub

End Class
