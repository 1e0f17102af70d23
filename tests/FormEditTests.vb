Imports System.Windows.Forms
Imports Garvefen
Imports Garvefen.NNM

''' <summary>
''' A set-up form edited as a user does, on the database that build.sh makes from the shipped schema on the
''' SQL Server stand-in.
''' </summary>
Public Class FormEditTests

    Private Shared Sub ConnectAndLogIn()
        Dim err As String = ""
        Assert.True(ICLADO.CnCreateAndOpen(String.Format("Data Source=127.0.0.1,{0};Initial Catalog={1};User ID=sa;Password=x",
                                                        Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"),
                                                        Environment.GetEnvironmentVariable("SQLSTANDIN_DATABASE")), True, err), err)
        NNMConfig.ClearCachedConfiguration()
        Dim host As New NNMInterop
        host.InitializeICL()
        host.SetCurrentUser("admin")
    End Sub

    Private Shared Sub Exec(ByVal sql As String, ParamArray values As Object())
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

    ''' <summary>Issue 3: the note outline topic form (C1TrueDBGrid of job categories, C1TextBox fields).</summary>
    <Fact>
    Public Sub NewOutlineTopicKeepsTheJobCategoryUncheckedInItsGrid()
        ConnectAndLogIn()
        Exec("DELETE FROM OutlineTopicJobCategories WHERE NoteLineCodeID = @p0", "TSTTOPIC")
        Exec("DELETE FROM NoteLineCodes WHERE NoteLineCodeID = @p0", "TSTTOPIC")
        Exec("DELETE FROM StaffTypes WHERE StaffTypeID IN (@p0, @p1)", "TSTA", "TSTB")
        Exec("DELETE FROM NNMColumnDescriptions WHERE NNMTableName = @p0", "NoteLineCodes")
        Exec("INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, NumDecimalPlaces) VALUES (@p0, @p1, @p2, 0)", NNMGlobals.CurrentUser.OrgID, "NoteLineCodes", "SortSeq")
        ColumnDescriptions.SetupAndLoadColumnDescriptions()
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

End Class
