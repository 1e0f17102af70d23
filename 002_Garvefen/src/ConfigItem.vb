' Defines the base for setting collections and the item wrapper used with them. Subclasses call
' AddSection, then the Insert methods. Each Insert method builds a typed definition and hands it
' to AddItem. AddItem records the definition in a flat list and in the current section, then asks
' the subclass through InitConfigItem to back it with storage. ConfigItem pairs one definition
' with a stored value. It runs the definition's change and validation callbacks and offers typed
' views of that value.
Imports System.ComponentModel
Imports System.Drawing


Public MustInherit Class ConfigCollection

    ''' <summary>
    ''' Re-raised from the ListChanged event of the definition list, with this collection as sender.
    ''' </summary>
    Public Event ItemDefsListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)

#Region "Field Delegates"
    Public Delegate Sub ValueChangedDelegate(ByVal configItem As ConfigItem)
    ''' <summary>
    ''' Returns False to reject a value and puts the reason into failMsg through the ByRef argument.
    ''' </summary>
    Public Delegate Function ValidateDelegate(ByVal configItem As ConfigItem, ByRef failMsg As String) As Boolean
    Public Delegate Sub ConfigButtonClickDelegate(ByVal sender As Object, ByVal settingName As String)

#End Region

    Public Sections As New isoCollection(Of ConfigSection)

    ''' <summary>
    ''' Insert methods always add to the most recently added section, so AddSection must be called
    ''' before any Insert call.
    ''' </summary>
    Private _currSection As ConfigSection = Nothing
    Public Sub AddSection(ByVal path As String, ByVal helpPath As String)
        Dim cs As New ConfigSection(Me, path, helpPath)
        Sections.Add(cs)
        _currSection = cs
    End Sub

    ''' <summary>
    ''' Field initialisers run before this body, so _itemDefs already exists when the handler is
    ''' attached.
    ''' </summary>
    Public Sub New()
        AddHandler _itemDefs.ListChanged, AddressOf OnItemDefsListChanged
    End Sub

    Public Sub InsertBool(ByVal settingName As String,
                          ByVal displayName As String,
                          ByVal defaultVal As Boolean, Optional ByVal hints As String = "",
                          Optional ByVal valueChanged As ValueChangedDelegate = Nothing,
                          Optional ByVal validate As ValidateDelegate = Nothing)
        AddItem(New ConfigItemDefBool(settingName, displayName, defaultVal, hints, valueChanged, validate))
    End Sub

    ''' <summary>
    ''' min and max are only stored on the definition; nothing here checks values against them.
    ''' </summary>
    Protected Sub InsertInt(ByVal settingName As String,
                            ByVal displayName As String,
                            ByVal defaultVal As Integer, ByVal min As Integer, ByVal max As Integer, Optional ByVal hints As String = "",
                            Optional ByVal valueChanged As ValueChangedDelegate = Nothing,
                            Optional ByVal validate As ValidateDelegate = Nothing)
        AddItem(New ConfigItemDefInt(settingName, displayName, defaultVal, min, max, hints, valueChanged, validate))
    End Sub

    Protected Sub InsertList(ByVal SettingName As String,
                             ByVal displayName As String,
                             ByVal items As Dictionary(Of String, String),
                             ByVal defaultVal As String, Optional ByVal hints As String = "",
                             Optional ByVal valueChanged As ValueChangedDelegate = Nothing,
                             Optional ByVal validate As ValidateDelegate = Nothing)
        AddItem(New ConfigItemDefList(SettingName, displayName, items, defaultVal, hints, valueChanged, validate))
    End Sub

    Protected Sub InsertTime(ByVal SettingName As String,
                             ByVal displayname As String,
                             ByVal defaultVal As String, Optional ByVal hints As String = "",
                             Optional ByVal valueChanged As ValueChangedDelegate = Nothing,
                             Optional ByVal validate As ValidateDelegate = Nothing)
        AddItem(New ConfigItemDefTime(SettingName, displayname, defaultVal, hints, valueChanged, validate))
    End Sub

    Protected Sub InsertColorButton(ByVal SettingName As String,
                                     ByVal displayname As String,
                                     ByVal defaultVal As Color, Optional ByVal hints As String = "",
                                     Optional ByVal valueChanged As ValueChangedDelegate = Nothing,
                                     Optional ByVal validate As ValidateDelegate = Nothing)
        AddItem(New ConfigItemDefColorButton(SettingName, displayname, defaultVal, hints, valueChanged, validate))
    End Sub

    Protected Sub InsertString(ByVal SettingName As String,
                               ByVal DisplayName As String,
                               ByVal defaultVal As String, Optional ByVal hints As String = "",
                               Optional ByVal valueChanged As ValueChangedDelegate = Nothing,
                               Optional ByVal validate As ValidateDelegate = Nothing,
                               Optional ByVal FieldButtonCaption As String = "",
                               Optional ByVal FieldButtonClicked As ConfigButtonClickDelegate = Nothing)
        AddItem(New ConfigItemDefString(SettingName, DisplayName, defaultVal,
                                        hints, valueChanged, validate,
                                        FieldButtonCaption, FieldButtonClicked))
    End Sub

    ''' <summary>
    ''' A label goes into the section and the definition list but never reaches InitConfigItem, so
    ''' it has no stored value.
    ''' </summary>
    Protected Sub InsertLabel(ByVal ControlName As String, ByVal text As String)
        Dim laDef As New ConfigItemDefLabel(ControlName, text)
        _currSection.Defs.Add(laDef)
        _itemDefs.Add(laDef)
    End Sub

    ''' <summary>
    ''' A line goes only into the current section, so ItemDefinitions never contains lines.
    ''' </summary>
    Protected Sub InsertLine()
        _currSection.Defs.Add(New ConfigItemDefLine)
    End Sub


    ''' <summary>
    ''' The definition is registered before InitConfigItem runs, so the subclass sees it already
    ''' listed.
    ''' </summary>
    Private Sub AddItem(ByVal itemDef As ConfigItemDefBase)
        _itemDefs.Add(itemDef)
        _currSection.Defs.Add(itemDef)
        InitConfigItem(itemDef)
    End Sub

    ''' <summary>
    ''' Removes the definition from its section, then from the flat list, then the subclass's stored
    ''' item, in that order.
    ''' </summary>
    Protected Sub RemoveItem(ByVal SettingName As String)

        Dim deleteDef As ConfigItemDefBase = Nothing
        For Each cs As ConfigSection In Sections
            For Each def As ConfigItemDefBase In cs.Defs
                ' Matches regardless of case. Exit For leaves only the inner loop, so every
                ' section is still visited.
                If def.SettingName.ToLower = SettingName.ToLower Then
                    deleteDef = def
                    Exit For
                End If
            Next
            If deleteDef IsNot Nothing Then
                cs.Defs.Remove(deleteDef)
            End If
        Next

        _itemDefs.Remove(_itemDefs.FindObject("SettingName=" + SettingName))

        RemoveInternalConfigItem(SettingName)
    End Sub

    Public MustOverride Function Commit() As Boolean

    ''' <summary>
    ''' Checks sections in order and stops at the first failure. failSection is set only then, and
    ''' failMsg and failField come from that section's Validate.
    ''' </summary>
    Public Function Validate(ByRef failMsg As String, ByRef failSection As ConfigSection, ByRef failField As String) As Boolean
        For Each cs As ConfigSection In Sections
            If Not cs.Validate(failMsg, failField) Then
                failSection = cs
                Return False
            End If
        Next
        Return True
    End Function

    Private ReadOnly _itemDefs As New isoCollection(Of ConfigItemDefBase)
    Public ReadOnly Property ItemDefinitions As ConfigItemDefBase()
        Get
            Return _itemDefs.ToArray
        End Get
    End Property

    Protected Sub OnItemDefsListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
        RaiseEvent ItemDefsListChanged(Me, e)
    End Sub

    Protected MustOverride Function InitConfigItem(ByVal ConfigItemDefinition As ConfigItemDefBase) As ConfigItem
    Protected MustOverride Sub InitializeDefinition()

    Default Public MustOverride ReadOnly Property Item(ByVal SettingName As String) As ConfigItem
    Protected MustOverride Sub RemoveInternalConfigItem(ByVal SettingName As String)
    Public MustOverride Sub RejectChanges()

    ''' <summary>
    ''' Pairs are split on "|" and "^", with the text after "^" as the key: "Red^1|Blue^2" gives
    ''' {"1":"Red","2":"Blue"}. A piece without "^" uses itself as key and value, and a repeated key
    ''' throws ArgumentException.
    ''' </summary>
    Protected Function ListDataStr(ByVal ListConstruct As String) As Dictionary(Of String, String)
        Dim tmpListData As New Dictionary(Of String, String)
        Dim sets = ListConstruct.Split("|")
        For Each s As String In sets
            Dim keyValue = s.Split("^")
            tmpListData.Add(keyValue.Last, keyValue.First)
        Next
        Return tmpListData
    End Function
End Class

Public MustInherit Class ConfigItem

    Public ConfigItemDefinition As ConfigItemDefBase

    Protected MustOverride Property InternalValue As Object
    Public MustOverride ReadOnly Property OldValue As Object

    Public ReadOnly Property SettingName As String
        Get
            Return ConfigItemDefinition.SettingName
        End Get
    End Property

    Public Sub New(ByVal ConfigItemDefinition As ConfigItemDefBase)
        Me.ConfigItemDefinition = ConfigItemDefinition
    End Sub

    ''' <summary>
    ''' With no validation delegate every value passes.
    ''' </summary>
    Public Function Validate(ByRef failMsg As String) As Boolean
        If ConfigItemDefinition.Validate IsNot Nothing AndAlso Not ConfigItemDefinition.Validate.Invoke(Me, failMsg) Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Property Value As Object
        Get
            Return InternalValue
        End Get
        Set(ByVal value As Object)
            ' Writes and raises ValueChanged only when the value differs, so setting 5 over a
            ' stored 5 does nothing. Equals uses the stored object's type, so a stored Integer 5
            ' against a String "5" counts as a change.
            If (InternalValue IsNot Nothing AndAlso Not InternalValue.Equals(value)) OrElse (InternalValue Is Nothing And value IsNot Nothing) Then
                InternalValue = value
                If ConfigItemDefinition.ValueChanged IsNot Nothing Then
                    ConfigItemDefinition.ValueChanged.Invoke(Me)
                End If
            End If
        End Set
    End Property

    Public ReadOnly Property IsNull As Boolean
        Get
            ' Checks for DBNull rather than Nothing, so an item whose stored value is Nothing is
            ' not reported as null.
            Return IsDBNull(Value)
        End Get
    End Property

    ''' <summary>
    ''' The typed properties convert on read through the GenericADO helpers. On write they pass the
    ''' boxed value through Value, so change detection and ValueChanged still apply.
    ''' </summary>
    Public Property ValueStr As String
        Get
            Return GenericADO.DbStr(Value)
        End Get
        Set(ByVal value As String)
            Me.Value = value
        End Set
    End Property

    Public Property ValueInt As Integer
        Get
            Return GenericADO.DbInt(Value)
        End Get
        Set(ByVal value As Integer)
            Me.Value = value
        End Set
    End Property

    Public Property ValueDouble As Double
        Get
            Return GenericADO.DbDbl(Value)
        End Get
        Set(ByVal value As Double)
            Me.Value = value
        End Set
    End Property

    Public Property ValueBool As Boolean
        Get
            Return GenericADO.DbBool(Value)
        End Get
        Set(ByVal value As Boolean)
            Me.Value = value
        End Set
    End Property
End Class
