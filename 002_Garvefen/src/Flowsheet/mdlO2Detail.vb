' Keeps O2 therapy run records (InfantO2TherapyRuns) in step with one infant's O2 therapy detail
' entries. After a detail's base commit actions, PerformFlowsheetSpecificPostCommitActions runs
' inside the commit transaction and loads the patient's runs in start order. It then decides
' whether the entry joins an existing run, opens a new one, or forces the runs from some time on
' to be rebuilt. A rebuild deletes those runs and walks the details in time order, opening a run
' at each new mode and closing it at a mode change or at a "DCO2"/"Discontinued" entry. The runs
' adapter daRuns and the nextRunID counter are shared by these helpers, so they only work after
' the post-commit action has filled daRuns. mstFlowsheetO2Detail wraps each grid row as an
' mdlO2Detail.
Imports Garvefen.NNM

Namespace Flowsheet
Public Class mdlO2Detail
    Inherits mdlFlowsheet

    ''' <summary>
    ''' Zero until the first OpenRun in this instance seeds it from the table's maximum run ID plus
    ''' one. Later opens just add one, so IDs handed out by one instance keep rising.
    ''' </summary>
    Private Property nextRunID As New Double
    ''' <summary>
    ''' Created and filled in PerformFlowsheetSpecificPostCommitActions. OpenRun, CloseRun and
    ''' RegenAllRunsOnOrAfter all write through it and depend on that fill having happened.
    ''' </summary>
    Private Property daRuns As Common.DbDataAdapter = Nothing

    Friend Property RevisedEntryRunID As Double = 0

    Friend Sub New(ByVal UserID As String, ByVal Infant As IInfant, ByVal Da As Common.DbDataAdapter, ByVal DrEntry As DataRow, ByVal gd As mdlGridDefinition)
        MyBase.New(UserID, Infant, Da, DrEntry, gd)

    End Sub

    ''' <summary>
    ''' Unpacks a ModelDataSeed into the same base constructor arguments the other constructor
    ''' takes.
    ''' </summary>
    Public Sub New(ByVal mds As ModelDataSeed, ByVal gd As mdlGridDefinition)
        MyBase.New(mds.UserID, mds.Infant, mds.Da, mds.Dr, gd)
    End Sub

    ''' <summary>
    ''' Builds the list of fields the base copy must skip: audit fields, the ID column and the
    ''' entity fields. When the current user's staff type is not "rt", it also adds every RT field
    ''' of the source's delivery mode, plus its "Internal" twin where the source has one, so those
    ''' values are not carried into the copy.
    ''' </summary>
    Public Overrides Sub CopyFromAnotherModel(ByVal otherModel As mdlFlowsheet, ByVal isRevisionOfOtherModel As Boolean)
        Dim noCopyFlds() As String = {"UpdatedBy", "UpdatedOn", "LongComments", GridDef.FieldStr("IDColumnName"), "EntityID", "EntityDateTime"}
        If Not NNMGlobals.CurrentUser.StaffTypeID.ToLower = "rt" Then

            Dim dm As mdlO2DeliveryMode = mdlO2DeliveryMode.GetDeliveryMode(otherModel.FieldStr("DeliveryMode"), False)

            If Not dm Is Nothing Then

                For Each rtf As mdlRTRelationship In dm.RTFields

                    ' Grows the array by one slot: the new upper bound equals the old length. For
                    ' example, 6 names become 7, and index 6 takes the new name.
                    ReDim Preserve noCopyFlds(noCopyFlds.Length)
                    noCopyFlds(noCopyFlds.Length - 1) = rtf.FieldStr("ColumnName")

                    If otherModel.FieldExists("Internal" & rtf.FieldStr("ColumnName")) Then
                        ReDim Preserve noCopyFlds(noCopyFlds.Length)
                        noCopyFlds(noCopyFlds.Length - 1) = "Internal" & rtf.FieldStr("ColumnName")
                    End If
                Next
            End If

        End If
        MyBase.CopyFromAnotherModel(otherModel, isRevisionOfOtherModel, noCopyFlds)
    End Sub

    Public Function HasRTData(ByVal flowsheetStartDateTime As Date) As Boolean
        ' An entry with no delivery mode, or with a mode that is not found, has no RT fields.
        If FieldStr("DeliveryMode") = "" Then Return False

        Dim dm As mdlO2DeliveryMode = mdlO2DeliveryMode.GetDeliveryMode(FieldStr("DeliveryMode"), False)
        If dm Is Nothing Then Return False

        For Each rtf As mdlRTRelationship In dm.RTFields

            Dim CD As mdlColumnDescriptions = ColumnDescriptions.GetColumnDescription("InfantO2TherapyRunDetails", rtf.FieldStr("ColumnName"))

            If FlowsheetFunctions.IsVisibleOnRTTab(FieldStr("DeliveryMode"), rtf.FieldStr("ColumnName"), flowsheetStartDateTime) Then


                ' A Boolean column counts as data only when it is True. Any other column type
                ' counts once it holds a non-null, non-empty value, and only if the column is
                ' visible on the RT tab for the given start time.
                If (CD.Type = modFlowsheetEnums.GridColumnType.Boolean AndAlso FieldBool(rtf.FieldStr("ColumnName"))) OrElse (CD.Type <> modFlowsheetEnums.GridColumnType.Boolean AndAlso Not FieldIsNullOrEmpty(rtf.FieldStr("ColumnName"))) Then
                    Return True
                End If
            End If

        Next

        Return False

    End Function

	''' <summary>
	''' Returns False when the base actions fail or when a run cannot be opened or rebuilt. The
	''' caller's transaction carries every read and write done here.
	''' </summary>
	Public Overrides Function PerformFlowsheetSpecificPostCommitActions() As Boolean

		If Not MyBase.PerformFlowsheetSpecificPostCommitActions() Then Return False


		Dim tran As IDbTransaction = Nothing
		Dim drEntry As DataRow = Nothing

		tran = GenericADO.CnGetTransaction(Connection)

		' Every later query and adapter update runs on this transaction, so reaching this point
		' outside a commit is treated as an error.
		If tran Is Nothing Then
			Throw New Exception("PerformFlowsheetSpecificCommitActions is designed to be called from within the Commit Transaction.  It was just reached outside of a transaction.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
		End If

		' The run queries in this class only take details with Revised = 0, so a detail flagged
		' Revised is never placed in a run.
		If FieldBool("Revised") Then Return True

		Dim sql As String = "SELECT * FROM InfantO2TherapyRuns " &
		"WHERE OrgID = " & GenericADO.SQLStr(Infant.OrgID) & " AND PatientID = " & GenericADO.SQLInt(Infant.PatientID) & " " &
		"ORDER BY StartDate, StartTime"

		Dim dtRuns As DataTable = Nothing
		' The ORDER BY matters: later code takes the last row as the latest-starting run, and
		' SearchForRun returns the first match in this order.
		ICLADO.CreateDaAndFillDs(daRuns, sql, GenericADO.DaCommands.dacAll, True, dtRuns, tran)

		' In a revision that keeps both mode and time, the runs themselves stay as they are. The
		' entry is only re-pointed at the run that holds its time, and that run's max values are
		' refreshed.
		If Not mdlBeingRevised Is Nothing Then
			If FieldStr("DeliveryMode") = mdlBeingRevised.FieldStr("DeliveryMode") AndAlso FieldDate("DataDateTime") = mdlBeingRevised.FieldDate("DataDateTime") Then
				' then this revision this only on setting the therapy detail to REVISED = 0

				Dim _isEndRun As Boolean = False

				If FieldStr("DeliveryMode").ToLower = "DCO2".ToLower OrElse FieldStr("DeliveryMode").ToLower = "Discontinued".ToLower Then
					_isEndRun = True
				End If

				' An end entry sits exactly at its run's end, so it must be searched inclusively.
				' For a run from 08:00 to 12:00, a DCO2 entry at 12:00 matches, but a normal entry
				' at 12:00 would not.
				Dim d As DataRow = SearchForRun(dtRuns, FieldDate("DataDateTime"), _isEndRun)

				If Not d Is Nothing AndAlso Not FieldStr("DeliveryMode") = "" Then

					' update the run ID

					SetMyRunID(d("InfantO2TherapyRunID"))

					Update_O2_Max_Values_If_Needed(dtRuns, GenericADO.DbInt(d("InfantO2TherapyRunID")))

				End If

				' A blank mode belongs to no run, so the run ID is cleared.
				If FieldStr("DeliveryMode") = "" Then
					SetMyRunID(DBNull.Value)
				End If

				daRuns.Update(dtRuns)
				Return True

			Else

				' When the mode or time changed, the rebuild starts at the earlier of the old and
				' new times, moved back to the start of the run holding that time. For example,
				' old time 10:00, new time 09:00 and run start 07:00 give a rebuild from 07:00.
				Dim minDate As Date = FieldDate("DataDateTime")
				If mdlBeingRevised.FieldDate("DataDateTime") < minDate Then minDate = mdlBeingRevised.FieldDate("DataDateTime")

				Dim d As DataRow = SearchForRun(dtRuns, minDate, True)
				If Not d Is Nothing Then
					If GenericADO.DbDateTimeCombine(d("StartDate"), d("StartTime")) < minDate Then
						minDate = GenericADO.DbDateTimeCombine(d("StartDate"), d("StartTime"))
					End If
				End If

				' The regeneration only reassigns details with a non-empty mode, so clearing here
				' ensures a blank-mode entry keeps no stale run.
				SetMyRunID(DBNull.Value)

				If Not RegenAllRunsOnOrAfter(minDate, dtRuns) Then
					Return False
				End If

				If FieldStr("DeliveryMode") = "" Then
					SetMyRunID(DBNull.Value)
				End If

				daRuns.Update(dtRuns)
				Return True

			End If
		End If

		Dim dr As DataRow

		' An entry with no delivery mode belongs to no run, so it opens none.
		If FieldStr("DeliveryMode") = "" Then Return True

		' With no runs yet, the entry opens the first one. For an end mode, OpenRun sets an error
		' and this returns False.
		If dtRuns.Rows.Count() = 0 Then
			Dim drNewRun As DataRow = OpenRun(dtRuns, FieldDate("DataDateTime"), FieldStr("DeliveryMode"))

			If drNewRun Is Nothing Then
				Return False
			End If

			SetMyRunID(GenericADO.DbDbl(drNewRun("InfantO2TherapyRunID")))
			Return True


		Else

			Dim dtmLastStartDate As Date
			' The last row is the latest-starting run. An open run counts as ending at
			' Date.MaxValue, so no entry can fall after it.
			dr = dtRuns.Rows(dtRuns.Rows.Count - 1)
			If IsDBNull(dr("EndDate")) Then
				dtmLastStartDate = Date.MaxValue
			Else
				dtmLastStartDate = GenericADO.DbDateTimeCombine(dr("EndDate"), dr("EndTime"))
			End If
			' An entry strictly after the end of the last closed run starts a new run, and nothing
			' earlier needs rebuilding.
			If FieldDate("DataDateTime") > dtmLastStartDate Then
				' then this is the most recent detail and we can just add/close this run
				Dim newDr As DataRow
				newDr = OpenRun(dtRuns, FieldDate("DataDateTime"), FieldStr("DeliveryMode"))
				If newDr Is Nothing Then
					Return False
				End If
				SetMyRunID(GenericADO.DbDbl(newDr("InfantO2TherapyRunID")))
				Return True

			Else

				' Here the end is exclusive. An entry exactly at a run's end, or in a gap between
				' runs, finds nothing and forces a rebuild.
				drEntry = SearchForRun(dtRuns, FieldDate("DataDateTime"), False)

				If drEntry Is Nothing Then
					If Regen_Runs(dtRuns, Me) Then
						daRuns.Update(dtRuns)
						Return True
					Else
						Return False
					End If
				Else


					' A matching mode simply joins the run. A different mode splits the run at
					' this time, so the runs are regenerated.
					If GenericADO.DbStr(drEntry("DeliveryMode")) = FieldStr("DeliveryMode") Then
						' update the run ID

						SetMyRunID(GenericADO.DbInt(drEntry("InfantO2TherapyRunID")))

						Update_O2_Max_Values_If_Needed(dtRuns, GenericADO.DbInt(drEntry("InfantO2TherapyRunID")))

						daRuns.Update(dtRuns)

						Return True

					Else

						If Regen_Runs(dtRuns, Me) Then
							daRuns.Update(dtRuns)
							Return True
						Else
							Return False
						End If

					End If
				End If

			End If
		End If

	End Function



	''' <summary>
	''' Counts the patient's other non-revised details in the same timeframe from the entry's time
	''' that RegenAllRunsOnOrAfter uses, excluding this entry itself.
	''' </summary>
	Private Function Regen_Runs(ByVal dtRuns As DataTable, ByVal newEntry As mdlO2Detail) As Boolean

		If GenericADO.DbInt(ICLADO.ExecScalar("SELECT COUNT(*) FROM InfantO2TherapyRunDetails " &
			"WHERE OrgID = " & GenericADO.SQLStr(Infant.OrgID) & " AND PatientID = " & GenericADO.SQLInt(Infant.PatientID) &
			NDDateTime.SQLTimeframe("DataDate", "DataTime",
				newEntry.FieldDate("DataDateTime"), #1/1/1899#) & " AND InfantO2TherapyRunDetailsID <> " & GenericADO.SQLInt(newEntry.FieldInt("InfantO2TherapyRunDetailsID")) & " AND Revised = 0",
			ICLADO.CnGetTransaction)) = 0 Then
			' No other therapy details for this date
			Dim r As DataRow = SearchForRun(dtRuns, FieldDate("DataDateTime"), True)
			' With no later details, an end entry only has to close the run holding its time. Any
			' other mode rebuilds from that run's start.
			If FieldStr("DeliveryMode").ToLower = "DCO2".ToLower OrElse FieldStr("DeliveryMode").ToLower = "Discontinued".ToLower Then
				newEntry.SetMyRunID(GenericADO.DbDbl(r("InfantO2TherapyRunID")))
				CloseRun(r, newEntry.FieldDate("DataDateTime"))
				Return True
			Else
				Return RegenAllRunsOnOrAfter(GenericADO.DbDateTimeCombine(r("StartDate"), r("StartTime")), dtRuns)
			End If
		Else
			Dim r As DataRow
			' Otherwise the rebuild starts at the run holding the earlier of the entry's time and,
			' during a revision, its old time. If no run holds that time, it starts at the time
			' itself.
			Dim asOfDate As Date = FieldDate("DataDateTime")
			If Not mdlBeingRevised Is Nothing Then
				If mdlBeingRevised.FieldDate("DataDateTime") < asOfDate Then
					asOfDate = mdlBeingRevised.FieldDate("DataDateTime")
				End If
			End If
			r = SearchForRun(dtRuns, asOfDate, True)

			Dim dt As Date
			If Not r Is Nothing Then
				dt = GenericADO.DbDateTimeCombine(r("StartDate"), r("StartTime"))
			Else
				dt = asOfDate
			End If

			Return RegenAllRunsOnOrAfter(dt, dtRuns)

		End If

	End Function


	Private Function RegenAllRunsOnOrAfter(ByVal asOfDate As Date, ByVal dtRuns As DataTable) As Boolean
		' This function repopulates the InfantO2TherapyRunDetail.InfantO2TherapyRunID
		' column for each record on or after the asOfDate.

		Dim drCurrentRun As DataRow = Nothing

		' Step order matters: first clear the details' run IDs, then load those details, then
		' delete the runs starting from asOfDate, then rebuild by walking the details in date and
		' time order.
		ICLADO.ExecScalar("UPDATE InfantO2TherapyRunDetails SET InfantO2TherapyRunID = NULL " &
			"WHERE OrgID = " & GenericADO.SQLStr(Infant.OrgID) & " AND PatientID = " & GenericADO.SQLInt(Infant.PatientID) &
			NDDateTime.SQLTimeframe("DataDate", "DataTime", asOfDate, #1/1/1899#) & " AND Revised = 0 AND DeliveryMode <> '' ",
			ICLADO.CnGetTransaction)

		Dim sql As String = "SELECT * FROM InfantO2TherapyRunDetails " &
			"WHERE OrgID = " & GenericADO.SQLStr(Infant.OrgID) & " AND PatientID = " & GenericADO.SQLInt(Infant.PatientID) &
			NDDateTime.SQLTimeframe("DataDate", "DataTime", asOfDate, #1/1/1899#) & " AND Revised = 0 AND DeliveryMode <> '' order by datadate, datatime"

		Dim da As Common.DbDataAdapter = Nothing
		Dim dt As DataTable = Nothing

		' Get a readwrite DataAdapter for updating the detail records
		ICLADO.CreateDaAndFillDs(da, sql, GenericADO.DaCommands.dacUpdate, True, dt, ICLADO.CnGetTransaction)

		' Now, delete the O2 running run records.
		Dim sqlNewRunStart As String = NDDateTime.SQLTimeframe("StartDate", "StartTime", asOfDate, #1/1/1899#)
		' Reuses the SQL timeframe fragment as a DataTable filter. Its first four characters are
		' dropped; in the SQL above, those characters join the fragment to the preceding
		' condition.
		Dim rowsToDelete() As DataRow = dtRuns.Select(sqlNewRunStart.Substring(4))
		For x As Integer = 0 To rowsToDelete.Length - 1
			rowsToDelete(x).Delete()
		Next

		' The deletes are written before any new run is opened, so the runs opened below are the
		' only ones from asOfDate on.
		daRuns.Update(dtRuns)

		drCurrentRun = Nothing
		Dim CurrentDeliveryMode As String = ""

		For Each dr As Data.DataRow In dt.Rows
			If GenericADO.DbBool(dr("Revised")) Then
				dr("InfantO2TherapyRunID") = DBNull.Value
				da.Update(dt)
			Else
				Dim DeliveryMode As String = GenericADO.DbStr(dr("DeliveryMode"))
				Dim asOfDateTime As Date = GenericADO.DbDateTimeCombine(dr("DataDate"), dr("DataTime"))

				' Inside an open run, an end mode closes the run and the ending detail stays in
				' it. A mode change closes the run and opens a new one at the same instant. The
				' same mode joins the run. For example, CPAP at 08:00 and 10:00, NC at 11:00 and
				' DCO2 at 13:00 give run A from 08:00 to 11:00 and run B from 11:00 to 13:00,
				' which holds NC and DCO2.
				If Not drCurrentRun Is Nothing AndAlso IsDBNull(drCurrentRun("EndDate")) Then
					' Then we are currently in a run and need to so something:
					If DeliveryMode.ToLower = "DCO2".ToLower OrElse DeliveryMode.ToLower = "Discontinued".ToLower Then
						CloseRun(drCurrentRun, asOfDateTime)
						dr("InfantO2TherapyRunID") = drCurrentRun("InfantO2TherapyRunID")
						da.Update(dt)
					ElseIf DeliveryMode <> CurrentDeliveryMode Then
						' this is a change of delivery mode.
						CloseRun(drCurrentRun, asOfDateTime)
						drCurrentRun = OpenRun(dtRuns, asOfDateTime, DeliveryMode)
						If drCurrentRun Is Nothing Then
							' then an error occured in OpenRun

							RegenAllRunsOnOrAfter = False
							Exit Function
						End If

						CurrentDeliveryMode = DeliveryMode
						dr("InfantO2TherapyRunID") = drCurrentRun("InfantO2TherapyRunID")
						da.Update(dt)
					ElseIf DeliveryMode = CurrentDeliveryMode Then
						dr("InfantO2TherapyRunID") = drCurrentRun("InfantO2TherapyRunID")
						da.Update(dt)
					End If
				Else
					' We're not currently in a run.  Are we supposed start a run?
					If DeliveryMode.ToLower = "DCO2".ToLower OrElse DeliveryMode.ToLower = "Discontinued".ToLower Then
						' An end mode with no open run fails the whole rebuild, and the False
						' passes up through the callers.
						SetError("This would result in discontinuing O2 therapy when the patient was not currently on O2 therapy.")
						RegenAllRunsOnOrAfter = False
						Exit Function
					Else
						' OK, start a run

						drCurrentRun = OpenRun(dtRuns, asOfDateTime, DeliveryMode)
						If drCurrentRun Is Nothing Then
							' then an error occured in OpenRun

							RegenAllRunsOnOrAfter = False
							Exit Function
						End If

						dr("InfantO2TherapyRunID") = drCurrentRun("InfantO2TherapyRunID")
						da.Update(dt)
						CurrentDeliveryMode = DeliveryMode
					End If

				End If
			End If

		Next

		' Flushes any row changes not yet written.
		da.Update(dt)

		Return True

	End Function

    ''' <summary>
    ''' Stamps the end date and time and the audit fields from this entry, refreshes the max values,
    ''' then writes only this row.
    ''' </summary>
    Private Sub CloseRun(ByVal drRun As DataRow, ByVal dateTimeToEnd As Date)
        drRun("EndDate") = dateTimeToEnd.Date
        drRun("EndTime") = CDate(dateTimeToEnd.ToStrISOTimeFmt).ToStrISOTimeWSecondsFmt

        drRun("RunComplete") = True
        drRun("UpdatedBy") = FieldStr("UpdatedBy")
        drRun("UpdatedOn") = FieldDate("UpdatedOn")

        Update_O2_Max_Values_If_Needed(drRun)

        daRuns.Update(New DataRow() {drRun})
    End Sub

    ''' <summary>
    ''' Refuses end modes with an exact-case comparison. The first call seeds the ID from the
    ''' maximum across the whole table with no patient filter; for example, a maximum of 41 gives
    ''' 42, and the next open gives 43.
    ''' </summary>
    Private Function OpenRun(ByVal dtRuns As DataTable, ByVal dateTimeToStart As Date, ByVal deliveryMode As String) As DataRow

        Dim attemptCount As Integer = 0
        Dim retry As Boolean = True

        If deliveryMode = "Discontinued" OrElse deliveryMode = "DCO2" Then
            SetError("This would result in discontinuing O2 therapy when the patient was not currently on O2 therapy.")
            OpenRun = Nothing
            Exit Function
        End If

        If nextRunID = 0 Then
            nextRunID = GenericADO.DbInt(ICLADO.ExecScalar("select Max(InfantO2TherapyRunID) from InfantO2TherapyRuns", ICLADO.CnGetTransaction)) + 1
        Else
            nextRunID += 1
        End If

        Dim NewRow As DataRow = dtRuns.NewRow
        NewRow("InfantO2TherapyRunID") = nextRunID
        NewRow("DeliveryMode") = deliveryMode
        NewRow("OrgID") = Infant.OrgID
        NewRow("PatientID") = Infant.PatientID
        NewRow("AdmitID") = Infant.ActiveAdmission.AdmitID

        NewRow("NitricOxide") = False

        NewRow("LongProngsEver") = False
        NewRow("ShortProngsEver") = False
        NewRow("InlineSuctionEver") = False

        NewRow("StartDate") = dateTimeToStart.Date
        NewRow("StartTime") = CDate(dateTimeToStart.ToStrISOTimeFmt).ToStrISOTimeWSecondsFmt

        NewRow("RunComplete") = False
        NewRow("UpdatedBy") = FieldStr("UpdatedBy")
        NewRow("UpdatedOn") = FieldDate("UpdatedOn")

        ' The row is added to dtRuns before it is inserted, so later searches in this pass see it.
        dtRuns.Rows.Add(NewRow)

		' A computed ID can already exist when it is inserted. Each SqlException moves to the next
		' ID and tries again, for up to 1000 attempts; the last attempt's exception is thrown.
		While retry AndAlso attemptCount < 1000
			Try
				daRuns.Update(New DataRow() {NewRow})
				retry = False
            Catch ex As Data.SqlClient.SqlException
                If attemptCount < 999 Then
                    nextRunID += 1
                    NewRow("InfantO2TherapyRunID") = nextRunID
                    attemptCount += 1
                    retry = True
                Else
                    Throw
                End If
            End Try
        End While

        ' The row carries the ID that was finally inserted, which may be higher than the seeded
        ' one after retries.
        OpenRun = NewRow

    End Function

    ''' <summary>
    ''' Requires exactly one run with the ID and throws on none or several.
    ''' </summary>
    Private Function GetRun(ByVal dtRuns As DataTable, ByVal runID As Integer) As DataRow

        GetRun = Nothing

        Dim foundRuns() As DataRow = dtRuns.Select("InfantO2TherapyRunID = " & runID)

        If foundRuns.Count = 0 OrElse foundRuns.Count > 1 Then
            Throw New Exception("O2 Run could not be located by ID.  Run ID: " & runID & "   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
        End If

        GetRun = foundRuns(0)

    End Function

    ''' <summary>
    ''' Returns the first run in table order whose span holds the time, with open runs ending at
    ''' Date.MaxValue. The start is always inclusive; the end only when asked. For a run from 08:00
    ''' to 12:00, 12:00 matches inclusively but not exclusively.
    ''' </summary>
    Private Function SearchForRun(ByVal dtRuns As DataTable, ByVal detailDateTime As Date, ByVal inclusiveOfEndDateTime As Boolean) As DataRow

        For Each run As Data.DataRow In dtRuns.Rows
            Dim dtRunStart As Date = GenericADO.DbDateTimeCombine(run("StartDate"), run("StartTime"))
            Dim dtRunEnd As Date
            If IsDBNull(run("EndDate")) Then
                dtRunEnd = Date.MaxValue
            Else
                dtRunEnd = GenericADO.DbDateTimeCombine(run("EndDate"), run("EndTime"))
            End If

            If inclusiveOfEndDateTime Then
                If Not dtRunStart > detailDateTime AndAlso Not detailDateTime > dtRunEnd Then
                    Return run
                End If
            Else
                If Not dtRunStart > detailDateTime AndAlso detailDateTime < dtRunEnd Then
                    Return run
                End If
            End If
        Next

        Return Nothing


    End Function

    ''' <summary>
    ''' Writes straight to the database row of this detail by its ID, not to the model's fields.
    ''' DBNull becomes SQL NULL, so callers may pass either a stored ID or DBNull.Value.
    ''' </summary>
    Private Sub SetMyRunID(ByVal runID As Object)

        ICLADO.ExecNonQuery("UPDATE InfantO2TherapyRunDetails " &
            "SET InfantO2TherapyRunID = " & (ModStringFunctions.IfStr(IsDBNull(runID), "NULL", GenericADO.DbDbl(runID))) & " " &
            "WHERE OrgID = " & GenericADO.SQLStr(Infant.OrgID) & " AND PatientID = " & GenericADO.SQLInt(Infant.PatientID) & " AND InfantO2TherapyRunDetailsID = " & GenericADO.SQLInt(FieldInt("InfantO2TherapyRunDetailsID")),
            ICLADO.CnGetTransaction, "")


    End Sub

	Private Sub Update_O2_Max_Values(ByVal drRun As DataRow, ByVal dtDetails As DataTable)

		Garvefen.NNM.O2Calcs.Update_O2_Max_Values(drRun, dtDetails)

	End Sub

	''' <summary>
	''' Delegates the max-value refresh to O2Calcs for a single run row.
	''' </summary>
	Private Sub Update_O2_Max_Values_If_Needed(ByVal drRun As DataRow)

		Garvefen.NNM.O2Calcs.Update_O2_Max_Values_If_Needed(drRun)

	End Sub

    ''' <summary>
    ''' Finds the run by ID first; GetRun throws unless exactly one run matches.
    ''' </summary>
    Private Sub Update_O2_Max_Values_If_Needed(ByVal dtRuns As DataTable, ByVal runID As Integer)

        Dim drRun As DataRow = GetRun(dtRuns, runID)

        Update_O2_Max_Values_If_Needed(drRun)

    End Sub

End Class

Public Class mstFlowsheetO2Detail
    Inherits mstFlowsheet

    Public Sub New(ByVal Infant As IInfant, ByVal gridDef As mdlGridDefinition, ByVal flowsheetTimeframeSelect As String)
        MyBase.New(Infant, gridDef, flowsheetTimeframeSelect, True)
    End Sub

    ''' <summary>
    ''' Casts the base's new entry to mdlO2Detail; CType throws if it is of another type.
    ''' </summary>
    Private Function NewEntry() As mdlFlowsheet
        Return CType(MyBase.NewEntry, mdlO2Detail)
    End Function

    ''' <summary>
    ''' Each grid row becomes an mdlO2Detail tied to the current user's MedicalStaffID and this
    ''' list's adapter and grid definition.
    ''' </summary>
    Protected Overrides Function MakeEntry(ByVal Dr As Data.DataRow) As mdlBase
        MakeEntry = New mdlO2Detail(NNMGlobals.CurrentUser.MedicalStaffID, Infant, DataAdapter, Dr, GridDef)
    End Function

End Class
End Namespace
