' Extracts one infant's clinical record into a VON registry XML record and stores it in an
' external-data table for import. ExtractPatientData asks the user to confirm and then loads the
' infant through NNMInfant. It copies up to six admissions into the class-level arrays
' AdmissionDates, DischargeDates, AdmissionTimes and DischargeTimes and the
' TotalNumberOfAdmissions counter, and derives date milestones from the birth date. A long series
' of CodeClassifiers and CodeClassifications queries turns diagnoses, medications, procedures,
' respiratory runs, scans and feeds into coded values, which InsertField writes into the document
' that CreateNewVO6XMLDoc creates, so that call must come before any InsertField. The finished
' VO6XMLDoc.InnerXml is inserted through CnVO, the enrolled grid is refreshed, and VO6XMLDoc is
' set to Nothing.
Namespace NNM
    Partial Friend Class frmNNMVON
        Inherits frmNNMBase

#Region " Process Data "

        ''' <summary>
        ''' Returns True only after the record is inserted into tblExternalData. Every refusal,
        ''' ineligible patient, missing item or failed insert shows a message box and returns False
        ''' through the ExitFunction label. Both modes read only the medical record number from
        ''' drPatient for the work that follows, because the infant is then reloaded from Infants by
        ''' that number and the site OrgID. In Enroll mode drPatient also supplies the name shown in
        ''' the confirmation prompt.
        ''' </summary>
        Private Function ExtractPatientData(drPatient As DataRow, enrollMode As EnrollOrUpdate) As Boolean

            ' Cutoff for the first year of life. Admissions that start after it are skipped.
            ' Discharge dates later than it are capped to it, and so are missing ones once the
            ' server date has reached it.
            Dim DischargeWithinOneYear As Date
            ' Birth date plus 27 days, so a birth on the 1st of a month gives the 28th. It serves
            ' as the day-28 milestone for oxygen at 28 days, ultrasound grading, the outborn
            ' cutoff and the choice of the discharge day whose feeds are read.
            Dim AdmittedAfterTwentyEightDays As Date
            ' Date the infant reaches 36 weeks gestational age, or NDDateTime.NullDate when born
            ' after 36 weeks. It is compared with run and admission dates for every 36-week field.
            Dim AfterTX As Date
            ' Birth date plus three days, used as an exclusive bound. A diagnosis dated birth day
            ' plus 2 is still early, and a last discharge on or after this date sets
            ' Admitted_After_28_Days.
            Dim DayThreeOfLife As Date
            ' Minutes summed over distinct conventional and high-frequency ventilation runs that
            ' start during the first stay. They are later turned into whole hours in OxyDur.
            Dim O2Duration As Double
            ' Calendar days on conventional or high-frequency ventilation. The count is written as
            ' VentDays only when OxyDur exceeds 24 hours.
            Dim VonDurVentCounter As Integer
            ' Next free slot in BirthDefectsCode and VONCongenInfCode; the first stops at 5 and
            ' the second at 3.
            Dim IndexOfBirthDefects As Integer
            Dim IndexOfCongenInfCached As Integer
            ' These hold values returned by WhereHappened. Each call receives the current value
            ' back as an argument, so repeated diagnoses or runs feed the result forward in row
            ' order.
            Dim VONNECWhere As Integer
            Dim VONGIPERFWhere As Integer
            Dim VONPNTXWhere As Integer
            Dim VONINOWhere As Integer
            ' End date of the last ventilation run whose days were counted. A later run that
            ' starts on that same date still adds minutes but adds no days.
            Dim VonOxPrevCtrDay As Date
            Dim VONROPSurgWhere As Integer

            ' Stays False on every early exit; only a successful insert sets it to True.
            Dim bln_ReturnValue As Boolean
            Dim pt As NNMInfant
            ' The one table refilled by nearly every query below, so each query's rows must be
            ' used before the next CreateAndFillDt call replaces them.
            Dim dt As DataTable = Nothing
            Dim sql As String = ""
            Dim patientMRN As String = ""
            Dim dr As DataRow = Nothing
            ' Patient receives pt.LastName and Hospital receives pt.FirstName. Both are written as
            ' the patient name fields and shown in the result messages.
            Dim Patient As String = ""
            Dim Hospital As String = ""
            Dim VonBirthDate As Date
            Dim VonBirthDateTime As Date
            Dim BirthSex As String = ""
            Dim BirthOrder As Integer
            ' MultBirth and TotalAtBirth become the Mult and NBirths fields after the recoding
            ' that follows the birth-count lookup.
            Dim MultBirth As Integer
            Dim TotalAtBirth As Integer
            Dim Coded_Delivery_Method As String = ""
            Dim BWeight As Single
            Dim GABirth As Integer
            Dim GADaysAdd As Integer
            Dim BHeadCir As Single
            Dim Ap1 As Integer
            Dim Ap5 As Integer
            Dim Mother_First_Name As String = ""
            Dim Mother_Last_Name As String = ""
            Dim PCare As Integer
            Dim EverOnTrakCare As Boolean
            ' hospID decides inborn versus outborn; HospitalsID is the transfer-from hospital used
            ' for the outborn center code.
            Dim hospID As String = ""
            Dim HospitalsID As String = ""
            Dim NumberOfAdmissionsRows As Integer
            Dim VonTemp As Single
            ' True when the first axillary temperature of the first admission day was taken no
            ' later than one hour after the admission time. This decides whether a Celsius ATemp
            ' can be written.
            Dim VON_ISC As Boolean = False
            Dim Died_Within_12_Hours As Boolean = False
            ' Latest day of care across the kept admissions, used to bound ECMO procedures.
            Dim LastDOA As Date = NDDateTime.NullDate
            ' True when some kept admission covers the day-28 milestone. Without it NewOx28 is
            ' written as 7 and IsOxy28 is never set.
            Dim foundDischargeUnsplitDateSpan As Boolean
            ' Set from the last kept discharge against DayThreeOfLife. Together with Lvl3_Ltc it
            ' selects how the three blood-culture fields are written.
            Dim Admitted_After_28_Days As Boolean = False
            ' True when the first admission covers AfterTX. It gates every 36-week flag, so a
            ' first stay that ends before 36 weeks writes 7 in all 36-week fields.
            Dim Admitted_After_36_Days As Boolean = False
            ' Discharge date of the last kept admission that starts by the day-28 milestone. The
            ' enteral feeding query reads intakes of this single day.
            Dim Latest As Date
            ' VONHospNoNo becomes OutB_CTR and VonHospitalCheckNum becomes XFER_CTR. Each falls
            ' back to 77777777 or 99999999 when the case or the lookup yields no code.
            Dim VONHospNoNo As Integer
            Dim VonHospitalCheckNum As Integer
            ' One-column key array reused for each classifier table, so that DataTable.Rows.Find
            ' can look rows up by CodeClassifierID.
            Dim field As DataColumn() = New DataColumn(0) {}
            ' DiagnosisIdentified and DiagnosisResolved are refilled per diagnosis row, and
            ' RunStartTime and RunEndTime per therapy run, nitric oxide row and procedure.
            Dim DiagnosisIdentified As Date = NDDateTime.NullDate
            Dim DiagnosisResolved As Date = NDDateTime.NullDate
            Dim RunStartTime As Date = NDDateTime.NullDate
            Dim RunEndTime As Date = NDDateTime.NullDate
            ' Passed as the third argument of InsertField. Names, birth, admission and discharge
            ' dates go with val2, most coded values with val1, and the expanded fields with val3.
            Dim val2 As String = ""
            Dim val1 As String = ""
            Dim val3 As String = ""
            ' Fixed date written as DOA for inborn patients and as DFD when the disposition chain
            ' ends at the first discharge.
            Dim SevenDayRestrictionDate As New Date(1907, 7, 7)
            ' Set by any nitric oxide row, whatever its dates.
            Dim HasINO As Boolean = False
            Dim xx As Integer
            ' True when the first discharge went to long-term care, another hospital or another
            ' agency.
            Dim Lvl3_Ltc As Boolean = False
            ' Whole ventilation hours derived from O2Duration; it picks the DurVent bucket.
            Dim OxyDur As Double
            ' DischCode is the first admission's disposition index; EvtOfDisp becomes F2Disp,
            ' F3DispCode F3Disp, and VoNAf UDisp.
            Dim DischCode As Integer
            Dim EvtOfDisp As Integer
            Dim F3DispCode As Integer
            Dim VoNAf As Integer
            ' EvtOfDispWeight and EvtOf3 are the second admission's discharge weight and date;
            ' VoNAfterDischarge is the last kept admission's discharge date.
            Dim EvtOfDispWeight As Single
            Dim EvtOf3 As Date
            Dim VoNAfterDischarge As Date
            ' The Is...36 flags are set when a qualifying run's dates span AfterTX. IsOxyFinal and
            ' the ...Final flags come from runs with a dco2 detail. They feed the 36-week and
            ' final-support fields.
            Dim IsOxy28 As Boolean = False
            Dim IsOxy36 As Boolean = False
            Dim IsVent36 As Boolean = False
            Dim IsHFV36 As Boolean = False
            Dim IsHFNC36 As Boolean = False
            Dim IsNIMV36 As Boolean = False
            Dim IsCPAP36 As Boolean = False
            Dim IsOxyFinal As Boolean = False
            ' Nasal cannula flags written only for birth years from VODate2022's year on; Gt2L
            ' means a flow rate above 2.
            Dim NCFUsed As Boolean = False
            Dim NCFGt2L As Boolean = False
            Dim NCF36Used As Boolean = False
            Dim NCF36Gt2L As Boolean = False
            Dim NCFFinalUsed As Boolean = False
            Dim NCFFinalGt2L As Boolean = False
            Dim VentFinal As Boolean = False
            Dim HFVFinal As Boolean = False
            Dim NIMVFinal As Boolean = False
            Dim CPAPFinal As Boolean = False
            Dim HFNCFinal As Boolean = False
            ' Stays empty unless the first admission type is delivery and the birth year is
            ' VODate2019's year or later; its value picks DISCHOME.
            Dim VONDISCH As String = ""

            ' TotalNumberOfAdmissions is a class field shared with other members, so it is reset
            ' before the admission loop counts into it.
            bln_ReturnValue = False
            TotalNumberOfAdmissions = 0

            ' The message treats a center number of 100 as not yet configured. Nothing is read or
            ' written until another value is set.
            If Settings.CenterNumber = 100 Then
                MessageBox.Show("The Center Number assigned by VON to your institution has not been entered in the Vermont Oxford Configuration Form." & vbCrLf & vbCrLf &
                               "Neonatal Notes Manager will not Enroll or Extract patients until a valid Center Number has been entered.",
                               "Invalid VON Center Number")
                bln_ReturnValue = False
                GoTo ExitFunction
            End If

            Dim patientFirstName As String
            Dim patientLastName As String

            ' Enroll mode builds a display name from drPatient for the confirmation prompt; Update
            ' mode shows a generic overwrite warning instead.
            If enrollMode = EnrollOrUpdate.Enroll Then

                With drPatient

                    patientFirstName = GenericADO.DbStr(.Item("FirstName")).Trim
                    patientLastName = GenericADO.DbStr(.Item("LastName")).Trim
                    ' An empty first name is replaced by a generated one. Sex m or f adds Boy or
                    ' Girl, and a non-empty Twin value is appended, so sex f with Twin B gives
                    ' Baby Girl B.
                    If patientFirstName = "" Then
                        patientFirstName = "Baby"
                        If GenericADO.DbStr(.Item("Sex")).ToLower = "m" Then
                            patientFirstName &= " Boy"
                        ElseIf GenericADO.DbStr(.Item("Sex")).ToLower = "f" Then
                            patientFirstName &= " Girl"
                        End If
                        If GenericADO.DbStr(.Item("Twin")) <> "" Then patientFirstName &= " " & GenericADO.DbStr(.Item("Twin"))
                    End If

                    ' This MRN is the only key used to find the patient below.
                    patientMRN = GenericADO.DbStr(.Item("MedicalRecordNumber"))

                End With

                ' Shown as last name, comma, first name, for example LastName, Baby Boy.
                Dim patientName As String = patientLastName & ", " & patientFirstName

                Dim result As Windows.Forms.DialogResult = MessageBox.Show("You are about to enroll and extract the following patient in the eNICQ database:" & vbCrLf & vbCrLf &
                                         patientName & vbCrLf & vbCrLf &
                                         "Do you wish to proceed?", "Enroll Patient?", MessageBoxButtons.YesNo)

                ' Any answer other than Yes, including closing the box, ends the call with False
                ' before any database work.
                If result <> DialogResult.Yes Then
                    bln_ReturnValue = False
                    GoTo ExitFunction
                End If

            Else

                ' Update mode needs only the MRN for the lookup, so no name is built.
                patientMRN = GenericADO.DbStr(drPatient.Item("MedicalRecordNumber"))

                Dim result As DialogResult = MessageBox.Show("This operation will update any pertinent information for this patient and transfer it to the Vermont Oxford forms." & vbCrLf & vbCrLf &
                                        "Existing Vermont Oxford data items may be overwritten." & vbCrLf & vbCrLf &
                                        "Do you wish to proceed?", "Update Patient Information?", MessageBoxButtons.YesNo)

                If result <> DialogResult.Yes Then
                    bln_ReturnValue = False
                    GoTo ExitFunction
                End If

            End If
            ' Lets the form process pending paint messages after the modal box closes, before the
            ' long run of queries starts.
            Application.DoEvents()

            ' Date-only server date used as today throughout. Open admissions and still-running
            ' comparisons therefore follow the database server's clock, not the workstation's.
            Dim curServerDateTime As Date = NDDateTime.DateOnly(ICLADO.SQLServerDateTime)
            Dim curServerTime As Date = NDDateTime.TimeOnly(ICLADO.SQLServerDateTime)
            ' Seven slots each, indexed 1 to 6 by TotalNumberOfAdmissions; slot 0 is never filled.
            ' The four ReDim arrays are class fields, so ReDim also discards values left from a
            ' previous extraction.
            Dim currentAdmissionID(6) As Integer
            ReDim AdmissionDates(6)
            ReDim DischargeDates(6)
            ReDim AdmissionTimes(6)
            ReDim DischargeTimes(6)
            Dim AdmissionTypeCodeID(6) As String
            Dim DischargeDispositionCodeID(6) As String
            Dim DischargeWeight(6) As Single
            Dim DischargeHeadCirc(6) As Single
            Dim DischargeTransferedTo(6) As String

            ' Every query and derived field sits inside this branch. If the clinical connection
            ' cannot be opened, a message is shown and nothing is extracted.
            If ICLADO.EnsureCnOpen() Then

                ' The wait cursor is reset to Default before each exit inside this branch and once
                ' more at the end.
                Me.Cursor = Cursors.WaitCursor

                ' Finds the PatientID by MRN within the site organisation; only the first match is
                ' used.
                sql = "SELECT TOP 1 PatientID FROM Infants"
                sql &= " WHERE MedicalRecordNumber = " & GenericADO.SQLStr(patientMRN)
                sql &= " AND OrgID = " & GenericADO.SQLStr(Settings.SiteOrgID)
                ICLADO.CreateAndFillDt(sql, dt, True, Nothing)

                If dt.Rows.Count > 0 Then

                    ' Creates the document that InsertField writes to; it must exist before the
                    ' first InsertField call below.
                    CreateNewVO6XMLDoc()

                    ' Loads the infant with its admissions, mother and pregnancy. Every later
                    ' query keys on pt.PatientID, pt.PregnancyID or pt.MotherID.
                    pt = New NNMInfant(Settings.SiteOrgID, GenericADO.DbInt(dt.Rows(0).Item("PatientID")), "frmNNMVON.ExtractPatient")

                    Patient = pt.LastName
                    Hospital = pt.FirstName

                    ' Date-only birth date; all milestones below are counted from it.
                    VonBirthDate = GenericADO.DbDate(pt.BirthDate)

                    ' Births before VODate2002 are refused outright. The later year constants only
                    ' change which fields are written and how.
                    If VonBirthDate < VODate2002 Then
                        MessageBox.Show("Patients born before Jan. 1, 2002 are ineligible for the Vermont Oxford database.", "Ineligible Patient")
                        Me.Cursor = Cursors.Default
                        bln_ReturnValue = False
                        GoTo ExitFunction
                    End If

                    ' Births on or after VODateLastSupported only trigger a warning. Any answer
                    ' but No continues the extraction.
                    If VonBirthDate >= VODateLastSupported Then
                        If modMsgBox.MsgBox("This version of " & Settings.ApplicationName & " has not been updated to support Vermont Oxford " & VODateLastSupported.Year.ToString & " and beyond.  It is highly recommended that you update " & Settings.ApplicationName & " to the latest version before enrolling patients." & vbCrLf & vbCrLf &
                               "Are you sure you want to continue?", MsgBoxStyle.Question, "Application Requires Update") = MsgBoxResult.No Then
                            Me.Cursor = Cursors.Default
                            bln_ReturnValue = False
                            GoTo ExitFunction
                        End If
                    End If

                    'One year of life (a Feb 29 birth date counts 365 days)
                    If VonBirthDate.Month = 2 AndAlso VonBirthDate.Day = 29 Then
                        ' AddDays(365) sets a fixed result for leap-day births: 365 days after 29
                        ' February is 28 February of the next year.
                        DischargeWithinOneYear = VonBirthDate.AddDays(365)
                    Else
                        DischargeWithinOneYear = VonBirthDate.AddYears(1)
                    End If
                    ' Birth day plus 27, so a birth on the 1st gives the 28th, the day-28
                    ' milestone.
                    AdmittedAfterTwentyEightDays = VonBirthDate.AddDays(27)
                    ' Birth plus three days. Both sepsis timing and seizure timing test strictly
                    ' before this date.
                    DayThreeOfLife = VonBirthDate.AddDays(3)

                    ' Birth time, combined later with VonBirthDate so that diagnoses identified
                    ' before birth are ignored.
                    VonBirthDateTime = GenericADO.DbDateTime(pt.BirthDateTime)

                    ' Gender code recoded at the Sex field: m gives 1, f gives 0, anything else 9.
                    BirthSex = pt.GenderCodeID
                    BirthOrder = GenericADO.DbInt(pt.BirthOrder)

                    ' A missing total-births value is treated as 0 before the recoding.
                    If Not IsDBNull(pt.OutOfTotalBirths) Then
                        TotalAtBirth = GenericADO.DbInt(pt.OutOfTotalBirths)
                    Else
                        TotalAtBirth = 0
                    End If

                    ' Recodes the birth count. A total of 0 gives Mult 1 when birth order is above
                    ' 1, otherwise Mult 9, with NBirths 99. Exactly 1 gives Mult 0 and NBirths 77.
                    ' Any other total gives Mult 1 and keeps the count, so twins give Mult 1 and
                    ' NBirths 2.
                    If TotalAtBirth = 0 Then
                        If BirthOrder > 1 Then
                            MultBirth = 1
                        Else
                            MultBirth = 9
                        End If
                        TotalAtBirth = 99
                    ElseIf TotalAtBirth = 1 Then
                        MultBirth = 0
                        TotalAtBirth = 77
                    Else
                        MultBirth = 1
                    End If

                    ' Delivery method letter. v, c and e are recoded at VagDel; anything else
                    ' gives 9.
                    Coded_Delivery_Method = pt.UltimateDeliveryMethod

                    BWeight = GenericADO.DbSng(pt.BirthWeight)

                    ' Completed weeks and extra days are used separately. Weeks gate NAS,
                    ' encephalopathy and AfterTX, and both are written after range checks.
                    GABirth = GenericADO.DbInt(pt.GestationalAgeWeeks)
                    ' Extra days beyond the completed weeks; they enter AfterTX directly from 2015
                    ' and by rounding before it.
                    GADaysAdd = GenericADO.DbInt(pt.GestationalAgeDaysAdd)

                    'Date the infant reaches 36 weeks gestational age
                    If VonBirthDate.Year >= 2015 Then
                        If GABirth > 36 Then
                            AfterTX = NDDateTime.NullDate
                        ElseIf GABirth = 36 Then
                            AfterTX = VonBirthDate
                        ElseIf GABirth < 36 Then
                            AfterTX = VonBirthDate.AddDays(((36 - GABirth) * 7) - GADaysAdd)
                        End If
                    Else
                        ' Before 2015 the age is rounded: 4 or more extra days add a week, and
                        ' then one day is subtracted instead of the extra days. 30 weeks 4 days
                        ' becomes 31 weeks and gives (36-31)*7-1 = 34 days after birth.
                        Dim GAtBirthTest As Integer = GABirth
                        If GADaysAdd >= 4 Then
                            GAtBirthTest = GAtBirthTest + 1
                        End If

                        If GAtBirthTest > 36 Then
                            AfterTX = NDDateTime.NullDate
                        ElseIf GAtBirthTest = 36 Then
                            AfterTX = VonBirthDate
                        ElseIf GAtBirthTest < 36 Then
                            AfterTX = VonBirthDate.AddDays(((36 - GAtBirthTest) * 7) - 1)
                        End If
                    End If

                    ' A recorded positive head circumference is used first. Otherwise the latest
                    ' measurement dated from birth day through the next day comes from the
                    ' flowsheet view or from Vitals.
                    If Not IsDBNull(pt.HeadCirc) AndAlso GenericADO.DbSng(pt.HeadCirc) > 0 Then
                        BHeadCir = GenericADO.DbSng(pt.HeadCirc)
                    Else
                        If Settings.FlowsheetInUse Then
                            sql = "SELECT Top 1 IntHeadCirc, DataDate"
                            sql &= " FROM ListLastHeadCircForDate"
                            sql &= " WHERE PatientID = " & GenericADO.SQLInt(pt.PatientID)
                            sql &= " AND OrgID = " & GenericADO.SQLStr(Settings.SiteOrgID)
                            sql &= " AND DataDate  >= " & GenericADO.SQLDate(VonBirthDate, True)
                            sql &= " AND DataDate  <= " & GenericADO.SQLDate(VonBirthDate.AddDays(1), True)
                            sql &= " ORDER BY DataDate DESC"
                        Else
                            sql = "SELECT Top 1 HeadCirc AS IntHeadCirc, DataDate"
                            sql &= " FROM Vitals"
                            sql &= " WHERE PatientID = " & GenericADO.SQLInt(pt.PatientID)
                            sql &= " AND OrgID = " & GenericADO.SQLStr(Settings.SiteOrgID)
                            sql &= " AND DataDate  >= " & GenericADO.SQLDate(VonBirthDate, True)
                            sql &= " AND DataDate  <= " & GenericADO.SQLDate(VonBirthDate.AddDays(1), True)
                            sql &= " ORDER BY DataDate DESC"
                        End If
                        ICLADO.CreateAndFillDt(sql, dt, True, Nothing)
                        ' Only a single returned row is used; with TOP 1 that is any match. No
                        ' match leaves 0, which becomes 999.9 at output.
                        If dt.Rows.Count = 1 Then
                            BHeadCir = GenericADO.DbSng(dt.Rows(0).Item("IntHeadCirc"))
                        Else
                            BHeadCir = 0
                        End If
                    End If

                    ' A missing Apgar score, whether DBNull or Nothing, is written as 99.
                    If Not IsDBNull(pt.ApgarScore1Min) AndAlso pt.ApgarScore1Min IsNot Nothing Then
                        Ap1 = GenericADO.DbInt(pt.ApgarScore1Min)
                    Else
                        Ap1 = 99
                    End If

                    If Not IsDBNull(pt.ApgarScore5Min) AndAlso pt.ApgarScore5Min IsNot Nothing Then
                        Ap5 = GenericADO.DbInt(pt.ApgarScore5Min)
                    Else
                        Ap5 = 99
                    End If

                    ' The mother's current names are written only when non-empty.
                    Mother_Last_Name = pt.Mother.CurrentLastName
                    Mother_First_Name = pt.Mother.CurrentFirstName

                    ' Prenatal care becomes 1 or 0; no unknown value is produced here.
                    If GenericADO.DbBool(pt.Pregnancy.PrenatalCare) Then
                        PCare = 1
                    Else
                        PCare = 0
                    End If

                    ' Compared later with the site OrgID to decide inborn versus outborn.
                    hospID = GenericADO.DbStr(pt.HospitalID)

                Else

                    ' No PatientID for the MRN and OrgID ends the extraction.
                    MessageBox.Show("No matching patient can be found in the Neonatal Notes Manager database." & vbCrLf & vbCrLf &
                                    "Vermont Oxford information cannot be extracted.", "No Patient Information Found")
                    Me.Cursor = Cursors.Default
                    bln_ReturnValue = False
                    GoTo ExitFunction

                End If

                'Collect the admissions that started within the first year of life
                NumberOfAdmissionsRows = pt.Admissions.Count

                ' Admissions are taken in the order pt.Admissions holds them, at most the first
                ' six. Those starting after DischargeWithinOneYear are skipped without using a
                ' slot.
                If NumberOfAdmissionsRows > 0 Then
                    If NumberOfAdmissionsRows > 6 Then
                        NumberOfAdmissionsRows = 6
                    End If
                    For xx = 0 To NumberOfAdmissionsRows - 1
                        If pt.Admissions.Item(xx).AdmitDate <= DischargeWithinOneYear Then
                            TotalNumberOfAdmissions += 1
                            ' Slot numbers come from the running count, so kept admissions are
                            ' packed from slot 1 even when earlier list items were skipped.
                            currentAdmissionID(TotalNumberOfAdmissions) = GenericADO.DbInt(pt.Admissions.Item(xx).AdmitID)
                            AdmissionTypeCodeID(TotalNumberOfAdmissions) = pt.Admissions.Item(xx).AdmitTypeID
                            ' Dates, times and the admission type are copied per slot.
                            ' AdmissionTypeCodeID keeps its original case, while the disposition
                            ' is lower-cased below.
                            AdmissionDates(TotalNumberOfAdmissions) = GenericADO.DbDate(pt.Admissions.Item(xx).AdmitDate)
                            AdmissionTimes(TotalNumberOfAdmissions) = GenericADO.DbTime(pt.Admissions.Item(xx).AdmitTime)
                            DischargeDates(TotalNumberOfAdmissions) = GenericADO.DbDate(pt.Admissions.Item(xx).DischargeDate)
                            ' An empty discharge time is stored as Date.MinValue instead of being
                            ' converted.
                            If pt.Admissions.Item(xx).DischargeTime = "" Then
                                DischargeTimes(TotalNumberOfAdmissions) = Date.MinValue
                            Else
                                DischargeTimes(TotalNumberOfAdmissions) = GenericADO.DbTime(pt.Admissions.Item(xx).DischargeTime)
                            End If

                            ' An open admission keeps NullDate until today reaches the one-year
                            ' cutoff and then takes the cutoff. In both cases it gets the literal
                            ' disposition NULL and no transfer target.
                            If DischargeDates(TotalNumberOfAdmissions) = NDDateTime.NullDate Then
                                If curServerDateTime >= DischargeWithinOneYear Then DischargeDates(TotalNumberOfAdmissions) = DischargeWithinOneYear
                                DischargeDispositionCodeID(TotalNumberOfAdmissions) = "NULL"
                                DischargeTransferedTo(TotalNumberOfAdmissions) = ""
                            ElseIf DischargeDates(TotalNumberOfAdmissions) > DischargeWithinOneYear Then
                                DischargeDates(TotalNumberOfAdmissions) = DischargeWithinOneYear
                                DischargeDispositionCodeID(TotalNumberOfAdmissions) = "NULL"
                                DischargeTransferedTo(TotalNumberOfAdmissions) = ""
                            Else
                                ' Lower-cased here, so every later comparison against disposition
                                ' codes uses lower case.
                                DischargeDispositionCodeID(TotalNumberOfAdmissions) = GenericADO.DbStr(pt.Admissions.Item(xx).DischargeDispositionCodeID).ToLower
                                ' Transfer target precedence: hospital first, then other agency,
                                ' then long-term care provider, else empty.
                                If Not IsDBNull(pt.Admissions.Item(xx).HospitalIDTransferedTo) AndAlso pt.Admissions.Item(xx).HospitalIDTransferedTo IsNot Nothing AndAlso
                                    pt.Admissions.Item(xx).HospitalIDTransferedTo <> "" Then
                                    DischargeTransferedTo(TotalNumberOfAdmissions) = pt.Admissions.Item(xx).HospitalIDTransferedTo
                                ElseIf Not IsDBNull(pt.Admissions.Item(xx).TransOtherAgencyID) AndAlso pt.Admissions.Item(xx).TransOtherAgencyID IsNot Nothing AndAlso
                                    pt.Admissions.Item(xx).TransOtherAgencyID <> "" Then
                                    DischargeTransferedTo(TotalNumberOfAdmissions) = pt.Admissions.Item(xx).TransOtherAgencyID
                                ElseIf Not IsDBNull(pt.Admissions.Item(xx).TransLTcareProviderID) AndAlso pt.Admissions.Item(xx).TransLTcareProviderID IsNot Nothing AndAlso
                                    pt.Admissions.Item(xx).TransLTcareProviderID <> "" Then
                                    DischargeTransferedTo(TotalNumberOfAdmissions) = pt.Admissions.Item(xx).TransLTcareProviderID
                                Else
                                    DischargeTransferedTo(TotalNumberOfAdmissions) = ""
                                End If
                                ' Only the first kept admission is tested for death within 12
                                ' hours, and its dates are read from item 0 of the list.
                                If TotalNumberOfAdmissions = 1 AndAlso DischargeDispositionCodeID(TotalNumberOfAdmissions).ToLower = "died" Then
                                    ' If DieDate has no value, the nullable comparison yields
                                    ' Nothing, which If treats as False, so Die12 stays 0.
                                    Dim DieDate As Date? = pt.Admissions.Item(0).DischargeDateTime
                                    Dim admitdate As Date = GenericADO.DbDateTime(pt.Admissions.Item(0).AdmitDateTime)
                                    Dim InclusiveDate As Date = admitdate.AddHours(12)
                                    If DieDate <= InclusiveDate Then
                                        Died_Within_12_Hours = True
                                    End If
                                End If
                            End If
                        End If
                    Next
                Else
                    ' A patient with no admissions at all cannot be extracted.
                    MessageBox.Show("No Admission information was found in the Neonatal Notes Manager database." & vbCrLf & vbCrLf &
                                    "Vermont Oxford information cannot be extracted.", "No Patient Information Found")
                    Me.Cursor = Cursors.Default
                    bln_ReturnValue = False
                    GoTo ExitFunction
                End If

                ' Also stops when admissions exist but the first kept slot holds no admit date,
                ' for example when every admission started after the one-year cutoff.
                If AdmissionDates(1) = NDDateTime.NullDate Then
                    MessageBox.Show("No Admission information was found in the Neonatal Notes Manager database." & vbCrLf & vbCrLf &
                                    "Vermont Oxford information cannot be extracted.", "No Patient Information Found")
                    Me.Cursor = Cursors.Default
                    bln_ReturnValue = False
                    GoTo ExitFunction
                End If

                ' Before birth year 2018, a first admission from home makes the patient
                ' ineligible; from 2018 it is allowed.
                If AdmissionTypeCodeID(1) = "FromHome" AndAlso VonBirthDate.Year < 2018 Then
                    MessageBox.Show("Patients first admitted after being at home (e.g., after discharge from the normal nursery) are ineligible for the Vermont Oxford database.", "Ineligible Patient")
                    Me.Cursor = Cursors.Default
                    bln_ReturnValue = False
                    GoTo ExitFunction
                End If

                ' An admission type is required because later steps read it, such as the delivery
                ' type for DISCHOME and the transport types for cooling.
                If AdmissionTypeCodeID(1) = "" Then
                    MessageBox.Show("Data for this patient cannot be extracted into eNICQ because they are missing " &
                                    "an entry in the Admission Type field on the Infant Service Admit form." & vbCrLf & vbCrLf &
                                    "Please enter an admission type before attempting to extract data for this patient.", "Missing Admission Type")
                    Me.Cursor = Cursors.Default
                    bln_ReturnValue = False
                    GoTo ExitFunction
                End If

                ' Latest day of care: the last kept discharge, or today while it is still open. It
                ' bounds ECMO procedures later.
                If DischargeDates(TotalNumberOfAdmissions) = NDDateTime.NullDate Then
                    LastDOA = curServerDateTime
                Else
                    LastDOA = DischargeDates(TotalNumberOfAdmissions)
                End If

                'Looking for the admission that covers day 28 of life
                foundDischargeUnsplitDateSpan = False

                ' Stops at the first kept admission whose span contains the day-28 milestone. An
                ' open admission counts only if it is the last kept one and the milestone is not
                ' after today.
                For xx = 1 To TotalNumberOfAdmissions
                    If DischargeDates(xx) = NDDateTime.NullDate Then
                        If xx = TotalNumberOfAdmissions AndAlso AdmissionDates(xx) <= AdmittedAfterTwentyEightDays AndAlso AdmittedAfterTwentyEightDays <= curServerDateTime Then
                            foundDischargeUnsplitDateSpan = True
                            Exit For
                        End If
                    ElseIf AdmissionDates(xx) <= AdmittedAfterTwentyEightDays AndAlso AdmittedAfterTwentyEightDays <= DischargeDates(xx) Then
                        foundDischargeUnsplitDateSpan = True
                        Exit For
                    End If
                Next

                ' Decided by DayThreeOfLife: True once the last kept discharge, or today for an
                ' open stay, is on or after birth plus three days.
                If DayThreeOfLife = NDDateTime.NullDate Then
                    Admitted_After_28_Days = False
                ElseIf DischargeDates(TotalNumberOfAdmissions) = NDDateTime.NullDate Then
                    If curServerDateTime < DayThreeOfLife Then
                        Admitted_After_28_Days = False
                    Else
                        Admitted_After_28_Days = True
                    End If
                ElseIf DischargeDates(TotalNumberOfAdmissions) < DayThreeOfLife Then
                    Admitted_After_28_Days = False
                Else
                    Admitted_After_28_Days = True
                End If

                ' Only the first admission is tested. An open one must have started by AfterTX
                ' with AfterTX not after today; a closed one must span AfterTX inclusively.
                If DischargeDates(1) = NDDateTime.NullDate Then
                    If AdmissionDates(1) <= AfterTX AndAlso AfterTX <= curServerDateTime Then
                        Admitted_After_36_Days = True
                    Else
                        Admitted_After_36_Days = False
                    End If
                ElseIf DischargeDates(1) > NDDateTime.NullDate Then
                    If AdmissionDates(1) <= AfterTX AndAlso AfterTX <= DischargeDates(1) Then
                        Admitted_After_36_Days = True
                    Else
                        Admitted_After_36_Days = False
                    End If
                End If

                ' Walks the kept admissions in slot order, so the last one that starts by the
                ' day-28 milestone wins. If only the first qualifies, its discharge date is used.
                Latest = DischargeDates(1)

                For xx = 2 To TotalNumberOfAdmissions
                    If AdmissionDates(xx) <= AdmittedAfterTwentyEightDays Then
                        Latest = DischargeDates(xx)
                    End If
                Next

                'Admission temperature
                If Settings.FlowsheetInUse Then
                    ' First non-revised axillary temperature on the first admission date, earliest
                    ' time first. Without the flowsheet no temperature is read and VonTemp stays
                    ' 0, which writes 9 and 999.9.
                    sql = "SELECT TOP 1 TempISC, TempOfEnv, "
                    sql &= " TempPTAxillary AS AdmitTemp, DataTime AS TempTime"
                    sql &= " FROM NrsVitals1"
                    sql &= " WHERE PatientID = " & GenericADO.SQLInt(pt.PatientID)
                    sql &= " AND DataDate  = " & GenericADO.SQLDate(AdmissionDates(1), True)
                    sql &= " AND OrgID = " & GenericADO.SQLStr(Settings.SiteOrgID)
                    sql &= " AND Revised = 0"
                    sql &= " AND TempPTAxillary IS NOT NULL"
                    sql &= " ORDER BY DataTime ASC"
                    ICLADO.CreateAndFillDt(sql, dt, True, Nothing)
                    VonTemp = 0
                    If dt.Rows.Count > 0 Then
                        dr = dt.Rows(0)
                        ' Only a reading no later than an hour after the admission time sets
                        ' VON_ISC. A later reading still stores VonTemp but writes ATempM 0 and
                        ' 777.7.
                        If GenericADO.DbTime(dr.Item("TempTime")) <= AdmissionTimes(1).AddHours(1) Then
                            VON_ISC = True
                        Else
                            VON_ISC = False
                        End If
                        If Not IsDBNull(dr.Item("AdmitTemp")) Then
                            VonTemp = GenericADO.DbSng(dr.Item("AdmitTemp"))
                        End If
                    End If
                Else
                    VonTemp = 0
                End If

                ' From VODate2019's year, a first admission of type delivery leads to DISCHOME 0
                ' at output.
                If VonBirthDate.Year >= VODate2019.Year AndAlso AdmissionTypeCodeID(1).ToLower = "delivery" Then
                    VONDISCH = "0"
                End If

                ' Discharge weight per kept admission, taken from the last weight dated from the
                ' day before discharge to the end of discharge day. Open stays get 0, which is
                ' later written as 99999.
                For xx = 1 To TotalNumberOfAdmissions
                    If DischargeDates(xx) = NDDateTime.NullDate OrElse DischargeDates(xx) > DischargeWithinOneYear Then
                        DischargeWeight(xx) = 0
                    Else
                        sql = "SELECT Top 1 [Weight], DataDate"
                        sql &= " FROM ListLastWeightForDate"
                        sql &= " WHERE PatientID = " & GenericADO.SQLInt(pt.PatientID)
                        sql &= " AND OrgID = " & GenericADO.SQLStr(Settings.SiteOrgID)
                        sql &= " AND DataDate  >= " & GenericADO.SQLDate(DischargeDates(xx).AddDays(-1), True)
                        sql &= " AND DataDate  < " & GenericADO.SQLDate(DischargeDates(xx).AddDays(1), True)
                        sql &= " ORDER BY DataDate DESC"
                        ICLADO.CreateAndFillDt(sql, dt, True, Nothing)
                        ' Any matching row is used; a null weight or no row leaves 0.
                        If dt.Rows.Count = 1 Then
                            dr = dt.Rows(0)
                            If Not IsDBNull(dr.Item("Weight")) Then
                                DischargeWeight(xx) = GenericADO.DbSng(dr.Item("Weight"))
                            Else
                                DischargeWeight(xx) = 0
                            End If
                        Else
                            DischargeWeight(xx) = 0
                        End If
                    End If
                Next

                ' Same window for the discharge head circumference, read from the flowsheet view
                ' or from Vitals. A 0 is later written as 999.9.
                For xx = 1 To TotalNumberOfAdmissions
                    If DischargeDates(xx) = NDDateTime.NullDate OrElse DischargeDates(xx) > DischargeWithinOneYear Then
                        DischargeHeadCirc(xx) = 0
                    Else
                        If Settings.FlowsheetInUse Then
                            sql = "SELECT Top 1 IntHeadCirc, DataDate"
                            sql &= " FROM ListLastHeadCircForDate"
                            sql &= " WHERE PatientID = " & GenericADO.SQLInt(pt.PatientID)
                            sql &= " AND OrgID = " & GenericADO.SQLStr(Settings.SiteOrgID)
                            sql &= " AND DataDate  >= " & GenericADO.SQLDate(DischargeDates(xx).AddDays(-1), True)
                            sql &= " AND DataDate  < " & GenericADO.SQLDate(DischargeDates(xx).AddDays(1), True)
                            sql &= " ORDER BY DataDate DESC"
                        Else
                            sql = "SELECT Top 1 HeadCirc AS IntHeadCirc, DataDate"
                            sql &= " FROM Vitals"
                            sql &= " WHERE PatientID = " & GenericADO.SQLInt(pt.PatientID)
                            sql &= " AND OrgID = " & GenericADO.SQLStr(Settings.SiteOrgID)
                            sql &= " AND DataDate  >= " & GenericADO.SQLDate(DischargeDates(xx).AddDays(-1), True)
                            sql &= " AND DataDate  < " & GenericADO.SQLDate(DischargeDates(xx).AddDays(1), True)
                            sql &= " ORDER BY DataDate DESC"
                        End If
                        ICLADO.CreateAndFillDt(sql, dt, True, Nothing)
                        If dt.Rows.Count = 1 Then
                            dr = dt.Rows(0)
                            If Not IsDBNull(dr.Item("IntHeadCirc")) Then
                                DischargeHeadCirc(xx) = GenericADO.DbSng(dr.Item("IntHeadCirc"))
                            Else
                                DischargeHeadCirc(xx) = 0
                            End If
                        Else
                            DischargeHeadCirc(xx) = 0
                        End If
                    End If
                Next

                ' Inborn when the infant's HospitalID equals the site OrgID, ignoring case. Inborn
                ' patients get OutB_CTR 77777777 and skip the day-28 admission check.
                If hospID.ToLower = Settings.SiteOrgID.ToLower Then
                    EverOnTrakCare = True
                    VONHospNoNo = 77777777
                Else
                    EverOnTrakCare = False
                    'Outborn patients must be admitted by day 28 of life
                    If AdmissionDates(1) > AdmittedAfterTwentyEightDays Then
                        ' Only outborn patients are refused for a first admission after the day-28
                        ' milestone.
                        MessageBox.Show("Outborn patients first admitted after Day 28 of life are ineligible for the Vermont Oxford Database.", "Ineligible Patient")
                        Me.Cursor = Cursors.Default
                        bln_ReturnValue = False
                        GoTo ExitFunction
                    End If
                    ' The transfer-from hospital of the list's first admission supplies the
                    ' outborn center code.
                    HospitalsID = GenericADO.DbStr(pt.Admissions.FirstAdmission.HospitalIDTransferedFrom)

                    'Look up the VON Center No of the hospital the patient was transferred from
                    If HospitalsID <> "" Then
                        ' The hospital's code is parsed as an integer. A non-numeric, empty, null
                        ' or missing code, or no transfer-from hospital at all, gives 99999999.
                        sql = "SELECT VermontOxCode FROM Hospitals"
                        sql &= " WHERE HospitalID = " & GenericADO.SQLStr(HospitalsID)

                        ICLADO.CreateAndFillDt(sql, dt, True, Nothing)

                        If dt.Rows.Count > 0 Then
                            dr = dt.Rows(0)
                            If Not IsDBNull(dr.Item("VermontOxCode")) AndAlso GenericADO.DbStr(dr.Item("VermontOxCode")) <> "" Then
                                If Not Integer.TryParse(GenericADO.DbStr(dr.Item("VermontOxCode")), VONHospNoNo) Then
                                    VONHospNoNo = 99999999
                                End If
                            Else
                                VONHospNoNo = 99999999
                            End If
                        Else
                            VONHospNoNo = 99999999
                        End If
                    Else
                        VONHospNoNo = 99999999
                    End If
                End If

                ' Lvl3_Ltc selects the transfer center lookup below and the NULL case of the
                ' blood-culture fields.
                Lvl3_Ltc = (DischargeDispositionCodeID(1).ToLower = "ltcare") OrElse (DischargeDispositionCodeID(1).ToLower = "otherhosp") OrElse (DischargeDispositionCodeID(1).ToLower = "othragncy")

                ' The transfer target ID is looked up in hospitals, other agencies and long-term
                ' providers through UNION, and the first row's code is parsed. Without a transfer,
                ' XFER_CTR gets 77777777.
                If Lvl3_Ltc AndAlso DischargeTransferedTo(1) <> "" Then
                    sql = "SELECT HospitalID, Name, VermontOxCode FROM Hospitals"
                    sql &= " WHERE HospitalID = " & GenericADO.SQLStr(DischargeTransferedTo(1))
                    sql &= " UNION"
                    sql &= " SELECT OtherAgencyID AS HospitalID, Name, VermontOxCode FROM OtherAgencies"
                    sql &= " WHERE OtherAgencyID = " & GenericADO.SQLStr(DischargeTransferedTo(1))
                    sql &= " UNION"
                    sql &= " SELECT LongTermProviderID AS HospitalID, Name, VermontOxCode FROM LongTermProviders"
                    sql &= " WHERE LongTermProviderID = " & GenericADO.SQLStr(DischargeTransferedTo(1))

                    ICLADO.CreateAndFillDt(sql, dt, True, Nothing)

                    If dt.Rows.Count > 0 Then
                        dr = dt.Rows(0)
                        If Not IsDBNull(dr.Item("VermontOxCode")) AndAlso GenericADO.DbStr(dr.Item("VermontOxCode")) <> "" Then
                            If Not Integer.TryParse(GenericADO.DbStr(dr.Item("VermontOxCode")), VonHospitalCheckNum) Then
                                VonHospitalCheckNum = 99999999
                            End If
                        Else
                            VonHospitalCheckNum = 99999999
                        End If
                    Else
                        VonHospitalCheckNum = 99999999
                    End If
                Else
                    VonHospitalCheckNum = 77777777
                End If

                ' Race defaults to 99 when the patient has no classified race row.
                Dim iRaceCode As Integer
                iRaceCode = 99
                ' Reads one classifier of the infant's race codes; with several races, only the
                ' first returned row counts.
                sql = "SELECT TOP 1 CodeClassifierID FROM CodeClassifications"
                sql &= " LEFT JOIN InfantRaces ON CodeClassifications.CodeValue = InfantRaces.InfantRaceCodeID"
                sql &= " WHERE OrgID = " & GenericADO.SQLStr(Settings.SiteOrgID) & " AND PatientID = " & GenericADO.SQLInt(pt.PatientID)
                ICLADO.CreateAndFillDt(sql, dt, True, Nothing)
                If dt.Rows.Count > 0 Then
                    dr = dt.Rows(0)
                    ' From birth year 2012 the classifiers map to 1 and 3 to 7, and anything else
                    ' to 99. Earlier births get 7 whenever any race row exists.
                    If VonBirthDate.Year >= 2012 Then
                        Select Case GenericADO.DbStr(dr("CodeClassifierID")).ToLower
                            Case "vonblack" : iRaceCode = 1
                            Case "vonwhite" : iRaceCode = 3
                            Case "vonasian" : iRaceCode = 4
                            Case "vonnative" : iRaceCode = 5
                            Case "vonhawaiian" : iRaceCode = 6
                            Case "vonotherrace" : iRaceCode = 7
                            Case Else : iRaceCode = 99
                        End Select
                    Else
                        iRaceCode = 7
                    End If
                End If

                'Hispanic
                Dim VONHisp As Integer
                ' Hispanic follows the classifier pattern used below: ExtractNoForVon True gives
                ' 0, otherwise 9, and a classified ethnicity then sets 1. The VONHISPANIC row must
                ' exist, because Rows.Find returns Nothing for a missing key and the Item call
                ' then fails.
                sql = "SELECT CodeClassifierID, ExtractNoForVON FROM CodeClassifiers"
                sql &= " WHERE CodeClassifiers.CodeClassifierID = 'VONHISPANIC' "
                ICLADO.CreateAndFillDt(sql, dt, True, Nothing)
                field(0) = dt.Columns("CodeClassifierID")
                dt.PrimaryKey = field
                VONHisp = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VONHISPANIC").Item("ExtractNoForVon")), 0, 9))
                ' Matches the infant's single EthnicID against the VONHISPANIC classifier.
                sql = "SELECT CodeClassifierID FROM CodeClassifications"
                sql &= " WHERE CodeClassifications.codevalue = " & GenericADO.SQLStr(pt.EthnicID)
                sql &= " AND codeclassifierid = 'VONHISPANIC'"
                ICLADO.CreateAndFillDt(sql, dt, True, Nothing)
                If dt.Rows.Count > 0 Then VONHisp = 1

                'Antenatal steroids and magnesium sulfate
                Dim VONAster As Integer
                Dim VONAmagnSulf As Integer
                ' Same default rule for antenatal steroids and magnesium sulfate. Each starts at 0
                ' or 9 from ExtractNoForVon before any medication is looked at.
                sql = "SELECT CodeClassifierID, ExtractNoForVON FROM CodeClassifiers"
                sql &= " WHERE CodeClassifiers.CodeClassifierID = 'VONASTER' "
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONAMAGSULF'"
                ICLADO.CreateAndFillDt(sql, dt, True, Nothing)
                field(0) = dt.Columns("CodeClassifierID")
                dt.PrimaryKey = field
                VONAster = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VonAster").Item("ExtractNoForVon")), 0, 9))
                VONAmagnSulf = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VonAmagsulf").Item("ExtractNoForVon")), 0, 9))

                ' Medications of this pregnancy and mother that are classified as either one. Any
                ' matching row raises that flag to 1.
                sql = "SELECT DISTINCT MaternalMedicationID, CodeClassifications.CodeClassifierID  FROM InfMaternalMeds"
                sql &= " LEFT JOIN CodeClassifications ON InfMaternalMeds.MaternalMedicationID = CodeClassifications.CodeValue"
                sql &= " LEFT JOIN CodeClassifiers ON CodeClassifications.CodeClassifierID = CodeClassifiers.CodeClassifierID"
                sql &= " AND CodeClassifications.CodeClassifierID = CodeClassifiers.CodeClassifierID"
                sql &= " WHERE OrgID = " & GenericADO.SQLStr(Settings.SiteOrgID) & " AND PregnancyID = " & GenericADO.SQLInt(pt.PregnancyID) & " AND MotherID = " & GenericADO.SQLInt(pt.MotherID)
                sql &= " AND CodeClassifiers.MaternalMedications = 1"
                sql &= " AND (CodeClassifiers.CodeClassifierID = 'VONASTER' "
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONAMAGSULF')"
                ICLADO.CreateAndFillDt(sql, dt, True, Nothing)
                If dt.Rows.Count > 0 Then
                    For Each dr In dt.Rows
                        If GenericADO.DbStr(dr("CodeClassifierID")).ToLower = "vonaster" Then VONAster = 1
                        If GenericADO.DbStr(dr("CodeClassifierID")).ToLower = "vonamagsulf" Then VONAmagnSulf = 1
                    Next
                End If

                'Chorioamnionitis, maternal hypertension and diabetes
                Dim VONChorio As Integer
                Dim VONMHypertens As Integer
                Dim VONMDiabetes As Integer
                ' Defaults for chorioamnionitis, hypertension and diabetes. Rows from maternal
                ' complications, and later from infant diagnoses, can each raise them to 1.
                sql = "SELECT CodeClassifierID, ExtractNoForVON FROM CodeClassifiers"
                sql &= " WHERE CodeClassifiers.CodeClassifierID = 'VONCHORIO' "
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONMHYPERTENS'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONMDIABETES'"
                ICLADO.CreateAndFillDt(sql, dt, True, Nothing)
                field(0) = dt.Columns("CodeClassifierID")
                dt.PrimaryKey = field
                VONChorio = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VONCHORIO").Item("ExtractNoForVon")), 0, 9))
                VONMHypertens = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VONMHYPERTENS").Item("ExtractNoForVon")), 0, 9))
                VONMDiabetes = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VONMDIABETES").Item("ExtractNoForVon")), 0, 9))

                sql = "SELECT MaternalComplicationsID, CodeClassifications.CodeClassifierID FROM InfMaternalComps"
                sql &= " LEFT JOIN CodeClassifications ON InfMaternalComps.MaternalComplicationsID = CodeClassifications.CodeValue"
                sql &= " LEFT JOIN CodeClassifiers ON CodeClassifications.CodeClassifierID = CodeClassifiers.CodeClassifierID"
                sql &= " AND CodeClassifications.CodeClassifierID = CodeClassifiers.CodeClassifierID"
                sql &= " WHERE OrgID = " & GenericADO.SQLStr(Settings.SiteOrgID) & " AND PregnancyID = " & GenericADO.SQLInt(pt.PregnancyID) & " AND MotherID = " & GenericADO.SQLInt(pt.MotherID)
                sql &= " AND CodeClassifiers.MaternalComplications = 1"
                sql &= " AND (CodeClassifiers.CodeClassifierID = 'VONCHORIO'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONMHYPERTENS'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONMDIABETES')"
                ICLADO.CreateAndFillDt(sql, dt, True, Nothing)

                If dt.Rows.Count > 0 Then
                    For Each dr In dt.Rows
                        If GenericADO.DbStr(dr("CodeClassifierID")).ToLower = "vonchorio" Then VONChorio = 1
                        If GenericADO.DbStr(dr("CodeClassifierID")).ToLower = "vonmhypertens" Then VONMHypertens = 1
                        If GenericADO.DbStr(dr("CodeClassifierID")).ToLower = "vonmdiabetes" Then VONMDiabetes = 1
                    Next
                End If

                ' Five birth-defect slots and three congenital-infection slots, pre-filled with
                ' 7777. Found codes overwrite slots from index 0 upward.
                Dim BirthDefectsCode() As String = {"7777", "7777", "7777", "7777", "7777"}
                Dim VONCongenInfCode() As String = {"7777", "7777", "7777"}

                ' Encephalopathy flag and the highest grade found; -1 means no grade yet and
                ' becomes 9 after the diagnosis loop.
                Dim VONHypoIEP As Integer = 0
                Dim VONHypoIEGrade As Integer = -1
                ' Sepsis or meningitis diagnoses split at DayThreeOfLife. Early ones set EBSeps to
                ' 1, and late ones affect the blood-culture fields.
                Dim EarlySepsisFound As Boolean = False
                Dim LateSepsisFound As Boolean = False

                'Diagnoses
                Dim VONEBSEPS, VONMeningitis, VONRDS, VONPDA, VONPNTX, VONNEC, VONNAS, VONGIPERF As Integer
                Dim VONPVL, VONCMAL, VONMecasp, VONSeizure, VONCongenInf, VONSIP As Integer
                ' Defaults for the diagnosis flags, each 0 or 9 from ExtractNoForVon. Every listed
                ' classifier row must exist for the Find calls that follow.
                sql = "SELECT CodeClassifierID, ExtractNoForVON FROM CodeClassifiers"
                sql &= " WHERE CodeClassifiers.CodeClassifierID = 'VONEBSEPS'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONMENINGITIS'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONRDS'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONPDA'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONPNTX'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONNEC'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONNAS'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONGIPERF'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONPVL'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONCMAL'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONMECASP'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONSEIZURE'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONCONGENINF'"
                ICLADO.CreateAndFillDt(sql, dt, True, Nothing)
                field(0) = dt.Columns("CodeClassifierID")
                dt.PrimaryKey = field
                VONEBSEPS = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VonEBSEPS").Item("ExtractNoForVon")), 0, 9))
                VONMeningitis = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VonMeningitis").Item("ExtractNoForVon")), 0, 9))
                VONRDS = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VonRDS").Item("ExtractNoForVon")), 0, 9))
                VONPDA = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VonPDA").Item("ExtractNoForVon")), 0, 9))
                VONPNTX = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VonPNTX").Item("ExtractNoForVon")), 0, 9))
                VONNEC = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VonNEC").Item("ExtractNoForVon")), 0, 9))
                VONNAS = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VonNAS").Item("ExtractNoForVon")), 0, 9))
                VONGIPERF = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VonGIPERF").Item("ExtractNoForVon")), 0, 9))
                VONPVL = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VonPVL").Item("ExtractNoForVon")), 0, 9))
                VONCMAL = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VonCMAL").Item("ExtractNoForVon")), 0, 9))
                VONMecasp = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VonMecasp").Item("ExtractNoForVon")), 0, 9))
                VONSeizure = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VonSeizure").Item("ExtractNoForVon")), 0, 9))
                VONCongenInf = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VonCongenInf").Item("ExtractNoForVon")), 0, 9))
                ' SIP starts at 0 and becomes 9 once a GI perforation is found.
                VONSIP = 0
                ' Infant diagnoses classified under any listed classifier, excluding entry errors
                ' and rows marked Incorect, in order of identification. That order decides how NEC
                ' and GI perforation override each other.
                sql = "SELECT ListInfantProblems.ProblemCodeID, DateIdentified, TimeIdentified, DateResolved, TimeResolved, "
                sql &= "CodeClassifications.CodeClassifierID, ListInfantProblems.Description, VONBirthDefectCode, VONCongenInfCode"
                sql &= " FROM ListInfantProblems"
                sql &= " LEFT JOIN ProblemCodes ON ListInfantProblems.ProblemCodeID = ProblemCodes.ProblemCodeID"
                sql &= " LEFT JOIN CodeClassifications ON ListInfantProblems.ProblemCodeID = CodeClassifications.CodeValue"
                sql &= " LEFT JOIN CodeClassifiers ON CodeClassifications.CodeClassifierID = CodeClassifiers.CodeClassifierID"
                sql &= " AND CodeClassifications.CodeClassifierID = CodeClassifiers.CodeClassifierID"
                sql &= " WHERE OrgID = " & GenericADO.SQLStr(Settings.SiteOrgID) & " AND PatientID = " & GenericADO.SQLInt(pt.PatientID)
                sql &= " AND (DiagnosisStatusCodeID <> 'EntryErr' AND DiagnosisStatusCodeID <> 'Incorect')"
                sql &= " AND (CodeClassifiers.CodeClassifierID = 'VONEBSEPS'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONMENINGITIS'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONRDS'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONPDA'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONPNTX'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONNEC'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONNAS'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONGIPERF'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONPVL'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONCHORIO'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONMHYPERTENS'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONCMAL'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONMECASP'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONHYPOIESMILD'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONHYPOIESMODERATE'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONHYPOIESSEVERE'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONCONGENINF'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONMDIABETES'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONSEIZURE')"
                sql &= " ORDER BY DateIdentified, TimeIdentified"
                ICLADO.CreateAndFillDt(sql, dt, True, Nothing)
                If dt.Rows.Count > 0 Then
                    For Each dr In dt.Rows
                        ' Date and time columns are combined into one value; an unresolved
                        ' diagnosis gets AbsoluteMaxDate as its end.
                        DiagnosisIdentified = GenericADO.DbDateTimeCombine(dr.Item("DateIdentified"), dr.Item("TimeIdentified"))
                        DiagnosisResolved = GenericADO.DbDateTimeCombine(dr.Item("DateResolved"), dr.Item("TimeResolved"))
                        If DiagnosisResolved = NDDateTime.NullDate Then DiagnosisResolved = NDDateTime.AbsoluteMaxDate

                        ' Pneumothorax sets 1 and passes the identification span to WhereHappened
                        ' with the current location, the first disposition and the inborn flag.
                        If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vonpntx" Then
                            VONPNTX = 1
                            VONPNTXWhere = WhereHappened("pntxwo", DiagnosisIdentified, DiagnosisResolved, VONPNTXWhere, DischargeDispositionCodeID(1), EverOnTrakCare)
                        End If

                        If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vonebseps" OrElse
                            GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vonmeningitis" Then
                            ' Diagnoses identified before the birth date and time are ignored. The
                            ' rest are early when dated before DayThreeOfLife and late otherwise.
                            If DiagnosisIdentified >= GenericADO.DbDateTimeCombine(VonBirthDate, VonBirthDateTime) Then
                                If GenericADO.DbDate(DiagnosisIdentified) < DayThreeOfLife Then
                                    EarlySepsisFound = True
                                Else
                                    LateSepsisFound = True
                                End If
                            End If
                        End If

                        ' RDS counts only when identified before birth date plus 2 days.
                        If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vonrds" AndAlso DiagnosisIdentified < VonBirthDate.AddDays(2) Then VONRDS = 1

                        ' A PDA diagnosis at any date sets 1; at output a PDA together with
                        ' prostaglandin is written as 7.
                        If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vonpda" Then VONPDA = 1

                        ' For an infant under 34 weeks, any diagnosis row sets NAS to 7, and NAS
                        ' is written as 7 for them anyway. Otherwise NAS needs identification
                        ' within 7 days of birth.
                        If GABirth < 34 Then
                            VONNAS = 7
                        ElseIf GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vonnas" And DiagnosisIdentified <= VonBirthDate.AddDays(7) Then
                            VONNAS = 1
                        End If

                        ' NEC and GI perforation exclude each other in either order. NEC found
                        ' after a perforation gives NEC 0 with location 7, and a later perforation
                        ' resets an earlier NEC 1 to 0.
                        If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vonnec" Then
                            If VONGIPERF <> 1 Then
                                VONNEC = 1
                                VONNECWhere = WhereHappened("necwo", DiagnosisIdentified, DiagnosisResolved, VONNECWhere, DischargeDispositionCodeID(1), EverOnTrakCare)
                            Else
                                VONNEC = 0
                                VONNECWhere = 7
                            End If
                        End If

                        If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vongiperf" Then
                            VONGIPERF = 1
                            VONGIPERFWhere = WhereHappened("giperfwo", DiagnosisIdentified, DiagnosisResolved, VONGIPERFWhere, DischargeDispositionCodeID(1), EverOnTrakCare)
                            ' Any perforation sets SIP to 9, whatever the row order.
                            VONSIP = 9
                            If VONNEC = 1 Then
                                VONNEC = 0
                                VONNECWhere = 7
                            End If
                        End If

                        If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vonchorio" Then
                            VONChorio = 1
                        End If
                        If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vonmhypertens" Then
                            VONMHypertens = 1
                        End If
                        ' PVL from diagnoses; the scan loop below can also raise it.
                        If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vonpvl" Then
                            VONPVL = 1
                        End If
                        If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vonmdiabetes" Then
                            VONMDiabetes = 1
                        End If

                        'Birth defects, up to five distinct codes
                        If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "voncmal" Then
                            VONCMAL = 1
                            ' Defect codes are kept only when non-empty and not already present,
                            ' up to five. Duplicates and any sixth code are dropped, while CMAL
                            ' still becomes 1.
                            If IndexOfBirthDefects < 5 Then
                                Dim defCode As String = GenericADO.DbStr(dr.Item("VONBirthDefectCode"))
                                If Not defCode = "" Then
                                    If Not (BirthDefectsCode.Contains(defCode)) Then
                                        BirthDefectsCode(IndexOfBirthDefects) = defCode
                                        IndexOfBirthDefects += 1
                                    End If
                                End If
                            End If
                        End If

                        'Congenital infections, up to three distinct codes
                        If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "voncongeninf" Then
                            VONCongenInf = 1
                            ' Up to three distinct non-empty infection codes are kept the same
                            ' way.
                            If IndexOfCongenInfCached < 3 Then
                                Dim infectCode As String = GenericADO.DbStr(dr.Item("VONCongenInfCode"))
                                If (infectCode <> "") AndAlso (Not VONCongenInfCode.Contains(infectCode)) Then
                                    VONCongenInfCode(IndexOfCongenInfCached) = infectCode
                                    IndexOfCongenInfCached += 1
                                End If
                            End If
                        End If
                        If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vonmecasp" Then
                            VONMecasp = 1
                        End If
                        ' Seizures count only when identified before DayThreeOfLife.
                        If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vonseizure" AndAlso GenericADO.DbDate(DiagnosisIdentified) < GenericADO.DbDate(DayThreeOfLife) Then VONSeizure = 1

                        'Hypoxic-ischemic encephalopathy
                        If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vonhypoiesmild" OrElse GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vonhypoiesmoderate" OrElse GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vonhypoiessevere" Then
                            ' Encephalopathy counts only at 36 weeks or more and identification
                            ' before birth plus 8 days. The grade keeps the highest of mild 1,
                            ' moderate 2 and severe 3.
                            If GABirth >= 36 AndAlso GenericADO.DbDate(DiagnosisIdentified) < VonBirthDate.AddDays(8) Then
                                VONHypoIEP = 1
                                Select Case GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower
                                    Case "vonhypoiesmild" : VONHypoIEGrade = Math.Max(VONHypoIEGrade, 1)
                                    Case "vonhypoiesmoderate" : VONHypoIEGrade = Math.Max(VONHypoIEGrade, 2)
                                    Case "vonhypoiessevere" : VONHypoIEGrade = Math.Max(VONHypoIEGrade, 3)
                                    Case Else : VONHypoIEGrade = Math.Max(VONHypoIEGrade, -1)
                                End Select
                            End If
                        End If

                    Next
                End If

                ' No qualifying grade leaves -1, written as 9. HypoIeS uses this value only when
                ' HypoIeP is 1.
                If VONHypoIEGrade = -1 Then VONHypoIEGrade = 9

                ' Stays 9 until delivery room or respiratory data decide whether CPAP or NIMV came
                ' before endotracheal support.
                Dim VONCPAPEstb As Integer = 9

                'Delivery room resuscitation
                Dim VONDROx, VONDRBM, VONDRET, VONDREP, VONDRCC, VONDRCPAP, VONDRSurf, VONTRCSUCMA, VONECMOP, VONDRLMA, VONDRNIMV As Integer
                ' Delivery room resuscitation defaults from ExtractNoForVon; all eleven classifier
                ' rows must exist for the Find calls. Column names are found by DataRow regardless
                ' of case, so the ExtractNoFOrVon spelling resolves to the same column.
                sql = "SELECT CodeClassifierID, ExtractNoForVON FROM CodeClassifiers"
                sql &= " WHERE CodeClassifiers.CodeClassifierID = 'VONDROX' "
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONDRBM'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONDRET'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONDREP'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONDRCC'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONDRCPAP'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONDRSURF'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONTRCSUCMA'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONECMOP'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONDRNIMV'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONDRLMA'"
                ICLADO.CreateAndFillDt(sql, dt, True, Nothing)
                field(0) = dt.Columns("CodeClassifierID")
                dt.PrimaryKey = field

                VONDROx = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VonDROX").Item("ExtractNoForVon")), 0, 9))
                VONDRBM = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VonDRBM").Item("ExtractNoFOrVon")), 0, 9))
                VONDRET = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VonDRET").Item("ExtractNoForVon")), 0, 9))
                VONDREP = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VonDREP").Item("ExtractNoForVon")), 0, 9))
                VONDRCC = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VonDRCC").Item("ExtractNoForVon")), 0, 9))
                VONDRCPAP = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VonDRCPAP").Item("ExtractNoForVon")), 0, 9))
                VONDRSurf = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VonDRSURF").Item("ExtractNoForVon")), 0, 9))
                VONTRCSUCMA = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VonTRCSUCMA").Item("ExtractNoForVon")), 0, 9))
                VONECMOP = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VonECMOP").Item("ExtractNoForVon")), 0, 9))
                VONDRLMA = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VonDRLMA").Item("ExtractNoForVon")), 0, 9))
                VONDRNIMV = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VonDRNIMV").Item("ExtractNoForVon")), 0, 9))

                ' Resuscitation codes recorded for this infant; each matching classifier sets its
                ' flag to 1.
                sql = "SELECT InfantAdmitResuscitationCodeID, CodeClassifications.CodeClassifierID FROM InfantAdmitResuscitations"
                sql &= " LEFT JOIN CodeClassifications ON InfantAdmitResuscitations.InfantAdmitResuscitationCodeID = CodeClassifications.CodeValue"
                sql &= " LEFT JOIN CodeClassifiers ON CodeClassifications.CodeClassifierID = CodeClassifiers.CodeClassifierID"
                sql &= " AND CodeClassifications.CodeClassifierID = CodeClassifiers.CodeClassifierID"
                sql &= " WHERE OrgID = " & GenericADO.SQLStr(Settings.SiteOrgID) & " AND PatientID = " & GenericADO.SQLInt(pt.PatientID)
                sql &= " AND CodeClassifiers.InfantAdmitResuscitations = 1"
                sql &= " AND CodeType = 'InfantAdmitResuscitations'"
                sql &= " AND (CodeClassifiers.CodeClassifierID = 'VONDROX'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONDRBM'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONDRET'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONDREP'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONDRCC'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONDRCPAP'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONDRSURF'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONTRCSUCMA'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONECMOP'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONDRNIMV'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONDRLMA')"
                ICLADO.CreateAndFillDt(sql, dt, True, Nothing)
                If dt.Rows.Count > 0 Then
                    For Each dr In dt.Rows
                        If GenericADO.DbStr(dr("CodeClassifierID")).ToLower = "vondrox" Then VONDROx = 1
                        If GenericADO.DbStr(dr("CodeClassifierID")).ToLower = "vondrbm" Then VONDRBM = 1
                        If GenericADO.DbStr(dr("CodeClassifierID")).ToLower = "vondret" Then VONDRET = 1
                        If GenericADO.DbStr(dr("CodeClassifierID")).ToLower = "vondrep" Then VONDREP = 1
                        If GenericADO.DbStr(dr("CodeClassifierID")).ToLower = "vondrcc" Then VONDRCC = 1
                        If GenericADO.DbStr(dr("CodeClassifierID")).ToLower = "vondrcpap" Then VONDRCPAP = 1
                        If GenericADO.DbStr(dr("CodeClassifierID")).ToLower = "vondrsurf" Then VONDRSurf = 1
                        If GenericADO.DbStr(dr("CodeClassifierID")).ToLower = "vontrcsucma" Then VONTRCSUCMA = 1
                        If GenericADO.DbStr(dr("CodeClassifierID")).ToLower = "vonecmop" Then VONECMOP = 1
                        If GenericADO.DbStr(dr("CodeClassifierID")).ToLower = "vondrlma" Then VONDRLMA = 1
                        If GenericADO.DbStr(dr("CodeClassifierID")).ToLower = "vondrnimv" Then VONDRNIMV = 1
                    Next
                End If

                'CPAP established before any endotracheal ventilation
                If VonBirthDate.Year >= VODate2018.Year Then
                    ' From 2018, delivery room CPAP or NIMV without intubation gives 1, and
                    ' intubation without either gives 0. Before 2018 only delivery room CPAP is
                    ' weighed against intubation. Other combinations leave 9 for the respiratory
                    ' runs to decide.
                    If VONDRNIMV = 1 OrElse VONDRCPAP = 1 Then
                        If VONDRET <> 1 Then
                            VONCPAPEstb = 1
                        End If
                    Else
                        If VONDRET = 1 AndAlso VONDRNIMV <> 1 AndAlso VONDRCPAP <> 1 Then
                            VONCPAPEstb = 0
                        End If
                    End If
                Else
                    If VONDRCPAP = 1 AndAlso VONDRET <> 1 Then
                        VONCPAPEstb = 1
                    ElseIf VONDRET = 1 AndAlso VONDRCPAP <> 1 Then
                        VONCPAPEstb = 0
                    End If
                End If

                'Enteral feeding at discharge
                Dim VONEntFeed As Integer = 9
                ' Feeding is read only when Latest is set; otherwise EntFeed stays 9.
                If Latest > NDDateTime.NullDate Then
                    ' With the flowsheet, intakes of the Latest day that have a diet and an
                    ' amount. Without it, FluidNutrition rows of that day that carry any breast
                    ' milk entry or formula entry.
                    If Settings.FlowsheetInUse Then
                        sql = "SELECT DietID as FormulaID, Amount, FormulaName, MotherMilkPercent, DonorMilkPercent, FormulaPercent FROM ListIntakes"
                        sql &= " WHERE OrgID = " & GenericADO.SQLStr(Settings.SiteOrgID) & " AND PatientID = " & GenericADO.SQLInt(pt.PatientID)
                        ' The window runs from Latest inclusive to the next day exclusive.
                        sql &= " AND DataDate >= " & NDDateTime.DateToSQL(Latest, True)
                        sql &= " AND DataDate < " & NDDateTime.DateToSQL(Latest.AddDays(1), True)
                        sql &= " AND DietID IS NOT NULL AND Amount IS NOT NULL"
                        sql &= " AND Revised = 0"
                        sql &= " ORDER BY DataTime DESC"
                    Else
                        sql = "SELECT FluidNutrition.FormulaID, BreastMilkFeedingVolume, BreastMilkDayVolume, BreastMilkStrength, BreastMilkFrequency,"
                        sql &= " BreastMilkRoute, BreastMilkPOFrequency, FormulaFeedingVolume, FormulaDayVolume, FormulaStrength, FormulaFrequency, FormulaRoute,"
                        sql &= " FormulaPOFrequency, MotherMilkPercent, DonorMilkPercent, FormulaPercent FROM FluidNutrition"
                        sql &= " LEFT JOIN Formulas ON FluidNutrition.FormulaID = Formulas.FormulaID"
                        sql &= " WHERE OrgID = " & GenericADO.SQLStr(Settings.SiteOrgID) & " AND PatientID = " & GenericADO.SQLInt(pt.PatientID)
                        sql &= " AND DataDate >= " & NDDateTime.DateToSQL(Latest, True)
                        sql &= " AND DataDate < " & NDDateTime.DateToSQL(Latest.AddDays(1), True)
                        sql &= " AND "
                        sql &= "(((BreastMilkFeedingVolume IS Not NULL AND BreastMilkFeedingVolume <> ' ')"
                        sql &= " OR (BreastMilkDayVolume IS Not NULL AND BreastMilkDayVolume <> ' ')"
                        sql &= " OR (BreastMilkStrength IS Not NULL AND BreastMilkStrength <> ' ')"
                        sql &= " OR (BreastMilkFrequency IS Not NULL AND BreastMilkFrequency <> ' ')"
                        sql &= " OR (BreastMilkRoute IS Not NULL AND BreastMilkRoute <> ' ')"
                        sql &= " OR (BreastMilkPOFrequency IS Not NULL AND BreastMilkPOFrequency <> ' '))"
                        sql &= " OR"
                        sql &= "((FluidNutrition.FormulaID IS NOT NULL AND FluidNutrition.FormulaID <> ' ')"
                        sql &= " AND (FormulaFeedingVolume IS NOT NULL AND FormulaFeedingVolume <> ' ')"
                        sql &= " OR (FormulaDayVolume IS NOT NULL AND FormulaDayVolume <> ' ')"
                        sql &= " ))"
                        sql &= " ORDER BY DataTime DESC"
                    End If
                    ICLADO.CreateAndFillDt(sql, dt, True, Nothing)
                    ' Rows run newest first and combine. Exclusive human milk gives 1, exclusive
                    ' formula gives 2, and mixing within a row, fortified text, or both kinds
                    ' across rows gives 3. For example, a 100 percent formula row after a human
                    ' milk row gives 3.
                    If dt.Rows.Count > 0 Then
                        For Each dr In dt.Rows
                            If Settings.FlowsheetInUse Then
                                ' Rows with no percentage columns at all leave the value
                                ' unchanged.
                                If Not IsDBNull(dr.Item("FormulaPercent")) OrElse Not IsDBNull(dr.Item("MotherMilkPercent")) OrElse Not IsDBNull(dr.Item("DonorMilkPercent")) Then
                                    If Not IsDBNull(dr.Item("FormulaPercent")) AndAlso GenericADO.DbSng(dr.Item("FormulaPercent")) = 100 Then
                                        If VONEntFeed = 1 OrElse VONEntFeed = 3 Then
                                            VONEntFeed = 3
                                        Else
                                            VONEntFeed = 2
                                        End If
                                    Else
                                        Dim VonMotherMilk As Single = 0
                                        Dim VonDonorMilk As Single = 0
                                        If Not IsDBNull(dr.Item("MotherMilkPercent")) Then VonMotherMilk = GenericADO.DbSng(dr.Item("MotherMilkPercent"))
                                        If Not IsDBNull(dr.Item("DonorMilkPercent")) Then VonDonorMilk = GenericADO.DbSng(dr.Item("DonorMilkPercent"))
                                        ' Mother plus donor milk totalling exactly 100 counts as
                                        ' human milk only. Any other total, such as 60 and 20,
                                        ' counts as mixed and gives 3.
                                        If VonMotherMilk + VonDonorMilk = 100 Then
                                            If VONEntFeed = 2 OrElse VONEntFeed = 3 Then
                                                VONEntFeed = 3
                                            Else
                                                VONEntFeed = 1
                                            End If
                                        Else
                                            VONEntFeed = 3
                                        End If
                                    End If
                                End If
                            Else
                                ' Without the flowsheet, a breast milk strength text containing
                                ' one of the fortified terms gives 3. Any other strength, or any
                                ' other breast milk entry, gives 1, or 3 after a formula row. A
                                ' formula on the same row then applies the percentage rules.
                                If Not IsDBNull(dr.Item("BreastMilkStrength")) AndAlso GenericADO.DbStr(dr.Item("BreastMilkStrength")) <> " " Then
                                    ' Strength text containing fortified or neosure always gives
                                    ' 3, as does any strength entry once formula has been seen.
                                    If GenericADO.DbStr(dr.Item("BreastMilkStrength")).ToLower.Contains("fortified") OrElse GenericADO.DbStr(dr.Item("BreastMilkStrength")).ToLower.Contains("neosure") OrElse VONEntFeed = 2 OrElse VONEntFeed = 3 Then
                                        VONEntFeed = 3
                                    Else
                                        VONEntFeed = 1
                                    End If
                                ElseIf (Not IsDBNull(dr.Item("BreastMilkFeedingVolume")) AndAlso GenericADO.DbStr(dr.Item("BreastMilkFeedingVolume")) <> " ") Or
                                    (Not IsDBNull(dr.Item("BreastMilkDayVolume")) AndAlso GenericADO.DbStr(dr.Item("BreastMilkDayVolume")) <> " ") Or
                                    (Not IsDBNull(dr.Item("BreastMilkFrequency")) AndAlso GenericADO.DbStr(dr.Item("BreastMilkFrequency")) <> " ") Or
                                    (Not IsDBNull(dr.Item("BreastMilkRoute")) AndAlso GenericADO.DbStr(dr.Item("BreastMilkRoute")) <> " ") Or
                                    (Not IsDBNull(dr.Item("BreastMilkPOFrequency")) AndAlso GenericADO.DbStr(dr.Item("BreastMilkPOFrequency")) <> " ") Then
                                    If VONEntFeed = 2 OrElse VONEntFeed = 3 Then
                                        VONEntFeed = 3
                                    Else
                                        VONEntFeed = 1
                                    End If
                                End If
                                ' A formula on the same row is then judged by the percentage
                                ' columns, which can turn an earlier 1 into 3.
                                If Not IsDBNull(dr.Item("FormulaID")) AndAlso GenericADO.DbStr(dr.Item("FormulaID")) <> " " Then
                                    If Not IsDBNull(dr.Item("FormulaPercent")) OrElse Not IsDBNull(dr.Item("MotherMilkPercent")) OrElse Not IsDBNull(dr.Item("DonorMilkPercent")) Then
                                        If Not IsDBNull(dr.Item("FormulaPercent")) AndAlso GenericADO.DbSng(dr.Item("FormulaPercent")) = 100 Then
                                            If VONEntFeed = 1 OrElse VONEntFeed = 3 Then
                                                VONEntFeed = 3
                                            Else
                                                VONEntFeed = 2
                                            End If
                                        Else
                                            Dim VonMotherMilk2 As Single = 0
                                            Dim VonDonorMilk2 As Single = 0
                                            If Not IsDBNull(dr.Item("MotherMilkPercent")) Then VonMotherMilk2 = GenericADO.DbSng(dr.Item("MotherMilkPercent"))
                                            If Not IsDBNull(dr.Item("DonorMilkPercent")) Then VonDonorMilk2 = GenericADO.DbSng(dr.Item("DonorMilkPercent"))
                                            If VonMotherMilk2 + VonDonorMilk2 = 100 Then
                                                If VONEntFeed = 2 OrElse VONEntFeed = 3 Then
                                                    VONEntFeed = 3
                                                Else
                                                    VONEntFeed = 1
                                                End If
                                            Else
                                                VONEntFeed = 3
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    Else
                        ' With no feeding rows on Latest, EntFeed becomes 0.
                        VONEntFeed = 0
                    End If
                End If

                'Respiratory support
                Dim FirstCPAPTime As Date = Date.MaxValue
                ' Date.MaxValue means no CPAP or NIMV run has been seen, so the before-intubation
                ' comparisons fail until one is found.
                Dim FirstNIMVTime As Date = Date.MaxValue
                ' Becomes 366 once any counted run starts in a leap year, and keeps that value for
                ' later runs.
                Dim DaysInYear As Integer = 365
                Dim CompDT As Date
                ' The query returns one row per run detail, so a RunID repeats. prevRunID keeps a
                ' run's minutes and days from being added more than once.
                Dim currentRunID As Integer = -1
                Dim prevRunID As Integer = -1
                OxyDur = 0

                Dim VONOxy, VONVent, VONHFV, VONHFNC, VONNIMV, VONCPAP, VONETTVent As Integer
                sql = "SELECT CodeClassifierID, ExtractNoForVON FROM CodeClassifiers"
                sql &= " WHERE CodeClassifiers.CodeClassifierID = 'VONVENT' "
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONHFV'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONHFNC'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONNIMV'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONCPAP'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONETTVENT'"
                ICLADO.CreateAndFillDt(sql, dt, True, Nothing)
                field(0) = dt.Columns("CodeClassifierID")
                dt.PrimaryKey = field

                ' Oxygen starts at 0 and is raised only by rows with O2 above 21 or a dco2 detail.
                ' The other support flags start from the ExtractNoForVon defaults, so each listed
                ' classifier row must exist.
                VONOxy = 0
                VONVent = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VONVENT").Item("ExtractNoFOrVon")), 0, 9))
                VONHFV = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VONHFV").Item("ExtractNoForVon")), 0, 9))
                VONHFNC = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VONHFNC").Item("ExtractNoForVon")), 0, 9))
                VONNIMV = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VONNIMV").Item("ExtractNoForVon")), 0, 9))
                VONCPAP = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VONCPAP").Item("ExtractNoForVon")), 0, 9))
                VONETTVent = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VONETTVENT").Item("ExtractNoForVon")), 0, 9))

                ' All non-revised run details for runs whose mode is classified as a support type
                ' or is a cannula or CPAP mode, and for details with O2 above 21 percent or a dco2
                ' mode. Rows are ordered by run, then by detail date and time.
                sql = "SELECT InfantO2TherapyRuns.InfantO2TherapyRunID AS RunID,"
                sql &= " StartDate AS RunStartDate, StartTime AS RunStartTime,"
                sql &= " EndDate AS RunEndDate, EndTime AS RunEndTime,"
                sql &= " InfantO2TherapyRunDetailsID AS RunDetailsID, InfantO2TherapyRunDetails.InfantO2TherapyRunID AS DetailRunID,"
                sql &= " DataDate AS DetailDataDate, DataTime AS DetailDataTime, Revision, Revised,"
                sql &= " InfantO2TherapyRunDetails.DeliveryMode AS DetailDeliveryMode, O2Percent, FlowRate,"
                sql &= " CodeClassifications.CodeClassifierID, O2DeliveryModes.IsCannula, O2DeliveryModes.IsCPAP"
                sql &= " FROM InfantO2TherapyRuns"
                sql &= " LEFT JOIN InfantO2TherapyRunDetails ON InfantO2TherapyRuns.InfantO2TherapyRunID = InfantO2TherapyRunDetails.InfantO2TherapyRunID"
                sql &= " LEFT JOIN CodeClassifications ON InfantO2TherapyRuns.DeliveryMode = CodeClassifications.CodeValue"
                sql &= " LEFT JOIN CodeClassifiers ON CodeClassifications.CodeClassifierID = CodeClassifiers.CodeClassifierID"
                sql &= " LEFT JOIN O2DeliveryModes ON InfantO2TherapyRuns.DeliveryMode = O2DeliveryModes.O2DeliveryModeID "
                sql &= " WHERE InfantO2TherapyRuns.OrgID = " & GenericADO.SQLStr(Settings.SiteOrgID) & " AND InfantO2TherapyRuns.PatientID = " & GenericADO.SQLInt(pt.PatientID)
                sql &= " AND Revised = 0"
                sql &= " AND ((CodeClassifiers.CodeClassifierID = 'VONVENT' "
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONHFV'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONHFNC'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONNIMV'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONCPAP'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONETTVENT')"
                sql &= " OR O2DeliveryModes.IsCannula = 1 OR O2DeliveryModes.IsCPAP = 1 "
                sql &= " OR O2Percent > 21.0 OR InfantO2TherapyRunDetails.DeliveryMode = 'DCO2')"
                sql &= " ORDER BY RunID, StartDate, StartTime, DetailDataDate, DetailDataTime"
                ICLADO.CreateAndFillDt(sql, dt, True, Nothing)

                ' Every flag below is updated per row, so a run with several details is examined
                ' once for each detail.
                If dt.Rows.Count > 0 Then
                    'Flow rate of the previous cannula row
                    Dim previousfdO2 As Single = 0

                    For Each dr In dt.Rows
                        currentRunID = GenericADO.DbInt(dr.Item("RunID"))
                        RunStartTime = GenericADO.DbDateTimeCombine(dr.Item("RunStartDate"), dr.Item("RunStartTime"))
                        ' An empty end time is cleared on the in-memory row so it combines as a
                        ' missing time.
                        If GenericADO.DbStr(dr.Item("RunEndTime")) = "" Then dr.Item("RunEndTime") = Nothing
                        RunEndTime = GenericADO.DbDateTimeCombine(dr.Item("RunEndDate"), dr.Item("RunEndTime"))

                        'A run without an end is still running
                        If RunEndTime = NDDateTime.NullDate Then
                            ' A run with no end is treated as ending at the server's current date
                            ' and time.
                            Dim curConn As IDbConnection = ICLADO.GetConnection
                            RunEndTime = NDDateTime.CurDateTime(curConn)
                        End If

                        'Discontinued runs are not counted
                        If GenericADO.DbStr(dr("DetailDeliveryMode")).ToLower <> "discontinued" Then

                            ' Oxygen requires more than 21 percent or a dco2 detail. The same test
                            ' gates the day-28, 36-week and final oxygen flags.
                            If GenericADO.DbSng(dr.Item("O2Percent")) > 21 OrElse GenericADO.DbStr(dr.Item("DetailDeliveryMode")).ToLower = "dco2" Then

                                VONOxy = 1

                                ' Oxygen at 28 days needs an admission covering that day and a run
                                ' whose dates span it.
                                If foundDischargeUnsplitDateSpan AndAlso NDDateTime.DateOnly(RunStartTime) <= AdmittedAfterTwentyEightDays AndAlso
                                    AdmittedAfterTwentyEightDays <= NDDateTime.DateOnly(RunEndTime) Then
                                    IsOxy28 = True
                                End If

                                If Admitted_After_36_Days AndAlso NDDateTime.DateOnly(RunStartTime) <= AfterTX AndAlso
                                    AfterTX <= NDDateTime.DateOnly(RunEndTime) Then
                                    IsOxy36 = True
                                End If

                                ' A dco2 detail sets final oxygen and marks final support from the
                                ' classifiers of that run's own mode.
                                If GenericADO.DbStr(dr("DetailDeliveryMode")).ToLower = "dco2" Then
                                    IsOxyFinal = True
                                    Dim runModesSql As String = "select InfantO2TherapyRuns.InfantO2TherapyRunID as RunID, CodeClassifiers.CodeClassifierID FROM InfantO2TherapyRuns  LEFT JOIN CodeClassifications  ON InfantO2TherapyRuns.DeliveryMode = CodeClassifications.CodeValue LEFT JOIN CodeClassifiers  ON CodeClassifications.CodeClassifierID = CodeClassifiers.CodeClassifierID WHERE InfantO2TherapyRuns.InfantO2TherapyRunID = " & GenericADO.DbInt(dr.Item("RunID"))
                                    ' A separate table holds this lookup, because refilling dt
                                    ' here would replace the rows the outer For Each is walking.
                                    Dim dtRunModes As DataTable = Nothing
                                    ICLADO.CreateAndFillDt(runModesSql, dtRunModes, Nothing)
                                    If dtRunModes.Select("CodeClassifierID = 'VONVENT'").Count() > 0 Then
                                        VentFinal = True
                                    End If
                                    If dtRunModes.Select("CodeClassifierID = 'VONHFNC'").Count() > 0 Then
                                        HFNCFinal = True
                                    End If
                                    If dtRunModes.Select("CodeClassifierID = 'VONHFV'").Count() > 0 Then
                                        HFVFinal = True
                                    End If
                                    If dtRunModes.Select("CodeClassifierID = 'VONCPAP'").Count() > 0 Then
                                        CPAPFinal = True
                                    End If
                                    If dtRunModes.Select("CodeClassifierID = 'VONNIMV'").Count() > 0 Then
                                        NIMVFinal = True
                                    End If
                                ElseIf curServerDateTime >= DischargeWithinOneYear Then
                                    ' Otherwise, once today has reached the cutoff, a run that
                                    ' starts or ends exactly on DischargeWithinOneYear also sets
                                    ' final oxygen.
                                    If NDDateTime.DateOnly(RunStartTime) = DischargeWithinOneYear OrElse NDDateTime.DateOnly(RunEndTime) = DischargeWithinOneYear Then
                                        IsOxyFinal = True
                                    End If
                                End If

                            End If

                            'Conventional ventilation
                            If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vonvent" Then
                                VONVent = 1

                                ' A run whose start and end dates span AfterTX, during a first
                                ' admission that covers it, sets the 36-week ventilation flag.
                                If Admitted_After_36_Days AndAlso NDDateTime.DateOnly(RunStartTime) <= AfterTX AndAlso
                                    AfterTX <= NDDateTime.DateOnly(RunEndTime) Then
                                    IsVent36 = True
                                End If

                                'Total time and days on the ventilator during the first stay
                                If DischargeDates(1) = NDDateTime.NullDate OrElse NDDateTime.DateOnly(RunStartTime) < DischargeDates(1).AddDays(1) Then
                                    ' Minutes and days are added only at the first detail row of a
                                    ' run. The run must start before the day after the first
                                    ' discharge, or the first stay must still be open.
                                    If currentRunID <> prevRunID Then
                                        O2Duration = O2Duration + DateDiff(DateInterval.Minute, RunStartTime, RunEndTime)

                                        ' Days are counted unless the run starts on the date the
                                        ' previously counted run ended. A run over three dates
                                        ' adds 3, a same-day run adds 1, and counting stops once
                                        ' the total passes the days in the year.
                                        If VonOxPrevCtrDay = NDDateTime.NullDate OrElse VonOxPrevCtrDay <> NDDateTime.DateOnly(RunStartTime) Then
                                            CompDT = NDDateTime.DateOnly(RunStartTime)
                                            If Date.IsLeapYear(CompDT.Year) Then DaysInYear = 366

                                            If VonDurVentCounter <= DaysInYear Then
                                                If NDDateTime.DateOnly(RunStartTime) = NDDateTime.DateOnly(RunEndTime) Then
                                                    VonDurVentCounter += 1
                                                Else
                                                    VonDurVentCounter += GenericADO.DbInt(DateDiff(DateInterval.Day, NDDateTime.DateOnly(RunStartTime), NDDateTime.DateOnly(RunEndTime))) + 1
                                                End If

                                                VonOxPrevCtrDay = NDDateTime.DateOnly(RunEndTime)
                                            End If
                                        End If
                                        ' Set even when days were skipped, so later detail rows of
                                        ' this run add nothing. The variable is shared with the
                                        ' high-frequency block.
                                        prevRunID = currentRunID
                                    End If
                                End If
                            End If

                            'High frequency ventilation
                            If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vonhfv" Then

                                ' Same minute and day accounting as conventional ventilation,
                                ' sharing O2Duration, VonDurVentCounter, VonOxPrevCtrDay and
                                ' prevRunID.
                                VONHFV = 1

                                If Admitted_After_36_Days AndAlso NDDateTime.DateOnly(RunStartTime) <= AfterTX AndAlso
                                   AfterTX <= NDDateTime.DateOnly(RunEndTime) Then
                                    IsHFV36 = True
                                End If

                                If DischargeDates(1) = NDDateTime.NullDate OrElse NDDateTime.DateOnly(RunStartTime) < DischargeDates(1).AddDays(1) Then
                                    If currentRunID <> prevRunID Then
                                        O2Duration = O2Duration + DateDiff(DateInterval.Minute, RunStartTime, RunEndTime)

                                        If VonOxPrevCtrDay = NDDateTime.NullDate OrElse VonOxPrevCtrDay <> NDDateTime.DateOnly(RunStartTime) Then
                                            CompDT = NDDateTime.DateOnly(RunStartTime)
                                            If Date.IsLeapYear(CompDT.Year) Then DaysInYear = 366

                                            If VonDurVentCounter <= DaysInYear Then
                                                If NDDateTime.DateOnly(RunStartTime) = NDDateTime.DateOnly(RunEndTime) Then
                                                    VonDurVentCounter += 1
                                                Else
                                                    VonDurVentCounter += GenericADO.DbInt(DateDiff(DateInterval.Day, NDDateTime.DateOnly(RunStartTime), NDDateTime.DateOnly(RunEndTime))) + 1
                                                End If

                                                VonOxPrevCtrDay = NDDateTime.DateOnly(RunEndTime)
                                            End If
                                        End If
                                        prevRunID = currentRunID
                                    End If
                                End If
                            End If

                            'High flow nasal cannula
                            If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vonhfnc" AndAlso GenericADO.DbSng(dr.Item("FlowRate")) >= 1 Then
                                ' High flow cannula counts only at a flow rate of 1 or more.
                                VONHFNC = 1
                                If Admitted_After_36_Days AndAlso NDDateTime.DateOnly(RunStartTime) <= AfterTX AndAlso
                                    AfterTX <= NDDateTime.DateOnly(RunEndTime) Then
                                    IsHFNC36 = True
                                End If
                            End If

                            'Nasal intermittent mandatory ventilation
                            If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vonnimv" Then
                                VONNIMV = 1
                                ' From 2018 NIMV is tracked on its own. Before 2018 it also counts
                                ' as CPAP with its own start time, and its 36-week span sets
                                ' CPAP36 as well.
                                If VonBirthDate.Year >= 2018 Then
                                    FirstNIMVTime = EarliestFoundDate(RunStartTime, FirstNIMVTime)
                                Else
                                    VONCPAP = 1
                                    FirstCPAPTime = EarliestFoundDate(RunStartTime, FirstCPAPTime)
                                End If

                                ' CPAP or NIMV seen before any endotracheal run, and without
                                ' delivery room intubation, sets 1 if nothing has decided yet.
                                If VONETTVent <> 1 AndAlso VONDRET <> 1 AndAlso VONCPAPEstb = 9 Then
                                    VONCPAPEstb = 1
                                End If

                                If Admitted_After_36_Days AndAlso NDDateTime.DateOnly(RunStartTime) <= AfterTX AndAlso
                                    AfterTX <= NDDateTime.DateOnly(RunEndTime) Then
                                    IsNIMV36 = True
                                    If VonBirthDate.Year < 2018 Then
                                        IsCPAP36 = True
                                    End If
                                End If
                            End If

                            'Nasal CPAP
                            If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "voncpap" Then
                                VONCPAP = 1
                                FirstCPAPTime = EarliestFoundDate(RunStartTime, FirstCPAPTime)

                                If VONETTVent <> 1 AndAlso VONDRET <> 1 AndAlso VONCPAPEstb = 9 Then
                                    VONCPAPEstb = 1
                                End If

                                ' CPAP spanning AfterTX during a first admission that covers it
                                ' sets CPAP36.
                                If Admitted_After_36_Days AndAlso NDDateTime.DateOnly(RunStartTime) <= AfterTX AndAlso
                                    AfterTX <= NDDateTime.DateOnly(RunEndTime) Then
                                    IsCPAP36 = True
                                End If
                            End If

                            'Endotracheal ventilation
                            If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vonettvent" Then
                                ' Endotracheal runs decide a value that is still undecided. It
                                ' becomes 0 when no CPAP or NIMV has been seen in any form, or 1
                                ' when a CPAP or NIMV run started before this run; before 2018
                                ' only CPAP is considered.
                                VONETTVent = 1

                                If VonBirthDate.Year >= 2018 Then
                                    If VONCPAP <> 1 AndAlso VONDRCPAP <> 1 AndAlso VONNIMV <> 1 AndAlso VONDRNIMV <> 1 AndAlso VONCPAPEstb = 9 Then
                                        VONCPAPEstb = 0
                                    ElseIf VONCPAPEstb = 9 AndAlso
                                        ((VONDRCPAP <> 1 AndAlso VONCPAP = 1 AndAlso FirstCPAPTime < RunStartTime) OrElse
                                         (VONDRNIMV <> 1 AndAlso VONNIMV = 1 AndAlso FirstNIMVTime < RunStartTime)) Then
                                        VONCPAPEstb = 1
                                    End If
                                ElseIf VONCPAP <> 1 AndAlso VONDRCPAP <> 1 AndAlso VONCPAPEstb = 9 Then
                                    VONCPAPEstb = 0
                                ElseIf VONCPAP = 1 AndAlso FirstCPAPTime <> NDDateTime.NullDate AndAlso VONCPAPEstb = 9 AndAlso FirstCPAPTime < RunStartTime Then
                                    VONCPAPEstb = 1
                                End If
                            End If

                            'Nasal cannula
                            If GenericADO.DbBool(dr.Item("IsCannula")) And Not GenericADO.DbBool(dr.Item("IsCPAP")) And GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower <> "voncpap" Then
                                ' Cannula rows whose run is not CPAP set nasal cannula use, and a
                                ' flow above 2 sets the over-2 flag.
                                NCFUsed = True
                                If GenericADO.DbSng(dr.Item("FlowRate")) > 2 Then NCFGt2L = True
                                If Admitted_After_36_Days AndAlso NDDateTime.DateOnly(RunStartTime) <= AfterTX AndAlso
                                    AfterTX <= NDDateTime.DateOnly(RunEndTime) Then
                                    NCF36Used = True
                                    ' Within the 36-week span, each detail on or before AfterTX
                                    ' overwrites NCF36Gt2L, so the last such detail in row order
                                    ' decides.
                                    If GenericADO.DbDate(dr.Item("DetailDataDate")) <= AfterTX Then
                                        If GenericADO.DbSng(dr.Item("FlowRate")) > 2 Then
                                            NCF36Gt2L = True
                                        Else
                                            NCF36Gt2L = False
                                        End If
                                    End If
                                End If
                                ' A dco2 cannula detail uses the flow of the previous row, kept in
                                ' previousfdO2, rather than its own flow.
                                If GenericADO.DbStr(dr("DetailDeliveryMode")).ToLower = "dco2" Then
                                    NCFFinalUsed = True
                                    If previousfdO2 > 2 Then
                                        NCFFinalGt2L = True
                                    End If
                                End If
                                previousfdO2 = GenericADO.DbSng(dr.Item("FlowRate"))
                            Else
                                ' Any non-cannula or non-qualifying row clears the remembered
                                ' flow, so the previous-row rule looks only at an adjacent cannula
                                ' row.
                                previousfdO2 = 0
                            End If
                        End If
                    Next

                    'Ventilation time in hours, at least one hour
                    If VONVent = 1 OrElse VONHFV = 1 Then
                        ' Minutes become whole hours with a one-hour minimum. CInt rounds halves
                        ' to even, so 150 minutes gives 2 and 210 minutes gives 4.
                        If O2Duration > 0 Then
                            If O2Duration < 60 Then O2Duration = 60
                            OxyDur = CInt(O2Duration / 60)
                        End If
                    End If
                End If

                ' Cleared before the nitric oxide rows reuse these variables.
                RunStartTime = NDDateTime.NullDate
                RunEndTime = NDDateTime.NullDate

                'Inhaled nitric oxide
                If Settings.FlowsheetInUse Then
                    ' With the flowsheet, any non-revised detail with a nonzero NO order is read;
                    ' without it, runs flagged NitricOxide. Every row sets HasINO and updates the
                    ' location.
                    sql = "SELECT StartDate, StartTime, EndDate, EndTime, NOOrdered FROM InfantO2TherapyRuns"
                    sql &= " LEFT JOIN InfantO2TherapyRunDetails ON InfantO2TherapyRuns.InfantO2TherapyRunID = InfantO2TherapyRunDetails.InfantO2TherapyRunID"
                    sql &= " WHERE InfantO2TherapyRuns.OrgID = " & GenericADO.SQLStr(Settings.SiteOrgID) & " AND InfantO2TherapyRuns.PatientID = " & GenericADO.SQLInt(pt.PatientID)
                    sql &= " AND Revised = 0"
                    sql &= " AND NOOrdered IS NOT NULL AND NOOrdered <> 0"
                    sql &= " ORDER BY StartDate"
                Else
                    sql = "SELECT StartDate, StartTime, EndDate, EndTime, NitricOxide FROM InfantO2TherapyRuns"
                    sql &= " WHERE OrgID = " & GenericADO.SQLStr(Settings.SiteOrgID) & " AND PatientID = " & GenericADO.SQLInt(pt.PatientID)
                    sql &= " AND NitricOxide = 1"
                    sql &= " ORDER BY StartDate"
                End If
                ICLADO.CreateAndFillDt(sql, dt, True, Nothing)
                If dt.Rows.Count > 0 Then
                    For Each dr In dt.Rows
                        HasINO = True
                        RunStartTime = GenericADO.DbDateTimeCombine(dr.Item("StartDate"), dr.Item("StartTime"))
                        ' Blank end times are cleared on the row so DbDateTimeCombine treats the
                        ' end as missing.
                        If String.IsNullOrWhiteSpace(GenericADO.DbStr(dr.Item("EndTime"))) Then dr.Item("EndTime") = DBNull.Value 'clears any empty string for EndTime
                        RunEndTime = GenericADO.DbDateTimeCombine(dr.Item("EndDate"), dr.Item("EndTime"))
                        VONINOWhere = WhereHappened("inowg", RunStartTime, RunEndTime, VONINOWhere, DischargeDispositionCodeID(1), EverOnTrakCare)
                    Next
                End If

                'Medications
                Dim VONProbiotics, VONIndometh, VONSurfx, VONCaffeine, VONVitaminA, VONProst As Integer
                ' Medication defaults from ExtractNoForVon. Prostaglandin starts at 0 and has no
                ' classifier lookup; the other five rows must exist for the Find calls.
                sql = "SELECT CodeClassifierID, ExtractNoForVON FROM CodeClassifiers"
                sql &= " WHERE CodeClassifiers.CodeClassifierID = 'VONProbiotics' "
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONIndometh'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONSurfx'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONCaffeine'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONVitaminA'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONProst'"
                ICLADO.CreateAndFillDt(sql, dt, True, Nothing)
                field(0) = dt.Columns("CodeClassifierID")
                dt.PrimaryKey = field
                VONProbiotics = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VONProbiotics").Item("ExtractNoForVon")), 0, 9))
                VONIndometh = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VONIndometh").Item("ExtractNoForVon")), 0, 9))
                VONSurfx = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VONSurfx").Item("ExtractNoForVon")), 0, 9))
                VONCaffeine = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VONCaffeine").Item("ExtractNoForVon")), 0, 9))
                VONVitaminA = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("VONVitaminA").Item("ExtractNoForVon")), 0, 9))
                VONProst = 0

                ' Classified medications in start order; each matching classifier sets its flag to
                ' 1.
                sql = "SELECT MedicationCodeID, MedicationGivenID,  CodeClassifications.CodeClassifierID, DateStarted,"
                sql &= " TimeStarted FROM InfantMedications"
                sql &= " LEFT JOIN CodeClassifications ON InfantMedications.MedicationCodeID = CodeClassifications.CodeValue"
                sql &= " LEFT JOIN CodeClassifiers ON CodeClassifications.CodeClassifierID = CodeClassifiers.CodeClassifierID"
                sql &= " AND CodeClassifications.CodeClassifierID = CodeClassifiers.CodeClassifierID"
                sql &= " WHERE OrgID = " & GenericADO.SQLStr(Settings.SiteOrgID) & " AND PatientID = " & GenericADO.SQLInt(pt.PatientID)
                sql &= " AND CodeClassifiers.MedicationCodes = 1"
                sql &= " AND (CodeClassifiers.CodeClassifierID = 'VONProbiotics'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONIndometh'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONVitaminA'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONCaffeine'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONProst'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'VONSurfx')"
                sql &= " ORDER BY DateStarted, TimeStarted"
                ICLADO.CreateAndFillDt(sql, dt, True, Nothing)
                If dt.Rows.Count > 0 Then
                    For Each dr In dt.Rows
                        If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vonprobiotics" Then VONProbiotics = 1
                        If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vonindometh" Then VONIndometh = 1
                        If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vonsurfx" Then VONSurfx = 1
                        If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "voncaffeine" Then VONCaffeine = 1
                        'Vitamin A counts only when given intramuscularly
                        If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vonvitamina" Then
                            ' Vitamin A counts only if the same given dose has a route classified
                            ' vonintramuscular. ExecScalar is used instead of refilling dt inside
                            ' the loop, and a Nothing result means no such route.
                            Dim route As Object = ICLADO.ExecScalar("select codeclassifications.codeclassifierid " &
                                                   " from infantmedications left join codeclassifications on infantmedications.medicationrouteid  = codeclassifications.codevalue " &
                                                   " left join codeclassifiers on codeclassifications.codeclassifierid = codeclassifiers.codeclassifierid " &
                                                   " where codeclassifiers.medicationroutes = 1 and infantmedications.orgid = " & GenericADO.SQLStr(Settings.SiteOrgID) &
                                                   " and infantmedications.medicationgivenid = " & GenericADO.DbInt(dr("medicationgivenid")) &
                                                    " and codeclassifiers.codeclassifierid = 'vonintramuscular' ", Nothing, False)
                            If Not route Is Nothing Then VONVitaminA = 1
                        End If
                        If GenericADO.DbStr(dr.Item("CodeClassifierID")).ToLower = "vonprost" Then VONProst = 1
                    Next
                End If

                ' Probiotics not found among medications are looked up in feeds whose formula is
                ' classified VONProbiotics; any row gives 1.
                If VONProbiotics <> 1 Then

                    If Settings.FlowsheetInUse Then
                        sql = "SELECT DietID, CodeClassifications.CodeClassifierID FROM ListIntakes"
                        sql &= " LEFT JOIN CodeClassifications ON ListIntakes.DietID = CodeClassifications.CodeValue"
                        sql &= " LEFT JOIN CodeClassifiers ON CodeClassifications.CodeClassifierID = CodeClassifiers.CodeClassifierID"
                        sql &= " AND CodeClassifications.CodeClassifierID = CodeClassifiers.CodeClassifierID"
                        sql &= " WHERE OrgID = " & GenericADO.SQLStr(Settings.SiteOrgID) & " AND PatientID = " & GenericADO.SQLInt(pt.PatientID)
                        sql &= " AND Revised = 0"
                        sql &= " AND CodeClassifiers.Formulas = 1"
                        sql &= " AND (CodeClassifiers.CodeClassifierID = 'VONProbiotics')"
                    Else
                        'Search FluidNutrition for Formula
                        sql = "SELECT FormulaID, CodeClassifications.CodeClassifierID FROM FluidNutrition"
                        sql &= " LEFT JOIN CodeClassifications ON FluidNutrition.FormulaID = CodeClassifications.CodeValue"
                        sql &= " LEFT JOIN CodeClassifiers ON CodeClassifications.CodeClassifierID = CodeClassifiers.CodeClassifierID"
                        sql &= " AND CodeClassifications.CodeClassifierID = CodeClassifiers.CodeClassifierID"
                        sql &= " WHERE OrgID = " & GenericADO.SQLStr(Settings.SiteOrgID) & " AND PatientID = " & GenericADO.SQLInt(pt.PatientID)
                        sql &= " AND CodeClassifiers.Formulas = 1"
                        sql &= " AND (CodeClassifiers.CodeClassifierID = 'VONProbiotics')"
                    End If

                    ICLADO.CreateAndFillDt(sql, dt, True, Nothing)
                    If dt.Rows.Count > 0 Then VONProbiotics = 1
                End If

                'Procedures
                Dim SurgeryCodes() As String = {"", "", "", "", "", "", "", "", "", "", ""}
                ' Slots 1 to 10 hold surgery codes and their locations. Slot 0 is unused because
                ' the index is incremented before each store.
                Dim SurgeryCodeWhere() As Integer = {7, 7, 7, 7, 7, 7, 7, 7, 7, 7, 7}
                ' Set by cooling procedures started during the first stay, or during a second
                ' admission of a transport type.
                Dim CoolHead As Boolean = False
                Dim CoolBody As Boolean = False
                Dim IndexOfProcedures As Integer = 0

                Dim VONROPSurg, VONNECSurg, VONOSurg, VONEyeExam, VONUSound1 As Integer
                ' Procedure flag defaults; the five listed classifier rows must exist for the Find
                ' calls.
                sql = "SELECT CodeClassifierID, ExtractNoForVON FROM CodeClassifiers"
                sql &= " WHERE CodeClassifiers.CodeClassifierID = 'vonropsurg' "
                sql &= " OR CodeClassifiers.CodeClassifierID = 'vonnecsurg'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'vonosurg'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'voneyex'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'vonusound1'"
                ICLADO.CreateAndFillDt(sql, dt, True, Nothing)
                field(0) = dt.Columns("CodeClassifierID")
                dt.PrimaryKey = field

                VONROPSurg = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("vonropsurg").Item("ExtractNoForVon")), 0, 9))
                VONNECSurg = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("vonnecsurg").Item("ExtractNoForVon")), 0, 9))
                VONOSurg = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("vonosurg").Item("ExtractNoForVon")), 0, 9))
                VONEyeExam = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("voneyex").Item("ExtractNoForVon")), 0, 9))
                VONUSound1 = GenericADO.DbInt(IIf(GenericADO.DbBool(dt.Rows.Find("vonusound1").Item("ExtractNoForVon")), 0, 9))

                ' Procedures in start order, each classifier handled on its own. Start and end
                ' combine date and time for WhereHappened.
                sql = "SELECT ProcedureCodes.ProcedureCodeID, CodeClassifications.CodeClassifierID, DateStarted, TimeStarted, "
                sql &= "DateEnded, TimeEnded, VONSurgeryCode FROM ListInfantProcedures"
                sql &= " LEFT JOIN ProcedureCodes ON ListInfantProcedures.ProcedureCodeID = ProcedureCodes.ProcedureCodeID"
                sql &= " LEFT JOIN CodeClassifications ON ListInfantProcedures.ProcedureCodeID = CodeClassifications.CodeValue"
                sql &= " LEFT JOIN CodeClassifiers ON CodeClassifications.CodeClassifierID = CodeClassifiers.CodeClassifierID"
                sql &= " AND CodeClassifications.CodeClassifierID = CodeClassifiers.CodeClassifierID"
                sql &= " WHERE OrgID = " & GenericADO.SQLStr(Settings.SiteOrgID) & " AND PatientID = " & GenericADO.SQLInt(pt.PatientID)
                sql &= " AND CodeClassifiers.ProcedureCodes = 1"
                sql &= " AND (CodeClassifiers.CodeClassifierID = 'vonropsurg'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'vonsrglig'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'vonnecsurg'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'vonosurg'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'vonecmop'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'voneyex'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'vonusound1'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'voncoolmethhead'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'voncoolmethbody'"
                sql &= " OR CodeClassifiers.CodeClassifierID = 'vonsurfx')"
                sql &= " ORDER BY DateStarted, TimeStarted"
                ICLADO.CreateAndFillDt(sql, dt, True, Nothing)
                If dt.Rows.Count > 0 Then
                    For Each dr In dt.Rows
                        RunStartTime = GenericADO.DbDateTimeCombine(dr.Item("DateStarted"), dr.Item("TimeStarted"))
                        RunEndTime = GenericADO.DbDateTimeCombine(dr.Item("DateEnded"), dr.Item("TimeEnded"))

                        If GenericADO.DbStr(dr("CodeClassifierID")).ToLower = "vonropsurg" Then
                            VONROPSurg = 1
                            VONROPSurgWhere = WhereHappened("ropsurgwd", RunStartTime, RunEndTime, VONROPSurgWhere, DischargeDispositionCodeID(1), EverOnTrakCare)
                        End If

                        'Surgeries, up to ten codes with their location
                        If GenericADO.DbStr(dr("CodeClassifierID")).ToLower = "vonnecsurg" OrElse GenericADO.DbStr(dr("CodeClassifierID")).ToLower = "vonosurg" Then
                            If GenericADO.DbStr(dr("CodeClassifierID")).ToLower = "vonnecsurg" Then
                                VONNECSurg = 1
                            Else
                                VONOSurg = 1
                            End If
                            ' Up to ten NEC or other surgeries are stored with a location. A
                            ' missing VON code is stored as 99, and the eleventh surgery onward is
                            ' not stored.
                            If IndexOfProcedures < 10 Then
                                If Not (IsDBNull(dr.Item("VONSurgeryCode")) Or GenericADO.DbStr(dr.Item("VONSurgeryCode")) = "") Then
                                    Dim surgCode As String = GenericADO.DbStr(dr.Item("VONSurgeryCode"))
                                    IndexOfProcedures += 1
                                    SurgeryCodes(IndexOfProcedures) = surgCode
                                    SurgeryCodeWhere(IndexOfProcedures) = WhereHappened("srgloc" & IndexOfProcedures, RunStartTime, RunEndTime, SurgeryCodeWhere(IndexOfProcedures), DischargeDispositionCodeID(1), EverOnTrakCare)
                                Else
                                    IndexOfProcedures += 1
                                    SurgeryCodes(IndexOfProcedures) = "99" ' Unknown
                                    SurgeryCodeWhere(IndexOfProcedures) = WhereHappened("srgloc" & IndexOfProcedures, RunStartTime, RunEndTime, SurgeryCodeWhere(IndexOfProcedures), DischargeDispositionCodeID(1), EverOnTrakCare)
                                End If
                            End If
                        End If
                        If GenericADO.DbStr(dr("CodeClassifierID")).ToLower = "voneyex" Then
                            VONEyeExam = 1
                        End If

                        ' An ultrasound procedure counts only when started by the day-28
                        ' milestone.
                        If GenericADO.DbStr(dr("CodeClassifierID")).ToLower = "vonusound1" AndAlso NDDateTime.DateOnly(RunStartTime) <= AdmittedAfterTwentyEightDays Then VONUSound1 = 1

                        If GenericADO.DbStr(dr("CodeClassifierID")).ToLower = "voncoolmethhead" Then
                            ' With an open first stay, the start must be on or after admission and
                            ' not after today. With a closed one, the start must fall within the
                            ' first stay, or on or after the second admission when its type is
                            ' atrnsprt, ctrnsprt or srvctrns.
                            If DischargeDates(1) = NDDateTime.NullDate Then
                                If NDDateTime.DateOnly(RunStartTime) >= AdmissionDates(1) AndAlso NDDateTime.DateOnly(RunStartTime) <= curServerDateTime Then
                                    CoolHead = True
                                End If
                            ElseIf (NDDateTime.DateOnly(RunStartTime) >= AdmissionDates(1) AndAlso NDDateTime.DateOnly(RunStartTime) < DischargeDates(1).AddDays(1)) OrElse
                                (TotalNumberOfAdmissions > 1 AndAlso NDDateTime.DateOnly(RunStartTime) >= AdmissionDates(2) AndAlso (AdmissionTypeCodeID(2).ToLower = "atrnsprt" OrElse AdmissionTypeCodeID(2).ToLower = "ctrnsprt" OrElse AdmissionTypeCodeID(2).ToLower = "srvctrns")) Then
                                CoolHead = True
                            End If
                        End If

                        If GenericADO.DbStr(dr("CodeClassifierID")).ToLower = "voncoolmethbody" Then
                            If DischargeDates(1) = NDDateTime.NullDate Then
                                If NDDateTime.DateOnly(RunStartTime) >= AdmissionDates(1) AndAlso NDDateTime.DateOnly(RunStartTime) <= curServerDateTime Then
                                    CoolBody = True
                                End If
                            ElseIf (NDDateTime.DateOnly(RunStartTime) >= AdmissionDates(1) AndAlso NDDateTime.DateOnly(RunStartTime) < DischargeDates(1).AddDays(1)) OrElse
                                (TotalNumberOfAdmissions > 1 AndAlso NDDateTime.DateOnly(RunStartTime) >= AdmissionDates(2) AndAlso (AdmissionTypeCodeID(2).ToLower = "atrnsprt" OrElse AdmissionTypeCodeID(2).ToLower = "ctrnsprt" OrElse AdmissionTypeCodeID(2).ToLower = "srvctrns")) Then
                                CoolBody = True
                            End If
                        End If

                        ' ECMO counts only when started between the first admission and LastDOA
                        ' inclusive.
                        If GenericADO.DbStr(dr("CodeClassifierID")).ToLower = "vonecmop" AndAlso NDDateTime.DateOnly(RunStartTime) >= AdmissionDates(1) AndAlso NDDateTime.DateOnly(RunStartTime) < LastDOA.AddDays(1) Then
                            VONECMOP = 1
                        End If

                        If GenericADO.DbStr(dr("CodeClassifierID")).ToLower = "vonsurfx" Then
                            VONSurfx = 1
                        End If

                    Next
                End If

                ' Delivery room surfactant also marks surfactant as given.
                If VONDRSurf = 1 And Not VONSurfx = 1 Then
                    VONSurfx = 1
                End If

                'Head ultrasound and CT scans
                Dim UltrasoundGrade As Integer = 7
                ' VONUGrade1 is the highest grade by day 28, with 0 meaning none.
                ' EarliestGradeDate is the earliest graded scan or diagnosis. PIHWFO stays 7
                ' unless a grade is found.
                Dim VONUGrade1 As Integer = 0
                Dim EarliestGradeDate As Date = Date.MaxValue
                Dim VONPIHWFO As Integer = 7

                ' Head ultrasounds and CT scans read as one list. An ultrasound's PVL is true when
                ' either side has a result other than blank or No PVL.
                sql = "SELECT DataDate, DataTime, LeftResult, RightResult, "
                sql &= "CAST(CASE WHEN (LeftSidePVLResult <> ' ' AND LeftSidePVLResult <> 'No PVL') "
                sql &= "OR (RightSidePVLResult <> ' ' AND RightSidePVLResult <> 'No PVL') THEN 1 ELSE 0 END AS BIT) AS PVL "
                sql &= "FROM HeadUltrasound"
                sql &= " WHERE OrgID = " & GenericADO.SQLStr(Settings.SiteOrgID) & " AND PatientID = " & GenericADO.SQLInt(pt.PatientID)
                sql &= " UNION "
                sql &= "SELECT DataDate, DataTime, LeftResult, RightResult, PVL "
                sql &= "FROM CTScans"
                sql &= " WHERE OrgID = " & GenericADO.SQLStr(Settings.SiteOrgID) & " AND PatientID = " & GenericADO.SQLInt(pt.PatientID)
                sql &= " ORDER BY DataDate"
                ICLADO.CreateAndFillDt(sql, dt, True, Nothing)
                If dt.Rows.Count > 0 Then
                    For Each dr In dt.Rows
                        ' Any scan dated by the day-28 milestone sets USound1 to 1.
                        If GenericADO.DbDate(dr.Item("DataDate")) <= AdmittedAfterTwentyEightDays AndAlso AdmittedAfterTwentyEightDays > NDDateTime.NullDate Then
                            VONUSound1 = 1
                        End If

                        ' Each side's result text maps grade i to iv onto 1 to 4, and other text
                        ' onto 0. Only scans dated by day 28 count.
                        If Not GenericADO.DbStr(dr.Item("LeftResult")) = "" AndAlso GenericADO.DbDate(dr.Item("DataDate")) <= AdmittedAfterTwentyEightDays Then
                            Select Case GenericADO.DbStr(dr.Item("LeftResult")).ToLower
                                Case "grade i" : UltrasoundGrade = 1
                                Case "grade ii" : UltrasoundGrade = 2
                                Case "grade iii" : UltrasoundGrade = 3
                                Case "grade iv" : UltrasoundGrade = 4
                                Case Else : UltrasoundGrade = 0
                            End Select
                            VONUGrade1 = Math.Max(VONUGrade1, UltrasoundGrade)

                            If UltrasoundGrade <> 0 Then
                                EarliestGradeDate = EarliestFoundDate(GenericADO.DbDateTimeCombine(dr.Item("DataDate"), dr.Item("DataTime")), EarliestGradeDate)
                            End If
                        End If
                        If Not GenericADO.DbStr(dr.Item("RightResult")) = "" AndAlso GenericADO.DbDate(dr.Item("DataDate")) <= AdmittedAfterTwentyEightDays Then
                            Select Case GenericADO.DbStr(dr.Item("RightResult")).ToLower
                                Case "grade i" : UltrasoundGrade = 1
                                Case "grade ii" : UltrasoundGrade = 2
                                Case "grade iii" : UltrasoundGrade = 3
                                Case "grade iv" : UltrasoundGrade = 4
                                Case Else : UltrasoundGrade = 0
                            End Select
                            VONUGrade1 = Math.Max(VONUGrade1, UltrasoundGrade)

                            If UltrasoundGrade <> 0 Then
                                EarliestGradeDate = EarliestFoundDate(GenericADO.DbDateTimeCombine(dr.Item("DataDate"), dr.Item("DataTime")), EarliestGradeDate)
                            End If
                        End If

                        ' A PVL scan at any date raises PVL.
                        If VONPVL <> 1 AndAlso GenericADO.DbBool(dr.Item("PVL")) Then
                            VONPVL = 1
                        End If
                    Next
                End If

                ' Grade diagnoses are read only if an ultrasound was recorded. They can raise the
                ' grade and move the earliest graded date.
                If VONUSound1 = 1 Then
                    sql = "SELECT ListInfantProblems.ProblemCodeID, DateIdentified, TimeIdentified, "
                    sql &= "CodeClassifications.CodeClassifierID "
                    sql &= " FROM ListInfantProblems"
                    sql &= " LEFT JOIN ProblemCodes ON ListInfantProblems.ProblemCodeID = ProblemCodes.ProblemCodeID"
                    sql &= " LEFT JOIN CodeClassifications ON ListInfantProblems.ProblemCodeID = CodeClassifications.CodeValue"
                    sql &= " LEFT JOIN CodeClassifiers ON CodeClassifications.CodeClassifierID = CodeClassifiers.CodeClassifierID"
                    sql &= " AND CodeClassifications.CodeClassifierID = CodeClassifiers.CodeClassifierID"
                    sql &= " WHERE OrgID = " & GenericADO.SQLStr(Settings.SiteOrgID) & " AND PatientID = " & GenericADO.SQLInt(pt.PatientID)
                    sql &= " AND (DiagnosisStatusCodeID <> 'EntryErr' AND DiagnosisStatusCodeID <> 'Incorect')"
                    sql &= " AND (CodeClassifiers.CodeClassifierID = 'VONPIHGRADEONE'"
                    sql &= " OR CodeClassifiers.CodeClassifierID = 'VONPIHGRADETWO'"
                    sql &= " OR CodeClassifiers.CodeClassifierID = 'VONPIHGRADETHREE'"
                    sql &= " OR CodeClassifiers.CodeClassifierID = 'VONPIHGRADEFOUR')"
                    sql &= " ORDER BY DateIdentified, TimeIdentified"
                    ICLADO.CreateAndFillDt(sql, dt, True, Nothing)
                    If dt.Rows.Count > 0 Then
                        For Each dr In dt.Rows
                            DiagnosisIdentified = GenericADO.DbDateTimeCombine(dr.Item("DateIdentified"), dr.Item("TimeIdentified"))

                            If GenericADO.DbDate(dr.Item("DateIdentified")) <= AdmittedAfterTwentyEightDays Then
                                Select Case GenericADO.DbStr(dr("CodeClassifierID")).ToLower
                                    Case "vonpihgradeone" : UltrasoundGrade = 1
                                    Case "vonpihgradetwo" : UltrasoundGrade = 2
                                    Case "vonpihgradethree" : UltrasoundGrade = 3
                                    Case "vonpihgradefour" : UltrasoundGrade = 4
                                    Case Else : UltrasoundGrade = 0
                                End Select
                                VONUGrade1 = Math.Max(VONUGrade1, UltrasoundGrade)

                                If UltrasoundGrade <> 0 Then
                                    EarliestGradeDate = EarliestFoundDate(DiagnosisIdentified, EarliestGradeDate)
                                End If
                            End If
                        Next
                    End If
                    ' The location is computed once, from the earliest graded date with no end
                    ' date and a starting value of 0.
                    If VONUGrade1 <> 0 Then VONPIHWFO = WhereHappened("pihwfo", EarliestGradeDate, NDDateTime.NullDate, 0, DischargeDispositionCodeID(1), EverOnTrakCare)
                End If

                'Eye exams, highest ROP stage
                Dim EyeStage As Integer = 7
                ' Highest retinopathy stage over both eyes of every exam; any exam row sets EYEX
                ' to 1.
                Dim VONIStage As Integer = 0
                sql = "SELECT DataDate, LeftStage, RightStage"
                sql &= " FROM EyeExam"
                sql &= " WHERE OrgID = " & GenericADO.SQLStr(Settings.SiteOrgID) & " AND PatientID = " & GenericADO.SQLInt(pt.PatientID)
                ICLADO.CreateAndFillDt(sql, dt, True, Nothing)
                If dt.Rows.Count > 0 Then
                    VONEyeExam = 1
                    For Each dr In dt.Rows
                        If Not GenericADO.DbStr(dr.Item("LeftStage")) = "" Then
                            Select Case GenericADO.DbStr(dr.Item("LeftStage")).ToLower
                                ' Text outside these cases leaves EyeStage at its previous value,
                                ' which starts at 7.
                                Case "0", "normal", "immature" : EyeStage = 0
                                Case "i" : EyeStage = 1
                                Case "ii" : EyeStage = 2
                                Case "iii" : EyeStage = 3
                                Case "iv" : EyeStage = 4
                                Case "v" : EyeStage = 5
                            End Select
                            VONIStage = Math.Max(VONIStage, EyeStage)
                        End If
                        If Not GenericADO.DbStr(dr.Item("RightStage")) = "" Then
                            Select Case GenericADO.DbStr(dr.Item("RightStage")).ToLower
                                Case "0", "normal", "immature" : EyeStage = 0
                                Case "i" : EyeStage = 1
                                Case "ii" : EyeStage = 2
                                Case "iii" : EyeStage = 3
                                Case "iv" : EyeStage = 4
                                Case "v" : EyeStage = 5
                            End Select
                            VONIStage = Math.Max(VONIStage, EyeStage)
                        End If
                    Next
                End If
                ' When configured, classified stage diagnoses can also raise the stage. EyeStage
                ' is set to 9 before the loop so that rows with no matching stage are skipped.
                If VONEyeExam = 1 AndAlso Settings.SearchForROPInDiags Then
                    sql = "SELECT ProblemCodeID, DateIdentified, CodeClassifications.CodeClassifierID, ListInfantProblems.Description"
                    sql &= " FROM ListInfantProblems"
                    sql &= " LEFT JOIN CodeClassifications ON ListInfantProblems.ProblemCodeID = CodeClassifications.CodeValue"
                    sql &= " LEFT JOIN CodeClassifiers ON CodeClassifications.CodeClassifierID = CodeClassifiers.CodeClassifierID"
                    sql &= " AND CodeClassifications.CodeClassifierID = CodeClassifiers.CodeClassifierID"
                    sql &= " WHERE OrgID = " & GenericADO.SQLStr(Settings.SiteOrgID) & " AND PatientID = " & GenericADO.SQLInt(pt.PatientID)
                    sql &= " AND CodeClassifiers.ProblemCodes = 1"
                    sql &= " AND (DiagnosisStatusCodeID <> 'EntryErr' AND DiagnosisStatusCodeID <> 'Incorect')"
                    sql &= " AND (CodeClassifiers.CodeClassifierID = 'VONISTAGEONE'"
                    sql &= " OR CodeClassifiers.CodeClassifierID = 'VONISTAGETWO'"
                    sql &= " OR CodeClassifiers.CodeClassifierID = 'VONISTAGETHREE'"
                    sql &= " OR CodeClassifiers.CodeClassifierID = 'VONISTAGEFOUR'"
                    sql &= " OR CodeClassifiers.CodeClassifierID = 'VONISTAGEFIVE')"
                    ICLADO.CreateAndFillDt(sql, dt, True, Nothing)
                    If dt.Rows.Count > 0 Then
                        EyeStage = 9
                        For Each dr In dt.Rows
                            Select Case GenericADO.DbStr(dr("CodeClassifierID")).ToLower
                                Case "vonistageone" : EyeStage = 1
                                Case "vonistagetwo" : EyeStage = 2
                                Case "vonistagethree" : EyeStage = 3
                                Case "vonistagefour" : EyeStage = 4
                                Case "vonistagefive" : EyeStage = 5
                            End Select

                            If EyeStage <> 9 Then
                                VONIStage = Math.Max(VONIStage, EyeStage)
                            End If
                        Next
                    End If
                End If

                'Final disposition
                DischCode = GetDischargeIndexForDisposition(DischargeDispositionCodeID(1), DischargeDates(1))

                ' A disposition index of 0 becomes 5 only when today equals the one-year cutoff
                ' exactly.
                If DischCode = 0 AndAlso curServerDateTime = DischargeWithinOneYear Then DischCode = 5 ' still in hospital

                EvtOfDisp = 0

                ' A first disposition of 2 with a later admission gives F2Disp 4.
                If DischCode = 2 And TotalNumberOfAdmissions > 1 Then
                    EvtOfDisp = 4
                End If

                EvtOf3 = NDDateTime.NullDate
                EvtOfDispWeight = 0
                F3DispCode = 0

                'Disposition after the transfer, when the patient came back to this facility
                If DischCode = 2 AndAlso TotalNumberOfAdmissions > 1 AndAlso AdmissionDates(2) <= DischargeWithinOneYear Then
                    ' With a second admission by the cutoff, its discharge date, weight and
                    ' disposition feed DFD, F3Wgt and F3Disp. A 0 becomes 5 once today reaches the
                    ' cutoff.
                    EvtOf3 = DischargeDates(2)
                    EvtOfDispWeight = DischargeWeight(2)
                    F3DispCode = GetDischargeIndexForDisposition(DischargeDispositionCodeID(2), DischargeDates(2))
                    If F3DispCode = 0 AndAlso curServerDateTime >= DischargeWithinOneYear Then
                        F3DispCode = 5
                    End If ' still in hospital
                End If

                'Ultimate disposition after several transfers
                VoNAfterDischarge = NDDateTime.NullDate
                VoNAf = 0
                ' With more than two admissions, the last kept one gives the ultimate disposition
                ' and its date. Here a 0 becomes 5 only when today equals the cutoff.
                If TotalNumberOfAdmissions > 2 AndAlso AdmissionDates(2) <= DischargeWithinOneYear Then
                    VoNAfterDischarge = DischargeDates(TotalNumberOfAdmissions)
                    VoNAf = GetDischargeIndexForDisposition(DischargeDispositionCodeID(TotalNumberOfAdmissions), DischargeDates(TotalNumberOfAdmissions))
                    If VoNAf = 0 AndAlso curServerDateTime = DischargeWithinOneYear Then
                        VoNAf = 5
                    End If ' still in hospital
                End If

                ' Cleared before the output phase, which passes them to InsertField with each
                ' field.
                val2 = ""
                val1 = ""
                val3 = ""

                ' Output phase: all fields go through InsertField in the order below.
                InsertField("HospNo", GenericADO.SQLInt(Settings.CenterNumber), val2)

                ' Hospital holds the first name and Patient the last name; empty names are not
                ' written.
                If Hospital <> "" Then InsertField("PatientFirstName", Hospital, val2)

                If Patient <> "" Then InsertField("PatientLastName", Patient, val2)

                If Mother_First_Name <> "" Then InsertField("MotherFirstName", Mother_First_Name, val2)

                If Mother_Last_Name <> "" Then InsertField("MotherLastName", Mother_Last_Name, val2)

                InsertField("MedicalRecordNumber", GenericADO.SQLStr(patientMRN), val2)

                If VonBirthDate <> NDDateTime.NullDate Then
                    InsertField("DOB", GenericADO.SQLDate(VonBirthDate, True), val2)
                End If

                ' Birth weight is written as an integer, whatever its value.
                InsertField("BWgt", GenericADO.SQLInt(BWeight), val1)

                'Weeks or days outside the range allowed by VON are not extracted
                If GABirth >= 16 AndAlso GABirth <= 46 Then
                    ' Weeks from 16 to 46 are written with days 0 to 6, or with days 99. Weeks
                    ' outside that range write 99 and no days field.
                    InsertField("GAWeeks", GenericADO.SQLInt(GABirth), val1)
                    If GADaysAdd >= 0 AndAlso GADaysAdd <= 6 Then
                        InsertField("GADays", GenericADO.SQLInt(GADaysAdd), val1)
                    Else
                        InsertField("GADays", GenericADO.SQLInt(99), val1)
                    End If
                Else
                    InsertField("GAWeeks", GenericADO.SQLInt(99), val1)
                End If

                ' Written as 0 for every patient.
                InsertField("DelDie", GenericADO.SQLInt(0), val1)

                ' Inborn patients get Locate 0 and DOA set to SevenDayRestrictionDate; outborn
                ' patients get Locate 1 and the first admission date.
                If EverOnTrakCare Then
                    InsertField("Locate", GenericADO.SQLInt(0), val1)
                    InsertField("DOA", GenericADO.SQLDate(SevenDayRestrictionDate, True), val2)
                Else
                    InsertField("Locate", GenericADO.SQLInt(1), val1)
                    InsertField("DOA", GenericADO.SQLDate(AdmissionDates(1), True), val2)
                End If
                InsertField("OutB_CTR", GenericADO.SQLInt(VONHospNoNo), val1)

                ' Before VODate2006 the head circumference is written as 777.7. A positive value
                ' is formatted with one decimal, and a missing one is written as 999.9.
                If VonBirthDate < VODate2006 Then
                    InsertField("BHeadCir", GenericADO.SQLSng(777.7), val1)
                ElseIf BHeadCir > 0 Then
                    InsertField("BHeadCir", BHeadCir.ToString("###.0"), val1)
                Else
                    InsertField("BHeadCir", GenericADO.SQLSng(999.9), val1)
                End If
                ' Hispanic, race, prenatal care and steroid values go out as computed above.
                InsertField("Hisp", GenericADO.SQLInt(VONHisp), val1)
                InsertField("MatRace", GenericADO.SQLInt(iRaceCode), val1)
                InsertField("PCare", GenericADO.SQLInt(PCare), val1)
                InsertField("Aster", GenericADO.SQLInt(VONAster), val1)

                Select Case Coded_Delivery_Method.ToLower()
                    Case "v" : InsertField("VagDel", GenericADO.SQLInt(1), val1) ' vaginal
                    Case "c", "e" : InsertField("VagDel", GenericADO.SQLInt(0), val1) ' c-sect or elective c-sect
                    Case Else : InsertField("VagDel", GenericADO.SQLInt(9), val1) ' unknown
                End Select

                Select Case BirthSex.ToLower()
                    Case "m" : InsertField("Sex", GenericADO.SQLInt(1), val1) ' male
                    Case "f" : InsertField("Sex", GenericADO.SQLInt(0), val1) ' female
                    Case Else : InsertField("Sex", GenericADO.SQLInt(9), val1) ' unknown
                End Select

                ' Chorioamnionitis and hypertension are written as 7 before VODate2008.
                If VonBirthDate < VODate2008 Then
                    InsertField("Chorio", GenericADO.SQLInt(7), val1)
                    InsertField("MHypertens", GenericADO.SQLInt(7), val1)
                Else
                    InsertField("Chorio", GenericADO.SQLInt(VONChorio), val1)
                    InsertField("MHypertens", GenericADO.SQLInt(VONMHypertens), val1)
                End If

                ' The recoded birth count, Apgar scores and delivery room flags follow.
                InsertField("Mult", GenericADO.SQLInt(MultBirth), val1)
                InsertField("NBirths", GenericADO.SQLInt(TotalAtBirth), val1)
                InsertField("Ap1", GenericADO.SQLInt(Ap1), val1)
                InsertField("Ap5", GenericADO.SQLInt(Ap5), val1)
                InsertField("DROx", GenericADO.SQLInt(VONDROx), val1)
                InsertField("DRBm", GenericADO.SQLInt(VONDRBM), val1)
                InsertField("DREt", GenericADO.SQLInt(VONDRET), val1)
                InsertField("DREp", GenericADO.SQLInt(VONDREP), val1)
                InsertField("DRCc", GenericADO.SQLInt(VONDRCC), val1)
                InsertField("DRCPAP", GenericADO.SQLInt(VONDRCPAP), val1)

                ' Temperature is written as 7 and 777.7 before VODate2006. A reading within an
                ' hour of admission writes ATempM 1 and a Celsius value, a later reading writes 0
                ' and 777.7, and no reading writes 9 and 999.9.
                If VonBirthDate < VODate2006 Then
                    InsertField("ATempM", GenericADO.SQLInt(7), val1)
                    InsertField("ATemp", GenericADO.SQLSng(777.7), val1)
                ElseIf VonTemp > 0.0 Then
                    If VON_ISC Then
                        InsertField("ATempM", GenericADO.SQLInt(1), val1)
                        If Settings.TempsInFarenheit Then
                            If VonTemp >= 70 AndAlso VonTemp <= 110 Then
                                ' Fahrenheit readings from 70 to 110 are converted, so 98.6 gives
                                ' 37.0. A value outside that range, or a Celsius value outside 20
                                ' to 45, writes ATempM 1 with no ATemp.
                                InsertField("ATemp", ((VonTemp - 32) / 9 * 5).ToString("###.0"), val1)
                            End If
                        Else
                            If VonTemp >= 20 AndAlso VonTemp <= 45 Then
                                InsertField("ATemp", VonTemp.ToString("###.0"), val1)
                            End If
                        End If
                    Else
                        InsertField("ATempM", GenericADO.SQLInt(0), val1)
                        InsertField("ATemp", GenericADO.SQLSng(777.7), val1)
                    End If
                Else
                    InsertField("ATempM", GenericADO.SQLInt(9), val1)
                    InsertField("ATemp", GenericADO.SQLSng(999.9), val1)
                End If

                ' Early sepsis forces 1; otherwise the classifier default of 0 or 9 is written.
                If EarlySepsisFound Then
                    InsertField("EBSeps", GenericADO.SQLInt(1), val1)
                Else
                    InsertField("EBSeps", GenericADO.SQLInt(VONEBSEPS), val1)
                End If

                ' NewOx28 is 7 when no admission covers day 28, otherwise 1 or 0.
                If Not foundDischargeUnsplitDateSpan Then
                    InsertField("NewOx28", GenericADO.SQLInt(7), val1) ' not applicable
                ElseIf IsOxy28 Then
                    InsertField("NewOx28", GenericADO.SQLInt(1), val1)
                Else
                    InsertField("NewOx28", GenericADO.SQLInt(0), val1)
                End If

                InsertField("USound1", GenericADO.SQLInt(VONUSound1), val1)

                ' USound1 is 0, 1 or 9. A 0 gives 7s, a 1 gives the grade and, from VODate2009
                ' with a grade, the location, and a 9 gives 9s.
                If VONUSound1 = 0 Then
                    InsertField("UGrade1", GenericADO.SQLInt(7), val1)
                    InsertField("PIHWFO", GenericADO.SQLInt(7), val1)
                ElseIf VONUSound1 = 1 Then
                    InsertField("UGrade1", GenericADO.SQLInt(VONUGrade1), val1)
                    If VONUGrade1 > 0 Then
                        If VonBirthDate < VODate2009 Then
                            InsertField("PIHWFO", GenericADO.SQLInt(7), val1)
                        Else
                            InsertField("PIHWFO", GenericADO.SQLInt(VONPIHWFO), val1)
                        End If
                    Else
                        InsertField("PIHWFO", GenericADO.SQLInt(7), val1)
                    End If
                Else
                    InsertField("UGrade1", GenericADO.SQLInt(9), val1)
                    InsertField("PIHWFO", GenericADO.SQLInt(9), val1)
                End If
                If Died_Within_12_Hours Then
                    InsertField("Die12", GenericADO.SQLInt(1), val1)
                Else
                    InsertField("Die12", GenericADO.SQLInt(0), val1)
                End If

                ' Magnesium sulfate is written as 7 before VODate2012.
                If VonBirthDate < VODate2012 Then
                    InsertField("AmagSulf", GenericADO.SQLInt(7), val1)
                Else
                    InsertField("AmagSulf", GenericADO.SQLInt(VONAmagnSulf), val1)
                End If

                ' Support flags are 1 when seen and otherwise keep their 0 or 9 defaults; oxygen
                ' is only 0 or 1.
                InsertField("Oxy", GenericADO.SQLInt(VONOxy), val1)
                InsertField("Vent", GenericADO.SQLInt(VONVent), val1)
                InsertField("HFV", GenericADO.SQLInt(VONHFV), val1)
                InsertField("HFNC", GenericADO.SQLInt(VONHFNC), val1)
                InsertField("NIMV", GenericADO.SQLInt(VONNIMV), val1)
                InsertField("CPAP", GenericADO.SQLInt(VONCPAP), val1)

                'CPAP established field, removed from the 2022 form
                If VonBirthDate < VODate2022 Then
                    ' Before VODate2018 only CPAP is weighed. No CPAP at all gives 7, unknown with
                    ' no CPAP gives 9, and any CPAP gives the decided value, which can still be 9.
                    If VonBirthDate < VODate2018 Then
                        If VONDRCPAP = 0 AndAlso VONCPAP = 0 Then
                            InsertField("CPAPES", GenericADO.SQLInt(7), val1)
                        ElseIf (VONDRCPAP = 9 AndAlso VONCPAP <> 1) OrElse (VONDRCPAP = 0 AndAlso VONCPAP = 9) Then
                            InsertField("CPAPES", GenericADO.SQLInt(9), val1)
                        ElseIf VONDRCPAP = 1 OrElse VONCPAP = 1 Then
                            InsertField("CPAPES", GenericADO.SQLInt(VONCPAPEstb), val1)
                        End If
                    Else
                        ' From VODate2018 the delivery room and later CPAP and NIMV values are all
                        ' weighed by the same rule.
                        If (VONDRCPAP = 0 AndAlso VONDRNIMV = 0) And VONCPAP = 0 And VONNIMV = 0 Then
                            InsertField("CPAPES", GenericADO.SQLInt(7), val1)
                        ElseIf (VONDRCPAP = 9 AndAlso VONDRNIMV <> 1 AndAlso VONCPAP <> 1 AndAlso VONNIMV <> 1) OrElse
                            (VONDRCPAP = 0 AndAlso VONDRNIMV = 9 AndAlso VONCPAP <> 1 AndAlso VONNIMV <> 1) OrElse
                            (VONDRCPAP = 0 AndAlso VONDRNIMV = 0 AndAlso VONCPAP = 9 AndAlso VONNIMV <> 1) OrElse
                            (VONDRCPAP = 0 AndAlso VONDRNIMV = 0 AndAlso VONCPAP = 0 AndAlso VONNIMV = 9) Then
                            InsertField("CPAPES", GenericADO.SQLInt(9), val1)
                        ElseIf VONDRCPAP = 1 OrElse VONDRNIMV = 1 OrElse VONCPAP = 1 OrElse VONNIMV = 1 Then
                            InsertField("CPAPES", GenericADO.SQLInt(VONCPAPEstb), val1)
                        End If
                    End If
                End If

                ' Probiotics are written only for the 2012 form version, and as 7 for earlier
                ' births.
                If ENicqVersion2012 Then
                    If VonBirthDate < VODate2012 Then
                        InsertField("PROBIOTICS", GenericADO.SQLInt(7), val1)
                    Else
                        InsertField("PROBIOTICS", GenericADO.SQLInt(VONProbiotics), val1)
                    End If
                End If

                ' Before VODate2012 the anti-VEGF field is written as 7; later births do not get
                ' it here.
                If VonBirthDate < VODate2012 Then InsertField("ROPANTIVEGF", GenericADO.SQLInt(7), val1)

                InsertField("DRSurf", GenericADO.SQLInt(VONDRSurf), val1)
                InsertField("SurfX", GenericADO.SQLInt(VONSurfx), val1)
                ' When surfactant was given, the first-dose time fields are written as 9999 and
                ' 99; otherwise as 7777 and 77.
                If VONSurfx <> 0 OrElse VONDRSurf <> 0 Then
                    InsertField("Surf1dhr", GenericADO.SQLInt(9999), val1)
                    InsertField("Surf1dmin", GenericADO.SQLInt(99), val1)
                Else
                    InsertField("Surf1dhr", GenericADO.SQLInt(7777), val1)
                    InsertField("Surf1dmin", GenericADO.SQLInt(77), val1)
                End If

                ' Nitric oxide fields exist only for the 2008 form version, and the location is
                ' written from VODate2009.
                If ENicqVersion2008 Then
                    If VonBirthDate < VODate2008 Then
                        InsertField("INO", GenericADO.SQLInt(7), val1)
                        InsertField("INOWG", GenericADO.SQLInt(7), val1)
                    ElseIf HasINO Then
                        InsertField("INO", GenericADO.SQLInt(1), val1)
                        If VonBirthDate < VODate2009 Then
                            InsertField("INOWG", GenericADO.SQLInt(7), val1)
                        Else
                            InsertField("INOWG", GenericADO.SQLInt(VONINOWhere), val1)
                        End If
                    Else
                        InsertField("INO", GenericADO.SQLInt(0), val1)
                        InsertField("INOWG", GenericADO.SQLInt(7), val1)
                    End If
                End If

                InsertField("Indometh", GenericADO.SQLInt(VONIndometh), val1)

                InsertField("ROPSurg", GenericADO.SQLInt(VONROPSurg), val1)
                ' ROPSurgWD is 9 when surgery is unknown, 7 when there is none, and otherwise the
                ' computed location.
                If VONROPSurg = 9 Then
                    InsertField("ROPSurgWD", GenericADO.SQLInt(9), val1)
                ElseIf VONROPSurg = 0 OrElse VONROPSurg = 7 Then
                    InsertField("ROPSurgWD", GenericADO.SQLInt(7), val1)
                Else
                    InsertField("ROPSurgWD", GenericADO.SQLInt(VONROPSurgWhere), val1)
                End If

                InsertField("NecSurg", GenericADO.SQLInt(VONNECSurg), val1)
                InsertField("OSurg", GenericADO.SQLInt(VONOSurg), val1)

                'Surgery codes and locations
                For xx = 1 To 10
                    ' For each of the ten slots: no surgery gives 77 and 7, an unknown state gives
                    ' 99 and 9, and known surgery writes the stored code in upper case with its
                    ' location. Unused slots get 77 and 7.
                    If (VONNECSurg = 0 OrElse VONNECSurg = 7) AndAlso (VONOSurg = 0 OrElse VONOSurg = 7) Then
                        InsertField("srgcd" & xx, GenericADO.SQLStr("77"), val1)
                        InsertField("srgloc" & xx, GenericADO.SQLInt(7), val1)
                    ElseIf ((VONNECSurg = 0 OrElse VONNECSurg = 9) AndAlso VONOSurg = 9) OrElse
                        (VONNECSurg = 9 AndAlso (VONOSurg = 0 OrElse VONOSurg = 9)) Then
                        InsertField("srgcd" & xx, GenericADO.SQLStr("99"), val1)
                        InsertField("srgloc" & xx, GenericADO.SQLInt(9), val1)
                    ElseIf VONNECSurg = 1 OrElse VONOSurg = 1 Then
                        If SurgeryCodes(xx) <> "" Then
                            InsertField("srgcd" & xx, GenericADO.SQLStr(SurgeryCodes(xx).ToUpper), val1)
                            InsertField("srgloc" & xx, GenericADO.SQLInt(SurgeryCodeWhere(xx)), val1)
                        Else
                            InsertField("srgcd" & xx, GenericADO.SQLStr("77"), val1)
                            InsertField("srgloc" & xx, GenericADO.SQLInt(7), val1)
                        End If
                    End If
                Next
                ' RDS and pneumothorax values follow; PNTXWO is written from the tracked location
                ' whatever PNTX is.
                InsertField("RDS", GenericADO.SQLInt(VONRDS), val1)
                InsertField("PNTX", GenericADO.SQLInt(VONPNTX), val1)
                InsertField("PNTXWO", GenericADO.SQLInt(VONPNTXWhere), val1)
                If VONPDA = 1 And VONProst = 1 Then
                    InsertField("PDA", GenericADO.SQLInt(7), val1)
                Else
                    InsertField("PDA", GenericADO.SQLInt(VONPDA), val1)
                End If
                ' NAS is written only for 34 weeks or more; younger infants get 7.
                If GABirth >= 34 Then
                    InsertField("NAS", GenericADO.SQLInt(VONNAS), val1)
                Else
                    InsertField("NAS", GenericADO.SQLInt(7), val1)
                End If
                InsertField("NEC", GenericADO.SQLInt(VONNEC), val1)

                ' NEC location is 7 before VODate2009 or without NEC, and 9 when NEC is unknown.
                If VonBirthDate < VODate2009 OrElse VONNEC = 7 OrElse VONNEC = 0 Then
                    InsertField("NECWO", GenericADO.SQLInt(7), val1)
                ElseIf VONNEC = 9 Then
                    InsertField("NECWO", GenericADO.SQLInt(9), val1)
                Else
                    InsertField("NECWO", GenericADO.SQLInt(VONNECWhere), val1)
                End If

                'Gastrointestinal perforation, removed from the 2022 form
                If VonBirthDate < VODate2022 Then
                    ' GI perforation fields exist only before VODate2022, with the same location
                    ' rules as NEC.
                    InsertField("Giperf", GenericADO.SQLInt(VONGIPERF), val1)

                    If VonBirthDate < VODate2009 OrElse VONGIPERF = 7 OrElse VONGIPERF = 0 Then
                        InsertField("GIPERFWO", GenericADO.SQLInt(7), val1)
                    ElseIf VONGIPERF = 9 Then
                        InsertField("GIPERFWO", GenericADO.SQLInt(9), val1)
                    Else
                        InsertField("GIPERFWO", GenericADO.SQLInt(VONGIPERFWhere), val1)
                    End If
                End If

                ' SIP is passed with Nothing instead of a group value.
                InsertField("SIP", GenericADO.SQLInt(VONSIP), Nothing)

                'Blood cultures
                If Lvl3_Ltc And Not Admitted_After_28_Days Then
                    ' Blood-culture fields: NULL for a transferred first stay whose last discharge
                    ' falls before day three, and 7 for others ending then. They are 0 when no
                    ' late sepsis was found and both sepsis defaults are 0, and 9 otherwise.
                    InsertField("LBPath", "NULL", val1)
                    InsertField("CNegStaph", "NULL", val1)
                    InsertField("Fungal", "NULL", val1)
                ElseIf Not Admitted_After_28_Days Then
                    InsertField("LBPath", GenericADO.SQLInt(7), val1)
                    InsertField("CNegStaph", GenericADO.SQLInt(7), val1)
                    InsertField("Fungal", GenericADO.SQLInt(7), val1)
                ElseIf Not LateSepsisFound AndAlso VONEBSEPS = 0 AndAlso VONMeningitis = 0 Then
                    InsertField("LBPath", GenericADO.SQLInt(0), val1)
                    InsertField("CNegStaph", GenericADO.SQLInt(0), val1)
                    InsertField("Fungal", GenericADO.SQLInt(0), val1)
                Else
                    InsertField("LBPath", GenericADO.SQLInt(9), val1)
                    InsertField("CNegStaph", GenericADO.SQLInt(9), val1)
                    InsertField("Fungal", GenericADO.SQLInt(9), val1)
                End If

                InsertField("PVL", GenericADO.SQLInt(VONPVL), val1)
                InsertField("EYEX", GenericADO.SQLInt(VONEyeExam), val1)

                ' ISTAGE follows EYEX: 7 without an exam, 9 when unknown, otherwise the highest
                ' stage.
                If VONEyeExam = 0 OrElse VONEyeExam = 7 Then
                    InsertField("ISTAGE", GenericADO.SQLInt(7), val1)
                ElseIf VONEyeExam = 9 Then
                    InsertField("ISTAGE", GenericADO.SQLInt(9), val1)
                Else
                    InsertField("ISTAGE", GenericADO.SQLInt(VONIStage), val1)
                End If

                ' EntFeed is 9 when there is no discharge day, 0 when nothing was recorded that
                ' day, and otherwise 1, 2 or 3.
                If VonBirthDate >= VODate2002 Then
                    InsertField("EntFeed", GenericADO.SQLInt(VONEntFeed), val1)
                Else
                    InsertField("EntFeed", GenericADO.SQLInt(7), val1)
                End If

                If IsOxyFinal Then
                    InsertField("OxFinal", GenericADO.SQLInt(1), val1)
                Else
                    InsertField("OxFinal", GenericADO.SQLInt(0), val1)
                End If

                'Final disposition of the infant
                If DischCode = 0 Then
                    ' A disposition index of 0 writes NULL for the disposition, discharge date,
                    ' weight and head circumference.
                    InsertField("FDisp", "NULL", val1)
                    InsertField("DID", "NULL", val2)
                    InsertField("DWgt", "NULL", val1)
                    InsertField("DHeadCir", "NULL", val1)
                Else
                    InsertField("FDisp", GenericADO.SQLInt(DischCode), val1)

                    ' DID is written only when a discharge date exists; a missing weight or head
                    ' circumference is written as 99999 or 999.9.
                    If DischargeDates(1) > NDDateTime.NullDate Then
                        InsertField("DID", GenericADO.SQLDate(DischargeDates(1), True), val2)
                    End If

                    If DischargeWeight(1) > 0 Then
                        InsertField("DWgt", GenericADO.SQLInt(CInt(DischargeWeight(1))), val1)
                    Else
                        InsertField("DWgt", GenericADO.SQLInt(99999), val1)
                    End If

                    If DischargeHeadCirc(1) > 0 Then
                        InsertField("DHeadCir", DischargeHeadCirc(1).ToString("###.0"), val1)
                    Else
                        InsertField("DHeadCir", GenericADO.SQLSng(999.9), val1)
                    End If
                End If

                'Support at 36 weeks
                If ENicqVersion2011 Then
                    ' The 36-week fields need the 2011 form version. Earlier births, or no first
                    ' admission spanning 36 weeks, give 7s, and HFNC36 is left out from
                    ' VODate2022.
                    If VonBirthDate < VODate2011 Then
                        InsertField("Ox36", GenericADO.SQLInt(7), val1)
                        InsertField("Vent36", GenericADO.SQLInt(7), val1)
                        InsertField("HFV36", GenericADO.SQLInt(7), val1)
                        If VonBirthDate < VODate2022 Then
                            InsertField("HFNC36", GenericADO.SQLInt(7), val1)
                        End If
                        InsertField("NIMV36", GenericADO.SQLInt(7), val1)
                        InsertField("CPAP36", GenericADO.SQLInt(7), val1)

                    ElseIf Not Admitted_After_36_Days Then
                        InsertField("Ox36", GenericADO.SQLInt(7), val1)
                        InsertField("Vent36", GenericADO.SQLInt(7), val1)
                        InsertField("HFV36", GenericADO.SQLInt(7), val1)
                        If VonBirthDate < VODate2022 Then
                            InsertField("HFNC36", GenericADO.SQLInt(7), val1)
                        End If
                        InsertField("NIMV36", GenericADO.SQLInt(7), val1)
                        InsertField("CPAP36", GenericADO.SQLInt(7), val1)
                    Else

                        ' Each 36-week field is 1 when its flag was set by a spanning run,
                        ' otherwise 0.
                        If IsOxy36 Then
                            InsertField("Ox36", GenericADO.SQLInt(1), val1)
                        Else
                            InsertField("Ox36", GenericADO.SQLInt(0), val1)
                        End If

                        If IsVent36 Then
                            InsertField("Vent36", GenericADO.SQLInt(1), val1)
                        Else
                            InsertField("Vent36", GenericADO.SQLInt(0), val1)
                        End If

                        If VonBirthDate < VODate2022 Then
                            If IsHFNC36 Then
                                InsertField("HFNC36", GenericADO.SQLInt(1), val1)
                            Else
                                InsertField("HFNC36", GenericADO.SQLInt(0), val1)
                            End If
                        End If

                        If IsHFV36 Then
                            InsertField("HFV36", GenericADO.SQLInt(1), val1)
                        Else
                            InsertField("HFV36", GenericADO.SQLInt(0), val1)
                        End If

                        If IsNIMV36 Then
                            InsertField("NIMV36", GenericADO.SQLInt(1), val1)
                        Else
                            InsertField("NIMV36", GenericADO.SQLInt(0), val1)
                        End If

                        If IsCPAP36 Then
                            InsertField("CPAP36", GenericADO.SQLInt(1), val1)
                        Else
                            InsertField("CPAP36", GenericADO.SQLInt(0), val1)
                        End If

                    End If
                End If

                ' CMAL is written as found; the code fields follow from it.
                InsertField("CMAL", GenericADO.SQLInt(VONCMAL), val1)
                ' Five defect code fields, BDCD1 to BDCD5. They hold 7777 without malformation and
                ' 9999 when unknown, and otherwise the collected codes, with unused slots keeping
                ' 7777.
                For xx = 0 To 4
                    Dim bdcdField As String = "BDCD" & (xx + 1).ToString
                    If VONCMAL = 0 Then
                        InsertField(bdcdField, GenericADO.SQLInt(7777), val1)
                    ElseIf VONCMAL = 9 Then
                        InsertField(bdcdField, GenericADO.SQLInt(9999), val1)
                    Else
                        'Malformation answered without a code
                        If BirthDefectsCode(xx) = "" Then BirthDefectsCode(xx) = "9999"
                        InsertField(bdcdField, GenericADO.SQLInt(BirthDefectsCode(xx)), val1)
                    End If
                Next

                ' Dispositions 1, 3, 5 and 7 end the chain with 7 values, 77777777, 77777 and the
                ' fixed DFD date. Any other index writes the transfer center and continues.
                Select Case DischCode
                    Case 1, 3, 5, 7
                        'No further disposition data
                        InsertField("F2DISP", GenericADO.SQLInt(7), val1)
                        InsertField("F3Disp", GenericADO.SQLInt(7), val1)
                        InsertField("UDisp", GenericADO.SQLInt(7), val1)
                        InsertField("XFER_CTR", GenericADO.SQLInt(77777777), val1)
                        InsertField("F3Wgt", GenericADO.SQLInt(77777), val1)
                        InsertField("DFD", GenericADO.SQLDate(SevenDayRestrictionDate, True), val2)
                    Case Else
                        InsertField("XFER_CTR", GenericADO.SQLInt(VonHospitalCheckNum), val1)

                        ' Disposition 2 writes F2Disp only when there is a second admission. It
                        ' then writes F3Disp and its weight and, depending on F3Disp, DFD and
                        ' UDisp.
                        If DischCode = 2 Then
                            If EvtOfDisp > 0 Then
                                InsertField("F2Disp", GenericADO.SQLInt(EvtOfDisp), val1)

                                If F3DispCode > 0 Then
                                    InsertField("F3Disp", GenericADO.SQLInt(F3DispCode), val1)

                                    If EvtOfDispWeight > 0 Then
                                        InsertField("F3Wgt", GenericADO.SQLInt(CInt(EvtOfDispWeight)), val1)
                                    Else
                                        InsertField("F3Wgt", GenericADO.SQLInt(99999), val1)
                                    End If

                                    ' F3 codes 1, 3 or 5 end the chain at the second discharge
                                    ' date.
                                    If F3DispCode = 1 OrElse F3DispCode = 3 OrElse F3DispCode = 5 OrElse EvtOfDisp = 7 Then
                                        InsertField("UDisp", GenericADO.SQLInt(7), val1)
                                        InsertField("DFD", GenericADO.SQLDate(EvtOf3, True), val2)
                                    Else
                                        ' F3Disp 9 writes UDisp 9. A second transfer with an
                                        ' ultimate code writes that code with the last discharge
                                        ' date. Other cases write no UDisp.
                                        If F3DispCode = 9 Then
                                            InsertField("UDisp", GenericADO.SQLInt(9), val1)
                                        ElseIf F3DispCode = 2 AndAlso VoNAf > 0 Then
                                            InsertField("UDisp", GenericADO.SQLInt(VoNAf), val1)
                                            InsertField("DFD", GenericADO.SQLDate(VoNAfterDischarge, True), val2)
                                        End If
                                    End If
                                End If
                            End If
                        ElseIf DischCode = 9 Then
                            ' Disposition 9 writes unknown values for the rest of the chain.
                            InsertField("F2Disp", GenericADO.SQLInt(9), val1)
                            InsertField("F3Disp", GenericADO.SQLInt(9), val1)
                            InsertField("F3Wgt", GenericADO.SQLInt(99999), val1)
                            InsertField("UDisp", GenericADO.SQLInt(9), val1)
                        End If
                End Select

                ' The expanded fields require UseExpanded and a nonzero disposition index.
                If Settings.UseExpanded AndAlso DischCode <> 0 Then
                    ' Ventilation hours: 0 gives 0, 1 to 3 give 1, 4 to 24 give 2, and above 24
                    ' gives 3 with the day count. Only that last case writes a real VentDays.
                    Select Case OxyDur
                        Case 0
                            InsertField("DurVent", GenericADO.SQLInt(0), val3)
                            InsertField("VentDays", GenericADO.SQLInt(7777), val3)
                        Case Is < 4
                            InsertField("DurVent", GenericADO.SQLInt(1), val3)
                            InsertField("VentDays", GenericADO.SQLInt(7777), val3)
                        Case 4 To 24
                            InsertField("DurVent", GenericADO.SQLInt(2), val3)
                            InsertField("VentDays", GenericADO.SQLInt(7777), val3)
                        Case Is > 24
                            InsertField("DurVent", GenericADO.SQLInt(3), val3)
                            InsertField("VentDays", GenericADO.SQLInt(VonDurVentCounter), val3)
                    End Select
                    InsertField("ECMOP", GenericADO.SQLInt(VONECMOP), val3)

                    'Therapeutic hypothermia
                    If ENicqVersion2008 Then
                        ' Cooling: head and body give method 3, head alone 1, and body alone 2; no
                        ' cooling writes 9 and 9.
                        If VonBirthDate < VODate2008 Then
                            InsertField("Cooled", GenericADO.SQLInt(7), val3)
                            InsertField("CoolMeth", GenericADO.SQLInt(7), val3)
                        ElseIf CoolHead AndAlso CoolBody Then
                            InsertField("Cooled", GenericADO.SQLInt(1), val3)
                            InsertField("CoolMeth", GenericADO.SQLInt(3), val3)
                        ElseIf CoolHead Then
                            InsertField("Cooled", GenericADO.SQLInt(1), val3)
                            InsertField("CoolMeth", GenericADO.SQLInt(1), val3)
                        ElseIf CoolBody Then
                            InsertField("Cooled", GenericADO.SQLInt(1), val3)
                            InsertField("CoolMeth", GenericADO.SQLInt(2), val3)
                        Else
                            InsertField("Cooled", GenericADO.SQLInt(9), val3)
                            InsertField("CoolMeth", GenericADO.SQLInt(9), val3)
                        End If
                    End If

                    'Hypoxic-ischemic encephalopathy only for infants of 36 weeks and more
                    If GABirth < 36 Then
                        ' Under 36 weeks writes 7. HypoIeS is written only for births after
                        ' VODate2022, and as 7 when HypoIeP is 0.
                        InsertField("HypoIeP", GenericADO.SQLInt(7), val3)
                        If VonBirthDate > VODate2022 Then
                            InsertField("HypoIeS", GenericADO.SQLInt(7), val3)
                        End If
                    Else
                        InsertField("HypoIeP", GenericADO.SQLInt(VONHypoIEP), val3)
                        If VonBirthDate > VODate2022 Then
                            If VONHypoIEP = 0 Then
                                InsertField("HypoIeS", GenericADO.SQLInt(7), val3)
                            Else
                                InsertField("HypoIeS", GenericADO.SQLInt(VONHypoIEGrade), val3)
                            End If
                        End If
                    End If

                    InsertField("Mecasp", GenericADO.SQLInt(VONMecasp), val3)
                    ' Tracheal suction follows meconium aspiration: 7 without it, 9 when it is
                    ' unknown, otherwise its own flag.
                    If VONMecasp = 0 Then
                        InsertField("Trcsucma", GenericADO.SQLInt(7), val3)
                    ElseIf VONMecasp = 9 Then
                        InsertField("Trcsucma", GenericADO.SQLInt(9), val3)
                    Else
                        InsertField("Trcsucma", GenericADO.SQLInt(VONTRCSUCMA), val3)
                    End If

                    InsertField("Seizure", GenericADO.SQLInt(VONSeizure), val3)

                End If

                ' Fields of the 2018 form, passed with Nothing.
                If VonBirthDate.Year >= VODate2018.Year Then
                    InsertField("MDIABETES", GenericADO.SQLInt(VONMDiabetes), Nothing)

                    InsertField("CONGENINF", GenericADO.SQLInt(VONCongenInf), Nothing)
                    ' Three infection code fields. They hold 7777 without infection and 9999 when
                    ' unknown or empty, and otherwise the code, with slots never filled keeping
                    ' 7777.
                    For xx = 0 To 2
                        Dim congenField As String = "CONGENINFCD" & (xx + 1).ToString
                        If VONCongenInf = 0 Then
                            InsertField(congenField, "7777", Nothing)
                        ElseIf VONCongenInf = 9 Or VONCongenInfCode(xx) = "" Then
                            InsertField(congenField, "9999", Nothing)
                        Else
                            InsertField(congenField, VONCongenInfCode(xx), Nothing)
                        End If
                    Next
                    InsertField("DRLMA", GenericADO.SQLInt(VONDRLMA), Nothing)
                    InsertField("DRNIMV", GenericADO.SQLInt(VONDRNIMV), Nothing)
                    InsertField("CAFFEINE", GenericADO.SQLInt(VONCaffeine), Nothing)
                    InsertField("VITAMINA", GenericADO.SQLInt(VONVitaminA), Nothing)

                    ' Final support flags come only from runs with a dco2 detail, and are written
                    ' as 1 or 0.
                    If VentFinal Then
                        InsertField("VentFinal", "1", Nothing)
                    Else
                        InsertField("VentFinal", "0", Nothing)
                    End If

                    If HFVFinal Then
                        InsertField("HFVFinal", "1", Nothing)
                    Else
                        InsertField("HFVFinal", "0", Nothing)
                    End If
                    ' HFNCFINAL is left out from VODate2022.
                    If VonBirthDate < VODate2022 Then
                        If HFNCFinal Then
                            InsertField("HFNCFINAL", "1", Nothing)
                        Else
                            InsertField("HFNCFINAL", "0", Nothing)
                        End If
                    End If

                    If NIMVFinal Then
                        InsertField("NIMVFinal", "1", Nothing)
                    Else
                        InsertField("NIMVFinal", "0", Nothing)
                    End If
                    If CPAPFinal Then
                        InsertField("CPAPFinal", "1", Nothing)
                    Else
                        InsertField("CPAPFinal", "0", Nothing)
                    End If

                End If

                ' DISCHOME needs VODate2019's year and UseExpanded. It is 0 after a delivery
                ' admission and NULL otherwise.
                If VonBirthDate.Year >= VODate2019.Year AndAlso Settings.UseExpanded Then
                    If VONDISCH = "0" Then
                        InsertField("DISCHOME", "0", Nothing)
                    Else
                        InsertField("DISCHOME", "NULL", Nothing)
                    End If
                End If

                'Nasal cannula fields of the 2022 form
                If VonBirthDate.Year >= VODate2022.Year Then
                    ' Each boolean is written as 1 or 0.
                    InsertField("NCF", modStringFunctions.IfStr(NCFUsed, "1", "0"), Nothing)
                    InsertField("NCF_GT_2L", modStringFunctions.IfStr(NCFGt2L, "1", "0"), Nothing)
                    InsertField("NCF36", modStringFunctions.IfStr(NCF36Used, "1", "0"), Nothing)
                    InsertField("NCF36_GT_2L", modStringFunctions.IfStr(NCF36Gt2L, "1", "0"), Nothing)
                    InsertField("NCFFINAL", modStringFunctions.IfStr(NCFFinalUsed, "1", "0"), Nothing)
                    InsertField("NCFFINAL_GT_2L", modStringFunctions.IfStr(NCFFinalGt2L, "1", "0"), Nothing)
                End If

            Else
                ' Reached only when the clinical connection could not be opened.
                MessageBox.Show("The Neonatal Notes Manager database cannot be opened." & vbCrLf & vbCrLf &
                                "Vermont Oxford information cannot be extracted.", "No Patient Information Found")
                bln_ReturnValue = False
                GoTo ExitFunction
            End If

            ' Written for every record that reaches this point, after all clinical fields.
            InsertField("SourceApplication", Settings.ApplicationName, Nothing)
            InsertField("SourceVersion", Settings.ApplicationVersionNumber, Nothing)

            'Store the record for the registry import
            If GenericADO.EnsureCnOpen(CnVO, False) Then

                ' Stores the whole document text with import connection 3; the XML goes through
                ' SQLStr as one string literal.
                sql = "INSERT INTO tblExternalData"
                sql &= " (ImportConnectionID, [Data])"
                sql &= " VALUES ( " & GenericADO.SQLInt(3) & ", "
                sql &= GenericADO.SQLStr(VO6XMLDoc.InnerXml) & ")"
                ' Only a successful insert reports success, refreshes the enrolled and eligible
                ' lists and returns True. A failed insert reports failure and still closes CnVO.
                If GenericADO.ExecNonQuery(CnVO, sql, "") Then
                    MessageBox.Show("Extraction for patient: " & ControlChars.NewLine & ControlChars.NewLine & Patient & ", " & Hospital & ControlChars.NewLine & "Medical Record ID: " & patientMRN & ControlChars.NewLine & ControlChars.NewLine &
                                        "was successful!", "Extraction Complete")
                    RefreshEnrolledGridList()
                    InitializeDsEligiblePts()
                    Application.DoEvents()

                    'Select the newly enrolled patient in the grid
                    For xx = 0 To DvEnrolledPts.Count - 1
                        ' Selects the first enrolled row whose MRN matches, after the refresh, so
                        ' the newly inserted patient can be found.
                        If GenericADO.DbStr(DvEnrolledPts(xx).Item("MedicalRecordNumber")) = patientMRN Then
                            grdEnrolledPts.Row = xx
                            Exit For
                        End If
                    Next

                    bln_ReturnValue = True

                Else
                    MessageBox.Show("Extraction for patient: " & ControlChars.NewLine & ControlChars.NewLine & Patient & ", " & Hospital & ControlChars.NewLine & "Medical Record ID: " & patientMRN & ControlChars.NewLine & ControlChars.NewLine &
                                        "was unsuccessful.", "Extraction Incomplete")
                    bln_ReturnValue = False
                End If

                ' CnVO is closed only when it was opened here.
                GenericADO.CnClose(CnVO)
            End If

            ' Restores the cursor on the normal path; the early exits inside the data branch reset
            ' it before jumping.
            Me.Cursor = Cursors.Default

            ' Releases the document, so the next extraction starts again from CreateNewVO6XMLDoc.
            VO6XMLDoc = Nothing

ExitFunction:

            ' Every path reaches this point with the result already set.
            Return bln_ReturnValue

        End Function

#End Region

    End Class
End Namespace
