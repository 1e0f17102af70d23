' Works through infants whose O2 max value analysis is not done yet, in batches. For each batch it
' recalculates the O2 max values of every therapy run and then flags those infants as done.
' DoAnalysis counts the pending infants and sizes the progress bar. DoWork loops on the UI thread
' and pumps messages so that Cancel can clear the shared running flag.
Namespace NNM
Public Class frmO2RunAnalysis

    ''' <summary>
    ''' Batch size, meaning how many pending infants each pass takes. It is overwritten by the first
    ''' number in txtInterval.
    ''' </summary>
    Dim NumPatientsPerRun As Integer = 10
    ''' <summary>
    ''' Seconds to pause between passes. The wait loop sleeps RunFrequency + 1 times, so 15 gives
    ''' about 16 seconds.
    ''' </summary>
    Dim RunFrequency As Integer = 15
    Dim running As Boolean = False
    Dim numInfantsToCheck As Integer

    Private Sub frmO2RunAnalysis_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DoAnalysis()
        lblProgress.Text = "Patients remaining to analyze " & numInfantsToCheck
    End Sub

    Private Sub DoAnalysis()
        Dim sql As String = ""
        ' An infant counts as pending when its flag is false or has never been set (NULL).
        sql = "SELECT COUNT(*) FROM Infants WHERE O2MaxValueAnalysisDone = " & SQLBool(False, True) & " OR O2MaxValueAnalysisDone IS NULL"
        numInfantsToCheck = DbInt(ICLADO.ExecScalar(sql, Nothing, False))
        pbNumPatients.Maximum = numInfantsToCheck
        If numInfantsToCheck = 0 Then
            cmdStart.Enabled = False
        End If
    End Sub

    Private Function SetupVariables() As Boolean
        If Not txtInterval.Text.Contains(",") Then
            MsgBox("Invalid Interval", , "Invalid Interval")
            Return False
        End If
        ' Expects "batch,seconds". For example, "10,15" gives 10 infants per pass and a 15-second
        ' pause. Text without exactly one comma, or with a non-numeric part, is rejected.
        Dim tmp As String() = txtInterval.Text.Split(",")
        If tmp.Count <> 2 Then
            MsgBox("Invalid Interval", , "Invalid Interval")
            Return False
        End If
        If Not IsNumeric(tmp(0)) Then
            MsgBox("Invalid Interval", , "Invalid Interval")
            Return False
        End If
        If Not IsNumeric(tmp(1)) Then
            MsgBox("Invalid Interval", , "Invalid Interval")
            Return False
        End If
        NumPatientsPerRun = tmp(0)
        RunFrequency = tmp(1)
        Return True
    End Function

    Private Sub cmdStart_Click(sender As Object, e As EventArgs) Handles cmdStart.Click
        ' Recounts first so that no run starts when nothing is left.
        DoAnalysis()
       
        If numInfantsToCheck = 0 Then
            Exit Sub
        End If
        If SetupVariables() = False Then
            Exit Sub
        End If

        running = True
        cmdStart.Enabled = False
        cmdCancel.Text = "Cancel"
        cmdCancel.Enabled = True

        DoWork()

        DoAnalysis()

    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        If running = False Then
            Me.Close()
        End If
        running = False
        cmdStart.Enabled = True
        cmdCancel.Text = "Close"
        pbNumPatients.Value = 0
        DoAnalysis()
    End Sub


    Private Sub DoWork()
        ' PATIENTIDS is replaced with the comma-separated IDs of the current batch, and runs are
        ' limited to the current user's organisation.
        Dim selSql As String = "SELECT InfantO2TherapyRunID, PatientID FROM InfantO2TherapyRuns WHERE OrgID = " & SQLStr(NNMGlobals.CurrentUser.OrgID) & " AND PatientID IN (PATIENTIDS)"
        Dim selSqlTemplate As String = "SELECT TOP " & NumPatientsPerRun & " PatientID FROM Infants WHERE O2MaxValueAnalysisDone = " & SQLBool(False, True) & " OR O2MaxValueAnalysisDone IS NULL"
        Dim interop As New Garvefen.NNM.NNMInterop
        While running
            Dim dt As DataTable = Nothing
            ICLADO.CreateAndFillDt(selSqlTemplate, dt, Nothing)
            ' With no pending infants left, the Cancel handler stops the run and resets the form.
            If dt.Rows.Count = 0 Then
                cmdCancel.PerformClick()
                Exit Sub
            End If
            Dim patIDs As String = ""
            For Each dr As DataRow In dt.Rows
                If patIDs = "" Then
                    patIDs = DbStr(dr(0))
                Else
                    patIDs = patIDs & "," & DbStr(dr(0))
                End If
            Next
            Dim dtPats As DataTable = Nothing
            ICLADO.CreateAndFillDt(selSql.Replace("PATIENTIDS", patIDs), dtPats, Nothing)
            For Each drPat As DataRow In dtPats.Rows
                ' The batch's runs are recalculated before the batch is flagged done below.
                interop.Update_O2_Max_Values(DbInt(drPat("InfantO2TherapyRunID")))
            Next
            ' Flags every infant in the batch, including those that have no therapy runs.
            ICLADO.ExecNonQuery("UPDATE Infants SET O2MaxValueAnalysisDone = " & SQLBool(True, True) & " WHERE PatientID IN (" & patIDs & ")", "")
            pbNumPatients.Value += dt.Rows.Count
            numInfantsToCheck -= dt.Rows.Count
            lblProgress.Text = "Patients remaining to analyze: " & numInfantsToCheck
            ' Lets the form repaint and handle clicks, because this loop blocks the UI thread.
            Application.DoEvents()
            Dim cntr As Integer = RunFrequency
            ' Counts down from RunFrequency to 0 inclusive. The flag is checked after each second,
            ' so Cancel takes effect within about a second.
            While cntr >= 0
                Threading.Thread.Sleep(1000)
                If running = False Then
                    Exit Sub
                End If
                Application.DoEvents()
                cntr -= 1
            End While
        End While
    End Sub


End Class


End Namespace
