' Models one pregnancy record attached to an infant, with four child tables (maternal
' complications, medications, risks and screens) held as custom fields. The constructor loads each
' child table by the pregnancy's PregnancyID and OrgID on its connection's current transaction.
' Commit normalizes a few fields, takes MotherID from the parent infant's mother model and saves
' under a manual PregnancyID. ValidateEntryForCommit stops at the first failed rule, setting an
' error message and field name. Delete removes the pregnancy row and then each child table under
' one transaction check.
Namespace NNM
Public Class mdlPregnancy
    Inherits mdlPTDataBase

    Public Overridable Sub CopyFromAnotherModel(otherModel As mdlPregnancy)
        ' Audit stamps and both keys are left out of the copy, so this record keeps its own
        ' PregnancyID and MotherID while taking every other copied field.
        otherModel.CopyTo(Me, New String() {"UpdatedBy", "UpdatedOn", "PregnancyID", "MotherID"})
        ' Child tables are appended to, not replaced: rows already in this model stay, so copying
        ' the same source twice yields duplicate child rows.
        For Each CustomFieldData As KeyValuePair(Of String, mdlBase.ICustomField) In otherModel.CustomFields
            If TypeOf CustomFieldData.Value Is mdlBase.CustomFieldDataTable Then
                ' The source rows come from the custom field's OriginalValue, while the
                ' destination table is reached through this model's default accessor under the
                ' same key.
                Dim SourceDT As DataTable = DirectCast(DirectCast(CustomFieldData.Value, mdlBase.CustomFieldDataTable).OriginalValue, DataTable)
                Dim DestDT As DataTable = DirectCast(Me(CustomFieldData.Key), DataTable)
                For Each SourceDR As DataRow In SourceDT.Rows
                    Dim NewDR As DataRow = DestDT.NewRow()
                    For Each SourceColumn As DataColumn In SourceDT.Columns
                        ' Read-only and primary-key columns are skipped so the destination can
                        ' give the new rows their own keys; other values are matched by column
                        ' name, so the destination table needs each copied column name.
                        If Not SourceColumn.ReadOnly AndAlso Not SourceDT.PrimaryKey.Contains(SourceColumn) Then
                            NewDR(SourceColumn.ColumnName) = SourceDR(SourceColumn.ColumnName)
                        End If
                    Next
                    ' Added rows carry the Added state and are written when the custom field is
                    ' committed.
                    DestDT.Rows.Add(NewDR)
                Next
            End If
        Next
    End Sub

