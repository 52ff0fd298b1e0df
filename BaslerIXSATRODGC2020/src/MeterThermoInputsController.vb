Public Class MeterThermoInputsController
    Inherits ScreenLibrary.BaseMeterAnalogController

    ''' <summary>
    ''' Bit numbers start at 20 for Input1 and 25 for Input2. Neither input has an out-of-range bit.
    ''' </summary>
    Private Sub MeterThermoInputsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        'Input 1
        SetInputBitNumbers("Input1", 20, False)
        'Input 2
        SetInputBitNumbers("Input2", 25, False)
    End Sub

    Private Sub MeterThermoInputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' The labels are applied again on every update, so they follow any change to the
        ' thermocouple input labels.
        MyBase.SetProgrammableLabels(Aem.RemoteThermoInputLabels)
    End Sub

    ''' <summary>
    ''' The status, pre-alarm and alarm containers of one input all use the same starting bit.
    ''' </summary>
    Private Sub SetInputBitNumbers(ByVal inputName As String, ByVal startingBitNumber As Integer, Optional ByVal hasOutOfRange As Boolean = True)
        MyBase.SetContainerBitNumbers(String.Format("{0}Status", inputName), startingBitNumber, hasOutOfRange)
        MyBase.SetContainerBitNumbers(String.Format("{0}PreAlarm", inputName), startingBitNumber, hasOutOfRange)
        MyBase.SetContainerBitNumbers(String.Format("{0}Alarm", inputName), startingBitNumber, hasOutOfRange)
    End Sub

End Class
