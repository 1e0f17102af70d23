' Pairs a FHIR object with the concrete type used to serialize it and the DataRow builder that
' NeoDataFunctions supplies for that type. All serialization and comparison go through
' FHIRUtilities with DerivedType as target.
Imports System.Xml.Serialization
Namespace Dashboard.FHIR
    Public Class GenericResource(Of T)
        Public obj As T
        Public Property factory As DerivedTypeFactoryMethodDelegate
        Public Property DerivedType As Type
        ''' <summary>
        ''' Throws NotSupportedException unless derivedType is MedicationRequest, Patient or
        ''' Condition, since GetFactoryForType knows only those.
        ''' </summary>
        Public Sub New(derivedType As Type)
            Me.DerivedType = derivedType
            factory = NeoDataFunctions.GetFactoryForType(derivedType)
        End Sub

        ''' <summary>
        ''' Equal when both XML texts under DerivedType match; a GenericResource argument is
        ''' unwrapped to its obj first, anything else is serialized as is.
        ''' </summary>
        Public Overrides Function Equals(obj As Object) As Boolean
            Dim other As Object = obj
            If TypeOf obj Is GenericResource(Of T) Then other = DirectCast(obj, GenericResource(Of T)).obj
            If FHIRUtilities.SerializeResourceToXmlText(Me.obj, DerivedType) <> _
                FHIRUtilities.SerializeResourceToXmlText(other, DerivedType) Then
                Return False
            Else
                Return True
            End If
        End Function

        Public Function SerializeToXMLText() As String
            Return FHIRUtilities.SerializeResourceToXmlText(obj, DerivedType)
        End Function

        Public Sub DeserializeFromXMLText(xmlText As String)
            obj = CType(FHIRUtilities.DeserializeFromXML(xmlText, DerivedType), T)
        End Sub
    End Class

End Namespace
