Namespace Flowsheet

''' <summary>
''' Container of a user-defined flowsheet tab (named "IsoContainer"). Given its grid definition it
''' holds the grid's group box "grp" + table, into which the flowsheet puts the grid, and below it
''' the New, Revise, Save, Cancel, Show Revised and Comments buttons named after the table, which
''' the flowsheet finds by name and wires to the grid.
''' </summary>
Public Class ISOFSGroupbox
    Inherits GroupBox

    Private _gridDef As mdlGridDefinition

    Public Sub New()
        MyBase.New()
        Me.Name = "IsoContainer"
    End Sub

    Public Property GridDef() As mdlGridDefinition
        Get
            Return _gridDef
        End Get
        Set(ByVal value As mdlGridDefinition)
            _gridDef = value
            Me.Controls.Clear()
            If value Is Nothing Then Exit Property

            Dim table As String = value.DBTableName
            Dim buttons As New FlowLayoutPanel
            buttons.Name = "pnlButtons" & table
            buttons.Dock = DockStyle.Bottom
            buttons.Height = 32
            AddButton(buttons, "cmdNew" & table, "New", True)
            AddButton(buttons, "cmdRevise" & table, "Revise", True)
            AddButton(buttons, "cmdSave" & table, "Save", False)
            AddButton(buttons, "cmdCancel" & table, "Cancel", False)
            AddButton(buttons, "cmdShowRevised" & table, "Show Revised", True)
            AddButton(buttons, "cmdViewComments" & table, "Comments", True)

            Dim grp As New GroupBox
            grp.Name = "grp" & table
            grp.Dock = DockStyle.Fill

            ' Fill is laid out after Bottom, so the group box takes the room above the buttons.
            Me.Controls.Add(grp)
            Me.Controls.Add(buttons)
        End Set
    End Property

    Private Shared Sub AddButton(ByVal panel As FlowLayoutPanel, ByVal name As String, ByVal text As String, ByVal enabled As Boolean)
        Dim b As New ISOFSButton
        b.Name = name
        b.Text = text
        b.Size = New Size(90, 25)
        b.Enabled = enabled
        panel.Controls.Add(b)
    End Sub

End Class

End Namespace
