' Edits gestational age as one text box bound to two entity fields, weeks and days, formatting
' with GAWeeksToString on display and parsing with GAStringToWeeks on save. The Validating handler
' rejects unparsable text before focus leaves, so GetScreenValue normally sees text that parses;
' if it does not, it throws with the parser's message.
Imports System.ComponentModel

Namespace NNM.QuickAdmit
Public Class CtlStrategyGestAge
    Inherits CtlStrategyTextBox

    Private _weeksFieldName As String
    Private _daysFieldName As String

    Public Sub New(WeeksFieldName As String, DaysFieldName As String, Ctl As ISOTextBox)
        MyBase.New(WeeksFieldName, Ctl)
        _weeksFieldName = WeeksFieldName
        _daysFieldName = DaysFieldName
        SetMaxLength()
        AddHandler Ctl.Validating, AddressOf txtGestAge_Validating
    End Sub

    Public Overrides Sub SetScreenValue()
        ' Shows blank only when weeks is missing or null and days reads as 0; otherwise both are
        ' formatted together into one string.
        If (Entity.Field(_weeksFieldName) Is Nothing Or Entity.FieldIsNull(_weeksFieldName)) And Entity.FieldInt(_daysFieldName) = 0 Then
            Ctl.ValueIsDbNull = True
        Else
            Ctl.Text = GAWeeksToString(Entity.FieldInt(_weeksFieldName), Entity.FieldInt(_daysFieldName))
        End If

        SetMaxLength()
    End Sub

    Protected Overrides Sub SetMaxLength()
        Ctl.MaxLength = 6
    End Sub

    Public Overrides Sub GetScreenValue()
        ' Empty text clears both fields, keeping weeks and days in step.
        If String.IsNullOrEmpty(Ctl.Text) Then
            Entity.Field(_weeksFieldName) = Nothing
            Entity.Field(_daysFieldName) = Nothing
            Return
        End If

        Dim intWeeks As Integer
        Dim intDays As Integer
        Dim strErr As String = Nothing

        If GAStringToWeeks(Ctl.Text, intWeeks, intDays, strErr) Then
            Entity.FieldInt(_weeksFieldName) = intWeeks
            Entity.FieldInt(_daysFieldName) = intDays
        Else
            Throw New ArgumentException(strErr)
        End If
    End Sub

    Private Sub txtGestAge_Validating(sender As Object, e As CancelEventArgs)
        Dim strErr As String = Nothing
        ' Leaving an empty control is allowed; the parse below only checks the format, and its 0
        ' arguments are throwaway outputs.
        If Ctl.ValueIsDbNull AndAlso Ctl.Text.Length <= 0 Then
            Exit Sub
        End If

        Try
            If Not GAStringToWeeks(Ctl.Text, 0, 0, strErr) Then
                MsgBox(strErr, MsgBoxStyle.OkOnly, "Error Message")
                e.Cancel = True
            End If
        Catch ex As Exception
            MsgBox("The gestational age text is not a valid format.", MsgBoxStyle.OkOnly, "Error Message")
            e.Cancel = True
        End Try
    End Sub

End Class
End Namespace
