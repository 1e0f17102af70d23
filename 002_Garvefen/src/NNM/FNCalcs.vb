' Computes fluid, nutrition, output and growth figures for one infant over a start/end timeframe.
' It reads intake, IV, output, fluid-target, vitals and assessment rows through CreateAndFillDt
' and totals them with DataTable expressions. The constructor only stores its inputs. Each public
' property first calls DoIntakeCalculations, DoOutputCalculations or DoGrowthCalculations; that
' pass runs its queries once, fills private backing fields and sets a done flag, so later reads
' return cached values until RefreshData clears the flags. Per-kg figures divide by
' WorkingWeight/1000, and the values -1 and -99999 mark setup or data that could not be found.
Imports Garvefen.Flowsheet

Namespace NNM
Public Class FNCalcs
    ''' <summary>
    ''' Builds a text summary of feeding milestones. The calculator gets a fixed one-minute window
    ''' and a working weight of 1000, which only passes the constructor check. Every value read here
    ''' comes from all-time intake and IV tables, not from the timeframe-bound ones, so the window
    ''' does not change the text. The first property read triggers the whole intake pass. Each
    ''' sentence is appended only when its milestone exists, starts with a space and ends with
    ''' vbNewLine. An infant with no matching rows gets "".
    ''' </summary>
    Public Shared Function FluidNutritionSummary(ByVal Infant As NNMInfant) As String
        Dim fnc As New FNCalcs(Infant, #1/1/1999 1:01:00 AM#, #1/1/1999 1:02:00 AM#, True, 1000)
        Dim summaryText As String = ""
        If fnc.FirstTPNLipids IsNot Nothing Then
            summaryText = summaryText & " Hyperal or lipids feeding began on " & fnc.FirstTPNLipids.IVDate.ToStrISODateFmt & " (DOL: " & fnc.FirstTPNLipids.IVDOL.ToStrISO & "  PMA: " & fnc.FirstTPNLipids.IVPMA & " weeks)" & vbNewLine
        End If
        If fnc.LastTPNLipids IsNot Nothing Then
            summaryText = summaryText & " The last hyperal or lipids feeding was on " & fnc.LastTPNLipids.IVDate.ToStrISODateFmt & " (DOL: " & fnc.LastTPNLipids.IVDOL.ToStrISO & "  PMA: " & fnc.LastTPNLipids.IVPMA & " weeks)" & vbNewLine
        End If
        If fnc.FirstFeed IsNot Nothing Then
            summaryText = summaryText & " Enteral feedings began on " & fnc.FirstFeed.FeedDateTime.ToStrISODateFmt & " (DOL: " & fnc.FirstFeed.FeedDOL.ToStrISO & "  PMA: " & fnc.FirstFeed.FeedPMA & " weeks)" & vbNewLine
        End If
        ' Leaves out the sentence when the list of formula names is empty or only whitespace.
        If fnc.EnteralTypes IsNot Nothing AndAlso Trim(fnc.EnteralTypes) <> "" Then
            summaryText = summaryText & " Enteral feedings included " & fnc.EnteralTypes & vbNewLine
        End If
        If fnc.FirstOralFeed IsNot Nothing Then
            summaryText = summaryText & " PO feedings began on " & fnc.FirstOralFeed.FeedDateTime.ToStrISODateFmt & " (DOL: " & fnc.FirstOralFeed.FeedDOL.ToStrISO & "  PMA: " & fnc.FirstOralFeed.FeedPMA & " weeks)" & vbNewLine
        End If
        If fnc.FirstBreastFeed IsNot Nothing Then
            summaryText = summaryText & " The first breast feeding was on " & fnc.FirstBreastFeed.FeedDateTime.ToStrISODateFmt & " (DOL: " & fnc.FirstBreastFeed.FeedDOL.ToStrISO & "  PMA: " & fnc.FirstBreastFeed.FeedPMA & " weeks)" & vbNewLine
        End If

        Return summaryText
    End Function

    ''' <summary>
    ''' Snapshot of one feeding event, used for the first feed, first oral feed, first breast feed,
    ''' full oral feed and most recent feed. Age is whole days from the birth date to the feed's
    ''' calendar date, and DOL is Age + 1. A feed on the birth date therefore has Age 0 and DOL 1.
    ''' FeedAmount is -1 when the caller has no single amount, as for FullOralFeed.
    ''' </summary>
    Public Class FeedingOccurance
        Public Sub New(ByVal feedDateTime As DateTime, ByVal Infant As Garvefen.NNM.NNMInfant, ByVal feedDiet As String, ByVal feedAmount As Double)
            Me.FeedDateTime = feedDateTime
            ' feedDateTime.Date drops the time of day, so a 23:50 feed and a 00:10 feed on the
            ' next date fall on different ages. BirthDate.Value requires the infant to have a
            ' birth date.
            Me.FeedAge = DateDiff(DateInterval.Day, Infant.BirthDate.Value, feedDateTime.Date)
            Me.FeedDOL = Me.FeedAge + 1
            ' PMA is returned as display text from modFNMisc.PMAstring, built from the birth
            ' gestational age in days and the feed date.
            Me.FeedPMA = Garvefen.NNM.modFNMisc.PMAstring(Infant.GestationalAgeTotalDays, Infant.BirthDate, feedDateTime.Date) 'weeks 
            Me.FeedDiet = feedDiet
            Me.FeedAmount = feedAmount
        End Sub
        Public Property FeedDateTime As DateTime
        Public Property FeedAge As Integer
        Public Property FeedDOL As Integer
        Public Property FeedPMA As String
        Public Property FeedDiet As String
        Public Property FeedAmount As Double
    End Class
    ''' <summary>
    ''' Snapshot of one IV order or entry date, with the same age, DOL and PMA fields as
    ''' FeedingOccurance plus volume, protein and lipid totals. FirstTPNLipids and LastTPNLipids
    ''' build it from a date alone and pass -1 for every amount and "" for components. Only
    ''' MostRecentIVofType fills real totals.
    ''' </summary>
    Public Class IVOccurance
        Public Sub New(ByVal IVDate As DateTime, ByVal Infant As Garvefen.NNM.NNMInfant, ByVal IVAmount As Double, ByVal IVAmountPerKg As Double, ByVal IVComponents As String, ByVal IVProteinGrams As Double, ByVal IVProteinGramsPerKg As Double, ByVal IVLipidGrams As Double, ByVal IVLipidGramsPerKg As Double)
            Me.IVDate = IVDate
            ' Unlike FeedingOccurance, the value is passed without .Date, so callers decide
            ' whether a time of day is included.
            Me.IVAge = DateDiff(DateInterval.Day, Infant.BirthDate.Value, IVDate)
            Me.IVDOL = Me.IVAge + 1
            Me.IVPMA = Garvefen.NNM.modFNMisc.PMAstring(Infant.GestationalAgeTotalDays, Infant.BirthDate, IVDate) 'weeks 
            Me.IVAmount = IVAmount
            Me.IVAmountPerKg = IVAmountPerKg
            Me.IVComponents = IVComponents
            Me.IVProteinGrams = IVProteinGrams
            Me.IVProteinGramsPerKg = IVProteinGramsPerKg
            Me.IVLipidGrams = IVLipidGrams
            Me.IVLipidGramsPerKg = IVLipidGramsPerKg
        End Sub
        Public Property IVDate As DateTime
        Public Property IVAge As Integer
        Public Property IVDOL As Integer
        Public Property IVPMA As String
        Public Property IVAmount As Double
        Public Property IVAmountPerKg As Double
        Public Property IVComponents As String
        Public Property IVProteinGrams As Double
        Public Property IVProteinGramsPerKg As Double
        Public Property IVLipidGrams As Double
        Public Property IVLipidGramsPerKg As Double

    End Class
    ''' <summary>
    ''' The infant supplies OrgID and PatientID for every query, plus the birth date, gestational
    ''' age and birth weight used in age and growth figures.
    ''' </summary>
    Private Property Infant As NNMInfant
    Private Property StartDateTime As DateTime
    Private Property EndDateTime As DateTime
    Private Property FlowsheetEnabled As Boolean
    ''' <summary>
    ''' Lazy-calculation flags, one per calculation pass. Each Do* method tests its flag, fills its
    ''' fields and sets the flag True only as its last step. If a query throws part way through, the
    ''' flag stays False and the next property read reruns the whole pass. RefreshData resets all
    ''' three.
    ''' </summary>
    Private Property IntakeCalculationsDone As Boolean = False
    Private Property OutputCalculationsDone As Boolean = False
    Private Property GrowthCalculationsDone As Boolean = False

    ''' <summary>
    ''' Weight in grams, checked to be above zero by the constructor. Every per-kg value divides by
    ''' WorkingWeight / 1000. Example: 45 ml at 1500 g gives 45 / 1.5 = 30 ml/kg.
    ''' </summary>
    Private _WorkingWeight As Double
    Public ReadOnly Property WorkingWeight As Double
        Get
            Return _WorkingWeight
        End Get
    End Property
    ''' <summary>
    ''' A fluid target entered at TargetDateTime, kept both as an hourly rate and as a daily rate.
    ''' </summary>
    Public Class FluidTarget
        Public Sub New(ByVal TargetDateTime As DateTime, ByVal TargetAmountPerHr As Double)
            Me.TargetDateTime = TargetDateTime
            ' Both rounded values derive from the unrounded input. Example: a target of 100
            ' ml/kg/day arrives as 100/24 = 4.1666…, stored as 4.167 per hour, while the daily
            ' value is round(100, 3) = 100 rather than 4.167 × 24.
            Me.TargetAmountPerHr = Math.Round(TargetAmountPerHr, 3)
            Me.TargetAmountPerDay = Math.Round(TargetAmountPerHr * 24, 3)
        End Sub
        Public Property TargetDateTime As DateTime
        Public Property TargetAmountPerHr As Double
        Public Property TargetAmountPerDay As Double
    End Class
    ''' <summary>
    ''' A rate as of a point in time. For empty output data, DoOutputCalculations pairs OutputAmount
    ''' 0 with OutputEntriesFound False. Callers can therefore tell "no rows" from a measured zero.
    ''' </summary>
    Public Class OutputOccurance
        Public Sub New(ByVal OutputAsOfDateTime As DateTime, ByVal OutputAmount As Double, ByVal OutputEntriesFound As Boolean)

            Me.OutputAsOfDateTime = OutputAsOfDateTime
            Me.OutputAmount = OutputAmount
            Me.OutputEntriesFound = OutputEntriesFound
        End Sub
        Public Property OutputAsOfDateTime As DateTime
        Public Property OutputAmount As Double
        Public Property OutputEntriesFound As Boolean
    End Class
    ''' <summary>
    ''' Date on which the infant is taken to have regained birth weight, under the
    ''' three-consecutive-days rule in DoGrowthCalculations, with age, DOL and PMA computed as for
    ''' feedings.
    ''' </summary>
    Public Class ReGainBW
        Public Sub New(ByVal RegainBWDate As DateTime, ByVal Infant As Garvefen.NNM.NNMInfant)
            Me.RegainBWDate = RegainBWDate
            Me.RegainBWAge = DateDiff(DateInterval.Day, Infant.BirthDate.Value, RegainBWDate)
            Me.RegainBWDOL = Me.RegainBWAge + 1
            Me.RegainBWPMA = Garvefen.NNM.modFNMisc.PMAstring(Infant.GestationalAgeTotalDays, Infant.BirthDate, RegainBWDate) 'weeks 
        End Sub
        Public Property RegainBWDate As DateTime
        Public Property RegainBWAge As Integer
        Public Property RegainBWDOL As Integer
        Public Property RegainBWPMA As String
    End Class

    ''' <summary>
    ''' Stores the inputs without querying anything; all database work waits for the first property
    ''' read.
    ''' </summary>
    Public Sub New(ByVal Infant As NNMInfant, ByVal startDateTime As Date, ByVal endDateTime As Date, ByVal flowsheetEnabled As Boolean, ByVal WorkingWeight As Double)
        ' Every per-kg figure divides by this weight. Floating-point division by zero would yield
        ' infinity or NaN instead of failing, so the check is made here, before any calculation.
        If WorkingWeight <= 0 Then
            Throw New ArgumentException("Working weight must be greater than zero.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
        End If
        Me.Infant = Infant
        Me.StartDateTime = startDateTime
        Me.EndDateTime = endDateTime
        Me.FlowsheetEnabled = flowsheetEnabled
        _WorkingWeight = WorkingWeight
    End Sub
    ''' <summary>
    ''' Passes the value straight through from the pregnancy record. Reading it triggers no
    ''' calculation pass.
    ''' </summary>
    Public ReadOnly Property FirstBreastPumpDateTime As DateTime?
        Get
            Return Infant.Pregnancy.FirstBreastPumpDateTime
        End Get
    End Property
    Private ReadOnly Property BirthGAinDays As Integer
        Get
            Return Infant.GestationalAgeTotalDays
        End Get
    End Property
    Private ReadOnly Property BirthDate As Date
        Get
            Return Infant.BirthDate
        End Get
    End Property
    ''' <summary>
    ''' Age, DOL and PMA at the start of the timeframe are set at the top of the intake pass, using
    ''' the same day-count rule as FeedingOccurance.
    ''' </summary>
    Public ReadOnly Property AgeAtStartDate As Integer
        Get
            Me.DoIntakeCalculations()
            Return _AgeAtStartDate
        End Get
    End Property
    Public ReadOnly Property DOLAtStartDate As Integer
        Get
            Me.DoIntakeCalculations()
            Return _DOLAtStartDate
        End Get
    End Property
    Public ReadOnly Property PMAAtStartDate As String
        Get
            Me.DoIntakeCalculations()
            Return _PMAAtStartDate
        End Get
    End Property
    Private _AgeAtStartDate As Integer
    Private _DOLAtStartDate As Integer
    Private _PMAAtStartDate As String

    ''' <summary>
    ''' Each intake getter follows this pattern: the first read runs the full intake pass, which
    ''' issues several queries, and later reads return cached fields. Reading two properties never
    ''' mixes data from different times unless RefreshData is called between the reads.
    ''' </summary>
    Public ReadOnly Property POcc As Double
        Get
            Me.DoIntakeCalculations()
            Return _POcc
        End Get
    End Property
    Public ReadOnly Property POccPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _POccPerKg
        End Get
    End Property

    Public ReadOnly Property NGcc As Double
        Get
            Me.DoIntakeCalculations()
            Return _NGcc
        End Get
    End Property
    Public ReadOnly Property NGccPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _NGccPerKg
        End Get
    End Property
    ''' <summary>
    ''' NG share of the enteral total, or 0 when that total is 0. The total also includes rows with
    ''' no Type, so the NG and PO percentages can add up to less than 100. Example: PO 30, NG 60 and
    ''' untyped 10 give 60 and 30.
    ''' </summary>
    Public ReadOnly Property NGPctEnteral As Double
        Get
            Me.DoIntakeCalculations()
            Return _NGPctEnteral
        End Get
    End Property
    ''' <summary>
    ''' PO plus NG plus untyped enteral volume for the timeframe. It is also the denominator for the
    ''' percent-of-enteral values, including BreastMilkPctEnteral.
    ''' </summary>
    Public ReadOnly Property OralNGCC As Double
        Get
            Me.DoIntakeCalculations()
            Return _OralNGCC
        End Get
    End Property
    Public ReadOnly Property POPctEnteral As Double
        Get
            Me.DoIntakeCalculations()
            Return _POPctEnteral
        End Get
    End Property
    Public ReadOnly Property OralNGCCPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _OralNGCCPerKg
        End Get
    End Property
    Public ReadOnly Property EnteralProteinGrams As Double
        Get
            'includes HMBabuf, HMCoverOp
            Me.DoIntakeCalculations()
            Return _EnteralProteinGrams
        End Get
    End Property
    Public ReadOnly Property EnteralProteinGramsPerKg As Double
        Get
            'includes HMBabuf, HMCoverOp
            Me.DoIntakeCalculations()
            Return _EnteralProteinGramsPerKg
        End Get
    End Property
    ''' <summary>
    ''' Protein grams times 4, summed per row and rounded to one place.
    ''' </summary>
    Public ReadOnly Property EnteralProteinCalories As Double
        Get
            Me.DoIntakeCalculations()
            Return _EnteralProteinCalories
        End Get
    End Property
    Public ReadOnly Property EnteralFatGrams As Double
        Get
            'includes HMBabuf, HMCoverOp
            Me.DoIntakeCalculations()
            Return _EnteralFatGrams
        End Get
    End Property
    Public ReadOnly Property EnteralFatGramsPerKg As Double
        Get
            'includes HMBabuf, HMCoverOp
            Me.DoIntakeCalculations()
            Return _EnteralFatGramsPerKg
        End Get
    End Property
    ''' <summary>
    ''' Sums the CaloriesConsumed column stored on each intake row; nothing here derives calories
    ''' from volume.
    ''' </summary>
    Public ReadOnly Property PoNGCalories As Double
        Get
            Me.DoIntakeCalculations()
            Return _PoNGCalories
        End Get
    End Property
    Public ReadOnly Property PoNGCaloriesPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _PoNGCaloriesPerKg
        End Get
    End Property
    ''' <summary>
    ''' Count of timeframe intake rows whose feeding method is classified as breast, or that record
    ''' breast minutes. It is stored as a Double.
    ''' </summary>
    Public ReadOnly Property BreastCount As Double
        Get
            Me.DoIntakeCalculations()
            Return _BreastCount
        End Get
    End Property
    Public ReadOnly Property BreastFeedMinutes As Double
        Get
            Me.DoIntakeCalculations()
            Return _BreastFeedMinutes
        End Get
    End Property
    ''' <summary>
    ''' Set by EnteralMLForClassifications rather than inside the main intake query, from rows whose
    ''' diet carries the breast-milk classifier.
    ''' </summary>
    Public ReadOnly Property BreastMilkCC As Double
        Get
            Me.DoIntakeCalculations()
            Return _BreastMilkCC
        End Get
    End Property
    Public ReadOnly Property BreastMilkPctEnteral As Double
        Get
            Me.DoIntakeCalculations()
            Return _BreastMilkPctEnteral
        End Get
    End Property
    ''' <summary>
    ''' Mother's milk given by bottle or tube, worked out from each non-breast row's percentage
    ''' split. It is -1 when FormulaSetupIncomplete is True.
    ''' </summary>
    Public ReadOnly Property MOMBottleTubeMl As Double
        Get
            Me.DoIntakeCalculations()
            Return _MOMBottleTubeMl
        End Get
    End Property
    Public ReadOnly Property MOMBottleTubeMlPerKG As Double
        Get
            Me.DoIntakeCalculations()
            Return _MOMBottleTubeMlPerKG
        End Get
    End Property
    ''' <summary>
    ''' Volume on rows whose method is classified as breast; the sum itself is not rounded, only the
    ''' per-kg value.
    ''' </summary>
    Public ReadOnly Property MOMBreastMl As Double
        Get
            Me.DoIntakeCalculations()
            Return _MOMBreastMl
        End Get
    End Property
    Public ReadOnly Property MOMBreastMlPerKG As Double
        Get
            Me.DoIntakeCalculations()
            Return _MOMBreastMlPerKG
        End Get
    End Property

    ''' <summary>
    ''' Donor share of non-breast feeds, or -1 when any bottle or tube row lacks its percentage
    ''' split.
    ''' </summary>
    Public ReadOnly Property DonorMilkMl As Double
        Get
            Me.DoIntakeCalculations()
            Return _DonorMilkMl
        End Get
    End Property
    Public ReadOnly Property DonorMilkMlPerKG As Double
        Get
            Me.DoIntakeCalculations()
            Return _DonorMilkMlPerKG
        End Get
    End Property
    ''' <summary>
    ''' True when at least one non-breast row with an amount is missing a mother's milk, donor or
    ''' formula percentage. In that case all six split values are -1 and should not be shown as
    ''' volumes.
    ''' </summary>
    Public ReadOnly Property FormulaSetupIncomplete As Boolean
        Get
            Me.DoIntakeCalculations()
            Return _FormulaSetupIncomplete
        End Get
    End Property
    Public ReadOnly Property FormulaMl As Double
        Get
            Me.DoIntakeCalculations()
            Return _FormulaMl
        End Get
    End Property
    Public ReadOnly Property FormulaMlPerKG As Double
        Get
            Me.DoIntakeCalculations()
            Return _FormulaMlPerKG
        End Get
    End Property

    ''' <summary>
    ''' One "Name: N.Nml" entry for each formula with a non-zero total in the timeframe, sorted by
    ''' formula name.
    ''' </summary>
    Public ReadOnly Property EnteralAmtByType As String
        Get
            Me.DoIntakeCalculations()
            Return _EnteralAmtByType
        End Get
    End Property
    ''' <summary>
    ''' Distinct formula names from every non-revised intake row ever recorded for the infant, not
    ''' only the timeframe. Zero-amount and NPO rows are included.
    ''' </summary>
    Public ReadOnly Property EnteralTypes As String
        Get
            Me.DoIntakeCalculations()
            Return _EnteralTypes
        End Get
    End Property
    ''' <summary>
    ''' Per-formula ml/kg text, built in the same loop and order as EnteralAmtByType.
    ''' </summary>
    Public ReadOnly Property EnteralAmtPerKgByType As String
        Get
            Me.DoIntakeCalculations()
            Return _EnteralAmtPerKgByType
        End Get
    End Property
    ''' <summary>
    ''' One line per formula, joined with vbNewLine, giving ml, ml/kg, calories/kg and protein
    ''' grams/kg.
    ''' </summary>
    Public ReadOnly Property EnteralAmtPerKgByTypeWithDetails As String
        Get
            Me.DoIntakeCalculations()
            Return _EnteralAmtPerKgByTypeWithDetails
        End Get
    End Property
    ''' <summary>
    ''' Distinct "Formula by route" pairs, excluding diets classified as NPO.
    ''' </summary>
    Public ReadOnly Property EnteralFeedsByRoute As String
        Get
            Me.DoIntakeCalculations()
            Return _EnteralFeedsByRoute
        End Get
    End Property
    ''' <summary>
    ''' Time of the last intake row in the timeframe when that row's diet is classified as NPO;
    ''' otherwise DateTime.MinValue.
    ''' </summary>
    Public ReadOnly Property NPOasofDateTime As DateTime
        Get
            Me.DoIntakeCalculations()
            Return _NPOasofDateTime
        End Get
    End Property
    ''' <summary>
    ''' Sum of ResidAmount for the timeframe, kept apart from every intake total.
    ''' </summary>
    Public ReadOnly Property ResidualMl As Double
        Get
            Me.DoIntakeCalculations()
            Return _ResidualMl
        End Get
    End Property
    ''' <summary>
    ''' Mineral and vitamin values come from per-deciliter content on each intake row. Totals are
    ''' rounded to 3 places and per-kg values to 2.
    ''' </summary>
    Public ReadOnly Property CalciumEnteralMgPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _CalciumEnteralMgPerKg
        End Get
    End Property
    Public ReadOnly Property PhosphorusEnteralMgPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _PhosphorusEnteralMgPerKg
        End Get
    End Property
    Public ReadOnly Property IronEnteralMgPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _IronEnteralMgPerKg
        End Get
    End Property
    Public ReadOnly Property ZincEnteralMgPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _ZincEnteralMgPerKg
        End Get
    End Property
    Public ReadOnly Property VitaminDEnteralIUPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _VitaminDEnteralIUPerKg
        End Get
    End Property
    ''' <summary>
    ''' The only nutrient total, rather than per-kg value, exposed for vitamins and minerals.
    ''' </summary>
    Public ReadOnly Property VitaminDEnteralIU As Double
        Get
            Me.DoIntakeCalculations()
            Return _VitaminDEnteralIU
        End Get
    End Property
    Public ReadOnly Property VitaminAEnteralIUPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _VitaminAEnteralIUPerKg
        End Get
    End Property
    Public ReadOnly Property MagnesiumEnteralMgPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _MagnesiumEnteralMgPerKg
        End Get
    End Property
    ''' <summary>
    ''' Backing fields for the intake pass. They are written only inside DoIntakeCalculations and
    ''' EnteralMLForClassifications. Several totals, such as the mineral mg sums, exist only as
    ''' inputs to their per-kg values.
    ''' </summary>
    Private _POcc, _POccPerKg, _NGcc, _NGccPerKg, _NGPctEnteral, _POPctEnteral, _OralNGCC, _OralNGCCPerKg As Double
    Private _EnteralProteinGrams, _EnteralProteinGramsPerKg, _EnteralProteinCalories, _EnteralFatGrams, _EnteralFatGramsPerKg, _PoNGCalories, _PoNGCaloriesPerKg As Double
    Private _BreastCount, _BreastFeedMinutes, _BreastMilkCC, _BreastMilkPctEnteral, _MOMBottleTubeMl, _MOMBottleTubeMlPerKG, _MOMBreastMl, _MOMBreastMlPerKG As Double
    Private _DonorMilkMl, _DonorMilkMlPerKG As Double
    Private _FormulaSetupIncomplete As Boolean
    Private _FormulaMl, _FormulaMlPerKG As Double
    ''' <summary>
    ''' The string results start as "" and are reset to "" at the start of each intake pass before
    ''' CommaList appends to them, so a refresh does not add to old text.
    ''' </summary>
    Private _EnteralTypes As String = ""
    Private _EnteralAmtByType As String = ""
    Private _EnteralAmtPerKgByType As String = ""
    Private _EnteralAmtPerKgByTypeWithDetails As String = ""
    Private _EnteralFeedsByRoute As String = ""
    Private _NPOasofDateTime As DateTime
    Private _ResidualMl As Double = 0
    Private _CalciumEnteralMgPerKg, _PhosphorusEnteralMgPerKg, _IronEnteralMgPerKg, _ZincEnteralMgPerKg, _VitaminDEnteralIUPerKg As Double
    Private _VitaminAEnteralIUPerKg, _MagnesiumEnteralMgPerKg As Double
    Private _CalciumEnteralMg, _PhosphorusEnteralMg, _IronEnteralMg, _ZincEnteralMg, _VitaminDEnteralIU As Double
    Private _VitaminAEnteralIU, _MagnesiumEnteralMg As Double
    Private _IVcc, _IVccPerKg, _IVccWithLipidsAndBlood, _IVccWithLipidsAndBloodPerKg As Double
    Private _LipidCC, _LipidCCPerKg, _LipidCalories, _LipidCaloriesPerKg, _LipidGrams, _LipidGramsPerKg As Double
    Private _LipidTypesInTimeframe As String
    Private _BloodProductCC, _BloodProductCCPerKg As Double
    Private _SolutionCC, _SolutionCCPerKg, _SolutionCaloriesPerKg, _HyperalCC, _HyperalCCPerKg, _RingersSolutionCC, _RingersSolutionCCPerKg As Double
    Private _SolutionCalories, _HyperalCalories, _HyperalCaloriesPerKg, _HyperalProteinGrams, _HyperalProteinGramsPerKg, _HyperalProteinCalories As Double
    Private _IVFAm, _IVFAmKg, _TPNandIL, _TPNandILPerKg, _TotGlucose, _IVCalories, _IVCaloriesPerKg As Double
    Private _CaloriesTPNPerKg24hr As Double
    Private _FirstTPNLipidsDate As DateTime
    Private _FirstTPNLipidsAge, _FirstTPNLipidsDOL As Integer
    Private _FirstTPNLipidsPMA As String
    Private _LastTPNLipidsDate As DateTime
    Private _LastTPNLipidsAge, _LastTPNLipidsDOL As Integer
    Private _LastTPNLipidsPMA As String
    ''' <summary>
    ''' Output rows for the timeframe, kept after DoOutputCalculations so
    ''' OtherDrainageTubesCCForTimeframe can filter them again without a new query. It is Nothing
    ''' until the output pass runs.
    ''' </summary>
    Private dtNrsOutputs As DataTable = Nothing
    ''' <summary>
    ''' Translation rows whose codes end in -NC. They are loaded on first use by
    ''' BuildNutritionCalculatorFlowsheetCodeList and kept for the object's life; RefreshData does
    ''' not reload them.
    ''' </summary>
    Private dtDataPointCodes As DataTable = Nothing
   
    ''' <summary>
    ''' Earliest non-revised intake ever recorded with an amount above zero or breast minutes,
    ''' regardless of the timeframe. It is Nothing when there is none.
    ''' </summary>
    Public ReadOnly Property FirstFeed As FeedingOccurance
        Get
            Me.DoIntakeCalculations()
            Return _FirstFeed
        End Get
    End Property
    ''' <summary>
    ''' Earliest PO feed with an amount, or any feed with breast minutes, over all time.
    ''' </summary>
    Public ReadOnly Property FirstOralFeed As FeedingOccurance
        Get
            Me.DoIntakeCalculations()
            Return _FirstOralFeed
        End Get
    End Property
    ''' <summary>
    ''' Earliest row over all time whose method is breast-classified or that has breast minutes.
    ''' </summary>
    Public ReadOnly Property FirstBreastFeed As FeedingOccurance
        Get
            Me.DoIntakeCalculations()
            Return _FirstBreastFeed
        End Get
    End Property
    ''' <summary>
    ''' First day on which oral feeding stood alone (see the search near the end of
    ''' DoIntakeCalculations). It stays Nothing when no day qualifies or when the IV table has no
    ''' LipidsID column.
    ''' </summary>
    Public ReadOnly Property FullOralFeed As FeedingOccurance
        Get
            Me.DoIntakeCalculations()
            Return _FullOralFeed
        End Get
    End Property
    ''' <summary>
    ''' Latest feeding time in the timeframe, with every row at that same time merged into one
    ''' occurrence.
    ''' </summary>
    Public ReadOnly Property MostRecentFeedInTimeframe As FeedingOccurance
        Get
            Me.DoIntakeCalculations()
            Return _MostRecentFeedInTimeframe
        End Get
    End Property
    ''' <summary>
    ''' Most recently started hyperal order among the timeframe's IV entries, with its totals over
    ''' the timeframe.
    ''' </summary>
    Public ReadOnly Property MostRecentHyperalIVinTimeframe As IVOccurance
        Get
            Me.DoIntakeCalculations()
            Return _MostRecentHyperalIVinTimeframe
        End Get
    End Property
    ''' <summary>
    ''' Set only when the IV data has a LipidsID column. Otherwise this keeps whatever an earlier
    ''' pass stored, which is Nothing on the first pass.
    ''' </summary>
    Public ReadOnly Property MostRecentLipidsIVinTimeframe As IVOccurance
        Get
            Me.DoIntakeCalculations()
            Return _MostRecentLipidsIVinTimeframe
        End Get
    End Property

    ''' <summary>
    ''' Date only, taken from the all-time IV entries; every amount field is -1.
    ''' </summary>
    Public ReadOnly Property FirstTPNLipids As IVOccurance
        Get
            Me.DoIntakeCalculations()
            Return _FirstTPNLipids
        End Get
    End Property
    Public ReadOnly Property LastTPNLipids As IVOccurance
        Get
            Me.DoIntakeCalculations()
            Return _LastTPNLipids
        End Get
    End Property
    ''' <summary>
    ''' Comma list of lipid descriptions in the timeframe. It is Nothing when no lipid rows carry an
    ''' id or the schema has no LipidsID column.
    ''' </summary>
    Public ReadOnly Property LipidTypesInTimeframe As String
        Get
            Me.DoIntakeCalculations()
            Return _LipidTypesInTimeframe
        End Get
    End Property
    ''' <summary>
    ''' Stay Nothing when no matching row exists, so callers must test for Nothing before reading
    ''' members.
    ''' </summary>
    Private _FirstFeed, _FirstOralFeed, _FirstBreastFeed, _FullOralFeed, _MostRecentFeedInTimeframe As FeedingOccurance
    Private _MostRecentHyperalIVinTimeframe, _MostRecentLipidsIVinTimeframe, _FirstTPNLipids, _LastTPNLipids As IVOccurance
    ''' <summary>
    ''' Current and previous targets, in two kinds: ml/kg (kept as an hourly rate) and ml per hour.
    ''' </summary>
    Private _CurrFluidTargetMl, _CurrFluidTargetMlPerKg, _PrevFluidTargetMl, _PrevFluidTargetMlPerKg As FluidTarget
    Private _TotalFluids, _TotalFluidsPerKg, _TotalCalories, _TotalCaloriesPerKg, _CaloriesNoProtein, _CaloriesNoProteinPerKg, _ProteinTotalPerKg, _FatTotalPerKg As Double
    Private _UrineOutputCC, _UrineOutputCCPerKg, _UrineOutputCCperHr As Double

    ''' <summary>
    ''' Nothing when there is no per-kg target at or before the end time, or when the newest one is
    ''' older than the configured hour limit.
    ''' </summary>
    Public ReadOnly Property CurrFluidTargetMlPerKg As FluidTarget
        Get
            Me.DoIntakeCalculations()
            Return _CurrFluidTargetMlPerKg
        End Get
    End Property
    Public ReadOnly Property CurrFluidTargetMl As FluidTarget
        Get
            Me.DoIntakeCalculations()
            Return _CurrFluidTargetMl
        End Get
    End Property
    ''' <summary>
    ''' Set only when a current target was accepted and a second, older target row exists.
    ''' </summary>
    Public ReadOnly Property PrevFluidTargetMl As FluidTarget
        Get
            Me.DoIntakeCalculations()
            Return _PrevFluidTargetMl
        End Get
    End Property
    Public ReadOnly Property PrevFluidTargetMlPerKg As FluidTarget
        Get
            Me.DoIntakeCalculations()
            Return _PrevFluidTargetMlPerKg
        End Get
    End Property
    ''' <summary>
    ''' Reading any output value runs the output pass once. Rates are urine ml/kg divided by hours
    ''' since the later of admission or the timeframe start.
    ''' </summary>
    Public ReadOnly Property UrineOutputCCPerKgPerHrAtTimePeriodEnd As OutputOccurance
        Get
            Me.DoOutputCalculations()
            Return _UrineOutputCCPerKgPerHrAtTimePeriodEnd
        End Get
    End Property
    Public ReadOnly Property UrineOutputCCPerKgPerHrAtTimeOfLastEntry As OutputOccurance
        Get
            Me.DoOutputCalculations()
            Return _UrineOutputCCPerKgPerHrAtTimeOfLastEntry
        End Get
    End Property

    Private _UrineOutputCCPerKgPerHrAtTimePeriodEnd As OutputOccurance
    Private _UrineOutputCCPerKgPerHrAtTimeOfLastEntry As OutputOccurance

    ''' <summary>
    ''' Sum of EmesisCC for the timeframe, set as the last step of the output pass.
    ''' </summary>
    Private _EmesisOutputCC As Double
    Public ReadOnly Property EmesisOutputCC As Double
        'Emesis made as of the last emesis entry.
        Get
            Me.DoOutputCalculations()
            Return _EmesisOutputCC
        End Get
    End Property
    Private _StoolOutputCC As Double
    ''' <summary>
    ''' A row count, held as Long and exposed as Double by StoolAllCount.
    ''' </summary>
    Private _StoolAllCount As Long
    Private _StoolOutputCCPerKgPerHrAtTimePeriodEnd, _StoolOutputCCPerKgPerHrAtTimeOfLastEntry As OutputOccurance
    Private _StoolOutputCCPerKg As Double
    Private _StoolOstomyOutputCC, _StoolOstomyOutputCCPerKg As Double
    Private _StoolOstomyOutputCCPerKgPerHrAtTimePeriodEnd, _StoolOstomyOutputCCPerKgPerHrAtTimeOfLastEntry As OutputOccurance
    Private _CTCollector1OutputCC As Double
    Private _CTCollector2OutputCC As Double
    Private _CTOutputCC As Double
    Private _NGOutputCC As Double
    Private _OtherDrainageTubesCC, _OtherDrainageTubesCCPerKg As Double
    Private _OtherDrainageTubesCCPerKgPerHrAtTimePeriodEnd, _OtherDrainageTubesCCPerKgPerHrAtTimeOfLastEntry As OutputOccurance
    Private _OtherOutputCC As Double
    Private _OtherOutputCCPerKg As Double
    ''' <summary>
    ''' Diaper counts are whole numbers held as Double. Each output row adds at most 1 to each
    ''' count.
    ''' </summary>
    Private _DiapersStoolCount, _DiapersUrineCount, _DiapersTotalCount As Double
    ''' <summary>
    ''' Latest stool time, and latest stool time from a diaper-type source; DateTime.MinValue when
    ''' none is found.
    ''' </summary>
    Private _StoolLastAny As Date
    Private _StoolLastDiaper As Date
    Private _RegainBWData As ReGainBW

    ''' <summary>
    ''' Growth results start each pass at -99999 and keep it when the weights or measurements they
    ''' need are missing.
    ''' </summary>
    Private _WeightGainPerKgPerDayForWeek As Double
    Private _WeightGainPerKgPerDayForPrevWeek As Double
    Private _WeightGainPerKgPerDayForPrevWeekDetails As String
    Private _LengthGainForWeek, _HeadCircGainForWeek As Double
    ''' <summary>
    ''' Set by DoGIRCalculation, which runs on every GIR read rather than once per pass.
    ''' </summary>
    Private _GIR As Double

    ''' <summary>
    ''' Triggers the growth pass, which queries vitals and assessments separately from the intake
    ''' and output passes.
    ''' </summary>
    Public ReadOnly Property RegainBWData As ReGainBW
        Get
            Me.DoGrowthCalculations()
            Return _RegainBWData
        End Get
    End Property
    ''' <summary>
    ''' Solution, hyperal and Ringers volume only. Lipids and blood products are added in
    ''' IVccWithLipidsAndBlood.
    ''' </summary>
    Public ReadOnly Property IVcc As Double
        Get
            Me.DoIntakeCalculations()
            Return _IVcc
        End Get
    End Property
    Public ReadOnly Property IVccPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _IVccPerKg
        End Get
    End Property
    ''' <summary>
    ''' The full IV volume. TotalFluids adds enteral volume to this same sum.
    ''' </summary>
    Public ReadOnly Property IVccWithLipidsAndBlood As Double
        Get
            Me.DoIntakeCalculations()
            Return _IVccWithLipidsAndBlood
        End Get
    End Property
    Public ReadOnly Property IVccWithLipidsAndBloodPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _IVccWithLipidsAndBloodPerKg
        End Get
    End Property
    ''' <summary>
    ''' Volume of entries with a lipid id, or with a Lipids value when the schema lacks LipidsID.
    ''' </summary>
    Public ReadOnly Property LipidCC As Double
        Get
            Me.DoIntakeCalculations()
            Return _LipidCC
        End Get
    End Property
    Public ReadOnly Property LipidCCPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _LipidCCPerKg
        End Get
    End Property
    Public ReadOnly Property LipidCalories As Double
        Get
            Me.DoIntakeCalculations()
            Return _LipidCalories
        End Get
    End Property
    Public ReadOnly Property LipidCaloriesPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _LipidCaloriesPerKg
        End Get
    End Property
    Public ReadOnly Property LipidGrams As Double
        Get
            Me.DoIntakeCalculations()
            Return _LipidGrams
        End Get
    End Property
    Public ReadOnly Property LipidGramsPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _LipidGramsPerKg
        End Get
    End Property
    ''' <summary>
    ''' Entries with a blood product name, a unit number or albumin.
    ''' </summary>
    Public ReadOnly Property BloodProductCC As Double
        Get
            Me.DoIntakeCalculations()
            Return _BloodProductCC
        End Get
    End Property
    Public ReadOnly Property BloodProductCCPerKG As Double
        Get
            Me.DoIntakeCalculations()
            Return _BloodProductCCPerKg
        End Get
    End Property
    ''' <summary>
    ''' Sum of solution and hyperal glucose, each infused volume times dextrose percent times 10.
    ''' </summary>
    Public ReadOnly Property TotGlucose As Double
        Get
            Me.DoIntakeCalculations()
            Return _TotGlucose
        End Get
    End Property
    ''' <summary>
    ''' Solution dextrose, hyperal dextrose and protein, and lipid calories.
    ''' </summary>
    Public ReadOnly Property IVCalories As Double
        Get
            Me.DoIntakeCalculations()
            Return _IVCalories
        End Get
    End Property
    Public ReadOnly Property IVCaloriesPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _IVCaloriesPerKg
        End Get
    End Property
    ''' <summary>
    ''' Entries flagged by any of the solution additive columns.
    ''' </summary>
    Public ReadOnly Property SolutionCC As Double
        Get
            Me.DoIntakeCalculations()
            Return _SolutionCC
        End Get
    End Property
    Public ReadOnly Property SolutionCCPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _SolutionCCPerKg
        End Get
    End Property
    ''' <summary>
    ''' Entries that match any of the six hyperal markers.
    ''' </summary>
    Public ReadOnly Property HyperalCC As Double
        Get
            Me.DoIntakeCalculations()
            Return _HyperalCC
        End Get
    End Property
    Public ReadOnly Property HyperalCCPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _HyperalCCPerKg
        End Get
    End Property
    ''' <summary>
    ''' Entries whose RingersSolution value is non-zero.
    ''' </summary>
    Public ReadOnly Property RingersSolutionCC As Double
        Get
            Me.DoIntakeCalculations()
            Return _RingersSolutionCC
        End Get
    End Property
    Public ReadOnly Property RingersSolutionCCPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _RingersSolutionCCPerKg
        End Get
    End Property
    ''' <summary>
    ''' Dextrose calories from solution entries: infused × pct/100 × 3.4.
    ''' </summary>
    Public ReadOnly Property SolutionCalories As Double
        Get
            Me.DoIntakeCalculations()
            Return _SolutionCalories
        End Get
    End Property
    Public ReadOnly Property SolutionCaloriesPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _SolutionCaloriesPerKg
        End Get
    End Property
    ''' <summary>
    ''' Hyperal dextrose calories plus hyperal protein calories.
    ''' </summary>
    Public ReadOnly Property HyperalCalories As Double
        Get
            Me.DoIntakeCalculations()
            Return _HyperalCalories
        End Get
    End Property
    Public ReadOnly Property HyperalCaloriesPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _HyperalCaloriesPerKg
        End Get
    End Property
    ''' <summary>
    ''' Protein grams in proportion to the bag's protein per bag volume.
    ''' </summary>
    Public ReadOnly Property HyperalProteinGrams As Double
        Get
            Me.DoIntakeCalculations()
            Return _HyperalProteinGrams
        End Get
    End Property
    Public ReadOnly Property HyperalProteinGramsPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _HyperalProteinGramsPerKg
        End Get
    End Property
    Public ReadOnly Property HyperalProteinCalories As Double
        Get
            Me.DoIntakeCalculations()
            Return _HyperalProteinCalories
        End Get
    End Property
    ''' <summary>
    ''' Solution plus Ringers volume, meaning IV fluid without hyperal, lipids or blood.
    ''' </summary>
    Public ReadOnly Property IVFAm As Double
        Get
            Me.DoIntakeCalculations()
            Return _IVFAm
        End Get
    End Property
    Public ReadOnly Property IVFAmKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _IVFAmKg
        End Get
    End Property
    ''' <summary>
    ''' Hyperal plus lipid volume.
    ''' </summary>
    Public ReadOnly Property TPNandIL As Double
        Get
            Me.DoIntakeCalculations()
            Return _TPNandIL
        End Get
    End Property
    ''' <summary>
    ''' Returns the per-kg hyperal plus lipid volume, rounded to one place.
    ''' </summary>
    Public ReadOnly Property TPNandPerKgIL24hr As Double
        Get
            Me.DoIntakeCalculations()
            Return _TPNandILPerKg
        End Get
    End Property
    ''' <summary>
    ''' IV calories plus enteral calories from CaloriesConsumed.
    ''' </summary>
    Public ReadOnly Property TotalCalories As Double
        Get
            Me.DoIntakeCalculations()
            Return _TotalCalories
        End Get
    End Property
    ''' <summary>
    ''' Total IV volume including lipids and blood, plus enteral volume, per kg.
    ''' </summary>
    Public ReadOnly Property TotalFluidsPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _TotalFluidsPerKg
        End Get
    End Property
    ''' <summary>
    ''' Total calories minus enteral and hyperal protein calories.
    ''' </summary>
    Public ReadOnly Property CaloriesNoProtein As Double
        Get
            Me.DoIntakeCalculations()
            Return _CaloriesNoProtein
        End Get
    End Property
    Public ReadOnly Property CaloriesNoProteinPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _CaloriesNoProteinPerKg
        End Get
    End Property
    Public ReadOnly Property TotalFluids As Double
        Get
            Me.DoIntakeCalculations()
            Return _TotalFluids
        End Get
    End Property
    Public ReadOnly Property TotalCaloriesPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _TotalCaloriesPerKg
        End Get
    End Property
    ''' <summary>
    ''' Hyperal plus enteral protein grams per kg, rounded to one place.
    ''' </summary>
    Public ReadOnly Property ProteinTotalPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _ProteinTotalPerKg
        End Get
    End Property
    Public ReadOnly Property FatTotalPerKg As Double
        Get
            Me.DoIntakeCalculations()
            Return _FatTotalPerKg
        End Get
    End Property
    ''' <summary>
    ''' Sum of UrineCC over the timeframe's non-revised output rows.
    ''' </summary>
    Public ReadOnly Property UrineOutputCC As Double
        Get
            Me.DoOutputCalculations()
            Return _UrineOutputCC
        End Get
    End Property
    Public ReadOnly Property UrineOutputCCperKg As Double
        Get
            Me.DoOutputCalculations()
            Return _UrineOutputCCPerKg
        End Get
    End Property
    ''' <summary>
    ''' Sum of StoolCC from every output row, whatever its stool source.
    ''' </summary>
    Public ReadOnly Property StoolOutputCC As Double
        Get
            Me.DoOutputCalculations()
            Return _StoolOutputCC
        End Get
    End Property
    Public ReadOnly Property StoolOutputCCPerKg As Double
        Get
            Me.DoOutputCalculations()
            Return _StoolOutputCCPerKg
        End Get
    End Property
    ''' <summary>
    ''' Stool ml/kg divided by the hours up to EndDateTime, with the same one-hour floor as urine.
    ''' </summary>
    Public ReadOnly Property StoolOutputCCPerKgPerHrAtTimePeriodEnd As OutputOccurance
        Get
            Me.DoOutputCalculations()
            Return _StoolOutputCCPerKgPerHrAtTimePeriodEnd
        End Get
    End Property
    Public ReadOnly Property StoolOutputCCPerKgPerHrAtTimeOfLastEntry As OutputOccurance
        Get
            Me.DoOutputCalculations()
            Return _StoolOutputCCPerKgPerHrAtTimeOfLastEntry
        End Get
    End Property
    ''' <summary>
    ''' StoolCC only from rows whose stool source is one of the StoolOstomyMl translation codes.
    ''' </summary>
    Public ReadOnly Property StoolOstomyOutputCC As Double
        Get
            Me.DoOutputCalculations()
            Return _StoolOstomyOutputCC
        End Get
    End Property
    Public ReadOnly Property StoolOstomyOutputCCPerKg As Double
        Get
            Me.DoOutputCalculations()
            Return _StoolOstomyOutputCCPerKg
        End Get
    End Property
    Public ReadOnly Property StoolOstomyOutputCCPerKgPerHrAtTimePeriodEnd As OutputOccurance
        Get
            Me.DoOutputCalculations()
            Return _StoolOstomyOutputCCPerKgPerHrAtTimePeriodEnd
        End Get
    End Property
    Public ReadOnly Property StoolOstomyOutputCCPerKgPerHrAtTimeOfLastEntry As OutputOccurance
        Get
            Me.DoOutputCalculations()
            Return _StoolOstomyOutputCCPerKgPerHrAtTimeOfLastEntry
        End Get
    End Property
    ''' <summary>
    ''' NG drainage plus hemofiltrate for the timeframe.
    ''' </summary>
    Public ReadOnly Property OtherDrainageTubesCC As Double
        Get
            Me.DoOutputCalculations()
            Return _OtherDrainageTubesCC
        End Get
    End Property
    ''' <summary>
    ''' Recomputes the drainage total for a sub-window of the cached output rows. The cached table
    ''' holds only rows inside the constructor's timeframe, so a window reaching beyond it cannot
    ''' pick up more rows.
    ''' </summary>
    Public Function OtherDrainageTubesCCForTimeframe(ByVal startTime As DateTime, ByVal endTime As DateTime) As Double
        ' The output pass must have filled dtNrsOutputs before it can be filtered; otherwise the
        ' DataView would wrap Nothing.
        If Not OutputCalculationsDone Then
            Me.DoOutputCalculations()
        End If
        Dim dvOutputs As New DataView(dtNrsOutputs)
        ' SQLTimeframe builds the fragment appended after other conditions in this class's
        ' queries. Substring(4) drops its first four characters, the leading connective, so the
        ' rest works as a standalone RowFilter.
        dvOutputs.RowFilter = SQLTimeframe("DataDate", "DataTime", startTime, endTime).Substring(4)
        ' Uses the same NGCC plus Hemofiltrate sum as _OtherDrainageTubesCC, rounded to 3 places.
        Return Math.Round(DbDbl(dvOutputs.ToTable().Compute("sum(NGCC)", "")) + DbDbl(dvOutputs.ToTable().Compute("sum(Hemofiltrate)", "")), 3)
    End Function
    Public ReadOnly Property OtherDrainageTubesCCPerKg As Double
        Get
            Me.DoOutputCalculations()
            Return _OtherDrainageTubesCCPerKg
        End Get
    End Property
    Public ReadOnly Property OtherDrainageTubesCCPerKgPerHrAtTimePeriodEnd As OutputOccurance
        Get
            Me.DoOutputCalculations()
            Return _OtherDrainageTubesCCPerKgPerHrAtTimePeriodEnd
        End Get
    End Property
    Public ReadOnly Property OtherDrainageTubesCCPerKgPerHrAtTimeOfLastEntry As OutputOccurance
        Get
            Me.DoOutputCalculations()
            Return _OtherDrainageTubesCCPerKgPerHrAtTimeOfLastEntry
        End Get
    End Property

    ''' <summary>
    ''' Each collector is summed separately; CTOutputCC is their total.
    ''' </summary>
    Public ReadOnly Property CTCollector1OutputCC As Double
        Get
            Me.DoOutputCalculations()
            Return _CTCollector1OutputCC
        End Get
    End Property
    Public ReadOnly Property CTCollector2OutputCC As Double
        Get
            Me.DoOutputCalculations()
            Return _CTCollector2OutputCC
        End Get
    End Property
    Public ReadOnly Property CTOutputCC As Double
        Get
            Me.DoOutputCalculations()
            Return _CTOutputCC
        End Get
    End Property
    Public ReadOnly Property NGOutputCC As Double
        Get
            Me.DoOutputCalculations()
            Return _NGOutputCC
        End Get
    End Property
    ''' <summary>
    ''' Counts output rows whose stool source matches a DiapersStool code, once per row.
    ''' </summary>
    Public ReadOnly Property DiapersStoolCount As Double
        Get
            Me.DoOutputCalculations()
            Return _DiapersStoolCount
        End Get
    End Property
    ''' <summary>
    ''' Latest output time with any stool source, stool type or positive stool volume.
    ''' </summary>
    Public ReadOnly Property StoolLastAny As DateTime
        Get
            Me.DoOutputCalculations()
            Return _StoolLastAny
        End Get
    End Property
    ''' <summary>
    ''' Latest output row whose stool source matches a StoolLastDiaper code.
    ''' </summary>
    Public ReadOnly Property StoolLastDiaper As DateTime
        Get
            Me.DoOutputCalculations()
            Return _StoolLastDiaper
        End Get
    End Property

    ''' <summary>
    ''' Counts rows whose urine source matches a DiapersUrine code, once per row.
    ''' </summary>
    Public ReadOnly Property DiapersUrineCount As Double
        Get
            Me.DoOutputCalculations()
            Return _DiapersUrineCount
        End Get
    End Property
    ''' <summary>
    ''' Counts each row once even when both its stool and urine sources match DiapersTotal codes.
    ''' </summary>
    Public ReadOnly Property DiapersTotalCount As Double
        Get
            Me.DoOutputCalculations()
            Return _DiapersTotalCount
        End Get
    End Property
    ''' <summary>
    ''' Rows with a non-blank StoolSource, whether or not they record a volume.
    ''' </summary>
    Public ReadOnly Property StoolAllCount As Double
        Get
            Me.DoOutputCalculations()
            Return _StoolAllCount
        End Get
    End Property
    ''' <summary>
    ''' Chest tubes, NG and hemofiltrate, emesis and abdomen output.
    ''' </summary>
    Public ReadOnly Property OtherOutputCC As Double
        Get
            Me.DoOutputCalculations()
            Return _OtherOutputCC
        End Get
    End Property
    Public ReadOnly Property OtherOutputCCPerKg As Double
        Get
            Me.DoOutputCalculations()
            Return _OtherOutputCCPerKg
        End Get
    End Property
    ''' <summary>
    ''' Gain in g/kg/day over 7 days ending at the latest weight. It is -99999 when the latest
    ''' weight is below birth weight or no weight exists exactly 7 days earlier.
    ''' </summary>
    Public ReadOnly Property WeightGainPerKgPerDayForWeek As Double
        Get
            Me.DoGrowthCalculations()
            Return _WeightGainPerKgPerDayForWeek
        End Get
    End Property
    ''' <summary>
    ''' Returns formatted text with the date range, not the number, and "" when that week cannot be
    ''' computed.
    ''' </summary>
    Public ReadOnly Property WeightGainPerKgPerDayForPreviousWeek As String
        Get
            Me.DoGrowthCalculations()
            Return _WeightGainPerKgPerDayForPrevWeekDetails
        End Get
    End Property
    ''' <summary>
    ''' Raw length difference over 7 days, not a daily rate, or -99999.
    ''' </summary>
    Public ReadOnly Property LengthGainForWeek As Double
        Get
            Me.DoGrowthCalculations()
            Return _LengthGainForWeek
        End Get
    End Property
    ''' <summary>
    ''' Raw head circumference difference over 7 days, or -99999.
    ''' </summary>
    Public ReadOnly Property HeadCircGainForWeek As Double
        Get
            Me.DoGrowthCalculations()
            Return _HeadCircGainForWeek
        End Get
    End Property
    ''' <summary>
    ''' Runs the GIR calculation and its queries on every read; this value does not follow the
    ''' done-flag caching used elsewhere.
    ''' </summary>
    Public ReadOnly Property GIR As Double
        Get
            Me.DoGIRCalculation()
            Return _GIR
        End Get
    End Property
    ''' <summary>
    ''' The intake pass. In order, it computes start-date age, timeframe enteral totals and
    ''' nutrients, formula texts, NPO and split volumes, and breast milk by classifier. It then
    ''' takes the all-time first feeds and formula list, timeframe IV totals, all-time first and
    ''' last TPN or lipid dates, combined totals, the full oral feed and fluid targets. Later steps
    ''' read fields set by earlier ones, so the order matters.
    ''' </summary>
    Private Sub DoIntakeCalculations()
        If IntakeCalculationsDone = False Then
            ' Age counts whole days from birth to the start date; DOL adds 1, so a timeframe
            ' starting on the birth date gives DOL 1.
            Me._AgeAtStartDate = DateDiff(DateInterval.Day, Infant.BirthDate.Value, StartDateTime.Date)
            _DOLAtStartDate = _AgeAtStartDate + 1
            _PMAAtStartDate = modFNMisc.PMAstring(Infant.GestationalAgeTotalDays, Infant.BirthDate, StartDateTime.Date)
            ' Timeframe intake rows, oldest first, so the last row is the latest. The left joins
            ' add BreastClassifier when the feeding method is classified FNBREAST and
            ' NPOClassifier when the diet is classified SAMEASNPO. Each column is null when its
            ' classification is absent.
            Dim strSQL As String = "select ListIntakes.*, Classifiers.CodeClassifierID BreastClassifier, FormulaClassifiers.CodeClassifierID NPOClassifier from ListIntakes " & _
                "  left join (Select * from CodeClassifications where CodeType = 'FeedingMethods' AND CodeClassifierID='FNBREAST') as Classifiers " & _
                " on ListIntakes.MethodID = Classifiers.CodeValue " & _
                " left join (select * from CodeClassifications where CodeType = 'Formulas' " & _
                " AND CodeClassifierID = 'SAMEASNPO') as FormulaClassifiers " & _
                " on ListIntakes.DietID = FormulaClassifiers.CodeValue " & _
                " where OrgID = " & SQLStr(Infant.OrgID) & _
                " and PatientID = " & SQLInt(Infant.PatientID) & _
                SQLTimeframe("DataDate", "DataTime", StartDateTime, EndDateTime) & _
                " and Revised = 0 " & _
                " order by DataDate, DataTime "
            ' Compute, Select and the added expression columns below all work on this one
            ' in-memory table. It is filled fresh on every pass, so adding the same columns again
            ' cannot collide.
            Dim dtListIntakes As DataTable = Nothing
            CreateAndFillDt(strSQL, dtListIntakes, Nothing)

            'Calculate the most recent feeding
            If dtListIntakes.Rows.Count > 0 Then
                'find most recent time
                Dim dataDateTime As DateTime = System.DateTime.MinValue
                ' SourceText collects formula names and totalAmount sums amounts across every row
                ' at the newest timestamp.
                Dim SourceText As String = ""
                Dim totalAmount As Double = 0
                ' Walks backwards from the newest row and merges every row with exactly the same
                ' date and time, stopping at the first older one. Example: rows at 09:00 (A, 10
                ' ml), 09:00 (B, 5 ml) and 06:00 give one occurrence at 09:00 with names "B, A"
                ' and 15 ml.
                For i As Integer = dtListIntakes.Rows.Count - 1 To 0 Step -1
                    Dim dr As DataRow = dtListIntakes(i)
                    If dataDateTime = System.DateTime.MinValue Then
                        'first row found
                        dataDateTime = DbDateTimeCombine(dr("DataDate"), dr("DataTime"))
                        SourceText = SourceText.CCM(DbStr(dr("FormulaName")), ", ")
                        totalAmount = totalAmount + DbDbl(dr("Amount"))
                    Else
                        ' Same timestamp as the newest row, so this row is part of the same
                        ' feeding.
                        If dataDateTime = DbDateTimeCombine(dr("DataDate"), dr("DataTime")) Then
                            'lower sequence than most recent time
                            SourceText = SourceText.CCM(DbStr(dr("FormulaName")), ", ")
                            totalAmount = totalAmount + DbDbl(dr("Amount"))
                        Else
                            'done
                            Exit For
                        End If
                    End If
                Next i
                ' The age, DOL and PMA of the occurrence are worked out from its date inside the
                ' FeedingOccurance constructor.
                _MostRecentFeedInTimeframe = New Garvefen.NNM.FNCalcs.FeedingOccurance(dataDateTime, Infant, SourceText, totalAmount)
            Else
                _MostRecentFeedInTimeframe = Nothing
            End If

            ' Compute returns DBNull when no row matches, so every sum is passed through DbDbl
            ' before arithmetic. PO and non-PO rows are summed separately and rounded to one
            ' place.
            Me._POcc = Math.Round(DbDbl(dtListIntakes.Compute("sum(Amount)", "Type='PO'")), 1)
            ' Example: 45 ml PO at 1500 g gives 45 / 1.5 = 30.0 ml/kg.
            Me._POccPerKg = Math.Round(_POcc / (WorkingWeight / 1000), 1)
            Me._NGcc = Math.Round(DbDbl(dtListIntakes.Compute("sum(Amount)", "Type<>'PO'")), 1)
            Me._NGccPerKg = Math.Round(_NGcc / (WorkingWeight / 1000), 1)
            'NROCRITICAL-350
            ' if there's any food amount that came in with NULL Type, include it here.
            Dim OralNGCCMissingTypeCC As Double = Math.Round(DbDbl(dtListIntakes.Compute("sum(Amount)", "Type IS NULL")), 1)
            ' Adds three values already rounded to one place. Example: 30.0 + 60.0 + 10.0 = 100.0.
            Me._OralNGCC = _POcc + _NGcc + OralNGCCMissingTypeCC

            ' Guards the division below; with no enteral volume both percentages are 0, not NaN.
            If _OralNGCC = 0 Then
                Me._NGPctEnteral = 0
                Me._POPctEnteral = 0
            Else
                Me._NGPctEnteral = Math.Round(_NGcc / _OralNGCC * 100, 1)
                Me._POPctEnteral = Math.Round(_POcc / _OralNGCC * 100, 1)
            End If

            ' Includes untyped rows, unlike POccPerKg and NGccPerKg.
            Me._OralNGCCPerKg = Math.Round(_OralNGCC / (WorkingWeight / 1000), 1)

            ' An expression column is evaluated per row, so the sum below totals each row's own
            ' protein. Example: 2.0 g/dl × 50 ml / 100 = 1.0 g. A row with a null per-dl value
            ' yields null and adds nothing. The column stays on the table and is summed again per
            ' formula further down.
            dtListIntakes.Columns.Add("EnteralProteinGrams", GetType(Double), "(ProteinGramsPerDeciliter / 100) * Amount")
            Me._EnteralProteinGrams = Math.Round(DbDbl(dtListIntakes.Compute("sum(EnteralProteinGrams)", "")), 3)
            Me._EnteralProteinGramsPerKg = Math.Round(_EnteralProteinGrams / (WorkingWeight / 1000), 3)

            ' Protein grams times 4 per row. Example: 1.0 g gives 4.0 calories.
            dtListIntakes.Columns.Add("EnteralProteinCalories", GetType(Double), "((ProteinGramsPerDeciliter / 100) * Amount) * 4")
            Me._EnteralProteinCalories = Math.Round(DbDbl(dtListIntakes.Compute("sum(EnteralProteinCalories)", "")), 1)
            ' Fat grams follow the same per-deciliter rule as protein.
            dtListIntakes.Columns.Add("EnteralFatGrams", GetType(Double), "(FatGramsPerDeciliter / 100) * Amount")
            Me._EnteralFatGrams = Math.Round(DbDbl(dtListIntakes.Compute("sum(EnteralFatGrams)", "")), 3)
            Me._EnteralFatGramsPerKg = Math.Round(_EnteralFatGrams / (WorkingWeight / 1000), 3)
            'minerals
            dtListIntakes.Columns.Add("EnteralCalciumMgs", GetType(Double), "((CalciumMgPerDeciliter / 100) * Amount)")
            ' Same per-deciliter rule. Example: calcium 100 mg/dl × 30 ml / 100 = 30 mg; at 1500 g
            ' that is 20.00 mg/kg.
            Me._CalciumEnteralMg = Math.Round(DbDbl(dtListIntakes.Compute("sum(EnteralCalciumMgs)", "")), 3)
            Me._CalciumEnteralMgPerKg = Math.Round(_CalciumEnteralMg / (WorkingWeight / 1000), 2)

            dtListIntakes.Columns.Add("EnteralPhosphorusMgs", GetType(Double), "((PhosphorusMgPerDeciliter / 100) * Amount)")
            Me._PhosphorusEnteralMg = Math.Round(DbDbl(dtListIntakes.Compute("sum(EnteralPhosphorusMgs)", "")), 3)
            Me._PhosphorusEnteralMgPerKg = Math.Round(_PhosphorusEnteralMg / (WorkingWeight / 1000), 2)

            dtListIntakes.Columns.Add("EnteralIronMgs", GetType(Double), "((IronMgPerDeciliter / 100) * Amount)")
            Me._IronEnteralMg = Math.Round(DbDbl(dtListIntakes.Compute("sum(EnteralIronMgs)", "")), 3)
            Me._IronEnteralMgPerKg = Math.Round(_IronEnteralMg / (WorkingWeight / 1000), 2)

            dtListIntakes.Columns.Add("EnteralZincMgs", GetType(Double), "((ZincMgPerDeciliter / 100) * Amount)")
            Me._ZincEnteralMg = Math.Round(DbDbl(dtListIntakes.Compute("sum(EnteralZincMgs)", "")), 3)
            Me._ZincEnteralMgPerKg = Math.Round(_ZincEnteralMg / (WorkingWeight / 1000), 2)

            dtListIntakes.Columns.Add("EnteralVitaminDIUs", GetType(Double), "((VitaminDIUsPerDeciliter / 100) * Amount)")
            Me._VitaminDEnteralIU = Math.Round(DbDbl(dtListIntakes.Compute("sum(EnteralVitaminDIUs)", "")), 3)
            Me._VitaminDEnteralIUPerKg = Math.Round(_VitaminDEnteralIU / (WorkingWeight / 1000), 2)

            dtListIntakes.Columns.Add("EnteralVitaminAIUs", GetType(Double), "((VitaminAIUsPerDeciliter / 100) * Amount)")
            Me._VitaminAEnteralIU = Math.Round(DbDbl(dtListIntakes.Compute("sum(EnteralVitaminAIUs)", "")), 3)
            Me._VitaminAEnteralIUPerKg = Math.Round(_VitaminAEnteralIU / (WorkingWeight / 1000), 2)

            dtListIntakes.Columns.Add("EnteralMagnesiumMgs", GetType(Double), "((MagnesiumMgPerDeciliter / 100) * Amount)")
            Me._MagnesiumEnteralMg = Math.Round(DbDbl(dtListIntakes.Compute("sum(EnteralMagnesiumMgs)", "")), 3)
            Me._MagnesiumEnteralMgPerKg = Math.Round(_MagnesiumEnteralMg / (WorkingWeight / 1000), 2)

            ' Calories come from CaloriesConsumed on each row, not from volume and caloric
            ' density.
            Me._PoNGCalories = Math.Round(DbDbl(dtListIntakes.Compute("sum(CaloriesConsumed)", "")), 1)
            Me._PoNGCaloriesPerKg = Math.Round(_PoNGCalories / (WorkingWeight / 1000), 1)

            ' A row counts when its method is breast-classified or it records breast minutes, so a
            ' breast feed logged only by minutes is still counted.
            Me._BreastCount = DbDbl(dtListIntakes.Compute("count(MethodID)", "BreastClassifier IS NOT NULL or BreastMinutes > 0"))
            Me._BreastFeedMinutes = Math.Round(DbDbl(dtListIntakes.Compute("sum(BreastMinutes)", "")), 3)

            ' Residuals are summed on their own and are not subtracted from any intake figure.
            Me._ResidualMl = Math.Round(DbDbl(dtListIntakes.Compute("sum(ResidAmount)", "")), 3)

            ' Only breast-classified rows. Their volumes are kept out of the bottle and tube split
            ' below.
            Me._MOMBreastMl = DbDbl(dtListIntakes.Compute("sum(Amount)", "BreastClassifier IS NOT NULL"))
            Me._MOMBreastMlPerKG = Math.Round(_MOMBreastMl / (WorkingWeight / 1000), 1)
            'OK now do all the distinct junk.
            Dim dtView As DataTable = dtListIntakes.DefaultView.ToTable(True, "FormulaName", "Description", "NPOClassifier") 'this is the distinct 3 fields.        
            Dim dvFormula As New DataView(dtView, "NPOClassifier IS NULL", "FormulaName, Description", DataViewRowState.CurrentRows)
            Me._EnteralFeedsByRoute = ""
            For Each drv As DataRowView In dvFormula
                CommaList(_EnteralFeedsByRoute, DbStr(drv("FormulaName")) & " by " & DbStr(drv("Description")))
            Next

            ' One pass per distinct formula name, sorted by name. Each formula's rows are summed
            ' and, when the total is non-zero, added to three texts. Example: A totalling 45 ml at
            ' 1500 g gives "A: 45.0ml" and "A: 30.0ml/kg". The detail line also shows calories/kg
            ' and protein grams/kg to 3 places.
            Dim dtViewByFormula As DataTable = dtListIntakes.DefaultView.ToTable(True, "FormulaName")
            Dim dvFormulaByFormula As New DataView(dtViewByFormula)
            dvFormulaByFormula.Sort = "FormulaName"
            Dim FormulaAmount As Double = 0
            Me._EnteralAmtPerKgByTypeWithDetails = ""
            Me._EnteralAmtByType = ""
            Me._EnteralAmtPerKgByType = ""
            For Each drv As DataRowView In dvFormulaByFormula
                ' The formula name is quoted through SQLStr before it goes into the filter, so
                ' names containing quotes still match.
                FormulaAmount = DbDbl(dtListIntakes.Compute("sum(Amount)", "FormulaName = " & SQLStr(DbStr(drv("FormulaName")))))
                ' Formulas that only have zero or null amounts in the timeframe are left out of
                ' all three texts.
                If FormulaAmount <> 0 Then
                    CommaList(_EnteralAmtByType, DbStr(drv("FormulaName")) & ": " & FormulaAmount.ToStrISODecimalPlaces(1, Nothing, Nothing) & "ml")
                    CommaList(_EnteralAmtPerKgByType, DbStr(drv("FormulaName")) & ": " & (FormulaAmount / (WorkingWeight / 1000)).ToStrISODecimalPlaces(1, Nothing, Nothing) & "ml/kg")
                    Dim CaloriesConsysmed As Double = DbDbl(dtListIntakes.Compute("sum(CaloriesConsumed)", "FormulaName = " & SQLStr(DbStr(drv("FormulaName")))))
                    Dim ProteinConsumed As Double = DbDbl(dtListIntakes.Compute("sum(EnteralProteinGrams)", "FormulaName = " & SQLStr(DbStr(drv("FormulaName")))))
                    Dim strAmt As String = ""
                    strAmt = strAmt & DbStr(drv("FormulaName"))
                    strAmt = strAmt & ":   " & FormulaAmount.ToStrISODecimalPlaces(1, Nothing, Nothing) & " ml"
                    strAmt = strAmt & ",  " & (FormulaAmount / (WorkingWeight / 1000)).ToStrISODecimalPlaces(1, Nothing, Nothing) & " ml/kg"
                    strAmt = strAmt & ",  " & (CaloriesConsysmed / (WorkingWeight / 1000)).ToStrISODecimalPlaces(1, Nothing, Nothing) & " calories/kg"
                    strAmt = strAmt & ",  " & (ProteinConsumed / (WorkingWeight / 1000)).ToStrISODecimalPlaces(3, Nothing, Nothing) & " grams protein/kg"
                    ' Detail lines are joined with a line break, while the other two texts use
                    ' CommaList.
                    _EnteralAmtPerKgByTypeWithDetails = _EnteralAmtPerKgByTypeWithDetails.CCM(strAmt, vbNewLine)
                End If
            Next drv

            ' Only the latest row in the timeframe decides the NPO time. Earlier NPO rows followed
            ' by a regular feed leave it at DateTime.MinValue.
            If dtListIntakes.Rows.Count > 0 Then
                If Not IsDBNull(dtListIntakes.Rows(dtListIntakes.Rows.Count - 1)("NPOClassifier")) Then
                    _NPOasofDateTime = DbDateTimeCombine(dtListIntakes.Rows(dtListIntakes.Rows.Count - 1)("DataDate"), dtListIntakes.Rows(dtListIntakes.Rows.Count - 1)("DataTime"))
                Else
                    _NPOasofDateTime = DateTime.MinValue
                End If
            Else
                _NPOasofDateTime = DateTime.MinValue
            End If

            ' Any non-breast row with an amount but a missing percentage blocks the whole split.
            ' All six values become -1 and FormulaSetupIncomplete tells callers why.
            If dtListIntakes.Select("Amount is not null and BreastClassifier IS NULL " & _
                                    " and (MotherMilkPercent is null or DonorMilkPercent is null or FormulaPercent is null)").Count > 0 Then
                'bottle feeds with incomplete information found
                _FormulaSetupIncomplete = True
                Me._MOMBottleTubeMl = -1
                Me._MOMBottleTubeMlPerKG = -1
                Me._DonorMilkMl = -1
                Me._DonorMilkMlPerKG = -1
                Me._FormulaMl = -1
                Me._FormulaMlPerKG = -1
            Else
                _FormulaSetupIncomplete = False

                ' Splits each non-breast row by its percentages. Example: 40 ml at 50% mother's
                ' milk, 25% donor and 25% formula gives 20, 10 and 10 ml.
                dtListIntakes.Columns.Add("MOMBottleTubeMl", GetType(Double), "(MotherMilkPercent / 100) * Amount")
                Me._MOMBottleTubeMl = Math.Round(DbDbl(dtListIntakes.Compute("sum(MOMBottleTubeMl)", "BreastClassifier IS NULL ")), 3)
                Me._MOMBottleTubeMlPerKG = Math.Round(_MOMBottleTubeMl / (WorkingWeight / 1000), 1)

                dtListIntakes.Columns.Add("DonorMilkMl", GetType(Double), "(DonorMilkPercent / 100) * Amount")
                Me._DonorMilkMl = Math.Round(DbDbl(dtListIntakes.Compute("sum(DonorMilkMl)", "BreastClassifier IS NULL ")), 3)
                Me._DonorMilkMlPerKG = Math.Round(_DonorMilkMl / (WorkingWeight / 1000), 1)

                dtListIntakes.Columns.Add("FormulaMl", GetType(Double), "(FormulaPercent / 100) * Amount")
                Me._FormulaMl = Math.Round(DbDbl(dtListIntakes.Compute("sum(FormulaMl)", "BreastClassifier IS NULL ")), 3)
                Me._FormulaMlPerKG = Math.Round(_FormulaMl / (WorkingWeight / 1000), 1)
            End If

            ' Must follow the _OralNGCC assignment, because the breast-milk percentage divides by
            ' it.
            EnteralMLForClassifications()

            ' Same join without the timeframe and without the NPO classifier: every non-revised
            ' intake for the infant, oldest first, for the all-time milestones.
            strSQL = "select ListIntakes.*, Classifiers.CodeClassifierID BreastClassifier from ListIntakes " & _
                "  left join (Select * from CodeClassifications where CodeType = 'FeedingMethods' AND CodeClassifierID='FNBREAST') as Classifiers " & _
                " on ListIntakes.MethodID = Classifiers.CodeValue " & _
                " where OrgID = " & SQLStr(Infant.OrgID) & _
                " and PatientID = " & SQLInt(Infant.PatientID) & _
                " and Revised = 0 " & _
                " order by DataDate, DataTime "
            Dim dtListIntakesAll As DataTable = Nothing
            CreateAndFillDt(strSQL, dtListIntakesAll, Nothing)

            ' Zero-amount rows without breast minutes, such as NPO entries, are not counted as a
            ' first feed.
            Dim drListIntakes() As DataRow = dtListIntakesAll.Select("Amount > 0 or BreastMinutes > 0", "DataDate, DataTime")
            If drListIntakes.Count > 0 Then
                Dim firstFeedingTime As DateTime = DbDateTimeCombine(drListIntakes(0)("DataDate"), drListIntakes(0)("DataTime"))
                _FirstFeed = New FNCalcs.FeedingOccurance(firstFeedingTime, Me.Infant, DbStr(drListIntakes(0)("FormulaName")), DbDbl(drListIntakes(0)("Amount")))
            Else
                _FirstFeed = Nothing
            End If
            ' Oral means PO with an amount, or breast minutes. The array is kept because the
            ' full-oral-feed search below walks it.
            Dim drOralIntakes() As DataRow = dtListIntakesAll.Select("(Amount > 0 and Type = 'PO') or BreastMinutes > 0", "DataDate, DataTime")
            If drOralIntakes.Count > 0 Then
                Dim firstFeedingTime As DateTime = DbDateTimeCombine(drOralIntakes(0)("DataDate"), drOralIntakes(0)("DataTime"))
                _FirstOralFeed = New FNCalcs.FeedingOccurance(firstFeedingTime, Me.Infant, DbStr(drOralIntakes(0)("FormulaName")), DbDbl(drOralIntakes(0)("Amount")))
            Else
                _FirstOralFeed = Nothing
            End If

            ' Breast feeds are found by classifier or by minutes, whether or not an amount was
            ' recorded.
            drListIntakes = dtListIntakesAll.Select("BreastClassifier IS NOT NULL or BreastMinutes > 0", "DataDate, DataTime")
            If drListIntakes.Count > 0 Then
                Dim firstFeedingTime As DateTime = DbDateTimeCombine(drListIntakes(0)("DataDate"), drListIntakes(0)("DataTime"))
                _FirstBreastFeed = New FNCalcs.FeedingOccurance(firstFeedingTime, Me.Infant, DbStr(drListIntakes(0)("FormulaName")), DbDbl(drListIntakes(0)("Amount")))
            Else
                _FirstBreastFeed = Nothing
            End If

            'enteral feedings, from all of them..
            Dim dtViewAll As DataTable = dtListIntakesAll.DefaultView.ToTable(True, "FormulaName")
            ' Every distinct formula name over all time, sorted, including rows with no amount.
            Dim dvFormulaAll As New DataView(dtViewAll)
            dvFormulaAll.Sort = "FormulaName"
            Me._EnteralTypes = ""
            For Each drv As DataRowView In dvFormulaAll
                CommaList(_EnteralTypes, DbStr(drv("FormulaName")))
            Next

            'IV stuff
            strSQL = "select NrsIVs.*, " & _
                "  SiteCheck, Site, Rate, PumpZeroed, AmtOnPump, AmtInfusedLastHr, NrsIVEntries.DataTime as IVEntryTime " & _
                " from NrsIVEntries " & _
                " Left outer join NrsIVs on " & _
                " NrsIVs.NrsIVsID = NrsIVEntries.NrsIVsID and NrsIvs.OrgId = NrsIVEntries.OrgId " & _
                " and NrsIvs.PatientID = NrsIVEntries.PatientID " & _
                " where NrsIVs.OrgID = " & SQLStr(Infant.OrgID) & _
                " and NrsIVs.PatientID = " & SQLInt(Infant.PatientID) & _
                SQLTimeframe("DataDate", "DataTime", StartDateTime, EndDateTime) & _
                " and AmtInfusedLastHr is not null " & _
                " and NrsIVs.Revised = 0 " & _
                " and NrsIVEntries.Revised = 0  " & _
                " order by NrsIVEntries.DataDate, NrsIVEntries.DataTime "
            ' Timeframe IV entries joined to their IV order. Each row is one charted entry, and
            ' its AmtInfusedLastHr is the volume summed below. Only non-revised orders and entries
            ' with a recorded amount are included.
            Dim dtAllNrsIVEntries As DataTable = Nothing
            CreateAndFillDt(strSQL, dtAllNrsIVEntries, Nothing)
            ' Filled later from the all-time IV entries to find the first and last TPN or lipid
            ' dates.
            Dim drIVEntries As DataRow()

            '----------------------------------------------------------------------------------------------------------------------------
            'TOTAL NUTRITIONAL CALCULATIONS
            _SolutionCC = Math.Round(DbDbl(dtAllNrsIVEntries.Compute("sum(AmtInfusedLastHr)", "SolutionDextrosePct is Not Null " & _
                        " or NaCL is not null " & _
                        " or KCL is not null " & _
                        " or CalciumGluconate is not null " & _
                        " or Heparin is not null " & _
                        " or (NormalSaline is not null And Trim(NormalSaline) <> '') " & _
                        " or MedicationConcentration is not null " & _
                        " or KAcetate is not null " & _
                        " or NaAcetate is not null ")), 3)
            ' An entry counts as a solution when any listed additive column is set; NormalSaline
            ' must also be non-blank. The same filter is written out again for calories and
            ' glucose, so all three copies must change together.
            _SolutionCCPerKg = Math.Round(_SolutionCC / (WorkingWeight / 1000), 3)

            ' Example: 10 ml of 10% dextrose gives 10 × 0.10 × 3.4 = 3.4 calories.
            dtAllNrsIVEntries.Columns.Add("SolutionCalories", GetType(Double), "AmtInfusedLastHr * (SolutionDextrosePct / 100) * 3.4")
            _SolutionCalories = Math.Round(DbDbl(dtAllNrsIVEntries.Compute("sum(SolutionCalories)", "SolutionDextrosePct is Not Null " & _
                        " or NaCL is not null " & _
                        " or KCL is not null " & _
                        " or CalciumGluconate is not null " & _
                        " or Heparin is not null " & _
                        " or (NormalSaline is not null And Trim(NormalSaline) <> '') " & _
                        " or MedicationConcentration is not null " & _
                        " or KAcetate is not null " & _
                        " or NaAcetate is not null ")), 1)
            ' Rounded to one place after the sum.
            _SolutionCaloriesPerKg = Math.Round(_SolutionCalories / (WorkingWeight / 1000), 1)

            ' Example: 10 ml at 10% gives 10 × (10 × 10) = 1000. The result feeds only TotGlucose.
            dtAllNrsIVEntries.Columns.Add("SolutionGlucose", GetType(Double), "AmtInfusedLastHr * (SolutionDextrosePct * 10)")
            Dim SolutionGlucose As Double = Math.Round(DbDbl(dtAllNrsIVEntries.Compute("sum(SolutionGlucose)", "SolutionDextrosePct is Not Null " & _
                        " or NaCL is not null " & _
                        " or KCL is not null " & _
                        " or CalciumGluconate is not null " & _
                        " or Heparin is not null " & _
                        " or (NormalSaline is not null And Trim(NormalSaline) <> '') " & _
                        " or MedicationConcentration is not null " & _
                        " or KAcetate is not null " & _
                        " or NaAcetate is not null ")), 1)
            ' An entry counts as hyperal when any of six markers is set: dextrose percent, bag
            ' volume, non-blank bag number, early hyperal, heparin or protein grams. The same
            ' condition recurs in the sums below, tpnLipidsWhere, IVFeed and MostRecentIVofType.
            ' An entry matching both this filter and the solution filter is counted in both
            ' totals.
            _HyperalCC = Math.Round(DbDbl(dtAllNrsIVEntries.Compute("sum(AmtInfusedLastHr)", "HyperalDextrosePct is not Null " & _
                    " Or HyperalBagVolume is not null" & _
                    " Or Trim(HyperalBagNumber) <> '' " & _
                    " Or EarlyHyperal <> 0 " & _
                    " Or HyperalHeparin is not null " & _
                    " Or HyperalProteinGrams is not null")), 3)
            _HyperalCCPerKg = Math.Round(_HyperalCC / (WorkingWeight / 1000), 3)

            ' Same dextrose formula as solutions, applied to HyperalDextrosePct.
            dtAllNrsIVEntries.Columns.Add("HyperalDextroseCalories", GetType(Double), "AmtInfusedLastHr * (HyperalDextrosePct / 100) * 3.4")
            Dim HyperalDextroseCalories As Double = Math.Round(DbDbl(dtAllNrsIVEntries.Compute("sum(HyperalDextroseCalories)", "HyperalDextrosePct is not Null " & _
                    " Or HyperalBagVolume is not null" & _
                    " Or Trim(HyperalBagNumber) <> '' " & _
                    " Or EarlyHyperal <> 0 " & _
                    " Or HyperalHeparin is not null " & _
                    " Or HyperalProteinGrams is not null")), 1)
            ' Hyperal share of TotGlucose, using the same ×10 rule.
            dtAllNrsIVEntries.Columns.Add("HyperalGlucose", GetType(Double), "AmtInfusedLastHr * (HyperalDextrosePct * 10)")
            Dim HyperalGlucose As Double = Math.Round(DbDbl(dtAllNrsIVEntries.Compute("sum(HyperalGlucose)", "HyperalDextrosePct is not Null " & _
                " Or HyperalBagVolume is not null" & _
                " Or Trim(HyperalBagNumber) <> '' " & _
                " Or EarlyHyperal <> 0 " & _
                " Or HyperalHeparin is not null " & _
                " Or HyperalProteinGrams is not null")), 1)

            ' Protein infused scales with the bag's protein per bag volume. Example: a 300 ml bag
            ' with 9 g protein and 10 ml infused gives 10 × 9 / 300 = 0.3 g. MostRecentIVofType
            ' sums this column later, so it must keep this name.
            dtAllNrsIVEntries.Columns.Add("HyperalProteinGramsInfused", GetType(Double), "AmtInfusedLastHr * (HyperalProteinGrams / HyperalBagVolume)")
            Me._HyperalProteinGrams = Math.Round(DbDbl(dtAllNrsIVEntries.Compute("sum(HyperalProteinGramsInfused)", "HyperalDextrosePct is not Null " & _
                " Or HyperalBagVolume is not null" & _
                " Or Trim(HyperalBagNumber) <> '' " & _
                " Or EarlyHyperal <> 0 " & _
                " Or HyperalHeparin is not null " & _
                " Or HyperalProteinGrams is not null")), 3)
            Me._HyperalProteinGramsPerKg = Math.Round(_HyperalProteinGrams / (WorkingWeight / 1000), 3)

            ' 0.3 g of protein gives 1.2 calories at ×4.
            dtAllNrsIVEntries.Columns.Add("HyperalProteinCalories", GetType(Double), "AmtInfusedLastHr * (HyperalProteinGrams / HyperalBagVolume) * 4")
            Me._HyperalProteinCalories = Math.Round(DbDbl(dtAllNrsIVEntries.Compute("sum(HyperalProteinCalories)", "HyperalDextrosePct is not Null " & _
                " Or HyperalBagVolume is not null" & _
                " Or Trim(HyperalBagNumber) <> '' " & _
                " Or EarlyHyperal <> 0 " & _
                " Or HyperalHeparin is not null " & _
                " Or HyperalProteinGrams is not null")), 1)

            ' Dextrose and protein calories, each rounded to one place before they are added.
            _HyperalCalories = HyperalDextroseCalories + _HyperalProteinCalories
            Me._HyperalCaloriesPerKg = Math.Round(_HyperalCalories / (WorkingWeight / 1000), 1)

            ' Reset first so a refresh does not keep an old list. It stays Nothing when no lipid
            ' description is added.
            _LipidTypesInTimeframe = Nothing
            ' Two lipid layouts are handled. With a LipidsID column, concentration and calories
            ' per ml come from the lipid record's columns; without it, a single Lipids percentage
            ' column is used.
            If dtAllNrsIVEntries.Columns.Contains("LipidsID") Then

                ' Lipid entries are those with a lipid id, whatever else the entry records.
                _LipidCC = Math.Round(DbDbl(dtAllNrsIVEntries.Compute("sum(AmtInfusedLastHr)", "LipidsID is not Null ")), 3)
                _LipidCCPerKg = Math.Round(_LipidCC / (WorkingWeight / 1000), 3)

                ' Each distinct non-empty lipid id is looked up in the flowsheet codes for its
                ' description.
                Dim dtLipid As DataTable = dtAllNrsIVEntries.DefaultView.ToTable(True, "LipidsID")
                For Each drRow As DataRow In dtLipid.Rows()
                    If DbStr(drRow("LipidsID")) <> "" Then
                        Dim drvLipid As DataRowView = Flowsheet.NursingFlowsheetCodes.GetLipid(DbStr(drRow("LipidsID")))
                        CommaList(_LipidTypesInTimeframe, DbStr(drvLipid("Description")))
                    End If
                Next
                ' Example: 5 ml at 20% gives 1 g. LipidGrams is also read by MostRecentIVofType,
                ' and both branches create it.
                dtAllNrsIVEntries.Columns.Add("LipidGrams", GetType(Double), "AmtInfusedLastHr * (LipidsConcentrationPercentage / 100)")
                _LipidGrams = Math.Round(DbDbl(dtAllNrsIVEntries.Compute("sum(LipidGrams)", "LipidsID is not Null ")), 1)
                _LipidGramsPerKg = Math.Round(_LipidGrams / (WorkingWeight / 1000), 3)
                ' Calories are infused volume times the lipid's calories per ml.
                dtAllNrsIVEntries.Columns.Add("LipidCalories", GetType(Double), "AmtInfusedLastHr * LipidsCaloriesPerMl")
                _LipidCalories = Math.Round(DbDbl(dtAllNrsIVEntries.Compute("sum(LipidCalories)", "LipidsID is not Null ")), 1)
                _LipidCaloriesPerKg = Math.Round(_LipidCalories / (WorkingWeight / 1000), 1)

            Else
                ' Without LipidsID, a row counts as lipid when Lipids is set. Here grams per kg
                ' round to one place rather than three.
                Dim strx As String = "Lipids is not Null "
                _LipidCC = Math.Round(DbDbl(dtAllNrsIVEntries.Compute("sum(AmtInfusedLastHr)", strx)), 3)
                _LipidCCPerKg = Math.Round(_LipidCC / (WorkingWeight / 1000), 3)
                dtAllNrsIVEntries.Columns.Add("LipidGrams", GetType(Double), "AmtInfusedLastHr * (Lipids / 100)")
                _LipidGrams = Math.Round(DbDbl(dtAllNrsIVEntries.Compute("sum(LipidGrams)", strx)), 1)
                _LipidGramsPerKg = Math.Round(_LipidGrams / (WorkingWeight / 1000), 1)
                ' Calories are grams times 10. Example: 5 ml at 20% gives 1 g and 10 calories.
                dtAllNrsIVEntries.Columns.Add("LipidCalories", GetType(Double), "AmtInfusedLastHr * (Lipids / 100) * 10")
                _LipidCalories = Math.Round(DbDbl(dtAllNrsIVEntries.Compute("sum(LipidCalories)", strx)), 1)
                _LipidCaloriesPerKg = Math.Round(_LipidCalories / (WorkingWeight / 1000), 1)

            End If

            ' A row counts as blood product when it has a non-blank product name or unit number,
            ' or an albumin value.
            _BloodProductCC = Math.Round(DbDbl(dtAllNrsIVEntries.Compute("sum(AmtInfusedLastHr)", "trim(BloodProduct) <> ''  " & _
                    "Or trim(BloodUnitNumber) <> '' " & _
                    " Or Albumin is not null")), 3)
            _BloodProductCCPerKg = Math.Round(_BloodProductCC / (WorkingWeight / 1000), 3)

            ' Ringers volume is part of IVcc and IVFAm but adds no calories.
            _RingersSolutionCC = Math.Round(DbDbl(dtAllNrsIVEntries.Compute("sum(AmtInfusedLastHr)", "RingersSolution <> 0 ")), 3)
            _RingersSolutionCCPerKg = Math.Round(_RingersSolutionCC / (WorkingWeight / 1000), 3)   'we need the IV calculations

            ' Needs the HyperalProteinGramsInfused and LipidGrams columns added above, because it
            ' sums them for the chosen order.
            _MostRecentHyperalIVinTimeframe = MostRecentIVofType(dtAllNrsIVEntries, "hyperal")

            ' The lipid lookup filters on LipidsID, so it runs only when that column exists.
            If dtAllNrsIVEntries.Columns.Contains("LipidsID") Then
                _MostRecentLipidsIVinTimeframe = MostRecentIVofType(dtAllNrsIVEntries, "lipids")
            End If


            'get all nrsivs regardless of amount infused - critical for figuring out start and stop times
            strSQL = "select NrsIVs.*, " & _
                "  SiteCheck, Site, Rate, PumpZeroed, AmtOnPump, AmtInfusedLastHr, NrsIVEntries.DataDate as IVEntryDate, NrsIVEntries.DataTime as IVEntryTime " & _
                " from NrsIVEntries " & _
                " Left outer join NrsIVs on " & _
                " NrsIVs.NrsIVsID = NrsIVEntries.NrsIVsID and NrsIvs.OrgId = NrsIVEntries.OrgId " & _
                " and NrsIvs.PatientID = NrsIVEntries.PatientID " & _
                " where NrsIVs.OrgID = " & SQLStr(Infant.OrgID) & _
                " and NrsIVs.PatientID = " & SQLInt(Infant.PatientID) & _
                " and AmtInfusedLastHr is not null " & _
                " and NrsIVs.Revised = 0 " & _
                " and NrsIVEntries.Revised = 0  " & _
                " order by NrsIVEntries.DataDate, NrsIVEntries.DataTime "
            ' All-time IV entries for the infant, including an aliased entry date. The first and
            ' last TPN or lipid dates and IVFeed use this table, so start and stop dates are not
            ' cut off by the timeframe.
            Dim dtNrsIVEntriesAll As DataTable = Nothing
            CreateAndFillDt(strSQL, dtNrsIVEntriesAll, Nothing)

            ' Hyperal or lipid entries, counted only when their amount is above zero.
            Dim tpnLipidsWhere As String = "((HyperalDextrosePct is not Null " & _
                    " Or HyperalBagVolume is not null" & _
                    " Or Trim(HyperalBagNumber) <> '' " & _
                    " Or EarlyHyperal <> 0 " & _
                    " Or HyperalHeparin is not null " & _
                    " Or HyperalProteinGrams is not null) " & _
                    " or (LipidsID is not Null )) and AmtInfusedLastHr > 0 "
            ' Without LipidsID, lipid entries are matched by the Lipids column instead; both
            ' queries select NrsIVs.*, so the column set is the same.
            If Not dtAllNrsIVEntries.Columns.Contains("LipidsID") Then
                Dim lipidsWhere As String = "Lipids is not Null "
                tpnLipidsWhere = "((HyperalDextrosePct is not Null " & _
                    " Or HyperalBagVolume is not null" & _
                    " Or Trim(HyperalBagNumber) <> '' " & _
                    " Or EarlyHyperal <> 0 " & _
                    " Or HyperalHeparin is not null " & _
                    " Or HyperalProteinGrams is not null) " & _
                    " or (" & lipidsWhere & ")) and AmtInfusedLastHr > 0 "
            End If
            ' Sorted by entry date and time, so the first and last rows give the first and last
            ' TPN or lipid dates.
            drIVEntries = dtNrsIVEntriesAll.Select(tpnLipidsWhere, "IVEntryDate, IVEntryTime")
            If drIVEntries.Count > 0 Then
                ' Only the date is kept; every amount is -1 and components are "".
                _FirstTPNLipids = New FNCalcs.IVOccurance(DbDate(drIVEntries(0)("IVEntryDate")), Me.Infant, -1, -1, "", -1, -1, -1, -1)
            Else
                _FirstTPNLipids = Nothing
            End If
            If drIVEntries.Count > 0 Then
                Dim lastrecNo As Integer = drIVEntries.Count - 1
                ' The last matching entry over all time, which may lie after EndDateTime.
                _LastTPNLipids = New IVOccurance(DbDate(drIVEntries(lastrecNo)("IVEntryDate")), Me.Infant, -1, -1, "", -1, -1, -1, -1)
            Else
                _LastTPNLipids = Nothing
            End If
            ' Example: solution 20, hyperal 100 and Ringers 0 give IVcc 120; adding lipids 15 and
            ' blood 10 gives 145.
            _IVcc = _SolutionCC + _HyperalCC + _RingersSolutionCC
            _IVccPerKg = Math.Round(_IVcc / (_WorkingWeight / 1000), 3)
            _IVccWithLipidsAndBlood = _IVcc + _LipidCC + _BloodProductCC
            _IVccWithLipidsAndBloodPerKg = Math.Round(_IVccWithLipidsAndBlood / (WorkingWeight / 1000), 3)
            ' Blood products and Ringers add volume but no calories.
            _IVCalories = _SolutionCalories + _HyperalCalories + _LipidCalories
            _IVCaloriesPerKg = Math.Round(_IVCalories / (_WorkingWeight / 1000), 1)
            ' IV fluid without hyperal or lipids, rounded per kg to one place.
            _IVFAm = _SolutionCC + _RingersSolutionCC
            _IVFAmKg = Math.Round(_IVFAm / (_WorkingWeight / 1000), 1)
            ' TPN and lipid volume together.
            _TPNandIL = _HyperalCC + _LipidCC
            _TPNandILPerKg = Math.Round(_TPNandIL / (_WorkingWeight / 1000), 1)
            ' Both parts were rounded to one place before being added.
            _TotGlucose = SolutionGlucose + HyperalGlucose

            'total fluids
            Me._TotalFluids = _IVcc + _LipidCC + _BloodProductCC + _OralNGCC
            ' Example: 145 ml IV with lipids and blood plus 100 ml enteral gives 245 ml; at 1500 g
            ' that is 163.3 ml/kg.
            Me._TotalFluidsPerKg = Math.Round(_TotalFluids / (WorkingWeight / 1000), 1)

            ' Example: 60 IV calories plus 70 enteral calories gives 130; at 1500 g that is 86.7
            ' per kg.
            Me._TotalCalories = _IVCalories + _PoNGCalories
            Me._TotalCaloriesPerKg = Math.Round(_TotalCalories / (WorkingWeight / 1000), 1)

            ' Subtracts protein calories from both enteral and hyperal sources.
            Me._CaloriesNoProtein = _TotalCalories - (_EnteralProteinCalories + _HyperalProteinCalories)
            Me._CaloriesNoProteinPerKg = Math.Round(_CaloriesNoProtein / (WorkingWeight / 1000), 1)

            ' Fat combines lipid grams and enteral fat; protein combines hyperal and enteral
            ' protein.
            Me._FatTotalPerKg = Math.Round((_LipidGrams + _EnteralFatGrams) / (WorkingWeight / 1000), 1)
            Me._ProteinTotalPerKg = Math.Round((_HyperalProteinGrams + _EnteralProteinGrams) / (WorkingWeight / 1000), 1)

            ' Searches oral feeds by date for the first day with no NG feed and no hyperal or
            ' lipid IV. The time of that day's first oral row becomes FullOralFeed, with amount
            ' -1. Example: PO with NG on day 5 and PO alone on day 6 gives day 6's first PO time.
            ' The search runs only with a LipidsID column, because IVFeed filters on it.
            _FullOralFeed = Nothing
            If dtNrsIVEntriesAll.Columns.Contains("LipidsID") Then
                If drOralIntakes.Count > 0 Then
                    For dayCount As Integer = 0 To drOralIntakes.Count - 1
                        If dayCount > 0 Then
                            ' Only the first oral row of each date is tested; later rows on the
                            ' same date would repeat the same day check.
                            If DbDate(drOralIntakes(dayCount)("DataDate")) = DbDate(drOralIntakes(dayCount - 1)("DataDate")) Then
                                'skip
                                GoTo nextone
                            End If
                        End If
                        ' Both checks use all-time tables, so feeds outside the timeframe count.
                        If Not TubeFeed(DbDate(drOralIntakes(dayCount)("DataDate")), dtListIntakesAll) And Not IVFeed(DbDate(drOralIntakes(dayCount)("DataDate")), dtNrsIVEntriesAll) Then
                            'po feeding started on this day, determine earliest po feeding
                            'we know that only if there's a po feeding today, but no NG or IV feedings.
                            Dim first As New DateTime
                            first = DbDateTimeCombine(drOralIntakes(dayCount)("DataDate"), drOralIntakes(dayCount)("DataTime"))
                            ' The name comes from that day's first oral row. The amount is -1
                            ' because no single volume applies.
                            _FullOralFeed = New Garvefen.NNM.FNCalcs.FeedingOccurance(first, Me.Infant, DbStr(drOralIntakes(dayCount)("FormulaName")), -1)
                            Exit For
                        End If
nextone:
                    Next dayCount
                End If
            End If

            'fluid targets
            _CurrFluidTargetMlPerKg = Nothing
            ' Targets are cleared first, so a refresh that finds no targets leaves Nothing rather
            ' than old values.
            _CurrFluidTargetMl = Nothing
            _PrevFluidTargetMl = Nothing
            _PrevFluidTargetMlPerKg = Nothing
            ' Hours after which the newest target is too old to show. Comparing an Integer with
            ' Nothing tests for 0, so an unset or zero setting means no practical limit.
            Dim fluidTargetHoursUsage As Integer = NNMConfig.NNMConfigItem("FluidTargetPrintTimeframe")
            If fluidTargetHoursUsage = Nothing Then fluidTargetHoursUsage = 9999999
            ' The two newest per-kg targets entered at or before EndDateTime, newest first. Row 0
            ' is the current target and row 1 the previous one.
            strSQL = "select top 2 * from FluidTargets  " & _
                " where OrgID = " & SQLStr(Infant.OrgID) & _
                " and PatientID = " & SQLInt(Infant.PatientID) & _
                SQLTimeframe("DataDate", "DataTime", #1/1/1899#, EndDateTime) & _
                " and MlPerKgPerDay is not null " & _
                " order by DataDate desc, DataTime desc "
            Dim dtFluidTargets As DataTable = Nothing
            CreateAndFillDt(strSQL, dtFluidTargets, Nothing)
            If dtFluidTargets.Rows.Count > 0 Then
                Dim timeToUse As DateTime = DbDateTimeCombine(dtFluidTargets.Rows(0)("DataDate"), dtFluidTargets.Rows(0)("DataTime"))
                ' Example: with a limit of 48 hours, a target entered 50 hours before the end is
                ' rejected, and so is its predecessor.
                If DateDiff(DateInterval.Hour, timeToUse, EndDateTime) <= fluidTargetHoursUsage Then
                    ' Stored per hour so FluidTarget can keep both forms. Example: 150 ml/kg/day
                    ' becomes 6.25 per hour and 150 per day.
                    _CurrFluidTargetMlPerKg = New FNCalcs.FluidTarget(timeToUse, DbDbl(dtFluidTargets.Rows(0)("MlPerKgPerDay")) / 24)
                    If dtFluidTargets.Rows.Count > 1 Then
                        timeToUse = DbDateTimeCombine(dtFluidTargets.Rows(1)("DataDate"), dtFluidTargets.Rows(1)("DataTime"))
                        _PrevFluidTargetMlPerKg = New FNCalcs.FluidTarget(timeToUse, DbDbl(dtFluidTargets.Rows(1)("MlPerKgPerDay")) / 24)
                    End If
                End If
            End If
            strSQL = "select top 2 * from FluidTargets  " & _
                " where OrgID = " & SQLStr(Infant.OrgID) & _
                " and PatientID = " & SQLInt(Infant.PatientID) & _
                SQLTimeframe("DataDate", "DataTime", #1/1/1899#, EndDateTime) & _
                " and MlPerHour is not null " & _
                " order by DataDate desc, DataTime desc "
            CreateAndFillDt(strSQL, dtFluidTargets, Nothing)
            If dtFluidTargets.Rows.Count > 0 Then
                Dim timeToUse As DateTime = DbDateTimeCombine(dtFluidTargets.Rows(0)("DataDate"), dtFluidTargets.Rows(0)("DataTime"))
                If DateDiff(DateInterval.Hour, timeToUse, EndDateTime) <= fluidTargetHoursUsage Then
                    ' Ml-per-hour targets are stored as given, with the day value at ×24.
                    _CurrFluidTargetMl = New FNCalcs.FluidTarget(timeToUse, DbDbl(dtFluidTargets.Rows(0)("MlPerHour")))
                    If dtFluidTargets.Rows.Count > 1 Then
                        timeToUse = DbDateTimeCombine(dtFluidTargets.Rows(1)("DataDate"), dtFluidTargets.Rows(1)("DataTime"))
                        _PrevFluidTargetMl = New FNCalcs.FluidTarget(timeToUse, DbDbl(dtFluidTargets.Rows(1)("MlPerHour")))
                    End If
                End If
            End If

            ' Set last, so a failure anywhere above leaves the pass to rerun on the next read.
            Me.IntakeCalculationsDone = True

        End If
    End Sub
    ''' <summary>
    ''' Sums timeframe intake volume whose diet carries the FNBRMLK classifier. The join takes every
    ''' Formulas classifier, and the final filter keeps only diets with at least one. Breast-milk
    ''' volume is then stated as a percent of _OralNGCC.
    ''' </summary>
    Private Sub EnteralMLForClassifications()
        Dim strSQL As String = "select ListIntakes.*, CodeClassifierID from ListIntakes " & _
                     " left join (Select * from CodeClassifications where CodeType = 'Formulas') as Classifiers " & _
                     " on ListIntakes.DietID = Classifiers.CodeValue " & _
                     " where OrgID = " & SQLStr(Infant.OrgID) & _
                     " and PatientID = " & SQLInt(Infant.PatientID) & _
                     SQLTimeframe("DataDate", "DataTime", StartDateTime, EndDateTime) & _
                     " and Revised = 0 " & _
                     " and Classifiers.CodeValue is not null "
        Dim dtListIntakesClassifiers As DataTable = Nothing
        CreateAndFillDt(strSQL, dtListIntakesClassifiers, Nothing)
        ' Only FNBRMLK rows are summed, so a diet's other classifier rows do not add volume.
        Me._BreastMilkCC = Math.Round(DbDbl(dtListIntakesClassifiers.Compute("sum(Amount)", "CodeClassifierID = 'FNBRMLK'")), 1)
        ' Example: 50 ml of breast milk out of 100 ml enteral gives 50.0%; with no enteral volume
        ' the percent is 0.
        If _OralNGCC > 0 Then
            Me._BreastMilkPctEnteral = Math.Round(_BreastMilkCC / _OralNGCC * 100, 1)
        Else
            Me._BreastMilkPctEnteral = 0
        End If
    End Sub
    ''' <summary>
    ''' True when the given date has an intake row with Type 'NG' and an amount above zero. Unlike
    ''' _NGcc, other non-PO types do not count here.
    ''' </summary>
    Private Function TubeFeed(ByVal DateInQuestion As Date, ByVal dtListIntakesAll As DataTable) As Boolean
        Dim tube As Boolean
        If dtListIntakesAll.Select("(DataDate = " & SQLDate(DateInQuestion, True) & " and Amount > 0 and Type = 'NG')", "").Count > 0 Then
            tube = True
        Else
            tube = False
        End If
        TubeFeed = tube
    End Function
    ''' <summary>
    ''' True when the date has any hyperal or lipid IV entry, whatever its amount; plain solutions
    ''' do not count. The filter names LipidsID, so the caller guards on that column.
    ''' </summary>
    Private Function IVFeed(ByVal DateInQuestion As Date, ByVal dtAllNrsIVEntries As DataTable) As Boolean
        Dim ivFound As Boolean
        Dim strSQL As String = "(IVEntryDate = " & SQLDate(DateInQuestion, True) & ") " & _
                    " and ((HyperalDextrosePct is not Null " & _
                    " Or HyperalBagVolume is not null" & _
                    " Or Trim(HyperalBagNumber) <> '' " & _
                    " Or EarlyHyperal <> 0 " & _
                    " Or HyperalHeparin is not null " & _
                    " Or HyperalProteinGrams is not null ) " & _
                    "or ( LipidsID is not Null ))"
        If dtAllNrsIVEntries.Select(strSQL, "").Count > 0 Then
            ivFound = True
        Else
            ivFound = False
        End If
        IVFeed = ivFound
    End Function
    ''' <summary>
    ''' The output pass reads timeframe output rows once into dtNrsOutputs. It then derives volumes,
    ''' per-kg rates, diaper and stool counts, and last-stool times, and sets its flag at the end.
    ''' </summary>
    Private Sub DoOutputCalculations()
        If OutputCalculationsDone = False Then

            ' OutputDateTime is built in SQL from DataDate plus DataTime, so Max over it gives the
            ' latest stool time.
            Dim strSQL As String = "select NrsOutputs.*, DataDate + Datatime as OutputDateTime " & _
                " from NrsOutputs " & _
                " where OrgID = " & SQLStr(Infant.OrgID) & _
                " and PatientID = " & SQLInt(Infant.PatientID) & _
                SQLTimeframe("DataDate", "DataTime", StartDateTime, EndDateTime) & _
                " and Revised = 0 " & _
                " order by DataDate, DataTime "
            dtNrsOutputs = Nothing
            CreateAndFillDt(strSQL, dtNrsOutputs, Nothing)

            ' Urine per kg is the base for both urine rates below.
            _UrineOutputCC = Math.Round(DbDbl(dtNrsOutputs.Compute("sum(UrineCC)", "")), 3)
            _UrineOutputCCPerKg = Math.Round(_UrineOutputCC / (WorkingWeight / 1000), 3)

            ' With no rows, both urine rates are 0 and flagged as not found, timed at EndDateTime
            ' and at DateTime.MinValue.
            If dtNrsOutputs.Rows.Count = 0 Then
                _UrineOutputCCPerKgPerHrAtTimePeriodEnd = New FNCalcs.OutputOccurance(EndDateTime, 0, False)
                _UrineOutputCCPerKgPerHrAtTimeOfLastEntry = New FNCalcs.OutputOccurance(DateTime.MinValue, 0, False)
            Else
                Dim drOutputs As DataRow = dtNrsOutputs.Rows(dtNrsOutputs.Rows.Count - 1)
                Dim AsOfDateTime As DateTime = DbDateTimeCombine(DbDate(drOutputs("DataDate")), DbTime(drOutputs("DataTime")))
                Dim OutputFromBeginning As Date
                ' Hours are counted from admission when the active admission began after
                ' StartDateTime, otherwise from StartDateTime.
                If Infant.ActiveAdmission IsNot Nothing AndAlso Infant.ActiveAdmission.AdmitDateTime.Value > StartDateTime Then
                    OutputFromBeginning = Infant.ActiveAdmission.AdmitDateTime
                Else
                    OutputFromBeginning = StartDateTime
                End If

                ' Example: start 07:00, last entry 13:00 and 18 ml/kg urine give 6 hours and 3.000
                ' ml/kg/hr.
                Dim DifferenceInHours As Double = DateDiff(DateInterval.Minute, OutputFromBeginning, AsOfDateTime) / 60
                ' Floors the divisor at one hour, so a last entry at or just after the starting
                ' point does not divide by zero or by a tiny number. Example: 20 minutes is
                ' treated as 1 hour.
                If DifferenceInHours < 1 Then DifferenceInHours = 1
                _UrineOutputCCPerKgPerHrAtTimeOfLastEntry = New FNCalcs.OutputOccurance( _
                                                                AsOfDateTime, _
                                                                Math.Round(_UrineOutputCCPerKg / (DifferenceInHours), 3), True)
                ' Same total spread to EndDateTime. Example: 18 ml/kg over 23.98 hours gives 0.751
                ' ml/kg/hr.
                DifferenceInHours = DateDiff(DateInterval.Minute, OutputFromBeginning, EndDateTime) / 60
                If DifferenceInHours < 1 Then DifferenceInHours = 1

                _UrineOutputCCPerKgPerHrAtTimePeriodEnd = New FNCalcs.OutputOccurance( _
                                                               EndDateTime, _
                                                               Math.Round(_UrineOutputCCPerKg / DifferenceInHours, 3), True)

            End If

            ' Each collector is summed on its own before the chest-tube total.
            _CTCollector1OutputCC = Math.Round(DbDbl(dtNrsOutputs.Compute("sum(CTCollector1CC)", "")), 3)
            _CTCollector2OutputCC = Math.Round(DbDbl(dtNrsOutputs.Compute("sum(CTCollector2CC)", "")), 3)
            _CTOutputCC = _CTCollector1OutputCC + _CTCollector2OutputCC
            _NGOutputCC = Math.Round(DbDbl(dtNrsOutputs.Compute("sum(NGCC)", "")), 3)
            ' NG drainage plus hemofiltrate, the same sum OtherDrainageTubesCCForTimeframe works
            ' out for a sub-window.
            _OtherDrainageTubesCC = Math.Round(DbDbl(dtNrsOutputs.Compute("sum(NGCC)", "")) + DbDbl(dtNrsOutputs.Compute("sum(Hemofiltrate)", "")), 3)
            _OtherDrainageTubesCCPerKg = Math.Round(_OtherDrainageTubesCC / (WorkingWeight / 1000), 3)

            ' Same rate rules as urine: start from admission or StartDateTime, end at the last
            ' entry or EndDateTime, and use a one-hour floor.
            If dtNrsOutputs.Rows.Count = 0 Then
                _OtherDrainageTubesCCPerKgPerHrAtTimePeriodEnd = New FNCalcs.OutputOccurance(EndDateTime, 0, False)
                _OtherDrainageTubesCCPerKgPerHrAtTimeOfLastEntry = New FNCalcs.OutputOccurance(DateTime.MinValue, 0, False)
            Else
                Dim drOutputs As DataRow = dtNrsOutputs.Rows(dtNrsOutputs.Rows.Count - 1)
                Dim AsOfDateTime As DateTime = DbDateTimeCombine(DbDate(drOutputs("DataDate")), DbTime(drOutputs("DataTime")))
                Dim OutputFromBeginning As Date
                If Infant.ActiveAdmission IsNot Nothing AndAlso Infant.ActiveAdmission.AdmitDateTime.Value > StartDateTime Then
                    OutputFromBeginning = Infant.ActiveAdmission.AdmitDateTime
                Else
                    OutputFromBeginning = StartDateTime
                End If


                Dim DifferenceInHours As Double = DateDiff(DateInterval.Minute, OutputFromBeginning, AsOfDateTime) / 60
                If DifferenceInHours < 1 Then DifferenceInHours = 1
                _OtherDrainageTubesCCPerKgPerHrAtTimeOfLastEntry = New FNCalcs.OutputOccurance( _
                                                                AsOfDateTime, _
                                                                Math.Round(_OtherDrainageTubesCCPerKg / (DifferenceInHours), 3), True)
                DifferenceInHours = DateDiff(DateInterval.Minute, OutputFromBeginning, EndDateTime) / 60
                If DifferenceInHours < 1 Then DifferenceInHours = 1
                _OtherDrainageTubesCCPerKgPerHrAtTimePeriodEnd = New FNCalcs.OutputOccurance( _
                                                               EndDateTime, _
                                                               Math.Round(_OtherDrainageTubesCCPerKg / DifferenceInHours, 3), True)
            End If
            ' Other output is chest tubes, NG and hemofiltrate, emesis and abdomen. NG enters
            ' through the drainage total.
            _OtherOutputCC = _CTOutputCC + _OtherDrainageTubesCC + _
                DbDbl(dtNrsOutputs.Compute("sum(EmesisCC)", "")) + DbDbl(dtNrsOutputs.Compute("sum(AbdomenCC)", ""))
            _OtherOutputCCPerKg = Math.Round(_OtherOutputCC / (WorkingWeight / 1000), 3)

            'DiaperStool, DiaperUrine, DiapersTotal
            Dim dataPointCodes As String = Me.BuildNutritionCalculatorFlowsheetCodeList("DiapersStool", "StoolCollected")
            Dim arrSourceCodes As String()
            _DiapersStoolCount = 0
            For Each dr As DataRow In dtNrsOutputs.Rows()
                arrSourceCodes = DbStr(dr("InternalStoolSource")).Split(",")
                Dim alreadycounted As Boolean = False
                For Each sourceCode In arrSourceCodes
                    ' Matching compares whole codes after splitting on commas, not substrings.
                    If dataPointCodes.Split(",").Contains(sourceCode) And Not alreadycounted Then
                        alreadycounted = True
                        _DiapersStoolCount += 1
                    End If
                Next sourceCode
            Next dr
            ' Urine diapers follow the same once-per-row rule, using the urine source and
            ' DiapersUrine codes.
            dataPointCodes = Me.BuildNutritionCalculatorFlowsheetCodeList("DiapersUrine", "UrineCollected")
            _DiapersUrineCount = 0
            For Each dr As DataRow In dtNrsOutputs.Rows()
                arrSourceCodes = DbStr(dr("InternalUrineSource")).Split(",")
                Dim alreadycounted As Boolean = False
                For Each sourceCode In arrSourceCodes

                    If dataPointCodes.Split(",").Contains(sourceCode) And Not alreadycounted Then
                        alreadycounted = True
                        _DiapersUrineCount += 1
                    End If
                Next sourceCode
            Next dr
            ' Stool and urine codes are mapped separately for DiapersTotal, and one flag is shared
            ' across both loops. Example: a row matching both a stool code and a urine code adds
            ' 1.
            Dim dataPointCodesStool As String = Me.BuildNutritionCalculatorFlowsheetCodeList("DiapersTotal", "StoolCollected")
            Dim dataPointCodesUrine As String = Me.BuildNutritionCalculatorFlowsheetCodeList("DiapersTotal", "UrineCollected")
            _DiapersTotalCount = 0
            For Each dr As DataRow In dtNrsOutputs.Rows()

                Dim alreadycounted As Boolean = False
                arrSourceCodes = DbStr(dr("InternalStoolSource")).Split(",")
                For Each sourceCode In arrSourceCodes
                    If dataPointCodesStool.Split(",").Contains(sourceCode) And Not alreadycounted Then
                        alreadycounted = True
                        _DiapersTotalCount += 1
                    End If
                Next sourceCode
                'in case of a doubly selected source (both u and c flowsheet codes),  never doubly count it.
                arrSourceCodes = DbStr(dr("InternalUrineSource")).Split(",")
                For Each sourceCode In arrSourceCodes
                    If dataPointCodesUrine.Split(",").Contains(sourceCode) And Not alreadycounted Then
                        alreadycounted = True
                        _DiapersTotalCount += 1
                    End If
                Next sourceCode
            Next dr

            ' Counts rows with any stool source, including sources not mapped to diapers.
            _StoolAllCount = DbInt(dtNrsOutputs.Compute("count(NrsOutputsID)", "StoolSource is not null and StoolSource <> ''"))
            _StoolOutputCC = Math.Round(DbDbl(dtNrsOutputs.Compute("sum(StoolCC)", "")), 3)
            _StoolOutputCCPerKg = Math.Round(_StoolOutputCC / (WorkingWeight / 1000), 3)

            ' Any of a stool source, a stool type or a positive stool volume marks a row as stool.
            _StoolLastAny = DbDateTime(dtNrsOutputs.Compute("Max(OutputDateTime)", "(StoolSource is not null and StoolSource <> '') " & _
                                                           " or (StoolType is not null and StoolType <> '')  or (Stoolcc is not null and Stoolcc > 0) "))
            ' Starts at DateTime.MinValue and keeps the latest time of a row whose stool source is
            ' a StoolLastDiaper code.
            dataPointCodes = Me.BuildNutritionCalculatorFlowsheetCodeList("StoolLastDiaper", "StoolCollected")
            _StoolLastDiaper = Nothing
            For Each dr As DataRow In dtNrsOutputs.Rows()
                arrSourceCodes = DbStr(dr("InternalStoolSource")).Split(",")
                For Each sourceCode In arrSourceCodes
                    ' Only a later time replaces the current value, so row order does not matter.
                    If dataPointCodes.Split(",").Contains(sourceCode) And _StoolLastDiaper < DbDateTimeCombine(dr("DataDate"), dr("DataTime")) Then
                        _StoolLastDiaper = DbDateTimeCombine(dr("DataDate"), dr("DataTime"))
                    End If
                Next sourceCode
            Next dr

            ' Stool rates use the same start, end and one-hour rules as urine.
            If dtNrsOutputs.Rows.Count = 0 Then
                _StoolOutputCCPerKgPerHrAtTimePeriodEnd = New FNCalcs.OutputOccurance(EndDateTime, 0, False)
                _StoolOutputCCPerKgPerHrAtTimeOfLastEntry = New FNCalcs.OutputOccurance(DateTime.MinValue, 0, False)
            Else
                Dim drOutputs As DataRow = dtNrsOutputs.Rows(dtNrsOutputs.Rows.Count - 1)
                Dim AsOfDateTime As DateTime = DbDateTimeCombine(DbDate(drOutputs("DataDate")), DbTime(drOutputs("DataTime")))
                Dim OutputFromBeginning As Date
                If Infant.ActiveAdmission IsNot Nothing AndAlso Infant.ActiveAdmission.AdmitDateTime.Value > StartDateTime Then
                    OutputFromBeginning = Infant.ActiveAdmission.AdmitDateTime
                Else
                    OutputFromBeginning = StartDateTime
                End If


                Dim DifferenceInHours As Double = DateDiff(DateInterval.Minute, OutputFromBeginning, AsOfDateTime) / 60
                If DifferenceInHours < 1 Then DifferenceInHours = 1
                _StoolOutputCCPerKgPerHrAtTimeOfLastEntry = New FNCalcs.OutputOccurance( _
                                                                AsOfDateTime, _
                                                                Math.Round(_StoolOutputCCPerKg / (DifferenceInHours), 3), True)
                DifferenceInHours = DateDiff(DateInterval.Minute, OutputFromBeginning, EndDateTime) / 60
                If DifferenceInHours < 1 Then DifferenceInHours = 1
                _StoolOutputCCPerKgPerHrAtTimePeriodEnd = New FNCalcs.OutputOccurance( _
                                                               EndDateTime, _
                                                               Math.Round(_StoolOutputCCPerKg / DifferenceInHours, 3), True)
            End If

            ' Ostomy volume adds StoolCC from rows whose stool source matches a StoolOstomyMl
            ' code.
            dataPointCodes = Me.BuildNutritionCalculatorFlowsheetCodeList("StoolOstomyMl", "StoolCollected")
            _StoolOstomyOutputCC = 0
            For Each dr As DataRow In dtNrsOutputs.Rows()
                arrSourceCodes = DbStr(dr("InternalStoolSource")).Split(",")
                For Each sourceCode In arrSourceCodes
                    ' Rows with no StoolCC are skipped, so they add nothing.
                    If dataPointCodes.Split(",").Contains(sourceCode) And Not IsDBNull(dr("StoolCC")) Then
                        _StoolOstomyOutputCC += DbDbl(dr("StoolCC"))
                    End If
                Next sourceCode
            Next dr
            _StoolOstomyOutputCCPerKg = Math.Round(_StoolOstomyOutputCC / (WorkingWeight / 1000), 3)

            ' Ostomy rates use the same timing rules as the other outputs.
            If dtNrsOutputs.Rows.Count = 0 Then
                _StoolOstomyOutputCCPerKgPerHrAtTimePeriodEnd = New FNCalcs.OutputOccurance(EndDateTime, 0, False)
                _StoolOstomyOutputCCPerKgPerHrAtTimeOfLastEntry = New FNCalcs.OutputOccurance(DateTime.MinValue, 0, False)
            Else
                Dim drOutputs As DataRow = dtNrsOutputs.Rows(dtNrsOutputs.Rows.Count - 1)
                Dim AsOfDateTime As DateTime = DbDateTimeCombine(DbDate(drOutputs("DataDate")), DbTime(drOutputs("DataTime")))
                Dim OutputFromBeginning As Date
                If Infant.ActiveAdmission IsNot Nothing AndAlso Infant.ActiveAdmission.AdmitDateTime.Value > StartDateTime Then
                    OutputFromBeginning = Infant.ActiveAdmission.AdmitDateTime
                Else
                    OutputFromBeginning = StartDateTime
                End If


                Dim DifferenceInHours As Double = DateDiff(DateInterval.Minute, OutputFromBeginning, AsOfDateTime) / 60
                If DifferenceInHours < 1 Then DifferenceInHours = 1
                _StoolOstomyOutputCCPerKgPerHrAtTimeOfLastEntry = New FNCalcs.OutputOccurance( _
                                                                AsOfDateTime, _
                                                                Math.Round(_StoolOstomyOutputCCPerKg / (DifferenceInHours), 3), True)
                DifferenceInHours = DateDiff(DateInterval.Minute, OutputFromBeginning, EndDateTime) / 60
                If DifferenceInHours < 1 Then DifferenceInHours = 1
                _StoolOstomyOutputCCPerKgPerHrAtTimePeriodEnd = New FNCalcs.OutputOccurance( _
                                                               EndDateTime, _
                                                               Math.Round(_StoolOstomyOutputCCPerKg / DifferenceInHours, 3), True)
            End If

            ' Emesis sums the whole timeframe, even though OtherOutputCC already includes it.
            _EmesisOutputCC = Math.Round(DbDbl(dtNrsOutputs.Compute("sum(EmesisCC)", "")), 3)
            ' Set last, so a failure above leaves the pass to rerun on the next read.
            OutputCalculationsDone = True
        End If
    End Sub
    ''' <summary>
    ''' Returns a comma-separated list of nursing flowsheet codes mapped to the
    ''' "&lt;dataPointCode&gt;-NC" translation in the given category. Callers split this list on
    ''' commas and test each row's source codes against it.
    ''' </summary>
    Private Function BuildNutritionCalculatorFlowsheetCodeList(ByVal dataPointCode As String, ByVal categoryID As String) As String
        If dtDataPointCodes Is Nothing Then
            ' The translation table is read once per object and shared by every call, including
            ' calls made after RefreshData.
            CreateAndFillDt("select * from datapointtranslations where datapointcodeid LIKE '%-NC'", dtDataPointCodes, Nothing)
        End If
        Dim dv As New DataView(dtDataPointCodes)
        ' The arguments are placed straight into the filter text; the callers in this class pass
        ' fixed names.
        dv.RowFilter = "DataPointCodeID='" & dataPointCode & "-NC'" & " AND CategoryID = '" & categoryID & "'"
        Dim dataPointCodes As String = ""
        For Each drv As DataRowView In dv
            dataPointCodes = dataPointCodes.CCM(DbStr(drv("NursingFlowsheetCodeID")), ",")
        Next drv
        ' The "-99999" value keeps the returned list non-empty.
        If dataPointCodes = "" Then
            dataPointCodes = "-99999"
            'So that an InternalStoolSource of "StoolMost" queries for which none of the codes are included get no results, as they should.
        End If
        Return dataPointCodes
    End Function
    ''' <summary>
    ''' The growth pass. It finds the regain-birth-weight date, weekly weight gain for the latest
    ''' and the previous week, and weekly length and head circumference change. All queries read
    ''' non-revised vitals or assessments for the infant.
    ''' </summary>
    Private Sub DoGrowthCalculations()
        If GrowthCalculationsDone = False Then

            'Weight System bw05
            'first find the birth weight using the same process that is used to find in in demographics
            Dim strSQL As String = "select Distinct DataDate from Vitals " & _
                        " where OrgID = " & SQLStr(Infant.OrgID) & _
                        " and PatientID = " & SQLInt(Infant.PatientID) & _
                        " and Weight >= " & SQLDbl(Infant.BirthWeight.Value) & _
                        " order by DataDate "
            ' Distinct dates with a weight at or above birth weight, oldest first.
            Dim dtWeights As DataTable = Nothing
            CreateAndFillDt(strSQL, dtWeights, Nothing)
            _RegainBWData = Nothing
            ' Birth weight counts as regained on the first of three consecutive calendar dates at
            ' or above it. Example: qualifying dates 10, 11, 13, 14 and 15 give 13. Fewer than
            ' three dates leave RegainBWData as Nothing.
            If dtWeights.Rows.Count > 2 Then
                For i As Integer = 0 To dtWeights.Rows.Count - 3
                    If DbDate(dtWeights.Rows(i + 1)("DataDate")) = DbDate(dtWeights.Rows(i)("DataDate")).AddDays(1) And _
                        DbDate(dtWeights.Rows(i + 2)("DataDate")) = DbDate(dtWeights.Rows(i + 1)("DataDate")).AddDays(1) Then
                        _RegainBWData = New FNCalcs.ReGainBW(DbDate(dtWeights.Rows(i)("DataDate")), Infant)
                        Exit For
                    End If
                Next i
            End If
            ' Sentinels for "not computed", replaced only when every required weight is found.
            Me._WeightGainPerKgPerDayForWeek = -99999
            Me._WeightGainPerKgPerDayForPrevWeek = -99999
            Me._WeightGainPerKgPerDayForPrevWeekDetails = ""
            ' Latest weight in the two days up to EndDateTime, searched over dates and times.
            strSQL = "select top 1 * from Vitals " & _
                     " where OrgID = " & SQLStr(Infant.OrgID) & _
                     " and PatientID = " & SQLInt(Infant.PatientID) & _
                     SQLTimeframe("DataDate", "DataTime", EndDateTime.AddDays(-2), EndDateTime) & _
                     " and Weight is not null " & _
                     " order by DataDate desc, DataTime desc "
            CreateAndFillDt(strSQL, dtWeights, Nothing)
            If dtWeights.Rows.Count > 0 Then
                'make sure we're at least at birthweight
                If DbDbl(dtWeights.Rows(0)("Weight")) >= Infant.BirthWeight.Value Then
                    ' The gain needs a weight on exactly the date 7 days earlier; the latest entry
                    ' on that date is used.
                    Dim RecentWeight As Double = DbDbl(dtWeights.Rows(0)("Weight"))
                    Dim RecentWeightDataDate As Date = DbDate(dtWeights.Rows(0)("DataDate"))

                    strSQL = "select top 1 * from Vitals " & _
                         " where OrgID = " & SQLStr(Infant.OrgID) & _
                         " and PatientID = " & SQLInt(Infant.PatientID) & _
                         " and DataDate = " & SQLDate(RecentWeightDataDate.AddDays(-7), True) & _
                         " and Weight is not null " & _
                         " order by DataDate desc, DataTime desc "
                    CreateAndFillDt(strSQL, dtWeights, Nothing)
                    If dtWeights.Rows.Count > 0 Then
                        ' Example: 1600 g now and 1460 g seven days earlier give 140 / 7 / 1.6 =
                        ' 12.5 g/kg/day. The divisor is the recent weight, not the earlier one.
                        _WeightGainPerKgPerDayForWeek = Math.Round((RecentWeight - DbDbl(dtWeights.Rows(0)("Weight"))) / 7 / (RecentWeight / 1000), 3)
                    End If
                    ' The previous week ends on the date 8 days before the latest weight and
                    ' starts 7 days before that.
                    strSQL = "select top 1 * from Vitals " & _
                         " where OrgID = " & SQLStr(Infant.OrgID) & _
                         " and PatientID = " & SQLInt(Infant.PatientID) & _
                         " and DataDate = " & SQLDate(RecentWeightDataDate.AddDays(-8), True) & _
                         " and Weight is not null " & _
                         " order by DataDate desc, DataTime desc "
                    CreateAndFillDt(strSQL, dtWeights, Nothing)
                    If dtWeights.Rows.Count > 0 Then
                        Dim PrevWeight As Double = DbDbl(dtWeights.Rows(0)("Weight"))
                        Dim PrevWeightDataDate As Date = DbDate(dtWeights.Rows(0)("DataDate"))
                        ' A zero or negative weight would make the per-kg divisor invalid, so that
                        ' week is skipped.
                        If PrevWeight > 0 Then
                            strSQL = "select top 1 * from Vitals " & _
                                 " where OrgID = " & SQLStr(Infant.OrgID) & _
                                 " and PatientID = " & SQLInt(Infant.PatientID) & _
                                 " and DataDate = " & SQLDate(PrevWeightDataDate.AddDays(-7), True) & _
                                 " and Weight is not null " & _
                                " order by DataDate desc, DataTime desc "
                            CreateAndFillDt(strSQL, dtWeights, Nothing)
                            If dtWeights.Rows.Count > 0 Then
                                ' Example: 1460 g and 1330 g a week apart give 130 / 7 / 1.46 =
                                ' 12.719 g/kg/day.
                                _WeightGainPerKgPerDayForPrevWeek = Math.Round((PrevWeight - DbDbl(dtWeights.Rows(0)("Weight"))) / 7 / (PrevWeight / 1000), 3)
                                ' The text shows two decimal places and the date range of the two
                                ' weights.
                                _WeightGainPerKgPerDayForPrevWeekDetails = ToStrISODecimalPlaces(_WeightGainPerKgPerDayForPrevWeek, 2, Nothing, Nothing) & " g/day/kg"
                                _WeightGainPerKgPerDayForPrevWeekDetails &= " (" & ToStrISODateFmt(PrevWeightDataDate.AddDays(-7)) & " - " & ToStrISODateFmt(PrevWeightDataDate) & ")"
                            End If
                        End If
                    End If
                End If
               
            End If

            ' Length change is the latest length in the last day of the timeframe minus the length
            ' recorded exactly 7 days earlier. It is a raw difference, not a rate, and -99999 when
            ' either value is missing.
            Me._LengthGainForWeek = -99999
            strSQL = "select top 1 * from NrsAssessments " & _
                    " where OrgID = " & SQLStr(Infant.OrgID) & _
                    " and PatientID = " & SQLInt(Infant.PatientID) & _
                    SQLTimeframe("DataDate", "DataTime", EndDateTime.AddDays(-1), EndDateTime) & _
                    " and IntLength is not null " & _
                    " and Revised = 0 " & _
                    " order by DataDate desc, DataTime desc "
            Dim dtAssessments As DataTable = Nothing
            CreateAndFillDt(strSQL, dtAssessments, Nothing)
            If dtAssessments.Rows.Count > 0 Then
                Dim RecentLength As Double = DbDbl(dtAssessments.Rows(0)("IntLength"))
                Dim RecentLengthDataDate As Date = DbDate(dtAssessments.Rows(0)("DataDate"))
                strSQL = "select top 1 * from NrsAssessments " & _
                        " where OrgID = " & SQLStr(Infant.OrgID) & _
                        " and PatientID = " & SQLInt(Infant.PatientID) & _
                        " and DataDate = " & SQLDate(RecentLengthDataDate.AddDays(-7), True) & _
                        " and IntLength is not null " & _
                        " and Revised = 0 " & _
                        " order by DataDate desc, DataTime desc "
                CreateAndFillDt(strSQL, dtAssessments, Nothing)
                If dtAssessments.Rows.Count > 0 Then
                    ' Example: 42.5 now and 41.7 a week earlier give 0.8.
                    _LengthGainForWeek = Math.Round(RecentLength - DbDbl(dtAssessments.Rows(0)("IntLength")), 3)
                End If
            End If

            ' Head circumference follows the same rules as length.
            Me._HeadCircGainForWeek = -99999
            strSQL = "select top 1 * from NrsAssessments " & _
                    " where OrgID = " & SQLStr(Infant.OrgID) & _
                    " and PatientID = " & SQLInt(Infant.PatientID) & _
                    SQLTimeframe("DataDate", "DataTime", EndDateTime.AddDays(-1), EndDateTime) & _
                    " and IntHeadCirc is not null " & _
                    " and Revised = 0 " & _
                    " order by DataDate desc, DataTime desc "
            CreateAndFillDt(strSQL, dtAssessments, Nothing)
            If dtAssessments.Rows.Count > 0 Then
                Dim RecentHC As Double = DbDbl(dtAssessments.Rows(0)("IntHeadCirc"))
                Dim RecentHCDataDate As Date = DbDate(dtAssessments.Rows(0)("DataDate"))
                strSQL = "select top 1 * from NrsAssessments " & _
                        " where OrgID = " & SQLStr(Infant.OrgID) & _
                        " and PatientID = " & SQLInt(Infant.PatientID) & _
                        " and DataDate = " & SQLDate(RecentHCDataDate.AddDays(-7), True) & _
                        " and IntHeadCirc is not null " & _
                        " and Revised = 0 " & _
                        " order by DataDate desc, DataTime desc "
                CreateAndFillDt(strSQL, dtAssessments, Nothing)
                If dtAssessments.Rows.Count > 0 Then
                    ' Rounded to three places like the length difference.
                    _HeadCircGainForWeek = Math.Round(RecentHC - DbDbl(dtAssessments.Rows(0)("IntHeadCirc")), 3)
                End If
            End If

            ' Set last, so a failure above leaves the growth pass to rerun.
            Me.GrowthCalculationsDone = True
        End If
    End Sub

    Public Sub DoGIRCalculation()
        'this works on one day's worth of calculations.
        'optimally: For each order that is in the timeframe (7am to 7am only), add up the glucose amount divided by the weight.
        'RN with the patient lives in the demographics, any TPN order that is entered within the view timeframe and a TPN amount infused will work.
        Dim FlowsheetStartTime As DateTime = NNMConfig.NNMConfigItem("FlowsheetStartTime")
        ' The flowsheet day is worked out from the database server's clock, not the local clock.
        Dim TimeNow As DateTime = SQLServerDateTime()
        Dim StartTimeToUseForGIR As DateTime
        Dim EndTimeToUseForGIR As DateTime
        ' Before the configured start time of day, the flowsheet day began yesterday. Example:
        ' start 07:00 and now 03:00 give yesterday 07:00 to today 06:59.
        If TimeNow.TimeOfDay < FlowsheetStartTime.TimeOfDay Then
            StartTimeToUseForGIR = TimeNow.Date.AddDays(-1) + FlowsheetStartTime.TimeOfDay
        Else
            StartTimeToUseForGIR = TimeNow.Date + FlowsheetStartTime.TimeOfDay
        End If
        ' The day ends one minute before the next day's start.
        EndTimeToUseForGIR = StartTimeToUseForGIR.AddDays(1).AddMinutes(-1)

        ' GIR is computed only when this object's timeframe is exactly the current flowsheet day;
        ' any other window gives -99999.
        If StartTimeToUseForGIR <> StartDateTime Or EndTimeToUseForGIR <> EndDateTime Then
            _GIR = -99999
            Exit Sub
        End If

        ' Converts grams to kg, as every per-kg value here does.
        Dim WeightInKg As Double = Me.WorkingWeight / 1000
        ' IV orders started within the timeframe and not yet stopped.
        Dim strSQL As String = "select * from NrsIVs " & _
                    " where OrgID = " & SQLStr(Infant.OrgID) & _
                    " and PatientID = " & SQLInt(Infant.PatientID) & _
                    SQLTimeframe("StartDate", "StartTime", StartDateTime, EndDateTime) & _
                    " and NrsIVs.Revised = 0 " & _
                    " and  NrsIVs.StopDate is null"
        Dim dtNrsIVs As DataTable = Nothing
        CreateAndFillDt(strSQL, dtNrsIVs, Nothing)

        ' Starts at 0 so orders without dextrose add nothing.
        _GIR = 0
        For Each dr As DataRow In dtNrsIVs.Rows()
            ' Each order's entries, newest first. Only the newest entry's infused amount is used.
            strSQL = "select * from NrsIVEntries " & _
                    " where OrgID = " & SQLStr(Infant.OrgID) & _
                    " and PatientID = " & SQLInt(Infant.PatientID) & _
                    " and NrsIVsID = " & SQLDbl(dr("NrsIVsID")) & _
                    " and Revised = 0  " & _
                " and AmtInfusedLastHr is not null " & _
                    " order by NrsIVEntries.DataDate desc, NrsIVEntries.DataTime desc"
            Dim dtNrsIVEntries As DataTable = Nothing
            CreateAndFillDt(strSQL, dtNrsIVEntries, Nothing)
            ' An order with no recorded amounts adds nothing.
            If dtNrsIVEntries.Rows.Count > 0 Then
                Dim drIVEntries As DataRow = dtNrsIVEntries.Rows(0)
                ' Orders without solution or hyperal dextrose do not add to GIR.
                If Not IsDBNull(dr("SolutionDextrosePct")) Or Not IsDBNull(dr("HyperalDextrosePct")) Then
                    ' The newest entry's volume is spread over the time since the previous entry,
                    ' or since the order started (see GetStartTimeForAmtInfused).
                    Dim infusedStartTime As DateTime = GetStartTimeForAmtInfused(dr, dtNrsIVEntries, DbDate(drIVEntries("DataDate")), DbStr(drIVEntries("DataTime")))
                    ' Comparing a DateTime with Nothing tests for DateTime.MinValue.
                    If Not infusedStartTime = Nothing Then
                        ' Minutes from the start of the infusion interval to the newest entry.
                        Dim infusedDuration As Long = DateDiff(DateInterval.Minute, infusedStartTime, DbDateTimeCombine(drIVEntries("DataDate"), drIVEntries("DataTime")))
                        If infusedDuration > 0 Then
                            If Not IsDBNull(dr("SolutionDextrosePct")) Then
                                ' Example: 6 ml at 10% dextrose, 1.5 kg and 60 minutes give 6 ×
                                ' 100 / 1.5 / 60 = 6.667. An order with both dextrose columns adds
                                ' both terms.
                                _GIR = _GIR + DbDbl(drIVEntries("AmtInfusedLastHr")) * (DbDbl(dr("SolutionDextrosePct")) * 10) / WeightInKg / infusedDuration
                            End If
                            If Not IsDBNull(dr("HyperalDextrosePct")) Then
                                _GIR = _GIR + DbDbl(drIVEntries("AmtInfusedLastHr")) * (DbDbl(dr("HyperalDextrosePct")) * 10) / WeightInKg / infusedDuration
                            End If
                        Else
                            ' A non-positive interval cannot give a rate, so the whole result
                            ' becomes -99999 and the loop stops.
                            _GIR = -99999
                            Exit For
                        End If
                    Else
                        ' No start time found, so the result is -99999 as well.
                        _GIR = -99999
                        Exit For
                    End If
                End If

            End If
        Next dr
        ' Rounding keeps -99999 unchanged, so the sentinel survives.
        _GIR = Math.Round(_GIR, 2)
    End Sub
    ''' <summary>
    ''' Returns the start of the interval covered by the newest entry. The entries arrive newest
    ''' first, so with two or more entries the second row is the previous entry. With only one
    ''' entry, the start comes from a continued order or from the order's own start time.
    ''' </summary>
    Private Function GetStartTimeForAmtInfused(ByVal drNrsIVs As DataRow, ByVal dtNrsIVEntries As DataTable, ByVal NrsIVEntriesDataDate As Date, ByVal NrsIVEntriesDataTime As String) As DateTime
        Dim infusedStartTime As DateTime
        ' Rows are ordered newest first, so row 1 is the entry just before the newest one.
        If dtNrsIVEntries.Rows.Count > 1 Then
            infusedStartTime = DbDateTimeCombine(dtNrsIVEntries.Rows(1)("DataDate"), dtNrsIVEntries.Rows(1)("DataTime"))
        Else
            ' When this order continues another, the latest recorded entry of the order with that
            ' user-assigned id, started within the previous day's window, marks the start.
            If DbStr(drNrsIVs("ContinuedFromID")) <> "" Then
                'there is a continued from, find out if something existed during the day just before
                Dim strSQL As String = "select top 1 nrsiventries.* from nrsiventries" & _
                " left outer join nrsivs " & _
                " on nrsiventries.nrsivsid = nrsivs.nrsivsid " & _
                " where nrsivs.IVIDUserAssigned = " & SQLStr(drNrsIVs("ContinuedFromID")) & _
                " and nrsivs.orgid = " & SQLStr(Infant.OrgID) & _
                " and nrsivs.patientid = " & SQLInt(Infant.PatientID) & _
                 SQLTimeframe("StartDate", "StartTime", StartDateTime.AddDays(-1), EndDateTime.AddDays(-1)) & _
                " and nrsiventries.revised = 0 " & _
                " and nrsiventries.AmtInfusedLastHr is not null" & _
                 " order by datadate desc, datatime desc"
                Dim dtContinuedFrom As DataTable = Nothing
                CreateAndFillDt(strSQL, dtContinuedFrom, Nothing)
                ' Uses the newest amount-bearing entry of the earlier order.
                If dtContinuedFrom.Rows.Count > 0 Then
                    infusedStartTime = DbDateTimeCombine(dtContinuedFrom.Rows(0)("DataDate"), dtContinuedFrom.Rows(0)("DataTime"))
                Else
                    ' No earlier entry was found, so the order's own start time is used.
                    infusedStartTime = DbDateTimeCombine(drNrsIVs("StartDate"), drNrsIVs("StartTime"))
                End If
            Else
                'work at situation where it was started on the current day.
                infusedStartTime = DbDateTimeCombine(drNrsIVs("StartDate"), drNrsIVs("StartTime"))
            End If
        End If
        Return infusedStartTime
    End Function
    ''' <summary>
    ''' Finds the most recently started IV order of the given type in the passed entries and totals
    ''' its volume, protein and lipid over those entries. The type is matched without regard to
    ''' case; any other type returns Nothing. It sums the HyperalProteinGramsInfused and LipidGrams
    ''' columns, so it must run after DoIntakeCalculations adds them.
    ''' </summary>
    Private Function MostRecentIVofType(ByVal dtNrsIVEntries As DataTable, ByVal IVType As String) As IVOccurance
        Dim whereClauseForIVType As String
        MostRecentIVofType = Nothing
        ' The hyperal condition matches the one used for the hyperal totals, and lipids are
        ' matched by LipidsID.
        Select Case LCase(IVType)
            Case "hyperal"
                whereClauseForIVType = "(HyperalDextrosePct is not Null " & _
                    " Or HyperalBagVolume is not null" & _
                    " Or Trim(HyperalBagNumber) <> '' " & _
                    " Or EarlyHyperal <> 0 " & _
                    " Or HyperalHeparin is not null " & _
                    " Or HyperalProteinGrams is not null)  "
            Case "lipids"
                whereClauseForIVType = "(LipidsID is not Null )  "
            Case Else
                Exit Function
        End Select
        ' Sorted by order start date and time, then by NrsIVsID, so the newest order comes first
        ' and ties pick the higher id.
        Dim drIVEntries As DataRow() = dtNrsIVEntries.Select(whereClauseForIVType, "StartDate desc, StartTime desc, NrsIVsID desc")
        If drIVEntries.Count > 0 Then
            Dim rowNrsIVsID As Double = DbDbl(drIVEntries(0)("NrsIVsID"))
            Dim rowIVTime As DateTime = DbDateTimeCombine(drIVEntries(0)("StartDate"), drIVEntries(0)("StartTime"))

            ' All of that order's entries in the table are summed, not only the row that was
            ' picked.
            Dim totalIVAmountTemp As Double = DbDbl(dtNrsIVEntries.Compute("sum(AmtInfusedLastHr)", "NrsIVsID=" & SQLDbl(rowNrsIVsID)))

            Dim totalProteinInTimeframe As Double = Math.Round(DbDbl(dtNrsIVEntries.Compute("sum(HyperalProteinGramsInfused)", "NrsIVsID=" & SQLDbl(rowNrsIVsID))), 3)
            Dim totalLipidsInTimeframe As Double = Math.Round(DbDbl(dtNrsIVEntries.Compute("sum(LipidGrams)", "NrsIVsID=" & SQLDbl(rowNrsIVsID))), 3)
            ' The occurrence is dated at the order's start, and per-kg totals are rounded to 3
            ' places. Example: 24 ml at 1500 g gives 16.000 ml/kg.
            MostRecentIVofType = New IVOccurance(rowIVTime, Me.Infant, totalIVAmountTemp, Math.Round(totalIVAmountTemp / (Me.WorkingWeight / 1000), 3), _
                                                 DbStr(drIVEntries(0)("ComponentsDescription")), _
                                                 totalProteinInTimeframe, Math.Round(totalProteinInTimeframe / (Me.WorkingWeight / 1000), 3), _
                                                 totalLipidsInTimeframe, Math.Round(totalLipidsInTimeframe / (Me.WorkingWeight / 1000), 3))

        End If
    End Function

    ''' <summary>
    ''' Clears the three flags so the next property read re-queries its pass. Cached tables stay
    ''' until a pass replaces them: dtNrsOutputs until the output pass reruns, and dtDataPointCodes
    ''' for the object's life. GIR does not depend on these flags.
    ''' </summary>
    Public Sub RefreshData()
        Me.IntakeCalculationsDone = False
        Me.OutputCalculationsDone = False
        Me.GrowthCalculationsDone = False
    End Sub

End Class
End Namespace
