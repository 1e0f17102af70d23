' Stand-in for ComponentOne's C1.Win.TouchToolKit zoom policies, written from the project's own calls: a zoom
' policy names the control type it serves and zooms a control's bounds and font by a factor.
Namespace C1.Win.TouchToolKit

    Public Class ZoomBoundsInfo
        Public Sub New(currentBounds As Rectangle, factor As Single)
            Me.CurrentBounds = currentBounds
            _factor = factor
        End Sub
        Private ReadOnly _factor As Single
        Public ReadOnly Property CurrentBounds As Rectangle
        Public Function Zoom(bounds As Rectangle) As Rectangle
            Return New Rectangle(CInt(bounds.X * _factor), CInt(bounds.Y * _factor), CInt(bounds.Width * _factor), CInt(bounds.Height * _factor))
        End Function
    End Class

    Public Class ZoomFontInfo
        Public Sub New(factor As Single)
            _factor = factor
        End Sub
        Private ReadOnly _factor As Single
        Public Function Zoom(font As Font) As Font
            Return New Font(font.FontFamily, font.Size * _factor, font.Style, font.Unit)
        End Function
    End Class

    Public MustInherit Class ZoomPolicy
        Public MustOverride ReadOnly Property TargetType As Type

        Public Overridable Sub ZoomBounds(control As Control, infos As ZoomBoundsInfo)
            Dim b = infos.Zoom(infos.CurrentBounds)
            If b <> infos.CurrentBounds Then control.SetBounds(b.X, b.Y, b.Width, b.Height, BoundsSpecified.All)
        End Sub

        Public Overridable Sub ZoomFont(control As Control, infos As ZoomFontInfo)
            control.Font = infos.Zoom(control.Font)
        End Sub
    End Class

End Namespace
