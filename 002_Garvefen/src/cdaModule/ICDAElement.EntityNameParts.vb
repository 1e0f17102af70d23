Namespace cdaModule
    ''' <summary>
    ''' The name parts the documents set through Entity.Name (EntityName implements them).
    ''' </summary>
    Partial Public Interface IEntityName
        Property Prefix As String
        Property PrefixQualifier As CDAEnumerations.NamePartQualifier
        Property FirstName As String
        Property MiddleName As String
        Property LastName As String
        Property Suffix As String
        Property SuffixQualifier As CDAEnumerations.NamePartQualifier
    End Interface
End Namespace
