' Controllers for generator settings screens react to changes in NFPA level, system units, metric
' pressure units, fuel level source and low-line input. SystemSettingsController keeps the last
' known NFPA level, system units and pressure units in fields that ControlsUpdated resyncs from
' the controls, and its rule handlers compare each new selection against them to detect a real
' change. A units change checks eight configurable protection items, asks the user, then rescales
' and clamps their values while those fields still hold the old units, and passes the results to
' SaveAndSendDataToDevice. The two smaller controllers set up per-unit displays and enable scale
' factor controls from the low-line state.
Imports System.Windows.Forms
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports MetricPressureUnits = Basler.IXSATRO.DGC_2020.IDGC2020.MetricPressureUnits
Imports Basler.IXSATRO.MainLibrary
Imports SystemUnitModes = Basler.IXSATRO.MainLibrary.IApplication.SystemUnitModes
Imports Basler.Utilities

Public Class SystemSettingsController
    Inherits AppController

    ''' <summary>
    ''' Index of the fuel level source list that selects no source.
    ''' </summary>
    Private Enum FuelLevelSource
        Unused = 0
    End Enum

    ''' <summary>
    ''' Conversion factors for the Scale functions. Protection values are handled as whole numbers
    ''' scaled by CONFIGPROTSCALING, so each formula divides by 100, converts, then multiplies by
    ''' 100 again; the two 100s cancel, leaving value times or divided by the factor.
    ''' </summary>
    Private Const LITERSCALEFACTOR As Double = 3.7854
    Private Const KPASCALEFACTOR As Double = 0.145
    Private Const BARSCALEFACTOR As Double = 14.5
    Private Const TEMPMULTIPLIER As Double = 1.8
    Private Const TEMPADDER As Integer = 32
    Private Const CONFIGPROTSCALING As Integer = 100
    ''' <summary>
    ''' Clamp range for every rescaled protection value. It is read once from the first value
    ''' setting of ConfigProtect1 and then applied to all eight items.
    ''' </summary>
    Private _configProtMin As Double
    Private _configProtMax As Double

    ''' <summary>
    ''' Each of the three assignments moves a panel up into the slot of the next one, so they must
    ''' run in this order to read each Top before it is overwritten. After them
    ''' Panel2NumFlyWheelTeethx10 shares the NumFlyWheelTeeth slot; ControlsUpdated shows only one
    ''' of the two.
    ''' </summary>
    Private Sub SystemSettingsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddCheckedHandler("Nfpa0", AddressOf Nfpa0_CheckedChanged)
        AddCheckedHandler("Nfpa1", AddressOf Nfpa1_CheckedChanged)
        AddCheckedHandler("Nfpa2", AddressOf Nfpa2_CheckedChanged)
        AddRule("NfpaLevel", AddressOf NfpaClicked)
        AddRule("AutoConfigMode", AddressOf CheckLowLineInput)
        AddRule("PressureUnits", AddressOf PressureUnitsClicked)
        AddRule("SystemUnits", AddressOf SystemUnitsClicked)
        AddRule("FuelLevelSource", AddressOf FuelLevelSourceUpdated)
        View.ControlTable("Panel2PowerUpDelay").Top = View.ControlTable("Panel2SpeedSignalSource").Top
        View.ControlTable("Panel2SpeedSignalSource").Top = View.ControlTable("Panel2NumFlyWheelTeethx10").Top
        View.ControlTable("Panel2NumFlyWheelTeethx10").Top = View.ControlTable("Panel2NumFlyWheelTeeth").Top
        SetupConfigProtectMinAndMax()
    End Sub

    ''' <summary>
    ''' Needs App.ActiveCCData to be set, because the screen object lookup depends on it.
    ''' </summary>
    Private Sub SetupConfigProtectMinAndMax()
        Dim id As String = App.GetSettingObjectID(App.GetSettingName(AppCommonKeys.ConfigProtect1(1)))
        Dim sso As ScreenObjectCollection.ScreenObjectItem = App.Dac.ScreenObjects(id, App.ActiveCCData)
        _configProtMin = sso.ElementAttribute("").Minimum.Value
        _configProtMax = sso.ElementAttribute("").Maximum.Value
    End Sub

    ''' <summary>
    ''' Fires on every CheckedChanged, including when the button is unchecked. GetChecked filters
    ''' those events out, and _oldNfpaLvl suppresses the warning when the level did not actually
    ''' change.
    ''' </summary>
    Private Sub Nfpa0_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If GetChecked("Nfpa0") AndAlso _oldNfpaLvl <> 0 Then
            NfpaLevelChanged()
        End If
    End Sub

    Private Sub Nfpa1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If GetChecked("Nfpa1") AndAlso _oldNfpaLvl <> 1 Then
            NfpaLevelChanged()
        End If
    End Sub

    Private Sub Nfpa2_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If GetChecked("Nfpa2") AndAlso _oldNfpaLvl <> 2 Then
            NfpaLevelChanged()
        End If
    End Sub

    ''' <summary>
    ''' Warns only for levels 1 and 2, and only while the view is shown, so loading settings in the
    ''' background raises no dialog.
    ''' </summary>
    Private Sub NfpaLevelChanged()
        If GetChecked("Nfpa1") OrElse GetChecked("Nfpa2") Then
            If ViewActive Then
                MessageBox.Show(View, MLString.ml_string(5690, "When the NFPA is greater than zero the  Number of Crank Cycles, Cycle Crank Time, Rest Time, Continuous Crank Time, Horn Configuration, Low Coolant Temperature Pre-Alarm, and Battery Charger Display values are changed."), MLString.ml_string(1273, "These values can no longer be edited."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Last NFPA level seen, 0 to 2. It is set from the controls in ControlsUpdated and updated
    ''' here only after the dependent settings are pushed.
    ''' </summary>
    Private _oldNfpaLvl As Integer
    ''' <summary>
    ''' Moving to 0 only records the level. Moving to 1 or 2 from any other level (0 to 1, 0 to 2, 1
    ''' to 2 and so on) pushes the fixed values once, and selecting the same level again does
    ''' nothing.
    ''' </summary>
    Private Sub NfpaClicked()
        If ViewActive Then
            If GetChecked("Nfpa0") Then
                _oldNfpaLvl = 0
            ElseIf GetChecked("Nfpa1") Then
                If _oldNfpaLvl <> 1 Then
                    FixNFPADependentSettings()
                    _oldNfpaLvl = 1
                End If
            ElseIf GetChecked("Nfpa2") Then
                If _oldNfpaLvl <> 2 Then
                    FixNFPADependentSettings()
                    _oldNfpaLvl = 2
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' The two lists are paired by position. The first holds the new values and the second the
    ''' matching identifiers, which is the same argument order ScaleConfigProtectionItem uses
    ''' (values first, keys second).
    ''' </summary>
    Private Sub FixNFPADependentSettings()
        Dim keys As New ArrayList
        Dim values As New ArrayList

        keys.Add("3") '"NumCrankCycles"
        keys.Add("15") '"CycleCrankTime"
        keys.Add("15") '"RestTime"
        keys.Add("45") '"ContinuousCrankTime"
        keys.Add("70") '"LowCoolantTempPreAlarm"
        keys.Add("1") '"HornConfiguration"
        keys.Add("1") '"OverSpeedTrip"
        keys.Add("1") '"OverSpeedPreAlarm"
        keys.Add("0") '"UnderSpeedTrip"
        keys.Add("1") '"UnderSpeedPreAlarm"

        values.Add("458777") '"NumCrankCycles"
        values.Add("458778") '"CycleCrankTime"
        values.Add("458848") '"RestTime"
        values.Add("458779") '"ContinuousCrankTime"
        values.Add("720915") '"LowCoolantTempPreAlarm"
        values.Add("720914") '"HornConfiguration"
        values.Add("458831") '"OverSpeedTrip"
        values.Add("458792") '"OverSpeedPreAlarm"
        values.Add("458829") '"UnderSpeedTrip"
        values.Add("37552158") '"UnderSpeedPreAlarm"
        SaveAndSendDataToDevice(keys, values, True, False)
    End Sub

    ''' <summary>
    ''' Holds the units in force before the current click. The Scale functions read it to choose the
    ''' conversion direction, so it must still hold the old value while they run.
    ''' </summary>
    Private _oldSystemUnits As SystemUnitModes
    Private Sub SystemUnitsClicked()
        If ViewActive Then
            If GetChecked("English") Then
                If _oldSystemUnits <> SystemUnitModes.English Then
                    ' Called before _oldSystemUnits is updated on purpose, so that scaling
                    ' converts from the previous units. Swapping the two steps would scale in the
                    ' wrong direction.
                    FixUnitDependentSettings(False)
                End If
                _oldSystemUnits = SystemUnitModes.English
            ElseIf GetChecked("Metric") Then
                If _oldSystemUnits <> SystemUnitModes.Metric Then
                    FixUnitDependentSettings(False)
                End If
                _oldSystemUnits = SystemUnitModes.Metric
            End If
            ' The pressure unit choice is offered only for Metric units on CCValue 9 or above.
            SetEnabled("PressureUnits", (App.ActiveCCData.CCValue >= 9 AndAlso GetChecked("Metric")))
        End If
    End Sub

    ''' <summary>
    ''' Same role as _oldSystemUnits, for kPa versus Bar.
    ''' </summary>
    Private _oldPressureUnits As MetricPressureUnits
    Private Sub PressureUnitsClicked()
        If ViewActive Then
            If GetChecked("kPa") Then
                If _oldPressureUnits <> MetricPressureUnits.kPa Then
                    FixUnitDependentSettings(True)
                End If
                _oldPressureUnits = MetricPressureUnits.kPa
            ElseIf GetChecked("Bar") Then
                If _oldPressureUnits <> MetricPressureUnits.Bar Then
                    FixUnitDependentSettings(True)
                End If
                _oldPressureUnits = MetricPressureUnits.Bar
            End If
        End If
    End Sub

    Private Sub FuelLevelSourceUpdated()
        ' Index 0 means no source. FuelMax and FuelMin stay disabled for it and whenever AEM is
        ' off.
        Dim enabledMaxMin As Boolean = (GetSelectedIndex("FuelLevelSource") <> CInt(FuelLevelSource.Unused))
        SetEnabled(New String() {"FuelMax", "FuelMin"}, enabledMaxMin AndAlso AEM.AemEnabled)
    End Sub
    ''' <summary>
    ''' changedOne is passed ByRef and is only ever set to True, so it collects an "any item
    ''' affected" result across all eight calls. The user is asked once, and only if something is
    ''' affected. Answering No leaves the values unchanged in their old units.
    ''' </summary>
    Private Sub FixUnitDependentSettings(ByVal onlyPressure As Boolean)
        Dim changedOne As Boolean = False
        CheckConfigProtectionItem(AppCommonKeys.ConfigProtect1, changedOne, onlyPressure)
        CheckConfigProtectionItem(AppCommonKeys.ConfigProtect2, changedOne, onlyPressure)
        CheckConfigProtectionItem(AppCommonKeys.ConfigProtect3, changedOne, onlyPressure)
        CheckConfigProtectionItem(AppCommonKeys.ConfigProtect4, changedOne, onlyPressure)
        CheckConfigProtectionItem(AppCommonKeys.ConfigProtect5, changedOne, onlyPressure)
        CheckConfigProtectionItem(AppCommonKeys.ConfigProtect6, changedOne, onlyPressure)
        CheckConfigProtectionItem(AppCommonKeys.ConfigProtect7, changedOne, onlyPressure)
        CheckConfigProtectionItem(AppCommonKeys.ConfigProtect8, changedOne, onlyPressure)
        If changedOne Then
            Dim prompt As String = MLString.ml_string(283, "System Units")
            If onlyPressure Then
                prompt = MLString.ml_string(4821, "Metric Pressure Units")
            End If
            If MessageBox.Show(String.Format(MLString.ml_string(4860, "Changing {0} affected Configurable Protection.{1} Would you like to scale these values to the new units?"), prompt, vbNewLine), MLString.ml_string(4861, "Settings Affected"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                ScaleConfigProtectionItem(AppCommonKeys.ConfigProtect1, onlyPressure)
                ScaleConfigProtectionItem(AppCommonKeys.ConfigProtect2, onlyPressure)
                ScaleConfigProtectionItem(AppCommonKeys.ConfigProtect3, onlyPressure)
                ScaleConfigProtectionItem(AppCommonKeys.ConfigProtect4, onlyPressure)
                ScaleConfigProtectionItem(AppCommonKeys.ConfigProtect5, onlyPressure)
                ScaleConfigProtectionItem(AppCommonKeys.ConfigProtect6, onlyPressure)
                ScaleConfigProtectionItem(AppCommonKeys.ConfigProtect7, onlyPressure)
                ScaleConfigProtectionItem(AppCommonKeys.ConfigProtect8, onlyPressure)
            End If
        End If
    End Sub

    Private Enum RatedVoltageRange As Integer
        _0to4 = 0
        _5Plus = 1
    End Enum

    ''' <summary>
    ''' keys(0) is the protection type setting and keys(1) to keys(4) are its values. The groups
    ''' match ScaleConfigProtectionItem: 50 and 55 use volume scaling, the second group temperature
    ''' and the third pressure. Only the pressure group is checked when onlyPressure is True.
    ''' Temperature types count as affected whatever their values, while the other groups count only
    ''' if a numeric value is nonzero.
    ''' </summary>
    Private Sub CheckConfigProtectionItem(ByVal keys() As String, ByRef settingAffected As Boolean, ByVal onlyPressure As Boolean)
        Dim typeKey As String = keys(0)
        Dim protectionType As Integer = CInt(App.GetSettingValueByKey(typeKey))
        Dim i As Integer
        Dim value As String
        Select Case protectionType
            Case 50, 55
                If Not onlyPressure Then
                    For i = 1 To 4
                        value = App.GetSettingValueByKey(keys(i))
                        If IsNumeric(value) Then
                            If CDbl(value) <> 0 Then
                                settingAffected = True
                            End If
                        End If
                    Next
                End If
            Case 1, 34 To 43, 51 To 53, 57, 58, 73, 81, 82
                If Not onlyPressure Then
                    settingAffected = True
                End If
            Case 0, 44, 49, 54, 56, 74 To 76
                For i = 1 To 4
                    value = App.GetSettingValueByKey(keys(i))
                    If IsNumeric(value) Then
                        If CDbl(value) <> 0 Then
                            settingAffected = True
                        End If
                    End If
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Rescales the four values of one item by its type group, clamps each into _configProtMin to
    ''' _configProtMax, and rounds it with "F0". Non-numeric values are skipped. Nothing is sent
    ''' when no value was converted, for example for an unlisted type or a temperature type during a
    ''' pressure-only change.
    ''' </summary>
    Private Sub ScaleConfigProtectionItem(ByVal configkeys() As String, ByVal onlyPressure As Boolean)
        Dim typeKey As String = configkeys(0)
        Dim protectionType As String = App.GetSettingValueByKey(typeKey)
        Dim configKeysChanged As New ArrayList
        Dim reconvertedValues As New ArrayList
        Select Case CInt(protectionType)

            Case 50, 55
                If Not onlyPressure Then
                    For i As Integer = 1 To 4
                        Dim config As String = App.GetSettingValueByKey(configkeys(i))
                        If IsNumeric(config) Then
                            Dim Scaledvalue As Double = ScaleVolumeValue(CDbl(config))
                            If Scaledvalue > _configProtMax Then
                                Scaledvalue = _configProtMax
                            End If
                            If Scaledvalue < _configProtMin Then
                                Scaledvalue = _configProtMin
                            End If
                            reconvertedValues.Add(FormatUtils.Format(Scaledvalue, "F0", "0"))
                            configKeysChanged.Add(configkeys(i))
                        End If
                    Next
                End If

            Case 1, 34 To 43, 51 To 53, 57, 58, 73, 81, 82
                If Not onlyPressure Then
                    For i As Integer = 1 To 4
                        Dim config As String = App.GetSettingValueByKey(configkeys(i))
                        If IsNumeric(config) Then
                            Dim Scaledvalue As Double = ScaleTemperatureValue(CDbl(config))
                            If Scaledvalue > _configProtMax Then
                                Scaledvalue = _configProtMax
                            End If
                            If Scaledvalue < _configProtMin Then
                                Scaledvalue = _configProtMin
                            End If
                            reconvertedValues.Add(FormatUtils.Format(Scaledvalue, "F0", "0"))
                            configKeysChanged.Add(configkeys(i))
                        End If
                    Next
                End If

            Case 0, 44, 49, 54, 56, 74 To 76
                ' Type 49 passes a factor of 0.001 to ScalePressureValue; every other pressure
                ' type uses 1.
                Dim factor As Double = 1.0
                If CInt(protectionType) = 49 Then
                    factor = 0.001
                End If
                For i As Integer = 1 To 4
                    Dim config As String = App.GetSettingValueByKey(configkeys(i))
                    If IsNumeric(config) Then
                        Dim Scaledvalue As Double = ScalePressureValue(CDbl(config), onlyPressure, factor)
                        If Scaledvalue > _configProtMax Then
                            Scaledvalue = _configProtMax
                        End If
                        If Scaledvalue < _configProtMin Then
                            Scaledvalue = _configProtMin
                        End If
                        reconvertedValues.Add(FormatUtils.Format(Scaledvalue, "F0", "0"))
                        configKeysChanged.Add(configkeys(i))
                    End If
                Next
        End Select
        If configKeysChanged.Count > 0 Then
            SaveAndSendDataToDevice(reconvertedValues, configKeysChanged, True, False)
        End If
    End Sub
    ''' <summary>
    ''' The direction depends on the old units. If they were English, 1000 becomes 1000 × 3.7854 =
    ''' 3785.4, stored as "3785". If they were Metric, 3785 / 3.7854 ≈ 999.9, stored as "1000".
    ''' </summary>
    Private Function ScaleVolumeValue(ByVal value As Double) As Double
        If _oldSystemUnits = SystemUnitModes.English Then
            Return value / CONFIGPROTSCALING * LITERSCALEFACTOR * CONFIGPROTSCALING
        Else
            Return value / CONFIGPROTSCALING / LITERSCALEFACTOR * CONFIGPROTSCALING
        End If
    End Function

    ''' <summary>
    ''' Values carry two implied decimals. If the old units were English, 21200 gives (212 − 32) /
    ''' 1.8 = 100, so 10000. If they were Metric, 10000 gives 100 × 1.8 + 32 = 212, so 21200.
    ''' </summary>
    Private Function ScaleTemperatureValue(ByVal value As Double) As Double
        If _oldSystemUnits = SystemUnitModes.English Then
            Return ((value / CONFIGPROTSCALING - TEMPADDER) / TEMPMULTIPLIER) * CONFIGPROTSCALING
        Else
            Return ((value / CONFIGPROTSCALING * TEMPMULTIPLIER) + TEMPADDER) * CONFIGPROTSCALING
        End If
    End Function

    ''' <summary>
    ''' pressureClicked selects a kPa/Bar swap. Old units kPa divide by 100 × mpaFactor (10000 gives
    ''' 100, or ×10 when the factor is 0.001); old units Bar multiply by the same amount. Otherwise
    ''' the system-units pair selects the factor: English with kPa gives 1450 / 0.145 = 10000, and
    ''' English with Bar gives 1450 / 14.5 = 100. The Metric cases multiply by the same factors.
    ''' </summary>
    Private Function ScalePressureValue(ByVal value As Double, ByVal pressureClicked As Boolean, ByVal mpaFactor As Double) As Double
        If pressureClicked Then
            If _oldPressureUnits = MetricPressureUnits.kPa Then
                Return value / (CONFIGPROTSCALING * mpaFactor)
            Else
                Return value * (CONFIGPROTSCALING * mpaFactor)
            End If
        Else
            If _oldPressureUnits = MetricPressureUnits.kPa And _oldSystemUnits = SystemUnitModes.English Then
                Return value / CONFIGPROTSCALING / (KPASCALEFACTOR / mpaFactor) * CONFIGPROTSCALING
            ElseIf _oldPressureUnits = MetricPressureUnits.Bar And _oldSystemUnits = SystemUnitModes.English Then
                Return value / CONFIGPROTSCALING / BARSCALEFACTOR * CONFIGPROTSCALING
            ElseIf _oldPressureUnits = MetricPressureUnits.kPa And _oldSystemUnits = SystemUnitModes.Metric Then
                Return value / CONFIGPROTSCALING * (KPASCALEFACTOR / mpaFactor) * CONFIGPROTSCALING
            ElseIf _oldPressureUnits = MetricPressureUnits.Bar And _oldSystemUnits = SystemUnitModes.Metric Then
                Return value / CONFIGPROTSCALING * BARSCALEFACTOR * CONFIGPROTSCALING
            End If
        End If
        ' Reached only when the pressure units match neither kPa nor Bar. The caller then clamps
        ' the 0 into the allowed range.
        Return 0
    End Function

    Private Sub CheckLowLineInput()
        SetEnabled("EpsScaleFactor", Dgc2020.IsLowLineEnabled())
    End Sub
    ''' <summary>
    ''' The control registered under controlName must be a BaslerRadioControl that is also a
    ''' RadioButton; otherwise CType throws.
    ''' </summary>
    Private Sub AddCheckedHandler(ByVal controlName As String, ByVal handler As System.EventHandler)
        AddHandler CType(CType(AutoGenView.ControlTable(controlName), BaslerRadioControl), RadioButton).CheckedChanged, handler
    End Sub

    ''' <summary>
    ''' Resyncs the remembered NFPA level and units from the loaded controls. Rule handlers that
    ''' fire later then compare against the device's current state instead of earlier edits.
    ''' </summary>
    Private Sub SystemSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckLowLineInput()
        If GetChecked("Nfpa0") Then
            _oldNfpaLvl = 0
        ElseIf GetChecked("Nfpa1") Then
            _oldNfpaLvl = 1
        ElseIf GetChecked("Nfpa2") Then
            _oldNfpaLvl = 2
        End If

        If GetChecked("Bar") Then
            _oldPressureUnits = MetricPressureUnits.Bar
        ElseIf GetChecked("kPa") Then
            _oldPressureUnits = MetricPressureUnits.kPa
        End If

        If GetChecked("English") Then
            _oldSystemUnits = SystemUnitModes.English
        ElseIf GetChecked("Metric") Then
            _oldSystemUnits = SystemUnitModes.Metric
        End If
        ' Below CCValue 9 the pressure unit control is left as it is here. SystemUnitsClicked
        ' disables it there once the user changes units.
        If App.ActiveCCData.CCValue >= 9 Then
            SetEnabled("PressureUnits", GetChecked("Metric"))
        End If

        ' Exactly one flywheel teeth panel is visible, chosen by CCValue. Both occupy the same
        ' slot after AutoGenControlsAdded rearranges the panels.
        If App.ActiveCCData.CCValue < 11 Then
            SetVisible("Panel2NumFlyWheelTeeth", True)
            SetVisible("Panel2NumFlyWheelTeethx10", False)
        Else
            SetVisible("Panel2NumFlyWheelTeeth", False)
            SetVisible("Panel2NumFlyWheelTeethx10", True)
        End If
        SetEnabled("FuelLevelSource", AEM.AemEnabled)
    End Sub
End Class

''' <summary>
''' Protection screen with frequency and voltage controls that are shown per unit through
''' PerUnitHelper conversions.
''' </summary>
Public Class _27Controller
    Inherits AppController

    Private _freqControls() As String = {"ThreePhaseInhibitFreq", "SinglePhaseInhibitFreq"}
    Private _voltControls() As String = {"ThreePhasePickup", "SinglePhasePickup"}

    Private Sub _27Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' Frequency controls use four decimal places; voltage controls use the shared
        ' PU_VOLT_DISPLAY_FORMAT.
        SetupPerUnitControls(_freqControls, New NumericDisplayUnitAttribute.SpecialConversionDelegate(AddressOf PerUnitHelper.RatedFrequencyConversion), "#0.0000")
        SetupPerUnitControls(_voltControls, New NumericDisplayUnitAttribute.SpecialConversionDelegate(AddressOf PerUnitHelper.RatedSecondaryVoltsConversion), PU_VOLT_DISPLAY_FORMAT)
    End Sub
    Private Sub _27Controller_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' The scale factor control can be edited only while low-line input is enabled.
        View.ControlTable("ScaleFactorScaleFactor").Enabled = Dgc2020.IsLowLineEnabled
    End Sub
End Class

''' <summary>
''' Protection screen with a per-unit voltage pickup and a low-line scale factor.
''' </summary>
Public Class _47Controller
    Inherits AppController

    Private _voltControls() As String = {"Pickup"}

    Private Sub _47Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        SetupPerUnitControls(_voltControls, New NumericDisplayUnitAttribute.SpecialConversionDelegate(AddressOf PerUnitHelper.RatedSecondaryVoltsConversion), PU_VOLT_DISPLAY_FORMAT)
    End Sub
    Private Sub _47Controller_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        View.ControlTable("ScaleFactor").Enabled = Dgc2020.IsLowLineEnabled
        ' With GenProtection set to _1Function the whole view is disabled. It is enabled again on
        ' the next update in any other mode.
        If Dgc2020.GenProtection = AppCommonKeys.GenProtection._1Function Then
            CType(View, Control).Enabled = False
        Else
            CType(View, Control).Enabled = True
        End If
    End Sub
End Class
