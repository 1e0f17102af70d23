' Declares the contracts between the dashboard host and its plugins, and the shapes of the data
' they exchange. A plugin exposes a data publisher and a session authenticator. The publisher
' lists measurement definitions and panel classes. Given a token that pairs one panel instance
' with one measurement definition, it returns a subscription. That subscription holds the current
' Data and Err and announces changes through DataChanged and ErrorChanged. The chart and table
' shapes all extend IDataObject. The configuration interfaces let a plugin fetch its settings by
' GUID and declare typed settings with defaults.
Imports System.ComponentModel
Imports System.Xml

Namespace Dashboard.Interfaces

''' <summary>
''' Child is zero, so it marks the absence of the other bits rather than being a bit of its own.
''' HasFlag(Child) is true for every value, and a child class is recognised by the whole value
''' equalling zero; Home Or Internal gives 3.
''' </summary>
<Flags()> _
Public Enum PanelClassFlags As Integer
    Child = &H0
    Home = &H1
    Internal = &H2
End Enum

Public Enum DataObjectTypeEnum
    SingleValue
    ObjectTable
    SelectionTable
    StackedAreaChart
    GroupChart
    LineGraph
    BarChart
    ScatterPlot
End Enum

Public Enum ValueTypeEnum
    ID
    Number
    Text
    ''' <summary>
    ''' Brackets let the keywords Date and Boolean, and the name Time, serve as member names.
    ''' </summary>
    [Date]
    [Time]
    [Boolean]
    SVG
End Enum

Public Enum ValueEmphasisEnum
    Normal
    Info
    Success
    Caution
    Danger
    CriticalHigh
    WarningHigh
    WarningLow
    CriticalLow
End Enum

