Namespace NNM.QuickAdmit
''' <summary>
''' Compares the draft Quick Admit field list (QuickAdmitConfigDraft) with production (QuickAdmitConfig): the fields
''' the draft adds, removes and moves. Opened to compare only, it offers Close; opened to promote, Promote (OK) and
''' Cancel.
''' </summary>
Public Class frmSetupCompare
    Inherits Form

    Friend ReadOnly lstDifferences As New ListBox With {.Dock = DockStyle.Fill}
    Friend ReadOnly cmdPromote As New Button With {.Text = "Promote", .DialogResult = DialogResult.OK}
    Friend ReadOnly cmdClose As New Button With {.Text = "Close", .DialogResult = DialogResult.Cancel}

    Public Sub New(ByVal compareOnly As Boolean)
        Text = If(compareOnly, "Compare Draft to Production", "Promote Draft to Production")
        Size = New Size(520, 400)
        StartPosition = FormStartPosition.CenterParent
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        If Not compareOnly Then cmdClose.Text = "Cancel"
        buttons.Controls.Add(cmdClose)
        If Not compareOnly Then buttons.Controls.Add(cmdPromote)
        Controls.Add(lstDifferences)
        Controls.Add(buttons)
        CancelButton = cmdClose
        lstDifferences.Items.AddRange(Differences(QuickAdmitConfigDraft.SelectedFieldsAsArray, QuickAdmitConfig.SelectedFieldsAsArray).ToArray)
        If lstDifferences.Items.Count = 0 Then lstDifferences.Items.Add("The draft is the same as production.")
    End Sub

    ''' <summary>One line per field the draft adds, removes or puts in another place.</summary>
    Public Shared Function Differences(ByVal draft As String(), ByVal production As String()) As List(Of String)
        Dim d As List(Of String) = draft.Select(Function(f) f.Trim).ToList
        Dim p As List(Of String) = production.Select(Function(f) f.Trim).ToList
        Dim result As New List(Of String)
        For Each f As String In d
            Dim i As Integer = p.FindIndex(Function(x) String.Equals(x, f, StringComparison.OrdinalIgnoreCase))
            If i < 0 Then
                result.Add("Added: " & f)
            ElseIf i <> d.IndexOf(f) Then
                result.Add("Moved: " & f & " (from place " & (i + 1) & " to " & (d.IndexOf(f) + 1) & ")")
            End If
        Next
        For Each f As String In p
            If Not d.Exists(Function(x) String.Equals(x, f, StringComparison.OrdinalIgnoreCase)) Then result.Add("Removed: " & f)
        Next
        Return result
    End Function
End Class
End Namespace
