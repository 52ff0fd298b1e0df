' Supplies the shared DNP mapping screen with analog-input data: the mapping type, the default
' item list, and the active point count read from the "DNPNumberOfActiveAIpoints" setting.
' Initialize refills the defaults from the analog inputs held in DnpRules.DnpObject. When
' AutoGenControlsAdded fires, the app is cast to IDnpApp and stored in _dnpApp. Each
' BeginUpdateAllControls then uses it to turn the controls on or off, so that event must follow
' AutoGenControlsAdded while _dnpApp is still Nothing.
Option Explicit On
Option Strict On
Option Infer On

Imports Basler.IXSATRO.MainLibrary.BaseController
Imports Basler.IXSATRO.DataLibrary

Public Class DnpAnalogInputMappingController
	Inherits DnpMappingController

#Region "Fields"

	Private _defaultMappingItemValues As New List(Of Dnp.DnpItem)
	Private _dnpApp As MainLibrary.IDnpApp = Nothing

#End Region

#Region "Overrides"

	Protected Overrides ReadOnly Property DefaultMappingItemValues() As System.Collections.Generic.List(Of Basler.IXSATRO.DataLibrary.Dnp.DnpItem)
		Get
			Return _defaultMappingItemValues
		End Get
	End Property

	Protected Overrides ReadOnly Property MappingType() As Basler.IXSATRO.DataLibrary.Dnp.DnpMappingTypes
		Get
			Return Dnp.DnpMappingTypes.AnalogInputMapping
		End Get
	End Property

	Protected Overrides ReadOnly Property ActiveNumOfPoints() As Integer
		Get
			' The count is read and converted with CInt on every access, so it tracks the current
			' setting value rather than a cached one.
			Return CInt(Me.App.GetSettingValue("DNPNumberOfActiveAIpoints"))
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
		_defaultMappingItemValues.Clear()
		' The list is cleared first so repeated calls do not duplicate entries; items are taken by
		' integer position up to the collection's Values.Count.
		For index As Integer = 0 To DnpRules.DnpObject.AnalogInputs.Values.Count - 1
			_defaultMappingItemValues.Add(DnpRules.DnpObject.AnalogInputs(index))
		Next

	End Sub

#End Region

#Region "Private Methods"

	Private Sub CheckStyleNumber()

		' Every control is enabled or disabled together, based only on whether the style number
		' permits DNP.
		If (Not _dnpApp.DnpEnableByStyleNumber()) Then
			SetEnabledAllControls(False)
		Else
			SetEnabledAllControls(True)
		End If

	End Sub

#End Region

#Region "Custom Initialize Controller Method"

	Protected Overrides Sub Custom_InitViewControls()
		' The base labels are set first so these two texts replace them.
		MyBase.Custom_InitViewControls()
		With _view
			.uiSourceListLabel.Text = ml_string(1209, "Analog Points")
			.uiDestinationListLabel.Text = ml_string(1210, "Analog User Map")
		End With
	End Sub

#End Region

#Region "Handle App Events"

	Private Sub DnpAnalogInputMappingController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
		_dnpApp = DirectCast(Me.App, MainLibrary.IDnpApp)
	End Sub

	Private Sub DnpAnalogInputMappingController_BeginUpdateAllControls() Handles Me.BeginUpdateAllControls
		CheckStyleNumber()
	End Sub

#End Region

#Region "GetPrintFlags Method"

	''' <summary>
	''' DNP analog input mapping should not print when the application is in protection mode.
	''' </summary>
	Public Overrides Function GetPrintFlags() As MainLibrary.BaseController.PrintFlags
		Return PrintFlags.DoNotPrintInProtectionMode
	End Function

#End Region

End Class
