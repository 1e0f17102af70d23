Imports System.Runtime.Remoting

<System.Runtime.InteropServices.ComVisible(False)> _
Public Class RemotingHelper

    ''' <summary>
    ''' Filled on first lookup; registrations made later stay unseen until the matching Init method
    ''' runs again.
    ''' </summary>
    Private Shared _wellKnownTypes As IDictionary
    Private Shared _wellKnownServerTypes As IDictionary

    ''' <summary>
    ''' Returns an object for the client type registered for type, or throws RemotingException when
    ''' none is registered.
    ''' </summary>
    Public Shared Function CreateProxy(ByVal type As _
                               Type) As Object

        ' First call, build and cache information on 
        ' WellKnownClientTypes.
        If _wellKnownTypes Is Nothing Then
            InitTypeCache()
        End If

        ' Obtain the WellKnownClientTypeEntry for the given 
        ' type, which might be an interface type. 
        Dim entry As WellKnownClientTypeEntry = _
            DirectCast(_wellKnownTypes(type), _
                       WellKnownClientTypeEntry)

        ' Hashtable returns Nothing for an unregistered key, so this is the only not-found signal.
        If entry Is Nothing Then
            Throw New RemotingException("Type not found")

        End If

        ' Create an instance of the real class.
        Return Activator.GetObject(entry.ObjectType, _
                                   entry.ObjectUrl)

    End Function
    ''' <summary>
    ''' Calling again replaces the cache with the current client registrations.
    ''' </summary>
    Public Shared Sub InitTypeCache()

        Dim types As New Hashtable()

        ' Build a cache of the registered well-known 
        ' client types and store it in the _wellKnownTypes 
        ' hash table.
        Dim entry As WellKnownClientTypeEntry
        For Each entry In _
        RemotingConfiguration.GetRegisteredWellKnownClientTypes()

            ' Entries with an unresolved type are skipped; Add throws if two entries share one
            ' type.
            If Not entry.ObjectType Is Nothing Then
                types.Add(entry.ObjectType, entry)
            End If
        Next

        _wellKnownTypes = types
    End Sub
    ''' <summary>
    ''' Calling again replaces the cache with the current service registrations.
    ''' </summary>
    Public Shared Sub InitServerTypeCache()

        Dim types As New Hashtable()

        ' Build a cache of the registered well-known 
        ' server types and store it in the _wellKnownServerTypes 
        ' hash table.
        Dim entry As WellKnownServiceTypeEntry
        For Each entry In _
        RemotingConfiguration.GetRegisteredWellKnownServiceTypes()

            If Not entry.ObjectType Is Nothing Then
                types.Add(entry.ObjectType, entry)
            End If
        Next

        ' Store the hash table in the _wellKnownServerTypes 
        ' member variable.
        _wellKnownServerTypes = types
    End Sub

    ''' <summary>
    ''' Like CreateProxy, but addresses the registered service type by its ObjectUri rather than a
    ''' full URL.
    ''' </summary>
    Public Shared Function GetServerObject(ByVal Type As _
                               System.Type) As Object

        ' First call, build and cache information on 
        ' well-known server types.
        If _wellKnownServerTypes Is Nothing Then
            InitServerTypeCache()
        End If

        ' Obtain the WellKnownServerTypeEntry for the given 
        ' type, which might be an interface type.
        Dim entry As WellKnownServiceTypeEntry = _
            DirectCast(_wellKnownServerTypes(Type), _
                       WellKnownServiceTypeEntry)

        If entry Is Nothing Then
            Throw New RemotingException("Type not found")

        End If

        ' Create an instance of the real class, using the 
        ' ObjectUri property to ensure that the call 
        ' can be correctly routed using the Singleton 
        ' activated type's ObjectUri value.
        Return Activator.GetObject(entry.ObjectType, _
                                   entry.ObjectUri)

    End Function
    Public Shared Sub LoadRemotingObjects(ByVal port As Integer)

        Dim entry As WellKnownServiceTypeEntry
        For Each entry In _
        RemotingConfiguration.GetRegisteredWellKnownServiceTypes()

            ' This call creates an instance of the Singleton 
            ' on the server if it has not already been created.
            Dim isoRemoteObject As System.MarshalByRefObject = _
                      Activator.GetObject(entry.ObjectType, "http://localhost:" & port & "/" & entry.ObjectUri)

            ' Register the remote Singleton instance
            isoRemoteObject.CreateObjRef(entry.ObjectType)
            ' Keyed by the object's GetType, so a later object of the same type replaces the
            ' earlier one.
            RemoteSingletonObjectsList.Instance.RegisterRemoteSingletonObject(isoRemoteObject)

        Next entry

    End Sub

End Class

''' <summary>
''' Process-wide registry holding one object per type.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class RemoteSingletonObjectsList
    Private Shared _instance As New RemoteSingletonObjectsList
    ''' <summary>
    ''' Shared, so all callers see a single table.
    ''' </summary>
    Private Shared _objects As New Hashtable

    Shared Function Instance() As RemoteSingletonObjectsList
        Return _instance
    End Function

    Private Sub New()
    End Sub

    Sub RegisterRemoteSingletonObject(ByVal obj As Object)
        ' Store a reference to the Singleton
        _objects(obj.GetType) = obj
    End Sub

    Function GetRemoteSingletonObject(ByVal type As Type) As Object
        ' Nothing when no object of that type was registered.
        Return _objects(type)
    End Function


End Class
