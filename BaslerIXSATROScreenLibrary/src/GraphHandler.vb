Imports Basler.TracerX
Imports ZedGraph
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Shared helpers that build, fill and refresh ZedGraph panes on a BaslerZedGraphControl.
''' </summary>
Public Class GraphHandler

 Public Delegate Function GenerateGraphPointsDelgate() As PointPairList
 Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.ScreenLibrary.GraphHandler")

 Public Shared Sub ClearGraph(ByVal graphControl As BaslerZedGraphControl)
  graphControl.GraphPane.CurveList.Clear()
  graphControl.Refresh()
 End Sub

 ''' <summary>
 ''' Builds a fresh log-log pane and swaps it in. Any error is logged, and the control keeps its
 ''' previous pane.
 ''' </summary>
 Public Shared Sub CreateGraph(ByVal view As BaseView, ByVal graphControl As BaslerZedGraphControl, ByVal graphTitle As String, ByVal xAxisTitle As String, ByVal xAxisMin As Double, ByVal xAxisMax As Double, ByVal yAxisTitle As String, ByVal valueFormat As String)
  Try

   'Create a new gradient fill 
   Dim fill As New Fill(Color.White, Color.LightSteelBlue, 45.0F)

   'Create the GraphPane instance and configure its title and axes 
   Dim tempGraphPane As New GraphPane

   ' The pane is sized to the control's size at this moment; it is not resized here later.
   tempGraphPane.Rect = New RectangleF(0, 0, graphControl.Width, graphControl.Height)

   'Set the title 
   tempGraphPane.Title.Text = graphTitle
   tempGraphPane.Title.FontSpec.Size = 20

   'Hide the legend 
   tempGraphPane.Legend.IsVisible = False

   'Assign the fill to the GraphPane background 
   tempGraphPane.Fill = fill

   'Configure the x-axis 
   tempGraphPane.XAxis.Title.Text = xAxisTitle
   ' Pads the x range 10% below and 25% above. For example, 1 to 100 shows 0.9 to 125.
   tempGraphPane.XAxis.Scale.Min = xAxisMin * 0.9
   tempGraphPane.XAxis.Scale.Max = xAxisMax * 1.25
   tempGraphPane.XAxis.Title.FontSpec.Size = 16
   tempGraphPane.XAxis.Scale.Format = valueFormat
   tempGraphPane.XAxis.MajorGrid.IsVisible = True
   tempGraphPane.XAxis.MinorGrid.IsVisible = True
   ' A dash as long as the whole control draws each grid line as one unbroken stroke.
   tempGraphPane.XAxis.MinorGrid.DashOn = graphControl.Height
   tempGraphPane.XAxis.MajorGrid.DashOn = graphControl.Height
   tempGraphPane.XAxis.Type = AxisType.Log


   'Configure the y-axis 
   tempGraphPane.YAxis.Title.Text = yAxisTitle
   tempGraphPane.YAxis.Title.FontSpec.Size = 16
   tempGraphPane.YAxis.Scale.Format = valueFormat
   tempGraphPane.YAxis.MajorGrid.IsVisible = True
   tempGraphPane.YAxis.MinorGrid.IsVisible = True
   tempGraphPane.YAxis.MajorGrid.DashOn = graphControl.Width
   tempGraphPane.YAxis.MinorGrid.DashOn = graphControl.Width
   tempGraphPane.YAxis.Type = AxisType.Log

   'Set up the curve and the individual points 
   Dim curveList(0) As LineItem
   ' The curve starts with no points. DrawCurve replaces CurveList(0).Points, so this curve must
   ' stay first.
   curveList(0) = tempGraphPane.AddCurve(ml_string(4286, "Time Curve"), Nothing, Color.Blue, SymbolType.Default)
   curveList(0).Line.Width = 3
   curveList(0).Line.Style = System.Drawing.Drawing2D.DashStyle.Solid

   'Render the new graph pane 
   Dim gr As Graphics = view.CreateGraphics
   ' AxisChange needs a Graphics to lay out the scales; this one was created here, so it is
   ' disposed here.
   tempGraphPane.AxisChange(gr)
   gr.Dispose()

   'Display the new graph at the ZedGraph control 
   graphControl.GraphPane = tempGraphPane
   graphControl.Refresh()
  Catch ex As Exception
   Logger.GetLogger("Basler.IXSATRO.ScreenLibrary.GraphHandler").Error(ex)
  End Try
 End Sub

 Public Shared Sub AddCurve(ByVal graphControl As BaslerZedGraphControl, ByVal pointPairList As PointPairList, ByVal lineColor As Color)
  ' Sorting makes the first and last points the x extremes. The list must hold at least one
  ' point.
  pointPairList.Sort(SortType.XValues)

  Dim minX As Double = pointPairList(0).X * 0.9
  Dim maxX As Double = pointPairList(pointPairList.Count - 1).X * 1.1

  ' Widens the x range to cover every curve already on the pane, each padded 10% either side;
  ' an empty curve, such as the first one CreateGraph adds, is passed over.
  For Each curveItem As CurveItem In graphControl.GraphPane.CurveList
   If curveItem.Points.Count = 0 Then Continue For
   minX = Math.Min(curveItem.Points(0).X * 0.9, minX)
   maxX = Math.Max(curveItem.Points(curveItem.Points.Count - 1).X * 1.1, maxX)
  Next

  With graphControl.GraphPane
   .XAxis.Scale.Min = minX
   .XAxis.Scale.Max = maxX
   .YAxis.Scale.MinAuto = True
   .YAxis.Scale.MaxAuto = True

   ' The label is empty because CreateGraph hides the legend.
   .AddCurve("", pointPairList, lineColor, SymbolType.Default)
   .AxisChange()
  End With

  graphControl.Refresh()

 End Sub

 ''' <summary>
 ''' Needs CreateGraph to have run, since it fills the first curve. The x range comes from these
 ''' points only.
 ''' </summary>
 Public Shared Sub DrawCurve(ByVal graphControl As BaslerZedGraphControl, ByVal generateGraphPoints As GenerateGraphPointsDelgate)
  Dim pointPairList As PointPairList = generateGraphPoints()
  pointPairList.Sort(SortType.XValues)

  With graphControl.GraphPane
   .XAxis.Scale.Min = pointPairList(0).X * 0.9
   .XAxis.Scale.Max = pointPairList(pointPairList.Count - 1).X * 1.1
   .YAxis.Scale.MinAuto = True
   .YAxis.Scale.MaxAuto = True

   .CurveList(0).Points = pointPairList
   .AxisChange()
  End With

  graphControl.Refresh()
 End Sub

 Public Shared Sub UpdateGraphTitle(ByVal graphControl As BaslerZedGraphControl, ByVal newTitle As String)
  graphControl.GraphPane.Title.Text = newTitle
  graphControl.Refresh()
 End Sub
End Class
