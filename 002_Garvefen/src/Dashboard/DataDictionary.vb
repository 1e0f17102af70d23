' Describes dashboard measures and panel classes in a form that can be stored as database rows and
' rebuilt from them. NDMeasurementDefinition carries a measure's label, GUID, data object type and
' sample value, plus where its data comes from: a table and field, or a calculated name, as chosen
' by MeasureInternalType. Shared Create... functions build new definitions, and the DataRow
' constructor restores a stored one, deserializing its sample value and, through the
' ExtraInformation setter, its column list. ExtraInformation converts Columns to DataContract XML
' and back according to InternalDataType and CalculatedFieldName, so both must be set before it is
' read or written. NDPanelClass groups measures under a named, flagged GUID.
Option Explicit On
Option Infer Off

Imports System.Runtime.Serialization
Imports System.IO
Imports System.xml.Serialization


Namespace Dashboard


''' <summary>
''' This class provides a .Net-independent way of declaring measure and class Definitions which *ARE* GUID-based (ie. their
''' internal IDs rarely will change)
''' </summary>
Public Class NDMeasurementDefinition
    Implements Interfaces.IMeasurementDefinition

    Private _label As String
    Private _defID As Guid
    Private _type As Interfaces.DataObjectTypeEnum
    Private _sampleValue As Interfaces.IDataObject
    ''' <summary>
    ''' Stays Nothing until the first AddSecondaryMeasure call, because no constructor creates it,
    ''' so SecondaryMeasure can return Nothing.
    ''' </summary>
    Private _secondaryMeasures As List(Of Interfaces.IMeasurementDefinition)
    ''' <summary>
    ''' Kept exactly as the constructor or setter received it; nothing in this class parses it into
    ''' _secondaryMeasures, so the text and the list are independent of each other.
    ''' </summary>
    Private _secondaryMeasuresGUIDList As String

#Region "IMeasurementDefinition interface implementattion"
    Public ReadOnly Property Label() As String Implements Interfaces.IMeasurementDefinition.Label
        Get
            Return _label
        End Get
    End Property

    Public ReadOnly Property MeasurementDefID() As System.Guid Implements Interfaces.IMeasurementDefinition.MeasurementDefID
        Get
            Return _defID
        End Get
    End Property

    Public ReadOnly Property DataObjectType() As Garvefen.Dashboard.Interfaces.DataObjectTypeEnum Implements Garvefen.Dashboard.Interfaces.IMeasurementDefinition.DataObjectType
        Get
            Return _type
        End Get
    End Property

    Public ReadOnly Property SampleValue() As Interfaces.IDataObject Implements Interfaces.IMeasurementDefinition.SampleValue
        Get
            Return _sampleValue
        End Get
    End Property

    Public Sub SetSampleValue(ByVal value As Interfaces.IDataObject)
        _sampleValue = value
    End Sub

    ''' <summary>
    ''' Returns the same fixed GUID for every definition, so all measures of this class refer to one
    ''' quick-view panel class; a new Guid value is built on each read.
    ''' </summary>
    Public ReadOnly Property QuickViewPanelClassGUID As Guid Implements Interfaces.IMeasurementDefinition.QuickViewPanelClassGUID
        Get
            Return New Guid("C3D588BB-8C7E-46E3-A247-DB876531B19B")
        End Get
    End Property

    ''' <summary>
    ''' Like QuickViewPanelClassGUID, this is one fixed GUID shared by every instance.
    ''' </summary>
    Public ReadOnly Property FullViewPanelClassGUID As Guid Implements Interfaces.IMeasurementDefinition.FullViewPanelClassGUID
        Get
            Return New Guid("C9B81E9C-A07C-4BE6-8BF4-A37279C54C26")
        End Get
    End Property

    ''' <summary>
    ''' Hands out the live list rather than a copy, and it is Nothing until AddSecondaryMeasure has
    ''' run once.
    ''' </summary>
    Public ReadOnly Property SecondaryMeasure() As System.Collections.Generic.IList(Of Interfaces.IMeasurementDefinition) Implements Interfaces.IMeasurementDefinition.SecondaryMeasure
        Get
            Return _secondaryMeasures
        End Get
    End Property
#End Region

    Public Sub AddSecondaryMeasure(ByVal newMeasure As NDMeasurementDefinition)
        ' Creates the list lazily on the first add, so a definition with no secondary measures
        ' keeps it Nothing.
        If _secondaryMeasures Is Nothing Then
            _secondaryMeasures = New List(Of Interfaces.IMeasurementDefinition)
        End If

        _secondaryMeasures.Add(newMeasure)
    End Sub

    Public Property secondaryMeasuresGUIDList() As String
        Get
            Return _secondaryMeasuresGUIDList
        End Get
        Set(ByVal value As String)
            _secondaryMeasuresGUIDList = value
        End Set
    End Property

    ''' <summary>
    '''  Creates a measure definition; normally called through the Create... factory methods
    ''' </summary>
    ''' <param name="label"></param>
    ''' <param name="measurementID"></param>
    ''' <param name="type"></param>
    ''' <param name="sampleVal"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal label As String, ByVal measurementID As Guid, ByVal type As Interfaces.DataObjectTypeEnum, ByVal sampleVal As Interfaces.IDataObject, ByVal secondaryMeasuresList As String, internalType As MeasureInternalType, tableName As String, fieldName As String, tablePrimaryKeyName As String, CalculatedFieldName As String)
        _label = label
        _defID = measurementID
        _type = type
        _sampleValue = sampleVal
        Me.secondaryMeasuresGUIDList = secondaryMeasuresList
        ' InternalDataType and CalculatedFieldName must be in place before ExtraInformation is
        ' read or assigned, because both serializer routines branch on them; the DataRow
        ' constructor relies on this by chaining here first.
        InternalDataType = internalType
        _tableName = tableName
        _fieldName = fieldName
        PrimaryKeyColumnName = tablePrimaryKeyName
        Me.CalculatedFieldName = CalculatedFieldName
    End Sub

    ''' <summary>
    ''' Reads a definition back from a DashboardMeasures row, as WriteMeasureToDB stored it.
    ''' </summary>
    Public Sub New(ByVal dr As DataRow)
        ' Chains to the main constructor first so the type and calculated name are known before
        ' ExtraInformation and SampleValue are decoded below; the sample is passed as Nothing and
        ' filled in afterwards.
        Me.New(GenericADO.DbStr(dr("Label")), New Guid(dr("MeasureGUID").ToString), CType(GenericADO.DbInt(dr("DataObjectType")), Interfaces.DataObjectTypeEnum), Nothing, GenericADO.DbStr(dr("SecondaryMeasures")), CType(GenericADO.DbInt(dr("InternalDataType")), MeasureInternalType), GenericADO.DbStr(dr("TableName")), GenericADO.DbStr(dr("FieldName")), GenericADO.DbStr(dr("PKFieldName")), GenericADO.DbStr(dr("CalculatedFieldName")))
        FHIRResourceType = GenericADO.DbStr(dr("FHIRResourceType"))
        CalculatedFieldIsPatientSpecific = GenericADO.DbBool(dr("CalculatedFieldIsPatientSpecific"))
        ' The setter deserializes straight into Columns, so an empty column skips it and Columns
        ' keeps its default empty list.
        If GenericADO.DbStr(dr("ExtraInformation")) <> "" Then ExtraInformation = GenericADO.DbStr(dr("ExtraInformation"))

        Dim serializer As DataContractSerializer
        ' Single-value measures (Field, CalculatedField) keep their sample as a List of
        ' DataPublisherDataObjectSingleValue; Table and CalculatedTable keep a
        ' DataPublisherDataObjectTable, with its column header types registered as known types so
        ' the serializer can resolve them.
        Select Case InternalDataType
            Case MeasureInternalType.Field, MeasureInternalType.CalculatedField
                serializer = New DataContractSerializer(GetType(List(Of DataPublisherDataObjectSingleValue)))
            Case Else
                serializer = New DataContractSerializer(GetType(DataPublisherDataObjectTable), New Type() {GetType(DataPublisherDataObjectColumnHeaderDefinition), GetType(Interfaces.IColumnHeaderDefinition), GetType(List(Of DataPublisherDataObjectColumnHeaderDefinition)), GetType(List(Of Interfaces.IColumnHeaderDefinition))})
        End Select
        ' An empty SampleValue column leaves _sampleValue Nothing; otherwise the XML text is read
        ' through an XmlReader and cast to IDataObject, and CType throws if the result does not
        ' implement it.
        If GenericADO.DbStr(dr("SampleValue")) <> "" Then
            _sampleValue = CType(serializer.ReadObject(Xml.XmlReader.Create(New StringReader(GenericADO.DbStr(dr("SampleValue"))))), Interfaces.IDataObject)
        End If
    End Sub

    ''' <summary>
    ''' Each call mints a new GUID with Guid.NewGuid, so two calls with the same arguments give two
    ''' distinct measures; the overload below takes the GUID from the caller instead.
    ''' </summary>
    Public Shared Function CreateFieldMeasure(label As String, sampleVal As Garvefen.Dashboard.Interfaces.IDataObject, secondaryMeasuresList As String, tableName As String, fieldName As String, tablePrimaryKeyName As String) As NDMeasurementDefinition
        Return New NDMeasurementDefinition(label, Guid.NewGuid, Interfaces.DataObjectTypeEnum.SingleValue, sampleVal, secondaryMeasuresList, Garvefen.Dashboard.NDMeasurementDefinition.MeasureInternalType.Field, tableName, fieldName, tablePrimaryKeyName, Nothing)
    End Function

    ''' <summary>
    ''' Identical to the overload above except that the caller supplies the GUID, so repeated calls
    ''' can describe the same measure ID.
    ''' </summary>
    Public Shared Function CreateFieldMeasure(label As String, guid As System.Guid, sampleVal As Garvefen.Dashboard.Interfaces.IDataObject, secondaryMeasuresList As String, tableName As String, fieldName As String, tablePrimaryKeyName As String) As NDMeasurementDefinition
        Return New NDMeasurementDefinition(label, guid, Interfaces.DataObjectTypeEnum.SingleValue, sampleVal, secondaryMeasuresList, Garvefen.Dashboard.NDMeasurementDefinition.MeasureInternalType.Field, tableName, fieldName, tablePrimaryKeyName, Nothing)
    End Function

    Public Shared Function CreateCalculatedFieldMeasure(label As String, sampleVal As Garvefen.Dashboard.Interfaces.IDataObject, secondaryMeasuresList As String, CalculatedFieldName As String, IsPatientSpecific As Boolean) As NDMeasurementDefinition
        Dim measure As NDMeasurementDefinition
        ' Table, field and key names are Nothing, so TableName reports "Calculated" and FieldName
        ' reports the calculated name; patient specificity has no constructor parameter, hence the
        ' assignment afterwards.
        measure = New NDMeasurementDefinition(label, Guid.NewGuid, Interfaces.DataObjectTypeEnum.SingleValue, sampleVal, secondaryMeasuresList, MeasureInternalType.CalculatedField, Nothing, Nothing, Nothing, CalculatedFieldName)
        measure.CalculatedFieldIsPatientSpecific = IsPatientSpecific
        Return measure
    End Function

    Public Shared Function CreateTableMeasure(label As String, sampleVal As Garvefen.Dashboard.Interfaces.IDataObject, secondaryMeasuresList As String, tableName As String, tablePrimaryKeyName As String, cols As List(Of NDMeasurementDefinition.IColumnInfo), fhirResourceType As String) As NDMeasurementDefinition
        Dim measure As NDMeasurementDefinition

        ' FieldName is Nothing for tables; with InternalDataType Table, the ExtraInformation
        ' getter later serializes Columns as TableColumnInfo items.
        measure = New NDMeasurementDefinition(label, Guid.NewGuid, Interfaces.DataObjectTypeEnum.ObjectTable, sampleVal, secondaryMeasuresList, MeasureInternalType.Table, tableName, Nothing, tablePrimaryKeyName, Nothing)
        measure.Columns = cols
        measure.FHIRResourceType = fhirResourceType
        Return measure
    End Function

    Public Shared Function CreateCalculatedTableMeasure(label As String, sampleVal As Garvefen.Dashboard.Interfaces.IDataObject, secondaryMeasuresList As String, tableName As String, cols As List(Of NDMeasurementDefinition.IColumnInfo), CalculatedFieldName As String, IsPatientSpecific As Boolean) As NDMeasurementDefinition
        Dim measure As NDMeasurementDefinition

        'We don't pass a primary key, as it is not important for Calculated Tables...
        measure = New NDMeasurementDefinition(label, Guid.NewGuid, Interfaces.DataObjectTypeEnum.ObjectTable, sampleVal, secondaryMeasuresList, MeasureInternalType.CalculatedTable, tableName, Nothing, Nothing, CalculatedFieldName)
        ' Replaces the default list with the caller's own list; ExtraInformation only serializes
        ' these columns when CalculatedFieldName is WeightBreakdown in any case, and stores an
        ' empty string for CurPtList and every other name.
        measure.Columns = cols
        measure.CalculatedFieldIsPatientSpecific = IsPatientSpecific
        Return measure
    End Function

#Region "Internal variables"
    ''' <summary>
    ''' Selects how the measure's data is located and which serializer SampleValue and
    ''' ExtraInformation use; the factories pair Field and CalculatedField with SingleValue objects,
    ''' and Table and CalculatedTable with ObjectTable.
    ''' </summary>
    Public Enum MeasureInternalType
        Field 'Normally in the form: PatData.Age, PatData.Gender....
        Table 'Normally in the form: PathReps, OrganData...

        CalculatedField  'Any field which is not simply read from particular column in the database...(like LastCreatinine, LastWTXDifferential, PrescribedMedications... [=Av. Over Last Year], etc...
        CalculatedTable
    End Enum

    ''' <summary>
    ''' Set by the main constructor; changing it later changes how ExtraInformation encodes and
    ''' decodes Columns.
    ''' </summary>
    Friend Property InternalDataType() As MeasureInternalType

    Private _tableName As String

    ''' <summary>
    ''' Returns the Database Name associated with this Measure...
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property TableName() As String
        Get
            ' VB string comparison treats Nothing as equal to "", so a measure without a
            ' calculated name falls through to the stored table name.
            If Me.CalculatedFieldName <> "" Then
                Return "Calculated"
            Else
                Return _tableName
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the internal Field name associated with a Measure. 
    ''' </summary>
    ''' <returns>
    ''' It will return simply the database field name for simple direct fields.
    ''' </returns>
    Private _fieldName As String
    Friend ReadOnly Property FieldName() As String
        Get
            ' Same test as TableName: for a calculated field named LastCreatinine, TableName gives
            ' "Calculated" and FieldName gives "LastCreatinine", whatever _fieldName holds.
            If Me.CalculatedFieldName <> "" Then
                'only direct fields need to be expressed using the full name of the table.field ...
                'really these ones are not here not for the benefit of the xxxHelper classes (which do the persistence)
                'but to ensure the integrity of the various unique indexing structures throughout the app!
                Return Me.CalculatedFieldName
            Else
                Return _fieldName
            End If
        End Get
    End Property

    'Will be set to the name of the hidden GUID PK-column returned when loading this table
    'this column is used in the remove process...  
    Friend Property PrimaryKeyColumnName() As String

    ''' <summary>
    '''  It is used when invoking a Stored Procedured instead of a simple extraction from the relevant table
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Property CalculatedFieldName() As String


    ''' <summary>
    ''' Works as a string view of Columns rather than plain storage: each read rebuilds
    ''' _extraInformation from the current Columns, and each write replaces Columns from the given
    ''' XML.
    ''' </summary>
    Friend Property ExtraInformation() As String
        Get
            SerializeExtraInformation()
            Return _extraInformation
        End Get
        Set(ByVal value As String)
            _extraInformation = value
            ' Runs after the value is stored because DeserializeExtraInformation reads
            ' _extraInformation; for types it does not handle, Columns is left unchanged.
            DeserializeExtraInformation()
        End Set
    End Property

    ''' <summary>
    ''' For calculated fields, determines whether the measure depends on the patient (otherwise, it is only org specific)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Property CalculatedFieldIsPatientSpecific As Boolean

    ''' <summary>
    ''' Restored from the DataRow and set by CreateTableMeasure; the other factories leave it
    ''' Nothing.
    ''' </summary>
    Friend Property FHIRResourceType As String

#Region " ALL ABOUT TABLE DATA MODELS...  AKA COLUMNS ETC"
    ''' <summary>
    ''' Marker interface with no members, which lets Columns hold both TableColumnInfo and
    ''' ComputedTableColumnInfo items.
    ''' </summary>
    Public Interface IColumnInfo
    End Interface


    ''' <summary>
    ''' Describes one column read directly from the measure's table; only DataMember properties are
    ''' written into ExtraInformation.
    ''' </summary>
    <DataContract>
    Friend Class TableColumnInfo : Implements IColumnInfo
        <DataMember>
        Public Property DBField As String
        <DataMember>
        Public Property HeaderText As String
        <DataMember>
        Public Property DataType As Interfaces.ValueTypeEnum
        <DataMember>
        Public Property XPath As String
        <DataMember>
        Public Property WidthAsPercentage As Integer
        Public Sub New()

        End Sub

        Public Sub New(dbField As String, headerText As String, dataType As Interfaces.ValueTypeEnum, xPath As String, WidthAsPercentage As Integer)

            Me.DBField = dbField
            Me.HeaderText = headerText
            Me.DataType = dataType
            Me.XPath = xPath
            Me.WidthAsPercentage = WidthAsPercentage
        End Sub


    End Class

    ''' <summary>
    ''' Describes a column produced by an expression and filter rather than by a database field;
    ''' ExtraInformation stores these for the WeightBreakdown calculated table.
    ''' </summary>
    <DataContract>
    Friend Class ComputedTableColumnInfo : Implements IColumnInfo
        <DataMember>
        Public Property Expression As String
        <DataMember>
        Public Property Filter As String
        <DataMember>
        Public Property TextDescription As String
        <DataMember>
        Public Property WidthAsPercentage As Integer
        <DataMember>
        Public Property DataType As Interfaces.ValueTypeEnum

        Public Sub New()

        End Sub

        Public Sub New(expression As String, filter As String, textDescription As String, widthAsPercentage As Integer, dataType As Interfaces.ValueTypeEnum)

            Me.Expression = expression
            Me.Filter = filter
            Me.DataType = dataType
            Me.TextDescription = textDescription
            Me.WidthAsPercentage = widthAsPercentage
        End Sub


    End Class

    ''' <summary>
    ''' Starts as an empty list on every instance, so measures created without columns, and rows
    ''' with empty ExtraInformation, expose zero columns instead of Nothing.
    ''' </summary>
    Friend Property Columns As List(Of IColumnInfo) = New List(Of IColumnInfo)
#End Region

#Region "Extrainformation Serializer/deserializer"
    ''' <summary>
    ''' Holds the last serialized or assigned XML, so it is only current right after the
    ''' ExtraInformation getter or setter has run.
    ''' </summary>
    Dim _extraInformation As String
    ''' <summary>
    ''' Fetches me.columns and packages them in one string for storage in the DB
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SerializeExtraInformation()
        Dim x As System.IO.MemoryStream = New MemoryStream
        ' Known types let the serializer handle the list types besides the root contract;
        ' DeserializeExtraInformation declares the same three, so both directions agree.
        Dim knowTypes As New List(Of Type)(New Type() {GetType(List(Of TableColumnInfo)),
                                               GetType(List(Of ComputedTableColumnInfo)),
                                               GetType(List(Of IColumnInfo))
                                })

        ' The root type follows the measure type: Table writes TableColumnInfo items and the
        ' WeightBreakdown calculated table writes ComputedTableColumnInfo items, while CurPtList
        ' and other calculated names write nothing, leaving the stream empty so the result below
        ' is "".
        Select Case Me.InternalDataType
            Case MeasureInternalType.Table

                Dim ser As New DataContractSerializer(GetType(List(Of TableColumnInfo)), knowTypes)
                ser.WriteObject(x, Me.Columns)
            Case MeasureInternalType.CalculatedTable
                ' Both sides are lowercased, so the match ignores case; CalculatedFieldName must
                ' not be Nothing here, or ToLower throws.
                Select Case Me.CalculatedFieldName.ToLower
                    Case "CurPtList".ToLower
                    Case "WeightBreakdown".ToLower
                        Dim ser As New DataContractSerializer(GetType(List(Of ComputedTableColumnInfo)), knowTypes)
                        ser.WriteObject(x, Me.Columns)
                    Case Else

                End Select
            ' Field and CalculatedField measures carry no column data, so their extra information
            ' is always empty.
            Case Else
                _extraInformation = ""
                Exit Sub
        End Select

        ' Rewinds the stream written above so the reader starts at the first byte of the XML;
        ' without it ReadToEnd would return an empty string.
        x.Position = 0
        Dim y As System.IO.StreamReader = New StreamReader(x)
        _extraInformation = y.ReadToEnd()

    End Sub

    ''' <summary>
    ''' Mirror of SerializeExtraInformation: pushes _extraInformation into a memory stream and reads
    ''' Columns back using the root type and known types chosen by InternalDataType and
    ''' CalculatedFieldName.
    ''' </summary>
    Private Sub DeserializeExtraInformation()
        Dim knowTypes As New List(Of Type)(New Type() {GetType(List(Of TableColumnInfo)),
                                               GetType(List(Of ComputedTableColumnInfo)),
                                               GetType(List(Of IColumnInfo))
                                })

        Dim x As System.IO.MemoryStream = New MemoryStream
        Dim w As New System.IO.StreamWriter(x)
        w.Write(_extraInformation)
        ' Flushes before rewinding, otherwise part of the text could still sit in the writer's
        ' buffer and ReadObject would see incomplete XML.
        w.Flush()
        x.Position = 0
        ' Only Table and the WeightBreakdown calculated table replace Columns; every other case
        ' keeps what Columns held before, such as the list given to a factory.
        Select Case Me.InternalDataType
            Case MeasureInternalType.Table
                Dim ser As New DataContractSerializer(GetType(List(Of TableColumnInfo)), knowTypes)

                Me.Columns = CType(ser.ReadObject(x), List(Of IColumnInfo))

            Case MeasureInternalType.CalculatedTable
                Select Case Me.CalculatedFieldName.ToLower
                    Case "CurPtList".ToLower
                    Case "WeightBreakdown".ToLower
                        Dim ser As New DataContractSerializer(GetType(List(Of ComputedTableColumnInfo)), knowTypes)

                        Me.Columns = CType(ser.ReadObject(x), List(Of IColumnInfo))
                    Case Else

                End Select
            Case Else
        End Select


    End Sub
