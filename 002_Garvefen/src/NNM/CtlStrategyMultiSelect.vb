' Binds a multi-select box to two entity fields: the displayed text in FieldName and the selected
' values in "Internal" plus FieldName. One constructor takes the caption and list codes from a
' grid column definition; the other only gives the control an NNMInfant. The control receives the
' strategy's entity the first time ClearScreenValue or SetScreenValue finds it without one.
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
Imports Garvefen.NNM

Namespace NNM
Public Class CtlStrategyMultiSelect
    Inherits CtlStrategy(Of Flowsheet.ISOMultiSelectBox)
    Sub New(ByVal FieldName As String, ByVal Ctl As Flowsheet.ISOMultiSelectBox, ByVal gridColDef As Flowsheet.mdlGridColumnDefinition)
        MyBase.New(FieldName, Ctl)
        Ctl.Caption = gridColDef.FieldStr("Caption")
        Ctl.FlowsheetListCodes = gridColDef.DBColDef.FieldStr("FlowsheetListCode")
    End Sub
    Sub New(ByVal FieldName As String, ByVal Ctl As Flowsheet.ISOMultiSelectBox, ByVal Infant As NNMInfant)
        MyBase.New(FieldName, Ctl)
        Ctl.Infant = Infant
    End Sub
    Public Overrides Sub ClearScreenValue()
        If Ctl.Entity Is Nothing Then
            Ctl.Entity = Entity
        End If
        Ctl.Text = ""
        Ctl.SelectedValues = ""
    End Sub
    Public Overrides Sub GetScreenValue()
        ' Empty text nulls both fields. Otherwise the text and SelectedValues are written
        ' together, so FieldName "Reasons" also writes "InternalReasons".
        If String.IsNullOrEmpty(Ctl.Text) Then
            Entity.Field(FieldName) = DBNull.Value
            Entity.Field("Internal" + FieldName) = DBNull.Value
        Else
            Entity.FieldStr(FieldName) = Ctl.Text
            Entity.FieldStr("Internal" + FieldName) = Ctl.SelectedValues
        End If
    End Sub
    Public Overrides Sub SetScreenValue()
        If Ctl.Entity Is Nothing Then
            Ctl.Entity = Entity
        End If
        ' Text is set before SelectedValues, the same order ClearScreenValue uses.
        Ctl.Text = Entity.FieldStr(FieldName)
        Ctl.SelectedValues = Entity.FieldStr("Internal" + FieldName)
    End Sub
    Public Overrides ReadOnly Property SupportsValueRangeColors() As Boolean
        Get
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Input is blocked through Locked, not Enabled.
    ''' </summary>
    Public Overrides Sub DisableInput()
        Ctl.Locked = True
    End Sub
    Public Overrides Sub EnableInput()
        Ctl.Locked = False
    End Sub
End Class
End Namespace
