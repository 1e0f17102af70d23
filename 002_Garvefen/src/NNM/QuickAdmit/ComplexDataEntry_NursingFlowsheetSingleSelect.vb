Namespace NNM.QuickAdmit
    ''' <summary>
    ''' A single-choice flowsheet list shown as a drop-down bound to one column.
    ''' </summary>
    Public Class ComplexDataEntry_NursingFlowsheetSingleSelect
        Implements IComplexDataEntry

        Private _fieldDef As FieldDef

        Public Sub New()

        End Sub

        Public Sub SetFieldDef(FieldDef As FieldDef) Implements IComplexDataEntry.SetFieldDef
            _fieldDef = FieldDef
        End Sub

        Public Sub CreateCtlStrategy(ByVal EnvData As ComplexEnvData) Implements IComplexDataEntry.CreateCtlStrategy
            'Instanciate a new combobox that will display flowsheet values and have a CtlStrategy for this complex ADT list
            Dim c1Combo As ISOComboBox = New ISOComboBox
            c1Combo.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
            c1Combo.Height = EnvData.ControlHeight
            c1Combo.Anchor = AnchorStyles.Left
            c1Combo.BackColor = System.Drawing.Color.White
            c1Combo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            c1Combo.Cursor = System.Windows.Forms.Cursors.Arrow
            ' DropDownList limits entry to the items in the list.
            c1Combo.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList

            EnvData.TargetCtl.Controls.Add(c1Combo)
            CType(c1Combo, System.ComponentModel.ISupportInitialize).EndInit()

            ' SetFieldDef must have run first, because the strategy reads the table and column
            ' from it.
            EnvData.CtlManager.AddCtlStrategy(New CtlStrategyComboBoxFlowsheetQuickAdmit(_fieldDef, c1Combo))
        End Sub

        Public Function MeetsIsRequiredCondition(Entity As QuickAdmitData, ByRef ErrFieldName As String) As Boolean Implements IComplexDataEntry.MeetsIsRequiredCondition
            'Coding parallel to the FlowsheetTyped version for component code.
            ErrFieldName = _fieldDef.TableColumnName

            Return (Entity.FieldStr(_fieldDef.TableColumnName).Length > 0)
        End Function

        'This is just a copy-paste of the CtlStrategyComboBoxFlowsheetTyped class for convenience
        ' This is the minimal coding I need to handle flowsheet values on QuickAdmit correctly. Minor mods of CtlStrategyComboBoxFlowsheetTyped 
        ' rather than a copy-paste would make metainserts for other generic codelists or others with Internal display fields possible in QA.
        ' On the other hand, this entire Complex DataEntry class for generic codelists would need to be deleted.
        Public Class CtlStrategyComboBoxFlowsheetQuickAdmit
            Inherits CtlStrategyComboBoxFlowsheet

            Private _FieldDef As FieldDef
            Public Property FieldDef As FieldDef
                Get
                    Return _FieldDef
                End Get
                Set(value As FieldDef)
                    _FieldDef = value
                End Set
            End Property

            Protected Overrides ReadOnly Property CodeType As String
                Get
                    ' The code type is cached once it is found. While Entity is still Nothing it
                    ' stays empty, and the lookup is retried on the next read.
                    If _codeType = "" AndAlso Not Entity Is Nothing Then
                        Dim dr As mdlColumnDescriptions = ColumnDescriptions.GetColumnDescription(FieldDef.NNMTableName, FieldDef.NNMColumnName)
                        _codeType = dr.FieldStr("FlowsheetListCode")
                    End If

                    Return _codeType
                End Get
            End Property

            ''' <summary>
            ''' For table "T" and column "C" this gives "T.InternalC".
            ''' </summary>
            Protected Overrides ReadOnly Property InternalFieldName As String
                Get
                    'Parallel control field will be given the same column name as the field with "Internal" at the start
                    Return FieldDef.NNMTableName & ".Internal" & FieldDef.NNMColumnName
                End Get
            End Property

            'Constructor for FlowsheetTyped combo
            Public Sub New(fieldDef As FieldDef, Ctl As ISOComboBox)
                MyBase.New(fieldDef.TableColumnName, Ctl)
                ' FieldDef is assigned only after the base constructor returns, so the overrides
                ' above would see Nothing if the base constructor reached them.
                Me.FieldDef = fieldDef
            End Sub

        End Class

    End Class
End Namespace
