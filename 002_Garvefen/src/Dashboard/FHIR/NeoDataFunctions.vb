' Maps database rows to FHIR resources: patients, medication orders and diagnoses each come from
' one DataRow, and observations from loose values. GetFactoryForType hands GenericResource the
' builder delegate for a resource type. Builders read columns by name through GenericADO, so each
' row must contain the columns used below. Values written here are read back elsewhere:
' Patient/<id> subject references feed Bundle.GetPatientsInDocument, the observation coding code
' feeds Bundle's field-name lookup, and the MRN identifier feeds Patient.GetPatientMRN.
Namespace Dashboard.FHIR
    Public Class NeoDataFunctions

        ''' <summary>
        ''' Matches the exact type only, so a subclass of Patient falls to Case Else and throws
        ''' NotSupportedException; Observation has no entry, and BuildObservation takes loose values
        ''' rather than a row.
        ''' </summary>
        Public Shared Function GetFactoryForType(ByRef fhirType As Type) As DerivedTypeFactoryMethodDelegate
            Select Case fhirType
                Case GetType(MedicationRequest)
                    Return AddressOf BuildMedOrder
                Case GetType(Patient)
                    Return AddressOf BuildPatient
                Case GetType(Condition)
                    Return AddressOf BuildDiagnosis
                Case Else
                    Throw New NotSupportedException("Unknown Type in FHIR.GetFactoryForType: " & fhirType.ToString)
            End Select
        End Function

        '<observation>
        '    <id value=
        '    <status value="final"/>
        '    <code>
        '        <coding>
        '            <code value="height"/>
        '            <display value="Height (cm)/ŲŠŲŲōØÆ (ŲŲŲŲŲ)"/>
        '        </coding>
        '        <text value="Height (cm)/ŲŠŲŲōØÆ (ŲŲŲŲŲ)"/>
        '    </code>
        '    <subject>
        '        <reference value="Patient/2"/>
        '    </subject>
        '    <effectiveDateTime value="2013-07-05"/>
        '    <valueString value="30"/>
        ')
        Public Shared Function BuildObservation(measureDefID As String, value As String, _
        patientID As String, dataDateTime As Date, measureName As String, fieldNameOrCalculatedFieldCode As String) As Observation
            ' The observation id is the measure definition id, not the patient; the patient goes
            ' into subject as Patient/<patientID>, e.g. patientID "2" gives Patient/2, which
            ' Bundle.GetPatientsInDocument reads back as 2.
            Dim retObservation As New Observation
            With retObservation
                .id = StringType.BuildString(measureDefID)
                .status = New Code(Of ObservationStatus)(ObservationStatus.final)
                .code = New CodeableConcept()
                With .code
                    If .coding Is Nothing Then
                        ReDim .coding(0)
                    Else
                        ReDim .coding(.coding.Count)
                    End If
                    ' The code written here is what Bundle.GetObservationNodeByFieldName matches
                    ' on, and valueString below is what GetObservationValue returns.
                    .coding(.coding.Count - 1) = New Coding()
                    .coding(.coding.Count - 1).code = StringType.BuildString(fieldNameOrCalculatedFieldCode)
                    .coding(.coding.Count - 1).display = StringType.BuildString(measureName)
                End With
                .subject = New Reference
                .subject.reference = New FHIR.StringType("Patient/" & patientID)
                ' effectiveDateTime keeps the time of day; DateTimeType writes it through
                ' ToStrISODateTimeFmt and omits the attribute for the default Date.
                .effectiveDateTime = DateTimeType.BuildDateTime(dataDateTime)
                .valueString = StringType.BuildString(value)
            End With
            Return retObservation
        End Function

        '<Patient xmlns="http://hl7.org/fhir">
        '    <id value="1"/>
        '    <identifier>
        '        <type>
        '            <coding>
        '                <system value="http://hl7.org/fhir/v2/0203"/>
        '                <code value="MR"/>
        '            </coding>
        '            <text value="11-00001"/>
        '        </type>
        '        <value value="Testpatient, Anne"/>
        '    </identifier>
        '    <identifier>
        '        <type>
        '            <coding>
        '                <system value="http://hl7.org/fhir/v2/0203"/>
        '                <code value="UR"/>
        '            </coding>
        '            <text value="11-00001"/>
        '        </type>
        '        <value value="11-00001"/>
        '    </identifier>
        '    <active value="false"/>
        '    <name>
        '        <use value="official"/>
        '        <text value="Testpatient, Anne"/>
        '        <family value="Test"/>
        '        <given value="Patient"/>
        '        <suffix value="Anne"/>
        '    </name>
        '    <gender value="male"/>
        '    <birthDate value="2010-11-30"/>
        '    <address>
        '        <line value="Address Line 1"/>
        '        <line value="Address Line 2"/>
        '        <city value="Provo"/>
        '        <state value="UT"/>
        '        <postalCode value="97302"/>
        '        <district value="County"/>
        '    </address>
        '</Patient>

        Public Shared Function BuildPatient(drPatient As DataRow) As Patient
            ' Builds a patient from one row with one MRN identifier, one address and one name;
            ' active is always True.
            Dim retPatient As New Patient
            With retPatient
                Dim ptText As String
                ' PatientID passes through DbInt and ToString, so the id is the integer's text,
                ' e.g. 42 gives "42", matching the numeric ids parsed from Patient/ references.
                .id = StringType.BuildString(GenericADO.DbInt(drPatient("PatientID")).ToString)
                ReDim .identifier(0)
                ' The MedicalRecordNumber type is what Patient.GetPatientMRN searches for when
                ' reading this value back.
                .identifier(0) = New Identifier(GenericADO.DbStr(drPatient("MedRecNum")), IdentifierTypeCode.MedicalRecordNumber)

                With drPatient
                    ptText = GenericADO.DbStr(.Item("LastName"))
                    ' The narrative text is chained with modStringFunctions.CC from LastName, then
                    ' the first two characters of Sex joined to Twin, and MedRecNum in the next
                    ' step.
                    ptText = modStringFunctions.CC(ptText, modStringFunctions.CC(Microsoft.VisualBasic.Strings.Left(GenericADO.DbStr(.Item("Sex")), 2), GenericADO.DbStr(.Item("Twin"))))
                End With
                ptText = modStringFunctions.CC(ptText, GenericADO.DbStr(drPatient("MedRecNum")))
                .text = ptText
                .active = BooleanType.BuildBoolean(True)
                ' Only one address is kept; the district is set only when County is non-empty.
                ReDim Preserve .address(0)
                .address(0) = Address.BuildAddress(GenericADO.DbStr(drPatient("Address1")), GenericADO.DbStr(drPatient("Address2")), GenericADO.DbStr(drPatient("City")), _
                GenericADO.DbStr(drPatient("State")), GenericADO.DbStr(drPatient("Zip")))
                If GenericADO.DbStr(drPatient("County")) = "" Then
                Else
                    .address(0).district = StringType.BuildString(GenericADO.DbStr(drPatient("County")))
                End If
                ' BuildDate drops the time part, so the birth date serializes as a date only.
                .birthDate = DateType.BuildDate(GenericADO.DbDate(drPatient("BirthDate")))
                ReDim .name(0)
                ' The middle argument is passed empty; only FirstName and LastName feed the name.
                .name(0) = HumanName.BuildHumanName(GenericADO.DbStr(drPatient("FirstName")), "", GenericADO.DbStr(drPatient("LastName")))

                ' Matching is case-insensitive through ToLower; any value other than male or
                ' female, including an abbreviation such as M, becomes unknown.
                Select Case GenericADO.DbStr(drPatient("Sex")).ToLower
                    Case "male"
                        .gender = New FHIREnum(Of AdministrativeGender)(AdministrativeGender.male)
                    Case "female"
                        .gender = New FHIREnum(Of AdministrativeGender)(AdministrativeGender.female)
                    Case "unknown"
                        .gender = New FHIREnum(Of AdministrativeGender)(AdministrativeGender.unknown)
                    Case Else
                        .gender = New FHIREnum(Of AdministrativeGender)(AdministrativeGender.unknown)
                End Select
            End With
            Return retPatient
        End Function

        '<MedicationRequest xmlns="http://hl7.org/fhir">
        '    <status value="active"/>
        '    <medicationCodeableConcept>
        '        <text value="Antibiotic"/>
        '    </medicationCodeableConcept>
        '    <authoredOn value="2010-11-30"/>
        '    <subject>
        '        <reference value="Patient/1"/>
        '    </subject>
        '    <dosageInstruction>
        '        <text value="250 mg q 12 hours"/>
        '    </dosageInstruction>
        '    <dispenseRequest>
        '        <quantity>
        '            <value value="6 tablets"/>
        '        </quantity>
        '    </dispenseRequest>
        '</MedicationRequest>
        Public Shared Function BuildMedOrder(drMed As DataRow) As MedicationRequest
            ' Builds an order whose text is Medication and dose joined by a space, e.g. Antibiotic
            ' and 250 mg give "Antibiotic 250 mg".
            Dim retMed As New MedicationRequest
            With retMed
                .id = StringType.BuildString(GenericADO.DbStr(drMed("MedicationID")))
                .text = GenericADO.DbStr(drMed("Medication")) & " " & GenericADO.DbStr(drMed("dose"))
                Dim dtTmp As Date = GenericADO.DbDate(drMed("StartDate"))
                ' A StartDate that comes back as the default Date leaves authoredOn unset, so no
                ' authoredOn element is written.
                If dtTmp <> Nothing Then .authoredOn = DateTimeType.BuildDateTime(dtTmp)
                .subject = New Reference
                .subject.reference = New FHIR.StringType("Patient/" & GenericADO.DbStr(drMed("PatientID")))
                .medicationCodeableConcept = New CodeableConcept
                .medicationCodeableConcept.text = StringType.BuildString(GenericADO.DbStr(drMed("Medication")))
                ' The dose is always added as one dosage instruction, even when empty.
                .AddDosageInstruction(GenericADO.DbStr(drMed("dose")))
            End With
            Return retMed
        End Function
        '<Condition xmlns="http://hl7.org/fhir">
        '    <id value="example"/>
        '    <clinicalStatus value="active"/>
        '    <verificationStatus value="confirmed"/>
        '    <severity>
        '        <coding>
        '            <system value="http://snomed.info/sct"/>
        '            <code value="24484000"/>
        '            <display value="Severe"/>
        '        </coding>
        '    </severity>
        '    <code>
        '        <coding>
        '            <system value="http://snomed.info/sct"/>
        '            <code value="91302008"/>
        '            <display value="Sepsis"/>
        '        </coding>
        '    </code>
        '    <subject>
        '        <reference value="Patient/example"/>
        '    </subject>
        '    <onsetDateTime value="2012-10-01"/>
        '    <asserter>
        '        <display value="Dr Adam Careful"/>
        '    </asserter>
        '    <dateRecorded value="2013-02-14"/>
        '</Condition>
        Public Shared Function BuildDiagnosis(drDiag As DataRow) As Condition
            ' Builds a condition from one diagnosis row: text, codes, severity, onset and clinical
            ' status.
            Dim retCond As New Condition
            With retCond
                .id = StringType.BuildString(GenericADO.DbStr(drDiag("DiagnosisID")))
                ' The bracketed severity is passed to IfStr together with a non-empty severity
                ' test.
                .text = GenericADO.DbStr(drDiag("Diagnosis")) & " " & modStringFunctions.IfStr(GenericADO.DbStr(drDiag("severity")) <> "", "(" & GenericADO.DbStr(drDiag("severity")) & ")")
                .subject = New Reference
                .subject.reference = New FHIR.StringType("Patient/" & GenericADO.DbStr(drDiag("PatientID")))
                ' code must exist before SetCode runs; the codes below append codings in the order
                ' ICD-10, ICD-9, SNOMED, skipping empty columns, each with its system taken from
                ' its ProblemCodeType description.
                If .code Is Nothing Then .code = New FHIR.CodeableConcept
                .code.text = StringType.BuildString(GenericADO.DbStr(drDiag("Diagnosis")))
                'now add codes
                If GenericADO.DbStr(drDiag("ICD10")) <> "" Then .SetCode(GenericADO.DbStr(drDiag("ICD10")), ProblemCodeType.ICD_10)
                If GenericADO.DbStr(drDiag("ICD9")) <> "" Then .SetCode(GenericADO.DbStr(drDiag("ICD9")), ProblemCodeType.ICD_9)
                If GenericADO.DbStr(drDiag("SNOMED")) <> "" Then .SetCode(GenericADO.DbStr(drDiag("SNOMED")), ProblemCodeType.SNOMED)

                .code.text = StringType.BuildString(GenericADO.DbStr(drDiag("Diagnosis")))

                ' severity gets only text, no coding, and only when the Severity column is
                ' non-empty.
                If GenericADO.DbStr(drDiag("Severity")) <> "" Then
                    .severity = New CodeableConcept()

                    .severity.text = StringType.BuildString(GenericADO.DbStr(drDiag("Severity")))
                End If

                ' A default StartDate leaves onsetdateTime unset.
                Dim dtTmp As Date = GenericADO.DbDate(drDiag("StartDate"))
                If dtTmp <> Nothing Then .onsetdateTime = DateTimeType.BuildDateTime(dtTmp)

                ' Status starts active and becomes resolved with an abatement date when EndDate is
                ' set; InactiveDate, checked last, overrides either to inactive, e.g. both dates
                ' set gives inactive while abatementDateTime stays filled.
                .clinicalStatus = New Code(Of ConditionClinicalStatus)(ConditionClinicalStatus.active)
                If GenericADO.DbDate(drDiag("EndDate")) <> Nothing Then
                    .abatementDateTime = DateTimeType.BuildDateTime(GenericADO.DbDate(drDiag("EndDate")))
                    .clinicalStatus.value = ConditionClinicalStatus.resolved
                End If
                If GenericADO.DbDate(drDiag("InactiveDate")) <> Nothing Then
                    .clinicalStatus.value = ConditionClinicalStatus.inactive
                End If
            End With
            Return retCond
        End Function
    End Class
End Namespace
