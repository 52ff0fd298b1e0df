Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.ScreenLibrary.CustomControls
Imports System.Linq
Imports Basler.IXSATRO.DataLibrary.SettingsCollection

Public Class SystemSettingsController
    Inherits AppController

    ''' <summary>
    ''' Compared with the plugin's active-group breaker configuration in SetBreakerControlPicture;
    ''' while the two are equal, the picture and the layout are left untouched.
    ''' </summary>
    Private _currentBreakerConfig As IDGC2020HD.SystemBreakerConfigurationModes = IDGC2020HD.SystemBreakerConfigurationModes.Unknown
    ''' <summary>
    ''' Holds the NFPA level last seen (0, 1 or 2); the CheckedChanged handlers and NfpaClicked
    ''' compare against it, so re-selecting the same level does nothing.
    ''' </summary>
    Private _oldNfpaLvl As Integer ' old NFPA value
    Private _ratedDataHelper As RatedDataHelper

    Private Enum RatedVoltageRange
        _0to4
        _5Plus
    End Enum

    ''' This holds settings with changed values (collection of key values pair)...
    ''' Needed to save rated data settings for Nfpa 1/2 by sending commands...
    Private _changedValues As New Generic.Dictionary(Of String, String)

#Region "Senders - analog vs resistive"
    ''' <summary>
    ''' Combo controls checked by CheckSenderSourceControls; each one whose stored value is not in
    ''' its combo list is reset to the first list entry.
    ''' </summary>
    Private ReadOnly _senderSourceControls As String() = New String() {
                                                                       "Panel2CoolantTempSource",
                                                                       "Panel2FuelLevelSource",
                                                                       "Panel2OilPressureSource"}

    ''' <summary>
    ''' Setting keys rewritten by ValidateStyleChange; its inner Select Case maps entry 0 to 35 and
    ''' entry 1 to 36, so the order of entries matters.
    ''' </summary>
    Private Shared ReadOnly _senderSourceSettings As String() = New String() {
                                                                       "EngineSource.CoolantTempSource",
                                                                       "EngineSource.OilPressureSource"}

    ''' <summary>
    ''' Shared, so it needs no controller instance; it does nothing unless app is an IDGC2020HD. For
    ''' Analog, a setting whose source is 0 gets 35 (coolant temp) or 36 (oil pressure), and a
    ''' nonzero source is kept. For Resistive, AnalogIn3 or AnalogIn4 is reset to 0 and other
    ''' sources stay. Example: switching to Resistive with OilPressureSource = AnalogIn4 saves "0".
    ''' </summary>
    Public Shared Sub ValidateStyleChange(app As IApplication, newStyle As IDGC2020HD.Senders)
        If TypeOf app Is IDGC2020HD Then
            For Each settingName As String In _senderSourceSettings
                Dim oldSource As IDGC2020HD.SenderSource = CType(app.GetSettingValue(settingName), IDGC2020HD.SenderSource)

                Select Case newStyle
                    Case IDGC2020HD.Senders.Analog
                        'make sure that there are no analog inputs selected (35/36 available instead)
                        If CInt(oldSource) <> 0 Then
                            Continue For
                        End If

                        'converts resistive source to analog source
                        Select Case settingName
                            Case _senderSourceSettings(0)
                                app.SaveSetting(settingName, CStr(35))
                            Case _senderSourceSettings(1)
                                app.SaveSetting(settingName, CStr(36))
                        End Select
                    Case IDGC2020HD.Senders.Resistive
                        'make sure that there are no resistive sources selected (0 available instead)
                        If oldSource = IDGC2020HD.SenderSource.AnalogIn3 OrElse oldSource = IDGC2020HD.SenderSource.AnalogIn4 Then
                            app.SaveSetting(settingName, CStr(0))
                        End If
                End Select
            Next
        End If
    End Sub
#End Region

