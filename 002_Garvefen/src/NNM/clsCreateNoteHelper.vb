' Runs the patient note workflow for one infant: creating, copying, revising, editing, voiding,
' deleting and unlocking notes, and applying note templates and earlier discharge comments. The
' class keeps the infant passed to the constructor, plus a WorkingDateTime that CreateNewNote and
' CopyNoteHelper move to the chosen note date. Several entry points first check the PatientNotes
' privilege, then re-read the note row and refuse when another user holds the EditNowByID lock.
' CopyNoteHelper serves three callers: CreateNewNote's copy path, CopyNote and ReviseNote.
' ApplyTemplate stores a next comment ID and a timestamp in fields that the two template helpers
' read while it runs.
Imports Garvefen.HL7.HL7Enumerations

Namespace NNM
''' <summary>
''' Most queries here are scoped by the Infant field's OrgID, PatientID or active admission, so that
''' object decides which patient's rows are read and written.
''' </summary>
Public Class clsCreateNoteHelper

    ''' <summary>
    ''' private copy of the Infant object reference passed in to the constructor.
    ''' </summary>
    Dim Infant As NNMInfant
    ''' <summary>
    ''' private copy of a working datetime reference passed in to the constructor.
    ''' </summary>
    Public Property WorkingDateTime() As Date
    ''' <summary>
    ''' Next PatientNoteLineCommentID to hand out while a template is applied. It stays zero until
    ''' ApplyTemplate seeds it, and the two template helpers set explicit comment IDs and update
    ''' stamps only when it is nonzero. It is never reset, so later calls on the same instance keep
    ''' using and advancing it.
    ''' </summary>
    Dim templateCommentID As Integer = 0
    ''' <summary>
    ''' Shared UpdatedOn stamp for lines and comments added from a template, read once from the
    ''' server clock in ApplyTemplate.
    ''' </summary>
    Dim templateUpdatedOn As Date = Nothing

    ''' <summary>
    ''' Stores the infant and the starting working date/time; nothing is read from the database
    ''' until a method is called.
    ''' </summary>
    Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        Me.Infant = Infant
        Me.WorkingDateTime = WorkingDateTime
    End Sub


    ''' <summary>
    ''' Begin adding a new note.
    ''' </summary>
    ''' <param name="noteType">Sets the Note type in the SelectNoteType screen</param>
    Public Sub CreateNewNote(Optional noteType As String = "", Optional ProcedureID As Integer = 0)

        ' Creating a note needs full access; any lower level shows the denial message and leaves
        ' without opening a form.
        If GetNNMPrivilegeLevel("PatientNotes") < UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            DisplayPermissionDenied("PatientNotes")
            Exit Sub
        End If

        ' ReviseNote passes a note ID in the third argument and CopyNote passes one in the fifth;
        ' both are zero here because nothing is being revised or copied yet.
        Dim FrmNewNote As New frmNewNote(Infant, WorkingDateTime, 0, ProcedureID, 0)
        ' An empty noteType leaves the form's own note type in place.
        If (noteType <> "") Then FrmNewNote.NoteType = noteType
        ' Any result other than Cancel counts as accepting the dialog.
        If FrmNewNote.ShowDialog() <> DialogResult.Cancel Then
            'If the user hit the copy note button, replace the note being created with the one being copied
            If FrmNewNote.CopyFromRequestedID > 0 Then
                Dim NewNoteID As Integer
                ' The copy path reuses CopyNoteHelper as a plain copy, not a revision, with the
                ' dates, times and written-for user picked in the form. A result of -1 means
                ' nothing was created, so the designer is skipped.
                NewNoteID = CopyNoteHelper(FrmNewNote.CopyFromRequestedID, False, FrmNewNote.NoteType, FrmNewNote.NoteDate, _
                    FrmNewNote.NoteTime, FrmNewNote.ClinicalStartDate, FrmNewNote.ClinicalStartTime, FrmNewNote.ClinicalEndDate, _
                    FrmNewNote.ClinicalEndTime, FrmNewNote.WrittenFor)
                If NewNoteID > 0 Then
                    Dim frmNDes As New frmNoteDesigner(Infant, NewNoteID, WorkingDateTime)
                    frmNDes.ShowDialog()
                End If
            Else

                Dim NewEntry As mdlPatientNotes
                ' The collection is filled for the working day before NewEntry is asked for a
                ' blank row.
                Dim Table As New mstPatientNotes(Infant, WorkingDateTime.Date)
                Table.Fill()
                NewEntry = Table.NewEntry

                ' A procedure link is stored only when the form returns a positive
                ' InfantProcedureID.
                If FrmNewNote.InfantProcedureID > 0 Then
                    NewEntry.Fields("InfantProcedureID") = FrmNewNote.InfantProcedureID
                End If

                ' This single server-time reading feeds CreationDate, CreationTime and
                ' EditStartedOn below, so the three values agree.
                Dim CurrentDate As Date = SQLServerDateTime()

                ' SETTING UP DEFAULT VALUES !!!!
                NewEntry.Fields("NoteTypeID") = FrmNewNote.NoteType
                ' Dates and times go into separate columns, and times are stored as HH:mm:ss text,
                ' e.g. 14:05:09.
                NewEntry.Fields("NoteComplete") = False
                NewEntry.Fields("NoteDate") = FrmNewNote.NoteDate
                NewEntry.Fields("NoteTime") = Format(FrmNewNote.NoteTime, "HH:mm:ss")
                NewEntry.Fields("createdbyuserid") = CurrentUser.MedicalStaffID
                NewEntry.Fields("CreationDate") = CurrentDate.Date
                NewEntry.Fields("CreationTime") = Format(CurrentDate, "HH:mm:ss")
                NewEntry.Fields("CreatedForUserID") = FrmNewNote.WrittenFor
                NewEntry.Fields("DataRetrieveStartDate") = FrmNewNote.ClinicalStartDate
                NewEntry.Fields("DataRetrieveStarttime") = Format(FrmNewNote.ClinicalStartTime, "HH:mm:ss")
                NewEntry.Fields("DataRetrievalEndDate") = FrmNewNote.ClinicalEndDate
                NewEntry.Fields("DataRetrievalEndTime") = Format(FrmNewNote.ClinicalEndTime, "HH:mm:ss")

                'Patient Id Info
                NewEntry.Fields("Firstname") = Infant.FirstName
                ' Patient identity is copied onto the note row itself. FullName is built as the
                ' last name, a comma and a space, then the first name.
                NewEntry.Fields("LastName") = Infant.LastName
                NewEntry.Fields("FullName") = Infant.LastName & ", " & Infant.FirstName
                NewEntry.Fields("MiddleName") = Infant.MiddleName
                NewEntry.Fields("Sex") = Infant.GenderCodeID
                NewEntry.Fields("MedRecID") = Infant.MedicalRecordNumber
                NewEntry.Fields("AccountNum") = Infant.ActiveAdmission.AccountNumber

                'Unique Key
                NewEntry.Fields("Revision") = 0
                ' A fresh note starts at revision 0 and takes the next daily sequence number for
                ' its note date. If this infant's notes on that date under the active admission
                ' reach DailyID 4, this note gets 5.
                NewEntry.Fields("DailyID") = GetLastDailyID(FrmNewNote.NoteDate) + 1
                ' Every new document draws a new InterfaceID. Revisions reuse it, and VoidNote
                ' keys its updates on it.
                NewEntry.Fields("InterfaceID") = GetLastInterfaceIDAndIncrement(GetConnection)

                ' Lock Statuses
                NewEntry.Fields("EditNowByID") = CurrentUser.MedicalStaffID
                ' The creator holds the edit lock from the start, so EditNote, DeleteNote and
                ' CopyNoteHelper refuse other users until the lock is cleared.
                NewEntry.Fields("EditStartedOn") = CurrentDate
                ' The note is queued with a pending MDM state only when both the interface and its
                ' MDM option are enabled; otherwise the column is left untouched.
                If DbBool(NNMConfigItem("UseGarvefenInterface")) And DbBool(NNMConfigItem("GarvefenMDM")) Then
                    NewEntry.Fields("MDMInterfaceState") = MDMInterfaceStateEnum.misPending
                End If

                ' Moves the working day to the note's date but keeps the time of day. A working
                ' time of 14:30 and a note dated two days later give 14:30 on that later day.
                WorkingDateTime = FrmNewNote.NoteDate + WorkingDateTime.TimeOfDay
                ' A failed commit ends here, before any template or discharge step runs, and the
                ' user is asked to try again.
                If Not NewEntry.Commit() Then
                    MsgBox("Your note was not created. It is possible that another user was creating a note at the same time as you were." & vbCrLf & vbCrLf & _
                    "Please try to create your note again.", vbOKOnly, "Error Message")
                    Exit Sub
                End If

                'If templates exist, prompt and apply the chosen template
                Dim frm As New frmNoteApplyTemplate
                If frm.ShowIfTemplatesExist = Windows.Forms.DialogResult.OK Then
                    ApplyTemplate(NewEntry.FieldInt("PatientNoteID"), frm.TemplateID)
                End If

                'Apply Discharge comments if need be
                If NewEntry.FieldStr("NoteTypeID") = "D" Then
                    ' Discharge notes (type D) can pull in earlier discharge comments.
                    ' IncludeAllTopics brings every outline topic, IncludeTopicsWithComments
                    ' brings only topics carrying discharge comments, and if neither is chosen
                    ' nothing is copied.
                    Dim frm2 As New frmDischargeSummaryComments
                    frm2.ShowDialog()
                    If frm2.IncludeAllTopics Then
                        ApplyOldNoteOutlineTopics(True, NewEntry.FieldInt("PatientNoteID"))
                    ElseIf frm2.IncludeTopicsWithComments Then
                        ApplyOldNoteOutlineTopics(False, NewEntry.FieldInt("PatientNoteID"))
                    End If
                End If

                ' The designer opens last, with the updated working date/time.
                Dim frmNDes As New frmNoteDesigner(Infant, NewEntry.FieldInt("PatientNoteID"), WorkingDateTime)
                frmNDes.ShowDialog()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the highest DailyID among this infant's notes on NoteDate for the active admission
    ''' and org, and callers add one. Example: notes numbered 1, 2 and 3 that day give 3, so the
    ''' next note gets 4.
    ''' </summary>
    Function GetLastDailyID(ByVal NoteDate As Date) As Integer

        Dim returnINT As Integer

        Dim DataT As DataTable = Nothing
        ' A MAX query returns one row even when nothing matches, with MaxDailyID NULL. That value
        ' goes through DbInt, and the zero-row branch below is only a fallback.
        CreateAndFillDt("Select Max(DailyID) as MaxDailyID from Patientnotes where orgid = " & SQLStr(Infant.OrgID) & " and NoteDate = " & _
            SQLDate(NoteDate, True) & " and PatientID = " & Infant.PatientID & " and AdmitID = " & Infant.ActiveAdmission.AdmitID, DataT, CnGetTransaction)
        If DataT.Rows.Count = 0 Then
            returnINT = 0
        Else
            returnINT = DbInt(DataT.Rows(0)("MaxDailyID"))

        End If

        GetLastDailyID = returnINT

    End Function

    ''' <summary>
    ''' Copies a patientnote.
    ''' </summary>
    ''' <param name="CopyFromID">Unique identification number of the original patientnote record.</param>
    ''' <returns>Integer.</returns>
    ''' <remarks>Returns -1 if the user cancelled.</remarks>
    Function CopyNote(ByVal CopyFromID As Integer, ByVal ProcedureID As Integer, ByVal NoteType As String, Optional ByRef returnDateTime As Date = Nothing) As Integer

        ' Full access is required. The result -1 covers both a denial and a cancelled dialog, so
        ' callers cannot tell the two apart.
        If GetNNMPrivilegeLevel("PatientNotes") < UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            DisplayPermissionDenied("PatientNotes")
            Return -1
        End If

        ' The form gets CopyFromID in the fifth argument, where CreateNewNote passes 0, and its
        ' NoteType is preset to the caller's value.
        Dim FrmNewNote As New frmNewNote(Infant, WorkingDateTime, 0, ProcedureID, CopyFromID)
        FrmNewNote.NoteType = NoteType

        If FrmNewNote.ShowDialog() = DialogResult.Cancel Then
            Return -1
        Else
            ' returnDateTime is filled only when the dialog is accepted: a note date with a note
            ' time of 09:15 gives that date at 09:15. It is set even if the copy then fails and -1
            ' is returned.
            returnDateTime = FrmNewNote.NoteDate.Add(FrmNewNote.NoteTime.TimeOfDay)
            Return CopyNoteHelper(CopyFromID, False, FrmNewNote.NoteType, FrmNewNote.NoteDate, FrmNewNote.NoteTime, _
                                    FrmNewNote.ClinicalStartDate, FrmNewNote.ClinicalStartTime, FrmNewNote.ClinicalEndDate, _
                                    FrmNewNote.ClinicalEndTime, FrmNewNote.WrittenFor)
        End If

    End Function

    ''' <summary>
    ''' Copies the note into a new patientnote.
    ''' </summary>
    ''' <param name="OldNoteID">Unique identification number of the old patientnote.</param>
    ''' <param name="WrittenForID">ID of the staff member written for.</param>
    ''' <returns>Integer. 	</returns>
    Function CopyNoteHelper(ByVal OldNoteID As Integer, ByVal IsRevision As Boolean, ByVal NoteTypeID As String, ByVal NoteDate As Date, ByVal NoteTime As Date, _
                        ByVal StartDate As Date, ByVal StartTime As Date, ByVal EndDate As Date, ByVal EndTime As Date, ByVal WrittenForID As String) As Integer

        Dim NewNoteID As Integer = -1
        Dim OldNotes As DataTable = Nothing
        ' The source note is read outside any transaction and scoped to the infant's org. A
        ' missing row means the note was deleted after the list was shown.
        CreateAndFillDt("Select * from Patientnotes where orgid = " & SQLStr(Infant.OrgID) & " and PatientNoteID = " & OldNoteID, OldNotes)

        ' Returning -1 makes CreateNewNote and ReviseNote skip the designer.
        If OldNotes.Rows.Count = 0 Then
            MsgBox("Someone else has deleted the note you are trying to copy. ", MsgBoxStyle.OkOnly, "Error Message")
            Return -1
        End If

        ' Lock rule shared with EditNote and DeleteNote: an unsigned note whose EditNowByID names
        ' a different user (compared case-insensitively) blocks the copy. Signed notes, unlocked
        ' notes and notes locked by the current user pass.
        Dim OldNote As DataRow = OldNotes.Rows(0)

        'If the note being copied was left in edit mode, the current user can still work with it even though the edit timeout period 
        'has not elapsed. However, if the it is being copied/revised by someone else, do not let that happen.
        If IsDBNull(OldNote.Item("SignedByUserID")) AndAlso Not OldNote.IsNull("EditNowByID") AndAlso LCase(DbStr(OldNote.Item("EditNowByID"))) <> LCase(CurrentUser.MedicalStaffID) Then
            MsgBox("The note you are trying to copy is marked as being edited by UserID: " & DbStr(OldNote.Item("EditNowByID")) & "." & "   Their editing began at " _
                    & DbStr(OldNote.Item("EditStartedOn")) & ".   No other activity can occur with this note until " & _
                    "the editing is complete. If you are sure that this note is not actually being edited, contact the " & _
                    " software administrator to have the note status reset.  ", MsgBoxStyle.OkOnly, "Error Message")
            Return -1
        End If


        ' One server timestamp is used for CreationDate/Time and for every UpdatedOn stamp this
        ' copy writes.
        Dim CurrentDate As Date = SQLServerDateTime

        ' The new note's collection is filled for the chosen NoteDate, not the working date.
        Dim PatNotes As New mstPatientNotes(Infant, NoteDate)
        PatNotes.Fill()

        Dim OldCodes As DataTable = Nothing
        ' The source lines are read before the transaction starts, so the loop below works from
        ' this snapshot.
        CreateAndFillDt("SELECT * FROM PatientNoteLines WHERE PatientNoteID = " & OldNoteID, OldCodes)

        ' From here on the work runs under SaveTrans. A failed note commit rolls it back, and the
        ' final Commit covers the copied lines and comments.
        Dim SaveTrans As IDbTransaction = CnBeginTransaction()

        Dim NewNote As mdlPatientNotes = PatNotes.NewEntry

        With NewNote

            'Skip patientnoteid and patientid
            .Fields("NoteTypeID") = NoteTypeID
            .Fields("NoteComplete") = False
            .Fields("NoteDate") = NoteDate
            .Fields("NoteTime") = Format(NoteTime, "HH:mm:ss")
            .Fields("createdbyuserid") = CurrentUser.MedicalStaffID
            .Fields("CreationDate") = CurrentDate.Date
            .Fields("CreationTime") = Format(CurrentDate, "HH:mm:ss")
            .Fields("CreatedForUserID") = WrittenForID
            ' The procedure link, names, sex and MRN come from the old note, not from the current
            ' Infant object as in CreateNewNote.
            .Fields("InfantProcedureID") = OldNote.Item("InfantProcedureID")

            .Fields("Firstname") = OldNote.Item("Firstname")
            .Fields("LastName") = OldNote.Item("LastName")
            .Fields("MiddleName") = OldNote.Item("MiddleName")
            .Fields("Sex") = OldNote.Item("Sex")
            .Fields("MedRecID") = OldNote.Item("MedRecID")

            .Fields("UpdatedBy") = CurrentUser.MedicalStaffID
            .Fields("UpdatedOn") = CurrentDate

            .Fields("DataRetrieveStartDate") = StartDate
            .Fields("DataRetrieveStarttime") = Format(StartTime, "HH:mm:ss")
            .Fields("DataRetrievalEndDate") = EndDate
            .Fields("DataRetrievalEndTime") = Format(EndTime, "HH:mm:ss")

            'Set the revision number and dailyid value when it is a new revision, otherwise calculate a dailyid if simply being copied
            If IsRevision = True Then
                ' A revision keeps DailyID and InterfaceID and raises Revision by one: revision 1
                ' of DailyID 3 yields revision 2 of DailyID 3. A plain copy gets revision 0 with a
                ' new DailyID and InterfaceID, as in CreateNewNote.
                .Fields("Revision") = DbInt(OldNote.Item("Revision")) + 1
                .Fields("DailyID") = OldNote.Item("DailyID")
                .Fields("InterfaceID") = OldNote.Item("InterfaceID")
            Else
                .Fields("Revision") = 0
                .Fields("DailyID") = GetLastDailyID(NoteDate) + 1
                .Fields("InterfaceID") = GetLastInterfaceIDAndIncrement(GetConnection)
            End If

            If DbBool(NNMConfigItem("UseGarvefenInterface")) And DbBool(NNMConfigItem("GarvefenMDM")) Then
                .Fields("MDMInterfaceState") = MDMInterfaceStateEnum.misPending
            End If


            'call to commit and exit if there's an issue.  (Usually someone created a note or a revision at the same time, lost race condition.)
            If Not .Commit Then

                ' The note must commit first because every copied line and comment needs its
                ' PatientNoteID. On failure the rollback discards the transaction, and -1 tells
                ' callers that nothing was created.
                SaveTrans.Rollback()
                MsgBox("Your note was not created. It is possible that you are revising a note that is in the process of being revised by another user " & _
                "or another user was creating a note at the same time as you were." & vbCrLf & vbCrLf & _
                "Your screen will refresh to show the most recent list of notes. Please try to create your note again.", vbOKOnly, _
                "Error Message")
                Return -1

            Else

                ' The new key is read back from the committed row.
                NewNoteID = .FieldInt("PatientNoteID")

            End If

        End With

        'Lines
        Dim PatLines As New mstPatientNoteLines(Infant, NewNoteID)
        ' Filling the line collection for the new note gives NewEntry rows that belong to
        ' NewNoteID.
        PatLines.Fill()

        'Comments
        Dim MaxCommentID As Integer = DbInt(ExecScalar("SELECT MAX(PatientNoteLineCommentID) FROM PatientNoteLineComments WHERE OrgID = " & SQLStr(Infant.OrgID), SaveTrans, False)) + 1

        ' Comment IDs are handed out by hand: one MAX query over the org inside SaveTrans, then
        ' one increment per copied comment. Example: a max of 41 gives the copies 42, 43, 44 in
        ' loop order.
        For Each OldCode As DataRow In OldCodes.Rows()

            ' Each old line is cloned column by column, except AdmitID, PatientID and
            ' PatientNoteLineID, which the new entry supplies.
            Dim NewCode As mdlPatientNoteLines = PatLines.NewEntry

            For Each ColumnName As DataColumn In OldCodes.Columns
                If ColumnName.Caption <> "AdmitID" AndAlso ColumnName.Caption <> "PatientID" AndAlso ColumnName.Caption <> "PatientNoteLineID" Then
                    NewCode.Fields(ColumnName.Caption) = OldCode.Item(ColumnName.Caption)
                    ' UpdatedBy and UpdatedOn are reassigned after every column copy, so even when
                    ' the source has those columns they end as the current user and time.
                    NewCode.Fields("UpdatedBy") = CurrentUser.MedicalStaffID
                    NewCode.Fields("UpdatedOn") = CurrentDate
                End If
            Next

            'Skip admitid, patientid, and patientnotelineid
            NewCode.Fields("PatientNoteID") = NewNoteID
            ' PatientNoteID was overwritten just above so the line points at the new note. The
            ' line commits before its comments because they need its PatientNoteLineID.
            NewCode.Commit()

            ' Key of the committed copy, used as the parent of the copied comments.
            Dim NewNoteLineID As Integer = NewCode.FieldInt("PatientNoteLineID")

            'Copy all the comments for this code (NoteLine record created when the code was copied)
            Dim Comments As DataTable = Nothing
            ' Only comments typed by users are copied; rows with AutoBuiltFromClinicalData set
            ' stay behind.
            CreateAndFillDt("select * from PatientNoteLineComments where PatientNoteLineID = " & DbInt(OldCode.Item("PatientNoteLineID")) _
                            & " and AutoBuiltFromClinicalData = 0", Comments, SaveTrans)

            Dim CommentsList As New mstPatientNoteLineComments(Infant, NewNoteID, NewNoteLineID)
            CommentsList.Fill()

            For Each Comment As DataRow In Comments.Rows

                Dim newComment As mdlPatientNoteLineComments = CommentsList.NewEntry

                For Each ColumnName As DataColumn In Comments.Columns
                    ' Same column-copy rule as for lines, except PatientNoteLineCommentID is
                    ' skipped here and then set from MaxCommentID.
                    If ColumnName.Caption <> "AdmitID" AndAlso ColumnName.Caption <> "PatientID" AndAlso ColumnName.Caption <> "PatientNoteLineCommentID" Then
                        newComment.Fields(ColumnName.Caption) = Comment.Item(ColumnName.Caption)
                    End If
                Next

                'Skip admitid, patientid patientnoteid, patientnotelineid and patientnotelinecommentid
                newComment.Fields("PatientNoteLineCommentID") = MaxCommentID
                MaxCommentID += 1
                ' The parent keys are reassigned so the comment sits under the new line and the
                ' new note.
                newComment.Fields("PatientNoteLineID") = NewNoteLineID
                newComment.Fields("PatientNoteID") = NewNoteID
                newComment.Fields("UpdatedBy") = CurrentUser.MedicalStaffID
                newComment.Fields("UpdatedOn") = CurrentDate
                newComment.Commit()

            Next

        Next


        ' The copied lines and comments become permanent only at this commit.
        SaveTrans.Commit()

        ' WorkingDateTime moves to the new note's date and keeps its time of day, as in
        ' CreateNewNote.
        WorkingDateTime = NoteDate + WorkingDateTime.TimeOfDay

        Return NewNoteID

    End Function

    ''' <summary>
    ''' An empty note gets every template line together with its comments. A note that already has
    ''' lines accepts only templates without comments: matching codes are updated, missing codes are
    ''' added and the remaining lines are hidden. Problem numbers are then rewritten as 1, 2, 3 and
    ''' so on, and everything commits in one transaction.
    ''' </summary>
    Public Sub ApplyTemplate(ByVal NoteID As Integer, ByVal TemplateID As Integer)
        Dim CurrentDate As Date = SQLServerDateTime

        'Add lines for each template item currently not on the note, else update it
        Dim notelines As New mstPatientNoteLines(Infant, NoteID)
        Dim SaveTrans As IDbTransaction

        Dim TemplateLines As DataTable = Nothing
        ' Template lines come ordered by ProblemNumber, so lines are added in template order.
        CreateAndFillDt("SELECT * FROM NoteTemplateLines WHERE TemplateID = " & TemplateID & " ORDER BY ProblemNumber ASC", TemplateLines)

        ' Seeds the shared counter and timestamp read by AddNoteLineFromTemplate and
        ' AddNoteLineCommentsFromTemplate. With a max of 99 in the org, the first template comment
        ' gets 100.
        templateCommentID = DbInt(ExecScalar("SELECT MAX(PatientNoteLineCommentID) FROM PatientNoteLineComments WHERE OrgID = " & SQLStr(Infant.OrgID))) + 1
        templateUpdatedOn = CurrentDate

        notelines.Fill()

        ' An empty note needs no merging: each template line is added with CurrentProblemID 0,
        ' which leaves InfantProblemID unset, and its comments follow.
        If notelines.Count = 0 Then
            SaveTrans = CnBeginTransaction()
            For Each TemplateCode As DataRow In TemplateLines.Rows
                Dim NewNoteLine As mdlPatientNoteLines = AddNoteLineFromTemplate(notelines, TemplateCode, NoteID, 0)
                AddNoteLineCommentsFromTemplate(NewNoteLine, TemplateCode, SaveTrans)
            Next
        Else

            'Check if the note template exists and has comments, in which case do not apply it
            If DbInt(ExecScalar("select count(*) from NoteTemplateLineComments WHERE TemplateID = " & TemplateID)) > 0 Then
                ' This check runs before any transaction is opened, so nothing has been written
                ' when it exits.
                MsgBox("Since this template contains note line comments, it cannot be applied to an existing note.", MsgBoxStyle.OkOnly, "Error Message")
                Exit Sub
            End If

            SaveTrans = CnBeginTransaction()

            For Each SingleLine As mdlPatientNoteLines In notelines
                SingleLine.Fields("ProblemNumber") = DbInt(SingleLine.Fields("ProblemNumber")) + 10000 'need to get them out of the way of the incoming template if in the same number...odd events occur, most specifically assigns to Labs go horribly wrong (or the record is deleted). (*Old code was 100) old sequence blew away the diagnosis transinfo record.
                SingleLine.Fields("PrintOnNote") = "No"
                SingleLine.Commit()
            Next
            For Each TemplateCode As DataRow In TemplateLines.Rows
                ' Matching is by NoteLineCodeID only, and the first match is updated in place with
                ' the template's numbering and print settings.
                Dim FoundEntry As mdlBase = notelines.FindEntry("NoteLineCodeID = '" & DbStr(TemplateCode.Item("NoteLineCodeID")) & "'", "")

                If FoundEntry IsNot Nothing Then

                    'If we found the note line, update it
                    Dim FoundIndex As Integer = notelines.IndexOf(FoundEntry)
                    notelines(FoundIndex).Fields("ProblemNumber") = DbInt(TemplateCode.Item("ProblemNumber"))
                    notelines(FoundIndex).Fields("PrintOnNote") = DbStr(TemplateCode.Item("PrintOnNote"))
                    notelines(FoundIndex).Fields("PrintDescriptionFrom") = DbStr(TemplateCode.Item("PrintDescriptionFrom"))
                    notelines(FoundIndex).Fields("PrintNumber") = TemplateCode.Item("PrintNumber")
                    notelines(FoundIndex).Commit()

                Else

                    'Add it as a new note line in case we could not find a matching note line
                    Dim NewNoteLine As mdlPatientNoteLines = AddNoteLineFromTemplate(notelines, TemplateCode, NoteID, DbInt(TemplateCode("ProblemNumber")))
                    ' A template code missing from the note is added with the template's
                    ' ProblemNumber passed as CurrentProblemID, so a nonzero number is also
                    ' written to InfantProblemID. Its template comments are added under the same
                    ' transaction.
                    AddNoteLineCommentsFromTemplate(NewNoteLine, TemplateCode, SaveTrans)

                End If
            Next
        End If

        notelines = Nothing

        'Replace up all the problem numbers in order now
        notelines = New mstPatientNoteLines(Infant, NoteID)
        notelines.Fill()
        Dim i As Integer = 1
        For Each SingleLine As mdlPatientNoteLines In notelines
            SingleLine.Fields("ProblemNumber") = i
            SingleLine.Commit()
            i = i + 1
        Next

        ' One commit covers the added lines, their comments and the renumbering.
        SaveTrans.Commit()

    End Sub

    ''' <summary>
    ''' Add a note line from a template line.
    ''' </summary>
    ''' <param name="mstLines">MstPatientnotelines which needs to add or modify the template item.</param>
    ''' <param name="drTemplateLine">A row from NoteTemplateLines.</param>
    ''' <param name="CurrentPatientNoteID">The current patientnoteid with which the note line belongs to.</param>
    ''' <param name="CurrentProblemID">The current problem number which will be assigned to the new note line. A value of 0 leaves the problem unassigned.</param>
    ''' <returns>The added note line as a mdlPatientNoteLines.</returns>
    Public Function AddNoteLineFromTemplate(ByVal mstLines As mstPatientNoteLines, _
                                            ByVal drTemplateLine As DataRow, _
                                            ByVal CurrentPatientNoteID As Integer, _
                                            ByVal CurrentProblemID As Integer) As mdlPatientNoteLines

        ' Each call creates one committed note line. The template's ProblemNumber and print
        ' settings are copied as they stand.
        Dim mdlLine As mdlPatientNoteLines = mstLines.NewEntry

        mdlLine.Fields("NoteLineCodeID") = drTemplateLine.Item("NoteLineCodeID")

        ' Zero means no problem link, so InfantProblemID keeps whatever NewEntry gives it.
        If CurrentProblemID <> 0 Then
            mdlLine.Fields("InfantProblemID") = CurrentProblemID
        End If

        mdlLine.Fields("ProblemNumber") = drTemplateLine.Item("ProblemNumber")
        mdlLine.Fields("PrintOnNote") = drTemplateLine.Item("PrintOnNote")
        mdlLine.Fields("PrintDescriptionFrom") = drTemplateLine.Item("PrintDescriptionFrom")
        mdlLine.Fields("PrintNumber") = drTemplateLine.Item("PrintNumber")
        mdlLine.Fields("PatientNoteID") = CurrentPatientNoteID

        ' AdmitID comes from the infant's active admission, not from the template.
        mdlLine.Fields("AdmitID") = Infant.ActiveAdmission.AdmitID
        'For performance of the template apply
        If templateCommentID <> 0 Then
            ' These stamps are set only after ApplyTemplate has seeded templateCommentID. Before
            ' that, UpdatedOn and UpdatedBy are left to NewEntry.
            mdlLine.Fields("UpdatedOn") = templateUpdatedOn
            mdlLine.Fields("UpdatedBy") = CurrentUser.MedicalStaffID
        End If

        ' The line commits at once so callers, including AddNoteLineCommentsFromTemplate, can read
        ' its PatientNoteLineID.
        mdlLine.Commit()

        Return mdlLine
    End Function

    ''' <summary>
    ''' Adds comments from a template line to a note line.
    ''' </summary>
    ''' <param name="mdlLine">The mdlPatientNoteLines to which the comments are to be added to.</param>
    ''' <param name="drTemplateLine">The row from NoteTemplateLines to get comments from.</param>
    ''' <remarks></remarks>
    Public Sub AddNoteLineCommentsFromTemplate(ByVal mdlLine As mdlPatientNoteLines, ByVal drTemplateLine As DataRow, ByVal trans As IDbTransaction)
        Dim drsComments As DataTable = Nothing

        ' Comments for this template line are read within the caller's transaction, scoped by org,
        ' TemplateID and TemplateLineID, and ordered by CommentNumber.
        CreateAndFillDt("select * from NoteTemplateLineComments Where orgid = " & SQLStr(Infant.OrgID) & _
                        " and TemplateID = " & DbInt(drTemplateLine.Item("TemplateID")) & " and TemplateLineID = " & _
                            DbInt(drTemplateLine.Item("TemplateLineID")) & " order by CommentNumber ", drsComments, trans)

        ' With no template comments, nothing more is queried or created.
        If drsComments.Rows.Count <> 0 Then

            ' Lines coded PLAN get a running plan-section comment number; all other lines store 0.
            Dim IsPlanSection = mdlLine.FieldStr("NoteLineCodeID") = "PLAN"
            ' The comment collection is keyed by the line's note ID and line ID, which exist
            ' because AddNoteLineFromTemplate has already committed the line.
            Dim CurrentNoteComment As New mstPatientNoteLineComments(Infant, mdlLine.FieldInt("PatientNoteID"), mdlLine.FieldInt("PatientNoteLineID"))
            CurrentNoteComment.Fill()

            For Each Comment As DataRow In drsComments.Rows

                Dim newNoteLineComment As mdlPatientNoteLineComments = CurrentNoteComment.NewEntry

                newNoteLineComment.Fields("AdmitID") = Infant.ActiveAdmission.AdmitID
                newNoteLineComment.Fields("PatientNoteLineID") = mdlLine.Fields("PatientNoteLineID")
                newNoteLineComment.Fields("PatientNoteID") = mdlLine.Fields("PatientNoteID")
                newNoteLineComment.Fields("PatientNoteComment") = Comment.Item("PatientNoteComment")
                newNoteLineComment.Fields("CommentNumber") = Comment.Item("CommentNumber")
                newNoteLineComment.Fields("PlanFlag") = Comment.Item("PlanFlag")
                newNoteLineComment.Fields("LabTypePlanned") = Comment.Item("LabTypePlanned")
                newNoteLineComment.Fields("LabPlannedDate") = Comment.Item("LabPlannedDate")
                newNoteLineComment.Fields("LabTime") = Comment.Item("LabTime")

                If IsPlanSection Then
                    ' Plan numbers step by 10 across the whole note: the current maximum for this
                    ' infant and note gives the next value. Example: a max of 21 gives 31, and a
                    ' NULL max (no plan comments yet) gives 1.
                    Dim SectionCommentNumber = ExecScalar("select Max(PlanSectionCommentNumber) As [NewNumber] from ListPatientNoteLineComments " & _
                        " where PatientID  = " & Infant.PatientID & _
                        " And PatientNoteID = " & mdlLine.FieldInt("PatientNoteID"), trans)


                    'Default the Section comment number to the next available number for the note lines of this section of the note
                    Dim NewSectionCommentNumber As Integer = 1
                    If Not IsDBNull(SectionCommentNumber) Then NewSectionCommentNumber = DbInt(SectionCommentNumber) + 10
                    newNoteLineComment.Fields("PlanSectionCommentNumber") = NewSectionCommentNumber

                Else
                    newNoteLineComment.Fields("PlanSectionCommentNumber") = 0
                End If

                'For performance when doing template apply
                If templateCommentID <> 0 Then
                    ' With a seeded counter, the comment ID is assigned here and the counter
                    ' advances (100, then 101). Without one, the ID is left to NewEntry.
                    newNoteLineComment.Fields("PatientNoteLineCommentID") = templateCommentID
                    newNoteLineComment.Fields("UpdatedOn") = templateUpdatedOn
                    newNoteLineComment.Fields("UpdatedBy") = CurrentUser.MedicalStaffID

                    templateCommentID += 1
                End If

                ' The clinical-data and discharge flags are copied from the template comment. The
                ' discharge flag is what ApplyOldNoteOutlineTopics later looks for.
                newNoteLineComment.Fields("AutoBuiltFromClinicalData") = Comment.Item("AutoBuiltFromClinicalData")
                newNoteLineComment.Fields("DischargeComment") = Comment.Item("DischargeComment")
                newNoteLineComment.Commit()


            Next

        End If
    End Sub

    ''' <summary>
    ''' Applies all the note sections comments to the currently open note.
    ''' </summary>
    ''' <param name="AllTopics">if yes, all section comments will be applied.</param>
    ''' <param name="CurrentPatientNoteID">the note to which to apply the comments into.</param>
    ''' <remarks>The section comments are those marked as discharge comments in the previously written note.</remarks>
    Public Sub ApplyOldNoteOutlineTopics(ByVal AllTopics As Boolean, ByVal CurrentPatientNoteID As Integer)

        ' Lines already on the target note are loaded so NewEntry adds new lines under that note.
        Dim CurrentNoteLines As New mstPatientNoteLines(Infant, CurrentPatientNoteID)
        CurrentNoteLines.Fill()

        'Get all the old comments
        Dim OldNotesComments As DataTable = Nothing

        ' Both queries read every note for this patient written by staff of type Attend, Res or
        ' NP. With AllTopics the discharge filter sits inside the join, so every note line
        ' appears, with NULL comment columns when it has no discharge comment. Otherwise the WHERE
        ' filter keeps only rows that carry a discharge comment.
        If AllTopics = True Then

            CreateAndFillDt("select patientnotes.*, PatientNoteLines.PatientNoteLineID as SaveNoteLineID, CommentNumber, PatientNoteComment, NoteLineCodeID, PatientNoteLineCommentID from " & _
                                " (patientnotes left join securityinfo on patientnotes.createdbyuserid = securityinfo.medstaffid) left join " & _
                                " patientnotelines on patientnotes.patientnoteid = patientnotelines.patientnoteid left join " & _
                                " (select * from patientnotelinecomments where patientnotelinecomments.dischargecomment = 1) as MyComments " & _
                                " on patientnotelines.patientnotelineid = MyComments.patientnotelineid " & _
                            " where patientnotes.patientid = " & Infant.PatientID & " and stafftypeid in ('Attend', 'Res', 'NP' )", OldNotesComments)

        Else

            CreateAndFillDt("select patientnotes.*, PatientNoteLines.PatientNoteLineID as SaveNoteLineID, CommentNumber, PatientNoteComment, NoteLineCodeID, PatientNoteLineCommentID from " & _
                               " (patientnotes left join securityinfo on patientnotes.createdbyuserid = securityinfo.medstaffid) left join " & _
                               " patientnotelines on patientnotes.patientnoteid = patientnotelines.patientnoteid left join " & _
                               " patientnotelinecomments on patientnotelines.patientnotelineid = patientnotelinecomments.patientnotelineid " & _
                           " where patientnotes.patientid = " & Infant.PatientID & " and stafftypeid in ('Attend', 'Res', 'NP' )" & _
                           " and patientnotelinecomments.dischargecomment = 1", OldNotesComments)

        End If


        ' When there are no source rows, no transaction is opened and nothing is written.
        If OldNotesComments.Rows.Count <> 0 Then
            'Apply all the comments to the newest note
            Dim SaveTrans As IDbTransaction = CnBeginTransaction()

            Dim NewPatientNoteLineID As Integer

            For Each OldComment As DataRow In OldNotesComments.Rows

                ' Rows from notes that have no lines carry a NULL SaveNoteLineID and are skipped.
                If Not IsDBNull(OldComment("SaveNoteLineID")) Then

                    Dim LineExist As DataTable = Nothing
                    ' Looks for a line with the same NoteLineCodeID on the target note and
                    ' admission. Rows for one code from several old notes all land on that single
                    ' line.
                    CreateAndFillDt("select * from PatientNoteLines " & _
                                    " Where PatientID = " & Infant.PatientID & _
                                    " and PatientNoteID = " & CurrentPatientNoteID & _
                                    " and NoteLineCodeID = " & SQLStr(OldComment("NoteLineCodeID")) & _
                                    " and admitid = " & Infant.ActiveAdmission.AdmitID, LineExist, SaveTrans)

                    If LineExist.Rows.Count = 0 Then
                        Dim CodeLine As mdlPatientNoteLines = CurrentNoteLines.NewEntry

                        ' A new line goes after the highest ProblemNumber on the note plus 10, or
                        ' gets 1 on a note with no lines, so a max of 7 gives 17. It prints with
                        ' its line text and its number.
                        Dim MaxProblemNumber = ExecScalar("select Max(ProblemNumber) as [NewNumber] from PatientNoteLines " & _
                                  " where patientid = " & Infant.PatientID & _
                                  " and PatientNoteID = " & CurrentPatientNoteID & _
                                  " and orgid = " & SQLStr(Infant.OrgID), SaveTrans, False)

                        Dim ProblemNumber As Integer = 1
                        If Not IsDBNull(MaxProblemNumber) Then
                            ProblemNumber = DbInt(MaxProblemNumber) + 10
                        End If

                        CodeLine.Fields("PatientNoteID") = CurrentPatientNoteID
                        CodeLine.Fields("NoteLineCodeID") = OldComment("NoteLineCodeID")
                        CodeLine.Fields("InfantProblemID") = 0
                        CodeLine.Fields("ProblemNumber") = ProblemNumber
                        CodeLine.Fields("PrintOnNote") = "Yes"
                        CodeLine.Fields("PrintDescriptionFrom") = "Note Line Text"
                        CodeLine.Fields("PrintNumber") = True
                        CodeLine.Commit()

                        NewPatientNoteLineID = CodeLine.FieldInt("PatientNoteLineID")
                    Else
                        'Line exists, use it for the comment
                        NewPatientNoteLineID = DbInt(LineExist.Rows(0).Item("PatientNoteLineID"))
                    End If

                    ' Under AllTopics, a line with no discharge comment has a NULL comment ID. The
                    ' line is still ensured on the note, but no comment is added.
                    If Not IsDBNull(OldComment("PatientNoteLineCommentID")) Then

                        Dim CommentExist As DataTable = Nothing
                        ' A comment with the same text under the same code on the target note is
                        ' not copied again, so repeated runs do not duplicate it.
                        CreateAndFillDt("select * from PatientNoteLineComments left join PatientNoteLines on PatientNoteLineComments.PatientNoteLineID = PatientNoteLines.PatientNoteLineid " & _
                                       " where PatientNoteLineComments.PatientNoteID = " & CurrentPatientNoteID & _
                                       " and PatientNoteComment = " & SQLStr(OldComment("PatientNoteComment")) & _
                                       " and PatientNoteLineComments.admitid = " & Infant.ActiveAdmission.AdmitID & _
                                       " and NoteLineCodeID = " & SQLStr(OldComment("NoteLineCodeID")), CommentExist, SaveTrans)

                        If CommentExist.Rows.Count = 0 Then

                            Dim CurrentNotesLineComment As New mstPatientNoteLineComments(Infant, CurrentPatientNoteID, NewPatientNoteLineID)
                            CurrentNotesLineComment.Fill()

                            Dim LineComment As mdlPatientNoteLineComments = CurrentNotesLineComment.NewEntry()
                            ' The copy is a plain comment with its plan, lab and discharge fields
                            ' cleared. Because DischargeComment is false, later runs of this
                            ' method do not pick it up as a source.
                            LineComment.Fields("PatientNoteID") = CurrentPatientNoteID
                            LineComment.Fields("PatientNoteLineID") = NewPatientNoteLineID
                            LineComment.Fields("PatientNoteComment") = OldComment("PatientNoteComment")
                            LineComment.Fields("PlanFlag") = False
                            LineComment.Fields("LabTypePlanned") = ""
                            LineComment.Fields("LabPlannedDate") = DBNull.Value
                            LineComment.Fields("LabTime") = ""
                            LineComment.Fields("PlanSectionCommentNumber") = 0
                            LineComment.Fields("AutoBuiltFromClinicalData") = False
                            LineComment.Fields("DischargeComment") = False

                            ' CommentNumber continues within the line as max plus 10, or 1 for the
                            ' first comment, giving 1, 11, 21 and so on.
                            Dim CN = ExecScalar("select Max(CommentNumber) as [NewNumber] from PatientNoteLineComments " & _
                                     " where PatientNoteID = " & CurrentPatientNoteID & _
                                     " and orgid = " & SQLStr(Infant.OrgID) & _
                                     " and PatientNoteLineID = " & NewPatientNoteLineID, SaveTrans, False)

                            If IsDBNull(CN) Then
                                LineComment.Fields("CommentNumber") = 1
                            Else
                                LineComment.Fields("CommentNumber") = DbInt(CN) + 10
                            End If

                            LineComment.Commit()
                        End If
                    End If
                End If
            Next
            ' All created lines and comments commit together.
            SaveTrans.Commit()
        End If
    End Sub

    ''' <summary>
    ''' Edit a note unless it is un-editable, as a read only option.
    ''' </summary>
    ''' <param name="PatientNoteID">Unique identification number of the original patientnote record.</param>
    ''' <param name="ViewOnly">Whether the note should be in readonly mode (unable to edit).</param>
    Public Sub EditNote(ByVal PatientNoteID As Integer, Optional ByVal ViewOnly As Boolean = False)

        ' Opening a note needs only read-only level, checked against this infant; any lower level
        ' is refused.
        If GetNNMPrivilegeLevel("PatientNotes", Infant) < UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
            DisplayPermissionDenied("PatientNotes")
            Exit Sub
        End If


        'lock the note out to other users when marked for edit
        Dim da As Common.DbDataAdapter = Nothing
        Dim ds As DataTable = Nothing

        ' The adapter is loaded with update commands so the lock fields can be written back later
        ' through da.Update.
        CreateDaAndFillDs(da, "SELECT * FROM PatientNotes WHERE PatientNoteID = " & PatientNoteID & " AND OrgID = " & SQLStr(Infant.OrgID), DaCommands.dacAll, True, ds)

        If ds.Rows.Count = 0 Then
            MsgBox("Someone else has deleted this note since you displayed this screen. Exit this screen and return to get a current list of notes for this patient. ", MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End If

        ' Same lock rule as CopyNoteHelper: an unsigned note held by another user (compared
        ' case-insensitively) cannot even be viewed. Signed notes skip this check.
        Dim dr As DataRow = ds.Rows(0)

        'The editing can continue with this note only if it is not been signed or is being worked by the current user. If it was left in edit mode by the user, the editing can still happen.
        If IsDBNull(dr.Item("SignedByUserID")) AndAlso Not IsDBNull(dr.Item("EditNowByID")) AndAlso LCase(DbStr(dr.Item("EditNowByID"))) <> LCase(CurrentUser.MedicalStaffID) Then
            MsgBox("This note is marked as being edited by UserID: " & DbStr(dr.Item("EditNowByID")) & "." & "   Their editing began at " _
                   & DbStr(dr.Item("EditStartedOn")) & ".   No other activity can occur with this note until " & _
                   "the editing is complete. If you are sure that this note is not actually being edited, contact the " & _
                   " notes software administrator to have the note status reset.  ", MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End If

        ' An unsigned note needs a weight within the 48 hours that end at its data-retrieval end.
        ' Example: an end time of 08:00 checks Vitals from 08:00 two days earlier up to 08:00,
        ' inclusive at both ends.
        If IsDBNull(dr.Item("SignedDate")) Then 'track if the note is actually signed out or not

            Dim theTime As Date = DbDate(dr.Item("DataRetrievalEndDate")) + DbTime(dr.Item("DataRetrievalEndTime")).TimeOfDay
            Dim Date48 As Date = theTime.AddDays(-2)

            Dim CheckWeight As DataTable = Nothing

            CreateAndFillDt("Select * from Vitals where  orgid = " & SQLStr(Infant.OrgID) & _
                            " and PatientID = " & Infant.PatientID & _
                            " and DataDate + DataTime < = " & SQLDateTime(theTime, True) & _
                            " and DataDate + DataTime > = " & SQLDateTime(Date48, True), CheckWeight)

            ' If there is no vitals row at all, every note type except G is blocked. If rows exist
            ' but none has a nonzero WorkingWeight, every type is blocked, G included.
            If CheckWeight.Rows.Count = 0 Then

                If DbStr(dr.Item("NoteTypeID")) <> "G" Then
                    MsgBox("Working weight must exist within 48 hours prior to the end of your timeframe which is " & _
                           Format(theTime, "MM/dd/yy HH:mm") & ".  Enter a weight for this time period using either " & _
                           "Vitals screen or Weight screen before working with this note.", MsgBoxStyle.OkOnly, "Error Message")
                    Exit Sub
                End If

            ElseIf CheckWeight.Select("WorkingWeight <> 0").Length = 0 Then
                MsgBox("Working weight must exist within 48 hours prior to the end of your timeframe which is " & _
                       Format(theTime, "MM/dd/yy HH:mm") & ".  Enter a weight for this time period using either " & _
                       "Vitals screen or Weight screen before working with this note.", MsgBoxStyle.OkOnly, "Error Message")

                Exit Sub
            End If
        End If

        ' Only real editing takes the lock: EditNowByID and a server-time EditStartedOn are
        ' written back before the designer opens. Opening view-only leaves the lock as it was
        ' found.
        If Not ViewOnly Then
            dr("EditNowByID") = CurrentUser.MedicalStaffID 'mark the EditNowByID as being CurrentUser.MedicalStaffID
            dr("EditStartedOn") = SQLServerDateTime
            da.Update(ds)
        End If

        ' The designer gets the note ID and the view-only flag; this method does not release the
        ' lock afterwards.
        Dim FrmDesign As New frmNoteDesigner(Infant, PatientNoteID, WorkingDateTime)
        FrmDesign.NoteViewOnly = ViewOnly
        FrmDesign.ShowDialog()

    End Sub


    ''' <summary>
    '''  only allow voiding if a pre-requisite is met: all records are signed
    ''' </summary>
    ''' <param name="NoteID">Unique identification number of the original patientnote record.</param>
    ''' <remarks></remarks>
    Public Sub VoidNote(ByVal NoteID As Integer)
        ' The note can be voided only if it is signed, not revised and not already voided. Each
        ' failed check shows its message and exits before any prompt.
        Dim OrgID = Infant.OrgID

        Dim OriginalNote As DataTable = Nothing
        CreateAndFillDt("Select * from Patientnotes where orgid = " & SQLStr(OrgID) & " and PatientNoteID = " & NoteID, OriginalNote)
        If OriginalNote.Rows.Count = 0 Then
            MsgBox("Someone else has deleted this note since you displayed this screen. Exit this screen and return to get a current list of notes for this patient. ", MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End If

        Dim origNoteRow As DataRow = OriginalNote.Rows(0)

        If String.IsNullOrEmpty(DbStr(origNoteRow.Item("SignedByUserID"))) Then
            MsgBox("This note cannot be voided because it was not signed yet. However, you may still delete this note.", MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End If


        If DbBool(origNoteRow.Item("Revised")) Then
            MsgBox("This note cannot be voided because a more current revision exists.", MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End If

        If DbStr(origNoteRow.Item("VoidUserID")).Length > 0 Then
            MsgBox("This note is already voided.", MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End If

        ' Two confirmations follow: a Yes/No warning, then a required reason of up to 255
        ' characters. Cancelling either one leaves the note untouched.
        Dim msg As String = "Warning! You have selected to void this signed document." & vbCrLf

        msg &= "Voiding a signed document is only intended to be done if the document was signed in error or is a duplicate." & vbCrLf & vbCrLf

        msg &= "You will NOT be able to revise or transmit this document after it is voided." & vbCrLf & vbCrLf

        msg &= "Do you wish to proceed with voiding this signed document?"

        If MsgBox(msg, MsgBoxStyle.YesNo, "Confirm?") = MsgBoxResult.No Then Exit Sub

        Dim TFI2 As New frmTextInput2
        TFI2.FormCaption = "Confirm Void Signed Document"
        TFI2.LabelCaption = "Void Reason"
        TFI2.TextBoxMaxLen = 255
        TFI2.TextBoxHeight = 70
        TFI2.TextBoxWidth = 200
        TFI2.TextBoxIsRequired = True

        If TFI2.ShowDialog = Windows.Forms.DialogResult.OK Then

            Dim voidUserID As String = CurrentUser.MedicalStaffID
            Dim voidOn As Date = SQLServerDateTime
            Dim voidReason As String = TFI2.TextBoxValue
            ' Revisions share InterfaceID, so the updates below act on every PatientNotes row with
            ' this InterfaceID, not only on NoteID.
            Dim InterfaceID As Integer = DbInt(origNoteRow("InterfaceID"))
            Dim useTrans As IDbTransaction = Nothing
            Dim transPassed As Boolean = False

            Try
                Dim sql_patientNotes As New System.Text.StringBuilder

                sql_patientNotes.AppendLine(" UPDATE PatientNotes ")
                sql_patientNotes.AppendLine(" SET    voidUserID = " & SQLStr(voidUserID) & ", ")
                sql_patientNotes.AppendLine("        voidOn = " & SQLDateTime(voidOn, True) & ", ")
                sql_patientNotes.AppendLine("        voidReason = " & SQLStr(voidReason))
                sql_patientNotes.AppendLine(" WHERE  InterfaceID = " & SQLInt(InterfaceID))

                Dim sql_InterfaceDocs As New System.Text.StringBuilder

                ' Outbound documents for this InterfaceID that are ready, pending, submitted,
                ' awaiting correction or awaiting deletion are set to cancelled; other statuses
                ' are left alone.
                sql_InterfaceDocs.AppendLine(" UPDATE InterfaceOutboundDocuments ")
                sql_InterfaceDocs.AppendLine(" SET    InterfaceStatus = " & SQLInt(OutboundStatusEnum.osCancelled))
                sql_InterfaceDocs.AppendLine(" WHERE  InterfaceStatus IN(" & _
                                             SQLInt(OutboundStatusEnum.osReadyToSubmit) & "," & _
                                             SQLInt(OutboundStatusEnum.osDeletePending) & "," & _
                                             SQLInt(OutboundStatusEnum.osSubmittedWithCorrectionPending) & "," & _
                                             SQLInt(OutboundStatusEnum.osSubmitted) & "," & SQLInt(OutboundStatusEnum.osPending) & ") ")
                sql_InterfaceDocs.AppendLine("        AND DocumentID = " & SQLInt(InterfaceID))

                Dim sql_MDM As New System.Text.StringBuilder

                ' The note's MDM state is cancelled under the same status set, on the rows sharing
                ' the InterfaceID.
                sql_MDM.AppendLine(" UPDATE PatientNotes ")
                sql_MDM.AppendLine(" SET    MDMInterfaceState = " & SQLInt(OutboundStatusEnum.osCancelled))
                sql_MDM.AppendLine(" WHERE  MDMInterfaceState IN (" & _
                                   SQLInt(OutboundStatusEnum.osReadyToSubmit) & "," & _
                                   SQLInt(OutboundStatusEnum.osDeletePending) & "," & _
                                   SQLInt(OutboundStatusEnum.osSubmittedWithCorrectionPending) & "," & _
                                   SQLInt(OutboundStatusEnum.osSubmitted) & "," & SQLInt(OutboundStatusEnum.osPending) & ") ")
                sql_MDM.AppendLine("        AND InterfaceID =" & SQLInt(InterfaceID))

                ' TransOpenChk, TransCommitChk and TransRollbackChk share transPassed and
                ' useTrans, so the three updates go through one transaction. Any exception rolls
                ' them back together before the error is shown.
                TransOpenChk(transPassed, useTrans)

                ExecNonQuery(sql_patientNotes.ToString, useTrans)

                ExecNonQuery(sql_InterfaceDocs.ToString, useTrans)

                ExecNonQuery(sql_MDM.ToString, useTrans)

                TransCommitChk(transPassed, useTrans)

            Catch ex As Exception
                TransRollbackChk(transPassed, useTrans)
                GenericErrorPrompt(ex, "", True)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Revising needs full access and confirmation; any answer other than No continues.
    ''' </summary>
    Public Sub ReviseNote(ByVal ReviseNoteID As Integer)

        If GetNNMPrivilegeLevel("PatientNotes") < UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            DisplayPermissionDenied("PatientNotes")
            Exit Sub
        End If

        If MsgBox("You are about to create a revision to this note.  Would you like to continue?", _
        MsgBoxStyle.YesNo, "Status Message") <> MsgBoxResult.No Then

            ' The form receives ReviseNoteID in the third argument, where CreateNewNote passes 0.
            Dim frm As New frmNewNote(Infant, WorkingDateTime, ReviseNoteID, 0, 0)

            If frm.ShowDialog <> DialogResult.Cancel Then
                ' In revision mode CopyNoteHelper keeps DailyID and InterfaceID and raises
                ' Revision.
                Dim intNewRevisionID As Integer = CopyNoteHelper(ReviseNoteID, True, frm.NoteType, frm.NoteDate, frm.NoteTime, frm.ClinicalStartDate, frm.ClinicalStartTime, _
                                    frm.ClinicalEndDate, frm.ClinicalEndTime, frm.WrittenFor)

                ' The old note is flagged Revised only after the revision succeeds. That flag
                ' withdraws CanRevise in CheckNoteStatus and blocks VoidNote on the old note.
                If intNewRevisionID > 0 Then
                    'Mark the old note as revised
                    ExecNonQuery("UPDATE PatientNotes SET Revised = 1 WHERE PatientNoteID = " & ReviseNoteID, "")

                    Dim frmNDes As New frmNoteDesigner(Infant, intNewRevisionID, WorkingDateTime)
                    frmNDes.ShowDialog()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Deletes a note. Only possible if the note is unsigned.
    ''' </summary>
    ''' <param name="PatientNoteID">The unique note identifier.</param>
    ''' <param name="Revision"></param>
    ''' <remarks></remarks>
    Public Sub DeleteNote(ByVal PatientNoteID As Integer, ByVal DailyID As Integer, ByVal Revision As Integer)

        ' The checks run in this order: full access, then the note must still exist, must not be
        ' locked by another user, must have been created by or for the current user, and must be
        ' unsigned.
        If GetNNMPrivilegeLevel("PatientNotes") < UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            DisplayPermissionDenied("PatientNotes")
            Exit Sub
        End If

        Dim UserID As String = CurrentUser.MedicalStaffID
        Dim OrgID = Infant.OrgID

        Dim OriginalNote As DataTable = Nothing
        CreateAndFillDt("Select * from Patientnotes where orgid = " & SQLStr(OrgID) & " and PatientNoteID = " & PatientNoteID, OriginalNote)

        If OriginalNote.Rows.Count = 0 Then
            MsgBox("Someone else has deleted this note since you displayed this screen. Exit this screen and return to get a current list of notes for this patient. ", MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End If

        Dim Note As DataRow = OriginalNote.Rows(0)

        If IsDBNull(Note.Item("SignedByUserID")) AndAlso Not IsDBNull(Note.Item("EditNowByID")) AndAlso LCase(DbStr(Note.Item("EditNowByID"))) <> LCase(UserID) Then

            MsgBox("This note is marked as being edited by UserID: " & DbStr(Note.Item("EditNowByID")) & "." & "   Their editing began at " _
                   & DbDateTime(Note.Item("EditStartedOn")) & ".   No other activity can occur with this note until " & _
                   "the editing is complete. If you are sure that this note is not actually being edited, contact the " & _
                   " notes software administrator to have the note status reset.  ", MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub

        ElseIf LCase(DbStr(Note.Item("createdbyuserid"))) <> LCase(UserID) AndAlso LCase(DbStr(Note.Item("CreatedForUserID"))) <> LCase(UserID) Then

            'Only the creator or writtenfor user can delete the note
            MsgBox("Since you did not create this note, nor was this note created for you, you are note authorized to delete it.", MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub

        ElseIf Not IsDBNull(Note.Item("SignedByUserID")) Then
            MsgBox("This note has been signed and therefore may not be deleted.", MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End If

        ' Nothing is deleted unless the user confirms.
        If MsgBox("Are you sure you want to delete the selected note?", MsgBoxStyle.YesNo, "Status Check") = _
            MsgBoxResult.No Then Exit Sub

        ' NoteDate is saved before deletion because it is needed to find the previous revision
        ' afterwards.
        Dim NoteDate As Date = DbDate(Note.Item("NoteDate"))

        Dim SaveTrans As IDbTransaction = CnBeginTransaction()

        'Get and remove comments codes children if they exist before deleting note
        Dim DataT As DataTable = Nothing
        ' Children are removed first: the comments of each line, then the lines, then the note
        ' itself, all on SaveTrans.
        CreateAndFillDt("select PatientNoteLineID from PatientNoteLines where " & _
                        " orgid = " & SQLStr(Infant.OrgID) & _
                        " and PatientNoteID = " & PatientNoteID, DataT, SaveTrans)

        For Each Row As DataRow In DataT.Rows
            ExecNonQuery("Delete from PatientNoteLineComments where orgid = " & SQLStr(OrgID) & " and PatientNoteLineID = " & DbInt(Row.Item("PatientNoteLineID")), SaveTrans)
        Next

        'Get and remove codes children if they exist before deleting note
        ExecNonQuery("Delete from PatientNoteLines where orgid = " & SQLStr(OrgID) & " and PatientNoteID = " & PatientNoteID, SaveTrans)

        ExecNonQuery("DELETE FROM PatientNotes WHERE OrgID = " & SQLStr(OrgID) & " AND PatientNoteID = " & PatientNoteID, SaveTrans)


        ' Deleting a revision reopens the one before it. Deleting revision 2 of DailyID 5 clears
        ' Revised on revision 1 of DailyID 5 for the same date, patient and admission.
        If Revision > 0 Then
            ExecNonQuery("UPDATE Patientnotes SET Revised = 0 WHERE  orgid = " & SQLStr(OrgID) & _
                         " AND NoteDate = " & SQLDate(NoteDate, True) & _
                         " AND PatientID = " & Infant.PatientID & _
                         " AND AdmitID = " & Infant.ActiveAdmission.AdmitID & _
                         " AND DailyID = " & DailyID & _
                         " AND Revision = " & Revision - 1, SaveTrans)
        End If

        ' The deletions and the reset of the earlier revision take effect together at this commit.
        SaveTrans.Commit()
    End Sub

    ''' <summary>
    ''' Reset the note editing (lock) status to replace the EditNowByID and EditStartedOn field to NULL allowing anyone to access the existing note even if it was being edited.
    ''' </summary>
    ''' <param name="PatientNoteID">The primary key of the PatientNote.</param>
    ''' <remarks></remarks>
    Public Sub ResetEditStatus(ByVal PatientNoteID As Integer)

        ' Clearing a lock needs full access; the note is loaded through an updatable adapter, as
        ' in EditNote.
        If GetNNMPrivilegeLevel("PatientNotes") < UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            DisplayPermissionDenied("PatientNotes")
            Exit Sub
        End If

        Dim da As Common.DbDataAdapter = Nothing
        Dim ds As DataTable = Nothing
        CreateDaAndFillDs(da, "SELECT * FROM PatientNotes WHERE PatientNoteID = " & PatientNoteID & " AND OrgID = " & SQLStr(Infant.OrgID), DaCommands.dacAll, True, ds)

        If ds.Rows.Count = 0 Then
            MsgBox("Someone else has deleted this note since you displayed this screen. Exit this screen and return to get a current list of notes for this patient. ", MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End If

        Dim dr As DataRow = ds.Rows(0)

        ' For a locked note, the holder and start time are shown, and a Yes clears both lock
        ' columns. An unlocked note only gets an informational message.
        If Not IsDBNull(dr.Item("EditNowByID")) Then
            If MsgBox("This note is marked as being edited by UserID: " & DbStr(dr.Item("EditNowByID")) & "." & "   Their editing began at " _
                   & DbDateTime(dr.Item("EditStartedOn")) & ".   Before resetting the edit status of this note, be sure that the UserID is not actually editing the note.  Do you want to proceed?", _
                       MsgBoxStyle.YesNo, "WarningMessage") = MsgBoxResult.No Then Exit Sub

            dr("EditNowByID") = DBNull.Value
            dr("EditStartedOn") = DBNull.Value
            ' Writes the cleared columns back through the adapter loaded above.
            da.Update(ds)
        Else
            MsgBox("This note is not marked being edited.  Reset of the edit mode is not required.", MsgBoxStyle.OkOnly, "Status Message")
        End If

    End Sub

    ''' <summary>
    ''' Checks the note's signing (revision) and editing status  and preview and revise buttons during the current OCG. 
    ''' This method only determines as to which button can be enabled in the selectednote control. The ocg exit process only display the current sign status of each note.
    ''' </summary>
    ''' <param name="drNote">The DataRow of the note whose create and editing status is checked.</param>
    ''' <param name="IsSigned">Whether the note is signed.</param>
    ''' <param name="CanEdit">Whether the note can be edited.</param>
    ''' <param name="CanRevise">Whether it is revisable - must be signed </param>
    ''' <remarks></remarks>
    Public Sub CheckNoteStatus(ByVal drNote As DataRow, ByRef IsSigned As Boolean, ByRef CanEdit As Boolean, ByRef CanRevise As Boolean)

        ' Defaults are not editable and revisable. Revising is withdrawn for a note that is
        ' already revised or voided, whether or not it is signed.
        CanEdit = False
        CanRevise = True

        If DbBool(drNote.Item("Revised")) OrElse DbStr(drNote("voiduserid")).Length > 0 Then CanRevise = False

        ' A signing user ends the check: the note is signed and not editable, and CanRevise keeps
        ' the value set above.
        If Not String.IsNullOrEmpty(DbStr(drNote.Item("SignedByUserID"))) Then
            CanEdit = False
            IsSigned = True
            Exit Sub
        End If

        IsSigned = False

        ' IDs are compared trimmed and lower-cased. An unsigned note is editable by, checked in
        ' this order: its creator, the written-for user, the infant's current primary doctor, the
        ' primary doctor recorded for the note date, or a user whose staff type may sign for the
        ' written-for user's staff type.
        Dim CreatedBy As String = Trim(LCase(DbStr(drNote.Item("CreatedByUserID"))))
        Dim CreatedFor As String = Trim(LCase(DbStr(drNote.Item("CreatedForUserID"))))
        Dim CurrentUserID As String = Trim(LCase(CurrentUser.MedicalStaffID))
        If CreatedBy = CurrentUserID Then
            'If the current user created the note
            CanEdit = True
            Exit Sub
        ElseIf CreatedFor = CurrentUserID Then
            'If the current user is writtenfor
            CanEdit = True
            Exit Sub
        End If

        'Primary doctor of the infant can also edit the note
        If Trim(LCase(Infant.ActiveAdmission.DoctorIDPrimary)) = CurrentUserID Then
            CanEdit = True
            Exit Sub
        End If

        'Primary doctor of the note date can also edit
        Dim DoctorByDate As DataTable = Nothing
        ' The first AdmissionDataForDate row for the note's date supplies that day's primary
        ' doctor for the comparison.
        CreateAndFillDt("SELECT DoctorIDPrimary FROM AdmissionDataForDate WHERE PatientID = " & _
                        Infant.PatientID & " AND AdmitID = " & Infant.ActiveAdmission.AdmitID & " AND DataDate = " & _
                        SQLDate(drNote("NoteDate"), True), DoctorByDate)
        If DoctorByDate.Rows.Count > 0 AndAlso _
        Trim(LCase(DbStr(DoctorByDate.Rows(0).Item("DoctorIDPrimary")))) = CurrentUserID Then
            CanEdit = True
            Exit Sub
        End If

        'If there is a signing authority
        Dim SigningDoctor As DataTable = Nothing
        ' Looks up the written-for user's staff type, then checks StaffTypeSigningAuthorities for
        ' an active entry that lets the current user's type sign for it.
        CreateAndFillDt("SELECT * FROM ListMedicalStaffWithAuthorities WHERE MedicalStaffID = " & SQLStr(drNote("CreatedForUserID")), SigningDoctor)
        Dim SigningDocStaffTypeID As String = LCase(DbStr(SigningDoctor.Rows(0).Item("StaffTypeID")))
        SigningDoctor = Nothing
        CreateAndFillDt("SELECT * FROM StaffTypeSigningAuthorities WHERE OrgID = " & SQLStr(Infant.OrgID) & _
        " AND StaffTypeID = " & SQLStr(CurrentUser.StaffTypeID) & _
        " AND CanSIgnForStaffTypeID = " & SQLStr(SigningDocStaffTypeID) & _
        " AND Active <> 0", SigningDoctor)
        'If the user and writtenfors staff are the same type or the writtenfor can sign for the user
        If SigningDoctor.Rows.Count > 0 Then CanEdit = True

    End Sub


End Class
End Namespace
