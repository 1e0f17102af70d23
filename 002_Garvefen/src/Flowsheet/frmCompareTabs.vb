' Shows a change report and a grid of differences in a dialog that the caller reads back through
' DialogResult. The constructor sets the report text and the differences table and adjusts the
' buttons for the chosen mode. The grid is bound to the table on Load. Row styling draws a
' dividing border wherever ObjectName changes between neighbouring rows. Closing through the
' buttons sets OK or Cancel.
Imports Garvefen.Flowsheet
Imports System.Linq

Namespace Flowsheet
Public Class frmCompareTabs
    Inherits Garvefen.NNM.frmNNMCfgBase

    Private _dtDifferences As DataTable
    Private _report As String

    ''' <summary>
    ''' Compare leaves one OK button with no Cancel; Promote keeps both the proceed and the cancel
    ''' button.
    ''' </summary>
    Public Enum CompareOrPromote
        Compare
        Promote
    End Enum

    Public Property dtDifferences() As DataTable
        Get
            Return _dtDifferences
        End Get
        Set(ByVal value As DataTable)
            _dtDifferences = value
        End Set
    End Property

    Public Property report() As String
        Get
            Return _report
        End Get
        Set(ByVal value As String)
            _report = value
        End Set
    End Property


    ''' <summary>
    ''' The report argument must not be Nothing, because its Trim call would raise an exception.
    ''' </summary>
    Public Sub New(ByVal report As String, ByVal differences As DataTable, ByVal work As CompareOrPromote)

        ' This call is required by the designer.
        InitializeComponent()

        Me.report = report
        Me.dtDifferences = differences

        ' The button is centred by taking half the form width minus half the button width; a
        ' 400-wide form and an 80-wide button give Left = 160.
        If work = CompareOrPromote.Compare Then
            cmdProceed.Text = "OK"
            cmdProceed.Left = CInt(Me.Width / 2) - CInt(cmdProceed.Width / 2)
            cmdCancel.Visible = False
        End If

        ' A report that is empty or only whitespace shows "(None)" instead.
        If report.Trim <> "" Then
            txtChangeReport.Text = report
        Else
            txtChangeReport.Text = "(None)"
        End If

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmCompareTabs_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Binding waits for Load, so a table assigned to dtDifferences after construction but
        ' before the form is shown is the one displayed.
        grdComments.SetDataBinding(dtDifferences, "", True)
    End Sub

    Private Sub grdComments_FetchRowStyle(sender As Object, e As C1.Win.C1TrueDBGrid.FetchRowStyleEventArgs) Handles grdComments.FetchRowStyle

        ' Row 0 has no row above it and is skipped. Any later row whose ObjectName differs from
        ' the previous row's gets only a 1-pixel dark red top border. This marks each run of
        ' consecutive rows that share an object name.
        If e.Row <> 0 Then
            If DbStr(DirectCast(grdComments.DataSource, DataTable).AsEnumerable()(e.Row)("ObjectName")) <> DbStr(DirectCast(grdComments.DataSource, DataTable).AsEnumerable()(e.Row - 1)("ObjectName")) Then
                e.CellStyle.Borders.BorderType = C1.Win.C1TrueDBGrid.BorderTypeEnum.Flat
                e.CellStyle.Borders.Color = Color.DarkRed
                e.CellStyle.Borders.Top = 1
                e.CellStyle.Borders.Left = 0
                e.CellStyle.Borders.Right = 0
                e.CellStyle.Borders.Bottom = 0
            End If
        End If

    End Sub


    Private Sub cmdProceed_Click(sender As Object, e As EventArgs) Handles cmdProceed.Click
        ' Callers read DialogResult: OK from the proceed button and Cancel from the cancel button.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Overrides Sub GiveXButtonErrorMessage()
        ' The message names only the buttons that are visible, so in Compare mode it mentions just
        ' OK.
        If cmdCancel.Visible Then
            modMsgBox.MsgBox("Please use the '" & cmdProceed.Text & "' or '" & cmdCancel.Text & "' button to leave this screen.", MsgBoxStyle.OkOnly, "Status Message")
        Else
            modMsgBox.MsgBox("Please use the '" & cmdProceed.Text & "' button to leave this screen.", MsgBoxStyle.OkOnly, "Status Message")
        End If

    End Sub
End Class
End Namespace
