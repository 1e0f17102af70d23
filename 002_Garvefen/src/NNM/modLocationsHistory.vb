' Models the location-transfer history of one infant admission. mdlLocationsHistory wraps one
' LocationsHistory row and validates it before it is committed or deleted. mstLocationsHistorys
' loads every row for an admission, ordered by transfer date and time, and wraps each row in a
' model. The commit checks and some delete checks read WorkingAdmission, so the caller must assign
' it to each model. LocationsAsOf relies on the ascending load order to find the location in
' effect at a given moment.
Imports System.Text
Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlClient

Namespace NNM
''' <summary>
''' KeyField: LocationsHistoryID
''' </summary>
Public Class mdlLocationsHistory : Inherits mdlPTDataBase

    ''' <summary>
    ''' Admission whose admit time and discharge state the validations compare against. MakeEntry
    ''' does not assign it, so a caller must set it before ValidateEntryForCommit reaches the
    ''' admit-time check or ValidateEntryForDelete reaches its discharge check.
    ''' </summary>
    Private _WorkingAdmission As AdmissionData = Nothing
    Public Property WorkingAdmission() As AdmissionData
        Get
            Return _WorkingAdmission
        End Get
        Set(ByVal value As AdmissionData)
            _WorkingAdmission = value
        End Set
    End Property

    ''' <summary>
    ''' When True, commit and delete go ahead even if the admission is discharged. Commit tests the
    ''' infant's ActiveAdmission, while delete tests WorkingAdmission.
    ''' </summary>
    Private _SkipDischargeCheck As Boolean = False
    Public Property SkipDischargeCheck() As Boolean
        Get
            Return _SkipDischargeCheck
        End Get
        Set(ByVal value As Boolean)
            _SkipDischargeCheck = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to True, so the guard against deleting the only history row stays off unless a
    ''' caller sets this to False.
    ''' </summary>
    Private _SkipOnlyLocHistCheck As Boolean = True
    Public Property SkipOnlyLocHistCheck() As Boolean
        Get
            Return _SkipOnlyLocHistCheck
        End Get
        Set(ByVal value As Boolean)
            _SkipOnlyLocHistCheck = value
        End Set
    End Property

    ''' <summary>
    ''' One switch turns off two checks: the rule that a new transfer must be later than all
    ''' existing ones, and the rule that only the newest row may be deleted.
    ''' </summary>
    Private _SkipLastLocHistCheck As Boolean = False
    Public Property SkipLastLocHistCheck() As Boolean
        Get
            Return _SkipLastLocHistCheck
        End Get
        Set(ByVal value As Boolean)
            _SkipLastLocHistCheck = value
        End Set
    End Property

    Public ReadOnly Property DataDateTime() As System.Nullable(Of Date)
        Get
            ' Adds the time of day parsed from the DataTime text to midnight of DataDate, so a
            ' DataTime of 14:30 adds 14 hours 30 minutes. The result is Nothing when either field
            ' is null.
            If Not (FieldIsNull("DataDate") Or FieldIsNull("DataTime")) Then
                Return FieldDate("DataDate").Date + Date.Parse(FieldStr("DataTime")).TimeOfDay
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property LocationOneValueDescription() As String
        Get
            If Not FieldIsNullOrEmpty("CurrentLocation1ID") Then
                ' Queries the Locations1 table on every read of this property, returning the
                ' description for the stored ID, or Nothing when no ID is set.
                Return GenericADO.DbStr(ICLADO.ExecScalar("select [Description] from Locations1 where Location1ID = " _
                                   & GenericADO.SQLStr(FieldStr("CurrentLocation1ID")), Nothing, False))
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property LocationTwoValueDescription() As String
        Get
            If Not FieldIsNullOrEmpty("CurrentLocation2ID") Then
                ' Same per-read lookup as the previous property, but against the Locations2 table.
                Return GenericADO.DbStr(ICLADO.ExecScalar("select [Description] from Locations2 where Location2ID = " _
                                   & GenericADO.SQLStr(FieldStr("CurrentLocation2ID")), Nothing, False))
            Else
                Return Nothing
            End If
        End Get
    End Property


    Public Sub New(ByVal Cn As IDbConnection, ByVal App As GarvefenAppsEnum, ByVal UserID As String, ByVal Infant As IInfant, ByVal Da As DbDataAdapter, ByVal DrEntry As DataRow)
        MyBase.New(Cn, App, UserID, Infant, Da, DrEntry)
    End Sub

    Public Overrides Function Commit() As Boolean
        ' Common values are set before the commit so they are saved with the row, whose key is
        ' assigned manually under the LocationsHistoryID field.
        Me.SetCommonValues()
        Return MyBase.CommitEntryWithManualID("LocationsHistoryID")
    End Function

    ''' <summary>
    ''' The checks run in a fixed order and stop at the first failure, which sets the error message
    ''' and Err.FieldName. The order is: base checks, discharge, required date and time, not in the
    ''' future, later than the latest existing transfer (new rows only), not before admission,
    ''' required locations, and active location codes.
    ''' </summary>
    Public Overrides Function ValidateEntryForCommit() As Boolean
        If Not MyBase.ValidateEntryForCommit() Then Return False
        Dim PInf As NNMInfant = Me.Infant
        If Not Me._SkipDischargeCheck AndAlso PInf.ActiveAdmission.IsDischarged Then
            SetError("Infant has been discharged for this admission.  Location changes not allowed.")
            Err.FieldName = "DataDate"
            Return False
        Else
            If Not Me.Validate_FieldIsRequired("DataDate", "Transfer Date") Then Return False
            If Not Me.Validate_FieldIsRequired("DataTime", "Transfer Time") Then Return False
            ' Compares against the database server's clock, not the local machine's clock, to
            ' decide whether the transfer is in the future.
            If GenericADO.DbDateTimeCombine(Me.Field("DataDate"), Me.Field("DataTime")) > ICLADO.SQLServerDateTime Then
                SetError("Location transfer cannot be in the future.")
                Err.FieldName = "DataDate"
                Return False
            End If

            ' Check for same or earlier location transfer (only check new records)...
            If (Not Me._SkipLastLocHistCheck And Me.IsNewAndUncommited) Then
                ' Sorts this admission's transfers by combined date and time, descending, and
                ' takes the first one, which is the latest. When that result is Nothing, the
                ' comparison below is skipped.
                Dim LastDateTime As Object = ICLADO.ExecScalar("Select top 1 DataDate + DataTime" _
                                               & " from LocationsHistory " _
                                               & " where OrgID = " & GenericADO.SQLStr(Me.Infant.OrgID) _
                                               & " and PatientID = " & GenericADO.SQLInt(Me.Infant.PatientID) _
                                               & " and AdmitID = " & GenericADO.SQLInt(Me("AdmitID")) _
                                               & " order by DataDate + Datatime desc ", Nothing, False)
                If Not LastDateTime Is Nothing Then
                    ' The test uses <=, so a transfer at exactly the latest existing moment is
                    ' rejected. If the latest is 10:00, then 10:00 fails and 10:01 passes.
                    If GenericADO.DbDateTimeCombine(Me.Field("DataDate"), Me.Field("DataTime")) <= GenericADO.DbDateTime(LastDateTime) Then
                        SetError("Location transfer must be later than any other transfer.  The most current transfer " _
                                 & " was done on " & GenericADO.DbDateTime(LastDateTime).ToStrISODateTimeFmt() & ".")
                        Err.FieldName = "DataDate"
                        Return False
                    End If
                End If
            End If

            ' Check against admit date/time...
            If GenericADO.DbDateTimeCombine(Me.Field("DataDate"), Me.Field("DataTime")) < Me.WorkingAdmission.AdmitDateTime Then
                ' The comparison above is strict, so a transfer at exactly the admit moment is
                ' allowed.
                Me.SetError("Location transfer cannot be prior to the admission date/time which is " _
                            & Me.WorkingAdmission.AdmitDateTime.Value.ToStrISODateTimeFmt)
                Err.FieldName = "DataDate"
                Return False
            End If

            ' The configured location-required rules apply only when the working admission has no
            ' discharge date. The field labels in the messages also come from configuration.
            If Me.WorkingAdmission.DischargeDate Is Nothing OrElse Me.WorkingAdmission.DischargeDate Is Nothing Then
                ' check to see if facility REQUIRES the location to be entered.
                If CBool(NNMConfig.NNMConfigItem("Location1Required")) Then
                    If Not Me.Validate_FieldIsRequired("CurrentLocation1ID", NNMConfig.NNMConfigItem("Location1Label")) Then
                        Return False
                    End If
                End If

                If CBool(NNMConfig.NNMConfigItem("Location2Required")) Then
                    If Not Me.Validate_FieldIsRequired("CurrentLocation2ID", NNMConfig.NNMConfigItem("Location2Label")) Then
                        Return False
                    End If
                End If
            End If

            ' validate the actual locations if entered...
            If Not Me.Validate_FieldCodeIsActive("CurrentLocation1ID", "Locations1", "Location1ID", "Description", NNMConfig.NNMConfigItem("Location1Label"), "") Then
                Return False
            End If
            If Not Me.Validate_FieldCodeIsActive("CurrentLocation2ID", "Locations2", "Location2ID", "Description", NNMConfig.NNMConfigItem("Location2Label"), "") Then
                Return False
            End If

            ' Every check has passed, so the entry may be committed.
            Return True
        End If
    End Function

    Public Overrides Function ValidateEntryForDelete() As Boolean
        Dim PInf As NNMInfant = Me.Infant

        If Not MyBase.ValidateEntryForDelete() Then Return False

        If Not Me._SkipLastLocHistCheck Then
            ' Fill orders rows by DataDate then DataTime, so the last row in the backing table is
            ' the latest transfer. A record can be deleted only if its date and time equal that
            ' row's.
            Dim DrLast As DataRow = Me.DrEntry.Table.Rows(Me.DrEntry.Table.Rows.Count - 1)
            Dim LastLocHistDate As Date = GenericADO.DbDateTimeCombine(DrLast("DataDate"), DrLast("DataTime"))
            If Me.DataDateTime <> LastLocHistDate Then
                Me.SetError("Only the most recent location history record can be deleted and only if the patient has not been discharged.")
                Err.FieldName = "DataDateTime"
                Return False
            End If
        End If

        ' This discharge check uses WorkingAdmission, so that property must be set whenever
        ' SkipDischargeCheck is False.
        If Not Me._SkipDischargeCheck AndAlso Me.WorkingAdmission.IsDischarged Then
            Me.SetError("Infant has been discharged for this service stay. Location history changes not allowed.")
            Err.FieldName = "DataDateTime"
            Return False
        End If

        ' This guard is active only when SkipOnlyLocHistCheck has been set to False. It then
        ' blocks deleting the sole row while either location is configured as required.
        If Not Me._SkipOnlyLocHistCheck AndAlso
            (CBool(NNMConfig.NNMConfigItem("location1required")) Or CBool(NNMConfig.NNMConfigItem("location2required"))) _
            AndAlso Me.DrEntry.Table.Rows.Count = 1 Then
                Me.SetError("You cannot delete the only location history record.")
                Err.FieldName = "DataDateTime"
                Return False
        End If

        Return True
    End Function

    Default Public Overrides Property Field(ByVal FieldName As String) As Object
        Get
            Return MyBase.Field(FieldName)
        End Get
        Set(ByVal value As Object)
            ' Field names are matched case-insensitively by lowering them first. Only the two
            ' location ID fields are normalized, and every other field is stored unchanged.
            Select Case FieldName.ToLower
                Case "currentlocation1id", "currentlocation2id"
                    ' if there is a location field that is saved as an empty string,
                    ' it will break the FK constraint...
                    If IsDBNull(value) OrElse (TypeOf value Is String AndAlso CStr(value) = String.Empty) Then
                        ' Both DBNull and the empty string end up as DBNull.
                        MyBase.Field(FieldName) = DBNull.Value
                    Else
                        MyBase.Field(FieldName) = value
                    End If
                Case Else
                    MyBase.Field(FieldName) = value
            End Select
        End Set
    End Property

