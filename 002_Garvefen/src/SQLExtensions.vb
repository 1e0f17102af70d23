Namespace SQLExtensions
''' <summary>
''' The GenericADO SQL literals and NDDateTime parts, called on the value: Infant.OrgID.SQLStr gives
''' 'ORG1'. They live in their own namespace (a project import) so that unqualified SQLStr(...)
''' calls still reach the GenericADO overloads.
''' </summary>
Public Module modSQLExtensions

    <Runtime.CompilerServices.Extension()> _
    Public Function DbBool(ByVal value As String) As Boolean
        Return GenericADO.DbBool(value)
    End Function

    <Runtime.CompilerServices.Extension()> _
    Public Function SQLStr(ByVal value As String) As String
        Return GenericADO.SQLStr(value)
    End Function

    <Runtime.CompilerServices.Extension()> _
    Public Function SQLInt(ByVal value As Integer) As String
        Return GenericADO.SQLInt(value)
    End Function

    <Runtime.CompilerServices.Extension()> _
    Public Function SQLInt(ByVal value As Double) As String
        Return GenericADO.SQLInt(value)
    End Function

    ''' <summary>
    ''' A SQL Server date/time literal, also usable in a DataTable.Select expression.
    ''' </summary>
    <Runtime.CompilerServices.Extension()> _
    Public Function SQLDateTime(ByVal value As DateTime) As String
        Return GenericADO.SQLDateTime(value, True)
    End Function

    <Runtime.CompilerServices.Extension()> _
    Public Function DateOnly(ByVal value As DateTime) As DateTime
        Return NDDateTime.DateOnly(value)
    End Function

    <Runtime.CompilerServices.Extension()> _
    Public Function TimeOnly(ByVal value As DateTime) As DateTime
        Return NDDateTime.TimeOnly(value)
    End Function

End Module
End Namespace
