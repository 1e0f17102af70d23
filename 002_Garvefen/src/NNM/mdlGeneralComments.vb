Namespace NNM
Public Class mdlGeneralComments
    Inherits mdlPTDataBase
#Region "Constructor"
    Public Sub New(ByVal seed As ModelDataSeed)
        MyBase.New(seed)
    End Sub

#End Region

#Region "Validate"
    ''' <summary>
    ''' Checks run in order and stop at the first failure, which sets the error that the screen
    ''' shows.
    ''' </summary>
    Public Overrides Function ValidateEntryForCommit() As Boolean

        If Not MyBase.ValidateEntryForCommit Then Return False
        ' Both parts are required before any check that combines the date and the time.
        If Not Validate_FieldIsRequired("DataDate", "Exam Date") Then Return False
        If Not Validate_FieldIsRequired("DataTime", "Exam Time") Then Return False


        'Do not accept entries more recent than "now" datetime
        If DbDateTimeCombine(Me("DataDate"), Me("DataTime")) > GenericADO.SQLServerDateTime(Connection) Then
            ' The limit is the database server's clock, so a wrong workstation clock cannot allow
            ' a future entry.
            SetError("Error Message", "Date/Time cannot be in the future.", "DataDate")
            Return False
        End If

        ' Don't allow date before birth date/time
        If DbDateTimeCombine(Me("DataDate"), Me("DataTime")) < Infant.BirthDateTime Then
            SetError("Error Message", "Date/Time cannot be prior to the birth date/time, which is: " & Infant.BirthDateTime.Value.ToStrISODateTimeFmt & ".", "DataDate")
            Return False
        End If

        ' Don't allow date before active admit for new or interface entries
        If Me.IsNewAndUncommited OrElse Me.IsInterfaceMode Then
            ' Edits to existing entries skip this check, so an older entry dated before the admit
            ' time can still be saved.
            If DbDateTimeCombine(Me("DataDate"), Me("DataTime")) < Infant.ActiveAdmission.AdmitDateTime.Value Then
                SetError("Error Message", "Date/Time cannot be prior to the admit date/time, which is: " & Infant.ActiveAdmission.AdmitDateTime.Value.ToStrISODateTimeFmt & ".", "DataDate")
                Return False
            End If
        End If

        ' Date/Time must be unique
        If Not Validate_FieldsAreUnique("An entry already exists for this date and time.", "OrgID", "PatientID", "AdmitID", "DataDate", "DataTime") Then Return False

        ' CommentsByStaffId must not be blank and must be an active medical staff
        If DbStr(Me("CommentsByStaffId")) = "" Then
            SetError("Comments By Staff ID cannot be found.")
            Return False
        End If
        ' A blank ID is caught above with its own message. This check also requires an active
        ' MedicalStaff row with StaffCategory D or N.
        If Not Validate_FieldCodeIsActive("CommentsByStaffId", "MedicalStaff", "MedicalStaffID", "MedicalStaffID", "Comments By Staff ID", "and StaffCategory in ('D','N')") Then Return False


        'entry is valid
        Return True
    End Function
#End Region




End Class
End Namespace
