''' <summary>
''' Shows a dialog listing the current hospital's default HL7 maps, filtered by direction and by the
''' target application, with any map whose name contains "billing outbound" left out. The caller
''' reads the chosen map from SelectedMap after OK.
''' </summary>
Public Class frmSelectDataType

    Public ReadOnly Property SelectedMap As Garvefen.HL7.HL7DefaultMap
        Get
            ' SelectedItem is untyped, so it is converted to the map type here; with an empty list
            ' nothing is selected and Nothing is returned.
            Return Me.cmbDataTypes.SelectedItem
        End Get
    End Property

    Private Sub frmSelectDataType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me.cmbDataTypes
            .DisplayMember = "Name"
        End With

        Dim DefaultMaps As Garvefen.isoCollection(Of Garvefen.HL7.HL7DefaultMap) =
            currentHospital.GetDefaultMaps

        DefaultMaps.Filter = "Direction = " & Garvefen.HL7.HL7Enumerations.MapDirection.dirOutbound
        Select Case gTargetApplication
            Case Garvefen.GarvefenAppsEnum.appNeodata
                DefaultMaps.Filter = "UseInND = True"
            Case Garvefen.GarvefenAppsEnum.appNNM
                DefaultMaps.Filter = "UseInNNM = True"
        End Select

        For Each Map As Garvefen.HL7.HL7DefaultMap In DefaultMaps

            ' ToLower makes the match ignore case, so a map named "Billing Outbound ADT" is
            ' skipped.
            If Not Map.Name.ToLower.Contains("billing outbound") Then
                Me.cmbDataTypes.Items.Add(Map)
            End If
        Next

        If Me.cmbDataTypes.Items.Count > 0 Then
            ' Preselecting the first entry keeps SelectedMap from being Nothing whenever at least
            ' one map is listed.
            Me.cmbDataTypes.SelectedIndex = 0
        End If
    End Sub


    Private Sub cmdOK_Click( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) _
        Handles cmdOK.Click

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdHelp_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
        Handles cmdHelp.Click

        System.Windows.Forms.Help.ShowHelp(Me, gHelpFileName, HelpNavigator.Topic, "Select_Data_Type_Form.htm")

    End Sub

End Class
