' Holds one row of birth data: its display fields, the message control ID and received time that
' group it in the report, and table, field, validation and error details. Most properties read and
' write private fields that start as empty strings, with the two IDs at -1 and PassValidation
' False. Both constructors set these same defaults, and the second one also fills the row fields
' from its arguments.
Namespace HL7
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class BirthDatum
    ''' <summary>
    ''' Backing fields with their starting values: strings start empty and IDs start at -1.
    ''' </summary>
    Private _ScreenLabel As String = ""
    Private _Value As String = ""
    Private _Units As String = ""
    Private _Flags As String = ""
    Private _MessageControlID As String = ""
    Private _ReceivedDateTime As String = ""
    Private _BirthDataID As Integer = -1
    Private _TableName As String = ""
    Private _TableID As Integer = -1
    Private _FieldName As String = ""
    Private _FieldType As String = ""
    Private _PassValidation As Boolean = False
    Private _LogErrorEntry As String = ""
    Private _TransferError As String = ""

    Private _Reviewed As String = ""

    Public Property ScreenLabel() As String
        Get
            Return _ScreenLabel
        End Get
        Set(ByVal value As String)
            _ScreenLabel = value
        End Set
    End Property
    Public Property Flags() As String
        Get
            Return _Flags
        End Get
        Set(ByVal value As String)
            _Flags = value
        End Set
    End Property
    Public Property Units() As String
        Get
            Return _Units
        End Get
        Set(ByVal value As String)
            _Units = value
        End Set
    End Property
    ''' <summary>
    ''' ReferenceRange and ResultStatus are auto-implemented with no initialiser, so they stay
    ''' Nothing unless a caller or the second constructor sets them.
    ''' </summary>
    Public Property ReferenceRange() As String
    Public Property ResultStatus() As String
    Public Property Value() As String
        Get
            Return _Value
        End Get
        Set(ByVal value As String)
            _Value = value
        End Set
    End Property
    ''' <summary>
    ''' Comments is likewise Nothing until set. The report prints a Comments line only when it is
    ''' neither Nothing nor empty.
    ''' </summary>
    Public Property Comments() As String
    Public Property BirthDataID() As Integer
        Get
            Return _BirthDataID
        End Get
        Set(ByVal value As Integer)
            _BirthDataID = value
        End Set
    End Property
    Public Property TableName() As String
        Get
            Return _TableName
        End Get
        Set(ByVal value As String)
            _TableName = value
        End Set
    End Property
    Public Property FieldName() As String
        Get
            Return _FieldName
        End Get
        Set(ByVal value As String)
            _FieldName = value
        End Set
    End Property
    Public Property TableID() As Integer
        Get
            Return _TableID
        End Get
        Set(ByVal value As Integer)
            _TableID = value
        End Set
    End Property
    Public Property FieldType() As String
        Get
            Return _FieldType
        End Get
        Set(ByVal value As String)
            _FieldType = value
        End Set
    End Property
    Public Property PassValidation() As Boolean
        Get
            Return _PassValidation
        End Get
        Set(ByVal value As Boolean)
            _PassValidation = value
        End Set
    End Property
    Public Property LogErrorEntry() As String
        Get
            Return _LogErrorEntry
        End Get
        Set(ByVal value As String)
            _LogErrorEntry = value
        End Set
    End Property
    ''' <summary>
    ''' Together with ReceivedDateTime, this is the group key the collection uses for banners and
    ''' for deciding which pass prints the row.
    ''' </summary>
    Public Property MessageControlID() As String
        Get
            Return _MessageControlID
        End Get
        Set(ByVal value As String)
            _MessageControlID = value
        End Set
    End Property
    Public Property ReceivedDateTime() As String
        Get
            Return _ReceivedDateTime
        End Get
        Set(ByVal value As String)
            _ReceivedDateTime = value
        End Set
    End Property
    ''' <summary>
    ''' A non-empty Reviewed value makes the report add the Transfer Status column.
    ''' </summary>
    Public Property Reviewed() As String
        Get
            Return _Reviewed
        End Get
        Set(ByVal value As String)
            _Reviewed = value
        End Set
    End Property
    Public Property TransferError() As String
        Get
            Return _TransferError
        End Get
        Set(ByVal value As String)
            _TransferError = value
        End Set
    End Property

    ''' <summary>
    ''' Assigns the same defaults as the field initialisers. ReferenceRange, ResultStatus and
    ''' Comments are not assigned and remain Nothing.
    ''' </summary>
    Public Sub New()
        Me.ScreenLabel = ""
        Me.Value = ""
        Me.Units = ""
        Me.Flags = ""
        Me.MessageControlID = ""
        Me.ReceivedDateTime = ""
        Me.BirthDataID = -1
        Me.TableName = ""
        Me.TableID = -1
        Me.FieldName = ""
        Me.FieldType = ""
        Me.PassValidation = False
        Me.LogErrorEntry = ""
        Me.TransferError = ""
        Me.Reviewed = ""
    End Sub

    ''' <summary>
    ''' The parameter order is not grouped by meaning: flags comes third, while Units and
    ''' ReferenceRange come last, so positional callers must follow this exact order. The table,
    ''' field, validation and error properties are reset to their defaults, and Reviewed is empty
    ''' when omitted.
    ''' </summary>
    Public Sub New(ByVal ScreenLabel As String, ByVal Value As String, ByVal flags As String, ByVal MessageControlID As String, ByVal ReceivedDateTime As String, ByVal BirthDataID As Integer, ByVal Comments As String, ByVal ResultStatus As String, ByVal Units As String, ByVal ReferenceRange As String, Optional ByVal Reviewed As String = "")
        Me.ScreenLabel = ScreenLabel
        Me.Value = Value
        Me.Flags = flags
        Me.MessageControlID = MessageControlID
        Me.ReceivedDateTime = ReceivedDateTime
        Me.BirthDataID = BirthDataID
        Me.Comments = Comments
        Me.ResultStatus = ResultStatus
        Me.ReferenceRange = ReferenceRange
        Me.Units = Units
        Me.TableName = ""
        Me.TableID = -1
        Me.FieldName = ""
        Me.FieldType = ""
        Me.PassValidation = False
        Me.LogErrorEntry = ""
        Me.TransferError = ""
        Me.Reviewed = Reviewed
    End Sub


End Class
End Namespace
