' Hearing-test records for an infant's active admission are handled here. mdlHearingTest wraps one
' row: it computes the next exam date on read, turns DBNull into an empty string for certain text
' fields on write, and runs ordered checks before commit. mstHearingTest builds the query for the
' infant's rows in the active admission and turns each row into an mdlHearingTest through
' MakeEntry, passing along the infant and the shared data adapter.
Imports Garvefen.NNM
Imports Garvefen.NNM.Reminders

Namespace NNM

    Public Class mdlHearingTest
        Inherits mdlPTDataBase

        Public Sub New(seed As ModelDataSeed)
            MyBase.New(seed)

            ' Registers this entry with the standard exam reminder subscriber under the label
            ' "Hearing Test".
            ReminderEventSubscriber.AddStandardExamReminderSubscriber(Me, "Hearing Test")
        End Sub

        Public Default Overrides Property Field(ByVal FieldName As String) As Object
            Get
                ' Names are lowered before matching, so "NextExamDate" and "nextexamdate" reach
                ' the same branch.
                Select Case FieldName.ToLower
                    Case "nextexamdate"
                        ' This value is not stored. It is derived on each read from NextExamIn,
                        ' NextExamUOM and DataDate.
                        Return NNMMisc.NextExamDate(Me("NextExamIn"), Me("NextExamUOM"), Me("DataDate"))

                    Case Else
                        Return MyBase.Field(FieldName)
                End Select
            End Get
            Set(ByVal value As Object)
                Select Case FieldName.ToLower
                    Case "leftear", "rightear", "leftearotherfindings", "rightearotherfindings", "nextexamuom"
                        ' DBNull is stored as an empty string for these fields, so the later
                        ' FieldStr("NextExamUOM").Length check sees 0 rather than a null.
                        If IsDBNull(value) Then
                            MyBase.Field(FieldName) = String.Empty
                        Else
                            MyBase.Field(FieldName) = value
                        End If
                    Case Else
                        MyBase.Field(FieldName) = value
                End Select
            End Set
        End Property

        Protected Overrides Sub SetDefaultValues()
            MyBase.SetDefaultValues()
        End Sub

        Public Overrides Function ValidateEntryForCommit() As Boolean

            ' Each check returns False at the first failure. The time comparisons below depend on
            ' DataDate and DataTime having passed the required checks first.
            If (Not MyBase.ValidateEntryForCommit()) Then Return False
            If Not (Validate_FieldIsRequired("DataDate", "Exam Date")) Then Return False
            If Not (Validate_FieldIsRequired("DataTime", "Exam Time")) Then Return False

            If (NDDateTime.DateAndTime(FieldDate("DataDate"), FieldDate("DataTime")) > NDDateTime.CurDateTime(Connection)) Then
                SetError("Exam Date/Time cannot be in the future.")
                Err.FieldName = "DataDate"
                Return False
            End If

            If (NDDateTime.DateAndTime(FieldDate("DataDate"), FieldDate("DataTime")) < Infant.BirthDateTime) Then
                SetError("Date/Time of Hearing Test is prior to the birth date/time, which is: " & Infant.BirthDateTime.Value.ToStrISODateTimeFmt & ".")
                Err.FieldName = "DataDate"
                Return False
            End If

            ' Only new, uncommitted entries or interface mode are compared with the admit time.
            ' Edits to committed entries skip this check.
            If (IsNewAndUncommited OrElse IsInterfaceMode) Then
                If (DbDateTimeCombine(Me("DataDate"), Me("DataTime")) < Infant.ActiveAdmission.AdmitDateTime) Then
                    SetError("Error Message", "Date/Time cannot be prior to the admit date/time, which is: " & Infant.ActiveAdmission.AdmitDateTime.Value.ToStrISODateTimeFmt & ".", "DataDate")
                    Return False
                End If
            End If

            ' These two fields are required together. For example, NextExamIn 3 with a blank
            ' timeframe fails on NextExamUOM, and a timeframe with a null NextExamIn fails on
            ' NextExamIn. NextExamIn 0 with a blank timeframe passes.
            If (FieldInt("NextExamIn") > 0) And FieldStr("NextExamUOM").Length = 0 Then
                SetError("Timeframe must be selected if Next Exam In number is entered.")
                Err.FieldName = "NextExamUOM"
                Return False
            ElseIf (FieldStr("NextExamUOM").Length > 0) And FieldIsNull("NextExamIn") Then
                SetError("Next Exam In number must be entered if Timeframe is selected.")
                Err.FieldName = "NextExamIn"
                Return False
            End If

            ' This is the last check. It rejects a second row with the same OrgID, PatientID,
            ' AdmitID, DataDate and DataTime.
            Return Validate_FieldsAreUnique("An exam already exists for this date and time.", {"OrgID", "PatientID", "AdmitID", "DataDate", "DataTime"})

        End Function

    End Class

    Public Class mstHearingTest
        Inherits mstPTDataBase

        Public Sub New(Infant As NNMInfant)
            MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)

            With New System.Text.StringBuilder
                .AppendLine(" SELECT * ")
                .AppendLine(" FROM HearingTest")
                .AppendLine(" WHERE  OrgID = " & SQLStr(Me.Infant.OrgID))
                .AppendLine("        AND PatientID = " & SQLInt(Me.Infant.PatientID))
                .AppendLine("        AND AdmitID = " & SQLInt(Me.Infant.ActiveAdmission.AdmitID))
                ' Sorting by date plus time returns the exams in chronological order.
                .AppendLine(" ORDER  BY DataDate + DataTime")
                SelectQuery = .ToString
            End With

        End Sub

        Protected Overrides Function MakeEntry(Dr As DataRow) As mdlBase
            ' Each loaded row gets its own seed carrying the infant and the shared DataAdapter.
            Return New mdlHearingTest(New ModelDataSeed(Infant, DataAdapter, Dr))
        End Function

    End Class

End Namespace