End Class

''' <summary>
''' Holds the location history of one admission as a set of mdlLocationsHistory models.
''' </summary>
Public Class mstLocationsHistorys : Inherits mstPTDataBase

    ''' <summary>
    ''' Fill reads AdmitID from this admission, and the constructor takes the infant from it.
    ''' </summary>
    Public ReadOnly Admission As AdmissionData
    Public Sub New(ByVal Admission As AdmissionData)
        ' Uses the shared connection and the current user's medical staff ID. Admission is
        ' assigned before Fill runs because Fill reads Admission.AdmitID.
        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Admission.Infant)
        Me.Admission = Admission
        Me.Fill()
    End Sub

    Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
        ' Each loaded row is wrapped in its own model. WorkingAdmission is not set here.
        Return New mdlLocationsHistory(Me.Connection, Me.ApplicationDB, Me.UserID, Me.Infant, Me.DataAdapter, Dr)
    End Function

    ''' <summary>
    ''' The ascending order by DataDate, then DataTime, is required by both LocationsAsOf and the
    ''' newest-row rule in ValidateEntryForDelete.
    ''' </summary>
    Public Overrides Sub Fill()
        Dim SB As New StringBuilder
        SB.AppendLine(" SELECT * ")
        SB.AppendLine(" FROM   LocationsHistory ")
        SB.AppendLine(" WHERE  OrgID = " & GenericADO.SQLStr(Me.Infant.OrgID))
        SB.AppendLine("        AND PatientID = " & Me.Infant.PatientID)
        SB.AppendLine("        AND AdmitID = " & Me.Admission.AdmitID)
        SB.AppendLine(" ORDER  BY DataDate, ")
        SB.AppendLine("           DataTime ")

        Me.SelectQuery = SB.ToString()
        MyBase.Fill()
    End Sub

    ''' <summary>
    ''' Returns the earliest transfer, or Nothing when the set is empty.
    ''' </summary>
    Public ReadOnly Property FirstLocationsHistory() As mdlLocationsHistory
        Get
            If Me.Count > 0 Then
                Return Me.Item(0)
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the last transfer at or before AsOfDate. With rows at 08:00, 12:00 and 18:00 and an
    ''' AsOfDate of 13:00, row 0 qualifies but so does the 12:00 row after it, so the scan
    ''' continues. Row 1 then qualifies while the 18:00 row does not, so row 1 is returned. An
    ''' AsOfDate of 07:00 returns Nothing. A row with no date or time throws an exception.
    ''' </summary>
    Default Public ReadOnly Property LocationsAsOf(ByVal AsOfDate As System.DateTime) As mdlLocationsHistory
        Get
            If Me.Count = 0 Then Return Nothing

            Dim i As Integer

            For i = 0 To Me.Count - 1
                Dim testDR As mdlLocationsHistory = Me.Item(i)
                If Not testDR.DataDateTime Is Nothing Then
                    If testDR.DataDateTime <= AsOfDate Then
                        'If the next row's date is later, go ahead and exit
                        '   Otherwise, the last one qualifies.
                        If i + 1 = Me.Count Then
                            Return testDR
                        Else
                            Dim LHItemNext As mdlLocationsHistory = Me.Item(i + 1)
                            If Not LHItemNext.DataDateTime Is Nothing Then
                                If LHItemNext.DataDateTime <= AsOfDate Then
                                    'Keep going
                                Else
                                    Return testDR
                                End If
                            Else
                                Throw New Exception("Location History does not have a valid date and time." & _
                                " LocationsHistoryID: " & LHItemNext.FieldInt("LocationsHistoryID"))
                            End If
                        End If
                    ElseIf i = 0 Then
                        ' AsOfDate is before the first transfer, so no location was in effect.
                        Return Nothing
                    Else
                        ' In ascending order, a later row that is after AsOfDate would have been
                        ' returned by the previous iteration. Reaching this line therefore means
                        ' the rows are out of order.
                        Throw New System.InvalidOperationException("The location history modelset was not in an" & _
                                " expected order of DataDate and DataTime (ASC).")
                    End If
                Else
                    Throw New Exception("Location History does not have a valid date and time." & _
                        " LocationsHistoryID: " & testDR.FieldInt("LocationsHistoryID"))
                End If
            Next

            Return Nothing
        End Get
    End Property

End Class

End Namespace
