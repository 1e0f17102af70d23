' Defines the field descriptors and pluggable data-entry strategies that a quick admit screen is
' built from. A FieldDef holds a description, a table and column, a default value, and required
' and disallowed rules, either fixed or worked out through config adapters, and optionally an
' IComplexDataEntry that builds its own controls. Each IComplexDataEntry gets its FieldDef through
' SetFieldDef. CreateCtlStrategy then adds controls to the ComplexEnvData target control and
' registers control strategies with the NNMCtlManager. MeetsIsRequiredCondition checks a
' QuickAdmitData entity and reports the failing field name. Links between fields are wired later,
' through ComplexEnvData.AfterBuild (sibling controls located with FindStrategy) or the manager's
' AfterEntityChange (defaults applied when an entity loads).
Imports Garvefen.Generic
Imports Garvefen.DatabaseObj

Namespace NNM.QuickAdmit
''' <summary>
''' Describes one entry field on the screen, with a plain table and column, a custom
''' IComplexDataEntry, or both; the rules it exposes are read by the strategies below, which receive
''' it through SetFieldDef.
''' </summary>
Public Class FieldDef
  Private _Description As String
  Public ReadOnly Property Description As String
    Get
      Return _Description
    End Get
  End Property

  Private _FieldName As String
  Public ReadOnly Property FieldName As String
    Get
      Return _FieldName
    End Get
  End Property

  Private _NNMTableName As String
  Public ReadOnly Property NNMTableName As String
    Get
      Return _NNMTableName
    End Get
  End Property

  Private _NNMColumnName As String
  Public ReadOnly Property NNMColumnName As String
    Get
      Return _NNMColumnName
    End Get
  End Property

  ''' <summary>
  ''' True only for definitions produced through SetAsChild, such as the separate date and time
  ''' definitions that ComplexDataEntry_DateTime registers for its two columns.
  ''' </summary>
  Public Property Child As Boolean = False

  ''' <summary>
  ''' Key used for the FieldDefinitions.Lists lookup and for the required checks of several complex
  ''' entries, built by CCM from the table name, the column name and ".".
  ''' </summary>
  Public ReadOnly Property TableColumnName As String
    Get
      Return CCM(NNMTableName, NNMColumnName, ".")
    End Get
  End Property

  Private _columnDescription As mdlColumnDescriptions
  Public ReadOnly Property ColumnDescription As mdlColumnDescriptions
    Get
      ' Looked up on first read and cached; if the lookup gives Nothing, the field stays Nothing
      ' and the lookup runs again on the next read.
      If _columnDescription Is Nothing Then _columnDescription = ColumnDescriptions.GetColumnDescription(NNMTableName, NNMColumnName)
      Return _columnDescription
    End Get
  End Property

  Private _dataRange As mdlDataRange
  Public ReadOnly Property DataRange As mdlDataRange
    Get
      ' Same lazy caching as ColumnDescription: a Nothing result is not remembered, so a later
      ' read tries again.
      If _dataRange Is Nothing Then _dataRange = NNMDataRangeChecking.GetmdlDataRange(NNMTableName, NNMColumnName)
      Return _dataRange
    End Get
  End Property

  ''' <summary>
  ''' Not cached, so every read is a fresh dictionary lookup; a key with no registered list leaves
  ''' DbList as Nothing, which is returned.
  ''' </summary>
  Public ReadOnly Property ListDt As DataTable
    Get
      Dim DbList As DataTable = Nothing
      FieldDefinitions.Lists.TryGetValue(TableColumnName, DbList)
      Return DbList
    End Get
  End Property

  Private _DefaultValueForCtl As Object = Nothing
  Public ReadOnly Property DefaultValueForCtl As Object
    Get
      Return _DefaultValueForCtl
    End Get
  End Property

  Private _complexIsRequired As IComplexIsRequired
  Private _isRequired As Boolean
  ''' <summary>
  ''' A rule object passed to the second constructor is asked on every read, so config-driven
  ''' requirements follow the current config; otherwise the fixed Boolean from the first constructor
  ''' is returned.
  ''' </summary>
  Public ReadOnly Property IsRequired As Boolean
    Get
      If _complexIsRequired Is Nothing Then
        Return _isRequired
      Else
        Return _complexIsRequired.IsRequired()
      End If
    End Get
  End Property

  Public Property ComplexIsDisallowed As IComplexIsDisallowed = Nothing
  Private _isDisallowed As Boolean = False
  ''' <summary>
  ''' Either a rule object or a stored flag decides the value, never both; assigning while a rule
  ''' object is present throws instead of being silently ignored.
  ''' </summary>
  Public Property IsDisallowed As Boolean
    Get
      If ComplexIsDisallowed Is Nothing Then
        Return _isDisallowed
      Else
        Return ComplexIsDisallowed.IsDisallowed()
      End If
    End Get

    Set(ByVal value As Boolean)
      If ComplexIsDisallowed Is Nothing Then
        _isDisallowed = value
      Else
        Throw New InvalidOperationException("Can not set if ComplexIsDisallowed has a value.")
      End If
    End Set
  End Property

  Private _complexDataEntry As IComplexDataEntry
  Public ReadOnly Property ComplexDataEntry As IComplexDataEntry
    Get
      ' SetFieldDef runs again on every read, so a strategy instance always points back at the
      ' FieldDef it was read through; ComplexDataEntry_DateTime guards against this repeat so it
      ' does not register duplicate child definitions.
      If _complexDataEntry IsNot Nothing Then _complexDataEntry.SetFieldDef(Me)
      Return _complexDataEntry
    End Get
  End Property

  ''' <summary>
  ''' A custom strategy may stand in for a table and column, but without one both names are needed;
  ''' for example, passing Nothing for NNMColumnName with no strategy throws, and the message
  ''' includes FieldName.
  ''' </summary>
  Public Sub New(Description As String, FieldName As String, Optional NNMTableName As String = Nothing, Optional NNMColumnName As String = Nothing, Optional DefaultCtlValue As Object = Nothing, Optional IsRequired As Boolean = False, Optional CtlStrategyFactory As IComplexDataEntry = Nothing)
    If CtlStrategyFactory Is Nothing And (NNMTableName Is Nothing Or NNMColumnName Is Nothing) Then
      Throw New InvalidOperationException("NNMTableName or NNMColumnName can not be nothing if CtlStrategyFactory is also nothing. FieldName: " & FieldName)
    End If

    _Description = Description
    _FieldName = FieldName
    _complexIsRequired = Nothing
    _isRequired = IsRequired
    _NNMTableName = NNMTableName
    _NNMColumnName = NNMColumnName
    _DefaultValueForCtl = DefaultCtlValue
    If CtlStrategyFactory IsNot Nothing Then
      _complexDataEntry = CtlStrategyFactory
      ' Called only after every field above is assigned, because a strategy may read this
      ' definition at once; ComplexDataEntry_DateTime reads Description, FieldName, NNMTableName
      ' and IsRequired inside SetFieldDef.
      _complexDataEntry.SetFieldDef(Me)
    Else
      _complexDataEntry = Nothing
    End If
  End Sub

  ''' <summary>
  ''' Variant whose required state comes from an IComplexIsRequired evaluated on each read;
  ''' _isRequired stays at its default False and is not consulted while the rule object is set.
  ''' </summary>
  Public Sub New(Description As String, FieldName As String, NNMTableName As String, NNMColumnName As String, DefaultCtlValue As Object, ComplexIsRequired As IComplexIsRequired, Optional CtlStrategyFactory As IComplexDataEntry = Nothing)
    If CtlStrategyFactory Is Nothing And (NNMTableName Is Nothing Or NNMColumnName Is Nothing) Then
      Throw New InvalidOperationException("NNMTableName or NNMColumnName can not be nothing if CtlStrategyFactory is also nothing. FieldName: " & FieldName)
    End If

    _Description = Description
    _FieldName = FieldName
    _complexIsRequired = ComplexIsRequired
    _NNMTableName = NNMTableName
    _NNMColumnName = NNMColumnName
    _DefaultValueForCtl = DefaultCtlValue
    If CtlStrategyFactory IsNot Nothing Then
      _complexDataEntry = CtlStrategyFactory
      _complexDataEntry.SetFieldDef(Me)
    Else
      _complexDataEntry = Nothing
    End If
  End Sub

  ''' <summary>
  ''' Returns the same instance so it can be chained directly onto a New FieldDef(...) expression.
  ''' </summary>
  Public Function SetAsChild() As FieldDef
    Child = True
    Return Me
  End Function
