' States numbered explicitly 0 to 2: not sendable, pending and sent.
Namespace NNM
Public Enum MDMInterfaceStateEnum
    misNotSendable = 0
    misPending = 1
    misSent = 2
End Enum
End Namespace
