' Configures the prealarm settings screen. Once the generated controls exist, it attaches per-unit
' battery-voltage conversion and two breaker rules. On each controls update, it re-validates the
' battery thresholds and enables or disables fields according to device features: ECU, fault
' codes, NFPA level, fuel level function and CEM. Initialize must run first, because it sets the
' interface fields that the handlers read.
Imports System.ComponentModel
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Partial Public Class PrealarmSettingsController
	Inherits AppController

	Private _cem As ScreenLibrary.ICEM
	Private _dgc2020 As IDGC2020ES

	''' <summary>
	''' Names of the three battery-voltage threshold controls that get per-unit conversion,
	''' displayed with three decimal places, e.g. 12.000.
	''' </summary>
	Private _bvoltControls() As String = {"LoBattVoltThreshold", "WeakBattVoltThreshold", "BattOverVoltThreshold"}


	Public Sub New()
		MyBase.New()
	End Sub

	Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
		' Both casts throw if app lacks the interface; they come before the base call so _cem is
		' already set for any handler that the base call triggers.
		_dgc2020 = CType(app, IDGC2020ES)
		_cem = CType(app, ScreenLibrary.ICEM)
		MyBase.Initialize(app, viewNameSuffix, viewText)
	End Sub

	Private Sub SetLeft(ByVal controlName As String, Optional ByVal gapSize As Integer = 16)
		' Sets an absolute Left position (16 by default), not a shift from the control's current
		' position.
		View.ControlTable(controlName).Left = gapSize
	End Sub

	Private Sub PrealarmSettingsController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
		' Add per unit conversion using PerUnitHelper functions between display and setting value
		SetupPerUnitControls(_bvoltControls, AddressOf PerUnitHelper.BatteryVoltageConversion, "#0.000")

		' Each rule method enables a breaker monitor field only while its matching enable radio is
		' checked.
		AddRule("BreakerCloseFail", AddressOf CheckBreakerCloseFailure)
		AddRule("BreakerOpenFail", AddressOf CheckBreakerOpenMonitor)
	End Sub

	Private Sub PrealarmSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
		' Re-validates the low and weak thresholds after every update, then reapplies the
		' feature-based enabling in a fixed order.
		ValidateControl("LoBattVoltThreshold")
		ValidateControl("WeakBattVoltThreshold")
		CheckEcuSupport()
		CheckDtcSupport()
		CheckNFPALevl()
		CheckFuelLevelFunction()
		CheckCem()
	End Sub

	Private Sub ValidateControl(ByVal ctlName As String)
		Dim numTextBox As NumericTextBoxAndLabel = CType(AutoGenView.ControlTable(ctlName), NumericTextBoxAndLabel)
		Dim args As New CancelEventArgs()
		' ValidateData sets Cancel when the entry is rejected; on rejection the error message is
		' shown and focus returns to that box.
		numTextBox.ValidateData(args)
		If args.Cancel Then
			ShowErrorTypeMessage(numTextBox)
			numTextBox.Control.Select()
		End If
	End Sub

	''' <summary>
	''' Disable controls based on ECU support
	''' </summary>
	Private Sub CheckEcuSupport()
		SetEnabled(New String() {"EcuComsFail", "LoCoolLvl"}, Dgc2020ES.EcuSupport)
	End Sub

	''' <summary>
	''' Disable controls based on Fault Code support
	''' </summary>
	Private Sub CheckDtcSupport()
		SetEnabled("ActiveDTC", Dgc2020ES.DtcSupport)
	End Sub

	''' <summary>
	''' Disable controls based on whether Fuel Level detection is enabled
	''' </summary>
	Private Sub CheckFuelLevelFunction()
		' Both fuel level fields are enabled only for the Fuel_Level function; any other function
		' setting disables them.
		Dim hasFuelLevel As Boolean = Dgc2020ES.FuelLevelFunction() = IDGC2020ES.FuelLevelFunctions.Fuel_Level
		SetEnabled(New String() {"HiFuelLvl", "LoFuelLvl"}, hasFuelLevel)
	End Sub

	''' <summary>
	''' Disable controls based on the NFPA Level
	''' </summary>
	Private Sub CheckNFPALevl()
		' LoCoolTemp is enabled only while the NFPA level is Off.
		SetEnabled("LoCoolTemp", Dgc2020ES.NfpaLevel = IDGC2020ES.NfpaLevels.Off)
	End Sub

	''' <summary>
	''' Disable controls based on the availability of CEM
	''' </summary>
	Private Sub CheckCem()
		SetEnabled("CemComsFail", _cem.CemEnabled)
	End Sub

	Private Sub CheckBreakerCloseFailure()
		Dim monitor As BaslerRadioControl = CType(View.ControlTable("BreakerCloseFailEnable"), BaslerRadioControl)
		SetEnabled("BreakerCloseFailMonitor", monitor.Checked)
	End Sub

	Private Sub CheckBreakerOpenMonitor()
		Dim monitor As BaslerRadioControl = CType(View.ControlTable("BreakerOpenFailEnable"), BaslerRadioControl)
		SetEnabled("BreakerOpenFailMonitor", monitor.Checked)
	End Sub

	Private Enum BatteryVoltageRanges
		_12V
		_24V
	End Enum

	Private Enum LowCoolTempRanges
		F
		C
	End Enum

	Private Enum UnitsDisplayUnits
		English
		Metric
	End Enum
End Class
