Namespace NNM
''' <summary>
''' Scores of the infant's score tree tasks between two date-times, oldest first; with
''' ShowAllTasks the other tasks of the period are listed too (without a score).
''' </summary>
Public Class frmScoringSummary
    Inherits frmNNMPtBase

    Private ReadOnly _scores As DataTable
    Private grdScores As New DataGridView
    Private WithEvents cmdClose As New Button With {.Text = "Close"}

    Public Sub New(ByVal infant As NNMInfant, ByVal startDateTime As DateTime, ByVal endDateTime As DateTime, ByVal showAllTasks As Boolean)
        MyBase.New(infant, "")
        ' The query filters on whole dates only, so it can return rows outside the time window;
        ' the loop below removes them by full date-time. For example, a window from 20:00 on one
        ' day to 08:00 the next fetches both whole days, and the loop drops the rows before 20:00
        ' on the first day and after 08:00 on the second.
        Dim rows As DataTable = Flowsheet.FlowsheetSQL.FillDt(
            "SELECT Tasks.DataDate, Tasks.DataTime, TaskCodes.TaskDescription, TaskCodes.TaskType, Tasks.TotalScore" &
            " FROM Tasks INNER JOIN TaskCodes ON Tasks.TaskCodeID = TaskCodes.TaskCodeID" &
            " WHERE Tasks.OrgID = @p0 AND Tasks.PatientID = @p1 AND Tasks.DataDate >= @p2 AND Tasks.DataDate <= @p3",
            infant.OrgID, infant.PatientID, startDateTime.Date, endDateTime.Date)
        _scores = New DataTable
        _scores.Columns.Add("Date/Time", GetType(DateTime))
        _scores.Columns.Add("Task", GetType(String))
        _scores.Columns.Add("Score", GetType(String))
        Dim scoreTree As String = ChecklistTool.TaskSettings.TypeToString(ChecklistTool.TaskSettings.TypeEnum.ScoreTree)
        For Each dr As DataRow In rows.Rows
            Dim at As DateTime = GenericADO.DbDateTimeCombine(dr("DataDate"), dr("DataTime"))
            ' Both bounds are inclusive, so a task recorded exactly at startDateTime or
            ' endDateTime is kept.
            If at < startDateTime OrElse at > endDateTime Then Continue For
            ' A score tree task is recognised by comparing its TaskType text with the string form
            ' of the ScoreTree type.
            Dim isScore As Boolean = GenericADO.DbStr(dr("TaskType")) = scoreTree
            If Not isScore AndAlso Not showAllTasks Then Continue For
            ' Other tasks reach this line only when showAllTasks is set, and they get an empty
            ' Score. The Score column is a String so that a blank can sit beside real scores.
            _scores.Rows.Add(at, GenericADO.DbStr(dr("TaskDescription")), If(isScore, GenericADO.DbStr(dr("TotalScore")), ""))
        Next
        ' Sorting applies only to the default view, which the grid binds to below. The Rows of the
        ' table returned by Scores stay in query order, not oldest first.
        _scores.DefaultView.Sort = "[Date/Time]"

        Me.Text = "Scoring Summary  -  " & infant.FullName
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(560, 360)
        grdScores.SetBounds(0, 0, 560, 315)
        grdScores.ReadOnly = True
        grdScores.AllowUserToAddRows = False
        grdScores.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        grdScores.DataSource = _scores.DefaultView
        cmdClose.Location = New Point(472, 325)
        ' With the Cancel result and CancelButton set, both the button and Escape close the form
        ' when it is shown as a dialog.
        cmdClose.DialogResult = DialogResult.Cancel
        Me.CancelButton = cmdClose
        Me.Controls.AddRange(New Control() {grdScores, cmdClose})
    End Sub

    ''' <summary>The rows listed: Date/Time, Task, Score.</summary>
    Public ReadOnly Property Scores As DataTable
        Get
            Return _scores
        End Get
    End Property
End Class
End Namespace
