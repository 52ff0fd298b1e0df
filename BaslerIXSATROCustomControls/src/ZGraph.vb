' Wraps a ZedGraph chart in a user control that adds two vertical cursor lines moved by trackbars,
' an X zoom editor, a status bar of cursor coordinates and its own right-click menu. Trackbar
' scrolls go through MoveCursor, which turns the trackbar position into an X inside the visible
' range, moves that cursor's curve and fills the coordinate captions. Graph scrolls, zooms and
' resizes go the other way through SyncCursors, which turns each cursor's X back into a trackbar
' position. Resizes are held back by uiGphTimer so that alignment runs once after the layout
' settles. The fields _isRTMode, _showCursors and _suspendEventProcessing are shared by the menu,
' cursor and zoom code. Init runs on Load and attaches the zoom editor handler, and Unload
' detaches it and removes the added menu items.
Imports System.Windows.Forms
Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities

Public Class ZGraph

#Region "Constructor"
  Sub New()
    ' This call is required by the designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call.
  End Sub
#End Region

#Region "Events"
  Public Event MenuBackgroundColorChanged()
  Public Event XZoomChanged()
  Public Event ShowCursorStateChanged()
  Public Event ParameterBarChanged(ByVal show As Boolean)
  Public Event ParameterYAxisChanged(ByVal ymin As Double, ByVal ymax As Double)

#End Region

