Option Strict On
Option Explicit On

Namespace NNM
''' <summary>
''' Form that generates the Meaningful Measures report based on user input.
''' </summary>
Public Class frmNNMMeasuresReport

#Region "Fields"

    ''' <summary>
    ''' The object that generates the report data.
    ''' </summary>
    Private _reportGenerator As MeasuresGenerator

#End Region

#Region "Properties"

    Private Property ReportGenerator() As MeasuresGenerator
        Get
            Return _reportGenerator
        End Get
        Set(ByVal value As MeasuresGenerator)
            _reportGenerator = value
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Creates the instance of the object.
    ''' </summary>
    Public Sub New()
        MyBase.New("MeasuresReport")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' Performs start up tasks.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub frmNNMMeasuresReport_Load(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) Handles MyBase.Load


        Try


            ' The default range runs from January 1 of the current year up to the current moment,
            ' which passes the future-date checks in btnGenerate_Click.
            Me.dtStartDate.Value = New Date(Now.Year, 1, 1)

            Me.dtEndDate.Value = Now

        Catch loadEx As Exception ' General exception

            Call GenericErrorPrompt(loadEx)

        End Try

    End Sub

    ''' <summary>
    ''' Generates the report.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnGenerate_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles btnGenerate.Click

        Try

            ' Get the user selected date values.
            Dim startDate As Date = CDate(IIf(Me.dtStartDate.ValueIsDbNull, Date.MinValue, Me.dtStartDate.Value))

            ' An empty picker becomes Date.MinValue, which equals Nothing for a Date, so the range
            ' checks below are skipped for an unset field and generation still runs.
            Dim endDate As Date = CDate(IIf(Me.dtEndDate.ValueIsDbNull, Date.MinValue, Me.dtEndDate.Value))

            ' Check that the start date is not in the future.
            If startDate <> Nothing AndAlso startDate > Now Then

                ' Each failed check returns before ReportGenerator is replaced, so any report
                ' already shown stays bound and printable.
                MsgBox("The Start Date can not be in the future.", _
                                      MsgBoxStyle.Information, _
                                      "Neonatal Notes Manager")

                Me.dtStartDate.Focus()

                Exit Sub

            End If

            ' Check that the end date is not in the future.
            If endDate <> Nothing AndAlso endDate > Now Then

                MsgBox("The End Date can not be in the future.", _
                                      MsgBoxStyle.Information, _
                                      "Neonatal Notes Manager")

                Me.dtEndDate.Focus()

                Exit Sub

            End If

            ' The order check applies only when both dates are set, so a one-sided range is
            ' accepted as entered.
            If startDate <> Nothing AndAlso _
               endDate <> Nothing AndAlso _
               startDate > endDate Then

                MsgBox("The Start Date can not later than the End Date.", _
                                      MsgBoxStyle.Information, _
                                      "Neonatal Notes Manager")

                Me.dtStartDate.Focus()

                Exit Sub

            End If

            ' Determine which stage buttons are checked to determine the stage to include in the report.
            Dim stageFlag As MeasuresReportStageFlag

            ' If neither button is checked, stageFlag keeps the enum's default value; rbStage1
            ' starts checked in the designer.
            If rbStage1.Checked Then
                stageFlag = MeasuresReportStageFlag.Stage1
            ElseIf rbStage2.Checked Then
                stageFlag = MeasuresReportStageFlag.Stage2
            End If

            ' Disable the button\control while the report is being generated.
            Me.btnGenerate.Enabled = False
            ' The buttons are disabled while MeasuresGenerator runs, so the report cannot be
            ' started twice or printed while it is being rebuilt.
            Me.btnPrint.Enabled = False
            Me.btnClose.Enabled = False
            Me.Cursor = Cursors.WaitCursor

            ' Create an instance of the object that controls the report.
            ReportGenerator = New MeasuresGenerator(startDate, _
                                                    endDate, _
                                                    stageFlag)

            ' Bind the grid to our prepared data view.
            grdReport.SetDataBinding(ReportGenerator.DvReport, _
                                                       "", True)

            ' Rows can only be sized after SetDataBinding has created them. The grid is set to one
            ' line per row, so longer text would be cut off without this.
            For Each r As C1.Win.C1TrueDBGrid.BaseGrid.ViewRow In grdReport.Splits(0).Rows

                r.AutoSize()

            Next

            ' Allow the user to print.
            Me.btnPrint.Enabled = True

            Me.btnGenerate.Enabled = True

            Me.btnClose.Enabled = True

            Me.Cursor = Cursors.Default

        Catch loadEx As Exception

            ' The wait cursor is reset before the error prompt appears, so it does not stay on
            ' screen while the message is shown.
            Me.Cursor = Cursors.Default

            Me.btnGenerate.Enabled = True

            Me.btnClose.Enabled = True

            Me.btnPrint.Enabled = ReportGenerator IsNot Nothing

            Call GenericErrorPrompt(loadEx)

        End Try

    End Sub

    ''' <summary>
    ''' Shows a print preview of the information in the grid.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnPrint_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles btnPrint.Click

        Try

            ' btnPrint starts disabled and is enabled only after a report is built, so
            ' ReportGenerator is set by the time this runs.
            ReportGenerator.ShowPrintPreview()

        Catch loadEx As Exception

            Call GenericErrorPrompt(loadEx)

        End Try

    End Sub

    ''' <summary>
    ''' Closes the form.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnClose_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles btnClose.Click

        ' Close the form.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Displays help information.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnHelp_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles btnHelp.Click

        ' Display help information.
        ShowNNMHelp(Me, "Meaningful_use_measures_report_screen.htm")

    End Sub

    ''' <summary>
    ''' Recalculates the percentage column every time a change is made to a measure number cell.
    ''' </summary>
    ''' <param name="sender">A <see cref="System.Object"/> that represents the control raising the event.</param>
    ''' <param name="e">A <see cref="C1.Win.C1TrueDBGrid.ColEventArgs"/> containing data related to the event.</param>
    Private Sub grdReport_AfterColEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles grdReport.AfterColEdit

        Try

            ' Get the changed value.
            Dim changedValue As String = ReportGenerator.DvReport(grdReport.Bookmark).Row(e.Column.DataColumn.DataField).ToString()

            ' This handler runs for every edited column, not just Num and Denom. A value that is
            ' not numeric is replaced with an empty string, and Percentage is left as it was.
            If changedValue.Length > 0 AndAlso _
                Not IsNumeric(changedValue) Then

                ReportGenerator.DvReport(grdReport.Bookmark).Row(e.Column.DataColumn.DataField) = ""

            Else

                ' Since we know the value is just a number or empty-string.
                Dim numValue As String = DbStr(ReportGenerator.DvReport(grdReport.Bookmark).Row("Num"))

                Dim denomValue As String = DbStr(ReportGenerator.DvReport(grdReport.Bookmark).Row("Denom"))

                ' Percentage is recalculated only when both Num and Denom have a value. If either
                ' is empty, the percentage is cleared rather than computed from a zero.
                If numValue.Length > 0 And denomValue.Length > 0 Then

                    ' Since the data is from the view we can be sure it will fit in the field.
                    ReportGenerator.DvReport(grdReport.Bookmark).Row("Percentage") = MeasuresGenerator.CalcPercentString(CUInt(numValue), CUInt(denomValue))

                Else

                    ReportGenerator.DvReport(grdReport.Bookmark).Row("Percentage") = ""

                End If

            End If


        Catch afterColEdit As Exception

            Call GenericErrorPrompt(afterColEdit)

        End Try

    End Sub

    ''' <summary>
    ''' Ensures that the text being entered into the num and denom columns is a positive
    ''' whole number.
    ''' </summary>
    ''' <param name="sender">A <see cref="System.Object"/> that represents the control raising the event.</param>
    ''' <param name="e">A <see cref="C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs"/> containing data related to the event.</param>
    Private Sub grdReport_BeforeColUpdate(ByVal sender As System.Object, _
                                          ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdReport.BeforeColUpdate

        Try

            ' Since this runs before every edited value is entered into the grid.
            If DbStr(e.Column.DataColumn.Value).Length > 0 Then

                Dim stringValue As String = e.Column.DataColumn.Value.ToString()

                Dim numValue As UInteger = 0

                ' Only unsigned whole numbers pass, so "-1", "2.5" and "4294967296" (one above
                ' UInteger.MaxValue) are rejected. This lets the CUInt calls in AfterColEdit
                ' convert without failing.
                If Not UInteger.TryParse(stringValue, numValue) Then

                    ' It is not a valid number.
                    MsgBox("Please enter a valid number or clear the cell to continue.", _
                           MsgBoxStyle.Information, _
                           "Error Message")

                    ' Dont allow the change.
                    e.Cancel = True

                End If

            End If


        Catch bfrUpdate As Exception

            Call GenericErrorPrompt(bfrUpdate)

        End Try

    End Sub

    ''' <summary>
    ''' Highlights all cells that have been manually entered.
    ''' </summary>
    ''' <param name="sender">A <see cref="System.Object"/> that represents the control raising the event.</param>
    ''' <param name="e">A <see cref="C1.Win.C1TrueDBGrid.FetchCellStyleEventArgs"/> containing data related to the event.</param>
    Private Sub grdReport_FetchCellStyle(ByVal sender As System.Object, _
                                                  ByVal e As C1.Win.C1TrueDBGrid.FetchCellStyleEventArgs) Handles grdReport.FetchCellStyle

        Try

            Dim columnName As String = ""

            ' Only Num and Denom have matching manual-flag columns. A style request for any other
            ' column throws, and the catch below turns that into an error prompt.
            Select Case e.Column.DataColumn.DataField.ToLower

                Case "num"

                    columnName = "NumManual"

                Case "denom"

                    columnName = "DenomManual"

                Case Else

                    Throw New ArgumentException(e.Column.DataColumn.DataField &
                                                " is not a valid datafield to fetch a cell style.")

            End Select
            ' Determine if the manual flag has been set to highlight the cell.
            If DbBool(ReportGenerator.DvReport.Table.Rows(e.Row).Item(columnName)) Then

                ' Aqua marks cells whose NumManual or DenomManual flag is set. Unflagged cells
                ' keep the grid's normal or alternating row style.
                e.CellStyle.BackColor = Color.Aqua

            End If


        Catch fetch As Exception

            Call GenericErrorPrompt(fetch)

        End Try

    End Sub

#End Region

End Class
End Namespace
