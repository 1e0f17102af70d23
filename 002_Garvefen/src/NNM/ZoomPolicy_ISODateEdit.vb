' Resizes ISODateEdit controls under touch zoom. The bounds are scaled first, then the width is
' reset from NullText measured in the control's font, and the bounds are applied only if they
' changed.
Imports System.Drawing
Imports System.Windows.Forms
Imports Garvefen.NNM
Imports C1.Win.TouchToolKit
Namespace NNM
Public Class ZoomPolicy_ISODateEdit
	Inherits C1.Win.TouchToolKit.ZoomPolicy

	Overrides ReadOnly Property TargetType() As System.Type
		Get
			Return GetType(ISODateEdit)
		End Get
	End Property

	Overrides Sub ZoomBounds(ByVal control As System.Windows.Forms.Control, ByVal infos As ZoomBoundsInfo)

		Dim originalBounds As Rectangle = infos.CurrentBounds
		Dim zoomedBounds As Rectangle = infos.Zoom(infos.CurrentBounds)

		Dim nullText As String = CType(control, ISODateEdit).NullText
		If Not String.IsNullOrEmpty(nullText) Then
			Dim nullTextWidth As Integer = TextRenderer.MeasureText(nullText, control.Font).Width
			Dim scrollbarWidth As Integer = SystemInformation.VerticalScrollBarWidth
			' This uses the same width rule as ISODateEdit.OnFontChanged, so zooming and font
			' changes agree; NullText 60 px wide with 17 px scrollbars gives 60 + 34 + 4 = 98.
			zoomedBounds.Width = nullTextWidth + scrollbarWidth * 2 + 4
		End If

		If zoomedBounds <> originalBounds Then
			control.SetBounds(zoomedBounds.X, zoomedBounds.Y, zoomedBounds.Width, zoomedBounds.Height, BoundsSpecified.All)
		End If

	End Sub

End Class
End Namespace