End Class

''' <summary>
''' Build context handed to each CreateCtlStrategy call: the container that receives new controls,
''' the manager that receives their strategies, and an event for wiring done after the build.
''' </summary>
Public Class ComplexEnvData
  Private _targetCtl As Control
  Public ReadOnly Property TargetCtl As Control
    Get
      Return _targetCtl
    End Get
  End Property

  Private _ctlManager As NNMCtlManager
  Public ReadOnly Property CtlManager As NNMCtlManager
    Get
      Return _ctlManager
    End Get
  End Property

  Public ReadOnly Property MaxCtlWidth As Integer
    Get
      ' Recomputed from the container's current width on each read; the Double result is converted
      ' to Integer with banker's rounding, so a width of 402 gives 302 and a width of 406 gives
      ' 304.
      Return _targetCtl.Width * 0.75
    End Get
  End Property

  Public ReadOnly Property ControlHeight As Integer
    Get
      ' Fixed height used by the gender combo box; the text-based entries below set their own
      ' height of 18 instead.
      Return 21
    End Get
  End Property

  ''' <summary>
  ''' Raised by RaiseAfterBuildEvents with Nothing as the event arguments, so handlers must not read
  ''' e; it is meant to fire once every strategy is registered, so that FindStrategy can see sibling
  ''' fields.
  ''' </summary>
  Public Event AfterBuild As EventHandler
  Public Sub RaiseAfterBuildEvents()
    RaiseEvent AfterBuild(Me, Nothing)
  End Sub

  Sub New(TargetCtl As Control, CtlManager As NNMCtlManager)
    _targetCtl = TargetCtl
    _ctlManager = CtlManager
  End Sub
End Class

''' <summary>
''' Adapter that makes a field's required state follow a config item, converting the item's value to
''' Boolean on every call.
''' </summary>
Public Class ComplexIsRequired_FromConfig
  Implements IComplexIsRequired
  Private _configItem As String
  Public Sub New(ConfigItem As String)
    _configItem = ConfigItem
  End Sub
  Public Function IsRequired() As Boolean Implements IComplexIsRequired.IsRequired
    Return NNMConfigItem(_configItem)
  End Function
End Class

''' <summary>
''' Marks a field disallowed while its config item is unset; the label is used only to build the
''' user-facing reason text.
''' </summary>
Public Class ComplexIsDisallowed_ConfigHasNoValue
  Implements IComplexIsDisallowed

  Dim _configItem As String
  Dim _configItemLabel As String

  Public Sub New(ConfigItem As String, ConfigItemLabel As String)
    _configItem = ConfigItem
    _configItemLabel = ConfigItemLabel
  End Sub

  Public Function IsDisallowed() As Boolean Implements IComplexIsDisallowed.IsDisallowed
    ' Null, empty and whitespace-only values all count as unset, so a value of "   " disallows the
    ' field.
    Return String.IsNullOrWhiteSpace(NNMConfigItem(_configItem))
  End Function

  Public Function GetDisallowedReason() As String Implements IComplexIsDisallowed.GetDisallowedReason
    Return "The configuration item '" & _configItemLabel & "' is not set or enabled."
  End Function
End Class

''' <summary>
''' Gender combo box entry that also fills a placeholder infant first name once the build has
''' finished.
''' </summary>
Public Class ComplexDataEntry_Gender
  Implements IComplexDataEntry

  Private _fieldDef As FieldDef

  Sub CreateCtlStrategy(EnvData As ComplexEnvData) Implements IComplexDataEntry.CreateCtlStrategy
    Dim ctlGender As New ISOComboBox
    With ctlGender
      .VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
      .Height = EnvData.ControlHeight
      .Anchor = AnchorStyles.Left
      .BackColor = Color.White
      .BorderStyle = BorderStyle.FixedSingle
      .Cursor = Cursors.Arrow
      .DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
    End With
    EnvData.TargetCtl.Controls.Add(ctlGender)
    ctlGender.EndInit()

    EnvData.CtlManager.AddCtlStrategy(New CtlStrategyComboBox_QuickAdmit(_fieldDef, ctlGender))

    ' The handler is not stored; the AfterBuild subscription on EnvData holds a delegate to it,
    ' which keeps it alive as long as EnvData is.
    Dim handler As New Gender_ChangeEventHandler(ctlGender, EnvData)
  End Sub

  Public Function MeetsIsRequiredCondition(Entity As QuickAdmitData, ByRef ErrFieldName As String) As Boolean Implements IComplexDataEntry.MeetsIsRequiredCondition
    ErrFieldName = _fieldDef.TableColumnName
    ' Required is met by any non-null value, unlike the text entries below, which need a non-empty
    ' string.
    Return Not Entity.FieldIsNull(_fieldDef.TableColumnName)
  End Function

  Public Sub SetFieldDef(FieldDef As FieldDef) Implements IComplexDataEntry.SetFieldDef
    _fieldDef = FieldDef
  End Sub

  ''' <summary>
  ''' Links the gender selection to the infant first-name box, which can only be found after every
  ''' field has been built.
  ''' </summary>
  Private Class Gender_ChangeEventHandler
    Private _ctlGender As ISOComboBox
    Private _ctlInfantFirstName As ISOTextBox
    Private _EnvData As ComplexEnvData

    Private Property ctlGender As ISOComboBox
      Get
        Return _ctlGender
      End Get
      Set(ByVal value As ISOComboBox)
        _ctlGender = value
      End Set
    End Property

    Private Property ctlInfantFirstName As ISOTextBox
      Get
        Return _ctlInfantFirstName
      End Get
      Set(ByVal value As ISOTextBox)
        _ctlInfantFirstName = value
      End Set
    End Property

    Private Property EnvData As ComplexEnvData
      Get
        Return _EnvData
      End Get
      Set(ByVal value As ComplexEnvData)
        _EnvData = value
      End Set
    End Property

    Sub New(ctlGender As ISOComboBox, EnvData As ComplexEnvData)
      Me.ctlGender = ctlGender
      Me.EnvData = EnvData

      AddHandler Me.EnvData.AfterBuild, AddressOf AfterBuild
    End Sub

    Sub AfterBuild(sender As Object, e As EventArgs)
      ' If no strategy is registered under "Infants.FirstName", the first-name box stays Nothing
      ' and gender changes do nothing.
      Dim ctlStrategy As CtlStrategyTextBox = EnvData.CtlManager.FindStrategy("Infants.FirstName")
      If ctlStrategy IsNot Nothing Then
        ctlInfantFirstName = ctlStrategy.Ctl
      End If

      ' Subscribed only here, so selection changes made before AfterBuild is raised do not touch
      ' the first name.
      AddHandler ctlGender.SelectedIndexChanged, AddressOf ctlGender_ValueChanged
    End Sub

    Sub ctlGender_ValueChanged(sender As Object, e As EventArgs)
      ' Acts only when a gender is shown and the first-name box was found; the first name's value
      ' is brought up to date from its text before it is compared.
      If ctlGender.Text <> "" AndAlso ctlInfantFirstName IsNot Nothing Then
        ctlInfantFirstName.UpdateValueWithCurrentText()
        ' Only blank text or one of the two placeholders is replaced, so a typed name is kept:
        ' "Baby Boy" becomes "Baby Girl" when Female is chosen, while "Emma" stays as it is; any
        ' gender other than male or female clears a placeholder to "".
        If ctlInfantFirstName.Text = "" OrElse ctlInfantFirstName.Text = "Baby Girl" OrElse ctlInfantFirstName.Text = "Baby Boy" Then
          Select Case ctlGender.Text.ToLower
            Case "female" : ctlInfantFirstName.Value = "Baby Girl"
            Case "male" : ctlInfantFirstName.Value = "Baby Boy"
            Case Else : ctlInfantFirstName.Value = ""
          End Select
        End If
      End If
    End Sub
  End Class
End Class

''' <summary>
''' Infant last-name text box that copies its value into the mother's last name when that is still
''' empty.
''' </summary>
Public Class ComplexDataEntry_InfantLastName
  Implements IComplexDataEntry

  Private _fieldDef As FieldDef

  Sub CreateCtlStrategy(EnvData As ComplexEnvData) Implements IComplexDataEntry.CreateCtlStrategy
    Dim ctlInfantLastName As New ISOTextBox()
    With ctlInfantLastName
      .VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
      .Height = 18
      .Anchor = AnchorStyles.Left
      .BackColor = Color.White
      .BorderStyle = BorderStyle.FixedSingle
    End With
    EnvData.TargetCtl.Controls.Add(ctlInfantLastName)
    ctlInfantLastName.EndInit()

    EnvData.CtlManager.AddCtlStrategy(New CtlStrategyTextBox_QuickAdmit(_fieldDef, ctlInfantLastName, EnvData.MaxCtlWidth))

    ' Kept alive by its AfterBuild subscription in the same way as the gender handler.
    Dim handler As New LastName_ChangeEventHandler(ctlInfantLastName, EnvData)
  End Sub

  Public Function MeetsIsRequiredCondition(Entity As QuickAdmitData, ByRef ErrFieldName As String) As Boolean Implements IComplexDataEntry.MeetsIsRequiredCondition
    ErrFieldName = _fieldDef.TableColumnName
    ' Required is met only when the field's string value has at least one character.
    Return (Entity.FieldStr(_fieldDef.TableColumnName).Length) > 0
  End Function

  Public Sub SetFieldDef(FieldDef As FieldDef) Implements IComplexDataEntry.SetFieldDef
    _fieldDef = FieldDef
  End Sub

  Private Class LastName_ChangeEventHandler
    Private _ctlInfantLastName As ISOTextBox
    Private _ctlMomLastName As ISOTextBox

    Private _EnvData As ComplexEnvData

    Private Property ctlInfantLastName As ISOTextBox
      Get
        Return _ctlInfantLastName
      End Get
      Set(ByVal value As ISOTextBox)
        _ctlInfantLastName = value
      End Set
    End Property

    Private Property ctlMomLastName As ISOTextBox
      Get
        Return _ctlMomLastName
      End Get
      Set(ByVal value As ISOTextBox)
        _ctlMomLastName = value
      End Set
    End Property

    Private Property EnvData As ComplexEnvData
      Get
        Return _EnvData
      End Get
      Set(ByVal value As ComplexEnvData)
        _EnvData = value
      End Set
    End Property

    Sub New(ctlInfantLastName As ISOTextBox, EnvData As ComplexEnvData)
      Me.ctlInfantLastName = ctlInfantLastName
      Me.EnvData = EnvData

      AddHandler Me.EnvData.AfterBuild, AddressOf AfterBuild
    End Sub

    Sub AfterBuild(sender As Object, e As EventArgs)
      ' Resolved after the build because the mother's last-name box may be created by a different
      ' field; if it is absent, leaving the infant box does nothing.
      Dim ctlStrategy As CtlStrategyTextBox = EnvData.CtlManager.FindStrategy("Mothers.CurrentLastName")
      If ctlStrategy IsNot Nothing Then
        ctlMomLastName = ctlStrategy.Ctl
      End If

      AddHandler ctlInfantLastName.Leave, AddressOf ctlInfantLastName_Leave
    End Sub

    ''' <summary>
    ''' Fills in the mother's last name but never overwrites it: leaving the box with "Smith" while
    ''' the mother's name is null sets it to "Smith", while an existing "Jones" is left alone.
    ''' </summary>
    Sub ctlInfantLastName_Leave(sender As Object, e As EventArgs)
      ctlInfantLastName.UpdateValueWithCurrentText()
      If Not ctlInfantLastName.ValueIsDbNull AndAlso ctlMomLastName IsNot Nothing Then
        ctlMomLastName.UpdateValueWithCurrentText()
        If ctlMomLastName.ValueIsDbNull Then
          ctlMomLastName.Value = ctlInfantLastName.Value
        End If
      End If
    End Sub
  End Class
End Class

''' <summary>
''' Numeric birth-weight box with a fixed width of 65; it has no cross-field behaviour.
''' </summary>
Public Class ComplexDataEntry_BirthWeight
  Implements IComplexDataEntry

  Private _fieldDef As FieldDef

  Sub CreateCtlStrategy(EnvData As ComplexEnvData) Implements IComplexDataEntry.CreateCtlStrategy
    Dim ctlBirthWeight As New ISONumericTextBox
    With ctlBirthWeight
      .Height = 18
      .Anchor = AnchorStyles.Left
      .BackColor = Color.White
      .BorderStyle = BorderStyle.FixedSingle
      .Width = 65
    End With
    EnvData.TargetCtl.Controls.Add(ctlBirthWeight)
    ctlBirthWeight.EndInit()

    EnvData.CtlManager.AddCtlStrategy(New CtlStrategyNumber_QuickAdmit(_fieldDef, ctlBirthWeight))
  End Sub

  Public Function MeetsIsRequiredCondition(Entity As QuickAdmitData, ByRef ErrFieldName As String) As Boolean Implements IComplexDataEntry.MeetsIsRequiredCondition
    ErrFieldName = _fieldDef.TableColumnName
    ' Required is met only by a non-empty string value for the field.
    Return (Entity.FieldStr(_fieldDef.TableColumnName).Length) > 0
  End Function

  Public Sub SetFieldDef(FieldDef As FieldDef) Implements IComplexDataEntry.SetFieldDef
    _fieldDef = FieldDef
  End Sub
