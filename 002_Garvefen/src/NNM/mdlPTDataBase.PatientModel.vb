' Base for per-patient data rows, tying each row to an infant whose organisation, patient and
' active admission fill the row's key columns. A row is built either from a seed object or from an
' explicit connection, application, user, adapter and row, and new rows get defaults unless the
' caller opts out. The date/time validators merge a date field and a time field and compare the
' result with the admit time, the birth time or the server clock. Insert, change and delete audits
' are written under the patient only for the NNM application, followed by each custom field's own
' audit.
Namespace NNM
  Public MustInherit Class mdlPTDataBase
    Inherits mdlBase

#Region "Class Specific Variables"

    ''' <summary>
    ''' Set once, by a constructor or later through Infant; the audits and the infant-based defaults
    ''' read it.
    ''' </summary>
    Dim _infant As IInfant
    Private _dataSeed As ModelDataSeed
    Public Property Infant As IInfant
      Get
        Return _infant
      End Get
      Set(ByVal value As IInfant)
        ' Assigning the same instance does nothing; assigning a different one after one is set
        ' throws.
        If _infant IsNot value Then
          If _infant Is Nothing Then
            _infant = value
            ' A constructor may have run SetDefaultValues with no infant, which skipped the infant
            ' fields; running it again now fills OrgID, PatientID and AdmitID.
            If Me.IsNewAndUncommited Then
              SetDefaultValues()
            End If
          Else
            Throw New InvalidOperationException("Can not set Infant to a model if one is already set.")
          End If
        End If
      End Set
    End Property

#End Region

#Region "Constructors"

    Protected Sub New(ByVal DataSeed As ModelDataSeed)
      MyBase.New(DataSeed.Connection, DataSeed.DbApp, DataSeed.UserID, DataSeed.Da, DataSeed.Dr)
      Me._infant = DataSeed.Infant
      If Me.IsNewAndUncommited Then
        Call SetDefaultValues()
      End If
    End Sub

    Public Sub New(ByVal Cn As IDbConnection,
                   ByVal App As GarvefenAppsEnum,
                   ByVal UserID As String,
                   ByVal Infant As IInfant,
                   ByVal Da As Common.DbDataAdapter,
                   ByVal DrEntry As DataRow)
      ' Passes SetDefVals True, so new rows built this way always get defaults.
      Me.New(Cn, App, UserID, Infant, Da, DrEntry, True)
    End Sub

    Public Sub New(ByVal Cn As IDbConnection,
                   ByVal App As GarvefenAppsEnum,
                   ByVal UserID As String,
                   ByVal Infant As IInfant,
                   ByVal Da As Common.DbDataAdapter,
                   ByVal DrEntry As DataRow,
                   ByVal SetDefVals As Boolean)
      MyBase.New(Cn, App, UserID, Da, DrEntry)
      Me._infant = Infant
      ' Passing SetDefVals False leaves a new row without defaults.
      If Me.IsNewAndUncommited And SetDefVals Then
        Call SetDefaultValues()
      End If
    End Sub

