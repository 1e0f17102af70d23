' Date field strategy that paints required fields cyan and shows a stored database minimum date as
' an empty control rather than as a real date.
Imports Garvefen.NNM.QuickAdmit

Namespace NNM.QuickAdmit
Public Class CtlStrategyDate_QuickAdmit
    Inherits CtlStrategyDate

    Private _fieldDef As FieldDef
    Public ReadOnly Property FieldDef() As FieldDef
        Get
            Return _fieldDef
        End Get
    End Property


    Public Sub New(FieldDef As FieldDef, Ctl As ISODateEdit)
        MyBase.New(FieldDef.TableColumnName, Ctl)
        _fieldDef = FieldDef

        If Me.FieldDef.IsRequired Then
            SetBackColor(System.Drawing.Color.Cyan, True)
        Else
            ResetBackColor()
        End If
    End Sub

    Public Overrides Sub SetScreenValue()
        ' A non-null value equal to the minimum date is shown as blank; every other case goes to
        ' the base class.
        If Not Entity.FieldIsNull(_fieldDef.TableColumnName) And Entity.FieldDate(_fieldDef.TableColumnName) = NDDateTime.DbMinTime Then
            Ctl.ValueIsDbNull = True
        Else
            MyBase.SetScreenValue()
        End If
    End Sub
End Class
End Namespace
