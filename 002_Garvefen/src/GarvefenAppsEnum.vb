' Numbers the applications a module can run as; the Guid attribute fixes its COM identity.
Imports System.Runtime.InteropServices

<Guid("CB6E79FD-1653-46ee-9FF8-0450B6071FE9")> Public Enum GarvefenAppsEnum
    appNULL = 0
	appNeodata = 1
	appNNM = 2
	appHL7Interface = 3
    appANY = 4
    appDistributedReporting = 5
End Enum