#Region "Fields and Properites"
  ''' <summary>
  ''' The setter only stores the flag. The chart's IsShowPointValues is changed by the context menu
  ''' toggle, which also reads this field for its check mark.
  ''' </summary>
  Public Property ShowPointValues() As Boolean
    Get
      Return _ShowPointValues
    End Get
    Set(ByVal value As Boolean)
      _ShowPointValues = value
    End Set
  End Property
  Private _ShowPointValues As Boolean
  ''' <summary>
  ''' The setter only stores the type. It is applied to the curves when one of the line type menu
  ''' items runs SetLineType, and the menu uses it to choose which item is checked.
  ''' </summary>
  Public Property LineType() As ZGphUtils.Line.LineType
    Get
      Return _LineType
    End Get
    Set(ByVal value As ZGphUtils.Line.LineType)
      _LineType = value
    End Set
  End Property
  Private _LineType As ZGphUtils.Line.LineType = ZGphUtils.Line.LineType.Normal
  ''' <summary>
  ''' Unlike ShowPointValues, the setter applies the change to every listed curve at once.
  ''' </summary>
  Public Property DisplayDataPoints() As Boolean
    Get
      Return _displayDataPoints
    End Get
    Set(ByVal value As Boolean)
      _displayDataPoints = value
      DisplayDataPointsOnGraph(_displayDataPoints)
    End Set
  End Property

  Public Property ShowGridLines() As Boolean
    Get
      Return _showGridLines
    End Get
    Set(ByVal value As Boolean)
      _showGridLines = value
      ShowGridLinesOnGraph(_showGridLines)
    End Set
  End Property

  ''' <summary>
  ''' Setting this removes the cursor curves or creates them again at the left edge of the scroll
  ''' range. It also shows or hides the trackbar panel and the status bar.
  ''' </summary>
  Public Property ShowCursors() As Boolean
    Get
      Return _showCursors
    End Get
    Set(ByVal value As Boolean)
      _showCursors = value
      ShowCursorsOnControl(_showCursors)
    End Set
  End Property

  ''' <summary>
  ''' Recolours the cursor line if it already exists. RefreshCursor returns early when cursor 1 is
  ''' missing, so in that case cursor 2 is not recoloured either.
  ''' </summary>
  Public Property Cursor1Color() As System.Drawing.Color
    Get
      Return _cursor1Color
    End Get
    Set(ByVal value As System.Drawing.Color)
      _cursor1Color = value
      RefreshCursor()
    End Set
  End Property

  Public Property Cursor2Color() As System.Drawing.Color
    Get
      Return _cursor2Color
    End Get
    Set(ByVal value As System.Drawing.Color)
      _cursor2Color = value
      RefreshCursor()
    End Set
  End Property

#End Region

#Region "Private Members Fields and Properties"
  ''' <summary>
  ''' Never set in the code shown, so it stays False and MoveCursor does not snap to data points.
  ''' </summary>
  Private SnapToDataPoint As Boolean
  ''' <summary>
  ''' False by default, so the "Set Y Scale" item is left out of the menu unless a caller enables
  ''' it.
  ''' </summary>
  Public MenuSetYScaleEnabled As Boolean 'Used to disallow Y Axis scaling for some curves
  Public MenuSetXScaleEnabled As Boolean = True
  ' Enables graph background color changes
  Private MenuAllowGraphFomatting As Boolean = True

  ''' <summary>
  ''' Name of the data curve whose Y values are read under a cursor when the coordinates and deltas
  ''' are shown.
  ''' </summary>
  Const ActiveCurveName As String = "curve"
  ' Default format specifier when exporting data to a text file.
  ' Set to "" to disable formatting, which uses .ToString()
  Public ExportXfmt As String = String.Empty
  Private ExportYfmt As String = String.Empty

  ''' <summary>
  ''' Width of the X range at 100% zoom. For example, with 1000 a zoom of 25% shows X from 0 to 250.
  ''' Changed through SetZoomXMax.
  ''' </summary>
  Private ZoomXMax As Integer = 1000
  ''' <summary>
  ''' X range width shown when the zoom is below 1%, which includes the reset value of 0.
  ''' </summary>
  Public DefaultWindowSize As Single = 100
  ' Coordinate decimal format
  Public YCOORDFORMAT As String = "{0:0.000}"
  Public XCOORDFORMAT As String = "{0:0.000}"
  ' Delta coordinates decimal format
  Public DELTACOORDFORMAT As String = "{0:0.0000}"

  ' Suggested trackbar screen DPI constants
  ' These values have been tested using standard medium font of 96 DPI
  Private Const _TBSTARTPAD As Integer = 10
  ''' <summary>
  ''' Both trackbars run from 0 to this value. A cursor's position in the visible X range is this
  ''' value times its ratio, so ratio 0.25 gives 2500.
  ''' </summary>
  Private Const _TBENDPAD As Integer = 15
  ' TrackBar maximum value
  Private Const _CURSORSIZE As Integer = 10000
  ''' <summary>
  ''' These names are used both as curve names in the chart and as keys that select the trackbar in
  ''' GetCursorTrackBar.
  ''' </summary>
  Private Const _CURSOR1NAME As String = "C1"
  Private Const _CURSOR2NAME As String = "C2"
  Private Const _CURVENAME As String = "curve"

  ''' <summary>
  ''' Set while MoveCursor writes a trackbar value itself. Any MoveCursor call made in that window
  ''' exits at once.
  ''' </summary>
  Private _suspendEventProcessing As Boolean
  Private _initialized As Boolean = False

  ' Context menu sub items
  Private _menuStrip As ContextMenuStrip = Nothing

  ''' <summary>
  ''' Selects which cursor's coordinates the status bar shows next. It switches between 1 and 2 on
  ''' each click of uiChangeCursorDisplay.
  ''' </summary>
  Private _cursorDisplayNum As Integer = 1

#End Region

#Region "Public Members"
  Private Sub RTMGraph_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
    Init()
  End Sub

  ''' <summary>
  ''' Order matters here. The trackbar ranges must be set before any cursor sync writes a value, and
  ''' controls stay disabled until a graph is drawn. The resize call starts the timer so the
  ''' trackbars line up with the chart once the layout is done. With tickFrequency -1 the tick
  ''' spacing is (10000 - 0) / 100 = 100.
  ''' </summary>
  Private Sub Init()
    InitTrackBar(uiCursor2, 0, _CURSORSIZE, 5, 10, -1)
    InitTrackBar(uiCursor1, 0, _CURSORSIZE, 5, 10, -1)
    EnableZoomAndCursors(False)
    InitGraph()
    uiGph_Resize(Nothing, Nothing)
    AddHandler uiXZoom.Edit.EditValueChanging, AddressOf uixZoomRepository_EditValueChanging
    _initialized = True
  End Sub

  ''' <summary>
  ''' Takes effect the next time UpdateZoom runs. It does not rescale the current view.
  ''' </summary>
  Public Sub SetZoomXMax(ByVal val As Integer)
    ZoomXMax = val
  End Sub

  ''' <summary>
  ''' Starts the resize timer so the trackbars and cursor lines are realigned after the refresh.
  ''' </summary>
  Public Sub RefreshGraph()
    ' zoom jiggle
    ZGphUtils.Refresh(uiGph)
    uiGph_Resize(Nothing, Nothing)
  End Sub

  ''' <summary>
  ''' Removes each listed curve one by one, then disables the zoom and trackbars. The zoom is reset
  ''' to 0, which shows the DefaultWindowSize window.
  ''' </summary>
  Public Sub ClearGraph()
    For Each name As String In ZGphUtils.GetCurveNames(uiGph, True)
      ZGphUtils.RemoveCurve(uiGph, name)
    Next

    EnableZoomAndCursors(False)
    InitZoom()
    UpdateZoom()
  End Sub

  ''' <summary>
  ''' Any fill other than pure white counts as dark. This matches the toggle handler, which switches
  ''' to dark only when the fill is white.
  ''' </summary>
  Public Function IsBackgroundDark() As Boolean
    Return (Not uiGph.GraphPane.Fill.Color = Color.White)
  End Function

  ''' <summary>
  ''' Returns True when no curve is listed.
  ''' </summary>
  Public Function IsGraphEmpty() As Boolean
    Return ZGphUtils.GetCurveList(uiGph, True).Count = 0
  End Function

  ''' <summary>
  ''' Copies the titles and both axis ranges from the info object straight onto the pane. No refresh
  ''' is done here.
  ''' </summary>
  Private Sub UpdateZGraphInfo(ByVal zgphinfo As ZGraphInfo)
    With zgphinfo
      uiGph.GraphPane.Title.Text = .Title
      uiGph.GraphPane.XAxis.Title.Text = .XAxisLabel
      uiGph.GraphPane.YAxis.Title.Text = .YAxisLabel

      uiGph.GraphPane.XAxis.Scale.Min = .Xmin
      uiGph.GraphPane.XAxis.Scale.Max = .XMax
      uiGph.GraphPane.YAxis.Scale.Min = .Ymin
      uiGph.GraphPane.YAxis.Scale.Max = .YMax
    End With
  End Sub

  ''' <summary>
  ''' Unlike ClearGraph, this re-creates the cursors when ShowCursors is set and leaves the enabled
  ''' state of the zoom and trackbars alone.
  ''' </summary>
  Public Sub ResetGraph()
    ZGphUtils.ClearAll(uiGph)
    ShowCursorsOnControl(ShowCursors)
    InitZoom()
    UpdateZoom()
  End Sub

  ''' <summary>
  ''' Turning the mode on clears the chart, removes the cursors and resets the zoom. Turning it off
  ''' only restores the cursors. Meanwhile _isRTMode stops InitCursors from creating cursors and
  ''' disables the cursor submenu.
  ''' </summary>
  Public Sub RealTimeMode(ByVal modeOn As Boolean)
    _isRTMode = modeOn

    If (modeOn = True) Then
      ZGphUtils.ClearAll(uiGph)
      ShowCursorsOnControl(False)
      InitZoom()
      UpdateZoom()
    Else
      ShowCursorsOnControl(ShowCursors)
    End If

    EnableZoomAndCursors(Not modeOn)
  End Sub

  ''' <summary>
  ''' Syncs the trackbars first, then stretches both cursor lines over the current Y range.
  ''' </summary>
  Public Sub RefreshCursors()
    SyncCursors()
    ResizeCursor1()
    ResizeCursor2()
  End Sub

  Private Sub ResizeCursor1()
    ResizeCursor(_CURSOR1NAME)
  End Sub

  Private Sub ResizeCursor2()
    ResizeCursor(_CURSOR2NAME)
  End Sub

  ''' <summary>
  ''' A cursor curve has two points, created in InitCursors. Point 0 is the bottom and point 1 is
  ''' the top, so setting their Y to the axis limits keeps the line full height after a Y scale
  ''' change. Missing cursors are skipped.
  ''' </summary>
  Private Sub ResizeCursor(ByVal name As String)
    Dim minY As Single
    Dim maxY As Single
    Dim Cursor As ZedGraph.CurveItem

    Cursor = ZGphUtils.FindCurve(uiGph, name)
    If (Cursor IsNot Nothing) Then
      ' Resize cursor vertical line to eh min/max scale
      minY = CType(uiGph.GraphPane.YAxis.Scale.Min, Single)
      maxY = CType(uiGph.GraphPane.YAxis.Scale.Max, Single)

      Cursor.Points(0).Y = minY
      Cursor.Points(1).Y = maxY

      ZGphUtils.Refresh(uiGph)
    End If
  End Sub

  Public Sub SyncCursors()
    SyncCursorTrackBar(_CURSOR1NAME)
    SyncCursorTrackBar(_CURSOR2NAME)
  End Sub
#End Region

#Region "Private Methods"
  Private Sub AutoSizeYAxis()
    Call ZGphUtils.AutoSizeYAxis(uiGph, 0, False)
  End Sub

  ''' <summary>
  ''' Call this before the control is discarded. It undoes the handler added in Init and the menu
  ''' additions tracked in _menuStrip.
  ''' </summary>
  Public Sub Unload()
    RemoveHandler uiXZoom.Edit.EditValueChanging, AddressOf uixZoomRepository_EditValueChanging
    ZGphUtils.Menu.RemoveContextMenu(_menuStrip)
  End Sub

  Private Sub ShowDataPoints(ByVal show As Boolean)
    ZGphUtils.Line.ShowSymbols(uiGph, show)
  End Sub

  ''' <summary>
  ''' Enables or disables the zoom editor and both cursor trackbars together. InitCursors turns the
  ''' trackbars back on when it creates the cursors.
  ''' </summary>
  Public Sub EnableZoomAndCursors(ByVal enable As Boolean)
    uiXZoom.Enabled = enable
    uiCursor2.Enabled = enable
    uiCursor1.Enabled = enable
  End Sub

  ''' <summary>
  ''' Sets the default curve's colour for contrast with the black pane, then raises
  ''' MenuBackgroundColorChanged so the host can follow.
  ''' </summary>
  Private Sub SetBackgroundColorDark()
    ZGphUtils.FormatGraph(uiGph, Color.Black)
    ZGphUtils.Line.SetColor(uiGph, ZGphUtils.Line.GetDefaultCurveName, Color.GreenYellow)
    FillRefresh()
    RaiseEvent MenuBackgroundColorChanged()
  End Sub

  Private Sub SetBackgroundColorLight()
    ZGphUtils.FormatGraph(uiGph, Color.White)
    ZGphUtils.Line.SetColor(uiGph, ZGphUtils.Line.GetDefaultCurveName, Color.Black)
    ZGphUtils.Refresh(uiGph)
    FillRefresh()
    RaiseEvent MenuBackgroundColorChanged()
  End Sub

  ''' <summary>
  ''' Growing and shrinking the control by one pixel forces a relayout and a full repaint of the new
  ''' fill. Exceptions from the resize are swallowed.
  ''' </summary>
  Private Sub FillRefresh()
    Try
      Me.Height += 1
      ZGphUtils.Refresh(uiGph)
      Me.Height -= 1
      ZGphUtils.Refresh(uiGph)
    Catch exp As Exception
      ' ignore
    End Try
  End Sub

  ''' <summary>
  ''' Allows panning and zooming only along X. The Y range changes only through the Set Y Scale menu
  ''' item or UpdateZGraphInfo.
  ''' </summary>
  Private Sub InitGraph()
    With uiGph
      .IsShowHScrollBar = True
      .IsAutoScrollRange = True
      .IsEnableHPan = True 'scroll and zoom
      .IsEnableHZoom = True
      .IsEnableVPan = False ' no scroll vertically
      .IsEnableVZoom = False ' no zoom vertically
    End With
  End Sub

  ''' <summary>
  ''' Makes the trackbar panel as wide as the chart's plot rectangle. Each trackbar then fills the
  ''' panel from its own Left, minus the panel's left and right margins. For example, width 600,
  ''' Left 10 and margins 3 give 600 - 10 - 3 - 3 = 584. AutoSize is turned off so the explicit
  ''' widths hold, then turned back on.
  ''' </summary>
  Private Sub AlignCursorTrackBarWithGraph()
    Dim left As Single
    Dim width As Single
    Dim top As Single
    Dim height As Single

    With uiGph
      left = CType(.GraphPane.Chart.Rect.Left, Single)
      width = CType(.GraphPane.Chart.Rect.Width, Single)
      top = CType(.Location.Y, Single)
      height = CType(.GraphPane.Chart.Rect.Height, Single)
    End With

    uiPanelCursor.AutoSize = False
    uiPanelCursor1.AutoSize = False
    uiPanelCursor2.AutoSize = False

    uiPanelCursor.Width = CType(width, Int32)
    uiCursor1.Width = (uiPanelCursor.Width - uiCursor1.Left) - (uiPanelCursor.Margin.Right) - (uiPanelCursor.Margin.Left)
    uiCursor2.Width = (uiPanelCursor.Width - uiCursor2.Left) - (uiPanelCursor.Margin.Right) - (uiPanelCursor.Margin.Left)

    uiPanelCursor.AutoSize = True
    uiPanelCursor1.AutoSize = True
    uiPanelCursor2.AutoSize = True
  End Sub

  ''' <summary>
  ''' Only starts the timer. Repeated resizes keep restarting the wait, so alignment runs once in
  ''' the Tick handler.
  ''' </summary>
  Private Sub uiGph_Resize(ByVal sender As Object, ByVal e As EventArgs)
    uiGphTimer.Enabled = True
  End Sub

  ''' <summary>
  ''' The timer disables itself first so that each burst of resizes leads to a single realignment.
  ''' </summary>
  Private Sub uiGphTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles uiGphTimer.Tick
    uiGphTimer.Enabled = False
    AlignCursorTrackBarWithGraph()
    RefreshCursors()
  End Sub

  Private Sub uiCursor1_Scroll(ByVal sender As Object, ByVal e As EventArgs) Handles uiCursor1.Scroll
    MoveCursor(_CURSOR1NAME, uiCursor1.Value)
  End Sub

  Private Sub uiCursor2_Scroll(ByVal sender As Object, ByVal e As EventArgs) Handles uiCursor2.Scroll
    MoveCursor(_CURSOR2NAME, uiCursor2.Value)
  End Sub

  ''' <summary>
  ''' Puts both trackbars back under their cursor lines after the user scrolls the chart.
  ''' </summary>
  Private Sub uiGph_ScrollDoneEvent(ByVal sender As ZedGraph.ZedGraphControl, ByVal scrollBar As System.Windows.Forms.ScrollBar, ByVal oldState As ZedGraph.ZoomState, ByVal newState As ZedGraph.ZoomState)
    GraphScrollDone()
  End Sub

  ''' <summary>
  ''' Returns an empty string if XCOORDFORMAT is not a valid format string, because String.Format
  ''' throws in that case.
  ''' </summary>
  Private Function FormatXNum(ByVal x As Single) As String
    Dim val As Single

    val = x

    Try
      Return (String.Format(XCOORDFORMAT, val))
    Catch ex As Exception
      Return String.Empty
    End Try
  End Function
#End Region

#Region "Properites"
  Public Function GetZedGraphControl() As ZedGraph.ZedGraphControl
    Return uiGph
  End Function

#End Region
#Region "Graph Zoom"
  Private Sub ResetZoom()
    uiXZoom.EditValue = 0
    UpdateZoom()
  End Sub

  ''' <summary>
  ''' Any exception from setting the editor value or redrawing is swallowed.
  ''' </summary>
  Private Sub SetZoom(ByVal val As Integer)
    Try
      uiXZoom.EditValue = val
      UpdateZoom()
    Catch ex As Exception

    End Try
  End Sub

  Private Function GetZoom() As Integer
    Return CInt(uiXZoom.EditValue)
  End Function
