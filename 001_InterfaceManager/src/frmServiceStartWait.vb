''' <summary>
''' Wait dialog that closes itself about three seconds after its timer first ticks.
''' </summary>
Public Class frmServiceStartWait

    Private Const TOTAL_TIME_IN_MS As Integer = 3000

    Private Sub tmrUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUpdate.Tick

        ' A Static local is set only on the first tick, so the 3000 ms are counted from there.
        Static ttxTimeStart As DateTime = Now

        If Now >= ttxTimeStart.AddMilliseconds(TOTAL_TIME_IN_MS) Then
            Me.Close()
        End If

    End Sub

    Private Sub frmServiceStartWait_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated, Me.Shown
        With Me.tmrUpdate
            .Interval = 100
            .Enabled = True
        End With
    End Sub
End Class
