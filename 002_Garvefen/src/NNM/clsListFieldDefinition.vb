' Holds one list column's DataColumn together with its editing and display settings: required,
' unique, date or time only, value and length limits, formatting, visibility, width, lock,
' caption, drop-down source and default. FieldName and FieldType are read from the column itself,
' and the constructor seeds Caption and MaxCharLen from it. The other settings just keep whatever
' callers store, and this class enforces none of them.
Namespace NNM
Public Class clsListFieldDefinition

#Region " Private Class Members "
    ''' <summary>
    ''' Set only by the constructor; FieldName and FieldType read through it, so it must not be
    ''' Nothing.
    ''' </summary>
    Private _dataColumn As DataColumn = Nothing
    Private _isRequired As Boolean = False
    Private _isUnique As Boolean = False
    Private _isDateOnly As Boolean = False
    Private _isTimeOnly As Boolean = False
    Private _showTimeSeconds As Boolean = False
    Private _showTimeAMPM As Boolean = False
    ''' <summary>
    ''' Untyped so that the limits can hold whatever type the column uses; nothing here checks them
    ''' against FieldType.
    ''' </summary>
    Private _minValue As Object = Nothing
    Private _maxValue As Object = Nothing
    Private _DecimalPlaces As Integer = 0
    Private _isVisible As Boolean = True
    Private _colWidth As Integer = 0
    Private _isLocked As Boolean = False
    Private _caption As String = ""
    ''' <summary>
    ''' Seeded from DataColumn.MaxLength, which is -1 for a column with no length limit.
    ''' </summary>
    Private _maxCharLen As Integer
    ''' <summary>
    ''' Starts at -1 rather than 0, unlike the other numeric settings.
    ''' </summary>
    Private _minCharLen As Integer = -1
    ''' <summary>
    ''' Rows offered for choice; the display and value members name columns of this view.
    ''' </summary>
    Private _DropDownSource As DataView
    Private _DropDownDisplayMember As String
    Private _DropDownValueMember As String
    Private _defaultValue As Object = Nothing
#End Region

#Region " Public Properties "
    Public ReadOnly Property DataColumn() As DataColumn
        Get
            Return _dataColumn
        End Get
    End Property
    Public ReadOnly Property FieldName() As String
        Get
            Return DataColumn.ColumnName
        End Get
    End Property
    Public ReadOnly Property FieldType() As System.Type
        Get
            Return DataColumn.DataType
        End Get
    End Property
    Public Property IsRequired() As Boolean
        Get
            Return _isRequired
        End Get
        Set(ByVal Value As Boolean)
            _isRequired = Value
        End Set
    End Property
    Public Property IsUnique() As Boolean
        Get
            Return _isUnique
        End Get
        Set(ByVal Value As Boolean)
            _isUnique = Value
        End Set
    End Property
    Public Property IsDateOnly() As Boolean
        Get
            Return _isDateOnly
        End Get
        Set(ByVal Value As Boolean)
            _isDateOnly = Value
        End Set
    End Property
    Public Property IsTimeOnly() As Boolean
        Get
            Return _isTimeOnly
        End Get
        Set(ByVal Value As Boolean)
            _isTimeOnly = Value
        End Set
    End Property
    Public Property ShowTimeSeconds() As Boolean
        Get
            Return _showTimeSeconds
        End Get
        Set(ByVal Value As Boolean)
            _showTimeSeconds = Value
        End Set
    End Property
    Public Property ShowTimeAMPM() As Boolean
        Get
            Return _showTimeAMPM
        End Get
        Set(ByVal Value As Boolean)
            _showTimeAMPM = Value
        End Set
    End Property
    Public Property MinValue() As Object
        Get
            Return _minValue
        End Get
        Set(ByVal Value As Object)
            _minValue = Value
        End Set
    End Property
    Public Property MaxValue() As Object
        Get
            Return _maxValue
        End Get
        Set(ByVal Value As Object)
            _maxValue = Value
        End Set
    End Property
    Public Property DecimalPlaces() As Integer
        Get
            Return _DecimalPlaces
        End Get
        Set(ByVal Value As Integer)
            _DecimalPlaces = Value
        End Set
    End Property
    Public Property IsVisible() As Boolean
        Get
            Return _isVisible
        End Get
        Set(ByVal Value As Boolean)
            _isVisible = Value
        End Set
    End Property
    Public Property ColumnWidth() As Integer
        Get
            Return _colWidth
        End Get
        Set(ByVal Value As Integer)
            _colWidth = Value
        End Set
    End Property
    Public Property IsLocked() As Boolean
        Get
            Return _isLocked
        End Get
        Set(ByVal Value As Boolean)
            _isLocked = Value
        End Set
    End Property
    Public Property Caption() As String
        Get
            Return _caption
        End Get
        Set(ByVal Value As String)
            _caption = Value
        End Set
    End Property
    Public Property MaxCharLen() As Integer
        Get
            Return _maxCharLen
        End Get
        Set(ByVal Value As Integer)
            _maxCharLen = Value
        End Set
    End Property
    Public Property MinCharLen() As Integer
        Get
            Return _minCharLen
        End Get
        Set(ByVal Value As Integer)
            _minCharLen = Value
        End Set
    End Property
    Public Property DropDownSource() As DataView
        Get
            Return _DropDownSource
        End Get
        Set(ByVal Value As DataView)
            _DropDownSource = Value
        End Set
    End Property
    Public Property DropDownDisplayMember() As String
        Get
            Return _DropDownDisplayMember
        End Get
        Set(ByVal Value As String)
            _DropDownDisplayMember = Value
        End Set
    End Property
    Public Property DropDownValueMember() As String
        Get
            Return _DropDownValueMember
        End Get
        Set(ByVal Value As String)
            _DropDownValueMember = Value
        End Set
    End Property
    Public Property DefaultValue() As Object
        Get
            Return _defaultValue
        End Get
        Set(ByVal Value As Object)
            _defaultValue = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Passing Nothing throws a NullReferenceException when the caption is read. Caption and
    ''' MaxCharLen copy the column's values at this point, so later changes to the column do not
    ''' update them.
    ''' </summary>
    Public Sub New(ByVal Column As DataColumn)
        MyBase.New()
        Me._dataColumn = Column
        Me._caption = Column.Caption
        Me._maxCharLen = Column.MaxLength
    End Sub

End Class
End Namespace
