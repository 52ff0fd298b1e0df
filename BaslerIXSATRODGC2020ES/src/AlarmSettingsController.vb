''' <summary>
''' Enables or disables two alarm controls each time the base controller raises ControlsUpdated. The
''' low fuel level control follows the project's fuel level function, and the low coolant level
''' control follows ECU support in the recorded or imported settings.
''' </summary>
Public Class AlarmSettingsController
    Inherits AppController

    Public Sub New()
    End Sub

#Region "Ecu Support"

    ''' <summary>
    ''' The support flag is not cached, so each read asks the project again.
    ''' </summary>
    Private ReadOnly Property CheckEcuSupport() As Boolean
        Get
            Return Dgc2020es.EcuSupport(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.RecordedOrImported)
        End Get
    End Property

#End Region

#Region " Fuel Level Functions "

    Private Sub CheckFuelLevelFunction()
        Dim enableFuelLevel As Boolean

        ' Only the Fuel_Level option enables the control; any other setting disables it.
        enableFuelLevel = (Dgc2020es.FuelLevelFunction = IDGC2020ES.FuelLevelFunctions.Fuel_Level)
        SetEnabled("LowFuelLvl", enableFuelLevel)
    End Sub

#End Region

#Region " Low Coolant Level Group "

    Private Sub SetuiLoCoolLevelGroup()
        View.ControlTable("LowCoolLvl").Enabled = CheckEcuSupport
    End Sub

#End Region

    ''' <summary>
    ''' The initializedState argument is ignored, so both checks rerun on every update.
    ''' </summary>
    Private Sub AlarmSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckFuelLevelFunction()
        SetuiLoCoolLevelGroup()
    End Sub

End Class
