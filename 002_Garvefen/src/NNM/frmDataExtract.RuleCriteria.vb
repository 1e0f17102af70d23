Namespace NNM
Partial Public Class frmDataExtract
    Inherits frmNNMCfgBase

    ''' <summary>
    ''' Builds a SQL predicate from the rule parameter rows stored for the current user's
    ''' organisation and the given extract. ExtractRuleType chooses between the "infant" rule set
    ''' and the "datapoint" rule set; DataExtractDataPointID is read only for "datapoint". The
    ''' result is one of three things: an empty string when no rows exist, a message beginning with
    ''' "ERROR", or the joined predicate text.
    ''' </summary>
    Private Function WhereClause(ByVal DataExtractID As Integer, ByVal ExtractRuleType As String, ByVal DataExtractDataPointID As Integer) As String

        Dim strWhereClause As String = ""
        Dim dt As DataTable = Nothing
        Dim strSQL As String = ""
        ' Holds the single connector that joins every predicate. It stays empty when there is only
        ' one rule row, because no join is then needed.
        Dim strAndOr As String = ""
        Dim strThis As String = ""
        Dim strRule As String = ""

        ' Any ExtractRuleType other than "infant" or "datapoint" leaves strSQL empty before it is
        ' handed to CreateAndFillDt.
        Select Case ExtractRuleType
            Case "infant"
                strSQL = "Select * from DataExtractRuleParameters " & _
                        "where  OrgID = " & SQLStr(CurrentUser.OrgID) & " And DataExtractID = " & DataExtractID & " And ExtractRuleType = 'infant'  order by SortOrder"
            Case "datapoint"
                ' Only this query selects DataPointCodeID from the left-joined
                ' DataExtractDataPoints. The ProblemCodeID branch below reads that column only
                ' when the rule type is "datapoint".
                strSQL = "Select DataExtractRuleParameters.*, DataPointCodeID from DataExtractRuleParameters " & _
                        " left join DataExtractDataPoints on DataExtractRuleParameters.DataExtractDataPointID = DataExtractDataPoints.DataExtractDataPointID " & _
                        "  where  OrgID = " & SQLStr(CurrentUser.OrgID) & " and DataExtractRuleParameters.DataExtractID = " & DataExtractID & " and ExtractRuleType = 'datapoint' " & _
                        " and DataExtractRuleParameters.DataExtractDataPointID = " & DataExtractDataPointID & " order by SortOrder"
        End Select

        ICLADO.CreateAndFillDt(strSQL, dt, Nothing)

        ' No rule rows yields an empty string rather than a predicate.
        If dt.Rows.Count = 0 Then
            strWhereClause = ""
            Return strWhereClause
        End If

        ' With several rows, the last row in SortOrder must be the connector row, whose MyField
        ' holds "and" or "or" in any case. Its text is then used between every pair of predicates.
        ' Example: rows GenderCodeID, BirthWeight, "and" give "(GenderCodeID = x) and (BirthWeight
        ' >= a and BirthWeight <= b)".
        If dt.Rows.Count > 1 Then
            strAndOr = DbStr(dt.Rows(dt.Rows.Count - 1)("MyField"))
            If LCase(strAndOr) <> "or" And LCase(strAndOr) <> "and" Then
                ' The message is returned in place of a predicate, so the returned text starts
                ' with "ERROR" instead of SQL.
                strWhereClause = "ERROR There are multiple rule parameters but no 'and' or 'or' parameter in the rule set. Extract cannot proceed. "
                Return strWhereClause
            End If
        End If

        ' Each row yields one fragment in strThis. The fragment is appended below unless the row
        ' is a connector row.
        For Each dr As DataRow In dt.Rows
            strRule = DbStr(dr("MyField"))
            Select Case strRule
                Case "DiagnosisCodeClassifierID"
                    ' With the "in" operator, Value1 is inserted unformatted, so it must already
                    ' be a parenthesised list such as "(3,7)". Any other operator is treated as
                    ' equality against a single SQLStr-formatted value.
                    If DbStr(dr("MyOperator")) = "in" Then
                        ' The classifier ID is mapped to code values through CodeClassifications
                        ' filtered by CodeType. The outer query's ProblemCodeId column is then
                        ' restricted to those values.
                        strThis = "ProblemCodeId in (select CodeValue from CodeClassifications where CodeType = 'ProblemCodes' and CodeClassifierId in " & DbStr(dr("Value1")) & ")"
                    Else
                        strThis = "ProblemCodeId in (select CodeValue from CodeClassifications where CodeType = 'ProblemCodes' and CodeClassifierId = " & SQLStr(DbStr(dr("Value1"))) & ")"
                    End If
                Case "MedicationCodeClassifierID"
                    If DbStr(dr("MyOperator")) = "in" Then
                        strThis = "MedicationCodeId in (select CodeValue from CodeClassifications where CodeType = 'MedicationCodes' and CodeClassifierId in " & DbStr(dr("Value1")) & ")"
                    Else
                        strThis = "MedicationCodeId in (select CodeValue from CodeClassifications where CodeType = 'MedicationCodes' and CodeClassifierId = " & SQLStr(DbStr(dr("Value1"))) & ")"
                    End If
                Case "ProcedureCodeClassifierID"
                    If DbStr(dr("MyOperator")) = "in" Then
                        strThis = "ProcedureCodeId in (select CodeValue from CodeClassifications where CodeType = 'ProcedureCodes' and CodeClassifierId in " & DbStr(dr("Value1")) & ")"
                    Else
                        strThis = "ProcedureCodeId in (select CodeValue from CodeClassifications where CodeType = 'ProcedureCodes' and CodeClassifierId = " & SQLStr(DbStr(dr("Value1"))) & ")"
                    End If
                Case "AdmitDate" 'datetime
                    ' A "range" row takes Value1 as the inclusive lower bound and Value2 as the
                    ' inclusive upper bound. Both are converted through DbDate, then SQLDate.
                    If DbStr(dr("MyOperator")) = "range" Then
                        strThis = "(PatientID in (select distinct PatientID from InfantAdmits where " & DbStr(dr("MyField")) & " >= " & SQLDate(DbDate(dr("Value1"), True), True) & " and " & DbStr(dr("MyField")) & " <= " & SQLDate(DbDate(dr("Value2"), True), True) & "))"
                    Else
                        ' Any other operator text, such as ">", is placed as-is between the field
                        ' name and the date. MyField itself serves as the column name in
                        ' InfantAdmits.
                        strThis = "(PatientID in (select distinct PatientID from InfantAdmits where " & DbStr(dr("MyField")) & " " & DbStr(dr("MyOperator")) & " " & SQLDate(DbDate(dr("Value1"), True), True) & "))"
                    End If
                Case "DischargeDate" 'datetime
                    ' The operator is lowercased here, so "None/Today" and "RANGE" match as well.
                    Select Case LCase(DbStr(dr("MyOperator")))
                        Case "none/today"
                            ' Selects patients whose stay value is on or after the server's
                            ' current date, with the time part removed, or has no value at all.
                            ' This is the only branch that reads ListInfantHospitalStays instead
                            ' of InfantDischarges.
                            strThis = "(PatientID in (select distinct PatientID from ListInfantHospitalStays where " & DbStr(dr("MyField")) & " >= " & SQLDate(ICLADO.SQLServerDateTime().Date, True) & " or " & DbStr(dr("MyField")) & " is null))"
                        Case "range"
                            strThis = "(PatientID in (select distinct PatientID from InfantDischarges where " & DbStr(dr("MyField")) & " >= " & SQLDate(DbDate(dr("Value1"), True), True) & " and " & DbStr(dr("MyField")) & " <= " & SQLDate(DbDate(dr("Value2"), True), True) & "))"
                        Case Else
                            strThis = "(PatientID in (select distinct PatientID from InfantDischarges where " & DbStr(dr("MyField")) & " " & DbStr(dr("MyOperator")) & " " & SQLDate(DbDate(dr("Value1"), True), True) & "))"
                    End Select
                ' These numeric fields are compared directly on the outer query's own columns. No
                ' subquery is used, and values go through SQLInt.
                Case "GestationalAgeWeeks", "BirthWeight" 'numeric
                    If DbStr(dr("MyOperator")) = "range" Then
                        strThis = "(" & DbStr(dr("MyField")) & " >= " & SQLInt(DbStr(dr("Value1"))) & " and " & DbStr(dr("MyField")) & " <= " & SQLInt(DbStr(dr("Value2"))) & ")"
                    Else
                        strThis = "(" & DbStr(dr("MyField")) & " " & DbStr(dr("MyOperator")) & " " & SQLInt(DbStr(dr("Value1"))) & ")"
                    End If
                Case "DischargeDispositionCodeID" 'number
                    If DbStr(dr("MyOperator")) = "in" Then
                        ' For these code-ID rules, "in" keeps Value1 as a raw list. Otherwise
                        ' Value1 is formatted by SQLStr and compared with the stored operator.
                        strThis = "(PatientID in (select distinct PatientID from InfantDischarges where " & DbStr(dr("MyField")) & " " & DbStr(dr("MyOperator")) & " " & DbStr(dr("Value1")) & "))"
                    Else
                        strThis = "(PatientID in (select distinct PatientID from InfantDischarges where " & DbStr(dr("MyField")) & " " & DbStr(dr("MyOperator")) & " " & SQLStr(DbStr(dr("Value1"))) & "))"
                    End If

                Case "GenderCodeID" 'number
                    If DbStr(dr("MyOperator")) = "in" Then
                        ' GenderCodeID, like the numeric fields, filters a column of the outer
                        ' query directly.
                        strThis = "(" & DbStr(dr("MyField")) & " " & DbStr(dr("MyOperator")) & " " & DbStr(dr("Value1")) & ")"
                    Else
                        strThis = "(" & DbStr(dr("MyField")) & " " & DbStr(dr("MyOperator")) & " " & SQLStr(DbStr(dr("Value1"))) & ")"
                    End If
                Case "InfantClassifierID"
                    If DbStr(dr("MyOperator")) = "in" Then
                        ' Infant classifiers map to patient IDs, so the CodeClassifications values
                        ' restrict PatientID itself.
                        strThis = "PatientID in (select CodeValue from CodeClassifications where CodeType = 'Infants' and CodeClassifierId in " & DbStr(dr("Value1")) & ")"
                    Else
                        strThis = "PatientID in (select CodeValue from CodeClassifications where CodeType = 'Infants' and CodeClassifierId = " & SQLStr(DbStr(dr("Value1"))) & ")"
                    End If

                Case "GeneralMedicationID" 'list

                    If DbStr(dr("MyOperator")) = "in" Then
                        ' Matches patients with any ordered medication satisfying the condition on
                        ' ListInfantMedicationsOrdered.
                        strThis = "(PatientID in (select distinct PatientID from ListInfantMedicationsOrdered where " & DbStr(dr("MyField")) & " " & DbStr(dr("MyOperator")) & " " & DbStr(dr("Value1")) & "))"
                    Else
                        strThis = "(PatientID in (select distinct PatientID from ListInfantMedicationsOrdered where " & DbStr(dr("MyField")) & " " & DbStr(dr("MyOperator")) & " " & SQLStr(DbStr(dr("Value1"))) & "))"
                    End If

                Case "MedicationCodeID" 'number
                    If DbStr(dr("MyOperator")) = "in" Then
                        strThis = "(PatientID in (select distinct PatientID from InfantMedications where " & DbStr(dr("MyField")) & " " & DbStr(dr("MyOperator")) & " " & DbStr(dr("Value1")) & "))"
                    Else
                        strThis = "(PatientID in (select distinct PatientID from InfantMedications where " & DbStr(dr("MyField")) & " " & DbStr(dr("MyOperator")) & " " & SQLStr(DbStr(dr("Value1"))) & "))"
                    End If
                ' Maternal risk and medication tables are keyed by pregnancy. The left join to
                ' infants turns a matching pregnancy into the PatientIDs of its infants.
                Case "MaternalRiskFactorsID" 'list
                    If DbStr(dr("MyOperator")) = "in" Then
                        strThis = "(PatientID In (Select distinct PatientID from infmaternalrisks left join infants On infants.pregnancyid = infmaternalrisks.pregnancyid where " & DbStr(dr("MyField")) & " " & DbStr(dr("MyOperator")) & " " & DbStr(dr("Value1")) & "))"
                    Else
                        strThis = "(PatientID In (Select distinct PatientID from infmaternalrisks left join infants On infants.pregnancyid = infmaternalrisks.pregnancyid where " & DbStr(dr("MyField")) & " " & DbStr(dr("MyOperator")) & " " & SQLStr(DbStr(dr("Value1"))) & "))"
                    End If
                Case "MaternalRiskClassifierID"
                    If DbStr(dr("MyOperator")) = "in" Then
                        ' Restricts the outer query's MaternalRiskFactorsID column to the codes in
                        ' the chosen classifier, rather than filtering by patient.
                        strThis = "MaternalRiskFactorsID in (select CodeValue from CodeClassifications where CodeType = 'MaternalRiskFactors' and CodeClassifierId in " & DbStr(dr("Value1")) & ")"
                    Else
                        strThis = "MaternalRiskFactorsID in (select CodeValue from CodeClassifications where CodeType = 'MaternalRiskFactors' and CodeClassifierId = " & SQLStr(DbStr(dr("Value1"))) & ")"
                    End If
                Case "MaternalMedicationId"
                    If DbStr(dr("MyOperator")) = "in" Then
                        strThis = "(PatientID in (select distinct PatientID from infmaternalmeds left join infants on infants.pregnancyid = infmaternalmeds.pregnancyid where " & DbStr(dr("MyField")) & " " & DbStr(dr("MyOperator")) & " " & DbStr(dr("Value1")) & "))"
                    Else
                        strThis = "(PatientID in (select distinct PatientID from infmaternalmeds left join infants on infants.pregnancyid = infmaternalmeds.pregnancyid where " & DbStr(dr("MyField")) & " " & DbStr(dr("MyOperator")) & " " & SQLStr(DbStr(dr("Value1"))) & "))"

                    End If
                Case "MaternalMedicationClassifierID"
                    If DbStr(dr("MyOperator")) = "in" Then
                        ' Restricts the outer query's MaternalMedicationID column the same way,
                        ' using the 'MaternalMedications' code type.
                        strThis = "MaternalMedicationID in (select CodeValue from CodeClassifications where CodeType = 'MaternalMedications' and CodeClassifierId in " & DbStr(dr("Value1")) & ")"
                    Else
                        strThis = "MaternalMedicationID in (select CodeValue from CodeClassifications where CodeType = 'MaternalMedications' and CodeClassifierId = " & SQLStr(DbStr(dr("Value1"))) & ")"
                    End If
                ' The predicate for ProblemCodeID depends on the rule type and, for "datapoint",
                ' on the data point's code.
                Case "ProblemCodeID" 'array (in types only)
                    Select Case ExtractRuleType
                        Case "infant"
                            If DbStr(dr("MyOperator")) = "in" Then
                                strThis = "(PatientID in (select distinct PatientID from InfantProblems where " & DbStr(dr("MyField")) & " " & DbStr(dr("MyOperator")) & " " & DbStr(dr("Value1")) & "))"
                            Else
                                strThis = "(PatientID in (select distinct PatientID from InfantProblems where " & DbStr(dr("MyField")) & " " & DbStr(dr("MyOperator")) & " " & SQLStr(DbStr(dr("Value1"))) & "))"
                            End If
                        Case "datapoint"
                            ' "diag" matches patients through InfantProblems, just as the infant
                            ' rule does. "diagonsetdol" filters a column of the outer query
                            ' directly. Any other code sets no new fragment for this row.
                            Select Case LCase(DbStr(dr("DataPointCodeID")))
                                Case "diag"
                                    If DbStr(dr("MyOperator")) = "in" Then
                                        strThis = "(PatientID in (select distinct PatientID from InfantProblems where " & DbStr(dr("MyField")) & " " & DbStr(dr("MyOperator")) & " " & DbStr(dr("Value1")) & "))"
                                    Else
                                        strThis = "(PatientID in (select distinct PatientID from InfantProblems where " & DbStr(dr("MyField")) & " " & DbStr(dr("MyOperator")) & " " & SQLStr(DbStr(dr("Value1"))) & "))"
                                    End If
                                Case "diagonsetdol" 'date calculated in a query
                                    If DbStr(dr("MyOperator")) = "in" Then
                                        ' The field is expected to be a computed column of the
                                        ' outer query, so no patient subquery is used.
                                        strThis = "(" & DbStr(dr("MyField")) & " " & DbStr(dr("MyOperator")) & " " & DbStr(dr("Value1")) & ")"
                                    Else
                                        strThis = "(" & DbStr(dr("MyField")) & " " & DbStr(dr("MyOperator")) & " " & SQLStr(DbStr(dr("Value1"))) & ")"
                                    End If
                            End Select
                    End Select
                Case "ProcedureCodeID" 'number
                    If DbStr(dr("MyOperator")) = "in" Then
                        ' Matches patients with at least one InfantProcedures row meeting the
                        ' condition.
                        strThis = "(PatientID in (select distinct PatientID from InfantProcedures where " & DbStr(dr("MyField")) & " " & DbStr(dr("MyOperator")) & " " & DbStr(dr("Value1")) & "))"
                    Else
                        strThis = "(PatientID in (select distinct PatientID from InfantProcedures where " & DbStr(dr("MyField")) & " " & DbStr(dr("MyOperator")) & " " & SQLStr(DbStr(dr("Value1"))) & "))"
                    End If
            End Select

            ' A connector row contributes only the strAndOr value read earlier and adds no
            ' fragment. Because only the last row's connector is used, an "and" or "or" row placed
            ' elsewhere has no effect.
            If LCase(DbStr(dr("MyField"))) = "or" Or LCase(DbStr(dr("MyField"))) = "and" Then
            Else
                ' The first fragment stands alone, and each later one is joined with the single
                ' connector. The result is a flat chain, so "and" and "or" cannot be mixed within
                ' one rule set.
                If strWhereClause = "" Then
                    strWhereClause = strThis
                Else
                    strWhereClause = strWhereClause & " " & strAndOr & " " & strThis
                End If
            End If

        Next dr

        ' Multiple fragments are returned without an enclosing parenthesis, so the caller decides
        ' how the text is combined with its own conditions.
        Return strWhereClause

    End Function

End Class
End Namespace