#End Region

    Public Overridable Function Validate_NotBeforeAdmitDateTime(ByVal dateFieldName As String, ByVal timeFieldName As String, ByVal admit As IAdmit) As Boolean
      ' The date part and the time part are merged before comparing; e.g. a merged value of 08:00
      ' against an admit at 09:00 on the same day fails.
      If NDDateTime.DateAndTime(Me.FieldDate(dateFieldName), Me.FieldDate(timeFieldName)) < admit.AdmitDateTime.Value Then
        Call SetError("Date/Time is prior to the admit date/time, which is: " & admit.AdmitDateTime.Value.ToStrISODateTimeFmt & ".")
        Return False
      End If
      Return True
    End Function

    Public Overridable Function Validate_NotBeforeBirthDateTime(ByVal dateFieldName As String, ByVal timeFieldName As String) As Boolean
      ' Needs Infant and its BirthDateTime to be set, because .Value is read directly.
      If NDDateTime.DateAndTime(Me.FieldDate(dateFieldName), Me.FieldDate(timeFieldName)) < Infant.BirthDateTime.Value Then
        Call SetError("Date/Time is prior to the birth date/time, which is: " & Infant.BirthDateTime.Value.ToStrISODateTimeFmt & ".")
        Return False
      End If
      Return True
    End Function

    Public Overridable Function Validate_NotInFuture(ByVal dateFieldName As String, ByVal timeFieldName As String) As Boolean
      ' The merged value is compared with ICLADO.SQLServerDateTime rather than the local clock.
      If NDDateTime.DateAndTime(Me.FieldDate(dateFieldName), Me.FieldDate(timeFieldName)) > ICLADO.SQLServerDateTime Then
        Call SetError("Date/Time cannot be into the future.")
        Return False
      End If
      Return True
    End Function

    Protected Overrides Sub SetDefaultValues()
      MyBase.SetDefaultValues()
      If Not Infant Is Nothing Then
        If Me.FieldExists("OrgID") Then Me("OrgID") = Infant.OrgID
        If Me.FieldExists("PatientID") Then Me("PatientID") = Infant.PatientID
        If Me.FieldExists("AdmitID") Then Me("AdmitID") = Infant.ActiveAdmission.AdmitID
      End If
    End Sub

    Protected Overrides Sub SetCommonValues()
      MyBase.SetCommonValues()
      If IsNewAndUncommited Then
        ' Unlike SetDefaultValues there is no Nothing check here, so Infant must already be set
        ' for new rows.
        If Me.FieldExists("OrgID") Then Me("OrgID") = Infant.OrgID
        If Me.FieldExists("PatientID") Then Me("PatientID") = Infant.PatientID
        If Me.FieldExists("AdmitID") Then Me("AdmitID") = Infant.ActiveAdmission.AdmitID
      End If
    End Sub


    Protected Overrides Sub AuditEntryInsert()
      ' Audits only for the NNM application with PreventAuditing off; the row, the column rules
      ' and the key overrides go to clsNNMAudit under the infant's PatientID.
      If Me.ApplicationDB = GarvefenAppsEnum.appNNM And Not PreventAuditing Then
        clsNNMAudit.AuditNNMCreateInsertRecord(Me.Connection, Me.UserID, Me.Infant.PatientID, Me.TableName, Me.DrEntry, Me.AuditExcludedColumns, Me.AuditRenamedColumns, Me.AuditTableKeyOverride, Me.AuditTableKeyLiteralsOverride)
        ' Each custom field then writes its own insert audit after the row's record.
        For Each customField In Me.CustomFields.Values
          customField.AuditInsert()
        Next
      End If
    End Sub

    Protected Overrides Sub AuditEntryChange()
      If Me.ApplicationDB = GarvefenAppsEnum.appNNM And Not PreventAuditing Then
        clsNNMAudit.AuditNNMCreateChangeRecord(Me.Connection, Me.UserID, Me.Infant.PatientID, Me.TableName, Me.DrEntry, Me.AuditExcludedColumns, Me.AuditRenamedColumns, Me.AuditTableKeyOverride, Me.AuditTableKeyLiteralsOverride)
        For Each customField In Me.CustomFields.Values
          customField.AuditChange()
        Next
      End If
    End Sub

    Protected Overrides Sub AuditEntryDelete()
      If Me.ApplicationDB = GarvefenAppsEnum.appNNM And Not PreventAuditing Then
        clsNNMAudit.AuditNNMCreateDeleteRecord(Me.Connection, Me.UserID, Me.Infant.PatientID, Me.TableName, Me.DrEntry, Me.AuditExcludedColumns, Me.AuditRenamedColumns, Me.AuditTableKeyOverride, Me.AuditTableKeyLiteralsOverride)
        For Each customField In Me.CustomFields.Values
          customField.AuditDelete()
        Next
      End If
    End Sub

  End Class
End Namespace
