' Defines four composite editors for birth order, Apgar scores, gravida counts and gestational
' age. Each one adds a custom edit control to EnvData.TargetCtl and registers one control strategy
' per sub-field with EnvData.CtlManager. Each one then answers the required check by testing its
' sub-fields in the entity in a fixed order and naming the first null one. Birth order, Apgar and
' gravida take FieldDefs for their sub-fields. Gestational age takes column names and builds its
' keys from the FieldDef given to SetFieldDef, so that call must come before CreateCtlStrategy and
' MeetsIsRequiredCondition. Gestational age also attaches a private handler that keeps the LMP
' date in step with the gestational age, its basis and the birth date.
Namespace NNM.QuickAdmit
    Public Class ComplexDataEntry_BirthOrder
        Implements IComplexDataEntry

        Private _fieldDef As FieldDef
        ''' <summary>
        ''' FieldDefs for the two numeric sub-fields; the constructor parameters carry FieldDefs
        ''' despite their names.
        ''' </summary>
        Private _orderFieldDef As FieldDef
        Private _outOfFieldDef As FieldDef

        Public Sub New(OrderFieldName As FieldDef, OutOfFieldName As FieldDef)
            _orderFieldDef = OrderFieldName
            _outOfFieldDef = OutOfFieldName
        End Sub

        ''' <summary>
        ''' Each text box of the edit control gets its own numeric strategy, so each sub-field is
        ''' loaded and saved on its own.
        ''' </summary>
        Public Sub CreateCtlStrategy(ByVal EnvData As ComplexEnvData) Implements IComplexDataEntry.CreateCtlStrategy
            Dim ctlADT As New ISOBirthOrderEdit

            ctlADT.Anchor = AnchorStyles.Left
            EnvData.TargetCtl.Controls.Add(ctlADT)

            EnvData.CtlManager.AddCtlStrategy(New Garvefen.NNM.QuickAdmit.CtlStrategyNumber_QuickAdmit(_orderFieldDef, ctlADT.txtOrder, False))
            EnvData.CtlManager.AddCtlStrategy(New Garvefen.NNM.QuickAdmit.CtlStrategyNumber_QuickAdmit(_outOfFieldDef, ctlADT.txtOf, False))
        End Sub

        Public Sub SetFieldDef(FieldDef As FieldDef) Implements IComplexDataEntry.SetFieldDef
            _fieldDef = FieldDef
        End Sub

        ''' <summary>
        ''' Tests order before out-of. When both are null, ErrFieldName names the order field. On
        ''' success ErrFieldName is left as the caller passed it.
        ''' </summary>
        Public Function MeetsIsRequiredCondition(Entity As QuickAdmitData, ByRef ErrFieldName As String) As Boolean Implements IComplexDataEntry.MeetsIsRequiredCondition
            If Entity.FieldIsNull(_orderFieldDef.TableColumnName) Then
                ErrFieldName = _orderFieldDef.FieldName
                Return False
            ElseIf Entity.FieldIsNull(_outOfFieldDef.TableColumnName) Then
                ErrFieldName = _outOfFieldDef.FieldName
                Return False
            Else
                Return True
            End If
        End Function
    End Class

    Public Class ComplexDataEntry_Apgar
        Implements IComplexDataEntry

        Private _fieldDef As FieldDef
        Private _oneMinFieldDef As FieldDef
        Private _fiveMinFieldDef As FieldDef
        Private _tenMinFieldDef As FieldDef

        Public Sub New(OneMinFieldName As FieldDef, FiveMinFieldName As FieldDef, TenMindFieldName As FieldDef)
            _oneMinFieldDef = OneMinFieldName
            _fiveMinFieldDef = FiveMinFieldName
            _tenMinFieldDef = TenMindFieldName
        End Sub

        ''' <summary>
        ''' Registers one numeric strategy per Apgar text box, one each for the one-, five- and
        ''' ten-minute values.
        ''' </summary>
        Public Sub CreateCtlStrategy(ByVal EnvData As ComplexEnvData) Implements IComplexDataEntry.CreateCtlStrategy
            Dim ctlApgar As New ISOApgarEdit

            ctlApgar.Anchor = AnchorStyles.Left
            EnvData.TargetCtl.Controls.Add(ctlApgar)

            EnvData.CtlManager.AddCtlStrategy(New Garvefen.NNM.QuickAdmit.CtlStrategyNumber_QuickAdmit(_oneMinFieldDef, ctlApgar.txtOneMin, False))
            EnvData.CtlManager.AddCtlStrategy(New Garvefen.NNM.QuickAdmit.CtlStrategyNumber_QuickAdmit(_fiveMinFieldDef, ctlApgar.txtFiveMin, False))
            EnvData.CtlManager.AddCtlStrategy(New Garvefen.NNM.QuickAdmit.CtlStrategyNumber_QuickAdmit(_tenMinFieldDef, ctlApgar.txtTenMin, False))
        End Sub

        Public Sub SetFieldDef(FieldDef As FieldDef) Implements IComplexDataEntry.SetFieldDef
            _fieldDef = FieldDef
        End Sub

        ''' <summary>
        ''' Checks in the order one, five, ten minutes. If only the ten-minute value is null, the
        ''' first two tests pass and ErrFieldName gets the ten-minute FieldName. All three must be
        ''' present to return True.
        ''' </summary>
        Public Function MeetsIsRequiredCondition(Entity As QuickAdmitData, ByRef ErrFieldName As String) As Boolean Implements IComplexDataEntry.MeetsIsRequiredCondition
            If Entity.FieldIsNull(_oneMinFieldDef.TableColumnName) Then
                ErrFieldName = _oneMinFieldDef.FieldName
                Return False
            ElseIf Entity.FieldIsNull(_fiveMinFieldDef.TableColumnName) Then
                ErrFieldName = _fiveMinFieldDef.FieldName
                Return False
            ElseIf Entity.FieldIsNull(_tenMinFieldDef.TableColumnName) Then
                ErrFieldName = _tenMinFieldDef.FieldName
                Return False
            Else
                Return True
            End If
        End Function
    End Class

    Public Class ComplexDataEntry_Gravida
        Implements IComplexDataEntry

        Private _fieldDef As FieldDef

        Private _gravidaFieldDef As FieldDef
        Private _fullTermFieldDef As FieldDef
        Private _prematuresFieldDef As FieldDef
        Private _abortionsFieldDef As FieldDef
        Private _livingChildrenFieldDef As FieldDef

        Public Sub New(GravidaFieldDef As FieldDef, FullTermFieldDef As FieldDef, PrematuresFieldDef As FieldDef, AbortionsFieldDef As FieldDef, LivingChildrenFieldDef As FieldDef)
            _gravidaFieldDef = GravidaFieldDef
            _fullTermFieldDef = FullTermFieldDef
            _prematuresFieldDef = PrematuresFieldDef
            _abortionsFieldDef = AbortionsFieldDef
            _livingChildrenFieldDef = LivingChildrenFieldDef
        End Sub

        ''' <summary>
        ''' Binds five numeric strategies, one per text box: gravida, then txtF, txtP, txtA and
        ''' txtL, paired with the full-term, prematures, abortions and living-children FieldDefs.
        ''' </summary>
        Public Sub CreateCtlStrategy(ByVal EnvData As ComplexEnvData) Implements IComplexDataEntry.CreateCtlStrategy
            Dim ctlGravida As New ISOGravidaEdit

            ctlGravida.Anchor = AnchorStyles.Left
            EnvData.TargetCtl.Controls.Add(ctlGravida)

            EnvData.CtlManager.AddCtlStrategy(New Garvefen.NNM.QuickAdmit.CtlStrategyNumber_QuickAdmit(_gravidaFieldDef, ctlGravida.txtGravida, False))
            EnvData.CtlManager.AddCtlStrategy(New Garvefen.NNM.QuickAdmit.CtlStrategyNumber_QuickAdmit(_fullTermFieldDef, ctlGravida.txtF, False))
            EnvData.CtlManager.AddCtlStrategy(New Garvefen.NNM.QuickAdmit.CtlStrategyNumber_QuickAdmit(_prematuresFieldDef, ctlGravida.txtP, False))
            EnvData.CtlManager.AddCtlStrategy(New Garvefen.NNM.QuickAdmit.CtlStrategyNumber_QuickAdmit(_abortionsFieldDef, ctlGravida.txtA, False))
            EnvData.CtlManager.AddCtlStrategy(New Garvefen.NNM.QuickAdmit.CtlStrategyNumber_QuickAdmit(_livingChildrenFieldDef, ctlGravida.txtL, False))
        End Sub

        Public Sub SetFieldDef(FieldDef As FieldDef) Implements IComplexDataEntry.SetFieldDef
            _fieldDef = FieldDef
        End Sub

        ''' <summary>
        ''' Reports only the first null field, in constructor order. An entry missing both
        ''' prematures and abortions is reported as missing prematures.
        ''' </summary>
        Public Function MeetsIsRequiredCondition(Entity As QuickAdmitData, ByRef ErrFieldName As String) As Boolean Implements IComplexDataEntry.MeetsIsRequiredCondition
            If Entity.FieldIsNull(_gravidaFieldDef.TableColumnName) Then
                ErrFieldName = _gravidaFieldDef.FieldName
                Return False
            ElseIf Entity.FieldIsNull(_fullTermFieldDef.TableColumnName) Then
                ErrFieldName = _fullTermFieldDef.FieldName
                Return False
            ElseIf Entity.FieldIsNull(_prematuresFieldDef.TableColumnName) Then
                ErrFieldName = _prematuresFieldDef.FieldName
                Return False
            ElseIf Entity.FieldIsNull(_abortionsFieldDef.TableColumnName) Then
                ErrFieldName = _abortionsFieldDef.FieldName
                Return False
            ElseIf Entity.FieldIsNull(_livingChildrenFieldDef.TableColumnName) Then
                ErrFieldName = _livingChildrenFieldDef.FieldName
                Return False
            Else
                Return True
            End If
        End Function
    End Class

    Public Class ComplexDataEntry_GestationAge
        Implements IComplexDataEntry

        Private _fieldDef As FieldDef
        ''' <summary>
        ''' Bare column names, joined to _fieldDef.NNMTableName when the keys are built.
        ''' </summary>
        Private _GestAgeWeeksFieldName As String
        Private _GestAgeDaysFieldName As String
        Private _BasisFieldName As String

        Public Sub New(GestAgeWeeksFieldName As String, GestAgeDaysFieldName As String, BasisFieldName As String)
            _GestAgeWeeksFieldName = GestAgeWeeksFieldName
            _GestAgeDaysFieldName = GestAgeDaysFieldName
            _BasisFieldName = BasisFieldName
        End Sub

        ''' <summary>
        ''' The handler object created at the end is kept alive only by the event subscriptions it
        ''' makes. The local variable holding it is discarded.
        ''' </summary>
        Public Sub CreateCtlStrategy(ByVal EnvData As ComplexEnvData) Implements IComplexDataEntry.CreateCtlStrategy
            Dim ctlGA As New ISOGestationAge

            ctlGA.Anchor = AnchorStyles.Left
            EnvData.TargetCtl.Controls.Add(ctlGA)

            ' One strategy covers both the weeks column and the days column through a single text
            ' box.
            Dim GAStrategy As New CtlStrategyGestAge(_fieldDef.NNMTableName & "." & _GestAgeWeeksFieldName, _fieldDef.NNMTableName & "." & _GestAgeDaysFieldName, ctlGA.txtGestAge)
            EnvData.CtlManager.AddCtlStrategy(GAStrategy)
            Dim BasisStrategy As New CtlStrategyComboBox(_fieldDef.NNMTableName & "." & _BasisFieldName, ctlGA.cmbBasis)
            EnvData.CtlManager.AddCtlStrategy(BasisStrategy)

            'If control is required, set backcolor to cyan
            If _fieldDef.IsRequired Then
                GAStrategy.SetBackColor(System.Drawing.Color.Cyan, True)
                BasisStrategy.SetBackColor(System.Drawing.Color.Cyan, True)
            End If

            'Declare and instanciate a new OnValidatedEventHandler, this binds validation events
            ' for AutoLMP calculations
            Dim onValid = New OnValidatedEventHandler(ctlGA, EnvData)
        End Sub

        Public Sub SetFieldDef(FieldDef As FieldDef) Implements IComplexDataEntry.SetFieldDef
            _fieldDef = FieldDef
        End Sub

        ''' <summary>
        ''' Unlike the FieldDef-based editors, ErrFieldName here receives the full "table.column"
        ''' key. The days column is never checked, so weeks plus a basis is enough to pass.
        ''' </summary>
        Public Function MeetsIsRequiredCondition(Entity As QuickAdmitData, ByRef ErrFieldName As String) As Boolean Implements IComplexDataEntry.MeetsIsRequiredCondition
            If Entity.FieldIsNull(_fieldDef.NNMTableName & "." & _GestAgeWeeksFieldName) Then
                ErrFieldName = _fieldDef.NNMTableName & "." & _GestAgeWeeksFieldName
                Return False
            ElseIf Entity.FieldIsNull(_fieldDef.NNMTableName & "." & _BasisFieldName) OrElse Entity.FieldStr(_fieldDef.NNMTableName & "." & _BasisFieldName).Length = 0 Then
                ErrFieldName = _fieldDef.NNMTableName & "." & _BasisFieldName
                Return False
            Else
                Return True
            End If
        End Function

        'This code gets instanciated in CreateCtlStrategy. It automatically calculates the LMP 
        ' field when possible.
        Private Class OnValidatedEventHandler
            Private Property EnvData As ComplexEnvData
            Private Property ctlGA As ISOGestationAge
            ''' <summary>
            ''' These stay Nothing when the form has no LMP or birth-date strategy. OnValidated then
            ''' takes the entity-only or no-calculation paths.
            ''' </summary>
            Private Property dtLMP As ISODateEdit
            Private Property dtDOB As ISODateEdit

            'This binds validation events of basis and ga controls
            Public Sub New(ctl As Garvefen.ISOGestationAge, EnvData As ComplexEnvData)
                ctlGA = ctl
                Me.EnvData = EnvData
                ' Validating either the basis or the gestational-age text box triggers a
                ' recalculation.
                AddHandler ctlGA.cmbBasis.Validated, AddressOf OnValidated
                AddHandler ctlGA.txtGestAge.Validated, AddressOf OnValidated
                ' The lookups wait for AfterBuild because strategies registered after this editor
                ' cannot be found yet while CreateCtlStrategy is still running.
                AddHandler Me.EnvData.AfterBuild, AddressOf AfterBuild
            End Sub

            'After the form build, discover a LMP date control and save a reference to it
            Public Sub AfterBuild(sender As Object, e As EventArgs)
                ' FindStrategy returns Nothing when the key is not registered, and the check below
                ' relies on that.
                Dim LMPDateStrategy As CtlStrategyDate = EnvData.CtlManager.FindStrategy("Pregnancies.LastMenstrualPeriodDate")
                If Not LMPDateStrategy Is Nothing Then
                    dtLMP = LMPDateStrategy.Ctl
                End If

                ' The birth date field may also be absent. dtDOB then stays Nothing and no LMP
                ' is calculated.
                Dim DOBDateStrategy As CtlStrategyDate = EnvData.CtlManager.FindStrategy("InfantLiveBirths.BirthDate")
                If Not DOBDateStrategy Is Nothing Then
                    dtDOB = DOBDateStrategy.Ctl

                    ' The birth date is also subscribed, so changing it recomputes the LMP from
                    ' the gestational age already entered.
                    AddHandler dtDOB.Validated, AddressOf OnValidated
                End If
            End Sub

            'autofill dtLMP with GA data
            Private Sub OnValidated(sender As Object, e As EventArgs)
                ' The calculation needs weeks > 0, days >= 0, a basis equal to "LMP" in any letter
                ' case, and a non-null birth date. For example, 38 weeks 2 days with basis "lmp"
                ' and a birth date set passes. Any 0-week entry fails.
                If ctlGA.ValueWeeks > 0 AndAlso ctlGA.ValueDays >= 0 AndAlso ctlGA.cmbBasis.Value.ToString.ToUpper = "LMP" AndAlso Not dtDOB Is Nothing AndAlso Not dtDOB.ValueIsDbNull Then
                    ' The LMP is derived from the birth date, weeks and days.
                    Dim LMP As DateTime = QuickAdmitData.LMPDateCalc(dtDOB.ValueAsDateTime, ctlGA.ValueWeeks, ctlGA.ValueDays)

                    ' When the LMP control is on the form it receives the value. Otherwise the
                    ' entity is written directly, but only when the
                    ' AutoCalculateLMPWhenNotOnQuickAdmit config item is true.
                    If Not dtLMP Is Nothing Then
                        dtLMP.Value = LMP
                    ElseIf CBool(NNMConfig.NNMConfigItem("AutoCalculateLMPWhenNotOnQuickAdmit")) = True Then
                        EnvData.CtlManager.Entity.FieldDate("Pregnancies.LastMenstrualPeriodDate") = LMP
                    End If
                ElseIf dtLMP Is Nothing AndAlso EnvData.CtlManager.Entity.FieldDate("Pregnancies.LastMenstrualPeriodDate") > Date.MinValue AndAlso CBool(NNMConfig.NNMConfigItem("AutoCalculateLMPWhenNotOnQuickAdmit")) = True Then
                    ' When the inputs no longer allow a calculation, the LMP control is absent and
                    ' the config item is on, any LMP later than Date.MinValue is cleared from the
                    ' entity, whatever its origin.
                    EnvData.CtlManager.Entity.Field("Pregnancies.LastMenstrualPeriodDate") = Nothing
                End If
            End Sub

        End Class
    End Class
End Namespace
