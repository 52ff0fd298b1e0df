''' <summary>
''' Points the base calibration controller at the remote RTD and thermocouple meter-input and
''' calibration keys from the application's IAEM interface. It then hands a new
''' MeterAnalogInputsCalibration view and its title text to the base initializer. The application
''' must implement IAEM.
''' </summary>
Public Class MeterAnalogInputsCalController
    Inherits BaseMeterAnalogInputsCalController


    Public Sub New()
    End Sub

    Public Overloads Sub Initialize(ByVal app As MainLibrary.IApplication)
        RTD_MeterKeys = CType(app, IAEM).RemoteRTDMeterInputs
        RTD_CalibrationKeys = CType(app, IAEM).RemoteRTDMeterCalibrations
        ThermoMeterKeys = CType(app, IAEM).RemoteThermoMeterInputs
        ThermoCalibrationKeys = CType(app, IAEM).RemoteThermoMeterCalibrations
        Dim newView As MainLibrary.BaseSettingsView = New MeterAnalogInputsCalibration
        MyBase.Initialize(app, String.Empty, newView.Text, False, newView, "MeterAnalogInputsCalController")
    End Sub

End Class
