' Caches two collections of column-description records for the current user's organization and
' answers lookups against them. One collection comes from the live table and one from the draft
' table. Reading either shared property while its backing field is empty calls
' SetupAndLoadColumnDescriptions, which rebuilds both collections at once, so the first access
' runs both queries. Single-column lookups go through FindByKeys keyed by organization, table and
' column. The per-table list scans every loaded record, and new entries for either collection come
' from that collection's NewEntry.
Imports Garvefen.NNM

Public Class ColumnDescriptions

    ''' <summary>
    ''' Nothing here means not loaded yet. Assigning Nothing through the setter makes the next read
    ''' reload both collections.
    ''' </summary>
    Private Shared _descriptionsModelset As mstColumnDescriptions
    Public Shared Property descriptionsModelset() As mstColumnDescriptions
        Get
            If _descriptionsModelset Is Nothing Then SetupAndLoadColumnDescriptions()
            Return _descriptionsModelset
        End Get
        Set(ByVal value As mstColumnDescriptions)
            _descriptionsModelset = value
        End Set
    End Property

    Private Shared _DRAFTdescriptionsModelset As mstColumnDescriptions
    Public Shared Property DRAFTdescriptionsModelset() As mstColumnDescriptions
        Get
            If _DRAFTdescriptionsModelset Is Nothing Then SetupAndLoadColumnDescriptions()
            Return _DRAFTdescriptionsModelset
        End Get
        Set(ByVal value As mstColumnDescriptions)
            _DRAFTdescriptionsModelset = value
        End Set
    End Property

    ''' <summary>
    ''' Both collections are filtered by CurrentUser.OrgID at the moment of loading, so a different
    ''' organization's rows appear only after calling this again. The assignments go through the
    ''' setters, which never trigger loading themselves.
    ''' </summary>
    Public Shared Sub SetupAndLoadColumnDescriptions()
        descriptionsModelset = New mstColumnDescriptions("SELECT * FROM NNMColumnDescriptions WHERE OrgID = " & SQLStr(CurrentUser.OrgID), GetConnection, False)
        DRAFTdescriptionsModelset = New mstColumnDescriptions("SELECT * FROM NNMColumnDescriptionsDRAFT WHERE OrgID = " & SQLStr(CurrentUser.OrgID), GetConnection, True)
    End Sub

    ''' <summary>
    ''' Scans every loaded record and compares table names case-insensitively by lowering both
    ''' sides. For example, "Vitals" matches a stored "VITALS". An unknown table gives an empty
    ''' list, not Nothing. Unlike the single-column lookups, tableName is not replaced with an empty
    ''' string when it is Nothing.
    ''' </summary>
    Public Shared Function GetColumnDescriptionsForTable(ByVal tableName As String) As System.Collections.Generic.List(Of mdlColumnDescriptions)
        Dim results As New System.Collections.Generic.List(Of mdlColumnDescriptions)
        For Each cd As mdlColumnDescriptions In descriptionsModelset
            If cd.FieldStr("NNMTableName").ToLower = tableName.ToLower Then
                results.Add(cd)
            End If
        Next
        Return results
    End Function

    ''' <summary>
    ''' Nothing arguments are turned into empty strings before the lookup. The key order passed to
    ''' FindByKeys is organization, table, column. The mdlBase result is narrowed to
    ''' mdlColumnDescriptions by plain assignment, and a miss returns Nothing.
    ''' </summary>
    Public Shared Function GetColumnDescription(ByVal tableName As String, ByVal columnName As String) As mdlColumnDescriptions

        If tableName Is Nothing Then tableName = ""
        If columnName Is Nothing Then columnName = ""

        Dim bms As mdlBase
        Dim result As mdlColumnDescriptions
        bms = descriptionsModelset.FindByKeys(CurrentUser.OrgID, tableName, columnName)

        If IsNothing(bms) Then
            result = Nothing
        Else
            result = bms
        End If

        Return result
    End Function

    ''' <summary>
    ''' Same lookup as GetColumnDescription, but against the draft collection.
    ''' </summary>
    Public Shared Function GetDRAFTColumnDescription(ByVal tableName As String, ByVal columnName As String) As mdlColumnDescriptions

        If tableName Is Nothing Then tableName = ""
        If columnName Is Nothing Then columnName = ""

        Dim bms As mdlBase
        Dim result As mdlColumnDescriptions
        bms = DRAFTdescriptionsModelset.FindByKeys(CurrentUser.OrgID, tableName, columnName)

        If IsNothing(bms) Then
            result = Nothing
        Else
            result = bms
        End If

        Return result
    End Function

    Public Shared Function GetColumnUOM(ByVal TableName As String, ByVal ColumnName As String) As String
        'Get the Unit of Measure for a column, or Nothing if not found
        Dim colDesc As mdlColumnDescriptions = GetColumnDescription(TableName, ColumnName)
        If colDesc Is Nothing Then
            Return Nothing
        Else
            ' A found description returns whatever FieldStr gives for UOM, so callers can tell a
            ' missing description (Nothing) apart from a found one.
            Return colDesc.FieldStr("UOM")
        End If
    End Function

    ''' <summary>
    ''' The returned entry comes from the draft collection's NewEntry, so it belongs to that
    ''' collection rather than the live one.
    ''' </summary>
    Public Shared Function CreateNewDRAFTColDesc() As mdlColumnDescriptions
        If DRAFTdescriptionsModelset Is Nothing Then SetupAndLoadColumnDescriptions()
        Return DRAFTdescriptionsModelset.NewEntry()
    End Function

    Public Shared Function CreateNewColDesc() As mdlColumnDescriptions
        If descriptionsModelset Is Nothing Then SetupAndLoadColumnDescriptions()
        Return descriptionsModelset.NewEntry()
    End Function

End Class
