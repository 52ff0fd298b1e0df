#Region "Namespaces"
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
#End Region

Public Class _43Controller : Inherits BaseMeterController

#Region "Member variables"

    Private _view As _43View

    ''' <summary>
    ''' Setting names are looked up through the setup view's control names, not this view's.
    ''' </summary>
    Private Const _setupViewName As String = "_43SetupView"

#End Region

#Region "Public overriden base methods"

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Initializes the controller with the application and appropriate view to control
    ''' </summary>
    ''' <param name="app">Application to interact with</param>
    ''' <param name="viewNameSuffix">IComparable specifying the specific ViewType this controller will control</param>
    ''' <param name="viewText">String used to uniquely identify the view through a comparison</param>
    ''' <remarks></remarks>
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        ' Me.View must already be a _43View, or CType throws InvalidCastException. _view is
        ' assigned before the base initialization so it is set for anything that runs from there
        ' on.
        Me._view = CType(Me.View, _43View)

        MyBase.Initialize(app, viewNameSuffix, viewText)

        ' LED bit numbers are assigned before UpdateViewControls, so the first refresh reads the
        ' right status points.
        InitializeBitNumbers()

        UpdateModes()
        Update43ButtonToolTips()

        UpdateViewControls()

    End Sub

    Private Sub _43ControllerControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        ' LEDs update first because they set IsBlocked, which UpdateModes then uses to enable the
        ' uiInfoButton of each switch. Keys go last, after the enabled states are current.
        UpdateLEDs()
        UpdateModes()
        UpdateKeys()
    End Sub


    ''' <summary>
    ''' Set the enabled state for a specific control on the specified view
    ''' </summary>
    ''' <param name="ctl"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As Control) Handles Me.SetCtlEnabledState

    End Sub

#End Region

#Region "Private Helper Methods"

#Region "Data Manipulation"

    ''' <summary>
    ''' Sends hardware (pushbutton) keys to a relay
    ''' </summary>
    ''' <param name="value"></param>
    ''' <param name="key"></param>
    ''' <remarks></remarks>
    Public Sub SendTagKey(ByVal value As String, ByVal key As String)

        Dim msg As String = String.Format("Key: '{0}'; Value: '{1}'", key, value)

        ' A failed send is only logged, so the caller gets no indication of the failure.
        If Not App.SaveAndSendDataToDevice(value, key, _view, msg, True, False, False, True, False, True) Then
            Log.InfoFormat("SaveAndSendDataToDevice Failed with {0}", msg)
        End If
    End Sub


#End Region

