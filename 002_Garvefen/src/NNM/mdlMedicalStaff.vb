' Models one MedicalStaff record on top of mdlSetupBase. The factory methods either load an
' existing row by ID or start a blank seed, and both pass through the constructor, which keeps the
' category description. Commit validation checks the required fields, the characters in the ID,
' uniqueness for new entries, and that a license number has a state. Delete validation blocks
' removal of the current user, the admin ID, the configured unknown physician ID, and any ID
' referenced by clinical or login tables. Delete then removes the record, its security info and
' the rows the user owns inside one transaction.
Option Strict On
Option Explicit On
Imports System.Collections.Specialized

Namespace NNM
Public Class mdlMedicalStaff
    Inherits mdlSetupBase


    '************** Store extra fields in instance variables here
    Private StaffCategoryDescription As String

    ''' <summary>
    ''' Loads the MedicalStaff row whose MedicalStaffID equals the quoted ID. The StaffCategory
    ''' argument goes only to the constructor and does not overwrite the loaded row's own
    ''' StaffCategory field.
    ''' </summary>
    Public Shared Function GetMedicalStaff(ByVal MedicalStaffID As String, ByVal StaffCategory As String, ByVal StaffCategoryDescription As String) As mdlMedicalStaff
        Dim DataSeed As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("MedicalStaff", "MedicalStaffID = " & GenericADO.SQLStr(MedicalStaffID), Nothing)
        ' A missing row gives Nothing rather than an exception, so callers must check the result
        ' before using it.
        If IsNothing(DataSeed) Then Return Nothing
        Return New mdlMedicalStaff(DataSeed, StaffCategory, StaffCategoryDescription)
    End Function

    ''' <summary>
    ''' Starts from an empty seed and writes the category into the record itself, which lets the
    ''' StaffCategory required-field check in ValidateEntryForCommit pass for new entries.
    ''' </summary>
    Public Shared Function CreateMedicalStaff(ByVal StaffCategory As String, ByVal StaffCategoryDescription As String) As mdlMedicalStaff
        Dim model As New mdlMedicalStaff(ModelDataSeed.CreateEntrySeed("MedicalStaff"), StaffCategory, StaffCategoryDescription)
        model.FieldStr("StaffCategory") = StaffCategory
        Return model
    End Function

    Public Sub New(ByVal DataSeed As ModelDataSeed, ByVal StaffCategory As String, ByVal StaffCategoryDescription As String)
        ' The base constructor binds the seed first, so field access such as FieldStr works once
        ' the factory gets the object back.
        MyBase.New(DataSeed)
        '************** Store extra fields for complex processing in instance variables here
        Me.StaffCategoryDescription = StaffCategoryDescription
        '**************
    End Sub

    Public Overrides ReadOnly Property AuditRenamedColumns() As System.Collections.Specialized.StringDictionary
        Get
            ' A new empty dictionary is returned on every call, so no column is given an alternate
            ' name for auditing.
            Return New StringDictionary
        End Get
    End Property

#Region "Entry Validation and Deletion"
    Protected Overrides Sub SetDefaultValues()
        ' Base defaults are applied first, so the two values set here win if the base sets the
        ' same fields.
        MyBase.SetDefaultValues()
        ' Defaults a new entry to a distance of 0 and the employee flag to 1.
        Me("distanceFromWork") = 0
        Me("employee") = 1
    End Sub

    Public Overrides Function ValidateEntryForCommit() As Boolean 'overrides mdlSetupBase
        ' Checks run in a fixed order and stop at the first failure; each failure calls SetError
        ' and sets Err.FieldName so the message can be tied to the offending field.
        If Not MyBase.ValidateEntryForCommit Then Return False

        If Not Validate_FieldIsRequired("StaffCategory", "Staff Category") Then Return False


        If Not Validate_FieldIsRequired("MedicalStaffID", "Staff ID") Then Return False
        ' The single-quote check runs for existing records as well as new ones. An ID such as
        ' O'Neil is rejected here even when the broader character check below is skipped.
        If GenericADO.DbStr(Me("MedicalStaffID")).Contains("'") Then
            SetError("Staff ID cannot contain the single quote (') character.")
            Err.FieldName = "MedicalStaffID"
            Return False
        End If

        ' The character and uniqueness checks run only for entries not yet committed. For a saved
        ' entry the lookup below would find the entry's own row.
        If Me.IsNewAndUncommited Then
            'check for reserved special characters
            Dim invalidcharacterfound As Boolean = False
            For Each c As Char In GenericADO.DbStr(Me("MedicalStaffID")).ToCharArray
                ' The two strings together make up the forbidden set, and the message below lists
                ' the same characters. For example, "JS-01" fails on '-' and stops at the first
                ' bad character found.
                If "`~{}|;:'/,.""".ToCharArray.Contains(c) Then invalidcharacterfound = True
                If "!@#$%^&*()_+-=<>?[]\".ToCharArray.Contains(c) Then invalidcharacterfound = True
                If invalidcharacterfound = True Then
                    SetError("Staff ID cannot contain any of the following characters: " & vbCrLf & "`~{}|;:'/,.""!@#$%^&*()_+-=<>?[]\")
                    Err.FieldName = "MedicalStaffID"
                    Return False
                End If
            Next

            Dim sSQL As String
            Dim dt As DataTable
            ' Any existing row with the same ID counts as a duplicate, whatever its category.
            sSQL = "Select * from MedicalStaff where MedicalStaffID = " & GenericADO.SQLStr(Me("MedicalStaffID"))
            dt = Nothing
            ' dt is set to Nothing first and filled by reference by CreateAndFillDt.
            ICLADO.CreateAndFillDt(sSQL, dt, Nothing)
                If dt.Rows.Count > 0 Then
                    'record already exist
                    Dim cantcopyto As String = "The Staff ID you entered is already in use for "
                    Dim abit As String = ""
                    ' The existing row's one-letter category is lowercased before matching, so "N"
                    ' and "n" both give "a Nurse". A code outside the five cases leaves abit
                    ' empty, and the message then ends at "for ".
                    Select Case LCase(GenericADO.DbStr(dt.Rows(0).Item("StaffCategory")))
                        Case "d" : abit = "a Doctor"
                        Case "n" : abit = "a Nurse"
                        Case "t" : abit = "a Technician"
                        Case "a" : abit = "an Ancillary Staff member"
                        Case "u" : abit = "a Unit Secretary"
                    End Select
                    SetError(cantcopyto & abit)
                    Err.FieldName = "MedicalStaffID"
                    Return False
                End If

        End If
        If Not Validate_FieldIsRequired("FirstName", "First Name") Then Return False
        If Not Validate_FieldIsRequired("LastName", "Last Name") Then Return False
        ' The state is required only when the license number is non-blank after trimming; a blank
        ' license skips the state check.
        If Not Trim(GenericADO.DbStr(Me("LicenseNumber"))) = "" Then
        If Trim(GenericADO.DbStr(Me("StateIDforLicense"))) = "" Then
            SetError("A state must be selected If a license number Is entered.")
            Err.FieldName = "StateIDforLicense"
            Return False
            End If
        End If
        Return True
    End Function

    Public Overrides Function ValidateEntryForDelete() As Boolean 'overrides mdlSetupBase
        ' Base rules go first; each check below then looks for one kind of use, and the first one
        ' found blocks the delete with its own message.
        If Not MyBase.ValidateEntryForDelete() Then Return False

        ' Both sides are lowercased, so an ID differing only in case from the signed-in user's ID
        ' is still blocked.
        If LCase(GenericADO.DbStr(Me("MedicalStaffID"))) = LCase(NNMGlobals.CurrentUser.MedicalStaffID) Then
            SetError("You cannot delete your own Staff ID.")
            Err.FieldName = "MedicalStaffID"
            Return False
        End If

        ' This is an exact, case-sensitive comparison with "admin", unlike the lowercased
        ' comparison above.
        If GenericADO.DbStr(Me("MedicalStaffID")) = "admin" Then
            SetError("You cannot delete the ADMIN Staff ID.")
            Err.FieldName = "MedicalStaffID"
            Return False
        End If

        ' Compares against the ID stored under the UnknownPhysicianID configuration item.
        If GenericADO.DbStr(Me("MedicalStaffID")) = GenericADO.DbStr(NNMConfig.NNMConfigItem("UnknownPhysicianID")) Then
            SetError("You cannot delete the ID set as the Unknown Physician ID in the Settings.")
            Err.FieldName = "MedicalStaffID"
            Return False
        End If

        ' Each ExecScalar check fetches at most one matching value. DbStr turns the result into a
        ' string, and any non-empty string counts as a reference. Here the match is a log row for
        ' this user with UserSystemActivityCode 1.
        If Not GenericADO.DbStr(ICLADO.ExecScalar("Select Top 1 UserID from SystemUserActivityLog " & _
                                                  " where UserID = " & GenericADO.SQLStr(Me("MedicalStaffID")) & _
                                                  " and UserSystemActivityCode = 1", Nothing, False)) = "" Then
            SetError("This Staff ID has been used to login to the system so cannot be deleted.")
            Err.FieldName = "MedicalStaffID"
            Return False
        End If

        ' Any one of the four staff columns on an admission row is enough to block the delete.
        If Not GenericADO.DbStr(ICLADO.ExecScalar("Select Top 1 doctoridadmit from InfantAdmits " & _
                                                  " where doctoridadmit = " & GenericADO.SQLStr(Me("MedicalStaffID")) & _
                                                  " or doctoridprimary = " & GenericADO.SQLStr(Me("MedicalStaffID")) & _
                                                  " Or residentid = " & GenericADO.SQLStr(Me("MedicalStaffID")) & _
                                                  " Or DoctorIDPediatrician = " & GenericADO.SQLStr(Me("MedicalStaffID")), Nothing, False)) = "" Then
            SetError("This Staff ID has been used for an infant admission so cannot be deleted.")
            Err.FieldName = "MedicalStaffID"
            Return False
        End If

        If Not GenericADO.DbStr(ICLADO.ExecScalar("Select Top 1 DoctorID from infantbloodscreens " & _
                                                  " where DoctorID = " & GenericADO.SQLStr(Me("MedicalStaffID")), Nothing, False)) = "" Then
            SetError("This Staff ID has been used for an infant blood screen so cannot be deleted.")
            Err.FieldName = "MedicalStaffID"
            Return False
        End If

        If Not GenericADO.DbStr(ICLADO.ExecScalar("Select Top 1 doctoriddischarge from infantdischarges " & _
                                                  " where doctoriddischarge = " & GenericADO.SQLStr(Me("MedicalStaffID")), Nothing, False)) = "" Then
            SetError("This Staff ID has been used for an infant discharge so cannot be deleted.")
            Err.FieldName = "MedicalStaffID"
            Return False
        End If

        If Not GenericADO.DbStr(ICLADO.ExecScalar("Select Top 1 doctorid from infantmedications " & _
                                                  " where doctorid = " & GenericADO.SQLStr(Me("MedicalStaffID")), Nothing, False)) = "" Then
            SetError("This Staff ID has been used for an infant medication order so cannot be deleted.")
            Err.FieldName = "MedicalStaffID"
            Return False
        End If

        ' A match on either the performing or the completing staff column blocks the delete.
        If Not GenericADO.DbStr(ICLADO.ExecScalar("Select Top 1 PerformedByStaffID from infantprocedures " & _
                                                  " where PerformedByStaffID = " & GenericADO.SQLStr(Me("MedicalStaffID")) & _
                         " or  CompletedByStaffID = " & GenericADO.SQLStr(Me("MedicalStaffID")), Nothing, False)) = "" Then
            SetError("This Staff ID has been used for an infant medication order so cannot be deleted.")
            Err.FieldName = "MedicalStaffID"
            Return False
        End If

        ' Pregnancy rows are checked on both the primary OB and perinatologist columns.
        If Not GenericADO.DbStr(ICLADO.ExecScalar("Select Top 1 DoctorIDPrimaryOB from Pregnancies " & _
                                                  " where DoctorIDPrimaryOB = " & GenericADO.SQLStr(Me("MedicalStaffID")) & _
                                                  " or  DoctorIDPerinatologist = " & GenericADO.SQLStr(Me("MedicalStaffID")), Nothing, False)) = "" Then
            SetError("This Staff ID has been used on an OB/Hx record so cannot be deleted.")
            Err.FieldName = "MedicalStaffID"
            Return False
        End If

        If Not GenericADO.DbStr(ICLADO.ExecScalar("Select Top 1 DoctorIDPrimaryOB from Pregnancies " & _
                                                  " where DoctorIDPrimaryOB = " & GenericADO.SQLStr(Me("MedicalStaffID")) & _
                             " or  DoctorIDPerinatologist = " & GenericADO.SQLStr(Me("MedicalStaffID")), Nothing, False)) = "" Then
            SetError("This Staff ID has been used on an OB/Hx record so cannot be deleted.")
            Err.FieldName = "MedicalStaffID"
            Return False
        End If

        ' Delivery statistics are checked separately from the Pregnancies table, on the delivering
        ' doctor column.
        If Not GenericADO.DbStr(ICLADO.ExecScalar("Select Top 1 DoctorIDDelivering from PregnancyDeliveryStatistics " & _
                                         " where DoctorIDDelivering = " & GenericADO.SQLStr(Me("MedicalStaffID")), Nothing, False)) = "" Then
            SetError("This Staff ID has been used on an OB/Hx record so cannot be deleted.")
            Err.FieldName = "MedicalStaffID"
            Return False
        End If

        If Not GenericADO.DbStr(ICLADO.ExecScalar("Select Top 1 PerformedByStaffID from PhysicalExam " & _
                                                  " where PerformedByStaffID = " & GenericADO.SQLStr(Me("MedicalStaffID")), Nothing, False)) = "" Then
            SetError("This Staff ID has been used on a physical exam so cannot be deleted.")
            Err.FieldName = "MedicalStaffID"
            Return False
        End If

        If Not GenericADO.DbStr(ICLADO.ExecScalar("Select Top 1 CommentsByStaffID from ProcedureComments " & _
                                                  " where CommentsByStaffID = " & GenericADO.SQLStr(Me("MedicalStaffID")), Nothing, False)) = "" Then
            SetError("This Staff ID has been used on a infant procedure comments so cannot be deleted.")
            Err.FieldName = "MedicalStaffID"
            Return False
        End If

        If Not GenericADO.DbStr(ICLADO.ExecScalar("Select Top 1 PerformedBy from ConsultComments " & _
                                                  " where PerformedBy = " & GenericADO.SQLStr(Me("MedicalStaffID")), Nothing, False)) = "" Then
            SetError("This Staff ID has been used on a infant consult comments so cannot be deleted.")
            Err.FieldName = "MedicalStaffID"
            Return False
        End If

        If Not GenericADO.DbStr(ICLADO.ExecScalar("Select Top 1 CommentsByStaffID from GeneralComments " & _
                                                  " where CommentsByStaffID = " & GenericADO.SQLStr(Me("MedicalStaffID")), Nothing, False)) = "" Then
            SetError("This Staff ID has been used on a infant general comments so cannot be deleted.")
            Err.FieldName = "MedicalStaffID"
            Return False
        End If

        ' Checklist task results store the staff ID in ChecklistUserID.
        If Not GenericADO.DbStr(ICLADO.ExecScalar("Select Top 1 ChecklistUserID from TaskResults " & _
                                                  " where ChecklistUserID = " & GenericADO.SQLStr(Me("MedicalStaffID")), Nothing, False)) = "" Then
            SetError("This Staff ID has been used on a checklist general task result so cannot be deleted.")
            Err.FieldName = "MedicalStaffID"
            Return False
        End If

        ' Discharge information stores the staff ID as the RN contact nurse.
        If Not GenericADO.DbStr(ICLADO.ExecScalar("Select Top 1 NurseIDforRNcontact from DischargeInformation " & _
                                                  " where NurseIDforRNcontact = " & GenericADO.SQLStr(Me("MedicalStaffID")), Nothing, False)) = "" Then
            SetError("This Staff ID has been used on other dischage information for a patient so cannot be deleted.")
            Err.FieldName = "MedicalStaffID"
            Return False
        End If

        If Not GenericADO.DbStr(ICLADO.ExecScalar("Select Top 1 DoctorID from InfantReferrals " & _
                                                  " where DoctorID = " & GenericADO.SQLStr(Me("MedicalStaffID")), Nothing, False)) = "" Then
            SetError("This Staff ID has been used on a discharge referral for a patient so cannot be deleted.")
            Err.FieldName = "MedicalStaffID"
            Return False
        End If

        Return True
    End Function

    Public Overrides Function Delete() As Boolean
        ' The security entry and the ID are read before anything is deleted. sID is reused in
        ' every cleanup query below.
        Dim security As mdlSecurityInfo = mdlSecurityInfo.GetSecurityInfo(GenericADO.DbStr(Me("MedicalStaffID")))
        Dim sID As String = GenericADO.DbStr(Me("MedicalStaffID"))

        ' The returned transaction is passed to each cleanup query, so they commit or roll back
        ' together at TransCommitChk or CnRollbackTransaction.
        Dim trans As IDbTransaction = ICLADO.CnBeginTransaction()
        Try
            ' A base delete that returns False is rolled back and reported as False without
            ' raising an exception.
            If Not MyBase.Delete() Then
                ICLADO.CnRollbackTransaction()
                Return False
            End If
            ' If no security entry exists, this step is skipped. A failed delete that has an error
            ' is rolled back and its error is copied onto this model.
            If Not security Is Nothing AndAlso Not security.Delete() Then
                If security.HasError Then
                    ICLADO.CnRollbackTransaction()
                    SetError(security.Err)
                    Return False
                Else
                    ' A failure with no error is raised as an exception; the Catch below rolls
                    ' back and rethrows it.
                    Throw New Exception("There was a problem in deleting a security info entry but no error was returned by the model.")
                End If
            End If

            ' Removes the user's preference rows keyed by UserID.
            ICLADO.ExecNonQuery("delete from UserPreferences where UserID = " & GenericADO.SQLStr(sID), trans, "")

            ' Template comments are deleted first, then template lines, then headers. Each
            ' subquery reaches its rows through notetemplateheaders, so deleting the headers first
            ' would empty the subqueries and leave the child rows behind.
            ICLADO.ExecNonQuery("delete from NoteTemplateLineComments where TemplateLineID in " & _
                                "(select TemplateLineID from notetemplatelines where TemplateID in " & _
                                "(Select TemplateID from notetemplateheaders where UserID = " & _
                                GenericADO.SQLStr(sID) & "))", trans, "")
            ICLADO.ExecNonQuery("delete from notetemplatelines where TemplateID in " & _
                                "(Select TemplateID from notetemplateheaders where UserID = " & _
                                GenericADO.SQLStr(sID) & ")", trans, "")
            ICLADO.ExecNonQuery("delete from notetemplateheaders where UserID = " & _
                                GenericADO.SQLStr(sID), trans, "")


            ' Group details are deleted before their groups for the same reason: the subquery
            ' finds them through NoteCommentGroups.
            ICLADO.ExecNonQuery("delete from NoteCommentGroupDetails where notecommentgroupid in " & _
                                "(Select NoteCommentGroupID from NoteCommentGroups where UserID = " & _
                                GenericADO.SQLStr(sID) & ")", trans, "")
            ICLADO.ExecNonQuery("delete from NoteCommentGroups where UserID = " & _
                    GenericADO.SQLStr(sID), trans, "")

            ICLADO.ExecNonQuery("delete from notecomments where UserID = " & _
                    GenericADO.SQLStr(sID), trans, "")

            ICLADO.ExecNonQuery("delete from TextCommentTemplates where UserID = " & _
                    GenericADO.SQLStr(sID), trans, "")
            ICLADO.ExecNonQuery("delete from ProcedureText where UserID = " & _
                    GenericADO.SQLStr(sID), trans, "")

            ' Links between this staff member and specialties are keyed by medicalstaffid rather
            ' than UserID.
            ICLADO.ExecNonQuery("delete from XMedicalStaffSpecialty where medicalstaffid = " & _
                    GenericADO.SQLStr(sID), trans, "")


            ' Commits only after every delete above has run without throwing.
            ICLADO.TransCommitChk(True, trans)
            Return True
        Catch ex As Exception
            ' Rolls back on any exception and rethrows it unchanged, so the caller sees the
            ' original error.
            ICLADO.CnRollbackTransaction()
            Throw
        End Try

    End Function
#End Region

End Class

''' <summary>
''' AutoDual exposes ShowFrm through a dual COM class interface, so COM clients can call it early-
''' or late-bound.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class frmMaintainStaffCategoryWrap
    Public Sub ShowFrm()
        Try
                    ' Shows the staff category form modally through the wrapper module. Any
                    ' exception goes to GenericErrorPrompt instead of reaching the COM caller.
                    FormWrapperOnly.modFormWrapper.ShowDialog(New frmMaintainStaffCategory)
        Catch ex As Exception
            modError.GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class
End Namespace
