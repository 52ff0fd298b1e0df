' Maps a setting's attribute group to a configuration-membership string that picks which attribute
' variant applies. The choice depends on the device model, power input, excitation option, unit
' system, nominal frequency, regulated field or analog input type. The constructor casts one
' application object to several interfaces, so that object must implement all of them.
' GetConfigurationMembership dispatches on the group name and hands the model, analog-input and
' threshold cases to private helpers. AppConfigOptions holds the strings that several branches
' return.
Imports Basler.IXSATRO.MainLibrary

Public Class ElementAttributesHelper

  Private _App As Basler.IXSATRO.MainLibrary.IApplication
  ''' <summary>
  ''' These three fields are other interface views of the same application object, each cast once in
  ''' the constructor.
  ''' </summary>
  Private _aemApp As Basler.IXSATRO.ScreenLibrary.IAEM
  Private _decs250 As IDECS_250
  Private _regApp As ScreenLibrary.IRegulation

  Public Sub New(app As Basler.IXSATRO.MainLibrary.IApplication)
    _App = app
    ' DirectCast throws InvalidCastException when app lacks the interface, so construction fails
    ' rather than leaving a field empty.
    _aemApp = DirectCast(app, Basler.IXSATRO.ScreenLibrary.IAEM)
    _decs250 = DirectCast(_App, IDECS_250)
    _regApp = DirectCast(_App, ScreenLibrary.IRegulation)
  End Sub

  ''' <summary>
  ''' This function deals with element attributes(excluding defunct strings,likes reboot) and configuration membership
  ''' </summary>
  ''' <param name="settingName">The full name of the setting: FormatID.ElementName.ItemName.AttributeGroup</param>
  ''' <param name="attributeGroup">The ElementAttributeName.ElementAttributeValue</param>
  ''' <remarks>The top of the file needs to bee the referencing of 'Basler.IXSATRO.MainLibrary'; 
  '''          The same as the actual application code needs to added in both this file and the main application file</remarks>
  Public Function GetConfigurationMembership(ByVal settingName As String, ByVal attributeGroup As String) As String
    ' The setting is looked up for every call but is used only by the threshold and analog-input
    ' branches.
    Dim setting As SettingNameCollection.SettingName = _App.Dac.SettingNames(settingName)
    Select Case attributeGroup
      Case "_81_Pickup_ATTR"
        Return "81 OU"
      Case "FieldCurrConfig_RatedAirGap_ATTR", "FieldCurrConfig_Rated_ATTR", "OelCurrentHighLevel", "OelCurrentLowLevel", "OelCurrentMidLevel", "Field Overcurrent Pickup"
        Return GetAppConfigStyle()
      Case "FieldVoltConfig_Rated_ATTR", "FieldVoltConfig_RatedAirGap_ATTR"
        ' VB's And binds tighter than Or, so this reads (250N with HighVoltage) Or 250E. A 250E
        ' therefore returns "DECS250N" whatever its power input, and a 250N with any other input
        ' returns "DECS250".
        If (_decs250.Model = IDECS_250.ModelType._250N And _decs250.PowerInput = IDECS_250.PowerInputType.HighVoltage) Or _decs250.Model = IDECS_250.ModelType._250E Then Return "DECS250N" Else Return "DECS250"
      Case "Field Overvoltage Pickup", "ExciterDiodeInhibitThreshold"
        If _decs250.Model = IDECS_250.ModelType._250E Then Return "DECS250E" Else Return "DECS250"
      Case "BridgeRatedFreqAttr"
        ' Only a 250N with the High power input gets the high-frequency bridge. Every other model
        ' or input, including any 250E, falls to BridgeLowFreq.
        If (_decs250.Model = IDECS_250.ModelType._250N And _decs250.PowerInput = IDECS_250.PowerInputType.High) Then Return "BridgeHighFreq" Else Return "BridgeLowFreq"
      Case "RtdInputScaledMeter", "ThermInputScaledMeter"
        ' The real-time value of key 500000001 decides the units here: 0 gives English, any other
        ' integer gives metric. CInt throws if the value is not numeric.
        If CInt(_App.GetRTSettingValueByKey("500000001")) = 0 Then Return "EnglishUnits" Else Return "MetricUnits"
      Case "RTDPickup", "TCPickup" '*use the system unit app property to get the unit*
        ' Unlike the meter branch above, this branch takes units from the application's
        ' system-unit mode rather than from a device value.
        If _App.SystemUnits = MainLibrary.IApplication.SystemUnitModes.English Then Return "EnglishUnits" Else Return "MetricUnits"
      Case "confProtPickup", "AnalogOutputParamMax", "AnalogOutputParamMin" '*Units are either C or F*
        Return GetThresholdAttribute(setting)
      Case "AnalogInputRawMeter"
        ' Whether the input is current or voltage comes from the per-input type list kept by the
        ' AEM interface.
        If GetAnalogInputRawMeterAttribute(setting) = ScreenLibrary.IAEM.AEMInputType.Current Then Return "AnalogInputModeCurrent"
        Return "AnalogInputModeVoltage"
      Case "logselectSampTime_ATTR" 'Nmhz 60 or 50 for DECS-250
        ' This is an exact string match: only "50" gives the 50 Hz variant, and every other value
        ' gives the 60 Hz one.
        If _App.GetSettingValueByKey("500000000") = "50" Then Return "Nominal Freq 50" Else Return "Nominal Freq 60"
      Case "OelSclSignal1", "OelSclSignal2", "OelSclSignal3"
        Return "Voltage Signal"
      Case "UelCurvePointKvar" ' return no value since the units are in watts/vars
        ' These groups return Nothing rather than the String.Empty given to unmatched groups.
        Return Nothing
      Case "AvrKd", "AvrTd", "FcrKd", "FvrKd", "FcrFvrTd"
        ' The derivative gain and time settings follow whichever field the regulation interface
        ' currently selects.
        If _regApp.FieldSelection = ScreenLibrary.IRegulation.FieldType.Exciter Then
          Return "ExciterField"
        Else
          Return "MainField"
        End If
      Case Else
        Return String.Empty
    End Select
  End Function

  ''' <summary>
  ''' A 250N returns DECS250N4 with the Hidden_23A power input and DECS250N otherwise. A 250E maps
  ''' excitation option B or C to its own bridge and any other option to BridgeA. Any other model
  ''' returns DECS250.
  ''' </summary>
  Private Function GetAppConfigStyle() As String
    Select Case _decs250.Model
      Case IDECS_250.ModelType._250N
        If _decs250.PowerInput = IDECS_250.PowerInputType.Hidden_23A Then
          Return AppConfigOptions.DECS250N4
        Else
          Return AppConfigOptions.DECS250N
        End If
      Case IDECS_250.ModelType._250E
        Select Case _decs250.ExcitationCurrent
          Case IDECS_250.ExcitationOptions.B : Return AppConfigOptions.DECS250E_BridgeB
          Case IDECS_250.ExcitationOptions.C : Return AppConfigOptions.DECS250E_BridgeC
          Case Else : Return AppConfigOptions.DECS250E_BridgeA
        End Select
      Case Else : Return AppConfigOptions.DECS250
    End Select
  End Function

  ''' <summary>
  ''' The setting name gives a 1-based input number. A name outside the eight listed leaves
  ''' settingNumber at 0, so the lookup index becomes -1.
  ''' </summary>
  Private Function GetAnalogInputRawMeterAttribute(ByVal setting As SettingNameCollection.SettingName) As ScreenLibrary.IAEM.AEMInputType
    Dim settingNumber As Integer
    Select Case setting.SettingName
      Case "AemMetering.AnalogInput1RawValue"
        settingNumber = 1
      Case "AemMetering.AnalogInput2RawValue"
        settingNumber = 2
      Case "AemMetering.AnalogInput3RawValue"
        settingNumber = 3
      Case "AemMetering.AnalogInput4RawValue"
        settingNumber = 4
      Case "AemMetering.AnalogInput5RawValue"
        settingNumber = 5
      Case "AemMetering.AnalogInput6RawValue"
        settingNumber = 6
      Case "AemMetering.AnalogInput7RawValue"
        settingNumber = 7
      Case "AemMetering.AnalogInput8RawValue"
        settingNumber = 8
    End Select
    ' The list is indexed from zero, so "AemMetering.AnalogInput3RawValue" becomes 3 and then
    ' reads index 2.
    Return _aemApp.RemoteAnalogInputTypes(settingNumber - 1)
  End Function

  Private Function GetThresholdAttribute(ByVal setting As SettingNameCollection.SettingName) As String
    ' This builds the sibling selector from the first name segment. For example, "Prot1.Pickup"
    ' becomes "Prot1.ParamSelection".
    Dim paramSetting As String = _
      String.Format("{0}.{1}", setting.SettingName.Split("."c)(0), "ParamSelection")
    ' The selector's string value is converted with CInt and then cast to the enum, so a
    ' non-numeric value throws.
    Dim config As IDECS_250.ConfigProtectionParams = CType(CInt(_App.GetSettingValue(paramSetting)), IDECS_250.ConfigProtectionParams)
    Select Case config
      ' The eight RTD inputs and the two thermistor inputs are temperatures, so they take degree
      ' units.
      Case IDECS_250.ConfigProtectionParams.RTDIn1, IDECS_250.ConfigProtectionParams.RTDIn2,
           IDECS_250.ConfigProtectionParams.RTDIn3, IDECS_250.ConfigProtectionParams.RTDIn4,
           IDECS_250.ConfigProtectionParams.RTDIn5, IDECS_250.ConfigProtectionParams.RTDIn6,
           IDECS_250.ConfigProtectionParams.RTDIn7, IDECS_250.ConfigProtectionParams.RTDIn8,
           IDECS_250.ConfigProtectionParams.Therm1, IDECS_250.ConfigProtectionParams.Therm2
        ' English system units give the Fahrenheit variant; any other mode gives Celsius.
        If _App.SystemUnits = MainLibrary.IApplication.SystemUnitModes.English Then
          Return AppConfigOptions.ConfigProtectF
        Else
          Return AppConfigOptions.ConfigProtectC
        End If
      Case Else
        ' Every other monitored parameter has no temperature unit.
        Return AppConfigOptions.ConfigProtectNoUnit
    End Select
  End Function

