' Time field strategy that differs from its base only by painting required fields cyan and
' resetting the background of optional ones when constructed.
Imports Garvefen.NNM.QuickAdmit

Namespace NNM.QuickAdmit
Public Class CtlStrategyTime_QuickAdmit
    Inherits CtlStrategyTime

    Private _fieldDef As FieldDef
    Public ReadOnly Property FieldDef() As FieldDef
        Get
            Return _fieldDef
        End Get
    End Property


    Public Sub New(FieldDef As FieldDef, Ctl As ISOTimeEdit)
        MyBase.New(FieldDef.TableColumnName, Ctl)
        _fieldDef = FieldDef

        If Me.FieldDef.IsRequired Then
            SetBackColor(System.Drawing.Color.Cyan, True)
        Else
            ResetBackColor()
        End If
    End Sub

End Class
End Namespace
