Namespace NNM
''' <summary>
''' Diagnosis search: the problem codes (ProblemCodes) whose ID or description holds the text typed, in a grid.
''' Opened for maintenance, a chosen code opens in frmNNMDiagnosis for editing; otherwise OK returns it as
''' ProblemCodeID.
''' </summary>
Public Class frmNNMDiagnosisFindID
    Inherits Form

    ''' <summary>
    ''' Each change to this text reruns Search, so the grid always reflects what is typed.
    ''' </summary>
    Friend ReadOnly txtSearch As New TextBox With {.Dock = DockStyle.Top}
    Friend ReadOnly grdCodes As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
        .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
    Friend ReadOnly cmdOK As New Button With {.Text = "OK"}
    Friend ReadOnly cmdCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
    ''' <summary>
    ''' When True, a chosen code opens for editing and the form stays open; when False, choosing
    ''' closes the form with OK.
    ''' </summary>
    Private ReadOnly _maintain As Boolean

    ''' <summary>The code chosen when the form closed with OK.</summary>
    Public Property ProblemCodeID As String = ""

    Public Sub New(ByVal maintain As Boolean)
        _maintain = maintain
        Text = "Find Diagnosis"
        Size = New Size(600, 420)
        StartPosition = FormStartPosition.CenterParent
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        buttons.Controls.AddRange(New Control() {cmdCancel, cmdOK})
        ' grdCodes is added first, so it docks last and fills the space left by the top text box
        ' and bottom buttons.
        Controls.Add(grdCodes)
        Controls.Add(txtSearch)
        Controls.Add(buttons)
        CancelButton = cmdCancel
        ' Running Search on Load fills the grid before anything is typed.
        AddHandler Load, Sub() Search()
        AddHandler txtSearch.TextChanged, Sub() Search()
        AddHandler cmdOK.Click, Sub() Choose()
        AddHandler grdCodes.CellDoubleClick, Sub() Choose()
    End Sub

    Private Sub Search()
        Dim cmd As IDbCommand = ICLADO.GetConnection().CreateCommand()
        cmd.Transaction = ICLADO.CnGetTransaction()
        cmd.CommandText = "SELECT ProblemCodeID, Description FROM ProblemCodes WHERE ProblemCodeID LIKE @find OR Description LIKE @find ORDER BY Description"
        Dim p As IDbDataParameter = cmd.CreateParameter()
        p.ParameterName = "@find"
        ' The trimmed text is wrapped in wildcards, so "ab" becomes "%ab%" and blank text lists
        ' every code; the value goes in as a parameter, so quotes need no check.
        p.Value = "%" & txtSearch.Text.Trim & "%"
        cmd.Parameters.Add(p)
        Dim dt As New DataTable
        Using r As IDataReader = cmd.ExecuteReader()
            dt.Load(r)
        End Using
        grdCodes.DataSource = dt
    End Sub

    Private Sub Choose()
        ' An empty grid has no current row, so nothing is chosen.
        If grdCodes.CurrentRow Is Nothing Then Exit Sub
        ' The ID is read from the bound row, so column order on screen does not matter.
        ProblemCodeID = GenericADO.DbStr(DirectCast(grdCodes.CurrentRow.DataBoundItem, DataRowView)("ProblemCodeID"))
        If _maintain Then
            Using f As New frmNNMDiagnosis(ProblemCodeID)
                f.ShowDialog(Me)
            End Using
            ' The grid is re-read so edits made in the dialog show up.
            Search()
        Else
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub
End Class
End Namespace
