' Maps each remote RTD input's status, pre-alarm and alarm containers to their starting status bit
' when the controls are generated. The programmable input labels are refreshed after every
' controls update.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.ScreenLibrary

Imports System.Resources


Public Class MeterRTDInputsController
    Inherits BaseMeterAnalogController

    Private Sub MeterRTDInputsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' The starting bits step by 5 for Inputs 1 to 4 (10 to 25). For Inputs 5 to 8 they start
        ' again at 0, so Input7 and Input8 reuse the numbers 10 and 15.
        SetInputBitNumbers("Input1", 10)
        SetInputBitNumbers("Input2", 15)
        SetInputBitNumbers("Input3", 20)
        SetInputBitNumbers("Input4", 25)
        SetInputBitNumbers("Input5", 0)
        SetInputBitNumbers("Input6", 5)
        SetInputBitNumbers("Input7", 10)
        SetInputBitNumbers("Input8", 15)
    End Sub

    Private Sub MeterRTDInputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' The labels come from the remote RTD input labels, so each update shows the current
        ' names.
        SetProgrammableLabels(Aem.RemoteRTDInputLabels)
    End Sub

    ''' <summary>
    ''' The same starting bit goes to all three containers of one input. No caller here passes
    ''' hasOutOfRange, so it is always True.
    ''' </summary>
    Private Sub SetInputBitNumbers(ByVal inputName As String, ByVal startingBitNumber As Integer, Optional ByVal hasOutOfRange As Boolean = True)
        SetContainerBitNumbers(String.Format("{0}Status", inputName), startingBitNumber, hasOutOfRange)
        SetContainerBitNumbers(String.Format("{0}PreAlarm", inputName), startingBitNumber, hasOutOfRange)
        SetContainerBitNumbers(String.Format("{0}Alarm", inputName), startingBitNumber, hasOutOfRange)
    End Sub

End Class
