Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary


Public Class ConfigProtectionController
    Inherits AppController

    ''' <summary>
    ''' Membership in this array is what the refresh handler checks, so a control listed here gets
    ''' both per-unit setup and unit relabeling.
    ''' </summary>
    Private _thresholdControls As String()
    ''' <summary>
    ''' Serves both as the rule trigger and as the key for looking up the screen object that holds
    ''' the stored setting.
    ''' </summary>
    Private _setupParameterControl As String

    Public Sub New()
        MyBase.new()
        _thresholdControls = New String() {"ElementThreshold1UnderThreshold", "ElementThreshold1OverThreshold", "ElementThreshold2UnderThreshold", "ElementThreshold2OverThreshold"}
        _setupParameterControl = "ElementSetupParameter"
    End Sub

    ' handles updating group of configurable protection thresholds when the setup parameter changes
    Private Sub ConfigProtectionController_AutoGenControllsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule(_setupParameterControl, AddressOf UpdateThresholds) 'AddRule required to execute the following KVAR/KVA check box change
        ' The conversion passed here reflects only the setting at this moment; later changes are
        ' handled by the refresh handler below.
        SetupPerUnitControls(_thresholdControls, GetThresholdConversion(), PU_DEFAULT_DISPLAY_FORMAT)
    End Sub

    ' handles threshold unit type and scale factor based check box
    Protected Sub ConfigProtectionController_BeginRefreshElementAttribute(ByVal ctl As CustomControls.INumericControl) Handles MyBase.BeginRefreshElementAttribute
        If Array.IndexOf(_thresholdControls, ctl.ControlName) <> -1 Then ' If the control is one of the ones that are dependent on the unit type
            Dim NumTextBox As NumericTextBoxAndLabel = ctl
            ' Chosen again on each refresh so a new setup parameter swaps the conversion. A
            ' Nothing result, as for setting 4 or 26 through 44, hides the alternate unit box
            ' rather than leaving a stale conversion showing.
            Dim unitConvert As NumericDisplayUnitAttribute.SpecialConversionDelegate = GetThresholdConversion()
            ctl.SpecialAltDisplayUnit.ConversionMethod = unitConvert
            If unitConvert IsNot Nothing Then
                NumTextBox.ShowAltUnitTextBox = True
            Else
                NumTextBox.ShowAltUnitTextBox = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on every controls update, not only when the setup parameter changes.
    ''' </summary>
    Private Sub ConfigProtectionController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        'update screen layout
        LayoutController.RefreshColumnContainerControls()
    End Sub

    ''' <summary>
    '''     Updates the pressure units on the threshhold controls.
    ''' </summary>
    Private Sub CheckPressureUnits()
        Dim strUnits As String
        Dim elementSetupParameter As BaslerComboBoxAndLabel = View.ControlTable("ElementSetupParameter")
        ' Works from the combo box's selected index, whereas GetThresholdConversion works from the
        ' stored setting value.
        Select Case elementSetupParameter.SelectedIndex
            Case 50
                If App.SystemUnits = IApplication.SystemUnitModes.US Then
                    strUnits = "gal"
                Else
                    strUnits = "L"
                End If

            Case 55
                If App.SystemUnits = IApplication.SystemUnitModes.US Then
                    strUnits = "gal/hour"
                Else
                    strUnits = "L/hour"
                End If

            Case 1, 34, 35, 36, 37, 38, 39, 40, 41, 42, 43, 51, 52, 53, 57, 58, 73, 81, 82
                If App.SystemUnits = IApplication.SystemUnitModes.US Then
                    strUnits = "°F"
                Else
                    strUnits = "°C"
                End If

            Case 0, 44, 49, 54, 56, 74, 75, 76
                ' Units vary depending on element type and whether we are using metric or English units
                If App.SystemUnits = IApplication.SystemUnitModes.US Then
                    strUnits = "psi"
                Else
                    If Dgc2020.PressureUnits = IDGC2020.MetricPressureUnits.Bar Then
                        strUnits = "bar"
                    Else
                        ' Reached only for metric systems whose pressure units are not bar; index
                        ' 49 gets MPa and the other indexes in this case get kPa.
                        If elementSetupParameter.SelectedIndex = 49 Then    ' Element type 49 is Fuel Sender Level
                            strUnits = "MPa"
                        Else
                            strUnits = "kPa"
                        End If
                    End If
                End If
            ' Any unlisted index leaves the threshold labels without a unit suffix.
            Case Else
                strUnits = String.Empty
        End Select

        For Each strName As String In _thresholdControls
            Dim numTextBox As NumericTextBoxAndLabel = View.ControlTable(strName)
            ' The description is reset to the base text before the suffix is appended, so repeated
            ' changes don't stack suffixes; for example, index 50 in US mode gives "Threshold
            ' (gal)".
            numTextBox.Description = MLString.ml_string(1851, "Threshold")
            If strUnits <> String.Empty Then
                numTextBox.Description &= " (" & strUnits & ")"
            End If
        Next
    End Sub

    'get the threshold conversion
    Private Function GetThresholdConversion() As NumericDisplayUnitAttribute.SpecialConversionDelegate
        Dim menu_item As Basler.IXSATRO.MainLibrary.ScreenObjectCollection.ScreenObjectItem
        menu_item = App.GetScreenObject(View.Name, _setupParameterControl, View.ViewNameSuffix)

        Dim scalingDelegate As Basler.IXSATRO.CustomControls.NumericDisplayUnitAttribute.SpecialConversionDelegate = Nothing
        ' For example, a stored value of 16 selects the rated phase amps conversion and 3 selects
        ' rated RPM.
        Select Case CInt(App.GetSettingValue(menu_item.SettingName))
            Case 2
                'Bug 50844, change the battery to Voltage DC
                scalingDelegate = AddressOf PerUnitHelper.BatteryVoltageConversion

            Case 15, 16, 17
                scalingDelegate = AddressOf PerUnitHelper.RatedPhaseAmpsConversion

            Case 11, 13
                scalingDelegate = AddressOf PerUnitHelper.RatedFrequencyConversion

            Case 22, 23, 24, 25
                scalingDelegate = AddressOf PerUnitHelper.RatedKvaConversion

            Case 45, 46, 47, 48
                scalingDelegate = AddressOf PerUnitHelper.RatedKvarConversion

            Case 18, 19, 20, 21
                scalingDelegate = AddressOf PerUnitHelper.RatedKwConversion

            Case 3
                scalingDelegate = AddressOf PerUnitHelper.RatedRpmConversion


            Case 8, 9, 10
                scalingDelegate = AddressOf PerUnitHelper.RatedVoltsLNConversion

            Case 5, 6, 7, 12, 60, 61, 62
                scalingDelegate = AddressOf PerUnitHelper.RatedVoltsConversion

            ' These values, like any unlisted value, leave the delegate as Nothing, meaning no
            ' alternate unit display.
            Case 4
            Case 14
            Case 26
            Case 27
            Case 28
            Case 29
            Case 30
            Case 31
            Case 32
            Case 33
            Case 34
            Case 35
            Case 36
            Case 37
            Case 38
            Case 39
            Case 40
            Case 41
            Case 42
            Case 43
            Case 44
        End Select
        Return scalingDelegate
    End Function

    'update tresholds when element type is changed
    Private Sub UpdateThresholds()

        ' Relabeling runs before the layout refresh, so the refresh sees the new descriptions.
        CheckPressureUnits()
        'update screen layout
        LayoutController.RefreshColumnContainerControls()
    End Sub

End Class
