' Validates and saves a quick-admission screen that records an infant, its mother and pregnancy,
' an admission, and two optional flowsheet entries. The bound entity comes from the control
' manager, and the two flowsheet models are looked up from it for the tables NrsVitals1 and
' NrsAssessments. Validate_Patient and Validate_Admission each run their checks in a fixed order
' and stop at the first failure; a failing check focuses the offending control, shows a message
' box and returns False. Commit_InfantAndAdmission writes everything in one transaction and rolls
' it back if any step fails or throws.
Imports Garvefen.Flowsheet

Namespace NNM.QuickAdmit
    Public Class FormLogic
        ''' <summary>
        ''' Used to move focus to a control by its table-qualified field name, and to push values
        ''' this class changes back onto the screen.
        ''' </summary>
        Private Property CtlManager As NNMCtlManager
        Private Property Entity As QuickAdmitData

        ''' <summary>
        ''' Flowsheet models are cached once in SetEntity. Either one may be Nothing; validation and
        ''' commit both skip a model that is Nothing.
        ''' </summary>
        Private Property Vitals1 As mdlFlowsheetVitals1
        Private Property Assess2 As mdlFlowsheet

        ''' <summary>
        ''' Binds to the entity already held by the control manager, so the flowsheet models are
        ''' cached as soon as the object is constructed.
        ''' </summary>
        Public Sub New(ctlManager As NNMCtlManager)
            Me.CtlManager = ctlManager
            SetEntity(Me.CtlManager.Entity)
        End Sub

        ''' <summary>
        ''' Passing the instance already held does nothing. Passing a different instance once one is
        ''' set throws InvalidOperationException. Only the first assignment caches the two flowsheet
        ''' models.
        ''' </summary>
        Public Sub SetEntity(value As QuickAdmitData)
            If Not Entity Is value Then
                If Not Entity Is Nothing Then Throw New System.InvalidOperationException("Entity can not be set more than once.")
                Entity = value
                Vitals1 = Entity.ModelForTable("NrsVitals1")
                Assess2 = Entity.ModelForTable("NrsAssessments")
            End If
        End Sub

        Public Sub SetHiddenFields()
            With Entity.InfantData

                'This is here to update the Auto calculated Mother's Age field, which
                'may not be a displayed field on the screen. This way the calculated
                'mother's age will always be the same as the correct value of the DOB that
                'was entered.
                If Not .motherModel.FieldIsNull("DateOfBirth") Then
                    Dim motherAge As Integer
                    ' Age is measured as of the infant's birth date, not the current date, so it
                    ' stays fixed after admission.
                    motherAge = AgeInYears(GenericADO.DbDate(.motherModel("DateOfBirth")), GenericADO.DbDate(.InfantLiveBirthModel("BirthDate")))
                    .PregnancyDeliveryStatisticsModel("MotherAge") = motherAge
                End If
            End With
        End Sub

        ''' <summary>
        ''' Runs the admission's own commit validation first. The flowsheet entries are checked only
        ''' if that passes.
        ''' </summary>
        Public Function Validate_Admission() As Boolean
            ' The InfantDepartmentStays model is passed to the admission validator alongside the
            ' admission data.
            Dim adl As AdmissionData.AuxilaryDataObj = Entity.ModelForTable("InfantDepartmentStays")

            If Not Entity.AdmissionData.Admission_ValidateForCommit(adl) Then
                ' Focus is moved before the modal message, so the user lands on the field the
                ' error names once it is dismissed.
                CtlManager.FocusCtl(Entity.AdmissionData.Err.TableAndFieldName)
                MsgBox(Entity.AdmissionData.Err.Description, vbCritical, Entity.AdmissionData.Err.Title)
                Return False
            End If

            If Not Validate_Vitals1() Then Return False
            If Not Validate_Assess2() Then Return False

            Return True
        End Function

        ''' <summary>
        ''' Order matters: the GA/EDC check may overwrite gestational age or assigned EDC after
        ''' asking the user, and InfantData.Validate then sees the corrected values.
        ''' </summary>
        Public Function Validate_Patient() As Boolean
            If Not Validate_MeetsIsRequiredCondition() Then Return False
            If Not Validate_CheckStringLengths() Then Return False
            If Not Validate_GA_EDC_LMP() Then Return False

            If Not Entity.InfantData.Validate Then
                CtlManager.FocusCtl(Entity.InfantData.Err.TableAndFieldName)
                MsgBox(Entity.InfantData.Err.Description, vbCritical, Entity.InfantData.Err.Title)
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Performs three checks in turn. First, GA against the LMP calculation. Second, Assigned
        ''' EDC and its Based On field must both be set or both be empty. Third, Assigned EDC
        ''' against the LMP calculation. A mismatch offers OK to overwrite or Cancel to fail.
        ''' </summary>
        Private Function Validate_GA_EDC_LMP() As Boolean
            ' Comparing a Date with Nothing compares it with the default Date, so this runs only
            ' when an LMP date has actually been entered.
            If Entity.FieldStr("InfantLiveBirths.BasisOfGestationalAge") = "LMP" AndAlso Entity.FieldDate("Pregnancies.LastMenstrualPeriodDate") <> Nothing Then
                Dim iTotalDays As Integer = QuickAdmitData.GATotalDaysCalc(Entity.FieldDate("InfantLiveBirths.BirthDate"), Entity.FieldDate("Pregnancies.LastMenstrualPeriodDate"))
                ' Splits total days into weeks and remaining days, e.g. 275 days gives 275 \ 7 =
                ' 39 weeks and 275 Mod 7 = 2 days.
                Dim iWeeks As Integer = iTotalDays \ 7, iDays As Integer = iTotalDays Mod 7
                ' A difference in either the weeks part or the days part triggers the prompt.
                If Entity.FieldInt("InfantLiveBirths.GestationalAgeWeeks") <> iWeeks Or _
                   Entity.FieldInt("InfantLiveBirths.GestationalAgeDaysAdd") <> iDays Then
                    Dim msg As New System.Text.StringBuilder
                    msg.AppendLine("The value entered for Gestational Age is different from the calculated value based on LMP.")
                    msg.AppendLine()
                    msg.AppendLine("Entered Value: {0}")
                    msg.AppendLine("Calculated Value: {1}")
                    msg.AppendLine()
                    msg.AppendLine("Click OK to change the GA to {1} or Cancel to return to the screen.")
                    ' Cancel returns False and leaves the entered GA untouched. OK replaces both
                    ' parts with the calculated values.
                    If MsgBox(String.Format(msg.ToString, NNMMisc.GAWeeksToString(Entity.FieldInt("InfantLiveBirths.GestationalAgeWeeks"), Entity.FieldInt("InfantLiveBirths.GestationalAgeDaysAdd")), NNMMisc.GAWeeksToString(iWeeks, iDays)), vbOKCancel, "Gestational Age Invalid") = vbCancel Then
                        Return False
                    Else
                        Entity.FieldInt("InfantLiveBirths.GestationalAgeWeeks") = iWeeks
                        Entity.FieldInt("InfantLiveBirths.GestationalAgeDaysAdd") = iDays
                        ' The entity fields are written first; SetScreenValue then copies them
                        ' into the visible controls.
                        CtlManager.SetScreenValue("InfantLiveBirths.GestationalAgeWeeks")
                        CtlManager.SetScreenValue("InfantLiveBirths.GestationalAgeDaysAdd")
                    End If
                End If
            End If

            ' An empty Based On with NullDate passes, and so does both filled. Only a mismatched
            ' pair fails, and focus goes to whichever side is missing.
            If Not Entity.FieldStr("Pregnancies.AssignedEDCBasedOn") = "" AndAlso Entity.FieldDate("Pregnancies.AssignedEDC") = NDDateTime.NullDate Then
                MsgBox("Assigned EDC needs a valid date if Assigned EDC Based On was entered.", MsgBoxStyle.OkOnly, "Error")
                CtlManager.FocusCtl("Pregnancies.AssignedEDC")
                Return False
            ElseIf Entity.FieldStr("Pregnancies.AssignedEDCBasedOn") = "" AndAlso Entity.FieldDate("Pregnancies.AssignedEDC") <> NDDateTime.NullDate Then
                MsgBox("Assigned EDC Based On needs to be entered if Assigned EDC was entered.", MsgBoxStyle.OkOnly, "Error")
                CtlManager.FocusCtl("Pregnancies.AssignedEDCBasedOn")
                Return False
            End If

            ' Runs only when EDC is declared as based on LMP and an LMP date exists. The
            ' calculated EDC then replaces the entered one if the user confirms.
            If Entity.FieldStr("Pregnancies.AssignedEDCBasedOn") = "LMP" AndAlso Entity.FieldDate("Pregnancies.LastMenstrualPeriodDate") <> Nothing Then

                Dim EDC As Date = QuickAdmitData.EDCDateCalc(Entity.FieldDate("Pregnancies.LastMenstrualPeriodDate"))

                If Entity.FieldDate("Pregnancies.AssignedEDC") <> EDC Then

                    Dim msg As New System.Text.StringBuilder
                    msg.AppendLine("The value entered for Assigned EDC is different from the calculated value based on LMP.")
                    msg.AppendLine()
                    msg.AppendLine("Entered Value: {0}")
                    msg.AppendLine("Calculated Value: {1}")
                    msg.AppendLine()
                    msg.AppendLine("Click OK to change the Assigned EDC to {1} or Cancel to return to the screen.")
                    ' Both dates are shown in ISO format so the user can compare them directly.
                    If MsgBox(String.Format(msg.ToString, ToStrISODateFmt(Entity.FieldDate("Pregnancies.AssignedEDC")), ToStrISODateFmt(EDC)), vbOKCancel, "Assigned EDC Invalid") = vbCancel Then
                        Return False
                    Else
                        Entity.FieldDate("Pregnancies.AssignedEDC") = EDC
                        CtlManager.SetScreenValue("Pregnancies.AssignedEDC")
                    End If

                End If

            End If

            Return True
        End Function

        ''' <summary>
        ''' Walks every field definition and fails on the first required one that is unfilled.
        ''' Simple fields are read directly; fields with ComplexDataEntry delegate the decision to
        ''' that object.
        ''' </summary>
        Private Function Validate_MeetsIsRequiredCondition() As Boolean
            For Each fld As FieldDef In FieldDefinitions.Items
                If fld.IsRequired Then
                    Dim evalFN As String = Nothing

                    If fld.ComplexDataEntry Is Nothing Then
                        Dim FieldName As String = fld.TableColumnName
                        ' A simple field passes if it is non-null and either not a string or a
                        ' non-empty string. So a numeric 0 passes, while an empty string fails.
                        If Not Entity.FieldIsNull(FieldName) AndAlso (Not TypeOf Entity.Field(FieldName) Is String OrElse Entity.FieldStr(FieldName).Length <> 0) Then Continue For

                        ' A field not selected in the configuration is not on the screen, so the
                        ' message tells the user to add it to the setup instead of filling it in.
                        If QuickAdmitConfig.SelectedFieldsAsArray.Contains(fld.FieldName) Then
                            MsgBox(fld.Description & " is required.", vbOKOnly, "Error Message")
                            CtlManager.FocusCtl(FieldName)

                        Else
                            MsgBox(fld.Description & " is required but is not a selected field within the Quick Admission Setup." & vbCrLf & "Please add the field to the Quick Admission configuration to continue.", vbOKOnly, "Error Message")
                            CtlManager.FocusCtl(FieldName)
                        End If
                        Return False
                    End If

                    ' Focus goes to evalFN as it stands after MeetsIsRequiredCondition returns,
                    ' not to the definition's own column.
                    If Not fld.ComplexDataEntry.MeetsIsRequiredCondition(Entity, evalFN) Then
                        If QuickAdmitConfig.SelectedFieldsAsArray.Contains(fld.FieldName) Then
                            MsgBox(fld.Description & " is required.", vbOKOnly, "Error Message")
                            CtlManager.FocusCtl(evalFN)

                        Else
                            MsgBox(fld.Description & " is required but is not a selected field within the Quick Admission Setup." & vbCrLf & "Please add the field to the Quick Admission configuration to continue.", vbOKOnly, "Error Message")
                            CtlManager.FocusCtl(evalFN)
                        End If
                        Return False
                    End If

                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' Checks only non-null Text columns. A MaxTextLength of zero or less means no limit. With
        ''' maxLen 50, a 51-character value fails and a 50-character value passes.
        ''' </summary>
        Private Function Validate_CheckStringLengths() As Boolean
            For Each fld As FieldDef In FieldDefinitions.Items
                If fld.ColumnDescription Is Nothing OrElse fld.ColumnDescription.Type <> modFlowsheetEnums.GridColumnType.Text OrElse Entity.FieldIsNull(fld.TableColumnName) Then Continue For
                Dim maxLen As Integer = fld.ColumnDescription.FieldInt("MaxTextLength")
                If maxLen <= 0 Then Continue For
                Dim s As String = Entity.FieldStr(fld.TableColumnName)
                If s.Length > maxLen Then
                    MsgBox(fld.Description & " must be less than " & maxLen & " characters long.", vbOKOnly, "Error Message")
                    CtlManager.FocusCtl(fld.TableColumnName)
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' Thin wrappers so Validate_Admission reads as a sequence of named steps.
        ''' </summary>
        Private Function Validate_Vitals1() As Boolean
            If Not Validate_FlowsheetRecord(Vitals1) Then Return False
            Return True
        End Function

        Private Function Validate_Assess2() As Boolean
            If Not Validate_FlowsheetRecord(Assess2) Then Return False
            Return True
        End Function
        ''' <summary>
        ''' A Nothing model passes. With both date and time set, the model's own commit validation
        ''' decides. With only one set, the missing half is reported. With neither set, no other
        ''' value belonging to this table may be entered.
        ''' </summary>
        Private Function Validate_FlowsheetRecord(FlowsheetEntry As mdlFlowsheet) As Boolean
            If FlowsheetEntry IsNot Nothing Then
                Dim hasDate As Boolean = Not FlowsheetEntry.FieldIsNull("DataDate")
                Dim hasTime As Boolean = Not FlowsheetEntry.FieldIsNull("DataTime")

                If hasDate And hasTime Then
                    If Not FlowsheetEntry.ValidateEntryForCommit Then
                        ' When the model's error names no field, focus falls back to the entry's
                        ' DataDate control.
                        Dim fldName As String = StrIfEmpty(FlowsheetEntry.Err.FieldName, FlowsheetEntry.TableName & ".DataDate")
                        CtlManager.FocusCtl(fldName)
                        Dim fld As FieldDef = FieldDefinitions.ItemByTableColumnName(fldName)
                        ' The grid caption labels the message when no field definition matches the
                        ' error's field.
                        Dim description As String = FlowsheetEntry.GridDef.Caption
                        If fld IsNot Nothing Then
                            description = fld.Description
                        End If
                        MsgBox(description & ": " & FlowsheetEntry.Err.Description, vbOKOnly, FlowsheetEntry.Err.Title)
                        Return False
                    End If
                Else
                    If hasDate And Not hasTime Then
                        CtlManager.FocusCtl(FlowsheetEntry.TableName & ".DataTime")
                        MsgBox(FieldDefinitions.ItemByTableColumnName(FlowsheetEntry.TableName & ".DataTime").Description & " must have a valid time value.", MsgBoxStyle.OkOnly, "Error Message")
                        Return False
                    End If

                    If Not hasDate And hasTime Then
                        CtlManager.FocusCtl(FlowsheetEntry.TableName & ".DataDate")
                        MsgBox(FieldDefinitions.ItemByTableColumnName(FlowsheetEntry.TableName & ".DataDate").Description & " must have a valid date value.", MsgBoxStyle.OkOnly, "Error Message")
                        Return False
                    End If

                    For Each fld As FieldDef In FieldDefinitions.Items
                        If fld.NNMTableName Is Nothing Then Continue For
                        ' Table names are compared case-insensitively, so only definitions
                        ' belonging to this flowsheet's table are examined.
                        If fld.NNMTableName.ToLower <> FlowsheetEntry.TableName.ToLower Then Continue For
                        If fld.NNMColumnName IsNot Nothing Then
                            If FlowsheetEntry.FieldExists(fld.NNMColumnName) Then
                                ' A non-null, non-empty value in any mapped column of this table
                                ' means a date is required.
                                If (Not FlowsheetEntry.FieldIsNull(fld.NNMColumnName) AndAlso FlowsheetEntry.FieldStr(fld.NNMColumnName).Length > 0) And _
                                    FlowsheetEntry.FieldIsNull("DataDate") Then
                                    CtlManager.FocusCtl(FlowsheetEntry.TableName & ".DataDate")
                                    MsgBox(FieldDefinitions.ItemByTableColumnName(FlowsheetEntry.TableName & ".DataDate").Description & " must have a valid date value if " & fld.Description & " was entered.", MsgBoxStyle.OkOnly, "Error Message")
                                    Return False
                                End If
                            End If
                        End If

                        ' The vitals BP text field is checked by its full table-column name,
                        ' independent of whether its definition has an NNMColumnName.
                        If fld.TableColumnName.ToLower = "nrsvitals1.bptext" Then
                            If Not FlowsheetEntry.FieldIsNull("BPText") AndAlso FlowsheetEntry.FieldStr("BPText").Length > 0 Then
                                CtlManager.FocusCtl(FlowsheetEntry.TableName & ".DataDate")
                                MsgBox(FieldDefinitions.ItemByTableColumnName(FlowsheetEntry.TableName & ".DataDate").Description & " must have a valid date value if " & fld.Description & " was entered.", MsgBoxStyle.OkOnly, "Error Message")
                                Return False
                            End If

                        End If
                    Next

                End If
            End If

            Return True
        End Function

        ''' <summary>
        ''' Writes in this order: ADT review flag, infant, admission, then each flowsheet that has a
        ''' DataDate, then the transaction commit. A False from any step rolls back, shows the error
        ''' with a closing notice, and returns False.
        ''' </summary>
        Public Function Commit_InfantAndAdmission() As Boolean
            ' Appended to every failure message on this path.
            Dim Msg As String = vbCrLf & vbCrLf & "This screen will now close."

            Entity.ClearErrors()

            Dim TransOpen As Boolean = False, Trans As IDbTransaction = Nothing

            Try

                ' The same TransOpen and Trans variables go to every Trans*Chk call, so open,
                ' rollback and commit all act on one transaction state.
                TransOpenChk(TransOpen, Trans)

                ' The ADT row is marked Admitted only when the entity came from an ADT record,
                ' i.e. ADTDataID is positive. It is stamped with the current user and server time.
                If Entity.ADTDataID > 0 Then
                    ExecNonQuery("Update ADTData set Reviewed = " & ADTDataReviewedState.Admitted & ", UpdatedBy = " & SQLStr(NNMGlobals.CurrentUser.MedicalStaffID) & ", UpdatedOn = dbo.ISOGetDate() where ADTDataID = " & Entity.ADTDataID, Trans, "")
                End If

                ' The infant is committed before the admission. The flowsheet commits come later,
                ' and SetFlowsheetCommonValues reads PatientID and the active AdmitID only after
                ' both of these have run.
                If Not Entity.InfantData.Commit Then
                    TransRollbackChk(TransOpen, Trans)
                    With Entity.InfantData.Err
                        MsgBox(.Description & Msg, vbCritical, .Title)
                        Return False
                    End With
                End If

                If Not Entity.AdmissionData.Admission_Commit Then
                    TransRollbackChk(TransOpen, Trans)
                    With Entity.AdmissionData.Err
                        MsgBox(.Description & Msg, vbCritical, .Title)
                    End With
                    Return False
                End If
                ' A flowsheet entry without DataDate is not saved at all. This matches the
                ' validator, which rejects entered values that have no date.
                If Vitals1 IsNot Nothing AndAlso Not Vitals1.FieldIsNull("DataDate") Then
                    SetFlowsheetCommonValues(Vitals1)
                    If Not DirectCast(Vitals1, mdlFlowsheet).Commit Then
                        TransRollbackChk(TransOpen, Trans)
                        MsgBox(Vitals1.Err.Description & Msg, vbCritical, Vitals1.Err.Title)
                        Return False
                    End If
                End If

                If Assess2 IsNot Nothing AndAlso Not Assess2.FieldIsNull("DataDate") Then
                    SetFlowsheetCommonValues(Assess2)
                    If Not Assess2.Commit Then
                        TransRollbackChk(TransOpen, Trans)
                        MsgBox(Assess2.Err.Description & Msg, vbCritical, Assess2.Err.Title)
                        Return False
                    End If
                End If

                TransCommitChk(TransOpen, Trans)

            Catch ex As Exception
                ' Any exception rolls back whatever was written so far and is rethrown unchanged
                ' to the caller.
                TransRollbackChk(TransOpen, Trans)
                Throw
            End Try

            ' Shown only after a successful commit, since every failure path has already returned.
            If Entity.InfantData.ExistingMotherSelected Then
                MsgBox("Since you linked this infant to an existing mother, the mother information you may have entered was replaced with that of the existing mother. If you wish to review or change the mother information, please use the Demographics/OBhx Screen.", vbOKOnly, "Status Message")
            End If

            Return True
        End Function

        ''' <summary>
        ''' Stamps the organisation, patient and active admission IDs onto a flowsheet row just
        ''' before it is committed.
        ''' </summary>
        Private Sub SetFlowsheetCommonValues(mdl As mdlFlowsheet)
            mdl.Field("OrgID") = Entity.InfantData.OrgID
            mdl.Field("PatientID") = Entity.InfantData.PatientID
            mdl.Field("AdmitID") = Entity.InfantData.ActiveAdmission.AdmitID
        End Sub

    End Class
End Namespace
