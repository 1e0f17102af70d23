' Backs the maintenance screens for the application's lookup tables. Each instance loads one table
' into a DataTable and carries what a generic editor needs: per-column metadata, in-use checks and
' merge rules. CreateList picks a subclass for a few table names and otherwise builds this class,
' whose constructor stores the connection and filter and then runs InitList. Each InitList branch
' calls SetListDesc first, which queries the rows, and only then the Set* helpers, because those
' write into FieldDefinitions, which is built from the loaded columns. Editing goes row by row: a
' row comes from NewRow or ImportRow, ValidateRowForCommit or ValidateRowForDelete wraps it in an
' entry model kept in ListEntry, and CommitRow or DeleteRow then acts on that same model, copying
' any failure into Err.
Imports System.Data.Common
Namespace NNM
Public Class clsListBase

#Region "Declare Variables"
    ''' <summary>
    ''' Connection, application and user are fixed by the constructor and exposed only through
    ''' read-only properties, so a list stays bound to one connection for its whole life.
    ''' </summary>
    Private _cn As IDbConnection
    Private _application As GarvefenAppsEnum
    Private _userId As String
    ''' <summary>
    ''' The adapter and table come from the load in SetListDesc. DataView, FieldDefinitions,
    ''' RefillList and the row methods all read them, so they must exist before anything else
    ''' touches the list.
    ''' </summary>
    Private _da As DbDataAdapter
    Private _dt As DataTable
    Private _tableName As String
    Private _listName As String
    ''' <summary>
    ''' Built lazily by FieldDefinitions, with one entry per loaded column and keys that compare
    ''' ignoring case.
    ''' </summary>
    Private _dictFieldDefs As Dictionary(Of String, clsListFieldDefinition)
    ''' <summary>
    ''' Stays Nothing for lists that never call SetFieldOrder, so ColumnOrder can return Nothing.
    ''' </summary>
    Private _fieldOrder() As String = Nothing
    Private _inUseSearchDefs As List(Of ListInUseSearchDef)
    Private _configInUseDefs As List(Of ConfigInUseDef)
    ''' <summary>
    ''' Column names that may not change once a row exists; each SetDisallowEditAfterNew call
    ''' replaces this list rather than extending it.
    ''' </summary>
    Private _disallowEdits As List(Of String)
    ''' <summary>
    ''' Each element is one match rule for ListEntryMatches. An element may join several column
    ''' names with '|' so that all of them must agree.
    ''' </summary>
    Private _mergeMatchOrder() As String
    ''' <summary>
    ''' Add and delete start allowed and import/export starts off; only the explicit setter calls in
    ''' InitList change these.
    ''' </summary>
    Private _allowImportExport As Boolean = False
    Private _allowAdd As Boolean = True
    Private _allowDelete As Boolean = True
    Private _listIDColName As String
    Private _helpDoc As String
    Private _defaultSort As String
    ''' <summary>
    ''' Entry model for the row most recently passed to ValidateRowForCommit or
    ''' ValidateRowForDelete. CommitRow and DeleteRow act on this model, not on a row passed to
    ''' them.
    ''' </summary>
    Private ListEntry As mdlListEntryBase
    ''' <summary>
    ''' Last failure recorded for this list; Nothing means no error, which is exactly what HasError
    ''' tests.
    ''' </summary>
    Private _err As ErrBase
    ''' <summary>
    ''' Optional filter text placed after WHERE in the load query; an empty or Nothing value loads
    ''' every row.
    ''' </summary>
    Private _WhereClause As String
    Private _TableModifier As String
#End Region
    ''' <summary>
    ''' Configures the list according to TableName. Every branch starts with SetListDesc, which runs
    ''' the load query. The later calls index FieldDefinitions by column name, and that dictionary
    ''' is built from the loaded table on first use. Moving a helper above SetListDesc, or naming a
    ''' column the query does not return, therefore makes the branch throw. Any failure, including
    ''' an unknown table, is shown through GenericErrorPrompt and not rethrown, so the list is left
    ''' partly configured. Subclasses override this to supply their own setup.
    ''' </summary>
    Protected Overridable Sub InitList()

        Try
            Select Case Me.TableName
                ' The view ends up sorted by SortOrder rather than by description, because
                ' SetAllowDragAndDrop replaces the view's sort after the ORDER BY load. The
                ' SortOrder column itself is hidden, and add and delete are turned off.
                Case "NoteTypes"
                    SetListDesc("Note Types", "Note_Types_Setup_Screen.htm", "NoteTypeDescription ASC")
                    SetFieldOrder("NoteTypeID", "NoteTypeDescription", "Active", "UpdatedBy", "UpdatedOn")
                    ' After the caption the arguments are unique, required, locked, minimum length
                    ' and maximum length. Here the ID is unique, required and not locked, with
                    ' lengths 1 to 9.
                    SetStringParams("NoteTypeID", "Note Type ID", True, True, False, 1, 9)
                    SetStringParams("NoteTypeDescription", "Description", True, True, False, 1, 30)
                    ' Locked is False and the default value is True, so new rows start with Active
                    ' set.
                    SetBoolParams("Active", "Active", False, True)
                    ' UpdatedBy is neither unique nor required but locked. UpdatedOn below is
                    ' optional and locked, and shown with seconds and AM/PM.
                    SetStringParams("UpdatedBy", "Updated By", False, False, True)
                    SetDateTimeParams("UpdatedOn", "Updated On", False, True, True, True)
                    SetHiddenField("SortOrder")
                    ' Records PatientNotes.NoteTypeID as a place where this list's values appear,
                    ' with a readable description of that place.
                    SetAddInUseSearchDef("PatientNotes", "NoteTypeID", "Patient note records")
                    SetMergeMatchOrder("NoteTypeID")
                    SetDisallowEditAfterNew("NoteTypeID")
                    SetAllowDragAndDrop("SortOrder")
                    SetAllowAdd(False)
                    SetAllowDelete(False)
                Case "FHHStatusList"
                    ' The fourth argument turns on AllowImportExport, which the three-argument
                    ' SetListDesc overload always leaves False.
                    SetListDesc("Family Health History Status", "Family_Health_History_Status_Setup_Screen.htm", "FHHStatus ASC", True)
                    SetFieldOrder("ListID", "FHHStatus", "SNOMED", "Active", "UpdatedBy", "UpdatedOn")
                    ' The four-argument numeric overload sets only caption, required and locked;
                    ' ListID is required and locked, with no range recorded.
                    SetNumericParams("ListID", "List ID", True, True)
                    SetStringParams("FHHStatus", "Description", True, True, False, 1, 55)
                    SetStringParams("SNOMED", "SNOMED", False, False, False, 0, 20)
                    SetBoolParams("Active", "Active", False, True)
                    SetStringParams("UpdatedBy", "Updated By", False, False, True)
                    SetDateTimeParams("UpdatedOn", "Updated On", False, True, True, True)
                    SetAddInUseSearchDef("FamilyHealthHistory", "FHHStatusListID", "Family Health History records")
                    SetMergeMatchOrder("FHHStatus")
                Case "FHHProblemStatusList"
                    SetListDesc("Family Health History Problem Status", "Family_Health_History_Problem_Status_Setup_Screen.htm", "FHHProblemStatus ASC", True)
                    SetFieldOrder("ListID", "FHHProblemStatus", "SNOMED", "Active", "UpdatedBy", "UpdatedOn")
                    SetNumericParams("ListID", "List ID", True, True)
                    SetStringParams("FHHProblemStatus", "Description", True, True, False, 1, 55)
                    SetStringParams("SNOMED", "SNOMED", False, False, False, 0, 20)
                    SetBoolParams("Active", "Active", False, True)
                    SetStringParams("UpdatedBy", "Updated By", False, False, True)
                    SetDateTimeParams("UpdatedOn", "Updated On", False, True, True, True)
                    SetAddInUseSearchDef("FamilyHealthHistory", "FHHProblemStatusListID", "Family Health History records")
                    SetMergeMatchOrder("FHHProblemStatus")
                Case "FHHRelativeList"
                    SetListDesc("Family Health History Relative", "Family_Health_History_Relatives_Setup_Screen.htm", "FHHRelative ASC", True)
                    SetFieldOrder("ListID", "FHHRelative", "RelationDegree", "SNOMED", "Active", "UpdatedBy", "UpdatedOn")
                    SetNumericParams("ListID", "List ID", True, True)
                    SetStringParams("FHHRelative", "Description", True, True, False, 1, 55)
                    ' Arguments are minimum 1, maximum 10, zero decimal places, required, not
                    ' locked. The recorded limits are whole numbers from 1 to 10.
                    SetNumericParams("RelationDegree", "Relationship Degree", 1, 10, 0, True, False)
                    SetStringParams("SNOMED", "SNOMED", False, False, False, 0, 20)
                    SetBoolParams("Active", "Active", False, True)
                    SetStringParams("UpdatedBy", "Updated By", False, False, True)
                    SetDateTimeParams("UpdatedOn", "Updated On", False, True, True, True)
                    SetAddInUseSearchDef("FamilyHealthHistory", "FHHRelativeListID", "Family Health History records")
                    SetMergeMatchOrder("FHHRelative")
                Case "MedicationAllergyReactionList"
                    ' This branch makes no SetMergeMatchOrder call, so MergeMatchOrder stays
                    ' Nothing and ListEntryMatches returns False for every pair of rows.
                    SetListDesc("Medication Allergy Reactions", "Medication_Allergy_Reactions_Setup_Screen.htm", "ListID ASC")
                    SetFieldOrder("ListID", "Reaction", "Active", "UpdatedBy", "UpdatedOn")
                    SetNumericParams("ListID", "List ID", True, True)
                    SetStringParams("Reaction", "Reaction", True, True, False, 1, 100)
                    SetBoolParams("Active", "Active", False, True)
                    SetStringParams("UpdatedBy", "Updated By", False, False, True)
                    SetDateTimeParams("UpdatedOn", "Updated On", False, True, True, True)
                    SetAddInUseSearchDef("MedicationAllergies", "ReactionListID", "Medication Allergy records")
                Case "MedicationAllergySeverityList"
                    SetListDesc("Medication Allergy Severity", "Medication_Allergy_Severity_Setup_Screen.htm", "ListID ASC")
                    SetFieldOrder("ListID", "Severity", "Active", "UpdatedBy", "UpdatedOn")
                    SetNumericParams("ListID", "List ID", True, True)
                    SetStringParams("Severity", "Severity", True, True, False, 1, 100)
                    SetBoolParams("Active", "Active", False, True)
                    SetStringParams("UpdatedBy", "Updated By", False, False, True)
                    SetDateTimeParams("UpdatedOn", "Updated On", False, True, True, True)
                    SetAddInUseSearchDef("MedicationAllergies", "SeverityListID", "Medication Allergy records")
                Case "Locations1"
                    ' The title comes from the Location1Label configuration item, or 'Location 1'
                    ' when that item is empty. The same label is reused in the configuration
                    ' in-use description below.
                    SetListDesc(StrIfEmpty(NNMConfigItem("Location1Label"), "Location 1"), "Location_1_Setup_Screen.htm", "Location1ID", True)
                    ' No SetFieldOrder call is made, so ColumnOrder returns Nothing for this list.
                    ' The ID column is named explicitly instead of defaulting to the first loaded
                    ' column.
                    SetListIDColName("Location1ID")
                    SetStringParams("Location1ID", "Code ID", True, True, False)
                    SetStringParams("Description", "Description", True, True, False)
                    SetBoolParams("Active", "Active", False, True)
                    SetStringParams("UpdatedBy", "Updated By", False, False, True)
                    SetDateTimeParams("UpdatedOn", "Updated On", False, True, True, True)
                    SetAddInUseSearchDef("LocationsHistory", "CurrentLocation1ID", "Location History")
                    ' Besides table references, a value can be in use as the DefaultLocation1
                    ' configuration item. This records that item name with a readable description.
                    SetAddConfigInUseDef("DefaultLocation1", "Default " & StrIfEmpty(NNMConfigItem("Location1Label"), "Location 1"))
                    SetFieldColumnWidth("Description", 340)
                    SetMergeMatchOrder("Location1ID")
                    SetDisallowEditAfterNew("Location1ID")
                Case "Locations2"
                    SetListDesc(StrIfEmpty(NNMConfigItem("Location2Label"), "Location 2"), "Location_2_Setup_Screen.htm", "Location2ID", True)
                    SetListIDColName("Location2ID")
                    SetStringParams("Location2ID", "Code ID", True, True, False)
                    SetStringParams("Description", "Description", True, True, False)
                    SetBoolParams("Active", "Active", False, True)
                    SetStringParams("UpdatedBy", "Updated By", False, False, True)
                    SetDateTimeParams("UpdatedOn", "Updated On", False, True, True, True)
                    SetAddInUseSearchDef("LocationsHistory", "CurrentLocation2ID", "Location History")
                    SetAddConfigInUseDef("DefaultLocation2", "Default " & StrIfEmpty(NNMConfigItem("Location2Label"), "Location 2"))
                    SetFieldColumnWidth("Description", 340)
                    SetMergeMatchOrder("Location2ID")
                    SetDisallowEditAfterNew("Location2ID")
                Case "BloodDrawnCodes"
                    SetListDesc("Blood Drawn Reasons", "Blood_Drawn_Reasons_Setup_Screen.htm", "Description ASC")
                    SetListIDColName("BloodDrawnCodeID")
                    SetStringParams("BloodDrawnCodeID", "Code ID", True, True, False)
                    SetStringParams("Description", "Description", True, True, False)
                    SetBoolParams("Active", "Active", False, True)
                    SetStringParams("UpdatedBy", "Updated By", False, False, True)
                    SetDateTimeParams("UpdatedOn", "Updated On", False, True, True, True)
                    SetAddInUseSearchDef("BloodDraw", "DrawReasonID", "Blood Drawn Entries")
                    SetFieldColumnWidth("Description", 340)
                    SetMergeMatchOrder("BloodDrawnCodeID")
                    SetDisallowEditAfterNew("BloodDrawnCodeID")
                Case "ImmunizationCodes"
                    SetListDesc("Immunization Codes", "Immunizations_Setup_Screen.htm", "ImmunizationCodeID ASC")
                    SetListIDColName("ImmunizationCodeID")
                    SetStringParams("ImmunizationCodeID", "Code ID", True, True, False)
                    SetStringParams("Description", "Description", True, True, False)
                    SetBoolParams("Active", "Active", False, True)
                    SetStringParams("UpdatedBy", "Updated By", False, False, True)
                    SetDateTimeParams("UpdatedOn", "Updated On", False, True, True, True)
                    SetFieldColumnWidth("ImmunizationCodeID", 100)
                    SetFieldColumnWidth("Description", 340)
                    SetAddInUseSearchDef("Immunizations2", "ImmunizationCodeID", "Immunizations")
                    SetDisallowEditAfterNew("ImmunizationCodeID")
                Case "Religions"
                    SetListDesc("Religions", "Religions_Setup_Screen.htm", "Description ASC")
                    ' This must follow SetListDesc: SetListDesc sets PermissionID to the table
                    ' name, and this call replaces it with the named permission.
                    SetUserRolePermissionID("ReligionInformation")
                    SetListIDColName("ReligionID")
                    SetStringParams("ReligionID", "Religion ID", True, True, False)
                    SetStringParams("Description", "Religion Name", False, True, False)
                    SetBoolParams("Active", "Active", False, True)
                    SetStringParams("UpdatedBy", "Updated By", False, False, True)
                    SetDateTimeParams("UpdatedOn", "Date Updated", False, True, True, True)
                    SetFieldColumnWidth("Description", 250)
                    SetMergeMatchOrder("ReligionID")
                    SetAddInUseSearchDef("PregnancyMotherDemog", "MotherReligionID", "Mother Demographics")
                    SetDisallowEditAfterNew("ReligionID")
                    ' Adds ListID_SingleQuoteCheck to AdditionalCommitValidation. The check reads
                    ' the column named by ListIDColName, which SetListIDColName set earlier in
                    ' this branch.
                    SetAdditionalCommitValidation(AddressOf ListID_SingleQuoteCheck)
                Case "Occupations"
                    SetListDesc("Occupations", "Occupations_Setup_Screen.htm", "Description ASC")
                    SetUserRolePermissionID("OccupationInformation")
                    SetListIDColName("OccupationID")
                    SetStringParams("OccupationID", "Occupation ID", True, True, False)
                    SetStringParams("Description", "Description", False, True, False)
                    SetBoolParams("Active", "Active", False, True)
                    SetStringParams("UpdatedBy", "Updated By", False, False, True)
                    SetDateTimeParams("UpdatedOn", "Date Updated", False, True, True, True)
                    SetFieldColumnWidth("Description", 250)
                    SetMergeMatchOrder("OccupationID")
                    SetAddInUseSearchDef("PregnancyMotherDemog", "MotherOccupationID", "Mother Demographics")
                    SetDisallowEditAfterNew("OccupationID")
                    SetAdditionalCommitValidation(AddressOf ListID_SingleQuoteCheck)
                Case "MedicationIntervals"
                    SetListDesc("Medication Intervals", "Intervals_Setup_Screen.htm", "Description ASC")
                    SetUserRolePermissionID("MedicationIntervalsMaintain")
                    SetFieldOrder("MedicationIntervalCode", "Description", "Active", "UpdatedBy", "UpdatedOn")
                    SetListIDColName("MedicationIntervalCode")
                    SetStringParams("MedicationIntervalCode", "Interval ID", True, True, False)
                    SetStringParams("Description", "Interval Description", False, True, False)
                    SetBoolParams("Active", "Active", False, True)
                    ' Field names are matched ignoring case, so 'onetime' finds its column
                    ' whatever casing the database uses.
                    SetHiddenField("onetime")
                    SetHiddenField("manytime")
                    SetStringParams("UpdatedBy", "Updated By", False, False, True)
                    SetDateTimeParams("UpdatedOn", "Date Updated", False, True, True, True)
                    SetFieldColumnWidth("Description", 250)
                    SetMergeMatchOrder("MedicationIntervalCode")
                    SetAddInUseSearchDef("InfantMedications", "MedicationFrequencyID", "Infant Medications")
                    SetDisallowEditAfterNew("MedicationIntervalCode")
                    SetAdditionalCommitValidation(AddressOf ListID_SingleQuoteCheck)
                Case "Languages"
                    SetListDesc("Languages", "Languages_Setup_Screen.htm", "Description ASC")
                    SetUserRolePermissionID("LanguageInformation")
                    SetFieldOrder("LanguageID", "Description", "LanguageCode", "Active", "UpdatedBy", "UpdatedOn")
                    SetListIDColName("LanguageID")
                    SetStringParams("LanguageID", "Language ID", True, True, False)
                    SetStringParams("Description", "Language Description", False, True, False)
                    ' The string overload turns each '|'-separated code into a dropdown item whose
                    ' key and caption are the same text, since no item contains '^'.
                    SetDropdownParams("LanguageCode", "Language Code", True, "aar|abk|afr|aka|amh|ara|arg|asm|ava|ave|aym|aze|bak|bam|baq|bel|ben|bih|bis|bod|bos|bre|bul|cat|ces|cha|che|chu|chv|cor|cos|cre|cym|cze|dan|deu|div|dzo|ell|eng|epo|est|eus|ewe|fao|fas|fij|fin|fra|fry|ful|gla|gle|glg|glv|grn|guj|hat|hau|heb|her|hin|hmo|hrv|hun|hye|ibo|ido|iii|iku|ile|ina|ind|ipk|isl|ita|jav|jpn|kal|kan|kas|kat|kau|kaz|khm|kik|kin|kir|kom|kon|kor|kua|kur|lao|lat|lav|lim|lin|lit|ltz|lub|lug|mah|mal|mar|mkd|mkd|mlg|mlt|mon|mri|mri|msa|msa|mya|nau|nav|nbl|nde|ndo|nep|nld|nno|nob|nor|nya|oci|oji|ori|orm|oss|pan|pli|pol|por|pus|que|roh|ron|run|rus|sag|san|sin|slk|slv|sme|smo|sna|snd|som|sot|spa|sqi|srd|srp|ssw|sun|swa|swe|tah|tam|tat|tel|tgk|tgl|tha|tir|ton|tsn|tso|tuk|tur|twi|uig|ukr|und|urd|uzb|ven|vie|vol|wln|wol|xho|yid|yor|zha|zho|zul")
                    SetBoolParams("Active", "Active", False, True)
                    SetStringParams("UpdatedBy", "Updated By", False, False, True)
                    SetDateTimeParams("UpdatedOn", "Date Updated", False, True, True, True)
                    SetFieldColumnWidth("Description", 250)
                    SetMergeMatchOrder("LanguageID")
                    ' Two definitions on the same table are kept as separate entries, because
                    ' SetAddInUseSearchDef appends rather than replaces.
                    SetAddInUseSearchDef("PregnancyMotherDemog", "MotherPrimaryLanguageID", "Mother Demographics")
                    SetAddInUseSearchDef("PregnancyMotherDemog", "MotherSecondLanguageID", "Mother Demographics")
                    SetAddInUseSearchDef("infants", "InfantLanguageID", "Mother Demographics table")
                    SetDisallowEditAfterNew("LanguageID")
                    SetAdditionalCommitValidation(AddressOf ListID_SingleQuoteCheck)
                Case "MedicationForms"
                    SetListDesc("Medication Forms", "Medication_Forms_Setup_Screen.htm", "Description ASC")
                    SetUserRolePermissionID("MedicationFormsMaintain")
                    SetListIDColName("MedicationFormCode")
                    SetStringParams("MedicationFormCode", "Medication Form", True, True, False)
                    SetStringParams("Description", "Medical Form description", False, True, False)
                    SetBoolParams("Active", "Active", False, True)
                    SetStringParams("UpdatedBy", "Updated By", False, False, True)
                    SetDateTimeParams("UpdatedOn", "Date Updated", False, True, True, True)
                    SetFieldColumnWidth("Description", 250)
                    SetMergeMatchOrder("MedicationFormCode")
                    SetAddInUseSearchDef("MedicationCodes", "DoseFormID", "Medication Codes")
                    SetAddInUseSearchDef("InfantMedications", "MedicationFormID", "Infant Medications")
                    SetDisallowEditAfterNew("MedicationFormCode")
                    SetAdditionalCommitValidation(AddressOf ListID_SingleQuoteCheck)
                Case "BiliRiskCodes"
                    SetListDesc("TcBili Risk Codes", "TcBili_Risk_Codes_Setup.htm", "Description ASC")
                    SetUserRolePermissionID("TcBiliRiskCodes")
                    SetListIDColName("RiskID")
                    SetStringParams("RiskID", "Risk ID", True, True, False)
                    SetStringParams("Description", "Risk Description", False, True, False)
                    SetBoolParams("Active", "Active", False, True)
                    SetStringParams("UpdatedBy", "Updated By", False, False, True)
                    SetDateTimeParams("UpdatedOn", "Date Updated", False, True, True, True)
                    SetFieldColumnWidth("Description", 250)
                    SetAddInUseSearchDef("Bili", "RiskID", "Bili")
                    SetMergeMatchOrder("RiskID")
                    SetDisallowEditAfterNew("RiskID")
                    SetAdditionalCommitValidation(AddressOf ListID_SingleQuoteCheck)
                Case "Industries"
                    SetListDesc("Industries", "Industries_Setup_Screen.htm", "Description ASC")
                    SetUserRolePermissionID("IndustryInformation")
                    SetListIDColName("IndustryID")
                    SetStringParams("IndustryID", "Industry ID", True, True, False)
                    SetStringParams("Description", "Industry Name", False, True, False)
                    SetBoolParams("Active", "Active", False, True)
                    SetStringParams("UpdatedBy", "Updated By", False, False, True)
                    SetDateTimeParams("UpdatedOn", "Date Updated", False, True, True, True)
                    SetFieldColumnWidth("Description", 250)
                    SetMergeMatchOrder("IndustryID")
                    SetAddInUseSearchDef("PregnancyMotherDemog", "MotherIndustryID", "Mother Demographics")
                    SetDisallowEditAfterNew("IndustryID")
                    SetAdditionalCommitValidation(AddressOf ListID_SingleQuoteCheck)
                Case "Countries"
                    SetListDesc("Countries", "Countries_Setup_Screen.htm", "Description")
                    SetUserRolePermissionID("CountryInformation")
                    SetListIDColName("CountryID")
                    SetStringParams("CountryID", "Country ID", True, True, False)
                    SetStringParams("Description", "Country Name", False, True, False)
                    SetBoolParams("Active", "Active", False, True)
                    SetStringParams("UpdatedBy", "Updated By", False, False, True)
                    SetDateTimeParams("UpdatedOn", "Date Updated", False, True, True, True)
                    SetFieldColumnWidth("Description", 250)
                    SetMergeMatchOrder("CountryID")
                    SetAddInUseSearchDef("PregnancyMotherDemog", "MotherAddressCountryID", "Mother Demographics")
                    SetDisallowEditAfterNew("CountryID")
                    SetAdditionalCommitValidation(AddressOf ListID_SingleQuoteCheck)
                Case "MaritalStatuses"
                    SetListDesc("Marital Statuses", "Marital_Statuses_Screen.htm", "Description")
                    SetUserRolePermissionID("MaritalStatuses")
                    SetListIDColName("MaritalStatusID")
                    SetStringParams("MaritalStatusID", "Status ID", True, True, False)
                    SetStringParams("Description", "Description", True, True, False)
                    SetBoolParams("Active", "Active", False, True)
                    ' Only the ID, description and Active columns get settings in this branch; any
                    ' other loaded column keeps its default definition.
                    SetFieldColumnWidth("Description", 250)
                    SetMergeMatchOrder("MaritalStatusID")
                    SetAddInUseSearchDef("PregnancyMotherDemog", "MotherMaritalStatusID", "Mother Demographics")
                    SetDisallowEditAfterNew("MaritalStatusID")
                    SetAdditionalCommitValidation(AddressOf ListID_SingleQuoteCheck)
                Case "MedicationUnitofMeasure"
                    SetListDesc("Medication Unit of Measure", "Units_of_Measure_Setup_Screen.htm", "Description ASC")
                    SetUserRolePermissionID("MedicationUOF")
                    SetListIDColName("MedicationUnitCode")
                    SetStringParams("MedicationUnitCode", "Unit ID", True, True, False)
                    SetStringParams("Description", "Unit Description", False, True, False)
                    SetBoolParams("Active", "Active", False, True)
                    SetStringParams("UpdatedBy", "Updated By", False, False, True)
                    SetDateTimeParams("UpdatedOn", "Date Updated", False, True, True, True)
                    SetFieldColumnWidth("Description", 250)
                    SetMergeMatchOrder("MedicationUnitCode")
                    ' One unit code can be referenced from many columns, so each table and column
                    ' pair gets its own entry; NrsIVs alone contributes six.
                    SetAddInUseSearchDef("InfantMedications", "UnitOfMeasureID", "Medications Ordered")
                    SetAddInUseSearchDef("MedicationsGivenDetails", "UnitOfMeasure", "Medication Flowsheet")
                    SetAddInUseSearchDef("MedicationCodes", "StrengthUOMID", "Medication Codes")
                    SetAddInUseSearchDef("MedicationCodes", "DispenseUOMID", "Medication Codes")
                    SetAddInUseSearchDef("NrsIVs", "MedicationConcentrationUOM", "IVs")
                    SetAddInUseSearchDef("NrsIVs", "NaCLUnit", "IVs")
                    SetAddInUseSearchDef("NrsIVs", "KCLUnit", "IVs")
                    SetAddInUseSearchDef("NrsIVs", "CalciumGluconateunit", "IVs")
                    SetAddInUseSearchDef("NrsIVs", "KAcetateUnit", "IVs")
                    SetAddInUseSearchDef("NrsIVs", "NaAcetateUnit", "IVs")
                    SetDisallowEditAfterNew("MedicationUnitCode")
                    SetAdditionalCommitValidation(AddressOf ListID_SingleQuoteCheck)
                Case "DoctorGroupTypes"
                    SetListDesc("Medical Group Types", "Medical_Group_Types_Setup_Screen.htm", "Description ASC")
                    SetUserRolePermissionID("MedicalGroupTypes")
                    SetListIDColName("DoctorGroupTypeID")
                    SetStringParams("DoctorGroupTypeID", "Group Type ID", True, True, False)
                    SetStringParams("Description", "Group Type Description", False, True, False)
                    SetBoolParams("Active", "Active", False, True)
                    SetStringParams("UpdatedBy", "Updated By", False, False, True)
                    SetDateTimeParams("UpdatedOn", "Date Updated", False, True, True, True)
                    SetFieldColumnWidth("Description", 250)
                    SetMergeMatchOrder("DoctorGroupTypeID")
                    SetAddInUseSearchDef("MedicalGroups", "DoctorGroupTypeID", "Medical Groups")
                    SetDisallowEditAfterNew("DoctorGroupTypeID")
                    SetAdditionalCommitValidation(AddressOf ListID_SingleQuoteCheck)
                Case "EmployeeTypes"
                    SetListDesc("Employee Types", "Employee_Types_Setup_Screen.htm", "Description ASC")
                    SetUserRolePermissionID("EmployeeType")
                    SetFieldOrder("EmployeeTypeID", "Description", "Active", "UpdatedBy", "UpdatedOn")
                    SetListIDColName("EmployeeTypeID")
                    SetStringParams("EmployeeTypeID", "Type ID", True, True, False)
                    SetStringParams("Description", "Description", False, True, False)
                    SetBoolParams("Active", "Active", False, True)
                    SetStringParams("UpdatedBy", "Updated By", False, False, True)
                    SetDateTimeParams("UpdatedOn", "Date Updated", False, True, True, True)
                    SetHiddenField("OrgID")
                    SetFieldColumnWidth("Description", 250)
                    SetMergeMatchOrder("EmployeeTypeID")
                    SetAddInUseSearchDef("MedicalStaff", "EmployeeTypeID", "Medical Staff")
                    SetDisallowEditAfterNew("EmployeeTypeID")
                    SetAdditionalCommitValidation(AddressOf ListID_SingleQuoteCheck)
                Case "EmployeeClasses"
                    SetListDesc("Employee Classes", "Employee_Classes_Setup_Screen.htm", "Description ASC")
                    SetUserRolePermissionID("EmployeeClasses")
                    SetFieldOrder("EmployeeClassID", "Description", "Active", "UpdatedBy", "UpdatedOn")
                    SetListIDColName("EmployeeClassID")
                    SetStringParams("EmployeeClassID", "Class ID", True, True, False)
                    SetStringParams("Description", "Description", False, True, False)
                    SetBoolParams("Active", "Active", False, True)
                    SetStringParams("UpdatedBy", "Updated By", False, False, True)
                    SetDateTimeParams("UpdatedOn", "Date Updated", False, True, True, True)
                    SetHiddenField("OrgID")
                    SetFieldColumnWidth("Description", 250)
                    SetMergeMatchOrder("EmployeeClassID")
                    SetAddInUseSearchDef("MedicalStaff", "EmployeeClassID", "Medical Staff")
                    SetDisallowEditAfterNew("EmployeeClassID")
                    SetAdditionalCommitValidation(AddressOf ListID_SingleQuoteCheck)
                Case "PayorTypes"
                    SetListDesc("Payer Types", "Payer_Types_Setup_Screen.htm", "Description ASC")
                    SetUserRolePermissionID("PayerTypes")
                    SetListIDColName("PayorTypeID")
                    SetStringParams("PayorTypeID", "Payer Type ID", True, True, False)
                    SetStringParams("Description", "Description", False, True, False)
                    SetBoolParams("Active", "Active", False, True)
                    SetStringParams("UpdatedBy", "Updated By", False, False, True)
                    SetDateTimeParams("UpdatedOn", "Date Updated", False, True, True, True)
                    SetFieldColumnWidth("Description", 250)
                    SetMergeMatchOrder("PayorTypeID")
                    SetAddInUseSearchDef("Payors", "PayorTypeID", "Payor")
                    SetDisallowEditAfterNew("PayorTypeID")
                    SetAdditionalCommitValidation(AddressOf ListID_SingleQuoteCheck)
                Case "Payors"
                    SetListDesc("Payers", "Payers_Setup_Screen.htm", "Description ASC")
                    SetUserRolePermissionID("frmPayors")
                    SetFieldOrder("PayorID", "Description", "PayorTypeID", "Active", "UpdatedBy", "UpdatedOn")
                    SetListIDColName("PayorID")
                    SetStringParams("PayorID", "Payer ID", True, True, False)
                    SetStringParams("Description", "Payer Name", False, True, False)
                    ' The Payer Type choices come from a separate query for active payor types.
                    ' They are fixed when the list is built and do not follow later edits to
                    ' PayorTypes.
                    Dim strSQL As String = "select * from PayorTypes Where Active = 1 order by PayorTypeID "
                    Dim dt As DataTable = Nothing
                    CreateAndFillDt(strSQL, dt)
                    ' PayorTypeID serves as both key and caption, so the dropdown shows the codes
                    ' themselves.
                    SetDropdownParams("PayorTypeID", "Payer Type ID", True, dt, "PayorTypeID", "PayorTypeID")
                    SetBoolParams("Active", "Active", False, True)
                    SetStringParams("UpdatedBy", "Updated By", False, False, True)
                    SetDateTimeParams("UpdatedOn", "Date Updated", False, True, True, True)
                    SetFieldColumnWidth("Description", 250)
                    SetMergeMatchOrder("PayorID")
                    SetAddInUseSearchDef("PregnancyMotherDemog", "InsPlanIDPrimary", "Mother Demographics")
                    SetAddInUseSearchDef("PregnancyMotherDemog", "InsPlanIDSecondary", "Mother Demographics")
                    SetAddInUseSearchDef("Infants", "InsPlanIDPrimary", "Infants")
                    SetAddInUseSearchDef("Infants", "InsPlanIDSecondary", "Infants")
                    SetDisallowEditAfterNew("PayorID")
                    SetAdditionalCommitValidation(AddressOf ListID_SingleQuoteCheck)
                Case "BloodScreenCodes"
                    SetListDesc("Blood Screen Codes", "Blood_Screen_Codes_Setup_Screen.htm", "Description ASC")
                    SetUserRolePermissionID("bloodscreencodes")
                    SetFieldOrder("BloodScreenCodeID", "Description", "Active", "UpdatedBy", "UpdatedOn")
                    SetListIDColName("BloodScreenCodeID")
                    SetStringParams("BloodScreenCodeID", "Screen ID", True, True, False)
                    SetStringParams("Description", "Description", False, True, False)
                    SetBoolParams("Active", "Active", False, True)
                    SetStringParams("UpdatedBy", "Updated By", False, False, True)
                    SetDateTimeParams("UpdatedOn", "Date Updated", False, True, True, True)
                    SetFieldColumnWidth("Description", 600)
                    SetMergeMatchOrder("BloodScreenCodeID")
                    SetAddInUseSearchDef("InfantBloodScreenDetails", "BloodScreenCodeID", "State Blood Screens")
                    SetDisallowEditAfterNew("BloodScreenCodeID")
                    SetAdditionalCommitValidation(AddressOf ListID_SingleQuoteCheck)
                Case "MaternalScreenResults"
                    SetListDesc("Maternal Screen Result Codes", "Maternal_Screen_Results_Setup_Screen.htm", "Description ASC")
                    SetUserRolePermissionID("frmscreenresultsdetail")
                    ' Here SortOrder is a visible field that is required and not locked, unlike
                    ' NoteTypes, where a column of that name is hidden and drives drag-and-drop.
                    SetFieldOrder("MatScreenResultsID", "Description", "IncludeOnNote", "SortOrder", "Active", "UpdatedBy", "UpdatedOn")
                    SetListIDColName("MatScreenResultsID")
                    SetStringParams("MatScreenResultsID", "Result ID", True, True, False)
                    SetStringParams("Description", "Description", True, True, False)
                    SetBoolParams("IncludeOnNote", "Include on Note", False, False)
                    SetNumericParams("SortOrder", "Sort Order", True, False)
                    SetBoolParams("Active", "Active", False, True)
                    SetStringParams("UpdatedBy", "Updated By", False, False, True)
                    SetDateTimeParams("UpdatedOn", "Date Updated", False, True, True, True)
                    SetFieldColumnWidth("Description", 150)
                    SetMergeMatchOrder("MatScreenResultsID")
                    SetAddInUseSearchDef("InfMaternalScreens", "ResultID", "Maternal Screens")
                    SetDisallowEditAfterNew("MatScreenResultsID")
                    SetAdditionalCommitValidation(AddressOf ListID_SingleQuoteCheck)
                ' Any table name without a branch raises here. The Catch below reports it instead
                ' of rethrowing, so construction continues with nothing loaded.
                Case Else
                    Throw New Exception(Me.TableName & " is not defined in ListBase.InitList.")
            End Select
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try

    End Sub

    Private Sub SetCommonGrowthChartParms()
    End Sub


    ''' <summary>
    ''' Builds the right list class for a table. The growth chart tables share one subclass, two
    ''' other names map to their own subclasses, and every other name gets clsListBase. Select Case
    ''' compares the strings under the project's Option Compare setting, so the caller's spelling of
    ''' the name can decide which class is built.
    ''' </summary>
    Public Shared Function CreateList(ByVal Cn As IDbConnection, ByVal App As GarvefenAppsEnum, _
                                      ByVal UserID As String, ByVal TableName As String, _
                                      ByVal whereClause As String) As clsListBase

        Select Case TableName
            Case "Specialties"
                Return New clsListSpecialties(Cn, App, UserID, TableName, whereClause)
            Case "nursingflowsheetcodes"
                Return New clsListNursingFlowsheetCodes(Cn, App, UserID, TableName, whereClause)
            Case "WeightChart", "HeadCircChart", "LengthChart"
                Return New clsListGrowthCharts(Cn, App, UserID, TableName, whereClause)
            Case Else
                Return New clsListBase(Cn, App, UserID, TableName, whereClause)
        End Select

    End Function

    ''' <summary>
    ''' Commit-time validator registered by many InitList branches. It reads the entry's value in
    ''' its list's ID column as text. An ID such as O'Neil fails, with an error set on the entry and
    ''' a False result; any other value passes.
    ''' </summary>
    Private Function ListID_SingleQuoteCheck(ByVal entry As Garvefen.NNM.mdlListEntryBase) As Boolean
        If entry.FieldStr(entry.List.ListIDColName).Contains("'") Then
            entry.SetError("Error Message", _
                            "ID cannot contain the single quote (') character.")
            Return False
        End If
        Return True
    End Function

    Public Overridable ReadOnly Property UserID() As String
        Get
            Return _userId
        End Get
    End Property

    Public Overridable ReadOnly Property Connection() As IDbConnection
        Get
            Return _cn
        End Get
    End Property

    Public Overridable ReadOnly Property Application() As GarvefenAppsEnum
        Get
            Return _application
        End Get
    End Property

    ''' <summary>
    ''' Fixed by the constructor. InitList branches on it, CreateList picks the class from it, and
    ''' SetListDesc uses it as the FROM target and as the default PermissionID.
    ''' </summary>
    <CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Public ReadOnly Property TableName() As String
        Get
            Return _tableName
        End Get
    End Property

    Public Overridable Property DataAdapter() As DbDataAdapter
        Get
            Return _da
        End Get
        Set(ByVal value As DbDataAdapter)
            _da = value
        End Set
    End Property

    Protected Overridable Property DataTable() As DataTable
        Get
            Return _dt
        End Get
        Set(ByVal value As DataTable)
            _dt = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the table's DefaultView, which is the same view object on every call, so a sort set
    ''' through Sort or SetAllowDragAndDrop stays in effect. It throws when no table has been
    ''' loaded.
    ''' </summary>
    Public ReadOnly Property DataView() As DataView
        Get
            Return _dt.DefaultView()
        End Get
    End Property

    Public ReadOnly Property ListName() As String
        Get
            Return _listName
        End Get
    End Property

    ''' <summary>
    ''' Built on first access from the columns of DataTable: one default clsListFieldDefinition per
    ''' column, keyed without regard to case. Columns added to the table later are not picked up.
    ''' Reading this before SetListDesc has loaded the table throws, because DataTable is still
    ''' Nothing.
    ''' </summary>
    Public Overridable ReadOnly Property FieldDefinitions() As Dictionary(Of String, clsListFieldDefinition)
        Get
            If _dictFieldDefs Is Nothing Then
                _dictFieldDefs = New Dictionary(Of String, clsListFieldDefinition)(StringComparer.OrdinalIgnoreCase)
                For Each dc As DataColumn In DataTable.Columns
                    _dictFieldDefs.Add(dc.ColumnName, _
                                       New clsListFieldDefinition(dc))
                Next
            End If
            Return _dictFieldDefs
        End Get
    End Property

    Public ReadOnly Property ColumnOrder() As String()
        Get
            Return _fieldOrder
        End Get
    End Property

    ''' <summary>
    ''' Created on first read so callers never receive Nothing; ConfigInUseDefs and DisallowEdits
    ''' below use the same pattern.
    ''' </summary>
    Public ReadOnly Property InUseSearchDefs() As List(Of ListInUseSearchDef)
        Get
            If _inUseSearchDefs Is Nothing Then
                _inUseSearchDefs = New List(Of ListInUseSearchDef)
            End If
            Return _inUseSearchDefs
        End Get
    End Property
    Public ReadOnly Property ConfigInUseDefs() As List(Of ConfigInUseDef)
        Get
            If _configInUseDefs Is Nothing Then
                _configInUseDefs = New List(Of ConfigInUseDef)
            End If
            Return _configInUseDefs
        End Get
    End Property

    Public ReadOnly Property DisallowEdits() As List(Of String)
        Get
            If _disallowEdits Is Nothing Then
                _disallowEdits = New List(Of String)
            End If
            Return _disallowEdits
        End Get
    End Property


    Public ReadOnly Property ListIDColName() As String
        Get
            Return _listIDColName
        End Get
    End Property
    ''' <summary>
    ''' Reads and writes the view's sort, not the ORDER BY used at load time, so changing it
    ''' reorders the rows shown without querying again.
    ''' </summary>
    Public Property Sort() As String
        Get
            Return DataView.Sort
        End Get
        Set(ByVal Value As String)
            DataView.Sort = Value
        End Set
    End Property
    Public Property HelpDoc() As String
        Get
            Return _helpDoc
        End Get
        Set(ByVal value As String)
            _helpDoc = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing until SetMergeMatchOrder is called; ListEntryMatches treats Nothing or an empty
    ''' array as meaning no two rows match.
    ''' </summary>
    Public ReadOnly Property MergeMatchOrder() As String()
        Get
            Return _mergeMatchOrder
        End Get
    End Property
    Public ReadOnly Property AllowImportExport() As Boolean
        Get
            Return _allowImportExport
        End Get
    End Property
    Public ReadOnly Property AllowAdd() As Boolean
        Get
            Return _allowAdd
        End Get
    End Property
    Public ReadOnly Property AllowDelete() As Boolean
        Get
            Return _allowDelete
        End Get
    End Property
    Public ReadOnly Property Err() As ErrBase
        Get
            Return _err
        End Get
    End Property

    ''' <summary>
    ''' True whenever an ErrBase is stored, whatever its content; ClearError is the only way back to
    ''' False.
    ''' </summary>
    Public ReadOnly Property HasError() As Boolean
        Get
            If Err Is Nothing Then Return False
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Replaces any earlier error instead of accumulating, so only the latest failure is kept.
    ''' </summary>
    Protected Overridable Sub SetError(ByVal Title As String, _
                            ByVal Description As String)
        _err = New ErrBase(Title, Description)
    End Sub

    Protected Overridable Sub SetError(ByVal Err As ErrBase)
        _err = Err
    End Sub

    ''' <summary>
    ''' Called after each successful validation, commit or delete, so Err reflects only the most
    ''' recent failed operation.
    ''' </summary>
    Public Overridable Sub ClearError()
        _err = Nothing
    End Sub

    Public Property WhereClause() As String
        Get
            Return _WhereClause
        End Get
        Set(ByVal value As String)
            _WhereClause = value
        End Set
    End Property
    Public Overridable Property TableModifier() As String
        Get
            Return _TableModifier
        End Get
        Set(ByVal value As String)
            _TableModifier = value
        End Set
    End Property

    Public Property CanDragAndDrop() As Boolean = False
    Public Property DragAndDropSortFName() As String = Nothing

    ''' <summary>
    ''' Starts as the table name in SetListDesc and is replaced when a branch calls
    ''' SetUserRolePermissionID.
    ''' </summary>
    Public Property PermissionID() As String

    ''' <summary>
    ''' Validators added through SetAdditionalCommitValidation. The list is created with the
    ''' instance and starts empty, so adding needs no Nothing check.
    ''' </summary>
    Public Property AdditionalCommitValidation As New List(Of AdditionalValidationDelegate)

