Option Strict Off
Option Explicit On

Imports C1.Win.C1Chart

Namespace NNM
Partial Public Class clsFormatNotes

    ''' <summary>
    ''' Writes a test dump of one infant through Print_Line, one label and value per line. The
    ''' demographic, mother, pregnancy, admission and department-stay sections always print. After
    ''' them, a unit with the nursing flowsheet enabled gets the myFNCalcs intake, output, target
    ''' and growth figures, and the routine returns. Any other unit gets a few totals from the
    ''' latest FluidNutrition row instead. Every line goes through Print_Line with the same
    ''' arguments, so layout and line type are uniform throughout.
    ''' </summary>
    Private Sub Format_FNTest_Lines()
        ' One string is reused for every printed line. Each block assigns it afresh before its
        ' Print_Line call, so no text carries over from one line to the next. The two not-found
        ' groups for the most recent Hyperal and Lipids IVs are the only places that build it up
        ' over several statements before it is printed.
        Dim myFormatLine As String = ""
        ' A separate NNMInfant is built from the OrgID and PatientID of Infant. The infant,
        ' mother, pregnancy, admission and department-stay sections read only from this object,
        ' while the flowsheet and FluidNutrition sections read from Infant itself.
        Dim myInfant As New NNMInfant(Infant.OrgID, Infant.PatientID, "frmPatientCentral.New")
        ' This is declared without a value and set once, from myInfant.FirstAdmission, just before
        ' the admission section. Every admission line reads from this variable rather than going
        ' back through myInfant, so the whole section describes one admission object.
        Dim myAD As AdmissionData
        ' This is set from the first department stay of whatever admission
        ' myInfant.ActiveAdmission holds at that point. It is read by every line of the
        ' department-stay section.
        Dim myDS As mdlInfantDepartmentStay
        ' This is used only on the path without the nursing flowsheet. There it holds the single
        ' FluidNutrition row returned by the query and is handed to FNCalcsNonNursing.
        Dim myRow As DataRow

        ' Two empty lines set this dump apart from whatever was printed before it.
        myFormatLine = ""
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
        myFormatLine = ""
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' Section headers are ordinary data lines, set apart only by their text.
        myFormatLine = "INFANT STUFF *********************************"
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' OrgID is appended as it stands, while PatientID on the next line goes through ToStrISO.
        ' Both are read back from myInfant, so they show what the new object holds after its
        ' constructor received the values taken from Infant.
        myFormatLine = "OrgId: " & myInfant.OrgID
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "PatientID: " & myInfant.PatientID.ToStrISO
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherID: "
        ' This is the pattern for nullable fields throughout: the bare label is assigned first and
        ' replaced only when a value exists. A missing value still prints its label with nothing
        ' after it, so the line count stays the same either way.
        If myInfant.MotherID IsNot Nothing Then myFormatLine = "MotherID: " & myInfant.MotherID.Value.ToStrISO
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "PregnancyID: "
        ' PregnancyID and FetusID are formatted with ToStrISODecimalPlaces and the arguments -1,
        ' "", "". MotherID above uses ToStrISO, so the identifiers in this block pass through two
        ' different helpers and can come out in different styles.
        If myInfant.PregnancyID IsNot Nothing Then myFormatLine = "PregnancyID: " & myInfant.PregnancyID.Value.ToStrISODecimalPlaces(-1, "", "")
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "FetusID: "
        If myInfant.FetusID IsNot Nothing Then myFormatLine = "FetusID: " & myInfant.FetusID.Value.ToStrISODecimalPlaces(-1, "", "")
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' Plain fields are appended without a check. The & operator treats Nothing as an empty
        ' string, so an unset field prints its label alone.
        myFormatLine = "MedicalRecordNumber: " & myInfant.MedicalRecordNumber
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "SSN: " & myInfant.SSN
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' LastName, FirstName and MiddleName print as separate parts before the two combined
        ' forms. A mismatch between a part and a combined form therefore shows up within a few
        ' adjacent lines.
        myFormatLine = "LastName: " & myInfant.LastName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "FirstName: " & myInfant.FirstName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MiddleName: " & myInfant.MiddleName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "NameFirstMiddleLast: " & myInfant.NameFirstMiddleLast
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' The label NameLastFirstMiddle is filled from the FullName property. Searching the code
        ' for the label text will not lead to the property that supplies the value.
        myFormatLine = "NameLastFirstMiddle: " & myInfant.FullName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "AlsoKnownAs: " & myInfant.AlsoKnownAs
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' Coded values print as pairs, the identifier first and then the matching name. This holds
        ' here for gender and below for ethnicity and language, and in later sections for
        ' hospitals, marital status, occupation, industry, religion and insurance plans. Keeping
        ' each pair together lets an identifier be checked against the name it resolves to.
        myFormatLine = "GenderCodeID: " & myInfant.GenderCodeID
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "GenderName: " & myInfant.GenderName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' RaceNameList prints as one string with no identifier line, unlike gender and ethnicity.
        ' Whatever list formatting the property applies appears as it is.
        myFormatLine = "RaceNameList: " & myInfant.RaceNameList
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "EthnicID: " & myInfant.EthnicID
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "EthnicName: " & myInfant.EthnicName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "EthnicMUcode: "
        ' EthnicMUcode is the only ethnicity field given the nullable pattern. EthnicID and
        ' EthnicName above are appended without a check.
        If myInfant.EthnicMUcode IsNot Nothing Then myFormatLine = "EthnicMUcode: " & myInfant.EthnicMUcode.Value.ToStrISO
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' Blood type and Rh print as two separate lines. The mother's section uses the same split,
        ' so the infant's values and the mother's can be read side by side.
        myFormatLine = "BloodType: " & myInfant.BloodType
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "BloodRh: " & myInfant.BloodRh
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "ReferredBy: " & myInfant.ReferredBy
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' The father block prints the two name parts and then both combined orders. It has no
        ' middle-name line, unlike the infant and doctor name blocks.
        myFormatLine = "FatherFirstName: " & myInfant.FatherFirstName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "FatherLastName: " & myInfant.FatherLastName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "FatherNameFirstLast: " & myInfant.FatherNameFirstLast
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "FatherNameLastFirst: " & myInfant.FatherNameLastFirst
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DataReviewSuccessfull: "
        ' DataReviewSuccessfull is formatted with ToStrISODateTimeFmt. A missing value leaves the
        ' label alone on its line.
        If myInfant.DataReviewSuccessfull IsNot Nothing Then myFormatLine = "DataReviewSuccessfull: " & myInfant.DataReviewSuccessfull.Value.ToStrISODateTimeFmt
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' Flags such as EligibleForAPORS are converted with ToString and appended without a
        ' Nothing check or an ISO helper, so their text is whatever that type's ToString produces.
        ' Every ToString line in this routine is handled the same way.
        myFormatLine = "EligibleForAPORS: " & myInfant.EligibleForAPORS.ToString
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "EligibleForISQC: " & myInfant.EligibleForISQC.ToString
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "APORSPrinted: "
        ' The two printed timestamps follow the eligibility flags, APORS first and then ISQC. A
        ' flag and whether the matching report was printed can therefore be read together.
        If myInfant.APORSPrinted IsNot Nothing Then myFormatLine = "APORSPrinted: " & myInfant.APORSPrinted.Value.ToStrISODateTimeFmt
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "ISQCPrinted: "
        If myInfant.ISQCPrinted IsNot Nothing Then myFormatLine = "ISQCPrinted: " & myInfant.ISQCPrinted.Value.ToStrISODateTimeFmt
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' AlternateID is appended without a check, so an empty value prints the label alone.
        myFormatLine = "AlternateID: " & myInfant.AlternateID
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' The language identifier prints before its name, following the same pair layout as gender
        ' and ethnicity.
        myFormatLine = "InfantLanguageID: " & myInfant.InfantLanguageID
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "Language: " & myInfant.Language
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' NoAllergies, NoProblems and NoMeds print as three ToString lines in a row. Nothing here
        ' compares them with the allergy, problem or medication data itself.
        myFormatLine = "NoAllergies: " & myInfant.NoAllergies.ToString
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "NoProblems: " & myInfant.NoProblems.ToString
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "NoMeds: " & myInfant.NoMeds.ToString
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "BirthDate: "
        ' BirthDate is written with ToStrISODateTimeFmt, the same helper as BirthDateTime.
        ' Mother.DateOfBirth and AssignedEDC later use ToStrISODateFmt, so changing either helper
        ' changes only the lines that call it.
        If myInfant.BirthDate IsNot Nothing Then myFormatLine = "BirthDate: " & myInfant.BirthDate.Value.ToStrISODateTimeFmt
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' BirthDate, BirthTime and BirthDateTime are printed one after another, so a disagreement
        ' between the separate date and time fields and the combined value shows in the output.
        myFormatLine = "BirthTime: " & myInfant.BirthTime
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "BirthDateTime: "
        If myInfant.BirthDateTime IsNot Nothing Then myFormatLine = "BirthDateTime: " & myInfant.BirthDateTime.Value.ToStrISODateTimeFmt
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "BirthOrder: "
        ' BirthOrder and OutOfTotalBirths are separate nullable values checked independently. One
        ' can print a number while the other shows only its label.
        If myInfant.BirthOrder IsNot Nothing Then myFormatLine = "BirthOrder: " & myInfant.BirthOrder.Value.ToStrISO
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "OutOfTotalBirths: "
        If myInfant.OutOfTotalBirths IsNot Nothing Then myFormatLine = "OutOfTotalBirths: " & myInfant.OutOfTotalBirths.Value.ToStrISO
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' The infant's BandNumber is printed here from myInfant. The admission section prints a
        ' second BandNumber from myAD, so the dump carries two lines with the same label taken
        ' from two objects.
        myFormatLine = "BandNumber: " & myInfant.BandNumber
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' The weeks and added days print separately before the combined GestationalAgeWeeksDays
        ' string, so each part can be checked against it.
        myFormatLine = "GestationalAgeWeeks: "
        If myInfant.GestationalAgeWeeks IsNot Nothing Then myFormatLine = "GestationalAgeWeeks: " & myInfant.GestationalAgeWeeks.Value.ToStrISO
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)


        myFormatLine = "GestationalAgeDaysAdd: "
        If myInfant.GestationalAgeDaysAdd IsNot Nothing Then myFormatLine = "GestationalAgeDaysAdd: " & myInfant.GestationalAgeDaysAdd.Value.ToStrISO
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' GestationalAgeWeeksDays is a plain property appended without a check. When the weeks and
        ' days above are missing, it prints whatever that property returns in that case.
        myFormatLine = "GestationalAgeWeeksDays: " & myInfant.GestationalAgeWeeksDays
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' The basis is printed straight after the gestational age lines it qualifies.
        myFormatLine = "BasisOfGestationalAge: " & myInfant.BasisOfGestationalAge
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "BirthWeight: "
        ' BirthWeight, Length and HeadCirc share the ToStrISODecimalPlaces(-1, "", "") formatting.
        ' The admission Weight uses ToStrISO instead, and the working weight in the flowsheet
        ' branch uses a decimal-places argument of 0, so the three kinds of weight line are
        ' formatted three different ways.
        If myInfant.BirthWeight IsNot Nothing Then myFormatLine = "BirthWeight: " & myInfant.BirthWeight.Value.ToStrISODecimalPlaces(-1, "", "")
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "Length: "
        If myInfant.Length IsNot Nothing Then myFormatLine = "Length: " & myInfant.Length.Value.ToStrISODecimalPlaces(-1, "", "")
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "ApgarScore1Min: "
        ' The three Apgar scores are separate nullable values checked one by one. A missing later
        ' score leaves only its own line bare, and the earlier scores still print.
        If myInfant.ApgarScore1Min IsNot Nothing Then myFormatLine = "ApgarScore1Min: " & myInfant.ApgarScore1Min.Value.ToStrISO
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "ApgarScore5Min: "
        If myInfant.ApgarScore5Min IsNot Nothing Then myFormatLine = "ApgarScore5Min: " & myInfant.ApgarScore5Min.Value.ToStrISO
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "ApgarScore10Min: "
        If myInfant.ApgarScore10Min IsNot Nothing Then myFormatLine = "ApgarScore10Min: " & myInfant.ApgarScore10Min.Value.ToStrISO
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' HospitalID and the name read from HospitalBornAt form an ID and name pair. The printed
        ' label says BornAtHospital, while the property is HospitalBornAt.
        myFormatLine = "HospitalID: " & myInfant.HospitalID
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "BornAtHospital: " & myInfant.HospitalBornAt
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "UltimateDeliveryMethod: " & myInfant.UltimateDeliveryMethod
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' SizeVSGestationalAge is appended as it stands, after the gestational age and birth
        ' measurement lines.
        myFormatLine = "SizeVSGestationalAge: " & myInfant.SizeVSGestationalAge
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "HeadCirc: "
        If myInfant.HeadCirc IsNot Nothing Then myFormatLine = "HeadCirc: " & myInfant.HeadCirc.Value.ToStrISODecimalPlaces(-1, "", "")
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' The hospital the mother was transported from prints as an ID and name pair, like the
        ' birth hospital above.
        myFormatLine = "MotherTransportedFromHospitalID: " & myInfant.MotherTransportedFromHospitalID
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherTransportedFromHospital: " & myInfant.MotherTransportedFromHospital
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' Membrane rupture prints date, time and combined value in the same order as the birth
        ' fields above.
        myFormatLine = "MembraneRuptureDate: "
        If myInfant.MembraneRuptureDate IsNot Nothing Then myFormatLine = "MembraneRuptureDate: " & myInfant.MembraneRuptureDate.Value.ToStrISODateTimeFmt
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' MembraneRuptureTime is appended without a check, so it prints a line whether or not the
        ' date lines around it have values.
        myFormatLine = "MembraneRuptureTime: " & myInfant.MembraneRuptureTime
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MembraneRuptureDateTime: "
        If myInfant.MembraneRuptureDateTime IsNot Nothing Then myFormatLine = "MembraneRuptureDateTime: " & myInfant.MembraneRuptureDateTime.Value.ToStrISODateTimeFmt
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)


        ' Each amniotic fluid flag is its own ToString line. Nothing here checks the three against
        ' each other.
        myFormatLine = "FluidClear: " & myInfant.FluidClear.ToString
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "FluidBlood: " & myInfant.FluidBlood.ToString
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "FluidMeconium: " & myInfant.FluidMeconium.ToString
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)


        ' Age, DayOfLife and PMA are all evaluated against one fixed date literal rather than the
        ' current date or the note window. These three lines therefore change only when the birth
        ' or gestational data change. The label text repeats that date by hand, so the literal and
        ' the three labels have to be changed together.
        myFormatLine = "Age on 8/28/12: " & myInfant.Age(#8/28/2012#)
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DayOfLife on 8/28/12: " & myInfant.DayOfLife(#8/28/2012#)
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "PMA on 8/28/12: " & myInfant.PMA(#8/28/2012#)
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)


        ' Mother is dereferenced without a Nothing check, so each property read in this section
        ' assumes myInfant.Mother is set.
        myFormatLine = "MOTHER STUFF *********************************"
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "Mother.DateOfBirth: "
        ' Mother.DateOfBirth uses ToStrISODateFmt, whereas the infant's BirthDate uses
        ' ToStrISODateTimeFmt. The two birth dates go through different helpers.
        If myInfant.Mother.DateOfBirth IsNot Nothing Then myFormatLine = "Mother.DateOfBirth: " & myInfant.Mother.DateOfBirth.Value.ToStrISODateFmt
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' The mother's SSN and medical record number are read from the Mother object. Her names,
        ' by contrast, come from Pregnancy in the next section.
        myFormatLine = "Mother.SSN: " & myInfant.Mother.SSN
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "Mother.MedicalRecordNumber: " & myInfant.Mother.MedicalRecordNumber
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "Mother.BloodType: " & myInfant.Mother.BloodType
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "Mother.BloodRH: " & myInfant.Mother.BloodRH
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' MaidenLastName is the only name field this routine reads from Mother.
        myFormatLine = "Mother.MaidenLastName: " & myInfant.Mother.MaidenLastName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' Pregnancy is likewise read without a Nothing check, so myInfant.Pregnancy must be set
        ' before this section runs.
        myFormatLine = "PREGNANCY STUFF *********************************"
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' The mother's first, middle and last names are read from myInfant.Pregnancy rather than
        ' from Mother, so they reflect the pregnancy record.
        myFormatLine = "MotherFirstName: " & myInfant.Pregnancy.MotherFirstName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherMiddleName: " & myInfant.Pregnancy.MotherMiddleName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherLastName: " & myInfant.Pregnancy.MotherLastName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' Only the two combined mother-name lines carry the "Pregnancy." prefix in their labels.
        ' The surrounding pregnancy fields use bare names.
        myFormatLine = "Pregnancy.MotherNameFirstMiddleLast: " & myInfant.Pregnancy.MotherNameFirstMiddleLast
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "Pregnancy.MotherNameLastFirstMiddle: " & myInfant.Pregnancy.MotherNameLastFirstMiddle
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherAlsoKnownAs: " & myInfant.Pregnancy.MotherAlsoKnownAs
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "Pregnancies: "
        ' Pregnancies, FullTerms, Prematures, Abortions and LivingChildren are each nullable and
        ' checked separately. A partly filled obstetric history prints numbers on some of these
        ' lines and bare labels on the rest.
        If myInfant.Pregnancy.Pregnancies IsNot Nothing Then myFormatLine = "Pregnancies: " & myInfant.Pregnancy.Pregnancies.Value.ToStrISO
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "FullTerms: "
        If myInfant.Pregnancy.FullTerms IsNot Nothing Then myFormatLine = "FullTerms: " & myInfant.Pregnancy.FullTerms.Value.ToStrISO
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "Prematures: "
        If myInfant.Pregnancy.Prematures IsNot Nothing Then myFormatLine = "Prematures: " & myInfant.Pregnancy.Prematures.Value.ToStrISO
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "Abortions: "
        If myInfant.Pregnancy.Abortions IsNot Nothing Then myFormatLine = "Abortions: " & myInfant.Pregnancy.Abortions.Value.ToStrISO
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "LivingChildren: "
        If myInfant.Pregnancy.LivingChildren IsNot Nothing Then myFormatLine = "LivingChildren: " & myInfant.Pregnancy.LivingChildren.Value.ToStrISO
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "AssignedEDC: "
        ' AssignedEDC and LastMenstrualPeriodDate use ToStrISODateFmt. The breast-pump and
        ' labor-onset dates further down use ToStrISODateTimeFmt.
        If myInfant.Pregnancy.AssignedEDC IsNot Nothing Then myFormatLine = "AssignedEDC: " & myInfant.Pregnancy.AssignedEDC.Value.ToStrISODateFmt
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' The basis for the assigned EDC prints directly after it.
        myFormatLine = "AssignedEDCBasedOn: " & myInfant.Pregnancy.AssignedEDCBasedOn
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "LastMenstrualPeriodDate: "
        If myInfant.Pregnancy.LastMenstrualPeriodDate IsNot Nothing Then myFormatLine = "LastMenstrualPeriodDate: " & myInfant.Pregnancy.LastMenstrualPeriodDate.Value.ToStrISODateFmt
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' PriorCsection is a ToString line and is placed among the pregnancy history fields.
        myFormatLine = "PriorCsection: " & myInfant.Pregnancy.PriorCsection.ToString
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' The primary OB prints as an ID, three name parts and two combined orders. This is the
        ' same shape used for the doctors in the admission section.
        myFormatLine = "DoctorIDPrimaryOB: " & myInfant.Pregnancy.DoctorIDPrimaryOB
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DoctorPrimaryOBFirstName: " & myInfant.Pregnancy.DoctorPrimaryOBFirstName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DoctorPrimaryOBMiddleName: " & myInfant.Pregnancy.DoctorPrimaryOBMiddleName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DoctorPrimaryOBLastName: " & myInfant.Pregnancy.DoctorPrimaryOBLastName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DoctorPrimaryOBNameFirstLast: " & myInfant.Pregnancy.DoctorPrimaryOBNameFirstLast
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DoctorPrimaryOBNameLastFirst: " & myInfant.Pregnancy.DoctorPrimaryOBNameLastFirst
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "PrenatalCare: " & myInfant.Pregnancy.PrenatalCare.ToString
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' ReferredToNeonatolgistBy is appended as it stands, with no identifier line beside it.
        myFormatLine = "ReferredToNeonatolgistBy: " & myInfant.Pregnancy.ReferredToNeonatolgistBy
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' Feeding preference prints as a code followed by its name.
        myFormatLine = "FeedingPrefCode: " & myInfant.Pregnancy.FeedingPrefCode
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "FeedingPref: " & myInfant.Pregnancy.FeedingPref
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' Breast pump and labor onset follow the same three-line date, time and combined layout.
        myFormatLine = "FirstBreastPumpDate: "
        If myInfant.Pregnancy.FirstBreastPumpDate IsNot Nothing Then myFormatLine = "FirstBreastPumpDate: " & myInfant.Pregnancy.FirstBreastPumpDate.Value.ToStrISODateTimeFmt
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "FirstBreastPumpTime: " & myInfant.Pregnancy.FirstBreastPumpTime
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "FirstBreastPumpDateTime: "
        If myInfant.Pregnancy.FirstBreastPumpDateTime IsNot Nothing Then myFormatLine = "FirstBreastPumpDateTime: " & myInfant.Pregnancy.FirstBreastPumpDateTime.Value.ToStrISODateTimeFmt
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "LaborOnsetDate: "
        If myInfant.Pregnancy.LaborOnsetDate IsNot Nothing Then myFormatLine = "LaborOnsetDate: " & myInfant.Pregnancy.LaborOnsetDate.Value.ToStrISODateTimeFmt
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "LaborOnsetTime: " & myInfant.Pregnancy.LaborOnsetTime
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "LaborOnsetDateTime: "
        If myInfant.Pregnancy.LaborOnsetDateTime IsNot Nothing Then myFormatLine = "LaborOnsetDateTime: " & myInfant.Pregnancy.LaborOnsetDateTime.Value.ToStrISODateTimeFmt
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' This is the pregnancy's UltimateDeliveryMethod. The infant's own value was printed in
        ' the infant section, so the two can be compared line against line.
        myFormatLine = "UltimateDeliveryMethod: " & myInfant.Pregnancy.UltimateDeliveryMethod
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' DeliveredHere and TriedVBAC are ToString lines that follow the delivery method.
        myFormatLine = "DeliveredHere: " & myInfant.Pregnancy.DeliveredHere.ToString
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "TriedVBAC: " & myInfant.Pregnancy.TriedVBAC.ToString
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)


        myFormatLine = "MotherAge: "
        ' MotherAge is read from the pregnancy record and is nullable, so it prints no number when
        ' the record lacks one. It is not worked out here from Mother.DateOfBirth.
        If myInfant.Pregnancy.MotherAge IsNot Nothing Then myFormatLine = "MotherAge: " & myInfant.Pregnancy.MotherAge.Value.ToStrISO
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' BirthHistoryComments is appended whole. Any line breaks it contains go into the single
        ' string handed to Print_Line.
        myFormatLine = "BirthHistoryComments: " & myInfant.Pregnancy.BirthHistoryComments
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' The mother's address prints one component per line. County, state and country each
        ' appear as a value line followed by a name line, for example MotherAddrState and then
        ' MotherAddrStateName.
        myFormatLine = "MotherAddrStreet: " & myInfant.Pregnancy.MotherAddrStreet
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherAddrApptNumber: " & myInfant.Pregnancy.MotherAddrApptNumber
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherAddrCity: " & myInfant.Pregnancy.MotherAddrCity
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherAddrCounty: " & myInfant.Pregnancy.MotherAddrCounty
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherAddrCountyName: " & myInfant.Pregnancy.MotherAddrCountyName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherAddrState: " & myInfant.Pregnancy.MotherAddrState
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherAddrStateName: " & myInfant.Pregnancy.MotherAddrStateName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' The two ZIP parts print on separate lines, ZipCode5 before ZipCode4, with no joining
        ' between them.
        myFormatLine = "MotherAddrZipCode5: " & myInfant.Pregnancy.MotherAddrZipCode5
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherAddrZipCode4: " & myInfant.Pregnancy.MotherAddrZipCode4
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherAddressCountryID: " & myInfant.Pregnancy.MotherAddressCountryID
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherAddressCountry: " & myInfant.Pregnancy.MotherAddressCountry
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' MotherInsideCity is a ToString line placed after the address it refers to.
        myFormatLine = "MotherInsideCity: " & myInfant.Pregnancy.MotherInsideCity.ToString
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' Phone, alternate phone, fax, pager, email and web site are appended without checks. Each
        ' prints its label even when empty.
        myFormatLine = "MotherPhone: " & myInfant.Pregnancy.MotherPhone
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherAlternatePhone: " & myInfant.Pregnancy.MotherAlternatePhone
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherFax: " & myInfant.Pregnancy.MotherFax
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherPager: " & myInfant.Pregnancy.MotherPager
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherEmail: " & myInfant.Pregnancy.MotherEmail
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherWebSite: " & myInfant.Pregnancy.MotherWebSite
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' From here to the religion lines, each attribute prints as an identifier followed by its
        ' name: marital status, occupation, industry, primary language, second language and
        ' religion. Employer is the one line in this stretch without an identifier.
        myFormatLine = "MotherMaritalStatusID: " & myInfant.Pregnancy.MotherMaritalStatusID
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherMaritalStatus: " & myInfant.Pregnancy.MotherMaritalStatus
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherEmployer: " & myInfant.Pregnancy.MotherEmployer
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherOccupationID: " & myInfant.Pregnancy.MotherOccupationID
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherOccupation: " & myInfant.Pregnancy.MotherOccupation
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherIndustryID: " & myInfant.Pregnancy.MotherIndustryID
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherIndustry: " & myInfant.Pregnancy.MotherIndustry
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherPrimaryLanguageID: " & myInfant.Pregnancy.MotherPrimaryLanguageID
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherPrimaryLanguage: " & myInfant.Pregnancy.MotherPrimaryLanguage
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherSecondLanguageID: " & myInfant.Pregnancy.MotherSecondLanguageID
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherSecondLanguage: " & myInfant.Pregnancy.MotherSecondLanguage
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherReligionID: " & myInfant.Pregnancy.MotherReligionID
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherReligion: " & myInfant.Pregnancy.MotherReligion
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "MotherYearsOfEducation: "
        ' MotherYearsOfEducation is the only nullable number in the mother's social block.
        If myInfant.Pregnancy.MotherYearsOfEducation IsNot Nothing Then myFormatLine = "MotherYearsOfEducation: " & myInfant.Pregnancy.MotherYearsOfEducation.Value.ToStrISO
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' Primary and secondary insurance plans each print an ID line and a name line. These are
        ' the last lines before the admission header.
        myFormatLine = "InsPlanIDPrimary: " & myInfant.Pregnancy.InsPlanIDPrimary
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "InsPlanPrimary: " & myInfant.Pregnancy.InsPlanPrimary
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "InsPlanIDSecondary: " & myInfant.Pregnancy.InsPlanIDSecondary
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "InsPlanSecondary: " & myInfant.Pregnancy.InsPlanSecondary
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' The admission header prints before ActiveAdmission is reassigned, but no admission value
        ' is read until after that assignment.
        myFormatLine = "ADMIT STUFF *********************************"
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' This reassigns ActiveAdmission on the local myInfant only. Infant, used by the flowsheet
        ' and FluidNutrition sections, keeps its own ActiveAdmission. This line must stay before
        ' the department-stay section, which reads the stay through myInfant.ActiveAdmission.
        myInfant.ActiveAdmission = myInfant.FirstAdmission
        ' Only the first admission is listed. For an infant with more than one admission, later
        ' ones never appear in this output.
        myAD = myInfant.FirstAdmission

        myFormatLine = "AdmitDate as of 8/28/2012 14:10: "
        ' When AdmitDate has a value, the label is replaced by a plain "AdmitDate: ", so the "as
        ' of" wording appears only on lines with no date. The same swap happens for DischargeDate,
        ' StartDate and EndDate. The DateTime lines keep the wording whether or not a value is
        ' present.
        If myAD.AdmitDate IsNot Nothing Then myFormatLine = "AdmitDate: " & myAD.AdmitDate.Value.ToStrISODateFmt
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' AdmitTime is appended without a check, so its label keeps the "as of" wording whether or
        ' not a time exists. Only the date line swaps its label.
        myFormatLine = "AdmitTime as of 8/28/2012 14:10: " & myAD.AdmitTime
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "AdmitDateTime as of 8/28/2012 14:10: "
        ' AdmitDate goes through ToStrISODateFmt and AdmitDateTime through ToStrISODateTimeFmt.
        ' The date, time and combined lines can therefore be compared for one admission.
        If myAD.AdmitDateTime IsNot Nothing Then myFormatLine = "AdmitDateTime as of 8/28/2012 14:10: " & myAD.AdmitDateTime.Value.ToStrISODateTimeFmt
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' The transfer-from hospital prints as ID then name. This matches the transfer-to pair
        ' near the discharge lines.
        myFormatLine = "HospitalIDTransferedFrom: " & myAD.HospitalIDTransferedFrom
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "HospitalTransferedFrom: " & myAD.HospitalTransferedFrom
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "Weight: "
        ' Weight is nullable and uses ToStrISO, unlike the ToStrISODecimalPlaces form used for the
        ' birth measurements.
        If myAD.Weight IsNot Nothing Then myFormatLine = "Weight: " & myAD.Weight.Value.ToStrISO
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' Each doctor on the admission prints an ID line, three name-part lines and two
        ' combined-name lines. This holds for the admit, primary and pediatrician doctors here and
        ' for the discharge doctor further down.
        myFormatLine = "DoctorIDAdmit: " & myAD.DoctorIDAdmit
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DoctorAdmitLastName: " & myAD.DoctorAdmitLastName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DoctorAdmitMiddleName: " & myAD.DoctorAdmitMiddleName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DoctorAdmitFirstName: " & myAD.DoctorAdmitFirstName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' The label reads NameFirstMiddleLast, but the value comes from DoctorAdmitNameFirstLast.
        ' The same label and property pairing repeats for the primary, pediatrician and discharge
        ' doctors.
        myFormatLine = "DoctorAdmitNameFirstMiddleLast: " & myAD.DoctorAdmitNameFirstLast
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DoctorAdmitNameLastFirst: " & myAD.DoctorAdmitNameLastFirst
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DoctorIDPrimary: " & myAD.DoctorIDPrimary
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DoctorPrimaryLastName: " & myAD.DoctorPrimaryLastName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DoctorPrimaryMiddleName: " & myAD.DoctorPrimaryMiddleName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DoctorPrimaryFirstName: " & myAD.DoctorPrimaryFirstName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DoctorPrimaryNameFirstMiddleLast: " & myAD.DoctorPrimaryNameFirstLast
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DoctorPrimaryNameLastFirst: " & myAD.DoctorPrimaryNameLastFirst
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DoctorIDPediatrician: " & myAD.DoctorIDPediatrician
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DoctorPediatricianLastName: " & myAD.DoctorPediatricianLastName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DoctorPediatricianMiddleName: " & myAD.DoctorPediatricianMiddleName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DoctorPediatricianFirstName: " & myAD.DoctorPediatricianFirstName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DoctorPediatricianNameFirstMiddleLast: " & myAD.DoctorPediatricianNameFirstLast
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DoctorPediatricianNameLastFirst: " & myAD.DoctorPediatricianNameLastFirst
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' Admission Comments are appended whole, with no length limit applied here.
        myFormatLine = "Comments: " & myAD.Comments
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' This is the admission's BandNumber, the second line with that label after the infant's
        ' own.
        myFormatLine = "BandNumber: " & myAD.BandNumber
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "ReminderIDFullfilled: "
        ' ReminderIDFullfilled is nullable and is formatted with ToStrISO.
        If myAD.ReminderIDFullfilled IsNot Nothing Then myFormatLine = "ReminderIDFullfilled: " & myAD.ReminderIDFullfilled.Value.ToStrISO
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "AccountNumber: " & myAD.AccountNumber
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' Admit type prints as ID then name.
        myFormatLine = "AdmitTypeID: " & myAD.AdmitTypeID

        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "AdmitType: " & myAD.AdmitType
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DischargeDate as of 8/28/2012 14:10: "
        ' When no discharge date, time or combined value is recorded, all three discharge lines
        ' keep the "as of" wording and end right after the label. An empty discharge block is
        ' therefore what a record without a discharge produces.
        If myAD.DischargeDate IsNot Nothing Then myFormatLine = "DischargeDate: " & myAD.DischargeDate.Value.ToStrISODateFmt
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DischargeTime as of 8/28/2012 14:10: " & myAD.DischargeTime
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DischargeDateTime as of 8/28/2012 14:10: "
        If myAD.DischargeDateTime IsNot Nothing Then myFormatLine = "DischargeDateTime as of 8/28/2012 14:10: " & myAD.DischargeDateTime.Value.ToStrISODateTimeFmt
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' The transfer-to hospital, the long-term care provider and the other agency each print as
        ' ID then name.
        myFormatLine = "HospitalIDTransferedTo: " & myAD.HospitalIDTransferedTo
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "HospitalTransferedTo: " & myAD.HospitalTransferedTo
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "TransLTcareProviderID: " & myAD.TransLTcareProviderID
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "TransLTCareProvider: " & myAD.TransLTCareProvider
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "TransOtherAgencyID: " & myAD.TransOtherAgencyID
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "TransOtherAgency: " & myAD.TransOtherAgency

        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' The discharge doctor's name parts print last, first, middle. The admit, primary and
        ' pediatrician blocks print last, middle, first.
        myFormatLine = "DoctorIDDischarge: " & myAD.DoctorIDDischarge
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DoctorDischargeLastName: " & myAD.DoctorDischargeLastName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DoctorDischargeFirstName: " & myAD.DoctorDischargeFirstName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DoctorDischargeMiddleName: " & myAD.DoctorDischargeMiddleName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DoctorDischargeNameFirstMiddleLast: " & myAD.DoctorDischargeNameFirstLast
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DoctorDischargeNameLastFirst: " & myAD.DoctorDischargeNameLastFirst
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' Discharge disposition prints as code ID then name.
        myFormatLine = "DischargeDispositionCodeID: " & myAD.DischargeDispositionCodeID
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DischargeDisposition: " & myAD.DischargeDisposition
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' DischargedToDept prints as ID then name, after the disposition.
        myFormatLine = "DischargedToDeptID: " & myAD.DischargedToDeptID
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DischargedToDept: " & myAD.DischargedToDept
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' AgencyContactName and AgencyContactPhone follow the transfer and disposition lines.
        myFormatLine = "AgencyContactName: " & myAD.AgencyContactName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "AgencyContactPhone: " & myAD.AgencyContactPhone
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' CauseOfDeath is appended as it stands and prints its label even when empty.
        myFormatLine = "CauseOfDeath: " & myAD.CauseOfDeath
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' The RN contact nurse prints an ID and three name parts, in the order first, middle,
        ' last. Unlike the doctors, the nurse has no combined-name lines.
        myFormatLine = "NurseIDforRNcontact: " & myAD.NurseIDforRNcontact
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "NurseForRNcontactFirstName: " & myAD.NurseForRNcontactFirstName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "NurseForRNcontactMiddleName: " & myAD.NurseForRNcontactMiddleName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "NurseForRNcontactLastName: " & myAD.NurseForRNcontactLastName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' DischargeFormula and FormulaFrequency always print. FormulaAmount, which follows them,
        ' does not.
        myFormatLine = "DischargeFormula: " & myAD.DischargeFormula
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "FormulaFrequency: " & myAD.FormulaFrequency
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' Unlike the other nullable fields, FormulaAmount prints no line at all when it has no
        ' value, so the number of admission lines varies from record to record.
        If myAD.FormulaAmount IsNot Nothing Then
            ' FormulaAmount uses ToStrISODecimalPlaces(-1, "", ""), like the birth measurements.
            myFormatLine = "FormulaAmount: " & myAD.FormulaAmount.Value.ToStrISODecimalPlaces(-1, "", "")
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
        End If

        ' TreatmentPlan is appended whole.
        myFormatLine = "TreatmentPlan: " & myAD.TreatmentPlan
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' FamilyInformedOfLHN is a ToString line followed by the LHN agency as ID and name.
        myFormatLine = "FamilyInformedOfLHN: " & myAD.FamilyInformedOfLHN.ToString
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "LHNAgencyID: " & myAD.LHNAgencyID
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "LHNAgency: " & myAD.LHNAgency
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' The alternate contact prints one line each for the name, the relationship ID and name,
        ' two address lines, city, state, both ZIP parts and phone.
        myFormatLine = "AltContactName: " & myAD.AltContactName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "AltContactRelationshipID: " & myAD.AltContactRelationshipID
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "AltContactRelationship: " & myAD.AltContactRelationship
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "AltContactAddr1: " & myAD.AltContactAddr1
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "AltContactAddr2: " & myAD.AltContactAddr2
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "AltContactCity: " & myAD.AltContactCity
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "AltContactState: " & myAD.AltContactState
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "AltContactZip5: " & myAD.AltContactZip5
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "AltContactZip4: " & myAD.AltContactZip4
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "AltContactPhone: " & myAD.AltContactPhone
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' The adoption fields are two ToString lines around AdoptionType, followed by the adoptive
        ' mother's name and phone.
        myFormatLine = "PlacedForAdoption: " & myAD.PlacedForAdoption.ToString
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "AdoptionType: " & myAD.AdoptionType
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "AdoptionInfoPublishPermitted: " & myAD.AdoptionInfoPublishPermitted.ToString
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "AdoptiveMotherName: " & myAD.AdoptiveMotherName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "AdoptiveMotherPhone: " & myAD.AdoptiveMotherPhone
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "EstimatedDischargeDate: "
        ' EstimatedDischargeDate is formatted with ToStrISODateTimeFmt, while DischargeDate above
        ' uses ToStrISODateFmt. It keeps its plain label whether or not it has a value.
        If myAD.EstimatedDischargeDate IsNot Nothing Then myFormatLine = "EstimatedDischargeDate: " & myAD.EstimatedDischargeDate.Value.ToStrISODateTimeFmt
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' BreastFeed, TubeFeed and BottleFeed are the last three admission lines, and each is a
        ' ToString line.
        myFormatLine = "BreastFeed: " & myAD.BreastFeed.ToString
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "TubeFeed: " & myAD.TubeFeed.ToString
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "BottleFeed: " & myAD.BottleFeed.ToString
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DEPARTMENT STAY STUFF *********************************"
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' This is FirstDepartmentStay of the admission set above, so it is the earliest stay of
        ' the first admission. The "as of" wording in the labels below is fixed text and filters
        ' nothing. myDS is used without a Nothing check, so every property read below assumes the
        ' admission has at least one department stay.
        myDS = myInfant.ActiveAdmission.FirstDepartmentStay

        ' DepartmentID and DepartmentName carry the "as of" wording on every record, since neither
        ' line swaps its label.
        myFormatLine = "DepartmentID as of 8/28/2012 14:10: " & myDS.DepartmentID
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "DepartmentName as of 8/28/2012 14:10: " & myDS.DepartmentName
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "StartDate as of 8/28/2012 14:10: "
        If myDS.StartDate IsNot Nothing Then myFormatLine = "StartDate: " & myDS.StartDate.Value.ToStrISODateFmt
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' StartTime is appended without a check, so it keeps the "as of" label in every case.
        myFormatLine = "StartTime as of 8/28/2012 14:10: " & myDS.StartTime
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "StartDateTime as of 8/28/2012 14:10: "
        If myDS.StartDateTime IsNot Nothing Then myFormatLine = "StartDateTime as of 8/28/2012 14:10: " & myDS.StartDateTime.Value.ToStrISODateTimeFmt
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "EndDate as of 8/28/2012 14:10: "
        ' Take a stay that has started but has no end recorded. The output reads "StartDate: "
        ' followed by a date, and the three End lines then print their "as of" labels with nothing
        ' after them.
        If myDS.EndDate IsNot Nothing Then myFormatLine = "EndDate: " & myDS.EndDate.Value.ToStrISODateFmt
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "EndTime as of 8/28/2012 14:10: " & myDS.EndTime
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = "EndDateTime as of 8/28/2012 14:10: "
        If myDS.EndDateTime IsNot Nothing Then myFormatLine = "EndDateTime as of 8/28/2012 14:10: " & myDS.EndDateTime.Value.ToStrISODateTimeFmt
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        ' Two empty lines close the record details before the fluid and nutrition figures.
        myFormatLine = ""
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        myFormatLine = ""
        ' This second blank line means the record details end with two empty lines, whichever
        ' branch follows.
        Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)


        ' NursingFlowsheetEnabled is read here but not set. It decides whether the figures come
        ' from myFNCalcs and the working weight, or from one FluidNutrition row. Both branches
        ' print after the same record sections.
        If NursingFlowsheetEnabled = True Then

            ' The working weight is taken as of DataRetrievalEndDateTime, the end of the note
            ' window, using the General weight type.
            Dim myMWW As New WorkingWeight(WorkingWeight.WorkWeightType.General, Infant, DataRetrievalEndDateTime)

            ' If no weight is found, the Working Weight line is left out entirely while every
            ' other line still prints.
            If myMWW.fo.WeightFound = True Then
                ' The weight is written with a decimal-places argument of 0, while the intake and
                ' output figures below use 5. It is followed by the weight's own recorded date and
                ' time, which can differ from the end of the window.
                myFormatLine = "Working Weight: " & myMWW.fo.Value.ToStrISODecimalPlaces(0, Nothing, Nothing) & "  " & myMWW.fo.WeightDateTime.ToStrISODateTimeFmt
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            End If

            ' BirthDateTime is read from Infant with the same IsNot Nothing check used for
            ' myInfant above, so a missing birth date and time prints the label alone.
            myFormatLine = "BirthDate: "
            If Infant.BirthDateTime IsNot Nothing Then myFormatLine = "BirthDate: " & Infant.BirthDateTime.Value.ToStrISODateFmt
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            ' This shows the retrieval window. The working weight above was taken at its end.
            myFormatLine = "Note TimeFrame: " & DataRetrievalStartDateTime.ToStrISODateTimeFmt & " to " & DataRetrievalEndDateTime.ToStrISODateTimeFmt
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            ' Values in this branch come from myFNCalcs, which this routine reads but never
            ' builds. They reflect whatever state myFNCalcs holds when the routine is called.
            myFormatLine = "AgeAtStartDate: " & myFNCalcs.AgeAtStartDate.ToStrISO
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            ' DOLAtStartDate is formatted with ToStrISO, like AgeAtStartDate.
            myFormatLine = "DOLAtStartDate: " & myFNCalcs.DOLAtStartDate.ToStrISO
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            ' PMAAtStartDate is appended as it stands, without ToStrISO. The PMA values in the
            ' first-event, IV and regain groups below are treated the same way, while their Age
            ' and DOL values go through ToStrISO.
            myFormatLine = "PMAAtStartDate: " & myFNCalcs.PMAAtStartDate
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            myFormatLine = ""
            ' A blank line separates the age figures from the enteral block. The IV, totals,
            ' outputs and growth blocks also begin with a blank line and a header, while the
            ' targets begin with a blank line only.
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' Headers in this branch are plain words without the asterisk runs used for the record
            ' sections.
            myFormatLine = "FROM ENTERAL FEEDS"
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            ' Labels in the enteral block end with " :" and have no space after the colon. The IV,
            ' totals, targets and output blocks use " : ", so anything that reads this output by
            ' label has to allow for both forms.
            myFormatLine = "POcc :" & myFNCalcs.POcc.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "POPctEnteral :" & myFNCalcs.POPctEnteral.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            ' Each feeding route prints an amount and its share of enteral intake, PO above and NG
            ' here.
            myFormatLine = "NGcc :" & myFNCalcs.NGcc.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "NGPctEnteral :" & myFNCalcs.NGPctEnteral.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            ' OralNGCC and OralNGCCPerKg follow the separate PO and NG lines, so they can be
            ' checked against the two above.
            myFormatLine = "OralNGCC :" & myFNCalcs.OralNGCC.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "OralNGCCPerKg :" & myFNCalcs.OralNGCCPerKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' Protein is shown as grams, grams per kg and calories. Fat below has grams and grams
            ' per kg but no calorie line.
            myFormatLine = "EnteralProteinGrams :" & myFNCalcs.EnteralProteinGrams.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "EnteralProteinGramsPerKg :" & myFNCalcs.EnteralProteinGramsPerKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "EnteralProteinCalories :" & myFNCalcs.EnteralProteinCalories.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "EnteralFatGrams :" & myFNCalcs.EnteralFatGrams.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "EnteralFatGramsPerKg :" & myFNCalcs.EnteralFatGramsPerKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' PoNGCalories and its per-kg value are the only enteral calorie figures in this block
            ' apart from protein calories.
            myFormatLine = "PoNGCalories :" & myFNCalcs.PoNGCalories.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "PoNGCaloriesPerKg :" & myFNCalcs.PoNGCaloriesPerKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' BreastCount and BreastFeedMinutes go through the same ToStrISODecimalPlaces(5, ...)
            ' call as the volumes around them. A count is written with the same decimal-places
            ' argument as a volume.
            myFormatLine = "BreastCount :" & myFNCalcs.BreastCount.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "BreastFeedMinutes :" & myFNCalcs.BreastFeedMinutes.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' Breast milk prints a volume and its share of enteral intake, in the same pattern as
            ' PO and NG.
            myFormatLine = "BreastMilkCC :" & myFNCalcs.BreastMilkCC.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "BreastMilkPctEnteral :" & myFNCalcs.BreastMilkPctEnteral.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' The MOM volumes are split into BottleTube and Breast, each followed by its per-kg
            ' line. The suffix is spelled PerKG here rather than PerKg, which matters when
            ' searching labels.
            myFormatLine = "MOMBottleTubeMl :" & myFNCalcs.MOMBottleTubeMl.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "MOMBottleTubeMlPerKG :" & myFNCalcs.MOMBottleTubeMlPerKG.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "MOMBreastMl :" & myFNCalcs.MOMBreastMl.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "MOMBreastMlPerKG :" & myFNCalcs.MOMBreastMlPerKG.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' Donor milk and formula each print a volume and a per-kg line, closing the list of
            ' enteral volumes.
            myFormatLine = "DonorMilkMl :" & myFNCalcs.DonorMilkMl.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "DonorMilkMlPerKG :" & myFNCalcs.DonorMilkMlPerKG.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            myFormatLine = "FormulaMl :" & myFNCalcs.FormulaMl.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "FormulaMlPerKG :" & myFNCalcs.FormulaMlPerKG.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' The ByType and ByRoute values are appended as they stand, without the decimal
            ' formatting used for the amounts above.
            myFormatLine = "EnteralAmtByType : " & myFNCalcs.EnteralAmtByType
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "EnteralAmtPerKgByType : " & myFNCalcs.EnteralAmtPerKgByType
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "EnteralFeedsByRoute : " & myFNCalcs.EnteralFeedsByRoute
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)


            ' Each first-event group prints either its four lines or a single not-found line
            ' naming all four fields, so the line count depends on which events occurred.
            If myFNCalcs.FirstFeed IsNot Nothing Then
                ' This line applies ToStrISODateFmt to FeedDateTime. MostRecentDiet below applies
                ' ToStrISODateTimeFmt to the same property of its own feed object.
                myFormatLine = "FirstFeedDate :" & myFNCalcs.FirstFeed.FeedDateTime.ToStrISODateFmt
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                ' FeedAge and FeedDOL use ToStrISO, and they print Age before DOL.
                myFormatLine = "FirstFeedAge :" & myFNCalcs.FirstFeed.FeedAge.ToStrISO
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "FirstFeedDOL :" & myFNCalcs.FirstFeed.FeedDOL.ToStrISO
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "FirstFeedPMA :" & myFNCalcs.FirstFeed.FeedPMA
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            Else
                myFormatLine = "FirstFeedDate, FirstFeedAge, FirstFeedDOL, FirstFeedPMA not found"
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            End If

            ' FirstOralFeed follows the same shape as FirstFeed, either four lines or one, read
            ' from its own object.
            If myFNCalcs.FirstOralFeed IsNot Nothing Then
                myFormatLine = "FirstOralFeedDate :" & myFNCalcs.FirstOralFeed.FeedDateTime.ToStrISODateFmt
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "FirstOralFeedAge :" & myFNCalcs.FirstOralFeed.FeedAge.ToStrISO
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "FirstOralFeedDOL :" & myFNCalcs.FirstOralFeed.FeedDOL.ToStrISO
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "FirstOralFeedPMA :" & myFNCalcs.FirstOralFeed.FeedPMA
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            Else
                myFormatLine = "FirstOralFeedDate, FirstOralFeedAge, FirstOralFeedDOL, FirstOralFeedPMA not found"
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            End If


            ' FirstBreastFeed repeats that shape. Only the object itself is tested, so a feed
            ' object that exists takes the four-line branch regardless of what its inner values
            ' hold.
            If myFNCalcs.FirstBreastFeed IsNot Nothing Then
                myFormatLine = "FirstBreastFeedDate :" & myFNCalcs.FirstBreastFeed.FeedDateTime.ToStrISODateFmt
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "FirstBreastFeedAge :" & myFNCalcs.FirstBreastFeed.FeedAge.ToStrISO
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "FirstBreastFeedDOL :" & myFNCalcs.FirstBreastFeed.FeedDOL.ToStrISO
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "FirstBreastFeedPMA :" & myFNCalcs.FirstBreastFeed.FeedPMA
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            Else
                myFormatLine = "FirstBreastFeedDate, FirstBreastFeedAge, FirstBreastFeedDOL, FirstBreastFeedPMA not found"
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            End If

            ' Diet and feed time are joined on one line with " at ".
            If myFNCalcs.MostRecentFeedInTimeframe IsNot Nothing Then
                myFormatLine = "MostRecentDiet :" & myFNCalcs.MostRecentFeedInTimeframe.FeedDiet & " at " & myFNCalcs.MostRecentFeedInTimeframe.FeedDateTime.ToStrISODateTimeFmt
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            Else
                ' With no feed in the timeframe, a single not-found line replaces the diet line,
                ' so this group prints one line either way.
                myFormatLine = "MostRecentDiet not found"
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            End If

            myFormatLine = ""
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "FROM IVs"
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            ' SolutionCC and SolutionCalories have no per-kg lines, unlike the hyperal and lipid
            ' figures below.
            myFormatLine = "SolutionCC : " & myFNCalcs.SolutionCC.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "SolutionCalories : " & myFNCalcs.SolutionCalories.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' Hyperal protein prints grams, grams per kg and calories, mirroring the enteral
            ' protein lines.
            myFormatLine = "HyperalProteinGrams : " & myFNCalcs.HyperalProteinGrams.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "HyperalProteinGramsPerKg : " & myFNCalcs.HyperalProteinGramsPerKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "HyperalProteinCalories : " & myFNCalcs.HyperalProteinCalories.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' Hyperal prints volume, calories and calories per kg. There is no volume-per-kg line
            ' here.
            myFormatLine = "HyperalCC : " & myFNCalcs.HyperalCC.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "HyperalCalories : " & myFNCalcs.HyperalCalories.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "HyperalCaloriesPerKg : " & myFNCalcs.HyperalCaloriesPerKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' Lipid prints volume, grams, grams per kg and calories. The non-flowsheet path also
            ' prints LipidGramsPerKg and LipidCalories, but takes them from FNCalcsNonNursing.
            myFormatLine = "LipidCC : " & myFNCalcs.LipidCC.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "LipidGrams : " & myFNCalcs.LipidGrams.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "LipidGramsPerKg : " & myFNCalcs.LipidGramsPerKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "LipidCalories : " & myFNCalcs.LipidCalories.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' Blood product and RingersSolutionCC each print a volume only.
            myFormatLine = "BloodProductCC : " & myFNCalcs.BloodProductCC.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            myFormatLine = "RingersSolutionCC : " & myFNCalcs.RingersSolutionCC.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            If myFNCalcs.FirstTPNLipids IsNot Nothing Then
                ' FirstTPNLipids exposes IVDate, IVAge, IVDOL and IVPMA rather than the Feed
                ' names. Like the feed groups, it prints Age before DOL.
                myFormatLine = "FirstTPNLipidsDate :" & myFNCalcs.FirstTPNLipids.IVDate.ToStrISODateFmt
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "FirstTPNLipidsAge :" & myFNCalcs.FirstTPNLipids.IVAge.ToStrISO
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "FirstTPNLipidsDOL :" & myFNCalcs.FirstTPNLipids.IVDOL.ToStrISO
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "FirstTPNLipidsPMA :" & myFNCalcs.FirstTPNLipids.IVPMA
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            Else
                myFormatLine = "FirstTPNLipidsDate, FirstTPNLipidsAge, FirstTPNLipidsDOL, FirstTPNLipidsPMA not found"
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            End If

            ' When found, this group prints one line per field. When missing, it prints one line
            ' listing all eleven field names, with no not-found wording.
            If myFNCalcs.MostRecentHyperalIVinTimeframe IsNot Nothing Then
                ' In the found branch the order is IVDate, IVDOL, IVAge, IVPMA. DOL comes before
                ' Age here, the reverse of the first-event groups.
                myFormatLine = "MostRecentHyperalIVinTimeframe.IVDate :" & myFNCalcs.MostRecentHyperalIVinTimeframe.IVDate.ToStrISODateFmt
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "MostRecentHyperalIVinTimeframe.IVDOL :" & myFNCalcs.MostRecentHyperalIVinTimeframe.IVDOL.ToStrISO
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "MostRecentHyperalIVinTimeframe.IVAge :" & myFNCalcs.MostRecentHyperalIVinTimeframe.IVAge.ToStrISO
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "MostRecentHyperalIVinTimeframe.IVPMA :" & myFNCalcs.MostRecentHyperalIVinTimeframe.IVPMA
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                ' IVComponents is appended as it stands, and the amounts after it use the
                ' five-place argument.
                myFormatLine = "MostRecentHyperalIVinTimeframe.IVComponents :" & myFNCalcs.MostRecentHyperalIVinTimeframe.IVComponents
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "MostRecentHyperalIVinTimeframe.IVAmount :" & myFNCalcs.MostRecentHyperalIVinTimeframe.IVAmount.ToStrISODecimalPlaces(5, Nothing, Nothing)
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "MostRecentHyperalIVinTimeframe.IVAmountPerKg :" & myFNCalcs.MostRecentHyperalIVinTimeframe.IVAmountPerKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "MostRecentHyperalIVinTimeframe.IVLipidGrams :" & myFNCalcs.MostRecentHyperalIVinTimeframe.IVLipidGrams.ToStrISODecimalPlaces(5, Nothing, Nothing)
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "MostRecentHyperalIVinTimeframe.IVLipidGramsPerKg :" & myFNCalcs.MostRecentHyperalIVinTimeframe.IVLipidGramsPerKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "MostRecentHyperalIVinTimeframe.IVProteinGrams :" & myFNCalcs.MostRecentHyperalIVinTimeframe.IVProteinGrams.ToStrISODecimalPlaces(5, Nothing, Nothing)
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "MostRecentHyperalIVinTimeframe.IVProteinGramsPerKg :" & myFNCalcs.MostRecentHyperalIVinTimeframe.IVProteinGramsPerKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            Else
                ' The field names are concatenated into a single line, and every name ends with a
                ' comma, including the last.
                myFormatLine = "MostRecentHyperalIVinTimeframe.IVDate,"
                myFormatLine = myFormatLine & "MostRecentHyperalIVinTimeframe.IVDOL,"
                myFormatLine = myFormatLine & "MostRecentHyperalIVinTimeframe.IVAge,"
                myFormatLine = myFormatLine & "MostRecentHyperalIVinTimeframe.IVPMA,"
                myFormatLine = myFormatLine & "MostRecentHyperalIVinTimeframe.IVComponents,"
                myFormatLine = myFormatLine & "MostRecentHyperalIVinTimeframe.IVAmount,"
                myFormatLine = myFormatLine & "MostRecentHyperalIVinTimeframe.IVAmountPerKg,"
                myFormatLine = myFormatLine & "MostRecentHyperalIVinTimeframe.IVLipidGrams,"
                myFormatLine = myFormatLine & "MostRecentHyperalIVinTimeframe.IVLipidGramsPerKg,"
                myFormatLine = myFormatLine & "MostRecentHyperalIVinTimeframe.IVProteinGrams,"
                myFormatLine = myFormatLine & "MostRecentHyperalIVinTimeframe.IVProteinGramsPerKg,"
                ' One Print_Line call emits the whole accumulated name list, so a missing Hyperal
                ' IV adds exactly one line ending in "IVProteinGramsPerKg,".
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            End If

            ' Same layout and same missing-value line as the Hyperal group above, read from
            ' MostRecentLipidsIVinTimeframe.
            If myFNCalcs.MostRecentLipidsIVinTimeframe IsNot Nothing Then
                ' The same eleven fields are printed in the same order as the Hyperal found
                ' branch, so the two groups line up field for field.
                myFormatLine = "MostRecentLipidsIVinTimeframe.IVDate :" & myFNCalcs.MostRecentLipidsIVinTimeframe.IVDate.ToStrISODateFmt
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "MostRecentLipidsIVinTimeframe.IVDOL :" & myFNCalcs.MostRecentLipidsIVinTimeframe.IVDOL.ToStrISO
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "MostRecentLipidsIVinTimeframe.IVAge :" & myFNCalcs.MostRecentLipidsIVinTimeframe.IVAge.ToStrISO
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "MostRecentLipidsIVinTimeframe.IVPMA :" & myFNCalcs.MostRecentLipidsIVinTimeframe.IVPMA
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "MostRecentLipidsIVinTimeframe.IVComponents :" & myFNCalcs.MostRecentLipidsIVinTimeframe.IVComponents
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "MostRecentLipidsIVinTimeframe.IVAmount :" & myFNCalcs.MostRecentLipidsIVinTimeframe.IVAmount.ToStrISODecimalPlaces(5, Nothing, Nothing)
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "MostRecentLipidsIVinTimeframe.IVAmountPerKg :" & myFNCalcs.MostRecentLipidsIVinTimeframe.IVAmountPerKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "MostRecentLipidsIVinTimeframe.IVLipidGrams :" & myFNCalcs.MostRecentLipidsIVinTimeframe.IVLipidGrams.ToStrISODecimalPlaces(5, Nothing, Nothing)
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "MostRecentLipidsIVinTimeframe.IVLipidGramsPerKg :" & myFNCalcs.MostRecentLipidsIVinTimeframe.IVLipidGramsPerKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "MostRecentLipidsIVinTimeframe.IVProteinGrams :" & myFNCalcs.MostRecentLipidsIVinTimeframe.IVProteinGrams.ToStrISODecimalPlaces(5, Nothing, Nothing)
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "MostRecentLipidsIVinTimeframe.IVProteinGramsPerKg :" & myFNCalcs.MostRecentLipidsIVinTimeframe.IVProteinGramsPerKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            Else
                myFormatLine = "MostRecentLipidsIVinTimeframe.IVDate,"
                myFormatLine = myFormatLine & "MostRecentLipidsIVinTimeframe.IVDOL,"
                myFormatLine = myFormatLine & "MostRecentLipidsIVinTimeframe.IVAge,"
                myFormatLine = myFormatLine & "MostRecentLipidsIVinTimeframe.IVPMA,"
                myFormatLine = myFormatLine & "MostRecentLipidsIVinTimeframe.IVComponents,"
                myFormatLine = myFormatLine & "MostRecentLipidsIVinTimeframe.IVAmount,"
                myFormatLine = myFormatLine & "MostRecentLipidsIVinTimeframe.IVAmountPerKg,"
                myFormatLine = myFormatLine & "MostRecentLipidsIVinTimeframe.IVLipidGrams,"
                myFormatLine = myFormatLine & "MostRecentLipidsIVinTimeframe.IVLipidGramsPerKg,"
                myFormatLine = myFormatLine & "MostRecentLipidsIVinTimeframe.IVProteinGrams,"
                myFormatLine = myFormatLine & "MostRecentLipidsIVinTimeframe.IVProteinGramsPerKg,"
                ' As with Hyperal, a missing Lipids IV adds one line made of the eleven names,
                ' each ending in a comma.
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            End If


            ' IVcc, IVCalories and IVCaloriesPerKg print after the separate solution, hyperal and
            ' lipid figures, so each sits below the parts it can be compared with.
            myFormatLine = "IVcc : " & myFNCalcs.IVcc.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "IVCalories : " & myFNCalcs.IVCalories.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "IVCaloriesPerKg : " & myFNCalcs.IVCaloriesPerKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            ' TotGlucose is printed with the IV figures and uses the same five-place argument.
            myFormatLine = "TotGlucose : " & myFNCalcs.TotGlucose.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' IVFAm is followed by its Kg counterpart, and both use the five-place formatting.
            myFormatLine = "IVFAm : " & myFNCalcs.IVFAm.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "IVFAmKg : " & myFNCalcs.IVFAmKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "TPNandIL : " & myFNCalcs.TPNandIL.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            ' The label TPNandILPerKg is filled from the property TPNandPerKgIL24hr, so the
            ' printed name and the source property differ.
            myFormatLine = "TPNandILPerKg : " & myFNCalcs.TPNandPerKgIL24hr.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)


            myFormatLine = ""
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "TOTALS FROM ALL INPUTS"
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' TotalFluids and TotalCalories each print a total and a per-kg value. The
            ' non-flowsheet path prints TotalFluid in the singular, so the two branches do not
            ' share every label.
            myFormatLine = "TotalFluids : " & myFNCalcs.TotalFluids.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "TotalFluidsPerKg : " & myFNCalcs.TotalFluidsPerKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            myFormatLine = "TotalCalories : " & myFNCalcs.TotalCalories.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "TotalCaloriesPerKg : " & myFNCalcs.TotalCaloriesPerKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' CaloriesNoProtein and its per-kg value follow the calorie totals.
            myFormatLine = "CaloriesNoProtein : " & myFNCalcs.CaloriesNoProtein.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "CaloriesNoProteinPerKg : " & myFNCalcs.CaloriesNoProteinPerKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' Fat and protein totals are printed per kg only.
            myFormatLine = "FatTotalPerKg : " & myFNCalcs.FatTotalPerKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "ProteinTotalPerKg : " & myFNCalcs.ProteinTotalPerKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' FullOralFeed is printed among the totals rather than with the other first-event feed
            ' groups. It still uses their four-line or not-found layout.
            If myFNCalcs.FullOralFeed IsNot Nothing Then
                myFormatLine = "FullOralFeedDate :" & myFNCalcs.FullOralFeed.FeedDateTime.ToStrISODateFmt
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "FullOralFeedAge :" & myFNCalcs.FullOralFeed.FeedAge.ToStrISO
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "FullOralFeedDOL :" & myFNCalcs.FullOralFeed.FeedDOL.ToStrISO
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "FullOralFeedPMA :" & myFNCalcs.FullOralFeed.FeedPMA
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            Else
                myFormatLine = "FullOralFeedDate, FullOralFeedAge, FullOralFeedDOL, FullOralFeedPMA not found"
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            End If


            '*************************************
            'Targets
            '*************************************
            myFormatLine = ""
            ' The targets block opens with a blank line but prints no header line.
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            ' Each fluid target prints a per-day line and a per-hour line, both stamped with the
            ' same TargetDateTime of that target object. A missing target prints one not-found
            ' line in place of the two.
            If myFNCalcs.CurrFluidTargetMlPerKg IsNot Nothing Then
                ' Both current per-kg lines have two spaces before the unit text, while the
                ' previous per-kg lines have one, so the spacing differs between the Curr and Prev
                ' output.
                myFormatLine = "CurrFluidTargetMlPerKgPerDay : " & _
                    myFNCalcs.CurrFluidTargetMlPerKg.TargetAmountPerDay.ToStrISODecimalPlaces(5, Nothing, Nothing) & _
                    "  ml/kg/day at " & _
                    myFNCalcs.CurrFluidTargetMlPerKg.TargetDateTime.ToStrISODateTimeFmt
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

                myFormatLine = "CurrFluidTargetMlPerKgPerHr : " & _
                    myFNCalcs.CurrFluidTargetMlPerKg.TargetAmountPerHr.ToStrISODecimalPlaces(5, Nothing, Nothing) & _
                    "  ml/kg/hr at " & _
                    myFNCalcs.CurrFluidTargetMlPerKg.TargetDateTime.ToStrISODateTimeFmt
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            Else
                ' This not-found text has two spaces before "not found", unlike the Prev line
                ' below.
                myFormatLine = "CurrFluidTargetMlPerKg  not found"
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            End If


            ' The previous per-kg target uses the same two-line layout, per day then per hour,
            ' with its own TargetDateTime.
            If myFNCalcs.PrevFluidTargetMlPerKg IsNot Nothing Then
                myFormatLine = "PrevFluidTargetMlPerKgPerDay : " & _
                    myFNCalcs.PrevFluidTargetMlPerKg.TargetAmountPerDay.ToStrISODecimalPlaces(5, Nothing, Nothing) & _
                    " ml/kg/day at " & _
                    myFNCalcs.PrevFluidTargetMlPerKg.TargetDateTime.ToStrISODateTimeFmt
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

                myFormatLine = "PrevFluidTargetMlPerKgPerHr : " & _
                    myFNCalcs.PrevFluidTargetMlPerKg.TargetAmountPerHr.ToStrISODecimalPlaces(5, Nothing, Nothing) & _
                    " ml/kg/hr at " & _
                    myFNCalcs.PrevFluidTargetMlPerKg.TargetDateTime.ToStrISODateTimeFmt
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            Else
                myFormatLine = "PrevFluidTargetMlPerKg not found"
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            End If


            ' CurrFluidTargetMl and PrevFluidTargetMl are separate objects from the per-kg targets
            ' above and are checked on their own, so one kind can be present while the other is
            ' missing. Here the per-hour line prints before the per-day line, the reverse of the
            ' per-kg targets.
            If myFNCalcs.CurrFluidTargetMl IsNot Nothing Then
                ' The ml target lines build " ml/hr" and " at " from separate string pieces. The
                ' printed result is the same as one joined piece.
                myFormatLine = "CurrFluidTargetmlPerHr : " & _
                    myFNCalcs.CurrFluidTargetMl.TargetAmountPerHr.ToStrISODecimalPlaces(5, Nothing, Nothing) & _
                    " ml/hr" & _
                    " at " & _
                myFNCalcs.CurrFluidTargetMl.TargetDateTime.ToStrISODateTimeFmt
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

                myFormatLine = "CurrFluidTargetmlPerDay : " & _
                    myFNCalcs.CurrFluidTargetMl.TargetAmountPerDay.ToStrISODecimalPlaces(5, Nothing, Nothing) & _
                    " ml/day" & _
                    " at " & _
                myFNCalcs.CurrFluidTargetMl.TargetDateTime.ToStrISODateTimeFmt
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            Else
                myFormatLine = "CurrFluidTargetMl not found"
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            End If

            ' The previous ml target mirrors the current one: per hour, then per day, or one
            ' not-found line.
            If myFNCalcs.PrevFluidTargetMl IsNot Nothing Then
                myFormatLine = "PrevFluidTargetmlPerHr : " & _
                    myFNCalcs.PrevFluidTargetMl.TargetAmountPerHr.ToStrISODecimalPlaces(5, Nothing, Nothing) & _
                    " ml/hr" & _
                    " at " & _
                myFNCalcs.PrevFluidTargetMl.TargetDateTime.ToStrISODateTimeFmt
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

                myFormatLine = "PrevFluidTargetmlPerDay : " & _
                    myFNCalcs.PrevFluidTargetMl.TargetAmountPerDay.ToStrISODecimalPlaces(5, Nothing, Nothing) & _
                    " ml/day" & _
                    " at " & _
                myFNCalcs.PrevFluidTargetMl.TargetDateTime.ToStrISODateTimeFmt
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            Else
                myFormatLine = "PrevFluidTargetMl not found"
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            End If


            myFormatLine = ""
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "TOTALS FOR OUTPUTS"
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' Urine output prints a volume and its per-kg figure. The label spells CCPerKg while
            ' the property spells CCperKg, which VB treats as the same name.
            myFormatLine = "UrineOutputCC : " & myFNCalcs.UrineOutputCC.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "UrineOutputCCPerKg : " & myFNCalcs.UrineOutputCCperKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            ' UrineOutputCCPerKgPerHrAtTimeOfLastEntry and UrineOutputCCPerKgPerHrAtTimePeriodEnd
            ' are dereferenced without the Nothing checks used for feeds, IVs and targets, so
            ' myFNCalcs must always supply both objects. Each line pairs its amount with its own
            ' OutputAsOfDateTime.
            myFormatLine = "UrineOutputCCPerKgPerHrAtTimeOfLastEntry : " & _
                myFNCalcs.UrineOutputCCPerKgPerHrAtTimeOfLastEntry.OutputAmount.ToStrISODecimalPlaces(5, Nothing, Nothing) & _
                " as of " & _
                myFNCalcs.UrineOutputCCPerKgPerHrAtTimeOfLastEntry.OutputAsOfDateTime.ToStrISODateTimeFmt
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "UrineOutputCCPerKgPerHrAtTimePeriodEnd : " & _
                myFNCalcs.UrineOutputCCPerKgPerHrAtTimePeriodEnd.OutputAmount.ToStrISODecimalPlaces(5, Nothing, Nothing) & _
                " as of " & _
                myFNCalcs.UrineOutputCCPerKgPerHrAtTimePeriodEnd.OutputAsOfDateTime.ToStrISODateTimeFmt
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)



            ' OtherDrainageTubesCC is a volume only.
            myFormatLine = "OtherDrainageTubesCC : " & myFNCalcs.OtherDrainageTubesCC.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' CTCollector1OutputCC and CTCollector2OutputCC print separately and are followed by
            ' CTOutputCC, so the two collector values can be compared with that line.
            myFormatLine = "CTCollector1OutputCC : " & myFNCalcs.CTCollector1OutputCC.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "CTCollector2OutputCC : " & myFNCalcs.CTCollector2OutputCC.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "CTOutputCC : " & myFNCalcs.CTOutputCC.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' The diaper counts for stool, urine and total go through the five-place decimal
            ' formatting, like the volumes.
            myFormatLine = "DiapersStoolCount : " & myFNCalcs.DiapersStoolCount.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "DiapersUrineCount : " & myFNCalcs.DiapersUrineCount.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "DiapersTotalCount : " & myFNCalcs.DiapersTotalCount.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' StoolAllCount is printed on its own, before the stool volumes.
            myFormatLine = "StoolAllCount : " & myFNCalcs.StoolAllCount.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' Stool volume is followed by its per-kg value.
            myFormatLine = "StoolOutputCC : " & myFNCalcs.StoolOutputCC.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "StoolOutputCCPerKg : " & myFNCalcs.StoolOutputCCPerKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' StoolLastAny and StoolLastDiaper are formatted as date and time without a Nothing
            ' check.
            myFormatLine = "StoolLastAny : " & myFNCalcs.StoolLastAny.ToStrISODateTimeFmt
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "StoolLastDiaper : " & myFNCalcs.StoolLastDiaper.ToStrISODateTimeFmt
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' Other output prints a volume and a per-kg value. Emesis prints a volume only and
            ' ends the output block.
            myFormatLine = "OtherOutputCC : " & myFNCalcs.OtherOutputCC.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "OtherOutputCCPerKg : " & myFNCalcs.OtherOutputCCPerKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "EmesisOutputCC : " & myFNCalcs.EmesisOutputCC.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)


            myFormatLine = ""
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "GROWTH DATA"
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' Regain birth weight data prints four lines when present and one not-found line
            ' otherwise.
            If myFNCalcs.RegainBWData IsNot Nothing Then
                myFormatLine = "Regain BW Date : " & myFNCalcs.RegainBWData.RegainBWDate.ToStrISODateFmt
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "Regain BW DOL : " & myFNCalcs.RegainBWData.RegainBWDOL.ToStrISO
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                ' The Age and PMA lines have no colon after their labels. They read "Regain BW Age
                ' " or "Regain PMA " followed directly by the value, unlike the Date and DOL
                ' lines.
                myFormatLine = "Regain BW Age " & myFNCalcs.RegainBWData.RegainBWAge.ToStrISO
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
                myFormatLine = "Regain PMA " & myFNCalcs.RegainBWData.RegainBWPMA
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            Else
                myFormatLine = "Regain BW Date, Regain BW DOL, Regain BW Age, Regain PMA not found"
                Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            End If

            ' The week's length gain and head-circumference gain use the five-place formatting.
            myFormatLine = "LengthGainForWeek : " & myFNCalcs.LengthGainForWeek.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "HeadCircGainForWeek : " & myFNCalcs.HeadCircGainForWeek.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' GIR is the last flowsheet line before the Return.
            myFormatLine = "GIR : " & myFNCalcs.GIR.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' The flowsheet branch ends the routine here, so the FluidNutrition query below runs
            ' only when NursingFlowsheetEnabled is False. Anything added after this If block will
            ' never print for a flowsheet-enabled unit unless it is placed above this Return.
            Return
        End If

        ' These are declared after the Return, so they exist only on the non-flowsheet path.
        Dim mySQL As String
        ' myTable starts as Nothing and is passed to CreateAndFillDt, which is expected to fill it
        ' before Rows is read.
        Dim myTable As DataTable = Nothing


        ' Top 1 with the descending date-then-time ordering picks the single most recent
        ' FluidNutrition row in the window, and older rows in the same timeframe are never shown.
        ' The Left Join keeps a row whose FormulaID matches no formula, leaving FormulaName null
        ' rather than dropping the row. ClinicalDataTimeFrame is concatenated straight after the
        ' PatientID condition, so it must be empty or start with its own leading space and
        ' conjunction to keep the WHERE clause valid. The filter uses Infant, the class member,
        ' and its ActiveAdmission. It does not use the local myInfant, whose ActiveAdmission was
        ' reassigned earlier.
        mySQL = "Select top 1 FluidNutrition.*, FormulaName from FluidNutrition " & _
                " Left Join Formulas on FluidNutrition.FormulaID = Formulas.FormulaID " & _
                " where orgid = " & GenericADO.SQLStr(Infant.OrgID) & _
                " and AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) & _
                " and PatientID = " & GenericADO.SQLInt(Infant.PatientID) & ClinicalDataTimeFrame & " order by datadate desc, datatime desc "
        ' Rows is read right after this call, so CreateAndFillDt must leave myTable set to a table
        ' even when the query returns no rows.
        Call ICLADO.CreateAndFillDt(mySQL, myTable, Nothing)
        ' With no FluidNutrition row in the window, this section prints nothing, not even a
        ' not-found line, unlike the groups in the flowsheet branch.
        If myTable.Rows.Count > 0 Then
            ' The query already limits the result to one row, so only the first row is ever used.
            myRow = myTable.Rows(0)

            ' The weight handed to FNCalcsNonNursing is MyWW.fo.Value, a member of the class, not
            ' myMWW, which exists only inside the flowsheet branch above. WeightFound is not
            ' consulted on this path, so whatever MyWW.fo.Value holds is what the calculations
            ' receive.
            Dim myFNC As New FNCalcsNonNursing(Infant, myRow, MyWW.fo.Value)

            ' These totals come from FNCalcsNonNursing, not myFNCalcs. They share labels with the
            ' flowsheet totals, but the two branches never print in the same run.
            myFormatLine = "TotalFluid : " & myFNC.TotalFluid.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "TotalFluidPerKg : " & myFNC.TotalFluidPerKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            ' TotalCalories and TotalCaloriesPerKg reuse the labels the flowsheet branch prints.
            myFormatLine = "TotalCalories : " & myFNC.TotalCalories.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "TotalCaloriesPerKg : " & myFNC.TotalCaloriesPerKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' LineCalories1, 2 and 3 print as three separate lines, and no sum of them is shown
            ' here.
            myFormatLine = "LineCalories1 : " & myFNC.LineCalories1.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "LineCalories2 : " & myFNC.LineCalories2.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "LineCalories3 : " & myFNC.LineCalories3.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' LipidCalories and BreastMilkCalories print without per-kg companions.
            myFormatLine = "LipidCalories : " & myFNC.LipidCalories.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)
            myFormatLine = "BreastMilkCalories : " & myFNC.BreastMilkCalories.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

            ' LipidGramsPerKg is the last line printed on this path, since nothing follows the If
            ' block.
            myFormatLine = "LipidGramsPerKg : " & myFNC.LipidGramsPerKg.ToStrISODecimalPlaces(5, Nothing, Nothing)
            Print_Line(myFormatLine, 3, LineTypeEnum.DataLine)

        End If

    End Sub

End Class
End Namespace
