' StringWriter that reports UTF-8 rather than UTF-16, so XML writers declare utf-8 output.
Imports System.IO
Imports System.Text

Namespace Dashboard.FHIR
Public Class FHIRStringWriter
    Inherits StringWriter
    Public Overrides ReadOnly Property Encoding As Encoding
        Get
            Return Encoding.UTF8
        End Get
    End Property
End Class
End Namespace
