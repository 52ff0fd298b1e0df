Namespace LogicShapes
<Serializable()> _
Public Class XOrShape
    Inherits Northwoods.Go.GoShape

    Public Sub New()
      MyBase.New()
      Me.AutoRescales = False
      Me.Selectable = False
    End Sub

    ' ** reacts to changes in Bounds property
    'Pathway is to go in 2 pieces for the XOR part
    ' 1) from the caps line segments of the rectangle to 1/3
    '    of the mid point of the rectangle.  This would be the
    '    "curved" part but impossible to see in the XOR
    ' 2) From the 1/3 point of the rectangle to the caps line 
    '    segment at the left of the rectangle.  Again, impossible
    '    to see the curve in the XOR.  It will become visible in the 
    '    OR
    Public Overrides Function MakePath() As System.Drawing.Drawing2D.GraphicsPath
      ' Winding fill keeps the crescent between the two arcs filled where the curves cross.
      Dim figure As New Drawing2D.GraphicsPath(Drawing2D.FillMode.Winding)

      Dim p1 As New PointF()
      Dim p2 As New PointF()
      Dim p3 As New PointF()
      Dim r As RectangleF = Bounds

      'first curve
      p1.X = r.X
      p1.Y = r.Y + r.Height
      p2.X = r.X + r.Width / 6
      p2.Y = r.Y + 2 * r.Height / 3
      p3.X = r.X + r.Width / 6
      p3.Y = r.Y + r.Height / 3
      ' The back arc runs from the bottom-left up to the top-left and bows right to one sixth of
      ' the width, matching the back arc of OrShape.
      figure.AddBezier(p1.X, p1.Y, p2.X, p2.Y, p3.X, p3.Y, r.X, r.Y)

      'second curve going backwards
      'in terms of the drawing
      p2.X = r.X + r.Width / 2
      p3.X = r.X + r.Width / 2
      ' This curve runs from top to bottom, so p3 comes before p2. For a 60x40 rectangle, the back
      ' arc bows out with controls at x=10 and the front arc with controls at x=30. Both end at
      ' (0,40), leaving a thin crescent.
      figure.AddBezier(r.X, r.Y, p3.X, p3.Y, p2.X, p2.Y, p1.X, p1.Y)

      ' Closes the crescent so the end of the front arc joins the start of the back arc.
      figure.CloseAllFigures()

      Return figure

    End Function

    '** reacts to changes in Bounds property
    'Handles painting the XORGATENode.  All borders are painted using the
    '"Pen" to draw the path that was created by the MakePath call
    Public Overrides Sub Paint(ByVal g As System.Drawing.Graphics, _
     ByVal view As Northwoods.Go.GoView)
      Dim path As Drawing2D.GraphicsPath = GetPath()
      If Me.Shadowed Then
        Dim ps As SizeF = GetShadowOffset(view)
        ' The shadow is drawn with the origin shifted; the matching negative shift below must stay
        ' paired with it.
        g.TranslateTransform(ps.Width, ps.Height)
        If Me.Brush IsNot Nothing Then
          g.FillPath(GetShadowBrush(view), path)
        End If
        If Pen IsNot Nothing Then
          g.DrawPath(GetShadowPen(view, Pen.Width), path)
        End If
        g.TranslateTransform(-ps.Width, -ps.Height)
      End If
      If Brush IsNot Nothing Then g.FillPath(Brush, path)
      If Pen IsNot Nothing Then g.DrawPath(Pen, path)
    End Sub

  End Class
End Namespace
