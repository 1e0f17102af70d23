Namespace NNM


''' <summary>
''' Setup model for one row of SpecialLabExamCodes, created only through the shared factory methods.
''' </summary>
Public Class mdlSpecialExamCode
    Inherits mdlSetupBase


    'database maintenance for Special lab/exam codes

    'BEHAVIOR NOTES:
    '  Specializes the model and list model for managing generic codes
    '  The generic code setup
    '  Adds table specific validations
    '  Adds a list of ID prohibited (not currently used in generic code model)
    '  Specific table name is provided in methods


    'initialization

    Public Shared Function GetSpecialExam(ByVal SpecialExamID As String) As mdlSpecialExamCode

        'retieves a SpecialExam from the database. Note that 
        '  if a record is not found in the database,
        '  an "empty" record is returned suitable for 
        '  filling out an add new entry (a create)

        Dim DS As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("SpecialLabExamCodes", "SpecialExamID = " & GenericADO.SQLStr(SpecialExamID), Nothing)

        ' A Nothing seed returns Nothing, so callers must check for it. A missing record still
        ' returns an empty object.
        If IsNothing(DS) Then Return Nothing

        'no record found, return an empty object
        Return New mdlSpecialExamCode(DS)

    End Function

    Public Shared Function CreateSpecialExam() As mdlSpecialExamCode
        Return New mdlSpecialExamCode(ModelDataSeed.CreateEntrySeed("SpecialLabExamCodes"))
    End Function

    Private Sub New(ByVal DataSeed As ModelDataSeed) 'forces all creation to go through public shared methods
        MyBase.New(DataSeed)
    End Sub

    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()
    End Sub

    'validation
    Public Overrides Function ValidateEntryForCommit() As Boolean

        If Not MyBase.ValidateEntryForCommit Then Return False

        If Not Validate_FieldIsRequired("SpecialExamID", "SpecialExam ID") Then Return False

        ' Both the ID and the name must be unique across the code table.
        If Not Validate_FieldIsUnique("SpecialLabExamCodes", "SpecialExamID", "Special Exam ID") Then Return False

        ' IDs are concatenated into SQL text, as in the in-use queries under
        ' ValidateEntryForDelete.
        If GenericADO.DbStr(Me("SpecialExamID")).Contains("'") Then
            SetError("SpecialExam ID cannot contain the single quote (') character.")
            ' This SetError overload takes no field, so the field is attached afterwards.
            Err.FieldName = "SpecialExamID"
            Return False
        End If

        If Not Validate_FieldIsRequired("SpecialExamName", "Special Lab/Exam Name") Then Return False

        If Not Validate_FieldIsUnique("SpecialLabExamCodes", "SpecialExamName", "Special Lab/Exam Name") Then Return False

        Return True

    End Function

    ''' <summary>
    ''' A code is blocked from deletion while any exam, blood draw, reminder rule or reminder refers
    ''' to its ID.
    ''' </summary>
    Public Overrides Function ValidateEntryForDelete() As Boolean

        'prevents deletion of codes that are tagged as in use.
        If Not MyBase.ValidateEntryForDelete() Then Return False


        ' SpecialExam.LabName holds the code's ID, not its display name.
        If Not Validate_EntryIsNotInUse("Infant Special Lab/Exams", "Select TOP 1 LabName " & _
                                                                        "from SpecialExam where LabName  = " & GenericADO.SQLStr(FieldStr("SpecialExamID"))) Then Return False

        If Not Validate_EntryIsNotInUse("Blood Draws", "Select TOP 1 DrawReasonID " & _
                                                                        "from BloodDraw where DrawReasonID  = " & GenericADO.SQLStr(FieldStr("SpecialExamID"))) Then Return False

        'TaskCodeID, TaskCodeQualifierID
        If Not Validate_EntryIsNotInUse("Reminder Rules", "Select TOP 1 TaskCodeID " & _
                                                                        "from TaskReminderRules " & _
                                                                        " where TaskCodeID = 'Special lab/exam' and TaskCodeQualifierID = " & GenericADO.SQLStr(FieldStr("SpecialExamID"))) Then Return False

        If Not Validate_EntryIsNotInUse("Reminders", "Select TOP 1 TaskCodeID " & _
                                                                        "from Reminders " & _
                                                                        " where TaskCodeID = 'Special lab/exam' and TaskCodeQualifierID = " & GenericADO.SQLStr(FieldStr("SpecialExamID"))) Then Return False

        Return True

    End Function


End Class

End Namespace
