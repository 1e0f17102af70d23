' Reads settings out of an XML tree under RootNode. The indexer finds the single element whose
' name matches the setting and wraps it in a ConfigItemXML. That wrapper reports the element's
' inner XML as its value.
Imports System.Xml

Public Class ConfigCollectionXML
    Inherits ConfigCollection

    Protected Property RootNode As XmlNode

    Public Class ConfigItemXML
        Inherits ConfigItem

        Private Class ConfigItemXMLDef
            Inherits ConfigItemDefBase

            Sub New(ByVal SettingName As String)
                ' The setting name doubles as the display name. The type is always String, with no
                ' default, hints or callbacks.
                MyBase.New(SettingName, SettingName, Nothing, Nothing, Nothing, Nothing, ConfigItemDefBase.ConfigItemType.String)
            End Sub
        End Class

        Protected Property Node As XmlNode

        Public Sub New(ByVal node As XmlNode)
            MyBase.New(New ConfigItemXMLDef(node.Name))
            Me.Node = node
        End Sub

        Protected Overrides Property InternalValue As Object
            Get
                ' Returns InnerXml, so child markup is included: for <Port><x/>5</Port> this gives
                ' "<x/>5", not "5".
                Return Node.InnerXml
            End Get
            Set(ByVal value As Object)
                Throw New NotImplementedException
            End Set
        End Property

        Public Overrides ReadOnly Property OldValue As Object
            Get
                ' Reads the same live node as InternalValue, so OldValue always equals the current
                ' value.
                Return Node.InnerXml
            End Get
        End Property
    End Class

    Default Public Overrides ReadOnly Property Item(ByVal SettingName As String) As ConfigItem
        Get
            ' The "//" prefix matches elements at any depth, so two <Port> elements in different
            ' branches both count. A new wrapper is built on every call.
            Dim nodes As XmlNodeList = RootNode.SelectNodes("//" & SettingName)
            If nodes.Count > 1 Then
                Throw New InvalidOperationException("More than one node found for the setting " & SettingName)
            ElseIf nodes.Count = 0 Then
                Throw New KeyNotFoundException("Node not found for the setting " & SettingName)
            Else
                Return New ConfigItemXML(nodes(0))
            End If
        End Get
    End Property

    Public Overrides Function Commit() As Boolean
        Throw New NotImplementedException
    End Function

    Protected Overrides Function InitConfigItem(ByVal ConfigItemDefinition As ConfigItemDefBase) As ConfigItem
        Throw New NotImplementedException
    End Function

    Protected Overrides Sub InitializeDefinition()
        Throw New NotImplementedException
    End Sub

    Public Overrides Sub RejectChanges()
        Throw New NotImplementedException
    End Sub

    Protected Overrides Sub RemoveInternalConfigItem(ByVal SettingName As String)
        Throw New NotImplementedException
    End Sub

End Class
