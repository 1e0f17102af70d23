''' <summary>
''' Wraps a DDEML client conversation: Connect starts a DDEML instance and opens a conversation to
''' an application and topic pair, SendQuery sends an ASCII command string over it, and Disconnect
''' tears both down. The instance id and the conversation handle are the shared state, and both are
''' zero when not connected.
''' </summary>
Public Class DDEClient
    Private pidInst As Integer = 0
    Private hConv As IntPtr = IntPtr.Zero
    ' DDEML calls this delegate back for as long as the instance lives, so a field keeps it from
    ' being collected.
    Private callback As DDE.DdeCallback = AddressOf DDE.EmptyCallback

    Public ReadOnly Property IsConnected() As Boolean
        Get
            If pidInst = 0 Then Return False
            Return (hConv <> IntPtr.Zero)
        End Get
    End Property


    Public Function Connect(ByVal App As String, ByVal Topic As String) As Boolean
        If DDE.DdeInitialize(pidInst, callback, &H10, 0) <> 0 Then
            Return False
        End If

        Dim hszApp As IntPtr = DDE.DdeCreateStringHandle(pidInst, App, Nothing)
        Dim hszTopic As IntPtr = DDE.DdeCreateStringHandle(pidInst, Topic, Nothing)
        ' The string handles are needed only to open the conversation, so both are freed straight
        ' after DdeConnect, whether or not it succeeded.
        hConv = DDE.DdeConnect(pidInst, hszApp, hszTopic, IntPtr.Zero)
        DDE.DdeFreeStringHandle(pidInst, hszApp)
        DDE.DdeFreeStringHandle(pidInst, hszTopic)

        If hConv = IntPtr.Zero Then
            ' A failed connect still leaves an initialized instance, so Disconnect uninitializes
            ' it and resets pidInst, which keeps IsConnected False.
            Disconnect()
            Return False
        End If

        Return True
    End Function

    Public Sub Disconnect()
        If hConv <> IntPtr.Zero Then
            DDE.DdeDisconnect(hConv)
            hConv = IntPtr.Zero
        End If

        If Not (pidInst = 0) Then
            DDE.DdeUninitialize(pidInst)
            pidInst = 0
        End If
    End Sub

    Public Function SendQuery(ByVal Query As String, Optional ByVal timeout As Integer = -1, Optional ByRef Result As Integer = 0) As Boolean
        Dim hDDEData As IntPtr
        Dim c() As Byte

        If pidInst = 0 OrElse hConv = IntPtr.Zero Then
            Return False
        End If

        c = System.Text.Encoding.ASCII.GetBytes(Query)

        hDDEData = DDE.DdeCreateDataHandle(pidInst, c, c.Length, 0, IntPtr.Zero, 1, 0)

        If hDDEData = IntPtr.Zero Then
            Return False
        End If

        ' True only means the data handle was made; the outcome of the transaction comes back
        ' through Result, which PrintPDFFile checks.
        DDE.DdeClientTransaction(hDDEData, -1, hConv, IntPtr.Zero, 0, &H4050, timeout, Result)

        Return True
    End Function
End Class
