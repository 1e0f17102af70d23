' Models one infant patient record on top of mdlPTDataBase and adds infant-specific rules for
' loading, validating and saving it. The constructor registers two multi-select child lists, races
' and admit resuscitations, and reads them by this record's PatientID and OrgID. SetDefaultValues
' and the Field setter work as a pair, so that the same seventeen text fields hold empty strings
' instead of DBNull. ValidateEntryForCommit runs an ordered chain of checks and stops at the first
' failure, setting an error message and the offending field name. Commit stamps
' UpdatedBy/UpdatedOn and, for a new record, assigns PatientID inside a transaction before handing
' off to the base commit.
Namespace NNM
Public Class mdlInfant
    Inherits mdlPTDataBase
    '****************************************************************************************************************
    '   Construction
    '****************************************************************************************************************
    Public Sub New(ByVal seed As ModelDataSeed)
        ' The base constructor runs first because the queries below read PatientID and OrgID
        ' through FieldInt and FieldStr.
        MyBase.New(seed)

        '   Add handlers for custom multi-selection lists
        Dim strSQL As String

        ' Child rows are matched on both PatientID and OrgID. OrgID goes through SQLStr, while
        ' PatientID is concatenated as the integer returned by FieldInt.
        strSQL = "SELECT * FROM InfantRaces WHERE " & _
                    "PatientID = " & FieldInt("PatientID") & " AND " & _
                    "OrgID = " & SQLStr(FieldStr("OrgID"))
        ' The setters return the field object, so they can be chained. InfantRaceID is the row id
        ' column and InfantRaceCodeID holds the selected code. The list name "dtInfantRaces" and
        ' this code column are the same names later passed to Validate_MultiSelectCodesAreActive.
        AddCustomField_MultiSelect("dtInfantRaces", strSQL).SetManualIDCol("InfantRaceID").SetCodeCol("InfantRaceCodeID")


        ' Same PatientID/OrgID filter as the races query, applied to the resuscitation child
        ' table.
        strSQL = "SELECT * FROM InfantAdmitResuscitations WHERE " & _
                    "PatientID = " & FieldInt("PatientID") & " AND " & _
                    "OrgID = " & SQLStr(FieldStr("OrgID"))
        ' Registered under "dtInfantAdmitResuscitations". This is the list that the last check in
        ' ValidateEntryForCommit inspects.
        AddCustomField_MultiSelect("dtInfantAdmitResuscitations", strSQL).SetManualIDCol("InfantAdmitResuscitationID").SetCodeCol("InfantAdmitResuscitationCodeID")

    End Sub

    '****************************************************************************************************************
    '   Methods
    '****************************************************************************************************************
 
    Protected Overrides Sub SetDefaultValues()
        ' Base defaults are applied first, so any assignment below replaces a base default for the
        ' same field.
        MyBase.SetDefaultValues()

        ' Boolean flags start False, except the two below, which start True.
        Me("EligibleForAPORS") = False
        Me("EligibleForISQC") = False
        Me("NoAllergies") = False
        Me("NoMeds") = False
        Me("NoProblems") = False
        Me("O2MaxValueAnalysisDone") = True
        Me("ShowMonitorsInterface") = True

        ' These seventeen text fields start as empty strings. The Field setter converts DBNull to
        ' String.Empty for exactly the same names, so they stay strings whether they were
        ' defaulted or loaded.
        Me("ssn") = ""
        Me("middlename") = ""
        Me("alsoknownas") = ""
        Me("raceid") = ""
        Me("ethnicid") = ""
        Me("nationalityid") = ""
        Me("bloodtype") = ""
        Me("bloodrh") = ""
        Me("insplanidprimary") = ""
        Me("insplanidsecondary") = ""
        Me("referredby") = ""
        Me("fatherfirstname") = ""
        Me("fatherlastname") = ""
        Me("alternateid") = ""
        Me("infantlanguageid") = ""
        Me("fatherhomephone") = ""
        Me("fatheremail") = ""
    End Sub

    ''' <summary>
    ''' The setter lowercases FieldName before matching, so Me("SSN") and Me("ssn") hit the same
    ''' case. The getter passes straight through to the base.
    ''' </summary>
    Default Public Overrides Property Field(ByVal FieldName As String) As Object
        Set(ByVal value As Object)
            Select Case FieldName.ToLower
                Case "ssn", _
                     "middlename", _
                     "alsoknownas", _
                     "raceid", _
                     "ethnicid", _
                     "nationalityid", _
                     "bloodtype", _
                     "bloodrh", _
                     "insplanidprimary", _
                     "insplanidsecondary", _
                     "referredby", _
                     "fatherfirstname", _
                     "fatherlastname", _
                     "alternateid", _
                     "infantlanguageid", _
                     "fatherhomephone", _
                     "fatheremail"
                    ' A NULL column such as MiddleName is stored as "". Later InStr and Trim
                    ' checks then see an empty string rather than DBNull. Non-null values, and
                    ' Nothing, pass through unchanged.
                    If IsDBNull(value) Then
                        MyBase.Field(FieldName) = String.Empty
                    Else
                        MyBase.Field(FieldName) = value
                    End If

                ' Every other field is stored exactly as given, DBNull included.
                Case Else
                    MyBase.Field(FieldName) = value

            End Select
        End Set

        Get
            Return MyBase.Field(FieldName)
        End Get
    End Property

    ''' <summary>
    ''' Each audit field is written only if it exists in the record. UpdatedOn takes the database
    ''' server's time on a SQL Server connection and MSAccessDateTime otherwise.
    ''' </summary>
    Protected Overrides Sub SetCommonValues()
        '   Set UpdatedBy and UpdatedOn fields
        If FieldExists("UpdatedBy") Then Me("UpdatedBy") = UserID
        If CnIsSQL(Me.Connection) Then
            If FieldExists("UpdatedOn") Then Me("UpdatedOn") = SQLServerDateTime(Me.Connection)
        Else
            If FieldExists("UpdatedOn") Then Me("UpdatedOn") = MSAccessDateTime()
        End If
    End Sub

    ''' <summary>
    ''' Each check that fails calls SetError, usually sets Err.FieldName, stores False and jumps to
    ''' exit_function. The order matters: base rules, SSN duplicate prompt, MRN, alternate ID, SSN
    ''' format, names, then codes and blood values. result becomes True only at the end of the final
    ''' ElseIf chain.
    ''' </summary>
    Public Overrides Function ValidateEntryForCommit() As Boolean
        Dim result As Boolean

        Dim strSelectAlternateSSNDuplicateQuery As String = ""
        Dim dtbDuplicateDataTable As DataTable = Nothing
        Dim fDialogQuestion As String = ""
        Dim strInvalidChars As String


        ' Base validation must pass before any infant-specific rule is tried.
        If Not MyBase.ValidateEntryForCommit() Then
            result = False
            GoTo exit_function
        End If

        'Query Db to check if the same SSN has already been assigned to a different Infant.
        If Trim(GenericADO.DbStr(Me("SSN"))) <> "" Then
            ' This looks for another infant in the current user's org with the same SSN, excluding
            ' this PatientID. The left join keeps infants that have no InfantLiveBirths row; their
            ' BirthDate is then null.
            strSelectAlternateSSNDuplicateQuery =
                "select Infants.*, InfantLiveBirths.BirthDate from Infants " & _
                " left outer join InfantLiveBirths on Infants.OrgID = InfantLiveBirths.OrgID " & _
                " and Infants.PatientID = InfantLiveBirths.PatientID " & _
                " Where SSN = " & SQLStr(Me("SSN")) & " and Infants.PatientID <> " & SQLDbl(Me("PatientID")) & _
                    " and Infants.OrgID = " & SQLStr(NNMGlobals.CurrentUser.OrgID)

            ' Only the first matching row is used, to name the other infant in the prompt.
            CreateAndFillDt(strSelectAlternateSSNDuplicateQuery, dtbDuplicateDataTable, Nothing)
            If dtbDuplicateDataTable.Rows.Count > 0 Then
                'Found a duplicate, verify the user wants to save this infant
                fDialogQuestion = "An infant named " & GenericADO.DbStr(dtbDuplicateDataTable.Rows(0)("FirstName")) & " " & _
                                    GenericADO.DbStr(dtbDuplicateDataTable.Rows(0)("LastName")) & _
                                    ", born on " & GenericADO.DbDate(dtbDuplicateDataTable.Rows(0)("Birthdate")).ToStrISODateFmt & _
                                    ", has the same social security number.   Do you want to save this patient data anyway?"

                ' A duplicate SSN is a warning, not an error. Answering Yes continues validation,
                ' and only No cancels, with the error pinned on SSN. MRN and alternate ID
                ' duplicates below are hard failures instead.
                If InquirePrompt(fDialogQuestion, "Error Message", Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.DialogResult.Yes) = Windows.Forms.DialogResult.No Then
                    SetError("Save Canceled.")
                    Err.FieldName = "SSN"
                    result = False
                    GoTo exit_function
                End If
            End If
        End If


        'Validate Medical Record Number
        strInvalidChars = ""

        ' MRN is required; only a filled-in value reaches the character check and duplicate
        ' search.
        If Not Validate_FieldIsRequired("MedicalRecordNumber", "Medical Record Number") Then
            result = False
            GoTo exit_function

        Else
            ' A non-empty return is the offending character text, which is placed into the
            ' message.
            strInvalidChars = InvalidCharacterFoundForSQL(GenericADO.DbStr(Me("MedicalRecordNumber")))
            If strInvalidChars <> "" Then
                SetError("Medical record number cannot contain the " & strInvalidChars & " character.")
                Err.FieldName = "MedicalRecordNumber"
                result = False
                GoTo exit_function

            Else
                'Query DB to check if the MRN has already been assigned to a different Infant.

                If IsNewAndUncommited Then
                    ' A new record gets its PatientID only in Commit, so there is nothing to
                    ' exclude yet. Any infant in the org with this MRN is a conflict.
                    strSelectAlternateSSNDuplicateQuery =
                        "select Infants.*, InfantLiveBirths.BirthDate from Infants " & _
                        " left outer join InfantLiveBirths on Infants.OrgID = InfantLiveBirths.OrgID " & _
                        " and Infants.PatientID = InfantLiveBirths.PatientID " & _
                        " Where MedicalRecordNumber = " & SQLStr(Me("MedicalRecordNumber")) & _
                         " and Infants.OrgID = " & SQLStr(NNMGlobals.CurrentUser.OrgID)
                Else
                    ' For a saved record, its own row is excluded so re-saving an unchanged MRN
                    ' does not match itself.
                    strSelectAlternateSSNDuplicateQuery =
                        "select Infants.*, InfantLiveBirths.BirthDate from Infants " & _
                        " left outer join InfantLiveBirths on Infants.OrgID = InfantLiveBirths.OrgID " & _
                        " and Infants.PatientID = InfantLiveBirths.PatientID " & _
                        " Where MedicalRecordNumber = " & SQLStr(Me("MedicalRecordNumber")) & _
                         " and Infants.PatientID <> " & SQLDbl(Me("PatientID")) & _
                         " and Infants.OrgID = " & SQLStr(NNMGlobals.CurrentUser.OrgID)
                End If


                ' The same DataTable variable is reused; it is refilled by this query.
                Call CreateAndFillDt(strSelectAlternateSSNDuplicateQuery, dtbDuplicateDataTable, Nothing)
                If dtbDuplicateDataTable.Rows.Count > 0 Then
                    ' Unlike the SSN case, there is no prompt here: a duplicate MRN always fails.
                    SetError("An infant named " & GenericADO.DbStr(dtbDuplicateDataTable.Rows(0)("FirstName")) & " " & _
                                        GenericADO.DbStr(dtbDuplicateDataTable.Rows(0)("LastName")) & _
                                        ", born on " & GenericADO.DbDate(dtbDuplicateDataTable.Rows(0)("Birthdate")).ToStrISODateFmt & _
                                        ", has already been assigned medical record number " & GenericADO.DbStr(Me("MedicalRecordNumber")))
                    Err.FieldName = "MedicalRecordNumber"
                    result = False
                    GoTo exit_function

                ElseIf NNMConfig.NNMConfigItem("RequireAlternateID") AndAlso Not Validate_FieldIsRequired("AlternateID", NNMConfig.NNMConfigItem("AlternateIDLabel")) Then
                    result = False
                    GoTo exit_function
                End If

                'validate Alternate ID
                If GenericADO.DbStr(Me("AlternateID")) <> "" Then
                    strInvalidChars = InvalidCharacterFoundForSQL(GenericADO.DbStr(Me("AlternateID")))
                    If strInvalidChars <> "" Then
                        SetError(NNMConfig.NNMConfigItem("AlternateIDLabel") & " cannot contain the " & strInvalidChars & " character.")
                        Err.FieldName = "AlternateID"
                        result = False
                        GoTo exit_function
                    Else
                        'If this is a New Infant then we need to check if there are existing Id's for ALL patients
                        'If this is a save of an existing infant then we need to check only for DUPLICATE patients
                        If IsNewAndUncommited Then
                            ' New record: any infant in the org already holding this AlternateID
                            ' is a duplicate.
                            strSelectAlternateSSNDuplicateQuery =
                                "select Infants.*, InfantLiveBirths.BirthDate from Infants " & _
                                " left outer join InfantLiveBirths on Infants.OrgID = InfantLiveBirths.OrgID " & _
                                " and Infants.PatientID = InfantLiveBirths.PatientID " & _
                                " Where AlternateID = " & SQLStr(Me("AlternateID")) & _
                                 " and Infants.OrgID = " & SQLStr(NNMGlobals.CurrentUser.OrgID)
                        Else
                            ' Existing record: other infants only, by excluding this PatientID.
                            strSelectAlternateSSNDuplicateQuery =
                                "select Infants.*, InfantLiveBirths.BirthDate from Infants " & _
                                " left outer join InfantLiveBirths on Infants.OrgID = InfantLiveBirths.OrgID " & _
                                " and Infants.PatientID = InfantLiveBirths.PatientID " & _
                                " Where AlternateID = " & SQLStr(Me("AlternateID")) & _
                                 " and Infants.PatientID <> " & SQLDbl(Me("PatientID")) & _
                                 " and Infants.OrgID = " & SQLStr(NNMGlobals.CurrentUser.OrgID)
                        End If


                        ' Messages name the first conflicting infant and use the configured
                        ' AlternateID label.
                        Call CreateAndFillDt(strSelectAlternateSSNDuplicateQuery, dtbDuplicateDataTable, Nothing)
                        If dtbDuplicateDataTable.Rows.Count > 0 Then
                            SetError("An infant named " & GenericADO.DbStr(dtbDuplicateDataTable.Rows(0)("FirstName")) & " " & _
                                                GenericADO.DbStr(dtbDuplicateDataTable.Rows(0)("LastName")) & _
                                                ", born on " & GenericADO.DbDate(dtbDuplicateDataTable.Rows(0)("Birthdate")).ToStrISODateFmt & _
                                                ", has already been assigned " & NNMConfig.NNMConfigItem("AlternateIDLabel") & " " & GenericADO.DbStr(Me("AlternateID")))
                            Err.FieldName = "AlternateID"
                            result = False
                            GoTo exit_function
                        End If
                    End If
                End If
            End If
        End If


        ' Non-blank SSNs must be exactly 11 characters. For example, "123456789" fails here on
        ' length 9, while "123-45-6789" continues to the character loop.
        If Trim(GenericADO.DbStr(Me("SSN"))) <> "" Then
            If Len(GenericADO.DbStr(Me("SSN"))) <> 11 Then
                SetError("Invalid format for social security number.")
                Err.FieldName = "SSN"
                result = False
                GoTo exit_function
            End If

            ' The length check above guarantees indexes 0 through 10 exist in this array.
            Dim ssnArray As Char() = GenericADO.DbStr(Me("SSN")).ToCharArray()

            ' Tracing "123-45-6789": index 3 and index 6 are '-'. Every other index, 0-2, 4-5 and
            ' 7-10, must be a digit.
            For x As Integer = 0 To 10
                If x = 3 Or x = 6 Then
                    If ssnArray(x) = "-"c Then
                        Continue For
                    Else
                        SetError("Invalid format for social security number.")
                        Err.FieldName = "SSN"
                        result = False
                        GoTo exit_function
                    End If
                Else
                    ' Any non-dash position that is not numeric, such as a letter or a space,
                    ' fails with the same format message.
                    If Not IsNumeric(ssnArray(x)) Then
                        SetError("Invalid format for social security number.")
                        Err.FieldName = "SSN"
                        result = False
                        GoTo exit_function
                    End If
                End If
            Next

        End If


        ' First and last names are required. These names and the optional middle, also-known-as
        ' and father names must not contain a double quote, Chr(34). Each failure points
        ' Err.FieldName at the field in question.
        If Not Validate_FieldIsRequired("FirstName", "Infant first name") Then
            result = False
            GoTo exit_function
        ElseIf InStr(GenericADO.DbStr(Me("FirstName")), Chr(34)) > 0 Then
            SetError("Infant first name cannot contain the double quote ("") character.")
            Err.FieldName = "FirstName"
            result = False
            GoTo exit_function
        ElseIf Not Validate_FieldIsRequired("LastName", "Infant last name") Then
            result = False
            GoTo exit_function
        ElseIf InStr(GenericADO.DbStr(Me("LastName")), Chr(34)) > 0 Then
            SetError("Infant last name cannot contain the double quote ("") character.")
            Err.FieldName = "LastName"
            result = False
            GoTo exit_function
        ElseIf InStr(GenericADO.DbStr(Me("MiddleName")), Chr(34)) > 0 Then
            SetError("Infant middle name cannot contain the double quote ("") character.")
            Err.FieldName = "MiddleName"
            result = False
            GoTo exit_function
        ElseIf InStr(GenericADO.DbStr(Me("AlsoKnownAs")), Chr(34)) > 0 Then
            SetError("Infant Also Known As name cannot contain the double quote ("") character.")
            Err.FieldName = "AlsoKnownAs"
            result = False
            GoTo exit_function
        ElseIf InStr(GenericADO.DbStr(Me("FatherFirstName")), Chr(34)) > 0 Then
            SetError("Father first name cannot contain the double quote ("") character.")
            Err.FieldName = "FatherFirstName"
            result = False
            GoTo exit_function
        ElseIf InStr(GenericADO.DbStr(Me("FatherLastName")), Chr(34)) > 0 Then
            SetError("Father last name cannot contain the double quote ("") character.")
            Err.FieldName = "FatherLastName"
            result = False
            GoTo exit_function
        ElseIf Not Validate_FieldCodeIsActive("EthnicID", "Ethnics", "EthnicID", "EthnicName", _
            "Ethnicities", "") Then
            result = False
            GoTo exit_function
        ElseIf Not Validate_FieldIsRequired("GenderCodeID", "Gender") Then
            result = False
            GoTo exit_function
        ElseIf Not Validate_FieldCodeIsActive("GenderCodeID", "GenderCodes", "GenderCodeID", "GenderName", _
            "Genders", "") Then
            result = False
            GoTo exit_function
        ElseIf Not Validate_MultiSelectCodesAreActive("dtInfantRaces", "InfantRaceCodeID", "Races", "RaceID", "RaceName", _
            "Race", "") Then
            result = False
            GoTo exit_function

            '   validate bloodType = A, B, AB, or O
        ElseIf Trim(GenericADO.DbStr(Me("BloodType"))) <> "" AndAlso _
            Not (UCase(GenericADO.DbStr(Me("BloodType"))) = "A" OrElse _
                                UCase(GenericADO.DbStr(Me("BloodType"))) = "B" OrElse _
                                UCase(GenericADO.DbStr(Me("BloodType"))) = "AB" OrElse _
                                UCase(GenericADO.DbStr(Me("BloodType"))) = "O") Then
            SetError("Blood type must be A, B, AB, or O.")
            Err.FieldName = "BloodType"
            result = False
            GoTo exit_function

            '   validate bloodRh = + or -
        ElseIf Trim(GenericADO.DbStr(Me("BloodRh"))) <> "" AndAlso _
            Not (UCase(GenericADO.DbStr(Me("BloodRh"))) = "+" OrElse _
                             UCase(GenericADO.DbStr(Me("BloodRh"))) = "-") Then
            SetError("Blood type must be + or -.")
            Err.FieldName = "BloodRh"
            result = False
            GoTo exit_function

        ElseIf Not Validate_FieldCodeIsActive("InfantLanguageID", "Languages", "LanguageID", "Description", _
            "Languages", "") Then
            result = False
            GoTo exit_function

        ElseIf Not Validate_MultiSelectCodesAreActive("dtInfantRaces", "InfantRaceCodeID", "Races", "RaceID", "RaceName", _
            "Race", "") Then
            result = False
            GoTo exit_function

        ElseIf Not Validate_MultiSelectCodesAreActive("dtInfantAdmitResuscitations", "InfantAdmitResuscitationCodeID", "ResuscitationProcedures", "ResuscitationProcID", "Description", _
            "Admit Resuscitation", "") Then
            result = False
            GoTo exit_function

        Else
            ' Reached only when every earlier branch passed.
            result = True

        End If

