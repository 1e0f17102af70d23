' Represents one infant weight/vitals row and the list that loads those rows for the infant's
' active admission. mdlNNMVitals rewrites DataTime strings into the ISO time format on assignment.
' Its constructor marks stored rows that fall exactly on the birth or admission date/time, and
' those flags later decide the AdmitID and whether events are raised. Commit points the infant's
' ActiveAdmission at the admission covering the row while the base save, the weight/age events and
' the flowsheet refresh run inside one transaction, and restores it on every exit path.
' mstNNMVitals builds the select query and wraps each DataRow as an mdlNNMVitals.
Namespace NNM

''' <summary>
''' The NNM version of the PTVitals module. 
''' </summary>
Public Class mdlNNMVitals
    Inherits mdlPTDataBase


#Region " Public Variables  "

    ''' <summary>
    ''' Set only by the constructor for rows already stored. A row can be both birth and admit
    ''' vitals when the infant is admitted at the birth date/time.
    ''' </summary>
    Public Property IsBirthVitals As Boolean = False
    Public Property IsAdmitVitals As Boolean = False
    ''' <summary>
    ''' These three flags let callers bypass the matching checks in ValidateEntryForCommit and
    ''' ValidateEntryForDelete.
    ''' </summary>
    Public Property Validate_SkipDuplicateCheck As Boolean = False
    Public Property Validate_SkipAdmitDateCheck As Boolean = False
    Public Property Validate_SkipDeleteDateCheck As Boolean = False

#End Region

#Region " Overriden Indexer  "

    ''' <summary>
    ''' Override the base indexer to automatically convert 
    ''' DataTime to an ISO formatted time string.
    ''' </summary>
    Default Public Overrides Property Field(ByVal FieldName As String) As Object
        Get
            Return MyBase.Field(FieldName)
        End Get
        Set(ByVal value As Object)
            '--- Convert the Model field back to the data table fields.
            Select Case FieldName.ToLower
                ' Only strings that Date.TryParse accepts are reformatted, so a value like "2:05
                ' PM" is stored in the same ISO time format as other rows. Unparsable strings and
                ' non-string values are passed through unchanged.
                Case "datatime"
                    Dim obj = value
                    If TypeOf obj Is String Then
                        Dim Dt As Date
                        Dim bGotIt = Date.TryParse(CType(obj, String), Dt)
                        If bGotIt Then
                            obj = Dt.ToStrISOTimeFmt
                        End If
                    End If
                    MyBase.Field(FieldName) = obj
                Case Else
                    MyBase.Field(FieldName) = value
            End Select
        End Set
    End Property

#End Region

#Region " Constructors   "

    Sub New(ByVal seed As ModelDataSeed)
        MyBase.New(seed)
        ' New rows skip this check, so both flags stay False. SetCommonValues then always looks up
        ' an admission for them, and Commit treats them as screen entries.
        If Not IsNewAndUncommited Then
            '--- Determine if this vitals entry is the birth record or an admit record.
            If Me.Infant.BirthDateTime = Me.FieldDateTime("DataDate", "DataTime") Then
                Me.IsBirthVitals = True
            End If
            ' Nothing is returned when no admission covers the row's date/time, and IsAdmitVitals
            ' then stays False.
            Dim A = CType(Me.Infant, NNMInfant).AdmissionAsOf(Me.FieldDateTime("DataDate", "DataTime"))
            If Not A Is Nothing Then
                If A.AdmitDateTime = Me.FieldDateTime("DataDate", "DataTime") Then
                    Me.IsAdmitVitals = True
                End If
            End If
        End If
    End Sub

#End Region

#Region " Overriden Methods  "


    Protected Overrides Sub SetDefaultValues()
        Me.Field("OrgID") = Me.Infant.OrgID
        Me.Field("PatientID") = Me.Infant.PatientID
    End Sub

    ''' <summary>
    ''' OrgID and PatientID are rewritten here as well as in SetDefaultValues, and the update audit
    ''' fields use the SQL Server clock rather than the local one.
    ''' </summary>
    Protected Overrides Sub SetCommonValues()
        Me.Field("OrgID") = Me.Infant.OrgID
        Me.Field("PatientID") = Me.Infant.PatientID
        '-- Set the values whenever its modified.
        Me.Field("UpdatedBy") = Me.UserID
        Me.Field("UpdatedOn") = GenericADO.SQLServerDateTime(Me.Connection)
        '--- Find the proper AdmitID and set the Model's ADmitID accordingly.
        If Me.IsBirthVitals And Not Me.IsAdmitVitals Then
            Me.Field("AdmitID") = 0
        Else
            Dim A = CType(Me.Infant, NNMInfant).AdmissionAsOf(Me.FieldDateTime("DataDate", "DataTime"))
            If Not A Is Nothing Then
                Me.Field("AdmitID") = A.AdmitID
            Else
                Throw New InvalidOperationException("Could not find a valid admission for the date/time: " & Me.FieldDateTime("DataDate", "DataTime").ToStrISODateTimeFmt)
            End If
        End If
    End Sub


    ''---------------------------------------------------------------
    ''' <summary>
    ''' Weight updates are automatically passed onto Infant.Events 
    ''' and, if the flowsheet is enabled, onto the flowsheet as well.
    ''' </summary>
    Overrides Function Commit() As Boolean
        Dim SaveActiveAdmission As AdmissionData = Nothing
        ' Captured before MyBase.Commit, so the event logic below reflects whether the row was new
        ' when Commit began.
        Dim bNew = Me.IsNewAndUncommited
        Dim bOpen As Boolean = False
        Dim Tx As IDbTransaction = Nothing
        Call TransOpenChk(bOpen, Tx)
        Try
            SaveActiveAdmission = Me.Infant.ActiveAdmission
            ' The base save and the flowsheet update read Infant.ActiveAdmission, so it is pointed
            ' at the admission covering this row. It is restored on the failure, success and
            ' exception paths.
            CType(Me.Infant, NNMInfant).ActiveAdmission = CType(Me.Infant, NNMInfant).AdmissionAsOf(Me.FieldDateTime("datadate", "datatime"))
            '---------------------------------------------------------------
            If Not MyBase.Commit Then
                CType(Me.Infant, NNMInfant).ActiveAdmission = SaveActiveAdmission
                Call TransRollbackChk(bOpen, Tx)
                Return False
            End If
            '-- Only update Infant.Events if we are commiting due to screen entry.
            If bNew And Not (Me.IsAdmitVitals Or Me.IsBirthVitals) Then
                Call Process_Event(CType(Me.Infant, NNMInfant), "weight", GenericADO.DbDateTimeCombine(Me("datadate"), Me("datatime")), "0")
                '--- If this was the day's only weight, update the Events' age as well.
                Dim sDtView As New System.Data.DataView(DataTable)
                sDtView.RowFilter = "DataDate = " & GenericADO.SQLDate(Me("datadate"), True)
                If sDtView.Count = 1 Then
                    Call Process_Event(CType(Me.Infant, NNMInfant), "age", GenericADO.DbDateTimeCombine(Me("datadate"), Me("datatime")), "0")
                End If
            End If
            '--- If the NILA flowsheet is in use filled out that part of the flowsheet for the time the weight was added.
            If GenericADO.DbBool(NNMConfig.NNMConfigItem("NursingFlowSheetEnabled")) And Me.Infant.ActiveAdmission IsNot Nothing Then
                Dim dTimeOfNilRollover As Date = GenericADO.DbTime(NNMConfig.NNMConfigItem("FlowSheetStartTime"))
                If GenericADO.DbTime(Me("datatime")) < dTimeOfNilRollover Then
                    Dim sDtView As New System.Data.DataView(DataTable)
                    ' The DataTime range is compared as strings, which depends on all rows sharing
                    ' the ISO time format that the indexer writes.
                    sDtView.RowFilter = "DataDate = " & GenericADO.SQLDate(Me("datadate"), True) & " AND DataTime >= " & GenericADO.SQLStr(Me("datatime")) & " AND DataTime < " & GenericADO.SQLStr(Format(dTimeOfNilRollover, "HH:mm:ss"))
                    If sDtView.Count = 1 Then
                        Call Update_Flowsheet_Record(Me.Connection, Me.UserID, Me.Infant, DateAdd("d", -1, Me.FieldDate("datadate")))
                    End If
                Else
                    Dim sDtView As New System.Data.DataView(DataTable)
                    ' At or after the rollover, a count of 1 means no later weight exists that
                    ' day, so the flowsheet for the row's own date is refreshed. A 09:00 weight
                    ' with a 14:00 weight already on file changes nothing.
                    sDtView.RowFilter = "DataDate = " & GenericADO.SQLDate(Me("datadate"), True) & " AND DataTime >= " & GenericADO.SQLStr(Me("datatime"))
                    If sDtView.Count = 1 Then
                        Call Update_Flowsheet_Record(Me.Connection, Me.UserID, Me.Infant, Me.FieldDate("datadate"))
                    End If
                End If
            End If
            '--- Restore the Infant's active admission
            CType(Me.Infant, NNMInfant).ActiveAdmission = SaveActiveAdmission

            ' The transaction is committed only after the event and flowsheet steps, so any
            ' exception they throw reaches the Catch and rolls back the save.
            Call TransCommitChk(bOpen, Tx)
        Catch ex As Exception
            CType(Me.Infant, NNMInfant).ActiveAdmission = SaveActiveAdmission
            Call TransRollbackChk(bOpen, Tx)
            Throw
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Cannot delete a weight that was taken on the birth or admit datetimes.
    ''' </summary>
    Overrides Function ValidateEntryForDelete() As Boolean
        If Not MyBase.ValidateEntryForDelete() Then Return False
        ' Both checks compare the exact combined date/time. The admission check uses the infant's
        ' active admission, not the admission stored on the row.
        If Not Me.Validate_SkipDeleteDateCheck Then
            If Me.FieldDateTime("DataDate", "DataTime") = Me.Infant.BirthDateTime.Value Then
                Me.SetError("Error Message", "You can not delete the weights for the birth date/time.")
                Return False
            End If
            If Me.FieldDateTime("DataDate", "DataTime") = Me.Infant.ActiveAdmission.AdmitDateTime.Value Then
                Me.SetError("Error Message", "You can not delete the weights for the admission date/time.")
                Return False
            End If
        End If
        Return True
    End Function

    Overrides Function ValidateEntryForCommit() As Boolean
        If Not MyBase.ValidateEntryForCommit() Then Return False
        If Not Me.Validate_FieldIsRequired("DataDate", "Weigh Date") Then Return False
        If Not Me.Validate_FieldIsRequired("DataTime", "Weigh Time") Then Return False
        If Not Me.Validate_FieldIsRequired("Weight", "Weight") Then Return False
        If Not Me.Validate_FieldIsRequired("WorkingWeight", "Working Weight") Then Return False
        '------------------------------------------------------------------------------
        '--   If Date/Time is in the future it is an and error condition.
        If GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime")) > GenericADO.SQLServerDateTime(Me.Connection) Then
            Me.SetError("Error Message", "Date/Time cannot be in the future.", "DataDate")
            Return False
        End If
        '------------------------------------------------------------------------------
        '--   If Date/Time is prior to the birth Date/Time then it is an and error condition.
        If GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime")) < Me.Infant.BirthDateTime Then
            Me.SetError("Error Message", "Date/Time cannot be prior to the birth date/time, which is: " & CType(Me.Infant.BirthDateTime, Date).ToStrISODateTimeFmt & ".", "DataDate")
            Return False
        End If
        '----------------------------------------------------------------------------------
        '--- There can only be one weight per date/time.
        If Not Me.Validate_SkipDuplicateCheck Then
            ' Uniqueness covers OrgID, PatientID, DataDate and DataTime together, which allows one
            ' weight per exact date/time per patient.
            If Not Me.Validate_FieldsAreUnique("An entry already exists for this date and time.", "OrgID", "PatientID", "DataDate", "DataTime") Then Return False
        End If
        '-----------------------------------------
        '--- Check the admission datetime
        If Not Me.Validate_SkipAdmitDateCheck Then
            Dim Admit As AdmissionData
            ' A stored AdmitID selects that specific admission. Rows without one, such as new rows
            ' before SetCommonValues runs, are checked against the active admission.
            If Me.FieldDouble("AdmitID") > 0 Then
                '--- If this vitals entry has an AdmitID update, then make sure the changes are consistant.
                Admit = CType(Me.Infant, NNMInfant).Admissions.AdmissionById(Me.FieldDouble("AdmitID"))
            Else
                Admit = CType(Me.Infant.ActiveAdmission, AdmissionData)
            End If
            ' A weight taken exactly at the admit time is owned by the admission record, and
            ' earlier times fall outside this admission.
            If Me.FieldDateTime("DataDate", "DataTime") = Admit.AdmitDateTime.Value Then
                Me.SetError("Error Message", "The Admission screen must be used to update weights on the admission date/time.")
                Return False
            End If
            If Me.FieldDateTime("DataDate", "DataTime") < Admit.AdmitDateTime.Value Then
                Me.SetError("Error Message", "Date/Time cannot be prior to the admit date/time, which is: " & CType(Admit.AdmitDateTime, Date).ToStrISODateTimeFmt & ".", "DataDate")
                Return False
            End If
        End If

        '-- Return Sucess
        Return True
    End Function

