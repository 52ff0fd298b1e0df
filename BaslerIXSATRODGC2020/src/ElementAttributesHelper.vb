' Maps a setting name and its attribute group to one of the AppConfigOptions IDs, so a screen can
' show the variant that matches the device's current configuration. GetConfigurationMembership is
' the entry point. Most groups read one device property through the IDGC2020 or IApplication view
' of the app. The time-dial and analog-input groups call the private helpers to read a related
' setting's value or an AEM input type. All three interface fields refer to the one app object
' given to the constructor.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class ElementAttributesHelper

    Const F_CURVE_INDEX As Integer = 16 'F is 16

#Region "Class Variables"

    Private _app As IApplication
    Private _aemApp As IAEM
    Private _dgc2020 As IDGC2020

#End Region

#Region "Constructor"

    ''' <summary>
    ''' The same object is assigned to all three interface fields, so it must implement
    ''' IApplication, IAEM and IDGC2020, or the conversion fails when the helper is built.
    ''' </summary>
    Public Sub New(ByVal app As IApplication)
        _app = app
        _aemApp = app
        _dgc2020 = app
    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' For a given setting, return the string ID that we use to assign to the design time attribute "ConfigurationOptionID"
    ''' </summary>
    ''' <param name="settingName">setting name that we want the membership for</param>
    ''' <param name="attributeGroup">This is the property name of the custom attribute</param>
    ''' <returns>the string value of the screen to show for this setting or string.empty if we should show all screens</returns>
    ''' <remarks>We use the string returned to create a custom attribute for both design time and run time customizations.</remarks>
    Public Function GetConfigurationMembership(ByVal settingName As String, ByVal attributeGroup As String) As String

        ' Looked up on every call, though only the time-dial and aemInput groups use it.
        Dim setName As SettingNameCollection.SettingName = _app.Dac.SettingNames(settingName)

        Select Case attributeGroup
            Case "51_Pickup"
                ' Any CT mode other than _1A yields the 5A option.
                If _dgc2020.CT = IDGC2020.CtModes._1A Then
                    Return AppConfigOptions._1A
                Else
                    Return AppConfigOptions._5A
                End If
            Case "WeakBattVoltLevel", "LowBatterVoltLevel"
                If _dgc2020.BatteryVoltage = IDGC2020.BatteryVoltages._12V Then
                    Return AppConfigOptions._12V
                Else
                    Return AppConfigOptions._24V
                End If
            Case "51_TimeDial"
                ' Strips "TimeDial" from the object ID, so an ID such as "X:TimeDial" becomes
                ' "X:". The string overload then reads the screen object "X:Curve" in group 0. A
                ' curve value of 16 gives F and any other value gives NF.
                Dim curveString As String = setName.ObjectId.Replace("TimeDial", "")
                If CInt(GetAssociatedSettingValue(curveString, "Curve")) = F_CURVE_INDEX Then
                    Return AppConfigOptions.F
                Else
                    Return AppConfigOptions.NF
                End If
            Case "FrequencyPU", "BusDetectionFreqRange"
                If _dgc2020.GenFrequency = IDGC2020.GenFrequencyModes._5060 Then
                    Return AppConfigOptions._50Hz60Hz
                Else
                    Return AppConfigOptions._400Hz
                End If
            Case "RemoteTempRange", "RemoteThermCplRange", "HiCoolantPU", "LowCoolantTemp"
                If _app.SystemUnits = IApplication.SystemUnitModes.English Then
                    Return AppConfigOptions.EnglishUnits
                Else
                    Return AppConfigOptions.MetricUnits
                End If
            Case "CrankSettingsDisconnectPres", "OilPressurePU"
                ' A pressure unit with no matching case returns an empty string.
                Select Case _dgc2020.PressureUnits
                    Case IDGC2020.MetricPressureUnits.Bar
                        Return AppConfigOptions.ConfigProtectBar
                    Case IDGC2020.MetricPressureUnits.kPa
                        Return AppConfigOptions.ConfigProtectkPa
                    Case IDGC2020.MetricPressureUnits.PSI
                        Return AppConfigOptions.ConfigProtectPSI
                    Case Else
                        Return String.Empty
                End Select
            Case "ThermInputScaledMeter", "RtdInputScaledMeter"
                ' The runtime setting is read as an integer: 0 selects English units and any other
                ' value selects Metric.
                Select Case CInt(_app.GetRTSettingValueByKey("458755"))
                    Case 0
                        Return AppConfigOptions.EnglishUnits
                    Case Else
                        Return AppConfigOptions.MetricUnits
                End Select
            Case "aemInput"
                If Me.GetAnalogInputRawMeterAttribute(setName) = IAEM.AEMInputType.Current Then
                    Return AppConfigOptions.AnalogInputModeCurrent
                Else
                    Return AppConfigOptions.AnalogInputModeVoltage
                End If
            Case Else
                Return String.Empty
        End Select

    End Function

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Maps the eight aem1 input setting names to input numbers 1 to 8, then reads the zero-based
    ''' RemoteAnalogInputTypes list. For example, aem1Input3 gives InputNum 3 and reads list entry
    ''' 2.
    ''' </summary>
    Private Function GetAnalogInputRawMeterAttribute(ByVal setting As SettingNameCollection.SettingName) As IAEM.AEMInputType
        Dim InputNum As Integer

        Select Case setting.Name
            Case "aem1ToDgcRealTimeGroup.aem1Input1"
                InputNum = 1
            Case "aem1ToDgcRealTimeGroup.aem1Input2"
                InputNum = 2
            Case "aem1ToDgcRealTimeGroup.aem1Input3"
                InputNum = 3
            Case "aem1ToDgcRealTimeGroup.aem1Input4"
                InputNum = 4
            Case "aem1ToDgcRealTimeGroup.aem1Input5"
                InputNum = 5
            Case "aem1ToDgcRealTimeGroup.aem1Input6"
                InputNum = 6
            Case "aem1ToDgcRealTimeGroup.aem1Input7"
                InputNum = 7
            Case "aem1ToDgcRealTimeGroup.aem1Input8"
                InputNum = 8
        End Select

        Return _aemApp.RemoteAnalogInputTypes(InputNum - 1)
    End Function

    ''' <summary>
    ''' Keeps the object ID up to and including its first colon, so "A:B" gives "A:". With no colon,
    ''' IndexOf returns -1 and the base ID is empty. The setting's group number is passed on to
    ''' choose the key.
    ''' </summary>
    Private Function GetAssociatedSettingValue(ByVal baseSetting As SettingNameCollection.SettingName, ByVal associatedControl As String) As String
        Dim baseID As String = baseSetting.ObjectId.Substring(0, baseSetting.ObjectId.IndexOf(":"c) + 1)
        Return GetAssociatedSettingValue(baseID, associatedControl, baseSetting.GroupNumber)
    End Function


    ''' <summary>
    ''' Appends the control name to the base ID to find the screen object. It then splits that
    ''' object's comma-separated setting keys and reads the value of the key at groupNumber; the
    ''' default of 0 takes the first key.
    ''' </summary>
    Private Function GetAssociatedSettingValue(ByVal baseID As String, ByVal associatedControl As String, Optional ByVal groupNumber As Integer = 0) As String

        Dim screenObjID As String = String.Format("{0}{1}", baseID, associatedControl)
        Dim value As String = _app.GetSettingValueByKey(_app.Dac.ScreenObjects(screenObjID, _app.ActiveCCData).SettingKey.Split(CChar(","))(groupNumber))
        Return value
    End Function
#End Region

End Class
