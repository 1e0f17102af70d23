' Model for one template exam row for an infant, which registers a standard "Eye exam" reminder
' subscriber when it is constructed. Reading the field "nextexamdate" computes a value through
' NNMMisc.NextExamDate from NextExamIn, NextExamUOM and DataDate, while all other reads and all
' writes go to the base model. ValidateEntryForCommit runs the base checks first and then its own,
' in order. It stops at the first failure, with the message set through SetError and, for most
' checks, the field to point at set in Err.FieldName.
Namespace NNM

Partial Public Class mdlNNMTemplate
  Inherits mdlPTDataBase

  Public Sub New(ByVal seed As ModelDataSeed)
    MyBase.New(seed)
    Reminders.ReminderEventSubscriber.AddStandardExamReminderSubscriber(Me, "Eye exam")
  End Sub

  Default Public Overrides Property Field(ByVal FieldName As String) As Object
    Get
      ' The name is lowercased, so "NextExamDate" and "nextexamdate" both take the computed branch
      ' rather than reading a stored column.
      Select Case FieldName.ToLower
        Case "nextexamdate"
          Return NNMMisc.NextExamDate(Field("NextExamIn"), Field("NextExamUOM"), Field("DataDate"))
        Case Else
          Return MyBase.Field(FieldName)
      End Select
    End Get
    Set(ByVal value As Object)
      MyBase.Field(FieldName) = value
    End Set
  End Property

  Public Overrides Function ValidateEntryForCommit() As Boolean
    If Not MyBase.ValidateEntryForCommit() Then Return False
    If Not Validate_FieldIsRequired("DataDate", "Exam Date") Then Return False
    If Not Validate_FieldIsRequired("DataTime", "Exam Time") Then Return False
    ' DataDate and DataTime are joined into one moment before each comparison, and the current
    ' time comes from the connection, not from the local clock.
    If NDDateTime.DateAndTime(FieldDate("DataDate"), FieldDate("DataTime")) > NDDateTime.CurDateTime(Connection) Then
      SetError("Exam Date/Time cannot be in the future.")
      Err.FieldName = "DataDate"
      Return False
    End If
    If NDDateTime.DateAndTime(FieldDate("DataDate"), FieldDate("DataTime")) < Infant.BirthDateTime Then
      SetError("Date/Time of Exam is prior to the birth date/time, which is: " & Infant.BirthDateTime.Value.ToStrISODateTimeFmt & ".")
      Err.FieldName = "DataDate"
      Return False
    End If
    ' This check only runs when an active admission exists, and it is a prompt rather than a hard
    ' rule: Yes lets the save go on, and No cancels it.
    If Infant.ActiveAdmission IsNot Nothing AndAlso NDDateTime.DateAndTime(FieldDate("DataDate"), FieldDate("DataTime")) < Infant.ActiveAdmission.AdmitDateTime.Value Then
      If InquirePrompt("Date/Time of Exam is prior to the admit date/time, which is: " & Infant.ActiveAdmission.AdmitDateTime.Value.ToStrISODateTimeFmt & ".  Do you want to proceed anyway?", "Error Message", MessageBoxButtons.YesNo, DialogResult.Yes) = DialogResult.No Then
        SetError("Save Canceled.")
        Return False
      End If
    End If
    ' The number and the timeframe must come together. For example, NextExamIn 2 with an empty
    ' NextExamUOM fails here, and a unit with a null number fails on the next branch.
    If FieldInt("NextExamIn") > 0 And FieldStr("NextExamUOM").Length = 0 Then
      SetError("Timeframe must be selected if Next Exam In number is entered.")
      Err.FieldName = "NextExamUOM"
      Return False
    ElseIf FieldStr("NextExamUOM").Length > 0 And FieldIsNull("NextExamIn") Then
      SetError("Next Exam In number must be entered if Timeframe is selected.")
      Err.FieldName = "NextExamIn"
      Return False
    End If
    ' Only one exam may exist per date and time within the same org, patient and admission.
    If Not Validate_FieldsAreUnique("An exam already exists for this date and time.", {"OrgID", "PatientID", "AdmitID", "DataDate", "DataTime"}) Then Return False
    Return True
  End Function

End Class

End Namespace
