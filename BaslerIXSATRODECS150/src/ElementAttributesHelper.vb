' Maps a setting's attribute group to the configuration option that picks its display variant,
' such as units, nominal frequency, CT secondary rating or field-current basis. The answer comes
' either from the current value of another device setting or from the application's system-units
' mode. Configurable-protection pickups look up the parameter selected for the same element and
' choose °F, °C or no unit from it. Unknown groups yield an empty string, while
' "UelCurvePointKvar" yields Nothing.
Imports Basler.IXSATRO.MainLibrary

Public Class ElementAttributesHelper

    Private _app As IApplication
    Private _decs150 As IDECS_150

    Public Sub New(app As IApplication)
        _app = app
        ' The cast throws if the application does not also implement IDECS_150, so this helper
        ' only works for DECS-150 applications.
        _decs150 = CType(_app, IDECS_150)
    End Sub

    Public Function GetConfigurationMembership(settingName As String, attributeGroup As String) As String

        ' The lookup runs for every group, but only "confProtPickup" uses the result.
        Dim setting As SettingNameCollection.SettingName = _app.Dac.SettingNames(settingName)

        Select Case attributeGroup
            Case "_81_Pickup_ATTR"
                Return AppConfigOptions._81OU
            Case "RtdInputScaledMeter", "ThermInputScaledMeter"
                ' These meter groups read the real-time copy of setting 500000001, where 0 means
                ' English units. The pickup groups below use SystemUnits instead.
                If CInt(_app.GetRTSettingValueByKey("500000001")) = 0 Then
                    Return AppConfigOptions.EnglishUnits
                Else
                    Return AppConfigOptions.MetricUnits
                End If
            Case "RTDPickup", "TCPickup"
                If _app.SystemUnits = IApplication.SystemUnitModes.English Then
                    Return AppConfigOptions.EnglishUnits
                Else
                    Return AppConfigOptions.MetricUnits
                End If
            Case "confProtPickup"
                Return GetThresholdAttribute(setting)
            Case "logselectSampTime_ATTR"
                ' The value is compared as text, so only exactly "50" selects 50 Hz, and any other
                ' value falls back to 60 Hz.
                If _app.GetSettingValueByKey("500000000") = "50" Then
                    Return AppConfigOptions.NominalFreq50
                Else
                    Return AppConfigOptions.NominalFreq60
                End If
            Case "OelSclSignal1", "OelSclSignal2", "OelSclSignal3"
                Return AppConfigOptions.VoltageSignal
            Case "CurrConfig_RatioSecondary_ATTR"
                If _app.GetSettingValueByKey("503000003") = "1" Then
                    Return AppConfigOptions._1A
                Else
                    Return AppConfigOptions._5A
                End If
            Case "UelCurvePointKvar"
                'This group is to get the Kvar Unit.
                Return Nothing
            Case "OelCurrentHighLevel", "OelCurrentMidLevel", "OelCurrentLowLevel", "FieldCurrConfig_Rated_ATTR"
                ' A reduced current output overrides the ambient choice. Only other output types
                ' look at setting 500000025, where "0" selects the 70 ambient rating and any other
                ' value selects 55.
                If _decs150.CurrentOutput = IDECS_150.CurrentOutputType.R Then
                    Return AppConfigOptions.ReducedFieldCurrent
                Else
                    If _app.GetSettingValueByKey("500000025") = "0" Then
                        Return AppConfigOptions.Ambient70
                    Else
                        Return AppConfigOptions.Ambient55
                    End If
                End If
            Case Else
                Return String.Empty
        End Select
    End Function

    Private Function GetThresholdAttribute(ByVal setting As SettingNameCollection.SettingName) As String
        ' The element prefix is everything before the first dot. For example, "ConfProt1.Pickup"
        ' leads to the sibling setting "ConfProt1.ParamSelection".
        Dim groups As String() = setting.Name.Split(New Char() {"."c})
        Dim frequencySetting As String = String.Format("{0}.{1}", groups(0), "ParamSelection")

        ' The selected parameter's value is cast to ConfigProtectionParams. Only thermal and RTD
        ' inputs carry a temperature unit.
        Select Case CType(_app.GetSettingValue(frequencySetting), IDECS_150.ConfigProtectionParams)

            Case IDECS_150.ConfigProtectionParams.Therm1, IDECS_150.ConfigProtectionParams.Therm2, _
                 IDECS_150.ConfigProtectionParams.RTDIn1, IDECS_150.ConfigProtectionParams.RTDIn2, _
                 IDECS_150.ConfigProtectionParams.RTDIn3, IDECS_150.ConfigProtectionParams.RTDIn4, _
                 IDECS_150.ConfigProtectionParams.RTDIn5, IDECS_150.ConfigProtectionParams.RTDIn6, _
                 IDECS_150.ConfigProtectionParams.RTDIn7, IDECS_150.ConfigProtectionParams.RTDIn8
                If _app.SystemUnits = IApplication.SystemUnitModes.English Then
                    Return AppConfigOptions.ConfigProtectF
                Else
                    Return AppConfigOptions.ConfigProtectC
                End If
            Case Else
                Return AppConfigOptions.ConfigProtectNoUnit

        End Select

    End Function


End Class
