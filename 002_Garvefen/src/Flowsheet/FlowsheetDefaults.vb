' Builds, in memory, the default grid, split, column, column-description and tab definitions for
' the flowsheet. It also holds the routines that write those defaults, plus O2, RT and value-range
' rows, into the DRAFT and production tables. LoadDefaults must run first. It replaces the three
' shared default collections and creates the shared data adapters that every split and column
' collection is built on. It then calls each Build routine and finally fills the column
' descriptions and tabs. The reset and install routines read the shared defaultGrids, defaultTabs
' and defaultNNMColumnDescriptions collections, so they see whatever the most recent LoadDefaults
' call built.
Imports Garvefen.Flowsheet
Imports Garvefen.Flowsheet.FlowsheetFunctions
Imports Garvefen.NNM


Namespace Flowsheet
''' <summary>
''' Every member is Shared and the class keeps no per-instance state. The Shared collections are
''' process-wide, so a second LoadDefaults call swaps them out for every caller at once, and any
''' reference taken earlier keeps pointing at the old instance.
''' </summary>
Public Class FlowsheetDefaults

    Private Shared gridDataAdapter As Common.DbDataAdapter
    ''' <summary>
    ''' This adapter is handed to every mstGridSplitDefinition created in this class, including the
    ''' one behind InactiveColumnSplit. It holds Nothing until LoadDefaults passes it to
    ''' CreateDaAndFillDs, so no Build routine may run before that call.
    ''' </summary>
    Friend Shared splitsDataAdapter As Common.DbDataAdapter
    ''' <summary>
    ''' Every split's Columns collection in the Build routines is constructed from this adapter.
    ''' Like splitsDataAdapter, it is Nothing until LoadDefaults creates it, which makes the adapter
    ''' step in LoadDefaults a precondition for every grid build.
    ''' </summary>
    Friend Shared columnsDataAdapter As Common.DbDataAdapter

    'Create an inert split which will be used for the "Deactivated Columns" sections of the columns grid
    Public Shared InactiveColumnSplit As mdlGridSplitDefinition

    'Set up defaultGrids - These are the DEFAULT definitions we use in the simulation environment before the user makes any changes
    Friend Shared defaultGrids As New mstGridDefinition(True, NNM.NNMUser.LoadGarvefen)

    'Set up defaultNNMColumnDescriptions - These are the DEFAULT column descriptions we use in the simulation environment before the user makes any changes
    Friend Shared defaultNNMColumnDescriptions As New mstColumnDescriptions(True)

    'Set up the defaults for the tabs for the Flowsheet
    Friend Shared defaultTabs As New mstTabDefinition(True)

    ''' <summary>
    ''' Backing flag for IsDefaultsLoaded. LoadDefaults clears it before rebuilding and sets it only
    ''' after its last step. It therefore stays False while a rebuild is under way and also if any
    ''' step throws, because no handler in LoadDefaults restores it.
    ''' </summary>
    Private Shared _IsDefaultsLoaded As Boolean = False
    ''' <summary>
    ''' Only LoadDefaults changes the value. A True here means the most recent LoadDefaults call got
    ''' past every grid, column-description and tab step without an exception escaping.
    ''' </summary>
    Public Shared ReadOnly Property IsDefaultsLoaded() As Boolean
        Get
            Return _IsDefaultsLoaded
        End Get
    End Property

    ''' <summary>
    ''' The result is a constant True when the function returns at all; a failure in any step
    ''' surfaces as an exception, not as False. The order is fixed: clear the flag, replace the
    ''' three collections, create the adapters, build InactiveColumnSplit, build every grid, then
    ''' the column descriptions and the tabs.
    ''' </summary>
    Public Shared Function LoadDefaults() As Boolean
        'A routine which centralizes all the default grid settings.
        'If we need to redefine any of our core grids, just change them here and the entire system will reflect the changes

        'Set up the defaults for the grids on the Flowsheet
        _IsDefaultsLoaded = False


        'Set up defaultGrids - These are the DEFAULT definitions we use in the simulation environment before the user makes any changes
        defaultGrids = New mstGridDefinition(True)


        'Set up defaultNNMColumnDescriptions - These are the DEFAULT column descriptions we use in the simulation environment before the user makes any changes
        defaultNNMColumnDescriptions = New mstColumnDescriptions(True)

        'Set up the defaults for the tabs for the Flowsheet
        defaultTabs = New mstTabDefinition(True)


        ' The three adapters are created here, after the collections have been replaced and before
        ' anything that takes them as a constructor argument. Each query reads one of the DRAFT
        ' definition tables (grids, splits, columns) filtered on GridID = -999. All three calls
        ' pass the same DaCommands value and the same trailing arguments.
        CreateDaAndFillDs(gridDataAdapter, "SELECT * FROM GridDefinitionsDRAFT WHERE GridID = -999", GenericADO.DaCommands.dacAll, True, New DataTable, Nothing, False)
        ' splitsDataAdapter feeds the split collection behind InactiveColumnSplit a few lines down
        ' and every split collection in the Build routines, so this call must stay ahead of both.
        CreateDaAndFillDs(splitsDataAdapter, "SELECT * FROM GridSplitDefinitionsDRAFT WHERE GridID = -999", GenericADO.DaCommands.dacAll, True, New DataTable, Nothing, False)
        ' columnsDataAdapter is read only inside the Build routines, where each split gets a fresh
        ' mstGridColumnDefinition built on it. Moving any Build call above this line would hand
        ' those collections a Nothing adapter.
        CreateDaAndFillDs(columnsDataAdapter, "SELECT * FROM GridColumnDefinitionsDRAFT WHERE GridID = -999", GenericADO.DaCommands.dacAll, True, New DataTable, Nothing, False)

        'Create the default inactive columns split based on the new standard architecture
        InactiveColumnSplit = CType(New mstGridSplitDefinition(splitsDataAdapter, True).NewEntry, mdlGridSplitDefinition)
        ' NewEntry comes from a split collection created only for this purpose and never assigned
        ' to any grid in defaultGrids. CType throws InvalidCastException if NewEntry returns
        ' anything other than an mdlGridSplitDefinition.
        With InactiveColumnSplit
            ' IsInactiveSplit sets this split apart from the splits made by CreateSplit in the
            ' Build routines, none of which sets the property.
            .IsInactiveSplit = True
            .FieldStr("Caption") = "Deactivated"
            .FieldBool("Fixed") = False
            ' The width property is written directly and set to zero here. None of the Build
            ' routines' splits assigns it, so this is the only split in the class whose width is
            ' forced.
            .MyWidthCalculatedAndAssignedByUIGrid = 0
        End With

        ' The grid builds run in this fixed order, and each one calls defaultGrids.CreateGrid
        ' once. The order here is therefore the order of CreateGrid calls on the collection. All
        ' of them depend on the two adapters created above.
        BuildIVSDefaultGrid()
        ' BuildIVEntriesGrid sets OrderWithinTab to 2 on its grid, while BuildIVSDefaultGrid
        ' leaves that field alone. The IVs tab defined later names both NrsIVEntries and NrsIVs.
        BuildIVEntriesGrid()

        ' Vitals 1 is built on table NrsVitals1 and Vitals 2 on NrsVitals. The Respiratory
        ' Therapy, O2 View, Quick View and Event Tracking grids later pull columns from one or
        ' both of these tables by naming them per column.
        BuildVitals1DefaultGrid()
        BuildVitals2DefaultGrid()

        ' Monitors is the only grid here that sets AllowDefaultColumnValues, and it does so inside
        ' its own Build routine.
        BuildMonitorsGrid()

        ' Two grids share the caption "O2 View" but carry different table names, O2View and
        ' O2ViewNursingOff. Only the second appears in the list that
        ' PopulateProdTabsAndGridsForNewInstall rolls into production by name.
        BuildO2ViewGrid()
        BuildNonNursingO2ViewGrid()

        ' Intake Timeframe Totals is built right after Intake, and the Intake tab later names both
        ' NrsIntakes and IntakeTotals. The totals grid is the one given OrderWithinTab 2.
        BuildIntakesGrid()
        BuildIntakeTotalsGrid()
        BuildOutputGrid()

        ' Respiratory Therapy has its own table name, RespiratoryTherapy, but every column it
        ' defines names NrsVitals as its source table through the eight-argument CreateColumn.
        BuildRTGrid()

        ' Assess 1 and Assess 2 map to NrsAssessCVResps and NrsAssessments, each of which gets its
        ' own column-description group and its own tab later in this class.
        BuildAssess1DefaultGrid()
        BuildAssess2DefaultGrid()

        ' The Nursing Care tab defined later names NrsNursingCares and NrsWounds together. Of the
        ' two grids, only the wounds grid sets OrderWithinTab to 2.
        BuildNursingCareGrid()
        BuildWoundsGrid()

        ' Environments, Parent Interactions and A & Bs each get a single-table tab of their own in
        ' InitializeDefaultTabDefinitions.
        BuildEnvironmentsGrid()
        BuildParentCaresGrid()
        BuildABsGrid()

        ' This grid's table name, InfantO2TherapyRunDetails, is also the table of the O2 Therapy
        ' tab. That tab is the only one created with -1 as its fourth argument and True as its
        ' fifth.
        BuildO2DetailsPseduoGrid()


        ' QuickView, FlowsheetComments, BP, EventsGrid and PatientNotes, together with
        ' RespiratoryTherapy and O2ViewNursingOff above, are the grids that
        ' PopulateProdTabsAndGridsForNewInstall rolls into production by name. Renaming any of
        ' these tables here requires the same change in that list.
        BuildQuickViewGrid()

        BuildFlowsheetViewCommentsGrid()

        ' BP is one of three grids given OrderWithinTab 2; the other two are IntakeTotals and
        ' NrsWounds, both of which are also named by a tab.
        BuildBPGrid()


        ' Event Tracking and Quick View reuse the same three NrsVitals1 columns with the same
        ' widths, so a change to one of them usually has a counterpart in the other.
        BuildEventsGrid()


        ' Patient Notes is the last grid built, so it is the last CreateGrid call on defaultGrids
        ' before the column descriptions and tabs are added.
        BuildNotesGrid()

        'Build the Tab Definitions
        'These need to come after the grids so that the tab will know about the grids

        'Set up the column descriptions for the Flowsheet
        'The Flowsheet will be heavily dependent on these column descriptions
        InitializeNNMColumnDescriptionsFlowsheet()

        'Set up the default tab definitions
        InitializeDefaultTabDefinitions()

        ' The flag is set only after the tab definitions have been added. A caller that reads True
        ' knows this call ran through every step above.
        _IsDefaultsLoaded = True
        Return True
    End Function

    ''' <summary>
    ''' Adds the Assess 1 grid for table NrsAssessCVResps with key column NrsAssessCVRespsID. It has
    ''' a leading split for Time and Rev #, Respiratory and Cardiovascular splits, and a trailing
    ''' split that holds only UpdatedBy. Each column name here also has a description under
    ''' NrsAssessCVResps in InitializeNNMColumnDescriptionsFlowsheet, from DataTime through
    ''' CVCapillaryRefill and UpdatedBy.
    ''' </summary>
    Private Shared Sub BuildAssess1DefaultGrid()


        ' The second string is the table name that other routines in this class pass to
        ' defaultGrids.Entry. The third is the key column, which view-based grids later in the
        ' class leave empty.
        With defaultGrids.CreateGrid("Assess 1", "NrsAssessCVResps", "NrsAssessCVRespsID")
            ' Splits is assigned before any CreateSplit call, the same order every grid in this
            ' class follows. The new split collection is bound to the shared splitsDataAdapter.
            .Splits = New mstGridSplitDefinition(splitsDataAdapter, True)

            'Now set up the Default splits and columns
            With .CreateSplit("", True)
                ' Columns is assigned on the split before any CreateColumn call on it, the same
                ' order every split in this class follows.
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                ' The seven-argument CreateColumn takes the column name, heading text, a Boolean,
                ' three numbers and another Boolean. In this grid the three numbers are always
                ' equal, for example 40, 40, 40 for DataTime.
                .CreateColumn("DataTime", "Time", False, 40, 40, 40, False)
                .CreateColumn("Revision", "Rev #", False, 25, 25, 25, False)
            End With

            With .CreateSplit("Respiratory", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                ' Every Respiratory and Cardiovascular column passes True for both Booleans. The
                ' Time and Rev # columns above pass False for both.
                .CreateColumn("RespColor", "Color", True, 53, 53, 53, True)
                .CreateColumn("RespEffort", "Effort", True, 47, 47, 47, True)
                .CreateColumn("RespRetractions", "Retractions", True, 67, 67, 67, True)
                .CreateColumn("RespBreathSounds", "Breath Sounds", True, 67, 67, 67, True)
                .CreateColumn("RespAirEntry", "Air Entry", True, 30, 30, 30, True)

            End With


            ' The Cardiovascular columns are the CV-prefixed fields of NrsAssessCVResps. Their
            ' descriptions mix multi-select (heart sounds, capillary refill), Boolean (murmur) and
            ' single-select pulse columns that share the same "Pulse" argument.
            With .CreateSplit("Cardiovascular", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("CVHeartSounds", "Heart Sounds", True, 43, 43, 43, True)
                .CreateColumn("CVMurmur", "Murmur", True, 46, 46, 46, True)
                .CreateColumn("CVRadialPulse", "Radial Pulse", True, 38, 38, 38, True)
                .CreateColumn("CVBrachialPulse", "Brachial Pulse", True, 48, 48, 48, True)
                .CreateColumn("CVFemoralPulse", "Femoral Pulse", True, 48, 48, 48, True)
                .CreateColumn("CVPedalPulse", "Pedal Pulse", True, 44, 44, 44, True)
                .CreateColumn("CVCapillaryRefill", "Capillary Refill", True, 46, 46, 46, True)

            End With

            'The "blank" split will force the UpdatedBy column into the data grid so it can be used in our reports (but not show on the screen as a column in the UI)
            'Since we have moved the UpdatedBy fields into mstGridColumnDefinition, this trick is not necessary
            With .CreateSplit("   ", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                ' UpdatedBy is the only column of the trailing split. Like Time and Rev #, it
                ' passes False for both Booleans.
                .CreateColumn("UpdatedBy", "User ID", False, 60, 60, 60, False)
            End With
        End With


    End Sub

    ''' <summary>
    ''' Adds Assess 2 for table NrsAssessments: Integument, Gastrointestinal and Neuro splits sit
    ''' between the Time/Rev # split and the trailing UpdatedBy split. The NrsAssessments
    ''' descriptions define more columns than this grid shows; IntTurgor, GIOstomyAppl, NeuroPupils,
    ''' NeuroHandGrasp and NeuroMotorResp have descriptions but no column here.
    ''' </summary>
    Private Shared Sub BuildAssess2DefaultGrid()


        With defaultGrids.CreateGrid("Assess 2", "NrsAssessments", "NrsAssessmentsID")
            .Splits = New mstGridSplitDefinition(splitsDataAdapter, True)
            'Now set up the Default splits and columns
            With .CreateSplit("", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("DataTime", "Time", False, 40, 40, 40, False)
                .CreateColumn("Revision", "Rev #", False, 25, 25, 25, False)
            End With

            ' The Integument split mixes multi-select descriptions (IntEdema, IntBreakdownText,
            ' IntRashText) with numeric ones (IntHeadCirc, IntLength, IntBPD, IntAbdominalGirth),
            ' all with True for both Booleans.
            With .CreateSplit("Integument", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("IntEdema", "Edema", True, 40, 40, 40, True)
                .CreateColumn("IntBreakdownText", "Breakdown", True, 77, 77, 77, True)
                .CreateColumn("IntRashText", "Rash", True, 77, 77, 77, True)
                .CreateColumn("IntHeadCirc", "Head Circ", True, 32, 32, 32, True)
                .CreateColumn("IntLength", "Lgth", True, 29, 29, 29, True)
                .CreateColumn("IntBPD", "Biparietal", True, 52, 52, 52, True)
                .CreateColumn("IntAbdominalGirth", "Abd Girth", True, 29, 29, 29, True)
            End With

            With .CreateSplit("Gastrointestinal", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("GIAbdomen", "Abdomen", True, 53, 53, 53, True)
                ' GIBowelSounds is the only column in this grid whose three numbers differ: 20,
                ' 59, 59.
                .CreateColumn("GIBowelSounds", "Bowel Sounds", True, 20, 59, 59, True)

            End With

            ' The seven Neuro columns follow the same pattern as the other content splits, True
            ' for both Booleans and three equal numbers per column.
            With .CreateSplit("Neuro", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("NeuroActivity", "Activity", True, 40, 40, 40, True)
                .CreateColumn("NeuroTone", "Tone", True, 30, 30, 30, True)
                .CreateColumn("NeuroMovements", "Movement", True, 60, 60, 60, True)
                .CreateColumn("NeuroReflexes", "Reflexes", True, 48, 48, 48, True)
                .CreateColumn("NeuroSutures", "Sutures", True, 43, 43, 43, True)
                .CreateColumn("NeuroFontanel", "Fontanel", True, 48, 48, 48, True)
                .CreateColumn("NeuroCry", "Cry", True, 23, 23, 23, True)
            End With

            'The "blank" split will force the UpdatedBy column into the data grid so it can be used in our reports (but not show on the screen as a column in the UI)
            'Since we have moved the UpdatedBy fields into mstGridColumnDefinition, this trick is not necessary
            With .CreateSplit("", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("UpdatedBy", "User ID", False, 60, 60, 60, False)
            End With

        End With

    End Sub

    ''' <summary>
    ''' Adds the Nursing Care grid for NrsNursingCares. Its seven care columns mix Boolean
    ''' descriptions (Bath, Cord, Eye, ROM, PT) with multi-select ones (OralCaresID, Position), as
    ''' defined in the NrsNursingCares group later in this class.
    ''' </summary>
    Private Shared Sub BuildNursingCareGrid()


        With defaultGrids.CreateGrid("Nursing Care", "NrsNursingCares", "NrsNursingCaresID")
            .Splits = New mstGridSplitDefinition(splitsDataAdapter, True)
            'Now set up the Default splits and columns
            With .CreateSplit("", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("DataTime", "Time", False, 40, 40, 40, False)
                .CreateColumn("Revision", "Rev #", False, 25, 25, 25, False)
            End With

            With .CreateSplit("Nursing Care", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                ' All seven care columns pass True for both Booleans. Their widths are taken from
                ' the arguments as given and vary from 36 to 96.
                .CreateColumn("Bath", "Bath", True, 38, 38, 38, True)
                .CreateColumn("OralCaresID", "Oral", True, 96, 96, 96, True)
                .CreateColumn("Cord", "Cord", True, 38, 38, 38, True)
                .CreateColumn("Position", "Position", True, 72, 72, 72, True)
                .CreateColumn("Eye", "Eye", True, 36, 36, 36, True)
                .CreateColumn("ROM", "ROM", True, 37, 37, 37, True)
                .CreateColumn("PT", "PT", True, 42, 42, 42, True)
            End With

            'The "blank" split will force the UpdatedBy column into the data grid so it can be used in our reports (but not show on the screen as a column in the UI)
            'Since we have moved the UpdatedBy fields into mstGridColumnDefinition, this trick is not necessary
            With .CreateSplit("   ", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("UpdatedBy", "User ID", False, 60, 60, 60, False)
            End With

        End With

    End Sub

    ''' <summary>
    ''' Adds the Parent Interactions grid for NrsParentCares. Unlike most data-entry grids in this
    ''' class, its three content columns pass False as their last Boolean while keeping True as the
    ''' first.
    ''' </summary>
    Private Shared Sub BuildParentCaresGrid()

        With defaultGrids.CreateGrid("Parent Interactions", "NrsParentCares", "NrsParentCaresID")
            .Splits = New mstGridSplitDefinition(splitsDataAdapter, True)
            'Now set up the Default splits and columns
            With .CreateSplit("", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("DataTime", "Time", False, 40, 40, 40, False)
                .CreateColumn("Revision", "Rev #", False, 25, 25, 25, False)
            End With

            With .CreateSplit("Parent Interactions", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                ' Person and ParentProvidedsText are multi-select columns in the NrsParentCares
                ' descriptions, and the length-of-time column is numeric with the unit argument
                ' "min".
                .CreateColumn("Person", "Person Interacting", True, 79, 79, 79, False)
                .CreateColumn("InteventionLength", "Intervention Length of Time (minutes)", True, 92, 92, 92, False)
                .CreateColumn("ParentProvidedsText", "Care Provided", True, 274, 274, 274, False)

            End With

            'The "blank" split will force the UpdatedBy column into the data grid so it can be used in our reports (but not show on the screen as a column in the UI)
            'Since we have moved the UpdatedBy fields into mstGridColumnDefinition, this trick is not necessary
            With .CreateSplit("   ", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("UpdatedBy", "User ID", False, 60, 60, 60, False)
            End With
        End With

    End Sub

    ''' <summary>
    ''' Adds the Intake grid for NrsIntakes. Time and Rev # get narrower numbers here (35 and 23)
    ''' than in most grids, and its trailing UpdatedBy split uses 46.
    ''' </summary>
    Private Shared Sub BuildIntakesGrid()

        With defaultGrids.CreateGrid("Intake", "NrsIntakes", "NrsIntakesID")
            .Splits = New mstGridSplitDefinition(splitsDataAdapter, True)
            'Now set up the Default splits and columns
            With .CreateSplit("", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("DataTime", "Time", False, 35, 35, 35, False)
                .CreateColumn("Revision", "Rev #", False, 23, 23, 23, False)
            End With

            With .CreateSplit("Intake Time/Type", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                ' The first three Intake Time/Type columns pass False then True for the two
                ' Booleans, while FeedingCues onward pass True then False. DietID is a special
                ' Diet column in the descriptions, and MethodID is a single-select column.
                .CreateColumn("DietID", "Diet", False, 88, 88, 88, True)
                .CreateColumn("CaloriesPerOunce", "Cals per oz", False, 27, 27, 27, True)
                .CreateColumn("MethodID", "Method", False, 60, 60, 60, True)
                .CreateColumn("FeedingCues", "Feeding Cues", True, 45, 45, 45, False)
                .CreateColumn("FeedingQualities", "Feeding Quality", True, 51, 51, 51, False)
                .CreateColumn("FeedingInterventions", "Feeding Interventions", True, 69, 69, 69, False)
                .CreateColumn("FedBy", "Fed By", True, 31, 31, 31, False)
            End With

            With .CreateSplit("Intake Amounts", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                ' In Intake Amounts, BreastMinutes is the one column passing False as its first
                ' Boolean; the other three pass True.
                .CreateColumn("Amount", "Amount ml", True, 43, 43, 43, False)
                .CreateColumn("BreastMinutes", "Breast Minutes", False, 45, 45, 45, False)
                .CreateColumn("ResidualsText", "Resid type", True, 39, 39, 39, False)
                .CreateColumn("ResidAmount", "Resid ml", True, 40, 40, 40, False)

            End With

            'The "blank" split will force the UpdatedBy column into the data grid so it can be used in our reports (but not show on the screen as a column in the UI)
            'Since we have moved the UpdatedBy fields into mstGridColumnDefinition, this trick is not necessary
            With .CreateSplit("  ", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                ' The trailing split here is created with a caption of two spaces rather than the
                ' three used by most other grids in this class.
                .CreateColumn("UpdatedBy", "User ID", False, 46, 46, 46, False)
            End With
        End With

    End Sub

    ''' <summary>
    ''' Adds Intake Timeframe Totals over the IntakeTotals table with an empty key column. It has a
    ''' single split with no Time/Rev # split and no UpdatedBy split, and OrderWithinTab is set to 2
    ''' before the split is created.
    ''' </summary>
    Private Shared Sub BuildIntakeTotalsGrid()


        ' The key column argument is an empty string here, as it is for the other view-based
        ' grids: FlowsheetComments, BP, O2View, O2ViewNursingOff, QuickView, EventsGrid and
        ' PatientNotes.
        With defaultGrids.CreateGrid("Intake Timeframe Totals", "IntakeTotals", "") 'IntakeTotals view
            .Splits = New mstGridSplitDefinition(splitsDataAdapter, True)
            .FieldInt("OrderWithinTab") = 2
            With .CreateSplit("Intake Timeframe Totals", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                ' The time column here is IntakeDateTime, not DataTime, which matches the
                ' IntakeTotals description group, where IntakeDateTime is the only time column.
                .CreateColumn("IntakeDateTime", "Time", False, 35, 35, 35, False)
                .CreateColumn("POml", "PO ml", False, 30, 30, 30, False)
                .CreateColumn("NgGtml", "NG/GT ml", False, 40, 40, 40, False)
                .CreateColumn("TotalForTimeml", "Total ml", False, 40, 40, 40, False)
                .CreateColumn("RunningTotalml", "24 hour ml", False, 40, 40, 40, False)


            End With
        End With

    End Sub

    ''' <summary>
    ''' Adds the Flowsheet Comments grid with one split holding Time, Rev # and User ID alongside
    ''' the section and comment text, so UpdatedBy is a visible column here instead of sitting in a
    ''' trailing split. The grid is rolled into production by name in
    ''' PopulateProdTabsAndGridsForNewInstall.
    ''' </summary>
    Private Shared Sub BuildFlowsheetViewCommentsGrid()


        With defaultGrids.CreateGrid("Flowsheet Comments", "FlowsheetComments", "")
            .Splits = New mstGridSplitDefinition(splitsDataAdapter, True)
            'Now set up the Default splits and columns
            With .CreateSplit("Flowsheet Comments", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("DataTime", "Time", False, 35, 35, 35, False)
                .CreateColumn("Revision", "Rev #", False, 30, 30, 30, False)
                .CreateColumn("UpdatedBy", "User ID", False, 45, 45, 45, False)
                .CreateColumn("SectionName", "Section", False, 140, 140, 140, False)
                ' Comments is one of the few columns whose three numbers differ: 140, 1000 and
                ' 450, with the third lying between the other two.
                .CreateColumn("Comments", "Comments", False, 140, 1000, 450, False)
            End With
        End With

    End Sub

    ''' <summary>
    ''' Adds Blood Pressure Details for table BP with an empty key column and OrderWithinTab 2. Its
    ''' nine columns form three Syst/Dias/Mean groups (Cuff, Art, UAC), all with True, 52, 52, 52
    ''' and False.
    ''' </summary>
    Private Shared Sub BuildBPGrid()


        With defaultGrids.CreateGrid("Blood Pressure Details", "BP", "")
            .Splits = New mstGridSplitDefinition(splitsDataAdapter, True)
            .FieldInt("OrderWithinTab") = 2
            'Now set up the Default splits and columns
            With .CreateSplit("Blood Pressure Details", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                ' No column-description group in this class is created for table BP, unlike
                ' NrsVitals1, whose BPText column is a special BPText type.
                .CreateColumn("CuffSyst", "Cuff Syst", True, 52, 52, 52, False)
                .CreateColumn("CuffDias", "Cuff Dias", True, 52, 52, 52, False)
                .CreateColumn("CuffMean", "Cuff Mean", True, 52, 52, 52, False)
                .CreateColumn("ArtSyst", "Art Syst", True, 52, 52, 52, False)
                .CreateColumn("ArtDias", "Art Dias", True, 52, 52, 52, False)
                .CreateColumn("ArtMean", "Art Mean", True, 52, 52, 52, False)
                .CreateColumn("UACSyst", "UAC Syst", True, 52, 52, 52, False)
                .CreateColumn("UACDias", "UAC Dias", True, 52, 52, 52, False)
                .CreateColumn("UACMean", "UAC Mean", True, 52, 52, 52, False)
            End With
        End With

    End Sub

    ''' <summary>
    ''' Adds the Output grid for NrsOutputs. It has one split for urine, stool, emesis, NG and
    ''' hemofiltrate, then two chest-tube splits whose columns differ only by the digit 1 or 2 in
    ''' their names, then the UpdatedBy split.
    ''' </summary>
    Private Shared Sub BuildOutputGrid()


        With defaultGrids.CreateGrid("Output", "NrsOutputs", "NrsOutputsID")
            .Splits = New mstGridSplitDefinition(splitsDataAdapter, True)
            'Now set up the Default splits and columns

            With .CreateSplit("", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("DataTime", "Time", False, 37, 37, 37, False)
                .CreateColumn("Revision", "Rev #", False, 23, 23, 23, False)
            End With

            With .CreateSplit("Urine/Stool/Emesis/NG/Abdomen", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                ' UrineSource is the only column in this grid passing True as its last Boolean;
                ' every other content column passes False.
                .CreateColumn("UrineSource", "Urine collect", True, 37, 37, 37, True)
                .CreateColumn("UrineCC", "Urine ml", True, 33, 33, 33, False)
                .CreateColumn("StoolSource", "Stool collect", True, 36, 36, 36, False)
                .CreateColumn("StoolType", "Stool type", True, 35, 35, 35, False)
                .CreateColumn("StoolCC", "Stool ml", True, 33, 33, 33, False)
                .CreateColumn("PeriCare", "Peri Care", True, 41, 41, 41, False)
                .CreateColumn("EmesisType", "Emesis type", True, 41, 41, 41, False)
                .CreateColumn("EmesisCC", "Emesis ml", True, 41, 41, 41, False)
                .CreateColumn("NGTubeType", "Tube type", True, 31, 31, 31, False)
                .CreateColumn("NGDrngMeth", "Drain meth", True, 31, 31, 31, False)
                .CreateColumn("NGOutputType", "Output type", True, 38, 38, 38, False)
                .CreateColumn("NGCC", "Output ml", True, 38, 38, 38, False)
                .CreateColumn("Hemofiltrate", "Hemfl ml", True, 34, 34, 34, False)
            End With

            ' The split captions end in L and R while the column names use 1 and 2. The NrsOutputs
            ' descriptions follow the same pairing, with "Left" captions for CTCollector1 and
            ' "Right" captions for CTCollector2.
            With .CreateSplit("Chest Tube Collect - L", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("CTCollector1Location", "Loc", True, 34, 34, 34, False)
                .CreateColumn("CTCollector1H2OPressure", "H2O Press", True, 33, 33, 33, False)
                .CreateColumn("CTCollector1DrngCharsText", "Drng Type", True, 31, 31, 31, False)
                .CreateColumn("CTCollector1Function", "Func", True, 30, 30, 30, False)
                .CreateColumn("CTCollector1CC", "ml", True, 31, 31, 31, False)
            End With


            With .CreateSplit("Chest Tube Collect - R", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("CTCollector2Location", "Loc", True, 34, 34, 34, False)
                .CreateColumn("CTCollector2H2OPressure", "H2O Press", True, 33, 33, 33, False)
                .CreateColumn("CTCollector2DrngCharsText", "Drng Type", True, 31, 31, 31, False)
                .CreateColumn("CTCollector2Function", "Func", True, 30, 30, 30, False)
                .CreateColumn("CTCollector2CC", "ml", True, 31, 31, 31, False)
            End With

            'The "blank" split will force the UpdatedBy column into the data grid so it can be used in our reports (but not show on the screen as a column in the UI)
            'Since we have moved the UpdatedBy fields into mstGridColumnDefinition, this trick is not necessary
            With .CreateSplit("   ", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("UpdatedBy", "User ID", False, 49, 49, 49, False)
            End With
        End With

    End Sub

    ''' <summary>
    ''' Adds the Wound/Line Care grid for NrsWounds. Its leading split has only Rev # and no Time
    ''' column, and the NrsWounds description group likewise defines no DataDate or DataTime.
    ''' </summary>
    Private Shared Sub BuildWoundsGrid()


        With defaultGrids.CreateGrid("Wound/Line Care", "NrsWounds", "NrsWoundsID")
            .Splits = New mstGridSplitDefinition(splitsDataAdapter, True)
            .FieldInt("OrderWithinTab") = 2 'This makes sure grid is second on its tab
            'Now set up the Default splits and columns
            With .CreateSplit("", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                ' With only Revision in the leading split, this grid has no time column at all,
                ' unlike the other data-entry grids in this class.
                .CreateColumn("Revision", "Rev #", False, 23, 23, 23, False)
            End With

            With .CreateSplit("Wound/Line Care", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("Type", "Type", True, 35, 35, 35, False)
                .CreateColumn("Location", "Loc", True, 36, 36, 36, False)
                .CreateColumn("TubeDepth", "Tube Depth cm", True, 36, 36, 36, False)
                .CreateColumn("Dressing", "Dressing", True, 49, 49, 49, False)
                .CreateColumn("Appearance", "Apprnce", True, 52, 52, 52, False)
                .CreateColumn("Drainage", "Drainage", True, 52, 52, 52, False)
            End With


            'The "blank" split will force the UpdatedBy column into the data grid so it can be used in our reports (but not show on the screen as a column in the UI)
            'Since we have moved the UpdatedBy fields into mstGridColumnDefinition, this trick is not necessary
            With .CreateSplit("   ", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("UpdatedBy", "User ID", False, 47, 47, 47, False)
            End With
        End With

    End Sub

    ''' <summary>
    ''' Adds the A &amp; Bs grid for table NrsABs with key column NrsABSID, the same spelling used
    ''' for the ManualID description under NrsABs. EntryType, HR and Stimulation reappear in Quick
    ''' View, drawn from NrsABs by naming the table per column.
    ''' </summary>
    Private Shared Sub BuildABsGrid()


        ' The key column argument must match the ID column description spelled NrsABSID, with
        ' capital S, B and S, in the NrsABs group.
        With defaultGrids.CreateGrid("A & Bs", "NrsABs", "NrsABSID")
            .Splits = New mstGridSplitDefinition(splitsDataAdapter, True)
            'Now set up the Default splits and columns
            With .CreateSplit("", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("DataTime", "Time", False, 40, 40, 40, False)
                .CreateColumn("Revision", "Rev #", False, 25, 25, 25, False)
            End With

            With .CreateSplit("Desaturation / Apnea Bradycardia", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                ' EntryType passes False as its first Boolean, while every other column of this
                ' split passes True. In the descriptions, EntryType is a single-select column.
                .CreateColumn("EntryType", "Entry Type", False, 70, 70, 70, False)
                .CreateColumn("Observation", "Summary Observations", True, 131, 131, 131, False)
                .CreateColumn("HR", "HR", True, 39, 39, 39, False)
                .CreateColumn("Color", "Color", True, 41, 41, 41, False)
                .CreateColumn("LengthOfBrady", "Length of bradycardia (seconds)", True, 64, 64, 64, False)
                .CreateColumn("RespPattern", "Resp. Pattern", True, 49, 49, 49, False)
                .CreateColumn("Activity", "Activity", True, 88, 88, 88, False)
                .CreateColumn("Stimulation", "Stimulat", True, 50, 50, 50, False)
                .CreateColumn("SaO2", "SaO2", True, 38, 38, 38, False)
            End With

            'The "blank" split will force the UpdatedBy column into the data grid so it can be used in our reports (but not show on the screen as a column in the UI)
            'Since we have moved the UpdatedBy fields into mstGridColumnDefinition, this trick is not necessary
            With .CreateSplit("   ", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("UpdatedBy", "User ID", False, 60, 60, 60, False)
            End With
        End With

    End Sub

    ''' <summary>
    ''' Adds the Environment grid for NrsEnvironments. Its content columns pass True as the last
    ''' Boolean, except HumidityBed and ConchaTempBed, which pass False.
    ''' </summary>
    Private Shared Sub BuildEnvironmentsGrid()


        With defaultGrids.CreateGrid("Environment", "NrsEnvironments", "NrsEnvironmentsID")
            .Splits = New mstGridSplitDefinition(splitsDataAdapter, True)
            'Now set up the Default splits and columns
            With .CreateSplit("", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("DataTime", "Time", False, 40, 40, 40, False)
                .CreateColumn("Revision", "Rev #", False, 25, 25, 25, False)
            End With

            With .CreateSplit("Environment", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("DevEnvText", "Dev/Env interventions", True, 115, 115, 115, True)
                ' HumidityBed and ConchaTempBed are numeric descriptions. Lumens is numeric too
                ' but keeps True as its last Boolean, so that flag is not tied to the description
                ' type.
                .CreateColumn("HumidityBed", "Humidity % Env", True, 50, 50, 50, False)
                .CreateColumn("ConchaTempBed", "Humidifier temp to bed", True, 56, 56, 56, False)
                .CreateColumn("PhototherapyText", "Phototherapy", True, 81, 81, 81, True)
                .CreateColumn("Lights", "Lights", True, 57, 57, 57, True)
                .CreateColumn("Lumens", "Lumens", True, 54, 54, 54, True)
                .CreateColumn("EyesCovered", "Eyes covered", True, 53, 53, 53, True)
            End With



            'The "blank" split will force the UpdatedBy column into the data grid so it can be used in our reports (but not show on the screen as a column in the UI)
            'Since we have moved the UpdatedBy fields into mstGridColumnDefinition, this trick is not necessary
            With .CreateSplit("   ", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("UpdatedBy", "User ID", False, 60, 60, 60, False)
            End With
        End With

    End Sub

    ''' <summary>
    ''' Adds the Monitors grid for NrsMonitors with three monitor splits (cardio-respiratory, oxygen
    ''' saturation, UAC). Each opens with a Boolean on column followed by its low and high limit
    ''' columns, and every content column passes True for both Booleans.
    ''' </summary>
    Private Shared Sub BuildMonitorsGrid()


        With defaultGrids.CreateGrid("Monitors", "NrsMonitors", "NrsMonitorsID")
            ' AllowDefaultColumnValues is set before Splits is assigned. No other grid in this
            ' class sets this field.
            .FieldBool("AllowDefaultColumnValues") = True
            .Splits = New mstGridSplitDefinition(splitsDataAdapter, True)
            'Now set up the Default splits and columns
            With .CreateSplit("", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("DataTime", "Time", False, 40, 40, 40, False)
                .CreateColumn("Revision", "Rev #", False, 25, 25, 25, False)
            End With

            ' The limit columns here are numeric descriptions under NrsMonitors, each created with
            ' 1 as the CreateNumericColumn fourth argument.
            With .CreateSplit("Cardio-Respiratory Monitor", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("CRMonitorOn", "CR Monitor On", True, 42, 42, 42, True)
                .CreateColumn("CardLL", "HR LL", True, 35, 35, 35, True)
                .CreateColumn("CardHL", "HR HL", True, 34, 34, 34, True)
                .CreateColumn("RespLL", "Resp LL", True, 31, 31, 31, True)
                .CreateColumn("RespHL", "Resp HL", True, 39, 39, 39, True)
                .CreateColumn("ApneaDelay", "Apnea Delay", True, 44, 44, 44, True)
            End With


            With .CreateSplit("Oxygen Saturation", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("O2SatMonitorOn", "O2 Monitor On", True, 47, 47, 47, True)
                .CreateColumn("O2LL", "O2 LL", True, 42, 42, 42, True)
                .CreateColumn("O2HL", "O2 HL", True, 45, 45, 45, True)
            End With

            With .CreateSplit("UAC Monitor", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("UACMonitorOn", "UAC Monitor On", True, 42, 42, 42, True)
                .CreateColumn("SystLL", "Syst LL", True, 37, 37, 37, True)
                .CreateColumn("SysHL", "Syst HL", True, 37, 37, 37, True)
                .CreateColumn("DiasLL", "Dias LL", True, 36, 36, 36, True)
                .CreateColumn("DiasHL", "Dias HL", True, 36, 36, 36, True)
                .CreateColumn("MeanLL", "Mean LL", True, 35, 35, 35, True)
                .CreateColumn("MeanHL", "Mean HL", True, 36, 36, 36, True)
            End With
            'The "blank" split will force the UpdatedBy column into the data grid so it can be used in our reports (but not show on the screen as a column in the UI)
            'Since we have moved the UpdatedBy fields into mstGridColumnDefinition, this trick is not necessary
            With .CreateSplit("   ", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("UpdatedBy", "User ID", False, 60, 60, 60, False)
            End With
        End With

    End Sub

    ''' <summary>
    ''' Adds the Vitals 1 grid for NrsVitals1. BPText passes False as its first Boolean where the
    ''' other vital-sign columns pass True, and its description is a special BPText column rather
    ''' than a numeric one.
    ''' </summary>
    Private Shared Sub BuildVitals1DefaultGrid()


        With defaultGrids.CreateGrid("Vitals 1", "NrsVitals1", "NrsVitals1ID")
            .Splits = New mstGridSplitDefinition(splitsDataAdapter, True)
            'Now set up the Default splits and columns
            With .CreateSplit("", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("DataTime", "Time", False, 40, 40, 40, False)
                .CreateColumn("Revision", "Rev #", False, 25, 25, 25, False)
            End With


            With .CreateSplit("Vital Signs", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                ' IDVerified is a Boolean description and is the first content column of the Vital
                ' Signs split; the temperature columns that follow are numeric descriptions.
                .CreateColumn("IDVerified", "Two ID Bands", True, 37, 37, 37, False)
                .CreateColumn("TempPTAxillary", "Temp PT Axlry", True, 38, 38, 38, False)
                .CreateColumn("TempISC", "Temp ISC", True, 33, 33, 33, False)
                .CreateColumn("SetTempISC", "Set Temp ISC", True, 33, 33, 33, False)
                .CreateColumn("TempOfEnv", "Temp ENV", True, 33, 33, 33, False)
                .CreateColumn("TempEnvID", "ENV", True, 76, 76, 76, False)
                .CreateColumn("HeartRate", "HR", True, 28, 28, 28, False)
                .CreateColumn("Respirations", "RR", True, 28, 28, 28, False)
                ' BPText is 113 wide here, and Event Tracking repeats the same 113 width and False
                ' first Boolean when it pulls BPText from NrsVitals1.
                .CreateColumn("BPText", "BP readings", False, 113, 113, 113, False)

                ' PainScore and SedationScore are ScoreTree special columns in the descriptions,
                ' and ComfortText is multi-select.
                .CreateColumn("PainScore", "Pain Score", True, 40, 40, 40, False)
                .CreateColumn("SedationScore", "Sed Score", True, 34, 34, 34, False)
                .CreateColumn("ComfortText", "Comfort", True, 52, 52, 52, False)
                .CreateColumn("TempCoolingSet", "Cooling Set Temp", True, 43, 43, 43, False)
                .CreateColumn("TempPtEsophagus", "Temp PT Esph", True, 34, 34, 34, False)
                .CreateColumn("TempPtScalp", "Temp PT Sclp", True, 34, 34, 34, False)
                .CreateColumn("TempPtRectal", "Temp PT Rectl", True, 35, 35, 35, False)
                .CreateColumn("TempPTUnspecified", "Temp PT", True, 33, 33, 33, False)


            End With


            'The "blank" split will force the UpdatedBy column into the data grid so it can be used in our reports (but not show on the screen as a column in the UI)
            'Since we have moved the UpdatedBy fields into mstGridColumnDefinition, this trick is not necessary
            With .CreateSplit("   ", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("UpdatedBy", "User ID", False, 60, 60, 60, False)
            End With
        End With

    End Sub


    ''' <summary>
    ''' Adds the Vitals 2 grid for table NrsVitals. O2Percent and O2Mode pass False as their first
    ''' Boolean, and O2Mode's description is a special O2Details column. The same NrsVitals columns
    ''' reappear with other widths and headings in the Respiratory Therapy and O2 View grids.
    ''' </summary>
    Private Shared Sub BuildVitals2DefaultGrid()

        With defaultGrids.CreateGrid("Vitals 2", "NrsVitals", "NrsVitalsID")
            .Splits = New mstGridSplitDefinition(splitsDataAdapter, True)
            'Now set up the Default splits and columns
            With .CreateSplit("", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("DataTime", "Time", False, 40, 40, 40, False)
                .CreateColumn("Revision", "Rev #", False, 25, 25, 25, False)
            End With


            With .CreateSplit("Vital Signs and O2 Therapy", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("O2SatPre", "SaO2 (pre)", True, 34, 34, 34, False)
                .CreateColumn("O2SatPost", "SaO2 (post)", True, 34, 34, 34, False)
                ' O2Percent and O2Mode are the only two columns of this split passing False as the
                ' first Boolean; Respiratory Therapy repeats that choice for the same two columns.
                .CreateColumn("O2Percent", "O2%", False, 33, 33, 33, False)
                .CreateColumn("O2Mode", "O2 Mode", False, 83, 83, 83, False)
                .CreateColumn("TransCO2", "TcCO2", True, 40, 40, 40, False)
                .CreateColumn("SuctionLocation", "Suction Loc", True, 55, 55, 55, False)
                .CreateColumn("SuctionMethod", "Suction Method", True, 58, 58, 58, False)
                .CreateColumn("SuctionResultsID", "Suction Results", True, 60, 60, 60, False)
                .CreateColumn("NasalAssessmentsID", "Nasal Assessment", True, 90, 90, 90, False)
                .CreateColumn("NIRSHead", "NIRS Head", True, 37, 37, 37, False)
                .CreateColumn("NIRSKidney", "NIRS Kidney", True, 39, 39, 39, False)
            End With

            'The "blank" split will force the UpdatedBy column into the data grid so it can be used in our reports (but not show on the screen as a column in the UI)
            'Since we have moved the UpdatedBy fields into mstGridColumnDefinition, this trick is not necessary
            With .CreateSplit("   ", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("UpdatedBy", "User ID", False, 60, 60, 60, False)
            End With
        End With

    End Sub


    ''' <summary>
    ''' Adds the IVs grid for NrsIVs. Its leading split carries the user-assigned IV ID and the
    ''' start and stop times instead of DataTime, which matches the NrsIVs descriptions, where no
    ''' DataTime is defined.
    ''' </summary>
    Private Shared Sub BuildIVSDefaultGrid()

        With defaultGrids.CreateGrid("IVs", "NrsIVs", "NrsIVsID")
            .Splits = New mstGridSplitDefinition(splitsDataAdapter, True)

            'Now set up the Default splits and columns
            With .CreateSplit("", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                ' IVIDUserAssigned is a text description with length 4, the shortest text length
                ' in this class.
                .CreateColumn("IVIDUserAssigned", "IV ID", False, 20, 20, 20, False)
                .CreateColumn("Revision", "Rev #", False, 25, 25, 25, False)
                .CreateColumn("StartTime", "Start Time", False, 36, 36, 36, False)
                ' StopTime is the one column here whose third number, 34, is below the first two,
                ' 36 and 36.
                .CreateColumn("StopTime", "Stop Time", False, 36, 36, 34, False)
            End With
            'Split for doing multiple component rows
            With .CreateSplit("IVs", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                ' ComponentsDescription passes 278, 350 and 278; it and BagHungBy are special
                ' columns (IVComponents and BagHungBy) in the NrsIVs descriptions.
                .CreateColumn("ComponentsDescription", "Fluids", False, 278, 350, 278, False)
                .CreateColumn("BagHungBy", "Bag Hung By", True, 74, 74, 74, False)
                .CreateColumn("ContinuedFromID", "Yesterday IV ID", True, 57, 57, 57, False)
            End With
            'The "blank" split will force the UpdatedBy column into the data grid so it can be used in our reports (but not show on the screen as a column in the UI)
            'Since we have moved the UpdatedBy fields into mstGridColumnDefinition, this trick is not necessary
            With .CreateSplit("   ", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("UpdatedBy", "User ID", False, 60, 60, 60, False)
            End With
        End With

    End Sub


    ''' <summary>
    ''' Adds IV Flow Detail for NrsIVEntries, placed second on its tab through OrderWithinTab.
    ''' AmtInfusedLastHr and IVEntryTotal are calculated fields in the NrsIVEntries descriptions,
    ''' and they, together with PumpZeroed, pass False as the first Boolean.
    ''' </summary>
    Private Shared Sub BuildIVEntriesGrid()
        With defaultGrids.CreateGrid("IV Flow Detail", "NrsIVEntries", "NrsIVEntriesID")
            .Splits = New mstGridSplitDefinition(splitsDataAdapter, True)
            ' OrderWithinTab is set on the grid before its splits are created, the same position
            ' used in the other grids that set it.
            .FieldInt("OrderWithinTab") = 2
            'Now set up the Default splits and columns
            With .CreateSplit("", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("DataTime", "Time", False, 40, 40, 40, False)
                .CreateColumn("Revision", "Rev #", False, 25, 25, 25, False)
            End With


            ' The content split's caption is the text "No IV Selected"; the column set under it
            ' stays the same whatever the caption.
            With .CreateSplit("No IV Selected", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("SiteCheck", "Site Chk", True, 29, 29, 29, False)
                .CreateColumn("Site", "Site", True, 47, 47, 47, True)
                .CreateColumn("Rate", "Rate", True, 33, 33, 33, True)
                .CreateColumn("AmtOnPump", "Amt On Pump", True, 43, 43, 43, False)
                .CreateColumn("PumpZeroed", "Pump Zeroed", False, 43, 43, 43, False)
                ' Site and Rate are the only columns here passing True as the last Boolean; Site
                ' is multi-select and Rate is numeric in the descriptions.
                .CreateColumn("AmtInfusedLastHr", "Amt Infused", False, 43, 43, 43, False)
                .CreateColumn("IVEntryTotal", "Total", False, 43, 43, 43, False)
            End With


            'The "blank" split will force the UpdatedBy column into the data grid so it can be used in our reports (but not show on the screen as a column in the UI)
            'Since we have moved the UpdatedBy fields into mstGridColumnDefinition, this trick is not necessary
            With .CreateSplit("   ", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("UpdatedBy", "User ID", False, 45, 45, 45, False)
            End With
        End With


    End Sub

    ''' <summary>
    ''' Adds the Respiratory Therapy grid: table name RespiratoryTherapy with key NrsVitalsID. Every
    ''' column uses the eight-argument CreateColumn naming NrsVitals as its source table. Its four
    ''' content columns are the first four of Vitals 2's main split with different widths.
    ''' </summary>
    Private Shared Sub BuildRTGrid()

        ' The key column is NrsVitalsID, the ManualID column of the NrsVitals description group,
        ' not a column named after RespiratoryTherapy.
        With defaultGrids.CreateGrid("Respiratory Therapy", "RespiratoryTherapy", "NrsVitalsID")  'RT view
            .Splits = New mstGridSplitDefinition(splitsDataAdapter, True)
            'Now set up the Default splits and columns
            With .CreateSplit("", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                ' The eight-argument CreateColumn adds a source table name in front of the seven
                ' arguments used elsewhere. Even the trailing UpdatedBy column names NrsVitals
                ' here.
                .CreateColumn("NrsVitals", "DataTime", "Time", False, 47, 47, 47, False)
                .CreateColumn("NrsVitals", "Revision", "Rev #", False, 26, 26, 26, False)
            End With


            With .CreateSplit("Respiratory Therapy", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                ' These four columns match O2SatPre, O2SatPost, O2Percent and O2Mode in Vitals 2,
                ' with the same first Booleans (True, True, False, False) and different widths.
                .CreateColumn("NrsVitals", "O2SatPre", "SaO2 (pre)", True, 34, 34, 34, False)
                .CreateColumn("NrsVitals", "O2SatPost", "SaO2 (post)", True, 33, 33, 33, False)
                .CreateColumn("NrsVitals", "O2Percent", "O2%", False, 27, 27, 27, False)
                .CreateColumn("NrsVitals", "O2Mode", "O2 Mode", False, 93, 93, 93, False)


            End With

            'The "blank" split will force the UpdatedBy column into the data grid so it can be used in our reports (but not show on the screen as a column in the UI)
            'Since we have moved the UpdatedBy fields into mstGridColumnDefinition, this trick is not necessary
            With .CreateSplit("   ", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("NrsVitals", "UpdatedBy", "User ID", False, 79, 79, 79, False)
            End With
        End With


    End Sub

    ''' <summary>
    ''' Adds the O2 View grid over the O2View table with an empty key column. Its columns come from
    ''' four tables named per column: O2View for date and time, NrsVitals for oxygen readings and
    ''' suction and nasal fields, InfantO2TherapyRunDetails for device settings, and NrsBloodGases
    ''' for the blood-gas split.
    ''' </summary>
    Private Shared Sub BuildO2ViewGrid()
        With defaultGrids.CreateGrid("O2 View", "O2View", "") 'O2View view
            .Splits = New mstGridSplitDefinition(splitsDataAdapter, True)
            'Now set up the Default splits and columns
            With .CreateSplit("O2 View", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                ' DataDate and DataTime are the only two columns defined in the O2View description
                ' group, and they are the only columns this grid takes from O2View.
                .CreateColumn("O2View", "DataDate", "Date", True, 60, 60, 60, False)
                .CreateColumn("O2View", "DataTime", "Time", True, 40, 40, 40, False)
                'If we have more than one of these, we must convert back to array because the grid doesn't like them as strings any more
                .CreateColumn("NrsVitals", "O2Percent", "O2 %", True, 33, 33, 33, False)
                .CreateColumn("NrsVitals", "O2Mode", "Delivery Mode", True, 83, 83, 83, False)
                .CreateColumn("NrsVitals", "O2SatPre", "O2 Sat Pre", True, 33, 33, 33, False)
                .CreateColumn("NrsVitals", "O2SatPost", "O2 Sat Post", True, 33, 33, 33, False)
                .CreateColumn("NrsVitals", "TransCO2", "TcCO2", True, 40, 40, 40, False)

            End With

            ' O2 Detail is created with False while the O2 View and Blood Gases splits around it
            ' are created with True. Its columns come from InfantO2TherapyRunDetails except for
            ' four NrsVitals columns.
            With .CreateSplit("O2 Detail", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)

                .CreateColumn("InfantO2TherapyRunDetails", "VentType", "Vent Brand", True, 58, 58, 58, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentSN", "Vent Barcode", True, 103, 103, 103, False)

                .CreateColumn("InfantO2TherapyRunDetails", "FlowRate", "Flow Rate", True, 42, 42, 42, False)
                .CreateColumn("InfantO2TherapyRunDetails", "CPAPBackgroundRate", "CPAP Background Rate", True, 68, 68, 68, False)
                .CreateColumn("InfantO2TherapyRunDetails", "O2CPAPValue", "CPAP Value", True, 41, 41, 41, False)

                .CreateColumn("InfantO2TherapyRunDetails", "CPAPNasalProngsLength", "Nasal Prongs Length", True, 45, 45, 45, False)
                .CreateColumn("InfantO2TherapyRunDetails", "NasalProngsSize", "Nasal Prongs Size", True, 55, 55, 55, False)

                .CreateColumn("InfantO2TherapyRunDetails", "Intubated", "Intubated", True, 51, 51, 51, False)
                .CreateColumn("InfantO2TherapyRunDetails", "IntubatedReason", "Intubated Reason", True, 61, 61, 61, False)

                .CreateColumn("InfantO2TherapyRunDetails", "VentTidalVolume", "Vent Tidal Volume", True, 40, 40, 40, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentMinVolume", "Vent Min Volume", True, 41, 41, 41, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentRate", "Vent Rate", True, 32, 32, 32, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentPEEP", "Vent PEEP", True, 34, 34, 34, False)
                .CreateColumn("InfantO2TherapyRunDetails", "PeepLow", "Peep Low", True, 42, 42, 42, False)
                .CreateColumn("InfantO2TherapyRunDetails", "PeepHigh", "Peep High", True, 38, 38, 38, False)
                .CreateColumn("InfantO2TherapyRunDetails", "PressureSupport", "Pressure Support (including PEEP)", True, 91, 91, 91, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentItime", "Vent I.Time", True, 37, 37, 37, False)
                .CreateColumn("InfantO2TherapyRunDetails", "ITimePercent", "i Time%", True, 40, 40, 40, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentPIP", "PIP", True, 74, 74, 74, False)
                .CreateColumn("InfantO2TherapyRunDetails", "MAP", "MAP", True, 34, 34, 34, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentDeltaP", "HFOV Delta P", True, 48, 48, 48, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentHertz", "HFOV Hertz", True, 39, 39, 39, False)

                .CreateColumn("InfantO2TherapyRunDetails", "VentWiggle", "HFOV Wiggle", True, 43, 43, 43, False)

                ' These two suction columns, and the nasal and suction-result columns further
                ' down, are the four NrsVitals columns that the nursing-off variant leaves out of
                ' its O2 Detail split.
                .CreateColumn("NrsVitals", "SuctionLocation", "Suction Loc", True, 42, 42, 42, False)
                .CreateColumn("NrsVitals", "SuctionMethod", "Suction Meth", True, 42, 42, 42, False)


                .CreateColumn("InfantO2TherapyRunDetails", "NOOrdered", "NO Ordered", True, 48, 48, 48, False)
                .CreateColumn("InfantO2TherapyRunDetails", "NOAnalyzed", "NO Analyzed", True, 51, 51, 51, False)
                .CreateColumn("InfantO2TherapyRunDetails", "NO2Analyzed", "NO2 Analyzed", True, 51, 51, 51, False)
                .CreateColumn("InfantO2TherapyRunDetails", "MethHGBLevel", "Meth HGB Level", True, 42, 42, 42, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentTemp", "Temperature", True, 69, 69, 69, False)

                .CreateColumn("InfantO2TherapyRunDetails", "TotalRate", "Total Rate", True, 43, 43, 43, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VTSpontaneous", "VT Spontaneous", True, 72, 72, 72, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VTExhaled", "VT Exhaled", True, 57, 57, 57, False)
                .CreateColumn("InfantO2TherapyRunDetails", "ExpiratoryTime", "Expiratory Time", True, 57, 57, 57, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VTExpCalc", "VT Exp Calc", True, 51, 51, 51, False)
                .CreateColumn("InfantO2TherapyRunDetails", "IP", "IP", True, 31, 31, 31, False)

                .CreateColumn("InfantO2TherapyRunDetails", "FiO2Calibration", "FiO2 Calibration", True, 60, 60, 60, False)
                .CreateColumn("InfantO2TherapyRunDetails", "OperationalVerification", "Operational Verification", True, 64, 64, 64, False)
                .CreateColumn("InfantO2TherapyRunDetails", "BagPresent", "Bag Present", True, 55, 55, 55, False)

                .CreateColumn("InfantO2TherapyRunDetails", "VentTubeTapedAt", "Tube Taped At", True, 52, 52, 52, False)
                .CreateColumn("InfantO2TherapyRunDetails", "ETtubeRetaped", "ET Tube Retaped", True, 59, 59, 59, False)
                .CreateColumn("InfantO2TherapyRunDetails", "ETtubeRetapeReasonID", "ET Tube Retape Reason ID", True, 103, 103, 103, False)

                .CreateColumn("InfantO2TherapyRunDetails", "JetBackupPIP", "Backup PIP", True, 47, 47, 47, False)
                .CreateColumn("InfantO2TherapyRunDetails", "JetBackupRate", "Backup Rate", True, 47, 47, 47, False)

                ' NasalAssessmentsID and SuctionResultsID are multi-select descriptions under
                ' NrsVitals and use 75 for all three numbers here.
                .CreateColumn("NrsVitals", "NasalAssessmentsID", "Nasal Assessment", True, 75, 75, 75, False)
                .CreateColumn("NrsVitals", "SuctionResultsID", "Suction Results", True, 75, 75, 75, False)

                .CreateColumn("InfantO2TherapyRunDetails", "MaskSizeID", "CPAP Mask Size", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentMinVolumeLowAlarm", "Minute Volume Low Alarm", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentMinVolumeHighAlarm", "Minute Volume High Alarm", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "FlowRateID", "Flow Rate Setting", True, 75, 75, 75, False)

                .CreateColumn("InfantO2TherapyRunDetails", "VerifyNoLeak", "Verified No Leak", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "FiO2Analyzed", "FiO2 Analyzed", True, 75, 75, 75, False)


                .CreateColumn("InfantO2TherapyRunDetails", "EDICatheter", "EDI Catheter", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "ByBagMask", "By Bag/Mask", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentServo", "Servo", True, 75, 75, 75, False)

                .CreateColumn("InfantO2TherapyRunDetails", "VentIERatio", "I/E Ratio", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "JetBackupITime", "Backup I Time", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "JetBackupTemperature", "Backup Temperature", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "JetBackupIERatio", "Backup I/E Ratio", True, 75, 75, 75, False)

                .CreateColumn("InfantO2TherapyRunDetails", "MapLow", "Map Low", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "MapHigh", "Map High", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "ServoLow", "Servo Low", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "ServoHigh", "Servo High", True, 75, 75, 75, False)

                .CreateColumn("InfantO2TherapyRunDetails", "NasalCannulaType", "Nasal Cannula Type", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "NasalProngColor", "Nasal Prong Color", True, 75, 75, 75, False)

                .CreateColumn("InfantO2TherapyRunDetails", "NAVALevel", "NAVA Level", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "EdiPeak", "Edi Peak", True, 75, 75, 75, False)

                .CreateColumn("InfantO2TherapyRunDetails", "EdiMin", "Edi Min", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "EdiCatheterLocation", "Edi Catheter Location", True, 75, 75, 75, False)

                .CreateColumn("InfantO2TherapyRunDetails", "ApneaTime", "Apnea Time", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "LeakPercent", "Leak Percent", True, 75, 75, 75, False)

            End With

            ' The Blood Gases columns match the NrsBloodGases description group, where Type is a
            ' single-select column, Base is plain text and the rest are numeric.
            With .CreateSplit("Blood Gases", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("NrsBloodGases", "Type", "Gas Type", True, 35, 35, 35, False)
                .CreateColumn("NrsBloodGases", "Ph", "Ph", True, 26, 26, 26, False)
                .CreateColumn("NrsBloodGases", "O2", "O2", True, 26, 26, 26, False)
                .CreateColumn("NrsBloodGases", "CO2", "CO2", True, 27, 27, 27, False)
                .CreateColumn("NrsBloodGases", "HCO3", "HCO3", True, 37, 37, 37, False)
                ' Base is the narrowest column in this split at 16.
                .CreateColumn("NrsBloodGases", "Base", "E/D", True, 16, 16, 16, False)
                .CreateColumn("NrsBloodGases", "BaseValue", "Base Val", True, 29, 29, 29, False)
            End With

        End With

    End Sub

    ''' <summary>
    ''' Adds a variant of the O2 View grid stored under table name O2ViewNursingOff. Its first split
    ''' takes O2Percent and O2Mode from InfantO2TherapyRunDetails instead of NrsVitals and drops the
    ''' saturation and TcCO2 columns. Its O2 Detail split omits the four NrsVitals suction and nasal
    ''' columns; otherwise columns, headings and widths match BuildO2ViewGrid. Keeping the two in
    ''' step is a manual task, since neither routine reads the other.
    ''' </summary>
    Private Shared Sub BuildNonNursingO2ViewGrid()
        With defaultGrids.CreateGrid("O2 View", "O2ViewNursingOff", "") 'O2View view when nursing is turned off 
            .Splits = New mstGridSplitDefinition(splitsDataAdapter, True)
            'Now set up the Default splits and columns
            With .CreateSplit("O2 View", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("O2View", "DataDate", "Date", True, 60, 60, 60, False)
                .CreateColumn("O2View", "DataTime", "Time", True, 40, 40, 40, False)
                'If we have more than one of these, we must convert back to array because the grid doesn't like them as strings any more
                .CreateColumn("InfantO2TherapyRunDetails", "O2Percent", "O2 %", True, 33, 33, 33, False)
                ' The first split has four columns here against seven in BuildO2ViewGrid; none of
                ' them comes from NrsVitals.
                .CreateColumn("InfantO2TherapyRunDetails", "O2Mode", "Delivery Mode", True, 83, 83, 83, False)
            End With

            ' From VentType to LeakPercent this split lists the same InfantO2TherapyRunDetails
            ' columns, in the same order and with the same numbers, as O2 Detail in
            ' BuildO2ViewGrid.
            With .CreateSplit("O2 Detail", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)

                .CreateColumn("InfantO2TherapyRunDetails", "VentType", "Vent Brand", True, 58, 58, 58, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentSN", "Vent Barcode", True, 103, 103, 103, False)

                .CreateColumn("InfantO2TherapyRunDetails", "FlowRate", "Flow Rate", True, 42, 42, 42, False)
                .CreateColumn("InfantO2TherapyRunDetails", "CPAPBackgroundRate", "CPAP Background Rate", True, 68, 68, 68, False)
                .CreateColumn("InfantO2TherapyRunDetails", "O2CPAPValue", "CPAP Value", True, 41, 41, 41, False)

                .CreateColumn("InfantO2TherapyRunDetails", "CPAPNasalProngsLength", "Nasal Prongs Length", True, 45, 45, 45, False)
                .CreateColumn("InfantO2TherapyRunDetails", "NasalProngsSize", "Nasal Prongs Size", True, 55, 55, 55, False)

                .CreateColumn("InfantO2TherapyRunDetails", "Intubated", "Intubated", True, 51, 51, 51, False)
                .CreateColumn("InfantO2TherapyRunDetails", "IntubatedReason", "Intubated Reason", True, 61, 61, 61, False)

                .CreateColumn("InfantO2TherapyRunDetails", "VentTidalVolume", "Vent Tidal Volume", True, 40, 40, 40, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentMinVolume", "Vent Min Volume", True, 41, 41, 41, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentRate", "Vent Rate", True, 32, 32, 32, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentPEEP", "Vent PEEP", True, 34, 34, 34, False)
                .CreateColumn("InfantO2TherapyRunDetails", "PeepLow", "Peep Low", True, 42, 42, 42, False)
                .CreateColumn("InfantO2TherapyRunDetails", "PeepHigh", "Peep High", True, 38, 38, 38, False)
                .CreateColumn("InfantO2TherapyRunDetails", "PressureSupport", "Pressure Support (including PEEP)", True, 91, 91, 91, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentItime", "Vent I.Time", True, 37, 37, 37, False)
                .CreateColumn("InfantO2TherapyRunDetails", "ITimePercent", "i Time%", True, 40, 40, 40, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentPIP", "PIP", True, 74, 74, 74, False)
                .CreateColumn("InfantO2TherapyRunDetails", "MAP", "MAP", True, 34, 34, 34, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentDeltaP", "HFOV Delta P", True, 48, 48, 48, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentHertz", "HFOV Hertz", True, 39, 39, 39, False)

                .CreateColumn("InfantO2TherapyRunDetails", "VentWiggle", "HFOV Wiggle", True, 43, 43, 43, False)

                .CreateColumn("InfantO2TherapyRunDetails", "NOOrdered", "NO Ordered", True, 48, 48, 48, False)
                .CreateColumn("InfantO2TherapyRunDetails", "NOAnalyzed", "NO Analyzed", True, 51, 51, 51, False)
                .CreateColumn("InfantO2TherapyRunDetails", "NO2Analyzed", "NO2 Analyzed", True, 51, 51, 51, False)
                .CreateColumn("InfantO2TherapyRunDetails", "MethHGBLevel", "Meth HGB Level", True, 42, 42, 42, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentTemp", "Temperature", True, 69, 69, 69, False)

                .CreateColumn("InfantO2TherapyRunDetails", "TotalRate", "Total Rate", True, 43, 43, 43, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VTSpontaneous", "VT Spontaneous", True, 72, 72, 72, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VTExhaled", "VT Exhaled", True, 57, 57, 57, False)
                .CreateColumn("InfantO2TherapyRunDetails", "ExpiratoryTime", "Expiratory Time", True, 57, 57, 57, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VTExpCalc", "VT Exp Calc", True, 51, 51, 51, False)
                .CreateColumn("InfantO2TherapyRunDetails", "IP", "IP", True, 31, 31, 31, False)

                .CreateColumn("InfantO2TherapyRunDetails", "FiO2Calibration", "FiO2 Calibration", True, 60, 60, 60, False)
                .CreateColumn("InfantO2TherapyRunDetails", "OperationalVerification", "Operational Verification", True, 64, 64, 64, False)
                .CreateColumn("InfantO2TherapyRunDetails", "BagPresent", "Bag Present", True, 55, 55, 55, False)

                .CreateColumn("InfantO2TherapyRunDetails", "VentTubeTapedAt", "Tube Taped At", True, 52, 52, 52, False)
                .CreateColumn("InfantO2TherapyRunDetails", "ETtubeRetaped", "ET Tube Retaped", True, 59, 59, 59, False)
                .CreateColumn("InfantO2TherapyRunDetails", "ETtubeRetapeReasonID", "ET Tube Retape Reason ID", True, 103, 103, 103, False)

                .CreateColumn("InfantO2TherapyRunDetails", "JetBackupPIP", "Backup PIP", True, 47, 47, 47, False)
                .CreateColumn("InfantO2TherapyRunDetails", "JetBackupRate", "Backup Rate", True, 47, 47, 47, False)

                .CreateColumn("InfantO2TherapyRunDetails", "MaskSizeID", "CPAP Mask Size", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentMinVolumeLowAlarm", "Minute Volume Low Alarm", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentMinVolumeHighAlarm", "Minute Volume High Alarm", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "FlowRateID", "Flow Rate Setting", True, 75, 75, 75, False)

                .CreateColumn("InfantO2TherapyRunDetails", "VerifyNoLeak", "Verified No Leak", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "FiO2Analyzed", "FiO2 Analyzed", True, 75, 75, 75, False)


                .CreateColumn("InfantO2TherapyRunDetails", "EDICatheter", "EDI Catheter", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "ByBagMask", "By Bag/Mask", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentServo", "Servo", True, 75, 75, 75, False)

                .CreateColumn("InfantO2TherapyRunDetails", "VentIERatio", "I/E Ratio", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "JetBackupITime", "Backup I Time", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "JetBackupTemperature", "Backup Temperature", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "JetBackupIERatio", "Backup I/E Ratio", True, 75, 75, 75, False)

                .CreateColumn("InfantO2TherapyRunDetails", "MapLow", "Map Low", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "MapHigh", "Map High", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "ServoLow", "Servo Low", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "ServoHigh", "Servo High", True, 75, 75, 75, False)

                .CreateColumn("InfantO2TherapyRunDetails", "NasalCannulaType", "Nasal Cannula Type", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "NasalProngColor", "Nasal Prong Color", True, 75, 75, 75, False)

                .CreateColumn("InfantO2TherapyRunDetails", "NAVALevel", "NAVA Level", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "EdiPeak", "Edi Peak", True, 75, 75, 75, False)

                .CreateColumn("InfantO2TherapyRunDetails", "EdiMin", "Edi Min", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "EdiCatheterLocation", "Edi Catheter Location", True, 75, 75, 75, False)

                .CreateColumn("InfantO2TherapyRunDetails", "ApneaTime", "Apnea Time", True, 75, 75, 75, False)
                .CreateColumn("InfantO2TherapyRunDetails", "LeakPercent", "Leak Percent", True, 75, 75, 75, False)

            End With


            With .CreateSplit("Blood Gases", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("NrsBloodGases", "Type", "Gas Type", True, 35, 35, 35, False)
                .CreateColumn("NrsBloodGases", "Ph", "Ph", True, 26, 26, 26, False)
                .CreateColumn("NrsBloodGases", "O2", "O2", True, 26, 26, 26, False)
                .CreateColumn("NrsBloodGases", "CO2", "CO2", True, 27, 27, 27, False)
                .CreateColumn("NrsBloodGases", "HCO3", "HCO3", True, 37, 37, 37, False)
                .CreateColumn("NrsBloodGases", "Base", "E/D", True, 16, 16, 16, False)
                .CreateColumn("NrsBloodGases", "BaseValue", "Base Val", True, 29, 29, 29, False)
            End With


        End With


    End Sub

    ''' <summary>
    ''' Builds the grid for InfantO2TherapyRunDetails with one split, "All O2 Columns", that lists
    ''' the table's columns. This includes several that neither O2 View grid shows: VentTubeSize,
    ''' JetBackupPEEP, the ventilator settings from MeanPressure to VentSN, and the breath-sound, RT
    ''' check and Comments columns. The O2 and RT relationship lists further down tie these names to
    ''' delivery modes.
    ''' </summary>
    Private Shared Sub BuildO2DetailsPseduoGrid()
        With defaultGrids.CreateGrid("O2 Details", "InfantO2TherapyRunDetails", "InfantO2TherapyRunDetailsID") 'InfantO2TherapyRunDetails view
            .Splits = New mstGridSplitDefinition(splitsDataAdapter, True)
            With .CreateSplit("All O2 Columns", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                ' DataTime and Revision pass True as their first Boolean here, unlike the leading
                ' Time and Rev # columns of most data-entry grids.
                .CreateColumn("DataTime", "Time", True, 40, 40, 40, False)
                .CreateColumn("Revision", "Rev #", True, 25, 25, 25, False)


                .CreateColumn("DeliveryMode", "Delivery Mode", True, 40, 40, 40, False)
                .CreateColumn("O2Percent", "O2 Percent", True, 40, 40, 40, False)
                .CreateColumn("VentType", "Vent Type", True, 40, 40, 40, False)
                .CreateColumn("Intubated", "Intubated", True, 105, 105, 105, False)
                .CreateColumn("IntubatedReason", "Intubated Reason", True, 40, 40, 40, False)


                .CreateColumn("NOOrdered", "NO Ordered", True, 78, 78, 78, False)
                .CreateColumn("NOAnalyzed", "NO Analyzed", True, 78, 78, 78, False)
                .CreateColumn("NO2Analyzed", "NO2 Analyzed", True, 78, 78, 78, False)

                .CreateColumn("FlowRate", "Flow Rate", True, 65, 65, 65, False)
                .CreateColumn("FlowRateID", "Flow Rate Setting", True, 105, 105, 105, False)
                .CreateColumn("O2CPAPValue", "O2 CPAP Value", True, 69, 69, 69, False)

                .CreateColumn("CPAPNasalProngsLength", "CPAP Nasal Prongs Length", True, 65, 65, 65, False)
                .CreateColumn("NasalProngsSize", "Nasal Prongs Size", True, 105, 105, 105, False)

                .CreateColumn("NasalProngColor", "Nasal Prong Color", True, 69, 69, 69, False)
                .CreateColumn("NasalCannulaType", "Nasal Cannula Type", True, 105, 105, 105, False)

                .CreateColumn("MaskSizeID", "CPAP Mask Size", True, 69, 69, 69, False)

                .CreateColumn("VerifyNoLeak", "Verified No Leak", True, 105, 105, 105, False)

                .CreateColumn("VentTemp", "Vent Temp", True, 65, 65, 65, False)
                .CreateColumn("ByBagMask", "By Bag/Mask", True, 105, 105, 105, False)

                .CreateColumn("ApneaTime", "Apnea Time", True, 65, 65, 65, False)
                .CreateColumn("CPAPBackgroundRate", "CPAP Background Rate", True, 65, 65, 65, False)
                .CreateColumn("EdiCatheter", "EDI Catheter", True, 81, 81, 81, False)
                .CreateColumn("EdiCatheterLocation", "Edi Catheter Location", True, 65, 65, 65, False)
                .CreateColumn("EdiMin", "Edi Min", True, 65, 65, 65, False)
                .CreateColumn("EdiPeak", "Edi Peak", True, 65, 65, 65, False)
                .CreateColumn("ETtubeRetaped", "ET Tube Retaped", True, 110, 110, 110, False)
                .CreateColumn("ETtubeRetapeReasonID", "ET Tube Retaped Reason", True, 193, 193, 193, False)

                .CreateColumn("IP", "IP", True, 65, 65, 65, False)
                .CreateColumn("ITimePercent", "I Time Percent", True, 65, 65, 65, False)

                .CreateColumn("JetBackupIERatio", "Backup I/E Ratio", True, 65, 65, 65, False)
                .CreateColumn("JetBackupItime", "Backup I Time", True, 65, 65, 65, False)
                .CreateColumn("JetBackupPIP", "Backup PIP", True, 65, 65, 65, False)
                ' JetBackupPEEP appears in this split but in neither O2 View grid, and it is one
                ' of the Jet Vent relationship columns added later.
                .CreateColumn("JetBackupPEEP", "Backup PEEP", True, 65, 65, 65, False)
                .CreateColumn("JetBackupRate", "Backup Rate", True, 65, 65, 65, False)
                .CreateColumn("JetBackupTemperature", "Backup Temperature", True, 65, 65, 65, False)
                .CreateColumn("MAP", "MAP", True, 65, 65, 65, False)
                .CreateColumn("LeakPercent", "Leak %", True, 65, 65, 65, False)
                .CreateColumn("MethHGBLevel", "Meth HGB Level", True, 65, 65, 65, False)
                .CreateColumn("NAVALevel", "NAVA Level", True, 65, 65, 65, False)
                .CreateColumn("PeepHigh", "Peep High", True, 65, 65, 65, False)
                .CreateColumn("PeepLow", "Peep Low", True, 65, 65, 65, False)

                .CreateColumn("PressureSupport", "Pressure Support (including PEEP)", True, 65, 65, 65, False)
                .CreateColumn("TotalRate", "Total Rate", True, 65, 65, 65, False)
                .CreateColumn("VentDeltaP", "Vent Delta P", True, 65, 65, 65, False)
                .CreateColumn("VentHertz", "Vent Hertz", True, 65, 65, 65, False)

                .CreateColumn("VentIERatio", "I/E Ratio", True, 65, 65, 65, False)

                .CreateColumn("VentItime", "Vent I Time", True, 65, 65, 65, False)
                .CreateColumn("VentMinVolume", "Vent Minute Volume", True, 65, 65, 65, False)
                .CreateColumn("VentMinVolumeHighAlarm", "Minute Volume High Alarm", True, 65, 65, 65, False)
                .CreateColumn("VentMinVolumeLowAlarm", "Minute Volume Low Alarm", True, 65, 65, 65, False)
                .CreateColumn("VentPEEP", "Vent PEEP", True, 65, 65, 65, False)
                .CreateColumn("VentPIP", "Vent PIP", True, 65, 65, 65, False)
                .CreateColumn("VentRate", "Vent Rate", True, 65, 65, 65, False)
                .CreateColumn("VentServo", "Vent Servo", True, 65, 65, 65, False)
                .CreateColumn("VentTidalVolume", "Vent Tidal Volume", True, 65, 65, 65, False)
                ' VentTubeSize is another column found only in this grid, and the Pressure vent,
                ' Pressure support, Volume vent, Jet Vent and HFO relationship lists name it.
                .CreateColumn("VentTubeSize", "Vent Tube Size", True, 65, 65, 65, False)
                .CreateColumn("VentTubeTapedAt", "Vent Tube Taped At", True, 65, 65, 65, False)

                .CreateColumn("VTExhaled", "VT Exhaled", True, 65, 65, 65, False)
                .CreateColumn("VTExpCalc", "VT Exp Calc", True, 65, 65, 65, False)
                .CreateColumn("ExpiratoryTime", "Expiratory Time", True, 65, 65, 65, False)
                .CreateColumn("VTSpontaneous", "VT Spontaneous", True, 65, 65, 65, False)

                .CreateColumn("VentWiggle", "Wiggle", True, 49, 49, 49, False)

                ' From MeanPressure through VentSN, these are the sixteen names the RT loop adds
                ' only for delivery modes flagged IsVent, in the same order.
                .CreateColumn("MeanPressure", "Mean Pressure", True, 40, 40, 40, False)
                .CreateColumn("Sensitivity", "Sensitivity", True, 40, 40, 40, False)
                .CreateColumn("MinuteVolume", "Minute Volume", True, 40, 40, 40, False)
                .CreateColumn("PeakPressure", "Peak Pressure", True, 40, 40, 40, False)
                .CreateColumn("GasTemp", "Gas Temp", True, 40, 40, 40, False)
                .CreateColumn("Flow", "Flow", True, 40, 40, 40, False)
                .CreateColumn("PlateauPressure", "Plateau Pressure", True, 40, 40, 40, False)
                .CreateColumn("FiO2Low", "FiO2 Low", True, 40, 40, 40, False)
                .CreateColumn("FiO2High", "FiO2 High", True, 40, 40, 40, False)
                .CreateColumn("PressureLimitLow", "Pressure Limit Low", True, 40, 40, 40, False)
                .CreateColumn("PressureLimitHigh", "Pressure Limit High", True, 40, 40, 40, False)
                .CreateColumn("MapLow", "Vent MAP Low Alarm", True, 40, 40, 40, False)
                .CreateColumn("MapHigh", "Vent MAP High Alarm", True, 40, 40, 40, False)
                .CreateColumn("ServoLow", "Vent Servo Low Alarm", True, 40, 40, 40, False)
                .CreateColumn("ServoHigh", "Vent Servo High Alarm", True, 40, 40, 40, False)
                .CreateColumn("VentSN", "Vent SN", True, 100, 100, 100, False)
                .CreateColumn("AnteriorApicalLeft", " Anterior Apical Left", True, 97, 97, 97, False)
                .CreateColumn("AnteriorApicalRight", "Anterior Apical Right", True, 97, 97, 97, False)
                .CreateColumn("AnteriorBasalLeft", "Anterior Basal Left", True, 97, 97, 97, False)
                .CreateColumn("AnteriorBasalRight", "Anterior Basal Right", True, 97, 97, 97, False)
                .CreateColumn("PosteriorApicalLeft", "Posterior Apical Left", True, 97, 97, 97, False)
                .CreateColumn("PosteriorApicalRight", "Posterior Apical Right", True, 97, 97, 97, False)
                .CreateColumn("PosteriorBasalLeft", "Posterior Basal Left", True, 97, 97, 97, False)
                .CreateColumn("PosteriorBasalRight", "Posterior Basal Right", True, 97, 97, 97, False)
                .CreateColumn("Respirations", "Respirations", True, 177, 177, 177, False)
                .CreateColumn("MDI", "MDI", True, 105, 105, 105, False)
                .CreateColumn("MedNeb", "MedNeb", True, 105, 105, 105, False)
                .CreateColumn("NextRTCheckIn", "Next RT Check In", True, 65, 65, 65, False)
                .CreateColumn("CircuitChangeDate", "Circuit Change Date", True, 105, 105, 105, False)
                .CreateColumn("FiO2Calibration", "FiO2 Calibration", True, 105, 105, 105, False)
                .CreateColumn("FiO2Analyzed", "FiO2 Analyzed", True, 105, 105, 105, False)
                .CreateColumn("BagPresent", "Bag/Mask Present", True, 105, 105, 105, False)
                .CreateColumn("OperationalVerification", "Operational Verification", True, 105, 105, 105, False)
                .CreateColumn("Comments", "Comments", True, 250, 250, 250, False)
                ' UpdatedBy closes the single split and is the only column here passing False as
                ' its first Boolean.
                .CreateColumn("UpdatedBy", "User ID", False, 60, 60, 60, False)

            End With
        End With

    End Sub

    ''' <summary>
    ''' Adds the Quick View grid over the QuickView table with an empty key. The leading split holds
    ''' only Time. The second split, created with an empty caption, gathers summary columns from
    ''' QuickView plus columns named per table from Neoprofile, NrsVitals1,
    ''' InfantO2TherapyRunDetails, NrsBloodGases and NrsABs.
    ''' </summary>
    Private Shared Sub BuildQuickViewGrid()
        With defaultGrids.CreateGrid("Quick View", "QuickView", "") 'QuickView view
            .Splits = New mstGridSplitDefinition(splitsDataAdapter, True)
            'Now set up the Default splits and columns
            With .CreateSplit("", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                ' DataTime uses the seven-argument form, so no source table is named for it,
                ' unlike every column of the second split.
                .CreateColumn("DataTime", "Time", True, 33, 33, 33, False)
            End With

            With .CreateSplit("", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                ' The QuickView description group defines the Sum columns as numeric,
                ' UrineYesNoOrAmount as text, BMYesNo as Boolean and BPSummary, O2SatsPrePost,
                ' DeliveryMode and BaseExcess as Special.
                .CreateColumn("QuickView", "SumOfIVml", "IVs", True, 37, 37, 37, False)
                .CreateColumn("QuickView", "SumOfEnteralml", "Enteral", True, 40, 40, 40, False)
                .CreateColumn("QuickView", "SumOfBreastMinutes", "Breast Mins", True, 37, 37, 37, False)
                .CreateColumn("QuickView", "SumOfResiduals", "Resid", True, 35, 35, 35, False)
                .CreateColumn("QuickView", "UrineYesNoOrAmount", "Urine", True, 35, 35, 35, False)
                .CreateColumn("QuickView", "BMYesNo", "BM", True, 21, 21, 21, False)
                ' Glucose is the one column taken from Neoprofile; no column-description group for
                ' that table is created in this class.
                .CreateColumn("Neoprofile", "Glucose", "Gluc", True, 28, 28, 28, False)


                .CreateColumn("NrsVitals1", "TempPTAxillary", "Temp PT Axlry", True, 33, 33, 33, False)
                .CreateColumn("NrsVitals1", "HeartRate", "HR", True, 24, 24, 24, False)
                .CreateColumn("NrsVitals1", "Respirations", "RR", True, 24, 24, 24, False)
                .CreateColumn("QuickView", "BPSummary", "BP      S/D M", True, 52, 52, 52, False)
                .CreateColumn("QuickView", "O2SatsPrePost", "O2 Sats Pre/Post", True, 50, 50, 50, False)
                ' DeliveryMode and the ventilator columns after it are read from
                ' InfantO2TherapyRunDetails, where DeliveryMode is a single-select column, even
                ' though the QuickView group also defines a DeliveryMode.
                .CreateColumn("InfantO2TherapyRunDetails", "DeliveryMode", "O2 Delivery", True, 45, 45, 45, False)
                .CreateColumn("InfantO2TherapyRunDetails", "O2Percent", "O2 %", True, 24, 24, 24, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentPIP", "PIP", True, 38, 38, 38, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentPEEP", "PEEP", True, 34, 34, 34, False)
                .CreateColumn("InfantO2TherapyRunDetails", "VentRate", "Vent Rate", True, 37, 37, 37, False)

                .CreateColumn("InfantO2TherapyRunDetails", "PressureSupport", "PS incl PEEP", True, 34, 34, 34, False)
                .CreateColumn("InfantO2TherapyRunDetails", "MAP", "MAP", True, 29, 29, 29, False)
                .CreateColumn("InfantO2TherapyRunDetails", "FlowRate", "Flow Rate", True, 32, 32, 32, False)

                .CreateColumn("NrsBloodGases", "Type", "Blood Gas Type", True, 36, 36, 36, False)
                .CreateColumn("NrsBloodGases", "Ph", "PH", True, 28, 28, 28, False)
                .CreateColumn("NrsBloodGases", "CO2", "PCO2", True, 35, 35, 35, False)
                .CreateColumn("NrsBloodGases", "O2", "O2", True, 26, 26, 26, False)
                ' BaseExcess comes from QuickView rather than NrsBloodGases, so the base value
                ' here does not come from the BaseValue column used in the O2 views.
                .CreateColumn("QuickView", "BaseExcess", "Base Value", True, 33, 33, 33, False)

                .CreateColumn("NrsABs", "EntryType", "A&B", True, 29, 29, 29, False)
                .CreateColumn("NrsABs", "HR", "A&B HR", True, 29, 29, 29, False)
                .CreateColumn("NrsABs", "Stimulation", "A&B Stims", True, 33, 33, 33, False)

            End With


        End With


    End Sub


    ''' <summary>
    ''' Adds the Event Tracking grid over EventsGrid with an empty key. Like Quick View, it has a
    ''' Time-only leading split and an uncaptioned second split, here built from NrsVitals1,
    ''' NrsAssessCVResps and NrsVitals columns.
    ''' </summary>
    Private Shared Sub BuildEventsGrid()


        'Pseduogrid for Events tab
        With defaultGrids.CreateGrid("Event Tracking", "EventsGrid", "")
            .Splits = New mstGridSplitDefinition(splitsDataAdapter, True)
            With .CreateSplit("", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                ' The time column is named per table as EventsGrid.DataTime, while Quick View uses
                ' the seven-argument form for its DataTime.
                .CreateColumn("EventsGrid", "DataTime", "Time", True, 40, 40, 40, False)
            End With

            With .CreateSplit("", False)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                .CreateColumn("NrsVitals1", "TempPTAxillary", "Temp PT Axlry", True, 33, 33, 33, False)
                .CreateColumn("NrsVitals1", "HeartRate", "HR", True, 24, 24, 24, False)
                .CreateColumn("NrsVitals1", "Respirations", "RR", True, 24, 24, 24, False)

                ' BPText repeats Vitals 1's False first Boolean and 113 width, and RespColor
                ' repeats Assess 1's 53 width, while taking False as its last Boolean instead of
                ' True.
                .CreateColumn("NrsVitals1", "BPText", "BP readings", False, 113, 113, 113, False)
                .CreateColumn("NrsAssessCVResps", "RespColor", "Color", True, 53, 53, 53, False)
                .CreateColumn("NrsVitals", "O2SatPre", "SaO2 (pre)", True, 34, 34, 34, False)
                .CreateColumn("NrsVitals", "O2SatPost", "SaO2 (post)", True, 34, 34, 34, False)

            End With
        End With

    End Sub

    ''' <summary>
    ''' Adds the Patient Notes grid over PatientNotes with an empty key and a single split. Most of
    ''' its columns have three numbers that differ, such as 100, 175, 124 for NoteTypeDescription,
    ''' whereas the data-entry grids above mostly use three equal numbers.
    ''' </summary>
    Private Shared Sub BuildNotesGrid()

        'Psuedogrid for Patient Notes Tab
        With defaultGrids.CreateGrid("Patient Notes", "PatientNotes", "")
            .Splits = New mstGridSplitDefinition(splitsDataAdapter, True)
            With .CreateSplit("", True)
                .Columns = New mstGridColumnDefinition(columnsDataAdapter, True)
                ' DailyID and NoteComplete pass 32, 34 or 35, 32, so their third number equals the
                ' first, as it does for ComponentsDescription in the IVs grid.
                .CreateColumn("DailyID", "Daily ID", True, 32, 34, 32, False)
                .CreateColumn("NoteTime", "Note Time", True, 40, 40, 40, False)
                .CreateColumn("Revision", "Rev #", True, 25, 25, 25, False)
                .CreateColumn("NoteTypeDescription", "Note Type", True, 100, 175, 124, False)
                .CreateColumn("CreatedBy", "Written By", True, 100, 180, 135, False)
                .CreateColumn("CreatedFor", "Written For", True, 100, 180, 135, False)
                .CreateColumn("NoteComplete", "Cmpl", True, 32, 35, 32, False)
                .CreateColumn("SignedBy", "Signed By", True, 100, 180, 120, False)
                .CreateColumn("SignedDateTime", "Signed At", True, 85, 85, 85, False)

            End With
        End With

    End Sub


    ''' <summary>
    ''' Resets the DRAFT table grid definition based on the DEFAULTGrids entry; also calls columns reset function to reset all column widths and positions.
    ''' </summary>
    ''' <param name="gridTable">Name of the grid for which to reset the definition</param>
    ''' <remarks></remarks>
    Friend Shared Function ResetDRAFTGridToDefaultLayout(ByVal gridTable As String) As Boolean

        'Delete the current DRAFT definitions
        ExecNonQuery("DELETE FROM GridDefinitionsDRAFT WHERE TableName = " & SQLStr(gridTable), "")
        ' The three DELETEs match rows by the grid's table name: GridDefinitionsDRAFT on
        ' TableName, and the split and column tables on GridTable. The same gridTable string is
        ' then used as the defaultGrids.Entry key, so it must be both the Entry key and the stored
        ' TableName, which is what ResetAllDRAFTGridDefinitionsForNewInstall passes.
        ExecNonQuery("DELETE FROM GridSplitDefinitionsDRAFT WHERE GridTable = " & SQLStr(gridTable), "")
        ExecNonQuery("DELETE FROM GridColumnDefinitionsDRAFT WHERE GridTable = " & SQLStr(gridTable), "")

        'Now roll a copy of the grid out of the NDM and into the definition table
        defaultGrids.Entry(gridTable).Item("TabID") = DbInt(ExecScalar("SELECT TOP 1 TabID FROM TabDefinitionsDRAFT WHERE PrimaryTable = " & SQLStr(defaultGrids.Entry(gridTable).Item("TableName")) & " OR SecondaryTable = " & SQLStr(defaultGrids.Entry(gridTable).Item("TableName")), Nothing, False))
        ' The TabID set above comes from the first TabDefinitionsDRAFT row whose PrimaryTable or
        ' SecondaryTable equals this grid's TableName. The DRAFT tabs must therefore already be
        ' written; ResetAllDraftTabDefinitionsForNewInstall does that. The value is placed on the
        ' shared defaultGrids entry itself before Commit, so later code reading the same entry
        ' sees it too.
        defaultGrids.Entry(gridTable).Commit()

        'Remove the user col ordering information
        ExecNonQuery("DELETE FROM GridColumnOrdersDRAFT WHERE GridTable = " & SQLStr(gridTable), "")

        ' colList starts empty and is passed to CCM together with each active column name and ","
        ' as the third argument. A grid with no active columns leaves it empty, and the Default
        ' order row gets an empty ColOrder.
        Dim colList As String = ""
        ' ColumnDefinitionsCurrentlyActive is read from the default entry after its Commit, so the
        ' order written here follows defaultGrids as built by LoadDefaults, split by split in the
        ' order CreateColumn was called.
        For Each colDef As mdlGridColumnDefinition In defaultGrids.Entry(gridTable).ColumnDefinitionsCurrentlyActive
            colList = CCM(colList, colDef.DBColumnname, ",")
        Next

        'Create a new default entry for this grid
        With New mstColumnOrder(True).NewEntry
            ' The new order row uses the same grid table name as the delete on
            ' GridColumnOrdersDRAFT above. After a reset, this Default-typed row stands in place
            ' of the removed orders.
            .Item("GridTable") = gridTable
            .Item("OrderType") = ColumnOrderType.Default
            .Item("ColOrder") = colList
            ' UpdatedBy is the fixed text "garvefen" rather than the current user, marking the row
            ' as a default created by this routine.
            .Item("UpdatedBy") = "garvefen"

            .Commit()
        End With

        ' The function returns True unconditionally; any failure in the deletes, the lookup or the
        ' commits comes back only as an exception.
        Return True

    End Function

    ''' <summary>
    ''' Walks every entry in defaultGrids and resets each one by its stored TableName. Both O2 View
    ''' grids are therefore reset separately, under O2View and O2ViewNursingOff, despite sharing a
    ''' heading. Each reset reads TabDefinitionsDRAFT for its TabID, so the DRAFT tabs should be
    ''' reset before this runs.
    ''' </summary>
    Friend Shared Function ResetAllDRAFTGridDefinitionsForNewInstall() As Boolean
        'Loop through all of the grids in our default grid table, and roll updated definitions for each to the draft tables
        For Each defGrid As mdlGridDefinition In defaultGrids
            ' An exception in any one reset stops the loop, leaving grids later in defaultGrids
            ' with their old DRAFT rows.
            ResetDRAFTGridToDefaultLayout(defGrid.FieldStr("TableName"))
        Next
        Return True
    End Function


    ''' <summary>
    ''' The DRAFT tabs are read from the database through the SELECT passed to mstTabDefinition, not
    ''' from the in-memory defaultTabs. ResetAllDraftTabDefinitionsForNewInstall must therefore have
    ''' written them first.
    ''' </summary>
    Friend Shared Sub PopulateProdTabsAndGridsForNewInstall()
        'Every tab/grid combination must have a PROD ENTRY in the db.
        'We will load all of the DRAFT tabs and grids, and then just roll them into PROD
        'Since it happens that the Grids themselves have already been moved into PROD as part of another roll, it is important we do
        'the TAB roll first, because rolling the tabs rolls the tab definition but not any of the grids belonging to the tab.
        'This allows us to WORK with tab/grid combinations in which the grid is maybe not the EXACT SAME DEFINITION as the PROD grid
        'that we need to associate with the tab.

        'Create the PROD tab definitions
        Dim draftTabs As New mstTabDefinition("SELECT * FROM TabDefinitionsDRAFT", True)
        ' Each DRAFT tab row goes through RollNewTabToProduction one at a time with the same True
        ' flag. An exception on one tab stops the loop and leaves later tabs and all the
        ' pseudogrids below unrolled.
        For Each tabDef As mdlTabDefinition In draftTabs
            RollNewTabToProduction(tabDef, True)
        Next


        'Roll our default pseudogrids into production
        RollNewGridIntoProduction(defaultGrids.Entry("QuickView"), 0)
        ' None of these tables (QuickView is rolled on the line above) is the primary or
        ' secondary table of a default tab. The tab roll above therefore never reaches them, and
        ' each one is rolled on its own.
        RollNewGridIntoProduction(defaultGrids.Entry("RespiratoryTherapy"), 0)
        ' Entry looks up these grids by table name, so each string here must equal the second
        ' argument given to CreateGrid in the matching Build routine. The second argument, 0, is
        ' the same for all seven grids rolled here.
        RollNewGridIntoProduction(defaultGrids.Entry("FlowsheetComments"), 0)
        RollNewGridIntoProduction(defaultGrids.Entry("EventsGrid"), 0)
        RollNewGridIntoProduction(defaultGrids.Entry("PatientNotes"), 0)
        RollNewGridIntoProduction(defaultGrids.Entry("BP"), 0)
        RollNewGridIntoProduction(defaultGrids.Entry("O2ViewNursingOff"), 0)

    End Sub

    ''' <summary>
    ''' Writes one O2 relationship row per call: delivery-mode text, column name and a sort order
    ''' starting at 1 within each mode. Several modes receive identical lists: CPAP and BCPAP share
    ''' 14 entries, Vapotherm and HHNC share 6, and Pressure vent, Pressure support and Volume vent
    ''' share 37. Afterwards it queries O2DeliveryModes and writes RT relationship rows for every
    ''' returned mode.
    ''' </summary>
    Friend Shared Sub PopulateDefaultO2RelationshipsForNewInstall()

        ' The collection is built with True, the same constructor argument
        ' PopulateProdO2RelationshipsForNewInstall uses for the collection it copies from. The
        ' rows added here are what that routine later copies.
        Dim O2RelationshipList As New mstO2Relationship(True)

        ' The first four modes (Oral Airway, Mask (bagging), Aerosol, Hood) carry only the three
        ' NO columns NOOrdered, NOAnalyzed and NO2Analyzed, numbered 1 to 3.
        AddO2Relationship(O2RelationshipList, "Oral Airway", "NOOrdered", 1)
        AddO2Relationship(O2RelationshipList, "Oral Airway", "NOAnalyzed", 2)
        AddO2Relationship(O2RelationshipList, "Oral Airway", "NO2Analyzed", 3)

        AddO2Relationship(O2RelationshipList, "Mask (bagging)", "NOOrdered", 1)
        AddO2Relationship(O2RelationshipList, "Mask (bagging)", "NOAnalyzed", 2)
        AddO2Relationship(O2RelationshipList, "Mask (bagging)", "NO2Analyzed", 3)

        AddO2Relationship(O2RelationshipList, "Aerosol", "NOOrdered", 1)
        AddO2Relationship(O2RelationshipList, "Aerosol", "NOAnalyzed", 2)
        AddO2Relationship(O2RelationshipList, "Aerosol", "NO2Analyzed", 3)

        AddO2Relationship(O2RelationshipList, "Hood", "NOOrdered", 1)
        AddO2Relationship(O2RelationshipList, "Hood", "NOAnalyzed", 2)
        AddO2Relationship(O2RelationshipList, "Hood", "NO2Analyzed", 3)

        ' LFNC, HFNC and Nasal cannula each get FlowRate and FlowRateID at 1 and 2, which pushes
        ' the three NO columns to 3, 4 and 5.
        AddO2Relationship(O2RelationshipList, "LFNC", "FlowRate", 1)
        AddO2Relationship(O2RelationshipList, "LFNC", "FlowRateID", 2)
        AddO2Relationship(O2RelationshipList, "LFNC", "NOOrdered", 3)
        AddO2Relationship(O2RelationshipList, "LFNC", "NOAnalyzed", 4)
        AddO2Relationship(O2RelationshipList, "LFNC", "NO2Analyzed", 5)

        AddO2Relationship(O2RelationshipList, "HFNC", "FlowRate", 1)
        AddO2Relationship(O2RelationshipList, "HFNC", "FlowRateID", 2)
        AddO2Relationship(O2RelationshipList, "HFNC", "NOOrdered", 3)
        AddO2Relationship(O2RelationshipList, "HFNC", "NOAnalyzed", 4)
        AddO2Relationship(O2RelationshipList, "HFNC", "NO2Analyzed", 5)

        AddO2Relationship(O2RelationshipList, "Nasal cannula", "FlowRate", 1)
        AddO2Relationship(O2RelationshipList, "Nasal cannula", "FlowRateID", 2)
        AddO2Relationship(O2RelationshipList, "Nasal cannula", "NOOrdered", 3)
        AddO2Relationship(O2RelationshipList, "Nasal cannula", "NOAnalyzed", 4)
        AddO2Relationship(O2RelationshipList, "Nasal cannula", "NO2Analyzed", 5)

        ' Vapotherm, and HHNC after it, insert VentTemp at 3, so their NO columns land on 4, 5 and
        ' 6.
        AddO2Relationship(O2RelationshipList, "Vapotherm", "FlowRate", 1)
        AddO2Relationship(O2RelationshipList, "Vapotherm", "FlowRateID", 2)
        AddO2Relationship(O2RelationshipList, "Vapotherm", "VentTemp", 3)
        AddO2Relationship(O2RelationshipList, "Vapotherm", "NOOrdered", 4)
        AddO2Relationship(O2RelationshipList, "Vapotherm", "NOAnalyzed", 5)
        AddO2Relationship(O2RelationshipList, "Vapotherm", "NO2Analyzed", 6)

        AddO2Relationship(O2RelationshipList, "HHNC", "FlowRate", 1)
        AddO2Relationship(O2RelationshipList, "HHNC", "FlowRateID", 2)
        AddO2Relationship(O2RelationshipList, "HHNC", "VentTemp", 3)
        AddO2Relationship(O2RelationshipList, "HHNC", "NOOrdered", 4)
        AddO2Relationship(O2RelationshipList, "HHNC", "NOAnalyzed", 5)
        AddO2Relationship(O2RelationshipList, "HHNC", "NO2Analyzed", 6)

        ' CPAP lists fourteen columns: flow, CPAP value, prong, cannula, mask, leak, temperature
        ' and bag/mask fields, then the three NO columns at 12, 13 and 14.
        AddO2Relationship(O2RelationshipList, "CPAP", "FlowRate", 1)
        AddO2Relationship(O2RelationshipList, "CPAP", "FlowRateID", 2)
        AddO2Relationship(O2RelationshipList, "CPAP", "O2CPAPValue", 3)

        AddO2Relationship(O2RelationshipList, "CPAP", "CPAPNasalProngsLength", 4)
        AddO2Relationship(O2RelationshipList, "CPAP", "NasalProngsSize", 5)

        AddO2Relationship(O2RelationshipList, "CPAP", "NasalProngColor", 6)
        AddO2Relationship(O2RelationshipList, "CPAP", "NasalCannulaType", 7)

        AddO2Relationship(O2RelationshipList, "CPAP", "MaskSizeID", 8)

        AddO2Relationship(O2RelationshipList, "CPAP", "VerifyNoLeak", 9)

        AddO2Relationship(O2RelationshipList, "CPAP", "VentTemp", 10)
        AddO2Relationship(O2RelationshipList, "CPAP", "ByBagMask", 11)

        AddO2Relationship(O2RelationshipList, "CPAP", "NOOrdered", 12)
        AddO2Relationship(O2RelationshipList, "CPAP", "NOAnalyzed", 13)
        AddO2Relationship(O2RelationshipList, "CPAP", "NO2Analyzed", 14)

        ' BCPAP repeats CPAP's fourteen columns with the same sort orders.
        AddO2Relationship(O2RelationshipList, "BCPAP", "FlowRate", 1)
        AddO2Relationship(O2RelationshipList, "BCPAP", "FlowRateID", 2)
        AddO2Relationship(O2RelationshipList, "BCPAP", "O2CPAPValue", 3)

        AddO2Relationship(O2RelationshipList, "BCPAP", "CPAPNasalProngsLength", 4)
        AddO2Relationship(O2RelationshipList, "BCPAP", "NasalProngsSize", 5)

        AddO2Relationship(O2RelationshipList, "BCPAP", "NasalProngColor", 6)
        AddO2Relationship(O2RelationshipList, "BCPAP", "NasalCannulaType", 7)

        AddO2Relationship(O2RelationshipList, "BCPAP", "MaskSizeID", 8)

        AddO2Relationship(O2RelationshipList, "BCPAP", "VerifyNoLeak", 9)

        AddO2Relationship(O2RelationshipList, "BCPAP", "VentTemp", 10)
        AddO2Relationship(O2RelationshipList, "BCPAP", "ByBagMask", 11)

        AddO2Relationship(O2RelationshipList, "BCPAP", "NOOrdered", 12)
        AddO2Relationship(O2RelationshipList, "BCPAP", "NOAnalyzed", 13)
        AddO2Relationship(O2RelationshipList, "BCPAP", "NO2Analyzed", 14)


        ' Nasal vent has 28 entries, including the EDI and NAVA columns from 18 to 22, and closes
        ' with the NO columns at 26, 27 and 28.
        AddO2Relationship(O2RelationshipList, "Nasal vent", "VentPIP", 1)
        AddO2Relationship(O2RelationshipList, "Nasal vent", "VentPEEP", 2)
        AddO2Relationship(O2RelationshipList, "Nasal vent", "CPAPBackgroundRate", 3)
        AddO2Relationship(O2RelationshipList, "Nasal vent", "FlowRate", 4)
        AddO2Relationship(O2RelationshipList, "Nasal vent", "FlowRateID", 5)
        AddO2Relationship(O2RelationshipList, "Nasal vent", "TotalRate", 6)
        AddO2Relationship(O2RelationshipList, "Nasal vent", "IP", 7)
        AddO2Relationship(O2RelationshipList, "Nasal vent", "VentItime", 8)
        AddO2Relationship(O2RelationshipList, "Nasal vent", "PeepLow", 9)
        AddO2Relationship(O2RelationshipList, "Nasal vent", "PeepHigh", 10)

        AddO2Relationship(O2RelationshipList, "Nasal vent", "CPAPNasalProngsLength", 11)
        AddO2Relationship(O2RelationshipList, "Nasal vent", "ExpiratoryTime", 12)
        AddO2Relationship(O2RelationshipList, "Nasal vent", "VTExpCalc", 13)
        AddO2Relationship(O2RelationshipList, "Nasal vent", "VTSpontaneous", 14)
        AddO2Relationship(O2RelationshipList, "Nasal vent", "VTExhaled", 15)

        AddO2Relationship(O2RelationshipList, "Nasal vent", "NasalProngColor", 16)
        AddO2Relationship(O2RelationshipList, "Nasal vent", "NasalCannulaType", 17)

        AddO2Relationship(O2RelationshipList, "Nasal vent", "EDICatheter", 18)

        AddO2Relationship(O2RelationshipList, "Nasal vent", "EdiCatheterLocation", 19)
        AddO2Relationship(O2RelationshipList, "Nasal vent", "NAVALevel", 20)
        AddO2Relationship(O2RelationshipList, "Nasal vent", "EdiPeak", 21)
        AddO2Relationship(O2RelationshipList, "Nasal vent", "EdiMin", 22)

        AddO2Relationship(O2RelationshipList, "Nasal vent", "ApneaTime", 23)

        AddO2Relationship(O2RelationshipList, "Nasal vent", "VentMinVolume", 24)
        AddO2Relationship(O2RelationshipList, "Nasal vent", "LeakPercent", 25)

        AddO2Relationship(O2RelationshipList, "Nasal vent", "NOOrdered", 26)
        AddO2Relationship(O2RelationshipList, "Nasal vent", "NOAnalyzed", 27)
        AddO2Relationship(O2RelationshipList, "Nasal vent", "NO2Analyzed", 28)


        ' Pressure vent has 37 entries ending with the NO columns at 35 to 37. Its list matches
        ' Pressure support and Volume vent entry for entry.
        AddO2Relationship(O2RelationshipList, "Pressure vent", "VentPIP", 1)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "VentPEEP", 2)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "VentRate", 3)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "PressureSupport", 4)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "VentTemp", 5)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "CPAPBackgroundRate", 6)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "FlowRate", 7)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "FlowRateID", 8)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "MAP", 9)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "VentTidalVolume", 10)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "VentMinVolume", 11)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "VentMinVolumeLowAlarm", 12)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "VentMinVolumeHighAlarm", 13)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "VentItime", 14)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "PeepLow", 15)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "PeepHigh", 16)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "MethHGBLevel", 17)

        AddO2Relationship(O2RelationshipList, "Pressure vent", "TotalRate", 18)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "IP", 19)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "ExpiratoryTime", 20)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "VTExpCalc", 21)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "ITimePercent", 22)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "VTSpontaneous", 23)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "VTExhaled", 24)
        ' VentTubeSize is a column that only the O2 Details grid shows among the grids built
        ' above.
        AddO2Relationship(O2RelationshipList, "Pressure vent", "VentTubeSize", 25)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "VentTubeTapedAt", 26)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "ETtubeRetaped", 27)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "ETtubeRetapeReasonID", 28)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "EDICatheter", 29)

        AddO2Relationship(O2RelationshipList, "Pressure vent", "EdiCatheterLocation", 30)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "NAVALevel", 31)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "EdiPeak", 32)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "EdiMin", 33)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "ApneaTime", 34)

        AddO2Relationship(O2RelationshipList, "Pressure vent", "NOOrdered", 35)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "NOAnalyzed", 36)
        AddO2Relationship(O2RelationshipList, "Pressure vent", "NO2Analyzed", 37)

        ' Jet Vent starts with VentPIP, VentRate and VentDeltaP and is the only mode here that
        ' lists the JetBackup columns.
        AddO2Relationship(O2RelationshipList, "Jet Vent", "VentPIP", 1)
        AddO2Relationship(O2RelationshipList, "Jet Vent", "VentRate", 2)
        AddO2Relationship(O2RelationshipList, "Jet Vent", "VentDeltaP", 3)

        AddO2Relationship(O2RelationshipList, "Jet Vent", "VentServo", 4)
        AddO2Relationship(O2RelationshipList, "Jet Vent", "VentTemp", 5)
        AddO2Relationship(O2RelationshipList, "Jet Vent", "VentItime", 6)
        AddO2Relationship(O2RelationshipList, "Jet Vent", "MAP", 7)
        AddO2Relationship(O2RelationshipList, "Jet Vent", "FlowRate", 8)
        AddO2Relationship(O2RelationshipList, "Jet Vent", "VentIERatio", 9)
        AddO2Relationship(O2RelationshipList, "Jet Vent", "PressureSupport", 10)

        AddO2Relationship(O2RelationshipList, "Jet Vent", "MethHGBLevel", 11)

        ' The six JetBackup columns take sort orders 12 to 17 and sit between MethHGBLevel and the
        ' tube columns.
        AddO2Relationship(O2RelationshipList, "Jet Vent", "JetBackupPIP", 12)
        AddO2Relationship(O2RelationshipList, "Jet Vent", "JetBackupPEEP", 13)
        AddO2Relationship(O2RelationshipList, "Jet Vent", "JetBackupRate", 14)
        AddO2Relationship(O2RelationshipList, "Jet Vent", "JetBackupItime", 15)
        AddO2Relationship(O2RelationshipList, "Jet Vent", "JetBackupTemperature", 16)
        AddO2Relationship(O2RelationshipList, "Jet Vent", "JetBackupIERatio", 17)

        AddO2Relationship(O2RelationshipList, "Jet Vent", "VentTubeSize", 18)
        AddO2Relationship(O2RelationshipList, "Jet Vent", "VentTubeTapedAt", 19)
        AddO2Relationship(O2RelationshipList, "Jet Vent", "ETtubeRetaped", 20)

        AddO2Relationship(O2RelationshipList, "Jet Vent", "ETtubeRetapeReasonID", 21)

        AddO2Relationship(O2RelationshipList, "Jet vent", "NOOrdered", 22)
        AddO2Relationship(O2RelationshipList, "Jet vent", "NOAnalyzed", 23)
        AddO2Relationship(O2RelationshipList, "Jet vent", "NO2Analyzed", 24)

        ' Pressure support is also the source mode that PopulateProdO2RelationshipsForNewInstall
        ' clones for Biphasic, ETTCPAP and CV when those modes exist.
        AddO2Relationship(O2RelationshipList, "Pressure support", "VentPIP", 1)
        AddO2Relationship(O2RelationshipList, "Pressure support", "VentPEEP", 2)
        AddO2Relationship(O2RelationshipList, "Pressure support", "VentRate", 3)
        AddO2Relationship(O2RelationshipList, "Pressure support", "PressureSupport", 4)
        AddO2Relationship(O2RelationshipList, "Pressure support", "VentTemp", 5)
        AddO2Relationship(O2RelationshipList, "Pressure support", "CPAPBackgroundRate", 6)
        AddO2Relationship(O2RelationshipList, "Pressure support", "FlowRate", 7)
        AddO2Relationship(O2RelationshipList, "Pressure support", "FlowRateID", 8)
        AddO2Relationship(O2RelationshipList, "Pressure support", "MAP", 9)
        AddO2Relationship(O2RelationshipList, "Pressure support", "VentTidalVolume", 10)
        AddO2Relationship(O2RelationshipList, "Pressure support", "VentMinVolume", 11)
        AddO2Relationship(O2RelationshipList, "Pressure support", "VentMinVolumeLowAlarm", 12)
        AddO2Relationship(O2RelationshipList, "Pressure support", "VentMinVolumeHighAlarm", 13)
        AddO2Relationship(O2RelationshipList, "Pressure support", "VentItime", 14)
        AddO2Relationship(O2RelationshipList, "Pressure support", "PeepLow", 15)
        AddO2Relationship(O2RelationshipList, "Pressure support", "PeepHigh", 16)
        AddO2Relationship(O2RelationshipList, "Pressure support", "MethHGBLevel", 17)

        AddO2Relationship(O2RelationshipList, "Pressure support", "TotalRate", 18)
        AddO2Relationship(O2RelationshipList, "Pressure support", "IP", 19)
        AddO2Relationship(O2RelationshipList, "Pressure support", "ExpiratoryTime", 20)
        AddO2Relationship(O2RelationshipList, "Pressure support", "VTExpCalc", 21)
        AddO2Relationship(O2RelationshipList, "Pressure support", "ITimePercent", 22)
        AddO2Relationship(O2RelationshipList, "Pressure support", "VTSpontaneous", 23)
        AddO2Relationship(O2RelationshipList, "Pressure support", "VTExhaled", 24)
        AddO2Relationship(O2RelationshipList, "Pressure support", "VentTubeSize", 25)
        AddO2Relationship(O2RelationshipList, "Pressure support", "VentTubeTapedAt", 26)
        AddO2Relationship(O2RelationshipList, "Pressure support", "ETtubeRetaped", 27)
        AddO2Relationship(O2RelationshipList, "Pressure support", "ETtubeRetapeReasonID", 28)
        AddO2Relationship(O2RelationshipList, "Pressure support", "EDICatheter", 29)
        AddO2Relationship(O2RelationshipList, "Pressure support", "EdiCatheterLocation", 30)
        AddO2Relationship(O2RelationshipList, "Pressure support", "NAVALevel", 31)
        AddO2Relationship(O2RelationshipList, "Pressure support", "EdiPeak", 32)
        AddO2Relationship(O2RelationshipList, "Pressure support", "EdiMin", 33)
        AddO2Relationship(O2RelationshipList, "Pressure support", "ApneaTime", 34)
        AddO2Relationship(O2RelationshipList, "Pressure support", "NOOrdered", 35)
        AddO2Relationship(O2RelationshipList, "Pressure support", "NOAnalyzed", 36)
        AddO2Relationship(O2RelationshipList, "Pressure support", "NO2Analyzed", 37)


        ' Volume vent repeats the same 37 columns and sort orders as Pressure vent and Pressure
        ' support.
        AddO2Relationship(O2RelationshipList, "Volume vent", "VentPIP", 1)
        AddO2Relationship(O2RelationshipList, "Volume vent", "VentPEEP", 2)
        AddO2Relationship(O2RelationshipList, "Volume vent", "VentRate", 3)
        AddO2Relationship(O2RelationshipList, "Volume vent", "PressureSupport", 4)
        AddO2Relationship(O2RelationshipList, "Volume vent", "VentTemp", 5)
        AddO2Relationship(O2RelationshipList, "Volume vent", "CPAPBackgroundRate", 6)
        AddO2Relationship(O2RelationshipList, "Volume vent", "FlowRate", 7)
        AddO2Relationship(O2RelationshipList, "Volume vent", "FlowRateID", 8)
        AddO2Relationship(O2RelationshipList, "Volume vent", "MAP", 9)
        AddO2Relationship(O2RelationshipList, "Volume vent", "VentTidalVolume", 10)
        AddO2Relationship(O2RelationshipList, "Volume vent", "VentMinVolume", 11)
        AddO2Relationship(O2RelationshipList, "Volume vent", "VentMinVolumeLowAlarm", 12)
        AddO2Relationship(O2RelationshipList, "Volume vent", "VentMinVolumeHighAlarm", 13)
        AddO2Relationship(O2RelationshipList, "Volume vent", "VentItime", 14)
        AddO2Relationship(O2RelationshipList, "Volume vent", "PeepLow", 15)
        AddO2Relationship(O2RelationshipList, "Volume vent", "PeepHigh", 16)
        AddO2Relationship(O2RelationshipList, "Volume vent", "MethHGBLevel", 17)


        AddO2Relationship(O2RelationshipList, "Volume vent", "TotalRate", 18)
        AddO2Relationship(O2RelationshipList, "Volume vent", "IP", 19)
        AddO2Relationship(O2RelationshipList, "Volume vent", "ExpiratoryTime", 20)
        AddO2Relationship(O2RelationshipList, "Volume vent", "VTExpCalc", 21)
        AddO2Relationship(O2RelationshipList, "Volume vent", "ITimePercent", 22)
        AddO2Relationship(O2RelationshipList, "Volume vent", "VTSpontaneous", 23)
        AddO2Relationship(O2RelationshipList, "Volume vent", "VTExhaled", 24)
        AddO2Relationship(O2RelationshipList, "Volume vent", "VentTubeSize", 25)
        AddO2Relationship(O2RelationshipList, "Volume vent", "VentTubeTapedAt", 26)
        AddO2Relationship(O2RelationshipList, "Volume vent", "ETtubeRetaped", 27)
        AddO2Relationship(O2RelationshipList, "Volume vent", "ETtubeRetapeReasonID", 28)
        AddO2Relationship(O2RelationshipList, "Volume vent", "EDICatheter", 29)
        AddO2Relationship(O2RelationshipList, "Volume vent", "EdiCatheterLocation", 30)
        AddO2Relationship(O2RelationshipList, "Volume vent", "NAVALevel", 31)
        AddO2Relationship(O2RelationshipList, "Volume vent", "EdiPeak", 32)
        AddO2Relationship(O2RelationshipList, "Volume vent", "EdiMin", 33)
        AddO2Relationship(O2RelationshipList, "Volume vent", "ApneaTime", 34)
        AddO2Relationship(O2RelationshipList, "Volume vent", "NOOrdered", 35)
        AddO2Relationship(O2RelationshipList, "Volume vent", "NOAnalyzed", 36)
        AddO2Relationship(O2RelationshipList, "Volume vent", "NO2Analyzed", 37)

        ' HFO opens with MAP, VentHertz, VentDeltaP and VentWiggle. VentHertz and VentWiggle are
        ' not listed for any other mode.
        AddO2Relationship(O2RelationshipList, "HFO", "MAP", 1)
        AddO2Relationship(O2RelationshipList, "HFO", "VentHertz", 2)
        AddO2Relationship(O2RelationshipList, "HFO", "VentDeltaP", 3)
        AddO2Relationship(O2RelationshipList, "HFO", "VentWiggle", 4)
        AddO2Relationship(O2RelationshipList, "HFO", "ITimePercent", 5)
        AddO2Relationship(O2RelationshipList, "HFO", "FlowRate", 6)
        AddO2Relationship(O2RelationshipList, "HFO", "FlowRateID", 7)
        AddO2Relationship(O2RelationshipList, "HFO", "VentPIP", 8)
        AddO2Relationship(O2RelationshipList, "HFO", "VentPEEP", 9)
        AddO2Relationship(O2RelationshipList, "HFO", "VentRate", 10)
        AddO2Relationship(O2RelationshipList, "HFO", "VentTemp", 11)
        AddO2Relationship(O2RelationshipList, "HFO", "TotalRate", 12)
        AddO2Relationship(O2RelationshipList, "HFO", "MethHGBLevel", 13)
        AddO2Relationship(O2RelationshipList, "HFO", "VentTubeSize", 14)
        AddO2Relationship(O2RelationshipList, "HFO", "VentTubeTapedAt", 15)
        AddO2Relationship(O2RelationshipList, "HFO", "ETtubeRetaped", 16)
        AddO2Relationship(O2RelationshipList, "HFO", "ETtubeRetapeReasonID", 16)
        AddO2Relationship(O2RelationshipList, "HFO", "NOOrdered", 17)
        AddO2Relationship(O2RelationshipList, "HFO", "NOAnalyzed", 18)
        AddO2Relationship(O2RelationshipList, "HFO", "NO2Analyzed", 19)

        'Now build the RT relationships for every active delivery mode
        Dim deliveryModesSql As String = "SELECT * FROM O2DeliveryModes WHERE O2DeliveryModeID NOT IN ('Discontinued','DCO2')"
        ' deliveryModesTable starts as Nothing and is filled by CreateAndFillDt from the query
        ' above, which skips the two mode IDs it lists. If it were still Nothing when the loop
        ' starts, reading Rows would throw.
        Dim deliveryModesTable As DataTable = Nothing
        CreateAndFillDt(deliveryModesSql, deliveryModesTable, CnGetTransaction())

        ' Every RT row goes into this collection. Like the O2 list, it is built with True, the
        ' argument PopulateProdO2RelationshipsForNewInstall uses for the RT collection it copies
        ' from.
        Dim RTRelationshipList As New mstRTRelationship(True)

        ' Unlike the O2 list above, which uses fixed mode names, the RT rows are driven by
        ' whatever rows the delivery-mode query returned. A new mode in that table gets RT rows on
        ' the next run.
        For Each modeRow As DataRow In deliveryModesTable.Rows
            ' A Dim with an initializer inside a loop body runs again on each pass, so every
            ' delivery mode starts numbering at 1. For example, a vent mode gets 1 to 16 for the
            ' vent block and 17 to 34 for the common block, while a non-vent mode gets 1 to 18.
            Dim sortOrder As Integer = 1
            ' The mode's O2DeliveryModeID becomes the DeliveryMode value, whereas the O2 rows
            ' above use fixed text such as "CPAP".
            Dim deliveryMode As String = DbStr(modeRow("O2DeliveryModeID"))

            ' IsVent is read through DbBool. Only rows where it comes back True get the sixteen
            ' vent columns, from MeanPressure to VentSN.
            If DbBool(modeRow("IsVent")) Then
                AddRTRelationship(RTRelationshipList, deliveryMode, "MeanPressure", sortOrder)
                sortOrder += 1
                AddRTRelationship(RTRelationshipList, deliveryMode, "Sensitivity", sortOrder)
                sortOrder += 1
                AddRTRelationship(RTRelationshipList, deliveryMode, "MinuteVolume", sortOrder)
                sortOrder += 1
                AddRTRelationship(RTRelationshipList, deliveryMode, "PeakPressure", sortOrder)
                sortOrder += 1
                AddRTRelationship(RTRelationshipList, deliveryMode, "GasTemp", sortOrder)
                sortOrder += 1
                AddRTRelationship(RTRelationshipList, deliveryMode, "Flow", sortOrder)
                sortOrder += 1
                AddRTRelationship(RTRelationshipList, deliveryMode, "PlateauPressure", sortOrder)
                sortOrder += 1
                AddRTRelationship(RTRelationshipList, deliveryMode, "FiO2Low", sortOrder)
                sortOrder += 1
                AddRTRelationship(RTRelationshipList, deliveryMode, "FiO2High", sortOrder)
                sortOrder += 1
                AddRTRelationship(RTRelationshipList, deliveryMode, "PressureLimitLow", sortOrder)
                sortOrder += 1
                AddRTRelationship(RTRelationshipList, deliveryMode, "PressureLimitHigh", sortOrder)
                sortOrder += 1
                AddRTRelationship(RTRelationshipList, deliveryMode, "MapLow", sortOrder)
                sortOrder += 1
                AddRTRelationship(RTRelationshipList, deliveryMode, "MapHigh", sortOrder)
                sortOrder += 1
                AddRTRelationship(RTRelationshipList, deliveryMode, "ServoLow", sortOrder)
                sortOrder += 1
                AddRTRelationship(RTRelationshipList, deliveryMode, "ServoHigh", sortOrder)
                sortOrder += 1
                AddRTRelationship(RTRelationshipList, deliveryMode, "VentSN", sortOrder)
                sortOrder += 1
            End If

            ' The eighteen columns from here to Comments are added for every mode. Their sort
            ' orders continue from where the vent block stopped: 17 for a vent mode, 1 otherwise.
            AddRTRelationship(RTRelationshipList, deliveryMode, "AnteriorApicalLeft", sortOrder)
            sortOrder += 1
            AddRTRelationship(RTRelationshipList, deliveryMode, "AnteriorApicalRight", sortOrder)
            sortOrder += 1
            AddRTRelationship(RTRelationshipList, deliveryMode, "AnteriorBasalLeft", sortOrder)
            sortOrder += 1
            AddRTRelationship(RTRelationshipList, deliveryMode, "AnteriorBasalRight", sortOrder)
            sortOrder += 1
            AddRTRelationship(RTRelationshipList, deliveryMode, "PosteriorApicalLeft", sortOrder)
            sortOrder += 1
            AddRTRelationship(RTRelationshipList, deliveryMode, "PosteriorApicalRight", sortOrder)
            sortOrder += 1
            AddRTRelationship(RTRelationshipList, deliveryMode, "PosteriorBasalLeft", sortOrder)
            sortOrder += 1
            AddRTRelationship(RTRelationshipList, deliveryMode, "PosteriorBasalRight", sortOrder)
            sortOrder += 1
            AddRTRelationship(RTRelationshipList, deliveryMode, "Respirations", sortOrder)
            sortOrder += 1
            AddRTRelationship(RTRelationshipList, deliveryMode, "MedNeb", sortOrder)
            sortOrder += 1
            AddRTRelationship(RTRelationshipList, deliveryMode, "MDI", sortOrder)
            sortOrder += 1
            AddRTRelationship(RTRelationshipList, deliveryMode, "CircuitChangeDate", sortOrder)
            sortOrder += 1
            AddRTRelationship(RTRelationshipList, deliveryMode, "NextRTCheckIn", sortOrder)
            sortOrder += 1
            AddRTRelationship(RTRelationshipList, deliveryMode, "FiO2Calibration", sortOrder)
            sortOrder += 1
            AddRTRelationship(RTRelationshipList, deliveryMode, "FiO2Analyzed", sortOrder)
            sortOrder += 1
            AddRTRelationship(RTRelationshipList, deliveryMode, "BagPresent", sortOrder)
            sortOrder += 1
            AddRTRelationship(RTRelationshipList, deliveryMode, "OperationalVerification", sortOrder)
            sortOrder += 1
            ' Comments is always last: sort order 18 for a non-vent mode and 34 for a vent mode.
            AddRTRelationship(RTRelationshipList, deliveryMode, "Comments", sortOrder)
            sortOrder += 1
        Next

    End Sub


    ''' <summary>
    ''' Creates a new entry in the given collection, fills DeliveryMode, ColumnName and SortOrder,
    ''' and commits it at once. Every call is therefore one write, and nothing here checks for an
    ''' existing row with the same mode and column.
    ''' </summary>
    Private Shared Sub AddO2Relationship(ByRef relationshipList As mstO2Relationship, ByVal deliveryMode As String, ByVal colName As String, ByVal sortOrder As Integer)

        With CType(relationshipList.NewEntry, mdlO2Relationship)
            .FieldStr("DeliveryMode") = deliveryMode
            .FieldStr("ColumnName") = colName
            ' The three field names written here are the same ones AddRTRelationship writes, so
            ' the O2 and RT relationship rows share their shape.
            .FieldInt("SortOrder") = sortOrder
            ' The commit happens inside the With block, before the next call creates another
            ' entry. A failure on one call stops the rest of the caller's list.
            .Commit()
        End With

    End Sub

    ''' <summary>
    ''' Same steps as AddO2Relationship, but against mstRTRelationship and mdlRTRelationship. The
    ''' CType throws InvalidCastException if NewEntry returns another type.
    ''' </summary>
    Private Shared Sub AddRTRelationship(ByRef relationshipList As mstRTRelationship, ByVal deliveryMode As String, ByVal colName As String, ByVal sortOrder As Integer)

        With CType(relationshipList.NewEntry, mdlRTRelationship)
            .FieldStr("DeliveryMode") = deliveryMode
            .FieldStr("ColumnName") = colName
            .FieldInt("SortOrder") = sortOrder
            .Commit()
        End With
    End Sub


    ''' <summary>
    ''' Copies every O2 and RT relationship from the collections built with True into new entries of
    ''' collections built with False, committing each copy. It then reloads the delivery-mode codes
    ''' and clones the O2 relationships of an existing mode for up to six extra modes that exist. It
    ''' reads whatever the True collections load, so PopulateDefaultO2RelationshipsForNewInstall
    ''' must have run first.
    ''' </summary>
    Friend Shared Sub PopulateProdO2RelationshipsForNewInstall()
        'Let's build our default O2 Relationships
        Dim msDraftO2Relationships As New mstO2Relationship(True)
        Dim msProdO2Relationships As New mstO2Relationship(False)


        ' Each source entry yields one new target entry. Nothing here checks for rows already in
        ' the target, so running the routine twice copies the full set twice.
        For Each o2RelationshipProd As mdlO2Relationship In msDraftO2Relationships
            Dim newProdO2Relationship As mdlO2Relationship = CType(msProdO2Relationships.NewEntry, mdlO2Relationship)
            ' CopyTo fills the new entry before Commit; the source entry itself is not committed
            ' again.
            o2RelationshipProd.CopyTo(newProdO2Relationship)
            newProdO2Relationship.Commit()
        Next


        ' The RT relationships are copied the same way, one new entry per source row, after all O2
        ' rows are done.
        Dim msDraftRTRelationships As New mstRTRelationship(True)
        Dim msProdRTRelationships As New mstRTRelationship(False)


        ' The loop over the RT source collection runs only after the O2 loop finishes; an
        ' exception in the O2 copy leaves every RT row uncopied.
        For Each rtRelationshipProd As mdlRTRelationship In msDraftRTRelationships
            Dim newProdRTRelationship As mdlRTRelationship = CType(msProdRTRelationships.NewEntry, mdlRTRelationship)
            rtRelationshipProd.CopyTo(newProdRTRelationship)
            newProdRTRelationship.Commit()
        Next

        'Make sure our dropdowns's values match our new production dataviews
        O2DeliveryModes.ReloadCodes()

        'Give delivery modes that share another mode's fields a copy of that mode's relationships

        If O2DeliveryModes.GetDeliveryModeDescription("Blow-by") <> "(NOT FOUND)" Then
            ' Each optional mode is handled only if the delivery-mode lookup, refreshed by
            ' ReloadCodes above, returns something other than the text "(NOT FOUND)". Blow-by
            ' takes the rows of Oral airway, cloned from that mode's current O2Fields.
            CopyRelations(mdlO2DeliveryMode.GetDeliveryMode("Oral airway", False), "Blow-by", msProdO2Relationships, msDraftO2Relationships)
        End If

        If O2DeliveryModes.GetDeliveryModeDescription("Oxyhood") <> "(NOT FOUND)" Then
            ' HHNC is the source for both Oxyhood and HATC, so the two get the same set of columns
            ' as HHNC.
            CopyRelations(mdlO2DeliveryMode.GetDeliveryMode("HHNC", False), "Oxyhood", msProdO2Relationships, msDraftO2Relationships)
        End If

        If O2DeliveryModes.GetDeliveryModeDescription("HATC") <> "(NOT FOUND)" Then
            ' HATC is checked and cloned independently of Oxyhood; either can exist without the
            ' other.
            CopyRelations(mdlO2DeliveryMode.GetDeliveryMode("HHNC", False), "HATC", msProdO2Relationships, msDraftO2Relationships)
        End If

        If O2DeliveryModes.GetDeliveryModeDescription("Biphasic") <> "(NOT FOUND)" Then
            ' Biphasic, ETTCPAP and CV all clone Pressure support, the mode given the 37-entry
            ' list in PopulateDefaultO2RelationshipsForNewInstall.
            CopyRelations(mdlO2DeliveryMode.GetDeliveryMode("Pressure support", False), "Biphasic", msProdO2Relationships, msDraftO2Relationships)
        End If

        If O2DeliveryModes.GetDeliveryModeDescription("ETTCPAP") <> "(NOT FOUND)" Then
            CopyRelations(mdlO2DeliveryMode.GetDeliveryMode("Pressure support", False), "ETTCPAP", msProdO2Relationships, msDraftO2Relationships)
        End If

        If O2DeliveryModes.GetDeliveryModeDescription("CV") <> "(NOT FOUND)" Then
            CopyRelations(mdlO2DeliveryMode.GetDeliveryMode("Pressure support", False), "CV", msProdO2Relationships, msDraftO2Relationships)
        End If


    End Sub

    ''' <summary>
    ''' For each O2 relationship of the source mode, it writes two rows: one into the collection
    ''' built with False and one into the collection built with True. Each is a CopyTo of the source
    ''' with only DeliveryMode changed to newMode. Both collections come from
    ''' PopulateProdO2RelationshipsForNewInstall, and a source with no O2Fields writes nothing.
    ''' </summary>
    Private Shared Sub CopyRelations(ByVal sourceO2 As mdlO2DeliveryMode, ByVal newMode As String, ByVal msProdO2Relationships As mstO2Relationship, ByVal msDraftO2Relationships As mstO2Relationship)
        For Each o2Rel As mdlO2Relationship In sourceO2.O2Fields
            Dim newProdO2Rel As mdlO2Relationship = CType(msProdO2Relationships.NewEntry, mdlO2Relationship)
            ' DeliveryMode is overwritten after CopyTo. Setting it before the copy would let
            ' CopyTo bring the source mode back if it copies that field.
            o2Rel.CopyTo(newProdO2Rel)
            newProdO2Rel.FieldStr("DeliveryMode") = newMode
            newProdO2Rel.Commit()

            ' The second copy goes into the collection built with True, so the cloned mode gets
            ' the same rows on both sides, not only in the collection built with False.
            Dim newDraftO2Rel As mdlO2Relationship = CType(msDraftO2Relationships.NewEntry, mdlO2Relationship)
            o2Rel.CopyTo(newDraftO2Rel)
            newDraftO2Rel.FieldStr("DeliveryMode") = newMode
            newDraftO2Rel.Commit()


        Next
    End Sub
    ''' <summary>
    ''' Adds column descriptions to defaultNNMColumnDescriptions, grouped by table through the
    ''' reused sTable variable. Each group sets sTable and then declares that table's columns with a
    ''' type-specific Create call. Most grid columns above have a description here under the same
    ''' table and column name. The function always returns True.
    ''' </summary>
    Friend Shared Function InitializeNNMColumnDescriptionsFlowsheet() As Boolean

        ' sTable starts empty and is reassigned at the start of each group. A Create call placed
        ' before a group's assignment would record the previous group's table name.
        Dim sTable As String = ""


        With defaultNNMColumnDescriptions
            ' The Patients group holds note fields such as NoteType, WrittenBy and SignedAt, plus
            ' SectionName and Comments, which the FlowsheetComments group repeats with the same
            ' length and headings.
            sTable = "Patients"
            ' DailyID, Revision and SignedAt are CalculatedField columns here, as are Revision and
            ' UpdatedBy in most other groups.
            .CreateColumn(sTable, "DailyID", GridColumnType.CalculatedField, "", "")
            .CreateTimeDateColumn(sTable, "DataTime", "Time", "")
            .CreateColumn(sTable, "Revision", GridColumnType.CalculatedField, "", "")
            ' 2000 is the length given to every long text column in this method. The shorter ones
            ' are 4 for IVIDUserAssigned and 15 for JetBackupIERatio, VentIERatio and VentSN.
            .CreateTextColumn(sTable, "NoteType", 2000, "", "")
            .CreateTextColumn(sTable, "WrittenBy", 2000, "", "")
            .CreateTextColumn(sTable, "WrittenFor", 2000, "", "")
            .CreateColumn(sTable, "Complete", GridColumnType.Boolean, "", "")
            .CreateTextColumn(sTable, "SignedBy", 2000, "", "")
            .CreateColumn(sTable, "SignedAt", GridColumnType.CalculatedField, "", "")
            .CreateTextColumn(sTable, "SectionName", 2000, "Section", "")
            .CreateTextColumn(sTable, "Comments", 2000, "Comments", "")

        End With

        'Daily Flowsheet Related Tables
        With defaultNNMColumnDescriptions
            sTable = "FlowsheetComments"
            .CreateTimeDateColumn(sTable, "DataTime", "Time", "")
            .CreateColumn(sTable, "Revision", GridColumnType.CalculatedField, "Revision", "")
            .CreateColumn(sTable, "UpdatedBy", GridColumnType.CalculatedField, "", "")
            .CreateTextColumn(sTable, "SectionName", 2000, "Section", "")
            .CreateTextColumn(sTable, "Comments", 2000, "Comments", "")
        End With

        'Daily Flowsheet Related Tables
        With defaultNNMColumnDescriptions
            ' In NrsBloodGases, Ph passes Nothing as its unit while CO2 and O2 pass "mmhg" and
            ' HCO3 and BaseValue pass "mmol/L". Base is plain text, and Type is single-select with
            ' "BloodGasType" as its list argument.
            sTable = "NrsBloodGases"
            ' The third argument of CreateNumericColumn is a unit string, Nothing, or, in the
            ' QuickView group, an empty string. The fourth argument ranges from 0 to 4 across this
            ' method.
            .CreateNumericColumn(sTable, "Ph", Nothing, 2, "Ph", "")
            .CreateNumericColumn(sTable, "CO2", "mmhg", 1, "CO2", "")
            .CreateNumericColumn(sTable, "O2", "mmhg", 1, "O2", "")
            .CreateNumericColumn(sTable, "HCO3", "mmol/L", 1, "HCO3", "")
            .CreateColumn(sTable, "Base", GridColumnType.Text, "Base", "")
            .CreateNumericColumn(sTable, "BaseValue", "mmol/L", 1, "Base Value", "")
            .CreateSingleSelectColumn(sTable, "Type", "BloodGasType", "Type", "")
        End With

        With defaultNNMColumnDescriptions
            ' The four Special columns here are the QuickView summaries the Quick View grid shows
            ' under the same names, except DeliveryMode, which that grid reads from
            ' InfantO2TherapyRunDetails.
            sTable = "QuickView"
            .CreateTimeDateColumn(sTable, "DataTime", "Time", "")
            .CreateNumericColumn(sTable, "SumOfIVml", "", 3, "", "")
            .CreateNumericColumn(sTable, "SumOfEnteralml", "", 3, "", "")
            .CreateNumericColumn(sTable, "SumOfBreastMinutes", "", 1, "", "")
            .CreateNumericColumn(sTable, "SumOfResiduals", "", 3, "", "")
            .CreateColumn(sTable, "UrineYesNoOrAmount", GridColumnType.Text, "", "")
            .CreateColumn(sTable, "BMYesNo", GridColumnType.Boolean, "", "")
            .CreateColumn(sTable, "BPSummary", GridColumnType.Special, "", "")
            .CreateColumn(sTable, "O2SatsPrePost", GridColumnType.Special, "", "")
            .CreateColumn(sTable, "DeliveryMode", GridColumnType.Special, "", "")
            .CreateColumn(sTable, "BaseExcess", GridColumnType.Special, "", "")
        End With

        With defaultNNMColumnDescriptions
            ' NrsIVs uses ManualID for its key, CalculatedField for Revision, ContinuedFromID and
            ' UpdatedBy, and the special types IVComponents and BagHungBy for the fluid and bag
            ' columns.
            sTable = "NrsIVs"
            .CreateColumn(sTable, "NrsIVsID", GridColumnType.ManualID, "", "")
            ' This group and NrsIVEntries are the only ones that fill the last argument for most
            ' columns, for example "IV ID" twice here.
            .CreateTextColumn(sTable, "IVIDUserAssigned", 4, "IV ID", "IV ID")
            .CreateColumn(sTable, "Revision", GridColumnType.CalculatedField, "Revision", "")
            .CreateTimeDateColumn(sTable, "StartTime", "Start Time", "Start Time")
            .CreateTimeDateColumn(sTable, "StopTime", "Stop Time", "Stop Time")
            .CreateSpecialColumn(sTable, "ComponentsDescription", GridSpecialColumnType.IVComponents, Nothing, "Fluids", "Fluids")
            .CreateSpecialColumn(sTable, "BagHungBy", GridSpecialColumnType.BagHungBy, Nothing, "Bag Hung By", "Bag Hung By")
            .CreateColumn(sTable, "ContinuedFromID", GridColumnType.CalculatedField, "Yesterday IV ID", "Yesterday IV ID")
            .CreateColumn(sTable, "UpdatedBy", GridColumnType.CalculatedField, "", "")
        End With

        With defaultNNMColumnDescriptions
            ' In NrsIVEntries, AmtInfusedLastHr and IVEntryTotal are calculated fields, Site is
            ' multi-select with "IVSite" as its list argument, and Rate and AmtOnPump are numeric.
            sTable = "NrsIVEntries"
            .CreateColumn(sTable, "NrsIVEntriesID", GridColumnType.ManualID, "", "")
            .CreateDateColumn(sTable, "DataDate", "Date", "")
            .CreateTimeDateColumn(sTable, "DataTime", "Time", "")
            .CreateColumn(sTable, "Revision", GridColumnType.CalculatedField, "", "")
            .CreateColumn(sTable, "SiteCheck", GridColumnType.Boolean, "Site Check", "Site Check")
            .CreateMultiSelectColumn(sTable, "Site", "IVSite", "Site", "")
            .CreateNumericColumn(sTable, "Rate", Nothing, 3, "Rate", "")
            .CreateColumn(sTable, "PumpZeroed", GridColumnType.Boolean, "Pump Zeroed", "Pump Zeroed")
            .CreateNumericColumn(sTable, "AmtOnPump", Nothing, 3, "Amount on Pump", "Amount on Pump")
            .CreateColumn(sTable, "AmtInfusedLastHr", GridColumnType.CalculatedField, "Amount Infused", "Amount Infused")
            .CreateColumn(sTable, "IVEntryTotal", GridColumnType.CalculatedField, "Total", "")
            .CreateColumn(sTable, "UpdatedBy", GridColumnType.CalculatedField, "", "")
        End With

        With defaultNNMColumnDescriptions
            sTable = "NrsVitals1"
            .CreateColumn(sTable, "NrsVital1sID", GridColumnType.ManualID, "", "")
            .CreateDateColumn(sTable, "DataDate", "Date", "")
            .CreateTimeDateColumn(sTable, "DataTime", "Time", "")
            .CreateColumn(sTable, "Revision", GridColumnType.CalculatedField, "", "")
            .CreateColumn(sTable, "IDVerified", GridColumnType.Boolean, "Two ID Bands", "Two ID Bands Present")
            .CreateNumericColumn(sTable, "TempPTUnspecified", Nothing, 1, "Temp PT", "Patient Temperature Location Unspecified")
            .CreateNumericColumn(sTable, "TempPTAxillary", Nothing, 1, "Temp PT Axlry", "Patient Axillary Temperature")
            .CreateNumericColumn(sTable, "TempISC", Nothing, 1, "Temp ISC", "Infant Servo Control Temperature Probe Reading")
            .CreateNumericColumn(sTable, "SetTempISC", Nothing, 1, "Set Temp ISC", "Infant Servo Control Set Temperature")
            .CreateNumericColumn(sTable, "TempOfEnv", Nothing, 1, "Temp ENV", "Environment Temperature Reading")
            .CreateMultiSelectColumn(sTable, "TempEnvID", "TempEnv", "ENV", "Environment")
            .CreateNumericColumn(sTable, "HeartRate", Nothing, 1, "HR", "Heart Rate")
            .CreateNumericColumn(sTable, "Respirations", Nothing, 2, "RR", "Respiratory Rate")
            ' BPText is a special column with Nothing in the fourth position. PainScore and
            ' SedationScore pass "" in that same position with the ScoreTree type.
            .CreateSpecialColumn(sTable, "BPText", GridSpecialColumnType.BPText, Nothing, "BP Readings", "Blood Pressure Readings")
            .CreateSpecialColumn(sTable, "PainScore", GridSpecialColumnType.ScoreTree, "", "Pain Score", "Pain Score")
            .CreateSpecialColumn(sTable, "SedationScore", GridSpecialColumnType.ScoreTree, "", "Sed Score", "Sedation Score")
            .CreateMultiSelectColumn(sTable, "ComfortText", "Comfort", "Comfort", "Comfort")
            .CreateNumericColumn(sTable, "TempCoolingSet", Nothing, 1, "Cooling Set Temp", "Cooling Temperature Setting")
            .CreateNumericColumn(sTable, "TempPtEsophagus", Nothing, 1, "Temp PT Esph", "Patient Esophageal Temperature")
            .CreateNumericColumn(sTable, "TempPtScalp", Nothing, 1, "Temp PT Sclp", "Patient Scalp Temperature")
            .CreateNumericColumn(sTable, "TempPtRectal", Nothing, 1, "Temp PT Rectl", "Patient Rectal Temperature")
            .CreateColumn(sTable, "UpdatedBy", GridColumnType.CalculatedField, "", "")
        End With

        With defaultNNMColumnDescriptions
            ' NrsVitals holds the oxygen readings, suction fields and NIRS values that Vitals 2,
            ' Respiratory Therapy, O2 View and Event Tracking all reference by this table name.
            sTable = "NrsVitals"
            .CreateColumn(sTable, "NrsVitalsID", GridColumnType.ManualID, "", "")
            .CreateDateColumn(sTable, "DataDate", "Date", "")
            .CreateTimeDateColumn(sTable, "DataTime", "Time", "")
            .CreateColumn(sTable, "Revision", GridColumnType.CalculatedField, "", "")
            .CreateNumericColumn(sTable, "O2SatPre", Nothing, 2, "SaO2(pre)", "Pre-ductal Oxygen Saturation")
            .CreateNumericColumn(sTable, "O2SatPost", Nothing, 2, "SaO2(Post)", "Post-ductal Oxygen Saturation")
            .CreateNumericColumn(sTable, "O2Percent", Nothing, 2, "O2%", "O2%")
            ' O2Mode is a special O2Details column. Respiratory Therapy and O2 View both pull it
            ' from NrsVitals under this description.
            .CreateSpecialColumn(sTable, "O2Mode", GridSpecialColumnType.O2Details, Nothing, "O2 Mode", "O2 Mode")
            .CreateMultiSelectColumn(sTable, "SuctionLocation", "O2SuctionLoc", "Suction Location", "Suction Location")
            .CreateMultiSelectColumn(sTable, "SuctionMethod", "O2SuctionMeth", "Suction Method", "Suction Method")
            .CreateNumericColumn(sTable, "TransCO2", Nothing, 1, "TcCO2", "Transcutaneous CO2")
            .CreateMultiSelectColumn(sTable, "NasalAssessmentsID", "NasalAssessments", "Nasal Assessment", "Nasal Assessments")
            .CreateMultiSelectColumn(sTable, "SuctionResultsID", "SuctionResults", "Suction Results", "Suction Results")
            .CreateNumericColumn(sTable, "NIRSHead", Nothing, 2, "NIRS Head", "Near Infrared Spectroscopy Brain Oxygenation")
            .CreateNumericColumn(sTable, "NIRSKidney", Nothing, 2, "NIRS Kidney", "Near Infrared Spectroscopy Kidney Oxygenation")
            .CreateColumn(sTable, "UpdatedBy", GridColumnType.CalculatedField, "", "")
        End With

        With defaultNNMColumnDescriptions
            ' NrsMonitors pairs three Boolean on columns with numeric limit columns, every numeric
            ' one created with 1 as its fourth argument.
            sTable = "NrsMonitors"
            .CreateColumn(sTable, "NrsMonitorsID", GridColumnType.ManualID, "", "")
            .CreateDateColumn(sTable, "DataDate", "Date", "")
            .CreateTimeDateColumn(sTable, "DataTime", "Time", "")
            .CreateColumn(sTable, "Revision", GridColumnType.CalculatedField, "", "")
            .CreateColumn(sTable, "CRMonitorOn", GridColumnType.Boolean, "CR Monitor On", "Cardio Respiratory Monitor On")
            .CreateNumericColumn(sTable, "CardLL", Nothing, 1, "HR LL", "Heart Rate Low Alarm Limit")
            .CreateNumericColumn(sTable, "CardHL", Nothing, 1, "HR HL", "Heart Rate High Alarm Limit")
            .CreateNumericColumn(sTable, "RespLL", Nothing, 1, "Resp LL", "Respiratory Rate Low Alarm Limit")
            .CreateNumericColumn(sTable, "RespHL", Nothing, 1, "Resp HL", "Respiratory Rate High Alarm Limit")
            .CreateNumericColumn(sTable, "ApneaDelay", Nothing, 1, "Apnea Delay", "Apnea Delay")
            .CreateColumn(sTable, "O2SatMonitorOn", GridColumnType.Boolean, "O2 Monitor On", "O2 Monitor On")
            .CreateNumericColumn(sTable, "O2LL", Nothing, 1, "O2 LL", "Oxygen Saturation Low Alarm Limit ")
            .CreateNumericColumn(sTable, "O2HL", Nothing, 1, "O2 HL", "Oxygen Saturation High Alarm Limit")
            .CreateColumn(sTable, "UACMonitorOn", GridColumnType.Boolean, "UAC Monitor On", "Umbilical Arterial Catheter Monitor On")
            .CreateNumericColumn(sTable, "SystLL", Nothing, 1, "Syst LL", "Systolic Pressure Low Alarm Limit")
            .CreateNumericColumn(sTable, "SysHL", Nothing, 1, "Syst HL", "Systolic Pressure High Alarm Limit")
            .CreateNumericColumn(sTable, "DiasLL", Nothing, 1, "Dias LL", "Diastolic Pressure Low Alarm Limit")
            .CreateNumericColumn(sTable, "DiasHL", Nothing, 1, "Dias HL", "Diastolic Pressure High Alarm Limit")
            .CreateNumericColumn(sTable, "MeanLL", Nothing, 1, "Mean LL", "Mean Pressure Low Alarm Limit")
            .CreateNumericColumn(sTable, "MeanHL", Nothing, 1, "Mean HL", "Mean Pressure High Alarm Limit")
            .CreateColumn(sTable, "UpdatedBy", GridColumnType.CalculatedField, "", "")
        End With

        With defaultNNMColumnDescriptions
            ' InfantO2TherapyRunDetails is the largest group. Its column names are the ones the O2
            ' Details grid lists and that the O2 and RT relationship rows refer to.
            sTable = "InfantO2TherapyRunDetails"
            .CreateColumn(sTable, "InfantO2TherapyRunDetailsID", GridColumnType.ManualID, "", "")
            .CreateDateColumn(sTable, "DataDate", "Date", "")
            .CreateTimeDateColumn(sTable, "DataTime", "Time", "")
            .CreateColumn(sTable, "Revision", GridColumnType.CalculatedField, "", "")
            ' DeliveryMode passes "O2DeliveryModes", the same name the RT loop uses as the table
            ' in its delivery-mode query.
            .CreateSingleSelectColumn(sTable, "DeliveryMode", "O2DeliveryModes", "Delivery Mode", "Delivery Mode")
            .CreateNumericColumn(sTable, "O2Percent", Nothing, 0, "O2 Percent", "O2 %")
            .CreateSingleSelectColumn(sTable, "VentType", "VentType", "Vent Type", "Ventilator Brand")

            .CreateColumn(sTable, "Intubated", GridColumnType.Boolean, "Intubated", "")
            .CreateSingleSelectColumn(sTable, "IntubatedReason", "intubatedreason", "Intubated Reason", "Intubated Reason")
            .CreateNumericColumn(sTable, "FlowRate", Nothing, 2, "Flow Rate", "Flow Rate")

            .CreateSingleSelectColumn(sTable, "FlowRateID", "FlowRateSetting", "Flow Rate Setting", "")
            .CreateNumericColumn(sTable, "O2CPAPValue", Nothing, 2, "O2 CPAP Value", "CPAP Value")


            .CreateNumericColumn(sTable, "CPAPNasalProngsLength", Nothing, 2, "CPAP Nasal Prongs Length", "Nasal Prongs Length")

            .CreateSingleSelectColumn(sTable, "NasalProngsSize", "CPAPNasalProngSize", "Nasal Prongs Size", "Nasal Prongs Size")

            .CreateSingleSelectColumn(sTable, "NasalProngColor", "NasalProngColor", "Nasal Prong Color", "Nasal Prong Color")
            .CreateSingleSelectColumn(sTable, "NasalCannulaType", "NasalCannulaType", "Nasal Cannula Type", "Nasal Cannula Type")

            .CreateSingleSelectColumn(sTable, "MaskSizeID", "CPAPMaskSize", "CPAP Mask Size", "")

            .CreateColumn(sTable, "VerifyNoLeak", GridColumnType.Boolean, "Verified No Leak", "")
            .CreateNumericColumn(sTable, "VentTemp", Nothing, 2, "Vent Temp", "Temperature")

            .CreateColumn(sTable, "ByBagMask", GridColumnType.Boolean, "By Bag/Mask", "")

            .CreateNumericColumn(sTable, "ApneaTime", Nothing, 2, "Apnea Time", "")


            .CreateNumericColumn(sTable, "CPAPBackgroundRate", Nothing, 2, "CPAP Background Rate", "CPAP Background Rate")
            .CreateColumn(sTable, "EdiCatheter", GridColumnType.Boolean, "EDI Catheter", "")

            .CreateNumericColumn(sTable, "EdiCatheterLocation", Nothing, 2, "Edi Catheter Location", "")
            .CreateNumericColumn(sTable, "EdiMin", Nothing, 1, "Edi Min", "")
            .CreateNumericColumn(sTable, "EdiPeak", Nothing, 1, "Edi Peak", "")


            .CreateColumn(sTable, "ETtubeRetaped", GridColumnType.Boolean, "ET Tube Retaped", "Endotracheal Tube Retaped")
            .CreateSingleSelectColumn(sTable, "ETtubeRetapeReasonID", "ETTubeRetapeReasons", "ET Tube Retaped Reason", "Reason for Endotracheal Tube Retaping")
            .CreateNumericColumn(sTable, "IP", Nothing, 2, "IP", "Inspiratory Pressure")

            .CreateNumericColumn(sTable, "ITimePercent", Nothing, 2, "I Time Percent", "Inspiratory Time %")
            ' JetBackupIERatio, like VentIERatio further down, is a text column of length 15
            ' rather than a numeric one.
            .CreateTextColumn(sTable, "JetBackupIERatio", 15, "Jet Backup I/E Ratio", "")


            .CreateNumericColumn(sTable, "JetBackupItime", Nothing, 2, "Jet Backup I Time", "")
            .CreateNumericColumn(sTable, "JetBackupPIP", Nothing, 2, "Jet Backup PIP", "")
            .CreateNumericColumn(sTable, "JetBackupPEEP", Nothing, 2, "Jet Backup PEEP", "")

            .CreateNumericColumn(sTable, "JetBackupRate", Nothing, 2, "Jet Backup Rate", "")
            .CreateNumericColumn(sTable, "JetBackupTemperature", Nothing, 2, "Jet Backup Temperature", "")

            .CreateNumericColumn(sTable, "MAP", Nothing, 2, "MAP", "Mean Airway Pressure")
            .CreateNumericColumn(sTable, "LeakPercent", Nothing, 1, "Leak %", "")
            .CreateNumericColumn(sTable, "MethHGBLevel", Nothing, 2, "Meth HGB Level", "Methemoglobinemia Level")
            .CreateNumericColumn(sTable, "NAVALevel", Nothing, 1, "NAVA Level", "")

            .CreateNumericColumn(sTable, "PeepHigh", Nothing, 2, "Peep High", "Peep High")
            .CreateNumericColumn(sTable, "PeepLow", Nothing, 2, "Peep Low", "Peep Low")

            .CreateNumericColumn(sTable, "PressureSupport", Nothing, 2, "Pressure Support (including PEEP)", "Pressure Support (including PEEP)")

            .CreateNumericColumn(sTable, "TotalRate", Nothing, 2, "Total Rate", "Total Rate")
            .CreateNumericColumn(sTable, "VentDeltaP", Nothing, 2, "Vent Delta P", "High Frequency Oscillator Ventilation Delta Pressure")
            .CreateNumericColumn(sTable, "VentHertz", Nothing, 2, "Vent Hertz", "High Frequency Oscillator Ventilation Hertz")


            .CreateTextColumn(sTable, "VentIERatio", 15, "I/E Ratio", "")

            .CreateNumericColumn(sTable, "VentItime", Nothing, 2, "Vent I Time", "Ventilator Inspiratory Time")
            .CreateNumericColumn(sTable, "VentMinVolume", Nothing, 2, "Vent Minute Volume", "Ventilator Minute Volume")

            .CreateNumericColumn(sTable, "VentMinVolumeHighAlarm", Nothing, 2, "Vent Minute Volume High Alarm", "")
            .CreateNumericColumn(sTable, "VentMinVolumeLowAlarm", Nothing, 2, "Vent Minute Volume Low Alarm", "")

            .CreateNumericColumn(sTable, "VentPEEP", Nothing, 2, "Vent PEEP", "Ventilator Positive End Expiratory Pressure")
            .CreateNumericColumn(sTable, "VentPIP", Nothing, 2, "Vent PIP", "Total Pressure Including PEEP")


            .CreateNumericColumn(sTable, "VentRate", Nothing, 2, "Vent Rate", "Ventilator Rate")
            .CreateNumericColumn(sTable, "VentServo", Nothing, 2, "Vent Servo", "")


            .CreateNumericColumn(sTable, "VentTidalVolume", Nothing, 2, "Vent Tidal Volume", "Ventilator Tidal Volume")


            .CreateNumericColumn(sTable, "VentTubeSize", Nothing, 2, "Vent Tube Size", "")
            .CreateNumericColumn(sTable, "VentTubeTapedAt", Nothing, 2, "ET Tube Taped At", "Endotracheal Tube Taped at")
            .CreateNumericColumn(sTable, "VTExhaled", Nothing, 2, "VT Exhaled", "Tidal Volume Exhaled")

            .CreateNumericColumn(sTable, "VTExpCalc", Nothing, 2, "VT Exp Calc", "Tidal Volume Expiratory Calculation")
            .CreateNumericColumn(sTable, "ExpiratoryTime", Nothing, 2, "Expiratory Time", "Expiratory Time")
            .CreateNumericColumn(sTable, "VTSpontaneous", Nothing, 2, "VT Spontaneous", "Tidal Volume Spontaneous")

            .CreateSingleSelectColumn(sTable, "VentWiggle", "Wiggle", "Vent Wiggle", "High Frequency Oscillator Ventilation Wiggle")

            .CreateNumericColumn(sTable, "NOOrdered", Nothing, 0, "NO Ordered", "NO Ordered")

            .CreateNumericColumn(sTable, "NOAnalyzed", Nothing, 0, "NO Analyzed", "NO Analyzed")
            .CreateNumericColumn(sTable, "NO2Analyzed", Nothing, 0, "NO2 Analyzed", "NO2 Analyzed")


            'These columns were previously part of the BP tab
            .CreateNumericColumn(sTable, "MeanPressure", Nothing, 0, "Mean Pressure", "")
            ' From the MeanPressure line above through VentSN, these descriptions follow the same
            ' sixteen names, in the same order, that the RT loop gives only to delivery modes
            ' flagged IsVent.
            .CreateNumericColumn(sTable, "Sensitivity", Nothing, 0, "Sensitivity", "")
            .CreateNumericColumn(sTable, "MinuteVolume", Nothing, 0, "Minute Volume", "")
            .CreateNumericColumn(sTable, "PeakPressure", Nothing, 0, "Peak Pressure", "")
            .CreateNumericColumn(sTable, "GasTemp", Nothing, 0, "Gas Temp", "")
            .CreateNumericColumn(sTable, "Flow", Nothing, 0, "Flow", "")
            .CreateNumericColumn(sTable, "PlateauPressure", Nothing, 0, "Plateau Pressure", "")
            .CreateNumericColumn(sTable, "FiO2Low", Nothing, 0, "FiO2 Low", "")
            .CreateNumericColumn(sTable, "FiO2High", Nothing, 0, "FiO2 High", "")
            .CreateNumericColumn(sTable, "PressureLimitLow", Nothing, 0, "Pressure Limit Low", "")
            .CreateNumericColumn(sTable, "PressureLimitHigh", Nothing, 0, "Pressure Limit High", "")
            .CreateNumericColumn(sTable, "MapLow", Nothing, 0, "Vent MAP Low Alarm", "")
            .CreateNumericColumn(sTable, "MapHigh", Nothing, 0, "Vent MAP High Alarm", "")
            .CreateNumericColumn(sTable, "ServoLow", Nothing, 0, "Vent Servo Low Alarm", "")
            .CreateNumericColumn(sTable, "ServoHigh", Nothing, 0, "Vent Servo High Alarm", "")
            .CreateTextColumn(sTable, "VentSN", 15, "Vent Barcode", "Ventilator Barcode")

            ' The eight breath-sound columns pass "BreathSound", the same list argument
            ' NrsAssessCVResps.RespBreathSounds uses, though they are single-select here and
            ' multi-select there.
            .CreateSingleSelectColumn(sTable, "AnteriorApicalLeft", "BreathSound", "Anterior Apical Left", "")
            .CreateSingleSelectColumn(sTable, "AnteriorApicalRight", "BreathSound", "Anterior Apical Right", "")
            .CreateSingleSelectColumn(sTable, "AnteriorBasalLeft", "BreathSound", "Anterior Basal Left", "")
            .CreateSingleSelectColumn(sTable, "AnteriorBasalRight", "BreathSound", "Anterior Basal Right", "")
            .CreateSingleSelectColumn(sTable, "PosteriorApicalLeft", "BreathSound", "Posterior Apical Left", "")
            .CreateSingleSelectColumn(sTable, "PosteriorApicalRight", "BreathSound", "Posterior Apical Right", "")
            .CreateSingleSelectColumn(sTable, "PosteriorBasalLeft", "BreathSound", "Posterior Basal Left", "")
            .CreateSingleSelectColumn(sTable, "PosteriorBasalRight", "BreathSound", "Posterior Basal Right", "")
            .CreateSingleSelectColumn(sTable, "Respirations", "RespiratoryPattern", "Respirations", "")


            .CreateColumn(sTable, "MedNeb", GridColumnType.Boolean, "MedNeb", "")
            .CreateColumn(sTable, "MDI", GridColumnType.Boolean, "MDI", "")

            .CreateNumericColumn(sTable, "NextRTCheckIn", Nothing, 0, "Next RT Check In (Hours)", "")

            ' From the breath-sound columns down to Comments, this group defines the same eighteen
            ' names as the common RT block; only NextRTCheckIn and CircuitChangeDate swap places.
            .CreateColumn(sTable, "CircuitChangeDate", GridColumnType.Date, "Circuit Change Date", "")

            .CreateColumn(sTable, "FiO2Calibration", GridColumnType.Boolean, "FiO2 Calibration", "")
            .CreateColumn(sTable, "FiO2Analyzed", GridColumnType.Boolean, "FiO2 Analyzed", "")
            .CreateColumn(sTable, "BagPresent", GridColumnType.Boolean, "Bag/Mask Present", "Resuscitation Bag Present")
            .CreateColumn(sTable, "OperationalVerification", GridColumnType.Boolean, "Operational Verification", "Operational Verification")

            .CreateTextColumn(sTable, "Comments", 2000, "Comments", "")

            .CreateColumn(sTable, "UpdatedBy", GridColumnType.CalculatedField, "", "")


        End With

        With defaultNNMColumnDescriptions
            ' The O2View group has only DataDate and DataTime, the two columns both O2 View grids
            ' take from that table.
            sTable = "O2View"
            .CreateDateColumn(sTable, "DataDate", "Date", "")
            .CreateTimeDateColumn(sTable, "DataTime", "Time", "")
        End With

        With defaultNNMColumnDescriptions
            ' NrsIntakes uses a special Diet column for DietID and multi-select columns for the
            ' feeding cues, qualities, interventions, FedBy and residual type.
            sTable = "NrsIntakes"
            .CreateColumn(sTable, "NrsIntakesID", GridColumnType.ManualID, "", "")
            .CreateDateColumn(sTable, "DataDate", "Date", "")
            .CreateTimeDateColumn(sTable, "DataTime", "Time", "")
            .CreateColumn(sTable, "Revision", GridColumnType.CalculatedField, "", "")
            .CreateSpecialColumn(sTable, "DietID", GridSpecialColumnType.Diet, Nothing, "Diet", "Diet")
            .CreateNumericColumn(sTable, "CaloriesPerOunce", Nothing, 3, "Calories Per Ounce", "Calories Per Ounce")
            .CreateSingleSelectColumn(sTable, "MethodID", "FeedingMethods", "Method", "Method")
            .CreateMultiSelectColumn(sTable, "FeedingCues", "FeedingCues", "Feeding Cues", "Feeding Cues")
            .CreateMultiSelectColumn(sTable, "FeedingQualities", "FeedingQualities", "Feeding Quality", "Feeding Qualities")
            .CreateMultiSelectColumn(sTable, "FeedingInterventions", "FeedingInterventions", "Feeding Interventions", "Feeding Interventions")
            .CreateMultiSelectColumn(sTable, "FedBy", "FedBy", "Fed By", "Fed By")
            .CreateNumericColumn(sTable, "Amount", Nothing, 3, "Amount ml", "Amount ml")
            .CreateMultiSelectColumn(sTable, "ResidualsText", "Residual", "Resid Type", "Type of Residual")
            .CreateNumericColumn(sTable, "BreastMinutes", Nothing, 1, "Breast Minutes", "Breast Minutes")
            .CreateNumericColumn(sTable, "ResidAmount", Nothing, 3, "Resid ml", "Amount of Residual")
            .CreateColumn(sTable, "UpdatedBy", GridColumnType.CalculatedField, "", "")
        End With

        With defaultNNMColumnDescriptions
            ' Every numeric IntakeTotals column passes 4 as its fourth argument, and the grid
            ' built for this table shows four of the five.
            sTable = "IntakeTotals"
            .CreateTimeDateColumn(sTable, "IntakeDateTime", "Date/Time", "")
            .CreateNumericColumn(sTable, "POml", Nothing, 4, "PO ml", "Amount of Intake by Mouth")
            .CreateNumericColumn(sTable, "NgGtml", Nothing, 4, "NG/GT ml", "Amount of Intake via Nasogastric Tube or Gastrostomy Tube")
            .CreateNumericColumn(sTable, "TotalForTimeCalories", Nothing, 4, "Total ml", "Total Feed Intake")
            .CreateNumericColumn(sTable, "RunningTotalml", Nothing, 4, "24 hour ml", "Total Intake since start of flowsheet day")
            .CreateNumericColumn(sTable, "TotalForTimeml", Nothing, 4, "Total ml", "Total Feed Intake")
        End With


        With defaultNNMColumnDescriptions
            ' In NrsOutputs, every amount column passes "ml" as its unit, and the chest-tube pairs
            ' repeat the same list arguments for 1 and 2.
            sTable = "NrsOutputs"
            .CreateColumn(sTable, "NrsOutputsID", GridColumnType.ManualID, "", "")
            .CreateDateColumn(sTable, "DataDate", "Date", "")
            .CreateTimeDateColumn(sTable, "DataTime", "Time", "")
            .CreateColumn(sTable, "Revision", GridColumnType.CalculatedField, "", "")
            .CreateSingleSelectColumn(sTable, "UrineSource", "UrineCollected", "Urine Collect", "Urine Collection Method")
            .CreateNumericColumn(sTable, "UrineCC", "ml", 3, "Urine ml", "Amount of Urine")
            .CreateSingleSelectColumn(sTable, "StoolSource", "StoolCollected", "Stool Collect", "Stool Collection Method")
            .CreateMultiSelectColumn(sTable, "StoolType", "StoolType", "Stool Type", "Stool type")
            .CreateNumericColumn(sTable, "StoolCC", "ml", 3, "Stool ml", "Amount of Stool")
            .CreateMultiSelectColumn(sTable, "PeriCare", "PeriCares", "Peri Care", "Perineal Care")
            .CreateSingleSelectColumn(sTable, "EmesisType", "Emesis", "Emesis Type", "Emesis type")
            .CreateNumericColumn(sTable, "EmesisCC", "ml", 3, "Emesis ml", "Amount of Emesis")
            .CreateSingleSelectColumn(sTable, "NGTubeType", "NGTubeType", "NG Tube Type", "Tube type")
            .CreateSingleSelectColumn(sTable, "NGDrngMeth", "NGDrainage", "NG Drng Meth", "Drainage Method")
            .CreateSingleSelectColumn(sTable, "NGOutputType", "NGOutputType", "NG Output Type", "Output type")
            .CreateNumericColumn(sTable, "NGCC", "ml", 3, "NG ml", "Amount of Output from Nasogastric Tube")
            .CreateNumericColumn(sTable, "Hemofiltrate", "ml", 3, "Hemofiltrate ml", "")
            ' Both chest-tube locations use "ChestTubeLocation" and both functions use
            ' "ChestTubeFunction", so one list serves the left and right columns.
            .CreateMultiSelectColumn(sTable, "CTCollector1Location", "ChestTubeLocation", "Chest Tube Left Location", "Chest Tube Location")
            .CreateNumericColumn(sTable, "CTCollector1H2OPressure", "ml", 3, "Chest Tube Left H2O Pressure", "Chest Tube Water Pressure Level")
            .CreateSingleSelectColumn(sTable, "CTCollector1DrngCharsText", "ChestTubeDrainage", "Chest Tube Left Drng Type", "Drainage Type")
            .CreateMultiSelectColumn(sTable, "CTCollector1Function", "ChestTubeFunction", "Chest Tube Left Function", "Chest Tube Function")
            .CreateNumericColumn(sTable, "CTCollector1CC", "ml", 3, "Chest Tube Left ml", "Amount of Chest Tube Output")
            .CreateMultiSelectColumn(sTable, "CTCollector2Location", "ChestTubeLocation", "Chest Tube Right Location", "Chest Tube Location")
            .CreateNumericColumn(sTable, "CTCollector2H2OPressure", "ml", 3, "Chest Tube Right H2O Pressure", "Chest Tube Water Pressure Level")
            .CreateSingleSelectColumn(sTable, "CTCollector2DrngCharsText", "ChestTubeDrainage", "Chest Tube Right Drng Type", "Drainage Type")
            .CreateMultiSelectColumn(sTable, "CTCollector2Function", "ChestTubeFunction", "Chest Tube Right Function", "Chest Tube Function")
            .CreateNumericColumn(sTable, "CTCollector2CC", "ml", 3, "Chest Tube Right ml", "Amount of Chest Tube Output")
            .CreateColumn(sTable, "UpdatedBy", GridColumnType.CalculatedField, "", "")
        End With

        With defaultNNMColumnDescriptions
            ' NrsAssessCVResps gives its four pulse columns the shared "Pulse" single-select list,
            ' and RespAirEntry is single-select while the other respiratory columns are
            ' multi-select.
            sTable = "NrsAssessCVResps"
            .CreateColumn(sTable, "NrsAssessCVRespsID", GridColumnType.ManualID, "", "")
            .CreateDateColumn(sTable, "DataDate", "Date", "")
            .CreateTimeDateColumn(sTable, "DataTime", "Time", "")
            .CreateColumn(sTable, "Revision", GridColumnType.CalculatedField, "", "")
            .CreateMultiSelectColumn(sTable, "RespColor", "Color", "Color", "Color")
            .CreateMultiSelectColumn(sTable, "RespEffort", "Effort", "Effort", "Effort")
            .CreateMultiSelectColumn(sTable, "RespRetractions", "Retraction", "Retractions", "Retractions")
            .CreateMultiSelectColumn(sTable, "RespBreathSounds", "BreathSound", "Breath Sounds", "Breath Sounds")
            .CreateSingleSelectColumn(sTable, "RespAirEntry", "AirEntry", "Air Entry", "Air Entry")
            .CreateMultiSelectColumn(sTable, "CVHeartSounds", "HeartSounds", "Heart Sounds", "Heart Sounds")
            .CreateColumn(sTable, "CVMurmur", GridColumnType.Boolean, "Murmur", "Murmur")
            ' The four pulse descriptions differ only in column name and headings.
            .CreateSingleSelectColumn(sTable, "CVRadialPulse", "Pulse", "Radial Pulse", "Radial Pulse")
            .CreateSingleSelectColumn(sTable, "CVBrachialPulse", "Pulse", "Brachial Pulse", "Brachial Pulse")
            .CreateSingleSelectColumn(sTable, "CVFemoralPulse", "Pulse", "Femoral Pulse", "Femoral Pulse")
            .CreateSingleSelectColumn(sTable, "CVPedalPulse", "Pulse", "Pedal Pulse", "Pedal Pulse")
            .CreateMultiSelectColumn(sTable, "CVCapillaryRefill", "CapillaryRefill", "Capillary Refill", "Capillary Refill")
            .CreateColumn(sTable, "UpdatedBy", GridColumnType.CalculatedField, "", "")
        End With

        With defaultNNMColumnDescriptions
            ' NrsAssessments defines IntTurgor, GIOstomyAppl, NeuroPupils, NeuroHandGrasp and
            ' NeuroMotorResp, which have no column in the Assess 2 grid.
            sTable = "NrsAssessments"
            .CreateColumn(sTable, "NrsAssessmentsID", GridColumnType.ManualID, "", "")
            .CreateDateColumn(sTable, "DataDate", "Date", "")
            .CreateTimeDateColumn(sTable, "DataTime", "Time", "")
            .CreateColumn(sTable, "Revision", GridColumnType.CalculatedField, "", "")
            .CreateSingleSelectColumn(sTable, "IntTurgor", "Turgor", "Turgor", "Turgor")
            .CreateMultiSelectColumn(sTable, "IntEdema", "Edema", "Edema", "Edema")
            .CreateMultiSelectColumn(sTable, "IntBreakdownText", "Breakdown", "Breakdown", "Breakdown")
            .CreateMultiSelectColumn(sTable, "IntRashText", "Rash", "Rash", "Rash")
            .CreateNumericColumn(sTable, "IntHeadCirc", Nothing, 2, "Head Circ", "Head Circumference")
            .CreateNumericColumn(sTable, "IntLength", Nothing, 2, "Length", "Length (cm)")
            .CreateNumericColumn(sTable, "IntAbdominalGirth", Nothing, 2, "Abd Girth", "Abdominal Girth")
            .CreateNumericColumn(sTable, "IntBPD", Nothing, 2, "BPD", "Biparietal Diameter")
            .CreateMultiSelectColumn(sTable, "GiAbdomen", "Abdomen", "Abdomen", "Abdomen")
            .CreateSingleSelectColumn(sTable, "GiBowelSounds", "Bowelsounds", "Bowel Sounds", "Bowel Sounds")
            .CreateSingleSelectColumn(sTable, "GIOstomyAppl", "OstomyAppl", "Ostomy Appl", "Ostomy Appliance")
            .CreateMultiSelectColumn(sTable, "NeuroActivity", "Activity", "Activity", "Activity")
            .CreateSingleSelectColumn(sTable, "NeuroTone", "Tone", "Tone", "Tone")
            .CreateMultiSelectColumn(sTable, "NeuroFontanel", "Fontanel", "Fontanel", "Fontanel")
            .CreateNumericColumn(sTable, "NeuroPupils", Nothing, 2, "Pupils", "Pupils")
            .CreateSingleSelectColumn(sTable, "NeuroHandGrasp", "HandGrasp", "Hand Grasp", "Hand Grasp")
            .CreateColumn(sTable, "NeuroMotorResp", GridColumnType.Boolean, "Motor Response", "Motor Response")
            .CreateSingleSelectColumn(sTable, "NeuroCry", "Cry", "Cry", "Cry")
            .CreateMultiSelectColumn(sTable, "NeuroMovements", "NeuroMovements", "Movement", "Movements")
            .CreateMultiSelectColumn(sTable, "NeuroReflexes", "NeuroReflexes", "Reflex", "Reflexes")
            .CreateMultiSelectColumn(sTable, "NeuroSutures", "NeuroSutures", "Sutures", "Sutures")
            .CreateColumn(sTable, "UpdatedBy", GridColumnType.CalculatedField, "", "")
        End With

        With defaultNNMColumnDescriptions
            ' NrsNursingCares has five Boolean columns and two multi-select ones, matching the
            ' seven care columns of the Nursing Care grid.
            sTable = "NrsNursingCares"
            .CreateColumn(sTable, "NrsNursingCaresID", GridColumnType.ManualID, "", "")
            .CreateDateColumn(sTable, "DataDate", "Date", "")
            .CreateTimeDateColumn(sTable, "DataTime", "Time", "")
            .CreateColumn(sTable, "Revision", GridColumnType.CalculatedField, "", "")
            .CreateColumn(sTable, "Bath", GridColumnType.Boolean, "Bath", "")
            .CreateMultiSelectColumn(sTable, "OralCaresID", "OralCares", "Oral", "Oral Care Provided")
            .CreateColumn(sTable, "Cord", GridColumnType.Boolean, "Cord", "")
            .CreateMultiSelectColumn(sTable, "Position", "Position", "Position", "")
            .CreateColumn(sTable, "Eye", GridColumnType.Boolean, "Eye", "")
            .CreateColumn(sTable, "ROM", GridColumnType.Boolean, "ROM", "Range of Motion")
            .CreateColumn(sTable, "PT", GridColumnType.Boolean, "PT", "Physical Therapy")
            .CreateColumn(sTable, "UpdatedBy", GridColumnType.CalculatedField, "", "")
        End With

        With defaultNNMColumnDescriptions
            ' NrsWounds has no date or time description, consistent with the Wound/Line Care grid,
            ' which has no Time column.
            sTable = "NrsWounds"
            .CreateColumn(sTable, "NrsWoundsID", GridColumnType.ManualID, "", "")
            .CreateColumn(sTable, "Revision", GridColumnType.CalculatedField, "", "")
            .CreateSingleSelectColumn(sTable, "Type", "Wound", "Type", "")
            .CreateSingleSelectColumn(sTable, "Location", "WoundSite", "Location", "")
            .CreateNumericColumn(sTable, "TubeDepth", Nothing, 1, "Tube Depth cm", "Tube depth in cm")
            .CreateMultiSelectColumn(sTable, "Dressing", "Dressing", "Dressing", "")
            .CreateMultiSelectColumn(sTable, "Appearance", "WoundAppearance", "Appearance", "")
            .CreateSingleSelectColumn(sTable, "Drainage", "Drainage", "Drainage", "")
            .CreateColumn(sTable, "UpdatedBy", GridColumnType.CalculatedField, "", "")
        End With

        With defaultNNMColumnDescriptions
            ' NrsEnvironments mixes multi-select intervention and phototherapy columns with
            ' numeric humidity, temperature and lumens columns.
            sTable = "NrsEnvironments"
            .CreateColumn(sTable, "NrsEnvironmentsID", GridColumnType.ManualID, "", "")
            .CreateDateColumn(sTable, "DataDate", "Date", "")
            .CreateTimeDateColumn(sTable, "DataTime", "Time", "")
            .CreateColumn(sTable, "Revision", GridColumnType.CalculatedField, "", "")
            .CreateMultiSelectColumn(sTable, "DevEnvText", "DevEnvIntervention", "Dev/Env Interventions", "Developmental / Environmental Interventions")
            .CreateNumericColumn(sTable, "HumidityBed", Nothing, 2, "Humidity % Env", "Humidity % of Environment")
            .CreateNumericColumn(sTable, "ConchaTempBed", Nothing, 2, "Humidifier Temp To Bed", "Humidifier temp to bed")
            .CreateMultiSelectColumn(sTable, "PhototherapyText", "PhotoTherapy", "Phototherapy", "Phototherapy")
            .CreateSingleSelectColumn(sTable, "Lights", "Lights", "Lights", "")
            .CreateNumericColumn(sTable, "Lumens", Nothing, 2, "Lumens", "")
            .CreateColumn(sTable, "EyesCovered", GridColumnType.Boolean, "Eyes Covered", "Eyes covered")
            .CreateColumn(sTable, "UpdatedBy", GridColumnType.CalculatedField, "", "")
        End With

        With defaultNNMColumnDescriptions
            ' NrsParentCares defines its length-of-time column as numeric with the unit "min" and
            ' 1 as the fourth argument.
            sTable = "NrsParentCares"
            .CreateColumn(sTable, "NrsParentCaresID", GridColumnType.ManualID, "", "")
            .CreateDateColumn(sTable, "DataDate", "Date", "")
            .CreateTimeDateColumn(sTable, "DataTime", "Time", "")
            .CreateColumn(sTable, "Revision", GridColumnType.CalculatedField, "", "")
            .CreateMultiSelectColumn(sTable, "Person", "People", "Person Interacting", "Person Interacting")
            .CreateNumericColumn(sTable, "InteventionLength", "min", 1, "Intervention Length of Time (Minutes)", "Intervention Length of Time (minutes)")
            .CreateMultiSelectColumn(sTable, "ParentProvidedsText", "ParentCare", "Care Provided", "Care Provided")
            .CreateColumn(sTable, "UpdatedBy", GridColumnType.CalculatedField, "", "")
        End With

        With defaultNNMColumnDescriptions
            ' NrsABs uses NrsABSID as its ManualID column, the same spelling BuildABsGrid passes
            ' as the grid's key.
            sTable = "NrsABs"
            .CreateColumn(sTable, "NrsABSID", GridColumnType.ManualID, "", "")
            .CreateDateColumn(sTable, "DataDate", "Date", "")
            .CreateTimeDateColumn(sTable, "DataTime", "Time", "")
            .CreateColumn(sTable, "Revision", GridColumnType.CalculatedField, "", "")
            .CreateSingleSelectColumn(sTable, "EntryType", "ABsEntryType", "Entry Type", "Entry Type")
            .CreateMultiSelectColumn(sTable, "Observation", "ABsObservation", "Summary Observations", "Summary Observations")
            .CreateNumericColumn(sTable, "HR", Nothing, 1, "HR", "Heart Rate")
            .CreateSingleSelectColumn(sTable, "Color", "Color", "Color", "")
            .CreateNumericColumn(sTable, "LengthOfBrady", Nothing, 1, "Length of Bradycardia", "Length of bradycardia (seconds)")
            .CreateSingleSelectColumn(sTable, "RespPattern", "RespiratoryPattern", "Respiratory Pattern", "Respiratory Pattern")
            .CreateMultiSelectColumn(sTable, "Activity", "ABsActivity", "Activity", "")
            .CreateMultiSelectColumn(sTable, "Stimulation", "Stimulation", "Stimulation", "Type of Stimulation")
            .CreateNumericColumn(sTable, "SaO2", Nothing, 1, "SaO2", "")
            .CreateColumn(sTable, "UpdatedBy", GridColumnType.CalculatedField, "", "")
        End With

        ' The return value is constant; the caller in LoadDefaults ignores it.
        Return True


    End Function

    ''' <summary>
    ''' Writes every default description into the production description store.
    ''' SetupAndLoadColumnDescriptions loads that store first. Each default is then looked up by
    ''' NNMTableName and NNMColumnName and either copied into a new entry when absent or copied over
    ''' the existing one with CopyTo(prodColDesc, True) when present; both paths commit.
    ''' </summary>
    Friend Shared Sub PopulateProdNNMColumnDescriptionsTableForNewInstall()

        'Load the flowsheet's column descriptions
        ColumnDescriptions.SetupAndLoadColumnDescriptions()

        For Each colDesc As mdlColumnDescriptions In defaultNNMColumnDescriptions

            ' The lookup key is the table and column name pair. Two defaults with the same pair
            ' would both map to whatever entry GetColumnDescription returns for it.
            Dim prodColDesc As mdlColumnDescriptions = ColumnDescriptions.GetColumnDescription(colDesc.FieldStr("NNMTableName"), colDesc.FieldStr("NNMColumnName"))

            ' When nothing is found, a new entry from CreateNewColDesc receives a plain CopyTo,
            ' without the True flag used on the update path.
            If prodColDesc Is Nothing Then
                Dim newProdColDesc As mdlColumnDescriptions = ColumnDescriptions.CreateNewColDesc
                colDesc.CopyTo(newProdColDesc)
                newProdColDesc.Commit()
            Else
                ' An existing production description is overwritten from the default with CopyTo's
                ' second argument set to True, then committed.
                colDesc.CopyTo(prodColDesc, True)
                prodColDesc.Commit()
            End If
        Next

    End Sub

    Private Shared Function InitializeDefaultTabDefinitions() As Boolean


        ' Fourteen tabs are added. The fourth argument takes each value from 1 to 13 once, plus -1
        ' for O2 Therapy, which is also the only tab with True as its fifth argument, and O2 View
        ' is the only one with False as its sixth. Listing order differs from the fourth
        ' argument's order; A&Bs comes first with 13.
        With defaultTabs
            'Bring in the default tab definitions
            .CreateTab("A&Bs", "NrsABs", Nothing, 13, False, True)
            .CreateTab("Assess 1", "NrsAssessCVResps", Nothing, 8, False, True)
            .CreateTab("Assess 2", "NrsAssessments", Nothing, 9, False, True)
            .CreateTab("Environment", "NrsEnvironments", Nothing, 11, False, True)

            ' Intake, IVs and Nursing Care are the only tabs naming two tables. In each pair, one
            ' grid was built with OrderWithinTab 2: IntakeTotals, NrsIVEntries and NrsWounds.
            .CreateTab("Intake", "NrsIntakes", "IntakeTotals", 6, False, True)
            .CreateTab("IVs", "NrsIVEntries", "NrsIVs", 1, False, True)
            .CreateTab("Monitors", "NrsMonitors", Nothing, 4, False, True)
            .CreateTab("Nursing Care", "NrsNursingCares", "NrsWounds", 10, False, True)

            .CreateTab("O2 View", "O2View", Nothing, 5, False, False)
            .CreateTab("Output", "NrsOutputs", Nothing, 7, False, True)

            .CreateTab("Parent Interact", "NrsParentCares", Nothing, 12, False, True)

            .CreateTab("Vitals 1", "NrsVitals1", Nothing, 2, False, True)
            .CreateTab("Vitals 2", "NrsVitals", Nothing, 3, False, True)
            ' O2 Therapy uses InfantO2TherapyRunDetails, the table of the single-split O2 Details
            ' grid.
            .CreateTab("O2 Therapy", "InfantO2TherapyRunDetails", Nothing, -1, True, True)

        End With

        Return True

    End Function


    ''' <summary>
    ''' Resets the DRAFT tab definitions based on the DEFAULTTabs entry. 
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shared Function ResetAllDraftTabDefinitionsForNewInstall() As Boolean

        'Delete the current DRAFT definitions
        ExecNonQuery("DELETE FROM TabDefinitionsDRAFT", "")

        'Loop through our defaults and commit them to the draft table.
        For Each defTabDef As mdlTabDefinition In defaultTabs
            ' The DELETE above clears every DRAFT tab row, not only the defaults, before each
            ' default tab is committed. Because this loop commits the entries held in defaultTabs,
            ' LoadDefaults must have run for the collection to hold the fourteen tabs.
            defTabDef.Commit()
        Next

        Return True

    End Function

    ''' <summary>
    ''' For every entry in NNMDataRangeChecking.msDataRanges, a new DRAFT range is created, filled
    ''' by CopyTo and committed. Nothing here removes existing DRAFT ranges first.
    ''' </summary>
    Friend Shared Sub PopulateDRAFTValueRangesForNewInstall()

        'Loop through all the default value ranges and create a NEW entry of the same type in the DRAFT value ranges

        For Each defaultDataRange As mdlDataRange In NNMDataRangeChecking.msDataRanges

            ' A fresh DRAFT range is created for each source range, so the loop writes one DRAFT
            ' entry per entry in msDataRanges.
            Dim draftDataRange As mdlDataRange = NNMDataRangeChecking.CreateNewDRAFTDataRange

            defaultDataRange.CopyTo(draftDataRange)

            ' Each range is committed inside the loop, so an exception partway through leaves the
            ' earlier ranges written.
            draftDataRange.Commit()
        Next

    End Sub

    ''' <summary>
    ''' Creates a production value range for each numeric column of the default grids that has none
    ''' yet. It loads the ranges, walks every active column of every grid in defaultGrids, and keeps
    ''' columns whose DBColDef exists with a non-null Type equal to GridColumnType.Number. For each
    ''' one lacking a range for its table and column, it commits a new range carrying the site
    ''' OrgID, table and column name.
    ''' </summary>
    Friend Shared Sub PopulateProdValueRangesForNewInstall()


        'Now, we need to map all of the Prod value ranges to the PROD SCALAR PARAMETER in repParameter.vb
        'Loop through the columns of all of our Grids in the default grid table

        NNMDataRangeChecking.SetupAndLoadDataRanges()

        ' Iterating defaultGrids means LoadDefaults must have run. The same table and column can
        ' be reached from several grids; O2SatPre of NrsVitals sits in Vitals 2, Respiratory
        ' Therapy, O2 View and Event Tracking.
        For Each g As mdlGridDefinition In FlowsheetDefaults.defaultGrids

            ' In the test below, AndAlso evaluates left to right and stops at the first False.
            ' DBColDef is checked for Nothing before FieldIsNull is called, and Type is read only
            ' when it is not null.
            For Each col As mdlGridColumnDefinition In g.ColumnDefinitionsCurrentlyActive
                'Verify the type is numeric before we try anything

                If col.DBColDef IsNot Nothing AndAlso Not col.DBColDef.FieldIsNull("Type") AndAlso col.DBColDef.Type = GridColumnType.Number Then
                    ' GetmdlDataRange decides whether a column reached again from a later grid
                    ' gets another range. A column already found here is skipped.
                    If NNMDataRangeChecking.GetmdlDataRange(col.DBTableName, col.DBColumnname) Is Nothing Then
                        Dim newProdDataRange As mdlDataRange = NNMDataRangeChecking.CreateNewDataRange

                        ' OrgID comes from the SiteOrgID configuration item. Only OrgID,
                        ' RangeTableName and RangeColumnName are set on the new range before
                        ' Commit.
                        newProdDataRange.FieldStr("OrgID") = NNMConfig.NNMConfigItem("SiteOrgID")
                        newProdDataRange.FieldStr("RangeTableName") = col.DBTableName
                        newProdDataRange.FieldStr("RangeColumnName") = col.DBColumnname
                        newProdDataRange.Commit()
                    End If
                End If

            Next

        Next

    End Sub



End Class
End Namespace
