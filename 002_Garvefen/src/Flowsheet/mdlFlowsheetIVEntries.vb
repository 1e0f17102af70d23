Imports System.Data.Common

Namespace Flowsheet
''' <summary>
''' Entry on an IV flowsheet that belongs to one IV (myIV). After each commit it recalculates
''' AmtInfusedLastHr for every reading of that IV. It rejects readings whose amount on pump runs
''' backwards against the readings around them.
''' </summary>
Public Class mdlFlowsheetIVEntries : Inherits mdlFlowsheet

    ''' <summary>
    ''' Parent IV. It is read during validation and commit, so it must be set before either runs.
    ''' </summary>
    Private _myIV As mdlFlowsheetIVs
    Public Property myIV As mdlFlowsheetIVs
        Get
            Return _myIV
        End Get
        Set(value As mdlFlowsheetIVs)
            _myIV = value
        End Set
    End Property

    ''' <summary>
    ''' The parent IV is fixed at construction. NrsIVsID is taken from it when validating and
    ''' committing.
    ''' </summary>
    Friend Sub New(ByVal UserID As String, ByVal Infant As IInfant, ByVal Da As DbDataAdapter, ByVal DrEntry As DataRow, ByVal gd As mdlGridDefinition, ByVal newIV As mdlFlowsheetIVs)
        MyBase.New(UserID, Infant, Da, DrEntry, gd)
        Me.myIV = newIV
    End Sub

    '---------------------------------------------------------------------------
    ' Procedure: CommitEntryToDB  (New)
    ' Purpose:   Override of standard commit entry to DB. Doesn't change anything
    '            except it catches SQL deadlock errors (and any changes
    '            to be made in future to correct for race condition issues).
    '---------------------------------------------------------------------------
    Protected Overrides Function CommitEntryToDB() As Boolean
        Try
            Return MyBase.CommitEntryToDB()

        Catch pException As SqlClient.SqlException
            ' SQL Server error 1205 means this session was chosen as the deadlock victim. Here the
            ' commit returns False with a user error instead of throwing.
            Select Case pException.Number
                Case 1205
                    ' represents deadlock error, with us no doubt being the race condition setter
                    Me.SetError("Concurrency Error", "While you were editing information, another user changed the same data. Your data cannot be saved, since this would cause the other user's changes to be lost." & vbCrLf & vbCrLf & _
                        "You may need to re-enter your changes.", "", True)

                    Return False
                Case Else
                    ' Any other SQL error is rethrown unchanged to the caller.
                    Throw
            End Select
        End Try
    End Function

    '---------------------------------------------------------------------------
    ' Procedure: CommitEntryWithManualID  (New)
    ' Purpose:   Override of standard commit entry to DB. Doesn't change anything
    '            except it catches SQL deadlock errors (and any changes
    '            to be made in future to correct for race condition issues).
    ' Inputs:    IDColumnName
    '---------------------------------------------------------------------------
    Protected Overrides Function CommitEntryWithManualID(ByVal IDColumnName As String) As Boolean
        Try
            ' Same deadlock handling as CommitEntryToDB, for commits that supply their own ID
            ' column.
            Return MyBase.CommitEntryWithManualID(IDColumnName)

        Catch pException As SqlClient.SqlException
            Select Case pException.Number
                Case 1205
                    ' represents deadlock error, with us no doubt being the race condition setter
                    Me.SetError("Concurrency Error", "While you were editing information, another user changed the same data. Your data cannot be saved, since this would cause the other user's changes to be lost." & vbCrLf & vbCrLf & _
                        "You may need to re-enter your changes.", "", True)

                    Return False
                Case Else
                    Throw
            End Select
        End Try
    End Function

    Public Overrides Function PerformFlowsheetSpecificPreCommitActions() As Boolean
        If Not MyBase.PerformFlowsheetSpecificPreCommitActions Then Return False 'if there is a problem just return false

        ' Copied again at commit so the saved row always points to the parent IV, even if myIV was
        ' swapped after validation.
        Me.FieldInt("NrsIVsID") = Me.myIV.FieldInt("NrsIVsID")

        Return True
    End Function

    Public Overrides Function PerformFlowsheetSpecificPostCommitActions() As Boolean
        If Not MyBase.PerformFlowsheetSpecificPostCommitActions Then Return False 'if there is a problem just return false

        Dim trancurr As System.Data.IDbTransaction = Nothing

        ' Reading and rewriting the sibling entries must share the commit's transaction. Otherwise
        ' the rows just saved would not be seen, and the updates would not roll back with them.
        trancurr = GenericADO.CnGetTransaction(Me.Connection)

        ' Without a transaction there is nothing to enlist the recalculation in, so this throws
        ' rather than writing outside the commit.
        If trancurr Is Nothing Then
            Throw New Exception("PerformFlowsheetSpecificCommitActions is designed to be called from within the Commit Transaction.  It was just reached outside of a transaction.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
        End If

        '----------------------GET DATASET---------------------------------
        Dim strSQL_Temp As String = "SELECT * FROM NrsIVEntries WHERE OrgID = " & GenericADO.SQLStr(Me.FieldStr("OrgID")) & _
                                    " AND NrsIVsID = " & Me.FieldInt("NrsIVsID") & _
                                    " AND Revised = 0 AND AmtOnPump IS NOT NULL"
        ' The running difference only holds in time order, so the sort must stay.
        strSQL_Temp = strSQL_Temp & " ORDER BY DataDate, DataTime"

        Dim dblReferenceAmt As Double = 0.0
        ' Without a continued-from IV, the reference stays 0 and the first reading counts its
        ' whole amount on pump.
        If Me.myIV.FieldStr("ContinuedFromID") <> "" Then     'work out the first entry for today

            ' Looks only at the IV with that user-assigned ID started during the previous
            ' flowsheet day. It takes its latest non-revised reading that has an amount.
            Dim strSQL_Yesterday As String = "SELECT TOP 1 AmtOnPump, PumpZeroed FROM NrsIVEntries LEFT OUTER JOIN NrsIVs ON NrsIVEntries.NrsIVsID = NrsIVs.NrsIVsID " & _
                    " and NrsIVs.OrgID = NrsIVEntries.OrgID and NrsIVs.patientid = NrsIVEntries.patientid " & _
                    "where nrsivs.IVIDUserAssigned = " & GenericADO.SQLStr(Me.myIV.FieldStr("ContinuedFromID")) & _
                    " AND NrsIVs.Revised=0 and nrsivs.orgid = " & GenericADO.SQLStr(Me.FieldStr("OrgID")) & " and nrsivs.patientid = " & Me.FieldInt("PatientID") & _
                    " and nrsivs.startdate + nrsivs.starttime >= " & GenericADO.SQLDateTime(FlowsheetFunctions.FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(Me.FieldDate("DataDateTime")).AddDays(-1), True) & _
                    " and nrsivs.startdate + nrsivs.starttime < " & GenericADO.SQLDateTime(FlowsheetFunctions.FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(Me.FieldDate("DataDateTime")), True) & _
                    " and nrsivs.revised = 0 and nrsiventries.revised = 0  and nrsiventries.amtonpump is not null order by datadate + datatime desc"

            Dim dtYesterday As DataTable = Nothing
            ICLADO.CreateAndFillDt(strSQL_Yesterday, dtYesterday, trancurr) 'used to have a 7 day look back restriction

            ' If yesterday had no reading with an amount, the reference stays 0.
            If dtYesterday.Rows.Count > 0 Then
                'if yesterday's pump was zero then the volume infused today is the amt on pump started with
                'otherwise it is the yesterday is (last amt on pump yesterday)
                If GenericADO.DbBool(dtYesterday.Rows(0)("PumpZeroed")) Then
                    ' Yesterday's pump was zeroed, so today's first reading counts in full.
                    dblReferenceAmt = 0
                Else
                    dblReferenceAmt = GenericADO.DbDbl(dtYesterday.Rows(0)("AmtOnPump"))
                End If
            End If
        End If

        Dim dtFlowsheetLines As DataTable = Nothing
        Dim daFlowsheetLines As DbDataAdapter = Nothing
        ' The adapter is built with update commands so the recalculated rows can be written back
        ' in the same transaction.
        ICLADO.CreateDaAndFillDs(daFlowsheetLines, strSQL_Temp, GenericADO.DaCommands.dacUpdate, True, dtFlowsheetLines, trancurr, False)

        '----------------------Perform Calculations-------------------------
        Dim NeedToSave As Boolean = False
        Dim dblBloodSinceStart, dblBloodLastHr As Double
        dblBloodSinceStart = 0.0
        dblBloodLastHr = 0.0
        For intRow As Integer = 0 To dtFlowsheetLines.Rows.Count - 1
            Dim drFlow As DataRow = dtFlowsheetLines.Rows(intRow)
            ' Volume since the previous reading. Example: reference 12.5, AmtOnPump 20 gives 7.5.
            ' The result is rounded to 3 decimals, half away from zero.
            dblBloodLastHr = Math.Round(GenericADO.DbDbl(drFlow("AmtOnPump")) - dblReferenceAmt, 3, MidpointRounding.AwayFromZero)
            ' Only changed rows are written, and Update is skipped when nothing changed.
            If dblBloodLastHr <> GenericADO.DbDbl(drFlow("AmtInfusedLastHr")) Then
                dtFlowsheetLines.AsEnumerable().ElementAtOrDefault(intRow)("AmtInfusedLastHr") = dblBloodLastHr
                NeedToSave = True
            End If

            ' The reference moves on only after this row's volume is worked out. A zeroed pump
            ' makes the next reading count from 0 (reference 30 zeroed, next reading 4 gives 4,
            ' not -26).
            dblReferenceAmt = GenericADO.DbDbl(drFlow("AmtOnPump"))
            If GenericADO.DbBool(drFlow("PumpZeroed")) Then dblReferenceAmt = 0
            If Not GenericADO.DbBool(dtFlowsheetLines.AsEnumerable().ElementAtOrDefault(intRow)("Revised")) Then
                dblBloodSinceStart = dblBloodSinceStart + GenericADO.DbDbl(drFlow("AmtInfusedLastHr"))
            End If
        Next
        ' Writes back only AmtInfusedLastHr, which is the only column changed in the loop.
        If NeedToSave Then daFlowsheetLines.Update(dtFlowsheetLines)

        Return True
    End Function

    Public Overrides Function ValidateEntryForCommit() As Boolean

        ' Setup foreign keys
        Me.FieldInt("NrsIVsID") = Me.myIV.FieldInt("NrsIVsID")

        If Not MyBase.ValidateEntryForCommit Then Return False 'base class validation

        ' The entry must fall inside the IV's period. The stop bound applies only once a stop time
        ' is filled in.
        If Me.FieldDate("DataDateTime") < GenericADO.DbDateTimeCombine(Me.myIV.FieldDate("StartDate"), Me.myIV.FieldDate("StartTime")) Then
            Me.SetError("An IV entry cannot be earlier than the start time of the IV.")
            Return False
        ElseIf Not Me.myIV.FieldIsNullOrEmpty("StopTime") AndAlso _
              Me.FieldDate("DataDateTime") > GenericADO.DbDateTimeCombine(Me.myIV.FieldDate("StopDate"), Me.myIV.FieldDate("StopTime")) Then
            Me.SetError("An IV entry cannot be later than the end time of the IV.")
            Return False
        ElseIf Not CheckBeforeAndAfter(Me) Then
            Return False

        ElseIf (Not mdlBeingRevised Is Nothing AndAlso mdlBeingRevised.FieldDate("DataDateTime") <> Me.FieldDate("DataDateTime")) AndAlso Not CheckBeforeAndAfterForTimeChange(mdlBeingRevised) Then
            Return False

        ElseIf GenericADO.DbBool(ICLADO.ExecScalar("SELECT Revised FROM NrsIVs WHERE NrsIVsID = " & Me.FieldInt("NrsIVsID"), Nothing, False)) Then
            Me.SetError("Someone else has modified the IV that this entry belongs to.")
            Return False
        Else
            Return True
        End If

    End Function


    ''' <summary>
    ''' Checks this entry against the nearest non-revised reading with an amount before and after
    ''' its time on the same IV. With none before, it falls back to yesterday's IV that this one
    ''' continues. With none after, it uses tomorrow's continuation.
    ''' </summary>
    Private Function CheckBeforeAndAfter(ByVal mdl As mdlFlowsheetIVEntries) As Boolean

        'check if this entry is not later than an entry for the same line today and check that the amtonpump is the same as the
        'last amt on pump if the pump was zeroed and there is a new amt on pump otherwise the amt on pump cannot have jumped up
        Dim str As String
        str = "select top 1 amtonpump,pumpzeroed from nrsiventries where NrsIVsID = " & GenericADO.SQLInt(mdl.myIV.FieldInt("NrsIVsID")) & _
                                " and orgid = " & GenericADO.SQLStr(mdl.Infant.OrgID) & _
                                " and patientid = " & mdl.Infant.PatientID & _
                          " and nrsiventries.revised = 0  and amtonpump is not null  and datadate + datatime < " & GenericADO.SQLDateTime(mdl.FieldDate("DataDateTime"), True) & _
                          " order by datadate + datatime DESC"

        Dim dt As New DataTable
        ICLADO.CreateAndFillDt(str, dt, Nothing)

        If dt.Rows.Count > 0 Then
            Dim dr As DataRow = dt.Rows(0)

            ' A reading may not be lower than the previous one unless the previous one zeroed the
            ' pump. Example: previous 15 not zeroed and this 10 is rejected.
            If Not mdl.FieldIsNull("AmtOnPump") AndAlso _
                                                   mdl.FieldDouble("AmtOnPump") < GenericADO.DbDbl(dr("AmtOnPump")) AndAlso _
                                                   Not GenericADO.DbBool(dr("PumpZeroed")) Then

                Me.SetError("The amount on pump cannot be less than the previous amount on pump unless the pump was zeroed on the previous entry.")
                Return False
            End If

            ' When the previous reading had an amount, zeroing the pump on this entry needs an
            ' amount here too. Otherwise the next reading would have nothing to be measured
            ' against.
            If mdl.FieldIsNull("AmtOnPump") AndAlso mdl.FieldBool("PumpZeroed") AndAlso Not (IsDBNull(dr("AmtOnPump"))) Then

                Me.SetError("Since there is a prior entry with an amount on pump (for today or yesterday), you must enter an amount on pump on this entry if you wish to zero the pump on this entry.")
                Return False
            End If
        Else
            ' No earlier reading on this IV. A continued IV then needs an amount on the first
            ' reading, so today's volume can be measured from yesterday.
            If mdl.myIV.FieldStr("ContinuedFromID") <> "" Then
                If mdl.FieldIsNull("AmtOnPump") Then
                    'there is no earlier entry for today and the transfusion is from an earlier day so the first entry for today should always
                    'have an amt on pump value unless you delete the amt on pump value.  At that time we do not delete these first entries as they
                    'should have the minimum amt on pump value for the day (see bsGrid_CellChange).
                    Me.SetError("This IV is continued from yesterday so the first entry for today must contain an amount on pump.")
                    Return False
                Else
                    Dim dblReferenceAmt As Double = 0.0
                    Dim strSQL_Yesterday As String = "SELECT TOP 1 AmtOnPump, PumpZeroed FROM NrsIVEntries LEFT OUTER JOIN NrsIVs ON NrsIVEntries.NrsIVsID = NrsIVs.NrsIVsID " & _
                    " and NrsIVs.OrgID = NrsIVEntries.OrgID and NrsIVs.patientid = NrsIVEntries.patientid " & _
                    "where nrsivs.IVIDUserAssigned = " & GenericADO.SQLStr(mdl.myIV.FieldStr("ContinuedFromID")) & _
                    " AND NrsIVs.Revised=0 and nrsivs.orgid = " & GenericADO.SQLStr(mdl.FieldStr("OrgID")) & " and nrsivs.patientid = " & mdl.FieldInt("PatientID") & _
                    " and nrsivs.startdate + nrsivs.starttime >= " & GenericADO.SQLDateTime(FlowsheetFunctions.FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(mdl.FieldDate("DataDateTime")).AddDays(-1), True) & _
                    " and nrsivs.startdate + nrsivs.starttime < " & GenericADO.SQLDateTime(FlowsheetFunctions.FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(mdl.FieldDate("DataDateTime")), True) & _
                    " and nrsivs.revised = 0 and nrsiventries.revised = 0  and nrsiventries.amtonpump is not null order by datadate + datatime desc"
                    Dim dtYesterday As DataTable = Nothing
                    ICLADO.CreateAndFillDt(strSQL_Yesterday, dtYesterday, Nothing) 'used to have a 7 day look back restriction

                    ' With no reading found yesterday, any first amount is accepted.
                    If dtYesterday.Rows.Count > 0 Then
                        'if yesterday's pump was zero then the volume infused today is the amt on pump started with
                        'otherwise it is the yesterday is (last amt on pump yesterday)
                        If GenericADO.DbBool(dtYesterday.Rows(0)("PumpZeroed")) Then
                            dblReferenceAmt = 0
                        Else

                            dblReferenceAmt = GenericADO.DbDbl(dtYesterday.Rows(0)("AmtOnPump"))
                            ' Yesterday's last reading did not zero the pump, so today's first
                            ' reading must be at least that amount. Example: yesterday 40 and
                            ' today 35 is rejected.
                            If Not mdl.FieldIsNull("AmtOnPump") AndAlso mdl.FieldDouble("AmtOnPump") < dblReferenceAmt Then
                                Me.SetError("This IV is continued from yesterday, and the amount on pump at the beginning of today cannot be less than the amount on pump at the end of yesterday (" & dblReferenceAmt & ") unless the pump was zeroed.")
                                Return False
                            End If
                        End If
                    End If

                End If
            End If
        End If

        'check if this entry is not after the next entry for the same IV (today or tomorrow) so the amt on pump is less than the next amt on pump

        Dim dt2 As DataTable
        Dim strSQL_TodayOrTomorrow As String = "select top 1 amtonpump,pumpzeroed from nrsiventries where NrsIVsID = " & GenericADO.SQLInt(mdl.myIV.FieldInt("NrsIVsID")) & _
                                " and orgid = " & GenericADO.SQLStr(mdl.Infant.OrgID) & _
                                " and patientid = " & mdl.Infant.PatientID & _
                                " and nrsiventries.revised = 0  and amtonpump is not null  and datadate + datatime > " & GenericADO.SQLDateTime(mdl.FieldDate("DataDateTime"), True) & _
                                " order by datadate + datatime "

        dt2 = New DataTable
        ICLADO.CreateAndFillDt(strSQL_TodayOrTomorrow, dt2, Nothing)

        If dt2.Rows.Count > 0 Then
            ' Passes when this entry has no amount, zeroes the pump, or is at most the next
            ' reading's amount.
            If Not (mdl.FieldIsNull("AmtOnPump") OrElse mdl.FieldBool("PumpZeroed") OrElse mdl.FieldDouble("AmtOnPump") <= GenericADO.DbDbl(dt2.Rows(0)("AmtOnPump"))) Then
                Me.SetError("The amount on pump cannot be more than the subsequent amount on pump.")
                Return False
            End If
        Else
            'check if this entry is not greater than the first entry of the next transfusion (Tomorrow)
            Dim dblAmtOnPumpTomorrow As Double = 0.0
            ' Looks for an IV whose continuedfromid is this IV's user-assigned ID, started during
            ' the next flowsheet day.
            Dim strSQL_Tomorrow As String = "SELECT TOP 1 AmtOnPump, PumpZeroed FROM NrsIVEntries LEFT OUTER JOIN NrsIVs ON NrsIVEntries.NrsIVsID = NrsIVs.NrsIVsID " & _
                    " and NrsIVs.OrgID = NrsIVEntries.OrgID and NrsIVs.patientid = NrsIVEntries.patientid " & _
                    "where nrsivs.continuedfromid = " & GenericADO.SQLStr(mdl.myIV.FieldStr("IVIDUserAssigned")) & _
                    " AND NrsIVs.Revised=0 and nrsivs.orgid = " & GenericADO.SQLStr(mdl.FieldStr("OrgID")) & " and nrsivs.patientid = " & mdl.FieldInt("PatientID") & _
                    " and nrsivs.startdate + nrsivs.starttime >= " & GenericADO.SQLDateTime(FlowsheetFunctions.FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(mdl.FieldDate("DataDateTime")).AddDays(1), True) & _
                    " and nrsivs.startdate + nrsivs.starttime < " & GenericADO.SQLDateTime(FlowsheetFunctions.FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(mdl.FieldDate("DataDateTime")).AddDays(2), True) & _
                    " and nrsivs.revised = 0 and nrsiventries.revised = 0  and nrsiventries.amtonpump is not null order by datadate + datatime"


            Dim dtTomorrow As DataTable = Nothing
            ICLADO.CreateAndFillDt(strSQL_Tomorrow, dtTomorrow, Nothing)


            If dtTomorrow.Rows.Count > 0 Then
                dblAmtOnPumpTomorrow = GenericADO.DbDbl(dtTomorrow.Rows(0)("AmtOnPump"))
                ' This reading may not be above tomorrow's amount unless this entry zeroes the
                ' pump.
                If Not mdl.FieldIsNull("AmtOnPump") AndAlso mdl.FieldDouble("AmtOnPump") > dblAmtOnPumpTomorrow AndAlso Not mdl.FieldBool("PumpZeroed") Then
                    Me.SetError("This IV is continued tomorrow, and the amount on pump cannot be more than the amount on pump tomorrow morning (" & dblAmtOnPumpTomorrow & ").")
                    Return False
                Else
                    ' The check still passes here. The user is only warned that tomorrow's totals
                    ' will not be recalculated until its first entry is revised and saved.
                    modMsgBox.MsgBox("There is an IV on the next day's flowsheet that is a continuation of the current IV.  Since you changed the last entry for today tomorrow's totals may be incorrect.  You will need to Revise and Save the first entry for tomorrow in order to correct these values.", MsgBoxStyle.OkOnly, "Warning")
                End If
            End If

        End If


        Return True

    End Function

    ''' <summary>
    ''' Runs when a revision moves an entry's time. It finds the non-revised readings with an amount
    ''' just before and just after the old time. If there is none before, it uses the last reading
    ''' of the IV continued from yesterday. If there is none after, it uses the IV continued into
    ''' tomorrow.
    ''' </summary>
    Private Function CheckBeforeAndAfterForTimeChange(ByVal revisedMdl As mdlFlowsheetIVEntries) As Boolean

        'check if this entry is not later than an entry for the same line today and check that the amtonpump is the same as the
        'last amt on pump if the pump was zeroed and there is a new amt on pump otherwise the amt on pump cannot have jumped up
        Dim str As String
        str = "select top 1 amtonpump,pumpzeroed, datadate + datatime as datadatetime from nrsiventries where NrsIVsID = " & GenericADO.SQLInt(revisedMdl.myIV.FieldInt("NrsIVsID")) & _
                                " and orgid = " & GenericADO.SQLStr(revisedMdl.Infant.OrgID) & _
                                " and patientid = " & revisedMdl.Infant.PatientID & _
                          " and nrsiventries.revised = 0  and amtonpump is not null  and datadate + datatime < " & GenericADO.SQLDateTime(revisedMdl.FieldDate("DataDateTime"), True) & _
                          " order by datadate + datatime DESC"

        Dim dt As New DataTable
        ICLADO.CreateAndFillDt(str, dt, Nothing)

        Dim prevRow As DataRow = Nothing

        If dt.Rows.Count > 0 Then
            prevRow = dt.Rows(0)
        ElseIf revisedMdl.myIV.FieldStr("ContinuedFromID") <> "" Then   'there is no entry for today before this one
            Dim strSQL_Yesterday As String = "SELECT TOP 1 AmtOnPump, PumpZeroed, datadate + datatime as datadatetime FROM NrsIVEntries LEFT OUTER JOIN NrsIVs ON NrsIVEntries.NrsIVsID = NrsIVs.NrsIVsID " & _
           " and NrsIVs.OrgID = NrsIVEntries.OrgID and NrsIVs.patientid = NrsIVEntries.patientid " & _
           "where nrsivs.IVIDUserAssigned = " & GenericADO.SQLStr(revisedMdl.myIV.FieldStr("ContinuedFromID")) & _
           " AND NrsIVs.Revised=0 and nrsivs.orgid = " & GenericADO.SQLStr(revisedMdl.FieldStr("OrgID")) & " and nrsivs.patientid = " & revisedMdl.FieldInt("PatientID") & _
           " and nrsivs.startdate + nrsivs.starttime >= " & GenericADO.SQLDateTime(FlowsheetFunctions.FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(revisedMdl.FieldDate("DataDateTime")).AddDays(-1), True) & _
           " and nrsivs.startdate + nrsivs.starttime < " & GenericADO.SQLDateTime(FlowsheetFunctions.FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(revisedMdl.FieldDate("DataDateTime")), True) & _
           " and nrsivs.revised = 0 and nrsiventries.revised = 0  and nrsiventries.amtonpump is not null order by datadate + datatime desc"

            Dim dtYesterday As DataTable = Nothing
            ICLADO.CreateAndFillDt(strSQL_Yesterday, dtYesterday, Nothing)

            If dtYesterday.Rows.Count > 0 Then
                prevRow = dtYesterday.Rows(0)
            End If
        End If


        'check if this entry is not after the next entry for the same IV (today or tomorrow) so the amt on pump is less than the next amt on pump

        Dim dt_Tomorrow As DataTable
        Dim strSQL_Tomorrow As String = "select top 1 amtonpump,pumpzeroed, datadate + datatime as datadatetime from nrsiventries where NrsIVsID = " & GenericADO.SQLInt(revisedMdl.myIV.FieldInt("NrsIVsID")) & _
                                " and orgid = " & GenericADO.SQLStr(revisedMdl.Infant.OrgID) & _
                                " and patientid = " & revisedMdl.Infant.PatientID & _
                          " and nrsiventries.revised = 0  and amtonpump is not null  and datadate + datatime > " & GenericADO.SQLDateTime(revisedMdl.FieldDate("DataDateTime"), True) & _
                          " order by datadate + datatime "

        dt_Tomorrow = New DataTable
        ICLADO.CreateAndFillDt(strSQL_Tomorrow, dt_Tomorrow, Nothing)

        Dim nextRow As DataRow = Nothing

        If dt_Tomorrow.Rows.Count > 0 Then
            nextRow = dt_Tomorrow.Rows(0)
        Else
            'check if this entry is not greater than the first entry of the next transfusion (Tomorrow)
            Dim strSQL_Tomorrow_Transfusion As String = "SELECT TOP 1 AmtOnPump, PumpZeroed, datadate + datatime as datadatetime FROM NrsIVEntries LEFT OUTER JOIN NrsIVs ON NrsIVEntries.NrsIVsID = NrsIVs.NrsIVsID " & _
                    " and NrsIVs.OrgID = NrsIVEntries.OrgID and NrsIVs.patientid = NrsIVEntries.patientid " & _
                    "where nrsivs.continuedfromid = " & GenericADO.SQLStr(revisedMdl.myIV.FieldStr("IVIDUserAssigned")) & _
                    " AND NrsIVs.Revised=0 and nrsivs.orgid = " & GenericADO.SQLStr(revisedMdl.FieldStr("OrgID")) & " and nrsivs.patientid = " & revisedMdl.FieldInt("PatientID") & _
                    " and nrsivs.startdate + nrsivs.starttime >= " & GenericADO.SQLDateTime(FlowsheetFunctions.FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(revisedMdl.FieldDate("DataDateTime")).AddDays(1), True) & _
                    " and nrsivs.startdate + nrsivs.starttime < " & GenericADO.SQLDateTime(FlowsheetFunctions.FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(revisedMdl.FieldDate("DataDateTime")).AddDays(2), True) & _
                    " and nrsivs.revised = 0 and nrsiventries.revised = 0  and nrsiventries.amtonpump is not null order by datadate + datatime"

            Dim dtTomorrow_Transfusion As DataTable = Nothing
            ICLADO.CreateAndFillDt(strSQL_Tomorrow_Transfusion, dtTomorrow_Transfusion, Nothing)

            If dtTomorrow_Transfusion.Rows.Count > 0 Then
                nextRow = dtTomorrow_Transfusion.Rows(0)
            End If
        End If

        ' Skipped unless both neighbours exist, since a moved first or last reading leaves no gap
        ' to check.
        If Not prevRow Is Nothing AndAlso Not nextRow Is Nothing Then
            ' FieldDate here is the new version of the entry, while prevRow and nextRow surround
            ' the old time. Moving the entry outside them makes the old neighbours adjacent, so
            ' they must still not decrease. If the new time stays between them, there is nothing
            ' more to check.
            If FieldDate("DataDateTime") < GenericADO.DbDate(prevRow("DataDateTime")) OrElse FieldDate("DataDateTime") > GenericADO.DbDate(nextRow("DataDateTime")) Then
                Dim prevAmt As Double = GenericADO.DbDbl(prevRow("AmtOnPump"))
                Dim nextAmt As Double = GenericADO.DbDbl(nextRow("AmtOnPump"))
                Dim prevPumpZeroed As Boolean = GenericADO.DbBool(prevRow("PumpZeroed"))
                Dim nextPumpZeroed As Boolean = GenericADO.DbBool(nextRow("PumpZeroed"))

                ' Example: prev 15 not zeroed and next 10 fails; prev 15 zeroed and next 10
                ' passes.
                If prevAmt > nextAmt AndAlso Not prevPumpZeroed Then
                    Me.SetError("The amount on pump cannot be less than the previous amount on pump unless the pump was zeroed on the previous entry.")
                    Return False
                End If
            Else
                Return True
            End If
        End If

        Return True

    End Function

End Class
End Namespace
