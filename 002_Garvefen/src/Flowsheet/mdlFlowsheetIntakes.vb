' Models one intake row of an infant's nursing flowsheet and adds formula-driven behaviour to the
' base flowsheet entry. When an entry is copied forward rather than revised, the base copy runs
' first and the nutrient-per-deciliter values are then refreshed from the formula named by DietID.
' Before a commit, the entry must have a diet, and a feeding method unless the diet counts as NPO.
' When configuration requires breast-milk verification, an entry whose formula contains mother's
' milk also needs either a verified barcode or a feeding method with a breast classifier.
Imports Garvefen.NNM
Imports Garvefen.ADO

Namespace Flowsheet
Public Class mdlFlowsheetIntakes
    Inherits mdlFlowsheet

#Region "Constructors"

    Friend Sub New(ByVal UserID As String, ByVal Infant As IInfant, ByVal Da As System.Data.Common.DbDataAdapter, ByVal DrEntry As System.Data.DataRow, ByVal gd As mdlGridDefinition)
        MyBase.New(UserID, Infant, Da, DrEntry, gd)
    End Sub

#End Region

#Region "Overrides"

    ''' <summary>
    ''' Copies the other model and, unless this is a revision, takes the nutrition values from the selected formula.
    ''' </summary>
    ''' <param name="otherModel">The other model to copy from.</param>
    ''' <remarks></remarks>
    Public Overrides Sub CopyFromAnotherModel(ByVal otherModel As mdlFlowsheet, ByVal isRevisionOfOtherModel As Boolean, ByVal excludedFields() As String)

        ' The base copy runs first so that DietID is already set when the formula lookup below
        ' reads it, and so that the formula values overwrite whatever the base copy set.
        MyBase.CopyFromAnotherModel(otherModel, isRevisionOfOtherModel, excludedFields)

        ' skip copying these if revision because they will have been previously copied.
        If isRevisionOfOtherModel = False Then
            ' Looks up the formula by the entry's DietID in the in-memory formula table and uses
            ' the first matching row.
            Dim formulas As DataRow() = NursingFlowsheetCodes.GetFormulas.ToTable.Select("FormulaID = " & GenericADO.SQLStr(Me("DietID")))
            If formulas.Count() = 0 Then
                Throw New Exception("Formula with ID " & GenericADO.SQLStr(Me("DietID")) & " could not be found.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
            End If
            Dim currentFormula As DataRow = formulas(0)
            ' Calories are set only when the formula has a value, so a null keeps the entry's
            ' current value; the other nutrient columns are copied as they are, nulls included.
            If IsDBNull(currentFormula.Item("caloriesperounce")) = False Then
                Me("caloriesperounce") = GenericADO.DbDbl(currentFormula.Item("caloriesperounce"))
            End If
            Me("ProteinGramsPerDeciliter") = currentFormula.Item("ProteinGramsPerDeciliter")
            Me("FatGramsPerDeciliter") = currentFormula.Item("FatGramsPerDeciliter")
            Me("CalciumMgPerDeciliter") = currentFormula.Item("CalciumMgPerDeciliter")
            Me("PhosphorusMgPerDeciliter") = currentFormula.Item("PhosphorusMgPerDeciliter")
            Me("IronMgPerDeciliter") = currentFormula.Item("IronMgPerDeciliter")
            Me("ZincMgPerDeciliter") = currentFormula.Item("ZincMgPerDeciliter")
            Me("VitaminDIUsPerDeciliter") = currentFormula.Item("VitaminDIUsPerDeciliter")
            Me("VitaminAIUsPerDeciliter") = currentFormula.Item("VitaminAIUsPerDeciliter")
            Me("MagnesiumMgPerDeciliter") = currentFormula.Item("MagnesiumMgPerDeciliter")
        End If

    End Sub

    Public Overrides Function ValidateEntryForCommit() As Boolean
        Dim hasError As Boolean = False
        ' The checks run in order and stop at the first failure, and the failing check sets the
        ' error the user sees.
        If Not MyBase.ValidateEntryForCommit Then
            hasError = True
        Else
            If Not Validate_FieldIsRequired("DietID", "Diet") Then
                hasError = True
            Else
                ' A diet that counts as NPO means no feeding, so no feeding method is required for
                ' it.
                If NursingFlowsheetCodes.IsFormulaSameAsNPO(FieldStr("DietID")) = False Then
                    If Validate_FieldIsRequired("MethodID", "Feeding Method") = False Then
                        hasError = True
                    End If
                End If
            End If
        End If
        If Not hasError Then
            ' The breast-milk check runs only when the earlier checks passed, the setting is on
            ' and the barcode has not been verified.
            Dim breastMilkVerificationRequired As Boolean = GenericADO.DbBool(NNMConfig.NNMConfigItem("BreastMilkVerificationRequired"))
            If ((breastMilkVerificationRequired) AndAlso (Not FieldBool("BarcodeVerified"))) Then
                ' need to check if the food + method needs to be verified...
                Dim formulas As DataRow() = NursingFlowsheetCodes.GetFormulas.ToTable.Select("FormulaID = " & GenericADO.SQLStr(Me("DietID")))
                If formulas.Count() = 0 Then
                    Throw New Exception("Formula with ID " & GenericADO.SQLStr(Me("DietID")) & " could not be found.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
                End If
                Dim currentFormula As DataRow = formulas(0)
                Dim motherMilkFood As Integer = GenericADO.DbInt(currentFormula.Item("MotherMilkPercent"))
                ' Any formula with a positive MotherMilkPercent needs verification. For example,
                ' 50 with a method whose BreastClassifier is blank fails, while 0 passes whatever
                ' the method is.
                If motherMilkFood > 0 Then
                    Dim feedingMethod As DataRowView = NursingFlowsheetCodes.GetFeedingMethod(FieldStr("MethodID"))
                    If feedingMethod Is Nothing Then
                        Throw New Exception("Feeding Method with ID " & GenericADO.SQLStr(Me("MethodID")) & " could not be found.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
                    End If
                    ' A feeding method with a non-blank BreastClassifier passes without a scanned
                    ' barcode.
                    If GenericADO.DbStr(feedingMethod("BreastClassifier")) = "" Then
                        Me.SetError(New ErrBase("Breast Milk Barcode verification is required."))
                        Return False
                    End If
                End If
            End If
            Return True
        End If
        ' Reached only when an earlier check failed.
        Return False
    End Function


#End Region

End Class
End Namespace
