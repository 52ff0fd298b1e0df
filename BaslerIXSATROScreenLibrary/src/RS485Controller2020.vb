' Marks the RS485 settings screen as disabled when the application's RS485 mode is N, taking the
' application as IRS485App before the base initialization runs.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

Public Class RS485Controller2020
    Inherits BaseSettingsController

    Private _rs485 As IRS485App

    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        _rs485 = app
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return _rs485.RS485Mode = IRS485App.RS485Modes.N
    End Function
End Class
