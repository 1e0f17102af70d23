' Dialog that asks for a calories-per-ounce figure for the diet named in its title, then stores it
' in CaloriesEntered for the caller to read after the form closes.
Namespace Flowsheet
Public Class frmEnterCalories
    ''' <summary>
    ''' Stays 0 if the form is closed without pressing save.
    ''' </summary>
    Private _CaloriesEntered As Integer

    Sub New(ByVal diet As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = "Enter Calories for " & diet
    End Sub

    Private Sub cmdSaveAndClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveAndClose.Click
        ' A blank box is stored as 0 rather than converted.
        If txtCaloriesPerOunce.Text = "" Then
            CaloriesEntered = 0
        Else
            CaloriesEntered = GenericADO.DbInt(txtCaloriesPerOunce.Text)
        End If

        ' Callers should read CaloriesEntered only after this close.
        Me.Close()
    End Sub

    Public Property CaloriesEntered() As Integer
        Get
            Return _CaloriesEntered
        End Get
        Set(ByVal value As Integer)
            _CaloriesEntered = value
        End Set
    End Property

End Class

End Namespace
