' Models one nursing flowsheet code row inside a code list, where the list's TableModifier becomes
' the row's CodeType and picks which list-specific rules apply. New rows get defaults when
' constructed. ValidateEntryForCommit runs the base checks, then uniqueness checks on the code and
' description, limits on editing saved rows, and, for deactivations on the tempenv list, lookups
' in reminder and patient-education rule parameters. ValidateEntryForDelete looks for references
' in flowsheet tables, the lab interface translations and the data extract translations. Commit
' and Delete join a transaction already open on the connection or open and finish their own,
' clearing blood gas interface translations before calling the base class.
Imports System.Text
Imports System.Windows.Forms

Namespace NNM
Public Class mdlFlowsheetCodeListEntry
    Inherits mdlListEntryBase

    ''' <summary>
    ''' Defaults are applied only to rows that are new and uncommitted, so rows loaded from the
    ''' database keep their stored CodeType, flags and sort order.
    ''' </summary>
    Public Sub New(ByVal List As clsListBase, ByVal DrEntry As DataRow)
        MyBase.New(List, DrEntry)
        Me._list = List

        If IsNewAndUncommited Then
            SetDefaultValues()
        End If

    End Sub
    ''' <summary>
    ''' Each check that fails calls SetError and returns False at once, so only the first problem is
    ''' reported. Base validation runs first, and an entry with no changes skips every check below
    ''' and returns True.
    ''' </summary>
    Public Overrides Function ValidateEntryForCommit() As Boolean
        If MyBase.ValidateEntryForCommit Then
            If HasChanges Then
                ' Both calls go to the overridden Validate_FieldIsUnique below, which checks the
                ' rows already loaded in the list first and then the database. The code is checked
                ' before the description.
                If Not Validate_FieldIsUnique("Nursing Flowsheet Code", "code", "code") Then
                    Return False
                End If
                If Not Validate_FieldIsUnique("Nursing Flowsheet Code", "CodeDescription", "Description") Then
                    Return False
                End If
                ' A comma anywhere in the code fails the save. For example "HR,1" is rejected and
                ' "HR1" passes.
                If Me.FieldStr("Code").Contains(",") Then
                    SetError("Invalid Character", "A comma is not allowed in a code.")
                    Return False
                End If
                ' For saved rows the code is compared with the value loaded from the database, so
                ' a code can only be set while the row is new.
                If Not IsNewAndUncommited Then
                    If FieldStr("Code") <> OriginalFieldValueStr("Code") Then
                        Dim Err = New ErrBase("", "You are not allowed to change the code of an existing item.", "Code", False)
                        SetError(Err)
                        Return False
                    End If
                    If FieldStr("CodeDescription") <> OriginalFieldValueStr("CodeDescription") Then
                        ' Descriptions on the BloodProducts list are locked outright. On other
                        ' lists the user is asked to confirm, and only a No answer cancels; any
                        ' other answer lets the save go on.
                        If List.TableModifier = "BloodProducts" Then
                            Dim Err = New ErrBase("", "You are not allowed to change the description of this item.", "CodeDescription", False)
                            SetError(Err)
                            Return False
                        End If
                        If Me.InquirePrompt("WARNING:  If you change the description of the item it may cause problems when analyzing past results.  Do you want to continue anyway?", "", MessageBoxButtons.YesNo, DialogResult.None) = DialogResult.No Then
                            Dim Err = New ErrBase("", "Save Canceled.", "CodeDescription", False)
                            SetError(Err)
                            Return False
                        End If
                    End If
                End If

                ' Runs for a saved row whose Active flag is false on the tempenv list (the name is
                ' compared case-insensitively). It does not check the original Active value, so a
                ' row that was already inactive is checked again whenever it is saved with
                ' changes.
                If Not IsNewAndUncommited AndAlso Not FieldBool("Active") AndAlso List.TableModifier.ToLower = "tempenv" Then
                    Dim NoSave As Boolean = False
                    Dim RuleDesc As String = ""
                    Dim dt As DataTable = Nothing
                    ' Fetches every reminder rule parameter on the tempenvid or environment fields
                    ' whose value1 is not null or empty, together with its rule description.
                    Dim sbSql = New StringBuilder
                    sbSql.AppendLine(" SELECT TaskReminderRules.RuleDescription, ")
                    sbSql.AppendLine("        TaskReminderRuleParameters.value1 ")
                    sbSql.AppendLine(" FROM   TaskReminderRuleParameters ")
                    sbSql.AppendLine("        INNER JOIN TaskReminderRules ")
                    sbSql.AppendLine("                ON TaskReminderRules.OrgID = TaskReminderRuleParameters.OrgID ")
                    sbSql.AppendLine("                   AND TaskReminderRules.TaskReminderRuleID = TaskReminderRuleParameters.TaskReminderRuleID ")
                    sbSql.AppendLine(" WHERE  NOT ( Value1 IS NULL ")
                    sbSql.AppendLine("               OR Value1 = '' ) ")
                    sbSql.AppendLine("        AND TaskReminderRuleParameters.MyField IN ( 'tempenvid', 'environment' )  ")
                    ICLADO.CreateAndFillDt(sbSql.ToString, dt, ICLADO.CnGetTransaction)
                    For Each drRule As DataRow In dt.Rows
                        ' value1 is read as a comma-separated list of IDs that may be wrapped in
                        ' parentheses. Brackets and spaces are removed before splitting, so "(12,
                        ' 7)" becomes "12,7" and then "12" and "7". Each item is compared as text
                        ' with this row's NursingFlowsheetCodeID, so 7 matches "7" but not "17".
                        Dim sValue As String = GenericADO.DbStr(drRule("value1")).Replace("(", "").Replace(")", "").Replace(" ", "")
                        If Not sValue = "" Then
                            Dim arRule() As String = sValue.Split(","c)
                            For Each itm In arRule
                                If itm = Me.FieldStr("NursingFlowsheetCodeID") Then
                                    RuleDesc = GenericADO.DbStr(drRule("RuleDescription"))
                                    NoSave = True
                                    ' Exit For only leaves the inner loop over IDs. The NoSave
                                    ' test below then leaves the rule loop, so RuleDesc names the
                                    ' first rule that matched.
                                    Exit For
                                End If
                            Next
                            If NoSave Then
                                Exit For
                            End If
                        End If
                    Next
                    If NoSave Then
                        Dim Err = New ErrBase("", "This item cannot be set to inactive because it is used in a Reminder Rule Generation parameter (" & RuleDesc & ").", "Active", False)
                        SetError(Err)
                        Return False
                    End If

                    ' Repeats the same parsing against patient resource rule parameters. NoSave is
                    ' still False here, because a match in the reminder rules has already
                    ' returned.
                    Dim sbSqlPtR = New StringBuilder
                    sbSqlPtR.AppendLine(" SELECT PatientResources.ResourceDescription, ")
                    sbSqlPtR.AppendLine("        PatientResourceParmRules.value1 ")
                    sbSqlPtR.AppendLine(" FROM   PatientResourceParmRules ")
                    sbSqlPtR.AppendLine("        INNER JOIN PatientResources ")
                    sbSqlPtR.AppendLine("                ON PatientResources.OrgID = PatientResourceParmRules.OrgID ")
                    sbSqlPtR.AppendLine("                   AND PatientResources.PatientResourceRuleID = PatientResourceParmRules.PatientResourceRuleID ")
                    sbSqlPtR.AppendLine(" WHERE  NOT ( Value1 IS NULL ")
                    sbSqlPtR.AppendLine("               OR Value1 = '' ) ")
                    sbSqlPtR.AppendLine("        AND PatientResourceParmRules.MyField IN ( 'tempenvid', 'environment' )  ")
                    ' dt is passed to the same fill call again and receives the patient resource
                    ' rows.
                    ICLADO.CreateAndFillDt(sbSqlPtR.ToString, dt, ICLADO.CnGetTransaction)
                    For Each drRule As DataRow In dt.Rows
                        Dim sValue As String = GenericADO.DbStr(drRule("value1")).Replace("(", "").Replace(")", "").Replace(" ", "")
                        If Not sValue = "" Then
                            Dim arRule() As String = sValue.Split(","c)
                            For Each itm In arRule
                                If itm = Me.FieldStr("NursingFlowsheetCodeID") Then
                                    RuleDesc = GenericADO.DbStr(drRule("ResourceDescription"))
                                    NoSave = True
                                    Exit For
                                End If
                            Next
                            If NoSave Then
                                Exit For
                            End If
                        End If
                    Next
                    If NoSave Then
                        Dim Err = New ErrBase("", "This item cannot be set to inactive because it is used in a Patient Education Resource Rule parameter (" & RuleDesc & ").", "Active", False)
                        SetError(Err)
                        Return False
                    End If
                End If
            End If
            Return True
        Else
            Return False
        End If
    End Function
    Protected Overrides Function Validate_InactiveNotAllowed() As Boolean
        ' Blocks only a change from active to inactive, measured against the originally loaded
        ' Active value, and only on rows flagged InactiveNotAllowed. Saving a row that was already
        ' inactive passes.
        If FieldBool("InactiveNotAllowed") AndAlso Me.FieldBool("Active") = False AndAlso OriginalFieldValueBool("Active") = True Then
            Select Case List.TableModifier.ToLower
                Case "o2deliverymode"
                    ' The o2deliverymode list is the one exception: deactivation is allowed there
                    ' when the NursingFlowSheetEnabled config item is on. On every other list a
                    ' flagged row can never be deactivated.
                    If NNMConfigItem("NursingFlowSheetEnabled") Then
                        Return True
                    Else
                        Dim Err = New ErrBase("", "This item cannot be set to inactive because it is used in reporting.", "Active", False)
                        SetError(Err)
                        Return False
                    End If
                Case Else
                    Dim Err = New ErrBase("", "This item cannot be set to inactive because it is used in reporting.", "Active", False)
                    SetError(Err)
                    Return False
            End Select
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Works in two phases. First it scans the rows already loaded in this list's DataTable,
    ''' skipping this entry's own row. Then it queries the database for saved rows of the same
    ''' CodeType. Strings are compared trimmed and case-insensitively; other types are compared with
    ''' Equals.
    ''' </summary>
    Public Overrides Function Validate_FieldIsUnique(ByVal ModelDesc As String, ByVal FieldName As String, ByVal FieldDesc As String) As Boolean
        ' Both messages are built up front. LclError2 is used when the code clashes with a
        ' deactivated entry that has the same description.
        Dim LclError = New ErrBase("Error Message", "The " & FieldDesc & " of " & GenericADO.SQLStr(Me(FieldName)) & " is already in use on this list.", FieldName, False)
        Dim LclError2 = New ErrBase("Error Message", GenericADO.SQLStr(Me(FieldName)) & " is already in use on this list by a deactivated code but the description is the same.", FieldName, False)
        Dim dbConcurrenceProblem As Boolean = False
        Dim ThisVal = Me(FieldName)
        Dim ThisType = ThisVal.GetType

        For Each OtherRow As DataRow In DataTable.Rows
            If OtherRow Is DrEntry Then
                Continue For
            End If
            Dim OtherVal = OtherRow(FieldName)
            If ThisType Is GetType(String) Then
                If String.Compare(ThisVal.ToString.Trim, OtherVal.ToString.Trim, True) = 0 Then
                    ' Code clashes follow their own rules. A clash with an active row always
                    ' fails. When a saved entry is being reactivated (Active now true, originally
                    ' false), the message says to deactivate the other entry first.
                    If FieldName.ToLower = "code" Then
                        If DbBool(OtherRow("active")) Then
                            If Not IsNewAndUncommited Then
                                If FieldBool("active") And Not OriginalFieldValueBool("active") Then
                                    SetError("Error Message", GenericADO.SQLStr(Me(FieldName)) & " is already in use on this list by an active code.  You must deactivate the other entry before you can reactivate this one.", "active")
                                Else
                                    SetError(LclError)
                                End If
                                Return False
                            Else
                                SetError(LclError)
                                Return False
                            End If
                        Else
                            ' A clash with an inactive row fails only when the descriptions also
                            ' match, ignoring case but not spaces. For example, an inactive "HR" /
                            ' "Heart rate" blocks a new "HR" / "heart rate", but a new "HR" /
                            ' "Hourly rate" passes, so retired codes can be reused with a new
                            ' meaning.
                            If DbStr(OtherRow("CodeDescription")).ToLower <> FieldStr("CodeDescription").ToLower Then
                                Continue For
                            End If
                            SetError(LclError2)
                            Return False
                        End If
                    Else
                        SetError(LclError)
                        Return False
                    End If
                End If
            Else
                ' Non-string values use boxed Equals, so both the type and the value must match. A
                ' boxed Integer 5 does not equal a boxed Long 5.
                If ThisVal.Equals(OtherVal) Then
                    SetError(LclError)
                    Return False
                End If
            End If
        Next
        ' Catches active rows in the same CodeType that exist in the database but not in the
        ' loaded DataTable. Saved entries exclude their own ID. Here matching follows the database
        ' collation on the untrimmed value, and a hit flags the error as a concurrency problem.
        If EnsureCnOpen(Connection) Then
            Dim q As String = "SELECT TOP 1 'found' FROM " & TableName & " WHERE " & FieldName & " = " & GenericADO.SQLStr(Me(FieldName)) & " AND CodeType = " & SQLStr(Me.List.TableModifier) & " AND Active = 1"
            If Not IsNewAndUncommited Then
                q &= " AND NursingFlowsheetCodeID <> " & SQLInt(Me("NursingFlowsheetCodeID"))
            End If
            If ExecScalar(Connection, q) IsNot Nothing Then
                dbConcurrenceProblem = True
            End If
        End If
        If dbConcurrenceProblem Then
            LclError.ConcurrencyProblem = True
            SetError(LclError)
            Return False
        Else
            If FieldName.ToLower = "code" Then
                If EnsureCnOpen(Connection) Then
                    ' The database version of the inactive-row rule: it looks for a deactivated
                    ' row with the same code and the same description. It runs only for the code
                    ' field and only if the active-row query found nothing.
                    Dim q As String = "SELECT TOP 1 'found' FROM " & TableName & " WHERE " & FieldName & " = " & GenericADO.SQLStr(Me(FieldName)) & " AND CodeType = " & SQLStr(Me.List.TableModifier) & " AND (Active = 0 and CodeDescription = " & SQLStr(Me("CodeDescription")) & ")"
                    If Not IsNewAndUncommited Then
                        q &= " AND NursingFlowsheetCodeID <> " & SQLInt(Me("NursingFlowsheetCodeID"))
                    End If
                    If ExecScalar(Connection, q) IsNot Nothing Then
                        dbConcurrenceProblem = True
                    End If
                End If
                If dbConcurrenceProblem Then
                    LclError2.ConcurrencyProblem = True
                    SetError(LclError2)
                    Return False
                End If
            End If
        End If
        Return True
    End Function
    Public Overrides Function ValidateEntryForDelete() As Boolean
        ' Base checks run first, then the DeleteNotAllowed flag. Reference checks run only for
        ' saved rows, because an unsaved row's ID cannot yet be used anywhere.
        If MyBase.ValidateEntryForDelete() Then
            If FieldBool("DeleteNotAllowed") Then
                Dim Err As New ErrBase("", "This item cannot be deleted because it is used in reporting.", "", False)
                SetError(Err)
                Return False
            Else
                If Not IsNewAndUncommited = True Then
                    'Check the column descriptions table ensure it is not used on any of the neonatal tables of type 3 (Nursing Flowsheets)
                    Dim sbSql As New StringBuilder
                    ' Lists the columns that the current org's column descriptions mark as Nursing
                    ' Flowsheet list columns for this CodeType. Each such column's
                    ' Internal-prefixed counterpart holds a single code ID.
                    sbSql.AppendLine(" SELECT NNMTableName, ")
                    sbSql.AppendLine("        NNMColumnName ")
                    sbSql.AppendLine(" FROM   [NNMColumnDescriptions] ")
                    sbSql.AppendLine(" WHERE  FlowsheetListCode = " & GenericADO.SQLStr(Me.FieldStr("CodeType")))
                    sbSql.AppendLine("        AND OrgID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID))
                    sbSql.AppendLine("        AND [Type] = " & FlowsheetLib.FlowsheetColDescType.NursingFlowsheetList)
                    Dim dtColDesc As DataTable = Nothing
                    ICLADO.CreateAndFillDt(sbSql.ToString, dtColDesc, ICLADO.CnGetTransaction)
                    ' {0} is the table, {1} the column name after the Internal prefix, and {2}
                    ' this row's ID as text. Only an exact match counts.
                    Const sqlExistsFormat As String = "select top 1 1 from [{0}] where [Internal{1}] = '{2}'"
                    For Each drColDesc As DataRow In dtColDesc.Rows
                        Dim sqlExists = String.Format(sqlExistsFormat, GenericADO.DbStr(drColDesc("NNMTableName")), GenericADO.DbStr(drColDesc("NNMColumnName")), Me.FieldInt("NursingFlowSheetCodeID"))
                        If GenericADO.DbBool(ICLADO.ExecScalar(sqlExists, ICLADO.CnGetTransaction)) Then
                            Dim Err As New ErrBase("", "This item cannot be deleted because it is used in the " & GenericADO.DbStr(drColDesc("NNMTableName")) & " table. ")
                            SetError(Err)
                            Return False
                        End If
                    Next

                    'Check the column descriptions table ensure it is not used on any of the Nursing Flowsheet tables.
                    sbSql = New StringBuilder
                    sbSql.AppendLine(" SELECT DISTINCT NNMTableName, ")
                    sbSql.AppendLine("                 NNMColumnName ")
                    sbSql.AppendLine(" FROM   NNMColumnDescriptions ")
                    sbSql.AppendLine(" WHERE  OrgID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID))
                    sbSql.AppendLine("        AND FlowsheetListCode = " & GenericADO.SQLStr(Me.FieldStr("CodeType")))
                    sbSql.AppendLine("        AND ( ( [TYPE] = " & FlowsheetLib.FlowsheetColDescType.SingleSelection)
                    sbSql.AppendLine("                AND SpecialType = " & FlowsheetLib.FlowsheetColDescSpecialType.NursingFlowsheetSingle & ") ")
                    sbSql.AppendLine("               OR [TYPE] = " & FlowsheetLib.FlowsheetColDescType.MixMatchList & " )")
                    dtColDesc = Nothing
                    ICLADO.CreateAndFillDt(sbSql.ToString, dtColDesc, ICLADO.CnGetTransaction)
                    ' Multi-value columns hold comma-separated IDs. With ID 7, the four patterns
                    ' match "7", "7,12", "3,7,12" or "3, 7,12", and "3,7" or "3, 7". They do not
                    ' match "17,3" or "3,17", because the ID must be preceded by the start of the
                    ' value, a comma or a space.
                    Const sqlExistsFormatMulti = "select top 1 1 from [{0}] where [Internal{1}] = '{2}' OR [Internal{1}] like '{2},%' OR [Internal{1}] like '%[, ]{2},%' OR [Internal{1}] like '%[, ]{2}'"
                    For Each drColDesc As DataRow In dtColDesc.Rows
                        Dim sqlExists = String.Format(sqlExistsFormatMulti, GenericADO.DbStr(drColDesc("NNMTableName")), GenericADO.DbStr(drColDesc("NNMColumnName")), Me.FieldInt("NursingFlowSheetCodeID"))
                        If GenericADO.DbBool(ICLADO.ExecScalar(sqlExists, ICLADO.CnGetTransaction)) Then
                            Dim Err As New ErrBase("", "This item cannot be deleted because it is used in the " & GenericADO.DbStr(drColDesc("NNMTableName")) & " table. ")
                            SetError(Err)
                            Return False
                        End If
                    Next

                    'Check the column descriptions table ensure it is not used on any of the Nursing Flowsheet tables.
                    sbSql = New StringBuilder
                    sbSql.AppendLine(" SELECT DISTINCT NNMTableName, ")
                    sbSql.AppendLine("                 NNMColumnName ")
                    sbSql.AppendLine(" FROM   NNMColumnDescriptions ")
                    sbSql.AppendLine(" WHERE  OrgID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID))
                    sbSql.AppendLine("        AND FlowsheetListCode = " & GenericADO.SQLStr(Me.FieldStr("CodeType")))
                    sbSql.AppendLine("        AND ( [TYPE] = " & FlowsheetLib.FlowsheetColDescType.SingleSelection)
                    sbSql.AppendLine("                AND SpecialType = " & FlowsheetLib.FlowsheetColDescSpecialType.MedTimeSingle & ") ")
                    dtColDesc = Nothing
                    ICLADO.CreateAndFillDt(sbSql.ToString, dtColDesc, ICLADO.CnGetTransaction)
                    ' Same list patterns as above, but for MedTimeSingle columns. These are
                    ' queried on the named column itself, without the Internal prefix.
                    Const sqlExistsFormatMultiTT = "select top 1 1 from [{0}] where [{1}] = '{2}' OR [{1}] like '{2},%' OR [{1}] like '%[, ]{2},%' OR [{1}] like '%[, ]{2}'"
                    For Each drColDesc As DataRow In dtColDesc.Rows
                        Dim sqlExists = String.Format(sqlExistsFormatMultiTT, GenericADO.DbStr(drColDesc("NNMTableName")), GenericADO.DbStr(drColDesc("NNMColumnName")), Me.FieldInt("NursingFlowSheetCodeID"))
                        If GenericADO.DbBool(ICLADO.ExecScalar(sqlExists, ICLADO.CnGetTransaction)) Then
                            Dim Err As New ErrBase("", "This item cannot be deleted because it is used in the " & GenericADO.DbStr(drColDesc("NNMTableName")) & " table. ")
                            SetError(Err)
                            Return False
                        End If
                    Next

                    ' Runs only after every flowsheet table check has passed, so only the first
                    ' blocking reference is reported.
                    If Not Validate_NotUsedInInterface() Then
                        Return False
                    End If

                    Dim dtDataPtTrans As DataTable = Nothing
                    ' Any translation row blocks the delete. The message lists every distinct
                    ' datapointcodeid found, so the user knows which translations to remove.
                    ICLADO.CreateAndFillDt("select distinct datapointcodeid from Datapointtranslations where NursingFlowSheetCodeID = " & Me.FieldInt("NursingFlowSheetCodeID"), dtDataPtTrans, ICLADO.CnGetTransaction)
                    If dtDataPtTrans.Rows.Count > 0 Then
                        Dim ResultMsg As String = ""
                        For Each dr As DataRow In dtDataPtTrans.Rows
                            ResultMsg = CCM(ResultMsg, GenericADO.DbStr(dr("datapointcodeid")), ", ")
                        Next
                        Dim Err As New ErrBase("", "This item cannot be deleted because it is used in the Data Extract Translation for " & ResultMsg & ".  You must remove the translation(s) through the Data Extract feature before you can delete this flowsheet code.")
                        SetError(Err)
                        Return False
                    End If

                    'Note: No action is taken if the flowsheet code is used in the Flowsheet_Columns table
                    'because entries there are custom or special fields from the user's perspective.  Note 
                    'that the EBPPCoreCompetencies table, the Flowsheet_Stats table, and the Flowsheet_Validations
                    'table use the FS Col Desc table in the same manner (through NNMColumnDescriptions)
                    'so we allow custom fields for those tables as well through the designer.
                End If
                Return True
            End If
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Applies only to existing bloodgastype rows when the GarvefenLabs config item is on.
    ''' </summary>
    Protected Function Validate_NotUsedInInterface() As Boolean
        ' All three conditions must hold: the row is saved, the labs config item is on, and the
        ' list is bloodgastype. The row's code is then looked up in the frmBloodGas interface
        ' translations, and the error is attached to the active field.
        If Not IsNewAndUncommited Then
            If GenericADO.DbBool(NNMConfigItem("GarvefenLabs")) Then
                If List.TableModifier.ToLower = "bloodgastype" Then
                    If GenericADO.DbBool(ICLADO.ExecScalar("SELECT TOP 1 1 FROM InterfaceLabNameTrans WHERE LabTable = 'frmBloodGas' AND NeoDataValue = " & GenericADO.SQLStr(Me.FieldStr("code")), ICLADO.CnGetTransaction)) Then
                        Me.SetError("Error Message", "This code cannot be deleted because it is being used on the interface translation table.", "active")
                        Return False
                    End If
                End If
            End If
        End If
        Return True
    End Function
    Public Overrides Function Commit() As Boolean
        ' Common values are set before the transaction starts, so they are applied even if the
        ' commit later fails.
        MyBase.SetCommonValues()
        Dim FinishTrans As Boolean = False
        Dim ConTrans As IDbTransaction = Nothing
        Try
            ' If the connection already carries a transaction, the caller owns it, and this method
            ' neither commits nor rolls it back. Otherwise FinishTrans marks the transaction as
            ' owned here.
            ConTrans = CnGetTransaction(Connection)
            If ConTrans Is Nothing Then
                'We are in control of this transaction
                FinishTrans = True
                ConTrans = CnBeginTransaction(Connection)
            End If
            ' Deactivating a saved blood gas type deletes its interface translations inside the
            ' same transaction. When the transaction is owned here, a failed base commit rolls
            ' that delete back as well. The current code is used, which validation keeps equal to
            ' the stored code.
            If Not IsNewAndUncommited And List.TableModifier.ToLower = "bloodgastype" And Not FieldBool("active") Then
                ExecNonQuery(Connection, ConTrans, "DELETE FROM InterfaceLabNameTrans WHERE LabTable = 'frmBloodGas' AND NeoDataValue = " & SQLStr(FieldStr("code")))
            End If
            ' The base class commits the row using NursingFlowsheetCodeID as the manually assigned
            ' ID field. A False result is rolled back just like an exception.
            If MyBase.CommitEntryWithManualID("NursingFlowsheetCodeID") Then
                If FinishTrans Then
                    ConTrans.Commit()
                End If
                Return True
            Else
                If FinishTrans Then
                    CnRollbackTransaction(Connection)
                End If
                Return False
            End If
        Catch ex As Exception
            If FinishTrans Then
                CnRollbackTransaction(Connection)
            End If
            ' Throw with no argument rethrows the original exception, keeping its stack trace,
            ' after any owned transaction has been rolled back.
            Throw
        End Try
    End Function
    Public Overrides Function Delete() As Boolean
        ' Uses the same transaction ownership rules as Commit.
        Dim FinishTrans As Boolean = False
        Dim ConTrans As IDbTransaction = Nothing
        Try
            ConTrans = CnGetTransaction(Connection)
            If ConTrans Is Nothing Then
                'We are in control of this transaction
                FinishTrans = True
                ConTrans = CnBeginTransaction(Connection)
            End If
            ' Unlike Commit, translations are removed whether or not the row is active. The
            ' original code is used so the delete matches the stored translations even if the code
            ' was edited in memory.
            If Not IsNewAndUncommited And List.TableModifier.ToLower = "bloodgastype" Then
                ExecNonQuery(Connection, ConTrans, "DELETE FROM InterfaceLabNameTrans WHERE LabTable = 'frmBloodGas' AND NeoDataValue = " & SQLStr(OriginalFieldValueStr("code")))
            End If
            If MyBase.Delete Then
                If FinishTrans Then
                    ConTrans.Commit()
                End If
                Return True
            Else
                If FinishTrans Then
                    CnRollbackTransaction(Connection)
                End If
                Return False
            End If
        Catch ex As Exception
            If FinishTrans Then
                CnRollbackTransaction(Connection)
            End If
            Throw
        End Try
    End Function

    Protected Overrides Sub SetDefaultValues()
        ' CodeType comes from the list's TableModifier, which the uniqueness queries filter on.
        ' SortSequence is set to the number of rows currently in the list's DataView; for example,
        ' with four rows showing the new row gets 4.
        FieldStr("CodeType") = List.TableModifier
        FieldBool("WorkingSelectFlag") = False
        FieldBool("DeleteNotAllowed") = False
        FieldBool("InactiveNotAllowed") = False
        FieldInt("SortSequence") = List.DataView.Count
    End Sub
End Class
End Namespace
