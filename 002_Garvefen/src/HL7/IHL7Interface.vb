Option Strict On
Option Explicit On
Imports System.Runtime.InteropServices

Namespace HL7
#Disable Warning BC42301 ' XML comment block must be immediately preceded by a valid language element
''' <summary>
''' This is the main object interface for the TransmitterInterfaceLib class object
''' It holds the methods/properties that CAN BE CALLED from other applications.
''' </summary>
''' <remarks></remarks>
Public Interface IHL7Interface
	''' <summary>
	''' This property recieves or sets the unique identifier for a signle interface object
	''' </summary>
	''' <value>GUID</value>
	''' <returns></returns>
	''' <remarks></remarks>
	Property InterfaceGUID As Guid

    ''' <summary>
    ''' This method will gracefully shutdown all object threads and stop the interface object
    ''' </summary>
    ''' <remarks></remarks>
    Sub StopInterface()

    ''' <summary>
    ''' This property returns the (type-unique) logging ID for this interface - for example 'RECV' or 'XMIT-REG' or 'XMIT-CAN'.
    ''' Hence if you start multiple instances of a transmitters for different Message Types, they can log to seperate log files.
    ''' </summary>
    ReadOnly Property LoggingID As String
End Interface
#Enable Warning BC42301 ' XML comment block must be immediately preceded by a valid language element
End Namespace
