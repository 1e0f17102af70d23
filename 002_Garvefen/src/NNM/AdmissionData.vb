' Exposes one infant admission record as typed, read-only values for display and for the IAdmit
' contract. Admission fields come from the admit model, discharge fields from the discharge model,
' and further discharge details from the discharge-information model. Code columns such as
' hospital, admit type, disposition, agency, department and relationship are turned into display
' text by single-value lookup queries, and staff IDs are turned into names through the medical
' staff lookup. Discharge-side properties return Nothing, or False for flags, while their source
' model is absent. Every derived value is recomputed on each read and this class keeps no cached
' copy, so each read of a lookup property runs its query again.
Imports System.Data.SqlClient
Imports System.ComponentModel
Namespace NNM
Partial Public Class AdmissionData
    Implements IAdmit
    ''' <summary>
    ''' Backing field for the read-only Infant property; it is only read in this class.
    ''' </summary>
    Private _Infant As NNMInfant
    ''' <summary>
    ''' Backing field for Err; callers may replace it through the public setter.
    ''' </summary>
    Private _Err As ErrNNMInfant

    ''' <summary>
    ''' Admit model that every admission property reads from. Unlike the discharge side, the
    ''' admission getters do no null check on it, so they expect it to be set before any of them is
    ''' read.
    ''' </summary>
    Private _InfantAdmitModel As mdlInfantAdmit
    ''' <summary>
    ''' Discharge model. While it is Nothing the record counts as not discharged: every discharge
    ''' getter returns Nothing and IsDischarged is False.
    ''' </summary>
    Private _InfantDischargeModel As mdlInfantDischarge

    Private _DeptStaysToDelete As List(Of mdlInfantDepartmentStay)
    Private _DeptStay As mdlInfantDepartmentStay
    Private _LocHistsToDelete As List(Of mdlLocationsHistory)
    Private _LocHist As mdlLocationsHistory
    Private _ADFDsToDelete As List(Of mdlAdmissionDataForDate)

    Private _DeptStayForDischarge As mdlInfantDepartmentStay
    Private _LocHistForDischarge As mdlLocationsHistory
    Private _ADFDsToDeleteForDischarge As List(Of mdlAdmissionDataForDate)
    Private _ADFDsToForDischargeReverse As List(Of mdlAdmissionDataForDate)
    Private _ADFDForDischarge As mdlAdmissionDataForDate
    Private _NrsVitals2ForDCO2 As Flowsheet.mdlFlowsheetVitals2
    Private _departmentStays As mstInfantDepartmentStays
    Private _locationsHistories As mstLocationsHistorys
    Private _admissionDataForDates As mstAdmissionDataForDate

#Region " Properties "
    ''' <summary>
    ''' Read through FieldStr, as are PatientID, AdmitID and AdmitTime; most other columns use the
    ''' indexer wrapped in GenericADO.DbStr.
    ''' </summary>
    Public ReadOnly Property OrgID As String
        Get
            Return InfantAdmitModel.FieldStr("OrgID")
        End Get
    End Property

    Public ReadOnly Property PatientID As Integer
        Get
            Return InfantAdmitModel.FieldInt("PatientID")
        End Get
    End Property
    ''' <summary>
    ''' Typed as Double to satisfy IAdmit.AdmitID, although PatientID is read as an Integer.
    ''' </summary>
    Public ReadOnly Property AdmitID As Double Implements IAdmit.AdmitID
        Get
            Return InfantAdmitModel.FieldDouble("AdmitID")
        End Get
    End Property

    ''' <summary>
    ''' FieldIsNull is tested first so that a null column yields Nothing instead of being passed to
    ''' DbDate for conversion.
    ''' </summary>
    Public ReadOnly Property AdmitDate As Date?
        Get
            If InfantAdmitModel.FieldIsNull("AdmitDate") Then
                Return Nothing
            Else
                Return GenericADO.DbDate(InfantAdmitModel("AdmitDate"))
            End If
        End Get
    End Property

    Public ReadOnly Property AdmitTime As String
        Get
            Return InfantAdmitModel.FieldStr("AdmitTime")
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds one timestamp from the separate date and time columns. The date is formatted with
    ''' ToStrISODateFmt, two spaces and the AdmitTime text are appended, and the result goes through
    ''' Date.Parse, which uses the current culture. For a time of "14:30", the parsed value is that
    ''' date at 14:30. If the combined text cannot be parsed, Date.Parse throws FormatException, and
    ''' that exception reaches the caller.
    ''' </summary>
    Public ReadOnly Property AdmitDateTime As Date? Implements IAdmit.AdmitDateTime
        Get
            If AdmitDate.HasValue Then
                Return Date.Parse(modExtensions.ToStrISODateFmt(AdmitDate.Value) & "  " & AdmitTime)
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property HospitalIDTransferedFrom As String
        Get
            Return InfantAdmitModel.FieldStr("HospitalIDTransferedFrom")
        End Get
    End Property

    ''' <summary>
    ''' Resolves the hospital ID to its Name with a scalar query. The ID is quoted by SQLStr, and
    ''' DbStr turns the scalar result into a string.
    ''' </summary>
    Public ReadOnly Property HospitalTransferedFrom As String
        Get
            Return GenericADO.DbStr(ICLADO.ExecScalar("Select Name from Hospitals where HospitalID = " & GenericADO.SQLStr(HospitalIDTransferedFrom), Nothing, False))
        End Get
    End Property
    ''' <summary>
    ''' A null weight gives Nothing, so callers can tell a missing weight from a weight of zero.
    ''' </summary>
    Public ReadOnly Property Weight As Integer?
        Get
            If InfantAdmitModel.FieldIsNull("Weight") Then
                Return Nothing
            Else
                Return GenericADO.DbInt(InfantAdmitModel("Weight"))
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same null handling as Weight, but reads the separate WorkingWeight column.
    ''' </summary>
    Public ReadOnly Property WorkingWeight As Integer?
        Get
            If InfantAdmitModel.FieldIsNull("WorkingWeight") Then
                Return Nothing
            Else
                Return GenericADO.DbInt(InfantAdmitModel("WorkingWeight"))
            End If
        End Get
    End Property

    ''' <summary>
    ''' Read with the indexer plus DbStr rather than FieldStr; the result is the key used by the
    ''' admit-doctor name properties below.
    ''' </summary>
    Public ReadOnly Property DoctorIDAdmit As String
        Get
            Return GenericADO.DbStr(InfantAdmitModel("DoctorIDAdmit"))
        End Get
    End Property

    ''' <summary>
    ''' Each name part does its own GetMedicalStaffEntry lookup by DoctorIDAdmit and takes one
    ''' column from the returned entry. The combined-name properties therefore look up the same
    ''' doctor twice.
    ''' </summary>
    Public ReadOnly Property DoctorAdmitLastName As String
        Get
            Return GenericADO.DbStr(NNMMedStaff.GetMedicalStaffEntry(DoctorIDAdmit)("LastName"))
        End Get
    End Property

    Public ReadOnly Property DoctorAdmitMiddleName As String
        Get
            Return GenericADO.DbStr(NNMMedStaff.GetMedicalStaffEntry(DoctorIDAdmit)("MiddleName"))
        End Get
    End Property

    Public ReadOnly Property DoctorAdmitFirstName As String
        Get
            Return GenericADO.DbStr(NNMMedStaff.GetMedicalStaffEntry(DoctorIDAdmit)("FirstName"))
        End Get
    End Property

    ''' <summary>
    ''' Trims both parts and joins them with a single space. First "A " and last "B" give "A B"; a
    ''' blank first name gives " B".
    ''' </summary>
    Public ReadOnly Property DoctorAdmitNameFirstLast As String
        Get
            Return Trim(DoctorAdmitFirstName) & " " & Trim(DoctorAdmitLastName)
        End Get
    End Property

    ''' <summary>
    ''' Produces "Last, First". Last "B" and first "A " give "B, A"; if both are blank the result is
    ''' ", ".
    ''' </summary>
    Public ReadOnly Property DoctorAdmitNameLastFirst As String
        Get
            Return Trim(DoctorAdmitLastName) & ", " & Trim(DoctorAdmitFirstName)
        End Get
    End Property
    Public ReadOnly Property ResidentID As String
        Get
            Return GenericADO.DbStr(InfantAdmitModel("ResidentID"))
        End Get
    End Property

    Public ReadOnly Property DoctorIDPrimary As String
        Get
            Return GenericADO.DbStr(InfantAdmitModel("DoctorIDPrimary"))
        End Get
    End Property

    ''' <summary>
    ''' Unlike the admit and pediatrician name properties, the three primary-doctor name parts
    ''' return an empty string directly when DoctorIDPrimary is blank, skipping the staff lookup.
    ''' </summary>
    Public ReadOnly Property DoctorPrimaryLastName As String
        Get
            If GenericADO.DbStr(DoctorIDPrimary) = "" Then
                Return ""
            Else
                Return GenericADO.DbStr(NNMMedStaff.GetMedicalStaffEntry(DoctorIDPrimary)("LastName"))
            End If
        End Get
    End Property

    Public ReadOnly Property DoctorPrimaryMiddleName As String
        Get
            If GenericADO.DbStr(DoctorIDPrimary) = "" Then
                Return ""
            Else
                Return GenericADO.DbStr(NNMMedStaff.GetMedicalStaffEntry(DoctorIDPrimary)("MiddleName"))
            End If
        End Get
    End Property

    Public ReadOnly Property DoctorPrimaryFirstName As String
        Get
            If GenericADO.DbStr(DoctorIDPrimary) = "" Then
                Return ""
            Else
                Return GenericADO.DbStr(NNMMedStaff.GetMedicalStaffEntry(DoctorIDPrimary)("FirstName"))
            End If
        End Get
    End Property

    ''' <summary>
    ''' With no primary doctor both parts are empty, so this returns a single space and
    ''' NameLastFirst returns ", ".
    ''' </summary>
    Public ReadOnly Property DoctorPrimaryNameFirstLast As String
        Get
            Return Trim(DoctorPrimaryFirstName) & " " & Trim(DoctorPrimaryLastName)
        End Get
    End Property

    Public ReadOnly Property DoctorPrimaryNameLastFirst As String
        Get
            Return Trim(DoctorPrimaryLastName) & ", " & Trim(DoctorPrimaryFirstName)
        End Get
    End Property
    Public ReadOnly Property DoctorIDPediatrician As String
        Get
            Return GenericADO.DbStr(InfantAdmitModel("DoctorIDPediatrician"))
        End Get
    End Property

    ''' <summary>
    ''' Pediatrician name parts look up DoctorIDPediatrician with no blank-ID check, in the same way
    ''' as the admit doctor.
    ''' </summary>
    Public ReadOnly Property DoctorPediatricianLastName As String
        Get
            Return GenericADO.DbStr(NNMMedStaff.GetMedicalStaffEntry(DoctorIDPediatrician)("LastName"))
        End Get
    End Property

    Public ReadOnly Property DoctorPediatricianMiddleName As String
        Get
            Return GenericADO.DbStr(NNMMedStaff.GetMedicalStaffEntry(DoctorIDPediatrician)("MiddleName"))
        End Get
    End Property

    Public ReadOnly Property DoctorPediatricianFirstName As String
        Get
            Return GenericADO.DbStr(NNMMedStaff.GetMedicalStaffEntry(DoctorIDPediatrician)("FirstName"))
        End Get
    End Property

    Public ReadOnly Property DoctorPediatricianNameFirstLast As String
        Get
            Return Trim(DoctorPediatricianFirstName) & " " & Trim(DoctorPediatricianLastName)
        End Get
    End Property

    Public ReadOnly Property DoctorPediatricianNameLastFirst As String
        Get
            Return Trim(DoctorPediatricianLastName) & ", " & Trim(DoctorPediatricianFirstName)
        End Get
    End Property
    Public ReadOnly Property Comments As String
        Get
            Return GenericADO.DbStr(InfantAdmitModel("Comments"))
        End Get
    End Property
    Public ReadOnly Property BandNumber As String
        Get
            Return GenericADO.DbStr(InfantAdmitModel("BandNumber"))
        End Get
    End Property
    ''' <summary>
    ''' Nullable so that an admission with no fulfilled reminder gives Nothing instead of zero.
    ''' </summary>
    Public ReadOnly Property ReminderIDFullfilled As Integer?
        Get
            If InfantAdmitModel.FieldIsNull("ReminderIDFullfilled") Then
                Return Nothing
            Else
                Return GenericADO.DbInt(InfantAdmitModel("ReminderIDFullfilled"))
            End If
        End Get
    End Property
    Public ReadOnly Property AccountNumber As String
        Get
            Return GenericADO.DbStr(InfantAdmitModel("AccountNumber"))
        End Get
    End Property
#Region "Admit In properties"
    Public ReadOnly Property AdmitTypeID As String
        Get
            Return GenericADO.DbStr(InfantAdmitModel("AdmitTypeID"))
        End Get
    End Property
    ''' <summary>
    ''' Resolves AdmitTypeID to the Description column of AdmitTypes on every read.
    ''' </summary>
    Public ReadOnly Property AdmitType As String
        Get
            Return GenericADO.DbStr(ICLADO.ExecScalar("Select Description from AdmitTypes where AdmitTypeid = " &
                                                       GenericADO.SQLStr(AdmitTypeID), Nothing, False))
        End Get
    End Property
