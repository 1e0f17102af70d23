Namespace NNM
''' <summary>
''' Base of the plain clinical entry forms the flowsheet opens (frmBloodGas, frmNNMFluidTargets):
''' the infant's entries of one table in a list, and one entry's date, time and values in text
''' boxes. Save checks and saves the entry through the table's own model, which refuses what its
''' rules refuse (the message shows and nothing is saved).
''' </summary>
Public Class frmNNMPtEntries
    Inherits frmNNMPtBase

    Private ReadOnly _entries As mstBase
    Private ReadOnly _workingDateTime As DateTime
    Private _current As mdlBase
    Private ReadOnly _boxes As New Dictionary(Of String, TextBox)
    Protected grdEntries As New DataGridView
    Private dtpDate As New DateTimePicker With {.Format = DateTimePickerFormat.Short}
    Private dtpTime As New DateTimePicker With {.Format = DateTimePickerFormat.Custom, .CustomFormat = "HH:mm", .ShowUpDown = True}
    Private WithEvents cmdNew As New Button With {.Text = "New"}
    Private WithEvents cmdSave As New Button With {.Text = "Save"}
    Private WithEvents cmdClose As New Button With {.Text = "Close"}

    ''' <param name="fields">Field name and caption of each value edited besides DataDate and DataTime.</param>
    Protected Sub New(ByVal infant As NNMInfant, ByVal workingDateTime As DateTime, ByVal permissionID As String, ByVal caption As String,
                      ByVal entries As mstBase, ByVal fields As KeyValuePair(Of String, String)())
        MyBase.New(infant, permissionID)
        _entries = entries
        _workingDateTime = workingDateTime
        Me.Text = caption & "  -  " & infant.FullName
        Me.StartPosition = FormStartPosition.CenterParent
        grdEntries.SetBounds(12, 12, 420, 270)
        grdEntries.ReadOnly = True
        grdEntries.AllowUserToAddRows = False
        grdEntries.AllowUserToDeleteRows = False
        grdEntries.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdEntries.MultiSelect = False
        grdEntries.DataSource = entries.DataView
        AddHandler grdEntries.SelectionChanged, AddressOf grdEntries_SelectionChanged
        Dim y As Integer = 12
        Me.Controls.Add(New Label With {.Text = "Date", .Location = New Point(444, y + 3), .AutoSize = True})
        dtpDate.SetBounds(560, y, 120, 22)
        y += 30
        Me.Controls.Add(New Label With {.Text = "Time", .Location = New Point(444, y + 3), .AutoSize = True})
        dtpTime.SetBounds(560, y, 80, 22)
        y += 30
        For Each f In fields
            Me.Controls.Add(New Label With {.Text = f.Value, .Location = New Point(444, y + 3), .AutoSize = True})
            Dim txt As New TextBox
            txt.SetBounds(560, y, 120, 22)
            _boxes.Add(f.Key, txt)
            Me.Controls.Add(txt)
            y += 30
        Next
        Me.ClientSize = New Size(700, Math.Max(330, y + 50))
        cmdNew.Location = New Point(444, Me.ClientSize.Height - 36)
        cmdSave.Location = New Point(524, Me.ClientSize.Height - 36)
        cmdClose.Location = New Point(604, Me.ClientSize.Height - 36)
        cmdClose.DialogResult = DialogResult.Cancel
        Me.CancelButton = cmdClose
        Me.Controls.AddRange(New Control() {grdEntries, dtpDate, dtpTime, cmdNew, cmdSave, cmdClose})
        NewEntry()
    End Sub

    ''' <summary>The entry shown (a new one until an entry of the list is picked).</summary>
    Public ReadOnly Property CurrentEntry As mdlBase
        Get
            Return _current
        End Get
    End Property

    ''' <summary>Puts a value into the box of a field, as the user types it.</summary>
    Public Sub SetValue(ByVal fieldName As String, ByVal value As String)
        _boxes(fieldName).Text = value
    End Sub

    Public Sub SetDateTime(ByVal value As DateTime)
        dtpDate.Value = value.Date
        dtpTime.Value = value
    End Sub

    Private Sub NewEntry()
        If _current IsNot Nothing AndAlso _current.IsNewAndUncommited Then _current.Delete()
        _current = Nothing
        SetDateTime(_workingDateTime)
        For Each txt In _boxes.Values
            txt.Text = ""
        Next
    End Sub

    Private Sub grdEntries_SelectionChanged(sender As Object, e As EventArgs)
        If grdEntries.CurrentRow Is Nothing OrElse grdEntries.CurrentRow.Index < 0 OrElse grdEntries.CurrentRow.Index >= _entries.DataView.Count Then Exit Sub
        Dim entry As mdlBase = _entries.EntryViaDataViewIndex(grdEntries.CurrentRow.Index)
        If entry Is Nothing OrElse entry Is _current Then Exit Sub
        _current = entry
        SetDateTime(GenericADO.DbDateTimeCombine(entry("DataDate"), entry("DataTime")))
        For Each pair In _boxes
            pair.Value.Text = entry.FieldStr(pair.Key)
        Next
    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        grdEntries.ClearSelection()
        NewEntry()
    End Sub

    ''' <summary>Saves the entry shown; False (with the model's message shown) when it is refused.</summary>
    Public Function SaveEntry() As Boolean
        If _current Is Nothing Then _current = _entries.NewEntry()
        _current("DataDate") = dtpDate.Value.Date
        _current("DataTime") = dtpTime.Value.ToString("HH:mm")
        For Each pair In _boxes
            If pair.Value.Text.Trim = "" Then
                _current(pair.Key) = DBNull.Value
            Else
                _current(pair.Key) = pair.Value.Text.Trim
            End If
        Next
        If Not _current.ValidateEntryForCommit() OrElse Not _current.Commit() Then Return False
        _current = Nothing
        Return True
    End Function

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        If SaveEntry() Then NewEntry()
    End Sub
End Class

''' <summary>Blood gases of the infant (NrsBloodGases), from the flowsheet and O2 therapy.</summary>
Public Class frmBloodGas
    Inherits frmNNMPtEntries

    Public Sub New(ByVal infant As NNMInfant, ByVal workingDateTime As DateTime)
        MyBase.New(infant, workingDateTime, "frmBloodGas", "Blood Gas", LoadEntries(infant), {
                   New KeyValuePair(Of String, String)("Type", "Gas Type"), New KeyValuePair(Of String, String)("Ph", "Ph"),
                   New KeyValuePair(Of String, String)("CO2", "PCO2"), New KeyValuePair(Of String, String)("O2", "PO2"),
                   New KeyValuePair(Of String, String)("HCO3", "HCO3"), New KeyValuePair(Of String, String)("Base", "Excess/Deficit"),
                   New KeyValuePair(Of String, String)("BaseValue", "Base Value")})
    End Sub

    Private Shared Function LoadEntries(ByVal infant As NNMInfant) As mstBase
        Dim entries As New mstNNMNrsBloodGas(infant)
        entries.Fill()
        Return entries
    End Function
End Class

''' <summary>Fluid targets of the infant (FluidTargets), from the flowsheet's Record Target.</summary>
Public Class frmNNMFluidTargets
    Inherits frmNNMPtEntries

    Public Sub New(ByVal infant As NNMInfant, ByVal workingDateTime As DateTime)
        MyBase.New(infant, workingDateTime, "frmFluidTargets", "Fluid Targets", LoadEntries(infant), {
                   New KeyValuePair(Of String, String)("MlPerKgPerDay", "ml/kg/day"), New KeyValuePair(Of String, String)("MlPerHour", "ml/hour")})
    End Sub

    Private Shared Function LoadEntries(ByVal infant As NNMInfant) As mstBase
        Dim entries As New mstNNMFluidTargets(infant)
        entries.Fill()
        Return entries
    End Function
End Class
End Namespace
