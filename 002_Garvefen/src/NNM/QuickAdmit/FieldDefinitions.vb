' Builds, once per application domain, a static catalog of FieldDef entries describing the
' quick-admit fields, plus a lazily loaded cache of lookup tables for their pick lists. The shared
' constructor registers each top-level definition through Add, which indexes it in two
' dictionaries: one by field name and one by table-column name. The lookup properties read those
' dictionaries and throw when a key is missing. Lists builds each lookup DataTable on first access
' from SQL or from semicolon-delimited strings, keyed as "Table.Column", and InvalidateListsCache
' drops that cache so the next access reloads it.
Imports Garvefen.IGlobal
Imports Garvefen.ICommon
Imports System.Data.SqlClient

Namespace NNM.QuickAdmit
''' <summary>
''' All members are Shared, so the catalog lives for the application domain. Configuration items,
''' the current user's OrgID and the default-state query in the shared constructor are evaluated
''' only once, when the type is first touched. Later configuration changes do not alter the
''' definitions, and InvalidateListsCache does not rebuild them.
''' </summary>
Public Class FieldDefinitions

    ''' <summary>
    ''' Holds the entries that Add receives with Child false, keyed by FieldName. It backs both
    ''' Items and ItemByFieldName. Dictionary.Add throws on a repeated FieldName, so each top-level
    ''' FieldName registered in the shared constructor must be unique.
    ''' </summary>
    Private Shared _itemsFieldName As New Dictionary(Of String, FieldDef)
    ''' <summary>
    ''' Holds the entries that Add receives with a non-empty NNMColumnName, keyed by
    ''' TableColumnName. Entries without one, such as composite fields whose columns live only in
    ''' their complex data entry, cannot be looked up here. A repeated TableColumnName also makes
    ''' Dictionary.Add throw.
    ''' </summary>
    Private Shared _itemsTableColumnName As New Dictionary(Of String, FieldDef)

    ''' <summary>
    ''' Any exception raised here, such as a duplicate key or a failing scalar query, surfaces as a
    ''' TypeInitializationException on the first use of FieldDefinitions. The type then stays
    ''' unusable for the rest of the application domain.
    ''' </summary>
    Shared Sub New()
        'Infant
        Add(New FieldDef("Gender", "InfantGender", "Infants", "GenderCodeID", Nothing, True, New ComplexDataEntry_Gender))
        Add(New FieldDef("Infant First Name", "InfantFirstName", "Infants", "FirstName", Nothing, True))
        Add(New FieldDef("Infant Middle Name", "InfantMiddleName", "Infants", "MiddleName", Nothing, False, Nothing))
        Add(New FieldDef("Infant Last Name", "InfantLastName", "Infants", "LastName", Nothing, True, New ComplexDataEntry_InfantLastName))
        Add(New FieldDef("Infant Also Known As", "InfantAKA", "Infants", "AlsoKnownAs", Nothing, False, Nothing))
        ' No column name is passed here; the two column names travel inside
        ' ComplexDataEntry_DateTime instead. The same pattern recurs for the other DateTime,
        ' gestational age, amniotic fluid and blood type entries.
        Add(New FieldDef("Infant Birth DateTime", "DOB", "InfantLiveBirths", Nothing, Nothing, True, New ComplexDataEntry_DateTime("BirthDate", "BirthTime", True)))
        ' The two nested FieldDefs are only constructed and handed to the complex entry; this
        ' constructor does not pass them to Add. As a result they do not appear in _itemsFieldName
        ' under their own names.
        Add(New FieldDef("Birth Order", "BO", "InfantLiveBirths", Nothing, Nothing, False, New ComplexDataEntry_BirthOrder(New FieldDef("Infant Birth Order", "InfantBirthOrder", "InfantLiveBirths", "BirthOrder"),
                                                                                                                           New FieldDef("Infant Birth Order", "InfantBirthOrderOutOf", "InfantLiveBirths", "OutOfTotalBirths"))))
        Add(New FieldDef("Birth Weight", "InfantBirthWeight", "InfantLiveBirths", "BirthWeight", Nothing, True, New ComplexDataEntry_BirthWeight))
        Add(New FieldDef("Gestational Age", "GA", "InfantLiveBirths", Nothing, Nothing, True, New ComplexDataEntry_GestationAge("GestationalAgeWeeks", "GestationalAgeDaysAdd", "BasisOfGestationalAge")))
        Add(New FieldDef("Size vs. Gestational Age", "SizevsGestationalAge", "InfantLiveBirths", "SizeVSGestationalAge"))
        Add(New FieldDef("Infant Medical Record Number", "InfantMRN", "Infants", "MedicalRecordNumber", Nothing, New ComplexIsRequired_FromConfig("RequireMRN")))
        Add(New FieldDef(NNMConfigItem("BandNumberLabel"), "InfantBandNumber", "InfantLiveBirths", "BandNumber", Nothing, New ComplexIsRequired_FromConfig("requireBandNumber")))
        Add(New FieldDef(NNMConfigItem("AlternateIDLabel"), "AlternateID", "Infants", "AlternateID", Nothing, New ComplexIsRequired_FromConfig("RequireAlternateID")))
        Add(New FieldDef("Infant SSN", "SSN", "Infants", "SSN", Nothing, False, New ComplexDataEntry_SSNTextBox))
        ' NNMGlobals.CurrentUser.OrgID is captured once, for whichever user is current when the
        ' type initializes. It is not re-read per admission.
        Add(New FieldDef("Birth Hospital", "BirthHospital", "InfantLiveBirths", "HospitalID", NNMGlobals.CurrentUser.OrgID))
        Add(New FieldDef("Birth Length", "InfantBirthLength", "InfantLiveBirths", "Length"))
        Add(New FieldDef("Birth Head Circumference", "InfantHeadCirc", "InfantLiveBirths", "HeadCirc"))
        Add(New FieldDef("Birth Abdominal Girth", "InfantBirthABGirth", "InfantLiveBirths", "AbdominalGirth"))
        Add(New FieldDef("Birth Chest Circumference", "InfantBirthChestGirth", "InfantLiveBirths", "ChestGirth"))
        Add(New FieldDef("Number of Cord Vessels", "InfantNumberOfCordVessels", "InfantLiveBirths", "CordVesselsCount"))
        Add(New FieldDef("Delivery Method", "UltimateDeliveryMethod", "InfantLiveBirths", "UltimateDeliveryMethod", , True))
        Add(New FieldDef("Apgar Score", "AS", "InfantLiveBirths", Nothing, Nothing, False, New ComplexDataEntry_Apgar(New FieldDef("Apgar 1 Min", "Apgar1", "InfantLiveBirths", "ApgarScore1Min"),
                                                                                                                          New FieldDef("Apgar 5 Min", "Apgar2", "InfantLiveBirths", "ApgarScore5Min"),
                                                                                                                          New FieldDef("Apgar 10 Min", "Apgar10", "InfantLiveBirths", "ApgarScore10Min"))))
        Add(New FieldDef("Amniotic fluid", "Amni", "Fetuses", Nothing, Nothing, False, New ComplexDataEntry_AmnioticFluid("FluidClear", "FluidBlood", "FluidMeconium")))
        Add(New FieldDef("Membranes Rupture DateTime", "MRDT", "Fetuses", Nothing, Nothing, False, New ComplexDataEntry_DateTime("MembraneRuptureDate", "MembraneRuptureTime")))
        Add(New FieldDef("Infant Language", "InfantLanguage", "Infants", "InfantLanguageID"))
        Add(New FieldDef("Ethnicity", "InfantEthnicity", "Infants", "EthnicID"))
        Add(New FieldDef("Infant Blood Type", "BT", "Infants", Nothing, Nothing, False, New ComplexDataEntry_BloodType("BloodType", "BloodRh")))

        'Mother
        Add(New FieldDef("Mother First Name", "MotherFirstName", "Mothers", "CurrentFirstName", "Mom", True))
        Add(New FieldDef("Mother Middle Name", "MotherMiddleName", "Mothers", "CurrentMiddleName"))
        Add(New FieldDef("Mother Last Name", "MotherLastName", "Mothers", "CurrentLastName", , True))
        Add(New FieldDef("Maiden Last Name", "MotherMaidenLastName", "Mothers", "MaidenLastName"))
        Add(New FieldDef("Mother Birth Date", "MotherBirthDate", "Mothers", "DateOfBirth"))
        Add(New FieldDef("Mother Medical Record Number", "MotherMRN", "Mothers", "MedicalRecordNumber"))
        Add(New FieldDef("Mother SSN", "MSSN", "Mothers", "SSN", , , New ComplexDataEntry_SSNTextBox))
        ' The five child FieldDefs all target the Pregnancies table. Only the parent with
        ' FieldName "G" is registered through Add here.
        Add(New FieldDef("Gravida", "G", "Pregnancies", Nothing, Nothing, False, New ComplexDataEntry_Gravida(New FieldDef("G", "G", "Pregnancies", "Pregnancies"),
                                                                                                                   New FieldDef("F", "F", "Pregnancies", "FullTerms"),
                                                                                                                   New FieldDef("P", "P", "Pregnancies", "Prematures"),
                                                                                                                   New FieldDef("A", "A", "Pregnancies", "Abortions"),
                                                                                                                   New FieldDef("L", "L", "Pregnancies", "LivingChildren"))))
        Add(New FieldDef("Mother Blood Type", "MBT", "Mothers", Nothing, Nothing, False, New ComplexDataEntry_BloodType("BloodType", "BloodRh")))

        Add(New FieldDef("Last Menstrual Period", "LMP", "Pregnancies", "LastMenstrualPeriodDate"))
        Add(New FieldDef("EDC", "EDC", "Pregnancies", Nothing, Nothing, New ComplexIsRequired_FromConfig("RequireEDC"), New ComplexDataEntry_EDC("AssignedEDC", "AssignedEDCBasedOn")))
        Add(New FieldDef("Prenatal Care", "PrenatalCare", "Pregnancies", "PrenatalCare"))
        Add(New FieldDef("Prior C-Section", "PriorCSection", "Pregnancies", "PriorCsection"))
        Add(New FieldDef("VBAC Attempted", "VBACAttempted", "PregnancyDeliveryStatistics", "TriedVBAC"))
        Add(New FieldDef("Mother Transported to Our Hospital from", "InfantMotherTransHosp", "InfantLiveBirths", "MotherTransportedFromHospitalID"))
        Add(New FieldDef("Marital Status", "MotherMaritalStatus", "PregnancyMotherDemog", "MotherMaritalStatusID"))
        Add(New FieldDef("Primary OB ID", "PriOB", "Pregnancies", "DoctorIDPrimaryOB", , , New ComplexDataEntry_PhysicianPicker("DoctorIDPrimaryOB")))
        Add(New FieldDef("Labor Onset DateTime", "LDT", "PregnancyDeliveryStatistics", , , , New ComplexDataEntry_DateTime("LaborOnsetDate", "LaborOnsetTime")))
        Add(New FieldDef("Feeding Preference", "FeedingPrefCode", "Pregnancies", "FeedingPrefCode", , , New ComplexDataEntry_NursingFlowsheetSingleSelect))
        Add(New FieldDef("First Breast Pump DateTime", "FBPDT", "Pregnancies", , , , New ComplexDataEntry_DateTime("FirstBreastPumpDate", "FirstBreastPumpTime")))
        Add(New FieldDef("Perinatal History Other Information", "BirthHistoryComments", "PregnancyComments", "BirthHistoryComments"))
        Add(New FieldDef("Street Address", "AdrStreetName", "PregnancyMotherDemog", "MotherAddrStreet"))
        Add(New FieldDef("Apt Number", "AdrAptNumber", "PregnancyMotherDemog", "MotherAddrApptNumber"))
        Add(New FieldDef("City", "AdrCity", "PregnancyMotherDemog", "MotherAddrCity"))
        ' Runs a database query during type initialization. The state name from the DefaultState
        ' configuration item is quoted via SQLStr, and the scalar result is passed through DbStr.
        ' If no active state matches, the value is whatever DbStr returns for an empty scalar.
        Add(New FieldDef("State", "AdrState", "PregnancyMotherDemog", "MotherAddrState", DbStr(ICLADO.ExecScalar("Select StateID from States where Active = 1 and StateName = " & SQLStr(NNMConfigItem("DefaultState")), , False))))
        ' This parent has no table or column of its own. Its two children split the ZIP code
        ' across MotherAddrZipCode5 and MotherAddrZipCode4.
        Add(New FieldDef("Zip Code", "Z", , , , , New ComplexDataEntry_ZipCode(New FieldDef("Zip Code", "MotherAdrZip5", "PregnancyMotherDemog", "MotherAddrZipCode5"),
                                                                                   New FieldDef("Zip Code", "MotherAdrZip4", "PregnancyMotherDemog", "MotherAddrZipCode4"))))
        Add(New FieldDef("County", "AdrCounty", "PregnancyMotherDemog", "MotherAddrCounty"))
        Add(New FieldDef("Country", "AdrCountry", "PregnancyMotherDemog", "MotherAddressCountryID", "USA"))
        Add(New FieldDef("Inside City", "InsideCity", "PregnancyMotherDemog", "MotherInsideCity"))
        Add(New FieldDef("Mother Home Phone", "HomePhone", "PregnancyMotherDemog", "MotherPhone"))
        Add(New FieldDef("Mother Alternate Phone", "AltPhone", "PregnancyMotherDemog", "MotherAlternatePhone"))
        Add(New FieldDef("Mother Hospital Room Phone", "MotherHospRoomPhone", "PregnancyMotherDemog", "MotherHospRoomPhone"))
        Add(New FieldDef("Mother Fax", "Fax", "PregnancyMotherDemog", "MotherFax"))
        Add(New FieldDef("Mother Cell Phone", "Pager", "PregnancyMotherDemog", "MotherPager"))
        Add(New FieldDef("Mother Email", "Email", "PregnancyMotherDemog", "MotherEmail"))
        Add(New FieldDef("Mother Web Site", "WebSite", "PregnancyMotherDemog", "MotherWebSite"))
        Add(New FieldDef("Mother Occupation", "Occupation", "PregnancyMotherDemog", "MotherOccupationID"))
        Add(New FieldDef("Mother Industry", "Industry", "PregnancyMotherDemog", "MotherIndustryID"))
        Add(New FieldDef("Mother Employer", "Employer", "PregnancyMotherDemog", "MotherEmployer"))
        Add(New FieldDef("Mother Years Education", "Education", "PregnancyMotherDemog", "MotherYearsOfEducation"))
        Add(New FieldDef("Mother Religion", "Religion", "PregnancyMotherDemog", "MotherReligionID"))
        Add(New FieldDef("Mother Primary Language", "Language1", "PregnancyMotherDemog", "MotherPrimaryLanguageID"))
        Add(New FieldDef("Mother Secondary Language", "Language2", "PregnancyMotherDemog", "MotherSecondLanguageID"))
        Add(New FieldDef("Mother Primary Payer", "Payer1", "PregnancyMotherDemog", "InsPlanIDPrimary"))
        Add(New FieldDef("Mother Secondary Payer", "Payer2", "PregnancyMotherDemog", "InsPlanIDSecondary"))

        'Father
        Add(New FieldDef("Father First Name", "FatherFirstName", "Infants", "FatherFirstName"))
        Add(New FieldDef("Father Last Name", "FatherLastName", "Infants", "FatherLastName"))
        Add(New FieldDef("Father Home Phone", "FatherHomePhone", "Infants", "FatherHomePhone"))
        Add(New FieldDef("Father Email", "FatherEmail", "Infants", "FatherEmail"))

        'Admit
        Add(New FieldDef("Service Admit DateTime", "AmDT", "InfantAdmits", Nothing, Nothing, True, New ComplexDataEntry_DateTime("AdmitDate", "AdmitTime", True)))
        Add(New FieldDef(NNMConfigItem("DeptLabel"), "DeptID", "InfantDepartmentStays", "DepartmentID", , True))
        ' StrIfEmpty supplies "Location1" as the label when the Location1Label configuration item
        ' is empty. Requiredness is driven by the Location1Required configuration item.
        Add(New FieldDef(StrIfEmpty(NNMConfigItem("Location1Label"), "Location1"), "Loc1WriteOnly", "LocationsHistory", "CurrentLocation1ID", Nothing, New ComplexIsRequired_FromConfig("Location1Required")))
        ItemByFieldName("Loc1WriteOnly").ComplexIsDisallowed = New ComplexIsDisallowed_ConfigHasNoValue("Location1Label", "Location1 Label")
        Add(New FieldDef(StrIfEmpty(NNMConfigItem("Location2Label"), "Location2"), "Loc2WriteOnly", "LocationsHistory", "CurrentLocation2ID", Nothing, New ComplexIsRequired_FromConfig("Location2Required")))
        ItemByFieldName("Loc2WriteOnly").ComplexIsDisallowed = New ComplexIsDisallowed_ConfigHasNoValue("Location2Label", "Location2 Label")
        Add(New FieldDef("Admit Attending", "AdmitDocID", "InfantAdmits", "DoctorIDAdmit", , True))
        Add(New FieldDef("Primary Attending", "DoctorIDPrimary", "InfantAdmits", "DoctorIDPrimary", Nothing, New ComplexIsRequired_FromConfig("RequirePrimaryID")))
        Add(New FieldDef("Primary Resident/NNP", "ResidentID", "InfantAdmits", "ResidentID"))
        Add(New FieldDef("Infant Hospital Transported From", "HospTransFrom", "InfantAdmits", "HospitalIDTransferedFrom"))
        Add(New FieldDef("Account Number", "AccountNumber", "InfantAdmits", "AccountNumber", Nothing, New ComplexIsRequired_FromConfig("RequireAccountNumber")))
        Add(New FieldDef("Admission Actual Weight", "AdmitWeight", "InfantAdmits", "Weight", , True))
        Add(New FieldDef("Admission Working Weight", "AdmitWorkingWeight", "InfantAdmits", "WorkingWeight", , True))
        Add(New FieldDef("Pediatrician ID", "Pedia", "InfantAdmits", "DoctorIDPediatrician", , True, New ComplexDataEntry_PhysicianPicker("DoctorIDPediatrician", frmNNMMedStaffFindID.MedStaffFindSettings.def_Pediatricians)))
        Add(New FieldDef("Referred By", "InfantReferredByAdmit", "InfantAdmits", "ReferredBy", , True))
        Add(New FieldDef("Admission Type", "AdmitTypeID", "InfantAdmits", "AdmitTypeID", Nothing, New ComplexIsRequired_FromConfig("usevonmodule")))

        'Nursing - admit section
        If NNMConfigItem("NursingFlowsheetEnabled") Then
            Add(New FieldDef("Admission Vitals DateTime", "vitals1DT", "NrsVitals1", , , , New ComplexDataEntry_DateTime("DataDate", "DataTime")))
            Add(New FieldDef("Admission Vitals Heart Rate", "HR", "NrsVitals1", "HeartRate"))
            Add(New FieldDef("Admission Vitals Axillary Temperature", "TempAx", "NrsVitals1", "TempPTAxillary"))
            Add(New FieldDef("Admission Vitals Respiratory Rate", "RR", "NrsVitals1", "Respirations"))
            Add(New FieldDef("Admission Vitals Blood Pressure", "BP", "NrsVitals1", "BPText", , , New ComplexDataEntry_BloodPressure))
            Add(New FieldDef("Admission Assess2 DateTime", "assess2DT", "NrsAssessments", , , , New ComplexDataEntry_DateTime("DataDate", "DataTime")))
            Add(New FieldDef("Admission Assess2 Abdominal Girth", "AG", "NrsAssessments", "IntAbdominalGirth"))
        End If
    End Sub

    ''' <summary>
    ''' Indexes one definition. Non-child entries go into the field-name dictionary, and any entry
    ''' with a non-empty NNMColumnName goes into the table-column dictionary. An entry can therefore
    ''' land in both, either, or neither.
    ''' </summary>
    Public Shared Sub Add(ByVal val As FieldDef)
        If Not val.Child Then
            _itemsFieldName.Add(val.FieldName, val) 'not necessary to add children here. children with complexdataentry or subboundfield will be processed and aggregated
        End If
        If val.NNMColumnName <> "" Then _itemsTableColumnName.Add(val.TableColumnName, val) 'This was originally added to deal with collision between Mother and Infant first and last name having the same NNMColumnName of FirstName and LastName respectively.
    End Sub

    ''' <summary>
    ''' Returns the dictionary's live ValueCollection rather than a copy. It contains only non-child
    ''' definitions.
    ''' </summary>
    Public Shared ReadOnly Property Items As ICollection(Of FieldDef)
        Get
            Return _itemsFieldName.Values
        End Get
    End Property
    ''' <summary>
    ''' Throws KeyNotFoundException for an unknown or child-only FieldName instead of returning
    ''' Nothing.
    ''' </summary>
    Public Shared ReadOnly Property ItemByFieldName(FieldName As String) As FieldDef
        Get
            Return _itemsFieldName(FieldName)
        End Get
    End Property
    ''' <summary>
    ''' Also throws KeyNotFoundException when no entry with a non-empty NNMColumnName was registered
    ''' under that key.
    ''' </summary>
    Public Shared ReadOnly Property ItemByTableColumnName(TableColumnName As String) As FieldDef
        Get
            Return _itemsTableColumnName(TableColumnName)
        End Get
    End Property

    Private Shared _lists As Dictionary(Of String, DataTable)
    ''' <summary>
    ''' Builds every list on first access and returns the same dictionary afterward, until
    ''' InvalidateListsCache clears it. Keys are "Table.Column" strings. Each DataTable has the key
    ''' in column 0 and the display text in column 1.
    ''' </summary>
    Public Shared ReadOnly Property Lists As Dictionary(Of String, DataTable)
        Get
            If _lists Is Nothing Then
                _lists = New Dictionary(Of String, DataTable)

                With _lists
                    'This holds the lists being used. It is important, when adding to here, to create a list even if there are no values. Then the list still fills with the null value at the top.

                    Dim dtLanguages As DataTable = ListCreateFromSQL("select LanguageID, [Description] from Languages where Active = 1 order by [Description]")
                    Dim dtPayors As DataTable = ListCreateFromSQL("select PayorID, [Description] from Payors where Active = 1 order by [Description]")
                    Dim dtHospitals As DataTable = ListCreateFromSQL("select HospitalID, Name from Hospitals where Active = 1 order by Name")

                    .Add("Infants.GenderCodeID", ListCreateFromSQL("select GenderCodeID, GenderName from GenderCodes where Active = 1 order by GenderName", False))
                    .Add("InfantLiveBirths.HospitalID", dtHospitals)
                    .Add("Infants.InfantLanguageID", dtLanguages)
                    .Add("Infants.EthnicID", ListCreateFromSQL("select EthnicID, EthnicName from Ethnics where Active = 1 order by EthnicName"))
                    .Add("InfantLiveBirths.MotherTransportedFromHospitalID", dtHospitals)
                    .Add("Pregnancies.FeedingPrefCode", ListCreateFromSQL("SELECT NursingFlowSheetCodeID, CodeDescription from NursingFlowSheetCodes Where Active = 1 and CodeType = 'FeedingPreference' order by sortsequence"))
                    .Add("PregnancyMotherDemog.MotherAddrState", ListCreateFromSQL("select StateID, StateName from States where Active = 1 order by StateName"))
                    .Add("PregnancyMotherDemog.MotherAddrCounty", ListCreateFromSQL("select CountyID, Countyname from CountyCodes where Active = 1 order by CountyName"))
                    .Add("PregnancyMotherDemog.MotherAddressCountryID", ListCreateFromSQL("select CountryID, [description] from Countries where Active = 1 order by [Description]"))
                    .Add("PregnancyMotherDemog.MotherOccupationID", ListCreateFromSQL("select OccupationID, [Description] from Occupations where Active = 1 order by [Description]"))
                    .Add("PregnancyMotherDemog.MotherIndustryID", ListCreateFromSQL("select IndustryID, [Description] from Industries where Active = 1 order by [Description]"))
                    .Add("PregnancyMotherDemog.MotherReligionID", ListCreateFromSQL("select ReligionID, [description] from Religions where Active = 1 order by [description]"))
                    .Add("PregnancyMotherDemog.MotherPrimaryLanguageID", dtLanguages)
                    .Add("PregnancyMotherDemog.MotherSecondLanguageID", dtLanguages)
                    .Add("PregnancyMotherDemog.InsPlanIDPrimary", dtPayors)
                    .Add("PregnancyMotherDemog.InsPlanIDSecondary", dtPayors)
                    .Add("PregnancyMotherDemog.MotherMaritalStatusID", ListCreateFromSQL("select MaritalStatusID, [Description] from MaritalStatuses where Active = 1  order by [Description]"))

                    .Add("InfantLiveBirths.BasisOfGestationalAge", ListCreateFromStrings("LMP;Ultrasound;OB Exam;Neo Exam;Not Yet Specified", , False))
                    .Add("InfantLiveBirths.SizeVSGestationalAge", ListCreateFromStrings("Appropriate;Small;Large;Not Yet Specified", , False))
                    ' Keys and display texts pair by position: V→Vaginal, C→C-section, E→Emergency
                    ' C-section, U→Not Yet Specified. Passing False means no blank row precedes
                    ' them.
                    .Add("InfantLiveBirths.UltimateDeliveryMethod", ListCreateFromStrings("V;C;E;U", "Vaginal;C-section;Emergency C-section;Not Yet Specified", False))
                    .Add("Pregnancies.AssignedEDCBasedOn", ListCreateFromStrings("Exam;LMP;Ultrasound;Other", , False))

                    ' The organization filter uses the current user's OrgID at the moment the
                    ' cache is built. Rows are ordered by sortorder and then by DeptName.
                    .Add("InfantDepartmentStays.DepartmentID", ListCreateFromSQL("Select DepartmentID, DeptName from Departments where OrgID = " & SQLStr(NNMGlobals.CurrentUser.OrgID) & " and OurService <> 0 order by sortorder, DeptName", False))
                    Dim sSql As String = "Select DISTINCT MedicalStaffID, LastName + ', ' + FirstName as StaffName from ListMedicalStaffWithSpecialties left join SecurityInfo on ListMedicalStaffWithSpecialties.MedicalStaffID = SecurityInfo.MedStaffID WHERE"

                    ' The resulting WHERE clause is ((StaffTypeID='Attend' [AND
                    ' SpecialtyID='NEO']) AND (active=1)) OR (MedicalStaffID=unknown ID). The
                    ' configured unknown physician is therefore listed even when inactive or
                    ' outside the attending filter. DISTINCT collapses repeated ID/name pairs that
                    ' the joins can produce.
                    If NNMConfigItem("LimitAttendingListToNEOSpecialty") Then sSql &= "((ListMedicalStaffWithSpecialties.StaffTypeID = 'Attend' AND SpecialtyID = 'NEO')" Else sSql &= "((ListMedicalStaffWithSpecialties.StaffTypeID = 'Attend')"
                    sSql &= " AND (active = 1)) OR (MedicalStaffID = " & SQLStr(NNMConfigItem("UnknownPhysicianID")) & ") ORDER BY StaffName"

                    ' One table feeds both the admit and primary attending keys. It has no blank
                    ' first row because False is passed.
                    Dim dtAttending As DataTable = ListCreateFromSQL(sSql, False)
                    .Add("InfantAdmits.DoctorIDAdmit", dtAttending)
                    .Add("InfantAdmits.DoctorIDPrimary", dtAttending)
                    .Add("InfantAdmits.ResidentID", ListCreateFromSQL("Select MedicalStaffID, LastName + ', ' + FirstName as StaffName from MedicalStaff left join SecurityInfo on MedicalStaff.MedicalStaffID = SecurityInfo.MedStaffID where StaffTypeID in ('Res', 'NP') and active = 1 order by LastName"))
                    .Add("InfantAdmits.HospitalIDTransferedFrom", dtHospitals)
                    .Add("InfantAdmits.AdmitTypeID", ListCreateFromSQL("SELECT AdmitTypeID, Description FROM AdmitTypes WHERE Active = 1"))
                    .Add("InfantAdmits.ReferredBy", ListCreateFromStrings("O;P;U", "Obstetrician;Pediatrician;Not Yet Specified", False))

                    .Add("LocationsHistory.CurrentLocation1ID", ListCreateFromSQL("SELECT Location1ID, [Description] FROM Locations1 WHERE Active = 1"))
                    .Add("LocationsHistory.CurrentLocation2ID", ListCreateFromSQL("SELECT Location2ID, [Description] FROM Locations2 WHERE Active = 1"))
                End With
            End If
            Return _lists
        End Get
    End Property

    ''' <summary>
    ''' Only the lookup cache is cleared; the next Lists access re-runs every query. Field
    ''' definitions built by the shared constructor are unaffected, and DataTables already handed
    ''' out keep their old contents.
    ''' </summary>
    Public Shared Sub InvalidateListsCache()
        _lists = Nothing
    End Sub

    ''' <summary>
    ''' Splits both strings on semicolons and adds one row per key. An omitted DisplayValues reuses
    ''' the keys, so "LMP;Ultrasound" yields rows (LMP,LMP) and (Ultrasound,Ultrasound). Fewer
    ''' display entries than keys raises IndexOutOfRangeException, while extra display entries are
    ''' ignored.
    ''' </summary>
    Private Shared Function ListCreateFromStrings(ByVal KeyValues As String, Optional ByVal DisplayValues As String = Nothing, Optional ByVal AddNull As Boolean = True) As DataTable
        If DisplayValues Is Nothing Then DisplayValues = KeyValues
        Dim arrKeyValues() As String = KeyValues.Split(";")
        Dim arrDisplayValues() As String = DisplayValues.Split(";")
        Dim dt As New DataTable
        dt.Columns.Add("KeyValue")
        dt.Columns.Add("DisplayValue")
        ' The blank row carries DBNull as its key and an empty display text. Because it is added
        ' first, it sits at the top of the list.
        If AddNull Then
            dt.Rows.Add(DBNull.Value, "")
        End If
        For i As Integer = 0 To arrKeyValues.Count - 1
            dt.Rows.Add(arrKeyValues(i), arrDisplayValues(i))
        Next
        Return dt
    End Function

    ''' <summary>
    ''' Fills a DataTable from the query using the transaction returned by ICLADO.CnGetTransaction.
    ''' It then optionally inserts a blank row at index 0. The query must select the key column
    ''' first and the display column second, because the blank row is written by ordinal.
    ''' </summary>
    Private Shared Function ListCreateFromSQL(ByVal SQL As String, Optional ByVal AddNullItem As Boolean = True) As DataTable
        Dim dt As DataTable = Nothing
        ICLADO.CreateAndFillDt(SQL, dt, ICLADO.CnGetTransaction)
        If AddNullItem Then
            ' Sets DataTable's non-public SuspendEnforceConstraints property through reflection.
            ' This keeps the table's constraints from rejecting the row whose first column is
            ' DBNull.
            GetType(DataTable).GetProperty("SuspendEnforceConstraints", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(dt, True, Nothing)

            Dim dtr As DataRow = dt.NewRow
            dtr(1) = ""
            dtr(0) = DBNull.Value
            ' InsertAt with index 0 places the blank row before every row returned by the query.
            ' For the language list, that gives (DBNull, "") followed by the languages in
            ' Description order.
            dt.Rows.InsertAt(dtr, 0)
        End If
        Return dt
    End Function

End Class
End Namespace
