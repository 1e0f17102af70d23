Namespace Dashboard.Interfaces

''' <summary>
''' The data a publisher hands to a panel: a single value, a table or a chart (see the interfaces
''' that inherit it).
''' </summary>
Public Interface IDataObject
End Interface

End Namespace