#Region "Override Functions"
    ''' <summary>
    ''' Draws the breaker diagram once, after base initialization and before any controls update
    ''' runs.
    ''' </summary>
    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        MyBase.Initialize(app, viewNameSuffix, viewText)
        SetBreakerControlPicture()
    End Sub

    Private Sub SystemSettingsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddCheckedHandler("Nfpa0", AddressOf Nfpa0_CheckedChanged)
        AddCheckedHandler("Nfpa1", AddressOf Nfpa1_CheckedChanged)
        AddCheckedHandler("Nfpa2", AddressOf Nfpa2_CheckedChanged)

        AddHandler AutoGenView.ControlTable("Edit").Click, AddressOf EditButtonClicked

        AddRule("NfpaLevel", AddressOf NfpaClicked)

        AddRule("AutoConfigMode", AddressOf CheckLowLineInput)

        AddRule("SystemUnits", AddressOf SystemUnitsClicked)

        AddRule("BkrSwapBus1Bus2", AddressOf SetBreakerControlPicture)

        SetEnabled(New String() {"Freq", "BatteryVoltage", "RPM"}, False)

        _ratedDataHelper = New RatedDataHelper(App)
    End Sub
    ''' <summary>
    ''' Resyncs the screen after values load. CheckBreakerConfiguration runs before the picture, bus
    ''' 2 and tie-breaker steps, so an invalid BkrControl value is replaced first.
    ''' </summary>
    Private Sub SystemSettingsController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckLowLineInput()

        ' Records the loaded level so the CheckedChanged handlers do not treat loaded values as a
        ' user change; if no NFPA button is checked, the previous value is kept.
        If GetChecked("Nfpa0") Then
            _oldNfpaLvl = 0 'makes sure that update dependent does not trigger when nfpa = 0
        ElseIf GetChecked("Nfpa1") Then
            _oldNfpaLvl = 1
        ElseIf GetChecked("Nfpa2") Then
            _oldNfpaLvl = 2
        End If

        ' Pressure units are editable only while Metric is checked; SystemUnitsClicked applies the
        ' same rule when the user clicks.
        SetEnabled("PressureUnits", GetChecked("Metric"))

        CheckSenderSourceControls()

        CheckBreakerConfiguration()
        SetBreakerControlPicture()
        CheckBus2Settings()
        DisableControlsForTieBreaker()

        ' BkrControl is locked only when the app is both connected and in live mode; offline, or
        ' connected but not live, it stays editable.
        SetEnabled("BkrControl", (Not App.IsConnected OrElse Not App.IsLiveMode))
    End Sub

    ''' <summary>
    ''' For BkrControl, the new configuration is read from the device-data list at the selected
    ''' index: the control's Tag split on commas, or else the screen object's ComboDeviceData.
    ''' Example: Tag "3,7,9" with index 1 gives mode 7. The base handler runs afterwards for every
    ''' control, even when e has been cancelled here.
    ''' </summary>
    Protected Overrides Sub ControlSelectedIndexChanged_BeforeSave(sender As Object, e As System.ComponentModel.CancelEventArgs)
        Dim ctl As Control = TryCast(sender, Control)
        If ctl IsNot Nothing AndAlso ctl.Name = "BkrControl" Then
            Using Log.VerboseCall()
                Dim cmb As IComboBox = CType(sender, IComboBox)
                Dim screenObjectItem As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View, ctl, SettingCollectionTypeEnum.ActiveGroup)

                Dim tag As String() = If(ctl.Tag Is Nothing, screenObjectItem.ComboDeviceData, ctl.Tag.ToString().Split(","c))

                Dim newBreakerConfig As IDGC2020HD.SystemBreakerConfigurationModes = CType(CInt(tag(cmb.SelectedIndex)), IDGC2020HD.SystemBreakerConfigurationModes)
                Dim showMessage As Boolean = False

                ' Only a change into or out of tie-breaker control needs the helper; a move
                ' between two non-tie-breaker modes leaves showMessage False.
                If Plugin.TieBreakerConfigured(SettingCollectionTypeEnum.ActiveGroup) AndAlso Not newBreakerConfig.Equals(IDGC2020HD.SystemBreakerConfigurationModes.TieBreakerControl) Then
                    showMessage = True
                ElseIf newBreakerConfig.Equals(IDGC2020HD.SystemBreakerConfigurationModes.TieBreakerControl) AndAlso Not Plugin.TieBreakerConfigured(SettingCollectionTypeEnum.ActiveGroup) Then
                    showMessage = True
                End If

                ' AndAlso short-circuits, so the helper is built and run only when showMessage is
                ' True. A False result cancels the save, and all controls are then updated again.
                If showMessage AndAlso Not New BreakerConfigurationHelper(App).UpdateDependentControls(View, If(newBreakerConfig.Equals(IDGC2020HD.SystemBreakerConfigurationModes.TieBreakerControl), BreakerConfigurationHelper.ChangeDirection.ToTieBreaker, BreakerConfigurationHelper.ChangeDirection.FromTieBreaker)) Then
                    e.Cancel = True 'abort save
                    UpdateAllControls()
                End If
            End Using
        End If

        MyBase.ControlSelectedIndexChanged_BeforeSave(sender, e)
    End Sub
    ''' <summary>
    ''' After a BkrControl change, the diagram is redrawn, tree views are refreshed and the
    ''' tie-breaker lockout is reapplied; base handling runs last for every control.
    ''' </summary>
    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim ctl As Control = TryCast(sender, Control)
        If ctl IsNot Nothing AndAlso ctl.Name = "BkrControl" Then
            Using Log.VerboseCall()
                SetBreakerControlPicture()

                App.UpdateTreeViews()

                DisableControlsForTieBreaker()
            End Using
        End If

        MyBase.ControlSelectedIndexChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Bus and generator labels may not be empty or whitespace-only; such a value cancels the
    ''' change and shows the message, and base validation still runs.
    ''' </summary>
    Protected Overrides Sub ControlValidating(sender As Object, e As ValidatingEventArgs)
        Dim ctl As Control = TryCast(sender, Control)

        Select Case ctl.Name
            Case "Bus1Name", "Bus2Name", "GenName"
                If String.IsNullOrWhiteSpace(CType(ctl, IBaseTextBoxControl).DataToSend) Then
                    e.Cancel = True
                    e.ErrorMessage = ml_string(13413, "The label cannot be empty")
                    e.ShowErrorMessage = True
                End If
        End Select

        MyBase.ControlValidating(sender, e)
    End Sub

    ''' <summary>
    ''' With Basic bus inputs, the six breaker modes listed below are hidden from the BkrControl
    ''' list; any other control, input style or mode falls through to the base check.
    ''' </summary>
    Protected Overrides Function IsListMappingAvailable(ctl As Control, mapping As ListMapping) As Boolean
        If ctl.Name = "BkrControl" AndAlso Plugin.BusInputStyle(SettingCollectionTypeEnum.ActiveGroup) = IDGC2020HD.BusInputs.Basic Then
            Select Case CType(mapping.EnumValue, IDGC2020HD.SystemBreakerConfigurationModes)
                Case IDGC2020HD.SystemBreakerConfigurationModes.GenAndMainsBreakerControlWithLoadBus,
                    IDGC2020HD.SystemBreakerConfigurationModes.GenAndGroupBreakerControlWithLoadBus,
                    IDGC2020HD.SystemBreakerConfigurationModes.GenGroupAndMainsBreakerControl,
                    IDGC2020HD.SystemBreakerConfigurationModes.GenAndGroupBreakerToSegmentedSystem,
                    IDGC2020HD.SystemBreakerConfigurationModes.GenAndTieBreakerControl,
                    IDGC2020HD.SystemBreakerConfigurationModes.TieAndTieBreakerControl

                    Return False
            End Select
        End If

        Return MyBase.IsListMappingAvailable(ctl, mapping)
    End Function
