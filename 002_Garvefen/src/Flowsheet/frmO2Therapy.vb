' Runs a modal dialog that enters or shows one oxygen therapy flowsheet entry for an infant. It
' covers the O2 delivery mode and percent, mode-specific O2 and respiratory therapy fields,
' suctioning, and the vitals, assessment and environment values recorded at the same data time.
' The constructor wires NNMCtlManager objects, each pairing screen controls with one record: the
' vitals entry itself, its O2 run-details record, and four peripheral records that are either
' loaded by org, patient, date and time or freshly seeded. Choosing a delivery mode rebuilds two
' table panels from relationship views and registers one control strategy per active column, so
' the dynamic managers can read and write those fields. Saving pulls every manager's screen values
' back into the records, applies the delivery-mode rules and closes with DialogResult.OK; edit
' rights depend on the form mode, on whether the entry is a revision, and on whether the user's
' staff type is "rt".
Imports Garvefen.NNM
Imports C1.Win.C1Input


Namespace Flowsheet
''' <summary>
''' The base constructor receives the infant and Nothing; Me.Infant comes from that base and is used
''' for the weight, the seeded records and the multi-select boxes.
''' </summary>
Public Class frmO2Therapy

    ''' <summary>
    ''' Height shared by the generated labels, checkboxes and combo boxes in BuildPanel; numeric
    ''' boxes use the smaller CONTROL_HEIGHT_NUMERIC, and plain text boxes set 18 directly.
    ''' </summary>
    Private Property CONTROL_HEIGHT As Integer = 21
    Private Property CONTROL_HEIGHT_NUMERIC As Integer = 18

    ''' <summary>
    ''' vitals1, env, assess1 and assess2 are bound to the peripheral records and get an Entity only
    ''' when that record exists; vitals2 and o2vitals2 are bound to currentEntry itself.
    ''' </summary>
    Private Property vitals1CtlMgr As NNMCtlManager
    Private Property vitals2CtlMgr As NNMCtlManager
    Private Property o2vitals2CtlMgr As NNMCtlManager
    ''' <summary>
    ''' The two dynamic managers get their strategies only from BuildPanel when a delivery mode is
    ''' chosen, and lose them through ClearStrategies on every change; the static O2 manager is
    ''' filled once in SetupStaticCtlManagers. All three are bound to currentEntry.o2Record.
    ''' </summary>
    Private Property dynamicO2DetailsCtlMgr As NNMCtlManager
    Private Property dynamicRTDetailsCtlMgr As NNMCtlManager
    Private Property staticO2DetailsCtlMgr As NNMCtlManager
    Private Property envCtlMgr As NNMCtlManager
    Private Property assess1CtlMgr As NNMCtlManager
    Private Property assess2CtlMgr As NNMCtlManager
    Private Property currentEntry As mdlFlowsheetVitals2
    Private Property DEMode As NNM.modNNMForms.FormModeEnum
    ''' <summary>
    ''' fsEndDateTime drives the working weight and which delivery modes count as active;
    ''' currentWorkingDateTime decides which individual fields are active and is passed to the blood
    ''' gas form.
    ''' </summary>
    Private Property fsEndDateTime As Date
    Private Property weightCalculator As WorkingWeight
    Private Property currentWorkingDateTime As Date

    ''' <summary>
    ''' The steps run in a fixed order. Managers must exist before SetupStaticCtlManagers adds
    ''' strategies, and captions are set before any " (Read Only)" suffix is appended. o2Record is
    ''' created before binding and before the lock check reads it, and the combo is filled before
    ''' binding so the stored O2Mode has a matching item.
    ''' </summary>
    Public Sub New(ByVal infant As NNMInfant, ByVal currentEntry As mdlFlowsheetVitals2, editMode As NNM.modNNMForms.FormModeEnum, ByVal fsEndDateTime As Date, ByVal currentWorkingTime As Date, ByVal showTime As Boolean)
        MyBase.New(infant, Nothing)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.currentEntry = currentEntry
        Me.fsEndDateTime = fsEndDateTime
        Me.currentWorkingDateTime = currentWorkingTime
        SetWeight()

        CreateControlManagers()

        SetupStaticCtlManagers()

        SetGroupBoxCaptions()

        ' A new entry may arrive without an O2 record; one is created from the
        ' InfantO2TherapyRunDetails grid definition, so the three O2 managers always have an
        ' Entity to bind.
        If Me.currentEntry.o2Record Is Nothing Then
            Me.currentEntry.NewO2(FlowsheetGridDefinitions.gridDefinitions("InfantO2TherapyRunDetails"))
        End If

        Me.DEMode = editMode

        ' Display mode and revisions load the existing peripheral rows for the same data time. A
        ' new entry gets freshly seeded peripheral records only when the user is RT and no Vitals1
        ' record is attached yet. Otherwise the peripheral records stay as passed in, possibly
        ' Nothing, which BindControlManagers tolerates.
        If Me.DEMode = NNM.modNNMForms.FormModeEnum.DisplayMode Then
            LoadPeripheralData()
        Else
            If Me.currentEntry.mdlBeingRevised Is Nothing Then
                If CurrentUser.StaffTypeID.ToLower() = "rt" AndAlso Me.currentEntry.Vitals1Record Is Nothing Then
                    CreateNewPeripheralData()
                End If

            Else
                LoadPeripheralData()
            End If
        End If

        FillDeliveryModes()

        BindControlManagers()

        ' Display mode locks every section and turns Cancel into a plain Close with Save disabled.
        If Me.DEMode = NNM.modNNMForms.FormModeEnum.DisplayMode Then
            Me.cmdCancelAndClose.Text = "Close"
            Me.cmdSaveandClose.Enabled = False
            dynamicO2DetailsCtlMgr.DisableInputs()
            grpO2Details.Text &= " (Read Only)"
            staticO2DetailsCtlMgr.DisableInputs()
            grpO2Delivery.Text &= " (Read Only)"
            grpSuctioning.Text &= " (Read Only)"
            dynamicRTDetailsCtlMgr.DisableInputs()
            grpRT.Text &= "  (Read Only)"
            DisableInputsOnPeripheralData()
            o2vitals2CtlMgr.DisableInputs()
        Else
            ' For a new entry, RT staff may edit both the peripheral groups and the RT panel, and
            ' other staff may edit neither. For a revision, the peripheral groups are always
            ' locked and only the RT panel depends on staff type.
            If Me.currentEntry.mdlBeingRevised Is Nothing Then
                If CurrentUser.StaffTypeID.ToLower() = "rt" Then
                    EnableInputsOnPeripheralData()
                    dynamicRTDetailsCtlMgr.EnableInputs()
                Else
                    DisableInputsOnPeripheralData()
                    dynamicRTDetailsCtlMgr.DisableInputs()
                    grpRT.Text &= "  (Read Only)"
                End If
            Else
                DisableInputsOnPeripheralData()
                If CurrentUser.StaffTypeID.ToLower() = "rt" Then
                    dynamicRTDetailsCtlMgr.EnableInputs()
                Else
                    dynamicRTDetailsCtlMgr.DisableInputs()
                    grpRT.Text &= "  (Read Only)"
                    ' For a non-RT user revising an entry, the delivery mode combo is locked as
                    ' soon as any RT field holds data, because changing the mode empties the
                    ' dynamic RT fields. AndAlso binds tighter than OrElse, so the test reads: a
                    ' named non-checkbox field that is not null, or a named checkbox field that is
                    ' true. An unchecked checkbox does not count, and the loop only sees
                    ' strategies that BuildPanel has already registered.
                    If dynamicRTDetailsCtlMgr.Strategies.Count > 0 Then
                        For Each c As ICtlStrategy In dynamicRTDetailsCtlMgr.Strategies
                            If c.FieldName <> "" AndAlso TypeOf c IsNot CtlStrategyCheckBox AndAlso Not Me.currentEntry.o2Record.FieldIsNull(c.FieldName) OrElse _
                                c.FieldName <> "" AndAlso TypeOf c Is CtlStrategyCheckBox AndAlso Me.currentEntry.o2Record.FieldBool(c.FieldName) Then
                                MsgBox("Since there is data on the Respiratory Therapy tab that may be affected by changing delivery modes you will not be allowed to change the delivery mode.", vbOKOnly, "Delivery Mode Locked")
                                cmbDeliveryMode.Enabled = False
                                Exit For
                            End If
                        Next
                    End If
                End If
            End If
        End If

        msbSuctionLocation.Infant = Me.Infant
        msbSuctionMethod.Infant = Me.Infant
        msbSuctionResult.Infant = Me.Infant
        msbNasalAssessment.Infant = Me.Infant
        msbSkinColor.Infant = Me.Infant
        msbRetractions.Infant = Me.Infant
        msbActivityLevel.Infant = Me.Infant
        msbRespiratoryTreatment.Infant = Me.Infant

        ' showTime only controls whether the data time label and picker appear; the picker stays
        ' bound to DataTime through o2vitals2CtlMgr either way.
        lblDataTime.Visible = showTime
        dtDataTime.Visible = showTime

    End Sub


    ''' <summary>
    ''' Locks the peripheral groups, the RT panel, suctioning and nasal assessment, and disables the
    ''' Respiratory Therapy tab. It does not touch delivery mode, O2 percent or the static O2
    ''' details. Each call appends its caption suffixes on top of any the constructor already added.
    ''' </summary>
    Friend Sub SetupForEventFlowsheet()
        DisableInputsOnPeripheralData()
        dynamicRTDetailsCtlMgr.DisableInputs()
        grpRT.Text &= "  (Read Only)"
        tpRespTherapy.Text &= " (Disabled)"
        tpRespTherapy.Enabled = False
        grpSuctioning.Text &= "  (Read Only)"
        grpSuctioning.Enabled = False
        LblNasal.Enabled = False
        msbNasalAssessment.Enabled = False

    End Sub


    ''' <summary>
    ''' Builds the delivery mode list from a copy of the shared table, so the blank row and the
    ''' filter never alter O2DeliveryModes.dtO2DeliveryModes.
    ''' </summary>
    Private Sub FillDeliveryModes()
        Dim dtDeliveryModes As DataTable = O2DeliveryModes.dtO2DeliveryModes.Copy()
        Dim dr As DataRow = dtDeliveryModes.NewRow()
        dr.Item("Description") = ""
        dr.Item("O2DeliverymodeID") = DBNull.Value
        Dim dv As DataView = New DataView(dtDeliveryModes)
        dv.Sort = "SortSequence"

        Dim filter As String = ""
        ' A mode is offered when it is not "DCO2" and its ActiveDateHistory is active at the start
        ' of the flowsheet period containing fsEndDateTime. CCM is given "," as separator to build
        ' the quoted id list for the IN clause.
        For Each r As DataRow In dtDeliveryModes.Rows
            If DbStr(r("O2DeliveryModeID")) <> "DCO2" Then
                If Flowsheet.FlowsheetFunctions.IsActive(DbStr(r("ActiveDateHistory")), Flowsheet.FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(Me.fsEndDateTime)) Then
                    filter = CCM(filter, "'" & DbStr(r("O2DeliveryModeID")) & "'", ",")
                End If
            End If
        Next

        ' The entry's current mode is always added, so an entry saved under a mode that has since
        ' become inactive still shows its value; this also re-admits "DCO2" when that is the
        ' stored mode.
        If currentEntry.FieldStr("O2Mode") <> "" Then
            filter = CCM(filter, "'" & currentEntry.FieldStr("O2Mode") & "'", ",")
        End If

        ' Appending NULL keeps the IN list from being empty: with no active modes and no stored
        ' mode the filter becomes IN (NULL), which still parses. The IS NULL test is what lets the
        ' blank row through.
        filter = CCM(filter, "NULL", ",")


        dv.RowFilter = "(O2DeliveryModeID IN (" & filter & ") OR O2DeliveryModeID IS NULL)"

        ' The blank row is added after the filter is set; a DataView follows later changes to its
        ' table, so the row with a null ID appears as the empty choice.
        dtDeliveryModes.Rows.InsertAt(dr, 0)

        cmbDeliveryMode.ItemsValueMember = "O2DeliverymodeID"
        cmbDeliveryMode.ItemsDisplayMember = "Description"
        cmbDeliveryMode.ItemsDataSource = dv

    End Sub

    ''' <summary>
    ''' Matches the unrevised rows with the same org, patient, data date and data time as
    ''' currentEntry, which is how the peripheral records line up with this O2 entry.
    ''' </summary>
    Private Function BuildModelWhereClause() As String
        Return "OrgID = " & SQLStr(currentEntry.FieldStr("OrgID")) & _
        " AND PatientID = " & SQLInt(currentEntry.FieldInt("PatientID")) & _
        " AND DataDate = " & SQLDate(currentEntry.FieldDate("DataDate"), True) & _
        " AND DataTime = " & SQLStr(currentEntry.FieldStr("DataTime")) & _
        " AND Revised = 0 "
    End Function

    ''' <summary>
    ''' Each lookup reuses the same where clause against a different grid definition; vitals1 uses
    ''' its own model type and the other three use the generic mdlFlowsheet.
    ''' </summary>
    Private Sub LoadPeripheralData()
        currentEntry.Vitals1Record = mdlFlowsheetVitals1.GetEntry(currentEntry.Infant, BuildModelWhereClause(), FlowsheetGridDefinitions.gridDefinitions("NrsVitals1"))
        currentEntry.Assess1Record = mdlFlowsheet.GetEntry(currentEntry.Infant, BuildModelWhereClause(), FlowsheetGridDefinitions.gridDefinitions("NrsAssessCVResps"))
        currentEntry.Assess2Record = mdlFlowsheet.GetEntry(currentEntry.Infant, BuildModelWhereClause(), FlowsheetGridDefinitions.gridDefinitions("NrsAssessments"))
        currentEntry.EnvRecord = mdlFlowsheet.GetEntry(currentEntry.Infant, BuildModelWhereClause(), FlowsheetGridDefinitions.gridDefinitions("NrsEnvironments"))
    End Sub

    ''' <summary>
    ''' Seeds new records per table name for the infant instead of reading them, so an RT user's
    ''' first O2 entry at a time also starts matching vitals, assessment and environment records.
    ''' </summary>
    Private Sub CreateNewPeripheralData()
        currentEntry.Vitals1Record = New mdlFlowsheetVitals1(ModelDataSeed.CreateEntrySeed(Me.Infant, "NrsVitals1"), FlowsheetGridDefinitions.gridDefinitions("NrsVitals1"))
        currentEntry.Assess1Record = New mdlFlowsheet(ModelDataSeed.CreateEntrySeed(Me.Infant, "NrsAssessCVResps"), FlowsheetGridDefinitions.gridDefinitions("NrsAssessCVResps"))
        currentEntry.Assess2Record = New mdlFlowsheet(ModelDataSeed.CreateEntrySeed(Me.Infant, "NrsAssessments"), FlowsheetGridDefinitions.gridDefinitions("NrsAssessments"))
        currentEntry.EnvRecord = New mdlFlowsheet(ModelDataSeed.CreateEntrySeed(Me.Infant, "NrsEnvironments"), FlowsheetGridDefinitions.gridDefinitions("NrsEnvironments"))
    End Sub


    ''' <summary>
    ''' Besides disabling inputs, each group caption gets "  (Read Only)" appended, and every call
    ''' appends it again.
    ''' </summary>
    Private Sub DisableInputsOnPeripheralData()
        envCtlMgr.DisableInputs()
        grpEnvironment.Text &= "  (Read Only)"
        assess1CtlMgr.DisableInputs()
        grpAssess1.Text &= "  (Read Only)"
        assess2CtlMgr.DisableInputs()
        grpAssess2.Text &= "  (Read Only)"
        vitals1CtlMgr.DisableInputs()
        grpVitals1.Text &= "  (Read Only)"
        vitals2CtlMgr.DisableInputs()
        grpVitals2.Text &= "  (Read Only)"
    End Sub

    ''' <summary>
    ''' Only enables inputs; captions are left as SetGroupBoxCaptions set them, since no suffix is
    ''' added on this path.
    ''' </summary>
    Private Sub EnableInputsOnPeripheralData()
        envCtlMgr.EnableInputs()
        assess1CtlMgr.EnableInputs()
        assess2CtlMgr.EnableInputs()
        vitals1CtlMgr.EnableInputs()
        vitals2CtlMgr.EnableInputs()
    End Sub

    ''' <summary>
    ''' Every manager is given the form; all must exist before SetupStaticCtlManagers and BuildPanel
    ''' add strategies to them.
    ''' </summary>
    Private Sub CreateControlManagers()
        Me.dynamicO2DetailsCtlMgr = New NNMCtlManager(Me)
        Me.dynamicRTDetailsCtlMgr = New NNMCtlManager(Me)
        Me.staticO2DetailsCtlMgr = New NNMCtlManager(Me)
        Me.o2vitals2CtlMgr = New NNMCtlManager(Me)
        Me.vitals1CtlMgr = New NNMCtlManager(Me)
        Me.vitals2CtlMgr = New NNMCtlManager(Me)
        Me.envCtlMgr = New NNMCtlManager(Me)
        Me.assess1CtlMgr = New NNMCtlManager(Me)
        Me.assess2CtlMgr = New NNMCtlManager(Me)
    End Sub

    ''' <summary>
    ''' The peripheral managers are bound only when their record exists. For a non-RT user entering
    ''' a new O2 row, those managers stay without an Entity.
    ''' </summary>
    Private Sub BindControlManagers()
        o2vitals2CtlMgr.Entity = currentEntry
        vitals2CtlMgr.Entity = currentEntry

        staticO2DetailsCtlMgr.Entity = currentEntry.o2Record
        dynamicO2DetailsCtlMgr.Entity = currentEntry.o2Record
        dynamicRTDetailsCtlMgr.Entity = currentEntry.o2Record

        If currentEntry.Vitals1Record IsNot Nothing Then
            vitals1CtlMgr.Entity = currentEntry.Vitals1Record
        End If
        If currentEntry.EnvRecord IsNot Nothing Then
            envCtlMgr.Entity = currentEntry.EnvRecord
        End If
        If currentEntry.Assess1Record IsNot Nothing Then
            assess1CtlMgr.Entity = currentEntry.Assess1Record
        End If
        If currentEntry.Assess2Record IsNot Nothing Then
            assess2CtlMgr.Entity = currentEntry.Assess2Record
        End If
    End Sub

    ''' <summary>
    ''' Captions come from grid definition rows; grpVitals2 uses the "NrsVitals" definition, not
    ''' "NrsVitals1".
    ''' </summary>
    Private Sub SetGroupBoxCaptions()
        Me.grpVitals1.Text = FlowsheetGridDefinitions.gridDefinitions.Item("NrsVitals1").FieldStr("Caption")
        Me.grpVitals2.Text = FlowsheetGridDefinitions.gridDefinitions.Item("NrsVitals").FieldStr("Caption")
        Me.grpEnvironment.Text = FlowsheetGridDefinitions.gridDefinitions.Item("NrsEnvironments").FieldStr("Caption")
        Me.grpAssess1.Text = FlowsheetGridDefinitions.gridDefinitions.Item("NrsAssessCVResps").FieldStr("Caption")
        Me.grpAssess2.Text = FlowsheetGridDefinitions.gridDefinitions.Item("NrsAssessments").FieldStr("Caption")
    End Sub

    ''' <summary>
    ''' Returns 1 when the field is active at currentWorkingDateTime, and 0 after hiding every
    ''' passed control, so callers can sum results to learn whether any field in a group remains.
    ''' With HeartRate inactive and Respirations active the sum is 0 + 1 = 1 and grpVitals1 stays
    ''' visible; only a sum of 0 hides the group.
    ''' </summary>
    Private Function HideFieldIfInactive(ByVal tableName As String, ByVal fieldName As String, ByVal controls() As Control) As Integer
        ' The column's ActiveDateHistory is read from the grid definition for the table, searched
        ' by that same table name and the field name.
        If Not Flowsheet.FlowsheetFunctions.IsActive(DbStr(FlowsheetGridDefinitions.gridDefinitions(tableName).FindColumn(tableName, fieldName)("ActiveDateHistory")), currentWorkingDateTime) Then
            For Each c As Control In controls
                c.Visible = False
            Next
            Return 0
        End If
        Return 1
    End Function

    ''' <summary>
    ''' The calculator is created once, keyed to fsEndDateTime, and later calls reuse it.
    ''' </summary>
    Private Sub SetWeight()
        If weightCalculator Is Nothing Then
            weightCalculator = New WorkingWeight(WorkingWeight.WorkWeightType.Flowsheet, Me.Infant, fsEndDateTime)
        End If
        If Not weightCalculator.fo.WeightFound Then
            lblCurWeight1.Text = "Current Working Weight: N/A"
        Else
            lblCurWeight1.Text = "Current Working Weight: " & _
                weightCalculator.fo.Value.ToStrISODecimalPlaces(3, Nothing, Nothing) & _
                " as of " & _
                weightCalculator.fo.WeightDateTime.ToStrISODateTimeFmt
        End If
        ' The second label mirrors the first, so the same weight text appears in both places on
        ' the form.
        lblCurrWeight2.Text = lblCurWeight1.Text
    End Sub


    ''' <summary>
    ''' Rebuilds both dynamic panels for the newly chosen mode. The old fields are first emptied on
    ''' screen and written back, so values entered under the previous mode are cleared from o2Record
    ''' before that mode's strategies are dropped.
    ''' </summary>
    Private Sub cmbDeliveryMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDeliveryMode.SelectedIndexChanged
        SuspendLayout()
        dynamicO2DetailsCtlMgr.ClearScreenValues()
        dynamicO2DetailsCtlMgr.GetScreenValues()
        dynamicO2DetailsCtlMgr.ClearStrategies()

        dynamicRTDetailsCtlMgr.ClearScreenValues()
        dynamicRTDetailsCtlMgr.GetScreenValues()
        dynamicRTDetailsCtlMgr.ClearStrategies()

        ' The selected value is turned into a string; for the blank row its DBNull ID gives an
        ' empty string.
        Dim O2DvRelationship As DataView = O2Relationships.GetFieldsForDeliveryModeAsDataView(Me.cmbDeliveryMode.Value.ToString)
        Dim RTDvRelationship As DataView = RTRelationships.GetFieldsForDeliveryModeAsDataView(Me.cmbDeliveryMode.Value.ToString)

        ' A column listed for both panels that is active by date but not CurrentlyActive in the O2
        ' list is kept off the RT panel, and the same holds the other way round for the RT list. A
        ' column deactivated in both lists lands in both exclude lists.
        Dim rtExcludeList As New List(Of String)
        For Each drv As DataRowView In O2DvRelationship
            If Flowsheet.FlowsheetFunctions.IsActive(DbStr(drv("ActiveDateHistory")), Me.currentWorkingDateTime) AndAlso Not DbBool(drv("CurrentlyActive")) Then
                If RTDvRelationship.ToTable.Select("ColumnName=" & SQLStr(drv("ColumnName"))).Count > 0 Then
                    rtExcludeList.Add(DbStr(drv("ColumnName")))
                End If
            End If
        Next

        Dim o2ExcludeList As New List(Of String)
        For Each drv As DataRowView In RTDvRelationship
            If Flowsheet.FlowsheetFunctions.IsActive(DbStr(drv("ActiveDateHistory")), Me.currentWorkingDateTime) AndAlso Not DbBool(drv("CurrentlyActive")) Then
                If O2DvRelationship.ToTable.Select("ColumnName=" & SQLStr(drv("ColumnName"))).Count > 0 Then
                    o2ExcludeList.Add(DbStr(drv("ColumnName")))
                End If
            End If
        Next

        ' Captions are reset to the mode text, then the suffix is re-added only while that
        ' manager's fields are disabled, so a locked panel stays marked after a mode change.
        grpO2Details.Text = cmbDeliveryMode.Text
        If dynamicO2DetailsCtlMgr.FieldsAreDisabled Then
            grpO2Details.Text &= " (Read Only)"
        End If
        BuildPanel(O2DvRelationship, pnlO2Details, dynamicO2DetailsCtlMgr, o2ExcludeList)
        grpO2Details.Refresh()

        grpRT.Text = cmbDeliveryMode.Text
        If dynamicRTDetailsCtlMgr.FieldsAreDisabled Then
            grpRT.Text &= "  (Read Only)"
        End If
        BuildPanel(RTDvRelationship, pnlRT, dynamicRTDetailsCtlMgr, rtExcludeList)
        grpRT.Refresh()

        ' Vent modes tint the vent brand combo cyan, and save requires a brand for those modes.
        Dim drDeliveryMode As DataRowView = O2DeliveryModes.GetDeliveryMode(Me.cmbDeliveryMode.Value.ToString)
        If drDeliveryMode IsNot Nothing AndAlso DbBool(drDeliveryMode("IsVent")) Then
            cmbVentBrand.BackColor = Color.Cyan
        Else
            cmbVentBrand.BackColor = Color.White
        End If

        ' With the "Discontinued" mode the O2 percent box is emptied and disabled; any other mode
        ' re-enables it.
        If drDeliveryMode IsNot Nothing AndAlso DbStr(drDeliveryMode("O2DeliveryModeID")) = "Discontinued" Then
            txtO2Perc.Text = ""
            txtO2Perc.Enabled = False
        Else
            txtO2Perc.Enabled = True
        End If

        ' Clearing the mode also clears intubation, reason and vent brand and writes them back,
        ' along with the O2 percent text.
        If Me.cmbDeliveryMode.Text.Trim = "" Then
            staticO2DetailsCtlMgr.ClearScreenValues()
            staticO2DetailsCtlMgr.GetScreenValues()
            txtO2Perc.Text = ""
        End If
        ' Entity is set again now that the rebuilt panels have new strategies, linking them to the
        ' same o2Record.
        dynamicO2DetailsCtlMgr.Entity = currentEntry.o2Record
        dynamicRTDetailsCtlMgr.Entity = currentEntry.o2Record

        ResumeLayout()
    End Sub


    ''' <summary>
    ''' Replaces the contents of a table panel with one label and one input per relationship row
    ''' that is active at currentWorkingDateTime and not excluded. Each input's strategy is
    ''' registered with ctlMgr.
    ''' </summary>
    Private Sub BuildPanel(ByVal dvRelationship As DataView, ByVal pnl As ExTableLayoutPanel, ByVal ctlMgr As NNMCtlManager, ByVal excludeList As List(Of String))
        Dim pnlParent As Windows.Forms.Panel = pnl.Parent
        ' WM_SETREDRAW with 0 stops the parent from painting during the rebuild; the matching call
        ' with -1 at the end turns painting back on.
        SendMessage(pnlParent.Handle, WM_SETREDRAW, 0, 0)

        pnl.Visible = False
        ' Disposal runs backwards because disposing a child removes it from pnl.Controls, which
        ' would make a forward index skip controls.
        For i As Integer = pnl.Controls.Count - 1 To 0 Step -1
            pnl.Controls(i).Dispose()
        Next
        pnl.Controls.Clear()
        pnl.RowStyles.Clear()
        pnl.ColumnStyles.Clear()
        pnl.BackColor = Color.FromArgb(228, 232, 241)

        pnl.AutoScroll = False
        pnl.AutoSize = True
        pnl.GrowStyle = Windows.Forms.TableLayoutPanelGrowStyle.AddRows

        pnl.Dock = Windows.Forms.DockStyle.None

        pnl.SuspendLayout()
        Dim tidalVolumeOnPanel As Boolean = False
        ' Each kept row adds a label and exactly one input cell in every case, including the
        ' placeholder, so labels and inputs stay paired as rows are added.
        For j As Integer = 0 To dvRelationship.Count - 1
            If Flowsheet.FlowsheetFunctions.IsActive(DbStr(dvRelationship.Item(j)("ActiveDateHistory")), currentWorkingDateTime) Then
                Dim rowView As DataRowView = dvRelationship.Item(j)
                If Not excludeList.Contains(DbStr(rowView("ColumnName"))) Then
                    ' The relationship's ColumnName is looked up in InfantO2TherapyRunDetails.
                    ' NNMColumnName becomes the field the strategy reads and writes, and
                    ' NNMTableName together with it finds the grid column definition passed to the
                    ' list-style strategies.
                    Dim colDesc As mdlColumnDescriptions = ColumnDescriptions.GetColumnDescription("InfantO2TherapyRunDetails", DbStr(rowView("ColumnName")))

                    Dim radColumnName As String = colDesc.FieldStr("NNMColumnName")
                    Dim radTableName As String = colDesc.FieldStr("NNMTableName")

                    Dim radColDefn As mdlGridColumnDefinition = FlowsheetGridDefinitions.gridDefinitions("InfantO2TherapyRunDetails").FindColumn(radTableName, radColumnName)

                    ' Remembered so the calculated tidal volume label is shown only when the O2
                    ' panel contains this field.
                    If radColumnName = "VentTidalVolume" Then
                        tidalVolumeOnPanel = True
                    End If
                    Dim lbl As New ISOLabel
                    lbl.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
                    lbl.Height = CONTROL_HEIGHT
                    lbl.Dock = DockStyle.Fill
                    lbl.Padding = New Padding(15, 0, 0, 0)
                    lbl.AutoSize = True
                    lbl.TextAlign = ContentAlignment.MiddleRight

                    lbl.BackColor = Color.Transparent
                    lbl.ForeColor = Color.Black

                    Dim lblCaption As String = colDesc.FieldStr("PrintLabel")

                    ' Rows that are active by date but not CurrentlyActive still get a control,
                    ' labeled "(DEACTIVATED)", so their existing data stays visible.
                    If Not CBool(dvRelationship.Item(j)("CurrentlyActive")) Then
                        lblCaption = "(DEACTIVATED) " & lblCaption
                    End If
                    lbl.Text = lblCaption & ":"

                    pnl.Controls.Add(lbl)
                    lbl.EndInit()
                    pnl.RowStyles.Add(New RowStyle(SizeType.AutoSize))

                    ' The column type picks both the control and the strategy class that moves its
                    ' value between screen and record.
                    Select Case CType(colDesc.FieldInt("Type"), GridColumnType)
                        Case GridColumnType.Boolean
                            Dim ctl As New ISOCheckbox
                            ctl.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
                            ctl.BackColor = Color.Transparent
                            ctl.BorderColor = Color.Transparent

                            ctl.BorderStyle = Windows.Forms.BorderStyle.None
                            ctl.CheckAlign = ContentAlignment.MiddleLeft
                            ctl.ForeColor = Color.Black
                            ctl.Height = CONTROL_HEIGHT
                            ctl.Anchor = AnchorStyles.Left
                            pnl.Controls.Add(ctl)
                            ctlMgr.AddCtlStrategy(New CtlStrategyCheckBox(radColumnName, ctl))
                        Case GridColumnType.SingleSelectList
                            Dim ctl As New NNM.ISOComboBox
                            ctl.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
                            ctl.Height = CONTROL_HEIGHT
                            ctl.Anchor = AnchorStyles.Left
                            ctl.BackColor = Color.White
                            ctl.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                            ctl.Cursor = Windows.Forms.Cursors.Arrow
                            ctl.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
                            pnl.Controls.Add(ctl)
                            ctl.EndInit()
                            ctlMgr.AddCtlStrategy(New CtlStrategyComboBoxFlowsheet(radColumnName, ctl))
                        Case GridColumnType.MultiSelectList
                            Dim ctl As New ISOMultiSelectBox
                            ctl.Infant = Me.Infant
                            pnl.Controls.Add(ctl)
                            ctlMgr.AddCtlStrategy(New CtlStrategyMultiSelect(radColumnName, ctl, radColDefn))
                        Case GridColumnType.Special
                            Select Case colDesc.SpecialType
                                Case GridSpecialColumnType.Checklist
                                    Dim ctl As New ISOChecklistGeneralTask
                                    ctl.Infant = Me.Infant
                                    pnl.Controls.Add(ctl)
                                    ctlMgr.AddCtlStrategy(New CtlStrategyChecklistGeneralTask(radColumnName, ctl, radColDefn))

                                Case Else
                                    ' An empty placeholder keeps the label paired with one cell.
                                    pnl.Controls.Add(New Label())
                            End Select
                        Case GridColumnType.Number
                            Dim ctl As New ISONumericTextBox
                            ctl.Height = CONTROL_HEIGHT_NUMERIC
                            ctl.Anchor = AnchorStyles.Left
                            ctl.BackColor = Color.White
                            ctl.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                            ctl.Width = 69
                            ctl.Name = "txt" & radColumnName

                            pnl.Controls.Add(ctl)
                            ctl.EndInit()
                            ' Set after EndInit, capping the numeric box at 99999.
                            ctl.MaxValue = 99999
                            ctlMgr.AddCtlStrategy(New CtlStrategyNumericTextBox(radColumnName, ctl))
                        Case GridColumnType.Date
                            Dim ctl As New NNM.ISODateEdit
                            ctl.AllowSpinLoop = False
                            ctl.BackColor = Color.White
                            ctl.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                            ctl.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                            ctl.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
                            ctl.Calendar.ShowClearButton = False
                            ctl.Calendar.ShowTodayButton = False
                            ctl.Calendar.ShowTodayCircle = False
                            ctl.Calendar.VisualStyle = VisualStyle.Office2010Blue
                            ctl.Calendar.VisualStyleBaseStyle = VisualStyle.Office2010Blue
                            ctl.CustomFormat = "MM/dd/yy"
                            ctl.DateTimeInput = False
                            ctl.DisplayFormat.CustomFormat = "MM/dd/yy"
                            ctl.DisplayFormat.FormatType = CType(2, FormatTypeEnum)
                            ctl.DisplayFormat.Inherit = CType(208, FormatInfoInheritFlags)
                            ctl.DisplayFormat.NullText = "__/__/__"
                            ctl.EditFormat.CustomFormat = "MM/dd/yy"
                            ctl.EditFormat.EmptyAsNull = False
                            ctl.EditFormat.FormatType = CType(2, FormatTypeEnum)
                            ctl.EditFormat.Inherit = CType(192, FormatInfoInheritFlags)
                            ctl.EditFormat.NullText = "__/__/__"
                            ctl.EditMask = "m#/d#/##"
                            ctl.EmptyAsNull = True
                            ctl.ErrorInfo.CanLoseFocus = True
                            ctl.ErrorInfo.ErrorAction = CType(1, ErrorActionEnum)
                            ctl.ErrorInfo.ShowErrorMessage = False
                            ctl.FormatType = CType(2, FormatTypeEnum)
                            ctl.ImagePadding = New System.Windows.Forms.Padding(0)
                            ' The mask m#/d#/## uses custom placeholders: m accepts only 0 or 1 as
                            ' the first month digit, and d only 0 to 3 as the first day digit.
                            ' Post-validation accepts dates from 1900-01-01 to 2100-12-31
                            ' inclusive.
                            ctl.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
                            ctl.MaskInfo.Inherit = CType(16, MaskInfoInheritFlags)
                            ctl.NullText = "__/__/__"
                            ctl.ParseInfo.Inherit = CType(219, ParseInfoInheritFlags)
                            ctl.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
                            ctl.Size = New System.Drawing.Size(92, 18)
                            ctl.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue


                            pnl.Controls.Add(ctl)
                            ctl.EndInit()
                            ctlMgr.AddCtlStrategy(New CtlStrategyDate(radColumnName, ctl))
                        Case Else
                            Dim ctl As New ISOTextBox
                            ctl.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
                            ctl.Height = 18
                            ctl.Anchor = AnchorStyles.Left
                            ctl.BackColor = Color.White
                            ctl.BorderStyle = Windows.Forms.BorderStyle.FixedSingle

                            ' A MaxTextLength of 0 leaves the length unlimited and skips the width
                            ' estimate; otherwise the estimate is given 90% of the panel width.
                            If colDesc.FieldInt("MaxTextLength") <> 0 Then
                                ctl.MaxLength = colDesc.FieldInt("MaxTextLength")
                                TextBoxWidthEstimate(ctl, pnl.Width * 0.9)
                            End If

                            ' The Comments field is sized last, so its fixed 200 by 100 multiline
                            ' box overrides any estimated width.
                            If radColumnName = "Comments" Then
                                ctl.Width = 200
                                ctl.Multiline = True
                                ctl.Height = 100
                            End If
                            pnl.Controls.Add(ctl)
                            ctl.EndInit()
                            ctlMgr.AddCtlStrategy(New CtlStrategyTextBox(radColumnName, ctl))
                    End Select
                End If
            End If
        Next
        ' Column styles are switched to AutoSize only after all cells are added.
        For Each cs As ColumnStyle In pnl.ColumnStyles
            cs.SizeType = SizeType.AutoSize
        Next

        pnl.ResumeLayout()

        ' Only the O2 panel drives the tidal volume label; rebuilding the RT panel leaves it
        ' alone.
        If pnl Is pnlO2Details Then
            If tidalVolumeOnPanel Then
                Calc_Tidal_Volue()

                lblCalcTidalVolume.Visible = True

            Else
                lblCalcTidalVolume.Visible = False
            End If
        End If
        ' Visibility follows the raw relationship count, taken before the activity and exclude
        ' filters, so a mode whose rows are all inactive or excluded still shows its panel with no
        ' rows.
        If dvRelationship.Count = 0 Then
            pnl.Visible = False
        Else
            pnl.Visible = True
        End If

        SendMessage(pnlParent.Handle, WM_SETREDRAW, -1, 0)

    End Sub

    ''' <summary>
    ''' Every manager first copies screen values into its record. When a check below ends the sub
    ''' early, those values already sit in the records and the dialog stays open.
    ''' </summary>
    Private Sub cmdSaveandClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveandClose.Click

        staticO2DetailsCtlMgr.GetScreenValues()
        dynamicO2DetailsCtlMgr.GetScreenValues()
        dynamicRTDetailsCtlMgr.GetScreenValues()

        o2vitals2CtlMgr.GetScreenValues()
        vitals1CtlMgr.GetScreenValues()
        vitals2CtlMgr.GetScreenValues()
        envCtlMgr.GetScreenValues()
        assess1CtlMgr.GetScreenValues()
        assess2CtlMgr.GetScreenValues()

        ' Mode and percent are edited through o2vitals2CtlMgr on currentEntry, so they are copied
        ' into o2Record here to keep the two records in step.
        currentEntry.o2Record.FieldStr("DeliveryMode") = currentEntry.FieldStr("O2Mode")
        currentEntry.o2Record.FieldInt("O2Percent") = currentEntry.FieldInt("O2Percent")
        ' A blank mode means the O2 data is being removed. A non-RT user is stopped if any RT
        ' field is non-null; otherwise ClearAllO2Data wipes it.
        If currentEntry.FieldStr("O2Mode") = "" Then
            For Each strat In dynamicRTDetailsCtlMgr.Strategies
                If strat.FieldName <> "" AndAlso Not currentEntry.o2Record.FieldIsNull(strat.FieldName) Then
                    If CurrentUser.StaffTypeID.ToLower() <> "rt" Then
                        MsgBox("There is information filled in on the Respiratory Therapy tab and only a respiratory therapist can clear that information.", vbOKOnly, "Error")
                        Exit Sub
                    End If
                End If
            Next
            ClearAllO2Data()
        Else
            ' For a vent mode a vent brand is required; after that, "DCO2" is refused because that
            ' mode is not chosen from this screen.
            Dim drDeliveryMode As DataRowView = O2DeliveryModes.GetDeliveryMode(Me.cmbDeliveryMode.Value.ToString)
            If drDeliveryMode IsNot Nothing AndAlso DbBool(drDeliveryMode("IsVent")) AndAlso cmbVentBrand.ValueIsDbNull Then
                MsgBox("If the delivery mode is a vent you must choose the vent brand.", vbOKOnly, "Error")
                Exit Sub
            End If

            If currentEntry.FieldStr("O2Mode") = "DCO2" Then
                MsgBox("Discharged on O2 is not a user selectable delivery mode.  If the infant is still on O2 when you choose to discharge them you will be asked if they are being discharged on O2, and the system will create this record for you.", MsgBoxStyle.OkOnly, "Invalid Delivery Mode")
                Exit Sub
            End If
        End If

        ' Only a pass through every check reaches this point and sets OK.
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Empties the static and dynamic O2 controls, writes the blanks back, pulls the o2vitals2
    ''' values, then clears o2Record itself. DataTime on currentEntry is captured first and restored
    ''' last, so the entry keeps its time whatever those steps do to it.
    ''' </summary>
    Private Sub ClearAllO2Data()
        Dim saveDataTime As Object = currentEntry("DataTime")
        staticO2DetailsCtlMgr.ClearScreenValues()
        dynamicO2DetailsCtlMgr.ClearScreenValues()
        dynamicRTDetailsCtlMgr.ClearScreenValues()
        staticO2DetailsCtlMgr.GetScreenValues()
        dynamicO2DetailsCtlMgr.GetScreenValues()
        dynamicRTDetailsCtlMgr.GetScreenValues()
        o2vitals2CtlMgr.GetScreenValues()
        currentEntry.o2Record.ClearEntry()
        currentEntry("DataTime") = saveDataTime
    End Sub

    ''' <summary>
    ''' Registers the fixed controls with their managers and hides fields that are inactive at
    ''' currentWorkingDateTime; a group box is hidden when every field it counts is hidden.
    ''' </summary>
    Private Sub SetupStaticCtlManagers()
        With staticO2DetailsCtlMgr
            .AddCtlStrategy(New CtlStrategyCheckBox("Intubated", chkIntubated))
            .AddCtlStrategy(New CtlStrategyComboBoxFlowsheet("IntubatedReason", cmbIntubatedReason))
            .AddCtlStrategy(New CtlStrategyComboBoxFlowsheet("Venttype", cmbVentBrand))
        End With

        With vitals1CtlMgr
            .AddCtlStrategy(New CtlStrategyNumericTextBox("HeartRate", txtHR))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("Respirations", txtRespRate))
            .AddCtlStrategy(New CtlStrategyO2UpdatedByOnLabel(lblVitals1UpdatedText))
            ' The + on Integers evaluates every call, so each inactive field gets hidden even
            ' though only the sum is tested.
            If Me.HideFieldIfInactive("NrsVitals1", "HeartRate", New Control() {txtHR, LblHR}) + _
           Me.HideFieldIfInactive("NrsVitals1", "Respirations", New Control() {txtRespRate, LblRespRate}) _
           = 0 Then
                grpVitals1.Visible = False
            End If
        End With

        ' This manager binds to currentEntry, so delivery mode and O2 percent live on the vitals
        ' entry and are copied to o2Record only on save.
        With o2vitals2CtlMgr
            .AddCtlStrategy(New CtlStrategyNumericTextBox("O2Percent", txtO2Perc))
            .AddCtlStrategy(New CtlStrategyComboBox("O2Mode", cmbDeliveryMode))
            .AddCtlStrategy(New CtlStrategyMultiSelect("SuctionLocation", msbSuctionLocation, _
                                                       FlowsheetGridDefinitions.gridDefinitions.Item("NrsVitals").FindColumn(currentEntry.TableName, "SuctionLocation")))
            .AddCtlStrategy(New CtlStrategyMultiSelect("SuctionMethod", msbSuctionMethod, _
                                                       FlowsheetGridDefinitions.gridDefinitions.Item("NrsVitals").FindColumn(currentEntry.TableName, "SuctionMethod")))
            .AddCtlStrategy(New CtlStrategyMultiSelect("SuctionResultsID", msbSuctionResult, _
                                                       FlowsheetGridDefinitions.gridDefinitions.Item("NrsVitals").FindColumn(currentEntry.TableName, "SuctionResultsID")))
            .AddCtlStrategy(New CtlStrategyMultiSelect("NasalAssessmentsID", msbNasalAssessment, _
                                                        FlowsheetGridDefinitions.gridDefinitions.Item("NrsVitals").FindColumn(currentEntry.TableName, "NasalAssessmentsID")))

            ' NasalAssessmentsID is checked but not added to suctionShown. It can hide its own
            ' controls without affecting whether grpSuctioning is hidden.
            Dim suctionShown As Integer = 0
            suctionShown += Me.HideFieldIfInactive("NrsVitals", "SuctionLocation", New Control() {msbSuctionLocation, LblLocation})
            suctionShown += Me.HideFieldIfInactive("NrsVitals", "SuctionMethod", New Control() {msbSuctionMethod, LblMethod})
            suctionShown += Me.HideFieldIfInactive("NrsVitals", "SuctionResultsID", New Control() {msbSuctionResult, LblResult})
            Me.HideFieldIfInactive("NrsVitals", "NasalAssessmentsID", New Control() {msbNasalAssessment, LblNasal})
            If suctionShown = 0 Then
                grpSuctioning.Visible = False
            End If

            .AddCtlStrategy(New CtlStrategyTime("DataTime", dtDataTime))
        End With

        With vitals2CtlMgr
            .AddCtlStrategy(New CtlStrategyNumericTextBox("O2SatPre", txtSaO2Pre))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("O2SatPost", txtSaO2Post))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("TransCO2", txtTcCO2))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("TcPO2", txtTcPO2))
            .AddCtlStrategy(New CtlStrategyMultiSelect("RespiratoryTreatment", msbRespiratoryTreatment, _
                                                    FlowsheetGridDefinitions.gridDefinitions.Item("NrsVitals").FindColumn("NrsVitals", "RespiratoryTreatment")))
            .AddCtlStrategy(New CtlStrategyO2UpdatedByOnLabel(lblVitals2UpdatedText))
            If Me.HideFieldIfInactive("NrsVitals", "O2SatPre", New Control() {txtSaO2Pre, LblSaO2}) + _
           Me.HideFieldIfInactive("NrsVitals", "O2SatPost", New Control() {txtSaO2Post, LblSaO2Post}) + _
           Me.HideFieldIfInactive("NrsVitals", "TransCO2", New Control() {txtTcCO2, lblTcCO2}) + _
           Me.HideFieldIfInactive("NrsVitals", "TcPO2", New Control() {txtTcPO2, lblTcPO2}) + _
           Me.HideFieldIfInactive("NrsVitals", "RespiratoryTreatment", New Control() {msbRespiratoryTreatment, lblRespiratoryTreatment}) _
           = 0 Then
                grpVitals2.Visible = False
            End If
        End With

        With assess1CtlMgr
            .AddCtlStrategy(New CtlStrategyMultiSelect("RespColor", msbSkinColor, _
                                                FlowsheetGridDefinitions.gridDefinitions.Item("NrsAssessCVResps").FindColumn("NrsAssessCVResps", "RespColor")))
            .AddCtlStrategy(New CtlStrategyMultiSelect("RespRetractions", msbRetractions, _
                                              FlowsheetGridDefinitions.gridDefinitions.Item("NrsAssessCVResps").FindColumn("NrsAssessCVResps", "RespRetractions")))
            .AddCtlStrategy(New CtlStrategyO2UpdatedByOnLabel(lblAssess1UpdatedText))
            If Me.HideFieldIfInactive("NrsAssessCVResps", "RespColor", New Control() {msbSkinColor, lblSkin}) + _
           Me.HideFieldIfInactive("NrsAssessCVResps", "RespRetractions", New Control() {msbRetractions, LblRetract}) _
           = 0 Then
                grpAssess1.Visible = False
            End If
        End With


        With assess2CtlMgr
            .AddCtlStrategy(New CtlStrategyMultiSelect("NeuroActivity", msbActivityLevel, _
                                                        FlowsheetGridDefinitions.gridDefinitions.Item("NrsAssessments").FindColumn("NrsAssessments", "NeuroActivity")))

            .AddCtlStrategy(New CtlStrategyO2UpdatedByOnLabel(lblAssess2UpdatedText))
            If Me.HideFieldIfInactive("NrsAssessments", "NeuroActivity", New Control() {msbActivityLevel, LblActivity}) _
           = 0 Then
                grpAssess2.Visible = False
            End If
        End With

        With envCtlMgr
            .AddCtlStrategy(New CtlStrategyNumericTextBox("ConchaTempBed", txtHumid))
            .AddCtlStrategy(New CtlStrategyO2UpdatedByOnLabel(lblEnvironmentUpdatedText))
            If Me.HideFieldIfInactive("NrsEnvironments", "ConchaTempBed", New Control() {txtHumid, LblHumid}) = 0 Then
                grpEnvironment.Visible = False
            End If

        End With

    End Sub


    ''' <summary>
    ''' Unchecking hides the reason and sets it to DBNull, so no stale reason is read back on save.
    ''' </summary>
    Private Sub chkIntubated_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIntubated.CheckedChanged
        If chkIntubated.Checked = True Then
            lblIntubatedReason.Visible = True
            cmbIntubatedReason.Visible = True
        Else
            lblIntubatedReason.Visible = False
            cmbIntubatedReason.Visible = False
            cmbIntubatedReason.Value = DBNull.Value
        End If
    End Sub


    ''' <summary>
    ''' Closes without calling GetScreenValues on any manager.
    ''' </summary>
    Private Sub cmdCancelAndClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelAndClose.Click

        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Opens the blood gas form modally for the same infant and working time; Using disposes it
    ''' once it closes.
    ''' </summary>
    Private Sub cmdBloodGas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBloodGas.Click
        Using frm As New frmBloodGas(Infant, currentWorkingDateTime)
            frm.ShowDialog()
        End Using

    End Sub

    ''' <summary>
    ''' Shows five times the current weight divided by 1000, rounded up once the fraction reaches
    ''' about 0.1. For a weight of 1500: 1.5 * 5 = 7.5, plus 0.9 = 8.4, and Int gives 8. For 1410:
    ''' 7.05 + 0.9 = 7.95, which gives 7. It reads the calculator's CurrentWeight member, while the
    ''' weight labels read fo.
    ''' </summary>
    Private Sub Calc_Tidal_Volue()
        If weightCalculator.CurrentWeight.WeightFound Then
            lblCalcTidalVolume.Text = "Calculated Tidal Volume: " & Int((weightCalculator.CurrentWeight.Value / 1000) * 5 + 0.9)
        Else
            lblCalcTidalVolume.Text = "Calculate Tidal Volume: Weight not available"
        End If
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowNNMHelp(Me, "O2_Therapy_Detail_Screen.htm")
    End Sub

    ''' <summary>
    ''' Opens the help topic for this screen.
    ''' </summary>
    Private Sub cmdHelp_Click1(sender As System.Object, e As System.EventArgs) Handles cmdHelp.Click
        ShowNNMHelp(Me, "O2_Therapy_Detail_Screen.htm")
    End Sub
End Class
End Namespace
