Namespace NNM
''' <summary>
''' The growth reference curve of one measure for the infant's gender, week by week, with the
''' infant's birth measure and its percentile band.
''' </summary>
Public Class frmGrowthChart
    Inherits frmNNMPtBase

    ''' <summary>
    ''' The chart type passed to the constructor is stored here and cannot change afterwards,
    ''' because the field is ReadOnly.
    ''' </summary>
    Private ReadOnly _chartType As GrowthChartEnum
    Friend WithEvents grdCurve As New DataGridView
    Friend WithEvents lblInfant As New Label
    Friend WithEvents cmdClose As New Button

    ''' <summary>
    ''' The constructor builds everything: the layout, the reference curve from GetReferenceCurve,
    ''' and the birth line in the label. Nothing is loaded later.
    ''' </summary>
    Public Sub New(ByVal Infant As NNMInfant, ByVal ChartType As GrowthChartEnum)
        MyBase.New(Infant, "frmGrowthChart")
        _chartType = ChartType

        Me.Text = ChartType.ToString & " Growth Chart - " & Infant.FullName
        Me.ClientSize = New Size(520, 480)
        lblInfant.Dock = DockStyle.Top
        lblInfant.Height = 40
        grdCurve.Dock = DockStyle.Fill
        grdCurve.ReadOnly = True
        grdCurve.AllowUserToAddRows = False
        cmdClose.Text = "Close"
        cmdClose.Dock = DockStyle.Bottom
        ' Pressing Esc clicks the Close button, whose handler closes the form.
        Me.CancelButton = cmdClose
        ' The Fill grid is added first because WinForms docks controls from the last added back to
        ' the first, so the button and label take their edges before the grid fills what remains.
        Me.Controls.Add(grdCurve)
        Me.Controls.Add(lblInfant)
        Me.Controls.Add(cmdClose)

        Dim dtRefCurve As DataTable = Nothing
        Dim strNeed As String = ""
        ' On success, dtRefCurve holds the curve for the infant's gender. On failure, strNeed
        ' names what must be set up and appears in the label.
        If GetReferenceCurve(ChartType, Infant.GenderCodeID, dtRefCurve, strNeed) Then
            grdCurve.DataSource = dtRefCurve
            Dim birthValue As Double? = Nothing
            Select Case ChartType
                Case GrowthChartEnum.HeadCirc
                    birthValue = Infant.HeadCirc
                Case GrowthChartEnum.Length
                    birthValue = Infant.Length
                Case Else
                    birthValue = Infant.BirthWeight
            End Select
            ' Both the measure and the birth date are needed. For a birth length of 48.5, the
            ' label reads "At birth: 48.5", two spaces, then whatever GrowthPercentile returns.
            If birthValue.HasValue AndAlso Infant.BirthDate.HasValue Then
                lblInfant.Text = "At birth: " & birthValue.Value & "  " & _
                    GrowthPercentile(Infant, CDec(birthValue.Value), Infant.BirthDate.Value, ChartType)
            End If
        Else
            lblInfant.Text = "No growth chart data is set up in " & strNeed & "."
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
End Namespace
