' Keeps per-site value ranges for table columns in two shared, lazily loaded collections, one live
' and one draft, and classifies readings against the live ranges. Reading either collection
' property while it is empty runs SetupAndLoadDataRanges. That method queries both ValueRanges
' tables, filtered by the site's OrgID, and also reads the four limit colours from configuration.
' GetValueRange finds a row by org, table and column and reports which limit a value breaches, and
' GetValueRangeColor turns that result into a colour. Each row is an mdlDataRange whose commit
' checks that its six limits rise in order, and the draft flag passes from each collection to its
' rows, where it sets PreventAuditing.
Namespace NNM
Public Class NNMDataRangeChecking

#Region "Data Ranges"
    ''' <summary>
    ''' The getter loads everything on first read, so callers get Nothing only if the load itself
    ''' leaves it empty. The setter does not trigger loading, which lets GetDataRanges assign
    ''' through it without recursing.
    ''' </summary>
    Public Shared Property msDataRanges() As mstDataRange
        Get
            If _msDataRanges Is Nothing Then
                SetupAndLoadDataRanges()
            End If
            Return _msDataRanges
        End Get
        Set(value As mstDataRange)
            _msDataRanges = value
        End Set
    End Property
    Private Shared _msDataRanges As mstDataRange

    Private Shared Sub GetDataRanges()
        ' Rows are filtered by the SiteOrgID config item and sorted by table, then column; False
        ' marks this as the live collection.
        msDataRanges = New mstDataRange("SELECT * FROM ValueRanges WHERE OrgID = " & GenericADO.SQLStr(NNMConfig.NNMConfigItem("SiteOrgID")) & " ORDER BY RangeTableName, RangeColumnName", False)
    End Sub

#End Region

#Region "DRAFT Data Ranges"
    Public Shared Property msDRAFTDataRanges() As mstDataRange
        Get
            If _msDRAFTDataRanges Is Nothing Then
                SetupAndLoadDataRanges()
            End If
            Return _msDRAFTDataRanges
        End Get
        Set(value As mstDataRange)
            _msDRAFTDataRanges = value
        End Set
    End Property
    Private Shared _msDRAFTDataRanges As mstDataRange

    Private Shared Sub GetDRAFTDataRanges()
        ' Same query shape against the draft table; True makes every row this collection builds a
        ' draft.
        msDRAFTDataRanges = New mstDataRange("SELECT * FROM ValueRangesDRAFT WHERE OrgID = " & GenericADO.SQLStr(NNMConfig.NNMConfigItem("SiteOrgID")) & " ORDER BY RangeTableName, RangeColumnName", True)
    End Sub

#End Region

    ''' <summary>
    ''' Returns a new blank draft entry, loading first if needed; unlike
    ''' mstDataRange.CreateDataRange, it sets no key fields.
    ''' </summary>
    Public Shared Function CreateNewDRAFTDataRange() As mdlDataRange
        If msDRAFTDataRanges Is Nothing Then SetupAndLoadDataRanges()
        Return msDRAFTDataRanges.NewEntry
    End Function
    Public Shared Function CreateNewDataRange() As mdlDataRange
        If msDataRanges Is Nothing Then
            SetupAndLoadDataRanges()
        End If
        Return msDataRanges.NewEntry
    End Function

    Private Structure NNMLimitColors
        Public LowCriticalColor As System.Drawing.Color
        Public LowWarningColor As System.Drawing.Color
        Public HighCriticalColor As System.Drawing.Color
        Public HighWarningColor As System.Drawing.Color
    End Structure

    ''' <summary>
    ''' Each config item holds an integer whose three low bytes become red, green and blue, with
    ''' alpha fixed at 255. BitConverter returns bytes in machine order, so on a little-endian
    ''' machine 255 gives pure red and 65280 gives pure green; the top byte is ignored.
    ''' </summary>
    Private Shared Function GetLimitColors() As NNMLimitColors
        Dim limitColors As NNMLimitColors
        Dim bytes() As Byte
        bytes = BitConverter.GetBytes(GenericADO.DbInt(NNMConfig.NNMConfigItem("LowCriticalColor")))
        limitColors.LowCriticalColor = System.Drawing.Color.FromArgb(255, bytes(0), bytes(1), bytes(2))

        bytes = BitConverter.GetBytes(GenericADO.DbInt(NNMConfig.NNMConfigItem("LowWarningColor")))
        limitColors.LowWarningColor = System.Drawing.Color.FromArgb(255, bytes(0), bytes(1), bytes(2))

        bytes = BitConverter.GetBytes(GenericADO.DbInt(NNMConfig.NNMConfigItem("HighCriticalColor")))
        limitColors.HighCriticalColor = System.Drawing.Color.FromArgb(255, bytes(0), bytes(1), bytes(2))

        bytes = BitConverter.GetBytes(GenericADO.DbInt(NNMConfig.NNMConfigItem("HighWarningColor")))
        limitColors.HighWarningColor = System.Drawing.Color.FromArgb(255, bytes(0), bytes(1), bytes(2))

        Return limitColors
    End Function

    ''' <summary>
    ''' Filled only by SetupAndLoadDataRanges; until that runs, every colour holds its default
    ''' value, and GetValueRangeColor does not load it.
    ''' </summary>
    Private Shared Property LimitColors() As NNMLimitColors

    ''' <summary>
    ''' Replaces both collections and the colours with fresh copies each time it is called; the live
    ''' collection is loaded before the draft one.
    ''' </summary>
    Public Shared Sub SetupAndLoadDataRanges()
        GetDataRanges()
        GetDRAFTDataRanges()
        LimitColors = GetLimitColors()
    End Sub

    ''' <summary>
    ''' Classifies Value against the live range for one table column. Lower limits are tried
    ''' outermost first (absolute, critical, then warning), then upper limits the same way, so the
    ''' most severe breach wins. With AbsoluteLower 0, CriticalLower 10 and WarningLower 20, a value
    ''' of 5 passes 0 but fails 10, giving CriticalLowerLimit. Comparisons are strict, so a value
    ''' equal to a limit counts as Normal, and null limits are skipped.
    ''' </summary>
    Public Shared Function GetValueRange(RangeTableName As String, RangeColumnName As String, Value As Double) As ValueRangeEnum
        ' The getter loads on demand, so this throws only if loading still produced nothing.
        If msDataRanges Is Nothing Then
            Throw New Exception("Data Ranges have not yet been loaded.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
        End If

        ' When range checking is switched off in configuration, every value is Normal and no
        ' lookup happens.
        If GenericADO.DbBool(NNMConfig.NNMConfigItem("RangeChecking")) = False Then
            Return ValueRangeEnum.Normal
        End If

        Dim theDataRange As mdlDataRange

        theDataRange = GetmdlDataRange(RangeTableName, RangeColumnName)

        If Not theDataRange Is Nothing Then
            ' Only the absolute limits are guarded by FieldExists; the critical and warning
            ' columns are read directly.
            If theDataRange.FieldExists("AbsoluteLowerLimit") Then
                If Not IsDBNull(theDataRange.Field("AbsoluteLowerLimit")) Then
                    If Value < GenericADO.DbDbl(theDataRange.Field("AbsoluteLowerLimit")) Then
                        Return ValueRangeEnum.AbsoluteLowerLimit
                    End If
                End If
            End If
            If Not IsDBNull(theDataRange.Field("CriticalLowerLimit")) Then
                If Not IsDBNull(theDataRange.Field("CriticalLowerLimit")) Then
                    If Value < GenericADO.DbDbl(theDataRange.Field("CriticalLowerLimit")) Then
                        Return ValueRangeEnum.CriticalLowerLimit
                    End If
                End If
            End If
            If Not IsDBNull(theDataRange.Field("WarningLowerLimit")) Then
                If Not IsDBNull(theDataRange.Field("WarningLowerLimit")) Then
                    If Value < GenericADO.DbDbl(theDataRange.Field("WarningLowerLimit")) Then
                        Return ValueRangeEnum.WarningLowerLimit
                    End If
                End If
            End If
            If theDataRange.FieldExists("AbsoluteUpperLimit") Then
                If Not IsDBNull(theDataRange.Field("AbsoluteUpperLimit")) Then
                    If Value > GenericADO.DbDbl(theDataRange.Field("AbsoluteUpperLimit")) Then
                        Return ValueRangeEnum.AbsoluteUpperLimit
                    End If
                End If
            End If
            If Not IsDBNull(theDataRange.Field("CriticalUpperLimit")) Then
                If Not IsDBNull(theDataRange.Field("CriticalUpperLimit")) Then
                    If Value > GenericADO.DbDbl(theDataRange.Field("CriticalUpperLimit")) Then
                        Return ValueRangeEnum.CriticalUpperLimit
                    End If
                End If
            End If
            If Not IsDBNull(theDataRange.Field("WarningUpperLimit")) Then
                If Not IsDBNull(theDataRange.Field("WarningUpperLimit")) Then
                    If Value > GenericADO.DbDbl(theDataRange.Field("WarningUpperLimit")) Then
                        Return ValueRangeEnum.WarningUpperLimit
                    End If
                End If
            End If
            Return ValueRangeEnum.Normal
        Else
            ' A column with no range row is never flagged.
            Return ValueRangeEnum.Normal
        End If
    End Function

    ''' <summary>
    ''' Maps a breach to the colour for its side. Normal throws, and any enum value not listed falls
    ''' through to the default Color.
    ''' </summary>
    Public Shared Function GetValueRangeColor(valueType As ValueRangeEnum) As System.Drawing.Color
        'HACK: The absolute values have no colors of their own, so the critical colors are used for them.
        Select Case valueType
            Case ValueRangeEnum.CriticalLowerLimit : Return LimitColors.LowCriticalColor
            Case ValueRangeEnum.WarningLowerLimit : Return LimitColors.LowWarningColor
            Case ValueRangeEnum.WarningUpperLimit : Return LimitColors.HighWarningColor
            Case ValueRangeEnum.CriticalUpperLimit : Return LimitColors.HighCriticalColor
            Case ValueRangeEnum.AbsoluteLowerLimit : Return LimitColors.LowCriticalColor
            Case ValueRangeEnum.AbsoluteUpperLimit : Return LimitColors.HighCriticalColor
            Case ValueRangeEnum.Normal
                Throw New Exception("I don't know what a Normal color is.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
        End Select

        Return Nothing
    End Function

    ''' <summary>
    ''' Builds a message about one column's absolute limits and returns it through the function
    ''' name. With lower 0 and upper 100 it gives "The allowable range of values is 0 to 100". With
    ''' only one limit set, it names just that one. With neither limit, or with no range row, it
    ''' returns an empty string. Critical and warning limits are never mentioned.
    ''' </summary>
    Public Shared Function BuildRangeLimitMessage(RangeTableName As String, RangeColumnName As String) As String
        If msDataRanges Is Nothing Then
            Throw New Exception("Data Ranges have not yet been loaded.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
        End If

        Dim sAbsoluteLowerLimit As String
        Dim sAbsoluteUpperLimit As String

        Dim theDataRange As mdlDataRange

        theDataRange = GetmdlDataRange(RangeTableName, RangeColumnName)
        If theDataRange IsNot Nothing Then
            ' Starting empty means a row with neither absolute limit yields an empty string rather
            ' than Nothing.
            BuildRangeLimitMessage = ""

            sAbsoluteLowerLimit = GenericADO.DbStr(theDataRange.Field("AbsoluteLowerLimit"))
            sAbsoluteUpperLimit = GenericADO.DbStr(theDataRange.Field("AbsoluteUpperLimit"))
            If sAbsoluteLowerLimit.Trim() = "" And sAbsoluteUpperLimit.Trim() <> "" Then
                BuildRangeLimitMessage = "The maximum value allowed value is " & sAbsoluteUpperLimit
            End If

            If sAbsoluteLowerLimit.Trim() <> "" And sAbsoluteUpperLimit.Trim() = "" Then
                BuildRangeLimitMessage = "The minimum value allowed value is " & sAbsoluteLowerLimit
            End If

            If sAbsoluteLowerLimit.Trim() <> "" And sAbsoluteUpperLimit.Trim() <> "" Then
                BuildRangeLimitMessage = "The allowable range of values is " & sAbsoluteLowerLimit & " to " & sAbsoluteUpperLimit
            End If
        Else
            ' No AbsoluteValDefined so we don't know any max.
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Searches only the live collection, using the three keys rows are stamped with (org, table
    ''' and column); Nothing means no range is defined.
    ''' </summary>
    Public Shared Function GetmdlDataRange(tableName As String, columnName As String) As mdlDataRange
        Dim result As mdlBase
        result = msDataRanges.FindByKeys(NNMConfig.NNMConfigItem("SiteOrgID"), tableName, columnName)
        If result IsNot Nothing Then
            Return DirectCast(result, mdlDataRange)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Draft counterpart; its getter loads both collections first if needed.
    ''' </summary>
    Public Shared Function GetDRAFTmdlDataRange(tableName As String, columnName As String) As mdlDataRange
        Dim result As mdlBase
        result = msDRAFTDataRanges.FindByKeys(NNMConfig.NNMConfigItem("SiteOrgID"), tableName, columnName)
        If result IsNot Nothing Then
            Return DirectCast(result, mdlDataRange)
        Else
            Return Nothing
        End If
    End Function

