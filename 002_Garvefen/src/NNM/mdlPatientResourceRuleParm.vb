' Represents one row of the PatientResourceParmRules table on top of mdlSetupBase, with its fields
' read and written through Field. The two shared factories wrap a ModelDataSeed: one loads an
' existing row by key and returns Nothing when no seed comes back, and the other starts a new,
' unsaved row. ValidateEntryForCommit checks required fields, then operator-specific value rules,
' then value types chosen by field name or custom field type, and finally a length limit. It stops
' at the first failure, recording it with SetError and Err.FieldName. Commit turns DBNull values
' into empty strings and gives new rows a key of max plus one before the base commit runs.
Imports iCARE

Namespace NNM
Public Class mdlPatientResourceRuleParm
    Inherits mdlSetupBase

    ' Poor man's constructor. Use these functions instead of the constructor to announce the kind of instantiation you want
    Public Shared Function GetPatientResourceRuleParameter(PatientResourceParmRuleID As Integer) As mdlPatientResourceRuleParm
        ' The integer key goes through SQLStr into a where clause on PatientResourceParmRuleID.
        Dim MyDataSeed As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("PatientResourceParmRules", _
                                                                                    "PatientResourceParmRuleID = " & SQLStr(PatientResourceParmRuleID), _
                                                                                    Nothing)
        ' A Nothing seed means no matching row, so callers get Nothing rather than an empty model
        ' and must check for it.
        If IsNothing(MyDataSeed) Then
            Return Nothing
        Else
            Return New mdlPatientResourceRuleParm(MyDataSeed)
        End If
    End Function

    Public Shared Function CreatePatientResourceRuleParameter() As mdlPatientResourceRuleParm
        ' No key is set here; Commit assigns PatientResourceParmRuleID when the row is still new
        ' and uncommitted.
        Dim MyDataSeed As ModelDataSeed = ModelDataSeed.CreateEntrySeed("PatientResourceParmRules")
        Return New mdlPatientResourceRuleParm(MyDataSeed)
    End Function


    Public Sub New(ByVal DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)
    End Sub

    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()
    End Sub

    Public Overrides Function ValidateEntryForCommit() As Boolean
        ' The base class checks run first, and any failure there ends validation before the field
        ' rules below.
        If Not MyBase.ValidateEntryForCommit Then Return False

        If Not Validate_FieldIsRequired("OrgID", "Organization ID") Then
            Return False
        End If

        If Not Validate_FieldIsRequired("PatientResourceRuleID", "Rule ID") Then
            Return False
        End If

        If Not Validate_FieldIsRequired("myfield", "Field Name") Then
            Return False
        End If

        ' This comparison is case-sensitive and untrimmed, so only exactly "AND" or "OR" skips the
        ' operator and value checks. The custom-field and Value2 length checks further down still
        ' run for these entries.
        If DbStr(Field("MyField")) = "AND" Or DbStr(Field("MyField")) = "OR" Then
            ' do nothing
        Else
            If Not Validate_FieldIsRequired("myoperator", "Operator") Then
                Return False
            End If

            ' Only the "range" operator may carry Value2. For example, operator ">" with Value2
            ' "5" fails, while "range" with a blank Value2 also fails. "complete" requires both
            ' values to be blank.
            Select Case LCase(DbStr(Field("MyOperator")))
                Case "range"
                    If Trim(DbStr(Field("Value2"))) = "" Then
                        SetError("If you are entering a range of values you must enter Value 1 and Value 2")
                        Err.FieldName = "Value 2"
                        Return False
                    End If
                Case "complete" 'if you are checking to see if a general task is complete do not enter a value
                    If Trim(DbStr(Field("Value1"))) <> "" Then
                        SetError("You can not enter a value for Value 1 or Value 2 if you are checking to see if a general task is complete.")
                        Err.FieldName = "Value 1"
                        Return False
                    End If
                    If Trim(DbStr(Field("Value2"))) <> "" Then
                        SetError("You can not enter a value for Value 1 or Value 2 if you are checking to see if a general task is complete.")
                        Err.FieldName = "Value 2"
                        Return False
                    End If
                Case Else
                    If Trim(DbStr(Field("Value2"))) <> "" Then
                        SetError("Value 2 should not be entered.")
                        Err.FieldName = "Value 2"
                        Return False
                    End If
            End Select

            ' Value1 is required for every operator except "complete" and "none/today".
            If LCase(DbStr(Field("MyOperator"))) <> "complete" And LCase(DbStr(Field("MyOperator"))) <> "none/today" Then  'if you are checking to see if a general task is complete or if it has no date or the date is today
                If Trim(DbStr(Field("Value1"))) = "" Then
                    SetError("Value 1 must be entered.")
                    Err.FieldName = "Value 1"
                    Return False
                End If
            End If

            Select Case LCase(DbStr(Field("MyField")))
                Case "admitdate", "dischargedate"
                    If LCase(DbStr(Field("MyOperator"))) <> "none/today" Then
                        ' With "none/today", Value1 may be anything; every other operator needs
                        ' Value1 to parse as a date.
                        If Not IsDate(Field("Value1")) Then
                            SetError("Value 1 must be a valid date.")
                            Err.FieldName = "Value 1"
                            Return False
                        End If
                    End If


                    ' Because of the operator Select above, a non-blank Value2 can only reach this
                    ' point with "range". Equal dates pass; Value1 1/31 with Value2 1/1 fails.
                    If Trim(DbStr(Field("Value2"))) <> "" Then 'for the operator - range
                        If Not IsDate(Field("Value2")) Then
                            SetError("Value 2 must be a valid date.")
                            Err.FieldName = "Value 2"
                            Return False
                        Else
                            If DbDate(Field("Value2")) < DbDate(Field("Value1")) Then
                                SetError("Value 2 cannot be less than Value 1 for a range.")
                                Err.FieldName = "Value 2"
                                Return False
                            End If
                        End If
                    End If

                Case "birthweight", "gestationalageweeks", "weight", _
                     "admitgestationalage", "admitdayoflife", "admitweight", "currentgestationalage", "currentweight", _
                     "onsetdol", "onsetga", "orderdol", "orderga", "dayoflife", _
                     "proceduredol", "procedurega", "numhours", "maxpercentgt2hrs", "numhoursconsecutiveo2gt21", "numhoursconsecutiveo2", "maxpercento2gt2hrs"
                    ' Value1 must be numeric for these fields whatever the operator is.
                    If Not IsNumeric(Field("Value1")) Then
                        SetError("Value 1 must be a number.")
                        Err.FieldName = "Value 1"
                        Return False
                    End If

                    If Trim(DbStr(Field("Value2"))) <> "" Then    'for the operation - range
                        If Not IsNumeric((Field("Value2"))) Then
                            SetError("Value 2 must be a number.")
                            Err.FieldName = "Value 2"
                            Return False
                        Else
                            ' The range bounds are compared as doubles, not strings. Value1 "10"
                            ' with Value2 "5" fails; "10" with "10" passes.
                            If DbDbl(Field("Value2")) < DbDbl(Field("Value1")) Then
                                SetError("Value 2 cannot be less than Value 1 for a range.")
                                Err.FieldName = "Value 2"
                                Return False
                            End If
                        End If
                    End If

            End Select
        End If

        ' Custom fields take their type from DetermineFieldType, lowercased. Only numeric types
        ' and "bit" are checked; values for any other type are accepted.
        If DbBool(Field("IsCustomField")) Then
            Select Case LCase(DetermineFieldType(DbStr(Field("MyField"))))
                Case "real", "int", "float"
                    If Not IsNumeric(Field("Value1")) Then
                        SetError("Value 1 must be a number.")
                        Err.FieldName = "Value 1"
                        Return False
                    End If

                    If Trim(DbStr(Field("Value2"))) <> "" Then    'for the operation - range
                        If Not IsNumeric((Field("Value2"))) Then
                            SetError("Value 2 must be a number.")
                            Err.FieldName = "Value 2"
                            Return False
                        Else
                            If DbDbl(Field("Value2")) < DbDbl(Field("Value1")) Then
                                SetError("Value 2 cannot be less than Value 1 for a range.")
                                Err.FieldName = "Value 2"
                                Return False
                            End If
                        End If
                    End If

                Case "bit"
                    ' The value is trimmed and lowercased first, so " True " passes but "1" or
                    ' "yes" is rejected. Only Value1 is examined.
                    If LCase(Trim(DbStr(Field("Value1")))) <> "true" And LCase(Trim(DbStr(Field("Value1")))) <> "false" Then
                        SetError("Value 1 must either be True or False.")
                        Err.FieldName = "Value 1"
                        Return False
                    End If
            End Select
        End If


        ' This applies to every entry, including AND/OR ones. Value1 has no length check here.
        If Len(Trim(DbStr(Field("Value2")))) > 100 Then
            SetError("Value 2 cannot exceed 100 characters.")
            Err.FieldName = "Value 2"
            Return False
        End If

        Return True
    End Function

    Public Overrides Function ValidateEntryForDelete() As Boolean
        ' No delete rules are added beyond the base class.
        If Not MyBase.ValidateEntryForDelete Then Return False
        Return True
    End Function

    Public Overrides Function Commit() As Boolean
        ' Storing empty strings instead of DBNull keeps saved values consistent with the blank
        ' checks, which compare trimmed text to "".
        If IsDBNull(Field("Value1")) Then
            Field("Value1") = ""
        End If

        If IsDBNull(Field("Value2")) Then
            Field("Value2") = ""
        End If

        ' The key is set before MyBase.Commit so a new row is written with it. For example, if the
        ' highest existing key is 41, the new row gets 42.
        If Me.IsNewAndUncommited Then
            Dim MaxKey As Integer
            ' The max query is given the current transaction from CnGetTransaction, and its result
            ' goes through DbInt before one is added.
            MaxKey = DbInt(ExecScalar("Select max(PatientResourceParmRuleID) as MaxKey from PatientResourceParmRules", CnGetTransaction(), False))
            Field("PatientResourceParmRuleID") = MaxKey + 1
        End If


        Return MyBase.Commit
    End Function


End Class
End Namespace
