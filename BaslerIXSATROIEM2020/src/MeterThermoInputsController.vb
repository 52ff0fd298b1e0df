Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class MeterThermoInputsController
    Inherits BaseMeterAnalogController

#Region "Constructor and Init"


    Public Sub New()
        MyBase.New()
    End Sub

#End Region


#Region "Events"

    ''' <summary>
    ''' Occurs when Auto Generated controls have been added.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MeterThermoInputsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        'Assign the input name labels
        SetInputBitNumbers("Input1", 20, False)
        ' Input1 starts at bit 20 and Input2 at bit 25. Both pass False for hasOutOfRange,
        ' overriding its default of True.
        SetInputBitNumbers("Input2", 25, False)
    End Sub

    Private Sub MeterThermoInputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Set programmable text for the screen
        MyBase.SetProgrammableLabels(Aem.RemoteThermoInputLabels)
    End Sub
#End Region

#Region "Functions"
    ''' <summary>
    ''' Gives the Status, PreAlarm and Alarm containers of one input the same starting bit. For
    ''' example, "Input2" with 25 sets Input2Status, Input2PreAlarm and Input2Alarm, each from bit
    ''' 25.
    ''' </summary>
    Private Sub SetInputBitNumbers(ByVal inputName As String, ByVal startingBitNumber As Integer,
                            Optional ByVal hasOutOfRange As Boolean = True)
        SetContainerBitNumbers(String.Format("{0}Status", inputName), startingBitNumber, hasOutOfRange)
        SetContainerBitNumbers(String.Format("{0}PreAlarm", inputName), startingBitNumber, hasOutOfRange)
        SetContainerBitNumbers(String.Format("{0}Alarm", inputName), startingBitNumber, hasOutOfRange)
    End Sub

#End Region
End Class