End Class

''' <summary>
''' These are the membership strings the helper returns. Several branches above return equal
''' literals instead of these constants, so editing a constant does not change those branches.
''' </summary>
Public Class AppConfigOptions

  Public Const _81OU As String = "81 OU"
  Public Const AnalogInputModeCurrent As String = "AnalogInputModeCurrent"
  Public Const AnalogInputModeVoltage As String = "AnalogInputModeVoltage"
  Public Const BridgeHighFreq As String = "BridgeHighFreq"
  Public Const BridgeLowFreq As String = "BridgeLowFreq"
  Public Const ConfigProtectC As String = "ConfigProtectC"
  Public Const ConfigProtectF As String = "ConfigProtectF"
  Public Const ConfigProtectNoUnit As String = "ConfigProtectNoUnit"
  Public Const DECS250 As String = "DECS250"
  Public Const DECS250N As String = "DECS250N"
  Public Const DECS250N4 As String = "DECS250N4"
  Public Const DECS250E As String = "DECS250E"
  Public Const DECS250E_BridgeA As String = "DECS250E_BridgeA"
  Public Const DECS250E_BridgeB As String = "DECS250E_BridgeB"
  Public Const DECS250E_BridgeC As String = "DECS250E_BridgeC"
  Public Const EnglishUnits As String = "EnglishUnits"
  Public Const MetricUnits As String = "MetricUnits"
  Public Const NominalFreq50 As String = "Nominal Freq 50"
  Public Const NominalFreq60 As String = "Nominal Freq 60"
  Public Const TemperatureSignal As String = "Temperature Signal"
  Public Const VoltageSignal As String = "Voltage Signal"

  Public Const ExciterField As String = "ExciterField"
  Public Const MainField As String = "MainField"

End Class
