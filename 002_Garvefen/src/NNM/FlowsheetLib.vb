Namespace NNM
''' <summary>
''' The column-description kinds by the names the nursing flowsheet code list uses when it checks whether a code is
''' in use (mdlFlowsheetCodeListEntry), as the values NNMColumnDescriptions stores in [Type] and SpecialType
''' (modFlowsheetEnums.GridColumnType and GridSpecialColumnType).
''' </summary>
Public NotInheritable Class FlowsheetLib

    Public Enum FlowsheetColDescType
        ''' <summary>A single-select list column over a nursing flowsheet code list.</summary>
        NursingFlowsheetList = modFlowsheetEnums.GridColumnType.SingleSelectList
        SingleSelection = modFlowsheetEnums.GridColumnType.SingleSelectList
        MixMatchList = modFlowsheetEnums.GridColumnType.MultiSelectList
    End Enum

    Public Enum FlowsheetColDescSpecialType
        ''' <summary>A plain single-select column: no special type.</summary>
        NursingFlowsheetSingle = modFlowsheetEnums.GridSpecialColumnType.None
        ''' <summary>The grid has no medication-time columns, so no stored value matches this one.</summary>
        MedTimeSingle = -1
    End Enum

End Class
End Namespace
