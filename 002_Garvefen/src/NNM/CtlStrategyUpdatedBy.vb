' Two label strategies built on CtlStrategyLabel. CtlStrategyUpdatedBy shows the field through the
' base label and adds a tooltip with the user's full name. CtlStrategyTargetDate has no field of
' its own; it recomputes a target date whenever the next-exam amount, its unit or the data date
' changes, and on SetScreenValue.
Option Strict Off

Imports C1.Win.C1Command
Imports C1.Win.C1TrueDBGrid
Imports System.Net.Mail
Imports System.Windows.Forms
Imports ISOMidnightBlueTheme
Imports C1.Win.C1Chart
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Linq.Expressions

Imports Garvefen.NNM
Imports Garvefen.Flowsheet

Namespace NNM
Public Class CtlStrategyUpdatedBy
    Inherits CtlStrategyLabel
    Public ToolTip As New System.Windows.Forms.ToolTip
    Public Sub New(ByVal FieldName As String, ByVal Ctl As ISOLabel)

        MyBase.New(FieldName, Ctl)

    End Sub
    Public Overrides Sub SetScreenValue()
        MyBase.SetScreenValue()
        ' Old tooltips are removed first, so a blank field or an empty full name leaves no stale
        ' tooltip.
        ToolTip.RemoveAll()
        If Entity.FieldStr(FieldName).Length > 0 Then
            Dim fullName = NNMMisc.GetUserFullName(Entity.FieldStr(FieldName))
            If fullName.Length > 0 Then ToolTip.SetToolTip(Ctl, Entity.FieldStr(FieldName) + ": " + fullName)
        End If
    End Sub
End Class
Public Class CtlStrategyTargetDate
    Inherits CtlStrategyLabel
    Public Property ctlNextExamIn() As ISONumericTextBox
    Public Property ctlNextExamUOM() As ISOComboBox
    Public Property ctlDataDate() As ISODateEdit
    Sub New(ByVal labelCtl As ISOLabel, ByVal nextExamInCtl As ISONumericTextBox, ByVal nextExamUOMCtl As ISOComboBox, ByVal dataDateCtl As ISODateEdit)
        MyBase.New("", labelCtl)
        MyClass.ctlNextExamIn = nextExamInCtl
        MyClass.ctlNextExamUOM = nextExamUOMCtl
        MyClass.ctlDataDate = dataDateCtl
        ' These handlers keep the label current between loads. All three controls must be non-null
        ' when the constructor runs.
        AddHandler ctlNextExamIn.ValueChanged, AddressOf UpdateTargetDate
        AddHandler ctlNextExamUOM.SelectedIndexChanged, AddressOf UpdateTargetDate
        AddHandler CType(ctlDataDate, C1.Win.C1Input.C1TextBox).ValueChanged, AddressOf UpdateTargetDate
    End Sub
    Public Overrides Sub SetScreenValue()
        UpdateTargetDate(Nothing, Nothing)
    End Sub

    Private Sub UpdateTargetDate(ByVal sender As Object, ByVal e As EventArgs)
        Dim nextDate = NNMMisc.NextExamDate(ctlNextExamIn.Value, ctlNextExamUOM.Value, CType(ctlDataDate, C1.Win.C1Input.C1TextBox).Value)
        ' A result that is not later than Date.MinValue clears the label instead of showing a
        ' date.
        If nextDate > Date.MinValue Then
            Ctl.Value = "Target Date: " + nextDate.ToStrISODateFmt
        Else
            ClearScreenValue()
        End If
    End Sub

End Class
End Namespace
