Imports System.Text.RegularExpressions
Imports Garvefen.DBADO

Namespace NNM
Public Module modFormatParameters

    ''' <summary>
    ''' Each group below is Nothing until InitParamInfo first runs and is then reused for every
    ''' later call, so a change to a group's definition only takes effect by editing InitParamInfo.
    ''' </summary>
    Private _noteParams As ParamGroup
    Private _flowsheetParams As ParamGroup
    Private _infantParams As ParamGroup
    Private _admitParams As ParamGroup
    Private _dailyParams As ParamGroup
    Private _currUserParams As ParamGroup
    Private _specialParams As ParamGroup

    ''' <summary>
    ''' Replacement for each character that MakeFileNameSafe strips out of a finished file name.
    ''' </summary>
    Private Const FileNameSafeChar = "_"

    ''' <summary>
    ''' Two overloads exist so that AddressOf GetCurrentDateTime fits both the parameterless
    ''' fallback and sample delegate types and the GetObjectDelegate type, which takes arguments; VB
    ''' picks the overload that matches the delegate's signature.
    ''' </summary>
    Private Function GetCurrentDateTime() As Object
        Return ICLADO.SQLServerDateTime
    End Function

    ''' <summary>
    ''' Ignores args, so groups that pass Nothing as their arguments, such as the special group, can
    ''' still use it.
    ''' </summary>
    Private Function GetCurrentDateTime(ByVal args As ParamInfo.GetObjectArguments) As Object
        Return ICLADO.SQLServerDateTime
    End Function

    ''' <summary>
    ''' Supplies the working date of the current call, which is the flowsheet date on the flowsheet
    ''' path and the note date plus time on the note path.
    ''' </summary>
    Private Function GetWorkingDateTime(ByVal args As ParamInfo.GetObjectArguments) As Object
        Return args.WorkingDateTime
    End Function

    ''' <summary>
    ''' Used as the format delegate for PTSex, so it receives the raw gender code from the row or
    ''' the sample "F".
    ''' </summary>
    Private Function FormatSex(ByVal obj As Object, ByVal FileNameSafe As Boolean) As String
        Dim s As String = DbStr(obj)

        Select Case s
            Case "F"
                Return "Female"
            Case "M"
                Return "Male"
            Case "U"
                Return "Unknown"
            Case "A"
                Return "Ambiguous"
            Case Else
                ' Any code not listed above, including an empty one, is shown as it stands.
                Return DbStr(obj)
        End Select
    End Function

    Private Function SampleDOB() As Object
        Return Now.AddDays(-10)
    End Function

    Private Function SampleAdmit() As Object
        Return Now.AddDays(-5)
    End Function

    ''' <summary>
    ''' Day of life counts the birth day as day 1, so it needs both birth date and birth time and a
    ''' working time strictly after the birth moment.
    ''' </summary>
    Private Function GetDOL(ByVal args As ParamInfo.GetObjectArguments) As Object
        ' A missing birth date or time returns an empty string, which FormatReplacementText
        ' outputs unchanged as empty text.
        If (IsDBNull(args.dr("PTDOB")) = False AndAlso IsDBNull(args.dr("PTTOB")) = False) Then
            Dim PatientDOB As Date = DbDate(args.dr("PTDOB"))
            ' The birth moment is the birth date plus only the time-of-day part of the birth time
            ' column.
            Dim PatientDateTimeofBirth As Date = PatientDOB + DbTime(args.dr("PTTOB")).TimeOfDay
            If PatientDateTimeofBirth < args.WorkingDateTime Then
                ' DateDiff by day counts calendar-day boundaries from the birth date at midnight,
                ' so a birth at 22:00 on one day and a working time of 08:00 the next gives 1,
                ' plus 1 is day of life 2.
                Dim PatientDOL As Long = DateDiff(DateInterval.Day, PatientDOB, _
                                                  args.WorkingDateTime) + 1
                ' Guards against a zero or negative count, which falls through to the empty
                ' result.
                If PatientDOL >= 1 Then
                    Return PatientDOL
                End If
            End If
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Same birth-moment checks as GetDOL but without the +1, so the birth day is age 0; it returns
    ''' Nothing rather than "" when the checks fail, which GetPMA tests for.
    ''' </summary>
    Private Function GetAgeInDays(ByVal args As ParamInfo.GetObjectArguments) As Object
        If (IsDBNull(args.dr("PTDOB")) = False AndAlso IsDBNull(args.dr("PTTOB")) = False) Then
            Dim PatientDOB As Date = DbDate(args.dr("PTDOB"))
            Dim PatientDateTimeofBirth As Date = PatientDOB + DbTime(args.dr("PTTOB")).TimeOfDay
            If PatientDateTimeofBirth < args.WorkingDateTime Then
                ' Born at 22:00 one day with a working time of 08:00 the next, this gives 1 day.
                Dim PatientAgeInDays As Long = DateDiff(DateInterval.Day, PatientDOB, args.WorkingDateTime)
                If PatientAgeInDays >= 0 Then
                    Return PatientAgeInDays
                End If
            End If
        End If

        ' Nothing renders as empty text in FormatReplacementText and tells GetPMA that no age is
        ' known.
        Return Nothing
    End Function

    ''' <summary>
    ''' Treats Nothing, DBNull, empty and whitespace-only values alike as having no data, via DbStr.
    ''' </summary>
    Private Function FieldHasData(ByVal obj As Object) As Boolean
        Return (String.IsNullOrWhiteSpace(DbStr(obj)) = False)
    End Function

    ''' <summary>
    ''' Gestational age is carried as a whole number of days so that FormatGestAge can render it; 32
    ''' weeks plus 1 day gives 32 * 7 + 1 = 225, the same value used as the PTGestAge sample.
    ''' </summary>
    Private Function GetGestAge(ByVal args As ParamInfo.GetObjectArguments) As Object
        ' Only the weeks column has to be present; a missing extra-days value is passed to DbInt
        ' as is.
        If FieldHasData(args.dr("GestationalAgeWeeks")) = True Then
            Return CLng(DbInt(args.dr("GestationalAgeWeeks")) * 7 + _
                    DbInt(args.dr("GestationalAgeDaysAdd")))
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Postmenstrual age in days is gestational age at birth plus age in days, so it needs the
    ''' gestational weeks and both birth date and time.
    ''' </summary>
    Private Function GetPMA(ByVal args As ParamInfo.GetObjectArguments) As Object
        ' These checks repeat part of GetAgeInDays, but that function can still return Nothing
        ' when the working time is not after the birth moment, hence the check below.
        If FieldHasData(args.dr("GestationalAgeWeeks")) = True AndAlso _
                FieldHasData(args.dr("PTDOB")) = True AndAlso _
                FieldHasData(args.dr("PTTOB")) = True Then
            Dim ageInDays As Object = GetAgeInDays(args)

            ' Example: 30 weeks plus 2 days is 212 days, and at age 10 days the result is 222; the
            ' samples follow the same rule, 225 + 10 = 235.
            If ageInDays IsNot Nothing Then
                Return (DbInt(args.dr("GestationalAgeWeeks")) * 7 + _
                        DbInt(args.dr("GestationalAgeDaysAdd")) + _
                        CLng(ageInDays))
            End If
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Converts the day count from GetGestAge or GetPMA to text with GADaysToString; Nothing from
    ''' those functions never arrives here because FormatReplacementText handles it first.
    ''' </summary>
    Private Function FormatGestAge(ByVal obj As Object, ByVal FileNameSafe As Boolean) As String
        If obj Is Nothing Then
            Return ""
        Else
            Dim s As String = GADaysToString(CLng(obj))
            ' File-name mode swaps "/" for "of" before MakeFileNameSafe would otherwise turn it
            ' into "_".
            If FileNameSafe = True Then
                Return s.Replace("/", "of")
            Else
                Return s
            End If
        End If
    End Function

    ''' <summary>
    ''' The argument-taking overloads serve as GetObjectDelegate and the parameterless ones as
    ''' sample delegates, so a preview shows the real signed-in user.
    ''' </summary>
    Private Function GetCurrentUserName(ByVal args As ParamInfo.GetObjectArguments) As Object
        Return CurrentUser.FullName
    End Function

    Private Function GetCurrentUserID(ByVal args As ParamInfo.GetObjectArguments) As Object
        Return CurrentUser.MedicalStaffID
    End Function

    Private Function GetCurrentUserName() As Object
        Return CurrentUser.FullName
    End Function

    Private Function GetCurrentUserID() As Object
        Return CurrentUser.MedicalStaffID
    End Function

    ''' <summary>
    ''' The configured flowsheet start is converted to a Date, and only its time of day is used by
    ''' the functions below.
    ''' </summary>
    Private Function GetFlowsheetTime() As Date
        Return CDate(NNMConfigItem("FlowSheetStartTime"))
    End Function

    Private Function GetFlowsheetTime(ByVal args As ParamInfo.GetObjectArguments) As Object
        Return GetFlowsheetTime()
    End Function

    ''' <summary>
    ''' Flowsheet start is the working date at midnight plus the configured start time of day.
    ''' </summary>
    Private Function GetFlowsheetDateTime(ByVal args As ParamInfo.GetObjectArguments) As Object
        Return args.WorkingDateTime.Date + GetFlowsheetTime().TimeOfDay
    End Function

    Private Function GetSampleFlowsheetDateTime() As Object
        Return ICLADO.SQLServerDateTime.Date + GetFlowsheetTime().TimeOfDay
    End Function

    ''' <summary>
    ''' The flowsheet day ends one minute before the next day's start: a 07:00 start on one day
    ''' gives an end of 06:59 on the following day.
    ''' </summary>
    Private Function GetFlowsheetEndDateTime(ByVal args As ParamInfo.GetObjectArguments) As Object
        Dim d As Date = GetFlowsheetDateTime(args)
        d = d.AddDays(1)
        Return d.AddMinutes(-1)
    End Function

    ''' <summary>
    ''' Preview counterpart of GetFlowsheetEndDateTime, anchored on today's server date instead of a
    ''' working date.
    ''' </summary>
    Private Function GetSampleFlowsheetEndDateTime() As Object
        Dim d As Date = GetSampleFlowsheetDateTime()
        d = d.AddDays(1)
        Return d.AddMinutes(-1)
    End Function

    ''' <summary>
    ''' Builds each group only while its field is Nothing, so repeat calls cost nothing; every
    ''' public entry point calls this first, and the generic helpers rely on it having run.
    ''' </summary>
    Private Sub InitParamInfo()
        If _noteParams Is Nothing Then
            _noteParams = New ParamGroup()

            ' %PARAM1% is either the column expression PatientNotes.SignedByUserID or a quoted
            ' staff ID from the caller, and %PARAM2% is the note ID; the aliases must match the
            ' ParamInfo names or Field values added below.
            _noteParams.SqlTemplate = " SELECT PatientNotes.PatientID, " & _
                                      "        PatientNotes.AdmitID, " & _
                                      "                              " & _
                                      "        PatientNotes.InterfaceID      AS DocID, " & _
                                      "                              " & _
                                      "        PatientNotes.DailyID          AS DailyID, " & _
                                      "                              " & _
                                      "        Notetypes.NoteTypeDescription AS DocType, " & _
                                      "                              " & _
                                      "        PatientNotes.NoteDate         AS DocDate, " & _
                                      "        PatientNotes.NoteTime         AS DocTime, " & _
                                      "                              " & _
                                      "        PatientNotes.CreationDate     AS DocCreationDate, " & _
                                      "        PatientNotes.CreationTime     AS DocCreationTime, " & _
                                      "                              " & _
                                      "        PatientNotes.Revision         AS DocRev, " & _
                                      "                              " & _
                                      "        PatientNotes.CreatedByUserID  AS CreatedByUserID, " & _
                                      "        CreatedByStaff.FirstName      AS CreatedByFN, " & _
                                      "        CreatedByStaff.LastName       AS CreatedByLN, " & _
                                      "                              " & _
                                      "        PatientNotes.CreatedForUserID AS CreatedForUserID, " & _
                                      "        CreatedForStaff.FirstName     AS CreatedForFN, " & _
                                      "        CreatedForStaff.LastName      AS CreatedForLN, " & _
                                      "                              " & _
                                      "        SignedByStaff.MedicalStaffID  AS SignerUserID, " & _
                                      "        SignedByStaff.FirstName       AS SignerFN, " & _
                                      "        SignedByStaff.LastName        AS SignerLN " & _
                                      "                              " & _
                                      " FROM   PatientNotes " & _
                                      "                              " & _
                                      " LEFT JOIN NoteTypes " & _
                                      "        ON PatientNotes.NoteTypeID = NoteTypes.NoteTypeID " & _
                                      "                              " & _
                                      " LEFT JOIN MedicalStaff AS CreatedByStaff " & _
                                      "        ON PatientNotes.CreatedByUserID = CreatedByStaff.MedicalStaffID " & _
                                      "                              " & _
                                      " LEFT JOIN MedicalStaff AS CreatedForStaff " & _
                                      "        ON PatientNotes.CreatedForUserID = CreatedForStaff.MedicalStaffID " & _
                                      "                              " & _
                                      " LEFT JOIN MedicalStaff AS SignedByStaff " & _
                                      "        ON SignedByStaff.MedicalStaffID = %PARAM1% " & _
                                      "                              " & _
                                      " WHERE PatientNotes.PatientNoteID = %PARAM2%"

            ' ParamInfo("Name", Nothing, sample) reads the column whose name equals the token name
            ' and previews with the given sample text.
            With _noteParams.Params
                .Add(New ParamInfo("DocID", Nothing, "123456"))
                .Add(New ParamInfo("DocType", Nothing, "Document Type"))

                .Add(New DateParamInfo("DocDate"))
                .Add(New TimeParamInfo("DocTime"))
                ' Combines the separately stored date and time columns into one value formatted
                ' "MM/dd/yy HH:mm", or "MM dd yyyy HH mm" for file names.
                .Add(New DateTimeParamInfo("DocDateTime", "DocDate", "DocTime"))

                .Add(New DateParamInfo("DocCreationDate"))
                .Add(New TimeParamInfo("DocCreationTime"))
                .Add(New DateTimeParamInfo("DocCreationDateTime", _
                                           "DocCreationDate", "DocCreationTime"))

                .Add(New ParamInfo("DocRev", Nothing, "0"))

                .Add(New ParamInfo("CreatedByUserID", Nothing, "createdbyuserid"))
                .Add(New ParamInfo("CreatedByFN", Nothing, "CreatedByFirstName"))
                .Add(New ParamInfo("CreatedByLN", Nothing, "CreatedByLastName"))
                ' Joins the two first and last name columns with a space through CCM; the second
                ' argument is only the preview text.
                .Add(New TwoStringParamInfo("CreatedByName", "CreatedByFirstName CreatedByLastName", _
                                                "CreatedByFN", "CreatedByLN", " "))

                .Add(New ParamInfo("CreatedForUserID", Nothing, "createdforuserid"))
                .Add(New ParamInfo("CreatedForFN", Nothing, "CreatedForFirstName"))
                .Add(New ParamInfo("CreatedForLN", Nothing, "CreatedForLastName"))
                .Add(New TwoStringParamInfo("CreatedForName", "CreatedForFirstName CreatedForLastName", _
                                                "CreatedForFN", "CreatedForLN", " "))

                .Add(New ParamInfo("SignerUserID", Nothing, "signeruserid"))
                .Add(New ParamInfo("SignerFN", Nothing, "SignerFirstName"))
                .Add(New ParamInfo("SignerLN", Nothing, "SignerLastName"))
                .Add(New TwoStringParamInfo("SignerName", "SignerFirstName SignerLastName", _
                                                "SignerFN", "SignerLN", " "))
            End With
        End If

        ' The flowsheet query has no date or time columns, so most parameters here compute their
        ' value from the flowsheet date passed by the caller rather than from the row.
        If _flowsheetParams Is Nothing Then
            _flowsheetParams = New ParamGroup()

            ' The four placeholders are the organisation, patient, admission and flowsheet date in
            ' that order, matching the arguments passed in FormatTextParametersForFlowsheet.
            _flowsheetParams.SqlTemplate = " SELECT InterfaceID   AS DocID, " & _
                          "                      " & _
                          "       UpdatedOn     AS DocCreationDateTime, " & _
                          "                      " & _
                          "       Revision      AS DocRev " & _
                          "                      " & _
                          " FROM   Flowsheets " & _
                          "                      " & _
                          " WHERE  Flowsheets.OrgID = %PARAM1% " & _
                          "       AND Flowsheets.PatientID = %PARAM2% " & _
                          "       AND Flowsheets.AdmitID = %PARAM3% " & _
                          "       AND Flowsheets.FlowsheetDate = %PARAM4%"

            With _flowsheetParams.Params
                ' The trailing "" is the Fallback argument, so when no flowsheet row exists yet
                ' the document ID renders empty instead of GetFallback throwing.
                .Add(New ParamInfo("DocID", Nothing, "123456", Nothing, Nothing, Nothing, Nothing, Nothing, ""))

                ' DocDate is the flowsheet date itself, and DocTime is the configured start time
                ' of day.
                .Add(New DateParamInfo("DocDate", AddressOf GetWorkingDateTime))
                .Add(New TimeParamInfo("DocTime", AddressOf GetFlowsheetTime))
                .Add(New DateTimeParamInfo("DocDateTime", _
                                           GetObjectDelegate:=AddressOf GetFlowsheetDateTime))

                ' These three read the UpdatedOn column through its alias; with no row, they fall
                ' back to the current server time, so a new flowsheet shows "now" as its creation
                ' time.
                .Add(New DateParamInfo("DocCreationDate", _
                                       FallbackDelegate:=AddressOf GetCurrentDateTime, _
                                       Field:="DocCreationDateTime"))
                .Add(New TimeParamInfo("DocCreationTime", _
                                       FallbackDelegate:=AddressOf GetCurrentDateTime, _
                                       Field:="DocCreationDateTime"))
                ' No Field is given, so the column name is the token name, which the query
                ' supplies through the alias.
                .Add(New DateTimeParamInfo("DocCreationDateTime", _
                                           FallbackDelegate:=AddressOf GetCurrentDateTime))

                ' The trailing "" is again the fallback value, so a missing row shows an empty
                ' revision.
                .Add(New ParamInfo("DocRev", Nothing, "0", Nothing, Nothing, Nothing, Nothing, Nothing, ""))

                ' The same start date-time feeds the date, time and date-time tokens; the date and
                ' time formats show only their own part of it.
                .Add(New DateParamInfo("FSStartDate", AddressOf GetFlowsheetDateTime, AddressOf GetSampleFlowsheetDateTime))
                ' Positional arguments differ by class: for TimeParamInfo the sample delegate is
                ' the fifth argument, while for DateParamInfo it is the third.
                .Add(New TimeParamInfo("FSStartTime", AddressOf GetFlowsheetDateTime, , , AddressOf GetSampleFlowsheetDateTime))
                .Add(New DateTimeParamInfo("FSStartDateTime", , AddressOf GetFlowsheetDateTime, Nothing, AddressOf GetSampleFlowsheetDateTime))

                .Add(New DateParamInfo("FSEndDate", AddressOf GetFlowsheetEndDateTime, AddressOf GetSampleFlowsheetEndDateTime))
                .Add(New TimeParamInfo("FSEndTime", AddressOf GetFlowsheetEndDateTime, , , AddressOf GetSampleFlowsheetEndDateTime))
                .Add(New DateTimeParamInfo("FSEndDateTime", , AddressOf GetFlowsheetEndDateTime, Nothing, AddressOf GetSampleFlowsheetEndDateTime))
            End With
        End If

        ' Parameters of the patient, looked up by organisation and patient ID; PTDOB, PTTOB and
        ' the gestational columns are also read by GetDOL, GetAgeInDays, GetGestAge and GetPMA.
        If _infantParams Is Nothing Then
            _infantParams = New ParamGroup()

            _infantParams.SqlTemplate = " SELECT Infants.FirstName           AS PTFN, " & _
                          "          Infants.LastName            AS PTLN, " & _
                          "          Infants.MiddleName          AS PTMN, " & _
                          "          Infants.MedicalRecordNumber AS PTMedRec, " & _
                          "               " & _
                          "          Infants.AlternateID         AS PTAlternativeID, " & _
                          "        " & _
                          "          Infants.GenderCodeID        AS PTSex, " & _
                          "                   " & _
                          "          InfantLiveBirths.BirthDate  AS PTDOB, " & _
                          "          InfantLiveBirths.BirthTime  AS PTTOB, " & _
                          "           " & _
                          "          InfantLiveBirths.GestationalAgeWeeks, " & _
                          "          InfantLiveBirths.GestationalAgeDaysAdd " & _
                          "           " & _
                          "  FROM   Infants " & _
                          "                   " & _
                          "  JOIN InfantLiveBirths " & _
                          "    ON Infants.PatientID = InfantLiveBirths.PatientID " & _
                          " WHERE  Infants.OrgID = %PARAM1% " & _
                          "        AND Infants.PatientID = %PARAM2%"

            With _infantParams.Params
                .Add(New ParamInfo("PTFN", Nothing, "PTFirstName"))
                .Add(New ParamInfo("PTLN", Nothing, "PTLastName"))
                .Add(New ParamInfo("PTMN", Nothing, "PTMiddleName"))
                ' Builds "Last, First Middle": CCM joins last and first with ", ", then that
                ' result and the middle name with " ".
                .Add(New ThreeStringParamInfo("PTName", "PTLastName, PTFirstName PTMiddleName", _
                                                  "PTLN", "PTFN", "PTMN", ", ", " "))

                ' The seventh argument is the format delegate, so FormatSex turns the stored code
                ' into a word.
                .Add(New ParamInfo("PTSex", Nothing, "F", Nothing, Nothing, Nothing, AddressOf FormatSex))

                ' Birth date uses explicit formats because it is a plain ParamInfo rather than a
                ' DateParamInfo, and its preview is ten days ago.
                .Add(New ParamInfo("PTDOB", _
                Nothing, _
                Nothing, _
                AddressOf SampleDOB, _
                "MM/dd/yy", _
                "MM dd yyyy"))
                .Add(New TimeParamInfo("PTTOB"))
                ' The samples are strings, except for PTGestAge and PTPMA, whose Long samples must
                ' reach FormatGestAge as numbers.
                .Add(New ParamInfo("PTDOL", AddressOf GetDOL, "11"))

                .Add(New ParamInfo("PTAge", AddressOf GetAgeInDays, "10"))
                ' 225 days is 32 weeks plus 1 day in the GetGestAge scheme.
                .Add(New ParamInfo("PTGestAge", AddressOf GetGestAge, 225L, , , , AddressOf FormatGestAge))
                ' 235 is the gestational sample 225 plus the PTAge sample 10.
                .Add(New ParamInfo("PTPMA", AddressOf GetPMA, 235L, , , , AddressOf FormatGestAge))

                .Add(New ParamInfo("PTMedRec", Nothing, "00000000"))
                .Add(New ParamInfo("PTAlternativeID", Nothing, "2222"))
                ' Second token name for the same value: Field points it at the PTAlternativeID
                ' column, so both tokens print the same ID.
                .Add(New ParamInfo("PTAlternateID", Nothing, "2222", , , , , "PTAlternativeID", Nothing))

            End With
        End If

        ' Parameters of a single admission, with optional discharge data and admitting,
        ' discharging and primary doctors joined in; the placeholders are organisation, patient
        ' and admission.
        If _admitParams Is Nothing Then
            _admitParams = New ParamGroup()

            _admitParams.SqlTemplate = " SELECT InfantAdmits.AdmitDate             AS PTAdmitDate, " & _
                          "           InfantAdmits.AdmitTime             AS PTAdmitTime, " & _
                          "            " & _
                          "           InfantDischarges.DischargeDate     AS PTDischDate, " & _
                          "           InfantDischarges.DischargeTime     AS PTDischTime, " & _
                          "            " & _
                          "           InfantAdmits.AccountNumber         AS PTAccountNum, " & _
                          "      " & _
                          "           InfantAdmits.DoctorIDAdmit         AS AdmitMDUserID, " & _
                          "                  " & _
                          "           AdmitStaff.FirstName               AS AdmitMDFN, " & _
                          "           AdmitStaff.LastName                AS AdmitMDLN, " & _
                          "                  " & _
                          "           InfantDischarges.DoctorIDDischarge AS DischMDUserID, " & _
                          "                  " & _
                          "           DischStaff.FirstName               AS DischMDFN, " & _
                          "           DischStaff.LastName                AS DischMDLN, " & _
                          "                  " & _
                          "           InfantAdmits.DoctorIDPrimary       AS PrimMDUserID, " & _
                          "                   " & _
                          "           PrimStaff.FirstName                AS PrimMDFN, " & _
                          "           PrimStaff.LastName                 AS PrimMDLN " & _
                          "           " & _
                          "  FROM   InfantAdmits " & _
                          "                  " & _
                          "  LEFT JOIN InfantDischarges " & _
                          "    ON InfantAdmits.Admitid = InfantDischarges.AdmitID " & _
                          "                     " & _
                          "  LEFT JOIN MedicalStaff AS AdmitStaff " & _
                          "    ON InfantAdmits.DoctorIDAdmit = AdmitStaff.MedicalStaffID " & _
                          "                  " & _
                          "  LEFT JOIN MedicalStaff AS DischStaff " & _
                          "    ON InfantDischarges.DoctorIDDischarge = DischStaff.MedicalStaffID " & _
                          "                  " & _
                          "  LEFT JOIN MedicalStaff AS PrimStaff " & _
                          "    ON InfantAdmits.DoctorIDPrimary = PrimStaff.MedicalStaffID " & _
                          "        " & _
                          " WHERE  Infantadmits.OrgID = %PARAM1% " & _
                          "        AND Infantadmits.PatientID = %PARAM2% " & _
                          "        AND Infantadmits.AdmitID = %PARAM3%"

            With _admitParams.Params
                .Add(New ParamInfo("PTAccountNum", Nothing, "1111111111111"))

                ' Named argument: only the sample changes, to five days ago, so that a preview
                ' shows an admission after the ten-days-ago sample birth date.
                .Add(New DateParamInfo("PTAdmitDate", SampleDelegate:=AddressOf SampleAdmit))
                .Add(New TimeParamInfo("PTAdmitTime"))
                .Add(New DateParamInfo("PTDischDate"))
                .Add(New TimeParamInfo("PTDischTime"))

                .Add(New ParamInfo("AdmitMDFN", Nothing, "AdmitMDFirstName"))
                .Add(New ParamInfo("AdmitMDLN", Nothing, "AdmitMDLastName"))
                .Add(New TwoStringParamInfo("AdmitMDName", "AdmitMDFirstName AdmitMDLastName", _
                                                "AdmitMDFN", "AdmitMDLN", " "))
                .Add(New ParamInfo("AdmitMDUserID", Nothing, "admitmduserid"))

                .Add(New ParamInfo("DischMDFN", Nothing, "DischMDFirstName"))
                .Add(New ParamInfo("DischMDLN", Nothing, "DischMDLastName"))
                .Add(New TwoStringParamInfo("DischMDName", "DischMDFirstName DischMDLastName", _
                                                "DischMDFN", "DischMDLN", " "))
                .Add(New ParamInfo("DischMDUserID", Nothing, "dischmduserid"))

                .Add(New ParamInfo("PrimMDFN", Nothing, "PrimMDFirstName"))
                .Add(New ParamInfo("PrimMDLN", Nothing, "PrimMDLastName"))
                .Add(New TwoStringParamInfo("PrimMDName", "PrimMDFirstName PrimMDLastName", _
                                                "PrimMDFN", "PrimMDLN", " "))
                .Add(New ParamInfo("PrimMDUserID", Nothing, "primmduserid"))
            End With
        End If

        ' Daily primary doctor for the working date; the fourth placeholder is the working date,
        ' formatted by SQLDate, so the note path uses the note date and the flowsheet path the
        ' flowsheet date.
        If _dailyParams Is Nothing Then
            _dailyParams = New ParamGroup()

            _dailyParams.SqlTemplate = " SELECT AdmissionDataForDate.DoctorIDPrimary  AS DailyMDUserID, " & _
                  "               " & _
                  "        DailyStaff.FirstName                  AS DailyMDFN, " & _
                  "        DailyStaff.LastName                   AS DailyMDLN " & _
                  "          " & _
                  " FROM   AdmissionDataForDate " & _
                  "               " & _
                  " LEFT JOIN MedicalStaff AS DailyStaff " & _
                  "   ON AdmissionDataForDate.DoctorIDPrimary = DailyStaff.MedicalStaffID " & _
                  "         " & _
                  " WHERE  AdmissionDataForDate.OrgID = %PARAM1% " & _
                  "        AND AdmissionDataForDate.PatientID = %PARAM2% " & _
                  "        AND AdmissionDataForDate.AdmitID = %PARAM3% " & _
                  "        AND AdmissionDataForDate.DataDate = %PARAM4%"

            With _dailyParams.Params
                .Add(New ParamInfo("DailyMDFN", Nothing, "DailyMDFirstName"))
                .Add(New ParamInfo("DailyMDLN", Nothing, "DailyMDLastName"))
                .Add(New TwoStringParamInfo("DailyMDName", "DailyMDFirstName DailyMDLastName", _
                                                "DailyMDFN", "DailyMDLN", " "))
                .Add(New ParamInfo("DailyMDUserID", Nothing, "dailymduserid"))
            End With
        End If

        ' This group has no SQL, so it never queries and takes its values straight from
        ' CurrentUser.
        If _currUserParams Is Nothing Then
            _currUserParams = New ParamGroup()

            With _currUserParams.Params
                ' The fourth argument is a sample delegate, so previews show the signed-in user
                ' rather than fixed text.
                .Add(New ParamInfo("UserFullName", _
                                   AddressOf GetCurrentUserName, _
                                   Nothing, _
                                   AddressOf GetCurrentUserName))
                .Add(New ParamInfo("UserID", _
                                   AddressOf GetCurrentUserID, _
                                   Nothing, _
                                   AddressOf GetCurrentUserID))
            End With
        End If

        ' Tokens that need no database row: %Sp(n)% padding and the current server date and time.
        If _specialParams Is Nothing Then
            _specialParams = New ParamGroup()

            With _specialParams.Params
                ' Comes first in this group, so padding is expanded before the clock tokens of the
                ' same group.
                .Add(New SpaceParamInfo())

                ' Date, time and date-time tokens all read one server clock value and differ only
                ' in format.
                .Add(New DateParamInfo("CurDate", AddressOf GetCurrentDateTime))
                .Add(New TimeParamInfo("CurTime", AddressOf GetCurrentDateTime))
                .Add(New DateTimeParamInfo("CurDateTime", , AddressOf GetCurrentDateTime))
            End With
        End If
    End Sub

    ''' <summary>
    ''' Replaces the characters that cannot appear in Windows file names, and also spaces, with "_";
    ''' for example "A/B C:D" becomes "A_B_C_D".
    ''' </summary>
    Private Function MakeFileNameSafe(ByVal FormatText As String) As String
        FormatText = Replace(FormatText, "\", FileNameSafeChar)
        FormatText = Replace(FormatText, "/", FileNameSafeChar)
        FormatText = Replace(FormatText, ":", FileNameSafeChar)
        FormatText = Replace(FormatText, "*", FileNameSafeChar)
        FormatText = Replace(FormatText, "?", FileNameSafeChar)
        FormatText = Replace(FormatText, """", FileNameSafeChar)
        FormatText = Replace(FormatText, "<", FileNameSafeChar)
        FormatText = Replace(FormatText, ">", FileNameSafeChar)
        FormatText = Replace(FormatText, "|", FileNameSafeChar)
        ' Spaces are replaced as well, so %Sp(n)% padding becomes underscores in file names.
        FormatText = Replace(FormatText, " ", FileNameSafeChar)

        Return FormatText
    End Function

    ''' <summary>
    ''' Runs the shared groups in a fixed order after the note or flowsheet group, so their query
    ''' keys come from the caller; the text must already use Delim in place of "%".
    ''' </summary>
    Private Function FormatTextParametersGeneric(ByVal FormatText As String, _
                                                 ByVal FileNameSafe As Boolean, _
                                                 ByVal PatientID As String, ByVal AdmitID As String, _
                                                 ByVal WorkingDateTime As Date) As String
        ' A fresh arguments object for each query group keeps one group's row from being read by
        ' the next; if a group's query finds no row, dr stays Nothing and its parameters use their
        ' fallbacks.
        Dim args As ParamInfo.GetObjectArguments = New ParamInfo.GetObjectArguments(WorkingDateTime)

        ' The infant query takes the organisation and patient only.
        FormatText = _infantParams.FormatTextParameters(FormatText, FileNameSafe, args, SQLStr(CurrentUser.OrgID), PatientID)

        args = New ParamInfo.GetObjectArguments(WorkingDateTime)

        FormatText = _admitParams.FormatTextParameters(FormatText, FileNameSafe, args, SQLStr(CurrentUser.OrgID), _
                                                       PatientID, AdmitID)

        args = New ParamInfo.GetObjectArguments(WorkingDateTime)

        ' The daily row is selected by the date part of the working date.
        FormatText = _dailyParams.FormatTextParameters(FormatText, FileNameSafe, args, SQLStr(CurrentUser.OrgID), _
                                                       PatientID, AdmitID, _
                                                       SQLDate(WorkingDateTime.Date, True))

        ' Nothing is passed for the arguments because these groups have no SQL and their delegates
        ' ignore them.
        FormatText = _currUserParams.FormatTextParameters(FormatText, FileNameSafe, Nothing)
        FormatText = _specialParams.FormatTextParameters(FormatText, FileNameSafe, Nothing)

        Return FormatText
    End Function

    ''' <summary>
    ''' Fills a template for one patient note: the note group runs first, and its row provides the
    ''' patient, admission and note date-time for the remaining groups.
    ''' </summary>
    Public Function FormatTextParametersForNote(ByVal FormatText As String, _
                                                ByVal noteID As Integer, _
                                                Optional ByVal FileNameSafe As Boolean = False, _
                                                Optional ByVal SignedByID As String = Nothing) As String
        ' Must precede any use of the group fields, which start out Nothing.
        InitParamInfo()

        ' An empty SignedByID makes the signer join compare against the note's own SignedByUserID
        ' column, so the stored signer is shown; a given ID is quoted by SQLStr and shown instead.
        If String.IsNullOrEmpty(SignedByID) = True Then
            SignedByID = "PatientNotes.SignedByUserID"
        Else
            SignedByID = SQLStr(SignedByID)
        End If

        ' Working in Delim means tokens are found only in the original template: values that later
        ' groups insert keep their literal "%" and cannot be taken for tokens.
        FormatText = FormatText.Replace("%", ParamInfo.Delim)

        Dim args As ParamInfo.GetObjectArguments = New ParamInfo.GetObjectArguments()

        ' The group's query uses the signer as %PARAM1% and the note ID as %PARAM2%; args.dr is
        ' set only if a note token was present and the note row was found.
        FormatText = _noteParams.FormatTextParameters(FormatText, FileNameSafe, args, SignedByID, noteID.ToString())

        ' The row is read after the call because FormatTextParameters stores the query result in
        ' args.
        Dim dr As DataRow = args.dr

        ' When the template had no note tokens, the note group skipped its query, so the note row
        ' is loaded here just to get the patient, admission and note time.
        If dr Is Nothing Then
            Dim dt As DataTable = Nothing

            CreateAndFillDt("SELECT *, NoteDate as DocDate, NoteTime as DocTime " & _
                            "FROM PatientNotes " & _
                            "WHERE PatientNoteID = " & noteID, dt)

            ' The note ID must match a row here, since only the first row is read.
            dr = dt.Rows(0)
        End If

        ' The note date plus the time of day of the note time becomes the working date-time, which
        ' drives day of life, age and the daily doctor lookup.
        Dim dateTime As Date = DbDate(dr("DocDate")) + DbTime(dr("DocTime")).TimeOfDay
        Dim patientID As String = DbStr(dr("PatientID"))
        Dim admitID As String = DbStr(dr("AdmitID"))

        ' Patient and admission IDs go into the later queries as the strings DbStr returned.
        FormatText = FormatTextParametersGeneric(FormatText, FileNameSafe, patientID, admitID, dateTime)

        ' Any token no group recognised goes back to its original %Name% form.
        FormatText = FormatText.Replace(ParamInfo.Delim, "%")

        ' Applied after "%" is restored, so "%" itself is left alone while the other reserved
        ' characters and spaces become "_".
        If FileNameSafe = True Then
            FormatText = MakeFileNameSafe(FormatText)
        End If

        Return FormatText
    End Function

    ''' <summary>
    ''' Fills a template for one patient's flowsheet on one date; unlike the note path, the caller
    ''' supplies the patient, admission and date directly.
    ''' </summary>
    Public Function FormatTextParametersForFlowsheet(ByVal FormatText As String, _
                                                     ByVal FSDate As Date, _
                                                     ByVal PatientID As Long, ByVal AdmitID As Long, _
                                                     Optional ByVal FileNameSafe As Boolean = False) As String
        InitParamInfo()

        ' Same token marking as on the note path, so unknown tokens can be restored at the end.
        FormatText = FormatText.Replace("%", ParamInfo.Delim)

        Dim args As ParamInfo.GetObjectArguments = New ParamInfo.GetObjectArguments()
        ' Set before the flowsheet group runs because DocDate and the FS start and end tokens are
        ' computed from it.
        args.WorkingDateTime = FSDate

        ' Placeholders are organisation, patient, admission and flowsheet date; with no flowsheet
        ' row, parameters without fallbacks make GetFallback throw.
        FormatText = _flowsheetParams.FormatTextParameters(FormatText, FileNameSafe, args, SQLStr(CurrentUser.OrgID), _
                                                           PatientID.ToString(), AdmitID.ToString(), _
                                                           SQLDate(FSDate, True))

        ' The flowsheet date, including whatever time it carries, becomes the working date-time
        ' for the shared groups.
        FormatText = FormatTextParametersGeneric(FormatText, FileNameSafe, PatientID.ToString(), AdmitID.ToString(), FSDate)

        FormatText = FormatText.Replace(ParamInfo.Delim, "%")

        If FileNameSafe = True Then
            FormatText = MakeFileNameSafe(FormatText)
        End If

        Return FormatText
    End Function

    ''' <summary>
    ''' Preview counterpart of FormatTextParametersGeneric: the same group order, but only sample
    ''' values and no queries.
    ''' </summary>
    Private Function FormatSampleParametersGeneric(ByVal FormatText As String, _
                                                    Optional ByVal FileNameSafe As Boolean = False) As String
        FormatText = _infantParams.FormatSampleParameters(FormatText, FileNameSafe)
        FormatText = _admitParams.FormatSampleParameters(FormatText, FileNameSafe)
        FormatText = _dailyParams.FormatSampleParameters(FormatText, FileNameSafe)
        FormatText = _currUserParams.FormatSampleParameters(FormatText, FileNameSafe)
        FormatText = _specialParams.FormatSampleParameters(FormatText, FileNameSafe)

        Return FormatText
    End Function

    ''' <summary>
    ''' Shows how a note template will look, using each parameter's sample value or sample delegate;
    ''' no database row is read apart from what sample delegates fetch, such as the server clock.
    ''' </summary>
    Public Function FormatSampleParametersForNote(ByVal FormatText As String, _
                                                  Optional ByVal FileNameSafe As Boolean = False) As String
        InitParamInfo()

        FormatText = FormatText.Replace("%", ParamInfo.Delim)

        FormatText = _noteParams.FormatSampleParameters(FormatText, FileNameSafe)

        FormatText = FormatSampleParametersGeneric(FormatText, FileNameSafe)

        FormatText = FormatText.Replace(ParamInfo.Delim, "%")

        If FileNameSafe = True Then
            FormatText = MakeFileNameSafe(FormatText)
        End If

        Return FormatText
    End Function

    ''' <summary>
    ''' Preview for flowsheet templates; the FS start and end samples are built from today's server
    ''' date and the configured start time.
    ''' </summary>
    Public Function FormatSampleParametersForFlowsheet(ByVal FormatText As String, _
                                                       Optional ByVal FileNameSafe As Boolean = False) As String
        InitParamInfo()

        FormatText = FormatText.Replace("%", ParamInfo.Delim)

        FormatText = _flowsheetParams.FormatSampleParameters(FormatText, FileNameSafe)

        FormatText = FormatSampleParametersGeneric(FormatText, FileNameSafe)

        FormatText = FormatText.Replace(ParamInfo.Delim, "%")

        If FileNameSafe = True Then
            FormatText = MakeFileNameSafe(FormatText)
        End If

        Return FormatText
    End Function

    ''' <summary>
    ''' One query and the parameters read from its row; SqlTemplate stays empty for groups whose
    ''' values need no row.
    ''' </summary>
    Private Class ParamGroup

        ''' <summary>
        ''' Order matters only for parameters whose replacement changes the text others search, such
        ''' as the space padding in the special group.
        ''' </summary>
        Public Params As List(Of ParamInfo)
        Public SqlTemplate As String

        Public Sub New()
            Params = New List(Of ParamInfo)
        End Sub

        ''' <summary>
        ''' True if any parameter's token appears, checked without regard to case; used to skip the
        ''' query entirely when a group has nothing to fill.
        ''' </summary>
        Private Function ContainsParam(ByVal FormatText As String) As Boolean
            For Each pi As ParamInfo In Params
                If pi.ContainsParam(FormatText) Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' Runs the group's query at most once, keeps its first row in args for the caller, then
        ''' lets every parameter replace its token in turn.
        ''' </summary>
        Public Function FormatTextParameters(ByVal FormatText As String, _
                                             ByVal FileNameSafe As Boolean, _
                                             ByRef args As ParamInfo.GetObjectArguments, _
                                             Optional ByVal SqlParam1 As String = Nothing, _
                                             Optional ByVal SqlParam2 As String = Nothing, _
                                             Optional ByVal SqlParam3 As String = Nothing, _
                                             Optional ByVal SqlParam4 As String = Nothing) As String
            ' Skipping here avoids the query and leaves args.dr untouched, which
            ' FormatTextParametersForNote tests afterwards.
            If Not ContainsParam(FormatText) Then
                Return FormatText
            End If

            ' Groups without SQL go straight to replacement, and their parameters must rely on
            ' delegates.
            If String.IsNullOrEmpty(SqlTemplate) = False Then
                ' Unused placeholders receive Nothing, and String.Replace removes them; callers
                ' must pass values already quoted for SQL.
                Dim sql As String = SqlTemplate.Replace("%PARAM1%", SqlParam1) _
                                               .Replace("%PARAM2%", SqlParam2) _
                                               .Replace("%PARAM3%", SqlParam3) _
                                               .Replace("%PARAM4%", SqlParam4)

                Dim dt As DataTable = Nothing

                ' Only the first row is kept; more than one row does not change the result.
                ICLADO.CreateAndFillDt(sql, dt)

                ' With no rows, dr is left as it was, so parameters fall back or GetFallback
                ' throws.
                If dt.Rows.Count > 0 Then
                    args.dr = dt.Rows(0)
                End If
            End If

            ' Every parameter is evaluated once the group matches, including those whose token is
            ' absent, so a parameter without a fallback throws when dr is Nothing even if its own
            ' token is not used.
            For Each pi As ParamInfo In Params
                FormatText = pi.ReplaceParam(FormatText, FileNameSafe, args)
            Next

            Return FormatText
        End Function

        ''' <summary>
        ''' Same as FormatTextParameters but without a query, so it never depends on the database.
        ''' </summary>
        Public Function FormatSampleParameters(ByVal FormatText As String, ByVal FileNameSafe As Boolean) As String
            If ContainsParam(FormatText) = False Then
                Return FormatText
            End If

            For Each pi As ParamInfo In Params
                FormatText = pi.ReplaceParamSample(FormatText, FileNameSafe)
            Next

            Return FormatText
        End Function

    End Class

    ''' <summary>
    ''' One replaceable token: how its value is obtained (delegate, row column, fallback, sample)
    ''' and how it is turned into text (format delegate or format string).
    ''' </summary>
    Private Class ParamInfo

        ''' <summary>
        ''' The marker that stands in for "%" in the working text, on both sides of each token name.
        ''' </summary>
        Public Shared ReadOnly Delim As String = Chr(181)

        Protected ParamName As String
        Protected ParamField As String
        Protected ParamGetObjectDelegate As ParamGetObjectDelegateType
        Protected ParamFallback As Object
        Protected ParamFallbackDelegate As ParamFallbackDelegateType
        Protected ParamFormat As String
        Protected ParamFormatFile As String
        Protected ParamFormatDelegate As ParamFormatDelegateType
        Protected ParamSample As Object
        Protected ParamSampleDelegate As ParamSampleDelegateType

        Public Const DateFormat As String = "MM/dd/yy"
        Public Const DateFileFormat As String = "MM dd yyyy"
        Public Const TimeFormat As String = "HH:mm"
        Public Const TimeFileFormat As String = "HH mm"
        Public Const DateTimeFormat As String = "MM/dd/yy HH:mm"
        Public Const DateTimeFileFormat As String = "MM dd yyyy HH mm"

        ''' <summary>
        ''' Positional order is name, get-object delegate, sample, sample delegate, normal format,
        ''' file format, format delegate, field, fallback value, fallback delegate; the subclasses
        ''' and the calls in InitParamInfo depend on it.
        ''' </summary>
        Public Sub New(ByVal ParamName As String, _
                       Optional ByVal GetObjectDelegate As ParamGetObjectDelegateType = Nothing, _
                       Optional ByVal Sample As Object = Nothing, _
                       Optional ByVal SampleDelegate As ParamSampleDelegateType = Nothing, _
                       Optional ByVal FormatNormal As String = Nothing, _
                       Optional ByVal FormatFile As String = Nothing, _
                       Optional ByVal FormatDelegate As ParamFormatDelegateType = Nothing, _
                       Optional ByVal Field As String = Nothing, _
                       Optional ByVal Fallback As Object = Nothing, _
                       Optional ByVal FallbackDelegate As ParamFallbackDelegateType = Nothing)

            Me.ParamName = ParamName
            Me.ParamGetObjectDelegate = GetObjectDelegate
            Me.ParamFormat = FormatNormal

            ' VB string "=" comparison treats Nothing and "" alike, so an omitted or empty file
            ' format falls back to the normal format.
            If FormatFile = Nothing Then
                Me.ParamFormatFile = FormatNormal
            Else
                Me.ParamFormatFile = FormatFile
            End If

            Me.ParamFormatDelegate = FormatDelegate
            Me.ParamSample = Sample
            Me.ParamSampleDelegate = SampleDelegate

            ' Only Nothing defaults the row column to the token name, so a parameter such as
            ' PTAlternateID can read a column with a different name.
            If Field Is Nothing Then
                Me.ParamField = ParamName
            Else
                Me.ParamField = Field
            End If

            Me.ParamFallback = Fallback
            Me.ParamFallbackDelegate = FallbackDelegate
        End Sub

        ''' <summary>
        ''' Delimiters on both sides keep a name from matching inside a longer one, so %DocDate% is
        ''' not found inside %DocDateTime%.
        ''' </summary>
        Private ReadOnly Property ParamString() As String
            Get
                Return Delim & ParamName & Delim
            End Get
        End Property

        ''' <summary>
        ''' Compares in lower case to match the case-insensitive replacement in ReplaceParam.
        ''' </summary>
        Public Overridable Function ContainsParam(ByVal FormatText As String) As Boolean
            Return (FormatText.ToLower().Contains(ParamString.ToLower()))
        End Function

        ''' <summary>
        ''' Choice order: Nothing or DBNull gives "", then the format delegate, then the normal or
        ''' file format string for the mode, and otherwise DbStr.
        ''' </summary>
        Private Function FormatReplacementText(ByVal obj As Object, _
                                               ByVal FileNameSafe As Boolean) As String
            ' Because this comes first, format delegates such as FormatGestAge never receive
            ' Nothing or DBNull.
            If obj Is Nothing OrElse _
                    IsDBNull(obj) Then
                Return ""
            ElseIf ParamFormatDelegate IsNot Nothing Then
                Return ParamFormatDelegate(obj, FileNameSafe)
            ElseIf FileNameSafe = False AndAlso _
                    String.IsNullOrEmpty(ParamFormat) = False Then
                ' VB Format applies the pattern, so a date with "MM/dd/yy" keeps only the date
                ' part and a time format keeps only the time.
                Return Format(obj, ParamFormat)
            ElseIf FileNameSafe = True AndAlso _
                    String.IsNullOrEmpty(ParamFormatFile) = False Then
                ' The file formats avoid "/" and ":", so the result needs no further escaping
                ' there.
                Return Format(obj, ParamFormatFile)
            Else
                ' Values with no format, such as names and IDs, are converted as plain text.
                Return DbStr(obj)
            End If
        End Function

        ''' <summary>
        ''' Used when no row is available: the fallback delegate wins over a fixed fallback value.
        ''' </summary>
        Protected Function GetFallback() As Object
            If ParamFallbackDelegate IsNot Nothing Then
                Return ParamFallbackDelegate()
            ElseIf ParamFallback IsNot Nothing Then
                Return ParamFallback
            End If

            ' Neither fallback was set, so the missing row is reported with the parameter's name
            ' instead of producing empty text.
            Throw New Exception("Database row not found for parameter replacement: " & ParamName)
        End Function

        ''' <summary>
        ''' A get-object delegate takes priority over reading the row, so computed parameters work
        ''' even without a row.
        ''' </summary>
        Private Function GenerateReplacementText(ByVal FileNameSafe As Boolean, _
                                                 ByVal args As ParamInfo.GetObjectArguments) As String
            Dim obj As Object

            If ParamGetObjectDelegate IsNot Nothing Then
                obj = ParamGetObjectDelegate(args)
            ElseIf args Is Nothing OrElse args.dr Is Nothing Then
                ' No row was loaded, or no arguments were passed, as with the groups that have no
                ' SQL.
                obj = GetFallback()

            Else
                ' Reads the column named by ParamField, which is the token name unless Field was
                ' given.
                obj = args.dr(ParamField)
            End If

            Return FormatReplacementText(obj, FileNameSafe)
        End Function

        ''' <summary>
        ''' A sample delegate wins over the fixed sample, which lets previews show live values such
        ''' as the clock or the current user.
        ''' </summary>
        Private Function GenerateReplacementSample(ByVal FileNameSafe As Boolean) As String
            If ParamSampleDelegate IsNot Nothing Then
                Return FormatReplacementText(ParamSampleDelegate(), FileNameSafe)
            Else
                Return FormatReplacementText(ParamSample, FileNameSafe)
            End If
        End Function

        ''' <summary>
        ''' The token is escaped so the regex treats the name literally, and "$" in the value is
        ''' doubled so Regex.Replace inserts it literally rather than as a group reference.
        ''' </summary>
        Public Overridable Function ReplaceParam(ByVal FormatText As String, ByVal FileNameSafe As Boolean, _
                    ByVal args As ParamInfo.GetObjectArguments) As String
            ' IgnoreCase replaces %ptname% as well as %PTName%, matching ContainsParam.
            Return Regex.Replace(FormatText, Regex.Escape(ParamString), _
                                 GenerateReplacementText(FileNameSafe, args).Replace("$", "$$"), _
                                 RegexOptions.IgnoreCase)
        End Function

        ''' <summary>
        ''' Same replacement as ReplaceParam, using the preview value instead.
        ''' </summary>
        Public Overridable Function ReplaceParamSample(ByVal FormatText As String, ByVal FileNameSafe As Boolean) As String
            Return Regex.Replace(FormatText, Regex.Escape(ParamString), _
                                 GenerateReplacementSample(FileNameSafe).Replace("$", "$$"), _
                                 RegexOptions.IgnoreCase)
        End Function

        ''' <summary>
        ''' Passes data to get-object delegates: the group's first query row and the reference
        ''' date-time for the current call.
        ''' </summary>
        Public Class GetObjectArguments
            ''' <summary>
            ''' Nothing until a group's query returns a row, and each generic group gets a fresh
            ''' instance.
            ''' </summary>
            Public dr As DataRow
            ''' <summary>
            ''' Left at the default Date value by the parameterless constructor, which the note path
            ''' uses because its working date is known only after the note row is read.
            ''' </summary>
            Public WorkingDateTime As Date

            Public Sub New()
                dr = Nothing
            End Sub

            Public Sub New(ByVal WorkingDateTime As Date)
                dr = Nothing
                Me.WorkingDateTime = WorkingDateTime
            End Sub

        End Class

        ''' <summary>
        ''' The parameterless delegates serve fallbacks and samples, which need no row; the
        ''' get-object delegate receives the arguments.
        ''' </summary>
        Public Delegate Function ParamFallbackDelegateType() As Object
        Public Delegate Function ParamFormatDelegateType(ByVal obj As Object, _
                                                         ByVal FileNameSafe As Boolean) As String
        Public Delegate Function ParamGetObjectDelegateType(ByVal args As GetObjectArguments) As Object
        Public Delegate Function ParamSampleDelegateType() As Object

    End Class

    ''' <summary>
    ''' Date token formatted "MM/dd/yy", or "MM dd yyyy" for file names; previews default to the
    ''' current server time unless a sample delegate is given.
    ''' </summary>
    Private Class DateParamInfo
        Inherits ParamInfo

        Public Sub New(ByVal ParamName As String, _
                       Optional ByVal GetObjectDelegate As ParamGetObjectDelegateType = Nothing, _
                       Optional ByVal SampleDelegate As ParamSampleDelegateType = Nothing, _
                       Optional ByVal FallbackDelegate As ParamFallbackDelegateType = Nothing, _
                       Optional ByVal Field As String = Nothing)

            ' AddressOf GetCurrentDateTime here is the default sample delegate, in the fourth
            ' position of the base constructor.
            MyBase.New(ParamName, GetObjectDelegate, , AddressOf GetCurrentDateTime, ParamInfo.DateFormat, _
                       ParamInfo.DateFileFormat, , Field, , FallbackDelegate)

            ' Overrides the default sample only when one is supplied, since the base call always
            ' sets the clock.
            If SampleDelegate IsNot Nothing Then
                Me.ParamSampleDelegate = SampleDelegate
            End If
        End Sub

    End Class

    ''' <summary>
    ''' Time token formatted "HH:mm", or "HH mm" for file names; by default it reads its column
    ''' through DbTime, and its preview is the current server time.
    ''' </summary>
    Private Class TimeParamInfo
        Inherits ParamInfo

        Public Sub New(ByVal ParamName As String, _
                       Optional ByVal GetObjectDelegate As ParamGetObjectDelegateType = Nothing, _
                       Optional ByVal FallbackDelegate As ParamFallbackDelegateType = Nothing, _
                       Optional ByVal Field As String = Nothing, _
                       Optional ByVal SampleDelegate As ParamSampleDelegateType = Nothing)

            ' The get-object delegate is left empty here and set just below, because the default
            ' one, GetAsTime, is an instance method.
            MyBase.New(ParamName, , , SampleDelegate, ParamInfo.TimeFormat, _
                       ParamInfo.TimeFileFormat, , Field, , FallbackDelegate)

            ' A supplied delegate may return a full date-time, such as the flowsheet start; the
            ' time format then shows only its clock part.
            If GetObjectDelegate IsNot Nothing Then
                Me.ParamGetObjectDelegate = GetObjectDelegate
            Else
                Me.ParamGetObjectDelegate = AddressOf GetAsTime
            End If

            ' Without a sample delegate, previews show the current time.
            If SampleDelegate Is Nothing Then
                Me.ParamSampleDelegate = AddressOf GetCurrentDateTime
            End If
        End Sub

        ''' <summary>
        ''' Falls back when there is no row, so DocCreationTime becomes the current time for a
        ''' flowsheet without a row.
        ''' </summary>
        Public Function GetAsTime(ByVal args As ParamInfo.GetObjectArguments) As Object
            If args Is Nothing OrElse args.dr Is Nothing Then
                Return GetFallback()
            End If

            ' Reads the column named by Field, or the token name, through DbTime.
            Return DbTime(args.dr(ParamField))
        End Function

    End Class

    ''' <summary>
    ''' Date-time token formatted "MM/dd/yy HH:mm", or "MM dd yyyy HH mm" for file names; it either
    ''' joins separate date and time columns or uses a delegate, field or fallback like the base
    ''' class.
    ''' </summary>
    Private Class DateTimeParamInfo
        Inherits ParamInfo

        Private DateName As String
        Private TimeName As String

        ''' <summary>
        ''' Used by the note group, where date and time are stored in separate columns; the preview
        ''' is the current server time.
        ''' </summary>
        Public Sub New(ByVal ParamName As String, ByVal DateName As String, ByVal TimeName As String)
            MyBase.New(ParamName, , , AddressOf GetCurrentDateTime, ParamInfo.DateTimeFormat, _
                       ParamInfo.DateTimeFileFormat)
            Me.DateName = DateName
            Me.TimeName = TimeName
            ' Set after the base call because GetDateTime is an instance method that needs
            ' DateName and TimeName.
            Me.ParamGetObjectDelegate = AddressOf GetDateTime
        End Sub

        ''' <summary>
        ''' Optional-argument form used by the flowsheet and special groups; the second position is
        ''' Field, which is why calls such as ("FSStartDateTime", , delegate) leave it empty.
        ''' </summary>
        Public Sub New(ByVal ParamName As String, _
                       Optional ByVal Field As String = Nothing, _
                       Optional ByVal GetObjectDelegate As ParamGetObjectDelegateType = Nothing, _
                       Optional ByVal FallbackDelegate As ParamFallbackDelegateType = Nothing, _
                       Optional ByVal SampleDelegate As ParamSampleDelegateType = Nothing)

            MyBase.New(ParamName, GetObjectDelegate, , SampleDelegate, ParamInfo.DateTimeFormat, _
                       ParamInfo.DateTimeFileFormat, , Field, , FallbackDelegate)

            ' Previews show the current time unless a sample delegate is given.
            If SampleDelegate Is Nothing Then
                Me.ParamSampleDelegate = AddressOf GetCurrentDateTime
            End If
        End Sub

        ''' <summary>
        ''' Adds only the time-of-day of the time column to the date column; a date with 14:30 in
        ''' the time column gives that date at 14:30.
        ''' </summary>
        Protected Function GetDateTime(ByVal args As ParamInfo.GetObjectArguments) As Object
            Return DbDate(args.dr(DateName)) + DbTime(args.dr(TimeName)).TimeOfDay
        End Function

    End Class

    ''' <summary>
    ''' Token whose value is two columns joined by CCM with a separator; the preview is the fixed
    ''' sample text.
    ''' </summary>
    Private Class TwoStringParamInfo
        Inherits ParamInfo

        Private Field1 As String
        Private Field2 As String
        Private Sep As String

        Public Sub New(ByVal ParamName As String, ByVal ParamSample As String, _
                       ByVal Field1 As String, ByVal Field2 As String, _
                       Optional ByVal Sep As String = " ")
            MyBase.New(ParamName, , ParamSample)
            Me.Field1 = Field1
            Me.Field2 = Field2
            Me.Sep = Sep
            Me.ParamGetObjectDelegate = AddressOf GetString
        End Sub

        ''' <summary>
        ''' Reads args.dr directly, so this parameter needs the group's row.
        ''' </summary>
        Protected Function GetString(ByVal args As ParamInfo.GetObjectArguments) As Object
            Return CCM(DbStr(args.dr(Field1)), DbStr(args.dr(Field2)), Sep)
        End Function

    End Class

    ''' <summary>
    ''' Token built from three columns with two separators, used for the patient's full name.
    ''' </summary>
    Private Class ThreeStringParamInfo
        Inherits ParamInfo

        Private Field1 As String
        Private Field2 As String
        Private Field3 As String
        Private Sep1 As String
        Private Sep2 As String

        Public Sub New(ByVal ParamName As String, ByVal ParamSample As String, _
                       ByVal Field1 As String, ByVal Field2 As String, ByVal Field3 As String, _
                       Optional ByVal Sep1 As String = " ", Optional ByVal Sep2 As String = " ")
            MyBase.New(ParamName, , ParamSample)
            Me.Field1 = Field1
            Me.Field2 = Field2
            Me.Field3 = Field3
            Me.Sep1 = Sep1
            Me.Sep2 = Sep2
            Me.ParamGetObjectDelegate = AddressOf GetString
        End Sub

        Protected Function GetString(ByVal args As ParamInfo.GetObjectArguments) As Object
            ' Nests two CCM calls: field 1 and field 2 are joined with Sep1, then that result and
            ' field 3 with Sep2.
            Return CCM(CCM(DbStr(args.dr(Field1)), DbStr(args.dr(Field2)), Sep1), DbStr(args.dr(Field3)), Sep2)
        End Function

    End Class

    ''' <summary>
    ''' Expands %Sp(n)% into n spaces; the number inside the parentheses is the width, so the token
    ''' name itself varies.
    ''' </summary>
    Private Class SpaceParamInfo
        Inherits ParamInfo

        Public Sub New()
            ' The name "Sp" is only stored; detection and replacement are overridden below to
            ' allow the parenthesised width.
            MyBase.New("Sp")
        End Sub

        ''' <summary>
        ''' Looks only for the opening Delim plus "sp(", since the number and closing part differ
        ''' from token to token.
        ''' </summary>
        Public Overrides Function ContainsParam(ByVal FormatText As String) As Boolean
            Return (FormatText.ToLower().Contains(ParamInfo.Delim & "sp("))
        End Function

        ''' <summary>
        ''' Scans for every Delim "sp(" opening, reads the number up to the next Delim, and replaces
        ''' the whole token with that many spaces; positions here are 1-based as used by InStr and
        ''' Mid.
        ''' </summary>
        Private Function ReplaceWithSpaces(ByVal FormatText As String) As String
            Dim lastIndex As Integer = 0
            Dim endIndex As Integer
            Dim beginIndex As Integer
            Dim beginSpIndex As Integer
            Dim wholeLength As Integer
            Dim numberLength As Integer

            ' The comparison ignores case, so %SP(3)% also matches.
            While InStr(lastIndex + 1, FormatText, Chr(181) & "sp(", CompareMethod.Text) > 0
                lastIndex = InStr(lastIndex + 1, FormatText, Chr(181) & "sp(", CompareMethod.Text)
                ' Skips the four characters of Delim, "s", "p" and "(" to reach the first digit.
                beginIndex = lastIndex + 4
                endIndex = InStr(beginIndex, FormatText, Chr(181), CompareMethod.Text)
                ' The character just before the closing Delim is taken to be ")", so the number
                ' ends two places before the Delim.
                beginSpIndex = endIndex - 2
                ' Example: in "A" Delim "sp(3)" Delim "B", the opening Delim is at 2 and the
                ' closing one at 8, so the token is 7 characters long and the number is the single
                ' character at 6.
                wholeLength = endIndex - lastIndex + 1
                ' Clamped at zero so a token like Delim "sp()" Delim gives no number and is left
                ' in place.
                numberLength = Math.Max(beginSpIndex - beginIndex + 1, 0)

                ' Stops when an opening has no closing Delim after it, leaving the rest of the
                ' text unchanged.
                If endIndex = 0 Then
                    Exit While
                End If

                If numberLength > 0 Then
                    Dim replaceStr As String = Mid(FormatText, beginIndex, numberLength)

                    ' Non-numeric widths are left in place, and the search moves past them on the
                    ' next pass.
                    If IsNumeric(replaceStr) Then
                        Dim size As Integer = CInt(replaceStr)

                        ' Replace swaps every copy of this exact token at once, so repeated tokens
                        ' of the same width are expanded together; in the example the result is "A
                        ' B".
                        FormatText = Replace(FormatText, Mid(FormatText, lastIndex, wholeLength), Space(size), , , CompareMethod.Text)
                    End If
                End If
            End While

            Return FormatText
        End Function

        Public Overrides Function ReplaceParam(ByVal FormatText As String, ByVal FileNameSafe As Boolean, _
                    ByVal args As ParamInfo.GetObjectArguments) As String
            Return ReplaceWithSpaces(FormatText)
        End Function

        Public Overrides Function ReplaceParamSample(ByVal FormatText As String, ByVal FileNameSafe As Boolean) As String
            Return ReplaceWithSpaces(FormatText)
        End Function
    End Class
End Module
End Namespace
