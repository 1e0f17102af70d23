' Binds an entity field to a combo box whose items come from a lookup table through
' modNNMForms.FillComboBox. NeedFill records whether the next ClearScreenValue must reload the
' plain list. It starts True, a plain fill clears it, and any fill that passes the current field
' value sets it again. Without a FillTable, ClearScreenValue never fills, so code that uses the
' two-argument constructor has to fill the control itself.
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
Public Class CtlStrategyComboBox
    Inherits CtlStrategy(Of ISOComboBox)
    Sub New(ByVal FieldName As String, ByVal Ctl As ISOComboBox)
        MyBase.New(FieldName, Ctl)
        NeedFill = True
    End Sub
    Sub New(ByVal FieldName As String, ByVal Ctl As ISOComboBox, ByVal FillTable As String, ByVal DisplayMember As String, ByVal ValueMember As String)
        MyBase.New(FieldName, Ctl)
        NeedFill = True
        Me.FillTable = FillTable
        Me.DisplayMember = DisplayMember
        Me.ValueMember = ValueMember
    End Sub
    Private _FillTable As String
    Public Property FillTable() As String
        Get
            Return Me._FillTable
        End Get
        Set(ByVal Value As String)
            Me._FillTable = Value
        End Set
    End Property
    Private _DisplayMember As String
    Public Property DisplayMember() As String
        Get
            Return Me._DisplayMember
        End Get
        Set(ByVal Value As String)
            Me._DisplayMember = Value
        End Set

    End Property
    Private _ValueMember As String
    Public Property ValueMember() As String
        Get
            Return Me._ValueMember
        End Get
        Set(ByVal Value As String)
            Me._ValueMember = Value
        End Set
    End Property

    Private _NeedFill As Boolean
    Public Property NeedFill() As Boolean
        Get
            Return Me._NeedFill
        End Get
        Set(ByVal Value As Boolean)
            Me._NeedFill = Value
        End Set
    End Property
    ''' <summary>
    ''' The list is reloaded only when a table is set and the last fill was not a plain one.
    ''' Otherwise the items already loaded are kept across clears.
    ''' </summary>
    Public Overrides Sub ClearScreenValue()
        If FillTable IsNot Nothing And NeedFill Then
            modNNMForms.FillComboBox(Ctl, FillTable, DisplayMember, ValueMember)
            NeedFill = False
        End If
        Ctl.Clear()
    End Sub
    Public Overrides Sub GetScreenValue()
        ' With no ItemsValueMember, the value is stored as a string and an empty string becomes
        ' DBNull. Otherwise the raw value is stored unchanged, and DBNull stays DBNull.
        If String.IsNullOrEmpty(Ctl.ItemsValueMember) Then
            If String.IsNullOrEmpty(GenericADO.DbStr(Ctl.Value)) Then
                Entity.Field(FieldName) = DBNull.Value
            Else
                Entity.FieldStr(FieldName) = GenericADO.DbStr(Ctl.Value)
            End If
        Else
            Entity.Field(FieldName) = If(IsDBNull(Ctl.Value), DBNull.Value, Ctl.Value)
        End If
    End Sub
    Public Overrides Sub SetScreenValue()
        If Not String.IsNullOrEmpty(FillTable) Then
            Dim fillTab As Boolean = False
            ' There is no refill when the field is null or its value sits at an index above 0. For
            ' example, a value at index 3 is simply selected, while a value at index 0 or below
            ' causes a refill that passes the field value.
            If Entity.FieldIsNull(FieldName) OrElse Ctl.ItemIndexOfValue(Entity.Field(FieldName)) > 0 Then
                fillTab = True
            End If
            If Not fillTab Then
                modNNMForms.FillComboBox(Ctl, FillTable, DisplayMember, ValueMember, Entity.Field(FieldName))
                NeedFill = True
            End If
        End If
        Ctl.Value = Entity.Field(FieldName)
    End Sub
    Public Overrides ReadOnly Property SupportsValueRangeColors() As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides Sub DisableInput()
        CType(Ctl, C1.Win.C1Input.C1DropDownControl).ReadOnly = True
    End Sub
    Public Overrides Sub EnableInput()
        CType(Ctl, C1.Win.C1Input.C1DropDownControl).ReadOnly = False
    End Sub
    Public Sub FillComboBox()
        ' Without an entity, or with a null field, this is a plain fill. Otherwise the fill passes
        ' the current value and then selects it. An InvalidOperationException from setting Value
        ' is ignored, so the call still completes.
        If Entity Is Nothing OrElse Entity.FieldIsNull(FieldName) Then
            modNNMForms.FillComboBox(Ctl, FillTable, DisplayMember, ValueMember)
            NeedFill = False
        Else
            modNNMForms.FillComboBox(Ctl, FillTable, DisplayMember, ValueMember, Entity.Field(FieldName))
            NeedFill = True
            Try
                Ctl.Value = Entity.Field(FieldName)
            Catch ex As System.InvalidOperationException
            End Try
        End If
    End Sub
End Class
End Namespace
