' Three meter-screen controllers live here. MeterRemoteOutputsController turns its view-name
' suffix into one of four CEM modules. It links each StatusOutputN LED to that module's output bit
' and label, and disables LEDs based on the module's state and output style.
' MeterRemoteSysMgrController only supplies the function-disabled check and message.
' MeterRunStatisticsController reloads run-statistics settings on each ControlsUpdated and
' converts the device's session offset to a 0-based position for navigation. Selecting a session
' converts that position back and writes it to key 600900014, and the controller can also open a
' modal statistics editor.
Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.DeviceLibrary
Imports Basler.TracerX
Imports System.Globalization

Public Class MeterRemoteOutputsController
    Inherits BaseMeterController

    ''' <summary>
    ''' Controls are numbered from 1, so list index 0 maps to "StatusOutput1".
    ''' </summary>
    Private Const METER_LABEL_FORMAT As String = "StatusOutput{0}"
    Private _cemApp As ICEMex
    ''' <summary>
    ''' If the suffix is not "1" to "4", the module stays Unknown and _function keeps its default.
    ''' Then no bits are bound and no module keys are registered.
    ''' </summary>
    Private _cemModule As ICEMex.CemModules = ICEMex.CemModules.Unknown
    Private _function As FunctionListEnum

    ''' <summary>
    ''' The module and function are set before MyBase.Initialize, so anything reached from base
    ''' initialization already sees the chosen module.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _cemApp = CType(app, ICEMex)
        Select Case viewNameSuffix
            Case "1"
                _cemModule = ICEMex.CemModules.Cem1
                _function = FunctionListEnum.FNCEM1LOGICOUTPUT
            Case "2"
                _cemModule = ICEMex.CemModules.Cem2
                _function = FunctionListEnum.FNCEM2LOGICOUTPUT
            Case "3"
                _cemModule = ICEMex.CemModules.Cem3
                _function = FunctionListEnum.FNCEM3LOGICOUTPUT
            Case "4"
                _cemModule = ICEMex.CemModules.Cem4
                _function = FunctionListEnum.FNCEM4LOGICOUTPUT
        End Select
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' The module's bit list is bound by position: bits(0) goes to StatusOutput1, bits(1) to
    ''' StatusOutput2, and so on. The view needs a matching LED control for every entry in the list.
    ''' </summary>
    Protected Sub MeterRemoteOutputsController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        Dim bits = New List(Of Integer)
        Select Case _cemModule
            Case ICEMex.CemModules.Cem1
                bits.AddRange(AppCommonBinaryPoints.CEM1OutputBits)
            Case ICEMex.CemModules.Cem2
                bits.AddRange(AppCommonBinaryPoints.CEM2OutputBits)
            Case ICEMex.CemModules.Cem3
                bits.AddRange(AppCommonBinaryPoints.CEM3OutputBits)
            Case ICEMex.CemModules.Cem4
                bits.AddRange(AppCommonBinaryPoints.CEM4OutputBits)
        End Select
        For index As Integer = 0 To bits.Count - 1
            Dim cell = DirectCast(AutoGenView.ControlTable(String.Format(METER_LABEL_FORMAT, index + 1)), BaslerLEDAndLabel)
            cell.Bit = bits(index)
        Next
        bits.Clear()
    End Sub

    ''' <summary>
    ''' Copies the module's meter-side output labels into the LED descriptions by position. An
    ''' exception, such as a missing control, is logged and stops the remaining labels from being
    ''' set.
    ''' </summary>
    Protected Sub MeterRemoteOutputsController_ControlsUpdated() Handles Me.ControlsUpdated
        Try
            ' A For loop evaluates its upper bound once, but the label array is fetched again on
            ' each pass to read one element.
            For index As Integer = 0 To _cemApp.RemoteOutputLabels(_cemModule, SettingsCollection.SettingCollectionTypeEnum.Meter).Length - 1
                Dim meterOutput = DirectCast(AutoGenView.ControlTable(String.Format(METER_LABEL_FORMAT, index + 1)), BaslerLEDAndLabel)
                meterOutput.Description = _cemApp.RemoteOutputLabels(_cemModule, SettingsCollection.SettingCollectionTypeEnum.Meter)(index)
            Next
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub

    ''' <summary>
    ''' The function checked here is the per-module one chosen in Initialize.
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(_function, "", SettingsCollection.SettingCollectionTypeEnum.Meter)
    End Function

    Protected Overrides Function GetControlState(ByVal ctl As Control) As BaseMeterController.ControlStateEnum
        ' When this indexed value on _cemApp is False for the module, every control is disabled
        ' without asking the base class.
        If (_cemApp(_cemModule, SettingsCollection.SettingCollectionTypeEnum.Meter)) Then
            If TypeOf ctl Is BaslerLEDAndLabel Then
                Dim cemStyle As ICEMex.CEMOutputStyles = _cemApp.GetCemOutputStyle(_cemModule, SettingsCollection.SettingCollectionTypeEnum.Meter)
                ' Any other output style falls straight through to the base state for LED controls
                ' as well.
                If (cemStyle = ICEMex.CEMOutputStyles._18) Then
                    ' Every LED control must be named StatusOutput followed by a number, or
                    ' this conversion throws. In the _18 style, outputs numbered above
                    ' 18 are always disabled, whatever the base state says.
                    Dim cnt As Integer = CInt(ctl.Name.Replace("StatusOutput", ""))
                    ' For example, StatusOutput19 is disabled here, while StatusOutput18 gets the
                    ' base state.
                    If (cnt > 18) Then Return ControlStateEnum.Disabled
                End If
            End If
            Return MyBase.GetControlState(ctl)
        Else
            Return ControlStateEnum.Disabled
        End If
    End Function

    ''' <summary>
    ''' For each module this adds two fixed keys at Low priority and every output-label key at High
    ''' priority. The fixed keys differ between modules only in the leading 600/601/602/603 prefix.
    ''' An Unknown module adds only the base keys.
    ''' </summary>
    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As RegisteredMeteringController.MeterKeys)
        Select Case _cemModule
            Case ICEMex.CemModules.Cem1
                keys.Add("600740000", RegisteredMeteringController.MeteringPriority.Low)
                keys.Add("600740002", RegisteredMeteringController.MeteringPriority.Low)
                Array.ForEach(AppCommonKeys.CEM1OutputLabels, Sub(key) keys.Add(key, RegisteredMeteringController.MeteringPriority.High))
            Case ICEMex.CemModules.Cem2
                keys.Add("601740000", RegisteredMeteringController.MeteringPriority.Low)
                keys.Add("601740002", RegisteredMeteringController.MeteringPriority.Low)
                Array.ForEach(AppCommonKeys.CEM2OutputLabels, Sub(key) keys.Add(key, RegisteredMeteringController.MeteringPriority.High))
            Case ICEMex.CemModules.Cem3
                keys.Add("602740000", RegisteredMeteringController.MeteringPriority.Low)
                keys.Add("602740002", RegisteredMeteringController.MeteringPriority.Low)
                Array.ForEach(AppCommonKeys.CEM3OutputLabels, Sub(key) keys.Add(key, RegisteredMeteringController.MeteringPriority.High))
            Case ICEMex.CemModules.Cem4
                keys.Add("603740000", RegisteredMeteringController.MeteringPriority.Low)
                keys.Add("603740002", RegisteredMeteringController.MeteringPriority.Low)
                Array.ForEach(AppCommonKeys.CEM4OutputLabels, Sub(key) keys.Add(key, RegisteredMeteringController.MeteringPriority.High))
        End Select
        MyBase.RegisterAdditionalKeys(keys)
    End Sub

