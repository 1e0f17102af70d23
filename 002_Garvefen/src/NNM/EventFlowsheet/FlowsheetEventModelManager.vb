Imports Garvefen.Flowsheet

Namespace NNM.EventFlowsheet

#Region "Flowsheet Records Model Manager Class"


    ''' <summary>
    ''' Combines one event's entries from several flowsheet tables into one grid row per DataTime,
    ''' and tracks the entry being edited through CurrentModelCollection (one model per table) and
    ''' currentRow.
    ''' </summary>
    Public Class FlowsheetEventModelManager

#Region "friend events and functions"

  
        Public ReadOnly Property FlowsheetStartTime As DateTime
            Get
                Return GenericADO.DbDateTimeCombine(eventMdl("StartDate"), eventMdl("StartTime"))
            End Get
        End Property
#End Region
#Region "private accessors"

        Private ReadOnly Property EventID As Integer
            Get
                Return eventMdl.FieldInt("EventFlowsheetID")
            End Get
        End Property
#End Region
#Region "private variables"
        Private _CurrentModelCollection As New Dictionary(Of String, mdlFlowsheet)
        Private _currentRow As DataRow
        Private _eventMdl As mdlEventFlowsheet

        Private _Err As ErrBase
        Private _dtEventFlowsheet As DataTable
        Private _FlowsheetTableDefinitions As New Dictionary(Of String, FlowsheetTableDefinition)
        Private _EventGridDefinition As mdlGridDefinition
    

        Private _O2CopyForward As Boolean = False
        Private _O2VitalsToCopyFrom As mdlFlowsheet = Nothing
#End Region
#Region "public variables"
        Public Property CurrentModelCollection As Dictionary(Of String, mdlFlowsheet)
            Get
                Return _CurrentModelCollection
            End Get
            Set(value As Dictionary(Of String, mdlFlowsheet))
                _CurrentModelCollection = value
            End Set
        End Property
        Public Property currentRow As DataRow
            Get
                Return _currentRow
            End Get
            Set(value As DataRow)
                _currentRow = value
            End Set
        End Property
        Private Property eventMdl As mdlEventFlowsheet
            Get
                Return _eventMdl
            End Get
            Set(value As mdlEventFlowsheet)
                _eventMdl = value
            End Set
        End Property
        Public Property Err As ErrBase
            Get
                Return _Err
            End Get
            Set(value As ErrBase)
                _Err = value
            End Set
        End Property

        Public ReadOnly Property dtEventFlowsheet As DataTable
            Get
                ' Throws until EventGridDefinition is set. The table is then built once and
                ' reused.
                If EventGridDefinition Is Nothing Then Throw New NotSupportedException("A grid definition must be set before accessing the table.")
                If _dtEventFlowsheet Is Nothing Then
                    _dtEventFlowsheet = EventFlowsheetFunctions.BuildEmptyEventFlowsheetDataTable(EventGridDefinition)

                    ' The LongComments column exists only when the event type allows comments.
                    If eventMdl.EventTypeModel.FieldBool("AllowComments") Then
                        _dtEventFlowsheet.Columns.Add("LongComments", GetType(String))
                    End If

                End If
                Return _dtEventFlowsheet
            End Get
        End Property
        Public Property FlowsheetTableDefinitions As Dictionary(Of String, FlowsheetTableDefinition)
            Get
                Return _FlowsheetTableDefinitions
            End Get
            Set(value As Dictionary(Of String, FlowsheetTableDefinition))
                _FlowsheetTableDefinitions = value
            End Set
        End Property
        Public Property EventGridDefinition As mdlGridDefinition
            Get
                Return _EventGridDefinition
            End Get
            Set(value As mdlGridDefinition)
                _EventGridDefinition = value
            End Set
        End Property
        Public Property O2CopyForward As Boolean
            Get
                Return _O2CopyForward
            End Get
            Set(value As Boolean)
                _O2CopyForward = value
            End Set
        End Property

        Public Property O2VitalsToCopyFrom As mdlFlowsheet
            Get
                Return _O2VitalsToCopyFrom
            End Get
            Set(value As mdlFlowsheet)
                _O2VitalsToCopyFrom = value
            End Set
        End Property

#End Region

#Region "constructor"
        Sub New(eventMdl As mdlEventFlowsheet)
            Me.eventMdl = eventMdl

            ' Must be set before dtEventFlowsheet is first read, since the table is built from it.
            Me.EventGridDefinition = eventMdl.EventTypeModel.AssociatedGridDef

            'load the individual table modelsets that compose this event flowsheet.
            Dim tmpInfant As NNMInfant = eventMdl.Infant
            For Each col As mdlGridColumnDefinition In Me.EventGridDefinition.ColumnDefinitionsCurrentlyActive
                'We want all the columns that don't come from the EventsGrid table, because those are the only ones that aren't stored in the flowsheet tables
                If col.DBTableName <> "EventsGrid" Then
                    ' One definition per table name, and each active column from that table is
                    ' added to it.
                    If Not FlowsheetTableDefinitions.ContainsKey(col.DBTableName) Then FlowsheetTableDefinitions.Add(col.DBTableName, New FlowsheetTableDefinition(col.DBTableName, tmpInfant))
                    FlowsheetTableDefinitions(col.DBTableName).RelevantColumnCollection.Add(col)

                    If Me.eventMdl.EventTypeModel.FieldBool("AllowComments") Then
                        If col.DBTableName.ToLower = Me.eventMdl.EventTypeModel.FieldStr("StoreComments").ToLower Then
                            ' Comments are stored only in the table named by the event type's
                            ' StoreComments field, compared case-insensitively.
                            FlowsheetTableDefinitions(col.DBTableName).StoreComments = True
                        End If
                    End If

                    ' Each table's modelset is loaded once, when its first column is reached.
                    If FlowsheetTableDefinitions(col.DBTableName).Modelset Is Nothing Then
                        ' Loads one day of records for this table, from the event start to one
                        ' minute before the same time next day. For example, a 20:00 start covers
                        ' through 19:59 the following day.
                        FlowsheetTableDefinitions(col.DBTableName).Modelset = FlowsheetFunctions.FlowsheetFunctions.GetNewModelsetForGrid(tmpInfant, FlowsheetGridDefinitions.gridDefinitions(col.DBTableName), NDDateTime.SQLTimeframe("DataDate", "DataTime", Me.FlowsheetStartTime, Me.FlowsheetStartTime.AddDays(1).AddMinutes(-1)))
                    End If
                End If
            Next
        End Sub

#End Region
#Region "reload data"
        Public Sub ReloadData()

            dtEventFlowsheet.Clear()

            For Each tableDef As FlowsheetTableDefinition In Me.FlowsheetTableDefinitions.Values
                tableDef.Modelset.RefreshModelset(NDDateTime.SQLTimeframe("DataDate", "DataTime", Me.FlowsheetStartTime, Me.FlowsheetStartTime.AddDays(1).AddMinutes(-1)))
            Next

            ' Use the modelsets to build the data table.
            For Each flowsheetDef As FlowsheetTableDefinition In Me.FlowsheetTableDefinitions.Values
                For i As Integer = 0 To flowsheetDef.Modelset.Count - 1
                    Dim mdl As mdlFlowsheet = flowsheetDef.Modelset(i)
                    If ModelApplies(mdl) = True Then
                        'the table entry for this time is created here
                        Dim row As DataRow
                        ' Rows are matched on DataTime alone. The load window runs from the start
                        ' time to one minute short of a day later, so each clock time occurs at
                        ' most once in it.
                        Dim rows() As DataRow = dtEventFlowsheet.Select("DataTime = " & GenericADO.SQLStr(mdl.FieldStr("DataTime")))

                        If rows.Count = 0 Then  'if the table entry for the model doesn't already exist, create it.
                            row = dtEventFlowsheet.NewRow()
                            row("DataDate") = mdl("DataDate")
                            row("DataTime") = mdl.FieldStr("DataTime")
                            row("EventFlowsheetID") = EventID
                            dtEventFlowsheet.Rows.Add(row)
                        Else
                            row = rows(0)
                        End If

                        flowsheetDef.UpdateDatarowFromModel(mdl, row)

                    End If

                Next
            Next

            Dim defaultView As DataView = New DataView(dtEventFlowsheet)

            defaultView.Sort = "DataDate, DataTime"

            ' The table is replaced by a sorted copy, so any DataRow held from before, including
            ' currentRow, still belongs to the old table.
            _dtEventFlowsheet = defaultView.ToTable()

        End Sub
#End Region


#Region "Function implementations"


        Public Sub CreateEntry()

            ResetCurrent()

            Dim otherEntriesExist As Boolean = False
            If (dtEventFlowsheet.Rows.Count > 0) Then
                Dim dr As DataRow = Nothing

                Dim dv As DataView = New DataView(dtEventFlowsheet)
                dv.Sort = "DataDate ASC, DataTime ASC"
                dr = dv.Item(dv.Count - 1).Row

                ' Loads the latest entry as current so that copy-forward below has a source row
                ' and source models.
                RowChanged(GenericADO.DbStr(dr("DataTime")))
                otherEntriesExist = True

            End If

            ' One entry time, read through the database connection, is shared by the row and every
            ' table's model.
            Dim record_entry_dateTime As DateTime = NDDateTime.CurDateTime(ICLADO.GetConnection)
            Dim newDataRow As DataRow = dtEventFlowsheet.NewRow
            newDataRow("DataTime") = modExtensions.ToStrISOTimeFmt(record_entry_dateTime)
            newDataRow("EventFlowsheetID") = EventID

            Dim newModels As New Dictionary(Of String, mdlFlowsheet)

            For Each ftd As FlowsheetTableDefinition In Me.FlowsheetTableDefinitions.Values
                Dim newFlowsheetModel As mdlFlowsheet = ftd.Modelset.NewEntry()

                ' Calendar date of the entry time. SetDateOnModels may reassign it.
                newFlowsheetModel("DataDate") = record_entry_dateTime.Date
                newFlowsheetModel("DataTime") = modExtensions.ToStrISOTimeFmt(record_entry_dateTime)
                newFlowsheetModel("EventFlowsheetID") = EventID


                newModels.Add(ftd.TableName, newFlowsheetModel)

                ftd.UpdateDatarowFromModel(newFlowsheetModel, newDataRow)

                ' Copy-forward needs an earlier entry to read from.
                If otherEntriesExist Then
                    ' copy-forward logic
                    DoCopyForwardLogic(ftd, newFlowsheetModel, newDataRow)
                End If

            Next
            dtEventFlowsheet.Rows.Add(newDataRow)
            ' Set only after the loop, because DoCopyForwardLogic reads the previous entry through
            ' CurrentModelCollection and currentRow, which RowChanged loaded above.
            CurrentModelCollection = newModels
            currentRow = newDataRow


        End Sub

        Public Function Commit() As Boolean
            Err = Nothing

            For Each model As mdlFlowsheet In CurrentModelCollection.Values


                ' Models with no relevant changes are skipped, so blank tables of an entry are not
                ' saved.
                If Me.ModelHasRelevantChanges(model) Then
                    model("EventFlowsheetID") = EventID

                    ' only store the autogenerated comment if the user didn't enter one manually, and if the entry is being recorded as a revision.
                    If (model.mdlBeingRevised IsNot Nothing _
                        AndAlso model.mdlBeingRevised.FieldExists("LongComments") _
                        AndAlso model.FieldStr("LongComments") = "") Then
                        ' Applies only to revisions whose model has a LongComments field and no
                        ' comment from the user.
                        model.FieldStr("LongComments") = "System Message: Revision created from Event Flowsheet"
                    End If

                    ' Stops at the first failing model. Later models are not committed and the
                    ' current entry is not reset.
                    If Not model.Commit Then
                        Err = model.Err
                        Return False
                    End If
                End If
            Next
            ' Reached only after every changed model has committed.
            ResetCurrent()
            Commit = True
        End Function

        Public Sub ReviseEntry()
            Dim newRow As DataRow
            newRow = dtEventFlowsheet.NewRow()

            dtEventFlowsheet.Rows.Add(newRow)


            Dim newModels As New Dictionary(Of String, mdlFlowsheet)
            For Each tableDefinition As FlowsheetTableDefinition In Me.FlowsheetTableDefinitions.Values
                If Not CurrentModelCollection.ContainsKey(tableDefinition.TableName) Then
                    'if no model for a given table exists at the timeframe being viewed, create a new modelset just as if an entry were being created.
                    Dim newMdl As mdlFlowsheet = tableDefinition.Modelset.NewEntry()
                    ' Takes DataDate and DataTime from a model of the entry being revised, so the
                    ' values do not depend on which tables came earlier in this loop.
                    Dim srcMdl As mdlFlowsheet = CurrentModelCollection.Values.First()
                    newMdl("DataDate") = srcMdl("DataDate")
                    newMdl("DataTime") = srcMdl("DataTime")
                    newMdl("EventFlowsheetID") = EventID
                    newModels.Add(tableDefinition.TableName, newMdl)
                Else
                    'if a model exists for a given table then follow the typical revision procedure.
                    Dim origMdl As mdlFlowsheet = CurrentModelCollection(tableDefinition.TableName)

                    Dim revisedMdl As mdlFlowsheet = tableDefinition.Modelset.NewEntryAsRevision(origMdl)

                    newModels.Add(tableDefinition.TableName, revisedMdl)

                    tableDefinition.UpdateDatarowFromModel(revisedMdl, newRow)

                    newRow("DataTime") = revisedMdl("DataTime")
                    newRow("EventFlowsheetID") = EventID
                End If

            Next


            ' Must follow the loop, which reads the old CurrentModelCollection. It also drops O2
            ' copy-forward state. The row being revised stays in the table beside the new one.
            ResetCurrent()
          
            CurrentModelCollection = newModels

            currentRow = newRow

        End Sub
        Public Function CheckIfRevisionAllowedForCurrentEntry() As Boolean
            'go through each of the loaded models to check the values of the RevisionLimitStrategy and UpdatedBy field.
            For Each tableDefinition As FlowsheetTableDefinition In Me.FlowsheetTableDefinitions.Values


                If CurrentModelCollection.ContainsKey(tableDefinition.TableName) Then  'if the flowsheetEntry contains a model for the table, go through the models to check for revision permissions.
                    Dim mdl As mdlFlowsheet = CurrentModelCollection(tableDefinition.TableName)
                    Dim gridDef As mdlGridDefinition = tableDefinition.GridDefForThisTable

                    ' Only tables with a model at this time are checked. Any strategy value other
                    ' than the three below allows the revision.
                    Select Case CType(gridDef.FieldInt("RevisionLimitStrategy"), FlowsheetRevisionLimitStrategy)
                        Case FlowsheetRevisionLimitStrategy.AnyUser
                            'revision not limited to users'. it is OK.

                        Case FlowsheetRevisionLimitStrategy.OnlyMyStaffType
                            'revision limited to users' staff type
                            Dim updatedByStaffId As String = mdl.FieldStr("UpdatedBy")
                            Dim modelStaffType As String = NNMMedStaff.GetStaffType(updatedByStaffId)
                            ' Compares the staff type of whoever last updated the entry with the
                            ' current user's staff type.
                            If NNMGlobals.CurrentUser.StaffTypeID <> modelStaffType Then 'If it was updated by a staff type other than the current user's staff type...
                                MsgBox("Revision of this entry is not allowed.  On the " & gridDef.FieldStr("Caption") & " flowsheet you are only allowed to revise entries made by users with your staff type." _
                                          & vbCrLf & vbCrLf & _
                                          "User ID " & updatedByStaffId & " has staff type: " & NNMMedStaff.GetStaffTypeDescription(updatedByStaffId) & ".  Your staff type is: " & NNMGlobals.CurrentUser.StaffCategoryDescription & ".", , "Revision not allowed") 'tell the user that it's not possible.
                                ' The first table that refuses ends the check after showing its
                                ' message.
                                Return False ' no more processing is necessary.
                            End If

                        Case FlowsheetRevisionLimitStrategy.OnlyMyOwn
                            'revision limited to users' own entries
                            If NNMGlobals.CurrentUser.MedicalStaffID <> mdl.FieldStr("UpdatedBy") Then
                                MsgBox("Revision of this entry is not allowed.  On the " & gridDef.FieldStr("Caption") & " flowsheet you are only allowed to revise entries that you have made.", , "Revision not allowed") 'tell the user that it's not possible.
                                Return False ' no more processing is necessary.
                            End If

                    End Select
                End If
            Next

            Return True

        End Function
        Public Function ValidateForCommit() As Boolean
            Me.Err = Nothing
            ' Grid edits are pulled into the models first so that validation sees them.
            Me.UpdateModelsFromRow()

            Dim numberOfModelsThatWillBeSaved As Integer = 0
            Dim revisionContainedNoChanges As Boolean = False

            For Each model As mdlFlowsheet In Me.CurrentModelCollection.Values
                If Not model.ValidateEntryForCommit() Then
                    Me.Err = model.Err
                    ' Stops at the first invalid model, prefixing the error with that grid's
                    ' caption.
                    Me.Err.Description = "Error validating " & model.GridDef.Caption & ":" & vbCrLf & Me.Err.Description
                    Return False
                End If

                ' Set when any model revises an earlier one. It only chooses which error to report
                ' when nothing will be saved.
                If model.mdlBeingRevised IsNot Nothing Then revisionContainedNoChanges = True


                If Me.ModelHasRelevantChanges(model) Then
                    numberOfModelsThatWillBeSaved = numberOfModelsThatWillBeSaved + 1
                End If
            Next




            'Now that all the individual models have been validated, a couple of things
            'have to be taken into account.  We should restrict the saving of entries whose
            'fields are all null/empty, since I see no reason for that to be recorded.
            '
            'Also we should prohibit revisions that contain no changes.  Changes might be 
            'contained in a model that otherwise has no relevant changes.  You can detect
            'this case because mdlBeingRevised will be set in the only model being updated.
            If numberOfModelsThatWillBeSaved = 0 Then
                If Not revisionContainedNoChanges Then
                    'we've tried to save a completely empty record.
                    Me.Err = New ErrBase("Blank Record", "The event flowsheet does not save empty flowsheet records.  Since the data entered was all blank nothing would be saved.")
                    Return False
                Else
                    'we've created a revision but there is nothing different so there's no need to save.
                    Me.Err = New ErrBase("Blank Record", "Your revision did not change any records, so nothing would be saved.")
                    Return False
                End If
            Else
                Return True
            End If
        End Function

        Public Sub CancelEntry()
            'cancel has to cancel the Event Flowsheet's models, then the datatable.
            For Each tableDefinition As FlowsheetTableDefinition In FlowsheetTableDefinitions.Values
                tableDefinition.Modelset.CancelEntry()
            Next
            ' The models of every table are cancelled before the grid row is removed.
            dtEventFlowsheet.Rows.Remove(currentRow)
            ResetCurrent()
        End Sub

#End Region

#Region "Private Functions"

        Private Function ModelApplies(mdl As mdlFlowsheet) As Boolean
            If mdl.FieldBool("Revised") = True Then Return False
            ' Modelsets are loaded by time window only, so entries of other events in the same
            ' window are dropped here, along with superseded (Revised) entries.
            If mdl.FieldInt("EventFlowsheetID") <> EventID Then Return False

            Return True
        End Function

        Private Sub ResetCurrent()
            'always resets the model collection and current row.
            CurrentModelCollection = New Dictionary(Of String, mdlFlowsheet)
            currentRow = Nothing
            ' Also drops O2 copy-forward state so it never carries over to another entry.
            O2VitalsToCopyFrom = Nothing
            O2CopyForward = False
        End Sub

        Private Function ModelHasRelevantChanges(mdl As mdlFlowsheet) As Boolean
            Return FlowsheetTableDefinitions(mdl.TableName).ModelHasRelevantChanges(mdl)
        End Function

        Public Sub SetDateOnModels(dataTime As Date)
            Dim flowsheetEntryDate As Date
            ' Times at or after the start time belong to the start date, and earlier ones to the
            ' next day. For a 20:00 start, 22:15 gets the start date and 03:00 gets the following
            ' date. Only the current models change, not the grid row.
            If dataTime.TimeOfDay >= FlowsheetStartTime.TimeOfDay Then
                flowsheetEntryDate = FlowsheetStartTime.Date
            Else
                flowsheetEntryDate = FlowsheetStartTime.Date.AddDays(1)
            End If

            For Each mdl As mdlFlowsheet In CurrentModelCollection.Values
                mdl("DataDate") = flowsheetEntryDate
            Next

        End Sub

        Private Sub DoCopyForwardLogic(md As FlowsheetTableDefinition, newMdl As mdlFlowsheet, ByVal toDataRow As DataRow)
            ' currentRow here is the latest earlier entry loaded by CreateEntry, not the new row.
            Dim fromDataRow As DataRow = currentRow
            'this will copy forward the variables in each model to the table.
            For Each colDef As mdlGridColumnDefinition In md.RelevantColumnCollection
                If colDef.FieldBool("CopyForward") Then
                    'this will copy forward the variables in each model to the table.
                    If colDef.DBColumnname.ToLower() = "o2mode" Then
                        ' O2Mode is not copied here. The earlier vitals model is kept in
                        ' O2VitalsToCopyFrom and O2CopyForward is set, but only when that model
                        ' has an O2Mode.
                        If CurrentModelCollection.Keys.Contains(colDef.DBTableName) _
                            AndAlso CurrentModelCollection(colDef.DBTableName).FieldStr("O2Mode") <> "" Then

                            O2VitalsToCopyFrom = Me.CurrentModelCollection(colDef.DBTableName)
                            O2CopyForward = True

                        End If

                    Else
                        If colDef.DBColumnname.ToLower() = "bptext" Then
                            'BP text is a special case.  Because it's read-only text, the actual data comes from the Cuff or Art tables
                            Dim fieldlist() As String = {"CuffSiteID", "InternalCuffSiteID", "CuffSyst", "CuffDias", "CuffMean", _
                                                        "ArtSiteID", "InternalArtSiteID", "ArtSyst", "ArtDias", "ArtMean", "ArtCalib", _
                                                        "UACSyst", "UACDias", "UACMean", "UACCalib", _
                                                       "ObsID", "InternalObsID"}
                            ' Copied only when the previous entry has a model for this table.
                            If CurrentModelCollection.ContainsKey(colDef.DBTableName) Then
                                Dim tmpVitalsMdl As mdlFlowsheet = CurrentModelCollection(colDef.DBTableName)
                                ' The BP display column is read-only text, so the underlying Cuff, Art
                                ' and UAC fields are copied model to model before the row copy below.
                                For Each fld As String In fieldlist
                                    newMdl(fld) = tmpVitalsMdl(fld)
                                Next
                            End If
                        End If

                        ' Only the grid row is written here. The new model receives these values
                        ' when ValidateForCommit calls UpdateModelsFromRow.
                        toDataRow.Item(colDef.DBColumnname) = fromDataRow.Item(colDef.DBColumnname)
                        ' The Internal column holds the coded values behind a list column and is
                        ' copied along with it when present.
                        If toDataRow.Table.Columns.Contains("Internal" & colDef.DBColumnname) Then
                            toDataRow.Item("Internal" & colDef.DBColumnname) = fromDataRow.Item("Internal" & colDef.DBColumnname)
                        End If
                    End If
                End If
            Next

        End Sub
     
#End Region

#Region "other public functions"
        Public Sub RowChanged(newTime As String)

            'Determine whether there are any existing entries for this timeframe at which this flowsheet is being recorded.
            '(Except for timeframes in which an entry is being created (that haven't been saved yet).
            'If an entry exists, then instantiate the models for that entry by assigning the CurrentModelCollection. 
            'If an entry does not exist, reset the CurrentModelCollection to an empty one.

            ResetCurrent()


            For Each md In FlowsheetTableDefinitions.Values
                For Each mdl As mdlFlowsheet In md.Modelset
                    ' DataTime is compared as an exact string.
                    If ModelApplies(mdl) AndAlso mdl.FieldStr("DataTime") = newTime Then
                        CurrentModelCollection.Add(md.TableName, mdl)
                    End If

                Next

            Next

            Dim currentRows() As DataRow = dtEventFlowsheet.Select("DataTime = " & GenericADO.SQLStr(newTime))
            ' currentRow stays Nothing when no row has this time.
            If currentRows.Count <> 0 Then currentRow = currentRows(0)        'If no records have been made yet then currentRow would be nothing.

        End Sub

        Public Sub UpdateModelsFromRow()
            For Each dt As FlowsheetTableDefinition In FlowsheetTableDefinitions.Values
                ' Needs a model for every table and a currentRow. The dictionary indexer throws
                ' when a table has no model, as after RowChanged to a time at which some tables
                ' recorded nothing.
                dt.UpdateModelFromDatarow(CurrentModelCollection(dt.TableName), currentRow)
            Next
        End Sub

        Public Overridable Sub ClearEntry()

            For Each tableDefinition As FlowsheetTableDefinition In Me.FlowsheetTableDefinitions.Values

                Dim uneditableFields() As String = {"DataDate", "DataTime", "Revision", "Revised"}


                ' Same precondition as UpdateModelsFromRow: every table needs a model in
                ' CurrentModelCollection.
                Dim mdl As mdlFlowsheet = CurrentModelCollection(tableDefinition.TableName)

                For Each col As mdlGridColumnDefinition In tableDefinition.RelevantColumnCollection
                    If col.DBColDef Is Nothing Then
                        Throw New Exception("This column's definition doesn't exist (in ClearEntry).  Col: " & col.DBColumnname & "   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
                    End If
                    If uneditableFields.Contains(col.DBColumnname) Then Continue For


                    If col.DBColumnname = "BPText" Then
                        Dim bpFields() As String = {"CuffSiteID", "InternalCuffSiteID", "CuffSyst", "CuffDias", "CuffMean", _
                                                            "ArtSiteID", "InternalArtSiteID", "ArtSyst", "ArtDias", "ArtMean", "ArtCalib", _
                                                            "UACSyst", "UACDias", "UACMean", "UACCalib", _
                                                            "ObsID", "InternalObsID"}

                        For Each fld As String In bpFields
                            mdl(fld) = Nothing
                        Next
                    End If

                    If col.DBColumnname = "O2Mode" Then
                        'the O2 mode column isn't editable. 
                        Dim vMdl As mdlFlowsheetVitals2 = CType(mdl, mdlFlowsheetVitals2)
                        If vMdl.o2Record IsNot Nothing Then
                            ' With no earlier O2 record being revised, the O2 record is dropped.
                            ' When one is being revised, it is cleared in place instead.
                            If vMdl.mdlBeingRevised Is Nothing OrElse CType(vMdl.mdlBeingRevised, mdlFlowsheetVitals2).o2Record Is Nothing Then
                                ' A revision is not being recorded.
                                ' Instantiating a new record is probably not necessary.  however we should clear it, just to be safe.
                                vMdl.o2Record = Nothing
                            Else
                                ' A revision is being created
                                ' clear the record, but only if one already exists
                                vMdl.o2Record.ClearEntry()
                            End If
                        End If
                    End If


                    Select Case col.DBColDef.Type
                        Case GridColumnType.MultiSelectList
                            mdl(col.DBColumnname) = Nothing
                            ' The Internal column holds the coded selection. Special columns that
                            ' don't use nursing flowsheet codes have none to clear.
                            If Not FlowsheetFunctions.FlowsheetFunctions.IsSpecialSingleSelectColumnThatDoesntUseNursingFlowsheetCodes(col.DBColumnname) Then mdl("Internal" & col.DBColumnname) = ""
                        Case GridColumnType.SingleSelectList

                            mdl(col.DBColumnname) = Nothing

                            If Not FlowsheetFunctions.FlowsheetFunctions.IsSpecialSingleSelectColumnThatDoesntUseNursingFlowsheetCodes(col.DBColumnname) Then mdl("Internal" & col.DBColumnname) = ""

                        Case GridColumnType.Boolean
                            ' Boolean columns clear to False rather than Nothing.
                            mdl(col.DBColumnname) = False

                        Case GridColumnType.Special
                            Select Case col.DBColDef.SpecialType
                                Case GridSpecialColumnType.Checklist
                                    mdl(col.DBColumnname) = Nothing
                                    mdl("Internal" & col.DBColumnname) = ""


                                Case Else
                                    mdl(col.DBColumnname) = Nothing

                            End Select


                        Case Else
                            mdl(col.DBColumnname) = Nothing

                    End Select

                Next

                'then handle other fields if there are any.

                If tableDefinition.StoreComments Then
                    If mdl.FieldExists("LongComments") Then
                        mdl("LongComments") = ""
                    End If
                End If

                ' Pushes the cleared values back into the shared grid row.
                tableDefinition.UpdateDatarowFromModel(mdl, currentRow)
            Next

        End Sub
        Public Function LatestRecordDateTime() As DateTime
            If Me.dtEventFlowsheet IsNot Nothing AndAlso Me.dtEventFlowsheet.Rows.Count > 0 Then
                ' Rows added by CreateEntry or ReviseEntry are appended at the end, so the rows
                ' are sorted by DataDate, DataTime before taking the last one.
                Dim dv As DataView = New DataView(Me.dtEventFlowsheet)
                dv.Sort = "DataDate ASC, DataTime ASC"
                Dim lastRow As DataRow = dv.Item(dv.Count - 1).Row

                Return GenericADO.DbDateTimeCombine(lastRow("DataDate"), lastRow("DataTime"))
            Else
                ' Nothing for a DateTime is DateTime.MinValue, so an empty table gives that value.
                Return Nothing
            End If

        End Function
        Public Function FirstRecordDateTime() As DateTime
            If Me.dtEventFlowsheet IsNot Nothing AndAlso Me.dtEventFlowsheet.Rows.Count > 0 Then
                Dim firstRow As DataRow = Me.dtEventFlowsheet.Rows(0)

                Return GenericADO.DbDateTimeCombine(firstRow("DataDate"), firstRow("DataTime"))
            Else
                Return Nothing
            End If
        End Function

        Public Function GeneratePrintLines() As DataTable
            Dim dtPrint As New DataTable
            dtPrint.Columns.Add("DataDateTime", GetType(DateTime))
            dtPrint.Columns.Add("LineText", GetType(String))

            ' Rebuilds the table from the modelsets first, so a held currentRow no longer belongs
            ' to the new table.
            ReloadData()

            For Each dr As DataRow In dtEventFlowsheet.Rows
                Dim drPrint As DataRow = dtPrint.NewRow()

                drPrint("DataDateTime") = GenericADO.DbDateTimeCombine(dr("DataDate"), dr("DataTime"))
                Dim lineText As String = ""
                For Each colDef As mdlGridColumnDefinition In Me.EventGridDefinition.ColumnDefinitionsCurrentlyActive
                    Dim textForColumn As String = FormatColumnDataForPrint(colDef.DBColumnname, dr, colDef)
                    If textForColumn <> "" Then textForColumn = colDef.FieldStr("Caption") & ": " & textForColumn
                    lineText = CCM(lineText,
                                       RTrim(textForColumn), _
                                       ";  ")
                Next
                'add the long comments at the end of the line.
                If dr.Table.Columns.Contains("LongComments") AndAlso GenericADO.DbStr(dr("LongComments")) <> "" Then
                    'place the comments after a semicolon
                    lineText = CCM(lineText, "Comments: " & GenericADO.DbStr(dr("LongComments")), ";  ")
                End If

                drPrint("LineText") = lineText

                ' Rows whose columns all print empty are left out.
                If lineText <> "" Then
                    dtPrint.Rows.Add(drPrint)
                End If

            Next

            Return dtPrint
        End Function
        Private Function FormatColumnDataForPrint(columnName As String, dr As DataRow, colDef As mdlGridColumnDefinition) As String

            ' Empty values print nothing, whatever the column type.
            If GenericADO.DbStr(dr(columnName)) = "" Then Return ""
            Dim data As Object = dr(columnName)

            'this TableDefinition may be designed to substitute Description values for ID codes.
            Select Case LCase(columnName)
                    'these columns are called out specifically because they follow a special display form.
                'in the NNMDefault flowsheet for now.
                Case "datadate", "datatime", "revision", "revised", "updatedon", "updatedby" 'these aren't printed, as they clutter the print and are irrelevant to the receiver.
                    ' Date, time, revision and update columns never print.
                    Return ""

                Case "bptext" 'create BP TEXT using the old BP record of the current Cuff or Art rec depending on CuffInUse.
                    Dim dvBack As DataView = Me.FlowsheetTableDefinitions("NrsVitals1").Modelset.DataView
                    ' Reads the BP fields from the unrevised NrsVitals1 record at this time. This
                    ' requires that table definition and at least one matching row.
                    dvBack.RowFilter = "DataTime = " & GenericADO.SQLStr(dr("DataTime")) & " AND Revised = 0"
                    Dim backRow As DataRow = dvBack.Item(0).Row
                    ' The DataView belongs to the modelset, so its filter is cleared straight
                    ' after use.
                    dvBack.RowFilter = ""

                    Return NrsVitals.modVitalsFunctions.FormatBPTextForPrint(backRow)


                Case "o2mode", "deliverymode" 'the description for these codes is printed.

                    Return O2DeliveryModes.GetDeliveryModeDescriptionWithCode(GenericADO.DbStr(data))
            End Select

            Select Case colDef.DBColDef.Type
                Case GridColumnType.Boolean
                    If GenericADO.DbBool(data) = True Then Return "Yes" Else Return "No"
                Case GridColumnType.CalculatedField
                    If columnName.ToLower = "nrsivs_continuedfromid" Then
                        Return GenericADO.DbStr(data)
                    Else
                        Return ToStrISODecimalPlaces(GenericADO.DbDbl(data), 5, Nothing, Nothing)
                    End If

                Case GridColumnType.Number
                    Return ToStrISODecimalPlaces(GenericADO.DbDbl(data), 5, Nothing, Nothing)

                Case GridColumnType.Date
                    Return ToStrISODateFmt(GenericADO.DbDate(data))

                Case GridColumnType.ManualID
                    ' ManualID columns never print.
                    Return ""


                Case GridColumnType.SingleSelectList, GridColumnType.MultiSelectList
                    ' List columns print descriptions taken from the coded Internal column, not
                    ' from the display column.
                    Return NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(GenericADO.DbStr(dr("Internal" & columnName)))

                Case GridColumnType.Text
                    Return GenericADO.DbStr(data)

                Case GridColumnType.Special
                    Select Case colDef.DBColDef.SpecialType
                        Case GridSpecialColumnType.ScoreTree
                            If GenericADO.DbStr(data) <> "" Then
                                Return ToStrISODecimalPlaces(GenericADO.DbDbl(data), 5, Nothing, Nothing)
                            End If
                        Case GridSpecialColumnType.Checklist
                            Return NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(GenericADO.DbStr(dr("Internal" & columnName)))
                        Case Else
                            Return GenericADO.DbStr(data)
                    End Select


                Case GridColumnType.Time
                    If GenericADO.DbStr(data) <> "" Then
                        Return ToStrISOTimeFmt(GenericADO.DbDate(data))
                    End If

                Case Else
                    ' Any column type not listed above throws.
                    Throw New Exception("Invalid column type: " & colDef.DBColDef.Type.ToString & "   This should not have happened.  Please contact Garvefen Technical Support and report this error.")

            End Select

            Return ""
        End Function


#End Region

    End Class

#End Region
End Namespace
