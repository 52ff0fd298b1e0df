' Gives the base crank-settings controller the device's metric pressure unit. It reads the unit
' from the application object held as IIEM2020, which is stored before base initialization runs.
Imports Basler.IXSATRO.ScreenLibrary

Public Class CrankSettingsController
    Inherits BaseCrankSettingsController


    Private _iem2020 As IIEM2020


    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _iem2020 = app

        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides ReadOnly Property PressureUnits() As BaseCrankSettingsController.MetricPressureUnits
        Get
            Return _iem2020.PressureUnits
        End Get
    End Property


End Class
