Imports C1.Win.C1Input

Namespace NNM
''' <summary>
''' Control Manager provides a control strategy for each data field in the
''' form. The control strategy is used to retrieve and set data values with the
''' control. When the control manager is given a new Entity, it clears and
''' sets the screen values of all of its control strategies.  In this way, a
''' control manager represents a form view for a given Model (mdlXXXXX).
''' </summary>
''' <remarks>
''' A control manager is a class within the form.  The form passes '<c>Me</c>'
''' to the control manager's "new" (the constructor).  Appropriate use of the
''' control manager helps to prevent clutter in the form code and makes the
''' processing more generic, allowing wide use of encapsulation and class
''' inheritance.
''' </remarks>
Public Class NNMCtlManager
  ' Class that manages data entry fields (TextBoxes and Labels) for a screen.

  Private _frm As Form        ' Form that contains the TextBox and Label controls.
  Private _orgID As String

  ' Data entity for the screen values
  Private _entity As IIsoDataObject
  ''' <summary>
  ''' Starts False, so strategies added before any DisableInputs call are enabled.
  ''' </summary>
  Private _fieldsAreDisabled As Boolean = False

  ' Object that provides the strategy for retrieving, storing, and validating a given field value.
  Private _ctlStrategies As New List(Of ICtlStrategy)
  ''' <summary>
  ''' Matched with List.Contains, so names are case-sensitive here, unlike FindStrategy.
  ''' </summary>
  Private _editLockedFieldNames As New List(Of String)
  Private _CtlInFocusOnEdit As Control
  Private _CtlInFocusOnNew As Control

  ''' <summary>
  ''' This occurs when this control manager is given a new Entity.  Note that it
  ''' can be triggered upon being given Nothing.
  ''' </summary>
  Public Event AfterEntityChange As EventHandler

  Public ReadOnly Property FieldsAreDisabled() As Boolean
    Get
      Return _fieldsAreDisabled
    End Get
  End Property

  Public ReadOnly Property Strategies() As List(Of ICtlStrategy)
    Get
      Return _ctlStrategies
    End Get
  End Property

  Public Property CtlInFocusOnEdit As Control
    Get
      Return _CtlInFocusOnEdit
    End Get
    Set(value As Control)
      _CtlInFocusOnEdit = value
    End Set
  End Property

  Public Property CtlInFocusOnNew As Control
    Get
      Return _CtlInFocusOnNew
    End Get
    Set(value As Control)
      _CtlInFocusOnNew = value
    End Set
  End Property

  Public ReadOnly Property FormToolTipCtl As C1.Win.C1SuperTooltip.C1SuperTooltip
    Get
      ' A Static local in an instance property is kept per instance. Each manager lazily creates
      ' one tooltip and reuses it.
      Static formToolTip As C1.Win.C1SuperTooltip.C1SuperTooltip = Nothing
      If formToolTip Is Nothing Then formToolTip = New C1.Win.C1SuperTooltip.C1SuperTooltip
      Return formToolTip
    End Get
  End Property

  Public Property Entity() As IIsoDataObject
    Get
      Return _entity
    End Get
    Set(ByVal value As IIsoDataObject)
      ' The screen is cleared before it is refilled, so when the entity is Nothing the controls
      ' stay blank. The event is raised even then.
      _entity = value
      Me.ClearScreenValues()
      Me.SetScreenValues()
      RaiseEvent AfterEntityChange(Me, Nothing)
    End Set
  End Property

  Public ReadOnly Property OrgID() As String
    Get
      Return _orgID
    End Get
  End Property

  Public ReadOnly Property Form() As Form
    Get
      Return _frm
    End Get
  End Property

  ''' <summary>
  ''' Constructs a control manager for the form.
  ''' </summary>
  ''' <param name="frm">Virtually always should be Me for the form being constructed.</param>
  ''' <remarks>There should be only 1 instance of a control manager for a given form.</remarks>
  Public Sub New(ByVal frm As Form)
    _orgID = NNMConfig.NNMConfigItem("SiteOrgID")
    _frm = frm
  End Sub


  Public Sub AddCtlInFocusOnEdit(ByVal ctl As Control)
    CtlInFocusOnEdit = ctl
  End Sub

  Public Sub AddCtlInFocusOnNew(ByVal ctl As Control)
    CtlInFocusOnNew = ctl
  End Sub


  ''' <summary>
  ''' This replaces the list. Strategies already created keep their CtlManager and their current
  ''' enabled state.
  ''' </summary>
  Public Sub ClearStrategies()
    _ctlStrategies = New List(Of ICtlStrategy)
  End Sub

  ''' <summary>
  ''' Informs the control manager that a control has been assigned to a data field
  ''' and initializes the the given control strategy to make it behave appropriately.
  ''' </summary>
  ''' <param name="Strategy">The strategy object built for a particular control.</param>
  ''' <remarks>The strategy's input is disabled when the manager's fields are disabled.
  ''' </remarks>
  Public Sub AddCtlStrategy(ByVal Strategy As ICtlStrategy)
    ' A strategy needs its CtlManager before any other call, because Entity and SetUOMToolTip go
    ' through it. A strategy added after DisableInputs stays read-only.
    _ctlStrategies.Add(Strategy)
    Strategy.CtlManager = Me
    If _fieldsAreDisabled Then
      Strategy.DisableInput()
    Else
      Strategy.EnableInput()
    End If
  End Sub

  ''' <summary>
  ''' Does nothing while Entity is Nothing. The color is applied after the value because the range
  ''' check reads the control's value.
  ''' </summary>
  Public Sub SetScreenValues()
    If Entity Is Nothing Then Exit Sub
    For Each Strategy In _ctlStrategies
      Strategy.SetScreenValue()
      SetCtlLimitColor(Strategy)
      Strategy.SetUOMToolTip()
    Next
  End Sub

  Public Sub SetScreenValue(ByVal FieldName As String)
    Dim Strategy As ICtlStrategy = Me.FindStrategy(FieldName)
    ' A field name with no strategy is ignored.
    If Strategy Is Nothing Then Exit Sub
    If Entity Is Nothing Then
      Strategy.ClearScreenValue()
      ResetCtlLimitColor(Strategy)
    Else
      Strategy.SetScreenValue()
      SetCtlLimitColor(Strategy)
    End If
    Strategy.SetUOMToolTip()
  End Sub

  Public Function FindStrategy(ByVal FieldName As String) As ICtlStrategy
    For Each Strategy In _ctlStrategies
      ' If two strategies share a field name, only the first is ever found.
      If Strategy.FieldName.Equals(FieldName, StringComparison.CurrentCultureIgnoreCase) Then Return Strategy
    Next
    Return Nothing
  End Function

  Public Sub GetScreenValues()
    If Entity Is Nothing Then Exit Sub
    For Each Strategy In _ctlStrategies
      Strategy.GetScreenValue()
    Next
  End Sub

  Public Sub GetScreenValue(ByVal FieldName As String)
    If Entity Is Nothing Then Exit Sub
    ' FieldName must have a registered strategy.
    Me.FindStrategy(FieldName).GetScreenValue()
  End Sub

  ''' <summary>
  ''' Runs even when Entity is Nothing. SetUOMToolTip then sets an empty tooltip.
  ''' </summary>
  Public Sub ClearScreenValues()
    For Each Strategy In _ctlStrategies
      Strategy.ClearScreenValue()
      ResetCtlLimitColor(Strategy)
      Strategy.SetUOMToolTip()
    Next
  End Sub

  Public Sub SetCtlLimitColor(ByVal Strategy As ICtlStrategy)
    If Not Strategy.SupportsValueRangeColors Then Exit Sub
    ' Only a numeric control value is checked against the table's value range. Anything else shows
    ' the default color.
    If Entity IsNot Nothing AndAlso IsNumeric(Strategy.CtlValue) Then
      Dim setting As ValueRangeEnum = NNMDataRangeChecking.GetValueRange(Entity.TableName, Strategy.FieldName, CDbl(Strategy.CtlValue))
      ' Nothing for an enum is its zero value, so a zero range result restores the default color.
      If setting <> Nothing Then
        ' False keeps the default color, so a later reset still returns to the original.
        Strategy.SetBackColor(NNMDataRangeChecking.GetValueRangeColor(setting), False)
      Else
        Strategy.ResetBackColor()
      End If
    Else
      Strategy.ResetBackColor()
    End If
  End Sub

  Public Sub ResetCtlLimitColor(ByVal Strategy As ICtlStrategy)
    If Not Strategy.SupportsValueRangeColors Then Exit Sub
    Strategy.ResetBackColor()
  End Sub

  Public Sub FocusCtl(ByVal FieldName As String)
    If FieldName Is Nothing OrElse FieldName.Length = 0 Then Exit Sub
    For Each Strategy In _ctlStrategies
      ' Case-insensitive, and only the first matching strategy gets focus.
      If Strategy.FieldName.ToLower = FieldName.ToLower Then
        Strategy.SetFocus()
        Exit Sub
      End If
    Next
  End Sub

  Public Sub DisableInputs()
    _fieldsAreDisabled = True
    For Each Strategy In _ctlStrategies
      Strategy.DisableInput()
    Next
  End Sub

  ''' <summary>
  ''' For a saved entity, edit-locked fields stay read-only and every other field is enabled. A new,
  ''' uncommitted entity or no entity enables everything.
  ''' </summary>
  Public Sub EnableInputs()
    _fieldsAreDisabled = False
    For Each Strategy In _ctlStrategies
      If Entity IsNot Nothing Then
        'If entity is saved and this view supports editing (it has locked fields)
        ' disable those fields and let the user use the Edit button to unlock 
        ' those particular fields..
        'If entity is not yet saved or is set to New, enable all locked and unlocked fields...
        If _editLockedFieldNames.Contains(Strategy.FieldName) = False Or Entity.IsNewAndUncommited = True Then
          Strategy.EnableInput()
        Else
          Strategy.DisableInput()
        End If

      Else
        Strategy.EnableInput()
      End If
    Next
    ' Focus goes to the new-entry control for an uncommitted entity and to the edit control
    ' otherwise, including when Entity is Nothing.
    If Entity IsNot Nothing AndAlso Entity.IsNewAndUncommited Then
      If CtlInFocusOnNew IsNot Nothing Then CtlInFocusOnNew.Focus()
    Else
      If CtlInFocusOnEdit IsNot Nothing Then CtlInFocusOnEdit.Focus()
    End If
  End Sub

  ''' <summary>
  ''' Duplicates are allowed and do no harm. Names must match the strategy's FieldName in exact
  ''' case.
  ''' </summary>
  Public Sub AddEditLockedField(ByVal FieldName As String)
    _editLockedFieldNames.Add(FieldName)
  End Sub

End Class


''' <summary>
''' Binds one record field to one control. It must be registered through
''' NNMCtlManager.AddCtlStrategy before use.
''' </summary>
Public MustInherit Class CtlStrategy(Of T As Control)
  Implements ICtlStrategy

  Private _fieldName As String
  Private _ctl As T

  Private _ctlManager As NNMCtlManager
  Private _DefaultBackColor As Color

  Public MustOverride ReadOnly Property SupportsValueRangeColors As Boolean Implements ICtlStrategy.SupportsValueRangeColors

  Public MustOverride Sub SetScreenValue() Implements ICtlStrategy.SetScreenValue
  Public MustOverride Sub GetScreenValue() Implements ICtlStrategy.GetScreenValue
  Public MustOverride Sub ClearScreenValue() Implements ICtlStrategy.ClearScreenValue
  Public MustOverride Sub DisableInput() Implements ICtlStrategy.DisableInput
  Public MustOverride Sub EnableInput() Implements ICtlStrategy.EnableInput

  Public Overridable ReadOnly Property FieldName() As String Implements ICtlStrategy.FieldName
    Get
      Return _fieldName
    End Get
  End Property

  Public Overridable ReadOnly Property Ctl() As T
    Get
      Return _ctl
    End Get
  End Property

  ''' <summary>
  ''' The text is the default value. The numeric strategy returns the control's Value instead.
  ''' </summary>
  Public ReadOnly Overridable Property CtlValue As Object Implements ICtlStrategy.CtlValue
    Get
      Return Ctl.Text
    End Get
  End Property

  Public Overridable Property CtlManager As NNMCtlManager Implements ICtlStrategy.CtlManager
    Get
      Return _ctlManager
    End Get
    Set(value As NNMCtlManager)
      _ctlManager = value
    End Set
  End Property

  Public Overridable ReadOnly Property Entity As IIsoDataObject
    Get
      Return CtlManager.Entity
    End Get
  End Property

  Public Overridable Property DefaultBackColor As Color
    Get
      Return _DefaultBackColor
    End Get
    Set(value As Color)
      _DefaultBackColor = value
    End Set
  End Property

  Public Sub New(ByVal FieldName As String, ByVal Ctl As T)
    _fieldName = FieldName
    _ctl = Ctl
    ' The control's color at construction becomes the reset color, unless SetBackColor is later
    ' called with True.
    Me.DefaultBackColor = Me.Ctl.BackColor
  End Sub

  Public Overridable Sub SetBackColor(BackColor As Color, AlsoSetDefaultBackColor As Boolean) Implements ICtlStrategy.SetBackColor
    ' Without this typecast, the control defaults to the default value color
    ' for "enabled=false"
    If TypeOf Ctl Is C1TextBox Then
      CType(CObj(Ctl), C1TextBox).BackColor = BackColor
    Else
      Ctl.BackColor = BackColor
    End If
    If AlsoSetDefaultBackColor Then DefaultBackColor = BackColor
  End Sub

  Public Overridable Sub ResetBackColor() Implements ICtlStrategy.ResetBackColor
    SetBackColor(DefaultBackColor, False)
  End Sub

  Public Sub SetFocus() Implements ICtlStrategy.SetFocus
    Dim c As Control = Ctl.Parent
    ' Shows every docking tab page between the control and its form, so a control on a hidden tab
    ' becomes visible before it takes focus.
    While Not c Is Nothing AndAlso Not TypeOf c Is Form
      If TypeOf c Is C1.Win.C1Command.C1DockingTabPage Then CType(c, C1.Win.C1Command.C1DockingTabPage).Show()
      c = c.Parent
    End While
    Ctl.Focus()
  End Sub

  Public Overridable Sub SetUOMToolTip() Implements ICtlStrategy.SetUOMToolTip
    Dim tt As String = Nothing
    ' The unit tooltip appears only when the config flag is true and an entity is set. Otherwise
    ' Nothing is set, which replaces any earlier tooltip.
    If DbBool(NNMConfig.NNMConfigItem("showlabuomtooltip")) AndAlso CtlManager.Entity IsNot Nothing Then
      tt = ColumnDescriptions.GetColumnUOM(CtlManager.Entity.TableName, FieldName)
    End If
    CtlManager.FormToolTipCtl.SetToolTip(Ctl, tt)
  End Sub
