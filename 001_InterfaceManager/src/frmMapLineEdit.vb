Imports Garvefen
Imports Garvefen.HL7

''' <summary>
''' Edits one application field's map lines: the HL7 positions it is mapped to, its attributes and
''' its translate table. The caller hands the group in through SetMapLineGroup and, when the dialog
''' returns OK, copies the lines and translate items of WorkingGroup back into its own group.
''' </summary>
Public Class frmMapLineEdit
    Inherits System.Windows.Forms.Form

    Public Map As HL7Map
    Private _workingGroup As MapLineGroup

    Friend WithEvents lblFieldName As New Label With {.Location = New Point(12, 12), .AutoSize = True}
    Friend WithEvents lstFields As New ListBox With {.Location = New Point(12, 36), .Size = New Size(260, 108)}
    Friend WithEvents cmdAdd As New Button With {.Location = New Point(284, 36), .Size = New Size(120, 24), .Text = "Add HL7 Field..."}
    Friend WithEvents cmdRemove As New Button With {.Location = New Point(284, 66), .Size = New Size(120, 24), .Text = "Remove"}
    Friend WithEvents cmdTranslate As New Button With {.Location = New Point(284, 96), .Size = New Size(120, 24), .Text = "Translate Table..."}
    Friend WithEvents lblAttributes As New Label With {.Location = New Point(12, 156), .AutoSize = True, .Text = "Attributes:"}
    Friend WithEvents txtAttributes As New TextBox With {.Location = New Point(12, 176), .Size = New Size(392, 20)}
    Friend WithEvents cmdOK As New Button With {.Location = New Point(248, 212), .Size = New Size(75, 24), .Text = "OK"}
    Friend WithEvents cmdCancel As New Button With {.Location = New Point(329, 212), .Size = New Size(75, 24), .Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Me.Text = "Edit Map Line"
        Me.ClientSize = New Size(416, 248)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
        Me.Controls.AddRange(New Control() {lblFieldName, lstFields, cmdAdd, cmdRemove, cmdTranslate, lblAttributes, txtAttributes, cmdOK, cmdCancel})
    End Sub

    ''' <summary>
    ''' The group being edited is a copy, so a cancelled dialog leaves the caller's group as it was.
    ''' </summary>
    Public ReadOnly Property WorkingGroup As MapLineGroup
        Get
            Return _workingGroup
        End Get
    End Property

    Public Sub SetMapLineGroup(ByVal group As MapLineGroup)
        _workingGroup = New MapLineGroup(group)
        lblFieldName.Text = "Field: " & _workingGroup.DisplayFieldName
        txtAttributes.Text = _workingGroup.AttributeString
        RefreshFields()
    End Sub

    Private Sub RefreshFields()
        lstFields.Items.Clear()
        For Each line As HL7MapLine In _workingGroup.MapLines
            lstFields.Items.Add(line.DisplaySegmentAndField)
        Next
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Dim appField As ApplicationField = currentHospital.GetApplicationField(_workingGroup.OutputFieldName)
        Dim f As New Add_Z_Segment
        f.OutputFieldName = _workingGroup.OutputFieldName
        f.Map = Map
        If appField IsNot Nothing Then f.allowedSegments = appField.AllowedSegments
        If f.ShowDialog(Me) = DialogResult.OK Then
            ' The position comes back as "field", "field.component" or "field.component.subcomponent".
            Dim position As String() = f.passPosition.Split("."c)
            Dim newLine As New HL7MapLine(_workingGroup.MapLines(0))
            newLine.Segment = f.passSegment
            newLine.Field = Convert.ToInt32(position(0))
            newLine.Component = If(position.Length > 1, Convert.ToInt32(position(1)), 0)
            newLine.SubComponent = If(position.Length > 2, Convert.ToInt32(position(2)), 0)
            ' A group whose only line has no position yet takes the new position in that line.
            If _workingGroup.MapLines.Count = 1 AndAlso _workingGroup.MapLines(0).DisplaySegmentAndField = "" Then
                _workingGroup.MapLines.RemoveAt(0)
            End If
            _workingGroup.MapLines.Add(newLine)
            RefreshFields()
        End If
        f.Dispose()
    End Sub

    ''' <summary>
    ''' The last line of a group cannot be removed; it is cleared instead, leaving the field unmapped.
    ''' </summary>
    Private Sub cmdRemove_Click(sender As Object, e As EventArgs) Handles cmdRemove.Click
        If lstFields.SelectedIndex < 0 Then
            MsgBox("You must first select a field to remove")
            Exit Sub
        End If
        If _workingGroup.MapLines.Count > 1 Then
            _workingGroup.MapLines.RemoveAt(lstFields.SelectedIndex)
        Else
            With _workingGroup.MapLines(0)
                .Segment = ""
                .Field = 0
                .Component = 0
                .SubComponent = 0
            End With
        End If
        RefreshFields()
    End Sub

    Private Sub cmdTranslate_Click(sender As Object, e As EventArgs) Handles cmdTranslate.Click
        Dim f As New frmTranslateTable
        f.OutputFieldName = _workingGroup.OutputFieldName
        f.Direction = Map.Direction
        If _workingGroup.TranslateItems IsNot Nothing Then f.SetTranslateLines(_workingGroup.TranslateItems)
        If f.ShowDialog(Me) = DialogResult.OK Then
            _workingGroup.TranslateItems = f.translateLines
        End If
        f.Dispose()
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        _workingGroup.AttributeString = txtAttributes.Text.Trim
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
