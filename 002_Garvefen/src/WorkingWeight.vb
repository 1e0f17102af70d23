''' <summary>
'''  Working weight is the weight used in conjunction with calculations to yield values relevant to the
'''  patient.
''' </summary>
Public Class WorkingWeight

#Region "Working Weight Subclass"

    ''' <summary>
    ''' Holds one weight reading taken from a single column of a Vitals row, together with that
    ''' row's time and comments.
    ''' </summary>
    Public Class Weight
        Private _WeightFound As Boolean
        Private _Value As Double
        Private _WeightDateTime As Date
        Private _WeightComments As String

        Public ReadOnly Property WeightFound() As Boolean
            Get
                Return _WeightFound
            End Get
        End Property

        ''' <summary>
        ''' Throws rather than returning a placeholder, so callers must check WeightFound before
        ''' reading Value.
        ''' </summary>
        Public ReadOnly Property Value() As Double
            Get
                If Not WeightFound() Then
                    Throw New InvalidOperationException("The working weight was not found.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
                End If
                Return _Value
            End Get
        End Property

        Public ReadOnly Property WeightDateTime() As Date
            Get
                Return _WeightDateTime
            End Get
        End Property

        Public ReadOnly Property WeightComments() As String
            Get
                Return _WeightComments
            End Get
        End Property

        ''' <summary>
        ''' A missing row or a column value whose DbInt is 0 counts as no weight. In that case the
        ''' date is left at its default and the comments are empty. Otherwise the time is built by
        ''' combining the DataDate and DataTime columns.
        ''' </summary>
        Public Sub New(ByVal drVitals As DataRow, ByVal field As String)
            _WeightFound = False
            _Value = -9999

            If drVitals Is Nothing OrElse DbInt(drVitals(field)) = 0 Then
                _WeightFound = False
                _WeightDateTime = Nothing
                _Value = 0
                _WeightComments = ""
            Else
                _WeightFound = True
                _Value = DbDbl(drVitals(field))
                _WeightDateTime = DbDateTimeCombine(drVitals("DataDate"), drVitals("DataTime"))
                _WeightComments = DbStr(drVitals("Comments"))
            End If
        End Sub

    End Class

#End Region

#Region "Public Enums"
    ''' <summary>
    ''' Chooses the lookback window the constructor applies to the Vitals query.
    ''' </summary>
    Public Enum WorkWeightType
        General = 0
        NoteGeneration = 1
        Flowsheet = 2
        PatientCentral = 3
        SignoutSheet = 4
        QuickView = 5
        NutritionCalculator = 6
        FluidCharting = 7
        DataExtract = 8
    End Enum
#End Region

#Region "Class variables"

    Private _WorkingWeightType As WorkWeightType
    Private _Infant As IInfant
    Private _endDateTime As Date
    ''' <summary>
    ''' Stays Nothing for General and PatientCentral, which search with no lower time bound.
    ''' </summary>
    Private _startDateTime As Date?

    Public ReadOnly Property EndDateTime() As Date
        Get
            Return _endDateTime
        End Get
    End Property

    Public ReadOnly Property StartDateTime() As Date?
        Get
            Return _startDateTime
        End Get
    End Property
#End Region

#Region "Public methods"

    ''' <summary>
    ''' All three weights start as not-found objects, so the properties never return Nothing even
    ''' when the query finds no rows. The query then takes the newest two Vitals rows with a
    ''' non-null WorkingWeight at or before endDateTime.
    ''' </summary>
    Public Sub New(WorkingWeightType As WorkWeightType, ByVal infant As IInfant, ByVal endDateTime As Date)

        Me.Infant = infant
        _endDateTime = endDateTime

        Me.WorkingWeightType = WorkingWeightType


        'Default format
        Dim timeConstraintSQL As String = ""
        Dim dt As DataTable = Nothing

        _WorkingWeight = New Weight(Nothing, "WorkingWeight")
        _CurrentWeight = New Weight(Nothing, "Weight")
        _previousWeight = New Weight(Nothing, "Weight")

        Select Case WorkingWeightType
            ' The lower bound is exclusive. For example, with an end of day 10 at noon, a reading
            ' at exactly day 8 noon is excluded and one a minute later is kept.
            Case WorkWeightType.Flowsheet, WorkWeightType.QuickView, WorkWeightType.NutritionCalculator, WorkWeightType.FluidCharting, WorkWeightType.DataExtract
                _startDateTime = EndDateTime.AddDays(-2)
                timeConstraintSQL = " and DataDate + DataTime > " & SQLDateTime(_startDateTime, True)
            Case WorkWeightType.NoteGeneration
                _startDateTime = EndDateTime.AddDays(-5)
                timeConstraintSQL = " and DataDate + DataTime > " & SQLDateTime(EndDateTime.AddDays(-5), True)
            Case WorkWeightType.SignoutSheet
                _startDateTime = EndDateTime.AddDays(-5)
                timeConstraintSQL = " and DataDate + DataTime > " & SQLDateTime(EndDateTime.AddDays(-5), True)
            Case WorkWeightType.PatientCentral
                timeConstraintSQL = ""
            Case WorkWeightType.General
                timeConstraintSQL = ""
        End Select

        Dim sql As New System.Text.StringBuilder()
        ' DataDate + DataTime adds the two columns into one timestamp for the range tests. Sorting
        ' by both columns descending puts the newest reading first, and TOP 2 keeps the latest and
        ' the one before it.
        sql.Append("select TOP 2 * from Vitals " & _
                   " where orgID = " & SQLStr(Infant.OrgID) & _
                   " and PatientID = " & SQLInt(Infant.PatientID) & _
                   " and DataDate + DataTime <= " & SQLDateTime(EndDateTime, True) & _
                   timeConstraintSQL & _
                   " and WorkingWeight is not null" & _
                   " order by DataDate DESC, DataTime DESC")

        CreateAndFillDt(sql.ToString, dt, Nothing)


        ' Row 0 supplies both the working weight and the current weight. Row 1, when present,
        ' supplies the previous weight from its Weight column. That row was chosen because its
        ' WorkingWeight was non-null, so a row with only a Weight value is never used.
        If dt.Rows.Count > 0 Then
            _WorkingWeight = New Weight(dt.Rows(0), "WorkingWeight")
            _CurrentWeight = New Weight(dt.Rows(0), "Weight")
            If dt.Rows.Count > 1 Then _previousWeight = New Weight(dt.Rows(1), "Weight")

        Else
            'We could not locate a weight
        End If

    End Sub

    ''' <summary>
    ''' Returns the working weight from the newest qualifying row, or the not-found default set in
    ''' the constructor.
    ''' </summary>
    Public ReadOnly Property fo() As Weight

        Get
            Return _WorkingWeight
        End Get

    End Property


    Private _WorkingWeight As Weight
    Private _CurrentWeight As Weight
    Private _previousWeight As Weight






    Public ReadOnly Property CurrentWeight() As Weight
        Get
            Return _CurrentWeight
        End Get
    End Property

    Public ReadOnly Property PreviousWeight() As Weight
        Get
            Return _previousWeight
        End Get
    End Property


#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Set only by the constructor and kept afterwards for the instance's lifetime.
    ''' </summary>
    Private Property WorkingWeightType() As WorkWeightType
        Get
            Return Me._WorkingWeightType
        End Get
        Set(ByVal Value As WorkWeightType)
            Me._WorkingWeightType = Value
        End Set
    End Property


    Private Property Infant() As IInfant
        Get

            Return _Infant

        End Get
        Set(ByVal value As IInfant)

            _Infant = value

        End Set
    End Property

#End Region

End Class
