' Limits the sender-failure settings screen to what the configuration supports. On each
' ControlsUpdated event it enables the analog sender controls only for engine sensing modes A or
' B, and the fuel level group only when the fuel level function is Fuel_Level.
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Public Class AppSenderFailSettingsController
    Inherits SenderFailSettingsController

    Private _dgc2020 As IDGC2020ES = Nothing

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Stored as IDGC2020ES before the base call, so the ControlsUpdated handler that reads it
        ' has it ready.
        _dgc2020 = app
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Private Sub CheckFuelLevelFunction()
        Dim fuelLevelEnabled As Boolean
        fuelLevelEnabled = CType(App, IDGC2020ES).FuelLevelFunction() = IDGC2020ES.FuelLevelFunctions.Fuel_Level
        SetEnabled("uiFuelLevelGroupBox", fuelLevelEnabled)
    End Sub

    Protected Overloads Sub SenderFailSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        If _dgc2020.EngineSensing = IDGC2020ES.EngineSensingModes.A Or _dgc2020.EngineSensing = IDGC2020ES.EngineSensingModes.B Then
            UpdateAnalogSendersEnabledStatus(True)
        Else
            UpdateAnalogSendersEnabledStatus(False)
        End If
        CheckFuelLevelFunction()
    End Sub

End Class
