''' <summary>
''' A non-focusable Windows Forms control that paints a rounded progress bar with a blue gradient
''' fill and a translucent gloss. The Minimum, Maximum and Value setters store their numbers and
''' call Invalidate, so any change leads to OnPaint. OnPaint rebuilds the rounded paths from the
''' current size, fills the background, draws the filled share and then the borders. The paths and
''' the fill and gloss brushes are created and disposed within each paint, while the pens and
''' background brush are made once in the constructor.
''' </summary>
Class GradientProgressBar : Inherits Control
    Private minimumValue As Integer
    Private maximumValue As Integer
    Private currentValue As Integer
    Private outerPath As Drawing2D.GraphicsPath
    Private innerPath As Drawing2D.GraphicsPath
    Private fillPath As Drawing2D.GraphicsPath
    Private outerRect As Rectangle
    Private innerRect As Rectangle
    Private outerBorderPen As Pen
    Private innerBorderPen As Pen
    Private backgroundBrush As SolidBrush
    Private fillBrush As Drawing2D.LinearGradientBrush
    Private glossBrush As Drawing2D.LinearGradientBrush
    Private offset As Integer

	Public Property Minimum() As Integer
		Get
			Return minimumValue
		End Get
		Set(ByVal value As Integer)
			If value < 0 Then
				Throw New Exception(Localization.TextDecoder.GetTextEntry020())
			End If

			minimumValue = value

			' Raising Minimum drags Value and Maximum up with it, so Minimum 50 on a bar at Value
			' 20, Maximum 40 gives 50, 50, 50.
			If value > currentValue Then
				currentValue = value
			End If

			If value > maximumValue Then
				maximumValue = value
			End If

			Invalidate()
		End Set
	End Property

	Public Property Maximum() As Integer
		Get
			Return maximumValue
		End Get
		Set(ByVal value As Integer)
			If value < 0 Then
				Throw New Exception(Localization.TextDecoder.GetTextEntry020())
			End If

			maximumValue = value

			' Lowering Maximum pulls Value and Minimum down to it.
			If value < currentValue Then
				currentValue = value
			End If

			If value < minimumValue Then
				minimumValue = value
			End If

			Invalidate()
		End Set
	End Property

	Public Property Value() As Integer
		Get
			Return currentValue
		End Get
		Set(ByVal newValue As Integer)
			' No range check here: Value can leave Minimum..Maximum, and OnPaint decides how much
			' that fills.
			currentValue = newValue
			Invalidate()
		End Set
	End Property

	Private Sub Increment(ByVal amount As Integer)
		' Going through the Value property rather than the field makes the change repaint.
		Value += amount
	End Sub

	Sub New()
		maximumValue = 100
		' Opaque with UserPaint means no background is painted for the control, so OnPaint must
		' paint every pixel itself.
		SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.Opaque Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer, True)
		SetStyle(ControlStyles.Selectable, False)

		outerBorderPen = New Pen(Color.FromArgb(90, 90, 90))
		innerBorderPen = New Pen(Color.FromArgb(55, 55, 55))
		backgroundBrush = New SolidBrush(Color.FromArgb(70, 70, 70))
	End Sub

	Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
		MyBase.OnPaint(e)
		Dim g As Graphics = e.Graphics
		g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
		' The area outside the rounded outline takes the parent's color.
		g.Clear(Parent.BackColor)
		' One less than the size keeps the right and bottom border pixels inside the control.
		outerRect = New Rectangle(0, 0, Width - 1, Height - 1)
		innerRect = New Rectangle(1, 1, Width - 3, Height - 3)
		outerPath = GraphicsHelper.CreateRoundedPath(outerRect, 8)
		innerPath = GraphicsHelper.CreateRoundedPath(innerRect, 8)
		g.FillPath(backgroundBrush, outerPath)

		' The fill covers the share (Value - Minimum) / (Maximum - Minimum) of the inner width; a Value
		' above Maximum fills it all, and one at or below Minimum, or an empty range, fills nothing.
		offset = 0
		If maximumValue > minimumValue Then
			' With Minimum 0, Maximum 100, Value 25 and Width 200, the inner width is 197, so 0.25
			' * 197 = 49.25 and CInt gives 49.
			offset = CInt((Math.Min(currentValue, maximumValue) - minimumValue) / (maximumValue - minimumValue) * innerRect.Width)
		End If

		If offset > 0 Then
			fillPath = GraphicsHelper.CreateRoundedPath(New Rectangle(innerRect.X, innerRect.Y, offset, innerRect.Height), 8)
			fillBrush = New Drawing2D.LinearGradientBrush(innerRect, Color.FromArgb(110, 170, 235), Color.FromArgb(40, 95, 180), 90.0F)
			g.FillPath(fillBrush, fillPath)
			' The gloss is a translucent gradient over the fill's upper half, kept inside its rounded ends.
			Dim gloss As New Rectangle(innerRect.X, innerRect.Y, offset, innerRect.Height \ 2)
			glossBrush = New Drawing2D.LinearGradientBrush(gloss, Color.FromArgb(80, Color.White), Color.FromArgb(15, Color.White), 90.0F)
			g.SetClip(fillPath)
			g.FillRectangle(glossBrush, gloss)
			g.ResetClip()
			' These objects are rebuilt on every paint, so they are disposed here rather than
			' kept.
			fillPath.Dispose()
			fillBrush.Dispose()
			glossBrush.Dispose()
		End If

		' Drawn last so the borders sit over the fill's edges.
		g.DrawPath(innerBorderPen, innerPath)
		g.DrawPath(outerBorderPen, outerPath)
		outerPath.Dispose()
		innerPath.Dispose()
	End Sub
End Class
