' Binds a grid to an entity field that holds its data source. SetScreenValue binds the grid to the
' field's value and ClearScreenValue unbinds it. GetScreenValue writes nothing to the entity but
' calls UpdateData on the grid.
Imports C1.Win.C1TrueDBGrid

Namespace NNM
Public Class CtlStrategyGridView
    Inherits CtlStrategy(Of ISOGrid)
    Sub New(ByVal FieldName As String, ByVal Ctl As ISOGrid)
        MyBase.New(FieldName, Ctl)
    End Sub
    Public Overrides Sub ClearScreenValue()
        Ctl.SetDataBinding(Nothing, "", True)
    End Sub
    ''' <summary>
    ''' Editing is switched through AllowUpdate.
    ''' </summary>
    Public Overrides Sub DisableInput()
        Ctl.AllowUpdate = False
    End Sub
    Public Overrides Sub EnableInput()
        Ctl.AllowUpdate = True
    End Sub
    Public Overrides Sub GetScreenValue()
        Ctl.UpdateData()
    End Sub
    Public Overrides Sub SetScreenValue()
        Ctl.SetDataBinding(Entity.Field(FieldName), "", True)
    End Sub
    Public Overrides ReadOnly Property SupportsValueRangeColors() As Boolean
        Get
            Return False
        End Get
    End Property
End Class
End Namespace
