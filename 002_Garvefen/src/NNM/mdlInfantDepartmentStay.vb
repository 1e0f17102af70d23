' Holds an infant's stays in departments during one admission, each with a start date and time and
' an optional end, stored in InfantDepartmentStays. mstInfantDepartmentStays loads every stay of
' one admission, ordered by start date then time, and answers which stay covered a given moment.
' Each mdlInfantDepartmentStay checks its own commit and delete against the admission passed in
' WorkingAdmission (discharge state, admit time, number of stays), and the Skip flags let a caller
' turn single checks off. Times are kept as strings beside separate date columns and joined into
' DateTime values when compared.
Namespace NNM

Public Class mdlInfantDepartmentStay : Inherits mdlPTDataBase
   Public Property SkipOnlyDeptStayCheck() As Boolean = False
    Public Property SkipDischargeCheck() As Boolean = False
    Public Property WorkingAdmission() As AdmissionData = Nothing

    Public Property SkipLastDeptStayCheck() As Boolean = False

    Default Public Overrides Property Field(ByVal FieldName As String) As Object
        Get
            Return MyBase.Field(FieldName)
        End Get
        Set(ByVal Value As Object)
            ' Time strings that parse as a date or time are rewritten through ToStrISOTimeFmt with
            ' ":00" appended, so typed input is stored in one form; non-strings and unparsable
            ' strings are stored as given.
            Select Case FieldName.ToLower
                Case "timestarted", "timeended"
                    Dim tmpValue As Object = Value
                    Dim parsedDate As DateTime
                    If TypeOf tmpValue Is String AndAlso DateTime.TryParse(tmpValue, parsedDate) Then
                        tmpValue = parsedDate.ToStrISOTimeFmt & ":00"
                    End If
                    MyBase.Field(FieldName) = tmpValue
                Case Else
                    MyBase.Field(FieldName) = Value
            End Select
        End Set
    End Property

    Public Sub New(ByVal Cn As IDbConnection, ByVal App As GarvefenAppsEnum, ByVal UserID As String, ByVal Infant As IInfant, ByVal Da As Common.DbDataAdapter, ByVal DrEntry As DataRow)
        MyBase.New(Cn, App, UserID, Infant, Da, DrEntry)
    End Sub

    ''' <summary>
    ''' Fills the common columns before the base commit, which is told that the row's key column is
    ''' InfantDepartmentStayID.
    ''' </summary>
    Public Overrides Function Commit() As Boolean
        setCommonValues()
        Return MyBase.commitEntryWithManualID("InfantDepartmentStayID")
    End Function

    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, with Err.FieldName naming the
    ''' column to fix. WorkingAdmission must be set even when SkipDischargeCheck is True, because
    ''' the admit-time check further down reads it regardless.
    ''' </summary>
    Public Overrides Function ValidateEntryForCommit() As Boolean

        Dim Inf As NNMInfant = DirectCast(Me.Infant, NNMInfant)
        Dim DeptLabel As String = NNMConfig.NNMConfigItem("DeptLabel")
        If Not MyBase.validateEntryForCommit() Then Return False

        'Discharge Checking
        If Not SkipDischargeCheck AndAlso Me.WorkingAdmission.IsDischarged Then
            Me.setError("Infant has been discharged for this admission. " & DeptLabel & " changes not allowed.")
            Err.FieldName = "DataDate"
            Return False
        End If

        'check Start Date and time
        If Not Me.validate_FieldIsRequired("DateStarted", DeptLabel & " Start Date") Then Return False
        If Not Me.validate_FieldIsRequired("TimeStarted", DeptLabel & " Start Time") Then Return False
            ' Compares against SQLServerDateTime, so the database server's clock decides what
            ' counts as the future.
            If DbDateTimeCombine(Me("DateStarted"), Me("TimeStarted")) > SQLServerDateTime() Then
                Me.setError(DeptLabel & " Start Date/Time cannot be in the future.")
                Err.FieldName = "DateStarted"
                Return False
            End If
            'Checks whether any InfantDepartmentStays data record already exists
            'Pick up the latest DateStarted value
        If Not SkipLastDeptStayCheck And Me.IsNewAndUncommited Then
                Dim lastDeptStayStartDateObj As Object = ExecScalar("Select top 1 DateStarted + TimeStarted from InfantDepartmentStays  where OrgID = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & " and AdmitID = " & SQLInt(Me("AdmitID")) & " order by DateStarted + TimeStarted desc ", Nothing, False)
                If lastDeptStayStartDateObj IsNot Nothing Then
                    If DbDateTimeCombine(Me("DateStarted"), Me("TimeStarted")) <= DbDateTime(lastDeptStayStartDateObj) Then
                        Me.setError(DeptLabel & " start date/time must be later than any other " & DeptLabel & " stay. The most current " & DeptLabel & " stay " & _
                                " began on " & DbDateTime(lastDeptStayStartDateObj).ToStrISODateTimeFmt & ".")
                        Err.FieldName = "DateStarted"
                        Return False
                    End If
                End If
            End If
            ' The combined start is compared with the admission's AdmitDateTime, so a stay cannot
            ' begin before the infant was admitted.
            If DbDateTimeCombine(Me("DateStarted"), Me("TimeStarted")) < Me.WorkingAdmission.AdmitDateTime Then
                Me.setError(DeptLabel & " start date/time cannot be prior to the admission date/time which is " & Me.WorkingAdmission.AdmitDateTime.Value.ToStrISODateTimeFmt)
                Err.FieldName = "DataDate"
                Return False
            End If

            'Checks whether DepartmentID Code exists
            If Not Me.validate_FieldIsRequired("DepartmentID", DeptLabel) Then Return False
            If Not Me.validate_FieldCodeIsActive("DepartmentID", "Departments", "DepartmentID", "DeptName", NNMConfig.NNMConfigItem("DeptLabel"), "") Then Return False

            'Check Ending Date and time
            If Not Me.FieldIsNull("DateEnded") And Me.FieldIsNullOrEmpty("TimeEnded") Then
                Me.setError("If " & DeptLabel & " end date is entered then end time must be entered.")
                Err.FieldName = "TimeEnded"
                Return False
            End If
            If Not Me.FieldIsNull("TimeEnded") And Me.FieldIsNullOrEmpty("DateEnded") Then
                Me.setError("If " & DeptLabel & " end time is entered then end date must be entered.")
                Err.FieldName = "DateEnded"
                Return False
            End If

            If Not Me.FieldIsNull("DateEnded") Then
                ' The end must be strictly later than the start, so a zero-length stay fails, and
                ' it cannot be later than the server's current time.
                If DbDateTimeCombine(Me("DateStarted"), Me("TimeStarted")) >= DbDateTimeCombine(Me("DateEnded"), Me("TimeEnded")) Then
                Me.setError(DeptLabel & " end date/time must be later than start date/time which is " & DbDateTimeCombine(Me("DateStarted"), Me("TimeStarted")).ToStrISODateTimeFmt)
                Err.FieldName = "DataDate"
                Return False
            End If
                If DbDateTimeCombine(Me("DateEnded"), Me("TimeEnded")) > (SQLServerDateTime) Then
                    Me.setError(DeptLabel & " End Date/Time cannot be in the future.")
                    Err.FieldName = "DateEnded"
                    Return False
                End If
            End If
            Return True
    End Function

    Public ReadOnly Property DepartmentID() As String
        Get
            Return FieldStr("DepartmentID")
        End Get
    End Property
    Public ReadOnly Property DepartmentName() As String
        Get
            ' Queries Departments on every read rather than caching the name.
            Return GenericADO.DbStr(ExecScalar("Select DeptName from Departments where DepartmentID = " & SQLStr(DepartmentID), Nothing, False))
        End Get
    End Property
   Public ReadOnly Property StartDate() As Nullable(Of DateTime)
      Get
         Return Me.Field("DateStarted")
      End Get
   End Property

   Public ReadOnly Property StartTime() As String
      Get
         ' Keeps hours and minutes only, e.g. a stored "14:30:00" gives "14:30".
         Return Left(FieldStr("TimeStarted"), 5)
      End Get
   End Property
   ''' <summary>
   ''' If Start Date is null return Nothing
   ''' </summary>
   Public ReadOnly Property StartDateTime() As Nullable(Of DateTime)
      Get
         ' Joins the date part of DateStarted with the parsed StartTime, e.g. 9 March plus "14:30"
         ' gives 9 March 14:30; DateTime.Parse throws on unreadable text, so a set date needs a
         ' readable time.
         StartDateTime = Nothing
         If StartDate.HasValue Then
            StartDateTime = StartDate.Value.Date + DateTime.Parse(StartTime()).TimeOfDay
         End If

      End Get
   End Property

   Public ReadOnly Property EndDate() As Nullable(Of DateTime)
      Get
         ' A DBNull end date becomes Nothing, which DepartmentStayAsOf treats as a stay with no
         ' end.
         If Me.FieldIsNull("DateEnded") Then
            Return Nothing
         Else
            Return Me.Field("DateEnded")
         End If
      End Get
   End Property

   Public ReadOnly Property EndTime() As String
      Get
         Return Left(FieldStr("TimeEnded"), 5)
      End Get
   End Property
   ''' <summary>
   ''' If End Date is null return Nothing
   ''' </summary>
   Public ReadOnly Property EndDateTime() As Nullable(Of DateTime)
      Get
         EndDateTime = Nothing
            If Me.EndDate.HasValue Then
            EndDateTime = EndDate.Value.Date + DateTime.Parse(EndTime()).TimeOfDay
         End If
      End Get
   End Property

   ''' <summary>
   ''' Deletion is limited to a stay with no end date, on an admission that is not discharged, and
   ''' that is not the admission's only stay; each rule has its own Skip flag. WorkingAdmission must
   ''' be set unless both SkipDischargeCheck and SkipOnlyDeptStayCheck are True.
   ''' </summary>
   Public Overrides Function ValidateEntryForDelete() As Boolean
      Dim Inf As NNMInfant = DirectCast(Me.Infant, NNMInfant)
      Dim DeptLabel As String = NNMConfig.NNMConfigItem("DeptLabel")
      If Not MyBase.validateEntryForDelete() Then Return False

      If Not SkipLastDeptStayCheck AndAlso Not IsNothing(EndDate) Then
         Me.setError("Only the most recent " & DeptLabel & " stay can be deleted and only if the patient has not been discharged.")
         Err.FieldName = "DateStarted"
         Return False
      End If

      'Discharge Checking
      If Not SkipDischargeCheck AndAlso Me.WorkingAdmission.IsDischarged Then
         Me.setError("Infant has been discharged for this service stay. " & DeptLabel & " changes not allowed.")
         Err.FieldName = "DateStarted"
         Return False
      End If

      If Not Me.SkipOnlyDeptStayCheck AndAlso WorkingAdmission.DepartmentStays.Count = 1 Then
         Me.setError("If there is only one " & DeptLabel & " stay for this service stay. It cannot be deleted.")
         Err.FieldName = "DateStarted"
         Return False
      End If
      Return True
   End Function

