Namespace NNM
Public Class mdlHeadUltrasound : Inherits mdlPTDataBase
    Public Sub New(Seed As ModelDataSeed)
        MyBase.New(Seed)

        '----- Configure Reminders
        Reminders.ReminderEventSubscriber.AddStandardExamReminderSubscriber(Me, "Head Ultrasound")
    End Sub


#Region " Field Get/Set Overrides "
    '----- Field NextExamDate
    ' Definition: Requires: NextExamIn (days/months/etc.)
    '                       NextExamUOM (time frame)
    '             DataDate (of the record);
    ' Purpose: When saving, uses the above parameters to calculate the next exam date.
    Default Public Overrides Property Field(FieldName As String) As Object
        Get
            ' Names are matched case-insensitively, so every Case label here must be written in
            ' lower case.
            Select Case FieldName.ToLower

                Case "nextexamdate"
                    ' Computed on each read rather than read from the record, so it follows any
                    ' change to NextExamIn, NextExamUOM or DataDate without a separate update.
                    Return NNMMisc.NextExamDate(Field("NextExamIn"), Field("NextExamUOM"), Field("DataDate"))

                Case Else : Return MyBase.Field(FieldName)
            End Select
        End Get

        Set(value As Object)
            Select Case FieldName.ToLower

                ' A DBNull for these columns is stored as a single space instead; this is why the
                ' timeframe checks in validation trim before comparing to an empty string.
                Case "leftresult", "leftstatus", "lefthydrocephalus", "rightresult", "rightstatus", "righthydrocephalus",
                     "leftsidepvlresult", "leftsidepvlstatus", "leftsidepvlfrontal", "leftsidepvloccipital", "leftsidepvlparietal",
                     "leftsidepvlcaudothalamic", "leftsidepvlvasculopathy",
                     "rightsidepvlresult", "rightsidepvlstatus", "rightsidepvlfrontal", "rightsidepvloccipital", "rightsidepvlparietal",
                     "rightsidepvlcaudothalamic", "rightsidepvlvasculopathy",
                     "otherfindings", "nextexamuom"
                    'The above are varchars possibly being set to boolean values.
                    ' to accommodate this clsSQL relies upon this.Field to clean up these values maintaining the integrity of a clsSQL with BoolVals = True
                    ' We bypass this for these fields with the risk of creating a clsSQL with BoolVals = False (our normal mode)

                    If IsDBNull(value) Then MyBase.Field(FieldName) = " " _
                    Else MyBase.Field(FieldName) = value

                Case Else : MyBase.Field(FieldName) = value

            End Select
        End Set
    End Property
#End Region


#Region " Defaults "
    '----- SetDefaultValues
    ' All fields even ones not visible are updated so that any changes in TX can't break them.
    Protected Overrides Sub SetDefaultValues()
        ' Base defaults are applied first so the values below override any the base sets.
        MyBase.SetDefaultValues()

        With Me

            ' The flags are set to False explicitly so a new exam starts with no finding marked
            ' rather than null.
            .Field("LeftHydrocephalus") = False

            '----- PVL
            .Field("LeftSidePVLCaudothalamic") = False
            .Field("LeftSidePVLFrontal") = False
            .Field("LeftSidePVLOccipital") = False
            .Field("LeftSidePVLParietal") = False

            .Field("RightHydrocephalus") = False

            '----- PVL
            .Field("RightSidePVLCaudothalamic") = False
            .Field("RightSidePVLFrontal") = False
            .Field("RightSidePVLOccipital") = False
            .Field("RightSidePVLParietal") = False
        End With
    End Sub
#End Region


#Region " Validation "
    Public Overrides Function ValidateEntryForCommit() As Boolean
        'If the base class says entry is invalid, then return false.
        If Not MyBase.ValidateEntryForCommit Then Return False

        'Fields required to commit:
        If Not Validate_FieldIsRequired("DataDate", "Exam Date") Then Return False
        ' Both parts are required because the checks below combine them into one date/time.
        If Not Validate_FieldIsRequired("DataTime", "Exam Time") Then Return False

        With Me
            'Data Date/Time cannot be in the future:
            If NDDateTime.DateAndTime(.FieldDate("DataDate"), .FieldDate("DataTime")) > NDDateTime.CurDateTime(Me.Connection) Then
                SetError("Exam Date/Time cannot be in the future.")
                Err.FieldName = "DataDate"
                Return False
            End If

            'Data Date/Time cannot be before birth:
            If NDDateTime.DateAndTime(.FieldDate("DataDate"), .FieldDate("DataTime")) < Me.Infant.BirthDateTime Then
                SetError("Date/Time of Head Ultrasound is prior to the birth date/time, which is: " _
                         & Me.Infant.BirthDateTime.Value.ToStrISODateTimeFmt & ".")
                Err.FieldName = "DataDate"
                Return False
            End If

            'Date cannot be before admit date (checked on new or interfaced entries)
            If (Me.IsNewAndUncommited OrElse Me.IsInterfaceMode) AndAlso _
               GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime")) < Me.Infant.ActiveAdmission.AdmitDateTime.Value Then
                SetError("Error Message", "Date/Time cannot be prior to the admit date/time, which is: " _
                                            & Me.Infant.ActiveAdmission.AdmitDateTime.Value.ToStrISODateTimeFmt & ".", "DataDate")
                Return False
            End If

            '--- if the Next exam in is entered then the UOM must be selected as well
            If .FieldInt("NextExamIn") > 0 And Trim(.FieldStr("NextExamUOM")) = "" Then
                SetError("Timeframe must be selected if Next Exam In number is entered.")
                Err.FieldName = "NextExamUOM"
                Return False
            End If
            '--- if the timeframe is selected then a number is required
            If Trim(.FieldStr("NextExamUOM")) <> "" And .FieldIsNull("NextExamIn") Then
                SetError("Next Exam In number must be entered if Timeframe is selected.")
                Err.FieldName = "NextExamIn"
                Return False
            End If


            ' Uniqueness: (A duplicate is considered an entry with the 
            '               same datadate as an existing record.)
            If Not Me.Validate_FieldsAreUnique("An exam already exists for this date and time.", _
                                               "OrgID", "PatientID", "AdmitID", "DataDate", "DataTime") Then
                Return False
            End If
        End With

        Return True
    End Function
#End Region

End Class
End Namespace
