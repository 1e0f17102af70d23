' Extends the grid strategy so that a mouse click on the grid runs UpdateData at once. This is the
' same call CtlStrategyGridView makes in GetScreenValue, so it does not wait for the screen values
' to be read.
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
Public Class CtlStrategyCodeClassifiers
    Inherits CtlStrategyGridView
    Sub New(ByVal FieldName As String, ByVal Ctl As ISOGrid)
        MyBase.New(FieldName, Ctl)
        AddHandler Ctl.MouseClick, AddressOf UpdateData
    End Sub
    Protected Sub UpdateData(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Ctl.UpdateData()
    End Sub
End Class
End Namespace
