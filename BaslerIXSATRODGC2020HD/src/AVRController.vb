Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.IXSATRO.DGC_2020HD.MLString
Imports WeifenLuo.WinFormsUI.Docking
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.Logger

Public Class AVRController
	Inherits AppController

    ''' <summary>
    ''' Preset gains indexed by the gain option combo's selected index: column 0 is saved as Kp,
    ''' column 1 as Ki and column 2 as Kd, so index 3 stores Kp 104.5, Ki 175.8 and Kd 18.96.
    ''' </summary>
    Private _GAIN_TABLE As String(,) = {
        {"42.2", "115.2", "4.433"},
        {"66.5", "150.0", "8.75"},
        {"87.16", "167.9", "13.67"},
        {"104.5", "175.8", "18.96"},
        {"119.0", "177.8", "24.5"},
        {"131.3", "176.4", "30.22"},
        {"141.8", "173.1", "36.06"},
        {"150.9", "168.8", "42.0"},
        {"158.8", "163.9", "48.01"},
        {"165.7", "158.7", "54.08"},
        {"171.8", "153.6", "60.2"},
        {"177.2", "148.5", "66.35"},
        {"182.1", "143.6", "72.54"},
        {"186.5", "138.9", "78.75"},
        {"190.5", "134.4", "84.98"},
        {"194.1", "130.1", "91.23"},
        {"197.4", "125.9", "97.5"},
        {"200.4", "122.1", "103.8"},
        {"203.2", "118.4", "110.1"},
        {"205.7", "114.8", "116.4"}}

	Public Sub New()
    End Sub

	Private Sub _AVRController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("DroopEnabled", AddressOf DroopExclusivity)
        AddRule("LineDropEnabled", AddressOf DroopExclusivity)
        AddHandler CType(AutoGenView.ControlTable("AVRAutoTuningAutoTune"), BaslerButton).Click, AddressOf AutoTuneButtonHandler
        AddHandler CType(AutoGenView.ControlTable("AVRPIDCalculator"), BaslerButton).Click, AddressOf PIDCalc_Click
    End Sub

    Private Sub AutoTuneButtonHandler(sender As Object, e As System.EventArgs)
        Dim shell = View

        Dim tempController As AppAutoTuneController = New AppAutoTuneController
        ' The auto-tune screen gets its own controller. ShowDialog blocks until the dialog closes,
        ' Using then disposes the form, and UpdateViewControls reloads any values the tuning may
        ' have changed.
        tempController.Initialize(Me.App, "", "Auto Tuning", "AutoTuneView", "AppAutoTuneController")

        Using autoTuneForm = tempController.View
            autoTuneForm.ShowDialog(Me.View)
        End Using
        UpdateViewControls()
    End Sub

    Private Sub _AVRController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        Dim myAutoTune As BaslerButton = CType(AutoGenView.ControlTable("AVRAutoTuningAutoTune"), BaslerButton)
        Dim voltAdjComboBox As IComboBox = CType(Me.View.ControlTable("AVRPIDGainOption"), IComboBox)

        ' Mirrors ControlSelectedIndexChanged, so a reloaded preset selection locks the gains
        ' again and the last item unlocks them.
        If voltAdjComboBox.SelectedIndex < voltAdjComboBox.Items.Count - 1 Then
            SetGainEnable(voltAdjComboBox.Name, False)
        Else
            SetGainEnable(voltAdjComboBox.Name, True)
        End If

        ' This runs after SetGainEnable, so the CCValue check overrides the enable that call just
        ' gave the auto-tune button. The button stays disabled below 6 even when manual gains are
        ' selected.
        myAutoTune.Enabled = Me.App.ActiveCCData.CCValue >= 6
        DroopExclusivity()
    End Sub

    Private Sub PIDCalc_Click(sender As System.Object, e As System.EventArgs)
        Dim pidParam As PidParams
        pidParam = New PidParams

        pidParam.UnitType = SettingGroup.[Global]
        ' The text of each gain field must convert to Single, or CType throws before the
        ' calculator opens.
        pidParam.Kd = CType(View.ControlTable("AVRGainsKd").Text, Single)
        pidParam.Ka = CType(View.ControlTable("AVRGainsKa").Text, Single)
        pidParam.Ki = CType(View.ControlTable("AVRGainsKi").Text, Single)
        pidParam.Kp = CType(View.ControlTable("AVRGainsKp").Text, Single)
        pidParam.Td = CType(View.ControlTable("AVRGainsTd").Text, Single)
        LaunchPIDCalculator(pidParam)

        ' Results are read back from pidParam after the calculator returns, and each one is sent
        ' to the device only if it differs from the displayed value.
        SaveAndSendIfChanged("AVRGainsKd", pidParam.Kd)
        SaveAndSendIfChanged("AVRGainsKa", pidParam.Ka)
        SaveAndSendIfChanged("AVRGainsKi", pidParam.Ki)
        SaveAndSendIfChanged("AVRGainsKp", pidParam.Kp)
        SaveAndSendIfChanged("AVRGainsTd", pidParam.Td)
    End Sub

    Private Sub LayoutScreen()
        Dim c1 As Control = Me.View.ControlTable("AVRPIDGainOption")
        Dim autoTune As BaslerButton = CType(Me.View.ControlTable("AVRPIDCalculator"), BaslerButton)
        Me.AlignCenters(autoTune, c1)
    End Sub
    Private Sub Me_InitViewUpdated() Handles MyBase.InitViewUpdated
        LayoutScreen()
    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.VoltageRegulatorConfiguration)
    End Function

    Protected Overrides Sub ControlSelectedIndexChanged(sender As Object, e As System.EventArgs)
        If TypeOf sender Is IComboBox Then
            Dim thisCombo As IComboBox = CType(sender, IComboBox)
            ' Any item but the last copies the table row of the same index. The Kd, Ki and Kp
            ' fields are each refreshed right after their setting is saved.
            If thisCombo.SelectedIndex < thisCombo.Items.Count - 1 Then
                If thisCombo.Name = "AVRPIDGainOption" Then
                    SaveSetting("VrmControllerSettings.AvrKd", _GAIN_TABLE(thisCombo.SelectedIndex, 2))
                    UpdateSingleControl(View.ControlTable("AVRGainsKd"), True)

                    SaveSetting("VrmControllerSettings.AvrKi", _GAIN_TABLE(thisCombo.SelectedIndex, 1))
                    UpdateSingleControl(View.ControlTable("AVRGainsKi"), True)

                    SaveSetting("VrmControllerSettings.AvrKp", _GAIN_TABLE(thisCombo.SelectedIndex, 0))
                    UpdateSingleControl(View.ControlTable("AVRGainsKp"), True)
                End If

                SetGainEnable(thisCombo.Name, False)
            Else
                SetGainEnable(thisCombo.Name, True)
            End If
        End If
    End Sub

    Private Sub SetGainEnable(controlName As String, state As Boolean)
        If controlName = "AVRPIDGainOption" Then
            Me.SetEnabled("AVRGainsKp", state)
            Me.SetEnabled("AVRGainsKi", state)
            Me.SetEnabled("AVRGainsKd", state)
            Me.SetEnabled("AVRPIDCalculator", state)
            Me.SetEnabled("AVRAutoTuningAutoTune", state)
        End If
    End Sub

	Private Sub DroopExclusivity()
        ' Droop and line drop are mutually exclusive. If both arrive checked, droop stays editable
        ' and line drop is locked. Otherwise each checkbox is disabled while the other is checked,
        ' and both are editable when neither is.
        If GetChecked("DroopEnabled") And GetChecked("LineDropEnabled") Then
            SetEnabled(New String() {"DroopEnabled"}, True)
            SetEnabled(New String() {"LineDropEnabled"}, False)
        Else
            SetEnabled(New String() {"LineDropEnabled"}, Not GetChecked("DroopEnabled"))
            SetEnabled(New String() {"DroopEnabled"}, Not GetChecked("LineDropEnabled"))
        End If
	End Sub

    Private Sub SaveAndSendIfChanged(ByRef ctlName As String, value As Double)
        Dim ctl = CType(View.ControlTable(ctlName), NumericTextBoxAndLabel)
        ' Formatting with the control's DeviceFormat before comparing means a change below that
        ' format's resolution is neither sent nor redisplayed. For instance, with a two-decimal
        ' format 1.234 becomes 1.23 and matches a displayed 1.23.
        Dim formatedValue As String = Format(value, ctl.DeviceFormat)
        If CType(View.ControlTable(ctlName).Text, Double) <> CType(formatedValue, Double) Then
            Me.SaveAndSendDataToDevice(formatedValue, Me.GetSettingKey(ctlName), True, False)
            UpdateSingleControl(ctl, True)
        End If
    End Sub

End Class
