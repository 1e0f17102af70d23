Namespace NNM
''' <summary>
''' The column types the flowsheet XML export reads from a grid column definition's Type; the
''' values are those of modFlowsheetEnums.GridColumnType, with the decimal number type in the
''' slot that enumeration leaves free.
''' </summary>
Public Enum ColumnDataTypes
    FreeTextAlphaNumeric = GridColumnType.Text
    DECIMALNumber = 1
    NumericNumber = GridColumnType.Number
    SpecialColumn = GridColumnType.Special
    FormattedTime = GridColumnType.Time
    FormattedDate = GridColumnType.Date
    CHECKBOX = GridColumnType.Boolean
    DateTime = 11
End Enum
End Namespace
