' Draws a fixed explanatory diagram of a restrained differential characteristic on the control's
' surface. Each line and label is given in a 0–100 logical grid that TransformPoint maps onto
' pixels, with the Y axis flipped so 0 sits at the bottom. Every resize invalidates the control,
' so the Paint handler redraws the diagram at the new size. The vertical axis caption is drawn by
' translating to its anchor point, rotating 270 degrees, and then resetting the transform so later
' drawing is not rotated.
Imports Basler.IXSATRO

Public Class _87GraphHelp

  Private Sub _87GraphHelp_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
    Dim g As Graphics = e.Graphics

    'draw the X-Y axis markers
    Using pen As New Pen(Brushes.Black, 3)
      g.DrawLine(pen, TransformPoint(0, 0), TransformPoint(0, 100)) '   Y
      g.DrawLine(pen, TransformPoint(0, 0), TransformPoint(100, 0)) '   X
    End Using

    Using pen As New Pen(Brushes.Green, 2)
      ' The horizontal line at logical height 80 marks the alarm slope.
      g.DrawLine(pen, TransformPoint(0, 80), TransformPoint(100, 80)) ' alarm slope
    End Using

    Using pen As New Pen(Brushes.Blue, 2)
      g.DrawLine(pen, TransformPoint(0, 15), TransformPoint(30, 15)) ' intersection with n-axis
      ' The blue trace is the restraint characteristic: flat at 15 up to x 30, then rising to
      ' (60,30), then rising steeply to (80,100).
      g.DrawLine(pen, TransformPoint(30, 15), TransformPoint(60, 30)) ' slope 1 and slope 2
      g.DrawLine(pen, TransformPoint(60, 30), TransformPoint(80, 100))
    End Using

    Using pen As New Pen(Brushes.DarkGoldenrod, 2)
      g.DrawLine(pen, TransformPoint(0, 10), TransformPoint(30, 10))
      g.DrawLine(pen, TransformPoint(30, 10), TransformPoint(100, 30))
    End Using

    Using pen As New Pen(Brushes.Black, 2)
      pen.DashStyle = Drawing2D.DashStyle.Dash
      ' The dashed drop from the slope break at (60,30) marks where the "2nd Slope Pickup" label
      ' is placed, at (60,8).
      g.DrawLine(pen, TransformPoint(60, 30), TransformPoint(60, 8))
    End Using

    Using font As New Font("Arial", 12, FontStyle.Bold)

      ' labels to explain the different points on the graph
      g.DrawString(MLString.ml_string(8297, "Minimum Restrained Pickup"), font, Brushes.Black, TransformPoint(2, 20), New StringFormat() With {.Alignment = StringAlignment.Near})
      g.DrawString(MLString.ml_string(8298, "Unrestrained Pickup"), font, Brushes.Black, TransformPoint(2, 85), New StringFormat() With {.Alignment = StringAlignment.Near})
      g.DrawString(MLString.ml_string(8299, "Restraint Slope 1"), font, Brushes.Black, TransformPoint(55, 32), New StringFormat() With {.Alignment = StringAlignment.Far})
      g.DrawString(MLString.ml_string(8300, "Restraint Slope 2"), font, Brushes.Black, TransformPoint(64, 50), New StringFormat() With {.Alignment = StringAlignment.Far})
      g.DrawString(MLString.ml_string(8301, "Alarm Slope"), font, Brushes.Black, TransformPoint(80, 22), New StringFormat() With {.Alignment = StringAlignment.Near})
      g.DrawString(MLString.ml_string(8302, "2nd Slope Pickup"), font, Brushes.Black, TransformPoint(60, 8), New StringFormat() With {.Alignment = StringAlignment.Center})

      ' X-Y axis labels
      g.DrawString(MLString.ml_string(8295, "Restraint Current"), font, Brushes.Black, TransformPoint(50, -3), New StringFormat() With {.Alignment = StringAlignment.Center}) ' X axis
      ' Negative logical coordinates land in the margin: with Width 500, x = -3 maps to -0.03 *
      ' 400 + 50 = 38 pixels.
      g.TranslateTransform(TransformPoint(-3, 50).X, TransformPoint(-3, 50).Y)
      g.RotateTransform(270)
      ' After translation and rotation, point (0,0) is the caption's anchor, and centre alignment
      ' centres the text on it.
      g.DrawString(MLString.ml_string(8296, "Operating Current"), font, Brushes.Black, New Point(0, 0), New StringFormat() With {.Alignment = StringAlignment.Center}) ' Y axis
      g.ResetTransform()

    End Using
    g = Nothing 'Since e.Graphics is an instance variable, don't allow it to be Disposed.
  End Sub

  Private Sub _87GraphHelp_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
    ' Passing True also invalidates child controls, so the whole area is repainted at the new
    ' size.
    Me.Invalidate(True)
  End Sub

  Private Function TransformPoint(ByVal ptX As Integer, ptY As Integer) As PointF
    ' Maps 0–100 onto Width - 100 pixels with a 50-pixel left offset. VB's / is floating division,
    ' so ptX 30 with Width 500 gives 0.3 * 400 + 50 = 170.
    Dim transX As Double = (ptX / 100) * (Me.Width - 100) + 50
    ' Y is inverted and uses Height - 150 with a 50-pixel top offset. With Height 400, ptY 0 gives
    ' 300 and ptY 100 gives 50, leaving 100 pixels below the X axis for its label.
    Dim transY As Double = ((100 - ptY) / 100) * (Me.Height - 150) + 50
    Return New PointF(transX, transY)
  End Function
End Class