''' <summary>
''' ReadWrite is Read Or Write, that is 3. Test a single right with a bitwise And, as in (access And
''' Read) &lt;&gt; 0, because a ReadWrite value does not equal Read.
''' </summary>
<Flags()> _
Public Enum DataAccessEnum As Integer
    None = 0
    Read = 1
    Write = 2
    ReadWrite = Read Or Write
End Enum

Public Interface IClientSession
    ReadOnly Property UserName As String
    ReadOnly Property DeviceID As String
End Interface

Public Interface IClientSessionAuthenticator
    Inherits IDisposable
    ''' <summary>
    ''' The Boolean carries the outcome, and the ByRef ErrorMsg lets the implementation hand back a
    ''' reason alongside it.
    ''' </summary>
    Function Login(ByVal Client As IClientSession, ByVal Password As String, ByRef ErrorMsg As String) As Boolean
    Sub Logoff(ByVal Client As IClientSession)
End Interface

Public Interface IMeasurementDefinition
    ReadOnly Property MeasurementDefID As Guid
    ReadOnly Property Label As String

    ReadOnly Property SampleValue As IDataObject
    ''' <summary>
    ''' Typed as a list of the same interface, so definitions can nest to any depth.
    ''' </summary>
    ReadOnly Property SecondaryMeasure As IList(Of IMeasurementDefinition)

    ReadOnly Property DataObjectType As DataObjectTypeEnum

    ReadOnly Property FullViewPanelClassGUID As Guid ' Note: not applicable as a home panel class
    ReadOnly Property QuickViewPanelClassGUID As Guid ' Note: not applicable as a home panel class
End Interface

Public Interface IPanelClass
    ReadOnly Property Name As String
    ReadOnly Property PanelClassGUID As Guid
    ReadOnly Property PanelClassFlags As PanelClassFlags
    ReadOnly Property Measurements As IList(Of IMeasurementDefinition)
End Interface

Public Interface IPanelInstance
    ReadOnly Property PanelClassGUID As Guid
    ReadOnly Property ClientSession As IClientSession
    ReadOnly Property InstanceKey As Integer
End Interface

Public Interface IDataObjectToken
    ''' <summary>
    ''' A token is the key passed to GetSubscription, binding one panel instance to one measurement
    ''' definition.
    ''' </summary>
    ReadOnly Property PanelInstance As IPanelInstance
    ReadOnly Property MeasurementDefinition As IMeasurementDefinition
End Interface

Public Interface IDataPublisherSubscription
    Inherits IDisposable

    ReadOnly Property DataObjectToken As IDataObjectToken

    ''' <summary>
    ''' Handlers receive only a sender and plain EventArgs, so they must read Data or Err from the
    ''' subscription after the event fires.
    ''' </summary>
    Event DataChanged As EventHandler
    Event ErrorChanged As EventHandler

    Property Data As IDataObject
    Property Err As ErrObj

    ReadOnly Property IsDisposed As Boolean

    ''' <summary>
    ''' Raising is public, so whichever side sets Data or Err can announce the change to
    ''' subscribers.
    ''' </summary>
    Sub RaiseDataChanged()
    Sub RaiseErrorChanged()

End Interface

Public Interface IDataPublisher
    Inherits IDisposable

    ReadOnly Property DefaultPanelConfigurations As String
    ReadOnly Property MeasurementDefinitions As IList(Of IMeasurementDefinition)
    ReadOnly Property PanelClasses As IList(Of IPanelClass)

    Function GetSubscription(ByVal DataObjectToken As IDataObjectToken) As IDataPublisherSubscription
    ''' <summary>
    ''' Access comes back as DataAccessEnum flags, and DenyReason is filled through ByRef to explain
    ''' a refusal.
    ''' </summary>
    Function GetPanelAccess(ByVal PanelInstance As IPanelInstance, ByRef DenyReason As String) As DataAccessEnum

    Sub SetSubscribedMeasurements(ByVal Measurements As IList(Of IMeasurementDefinition))
End Interface

Public Interface ILine
    Property Label() As String
    ''' <summary>
    ''' Keys are Integer, the same type as the interval argument that GetXAxisIntervalLabel turns
    ''' into a label.
    ''' </summary>
    Property Values() As Dictionary(Of Integer, Decimal)
    Property IsReferenceRange As Boolean
End Interface

Public Interface ILineGraph
    Inherits IDataObject

    Property XAxisLabel As String
    Property XAxisUOM As String

    Property YAxisLabel As String
    Property YAxisUOM As String

    Function GetXAxisIntervalLabel(ByVal interval As Integer) As String

    Property Lines As List(Of ILine)
End Interface


Public Interface IPlots
    Property Label() As String
    Property Values() As List(Of KeyValuePair(Of Decimal, Decimal)) 'List of Key (Day, x-coord) Value (datapoint)
End Interface

Public Interface IScatterPlot
    Inherits IDataObject

    Property XAxisLabel As String
    Property XAxisUOM As String

    Property YAxisLabel As String
    Property YAxisUOM As String

    Property PlotSeries As List(Of IPlots)
End Interface

Public Interface IBarSeries
    Property Label() As String
    Property Values() As Dictionary(Of Integer, Decimal)
End Interface

Public Interface IBarChart
    Inherits IDataObject

    Function GetXAxisGrouplLabel(ByVal interval As Integer) As String

    ''' <summary>
    ''' Unlike ILineGraph and IScatterPlot, this chart declares no X-axis unit.
    ''' </summary>
    Property XAxisLabel As String
    
    Property YAxisLabel As String
    Property YAxisUOM As String

    Property Series() As List(Of IBarSeries) 'Make list of series to plot
End Interface

Public Interface IGroupChart
    Inherits IDataObject

    Property UOM As String
    Property Values As List(Of IGroupValue)

End Interface
Public Interface IGroupValue

    Property Label As String
    Property Value As Decimal

    Property DisplayAsEmpty As Boolean 'display as empty bar in group chart

End Interface
Public Interface IObjectTable
    Inherits IDataObject

    Property ListData As DataTable

    Property ColumnHeadings As IList(Of IColumnHeaderDefinition)

End Interface

Public Interface ISingleValue
    Inherits IDataObject
    ''' <summary>
    ''' value is Object, so the interface fixes no runtime type; type is the only declared hint for
    ''' reading it.
    ''' </summary>
    Property value As Object
    Property type As ValueTypeEnum
    Property uom As String
    ''' <summary>
    ''' Nullable, so a single value may carry no timestamp at all.
    ''' </summary>
    Property valueDateTime As Date?
    Property emphasis As ValueEmphasisEnum
End Interface

Public Interface IStackedAreaChart
    Inherits IDataObject

    'The value series and label series are order dependant in that the lables are displayed in the same order as the values are listed. The first series represents the first border in the chart, and so on. The first series is also the one bordering the base line of the stacked chart.
    Function GetXAxisIntervalLabel(ByVal interval As Integer) As String

    Property XAxisLabel As String
    Property XAxisUOM As String
    Property YAxisLabel As String
    Property YAxisUOM As String

    Property Values As List(Of List(Of IGroupValue))

End Interface

Public Interface IColumnHeaderDefinition
    Inherits IDataObject
    Property width As Double
    Property text As String

    Property dataType As ValueTypeEnum ' default number
    Property uom As String

    Property ValueEmphasisInterpreter As IValueEmphasisInterpreter 'optional

End Interface

Public Interface IValueEmphasisInterpreter
    ''' <summary>
    ''' Receives the whole DataRow, so the emphasis for one cell can depend on any column of that
    ''' row.
    ''' </summary>
    Function GetEmphasis(ByVal dr As DataRow) As ValueEmphasisEnum
End Interface

Public Interface IDashboardPlugin
    Inherits IDisposable
    ReadOnly Property Name As String
    ReadOnly Property PluginGUID As Guid

    ReadOnly Property XMLDescription As XmlDocument

    ''' <summary>
    ''' Starting and stopping are separate from Dispose, which the interface also requires through
    ''' IDisposable.
    ''' </summary>
    Sub StartPlugin()
    Sub StopPlugin()

    ReadOnly Property DataPublisher As IDataPublisher
    ReadOnly Property ClientSessionAuthenticator As IClientSessionAuthenticator

    ''' <summary>
    ''' The sender is typed as the plugin itself rather than Object, so handlers need no cast.
    ''' </summary>
    Event CriticalErrorOccurred(ByVal sender As IDashboardPlugin, ByVal e As CriticalErrorEventArgs)
End Interface

Public Interface IDashboardConfig
    ''' <summary>
    ''' Settings are looked up by a GUID of the same kind a plugin reports as PluginGUID.
    ''' </summary>
    Function GetPluginConfig(ByVal PluginGUID As Guid) As IDashboardConfigCollection
    Function GetConfigDatabaseConnection() As IDbConnection
End Interface

Public Interface IDashboardConfigCollection

    ReadOnly Property ConfigItems() As IDictionary(Of String, Interfaces.IDashboardConfigItem) 'kept for backwards compatibility

    ''' <summary>
    ''' Default property, so a collection can be indexed directly by setting name.
    ''' </summary>
    Default ReadOnly Property ConfigItem(ByVal Name As String) As Interfaces.IDashboardConfigItem
    Sub BeginInit(ByVal ConfigurationLabel As String, ByVal HelpFilePath As String)
    Sub EndInit()
    Sub AddSection(ByVal path As String, ByVal helpPath As String)

    Sub InsertBool(ByVal settingName As String, ByVal displayName As String, defaultVal As Boolean, Optional hints As String = "")
    ''' <summary>
    ''' Integer settings declare a min and max alongside the default.
    ''' </summary>
    Sub InsertInt(ByVal settingName As String, ByVal displayName As String, defaultVal As Integer, min As Integer, max As Integer, Optional hints As String = "")
    Sub InsertString(ByVal settingName As String, ByVal displayName As String, defaultVal As String, Optional hints As String = "")


End Interface

Public Interface IDashboardConfigItem

    ReadOnly Property Name As String

    ''' <summary>
    ''' One stored setting is exposed through several typed accessors, each paired with a read-only
    ''' default.
    ''' </summary>
    Property ValueStr As String
    ReadOnly Property DefaultValueStr As String

    Property ValueBool As Boolean
    ReadOnly Property DefaultValueBool As Boolean

    Property ValueInt As Integer
    ReadOnly Property DefaultValueInt As Integer

    Property ValueDouble As Double
    ReadOnly Property DefaultValueDouble As Double

    ReadOnly Property IsNull() As Boolean

End Interface


End Namespace
