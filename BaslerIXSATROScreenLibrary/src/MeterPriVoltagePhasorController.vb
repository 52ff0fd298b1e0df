' Supplies the primary voltage phasor set to the phasor base and picks the graph scale from
' settings. DetermineScaleRequired compares the nominal voltage of two candidate scales without
' margin and keeps the larger. GetGraphScaleValue computes the chosen scale's value with a 1.1
' margin, and the description shows it in volts. The graph control is fetched from the view after
' base initialization.
Option Explicit On
Option Strict On

Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.Utilities
Imports ZedGraph

Public Class MeterPriVoltagePhasorController
  Inherits BaseMeterPhasorController

  Private WithEvents _graphControl As BaslerZedGraphControl

  Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
    MyBase.Initialize(app, viewNameSuffix, viewText)

    _graphControl = CType(View.ControlTable("uiGrid"), BaslerZedGraphControl)
    _graphControl.IsShowContextMenu = True
    _graphControl.IsShowPointValues = False
  End Sub

  Protected Overrides Function GetPhasorList() As String()
    Return _meterPhasorApp.MeterPriVoltagePhasorList
  End Function

  Protected Overrides Function GetPhasorScale() As IMeterPhasorApp.GraphScale()
    Return _meterPhasorApp.MeterPriVoltagePhasorScale
  End Function

  Protected Overrides Function GetPhasorKeys() As String()()
    Return _meterPhasorApp.MeterPriVoltagePhasorKeys
  End Function

  Protected Overrides Function GetPhasorLabels() As String()()
    Return _meterPhasorApp.MeterPriVoltagePhasorLabels
  End Function

  Protected Overrides Function GetGraphTitle() As String
    Return MLString.Ml_string(4236, "Primary Voltage") '"Primary Voltage"
  End Function

  ''' <summary>
  ''' Both candidates are turned into voltages with the same formulas as GetGraphScaleValue, minus
  ''' the 1.1 factor, so the comparison is unaffected by the margin.
  ''' </summary>
  Protected Overrides Function DetermineScaleRequired(scale1 As IMeterPhasorApp.GraphScale, scale2 As IMeterPhasorApp.GraphScale) As IMeterPhasorApp.GraphScale
    Dim retScale As IMeterPhasorApp.GraphScale
    Dim scales(1) As IMeterPhasorApp.GraphScale
    Dim scaleValues(1) As Double

    scales(0) = scale1
    scales(1) = scale2

    For loopIdx = 0 To 1
      Select Case scales(loopIdx)
        ' NominalTimesSqrt3 multiplies VNom by the VT ratio and √3, AuxNominal uses the auxiliary
        ' nominal and its VT ratio, and any other scale uses plain VNom times the VT ratio.
        Case IMeterPhasorApp.GraphScale.NominalTimesSqrt3
          scaleValues(loopIdx) = CType(App.GetRTSettingValue(_meterPhasorApp.MeterVNomKey), Double) *
                              CType(App.GetRTSettingValue(_meterPhasorApp.MeterVTRatioKey), Double) *
                              Math.Sqrt(3.0)
        Case IMeterPhasorApp.GraphScale.AuxNominal
          scaleValues(loopIdx) = CType(App.GetRTSettingValue(_meterPhasorApp.MeterVauxNomKey), Double) *
                              CType(App.GetRTSettingValue(_meterPhasorApp.MeterVTAuxRatioKey), Double)
        Case Else
          scaleValues(loopIdx) = CType(App.GetRTSettingValue(_meterPhasorApp.MeterVNomKey), Double) *
                              CType(App.GetRTSettingValue(_meterPhasorApp.MeterVTRatioKey), Double)
      End Select
    Next

    ' With VNom 120 and VT ratio 100, Nominal gives 12000. With an auxiliary nominal of 120 and
    ' ratio 50, AuxNominal gives 6000, so scale1 wins. Because the test is strict, equal values
    ' return scale2.
    If scaleValues(0) > scaleValues(1) Then
      retScale = scale1
    Else
      retScale = scale2
    End If

    Return retScale
  End Function

  Protected Overrides Function GetGraphScaleValue(scale As IMeterPhasorApp.GraphScale) As Double
    ' With VNom 120 and VT ratio 100, NominalTimesSqrt3 gives 120·100·1.7320508·1.1 ≈ 22863.07,
    ' which is shown as "(Full Scale = 22863.07V)" with no unit division.
    Select Case scale
      Case IMeterPhasorApp.GraphScale.NominalTimesSqrt3
        Return CType(App.GetRTSettingValue(_meterPhasorApp.MeterVNomKey), Double) * _
               CType(App.GetRTSettingValue(_meterPhasorApp.MeterVTRatioKey), Double) * _
               Math.Sqrt(3.0) * 1.1
      Case IMeterPhasorApp.GraphScale.AuxNominal
        Return CType(App.GetRTSettingValue(_meterPhasorApp.MeterVauxNomKey), Double) * _
               CType(App.GetRTSettingValue(_meterPhasorApp.MeterVTAuxRatioKey), Double) * 1.1
      Case Else
        Return CType(App.GetRTSettingValue(_meterPhasorApp.MeterVNomKey), Double) * _
               CType(App.GetRTSettingValue(_meterPhasorApp.MeterVTRatioKey), Double) * 1.1
    End Select
  End Function

  Protected Overrides Function GetGraphScaleDescription(scale As IMeterPhasorApp.GraphScale, Scaler As Double) As String
    '"(Full Scale = {0:0.00}V)"
    Return String.Format(MLString.Ml_string(8217, "(Full Scale = {0:0.00}V)"), (Scaler))
  End Function

  Protected Overrides Function IsConvertToXYRequired() As Boolean
    ' Returns True, unlike the power controller.
    Return True
  End Function

  Private Sub _graphControl_ContextMenuBuilder(ByVal sender As ZedGraph.ZedGraphControl, ByVal menuStrip As System.Windows.Forms.ContextMenuStrip, ByVal mousePt As System.Drawing.Point, ByVal objState As ZedGraph.ZedGraphControl.ContextMenuObjectState) Handles _graphControl.ContextMenuBuilder
    ' Each time the menu is built, its contents are handed to ZGphUtils.Menu.
    ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)
  End Sub

End Class
