' Runs the local analog inputs screen, which is always enabled but reports its function as
' disabled based on the connected style number. Once controls are generated it assigns fixed bits
' to the two inputs' containers, and each update relabels them from LocalAnalogInputLabels.
Imports Basler.IXSATRO.ScreenLibrary

Public Class MeterLocalAnalogInputsController
    Inherits BaseMeterAnalogController

#Region "Instance Data"
    Private _iem2020 As IIEM2020

#End Region

#Region "Constructor"
    Public Sub New()
        MyBase.New()
    End Sub

#End Region


#Region "Methods Overridden"

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Throws InvalidCastException if the app does not implement IIEM2020.
        _iem2020 = DirectCast(app, IIEM2020)
        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

    Protected Overrides Function IsEnabled() As Boolean
        'always enabled
        Return True
    End Function

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        'local analog inputs are disabled when style number for Auto Tune RTD/Analog Inputs is N (No Auto Tune RTD/Analog Inputs)
        Return (App.StyleNumber(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Connected)(9) = "N"c)
    End Function

#End Region

#Region "Private Event Handlers"

    Private Sub MeterLocalAnalogInputsController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded

        ' Input 2 sits 5 bits above input 1 in each container (0/5, 6/11, 15/20), and here the
        ' three containers start at different bits.
        SetContainerBitNumbers("Input1Status", 0)
        SetContainerBitNumbers("Input1PreAlarm", 6)
        SetContainerBitNumbers("Input1Alarm", 15)

        SetContainerBitNumbers("Input2Status", 5)
        SetContainerBitNumbers("Input2PreAlarm", 11)
        SetContainerBitNumbers("Input2Alarm", 20)

    End Sub

    Private Sub MeterLocalAnalogInputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated

        SetProgrammableLabels(_iem2020.LocalAnalogInputLabels)

    End Sub

#End Region

End Class
