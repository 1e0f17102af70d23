' A two-half spin control: pressing the left mouse button in the upper or lower half raises SpinUp
' or SpinDown at once. If the button stays down, StartTimer waits 500 ms and then RepeatTimer
' raises the event again every 20 ms, until release or until the pointer moves to another region.
' Hover, press and the two parent flags live in fields whose setters repaint only on a real
' change. OnPaint draws each half with a ColorInfo palette chosen from that state. The shared Draw
' methods do the actual painting and take everything they need as arguments, so other code can
' call them as well.
Public Partial Class ISOSpinButton
   Inherits Control

#Region "Constructor"

   Public Sub New()
      InitializeComponent()

      ' The transparent BackColor assigned next is only accepted once SupportsTransparentBackColor
      ' is on, so this call must come first.
      SetStyle(ControlStyles.SupportsTransparentBackColor, True)
      Me.BackColor = Color.Transparent
      ' 500 ms is the pause before auto-repeat starts; 20 ms is the gap between repeated events
      ' after that.
      StartTimer.Interval = 500
      RepeatTimer.Interval = 20
   End Sub

#End Region

#Region "Constants"

   ''' <summary>
   ''' A palette with one background color is filled solid, and an empty BorderColor makes
   ''' DrawBorder skip the border, so the disabled and flat looks have neither gradient nor border.
   ''' </summary>
   Private Shared ReadOnly DisabledColorInfo As New ColorInfo(Color.Empty, Color.Empty, Color.FromArgb(-4737097), Color.FromArgb(-7500403), Color.FromArgb(-1379585))
   Private Shared ReadOnly FlatColorInfo As New ColorInfo(Color.Empty, Color.Empty, Color.FromArgb(-11108943), Color.Empty, Color.FromArgb(-1379589))
   ''' <summary>
   ''' Colors and stop positions go straight into a ColorBlend, so each pair of arrays must have
   ''' equal length, with positions running from 0 to 1; here that is four of each, and six for
   ''' PressColorInfo.
   ''' </summary>
   Private Shared ReadOnly FocusColorInfo As New ColorInfo(Color.FromArgb(-5258017), Color.Empty, Color.FromArgb(-11108943), Color.FromArgb(-1845), New Color() {Color.FromArgb(-1773314), Color.FromArgb(-3153933), Color.FromArgb(-3153933), Color.FromArgb(-1510915)}, New Single() {0.0F, 0.38F, 0.42F, 1.0F})
   Private Shared ReadOnly HoverColorInfo As New ColorInfo(Color.FromArgb(-2371943), Color.FromArgb(1627389951), Color.FromArgb(-11108943), Color.FromArgb(-1845), New Color() {Color.FromArgb(-798), Color.FromArgb(-5994), Color.FromArgb(-9867), Color.FromArgb(-6235)}, New Single() {0.0F, 0.38F, 0.42F, 1.0F})
   Private Shared ReadOnly PressColorInfo As New ColorInfo(Color.FromArgb(-5134990), Color.FromArgb(1627389951), Color.FromArgb(-11108943), Color.FromArgb(-1845), New Color() {Color.FromArgb(-4146779), Color.FromArgb(-2042702), Color.FromArgb(-1384257), Color.FromArgb(-1065609), Color.FromArgb(-22472), Color.FromArgb(-11178)}, New Single() {0.0F, 0.05F, 0.12F, 0.45F, 0.55F, 1.0F})

   ''' <summary>
   ''' Each row is an (x, y) pixel in the 5-by-4 bitmap that DrawArrow builds, so x must stay within
   ''' 0 to 4 and y within 0 to 3, or SetPixel throws.
   ''' </summary>
   Private Shared ReadOnly UpArrowPoints As Integer(,) = {{0, 2}, {1, 1}, {1, 2}, {2, 0}, {2, 1}, {2, 2}, {3, 1}, {3, 2}, {4, 2}}
   Private Shared ReadOnly UpArrowShadowPoints As Integer(,) = {{0, 3}, {1, 3}, {2, 3}, {3, 3}, {4, 3}}
   Private Shared ReadOnly DownArrowPoints As Integer(,) = {{0, 0}, {1, 0}, {1, 1}, {2, 0}, {2, 1}, {2, 2}, {3, 0}, {3, 1}, {4, 0}}
   Private Shared ReadOnly DownArrowShadowPoints As Integer(,) = {{0, 1}, {1, 2}, {2, 3}, {3, 2}, {4, 1}}

#End Region

   ''' <summary>
   ''' Bundles the colors for one look; one entry in ButtonBackgroundColors means a solid fill, more
   ''' means a gradient whose stops come from GradientRanges.
   ''' </summary>
   Public Class ColorInfo
      Public Sub New()
         Me.BorderColor = Color.Empty
         Me.DropShadowMask = Color.Empty
         Me.ArrowColor = Color.Empty
         Me.ArrowShadowColor = Color.Empty
         ' New Color(0) has upper bound 0, so one element: the default is a solid white fill, and
         ' New Single(-1) is an empty array.
         Me.ButtonBackgroundColors = New Color(0) {Color.White}
         Me.GradientRanges = New Single(-1) {}
      End Sub

      Public Sub New(ByVal border As Color, ByVal dropShadow As Color, ByVal arrow As Color, ByVal arrowShadow As Color, ByVal background As Color)
         Me.BorderColor = border
         Me.DropShadowMask = dropShadow
         Me.ArrowColor = arrow
         Me.ArrowShadowColor = arrowShadow
         Me.ButtonBackgroundColors = New Color() {background}
         Me.GradientRanges = New Single(-1) {}
      End Sub

      ''' <summary>
      ''' Both arrays are stored by reference, so later edits to them change this ColorInfo,
      ''' including the shared palettes that GetCurrColorInfo hands out.
      ''' </summary>
      Public Sub New(ByVal border As Color, ByVal dropShadow As Color, ByVal arrow As Color, ByVal arrowShadow As Color, ByVal background As Color(), ByVal gradientRanges As Single())
         Me.BorderColor = border
         Me.DropShadowMask = dropShadow
         Me.ArrowColor = arrow
         Me.ArrowShadowColor = arrowShadow
         Me.ButtonBackgroundColors = background
         Me.GradientRanges = gradientRanges
      End Sub

      Public BorderColor As Color
      Public DropShadowMask As Color
      Public ArrowColor As Color
      Public ArrowShadowColor As Color
      Public ButtonBackgroundColors As Color()
      Public GradientRanges As Single()
   End Class

#Region "Data Members"

   ''' <summary>
   ''' Raised once on mouse down, then by the timer ticks while the button stays held.
   ''' </summary>
   Public Event SpinUp(ByVal sender As Object, ByVal e As EventArgs)
   Public Event SpinDown(ByVal sender As Object, ByVal e As EventArgs)
   ''' <summary>
   ''' StartTimer ticks once to end the initial delay; RepeatTimer keeps ticking until mouse up or a
   ''' region change stops it.
   ''' </summary>
   Private WithEvents StartTimer As New Timer
   Private WithEvents RepeatTimer As New Timer
   Private _ParentReadOnly As Boolean = False
   Private _HoverState As ButtonRegion = ButtonRegion.None
   Private _ParentHoveredOrFocused As Boolean = False
   Private _MousePressed As Boolean = False

