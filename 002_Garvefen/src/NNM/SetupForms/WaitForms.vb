Imports System.Threading

Namespace NNM

''' <summary>
''' A progress window for long work on the caller's thread: UpdateProgress shows the step (and a bar when a total
''' is given) and lets the window paint; Cancel turns True once the Cancel button is pressed.
''' </summary>
Public Class frmNNMWait
    Inherits Form

    Friend ReadOnly lblStatus As New Label With {.Dock = DockStyle.Top, .Height = 40}
    Friend ReadOnly prgProgress As New ProgressBar With {.Dock = DockStyle.Top}
    Friend ReadOnly cmdCancel As New Button With {.Text = "Cancel", .Dock = DockStyle.Bottom}

    Public Property Cancel As Boolean

    Public Sub New(ByVal topMost As Boolean, ByVal title As String, ByVal showProgress As Boolean, ByVal allowCancel As Boolean, ByVal showBar As Boolean)
        Me.TopMost = topMost
        Text = title
        Size = New Size(420, 140)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ControlBox = False
        lblStatus.Visible = showProgress
        prgProgress.Visible = showBar
        cmdCancel.Visible = allowCancel
        Controls.AddRange(New Control() {prgProgress, lblStatus, cmdCancel})
        AddHandler cmdCancel.Click, Sub() Cancel = True
    End Sub

    Public Sub UpdateProgress(ByVal status As String)
        lblStatus.Text = status
        Application.DoEvents()
    End Sub

    Public Sub UpdateProgress(ByVal status As String, ByVal current As Integer, ByVal total As Integer)
        prgProgress.Maximum = Math.Max(total, 1)
        prgProgress.Value = Math.Max(0, Math.Min(current, prgProgress.Maximum))
        UpdateProgress(status & current & " of " & total)
    End Sub
End Class

''' <summary>
''' The wait message of the flowsheet upgrade: ShowThreadedDialog shows it on a thread of its own, so that it
''' keeps painting while the upgrade runs; CloseThreadedDialog closes it.
''' </summary>
Public Class frmFSUpgraderWaitScreen
    Inherits Form

    Private Shared _screen As frmFSUpgraderWaitScreen

    Private Sub New(ByVal message As String)
        Text = "Upgrading"
        Size = New Size(460, 180)
        StartPosition = FormStartPosition.CenterScreen
        ControlBox = False
        TopMost = True
        Controls.Add(New Label With {.Text = message, .Dock = DockStyle.Fill, .Padding = New Padding(10)})
        Controls.Add(New ProgressBar With {.Style = ProgressBarStyle.Marquee, .Dock = DockStyle.Bottom})
    End Sub

    Public Shared Sub ShowThreadedDialog(ByVal message As String)
        Dim ready As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                _screen = New frmFSUpgraderWaitScreen(message)
                                AddHandler _screen.Shown, Sub() ready.Set()
                                Application.Run(_screen)
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        ready.WaitOne()
    End Sub

    Public Shared Sub CloseThreadedDialog()
        Dim s As frmFSUpgraderWaitScreen = _screen
        _screen = Nothing
        If s IsNot Nothing AndAlso Not s.IsDisposed Then s.Invoke(Sub() s.Close())
    End Sub
End Class

End Namespace