#End Region
#Region "Discharge properties"
#Region "Infant Discharge Model properties"
    ''' <summary>
    ''' Returns Nothing in two cases: when there is no discharge model, and when its DischargeDate
    ''' column is DBNull. The raw column value is returned otherwise and converted to Date? by the
    ''' implicit conversion.
    ''' </summary>
    Public ReadOnly Property DischargeDate As Date?
        Get
            If InfantDischargeModel IsNot Nothing Then
                If IsDBNull(InfantDischargeModel("DischargeDate")) Then
                    Return Nothing
                Else
                    Return InfantDischargeModel("DischargeDate")
                End If
            Else
                Return Nothing
            End If

        End Get
    End Property

    ''' <summary>
    ''' Nothing when no discharge model exists. Otherwise the column is read through FieldStr, like
    ''' AdmitTime.
    ''' </summary>
    Public ReadOnly Property DischargeTime As String
        Get
            If InfantDischargeModel IsNot Nothing Then
                Return InfantDischargeModel.FieldStr("DischargeTime")
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Built the same way as AdmitDateTime: the date is passed through DbDate, formatted as ISO,
    ''' then two spaces and DischargeTime are appended and the text is parsed. An unparseable
    ''' combination throws FormatException from Date.Parse.
    ''' </summary>
    Public ReadOnly Property DischargeDateTime As Date?
        Get
            If DischargeDate.HasValue Then
                Return Date.Parse(modExtensions.ToStrISODateFmt(GenericADO.DbDate(DischargeDate)) & "  " & DischargeTime)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property HospitalIDTransferedTo As String
        Get
            If InfantDischargeModel IsNot Nothing Then
                Return GenericADO.DbStr(InfantDischargeModel("HospitalIDTransferedTo"))
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Uses the same Hospitals lookup as HospitalTransferedFrom, keyed by HospitalIDTransferedTo
    ''' and guarded by the discharge-model check.
    ''' </summary>
    Public ReadOnly Property HospitalTransferedTo As String
        Get
            If InfantDischargeModel IsNot Nothing Then
                Return GenericADO.DbStr(ICLADO.ExecScalar("Select Name from Hospitals where HospitalID = " & GenericADO.SQLStr(HospitalIDTransferedTo), Nothing, False))
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property TransLTcareProviderID As String
        Get
            If InfantDischargeModel IsNot Nothing Then
                Return GenericADO.DbStr(InfantDischargeModel("TransLTcareProviderID"))
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Resolves the provider ID through the LongTermProviders table.
    ''' </summary>
    Public ReadOnly Property TransLTCareProvider As String
        Get
            If InfantDischargeModel IsNot Nothing Then
                Return GenericADO.DbStr(ICLADO.ExecScalar("Select Name from LongTermProviders where LongTermProviderID = " & GenericADO.SQLStr(TransLTcareProviderID), Nothing, False))
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property TransOtherAgencyID As String
        Get
            If InfantDischargeModel IsNot Nothing Then
                Return GenericADO.DbStr(InfantDischargeModel("TransOtherAgencyID"))
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Looks up OtherAgencies by ID. LHNAgency reads the same table with a different ID column.
    ''' </summary>
    Public ReadOnly Property TransOtherAgency As String
        Get
            If InfantDischargeModel IsNot Nothing Then
                Return GenericADO.DbStr(ICLADO.ExecScalar("Select Name from OtherAgencies where OtherAgencyID = " & GenericADO.SQLStr(TransOtherAgencyID), Nothing, False))
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property DoctorIDDischarge As String
        Get
            If InfantDischargeModel IsNot Nothing Then
                Return GenericADO.DbStr(InfantDischargeModel("DoctorIDDischarge"))
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Each discharge-doctor name part repeats the discharge-model check and then does its own
    ''' staff lookup by DoctorIDDischarge.
    ''' </summary>
    Public ReadOnly Property DoctorDischargeLastName As String
        Get
            If InfantDischargeModel IsNot Nothing Then
                Return GenericADO.DbStr(NNMMedStaff.GetMedicalStaffEntry(DoctorIDDischarge)("LastName"))
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property DoctorDischargeFirstName As String
        Get
            If InfantDischargeModel IsNot Nothing Then
                Return GenericADO.DbStr(NNMMedStaff.GetMedicalStaffEntry(DoctorIDDischarge)("FirstName"))
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property DoctorDischargeMiddleName As String
        Get
            If InfantDischargeModel IsNot Nothing Then
                Return GenericADO.DbStr(NNMMedStaff.GetMedicalStaffEntry(DoctorIDDischarge)("MiddleName"))
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing rather than " " when there is no discharge model, so callers can tell an
    ''' absent discharge from a blank name.
    ''' </summary>
    Public ReadOnly Property DoctorDischargeNameFirstLast As String
        Get
            If InfantDischargeModel IsNot Nothing Then
                Return Trim(DoctorDischargeFirstName) & " " & Trim(DoctorDischargeLastName)
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Produces "Last, First" from the trimmed parts; with no discharge model the result is
    ''' Nothing, not ", ".
    ''' </summary>
    Public ReadOnly Property DoctorDischargeNameLastFirst As String
        Get
            If InfantDischargeModel IsNot Nothing Then
                Return Trim(DoctorDischargeLastName) & ", " & Trim(DoctorDischargeFirstName)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property DischargeDispositionCodeID As String
        Get
            If InfantDischargeModel IsNot Nothing Then
                Return GenericADO.DbStr(InfantDischargeModel("DischargeDispositionCodeID"))
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Maps the disposition code to its DispositionDescription text with a scalar query.
    ''' </summary>
    Public ReadOnly Property DischargeDisposition As String
        Get
            If InfantDischargeModel IsNot Nothing Then
                Return GenericADO.DbStr(ICLADO.ExecScalar("Select DispositionDescription from DischargeDispositionCodes where DischargeDispositionCodeID = " &
                                                           GenericADO.SQLStr(DischargeDispositionCodeID), Nothing, False))
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property DischargedToDeptID As String
        Get
            If InfantDischargeModel IsNot Nothing Then
                Return GenericADO.DbStr(InfantDischargeModel("DischargedToDeptID"))
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Resolves the ID to DeptName in Departments; without a discharge model it is Nothing.
    ''' </summary>
    Public ReadOnly Property DischargedToDept As String
        Get
            If InfantDischargeModel IsNot Nothing Then
                Return GenericADO.DbStr(ICLADO.ExecScalar("Select DeptName from Departments where DepartmentID = " & GenericADO.SQLStr(DischargedToDeptID), Nothing, False))
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property AgencyContactName As String
        Get
            If InfantDischargeModel IsNot Nothing Then
                Return GenericADO.DbStr(InfantDischargeModel("AgencyContactName"))
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property AgencyContactPhone As String
        Get
            If InfantDischargeModel IsNot Nothing Then
                Return GenericADO.DbStr(InfantDischargeModel("AgencyContactPhone"))
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' Stored as free text on the discharge model and returned as read.
    ''' </summary>
    Public ReadOnly Property CauseOfDeath As String
        Get
            If InfantDischargeModel IsNot Nothing Then
                Return GenericADO.DbStr(InfantDischargeModel("CauseOfDeath"))
            Else
                Return Nothing
            End If
        End Get
    End Property
#End Region

#Region "Discharge Info Model Properties"
    ''' <summary>
    ''' Every property in this region reads the discharge-information model and guards against its
    ''' absence instead of the discharge model's. Either model may therefore be present without the
    ''' other.
    ''' </summary>
    Public ReadOnly Property NurseIDforRNcontact As String
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbStr(DischargeInformationModel("NurseIDforRNcontact"))
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' Nurse name parts each perform a staff lookup keyed by NurseIDforRNcontact.
    ''' </summary>
    Public ReadOnly Property NurseForRNcontactFirstName As String
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbStr(NNMMedStaff.GetMedicalStaffEntry(NurseIDforRNcontact)("FirstName"))
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property NurseForRNcontactMiddleName As String
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbStr(NNMMedStaff.GetMedicalStaffEntry(NurseIDforRNcontact)("MiddleName"))
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property NurseForRNcontactLastName As String
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbStr(NNMMedStaff.GetMedicalStaffEntry(NurseIDforRNcontact)("LastName"))
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property DischargeFormula As String
        Get
            If DischargeInformationModel IsNot Nothing Then
                NNMMedStaff.GetMedicalStaffEntry(NurseIDforRNcontact)
                Return GenericADO.DbStr(DischargeInformationModel("DischargeFormula"))
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property FormulaFrequency As String
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbStr(DischargeInformationModel("FormulaFrequency"))
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns Nothing when the information model is missing or the column is null; otherwise it is
    ''' converted with DbDec.
    ''' </summary>
    Public ReadOnly Property FormulaAmount As Decimal?
        Get
            If DischargeInformationModel IsNot Nothing Then
                If DischargeInformationModel.FieldIsNull("FormulaAmount") Then
                    Return Nothing
                Else
                    Return GenericADO.DbDec(DischargeInformationModel("FormulaAmount"))
                End If
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property TreatmentPlan As String
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbStr(DischargeInformationModel("TreatmentPlan"))
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns False when the information model is absent, so a missing model reads the same as an
    ''' explicit False.
    ''' </summary>
    Public ReadOnly Property FamilyInformedOfLHN As Boolean
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbBool(DischargeInformationModel("FamilyInformedOfLHN"))
            Else
                Return False
            End If
        End Get
    End Property
    Public ReadOnly Property LHNAgencyID As String
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbStr(DischargeInformationModel("LHNAgencyID"))
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' Same OtherAgencies lookup as TransOtherAgency, keyed by LHNAgencyID.
    ''' </summary>
    Public ReadOnly Property LHNAgency As String
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbStr(ICLADO.ExecScalar("Select Name from OtherAgencies where OtherAgencyID = " & GenericADO.SQLStr(LHNAgencyID), Nothing, False))
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property AltContactName As String
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbStr(DischargeInformationModel("AltContactName"))
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property AltContactRelationshipID As String
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbStr(DischargeInformationModel("AltContactRelationshipID"))
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' Turns the relationship ID into the Description column of OtherIndividuals.
    ''' </summary>
    Public ReadOnly Property AltContactRelationship As String
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbStr(ICLADO.ExecScalar("Select Description from OtherIndividuals where OtherIndividualID = " & GenericADO.SQLStr(AltContactRelationshipID), Nothing, False))
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' The alternate-contact address parts are returned separately and are not joined into one line
    ''' here.
    ''' </summary>
    Public ReadOnly Property AltContactAddr1 As String
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbStr(DischargeInformationModel("AltContactAddr1"))
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property AltContactAddr2 As String
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbStr(DischargeInformationModel("AltContactAddr2"))
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property AltContactCity As String
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbStr(DischargeInformationModel("AltContactCity"))
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property AltContactState As String
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbStr(DischargeInformationModel("AltContactState"))
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' The postal code is held in two columns, a five-part base and a four-part extension
    ''' (AltContactZip4), which callers join themselves.
    ''' </summary>
    Public ReadOnly Property AltContactZip5 As String
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbStr(DischargeInformationModel("AltContactZip5"))
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property AltContactZip4 As String
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbStr(DischargeInformationModel("AltContactZip4"))
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property AltContactPhone As String
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbStr(DischargeInformationModel("AltContactPhone"))
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' Like the other flags in this region, this is False when no information model exists.
    ''' </summary>
    Public ReadOnly Property PlacedForAdoption As Boolean
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbBool(DischargeInformationModel("PlacedForAdoption"))
            Else
                Return False
            End If
        End Get
    End Property
    Public ReadOnly Property AdoptionType As String
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbStr(DischargeInformationModel("AdoptionType"))
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' Read independently of PlacedForAdoption, so it can be True even when that flag is False.
    ''' </summary>
    Public ReadOnly Property AdoptionInfoPublishPermitted As Boolean
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbBool(DischargeInformationModel("AdoptionInfoPublishPermitted"))
            Else
                Return False
            End If
        End Get
    End Property
    Public ReadOnly Property AdoptiveMotherName As String
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbStr(DischargeInformationModel("AdoptiveMotherName"))
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property AdoptiveMotherPhone As String
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbStr(DischargeInformationModel("AdoptiveMotherPhone"))
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Two-level null handling, as for FormulaAmount: a missing model or a null column both give
    ''' Nothing.
    ''' </summary>
    Public ReadOnly Property EstimatedDischargeDate As Date?
        Get
            If DischargeInformationModel IsNot Nothing Then
                If DischargeInformationModel.FieldIsNull("EstimatedDischargeDate") Then
                    Return Nothing
                Else
                    Return GenericADO.DbDate(DischargeInformationModel("EstimatedDischargeDate"))
                End If

            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' BreastFeed, TubeFeed and BottleFeed are separate columns, so more than one of them can be
    ''' True at once.
    ''' </summary>
    Public ReadOnly Property BreastFeed As Boolean
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbBool(DischargeInformationModel("BreastFeed"))
            Else
                Return False
            End If
        End Get
    End Property
    Public ReadOnly Property TubeFeed As Boolean
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbBool(DischargeInformationModel("TubeFeed"))
            Else
                Return False
            End If
        End Get
    End Property
    Public ReadOnly Property BottleFeed As Boolean
        Get
            If DischargeInformationModel IsNot Nothing Then
                Return GenericADO.DbBool(DischargeInformationModel("BottleFeed"))
            Else
                Return False
            End If
        End Get
    End Property
#End Region
    ''' <summary>
    ''' True exactly when DischargeDateTime has a value, which needs a discharge model with a
    ''' non-null DischargeDate. Because of that, a FormatException from parsing the discharge time
    ''' is also raised here.
    ''' </summary>
    Public ReadOnly Property IsDischarged As Boolean
        Get
            If DischargeDateTime.HasValue Then
                Return DischargeDateTime.HasValue
            Else
                Return False
            End If
        End Get
    End Property
#End Region
    ''' <summary>
    ''' Returns the infant this admission belongs to; there is no setter.
    ''' </summary>
    Public ReadOnly Property Infant As NNMInfant
        Get
            Return _Infant
        End Get
    End Property

    Public Property Err As ErrNNMInfant
        Get
            Return _Err
        End Get
        Set(value As ErrNNMInfant)
            _Err = value
        End Set
    End Property


    ''' <summary>
    ''' Read-only source for every admission property. Nothing in this class replaces it after it is
    ''' set.
    ''' </summary>
    Public ReadOnly Property InfantAdmitModel As mdlInfantAdmit

        Get
            Return _InfantAdmitModel
        End Get
    End Property

    ''' <summary>
    ''' Settable, so callers can attach a discharge record or clear it. Assigning Nothing switches
    ''' every discharge property back to Nothing, or False for IsDischarged.
    ''' </summary>
    Public Property InfantDischargeModel As mdlInfantDischarge
        Get
            Return _InfantDischargeModel
        End Get
        Set(value As mdlInfantDischarge)
            _InfantDischargeModel = value
        End Set
    End Property
#End Region
End Class

End Namespace
