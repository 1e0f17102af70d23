' Models one infant blood screen record together with its per-test detail rows, and lists the
' screens recorded for an infant's active admission. The model registers the details as a custom
' field so that the details load with the screen and commit with it. Validation runs before
' commit, and Commit builds a results summary from the details before saving the parent row under
' a manually assigned ID. The list class selects the rows for one admission, and MakeEntry wraps
' each row in the model using the list's own data adapter.
Imports System.Collections.Specialized
Imports System.Text
Imports Garvefen.NNM.Reminders

Namespace NNM
Public Class mdlInfantBloodScreen
    Inherits mdlPTDataBase

    Sub New(ByVal seed As ModelDataSeed)
        MyBase.New(seed)

        ReminderEventSubscriber.AddStandardExamReminderSubscriber(Me, "State blood screen")

        ' The detail table is loaded using this screen's current InfantBloodScreenID and OrgID,
        ' and it is registered as "dtInfantBloodScreenDetails". CreateResultSummary reads it back
        ' under that same name.
        Dim f = CustomFieldInfantBloodScreen.Create(Me)
        f.SetManualIDCol("InfantBloodScreenDetailsID")
        f.AddCopyFwd("InfantBloodScreenID")
        f.SkipAuditing = True
        AddCustomField("dtInfantBloodScreenDetails", f)
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, so only one error is reported at a time.
    ''' The date and time are checked before any comparison that combines them.
    ''' </summary>
    Public Overrides Function ValidateEntryForCommit() As Boolean

        'Require SpecimanDate
        If Validate_FieldIsRequired("SpecimanDate", "Screen Date") = False Then Return False 

        'Require SpecimanTime
        If Validate_FieldIsRequired("SpecimanTime", "Screen Time") = False Then Return False 

        'Verify SpecimanDateTime is not in the future.
        If DbDateTimeCombine(Me("SpecimanDate"), Me("SpecimanTime")) > NDDateTime.CurDateTime(Me.Connection) Then
            SetError("Error Message", "Screen Date/Time cannot be in the future.", "SpecimanDate")
            Return False
        End If

        'Verify SpecimanDateTime is not prior to the birth date/time
        If DbDateTimeCombine(Me("SpecimanDate"), Me("SpecimanTime")) < Me.Infant.BirthDateTime Then
            SetError("Error Message", "Date/Time of Screen is prior to the birth date/time, which is: " & Me.Infant.BirthDateTime.Value.ToStrISODateTimeFmt & ".", "SpecimanDate")
            Return False
        End If

        'Physician require here unless "Submitted outside our NICU" is checked (ScreenAtOur...)
        If DbBool(Me("ScreenAtOurHospitalOutsideNICU")) = False And DbStr(Me("ScreenAtOtherHospitalID")) = "" Then
            'Verify SpecimanDateTime is not prior to the admit date/time
            If DbDateTimeCombine(Me("SpecimanDate"), Me("SpecimanTime")) < Me.Infant.ActiveAdmission.AdmitDateTime Then
                SetError("Error Message", "Date/Time of screen is prior to the admit date/time, which is: " & Me.Infant.ActiveAdmission.AdmitDateTime.Value.ToStrISODateTimeFmt & ".", "SpecimanDate")
                Return False
            End If

            'DoctorID require here unless "Submitted outside our NICU" is checked (ScreenAtOur...)
            If Validate_FieldIsRequired("DoctorID", "Physician ID of Record") = False Then Return False 
        End If

        'Can't be "Submitted outside our NICU" and also at another hospital...
        If DbBool(Me("ScreenAtOurHospitalOutsideNICU")) = True And DbStr(Me("ScreenAtOtherHospitalID")) <> "" Then
            SetError("Error Message", "Submitted outside our NICU at our hospital and at other hospital cannot both be selected.", "ScreenAtOurHospitalOutsideNICU")
            Return False
        End If

        ' This runs even for outside screens, so any DoctorID that is entered must still be an
        ' active staff code in category 'D'.
        If Validate_FieldCodeIsActive("DoctorID", "MedicalStaff", "MedicalStaffID", "MedicalStaffID", "Physician ID of Record", "and StaffCategory = 'D'") = False Then Return False 
        ' Only a positive count needs a unit. For example, NextExamIn = 2 with no unit fails here,
        ' while 0 with no unit passes.
        If Me.FieldInt("NextExamIn") > 0 And Me.FieldStr("NextExamUOM").Length = 0 Then SetError("Timeframe must be selected if Next Screen In number is entered.") : Err.FieldName = "NextExamUOM" : Return False 'NextExamUOM
        If Me.FieldStr("NextExamUOM").Length > 0 And Me.FieldIsNull("NextExamIn") Then SetError("Next Screen In number must be entered if Timeframe is selected.") : Err.FieldName = "NextExamIn" : Return False 'NextExamIn

        ' At most one screen may exist per org, patient, admission and specimen date and time.
        If Validate_FieldsAreUnique("A screen already exists for this date and time.", "OrgID", "PatientID", "AdmitID", "SpecimanDate", "SpecimanTime") = False Then Return False

        Return MyBase.ValidateEntryForCommit()
    End Function

    Default Public Overrides Property Field(ByVal FieldName As String) As Object
        Get
            ' The names are matched case-insensitively. "nextexamdate" is computed on each read
            ' from the interval, the unit and the specimen date, and it is never stored.
            Select Case FieldName.ToLower
                'Backwards compatability for date's after renaming of ReportDay->DataTime and ReportDate->DateDate (7/17/2018)
                Case "datadate" : Return MyBase.Field("specimandate")
                Case "datatime" : Return MyBase.Field("specimantime")
                Case "nextexamdate" : Return NNMMisc.NextExamDate(Me("NextExamIn"), Me("NextExamUOM"), Me("specimandate"))
                Case Else : Return MyBase.Field(FieldName)
            End Select
        End Get
        Set(ByVal value As Object)
            ' There is no setter case for "nextexamdate", so assigning to it falls through to the
            ' base field of that name.
            Select Case FieldName.ToLower
                'Backwards compatability for date's after renaming of ReportDay->DataTime and ReportDate->DateDate (7/17/2018)
                Case "datadate" : MyBase.Field("specimandate") = value
                Case "datatime" : MyBase.Field("specimantime") = value
                Case Else : MyBase.Field(FieldName) = value
            End Select
        End Set
    End Property

    Public Overrides Function Commit() As Boolean
        ' The summary must be written before the base commit, so that ResultsSummary is saved in
        ' the same commit as the details it describes.
        CreateResultSummary()

        SetCommonValues()
        Return MyBase.CommitEntryWithManualID("InfantBloodScreenID")

    End Function

    Private Sub CreateResultSummary()
        Dim sResultSummary As String = ""

        'retrieve Results from dtInfantBloodScreenDetails
        Dim dt As DataTable = Me("dtInfantBloodScreenDetails")
        'retrieval Description from BloodScreenCodes
        Dim dtDescriptions As DataTable = Nothing
        ' The full code table is loaded so that each detail's description can be looked up in
        ' memory.
        CreateAndFillDt("SELECT * FROM BloodScreenCodes", dtDescriptions, Nothing)

        'StringSort
        Dim ssl As New SortedList(Of String, String)
        ' Deleted rows and rows with an empty Result are skipped, so only the filled-in tests
        ' appear in the summary.
        For Each dr As DataRow In dt.Rows
            If dr.RowState <> DataRowState.Deleted AndAlso DbStr(dr("Result")).Length > 0 Then
                Dim sResult As String = DbStr(dr("Result"))
                ' The first matching code row is used, so every detail's BloodScreenCodeID is
                ' expected to exist in BloodScreenCodes.
                Dim sDescription As String = DbStr(dtDescriptions.Select("BloodScreenCodeID=" & SQLStr(dr("BloodScreenCodeID")))(0)("Description"))
                Dim sValue As String = sDescription & ": " & sResult
                ' The list is keyed by description, so the summary is ordered alphabetically by
                ' description. For example, details "B" and "A" produce "A: …" first. Descriptions
                ' must be distinct among the filled details, because Add rejects a repeated key.
                ssl.Add(sDescription, sValue)
            End If
        Next

        For Each sValue As String In ssl.Values
            ' The entries are combined through CCM with ", " as the separator, starting from an
            ' empty string.
            sResultSummary = CCM(sResultSummary, sValue, ", ")
        Next

        Me("ResultsSummary") = sResultSummary
    End Sub

    Public Overrides ReadOnly Property AuditRenamedColumns As StringDictionary
        Get
            ' The audit output shows the labtext column under the name "Comments".
            Return New StringDictionary() From {{"labtext", "Comments"}}
        End Get
    End Property

