' Settings screen controller for a remote analog output. It works like the analog input screen but
' also filters which parameters the OutputSetupParam list offers. FunctionDisabledCheck ties the
' view suffix to remote module 1 or 2, and DisplayFunctionDisabledMessage uses the module it
' recorded. SetControlStates switches between the current and voltage range controls when the
' output type changes or the controls are refreshed. IsListMappingAvailable blocks parameter
' choices that the CT style, the enabled modules or the application option cannot supply.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class RemAnalogOutputsController
    Inherits BaseSettingsController

    Private Enum OutputType
        Voltage = 0
        Current = 1
    End Enum


    Private currentControls() As String
    Private voltageControls() As String
    Private _viewNameSuffix As String
    ''' <summary>
    ''' Set True when the style allows the function but the module setting is "0"; it is cleared
    ''' only when the style itself disables the function.
    ''' </summary>
    Private _rtdModuleDisabled As Boolean
    Private _rtdModuleNumber As String
    
    Public Sub New()
        MyBase.New()

        currentControls = New String() {"RangeSetupCurrMin", "RangeSetupCurrMax"}
        voltageControls = New String() {"RangeSetupVoltMin", "RangeSetupVoltMax"}

    End Sub

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _viewNameSuffix = viewNameSuffix
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ctl As Control = sender
        Select Case (ctl.Name)
            Case "OutputSetupType"
                SetControlStates()
        End Select

    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        If _rtdModuleDisabled Then
            Dim rmsg As String = String.Format(MLString.ml_string(4461, "This function is currently disabled since Remote RTD Module {0} is disabled."), _rtdModuleNumber)
            View.ShowFunctionDisabledMessage(rmsg, App.ProgramData.DeviceName, True)
        Else
            MyBase.DisplayFunctionDisabledMessage()
        End If
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Dim disabled As Boolean = FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.RemoteRTDOutputs)

        'Check the specific settings object state
        If Not disabled Then
            ' Suffixes "1" to "4" map to module 1 and every other suffix to module 2; the module
            ' number is recorded even when that module is enabled.
            If _viewNameSuffix = "1" OrElse _viewNameSuffix = "2" OrElse _viewNameSuffix = "3" OrElse _viewNameSuffix = "4" Then
                _rtdModuleNumber = "1"
                If (MyBase.App.GetSettingValue("Remote_Module_1.Enable_Module") = "0") Then
                    disabled = True
                    _rtdModuleDisabled = True
                End If
            Else
                _rtdModuleNumber = "2"
                If (MyBase.App.GetSettingValue("Remote_Module_2.Enable_Module") = "0") Then
                    disabled = True
                    _rtdModuleDisabled = True
                End If
            End If
        Else
            _rtdModuleDisabled = False
        End If

        Return disabled
    End Function

    Protected Overrides Function IsListMappingAvailable(ByVal ctl As System.Windows.Forms.Control, ByVal mapping As DataLibrary.ListMapping) As Boolean
        ' Starts False, so each empty ElseIf branch below makes its mapping unavailable without an
        ' explicit assignment.
        Dim isAvailable As Boolean

        'Handle those cases where this listmapping is available AND this mapping is available
        If ctl.Name = "OutputSetupParam" Then
            Dim setting As ScreenObjectCollection.ScreenObjectItem
            setting = App.GetScreenObject(View, ctl, SettingsCollection.SettingCollectionTypeEnum.RAM)
            Dim currentSetting As String = App.GetSettingValue(setting.SettingName)
            Dim itemValue As Integer = CInt(mapping.EnumValue)
            ' These flags are read fresh on each call from RAM data and current setting values, so
            ' the list follows changes to the CT style, the module enables and the application
            ' option.
            Dim hasMultipleSetsOfCTs As Boolean = BE1_11StyleChartRules.HasMultipleSetsOfCTs(App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.RAM).CCValue, App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.RAM))
            Dim remoteModule1Enabled As Boolean = (App.GetSettingValue("Remote_Module_1.Enable_Module") = "1")
            Dim remoteModule2Enabled As Boolean = (App.GetSettingValue("Remote_Module_2.Enable_Module") = "1")
            Dim hasMotorProtection As Boolean = App.ApplicationOption(SettingsCollection.SettingCollectionTypeEnum.RAM) = "M"

            'Check if the mapping should be enabled (or disabled)

            'Always return true if this is the currently chosen item (regardless of this item being available elsewhere)
            If mapping.EnumValue = currentSetting Then
                ' The item already stored in the setting stays available, even when a range rule
                ' below would block it.
                isAvailable = True
            ElseIf Not hasMultipleSetsOfCTs AndAlso _
                itemValue >= 16 AndAlso itemValue < 23 Then
                'disable current only protection functions unless there are multiple sets of CTs

            ElseIf Not remoteModule1Enabled AndAlso _
                    itemValue >= 29 AndAlso itemValue < 33 Then
                'Disable RTDs on Module 1 if not enabled
            ElseIf Not remoteModule1Enabled AndAlso _
                    itemValue >= 37 AndAlso itemValue < 49 Then
                'Disable Group 1 RTDs if module 1 is not enabled
            ElseIf Not remoteModule2Enabled AndAlso _
                    itemValue >= 33 AndAlso itemValue < 37 Then
                'Disable RTDs on Module 2 if not enabled
            ElseIf Not remoteModule2Enabled AndAlso _
                    itemValue >= 49 AndAlso itemValue < 61 Then
                'Disable Groups 2-6 RTDs if module 2 is not enabled

            ElseIf Not hasMotorProtection AndAlso _
                    itemValue >= 61 AndAlso itemValue < 63 Then
                'Disable the Fuel Setting As value and delay if the motor protectionl is not enabled.

            Else
                ' The ranges are checked in order and the first match wins: 16 to 22 need multiple
                ' CT sets, 29 to 32 and 37 to 48 need module 1, 33 to 36 and 49 to 60 need module
                ' 2, and 61 and 62 need application option "M". Example: value 35 with
                ' Remote_Module_2.Enable_Module at "0", and not the current setting, returns
                ' False; the same value with module 2 at "1" reaches the base check here.
                isAvailable = MyBase.IsListMappingAvailable(ctl, mapping)
            End If
        Else
            ' Lists other than OutputSetupParam use only the base rules.
            isAvailable = MyBase.IsListMappingAvailable(ctl, mapping)
        End If

        Return isAvailable
    End Function

    Private Sub SetControlStates()
        Dim selectedType As Integer
        ' Same rule as the input screen: index 1 (Current) enables the current pair, and any other
        ' index enables the voltage pair.
        selectedType = GetSelectedIndex("OutputSetupType")

        'Enable/disable the scaling controls
        If selectedType = OutputType.Current Then
            SetEnabled(currentControls, True)
            SetEnabled(voltageControls, False)
        Else
            SetEnabled(voltageControls, True)
            SetEnabled(currentControls, False)
        End If
    End Sub

    Private Sub RemAnalogOutputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Skipped while the function is disabled, so the range controls are left untouched.
        If Not FunctionDisabled Then
            SetControlStates()
        End If
    End Sub
End Class
