' Computes daily fluid and calorie totals, plus per-kg figures, from one fluid/nutrition row and a
' working weight. Every public property calls DoCalculations before returning its backing field.
' DoCalculations walks three numbered lines (dextrose and protein), then lipids, breast milk and
' formula, and adds each result into the private fields. It then sets CalculationsDone so later
' reads reuse those results. Formula calories come from the Formulas table through ICLADO, so the
' first property read can query the database.
Namespace NNM
Public Class FNCalcsNonNursing
  Private Property Infant As NNMInfant
  Private Property WorkingWeight As Double
  Private Property drFluidNutrition As DataRow
  ''' <summary>
  ''' Guards the += accumulation in DoCalculations; without it a second property read would add the
  ''' same row again.
  ''' </summary>
  Private Property CalculationsDone As Boolean = False
  Private _TotalFluid As Double = 0
  Private _TotalFluidPerKg As Double = 0
  Private _TotalCalories As Double = 0
  Private _TotalCaloriesPerKg As Double = 0
  Private _LineCalories1 As Double = 0
  Private _LineCalories2 As Double = 0
  Private _LineCalories3 As Double = 0
  Private _LipidCalories As Double = 0
  Private _BreastMilkCaloriesPerCC As Double = 0
  Private _BreastMilkCalories As Double = 0
  Private _FormulaCalories As Double = 0
  Private _FormulaCaloriesPerCC As Double = 0
  Private _LipidGramsPerKg As Double = 0
  Private _FormulaStrength As Double = 0

  '//---------------------------------------------------------------------
  Public ReadOnly Property TotalFluid As Double
    Get
      ' Results are computed on the first read of any property and cached afterwards.
      DoCalculations()
      Return _TotalFluid
    End Get
  End Property

  '//---------------------------------------------------------------------
  Public ReadOnly Property TotalFluidPerKg As Double
    Get
      DoCalculations()
      Return _TotalFluidPerKg
    End Get
  End Property

  '//---------------------------------------------------------------------
  Public ReadOnly Property TotalCalories As Double
    Get
      DoCalculations()
      Return _TotalCalories
    End Get
  End Property

  '//---------------------------------------------------------------------
  Public ReadOnly Property TotalCaloriesPerKg As Double
    Get
      DoCalculations()
      Return _TotalCaloriesPerKg
    End Get
  End Property

  '//---------------------------------------------------------------------
  Public ReadOnly Property LineCalories1 As Double
    Get
      DoCalculations()
      Return _LineCalories1
    End Get
  End Property

  '//---------------------------------------------------------------------
  Public ReadOnly Property LineCalories2 As Double
    Get
      DoCalculations()
      Return _LineCalories2
    End Get
  End Property

  '//---------------------------------------------------------------------
  Public ReadOnly Property LineCalories3 As Double
    Get
      DoCalculations()
      Return _LineCalories3
    End Get
  End Property

  '//---------------------------------------------------------------------
  Public ReadOnly Property LipidCalories As Double
    Get
      DoCalculations()
      Return _LipidCalories
    End Get
  End Property

  '//---------------------------------------------------------------------
  Public ReadOnly Property BreastMilkCaloriesPerCC As Double
    Get
      DoCalculations()
      Return _BreastMilkCaloriesPerCC
    End Get
  End Property

  '//---------------------------------------------------------------------
  Public ReadOnly Property BreastMilkCalories As Double
    Get
      DoCalculations()
      Return _BreastMilkCalories
    End Get
  End Property

  '//---------------------------------------------------------------------
  Public ReadOnly Property FormulaCalories As Double
    Get
      DoCalculations()
      Return _FormulaCalories
    End Get
  End Property

  '//---------------------------------------------------------------------
  Public ReadOnly Property FormulaCaloriesPerCC As Double
    Get
      DoCalculations()
      Return _FormulaCaloriesPerCC
    End Get
  End Property

  '//---------------------------------------------------------------------
  Public ReadOnly Property LipidGramsPerKg As Double
    Get
      DoCalculations()
      Return _LipidGramsPerKg
    End Get
  End Property

  '//---------------------------------------------------------------------
  Public ReadOnly Property FormulaStrength As Double
    Get
      DoCalculations()
      Return _FormulaStrength
    End Get
  End Property

  '//---------------------------------------------------------------------
  Public Sub New(ByVal Infant As NNMInfant, ByVal drFluidNutrition As DataRow, ByVal WorkingWeight As Double)
    ' Only stores the inputs; the row is not read until a property is first accessed.
    Me.Infant = Infant
    Me.WorkingWeight = WorkingWeight
    Me.drFluidNutrition = drFluidNutrition
  End Sub

  '//---------------------------------------------------------------------
  Private Sub DoCalculations()
    ' Weight is a divisor below. At zero, every property read shows this message and returns 0,
    ' because this check runs before CalculationsDone is tested.
    If Me.WorkingWeight = 0 Then modMsgBox.MsgBox("Working weight of zero is not valid.  Fluid/nutrition calculations cannot be done.", MsgBoxStyle.OkOnly, "Error Message") : Exit Sub
    If Not Me.CalculationsDone Then
      'Dextrose
      For i As Integer = 1 To 3
        ' A null volume skips both the fluid total and this line's dextrose calories; a null
        ' percentage still counts the volume as fluid.
        If Not IsDBNull(Me.drFluidNutrition("L" & i & "DextroseVolume")) Then
          _TotalFluid += DbDbl(Me.drFluidNutrition("L" & i & "DextroseVolume"))
          ' The Double converts to Boolean, so any nonzero value is true; the same test gates
          ' protein, lipids and formula.
          If DbDbl(Me.drFluidNutrition("L" & i & "DextroseVolume")) Then
            If Not IsDBNull(Me.drFluidNutrition("L" & i & "DextrosePercentage")) Then
              ' E.g. volume 100 at 10% gives 100 * 0.1 * 3.4 = 34.
              Dim Glucose As Double = (DbDbl(Me.drFluidNutrition("L" & i & "DextroseVolume")) * ((DbDbl(Me.drFluidNutrition("L" & i & "DextrosePercentage")) / 100 * 3.4)))
              Select Case i
                Case 1 : _LineCalories1 += Glucose
                Case 2 : _LineCalories2 += Glucose
                Case 3 : _LineCalories3 += Glucose
              End Select
            End If
          End If
        End If
        'Protein
        If DbDbl(Me.drFluidNutrition("L" & i & "Protein")) Then
          ' Protein times weight in kg times 4, e.g. 3 at 1500 gives 3 * 1.5 * 4 = 18.
          Dim Protien As Double = (DbDbl(Me.drFluidNutrition("L" & i & "Protein")) * (Me.WorkingWeight / 1000)) * 4
          Select Case i
            ' Only here is the running line total rounded to one decimal, so a line without
            ' protein keeps its unrounded dextrose value.
            Case 1 : _LineCalories1 = Math.Round(_LineCalories1 + Protien, 1)
            Case 2 : _LineCalories2 = Math.Round(_LineCalories2 + Protien, 1)
            Case 3 : _LineCalories3 = Math.Round(_LineCalories3 + Protien, 1)
          End Select
        End If
      Next i
      'Lipids
      If DbDbl(Me.drFluidNutrition("LipidsVolume")) Then
        ' Grams are volume * percentage / 100, divided by the kg weight, e.g. 20 at 20% with 1500
        ' gives 4 / 1.5 = 2.67.
        _LipidGramsPerKg = Math.Round(DbDbl(Me.drFluidNutrition("LipidsVolume")) * (DbDbl(Me.drFluidNutrition("LipidsPercentage")) / 100) / (Me.WorkingWeight / 1000), 2)
        ' The same grams times 10, giving 40.0 in the example.
        _LipidCalories = Math.Round(DbDbl(Me.drFluidNutrition("LipidsVolume")) * (DbDbl(Me.drFluidNutrition("LipidsPercentage")) / 100) * 10, 1)
      End If
      'Breast milk
      If Not IsDBNull(Me.drFluidNutrition("BreastMilkDayVolume")) Then
        _TotalFluid += DbDbl(Me.drFluidNutrition("BreastMilkDayVolume"))
        Dim CalsPerCC As Double
        ' Unlisted or empty strength text gives 0 calories per cc, so the volume still adds fluid
        ' but no calories; e.g. 100 at Full Strength gives 67.0.
        Select Case DbStr(Me.drFluidNutrition("BreastMilkStrength"))
          Case "1/4 Strength" : CalsPerCC = 0.17
          Case "1/2 Strength" : CalsPerCC = 0.34
          Case "Full Strength" : CalsPerCC = 0.67
          Case "Neosure 22" : CalsPerCC = 0.735
          Case "Fortified 22" : CalsPerCC = 0.735
          Case "Fortified 24" : CalsPerCC = 0.8
          Case "Fortified 27" : CalsPerCC = 0.9
          Case Else : CalsPerCC = 0
        End Select
        _BreastMilkCaloriesPerCC = CalsPerCC
        _BreastMilkCalories = Math.Round(DbDbl(Me.drFluidNutrition("BreastMilkDayVolume")) * CalsPerCC, 1)
      End If
      'Formula
      If DbDbl(Me.drFluidNutrition("FormulaDayVolume")) Then
        _TotalFluid += DbDbl(Me.drFluidNutrition("FormulaDayVolume"))
        Dim StrengthDivisor As Double
        Dim FormStrength As String = DbStr(Me.drFluidNutrition("FormulaStrength"))
        ' An unmatched strength leaves StrengthDivisor at its default 0, so _FormulaCalories
        ' becomes 0.
        Select Case FormStrength
          Case "Full Strength" : StrengthDivisor = 1
          Case "1/4 Strength" : StrengthDivisor = 0.25
          Case "1/2 Strength" : StrengthDivisor = 0.5
        End Select
        _FormulaStrength = StrengthDivisor
        Dim dtForm As DataTable = Nothing
        ' With no matching Formulas row, the per-cc and formula calorie fields stay 0.
        ICLADO.CreateAndFillDt("Select * from Formulas where  FormulaID = " & SQLStr(DbStr(Me.drFluidNutrition("FormulaID"))), dtForm, Nothing)
        If dtForm.Rows.Count > 0 Then
          ' CaloriesPerOunce / 30 is rounded to one decimal, e.g. 20 gives 0.7. The rounded value
          ' feeds the next line, so 150 cc at 1/2 Strength gives 150 * 0.7 * 0.5 = 52.5.
          _FormulaCaloriesPerCC = Math.Round(DbDbl(dtForm.Rows(0).Item("CaloriesPerOunce")) / 30, 1)
          _FormulaCalories = Math.Round(DbDbl(Me.drFluidNutrition("FormulaDayVolume")) * _FormulaCaloriesPerCC * StrengthDivisor, 1)
        End If
      End If
      ' _TotalFluid holds only dextrose, breast milk and formula volumes, while calories also
      ' include lipids.
      _TotalCalories = _LineCalories1 + _LineCalories2 + _LineCalories3 + _LipidCalories + _BreastMilkCalories + _FormulaCalories
      ' Per-kg figures round to whole numbers, e.g. 140 calories at 1500 gives 140 / 1.5 = 93.
      _TotalCaloriesPerKg = Math.Round(_TotalCalories / (Me.WorkingWeight / 1000), 0)
      _TotalFluidPerKg = Math.Round(_TotalFluid / (Me.WorkingWeight / 1000), 0)
      ' Set only after the whole pass, so later reads return the cached fields.
      Me.CalculationsDone = True
    End If
  End Sub

End Class
End Namespace