#End Region

#Region "Private Helpers"
    ''' <summary>
    ''' Bus2Name and the bus swap option are enabled only when the bus input style is Enhanced.
    ''' </summary>
    Private Sub CheckBus2Settings()
        Dim enabled As Boolean = Plugin.BusInputStyle(SettingCollectionTypeEnum.ActiveGroup) = IDGC2020HD.BusInputs.Enhanced
        SetEnabled(New String() {"Bus2Name", "BkrSwapBus1Bus2"}, enabled)
    End Sub

    ''' <summary>
    ''' If the stored BkrControl value is not one of the comma-separated raw combo values, index 0
    ''' is selected and the first raw value is saved. Example: stored "5" with the list "1,2,3"
    ''' becomes "1".
    ''' </summary>
    Private Sub CheckBreakerConfiguration()
        Dim key As String = "BkrControl"

        Dim settingValue As String = GetSettingValueFromMemory(key)

        Dim screenObjectItem As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View.Name, key, View.ViewNameSuffix)

        If Not screenObjectItem.RawComboDeviceData.Split(","c).Where(Function(i) i = settingValue).Select(Function(j) j).Any() Then
            Dim ctl As Control = Nothing
            If View.ControlTable.TryGetValue(key, ctl) Then
                CType(ctl, IComboBox).SelectedIndex = 0
                SetValue(key, screenObjectItem.RawComboDeviceData.Split(","c).Select(Function(item) item).FirstOrDefault(), True, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same fallback to each sender source control; a value with no match makes
    ''' FirstOrDefault return Nothing, and the control is reset to the first list entry.
    ''' </summary>
    Private Sub CheckSenderSourceControls()
        'a single instance of analog in 3 / analog in 4 selected for coolant temp and oil pressure is allowed
        For Each key As String In _senderSourceControls

            'get controls current value
            Dim settingValue As String = GetSettingValueFromMemory(key)

            Dim screenObjectItem As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View.Name, key, View.ViewNameSuffix)

            If String.IsNullOrWhiteSpace(screenObjectItem.RawComboDeviceData.Split(","c).Where(Function(i) i = settingValue).Select(Function(j) j).FirstOrDefault()) Then
                Dim ctl As Control = Nothing
                If View.ControlTable.TryGetValue(key, ctl) Then
                    CType(ctl, IComboBox).SelectedIndex = 0
                    SetValue(key, screenObjectItem.RawComboDeviceData.Split(","c).Select(Function(item) item).FirstOrDefault(), True, False)
                End If
            End If
        Next
    End Sub

