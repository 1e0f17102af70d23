' Stand-in for ComponentOne's C1.Win.TouchToolKit zoom control and policies, written from the project's own calls: a zoom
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

    ''' <summary>
    ''' Zooms a form: setting ZoomFactor scales the bounds and fonts of the Target's controls by the change
    ''' (each control through the policy for its type, or plainly when none serves it) and raises
    ''' ZoomFactorChanged.
    ''' </summary>
    Public Class C1Zoom
        Private _zoomFactor As Single = 1
        Public ReadOnly Property ZoomPolicies As New List(Of ZoomPolicy)
        Public Property Target As Control
        Public Event ZoomFactorChanged As EventHandler

        Public Property ZoomFactor As Single
            Get
                Return _zoomFactor
            End Get
            Set(value As Single)
                If value <= 0 OrElse value = _zoomFactor Then Return
                Dim ratio As Single = value / _zoomFactor
                _zoomFactor = value
                If Target IsNot Nothing Then ZoomChildren(Target, ratio)
                RaiseEvent ZoomFactorChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub ZoomChildren(parent As Control, ratio As Single)
            For Each c As Control In parent.Controls
                Dim policy = ZoomPolicies.FirstOrDefault(Function(p) p.TargetType.IsInstanceOfType(c))
                If policy Is Nothing Then
                    Dim b = New ZoomBoundsInfo(c.Bounds, ratio).Zoom(c.Bounds)
                    c.SetBounds(b.X, b.Y, b.Width, b.Height, BoundsSpecified.All)
                    c.Font = New ZoomFontInfo(ratio).Zoom(c.Font)
                Else
                    policy.ZoomBounds(c, New ZoomBoundsInfo(c.Bounds, ratio))
                    policy.ZoomFont(c, New ZoomFontInfo(ratio))
                End If
                ZoomChildren(c, ratio)
            Next
        End Sub
    End Class

End Namespace