End Class

Public Class MeterRemoteSysMgrController
    Inherits AppMeterController

    ''' <summary>
    ''' Looks at the shared function entry for whichever setting collection is passed in.
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.FNCONFGDFINPVALUES, "", dataType)
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(DisabledForTieBreakerMessage, String.Empty, True)
    End Sub

End Class

Public Class MeterRunStatisticsController
    Inherits AppMeterController

    ''' <summary>
    ''' _currentSessionIndex, _numberLoggedStarts and _selectedSession are read from the device on
    ''' each ControlsUpdated. _normalizedSessionIndex is the 0-based position shown to the user.
    ''' </summary>
    Private _currentEditor As BaseView
    Private _currentSessionIndex As Integer = 0
    Private _editorIsOpen As Boolean
    Private _initialized As Boolean
    Private _normalizedSessionIndex As Integer = 0
    Private _numberLoggedStarts As Integer = 0
    Private _selectedSession As Integer = 0

    Private _view As MeterRunStatistics

    ''' <summary>
    ''' None of the navigation methods check range themselves. SetCtlEnabledState_Handler enables
    ''' each button only when its target is in range.
    ''' </summary>
    Public Sub SelectFirstSession()
        SelectSession(0)
    End Sub

    Public Sub SelectLastSession()
        ' With zero logged starts this passes -1, although the navigation group is disabled in
        ' that case.
        SelectSession(_numberLoggedStarts - 1)
    End Sub

    Public Sub SelectNextSession()
        SelectSession(_normalizedSessionIndex + 1)
    End Sub

    Public Sub SelectPreviousSession()
        SelectSession(_normalizedSessionIndex - 1)
    End Sub

    ''' <summary>
    ''' Turns a 0-based position back into the offset the device stores, which is the reverse of the
    ''' normalization in ControlsUpdated. Example: current 5, count 10, position 7 gives 5 - 7 = -2,
    ''' wrapped to 8. Normalizing 5 - 8 = -3 then gives 7 again. Only one wrap is applied.
    ''' </summary>
    Public Sub SelectSession(ByVal sessionNumber As Integer)
        Dim tempSessionAdjust As Integer = CInt(_currentSessionIndex - sessionNumber)
        If Not App.SaveAndSendDataToDevice(CStr(If(tempSessionAdjust < 0, tempSessionAdjust + _numberLoggedStarts, tempSessionAdjust)), "600900014", _view,
                                           MLString.ml_string(1207, "Sending Setting to Device, Please Wait..."), True, False, False, True, True, False) Then
            ' The message box appears only when the send reports failure.
            MessageBox.Show(_view, MLString.ml_string(1202, "An error occur while trying to upload settings"),
                            MLString.ml_string(1203, "Upload Failed"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Builds a RunStatistics snapshot from the displayed values with units stripped. If an editor
    ''' is already open, that editor is focused instead of opening a second one. The finally block
    ''' clears the open flag and disposes the view even when ShowDialog throws.
    ''' </summary>
    Public Sub uiEditRunStats_Click()
        Dim editController As MeterRunStatisticsEditorController = New MeterRunStatisticsEditorController()
        With _view
            Dim editStats As MeterRunStatisticsEditorController.RunStatistics =
                New MeterRunStatisticsEditorController.RunStatistics(.uiComDate.Value, TrimUnits(.uiNumStarts),
                    TrimUnits(.uiTimeToMaint), TrimUnits(.uiCumKwHrs), TrimUnits(.uiCumEngRunHrs), TrimUnits(.uiCumEngRunMin),
                    TrimUnits(.uiCumLoadedRunHrs), TrimUnits(.uiCumLoadedRunMin), TrimUnits(.uiCumUnloadedRunHrs), TrimUnits(.uiCumUnloadedRunMin))
            Try
                editController.Initialize(App, editStats)
                If _editorIsOpen = True Then
                    _currentEditor.Focus()
                Else
                    _editorIsOpen = True
                    _currentEditor = editController.View
                    Try
                        editController.View.ShowDialog(_view)
                    Finally
                        _currentEditor = Nothing
                        _editorIsOpen = False
                        editController.View.Dispose()
                    End Try
                End If
            Catch ex As Exception
                Log.Error(ex)
                ' The exception is logged and then rethrown, so the caller still sees it.
                Throw
            End Try
        End With
    End Sub

    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.FNCONFGDFINPVALUES, "", dataType)
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(DisabledForTieBreakerMessage, String.Empty, True)
    End Sub

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' _view is cast before base initialization, so handlers raised from there can use it.
        _view = CType(View, MeterRunStatistics)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' Every control on this screen is printed, whatever its state.
    ''' </summary>
    Public Overrides Function IsControlAlwaysPrinted(ByVal ctl As System.Windows.Forms.Control) As Boolean
        Return True
    End Function

    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)
        Select Case ctl.Name
            Case "uiSelectFirstSession", "uiSelectPreviousSession"
                ' Example: with 10 starts and position 0, First and Previous are disabled while
                ' Last and Next are enabled.
                ctl.Enabled = (_normalizedSessionIndex > 0)
            Case "uiSelectLastSession", "uiSelectNextSession"
                ctl.Enabled = (_normalizedSessionIndex < _numberLoggedStarts - 1)
            Case "uiSessionGroup"
                ctl.Enabled = (_numberLoggedStarts > 0)
            Case "uiCumulativeGroup"
                Dim parsedDate As Date
                ' The cumulative group is enabled only when uiComDate parses exactly in the device
                ' date format under en-US rules. An unset or unparsable date keeps it disabled.
                ctl.Enabled = (Date.TryParseExact(_view.uiComDate.Value, Plugin.DeviceDateFormat(SettingsCollection.SettingCollectionTypeEnum.Meter), New CultureInfo("en-US"), DateTimeStyles.None, parsedDate))
            Case Else
                MyBase.SetCtlEnabledState_Handler(ctl)
        End Select
    End Sub

    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As RegisteredMeteringController.MeterKeys)
        keys.Add("600900002", RegisteredMeteringController.MeteringPriority.Low)
        keys.Add("600900001", RegisteredMeteringController.MeteringPriority.Low)
        keys.Add("600900000", RegisteredMeteringController.MeteringPriority.Low)
        keys.Add("600900010", RegisteredMeteringController.MeteringPriority.Low)
        keys.Add("600900011", RegisteredMeteringController.MeteringPriority.Low)
        keys.Add("600900012", RegisteredMeteringController.MeteringPriority.Low)
        keys.Add("600900013", RegisteredMeteringController.MeteringPriority.Low)
        keys.Add("600900014", RegisteredMeteringController.MeteringPriority.Low)
        keys.Add("600900036", RegisteredMeteringController.MeteringPriority.Low)
        MyBase.RegisterAdditionalKeys(keys)
    End Sub

    Private Function TrimUnits(ByVal meterValue As BaslerMeterValue) As String
        ' TrimEnd treats the units text as a set of characters, not as a suffix, and then removes
        ' trailing whitespace. For example, "120 hrs" with units "hrs" becomes "120 " and then
        ' "120".
        Return meterValue.Value.TrimEnd(meterValue.Units.ToCharArray()).TrimEnd()
    End Function

    Private Sub MeterRunStatisticsController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        Dim sessionDate As Date
        Const format_string As String = "/"
        ' The three setting values are joined as "a/b/c" in the fixed key order 600900001,
        ' 600900000, 600900002, then parsed under en-US rules.
        Dim combinedString As String = String.Join(format_string,
            {App.GetRTSettingValueByKey("600900001"), App.GetRTSettingValueByKey("600900000"),
             App.GetRTSettingValueByKey("600900002")})
        ' If parsing fails, uiComDate keeps whatever value it already had.
        If Date.TryParse(combinedString, New CultureInfo("en-US"), DateTimeStyles.None, sessionDate) = True Then
            _view.uiComDate.Value = sessionDate.ToString(Plugin.DeviceDateFormat(SettingsCollection.SettingCollectionTypeEnum.Meter))
        End If
        ' A failed Integer.TryParse sets its target to 0, so missing values count as zero sessions
        ' or index 0.
        Integer.TryParse(App.GetRTSettingValueByKey("600900036"), _currentSessionIndex)
        Integer.TryParse(App.GetRTSettingValueByKey("600900013"), _numberLoggedStarts)
        Integer.TryParse(App.GetRTSettingValueByKey("600900014"), _selectedSession)

        _normalizedSessionIndex = _currentSessionIndex - _selectedSession
        ' Example: current 2, selected 5, count 10 gives -3 + 10 = 7, which is displayed as "8 of
        ' 10".
        If _normalizedSessionIndex < 0 Then _normalizedSessionIndex += _numberLoggedStarts

        If _numberLoggedStarts > 0 Then
            _view.uiSessionNavigationLabel.Text = String.Format(MLString.ml_string(5242, "{0} of {1}"), _normalizedSessionIndex + 1, _numberLoggedStarts)
            ' Runs only on the first update that has logged starts. SelectSession(0) sends the
            ' current index as the offset, which normalizes to position 0 on the next update.
            If _initialized = False Then
                SelectFirstSession()
                _initialized = True
            End If
        Else
            _view.uiSessionNavigationLabel.Text = MLString.ml_string(5176, "0 of 0")
        End If
    End Sub

End Class