#Region "Edit button and NFPA"
    ''' <summary>
    ''' Opens the rated data editor with the dialog call, then reloads controls with ViewActive off.
    ''' This keeps the ViewActive checks in NfpaClicked, SystemUnitsClicked and the NFPA warning
    ''' from acting on the reload.
    ''' </summary>
    Private Sub EditButtonClicked(sender As Object, e As EventArgs)
        ' launch rated data dialog

        Dim ctlr As New RatedDataEditorController
        ctlr.ShowDialog(App, -1)

        ViewActive = False
        UpdateAllControls()
        ViewActive = True
    End Sub

    ''' <summary>
    ''' Each NFPA handler acts only for the button becoming checked, not the one being cleared, and
    ''' only when its level differs from _oldNfpaLvl.
    ''' </summary>
    Private Sub Nfpa0_CheckedChanged(sender As Object, e As EventArgs)
        If GetChecked("Nfpa0") AndAlso _oldNfpaLvl <> 0 Then
            NfpaLevelChanged()
        End If
    End Sub
    Private Sub Nfpa1_CheckedChanged(sender As Object, e As EventArgs)
        If GetChecked("Nfpa1") AndAlso _oldNfpaLvl <> 1 Then
            NfpaLevelChanged()
        End If
    End Sub
    Private Sub Nfpa2_CheckedChanged(sender As Object, e As EventArgs)
        If GetChecked("Nfpa2") AndAlso _oldNfpaLvl <> 2 Then
            NfpaLevelChanged()
        End If
    End Sub
    ''' <summary>
    ''' Warns only for levels 1 and 2 and only while ViewActive. When the active CC value is 7 or
    ''' higher, the message also lists Battery Charger Display.
    ''' </summary>
    Private Sub NfpaLevelChanged()
        If GetChecked("Nfpa1") OrElse GetChecked("Nfpa2") Then
            'Display message for Nfpa 1/2 if the user selects Nfpa level of 1 - Level 2
            If ViewActive Then
                If App.ActiveCCData(SettingCollectionTypeEnum.ActiveGroup).CCValue < 7 Then
                    MessageBox.Show(View, ml_string(13414, "When the NFPA is greater than zero the " & _
                                    " Number of Crank Cycles, Cycle Crank Time, Rest Time, Continous Crank Time, Horn Configuration, and Low Coolant Temperature Pre-Alarm values are changed."), ml_string(1273, "These values can no longer be edited."), _
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show(View, ml_string(19042, "When the NFPA is greater than zero the " & _
                                    " Number of Crank Cycles, Cycle Crank Time, Rest Time, Continuous Crank Time, Horn Configuration, Low Coolant Temperature Pre-Alarm, and Battery Charger Display values are changed."), ml_string(1273, "These values can no longer be edited."), _
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sends the fixed NFPA settings only when the level moves to 1 or 2 from a different level;
    ''' moving to 0 just records it. Example: going from 1 to 2 sends them again, while 2 to 2 does
    ''' nothing.
    ''' </summary>
    Private Sub NfpaClicked()
        If Not ViewActive Then
            Exit Sub
        End If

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
    End Sub

    Private Sub FixNFPADependentSettings()
        'When NFPA is changed by to Level 1 - Level 2 the following settings
        'need to be updated with the new values
        'Setting command IDs are:
        '   Setting ID      Ini Doc
        '   ----------      -------
        '   600810009       3
        '   600810010       15
        '   600810034       15
        '   600810011       45
        '   1500305         70
        '   1500302         1
        '   600155001       1
        '   600155000       1
        ' Send to the device one at a time and not as a set.  This is because
        ' when we send a set the return message contains the current value not the
        ' first of the set.

        Dim commands As New ArrayList()
        ' commands and values are parallel lists: value i belongs to command i, so both must be
        ' edited together and kept in the same order.
        Dim values As New ArrayList()

        ' Create the lists for the commands that we will be sending.
        commands.Add("600810009")
        commands.Add("600810010")
        commands.Add("600810034")
        commands.Add("600810011")
        commands.Add("1500305")
        commands.Add("1500302")
        commands.Add("600155001")
        commands.Add("600155000")
        commands.Add("1911306")

        values.Add("3") ' 600810009
        values.Add("15") ' 600810010
        values.Add("15") ' 600810034
        values.Add("45") ' 600810011
        values.Add("70") ' 1500305
        values.Add("1") ' 1500302
        values.Add("1") ' 600155001
        values.Add("1") ' 600155000
        values.Add("1") ' 1911306

        ' Save the settings and get the connected device to send the commands
        SaveAndSendDataToDevice(values, commands, True, False)
    End Sub

    ''' <summary>
    ''' Rule for SystemUnits; it is skipped while ViewActive is off, because ControlsUpdated applies
    ''' the same rule on reload.
    ''' </summary>
    Private Sub SystemUnitsClicked()
        If Not ViewActive Then
            Exit Sub
        End If

        SetEnabled("PressureUnits", GetChecked("Metric"))
    End Sub
