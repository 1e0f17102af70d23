Option Strict On
Option Explicit On
Imports System.Runtime.Remoting

Namespace HL7
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class LogFileBroadcaster
    Inherits MarshalByRefObject
    Implements ILogFileBroadcaster

    Public Event MessageArrived As MessageArrivedHandler Implements ILogFileBroadcaster.MessageArrived

    Public Sub BroadcastMessage(ByVal msg As String, ByVal messageType As String, ByVal hospitalID As String) Implements ILogFileBroadcaster.BroadcastMessage
        ' Every subscribed listener gets the message. An exception from a handler propagates back
        ' to the caller.
        RaiseEvent MessageArrived(msg, messageType, hospitalID)
    End Sub

    ''' <summary>
    ''' Nothing means an unlimited lease, so the remoting singleton is not collected while idle.
    ''' </summary>
    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function
End Class
End Namespace
