' Turns one ADTData row from an HL7 interface feed into a QuickAdmitData object and, through
' TransferADT, commits that object as an infant and an admission. QuickAdmitDataFromADT loads the
' row, matches an existing infant by medical record number within the current organization, and
' then chooses a new admission, an update of the last admission, or an error prompt. NewAdmission
' and UpdateAdmission wrap the target object, the row and two flags in an InterfaceEnvData and
' pass it to InitalizeQuickAdmitData. That routine applies Quick Admit control defaults first,
' then runs SetValue on each InterfaceField in the cached ADTFields list. Each field copies an ADT
' column, a ComplexValue result or a default onto one patient field.
Namespace NNM
Public Module modADTInterface

    ''' <summary>
    ''' Contract that the mapping writes through. IsNewInfant and IsNewAdmission let
    ''' InterfaceField.SetValue tell a fresh record from an update. ADTDataID is stamped by
    ''' InitalizeQuickAdmitData after all the mapped fields are set.
    ''' </summary>
    Public Interface IInterfaceDataObject
        Inherits IIsoDataObject
        ReadOnly Property IsNewInfant As Boolean
        ReadOnly Property IsNewAdmission As Boolean
        Property ADTDataID As Integer
    End Interface

#Region " Intake Transaction Import Settings "
    ''' <summary>
    ''' Read-only bundle passed to every InterfaceField and ComplexValue during one import, so each
    ''' mapping sees the same target object, source row and flags. ForQuickAdmit decides which
    ''' defaults may be applied. UseTodayForA02 lets ComplexValue_AdmissionDateTime use server time
    ''' instead of the row's admission values.
    ''' </summary>
    Private Class InterfaceEnvData
        Public ReadOnly Property DataObject As IInterfaceDataObject
        Public ReadOnly Property ADTData As DataRow
        Public ReadOnly Property ForQuickAdmit As Boolean
        Public ReadOnly Property UseTodayForA02 As Boolean
        Public Sub New(DataObject As IInterfaceDataObject, drADTData As DataRow, ForQuickAdmit As Boolean, UseTodayForA02 As Boolean)
            _DataObject = DataObject
            _ADTData = drADTData
            _ForQuickAdmit = ForQuickAdmit
            _UseTodayForA02 = UseTodayForA02
        End Sub
    End Class

    ''' <summary>
    ''' Maps one patient field, a "Table.Column" name passed to DataObject.Field, to its source. The
    ''' source is a plain ADT column, a ComplexValue that computes the whole value, or a default
    ''' that is either a plain value or itself a ComplexValue. UsedInUpdate and IsAdmitData decide
    ''' whether the field is touched when the record already exists.
    ''' </summary>
    Private Class InterfaceField
        Private _defaultValue As Object
        Private _complexValue As ComplexValue
        Private _usedInUpdate As Boolean
        Private _defaultUsedInQuickAdmit As Boolean
        Private _IsAdmitData As Boolean
        Public ReadOnly Property IsAdmitData As Boolean
            Get
                Return _IsAdmitData
            End Get
        End Property
        Public ReadOnly Property PatientField As String
        Public ReadOnly Property ADTField As String
        Public Sub New(patientField As String,
                       Optional ADTField As String = Nothing,
                       Optional ComplexValue As ComplexValue = Nothing,
                       Optional UsedInUpdate As Boolean = False,
                       Optional DefaultValue As Object = Nothing,
                       Optional DefaultUsedInQuickAdmit As Boolean = True,
                       Optional isAdmitData As Boolean = False)

            If patientField Is Nothing Then Throw New ArgumentNullException(NameOf(patientField))
            ' Together these checks allow only four shapes: ADTField alone, ADTField plus a
            ' default, ComplexValue alone, or a default alone. For example, ADTField plus
            ' ComplexValue throws. A default-only field with UsedInUpdate also throws, because
            ' defaults are written only to new records.
            If (ADTField Is Nothing And ComplexValue Is Nothing And DefaultValue Is Nothing) Then Throw New ArgumentException("There must be value in at least one of on the parameters: ADTField, ComplexValue, and DefaultValue.")
            If UsedInUpdate And ComplexValue Is Nothing And ADTField Is Nothing Then Throw New ArgumentException("ComplexValue or ADTField must be set if UsedInUpdate is true. Because STATIC defaults can not be used on fields that are updated.")
            If (Not ComplexValue Is Nothing And Not DefaultValue Is Nothing) Then Throw New ArgumentException("DefaultValue can not have a value if ComplexValue is set. ComplexValue must handle defaults.")
            If (Not ADTField Is Nothing And Not ComplexValue Is Nothing) Then Throw New ArgumentException("ADTField must be nothing if ComplexValue is set. ComplexValue should take in the ADTField if the field it uses is dynamic.")

            Me._PatientField = patientField
            Me._ADTField = ADTField
            Me._defaultValue = DefaultValue
            Me._usedInUpdate = UsedInUpdate
            Me._defaultUsedInQuickAdmit = DefaultUsedInQuickAdmit
            Me._complexValue = ComplexValue
            Me._IsAdmitData = isAdmitData
            'set the parent field for the compex values (the intializing load will be looking at the EnvData for value, but will need the parent field).
            If Not Me._defaultValue Is Nothing AndAlso TypeOf Me._defaultValue Is ComplexValue Then CType(Me._defaultValue, ComplexValue).SetField(Me)
            If Not Me._complexValue Is Nothing Then Me._complexValue.SetField(Me)
        End Sub
        ''' <summary>
        ''' Resolves a default once per import. A ComplexValue default is evaluated against the
        ''' current row and config, while a plain default such as "Mom" or 0 is returned as it is.
        ''' </summary>
        Private Function GetDefaultValue(EnvData As InterfaceEnvData) As Object
            If TypeOf Me._defaultValue Is ComplexValue Then
                Return (CType(Me._defaultValue, ComplexValue).GetValue(EnvData))
            Else
                Return CObj(Me._defaultValue)
            End If
        End Function
        Public Sub SetValue(EnvData As InterfaceEnvData)
            ' Admission-level fields judge update status by the admission, and all other fields by
            ' the infant, so the two can differ. For example, IsNewInfant False with
            ' IsNewAdmission True treats Infants columns as updates but InfantAdmits columns as
            ' new.
            Dim isUpdate As Boolean = If(Me._IsAdmitData, Not EnvData.DataObject.IsNewAdmission, Not EnvData.DataObject.IsNewInfant)
            ' On an update, only UsedInUpdate fields are written; every other field keeps what the
            ' existing record already holds.
            If (Not isUpdate) Or (isUpdate And Me._usedInUpdate) Then
                If Me._complexValue Is Nothing Then
                    'if adt field, complex default values are used, otherwise complex value handles the default value itself.
                    If Me._ADTField Is Nothing OrElse IsNothingOrDBNull(EnvData.ADTData.Item(Me._ADTField)) Then
                        'default is only used if used in update or the quick admit form is the place calling the routine with a default enabled.
                        If Not isUpdate And ((EnvData.ForQuickAdmit And Me._defaultUsedInQuickAdmit) Or Not EnvData.ForQuickAdmit) Then
                            'if the default is NULL, this is the same as not setting it, but if the FIELD is "Not Nullable" and the value is nothing
                            'Then it would not be Nothing, it would be DBNULL. So because a default was specified we skip over so that we know
                            'default means make sure there is a last... meaning don't overwrite.
                            'if "NOT Nullable" field has DBNull.Value, but has no default value, then it remains Nothing...which is weird.
                            Dim DefaultValue As Object = Me.GetDefaultValue(EnvData)
                            ' A default that resolves to Nothing, such as a missing config item or
                            ' an LMP that cannot be computed, leaves the field unwritten. On an
                            ' update a blank ADT column writes nothing at all, so an empty
                            ' interface column never clears an existing value. Traced: a new
                            ' infant with blank MOTHERFIRSTNAME gets "Mom", while a blank
                            ' BIRTHTIME gets "00:00:00" only outside the Quick Admit form.
                            If DefaultValue IsNot Nothing Then EnvData.DataObject.Field(Me._PatientField) = DefaultValue
                        End If
                    Else
                        'simple adt value is not empty, so use it, even if the patientfield is "not nullable" (this is a DB feature for entry)
                        EnvData.DataObject.Field(Me._PatientField) = EnvData.ADTData.Item(Me._ADTField)
                    End If
                Else
                    'let the complex the value handle anything (use ADT field or value, or defaults...
                    EnvData.DataObject.Field(Me._PatientField) = Me._complexValue.GetValue(EnvData)
                End If
            End If
        End Sub
    End Class
#End Region


#Region " Complex Value Functions "

    ''' <summary>
    ''' Base class for computed values. GetValue receives the whole InterfaceEnvData, so a subclass
    ''' can read any ADT column, config item or flag. The InterfaceField constructor calls SetField
    ''' for both a ComplexValue and a ComplexValue default, storing the owning field in Field.
    ''' </summary>
    Private MustInherit Class ComplexValue
        Public MustOverride Function GetValue(EnvData As InterfaceEnvData) As Object
        Protected Property Field As InterfaceField
        Public Sub SetField(ParentField As InterfaceField)
            Field = ParentField
        End Sub
    End Class

