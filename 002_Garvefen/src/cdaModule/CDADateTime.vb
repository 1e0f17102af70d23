Namespace cdaModule
    ''' <summary>
    ''' An garvefen controlled list to handle what CDA dates with and without times.  CDA needs a date to the limit of time accuracy.
    ''' Most EHRs don't consider times of day to be particularly important; they are often just noise.
    ''' This class allows garvefen to only show a date (usually) but allow important events to share a full date/time.  Because
    ''' of this, creation of date time values must go through this date time variable by default to ensure correctness.
    ''' This class does not support Nullflavours; those need to be handled at the component levels.
    ''' </summary>
    ''' <remarks>This is defaulted to a date-only (no time) value.   Simply setting the TimeValue, will force "HasTime" to be true.</remarks>
    Public Class CDADateTime
        ''' <summary>
        ''' Date and time are stored apart. HasTime decides whether the time is used in Value,
        ''' ToString and ToHL7DateTimeStamp, but the comparison operators ignore it.
        ''' </summary>
        Private _dateValue As DateTime
        Private _timeValue As DateTime
        Private _hasTime As Boolean

        ''' <summary>
        ''' The date (does not need to include the time
        ''' </summary>
        ''' <value>A .net formatted DateTime value.</value>
        Public Property DateValue() As DateTime
            Get
                Return _dateValue
            End Get
            Set(value As DateTime)
                _dateValue = value
            End Set
        End Property

        ''' <summary>
        ''' A time value.  Often set to the minimum date value (12:00 AM) for times that only want to show an event occurred on a day.
        ''' </summary>
        ''' <value>A .net formatted time value.  Time values should reflect the local timezone unless explicitlly stated otherwise</value>
        ''' <remarks>The date portion of the value is set to January 1, 0001 to ensure there is no affect on the date component.</remarks>
        Public Property TimeValue() As DateTime
            Get
                Return _timeValue
            End Get
            Set(value As DateTime)
                ' Only the time of day is kept, on DateTime.MinValue's date. For example, setting
                ' any value at 14:30 stores 14:30 on that day.
                _timeValue = DateTime.MinValue.Add(value.TimeOfDay)
                ' Any assignment, even Nothing, turns HasTime on, and the constructor relies on
                ' resetting it afterwards.
                _hasTime = True
            End Set
        End Property

        ''' <summary>
        ''' If the property HasTime=true, then add the date and time together; otherwise just return the date component value
        ''' </summary>
        ''' <value>Combined date and time components when HasTime=True, otherwise just returns the date component.</value>
        Public Property HasTime() As Boolean
            Get
                Return _hasTime
            End Get
            Set(value As Boolean)
                _hasTime = value
            End Set
        End Property

        Public ReadOnly Property Value() As DateTime
            Get
                If Me.HasTime Then
                    Return DateValue.Add(TimeValue.TimeOfDay)
                Else
                    Return DateValue
                End If
            End Get
        End Property

        ''' <summary>
        ''' Only show the time if HasTime=True.
        ''' </summary>
        ''' <returns>The string contained by the date and time value</returns>
        Public Overrides Function ToString() As String
            If Me.HasTime Then
                ' In a .NET custom format, "/" and ":" are the current culture's date and time
                ' separators, so the output follows the thread culture. With HasTime set, an unset
                ' date prints with year 0001 plus the time.
                Return (Me.DateValue.Add(Me.TimeValue.TimeOfDay)).ToString("MM/dd/yyyy HH:mm")
            Else
                ' Nothing is DateTime.MinValue, so an unset date gives an empty string rather than
                ' a year 0001 date.
                If Me.DateValue = Nothing Then
                    Return ""
                Else
                    Return Me.DateValue.ToString("MM/dd/yyyy")
                End If
            End If
        End Function

        ''' <summary>
        ''' Convert the date time to a string that MSH complies with for CDA representations of dates/times.  The format
        ''' appears to follow fractions of a second out to 0.#####.  To be completely precise, this should follow
        ''' out to 0.##### (or "to the limit of the measurement's precision", and follow daylight savings).  
        ''' </summary>
        Public Function ToHL7DateTimeStamp() As String
            If Me.HasTime Then
                ' There are no fractions of a second and no timezone offset. For example, 14:30:05
                ' gives the date's yyyyMMdd followed by "143005". Date-only output is 8 digits,
                ' and an unset date gives "00010101".
                Return (Me.DateValue.Add(Me.TimeValue.TimeOfDay)).ToString("yyyyMMddHHmmss")
            Else
                Return Me.DateValue.ToString("yyyyMMdd")
            End If
        End Function

        ''' <summary>
        ''' Although in memory the date contains a value (Jan 1, 0001) for date only entries, this should always be set to nothing for equivalency.  When comparing
        '''     to a .net standard date value (such as DateTime.Now or 12/17/1989) use the .net DateTime.Date function to normalize the time onto "12:00 midnight."
        ''' </summary>
        ''' <param name="date1">The CDADateTime object containing either just a date, or a date and time</param>
        ''' <param name="date2">The .net standard date value (MinDate, Datenow, 12/17/1989, etc.) to compare to.</param>
        ''' <returns>True if the two dates are equivalent; false otherwise.</returns>
        Public Shared Operator =(ByVal date1 As CDADateTime, ByVal date2 As Date) As Boolean
            ' HasTime is ignored here and any stored time counts, so a date-only value matches
            ' only a Date at midnight. A Nothing date1 throws.
            If (date1.DateValue.Date).Add(date1.TimeValue.TimeOfDay) = date2 Then
                Return True
            Else
                Return False
            End If
        End Operator
        ''' <summary>
        ''' Although in memory the date contains a value (Jan 1, 0001) for date only entries, this should always be set to nothing for equivalency.  When comparing
        '''     to a .net standard date value (such as DateTime.Now or 12/17/1989) use the .net DateTime.Date function to normalize the time onto "12:00 midnight."
        ''' </summary>
        ''' <param name="date1">The CDADateTime object containing either just a date, or a date and time</param>
        ''' <param name="date2">The .net standard date value (MinDate, Datenow, 12/17/1989, etc.) to compare to.</param>
        ''' <returns>True if the two dates are not equivalent; false otherwise.</returns>
        Public Shared Operator <>(ByVal date1 As CDADateTime, ByVal date2 As Date) As Boolean
            ' The exact negation of =, following the same rules.
            If (date1.DateValue.Date).Add(date1.TimeValue.TimeOfDay) <> date2 Then
                Return True
            Else
                Return False
            End If
        End Operator

        ''' <summary>
        ''' Lets a CDADateTime stand where a Date is expected (for example "x &lt;&gt; Nothing"), with
        ''' the same date and time the comparison operators use. Nothing gives an unset Date.
        ''' </summary>
        Public Shared Widening Operator CType(ByVal value As CDADateTime) As Date
            If value Is Nothing Then Return Nothing
            Return (value.DateValue.Date).Add(value.TimeValue.TimeOfDay)
        End Operator

        Public Sub New()
            Me.DateValue = Nothing
            ' The TimeValue setter turns HasTime on, so the reset below must stay after this call.
            Me.TimeValue = Nothing
            _hasTime = False
        End Sub
    End Class

End Namespace
