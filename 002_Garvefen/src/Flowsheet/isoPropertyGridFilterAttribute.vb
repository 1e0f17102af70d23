' Tags a property with the kinds of grid or column it applies to, so a property grid can filter
' properties by comparing tag lists through Match.
Imports System.Windows.Forms
Namespace Flowsheet
<System.AttributeUsage(System.AttributeTargets.Property, _
                       AllowMultiple:=True)> _
Public Class isoPropertyGridFilterAttribute
    Inherits System.Attribute

    Property AppliesTo As New System.Collections.Generic.List(Of ColumnAttributesForPropertyGrid)
    Public Overloads Overrides Function Match(ByVal obj As Object) As Boolean
        ' NoRestriction in the argument matches anything. Otherwise every tag in the argument must
        ' also be in this list, so {UserConfigurableColumn, NumericColumn} matches {NumericColumn}
        ' but not the reverse, and an empty argument list always matches.
        If CType(obj, isoPropertyGridFilterAttribute).AppliesTo.Contains(ColumnAttributesForPropertyGrid.NoRestriction) Then
            Return True
        End If
        Dim found As Boolean = True
        For Each cafpg As ColumnAttributesForPropertyGrid In CType(obj, isoPropertyGridFilterAttribute).AppliesTo
            If Not AppliesTo.Contains(cafpg) Then found = False
        Next
        Return found
    End Function

    Sub New(ByVal appliesToItems() As ColumnAttributesForPropertyGrid)
        MyBase.New()
        For Each item As ColumnAttributesForPropertyGrid In appliesToItems
            AppliesTo.Add(item)
        Next
    End Sub

    Sub New(ByVal appliesToItem As ColumnAttributesForPropertyGrid)
        MyBase.New()
        AppliesTo.Add(appliesToItem)
    End Sub

End Class
End Namespace