#End Region

#Region "Helper Enums"

   Public Enum ButtonRegion
      None
      Up
      Down
   End Enum

#End Region

#Region "Drawing Methods"

   ''' <summary>
   ''' Bounds supplies only the size; each half is inset one pixel from the left, top and right.
   ''' With Bounds 17 by 21, rectUp is (1,1) 15 by 9 and rectDown starts at y 10; since 21 is odd it
   ''' grows to 10 high and ends at row 19.
   ''' </summary>
   Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
      MyBase.OnPaint(e)

      Dim rectUp As Rectangle = Me.Bounds
      rectUp.Location = New Point(1, 1)
      rectUp.Width -= 2
      rectUp.Height = rectUp.Height \ 2 - 1

      Dim rectDown As Rectangle = rectUp
      rectDown.Y += rectUp.Height
      If Me.Bounds.Height Mod 2 = 1 Then
         rectDown.Height += 1
      End If

      ' DrawBorder paints one pixel outside each rectangle, so the two borders overlap; the half
      ' drawn last shows its border on the shared edge, and the hovered half is drawn last.
      If Me.HoverState = ButtonRegion.Up Then
         DrawButton(e.Graphics, rectDown, False)
         DrawButton(e.Graphics, rectUp, True)
      Else
         DrawButton(e.Graphics, rectUp, True)
         DrawButton(e.Graphics, rectDown, False)
      End If
   End Sub

   ''' <summary>
   ''' Order of precedence: disabled beats read-only, which beats press or hover on this half. Next
   ''' comes focus, used when the parent is hovered or focused or the pointer is over either half;
   ''' otherwise flat. The pressed look only shows on the half under the pointer.
   ''' </summary>
   Public Function GetCurrColorInfo(ByVal isUp As Boolean) As ColorInfo
      If Not Enabled Then
         Return Garvefen.ISOSpinButton.DisabledColorInfo
      ElseIf _ParentReadOnly Then
         Return Garvefen.ISOSpinButton.FlatColorInfo
      ElseIf IsHovered(isUp) Then
         If _MousePressed Then
            Return Garvefen.ISOSpinButton.PressColorInfo
         Else
            Return Garvefen.ISOSpinButton.HoverColorInfo
         End If
      ElseIf (ParentHoveredOrFocused) OrElse Me.HoverState <> ButtonRegion.None Then
         Return Garvefen.ISOSpinButton.FocusColorInfo
      Else
         Return Garvefen.ISOSpinButton.FlatColorInfo
      End If
   End Function