#Region " Data Item Accessor "
    ''' <summary>
    ''' Class Data Item Accessor.  Allows access to the class's underlying data items by column name.
    ''' </summary>
    ''' <param name="FieldName">The name of the data column to access.</param>
    ''' <value>The value to set the named Data Item to. (Set) </value>
    ''' <returns>The current value of the named Data Item. (Get)</returns>
    Default Public Overrides Property Field(ByVal FieldName As String) As [Object]
        Get    'The 'get code returns the current value of the named Data Item

            Return MyBase.Field(FieldName)
        End Get
        Set(ByVal value As [Object])    'The 'set code sets the current value of the named Data Item
            ' Matching is by lowercased name, so "FatherFirstName" and "fatherfirstname" hit the
            ' same case. For the listed text columns a DBNull is stored as an empty string, so
            ' setting them through this accessor never leaves them null; every other column takes
            ' the value unchanged.
            Select Case FieldName.ToLower()
                Case "motheralsoknownas", "mothermiddlename", "doctorgroupidprimaryob", _
                     "fatherfirstname", "fathermiddlename", "fatherlastname", "fatheralsoknownas", "feedingprefcode", _
                     "firstbreastpumptime"
                    If IsDBNull(value) Then
                        MyBase.Field(FieldName) = String.Empty
                    Else
                        MyBase.Field(FieldName) = value
                    End If
                Case Else
                    MyBase.Field(FieldName) = value
            End Select
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Set once in the constructor from the seed; Commit reads its mother model and validation
    ''' reads its live-birth model.
    ''' </summary>
    Protected Property MyParentInfant As NNMInfant

    Public Sub New(seed As ModelDataSeed)
        MyBase.New(seed)
        ' DirectCast throws if the seed's infant is not an NNMInfant.
        MyParentInfant = DirectCast(seed.Infant, NNMInfant)

        ' Each Create runs its query now, reading PregnancyID and OrgID as they stand after the
        ' base constructor, so the child tables reflect that key at construction time.
        AddCustomField("dtInfMaternalComps", CustomFieldPregMultiSelect.Create(Me, "InfMaternalComps").SetManualIDCol("InfMaternalCompID").SetCodeCol("MaternalComplicationsID"))
        AddCustomField("dtInfMaternalMeds", CustomFieldPregMultiSelect.Create(Me, "InfMaternalMeds").SetManualIDCol("InfMaternalMedID").SetCodeCol("MaternalMedicationID"))
        AddCustomField("dtInfMaternalRisks", CustomFieldPregMultiSelect.Create(Me, "InfMaternalRisks").SetManualIDCol("InfMaternalRiskID").SetCodeCol("MaternalRiskFactorsID"))
        AddCustomField("dtInfMaternalScreens", CustomFieldMaternalScreens.Create(Me).SetManualIDCol("InfMaternalScreenID"))
    End Sub

    ''' <summary>
    ''' Table-backed custom field for InfMaternalScreens whose audit rows are keyed by OrgID,
    ''' InfMaternalScreenID and MaternalScreensID.
    ''' </summary>
    Private Class CustomFieldMaternalScreens
        Inherits CustomFieldDataTable

        Private mdlPreg As mdlPregnancy

        Public Shared Function Create(preg As mdlPregnancy) As CustomFieldMaternalScreens
            Dim DT As DataTable = Nothing
            Dim DA As Common.DbDataAdapter = Nothing
            ' PregnancyID enters the SQL as an integer via CStr and OrgID through SQLStr; the
            ' adapter joins whatever transaction the connection currently has.
            GenericADO.CreateDaAndFillDs(DA, preg.Connection, "SELECT * FROM InfMaternalScreens WHERE PregnancyID = " & CStr(preg.FieldInt("PregnancyID")) & " AND OrgID = " & GenericADO.SQLStr(preg.FieldStr("OrgID")), GenericADO.DaCommands.dacNone, True, DT, GenericADO.CnGetTransaction(preg.Connection), False)
            Return New CustomFieldMaternalScreens(DT, DA, preg)
        End Function

        Public Sub New(dt As DataTable, da As Common.DbDataAdapter, preg As mdlPregnancy)
            MyBase.New(dt, da)
            mdlPreg = preg
        End Sub

        Protected Overrides Function AuditOverride_TableKey(dr As System.Data.DataRow) As String
            ' The three key values are concatenated with no separator to form the audit table key.
            Return GenericADO.DbStr(dr("OrgID")) & GenericADO.DbStr(dr("InfMaternalScreenID")) & GenericADO.DbStr(dr("MaternalScreensID"))
        End Function

        ''' <summary>
        ''' Readable form of the same three values as AuditOverride_TableKey, each labelled with its
        ''' column name and joined by CCM using a three-space separator.
        ''' </summary>
        Protected Overrides Function AuditOverride_TableKeyLiteral(dr As System.Data.DataRow) As String
            Dim Result As String = ""
            Const constAuditKeySeparator As String = "   "
            Result = modStringFunctions.CCM(Result, "OrgID: " & GenericADO.DbStr(dr("OrgID")), constAuditKeySeparator)
            Result = modStringFunctions.CCM(Result, "InfMaternalScreenID: " & GenericADO.DbStr(dr("InfMaternalScreenID")), constAuditKeySeparator)
            Result = modStringFunctions.CCM(Result, "MaternalScreensID: " & GenericADO.DbStr(dr("MaternalScreensID")), constAuditKeySeparator)
            Return Result
        End Function

        Protected Overrides Function AuditOverride_PatientID() As Int32
            ' The patient ID is read from the pregnancy's infant each time an audit entry needs
            ' it.
            Return mdlPreg.Infant.PatientID
        End Function
    End Class

    ''' <summary>
    ''' Multi-select custom field for the three code-list child tables; its Commit adds a "momrisk"
    ''' event for each newly added risk row.
    ''' </summary>
    Private Class CustomFieldPregMultiSelect
        Inherits CustomFieldMultiSelect

        Private mdlPreg As mdlPregnancy

        ''' <summary>
        ''' TableName is concatenated into the SQL, so it should name a table; the constructor
        ''' passes only fixed names.
        ''' </summary>
        Public Shared Function Create(preg As mdlPregnancy, TableName As String) As CustomFieldPregMultiSelect
            Dim DT As DataTable = Nothing
            Dim DA As Common.DbDataAdapter = Nothing
            GenericADO.CreateDaAndFillDs(DA, preg.Connection, "SELECT * FROM " & TableName & " WHERE PregnancyID = " & CStr(preg.FieldInt("PregnancyID")) & " AND OrgID = " & GenericADO.SQLStr(preg.FieldStr("OrgID")), GenericADO.DaCommands.dacNone, True, DT, GenericADO.CnGetTransaction(preg.Connection), False)
            Return New CustomFieldPregMultiSelect(DT, DA, preg)
        End Function

        Public Sub New(dt As DataTable, da As Common.DbDataAdapter, preg As mdlPregnancy)
            MyBase.New(dt, da)
            mdlPreg = preg
        End Sub

        Protected Overrides Function AuditOverride_PatientID() As Int32
            Return mdlPreg.Infant.PatientID
        End Function

        Public Overrides Function Commit() As Boolean
            ' Only the risks table gets the event logic; the comparison is case-insensitive, and
            ' every other table goes straight to the base Commit.
            If Dt.TableName.ToLower = "infmaternalrisks" Then
                ' New rows are collected before the base commit runs, while RowState still marks
                ' them as Added.
                Dim NewRows As New List(Of DataRow)
                For Each DR As DataRow In Dt.Rows
                    If DR.RowState = DataRowState.Added Then
                        NewRows.Add(DR)
                    End If
                Next
                Dim result As Boolean = MyBase.Commit()
                ' Events are raised only when the commit succeeded and at least one row was new,
                ' one per row; with two new risks, two events are processed, each keyed by its
                ' row's infmaternalriskid as read after the commit.
                If result AndAlso NewRows.Count > 0 Then
                    Dim now As Date = SQLServerDateTime()
                    ' The event date is the server's date with the time dropped.
                    Dim today As Date = now.Date
                    For Each DR As DataRow In NewRows
                        Process_Event(mdlPreg.Infant, "momrisk", today, SQLStr(DR("infmaternalriskid")))
                    Next
                End If
                Return result
            End If
            Return MyBase.Commit()
        End Function

    End Class

    ''' <summary>
    ''' The stored value of a date-or-yes choice: a date is kept, any other non-blank choice is stored
    ''' as YesValue, and a blank one as Null.
    ''' </summary>
    Private Shared Function GetActualValueComboBox(ByVal Value As String, ByVal YesValue As String) As Object
        ' Examples: "" or "  " gives DBNull; a date string such as a tubal ligation date is
        ' returned unchanged as a string; any other text, e.g. "Yes", returns YesValue.
        If Trim(Value) = "" Then Return DBNull.Value
        If IsDate(Value) Then Return Value
        Return YesValue
    End Function

