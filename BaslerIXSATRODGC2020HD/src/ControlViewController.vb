' Drives a control screen that binds status LEDs on a ControlView to binary point indexes and
' lights them from a hex bitmap. It also greys out or locks the breaker, engine and status groups.
' Initialize binds the LEDs and resolves the breaker point indexes before handing off to base
' initialization. Each update pass first rebinds the mains and group breaker LEDs to local or
' system points. After controls update, the bitmap cache is refreshed and the emergency stop
' button's caption and prompt follow its LED. GetControlState makes the same
' configured-versus-active breaker choice as the LED rebinding, with both keyed on the active CC
' value.
#Region "Imports"

Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.Utilities

#End Region

Public Class ControlViewController
    Inherits AppMeterController

#Region "Controls"

    ''' <summary>
    ''' Typed copy of View, which stays Nothing until Initialize assigns it; every handler below
    ''' dereferences it.
    ''' </summary>
    Private _view As ControlView

    ''' <summary>
    ''' Each read calls MLString.ml_string with an id and default text, and nothing is cached, so
    ''' the button caption is resolved again on every update.
    ''' </summary>
    Friend Shared ReadOnly Property E_STOP_STATUS_0() As String
        Get
            Return MLString.ml_string(306, "Emergency Stop")
        End Get
    End Property

    Friend Shared ReadOnly Property E_STOP_STATUS_1() As String
        Get
            Return MLString.ml_string(530, "Emergency Reset")
        End Get
    End Property

    Friend Shared ReadOnly Property E_STOP_PROMPT_MESS_STOP() As String
        Get
            Return MLString.ml_string(531, "Are You Sure You Want To Stop?")
        End Get
    End Property

    Friend Shared ReadOnly Property E_STOP_PROMPT_MESS_RESET() As String
        Get
            Return MLString.ml_string(532, "Are You Sure You Want To Reset?")
        End Get
    End Property

    Private Sub ControlViewController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        ' TryCast yields Nothing when the control is absent or is not a BaslerLabel, so the text
        ' is cleared only on a real label.
        Dim breakerConfigLabel As BaslerLabel = TryCast(View.ControlTable("uiBreakerConfig"), BaslerLabel)
        If breakerConfigLabel IsNot Nothing Then
            breakerConfigLabel.Text = String.Empty
        End If

    End Sub

    Private Sub ControlViewController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        With _view
            ' LEDState 1 means the stop alarm bit is set (see SetLedState), so the button offers a
            ' reset. State 0, or state 2 for a disabled LED, falls back to the stop caption and
            ' prompt.
            Select Case CType(.uiEmergencyStopLed, BaslerLEDAndLabel).LEDState
                Case 0
                    .uiEmergencyStopButton.Text = E_STOP_STATUS_0
                    .uiEmergencyStopButton.PromptMessage = E_STOP_PROMPT_MESS_STOP
                Case 1
                    .uiEmergencyStopButton.Text = E_STOP_STATUS_1
                    .uiEmergencyStopButton.PromptMessage = E_STOP_PROMPT_MESS_RESET
                Case Else
                    .uiEmergencyStopButton.Text = E_STOP_STATUS_0
                    .uiEmergencyStopButton.PromptMessage = E_STOP_PROMPT_MESS_STOP
            End Select

            ' Refreshes the bytes that SetLedState reads. Until the first update the cache is
            ' Nothing, so every bitmapped LED reads its bit as 0.
            _cachedBinaryPoints = BinaryUtils.HexToByteArray(App.GetRTSettingValue("AllBitsBitmap"), 0)

            UpdateBreakerConfig("uiBreakerConfig", "uiBreakerConfigDiagram")

        End With
    End Sub

#End Region

