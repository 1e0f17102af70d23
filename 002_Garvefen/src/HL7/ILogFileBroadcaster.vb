Imports System.Runtime.InteropServices

Namespace HL7
#Disable Warning BC42301 ' XML comment block must be immediately preceded by a valid language element
''' <summary>
''' Delegate that will be called by other methods whenever a log message needs to be broadcast to Monitor GUI.  The MessageType dictates how messages show up on the GUI.
''' </summary>
''' <param name="msg"></param>
''' <param name="messageType"></param>
<ComVisible(False)>
Public Delegate Sub MessageArrivedHandler(msg As String, messageType As String, hospitalID As String)

''' <summary>
''' MessageArrived handlers receive the same msg, messageType and hospitalID passed to
''' BroadcastMessage. messageType is a plain string, so senders and the monitor must agree on its
''' values; the compiler checks nothing.
''' </summary>
<ComVisible(False)>
Public Interface ILogFileBroadcaster
    ''' <summary>
    ''' Broadcast will commit the message to the appropriate log file, and raise a MessageArrived event.
    ''' The MessageType dictates how messages show up on the GUI.
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="messageType"></param>
    Sub BroadcastMessage(msg As String, messageType As String, hospitalID As String)
    ''' <summary>
    ''' This event gets raised by the interface class when a message needs to be broadcast to Monitor 
    ''' and this method assumes the message has not already been stored to the appropriate log file
    ''' by the parent class.
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="messageType"></param>
    Event MessageArrived As MessageArrivedHandler
End Interface
#Enable Warning BC42301 ' XML comment block must be immediately preceded by a valid language element
End Namespace
