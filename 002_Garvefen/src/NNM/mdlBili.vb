Imports Garvefen.NNM

Namespace NNM
''' <summary>
''' A single bilirubin entry.
''' </summary>
Public Class mdlBili : Inherits mdlPTDataBase

    ''' <summary>
    ''' called by mstBili to create one from a DataRow
    ''' </summary>
    ''' <param name="Seed">info needed to create this</param>
    Public Sub New(ByVal Seed As ModelDataSeed)
        MyBase.New(Seed)
    End Sub

    ''' <summary>
    ''' Rename the "fields"
    ''' </summary>
    ''' <returns>A map of old column names to new column names</returns>
    ''' <remarks>This is used for making the data audit more readable</remarks>
    Public Overrides ReadOnly Property AuditRenamedColumns() As System.Collections.Specialized.StringDictionary
        Get
            ' Only the audit display changes; the labtext column keeps its name in the table.
            Return New System.Collections.Specialized.StringDictionary From {
                {"labtext", "Comments"}
            }
        End Get
    End Property

    ''' <summary>
    ''' Validate that the input is correct
    ''' </summary>
    ''' <returns>True if the data can be saved.</returns>
    ''' <remarks>
    ''' The date time has to be after the birth date.
    ''' It cannot be set in the future.
    ''' New entries cannot be set before the admit date/time.
    ''' The date and time have to be unique for the admission.
    ''' </remarks>
    Public Overrides Function ValidateEntryForCommit() As Boolean
        ' Checks stop at the first failure, so only one error is reported per save.
        If Not MyBase.ValidateEntryForCommit() Then Return False
        ' Date and time are required first because both are combined into one value below.
        If Not Validate_FieldIsRequired("DataDate", "Exam Date") Then Return False
        If Not Validate_FieldIsRequired("DataTime", "Exam Time") Then Return False

        Dim [when] = GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime"))
        ' The future check uses the database connection's time, not the local clock.
        If [when] > GenericADO.SQLServerDateTime(Connection) Then
            SetError("Error Message", "Date/Time cannot be in the future.", "DataDate")
            Return False
        End If
        ' Can't be before the birthdate
        [when] = GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime"))
        If [when] < Infant.BirthDateTime Then
            SetError("Error Message", "Date/Time cannot be prior to the birth date/time, which is: " & Infant.BirthDateTime.Value.ToStrISODateTimeFmt & ".", "DataDate")
            Return False
        End If
        ' Only new entries and interface mode check the admit time, so saved entries can still be
        ' edited if they fall before it.
        If Me.IsNewAndUncommited OrElse IsInterfaceMode Then
            [when] = GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime"))
            If [when] < Infant.ActiveAdmission.AdmitDateTime.Value Then
                SetError("Error Message", "Date/Time cannot be prior to the admit date/time, which is: " & Infant.ActiveAdmission.AdmitDateTime.Value.ToStrISODateTimeFmt & ".", "DataDate")
                Return False
            End If
        End If

        ' Has to be unique date/time
        If Not Validate_FieldsAreUnique("A bili entry already exists for this date and time.",
                "OrgID", "PatientID", "AdmitID", "DataDate", "DataTime") Then
            ' Uniqueness is scoped to the organisation, patient and admission, so the same date
            ' and time may exist in another admission.
            Return False
        End If

        Return True
    End Function


End Class
End Namespace