End Class


Public Class CtlStrategyLabel
  Inherits CtlStrategy(Of ISOLabel)
  Private _formatString As String
  Private _Prefix As String
  Public Property FormatString() As String
    Get
      Return _formatString
    End Get
    Set(ByVal value As String)
      _formatString = value
    End Set
  End Property
  Public Property Prefix() As String
    Get
      Return _Prefix
    End Get
    Set(ByVal value As String)
      _Prefix = value
    End Set
  End Property
  Public Sub New(ByVal FieldName As String, ByVal Ctl As ISOLabel)
    Me.New(FieldName, Ctl, Nothing, Nothing)
  End Sub
  Public Sub New(ByVal FieldName As String, ByVal Ctl As ISOLabel, ByVal FormatString As String)
    Me.New(FieldName, Ctl, Nothing, FormatString)
  End Sub
  Public Sub New(ByVal FieldName As String, ByVal Ctl As ISOLabel, ByVal Prefix As String, ByVal FormatString As String)
    MyBase.New(FieldName, Ctl)
    Me._formatString = FormatString
    Me.Prefix = Prefix
  End Sub
  Public Overrides Sub ClearScreenValue()
    Ctl.Text = ""
  End Sub
  ''' <summary>
  ''' Labels are display only. Nothing is written back, and enabling or disabling does nothing.
  ''' </summary>
  Public Overrides Sub GetScreenValue()
  End Sub
  Public Overrides Sub SetScreenValue()
    Dim out As String = ""
    ' Null and Date.MinValue both show as blank. The prefix is added only to a non-blank value.
    If Entity.FieldIsNull(FieldName) OrElse (IsDate(Entity.Field(FieldName)) AndAlso Entity.FieldDate(FieldName) = Date.MinValue) Then
      out = ""
    Else
      If FormatString IsNot Nothing AndAlso FormatString.Length > 0 Then
        out = Format(Entity.Field(FieldName), FormatString)
      Else
        out = Entity.FieldStr(FieldName)
      End If
      If Prefix IsNot Nothing AndAlso Prefix.Length > 0 Then
        out = Prefix & out
      End If
    End If
    Ctl.Text = out
  End Sub
  Public Overrides ReadOnly Property SupportsValueRangeColors As Boolean
    Get
      Return False
    End Get
  End Property
  Public Overrides Sub DisableInput()
  End Sub
  Public Overrides Sub EnableInput()
  End Sub
End Class

Public Class CtlStrategyTextBox
  Inherits CtlStrategy(Of ISOTextBox)
  Public Sub New(ByVal FieldName As String, ByVal Ctl As ISOTextBox)
    MyBase.New(FieldName, Ctl)
  End Sub
  Public Overrides Sub ClearScreenValue()
    Ctl.Text = ""
  End Sub
  Public Overrides Sub GetScreenValue()
    ' Empty text, text equal to a non-empty NullText, or a DBNull value all store DBNull.
    If (String.IsNullOrEmpty(Ctl.Text) OrElse (Ctl.NullText <> "" AndAlso Ctl.NullText = Ctl.Text)) Or Ctl.ValueIsDbNull Then
      Entity.Field(FieldName) = DBNull.Value
    Else
      Entity.FieldStr(FieldName) = CStr(Ctl.Text)
    End If
  End Sub
  Public Overrides Sub SetScreenValue()
    Ctl.Text = Entity.FieldStr(FieldName)
    ' The length limit depends on the current entity's table, so it is reapplied on every display.
    SetMaxLength()
  End Sub
  Protected Overridable Sub SetMaxLength()
    ' The maximum length comes from the column description data ("MaxTextLength")
    ' when it is set there, otherwise from the data table.
    Dim cd As mdlColumnDescriptions = ColumnDescriptions.GetColumnDescription(Entity.TableName, FieldName)
    If cd IsNot Nothing AndAlso cd.FieldInt("MaxTextLength") > 0 Then
      Ctl.MaxLength = cd.FieldInt("MaxTextLength")
    Else
      Ctl.MaxLength = Entity.FieldMaxLen(FieldName)
    End If
  End Sub

  Public Overrides ReadOnly Property SupportsValueRangeColors As Boolean
    Get
      Return False
    End Get
  End Property
  Public Overrides Sub DisableInput()
    Ctl.ReadOnly = True
  End Sub
  Public Overrides Sub EnableInput()
    Ctl.ReadOnly = False
  End Sub
End Class

Public Class CtlStrategyNumericTextBox
  Inherits CtlStrategy(Of ISONumericTextBox)

  Public Sub New(ByVal FieldName As String, ByVal Ctl As ISONumericTextBox)
    MyBase.New(FieldName, Ctl)
    Ctl.FieldBoundTo = FieldName
    ' Refreshes the range color on every value change. This needs CtlManager to be set before the
    ' first change.
    AddHandler Ctl.ValueChanged, AddressOf Ctl_ChangeColor
  End Sub
  Protected Overridable Sub Ctl_ChangeColor(ByVal sender As Object, ByVal e As EventArgs)
    Me.CtlManager.SetCtlLimitColor(Me)
  End Sub

  Public Overrides ReadOnly Property CtlValue As Object
    Get
      Return Me.Ctl.Value
    End Get
  End Property
  Public Overrides Sub ClearScreenValue()
    Ctl.Value = Nothing
  End Sub
  Public Overrides Sub DisableInput()
    Ctl.ReadOnly = True
  End Sub
  Public Overrides Sub EnableInput()
    Ctl.ReadOnly = False
  End Sub
  Public Overrides Sub GetScreenValue()
    Entity.Field(FieldName) = Ctl.Value
  End Sub
  Public Overrides Sub SetScreenValue()
    ' Decimal places and limits come from the current entity's table and are set before the value
    ' is shown.
    SetDecimalPlaces()
    SetMinMaxValues()
    If Entity.FieldIsNull(FieldName) Then
      Ctl.Value = Nothing
    Else
      Ctl.Value = Entity.Field(FieldName)
    End If
  End Sub
  Public Overrides ReadOnly Property SupportsValueRangeColors As Boolean
    Get
      Return True
    End Get
  End Property

  Protected Overridable Sub SetDecimalPlaces()
    Dim cd As mdlColumnDescriptions = ColumnDescriptions.GetColumnDescription(Entity.TableName, FieldName)
    If cd Is Nothing Then
      ' Every numeric field needs a column description with NumDecimalPlaces. A missing one throws
      ' and stops the screen from filling.
      Throw New KeyNotFoundException("Column Description not found for " & Entity.TableName & "." & FieldName)
    ElseIf cd.FieldIsNull("NumDecimalPlaces") Then
      Throw New IO.InvalidDataException("Column Description for " & Entity.TableName & "." & FieldName & " does not have a valid NumDecimalPlaces (not NULL).")
    End If
    Ctl.DecimalPlaces = cd.FieldInt("NumDecimalPlaces")
  End Sub

  Protected Overridable Sub SetMinMaxValues()
    Dim dr As mdlDataRange = NNMDataRangeChecking.GetmdlDataRange(Entity.TableName, FieldName)
    ' A missing range row or a null limit leaves the control's previous minimum or maximum in
    ' place.
    If dr IsNot Nothing Then
      If Not dr.FieldIsNull("AbsoluteLowerLimit") Then
        Ctl.MinValue = dr.FieldDecimal("AbsoluteLowerLimit")
      End If
      If Not dr.FieldIsNull("AbsoluteUpperLimit") Then
        Ctl.MaxValue = dr.FieldDecimal("AbsoluteUpperLimit")
      End If
    End If
  End Sub

End Class


Public Class CtlStrategyDate
  Inherits CtlStrategy(Of ISODateEdit)
  Public Sub New(ByVal FieldName As String, ByVal Ctl As ISODateEdit)
    MyBase.New(FieldName, Ctl)
  End Sub
  Public Overrides Sub ClearScreenValue()
    Ctl.Clear()
  End Sub
  Public Overrides Sub GetScreenValue()
    If Ctl.ValueIsDbNull Then
      Entity.Field(FieldName) = DBNull.Value
    Else
      Entity.FieldDate(FieldName) = CDate(Ctl.Value)
    End If
  End Sub
  Public Overrides Sub SetScreenValue()
    If Entity.FieldIsNull(FieldName) Then
      Ctl.ValueIsDbNull = True
    Else
      Ctl.Value = Entity.FieldDate(FieldName)
    End If
  End Sub
  Public Overrides ReadOnly Property SupportsValueRangeColors As Boolean
    Get
      Return False
    End Get
  End Property
  Public Overrides Sub DisableInput()
    Ctl.ReadOnly = True
  End Sub
  Public Overrides Sub EnableInput()
    Ctl.ReadOnly = False
  End Sub
End Class
Public Class CtlStrategyTime
  Inherits CtlStrategy(Of ISOTimeEdit)
  Public Sub New(ByVal FieldName As String, ByVal Ctl As ISOTimeEdit)
    MyBase.New(FieldName, Ctl)
  End Sub
  Public Overrides Sub ClearScreenValue()
    Ctl.Clear()
  End Sub
  Public Overrides Sub GetScreenValue()
    If Ctl.ValueIsDbNull Then
      Entity.Field(FieldName) = DBNull.Value
    Else
      ' A positive max length marks a character column, so the time is stored as text. Otherwise
      ' it is stored as a time-only date.
      If Entity.FieldMaxLen(FieldName) > 0 Then
        ' char colum
        Entity.FieldStr(FieldName) = Ctl.ValueText("HH:mm:ss")
      Else
        Entity.FieldDate(FieldName) = NDDateTime.TimeOnly(CDate(Ctl.Value))
      End If
    End If
  End Sub
  Public Overrides Sub SetScreenValue()
    ' An empty string is treated the same as null.
    If Entity.FieldIsNull(FieldName) OrElse Entity.FieldStr(FieldName) = "" Then
      Ctl.ValueIsDbNull = True
    Else
      Ctl.Value = Entity.FieldDate(FieldName)
    End If
  End Sub
  Public Overrides ReadOnly Property SupportsValueRangeColors As Boolean
    Get
      Return False
    End Get
  End Property
  Public Overrides Sub DisableInput()
    Ctl.ReadOnly = True
  End Sub
  Public Overrides Sub EnableInput()
    Ctl.ReadOnly = False
  End Sub
End Class
End Namespace
