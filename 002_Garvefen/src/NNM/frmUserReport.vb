' Edits one user report record (its report file name, description and per-job-category
' authorization) and can run the report. The constructor loads or creates the record's entity and
' registers one control strategy per screen field with a control manager, which then holds that
' entity. Save asks the manager to collect screen values into the entity before validating and
' committing. The nested grid strategy merges the job category code table with the entity's child
' rows in both directions.
Imports System

Namespace NNM
Public Class frmUserReport


#Region "Member Variables"
    Dim _Infant As NNMInfant
    ''' <summary>
    ''' Grid strategy for job categories: rows come from the code table, and each row's checkbox
    ''' ("Active") reflects the entity row's TopicAuthorized value.
    ''' </summary>
    Private Class CtlStrategyUserReportsJobCategories
        Inherits CtlStrategyGridViewMultiSelect

        Public Sub New(ByVal FieldName As String, ByVal Ctl As ISOGrid, ByVal CodeIDColumnName As String, ByVal CodesDef As IGridViewDataSrc)
            MyBase.New(FieldName, Ctl, CodeIDColumnName, CodesDef, False)
        End Sub

        Public Overrides Sub SetScreenValue()
            ' A code with an entity row is shown with its stored TopicAuthorized, even if the code
            ' itself is inactive. A code without an entity row is shown unchecked only when the
            ' code is Active. For example, an inactive code 3 with no entity row is hidden, while
            ' an inactive code 5 whose entity row has TopicAuthorized true is shown checked.
            Dim dtGridDataSource As DataTable = CreateDataTable()
            Dim dtCodeTable As DataTable = CodesDef.GetDataTable
            Dim dtEntityTable As DataTable = Entity.Field(FieldName)
            For Each drCode As DataRow In dtCodeTable.Rows
                Dim drEntity() As DataRow = dtEntityTable.Select(CodeIDColumnName & "=" & GenericADO.SQLStr(drCode("CodeID")))
                If drEntity.Count > 0 Then
                    Dim drExisting As DataRow = drEntity(0)
                    Dim drNew As DataRow = dtGridDataSource.NewRow
                    drNew("ID") = drCode("CodeID")
                    drNew("Description") = drCode("Description")
                    drNew("Active") = drExisting("TopicAuthorized")
                    dtGridDataSource.Rows.Add(drNew)
                ElseIf GenericADO.DbBool(drCode("Active")) Then
                    'show default values
                    Dim drNew As DataRow = dtGridDataSource.NewRow
                    drNew("ID") = drCode("CodeID")
                    drNew("Description") = drCode("Description")
                    drNew("Active") = False
                    dtGridDataSource.Rows.Add(drNew)
                End If
            Next

            ' Checked rows sort first, then rows by description. ToTable copies rows in that
            ' order, so the grid's view has no sort and rows do not move as the user toggles
            ' checkboxes.
            dtGridDataSource.AcceptChanges()
            Dim dvGridView As DataView = dtGridDataSource.DefaultView
            dvGridView.Sort = "Active DESC, Description ASC"
            Dim dtSorted As DataTable = dvGridView.ToTable
            Ctl.SetDataBinding(dtSorted.DefaultView, "", True)
        End Sub

        ''' <summary>
        ''' Writes back every grid row, checked or not, so an unchecked category still gets an
        ''' explicit False row in the entity table.
        ''' </summary>
        Public Overrides Sub GetScreenValue()
            Dim dtEntityTable As DataTable = Entity.Field(FieldName)
            Dim dtGridDataSource As DataTable = CType(Ctl.DataSource, DataView).Table
            ' Uses reflection to set the DataTable's non-public SuspendEnforceConstraints flag on
            ' the entity table before rows are added that fill only the code column and
            ' TopicAuthorized.
            GetType(DataTable).GetProperty("SuspendEnforceConstraints", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic).SetValue(dtEntityTable, True, Nothing)

            For Each drGrid As DataRow In dtGridDataSource.Rows
                Dim blnActive As Boolean = GenericADO.DbBool(drGrid("Active"))
                Dim drEntity() As DataRow = dtEntityTable.Select(CodeIDColumnName & "=" & GenericADO.SQLStr(drGrid("ID")))
                If drEntity.Count > 0 Then
                    'there is already an entity row
                    drEntity(0)("TopicAuthorized") = blnActive
                Else
                    'add a new entity row
                    Dim drNew As DataRow = dtEntityTable.NewRow
                    drNew(CodeIDColumnName) = drGrid("ID")
                    drNew("TopicAuthorized") = blnActive
                    dtEntityTable.Rows.Add(drNew)
                End If
            Next
        End Sub

    End Class

