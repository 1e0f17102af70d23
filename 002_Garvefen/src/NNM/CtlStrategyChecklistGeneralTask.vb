' Binds a checklist task control to two entity fields: the visible text in FieldName and the
' selected values in the matching "Internal" field, so FieldName "Tasks" pairs with
' "InternalTasks". The constructor sets up the control from the grid column definition.
' ClearScreenValue and SetScreenValue give the control the entity, cast to mdlFlowsheet, the first
' time they find it without one. For those casts to succeed, the entity must be an mdlFlowsheet.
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
Public Class CtlStrategyChecklistGeneralTask
    Inherits CtlStrategy(Of Flowsheet.ISOChecklistGeneralTask)
    Sub New(ByVal FieldName As String, ByVal Ctl As Flowsheet.ISOChecklistGeneralTask, ByVal gridColDef As Flowsheet.mdlGridColumnDefinition)
        MyBase.New(FieldName, Ctl)
        Ctl.Caption = gridColDef.FieldStr("Caption")
        Ctl.FlowsheetListCodes = gridColDef.DBColDef.FieldStr("FlowsheetListCode")
        Ctl.taskCode = gridColDef.DBColDef.FieldStr("SpecialTypeModifier")
    End Sub
    Public Overrides Sub ClearScreenValue()
        If Ctl.Entity Is Nothing Then
            Ctl.Entity = CType(Entity, Flowsheet.mdlFlowsheet)
        End If
        Ctl.Text = ""
        Ctl.SelectedValues = ""
    End Sub
    Public Overrides Sub GetScreenValue()
        ' Empty text nulls both fields together, so the text and its selected values stay in step.
        If String.IsNullOrEmpty(Ctl.Text) Then
            Entity.Field(FieldName) = DBNull.Value
            CType(Entity, Flowsheet.mdlFlowsheet)("Internal" + FieldName) = DBNull.Value
        Else
            Entity.FieldStr(FieldName) = Ctl.Text
            CType(Entity, Flowsheet.mdlFlowsheet).FieldStr("Internal" + FieldName) = Ctl.SelectedValues
        End If
    End Sub
    Public Overrides Sub SetScreenValue()
        If Ctl.Entity Is Nothing Then
            Ctl.Entity = CType(Entity, Flowsheet.mdlFlowsheet)
        End If
        Ctl.Text = Entity.FieldStr(FieldName)
        Ctl.SelectedValues = CType(Entity, Flowsheet.mdlFlowsheet).FieldStr("Internal" + FieldName)
    End Sub
    Public Overrides ReadOnly Property SupportsValueRangeColors() As Boolean
        Get
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Input is blocked through Locked rather than Enabled.
    ''' </summary>
    Public Overrides Sub DisableInput()
        Ctl.Locked = True
    End Sub
    Public Overrides Sub EnableInput()
        Ctl.Locked = False
    End Sub
End Class
End Namespace
