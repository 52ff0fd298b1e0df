' Drives a two-pane Bode display, magnitude and phase against frequency, on a BodePlotView. Init
' must be called first so that the view's events reach the handlers here. Loading styles both
' panes and plots them. Each later RefreshData tick redraws only when PhaseData and MagnitudeData
' have the same length and that length has changed. Magnitude is converted to decibels only when
' drawn, so the lists keep the raw values that the clipboard export writes.
Imports Basler.IXSATRO.ScreenLibrary.RTMGraphPoints
Imports Basler.Utilities

 
Friend Class BodePlotController

 

#Region " page level variables "

  ''' <summary>
  ''' The field is WithEvents so that the Handles clauses below bind to this view; assigning it
  ''' hooks every handler, and setting it to Nothing unhooks them all.
  ''' </summary>
  Private WithEvents _view As BodePlotView
  '
  '---the data that will be displayed. (N/A to send to the RFB ... not written to the device)
  Friend PhaseData As List(Of ZGphPoint)    'real data that is accumualted
  Friend MagnitudeData As List(Of ZGphPoint) '  same as above
  Friend Delegate Function GetDataDelegate() As List(Of ZGphPoint)

  ''' <summary>
  ''' Starts at 0, so empty lists never cause a redraw from a refresh tick, and the first matched
  ''' point pair does.
  ''' </summary>
  Private _lastPtCount As Integer = 0 'used to detect when to refresh the data
#End Region

#Region " constructors etc "

  Public Event BodePlotClosed()

  Public ReadOnly Property View As BodePlotView
    Get
      Return _view
    End Get
  End Property

#End Region

