Namespace LogicShapes
<Serializable()> _
  Public Class OrShape
    Inherits Northwoods.Go.GoShape

    Public Sub New()
      MyBase.New()
      Me.AutoRescales = False
      Me.Selectable = False
    End Sub

    'Pathway is to go in 2 pieces for the OR part
    ' 1) from the caps line segments of the rectangle to 1/2
    '    of the mid point of the rectangle.  This would be the
    '    "curved" part.
    ' 2) From the midpoint of the rectangle to the caps line 
    '    segment at the left of the rectangle.  This impossible
    '    to see the curve in the XOR, but will be visible in the
    '    OR.
    Public Overrides Function MakePath() As System.Drawing.Drawing2D.GraphicsPath
      ' Winding fill keeps the area where the three curves overlap filled as one solid region.
      Dim figure As New Drawing2D.GraphicsPath(Drawing2D.FillMode.Winding)

      ' All points come from Bounds, so the outline is rebuilt to fit the current rectangle. For a
      ' 60x40 rectangle at the origin, the front curves meet at the tip (60,20) and the back arc's
      ' control points sit at x=10.
      Dim r As RectangleF = Bounds

      'Figure 1
      figure.AddBezier(r.X, r.Y, r.X + r.Width / 2, r.Y, _
        r.X + 3 * r.Width / 4, r.Y, r.X + r.Width, r.Y + r.Height / 2)

      'Figure 2
      figure.AddBezier(r.X + r.Width, r.Y + r.Height / 2, _
        r.X + 3 * r.Width / 4, r.Y + r.Height, r.X + r.Width / 2, r.Y + r.Height, r.X, _
        r.Y + r.Height)
      ' ** reacts to changes in Bounds property
      figure.AddBezier(r.X, r.Y + r.Height, r.X + r.Width / 6, r.Y + 2 * r.Height / 3, _
        r.X + r.Width / 6, r.Y + r.Height / 3, r.X, r.Y)

      ' Marks the figure closed so the pen joins the back arc to the first curve at the top-left
      ' corner.
      figure.CloseAllFigures()
      Return figure
    End Function

    'OrShape does not paint the caps line out see the definition below
    ' for detail.
    Public Overrides Sub Paint(ByVal g As System.Drawing.Graphics, _
ByVal view As Northwoods.Go.GoView)
      Dim path As Drawing2D.GraphicsPath = GetPath()
      If Me.Shadowed Then
        Dim ps As SizeF = GetShadowOffset(view)
        ' The shadow is drawn with the origin shifted by the shadow offset; the matching negative
        ' shift must follow, or the shape itself is drawn offset.
        g.TranslateTransform(ps.Width, ps.Height)
        If Me.Brush IsNot Nothing Then
          g.FillPath(GetShadowBrush(view), path)
        End If
        If Pen IsNot Nothing Then
          g.DrawPath(GetShadowPen(view, Pen.Width), path)
        End If
        g.TranslateTransform(-ps.Width, -ps.Height)
      End If
      ' Fill comes before the outline so the fill does not cover the pen stroke.
      If Brush IsNot Nothing Then g.FillPath(Brush, path)
      'This will not paint the caps line.  That line is handled by the
      'ORGATEnode class via a "connecting line segment"
      If Pen IsNot Nothing Then g.DrawPath(Pen, path)
    End Sub

  End Class
End Namespace
