Imports Garvefen.NNM

Namespace Flowsheet
''' <summary>
''' Line graph of one column over a flowsheet time frame: each row of the table handed in gives
''' a point at its date-time column; rows without a number or outside the frame are left out.
''' </summary>
Public Class frmSimpleGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The panel fills the form and does all the drawing in its Paint handler.
    ''' </summary>
    Private WithEvents pnlGraph As New Panel
    ''' <summary>
    ''' Filled once in the constructor and never changed by this class; Paint joins the points in
    ''' list order.
    ''' </summary>
    Private ReadOnly _points As New List(Of KeyValuePair(Of DateTime, Double))
    ''' <summary>
    ''' The frame bounds, not the data, set the time axis, so each point sits at its place in the
    ''' frame.
    ''' </summary>
    Private ReadOnly _startDateTime As DateTime
    Private ReadOnly _endDateTime As DateTime

    Public Sub New(ByVal dateTimeColumn As String, ByVal valueColumn As String, ByVal description As String, ByVal infant As NNMInfant,
                   ByVal startDateTime As DateTime, ByVal endDateTime As DateTime, ByVal data As DataTable)
        _startDateTime = startDateTime
        _endDateTime = endDateTime
        ' A missing table or a missing column leaves the list empty, and Paint then shows "No
        ' values to graph."
        If data IsNot Nothing AndAlso data.Columns.Contains(dateTimeColumn) AndAlso data.Columns.Contains(valueColumn) Then
            For Each dr As DataRow In data.Rows
                ' Deleted rows are skipped, since reading their values throws.
                If dr.RowState = DataRowState.Deleted Then Continue For
                ' Text that is not numeric, such as "abc", is skipped before CDbl could throw on
                ' it.
                If IsDBNull(dr(dateTimeColumn)) OrElse IsDBNull(dr(valueColumn)) OrElse Not IsNumeric(dr(valueColumn)) Then Continue For
                Dim at As DateTime = CDate(dr(dateTimeColumn))
                ' Both frame bounds are inclusive.
                If at < startDateTime OrElse at > endDateTime Then Continue For
                _points.Add(New KeyValuePair(Of DateTime, Double)(at, CDbl(dr(valueColumn))))
            Next
        End If
        ' Rows may arrive in any order, and the line must run left to right in time.
        _points.Sort(Function(a, b) a.Key.CompareTo(b.Key))

        Me.Text = description & If(infant IsNot Nothing, "  -  " & infant.FullName, "")
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(700, 400)
        pnlGraph.Dock = DockStyle.Fill
        pnlGraph.BackColor = Color.White
        Me.Controls.Add(pnlGraph)
    End Sub

    ''' <summary>The points drawn, in time order.</summary>
    Public ReadOnly Property Points As List(Of KeyValuePair(Of DateTime, Double))
        Get
            ' The list itself is returned, so changes made through it also change what is drawn.
            Return _points
        End Get
    End Property

    Private Sub pnlGraph_Resize(sender As Object, e As EventArgs) Handles pnlGraph.Resize
        ' Scaling depends on the panel size, so the whole graph is redrawn.
        pnlGraph.Invalidate()
    End Sub

    Private Sub pnlGraph_Paint(sender As Object, e As PaintEventArgs) Handles pnlGraph.Paint
        Dim g As Graphics = e.Graphics
        ' The margins are 60 pixels left for value labels, 20 top, 20 right and 40 bottom. A
        ' 700x400 panel gives Rectangle(60, 20, 620, 340); Math.Max keeps each side at least 10.
        Dim area As New Rectangle(60, 20, Math.Max(10, pnlGraph.Width - 80), Math.Max(10, pnlGraph.Height - 60))
        g.DrawRectangle(Pens.Black, area)
        If _points.Count = 0 Then
            g.DrawString("No values to graph.", Me.Font, Brushes.Black, area.Left + 10, area.Top + 10)
            Exit Sub
        End If
        Dim minV As Double = _points.Min(Function(p) p.Value)
        Dim maxV As Double = _points.Max(Function(p) p.Value)
        ' A flat series has no range. All values of 5 give 4 to 6, so the line is drawn mid-height
        ' and there is no division by zero.
        If maxV = minV Then minV -= 1 : maxV += 1
        ' A frame whose start equals its end still spans 1 minute, which avoids division by zero.
        Dim spanT As Double = Math.Max(1, (_endDateTime - _startDateTime).TotalMinutes)
        ' For a 720-minute frame, a point 180 minutes in gets x = 60 + 620*180/720 = 215. With a
        ' range of 0 to 10, the value 7 gets y = 360 - 340*0.7 = 122, because screen y grows
        ' downward.
        Dim toPoint = Function(p As KeyValuePair(Of DateTime, Double)) New PointF(
            CSng(area.Left + area.Width * (p.Key - _startDateTime).TotalMinutes / spanT),
            CSng(area.Bottom - area.Height * (p.Value - minV) / (maxV - minV)))
        g.DrawString(maxV.ToString("0.##"), Me.Font, Brushes.Black, 4, area.Top - 6)
        g.DrawString(minV.ToString("0.##"), Me.Font, Brushes.Black, 4, area.Bottom - 6)
        g.DrawString(_startDateTime.ToString("g"), Me.Font, Brushes.Black, area.Left, area.Bottom + 6)
        Dim endText As String = _endDateTime.ToString("g")
        g.DrawString(endText, Me.Font, Brushes.Black, area.Right - g.MeasureString(endText, Me.Font).Width, area.Bottom + 6)
        ' The first segment has zero length, and each later segment joins a point to the one
        ' before it.
        Dim prev As PointF = toPoint(_points(0))
        For Each p In _points
            Dim pt As PointF = toPoint(p)
            g.DrawLine(Pens.Blue, prev, pt)
            g.FillEllipse(Brushes.Blue, pt.X - 3, pt.Y - 3, 6, 6)
            prev = pt
        Next
    End Sub