#Region "Initialize"

    ''' <summary>
    ''' These point indexes stay -1 until Initialize looks them up by name.
    ''' </summary>
    Private localMainsBreakerStatusBPI As Integer = -1
    Private localGroupBreakerStatusBPI As Integer = -1
    Private systemMainsBreakerStatusBPI As Integer = -1
    Private systemGroupBreakerStatusBPI As Integer = -1

    ''' <summary>
    ''' Binds the LEDs, then resolves the four breaker point indexes, and only then calls base
    ''' initialization.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal app As Basler.IXSATRO.MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _view = CType(Me.View, ControlView)
        InitLeds()
        systemMainsBreakerStatusBPI = app.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMMAINSBREAKERSTATUS")
        systemGroupBreakerStatusBPI = app.Dac.BinaryPoints.GetBPI("SYSTEMBREAKERPOINTS_SYSTEMGROUPBREAKERSTATUS")
        localMainsBreakerStatusBPI = app.Dac.BinaryPoints.GetBPI("MAINSBREAKER_BREAKER_STATUS")
        localGroupBreakerStatusBPI = app.Dac.BinaryPoints.GetBPI("GROUPBREAKER_BREAKER_STATUS")
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Private Sub ControlViewController_BeginUpdateAllControls() Handles Me.BeginUpdateAllControls
        ' A CC value below 3 (for example 2) binds the local breaker status points, while 3 or
        ' more binds the system-wide points. GetControlState applies the same threshold when
        ' picking a breaker configuration.
        If App.ActiveCCData.CCValue < 3 Then
            CType(_view.uiMainsBrkrStatusLed, BaslerLEDAndLabel).Bit = localMainsBreakerStatusBPI    'use bitforce not system
            CType(_view.uiGroupBrkrStatusLed, BaslerLEDAndLabel).Bit = localGroupBreakerStatusBPI    'use bitforce not system
        Else
            CType(_view.uiMainsBrkrStatusLed, BaslerLEDAndLabel).Bit = systemMainsBreakerStatusBPI
            CType(_view.uiGroupBrkrStatusLed, BaslerLEDAndLabel).Bit = systemGroupBreakerStatusBPI
        End If
    End Sub

#End Region

