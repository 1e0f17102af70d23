' Drives a form that prints the notes log for one infant over a chosen date range. Loading the
' form may refuse certain organisations; otherwise both date pickers are set to the server's
' current date. The two LostFocus handlers keep the start date no later than the end date. Print
' builds a batch note report for the current patient across those days and shows it in preview,
' ordered by note date and then daily ID.
Namespace NNM
Public Class frmPatientNoteReport

    Public Sub New(ByVal Infant As NNMInfant)
        MyBase.New(Infant, "rptPatientNotes")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        NNMMisc.ShowNNMHelp(Me, "Notes_Log_Screen.htm")
    End Sub

    Private Sub frmPatientNoteReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' For the listed org IDs the form shows a message and closes before the dates are set, so
        ' no report can be run.
        Select Case NNMGlobals.CurrentUser.OrgID
            Case "EDW", "LGR", "HIN", "BOL", "GSH"
                modMsgBox.MsgBox("This feature is not available for org id " & NNMGlobals.CurrentUser.OrgID, MsgBoxStyle.OkOnly, "Error Message")
                Me.Close()
                Exit Sub
        End Select

        Dim dteToday As DateTime
        ' Both pickers take the database server's date, not the local clock, so the default range
        ' is a single day.
        dteToday = ICLADO.SQLServerDateTime

        dtStartDate.Value = dteToday
        dtEndDate.Value = dteToday

    End Sub

    Private Sub dtStartDate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtStartDate.LostFocus
        ' If start is later than end, for example start day 10 and end day 5, the start is pulled
        ' back to day 5 and the user is returned to it.
        If dtStartDate.ValueAsDateTime() > dtEndDate.ValueAsDateTime() Then
            modMsgBox.MsgBox("The Start Date can not be greater than the End Date in the range.", MsgBoxStyle.OkOnly, "Error")
            dtStartDate.Value = dtEndDate.Value
            dtStartDate.Select()
        End If

    End Sub
    ''' <summary>
    ''' This mirrors the start-date check, but here the end date is moved up to the start date, so
    ''' whichever picker was just left is the one corrected.
    ''' </summary>
    Private Sub dtEndDate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtEndDate.LostFocus
        If dtStartDate.ValueAsDateTime() > dtEndDate.ValueAsDateTime() Then
            modMsgBox.MsgBox("The Start Date can not be greater than the End Date in the range.", MsgBoxStyle.OkOnly, "Error")
            dtEndDate.Value = dtStartDate.Value
            dtEndDate.Select()
        End If
    End Sub
    Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrint.Click

        Dim BatchNoteReportClass As NNM.clsBatchNoteReports

        Cursor = Cursors.WaitCursor

        BatchNoteReportClass = New NNM.clsBatchNoteReports(NNM.clsBatchNoteReports.BatchTypeEnum.CurPatientMultiDays, NNM.modFNMisc.BatchNoteReportOutputEnum.Preview)
        BatchNoteReportClass.Infant = Infant
        BatchNoteReportClass.BatchEndDate = dtEndDate.ValueAsDateTime()
        BatchNoteReportClass.BatchStartDate = dtStartDate.ValueAsDateTime()
        BatchNoteReportClass.CreateAsNotesLog = True
        BatchNoteReportClass.OrderBy = "PatientNotes.notedate, PatientNotes.DailyID"

        ' On failure, a user cancellation takes priority over an error. The error message appears
        ' only when ErrorFound is set and SkipErrorMessage is not. A failure with neither flag set
        ' shows nothing.
        If BatchNoteReportClass.CreateNoteReport() = False Then
            If BatchNoteReportClass.CancelRequested = True Then
                modMsgBox.MsgBox("The user has canceled the note generation batch.", MsgBoxStyle.OkOnly, "Neonatal Notes Manager")
            Else
                If BatchNoteReportClass.ErrorFound AndAlso BatchNoteReportClass.SkipErrorMessage = False Then
                    modMsgBox.MsgBox("There was an error during the batch process. This should not have happened.  Please contact Garvefen for support.", MsgBoxStyle.OkOnly, "Error Message")
                End If
            End If
        End If

        Cursor = Cursors.Default

    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Close()
    End Sub
End Class
End Namespace