#End Region

#Region "Property Setters"

   ''' <summary>
   ''' Like the other setters below, this repaints only when the value actually changes, so
   ''' assigning the same value costs nothing.
   ''' </summary>
   Public Property ParentReadOnly() As Boolean
      Get
         Return _ParentReadOnly
      End Get
      Set(value As Boolean)
         If value <> _ParentReadOnly Then
            _ParentReadOnly = value
            Invalidate()
         End If
      End Set
   End Property

   Private Property HoverState() As ButtonRegion
      Get
         Return _HoverState
      End Get
      Set(value As ButtonRegion)
         If _HoverState <> value Then
            _HoverState = value
            Invalidate()
         End If
      End Set
   End Property

   Public Property ParentHoveredOrFocused() As Boolean
      Get
         Return _ParentHoveredOrFocused
      End Get
      Set(value As Boolean)
         If _ParentHoveredOrFocused <> value Then
            _ParentHoveredOrFocused = value
            Invalidate()
         End If
      End Set
   End Property

   Public Property MousePressed() As Boolean
      Get
         Return _MousePressed
      End Get
      Set(value As Boolean)
         If _MousePressed <> value Then
            _MousePressed = value
            Invalidate()
         End If
      End Set
   End Property

#End Region

#Region "Mouse Event Handlers"

   ''' <summary>
   ''' With HoverState None, a timer tick that still arrives raises nothing, since FireSpinEvent
   ''' picks the event from HoverState.
   ''' </summary>
   Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
      MyBase.OnMouseLeave(e)
      Me.HoverState = ButtonRegion.None
   End Sub

   ''' <summary>
   ''' MousePressed is set for any left press, even outside both halves, but only a press in a half
   ''' raises an event and starts the delay.
   ''' </summary>
   Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
      MyBase.OnMouseDown(e)

      If e.Button = System.Windows.Forms.MouseButtons.Left Then
         Me.MousePressed = True

         Select Case GetButtonRegion(e.X, e.Y)
            Case ButtonRegion.Up
               RaiseEvent SpinUp(Me, New EventArgs)
               StartTimer.Start()

            Case ButtonRegion.Down
               RaiseEvent SpinDown(Me, New EventArgs)
               StartTimer.Start()
         End Select
      End If
   End Sub

   ''' <summary>
   ''' Both timers are stopped because the release may come during the delay or during repeating.
   ''' </summary>
   Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
      MyBase.OnMouseUp(e)

      If e.Button = System.Windows.Forms.MouseButtons.Left Then
         StartTimer.Stop()
         RepeatTimer.Stop()
         Me.MousePressed = False
      End If
   End Sub

   ''' <summary>
   ''' Up is Y from 0 to Height\2 minus 1 and Down the rest, matching the painted split: Height 21
   ''' gives Up for 0 to 9 and Down for 10 to 20. Points outside the control, which still arrive
   ''' while the mouse is captured, give None.
   ''' </summary>
   Public Function GetButtonRegion(ByVal X As Integer, ByVal Y As Integer) As ButtonRegion
      If X < 0 OrElse X >= Me.Width Then
         Return ButtonRegion.None
      ElseIf Y >= 0 AndAlso Y < Me.Height \ 2 Then
         Return ButtonRegion.Up
      ElseIf Y >= Me.Height \ 2 AndAlso Y < Me.Height Then
         Return ButtonRegion.Down
      Else
         Return ButtonRegion.None
      End If
   End Function

   ''' <summary>
   ''' Crossing into another region, including leaving the control while held, stops auto-repeat for
   ''' good; it does not continue in the new half until the next press.
   ''' </summary>
   Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
      MyBase.OnMouseMove(e)

      If GetButtonRegion(e.X, e.Y) <> Me.HoverState Then
         Me.HoverState = GetButtonRegion(e.X, e.Y)
         StartTimer.Stop()
         RepeatTimer.Stop()
      End If
   End Sub

