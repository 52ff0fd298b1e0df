' Turns whole programmable-function groups on and off according to whether a tie breaker is
' configured. Each time the base controller raises ControlsUpdated, the breaker check runs again,
' so the form always matches the plugin's current tie-breaker setting.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.MainLibrary

Public Class ProgrammableFunctionsController
    Inherits AppController


#Region " Fields "
    Private Const SPO_INPUT = "SPOInput"
    Private Const ATS_GROUP = "ATS"
    Private Const GDO_GROUP = "GDO"
    Private Const BO_GROUP = "BO"
    Private Const SPO_GROUP = "SPO"
    Private Const LLO_GROUP = "LLO"
    Private Const SPACO_GROUP = "SPACO"
    Private Const BATT_CHARGE_GROUP = "BattCharge"
    Private Const LO_COOL_GROUP = "LoCool"
    Private Const FUEL_LEAK_GROUP = "FuelLeak"
    Private Const ESTOP_GROUP = "EStop"

#End Region

#Region " Control Functions "

    Private Sub CheckBreakerConfig()
        ' With a tie breaker configured these groups and the four engine-run-only options are
        ' disabled. With none configured they are all enabled again.
        SetEnabled(New String() {ATS_GROUP, BO_GROUP, FUEL_LEAK_GROUP, LO_COOL_GROUP, ESTOP_GROUP}, _
                      Not (Plugin.TieBreakerConfigured))
        SetEnabled(New String() {"GDOEngRunOnly", "LLOEngRunOnly", "SPACOEngRunOnly", "SPOEngRunOnly"}, _
                Not (Plugin.TieBreakerConfigured))
    End Sub

#End Region

#Region " Controller Events "

    Private Sub ProgrammableFunctionsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Validate Breaker Config
        CheckBreakerConfig()

    End Sub
#End Region

End Class
