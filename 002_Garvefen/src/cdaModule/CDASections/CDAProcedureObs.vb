' Holds the values of one procedure observation as plain read/write properties, with no validation
' and no XML output of its own.
Imports Garvefen.CodingSystems


Namespace cdaModule.CDASections
Public Class CDAProcedureObs
    Private _procedureCode As String
    Private _procedureDescription As String
    Private _procedureDate As CDADateTime
    Private _procedureID As String
    Private _procedureCodeSystem As String
    Private _textReferenceID As String


    Public Property procedureCode() As String
        Get
            Return _procedureCode
        End Get
        Set(ByVal value As String)
            _procedureCode = value
        End Set
    End Property

    Public Property ProcedureCodeSystem() As String
        Get
            Return _procedureCodeSystem
        End Get
        Set(value As String)
            _procedureCodeSystem = value
        End Set
    End Property

    Public Property procedureDescription() As String
        Get
            Return _procedureDescription
        End Get
        Set(ByVal value As String)
            _procedureDescription = value
        End Set
    End Property
    Public Property ProcedureDate As CDADateTime
        Get
            Return _procedureDate
        End Get
        Set(ByVal value As CDADateTime)
            _procedureDate = value
        End Set
    End Property

    Public Property ProcedureID() As String
        Get
            Return _procedureID
        End Get
        Set(value As String)
            _procedureID = value
        End Set
    End Property
    Public Property TextReferenceID() As String
        Get
            Return _textReferenceID
        End Get
        Set(ByVal TextReferenceID As String)
            _textReferenceID = TextReferenceID
        End Set
    End Property
    ''' <summary>
    ''' The date starts as a fresh CDADateTime and the code and description as empty strings.
    ''' ProcedureID, ProcedureCodeSystem and TextReferenceID stay Nothing until set, so callers
    ''' should test those three for Nothing rather than for "".
    ''' </summary>
    Public Sub New()
        ProcedureDate = New CDADateTime
        procedureCode = ""
        procedureDescription = ""

    End Sub

End Class
End Namespace