#Region "Pathway related"

    Private _daInfantBloodScreenDetails As Common.DbDataAdapter
    Private _daBloodScreenCodes As Common.DbDataAdapter
    Private _dtBloodScreenCodes As DataTable


    Private Class CustomFieldInfantBloodScreen
        Inherits mdlBase.CustomFieldDataTable

        Sub New(dt As DataTable, da As Common.DbDataAdapter)
            MyBase.New(dt, da)
        End Sub

        Public Shared Function Create(ByVal screen As mdlInfantBloodScreen) As CustomFieldInfantBloodScreen
            ' Details are selected by the parent's ID and OrgID. Both values are read when the
            ' model is constructed.
            Dim sSel As String = "SELECT * FROM InfantBloodScreenDetails WHERE InfantBloodScreenID = " & screen.FieldInt("InfantBloodScreenID") & " AND OrgID = " & SQLStr(screen.FieldStr("OrgID"))
            Dim da As Common.DbDataAdapter = Nothing
            Dim dtDetails As DataTable = Nothing
            ' The fill uses the screen's own connection and that connection's current transaction,
            ' so the detail reads join any transaction already in progress.
            CreateDaAndFillDs(da, screen.Connection, sSel, , True, dtDetails, CnGetTransaction(screen.Connection))
            Return New CustomFieldInfantBloodScreen(dtDetails, da)
        End Function

    End Class

#End Region
End Class

Public Class mstInfantBloodScreen
    Inherits mstPTDataBase

    Sub New(ByVal Infant As NNMInfant)
        ' The connection is created here, and the current user's medical staff ID is passed to the
        ' base.
        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)

        Dim sb As New StringBuilder()
        sb.AppendLine(" SELECT * ")
        sb.AppendLine(" FROM InfantBloodScreens")
        ' Only screens for this infant's active admission are listed. Org, patient and admission
        ' ID must all match.
        sb.AppendLine(" WHERE  OrgID = " & SQLStr(Me.Infant.OrgID))
        sb.AppendLine("        AND PatientID = " & SQLInt(Me.Infant.PatientID))
        sb.AppendLine("        AND AdmitID = " & SQLInt(Me.Infant.ActiveAdmission.AdmitID))
        ' The date and time columns are combined in the ORDER BY, so screens on the same day are
        ' sorted by time.
        sb.AppendLine(" ORDER  BY SpecimanDate + SpecimanTime")

        Me.SelectQuery = sb.ToString()
    End Sub

    Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As Garvefen.mdlBase
        ' Each row becomes a model that shares this list's data adapter, so saves go through the
        ' same adapter.
        Return New mdlInfantBloodScreen(New ModelDataSeed(Infant, Me.DataAdapter, Dr))

    End Function
End Class
End Namespace
