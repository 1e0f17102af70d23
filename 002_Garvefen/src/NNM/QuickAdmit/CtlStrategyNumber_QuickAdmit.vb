' Numeric field strategy that derives the control's decimal places, limits and width from the
' field's column description and data range. The constructor sets colours, then decimal places,
' then limits; that order matters because the width estimate in SetMinMaxValues counts decimal
' places. At run time the background follows the value's range classification, and the tooltip
' shows the unit of measure when configured.
Imports Garvefen.NNM.QuickAdmit

Namespace NNM.QuickAdmit
Public Class CtlStrategyNumber_QuickAdmit
    Inherits CtlStrategyNumericTextBox

    Private _fieldDef As FieldDef
    Private _resizeControl As Boolean

    Public ReadOnly Property FieldDef() As FieldDef
        Get
            Return _fieldDef
        End Get
    End Property

    Public Sub New(FieldDef As FieldDef, ctl As ISONumericTextBox, ResizeControl As Boolean)
        MyBase.New(FieldDef.TableColumnName, ctl)
        _fieldDef = FieldDef
        _resizeControl = ResizeControl

        If Me.FieldDef.IsRequired Then
            SetBackColor(System.Drawing.Color.Cyan, True)
        Else
            ResetBackColor()
        End If

        SetDecimalPlaces()
        SetMinMaxValues()
    End Sub

    Public Sub New(FieldDef As FieldDef, ctl As ISONumericTextBox)
        ' This two-argument form always resizes the control.
        Me.New(FieldDef, ctl, True)
    End Sub

    Protected Overrides Sub SetDecimalPlaces()
        Dim objColDescr As mdlColumnDescriptions = _fieldDef.ColumnDescription
        If objColDescr Is Nothing Then
            ' A missing description or a null NumDecimalPlaces throws instead of guessing a
            ' precision.
            Throw New Generic.KeyNotFoundException("Column Description not found for " & FieldName)
        ElseIf objColDescr.FieldIsNull("NumDecimalPlaces") Then
            Throw New IO.InvalidDataException("Column Description for " & FieldName & " does not have a valid NumDecimalPlaces (not NULL).")
        End If
        Ctl.DecimalPlaces = objColDescr.FieldInt("NumDecimalPlaces")
    End Sub

    Protected Overrides Sub SetMinMaxValues()
        Dim objDataRange As mdlDataRange = _fieldDef.DataRange

        ' Each missing limit falls back on its own to -32768 or 32767, so a range with only a
        ' lower limit still gets 32767 as its maximum.
        If Not objDataRange Is Nothing Then
            If Not objDataRange.FieldIsNull("AbsoluteLowerLimit") Then
                Ctl.MinValue = objDataRange.FieldDecimal("AbsoluteLowerLimit")
            Else
                Ctl.MinValue = -32768
            End If
            If Not objDataRange.FieldIsNull("AbsoluteUpperLimit") Then
                Ctl.MaxValue = objDataRange.FieldDecimal("AbsoluteUpperLimit")
            Else
                Ctl.MaxValue = 32767
            End If
        Else
            Ctl.MinValue = -32768
            Ctl.MaxValue = 32767
        End If

        If _resizeControl Then
            If Not Ctl.MaxValue Is Nothing Or Not Ctl.MinValue Is Nothing Then
                Dim intLen As Integer, intWidth As Integer
                ' Width comes from the longer limit's text plus the point and decimals: limits 0
                ' and 500 with 1 decimal give 3 + 2 = 5 characters, then 15 pixels of padding.
                intLen = Math.Max(Len(Ctl.MinValue & String.Empty), Len(Ctl.MaxValue & String.Empty))
                If Ctl.DecimalPlaces > 0 Then intLen += 1 + Ctl.DecimalPlaces
                intWidth = TextWidthEstimate(Ctl.Font, intLen) + 15
                Ctl.Width = intWidth
            End If
        End If
    End Sub

    Public Overrides Sub SetUOMToolTip()
        Dim strUOM As String = Nothing
        ' Without the config flag or an entity the UOM lookup is skipped and the tooltip is set
        ' with Nothing.
        If GenericADO.DbBool(NNMConfig.NNMConfigItem("showlabuomtooltip")) AndAlso CtlManager.Entity IsNot Nothing Then
            strUOM = ColumnDescriptions.GetColumnUOM(_fieldDef.NNMTableName, _fieldDef.NNMColumnName)
        End If
        CtlManager.FormToolTipCtl.SetToolTip(Ctl, strUOM)
    End Sub

    Protected Overrides Sub Ctl_ChangeColor(sender As Object, e As System.EventArgs)
        If Not Entity Is Nothing AndAlso IsNumeric(CtlValue) Then
            Dim enuValueRange As ValueRangeEnum = NNMDataRangeChecking.GetValueRange(_fieldDef.NNMTableName, _fieldDef.NNMColumnName, CtlValue)
            ' Only values outside the normal range get the range colour; normal values,
            ' non-numeric text and a missing entity restore the default background.
            If enuValueRange <> ValueRangeEnum.Normal Then
                SetBackColor(NNMDataRangeChecking.GetValueRangeColor(enuValueRange), False)
            Else
                ResetBackColor()
            End If
        Else
            ResetBackColor()
        End If
    End Sub

End Class
End Namespace
