Imports System.Runtime.Serialization
Imports Garvefen.Dashboard.Interfaces

Namespace Dashboard
''' <summary>
''' Common base of the data objects the publisher hands to its subscriptions.
''' </summary>
<DataContract()> Public MustInherit Class DataPublisherDataObjectBase
    Implements IDataObject
End Class
End Namespace
