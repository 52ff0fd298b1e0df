Imports Basler.IXSATRO.ScreenLibrary
Imports System.Windows.Forms
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' Controller for the system settings screen. It remembers the last battery voltage, unit
''' system and pressure unit so a radio change can be detected and dependent limits rescaled
''' once per change.
''' </summary>
Public Class SystemSettingsController
    Inherits AppController


#Region "Unit Conversion Scale Factors"

    Private Const LITERSCALEFACTOR As Double = 3.7854 ' ~3.7854 Liters in 1 gallon
    Private Const KPASCALEFACTOR As Double = 0.145 ' ~0.145 psi in 1 kPa
    Private Const BARSCALEFACTOR As Double = 14.5 ' ~14.5 psi in 1 Bar
    Private Const TEMPMULTIPLIER As Double = 1.8 ' Multiplier between degF and degC (32degF = 0degC; 212degF = 100 degC)
    Private Const TEMPADDER As Integer = 32 ' 32 degF = 0degC
    ''' <summary>
    ''' Configurable protection values are stored times 100. Conversions divide by 100, convert,
    ''' then multiply back. Example: 21200 (212.00 degF) becomes 10000 (100.00 degC).
    ''' </summary>
    Private Const CONFIGPROTSCALING As Integer = 100 ' For Config Protect Min/Max and any entered value

#End Region

#Region "Class Variables"

    ''' <summary>
    ''' Every rescaled configurable protection value is clamped to this range, which is read
    ''' from ConfigProtect1(1) only.
    ''' </summary>
    Private _configProtMin As Double
    Private _configProtMax As Double
    ''' <summary>
    ''' The scale functions read these to pick the conversion direction. Callers must convert
    ''' before overwriting them with the new selection.
    ''' </summary>
    Private _oldSystemUnits As IApplication.SystemUnitModes
    Private _oldPressureUnits As IIEM2020.MetricPressureUnits
    Private _oldBattVoltage As IIEM2020.BatteryVoltages

#End Region

    ''' <summary>
    ''' Set up events for this screen when it is controlled by autogen
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SystemSettingsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' Add event handlers
        AddCheckedHandler("_12Volts", AddressOf Battery12Volts_CheckedChanged)
        ' These handlers only warn. The thresholds are rescaled by the BatteryVoltage rule.
        AddCheckedHandler("_24Volts", AddressOf Battery24Volts_CheckedChanged)

        AddRule("BatteryVoltage", AddressOf BatteryVoltageClicked)
        AddRule("PressureUnits", AddressOf PressureUnitsClicked)
        AddRule("SystemUnits", AddressOf SystemUnitsClicked)

        ' Adjust the AutoGen layout
        View.ControlTable("NumFlyWheelTeethx10").Top = View.ControlTable("NumFlyWheelTeeth").Top

        ' At this point, we should know whether we are using V50 or V500, so we can get the correct Min and Max from the Dac
        SetupConfigProtectMinAndMax()

    End Sub

#Region "Initialization Related Functions"

    ''' <summary>
    ''' Takes the range from the first screen object of ConfigProtect1(1) under the active CC
    ''' data. It runs after autogen adds the controls.
    ''' </summary>
    Private Sub SetupConfigProtectMinAndMax()
        ' Find the screen item we want to find the Min and Max of 
        Dim cid As String = App.GetSettingObjectID(App.GetSettingName(AppCommonKeys.ConfigProtect1(1)))
        Dim soi As ScreenObjectCollection.ScreenObjectItem = App.Dac.ScreenObjects(cid, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Active))
        ' Retrieve the min and max values for the controls

        _configProtMin = soi(0).Minimum.Value '(MINIMUMCONFIGPROT5, MINIMUMCONFIGPROT50)
        _configProtMax = soi(0).Maximum.Value '(MAXIMUMCONFIGPROT5, MAXIMUMCONFIGPROT50)

    End Sub

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Warns only while _oldBattVoltage still holds the other voltage. If BatteryVoltageClicked
    ''' has already updated it, no warning shows.
    ''' </summary>
    Private Sub Battery24Volts_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If GetChecked("_24Volts") Then
            If _oldBattVoltage = IIEM2020.BatteryVoltages._12V Then
                ' Alert the user to the change we are about to make
                BatteryVoltageChanged()
            End If
        End If
    End Sub

    Private Sub Battery12Volts_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If GetChecked("_12Volts") Then
            If _oldBattVoltage = IIEM2020.BatteryVoltages._24V Then
                ' Alert the user to the change we are about to make
                BatteryVoltageChanged()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Informational only. Nothing is changed here, and nothing shows while the view is
    ''' inactive.
    ''' </summary>
    Private Sub BatteryVoltageChanged()
        If ViewActive Then
            ' Just Alert the user to what will happen
            Dim messageString As String = "Changing the 12/24 Battery Volts selection will also change the Min/Max values for Low Battery Voltage, Weak Battery Voltage, and Battery Overvoltage Pre-Alarms.  Check these values to see if they are acceptable."
            MessageBox.Show(View, messageString, MLString.Add("12/24 Battery Voltage Change"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Halves the three battery thresholds on 24V to 12V and doubles them on 12V to 24V.
    ''' Example: overvoltage 300 becomes 150 at 12V. Going the other way, 200 doubles to 400 and
    ''' is clamped to 320. Only overvoltage is clamped; weak and low battery values are not.
    ''' Exiting when the voltage is unchanged stops a repeated rule call from scaling twice.
    ''' </summary>
    Private Sub BatteryVoltageClicked()
        'Sub to verify proper update of Overvoltage, Weak Battery, and Low Battery values when Battery Voltage settings is changed
        If ViewActive Then
            'Check new Battery Voltage
            Dim tempOverVolt As Double
            Dim tempWeakVolt As Double
            Dim tempLowVolt As Double
            Dim newBatteryVoltage As IIEM2020.BatteryVoltages
            If GetChecked("_12Volts") Then
                newBatteryVoltage = IIEM2020.BatteryVoltages._12V
                If _oldBattVoltage = newBatteryVoltage Then Exit Sub

                '12V is approximately 50% of 24 V, so dividing 24V values by 2 should be appropriate for conversion
                tempOverVolt = Iem2020.BatteryOvervoltageThreshold / 2
                tempWeakVolt = Iem2020.WeakBatteryThreshold / 2
                tempLowVolt = Iem2020.LowBatteryThreshold / 2

                'Check new 12V OverVoltage Preset Value
                If tempOverVolt < 120 Then tempOverVolt = 120  'Lowest allowed overvoltage value for 12V is 120

                ' Set the old battery voltage to 12V
                _oldBattVoltage = IIEM2020.BatteryVoltages._12V
            Else
                newBatteryVoltage = IIEM2020.BatteryVoltages._24V
                If _oldBattVoltage = newBatteryVoltage Then Exit Sub

                '24V is approximately 2X 12 V, so doubling 12V values should be appropriate for conversion
                tempOverVolt = Iem2020.BatteryOvervoltageThreshold * 2
                tempWeakVolt = Iem2020.WeakBatteryThreshold * 2
                tempLowVolt = Iem2020.LowBatteryThreshold * 2

                'Check new 24V OverVoltage Preset Value
                If tempOverVolt > 320 Then tempOverVolt = 320   'Highest allowed overvoltage value for 24V is 320

                ' Set the old battery voltage to 24V
                _oldBattVoltage = IIEM2020.BatteryVoltages._24V
            End If


            'Save each value using the SaveAndSendDataToDevice() function
            Dim newVOV As String = Format(tempOverVolt, "#,##0")
            Dim newWB As String = Format(tempWeakVolt, "#,##0")
            Dim newLB As String = Format(tempLowVolt, "#,##0")
            Dim strList As New ArrayList
            Dim settingIDs As New ArrayList
            strList.Add(newVOV)
            strList.Add(newWB)
            strList.Add(newLB)
            ' The IDs must stay in the same order as strList, because the two lists are paired
            ' by index.
            settingIDs.Add("720941") 'BattOVoltPvltThres
            settingIDs.Add("720926") 'WeakBattVoltPvltThres
            settingIDs.Add("720923") 'LowBattVoltPvltThres
            SaveAndSendDataToDevice(strList, settingIDs, True, False)
        End If
    End Sub

    Private Sub SystemUnitsClicked()
        If ViewActive Then
            ' Set all volume values and unit settings to the appropriate Unit mode (for English vs Metric)
            If GetChecked("English") Then
                ' FixUnitDependentSettings must run before _oldSystemUnits is updated, because
                ' the scale functions read it as the source unit.
                If _oldSystemUnits <> IApplication.SystemUnitModes.English Then
                    ' Change the values for Config Protect
                    FixUnitDependentSettings(False)
                End If
                ' Set the old units value
                _oldSystemUnits = IApplication.SystemUnitModes.English
            ElseIf GetChecked("Metric") Then
                If _oldSystemUnits <> IApplication.SystemUnitModes.Metric Then
                    ' Change the values for Config Protect
                    FixUnitDependentSettings(False)
                End If
                ' Set the old units value
                _oldSystemUnits = IApplication.SystemUnitModes.Metric
            End If

            ' Pressure units are selectable only in Metric, and only when CCValue is at least
            ' 2.
            SetEnabled(AppCommonKeys.PressureUnits, App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Active).CCValue >= 2 AndAlso GetChecked("Metric"))
        End If
    End Sub

    Private Sub PressureUnitsClicked()
        If ViewActive Then
            If GetChecked("kPa") Then
                ' FixUnitDependentSettings must run before _oldPressureUnits is updated,
                ' because ScalePressureValue reads it as the source unit.
                If _oldPressureUnits <> IIEM2020.MetricPressureUnits.kPa Then
                    ' Change the values for Config Protect
                    FixUnitDependentSettings(True)
                End If
                ' Set the old units value
                _oldPressureUnits = IIEM2020.MetricPressureUnits.kPa

            ElseIf GetChecked("Bar") Then
                If _oldPressureUnits <> IIEM2020.MetricPressureUnits.Bar Then
                    ' Change the values for Config Protect
                    FixUnitDependentSettings(True)
                End If
                ' Set the old units value
                _oldPressureUnits = IIEM2020.MetricPressureUnits.Bar

            End If
        End If

    End Sub

#End Region

#Region "Unit Conversion Calculations"

    ''' <summary>
    ''' Checks all eight items first, then asks the user once. If the user answers No, nothing
    ''' is rescaled, but the caller still records the new units.
    ''' </summary>
    Private Sub FixUnitDependentSettings(ByVal onlyPressure As Boolean)
        ' Sub to convert all unit-dependent values into the proper units
        Dim unitDependentSettingAffected As Boolean = False
        CheckConfigProtectionItem(AppCommonKeys.ConfigProtect1, unitDependentSettingAffected, onlyPressure)
        CheckConfigProtectionItem(AppCommonKeys.ConfigProtect2, unitDependentSettingAffected, onlyPressure)
        CheckConfigProtectionItem(AppCommonKeys.ConfigProtect3, unitDependentSettingAffected, onlyPressure)
        CheckConfigProtectionItem(AppCommonKeys.ConfigProtect4, unitDependentSettingAffected, onlyPressure)
        CheckConfigProtectionItem(AppCommonKeys.ConfigProtect5, unitDependentSettingAffected, onlyPressure)
        CheckConfigProtectionItem(AppCommonKeys.ConfigProtect6, unitDependentSettingAffected, onlyPressure)
        CheckConfigProtectionItem(AppCommonKeys.ConfigProtect7, unitDependentSettingAffected, onlyPressure)
        CheckConfigProtectionItem(AppCommonKeys.ConfigProtect8, unitDependentSettingAffected, onlyPressure)

        If unitDependentSettingAffected Then
            Dim UnitType As String = MLString.Add("System Units")
            If onlyPressure Then
                UnitType = MLString.Add("Metric Pressure Units")
            End If
            If MessageBox.Show(String.Format(MLString.Add("Changing {0} affected Configurable Protection.{1} Would you like to scale these values to the new units?"), UnitType, vbCrLf), _
                               MLString.Add("Settings Affected"), _
                               MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Warning) = DialogResult.Yes _
            Then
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

    ''' <summary>
    ''' keys(0) holds the type code and keys(1) to keys(4) hold the values. Volume types (25,
    ''' 30) and pressure types count only when a value is numeric and nonzero. Temperature types
    ''' always count. When onlyPressure is set, volume and temperature types are skipped.
    ''' settingAffected is only ever set True, so it accumulates across calls.
    ''' </summary>
    Private Sub CheckConfigProtectionItem(ByVal keys() As String, _
                                          ByRef settingAffected As Boolean, _
                                          ByVal onlyPressure As Boolean)
        Dim configKey As String = keys(0)
        Dim configType As Integer = CInt(App.GetSettingValueByKey(configKey))
        Dim i As Integer
        Dim testValue As String
        Select Case configType
            Case 25, 30
                ' These conditions indicate if a Min, Max, or Pre is unit-dependent
                If onlyPressure Then Exit Sub
                For i = 1 To 4
                    testValue = App.GetSettingValueByKey(keys(i))
                    If IsNumeric(testValue) AndAlso CDbl(testValue) <> 0 Then
                        settingAffected = True
                    End If
                Next
            ' This grouping of type codes must match ScaleConfigProtectionItem.
            Case 1, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 26, 27, 28, 32, 33
                If onlyPressure Then Exit Sub
                ' For most of the setings, the min, max and pre are temp affected
                settingAffected = True
            Case 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12
                ' Do nothing, these values are not unit dependent
            Case 0, 23, 24, 29, 31
                ' For these settings, the min, max and pre are pressure affected
                For i = 1 To 4
                    testValue = App.GetSettingValueByKey(keys(i))
                    If IsNumeric(testValue) AndAlso CDbl(testValue) <> 0 Then
                        settingAffected = True
                    End If
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Uses the same type grouping as CheckConfigProtectionItem. Zero values are still
    ''' converted here. A temperature of 0 becomes -1777.8, which is then clamped. Non-numeric
    ''' values are skipped and not sent. Results are clamped to _configProtMin and
    ''' _configProtMax and rounded to integers.
    ''' </summary>
    Private Sub ScaleConfigProtectionItem(ByVal configkeys() As String, _
                                          ByVal onlyPressure As Boolean)
        Dim configKey As String = configkeys(0)
        Dim configType As String = App.GetSettingValueByKey(configKey)
        Dim newValues As New ArrayList
        Dim settingIDs As New ArrayList
        Select Case CInt(configType)
            Case 25, 30
                If onlyPressure Then Exit Sub
                ' These conditions indicate if a Min, Max, or Pre is unit-dependent
                Dim i As Integer
                For i = 1 To 4
                    Dim testValue As String = App.GetSettingValueByKey(configkeys(i))
                    If IsNumeric(testValue) Then
                        Dim newValue As Double = ScaleVolumeValue(CDbl(testValue))
                        If newValue > _configProtMax Then newValue = _configProtMax
                        If newValue < _configProtMin Then newValue = _configProtMin
                        newValues.Add(Basler.Utilities.FormatUtils.Format(newValue, "F0", "0"))
                        settingIDs.Add(configkeys(i))
                    End If
                Next
            Case 1, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 26, 27, 28, 32, 33
                If onlyPressure Then Exit Sub
                ' For most of the settings, the min, max and pre are temp affected
                Dim i As Integer
                For i = 1 To 4
                    Dim testValue As String = App.GetSettingValueByKey(configkeys(i))
                    If IsNumeric(testValue) Then
                        Dim newValue As Double = ScaleTemperatureValue(CDbl(testValue))
                        If newValue > _configProtMax Then newValue = _configProtMax
                        If newValue < _configProtMin Then newValue = _configProtMin
                        newValues.Add(Basler.Utilities.FormatUtils.Format(newValue, "F0", "0"))
                        settingIDs.Add(configkeys(i))
                    End If
                Next
            Case 0, 23, 24, 29, 31
                Dim mpaFactor As Double = 1 ' Only active when this is an MPa configuration item
                ' For type 24 the kPa/bar ratio becomes 0.1 instead of 100, and the psi-to-kPa
                ' divisor becomes 145 instead of 0.145.
                If CInt(configType) = 24 Then mpaFactor = 0.001
                Dim i As Integer
                For i = 1 To 4
                    Dim testValue As String = App.GetSettingValueByKey(configkeys(i))
                    If IsNumeric(testValue) Then
                        Dim newValue As Double = ScalePressureValue(CDbl(testValue), onlyPressure, mpaFactor)
                        If newValue > _configProtMax Then newValue = _configProtMax
                        If newValue < _configProtMin Then newValue = _configProtMin
                        newValues.Add(Basler.Utilities.FormatUtils.Format(newValue, "F0", "0"))
                        settingIDs.Add(configkeys(i))
                    End If
                Next
            Case Else

        End Select
        ' Save the new values to to device
        If settingIDs.Count > 0 Then SaveAndSendDataToDevice(newValues, settingIDs, True, False)
    End Sub

    ''' <summary>
    ''' Converts from the old system to the other. Example: from English, 1000 (10.00 gal) gives
    ''' 3785.4, which is saved as 3785.
    ''' </summary>
    Private Function ScaleVolumeValue(ByVal value As Double) As Double
        If _oldSystemUnits = IApplication.SystemUnitModes.English Then
            Return value / CONFIGPROTSCALING * LITERSCALEFACTOR * CONFIGPROTSCALING
        Else
            Return value / CONFIGPROTSCALING / LITERSCALEFACTOR * CONFIGPROTSCALING
        End If
    End Function

    ''' <summary>
    ''' Example: from English, 21200 gives 10000; from Metric, 10000 gives 21200.
    ''' </summary>
    Private Function ScaleTemperatureValue(ByVal value As Double) As Double
        If _oldSystemUnits = IApplication.SystemUnitModes.English Then
            ' F ==> C
            Return ((value / CONFIGPROTSCALING - 32) / TEMPMULTIPLIER * CONFIGPROTSCALING)
        Else
            ' C ==> F
            Return (value / CONFIGPROTSCALING * TEMPMULTIPLIER + 32) * CONFIGPROTSCALING
        End If
    End Function

    ''' <summary>
    ''' When pressureClicked is set, _oldPressureUnits is the unit being left. Example: kPa to
    ''' bar turns 50000 into 500. Otherwise it is the current metric pressure unit, and
    ''' _oldSystemUnits gives the direction. Example: psi to kPa turns 1450 into 10000.
    ''' </summary>
    Private Function ScalePressureValue(ByVal value As Double, ByVal pressureClicked As Boolean, ByVal mpaFactor As Double) As Double
        If pressureClicked Then
            If _oldPressureUnits = IIEM2020.MetricPressureUnits.kPa Then
                ' kpa --> bar
                Return (value / (CONFIGPROTSCALING * mpaFactor))
            Else
                ' bar --> kpa
                Return (value * (CONFIGPROTSCALING * mpaFactor))
            End If
        ElseIf _oldPressureUnits = IIEM2020.MetricPressureUnits.kPa And _oldSystemUnits = IApplication.SystemUnitModes.English Then
            ' psi --> kpa
            Return ((value / CONFIGPROTSCALING / (KPASCALEFACTOR / mpaFactor)) * CONFIGPROTSCALING)
        ElseIf _oldPressureUnits = IIEM2020.MetricPressureUnits.Bar And _oldSystemUnits = IApplication.SystemUnitModes.English Then
            ' psi --> bar
            Return (value / CONFIGPROTSCALING / BARSCALEFACTOR * CONFIGPROTSCALING)
        ElseIf _oldPressureUnits = IIEM2020.MetricPressureUnits.kPa And _oldSystemUnits = IApplication.SystemUnitModes.Metric Then
            ' kpa --> psi
            Return ((value / CONFIGPROTSCALING * (KPASCALEFACTOR / mpaFactor)) * CONFIGPROTSCALING)
        ElseIf _oldPressureUnits = IIEM2020.MetricPressureUnits.Bar And _oldSystemUnits = IApplication.SystemUnitModes.Metric Then
            ' bar --> psi
            Return (value / CONFIGPROTSCALING * BARSCALEFACTOR * CONFIGPROTSCALING)
        End If

    End Function

#End Region

#Region "Generic Private Methods"

    ''' <summary>
    ''' The named control must be a BaslerRadioControl, or CType throws.
    ''' </summary>
    Private Sub AddCheckedHandler(ByVal controlName As String, ByVal handler As EventHandler)
        AddHandler CType(AutoGenView.ControlTable(controlName), CustomControls.BaslerRadioControl).CheckedChanged, handler
    End Sub

    ''' <summary>
    ''' Resyncs the remembered selections from the radio buttons on each refresh, so later
    ''' clicks compare against the loaded values. If neither button of a pair is checked, the
    ''' previous value is kept.
    ''' </summary>
    Private Sub SystemSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Save old radio button settings for Battery Voltage, PressureUnits, and SystemUnits. 
        ' This is needed to change the 3 associated values as a group.
        Dim UnitModeIsAuto As Boolean = (App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Active).CCValue = 1)
        If GetChecked("_12Volts") Then
            _oldBattVoltage = IIEM2020.BatteryVoltages._12V
        ElseIf GetChecked("_24Volts") Then
            _oldBattVoltage = IIEM2020.BatteryVoltages._24V
        End If

        If GetChecked("Bar") Then
            _oldPressureUnits = IIEM2020.MetricPressureUnits.Bar
        ElseIf GetChecked("kPa") Then
            _oldPressureUnits = IIEM2020.MetricPressureUnits.kPa
        End If

        If GetChecked("English") Then
            _oldSystemUnits = IApplication.SystemUnitModes.English
        ElseIf GetChecked("Metric") Then
            _oldSystemUnits = IApplication.SystemUnitModes.Metric
        End If

        ' if we are in Metric units, then enable pressure units
        If UnitModeIsAuto = False Then
            SetEnabled(AppCommonKeys.PressureUnits, GetChecked("Metric"))
        End If
        ' Control visibility.
        SetVisible(AppCommonKeys.NoLoadCoolTime, UnitModeIsAuto)
        ' The flywheel teeth control and its x10 variant are shown alternately, never both.
        SetVisible(AppCommonKeys.NumFlyWheelTeeth, UnitModeIsAuto)
        SetVisible(AppCommonKeys.NumFlyWheelTeethx10, Not UnitModeIsAuto)
    End Sub

#End Region

End Class