#Region "UI Manipulation"
    ''' <summary>
    ''' Sets the string values for the Type, Name, On/Off to the tooltips for each of the 43-X Virtual buttons
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GenerateVisualToolTip(ByVal switchName As String) As String
        Dim ttStringBuilder As New Text.StringBuilder
        ' For example, switchName "143" gives "_143NameLabel", "_143OnLabel" and "_143OffLabel".
        Dim nameCtrlName As String = "_" & switchName & "NameLabel"
        Dim onCtrlname As String = "_" & switchName & "OnLabel"
        Dim offCtrlname As String = "_" & switchName & "OffLabel"

        ' The tooltip has three lines, separated by CrLf: name, energized label and deenergized
        ' label.
        ttStringBuilder.Append(String.Format("User Name : {0}", Get43SettingLabel(nameCtrlName)))
        ttStringBuilder.Append(ControlChars.CrLf)
        ttStringBuilder.Append(String.Format("Energized : {0}", Get43SettingLabel(onCtrlname)))
        ttStringBuilder.Append(ControlChars.CrLf)
        ttStringBuilder.Append(String.Format("Deenergized : {0}", Get43SettingLabel(offCtrlname)))

        Return ttStringBuilder.ToString
    End Function

    ''' <summary>
    ''' Helper method to easily retrieve the 43/143/243/343/443 Setting labels that have been entered into the settings file.
    ''' </summary>
    ''' <param name="ctrl">Control name that represents the position of the particular 43/143/243/343/443 setting label</param>
    ''' <returns>String that represents the 43/143/243/343/443 setting label retrieved from the Settings file. 
    ''' If an error occurs, "**ERROR**" will be returned</returns>
    ''' <remarks></remarks>
    Private Function Get43SettingLabel(ByVal ctrl As String) As String
        Dim objId As String = ScreenUtils.GetObjectID(_setupViewName, ctrl)
        Dim name As String = App.Dac.ScreenObjects(objId, App.ActiveCCData).SettingName

        Dim value As String = String.Empty
        Try
            ' Only the settings lookup is guarded. A failure in GetObjectID or ScreenObjects
            ' propagates to the caller.
            value = App.Dac.SettingsFileData.Settings(name).Data
        Catch ex As Exception
            ' This text appears in the tooltip in place of the label.
            value = "**ERROR**"
        End Try

        Return value
    End Function


    ''' <summary>
    ''' Set the BitNumbers used by LED objects
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeBitNumbers()

        ' Index 0..4 maps to switches 43-1..43-5. Both status arrays need at least five entries.
        Me._view.uiBlockLED1.Bit = AppCommonBinaryPoints._43BlockTagStatuses(0)
        Me._view.uiBlockLED2.Bit = AppCommonBinaryPoints._43BlockTagStatuses(1)
        Me._view.uiBlockLED3.Bit = AppCommonBinaryPoints._43BlockTagStatuses(2)
        Me._view.uiBlockLED4.Bit = AppCommonBinaryPoints._43BlockTagStatuses(3)
        Me._view.uiBlockLED5.Bit = AppCommonBinaryPoints._43BlockTagStatuses(4)

        Me._view.uiInfoLED1.Bit = AppCommonBinaryPoints._43InfoTagStatuses(0)
        Me._view.uiInfoLED2.Bit = AppCommonBinaryPoints._43InfoTagStatuses(1)
        Me._view.uiInfoLED3.Bit = AppCommonBinaryPoints._43InfoTagStatuses(2)
        Me._view.uiInfoLED4.Bit = AppCommonBinaryPoints._43InfoTagStatuses(3)
        Me._view.uiInfoLED5.Bit = AppCommonBinaryPoints._43InfoTagStatuses(4)
    End Sub

    ''' <summary>
    ''' Update the operational key state based on the 43-X virtual switches
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SendOperateKey(ByVal button As _43Button, ByVal key As String)

        ' "None" is a sentinel meaning nothing to send. Only Key_1..Key_3 map to "1".."3" here.
        ' Select keys (Key_4..Key_6) are left for SendSelectKey.
        Dim value As String = "None"

        Select Case button.KeysToSend
            Case _43Button.Keys.Key_1
                value = "1"
            Case _43Button.Keys.Key_2
                value = "2"
            Case _43Button.Keys.Key_3
                value = "3"
        End Select

        If Not value = "None" Then
            Dim msg As String = String.Format("Key: '{0}'; Value: '{1}'", key, value)
            If Not App.SaveAndSendDataToDevice(value, key, _view, msg, True, False, False, True, False, True) Then
                Log.Info("SaveAndSendDataToDevice Failed with 43 Operate Settings Key")
            End If
            ' KeysToSend is cleared even after a failed send, so an operate command is never
            ' retried automatically.
            button.KeysToSend = _43Button.Keys.None
        End If

    End Sub

    ''' <summary>
    ''' Update the selection key state based on the 43-X virtual switches
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SendSelectKey(ByVal button As _43Button, ByVal key As String)
        ' Key_4, Key_5 and Key_6 map to "1", "2" and "3". Key_1..Key_3 are left for
        ' SendOperateKey.
        Dim value As String = "None"

        Select Case button.KeysToSend
            Case _43Button.Keys.Key_4
                value = "1"
            Case _43Button.Keys.Key_5
                value = "2"
            Case _43Button.Keys.Key_6
                value = "3"
        End Select


        If Not value = "None" Then

            Dim msg As String = String.Format("Key: '{0}'; Value: '{1}'", key, value)

            ' IsSelected is set only when the device accepted the select. A failure is logged and
            ' the key is still cleared.
            If App.SaveAndSendDataToDevice(value, key, _view, msg, True, False, False, True, False, True) Then
                button.IsSelected = True
            Else
                Log.Info("SaveAndSendDataToDevice Failed with 43 Select Settings Key")
            End If
            button.KeysToSend = _43Button.Keys.None
        End If

    End Sub

    ''' <summary>
    ''' Updates the 43-X Block LED and the corresponding button.  If the LED is off, then the button is set to Set otherwise it is set to Reset.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Update43BlockLED(ByVal _43button As _43Button, ByVal blockButton As BaslerButton, ByVal led As BaslerLEDAndLabel)
        ' LED off means not blocked, so the button offers "Set". LED on means blocked, so it
        ' offers "Reset".
        If led.LEDState = False Then
            _43button.IsBlocked = False
            ControlHelpers.SetControlText(blockButton, "Set")
        Else
            _43button.IsBlocked = True
            ControlHelpers.SetControlText(blockButton, "Reset")
        End If
    End Sub

    Private Sub Update43ButtonToolTips()
        With _view
            'Set the tooltip based on the 43-1 data
            .uiToolTipController.SetTitle(.ui43Button.Button, "43-1 Virtual Switch")
            ' The suffixes "43" through "443" must match the label control names in the setup
            ' view.
            .uiToolTipController.SetToolTip(.ui43Button.Button, GenerateVisualToolTip("43"))

            'Set the tooltip based on the 143-1 data
            .uiToolTipController.SetTitle(.ui143Button.Button, "43-2 Virtual Switch")
            .uiToolTipController.SetToolTip(.ui143Button.Button, GenerateVisualToolTip("143"))

            'Set the tooltip based on the 243-1 data
            .uiToolTipController.SetTitle(.ui243Button.Button, "43-3 Virtual Switch")
            .uiToolTipController.SetToolTip(.ui243Button.Button, GenerateVisualToolTip("243"))

            'Set the tooltip based on the 343-1 data
            .uiToolTipController.SetTitle(.ui343Button.Button, "43-4 Virtual Switch")
            .uiToolTipController.SetToolTip(.ui343Button.Button, GenerateVisualToolTip("343"))

            'Set the tooltip based on the 443-1 data
            .uiToolTipController.SetTitle(.ui443Button.Button, "43-5 Virtual Switch")
            .uiToolTipController.SetToolTip(.ui443Button.Button, GenerateVisualToolTip("443"))

        End With
    End Sub

    ''' <summary>
    ''' Updates the 43-X Information LED and the corresponding button.  If the LED is off, then the button is set to Set otherwise it is set to Reset.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Update43InfoLED(ByVal _43button As _43Button, ByVal infoButton As BaslerButton, ByVal led As BaslerLEDAndLabel)
        ' Same rule as the block LED: off shows "Set", on shows "Reset".
        If led.LEDState = False Then
            _43button.IsInformational = False
            ControlHelpers.SetControlText(infoButton, "Set")
        Else
            _43button.IsInformational = True
            ControlHelpers.SetControlText(infoButton, "Reset")
        End If
    End Sub
    ''' <summary>
    ''' Update the state of the 43-X virtual switches
    ''' </summary>
    ''' <param name="view">Type of Current Screen</param>
    ''' <param name="ctrl">Drop Down Combo Box Control Name</param>
    ''' <param name="_43Button">PCS-250 43Button Name</param>
    ''' <remarks></remarks>
    Private Sub Update43ModesAndControlsStates(ByVal view As String, ByVal ctrl As String, ByVal _43Button As _43Button)

        Dim objId As String = ScreenUtils.GetObjectID(view, ctrl)

        Dim name As String = App.Dac.ScreenObjects(objId, App.ActiveCCData).SettingName

        ' The runtime setting value is converted straight to the Modes enum. A value that does not
        ' convert throws, and UpdateModes catches it.
        Dim mode = CType(App.Dac.RTSettings(name).Data, _43Button.Modes)
        ' The Mode setter runs only when the value actually changes.
        If _43Button.Mode <> mode Then
            _43Button.Mode = mode
        End If

        ' A mode of 0 disables the switch. Because And does not short-circuit, IsValidComms is
        ' always called.
        Dim enabled As Boolean = _43Button.Mode <> 0 And App.ServiceManager.IsValidComms()

        ControlHelpers.SetControlEnabledState(_43Button, enabled)

        'Update the ctrl to the current mode.
        Dim infoctrl As Control = Nothing
        Dim blockctrl As Control = Nothing
        Select Case ctrl
            Case "_43Mode"
                ' uiBlockButtonN is enabled only by mode and comms. uiInfoButtonN (blockctrl) is
                ' also disabled while the switch is blocked.
                infoctrl = Me._view.uiBlockButton1
                blockctrl = Me._view.uiInfoButton1
            Case "_143Mode"
                infoctrl = Me._view.uiBlockButton2
                blockctrl = Me._view.uiInfoButton2
            Case "_243Mode"
                infoctrl = Me._view.uiBlockButton3
                blockctrl = Me._view.uiInfoButton3
            Case "_343Mode"
                infoctrl = Me._view.uiBlockButton4
                blockctrl = Me._view.uiInfoButton4
            Case "_443Mode"
                infoctrl = Me._view.uiBlockButton5
                blockctrl = Me._view.uiInfoButton5
        End Select

        ' An unrecognised ctrl name leaves both controls Nothing, so their states are left
        ' unchanged.
        If Not infoctrl Is Nothing Then
            ControlHelpers.SetControlEnabledState(infoctrl, enabled)
            ControlHelpers.SetControlEnabledState(blockctrl, enabled And Not _43Button.IsBlocked)
        End If

    End Sub
    ''' <summary>
    ''' Update keys
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateKeys()

        'Select keys
        SendSelectKey(Me._view.ui43Button, AppCommonKeys.Select43s(0))
        ' Both passes read the same KeysToSend, which holds one key. Each button therefore sends
        ' at most one command, select or operate, per update.
        SendSelectKey(Me._view.ui143Button, AppCommonKeys.Select43s(1))
        SendSelectKey(Me._view.ui243Button, AppCommonKeys.Select43s(2))
        SendSelectKey(Me._view.ui343Button, AppCommonKeys.Select43s(3))
        SendSelectKey(Me._view.ui443Button, AppCommonKeys.Select43s(4))

        'Operate keys
        SendOperateKey(Me._view.ui43Button, AppCommonKeys.Operate43s(0))
        SendOperateKey(Me._view.ui143Button, AppCommonKeys.Operate43s(1))
        SendOperateKey(Me._view.ui243Button, AppCommonKeys.Operate43s(2))
        SendOperateKey(Me._view.ui343Button, AppCommonKeys.Operate43s(3))
        SendOperateKey(Me._view.ui443Button, AppCommonKeys.Operate43s(4))

    End Sub

    ''' <summary>
    ''' Update PCS-250 virtual 43-X LEDs
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateLEDs()
        ' One failing switch stops the updates for the switches after it. The error is logged, not
        ' rethrown.
        Try


            'Update 43-1 Virtual Switch LEDS
            Update43InfoLED(Me._view.ui43Button, Me._view.uiInfoButton1, Me._view.uiInfoLED1)
            Update43BlockLED(Me._view.ui43Button, Me._view.uiBlockButton1, Me._view.uiBlockLED1)

            'Update 43-2 Virtual Switch LEDS
            Update43InfoLED(Me._view.ui143Button, Me._view.uiInfoButton2, Me._view.uiInfoLED2)
            Update43BlockLED(Me._view.ui143Button, Me._view.uiBlockButton2, Me._view.uiBlockLED2)

            'Update 43-3 Virtual Switch LEDS
            Update43InfoLED(Me._view.ui243Button, Me._view.uiInfoButton3, Me._view.uiInfoLED3)
            Update43BlockLED(Me._view.ui243Button, Me._view.uiBlockButton3, Me._view.uiBlockLED3)

            'Update 43-4 Virtual Switch LEDS
            Update43InfoLED(Me._view.ui343Button, Me._view.uiInfoButton4, Me._view.uiInfoLED4)
            Update43BlockLED(Me._view.ui343Button, Me._view.uiBlockButton4, Me._view.uiBlockLED4)

            'Update 43-5 Virtual Switch LEDS
            Update43InfoLED(Me._view.ui443Button, Me._view.uiInfoButton5, Me._view.uiInfoLED5)
            Update43BlockLED(Me._view.ui443Button, Me._view.uiBlockButton5, Me._view.uiBlockLED5)


        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Update PCS-250 43-X Mode Combo Boxes
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateModes()
        ' An exception for one switch, such as a bad mode value, skips the switches after it.
        Try

            'Update 43-1 Virtual Switch
            Update43ModesAndControlsStates(_setupViewName, "_43Mode", Me._view.ui43Button)

            'Update 43-2 Virtual Switch
            Update43ModesAndControlsStates(_setupViewName, "_143Mode", Me._view.ui143Button)

            'Update 43-3 Virtual Switch
            Update43ModesAndControlsStates(_setupViewName, "_243Mode", Me._view.ui243Button)

            'Update 43-4 Virtual Switch
            Update43ModesAndControlsStates(_setupViewName, "_343Mode", Me._view.ui343Button)

            'Update 43-5 Virtual Switch
            Update43ModesAndControlsStates(_setupViewName, "_443Mode", Me._view.ui443Button)

        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

#End Region

#End Region

End Class
