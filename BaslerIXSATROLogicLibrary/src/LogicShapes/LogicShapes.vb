' Defines two Go shapes that outline logic gate symbols inside their Bounds: an AND body with a
' flat left side and a rounded right end, and a NOT triangle. Each class builds its outline in
' MakePath and paints the path returned by GetPath. When Shadowed is set, an offset shadow is
' drawn before the shape itself.
Option Strict On 
Option Explicit On 

Imports System.Drawing.Drawing2D

Namespace LogicShapes
    <Serializable()> Public Class AndShape : Inherits Northwoods.Go.GoShape

        Public Sub New()
            MyBase.New()
            AutoRescales = False
            ' Not selectable on its own, unlike NotShape, which keeps the default.
            Selectable = False
        End Sub
        ' override the function that creates the Path used both for drawing and in PointInObj
        Public Overrides Function MakePath() As Drawing2D.GraphicsPath
            Dim path As New GraphicsPath(FillMode.Winding)
            Dim r As RectangleF = Bounds

            ' Trace with bounds (0,0,40,20): a line from (0,0) to (20,0); then AddArc on the full
            ' rectangle from 270° sweeping 180° through (40,10) to (20,20); then a line to (0,20).
            ' CloseAllFigures joins the outline back to (0,0).
            path.AddLine(r.X, r.Y, r.X + r.Width / 2, r.Y)
            path.AddArc(r, 270, 180)
            path.AddLine(r.X + r.Width / 2, r.Y + r.Height, r.X, r.Y + r.Height)
            path.CloseAllFigures()
            Return path
        End Function
        Public Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal view As Northwoods.Go.GoView)
            Dim path As GraphicsPath = GetPath()

            If Shadowed Then                                                                        ' paint the shadow
                Dim shadow As SizeF = GetShadowOffset(view)
                ' Shifts by the shadow offset, draws, then shifts back, so the real shape is
                ' painted at its own position; leaving out the reverse translate would move the
                ' shape as well.
                g.TranslateTransform(shadow.Width, shadow.Height)
                If Brush IsNot Nothing Then g.FillPath(GetShadowBrush(view), path)
                If Pen IsNot Nothing Then g.DrawPath(GetShadowPen(view, Pen.Width), path)
                g.TranslateTransform(-shadow.Width, -shadow.Height)
            End If ' paint the shape
            If Brush IsNot Nothing Then g.FillPath(Brush, path)
            If Pen IsNot Nothing Then g.DrawPath(Pen, path)
        End Sub
    End Class

    <Serializable()> Public Class NotShape : Inherits Northwoods.Go.GoShape

        Public Sub New()
            MyBase.New()
            AutoRescales = False
        End Sub

        ' override the function that creates the Path used both for drawing and in PointInObj
        Public Overrides Function MakePath() As Drawing2D.GraphicsPath
            Dim path As New GraphicsPath(FillMode.Winding)
            Dim r As RectangleF = Bounds

            ' With bounds (0,0,30,20) the points are (0,0), (30,10) and (0,20), closed into a
            ' triangle pointing right.
            path.AddLine(r.X, r.Y, r.X + r.Width, r.Y + r.Height / 2)
            path.AddLine(r.X + r.Width, r.Y + r.Height / 2, r.X, r.Y + r.Height)
            path.CloseAllFigures()
            Return path
        End Function

        Public Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal view As Northwoods.Go.GoView)
            Dim path As GraphicsPath = GetPath()

            If Shadowed Then                                                                        ' paint the shadow
                Dim shadow As SizeF = GetShadowOffset(view)
                g.TranslateTransform(shadow.Width, shadow.Height)
                If Brush IsNot Nothing Then g.FillPath(GetShadowBrush(view), path)
                If Pen IsNot Nothing Then g.DrawPath(GetShadowPen(view, Pen.Width), path)
                g.TranslateTransform(-shadow.Width, -shadow.Height)
            End If ' paint the shape
            If Brush IsNot Nothing Then g.FillPath(Brush, path)
            If Pen IsNot Nothing Then g.DrawPath(Pen, path)
        End Sub
    End Class

End Namespace
