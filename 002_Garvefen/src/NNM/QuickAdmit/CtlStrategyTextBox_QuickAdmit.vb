' Text field strategy that takes its maximum length from the column description, paints required
' fields cyan and sizes the box from MaxWidthLength. Saving maps the control's placeholder text
' back to a database null.
Imports Garvefen.NNM.QuickAdmit

Namespace NNM.QuickAdmit
Public Class CtlStrategyTextBox_QuickAdmit
    Inherits CtlStrategyTextBox

    Private _fieldDef As FieldDef
    Public ReadOnly Property FieldDef() As FieldDef
        Get
            Return _fieldDef
        End Get
    End Property

    Public Sub New(FieldDef As FieldDef, ctl As ISOTextBox, MaxWidthLength As Integer)
        MyBase.New(FieldDef.TableColumnName, ctl)
        _fieldDef = FieldDef
        ' SetMaxLength runs before the colour and width steps, so a bad column description throws
        ' out of the constructor first.
        SetMaxLength()

        If Me.FieldDef.IsRequired Then
            SetBackColor(System.Drawing.Color.Cyan, True)
        Else
            ResetBackColor()
        End If

        TextBoxWidthEstimate(Ctl, MaxWidthLength)
    End Sub

    Protected Overrides Sub SetMaxLength()
        Dim objColDesc As mdlColumnDescriptions
        objColDesc = FieldDef.ColumnDescription
        If objColDesc Is Nothing Then
            Throw New System.Collections.Generic.KeyNotFoundException("Column Description not found for " & FieldDef.NNMTableName & "." & FieldDef.NNMColumnName)
        End If

        ' A MaxTextLength of zero or less throws rather than leaving the box unlimited.
        If objColDesc.FieldInt("MaxTextLength") > 0 Then
            Ctl.MaxLength = objColDesc.FieldInt("MaxTextLength")
        Else
            Throw New System.IO.InvalidDataException("Column Description (" & objColDesc.FieldStr("NNMTableName") _
                & "." & objColDesc.FieldStr("NNMColumnName") & ") for " & FieldDef.NNMTableName & "." & FieldDef.NNMColumnName _
                & " does not have a valid MaxTextLength (greater than 0). The MaxTextLength value is " & GenericADO.SQLInt(objColDesc("MaxTextLength")) & ".")
        End If
    End Sub

    Public Overrides Sub GetScreenValue()
        ' When NullText is set and still shown, nothing was typed, so DBNull is stored instead of
        ' the placeholder string; an empty NullText skips this check.
        If Ctl.NullText <> String.Empty AndAlso Ctl.Text = Ctl.NullText Then
            Entity.Field(FieldName) = DBNull.Value
        Else
            MyBase.GetScreenValue()
        End If
    End Sub

End Class
End Namespace