#End Region

#Region "Context Menu"
    ''' <summary>
    ''' The ZedGraph control calls this each time the menu opens. Items added for the previous strip
    ''' are removed first, then the new strip is stored for Unload. Check marks come from the
    ''' current field values, so toggles made elsewhere show the next time the menu opens. The
    ''' cursor submenu is disabled in real-time mode.
    ''' </summary>
    Private Sub uiGph_ContextMenuBuilder(ByVal control As ZedGraph.ZedGraphControl, ByVal menuStrip As System.Windows.Forms.ContextMenuStrip, ByVal mousePt As System.Drawing.Point, ByVal objState As ZedGraph.ZedGraphControl.ContextMenuObjectState) Handles uiGph.ContextMenuBuilder

        ZGphUtils.Menu.RemoveContextMenu(_menuStrip)

        _menuStrip = menuStrip

        ZGphUtils.Menu.LocalizeZedGraphMenus(_menuStrip)

        'Always remove the "Set Scale to Default" menu. This causes problems
        'as when the X scale max is updated, the x zoom cursors go off track
        ZGphUtils.Menu.RemoveZedGraphMenu(menuStrip, "set_default")

        ' remove display point values menu item.
        ZGphUtils.Menu.RemoveZedGraphMenu(menuStrip, "show_val")

        ZGphUtils.Menu.AddContextMenu(menuStrip, MLString.ml_string(338, "Export Data"), AddressOf uiZGphContextMenuExportData_Click, 6)

        Dim submenu As ToolStripMenuItem = ZGphUtils.Menu.AddContextMenu(menuStrip, MLString.ml_string(339, "Cursors"), Nothing, 100)
        ZGphUtils.Menu.AddContextMenu(submenu, MLString.ml_string(340, "Show Cursors"), AddressOf uiZGphContextMenuShowCursors_Click, 101, _showCursors)
        ZGphUtils.Menu.AddContextMenuSeparator(submenu)
        ZGphUtils.Menu.AddContextMenu(submenu, MLString.ml_string(341, "Goto Cursor 1"), AddressOf uiZGphContextMenuGotoCursor1_Click, 102, False)
        ZGphUtils.Menu.AddContextMenu(submenu, MLString.ml_string(342, "Move Cursor 1 Into View"), AddressOf uiZGphContextMenuMoveCursor1IntoView_Click, 103, False)
        ZGphUtils.Menu.AddContextMenu(submenu, MLString.ml_string(343, "Goto Cursor 2"), AddressOf uiZGphContextMenuGotoCursor2_Click, 104, False)
        ZGphUtils.Menu.AddContextMenu(submenu, MLString.ml_string(344, "Move Cursor 2 Into View"), AddressOf uiZGphContextMenuMoveCursor2IntoView_Click, 105, False)
        submenu.Enabled = Not _isRTMode

        menuStrip.Items.Add(submenu)

        Dim param_bar_menu As ToolStripMenuItem = ZGphUtils.Menu.AddContextMenu(menuStrip, "Parameter Bar", Nothing, 150)
        If MenuSetXScaleEnabled Then
            ZGphUtils.Menu.AddContextMenu(param_bar_menu, MLString.ml_string(329, "Set X Scale"), AddressOf uiZGphContextMenuSetXScale_Click, 304)
        End If
        If MenuSetYScaleEnabled Then
            ZGphUtils.Menu.AddContextMenu(param_bar_menu, MLString.ml_string(330, "Set Y Scale"), AddressOf uiZGphContextMenuSetYScale_Click, 305)

        End If
        menuStrip.Items.Add(param_bar_menu)

        Dim lineMenu As ToolStripMenuItem = ZGphUtils.Menu.AddContextMenu(menuStrip, MLString.ml_string(345, "Lines"), Nothing, 200)
        ZGphUtils.Menu.AddContextMenu(lineMenu, MLString.ml_string(326, "Display Data Points"), AddressOf uiZGphContextMenuDisplayDataPoints_Click, 201, _displayDataPoints)
        ZGphUtils.Menu.AddContextMenu(lineMenu, MLString.ml_string(346, "Show Point Values"), AddressOf uiZGphContextMenuShowPointValues_Click, 202, _ShowPointValues)

        ZGphUtils.Menu.AddContextMenuSeparator(lineMenu)
        ZGphUtils.Menu.AddContextMenu(lineMenu, MLString.ml_string(347, "Interpolated"), AddressOf uiZGphContextMenuSetLineTypeInterpolated_Click, 203, _LineType = ZGphUtils.Line.LineType.Normal)
        ZGphUtils.Menu.AddContextMenu(lineMenu, MLString.ml_string(348, "Smooth"), AddressOf uiZGphContextMenuSetLineTypeSmooth_Click, 204, _LineType = ZGphUtils.Line.LineType.Smooth)
        ZGphUtils.Menu.AddContextMenu(lineMenu, MLString.ml_string(349, "Step"), AddressOf uiZGphContextMenuSetLineTypeStep_Click, 205, _LineType = ZGphUtils.Line.LineType.StepF)

        menuStrip.Items.Add(lineMenu)

        Dim formatMenu As ToolStripMenuItem = ZGphUtils.Menu.AddContextMenu(menuStrip, MLString.ml_string(350, "Format"), Nothing, 300)
        If MenuAllowGraphFomatting Then
            ZGphUtils.Menu.AddContextMenu(formatMenu, MLString.ml_string(351, "Toggle Background Color"), AddressOf uiZGphContextMenuToggleDarkBackgound_Click, 301)
        End If
        ZGphUtils.Menu.AddContextMenu(formatMenu, MLString.ml_string(327, "Show Grid Lines"), AddressOf uiZGphContextMenuShowGridLines_Click, 302, _showGridLines)
        ZGphUtils.Menu.AddContextMenu(formatMenu, MLString.ml_string(328, "X Axis Autofit"), AddressOf uiZGphContextMenuXAxisAutoFit_Click, 303)

    End Sub

    Private Sub uiZGphContextMenuSetLineTypeInterpolated_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      _LineType = ZGphUtils.Line.LineType.Normal
      SetLineType(_LineType)
    End Sub
    
    Private Sub uiZGphContextMenuSetLineTypeSmooth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      _LineType = ZGphUtils.Line.LineType.Smooth
      SetLineType(_LineType)
    End Sub

    Private Sub uiZGphContextMenuSetLineTypeStep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      _LineType = ZGphUtils.Line.LineType.StepF
      SetLineType(_LineType)
    End Sub

    ''' <summary>
    ''' Applies the type to every listed curve and refreshes once at the end.
    ''' </summary>
    Private Sub SetLineType(ByVal ltype As ZGphUtils.Line.LineType)
      Dim curve_list = ZGphUtils.GetCurveList(uiGph, True)
      For Each c As ZedGraph.CurveItem In curve_list
        ZGphUtils.Line.SetType(uiGph, c, ltype)
      Next
      ZGphUtils.Refresh(uiGph)
    End Sub

    ''' <summary>
    ''' The status bar is set here and again inside ShowCursorsOnControl. If the cursors are turned
    ''' back on, they are re-created at the left edge of the scroll range, not at their old places.
    ''' </summary>
    Private Sub uiZGphContextMenuShowCursors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Toggles the show cursors option
        Dim menu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        _showCursors = Not _showCursors
        menu.Checked = _showCursors
        uiStatusBar.Visible = _showCursors
        ShowCursorsOnControl(menu.Checked)
        RaiseEvent ShowCursorStateChanged()
    End Sub

  ''' <summary>
  ''' Flips the stored state and reports the new value to the host through ParameterBarChanged.
  ''' </summary>
  Private Sub uiZGphContextMenuShowParameterBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ' Toggles the show parameter bar option
    Dim menu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
    _showParameterBar = Not _showParameterBar
    menu.Checked = _showParameterBar
    RaiseEvent ParameterBarChanged(_showParameterBar)
  End Sub
  
  ''' <summary>
  ''' White fill switches to dark. Any other fill switches to light.
  ''' </summary>
  Private Sub uiZGphContextMenuToggleDarkBackgound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If uiGph.GraphPane.Fill.Color = Color.White Then
            SetBackgroundColorDark()
        Else
            SetBackgroundColorLight()
        End If
    End Sub

    Private Sub uiZGphContextMenuGotoCursor1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GotoCursor(_CURSOR1NAME)
    End Sub

    Private Sub uiZGphContextMenuGotoCursor2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GotoCursor(_CURSOR2NAME)
    End Sub

    Private Sub uiZGphContextMenuMoveCursor1IntoView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MoveCursorIntoView(_CURSOR1NAME)
    End Sub

    Private Sub uiZGphContextMenuMoveCursor2IntoView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MoveCursorIntoView(_CURSOR2NAME)
    End Sub

    Private Sub uiZGphContextMenuDisplayDataPoints_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim menu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        _displayDataPoints = Not _displayDataPoints
        menu.Checked = _displayDataPoints
        DisplayDataPointsOnGraph(menu.Checked)
    End Sub

    Private Sub uiZGphContextMenuShowGridLines_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim menu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        _showGridLines = Not _showGridLines
        menu.Checked = _showGridLines
        ShowGridLinesOnGraph(menu.Checked)
    End Sub

    ''' <summary>
    ''' When the text filter (FilterIndex 1, counted from 1) is selected and the name does not end
    ''' in .txt, ".txt" is added. For example, "C:\out\data" becomes "C:\out\data.txt" and
    ''' "C:\out\data.csv" becomes "C:\out\data.csv.txt".
    ''' </summary>
    Private Sub uiZGphContextMenuExportData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Using fileDialog As New SaveFileDialog()
            With fileDialog
                .Filter = MLString.ml_string(352, "Text files (*.txt)|*.txt|") + MLString.ml_string(353, "All files|*.*")
                If (.ShowDialog = Windows.Forms.DialogResult.OK) Then
                    Dim filename As String = .FileName
                    ' If specifying just a filename with no extension or a different extension, add ".txt" 
                    If ((filename.Length > 5) AndAlso (.FilterIndex = 1)) Then
                        Dim fi As System.IO.FileInfo = New System.IO.FileInfo(filename)
                        If (fi.Extension.ToLower() <> ".txt") Then filename = String.Format("{0}.txt", filename)
                    End If

                    ' pass format specifiers for X and Y values
                    ' to the export function.
                    ZGphUtils.ExportPoints(uiGph, filename, ExportXfmt, ExportYfmt)

                End If
            End With
        End Using
    End Sub
  
  ''' <summary>
  ''' Only the field and the chart flag change. The menu item's check mark is updated the next time
  ''' the menu is built.
  ''' </summary>
  Private Sub uiZGphContextMenuShowPointValues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Dim menu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
    _ShowPointValues = Not _ShowPointValues
    uiGph.IsShowPointValues = _ShowPointValues
  End Sub

  Private Sub uiZGphContextMenuXAxisAutoFit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    XAxisAutoFit()
  End Sub

    ''' <summary>
    ''' After the scale change, both cursor lines are stretched to the new Y limits.
    ''' </summary>
    Private Sub uiZGphContextMenuSetXScale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call ZGphUtils.SetGraphScale(uiGph, 0, 1)
        ResizeCursor1()
        ResizeCursor2()
    End Sub

    ''' <summary>
    ''' The new Y limits are passed to the host through ParameterYAxisChanged after the cursors are
    ''' resized.
    ''' </summary>
    Private Sub uiZGphContextMenuSetYScale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call ZGphUtils.SetGraphScale(uiGph, 1, 0)
        ResizeCursor1()
        ResizeCursor2()
        RaiseEvent ParameterYAxisChanged(uiGph.GraphPane.YAxis.Scale.Min, uiGph.GraphPane.YAxis.Scale.Max)
    End Sub

  ''' <summary>
  ''' Shows X from 0 to the largest last-point X among the listed curves. With no curves this gives
  ''' a range of 0 to 0.
  ''' </summary>
  Private Sub XAxisAutoFit()
    Dim max_scroll_x As Single
    max_scroll_x = GetMaxScrollX()
    ' perform auto fit for scroll x max visible curve.
    Call ZGphUtils.SetXMinMax(uiGph, 0, max_scroll_x)
  End Sub

  ''' <summary>
  ''' Each curve's last point is taken as its largest X, so points are expected in ascending X
  ''' order. Returns 0 when there are no curves. Curves with no points are skipped.
  ''' </summary>
  Private Function GetMaxScrollX() As Single
    Dim curve_list = ZGphUtils.GetCurveList(uiGph, True)
    Dim max_scroll_x As Single = 0
    For Each c As ZedGraph.CurveItem In curve_list
      ' find the largest last x value
      If c.Points.Count > 0 AndAlso (CType(c.Points(c.Points.Count - 1).X, Single) > max_scroll_x) Then
        max_scroll_x = CType(c.Points(c.Points.Count - 1).X, Single)
      End If
    Next
    Return max_scroll_x
  End Function

#End Region

#Region "Cursors"
  ''' <summary>
  ''' The cursor's X is read from its first point, because every point of a cursor line has the same
  ''' X.
  ''' </summary>
  Private Sub GotoCursor(ByVal cName As String)
        ' Moves in x direction, putting cursor in center of graph lineS
        Dim x As Single = ZGphUtils.GetCurveXStart(uiGph, cName)
        ZGphUtils.ScrollXIntoView(uiGph, x)
        GetCursorTrackBar(cName).Enabled = True
        SyncCursorTrackBar(cName)
    End Sub

    ''' <summary>
    ''' The trackbar is set to the middle, 10000 * 0.5 = 5000, and MoveCursor then places the line
    ''' at the centre of the visible range. This changes the cursor's X, unlike GotoCursor, which
    ''' moves the view.
    ''' </summary>
    Private Sub MoveCursorIntoView(ByVal cName As String)
        ' Only move cursor if out of view
        Dim x As Single = ZGphUtils.GetCurveXStart(uiGph, cName)
        If Not ZGphUtils.IsXValueInView(uiGph, x) Then
            GetCursorTrackBar(cName).Value = CType(GetCursorTrackBar(cName).Maximum * 0.5, Integer)
            GetCursorTrackBar(cName).Enabled = True
            MoveCursor(cName, GetCursorTrackBar(cName).Value)
        End If
    End Sub

    ''' <summary>
    ''' Showing sets a circle symbol on each curve by the name in its Tag. Hiding calls
    ''' HideAllSymbols once for each curve. The line refresh runs inside the loop, and nothing
    ''' happens when there are no curves.
    ''' </summary>
    Private Sub DisplayDataPointsOnGraph(ByVal display As Boolean)
        Dim curve As ZedGraph.CurveItem
        For Each curve In ZGphUtils.GetCurveList(uiGph, True)
            If (display = True) Then
                ZGphUtils.Line.SetSymbol(uiGph, CType(curve.Tag, String), ZedGraph.SymbolType.Circle)
            Else
                ZGphUtils.Line.HideAllSymbols(uiGph)
            End If
            ZGphUtils.Line.Refresh(uiGph)
        Next
    End Sub

    Private Sub ShowGridLinesOnGraph(ByVal show As Boolean)
        ZGphUtils.Line.ShowGridLines(uiGph, show)
    End Sub

    ''' <summary>
    ''' Passing True still creates no cursors unless ShowCursors is set and real-time mode is off,
    ''' because InitCursors checks both.
    ''' </summary>
    Private Sub ShowCursorsOnControl(ByVal show As Boolean)
        uiPanelCursor.Visible = show
        uiStatusBar.Visible = show
        If (show = False) Then
            RemoveCursors()
        Else
            InitCursors()
        End If
    End Sub

    ''' <summary>
    ''' Zeroing the trackbars keeps them in step with the removed lines, so a later sync starts from
    ''' the left.
    ''' </summary>
    Private Sub RemoveCursors()
        ZGphUtils.RemoveCurve(uiGph, _CURSOR1NAME)
        ZGphUtils.RemoveCurve(uiGph, _CURSOR2NAME)
        uiCursor1.Value = 0
        uiCursor2.Value = 0
        uiCursor1.Enabled = False
        uiCursor2.Enabled = False
        ZGphUtils.Refresh(uiGph)
    End Sub

    ''' <summary>
    ''' Clamps val to the range from min to max, so 10050 with 0..10000 gives 10000. This keeps
    ''' TrackBar.Value from throwing when an assigned value is out of range.
    ''' </summary>
    Private Function LimitValToRange(ByVal val As Integer, ByVal min As Integer, ByVal max As Integer) As Integer
        If (val > max) Then
            Return max
        ElseIf (val < min) Then
            Return min
        End If
        Return val
    End Function

  ''' <summary>
  ''' Re-running MoveCursor at the other cursor's current position rewrites the status bar for that
  ''' cursor without moving it. The counter then flips so the next click shows the first cursor
  ''' again.
  ''' </summary>
  Private Sub uiChangeCursorDisplay_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiChangeCursorDisplay.ItemClick
    If _cursorDisplayNum = 1 Then
      MoveCursor(_CURSOR2NAME, uiCursor2.Value)
      _cursorDisplayNum = 2
    Else
      MoveCursor(_CURSOR1NAME, uiCursor1.Value)
      _cursorDisplayNum = 1
    End If
  End Sub

  Private Sub uiZoomReset_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiZoomReset.ItemClick
    InitZoom()
    UpdateZoom()
  End Sub

  ''' <summary>
  ''' EditValue has not been committed yet during this event, so the new value is passed in and
  ''' overrides the editor value inside UpdateZoom.
  ''' </summary>
  Private Sub uixZoomRepository_EditValueChanging(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ChangingEventArgs)
    UpdateZoom(CType(e.NewValue, Double))

  End Sub

  ''' <summary>
  ''' A cursor inside the visible X range sets its trackbar to Maximum times its position ratio, so
  ''' ratio 0.4 gives 4000. A cursor to the right of the view pins the trackbar at Maximum, and one
  ''' to the left pins it at Minimum. This method always returns False, and the callers shown ignore
  ''' the result.
  ''' </summary>
  Private Function SyncCursorTrackBar(ByVal cname As String) As Boolean
        If Not ShowCursors Then Return False

        Dim tb As System.Windows.Forms.TrackBar
        Dim x As Single
        Dim ratio As Single
        Dim sc As ZedGraph.Scale

        x = ZGphUtils.GetCurveXStart(uiGph, cname)
        If ZGphUtils.IsXValueInView(uiGph, x) Then
            GetCursorTrackBar(cname).Enabled = True
            ratio = ZGphUtils.GetXRectRatio(uiGph, x)
            tb = GetCursorTrackBar(cname)
            GetCursorTrackBar(cname).Value = CInt(tb.Maximum * ratio)
        Else
            sc = uiGph.GraphPane.XAxis.Scale
            If x > sc.Max Then
                GetCursorTrackBar(cname).Value = GetCursorTrackBar(cname).Maximum
            ElseIf x < sc.Min Then
                GetCursorTrackBar(cname).Value = GetCursorTrackBar(cname).Minimum
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Any name other than _CURSOR1NAME maps to the second trackbar.
    ''' </summary>
    Private Function GetCursorTrackBar(ByVal sName As String) As System.Windows.Forms.TrackBar
        If sName = _CURSOR1NAME Then Return uiCursor1
        Return uiCursor2
    End Function

  ''' <summary>
  ''' A negative tickFrequency places 100 ticks across the range. For 0..10000 that is (10000 - 0) /
  ''' 100 = 100.
  ''' </summary>
  Private Sub InitTrackBar(ByVal tbCur As TrackBar, ByVal min As Integer, ByVal max As Integer, ByVal smallChange As Integer, ByVal largeChange As Integer, Optional ByVal tickFrequency As Integer = -1)
    With tbCur
      .Minimum = min
      .Maximum = max
      .SmallChange = smallChange
      .LargeChange = largeChange
      If (tickFrequency < 0) Then
        .TickFrequency = CInt((.Maximum - .Minimum) / 100.0)
      Else
        .TickFrequency = tickFrequency
      End If
    End With
  End Sub

  Private Sub GraphScrollDone()
        SyncCursorTrackBar(_CURSOR1NAME)
        SyncCursorTrackBar(_CURSOR2NAME)
    End Sub

    ''' <summary>
    ''' The trackbar position is turned into a ratio of its maximum, so 2500 / 10000 = 0.25, and
    ''' then into an X a quarter of the way across the visible range. Every point of the cursor
    ''' curve gets that X so the line stays vertical. The coordinates are then read from the data
    ''' curve. Any exception, including a missing trackbar range, leaves the cursor where it was.
    ''' </summary>
    Private Sub MoveCursor(ByVal cName As String, ByVal val As Integer)
        If _suspendEventProcessing Then Exit Sub

        Dim tb As System.Windows.Forms.TrackBar
        Dim curve As ZedGraph.CurveItem
        Dim x As Single = 0.0
        Dim xSnap As Single

        Try
            tb = GetCursorTrackBar(cName)
            ' Get curve
            curve = GetCursorCurve(cName)

            If curve Is Nothing Then
                Exit Sub
            End If

            ' Get the x value based on the relative ratio of the tracbar
            If (ZGphUtils.GetXBasedOnRectRatio(uiGph, (CType(tb.Value, Single) / CType(tb.Maximum, Single)), x) AndAlso SnapToDataPoint) Then
                ' Snap to nearest point (use data point threshold based on ZOrder
                xSnap = ZGphUtils.GetXSnapPoint(ZGphUtils.ConvertPoints(curve.Points), x, 0)
                ZGphUtils.GetXRectRatio(uiGph, xSnap)
                ' The guard stays set while tb.Value is written so that a MoveCursor triggered by
                ' that write returns at once.
                _suspendEventProcessing = True
                ' get the ratio of the snap to point, and set track bar value
                tb.Value = LimitValToRange(CInt(ZGphUtils.GetXRectRatio(uiGph, xSnap) * tb.Maximum), tb.Minimum, tb.Maximum)
                _suspendEventProcessing = False
            End If

            ' Do this to speed things up a bit
            For i As Integer = 0 To curve.Points.Count - 1
                curve.Points(i).X = x
            Next

            ' Repaint the graph
            ZGphUtils.Refresh(uiGph)

            ' Update the coordinate
            ShowCursorCoordinates(ActiveCurveName, cName, x)
        Catch ex As Exception
            ' ignore, fail silently
        End Try
    End Sub

    ''' <summary>
    ''' The suffix ties the captions to the cursor being moved, for example X2 and Y2. The delta
    ''' fields always compare both cursors.
    ''' </summary>
    Private Sub ShowCursorCoordinates(ByVal curveName As String, ByVal cName As String, ByVal x As Single)
        Try
            Dim x_1 As String = ""
            Dim y_1 As String = ""
            Dim dx As String = ""
            Dim dy As String = ""
            Dim suf As String

            suf = CType(IIf(cName = _CURSOR1NAME, "1", "2"), String)

            Call GetDataCoordinates(curveName, x, x_1, y_1)
            uiXCoord.Caption = "X" & suf
            uiXCoord.EditValue = x_1
            uiYCoord.Caption = "Y" & suf
            uiYCoord.EditValue = y_1

            GetDeltaCoordinates(dx, dy)
            uidxCoord.EditValue = dx
            uidYCoord.EditValue = dy
        Catch ex As Exception
            ' fail silently
        End Try
    End Sub

  Private Function GetDefaultCurve() As ZedGraph.CurveItem
    Return ZGphUtils.FindCurve(uiGph, _CURVENAME)
  End Function


  Private Function GetCursorCurve(ByVal name As String) As ZedGraph.CurveItem
    Return ZGphUtils.FindCurve(uiGph, name)
  End Function

  ''' <summary>
  ''' Gets the x and y values in data coordinates at the specified x value. If no value is specified, uses the curve named ""curve""
  ''' </summary>
  ''' <param name="curveName">pass "" for default ("curve") curve</param>
  ''' <param name="x"></param>
  ''' <param name="xOut"></param>
  ''' <param name="yOut"></param>
  ''' <remarks></remarks>
  Private Sub GetDataCoordinates(ByVal curveName As String, ByVal x As Single, ByRef xOut As String, ByRef yOut As String)
        ' When the named curve is not found, xOut and yOut are left as the caller passed them.
        ' When FindXInfo reports oneVal = 0, Y is read directly from point ind1. Otherwise Y is
        ' interpolated between points ind1 and ind2.
        Dim x1 As Single
        Dim y1 As Single
        Dim x2 As Single
        Dim ind As Integer = -1
        Dim ind1 As Integer
        Dim ind2 As Integer
        Dim oneVal As Integer
        Dim curve As ZedGraph.CurveItem

        If curveName <> "" Then
            curve = ZGphUtils.FindCurve(uiGph, curveName)
        Else
            curve = GetDefaultCurve()
        End If

        If (curve IsNot Nothing) Then
            xOut = FormatXNum(x)

            ' Update y coordinate value
            Call ZGphUtils.FindXInfo(ZGphUtils.ConvertPoints(curve.Points), x, x1, x2, ind1, ind2, oneVal)
            If oneVal = 0 Then
                ind = ind1
                yOut = String.Format(YCOORDFORMAT, curve.Points(ind).Y)
            Else
                Call ZGphUtils.InterpolateY(ZGphUtils.ConvertPoints(curve.Points), x, ind1, ind2, y1)
                yOut = String.Format(YCOORDFORMAT, y1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The deltas are built from the formatted coordinate strings after they are parsed back to
    ''' Single, so they carry the rounding of the coordinate formats. For example, "1.234" and
    ''' "0.500" give dx "0.7340". A missing cursor keeps 0 for its side.
    ''' </summary>
    Private Sub GetDeltaCoordinates(ByRef dxOut As String, ByRef dyOut As String)
        Dim x1 As Single = 0.0
        Dim y1 As Single = 0.0
        Dim x2 As Single = 0.0
        Dim y2 As Single = 0.0

        Dim sx1 As String = "0"
        Dim sy1 As String = "0"

        Dim curve1, curve2 As ZedGraph.CurveItem

        curve1 = GetCursorCurve(_CURSOR1NAME)
        If curve1 IsNot Nothing Then
            GetDataCoordinates(ActiveCurveName, CType(curve1.Points(0).X, Single), sx1, sy1)
            x1 = CType(sx1, Single)
            y1 = CType(sy1, Single)
        End If

        curve2 = GetCursorCurve(_CURSOR2NAME)
        If curve2 IsNot Nothing Then
            GetDataCoordinates(ActiveCurveName, CType(curve2.Points(0).X, Single), sx1, sy1)
            x2 = CType(sx1, Single)
            y2 = CType(sy1, Single)
        End If

        dxOut = String.Format(DELTACOORDFORMAT, Math.Abs(x1 - x2))
        dyOut = String.Format(DELTACOORDFORMAT, Math.Abs(y1 - y2))
    End Sub

  ''' <summary>
  ''' Both cursors start at the same place, a vertical line at ScrollMinX that spans the current Y
  ''' range. Old cursor curves are removed first so repeated calls do not add duplicates.
  ''' </summary>
  Private Sub InitCursors()
        Dim points As New List(Of ZGphPoint)
        'Remove existing data from last time
        ZGphUtils.RemoveCurve(uiGph, _CURSOR1NAME)
        ZGphUtils.RemoveCurve(uiGph, _CURSOR2NAME)

        If ShowCursors AndAlso (Not _isRTMode) Then
            ' Create a vertical line
            points.Add(New ZGphPoint(uiGph.ScrollMinX, uiGph.GraphPane.YAxis.Scale.Min))
            points.Add(New ZGphPoint(uiGph.ScrollMinX, uiGph.GraphPane.YAxis.Scale.Max))

            ZGphUtils.Line.Show(uiGph, points, Cursor1Color, _CURSOR1NAME, "")
            ZGphUtils.Line.Show(uiGph, points, Cursor2Color, _CURSOR2NAME, "")
            uiCursor1.Enabled = True
            uiCursor2.Enabled = True
        End If
    End Sub

    Private Sub RefreshCursor()
        Dim cursor1 = ZGphUtils.FindCurve(uiGph, _CURSOR1NAME)
        If cursor1 Is Nothing Then Return
        cursor1.Color = Cursor1Color
        Dim cursor2 = ZGphUtils.FindCurve(uiGph, _CURSOR2NAME)
        If cursor2 IsNot Nothing Then cursor2.Color = Cursor2Color
    End Sub