#Region "Initialization and Data Methods"
    ''' <summary>
    ''' Private, so a list can only be created with a connection and table name; a subclass
    ''' therefore has to call the public constructor explicitly.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Stores the arguments and then runs InitList. WhereClause must be assigned before InitList
    ''' because SetListDesc reads it when building the query. InitList is overridable and runs
    ''' inside this base constructor, so a subclass override executes before that subclass's own
    ''' field initializers and constructor body.
    ''' </summary>
    Public Sub New(ByVal Cn As IDbConnection, ByVal App As GarvefenAppsEnum, _
                   ByVal UserID As String, ByVal TableName As String, ByVal whereClause As String)
        Try
            _cn = Cn
            _application = App
            _userId = UserID
            _tableName = TableName
            Me.WhereClause = whereClause
            Me.InitList()
            ' Lists that never call SetListIDColName take the first column returned by SELECT * as
            ' their ID, as the FHH lists do. If no table was loaded this line throws, and the
            ' Catch reports it.
            If String.IsNullOrEmpty(_listIDColName) Then
                _listIDColName = _dt.Columns(0).ColumnName
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Drops every row, including unsaved edits, then reloads through the same adapter, so the
    ''' original query, filter and ORDER BY apply again.
    ''' </summary>
    Public Overridable Sub RefillList()
        Try
            Me.DataTable.Clear()
            GenericADO.FillDataSet(Me.DataAdapter, Me.DataTable)
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Short form that keeps import/export turned off.
    ''' </summary>
    Protected Sub SetListDesc(ByVal ListName As String, _
                                ByVal HelpDoc As String, ByVal DefaultSort As String)
        SetListDesc(ListName, HelpDoc, DefaultSort, False)
    End Sub
    ''' <summary>
    ''' Records the descriptive settings and loads the data. The query is assembled as text: for
    ''' Locations1 with a where clause of Active = 1 it becomes 'Select * from Locations1 WHERE
    ''' Active = 1 ORDER BY Location1ID'. The adapter and table properties are passed so everything
    ''' after this can work with what the load produces.
    ''' </summary>
    Protected Sub SetListDesc(ByVal ListName As String, _
                                ByVal HelpDoc As String, ByVal DefaultSort As String, _
                                ByVal AllowImportExport As Boolean)
        Try

            _listName = ListName
            _helpDoc = HelpDoc
            _defaultSort = DefaultSort
            _allowImportExport = AllowImportExport
            Dim strSQL As String = "Select * from " & Me.TableName
            If Not String.IsNullOrEmpty(Me.WhereClause) Then
                strSQL = strSQL & " WHERE " & Me.WhereClause
            End If
            ' DefaultSort must not be Nothing: Length on Nothing throws into the Catch below
            ' before the load has run.
            If _defaultSort.Length > 0 Then strSQL = strSQL & " ORDER BY " & _defaultSort
            GenericADO.CreateDaAndFillDs(Me.DataAdapter, Me.Connection, strSQL, , True, Me.DataTable)
            'allow sorting on tables not in Enforce constraints state
            GetType(DataTable).GetProperty( _
                        "SuspendEnforceConstraints", System.Reflection. _
                        BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance). _
                     SetValue(Me.DataTable, True, Nothing)
            ' PermissionID defaults to the table name, and later SetUserRolePermissionID calls
            ' overwrite it. The reflection step just above looks up a non-public DataTable
            ' property by name. If the runtime lacks that property, GetProperty returns Nothing
            ' and SetValue throws into the Catch after the data is already loaded.
            PermissionID = TableName
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub

    Protected Sub SetListName(ByVal value As String)
        _listName = value
    End Sub

    Protected Sub SetUserRolePermissionID(ByVal value As String)
        PermissionID = value
    End Sub

    Protected Sub SetListIDColName(ByVal value As String)
        _listIDColName = value
    End Sub

    ''' <summary>
    ''' Keeps the given array as it is; the names are not checked against the loaded columns.
    ''' </summary>
    Protected Sub SetFieldOrder(ByVal ParamArray FieldNames() As String)
        _fieldOrder = FieldNames
    End Sub

    ''' <summary>
    ''' Switches drag-and-drop on and sorts the view by the sort field, so it must run after
    ''' SetListDesc has loaded the table. SortSequence is used when no field name is given.
    ''' </summary>
    Protected Sub SetAllowDragAndDrop(Optional ByVal SortFieldName As String = "SortSequence")
        Me.CanDragAndDrop = True
        Me.DragAndDropSortFName = SortFieldName
        Me.DataView.Sort = SortFieldName
    End Sub

    Protected Sub SetAllowAdd(ByVal allowAdd As Boolean)
        _allowAdd = allowAdd
    End Sub

    Protected Sub SetAllowDelete(ByVal allowDelete As Boolean)
        _allowDelete = allowDelete
    End Sub

    ''' <summary>
    ''' Appends one table, column and description entry. Repeated calls accumulate, so a value
    ''' referenced from several columns needs one call per column.
    ''' </summary>
    Protected Sub SetAddInUseSearchDef(ByVal TableName As String, _
                                        ByVal FieldName As String, _
                                        ByVal LocationDesc As String)
        If _inUseSearchDefs Is Nothing Then
            _inUseSearchDefs = New List(Of ListInUseSearchDef)
        End If
        Dim sd As ListInUseSearchDef
        sd.Table = TableName
        sd.Field = FieldName
        sd.Location = LocationDesc
        _inUseSearchDefs.Add(sd)
    End Sub

    Protected Sub SetAdditionalCommitValidation(ByVal validationFunction As AdditionalValidationDelegate)
        AdditionalCommitValidation.Add(validationFunction)
    End Sub

    ''' <summary>
    ''' Appends, like SetAddInUseSearchDef, but for configuration items that may hold one of this
    ''' list's values.
    ''' </summary>
    Protected Sub SetAddConfigInUseDef(ByVal ConfigName As String, _
                                        ByVal ConfigDesc As String)
        If _configInUseDefs Is Nothing Then
            _configInUseDefs = New List(Of ConfigInUseDef)
        End If
        Dim sd As ConfigInUseDef
        sd.ConfigDesc = ConfigDesc
        sd.ConfigName = ConfigName
        _configInUseDefs.Add(sd)
    End Sub

    ''' <summary>
    ''' Replaces any earlier list with a copy of the names given, so every field that must stay
    ''' fixed after creation has to be passed in one call.
    ''' </summary>
    Protected Sub SetDisallowEditAfterNew(ByVal ParamArray FieldNames() As String)
        _disallowEdits = New List(Of String)(FieldNames)
    End Sub

    ''' <summary>
    ''' Stores the rules in priority order. Passing 'ColA|ColB' as one argument makes a rule that
    ''' needs both columns to agree.
    ''' </summary>
    Protected Sub SetMergeMatchOrder(ByVal ParamArray ColNames() As String)
        _mergeMatchOrder = ColNames
    End Sub

    ''' <summary>
    ''' Throws KeyNotFoundException when the loaded table has no such column; SetVisibleField below
    ''' behaves the same way.
    ''' </summary>
    Protected Sub SetHiddenField(ByVal FieldName As String)
        Me.FieldDefinitions(FieldName).IsVisible = False
    End Sub

    Protected Sub SetVisibleField(ByVal FieldName As String)
        Me.FieldDefinitions(FieldName).IsVisible = True
    End Sub

    ''' <summary>
    ''' Used for flag columns; the default value is written into new rows by SetRowDefaults.
    ''' </summary>
    Protected Sub SetBoolParams(ByVal FieldName As String, _
                                ByVal Caption As String, _
                                ByVal Locked As Boolean, _
                                ByVal DefaultValue As Boolean)
        With Me.FieldDefinitions(FieldName)
            .Caption = Caption
            .IsLocked = Locked
            .DefaultValue = DefaultValue
        End With
    End Sub

    ''' <summary>
    ''' Leaves the length limits at the definition's defaults; the seven-argument overload also sets
    ''' them.
    ''' </summary>
    Protected Sub SetStringParams(ByVal FieldName As String, _
                                  ByVal Caption As String, _
                                  ByVal Unique As Boolean, _
                                  ByVal Required As Boolean, _
                                  ByVal Locked As Boolean)

        With Me.FieldDefinitions(FieldName)
            .Caption = Caption
            .IsUnique = Unique
            .IsRequired = Required
            .IsLocked = Locked
        End With
    End Sub

    Protected Sub SetStringParams(ByVal FieldName As String, _
                                  ByVal Caption As String, _
                                  ByVal Unique As Boolean, _
                                  ByVal Required As Boolean, _
                                  ByVal Locked As Boolean, _
                                  ByVal MinLength As Integer, _
                                  ByVal MaxLength As Integer)

        With Me.FieldDefinitions(FieldName)
            .Caption = Caption
            .IsUnique = Unique
            .IsRequired = Required
            .IsLocked = Locked
            .MaxCharLen = MaxLength
            .MinCharLen = MinLength
        End With
    End Sub

    ''' <summary>
    ''' Leaves the seconds and AM/PM display settings at their defaults; the six-argument overload
    ''' sets them.
    ''' </summary>
    Protected Sub SetDateTimeParams(ByVal FieldName As String, _
                                    ByVal Caption As String, _
                                    ByVal Required As Boolean, _
                                    ByVal Locked As Boolean)


        With Me.FieldDefinitions(FieldName)
            .Caption = Caption
            .IsRequired = Required
            .IsLocked = Locked
        End With
    End Sub

    Protected Sub SetDateTimeParams(ByVal FieldName As String, _
                                    ByVal Caption As String, _
                                    ByVal Required As Boolean, _
                                    ByVal Locked As Boolean, _
                                    ByVal ShowSeconds As Boolean, _
                                    ByVal ShowAMPM As Boolean)
        With Me.FieldDefinitions(FieldName)
            .Caption = Caption
            .IsRequired = Required
            .IsLocked = Locked
            .ShowTimeSeconds = ShowSeconds
            .ShowTimeAMPM = ShowAMPM
        End With
    End Sub

    Protected Sub SetNumericParams(ByVal FieldName As String, _
                                    ByVal Caption As String, _
                                    ByVal Required As Boolean, _
                                    ByVal Locked As Boolean)


        With Me.FieldDefinitions(FieldName)
            .Caption = Caption
            .IsRequired = Required
            .IsLocked = Locked
        End With
    End Sub

    ''' <summary>
    ''' Adds a value range and a decimal-place count to what the four-argument overload sets.
    ''' </summary>
    Protected Sub SetNumericParams(ByVal FieldName As String, _
                                    ByVal Caption As String, _
                                    ByVal MinValue As Integer, _
                                    ByVal MaxValue As Integer, _
                                    ByVal DecimalPlaces As Integer, _
                                    ByVal Required As Boolean, _
                                    ByVal Locked As Boolean)
        With Me.FieldDefinitions(FieldName)
            .Caption = Caption
            .IsRequired = Required
            .IsLocked = Locked
            .MinValue = MinValue
            .MaxValue = MaxValue
            .DecimalPlaces = DecimalPlaces
        End With
    End Sub


    ''' <summary>
    ''' Builds a two-column Key/Caption table from a packed string and hands it to the DataTable
    ''' overload. Items are separated by '|'. An item 'Married^M' becomes key M with caption
    ''' Married, while a bare item 'eng' becomes key and caption eng. Any text after a second '^' is
    ''' ignored.
    ''' </summary>
    Protected Sub SetDropdownParams(ByVal FieldName As String, _
                                    ByVal Caption As String, _
                                    ByVal Required As Boolean, _
                                    ByVal List As String)
        'creates table for dropdown from string
        Dim dt As New DataTable
        dt.Columns.Add("Key")
        dt.Columns.Add("Caption")
        'split the string by | into key/value pairs
        Dim rows() As String = List.Split("|"c)
        For Each j As String In rows
            'split the pair by ^ into key then value
            Dim keyvalue() As String = j.Split("^"c)
            If keyvalue.Count = 1 Then
                dt.Rows.Add(keyvalue(0), keyvalue(0))
            Else
                dt.Rows.Add(keyvalue(1), keyvalue(0))
            End If
        Next
        SetDropdownParams(FieldName, Caption, Required, dt, "Key", "Caption")
    End Sub

    ''' <summary>
    ''' Points the field at the table's default view for its choices and always unlocks it, whatever
    ''' an earlier call set.
    ''' </summary>
    Protected Sub SetDropdownParams(ByVal FieldName As String, _
                                    ByVal Caption As String, _
                                    ByVal Required As Boolean, _
                                    ByVal Table As DataTable, _
                                    ByVal KeyColumnName As String, _
                                    ByVal CaptionColumnName As String)

        With Me.FieldDefinitions(FieldName)
            .Caption = Caption
            .IsRequired = Required
            .IsLocked = False
            .DropDownSource = Table.DefaultView
            .DropDownDisplayMember = CaptionColumnName
            .DropDownValueMember = KeyColumnName
        End With
    End Sub

    ''' <summary>
    ''' Throws when the column is unknown; the width is only stored here.
    ''' </summary>
    Protected Sub SetFieldColumnWidth(ByVal FieldName As String, ByVal Width As Integer)
        Me.FieldDefinitions(FieldName).ColumnWidth = Width
    End Sub

    Protected Sub SetFieldDefault(ByVal FieldName As String, ByVal DefaultValue As Object)
        Me.FieldDefinitions(FieldName).DefaultValue = DefaultValue

    End Sub

    ''' <summary>
    ''' Writes each non-Nothing default from FieldDefinitions into the matching column of the row;
    ''' columns without a default keep the DataTable's own column default. It then builds an entry
    ''' model over the row and discards it, so any effect comes only from constructing that model,
    ''' and in a subclass the overridden CreateModel is the one used.
    ''' </summary>
    Protected Sub SetRowDefaults(ByVal dr As DataRow)
        For Each dc As DataColumn In Me.DataTable.Columns
            If Me.FieldDefinitions.ContainsKey(dc.ColumnName) AndAlso Not Me.FieldDefinitions(dc.ColumnName).DefaultValue Is Nothing Then
                dr(dc) = Me.FieldDefinitions(dc.ColumnName).DefaultValue
            End If
        Next
        CreateModel(Me, dr)
    End Sub

    ''' <summary>
    ''' Creates a row, fills in defaults, opens an edit and adds the row to the table. The row comes
    ''' back still in edit mode, so the caller must end or cancel the edit; Nothing is returned if
    ''' any step fails.
    ''' </summary>
    Public Function NewRow() As DataRow
        Try
            Dim dr As DataRow = DataTable.NewRow
            Me.SetRowDefaults(dr)
            dr.BeginEdit()
            ' DataTable.NewRow yields a Detached row; the check adds it only if nothing earlier
            ' has already attached it.
            If dr.RowState = DataRowState.Detached Then
                DataTable.Rows.Add(dr)
            End If
            Return dr
        Catch ex As Exception
            GenericErrorPrompt(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Copies the given row, with its values and row state, into this list's table. The copy is
    ''' found by taking the last row, which relies on the import having appended it at the end.
    ''' </summary>
    Public Function ImportRow(ByVal dr As DataRow) As DataRow
        Try
            DataTable.ImportRow(dr)
            Return DataTable.Rows(DataTable.Rows.Count - 1)
        Catch ex As Exception
            GenericErrorPrompt(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Acts on ListEntry, so ValidateRowForCommit must already have run for the same row. An entry
    ''' without changes counts as success and touches nothing. On failure the entry's error becomes
    ''' this list's Err. If an exception escapes, it is reported and the function falls through to
    ''' its default result, False.
    ''' </summary>
    Public Function CommitRow() As Boolean
        Try
            If ListEntry.HasChanges Then
                If ListEntry.Commit() Then
                    Me.ClearError()
                    Return True
                Else
                    Me.SetError(ListEntry.Err)
                    Return False
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Function

    ''' <summary>
    ''' Acts on ListEntry, so ValidateRowForDelete must already have run for the same row; results
    ''' and exception handling follow the same pattern as CommitRow.
    ''' </summary>
    Public Function DeleteRow() As Boolean
        Try
            If ListEntry.Delete() Then
                Me.ClearError()
                Return True
            Else
                Me.SetError(ListEntry.Err)
                Return False
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try

    End Function

    ''' <summary>
    ''' Builds a fresh entry model for the row, keeps it in ListEntry for CommitRow, and runs its
    ''' commit validation. An exception ends in GenericErrorPrompt and a default False.
    ''' </summary>
    Public Function ValidateRowForCommit(ByVal dr As DataRow) As Boolean
        Try
            Me.ListEntry = Me.CreateModel(Me, dr)
            If Me.ListEntry.ValidateEntryForCommit Then
                Me.ClearError()
                Return True
            Else
                Me.SetError(Me.ListEntry.Err)
                ' When the error names a field, the rejected value is dropped. A new, uncommitted
                ' entry has the field cleared; an existing entry has it put back to its original
                ' value. The user sees the error with the offending edit already undone.
                If Not Err Is Nothing AndAlso Not String.IsNullOrEmpty(Err.FieldName) Then
                    If ListEntry.IsNewAndUncommited Then
                        ListEntry.ClearField(Err.FieldName)
                    Else
                        ListEntry.ResetToOriginal(Err.FieldName)
                    End If
                End If


                Return False
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Function

    ''' <summary>
    ''' Only rows already saved (Unchanged or Modified) go through the entry's delete validation; an
    ''' Added row that never reached the database is approved without a check. In both cases
    ''' ListEntry is replaced, so DeleteRow acts on this row.
    ''' </summary>
    Public Function ValidateRowForDelete(ByVal dr As DataRow) As Boolean
        Try
            Me.ListEntry = Me.CreateModel(Me, dr)
            If dr.RowState = DataRowState.Modified Or dr.RowState = DataRowState.Unchanged Then
                If Not Me.ListEntry.ValidateEntryForDelete Then
                    Me.SetError(Me.ListEntry.Err)
                    Return False
                End If
            End If
            Me.ClearError()
            Return True
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Function

    ''' <summary>
    ''' Sends every pending insert, update and delete in the table through the adapter in one
    ''' Update. Only a concurrency clash is turned into Err with a False result; any other exception
    ''' reaches the caller.
    ''' </summary>
    Public Function SaveFullDataTableForSorting() As Boolean
        'allows sorting of tables that are not enforceing constraints (lack of ids)
        Try
            DataAdapter.Update(DataTable)
            Return True
        Catch ex As DBConcurrencyException
            Me.SetError(New ErrBase("Concurrency Error", _
                                    "While you were editing information, another user changed the same data. Your data cannot be saved, since this would cause the other user's changes to be lost." & ControlChars.CrLf & ControlChars.CrLf & _
                                        "You may need to re-enter your changes.", "", True))
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Rules are tried in MergeMatchOrder; within a rule, every listed column must be non-empty in
    ''' both rows and compare equal. With rules {"ID", "Description|Active"}, IDs 'A' and 'A' match
    ''' at once. With IDs 'A' and '', rule one fails, then Description 'X'/'X' with Active True/True
    ''' satisfies rule two. Any exception, such as a column missing from a row, is reported and
    ''' gives False.
    ''' </summary>
    Public Function ListEntryMatches(ByVal dr1 As DataRow, ByVal dr2 As DataRow) As Boolean
        'For 2 records to be considered matches, We expect the following: 
        'match one of the fields in MergeMatchOrder
        Try
            If Me.MergeMatchOrder Is Nothing OrElse Me.MergeMatchOrder.Count = 0 Then Return False

            Dim foundMatch As Boolean = False
            For Each groupMatch As String In Me.MergeMatchOrder
                Dim AllMatch As Boolean = True
                For Each col As String In groupMatch.Split("|")
                    Dim val1 As String = GenericADO.DbStr(dr1(col))
                    Dim val2 As String = GenericADO.DbStr(dr2(col))
                    ' A blank value on either side never matches, so two rows with empty IDs are
                    ' not paired by that rule. Otherwise the values count as equal when
                    ' CompareSystemTypeObjects returns 0.
                    If val1.Length = 0 OrElse val2.Length = 0 OrElse NNMMisc.CompareSystemTypeObjects(val1, val2) <> 0 Then
                        AllMatch = False
                        Exit For
                    End If
                Next
                If AllMatch Then
                    foundMatch = True
                    Exit For
                End If
            Next
            Return foundMatch
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Function

    ''' <summary>
    ''' Overridable factory for the entry model used by validation, commit, delete and
    ''' SetRowDefaults; subclasses return a specialised entry here.
    ''' </summary>
    Public Overridable Function CreateModel(ByVal List As clsListBase, ByVal DrEntry As DataRow) As mdlListEntryBase
        Return New mdlListEntryBase(List, DrEntry)
    End Function

    ''' <summary>
    ''' Signature for extra commit checks: a check receives the entry and returns False to reject
    ''' it, setting the error on the entry itself as ListID_SingleQuoteCheck does.
    ''' </summary>
    Public Delegate Function AdditionalValidationDelegate(ByVal entry As Garvefen.NNM.mdlListEntryBase) As Boolean

#End Region
End Class
End Namespace
