' Opens the score tree and checklist task windows from special column buttons, builds the
' right-click menu for a grid column, and fills HTML tooltips for column headers, the updated-by
' column and single- or multi-select cells. BuildAndShowContextMenu stores the clicked column's
' definition in currentColumnForContextMenu, and the menu handlers for graphing and code editing
' read it later. Each tooltip method fills an HTML template from the Friend properties near the
' end by replacing capitalised placeholder words such as DESCRIPTION, USERNAME or CODE, then hands
' the text to the shared toolTip control. Values are passed through HtmlEncode before they go into
' a template.
Imports System.Collections.Generic
Imports System.Linq
Imports C1.Win.C1TrueDBGrid
Imports Garvefen.NNM
Imports System.Drawing
Imports C1.Win.C1SuperTooltip
Imports Garvefen.NNM.NNMConfig
Imports System.Web.HttpUtility


Namespace Flowsheet
Partial Public Class FlowsheetGrid
    Inherits ISOGrid

#Region "Properties"
#End Region

#Region "Checklist/ScoreTree"
    ''' <summary>
    ''' Opens the task window for the module code kept in the column's SpecialTypeModifier. In edit
    ''' modes it preselects a date and time from the current entry, and when the user asks to copy
    ''' the score it writes that score into the clicked column of the current entry.
    ''' </summary>
    Private Sub ScoreTreeButtonClicked(ByVal e As mdlGridColumnDefinition)
        Dim strModuleID As String
        strModuleID = e.DBColDef.FieldStr("SpecialTypeModifier") 'SpecialTypeModifier will have the ScoreTree/Checklist's module type ID
        If strModuleID = "" Then
            MsgBox("A task has not yet been selected to use as the Score Tree.", MsgBoxStyle.OkOnly, "Error")
        Else
            Dim fs As New Garvefen.NNM.ChecklistTool.Proxy.FrmTask
            fs.DoAudit = NNMConfigItem("AuditTrailOn")
            ' Display mode opens the window read-only, with no new task and no copy option; every
            ' other mode allows both.
            fs.NewIfNoneExist = Not (DEMode = modNNMForms.FormModeEnum.DisplayMode)
            fs.ShowCopyToFlowsheet = Not (DEMode = modNNMForms.FormModeEnum.DisplayMode)
            fs.ReadOnlyMode = (DEMode = modNNMForms.FormModeEnum.DisplayMode)
            fs.DefaultTaskCode = strModuleID
            fs.CodeFilter = strModuleID
            ' A default date and time are only given when the window can create or edit a task.
            If Not fs.ReadOnlyMode Then
                If Modelset.CurrentEntry("DataTime").ToString <> "" Then
                    ' An entry time before the flowsheet start time falls on the day after the
                    ' start date. For example, with a 07:00 start, an entry at 03:00 maps to start
                    ' date + 1 and an entry at 09:00 maps to the start date.
                    If Modelset.CurrentEntry.FieldDate("DataTime") >= ParentFlowsheetForm.FlowsheetStartTime Then
                        fs.DefaultDate = flowsheetStartDateTime.Date
                    Else
                        fs.DefaultDate = flowsheetStartDateTime.Date.AddDays(1)
                    End If
                    fs.DefaultTime = Modelset.CurrentEntry("DataTime").ToString
                Else
                    ' With no entry time, the start date is paired with the current clock time.
                    fs.DefaultDate = flowsheetStartDateTime.Date
                    fs.DefaultTime = NDDateTime.TimeOnly(Now).ToStrISOTimeFmt
                End If
            End If
            fs.Show(1)
            ' DoCopyScore and CopyScore are read once this call returns; display mode never writes
            ' a score, whatever the window reports.
            If fs.DoCopyScore = True AndAlso Not DEMode = modNNMForms.FormModeEnum.DisplayMode Then
                Modelset.CurrentEntry(e.DBColumnname) = fs.CopyScore
                Me.EditActive = False
            End If
        End If

    End Sub
    ''' <summary>
    ''' Uses the same task window setup as ScoreTreeButtonClicked but never offers the copy option.
    ''' In every mode except display mode it then opens the multi-select dialog and stores the
    ''' user's choices in the current entry.
    ''' </summary>
    Private Sub ChecklistButtonClicked(ByVal e As mdlGridColumnDefinition)
        ' The tooltip is hidden so that none stays shown over the task window.
        Me.toolTip.Hide()
        Dim strModuleID As String
        strModuleID = e.DBColDef.FieldStr("SpecialTypeModifier") 'SpecialTypeModifier will have the ScoreTree/Checklist's module type ID
        If strModuleID = "" Then
            MsgBox("A task has not yet been selected to use as the Checklist.", MsgBoxStyle.OkOnly, "Error")
        Else
            Dim fs As New Garvefen.NNM.ChecklistTool.Proxy.FrmTask
            fs.DoAudit = NNMConfigItem("AuditTrailOn")
            fs.NewIfNoneExist = Not (DEMode = modNNMForms.FormModeEnum.DisplayMode)
            fs.ShowCopyToFlowsheet = False
            fs.ReadOnlyMode = (DEMode = modNNMForms.FormModeEnum.DisplayMode)
            fs.DefaultTaskCode = strModuleID
            fs.CodeFilter = strModuleID
            If Not fs.ReadOnlyMode Then
                If Modelset.CurrentEntry("DataTime").ToString <> "" Then
                    If Modelset.CurrentEntry.FieldDate("DataTime") >= ParentFlowsheetForm.FlowsheetStartTime Then
                        fs.DefaultDate = flowsheetStartDateTime.Date
                    Else
                        fs.DefaultDate = flowsheetStartDateTime.Date.AddDays(1)
                    End If
                    fs.DefaultTime = Modelset.CurrentEntry("DataTime").ToString
                Else
                    fs.DefaultDate = flowsheetStartDateTime.Date
                    fs.DefaultTime = NDDateTime.TimeOnly(Now).ToStrISOTimeFmt
                End If
            End If
            fs.Show(1)
            ' The multi-select dialog opens after the task window in every mode except display mode,
            ' whatever the task did.
            If Not DEMode = modNNMForms.FormModeEnum.DisplayMode Then
                ' The tooltip is hidden again before and after setting up the dialog, so none
                ' stays over the multi-select screen.
                Me.toolTip.Hide()
                Using f As New FrmFlowsheetMultiSelect
                    SetupMultiselectScreen(f, e)
                    Me.toolTip.Hide()
                    If f.ShowDialog = DialogResult.OK Then
                        Modelset.CurrentEntry(e.DBColumnname) = f.DisplayText
                        ' The display text goes into the column itself and the selected internal
                        ' values go into the matching "Internal"-prefixed column, which
                        ' ShowSingleOrMultiSelectTooltip reads back to list the chosen codes.
                        Modelset.CurrentEntry("Internal" & e.DBColumnname) = f.SelectedInternalValues
                    End If

                End Using

            End If
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Looks through each split in order, then each display column, comparing DataField with
    ''' columnName ignoring case. It returns the first match, or Nothing when no split holds that
    ''' field.
    ''' </summary>
    Public Overloads Function FindDisplayColumn(ByVal columnName As String) As C1DisplayColumn

        For splitindex As Integer = 0 To Splits.Count - 1
            For colIndex = 0 To Splits(splitindex).DisplayColumns.Count - 1
                If Splits(splitindex).DisplayColumns(colIndex).DataColumn.DataField.ToLower = columnName.ToLower Then
                    Return Splits(splitindex).DisplayColumns(colIndex)
                End If
            Next
        Next


        Return Nothing

    End Function
#Region "Tooltips"


    ''' <summary>
    ''' Builds a fresh context menu for the column under pointClicked: graphing for numbers, code
    ''' editing for lists and checklists, and lab and panel entries from InfoButtonCol. The menu is
    ''' only shown when it has at least one item.
    ''' </summary>
    Private Sub BuildAndShowContextMenu(ByVal grd As FlowsheetGrid, ByVal pointClicked As Drawing.Point)
        toolTip.Hide()
        Dim splitnum As Integer
        Dim rownum As Integer
        Dim colnum As Integer
        ' FindSplitRowAndColNumber fills the three ByRef numbers; a colnum of -1 means no column
        ' is under the point, so no menu is built.
        FindSplitRowAndColNumber(pointClicked, splitnum, rownum, colnum)
        If colnum = -1 Then Return
        Dim dCol As C1DataColumn = Splits(splitnum).DisplayColumns(colnum).DataColumn
        ' The previous menu is disposed before being replaced, so ctx only ever holds the latest
        ' one.
        If ctx IsNot Nothing Then ctx.Dispose()
        ctx = New ContextMenu
        If Not InDesignMode Then
            ' LabsView columns with no column definition get no menu at all, not even the info
            ' entries.
            If dCol.Definition().DBColDef Is Nothing AndAlso dCol.Definition.DBTableName = "LabsView" Then 'this is a temporary overrid - some of the pclabs columns don't have gridcol defs - so we use caption to determine whether to show the graph menu item
                Exit Sub
            End If

            Select Case dCol.Definition().DBColDef.Type
                Case GridColumnType.Number
                    ctx.MenuItems.Add("Graph Column", New EventHandler(AddressOf GraphColumnFromMenu))

                Case GridColumnType.SingleSelectList, GridColumnType.MultiSelectList
                    If Not (FlowsheetFunctions.FlowsheetFunctions.IsSpecialSingleSelectColumnThatDoesntUseNursingFlowsheetCodes(dCol.DataField)) Then
                        ctx.MenuItems.Add("Edit Flowsheet Codes", New EventHandler(AddressOf EditFlowsheetCodes))
                    End If


                Case GridColumnType.Special
                    If dCol.Definition().DBColDef.SpecialType = GridSpecialColumnType.Checklist Then
                        ctx.MenuItems.Add("Edit Flowsheet Codes", New EventHandler(AddressOf EditFlowsheetCodes))
                    End If

            End Select


            If InfoButtonAvailable Then

                If InfoButtonCol.Enabled Then
                    Dim tableName, colname As String
                    ' A dotted name carries its own table, so "CBC.WBC" gives table CBC and column
                    ' WBC; otherwise the definition's table name is used.
                    If dCol.Definition.DBColumnname.Contains(".") Then
                        tableName = dCol.Definition.DBColumnname.Split("."c)(0)
                        colname = dCol.Definition.DBColumnname.Split("."c)(1)
                    Else
                        tableName = dCol.Definition.DBTableName
                        colname = dCol.Definition.DBColumnname

                    End If
                    ' The returned group may hold a Lab, a list of Panels, or both; each becomes a
                    ' menu item with the item kept in Tag.
                    Dim labsGroup = InfoButtonCol.GetForLab(tableName, colname)
                    If labsGroup IsNot Nothing Then

                        If labsGroup.Lab IsNot Nothing Then
                            Dim lmi As New MenuItem(labsGroup.Lab.Description, AddressOf InfoButton_MenuClick)

                            lmi.Tag = labsGroup.Lab
                            ' A separator is added only when earlier items exist, so the menu
                            ' never starts with one.
                            If ctx.MenuItems.Count > 0 Then ctx.MenuItems.Add("-")
                            ctx.MenuItems.Add(lmi)
                        End If
                        For i As Integer = 0 To labsGroup.Panels.Count - 1
                            Dim panel As InfoButtonCollection.LabItem = labsGroup.Panels.Item(i)
                            Dim lmi As New MenuItem(panel.Description, AddressOf InfoButton_MenuClick)
                            lmi.Tag = panel
                            ' Only the first panel gets a separator in front of it. For a number
                            ' column with a lab and two panels the menu reads: Graph Column, -,
                            ' lab, -, panel 1, panel 2.
                            If ctx.MenuItems.Count > 0 And i = 0 Then ctx.MenuItems.Add("-")
                            ctx.MenuItems.Add(lmi)
                        Next


                    End If

                End If
            End If
        End If

        ' An empty menu is not shown, and currentColumnForContextMenu then keeps whatever column
        ' it held before.
        If ctx.MenuItems.Count > 0 Then
            ' The menu handlers read this column, so it is set only when a menu is actually shown,
            ' before it shows (under Mono the chosen item's handler runs within Show).
            currentColumnForContextMenu = dCol.Definition()
            ctx.Show(grd, grd.PointToClient(Control.MousePosition))
        End If


    End Sub
    ''' <summary>
    ''' Tag holds either the group's Lab or one of its panel items; both are handed to ShowLab
    ''' unchanged.
    ''' </summary>
    Private Sub InfoButton_MenuClick(sender As Object, e As EventArgs)
        Dim mi = DirectCast(sender, MenuItem)

        InfoButtonCol.ShowLab(mi.Tag)
    End Sub
    ''' <summary>
    ''' Reads the code list type from the column's FlowsheetListCode and checks that type's
    ''' UserMaintainable flag. When the flag converts to False, only a message is shown; otherwise
    ''' the list editor opens, filtered to that CodeType.
    ''' </summary>
    Private Sub EditFlowsheetCodes(ByVal sender As Object, ByVal e As EventArgs)
        Dim flowsheetlist As String
        flowsheetlist = currentColumnForContextMenu.DBColDef.FieldStr("FlowsheetListCode")
        If DbBool(ICLADO.ExecScalar("SELECT UserMaintainable FROM NursingFlowsheetCodeTypes WHERE TypeID = " & SQLStr(flowsheetlist), Nothing, False)) = False Then
            MsgBox("This code list is not user maintainable.", MsgBoxStyle.OkOnly, "Not Maintainable")
        Else
            Using f As New frmNNMListCfg(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, "nursingflowsheetcodes", "CodeType = " & SQLStr(flowsheetlist), flowsheetlist)
                f.ShowDialog()
            End Using
            ' After editing, the parent form rebuilds its single-select drop-down so the grid uses
            ' the changed codes; a grid with no parent form skips this step.
            If Not Me.ParentFlowsheetForm Is Nothing Then Me.ParentFlowsheetForm.SetupSingleSelectDropDown()
        End If
    End Sub

    ''' <summary>
    ''' Graphs the column saved by BuildAndShowContextMenu, using its PrintLabel as the caption.
    ''' </summary>
    Private Sub GraphColumnFromMenu(ByVal sender As Object, ByVal e As EventArgs)
        GraphColumn(currentColumnForContextMenu.DBTableName, currentColumnForContextMenu.DBColumnname, currentColumnForContextMenu.DBColDef.FieldStr("PrintLabel"))
    End Sub
    ''' <summary>
    ''' Builds the header tooltip from the column definition. Numeric columns in display mode, other
    ''' than IntakeTotals, can also get UOM, reference range and the lowest and highest values in
    ''' the loaded data.
    ''' </summary>
    Private Sub ShowColumnHeaderTooltip(ByVal gridColDef As mdlGridColumnDefinition)
        Dim tooltiptext As String
        If Not InDesignMode Then
            If gridColDef.DBColDef IsNot Nothing AndAlso DEMode = modNNMForms.FormModeEnum.DisplayMode AndAlso gridColDef.DBColDef.Type = GridColumnType.Number AndAlso gridColDef.DBTableName <> "IntakeTotals" Then
                tooltiptext = columnHeaderToolTipTemplateNumeric
                If gridColDef.DBColDef.FieldStr("UOM") <> "" Then tooltiptext &= "<div>UOM: " & HtmlEncode(gridColDef.DBColDef.FieldStr("UOM")) & "</div>"
                If gridColDef.DBColDef.FieldStr("ReferenceRange") <> "" Then tooltiptext &= "<div>Reference Range: " & HtmlEncode(gridColDef.DBColDef.FieldStr("ReferenceRange")) & "</div>"

                ' Min and max lines need the config flag, more than one row in Data, and more than
                ' one non-null value in the column. For example, five rows holding a single value
                ' get no min or max.
                If NNMConfigItem("FlowsheetTooltipShowMinMax") AndAlso Data IsNot Nothing AndAlso Data.Count > 1 Then
                    If CInt(Data.ToTable.Compute("COUNT([" & gridColDef.DBColumnname & "])", "[" & gridColDef.DBColumnname & "] IS NOT NULL")) > 1 Then
                        Dim filter As String = ""
                        ' When a Revised column exists, min and max only consider rows with
                        ' Revised = 0. The count check above does not apply this filter.
                        If Data.ToTable.Columns.Contains("revised") Then
                            filter = "Revised = 0"

                        End If
                        ' If Compute returns DBNull, for example when every non-null value is on a
                        ' revised row, CDbl throws and the catch drops the remaining min and max
                        ' lines while keeping the rest of the tooltip.
                        Try
                            ' Values are formatted to the column's NumDecimalPlaces.
                            tooltiptext &= "<div>Lowest Value For Time Range: " & CDbl(Data.ToTable.Compute("MIN([" & gridColDef.DBColumnname & "])", filter)).ToStrISODecimalPlaces(gridColDef.DBColDef.FieldInt("NumDecimalPlaces"), Nothing, Nothing) & "</div>"
                            tooltiptext &= "<div>Highest Value For Time Range: " & CDbl(Data.ToTable.Compute("MAX([" & gridColDef.DBColumnname & "])", filter)).ToStrISODecimalPlaces(gridColDef.DBColDef.FieldInt("NumDecimalPlaces"), Nothing, Nothing) & "</div>"

                        Catch ex As Exception

                        End Try

                    End If
                End If
            Else
                tooltiptext = columnHeaderToolTipTemplate
            End If

            ' The ShortDescription replaces the DESCRIPTION placeholder. Without one, UpdatedBy
            ' gets a fixed phrase and any other column gets the "no additional information" text.
            If gridColDef IsNot Nothing AndAlso gridColDef.DBColDef IsNot Nothing AndAlso gridColDef.DBColDef.FieldStr("ShortDescription") <> "" Then tooltiptext = tooltiptext.Replace("DESCRIPTION", HtmlEncode(gridColDef.DBColDef.FieldStr("ShortDescription")))
            If tooltiptext.Contains("DESCRIPTION") Then
                If gridColDef.DBColumnname = "UpdatedBy" Then
                    tooltiptext = tooltiptext.Replace("DESCRIPTION", "User who entered the record")

                Else
                    tooltiptext = tooltiptext.Replace("DESCRIPTION", "No additional information available")


                End If
            End If
            ' Header tooltips use the plain style; cell tooltips in the methods below use the
            ' balloon style.
            toolTip.IsBalloon = False
            toolTip.SetToolTip(Me, tooltiptext)

        End If
    End Sub
    ''' <summary>
    ''' Builds the updated-by tooltip for a row. With a Modelset, the user code, full name and
    ''' update time come from that row; without one, they come from Data, and the full name is
    ''' looked up in MedicalStaff.
    ''' </summary>
    Private Sub ShowUpdatedByTooltip(ByVal gridColDef As mdlGridColumnDefinition, ByVal currentRow As Integer)
        Dim tooltiptext As String = ""
        'Add fullname of user to tooltip
        If Modelset IsNot Nothing Then
            ' The config flag decides whether the template with the updated-on line is used.
            If NNMConfigItem("ShowUpdatedOnInUpdatedByTooltip") Then

                Dim usercode As String = HtmlEncode(Modelset(currentRow).FieldStr("UpdatedBy"))
                Dim fullname As String = HtmlEncode(Modelset(currentRow).FieldStr("UpdatedByFullName"))
                Dim dt As String = HtmlEncode(Modelset(currentRow).FieldDate("UpdatedOn").ToStrISODateTimeWMilliSecondsFmt)
                tooltiptext = updatedByAndOnToolTipTemplate.Replace("USERNAME", usercode).Replace("FULLNAME", fullname).Replace("UPDATEDON", dt)
            Else
                Dim usercode As String = HtmlEncode(Modelset(currentRow).FieldStr("UpdatedBy"))
                Dim fullname As String = HtmlEncode(Modelset(currentRow).FieldStr("UpdatedByFullName"))
                tooltiptext = updatedByOnlyToolTipTemplate.Replace("USERNAME", usercode).Replace("FULLNAME", fullname)

            End If

        Else

            Dim usercode As String = DbStr(Me.Data(currentRow)("UpdatedBy"))
            Dim dt As Date = DbDate(Me.Data(currentRow)("UpdatedOn"))
            Dim fullname As String = ""
            If usercode <> "" Then

                Dim dt1 As DataTable = Nothing
                ' The staff member is looked up by user code; the first row found supplies the
                ' name parts.
                ICLADO.CreateAndFillDt("SELECT FirstName, MiddleName, LastName FROM MedicalStaff WHERE MedicalStaffID = " & SQLStr(usercode), dt1, Nothing)
                ' The code is encoded here and the full name further down, so each value is
                ' encoded exactly once before it goes into the template.
                usercode = HtmlEncode(usercode)
                ' An unknown code gets a fixed full name only for one built-in account; any other
                ' unknown code leaves the name empty, which shows as "code ()".
                If dt1.Rows.Count = 0 Then
                    If usercode.ToLower = "garvefen" Then
                        fullname = "Garvefen"
                    End If
                Else
                    Dim dr As DataRow = dt1.Rows(0)
                    ' A null middle name gives a two-part name, so "Ann", null, "Lee" becomes "Ann
                    ' Lee".
                    If dr("MiddleName") IsNot DBNull.Value Then
                        fullname = DbStr(dr("FirstName")) & " " & DbStr(dr("MiddleName")) & " " & DbStr(dr("LastName"))
                    Else
                        fullname = DbStr(dr("FirstName")) & " " & DbStr(dr("LastName"))
                    End If
                End If
            End If
    
            If NNMConfigItem("ShowUpdatedOnInUpdatedByTooltip") Then
                tooltiptext = updatedByAndOnToolTipTemplate.Replace("USERNAME", usercode).Replace("FULLNAME", HtmlEncode(fullname)).Replace("UPDATEDON", HtmlEncode(dt.ToStrISODateTimeWMilliSecondsFmt))
            Else
                tooltiptext = updatedByOnlyToolTipTemplate.Replace("USERNAME", usercode).Replace("FULLNAME", HtmlEncode(fullname))
            End If
        End If
   
        toolTip.IsBalloon = True
        toolTip.SetToolTip(Me, tooltiptext)
    End Sub
    ''' <summary>
    ''' Finds the stored internal value for the cell and shows its codes with their descriptions.
    ''' MethodID, O2Mode and DeliveryMode hold one value that is translated by a lookup; any other
    ''' column holds a list of flowsheet code IDs.
    ''' </summary>
    Private Sub ShowSingleOrMultiSelectTooltip(ByVal gridColDef As mdlGridColumnDefinition, ByVal currentRow As Integer)
        Dim valuetext As String

        If gridColDef.DBColumnname = "MethodID" OrElse gridColDef.DBColumnname = "O2Mode" OrElse gridColDef.DBColumnname = "DeliveryMode" Then
            valuetext = Data(currentRow)(gridColDef.DBColumnname).ToString
        ElseIf Definition.FieldStr("TableName") = "LabsView" Then
            Dim tablename As String = gridColDef.DBColumnname.Split("."c)(0)
            Dim colname As String = gridColDef.DBColumnname.Split("."c)(1)
            If Not Data.Table.Columns.Contains(tablename & ".Internal" & colname) Then Exit Sub
            valuetext = Data(currentRow)(tablename & ".Internal" & colname).ToString
        Else
            valuetext = Data(currentRow)("Internal" & gridColDef.DBColumnname).ToString

        End If
        ' An empty value leaves the tooltip as it was.
        If valuetext.Length > 0 Then

            Select Case gridColDef.DBColumnname
                Case "MethodID", "O2Mode", "DeliveryMode"
                    Dim value As String
                    Dim description As String
                    Select Case gridColDef.DBColumnname
                        Case "MethodID"
                            value = valuetext
                            description = NursingFlowsheetCodes.GetFeedingMethodDescription(value)
                        Case "O2Mode", "DeliveryMode"
                            value = valuetext
                            description = O2DeliveryModes.GetDeliveryModeDescription(value)
                    End Select
                    Me.ShowSingleSelectTooltipWithSpecifiedTranslation(gridColDef, value, description)


                    Return
                Case Else
                    ' The ID list is resolved to code entries, and each entry becomes one CODE and
                    ' DESCRIPTION row in the table.
                    Dim codeEntries As DataView = NursingFlowsheetCodes.GetEntriesFromFlowsheetCodeIDList(valuetext)
                    Dim title As String = gridColDef.FieldStr("Caption")
                    ' The title becomes "Caption (ShortDescription)" whenever a short description
                    ' exists, even if it matches the caption.
                    If gridColDef.DBColDef.FieldStr("ShortDescription") <> "" Then title &= " (" & gridColDef.DBColDef.FieldStr("ShortDescription") & ")"
                    Dim tooltiptext As String = multiSelectToolTipTemplateStart.Replace("COLUMNNAME", HtmlEncode(title))
                    For Each row As DataRowView In codeEntries
                        tooltiptext &= multiSelectToolTipTemplateEntry.Replace("CODE", HtmlEncode(DbStr(row("code")))).Replace("DESCRIPTION", HtmlEncode(DbStr(row("CodeDescription"))))
                    Next
                    tooltiptext &= multiSelectToolTipTemplateEnd

                    toolTip.IsBalloon = True
                    toolTip.SetToolTip(Me, tooltiptext)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Builds the same table as the multi-select tooltip, with a single row for the given value and
    ''' its description. The short description is added to the title only when it differs from the
    ''' caption.
    ''' </summary>
    Public Sub ShowSingleSelectTooltipWithSpecifiedTranslation(ByVal gridcoldef As mdlGridColumnDefinition, ByVal value As String, ByVal description As String)

        Dim title As String = gridcoldef.FieldStr("Caption")
        If gridcoldef.DBColDef.FieldStr("ShortDescription") <> "" AndAlso gridcoldef.DBColDef.FieldStr("ShortDescription") <> gridcoldef.FieldStr("Caption") Then title &= " (" & gridcoldef.DBColDef.FieldStr("ShortDescription") & ")"
        'should be single select - here we pass the description value, not 
        Dim tooltiptext = multiSelectToolTipTemplateStart.Replace("COLUMNNAME", HtmlEncode(title))
        tooltiptext &= multiSelectToolTipTemplateEntry.Replace("CODE", HtmlEncode(value)).Replace("DESCRIPTION", HtmlEncode(description))
        tooltiptext &= multiSelectToolTipTemplateEnd

        toolTip.IsBalloon = True
        toolTip.SetToolTip(Me, tooltiptext)

    End Sub

