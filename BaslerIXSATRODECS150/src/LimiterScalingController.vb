''' <summary>
''' Converts the OEL and SCL scale-point signal readings between volts and temperature degrees on
''' the settings screen. When the view's generated controls are added, it registers
''' VoltDegreeConversion as a special display unit for nine point controls. UseSpecialDisplayUnit
''' turns that unit on for a control only while the matching scale-enable setting is above 1.
''' Changes to either enable setting, and each view update, re-run the range handlers, which refresh
''' the affected control groups so the current unit choice shows.
''' </summary>
Public Class LimiterScalingController
  Inherits MainLibrary.BaseSettingsController


#Region " Variables "

  ''' <summary>
  ''' The voltage side of the scaling spans -10 V to +10 V (min -10 plus range 20), and every
  ''' conversion maps this span linearly onto the degree span.
  ''' </summary>
  Private Const voltageRange As Integer = 20
  Private Const voltageMin As Integer = -10


#End Region

#Region " Properties "

#End Region


#Region "Public constructor"
  Public Sub New()
    MyBase.New()
  End Sub

#End Region

#Region " Initialization "


  Private Sub LimiterScalingController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
    AddRule("OELScaleEnable", AddressOf OELRangeChanged)
    AddRule("SCLScaleEnable", AddressOf SCLRangeChanged)
    AddSpecialDisplayUnit(_oelPointSignalControls, String.Empty,
                          AddressOf VoltDegreeConversion, "", False)
    AddSpecialDisplayUnit(_sclPointSignalControls, String.Empty,
                      AddressOf VoltDegreeConversion, "", False)

  End Sub

  Private Sub _LimiterScalingController_ControlsUpdated() Handles MyBase.BeforeViewUpdated
    OELRangeChanged()
    SCLRangeChanged()
  End Sub

  Private _oelPointSignalControls As String() = _
       {
       "SummingPointScalePoint1Signal", _
       "SummingPointScalePoint2Signal", _
       "SummingPointScalePoint3Signal", _
       "TakeoverScalePoint1Signal", _
       "TakeoverScalePoint2Signal", _
       "TakeoverScalePoint3Signal"}

  Private _sclPointSignalControls As String() = _
     {
     "SCLScalePoint1Signal", _
     "SCLScalePoint2Signal", _
     "SCLScalePoint3Signal"}


  ''' <summary>
  ''' Example: a control from the SCL list gets False while SCLScaleEnable is 1, so it keeps its
  ''' normal unit, and gets True once the setting is 2.
  ''' </summary>
  Protected Overrides Function UseSpecialDisplayUnit(ByVal ctl As Basler.IXSATRO.CustomControls.INumericControl) As Boolean
    If Array.IndexOf(_oelPointSignalControls, ctl.ControlName) <> -1 AndAlso CInt(GetSettingValueFromMemory("OELScaleEnable")) > 1 Then
      Return True
    ElseIf Array.IndexOf(_sclPointSignalControls, ctl.ControlName) <> -1 AndAlso CInt(GetSettingValueFromMemory("SCLScaleEnable")) > 1 Then
      Return True
    End If
    Return False
  End Function


#End Region

#Region " Private Methods "

  ''' <summary>
  ''' Does the unit conversion from volts to degrees and vice versa
  ''' </summary>
  ''' <param name="setting">The value of the signal</param>
  ''' <param name="undo">If true, convert from degrees to volts. If false, convert from volts to degrees.</param>
  ''' <param name="degreeMin">The degrees of the minimum value</param>
  ''' <param name="degreeRange">The range of the degrees</param>
  ''' <returns>The number of degrees or volts</returns>
  ''' <remarks></remarks>
  Private Function ConvertVoltsToDegrees(ByVal setting As Double, ByVal undo As Boolean, ByVal degreeMin As Integer, ByVal degreeRange As Integer) As Double
    ' With undo False the result is volts: in Celsius (min -50, range 300) a setting of 100 gives
    ' 150*20/300-10 = 0 V. With undo True, 0 V gives 10*300/20-50 = 100, so the two branches are
    ' exact inverses.
    If undo = False Then
      Return (setting - degreeMin) * voltageRange / degreeRange + voltageMin 'convert from device value to volts
    Else
      Return (setting - voltageMin) * degreeRange / voltageRange + degreeMin ' convert from volts to device value
    End If
  End Function

  Private Function VoltDegreeConversion(ByVal controlName As String, ByVal e As Basler.IXSATRO.CustomControls.SpecialConversionEventArgs) As Double
    Dim degreeMin As Integer
    Dim degreeRange As Integer
    ' Fahrenheit uses -58..482 and Celsius -50..250, which are the same temperatures, so -10 V and
    ' +10 V mark the same points in either unit.
    If App.SystemUnits = MainLibrary.IApplication.SystemUnitModes.F Then
      degreeMin = -58
      degreeRange = 540

    Else
      degreeMin = -50
      degreeRange = 300
    End If
    Return ConvertVoltsToDegrees(e.Value, e.Undo, degreeMin, degreeRange)
  End Function

  ''' <summary>
  ''' Same as VoltDegreeConversion but always uses the Fahrenheit span, whatever App.SystemUnits is.
  ''' </summary>
  Private Function VoltDegreeFConversion(ByVal controlName As String, ByVal e As Basler.IXSATRO.CustomControls.SpecialConversionEventArgs) As Double
    Dim degreeRange As Integer = 540
    Dim degreeMin As Integer = -58
    Return ConvertVoltsToDegrees(e.Value, e.Undo, degreeMin, degreeRange)
  End Function

  Private Function VoltDegreeCConversion(ByVal controlName As String, ByVal e As Basler.IXSATRO.CustomControls.SpecialConversionEventArgs) As Double
    Dim degreeRange As Integer = 300
    Dim degreeMin As Integer = -50
    Return ConvertVoltsToDegrees(e.Value, e.Undo, degreeMin, degreeRange)
  End Function

  ''' <summary>
  ''' Does nothing before the controller is Initialized. After that it refreshes both OEL groups,
  ''' re-reports the focused control and refreshes the column containers' layout.
  ''' </summary>
  Private Sub OELRangeChanged()
    If Initialized Then
      UpdateChildControls(View.ControlTable("SummingPointScale"))
      UpdateChildControls(View.ControlTable("TakeoverScale"))
      NotifySettingControlHasFocus(View, CType(View, System.Windows.Forms.ContainerControl).ActiveControl)
      LayoutController.RefreshColumnContainerControls()
    End If
  End Sub

  Private Sub SCLRangeChanged()
    If Initialized Then
      UpdateChildControls(View.ControlTable("SCLScale"))
      NotifySettingControlHasFocus(View, CType(View, System.Windows.Forms.ContainerControl).ActiveControl)
      LayoutController.RefreshColumnContainerControls()
    End If
  End Sub

#End Region

End Class
