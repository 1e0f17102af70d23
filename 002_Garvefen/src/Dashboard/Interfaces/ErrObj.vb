' Carries error messages as a chain of ErrObj values, each of which can wrap an inner one, and
' wraps an ErrObj in EventArgs so that critical errors can be passed through events.
Namespace Dashboard.Interfaces

Public Class ErrObj
    Private _message As String = Nothing
    Private _innerErr As ErrObj = Nothing

    ''' <summary>
    ''' Overridable, so a subclass can supply its own message; the base returns the text given to
    ''' the constructor.
    ''' </summary>
    Overridable ReadOnly Property Message() As String
        Get
            Return _message
        End Get
    End Property

    ReadOnly Property InnerErr() As ErrObj
        Get
            Return _innerErr
        End Get
    End Property

    Public Sub New(ByVal Message As String)
        _message = Message
    End Sub

    Public Sub New(ByVal Message As String, ByVal InnerErr As ErrObj)
        _message = Message
        _innerErr = InnerErr
    End Sub

End Class

Public Class CriticalErrorEventArgs
    Inherits EventArgs

    Private _err As ErrObj

    ReadOnly Property Err() As ErrObj
        Get
            Return _err
        End Get
    End Property

    Public Sub New(ByVal Err As ErrObj)
        _err = Err
    End Sub

    ''' <summary>
    ''' Wraps the message in a new ErrObj that has no inner error.
    ''' </summary>
    Public Sub New(ByVal ErrMessage As String)
        _err = New ErrObj(ErrMessage)
    End Sub
End Class
End Namespace
