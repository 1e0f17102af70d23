' Keeps one row per day of an admission naming the attending (DoctorIDPrimary) and resident,
' stored in AdmissionDataForDate. mstAdmissionDataForDate loads every row for the infant's OrgID,
' PatientID and AdmitID in DataDate order as soon as it is built, and wraps each row as an
' mdlAdmissionDataForDate. GetOrCreateForDate is the way to read who covered a day: it seeds a
' first row from the admission record, and it adds a missing day by carrying over the doctors of
' the last row in the list.
Namespace NNM

Public Class mdlAdmissionDataForDate : Inherits mdlPTDataBase
    Public Property WorkingAdmission() As AdmissionData = Nothing
    Public Property SkipDischargeCheck() As Boolean = False

    Public Sub New(ByVal Cn As IDbConnection, ByVal App As GarvefenAppsEnum, ByVal UserID As String, ByVal Infant As IInfant, ByVal Da As Common.DbDataAdapter, ByVal DrEntry As DataRow)
        MyBase.New(Cn, App, UserID, Infant, Da, DrEntry)
    End Sub

   ''' <summary>
   ''' Runs the base checks first, then refuses changes on a discharged admission unless
   ''' SkipDischargeCheck is set, then requires an attending and checks that both IDs are active in
   ''' MedicalStaff. WorkingAdmission must be assigned before this runs even when SkipDischargeCheck
   ''' is True, because And evaluates IsDischarged whatever the flag holds.
   ''' </summary>
   Public Overrides Function ValidateEntryForCommit() As Boolean

      If Not MyBase.validateEntryForCommit() Then Return False
      If WorkingAdmission.IsDischarged And Not SkipDischargeCheck Then
         setError("Reassignment is not allowed if patient is discharged for this admission.")
         Err.FieldName = "DataDate"
         Return False
      End If
      If Not validate_FieldIsRequired("DoctorIDPrimary", "Attending") Then Return False
      If Not validate_FieldCodeIsActive("DoctorIDPrimary", "MedicalStaff", "MedicalStaffID", "FullNameFirstMiddleLast", "Attending Medical Staff ID", "") Then Return False
      If Not validate_FieldCodeIsActive("ResidentID", "MedicalStaff", "MedicalStaffID", "FullNameFirstMiddleLast", "Resident Medical Staff ID", "") Then Return False
      Return True
   End Function

   Default Public Overrides Property Field(ByVal FieldName As String) As Object
      Get
         Return MyBase.Field(FieldName)
      End Get
      Set(ByVal Value As Object)
         ' A DBNull for either doctor column is stored as an empty string; the match ignores case,
         ' so "ResidentID" and "residentid" take the same path.
         Select Case FieldName.ToLower
            Case "doctoridprimary", "residentid"
               If IsDBNull(Value) Then
                  MyBase.Field(FieldName) = String.Empty
               Else
                  MyBase.Field(FieldName) = Value
               End If
            Case Else
               MyBase.Field(FieldName) = Value
         End Select
      End Set
   End Property

   Public Sub New(ByVal Seed As ModelDataSeed)
      MyBase.New(Seed)
   End Sub
   ''' <summary>
   ''' Maps the model column doctoridprimary to DoctorIDDailyAttending for auditing; a new
   ''' dictionary is built on every read.
   ''' </summary>
   Public Overrides ReadOnly Property AuditRenamedColumns As System.Collections.Specialized.StringDictionary
      Get
         Return New System.Collections.Specialized.StringDictionary() From {{"doctoridprimary", "DoctorIDDailyAttending"}}
      End Get
   End Property
End Class