#Region "Control State"

    ''' <summary>
    ''' Returns a per-group override: GreyBkG when the breaker isn't configured, NonEditable when
    ''' the auto mode LED reads 0, otherwise the base result. Cases that return nothing fall out of
    ''' the Select to the base call at the end.
    ''' </summary>
    Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum
        Dim mainsBrkConfigured As BaseMeterController.ControlStateEnum
        Dim groupBrkConfigured As BaseMeterController.ControlStateEnum
        ' One is the configured setting and the other the active configuration; the CC value
        ' decides which one the mains and group checks use.
        Dim bkrConfig As IDGC2020HD.SystemBreakerConfigurationModes = Plugin.SystemBreakerConfiguration()
        Dim bkrConfig_Active As IDGC2020HD.SystemBreakerConfigurationModes = Plugin.ActiveSystemBreakerConfiguration()

        With _view
            Select Case ctl.Name
                Case .uiMainsBrkrGroup.Name

                    If App.ActiveCCData.CCValue < 3 Then
                        mainsBrkConfigured = GetMainsBreakerControlState(bkrConfig)   'use bitforce not system
                    Else
                        mainsBrkConfigured = GetMainsBreakerControlState(bkrConfig_Active)
                    End If

                    ' Unknown from the helper means neither override applies, so the base decides.
                    If mainsBrkConfigured = BaseMeterController.ControlStateEnum.Unknown Then
                        Return MyBase.GetControlState(ctl)
                    Else
                        Return mainsBrkConfigured
                    End If

                Case .uiGenBrkrGroup.Name
                    If (Plugin.GenBreakerConfigured = False) Then
                        Return BaseMeterController.ControlStateEnum.GreyBkG
                    ElseIf CType(_view.uiAutoModeLed, BaslerLEDAndLabel).LEDState = 0 Then
                        Return BaseMeterController.ControlStateEnum.NonEditable
                    End If

                Case .uiGroupBrkrGroup.Name

                    If App.ActiveCCData.CCValue < 3 Then
                        groupBrkConfigured = GetGroupBreakerControlState(bkrConfig)   'use bitforce not system
                    Else
                        groupBrkConfigured = GetGroupBreakerControlState(bkrConfig_Active)
                    End If

                    If groupBrkConfigured = BaseMeterController.ControlStateEnum.Unknown Then
                        Return MyBase.GetControlState(ctl)
                    Else
                        Return groupBrkConfigured
                    End If

                Case .uiTieBrkrGroup.Name

                    If (Plugin.TieBreakerConfigured = False) Then
                        Return BaseMeterController.ControlStateEnum.GreyBkG
                    ElseIf CType(_view.uiAutoModeLed, BaslerLEDAndLabel).LEDState = 0 Then
                        Return BaseMeterController.ControlStateEnum.NonEditable
                    End If

                Case .uiTieBrkr2Group.Name

                    If (Plugin.TieBreaker2Configured = False) Then
                        Return BaseMeterController.ControlStateEnum.GreyBkG
                    ElseIf CType(_view.uiAutoModeLed, BaslerLEDAndLabel).LEDState = 0 Then
                        Return BaseMeterController.ControlStateEnum.NonEditable
                    End If

                Case .uiEngineControlGroup.Name
                    ' With a None breaker configuration the group is not greyed even without a
                    ' generator breaker. For example, an unconfigured generator breaker with
                    ' configuration None skips the grey-out and goes on to the auto mode check.
                    If (Plugin.GenBreakerConfigured = False AndAlso Not bkrConfig.Equals(IDGC2020HD.SystemBreakerConfigurationModes.None)) Then
                        Return BaseMeterController.ControlStateEnum.GreyBkG
                    ElseIf CType(_view.uiAutoModeLed, BaslerLEDAndLabel).LEDState = 0 Then
                        Return BaseMeterController.ControlStateEnum.NonEditable
                    End If

                ' These panels are greyed under the same condition, but auto mode never locks
                ' them.
                Case .uiGenStatusPanel.Name, .uiEmergencyStopPanel.Name
                    If (Plugin.GenBreakerConfigured = False AndAlso Not bkrConfig.Equals(IDGC2020HD.SystemBreakerConfigurationModes.None)) Then
                        Return BaseMeterController.ControlStateEnum.GreyBkG
                    End If
            End Select
        End With

        Return MyBase.GetControlState(ctl)
    End Function

    ''' <summary>
    ''' Returns Unknown as a no-override marker, which the caller maps to the base state.
    ''' </summary>
    Private Function GetGroupBreakerControlState(ByVal bkrConfig As IDGC2020HD.SystemBreakerConfigurationModes) As BaseMeterController.ControlStateEnum

        If (Plugin.GroupBreakerConfigured(bkrConfig) = False) Then
            Return BaseMeterController.ControlStateEnum.GreyBkG
        ElseIf CType(_view.uiAutoModeLed, BaslerLEDAndLabel).LEDState = 0 Then
            Return BaseMeterController.ControlStateEnum.NonEditable
        Else
            Return BaseMeterController.ControlStateEnum.Unknown
        End If

    End Function

    Private Function GetMainsBreakerControlState(ByVal bkrConfig As IDGC2020HD.SystemBreakerConfigurationModes) As BaseMeterController.ControlStateEnum

        If (Plugin.MainsBreakerConfigured(bkrConfig) = False) Then
            Return BaseMeterController.ControlStateEnum.GreyBkG
        ElseIf CType(_view.uiAutoModeLed, BaslerLEDAndLabel).LEDState = 0 Then
            Return BaseMeterController.ControlStateEnum.NonEditable
        Else
            Return BaseMeterController.ControlStateEnum.Unknown
        End If

    End Function

#End Region

