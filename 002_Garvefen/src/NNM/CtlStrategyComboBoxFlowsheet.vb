' Binds a combo box of flowsheet list codes to two entity fields. The "Internal" field holds the
' selected item value, and FieldName holds the text of that item's Code column. The code type is
' read lazily from the column description. NeedFill tracks whether ClearScreenValue must reload
' the list without a preselected value.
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
Public Class CtlStrategyComboBoxFlowsheet
    Inherits CtlStrategy(Of ISOComboBox)

    Private _NeedFill As Boolean
    Public Property NeedFill() As Boolean
        Get
            Return Me._NeedFill
        End Get
        Set(ByVal Value As Boolean)
            Me._NeedFill = Value
        End Set
    End Property

    Protected _codeType As String
    Protected Overridable ReadOnly Property CodeType() As String
        Get
            ' The code type is looked up once an entity exists and then cached. In VB a Nothing
            ' string equals "", so the unset field also triggers the lookup, and an empty result
            ' is looked up again on the next call.
            If _codeType = "" AndAlso Entity IsNot Nothing Then
                Dim colDef = ColumnDescriptions.GetColumnDescription(Entity.TableName, FieldName)
                _codeType = colDef.FieldStr("FlowsheetListCode")
            End If
            Return _codeType
        End Get
    End Property

    Protected Overridable ReadOnly Property InternalFieldName() As String
        Get
            Return "Internal" + FieldName
        End Get
    End Property

    Public Sub New(ByVal FieldName As String, ByVal Ctl As ISOComboBox)
        MyBase.New(FieldName, Ctl)
        NeedFill = True
    End Sub
    Public Overrides Sub ClearScreenValue()
        If NeedFill And CodeType <> "" Then
            modNNMForms.FillComboBoxFlowsheetCodes(Ctl, CodeType, "")
            NeedFill = False
        End If
        Ctl.Clear()
    End Sub
    Public Overrides Sub GetScreenValue()
        If IsDBNull(Ctl.Value) Then
            Entity.Field(InternalFieldName) = DBNull.Value
            Entity.Field(FieldName) = DBNull.Value
        Else
            Entity.Field(InternalFieldName) = Ctl.Value
            ' This requires ItemsDataSource to be a DataView with a Code column, read at the
            ' selected row.
            Entity.FieldStr(FieldName) = GenericADO.DbStr(CType(Ctl.ItemsDataSource, DataView).Item(Ctl.SelectedIndex).Item("Code"))
        End If
    End Sub
    Public Overrides Sub SetScreenValue()
        If Not Entity.FieldIsNull(InternalFieldName) Then
            ' A stored value found at index 0 or below causes a refill for that value. NeedFill is
            ' set so the next clear restores the plain list.
            If Ctl.ItemIndexOfValue(Entity.Field(InternalFieldName)) <= 0 Then
                If CodeType <> "" Then
                    modNNMForms.FillComboBoxFlowsheetCodes(Ctl, CodeType, Entity.FieldStr(InternalFieldName))
                    NeedFill = True
                End If
            End If
        End If
        Ctl.Value = Entity.Field(InternalFieldName)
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

End Class
End Namespace