#End Region

#Region "Private Helper Methods"

   Private Function IsHovered(ByVal isUp As Boolean) As Boolean
      Return (isUp AndAlso Me.HoverState = ButtonRegion.Up) OrElse (Not isUp AndAlso Me.HoverState = ButtonRegion.Down)
   End Function

   ''' <summary>
   ''' Background, then arrow, then border, so the border lies on top. The arrow shadow shows on
   ''' both halves whenever the pointer is over either one.
   ''' </summary>
   Private Sub DrawButton(ByVal g As Graphics, ByVal rect As Rectangle, ByVal isUp As Boolean)
      Dim colors As ColorInfo = GetCurrColorInfo(isUp)
      Dim hovered As Boolean = IsHovered(isUp)

      DrawBackground(g, rect, colors, hovered)
      If isUp Then
         DrawUpArrow(g, rect, colors, Me.HoverState <> ButtonRegion.None)
      Else
         DrawDownArrow(g, rect, colors, Me.HoverState <> ButtonRegion.None)
      End If

      DrawBorder(g, rect, colors)
   End Sub

#End Region

#Region "Public Utility Draw Methods"

   ''' <summary>
   ''' A zero-size rectangle draws nothing. gradAngle 90 runs the gradient from top to bottom, and
   ''' the brush's two Color.Empty end colors are replaced by InterpolationColors.
   ''' </summary>
   Public Shared Sub DrawBackground(ByVal g As Graphics, ByVal rect As Rectangle, ByVal colors As ColorInfo, ByVal drawBorderMask As Boolean, Optional ByVal gradAngle As Integer = 90)
      If rect.Height = 0 OrElse rect.Width = 0 Then
         Return
      ElseIf colors.ButtonBackgroundColors.Length = 1 Then
         Using background As New SolidBrush(colors.ButtonBackgroundColors(0))
            g.FillRectangle(background, rect)
         End Using
      Else
         Dim blend As New Drawing2D.ColorBlend(colors.ButtonBackgroundColors.Length)
         blend.Colors = colors.ButtonBackgroundColors
         blend.Positions = colors.GradientRanges

         Using lgBrush As New Drawing2D.LinearGradientBrush(rect, Color.Empty, Color.Empty, gradAngle)
            lgBrush.InterpolationColors = blend
            g.FillRectangle(lgBrush, rect)
         End Using

         ' The outline is drawn only for gradient palettes with a mask color set, when the caller
         ' passes true; DrawButton passes its hovered flag, so with the palettes here only the
         ' hovered or pressed half gets it.
         If colors.DropShadowMask = Color.Empty OrElse colors.DropShadowMask = Color.Transparent OrElse (Not drawBorderMask) Then
         Else
            ' DrawRectangle covers Width+1 by Height+1 pixels, so shrinking by one keeps the
            ' outline inside rect.
            rect.Width -= 1
            rect.Height -= 1

            Using shadow As New Pen(colors.DropShadowMask)
               g.DrawRectangle(shadow, rect)
            End Using
         End If
      End If
   End Sub

   Public Shared Sub DrawUpArrow(ByVal g As Graphics, ByVal rect As Rectangle, ByVal colors As ColorInfo, ByVal drawShadow As Boolean)
      If drawShadow Then
         DrawArrow(g, rect, colors, UpArrowPoints, UpArrowShadowPoints)
      Else
         DrawArrow(g, rect, colors, UpArrowPoints, Nothing)
      End If
   End Sub

   Public Shared Sub DrawDownArrow(ByVal g As Graphics, ByVal rect As Rectangle, ByVal colors As ColorInfo, ByVal drawShadow As Boolean)
      If drawShadow Then
         DrawArrow(g, rect, colors, DownArrowPoints, DownArrowShadowPoints)
      Else
         DrawArrow(g, rect, colors, DownArrowPoints, Nothing)
      End If
   End Sub

   ''' <summary>
   ''' Centers the 5-by-4 bitmap in rect; CInt rounds halves to even, so rect (1,1) 15 by 9 puts it
   ''' at x 6 (from 6.5) and y 4 (from 3.5).
   ''' </summary>
   Public Shared Sub DrawArrow(ByVal g As Graphics, ByVal rect As Rectangle, ByVal colors As ColorInfo, ByVal arrowPoints As Integer(,), ByVal shadowPoints As Integer(,))
      Using arrow As New Bitmap(5, 4, g)
         For i = 0 To arrowPoints.GetLength(0) - 1
            arrow.SetPixel(arrowPoints(i, 0), arrowPoints(i, 1), colors.ArrowColor)
         Next
         If shadowPoints IsNot Nothing Then
            For i = 0 To shadowPoints.GetLength(0) - 1
               arrow.SetPixel(shadowPoints(i, 0), shadowPoints(i, 1), colors.ArrowShadowColor)
            Next
         End If
         g.DrawImageUnscaled(arrow, New Point(CInt(rect.Left + (rect.Width / 2) - 2), CInt(rect.Top + (rect.Height / 2) - 2)))
      End Using
   End Sub

   Public Shared Sub DrawBorder(ByVal g As Graphics, ByVal rect As Rectangle, ByVal c As ColorInfo)
      If c.BorderColor <> Color.Empty Then
         ' Inflating by one lets the border fill the one-pixel margin that OnPaint left around the
         ' halves.
         rect.Inflate(1, 1)
         ControlPaint.DrawBorder(g, rect, c.BorderColor, ButtonBorderStyle.Solid)
      End If
   End Sub

#End Region

   ''' <summary>
   ''' The event comes from the current HoverState, not from the half first pressed, and None raises
   ''' nothing.
   ''' </summary>
   Public Sub FireSpinEvent()
      Select Case Me.HoverState
         Case ButtonRegion.Up
            RaiseEvent SpinUp(Me, New EventArgs)
         Case ButtonRegion.Down
            RaiseEvent SpinDown(Me, New EventArgs)
      End Select
   End Sub

   ''' <summary>
   ''' Stopping itself makes StartTimer fire only once; the event raised here makes repeating begin
   ''' right at the 500 ms mark.
   ''' </summary>
   Private Sub StartTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles StartTimer.Tick
      StartTimer.Stop()
      RepeatTimer.Start()
      FireSpinEvent()
   End Sub

   Private Sub RepeatTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles RepeatTimer.Tick
      FireSpinEvent()
   End Sub

End Class
