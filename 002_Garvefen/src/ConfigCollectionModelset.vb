''' <summary>
''' Stores configuration settings as rows of one database table, with the table and its key, value
''' and attribute column names given to the constructor. The nested mstConfigItems loads every row
''' of that table when it is built and wraps each row in an mdlConfigItem. As each setting
''' definition is added, InitConfigItem finds the row for that setting, or creates and commits one.
''' It then wraps the row in a ConfigItemModel and keeps it in a dictionary keyed by setting name.
''' Edits through ConfigItemModel change the value column of the row in memory. They are saved when
''' Commit writes every changed row inside one transaction, or undone by RejectChanges.
''' </summary>
Public MustInherit Class ConfigCollectionModelset
    Inherits ConfigCollection

    ''' <summary>
    ''' Built in the constructor only after the table and column names are set. Every row lookup,
    ''' commit, rollback and delete here goes through it.
    ''' </summary>
    Protected mst As mstConfigItems

    Public KeyCol As String
    Public ValCol As String
    Public AttrCol As String
    Public TableName As String

    ''' <summary>
    ''' Reports whatever mst.FieldMaxLen gives for the value column, so it follows the schema that
    ''' mst loaded.
    ''' </summary>
    Public ReadOnly Property ValueMaxLen As Integer
        Get
            Return mst.FieldMaxLen(ValCol)
        End Get
    End Property


    ''' <summary>
    ''' The order matters. mstConfigItems reads TableName to build its query and fills immediately,
    ''' and new rows read AttrCol. InitializeDefinition runs last because it adds definitions, and
    ''' each definition calls InitConfigItem, which needs mst.
    ''' </summary>
    Public Sub New(ByVal Cn As IDbConnection, ByVal DbApp As GarvefenAppsEnum, ByVal tableName As String, ByVal keyColumn As String, ByVal valColumn As String, ByVal attributeColumn As String)

        Me.TableName = tableName
        KeyCol = keyColumn
        ValCol = valColumn
        AttrCol = attributeColumn

        mst = New mstConfigItems(Cn, DbApp, Me)
        InitializeDefinition()
    End Sub

    Public ReadOnly Property Connection As IDbConnection
        Get
            Return mst.Connection
        End Get
    End Property



    ''' <summary>
    ''' Only rows reporting pending changes are reverted; untouched rows are left alone.
    ''' </summary>
    Public Overrides Sub RejectChanges()
        For Each mdl As mdlBase In mst
            If mdl.HasChanges Then
                mdl.RejectChanges()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Commits with no user ID, so any user ID already set on mst is kept as it is.
    ''' </summary>
    Public Overrides Function Commit() As Boolean
        Return Commit(Nothing)
    End Function

    ''' <summary>
    ''' A user ID passed here is set on mst only for the duration of the call, and only if none was
    ''' set before. Passing Nothing keeps whatever is already set.
    ''' </summary>
    Public Overloads Function Commit(ByVal UserID As String) As Boolean
        Dim tran As IDbTransaction = Connection.BeginTransaction
        Dim unsetUserID As Boolean = False

        Try

            'NOTE*** Can cause unexpected behavior if this class instance is being shared across threads, etc.
            If mst.UserID Is Nothing AndAlso UserID IsNot Nothing Then
                mst.SetUserID(UserID)
                unsetUserID = True
            ElseIf mst.UserID IsNot Nothing AndAlso UserID IsNot Nothing AndAlso mst.UserID.Equals(UserID, StringComparison.CurrentCultureIgnoreCase) = False Then
                Throw New InvalidOperationException("ModelSet UserID is already set.")
            End If

            ' Only rows with pending changes are saved. The first row whose Commit returns False
            ' stops the loop, and the method rolls back and returns False.
            For Each mdl As mdlBase In mst
                If mdl.HasChanges Then
                    If Not mdl.Commit Then
                        tran.Rollback()
                        Return False
                    End If
                End If
            Next
            tran.Commit()
            Return True
        Catch ex As Exception
            tran.Rollback()
            Throw
        Finally
            ' Finally also runs after both Return statements, so a user ID set only for this call
            ' is always cleared.
            If unsetUserID Then
                mst.SetUserID(Nothing)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Looks the row up by setting name. A missing row is created with the definition's default
    ''' value as a string and committed on its own, outside any Commit transaction.
    ''' </summary>
    Protected Overrides Function InitConfigItem(ByVal ConfigItemDefinition As ConfigItemDefBase) As ConfigItem
        Dim mdl As mdlBase = mst.FindByKeys(ConfigItemDefinition.SettingName)
        If mdl Is Nothing Then
            mdl = mst.NewEntry
            mdl.FieldStr(KeyCol) = ConfigItemDefinition.SettingName
            mdl.FieldStr(ValCol) = ConfigItemDefinition.DefaultValue.ToString
            ' The hints are lowercased before the search, so "Password" and "DbPassword" both
            ' match and set the attribute to 1.
            If ConfigItemDefinition.HintsString IsNot Nothing AndAlso ConfigItemDefinition.HintsString.ToLower.Contains("password") Then
                mdl.FieldInt(AttrCol) = 1
            End If
            If Not mdl.Commit Then Throw New Exception("Failed to commit setting. " & ConfigItemDefinition.SettingName)
        End If

        Dim Item As New ConfigItemModel(mdl, ConfigItemDefinition, Me)
        ' Dictionary.Add throws ArgumentException if the same setting name is initialised twice.
        _configItems.Add(Item.SettingName, Item)

        Return Item
    End Function

    Private _configItems As New Dictionary(Of String, ConfigItemModel)
    ''' <summary>
    ''' Returns Nothing for an unknown name. The lookup uses the dictionary's default comparer, so
    ''' it is case-sensitive.
    ''' </summary>
    Default Public Overrides ReadOnly Property Item(ByVal SettingName As String) As ConfigItem
        Get
            If _configItems.ContainsKey(SettingName) Then
                Return _configItems(SettingName)
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Removing an unknown name does nothing. The row delete is only marked on the model here and
    ''' is not committed.
    ''' </summary>
    Protected Overrides Sub RemoveInternalConfigItem(ByVal SettingName As String)
        _configItems.Remove(SettingName)
        If mst.FindByKeys(SettingName) IsNot Nothing Then
            mst.FindByKeys(SettingName).Delete()
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when no row has that key.
    ''' </summary>
    Public Function GetModel(ByVal key As String) As mdlConfigItem
        Return CType(mst.FindByKeys(key), mdlConfigItem)
    End Function

    ''' <summary>
    ''' Each row adds Key column → Caption column. For example, rows (1, "Red") and (2, "Blue") with
    ''' Key "Id" give {"1":"Red","2":"Blue"}. A repeated key throws ArgumentException.
    ''' </summary>
    Protected Function ListDataDB(ByVal SQL As String, ByVal Caption As String, Optional ByVal Key As String = Nothing) As Dictionary(Of String, String)
        Dim tmpListData As New Dictionary(Of String, String)
        Dim tmpDT As DataTable = Nothing
        GenericADO.CreateAndFillDt(Connection, SQL, tmpDT, Nothing)
        For Each tmpRow As DataRow In tmpDT.Rows
            ' In VB, Nothing compares equal to "", so both an omitted Key and an empty Key use the
            ' caption as key and value.
            If Key <> "" Then
                tmpListData.Add(GenericADO.DbStr(tmpRow.Item(Key)), GenericADO.DbStr(tmpRow.Item(Caption)))
            Else
                tmpListData.Add(GenericADO.DbStr(tmpRow.Item(Caption)), GenericADO.DbStr(tmpRow.Item(Caption)))
            End If
        Next
        Return tmpListData
    End Function


    Public Class mstConfigItems
        Inherits mstBase

        Private _userID As String

        Private _configCollection As ConfigCollectionModelset
        Public ReadOnly Property ConfigCollection As ConfigCollectionModelset
            Get
                Return _configCollection
            End Get
        End Property

        Public Sub New(ByVal Cn As IDbConnection, ByVal DbApp As GarvefenAppsEnum, ByVal configCollection As ConfigCollectionModelset)

            MyBase.New(Cn, DbApp, Nothing)

            _configCollection = configCollection

            ' Selects every column and every row of the table, so the whole table is held in
            ' memory.
            SelectQuery = "SELECT * FROM " & configCollection.TableName
            Fill()
        End Sub
        Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
            ' Every loaded or new row becomes an mdlConfigItem tied back to this set, which lets
            ' each row read the shared user ID.
            Return New mdlConfigItem(New ModelDataSeed(Connection, ApplicationDB, Nothing, Nothing, DataAdapter, Dr), Me)
        End Function

        Public Overrides ReadOnly Property UserID As String
            Get
                Return _userID
            End Get
        End Property

        Public Sub SetUserID(ByVal UserID As String)
            _userID = UserID
        End Sub
    End Class

    Public Class mdlConfigItem
        Inherits mdlBase

        Private _mstConfigItems As mstConfigItems
        Public Sub New(ByVal seed As ModelDataSeed, ByVal ConfigItems As mstConfigItems)
            MyBase.New(seed)
            _mstConfigItems = ConfigItems

            ' Rows created in memory start with attribute 0 until a caller sets it otherwise.
            If IsNewAndUncommited Then
                FieldInt(_mstConfigItems.ConfigCollection.AttrCol) = 0
            End If
        End Sub

        ''' <summary>
        ''' Reads the user ID from the owning set, so SetUserID on mst takes effect for every row at
        ''' once.
        ''' </summary>
        Public Overrides ReadOnly Property UserID As String
            Get
                Return Me._mstConfigItems.UserID
            End Get
        End Property
    End Class

End Class

''' <summary>
''' Exposes one row as a ConfigItem; Value reads and writes the collection's value column of that
''' row.
''' </summary>
Public Class ConfigItemModel
    Inherits Garvefen.ConfigItem

    Private _config As ConfigCollectionModelset
    Private _mdl As ConfigCollectionModelset.mdlConfigItem
    Public Sub New(ByVal mdl As ConfigCollectionModelset.mdlConfigItem, ByVal ConfigItemDefinition As ConfigItemDefBase, ByVal Config As ConfigCollectionModelset)
        MyBase.New(ConfigItemDefinition)
        _mdl = mdl
        _config = Config
    End Sub

    Protected Overrides Property InternalValue As Object
        Get
            Return _mdl(_config.ValCol)
        End Get
        Set(ByVal value As Object)
            _mdl(_config.ValCol) = value
        End Set
    End Property

    Public Overrides ReadOnly Property OldValue As Object
        Get
            ' The value column as it was before uncommitted edits, so callers can compare old and
            ' new values.
            Return _mdl.OriginalFieldValue(_config.ValCol)
        End Get
    End Property

End Class
