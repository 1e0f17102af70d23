' Checks a comment on an infant procedure before it is saved or deleted. The constructor keeps the
' parent procedure and the infant, whose birth date/time the commit check uses. Commit validation
' runs the base checks first. It then requires a date and time that are neither in the future nor
' before birth, plus the procedure, the comment text and an active staff member. When the comment
' is attributed to someone other than the current user, it refuses if that person already has a
' comment on this procedure; otherwise it asks the user to confirm. Deletion adds nothing beyond
' the base checks.
Imports System.Windows.Forms

Namespace NNM
Public Class mdlNNMInfantProcedureComment
    Inherits mdlPTDataBase

    Dim _InfantProcedure As mdlNNMInfantProcedure

    ''' <summary>
    ''' parentObject is kept in _InfantProcedure, and parentInfant is kept in Infant for the
    ''' birth-date check during commit.
    ''' </summary>
    Sub New(ByVal DataSeed As ModelDataSeed, ByVal parentObject As mdlNNMInfantProcedure, ByVal parentInfant As NNMInfant)
        MyBase.New(DataSeed)
        _InfantProcedure = parentObject
        Infant = parentInfant
    End Sub

#Region " Verification Routines for data entry "
    Public Overrides Function ValidateEntryForCommit() As Boolean
        If MyBase.ValidateEntryForCommit = False Then Return False
        If Validate_FieldIsRequired("DataDate", "Date of comment") = False Then Return False
        If Validate_FieldIsRequired("DataTime", "Time of comment") = False Then Return False
        ' Date and time live in separate fields, so they are combined before the comparison. The
        ' current time comes through this record's connection rather than the local clock. The
        ' error is pinned to DataDate so that field is the one flagged.
        If NDDateTime.DateAndTime(Me.FieldDate("DataDate"), Me.FieldDate("DataTime")) > NDDateTime.CurDateTime(Me.Connection) Then
            SetError("Procedure Comment Date/Time cannot be in the future.")
            Err.FieldName = "DataDate"
            Return False
        End If

        If NDDateTime.DateAndTime(Me.FieldDate("DataDate"), Me.FieldDate("DataTime")) < Infant.BirthDateTime Then
            SetError("Procedure Comment Date/Time cannot be prior to the birth date/time which is " & Infant.BirthDateTime.Value.ToStrISODateTimeFmt)
            Err.FieldName = "DataDate"
            Return False
        End If

        If Validate_FieldIsRequired("InfantProcedureID", "Internally defined infant procedure ID") = False Then Return False
        If Validate_FieldIsRequired("GeneralComments", "Comment") = False Then Return False
        If Validate_FieldIsRequired("CommentsByStaffID", "Comments Noted By") = False Then Return False
        ' The staff ID must match an active MedicalStaff row; the full name column supplies the
        ' wording of the message.
        If Validate_FieldCodeIsActive("CommentsByStaffID", "MedicalStaff", "MedicalStaffID", "FullNameFirstMiddleLast", "Comments Noted By", "") = False Then Return False

        ' This whole block runs only when the author differs from the logged-in user; the IDs are
        ' compared as strings.
        If GenericADO.DbStr(Me("CommentsByStaffID")) <> NNMGlobals.CurrentUser.MedicalStaffID Then
            Dim PhysicianName As String = ""
            Dim dt As DataTable = Nothing
            Dim dr As DataRow
            ' The display name is built from the first row returned for the chosen staff ID.
            ICLADO.CreateAndFillDt("Select FirstName, MiddleName, LastName, StaffCategory from MedicalStaff where MedicalStaffID = " & GenericADO.SQLStr(Me("CommentsByStaffID")), dt, Nothing)
            dr = dt.Rows(0)
            ' A category of "d", in either case, gets a "Dr. " prefix; first, middle and last
            ' names are joined with CC.
            If GenericADO.DbStr(dr("StaffCategory")).ToLower = "d" Then
                PhysicianName = "Dr. " & CC(GenericADO.DbStr(dr("FirstName")), CC(GenericADO.DbStr(dr("MiddleName")), GenericADO.DbStr(dr("LastName"))))
            Else
                PhysicianName = CC(GenericADO.DbStr(dr("FirstName")), CC(GenericADO.DbStr(dr("MiddleName")), GenericADO.DbStr(dr("LastName"))))
            End If
            ' Any existing comment by this staff member on the same procedure blocks the save.
            ' ExecScalar returning Nothing means none was found.
            If ICLADO.ExecScalar("Select OrgID from ProcedureComments Where InfantProcedureID = " & GenericADO.SQLInt(Me("InfantProcedureID")) & " and CommentsByStaffID = " & GenericADO.SQLStr(Me("CommentsByStaffID")), Nothing, False) IsNot Nothing Then
                Dim ErrMsg As String = "Comments by " & PhysicianName & " already exist.  You cannot add more comments for that person and that person is the only one who can change the comments attributed To them."
                Me.SetError(ErrMsg)
                Err.FieldName = "CommentsByStaffID"
                Return False
            Else
                ' With no earlier comment, the user must confirm. Answering No turns into a
                ' validation failure tied to CommentsByStaffID.
                Dim prompt As String = "If you save these comments under another user's name, you will not be able to change the comments.  Only " & PhysicianName & " will be able to change the comments.  Do you wish to proceed with the save?"
                If Me.InquirePrompt(prompt, "Warning", MessageBoxButtons.YesNo, DialogResult.Yes) = DialogResult.No Then
                    Me.SetError("Save cancelled")
                    Err.FieldName = "CommentsByStaffID"
                    Return False
                End If
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Deletion imposes no rules beyond those of the base class.
    ''' </summary>
    Public Overrides Function ValidateEntryForDelete() As Boolean
        If MyBase.ValidateEntryForDelete = False Then Return False

        Return True
    End Function

#End Region

End Class
End Namespace
