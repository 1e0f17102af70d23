' Holds and checks one infant's live-birth record on top of the patient data base class. The Field
' setter normalizes band number and birth time as values come in. The constructor keeps the parent
' infant from the seed, and Commit and validation read pregnancy and delivery data through it.
' ValidateEntryForCommit runs its checks in a fixed order: yes/no prompts for likely duplicates,
' old birth times and interface defaults, then hard checks on band numbers, birth date/time order,
' numeric ranges and code lists. Each rejection sets an error message and an error field name,
' returns False, and stops the checks after it.
Imports System.Windows.Forms

Namespace NNM
Public Class mdlInfantLiveBirth
    Inherits mdlPTDataBase


    Private _GAtext As String


    ''' <summary>
    ''' Set once in the constructor from the seed. Commit and ValidateEntryForCommit dereference it
    ''' with no Nothing check to reach the pregnancy and delivery statistics models.
    ''' </summary>
    Private Property MyParentInfant As NNMInfant
#Region "Audit Trail"


    ''' <summary>
    ''' Joins OrgID and PatientID with no separator, so OrgID "A1" and PatientID "23" give the key
    ''' "A123".
    ''' </summary>
    Public Overrides ReadOnly Property AuditTableKeyOverride As String
        Get
            Return Me.FieldStr("OrgID") & Me.FieldStr("PatientID")
        End Get
    End Property

    ''' <summary>
    ''' Gives the same two values as AuditTableKeyOverride, with labels so an audit entry can be
    ''' read, e.g. "OrgID: A1 PatientID: 23".
    ''' </summary>
    Public Overrides ReadOnly Property AuditTableKeyLiteralsOverride As String
        Get
            Return "OrgID: " & Me.FieldStr("OrgID") & " PatientID: " & Me.FieldStr("PatientID")

        End Get
    End Property

