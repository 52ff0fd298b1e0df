Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Instance of BaseMeterAnalogInputsCalController that takes care of setting up the keys, BPs
'''  and links the generic base BaseMeterAnalogInputsCalController with the basic calibration screen
''' </summary>
''' <remarks></remarks>
Friend Class MeterAnalogInputsCalController
	Inherits ScreenLibrary.BaseMeterAnalogInputsCalController

#Region "Public methods"
	''' <summary>
	''' Initializes the various datamembers
	''' </summary>
	''' <param name="app">Application object</param>
	''' <remarks></remarks>
	Public Overloads Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal aemModule As IAEMex.AemModules)
		'Get the keys for the selected AEM Module
		'NOTE: For RTD and Thermocouple we need to use the registers for the Analog input calibration
		RTD_MeterKeys = CType(app, IAEMex).RemoteRTDMeterInputs(aemModule)
		' All four key sets come from the selected AEM module, and they are assigned before
		' the base Initialize call below.
		RTD_CalibrationKeys = CType(app, IAEMex).RemoteRTDMeterCalibrations(aemModule)
		ThermoMeterKeys = CType(app, IAEMex).RemoteThermoMeterInputs(aemModule)
		ThermoCalibrationKeys = CType(app, IAEMex).RemoteThermoMeterCalibrations(aemModule)

		Dim view As MainLibrary.BaseSettingsView = New ScreenLibrary.MeterAnalogInputsCalibration()
		' The view must be a Form, because its Text is passed as the screen title; the cast
		' fails for any other type.
		Initialize(app, String.Empty, CType(view, System.Windows.Forms.Form).Text, False, view, "MeterAnalogInputsCalController")
	End Sub
#End Region

End Class