End Class

''' <summary>
''' Masked text box for a social security number in the 000-00-0000 layout.
''' </summary>
Public Class ComplexDataEntry_SSNTextBox
  Implements IComplexDataEntry

  Private _fieldDef As FieldDef

  Private Class ISOTextBoxSSN
    Inherits ISOTextBox
    ''' <summary>
    ''' Collapses any selection left by the base key handling, so each typed digit inserts at the
    ''' caret rather than replacing a selected range.
    ''' </summary>
    Protected Overrides Sub ProcessKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
      MyBase.ProcessKeyPress(e)
      SelectionLength = 0
    End Sub
  End Class

  Sub CreateCtlStrategy(EnvData As ComplexEnvData) Implements IComplexDataEntry.CreateCtlStrategy
    Dim ctlSSN As New ComplexDataEntry_SSNTextBox.ISOTextBoxSSN()

    With ctlSSN
      .Anchor = AnchorStyles.Left
      .VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
      .Height = 18
      .BackColor = Color.White
      .BorderStyle = BorderStyle.FixedSingle
      ' The mask and the custom format share the same 000-00-0000 layout, and the underscore
      ' pattern is shown whenever the value is null.
      .CustomFormat = "000-00-0000"
      .DisplayFormat.EmptyAsNull = False
      .DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
      .DisplayFormat.Inherit = CType(404, C1.Win.C1Input.FormatInfoInheritFlags)
      .DisplayFormat.NullText = "___-__-____"
      .DisplayFormat.TrimStart = True
      .EditFormat.EmptyAsNull = False
      .EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
      .EditFormat.Inherit = CType(404, C1.Win.C1Input.FormatInfoInheritFlags)
      .EditFormat.NullText = "___-__-____"
      .EditFormat.TrimStart = True
      .EditMask = "000-00-0000"
      ' Empty input is stored as null, so the required check below sees an empty string for it.
      .EmptyAsNull = True
      .NullText = "___-__-____"
      .ParseInfo.DateTimeStyle = C1.Win.C1Input.DateTimeStyleFlags.None
      .ParseInfo.Inherit = CType(253, C1.Win.C1Input.ParseInfoInheritFlags)
      .ParseInfo.NumberStyle = C1.Win.C1Input.NumberStyleFlags.None
      ' Input that fails validation is reset quietly, without a message to the user.
      .ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.ResetValue
      .ErrorInfo.ShowErrorMessage = False
    End With
    EnvData.TargetCtl.Controls.Add(ctlSSN)

    Dim ctlStrategy As New CtlStrategyTextBox_QuickAdmit(_fieldDef, ctlSSN, EnvData.MaxCtlWidth)
    EnvData.CtlManager.AddCtlStrategy(ctlStrategy)
  End Sub

  Sub SetFieldDef(FieldDef As FieldDef) Implements IComplexDataEntry.SetFieldDef
    _fieldDef = FieldDef
  End Sub

  Function MeetsIsRequiredCondition(Entity As QuickAdmitData, ByRef ErrFieldName As String) As Boolean Implements IComplexDataEntry.MeetsIsRequiredCondition
    ErrFieldName = _fieldDef.TableColumnName
    ' Required is met only by a non-empty string for the SSN field.
    Return (Entity.FieldStr(_fieldDef.TableColumnName).Length) > 0
  End Function
End Class

''' <summary>
''' Physician picker whose stored column comes from its own FieldName argument, joined to the
''' definition's table name, instead of NNMColumnName.
''' </summary>
Public Class ComplexDataEntry_PhysicianPicker
  Implements IComplexDataEntry

  Private _fieldDef As FieldDef
  Private _fieldName As String
  Private _findSettings As frmNNMMedStaffFindID.MedStaffFindSettings

  Public Sub New(FieldName As String)
    _fieldName = FieldName
  End Sub

  Public Sub New(FieldName As String, FindSettings As frmNNMMedStaffFindID.MedStaffFindSettings)
    _fieldName = FieldName
    _findSettings = FindSettings
  End Sub


  Public Sub CreateCtlStrategy(EnvData As ComplexEnvData) Implements IComplexDataEntry.CreateCtlStrategy
    Dim ctlPhysicianPicker As New ISOPhysicianPicker()
    With ctlPhysicianPicker
      .Anchor = AnchorStyles.Left
      ' Custom search settings are applied only when the second constructor supplied them;
      ' otherwise the picker keeps its own settings.
      If _findSettings IsNot Nothing Then .MedStaffFindSettings = _findSettings
    End With
    EnvData.TargetCtl.Controls.Add(ctlPhysicianPicker)

    ' Binds only the inner ID text box, so the required colouring is applied here from IsRequired
    ' as it stands at build time.
    Dim ctlStrategy As New CtlStrategyTextBox(_fieldDef.NNMTableName & "." & _fieldName, ctlPhysicianPicker.txtMedStaffID)
    If _fieldDef.IsRequired Then
      ctlStrategy.SetBackColor(Color.Cyan, True)
    Else
      ctlStrategy.ResetBackColor()
    End If
    EnvData.CtlManager.AddCtlStrategy(ctlStrategy)

    ' Subscribed so that each newly loaded entity gets a physician ID even when none was entered.
    AddHandler EnvData.CtlManager.AfterEntityChange, AddressOf AfterEntityChange
  End Sub

  Public Sub SetFieldDef(FieldDef As FieldDef) Implements IComplexDataEntry.SetFieldDef
    _fieldDef = FieldDef
  End Sub

  Public Function MeetsIsRequiredCondition(Entity As QuickAdmitData, ByRef ErrFieldName As String) As Boolean Implements IComplexDataEntry.MeetsIsRequiredCondition
    ErrFieldName = _fieldDef.NNMTableName & "." & _fieldName
    Return (Entity.FieldStr(_fieldDef.NNMTableName & "." & _fieldName).Length) > 0
  End Function

  Private Sub AfterEntityChange(sender As Object, e As EventArgs)
    Dim ctlManager As NNMCtlManager = sender
    ' The ID comes from the UnknownPhysicianID config item, with "unk" passed to StrIfEmpty as the
    ' fallback.
    Dim UnkID As String = StrIfEmpty(GenericADO.DbStr(NNMConfigItem("UnknownPhysicianID")), "unk")
    ' A blank or whitespace ID is replaced and pushed back to the screen; with the config item
    ' empty, a new entity shows "unk", which also satisfies the required check.
    If ctlManager.Entity IsNot Nothing AndAlso String.IsNullOrWhiteSpace(ctlManager.Entity.FieldStr(_fieldDef.NNMTableName & "." & _fieldName)) Then
      ctlManager.Entity.Field(_fieldDef.NNMTableName & "." & _fieldName) = UnkID
      ctlManager.SetScreenValue(_fieldDef.NNMTableName & "." & _fieldName)
    End If
  End Sub
End Class

''' <summary>
''' Blood pressure entry that binds one ISOBloodPressure control straight to the entity's vitals
''' object instead of registering a control strategy.
''' </summary>
Public Class ComplexDataEntry_BloodPressure
  Implements IComplexDataEntry

  Private _fieldDef As FieldDef
  ''' <summary>
  ''' Created along with the strategy instance, so that instance always adds and binds this same
  ''' control.
  ''' </summary>
  Private _ctl As New ISOBloodPressure


  Sub CreateCtlStrategy(EnvData As ComplexEnvData) Implements IComplexDataEntry.CreateCtlStrategy
    _ctl.Anchor = AnchorStyles.Left
    EnvData.TargetCtl.Controls.Add(_ctl)
    AddHandler EnvData.CtlManager.AfterEntityChange, AddressOf AfterEntityChange
  End Sub

  Public Function MeetsIsRequiredCondition(Entity As QuickAdmitData, ByRef ErrFieldName As String) As Boolean Implements IComplexDataEntry.MeetsIsRequiredCondition
    ErrFieldName = "NrsVitals1.BPText"
    ' The checked field is fixed to NrsVitals1.BPText, whatever the FieldDef's table or column.
    Return (Entity.FieldStr(ErrFieldName).Length) > 0
  End Function

  Public Sub SetFieldDef(FieldDef As FieldDef) Implements IComplexDataEntry.SetFieldDef
    _fieldDef = FieldDef
  End Sub

  Private Sub AfterEntityChange(sender As Object, e As EventArgs)
    Dim ctlManager As NNMCtlManager = sender
    ' Binds the control to the entity's NrsVitals1 object and clears the binding when the manager
    ' has no entity.
    If ctlManager.Entity IsNot Nothing Then
      Dim iQuickAdmitData As QuickAdmitData = ctlManager.Entity
      Dim iDOVitals As Garvefen.Flowsheet.mdlFlowsheetVitals1 = iQuickAdmitData("NrsVitals1")
      _ctl.Vitals1 = iDOVitals
    Else
      _ctl.Vitals1 = Nothing
    End If
  End Sub
End Class

''' <summary>
''' Combined date and time picker stored in two columns of the definition's table, each with its own
''' child FieldDef.
''' </summary>
Public Class ComplexDataEntry_DateTime
  Implements IComplexDataEntry

  Private _fieldDef As FieldDef
  Private _dateFieldName As String
  Private _timeFieldName As String
  Private _defaultToNow As Boolean
  Private _dateFieldDef As FieldDef
  Private _timeFieldDef As FieldDef

  Sub New(DateFieldName As String, TimeFieldName As String)
    _dateFieldName = DateFieldName
    _timeFieldName = TimeFieldName
    _defaultToNow = False
  End Sub

  Sub New(DateFieldName As String, TimeFieldName As String, DefaultToNow As Boolean)
    _dateFieldName = DateFieldName
    _timeFieldName = TimeFieldName
    _defaultToNow = DefaultToNow
  End Sub

  Sub CreateCtlStrategy(EnvData As ComplexEnvData) Implements IComplexDataEntry.CreateCtlStrategy
    Dim ctlDateTimePicker As New ISODateTimeEdit
    With ctlDateTimePicker
      .Anchor = AnchorStyles.Left
    End With
    EnvData.TargetCtl.Controls.Add(ctlDateTimePicker)

    ' These child definitions are built in SetFieldDef, so SetFieldDef must run before this
    ' method; the FieldDef constructor makes that call.
    EnvData.CtlManager.AddCtlStrategy(New CtlStrategyDate_QuickAdmit(_dateFieldDef, ctlDateTimePicker.dtDate))
    EnvData.CtlManager.AddCtlStrategy(New CtlStrategyTime_QuickAdmit(_timeFieldDef, ctlDateTimePicker.tmTime))

    AddHandler EnvData.CtlManager.AfterEntityChange, AddressOf AfterEntityChange
  End Sub

  Public Sub SetFieldDef(FieldDef As FieldDef) Implements IComplexDataEntry.SetFieldDef
    ' The ComplexDataEntry getter calls SetFieldDef on every read; without this reference check,
    ' each read would add two more child definitions to FieldDefinitions.
    If Not Object.ReferenceEquals(_fieldDef, FieldDef) Then
      _fieldDef = FieldDef
      ' The parent's IsRequired is read once here and passed on as a fixed Boolean, so the
      ' children keep the required state from this moment even if it comes from config.
      _dateFieldDef = New FieldDef(_fieldDef.Description, _fieldDef.FieldName, _fieldDef.NNMTableName, _dateFieldName, Nothing, _fieldDef.IsRequired, Nothing).SetAsChild()
      _timeFieldDef = New FieldDef(_fieldDef.Description, _fieldDef.FieldName, _fieldDef.NNMTableName, _timeFieldName, Nothing, _fieldDef.IsRequired, Nothing).SetAsChild()
      FieldDefinitions.Add(_dateFieldDef)
      FieldDefinitions.Add(_timeFieldDef)
    End If
  End Sub

  Public Function MeetsIsRequiredCondition(Entity As QuickAdmitData, ByRef ErrFieldName As String) As Boolean Implements IComplexDataEntry.MeetsIsRequiredCondition
    'See if isRequired is satisfied for Date portion
    If Entity.FieldIsNull(_fieldDef.NNMTableName & "." & _dateFieldName) OrElse Entity.FieldDate(_fieldDef.NNMTableName & "." & _dateFieldName) = NDDateTime.DbMinTime Then
      ErrFieldName = _fieldDef.NNMTableName & "." & _dateFieldName
      Return False
    End If

    'See if isRequired is satisfied for Time portion
    If Entity.FieldIsNull(_fieldDef.NNMTableName & "." & _timeFieldName) Then
      ErrFieldName = _fieldDef.NNMTableName & "." & _timeFieldName
      Return False
    End If

    'At this point isRequired has been satisfied
    Return True
  End Function

  ''' <summary>
  ''' When DefaultToNow was requested, a newly loaded entity whose date is null or more than 100
  ''' years before today gets today's date, which is then pushed to the screen; the time column is
  ''' never defaulted.
  ''' </summary>
  Private Sub AfterEntityChange(sender As Object, e As EventArgs)
    If _defaultToNow Then
      Dim ctlManager As NNMCtlManager = sender
      If ctlManager.Entity IsNot Nothing Then
        'Do we have a valid date?
        If (Not ctlManager.Entity.FieldIsNull(_fieldDef.NNMTableName & "." & _dateFieldName)) AndAlso ctlManager.Entity.FieldDate(_fieldDef.NNMTableName & "." & _dateFieldName) >= Now.Date.AddYears(-100) Then
          GoTo SkipDateSet
        End If
        ctlManager.Entity.Field(_fieldDef.NNMTableName & "." & _dateFieldName) = Now.Date
        ctlManager.SetScreenValue(_fieldDef.NNMTableName & "." & _dateFieldName)
      End If
    End If
