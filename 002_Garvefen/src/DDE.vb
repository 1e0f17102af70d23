Imports System.Runtime.InteropServices

''' <summary>
''' The DDEML declarations (user32) that DDEClient calls. DDE exists on Windows only.
''' </summary>
Friend Module DDE

    ''' <summary>
    ''' Matches the DDEML callback signature. A delegate passed to DdeInitialize must stay
    ''' referenced for the life of the instance, or the collector may free it while Windows still
    ''' calls it.
    ''' </summary>
    Public Delegate Function DdeCallback(ByVal uType As Integer, ByVal uFmt As Integer, ByVal hConv As IntPtr, ByVal hsz1 As IntPtr, ByVal hsz2 As IntPtr, ByVal hData As IntPtr, ByVal dwData1 As IntPtr, ByVal dwData2 As IntPtr) As IntPtr

    ''' <summary>
    ''' A client that takes no notifications answers every callback with no data.
    ''' </summary>
    Public Function EmptyCallback(ByVal uType As Integer, ByVal uFmt As Integer, ByVal hConv As IntPtr, ByVal hsz1 As IntPtr, ByVal hsz2 As IntPtr, ByVal hData As IntPtr, ByVal dwData1 As IntPtr, ByVal dwData2 As IntPtr) As IntPtr
        ' Returning zero tells DDEML that the callback produced no data handle.
        Return IntPtr.Zero
    End Function

    ''' <summary>
    ''' CharSet.Ansi binds DdeInitializeA, so the instance uses ANSI strings. pidInst should be zero
    ''' on entry and receives the instance id. A zero return means success.
    ''' </summary>
    <DllImport("user32.dll", CharSet:=CharSet.Ansi)>
    Public Function DdeInitialize(ByRef pidInst As Integer, ByVal pfnCallback As DdeCallback, ByVal afCmd As Integer, ByVal ulRes As Integer) As Integer
    End Function

    ''' <summary>
    ''' The handle must later be passed to DdeFreeStringHandle with the same instance id.
    ''' </summary>
    <DllImport("user32.dll", CharSet:=CharSet.Ansi)>
    Public Function DdeCreateStringHandle(ByVal idInst As Integer, ByVal psz As String, ByVal iCodePage As Integer) As IntPtr
    End Function

    <DllImport("user32.dll")>
    Public Function DdeFreeStringHandle(ByVal idInst As Integer, ByVal hsz As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' A zero pCC asks for the default conversation context. A zero result means no server
    ''' answered.
    ''' </summary>
    <DllImport("user32.dll")>
    Public Function DdeConnect(ByVal idInst As Integer, ByVal hszService As IntPtr, ByVal hszTopic As IntPtr, ByVal pCC As IntPtr) As IntPtr
    End Function

    <DllImport("user32.dll")>
    Public Function DdeDisconnect(ByVal hConv As IntPtr) As Boolean
    End Function

    <DllImport("user32.dll")>
    Public Function DdeUninitialize(ByVal idInst As Integer) As Boolean
    End Function

    <DllImport("user32.dll")>
    Public Function DdeCreateDataHandle(ByVal idInst As Integer, ByVal pSrc As Byte(), ByVal cb As Integer, ByVal cbOff As Integer, ByVal hszItem As IntPtr, ByVal wFmt As Integer, ByVal afCmd As Integer) As IntPtr
    End Function

    ''' <summary>
    ''' When cbData is -1, pData is a handle from DdeCreateDataHandle. A zero return means the
    ''' transaction failed.
    ''' </summary>
    <DllImport("user32.dll")>
    Public Function DdeClientTransaction(ByVal pData As IntPtr, ByVal cbData As Integer, ByVal hConv As IntPtr, ByVal hszItem As IntPtr, ByVal wFmt As Integer, ByVal wType As Integer, ByVal dwTimeout As Integer, ByRef pdwResult As Integer) As IntPtr
    End Function

End Module
