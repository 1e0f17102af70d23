' Lets a user choose which nursing flowsheet codes map to each category of one data point code,
' and saves those choices as DataPointTranslations rows. The constructor loads the existing
' translations and builds an in-memory grid table with one row per flowsheet code per definition
' entry, checked where a matching translation exists. On save, each grid row is reconciled against
' the loaded translations. The audit record is built from each row's original and current checkbox
' values, and it is written in the same transaction as the adapter update.
Imports System.Data.Common
Imports Garvefen.Flowsheet
Imports NightingaleSecurityClasses
Namespace NNM
Public Class frmDataExtractTranslateSetup
    Private _definition As DataExtractTranslateDefinition
    ''' <summary>
    ''' Backing table for the grid. Its Active column is the value the user edits, and saving
    ''' reconciles it against _dtDataPointTranslations.
    ''' </summary>
    Private _dtGrid As DataTable
    Private _dtDataPointTranslations As DataTable = Nothing
    Private _daDataPointTranslations As DbDataAdapter = Nothing
    ''' <summary>
    ''' Holds the first loaded translation row's UpdatedBy and UpdatedOn as text, so the audit can
    ''' record prior values. Both stay empty when no translations exist.
    ''' </summary>
    Private _originalUpdatedBy As String = ""
    Private _originalUpdatedOn As String = ""
    Private _target As DataExtractTranslateSetupTarget
    Public ToolTip As New ToolTip

    Public Sub New(Definition As DataExtractTranslateDefinition, Target As DataExtractTranslateSetupTarget)
        MyBase.New
        InitializeComponent()
        _definition = Definition

        ' InitDataTable reads _definition, so the definition must be assigned before this call.
        InitDataTable()
        _target = Target
        Select Case _target
            Case DataExtractTranslateSetupTarget.DataExtract
                lblHeader.Text = "Data Extract Flowsheet Codes Setup"
                Me.Text = "Data Extract Flowsheet Codes Setup"
                grdTranslation.Splits(0).Caption = "Data Point Values"
            Case DataExtractTranslateSetupTarget.NutritionCalc
                lblHeader.Text = "Nutrition Calculator Flowsheet Codes Setup"
                Me.Text = "Nutrition Calculator Flowsheet Codes Setup"
                grdTranslation.Splits(0).Caption = "Calculation Qualifiers"
            Case Else
                Throw New ArgumentException("Target")
        End Select
        lblHeader.Text &= ": " & _definition.DataPointCodeID
        Me.Text &= ": " & _definition.DataPointCodeID
    End Sub

    Private Sub InitDataTable()
        _dtGrid = New DataTable
        _dtGrid.Columns.Add("CategoryID", GetType(String))
        _dtGrid.Columns.Add("Category", GetType(String))
        _dtGrid.Columns.Add("Active", GetType(Boolean))
        _dtGrid.Columns.Add("Code", GetType(String))
        _dtGrid.Columns.Add("NursingFlowSheetCodeID", GetType(Integer))
        _dtGrid.Columns.Add("GridColumn", GetType(String))

        ' Loads every translation row for this data point code. The adapter is created with all
        ' commands, so the later Update can insert, update and delete rows.
        CreateDaAndFillDs(_daDataPointTranslations, "Select * from DataPointTranslations where DataPointCodeID = " & SQLStr(_definition.DataPointCodeID), DaCommands.dacAll, True, _dtDataPointTranslations, Nothing, False)
        For Each entry As DataExtractTranslateDefinition.Entry In _definition.Entries
            Dim TableName As String = entry.TableName
            Dim ColumnName As String = entry.ColumnName
            Dim GridDef As mdlGridDefinition = FlowsheetGridDefinitions.gridDefinitions(TableName)
            Dim GridCaption As String = GridDef.FieldStr("Caption")
            Dim GridColumn As Flowsheet.mdlGridColumnDefinition = GridDef.FindColumn(TableName, ColumnName)
            Dim ColumnCaption As String = GridColumn.FieldStr("Caption")
            ' Fetches the selectable codes for this column from the flowsheet list code in its
            ' column description.
            Dim dv As DataView = NursingFlowsheetCodes.GetFlowsheetCodes(ColumnDescriptions.GetColumnDescription(TableName, ColumnName).FieldStr("FlowsheetListCode"), False, "")
            For Each dvr As DataRowView In dv
                Dim DR As DataRow = _dtGrid.NewRow
                DR("CategoryID") = entry.CategoryID
                DR("Category") = entry.CategoryDesc
                ' For example, description "Oral", code "PO" and an inactive code give "Oral (PO)
                ' - DEACTIVATED".
                DR("Code") = DbStr(dvr("CodeDescription")) & " (" & DbStr(dvr("Code")) & ")" & IfStr(Not DbBool(dvr("Active")), " - DEACTIVATED")
                DR("NursingFlowSheetCodeID") = dvr("NursingFlowSheetCodeID")
                DR("GridColumn") = GridCaption & " - " & ColumnCaption
                ' The row starts checked when a saved translation exists for the same flowsheet
                ' code ID and category.
                DR("Active") = _dtDataPointTranslations.Select("NursingFlowSheetCodeID = " & DbInt(dvr("NursingFlowSheetCodeID")) & " and CategoryID = " & SQLStr(entry.CategoryID)).Count > 0

                _dtGrid.Rows.Add(DR)
            Next
        Next

        ' Marks the built rows unchanged, so DataRowVersion.Original holds the loaded checkbox
        ' state that the save compares against for the audit.
        _dtGrid.AcceptChanges()

        'Fill in updated by/on
        If _dtDataPointTranslations.Rows.Count > 0 Then
            ' Only the first translation row is shown as the last update, because a save stamps
            ' every kept row with the same user and time.
            Dim updatedBy As String = DbStr(_dtDataPointTranslations.Rows(0)("UpdatedBy"))
            lblUpdatedBy.Text = updatedBy
            lblUpdatedOn.Text = DbDate(_dtDataPointTranslations.Rows(0)("UpdatedOn")).ToStrISODateTimeWSecondsFmt()
            If updatedBy.Length > 0 Then
                Dim usrFullName As String = GetUserFullName(updatedBy)
                If usrFullName.Length > 0 Then
                    ToolTip.SetToolTip(lblUpdatedBy, updatedBy & ": " & usrFullName)
                End If
            End If
            _originalUpdatedBy = updatedBy
            ' Kept as raw ToString text, matching the UpdateTime.ToString value the audit compares
            ' it with.
            _originalUpdatedOn = _dtDataPointTranslations.Rows(0)("UpdatedOn").ToString
        Else
            lblUpdatedBy.Text = ""
            lblUpdatedOn.Text = ""
        End If
    End Sub

    Private Sub frmDataExtractTranslateSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        grdTranslation.SetDataBinding(_dtGrid, "", True)
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub grdTranslation_FetchRowStyle(sender As Object, e As C1.Win.C1TrueDBGrid.FetchRowStyleEventArgs) Handles grdTranslation.FetchRowStyle
        ' Draws a dark red top border on the first row of each new category by comparing it with
        ' the previous row in the default view. Row 0 has no previous row, so it is skipped.
        ' Categories stay contiguous because rows are added entry by entry.
        If e.Row > 0 AndAlso DbStr(_dtGrid.DefaultView(e.Row)("Category")) <> DbStr(_dtGrid.DefaultView(e.Row - 1)("Category")) Then
            e.CellStyle.Borders.BorderType = C1.Win.C1TrueDBGrid.BorderTypeEnum.Flat
            e.CellStyle.Borders.Color = Color.DarkRed
            e.CellStyle.Borders.Top = 2
            e.CellStyle.Borders.Left = 0
            e.CellStyle.Borders.Right = 0
            e.CellStyle.Borders.Bottom = 0
        End If
    End Sub


    Private Sub cmdSaveAndClose_Click(sender As Object, e As EventArgs) Handles cmdSaveAndClose.Click
        ' Nothing is written unless every category has at least one checked code.
        If Not ValidateGrid() Then Exit Sub

        Dim strChanges As String = ""
        ' One server timestamp is used for all stamped rows and for the audit.
        Dim UpdateTime As DateTime = SQLServerDateTime()

        'Fill the new information into the change string
        For Each DR As DataRow In _dtGrid.Rows
            Dim DRs() As DataRow = _dtDataPointTranslations.Select("NursingFlowSheetCodeID = " & DbInt(DR("NursingFlowSheetCodeID")) & " and CategoryID = " & SQLStr(DR("CategoryID")))
            Dim drExisting As DataRow = Nothing
            If DRs.Count > 0 Then drExisting = DRs.First
            ' There are three outcomes. Checked with no translation inserts one. Checked with an
            ' existing translation only restamps it. Unchecked with an existing translation marks
            ' it deleted, and the adapter Update performs the delete.
            If DbBool(DR("Active")) Then
                'Inserting new translation cross reference into the database
                If drExisting Is Nothing Then
                    Dim drNew As DataRow = _dtDataPointTranslations.NewRow
                    drNew("DataPointCodeID") = _definition.DataPointCodeID
                    drNew("CategoryID") = DR("CategoryID")
                    drNew("NursingFlowSheetCodeID") = DR("NursingFlowSheetCodeID")
                    drNew("updatedby") = NNMGlobals.CurrentUser.MedicalStaffID
                    drNew("UpdatedOn") = UpdateTime
                    _dtDataPointTranslations.Rows.Add(drNew)
                Else
                    'Updating existing translation cross reference
                    drExisting("updatedby") = NNMGlobals.CurrentUser.MedicalStaffID
                    drExisting("UpdatedOn") = UpdateTime
                End If
            Else
                If drExisting IsNot Nothing Then
                    'Deleting translation cross reference
                    drExisting.Delete()
                End If
            End If
            'Creating information for 'Functions Carried Out' entry in audit/history detail screen
            Dim strCode = String.Format("{0} - {1}", DR("Code"), DR("Category"))
            ' Rows whose checkbox did not change produce equal strings, so CreateChangeStr adds
            ' nothing for them.
            Dim origChecked = IfStr(DbBool(DR("Active", DataRowVersion.Original)), "Checked", "Unchecked")
            Dim newChecked As String = IfStr(DbBool(DR("Active")), "Checked", "Unchecked")
            strChanges &= CreateChangeStr(strCode, origChecked, newChecked)
        Next
        strChanges &= CreateChangeStr("UpdatedBy", _originalUpdatedBy, NNMGlobals.CurrentUser.MedicalStaffID)
        strChanges &= CreateChangeStr("UpdatedOn", _originalUpdatedOn, UpdateTime.ToString)
        Dim trn As IDbTransaction = Nothing
        Try
            ' The audit insert and the translation update share this transaction, so either both
            ' persist or neither does.
            trn = CnBeginTransaction()
            Dim strIdentifier = _definition.DataPointCodeID
            Dim strDescription = "DataPointCodeID: " + _definition.DataPointCodeID
            clsNNMAudit.AuditNNMCreateRecord(GetConnection(), CnGetTransaction(), _dtDataPointTranslations.TableName, strIdentifier, strDescription, NNMGlobals.CurrentUser.MedicalStaffID, "Chg", strChanges, 0, Nothing, Nothing)

            ' The adapter's commands are bound to the transaction only for this update. The
            ' Finally block unbinds them even when the update fails.
            SetDataAdapterTransaction(_daDataPointTranslations, trn)
            _daDataPointTranslations.Update(_dtDataPointTranslations)
            trn.Commit()
        Catch ex As Exception
            ' The exception is rethrown after rollback, so the form stays open and the data table
            ' keeps the pending changes.
            If trn IsNot Nothing Then trn.Rollback()
            Throw
        Finally
            SetDataAdapterTransaction(_daDataPointTranslations, Nothing)
        End Try

        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds one mu-delimited change entry, or an empty string when the values match. For example,
    ''' ("X", "Checked", "Unchecked") gives "XµCheckedµUncheckedµ".
    ''' </summary>
    Private Function CreateChangeStr(FieldName As String, OriginalValue As String, NewValue As String) As String
        Dim Result As String = ""
        If OriginalValue <> NewValue Then
            Result = FieldName & "µ"
            Result &= OriginalValue & "µ"
            Result &= NewValue & "µ"
        End If
        Return Result
    End Function

    ''' <summary>
    ''' Returns True only if each definition entry has at least one checked grid row. Rows are
    ''' matched by category description, not by CategoryID. With no entries, it returns True.
    ''' </summary>
    Private Function ValidateGrid() As Boolean
        For Each e As DataExtractTranslateDefinition.Entry In _definition.Entries
            Dim blnHasSelectedFlowsheetCode As Boolean = False
            For Each DRx As DataRow In _dtGrid.Rows
                If DbStr(DRx("Category")) = e.CategoryDesc And DbBool(DRx("Active")) Then
                    blnHasSelectedFlowsheetCode = True
                    Exit For
                End If
            Next
            If blnHasSelectedFlowsheetCode = False Then
                ' Reports only the first category that fails, then stops checking.
                MsgBox("There must be at least one selected flowsheet code for the category " & e.CategoryDesc & ".", MsgBoxStyle.OkOnly, "Error Prompt")
                Return False
            End If
        Next
        Return True
    End Function

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        ' Opens the help page that matches the target chosen in the constructor.
        Select Case _target
            Case DataExtractTranslateSetupTarget.DataExtract
                ShowNNMHelp(Me, "Data_Extract_Flowsheet_Codes_Setup_Screen.htm")
            Case DataExtractTranslateSetupTarget.NutritionCalc
                ShowNNMHelp(Me, "Nutrition_Calculator_Flowsheet_Codes_Setup_Screen.htm")
            Case Else
                Throw New ArgumentException("_target")
        End Select
    End Sub
End Class
End Namespace
