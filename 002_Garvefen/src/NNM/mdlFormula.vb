' Models one row of the Formulas table. Shared factories either load a row by FormulaID, returning
' Nothing when no row matches, or seed a new entry, and the private constructor means instances
' come only from them. Before a commit, the base checks run first. Then FormulaID and FormulaName
' must each be present, unique and free of single quotes, and neither may match the other field of
' a different formula. The three milk/formula percents are then checked together. Before a delete,
' a formula is refused if intakes or fluid/nutrition rows use it or it is flagged for system use.
Imports C1.Win.C1TrueDBGrid

Namespace NNM
Public Class mdlFormula
    Inherits mdlSetupBaseWithClassifiers


#Region " Factory Methods "
    ''' <summary>
    ''' Callers must check for Nothing, since a missing FormulaID is not treated as an error here.
    ''' </summary>
    Public Shared Function GetFormula(ByVal FormulaID As String) As Garvefen.NNM.mdlFormula
        Dim mdl As Garvefen.NNM.mdlFormula
        Dim DataSeed As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK( _
                                            "Formulas", _
                                            "FormulaID = " & SQLStr(FormulaID), _
                                            Nothing)
        If IsNothing(DataSeed) Then
            mdl = Nothing
        Else
            mdl = New Garvefen.NNM.mdlFormula(DataSeed)
        End If
        Return mdl
    End Function
    ''' <summary>
    ''' Builds a new, unsaved entry; its defaults come only from the base class, because the
    ''' SetDefaultValues override adds nothing.
    ''' </summary>
    Public Shared Function CreateFormula() As Garvefen.NNM.mdlFormula
        Return New Garvefen.NNM.mdlFormula(ModelDataSeed.CreateEntrySeed("Formulas"))
    End Function
#End Region


#Region "Install Classifiers and Constructor "
    Private Sub New(ByVal DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)
    End Sub
#End Region


#Region "Instance Management Methods"
    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()
    End Sub
#End Region


#Region "Validation Methods"
    ''' <summary>
    ''' Each check returns at its first failure, so one call reports at most one error, with
    ''' Err.FieldName pointing at the offending field.
    ''' </summary>
    Public Overrides Function ValidateEntryForCommit() As Boolean
        If Not MyBase.ValidateEntryForCommit() Then
            Return False
        End If

        If Not Validate_FieldIsRequired("FormulaID", "Formula ID") Then Return False
        If Not Validate_FieldIsUnique("Formulas", "FormulaID", "Formula ID") Then Return False
        If DbStr(Me("FormulaID")).Contains("'") Then
            SetError("Formula ID cannot contain the single quote (') character.")
            Err.FieldName = "FormulaID"
            Return False
        End If

        If Not Validate_FieldIsRequired("FormulaName", "Formula Name") Then Return False
        If Not Validate_FieldIsUnique("Formulas", "FormulaName", "Formula Name") Then Return False
        If DbStr(Me("FormulaName")).Contains("'") Then
            SetError("Formula Name cannot contain the single quote (') character.")
            Err.FieldName = "FormulaName"
            Return False
        End If

        ' Excluding this formula's own ID lets a formula whose name equals its own ID pass: with
        ' ID "A" and name "A", the query asks for FormulaID = 'A' and FormulaID <> 'A', which
        ' finds nothing.
        If Not ICLADO.ExecScalar("Select TOP 1 'found' from Formulas where FormulaID = " & _
                    SQLStr(Me("FormulaName")) & " and FormulaID <> " & SQLStr(Me("FormulaID")), Nothing, False) Is Nothing Then
            SetError("Formula Name cannot be the same as the Formula ID of an existing formula.")
            Err.FieldName = "FormulaName"
            Return False
        End If

        ' This mirrors the previous check, so an ID and a name can never be swapped between two
        ' formulas.
        If Not ICLADO.ExecScalar("Select TOP 1 'found' from Formulas where FormulaName = " & _
                    SQLStr(Me("FormulaID")) & " and FormulaID <> " & SQLStr(Me("FormulaID")), Nothing, False) Is Nothing Then
            SetError("Formula ID cannot be the same as the Formula Name of an existing formula.")
            Err.FieldName = "FormulaID"
            Return False
        End If

        ' The percents are all-or-nothing and are skipped when none is entered. For example, 60,
        ' 20 and 20 pass, while 60, 20 and 10 sum to 90 and fail; every error here is attached to
        ' MotherMilkPercent.
        If Not IsDBNull(Me("MotherMilkPercent")) Or _
           Not IsDBNull(Me("DonorMilkPercent")) Or _
           Not IsDBNull(Me("FormulaPercent")) Then
            'All three fields must be non-NULL and sum to 100
            If IsDBNull(Me("MotherMilkPercent")) Or _
               IsDBNull(Me("DonorMilkPercent")) Or _
               IsDBNull(Me("FormulaPercent")) Then
                SetError("If Mother Milk Percent or Donor Milk Percent or Formula Percent are entered then all three must be entered.")
                Err.FieldName = "MotherMilkPercent"
                Return False
            Else
                If DbInt(Me("MotherMilkPercent")) + _
                   DbInt(Me("DonorMilkPercent")) + _
                   DbInt(Me("FormulaPercent")) <> 100 _
                Then
                    SetError("The sum of Mother Milk Percent, Donor Milk Percent and Formula Percent must equal 100.")
                    Err.FieldName = "MotherMilkPercent"
                    Return False
                End If
            End If
        End If


        Return True
    End Function

    ''' <summary>
    ''' Usage is checked against NrsIntakes, where the formula is stored as DietID, and then against
    ''' FluidNutrition. Only after both checks does the SystemUse flag block deletion.
    ''' </summary>
    Public Overrides Function ValidateEntryForDelete() As Boolean

        If Not MyBase.ValidateEntryForDelete Then
            Return False
        End If

        If Not Validate_EntryIsNotInUse("Flowsheet Intakes", _
                "Select TOP 1 DietID from NrsIntakes where DietID  = " & _
                    GenericADO.SQLStr(Me.FieldStr("FormulaID"))) Then
            Return False
        End If

        If Not Validate_EntryIsNotInUse("Fluid/Nutrition", _
                "Select TOP 1 FormulaID from FluidNutrition where FormulaID  = " & _
                    GenericADO.SQLStr(Me.FieldStr("FormulaID"))) Then
            Return False
        End If

        If DbBool(Me("SystemUse")) = True Then
            SetError("This formula is designed for system use so cannot be deleted.")
            Err.FieldName = "FormulaName"
            Return False
        End If

        Return True

    End Function
#End Region


End Class
End Namespace
