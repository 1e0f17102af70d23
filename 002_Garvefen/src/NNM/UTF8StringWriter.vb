Imports System.IO
Imports System.Text

Namespace NNM
''' <summary>
''' Class for writing Strings with an encoding value of UTF8
''' </summary>
Public Class UTF8StringWriter
    Inherits StringWriter


    ''' <summary>
    ''' StringWriter reports UTF-16 by default. This override changes only the reported encoding,
    ''' which writers such as XmlWriter use in their declaration.
    ''' </summary>
    Public Overrides ReadOnly Property Encoding As Encoding
        Get
            Return System.Text.Encoding.UTF8
        End Get
    End Property
End Class
End Namespace
