' Draws the NOT gate triangle inside the shape's Bounds. Unlike the other gate shapes it leaves
' Selectable unchanged, setting only AutoRescales off.
Imports System.Drawing.Drawing2D
Imports System.Drawing


Namespace LogicShapes

	<Serializable()> _
	Public Class NotGateShape
		Inherits Northwoods.Go.GoShape

#Region "Construction"

		Public Sub New()
			AutoRescales = False
		End Sub
#End Region

#Region "Overrides"

		Public Overrides Function MakePath() As GraphicsPath
			Dim path As New GraphicsPath(FillMode.Winding)
			Dim rect As RectangleF
			rect = Bounds
			' The triangle points right: for Bounds (0,0,30,20) the corners are (0,0), (30,10) and
			' (0,20), with the closing edge forming the flat left side.
			path.AddLine(rect.X, rect.Y, rect.X + rect.Width, rect.Y + rect.Height / 2)
			path.AddLine(rect.X + rect.Width, rect.Y + rect.Height / 2, rect.X, rect.Y + rect.Height)
			path.CloseAllFigures()
			Return path
		End Function

#End Region
	End Class
End Namespace
