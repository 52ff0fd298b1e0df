' Supplies the power phasor set to the shared phasor base: the list, scales, keys and labels come
' from the Power members of the phasor app. The full scale is always NominalTimes3, computed from
' the voltage and circuit-1 current settings and shown in kW. The graph control is taken from the
' view during Initialize, after the base has run.
Option Explicit On
Option Strict On

Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.Utilities
Imports ZedGraph

Public Class MeterPowerPhasorController
  Inherits BaseMeterPhasorController

  Private WithEvents _graphControl As BaslerZedGraphControl

  Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
    MyBase.Initialize(app, viewNameSuffix, viewText)

    ' The "uiGrid" control is fetched after MyBase.Initialize, with the context menu on and point
    ' values off.
    _graphControl = CType(View.ControlTable("uiGrid"), BaslerZedGraphControl)
    _graphControl.IsShowContextMenu = True
    _graphControl.IsShowPointValues = False
  End Sub

  Protected Overrides Function GetPhasorList() As String()
    Return _meterPhasorApp.MeterPowerPhasorList
  End Function

  Protected Overrides Function GetPhasorScale() As IMeterPhasorApp.GraphScale()
    Return _meterPhasorApp.MeterPowerPhasorScale
  End Function

  Protected Overrides Function GetPhasorKeys() As String()()
    Return _meterPhasorApp.MeterPowerPhasorKeys
  End Function

  Protected Overrides Function GetPhasorLabels() As String()()
    Return _meterPhasorApp.MeterPowerPhasorLabels
  End Function

  Protected Overrides Function GetGraphTitle() As String
    Return MLString.Ml_string(4234, "Power") '"Power"
  End Function

  Protected Overrides Function DetermineScaleRequired(scale1 As IMeterPhasorApp.GraphScale, scale2 As IMeterPhasorApp.GraphScale) As IMeterPhasorApp.GraphScale
    ' Both candidate scales are ignored, so a power graph never switches scale.
    Return IMeterPhasorApp.GraphScale.NominalTimes3
  End Function

  Protected Overrides Function GetGraphScaleValue(scale As IMeterPhasorApp.GraphScale) As Double
    ' With VNom 120, INom 5, CT ratio 100 and VT ratio 10, the scale is 120·5·100·10·3·1.1 =
    ' 1,980,000, which the description shows as 1980.00kW.
    Return CType(App.GetRTSettingValue(_meterPhasorApp.MeterVNomKey), Double) * CType(App.GetRTSettingValue(_meterPhasorApp.MeterINomCkt1Key), Double) *
           CType(App.GetRTSettingValue(_meterPhasorApp.MeterCTRatioCkt1Key), Double) * CType(App.GetRTSettingValue(_meterPhasorApp.MeterVTRatioKey), Double) * 3.0 * 1.1
  End Function

  Protected Overrides Function GetGraphScaleDescription(scale As IMeterPhasorApp.GraphScale, Scaler As Double) As String
    '"(Full Scale = {0:0.00}kW)"
    Return String.Format(MLString.Ml_string(8216, "(Full Scale = {0:0.00}kW)"), (Scaler / 1000.0))
  End Function

  Protected Overrides Function IsConvertToXYRequired() As Boolean
    ' Returns False, whereas the primary voltage controller returns True.
    Return False
  End Function

  Private Sub _graphControl_ContextMenuBuilder(ByVal sender As ZedGraph.ZedGraphControl, ByVal menuStrip As System.Windows.Forms.ContextMenuStrip, ByVal mousePt As System.Drawing.Point, ByVal objState As ZedGraph.ZedGraphControl.ContextMenuObjectState) Handles _graphControl.ContextMenuBuilder
    ' The menu contents are handed to ZGphUtils.Menu each time the menu is built.
    ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)
  End Sub

End Class
