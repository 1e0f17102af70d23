Namespace NNM
' The code-list editors of the Setup menus: each is the plain code-list editor over its table and key.

Public Class frmCodeClassifierEnterID
    Inherits frmCodeListEditor
    ''' <summary>
    ''' The subclasses in this file differ only in the literals they pass to frmCodeListEditor: the
    ''' table name, the key column and the window caption. Most then set PermissionID, a separate
    ''' string not derived from the table name, so renaming a table or class leaves it unchanged.
    ''' </summary>
    Public Sub New()
        MyBase.New("CodeClassifiers", "CodeClassifierID", "Code Classifiers")
        PermissionID = "CodeClassifiers"
    End Sub
End Class

Public Class frmCountyEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("CountyCodes", "CountyID", "Counties")
        PermissionID = "CountyCodes"
    End Sub
End Class

Public Class frmDataExtractEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("DataExtracts", "DataExtractID", "Data Extracts")
        PermissionID = "DataExtract"
        ' RecordScreen maps a key to a record form. With no id it opens a blank frmDataExtract.
        ' Otherwise CInt converts the key, so it must be numeric: 12 or "12" opens
        ' frmDataExtract(12), while a non-numeric string throws InvalidCastException.
        RecordScreen = Function(id) If(id Is Nothing, New frmDataExtract(), New frmDataExtract(CInt(id)))
    End Sub
End Class


Public Class frmDepartmentEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("Departments", "DepartmentID", "Departments")
        PermissionID = "Departments"
    End Sub
End Class

Public Class frmEthnicEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("Ethnics", "EthnicID", "Ethnicities")
        PermissionID = "Ethnics"
    End Sub
End Class

Public Class frmFeedingMethodEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("FeedingMethods", "FeedingMethodID", "Feeding Methods")
        PermissionID = "FeedingMethods"
    End Sub
End Class

Public Class frmFormulaEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("Formulas", "FormulaID", "Formulas")
        PermissionID = "Formulas"
    End Sub
End Class

Public Class frmHospitalEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("Hospitals", "HospitalID", "Hospitals")
        ' The permission string is the form name "frmHospital", not the table name as in the
        ' editors above.
        PermissionID = "frmHospital"
        ' This record screen takes a string key, so CStr passes the HospitalID unchanged, where
        ' the data-extract screen needs an integer.
        RecordScreen = Function(id) If(id Is Nothing, New frmHospital(), New frmHospital(CStr(id)))
    End Sub
End Class

Public Class frmIVTemplateEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("IVDetailsTemplate", "IVDetailTemplateID", "IV Solutions")
        PermissionID = "IVSolutionsTemplates"
    End Sub
End Class

Public Class frmLipidsEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("Lipids", "LipidsID", "IV Lipids")
        PermissionID = "Lipids"
        ' This has the same blank-or-existing pattern as the hospital screen: no id gives a new
        ' frmLipids, and any other id is passed as its string form.
        RecordScreen = Function(id) If(id Is Nothing, New frmLipids(), New frmLipids(CStr(id)))
    End Sub
End Class

Public Class frmMaternalComplicationEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("MaternalComplications", "MaternalComplicationsID", "Maternal Complications")
        ' The maternal lists use "frm"-prefixed permission strings, unlike the table-named ones
        ' such as "Ethnics".
        PermissionID = "frmMaternalComp"
    End Sub
End Class

Public Class frmMaternalMedicationEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("MaternalMedications", "MaternalMedicationsID", "Maternal Medications")
        PermissionID = "frmMaternalMeds"
    End Sub
End Class

Public Class frmMaternalRiskEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("MaternalRiskFactors", "MaternalRiskFactorsID", "Maternal Risk Factors")
        PermissionID = "frmMaternalRisk"
    End Sub
End Class

Public Class frmMaternalScreenEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("MaternalScreens", "MaternalScreensID", "Maternal Screens")
        PermissionID = "frmMaternalScreen"
    End Sub
End Class

Public Class frmMedicationRouteEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        ' The key column here is a code, not a numeric ID.
        MyBase.New("MedicationRoutes", "MedicationRouteCode", "Medication Routes")
        PermissionID = "MedicationRoutesMaintain"
    End Sub
End Class

Public Class frmNNMProcedureEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("ProcedureCodes", "ProcedureCodeID", "Procedure Codes")
        PermissionID = "frmProcedure"
    End Sub
End Class

Public Class frmOtherAgencyEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("OtherAgencies", "OtherAgencyID", "Other Agencies")
        PermissionID = "frmOtherAgencies"
    End Sub
End Class

Public Class frmPathogenEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("Pathogens", "PathogenID", "Pathogens")
        PermissionID = "Pathogens"
    End Sub
End Class

Public Class frmPtResourcesEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        ' No PermissionID is assigned here, so this editor keeps whatever value the base
        ' constructor leaves.
        MyBase.New("PatientResources", "PatientResourceRuleID", "Patient Education Resource Rules")
    End Sub
End Class

Public Class frmRaceEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("Races", "RaceID", "Races")
        PermissionID = "RacesInformation"
    End Sub
End Class

Public Class frmReferenceSourceEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("ReferenceSources", "ReferenceSourceID", "Reference Sources")
        PermissionID = "frmReferencesList"
    End Sub
End Class

Public Class frmReminderRuleEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("TaskReminderRules", "TaskReminderRuleID", "Reminder Generation Rules")
        PermissionID = "ReminderGenRules"
    End Sub
End Class

Public Class frmResuscitationProcedureEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("ResuscitationProcedures", "ResuscitationProcID", "Resuscitation Procedures")
        PermissionID = "frmResuscitations"
    End Sub
End Class

Public Class frmSigningAuthorityEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        ' The key is StaffTypeID, so each staff type has one row in StaffTypeSigningAuthorities.
        MyBase.New("StaffTypeSigningAuthorities", "StaffTypeID", "Signing Authorities")
        PermissionID = "frmSigningAuthorities"
    End Sub
End Class

Public Class frmSpecialExamCodeEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("SpecialLabExamCodes", "SpecialExamID", "Special Lab/Exam Codes")
        PermissionID = "frmSpecialExamCodes"
    End Sub
End Class

Public Class frmSupportServiceEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("SupportServices", "SupportServiceID", "Support Services")
        PermissionID = "SupportServices"
    End Sub
End Class

Public Class frmToxScreenEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("ToxScreenCodes", "ToxScreenCodeID", "Toxicology Screen Codes")
        PermissionID = "ToxScreenCodes"
    End Sub
End Class

''' <summary>The data field limits of this site (ValueRanges of the SiteOrgID), one row a table column.</summary>
Public Class frmDataRangeEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        ' The key names two columns in one comma-separated string. The last two arguments restrict
        ' the rows to OrgID equal to the SiteOrgID setting, which is read once when the form is
        ' constructed.
        MyBase.New("ValueRanges", "RangeTableName, RangeColumnName", "Data Field Limits", "OrgID", NNMConfig.NNMConfigItem("SiteOrgID"))
        PermissionID = "frmDataRanges"
    End Sub
