' Builds an EDC editor with a date and a basis combo bound to two columns of the table named by
' the FieldDef. A private handler fills an empty LMP control from the EDC date when the basis is
' LMP. SetFieldDef must precede CreateCtlStrategy and MeetsIsRequiredCondition, because every key
' is built from the stored FieldDef.
Namespace NNM.QuickAdmit
    Public Class ComplexDataEntry_EDC
        Implements IComplexDataEntry

        Private _fieldDef As FieldDef
        Private _EDCFieldName As String
        Private _BasisFieldName As String

        Public Sub New(EDCFieldName As String, BasisFieldName As String)
            _EDCFieldName = EDCFieldName
            _BasisFieldName = BasisFieldName
        End Sub

        Public Sub CreateCtlStrategy(ByVal EnvData As ComplexEnvData) Implements IComplexDataEntry.CreateCtlStrategy
            Dim ctlEDC As New ISOEDCEdit

            ctlEDC.Anchor = AnchorStyles.Left
            EnvData.TargetCtl.Controls.Add(ctlEDC)

            ' Keys are "<NNMTableName>.<EDC column>" and "<NNMTableName>.<basis column>". The
            ' required flag colours both controls cyan.
            Dim EDCDateStrategy As CtlStrategyDate = New CtlStrategyDate(_fieldDef.NNMTableName & "." & _EDCFieldName, ctlEDC.dtDate)
            EnvData.CtlManager.AddCtlStrategy(EDCDateStrategy)
            Dim EDCBasisStrategy As New CtlStrategyComboBox(_fieldDef.NNMTableName & "." & _BasisFieldName, ctlEDC.cmbBasis)
            EnvData.CtlManager.AddCtlStrategy(EDCBasisStrategy)

            'If control is required, set backcolor to cyan
            If _fieldDef.IsRequired Then
                EDCDateStrategy.SetBackColor(System.Drawing.Color.Cyan, True)
                EDCBasisStrategy.SetBackColor(System.Drawing.Color.Cyan, True)
            End If

            'Declare and instanciate a new OnValidatedEventHandler, this binds validation events
            ' for AutoLMP calculations
            Dim onValid = New OnValidatedEventHandler(ctlEDC, EnvData)
        End Sub

        Public Sub SetFieldDef(FieldDef As FieldDef) Implements IComplexDataEntry.SetFieldDef
            _fieldDef = FieldDef
        End Sub

        ''' <summary>
        ''' Checks the EDC date first, then a basis that is non-null and non-empty. Failures report
        ''' the full "table.column" key.
        ''' </summary>
        Public Function MeetsIsRequiredCondition(Entity As QuickAdmitData, ByRef ErrFieldName As String) As Boolean Implements IComplexDataEntry.MeetsIsRequiredCondition
            If Entity.FieldIsNull(_fieldDef.NNMTableName & "." & _EDCFieldName) Then
                ErrFieldName = _fieldDef.NNMTableName & "." & _EDCFieldName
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
            Private Property ctlEDC As ISOEDCEdit
            ''' <summary>
            ''' Stays Nothing when the form has no LMP strategy, and no LMP is filled in that case.
            ''' </summary>
            Private Property dtLMP As ISODateEdit

            'This binds validation events of basis and EDC date controls
            Public Sub New(ctl As Garvefen.ISOEDCEdit, EnvData As ComplexEnvData)
                ctlEDC = ctl
                Me.EnvData = EnvData
                AddHandler ctlEDC.cmbBasis.Validated, AddressOf OnValidated
                AddHandler ctlEDC.dtDate.Validated, AddressOf OnValidated
                ' AfterBuild defers the LMP lookup until every strategy is registered.
                AddHandler Me.EnvData.AfterBuild, AddressOf AfterBuild
            End Sub

            'After the form build, discover a LMP date control and save a reference to it
            Public Sub AfterBuild(sender As Object, e As EventArgs)
                Dim LMPDateStrategy As CtlStrategyDate = EnvData.CtlManager.FindStrategy("Pregnancies.LastMenstrualPeriodDate")
                If Not LMPDateStrategy Is Nothing Then
                    dtLMP = LMPDateStrategy.Ctl
                End If
            End Sub

            'autofill dtLMP from EDC date if not already filled in by user
            Private Sub OnValidated(sender As Object, e As EventArgs)
                ' Unlike the gestational-age handler, this one never writes to the entity when the
                ' LMP control is absent, and it never clears a value.
                If Not ctlEDC.dtDate.ValueIsDbNull AndAlso ctlEDC.cmbBasis.Value.ToString.ToUpper = "LMP" Then
                    If Not dtLMP Is Nothing Then
                        ' A null or Date.MinValue LMP counts as empty. A date the user already
                        ' entered is never overwritten.
                        If dtLMP.ValueIsDbNull OrElse dtLMP.ValueAsDateTime = Date.MinValue Then
                            ' This form of LMPDateCalc takes only the EDC date.
                            dtLMP.Value = QuickAdmitData.LMPDateCalc(ctlEDC.dtDate.ValueAsDateTime())
                        End If
                    End If
                End If
            End Sub
        End Class
    End Class
End Namespace
