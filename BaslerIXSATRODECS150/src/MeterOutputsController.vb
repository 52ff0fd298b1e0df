Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
''' <summary>
''' Metering view for contact outputs, plus the watchdog and breaker shunt trip outputs. It is
''' blocked in USB power only mode.
''' </summary>
Public Class MeterOutputsController
    Inherits BaseMeterOutputsGenController
    Private _idecs150 As IDECS_150 
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Set before MyBase.Initialize so FunctionDisabledCheck has the plugin if the base calls
        ' it during initialization.
        _idecs150 = CType(app, IDECS_150)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' Do any special formatting after auto generated controls have been added.
    ''' <para></para>
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub MeterOutputsController_autoGenControlsAdded()
        ' The watchdog LED uses opposite color schemes for its two states, RedGreen for state 1
        ' and GreenRed for state 2. State 2 starts cleared.
        Dim ledCtl As BaslerLEDAndLabel = CType(AutoGenView.ControlTable("Watchdog"), BaslerLEDAndLabel)
        ledCtl.Bit = App.Dac.BinaryPoints.GetBPI("CONTACTOUTPUTS_WATCHDOGOUTPUT")
        ledCtl.LEDState1ColorScheme = LEDState.ColorScheme.RedGreen
        ledCtl.LEDState2ColorScheme = LEDState.ColorScheme.GreenRed
        ledCtl.SetLEDState(2, False)

        CType(AutoGenView.ControlTable("BreakerShunt"), BaslerLEDAndLabel).Bit = App.Dac.BinaryPoints.GetBPI("CONTACTOUTPUTS_BREAKERSHUNTTRIPOUTPUT")

        ' Outputs keep the default active color. Names are one-based and bits zero-based, so
        ' outputNum 0 fills "Output1" with OutputBits(0). OutputBits needs at least NumOutputs
        ' entries.
        For outputNum As Integer = 0 To IoGenApp.NumOutputs - 1
            CType(AutoGenView.ControlTable(String.Format("Output{0}", outputNum + 1)), BaslerLEDAndLabel).Bit = AppCommonBinaryPoints.OutputBits.ToArray()(outputNum)
        Next
    End Sub

    ''' <summary>
    ''' Set the description for an output. The  description may be updated.
    ''' </summary>
    ''' <param name="outputNum">Zero based output number</param>
    ''' <remarks></remarks>
    Protected Overrides Sub SetOutputDescriptions(ByVal outputNum As Integer)
        ' Descriptions come from IoGenApp.OutputLabels, indexed by the zero-based outputNum.
        SetDescription(String.Format("Output{0}", outputNum + 1), outputNum, IoGenApp.OutputLabels)
    End Sub

    ''' <summary>
    ''' Return true if function should be disabled (do not show View)
    ''' </summary>
    ''' <returns>True or False</returns>
    ''' <remarks>Override to decide under what condition(s) a function should be disabled (don't show View).
    ''' </remarks>
    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As SettingCollectionTypeEnum) As Boolean
        ' dataType is ignored. Only USB power mode decides.
        Return _idecs150.DeviceInUsbPowerMode
    End Function

    ''' <summary>
    ''' When a View is disabled, this is the message that gets displayed. 
    ''' </summary>
    ''' <remarks>Override to set the message.</remarks>
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        Dim message As String = MLString.ml_string(7929, "This metering view is disabled due to the device in usb power only mode.")
        View.ShowFunctionDisabledMessage(message, "", False)
    End Sub

    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As System.Collections.Generic.IList(Of String))
        ' Labels are added only when keys is a List(Of String). Any other IList reaches the base
        ' unchanged.
        If TypeOf (keys) Is List(Of String) Then
            Dim appkeys As List(Of String) = CType(keys, List(Of String))
            appkeys.AddRange(AppCommonKeys.OutputLabels)
        End If
        MyBase.RegisterAdditionalKeys(keys)
    End Sub
End Class
