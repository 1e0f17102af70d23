Imports System.ComponentModel

Namespace NNM
Partial Public Class NNMInfant
#Region "***  Models ***"
    ''' <summary>
    ''' The setter only stores the value. Changing the mode on a loaded instance does not reset or
    ''' reload any cached model below, so each keeps the new-or-saved choice it made when first
    ''' read.
    ''' </summary>
    Private _EditMode As InfantEditMode
    Public Property EditMode() As InfantEditMode
        Get
            Return Me._EditMode
        End Get
        Set(ByVal value As InfantEditMode)
            Me._EditMode = value
        End Set
    End Property

    ''' <summary>
    ''' The infant model is the root of the others. Every lazy getter below reads its OrgID and
    ''' foreign keys, so it must be set before any of them is read.
    ''' </summary>
    Private _InfantModel As mdlInfant
    ''' <summary>
    ''' The setter stores the model and nothing more. Swapping in a different infant row leaves
    ''' every related model that was already loaded in place. Those models still describe the
    ''' previous infant until each is reassigned, or set to Nothing and read again.
    ''' </summary>
    Public Property InfantModel() As mdlInfant
        Get
            Return Me._InfantModel
        End Get
        Set(ByVal value As mdlInfant)
            Me._InfantModel = value
        End Set
    End Property

    ''' <summary>
    ''' Loaded once on first read. While the infant is unsaved it is a new entry; otherwise it is
    ''' the row for the infant's PregnancyID. A later change to that PregnancyID does not reload it,
    ''' so the relink methods assign the new model themselves. Validate and Commit test the private
    ''' field so that they do not trigger this load.
    ''' </summary>
    Private _pregnancyModel As mdlPregnancy
    ''' <summary>
    ''' Each lazy getter in this region has one shape. A Nothing field triggers a load, the load
    ''' picks new-or-saved from InfantModel, and the result is cached in the field, so later reads
    ''' run no query.
    ''' </summary>
    Public Property PregnancyModel() As mdlPregnancy
        Get
            If Me._pregnancyModel Is Nothing Then
                ' The new-or-saved test runs only on the first read. A model loaded while the
                ' infant was unsaved stays that new entry after a Commit saves the infant, because
                ' nothing here reloads it.
                If InfantModel.IsNewAndUncommited Then
                    ' No query runs for an unsaved infant; the seed is created for the Pregnancies
                    ' table with this infant passed in as context.
                    Me._pregnancyModel = New mdlPregnancy(ModelDataSeed.CreateEntrySeed(Me, "Pregnancies"))
                Else
                    ' OrgID and PregnancyID are read from InfantModel at the moment of loading.
                    ' The same pair filters the delivery statistics, comments and mother
                    ' demographics getters. All four pregnancy-level models therefore follow
                    ' whichever PregnancyID the infant held when each was first read.
                    Me._pregnancyModel = New mdlPregnancy(ModelDataSeed.GetEntrySeed(Me, "Pregnancies", "OrgID = " & GenericADO.SQLStr(InfantModel.FieldStr("OrgID")) & _
                                        " AND PregnancyID = " & GenericADO.DbInt(Me.InfantModel.FieldObj("PregnancyID"))))
                End If
            End If
            Return _pregnancyModel
        End Get
        Set(ByVal value As mdlPregnancy)
            ' Assigning bypasses the lazy load. Assigning Nothing clears the cache, so the next
            ' read loads again from the infant's current OrgID and PregnancyID. This holds for
            ' every model setter in this region.
            _pregnancyModel = value
        End Set
    End Property
    ''' <summary>
    ''' Fetched by OrgID and PregnancyID alone, so infants linked to the same pregnancy read the
    ''' same row.
    ''' </summary>
    Private _pregnancydeliverystatisticsModel As mdlPregnancyDeliveryStatistics
    Public Property PregnancyDeliveryStatisticsModel() As mdlPregnancyDeliveryStatistics
        Get
            If Me._pregnancydeliverystatisticsModel Is Nothing Then
                ' This choice is made apart from PregnancyModel's. If one of the two was first
                ' read before a Commit and the other after it, one can be a new entry while the
                ' other is the saved row.
                If InfantModel.IsNewAndUncommited Then
                    Me._pregnancydeliverystatisticsModel = New mdlPregnancyDeliveryStatistics(ModelDataSeed.CreateEntrySeed(Me, "PregnancyDeliveryStatistics"))
                Else
                    ' The row is found with GetEntrySeed, the same call PregnancyModel uses, not
                    ' the get-or-create call the comments model uses.
                    Me._pregnancydeliverystatisticsModel = New mdlPregnancyDeliveryStatistics(ModelDataSeed.GetEntrySeed(Me, "PregnancyDeliveryStatistics", "OrgID = " & GenericADO.SQLStr(InfantModel.FieldStr("OrgID")) & _
                                        " AND PregnancyID = " & GenericADO.DbInt(Me.InfantModel.FieldObj("PregnancyID"))))
                End If
            End If
            Return _pregnancydeliverystatisticsModel
        End Get
        Set(ByVal value As mdlPregnancyDeliveryStatistics)
            _pregnancydeliverystatisticsModel = value
        End Set
    End Property
    Private _pregnancyCommentsModel As mdlPregnancyComments
    Public Property PregnancyCommentsModel() As mdlPregnancyComments
        Get
            If Me._pregnancyCommentsModel Is Nothing Then
                If InfantModel.IsNewAndUncommited Then
                    ' An unsaved infant gets a new comments entry here, just as the other models
                    ' do; the different seed call below applies only to saved infants.
                    Me._pregnancyCommentsModel = New mdlPregnancyComments(ModelDataSeed.CreateEntrySeed(Me, "PregnancyComments"))
                Else
                    ' Uses GetOrCreateEntrySeed, while the other pregnancy models use
                    ' GetEntrySeed.
                    Me._pregnancyCommentsModel = New mdlPregnancyComments(ModelDataSeed.GetOrCreateEntrySeed(Me, "PregnancyComments", "OrgID = " & GenericADO.SQLStr(InfantModel.FieldStr("OrgID")) & _
                                        " AND PregnancyID = " & GenericADO.DbInt(Me.InfantModel.FieldObj("PregnancyID"))))
                End If
            End If
            Return _pregnancyCommentsModel
        End Get
        Set(ByVal value As mdlPregnancyComments)
            _pregnancyCommentsModel = value
        End Set
    End Property
    Private _pregnancyMotherDemogModel As mdlPregnancyMotherDemog
    Public Property PregnancyMotherDemogModel() As mdlPregnancyMotherDemog
        Get
            If Me._pregnancyMotherDemogModel Is Nothing Then
                If InfantModel.IsNewAndUncommited Then
                    ' Mother demographics are filtered by PregnancyID, not by MotherID, so the
                    ' address and contact data read through PregnancyData are those stored for
                    ' this pregnancy.
                    Me._pregnancyMotherDemogModel = New mdlPregnancyMotherDemog(ModelDataSeed.CreateEntrySeed(Me, "PregnancyMotherDemog"))
                Else
                    Me._pregnancyMotherDemogModel = New mdlPregnancyMotherDemog(ModelDataSeed.GetEntrySeed(Me, "PregnancyMotherDemog", "OrgID = " & GenericADO.SQLStr(InfantModel.FieldStr("OrgID")) & _
                                        " AND PregnancyID = " & GenericADO.DbInt(Me.InfantModel.FieldObj("PregnancyID"))))
                End If
            End If
            Return _pregnancyMotherDemogModel
        End Get
        Set(ByVal value As mdlPregnancyMotherDemog)
            _pregnancyMotherDemogModel = value
        End Set
    End Property

    ''' <summary>
    ''' Keyed on PatientID rather than PregnancyID, so it belongs to this infant alone.
    ''' </summary>
    Private _infantlivebirthmodel As mdlInfantLiveBirth
    Public Property InfantLiveBirthModel() As mdlInfantLiveBirth
        Get
            If Me._infantlivebirthmodel Is Nothing Then
                ' For an unsaved infant this is a new entry, so BirthDate and the other live-birth
                ' properties read whatever that entry holds until it is filled.
                If InfantModel.IsNewAndUncommited Then
                    Me._infantlivebirthmodel = New mdlInfantLiveBirth(ModelDataSeed.CreateEntrySeed(Me, "InfantLiveBirths"))
                Else
                    ' The birth date, time, order, gestational age, measurement, Apgar and
                    ' hospital properties below all read this one model. Whichever of them is read
                    ' first triggers the query.
                    Me._infantlivebirthmodel = New mdlInfantLiveBirth(ModelDataSeed.GetEntrySeed(Me, "InfantLiveBirths", "OrgID = " & GenericADO.SQLStr(InfantModel.FieldStr("OrgID")) & _
                                        " AND PatientID = " & GenericADO.DbInt(Me.InfantModel.FieldObj("PatientID"))))
                End If
            End If
            Return _infantlivebirthmodel
        End Get
        Set(ByVal value As mdlInfantLiveBirth)
            _infantlivebirthmodel = value
        End Set
    End Property
    ''' <summary>
    ''' Keyed on the infant's FetusID, which a new infant receives only in the second infant save of
    ''' Commit.
    ''' </summary>
    Private _Fetusmodel As mdlFetus
    Public Property FetusModel() As mdlFetus
        Get
            If Me._Fetusmodel Is Nothing Then
                If InfantModel.IsNewAndUncommited Then
                    Me._Fetusmodel = New mdlFetus(ModelDataSeed.CreateEntrySeed(Me, "Fetuses"))
                Else
                    ' The membrane rupture and fluid properties below read this model. On a saved
                    ' infant, the first of them read runs the Fetuses query by the infant's
                    ' FetusID.
                    Me._Fetusmodel = New mdlFetus(ModelDataSeed.GetEntrySeed(Me, "Fetuses", "OrgID = " & GenericADO.SQLStr(InfantModel.FieldStr("OrgID")) & _
                                        " AND FetusID = " & GenericADO.DbInt(Me.InfantModel.FieldObj("FetusID"))))
                End If
            End If
            Return _Fetusmodel
        End Get
        Set(ByVal value As mdlFetus)
            _Fetusmodel = value
        End Set
    End Property
    ''' <summary>
    ''' Same lazy rule as the other models. In add mode this is the unsaved mother, which Validate's
    ''' search may replace through AssignExistingMom and the relink methods replace directly.
    ''' </summary>
    Private _mothermodel As mdlmother
    Public Property motherModel() As mdlmother
        Get
            If Me._mothermodel Is Nothing Then
                If InfantModel.IsNewAndUncommited Then
                    ' An unsaved infant starts with a new Mothers entry, not a lookup of any
                    ' existing mother.
                    Me._mothermodel = New mdlmother(ModelDataSeed.CreateEntrySeed(Me, "Mothers"))
                Else
                    ' The filter takes the MotherID stored on the infant row. The MotherData view
                    ' reads through this property on each access, so it sees whatever this getter
                    ' loads or a setter assigns.
                    Me._mothermodel = New mdlmother(ModelDataSeed.GetEntrySeed(Me, "Mothers", "OrgID = " & GenericADO.SQLStr(InfantModel.FieldStr("OrgID")) & _
                                        " AND MotherID = " & GenericADO.DbInt(Me.InfantModel.FieldObj("MotherID"))))
                End If
            End If
            Return _mothermodel
        End Get
        Set(ByVal value As mdlmother)
            _mothermodel = value
        End Set
    End Property
    ''' <summary>
    ''' Created by a field initializer, so it exists with a reference to this infant before either
    ''' constructor body runs, and it is Nothing only if a caller assigns Nothing.
    ''' </summary>
    Private _BirthAdmitVitals As BirthAdmitVitals = New BirthAdmitVitals(Me)

    ''' <summary>
    ''' There is no lazy load here, since the field initializer already made an instance. The setter
    ''' accepts any object, including one built for a different infant, and stores it without
    ''' checks.
    ''' </summary>
    Public Property BirthAdmitVitals() As BirthAdmitVitals
        Get
            Return _BirthAdmitVitals
        End Get
        Set(ByVal value As BirthAdmitVitals)
            _BirthAdmitVitals = value
        End Set
    End Property
#End Region
#Region " Collections (Add, Remove, Delete) "
#End Region
#Region " ReadOnly Properties "
    ''' <summary>
    ''' Cache flag for RaceNameList; once True, the list is not reread for this instance.
    ''' </summary>
    Private Property RaceNameListRetrieved() As Boolean = False
    ''' <summary>
    ''' There is no setter, so a value can come only from code inside this class; left unassigned,
    ''' it reads as Nothing.
    ''' </summary>
    Private _CreatedInProgramRoutine As String
    Public ReadOnly Property CreatedInProgramRoutine() As String
        Get
            Return Me._CreatedInProgramRoutine
        End Get
    End Property
    ''' <summary>
    ''' Set by AssignExistingMom and read by Validate to skip the SSN and name searches once a
    ''' mother is chosen. Both constructors set it False and nothing else here clears it, so a
    ''' caller reusing the instance resets it through this setter.
    ''' </summary>
    Private _ExistingMotherSelected As Boolean
    Public Property ExistingMotherSelected() As Boolean
        Get
            Return _ExistingMotherSelected
        End Get
        Set(ByVal Value As Boolean)
            _ExistingMotherSelected = Value
        End Set
    End Property
#End Region
#Region " Read-Write Properties "

#End Region
#Region " Read-Only Properties "
    ''' <summary>
    ''' Nothing when there is no infant model; the lazy getters read the model field directly
    ''' instead.
    ''' </summary>
    Public ReadOnly Property OrgID() As String Implements IInfant.OrgID
        Get
            ' Is and = share precedence and bind left to right, so this reads as (InfantModel Is
            ' Nothing) = False, that is, a model exists.
            If Me.InfantModel Is Nothing = False Then
                Return Me.InfantModel.FieldStr("OrgID")
            End If
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Zero when there is no infant model; in add mode the value is meaningful only after the first
    ''' infant insert in Commit.
    ''' </summary>
    Public ReadOnly Property PatientID() As Int32 Implements IInfant.PatientID
        Get
            ' The 0 fallback means a caller cannot tell a missing model from a stored PatientID of
            ' 0 by this value alone.
            If Me.InfantModel Is Nothing = False Then
                Return Me.InfantModel.FieldInt("PatientID")
            End If
            Return 0
        End Get
    End Property
    ''' <summary>
    ''' Nothing while the infant row's MotherID is null.
    ''' </summary>
    Public ReadOnly Property MotherID() As Integer?
        Get
            ' Unlike OrgID and PatientID, this property and every one below that reads InfantModel
            ' directly has no Nothing check. Reading any of them before InfantModel is set throws
            ' NullReferenceException.
            If Me.InfantModel.FieldIsNull("MotherID") Then
                Return Nothing
            Else
                Return GenericADO.DbInt(Me.InfantModel.FieldObj("MotherID"))
            End If
        End Get
    End Property
    ''' <summary>
    ''' Declared Double? but filled through DbInt, so it only ever holds whole numbers; the same
    ''' holds for FetusID.
    ''' </summary>
    Public ReadOnly Property PregnancyID() As Double?
        Get
            ' The Integer from DbInt widens to Double on return, so a stored PregnancyID of 42
            ' reads back as 42.0 and compares equal to 42.
            If Me.InfantModel.FieldIsNull("PregnancyID") Then
                Return Nothing
            Else
                Return GenericADO.DbInt(Me.InfantModel.FieldObj("PregnancyID"))
            End If
        End Get
    End Property
    Public ReadOnly Property FetusID() As Double?
        Get
            If Me.InfantModel.FieldIsNull("FetusID") Then
                Return Nothing
            Else
                Return GenericADO.DbInt(Me.InfantModel.FieldObj("FetusID"))
            End If
        End Get
    End Property
    Public ReadOnly Property MedicalRecordNumber() As String
        Get
            ' These plain text fields pass the column straight to DbStr with no FieldIsNull test,
            ' so a null column becomes whatever DbStr returns for it.
            Return GenericADO.DbStr(Me.InfantModel.FieldObj("MedicalRecordNumber"))
        End Get
    End Property
    Public ReadOnly Property SSN() As String
        Get
            ' This is the infant's own SSN; the mother's SSN is read separately through
            ' Mother.SSN.
            Return GenericADO.DbStr(Me.InfantModel.FieldObj("SSN"))
        End Get
    End Property

    Public ReadOnly Property LastName() As String
        Get
            Return GenericADO.DbStr(Me.InfantModel.FieldObj("LastName"))
        End Get
    End Property
    Public ReadOnly Property FirstName() As String
        Get
            Return GenericADO.DbStr(Me.InfantModel.FieldObj("FirstName"))
        End Get
    End Property
    Public ReadOnly Property MiddleName() As String
        Get
            Return GenericADO.DbStr(Me.InfantModel.FieldObj("MiddleName"))
        End Get
    End Property
    ''' <summary>
    ''' A blank middle name adds no space: First, blank, Last gives "First Last"; with Middle it
    ''' gives "First Middle Last".
    ''' </summary>
    Public ReadOnly Property NameFirstMiddleLast() As String
        Get
            Dim mnstr As String = ""
            ' Trim runs before the blank test, so a middle name made only of spaces counts as
            ' blank and adds nothing.
            If Trim(Me.MiddleName) <> "" Then mnstr = " " & Trim(Me.MiddleName)
            Return Trim(Me.FirstName) & mnstr & " " & Trim(Me.LastName)
        End Get
    End Property
    Public ReadOnly Property FullName() As String Implements IInfant.FullName
        Get
            Return CCM(Trim(LastName), CC(Trim(FirstName), Trim(MiddleName)), ", ")
        End Get
    End Property

    Public ReadOnly Property AlsoKnownAs() As String
        Get
            Return GenericADO.DbStr(Me.InfantModel.FieldObj("AlsoKnownAs"))
        End Get
    End Property

    Public ReadOnly Property GenderCodeID() As String
        Get
            Return GenericADO.DbStr(Me.InfantModel.FieldObj("GenderCodeID"))
        End Get
    End Property
    ''' <summary>
    ''' Each read runs a query and nothing is cached, so read it once when it is used repeatedly;
    ''' the other lookup names below behave the same way.
    ''' </summary>
    Public ReadOnly Property GenderName() As String
        Get
            Return GenericADO.DbStr(IclADO.ExecScalar("Select GenderName from GenderCodes where GenderCodeID = " & GenericADO.SQLStr( _
                    Me.GenderCodeID), Nothing, False))
        End Get
    End Property

    Public ReadOnly Property EthnicID() As String
        Get
            Return GenericADO.DbStr(Me.InfantModel.FieldObj("EthnicID"))
        End Get
    End Property
    Public ReadOnly Property EthnicName() As String
        Get
            Return GenericADO.DbStr(IclADO.ExecScalar("Select EthnicName from Ethnics where EthnicID = " & GenericADO.SQLStr(Me.EthnicID), Nothing, False))
        End Get
    End Property
    ''' <summary>
    ''' Only a Nothing result from ExecScalar maps to Nothing; a row whose MUcode is null goes
    ''' through DbInt instead.
    ''' </summary>
    Public ReadOnly Property EthnicMUcode() As Integer?
        Get
            Dim oEthnicMUCode As Object = IclADO.ExecScalar("Select MUcode from Ethnics where EthnicID = " & GenericADO.SQLStr(Me.EthnicID), Nothing, False)
            If oEthnicMUCode Is Nothing Then Return Nothing
            Return GenericADO.DbInt(oEthnicMUCode)
        End Get
    End Property
    Public ReadOnly Property BloodType() As String
        Get
            Return GenericADO.DbStr(Me.InfantModel.FieldObj("BloodType"))
        End Get
    End Property

    Public ReadOnly Property BloodRh() As String
        Get
            Return GenericADO.DbStr(Me.InfantModel.FieldObj("BloodRh"))
        End Get
    End Property
    Public ReadOnly Property ReferredBy() As String
        Get
            Return GenericADO.DbStr(Me.InfantModel.FieldObj("ReferredBy"))
        End Get
    End Property
    Public ReadOnly Property FatherFirstName() As String
        Get
            Return GenericADO.DbStr(Me.InfantModel.FieldObj("FatherFirstName"))
        End Get
    End Property

    Public ReadOnly Property FatherLastName() As String
        Get
            Return GenericADO.DbStr(Me.InfantModel.FieldObj("FatherLastName"))
        End Get
    End Property
    Public ReadOnly Property FatherNameFirstLast() As String
        Get
            ' Both names are trimmed, but the separating space is added either way. A blank first
            ' name therefore gives a leading space before the last name.
            Return Trim(Me.FatherFirstName) & " " & Trim(Me.FatherLastName)
        End Get
    End Property
    ''' <summary>
    ''' With both names blank the result is ", ".
    ''' </summary>
    Public ReadOnly Property FatherNameLastFirst() As String
        Get
            Return Trim(Me.FatherLastName) & ", " & Trim(Me.FatherFirstName)
        End Get
    End Property
    Public ReadOnly Property DataReviewSuccessfull() As Date?
        Get
            ' Date fields test FieldIsNull first, so a null column returns Nothing. The Boolean
            ' fields that follow have no such test and go straight through DbBool, so they cannot
            ' report a missing value.
            If Me.InfantModel.FieldIsNull("DataReviewSuccessfull") Then
                Return Nothing
            Else
                Return GenericADO.DbDate(Me.InfantModel.FieldObj("DataReviewSuccessfull"))
            End If
        End Get
    End Property
    Public ReadOnly Property EligibleForAPORS() As Boolean
        Get
            Return GenericADO.DbBool(Me.InfantModel.FieldObj("EligibleForAPORS"))
        End Get
    End Property
    Public ReadOnly Property EligibleForISQC() As Boolean
        Get
            Return GenericADO.DbBool(Me.InfantModel.FieldObj("EligibleForISQC"))
        End Get
    End Property
    Public ReadOnly Property APORSPrinted() As Date?
        Get
            If Me.InfantModel.FieldIsNull("APORSPrinted") Then
                Return Nothing
            Else
                Return GenericADO.DbDate(Me.InfantModel.FieldObj("APORSPrinted"))
            End If
        End Get
    End Property
    Public ReadOnly Property ISQCPrinted() As Date?
        Get
            If Me.InfantModel.FieldIsNull("ISQCPrinted") Then
                Return Nothing
            Else
                Return GenericADO.DbDate(Me.InfantModel.FieldObj("ISQCPrinted"))
            End If
        End Get
    End Property
    Public ReadOnly Property AlternateID() As String
        Get
            Return GenericADO.DbStr(Me.InfantModel.FieldObj("AlternateID"))
        End Get
    End Property
    Public ReadOnly Property InfantLanguageID() As String
        Get
            Return GenericADO.DbStr(Me.InfantModel.FieldObj("InfantLanguageID"))
        End Get
    End Property
    ''' <summary>
    ''' This uses the same Languages lookup as the mother's primary and second language, keyed by
    ''' the infant's own language ID, and runs one query per read.
    ''' </summary>
    Public ReadOnly Property Language() As String
        Get
            Return GenericADO.DbStr(IclADO.ExecScalar("Select description from Languages where LanguageID = " & GenericADO.SQLStr(Me.InfantLanguageID), Nothing, False))
        End Get
    End Property
    Public ReadOnly Property NoAllergies() As Boolean
        Get
            Return GenericADO.DbBool(Me.InfantModel.FieldObj("NoAllergies"))
        End Get
    End Property

    Public ReadOnly Property NoProblems() As Boolean
        Get
            Return GenericADO.DbBool(Me.InfantModel.FieldObj("NoProblems"))
        End Get
    End Property
    Public ReadOnly Property NoMeds() As Boolean
        Get
            Return GenericADO.DbBool(Me.InfantModel.FieldObj("NoMeds"))
        End Get
    End Property
    Public ReadOnly Property ShowMonitorsInterface() As Boolean
        Get
            Return GenericADO.DbBool(Me.InfantModel.FieldObj("ShowMonitorsInterface"))
        End Get
    End Property
    ''' <summary>
    ''' Written by Validate from the current user's MedicalStaffID whenever any loaded model has
    ''' changes.
    ''' </summary>
    Public ReadOnly Property InfantClassUpdatedBy() As String
        Get
            Return GenericADO.DbStr(Me.InfantModel.FieldObj("InfantClassUpdatedBy"))
        End Get
    End Property
    ''' <summary>
    ''' Written by Validate with the SQL Server time alongside InfantClassUpdatedBy.
    ''' </summary>
    Public ReadOnly Property InfantClassUpdatedOn() As DateTime
        Get
            Return GenericADO.DbDateTime(Me.InfantModel.FieldObj("InfantClassUpdatedOn"))
        End Get
    End Property
    ''' <summary>
    ''' Read through the live birth model, which loads on first use.
    ''' </summary>
    Public ReadOnly Property BirthDate() As Date?
        Get
            If Me.InfantLiveBirthModel.FieldIsNull("BirthDate") Then
                Return Nothing
            Else
                Return GenericADO.DbDate(Me.InfantLiveBirthModel.FieldObj("BirthDate"))
            End If
        End Get
    End Property
    ''' <summary>
    ''' Keeps the first five characters, hours and minutes, so "14:30:00" becomes "14:30".
    ''' </summary>
    Public ReadOnly Property BirthTime() As String
        Get
            Return Left(GenericADO.DbStr(Me.InfantLiveBirthModel.FieldObj("BirthTime")), 5)
        End Get
    End Property
    ''' <summary>
    ''' Parses the ISO date text, two spaces and the five-character time into one value. Nothing
    ''' when there is no birth date; the time text is not checked first.
    ''' </summary>
    Public ReadOnly Property BirthDateTime() As Date? Implements IInfant.BirthDateTime
        Get
            If Me.BirthDate.HasValue Then
                ' Date.Parse reads the joined text with the current culture. It throws
                ' FormatException when that text does not parse, for example when the stored time
                ' is not in hours:minutes form.
                Return Date.Parse(Me.BirthDate.Value.ToStrISODateFmt & "  " & Me.BirthTime)
            Else : Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property BirthOrder() As Integer?
        Get
            If Me.InfantLiveBirthModel.FieldIsNull("BirthOrder") Then
                Return Nothing
            Else
                Return GenericADO.DbInt(Me.InfantLiveBirthModel.FieldObj("BirthOrder"))
            End If
        End Get
    End Property
    Public ReadOnly Property OutOfTotalBirths() As Integer?
        Get
            If Me.InfantLiveBirthModel.FieldIsNull("OutOfTotalBirths") Then
                Return Nothing
            Else
                Return GenericADO.DbInt(Me.InfantLiveBirthModel.FieldObj("OutOfTotalBirths"))
            End If
        End Get
    End Property
    Public ReadOnly Property BandNumber() As String
        Get
            Return GenericADO.DbStr(Me.InfantLiveBirthModel.FieldObj("BandNumber"))
        End Get
    End Property
    Public ReadOnly Property GestationalAgeWeeks() As Integer?
        Get
            If Me.InfantLiveBirthModel.FieldIsNull("GestationalAgeWeeks") Then
                Return Nothing
            Else
                Return GenericADO.DbInt(Me.InfantLiveBirthModel.FieldObj("GestationalAgeWeeks"))
            End If
        End Get
    End Property
    Public ReadOnly Property GestationalAgeDaysAdd() As Integer?
        Get
            If Me.InfantLiveBirthModel.FieldIsNull("GestationalAgeDaysAdd") Then
                Return Nothing
            Else
                Return GenericADO.DbInt(Me.InfantLiveBirthModel.FieldObj("GestationalAgeDaysAdd"))
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both parts must be present; 32 weeks and 4 days give 32*7 + 4 = 228.
    ''' </summary>
    Public ReadOnly Property GestationalAgeTotalDays() As Integer?
        Get
            ' This uses And rather than AndAlso, so both nullable properties are read, each with
            ' its own FieldIsNull call, even when weeks is missing; the result is the same either
            ' way.
            If Me.GestationalAgeWeeks.HasValue And Me.GestationalAgeDaysAdd.HasValue Then
                Return (Me.GestationalAgeWeeks.Value * 7) + Me.GestationalAgeDaysAdd.Value
            Else : Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Weeks must be present, or .Value throws InvalidOperationException. Days are appended only
    ''' when above zero: 32 and 4 give the weeks text then " 4/7", while 32 and 0 give the weeks
    ''' text alone.
    ''' </summary>
    Public ReadOnly Property GestationalAgeWeeksDays() As String
        Get
            Dim gawdays As String = Me.GestationalAgeWeeks.Value.ToStrISO
            If Me.GestationalAgeDaysAdd.HasValue Then
                ' HasValue is checked first, so the lifted comparison works on a real number here.
                ' Negative days are dropped just like zero, so 32 and -1 give the weeks text
                ' alone.
                If Me.GestationalAgeDaysAdd > 0 Then
                    gawdays &= " " & Me.GestationalAgeDaysAdd.Value.ToStrISO & "/7"
                End If
            End If

            Return gawdays
        End Get
    End Property

    Public ReadOnly Property BasisOfGestationalAge() As String
        Get
            Return GenericADO.DbStr(Me.InfantLiveBirthModel.FieldObj("BasisOfGestationalAge"))
        End Get
    End Property

    Public ReadOnly Property BirthWeight() As Double?
        Get
            If Me.InfantLiveBirthModel.FieldIsNull("BirthWeight") Then
                Return Nothing
            Else
                Return GenericADO.DbDbl(Me.InfantLiveBirthModel.FieldObj("BirthWeight"))
            End If
        End Get
    End Property
    Public ReadOnly Property Length() As Double?
        Get
            If Me.InfantLiveBirthModel.FieldIsNull("Length") Then
                Return Nothing
            Else
                Return GenericADO.DbDbl(Me.InfantLiveBirthModel.FieldObj("Length"))
            End If
        End Get
    End Property
    Public ReadOnly Property ApgarScore1Min() As Integer?
        Get
            If Me.InfantLiveBirthModel.FieldIsNull("ApgarScore1Min") Then
                Return Nothing
            Else
                Return GenericADO.DbInt(Me.InfantLiveBirthModel.FieldObj("ApgarScore1Min"))
            End If
        End Get
    End Property

    Public ReadOnly Property ApgarScore5Min() As Integer?
        Get
            If Me.InfantLiveBirthModel.FieldIsNull("ApgarScore5Min") Then
                Return Nothing
            Else
                Return GenericADO.DbInt(Me.InfantLiveBirthModel.FieldObj("ApgarScore5Min"))
            End If
        End Get
    End Property
    Public ReadOnly Property ApgarScore10Min() As Integer?
        Get
            If Me.InfantLiveBirthModel.FieldIsNull("ApgarScore10Min") Then
                Return Nothing
            Else
                Return GenericADO.DbInt(Me.InfantLiveBirthModel.FieldObj("ApgarScore10Min"))
            End If
        End Get
    End Property
    Public ReadOnly Property HospitalID() As String
        Get
            Return GenericADO.DbStr(Me.InfantLiveBirthModel.FieldObj("HospitalID"))
        End Get
    End Property
    Public ReadOnly Property HospitalBornAt() As String
        Get
            Return GenericADO.DbStr(IclADO.ExecScalar("Select Name from Hospitals where HospitalID = " & GenericADO.SQLStr(Me.HospitalID), Nothing, False))
        End Get
    End Property

    Public ReadOnly Property UltimateDeliveryMethod() As String
        Get
            Return GenericADO.DbStr(Me.InfantLiveBirthModel.FieldObj("UltimateDeliveryMethod"))
        End Get
    End Property
    Public ReadOnly Property SizeVSGestationalAge() As String
        Get
            Return GenericADO.DbStr(Me.InfantLiveBirthModel.FieldObj("SizeVSGestationalAge"))
        End Get
    End Property
    Public ReadOnly Property HeadCirc() As Double?
        Get
            If Me.InfantLiveBirthModel.FieldIsNull("HeadCirc") Then
                Return Nothing
            Else
                Return GenericADO.DbDbl(Me.InfantLiveBirthModel.FieldObj("HeadCirc"))
            End If
        End Get
    End Property
    Public ReadOnly Property AssignedNurseID() As String
        Get
            Return GenericADO.DbStr(Me.InfantModel.FieldObj("assignednurseid"))
        End Get
    End Property
    Public ReadOnly Property AssignedNurseFullName() As String
        Get
            ' The staff name is looked up on every read, in last-first-middle order; the nurse ID
            ' comes from the infant row's assignednurseid column.
            Return NNMMedStaff.GetStaffName(Me.AssignedNurseID, NNMMedStaff.StaffNameOrder.LastFirstMiddle)
        End Get
    End Property
    Public ReadOnly Property MotherTransportedFromHospitalID() As String
        Get
            Return GenericADO.DbStr(Me.InfantLiveBirthModel.FieldObj("MotherTransportedFromHospitalID"))
        End Get
    End Property
    Public ReadOnly Property MotherTransportedFromHospital() As String
        Get
            ' This uses the same Hospitals lookup as HospitalBornAt, keyed by the transfer
            ' hospital ID instead of the birth hospital ID.
            Return GenericADO.DbStr(IclADO.ExecScalar("Select Name from Hospitals where HospitalID = " & GenericADO.SQLStr(Me.MotherTransportedFromHospitalID), Nothing, False))
        End Get
    End Property
    Public ReadOnly Property MembraneRuptureDate() As Date?
        Get
            ' Reading this loads FetusModel on first use; for a saved infant the fetus row is the
            ' one matching the FetusID on the infant row.
            If Me.FetusModel.FieldIsNull("MembraneRuptureDate") Then
                Return Nothing
            Else
                Return GenericADO.DbDate(Me.FetusModel.FieldObj("MembraneRuptureDate"))
            End If
        End Get
    End Property
    Public ReadOnly Property MembraneRuptureTime() As String
        Get
            Return Left(GenericADO.DbStr(Me.FetusModel.FieldObj("MembraneRuptureTime")), 5)
        End Get
    End Property
    Public ReadOnly Property MembraneRuptureDateTime() As Date?
        Get
            If Me.MembraneRuptureDate.HasValue Then
                ' This is the same join-and-parse as BirthDateTime, with the same culture rules
                ' and FormatException behaviour when the text does not parse.
                Return Date.Parse(Me.MembraneRuptureDate.Value.ToStrISODateFmt & "  " & Me.MembraneRuptureTime)
            Else : Return Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property FluidClear() As Boolean
        Get
            ' The three fluid flags are separate Booleans. Nothing here makes them exclusive, so
            ' more than one can be True at once.
            Return GenericADO.DbBool(Me.FetusModel.FieldObj("FluidClear"))
        End Get
    End Property
    Public ReadOnly Property FluidBlood() As Boolean
        Get
            Return GenericADO.DbBool(Me.FetusModel.FieldObj("FluidBlood"))
        End Get
    End Property
    Public ReadOnly Property FluidMeconium() As Boolean
        Get
            Return GenericADO.DbBool(Me.FetusModel.FieldObj("FluidMeconium"))
        End Get
    End Property

    ''' <summary>
    ''' Built on first read and cached for the life of the instance, so races changed later are not
    ''' seen. Names are joined with ", " and the trailing comma trimmed, so A and B give "A, B". An
    ''' infant with no races gets one null row from the outer join, and the list ends as "".
    ''' </summary>
    Private _RaceNameList As String
    Public ReadOnly Property RaceNameList() As String
        Get
            If Me.RaceNameListRetrieved = False Then
                Me._RaceNameList = ""
                ' The filter uses the OrgID and PatientID properties. For a new infant read before
                ' its first Commit, that early result stays cached after the save gives the infant
                ' a PatientID.
                Dim sqlstr As String = "Select RaceName From Infants " & _
                    " LEFT OUTER JOIN InfantRaces on Infants.orgid = InfantRaces.orgID and Infants.PatientID = InfantRaces.PatientID " & _
                    " LEFT OUTER JOIN Races ON InfantRaces.InfantRaceCodeID = Races.RaceID " & _
                    " where Infants.OrgID = " & GenericADO.SQLStr(Me.OrgID) & " and Infants.PatientID = " & GenericADO.SQLInt(Me.PatientID)
                Dim dt As System.Data.DataTable = Nothing
                ' CreateAndFillDt fills dt through its ByRef argument. The loop below reads
                ' dt.Rows, so dt must come back as a table, not Nothing.
                IclADO.CreateAndFillDt(sqlstr, dt, Nothing)
                For Each row As DataRow In dt.Rows
                    ' Every row, including one whose RaceName is null, gets ", " appended after
                    ' DbStr's result, so two races build "A, B, " before trimming.
                    Me._RaceNameList &= GenericADO.DbStr(row("RaceName")) & ", "
                Next
                'remove trailing comma
                Me._RaceNameList = Trim(Me._RaceNameList).TrimEnd(CType(",", Char))
                ' The flag is set only after the list is built. If the query throws, it stays
                ' False and the next read runs the query again.
                Me.RaceNameListRetrieved = True
            End If
            Return _RaceNameList
        End Get
    End Property
#End Region
#Region " infant age characteristic calcs "
    ''' <summary>
    ''' Counts the birth day as day 1 and ignores the time of AsOfDate, so born on day 10 and as of
    ''' day 12 gives 3. Throws when BirthDate is Nothing. An AsOfDate before birth returns zero or
    ''' less without an error.
    ''' </summary>
    Public Function DayOfLife(ByVal AsOfDate As System.DateTime) As Integer
        'DOL must be greater than the date of birth, otherwise an error will result.
        'Return the number of days as an integer, with date of birth equal
        '    to one.
        Return DateDiff(DateInterval.Day, Me.BirthDate.Value, AsOfDate.Date) + 1
    End Function
    ''' <summary>
    ''' The birth day is 0, so born on day 10 and as of day 12 gives 2. Same preconditions as
    ''' DayOfLife.
    ''' </summary>
    Public Function Age(ByVal AsOfDate As System.DateTime) As Integer
        'Age must be greater than the date of birth, otherwise an error will result
        'Returns the age in integer days, with birth date equal to zero.
        Return DateDiff(DateInterval.Day, Me.BirthDate.Value, AsOfDate.Date)
    End Function
    ''' <summary>
    ''' Needs weeks, added days and birth date all present; any Nothing throws
    ''' InvalidOperationException before PMAstring is called. The total days are weeks*7 + days, as
    ''' in GestationalAgeTotalDays.
    ''' </summary>
    Public Function PMA(ByVal AsOfDate As System.DateTime) As String
        ' Assigning to the function name sets its return value. AsOfDate.Date drops the time, as
        ' in DayOfLife and Age, so the hour of the call never reaches PMAstring.
        PMA = PMAstring((Me.GestationalAgeWeeks.Value * 7) + Me.GestationalAgeDaysAdd.Value, Me.BirthDate.Value, AsOfDate.Date)
    End Function
#End Region
#Region " Views into specific interfaces/parts "
#Region "  Mother Interior Data Class "

    ''' <summary>
    ''' This stays Nothing until Mother is first read, and nothing here resets it, so one MotherData
    ''' object serves the instance for its whole life.
    ''' </summary>
    Private _mother As MotherData

    ''' <summary>
    ''' Merely provides a more convenient way to access the Mother model from the Infant class (as in infant.mother.FieldDate(...))
    ''' </summary>
    ''' <value>One instance of mother data.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property Mother() As MotherData
        Get
            ' Created once and kept. It holds the infant, not a model, so reads after motherModel
            ' is replaced see the new mother.
            If Me._mother Is Nothing Then Me._mother = New MotherData(Me)
            Return Me._mother
        End Get
    End Property
    ''' <summary>
    ''' A read-only view over motherModel. Every property reads the current model and loads it if
    ''' needed. The private parameterless constructor keeps it from existing without a parent
    ''' infant.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Class MotherData
        Private Sub New()
            'This initialization is unsupported.
        End Sub
        Public Sub New(ByVal Infant As NNMInfant)
            ' MyParentInfant has a public setter, so a caller can point an existing view at
            ' another infant. Every property then reads that infant's mother model.
            Me.MyParentInfant = Infant
        End Sub
        Private _MyParentInfant As NNMInfant
        Public Property MyParentInfant() As NNMInfant
            Get
                Return _MyParentInfant
            End Get
            Set(ByVal value As NNMInfant)
                _MyParentInfant = value
            End Set
        End Property

        Public ReadOnly Property DateOfBirth() As Date?
            Get
                ' Every property in this class goes through motherModel. On a saved infant, the
                ' first one read runs the Mothers query; on an unsaved infant, it reads the new
                ' entry.
                If Me.MyParentInfant.motherModel.FieldIsNull("DateOfBirth") Then
                    Return Nothing
                Else
                    Return GenericADO.DbDate(Me.MyParentInfant.motherModel.FieldObj("DateOfBirth"))
                End If
            End Get
        End Property

        ''' <summary>
        ''' This is the SSN from the Mothers row, separate from the infant's own SSN property on the
        ''' outer class.
        ''' </summary>
        Public ReadOnly Property SSN() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.motherModel.FieldObj("SSN"))
            End Get
        End Property
        Public ReadOnly Property MedicalRecordNumber() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.motherModel.FieldObj("MedicalRecordNumber"))
            End Get
        End Property
        Public ReadOnly Property BloodType() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.motherModel.FieldObj("BloodType"))
            End Get
        End Property
        Public ReadOnly Property BloodRH() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.motherModel.FieldObj("BloodRH"))
            End Get
        End Property
        Public ReadOnly Property MaidenLastName() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.motherModel.FieldObj("MaidenLastName"))
            End Get
        End Property
        ''' <summary>
        ''' Current names come from the Mothers row. PregnancyData's MotherFirstName and related
        ''' names come from the pregnancy row and can hold different values.
        ''' </summary>
        Public ReadOnly Property CurrentFirstName() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.motherModel.FieldObj("CurrentFirstName"))
            End Get
        End Property
        Public ReadOnly Property CurrentMiddleName() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.motherModel.FieldObj("CurrentMiddleName"))
            End Get
        End Property
        Public ReadOnly Property CurrentLastName() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.motherModel.FieldObj("CurrentLastName"))
            End Get
        End Property
    End Class
#End Region
#Region "   Pregnancy Interior Data Class "

    ''' <summary>
    ''' This has the same lifetime as _mother: it is created on the first read of Pregnancy and then
    ''' kept.
    ''' </summary>
    Private _pregnancy As PregnancyData
    ''' <summary>
    ''' Merely provides a more convenient way to access the Pregnancy model from the Infant class (as in infant.pregnancy.FieldDate(...))
    ''' </summary>
    ''' <value>One instance of pregnancy data.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property Pregnancy() As PregnancyData
        Get
            If Me._pregnancy Is Nothing Then Me._pregnancy = New PregnancyData(Me)
            Return Me._pregnancy
        End Get
    End Property
    ''' <summary>
    ''' The same pattern as MotherData, over the pregnancy, delivery statistics, comments and mother
    ''' demographics models; after a relink it reads the replaced models.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Class PregnancyData
        Public Property MyParentInfant() As NNMInfant
            Get
                Return _MyParentInfant
            End Get
            Set(ByVal value As NNMInfant)
                _MyParentInfant = value
            End Set
        End Property
        Private _MyParentInfant As NNMInfant

        Private Sub New()
            'This is unsupported
        End Sub
        Public Sub New(ByVal Infant As NNMInfant)
            ' As with MotherData, the view holds only the infant, so each property finds the
            ' current models through it at read time.
            Me.MyParentInfant = Infant
        End Sub
        ''' <summary>
        ''' The mother's names here come from the pregnancy row, not from motherModel, so they show
        ''' what was recorded for this pregnancy.
        ''' </summary>
        Public ReadOnly Property MotherFirstName() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyModel.FieldObj("MotherFirstName"))
            End Get
        End Property
        Public ReadOnly Property MotherMiddleName() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyModel.FieldObj("MotherMiddleName"))
            End Get
        End Property
        Public ReadOnly Property MotherLastName() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyModel.FieldObj("MotherLastName"))
            End Get
        End Property
        Public ReadOnly Property MotherNameFirstMiddleLast() As String
            Get
                Dim mnstr As String = ""
                ' The same blank-middle rule as the infant's NameFirstMiddleLast applies: a middle
                ' name that trims to blank adds no text and no space.
                If Trim(Me.MotherMiddleName) <> "" Then mnstr = " " & Trim(Me.MotherMiddleName)
                Return Trim(Me.MotherFirstName) & mnstr & " " & Trim(Me.MotherLastName)
            End Get
        End Property
        ''' <summary>
        ''' The middle name is appended even when blank, so First and Last with no middle give
        ''' "Last, First " with a trailing space.
        ''' </summary>
        Public ReadOnly Property MotherNameLastFirstMiddle() As String
            Get
                Return Trim(Me.MotherLastName) & ", " & Trim(Me.MotherFirstName) & " " & Trim(Me.MotherMiddleName)
            End Get
        End Property
        Public ReadOnly Property MotherAlsoKnownAs() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyModel.FieldObj("MotherAlsoKnownAs"))
            End Get
        End Property
        Public ReadOnly Property Pregnancies() As Integer?
            Get
                ' Counts from the pregnancy row follow the null-to-Nothing pattern, so an
                ' unrecorded count reads as Nothing and can be told apart from any recorded
                ' number.
                If Me.MyParentInfant.PregnancyModel.FieldIsNull("Pregnancies") Then
                    Return Nothing
                Else
                    Return GenericADO.DbInt(Me.MyParentInfant.PregnancyModel.FieldObj("Pregnancies"))
                End If
            End Get
        End Property
        Public ReadOnly Property FullTerms() As Integer?
            Get
                If Me.MyParentInfant.PregnancyModel.FieldIsNull("FullTerms") Then
                    Return Nothing
                Else
                    Return GenericADO.DbInt(Me.MyParentInfant.PregnancyModel.FieldObj("FullTerms"))
                End If
            End Get
        End Property
        Public ReadOnly Property Prematures() As Integer?
            Get
                If Me.MyParentInfant.PregnancyModel.FieldIsNull("Prematures") Then
                    Return Nothing
                Else
                    Return GenericADO.DbInt(Me.MyParentInfant.PregnancyModel.FieldObj("Prematures"))
                End If
            End Get
        End Property
        Public ReadOnly Property Abortions() As Integer?
            Get
                If Me.MyParentInfant.PregnancyModel.FieldIsNull("Abortions") Then
                    Return Nothing
                Else
                    Return GenericADO.DbInt(Me.MyParentInfant.PregnancyModel.FieldObj("Abortions"))
                End If
            End Get
        End Property
        Public ReadOnly Property LivingChildren() As Integer?
            Get
                If Me.MyParentInfant.PregnancyModel.FieldIsNull("LivingChildren") Then
                    Return Nothing
                Else
                    Return GenericADO.DbInt(Me.MyParentInfant.PregnancyModel.FieldObj("LivingChildren"))
                End If
            End Get
        End Property
        Public ReadOnly Property AssignedEDC() As Date?
            Get
                ' Like the other dates here, this is tested with FieldIsNull before DbDate, so a
                ' missing EDC reads as Nothing.
                If Me.MyParentInfant.PregnancyModel.FieldIsNull("AssignedEDC") Then
                    Return Nothing
                Else
                    Return GenericADO.DbDate(Me.MyParentInfant.PregnancyModel.FieldObj("AssignedEDC"))
                End If
            End Get
        End Property
        Public ReadOnly Property AssignedEDCBasedOn() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyModel.FieldObj("AssignedEDCBasedOn"))
            End Get
        End Property
        Public ReadOnly Property LastMenstrualPeriodDate() As Date?
            Get
                If Me.MyParentInfant.PregnancyModel.FieldIsNull("LastMenstrualPeriodDate") Then
                    Return Nothing
                Else
                    Return GenericADO.DbDate(Me.MyParentInfant.PregnancyModel.FieldObj("LastMenstrualPeriodDate"))
                End If
            End Get
        End Property
        Public ReadOnly Property PriorCsection() As Boolean
            Get
                ' Boolean pregnancy fields have no null test; DbBool alone decides what a null
                ' column becomes.
                Return GenericADO.DbBool(Me.MyParentInfant.PregnancyModel.FieldObj("PriorCsection"))
            End Get
        End Property
        Public ReadOnly Property DoctorIDPrimaryOB() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyModel.FieldObj("DoctorIDPrimaryOB"))
            End Get
        End Property
        ''' <summary>
        ''' Each of these name properties looks the staff entry up again, so a first-last name costs
        ''' two lookups.
        ''' </summary>
        Public ReadOnly Property DoctorPrimaryOBFirstName() As String
            Get
                Return GenericADO.DbStr(NNMMedStaff.GetMedicalStaffEntry(Me.DoctorIDPrimaryOB)("FirstName"))
            End Get
        End Property
        Public ReadOnly Property DoctorPrimaryOBMiddleName() As String
            Get
                Return GenericADO.DbStr(NNMMedStaff.GetMedicalStaffEntry(Me.DoctorIDPrimaryOB)("MiddleName"))
            End Get
        End Property
        Public ReadOnly Property DoctorPrimaryOBLastName() As String
            Get
                Return GenericADO.DbStr(NNMMedStaff.GetMedicalStaffEntry(Me.DoctorIDPrimaryOB)("LastName"))
            End Get
        End Property

        Public ReadOnly Property DoctorPrimaryOBNameFirstLast() As String
            Get
                ' Both names are trimmed, but the space is added either way, so a staff entry with
                ' no first name gives a leading space before the last name.
                Return Trim(Me.DoctorPrimaryOBFirstName) & " " & Trim(Me.DoctorPrimaryOBLastName)
            End Get
        End Property
        Public ReadOnly Property DoctorPrimaryOBNameLastFirst() As String
            Get
                Return Trim(Me.DoctorPrimaryOBLastName) & ", " & Trim(Me.DoctorPrimaryOBFirstName)
            End Get
        End Property
        Public ReadOnly Property PrenatalCare() As Boolean
            Get
                Return GenericADO.DbBool(Me.MyParentInfant.PregnancyModel.FieldObj("PrenatalCare"))
            End Get
        End Property
        Public ReadOnly Property ReferredToNeonatolgistBy() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyModel.FieldObj("ReferredToNeonatolgistBy"))
            End Get
        End Property
        Public ReadOnly Property FeedingPrefCode() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyModel.FieldObj("FeedingPrefCode"))
            End Get
        End Property
        Public ReadOnly Property FeedingPref() As String
            Get
                ' The description is looked up from InternalFeedingPrefCode, a different field
                ' from the one FeedingPrefCode returns.
                Return Flowsheet.NursingFlowsheetCodes.GetDescription(GenericADO.DbInt((Me.MyParentInfant.PregnancyModel.FieldObj("InternalFeedingPrefCode"))))
            End Get
        End Property
        Public ReadOnly Property FirstBreastPumpDate() As Date?
            Get
                If Me.MyParentInfant.PregnancyModel.FieldIsNull("FirstBreastPumpDate") Then
                    Return Nothing
                Else
                    Return GenericADO.DbDate(Me.MyParentInfant.PregnancyModel.FieldObj("FirstBreastPumpDate"))
                End If
            End Get
        End Property
        Public ReadOnly Property FirstBreastPumpTime() As String
            Get
                Return Left(GenericADO.DbStr(Me.MyParentInfant.PregnancyModel.FieldObj("FirstBreastPumpTime")), 5)
            End Get
        End Property
        ''' <summary>
        ''' The same date-plus-time parse as BirthDateTime; Nothing when there is no pump date.
        ''' </summary>
        Public ReadOnly Property FirstBreastPumpDateTime() As Date?
            Get
                If Me.FirstBreastPumpDate.HasValue Then
                    Return Date.Parse(Me.FirstBreastPumpDate.Value.ToStrISODateFmt & "  " & Me.FirstBreastPumpTime)
                Else : Return Nothing
                End If
            End Get
        End Property
        Public ReadOnly Property LaborOnsetDate() As Date?
            Get
                ' Labor onset and the fields after it in this group read the delivery statistics
                ' model rather than the infant's live birth row.
                If Me.MyParentInfant.PregnancyDeliveryStatisticsModel.FieldIsNull("LaborOnsetDate") Then
                    Return Nothing
                Else
                    Return GenericADO.DbDate(Me.MyParentInfant.PregnancyDeliveryStatisticsModel.FieldObj("LaborOnsetDate"))
                End If
            End Get
        End Property
        Public ReadOnly Property LaborOnsetTime() As String
            Get
                Return Left(GenericADO.DbStr(Me.MyParentInfant.PregnancyDeliveryStatisticsModel.FieldObj("LaborOnsetTime")), 5)
            End Get
        End Property
        Public ReadOnly Property LaborOnsetDateTime() As Date?
            Get
                If Me.LaborOnsetDate.HasValue Then
                    Return Date.Parse(Me.LaborOnsetDate.Value.ToStrISODateFmt & "  " & Me.LaborOnsetTime)
                Else : Return Nothing
                End If
            End Get
        End Property
        Public ReadOnly Property UltimateDeliveryMethod() As String
            Get
                ' This is the pregnancy-level delivery method. The outer class's
                ' UltimateDeliveryMethod reads the same-named column from the infant's live birth
                ' row, and the two can hold different values.
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyDeliveryStatisticsModel.FieldObj("UltimateDeliveryMethod"))
            End Get
        End Property
        Public ReadOnly Property DeliveredHere() As Boolean
            Get
                Return GenericADO.DbBool(Me.MyParentInfant.PregnancyDeliveryStatisticsModel.FieldObj("DeliveredHere"))
            End Get
        End Property
        Public ReadOnly Property TriedVBAC() As Boolean
            Get
                Return GenericADO.DbBool(Me.MyParentInfant.PregnancyDeliveryStatisticsModel.FieldObj("TriedVBAC"))
            End Get
        End Property
        ''' <summary>
        ''' Validate derives this from the mother's birth date; RelinkDifferentMomNewPreg clears it
        ''' when the infant moves to another mother.
        ''' </summary>
        Public ReadOnly Property MotherAge() As Integer?
            Get
                If Me.MyParentInfant.PregnancyDeliveryStatisticsModel.FieldIsNull("MotherAge") Then
                    Return Nothing
                Else
                    Return GenericADO.DbInt(Me.MyParentInfant.PregnancyDeliveryStatisticsModel.FieldObj("MotherAge"))
                End If
            End Get
        End Property
        Public ReadOnly Property BirthHistoryComments() As String
            Get
                ' Reading this loads PregnancyCommentsModel, which for a saved infant uses the
                ' get-or-create seed call at its getter.
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyCommentsModel.FieldObj("BirthHistoryComments"))
            End Get
        End Property
        Public ReadOnly Property MotherAddrStreet() As String
            Get
                ' The address, contact and demographic fields from here on read
                ' PregnancyMotherDemogModel, and each paired name property runs its own lookup
                ' query on every read.
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("MotherAddrStreet"))
            End Get
        End Property
        Public ReadOnly Property MotherAddrApptNumber() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("MotherAddrApptNumber"))
            End Get
        End Property
        Public ReadOnly Property MotherAddrCity() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("MotherAddrCity"))
            End Get
        End Property
        Public ReadOnly Property MotherAddrCounty() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("MotherAddrCounty"))
            End Get
        End Property
        ''' <summary>
        ''' Falls back to the raw county code when no CountyCodes row matches, and returns "" for a
        ''' blank code without querying.
        ''' </summary>
        Public ReadOnly Property MotherAddrCountyName() As String
            Get
                If Trim(Me.MotherAddrCounty) <> "" Then
                    Dim oCountyName As Object = IclADO.ExecScalar("Select CountyName from CountyCodes where CountyID = " & GenericADO.SQLStr(Me.MotherAddrCounty), Nothing, False)
                    ' A Nothing from ExecScalar means no CountyCodes row matched, so an unknown
                    ' code is shown as the code itself rather than as an empty name.
                    If oCountyName Is Nothing Then
                        Return Me.MotherAddrCounty
                    Else
                        Return GenericADO.DbStr(oCountyName)
                    End If
                Else : Return ""
                End If
            End Get
        End Property
        Public ReadOnly Property MotherAddrState() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("MotherAddrState"))
            End Get
        End Property
        Public ReadOnly Property MotherAddrStateName() As String
            Get
                ' Unlike MotherAddrCountyName, there is no fallback here. An unmatched StateID
                ' gives whatever DbStr makes of Nothing, and a blank ID is queried rather than
                ' skipped.
                Return GenericADO.DbStr(IclADO.ExecScalar("Select StateName from States where StateID = " & GenericADO.SQLStr(Me.MotherAddrState), Nothing, False))
            End Get
        End Property
        Public ReadOnly Property MotherAddrZipCode5() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("MotherAddrZipCode5"))
            End Get
        End Property
        Public ReadOnly Property MotherAddrZipCode4() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("MotherAddrZipCode4"))
            End Get
        End Property
        Public ReadOnly Property MotherAddressCountryID() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("MotherAddressCountryID"))
            End Get
        End Property
        Public ReadOnly Property MotherAddressCountry() As String
            Get
                ' Country, marital status, occupation, industry, language, religion and insurance
                ' plan names all use this same scalar lookup, with one query per read and no
                ' caching.
                Return GenericADO.DbStr(IclADO.ExecScalar("Select Description from Countries where CountryID = " & GenericADO.SQLStr(Me.MotherAddressCountryID), Nothing, False))
            End Get
        End Property
        Public ReadOnly Property MotherInsideCity() As Boolean
            Get
                Return GenericADO.DbBool(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("MotherInsideCity"))
            End Get
        End Property
        Public ReadOnly Property MotherPhone() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("MotherPhone"))
            End Get
        End Property
        Public ReadOnly Property MotherAlternatePhone() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("MotherAlternatePhone"))
            End Get
        End Property
        Public ReadOnly Property MotherFax() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("MotherFax"))
            End Get
        End Property
        Public ReadOnly Property MotherPager() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("MotherPager"))
            End Get
        End Property
        Public ReadOnly Property MotherCellPhone() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("MotherPager"))
            End Get
        End Property
        Public ReadOnly Property MotherHospRoomPhone() As String
            Get

                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("MotherHospRoomPhone"))
            End Get
        End Property
        Public ReadOnly Property MotherEmail() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("MotherEmail"))
            End Get
        End Property
        Public ReadOnly Property MotherWebSite() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("MotherWebSite"))
            End Get
        End Property
        Public ReadOnly Property MotherMaritalStatusID() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("MotherMaritalStatusID"))
            End Get
        End Property
        Public ReadOnly Property MotherMaritalStatus() As String
            Get
                Return GenericADO.DbStr(IclADO.ExecScalar("Select Description from MaritalStatuses where MaritalStatusID = " & GenericADO.SQLStr(Me.MotherMaritalStatusID), Nothing, False))
            End Get
        End Property
        Public ReadOnly Property MotherEmployer() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("MotherEmployer"))
            End Get
        End Property
        Public ReadOnly Property MotherOccupationID() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("MotherOccupationID"))
            End Get
        End Property
        Public ReadOnly Property MotherOccupation() As String
            Get
                Return GenericADO.DbStr(IclADO.ExecScalar("Select Description from Occupations where OccupationID = " & GenericADO.SQLStr(Me.MotherOccupationID), Nothing, False))
            End Get
        End Property
        Public ReadOnly Property MotherIndustryID() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("MotherIndustryID"))
            End Get
        End Property
        Public ReadOnly Property MotherIndustry() As String
            Get
                Return GenericADO.DbStr(IclADO.ExecScalar("Select Description from Industries where IndustryID = " & GenericADO.SQLStr(Me.MotherIndustryID), Nothing, False))
            End Get
        End Property
        Public ReadOnly Property MotherPrimaryLanguageID() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("MotherPrimaryLanguageID"))
            End Get
        End Property
        Public ReadOnly Property MotherPrimaryLanguage() As String
            Get
                Return GenericADO.DbStr(IclADO.ExecScalar("Select Description from Languages where LanguageID = " & GenericADO.SQLStr(Me.MotherPrimaryLanguageID), Nothing, False))
            End Get
        End Property
        Public ReadOnly Property MotherSecondLanguageID() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("MotherSecondLanguageID"))
            End Get
        End Property
        Public ReadOnly Property MotherSecondLanguage() As String
            Get
                Return GenericADO.DbStr(IclADO.ExecScalar("Select Description from Languages where LanguageID = " & GenericADO.SQLStr(Me.MotherSecondLanguageID), Nothing, False))
            End Get
        End Property
        Public ReadOnly Property MotherReligionID() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("MotherReligionID"))
            End Get
        End Property
        Public ReadOnly Property MotherReligion() As String
            Get
                Return GenericADO.DbStr(IclADO.ExecScalar("Select Description from Religions where ReligionID = " & GenericADO.SQLStr(Me.MotherReligionID), Nothing, False))
            End Get
        End Property
        Public ReadOnly Property MotherYearsOfEducation() As Integer?
            Get
                ' Years of education follows the null-to-Nothing pattern, so an unrecorded value
                ' is Nothing.
                If Me.MyParentInfant.PregnancyMotherDemogModel.FieldIsNull("MotherYearsOfEducation") Then
                    Return Nothing
                Else
                    Return GenericADO.DbInt(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("MotherYearsOfEducation"))
                End If
            End Get
        End Property
        Public ReadOnly Property InsPlanIDPrimary() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("InsPlanIDPrimary"))
            End Get
        End Property
        Public ReadOnly Property InsPlanPrimary() As String
            Get
                ' Both insurance plan names resolve through the Payors table, so the primary and
                ' secondary plan IDs share one code list.
                Return GenericADO.DbStr(IclADO.ExecScalar("Select Description from Payors where PayorID = " & GenericADO.SQLStr(Me.InsPlanIDPrimary), Nothing, False))
            End Get
        End Property
        Public ReadOnly Property InsPlanIDSecondary() As String
            Get
                Return GenericADO.DbStr(Me.MyParentInfant.PregnancyMotherDemogModel.FieldObj("InsPlanIDSecondary"))
            End Get
        End Property
        Public ReadOnly Property InsPlanSecondary() As String
            Get
                Return GenericADO.DbStr(IclADO.ExecScalar("Select Description from Payors where PayorID = " & GenericADO.SQLStr(Me.InsPlanIDSecondary), Nothing, False))
            End Get
        End Property
    End Class
#End Region
#End Region
#Region " Admissions "
    ''' <summary>
    ''' Clears the active admission as well, so none remains from the cleared list.
    ''' </summary>
    Public Sub ClearAdmissions()
        ' Admissions goes through its lazy getter. Calling this before any admission was read
        ' first creates an empty list owned by this infant and then clears it.
        Me.Admissions.Clear()
        Me.ActiveAdmission = Nothing
    End Sub
    Private _admissions As AdmissionList
    ''' <summary>
    ''' Created on first read with this infant as its owner.
    ''' </summary>
    Public ReadOnly Property Admissions() As AdmissionList
        Get
            ' Read left to right, this is (_admissions Is Nothing) = True, the same test as Is
            ' Nothing.
            If _admissions Is Nothing = True Then
                _admissions = New AdmissionList(Me)
            End If
            Return _admissions
        End Get
    End Property
    Public Function AdmissionAsOf(ByVal asOfDate As Date) As AdmissionData
        ' This delegates to the list's date-indexed default member; DepartmentStayAsOf below
        ' treats a Nothing result as no admission on that date.
        Return Me.Admissions(asOfDate)
    End Function
    ''' <summary>
    ''' The default property, so infant(someDate) returns the department stay for that date; Nothing
    ''' when AdmissionAsOf finds no admission.
    ''' </summary>
    Default Public ReadOnly Property DepartmentStayAsOf(ByVal AsOfDate As Date) As mdlInfantDepartmentStay
        Get
            ' The same AsOfDate selects first the admission and then the department stay inside
            ' it, so one date picks a stay through two lookups.
            Dim stayAdmissionAsOf As AdmissionData = Me.AdmissionAsOf(AsOfDate)
            If stayAdmissionAsOf Is Nothing Then
                Return Nothing
            Else
                Return stayAdmissionAsOf.DepartmentStays(AsOfDate)
            End If
        End Get
    End Property
    Public ReadOnly Property FirstAdmission() As AdmissionData
        Get
            Return Me.Admissions.FirstAdmission
        End Get
    End Property
    Public ReadOnly Property LastAdmission() As AdmissionData
        Get
            Return Me.Admissions.LastAdmission
        End Get
    End Property
    Private _activeAdmission As AdmissionData
    ''' <summary>
    ''' This is not loaded or derived. It stays Nothing until assigned, ClearAdmissions resets it,
    ''' and nothing here checks that the value belongs to the Admissions list.
    ''' </summary>
    Public Property ActiveAdmission() As AdmissionData
        Get
            Return Me._activeAdmission
        End Get
        Set(ByVal Value As AdmissionData)
            Me._activeAdmission = Value
        End Set
    End Property

    'IAdmit property that only gets, no sets.
    Private ReadOnly Property IActiveAdmission() As IAdmit Implements IInfant.ActiveAdmission
        Get
            ' This exposes the same field to IInfant callers as read-only; the public
            ' ActiveAdmission above stays writable, and both return the same object.
            Return Me.ActiveAdmission
        End Get
    End Property
#End Region
#Region " General Error state and Error State Info "
    ''' <summary>
    ''' Cleared at the start of Validate and Commit and set on each False return, so read it right
    ''' after a False result; a successful call leaves it Nothing.
    ''' </summary>
    Private _Err As ErrNNMInfant
    Public Property Err() As ErrNNMInfant
        Get
            Return _Err
        End Get
        Set(ByVal Value As ErrNNMInfant)
            _Err = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' AddMode until the first successful Commit of a new infant; the loading constructor starts in
    ''' EditMode.
    ''' </summary>
    Public Enum InfantEditMode As Integer
        ''' <summary>
        ''' Zero is the default for an enum field, so _EditMode reads as AddMode until something
        ''' assigns it.
        ''' </summary>
        AddMode = 0
        EditMode = 1
    End Enum
End Class
End Namespace
