Imports System.Windows.Forms
Imports Garvefen
Imports Garvefen.NNM

''' <summary>
''' Set-up screens of the main window's menus on the database that build.sh makes from the shipped
''' schema on the SQL Server stand-in: an IV lipid saved as its editor saves it, a note template copied and deleted
''' through the template list's buttons.
''' </summary>
Public Class SetupTests

    Private Shared Sub ConnectAndLogIn()
        LoginTests.ConnectAndLogIn()
    End Sub

    Private Shared Function Count(ByVal sql As String) As Integer
        Return CInt(ICLADO.ExecScalar(sql, Nothing, True))
    End Function

    <Fact>
    Public Sub AnIVLipidIsSavedAndReadBack()
        ConnectAndLogIn()
        Assert.True(ICLADO.ExecNonQuery("DELETE FROM Lipids WHERE LipidsID = 'TSTIL'", True, ""))
        ' As frmLipids' Save: the screen's values, the entry's checks, then its commit.
        Dim lipid As mdlLipid = mdlLipid.CreateLipid()
        lipid.FieldStr("LipidsID") = "TSTIL"
        lipid.FieldStr("Description") = "Test lipid 20%"
        lipid.FieldDouble("CaloriesPerMl") = 2
        lipid.FieldDouble("ConcentrationPercentage") = 20
        Assert.True(lipid.ValidateEntryForCommit())
        Assert.True(lipid.Commit(), If(lipid.HasError, lipid.Err.Description, ""))
        Dim read As mdlLipid = mdlLipid.GetLipid("TSTIL")
        Assert.Equal("Test lipid 20%", read.FieldStr("Description"))
        Assert.Equal(20, read.FieldDouble("ConcentrationPercentage"))
    End Sub

    ''' <summary>A stored signing authority passes its checks and is saved again; a second entry for the same pair is refused.</summary>
    <Fact>
    Public Sub AStoredSigningAuthorityIsSavedAgain()
        ConnectAndLogIn()
        Assert.True(ICLADO.ExecNonQuery("DELETE FROM StaffTypeSigningAuthorities WHERE StaffTypeID = 'TSTSA'", True, ""))
        Dim entry As mdlStaffTypeSigningAuthority = mdlStaffTypeSigningAuthority.CreateStaffTypeSigningAuthority("TSTSA", "Attend")
        Assert.True(entry.ValidateEntryForCommit())
        Assert.True(entry.Commit(), If(entry.HasError, entry.Err.Description, ""))
        Dim stored As mdlStaffTypeSigningAuthority = mdlStaffTypeSigningAuthority.GetStaffTypeSigningAuthority("TSTSA", "Attend")
        stored("Active") = False
        Assert.True(stored.ValidateEntryForCommit(), If(stored.HasError, stored.Err.Description, ""))
        Assert.True(stored.Commit(), If(stored.HasError, stored.Err.Description, ""))
        Assert.Equal(0, Count("SELECT COUNT(*) FROM StaffTypeSigningAuthorities WHERE StaffTypeID = 'TSTSA' AND Active = 1"))
        Assert.False(mdlStaffTypeSigningAuthority.CreateStaffTypeSigningAuthority("TSTSA", "Attend").ValidateEntryForCommit())
    End Sub

    <Fact>
    Public Sub ANoteTemplateIsCopiedWithItsLinesAndCommentsAndTheCopyDeleted()
        ConnectAndLogIn()
        For Each t As String In {"NoteTemplateLineComments", "NoteTemplateLines", "NoteTemplateHeaders"}
            Assert.True(ICLADO.ExecNonQuery("DELETE FROM " & t & " WHERE TemplateID >= 9101", True, ""))
        Next
        Assert.True(ICLADO.ExecNonQuery("INSERT INTO NoteTemplateHeaders (TemplateID, TemplateDescription, AllUsers, UserID) VALUES (9101, 'Test progress', 1, 'admin')", True, ""))
        Assert.True(ICLADO.ExecNonQuery("INSERT INTO NoteTemplateLines (TemplateID, TemplateLineID, NoteLineCodeID, ProblemNumber, PrintOnNote, PrintDescriptionFrom, PrintNumber) VALUES (9101, 1, 'RESP', 1, 'Yes', 'Note Line Text', 0)", True, ""))
        Assert.True(ICLADO.ExecNonQuery("INSERT INTO NoteTemplateLineComments (orgid, TemplateID, TemplateLineID, CommentNumber, PatientNoteComment) VALUES ('GARV', 9101, 1, '1', 'In room air.')", True, ""))
        Using frm As New frmNoteTemplatesFind(True)
            frm.Show()
            Dim combo = CType(frm.Controls.Find("cmbTemplateName", True)(0), ISOComboBox)
            Dim rows = CType(combo.ItemsDataSource, DataView)
            combo.SelectedIndex = Enumerable.Range(0, rows.Count).First(Function(i) CInt(rows(i)("TemplateID")) = 9101)
            CType(frm.Controls.Find("cmdCopy", True)(0), ISOButton).PerformClick()
            Dim copyID As Integer = CInt(ICLADO.ExecScalar("SELECT TemplateID FROM NoteTemplateHeaders WHERE TemplateDescription = 'Copy of Test progress' AND AllUsers = 1"))
            Assert.Equal(copyID, frm.TemplateID)
            Assert.Equal(1, Count("SELECT COUNT(*) FROM NoteTemplateLines WHERE TemplateID = " & copyID & " AND NoteLineCodeID = 'RESP'"))
            Assert.Equal(1, Count("SELECT COUNT(*) FROM NoteTemplateLineComments WHERE TemplateID = " & copyID & " AND PatientNoteComment = 'In room air.'"))
            ' Delete asks first; Yes removes the chosen template, its lines and their comments.
            Using t As New Timer With {.Interval = 200}
                AddHandler t.Tick, Sub()
                                       For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If f.GetType().Name = "MessageBoxForm" Then f.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Yes").PerformClick()
                                       Next
                                   End Sub
                t.Start()
                CType(frm.Controls.Find("cmdDelete", True)(0), ISOButton).PerformClick()
            End Using
        End Using
        Assert.Equal(1, Count("SELECT COUNT(*) FROM NoteTemplateHeaders WHERE TemplateID >= 9101"))
        Assert.Equal(1, Count("SELECT COUNT(*) FROM NoteTemplateLines WHERE TemplateID >= 9101"))
        Assert.Equal(1, Count("SELECT COUNT(*) FROM NoteTemplateLineComments WHERE TemplateID >= 9101"))
    End Sub

    ''' <summary>
    ''' With the lab interface on, a blood gas type that has an interface translation is still edited like any
    ''' other code (here its sort order): the save is not refused as if the code were being deleted.
    ''' </summary>
    <Fact>
    Public Sub ABloodGasTypeWithAnInterfaceTranslationCanBeEdited()
        ConnectAndLogIn()
        Assert.True(ICLADO.ExecNonQuery("DELETE FROM InterfaceLabNameTrans WHERE NeoDataValue = 'TSTBG'", True, ""))
        Assert.True(ICLADO.ExecNonQuery("DELETE FROM NursingFlowsheetCodes WHERE Code = 'TSTBG'", True, ""))
        Assert.True(ICLADO.ExecNonQuery("INSERT INTO NursingFlowsheetCodes (CodeType, Code, CodeDescription, Active, SortSequence, ResetBloodBalance) VALUES ('BloodGasType', 'TSTBG', 'Test gas', 1, 90, 0)", True, ""))
        Assert.True(ICLADO.ExecNonQuery("INSERT INTO InterfaceLabNameTrans (ForeignLabID, LabTable, NeoDataValue) VALUES ('TG', 'frmBloodGas', 'TSTBG')", True, ""))
        Assert.True(ICLADO.ExecNonQuery("UPDATE Settings SET CurrentValue = '1' WHERE Setting = 'GarvefenLabs'", True, ""))
        NNMConfig.ClearCachedConfiguration()
        Try
            ' As the list screen (Setup, Blood Gas Type) saves the edited row: its checks, then its commit.
            Dim list As clsListBase = clsListBase.CreateList(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, "admin", "nursingflowsheetcodes", "CodeType = 'BloodGasType'")
            list.TableModifier = "BloodGasType"
            Dim dr As DataRow = list.DataView.Table.Select("Code = 'TSTBG'")(0)
            dr("SortSequence") = 91
            Assert.True(list.ValidateRowForCommit(dr), If(list.HasError, list.Err.Description, ""))
            Assert.True(list.CommitRow(), If(list.HasError, list.Err.Description, ""))
        Finally
            Assert.True(ICLADO.ExecNonQuery("UPDATE Settings SET CurrentValue = '0' WHERE Setting = 'GarvefenLabs'", True, ""))
            NNMConfig.ClearCachedConfiguration()
        End Try
        Assert.Equal(91, Count("SELECT SortSequence FROM NursingFlowsheetCodes WHERE Code = 'TSTBG'"))
        Assert.Equal(1, Count("SELECT COUNT(*) FROM InterfaceLabNameTrans WHERE NeoDataValue = 'TSTBG'"))
    End Sub

End Class
