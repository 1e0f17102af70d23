Namespace NeoData
Public Module NDInterop

    ''' <summary>
    ''' Backing store for NdCn; it also keeps the last connection the delegate returned, so clearing
    ''' GetCnFromNeoDataProcess leaves that connection in place.
    ''' </summary>
    Dim _NdCn As IDbConnection = Nothing
    Friend Property NdCn() As IDbConnection
        Get
            ' Once GetCnFromNeoDataProcess is set, every read returns its result and the setter is
            ' ignored.
            If GetCnFromNeoDataProcess IsNot Nothing Then _NdCn = GetCnFromNeoDataProcess.Invoke
            Return _NdCn
        End Get
        Set(value As IDbConnection)
            If GetCnFromNeoDataProcess Is Nothing Then _NdCn = value
        End Set
    End Property

    Public NdLogErrMsg As NdLogErrMsgDelegate = Nothing
    Public Delegate Sub NdLogErrMsgDelegate(ByVal Msg As String)
    ''' <summary>
    ''' NdCn calls this on each read, so it runs once per property access rather than once overall.
    ''' </summary>
    Public GetCnFromNeoDataProcess As GetCnNdDelegate = Nothing
    Public Delegate Function GetCnNdDelegate() As IDbConnection
    Public NDMachineName As String = ""

End Module
End Namespace