#Region "Tooltip templates"
    ''' <summary>
    ''' Templates are HTML with capitalised placeholder words that callers swap in with
    ''' String.Replace. The setters allow them to be replaced, as long as the placeholder words stay
    ''' the same.
    ''' </summary>
    Dim _updatedByAndOnToolTipTemplate As String = "<div><b>Updated by:</b> USERNAME (FULLNAME)</div><div><b>Updated on:</b> UPDATEDON</div>"
    Friend Property updatedByAndOnToolTipTemplate() As String
        Get
            Return _updatedByAndOnToolTipTemplate
        End Get
        Set(ByVal value As String)
            _updatedByAndOnToolTipTemplate = value
        End Set
    End Property

    Dim _updatedByOnlyToolTipTemplate As String = "<div><b>Updated by:</b> USERNAME (FULLNAME)</div>"
    Friend Property updatedByOnlyToolTipTemplate() As String
        Get
            Return _updatedByOnlyToolTipTemplate
        End Get
        Set(ByVal value As String)
            _updatedByOnlyToolTipTemplate = value
        End Set
    End Property
    ''' <summary>
    ''' Its placeholders are DESCRIPTION and DATETIME.
    ''' </summary>
    Dim _MonitorTransferDataToolTIpTemplate As String = "<div>DESCRIPTION</div><div>DATETIME</div>"
    Friend Property MonitorTransferDataToolTIpTemplate() As String
        Get
            Return _MonitorTransferDataToolTIpTemplate
        End Get
        Set(ByVal value As String)
            _MonitorTransferDataToolTIpTemplate = value
        End Set
    End Property

    ''' <summary>
    ''' The default matches the numeric template; in ShowColumnHeaderTooltip, only the numeric
    ''' template gets the extra UOM, range and min-max divs added after it.
    ''' </summary>
    Dim _columnHeaderToolTipTemplate As String = "<div><b>DESCRIPTION</b></div>"
    Friend Property columnHeaderToolTipTemplate() As String
        Get
            Return _columnHeaderToolTipTemplate
        End Get
        Set(ByVal value As String)
            _columnHeaderToolTipTemplate = value
        End Set
    End Property

    Dim _columnHeaderToolTipTemplateNumeric As String = "<div><b>DESCRIPTION</b></div>"
    Friend Property columnHeaderToolTipTemplateNumeric() As String
        Get
            Return _columnHeaderToolTipTemplateNumeric
        End Get
        Set(ByVal value As String)
            _columnHeaderToolTipTemplateNumeric = value
        End Set
    End Property

    ''' <summary>
    ''' Start, Entry and End are joined in that order: Start once with COLUMNNAME, Entry once for
    ''' each code, and End once to close the table.
    ''' </summary>
    Dim _multiSelectToolTipTemplateStart As String = "<table><tr><td colspan=""2""><b>COLUMNNAME</b></td></tr>"
    Friend Property multiSelectToolTipTemplateStart() As String
        Get
            Return _multiSelectToolTipTemplateStart
        End Get
        Set(ByVal value As String)
            _multiSelectToolTipTemplateStart = value
        End Set
    End Property
    Dim _multiSelectToolTipTemplateEntry As String = "<tr><td>CODE</td><td>DESCRIPTION</td></tr>"
    Friend Property multiSelectToolTipTemplateEntry() As String
        Get
            Return _multiSelectToolTipTemplateEntry
        End Get
        Set(ByVal value As String)
            _multiSelectToolTipTemplateEntry = value
        End Set
    End Property
    Dim _multiSelectToolTipTemplateEnd As String = "</table>"
    Friend Property multiSelectToolTipTemplateEnd() As String
        Get
            Return _multiSelectToolTipTemplateEnd
        End Get
        Set(ByVal value As String)
            _multiSelectToolTipTemplateEnd = value
        End Set
    End Property

#End Region
#Region "Refactor changes (all this should come out eventually)"
    Public Event ShowDataRowTooltip As ShowDataRowTooltipEventHandler
    Private _hoverLocation As Point
    Private Property hoverLocation() As Point
        Get
            Return _hoverLocation
        End Get
        Set(ByVal value As Point)
            _hoverLocation = value
        End Set
    End Property


#End Region

#End Region

End Class
End Namespace