End Class

Public Class mdlDataRange
    Inherits mdlSetupBase

    ''' <summary>
    ''' Keeps PreventAuditing in step with the draft flag: set for draft rows, cleared for live
    ''' ones.
    ''' </summary>
    Public Property IsDraft() As Boolean
        Get
            Return _isdraft
        End Get
        Set(value As Boolean)
            If value Then
                PreventAuditing = True
            Else
                PreventAuditing = False
            End If
            _isdraft = value
        End Set
    End Property
    Private _isdraft As Boolean = False

    Public Sub New(dr As DataRow, da As System.Data.Common.DbDataAdapter, isDraft As Boolean)
        ' Binds the row to its adapter and gives the base the current user's MedicalStaffID.
        MyBase.New(ICLADO.GetConnection, CurrentApplication, NNMGlobals.CurrentUser.MedicalStaffID, da, dr)
        Me.IsDraft = isDraft
    End Sub

    ''' <summary>
    ''' Left empty; Commit calls the base version explicitly, and only after validation succeeds.
    ''' </summary>
    Protected Overrides Sub SetCommonValues()
    End Sub

    ''' <summary>
    ''' Validation and the base common values run only when the row has changes; an unchanged row
    ''' goes straight to the base commit.
    ''' </summary>
    Public Overrides Function Commit() As Boolean
        If HasChanges Then
            If Not ValidateEntryForCommit() Then Return False
            MyBase.SetCommonValues()
        End If
        Return MyBase.Commit()
    End Function

#Region "Validate Entry For Commit"
    ''' <summary>
    ''' Enforces the order absolute lower, critical lower, warning lower, warning upper, critical
    ''' upper, absolute upper. It compares each non-null limit with every limit above it, so a null
    ''' limit in the middle does not stop its neighbours from being compared. Equal values pass, and
    ''' the first violation sets an error and stops. For example, CriticalLower 10 with WarningUpper
    ''' 8 fails with "The critical lower limit must be lower than the warning upper limit".
    ''' </summary>
    Public Overrides Function ValidateEntryForCommit() As Boolean
        If Not MyBase.ValidateEntryForCommit Then Return False

        If Not Me.FieldIsNull("AbsoluteLowerLimit") Then

            If Not CheckField1IsLowerThanField2("AbsoluteLowerLimit", "absolute lower limit", "CriticalLowerLimit", "critical lower limit") Then Return False
            If Not CheckField1IsLowerThanField2("AbsoluteLowerLimit", "absolute lower limit", "WarningLowerLimit", "warning lower limit") Then Return False
            If Not CheckField1IsLowerThanField2("AbsoluteLowerLimit", "absolute lower limit", "WarningUpperLimit", "warning upper limit") Then Return False
            If Not CheckField1IsLowerThanField2("AbsoluteLowerLimit", "absolute lower limit", "CriticalUpperLimit", "critical upper limit") Then Return False
            If Not CheckField1IsLowerThanField2("AbsoluteLowerLimit", "absolute lower limit", "AbsoluteUpperLimit", "absolute upper limit") Then Return False
        End If
        If Not Me.FieldIsNull("CriticalLowerLimit") Then
            If Not CheckField1IsLowerThanField2("CriticalLowerLimit", "critical lower limit", "WarningLowerLimit", "warning lower limit") Then Return False
            If Not CheckField1IsLowerThanField2("CriticalLowerLimit", "critical lower limit", "WarningUpperLimit", "warning upper limit") Then Return False
            If Not CheckField1IsLowerThanField2("CriticalLowerLimit", "critical lower limit", "CriticalUpperLimit", "critical upper limit") Then Return False
            If Not CheckField1IsLowerThanField2("CriticalLowerLimit", "critical lower limit", "AbsoluteUpperLimit", "absolute upper limit") Then Return False
        End If
        If Not Me.FieldIsNull("WarningLowerLimit") Then
            If Not CheckField1IsLowerThanField2("WarningLowerLimit", "warning lower limit", "WarningUpperLimit", "warning upper limit") Then Return False
            If Not CheckField1IsLowerThanField2("WarningLowerLimit", "warning lower limit", "CriticalUpperLimit", "critical upper limit") Then Return False
            If Not CheckField1IsLowerThanField2("WarningLowerLimit", "warning lower limit", "AbsoluteUpperLimit", "absolute upper limit") Then Return False
        End If
        If Not Me.FieldIsNull("WarningUpperLimit") Then
            If Not CheckField1IsLowerThanField2("WarningUpperLimit", "warning upper limit", "CriticalUpperLimit", "critical upper limit") Then Return False
            If Not CheckField1IsLowerThanField2("WarningUpperLimit", "warning upper limit", "AbsoluteUpperLimit", "absolute upper limit") Then Return False
        End If
        If Not Me.FieldIsNull("CriticalUpperLimit") Then
            If Not CheckField1IsLowerThanField2("CriticalUpperLimit", "critical upper limit", "AbsoluteUpperLimit", "absolute upper limit") Then Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Fails only when both fields hold values and the first is strictly greater; the error is
    ''' attached to the first field.
    ''' </summary>
    Private Function CheckField1IsLowerThanField2(fieldName1 As String, fieldDescription1 As String, fieldName2 As String, fieldDescription2 As String) As Boolean
        If Not Me.FieldIsNull(fieldName1) AndAlso Not Me.FieldIsNull(fieldName2) AndAlso FieldDouble(fieldName1) > FieldDouble(fieldName2) Then
            SetError("Error", "The " + fieldDescription1 + " must be lower than the " + fieldDescription2, fieldName1)
            Return False
        End If
        Return True
    End Function