#Region " styling "

  ''' <summary>
  ''' Passed to FormatGraph as the pane styling callback; the log X axis spreads test frequencies
  ''' evenly by decade.
  ''' </summary>
  Private Function StyleMagnitudeGraph(ByVal gph As ZedGraph.GraphPane) As ZedGraph.GraphPane
    gph.Title.IsVisible = False
    gph.XAxis.Title.Text = MLString.ml_string(4718, "Test Frequency (Hz)")
    gph.YAxis.Title.Text = MLString.ml_string(4719, "Magnitude (dB)")
    gph.YAxis.MajorGrid.IsVisible = True
    gph.YAxis.MinorGrid.IsVisible = True
    gph.YAxis.Scale.MajorStepAuto = True
    gph.XAxis.MajorGrid.IsVisible = True
    gph.XAxis.MinorGrid.IsVisible = True
    gph.XAxis.Scale.MajorStepAuto = True
    gph.XAxis.Type = ZedGraph.AxisType.Log

    ZGphUtils.SetGraphFontSize(gph, 10)

    Return gph
  End Function

  ''' <summary>
  ''' Matches the magnitude styling except for the Y title, and it leaves the X major step as it is.
  ''' </summary>
  Private Function StylePhaseGraph(ByVal gph As ZedGraph.GraphPane) As ZedGraph.GraphPane
    Dim v As BodePlotView = _view

    gph.Title.IsVisible = False
    gph.XAxis.Title.Text = MLString.ml_string(4718, "Test Frequency (Hz)")
    gph.YAxis.Title.Text = MLString.ml_string(4412, "Phase (Degrees)")
    gph.YAxis.MajorGrid.IsVisible = True
    gph.YAxis.MinorGrid.IsVisible = True
    gph.YAxis.Scale.MajorStepAuto = True
    gph.XAxis.MajorGrid.IsVisible = True
    gph.XAxis.MinorGrid.IsVisible = True
    gph.XAxis.Type = ZedGraph.AxisType.Log
    ZGphUtils.SetGraphFontSize(gph, 10)


    Return gph
  End Function

#End Region

#Region " load, close, unload,... "

  Sub Init(ByVal view As BodePlotView)
    _view = view
  End Sub

  ''' <summary>
  ''' If both lists hold 5 points and the last count was 4, the graphs redraw and the count becomes
  ''' 5. If phase holds 6 and magnitude 5 mid-update, nothing changes until the pair matches again.
  ''' </summary>
  Public Sub RefreshData() Handles _view.RefreshData
    If PhaseData.Count = MagnitudeData.Count Then
      If PhaseData.Count <> _lastPtCount Then
        PlotData(False)
      End If
      _lastPtCount = PhaseData.Count
    End If
  End Sub

  Public Sub PlotData(Optional ByVal autoscaleYAxis As Boolean = False)
    ' Any failure below is logged; the graphs may be left cleared or only partly drawn.
    Try
      ZGphUtils.ClearAll(_view.uiMagnitudeGraph)
      ZGphUtils.ClearAll(_view.uiPhaseGraph)
      Dim logMagData As New List(Of ZGphPoint)

      For Each val As ZGphPoint In MagnitudeData
        ' 20·log10 turns an amplitude ratio into dB, so Y = 10 gives 20 dB and Y = 0.5 gives about
        ' -6.02 dB.
        Dim newPt As New ZGphPoint(val.X, 20 * Math.Log10(val.Y))
        logMagData.Add(newPt)
      Next

      'Don't use range when using log axis
      ZGphUtils.SetAutoYMinMax(_view.uiMagnitudeGraph, True)
      ZGphUtils.SetAutoXMinMax(_view.uiMagnitudeGraph, False)
      ' Both panes get a fixed 0.1–10 Hz X range, so points outside it are not visible; Y stays
      ' autoscaled.
      ZGphUtils.SetXMinMax(_view.uiMagnitudeGraph, 0.1, 10)

      ZGphUtils.SetAutoYMinMax(_view.uiPhaseGraph, True)
      ZGphUtils.SetAutoXMinMax(_view.uiPhaseGraph, False)
      ZGphUtils.SetXMinMax(_view.uiPhaseGraph, 0.1, 10)

      ZGphUtils.Line.AddPoints(_view.uiMagnitudeGraph, logMagData, "curve", 0)
      ZGphUtils.Line.AddPoints(_view.uiPhaseGraph, PhaseData, "curve", 0)

      ZGphUtils.Line.ShowSymbols(_view.uiMagnitudeGraph, True)
      ZGphUtils.Line.ShowSymbols(_view.uiPhaseGraph, True)

      ZGphUtils.Refresh(_view.uiMagnitudeGraph)
      ZGphUtils.Refresh(_view.uiPhaseGraph)

      ZGphUtils.OffsetYZeroAxis(_view.uiMagnitudeGraph, 0.001F)
      ZGphUtils.OffsetYZeroAxis(_view.uiPhaseGraph, 0.001F)

    Catch ex As Exception
      'chart setup prob (logged, not shown: this runs on every 250 ms refresh tick)
      Basler.TracerX.Logger.GetLogger("Basler.IXSATRO.ScreenLibrary.BodePlotController").Error(ex)
    End Try
  End Sub
#End Region

#Region " user wants to close the form "

  Private Sub FormLoaded() Handles _view.FormLoaded
    ' A single white-to-Gainsboro gradient at 45 degrees is shared by both panes.
    Dim fBkgd As New ZedGraph.Fill(Color.White, Color.Gainsboro, 45.0F)

    ZGphUtils.FormatGraph(_view.uiMagnitudeGraph, fBkgd, AddressOf StyleMagnitudeGraph, True)
    ZGphUtils.FormatGraph(_view.uiPhaseGraph, fBkgd, AddressOf StylePhaseGraph, True)

    ZGphUtils.Line.ShowSymbols(_view.uiMagnitudeGraph, True)
    ZGphUtils.Line.ShowSymbols(_view.uiPhaseGraph, True)

    ' Plots whatever data already exists, so the form does not open with empty graphs.
    PlotData(autoscaleYAxis:=False)

    _view.uiMagnitudeGraph.IsShowContextMenu = True
    _view.uiPhaseGraph.IsShowContextMenu = True
  End Sub

  Private Sub FormClosed() Handles _view.FormClosed
    ' Clearing the WithEvents field detaches every view handler before the owner is told, so no
    ' refresh tick reaches this controller after close.
    _view = Nothing
    RaiseEvent BodePlotClosed()
  End Sub

#End Region

#Region " printing, export... "
  Private Sub PrintGraphs() Handles _view.Print
    Dim gphs As New List(Of ZedGraph.ZedGraphControl)

    gphs.Add(_view.uiMagnitudeGraph)
    gphs.Add(_view.uiPhaseGraph)

    ZGphUtilsRptIO.GenerateReport(MLString.ml_string(4721, "Analysis (Real-Time Monitor) Bode Plot Printout"), _
          gphs, True)
  End Sub

  Private Sub SaveFile() Handles _view.SaveFile
    ZGphUtilsRptIO.Export(New List(Of ZedGraph.ZedGraphControl) From {_view.uiMagnitudeGraph, _view.uiPhaseGraph}, _
                          "")
  End Sub

  Private Sub OpenFile() Handles _view.OpenFile
    ZGphUtilsRptIO.Import(New List(Of ZedGraph.ZedGraphControl) From {_view.uiMagnitudeGraph, _view.uiPhaseGraph}, _
                        "")
  End Sub

  Private Sub ExportAll() Handles _view.ExportAll
    ' Sorting happens in place, so the stored lists, and any later redraw, keep the new order.
    ZGphUtils.Sort(PhaseData)
    ZGphUtils.Sort(MagnitudeData)

    ' Format slots 3 and 4 are tab and CRLF, giving the header row Freq, Mag, Phase separated by
    ' tabs.
    Dim s As String = String.Format("{0}{3}{1}{3}{2}{4}", "Freq", "Mag", "Phase", vbTab, vbCrLf)

    ' Rows are paired by index, with the frequency taken from the magnitude list; the row count is
    ' the shorter list's length, and magnitude is exported raw rather than in dB.
    For i As Integer = 0 To Math.Min(PhaseData.Count, MagnitudeData.Count) - 1
      s &= String.Format("{0}{3}{1}{3}{2}{4}", _
                         MagnitudeData(i).X, MagnitudeData(i).Y, PhaseData(i).Y, vbTab, vbCrLf)
    Next

    ' Give to clipboard
    Clipboard.SetText(s)
    MsgBox("Results copied to the clipboard")
  End Sub

#End Region


End Class