SkipDateSet:
  End Sub
End Class

''' <summary>
''' Blood type entry with separate combo boxes for the type column and the Rh column of the
''' definition's table.
''' </summary>
Public Class ComplexDataEntry_BloodType
  Implements IComplexDataEntry

  Private _fieldDef As FieldDef
  Private _typeFieldName As String
  Private _rhFieldName As String

  Sub New(TypeFieldName As String, RhFieldName As String)
    _typeFieldName = TypeFieldName
    _rhFieldName = RhFieldName
  End Sub

  Sub CreateCtlStrategy(EnvData As ComplexEnvData) Implements IComplexDataEntry.CreateCtlStrategy
    Dim ctlBloodType As New ISOBloodType()
    With ctlBloodType
      .Anchor = AnchorStyles.Left
    End With
    EnvData.TargetCtl.Controls.Add(ctlBloodType)

    Dim ctlTypeStrategy As New CtlStrategyComboBox(_fieldDef.NNMTableName & "." & _typeFieldName, ctlBloodType.cmbType)
    EnvData.CtlManager.AddCtlStrategy(ctlTypeStrategy)

    Dim ctlRhStrategy As New CtlStrategyComboBox(_fieldDef.NNMTableName & "." & _rhFieldName, ctlBloodType.cmbRh)
    EnvData.CtlManager.AddCtlStrategy(ctlRhStrategy)

    ' Both combo boxes get the required colour when IsRequired is true at build time; otherwise
    ' their colours are left unchanged.
    If _fieldDef.IsRequired Then
      ctlTypeStrategy.SetBackColor(Color.Cyan, True)
      ctlRhStrategy.SetBackColor(Color.Cyan, True)
    End If
  End Sub

  Public Sub SetFieldDef(FieldDef As FieldDef) Implements IComplexDataEntry.SetFieldDef
    _fieldDef = FieldDef
  End Sub

  ''' <summary>
  ''' Type is checked before Rh, so when both are null the type field is the one reported.
  ''' </summary>
  Public Function MeetsIsRequiredCondition(Entity As QuickAdmitData, ByRef ErrFieldName As String) As Boolean Implements IComplexDataEntry.MeetsIsRequiredCondition
    'See if isRequired is satisfied for type
    If Entity.FieldIsNull(_fieldDef.NNMTableName & "." & _typeFieldName) Then
      ErrFieldName = _fieldDef.NNMTableName & "." & _typeFieldName
      Return False
    End If

    'See if isRequired is satisfied for rh
    If Entity.FieldIsNull(_fieldDef.NNMTableName & "." & _rhFieldName) Then
      ErrFieldName = _fieldDef.NNMTableName & "." & _rhFieldName
      Return False
    End If

    'At this point isRequired has been satisfied
    Return True
  End Function
End Class
End Namespace
