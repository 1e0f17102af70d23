Imports Garvefen
Imports Garvefen.NNM

''' <summary>
''' Patient notes on the database that build.sh makes from the shipped schema on the SQL Server stand-in.
''' </summary>
Public Class NoteTests

    ''' <summary>
    ''' Used as the patient, note, admission, line, comment, interface and outbound document ID, so
    ''' the deletes keyed on it remove whatever an earlier run left.
    ''' </summary>
    Private Const NoteID As Integer = 9311

    ''' <summary>The note editor signs its note only with the user's password (NNMInterop.ValidatePasswordForNoteSigning).</summary>
    <Fact>
    Public Sub EditorSignsTheNoteWithTheUsersPasswordOnly()
        LoginTests.Connect()
        ' Gives admin a fresh salt and the hash of salt plus "sign#31". SignNote is then expected
        ' to accept only that password.
        Dim salt As String = NNMEncryption.GenerateSalt()
        LoginTests.Exec("UPDATE SecurityInfo SET Salt = " & GenericADO.SQLStr(salt) & ", PasswordHash = " & GenericADO.SQLStr(NNMEncryption.GeneratePasswordHash(salt & "sign#31")) & " WHERE MedStaffID = 'admin'")
        Dim host As New NNMInterop
        host.InitializeICL()
        host.SetCurrentUser("admin")
        Dim org As String = NNMGlobals.CurrentUser.OrgID
        ' Deletes note, birth and infant rows for this patient, in that order, so every insert
        ' below starts from nothing.
        For Each t As String In {"PatientNotes", "InfantLiveBirths", "Infants"}
            LoginTests.Exec("DELETE FROM " & t & " WHERE PatientID = " & NoteID)
        Next
        LoginTests.Exec("INSERT INTO Infants (OrgID, PatientID, LastName, FirstName) VALUES (" & GenericADO.SQLStr(org) & ", " & NoteID & ", 'Test', 'Baby')")
        LoginTests.Exec("INSERT INTO InfantLiveBirths (OrgID, PatientID) VALUES (" & GenericADO.SQLStr(org) & ", " & NoteID & ")")
        ' The note starts unsigned and with EditNowByID set to admin. The checks after signing
        ' expect that mark to be cleared.
        LoginTests.Exec("INSERT INTO PatientNotes (PatientNoteID, OrgID, PatientID, NoteTypeID, NoteDate, NoteTime, EditNowByID) VALUES (" & NoteID & ", " & GenericADO.SQLStr(org) & ", " & NoteID & ", 'A', " & GenericADO.SQLDate(Date.Today, True) & ", '08:00:00', 'admin')")

        Dim infant As New NNMInfant(org, NoteID, "frminitialentry.load_patient_info")
        Using editor As New frmNoteDesigner(infant, NoteID, Date.Today)
            ' The wrong password is tried first, and SignedByUserID must still be null before the
            ' right one is used.
            Assert.False(editor.SignNote("wrong"))
            Assert.True(IsDBNull(ICLADO.ExecScalar("SELECT SignedByUserID FROM PatientNotes WHERE PatientNoteID = " & NoteID)))
            Assert.True(editor.SignNote("sign#31"))
        End Using
        Dim dt As DataTable = Nothing
        ' After signing, SignedDate has to match the database server's date
        ' (ICLADO.SQLServerDateTime), not the local clock. SignedTime is hh:mm:ss text and
        ' EditNowByID is back to null.
        ICLADO.CreateAndFillDt("SELECT SignedByUserID, SignedDate, SignedTime, EditNowByID FROM PatientNotes WHERE PatientNoteID = " & NoteID, dt)
        Assert.Equal("admin", dt.Rows(0)("SignedByUserID"))
        Assert.Equal(ICLADO.SQLServerDateTime().Date, CDate(dt.Rows(0)("SignedDate")))
        Assert.Matches("^\d\d:\d\d:\d\d$", CStr(dt.Rows(0)("SignedTime")))
        Assert.True(IsDBNull(dt.Rows(0)("EditNowByID")))
    End Sub

    ''' <summary>Signing freezes the header (NoteHeaderTemplateSigned) and the signer's NoteMiscLines as the comment rows clsFormatNotes prints (line IDs 0 and 999999999); a signer without a line gets none.</summary>
    <Fact>
    Public Sub SigningWritesTheHeaderAndTheSignersSignatureRows()
        LoginTests.Connect()
        ' nosig44 is rebuilt on each run with a MedicalStaff and a SecurityInfo row only. Nothing
        ' here gives it a NoteMiscLines entry, so its signing has to produce no signature row.
        LoginTests.Exec("DELETE FROM MedicalStaff WHERE MedicalStaffID = 'nosig44'")
        LoginTests.Exec("DELETE FROM SecurityInfo WHERE MedStaffID = 'nosig44'")
        LoginTests.Exec("INSERT INTO MedicalStaff (MedicalStaffID, StaffCategory, LastName, FirstName, Active) VALUES ('nosig44', 'D', 'Nosig', 'Ned', 1)")
        LoginTests.Exec("INSERT INTO SecurityInfo (MedStaffID, PrimaryOrgID, StaffTypeID, ActiveFlag, NormalRoleID) VALUES ('nosig44', 'GARV', 'Attend', 1, 1)")
        Dim salt As String = NNMEncryption.GenerateSalt()
        ' Both users get the same salt and hash, so the loop signs with "sign#44" whoever is the
        ' current user.
        LoginTests.Exec("UPDATE SecurityInfo SET Salt = " & GenericADO.SQLStr(salt) & ", PasswordHash = " & GenericADO.SQLStr(NNMEncryption.GeneratePasswordHash(salt & "sign#44")) & " WHERE MedStaffID IN ('admin', 'nosig44')")
        Dim host As New NNMInterop
        host.InitializeICL()
        host.SetCurrentUser("admin")
        Dim org As String = GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID)
        ' Comment rows are keyed by note ID here, so both test notes, 9344 and 9345, are cleared
        ' before their notes are made again.
        LoginTests.Exec("DELETE FROM PatientNoteLineComments WHERE PatientNoteID IN (9344, 9345)")
        For Each t As String In {"PatientNotes", "InfantLiveBirths", "Infants"}
            LoginTests.Exec("DELETE FROM " & t & " WHERE PatientID = 9344")
        Next
        LoginTests.Exec("INSERT INTO Infants (OrgID, PatientID, LastName, FirstName) VALUES (" & org & ", 9344, 'Test', 'Baby')")
        LoginTests.Exec("INSERT INTO InfantLiveBirths (OrgID, PatientID) VALUES (" & org & ", 9344)")
        Dim infant As New NNMInfant(NNMGlobals.CurrentUser.OrgID, 9344, "frminitialentry.load_patient_info")
        ' admin signs note 9344 and nosig44 signs note 9345. SetCurrentUser switches the signer
        ' before each editor opens, so the signature row follows the current user.
        For Each signer As String In {"admin", "nosig44"}
            Dim id As Integer = If(signer = "admin", 9344, 9345)
            ' The fixed 12/14/2026 08:00 gives a header text known in advance, "12/14/26 08:00".
            ' The signature row carries the signing time, so the pattern matches that part with
            ' digits only.
            LoginTests.Exec("INSERT INTO PatientNotes (PatientNoteID, OrgID, PatientID, NoteTypeID, NoteDate, NoteTime) VALUES (" & id & ", " & org & ", 9344, 'A', " & GenericADO.SQLDate(#12/14/2026#, True) & ", '08:00:00')")
            host.SetCurrentUser(signer)
            Using editor As New frmNoteDesigner(infant, id, Date.Today)
                Assert.True(editor.SignNote("sign#44"))
            End Using
        Next
        Dim dt As DataTable = Nothing
        ICLADO.CreateAndFillDt("SELECT PatientNoteID, PatientNoteLineID, PatientNoteComment FROM PatientNoteLineComments WHERE PatientNoteID IN (9344, 9345) ORDER BY PatientNoteID, PatientNoteLineID", dt)
        Assert.Matches("^9344 0 Admission Note - Test, Baby - 12/14/26 08:00\|9344 999999999 Electronically signed by System Administrator on \d\d/\d\d/\d\d \d\d:\d\d\|9345 0 Admission Note - Test, Baby - 12/14/26 08:00$",
                       String.Join("|", dt.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1) & " " & CStr(r(2)))))
    End Sub

    ''' <summary>A user who neither wrote nor is the written-for of an unsigned note may edit it by the staff type of its written-for user (ListMedicalStaffWithAuthorities) and the signing authorities.</summary>
    <Fact>
    Public Sub OthersUnsignedNoteIsEditableBySigningAuthority()
        LoginTests.Connect()
        ' Each string ends in its key column, so joining it with " = 'auth46'" gives, for example,
        ' "DELETE FROM SecurityInfo WHERE MedStaffID = 'auth46'". The last one removes any signing
        ' authority a previous run gave staff type auth46.
        For Each t As String In {"MedicalStaff WHERE MedicalStaffID", "SecurityInfo WHERE MedStaffID", "StaffTypeSigningAuthorities WHERE StaffTypeID"}
            LoginTests.Exec("DELETE FROM " & t & " = 'auth46'")
        Next
        LoginTests.Exec("INSERT INTO MedicalStaff (MedicalStaffID, StaffCategory, LastName, FirstName, Active) VALUES ('auth46', 'D', 'Auth', 'Ada', 1)")
        ' auth46's staff type is also named auth46, and nothing grants that type anything until
        ' the second loop pass inserts it.
        LoginTests.Exec("INSERT INTO SecurityInfo (MedStaffID, PrimaryOrgID, StaffTypeID, ActiveFlag, NormalRoleID) VALUES ('auth46', 'GARV', 'auth46', 1, 1)")
        ' Logged in as auth46, who is neither the creator nor the written-for user of the note row
        ' built below.
        LoginTests.ConnectAndLogIn("auth46")
        Dim org As String = GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID)
        For Each t As String In {"InfantAdmits", "Infants"}
            LoginTests.Exec("DELETE FROM " & t & " WHERE PatientID = 9346")
        Next
        LoginTests.Exec("INSERT INTO Infants (OrgID, PatientID, LastName, FirstName) VALUES (" & org & ", 9346, 'Test', 'Baby')")
        ' Gives the infant an admission today; the line setting ActiveAdmission makes it the
        ' active one.
        LoginTests.Exec("INSERT INTO InfantAdmits (AdmitID, OrgID, PatientID, AdmitDate, AdmitTime) VALUES (9346, " & org & ", 9346, " & GenericADO.SQLDate(Date.Today, True) & ", '07:00:00')")
        Dim note As New DataTable
        ' A one-row table with only the columns handed to CheckNoteStatus. NoteDate is typed Date,
        ' and the rest are Object so that DBNull can go in.
        For Each c As String In {"Revised", "voiduserid", "SignedByUserID", "CreatedByUserID", "CreatedForUserID", "NoteDate"}
            note.Columns.Add(c, If(c = "NoteDate", GetType(Date), GetType(Object)))
        Next
        ' Not revised, not voided and unsigned, and both created by and for admin, so only a
        ' signing authority can let auth46 edit it.
        Dim row As DataRow = note.Rows.Add(False, DBNull.Value, DBNull.Value, "admin", "admin", Date.Today)
        Dim infant As New NNMInfant(NNMGlobals.CurrentUser.OrgID, 9346, "frminitialentry.load_patient_info")
        infant.ActiveAdmission = infant.LastAdmission
        Dim helper As New clsCreateNoteHelper(infant, Date.Today)
        Dim signed, canEdit, canRevise As Boolean
        ' The same helper is asked twice. With no authority row canEdit must be False. After the
        ' row lets staff type auth46 sign for Attend it must be True, so the check reads the
        ' authorities on each call.
        For Each authority As Boolean In {False, True}
            If authority Then LoginTests.Exec("INSERT INTO StaffTypeSigningAuthorities (OrgID, Active, CanSignForStaffTypeID, StaffTypeID) VALUES (" & org & ", 1, 'Attend', 'auth46')")
            helper.CheckNoteStatus(row, signed, canEdit, canRevise)
            Assert.Equal(authority, canEdit)
        Next
    End Sub

    ''' <summary>Send to Hospital of a signed note writes its outbound document (the seeded, empty MDMTranscriptionistID too) and lines.</summary>
    <Fact>
    Public Sub SignedNoteIsSentToTheHospital()
        LoginTests.Connect()
        Dim host As New NNMInterop
        host.InitializeICL()
        host.SetCurrentUser("admin")
        Dim org As String = GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID)
        ' Comments are keyed by note ID and every other table by patient ID. The rows go in order
        ' from note lines out to the infant.
        For Each t As String In {"PatientNoteLineComments", "PatientNoteLines", "PatientNotes", "Vitals", "InfantAdmits", "Infants"}
            LoginTests.Exec("DELETE FROM " & t & " WHERE " & If(t = "PatientNoteLineComments", "PatientNoteID", "PatientID") & " = " & NoteID)
        Next
        ' The outbound document and its lines are looked up by DocumentID equal to NoteID, which
        ' is also the note's InterfaceID.
        LoginTests.Exec("DELETE FROM InterfaceOutboundDocumentLines WHERE DocumentID = " & NoteID)
        LoginTests.Exec("DELETE FROM InterfaceOutboundDocuments WHERE DocumentID = " & NoteID)
        LoginTests.Exec("INSERT INTO Infants (OrgID, PatientID, LastName, FirstName) VALUES (" & org & ", " & NoteID & ", 'Test', 'Baby')")
        LoginTests.Exec("INSERT INTO InfantAdmits (AdmitID, OrgID, PatientID, AdmitDate, AdmitTime) VALUES (" & NoteID & ", " & org & ", " & NoteID & ", " & GenericADO.SQLDate(Date.Today, True) & ", '07:00:00')")
        LoginTests.Exec("INSERT INTO Vitals (OrgID, PatientID, DataDate, DataTime, Weight, WorkingWeight) VALUES (" & org & ", " & NoteID & ", " & GenericADO.SQLDate(Date.Today, True) & ", '07:30:00', 2500, 2500)")
        ' The note goes in already signed by admin, at revision 0 and in the MDM pending state.
        ' Every @d is replaced with today's SQL date once the whole statement has been built.
        LoginTests.Exec(("INSERT INTO PatientNotes (PatientNoteID, OrgID, PatientID, AdmitID, NoteTypeID, NoteDate, NoteTime, CreationDate, CreationTime, DataRetrieveStartDate, DataRetrieveStartTime, DataRetrievalEndDate, DataRetrievalEndTime, InterfaceID, Revision, SignedByUserID, MDMInterfaceState) VALUES (" &
                        NoteID & ", " & org & ", " & NoteID & ", " & NoteID & ", 'A', @d, '08:00:00', @d, '08:00:00', @d, '07:00:00', @d, '08:00:00', " & NoteID & ", 0, 'admin', " & CInt(MDMInterfaceStateEnum.misPending) & ")").Replace("@d", GenericADO.SQLDate(Date.Today, True)))
        ' One printed line with one level-3 comment. That comment text is the line the outbound
        ' document is expected to carry.
        LoginTests.Exec("INSERT INTO PatientNoteLines (PatientNoteLineID, OrgID, PatientID, AdmitID, PatientNoteID, ProblemNumber, NoteLineCodeID, PrintOnNote, PrintDescriptionFrom) VALUES (" & NoteID & ", " & org & ", " & NoteID & ", " & NoteID & ", " & NoteID & ", 1, 'RESP', 'Yes', 'Note Line Text')")
        LoginTests.Exec("INSERT INTO PatientNoteLineComments (PatientNoteLineCommentID, OrgID, AdmitID, PatientNoteID, PatientNoteLineID, CommentNumber, PatientNoteComment, LineLevel) VALUES (" & NoteID & ", " & org & ", " & NoteID & ", " & NoteID & ", " & NoteID & ", '1', 'Breathing comfortably in room air', 3)")
        ' Document type A is enabled only for this send. The Finally turns it off again even when
        ' CreateNoteReport fails.
        LoginTests.Exec("UPDATE InterfaceDocTypes SET Enabled = '1' WHERE NoteTypeID = 'A'")
        Try
            ' Builds the report for the current patient's single note, picked by PatientNoteID,
            ' with MDM output, which writes the outbound rows.
            Dim batch As New clsBatchNoteReports(clsBatchNoteReports.BatchTypeEnum.CurPatientOneNote, BatchNoteReportOutputEnum.MDM) With {.PatientNoteID = NoteID}
            Assert.True(batch.CreateNoteReport())
        Finally
            LoginTests.Exec("UPDATE InterfaceDocTypes SET Enabled = '0' WHERE NoteTypeID = 'A'")
        End Try
        ' An empty string, not NULL, shows the seeded empty MDMTranscriptionistID was written as
        ' it is.
        Assert.Equal("", CStr(ICLADO.ExecScalar("SELECT TranscriptionistID FROM InterfaceOutboundDocuments WHERE DocumentID = " & NoteID)))
        Assert.Equal("Breathing comfortably in room air", CStr(ICLADO.ExecScalar("SELECT LineText FROM InterfaceOutboundDocumentLines WHERE DocumentID = " & NoteID & " AND LineText LIKE 'Breathing%'")))
    End Sub

    ''' <summary>A new personal text comment template may not take the name of one of the user's own templates (mdlTextCommentTemplates.ValidateEntryForCommit).</summary>
    <Fact>
    Public Sub NewPersonalTemplateNamedLikeTheUsersOwnIsRefused()
        LoginTests.Connect()
        Dim host As New NNMInterop
        host.InitializeICL()
        host.SetCurrentUser("admin")
        LoginTests.Exec("DELETE FROM TextCommentTemplates WHERE TextCommentTemplatesID = 9350")
        ' Recreates on each run a personal template named 'Rounds 50' that belongs to the current
        ' user.
        LoginTests.Exec("INSERT INTO TextCommentTemplates (TextCommentTemplatesID, Description, TextBlock, UserID) VALUES (9350, 'Rounds 50', 'Stable overnight', " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID) & ")")
        ' The new entry has the same name and owner but different text, and it is still refused
        ' with the title "Duplicate", so the name and user alone decide the clash.
        Dim template As mdlTextCommentTemplates = New mstTextCommentTemplate().NewEntry()
        template("Description") = "Rounds 50"
        template("TextBlock") = "Feeding well"
        template("UserID") = NNMGlobals.CurrentUser.MedicalStaffID
        Assert.False(template.ValidateEntryForCommit())
        Assert.Equal("Duplicate", template.Err.Title)
    End Sub


End Class
