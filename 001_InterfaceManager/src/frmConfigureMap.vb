' A Windows form for viewing and editing one HL7 map of the current hospital, showing its map
' lines in a grid grouped by output field. On load it creates the database helper, and LoadMap
' swaps in the hospital's copy of the map, builds the grid and records the starting state used for
' auditing. The edit, clear and version-change handlers change the grid groups and
' currentMap.MapLines together and mark the form unsaved. SaveMap compares the grid against the
' last snapshot, writes audit entries, takes a new snapshot, stores the map and marks it saved.
' Reset and import rebuild the map and store it at once, without the per-field change audit.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Xml
Imports Garvefen
Public Class frmConfigureMap
    ''' <summary>
    ''' Created in the Load handler from the hospital connection string; callers read its HasError
    ''' and ErrorMessage after saving.
    ''' </summary>
    Private ado As HL7.HL7ADO
    ''' <summary>
    ''' Set to True only at the end of SaveMap and set back to False by each edit; FormClosing reads
    ''' it through MapSaved to decide whether to ask for confirmation.
    ''' </summary>
    Private _saved As Boolean = False
    ''' <summary>
    ''' Set by the caller through Map before the form loads, then replaced by LoadMap with the
    ''' hospital's matching map, and by a successful import with the imported map.
    ''' </summary>
    Private currentMap As HL7.HL7Map = Nothing
    ''' <summary>
    ''' Shown in the map label and written into every audit entry; if it is still empty after
    ''' LoadMap, the Load handler falls back to the map's Name.
    ''' </summary>
    Public DisplayName As String
    ''' <summary>
    ''' When True, no audit entries are written by reset, import or SaveMap.
    ''' </summary>
    Public IsNewMap As Boolean = False
    Public ReadOnly Property MapSaved() As Boolean
        Get
            Return _saved
        End Get
    End Property
    ''' <summary>
    ''' Cloned copies of the grid groups as they were at the last load or save; SaveMap compares the
    ''' edited groups against it by OutputFieldName.
    ''' </summary>
    Private AuditOldMap As isoCollection(Of MapLineGroup)
    ''' <summary>
    ''' HL7 version captured by LoadMap and used by SaveMap as the old value in its version-change
    ''' audit entry.
    ''' </summary>
    Private AuditOldHL7Version As String
    Public Property Map() As HL7.HL7Map
        Get
            Return currentMap
        End Get
        Set(ByVal value As HL7.HL7Map)
            currentMap = value
        End Set
    End Property

    ''' <summary>
    ''' A save sets _saved before cmdSave calls Close, so that path closes without a prompt;
    ''' answering No keeps the form open with its edits intact.
    ''' </summary>
    Private Sub frmConfigureMap_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not MapSaved Then
            If MsgBox("Are you sure you want to leave and cancel all your changes?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
            ' Reached only when unsaved changes are abandoned, so the hospital reloads its maps.
            currentHospital.RefreshMaps()
        End If
    End Sub

    Private Sub frmConfigureMap_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must run before LoadMap because the save and import paths use ado.
        ado = New HL7.HL7ADO(currentHospital.ConnectionString)
        LoadMap()
        If String.IsNullOrEmpty(DisplayName) Then
            DisplayName = currentMap.Name
        End If
    End Sub

    ''' <summary>
    ''' Opens frmMapLineEdit on the selected group and, on OK, applies its WorkingGroup back to the
    ''' group and to currentMap.MapLines. The line counts are matched first, then the position
    ''' fields are copied index by index. Example: a group with 1 line and a working group with 3
    ''' gets two new lines added to both lists, and then all 3 are overwritten with values from the
    ''' editor.
    ''' </summary>
    Private Sub cmdEditLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditLine.Click
        If grdMap.SelectedRows.Count = 0 Then Exit Sub
        Dim group As MapLineGroup = DirectCast(grdMap.SelectedRows(0).DataBoundItem, MapLineGroup)
        'Does the map decide the HL7 Version?  Or does the HL7 Version decide the map?

        Dim appField As HL7.ApplicationField = currentHospital.GetApplicationField(group.OutputFieldName)
        If ado.HasError Then
            MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: appField " & group.OutputFieldName & " could not be found.  This program will now end")
            End
        End If
        If appField Is Nothing Then
            MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: " & ado.ErrorMessage & ".  This program will now end")
            End
        End If
        ' Read-only application fields can't be edited here; only the message below is shown.
        If Not appField.IsReadOnly Then
            Dim f As New frmMapLineEdit

            f.SetMapLineGroup(group)
            f.Map = currentMap

            If f.ShowDialog() = Windows.Forms.DialogResult.OK Then

                'add or remove lines in group
                While group.MapLines.Count < f.WorkingGroup.MapLines.Count
                    ' Each new line is built from the group's first line, and its position fields
                    ' are overwritten in the copy loop below.
                    Dim newLine As New HL7.HL7MapLine(group.MapLines.Item(0))
                    group.MapLines.Add(newLine)
                    currentMap.MapLines.Add(newLine)
                End While
                ' Lines are removed from the end so the remaining lines stay aligned by index with
                ' WorkingGroup.MapLines.
                While group.MapLines.Count > f.WorkingGroup.MapLines.Count
                    Dim removedLine As HL7.HL7MapLine
                    removedLine = group.MapLines.Item(group.MapLines.Count - 1)
                    group.MapLines.Remove(removedLine)
                    currentMap.MapLines.Remove(removedLine)

                End While

                'update the list
                For idx As Integer = 0 To f.WorkingGroup.MapLines.Count - 1

                    group.MapLines.Item(idx).Segment = f.WorkingGroup.MapLines.Item(idx).Segment
                    group.MapLines.Item(idx).Field = f.WorkingGroup.MapLines.Item(idx).Field
                    group.MapLines.Item(idx).Component = f.WorkingGroup.MapLines.Item(idx).Component
                    group.MapLines.Item(idx).SubComponent = f.WorkingGroup.MapLines.Item(idx).SubComponent
                    group.MapLines.Item(idx).Attributes = f.WorkingGroup.MapLines.Item(idx).Attributes

                Next
                ' Translate items are taken from the working group as a whole instead of being
                ' copied line by line.
                group.TranslateItems = f.WorkingGroup.TranslateItems
                _saved = False
                grdMap.Refresh()
            End If

            ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it is
            ' disposed here whether or not OK was chosen.
            f.Dispose()
        Else
            MsgBox("This field cannot be remapped.  Please see the Help file for more information")
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' The version is copied from the combo before SaveMap, so SaveMap's version audit compares
        ' it with AuditOldHL7Version.
        currentMap.HL7Version = cmbHL7Version.SelectedItem.ToString
        SaveMap(currentMap)

        currentHospital.RefreshMaps()
        If ado.HasError Then
            MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: " & ado.ErrorMessage & ".  This program will now end")
            End
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs a chosen file through the hospital's receiver pipeline and shows the resulting XML. The
    ''' optional save happens first, so the file is processed with the hospital's stored maps after
    ''' this map's edits are written. LoadMap hides this button for outbound maps.
    ''' </summary>
    Private Sub cmdTestHL7File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTestHL7File.Click
        If MsgBox("Would you like to save your changes before testing an HL7 file?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            SaveMap(currentMap)
            If ado.HasError Then
                MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: " & ado.ErrorMessage & ".  This program will now end")
                End
            End If
        End If
        Dim OpenFDialog As New OpenFileDialog
        OpenFDialog.ShowDialog()
        ' FileName stays empty when the dialog is cancelled, and in that case nothing happens.
        If OpenFDialog.FileName <> "" Then
            Dim valFile As New System.IO.FileInfo(OpenFDialog.FileName)
            If valFile.Exists Then
                Dim objReader As New StreamReader(valFile.FullName)

                Dim testStr As String = objReader.ReadToEnd
                objReader.Close()
                Dim InVal As String

                ' The file text is wrapped in the receiver's start and end block characters so
                ' that HL7Message gets framed input, as the receiver would.
                InVal = currentHospital.Receiver.StartBlockChar & testStr & currentHospital.Receiver.EndBlockChar
                Dim Message As New HL7.HL7Message(InVal, currentHospital.Receiver.Settings, currentHospital.Receiver.Logging, currentHospital)

                ' If validation fails without HasError being set, nothing is shown to the user.
                If Message.ValidateAndParseHL7 Then

                    ' RunFilters sets the message's map (the hospital's receiver map), as the receiver runs it.
                    Message.RunFilters()
                    Message.ConvertMessageToXML()
                    If Message.XMLDocReady Then
                        Dim myXML As New frmDisplayXML
                        Dim sb As StringBuilder = New StringBuilder
                        Dim sw As StringWriter = New StringWriter
                        Dim xtw As XmlTextWriter = Nothing

                        ' The writer is pointed at sb so that sb.ToString below returns the XML
                        ' that was written.
                        sw = New StringWriter(sb)
                        Try
                            xtw = New XmlTextWriter(sw)
                            ' Indented formatting puts each element on its own line in the display
                            ' form's text box.
                            xtw.Formatting = Formatting.Indented
                            Message.XMLDoc.WriteTo(xtw)
                        Catch ex As Exception
                        Finally
                            ' Closing the writer in Finally flushes what it wrote to sb even if
                            ' WriteTo throws; such an exception is caught and the text written so
                            ' far is still shown.
                            If Not (xtw Is Nothing) Then
                                xtw.Close()
                            End If
                        End Try
                        myXML.TextBox1.Text = sb.ToString
                        myXML.ShowDialog()
                    Else
                        MsgBox("XML Document could not be created.  " & Message.ErrorMessage)
                    End If
                Else
                    If Message.HasError Then
                        MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: " & Message.ErrorMessage & ".  This program will now end")
                        End
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces every line of the map with the default map for its transmission type and the
    ''' selected version, and stores it at once. It logs one RESET MAP entry instead of per-field
    ''' changes, and skips default lines whose output field has no application field in this
    ''' hospital.
    ''' </summary>
    Private Sub cmdResetMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResetMap.Click
        If MsgBox("WARNING: This will reset the entire map to the default map for HL7 Version " & cmbHL7Version.SelectedItem.ToString & ".  This action will take effect immediately and cannot be undone." & vbCrLf & vbCrLf & "Are you sure you want to reset this map to the default map?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim defaultMap As HL7.HL7DefaultMap = currentHospital.GetDefaultMap(currentMap.TransmissionType, cmbHL7Version.SelectedItem.ToString)
        If defaultMap Is Nothing Then
            MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: Default Map for " & currentMap.Name & " " & cmbHL7Version.SelectedItem.ToString & " could not be found.  This program will now end")
            End
        End If

        Me.Cursor = Cursors.WaitCursor

        If Not IsNewMap Then
            Audit.AddLogEntry(currentHospital.Name, DisplayName, "RESET MAP", "HL7 Version", cmbHL7Version.SelectedItem.ToString, "")
        End If

        ' The old lines are cleared before the defaults are added, so none of the old mapping
        ' remains.
        currentMap.MapLines.Clear()

        currentMap.HL7Version = cmbHL7Version.SelectedItem.ToString

        For Each dml As HL7.HL7DefaultMapLine In defaultMap.DefaultMapLines
            Dim newLine As HL7.HL7MapLine
            Dim appField As HL7.ApplicationField = currentHospital.GetApplicationField(dml.OutputFieldName)
            If appField IsNot Nothing Then
                newLine = New HL7.HL7MapLine(dml, appField)
                ' New lines take this map's MapID so that ado stores them under the current map.
                newLine.MapID = currentMap.MapID
                currentMap.MapLines.Add(newLine)
            End If
        Next
        ' Change auditing is off because the reset was already logged; RefreshGridDataSource then
        ' rebuilds the groups and snapshot from the new lines.
        SaveMap(currentMap, False)

        RefreshGridDataSource()

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub cmbHL7Version_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbHL7Version.SelectedIndexChanged
        ' The version is written straight into the map, so an unsaved change is lost only if the
        ' close prompt is accepted.
        currentMap.HL7Version = cmbHL7Version.SelectedItem.ToString
        _saved = False
    End Sub

    Private Sub cmdClearMapLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearMapLine.Click

        If grdMap.SelectedRows.Count = 0 Then Exit Sub
        Dim group As MapLineGroup = DirectCast(grdMap.SelectedRows(0).DataBoundItem, MapLineGroup)

        Dim appField As HL7.ApplicationField = currentHospital.GetApplicationField(group.OutputFieldName)
        If appField Is Nothing Then
            MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: appField " & group.OutputFieldName & " could not be found.  This program will now end")
            End
        End If
        If Not appField.IsReadOnly Then
            Dim newLine As HL7.HL7MapLine = group.MapLines.Item(0)
            ' Fields mapped to the MSH segment are refused before anything is changed.
            If newLine.Segment = "MSH" Then
                MsgBox("This field cannot be cleared.  Please see the Help file for more information")
                Exit Sub
            End If

            ' Starts at 1, so the first line stays in currentMap.MapLines and is added back to the
            ' group after Clear.
            For idx = 1 To group.MapLines.Count - 1
                currentMap.MapLines.Remove(group.MapLines.Item(idx))
            Next
            group.MapLines.Clear()
            newLine.ClearLine()
            group.MapLines.Add(newLine)

            _saved = False
            grdMap.Refresh()
        Else
            MsgBox("This field cannot be remapped.  Please see the Help file for more information")
        End If
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        Help.ShowHelp(Me, gHelpFileName, HelpNavigator.Topic, "Configure_Map_Form.htm")
    End Sub

    Private Sub grdMap_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMap.DoubleClick
        cmdEditLine_Click(sender, e)
    End Sub

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        Dim errorMessage As String = ""
        ' Success is judged only by errorMessage still being empty after the helper returns.
        clsMapHelpers.ExportMap(currentMap, errorMessage, Nothing)

        If Not String.IsNullOrEmpty(errorMessage) Then
            MsgBox(errorMessage)
        Else
            MsgBox("Export succeeded. File written.")
        End If
    End Sub

    ''' <summary>
    ''' Replaces the map with one read from a file and stores it at once. The import must match the
    ''' current map's Direction and TransmissionType, and it keeps the current TransmitterID. The
    ''' old map is deleted from the database before the new one is saved.
    ''' </summary>
    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click


        If MsgBox("WARNING: This will overwrite the entire map with the imported map. This action will take effect immediately and cannot be undone." & vbCrLf & vbCrLf & "Are you sure you want to import and overwrite this map?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim errorMessage As String = "", filepath As String = ""
        Dim newMap As HL7.HL7Map = clsMapHelpers.ImportMap(errorMessage, filepath)
        ' A Nothing result with an empty errorMessage gives no message and just restores the
        ' cursor.
        If newMap Is Nothing Then   ' probably they didn't find the file or something.
            Me.Cursor = Cursors.Default
            If errorMessage <> "" Then
                MsgBox(errorMessage)
            End If
        ElseIf newMap.Direction <> currentMap.Direction OrElse newMap.TransmissionType <> currentMap.TransmissionType Then
            Me.Cursor = Cursors.Default
            MsgBox("Imported map is the wrong type.") ' direction OR transmission type is wrong
        Else                        ' Otherwise, we have a good import map
            If Not IsNewMap Then
                Audit.AddLogEntry(currentHospital.Name, DisplayName, "IMPORT MAP", "From", filepath, "")
            End If
            newMap.TransmitterID = currentMap.TransmitterID
            ado.DeleteMap(currentMap.MapID)
            ' Change auditing is off because the import was logged as one entry above.
            SaveMap(newMap, False)
            currentMap = newMap
            currentHospital.RefreshMaps()
            ' Runs after RefreshMaps so GetSameMap can find the newly saved map and rebuild the
            ' grid from it.
            LoadMap()
            Me.Cursor = Cursors.Default
        End If

    End Sub

    Private Sub LoadMap()

        ' The map set through Map is used only to look up the hospital's matching map, and the
        ' rest of the form works on that one.
        currentMap = currentHospital.GetSameMap(currentMap)
        If currentMap Is Nothing Then
            MsgBox("Map Not Found.  This should not have happened.  Please contact Garvefen Technical Support and report this error.  This program will close now")
            End
        End If

        If currentMap.Direction = HL7.HL7Enumerations.MapDirection.dirOutbound Then
            cmdTestHL7File.Visible = False
        End If
        ' Problem maps keep a fixed HL7 version, so the version combo is disabled.
        If currentMap.TransmissionType = HL7.HL7Enumerations.TransmissionTypeEnum.Problem Then
            cmbHL7Version.Enabled = False
        End If

        lblMap.Text = "Current Map: " & DisplayName

        grdMap.AutoGenerateColumns = False
        grdMap.ReadOnly = True
        grdMap.Columns.Clear()

        grdMap.Columns.Add("DisplayGroup", HL7.HL7ADO.ClientName & " Group")
        grdMap.Columns.Add("DisplayFieldName", HL7.HL7ADO.ClientName & " Field")
        grdMap.Columns.Add("DisplaySegmentAndField", "HL7 Field")
        grdMap.Columns.Add("AttributeString", "Parameters")
        For Each col As DataGridViewColumn In grdMap.Columns
            ' Each column binds to the MapLineGroup property of the same name, because the columns
            ' are added with those names.
            col.DataPropertyName = col.Name
            Select Case col.Name
                Case "DisplayGroup"
                    col.Width = 150
                Case "DisplayFieldName"
                    col.Width = 175
                Case "DisplaySegmentAndField"
                    col.Width = 90
                Case "AttributeString"
                    col.Width = 220
                    col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Case "Value"
                    col.DataPropertyName = Nothing
            End Select
        Next
        RefreshGridDataSource()

        grdMap.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        ' Rows are shown sorted by group, and the first row is selected so the edit and clear
        ' buttons act on it without a click.
        grdMap.Sort(grdMap.Columns("DisplayGroup"), ListSortDirection.Ascending)
        If grdMap.Rows.Count > 0 Then grdMap.Rows(0).Selected = True

        ' Sets the version baseline that SaveMap's audit compares against.
        cmbHL7Version.Text = currentMap.HL7Version
        AuditOldHL7Version = currentMap.HL7Version
    End Sub
    'Pack the map lines of each output field into a single group
    Private Sub RefreshGridDataSource()


        Dim sourceItems As isoCollection(Of MapLineGroup)
        sourceItems = New isoCollection(Of MapLineGroup)

        Dim group As MapLineGroup
        ' FindGroup matches on OutputFieldName, so the first line of a field creates its group and
        ' later lines are appended to it in map order. Example: lines A(f1), B(f2), C(f1) give
        ' groups f1:[A,C] and f2:[B].
        For Each line As HL7.HL7MapLine In currentMap.MapLines
            group = MapLineGroup.FindGroup(sourceItems, line.OutputFieldName)
            If group Is Nothing Then
                sourceItems.Add(New MapLineGroup(line))
            Else
                group.MapLines.Add(line)
            End If

        Next
        grdMap.DataSource = sourceItems
        ' The snapshot holds clones, so edits made to the bound groups afterwards don't change it.
        AuditOldMap = New isoCollection(Of MapLineGroup)(sourceItems.Select(Function(g) DirectCast(g.Clone(), MapLineGroup)))

    End Sub

    ''' <summary>
    ''' Stores TargetMap through ado and marks the form saved. Unless auditing is off or the map is
    ''' new, it first logs the version change and, for each grid group, changes to its HL7 field,
    ''' attributes and translate items compared with the matching AuditOldMap group.
    ''' </summary>
    Private Sub SaveMap(ByVal TargetMap As HL7.HL7Map, Optional ByVal DoChangeAudit As Boolean = True)

        ' The grid's data source is the collection built by RefreshGridDataSource, so the audit
        ' sees groups edited in place.
        Dim newItems As isoCollection(Of MapLineGroup) = DirectCast(grdMap.DataSource, isoCollection(Of MapLineGroup))
        If DoChangeAudit AndAlso (Not IsNewMap) Then
            If TargetMap.HL7Version <> AuditOldHL7Version Then
                Audit.AddLogEntry(currentHospital.Name, DisplayName, "CHANGE MAP", "HL7 Version", AuditOldHL7Version, TargetMap.HL7Version)
            End If

            For Each group As MapLineGroup In newItems
                ' newGroup holds the snapshot group with the same OutputFieldName and supplies the
                ' old values in each audit entry.
                Dim newGroup As MapLineGroup = MapLineGroup.FindGroup(AuditOldMap, group.OutputFieldName)
                If newGroup.DisplaySegmentAndField <> group.DisplaySegmentAndField Then
                    Audit.AddLogEntry(currentHospital.Name, DisplayName, "CHANGE MAP", newGroup.OutputFieldName & " HL7 Code", newGroup.DisplaySegmentAndField, group.DisplaySegmentAndField)
                End If
                If newGroup.AttributeString <> group.AttributeString Then
                    Audit.AddLogEntry(currentHospital.Name, DisplayName, "CHANGE MAP", newGroup.OutputFieldName & " Attributes", newGroup.AttributeString, group.AttributeString)
                End If
                Dim oldTranslateVal As String = newGroup.TranslateItemsString
                Dim newTranslateVal As String = group.TranslateItemsString
                If oldTranslateVal <> newTranslateVal Then
                    Audit.AddLogEntry(currentHospital.Name, DisplayName, "CHANGE MAP", newGroup.OutputFieldName & " Translate Items", oldTranslateVal, newTranslateVal)
                End If
            Next
        End If
        ' The snapshot is taken again before storing, so the next save compares only what changed
        ' after this one.
        AuditOldMap = New isoCollection(Of MapLineGroup)(newItems.Select(Function(g) DirectCast(g.Clone(), MapLineGroup)))

        ado.SaveMap(TargetMap)
        ' ado errors aren't checked here; callers check ado.HasError themselves after SaveMap
        ' returns.
        _saved = True
    End Sub

End Class
