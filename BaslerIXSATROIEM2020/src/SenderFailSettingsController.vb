' Customizes the shared sender-fail settings screen for this device by hiding voltage sensing.
' After each controls update, the fuel level group box is enabled only when the application's fuel
' level function is set to Fuel_Level.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

''' <summary>
''' Sets up screens that have the Sender Fail settings pages.
''' </summary>
Public Class SenderFailSettingsController
    Inherits Basler.IXSATRO.ScreenLibrary.SenderFailSettingsController

#Region " Construction "

    Public Sub New()
    End Sub

#End Region

#Region " Overrides/Hides "

    Protected Overrides ReadOnly Property ShowVoltageSensing() As Boolean
        Get
            Return False
        End Get
    End Property

#End Region

#Region " Event Handlers "

    Protected Sub SenderFailSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckFuelLevelFunction()
    End Sub

#End Region

#Region " Methods "

    Private Sub CheckFuelLevelFunction()
        ' The cast assumes App implements IIEM2020; otherwise CType throws.
        Dim enabled As Boolean = CType(App, IIEM2020).FuelLevelFunction() = IIEM2020.FuelLevelFunctions.Fuel_Level
        SetEnabled("uiFuelLevelGroupBox", enabled)
    End Sub

#End Region

End Class
