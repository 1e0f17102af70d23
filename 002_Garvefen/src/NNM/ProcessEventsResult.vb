' Bundles an integer return value, an error text and a concurrency-error flag for COM callers.
Imports System.Runtime.InteropServices

Namespace NNM
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ProcessEventsResult
    Public Property ReturnValue As Integer
    Public Property Err As String
    Public Property ConcurrencyErr As Boolean
End Class
End Namespace
