' Binds one radio button to one possible value of an entity field. Each button in a group for the
' same field gets its own strategy with its own Value. GetScreenValue writes only from the checked
' button. SetScreenValue checks the button whose Value matches the field, or the default button
' when the field is null.
Option Strict On
Option Explicit On

Imports System.Reflection.Emit
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms.Control
Imports C1.Win.C1Input
Imports System.BitConverter
Imports System.Data.OleDb
Imports System.Object
Imports System.Math
Imports System.Drawing.Bitmap
Imports System.Reflection.Missing
Imports System.Runtime.Remoting
Imports Garvefen.FlowSheet

Namespace NNM
Public Class CtlStrategyRadioButton
    Inherits CtlStrategy(Of ISORadioButton)

    Private _IsDefaultValue As Boolean
    Protected Property IsDefaultValue() As Boolean
        Get
            Return _IsDefaultValue
        End Get
        Set(ByVal Value As Boolean)
            _IsDefaultValue = Value
        End Set
    End Property

    Private _Value As Object
    Protected Property Value() As Object
        Get
            Return _Value
        End Get
        Set(ByVal valueIn As Object)
            _Value = valueIn
        End Set
    End Property

    Public Sub New(ByVal FieldName As String, ByVal Ctl As ISORadioButton, ByVal Value As Object, ByVal IsDefaultValue As Boolean)
        MyBase.New(FieldName, Ctl)
        Me.IsDefaultValue = IsDefaultValue
        Me.Value = Value
    End Sub

    Public Overrides Sub ClearScreenValue()
        Ctl.Checked = IsDefaultValue
    End Sub
    Public Overrides Sub DisableInput()
        Ctl.Enabled = False
    End Sub

    Public Overrides Sub EnableInput()
        Ctl.Enabled = True
    End Sub

    Public Overrides Sub GetScreenValue()
        If Ctl.Checked Then
            ' A DBNull Value is written as Nothing, and unchecked buttons leave the field
            ' untouched.
            Entity.Field(FieldName) = If(IsDBNull(Value), Nothing, Value)
        End If
    End Sub

    Public Overrides Sub SetScreenValue()
        If Entity.FieldIsNull(FieldName) Then
            ' A null field checks both the default button and any button whose Value is DBNull.
            If IsDefaultValue Or IsDBNull(Value) Then
                Ctl.Checked = True
            Else
                Ctl.Checked = False
            End If
        Else
            ' The types must match exactly before the values are compared. For example, a field
            ' holding Integer 2 checks a button with Integer 2 but not one with Long 2.
            If Entity.Field(FieldName).GetType Is Value.GetType Then
                If NNMMisc.CompareSystemTypeObjects(Entity.Field(FieldName), Value) = 0 Then
                    Ctl.Checked = True
                Else
                    Ctl.Checked = False
                End If
            Else
                Ctl.Checked = False
            End If
        End If
    End Sub
    Public Overrides ReadOnly Property SupportsValueRangeColors() As Boolean
        Get
            Return False
        End Get
    End Property
End Class
End Namespace
