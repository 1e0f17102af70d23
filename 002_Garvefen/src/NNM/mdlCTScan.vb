' Models one CT scan exam within an infant's admission, building on mdlPTDataBase. The constructor
' hooks the entry into the standard exam reminders under "CT Scan". The indexer computes the next
' exam date, and ValidateEntryForCommit runs a fixed chain of checks that stops at the first
' failure, leaving an error message and field name set.
Namespace NNM
Partial Public Class mdlCTScan
    Inherits mdlPTDataBase

#Region "Properties"
    Public Overrides ReadOnly Property AuditExcludedColumns As List(Of String)
        Get
            Return New List(Of String) From {"ExamOn"}
        End Get
    End Property

#End Region


#Region "Constructor"
    Public Sub New(seed As ModelDataSeed)
        MyBase.New(seed)
        Reminders.ReminderEventSubscriber.AddStandardExamReminderSubscriber(Me, "CT Scan")
    End Sub
#End Region

#Region "DataEntry"
    ''' <summary>
    ''' Lookup ignores case. NextExamDate is not stored; it is derived on each read from NextExamIn,
    ''' NextExamUOM and DataDate. All writes pass through to the base.
    ''' </summary>
    Default Public Overrides Property Field(FieldName As String) As Object
        Get
            Select Case FieldName.ToLower
                Case "nextexamdate"
                    Return NNMMisc.NextExamDate(Me("NextExamIn"), Me("NextExamUOM"), Me("DataDate"))
                Case Else
                    Return MyBase.Field(FieldName)
            End Select
        End Get
        Set(ByVal value As Object)
            MyBase.Field(FieldName) = value
        End Set
    End Property

    Public Overrides Function ValidateEntryForCommit() As Boolean
        If MyBase.ValidateEntryForCommit = False Then Return False
        If Validate_FieldIsRequired("DataDate", "Exam Date") = False Then Return False
        If Validate_FieldIsRequired("DataTime", "Exam Time") = False Then Return False
        ' DataDate and DataTime are checked for presence first because here they are combined into
        ' one instant, which is compared to the connection's current time and then to the birth
        ' time.
        If NDDateTime.DateAndTime(FieldDate("DataDate"), FieldDate("DataTime")) > NDDateTime.CurDateTime(Connection) Then
            SetError("Exam Date/Time cannot be in the future.")
            Err.FieldName = "DataDate"
            Return False
        ElseIf NDDateTime.DateAndTime(FieldDate("DataDate"), FieldDate("DataTime")) < Infant.BirthDateTime Then
            SetError("Date/Time of Exam is prior to the birth date/time, which is: " & Infant.BirthDateTime.Value.ToStrISODateTimeFmt & ".")
            Err.FieldName = "DataDate"
            Return False
        ElseIf (IsNewAndUncommited OrElse IsInterfaceMode) AndAlso
               GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime")) < Infant.ActiveAdmission.AdmitDateTime.Value Then
            SetError("Error Message",
                     "Date/Time cannot be prior to the admit date/time, which is: " & Infant.ActiveAdmission.AdmitDateTime.Value.ToStrISODateTimeFmt & ".",
                     "DataDate")
            Return False
        End If
        ' NextExamIn and NextExamUOM must be given together. NextExamIn 2 with no timeframe flags
        ' NextExamUOM. A timeframe with a null NextExamIn flags NextExamIn.
        If FieldInt("NextExamIn") > 0 And FieldStr("NextExamUOM").Length = 0 Then
            SetError("Timeframe must be selected if Next Exam In number is entered.")
            Err.FieldName = "NextExamUOM"
            Return False
        ElseIf FieldStr("NextExamUOM").Length > 0 And FieldIsNull("NextExamIn") Then
            SetError("Next Exam In number must be entered if Timeframe is selected.")
            Err.FieldName = "NextExamIn"
            Return False
        ElseIf Not Validate_FieldIsRequired("ExamType", "Exam Type") Then
            SetError("The Exam Type field is required.")
            Err.FieldName = "ExamType"
            Return False
        ElseIf Not Validate_FieldsAreUnique("An exam already exists for this date and time.",
                                            "OrgID",
                                            "PatientID",
                                            "AdmitID",
                                            "DataDate",
                                            "DataTime") Then
            Return False
        Else
            Return True
        End If
    End Function
#End Region

End Class
End Namespace