#Region " Complex Default Values "

    Private Class ComplexDefaultValue_FromConfig
        Inherits ComplexValue
        Private _configName As String
        Public Sub New(ConfigName As String)
            _configName = ConfigName
        End Sub
        Public Overrides Function GetValue(EnvData As InterfaceEnvData) As Object
            ' Returns the raw config item; whether it is Nothing decides in SetValue whether the
            ' default is written at all.
            Return NNMConfig.NNMConfigItem(_configName)
        End Function
    End Class

    ''' <summary>
    ''' Lets a blank column borrow another column of the same ADT row; for example, a blank
    ''' MOTHERLASTNAME takes LASTNAME. The item is returned as it is, and a DBNull is not Nothing,
    ''' so SetValue still writes it.
    ''' </summary>
    Private Class ComplexDefaultValue_CopyFromADTField
        Inherits ComplexValue
        Private _fieldName As String
        Public Sub New(FieldNameToCopyFrom As String)
            _fieldName = FieldNameToCopyFrom
        End Sub
        Public Overrides Function GetValue(EnvData As InterfaceEnvData) As Object
            Return EnvData.ADTData.Item(_fieldName)
        End Function
    End Class

    Private Class ComplexDefaultValue_LMP
        Inherits ComplexValue
        Public Overrides Function GetValue(EnvData As InterfaceEnvData) As Object
            ' LMP is BirthDate minus GAWeeksDefault weeks; for example, GAWeeksDefault 38 gives a
            ' date 266 days before birth. Nothing, and so no default, results when BirthDate is
            ' DBNull or the config item is not numeric.
            If Not IsDBNull(EnvData.ADTData.Item("BirthDate")) Then
                If IsNumeric(NNMConfig.NNMConfigItem("GAWeeksDefault")) Then
                    'Back up from DOB by GAWeeksDefault weeks
                    Return DateAdd(DateInterval.WeekOfYear, -CDbl(NNMConfig.NNMConfigItem("GAWeeksDefault")), GenericADO.DbDate(EnvData.ADTData.Item("BirthDate")))
                Else
                    Return Nothing
                End If
            Else
                Return Nothing
            End If
        End Function
    End Class

    Private Class ComplexDefaultValue_AssignedEDC
        Inherits ComplexValue
        Private Const EDC_WEEKS As Integer = 40
        Public Overrides Function GetValue(EnvData As InterfaceEnvData) As Object
            If Not IsDBNull(EnvData.ADTData.Item("BirthDate")) Then
                If IsNumeric(NNMConfig.NNMConfigItem("GAWeeksDefault")) Then
                    'EDC = LMP - GAWeekDefault + 40Weeks
                    Dim EDCWeeksAdjustment As Integer = (0 - CInt(NNMConfig.NNMConfigItem("GAWeeksDefault"))) + EDC_WEEKS
                    'back up from DOB based on default value
                    Dim BackupDateFromDOB As Date = GenericADO.DbDate(EnvData.ADTData.Item("BirthDate"))
                    'we add forty weeks to back up date
                    Return DateAdd(DateInterval.WeekOfYear, EDCWeeksAdjustment, BackupDateFromDOB)
                Else
                    Return Nothing
                End If
            Else
                Return Nothing
            End If
        End Function
    End Class

#End Region

    ''' <summary>
    ''' Serves both AdmitDate and AdmitTime, selected by _isDate. When the Trigger is A02 (compared
    ''' after trimming and upper-casing) and UseTodayForA02 is set, it uses the server clock from
    ''' ICLADO.SQLServerDateTime. Otherwise it uses AdmissionDate or AdmissionTime from the row.
    ''' Times come back as ISO strings with seconds.
    ''' </summary>
    Private Class ComplexValue_AdmissionDateTime
        Inherits ComplexValue
        Private _isDate As Boolean
        Public Sub New(IsDate As Boolean)
            Me._isDate = IsDate
        End Sub
        Public Overrides Function GetValue(EnvData As InterfaceEnvData) As Object
            Dim v As Object
            If UCase(Trim(GenericADO.DbStr(EnvData.ADTData.Item("Trigger")))) = "A02" And
                            EnvData.UseTodayForA02 Then
                'grabs server date and time, works for date or time
                If Me._isDate Then
                    v = ICLADO.SQLServerDateTime().Date
                Else
                    v = NDDateTime.TimeOnly(ICLADO.SQLServerDateTime()).ToStrISOTimeWSecondsFmt()
                End If
            Else
                ' IIf evaluates both arms before choosing, so AdmissionDate and AdmissionTime are
                ' both converted on every call, whichever one is returned.
                v = IIf(Me._isDate,
                                GenericADO.DbDate(EnvData.ADTData.Item("AdmissionDate")),
                                GenericADO.DbTime(EnvData.ADTData.Item("AdmissionTime")).ToStrISOTimeWSecondsFmt()
                                )
            End If
            Return v
        End Function
    End Class

    Private Class ComplexValue_DeptID
        Inherits ComplexValue
        Public Overrides Function GetValue(EnvData As InterfaceEnvData) As Object
            ' The department ID is AssignedLocation and AssignedRoom, each trimmed and then joined
            ' without a separator; for example, "L1" and "R2" give "L1R2".
            Dim deptID As String = If(Trim(GenericADO.DbStr(EnvData.ADTData.Item("AssignedLocation"))) & Trim(GenericADO.DbStr(EnvData.ADTData.Item("AssignedRoom"))), "")
            ' Falls back to the DefaultDeptID config item when both columns are blank. It also
            ' falls back when no active OurService department with that ID exists in the current
            ' user's organization.
            If Len(deptID) = 0 Then
                Return NNMConfig.NNMConfigItem("DefaultDeptID")
            ElseIf GenericADO.DbInt(ICLADO.ExecScalar("select top 1 1 from Departments where OrgID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID) & " and DepartmentID = " & GenericADO.SQLStr(deptID) & " and Active = 1 and OurService = 1", Nothing, False)) = 1 Then
                Return deptID
            Else
                Return NNMConfig.NNMConfigItem("DefaultDeptID")
            End If
        End Function
    End Class

    ''' <summary>
    ''' Location number n selects column AssignedLocation&lt;n&gt;, table Locations&lt;n&gt; and
    ''' config item DefaultLocation&lt;n&gt;. For example, 2 reads AssignedLocation2 and checks
    ''' Locations2.Location2ID. The ID is kept only if an active row matches; otherwise the
    ''' configured default is returned.
    ''' </summary>
    Private Class ComplexValue_Location
        Inherits ComplexValue
        Private _locationNum As Integer
        Public Sub New(LocationNum As Integer)
            _locationNum = LocationNum
        End Sub
        Public Overrides Function GetValue(EnvData As InterfaceEnvData) As Object
            Dim locationNumStr As String = _locationNum.ToString
            Dim locationID As String = If(Trim(GenericADO.DbStr(EnvData.ADTData.Item("AssignedLocation" & locationNumStr))), "")
            If Len(locationID) = 0 Then
                Return NNMConfig.NNMConfigItem("DefaultLocation" & locationNumStr)
            ElseIf GenericADO.DbInt(ICLADO.ExecScalar("select 1 from Locations" & locationNumStr & " where active = 1 and Location" & locationNumStr & "ID = " & GenericADO.SQLStr(locationID), Nothing, False)) = 1 Then
                Return locationID
            Else
                Return NNMConfig.NNMConfigItem("DefaultLocation" & locationNumStr)
            End If
        End Function
    End Class

    Private Class ComplexValue_BirthOrder
        Inherits ComplexValue
        Private _isBirthOrder As Boolean
        Public Sub New(IsBirthOrder As Boolean)
            _isBirthOrder = IsBirthOrder
        End Sub
        Public Overrides Function GetValue(EnvData As InterfaceEnvData) As Object
            ' One class serves BirthOrder (True) and OutOfTotalBirths (False), and MultipleBirth
            ' "N" gives 1 to both. Otherwise BirthOrder is parsed from its column, so "2" gives 2
            ' and "B" gives Nothing, and OutOfTotalBirths is Nothing. SetValue always writes a
            ' ComplexValue result, so Nothing is assigned in those cases.
            If UCase(Trim(GenericADO.DbStr(EnvData.ADTData.Item("MultipleBirth")))) = "N" Then
                Return 1 'set for all NON Multible Births
            ElseIf Me._isBirthOrder Then
                Dim o As Integer
                If Integer.TryParse(GenericADO.DbStr(EnvData.ADTData.Item("BirthOrder")), o) Then
                    Return o
                Else
                    Return Nothing
                End If
            Else
                Return Nothing
            End If
        End Function
    End Class

    Private Class ComplexValue_SSN
        Inherits ComplexValue
        Public Overrides Function GetValue(EnvData As InterfaceEnvData) As Object
            Dim MotherSSNOrig As String = Trim(GenericADO.DbStr(EnvData.ADTData.Item("MotherSSN")))
            If MotherSSNOrig.Length > 0 Then
                ' A nine-character numeric value is reformatted, and the zero placeholders keep
                ' leading zeros: "012345678" becomes CInt 12345678, then "012-34-5678". Any other
                ' non-empty value, such as an already hyphenated one, is returned trimmed but
                ' otherwise unchanged.
                If IsNumeric(MotherSSNOrig) And MotherSSNOrig.Length = 9 Then
                    Try
                        Return String.Format("{0:000-00-0000}", CInt(MotherSSNOrig))
                    Catch
                        'just set original value if invalid format happens. Should never in theory
                        'though since first check sees if this is a valid number.
                        Return MotherSSNOrig
                    End Try
                Else
                    Return MotherSSNOrig
                End If
            Else
                Return ""
            End If
        End Function
    End Class

    Private Class ComplexValue_MotherAddress
        Inherits ComplexValue
        Public Overrides Function GetValue(EnvData As InterfaceEnvData) As Object
            Dim result As String = modStringFunctions.CC(Trim(GenericADO.DbStr(EnvData.ADTData.Item("MotherAddress"))),
                                                         Trim(GenericADO.DbStr(EnvData.ADTData.Item("MotherAddress2"))))
            ' The street line comes from MotherAddress and MotherAddress2 joined through
            ' modStringFunctions.CC. An empty result is returned as "" explicitly.
            If result.Length = 0 Then
                Return ""
            Else
                Return result
            End If
        End Function
    End Class

    Private Class ComplexValue_MotherZip
        Inherits ComplexValue
        Private ReadOnly isZip5 As Boolean
        Public Sub New(IsZip5 As Boolean)
            Me.isZip5 = IsZip5
        End Sub
        Public Overrides Function GetValue(EnvData As InterfaceEnvData) As Object
            Dim Result As String = Trim(GenericADO.DbStr(EnvData.ADTData.Item("MotherZip")))
            'set to empty string, if forced zip5 is null OR if a zip4 is forced to zip5 format, but the data does not have a nine digit zip w/hyphen. 
            If Result.Length = 0 Then
                Return ""
            ElseIf Result.Contains("-") Then
                Return modStringFunctions.IfStr(isZip5, Result.Split("-"c)(0), Result.Split("-"c)(1))
            Else
                Return modStringFunctions.IfStr(isZip5 And Result.Length = 5, Result, "")
            End If
        End Function
    End Class

#End Region

#Region " ADT Field Definitions "
    ''' <summary>
    ''' To add fields or manipulate field settings, add/edit the collection inits below.
    ''' </summary>
    Private cv As List(Of InterfaceField)
    ''' <summary>
    ''' Builds the field map once and caches it in cv for every later import in the process. The
    ''' InterfaceField constructor validates each entry, so an invalid combination throws on the
    ''' first call.
    ''' </summary>
    Private Function ADTFields() As List(Of InterfaceField)

        If cv Is Nothing Then
            cv = New List(Of InterfaceField)
            With cv
                .Add(New InterfaceField("InfantAdmits.AccountNumber", "HOSPITALID", UsedInUpdate:=True, isAdmitData:=True))
                .Add(New InterfaceField("InfantAdmits.AdmitDate", ComplexValue:=New ComplexValue_AdmissionDateTime(True), UsedInUpdate:=True, isAdmitData:=True))
                .Add(New InterfaceField("InfantAdmits.AdmitTime", ComplexValue:=New ComplexValue_AdmissionDateTime(False), UsedInUpdate:=True, isAdmitData:=True))
                ' DepartmentID and both locations lack UsedInUpdate, so an update of an existing
                ' admission never moves the department or locations.
                .Add(New InterfaceField("InfantDepartmentStays.DepartmentID", ComplexValue:=New ComplexValue_DeptID(), isAdmitData:=True))
                .Add(New InterfaceField("InfantLiveBirths.BandNumber", "BANDNUMBER", UsedInUpdate:=True))
                .Add(New InterfaceField("InfantLiveBirths.BirthDate", "BIRTHDATE", UsedInUpdate:=True))
                .Add(New InterfaceField("InfantLiveBirths.BirthOrder", ComplexValue:=New ComplexValue_BirthOrder(True), UsedInUpdate:=True))
                .Add(New InterfaceField("InfantLiveBirths.BirthTime", "BIRTHTIME", UsedInUpdate:=True, DefaultValue:="00:00:00", DefaultUsedInQuickAdmit:=False))
                .Add(New InterfaceField("InfantLiveBirths.OutOfTotalBirths", ComplexValue:=New ComplexValue_BirthOrder(False), UsedInUpdate:=True))
                .Add(New InterfaceField("Infants.AlternateID", "SECONDARYID", UsedInUpdate:=True))
                .Add(New InterfaceField("Infants.FirstName", "FIRSTNAME", UsedInUpdate:=True))
                .Add(New InterfaceField("Infants.GenderCodeID", "SEX", UsedInUpdate:=True))
                .Add(New InterfaceField("Infants.LastName", "LASTNAME", UsedInUpdate:=True))
                ' MedicalRecordNumber is how QuickAdmitDataFromADT finds existing infants, and it
                ' has no UsedInUpdate, so it is written only for new infants.
                .Add(New InterfaceField("Infants.MedicalRecordNumber", "MEDRECID"))
                .Add(New InterfaceField("Infants.MiddleName", "MIDDLENAME", UsedInUpdate:=True))
                .Add(New InterfaceField("LocationsHistory.CurrentLocation1ID", ComplexValue:=New ComplexValue_Location(1), isAdmitData:=True))
                .Add(New InterfaceField("LocationsHistory.CurrentLocation2ID", ComplexValue:=New ComplexValue_Location(2), isAdmitData:=True))
                .Add(New InterfaceField("Mothers.CurrentFirstName", "MOTHERFIRSTNAME", UsedInUpdate:=True, DefaultValue:="Mom"))
                .Add(New InterfaceField("Mothers.CurrentLastName", "MOTHERLASTNAME", UsedInUpdate:=True, DefaultValue:=New ComplexDefaultValue_CopyFromADTField("LASTNAME")))
                .Add(New InterfaceField("Mothers.CurrentMiddleName", "MOTHERMIDDLENAME", UsedInUpdate:=True))
                .Add(New InterfaceField("Mothers.DateOfBirth", "MOTHERBIRTHDATE", UsedInUpdate:=True))
                .Add(New InterfaceField("Mothers.MedicalRecordNumber", "MOTHERMRN", UsedInUpdate:=True))
                .Add(New InterfaceField("Mothers.SSN", ComplexValue:=New ComplexValue_SSN(), UsedInUpdate:=True))
                .Add(New InterfaceField("PregnancyMotherDemog.MotherAddrCity", "MOTHERCITY", UsedInUpdate:=True))
                .Add(New InterfaceField("PregnancyMotherDemog.MotherAddrState", "MOTHERSTATE", UsedInUpdate:=True))
                .Add(New InterfaceField("PregnancyMotherDemog.MotherAddrStreet", ComplexValue:=New ComplexValue_MotherAddress(), UsedInUpdate:=True))
                .Add(New InterfaceField("PregnancyMotherDemog.MotherAddrZipCode5", ComplexValue:=New ComplexValue_MotherZip(True), UsedInUpdate:=True))
                .Add(New InterfaceField("PregnancyMotherDemog.MotherAddrZipCode4", ComplexValue:=New ComplexValue_MotherZip(False), UsedInUpdate:=True))
                .Add(New InterfaceField("PregnancyMotherDemog.MotherAddressCountryID", "MOTHERCOUNTRY", UsedInUpdate:=True))
                .Add(New InterfaceField("PregnancyMotherDemog.MotherPhone", "MotherPhone", UsedInUpdate:=True))
                'Configurable defaults..
                .Add(New InterfaceField("InfantAdmits.Weight", DefaultValue:=New ComplexDefaultValue_FromConfig("BirthWeightDefault"), DefaultUsedInQuickAdmit:=False, isAdmitData:=True))
                .Add(New InterfaceField("InfantAdmits.WorkingWeight", DefaultValue:=New ComplexDefaultValue_FromConfig("BirthWeightDefault"), DefaultUsedInQuickAdmit:=False, isAdmitData:=True))
                .Add(New InterfaceField("InfantAdmits.DoctorIDAdmit", DefaultValue:=New ComplexDefaultValue_FromConfig("UnknownPhysicianID"), isAdmitData:=True))
                .Add(New InterfaceField("InfantAdmits.DoctorIDPediatrician", DefaultValue:=New ComplexDefaultValue_FromConfig("UnknownPhysicianID"), isAdmitData:=True))
                .Add(New InterfaceField("InfantAdmits.DoctorIDPrimary", DefaultValue:=New ComplexDefaultValue_FromConfig("UnknownPhysicianID"), isAdmitData:=True))
                .Add(New InterfaceField("InfantAdmits.ReferredBy", DefaultValue:="U", isAdmitData:=True))
                .Add(New InterfaceField("InfantLiveBirths.BasisOfGestationalAge", DefaultValue:="Not Yet Specified"))
                .Add(New InterfaceField("InfantLiveBirths.BirthWeight", DefaultValue:=New ComplexDefaultValue_FromConfig("BirthWeightDefault"), DefaultUsedInQuickAdmit:=False))
                .Add(New InterfaceField("InfantLiveBirths.GestationalAgeDaysAdd", DefaultValue:=0, DefaultUsedInQuickAdmit:=False))
                .Add(New InterfaceField("InfantLiveBirths.GestationalAgeWeeks", DefaultValue:=New ComplexDefaultValue_FromConfig("GAWeeksDefault"), DefaultUsedInQuickAdmit:=False))
                .Add(New InterfaceField("InfantLiveBirths.HospitalID", DefaultValue:=New ComplexDefaultValue_FromConfig("OutsideHospitalIDDefault")))
                .Add(New InterfaceField("InfantLiveBirths.SizeVSGestationalAge", DefaultValue:="Not Yet Specified"))
                .Add(New InterfaceField("InfantLiveBirths.UltimateDeliveryMethod", DefaultValue:="U"))
                .Add(New InterfaceField("Pregnancies.AssignedEDC", DefaultUsedInQuickAdmit:=False, DefaultValue:=New ComplexDefaultValue_AssignedEDC()))
                .Add(New InterfaceField("Pregnancies.AssignedEDCBasedOn", DefaultValue:="LMP", DefaultUsedInQuickAdmit:=False))
                .Add(New InterfaceField("Pregnancies.DoctorIDPrimaryOB", DefaultValue:=New ComplexDefaultValue_FromConfig("UnknownPhysicianID")))
                .Add(New InterfaceField("Pregnancies.LastMenstrualPeriodDate", DefaultValue:=New ComplexDefaultValue_LMP(), DefaultUsedInQuickAdmit:=False))
            End With
        End If
        Return cv
    End Function
#End Region

#Region " Transfer ADT Data from ADT to existing patient, updating Admit Records if needed "
    ''' <summary>
    ''' Full import without the form. It builds the data with QuickAdmitDataFromADT(…, False),
    ''' validates the infant and then the admission, and commits both in one transaction. Every
    ''' failure shows ErrorPrompt and returns False. InfantID and AdmitID are assigned only on
    ''' success.
    ''' </summary>
    Public Function TransferADT(ByVal ADTDataID As Integer, ByRef InfantID As Integer, ByRef AdmitID As Integer) As Boolean
        Dim DataObject As QuickAdmitData = Nothing
        If Not modADTInterface.QuickAdmitDataFromADT(ADTDataID, False, DataObject) Then Return False

        'Validation
        DataObject.SetInterfaceMode(True)
        If Not DataObject.InfantData.Validate() Then
            ErrorPrompt(DataObject.InfantData.Err.Description)
            Return False
        End If

        'Get a departmentstay record into an instance of the id class
        Dim ADTDS As AdmissionData.AuxilaryDataObj = DataObject("InfantDepartmentStays")
        ' Admission validation uses the InfantDepartmentStays auxiliary record taken from the data
        ' object.
        If Not DataObject.AdmissionData.Admission_ValidateForCommit(ADTDS) Then
            ErrorPrompt(DataObject.AdmissionData.Err.Description)
            Return False
        End If
        ' Clears validation errors once both checks pass, before any saving starts.
        DataObject.ClearErrors()

        'Saving
        Dim UsingTrans As Boolean = False
        Dim Trans As IDbTransaction = Nothing
        Try
            ' TransOpenChk fills UsingTrans and Trans, and the same pair is passed to every later
            ' commit or rollback call, so these calls must stay paired.
            ICLADO.TransOpenChk(UsingTrans, Trans)

            'Its reviewed! So update ADTData record and log the admit to this infant.
            ICLADO.ExecNonQuery("Update ADTData set Reviewed = " & ADTDataReviewedState.Admitted & ", UpdatedBy = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID) & ", UpdatedOn = dbo.ISOGetDate() where ADTDataID = " & ADTDataID, Trans, "")
            If Not DataObject.InfantData.Commit() Then
                ICLADO.TransRollbackChk(UsingTrans, Trans)
                ErrorPrompt(DataObject.InfantData.Err.Description)
                Return False
            End If

            If Not DataObject.AdmissionData.Admission_Commit() Then
                ICLADO.TransRollbackChk(UsingTrans, Trans)
                ErrorPrompt(DataObject.AdmissionData.Err.Description)
                Return False
            End If

            'End the transaction
            ICLADO.TransCommitChk(UsingTrans, Trans)

        Catch ex As Exception
            ICLADO.TransRollbackChk(UsingTrans, Trans)
            Throw
        End Try

        ' Shown only after a successful commit, when the infant was linked to an existing mother.
        If DataObject.InfantData.ExistingMotherSelected Then
            Dim BoxText As String = _
"Since you linked this infant to an existing mother, the mother information on the interface " &
"transmission was replaced with that of the existing mother. If you wish to review or change " &
"the mother information, please use the Demographics/OBhx Screen."
            modMsgBox.MsgBox(BoxText, MsgBoxStyle.OkOnly, "Status Message")
        End If

        ' Return values come from the committed objects, so callers receive the IDs assigned
        ' during Commit and Admission_Commit.
        InfantID = DataObject.InfantData.PatientID
        AdmitID = CInt(DataObject.AdmissionData.AdmitID)

        DataObject.SetInterfaceMode(False)
        Return True
    End Function
#End Region


    ''' <summary>
    ''' Loads the ADTData row and throws RecordNotFoundException when it is missing. It then looks
    ''' up the infant by MedRecID in the current organization. A new infant, or an infant with no
    ''' admissions, goes to NewAdmission; otherwise the Trigger and the last admission decide.
    ''' Output is set only when True is returned.
    ''' </summary>
    Public Function QuickAdmitDataFromADT(ADTDataID As Integer, ShowingQuickAdmitForm As Boolean, ByRef Output As QuickAdmitData) As Boolean
        Dim drs As Data.DataTable = Nothing
        ICLADO.CreateAndFillDt("select top 1 * from ADTDATA where ADTDataID = " & ADTDataID, drs, Nothing)
        If drs Is Nothing OrElse drs.Rows.Count = 0 Then _
            Throw New RecordNotFoundException(ICLADO.GetConnection(), "ADTData", "ADTDataID = " & ADTDataID)

        Dim rwADTData As DataRow = drs(0)
        ' An InfantID of 0 is treated as no match, so a new NNMInfant is created.
        Dim InfantID As Integer = GenericADO.DbInt(ICLADO.ExecScalar("select top 1 PatientID from Infants where MedicalRecordNumber = " & GenericADO.SQLStr(rwADTData("MedRecID")) & " and OrgID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID), Nothing, False))
        If InfantID = 0 Then
            'new patient
            Dim infant As NNMInfant = New NNMInfant("modadtinterface.quickadmitfromadt")
            Output = NewAdmission(rwADTData, infant, ShowingQuickAdmitForm)
            Return True
        End If

        Dim patient As NNMInfant = New NNMInfant(NNMGlobals.CurrentUser.OrgID, InfantID, "frmpatientcentral.new")
        Dim admission As AdmissionData = patient.Admissions.LastAdmission

        'Check to see if patient has previous admissions
        If admission Is Nothing Then
            'no previous admissions, create a new admission
            Output = NewAdmission(rwADTData, patient, ShowingQuickAdmitForm)
            Return True
        Else
            'If a previous patient found update the A discharged patient.
            Dim sTrigger As String = GenericADO.DbStr(rwADTData("Trigger")).ToUpper
            Dim AdmitDateTime As DateTime = GenericADO.DbDateTimeCombine(rwADTData("AdmissionDate"), rwADTData("AdmissionTime"))

            ' Any trigger other than A08 is treated as a new admission. It must start after the
            ' last admission and after that stay's discharge. Example: last stay admitted day 1
            ' and discharged day 5; an admit on day 3 is refused, day 7 prompts for readmission,
            ' and an undischarged stay gives the active admission error.
            If sTrigger <> "A08" Then
                'if newadmit/trans then a check to make sure the patient hasn't been admitted since the DOB.
                If AdmitDateTime < admission.AdmitDateTime Then
                    ErrorPrompt("This admission date/time is prior to another admission already on the system.  There can not be any new admissions prior to existing admissions.")
                    Return False
                End If

                'Check to see if the patient has a discharged admission
                If admission.DischargeDateTime IsNot Nothing Then
                    'If they are discharged then check the date range since the birth date
                    If AdmitDateTime < admission.DischargeDateTime Then
                        ErrorPrompt("This admit date/time is within an existing hospital stay.")
                        Return False
                    Else
                        Dim BoxText As New System.Text.StringBuilder()
                        BoxText.AppendLine("The Medical Record Number matches a previous admission.")
                        BoxText.AppendLine()
                        BoxText.AppendLine("MRN:  " & patient.MedicalRecordNumber)
                        BoxText.AppendLine("Last Name:  " & patient.LastName)
                        BoxText.AppendLine("First Name:  " & patient.FirstName)
                        BoxText.AppendLine("DOB:  " & Format(patient.BirthDateTime, "MM/dd/yy"))
                        BoxText.AppendLine("Sex:  " & patient.GenderName)
                        BoxText.AppendLine()
                        BoxText.AppendLine("Is this a readmission for an existing patient?")
                        If modMsgBox.MsgBox(BoxText.ToString(), MsgBoxStyle.YesNo, "Readmission?") = MsgBoxResult.Yes Then
                            Output = NewAdmission(rwADTData, patient, ShowingQuickAdmitForm)
                            Return True
                        Else
                            ErrorPrompt("Duplicate Medical Record Numbers are not allowed.")
                            Return False
                        End If
                    End If
                Else
                    'the patient is currently an inpatient
                    ErrorPrompt("The patient already has an active admission.")
                    Return False
                End If
            Else
                'Updates to a stay, make sure the stay has not been discharged.
                'If it has, ask the user if they want to process it as a re-admission.
                If admission.DischargeDateTime IsNot Nothing Then
                    If AdmitDateTime < admission.DischargeDateTime Then
                        ErrorPrompt("The infant has already been discharged from this service stay, so any updates must be done from Neonatal Notes Manager directly.")
                        Return False
                    End If
                    If modMsgBox.MsgBox("This transaction is after the last stay found" & vbCrLf &
                        "Would you like to process as a new Admission?", MsgBoxStyle.YesNo, "Readmission?") = MsgBoxResult.Yes Then
                        Output = NewAdmission(rwADTData, patient, ShowingQuickAdmitForm)
                        Return True
                    Else
                        Return False
                    End If
                End If
            End If

            ' Reached only for A08 when the last admission has no discharge, so the update targets
            ' that open stay.
            Output = UpdateAdmission(rwADTData, patient, ShowingQuickAdmitForm)
            Return True
        End If

    End Function

    ''' <summary>
    ''' For an A02 trigger with GarvefenUseTodayAsAdmitOnA02 set, the admit date and time switch to
    ''' server time. If UseTodayAsAdmitOnA02Warning is also set, the user may decline and keep the
    ''' transmitted values.
    ''' </summary>
    Private Function NewAdmission(drADTData As DataRow, infant As NNMInfant, ShowingQuickAdmitForm As Boolean) As QuickAdmitData
        Dim sTrigger As String = GenericADO.DbStr(drADTData("Trigger")).ToUpper
        Dim UseTodayAsAdmit As Boolean = False
        If sTrigger = "A02" AndAlso GenericADO.DbBool(NNMConfig.NNMConfigItem("GarvefenUseTodayAsAdmitOnA02")) Then
            'if a transfer, change the admit time to right now.
            UseTodayAsAdmit = True
            If GenericADO.DbBool(NNMConfig.NNMConfigItem("UseTodayAsAdmitOnA02Warning")) Then
                If modMsgBox.MsgBox("The current configuration is set to override the Admission Date and Time with the Current Date and Time." & vbCrLf &
                    "Click Yes to use the Current Date and Time as the Admission Date and Time.  Click No to use the Admission Date and Time recieved on the interface transaction.", vbYesNo, "Warning") = vbNo Then
                    UseTodayAsAdmit = False
                End If
            End If
        End If

        'Setup and populate fields
        infant.Admissions.CreateAdmission()
        ' CreateAdmission runs before QuickAdmitData is built, so the new object sees the new
        ' admission.
        Dim Output As New QuickAdmitData(infant)
        ' Configuration defaults are applied only in AddMode and before the interface fields.
        ' Values written later by InitalizeQuickAdmitData therefore take precedence over them.
        If infant.EditMode = NNMInfant.InfantEditMode.AddMode Then Output.SetDefaultValues()

        Return InitalizeQuickAdmitData(New InterfaceEnvData(Output, drADTData, ShowingQuickAdmitForm, UseTodayAsAdmit))
    End Function

    ''' <summary>
    ''' Points ActiveAdmission at LastAdmission so field writes land on the latest stay. No
    ''' admission is created, and UseTodayForA02 is always False, so an update never replaces the
    ''' admit time with server time.
    ''' </summary>
    Private Function UpdateAdmission(drADTData As DataRow, infant As NNMInfant, ShowingQuickAdmitForm As Boolean) As QuickAdmitData
        'Set Latest ADT Data to the last admission
        infant.ActiveAdmission = infant.LastAdmission

        'Setup and populate fields
        Dim Output As New QuickAdmitData(infant)

        Return InitalizeQuickAdmitData(New InterfaceEnvData(Output, drADTData, ShowingQuickAdmitForm, False))
    End Function

    ''' <summary>
    ''' Order matters here. Quick Admit control defaults (only when ForQuickAdmit) come first, then
    ''' every interface field, so a non-empty ADT value overwrites a control default. ADTDataID is
    ''' set last from the row. The closing cast holds because both callers pass a QuickAdmitData.
    ''' </summary>
    Private Function InitalizeQuickAdmitData(envData As InterfaceEnvData) As QuickAdmitData

        'Work the interface data onto the Quick Admit form controls.
        If envData.ForQuickAdmit Then
            ' For each selected Quick Admit field, the FieldDef's DefaultValueForCtl is written to
            ' its TableColumnName only when it is not Nothing.
            Dim qaFields() As String = Garvefen.NNM.QuickAdmit.QuickAdmitConfig.SelectedFieldsAsArray

            'Set the defaults of the QuickAdmit fields
            For Each dataField As String In qaFields
                Dim field As QuickAdmit.FieldDef = QuickAdmit.FieldDefinitions.ItemByFieldName(dataField)
                If Not field.DefaultValueForCtl Is Nothing Then
                    envData.DataObject.Field(field.TableColumnName) = field.DefaultValueForCtl
                End If
            Next
        End If

        'Move the mapped interface fields into the new admit form.
        For Each adtField As InterfaceField In ADTFields()
            adtField.SetValue(envData)
        Next

        'Do not Set Values from Configuration Here. that is done in the setdefaultvalues method.
        'Setting them twice just sets warnings for red font.

        envData.DataObject.ADTDataID = GenericADO.DbInt(envData.ADTData.Item("ADTDataID"))

        Return CType(envData.DataObject, QuickAdmitData)
    End Function

#Region " New Methods "


#Region " Error Handling "

    ''' <summary>
    ''' Every failure message from this module is shown with the same HL7 heading and title, with
    ''' OkOnly.
    ''' </summary>
    Private Sub ErrorPrompt(ByVal Msg As String)
        modMsgBox.MsgBox("An event occurred while processing the HL7 Message." & vbCrLf & vbCrLf & Msg, MsgBoxStyle.OkOnly, "Error Message")
    End Sub

#End Region

#End Region

End Module

End Namespace
