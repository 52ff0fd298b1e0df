' Sets bit layouts for the RTD inputs screen once controls are generated. Each update relabels the
' inputs from Aem.RemoteRTDInputLabels.
Imports Basler.IXSATRO.ScreenLibrary

Public Class MeterRTDInputsController
    Inherits BaseMeterAnalogController

#Region "Constructor"
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Private Event Handlers"

    Private Sub MeterRTDInputsController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded

        ' Inputs 1 to 4 start at bits 10 to 25 and inputs 5 to 8 at 0 to 15, so inputs 1 and 7
        ' share bit 10 and inputs 2 and 8 share bit 15.
        SetInputBitNumbers("Input1", 10)
        SetInputBitNumbers("Input2", 15)
        SetInputBitNumbers("Input3", 20)
        SetInputBitNumbers("Input4", 25)

        SetInputBitNumbers("Input5", 0)
        SetInputBitNumbers("Input6", 5)
        SetInputBitNumbers("Input7", 10)
        SetInputBitNumbers("Input8", 15)

    End Sub

    Private Sub MeterRTDInputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated

        SetProgrammableLabels(Aem.RemoteRTDInputLabels)

    End Sub

    ''' <summary>
    ''' An input's status, pre-alarm and alarm containers all share its starting bit.
    ''' </summary>
    Private Sub SetInputBitNumbers(ByVal inputName As String, ByVal startingBitNumber As Integer, Optional ByVal hasOutOfRange As Boolean = True)
        SetContainerBitNumbers(String.Format("{0}Status", inputName), startingBitNumber, hasOutOfRange)
        SetContainerBitNumbers(String.Format("{0}PreAlarm", inputName), startingBitNumber, hasOutOfRange)
        SetContainerBitNumbers(String.Format("{0}Alarm", inputName), startingBitNumber, hasOutOfRange)
    End Sub

#End Region

End Class
