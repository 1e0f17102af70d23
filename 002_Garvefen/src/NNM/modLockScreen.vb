' Polls how long the whole system has gone without keyboard or mouse input on a background thread,
' and acts when configured thresholds are passed: it covers every monitor with a lock form, or
' calls NNMMisc.QuitNNM. Thresholds are read from configuration in minutes and cached as
' milliseconds on first use. StartLockoutScreenTimer begins the polling. ShowLockScreen blocks its
' caller while pumping messages, until CloseLockScreens sets the shared flag.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Threading

Namespace NNM
Public Module modLockScreen

    Private _loopActive As Boolean
    Private _loopThread As Thread

    <DllImport("user32.dll", EntryPoint:="GetLastInputInfo")>
    Private Function GetLastInputInfo(ByRef plii As LASTINPUTINFO) As Boolean
    End Function

    Structure LASTINPUTINFO
        <MarshalAs(UnmanagedType.U4)>
        Public cbSize As Integer
        <MarshalAs(UnmanagedType.U4)>
        Public dwTime As Integer
    End Structure

    ''' <summary>
    ''' -1 means not yet read. A configured 0 is cached as 0 and disables this check. For example, 5
    ''' minutes becomes 300000.
    ''' </summary>
    Private _securityTimeout As Integer = -1
    Public ReadOnly Property SecurityTimeoutTicks As Integer
        Get
            If _securityTimeout < 0 Then
                _securityTimeout = CInt(NNMConfig.DBValue("AutoLockoutMinutes")) * 60 * 1000
            End If
            Return _securityTimeout
        End Get
    End Property

    Private _autoLogout As Integer = -1
    Public ReadOnly Property AutoLogoutTicks As Integer
        Get
            If _autoLogout < 0 Then
                _autoLogout = CInt(NNMConfig.DBValue("AutoLogoutMinutes")) * 60 * 1000
            End If
            Return _autoLogout
        End Get
    End Property

    Private _remoteFileName As String
    Public ReadOnly Property RemoteLockoutScreenFileName As String
        Get
            Return Trim(NNMConfig.DBValue("LockoutScreenFileName"))
        End Get
    End Property

    Public ReadOnly Property LocalLockoutScreenFileName As String
        Get
            Dim res As String
            Try
                res = System.IO.Path.Combine(System.IO.Directory.GetCurrentDirectory, "lockedscreen.bmp")
            Catch
                res = ""
            End Try
            Return res
        End Get
    End Property

    Public Function GetLastInputTick() As UInt32

        Dim result As UInt32
        Dim lastInputInfo As LASTINPUTINFO = New LASTINPUTINFO

        lastInputInfo.cbSize = Marshal.SizeOf(lastInputInfo)
        lastInputInfo.dwTime = 0

        If GetLastInputInfo(lastInputInfo) Then
            ' Adds 2^31 to the signed tick so it fits an unsigned range; GetIdleTime shifts
            ' Environment.TickCount the same way, so both values share one scale. For example, a
            ' dwTime of -1 becomes 2147483647.
            result = CUInt(CLng(lastInputInfo.dwTime) - Int32.MinValue)
        Else
            Throw New Exception("GetLastInputInfo failed to return a value.")
        End If
        Return result

    End Function

    Public Function GetIdleTime(ByVal idleTick As UInt32) As UInt32

        Dim modTickCount As UInt32 = CUInt(CLng(Environment.TickCount) - Integer.MinValue)

        ' When the last-input tick is ahead of the current tick, the counter is treated as having
        ' wrapped past UInt32.MaxValue.
        If idleTick <= modTickCount Then
            Return modTickCount - idleTick
        Else
            Return CUInt(UInt32.MaxValue - idleTick + modTickCount)
        End If

    End Function


    Public Sub StartLockoutScreenTimer()
        ' Polling is skipped entirely when the host process is named vb6.
        If Process.GetCurrentProcess().ProcessName.ToLower <> "vb6" Then
            _loopActive = True
            _loopThread = New Thread(AddressOf TimerLoop_LockoutScreen)
            _loopThread.Name = "TimerLoop_LockoutScreen"
            ' A background thread does not keep the process alive at exit.
            _loopThread.IsBackground = True
            _loopThread.Start()
        End If
    End Sub

    Private Sub TimerLoop_LockoutScreen()

        Dim lastInputTick As UInt32

        Try
            Do While _loopActive

                ' The values are cached, so once both are non-positive the thread ends for good.
                If SecurityTimeoutTicks <= 0 And AutoLogoutTicks <= 0 Then
                    _loopActive = False
                    Exit Sub
                End If

                lastInputTick = GetLastInputTick()

                If SecurityTimeoutTicks > 0 Then
                    ' ShowLockScreen blocks this loop until the lock is closed, so the logout
                    ' check waits meanwhile.
                    If GetIdleTime(lastInputTick) >= SecurityTimeoutTicks Then
                        ShowLockScreen()
                    End If
                End If

                If AutoLogoutTicks > 0 Then
                    If GetIdleTime(lastInputTick) >= AutoLogoutTicks Then
                        NNMMisc.QuitNNM()
                    End If
                End If

                ' Checks roughly ten times per second.
                Thread.Sleep(100)
            Loop
        Catch ex As ThreadAbortException
        Catch ex As Exception
            ' Any other error is reported and ends the polling thread.
            modError.GenericErrorPrompt(ex, "", True, False)
        End Try

    End Sub

    Private _lockScreens As New List(Of frmLockscreen)
    Private _closeLockScreen As Boolean = False

    Public Sub ShowLockScreen()

        ' A second caller arriving while forms are shown waits on the same close flag instead of
        ' opening more forms.
        Static showingLockScreen As Boolean = False
        Dim l As frmLockscreen

        If showingLockScreen Then
            Do While Not _closeLockScreen
                Application.DoEvents()
                Thread.Sleep(10)
            Loop
            Exit Sub
        End If
        showingLockScreen = True

        For Each s As Screen In Screen.AllScreens
            l = New frmLockscreen
            _lockScreens.Add(l)
            l.Location = s.WorkingArea.Location
            l.StartPosition = FormStartPosition.Manual
            l.Show()
        Next

        ' Cleared before waiting so an earlier close request cannot end this lock at once.
        _closeLockScreen = False
        Do While Not _closeLockScreen
            Application.DoEvents()
            Thread.Sleep(10)
        Loop

        For Each l In _lockScreens
            l.Close()
            ' Pumps messages between Close and Dispose so each form's close handling runs first.
            Application.DoEvents()
            l.Dispose()
        Next
        _lockScreens.Clear()
        showingLockScreen = False

    End Sub

    Public Sub CloseLockScreens()
        ' Only sets the flag; the waiting loops in ShowLockScreen do the closing.
        _closeLockScreen = True
    End Sub

End Module
End Namespace
