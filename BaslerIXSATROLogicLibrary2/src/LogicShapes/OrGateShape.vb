' Draws the OR gate outline from three cubic Bézier curves inside the shape's Bounds: a curved top
' and bottom meeting at the right-middle point, and a back edge that bows inward. The shape does
' not rescale automatically and cannot be selected.
Imports System.Drawing.Drawing2D
Imports System.Drawing


Namespace LogicShapes

	<Serializable()> _
	Public Class OrGateShape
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
			' The top curve runs from the top-left corner to the right-middle point with both
			' control points on the top edge, and the second curve mirrors it along the bottom.
			path.AddBezier(rect.X, rect.Y, rect.X + (rect.Width / 2), rect.Y, rect.X + ((3 * rect.Width) / 4), CType(rect.Y, Single), rect.X + rect.Width, rect.Y + (rect.Height / 2))
			path.AddBezier(rect.X + rect.Width, rect.Y + (rect.Height / 2), rect.X + ((3 * rect.Width) / 4), CType(rect.Y + rect.Height, Single), rect.X + (rect.Width / 2), rect.Y + rect.Height, rect.X, rect.Y + rect.Height)
			' The back edge has both control points at X+W/6, so at mid height it reaches X+W/8
			' inside the left edge. For Bounds width 60 that is 7.5 units in.
			path.AddBezier(rect.X, rect.Y + rect.Height, rect.X + (rect.Width / 6), rect.Y + ((2 * rect.Height) / 3), rect.X + (rect.Width / 6), rect.Y + (rect.Height / 3), rect.X, rect.Y)
			path.CloseAllFigures()
			Return path
		End Function

#End Region
	End Class
End Namespace
