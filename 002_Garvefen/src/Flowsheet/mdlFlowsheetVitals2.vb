' Models one flowsheet entry that carries an O2 mode and O2 percentage and, when it is new, four
' companion records (Vitals 1, Assessment 1, Assessment 2, Environment), plus a master class that
' builds these entries. Each entry loads its linked InfantO2TherapyRunDetails row by NrsVitalsID
' when constructed, and a revision gets a fresh O2 record copied from the original's.
' ValidateEntryForCommit checks the O2 fields against neighbouring O2 rows in the database, sets
' O2TriggerNeedsRun, stamps the companions with this entry's date, time and audit fields and
' validates them. PerformFlowsheetSpecificPostCommitActions then runs inside the commit
' transaction and writes the O2 row, the revised entry's O2 row and each companion that has data.
Imports System.Linq
Imports CIC = Garvefen.ClinicalLibrary
Imports System.Data.Common
Imports System.Data

Namespace Flowsheet
    ''' <summary>
    ''' Flowsheet entry whose O2Mode and O2Percent fields are mirrored into a separate
    ''' InfantO2TherapyRunDetails record held in o2Record.
    ''' </summary>
    Public Class mdlFlowsheetVitals2
        Inherits mdlFlowsheet

#Region "O2"
        ''' <summary>
        ''' ValidateEntryForCommit resets this to False and sets it True only when no later O2 row
        ''' with a mode exists and this entry's mode differs from the latest earlier one.
        ''' </summary>
        Friend Property O2TriggerNeedsRun As Boolean = False
        Public Property O2GridDef As mdlGridDefinition
        ''' <summary>
        ''' Backing field for o2Record. It stays Nothing when the entry has no NrsVitalsID or no
        ''' matching O2 row exists.
        ''' </summary>
        Private _o2Detail As mdlO2Detail
        Friend Property o2Record As mdlO2Detail
            Get
                Return _o2Detail
            End Get
            Set(value As mdlO2Detail)
                _o2Detail = value
            End Set
        End Property

        ''' <summary>
        ''' Looks up the O2 row by OrgID and NrsVitalsID, where finding no row is not an error. If
        ''' NrsVitalsID is 0 or no row matches, any existing _o2Detail is left unchanged rather than
        ''' cleared.
        ''' </summary>
        Public Sub LoadO2(o2GridDef As mdlGridDefinition)
            If FieldInt("NrsVitalsID") <> 0 Then
                Dim mds = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("InfantO2TherapyRunDetails", "OrgID=" & GenericADO.SQLStr(FieldStr("OrgID")) & " AND NrsVitalsID = " & GenericADO.SQLInt(FieldInt("NrsVitalsID")), Infant)
                If mds IsNot Nothing Then _o2Detail = New mdlO2Detail(mds, o2GridDef)
            End If
        End Sub

        ''' <summary>
        ''' Creates a blank O2 record seeded for this infant. Infant must be an NNM.NNMInfant or the
        ''' CType throws.
        ''' </summary>
        Public Sub NewO2(o2GridDef As mdlGridDefinition)
            _o2Detail = New mdlO2Detail(ModelDataSeed.CreateEntrySeed(CType(Infant, NNM.NNMInfant), "InfantO2TherapyRunDetails"), o2GridDef)
        End Sub
#End Region

#Region "Vitals 1 ,Assessment 1, Assessment 2, Environment"
        ''' <summary>
        ''' These companions are validated and committed only for a new entry, never for a revision,
        ''' and ClearEntry sets all four to Nothing.
        ''' </summary>
        Friend Property EnvRecord As mdlFlowsheet
        Friend Property Assess1Record As mdlFlowsheet
        Friend Property Assess2Record As mdlFlowsheet
        Friend Property Vitals1Record As mdlFlowsheetVitals1
#End Region

        ''' <summary>
        ''' Loads the O2 detail at once, so an entry read from the database already has its o2Record
        ''' before validation or revision begins.
        ''' </summary>
        Friend Sub New(UserID As String, Infant As IInfant, Da As DbDataAdapter, DrEntry As DataRow, gd As mdlGridDefinition, o2GridDef As mdlGridDefinition)
            MyBase.New(UserID, Infant, Da, DrEntry, gd)
            Me.O2GridDef = o2GridDef
            LoadO2(O2GridDef)
        End Sub
        Public Sub New(mds As ModelDataSeed, gd As mdlGridDefinition, o2GridDef As mdlGridDefinition)
            Me.New(mds.UserID, mds.Infant, mds.Da, mds.Dr, gd, o2GridDef)
        End Sub
        ''' <summary>
        ''' Returns Nothing, rather than throwing, when no row in the grid definition's table
        ''' matches whereClause.
        ''' </summary>
        Public Shared Function GetEntry(infant As IInfant, whereClause As String, gd As mdlGridDefinition, o2GridDef As mdlGridDefinition) As mdlFlowsheetVitals2
            Dim mds As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK(gd.DBTableName, whereClause, infant)
            If mds Is Nothing Then
                Return Nothing
            Else
                Return New mdlFlowsheetVitals2(mds, gd, o2GridDef)
            End If
        End Function


        ''' <summary>
        ''' Order: base actions, then this entry's O2 row, then the revised entry's O2 row, then the
        ''' companions. Any failure copies the error and returns False. It must run inside the
        ''' commit transaction, because the invalidation statement below is executed on that
        ''' transaction.
        ''' </summary>
        Public Overrides Function PerformFlowsheetSpecificPostCommitActions() As Boolean
            If Not MyBase.PerformFlowsheetSpecificPostCommitActions() Then Return False
            Dim trans As IDbTransaction = Nothing
            trans = GenericADO.CnGetTransaction(Connection)
            If trans Is Nothing Then Throw New Exception("PerformFlowsheetSpecificCommitActions is designed to be called from within the Commit Transaction.  It was just reached outside of a transaction.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")

            ' Save the O2TherapyRunDetail with the NrsVitalsID and DataDate and DataTime.
            ' If all the data for an O2TherapyRunDetail have not been entered THEN the records will be discarded as part of
            '    the Invalidation of the fields in the Revision record.  (The validation of the record prior to the Commit will
            '    have generated a warning if O2 Therapy cannot be added or discontinued, because an earlier record already discontinued O2 or has the same mode)
            If (FieldStr("O2Mode") <> "" AndAlso Not o2Record Is Nothing) OrElse
               (String.IsNullOrEmpty(FieldStr("O2Mode")) AndAlso Not mdlBeingRevised Is Nothing AndAlso CType(mdlBeingRevised, mdlFlowsheetVitals2).o2Record IsNot Nothing) Then
                ' Reached when this entry has a mode and an O2 record, or when the mode was
                ' cleared but the entry being revised had an O2 record. invalidateO2 is executed
                ' at the end of this block only if SetRevisionInformation leaves SQL text in it.
                Dim invalidateO2 As String = ""
                If Not mdlBeingRevised Is Nothing Then
                    If CType(mdlBeingRevised, mdlFlowsheetVitals2).o2Record IsNot Nothing Then
                        ' Links the new O2 record to the revised one so its revision information
                        ' can be filled in from it.
                        o2Record.mdlBeingRevised = CType(mdlBeingRevised, mdlFlowsheetVitals2).o2Record
                        o2Record.SetRevisionInformation(invalidateO2)
                    End If
                End If
                ' Copies keys, timestamps, revision flags and audit fields from this entry so the
                ' O2 row lines up with its vitals row. The entry's O2Mode is stored as
                ' DeliveryMode.
                Me.o2Record("NrsVitalsID") = Me("NrsVitalsID")
                Me.o2Record("DataDate") = Me("DataDate")
                Me.o2Record("DataTime") = Me("DataTime")
                Me.o2Record("Revision") = Me("Revision")
                Me.o2Record("Revised") = Me("Revised")
                Me.o2Record("O2Percent") = Me("O2Percent")
                Me.o2Record("DeliveryMode") = Me("O2Mode")
                Me.o2Record("Revised") = Me("Revised")
                Me.o2Record("UpdatedBy") = Me("UpdatedBy")
                Me.o2Record("UpdatedOn") = Me("UpdatedOn")
                If Not o2Record.Commit() Then
                    SetError(o2Record.Err)
                    Return False
                End If
                ' Uses the commit transaction, so the invalidation is committed or rolled back
                ' together with the rest of the commit.
                If invalidateO2 <> "" Then ICLADO.ExecNonQuery(invalidateO2, trans, "")
            End If


            ' The revised entry's own O2 record, linked above, is committed as well. A failure
            ' stops the remaining steps.
            If Not mdlBeingRevised Is Nothing Then
                If CType(mdlBeingRevised, mdlFlowsheetVitals2).o2Record IsNot Nothing Then
                    If Not CType(mdlBeingRevised, mdlFlowsheetVitals2).o2Record.Commit() Then
                        SetError(CType(mdlBeingRevised, mdlFlowsheetVitals2).o2Record.Err)
                        Return False
                    End If
                End If
            End If

            ' Assess1Record, Assess2Record and EnvRecord are reached only when Vitals1Record is
            ' set, and they have no Nothing check of their own.
            If mdlBeingRevised Is Nothing Then
                'Only require that the other (non-O2) flowsheet records need be entered if data has been entered for at least one of their required fields.
                'Vitals1 requires one of HeartRate or Respirations
                If Not Vitals1Record Is Nothing Then
                    With Vitals1Record
                        ' AndAlso means Commit runs only when a key field has a value. For
                        ' example, if HeartRate and Respirations are both null, the record is
                        ' skipped without error.
                        If (Not .FieldIsNull("HeartRate") OrElse Not .FieldIsNull("Respirations")) AndAlso Not .Commit() Then
                            SetError(.Err)
                            Return False
                        End If
                    End With
                    'Assess1 requires one of Respiratory Color (RespColor) or Respiratory Retractions (RespRetractions)
                    With Assess1Record
                        If (Not .FieldIsNull("RespColor") OrElse Not .FieldIsNull("RespRetractions")) AndAlso Not .Commit() Then
                            SetError(.Err)
                            Return False
                        End If
                    End With
                    'Assess2 requires NeuroActivity
                    With Assess2Record
                        If Not .FieldIsNull("NeuroActivity") AndAlso Not .Commit() Then
                            SetError(.Err)
                            Return False
                        End If
                    End With
                    'Environment requires ConchaTempBed
                    With EnvRecord
                        If Not .FieldIsNull("ConchaTempBed") AndAlso Not .Commit() Then
                            SetError(.Err)
                            Return False
                        End If
                    End With
                End If
            End If

            Return True
        End Function

        ''' <summary>
        ''' Returns False with an error at the first failed rule. Field-pair rules come first, then
        ''' database checks on neighbouring O2 rows, then companion validation for a new entry.
        ''' </summary>
        Public Overrides Function ValidateEntryForCommit() As Boolean
            If Not MyBase.ValidateEntryForCommit() Then Return False

            O2TriggerNeedsRun = False
            ' A stop is either of the two mode values "Discontinued" or "DCO2". Both IIf branches
            ' are constants, so evaluating both is harmless.
            Dim o2Stopped As Boolean = CBool(IIf(FieldStr("O2Mode") = "Discontinued" Or FieldStr("O2Mode") = "DCO2", True, False))

            ' The three branches are mutually exclusive. A percent without a mode fails, a
            ' non-stop mode without a percent fails, and a stop with a percent fails. For example,
            ' O2Mode "DCO2" with O2Percent null falls through to the Else branch.
            If FieldIsNull("O2Mode") AndAlso Not FieldIsNull("O2Percent") Then
                SetError("An O2 Mode must be entered if an O2% is entered.")
                Return False
            ElseIf Not FieldIsNull("O2Mode") AndAlso Not o2Stopped AndAlso FieldIsNull("O2Percent") Then
                SetError("An O2% must be entered if an O2 Mode is entered.")
                Return False
            ElseIf o2Stopped AndAlso Not FieldIsNull("O2Percent") Then
                SetError("If O2 Therapy has been stopped then an O2% should not be entered.")
                Return False
            Else
                If o2Stopped Then
                    ' Check if the last O2 entry is also a O2 stop, if there is any record that shows O2 has been started with "On Enter" Mode
                    Dim sqlPrev As String
                    ' Finds the latest earlier non-revised O2 row with a non-blank mode for this
                    ' infant, comparing DataDate + DataTime with this entry's DataDateTime.
                    sqlPrev = "SELECT top 1 DeliveryMode FROM InfantO2TherapyRunDetails WHERE   orgid = " & GenericADO.SQLStr(Infant.OrgID) & " and patientid = " & GenericADO.SQLInt(Infant.PatientID) & " and DataDate + DataTime < " & GenericADO.SQLDateTime(FieldDate("DataDateTime"), True) & " and Revised = 0 AND DeliveryMode IS NOT NULL And DeliveryMode <> '' "
                    ' When revising, the original's own O2 row is excluded by its detail ID so it
                    ' is not counted as its own predecessor.
                    If Not mdlBeingRevised Is Nothing AndAlso Not CType(mdlBeingRevised, mdlFlowsheetVitals2).o2Record Is Nothing Then
                        sqlPrev &= " AND InfantO2TherapyRunDetailsID <> " & GenericADO.SQLInt(CType(mdlBeingRevised, mdlFlowsheetVitals2).o2Record.FieldInt("InfantO2TherapyRunDetailsID"))
                    End If
                    sqlPrev &= "  order by datadate + datatime desc"
                    Dim lastMode = GenericADO.DbStr(ICLADO.ExecScalar(sqlPrev, Nothing, False))

                    ' A stop is refused when the latest earlier mode is already a stop or is
                    ' blank, meaning no earlier running O2 row was found.
                    If lastMode = "Discontinued" OrElse lastMode = "DCO2" OrElse lastMode = "" Then
                        SetError("The database shows that the infant is not on O2 therapy at " & Me.FieldDate("DataDateTime").ToStrISODateTimeFmt() & ", so O2 cannot be discontinued.")
                        Return False
                    End If

                    ' Check if the next one is also a O2 stop.
                    Dim sql As String
                    ' Same lookup in the other direction: the earliest later non-revised row with
                    ' a mode, with the same exclusion for a revision.
                    sql = "SELECT top 1 DeliveryMode FROM InfantO2TherapyRunDetails WHERE   orgid = " & GenericADO.SQLStr(Infant.OrgID) & " and patientid = " & GenericADO.SQLInt(Infant.PatientID) & " and DataDate + DataTime > " & GenericADO.SQLDateTime(FieldDate("DataDateTime"), True) & " and Revised = 0 AND DeliveryMode IS NOT NULL And DeliveryMode <> '' "
                    If Not mdlBeingRevised Is Nothing AndAlso Not CType(mdlBeingRevised, mdlFlowsheetVitals2).o2Record Is Nothing Then
                        sql &= " AND InfantO2TherapyRunDetailsID <> " & GenericADO.SQLInt(CType(mdlBeingRevised, mdlFlowsheetVitals2).o2Record.FieldInt("InfantO2TherapyRunDetailsID"))
                    End If
                    sql &= "  order by datadate + datatime asc"
                    Dim subsequentMode = GenericADO.DbStr(ICLADO.ExecScalar(sql, Nothing, False))
                    ' Two stops in a row are refused. If nothing follows and this stop differs
                    ' from the running mode, the trigger flag is set. For example, earlier mode
                    ' "A", this "DCO2", nothing later gives True.
                    If subsequentMode = "Discontinued" OrElse subsequentMode = "DCO2" Then
                        SetError("The subsequent entry is also a Discontinue, so this one cannot be.")
                        Return False
                    ElseIf subsequentMode = "" AndAlso FieldStr("O2Mode") <> lastMode AndAlso lastMode <> "Discontinued" Then
                        ' Switch the Run to "Temp" .
                        O2TriggerNeedsRun = True
                    End If
                End If

                ' Repeats the neighbour check for any entry that has an O2 record, including
                ' stops. Rows from the revised entry are excluded here by its NrsVitalsID rather
                ' than by detail ID, and only when the revised entry had a mode.
                If Not o2Record Is Nothing Then

                    Dim andNotCurrent As String = ""
                    If Not mdlBeingRevised Is Nothing AndAlso mdlBeingRevised.FieldStr("O2Mode") <> "" Then andNotCurrent = " and NrsVitalsID <> " & mdlBeingRevised.FieldInt("NrsVitalsID")
                    Dim lastMode = GenericADO.DbStr(ICLADO.ExecScalar("SELECT top 1 DeliveryMode FROM InfantO2TherapyRunDetails WHERE   orgid = " & GenericADO.SQLStr(Infant.OrgID) & " and patientid = " & GenericADO.SQLInt(Infant.PatientID) & " and DataDate + DataTime < " & GenericADO.SQLDateTime(FieldDate("DataDateTime"), True) & " and Revised = 0 AND DeliveryMode IS NOT NULL And DeliveryMode <> ''  " & andNotCurrent & " order by datadate + datatime desc", Nothing, False))
                    ' Check if the next one is a different O2 set. It to the same as Current?
                    Dim nextMode = GenericADO.DbStr(ICLADO.ExecScalar("SELECT DeliveryMode FROM InfantO2TherapyRunDetails WHERE   orgid = " & GenericADO.SQLStr(Infant.OrgID) & " and patientid = " & GenericADO.SQLInt(Infant.PatientID) & " and DataDate + DataTime > " & GenericADO.SQLDateTime(FieldDate("DataDateTime"), True) & " and Revised = 0 AND DeliveryMode IS NOT NULL And DeliveryMode <> '' " & andNotCurrent & " order by datadate + datatime asc", Nothing, False))
                    If nextMode = "" AndAlso
                        FieldStr("O2Mode") <> lastMode Then
                        O2TriggerNeedsRun = True
                    End If
                End If

                'Only require that the other flowsheet records need be entered if the records is the first in a new flowsheet.
                If mdlBeingRevised Is Nothing Then
                    'Vitals1 requires one of HeartRate or Respirations
                    If Not Vitals1Record Is Nothing Then
                        ' Companions get this entry's DataDate, DataTime, UpdatedBy and UpdatedOn
                        ' before their own validation, so they are checked and later committed
                        ' with the same timestamp.
                        With Vitals1Record
                            .Item("DataDate") = Me.Item("DataDate") : .Item("DataTime") = Me.Item("DataTime") : .Item("UpdatedBy") = Me.Item("UpdatedBy") : .Item("UpdatedOn") = Me.Item("UpdatedOn")
                        End With
                        'Assess1 requires one of Respiratory Color (RespColor) or Respiratory Retractions (RespRetractions)
                        With Assess1Record
                            .Item("DataDate") = Me.Item("DataDate") : .Item("DataTime") = Me.Item("DataTime") : .Item("UpdatedBy") = Me.Item("UpdatedBy") : .Item("UpdatedOn") = Me.Item("UpdatedOn")
                        End With
                        'Assess2 requires NeuroActivity
                        With Assess2Record
                            .Item("DataDate") = Me.Item("DataDate") : .Item("DataTime") = Me.Item("DataTime") : .Item("UpdatedBy") = Me.Item("UpdatedBy") : .Item("UpdatedOn") = Me.Item("UpdatedOn")
                        End With
                        'Environment requires ConchaTempBed
                        With EnvRecord
                            .Item("DataDate") = Me.Item("DataDate") : .Item("DataTime") = Me.Item("DataTime") : .Item("UpdatedBy") = Me.Item("UpdatedBy") : .Item("UpdatedOn") = Me.Item("UpdatedOn")
                        End With

                        ' All four companions are validated whether or not their key fields hold
                        ' data, unlike the commit step, which skips empty ones. Each failure is
                        ' reported with the record's name prefixed.
                        If Not Vitals1Record.ValidateEntryForCommit() Then
                            SetError("There was a problem with the Vitals 1 record: " & Me.Vitals1Record.Err.Description)
                            Return False
                        End If

                        If Not Me.Assess1Record.ValidateEntryForCommit Then
                            SetError("There was a problem with the Assess 1 record: " & Me.Assess1Record.Err.Description)
                            Return False
                        End If
                        If Not Me.Assess2Record.ValidateEntryForCommit Then
                            SetError("There was a problem with the Assess 2 record: " & Me.Assess2Record.Err.Description)
                            Return False
                        End If
                        If Not EnvRecord.ValidateEntryForCommit() Then
                            SetError("There was a problem with the Environment record: " & EnvRecord.Err.Description)
                            Return False
                        End If
                    End If
                End If
            End If
            Return True
        End Function
        ''' <summary>
        ''' A revision whose original had an O2 record keeps its record and clears it in place, so a
        ''' later commit still writes an O2 row for the revision. In every other case the O2 record
        ''' is dropped. The companions are always dropped.
        ''' </summary>
        Public Overrides Sub ClearEntry()
            MyBase.ClearEntry()
            If Not o2Record Is Nothing Then
                If mdlBeingRevised Is Nothing Then
                    o2Record = Nothing
                Else
                    If CType(mdlBeingRevised, mdlFlowsheetVitals2).o2Record Is Nothing Then
                        o2Record = Nothing
                    Else
                        o2Record.ClearEntry()
                    End If
                End If
            End If
            Vitals1Record = Nothing
            Assess1Record = Nothing
            Assess2Record = Nothing
            EnvRecord = Nothing
        End Sub
    End Class


    ''' <summary>
    ''' Master list that creates mdlFlowsheetVitals2 entries and holds the O2 grid definition each
    ''' entry needs in order to load its O2 detail.
    ''' </summary>
    Public Class mstFlowsheetVitals2
        Inherits mstFlowsheet


        Public Property O2GridDef As mdlGridDefinition
        Public Sub New(Infant As IInfant, gridDef As mdlGridDefinition, flowsheetTimeframeSelect As String, o2GridDef As mdlGridDefinition)
            MyBase.New(Infant, gridDef, flowsheetTimeframeSelect, True)
            Me.O2GridDef = o2GridDef
        End Sub
        Protected Overrides Function MakeEntry(Dr As DataRow) As mdlBase
            ' Each row becomes an entry under the current user's MedicalStaffID, and its O2 detail
            ' is loaded during construction.
            Return New mdlFlowsheetVitals2(NNM.NNMGlobals.CurrentUser.MedicalStaffID, Infant, DataAdapter, Dr, GridDef, O2GridDef)
        End Function
        ''' <summary>
        ''' Casts the base result to mdlFlowsheetVitals2, so CType throws if the base returns any
        ''' other type.
        ''' </summary>
        Public Shadows Function NewEntry() As mdlFlowsheet
            Return CType(MyBase.NewEntry, mdlFlowsheetVitals2)
        End Function

        ''' <summary>
        ''' Reloads the existing entry's O2 detail before checking it. If one exists, the revision
        ''' held in CurrentEntry gets a new O2 record copied from it, which
        ''' PerformFlowsheetSpecificPostCommitActions later links back to the original.
        ''' </summary>
        Public Overrides Function NewEntryAsRevision(existingEntry As mdlFlowsheet) As mdlFlowsheet
            Dim retVal = MyBase.NewEntryAsRevision(existingEntry)
            CType(existingEntry, mdlFlowsheetVitals2).LoadO2(Me.O2GridDef)
            If CType(existingEntry, mdlFlowsheetVitals2).o2Record IsNot Nothing Then
                CType(CurrentEntry, mdlFlowsheetVitals2).NewO2(Me.O2GridDef)
                CType(CurrentEntry, mdlFlowsheetVitals2).o2Record.CopyFromAnotherModel(CType(existingEntry, mdlFlowsheetVitals2).o2Record, True)
            End If
            Return retVal
        End Function


    End Class
End Namespace
