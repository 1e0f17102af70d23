' Holds the flowsheet form's state and its derived time window. A configured daily start time is
' read on first use and cached. It is combined with the picker date to give a day-long window that
' ends one minute before the next start, and that window is turned into a SQL filter. Changing the
' mode toggles maximizing and zooming. Both size limits lock to the current size while an update
' runs. The constructor loads shared defaults, records the admission and sets the picker date
' before building the controls.
Imports System.ComponentModel
Imports Garvefen.Collaboration
Imports C1.Win.C1TrueDBGrid
Imports C1.Win.C1Input

Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports C1.Win.C1Command
Imports C1.Win.C1SuperTooltip
Imports Garvefen.NNM

Namespace Flowsheet
Partial Public Class frmFlowsheet
    Inherits frmNNMPtBase
    Implements ISupportsClinicalDataMenu

    Public WithEvents dtEndTubes As Garvefen.NNM.ISOTimeEdit
    Public WithEvents Label10 As ISOLabel
    Public WithEvents dtStartTubes As Garvefen.NNM.ISOTimeEdit
    Public WithEvents lblOI As ISOLabel
    Public WithEvents lblAaDO2 As ISOLabel

    Private _flowsheetStartTime As DateTime = DateTime.MinValue
    Private _deMode As modNNMForms.FormModeEnum = modNNMForms.FormModeEnum.DisplayMode
    Private _singleSelectDefaultFontSize As Single = 8.25!


    ''' <summary>
    ''' Scans every open form and returns True if any instance of this form type is open, whatever
    ''' patient it shows.
    ''' </summary>
    Public Shared Function IsShowing() As Boolean
        For Each frm As Form In Application.OpenForms
            If TypeOf (frm) Is frmFlowsheet Then
                Return True
            End If
        Next
        Return False
    End Function

#Region "  Popup Menu Objects  "
    Private mnuInterface As ContextMenu = New ContextMenu
#End Region

    Private Property ActiveAdmitIDUponEntering As Double = 0
    Public Property CurrentWorkingDateTime As DateTime
        Get
            Return _currentWorkingDateTime
        End Get
        Set(value As DateTime)
            _currentWorkingDateTime = value
        End Set
    End Property

    Public ReadOnly Property FlowsheetStartTime As System.DateTime
        Get
            ' A DateTime compared with Nothing equals DateTime.MinValue, the field's initial
            ' value, so the configuration lookup runs only until a real value is stored.
            If _flowsheetStartTime = Nothing Then
                _flowsheetStartTime = DbDate(NNMConfig.NNMConfigItem("FlowSheetStartTime"), True)
            End If
            Return _flowsheetStartTime
        End Get
    End Property

    Public ReadOnly Property FlowsheetEndTime As System.DateTime
        Get
            ' With a 07:00 start time this gives 06:59, so consecutive daily windows never
            ' overlap.
            Return FlowsheetStartTime.AddDays(1).AddMinutes(-1)
        End Get
    End Property

    Public ReadOnly Property FlowsheetStartDateTime As System.DateTime
        Get
            ' Assigning to the property name sets its return value. A picker date plus a 07:00
            ' start time gives that date at 07:00.
            FlowsheetStartDateTime = datePickerDate.Date + FlowsheetStartTime.TimeOfDay
        End Get
    End Property

    Public ReadOnly Property FlowsheetEndDateTime As System.DateTime
        Get
            Return FlowsheetStartDateTime.AddDays(1).AddMinutes(-1)
        End Get
    End Property

    Public ReadOnly Property FlowsheetTimeFrameSelect As String
        Get
            ' Builds the filter over the DataDate and DataTime columns, so it follows whatever
            ' date the picker holds when it is read.
            Return NDDateTime.SQLTimeframe("DataDate", "DataTime", FlowsheetStartDateTime, FlowsheetEndDateTime)
        End Get
    End Property

    Private Property UserClickedXButton As Boolean

    Private Property tabDefinitions As mstTabDefinition

    Friend Property DEMode() As modNNMForms.FormModeEnum
        Get
            Return _deMode
        End Get
        Set(ByVal value As modNNMForms.FormModeEnum)
            ' Only display mode allows maximizing and zooming; every other mode disables both.
            If value = modNNMForms.FormModeEnum.DisplayMode Then
                MaximizeBox = True
                zoomBar.Enabled = True
            Else
                MaximizeBox = False
                zoomBar.Enabled = False
            End If
            _deMode = value
        End Set
    End Property

    Private Property FormLoadComplete As Boolean = False
    Private Property ctxReferences As New ContextMenu()
    Private feedingLabelSet As Boolean = False

    Public Property TabIsBeingRefreshed As Boolean = False

    Public Overrides Property MaximumSize() As Size
        Get
            ' While an update is in progress, the maximum and minimum both report the current
            ' size, which freezes resizing until the update ends.
            If FlowsheetUpdateInProgress(True) Then
                Return Me.Size
            Else
                Return MyBase.MaximumSize
            End If
        End Get
        Set(value As Size)
            MyBase.MaximumSize = value
        End Set
    End Property

    Public Overrides Property MinimumSize() As Size
        Get
            If FlowsheetUpdateInProgress(True) Then
                Return Me.Size
            Else
                Return MyBase.MinimumSize
            End If
        End Get
        Set(value As Size)
            MyBase.MinimumSize = value
        End Set
    End Property

    Public Sub New(ByVal infant As NNMInfant, myCurrentDateTime As DateTime)

        MyBase.New(infant, "frmFlowsheet")

        ' The defaults are shared, so the first form instance loads them and later instances reuse
        ' them.
        If Not FlowsheetDefaults.IsDefaultsLoaded Then FlowsheetDefaults.LoadDefaults()

        ' Records the admission that was active when the form opened.
        ActiveAdmitIDUponEntering = Me.Infant.ActiveAdmission.AdmitID

        CurrentWorkingDateTime = myCurrentDateTime
        ' The requested time is mapped to the start of the flowsheet day that contains it. Only
        ' the date is kept, because the time of day comes from FlowsheetStartTime when the window
        ' is derived.
        Dim startDateTime = FlowsheetFunctions.FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(CurrentWorkingDateTime)
        datePickerDate = startDateTime.Date

        InitializeComponent()

    End Sub

End Class
End Namespace
