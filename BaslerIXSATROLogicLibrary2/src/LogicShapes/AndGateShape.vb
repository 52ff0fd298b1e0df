' Draws the AND gate outline: a flat left half and a half-ellipse right half that fill the shape's
' Bounds. The shape does not rescale automatically and cannot be selected.
Imports System.Drawing.Drawing2D
Imports System.Drawing


Namespace LogicShapes

	<Serializable()> _
	Public Class AndGateShape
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
			' For Bounds (0,0,40,20) the path runs (0,0) to (20,0). The arc then sweeps from the
			' top centre through (40,10) to (20,20), then to (0,20), and the figure closes back to
			' (0,0).
			path.AddLine(rect.X, rect.Y, rect.X + (rect.Width / 2), rect.Y)
			path.AddArc(rect, CSng(270), CSng(180))
			path.AddLine(rect.X + (rect.Width / 2), rect.Y + rect.Height, rect.X, rect.Y + rect.Height)
			path.CloseAllFigures()
			Return path
		End Function

#End Region
	End Class
End Namespace
