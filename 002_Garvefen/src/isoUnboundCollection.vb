''' <summary>
''' Collection whose AllowEdit always returns False, hidden from property browsers.
''' </summary>
Public Class isoUnboundCollection(Of T)
    Inherits isoCollection(Of T)
    <System.ComponentModel.Browsable(False)> Public ReadOnly Property AllowEdit() As Boolean
        Get
            Return False
        End Get
    End Property
End Class