End Class

''' <summary>Task codes the system itself uses (SystemUse = 1).</summary>
Public Class frmSystemTaskCodeEnterID
    Inherits frmCodeListEditor
    Public Sub New()
        ' The filter value is the Boolean True, so only TaskCodes rows with SystemUse set are
        ' listed.
        MyBase.New("TaskCodes", "TaskCodeID", "System Task Codes", "SystemUse", True)
        PermissionID = "frmTaskCodesForSystem"
    End Sub
End Class

''' <summary>Medical groups ("D") or personnel agencies ("P"): one MedicalGroups table, told apart by GroupType.</summary>
Public Class frmMedicalGroupEnterID
    Inherits frmCodeListEditor
    Public Sub New(ByVal groupType As String)
        ' Only the exact value "P" gives the "Personnel Agencies" caption and permission. Every
        ' other value, "D" included, gives "Medical Groups" and "frmMedicalGroup". The groupType
        ' itself is passed unchanged as the GroupType filter.
        MyBase.New("MedicalGroups", "MedicalGroupID", If(groupType = "P", "Personnel Agencies", "Medical Groups"), "GroupType", groupType)
        PermissionID = If(groupType = "P", "PersonnelAgencies", "frmMedicalGroup")
    End Sub
End Class

''' <summary>Medical staff of one category: Doctors, Nurses, Technicians, AncillaryStaff or UnitSecretaries.</summary>
Public Class frmMedicalStaffEnterID
    Inherits frmCodeListEditor
    Public Sub New(ByVal staffType As String)
        ' staffType is used three ways: as the caption, as the PermissionID, and through
        ' StaffCategoryCode as the StaffCategory filter value. For example, "Nurses" gives caption
        ' "Nurses", permission "Nurses" and filter "N".
        MyBase.New("MedicalStaff", "MedicalStaffID", staffType, "StaffCategory", StaffCategoryCode(staffType))
        PermissionID = staffType
    End Sub

    ''' <summary>The StaffCategory code frmMaintainStaffCategory writes for that kind of staff.</summary>
    Private Shared Function StaffCategoryCode(ByVal staffType As String) As String
        ' The match is on the whole string, so "Doctor" or "doctors" does not match "Doctors".
        Select Case staffType
            Case "Doctors" : Return "D"
            Case "Nurses" : Return "N"
            Case "Technicians" : Return "T"
            Case "AncillaryStaff" : Return "A"
            ' Any other string falls through to "U". This covers "UnitSecretaries", and also
            ' misspellings: "Residents" would list the "U" rows.
            Case Else : Return "U"
        End Select
    End Function
End Class
End Namespace