#End Region

    ''' <summary>
    ''' The EPS scale factor is editable only while low-line is enabled for the active group; this
    ''' runs on each update and through the AutoConfigMode rule.
    ''' </summary>
    Private Sub CheckLowLineInput()
        SetEnabled("EpsScaleFactor", Plugin.IsLowLineEnabled(SettingCollectionTypeEnum.ActiveGroup))
    End Sub

    ''' <summary>
    ''' Reaches CheckedChanged by casting the named control to RadioButton; CType throws
    ''' InvalidCastException if the control is of another type.
    ''' </summary>
    Private Sub AddCheckedHandler(controlName As String, handler As EventHandler)
        Dim ctl As BaslerRadioControl = CType(AutoGenView.ControlTable(controlName), BaslerRadioControl)
        AddHandler CType(ctl, RadioButton).CheckedChanged, handler
    End Sub

    Private Sub SetBreakerControlPicture()
        If Not Plugin.SystemBreakerConfiguration(SettingCollectionTypeEnum.ActiveGroup).Equals(_currentBreakerConfig) Then
            CType(Me.View.ControlTable("BkrPicture"), PictureBox).Image = Plugin.SystemBreakerConfigurationDiagram(SettingCollectionTypeEnum.ActiveGroup)
            LayoutController.RunResizingRules()
        End If
    End Sub

    ''' <summary>
    ''' When a tie breaker is configured, every Panel2 control except Panel2SystemType is disabled,
    ''' along with NfpaLevel; otherwise all of them are enabled.
    ''' </summary>
    Private Sub DisableControlsForTieBreaker()
        Dim enable As Boolean = Not Plugin.TieBreakerConfigured(SettingCollectionTypeEnum.ActiveGroup)
        Dim ctls As New List(Of String)

        For Each ctl As Control In Me.View.ControlTable("Panel2").Controls
            If Not ctl.Name.Equals("Panel2SystemType") Then
                ctls.Add(ctl.Name)
            End If
        Next

        SetEnabled(ctls.ToArray(), enable)
        SetEnabled("NfpaLevel", enable)
    End Sub
#End Region


End Class