#Region "LED Outputs"
    ''' <summary>
    ''' Filled from the hex setting on each ControlsUpdated, and Nothing before the first one.
    ''' </summary>
    Private _cachedBinaryPoints() As Byte

    ''' <summary>
    ''' Every bitmapped LED is treated as lit when its bit is 1, and the function returns True
    ''' unconditionally.
    ''' </summary>
    Protected Overrides Function SetBitmappedLEDState(led As BaslerLEDAndLabel, workObject As ScreenObjectCollection.ScreenObjectItem) As Boolean
        SetLedState(led, LedType.TrueOn)
        Return True
    End Function

    Private Sub InitLeds()
        With _view
            CType(.uiEmergencyStopLed, BaslerLEDAndLabel).Bit = App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_EMERGENCY_STOP_ALARM")
            CType(.uiRunModeLed, BaslerLEDAndLabel).Bit = App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_RUN_MODE_STATUS")
            CType(.uiOffModeLed, BaslerLEDAndLabel).Bit = App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_OFF_MODE_STATUS")
            CType(.uiAutoModeLed, BaslerLEDAndLabel).Bit = App.Dac.BinaryPoints.GetBPI("GENSETCONTROLLER_AUTO_MODE_STATUS")
            CType(.uiGenBrkrStatusLed, BaslerLEDAndLabel).Bit = App.Dac.BinaryPoints.GetBPI("GENBREAKER_BREAKER_STATUS")
            ' BeginUpdateAllControls rebinds these two LEDs to local or system points on each
            ' update pass.
            CType(.uiMainsBrkrStatusLed, BaslerLEDAndLabel).Bit = localMainsBreakerStatusBPI   'just to initialize
            CType(.uiGroupBrkrStatusLed, BaslerLEDAndLabel).Bit = localGroupBreakerStatusBPI    'just to initialize
            CType(.uiTieBrkrStatusLed, BaslerLEDAndLabel).Bit = App.Dac.BinaryPoints.GetBPI("TIEBREAKER_BREAKER_STATUS")
            CType(.uiTieBrkr2StatusLed, BaslerLEDAndLabel).Bit = App.Dac.BinaryPoints.GetBPI("TIEBREAKER2_BREAKER_STATUS")
            CType(.uiSwitch1StatusLed, BaslerLEDAndLabel).Bit = App.Dac.BinaryPoints.GetBPI("VIRTUALSWITCH_VIRTUALSWITCH1")
            CType(.uiSwitch2StatusLed, BaslerLEDAndLabel).Bit = App.Dac.BinaryPoints.GetBPI("VIRTUALSWITCH_VIRTUALSWITCH2")
            CType(.uiSwitch3StatusLed, BaslerLEDAndLabel).Bit = App.Dac.BinaryPoints.GetBPI("VIRTUALSWITCH_VIRTUALSWITCH3")
            CType(.uiSwitch4StatusLed, BaslerLEDAndLabel).Bit = App.Dac.BinaryPoints.GetBPI("VIRTUALSWITCH_VIRTUALSWITCH4")
            CType(.uiSwitch5StatusLed, BaslerLEDAndLabel).Bit = App.Dac.BinaryPoints.GetBPI("VIRTUALSWITCH_VIRTUALSWITCH5")
            CType(.uiSwitch6StatusLed, BaslerLEDAndLabel).Bit = App.Dac.BinaryPoints.GetBPI("VIRTUALSWITCH_VIRTUALSWITCH6")
        End With
    End Sub

    Private Sub SetLedState(ByVal led As BaslerLEDAndLabel, ByVal type As LedType)
        ' Stays 0 when no bitmap is cached, so a TrueOn LED shows off and a FalseOn LED shows on.
        Dim boolValue As Integer

        If _cachedBinaryPoints IsNot Nothing Then
            boolValue = GetBpiValue(_cachedBinaryPoints, led.Bit)
        End If

        ' A disabled LED gets state 2 whatever its bit is. An enabled LED gets 1 when the bit
        ' matches the type (1 for TrueOn, 0 for FalseOn), else 0.
        If led.Enabled Then
            If (boolValue = 1 And type = LedType.TrueOn) Then
                led.LEDState = 1
            ElseIf (boolValue = 0 And type = LedType.FalseOn) Then
                led.LEDState = 1
            Else
                led.LEDState = 0
            End If

        Else
            led.LEDState = 2
        End If
    End Sub

    ''' <summary>
    ''' Selects which bit value lights the LED.
    ''' </summary>
    Private Enum LedType
        TrueOn
        FalseOn
    End Enum

#End Region

End Class
