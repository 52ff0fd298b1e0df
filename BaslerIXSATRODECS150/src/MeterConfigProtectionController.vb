Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary.SettingsCollection

''' <summary>
''' Metering view for eight configurable protection elements. Each element has four threshold trip
''' LEDs, and the view is blocked in USB power only mode.
''' </summary>
Public Class MeterConfigProtectionController
    Inherits BaseMeterConfigProtectionController

    Private _idecs150 As IDECS_150
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Set before MyBase.Initialize so FunctionDisabledCheck has the plugin if the base calls
        ' it during initialization.
        _idecs150 = CType(app, IDECS_150)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub
    ''' <summary>
    ''' Do any special formatting after auto generated controls have been added.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub MeterAnalogInputsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' Each element is anchored on its THRESH1TRIP point. The other three thresholds are
        ' reached by offset from that point, so the device points for one element must keep that
        ' spacing.
        SetInputBitNumbers("Element1", App.Dac.BinaryPoints.GetBPI("CONFIGPROT1_CONFPROTTHRESH1TRIP"))
        SetInputBitNumbers("Element2", App.Dac.BinaryPoints.GetBPI("CONFIGPROT2_CONFPROTTHRESH1TRIP"))
        SetInputBitNumbers("Element3", App.Dac.BinaryPoints.GetBPI("CONFIGPROT3_CONFPROTTHRESH1TRIP"))
        SetInputBitNumbers("Element4", App.Dac.BinaryPoints.GetBPI("CONFIGPROT4_CONFPROTTHRESH1TRIP"))
        SetInputBitNumbers("Element5", App.Dac.BinaryPoints.GetBPI("CONFIGPROT5_CONFPROTTHRESH1TRIP"))
        SetInputBitNumbers("Element6", App.Dac.BinaryPoints.GetBPI("CONFIGPROT6_CONFPROTTHRESH1TRIP"))
        SetInputBitNumbers("Element7", App.Dac.BinaryPoints.GetBPI("CONFIGPROT7_CONFPROTTHRESH1TRIP"))
        SetInputBitNumbers("Element8", App.Dac.BinaryPoints.GetBPI("CONFIGPROT8_CONFPROTTHRESH1TRIP"))
    End Sub

    ''' <summary>
    ''' Set the bit number for LED control(s) associated with an input and update the LED state color scheme.
    ''' </summary>
    ''' <param name="inputName">Input name</param>
    ''' <param name="startingBitNumber">Starting bit number for this set of LED state controls</param>
    ''' <remarks>Override to set bit numbers for non-standard configurations.</remarks>
    Protected Overrides Sub SetInputBitNumbers(ByVal inputName As String, ByVal startingBitNumber As Integer)
        ' The input name is used as the container name as it stands.
        SetContainerBitNumbers(String.Format("{0}", inputName), startingBitNumber)
    End Sub

    Protected Overrides Sub SetContainerBitNumbers(ByVal containerName As String, ByVal startingBitNumber As Integer)
        ' Threshold LEDs are two bit numbers apart. With startingBitNumber 100, Threshold1 to
        ' Threshold4 get 100, 102, 104 and 106. The odd numbers between them are not assigned
        ' here.
        SetLEDBitNumber(String.Format("{0}Threshold1", containerName), startingBitNumber + 0)
        SetLEDBitNumber(String.Format("{0}Threshold2", containerName), startingBitNumber + 2)
        SetLEDBitNumber(String.Format("{0}Threshold3", containerName), startingBitNumber + 4)
        SetLEDBitNumber(String.Format("{0}Threshold4", containerName), startingBitNumber + 6)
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
        ' There is no type check here, so keys must be a List(Of String). Any other IList makes
        ' the cast throw InvalidCastException.
        CType(keys, List(Of String)).AddRange(AppCommonKeys.ConfigProtectionLabels)
        MyBase.RegisterAdditionalKeys(keys)
    End Sub
End Class
