' Draws the extra curved band of an XOR gate as a closed crescent between two Bézier curves in the
' shape's Bounds. The shape does not rescale automatically and cannot be selected.
Imports System.Drawing.Drawing2D
Imports System.Drawing


Namespace LogicShapes

	<Serializable()> _
	Public Class XOrGateShape
		Inherits Northwoods.Go.GoShape

#Region "Construction"

		Public Sub New()
			AutoRescales = False
			Selectable = False
		End Sub
#End Region

#Region "Overrides"

		Public Overrides Function MakePath() As GraphicsPath
			Dim path As New GraphicsPath(FillMode.Winding)
			Dim rect As RectangleF
			rect = Bounds
			Dim p1 As New PointF(), p2 As New PointF(), p3 As New PointF()
			p1.X = rect.X
			p1.Y = rect.Y + rect.Height
			p2.X = rect.X + rect.Width / 6
			p2.Y = rect.Y + 2 * rect.Height / 3
			p3.X = rect.X + rect.Width / 6
			p3.Y = rect.Y + rect.Height / 3
			' The first curve goes from bottom-left to top-left with controls at X+W/6, so at mid
			' height it sits W/8 in from the left edge.
			path.AddBezier(p1.X, p1.Y, p2.X, p2.Y, p3.X, p3.Y, rect.X, rect.Y)
			' Only X is moved, to X+W/2; the Y values stay at the 2/3 and 1/3 heights. The return
			' curve from top-left to bottom-left therefore reaches 3W/8 at mid height. For width
			' 48 the crescent spans x from 6 to 18.
			p2.X = rect.X + rect.Width / 2
			p3.X = rect.X + rect.Width / 2
			path.AddBezier(rect.X, rect.Y, p3.X, p3.Y, p2.X, p2.Y, p1.X, p1.Y)
			path.CloseAllFigures()
			Return path
		End Function

#End Region
	End Class
End Namespace
