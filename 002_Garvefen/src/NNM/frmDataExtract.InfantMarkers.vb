' Keeps one infant ID per data area for the extract form, and supplies a reset that returns all of
' them to zero and empties three write tables. Calling the reset leaves no ID or row from the
' previous infant in this state.
Imports Garvefen.NNM.Adapters.DateExtractTableAdapters
Imports C1.Win.C1TrueDBGrid.Design

Namespace NNM
Partial Public Class frmDataExtract
    Inherits frmNNMCfgBase

#Region " Declarations "

#Region "DataTables"

#End Region

#Region "StaticVariablesUsedInSQLFunctions"

    ''' <summary>
    ''' Each of these Long fields defaults to 0, and ResetForNewInfant sets every one back to 0.
    ''' </summary>
    Private _InfantIDforWeightsAndAges As Long

    Private _InfantIDforServiceStayFlowsheetDays As Long

    Private _InfantIDforEnteralFeeds As Long
    ''' <summary>
    ''' Enteral feeds and IVs each have two ID fields, and the reset zeroes both.
    ''' </summary>
    Private _InfantIDforEnteralFeedsRound2 As Long

    Private _InfantIDforIVs As Long
    Private _InfantIDforIVsRound2 As Long

    Private _InfantIDforRespiratory As Long

    Private _InfantIDforNursingCares As Long

    Private _InfantIDforOutputs As Long

    Private _InfantIDforVitals1 As Long

    Private _InfantIDforABs As Long
    Private _InfantIDforDiagnoses As Long

    Private _InfantIDforGrowthVelocities As Long

    Private _InfantIDforAssess2 As Long

    Private _InfantIDforDOLDays As Long

    Private Sub ResetForNewInfant()


        ' All fifteen ID fields are zeroed here.
        _InfantIDforWeightsAndAges = 0
        _InfantIDforServiceStayFlowsheetDays = 0
        _InfantIDforEnteralFeeds = 0
        _InfantIDforEnteralFeedsRound2 = 0
        _InfantIDforIVs = 0
        _InfantIDforIVsRound2 = 0
        _InfantIDforRespiratory = 0
        _InfantIDforNursingCares = 0
        _InfantIDforOutputs = 0
        _InfantIDforVitals1 = 0
        _InfantIDforABs = 0
        _InfantIDforDiagnoses = 0
        _InfantIDforGrowthVelocities = 0
        _InfantIDforAssess2 = 0
        _InfantIDforDOLDays = 0

        ' Each write table is cleared only when it is not Nothing, so a reset before the tables
        ' exist raises no error.
        If Not IsNothing(_dtFluidNutritionWrite) Then
            _dtFluidNutritionWrite.Clear()
        End If
        If Not IsNothing(_dtFlowsheetDayStatusWrite) Then
            _dtFlowsheetDayStatusWrite.Clear()
        End If
        If Not IsNothing(_dtDailyStatusWrite) Then
            _dtDailyStatusWrite.Clear()
        End If

    End Sub

#End Region

#End Region

End Class
End Namespace
