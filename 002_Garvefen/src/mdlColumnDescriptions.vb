' Wraps rows of the column-description table, which records how a flowsheet grid column is shown:
' its type, list code, unit, decimal places, labels and, for Special columns, a special type.
' mstColumnDescriptions loads a set of these rows through its base class and hands out new entries
' from its Create methods. Each Create method picks a GridColumnType and passes its arguments to
' SetValues on the new entry, which clears the fields that type does not use. A draft flag given
' to the collection goes to each entry built by MakeEntry, and in the default constructor it also
' picks the table that is queried.
Imports Garvefen.NNM

Public Class mdlColumnDescriptions
    Inherits mdlSetupBase

    ''' <summary>
    ''' Draft state of this row; it is set only through IsDraft so that auditing follows it.
    ''' </summary>
    Private _isDraft As Boolean = False
    Private Property IsDraft As Boolean
        Get
            Return _isDraft
        End Get
        Set(value As Boolean)
            ' Keeps the base class's PreventAuditing equal to the flag, so a draft entry has
            ' auditing turned off and a non-draft entry has it turned back on.
            If value Then
                Me.PreventAuditing = True
            Else
                Me.PreventAuditing = False
            End If
            _isDraft = value
        End Set
    End Property

    '*****************
    ' Type
    '*****************
    Public Property Type As modFlowsheetEnums.GridColumnType
        Get
            ' Just return the raw value
            Return DirectCast(Me("Type"), modFlowsheetEnums.GridColumnType)
        End Get
        Set(value As modFlowsheetEnums.GridColumnType)
            ' Just set the raw value
            Me("Type") = value
        End Set
    End Property

    ''' <summary>
    ''' Gives the Description text of the stored type, e.g. "Single-Select List" for
    ''' SingleSelectList, or "Special Field" for both Special and CalculatedField.
    ''' </summary>
    Public ReadOnly Property TypeAsString As String
        Get
            Return modFlowsheetEnums.EnumExtensions.GetDescriptionFromValueISO(Of modFlowsheetEnums.GridColumnType)(DirectCast(Me("Type"), modFlowsheetEnums.GridColumnType))
        End Get
    End Property

    ''' <summary>
    ''' Only Special columns carry a special type. Reading it on any other type gives None whatever
    ''' the stored field holds, and writing it throws, so Type must be Special first.
    ''' </summary>
    Public Property SpecialType As modFlowsheetEnums.GridSpecialColumnType
        Get
            If Me.Type <> modFlowsheetEnums.GridColumnType.Special Then
                Return modFlowsheetEnums.GridSpecialColumnType.None
            Else
                ' Stored as an integer; the enum numbers its members from zero in order, so 0
                ' reads back as BPText and 6 as None.
                Return CType(FieldInt("SpecialType"), modFlowsheetEnums.GridSpecialColumnType)
            End If
        End Get
        Set(ByVal value As modFlowsheetEnums.GridSpecialColumnType)
            If Me.Type <> modFlowsheetEnums.GridColumnType.Special Then
                Throw New NotSupportedException("This is not a Special Column so you cannot set SpecialColumnType   " & _
                    "This should not have happened.  Please contact Garvefen Technical Support and report this error.")
            Else
                FieldInt("SpecialType") = CInt(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Fills each descriptive field of a new row from the arguments and drops the ones the chosen
    ''' type does not use.
    ''' </summary>
    Public Sub SetValues(orgId As String, tableName As String, columnName As String, type As modFlowsheetEnums.GridColumnType, specialType As modFlowsheetEnums.GridSpecialColumnType, flowsheetListCode As String,
                         unitOfMeasure As String, numDecimalPlaces As Integer, specialTypeModifier As String, printLabel As String, toolTip As String)
        Me("orgID") = orgId
        Me("NNMTableName") = tableName
        Me("NNMColumnName") = columnName
        ' Type must be written before SpecialType below, because the SpecialType setter reads Type
        ' and throws unless it is already Special.
        Me("type") = type
        If type = modFlowsheetEnums.GridColumnType.Special Then
            Me.SpecialType = specialType
        Else
            ' Every Create method passes BPText as specialType; for any type other than Special it
            ' is ignored and the field is stored as DBNull.
            Me("SpecialType") = DBNull.Value
        End If
        Me("SpecialTypeModifier") = specialTypeModifier
        Me("FlowsheetListCode") = flowsheetListCode
        Me("UOM") = unitOfMeasure

        ' Decimal places are kept only for Number columns: CreateNumericColumn with 2 stores 2,
        ' while the 0 from CreateDateColumn becomes DBNull. CreateColumn with type Number stores
        ' its fixed 0.
        If Me.Type = modFlowsheetEnums.GridColumnType.Number Then
            Me("NumDecimalPlaces") = numDecimalPlaces
        Else
            Me("NumDecimalPlaces") = DBNull.Value
        End If

        Me("PrintLabel") = printLabel
        ' The tooltip text is stored in the ShortDescription field.
        Me("ShortDescription") = toolTip
    End Sub

    ''' <summary>
    ''' Built for each row the collection wraps. The adapter is shared with the collection, and the
    ''' draft flag goes through IsDraft so that auditing is set too.
    ''' </summary>
    Public Sub New(dr As DataRow, da As Common.DbDataAdapter, isDraft As Boolean)
        MyBase.New(ICLADO.GetConnection(), CurrentApplication, NNMGlobals.CurrentUser.MedicalStaffID, da, dr)
        Me.IsDraft = isDraft
    End Sub
End Class

''' <summary>
''' Collection of column-description rows, with factory methods that start new entries preset for
''' each column type.
''' </summary>
Public Class mstColumnDescriptions
    Inherits mstBase

    Private Property IsDraft As Boolean
    Public Sub New(isDraft As Boolean)
        MyBase.New(ICLADO.GetConnection(), CurrentApplication, NNMUser.LoadGarvefen().MedicalStaffID)

        ' Must be set before the query is built, since the table name in the query depends on it
        ' through IfStr.
        Me.IsDraft = isDraft
        Me.SelectQuery = "SELECT TOP 1 * FROM NNMColumnDescriptions" & IfStr(Me.IsDraft, "DRAFT") & " WHERE OrgID = 'zzzz' --Dummy query used to instantiate DataAdapter"
        Me.Fill()
    End Sub

    'for backwards compatibility with app-specific query
    Public Sub New(sql As String, cn As IDbConnection, isDraft As Boolean)
        ' The caller supplies both the SQL and the connection, and the query is filled at once;
        ' here the draft flag only travels to the entries, not into the SQL.
        MyBase.New(cn, CurrentApplication, NNMGlobals.CurrentUser.MedicalStaffID)
        Me.IsDraft = isDraft
        Me.SelectQuery = sql
        Me.Fill()
    End Sub

    ''' <summary>
    ''' Wraps each row in an entry that shares this collection's adapter and draft flag.
    ''' </summary>
    Protected Overrides Function MakeEntry(Dr As DataRow) As mdlBase
        Return New mdlColumnDescriptions(Dr, DataAdapter, IsDraft)
    End Function

    ''' <summary>
    ''' Multi-select columns take their choices from the named flowsheet list; the unit and modifier
    ''' are passed as Nothing and the decimal places are dropped.
    ''' </summary>
    Public Function CreateMultiSelectColumn(tableName As String, columnName As String, flowsheetListName As String, printLabel As String, Optional toolTip As String = "") As mdlColumnDescriptions
        Dim ret As mdlColumnDescriptions = Me.NewEntry()
        ret.SetValues(NNMGlobals.CurrentUser.OrgID, tableName, columnName, modFlowsheetEnums.GridColumnType.MultiSelectList, modFlowsheetEnums.GridSpecialColumnType.BPText, flowsheetListName, Nothing, 0, Nothing, printLabel, toolTip)
        Return ret
    End Function

    Public Function CreateNumericColumn(tableName As String, columnName As String, unitOfMeasure As String, numDecimalPlaces As Integer, printLabel As String, Optional toolTip As String = "") As mdlColumnDescriptions
        Dim ret As mdlColumnDescriptions = Me.NewEntry()
        ret.SetValues(NNMGlobals.CurrentUser.OrgID, tableName, columnName, modFlowsheetEnums.GridColumnType.Number, modFlowsheetEnums.GridSpecialColumnType.BPText, Nothing, unitOfMeasure, numDecimalPlaces, Nothing, printLabel, toolTip)
        Return ret
    End Function

    ''' <summary>
    ''' Generic factory for types with no extra settings; the list code, unit and modifier are
    ''' passed as Nothing, and a decimal-place count of 0 is kept only when type is Number.
    ''' </summary>
    Public Function CreateColumn(tableName As String, columnName As String, type As modFlowsheetEnums.GridColumnType, Optional printLabel As String = "", Optional toolTip As String = "") As mdlColumnDescriptions
        Dim ret As mdlColumnDescriptions = Me.NewEntry()
        ret.SetValues(NNMGlobals.CurrentUser.OrgID, tableName, columnName, type, modFlowsheetEnums.GridSpecialColumnType.BPText, Nothing, Nothing, 0, Nothing, printLabel, toolTip)
        Return ret
    End Function

    Public Function CreateTextColumn(tableName As String, columnName As String, maxLength As Integer, Optional printLabel As String = "", Optional toolTip As String = "") As mdlColumnDescriptions
        Dim ret As mdlColumnDescriptions = Me.NewEntry()
        ret.SetValues(NNMGlobals.CurrentUser.OrgID, tableName, columnName, modFlowsheetEnums.GridColumnType.Text, modFlowsheetEnums.GridSpecialColumnType.BPText, Nothing, Nothing, 0, Nothing, printLabel, toolTip)
        ' Set after SetValues, which does not touch MaxTextLength, so the length given here is
        ' what the row keeps.
        ret.FieldInt("MaxTextLength") = maxLength
        Return ret
    End Function

    ''' <summary>
    ''' The only factory whose special type reaches the row, because it alone passes Special as the
    ''' column type; specialTypeModifier is stored as given.
    ''' </summary>
    Public Function CreateSpecialColumn(tableName As String, columnName As String, specialType As modFlowsheetEnums.GridSpecialColumnType,
                                        specialTypeModifier As String, printLabel As String, Optional toolTip As String = "") As mdlColumnDescriptions
        Dim ret As mdlColumnDescriptions = Me.NewEntry()
        ret.SetValues(NNMGlobals.CurrentUser.OrgID, tableName, columnName, modFlowsheetEnums.GridColumnType.Special, specialType, Nothing, Nothing, 0, specialTypeModifier, printLabel, toolTip)
        Return ret
    End Function

    ''' <summary>
    ''' Same as CreateMultiSelectColumn except that the type is SingleSelectList.
    ''' </summary>
    Public Function CreateSingleSelectColumn(tableName As String, columnName As String, flowsheetListName As String, printLabel As String, Optional toolTip As String = "") As mdlColumnDescriptions
        Dim ret As mdlColumnDescriptions = Me.NewEntry()
        ret.SetValues(NNMGlobals.CurrentUser.OrgID, tableName, columnName, modFlowsheetEnums.GridColumnType.SingleSelectList, modFlowsheetEnums.GridSpecialColumnType.BPText, flowsheetListName, Nothing, 0, Nothing, printLabel, toolTip)
        Return ret
    End Function

    Public Function CreateDateColumn(tableName As String, columnName As String, printLabel As String, Optional toolTip As String = "") As mdlColumnDescriptions
        Dim ret As mdlColumnDescriptions = Me.NewEntry()
        ret.SetValues(NNMGlobals.CurrentUser.OrgID, tableName, columnName, modFlowsheetEnums.GridColumnType.Date, modFlowsheetEnums.GridSpecialColumnType.BPText, Nothing, Nothing, 0, Nothing, printLabel, toolTip)
        Return ret
    End Function

    ''' <summary>
    ''' Stores GridColumnType.Time, since the enum has no separate date-and-time member.
    ''' </summary>
    Public Function CreateTimeDateColumn(tableName As String, columnName As String, printLabel As String, Optional toolTip As String = "") As mdlColumnDescriptions
        Dim ret As mdlColumnDescriptions = Me.NewEntry()
        ret.SetValues(NNMGlobals.CurrentUser.OrgID, tableName, columnName, modFlowsheetEnums.GridColumnType.Time, modFlowsheetEnums.GridSpecialColumnType.BPText, Nothing, Nothing, 0, Nothing, printLabel, toolTip)
        Return ret
    End Function


End Class
