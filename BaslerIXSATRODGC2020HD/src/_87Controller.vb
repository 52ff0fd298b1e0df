' Drives the 87 phase-differential settings screen and its pickup-characteristic chart. Settings
' are read by name from in-memory values. Mode, pickup and unrestrained-trip changes enable or
' disable dependent controls through ModeChanged and UTripModeChanged, which remember the last
' applied state so repeated events do nothing. AddGraph creates the chart lazily on the first
' update and places it to the right of AlarmGroup. UpdateGraph rebuilds the curves from a
' PhaseDiffLineCalulator whenever a setting is validated or selected, or all controls refresh.
' Only the three-phase case is used, so every phase argument resolves to the same settings.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.Utilities
Imports ZedGraph

Public Class _87Controller
  Inherits AppController

  ''' <summary>
  ''' Last applied mode per phase; ModeChanged compares against it to skip redundant enabling work.
  ''' </summary>
  Private _lastMode As New Dictionary(Of PhaseType, Modes)
  Private _lastPickupMode As New Dictionary(Of PhaseType, PickupModes)
  ''' <summary>
  ''' Nothing until AddGraph first runs, which is why UpdateGraph, ClearGraph and the begin-update
  ''' handler check it.
  ''' </summary>
  Private _gphUC As PhaseDiffOpChartUC = Nothing
  ''' <summary>
  ''' Whether the unrestrained pickup curve is drawn. It is loaded from the ShowUnrestrainedGraph
  ''' app setting as "1" and written back by UpdateGraph(Boolean).
  ''' </summary>
  Private _showUnrestrainedGraph As Boolean

#Region "Constants"

  Private Const GraphName As String = "PhaseDiffGph"
  Private Const _87MODE As String = "_87GroupMode"
  Private Const MIN_RESTRAINED_PICKUP As String = "_87GroupMinRestrainedPickup"
  Private Const SECOND_RESTRAINED_PICKUP As String = "_87Group_2ndRestrainedPickup"
  Private Const UNRESTRAINED_TRIP_MODE As String = "UTripGroupMode"
  Private Const UNRESTRAINED_TRIP_PICKUP As String = "UTripGroupPickupValue"

  Private Const SLOPE_MODE As String = "_87GroupSlopeMode"
  Private Const SLOPE1 As String = "_87GroupSlope1"
  Private Const SLOPE2 As String = "_87GroupSlope2"
  Private Const ALARM_SLOPE As String = "AlarmGroupAlarmSlope"

#End Region 'Constants

  Private Enum Modes
    Disabled = 0
    PhaseDifferential
  End Enum

  Private Enum UTripModes
    Disabled = 0
    Enabled
  End Enum

  Private Enum PhaseType
    ThreePhase = 0
  End Enum

  Private Enum PickupModes
    Disabled
    Enabled
  End Enum

  Protected Overrides Sub Initialize(ByVal app As Basler.IXSATRO.MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub


  Private WithEvents uiGraph As ZedGraphControl

  ''' <summary>
  ''' These slope and second-pickup settings are enabled together, only when differential mode is on
  ''' and the minimum pickup is non-zero.
  ''' </summary>
  Private ReadOnly DIFFERENTIAL_CONTROLS() As String = {SLOPE1, SECOND_RESTRAINED_PICKUP, SLOPE2, SLOPE_MODE, ALARM_SLOPE}

  ''' <summary>
  ''' A missing entry is stored and returned as Disabled, so the first comparison in ModeChanged is
  ''' against Disabled.
  ''' </summary>
  Private Property LastMode(ByVal phase As PhaseType) As Modes
    Get
      Dim mode As Modes = Modes.Disabled
      If Not _lastMode.TryGetValue(phase, mode) Then _lastMode(phase) = mode

      Return mode
    End Get

    Set(ByVal value As Modes)
      _lastMode(phase) = value
    End Set
  End Property

  Private Property LastPickupMode(ByVal phase As PhaseType) As PickupModes
    Get
      Dim Mode As PickupModes = PickupModes.Disabled
      If Not _lastPickupMode.TryGetValue(phase, Mode) Then _lastPickupMode(phase) = Mode

      Return Mode
    End Get

    Set(ByVal value As PickupModes)
      _lastPickupMode(phase) = value
    End Set
  End Property

  ''' <summary>
  ''' The mode combo's selected index is taken directly as a Modes value, so index 0 is Disabled and
  ''' 1 is PhaseDifferential; the phase argument is not consulted.
  ''' </summary>
  Private ReadOnly Property Mode(ByVal phase As PhaseType) As Modes
    Get
      Return Me.GetSelectedIndex(_87MODE)
    End Get
  End Property

  Private ReadOnly Property SelectedGraphPhaseMode As PhaseType
    Get
      Return PhaseType.ThreePhase
    End Get
  End Property


  ''' <summary>
  ''' Pickup counts as enabled whenever the minimum restrained pickup setting is non-zero; for
  ''' example "0" gives Disabled and "0.3" gives Enabled.
  ''' </summary>
  Private ReadOnly Property PickupMode(ByVal phase As PhaseType) As PickupModes
    Get
      If Me.GetNumericValue(MIN_RESTRAINED_PICKUP) = 0 Then
        Return PickupModes.Disabled
      Else
        Return PickupModes.Enabled
      End If
    End Get
  End Property

  ''' <summary>
  ''' GetNumericValue returns a string, which is converted implicitly to Double on return here and
  ''' in the getters below.
  ''' </summary>
  Private ReadOnly Property MinRestrainedPickupValue(ByVal phase As PhaseType) As Double
    Get
      Return Me.GetNumericValue(MIN_RESTRAINED_PICKUP)
    End Get
  End Property

  Private ReadOnly Property SecondRestrainedPickupValue(ByVal phase As PhaseType) As Double
    Get
      Return Me.GetNumericValue(SECOND_RESTRAINED_PICKUP)
    End Get
  End Property

  Private ReadOnly Property UTripPickupValue(ByVal phase As PhaseType) As Double
    Get
      Return Me.GetNumericValue(UNRESTRAINED_TRIP_PICKUP)
    End Get
  End Property

  Private ReadOnly Property Slope1Value(ByVal phase As PhaseType) As Double
    Get
      Return Me.GetNumericValue(SLOPE1)
    End Get
  End Property

  Private ReadOnly Property Slope2Value(ByVal phase As PhaseType) As Double
    Get
      Return Me.GetNumericValue(SLOPE2)
    End Get
  End Property

  Private ReadOnly Property AlarmSlopeValue(ByVal phase As PhaseType) As Double
    Get
      Return Me.GetNumericValue(ALARM_SLOPE)
    End Get
  End Property

  Private ReadOnly Property UnrestrainedTripMode(ByVal phase As PhaseType) As UTripModes
    Get
      Return Me.GetSelectedIndex(UNRESTRAINED_TRIP_MODE)
    End Get
  End Property

  ''' <summary>
  ''' Saving the minimum pickup can flip PickupMode between Disabled and Enabled, so enabling is
  ''' re-evaluated before the base save handling runs.
  ''' </summary>
  Protected Overrides Sub ControlSaved(ByVal sender As Object, ByVal e As EventArgs)
    Select Case DirectCast(sender, Control).Name
      Case MIN_RESTRAINED_PICKUP
        Me.ModeChanged(PhaseType.ThreePhase)
    End Select

    MyBase.ControlSaved(sender, e)

  End Sub

  ''' <summary>
  ''' The mode and unrestrained-trip combos update which controls are enabled. The chart is redrawn
  ''' after any combo change because its curves depend on both.
  ''' </summary>
  Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
    Dim ctl As Control = DirectCast(sender, Control)
    Select Case ctl.Name
      Case _87MODE
        Me.ModeChanged(PhaseType.ThreePhase)

      Case UNRESTRAINED_TRIP_MODE
        Me.UTripModeChanged(PhaseType.ThreePhase)
    End Select

    Me.UpdateGraph()

  End Sub

  Protected Overrides Sub DisplayFunctionDisabledMessage()
    Me.View.ShowFunctionDisabledMessage(AppController.GetDisabledByStyleMessage(), String.Empty, True)
  End Sub

  Protected Overrides Function FunctionDisabledCheck() As Boolean
    Return Me.FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum._87)
  End Function

#Region "Private"

#Region "IXSATRO Controls"

  ''' <summary>
  ''' Unless forced, this returns early when both the mode and the pickup state match the last
  ''' applied values, so enabling changes only on a real transition. The remembered values are
  ''' updated last, after the unrestrained-trip controls are refreshed.
  ''' </summary>
  Private Sub ModeChanged(ByVal phase As PhaseType, Optional ByVal forceUpdate As Boolean = False)
    Using Me.Log.VerboseCall()
      If Not forceUpdate Then
        If Me.LastMode(phase).Equals(Me.Mode(phase)) Then
          If Me.LastPickupMode(phase).Equals(Me.PickupMode(phase)) Then Exit Sub
        End If
      End If

      ' The minimum pickup stays editable whenever differential mode is on, even at zero, so the
      ' user can turn pickup back on.
      Me.SetEnabled(MIN_RESTRAINED_PICKUP, (Me.Mode(phase) = Modes.PhaseDifferential))

      Me.SetEnabled(DIFFERENTIAL_CONTROLS, Me.IsPhaseEnabled(phase))

      ' CBool maps Disabled (0) to False and PhaseDifferential (1) to True for these groups.
      Me.SetEnabled(New String() {
                   "_87GroupTimeDelay",
                   "_87GroupAlmConfig",
                   "_87GroupScaleFactor",
                   "UTripGroup",
                   "HarmonicGroup",
                   "TransientGroup"
                   }, CBool(Me.Mode(phase)))

      Me.UTripModeChanged(phase)

      Me.LastMode(phase) = Me.Mode(phase)
      Me.LastPickupMode(phase) = Me.PickupMode(phase)
    End Using
  End Sub

  ''' <summary>
  ''' Ensures the chart exists before the controls update, so later graph calls find _gphUC set.
  ''' </summary>
  Private Sub _87Controller_OnBeginControlsUpdated() Handles Me.BeginUpdateAllControls
    If _gphUC Is Nothing Then
      Me.AddGraph()
    End If
  End Sub

  Private Sub _87Controller_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
    If Me.View IsNot Nothing Then
      Try
        ' Forced so enabling is reapplied after a full reload even when mode and pickup look
        ' unchanged.
        Me.ModeChanged(PhaseType.ThreePhase, True)
        Me.UpdateGraph()
        UpdateGraphTitle()
      Catch ex As Exception
        Me.Log.Error(ex)
      End Try
    End If
  End Sub

  Protected Overrides Sub ControlValidated(ByVal sender As Object, ByVal e As EventArgs)
    MyBase.ControlValidated(sender, e)
    Me.UpdateGraph()
  End Sub

  ''' <summary>
  ''' The trip pickup is editable only when the phase is enabled and the trip mode combo is set to
  ''' Enabled.
  ''' </summary>
  Private Sub UTripModeChanged(ByVal phase As PhaseType)
    Dim enabled As Boolean = Me.IsPhaseEnabled(phase)
    Me.SetEnabled(UNRESTRAINED_TRIP_MODE, enabled)
    Me.SetEnabled(UNRESTRAINED_TRIP_PICKUP, enabled AndAlso Me.UnrestrainedTripMode(phase) = UTripModes.Enabled)
  End Sub

  ''' <summary>
  ''' Returns the setting as a string. If the read fails, the setting name is attached to the logged
  ''' exception and an empty string is returned.
  ''' </summary>
  Private Function GetNumericValue(ByVal name As String) As String
    Dim Value As String
    Try
      Value = Me.GetSettingValueFromMemory(name)
    Catch ex As Exception
      ex.Data.Add("setting Name", name)
      Me.Log.Error(ex)
      Value = String.Empty
    End Try
    Return Value

  End Function
#End Region 'IXSATRO Controls

#Region "Graphing"

  ''' <summary>
  ''' The chart is drawn only in differential mode with a non-zero minimum pickup.
  ''' </summary>
  Private Function IsGraphValid(ByVal phase As PhaseType) As Boolean
    If Me.Mode(phase).Equals(Modes.PhaseDifferential) Then Return Me.PickupMode(phase).Equals(PickupModes.Enabled)
    Return False
  End Function

  Private Function IsPhaseEnabled(ByVal phase As PhaseType) As Boolean
    If Me.Mode(phase).Equals(Modes.PhaseDifferential) Then Return Me.PickupMode(phase).Equals(PickupModes.Enabled)
    Return False
  End Function

  ''' <summary>
  ''' Builds the chart control, restores the unrestrained-curve preference and hooks
  ''' UpdateGraph(Boolean) as its toggle callback. It then labels the axes and places the chart at a
  ''' fixed 550 by 500 size beside AlarmGroup, using that group's horizontal spacing.
  ''' </summary>
  Private Sub AddGraph()
    Try
      _gphUC = New PhaseDiffOpChartUC With {
          .Name = GraphName
      }

      _showUnrestrainedGraph = (Me.App.GetSettingValue("ShowUnrestrainedGraph") = "1")
      _gphUC.Initialize(
        _showUnrestrainedGraph,
        AddressOf UpdateGraph
      )

      ' uiGraph is declared WithEvents, so this assignment attaches the context-menu handler
      ' declared at the end of the class.
      Me.uiGraph = _gphUC.uiGph
      Me.uiGraph.IsShowContextMenu = True

      UpdateGraphTitle()

      _gphUC.uiGph.GraphPane.XAxis.Title.Text = MLString.ml_string(13322, "Restraint Current (In Multiples of Tap)")
      _gphUC.uiGph.GraphPane.YAxis.Title.Text = MLString.ml_string(13323, "Operating Current (In Multiples of Tap)")

      Me.View.Controls.Add(_gphUC)

      Dim grp As GroupBox = DirectCast(Me.View.ControlTable("AlarmGroup"), GroupBox)

      _gphUC.SetBounds(
        grp.Left + grp.Width + BaslerControlSpacing.GetHorizontalSpacing(grp),
        grp.Top,
        550,
        500,
        BoundsSpecified.All
      )
    Catch ex As Exception
      Me.Log.Error(ex)
    End Try
  End Sub

  ''' <summary>
  ''' Clears earlier curves, then adds the alarm line, the restrained trip line and, when shown and
  ''' the trip mode index is 1, the unrestrained pickup line. Any empty point list is skipped.
  ''' </summary>
  Private Sub DrawGraph(ByVal zgph As ZedGraphControl, ByVal pd As PhaseDiffLineCalulator, Optional ByVal includeFill As Boolean = False)
    With zgph
      .GraphPane.CurveList.Clear()

      If pd.AlarmPts.Count > 0 Then
        Dim alarm As LineItem = .GraphPane.AddCurve("Alarm", pd.AlarmPts, Color.Orange)
        alarm.Symbol.Type = SymbolType.Default
        alarm.Line.Width = 3.0!
      End If

      If pd.RestraintedTripPts.Count > 0 Then
        Dim trip As LineItem = .GraphPane.AddCurve("", pd.RestraintedTripPts, Color.DodgerBlue)
        trip.Symbol.Type = SymbolType.Default
        trip.Line.Width = 3.0!
      End If

      If _showUnrestrainedGraph AndAlso pd.UnrestraintedPUPts.Count > 0 AndAlso Me.GetSelectedIndex(UNRESTRAINED_TRIP_MODE) = 1 Then
        Dim pickup As LineItem = .GraphPane.AddCurve("", pd.UnrestraintedPUPts, Color.Lime)
        pickup.Symbol.Type = SymbolType.Default
        pickup.Line.Width = 3.0!
      End If

      .GraphPane.AxisChange()
      .Invalidate()
    End With
  End Sub


  ''' <summary>
  ''' Applies the shared standard style, then adds a black chart border; EnableGraph passes it to
  ''' ZGphUtils.FormatGraph.
  ''' </summary>
  Private Function StyleGraph(ByVal gph As GraphPane) As GraphPane
    gph = ZGraphStyles.FormatStandard2(gph)

    With gph
      .Chart.Border.IsVisible = True
      .Chart.Border.Color = Color.Black
    End With

    Return gph
  End Function

  ''' <summary>
  ''' Callback from the chart control: stores the toggle, persists it as "1" or "0", and redraws.
  ''' </summary>
  Private Sub UpdateGraph(ByVal showUnrestrainedGraph As Boolean)
    _showUnrestrainedGraph = showUnrestrainedGraph
    Me.App.SaveSetting("ShowUnrestrainedGraph", If(showUnrestrainedGraph, "1", "0"))
    UpdateGraph()
  End Sub

  ''' <summary>
  ''' Ensures the chart exists, then clears and grays it when the function is disabled or the
  ''' settings allow no chart. Otherwise it computes lines from the current settings and draws them.
  ''' Errors are logged, and the chart is still refreshed afterwards.
  ''' </summary>
  Private Sub UpdateGraph()
    Try
      If _gphUC Is Nothing Then
        Me.AddGraph()
      End If
      _gphUC.Enabled = Not Me.FunctionDisabled

      If Me.FunctionDisabled Then
        ClearGraph()
        Exit Sub
      End If

      Dim phaseMode = SelectedGraphPhaseMode()
      If Not IsGraphValid(phaseMode) Then
        EnableGraph(False)
        ClearGraph()
        Exit Sub
      End If
      EnableGraph(True)

      Dim pd As New PhaseDiffLineCalulator With {
        .MinRestraintPU_Iop = Me.MinRestrainedPickupValue(phaseMode),
        .SecondSlopePU_Ir = Me.SecondRestrainedPickupValue(phaseMode),
        .Unrestrainted_Iop = Me.UTripPickupValue(phaseMode),
        .RestraintSlope1 = Me.Slope1Value(phaseMode),
        .RestraintSlope2 = Me.Slope2Value(phaseMode),
        .AlarmSlope = Me.AlarmSlopeValue(phaseMode),
        .ShowUnrestrainedGraph = _showUnrestrainedGraph
      }

      ' Old curves are cleared and shown before the lines are generated, so an invalid result
      ' leaves an empty chart.
      uiGraph.GraphPane.CurveList.Clear()
      ZGphUtils.Refresh(uiGraph)

      ' Axis limits are applied only when the calculator reports valid lines.
      pd.GenerateLines()
      If pd.IsValid() Then
        ' Auto-scale is on while the curves are added, then turned off so the fixed 0 minimums and
        ' the calculator's maximums hold; for example, MaxX 10 and MaxY 8 give axes from 0 to 10
        ' and 0 to 8.
        SetXYAutoScale(uiGraph.GraphPane, True)
        DrawGraph(uiGraph, pd)

        uiGraph.GraphPane.XAxis.Scale.Min = 0
        uiGraph.GraphPane.YAxis.Scale.Min = 0
        SetXYAutoScale(uiGraph.GraphPane, False)

        With uiGraph.GraphPane
          .XAxis.Scale.Max = pd.MaxX
          .YAxis.Scale.Max = pd.MaxY
        End With
      End If

    Catch ex As Exception
      Me.Log.Error(ex)
    End Try

    ZGphUtils.Refresh(uiGraph)
  End Sub

  Private Sub UpdateGraphTitle()
    If _gphUC IsNot Nothing Then
      Dim text = MLString.ml_string(13324, "Pickup Characteristic")
      _gphUC.uiGph.GraphPane.Title.Text = $"87 {text}"
      _gphUC.Refresh()
    End If
  End Sub

  Private Shared Sub SetXYAutoScale(ByVal gphPane As GraphPane, ByVal autoOn As Boolean)
    With gphPane
      .XAxis.Scale.MinAuto = autoOn
      .XAxis.Scale.MaxAuto = autoOn
      .YAxis.Scale.MinAuto = autoOn
      .YAxis.Scale.MaxAuto = autoOn
    End With
  End Sub

  Private Sub EnableGraph(ByVal enable As Boolean)
    ' An enabled chart gets a white to light-steel-blue gradient at 45 degrees; a disabled one
    ' gets white to gray.
    Dim f As Fill = If(enable, New Fill(Color.White, Color.LightSteelBlue, 45.0F), New Fill(Color.White, Color.Gray, 45.0F))

    ZGphUtils.FormatGraph(uiGraph, f, AddressOf Me.StyleGraph, True)
    ' Set again after formatting so the print, copy and save menu stays available.
    Me.uiGraph.IsShowContextMenu = True
    _gphUC.Enabled = enable
  End Sub

  Private Sub ClearGraph()
    ' Creates the chart if needed, since this can be reached before any update has added it.
    If _gphUC Is Nothing Then
      Me.AddGraph()
    End If

    If uiGraph.GraphPane IsNot Nothing Then
      uiGraph.GraphPane.CurveList.Clear()
    End If
    ZGphUtils.Refresh(uiGraph)
  End Sub

  ''' <summary>
  ''' Limits the chart's context menu to print, copy and save entries.
  ''' </summary>
  Private Sub uiGph_ContextMenuBuilder(control As ZedGraphControl, menuStrip As ContextMenuStrip, mousePt As Point, objState As ZedGraphControl.ContextMenuObjectState) Handles uiGraph.ContextMenuBuilder
    ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)
  End Sub

#End Region 'Graphing

#End Region 'Private

End Class
