' Maps a setting's attribute group to the configuration-membership key that selects which variant
' of the setting applies under the device's current configuration. GetConfigurationMembership
' reads the CT mode, battery voltage, system units or pressure units and returns one of the
' AppConfigOptions constants. Unknown groups and unknown pressure units yield an empty string.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.DeviceLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class ElementAttributesHelper

    Private _app As IApplication
    ''' <summary>
    ''' The same application object seen through IDGC2020ES; the conversion in New throws if app
    ''' does not implement that interface.
    ''' </summary>
    Private _dgc2020es As IDGC2020ES

    Public Sub New(ByVal app As IApplication)
        _app = app
        _dgc2020es = app
    End Sub

    Public Function GetConfigurationMembership(ByVal settingName As String, ByVal attributeGroup As String) As String

        Dim fso As SettingsFileObject = _app.Dac.SettingNames(settingName)
        Dim cMembershipStr As String

        Select Case attributeGroup

            Case "51_Pickup"
                ' Any CT mode other than 1A falls to the 5A key.
                If _dgc2020es.CT = IDGC2020ES.CtModes._1A Then
                    cMembershipStr = AppConfigOptions._1A
                Else
                    cMembershipStr = AppConfigOptions._5A
                End If

            ' Frequency groups always use the combined 50Hz:60Hz key, whatever the device state.
            Case "BusDetectionFreqRange", "FrequencyPU"
                cMembershipStr = AppConfigOptions._50Hz60Hz

            Case "LowBatterVoltLevel", "WeakBattVoltLevel"
                If _dgc2020es.BatteryVoltage = IDGC2020ES.BatteryVoltages._12volt Then
                    cMembershipStr = AppConfigOptions._12V
                Else
                    cMembershipStr = AppConfigOptions._24V
                End If

            ' Coolant temperature groups follow the application's system units rather than any
            ' device-specific setting.
            Case "HiCoolantPU", "LowCoolantTemp"
                If _app.SystemUnits = IApplication.SystemUnitModes.English Then
                    cMembershipStr = AppConfigOptions.EnglishUnits
                Else
                    cMembershipStr = AppConfigOptions.MetricUnits
                End If

            Case "CrankSettingsDisconnectPres", "OilPressurePU"
                Select Case _dgc2020es.PressureUnits
                    Case IDGC2020ES.MetricPressureUnits.Bar
                        cMembershipStr = AppConfigOptions.ConfigProtectBar
                    Case IDGC2020ES.MetricPressureUnits.kPa
                        cMembershipStr = AppConfigOptions.ConfigProtectkPa
                    Case IDGC2020ES.MetricPressureUnits.PSI
                        cMembershipStr = AppConfigOptions.ConfigProtectPSI
                    Case Else
                        cMembershipStr = String.Empty
                End Select

            Case Else
                cMembershipStr = String.Empty
        End Select

        Return cMembershipStr
    End Function

End Class

''' <summary>
''' Keys returned by ElementAttributesHelper. Most values equal their constant names, but 1A, 5A and
''' 50Hz:60Hz do not.
''' </summary>
Public Class AppConfigOptions
    Public Const _12V As String = "_12V"
    Public Const _24V As String = "_24V"
    Public Const _1A As String = "1A"
    Public Const _50Hz60Hz As String = "50Hz:60Hz"
    Public Const _5A As String = "5A"
    Public Const ConfigProtectBar As String = "ConfigProtectBar"
    Public Const ConfigProtectkPa As String = "ConfigProtectkPa"
    Public Const ConfigProtectPSI As String = "ConfigProtectPSI"
    Public Const EnglishUnits As String = "EnglishUnits"
    Public Const MetricUnits As String = "MetricUnits"
End Class
