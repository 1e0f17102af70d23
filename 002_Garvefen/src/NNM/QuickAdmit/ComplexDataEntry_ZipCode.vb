Namespace NNM.QuickAdmit
    ''' <summary>
    ''' The five-digit and plus-four parts of a zip code, each bound through its own FieldDef.
    ''' </summary>
    Public Class ComplexDataEntry_ZipCode
        Implements IComplexDataEntry
        Private _fieldDef As FieldDef
        Private _zip5FieldDef As FieldDef
        Private _zip4FieldDef As FieldDef

        ''' <summary>
        ''' Both arguments are FieldDefs, not names.
        ''' </summary>
        Public Sub New(Zip5FieldName As FieldDef, Zip4FieldName As FieldDef)
            _zip5FieldDef = Zip5FieldName
            _zip4FieldDef = Zip4FieldName
        End Sub

        Public Sub CreateCtlStrategy(ByVal EnvData As ComplexEnvData) Implements IComplexDataEntry.CreateCtlStrategy
            Dim ctlZipCode As New ISOZipCodeEdit

            ctlZipCode.Anchor = AnchorStyles.Left
            EnvData.TargetCtl.Controls.Add(ctlZipCode)

            EnvData.CtlManager.AddCtlStrategy(New Garvefen.NNM.QuickAdmit.CtlStrategyTextBox_QuickAdmit(_zip5FieldDef, ctlZipCode.txtZip, EnvData.MaxCtlWidth))
            EnvData.CtlManager.AddCtlStrategy(New Garvefen.NNM.QuickAdmit.CtlStrategyTextBox_QuickAdmit(_zip4FieldDef, ctlZipCode.txtZipPlus4, EnvData.MaxCtlWidth))
        End Sub

        Public Sub SetFieldDef(FieldDef As FieldDef) Implements IComplexDataEntry.SetFieldDef
            _fieldDef = FieldDef
        End Sub

        Public Function MeetsIsRequiredCondition(Entity As QuickAdmitData, ByRef ErrFieldName As String) As Boolean Implements IComplexDataEntry.MeetsIsRequiredCondition
            'If ANY portion of zip is required, make sure the Zip5 portion is not null
            ' Typically will only see Zip5 as required, Zip4 will not be required but
            ' will be prevented from being mandatory if Zip5 is not required.
            ErrFieldName = _zip5FieldDef.TableColumnName
            Return Not Entity.FieldIsNull(_zip5FieldDef.TableColumnName)
        End Function
    End Class
End Namespace
