' Edits one infant's blood-draw records on the standard exam form: the base class gets a new
' blood-draw record set and the working date, and each field is bound to a control through the
' control manager. The help button opens the blood-drawn help page.
#Region "Option Statements"

Option Explicit On
Option Strict On

#End Region

#Region "Imports Statements"

Imports C1.Win.C1Input

#End Region

Namespace NNM
Public Class frmBloodDraws
    Inherits frmNNMStandardExam

#Region "Constructor"

    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(New mstBloodDraw(Infant), "frmBloodDraws", WorkingDateTime)

        Exams.Fill()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' This has to follow InitializeComponent, because the controls handed to each strategy are
        ' created there.
        With CtlManager
            .AddCtlStrategy(New CtlStrategyDate("DataDate", dtDate))
            .AddCtlStrategy(New CtlStrategyTime("DataTime", tmStartTime))
            .AddCtlStrategy(New CtlStrategyComboBox("DrawReasonID", cmbDrawnFor, "BloodDrawnCodes", "Description", "BloodDrawnCodeID"))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("BloodTaken", txtBloodTaken))
            .AddCtlStrategy(New CtlStrategyTextBox("Comments", txtComments))
            .AddCtlStrategy(New CtlStrategyUpdatedBy("UpdatedBy", lblUpdatedBy))
            .AddCtlStrategy(New CtlStrategyLabel("UpdatedOn", lblUpdatedOn, "M/d/yy HH:mm:ss"))
            ' The reason combo gets the focus both when an existing record is edited and when a
            ' new one is started.
            .AddCtlInFocusOnEdit(cmbDrawnFor)
            .AddCtlInFocusOnNew(cmbDrawnFor)
        End With
    End Sub

#End Region

#Region "Help Button Click"

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        NNMMisc.ShowNNMHelp(Me, "Blood_Drawn_Screen.htm")
    End Sub

#End Region

End Class
End Namespace