#End Region

#Region "Validate Entry For Delete"
    ''' <summary>
    ''' Range rows cannot be deleted through this class; any attempt throws.
    ''' </summary>
    Public Overrides Function ValidateEntryForDelete() As Boolean
        Throw New NotSupportedException("Data Range Deleting is not supported.     This should not have happened.  Please contact Garvefen Technical Support and report this error.")
    End Function
#End Region

End Class

''' <summary>
''' Holds the range rows loaded by one SELECT and hands its draft flag to every row it builds.
''' </summary>
Public Class mstDataRange
    Inherits mstBase

    Private Property IsDraft() As Boolean
        Get
            Return _IsDraft
        End Get
        Set(value As Boolean)
            _IsDraft = value
        End Set
    End Property
    Private _IsDraft As Boolean = False

    Private Sub New(isDraft As Boolean)
        MyBase.New(ICLADO.GetConnection(), CurrentApplication, "")
        Me.IsDraft = isDraft
    End Sub

    ''' <summary>
    ''' SelectQuery must be set before Fill, which loads the rows at once, so the collection is
    ''' populated as soon as it is constructed.
    ''' </summary>
    Public Sub New(sql As String, isDraft As Boolean)
        MyBase.New(ICLADO.GetConnection(), CurrentApplication, "")
        Me.IsDraft = isDraft
        Me.SelectQuery = sql
        Fill()
    End Sub

    Protected Overrides Function MakeEntry(Dr As DataRow) As mdlBase
        ' Every entry takes the collection's draft flag, and with it the matching PreventAuditing
        ' setting.
        Return New mdlDataRange(Dr, DataAdapter, Me.IsDraft)
    End Function

#Region "Create Modules"
    ''' <summary>
    ''' Stamps the new entry with the site OrgID, table and column, the same keys that
    ''' GetmdlDataRange and GetDRAFTmdlDataRange search by.
    ''' </summary>
    Public Function CreateDataRange(tableName As String, columnName As String) As mdlDataRange
        Dim adr As mdlDataRange
        adr = DirectCast(MyBase.NewEntry, mdlDataRange)
        adr.Field("OrgID") = NNMConfig.NNMConfigItem("SiteOrgID")
        adr.Field("RangeTableName") = tableName
        adr.Field("RangeColumnName") = columnName
        Return adr
    End Function
#End Region

End Class
End Namespace
