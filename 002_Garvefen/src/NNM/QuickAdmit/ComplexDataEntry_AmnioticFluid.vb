' Builds a composite amniotic-fluid editor of three checkboxes and binds each checkbox to its own
' column of one table through the shared control manager. SetFieldDef must run before
' CreateCtlStrategy, because the column keys and the required colouring both read the stored
' FieldDef.
Namespace NNM.QuickAdmit

    Public Class ComplexDataEntry_AmnioticFluid
        Implements IComplexDataEntry

        Private _fieldDef As FieldDef

        ''' <summary>
        ''' Column names only: the table part of each key comes from the FieldDef passed to
        ''' SetFieldDef.
        ''' </summary>
        Private _clearFieldName As String
        Private _bloodFieldName As String
        Private _meconiumFieldName As String

        Public Sub New(ClearFieldName As String, BloodFieldName As String, MeconiumFieldName As String)
            _clearFieldName = ClearFieldName
            _bloodFieldName = BloodFieldName
            _meconiumFieldName = MeconiumFieldName
        End Sub

        Public Sub CreateCtlStrategy(ByVal EnvData As ComplexEnvData) Implements IComplexDataEntry.CreateCtlStrategy
            Dim ctlQADT As New ISOAmnioticFluidEdit

            ctlQADT.Anchor = AnchorStyles.Left
            EnvData.TargetCtl.Controls.Add(ctlQADT)

            ' Each key is "<NNMTableName>.<column>"; with table "T" and clear column "C" the
            ' checkbox is bound to "T.C".
            Dim AmnioticFluidClearStrategy = New CtlStrategyCheckBox(_fieldDef.NNMTableName & "." & _clearFieldName, ctlQADT.chkClear)
            Dim AmnioticFluidBloodStrategy = New CtlStrategyCheckBox(_fieldDef.NNMTableName & "." & _bloodFieldName, ctlQADT.chkBlood)
            Dim AmnioticFluidMeconiumStrategy = New CtlStrategyCheckBox(_fieldDef.NNMTableName & "." & _meconiumFieldName, ctlQADT.chkMeconium)

            EnvData.CtlManager.AddCtlStrategy(AmnioticFluidClearStrategy)
            EnvData.CtlManager.AddCtlStrategy(AmnioticFluidBloodStrategy)
            EnvData.CtlManager.AddCtlStrategy(AmnioticFluidMeconiumStrategy)

            ' The required flag only tints the checkboxes cyan. MeetsIsRequiredCondition never
            ' reports a missing value.
            If _fieldDef.IsRequired Then
                AmnioticFluidClearStrategy.SetBackColor(System.Drawing.Color.Cyan, True)
                AmnioticFluidBloodStrategy.SetBackColor(System.Drawing.Color.Cyan, True)
                AmnioticFluidMeconiumStrategy.SetBackColor(System.Drawing.Color.Cyan, True)
            End If
        End Sub

        Public Sub SetFieldDef(FieldDef As FieldDef) Implements IComplexDataEntry.SetFieldDef
            _fieldDef = FieldDef
        End Sub

        Public Function MeetsIsRequiredCondition(Entity As QuickAdmitData, ByRef ErrFieldName As String) As Boolean Implements IComplexDataEntry.MeetsIsRequiredCondition
            ' Always succeeds and leaves ErrFieldName untouched, so any combination of checkboxes
            ' passes, including all of them unchecked.
            Return True
        End Function
    End Class

End Namespace
