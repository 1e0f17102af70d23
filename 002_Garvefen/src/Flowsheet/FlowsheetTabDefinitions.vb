' Lazily caches the live and DRAFT tab definitions, each built by mstTabDefinition from its own
' table on the first read while the field is Nothing. ClearDefinitions makes both reload on their
' next read.
Option Strict Off
Option Explicit On
Namespace Flowsheet
Public Class FlowsheetTabDefinitions

    Private Shared _TabDefinitions As mstTabDefinition
    Private Shared _TabDefinitionsDRAFT As mstTabDefinition

    Public Shared Property TabDefinitions() As mstTabDefinition
        Get
            If _TabDefinitions Is Nothing Then
                _TabDefinitions = New mstTabDefinition("SELECT * FROM TabDefinitions", False)
            End If
            Return _TabDefinitions
        End Get
        Set(ByVal Value As mstTabDefinition)
            _TabDefinitions = Value
        End Set
    End Property

    Public Shared Property TabDefinitionsDRAFT() As mstTabDefinition
        Get
            If _TabDefinitionsDRAFT Is Nothing Then
                ' True marks the draft set, where the live getter passes False.
                _TabDefinitionsDRAFT = New mstTabDefinition("SELECT * FROM TabDefinitionsDRAFT", True)
            End If
            Return _TabDefinitionsDRAFT
        End Get
        Set(ByVal Value As mstTabDefinition)
            _TabDefinitionsDRAFT = Value
        End Set
    End Property

    Public Shared Sub ClearDefinitions()
        _TabDefinitions = Nothing
        _TabDefinitionsDRAFT = Nothing
    End Sub

    Public Shared Function TabCaption(ByVal tableName As String) As String
        ' Reads only the live set, looking up the tab by table name and returning its Caption
        ' field.
        Return TabDefinitions.Item(tableName).FieldStr("Caption")
    End Function

End Class
End Namespace
