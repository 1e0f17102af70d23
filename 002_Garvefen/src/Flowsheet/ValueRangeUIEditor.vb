' Paints a color swatch beside each value-range entry in a property grid. The range is identified
' from the property's name. Absolute limits get no swatch, and every other range is filled with
' the color NNMDataRangeChecking gives it.
Imports System.Drawing.Design
Imports System.ComponentModel
Imports Garvefen.NNM

Namespace Flowsheet
Public Class ValueRangeUIEditor
    Inherits UITypeEditor

    Public Overrides Function GetPaintValueSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Sub PaintValue(ByVal e As System.Drawing.Design.PaintValueEventArgs)
        Dim valueRange As ValueRangeEnum = ValueRangeEnum.Normal
        valueRange = modFlowsheetEnums.EnumExtensions.GetValueFromDescriptionISO(Of ValueRangeEnum)(e.Context.PropertyDescriptor.Name)

        If valueRange = ValueRangeEnum.AbsoluteLowerLimit OrElse valueRange = ValueRangeEnum.AbsoluteUpperLimit Then
            ' Removing these bounds from the clip region leaves the swatch area unpainted.
            e.Graphics.ExcludeClip(e.Bounds)
        Else
            Dim rangeColor As System.Drawing.Color
            rangeColor = NNM.NNMDataRangeChecking.GetValueRangeColor(valueRange)
            Using rangeBrush As New System.Drawing.SolidBrush(rangeColor)
                e.Graphics.FillRectangle(rangeBrush, e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)
            End Using
        End If
    End Sub

End Class
End Namespace
