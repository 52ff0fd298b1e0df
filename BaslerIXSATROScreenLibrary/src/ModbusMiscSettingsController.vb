' Enables or disables all controls on the Modbus misc settings screen by whether the application
' allows Modbus for its style number. The cast to IModbusMappingApp happens when the generated
' controls are added, and it must come before the style check that runs at each
' BeginUpdateAllControls.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection

Public Class ModbusMiscSettingsController
    Inherits BaseSettingsController

    Private _modbusApp As IModbusMappingApp = Nothing

    Private Sub AutoGenControlsAdded_Handler() Handles MyBase.AutoGenControlsAdded
        ' CType throws InvalidCastException if the application does not implement
        ' IModbusMappingApp.
        _modbusApp = CType(App, IModbusMappingApp)
    End Sub
    Private Sub CheckStyleNumber()
        If Not _modbusApp.ModEnableByStyleNumber(App.StyleNumber) Then
            SetEnabledAllControls(False)
        Else
            SetEnabledAllControls(True)
        End If
    End Sub
    Public Overrides Function GetPrintFlags() As MainLibrary.BaseController.PrintFlags
        Return BaseController.PrintFlags.AdjustableFontSize
    End Function

    Private Sub SetEnabledStates()
        'So far don't need this funtion
    End Sub

    Private Sub ModbusMiscSettingsController_BeginUpdateAllControls() Handles MyBase.BeginUpdateAllControls
        CheckStyleNumber()
    End Sub
End Class
