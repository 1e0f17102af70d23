''' <summary>
''' Turns an enum type into list items pairing each member's integer value, as a string, with its
''' name, for example "2" with appNNM; GetValues and GetNames return members in matching order.
''' </summary>
Public NotInheritable Class isoFunctions
    Public Shared Function ConvertEnumToCollection(enumType As Type) As isoCollection(Of isoListItem)
        Dim enumValues As Array
        Dim enumNames() As String
        Dim cnt As Integer
        Dim cItems As New isoCollection(Of isoListItem)

        enumValues = System.Enum.GetValues(enumType)
        enumNames = System.Enum.GetNames(enumType)
        For Each enumValue In enumValues
            cItems.Add(New isoListItem(CInt(System.Enum.Parse(enumType, enumValue.ToString())).ToString, enumNames(cnt).ToString))
            cnt += 1
        Next

        Return cItems
    End Function
End Class