#End Region

    ''' <summary>
    ''' The getter passes straight to the base class. The setter matches field names without regard
    ''' to case and changes only the band number and birth time values before storing them.
    ''' </summary>
    Default Public Overrides Property Field(ByVal FieldName As String) As Object
        Get
            Return MyBase.Field(FieldName)
        End Get
        Set(value As Object)
            Select Case FieldName.ToLower()
                Case "bandnumber"
                    ' A DBNull band number is stored as an empty string, so the later dbStr(...)
                    ' <> "" tests treat "no band number" in the same way whichever form came in.
                    If IsDBNull(value) Then
                        MyBase.Field(FieldName) = String.Empty
                    Else
                        MyBase.Field(FieldName) = value
                    End If
                Case "birthtime"
                    ' A string that parses as a date/time, or a DateTime value, is reduced to its
                    ' time text with ":00" seconds appended. A string that does not parse, such as
                    ' "", is stored unchanged, and so is any other type.
                    Dim val = value
                    Dim valdate As DateTime
                    If TypeOf (val) Is String Then
                        If DateTime.TryParse(val, valdate) Then
                            val = valdate.ToStrISOTimeFmt & ":00"
                        End If
                    End If
                    ' A parsed string has already become text by this point, so only values that
                    ' arrived as DateTime reach this conversion.
                    If TypeOf (val) Is DateTime Then val = CDate(val).ToStrISOTimeFmt & ":00"
                    MyBase.Field(FieldName) = val
                Case Else
                    MyBase.Field(FieldName) = value
            End Select
        End Set
    End Property


    ''' <summary>
    ''' The seed's Infant becomes the parent that the pregnancy lookups in Commit and validation
    ''' depend on.
    ''' </summary>
    Public Sub New(seed As ModelDataSeed)
        MyBase.New(seed)
        MyParentInfant = seed.Infant
    End Sub

    ''' <summary>
    ''' Copies the parent pregnancy's PregnancyID into this row just before the base commit, so the
    ''' saved row carries the pregnancy link current at save time.
    ''' </summary>
    Public Overrides Function Commit() As Boolean
        ' Need to save the pregnancy ID into the InfantLiveBirth table.  
        Me("PregnancyID") = MyParentInfant.PregnancyModel("PregnancyID")
        Return MyBase.Commit
    End Function

    ''' <summary>
    ''' Runs the base defaults first, then sets these values through the Field setter. "bandnumber"
    ''' stays "" because it is not DBNull, and "birthtime" stays "" because an empty string does not
    ''' parse as a date.
    ''' </summary>
    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()
        Me("MotherAdmitID") = 0
        Me("ParentsRequestedSSN") = 0
        Me("bandnumber") = ""
        Me("birthtime") = ""

    End Sub

    ''' <summary>
    ''' Returns False at once if the base validation fails. The prompts come before the hard checks,
    ''' and True comes back only when every check passes or the record has no changes.
    ''' </summary>
    Public Overrides Function ValidateEntryForCommit() As Boolean

        If Not MyBase.ValidateEntryForCommit Then Return False

        Dim dt As DataTable = Nothing
        Dim sSQL As String = ""
        Dim dupName = ""
        Dim dBirthDateTime As DateTime
        Dim dsystemtime As DateTime
        ' The duplicate and old-birth prompts need a birth date and run only when the parent
        ' infant is in add mode. A null birth date skips them and is caught later by the
        ' required-field check.
        If Not IsDBNull(Field("BirthDate")) Then

            If CType(Infant, NNMInfant).EditMode = NNMInfant.InfantEditMode.AddMode Then
                ' Looks for any infant in the current user's org with the same last name and the
                ' same live-birth date.
                sSQL = "select Infants.*, InfantLiveBirths.BirthDate from Infants " &
                        " left outer join InfantLiveBirths on Infants.OrgID = InfantLiveBirths.OrgID " &
                        " and Infants.PatientID = InfantLiveBirths.PatientID " &
                        " Where LastName = " & SQLStr(CType(Infant, NNMInfant).InfantModel("LastName")) &
                        " and InfantLiveBirths.BirthDAte = " & SQLDate(Field("BirthDate"), True) &
                        " and Infants.OrgID = " & SQLStr(CurrentUser.OrgID)

                CreateAndFillDt(sSQL, dt, Nothing)
                ' Only the first matching row is named in the message. Answering No cancels the
                ' save and flags BirthDate, and answering Yes lets validation go on.
                If dt.Rows.Count > 0 Then
                    dupName = "An infant named " & dbStr(dt.Rows(0).Item("FirstName")) & " " & dbStr(dt.Rows(0).Item("LastName")) & ", born on " & dbDate(dt.Rows(0).Item("Birthdate")).ToStrISODateFmt & ", has the same last name and birth date as the patient you are attempting to add.   Do you want to add this patient anyway?"
                    If InquirePrompt(dupName, "Error Message", MessageBoxButtons.YesNo, DialogResult.Yes) = DialogResult.No Then
                        SetError("Save Canceled.")
                        Err.FieldName = "BirthDate"
                        Return False
                    End If
                End If
            End If

            If CType(Infant, NNMInfant).EditMode = NNMInfant.InfantEditMode.AddMode Then
                ' Runs only when the birth time parses. It combines date and time and compares
                ' them with the database server clock in minutes, so a birth 1441 minutes before
                ' server time prompts and one exactly 1440 minutes before does not.
                If IsDate(dbStr(Field("BirthTime"))) Then
                    dBirthDateTime = dbDateTimeCombine(Field("BirthDate"), Field("BirthTime"))
                    dsystemtime = SQLServerDateTime()
                    If DateDiff(DateInterval.Minute, dBirthDateTime, dsystemtime) > 1440 Then
                        dupName = "The birth date/time is more than 24 hours into the past.  Do you want to add this patient anyway?"
                        If InquirePrompt(dupName, "Error Message", MessageBoxButtons.YesNo, DialogResult.Yes) = DialogResult.No Then
                            SetError("Save Canceled.")
                            Err.FieldName = "BirthDate"
                            Return False
                        End If
                    End If
                End If
            End If

        End If

        ' The interface default prompts run only when GarvefenADT is on. A default of zero or blank
        ' turns off the matching prompt.
        If CBool(NNMConfigItem("GarvefenADT")) Then
            ' A prompt fires only when the configured default is nonzero, the field is not null,
            ' the warning flag is on, and the integer values match exactly. For example, a default
            ' of 40 and a stored 40 weeks prompts, while 39 does not.
            If (dbInt(NNMConfigItem("GAWeeksDefault")) <> 0) And (Not IsDBNull(Field("GestationalAgeWeeks"))) And CBool(NNMConfigItem("GAWeeksDefaultWarning")) Then
                If dbInt(Field("GestationalAgeWeeks")) = dbInt(NNMConfigItem("GAWeeksDefault")) Then
                    dupName = "The gestational age weeks is " & dbInt(Field("GestationalAgeWeeks")).ToStrISO & ". This was probably set as a default when the infant data was received through the interface.  Do you want to save without correcting this?"
                    If InquirePrompt(dupName, "Error Message", MessageBoxButtons.YesNo, DialogResult.Yes) = DialogResult.No Then
                        SetError("Save Canceled.")
                        Err.FieldName = "GestationalAgeWeeks"
                        Return False
                    End If
                End If
            End If

            ' Same pattern for birth weight, with the integer values compared. The gate uses the
            ' GAWeeksDefaultWarning flag.
            If (dbInt(NNMConfigItem("BirthWeightDefault")) <> 0) And (Not IsDBNull(Field("BirthWeight"))) And CBool(NNMConfigItem("GAWeeksDefaultWarning")) Then
                If dbInt(Field("BirthWeight")) = dbInt(NNMConfigItem("BirthWeightDefault")) Then
                    dupName = "The birth weight is " & dbInt(Field("BirthWeight")).ToStrISO & ". This was probably set as a default when the infant data was received through the interface.  Do you want to save without correcting this?"
                    If InquirePrompt(dupName, "Error Message", MessageBoxButtons.YesNo, DialogResult.Yes) = DialogResult.No Then
                        SetError("Save Canceled.")
                        Err.FieldName = "BirthWeight"
                        Return False
                    End If
                End If
            End If

            ' Both the configured default and the field must be non-blank after trimming. The
            ' comparison itself is an exact, untrimmed string match.
            If (Trim(dbStr(NNMConfigItem("OutsideHospitalIDDefault"))) <> "") And (Trim(dbStr(Field("HospitalID"))) <> "") And CBool(NNMConfigItem("OutsideHospitalIDDefaultWarning")) Then
                If dbStr(Field("HospitalID")) = dbStr(NNMConfigItem("OutsideHospitalIDDefault")) Then
                    dupName = "The birth Hospital ID is " & dbStr(Field("HospitalID")) & ". This was probably set as a default when the infant data was received through the interface.  Do you want to save without correcting this?"
                    If InquirePrompt(dupName, "Error Message", MessageBoxButtons.YesNo, DialogResult.Yes) = DialogResult.No Then
                        SetError("Save Canceled.")
                        Err.FieldName = "HospitalID"
                        Return False
                    End If
                End If
            End If

        End If

        ' The placeholder is matched without regard to case. Answering Yes saves it, because the
        ' later list check accepts "Not Yet Specified" as a valid basis.
        If LCase(dbStr(Field("BasisOfGestationalAge"))) = LCase("Not Yet Specified") Then
            dupName = "The Gestation Age Basis is not yet specified.  Do you want to save without correcting this?"
            If InquirePrompt(dupName, "Error Message", MessageBoxButtons.YesNo, DialogResult.Yes) = DialogResult.No Then
                SetError("Save Canceled.")
                Err.FieldName = "BasisOfGestationalAge"
                Return False
            End If
        End If

        ' "U" means the delivery method is unknown. A blank method does not prompt here, because
        ' it is turned into "U" only later in this method, after this check.
        If LCase(dbStr(Field("UltimateDeliveryMethod"))) = LCase("U") Then
            dupName = "The Delivery Method is not yet specified.  Do you want to save without correcting this?"
            If InquirePrompt(dupName, "Error Message", MessageBoxButtons.YesNo, DialogResult.Yes) = DialogResult.No Then
                SetError("Save Canceled.")
                Err.FieldName = "UltimateDeliveryMethod"
                Return False
            End If
        End If

        If LCase(dbStr(Field("SizeVSGestationalAge"))) = LCase("Not Yet Specified") Then
            dupName = "The Size Versus Gestational Age is not yet specified.  Do you want to save without correcting this?"
            If InquirePrompt(dupName, "Error Message", MessageBoxButtons.YesNo, DialogResult.Yes) = DialogResult.No Then
                SetError("Save Canceled.")
                Err.FieldName = "SizeVSGestationalAge"
                Return False
            End If
        End If
        ' Band number is required only when the RequireBandNumber setting is on. The message uses
        ' the configured label for the field.
        If CBool(NNMConfigItem("RequireBandNumber")) Then
            If Not Validate_FieldIsRequired("BandNumber", NNMConfigItem("BandNumberLabel")) Then Return False
        End If

        ' Nothing has changed.
        If Not Me.HasChanges Then Return True

        ' make sure that band number doesn't have invalid char
        If dbStr(Field("BandNumber")) <> "" Then
            ' Reached only when the record has changes, because the early return just above
            ' accepts an unchanged record without any of the band, date, range or code checks
            ' below.
            Dim strinvalidchar = InvalidCharacterFoundForSQL(dbStr(Field("BandNumber")))
            If strinvalidchar <> "" Then
                SetError(NNMConfigItem("BandNumberLabel") & " cannot contain the " & strinvalidchar & " character.")
                Err.FieldName = "BandNumber"
                Return False
            End If


            ' A new record is checked against every infant in the org. A saved record leaves out
            ' its own PatientID so that its current band number does not count as a clash.
            If IsNewAndUncommited Then
                sSQL = "select Infants.*, InfantLiveBirths.BirthDate from Infants " &
                        " left outer join InfantLiveBirths on Infants.OrgID = InfantLiveBirths.OrgID " &
                        " and Infants.PatientID = InfantLiveBirths.PatientID " &
                        " Where BandNumber = " & SQLStr(Field("BandNumber")) &
                        " and Infants.OrgID = " & SQLStr(CurrentUser.OrgID)
            Else
                sSQL = "select Infants.*, InfantLiveBirths.BirthDate from Infants " &
                        " left outer join InfantLiveBirths on Infants.OrgID = InfantLiveBirths.OrgID " &
                        " and Infants.PatientID = InfantLiveBirths.PatientID " &
                        " Where BandNumber = " & SQLStr(Field("BandNumber")) &
                        " and Infants.PatientID <> " & SQLDbl(Field("PatientID")) &
                        " and Infants.OrgID = " & SQLStr(CurrentUser.OrgID)
            End If

            CreateAndFillDt(sSQL, dt, Nothing)
            ' Unlike the prompts above, a band number already in use is a hard rejection with no
            ' override.
            If dt.Rows.Count > 0 Then
                SetError("An infant named " & dbStr(dt.Rows(0).Item("FirstName")) & " " & dbStr(dt.Rows(0).Item("LastName")) & ", born on " & dbDate(dt.Rows(0).Item("Birthdate")).ToStrISODateFmt & ", has already been assigned " & NNMConfigItem("BandNumberLabel") & " " & dbStr(Field("BandNumber")))
                Err.FieldName = "BandNumber"
                Return False
            End If

        End If
        ' The birth date and time must each be present and must each parse as a date before they
        ' can be combined for the ordering checks that follow.
        If Not Validate_FieldIsRequired("BirthDate", "Birth Date") Then Return False
        If Not IsDate(dbStr(Field("BirthDate"))) Then
            SetError("Invalid birth date.")
            Err.FieldName = "BirthDate"
            Return False
        End If
        If Not Validate_FieldIsRequired("BirthTime", "Birth Time") Then Return False
        If Not IsDate(dbStr(Field("BirthTime"))) Then
            SetError("Invalid birth time.")
            Err.FieldName = "BirthTime"
            Return False
        End If
        ' Can't be after a admit date
        Dim dBirthTime As DateTime
        ' This combined value is the one that the admission, physical exam, current-time and
        ' labor-onset checks compare against.
        dBirthTime = dbDateTimeCombine(Field("BirthDate"), Field("BirthTime"))

        ' Runs only for saved records. Birth after the first admission start is rejected, while
        ' birth at exactly the admit time is allowed.
        If Not IsNewAndUncommited Then
            Dim dAdmit As AdmissionData = CType(Infant, NNMInfant).FirstAdmission
            If dAdmit IsNot Nothing Then
                If dAdmit.AdmitDateTime < dBirthTime Then
                    SetError("Infant birth date/time cannot be later than an admission found for this infant which began on " & dAdmit.AdmitDateTime.Value.ToStrISODateTimeFmt)
                    Err.FieldName = "BirthDate"
                    Return False
                End If
            End If
        End If
        ' Can't be before a Physical Exam
        Dim existingPx As Object
        If Not IsNewAndUncommited Then
            ' Finds any physical exam for this patient whose combined date and time is strictly
            ' earlier than the birth. A Nothing result from ExecScalar means no such exam was
            ' found.
            sSQL = "Select top 1 DataDate + DataTime from PhysicalExam " &
            " where OrgID = " & SQLStr(CurrentUser.OrgID) & "  " &
            " and PatientID = " & SQLDbl(Field("PatientID")) &
            " and DataDate + DataTime  < " & SQLDateTime(dBirthTime.ToStrISODateTimeFmt, True)
            existingPx = ExecScalar(sSQL, Nothing, False)
            If Not (existingPx Is Nothing) Then
                SetError("Birth date/time cannot be prior to a physical exam. A physical exam was found at " & dbDate(existingPx).ToStrISODateTimeFmt)
                Err.FieldName = "BirthDate"
                Return False
            End If
        End If
        'need to allow up to one hour in the future when saving interface messages
        Dim dSQLDateTime As DateTime
        dSQLDateTime = Nothing
        ' In interface mode the limit is one hour past server time. With a server time of 10:00, a
        ' birth at 10:45 passes from the interface but is rejected when entered by hand.
        If IsInterfaceMode Then
            dSQLDateTime = DateAdd(DateInterval.Hour, 1, SQLServerDateTime)
        Else
            dSQLDateTime = SQLServerDateTime()
        End If
        If dBirthTime > dSQLDateTime Then
            SetError("Infant birth date/time cannot be later than the current date/time.")
            Err.FieldName = "BirthDate"
            Return False
        End If

        ' Birth date can not be earlier than lmp
        If (Not IsDBNull((MyParentInfant.PregnancyModel("LastMenstrualPeriodDate")))) Then
            If DbDate((Field("BirthDate"))) < DbDate((MyParentInfant.PregnancyModel("LastMenstrualPeriodDate"))) Then
                SetError("Infant birth date cannot be earlier than the LMP date.")
                Err.FieldName = "BirthDate"
                Return False
            End If
        End If

        'make sure birth date/time is later than labor onset date/time if they are specified.
        If ((Not IsDBNull(MyParentInfant.PregnancyDeliveryStatisticsModel("LaborOnsetDate"))) And (Trim(dbStr(MyParentInfant.PregnancyDeliveryStatisticsModel("LaborOnsetTime"))) <> "")) Then
            If dbDateTimeCombine(MyParentInfant.PregnancyDeliveryStatisticsModel("LaborOnsetDate"), MyParentInfant.PregnancyDeliveryStatisticsModel("LaborOnsetTime")) > dBirthTime Then
                SetError("Birth Date/Time cannot be earlier than Labor Onset Date/Time.")
                Err.FieldName = "BirthDate"
                Return False
            End If
        End If

        ' Each APGAR score is optional. When present, it must be a whole number from 0 to 10
        ' inclusive.
        If Not IsDBNull(Me.Field("ApgarScore1Min")) Then
            If dbInt(Me.Field("ApgarScore1Min")) < 0 Or dbInt(Me.Field("ApgarScore1Min")) > 10 Then
                Me.SetError("1 minute APGAR must be from 0 to 10.")
                Err.FieldName = "ApgarScore1Min"
                Return False
            End If
        End If
        If Not IsDBNull(Me.Field("ApgarScore5Min")) Then
            If dbInt(Me.Field("ApgarScore5Min")) < 0 Or dbInt(Me.Field("ApgarScore5Min")) > 10 Then
                Me.SetError("5 minute APGAR must be from 0 to 10.")
                Err.FieldName = "ApgarScore5Min"
                Return False
            End If
        End If
        If Not IsDBNull(Me.Field("ApgarScore10Min")) Then
            If dbInt(Me.Field("ApgarScore10Min")) < 0 Or dbInt(Me.Field("ApgarScore10Min")) > 10 Then
                Me.SetError("10 minute APGAR must be from 0 to 10.")
                Err.FieldName = "ApgarScore10Min"
                Return False
            End If
        End If

        ' Birth order and the total count are each optional, with a range of 1 to 100. The order
        ' must not exceed the total only when both are present, so 2 of 3 passes and 3 of 2 fails.
        If Not IsDBNull(Me.Field("BirthOrder")) Then
            If dbInt(Me.Field("BirthOrder")) < 1 Or dbInt(Me.Field("BirthOrder")) > 100 Then
                Me.SetError("Birth order must be between 1 and 100.")
                Err.FieldName = "BirthOrder"
                Return False
            End If
        End If
        If Not IsDBNull(Me.Field("OutOfTotalBirths")) Then
            If dbInt(Me.Field("OutOfTotalBirths")) < 1 Or dbInt(Me.Field("OutOfTotalBirths")) > 100 Then
                Me.SetError("Birth order out of must be between 1 and 100.")
                Err.FieldName = "OutOfTotalBirths"
                Return False
            End If
            If Not IsDBNull(Me.Field("BirthOrder")) Then
                If dbInt(Me.Field("BirthOrder")) > dbInt(Me.Field("OutOfTotalBirths")) Then
                    Me.SetError("Birth order must be less than or equal to Birth order out of.")
                    Err.FieldName = "BirthOrder"
                    Return False
                End If
            End If
        End If

        ' Birth weight is required and must be from 1 to 30000 inclusive, compared as a double.
        If Not Me.Validate_FieldIsRequired("BirthWeight", "Birth Weight") Then Return False
        If dbDbl(Me.Field("BirthWeight")) < 1 Or dbDbl(Me.Field("BirthWeight")) > 30000 Then
            Me.SetError("Birth weight out of range.")
            Err.FieldName = "BirthWeight"
            Return False
        End If

        If Not Me.Validate_FieldIsRequired("GestationalAgeWeeks", "Gestational Age") Then Return False
        ' Weeks outside 18 to 50, or more than 6 added days, are rejected unless the configured GA
        ' weeks default is non-blank and equals the stored weeks. With a default of 10, a stored
        ' 10 weeks passes even with 8 added days, and with no default it fails.
        If dbDbl(Me.Field("GestationalAgeWeeks")) < 18 Or dbDbl(Me.Field("GestationalAgeWeeks")) > 50 Or dbDbl(Me.Field("GestationalAgeDaysAdd")) > 6 Then
            'The GAweeks should be either responsible for the default or throw an alerting error if it is not set.
            If Trim(dbStr(NNMConfigItem("GAWeeksDefault"))) <> "" Then
                If dbDbl(Field("GestationalAgeWeeks")) = dbDbl(NNMConfigItem("GAWeeksDefault")) Then
                    'just pass on.
                Else
                    Me.SetError("Gestational age is invalid.")
                    Err.FieldName = "GestationalAgeWeeks"
                    Return False
                End If
            Else
                Me.SetError("Gestational age is invalid.")
                Err.FieldName = "GestationalAgeWeeks"
                Return False
            End If
        End If

        ' This is an exact, case-sensitive match, so "small" is rejected even though the earlier
        ' placeholder prompt ignores case.
        Select Case dbStr(Field("SizeVsGestationalAge"))
            Case "Appropriate",
                    "Small",
                    "Large",
                    "Not Yet Specified"
            Case Else
                SetError("Size vs. Gestational age is invalid.")
                Err.FieldName = "SizeVSGestationalAge"
                Return False
        End Select

        Select Case dbStr(Field("BasisOfGestationalAge"))
            Case "LMP",
                    "Ultrasound",
                    "OB Exam",
                    "Neo Exam",
                    "Not Yet Specified"
            Case Else
                SetError("Basis of gestational age is invalid.")
                Err.FieldName = "BasisOfGestationalAge"
                Return False
        End Select

        ' Each of these measurements is optional. When present, it must be from 1 to 99 inclusive,
        ' compared as a double.
        If Not IsDBNull(Me.Field("HeadCirc")) Then
            If dbDbl(Me.Field("HeadCirc")) < 1 Or dbDbl(Me.Field("HeadCirc")) > 99 Then
                Me.SetError("Head circ must be from 1 to 99.")
                Err.FieldName = "HeadCirc"
                Return False
            End If
        End If
        If Not IsDBNull(Me.Field("Length")) Then
            If dbDbl(Me.Field("Length")) < 1 Or dbDbl(Me.Field("Length")) > 99 Then
                Me.SetError("Length must be from 1 to 99.")
                Err.FieldName = "Length"
                Return False
            End If
        End If
        If Not IsDBNull(Me.Field("AbdominalGirth")) Then
            If dbDbl(Me.Field("AbdominalGirth")) < 1 Or dbDbl(Me.Field("AbdominalGirth")) > 99 Then
                Me.SetError("Abdominal girth must be from 1 to 99.")
                Err.FieldName = "AbdominalGirth"
                Return False
            End If
        End If
        If Not IsDBNull(Me.Field("ChestGirth")) Then
            If dbDbl(Me.Field("ChestGirth")) < 1 Or dbDbl(Me.Field("ChestGirth")) > 99 Then
                Me.SetError("Chest girth must be from 1 to 99.")
                Err.FieldName = "ChestGirth"
                Return False
            End If
        End If
        If Not IsDBNull(Me.Field("CordVesselsCount")) Then
            If dbDbl(Me.Field("CordVesselsCount")) < 1 Or dbDbl(Me.Field("CordVesselsCount")) > 99 Then
                Me.SetError("Number of cord vessels must be from 1 to 99.")
                Err.FieldName = "CordVesselsCount"
                Return False
            End If
        End If

        ' A blank method is written back as "U" before the save. Other values are checked in
        ' uppercase, so "v" passes but is stored as it was entered.
        If Trim(dbStr(Field("UltimateDeliveryMethod"))) = "" Then
            Field("UltimateDeliveryMethod") = "U"
        ElseIf UCase(dbStr(Field("UltimateDeliveryMethod"))) <> "V" AndAlso
                            UCase(dbStr(Field("UltimateDeliveryMethod"))) <> "C" AndAlso
                            UCase(dbStr(Field("UltimateDeliveryMethod"))) <> "E" AndAlso
                            UCase(dbStr(Field("UltimateDeliveryMethod"))) <> "U" Then
            SetError("Delivery method must be either V (Vaginal), C (C-section), E (Emergency C-section), or U (Unknown). ")
            Err.FieldName = "UltimateDeliveryMethod"
            Return False
        End If

        ' The transported-from hospital must be an active hospital code. It also may not equal the
        ' current user's OrgID, which the code compares directly with the hospital ID.
        If Not Validate_FieldCodeIsActive("MotherTransportedFromHospitalID", "Hospitals", "HospitalID", "Name", "Hospitals", "") Then Return False
        ' Mother transported cannot be your hospital. 
        If dbStr(Field("MotherTransportedFromHospitalID")) = CurrentUser.OrgID Then
            SetError("Mother Transported From cannot be your hospital. ")
            Err.FieldName = "MotherTransportedFromHospitalID"
            Return False
        End If

        ' The birth hospital is required and must be an active hospital code. Passing this final
        ' check is the only way validation returns True for a changed record.
        If Not Validate_FieldIsRequired("HospitalID", "Birth Hospital") Then Return False

        If Not Validate_FieldCodeIsActive("HospitalID", "Hospitals", "HospitalID", "Name", "Hospitals", "") Then Return False
        Return True
    End Function

    ''' <summary>
    ''' The column names are lowercase, and a new list is built on each call, so callers can change
    ''' it without affecting other calls.
    ''' </summary>
    Public Overrides ReadOnly Property AuditExcludedColumns As List(Of String)
        Get
            Return New List(Of String)(New String() {"updatedby", "updatedon"})
        End Get
    End Property
End Class
End Namespace
