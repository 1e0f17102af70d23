''' <summary>
''' Every accessor takes the field name as its index.
''' </summary>
Public Interface IIsoDataObject
    '    ' property name may NOT be same as any property on implementing class
    Property [Field](ByVal FieldName As String) As Object

    '    ' property name may NOT be same as any property on implementing class
    Property [FieldStr](ByVal FieldName As String) As String

    '    ' property name may NOT be same as any property on implementing class
    Property [FieldBool](ByVal FieldName As String) As Boolean

    '    ' property name may NOT be same as any property on implementing class
    ReadOnly Property [FieldIsNull](ByVal FieldName As String) As Boolean

    ''' <summary>
    ''' Date, Double and Integer accessors cannot carry null; check FieldIsNull before reading them.
    ''' </summary>
    Property [FieldDate](ByVal FieldName As String) As Date

    ReadOnly Property [FieldMaxLen](ByVal FieldName As String) As Integer

    Property [FieldDouble](ByVal FieldName As String) As Double

    Property [FieldInt](ByVal FieldName As String) As Integer

    ReadOnly Property TableName As String

    ReadOnly Property IsNewAndUncommited As Boolean

    ReadOnly Property FieldExists(ByVal FieldName As String) As Boolean

End Interface
