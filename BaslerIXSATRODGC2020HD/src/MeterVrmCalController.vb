' Opens the shared analog inputs calibration view for VRM RTD inputs. Initialize points the RTD
' meter and calibration keys at the Vrm1 sets before the base Initialize runs with a localized
' title.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class MeterVrmCalController
    Inherits BaseMeterAnalogInputsCalController

    Public Overloads Sub Initialize(ByVal app As IApplication)
        RTD_MeterKeys = AppCommonKeys.Vrm1RTDMeterInputs
        RTD_CalibrationKeys = AppCommonKeys.Vrm1RTDMeterCalibrations
        Dim view As BaseSettingsView = New MeterAnalogInputsCalibration
        Dim title As String = MLString.ml_string(18287, "VRM Temperature Calibration")
        Initialize(app, String.Empty, title, False, view, "MeterAnalogInputsCalController")
    End Sub

    ''' <summary>
    ''' The getter always returns False, so thermocouple controls stay hidden whatever value was
    ''' set.
    ''' </summary>
    Protected Overrides Property ShowThermoCoupleControls() As Boolean
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
            MyBase.ShowThermoCoupleControls = value
        End Set
    End Property
End Class
