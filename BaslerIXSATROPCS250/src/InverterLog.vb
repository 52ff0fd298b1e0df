' Hosts the inverter log view, passing chart-type, daily/weekly mode, scroll, tab and refresh
' actions to an InverterLogController and reading file locations from the IPCS_250 application
' object. Both references are set in Initialize, so it must run before any control event fires.
' Import unpacks a chosen .bed archive into the log directory and refreshes, while export packs
' the config, data and debug files into one archive. Hovering over the chart runs two timers in
' turn: the first waits for the mouse to rest, the second shows a tooltip with the point's date
' and value.
Imports Basler.IXSATRO.MainLibrary
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Localization
Imports DevExpress.Utils

''' <summary>Inverter Log View</summary>
Public Class InverterLog

#Region "Members"
  ''' <summary>
  ''' Shows the hover hint; it is hidden on mouse leave and before each new hit test.
  ''' </summary>
  Private _toolTipController As DevExpress.Utils.ToolTipController = New DevExpress.Utils.ToolTipController()
  ''' <summary>
  ''' Last mouse position seen over the chart, so move events that report the same spot don't
  ''' restart the hover delay.
  ''' </summary>
  Private _lastPoint As New Point()
  Private _controller As InverterLogController
  Private _pcs_250 As IPCS_250
#End Region

#Region "Initialization"

  ''' <summary>Constructor</summary>
  Public Sub New()
    MyBase.New()
    'This call is required by the designer.
    InitializeComponent()
    AddHandler uiChart.CustomDrawSeriesPoint, AddressOf uiChart_CustomDrawSeriesPoint
    AddHandler uiChart.CustomDrawSeries, AddressOf uiChart_CustomDrawSeries
  End Sub

  ''' <summary>Initialize method, called when the component is instanced by the framework</summary>
  Public Overrides Sub Initialize(ByVal controller As MainLibrary.BaseController)
    MyBase.Initialize(controller)
    ' DirectCast throws if the controller or its App is not of the PCS_250 type, rather than
    ' leaving the fields Nothing.
    _controller = DirectCast(controller, Basler.IXSATRO.PCS_250.InverterLogController)
    _pcs_250 = DirectCast(controller.App, Basler.IXSATRO.PCS_250.IPCS_250)
  End Sub

#End Region

#Region "Chart Controls"

  Private Sub uiGraphType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiLine.CheckedChanged, uiBar.CheckedChanged, uiStepLine.CheckedChanged, uiArea.CheckedChanged
    _controller.SetChartType()
  End Sub

  Private Sub uiGraphMode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiDaily.CheckedChanged, uiWeekly.CheckedChanged
    Dim rdo As CustomControls.BaslerRadioControl = CType(sender, CustomControls.BaslerRadioControl)
    ' Switching mode raises CheckedChanged on both radios, so testing Checked scrolls once, for
    ' the newly selected one, and only after the chart is set up.
    If _controller.ChartInitialized AndAlso rdo.Checked Then
      _controller.ScrollFarRight()
    End If
  End Sub

  Private Sub uiScrollLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiScrollLeft.Click
    _controller.ScrollLeft()
  End Sub

  Private Sub uiScrollRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiScrollRight.Click
    _controller.ScrollRight()
  End Sub

  Private Sub uiScrollFarLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiScrollFarLeft.Click
    _controller.ScrollFarLeft()
  End Sub

  Private Sub uiScrollFarRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiScrollFarRight.Click
    _controller.ScrollFarRight()
  End Sub

  Private Sub uiTabControl_SelectedPageChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiTabControl.SelectedPageChanged
    _controller.TabChanged()
  End Sub

  Private Sub uiRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiRefresh.Click
    _controller.Download()
  End Sub

  Private Sub uiImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiImport.Click
    Dim dlg As New OpenFileDialog
    dlg.Filter = "BED files (*.bed)|*.bed"
    If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
      ' The archive contents land in the log directory first, so Refresh then sees the imported
      ' logs.
      Utilities.ZipTools.ExtractZipFile(dlg.FileName, _pcs_250.LogDirectory)
      _controller.Refresh()
    End If
  End Sub

  Private Sub uiExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiExport.Click
    Dim dlg As New SaveFileDialog
    dlg.Filter = "BED files (*.bed)|*.bed"
    If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
      Dim file As New IO.FileInfo(dlg.FileName)
      ' Case is ignored, so "a.BED" is kept as it is, while "a.txt" becomes "a.txt.bed".
      If file.Extension.ToLower <> ".bed" Then
        dlg.FileName = String.Format("{0}.bed", dlg.FileName)
      End If
      Utilities.ZipTools.CreateZipFile(dlg.FileName, New String() {_pcs_250.ConfigFile, _pcs_250.DatFile, _pcs_250.DebugFile})
    End If
  End Sub

  ''' <summary>
  ''' Wired to double-click only, despite the handler's name; the controller gets the point in chart
  ''' coordinates.
  ''' </summary>
  Private Sub uiChart_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles uiChart.MouseDoubleClick
    _controller.ChartMouseClick(e.Location)
  End Sub

  Private Sub uiChart_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles uiChart.MouseMove
    If e.X <> _lastPoint.X Or e.Y <> _lastPoint.Y Then
      _lastPoint = e.Location
      ' Turning the timer off and on again restarts its countdown, so the tick comes only after
      ' the mouse has stayed still for a full interval.
      uiHoverTimer.Enabled = False
      uiHoverTimer.Enabled = True
    End If
  End Sub

  Private Sub uiChart_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiChart.MouseLeave
    _toolTipController.HideHint()
  End Sub

  Private Sub uiHoverTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiHoverTimer.Tick
    uiHoverTimer.Enabled = False
    _toolTipController.HideHint()
    ' The hit test uses the current cursor position, and only a series point under it starts the
    ' second, display delay.
    If uiChart.CalcHitInfo(uiChart.PointToClient(Windows.Forms.Control.MousePosition)).SeriesPoint IsNot Nothing Then
      uiDisplayTimer.Enabled = False
      uiDisplayTimer.Enabled = True
    End If
  End Sub

  Private Sub uiDisplayTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiDisplayTimer.Tick
    uiDisplayTimer.Enabled = False
    ' The hit is tested again because the cursor may have left the point during the display delay.
    Dim chi As ChartHitInfo = uiChart.CalcHitInfo(uiChart.PointToClient(Windows.Forms.Control.MousePosition))
    If chi.SeriesPoint IsNot Nothing Then
      Dim pointinfo As String
      ' Daily mode shows the argument's date and time, while weekly mode shows only the short
      ' date.
      If uiDaily.Checked Then
        pointinfo = CDate(chi.SeriesPoint.Argument).ToString
      Else
        pointinfo = CDate(chi.SeriesPoint.Argument).ToShortDateString
      End If
      ' With the "#,0" format a value of zero shows as 0 after the dash.
      _toolTipController.ShowHint(String.Format("{0} - {1}", pointinfo, chi.SeriesPoint.Values(0).ToString("#,0")), Windows.Forms.Control.MousePosition)
    Else
      _toolTipController.HideHint()
    End If
  End Sub

#End Region

End Class
