' Drives the motor status LEDs from one polled hex bitmap and reports whether the motor status
' function is disabled by the style. SetBitmappedLEDState is called per LED: it turns the
' AllBitsBitmap setting into bytes, picks a bit position by LED name and lights the LED when that
' bit is set. LED names it does not list go to the base implementation. The constants are the bit
' positions it reads.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.Utilities

Public Class MeterMotorStatusController
    Inherits BaseMeterController

    ''' <summary>
    ''' Bit positions in the AllBitsBitmap byte array, passed to BinaryUtils.GetBitFromByteArray;
    ''' the six RTD pickup positions all feed the single RTD alarm LED.
    ''' </summary>
    Private Const RESTARTINHIBIT_STOPPED As Integer = 3367
    Private Const RESTARTINHIBIT_STARTING As Integer = 3365
    Private Const RESTARTINHIBIT_RUNNING As Integer = 3366
    Private Const _49TC_PROTECTION49TCOVERLOADED As Integer = 3650
    Private Const RESTARTINHIBIT_LOCKOUT As Integer = 3364
    Private Const _49RTD_1_PICKUP As Integer = 3393
    Private Const _49RTD_2_PICKUP As Integer = 3425
    Private Const _49RTD_3_PICKUP As Integer = 3457
    Private Const _49RTD_4_PICKUP As Integer = 3489
    Private Const _49RTD_5_PICKUP As Integer = 3521
    Private Const _49RTD_6_PICKUP As Integer = 3553
    Private Const _49TC_PROTECTION49TCHOTCURVE As Integer = 3653
    Private Const RESTARTINHIBIT_BLOCK As Integer = 3362
    Private Const RESTARTINHIBIT_STARTBLOCK As Integer = 3368
    
    ''' <summary>
    ''' Override the method to add additional supported bits
    ''' </summary>
    ''' <param name="led"></param>
    ''' <param name="workObject"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' All bits supported
    ''' Applicable to MotorStatus, MotorProtectionConfig, and MotorMaintenanceSwitches screens
    ''' if any bit is false, then the screen will no longer set the remaining LEDs/Labels to a FALSE state
    ''' </remarks>
    Protected Overrides Function SetBitmappedLEDState(ByVal led As BaslerLEDAndLabel, _
                                         ByVal workObject As ScreenObjectCollection.ScreenObjectItem) As Boolean
        ' Stays at its default of False when AllBitsBitmap is not among the real-time settings, so
        ' the method returns False without touching the LED.
        Dim removeLed As Boolean

        Dim state As Boolean
        Dim bitMap() As Byte
        If App.Dac.RTSettings.ContainsKey("AllBitsBitmap") Then

            Try
                Dim pollingValue As String = App.GetRTSettingValue("AllBitsBitmap")

                Dim index As Integer
                ' The polled value is a hex string, and the constants passed with this array below
                ' are bit positions into it.
                bitMap = BinaryUtils.HexToByteArray(pollingValue, index)

                Select Case led.Name
                    Case "MotorStausLEDSMotorStopped"
                        state = BinaryUtils.GetBitFromByteArray(bitMap, RESTARTINHIBIT_STOPPED)
                        led.LEDState = If(state, 1, 0)
                    Case "MotorStausLEDSMotorStarting"
                        state = BinaryUtils.GetBitFromByteArray(bitMap, RESTARTINHIBIT_STARTING)
                        led.LEDState = If(state, 1, 0)
                    Case "MotorStausLEDSMotorRunning"
                        state = BinaryUtils.GetBitFromByteArray(bitMap, RESTARTINHIBIT_RUNNING)
                        led.LEDState = If(state, 1, 0)
                    Case "MotorStausLEDSOverload"
                        state = BinaryUtils.GetBitFromByteArray(bitMap, _49TC_PROTECTION49TCOVERLOADED)
                        led.LEDState = If(state, 1, 0)
                    Case "MotorStausLEDSLockout"
                        state = BinaryUtils.GetBitFromByteArray(bitMap, RESTARTINHIBIT_LOCKOUT)
                        led.LEDState = If(state, 1, 0)
                    ' The RTD alarm LED lights if any of the six RTD pickup bits is set; Or does
                    ' not short-circuit, so all six bits are read on every call.
                    Case "MotorStausLEDSRTDAlarm"
                        'Check all RTD bits.  Col 12, bit 1. Col 14, bit 1. Col 16, bit 1. Col 18, bit 1. Col 20, bit 1. Col 22, bit 1.
                        state = BinaryUtils.GetBitFromByteArray(bitMap, _49RTD_1_PICKUP) Or _
                                BinaryUtils.GetBitFromByteArray(bitMap, _49RTD_2_PICKUP) Or _
                                BinaryUtils.GetBitFromByteArray(bitMap, _49RTD_3_PICKUP) Or _
                                BinaryUtils.GetBitFromByteArray(bitMap, _49RTD_4_PICKUP) Or _
                                BinaryUtils.GetBitFromByteArray(bitMap, _49RTD_5_PICKUP) Or _
                                BinaryUtils.GetBitFromByteArray(bitMap, _49RTD_6_PICKUP)
                        led.LEDState = If(state, 1, 0)
                    Case "MotorStausLEDSStartBlocked"
                        state = BinaryUtils.GetBitFromByteArray(bitMap, RESTARTINHIBIT_STARTBLOCK)
                        led.LEDState = If(state, 1, 0)
                    Case "MotorStausLEDSHotCold"
                        state = BinaryUtils.GetBitFromByteArray(bitMap, _49TC_PROTECTION49TCHOTCURVE)
                        led.LEDState = If(state, 1, 0)
                    Case Else
                        ' Unlisted names return the base result at once, skipping the removeLed =
                        ' True below.
                        removeLed = MyBase.SetBitmappedLEDState(led, workObject)
                        Return removeLed
                End Select

            Catch ex As Exception
                ' Any exception while parsing or reading bits is logged and swallowed; control
                ' then falls through to removeLed = True, and the LED keeps whatever state it had
                ' before the failure.
                Log.Error(ex)
            End Try

            ' Reached after a listed LED was set or an exception was logged, so those LED names
            ' always get True while the bitmap setting exists.
            removeLed = True
        End If
        Return removeLed
    End Function

    ''' <summary>
    ''' Function Disabled Check
    ''' </summary>
    ''' <param name="dataType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As Boolean
        ' Despite the variable name, this holds the style's disabled result for MotorStatus, and
        ' that is what the method returns.
        Dim enabled As Boolean = FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.MotorStatus)

        Return enabled
    End Function
End Class
