' Enumerations and constants for flowsheet grids, with helpers that turn enum members into the
' text of their Description attributes and back again. The helpers work by reflection over the
' enum's fields and fall back to member names where a member has no Description. One helper builds
' a DataView of value and text pairs for binding to a list. GridColumnType is the type that
' mdlColumnDescriptions stores and shows through TypeAsString.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Runtime.InteropServices

Public Module modFlowsheetEnums

    Public Enum ColumnOrderType
        [Default]
        Personal
        StaffType
    End Enum

    Public Enum FlowsheetCopyForwardStrategy
        <Description("No")> None = 0
        <Description("Current User Only")> MyOwn = 1
        <Description("Any User With Same Staff Type")> MyStaffType = 2
        <Description("Any User")> Anyone = 3
        <Description("Prompt")> Prompt = 4
    End Enum

    Public Enum FlowsheetRevisionLimitStrategy
        <Description("Any User")> AnyUser = 0
        <Description("Any User With Same Staff Type")> OnlyMyStaffType = 1
        <Description("Current User Only")> OnlyMyOwn = 2
    End Enum

    ''' <summary>
    ''' Values are explicit; no member has the value 1. Special and CalculatedField share the text
    ''' "Special Field", so looking up that text gives whichever of the two reflection lists first.
    ''' </summary>
    Public Enum GridColumnType
#Region " Public Types "
        <Description("Text")> Text = 0
        <Description("Number")> [Number] = 2
        <Description("Single-Select List")> SingleSelectList = 3
        <Description("Multi-Select List")> MultiSelectList = 4
        <Description("Special Field")> Special = 5
        <Description("Time")> Time = 6
        <Description("Internal ID")> ManualID = 7
        <Description("Special Field")> CalculatedField = 8
        <Description("Date")> [Date] = 9
        <Description("Checkbox")> [Boolean] = 10


#End Region
        <Description("Unknown")> Unknown = 99
    End Enum

    ''' <summary>
    ''' Members have no explicit values, so they are numbered 0 to 12 in declaration order;
    ''' inserting one in the middle shifts the numbers of all that follow.
    ''' </summary>
    <Guid("62DAB925-E53A-484f-B190-2CAD55864287")>
    Public Enum GridSpecialColumnType
#Region " Public Types "
        BPText
        O2Details
        IVComponents
        ScoreTree
        BagHungBy
        IVContinuedFromID
        None
        Checklist
        BreastMilkBarcodeCheck
        LotNumber
        Diet
        GridViewMultiSelect
        SignedDateTime
#End Region
    End Enum

    Public Const FLOWSHEET_COLUMN_MIN_WIDTH As Integer = 10
    Public Const FLOWSHEET_COLUMN_MAX_WIDTH As Integer = 10
    Public GRID_REVISED_COLOR As Color = Color.FromArgb(255, 255, 255, 128)

    'These variables replace the variables in flowsheet dialogs
    Public Const FLOWSHEETGRID_PADDING_HORIZONTAL As Integer = 3
    Public Const FLOWSHEETGRID_PADDING_TOP As Integer = 10
    Public Const FLOWSHEETGRID_PADDING_BOTTOM As Integer = 10
    Public Const FLOWSHEETGRID_COLUMN_CAPTION_HEIGHT As Integer = 39
    Public Const FLOWSHEETGRID_SPLIT_FUDGEFACTOR_WIDTH As Integer = 4

    ''' <summary>
    ''' Numbers here match GridColumnType only for 0, 2, 3 and 4: Boolean is 1 here and 10 there,
    ''' and Date is 7 here and 9 there, so casting one enum to the other by number does not keep the
    ''' meaning.
    ''' </summary>
    Public Enum UserReadableColumnType
        <Description("Free Text")> Text = 0
        <Description("Checkbox")> [Boolean] = 1
        <Description("Number")> [Number] = 2
        <Description("Single Selection List")> SingleSelectList = 3
        <Description("Multiple Selection List")> MultiSelectList = 4
        <Description("Score Tree")> ScoreTree = 5
        <Description("Checklist")> Checklist = 6
        <Description("Date")> [Date] = 7
    End Enum

    Public Class EnumExtensions
        ''' <summary>
        ''' Returns the member whose Description equals the text, or else the member whose name
        ''' equals it, so "Checkbox" and "Boolean" both give GridColumnType.Boolean. Matching is
        ''' case-sensitive, and text with no match throws ArgumentException.
        ''' </summary>
        Public Shared Function GetValueFromDescriptionISO(Of T)(ByVal description As String) As T
            Dim enumType = GetType(T)

            If Not enumType.IsEnum Then
                Throw New NotSupportedException()
            End If

            ' GetFields also returns the enum's hidden value field, which has no Description and
            ' is skipped.
            For Each field As System.Reflection.FieldInfo In enumType.GetFields()

                Dim attr As Attribute = Attribute.GetCustomAttribute(field, GetType(DescriptionAttribute))

                If attr IsNot Nothing Then
                    If DirectCast(attr, DescriptionAttribute).Description = description Then
                        Return CType(field.GetValue(Nothing), T)
                    End If
                End If
            Next field

            For Each value As T In enumType.GetEnumValues
                If value.ToString = description Then
                    Return value
                End If
            Next value

            Throw New ArgumentException("Not Found")
        End Function

        Public Shared Function GetDescriptionFromValueISO(Of T)(ByVal enumValue As Object) As String
            Dim enumType = GetType(T)
            ' The name from ToString picks the field whose attribute is read. For a member without
            ' a Description, such as GridSpecialColumnType.O2Details, the name itself is returned.
            Dim attr As Attribute = Reflection.CustomAttributeExtensions.GetCustomAttribute(enumType.GetField(enumValue.ToString()), GetType(DescriptionAttribute), False)

            If attr IsNot Nothing Then
                Return (DirectCast(attr, DescriptionAttribute)).Description
            Else
                Return [Enum].GetName(enumType, enumValue)
            End If
        End Function

        ''' <summary>
        ''' Builds one row per member, with Value holding its number and Text its description, then
        ''' applies filter and sort as DataView expressions; empty strings keep all rows in value
        ''' order. For example, the filter "Value &lt; 99" drops Unknown from GridColumnType.
        ''' </summary>
        Public Shared Function GetTableOfEnumsAndDescriptionsISO(Of T)(Optional ByVal filter As String = "", Optional ByVal sortOrder As String = "") As DataView

            Dim dt As New DataTable()
            dt.Columns.Add("Value", GetType(Integer))
            dt.Columns.Add("Text", GetType(String))

            For Each en As T In [Enum].GetValues(GetType(T))
                Dim row As DataRow = dt.NewRow()

                row("Value") = en
                row("Text") = GetDescriptionFromValueISO(Of T)(en)

                dt.Rows.Add(row)
            Next en

            Return New DataView(dt) With {
                .RowFilter = filter,
                .Sort = sortOrder
            }
        End Function
    End Class

    ''' <summary>
    ''' Maps a letter to its Ctrl-key control code: 'A' or 'a' gives Chr(1), and 'z' gives Chr(26).
    ''' Input that is not a letter gives a code outside 1 to 26.
    ''' </summary>
    Public Function GetKeyCharForLetter(pressedChar As Char) As Char
        Dim keyCode = Asc(LCase(pressedChar)) - Asc("a") + 1
        Return Chr(keyCode)
    End Function

End Module
