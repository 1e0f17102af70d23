' Models one eye exam for an infant and loads the list of exams for the infant's active admission.
' Each eye's detail results are stored as comma-separated code lists in four fields, a normal list
' and an abnormal list per side. The constructor expands these lists into two in-memory tables,
' which callers reach through the "dtRDetails" and "dtLDetails" field names. A BeforeCommit
' handler writes the tables back into the list fields. Validation checks the exam date and time
' against the current time, the birth and the admissions, then checks the pairing of the next-exam
' fields and that no other exam has the same date and time, while mstEyeExams queries the rows and
' wraps each one in mdlEyeExam.
Option Strict On
Option Explicit On
Imports System.Text
Imports Garvefen.Flowsheet
Imports Garvefen.NNM.Reminders

Namespace NNM
Public Class mdlEyeExam
    Inherits mdlPTDataBase

    ''' <summary>
    ''' Right-eye detail rows with columns Code (lowercased flowsheet code ID), Description and
    ''' Result ("Normal", "Abnormal" or empty); edits made to this table reach the record only
    ''' through StoreDetailsToFields.
    ''' </summary>
    Private _dtRDetails As DataTable
    ''' <summary>
    ''' Left-eye counterpart of _dtRDetails, with identical columns.
    ''' </summary>
    Private _dtLDetails As DataTable

    Public Sub New(ByVal seed As ModelDataSeed)
        MyBase.New(seed)
        ReminderEventSubscriber.AddStandardExamReminderSubscriber(Me, "Eye exam")
        ' Runs after the base constructor has loaded the seed, because it reads the four detail
        ' list fields to build the tables.
        Fill_Details()
        ' Writes the tables back to the list fields whenever BeforeCommit is raised, so the saved
        ' fields match what callers edited in the tables.
        AddHandler BeforeCommit, AddressOf StoreDetailsToFields
    End Sub


    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()
        ' When the configuration item is true, every code returned for "EyeExamDetails" is marked
        ' normal on both eyes, combined through CCM with a comma separator and lowercased to match
        ' how Fill_Details compares codes.
        If DbBool(NNMConfigItem("EyeExamDefaultNormal")) Then
            Dim OpthoCodes As DataView = NursingFlowsheetCodes.GetFlowsheetCodes("EyeExamDetails", True)
            Dim strNormal As String = ""

            For Each orow As DataRowView In OpthoCodes
                strNormal = CCM(strNormal, DbStr(orow("NursingFlowSheetCodeID")).ToLower, ",")
            Next

            FieldStr("LDetailsNormal") = strNormal
            FieldStr("RDetailsNormal") = strNormal
        End If
    End Sub

    ''' <summary>
    ''' For each eye, fetches the codes selected by that eye's normal and abnormal lists and tags
    ''' each one by lookup in the split lists. Both sides are lowercased, so "X1" in the field
    ''' matches code ID "x1". The normal list is checked first, so a code in both lists shows
    ''' "Normal". An empty field splits to a single empty entry, which matches no non-empty code ID,
    ''' so unlisted codes get an empty Result.
    ''' </summary>
    Private Sub Fill_Details()
        _dtRDetails = New DataTable
        _dtRDetails.Columns.Add("Code")
        _dtRDetails.Columns.Add("Description")
        _dtRDetails.Columns.Add("Result")

        ' Clone copies only the schema, so the left table starts empty with the same three
        ' columns.
        _dtLDetails = _dtRDetails.Clone

        Dim dvLExamCodes As DataView = NursingFlowsheetCodes.GetFlowsheetCodes("EyeExamDetails", True, CCM(FieldStr("LDetailsNormal"), FieldStr("LDetailsAbnormal"), ","))
        Dim LNormalCodes() As String = FieldStr("LDetailsNormal").ToLower.Split(CChar(","))
        Dim LAbnormalCodes() As String = FieldStr("LDetailsAbnormal").ToLower.Split(CChar(","))

        For Each dv As DataRowView In dvLExamCodes
            Dim cd As String = DbStr(dv("CodeDescription"))
            Dim cid As String = DbStr(dv("NursingFlowSheetCodeID")).ToLower
            Dim drsult As String = ""

            If LNormalCodes.Contains(cid) Then
                drsult = "Normal"
            ElseIf LAbnormalCodes.Contains(cid) Then
                drsult = "Abnormal"
            End If

            _dtLDetails.Rows.Add(cid, cd, drsult)
        Next

        Dim dvRExamCodes As DataView = NursingFlowsheetCodes.GetFlowsheetCodes("EyeExamDetails", True, CCM(FieldStr("RDetailsNormal"), FieldStr("RDetailsAbnormal"), ","))
        Dim RNormalCodes() As String = FieldStr("RDetailsNormal").ToLower.Split(CChar(","))
        Dim RAbnormalCodes() As String = FieldStr("RDetailsAbnormal").ToLower.Split(CChar(","))

        For Each dv As DataRowView In dvRExamCodes
            Dim cd As String = DbStr(dv("CodeDescription"))
            Dim cid As String = DbStr(dv("NursingFlowSheetCodeID")).ToLower
            Dim drsult As String = ""

            If RNormalCodes.Contains(cid) Then
                drsult = "Normal"
            ElseIf RAbnormalCodes.Contains(cid) Then
                drsult = "Abnormal"
            End If

            _dtRDetails.Rows.Add(cid, cd, drsult)
        Next
    End Sub

    ''' <summary>
    ''' Clears all four list fields before rebuilding them, because each row appends its code to the
    ''' field's current value and old codes would otherwise be kept. Rows are read in table order.
    ''' Results are compared without regard to case, and rows with any other result, such as empty,
    ''' are dropped.
    ''' </summary>
    Private Sub StoreDetailsToFields(ByVal sender As Object, ByVal e As ModelEventArgs)
        Me("RDetailsNormal") = Nothing
        Me("RDetailsAbnormal") = Nothing
        For Each dr As DataRow In _dtRDetails.Rows
            If DbStr(dr("result")).ToLower = "normal" Then
                Me("RDetailsNormal") = CCM(FieldStr("RDetailsNormal"), DbStr(dr("Code")), ",")
            ElseIf DbStr(dr("result")).ToLower = "abnormal" Then
                Me("RDetailsAbnormal") = CCM(FieldStr("RDetailsAbnormal"), DbStr(dr("Code")), ",")
            End If
        Next

        Me("LDetailsNormal") = Nothing
        Me("LDetailsAbnormal") = Nothing
        For Each dr As DataRow In _dtLDetails.Rows
            If DbStr(dr("result")).ToLower = "normal" Then
                Me("LDetailsNormal") = CCM(FieldStr("LDetailsNormal"), DbStr(dr("Code")), ",")
            ElseIf DbStr(dr("result")).ToLower = "abnormal" Then
                Me("LDetailsAbnormal") = CCM(FieldStr("LDetailsAbnormal"), DbStr(dr("Code")), ",")
            End If
        Next
    End Sub

    Public Overrides Default Property Field(ByVal FieldName As String) As Object
        Get
            ' Names are matched without regard to case. "nextexamdate" is computed on every read
            ' from NextExamIn, NextExamUOM and DataDate. The table names return the live tables,
            ' so callers edit them in place.
            Select Case FieldName.ToLower
                Case "nextexamdate"
                    Return NextExamDate(Me("NextExamIn"), Me("NextExamUOM"), Me("DataDate"))

                Case "dtrdetails"
                    Return _dtRDetails

                Case "dtldetails"
                    Return _dtLDetails
            End Select
            Return MyBase.Field(FieldName)
        End Get

        Set(ByVal value As Object)
            Select Case FieldName.ToLower
                ' For these fields a DBNull is stored as an empty string, so later length checks
                ' such as the NextExamUOM check in validation see "" rather than DBNull.
                Case "rightzone", "rightstage", "rightplus", _
                     "leftzone", "leftstage", "leftplus", "nextexamuom"
                    '*** Allow empty string or the value itself to be set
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


    ''' <summary>
    ''' Checks run in order and stop at the first failure. Each failure sets a message, and most
    ''' also set Err.FieldName to the field involved.
    ''' </summary>
    Public Overrides Function ValidateEntryForCommit() As Boolean

        If Not MyBase.ValidateEntryForCommit() Then Return False
        If Not Validate_FieldIsRequired("DataDate", "Exam Date") Then Return False
        If Not Validate_FieldIsRequired("DataTime", "Exam Time") Then Return False


        '*** Do not allow exam date time to be after the current date time
        If NDDateTime.DateAndTime(FieldDate("DataDate"), FieldDate("DataTime")) > NDDateTime.CurDateTime(Connection) Then
            SetError("Exam Date/Time cannot be in the future.")
            Err.FieldName = "DataDate"
            Return False
        End If


        '*** Do not allow exam date time to be before the infant's birth date time
        If NDDateTime.DateAndTime(FieldDate("DataDate"), FieldDate("DataTime")) < Infant.BirthDateTime Then
            SetError("Date/Time of Eye Exam is prior to the birth date/time, which is: " & Infant.BirthDateTime.Value.ToStrISODateTimeFmt & ".")
            Err.FieldName = "DataDate"
            Return False
        End If


        '*** Do not allow exam date time to be before the ACTIVE Infant admission admit date time
        If NDDateTime.DateAndTime(FieldDate("DataDate"), FieldDate("DataTime")) < Infant.ActiveAdmission.AdmitDateTime.Value Then

            '*** Get another admission for the patient that may span the edit date to get its admit date time

            Dim AdmitEvent As IAdmit = CType(Infant, NNMInfant).AdmissionAsOf(NDDateTime.DateAndTime(FieldDate("DataDate"), FieldDate("DataTime")))

            If AdmitEvent Is Nothing OrElse AdmitEvent Is Infant.ActiveAdmission Then

                If InquirePrompt("Date/Time of Eye Exam is prior to the admit date/time, which is: " & Infant.ActiveAdmission.AdmitDateTime.Value.ToStrISODateTimeFmt & ". " & _
                                 " Do you want to proceed anyway?", "Error Message", MessageBoxButtons.YesNo, DialogResult.Yes) = DialogResult.No Then
                    SetError("Save Canceled.")
                    Err.FieldName = "DataDate"
                    Return False
                End If
            Else

                SetError("Date/Time of Eye Exam cannot be within a previous admission.")
                Return False

            End If
        End If

        '*** If a Next Exam In number is entered then a Timeframe must be selected
        If FieldInt("NextExamIn") > 0 And FieldStr("NextExamUOM").Length = 0 Then
            SetError("Timeframe must be selected if Next Exam In number is entered.")
            Err.FieldName = "NextExamUOM"
            Return False

            '*** If a Timeframe is selected then a Next Exam In number must be selected
        ElseIf FieldStr("NextExamUOM").Length > 0 And FieldIsNull("NextExamIn") Then
            SetError("Next Exam In number must be entered if Timeframe is selected.")
            Err.FieldName = "NextExamIn"
            Return False
        End If

        ' An exam is a duplicate when org, patient, admission, date and time all match an existing
        ' row.
        If Not Validate_FieldsAreUnique("An exam already exists for this date and time.", _
                    "OrgID", "PatientID", "AdmitID", "DataDate", "DataTime") Then Return False

        Return True

    End Function

End Class


''' <summary>
''' Loads every eye exam for the infant's active admission, ordered by DataDate + DataTime.
''' </summary>
Public Class mstEyeExams
    Inherits mstPTDataBase

    Public Sub New(ByVal Infant As NNMInfant)
        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)
        Dim sb As New StringBuilder
        sb.AppendLine(" SELECT * ")
        sb.AppendLine(" FROM EyeExam")
        sb.AppendLine(" WHERE  OrgID = " & SQLStr(Me.Infant.OrgID))
        sb.AppendLine("        AND PatientID = " & SQLInt(Me.Infant.PatientID))
        sb.AppendLine("        AND AdmitID = " & SQLInt(Me.Infant.ActiveAdmission.AdmitID))
        sb.AppendLine(" ORDER  BY DataDate + DataTime")
        SelectQuery = sb.ToString
    End Sub


    ''' <summary>
    ''' Wraps each fetched row in an mdlEyeExam that shares this collection's infant and
    ''' DataAdapter.
    ''' </summary>
    Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
        Return New mdlEyeExam(New ModelDataSeed(Infant, DataAdapter, Dr))
    End Function
End Class
End Namespace