#End Region

#End Region

End Class

''' <summary>
''' Represents a panel class, identified by a name, a flag set and a GUID, together with a list of
''' measures that callers fill after construction.
''' </summary>
Public Class NDPanelClass
    Implements Interfaces.IPanelClass

    Private _name As String
    Private _flags As Interfaces.PanelClassFlags
    Private _id As Guid
    ''' <summary>
    ''' Created empty with each instance and never filled by a constructor; Measurements hands out
    ''' this same list, so callers add to it directly.
    ''' </summary>
    Private _measures As New List(Of Interfaces.IMeasurementDefinition)

    Public ReadOnly Property Name() As String Implements Interfaces.IPanelClass.Name
        Get
            Return _name
        End Get
    End Property

    Public ReadOnly Property PanelClassFlags() As Interfaces.PanelClassFlags Implements Interfaces.IPanelClass.PanelClassFlags
        Get
            Return _flags
        End Get
    End Property

    Public ReadOnly Property PanelClassGUID() As Guid Implements Interfaces.IPanelClass.PanelClassGUID
        Get
            Return _id
        End Get
    End Property

    Public ReadOnly Property Measurements() As System.Collections.Generic.IList(Of Interfaces.IMeasurementDefinition) Implements Interfaces.IPanelClass.Measurements
        Get
            Return _measures
        End Get
    End Property

    ''' <summary>
    ''' Reads a panel class back from a DashboardPanelClasses row.
    ''' </summary>
    Public Sub New(ByVal dr As DataRow)
        ' Reads the Name, PanelClassFlag and PanelClassGUID columns; the GUID column is converted
        ' to text and parsed, so it must hold a valid GUID string.
        Me.New(GenericADO.DbStr(dr("Name")), CType(GenericADO.DbInt(dr("PanelClassFlag")), Interfaces.PanelClassFlags), New Guid(dr("PanelClassGUID").ToString))
    End Sub

    Public Sub New(ByVal name As String, ByVal flags As Interfaces.PanelClassFlags, ByVal id As Guid)
        _name = name
        _flags = flags
        _id = id
    End Sub

End Class
End Namespace