#Region " Commit "
    Public Overrides Function Commit() As Boolean
        ' Stored trimmed so the value saved is the same trimmed text validation compares.
        Me("AssignedEDCBasedOn") = Trim(DbStr(Me("AssignedEDCBasedOn")))
        ' A blank choice is stored as Null, a date as that date, and anything else as "Y".
        Me("TubalLigationDate") = GetActualValueComboBox(DbStr(Me("TubalLigationDate")), "Y")
        SetCommonValues()
        Me("MotherID") = MyParentInfant.motherModel("MotherID")    'In some cases the MotherID assigned in the Pregnancy Model differs from that which is assigned to the parent MotherModel
        ' Saves the entry with PregnancyID as a manually assigned key.
        Return CommitEntryWithManualID("PregnancyID")
    End Function

    ''' <summary>
    ''' Yes/no flags start as False and the text columns start as empty strings; these are the
    ''' columns the accessor blanks on null, except doctorgroupidprimaryob, which gets no default
    ''' here.
    ''' </summary>
    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()
        Me("AssistedFertilization") = False
        Me("AutologousDonor") = False
        Me("CareByCertifiedNurse") = False
        Me("CareByFamilyPractice") = False
        Me("CareByLayMidwife") = False
        Me("HistoryOfLostCustody") = False
        Me("InterestedInVBAC") = False
        Me("PlannedPlaceForAdoption") = False
        Me("PregnancyNumHere") = False
        Me("PrevPlacedForAdoption") = False
        Me("PriorHospitalizations") = False
        Me("ReleasedForReporting") = False
        Me("VBACPriorAttempt") = False
        Me("Active") = False
        Me("mothermiddlename") = ""
        Me("motheralsoknownas") = ""
        Me("fatherfirstname") = ""
        Me("fathermiddlename") = ""
        Me("fatherlastname") = ""
        Me("fatheralsoknownas") = ""
        Me("feedingprefcode") = ""
        Me("firstbreastpumptime") = ""
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order and the first failure sets the message and Err.FieldName and
    ''' returns False; later rules are not evaluated.
    ''' </summary>
    Public Overrides Function ValidateEntryForCommit() As Boolean
        If Not MyBase.ValidateEntryForCommit() Then Return False
        Dim result As Boolean

        ' An unchanged record passes once the base validation passes, without these checks.
        If Not HasChanges Then Return True

        ' Counts may be null; when present, Gravida must be 1–99 and the other counts 0–99, so
        ' Pregnancies = 0 fails while FullTerms = 0 passes.
        If Not IsDBNull(Me("Pregnancies")) AndAlso (DbInt(Me("Pregnancies")) < 1 Or DbInt(Me("Pregnancies")) > 99) Then
            SetError("Gravida must be from 1 to 99.")
            Err.FieldName = "Pregnancies"
            result = False
        ElseIf Not IsDBNull(Me("FullTerms")) AndAlso (DbInt(Me("FullTerms")) < 0 Or DbInt(Me("FullTerms")) > 99) Then
            SetError("Number of full-term births must be from 0 to 99.")
            Err.FieldName = "FullTerms"
            result = False
        ElseIf Not IsDBNull(Me("Prematures")) AndAlso (DbInt(Me("Prematures")) < 0 Or DbInt(Me("Prematures")) > 99) Then
            SetError("Number of premature births must be from 0 to 99.")
            Err.FieldName = "Prematures"
            result = False
        ElseIf Not IsDBNull(Me("Abortions")) AndAlso (DbInt(Me("Abortions")) < 0 Or DbInt(Me("Abortions")) > 99) Then
            SetError("Number of abortions births must be from 0 to 99.")
            Err.FieldName = "Abortions"
            result = False
        ElseIf Not IsDBNull(Me("LivingChildren")) AndAlso (DbInt(Me("LivingChildren")) < 0 Or DbInt(Me("LivingChildren")) > 99) Then
            SetError("Number of living children must be from 0 to 99.")
            Err.FieldName = "LivingChildren"
            result = False
        ElseIf NNMConfigItem("RequireEDC") AndAlso Not Validate_FieldIsRequired("AssignedEDC", "Assigned EDC") Then
            result = False
        Else
            ' A present EDC must be no earlier than the LMP, no more than one year past the
            ' server's current time, and not before 1980; an EDC thirteen months ahead fails.
            If Not IsDBNull(Me("AssignedEDC")) Then
                If Not IsDBNull(Me("LastMenstrualPeriodDate")) AndAlso DbDate(Me("AssignedEDC")) < DbDate(Me("LastMenstrualPeriodDate")) Then
                    SetError("Assigned EDC date cannot be prior to the LMP date.")
                    Err.FieldName = "AssignedEDC"
                    result = False
                    Return result
                ElseIf DbDate(Me("AssignedEDC")) > DateAdd(DateInterval.Year, 1, SQLServerDateTime()) Then
                    SetError("Assigned EDC date cannot be that far into the future.")
                    Err.FieldName = "AssignedEDC"
                    result = False
                    Return result
                ElseIf DbDate(Me("AssignedEDC")) < #1/1/1980# Then
                    SetError("Assigned EDC date cannot be that far into the past.")
                    Err.FieldName = "AssignedEDC"
                    result = False
                    Return result
                Else
                    result = True
                End If
            Else
                ' With no EDC, a non-blank Based On value is rejected.
                If Trim(DbStr(Me("AssignedEDCBasedOn"))) <> "" Then
                    SetError("Assigned EDC must be entered if Assigned EDC Based On was entered.")
                    Err.FieldName = "AssignedEDCBasedOn"
                    result = False
                    Return result
                Else
                    result = True
                End If
            End If

            If Not IsDBNull(Me("LastMenstrualPeriodDate")) Then
                ' The LMP must fall between 1980 and the server's current date inclusive, so
                ' today's date passes and tomorrow's fails.
                If DbDate(Me("LastMenstrualPeriodDate")) < #1/1/1980# Or DbDate(Me("LastMenstrualPeriodDate")) > SQLServerDateTime().Date Then
                    SetError("LMP date out of range.")
                    Err.FieldName = "LastMenstrualPeriodDate"
                    result = False
                    Return result
                ElseIf Not IsDBNull(Me("FirstBreastPumpDate")) AndAlso DbDate(Me("FirstBreastPumpDate")) < DbDate(Me("LastMenstrualPeriodDate")) Then
                    SetError("First breast pump date cannot be prior to LMP date.")
                    Err.FieldName = "FirstBreastPumpDate"
                    result = False
                    Return result
                Else
                    result = True
                End If
            End If


            ' Based On must be blank only when the EDC is blank, and otherwise exactly "Exam",
            ' "LMP", "Ultrasound" or "Other" after trimming; the match is case-sensitive, so "lmp"
            ' fails. Exit Function returns the function's default value, False.
            If Trim(DbStr(Me("AssignedEDCBasedOn"))) = "" Then
                If Not IsDBNull(Me("AssignedEDC")) Then
                    SetError("Assigned EDC Based On must be entered if Assigned EDC date is entered.")
                    Err.FieldName = "AssignedEDCBasedOn"
                    result = False
                    Exit Function
                End If
            Else
                Dim Value As String = Trim(DbStr(Me("AssignedEDCBasedOn")))
                If Value <> "Exam" AndAlso Value <> "LMP" AndAlso Value <> "Ultrasound" AndAlso Value <> "Other" Then
                    SetError("Assigned EDC Based On is invalid.")
                    Err.FieldName = "AssignedEDCBasedOn"
                    result = False
                    Exit Function
                Else
                    result = True
                End If
            End If

            ' The primary OB must be an active MedicalStaff code with StaffCategory 'D', and the
            ' feeding preference an active NursingFlowsheetCodes code.
            If Not Validate_FieldCodeIsActive("DoctorIDPrimaryOB", "MedicalStaff", "MedicalStaffID", "MedicalStaffID", "Primary OB", "and StaffCategory = 'D'") Then
                result = False
            ElseIf Not Validate_FieldCodeIsActive("InternalFeedingPrefCode", "NursingFlowsheetCodes", "NursingFlowSheetCodeID", "CodeDescription", "Feeding Preference", "") Then
                result = False
            ElseIf Not IsDBNull(Me("FirstBreastPumpDate")) AndAlso Trim(DbStr(Me("FirstBreastPumpTime"))) = "" Then
                SetError("If First Breast Pump Date is entered then First Breast Pump Time must be entered.")
                Err.FieldName = "FirstBreastPumpTime"
                result = False
            ElseIf Trim(DbStr(Me("FirstBreastPumpTime"))) <> "" AndAlso IsDBNull(Me("FirstBreastPumpDate")) Then
                SetError("If First Breast Pump Time is entered then First Breast Pump Date must be entered.")
                Err.FieldName = "FirstBreastPumpDate"
                result = False
            Else

                If Not IsDBNull(Me("FirstBreastPumpDate")) Then
                    ' Date and time are combined before comparing with server time, so a pump time
                    ' one hour ahead of now fails even on today's date.
                    If DbDateTimeCombine(Me("FirstBreastPumpDate"), Me("FirstBreastPumpTime")) > SQLServerDateTime() Then
                        SetError("First Breast Pump date/time cannot be later than the current date/time.")
                        Err.FieldName = "FirstBreastPumpDate"
                        result = False
                        Return result ' False
                    ElseIf DbDate(Me("FirstBreastPumpDate")) < DbDate(Me("LastMenstrualPeriodDate")) Then
                        SetError("First Breast Pump Date cannot be prior to LMP Date.")
                        Err.FieldName = "FirstBreastPumpDate"
                        result = False
                        Return result 'False
                    End If
                End If

                ' Both operands of And are evaluated; when the LMP and the infant's birth date are
                ' both present, a birth date before the LMP fails, while equal dates pass.
                If Not IsDBNull(Me("LastMenstrualPeriodDate")) And Not IsDBNull(MyParentInfant.InfantLiveBirthModel("BirthDate")) Then
                    If DbDate(MyParentInfant.InfantLiveBirthModel("BirthDate")) < DbDate(Me("LastMenstrualPeriodDate")) Then
                        SetError("LMP cannot be after birth date.")
                        Err.FieldName = "LastMenstrualPeriodDate"
                        result = False
                    Else
                        result = True
                    End If
                Else
                    result = True
                End If

            End If
        End If
        ' Reaching here, result holds the outcome of the last branch taken.
        Return result
    End Function
#End Region

#Region " Audit Override "
    Public Overrides ReadOnly Property AuditExcludedColumns() As System.Collections.Generic.List(Of String)
        Get
            ' Update stamps are excluded from auditing; a new list is built on each read.
            Return New List(Of String)(New String() {"updatedby", "updatedon"})
        End Get
    End Property
#End Region

    Public Overrides Function Delete() As Boolean
        Dim PID As Integer = Me.FieldInt("PregnancyID")
        Dim TransOpened As Boolean = False
        Dim Trans As IDbTransaction = Nothing
        ' The base delete and the child-table deletes run inside the transaction handled by
        ' TransOpenChk and its flag.
        ICLADO.TransOpenChk(TransOpened, Trans)
        If Not MyBase.Delete() Then
            ' If the pregnancy row cannot be deleted, the transaction is rolled back and the child
            ' tables are left untouched.
            ICLADO.TransRollbackChk(TransOpened, Trans)
            Return False
        End If
        For Each CustomField As mdlBase.ICustomField In Me.CustomFields.Values()
            ' Only custom fields that are table-backed are deleted, which includes all four added
            ' in the constructor.
            If TypeOf CustomField Is CustomFieldDataTable Then
                DirectCast(CustomField, CustomFieldDataTable).Delete()
            End If
        Next
        ICLADO.TransCommitChk(TransOpened, Trans)
        Return True
    End Function
End Class
End Namespace
