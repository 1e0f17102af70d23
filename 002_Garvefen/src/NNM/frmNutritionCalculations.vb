Namespace NNM
''' <summary>
''' Fluid and nutrition calculations (FNCalcs) of the infant over the flowsheet day that starts
''' on the date given, at the working weight of that day, shown value by value.
''' </summary>
Public Class frmNutritionCalculations
    Inherits frmNNMPtBase

    ''' <summary>
    ''' The calculations are made once, in the constructor, and the grid shows this same instance
    ''' for the life of the form.
    ''' </summary>
    Private ReadOnly _calcs As FNCalcs
    Private pgCalcs As New PropertyGrid
    Private WithEvents cmdClose As New Button With {.Text = "Close"}

    Public Sub New(ByVal infant As NNMInfant, ByVal flowsheetDate As Date)
        MyBase.New(infant, "frmFluidNutrition")
        ' The flowsheet day starts at the configured FlowsheetStartTime's time of day on the given
        ' date; for example, a date of the 5th with a 07:00 start gives 5th 07:00.
        Dim startDateTime As DateTime = flowsheetDate.Date + GenericADO.DbDate(NNMConfig.NNMConfigItem("FlowsheetStartTime")).TimeOfDay
        ' The day ends one minute before the next day's start, so 07:00 gives an end of 06:59 the
        ' next day.
        Dim endDateTime As DateTime = startDateTime.AddDays(1).AddMinutes(-1)
        ' The working weight is taken as of the day's end.
        Dim ww As New WorkingWeight(WorkingWeight.WorkWeightType.Flowsheet, infant, endDateTime)
        _calcs = New FNCalcs(infant, startDateTime, endDateTime, CBool(NNMConfig.NNMConfigItem("NursingFlowsheetEnabled")), ww.fo.Value)

        Me.Text = "Nutrition Calculator " & startDateTime.ToString("g") & " - " & endDateTime.ToString("g") & "  -  " & infant.FullName
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(520, 520)
        pgCalcs.SetBounds(0, 0, 520, 475)
        pgCalcs.ToolbarVisible = False
        pgCalcs.HelpVisible = False
        pgCalcs.SelectedObject = _calcs
        cmdClose.Location = New Point(432, 485)
        ' With the Cancel result and CancelButton, both Escape and Close end a modal showing with
        ' Cancel.
        cmdClose.DialogResult = DialogResult.Cancel
        Me.CancelButton = cmdClose
        Me.Controls.AddRange(New Control() {pgCalcs, cmdClose})
    End Sub

    Public ReadOnly Property Calculations As FNCalcs
        Get
            Return _calcs
        End Get
    End Property
End Class
End Namespace
