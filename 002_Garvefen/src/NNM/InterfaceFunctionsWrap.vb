' Exposes a COM-visible class, with an AutoDual class interface, that holds an infant ID and an
' admission ID and hands both to modADTInterface.TransferADT together with an ADT data ID. Callers
' must set InfantID and AdmitID before calling TransferADT, because the method reads them at call
' time.
Namespace NNM
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class InterfaceFunctionsWrap
#Region " Publicly Available Properties "
    Private _InfantID As Integer
    Private _AdmitID As Integer

    Public Property InfantID() As Integer
        Get
            Return _InfantID
        End Get
        Set(ByVal value As Integer)
            _InfantID = value
        End Set
    End Property

    Public Property AdmitID() As Integer
        Get
            Return _AdmitID
        End Get
        Set(ByVal value As Integer)
            _AdmitID = value
        End Set
    End Property
#End Region

#Region " Feel like this is a dumb hack.  AutoDual doesn't seem to work the way they say it should. "
    Public Function TransferADT(ByVal ADTDataID As Integer) As Boolean
        Try
            Return Garvefen.NNM.modADTInterface.TransferADT(ADTDataID, InfantID, AdmitID)
        Catch ex As Exception
            ' Any exception is passed to modError.GenericErrorPrompt with the failing ADTDataID in
            ' the message and then reported as False, the same result as a transfer that simply
            ' returns False.
            modError.GenericErrorPrompt(ex, "Transferring ADTDataID " & ADTDataID)
            Return False
        End Try
    End Function
#End Region

End Class
End Namespace
