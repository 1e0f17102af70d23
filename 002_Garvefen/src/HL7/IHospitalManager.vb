Imports System.Runtime.InteropServices

Namespace HL7
#Disable Warning BC42301 ' XML comment block must be immediately preceded by a valid language element
'' Interface that exposes necessary methods for external consumption by another application.
'' External applications need to pass in HL7 specific info in order for the resulting complor HL7 Transaction 
'' interface to query the HL7 Mgr's ' hospital collection for a specific hospital Object.
<ComVisible(False)>
Public Interface IHospitalManager

    ''Receiving-related functions
    Function LoadNewHospital(hospitalID As String) As Boolean
    Function ReloadHospital(hospitalID As String) As Boolean
    Function IsHospitalInitialized(hospitalID As String) As Boolean
    ''' <summary>
    ''' Receiver calls are keyed by hospital ID alone, so each hospital has one receiver here.
    ''' Transmitter calls also need a Guid, so a hospital may run several.
    ''' </summary>
    Function StartReceiver(hospitalID As String) As Boolean
    Function StopTransmitter(hospitalID As String, TransmitterID As Guid) As Boolean
    Function StopReceiver(hospitalID As String) As Boolean
    Function StartTransmitter(hospitalID As String, transmitterID As Guid) As Boolean
    ''' <summary>
    ''' This works without a hospital ID, unlike the per-hospital calls around it.
    ''' </summary>
    Function SetupHospitals() As Boolean
    Function IsReceiverRunning(hospitalID As String) As Boolean
    Function ReloadTransmitter(hospitalID As String, transmitterID As Guid) As Boolean
    Function IsTransmitterRunning(hospitalID As String, transmitterID As Guid) As Boolean
    ''' <summary>
    ''' Status queries return String, so callers get display text, not a status enum.
    ''' </summary>
    Function GetReceiverStatus(hospitalID As String) As String
    Function GetReceiverActiveStatus(hospitalID As String) As String
    Function GetTransmitterStatus(hospitalID As String, transmitterID As Guid) As String
    Function GetReceiverMessagesString(hospitalId As String) As String
    Function GetTransmitterMessagesString(hospitalId As String, transmitterID As Guid) As String
    Function RemoveHospital(hospitalId As String) As Boolean

End Interface

#Enable Warning BC42301 ' XML comment block must be immediately preceded by a valid language element
End Namespace
