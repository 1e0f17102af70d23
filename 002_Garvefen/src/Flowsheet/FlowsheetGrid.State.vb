Imports Garvefen.NNM

Namespace Flowsheet
''' <summary>
''' The part of FlowsheetGrid that holds its state: the definition it was built from, its rows
''' (a flowsheet modelset or a plain view), where it sits (a flowsheet, an event flowsheet, a
''' designer or preview, another screen) and its size limits. No other part declares these; they
''' are written from the other parts and the forms that use the grid. A grid on a flowsheet takes
''' the infant, time frame, mode and zoom from that flowsheet.
''' </summary>
Partial Public Class FlowsheetGrid

    Private components As System.ComponentModel.IContainer
    Private ctx As ContextMenu
    Private currentColumnForContextMenu As mdlGridColumnDefinition
    Private _modelset As mstFlowsheet
    Private _data As DataView
    Private _infant As NNMInfant
    Private _flowsheetStartDateTime As DateTime
    Private _flowsheetEndDateTime As DateTime
    Private _deMode As modNNMForms.FormModeEnum = modNNMForms.FormModeEnum.DisplayMode

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.hoverTimer = New System.Windows.Forms.Timer(Me.components)
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then components.Dispose()
            If ctx IsNot Nothing Then ctx.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>The grid definition the grid was built from.</summary>
    Public Property Definition As mdlGridDefinition

    ''' <summary>
    ''' The flowsheet entries shown. Setting it shows its rows; the rows follow the modelset when it
    ''' is refreshed.
    ''' </summary>
    Public Property Modelset As mstFlowsheet
        Get
            Return _modelset
        End Get
        Set(value As mstFlowsheet)
            _modelset = value
            _data = Nothing
        End Set
    End Property

    ''' <summary>The rows shown: the view set here, or else the modelset's rows.</summary>
    Public Property Data As DataView
        Get
            If _data IsNot Nothing Then Return _data
            If _modelset IsNot Nothing Then Return _modelset.DataView
            Return Nothing
        End Get
        Set(value As DataView)
            _data = value
        End Set
    End Property

    ''' <summary>The flowsheet the grid is on (Nothing elsewhere).</summary>
    Public Property ParentFlowsheetForm As frmFlowsheet

    ''' <summary>The event flowsheet the grid is on (Nothing elsewhere).</summary>
    Friend Property ParentEventFlowsheetForm As NNM.EventFlowsheet.frmEventFlowsheet

    Public ReadOnly Property IsOnFlowsheet As Boolean
        Get
            Return ParentFlowsheetForm IsNot Nothing
        End Get
    End Property

    Public Property Infant As NNMInfant
        Get
            If ParentFlowsheetForm IsNot Nothing Then Return ParentFlowsheetForm.Infant
            Return _infant
        End Get
        Set(value As NNMInfant)
            _infant = value
        End Set
    End Property

    Public Property flowsheetStartDateTime As DateTime
        Get
            If ParentFlowsheetForm IsNot Nothing Then Return ParentFlowsheetForm.FlowsheetStartDateTime
            Return _flowsheetStartDateTime
        End Get
        Set(value As DateTime)
            _flowsheetStartDateTime = value
        End Set
    End Property

    Public Property flowsheetEndDateTime As DateTime
        Get
            If ParentFlowsheetForm IsNot Nothing Then Return ParentFlowsheetForm.FlowsheetEndDateTime
            Return _flowsheetEndDateTime
        End Get
        Set(value As DateTime)
            _flowsheetEndDateTime = value
        End Set
    End Property

    ''' <summary>Display, new entry or edit; on a flowsheet, the flowsheet's mode. Cells take typing outside display mode.</summary>
    Public Property DEMode As modNNMForms.FormModeEnum
        Get
            If ParentFlowsheetForm IsNot Nothing Then Return ParentFlowsheetForm.DEMode
            Return _deMode
        End Get
        Set(value As modNNMForms.FormModeEnum)
            _deMode = value
            AllowUpdate = value <> modNNMForms.FormModeEnum.DisplayMode
        End Set
    End Property

    ''' <summary>Font scale of the grid: the flowsheet's zoom, 1 elsewhere.</summary>
    Public ReadOnly Property CurrentZoom As Single
        Get
            If ParentFlowsheetForm IsNot Nothing AndAlso ParentFlowsheetForm.ZoomFactorCurrent > 0 Then Return ParentFlowsheetForm.ZoomFactorCurrent
            Return 1
        End Get
    End Property

    ''' <summary>Shown in a grid or tab designer (sample rows, no entry).</summary>
    Public Property InDesignMode As Boolean
    ''' <summary>A designer preview of the grid as the flowsheet shows it.</summary>
    Public Property InPreviewMode As Boolean
    ''' <summary>The grid of the import-from-monitor screen.</summary>
    Public Property IsImportFromMonitorsGrid As Boolean
    ''' <summary>Set once the grid has been built and put on its form.</summary>
    Public Property HasBeenBuiltAndAddedToForm As Boolean
    ''' <summary>Revised (replaced) entries are listed too.</summary>
    Public Property ShowRevisions As Boolean
    ''' <summary>Swallows the next button click (a click that only moved to the cell).</summary>
    Public Property SuppressButtonClick As Boolean
    ''' <summary>Width and height the grid may take on its form.</summary>
    Public Property MaxWidth As Integer
    Public Property MaxHeight As Integer
    ''' <summary>The comments box and its caption under the grid, if the form has them.</summary>
    Public Property CommentsBox As TextBox
    Public Property CommentsLabel As Label
    ''' <summary>The column order in use (default, staff type or personal).</summary>
    Public Property CurrentColumnOrder As mdlColumnOrder
    ''' <summary>The cell or header the tooltip was last shown for.</summary>
    Public Property CurrentToolTipSplit As Integer
    Public Property CurrentToolTipRow As Integer
    Public Property CurrentToolTipColumn As Integer
    Public Property CurrentTooltipInHeader As Boolean

    ''' <summary>The data column at an index of Columns.</summary>
    Public ReadOnly Property Column(ByVal index As Integer) As C1.Win.C1TrueDBGrid.C1DataColumn
        Get
            Return Me.Columns(index)
        End Get
    End Property

End Class
End Namespace
