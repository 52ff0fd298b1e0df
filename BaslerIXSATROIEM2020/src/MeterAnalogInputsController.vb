' Assigns bit positions to the analog input screen's status, pre-alarm and alarm containers once
' controls are generated. On every controls update it relabels the inputs from
' Aem.RemoteAnalogInputLabels.
Imports Basler.IXSATRO.ScreenLibrary

Public Class MeterAnalogInputsController
    Inherits BaseMeterAnalogController

    ''' <summary>
    ''' Inputs 1 to 6 start at bits 0 through 25 in steps of 5, and inputs 7 and 8 start again at 0
    ''' and 5.
    ''' </summary>
    Private Sub MeterAnalogInputsController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded

        SetInputBitNumbers("Input1", 0)
        SetInputBitNumbers("Input2", 5)
        SetInputBitNumbers("Input3", 10)
        SetInputBitNumbers("Input4", 15)
        SetInputBitNumbers("Input5", 20)
        SetInputBitNumbers("Input6", 25)
        SetInputBitNumbers("Input7", 0)
        SetInputBitNumbers("Input8", 5)

    End Sub

    Private Sub MeterAnalogInputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        SetProgrammableLabels(Aem.RemoteAnalogInputLabels)
    End Sub

    ''' <summary>
    ''' Gives one input's three containers the same starting bit; for example, Input3 sets
    ''' Input3Status, Input3PreAlarm and Input3Alarm to bit 10.
    ''' </summary>
    Private Sub SetInputBitNumbers(ByVal inputName As String, ByVal startingBitNumber As Integer, Optional ByVal hasOutOfRange As Boolean = True)
        SetContainerBitNumbers(String.Format("{0}Status", inputName), startingBitNumber, hasOutOfRange)
        SetContainerBitNumbers(String.Format("{0}PreAlarm", inputName), startingBitNumber, hasOutOfRange)
        SetContainerBitNumbers(String.Format("{0}Alarm", inputName), startingBitNumber, hasOutOfRange)
    End Sub

End Class