' The single exit point for every failure jump and for the success path.
exit_function:
        Return result
    End Function

    ''' <summary>
    ''' Audit fields are stamped first, for both new and existing records.
    ''' </summary>
    Public Overrides Function Commit() As Boolean

        SetCommonValues()

        ' Only new records get a PatientID here, inside a transaction around the base commit.
        If IsNewAndUncommited Then
            Dim trnLocal As Boolean = False
            Dim trnState As IDbTransaction = Nothing
            Try
                ' The transaction state filled in here is what the later commit and rollback calls
                ' receive.
                TransOpenChk(trnLocal, trnState)

                ' ReservedIDs.nnmID is cast to int for the Infants table. For example, a reserved
                ' maximum of 120 and a patient maximum of 115 give 121 and 116, so PatientID
                ' becomes 121.
                Dim MaxResIDplusOne As Integer = GenericADO.DbInt(ExecScalar(Connection, "select max(CAST(nnmID as int)) from ReservedIDs Where nnmTableName = 'Infants'", CnGetTransaction(), True, 30)) + 1
                Dim MaxPatIDplusOne As Integer = GenericADO.DbInt(GenericADO.GetMaxKey(Connection, CnGetTransaction(), TableName, "PatientID", True)) + 1
                ' Taking the larger value keeps the new ID above both existing patient IDs and
                ' reserved IDs.
                Me("PatientID") = Math.Max(MaxPatIDplusOne, MaxResIDplusOne)

                ' Base commit success commits the transaction and returns True; failure rolls it
                ' back and returns False.
                If MyBase.Commit Then

                    TransCommitChk(trnLocal, trnState)
                    Return True
                Else
                    TransRollbackChk(trnLocal, trnState)
                    Return False
                End If

            Catch ex As SqlClient.SqlException
                ' The rollback runs before the error number is inspected. A unique-key violation
                ' means another save took the same key first, so the user is told to retry and
                ' False is returned. Any other SQL error is rethrown.
                TransRollbackChk(trnLocal, trnState)
                Select Case ex.Number
                    Case GenericADO.ErrorCodeUniqueKeyViolation
                        '   '2627: Violation of UNIQUE KEY constraint '%.*ls'. Cannot insert duplicate key in object '%.*ls'.
                        SetError("Database Commit Error", "A database collision occurred while another user admitted an infant.  Please try saving your changes again.", Nothing, True)
                        Return False
                    Case Else
                        Throw
                End Select

            Catch ex As Exception
                ' Non-SQL exceptions are also rolled back before being rethrown.
                TransRollbackChk(trnLocal, trnState)
                Throw

            End Try
        Else
            ' Existing records keep their PatientID and commit through the base without this
            ' transaction.
            Return MyBase.Commit()

        End If
    End Function

End Class

End Namespace
