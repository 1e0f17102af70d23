' Defines serializable data containers that data providers publish: a single value with its unit,
' timestamp, type and emphasis, and a table pairing column heading definitions with a DataTable of
' rows. The DataContract and DataMember attributes mark which properties a DataContractSerializer
' writes and reads. The column heading's emphasis interpreter has no DataMember, so it is left out
' of serialized output. Parameterless constructors let objects be built empty and filled property
' by property.
Imports System.Runtime.Serialization
Imports Garvefen.Dashboard.Interfaces

Namespace Dashboard
''' <summary>
''' Used to provide a common mechanism for all data providers.
''' NOTE THAT THE DATA PUBLISHER DATA PROVIDER INTERFACE IS TO MOVE AWAY FROM SINGLE ITEMS AND ANY SINGLE ITEMS SHOULD BE HANDLED AS 1x1 LISTS
''' </summary>
<DataContract()> Public Class DataPublisherDataObjectSingleValue
    Inherits DataPublisherDataObjectBase
    Implements ISingleValue

    <DataMember()> Public Property type As ValueTypeEnum Implements ISingleValue.type
    <DataMember()> Public Property uom As String Implements ISingleValue.uom
    <DataMember()> Public Property value As Object Implements ISingleValue.value
    <DataMember()> Public Property valueDateTime As Date? Implements ISingleValue.valueDateTime
    <DataMember()> Public Property emphasis As ValueEmphasisEnum Implements ISingleValue.emphasis

    ''' <summary>
    ''' Sets every property except emphasis, which keeps the enum's default (zero) value until it is
    ''' assigned separately.
    ''' </summary>
    Public Sub New(value As Object, valueDateTime As Date?, uom As String, type As ValueTypeEnum)
        Me.value = value
        Me.valueDateTime = valueDateTime
        Me.uom = uom
        Me.type = type
    End Sub

    Public Sub New()

    End Sub
End Class

<DataContract()> Public Class DataPublisherDataObjectTable
    Inherits DataPublisherDataObjectBase
    Implements IObjectTable

    ''' <summary>
    ''' Both table properties start as empty collections rather than Nothing, so callers can add
    ''' headings and rows straight away.
    ''' </summary>
    <DataMember()> Public Property ColumnHeadings As IList(Of IColumnHeaderDefinition) = New List(Of IColumnHeaderDefinition) Implements IObjectTable.ColumnHeadings
    <DataMember()> Public Property ListData As New DataTable Implements IObjectTable.ListData
End Class

<DataContract()> Public Class DataPublisherDataObjectColumnHeaderDefinition
    Implements IColumnHeaderDefinition

    <DataMember()> Public Property dataType As ValueTypeEnum Implements IColumnHeaderDefinition.dataType
    <DataMember()> Public Property text As String Implements IColumnHeaderDefinition.text
    <DataMember()> Public Property width As Double Implements IColumnHeaderDefinition.width
    <DataMember()> Public Property uom As String Implements IColumnHeaderDefinition.uom


    Public Property ValueEmphasisInterpreter As IValueEmphasisInterpreter Implements IColumnHeaderDefinition.ValueEmphasisInterpreter


    ''' <summary>
    ''' The width is taken as an Integer and widened to the Double property, so 120 becomes 120.0.
    ''' </summary>
    Public Sub New(text As String, dataType As ValueTypeEnum, width As Integer)
        Me.text = text
        Me.dataType = dataType
        Me.width = width
    End Sub

    Public Sub New()

    End Sub
End Class
End Namespace