Public Class mstAdmissionDataForDate : Inherits mstPTDataBase
    Public ReadOnly Property Admit() As AdmissionData
        Get
            Return _Admit
        End Get
    End Property

    Private _Admit As AdmissionData

    Public Sub New(ByVal Admission As AdmissionData)
        MyBase.New(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Admission.Infant)
        _Admit = Admission
        Fill()
    End Sub

    Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
        Return New mdlAdmissionDataForDate(Connection, ApplicationDB, UserID, Infant, DataAdapter, Dr)
    End Function

   ''' <summary>
   ''' Sorting by DataDate is what makes FirstAdmissionDataForDate the earliest day and
   ''' LastAdmissionDataForDate the latest right after a fill.
   ''' </summary>
   Public Overrides Sub Fill()
      Dim sb As New System.Text.StringBuilder
      sb.AppendLine(" SELECT * ")
      sb.AppendLine(" FROM   AdmissionDataForDate ")
      sb.AppendLine(" WHERE  OrgID = " & SQLStr(Infant.OrgID))
      sb.AppendLine("        AND PatientID = " & Infant.PatientID)
      sb.AppendLine("        AND AdmitID = " & Admit.AdmitID)
      sb.AppendLine(" ORDER  BY DataDate")

      Me.SelectQuery = sb.ToString

      MyBase.Fill()
   End Sub
    ''' <summary>
    ''' This is the earliest entry that could have been possible entered in order 
    ''' </summary>
    ''' <summary>
    ''' The entry whose DataDate is the given day, or Nothing.
    ''' </summary>
    Public Overloads ReadOnly Property Item(ByVal ForDate As Date) As mdlAdmissionDataForDate
        Get
            For Each entry As mdlAdmissionDataForDate In Me
                If entry.FieldDate("DataDate").Date = ForDate.Date Then Return entry
            Next
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property FirstAdmissionDataForDate() As mdlAdmissionDataForDate
        Get
            If Me.Count > 0 Then
                Return Me.Item(0)
            Else
                Return Nothing
            End If
        End Get
    End Property


    Public ReadOnly Property LastAdmissionDataForDate() As mdlAdmissionDataForDate
        Get
            If Me.Count > 0 Then
                Return Me.Item(Me.Count - 1)
            Else
                Return Nothing
            End If
        End Get
    End Property


    ''' <summary>
    ''' Matches DataDate exactly against the date part of AsOfDate through FindEntry's filter, so 9
    ''' March 14:30 finds only the 9 March row, with no fallback to an earlier day.
    ''' </summary>
    Default Public ReadOnly Property AdmissionDataForDateAsOf(ByVal AsOfDate As System.DateTime) As mdlAdmissionDataForDate
        Get
            If Me.Count = 0 Then Return Nothing
            Return Me.FindEntry("DataDate = " & SQLDate(AsOfDate.Date, True), "")
        End Get

    End Property

    ''' <summary>
    ''' Use this if you need to get the current Attending Physician or 
    ''' Residents. The point is that there should always be a DoctorIDPrimary 
    ''' and ResidentID if the discharge entry is available
    ''' </summary>
    Public Function GetOrCreateForDate(ByVal asOfDate As Date) As mdlAdmissionDataForDate

        ' With no rows yet, the first row takes the admitting doctor, resident and admit date from
        ' the admission record; Requery reloads the list so the lookup below can find that row.
        If Me.Count = 0 Then
            'need to create very first one.
            GetOrCreateForDate = Me.NewEntry
            GetOrCreateForDate.Field("DoctorIDPrimary") = Me.Admit.InfantAdmitModel.Field("DoctorIDAdmit")
            GetOrCreateForDate.Field("ResidentID") = Me.Admit.InfantAdmitModel.Field("ResidentID")
            GetOrCreateForDate.Field("DataDate") = Me.Admit.InfantAdmitModel.Field("AdmitDate")
            GetOrCreateForDate.Commit()
            Me.Requery()
        End If
        ' Example: admitted 1 March with only that row stored, a request for 5 March finds
        ' nothing, so a 5 March row is created with the 1 March doctors; a request for 1 March
        ' returns the stored row.
        GetOrCreateForDate = Me.AdmissionDataForDateAsOf(asOfDate)
        If GetOrCreateForDate Is Nothing Then
            'need to create one based on the current last entry in this list. It might not be the last date
            Dim LastEntry As mdlAdmissionDataForDate = Me.LastAdmissionDataForDate
            GetOrCreateForDate = Me.NewEntry
            GetOrCreateForDate.Field("DoctorIDPrimary") = LastEntry.Field("DoctorIDPrimary")
            GetOrCreateForDate.Field("ResidentID") = LastEntry.Field("ResidentID")
            GetOrCreateForDate.Field("DataDate") = asOfDate.Date
            GetOrCreateForDate.Commit()
        End If

    End Function

End Class
End Namespace
