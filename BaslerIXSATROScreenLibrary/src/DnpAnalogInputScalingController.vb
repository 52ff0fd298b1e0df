' Supplies the shared DNP scaling screen with the analog-input type and a default scale-factor
' list taken from the analog inputs in DnpRules.DnpObject. Initialize rebuilds that list. When
' AutoGenControlsAdded fires, the app is stored as IDnpApp. Each BeginUpdateAllControls then
' enables or disables every control by style number, which needs that stored reference to be set
' first.
Option Explicit On
Option Infer On
Option Strict On

Imports Basler.IXSATRO.MainLibrary.BaseController
Imports Basler.IXSATRO.DataLibrary

Public Class DnpAnalogInputScalingController
	Inherits DnpScalingController

#Region "Fields"

	Private _dnpApp As MainLibrary.IDnpApp = Nothing
	Private _defaultScaleFactorValues As New List(Of Dnp.AnalogItem)

#End Region

#Region "Overrides"

	Protected Overrides ReadOnly Property DnpType() As Basler.IXSATRO.DataLibrary.Dnp.DnpTypes
		Get
			Return Dnp.DnpTypes.AnalogInput
		End Get
	End Property

	Protected Overrides ReadOnly Property DefaultScaleFactorValues() As List(Of Dnp.AnalogItem)
		Get
			Return _defaultScaleFactorValues
		End Get
	End Property

#End Region

#Region "Constructors"

	Public Sub New()
		MyBase.New()
	End Sub

#End Region

#Region "Initialize"

	Protected Overrides Sub Initialize()
		'Create Default active dnp Item
		_defaultScaleFactorValues.Clear()
		' Clearing before the fill keeps the defaults from growing when Initialize runs more than
		' once; items are copied by integer position.
		For index As Integer = 0 To DnpRules.DnpObject.AnalogInputs.Values.Count - 1
			_defaultScaleFactorValues.Add(DnpRules.DnpObject.AnalogInputs(index))
		Next

	End Sub

#End Region

#Region "Private Methods"

	Private Sub CheckStyleNumber()

		' Runs at the start of every full control update, so a style-number change is applied the
		' next time the controls refresh.
		If (Not _dnpApp.DnpEnableByStyleNumber()) Then
			SetEnabledAllControls(False)
		Else
			SetEnabledAllControls(True)
		End If

	End Sub

#End Region

#Region "Custom Initialize Controller Method"

	Protected Overrides Sub Custom_InitViewControls()
		' The base version is not called here, so this method alone sets these labels.
		With _view
			.uiSourceListLabel.Text = ml_string(1211, "Analog Input Points")
			.uiSelectedItemGroup.Text = ml_string(1212, "Selected Analog Input Point")
			' The view's own text is copied into the uiViewText control.
			.uiViewText.Text = .Text
		End With
	End Sub

#End Region

#Region "Handle App Events"

	Private Sub DnpAnalogInputScalingController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
		_dnpApp = DirectCast(Me.App, MainLibrary.IDnpApp)
	End Sub

	Private Sub DnpAnalogInputScalingController_BeginUpdateAllControls() Handles Me.BeginUpdateAllControls
		CheckStyleNumber()
	End Sub

#End Region

#Region "GetPrintFlags Method"

	''' <summary>
	''' DNP analog input scaling should not print when the application is in protection mode.
	''' </summary>
	Public Overrides Function GetPrintFlags() As MainLibrary.BaseController.PrintFlags
		Return PrintFlags.DoNotPrintInProtectionMode
	End Function

#End Region

End Class