#End Region

#Region " Private Properties "
    Private Property CtlManager() As NNMCtlManager
    Private Property Entity() As mdlUserReport
#End Region
#Region " Public Read/Write Properties "
    Public ReadOnly Property Infant() As NNMInfant
        Get
            Return _Infant
        End Get
    End Property

#End Region

#Region "Constructors"
    ''' <summary>
    ''' A negative UserReportsID creates a new entry seed. Any other value loads the existing
    ''' UserReports row with that ID.
    ''' </summary>
    Public Sub New(ByVal UserReportsID As Integer, ByVal Infant As NNMInfant)
        MyBase.New("frmUserReports")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        'set up the component
        If UserReportsID < 0 Then
            Me.Entity = New mdlUserReport(ModelDataSeed.CreateEntrySeed("UserReports"))
        Else
            Entity = New mdlUserReport(ModelDataSeed.GetEntrySeed("UserReports", "UserReportsID = " & UserReportsID))
        End If

        'set up the controls manager
        Me.CtlManager = New NNMCtlManager(Me)
        With Me.CtlManager
            .AddCtlStrategy(New CtlStrategyTextBox("FileName", txtFileName))
            .AddCtlStrategy(New CtlStrategyTextBox("ReportDescription", txtDescription))
            .AddCtlStrategy(New CtlStrategyUpdatedBy("UpdatedBy", lblUpdatedBy))
            .AddCtlStrategy(New CtlStrategyLabel("UpdatedOn", lblUpdatedOn, "M/d/yy HH:mm:ss"))
            ' Job categories are keyed by StaffTypeID and listed from the StaffTypes table's
            ' Description column.
            .AddCtlStrategy(New CtlStrategyUserReportsJobCategories("dtUserReportsJobCategories", Me.grdJobCategories, "StaffTypeID", New GridViewDataSrcDB("StaffTypes", "StaffTypeID", "Description")))

            ' The entity is assigned only after all strategies are registered, and then inputs are
            ' enabled.
            .Entity = Entity
            .EnableInputs()
        End With

        _Infant = Infant

    End Sub
#End Region

    Private Sub cmdRunReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRunReport.Click
        ' Reads the text boxes directly, so unsaved edits to the file name or description are used
        ' for the run.
        Dim strRptToLoad As String = txtFileName.Text
        Dim strRptDescription As String = txtDescription.Text

        UserReports.RunReport(strRptToLoad, strRptDescription, Infant)

    End Sub
    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click

        ShowNNMHelp(Me, "User_Defined_Report_Detail_Screen.htm")
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdSaveAndClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveAndClose.Click

        ' Screen values must be copied into the entity before validation, or the commit would use
        ' stale data.
        CtlManager.GetScreenValues()
        If Entity.ValidateEntryForCommit Then
            If Entity.Commit Then
                Me.Close()
            Else
                MsgBox(Entity.Err.Description, MsgBoxStyle.Critical, Entity.Err.Title)
                ' After a failed commit the form stays open for a retry, unless the failure was a
                ' concurrency problem.
                If Entity.Err.ConcurrencyProblem Then Me.Close()
            End If
        Else
            MsgBox(Entity.Err.Description, MsgBoxStyle.Critical, Entity.Err.Title)
        End If


    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click

        Dim objFilebrowser As New OpenFileDialog
        objFilebrowser.CheckFileExists = True
        objFilebrowser.Title = "Select Report"
        objFilebrowser.Filter = "All files (*.rpt)|*.rpt"
        objFilebrowser.InitialDirectory = NNMConfigItem("SQLServerReportsFolder")

        ' Cancelling the dialog leaves the current file name unchanged.
        If objFilebrowser.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtFileName.Value = objFilebrowser.FileName
        End If


    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        ' Toggles the rows of the grid's bound table directly. The entity changes only when Save
        ' copies grid values back.
        Dim dv As DataView = DirectCast(grdJobCategories.DataSource, DataView)

        For Each dr As DataRow In dv.Table.Rows
            dr("Active") = True
        Next
    End Sub

    Private Sub cmdSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectNone.Click
        Dim dv As DataView = DirectCast(grdJobCategories.DataSource, DataView)

        For Each dr As DataRow In dv.Table.Rows
            dr("Active") = False
        Next
    End Sub
End Class
End Namespace
