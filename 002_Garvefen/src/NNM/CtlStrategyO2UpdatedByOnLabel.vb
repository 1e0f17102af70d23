' Shows who last updated the entity, and when, on a display-only label by reading the fixed
' UpdatedBy and UpdatedOn fields. FieldName is Nothing, and GetScreenValue, EnableInput and
' DisableInput do nothing.
Imports C1.Win.C1TrueDBGrid
Imports System.Windows.Forms

Namespace NNM
Public Class CtlStrategyO2UpdatedByOnLabel
    Inherits CtlStrategy(Of ISOLabel)
    Sub New(ByVal Ctl As ISOLabel)
        MyBase.New(Nothing, Ctl)
        MyClass.Ctl.Text = ""
    End Sub
    Public Overrides Sub ClearScreenValue()
        Ctl.Text = ""
    End Sub
    Public Overrides Sub GetScreenValue()
    End Sub
    Public Overrides Sub SetScreenValue()
        ' An empty UpdatedBy leaves the label blank even if UpdatedOn holds a date.
        If Entity.FieldStr("UpdatedBy") <> "" Then
            Ctl.Text = "Entered by " & Entity.FieldStr("UpdatedBy") & " " & Entity.FieldDate("UpdatedOn").ToStrISODateTimeWSecondsFmt
        Else
            Ctl.Text = ""
        End If
    End Sub
    Public Overrides ReadOnly Property SupportsValueRangeColors() As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides Sub DisableInput()
    End Sub
    Public Overrides Sub EnableInput()
    End Sub
End Class
End Namespace
