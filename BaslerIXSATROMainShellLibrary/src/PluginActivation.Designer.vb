<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PluginActivation
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub
	Friend WithEvents uiCancel As CustomControls.BaslerButton
	Friend WithEvents uiActivationError As System.Windows.Forms.Label
	Friend WithEvents uiWebsite As CustomControls.BaslerButton
	Friend WithEvents uiEmail As CustomControls.BaslerButton
	Friend WithEvents uiWebsiteLabel As CustomControls.BaslerLabel
	Friend WithEvents uiEmailLabel As CustomControls.BaslerLabel
	Friend WithEvents uiShowActivate As CustomControls.BaslerButton
	Friend WithEvents uiDeviceLabel As CustomControls.BaslerLabel
	Friend WithEvents uiDevice As CustomControls.BaslerComboBox
	Friend WithEvents uiEmailAddressLabel As CustomControls.BaslerLabel
	Friend WithEvents uiEmailAddress As CustomControls.BaslerTextBox
	Friend WithEvents uiActivationKeyLabel As CustomControls.BaslerLabel
	Friend WithEvents uiActivationKey As CustomControls.BaslerTextBox
	Friend WithEvents uiGetData As CustomControls.BaslerButton
	Friend WithEvents uiActivatePlugin As CustomControls.BaslerButton
	Friend WithEvents uiGetDataLabel As CustomControls.BaslerLabel
	Friend WithEvents uiActivateLabel As CustomControls.BaslerLabel

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PluginActivation))
		Me.uiActivateLabel = New Basler.IXSATRO.CustomControls.BaslerLabel
		Me.uiGetDataLabel = New Basler.IXSATRO.CustomControls.BaslerLabel
		Me.uiActivatePlugin = New Basler.IXSATRO.CustomControls.BaslerButton
		Me.uiGetData = New Basler.IXSATRO.CustomControls.BaslerButton
		Me.uiActivationKey = New Basler.IXSATRO.CustomControls.BaslerTextBox
		Me.uiActivationKeyLabel = New Basler.IXSATRO.CustomControls.BaslerLabel
		Me.uiEmailAddress = New Basler.IXSATRO.CustomControls.BaslerTextBox
		Me.uiEmailAddressLabel = New Basler.IXSATRO.CustomControls.BaslerLabel
		Me.uiDevice = New Basler.IXSATRO.CustomControls.BaslerComboBox
		Me.uiDeviceLabel = New Basler.IXSATRO.CustomControls.BaslerLabel
		Me.uiShowActivate = New Basler.IXSATRO.CustomControls.BaslerButton
		Me.uiEmailLabel = New Basler.IXSATRO.CustomControls.BaslerLabel
		Me.uiWebsiteLabel = New Basler.IXSATRO.CustomControls.BaslerLabel
		Me.uiEmail = New Basler.IXSATRO.CustomControls.BaslerButton
		Me.uiWebsite = New Basler.IXSATRO.CustomControls.BaslerButton
		Me.uiActivationError = New System.Windows.Forms.Label
		Me.uiCancel = New Basler.IXSATRO.CustomControls.BaslerButton
		Me.uiActivationRequired = New System.Windows.Forms.FlowLayoutPanel
		Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
		Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
		Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
		Me.uiActivationPanel = New System.Windows.Forms.FlowLayoutPanel
		Me.FlowLayoutPanelMain = New System.Windows.Forms.FlowLayoutPanel
		Me.uiActivationRequired.SuspendLayout()
		Me.TableLayoutPanel1.SuspendLayout()
		Me.FlowLayoutPanel1.SuspendLayout()
		Me.TableLayoutPanel2.SuspendLayout()
		Me.uiActivationPanel.SuspendLayout()
		Me.FlowLayoutPanelMain.SuspendLayout()
		Me.SuspendLayout()
		'
		'uiActivateLabel
		'
		resources.ApplyResources(Me.uiActivateLabel, "uiActivateLabel")
		Me.uiActivateLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.uiActivateLabel.Name = "uiActivateLabel"
		'
		'uiGetDataLabel
		'
		resources.ApplyResources(Me.uiGetDataLabel, "uiGetDataLabel")
		Me.uiGetDataLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.uiGetDataLabel.Name = "uiGetDataLabel"
		'
		'uiActivatePlugin
		'
		resources.ApplyResources(Me.uiActivatePlugin, "uiActivatePlugin")
		Me.uiActivatePlugin.Initialized = False
		Me.uiActivatePlugin.Name = "uiActivatePlugin"
		Me.uiActivatePlugin.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
		Me.uiActivatePlugin.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
		Me.uiActivatePlugin.PromptOnClick = False
		Me.uiActivatePlugin.ShowFailureMessage = False
		'
		'uiGetData
		'
		resources.ApplyResources(Me.uiGetData, "uiGetData")
		Me.uiGetData.Initialized = False
		Me.uiGetData.Name = "uiGetData"
		Me.uiGetData.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
		Me.uiGetData.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
		Me.uiGetData.PromptOnClick = False
		Me.uiGetData.ShowFailureMessage = False
		'
		'uiActivationKey
		'
		resources.ApplyResources(Me.uiActivationKey, "uiActivationKey")
		Me.uiActivationKey.Description = ""
		Me.uiActivationKey.DeviceData = ""
		Me.uiActivationKey.IsValidObject = False
		Me.uiActivationKey.Name = "uiActivationKey"
		'
		'uiActivationKeyLabel
		'
		resources.ApplyResources(Me.uiActivationKeyLabel, "uiActivationKeyLabel")
		Me.uiActivationKeyLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.uiActivationKeyLabel.Name = "uiActivationKeyLabel"
		'
		'uiEmailAddress
		'
		resources.ApplyResources(Me.uiEmailAddress, "uiEmailAddress")
		Me.uiEmailAddress.Description = ""
		Me.uiEmailAddress.DeviceData = ""
		Me.uiEmailAddress.IsValidObject = False
		Me.uiEmailAddress.Name = "uiEmailAddress"
		'
		'uiEmailAddressLabel
		'
		resources.ApplyResources(Me.uiEmailAddressLabel, "uiEmailAddressLabel")
		Me.uiEmailAddressLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.uiEmailAddressLabel.Name = "uiEmailAddressLabel"
		'
		'uiDevice
		'
		resources.ApplyResources(Me.uiDevice, "uiDevice")
		Me.uiDevice.Description = ""
		Me.uiDevice.DisabledWhileUpdatingDevice = False
		Me.uiDevice.DisableMouseWheelScrool = True
		Me.uiDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.uiDevice.Name = "uiDevice"
		Me.uiDevice.OldState = 0
		Me.uiDevice.Tag1 = Nothing
		'
		'uiDeviceLabel
		'
		resources.ApplyResources(Me.uiDeviceLabel, "uiDeviceLabel")
		Me.uiDeviceLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.uiDeviceLabel.Name = "uiDeviceLabel"
		'
		'uiShowActivate
		'
		resources.ApplyResources(Me.uiShowActivate, "uiShowActivate")
		Me.uiShowActivate.Initialized = False
		Me.uiShowActivate.Name = "uiShowActivate"
		Me.uiShowActivate.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
		Me.uiShowActivate.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
		Me.uiShowActivate.PromptOnClick = False
		Me.uiShowActivate.ShowFailureMessage = False
		'
		'uiEmailLabel
		'
		resources.ApplyResources(Me.uiEmailLabel, "uiEmailLabel")
		Me.uiEmailLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.uiEmailLabel.Name = "uiEmailLabel"
		'
		'uiWebsiteLabel
		'
		resources.ApplyResources(Me.uiWebsiteLabel, "uiWebsiteLabel")
		Me.uiWebsiteLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.uiWebsiteLabel.Name = "uiWebsiteLabel"
		'
		'uiEmail
		'
		resources.ApplyResources(Me.uiEmail, "uiEmail")
		Me.uiEmail.Initialized = False
		Me.uiEmail.Name = "uiEmail"
		Me.uiEmail.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
		Me.uiEmail.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
		Me.uiEmail.PromptOnClick = False
		Me.uiEmail.ShowFailureMessage = False
		'
		'uiWebsite
		'
		resources.ApplyResources(Me.uiWebsite, "uiWebsite")
		Me.uiWebsite.Initialized = False
		Me.uiWebsite.Name = "uiWebsite"
		Me.uiWebsite.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
		Me.uiWebsite.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
		Me.uiWebsite.PromptOnClick = False
		Me.uiWebsite.ShowFailureMessage = False
		'
		'uiActivationError
		'
		resources.ApplyResources(Me.uiActivationError, "uiActivationError")
		Me.uiActivationError.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.uiActivationError.Name = "uiActivationError"
		'
		'uiCancel
		'
		resources.ApplyResources(Me.uiCancel, "uiCancel")
		Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.uiCancel.Initialized = False
		Me.uiCancel.Name = "uiCancel"
		Me.uiCancel.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
		Me.uiCancel.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
		Me.uiCancel.PromptOnClick = False
		Me.uiCancel.ShowFailureMessage = False
		'
		'uiActivationRequired
		'
		resources.ApplyResources(Me.uiActivationRequired, "uiActivationRequired")
		Me.uiActivationRequired.Controls.Add(Me.uiActivationError)
		Me.uiActivationRequired.Controls.Add(Me.TableLayoutPanel1)
		Me.uiActivationRequired.Name = "uiActivationRequired"
		'
		'TableLayoutPanel1
		'
		resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
		Me.TableLayoutPanel1.Controls.Add(Me.uiShowActivate, 0, 2)
		Me.TableLayoutPanel1.Controls.Add(Me.uiWebsiteLabel, 1, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.uiEmail, 0, 1)
		Me.TableLayoutPanel1.Controls.Add(Me.uiEmailLabel, 1, 1)
		Me.TableLayoutPanel1.Controls.Add(Me.uiWebsite, 0, 0)
		Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
		'
		'FlowLayoutPanel1
		'
		resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
		Me.FlowLayoutPanel1.Controls.Add(Me.uiDeviceLabel)
		Me.FlowLayoutPanel1.Controls.Add(Me.uiDevice)
		Me.FlowLayoutPanel1.Controls.Add(Me.uiEmailAddressLabel)
		Me.FlowLayoutPanel1.Controls.Add(Me.uiEmailAddress)
		Me.FlowLayoutPanel1.Controls.Add(Me.uiActivationKeyLabel)
		Me.FlowLayoutPanel1.Controls.Add(Me.uiActivationKey)
		Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
		'
		'TableLayoutPanel2
		'
		resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
		Me.TableLayoutPanel2.Controls.Add(Me.uiGetData, 0, 0)
		Me.TableLayoutPanel2.Controls.Add(Me.uiActivatePlugin, 0, 1)
		Me.TableLayoutPanel2.Controls.Add(Me.uiActivateLabel, 1, 1)
		Me.TableLayoutPanel2.Controls.Add(Me.uiGetDataLabel, 1, 0)
		Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
		'
		'uiActivationPanel
		'
		resources.ApplyResources(Me.uiActivationPanel, "uiActivationPanel")
		Me.uiActivationPanel.Controls.Add(Me.FlowLayoutPanel1)
		Me.uiActivationPanel.Controls.Add(Me.TableLayoutPanel2)
		Me.uiActivationPanel.Name = "uiActivationPanel"
		'
		'FlowLayoutPanelMain
		'
		resources.ApplyResources(Me.FlowLayoutPanelMain, "FlowLayoutPanelMain")
		Me.FlowLayoutPanelMain.Controls.Add(Me.uiActivationRequired)
		Me.FlowLayoutPanelMain.Controls.Add(Me.uiActivationPanel)
		Me.FlowLayoutPanelMain.Controls.Add(Me.uiCancel)
		Me.FlowLayoutPanelMain.Name = "FlowLayoutPanelMain"
		'
		'PluginActivation
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.CancelButton = Me.uiCancel
		Me.ControlBox = False
		Me.Controls.Add(Me.FlowLayoutPanelMain)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Name = "PluginActivation"
		Me.ShowInTaskbar = False
		Me.uiActivationRequired.ResumeLayout(False)
		Me.uiActivationRequired.PerformLayout()
		Me.TableLayoutPanel1.ResumeLayout(False)
		Me.TableLayoutPanel1.PerformLayout()
		Me.FlowLayoutPanel1.ResumeLayout(False)
		Me.FlowLayoutPanel1.PerformLayout()
		Me.TableLayoutPanel2.ResumeLayout(False)
		Me.TableLayoutPanel2.PerformLayout()
		Me.uiActivationPanel.ResumeLayout(False)
		Me.uiActivationPanel.PerformLayout()
		Me.FlowLayoutPanelMain.ResumeLayout(False)
		Me.FlowLayoutPanelMain.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents uiActivationRequired As System.Windows.Forms.FlowLayoutPanel
	Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
	Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents uiActivationPanel As System.Windows.Forms.FlowLayoutPanel
	Friend WithEvents FlowLayoutPanelMain As System.Windows.Forms.FlowLayoutPanel
End Class