End Class




Public Class mstInfantDepartmentStays : Inherits mstPTDataBase
   Public ReadOnly Property Admit() As AdmissionData
      Get
         Return _Admit
      End Get
   End Property

   Private _Admit As AdmissionData

   ''' <summary>
   ''' Loads the rows right away, so Admission and its Infant must already be set.
   ''' </summary>
   Public Sub New(ByVal Admission As AdmissionData)
      MyBase.New(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Admission.Infant)
      _Admit = Admission
      Fill()
   End Sub

   Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
      Return New mdlInfantDepartmentStay(Connection, ApplicationDB, UserID, Infant, DataAdapter, Dr)
   End Function

   ''' <summary>
   ''' Sorting by DateStarted then TimeStarted makes FirstDepartmentStay the earliest and
   ''' LastDepartmentStay the latest stay after a fill, and decides which stay wins in
   ''' DepartmentStayAsOf.
   ''' </summary>
   Public Overrides Sub Fill()
      Dim sb As New System.Text.StringBuilder
      sb.AppendLine(" SELECT * ")
      sb.AppendLine(" FROM   InfantDepartmentStays ")
      sb.AppendLine(" WHERE  OrgID = " & SQLStr(Infant.OrgID))
      sb.AppendLine("        AND PatientID = " & Infant.PatientID)
      sb.AppendLine("        AND AdmitID = " & Admit.AdmitID)
      sb.AppendLine(" ORDER  BY DateStarted, ")
      sb.AppendLine("           TimeStarted ")

      Me.SelectQuery = sb.ToString
      MyBase.Fill()
   End Sub

   ''' <summary>
   ''' This is the earliest entry that could have been possible entered in order 
   ''' </summary>
   Public ReadOnly Property FirstDepartmentStay() As mdlInfantDepartmentStay
      Get
         If Me.Count > 0 Then
            Return Me.Item(0)
         Else
            Return Nothing
         End If
      End Get
   End Property


   Public ReadOnly Property LastDepartmentStay() As mdlInfantDepartmentStay
      Get
         If Me.Count > 0 Then
            Return Me.Item(Me.Count - 1)
         Else
            Return Nothing
         End If
      End Get
   End Property

   ''' <summary>
   ''' Two passes: the first treats each stay as covering its start up to but not including its end,
   ''' so the moment one stay ends and the next begins goes to the next stay; only if nothing
   ''' matches does the second pass accept the end moment itself. Example: A 08:00–12:00 and B open
   ''' from 12:00 give B for 12:00; with A alone, 12:00 returns A. A moment before every start
   ''' returns Nothing.
   ''' </summary>
   Default Public ReadOnly Property DepartmentStayAsOf(ByVal AsOfDate As System.DateTime) As mdlInfantDepartmentStay
      Get
         If Me.Count = 0 Then Return Nothing
         For Each Entry As mdlInfantDepartmentStay In Me
            If AsOfDate >= Entry.StartDateTime.Value And ((Not Entry.EndDateTime.HasValue) OrElse AsOfDate < Entry.EndDateTime.Value) Then Return Entry
         Next
         For Each Entry As mdlInfantDepartmentStay In Me
            If AsOfDate >= Entry.StartDateTime.Value And ((Not Entry.EndDateTime.HasValue) OrElse AsOfDate <= Entry.EndDateTime.Value) Then Return Entry
         Next
         Return Nothing
      End Get
   End Property
 
End Class
End Namespace
