' Converts enum values to and from display text for property grids, using each member's
' DescriptionAttribute text or, when it has none, its name. The constructor builds a
' value-to-description list once per enum type. ConvertFrom searches that list, while ConvertTo
' works the description out directly. GetStandardValues supplies the drop-down values, which the
' grid then shows through ConvertTo.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Reflection

Namespace Flowsheet
Public Class EnumerationTypeConverter
    Inherits EnumConverter

    Private Class EnumMapper
        Public Sub New(ByVal enumValue As Object, ByVal description As String)
            Me.enumValue = enumValue
            Me.enumDescription = description
        End Sub
        Public Property enumValue() As Object
        Public Property enumDescription() As String
    End Class

    ''' <summary>
    ''' Holds one entry per value from Enum.GetValues, in that order, so when two members share a
    ''' description the earlier one wins in ConvertFrom.
    ''' </summary>
    Private Property _mappings() As List(Of EnumMapper)

    Public Sub New(ByVal enumType As Type)
        MyBase.New(enumType)

        _mappings = New List(Of EnumMapper)

        For Each value As Object In [Enum].GetValues(enumType)
            _mappings.Add(New EnumMapper(value, GetDescription(value)))
        Next
    End Sub

    Public Overloads Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object

        If destinationType Is GetType(System.String) Then
            If value IsNot Nothing Then
                If value.GetType.IsEnum Then
                    ' Only a non-null enum value headed for String gets its description; every
                    ' other case falls through to plain ToString.
                    Return GetDescription(value)
                End If
            End If
        End If

        Return value.ToString()

    End Function

    Public Overloads Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object

        Dim matchedMapping As EnumMapper

        If value.GetType() Is GetType(String) Then

            ' Matching ignores case, so the text 'copy all' maps to a member described as 'Copy
            ' All'. If nothing matches, the input text itself is returned instead of an enum
            ' value.
            matchedMapping = _mappings.FirstOrDefault(Function(mapping) String.Compare(mapping.enumDescription, CStr(value), True) = 0)
            If matchedMapping IsNot Nothing Then
                Return matchedMapping.enumValue
            End If
        End If

        Return value.ToString()

    End Function

    Public Overloads Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As TypeConverter.StandardValuesCollection

        Dim values As List(Of Object) = New List(Of Object)
        For Each baseValue As Object In MyBase.GetStandardValues(context)
            values.Add(baseValue)
        Next

        Dim col As New TypeConverter.StandardValuesCollection(values)
        Return col

    End Function

    Private Function GetDescription(ByVal enumValue As Object) As String

        ' EnumType is the enum the base converter was built with, and the member is looked up by
        ' its name.
        Dim field As FieldInfo = EnumType.GetField(enumValue.ToString())
        Dim raw As Object = field.GetCustomAttribute(GetType(System.ComponentModel.DescriptionAttribute), False)
        If (raw IsNot Nothing) Then
            Return DirectCast(raw, System.ComponentModel.DescriptionAttribute).Description
        Else
            Return [Enum].GetName(EnumType, enumValue)
        End If

    End Function

End Class
End Namespace