End Class

''' <summary>
''' frmSimpleGraph over one column of a clinical table for the infant: the rows are read from the
''' table, their date-time taken from the date column plus the time column (splitDateTimeCols,
''' as in the Nrs tables) or from the date column alone.
''' </summary>
Public Class frmGraph
    Inherits frmSimpleGraph

    Public Sub New(ByVal tableName As String, ByVal columnName As String, ByVal dateColumn As String, ByVal timeColumn As String, ByVal description As String,
                   ByVal infant As NNMInfant, ByVal startDateTime As DateTime, ByVal endDateTime As DateTime, ByVal splitDateTimeCols As Boolean)
        ' LoadData builds the GraphDateTime column that the base constructor reads as the
        ' date-time column.
        MyBase.New("GraphDateTime", columnName, description, infant, startDateTime, endDateTime,
                   LoadData(tableName, columnName, dateColumn, timeColumn, infant, startDateTime, endDateTime, splitDateTimeCols))
    End Sub

    Private Shared Function LoadData(ByVal tableName As String, ByVal columnName As String, ByVal dateColumn As String, ByVal timeColumn As String,
                                     ByVal infant As NNMInfant, ByVal startDateTime As DateTime, ByVal endDateTime As DateTime, ByVal splitDateTimeCols As Boolean) As DataTable
        ' The start is widened to midnight, so first-day rows whose time column puts them inside
        ' the frame are fetched; the base constructor then drops rows before startDateTime.
        Dim dt As DataTable = FlowsheetSQL.FillDt("SELECT * FROM [" & tableName & "] WHERE PatientID = @p0 AND " & dateColumn & " >= @p1 AND " & dateColumn & " <= @p2",
                                                  infant.PatientID, startDateTime.Date, endDateTime)
        ' Rows skipped below keep DBNull here, which the base constructor's IsDBNull check leaves
        ' out.
        dt.Columns.Add("GraphDateTime", GetType(DateTime))
        For Each dr As DataRow In dt.Rows
            ' Revised rows were replaced by a later revision.
            If dt.Columns.Contains("Revised") AndAlso GenericADO.DbBool(dr("Revised")) Then Continue For
            If IsDBNull(dr(dateColumn)) Then Continue For
            Dim at As DateTime = CDate(dr(dateColumn))
            ' The day comes from the date column and the time of day from the time column. A time
            ' column holding 14:30 on any date gives that day at 14:30; without a time, the date
            ' column value is used as it stands.
            If splitDateTimeCols AndAlso dt.Columns.Contains(timeColumn) AndAlso Not IsDBNull(dr(timeColumn)) Then
                at = at.Date + CDate(dr(timeColumn)).TimeOfDay
            End If
            dr("GraphDateTime") = at
        Next
        Return dt
    End Function
End Class
End Namespace
