' Controls the programmable functions screen. It lays out nine group boxes as a three-by-three
' grid and ties the SPACO group's enabled state to the SPO input. The groups form three columns:
' ATS, LLO and BattCharge; GDO, SPO and LoCool; and BO, SPACO and FuelLeak.
Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class ProgrammableFunctionsController
    Inherits AppController

#Region "PlcControls"

    Public Const SPO_INPUT As String = "SPOInput"

#End Region

#Region "GroupBoxIdentifiers"
    Public Const ATS_GROUP As String = "ATS"
    Public Const GDO_GROUP As String = "GDO"
    Public Const BO_GROUP As String = "BO"
    Public Const SPO_GROUP As String = "SPO"
    Public Const LLO_GROUP As String = "LLO"
    Public Const SPACO_GROUP As String = "SPACO"
    Public Const BATT_CHARGE_GROUP As String = "BattCharge"
    Public Const LO_COOL_GROUP As String = "LoCool"
    Public Const FUEL_LEAK_GROUP As String = "FuelLeak"
#End Region

    Public Sub New()
        MyBase.new()
    End Sub

    Private Sub ProgrammableFunctionsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        Me.AddRule(SPO_INPUT, AddressOf CheckSinglePhaseOverride)

    End Sub

    Private Sub CheckSinglePhaseOverride()
        ' The SPACO group's enabled state depends on the SPO input control, with 0 passed as the
        ' dependency value.
        Me.SetEnabledDependency(SPO_INPUT, 0, New String() {SPACO_GROUP})
    End Sub

    Private Sub ProgrammableFunctionsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated

        'Set top width controls
        Me.SetToMaxWidth(New String() {ATS_GROUP, LLO_GROUP, BATT_CHARGE_GROUP})
        Me.SetToMaxWidth(New String() {GDO_GROUP, SPO_GROUP, LO_COOL_GROUP})
        Me.SetToMaxWidth(New String() {BO_GROUP, SPACO_GROUP, FUEL_LEAK_GROUP})

        'Setup group top and left order
        Me.SetLeft(New String() {GDO_GROUP, SPO_GROUP, LO_COOL_GROUP}, ATS_GROUP, 16)
        ' Each column is placed 16 pixels to the right of the column before it.
        Me.SetLeft(New String() {BO_GROUP, SPACO_GROUP, FUEL_LEAK_GROUP}, GDO_GROUP, 16)

        ' The bottom row is placed 16 pixels below the SPO group.
        Me.SetTop(New String() {BATT_CHARGE_GROUP, LO_COOL_GROUP, FUEL_LEAK_GROUP}, SPO_GROUP, 16)

        Me.RunResizingRules()
    End Sub
End Class
