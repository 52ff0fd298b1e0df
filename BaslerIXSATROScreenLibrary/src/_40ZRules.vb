' Draws and updates a ZedGraph plot of two offset circles and a blinder line on R-X axes, and
' enables or disables the screen's controls by the selected mode. The class never touches controls
' directly: the host passes delegates that read numeric values and the mode index by control name,
' enable groups of controls, report whether the screen is initialized and supply a Graphics for
' axis layout. InitGraph must run first, since it adds the five curves in the order the Lines enum
' indexes them. Later RefreshGraph calls, including those from mode or control changes, rewrite
' those curves' points and color in place.
Option Strict On
Option Explicit On

Imports ZedGraph
Imports System.Drawing.Drawing2D
Imports System.Windows.forms
Imports Basler.IXSATRO.CustomControls

Public Class _40ZRules
	Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.ScreenLibrary._40ZRules")

	Public Const MAX_DIAMETER As Integer = 500

	Private ReadOnly _zedGraphCtl As BaslerZedGraphControl

	''' <summary>
	''' Circle and blinder parameters; UpdateGraphValues overwrites them from the host's controls
	''' before InitGraph or RefreshGraph uses them.
	''' </summary>
	Private _offset1 As Double = 5
	Private _offset2 As Double = 5
	Private _diameter1 As Double = 5
	Private _diameter2 As Double = 3
	Private _blinderAngle As Double = 0
	''' <summary>
	''' Color applied to every curve; SetControlStates sets it to gray or blue and RefreshLineItem
	''' pushes it to existing curves.
	''' </summary>
	Private _graphColor As Color = Drawing.Color.Blue

	''' <summary>
	''' Indices into the pane's CurveList, matching the order InitCircles then InitBlinder add
	''' curves (circle 1 top, bottom, circle 2 top, bottom, blinder); changing either order makes
	''' RefreshLineItem update the wrong curve.
	''' </summary>
	Private Enum Lines
		Z1Top
		Z1Bottom
		Z2Top
		Z2Bottom
		Blinder
	End Enum

	''' <summary>
	''' Callbacks into the host screen, which resolves the string control names used below; the
	''' class holds no references to the controls themselves.
	''' </summary>
	Public Delegate Sub SetEnabledDel(ByVal controlNames() As String, ByVal enabled As Boolean)
	Private ReadOnly _setEnabledDel As SetEnabledDel
	Public Delegate Function GetSelectedIndexDel(ByVal controlName As String) As Integer
	Private ReadOnly _getSelectedIndexDel As GetSelectedIndexDel
	Public Delegate Function GetNumValueDel(ByVal controlName As String) As Double
	Private ReadOnly _getNumValueDel As GetNumValueDel
	Public Delegate Function GetViewGraphicsDel() As Graphics
	Private ReadOnly _getViewGraphicsDel As GetViewGraphicsDel
	Public Delegate Function IsInitializedDel() As Boolean
	Private ReadOnly _isInitializedDel As IsInitializedDel

	Public Sub New(ByVal setEnabledDel As SetEnabledDel, ByVal getSelectedIndexDel As GetSelectedIndexDel, _
		ByVal getNumValueDel As GetNumValueDel, ByVal getViewGraphicsDel As GetViewGraphicsDel, _
		ByVal isInitializedDel As IsInitializedDel, ByVal graph As BaslerZedGraphControl)
		_setEnabledDel = setEnabledDel
		_getSelectedIndexDel = getSelectedIndexDel
		_getNumValueDel = getNumValueDel
		_getViewGraphicsDel = getViewGraphicsDel
		_isInitializedDel = isInitializedDel
		_zedGraphCtl = graph
	End Sub

	''' <summary>
	''' Mode changes always treat the function as enabled; any exception from the host callbacks or
	''' the redraw is logged rather than raised.
	''' </summary>
	Public Sub ModeSelectedIndexChanged()
		Try
			SetControlStates(False)
		Catch exc As Exception
			LOG.Error(exc)
		End Try
	End Sub

	''' <summary>
	''' Unlike ModeSelectedIndexChanged, exceptions here propagate to the caller.
	''' </summary>
	Public Sub ControlsUpdated(ByVal functionDisabled As Boolean)
		SetControlStates(functionDisabled)
	End Sub

	''' <summary>
	''' A disabled function overrides the mode; otherwise mode index 0 disables everything and draws
	''' gray, 1 enables graph settings only, and any other index also enables the voltage pickup
	''' controls.
	''' </summary>
	Private Sub SetControlStates(ByVal functionDisabled As Boolean)
		Dim graphSettingsEnabled As Boolean, voltagePickupsEnabled As Boolean

		If functionDisabled Then
			_graphColor = Drawing.Color.Gray

			voltagePickupsEnabled = False
			graphSettingsEnabled = False
		Else
			Select Case _getSelectedIndexDel.Invoke("Mode")
				Case 0
					graphSettingsEnabled = False
					voltagePickupsEnabled = False
					_graphColor = Drawing.Color.Gray
				Case 1
					graphSettingsEnabled = True
					voltagePickupsEnabled = False
					_graphColor = Drawing.Color.Blue
				Case Else
					graphSettingsEnabled = True
					voltagePickupsEnabled = True
					_graphColor = Drawing.Color.Blue
			End Select
		End If

		_setEnabledDel.Invoke(New String() {"Blinder", "Circle1", "Circle2", "ZedGraph"}, graphSettingsEnabled)
		_setEnabledDel.Invoke(New String() {"Circle1VoltPickup", "Circle1VoltTimeDelay", "Circle2VoltPickup", "Circle2VoltTimeDelay"}, voltagePickupsEnabled)

		' Redraws so the new color reaches the existing curves; this does nothing until the host
		' reports the screen initialized.
		RefreshGraph()
	End Sub
#Region "Graph Methods"
	Private Sub UpdateGraphValues()
		_offset1 = _getNumValueDel.Invoke("Circle1Offset")
		_offset2 = _getNumValueDel.Invoke("Circle2Offset")
		_diameter1 = _getNumValueDel.Invoke("Circle1Diameter")
		_diameter2 = _getNumValueDel.Invoke("Circle2Diameter")
		' Blinder is read as an angle in degrees, as CalculateBlinderPoints expects.
		_blinderAngle = _getNumValueDel.Invoke("Blinder")
	End Sub

	Public Sub InitGraph()
		Dim myPane As GraphPane = _zedGraphCtl.GraphPane
		UpdateGraphValues()

		' Sizes the pane to the whole control before layout.
		myPane.Rect = New RectangleF(0, 0, _zedGraphCtl.Width, _zedGraphCtl.Height)
		With myPane
			.Title.Text = MLString.ml_string(467, "Loss of Excitation")
			.Title.FontSpec.Size = 20
			.Legend.IsVisible = False
			.Fill = New Fill(Color.White, Color.LightSteelBlue, 45.0F)
			.IsFontsScaled = False
			.IsPenWidthScaled = False

			With .XAxis
				.Title.Text = "R"
				.Title.FontSpec.Size = 16
				' Provisional symmetric R range from the larger diameter; SetBoundaries replaces
				' it below.
				.Scale.Min = Math.Min(-_diameter1, -_diameter2)
				.Scale.Max = -.Scale.Min
				.MajorGrid.IsVisible = True
				.MajorGrid.IsZeroLine = True
			End With

			With .YAxis
				.Title.Text = "X"
				.Title.FontSpec.Angle = 90
				.Title.FontSpec.Size = 16
				.MajorGrid.IsVisible = True
				.MajorGrid.IsVisible = True
			End With
		End With

		' Order matters: the circles add curves 0 to 3 and the blinder adds curve 4, matching
		' Lines.
		InitCircles(myPane)
		InitBlinder(myPane)

		SetBoundaries(myPane)
		ScaleAxis(myPane)

		_zedGraphCtl.Refresh()
	End Sub

	Private Sub InitCircles(ByVal mypane As GraphPane)
		Try
			InitCircle(mypane, _diameter1, _offset1)
			InitCircle(mypane, _diameter2, _offset2)
		Catch exc As Exception
			LOG.Error(exc)
		End Try
	End Sub

	Private Sub InitCircle(ByVal mypane As GraphPane, ByVal diameter As Double, ByVal offset As Double)
		Const NUM_PTS As Integer = 1000
		' VB array bounds are inclusive, so each array holds 1001 points.
		Dim xPts(NUM_PTS) As Double
		Dim yPtsTop(NUM_PTS) As Double
		Dim yPtsBottom(NUM_PTS) As Double

		CalculateCirclePoints(yPtsTop, yPtsBottom, xPts, diameter, offset)

		AddLineItem(xPts, yPtsTop, myPane)
		AddLineItem(xPts, yPtsBottom, myPane)
	End Sub

	Private Function AddLineItem(ByVal xPts As Double(), ByVal yPts As Double(), ByVal myPane As GraphPane) As LineItem
		' Curves are added unlabeled because the legend is hidden; the returned item lets callers
		' set further properties.
		Dim newline As LineItem = myPane.AddCurve("", xPts, yPts, _graphColor, SymbolType.Default)
		newline.Line.Width = 3
		newline.Line.Style = Drawing2D.DashStyle.Solid
		Return newline
	End Function

	Private Sub InitBlinder(ByVal mypane As GraphPane)
		Dim xPts(1) As Double
		Dim yPts(1) As Double
		CalculateBlinderPoints(yPts, xPts, _blinderAngle)
		AddLineItem(xPts, yPts, myPane).IsVisible = True
	End Sub

	Public Sub RefreshGraph()
		' Before initialization the curves do not exist yet, so indexing CurveList would fail.
		If _isInitializedDel.Invoke Then
			UpdateGraphValues()
			With _zedGraphCtl
				RefreshCircles(.GraphPane)
				RefreshBlinder(.GraphPane)

				SetBoundaries(.GraphPane)
				ScaleAxis(.GraphPane)

				.Refresh()
			End With
		End If
	End Sub

	Private Sub RefreshCircles(ByVal mypane As GraphPane)
		Try
			RefreshCircle(_diameter1, _offset1, mypane, Lines.Z1Top, Lines.Z1Bottom)
			RefreshCircle(_diameter2, _offset2, mypane, Lines.Z2Top, Lines.Z2Bottom)
		Catch exc As Exception
			LOG.Error(exc)
		End Try
	End Sub

	Private Sub RefreshCircle(ByVal diameter As Double, ByVal offset As Double, ByVal mypane As GraphPane, ByVal topLineIndex As Lines, ByVal bottomLineIndex As Lines)
		Const NUM_PTS As Integer = 1000
		Dim xPts(NUM_PTS) As Double
		Dim yPtsTop(NUM_PTS) As Double
		Dim yPtsBottom(NUM_PTS) As Double

		CalculateCirclePoints(yPtsTop, yPtsBottom, xPts, diameter, offset)

		RefreshLineItem(xPts, yPtsTop, myPane, topLineIndex)
		RefreshLineItem(xPts, yPtsBottom, myPane, bottomLineIndex)
	End Sub

	Private Sub RefreshLineItem(ByVal xPts As Double(), ByVal yPts As Double(), ByVal myPane As GraphPane, ByVal lineIndex As Lines)
		' Replaces the point list wholesale; the color is reassigned only when it differs.
		With myPane.CurveList(CInt(lineIndex))
			.Points = New PointPairList(xPts, yPts)
			If Not .Color.Equals(_graphColor) Then
				.Color = _graphColor
			End If
		End With
	End Sub

	Private Sub RefreshBlinder(ByVal myPane As GraphPane)
		Dim xPts(1) As Double
		Dim yPts(1) As Double
		CalculateBlinderPoints(yPts, xPts, _blinderAngle)
		RefreshLineItem(xPts, yPts, myPane, Lines.Blinder)
		' Keeps the blinder shown after each refresh.
		myPane.CurveList(CInt(Lines.Blinder)).IsVisible = True
	End Sub

	''' <summary>
	''' Samples x evenly from -d/2 to +d/2 and computes the upper and lower halves of a circle
	''' centered at R = 0 and X = d/2 - offset, so it spans X from -offset up to d - offset.
	''' Example: d = 5, offset = 5 gives shiftSet 2.5 and center X -2.5; at x = 0 the top is 0 and
	''' the bottom -5. All three arrays must be the same length; a failure is logged and leaves them
	''' partly filled.
	''' </summary>
	Private Shared Sub CalculateCirclePoints(ByVal yPosPts() As Double, ByVal yNegPts() As Double, ByVal xPts() As Double, ByVal diameter As Double, ByVal offset As Double)
		Dim shiftSet As Double = offset - diameter / 2.0
		Try
			Dim numPts As Integer = yPosPts.Length - 1
			For index As Integer = 0 To numPts
				xPts(index) = (diameter / 2) * (index - numPts / 2) / (numPts / 2)
				Dim temp As Double = System.Math.Sqrt((diameter / 2) ^ 2 - xPts(index) ^ 2)
				yPosPts(index) = -shiftSet + temp
				yNegPts(index) = -shiftSet - temp
			Next
		Catch exc As Exception
			' Shared method, so the logger is fetched by name instead of using the instance field.
			TracerX.Logger.GetLogger("Basler.IXSATRO.ScreenLibrary._40ZRules").Error(exc)
		End Try

	End Sub

	''' <summary>
	''' Builds a two-point line through the origin from R = 250 to R = -250 with slope tan(angle).
	''' Example: 45 degrees gives (250, 250) and (-250, -250).
	''' </summary>
	Private Shared Sub CalculateBlinderPoints(ByVal yPts() As Double, ByVal xPts() As Double, ByVal angle As Double)
		Try
			'Set maximum possible R value for blinder calculation
			xPts(0) = 250
			xPts(1) = -xPts(0)

			'Directly vertical cases - These cases will cause tangent to crash (infinity), so we have to hardcode these angles
			If angle < -89.9 Then
				xPts(0) = 0
				xPts(1) = -xPts(0)
				yPts(0) = 10000
				yPts(1) = -yPts(0)
			Else
				'Work out y value
				'Helpful Hint: Use Radians not degrees in the math
				'  Make AS easy to understand, Work with CASE in mind
				'  So if we work with Lagging Number make it negative
				'  Now, create a line
				'  Then add an "equals" positive to the x position (0 SHOULD ALWAYS BE IN THE CENTER)
				'  Then mirror, so use a negative of your positive
				'  Then create "blinder triangle" - mirror as you normally would - DO NOT GO PAST 0 ON EITHER SIDE
				yPts(0) = System.Math.Tan(angle * Math.PI / 180.0) * xPts(0)
				' Negating y mirrors the point through the origin, so the line passes through (0,
				' 0).
				yPts(1) = -yPts(0)
			End If
		Catch exc As Exception
			TracerX.Logger.GetLogger("Basler.IXSATRO.ScreenLibrary._40ZRules").Error(exc)
		End Try
	End Sub

	''' <summary>
	''' Fits the Y axis to both circles with a 25% margin, always including zero, then makes the X
	''' range symmetric with the same total span as Y. Example: circles (d 5, offset 5) and (d 3,
	''' offset 5) span -5..0 and -5..-2, giving Y -6.25..0 and X -3.125..3.125.
	''' </summary>
	Private Sub SetBoundaries(ByVal myPane As GraphPane)

		Dim yMin1 As Double, yMin2 As Double
		Dim yMax1 As Double, yMax2 As Double

		GetCircleMinAndMax(_diameter1, _offset1, yMin1, yMax1)
		GetCircleMinAndMax(_diameter2, _offset2, yMin2, yMax2)

		Dim lowestMin As Double = Math.Min(yMin1, yMin2)
		Dim highestMax As Double = Math.Max(yMax1, yMax2)

		With myPane
			.YAxis.Scale.Max = Math.Max(0, highestMax * 1.25)
			.YAxis.Scale.Min = Math.Min(0, lowestMin * 1.25)
			.XAxis.Scale.Max = (.YAxis.Scale.Max - .YAxis.Scale.Min) / 2
			.XAxis.Scale.Min = -1 * (.YAxis.Scale.Max - .YAxis.Scale.Min) / 2
		End With
	End Sub

	''' <summary>
	''' Same geometry as CalculateCirclePoints: center X = d/2 - offset, so min is -offset and max
	''' is d - offset.
	''' </summary>
	Private Shared Sub GetCircleMinAndMax(ByVal diameter As Double, ByVal offset As Double, ByRef min As Double, ByRef max As Double)
		Dim center As Double = (diameter / 2) - offset
		min = center - (diameter / 2)
		max = center + (diameter / 2)
	End Sub

	''' <summary>
	''' Lets ZedGraph recompute the axis layout with the host's Graphics, which is disposed here, so
	''' the delegate must return a fresh instance on each call.
	''' </summary>
	Private Sub ScaleAxis(ByVal mypane As GraphPane)
		Dim viewGraphics As Graphics = _getViewGraphicsDel.Invoke
		mypane.AxisChange(viewGraphics)
		viewGraphics.Dispose()
	End Sub
#End Region
End Class
