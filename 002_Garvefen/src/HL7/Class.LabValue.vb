' Holds one lab result as ten strings, filled by the constructor or the property setters. Most
' getters return "-" instead of an empty value, so a printed table cell is never blank.
' MessageControlID and Comments return their raw value, so LabValuesCollection can test them for
' empty. LabValuesCollection reads these properties both to measure column widths and to print the
' rows.
Imports System.Runtime.InteropServices

Namespace HL7
''' <summary>
''' ComVisible(False) keeps this type out of COM, while LabValuesCollection is exposed through
''' ComClass.
''' </summary>
<ComVisible(False)> _
Public Class LabValue
    Private _labDescr As String
    Private _labValue As String
    Private _labUnits As String
    Private _flags As String
    Private _refRange As String
    Private _testingFacility As String
    Private _messageControlID As String
    Private _receivedDateTime As String
    Private _resultStatus As String
    Private _comments As String

    ''' <summary>
    ''' The parameter order puts resultStatus before testingFacility, which differs from the field
    ''' order. AddLabValue passes its arguments in this same order, so both signatures must be
    ''' changed together.
    ''' </summary>
    Public Sub New(ByVal labDescr As String, ByVal labValue As String, ByVal labUnits As String, ByVal flags As String, ByVal refRange As String, ByVal resultStatus As String, ByVal testingFacility As String, ByVal messageControlID As String, ByVal receivedDateTime As String, ByVal comments As String)
        _labDescr = labDescr
        _labValue = labValue
        _labUnits = labUnits
        _flags = flags
        _refRange = refRange
        _testingFacility = testingFacility
        _resultStatus = resultStatus
        _messageControlID = messageControlID
        _receivedDateTime = receivedDateTime
        _comments = comments
    End Sub

    Public Property LabDescription() As String
        Get
            ' VB string "=" treats Nothing as equal to "", so a field that was never set also
            ' yields "-".
            If Not _labDescr = "" Then
                Return _labDescr
            Else
                Return "-"
            End If
        End Get
        Set(ByVal Value As String)
            _labDescr = Value
        End Set
    End Property

    ''' <summary>
    ''' fn reads and writes _labValue, with the same "-" fallback. The collection measures it
    ''' against ValueMaxLength and prints it under the "Result" header.
    ''' </summary>
    Public Property fn() As String
        Get
            If Not _labValue = "" Then
                Return _labValue
            Else
                Return "-"
            End If
        End Get
        Set(ByVal Value As String)
            _labValue = Value
        End Set
    End Property

    Public Property LabUnits() As String
        Get
            If Not _labUnits = "" Then
                Return _labUnits
            Else
                Return "-"
            End If
        End Get
        Set(ByVal Value As String)
            _labUnits = Value
        End Set
    End Property

    Public Property Flags() As String
        Get
            If Not _flags = "" Then
                Return _flags
            Else
                Return "-"
            End If
        End Get
        Set(ByVal Value As String)
            _flags = Value
        End Set
    End Property

    Public Property ReferenceRange() As String
        Get
            If Not _refRange = "" Then
                Return _refRange
            Else
                Return "-"
            End If
        End Get
        Set(ByVal Value As String)
            _refRange = Value
        End Set
    End Property

    Public Property TestingFacility() As String
        Get
            If Not _testingFacility = "" Then
                Return _testingFacility
            Else
                Return "-"
            End If
        End Get
        Set(ByVal Value As String)
            _testingFacility = Value
        End Set
    End Property

    Public Property MessageControlID() As String
        Get
            ' There is no "-" fallback here, because LabValuesCollection.Add skips message-ID
            ' grouping when this is empty. Returning "-" would make every row look like it had an
            ' ID.
            Return _messageControlID
        End Get
        Set(ByVal Value As String)
            _messageControlID = Value
        End Set
    End Property

    Public Property ReceivedDateTime() As String
        Get
            ' Add copies this property, not the field, into its ID records. A missing time
            ' therefore prints in the banner as "RECEIVED: -".
            If Not _receivedDateTime = "" Then
                Return _receivedDateTime
            Else
                Return "-"
            End If
        End Get
        Set(ByVal Value As String)
            _receivedDateTime = Value
        End Set
    End Property

    Public Property ResultStatus() As String
        Get
            If Not _resultStatus = "" Then
                Return _resultStatus
            Else
                Return "-"
            End If
        End Get
        Set(ByVal Value As String)
            _resultStatus = Value
        End Set
    End Property

    Public Property Comments() As String
        Get
            ' There is no fallback here either. GenerateDetailSection adds a Comments line only
            ' when this is non-empty.
            Return _comments
        End Get
        Set(ByVal Value As String)
            _comments = Value
        End Set
    End Property
End Class
End Namespace
