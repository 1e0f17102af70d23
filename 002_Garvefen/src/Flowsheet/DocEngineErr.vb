Namespace Flowsheet

''' <summary>
''' The error a FlowsheetDocEngine holds: its text and how the caller goes on after it.
''' </summary>
Public Class DocEngineErr
    Public ReadOnly Property Text As String
    Public ReadOnly Property ErrType As DocEngineErrType

    Public Sub New(ByVal Text As String, ByVal ErrType As DocEngineErrType)
        Me.Text = Text
        Me.ErrType = ErrType
    End Sub
End Class

''' <summary>
''' Filters of a FlowsheetDocEngine batch. A blank DeptID means every department.
''' </summary>
Public Class DocEngineFilters
    Public Property DeptID As String = ""
End Class

End Namespace
