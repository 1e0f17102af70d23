' Holds one row of TaskReminderRuleParameters: the shared factories either load a row by its ID or
' start a new one, and both wrap the resulting seed in this class. Before saving,
' ValidateEntryForCommit runs the base checks and the required-field checks. It then checks Value1
' and Value2 against the operator and the kind of field, stopping at the first failure with an
' error message and field name. Commit turns DBNull values into empty strings and gives a new row
' the next key before the base commit saves it.
Namespace NNM

Public Class mdlTaskReminderRuleParm
    Inherits mdlSetupBase

    Public Shared Function GetTaskReminderRuleParameter(ByVal TaskReminderRuleParameterID As Integer) As mdlTaskReminderRuleParm

        ' The ID goes into the where clause through GenericADO.SQLStr, and when no row matches,
        ' the Nothing seed is passed back to the caller as Nothing.
        Dim DS As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("TaskReminderRuleParameters", "TaskReminderRuleParameterID = " & GenericADO.SQLStr(TaskReminderRuleParameterID), Nothing)
        If IsNothing(DS) Then
            Return Nothing
        Else
            Return New mdlTaskReminderRuleParm(DS)
        End If

    End Function

    Public Shared Function CreateTaskReminderRuleParameter() As mdlTaskReminderRuleParm

        ' A created seed has no key yet, because Commit assigns TaskReminderRuleParameterID the
        ' first time a new row is saved.
        Dim DS As ModelDataSeed = ModelDataSeed.CreateEntrySeed("TaskReminderRuleParameters")
        Return New mdlTaskReminderRuleParm(DS)

    End Function

    Public Sub New(ByVal DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)
    End Sub

    Protected Overrides Sub SetDefaultValues()

        MyBase.SetDefaultValues()
        'If something needs to be set to a default value which is not "" or 0 do it here.

    End Sub

    Public Overrides Function ValidateEntryForCommit() As Boolean

        ' Base rules run first, so their errors take priority over the field-specific messages
        ' below.
        If MyBase.ValidateEntryForCommit() = False Then
            Return False
        End If
        If Validate_FieldIsRequired("OrgID", "Organization ID") = False Then
            Return False
        End If
        If Validate_FieldIsRequired("TaskReminderRuleID", "Rule ID") = False Then
            Return False
        End If
        If Validate_FieldIsRequired("EventNumber", "Event Number") = False Then
            Return False
        End If
        If Validate_FieldIsRequired("myfield", "Field Name") = False Then
            Return False
        End If

        ' When MyField holds "AND" or "OR", the operator and value checks are skipped, and only
        ' the Value 2 length limit at the end applies.
        If GenericADO.DbStr(Me("MyField")) <> "AND" And GenericADO.DbStr(Me("MyField")) <> "OR" Then
            If Validate_FieldIsRequired("myoperator", "Operator") = False Then
                Return False
            End If

            ' The operator is lowercased before matching, so "Range" and "RANGE" both take the
            ' range branch.
            Select Case Strings.LCase(GenericADO.DbStr(Me("MyOperator")))
                Case "range"
                    ' Only a range needs Value 2, while Value 1 is checked for every operator
                    ' except "complete" and "none/today" in the next block.
                    If Trim(GenericADO.DbStr(Me("Value2"))) = "" Then
                        Me.SetError("If you are entering a range of values you must enter Value 1 and Value 2")
                        Err.FieldName = "Value 2"
                        Return False
                    End If
                Case "complete"
                    ' "complete" takes no values at all, and each value is checked on its own so
                    ' the error points at the field that was filled in.
                    If Trim(GenericADO.DbStr(Me("Value1"))) <> "" Then
                        Me.SetError("You can not enter a value for Value 1 or Value 2 if you are checking to see if a general task is complete.")
                        Err.FieldName = "Value 1"
                        Return False
                    End If
                    If Trim(GenericADO.DbStr(Me("Value2"))) <> "" Then
                        Me.SetError("You can not enter a value for Value 1 or Value 2 if you are checking to see if a general task is complete.")
                        Err.FieldName = "Value 2"
                        Return False
                    End If
                Case Else
                    ' Any operator other than range or complete must leave Value 2 blank, so Value
                    ' 2 can only be filled in for a range.
                    If Trim(GenericADO.DbStr(Me("Value2"))) <> "" Then
                        Me.SetError("Value 2 should not be entered.")
                        Err.FieldName = "Value 2"
                        Return False
                    End If
            End Select

            ' "complete" and "none/today" are the only operators allowed to leave Value 1 empty.
            If Strings.LCase(GenericADO.DbStr(Me("MyOperator"))) <> "complete" And Strings.LCase(GenericADO.DbStr(Me("MyOperator"))) <> "none/today" Then
                If Trim(GenericADO.DbStr(Me("Value1"))) = "" Then
                    Me.SetError("Value 1 must be entered.")
                    Err.FieldName = "Value 1"
                    Return False
                End If

            End If

            Select Case Strings.LCase(GenericADO.DbStr(Me("MyField")))

                Case "admitdate", "dischargedate"
                    ' With "none/today", Value 1 may be blank, so the date test is skipped for it.
                    If Strings.LCase(GenericADO.DbStr(Me("MyOperator"))) <> "none/today" And IsDate(Me("Value1")) = False Then
                        Me.SetError("Value 1 must be a valid date.")
                        Err.FieldName = "Value 1"
                        Return False
                    End If
                    If Trim(GenericADO.DbStr(Me("Value2"))) <> "" Then
                        If IsDate(Me("Value2")) = False Then
                            Me.SetError("Value 2 must be a valid date.")
                            Err.FieldName = "Value 2"
                            Return False
                        Else
                            ' The values are compared as dates, not text, so the order is checked
                            ' chronologically.
                            If GenericADO.DbDate(Me("Value2")) < GenericADO.DbDate(Me("Value1")) Then
                                Me.SetError("Value 2 cannot be less than Value 1 for a range.")
                                Err.FieldName = "Value 2"
                                Return False
                            End If
                        End If
                    End If
                Case "birthweight", "gestationalageweeks", "weight", "admitgestationalage", "admitdayoflife", "currentgestationalage", "dayoflife", "onsetdol", "onsetga", "orderdol", "orderga", "numhours", "maxpercentgt2hrs", "proceduredol", "procedurega", "admitweight", "currentweight", "numhoursconsecutiveo2", "maxpercento2gt2hrs", "numhoursconsecutiveo2gt21"
                    ' For this list of numeric fields, Value 1 must pass IsNumeric whatever the
                    ' operator is.
                    If Not IsNumeric(Me("Value1")) Then
                        Me.SetError("Value 1 must be a number.")
                        Err.FieldName = "Value 1"
                        Return False
                    End If

                    If Trim(GenericADO.DbStr(Me("Value2"))) <> "" Then
                        If Not IsNumeric(Me("Value2")) Then
                            Me.SetError("Value 2 must be a number.")
                            Err.FieldName = "Value 2"
                            Return False
                        Else
                            ' Values are compared as doubles: Value1 "10" with Value2 "5" fails,
                            ' while "5" with "10" passes, and the ends may be equal.
                            If GenericADO.DbDbl(Me("Value2")) < GenericADO.DbDbl(Me("Value1")) Then
                                Me.SetError("Value 2 cannot be less than Value 1 for a range.")
                                Err.FieldName = "Value 2"
                                Return False
                            End If
                        End If
                    End If
                ' Any other field gets no type check on its values.
                Case Else

            End Select
        End If

        ' The 100-character limit is measured after trimming, and it applies to every entry,
        ' AND/OR connectors included.
        If Len(Trim(GenericADO.DbStr(Me("Value2")))) > 100 Then
            Me.SetError("Value 2 cannot exceed 100 characters.")
            Err.FieldName = "Value 2"
            Return False
        End If

        Return True

    End Function

    Public Overrides Function ValidateEntryForDelete() As Boolean

        ' Deleting adds no rules beyond those of the base class.
        If MyBase.ValidateEntryForDelete() = False Then
            Return False
        End If

        Return True

    End Function

    Public Overrides Function Commit() As Boolean

        ' Null values are stored as empty strings, so saved rows hold "" rather than DBNull in
        ' both value columns.
        If IsDBNull(Me("Value1")) = True Then
            Me("Value1") = ""
        End If
        If IsDBNull(Me("Value2")) = True Then
            Me("Value2") = ""
        End If
        Dim MaxKey As Integer

        If Me.IsNewAndUncommited Then
            ' The new key is one more than the current maximum, so a highest key of 41 gives 42,
            ' and the query runs with ICLADO.CnGetTransaction.
            MaxKey = GenericADO.DbInt(ICLADO.ExecScalar("Select max(TaskReminderRuleParameterID) as MaxKey from TaskReminderRuleParameters", ICLADO.CnGetTransaction, False))
            Me("TaskReminderRuleParameterID") = MaxKey + 1
        End If

        ' The base commit's result is returned unchanged, so a failed save still comes back as
        ' False.
        Return MyBase.Commit
    End Function

End Class

End Namespace