#End Region

#Region "Zoom"
  ''' <summary>
  ''' Zero is below the 1% threshold in UpdateZoom, so the view falls back to DefaultWindowSize.
  ''' </summary>
  Private Sub InitZoom()
    uiXZoom.EditValue = 0
  End Sub

  ''' <summary>
  ''' The value -99 means no value was passed in, so the editor's own value is used. A value of 25
  ''' gives zoomF 0.25 and X from 0 to ZoomXMax * 0.25, for example 250. Any value below 1%, such as
  ''' 0.5, shows 0 to DefaultWindowSize instead. The trackbars are then resynced and XZoomChanged is
  ''' raised.
  ''' </summary>
  Private Sub UpdateZoom(Optional ByVal zoomPct As Double = -99)
    Dim zoomF As Double
    Dim maxZoom As Double

    zoomF = CDbl(uiXZoom.EditValue) / 100
    If (zoomPct >= 0) Then
      zoomF = zoomPct / 100
    End If

    ' If zoom factor is less then one %, then zoom to the default window size
    If (zoomF * 100) < 1 Then
      ZGphUtils.SetXMinMax(uiGph, 0, DefaultWindowSize)
    Else
      ' Compute the max zoom factor
      ' Calculate zoom %
      maxZoom = ZoomXMax * zoomF

      ZGphUtils.SetXMinMax(uiGph, 0, maxZoom)
    End If

    ZGphUtils.Refresh(uiGph)

    SyncCursors()
    RaiseEvent XZoomChanged()
  End Sub

  ''' <summary>
  ''' Puts the trackbars back under their cursor lines after mouse-wheel or drag zooms on the chart.
  ''' </summary>
  Private Sub ZoomEvents(ByVal sender As ZedGraph.ZedGraphControl, ByVal oldstate As ZedGraph.ZoomState, ByVal newstate As ZedGraph.ZoomState) Handles uiGph.ZoomEvent
    SyncCursors()
  End Sub

  ''' <summary>
  ''' Sends control resizes through the same timer so the trackbars realign once.
  ''' </summary>
  Private Sub ResizeCtrl(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
    uiGph_Resize(Nothing, Nothing)
  End Sub
#End Region

#Region "Member Variables"
#End Region

  Private _displayDataPoints As Boolean
  Private _showGridLines As Boolean = True
  Private _showParameterBar As Boolean = True
  Private _showCursors As Boolean = True
  Private _cursor1Color As System.Drawing.Color = System.Drawing.Color.Blue
  Private _cursor2Color As System.Drawing.Color = System.Drawing.Color.OrangeRed
  Private _isRTMode As Boolean

  Private ReadOnly log As Basler.TracerX.Logger = Basler.TracerX.Logger.GetLogger("Basler.IXSATRO.CustomControls.ZGraph")
End Class