#End Region

End Class

''' <summary>
''' Spacial subclass to handle Vitals display.
''' </summary>
Public Class mstNNMVitals
    Inherits mstPTDataBase

    ''' <summary>
    ''' Rows are limited to the infant's active admission and ordered by the combined DataDate +
    ''' DataTime, so an infant with no active admission cannot build this query.
    ''' </summary>
    Public Sub New(ByVal Infant As IInfant)
        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)
        Dim T As New Text.StringBuilder()
        T.AppendLine(" SELECT * ")
        T.AppendLine(" FROM Vitals ")
        T.AppendLine(" WHERE  OrgID = " & GenericADO.SQLStr(Me.Infant.OrgID))
        T.AppendLine("        AND PatientID = " & GenericADO.SQLInt(Me.Infant.PatientID))
        T.AppendLine("        AND AdmitID = " & GenericADO.SQLInt(Me.Infant.ActiveAdmission.AdmitID))
        T.AppendLine(" ORDER  BY DataDate + DataTime")
        Me.SelectQuery = T.ToString
    End Sub

    ''' <summary>
    ''' Each row shares this list's DataAdapter, so saving an entry goes through the same adapter
    ''' that loaded it.
    ''' </summary>
    Protected Overrides Function MakeEntry(ByVal Dr As DataRow) As mdlBase
        Return New mdlNNMVitals(New ModelDataSeed(Me.Infant, Me.DataAdapter, Dr))
    End Function

End Class

End Namespace
