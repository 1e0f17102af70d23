Namespace NNM
''' <summary>
''' The settings screen that NNMConfigDefinition.ShowFrm opens: a box for each setting of the
''' configuration, named after the setting so the value-changed callbacks can find it; OK commits.
''' </summary>
Public Class frmConfigFromDB
    Inherits Form

    ''' <summary>
    ''' The collection is edited in place. It is committed or rolled back only when the form closes.
    ''' </summary>
    Private ReadOnly Config As ConfigCollectionModelset
    Public Property BuildingPanel As Boolean
    Public ReadOnly Property CtlManager As NNMCtlManager

    Public Sub New(ByVal config As ConfigCollectionModelset)
        Me.Config = config
        Text = "Configuration Settings"
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .FlowDirection = FlowDirection.TopDown, .WrapContents = False}
        Dim cmdOK As New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
        Controls.Add(pnl)
        Controls.Add(cmdOK)
        AcceptButton = cmdOK
        ' BuildingPanel is True only while the label and box pairs below are being added.
        BuildingPanel = True
        For Each def As ConfigItemDefBase In config.ItemDefinitions
            pnl.Controls.Add(New Label With {.Text = def.SettingName, .AutoSize = True})
            ' A null setting value shows as an empty box. The box is named after the setting so
            ' OnFormClosing can find it again.
            pnl.Controls.Add(New TextBox With {.Name = def.SettingName, .Width = 300, .Text = CStr(If(config(def.SettingName).Value, ""))})
        Next
        BuildingPanel = False
        ' This is created after every box exists and after BuildingPanel is back to False.
        CtlManager = New NNMCtlManager(Me)
    End Sub

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        ' Only the OK button, or Enter through AcceptButton, sets DialogResult to OK. Closing any
        ' other way discards pending changes.
        If DialogResult = DialogResult.OK Then
            For Each def As ConfigItemDefBase In Config.ItemDefinitions
                ' The search must be recursive because the boxes sit inside the panel, not
                ' directly on the form. Each value is written back as the box's text.
                Config(def.SettingName).Value = Controls.Find(def.SettingName, True)(0).Text
            Next
            Config.Commit()
        Else
            Config.RejectChanges()
        End If
        MyBase.OnFormClosing(e)
    End Sub
End Class
End Namespace
