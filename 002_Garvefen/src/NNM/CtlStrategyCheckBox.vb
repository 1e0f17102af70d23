' Binds a Boolean entity field to a checkbox. SetScreenValue copies FieldBool into Checked, and
' GetScreenValue writes Checked back. ClearScreenValue unchecks the box, and the enable methods
' switch Enabled.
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
Public Class CtlStrategyCheckBox
    Inherits CtlStrategy(Of ISOCheckbox)
    Sub New(ByVal FieldName As String, ByVal Ctl As ISOCheckbox)
        MyBase.New(FieldName, Ctl)
    End Sub
    ''' <summary>
    ''' The casts in this class assume the ISOCheckbox is a WinForms CheckBox. A cleared box is what
    ''' GetScreenValue later stores as False.
    ''' </summary>
    Public Overrides Sub ClearScreenValue()
        CType(Ctl, System.Windows.Forms.CheckBox).Checked = False
    End Sub
    Public Overrides Sub DisableInput()
        CType(Ctl, System.Windows.Forms.Control).Enabled = False
    End Sub
    Public Overrides Sub EnableInput()
        CType(Ctl, System.Windows.Forms.Control).Enabled = True
    End Sub
    Public Overrides Sub GetScreenValue()
        Entity.FieldBool(FieldName) = CType(Ctl, System.Windows.Forms.CheckBox).Checked
    End Sub
    Public Overrides Sub SetScreenValue()
        CType(Ctl, System.Windows.Forms.CheckBox).Checked = Entity.FieldBool(FieldName)
    End Sub
    ''' <summary>
    ''' A two-state box has no value range, so value-range coloring is turned off.
    ''' </summary>
    Public Overrides ReadOnly Property SupportsValueRangeColors() As Boolean
        Get
            Return False
        End Get
    End Property
End Class
End Namespace
