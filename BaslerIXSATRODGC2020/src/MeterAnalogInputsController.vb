''' <summary>
''' Assigns status bit offsets for eight remote analog inputs. Each input's Status, PreAlarm and
''' Alarm containers share one starting bit. Offsets step by 5 from Input1 to Input6 (0 to 25), then
''' restart at 0 and 5 for Input7 and Input8. hasOutOfRange is left at its default of True for every
''' input. Labels are reloaded from Aem.RemoteAnalogInputLabels on each controls update.
''' </summary>
Public Class MeterAnalogInputsController
    Inherits ScreenLibrary.BaseMeterAnalogController

    Public Sub New()
        MyBase.New()
    End Sub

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
        Me.SetProgrammableLabels(Aem.RemoteAnalogInputLabels)
    End Sub

    Private Sub SetInputBitNumbers(ByVal inputName As String, ByVal startingBitNumber As Integer, Optional ByVal hasOutOfRange As Boolean = True)
        Me.SetContainerBitNumbers(String.Format("{0}Status", inputName), startingBitNumber, hasOutOfRange)
        Me.SetContainerBitNumbers(String.Format("{0}PreAlarm", inputName), startingBitNumber, hasOutOfRange)
        Me.SetContainerBitNumbers(String.Format("{0}Alarm", inputName), startingBitNumber, hasOutOfRange)
    End Sub
End Class
