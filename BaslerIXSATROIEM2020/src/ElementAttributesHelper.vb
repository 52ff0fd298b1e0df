Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

''' <summary>
''' Maps a setting's attribute group to the AppConfigOptions string for the active configuration.
''' </summary>
Public Class ElementAttributesHelper

#Region "Private Members"

    Private _app As IApplication
    Private _aemApp As IAEM
    Private _iem2020 As IIEM2020

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="app">IApplication object</param>
    Public Sub New(ByVal app As IApplication)
        _app = app
        ' The application object must implement IAEM and IIEM2020. CType throws
        ' InvalidCastException at construction if it does not.
        _aemApp = CType(app, IAEM)
        _iem2020 = CType(app, IIEM2020)
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Returns String.Empty for an unlisted attribute group. It also returns String.Empty when the
    ''' pressure units match none of the three listed cases.
    ''' </summary>
    Public Function GetConfigurationMembership(ByVal settingName As String, ByVal attributeGroup As String) As String

        Dim iSetting = _app.Dac.SettingNames(settingName)
        Select Case attributeGroup
            Case "LowBatterVoltLevel", "WeakBattVoltLevel"
                'Note that we only need one of the low battery level attributes because only one can be active.
                If _iem2020.BatteryVoltage = IIEM2020.BatteryVoltOptions._12V Then
                    Return AppConfigOptions._12V
                Else
                    Return AppConfigOptions._24V
                End If
            Case "HiCoolantPU", "LowCoolantTemp", "RemoteTempRange", "RemoteThermCplRange"
                'Note that we only need one of the coolant temp attributes because they are always both displayed at the same time.
                If _app.SystemUnits = IApplication.SystemUnitModes.EnglishUnits Then
                    Return AppConfigOptions.EnglishUnits
                Else
                    Return AppConfigOptions.MetricUnits
                End If
            Case "CrankSettingsDisconnectPres", "OilPressurePU"
                Select Case _iem2020.PressureUnits
                    Case IIEM2020.MetricPressureUnits.Bar
                        Return AppConfigOptions.ConfigProtectBar
                    Case IIEM2020.MetricPressureUnits.kPa
                        Return AppConfigOptions.ConfigProtectkPa
                    Case IIEM2020.MetricPressureUnits.PSI
                        Return AppConfigOptions.ConfigProtectPSI
                End Select
            Case "RtdInputScaledMeter", "ThermInputScaledMeter"
                ' A value of 0 for this key selects English units, and any other value selects
                ' metric. CInt throws if the value is not numeric.
                If CInt(_app.GetRTSettingValueByKey("458754")) = 0 Then
                    Return AppConfigOptions.EnglishUnits
                End If
                Return AppConfigOptions.MetricUnits
            Case "aemInput"
                'Determine if the input is configured for Voltage or Current
                If GetAnalogInputRawMeterAttribute(iSetting) = IAEM.AEMInputType.Current Then
                    Return AppConfigOptions.AnalogInputModeCurrent
                Else
                    Return AppConfigOptions.AnalogInputModeVoltage
                End If
        End Select
        Return String.Empty
    End Function

    ''' <summary>
    ''' Maps aem1Input1 to aem1Input8 to zero-based indexes 0 to 7 of RemoteAnalogInputTypes. For
    ''' example, aem1Input3 reads index 2.
    ''' </summary>
    Private Function GetAnalogInputRawMeterAttribute(ByVal setting As SettingNameCollection.SettingName) As IAEM.AEMInputType
        'Determine which aem input the setting is for since they all point to the same telesetup.

        Dim settingName As String = setting.Name
        Dim modeNum As Int32
        Select Case settingName
            Case "aem1ToDgcRealTimeGroup.aem1Input1"
                modeNum = 1
            Case "aem1ToDgcRealTimeGroup.aem1Input2"
                modeNum = 2
            Case "aem1ToDgcRealTimeGroup.aem1Input3"
                modeNum = 3
            Case "aem1ToDgcRealTimeGroup.aem1Input4"
                modeNum = 4
            Case "aem1ToDgcRealTimeGroup.aem1Input5"
                modeNum = 5
            Case "aem1ToDgcRealTimeGroup.aem1Input6"
                modeNum = 6
            Case "aem1ToDgcRealTimeGroup.aem1Input7"
                modeNum = 7
            Case "aem1ToDgcRealTimeGroup.aem1Input8"
                modeNum = 8
        End Select
        Return _aemApp.RemoteAnalogInputTypes(modeNum - 1)
    End Function

    ''' <summary>
    ''' baseID keeps the text up to and including the first ':'. For example, "abc:xyz" gives
    ''' "abc:". With no ':' present, baseID is empty.
    ''' </summary>
    Private Function GetAssociatedSettingValue(ByVal baseSetting As SettingNameCollection.SettingName, _
                                             ByVal associatedControl As String) As String
        'Get the first part of the ObjectName from the base setting.
        Dim baseID As String = baseSetting.ObjectId.Substring(0, baseSetting.ObjectId.IndexOf(":"c) + 1)

        Return GetAssociatedSettingValue(baseID, associatedControl, baseSetting.GroupNumber)
    End Function

    ''' <summary>
    ''' SettingKey holds one key per group, separated by commas, and groupNumber picks the
    ''' zero-based entry. For example, "k0,k1,k2" with group 1 gives "k1".
    ''' </summary>
    Private Function GetAssociatedSettingValue(ByVal baseID As String, ByVal associatedControl As String, _
                                               Optional ByVal groupNumber As Integer = 0) As String
        'Get the ObjectName for the associated object we need
        Dim associatedObjectID As String = String.Format("{0}{1}", baseID, associatedControl)

        'Get the setting key for the controls, and parse the key based on the group number
        Dim settingKey As String = _app.Dac.ScreenObjects(associatedObjectID, _app.ActiveCCData).SettingKey.Split(","c)(groupNumber)

        Return _app.GetSettingValueByKey(settingKey)

    End Function
#End Region

End Class
