' Relays log lines to remote listeners. BroadcastMessage hands each MessageArrived subscriber the
' message text, its type and the hospital ID, one subscriber at a time.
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
        ' Every subscribed listener gets the message. A listener whose handler throws is
        ' unsubscribed, and the remaining listeners still get the message.
        Dim handlers As MessageArrivedHandler = MessageArrivedEvent
        If handlers Is Nothing Then Return
        ' GetInvocationList returns a snapshot array, so RemoveHandler inside the loop does not
        ' disturb the iteration.
        For Each del As [Delegate] In handlers.GetInvocationList()
            Dim handler As MessageArrivedHandler = DirectCast(del, MessageArrivedHandler)
            Try
                handler.Invoke(msg, messageType, hospitalID)
            Catch ex As Exception
                RemoveHandler MessageArrived, handler
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Returning Nothing gives this remoting object an infinite lease, so it stays alive while no
    ''' client calls it.
    ''' </summary>
    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function
End Class
End Namespace
