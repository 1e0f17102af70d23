' Wraps one row of the DataExtractRuleParameters table, loaded by ID or created blank through
' ModelDataSeed, and checks it before saving. ValidateEntryForCommit runs the base checks first,
' then requires the organization, rule type and field name. For any field other than the AND/OR
' connectors it also checks the operator and the two values by operator and by field kind. Commit
' gives a new row its key and clears the data point for infant rules, then leaves the save to the
' base class.
Imports Garvefen.mdlSetupBase

Namespace NNM
Public Class mdlDataExtractRuleParm
    Inherits mdlSetupBase


    Public Shared Function GetDataExtractRuleParameter(ByVal DataExtractRuleParameterID As Integer) As mdlDataExtractRuleParm
        Dim ds As ModelDataSeed

        ' The ID goes into a where clause; when no row matches, the seed is Nothing and the
        ' function returns Nothing instead of a wrapper.
        ds = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("DataExtractRuleParameters", "DataExtractRuleParameterID = " & GenericADO.SQLStr(DataExtractRuleParameterID), Nothing)

        If IsNothing(ds) Then
            GetDataExtractRuleParameter = Nothing
        Else
            GetDataExtractRuleParameter = New mdlDataExtractRuleParm(ds)
        End If

    End Function

    Public Shared Function CreateDataExtractRuleParameter() As mdlDataExtractRuleParm
        ' The seed is a new, unsaved entry; its key is only filled in by Commit.
        CreateDataExtractRuleParameter = New mdlDataExtractRuleParm(ModelDataSeed.CreateEntrySeed("DataExtractRuleParameters"))
    End Function

    Public Sub New(ByVal DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)
    End Sub

    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()
    End Sub

    Public Overrides Function ValidateEntryForCommit() As Boolean

        ' Base rules run first, and any failed check returns False at once, so only the first
        ' problem is reported.
        If Not MyBase.ValidateEntryForCommit() Then Return False

        If Not Validate_FieldIsRequired("OrgID", "Organization ID") Then Return False
        If Not Validate_FieldIsRequired("extractruletype", "Rule type") Then Return False
        ' The rule type is lowered with LCase, so "DataPoint" and "datapoint" both make the Data
        ' Point ID required.
        If LCase(DbStr(Me("ExtractRuleType"))) = "datapoint" Then
            If Not Validate_FieldIsRequired("dataextractdatapointid", "Data Point ID") Then Return False
        End If
        If Not Validate_FieldIsRequired("myfield", "Field Name") Then Return False
        ' AND and OR act as connectors and skip the operator and value checks. This comparison
        ' does not use LCase, so it must match exactly.
        If DbStr(Me("MyField")) <> "AND" And DbStr(Me("MyField")) <> "OR" Then
            If Not Validate_FieldIsRequired("myoperator", "Operator") Then Return False

            ' The operator sets the Value 2 rule: "range" requires it, "complete" forbids both
            ' values, and any other operator forbids it. For example, "=" with Value 2 of 5 fails
            ' here.
            Select Case LCase(DbStr(Me("MyOperator")))
                Case "range"
                    If Trim(DbStr(Me("Value2"))) = "" Then
                        SetError("If you are entering a range of values you must enter Value 1 and Value 2")
                        Err.FieldName = "Value 2"
                        Return False
                    End If
                Case "complete"
                    If Trim(DbStr(Me("Value1"))) <> "" Then
                        SetError("You can not enter a value for Value 1 or Value 2 if you are checking to see if a general task is complete.")
                        Err.FieldName = "Value 1"
                        Return False
                    ElseIf Trim(DbStr(Me("Value2"))) <> "" Then
                        SetError("You can not enter a value for Value 1 or Value 2 if you are checking to see if a general task is complete.")
                        Err.FieldName = "Value 2"
                        Return False
                    End If
                Case Else
                    If Trim(DbStr(Me("Value2"))) <> "" Then
                        SetError("Value 2 should not be entered.")
                        Err.FieldName = "Value 2"
                        Return False
                    End If
            End Select
            ' Value 1 is needed unless the operator is "complete" or "none/today", which compare
            ' against no entered value.
            If LCase(DbStr(Me("MyOperator"))) <> "complete" And LCase(DbStr(Me("MyOperator"))) <> "none/today" Then
                If Trim(DbStr(Me("Value1"))) = "" Then
                    SetError("Value 1 must be entered.")
                    Err.FieldName = "Value 1"
                    Return False
                End If
            End If

            Select Case LCase(DbStr(Me("MyField")))
                Case "admitdate", "dischargedate"
                    ' For date fields, "none/today" skips the Value 1 date check. A Value 2, which
                    ' only "range" allows, must also be a date no earlier than Value 1.
                    If LCase(DbStr(Me("MyOperator"))) <> "none/today" And Not IsDate(Me("Value1")) Then
                        SetError("Value 1 must be a valid date.")
                        Err.FieldName = "Value 1"
                        Return False
                    End If

                    If Trim(DbStr(Me("Value2"))) <> "" Then
                        If Not IsDate(Me("Value2")) Then
                            SetError("Value 2 must be a valid date.")
                            Err.FieldName = "Value 2"
                            Return False
                        End If

                        If DbDate(Me("Value2")) < DbDate(Me("Value1")) Then
                            SetError("Value 2 cannot be less than Value 1 for a range.")
                            Err.FieldName = "Value 2"
                            Return False
                        End If
                    End If

                Case "birthweight",
                        "gestationalageweeks",
                        "weight",
                        "admitgestationalage",
                        "admitdayoflife",
                        "currentgestationalage",
                        "dayoflife",
                        "onsetdol",
                        "onsetga",
                        "orderdol",
                        "orderga",
                        "numhours",
                        "maxpercentgt2hrs",
                        "proceduredol",
                        "procedurega",
                        "admitweight",
                        "currentweight",
                        "numhoursconsecutiveo2",
                        "maxpercento2gt2hrs",
                        "numhoursconsecutiveo2gt21"

                    ' Numeric fields always need a numeric Value 1, whatever the operator. With
                    ' Value 1 of 10 and Value 2 of 5, the range check below fails.
                    If Not IsNumeric(Me("Value1")) Then
                        SetError("Value 1 must be a number.")
                        Err.FieldName = "Value 1"
                        Return False
                    End If
                    If Trim(DbStr(Me("Value2"))) <> "" Then
                        If Not IsNumeric(Me("Value2")) Then
                            SetError("Value 2 must be a number.")
                            Err.FieldName = "Value 2"
                            Return False
                        End If

                        If DbDbl(Me("Value2")) < DbDbl(Me("Value1")) Then
                            SetError("Value 2 cannot be less than Value 1 for a range.")
                            Err.FieldName = "Value 2"
                            Return False
                        End If
                    End If

            End Select

        End If

        ' The length limit is checked for every rule, including AND/OR connectors that skipped the
        ' checks above.
        If Len(Trim(DbStr(Me("Value2")))) > 100 Then
            SetError("Value 2 cannot exceed 100 characters.")
            Err.FieldName = "Value 2"
            Return False
        End If

        Return True
    End Function

    Public Overrides Function ValidateEntryForDelete() As Boolean
        If Not MyBase.ValidateEntryForDelete() Then Return False

        ' Nothing beyond the base rules blocks a delete.
        Return True
    End Function

    Public Overrides Function Commit() As Boolean
        If Me.IsNewAndUncommited Then
            ' A new row's key is one more than the largest key, read on the current transaction.
            ' With existing keys 3 and 7, the new row gets 8.
            Me("DataExtractRuleParameterID") = DbInt(ICLADO.ExecScalar("Select max(DataExtractRuleParameterID) as MaxKey from DataExtractRuleParameters", ICLADO.CnGetTransaction(), False)) + 1
        End If

        ' Infant rules do not use a data point, so any stored one is cleared before saving. The
        ' match is exact and does not use LCase.
        If DbStr(Me("ExtractRuleType")) = "infant" Then Me("DataExtractDataPointID") = DBNull.Value

        ' The result of the base save is returned unchanged.
        Commit = MyBase.Commit()
    End Function

End Class

End Namespace
