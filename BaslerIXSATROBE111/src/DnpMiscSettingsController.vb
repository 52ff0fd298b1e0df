' Adapts the shared DNP settings screen to this relay. After each control update, the Port group
' is enabled only when the active style number allows DNP over Ethernet and RS-485. Picking the
' second PhysicalPort entry checks both remote modules and warns about a port conflict.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.DataLibrary
Public Class DnpMiscSettingsController
	Inherits Basler.IXSATRO.ScreenLibrary.DnpMiscSettingsController

	Protected Overrides Sub Initialize(app As Basler.IXSATRO.MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
		MyBase.Initialize(app, viewNameSuffix, viewText)
		
	End Sub

	''' <summary>
	''' Runs on every ControlsUpdated regardless of initializedState. The DirectCast throws if
	''' ControlTable has no GroupBox under "Port".
	''' </summary>
	Private Sub _Controller_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
		Dim portGroup As System.Windows.Forms.GroupBox = DirectCast(Me.View.ControlTable("Port"), System.Windows.Forms.GroupBox)

		portGroup.Enabled = BE1_11StyleChartRules.IsDNPEnabledOverEthernetAndRS485(Me.App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.ActiveSettings))

	End Sub
	''' <summary>
	''' The base handler runs first, so the library's handling precedes the conflict check.
	''' </summary>
	Protected Overrides Sub ControlSelectedIndexChanged(sender As Object, e As System.EventArgs)
		MyBase.ControlSelectedIndexChanged(sender, e)
		'Making sure if the user is using the Physical Port Combo.
		If TypeOf sender Is CustomControls.IComboBox Then

			'Casting my Sender to a Combo Box
			Dim ctrl As CustomControls.IComboBox = DirectCast(sender, CustomControls.IComboBox)
			'This is for ActiveSetting7:391
			If ctrl.Name = "PhysicalPort" Then

				If ctrl.SelectedIndex = 1 Then
					CheckForRS485Conflict()
				End If

			End If
		End If
	End Sub

	''' <summary>
	''' Warns when either remote module has Enable_Module and Comm_Type both equal to the string
	''' "1". It only shows a message and changes no setting.
	''' </summary>
	Private Sub CheckForRS485Conflict()
		Dim RTD1Enabled As String = Me.App.GetSettingValue("Remote_Module_1.Enable_Module")
		Dim RTD1CommType As String = Me.App.GetSettingValue("Remote_Module_1.Comm_Type")
		Dim RTD2Enabled As String = Me.App.GetSettingValue("Remote_Module_2.Enable_Module")
		Dim RTD2CommType As String = Me.App.GetSettingValue("Remote_Module_2.Comm_Type")
		If (RTD1Enabled = "1" AndAlso RTD1CommType = "1") OrElse (RTD2Enabled = "1" AndAlso RTD2CommType = "1") Then
			System.Windows.Forms.MessageBox.Show(MLString.ml_string(12938, "If both DNP and RTD Module Communications are configured to use RS-485 only DNP will operate."), MLString.ml_string(12939, "RS485 Port Conflict"), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
		End If

	End Sub

End Class
