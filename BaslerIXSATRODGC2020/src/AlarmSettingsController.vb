' Enables alarm controls from device settings whenever controls are updated: low fuel level only
' when the fuel level function is fuel level, and both low coolant level controls only with ECU
' support.
Imports Basler.IXSATRO.MainLibrary

Public Class AlarmSettingsController
    Inherits AppController

    Public Sub New()
        MyBase.New()
    End Sub

#Region " Private Constants "


    Private Enum UnitsDisplayUnits
        English = 0
        Metric = 1
    End Enum

#End Region

    Private ReadOnly Property CheckEcuSupport As Boolean
        Get
            ' The device is queried on every read, so the coolant group below queries it once for
            ' each of its two controls.
            Return Dgc2020.EcuSupport(Nothing)
        End Get
    End Property

    Private Sub CheckFuelLevelFunction()
        SetEnabled("LowFuelLvl", Dgc2020.FuelLevelFunction = IDGC2020.FuelLevelFunctions.Fuel_Level)
    End Sub

    Private Sub SetuiLoCoolLevelGroup()
        View.ControlTable("LowCoolLvl").Enabled = CheckEcuSupport
        View.ControlTable("CANBusLowCoolLvl").Enabled = CheckEcuSupport
    End Sub

    Private Sub AlarmSettingsController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckFuelLevelFunction()
        SetuiLoCoolLevelGroup()
    End Sub

End Class
