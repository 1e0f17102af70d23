' Lets the user pick an HL7 map for the current hospital and direction from a combo box, then
' configure it in a dialog, export it, or import a new one. Load builds the data-access object and
' fills the list, so the caller must set direction before showing the form. The maps collection
' bound to the list is reused by ImportMap to find existing maps that an import would replace.
' MapsChanged tells the caller whether a configure-save or an import took place. Data errors end
' the whole program.
Imports Garvefen
Imports Garvefen.HL7

Public Class frmConfigureMapChoose
#Region "Variables"

    ''' <summary>
    ''' This instance is replaced in Load by one built from the current hospital's connection
    ''' string.
    ''' </summary>
    Dim ado As New HL7ADO
    Dim maps As isoCollection(Of HL7Map)
    Private _mapsChanged As Boolean = False

#End Region

    ''' <summary>
    ''' Filter passed to GetMaps when the list is loaded. It has no effect after Load has run.
    ''' </summary>
    Public direction As HL7Enumerations.MapDirection

    Public ReadOnly Property MapsChanged As Boolean
        Get
            Return _mapsChanged
        End Get
    End Property

    Private Sub frmConfigureMapChoose_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ado = New Garvefen.HL7.HL7ADO(currentHospital.ConnectionString)

        Me.SetupMapList()

    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

#Region "Set Up and Locate Objects"

    Private Sub cmdChoose_Click(sender As Object, e As EventArgs) Handles cmdChoose.Click

        If cmbMaps.SelectedIndex = -1 Then
            MsgBox("You must first select a map to configure.")
            Exit Sub
        End If

        Dim form As New frmConfigureMap

        ' The dialog gets the selected map object itself. _mapsChanged is raised only when the
        ' dialog reports a save.
        form.Map = DirectCast(cmbMaps.SelectedItem, HL7Map)

        form.ShowDialog()

        If form.MapSaved = True Then
            _mapsChanged = True
        End If

        form.Dispose()

    End Sub

    Private Sub cmdImport_Click(sender As Object, e As EventArgs) Handles cmdImport.Click

        Me.ImportMap()

        ' The hospital's maps are refreshed before the list is rebuilt, so the imported map can
        ' appear in the combo box.
        currentHospital.RefreshMaps()

        Me.SetupMapList()

        _mapsChanged = True

    End Sub

    Private Sub CmdExport_Click(sender As Object, e As EventArgs) Handles CmdExport.Click

        Dim message As String = ""

        ' ExportMap reports failure through message. An empty message is treated as success.
        clsMapHelpers.ExportMap(DirectCast(cmbMaps.SelectedItem, HL7Map), message, Nothing)

        If Not String.IsNullOrEmpty(message) Then
            MsgBox(message)
        Else
            MsgBox("Export succeeded. File written.")
        End If

    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click

        Help.ShowHelp(Me, gHelpFileName, HelpNavigator.Topic, "Select_Map_Form.htm")

    End Sub

    Private Sub SetupMapList()

        ' The DataSource is cleared first because WinForms throws if Items.Clear is called while a
        ' ComboBox is data-bound.
        cmbMaps.DataSource = Nothing
        cmbMaps.Items.Clear()
        cmbMaps.Text = ""
        cmbMaps.SelectedIndex = -1


        ' Member names are set before DataSource is assigned, so binding shows Name and keys on
        ' MapID.
        cmbMaps.ValueMember = "MapID"

        cmbMaps.DisplayMember = "Name"

        maps = ado.GetMaps(currentHospital.HospitalID, direction, currentHospital.GetApplicationFields)

        If ado.HasError = True Then
            MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: " & ado.ErrorMessage & ".  This program will now end")
            End
        End If

        cmbMaps.DataSource = maps

    End Sub

#End Region

    Friend Sub ImportMap()

        Dim message As String = ""
        Dim fileName As String = ""

        ' A non-empty message means failure. A Nothing map with an empty message returns quietly.
        Dim map As HL7Map = clsMapHelpers.ImportMap(message, fileName)

        If Not String.IsNullOrEmpty(message) Then
            MsgBox(message)
        Else

            If map Is Nothing Then
                Exit Sub
            ElseIf map.Direction = HL7Enumerations.MapDirection.dirOutbound Then
                MsgBox("Imported map is an Outbound type. To import an Outbound map, go to the specific Transmitter you want to import the map for and import from there.")
                Exit Sub
            End If

            ' We must check if there is already a map with this type (inbound/outbound) with this
            ' transmission type
            Dim mapsToDelete As New List(Of HL7Map)

            ' A conflict is the same TransmissionType with the same direction, or with either side
            ' dirBoth. For example, an existing inbound map clashes with an imported dirBoth map.
            ' Declining any prompt cancels the whole import, and nothing has been deleted yet
            ' because deletions are only collected here.
            If Not maps Is Nothing AndAlso maps.Count > 0 Then

                For Each existingMap As HL7Map In maps
                    If existingMap.TransmissionType = map.TransmissionType Then

                        If (existingMap.Direction = map.Direction OrElse map.Direction = HL7Enumerations.MapDirection.dirBoth OrElse existingMap.Direction = HL7Enumerations.MapDirection.dirBoth) Then
                            If MsgBox("Are you sure you want to overwrite your existing map with the one you are importing?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                mapsToDelete.Add(existingMap)
                            Else
                                MsgBox("Import Cancelled.")
                                Exit Sub
                            End If
                        End If

                    End If
                Next

            End If

            ' Confirmed conflicting maps are deleted before the new one is saved, so the two never
            ' coexist.
            For Each existingMap As HL7Map In mapsToDelete
                ado.DeleteMap(existingMap.MapID)

                If ado.HasError Then
                    MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: " & ado.ErrorMessage & ".  This program will now end")
                    End
                End If
            Next

            ' The audit entry is written before SaveMap, so it is logged even if the save then
            ' fails.
            Audit.AddLogEntry(currentHospital.Name, map.Name, "IMPORT MAP", "From", fileName, "")

            ado.SaveMap(map)

            If ado.HasError Then
                MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: " & ado.ErrorMessage & ".  This program will now end")
                End
            End If

            MsgBox("Import Succeeded.")

        End If

    End Sub

End Class
