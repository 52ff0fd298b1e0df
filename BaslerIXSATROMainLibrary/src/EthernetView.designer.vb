<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EthernetView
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

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Friend WithEvents uiIpAddrGroup As System.Windows.Forms.GroupBox
	Friend WithEvents uiIpAddr As Basler.IXSATRO.CustomControls.IpAddressControl
	Friend WithEvents uiGatewayGroup As System.Windows.Forms.GroupBox
	Friend WithEvents uiGateway As Basler.IXSATRO.CustomControls.IpAddressControl
	Friend WithEvents uiSubnetGroup As System.Windows.Forms.GroupBox
	Friend WithEvents uiSubnet As Basler.IXSATRO.CustomControls.IpAddressControl
	Friend WithEvents uiUseDhcp As Basler.IXSATRO.CustomControls.BaslerCheckBox
	Friend WithEvents uiDownload As Basler.IXSATRO.CustomControls.BaslerButton
	Friend WithEvents uiSend As Basler.IXSATRO.CustomControls.BaslerButton
	Friend WithEvents uiClose As Basler.IXSATRO.CustomControls.BaslerButton

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EthernetView))
		Me.uiIpAddrGroup = New System.Windows.Forms.GroupBox()
		Me.uiIpAddr = New Basler.IXSATRO.CustomControls.IpAddressControl()
		Me.uiGatewayGroup = New System.Windows.Forms.GroupBox()
		Me.uiGateway = New Basler.IXSATRO.CustomControls.IpAddressControl()
		Me.uiSubnetGroup = New System.Windows.Forms.GroupBox()
		Me.uiSubnet = New Basler.IXSATRO.CustomControls.IpAddressControl()
		Me.uiUseDhcp = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
		Me.uiDownload = New Basler.IXSATRO.CustomControls.BaslerButton()
		Me.uiSend = New Basler.IXSATRO.CustomControls.BaslerButton()
		Me.uiClose = New Basler.IXSATRO.CustomControls.BaslerButton()
		Me.uiDNSserverGroup = New System.Windows.Forms.GroupBox()
		Me.uiAlternateGroup = New System.Windows.Forms.GroupBox()
		Me.uiDNSAlternate = New Basler.IXSATRO.CustomControls.IpAddressControl()
		Me.uiPreferredGroup = New System.Windows.Forms.GroupBox()
		Me.uiDNSPreferred = New Basler.IXSATRO.CustomControls.IpAddressControl()
		Me.uiIpAddrGroup.SuspendLayout()
		Me.uiGatewayGroup.SuspendLayout()
		Me.uiSubnetGroup.SuspendLayout()
		Me.uiDNSserverGroup.SuspendLayout()
		Me.uiAlternateGroup.SuspendLayout()
		Me.uiPreferredGroup.SuspendLayout()
		Me.SuspendLayout()
		'
		'uiIpAddrGroup
		'
		resources.ApplyResources(Me.uiIpAddrGroup, "uiIpAddrGroup")
		Me.uiIpAddrGroup.Controls.Add(Me.uiIpAddr)
		Me.uiIpAddrGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.uiIpAddrGroup.Name = "uiIpAddrGroup"
		Me.uiIpAddrGroup.TabStop = False
		'
		'uiIpAddr
		'
		resources.ApplyResources(Me.uiIpAddr, "uiIpAddr")
		Me.uiIpAddr.Description = ""
		Me.uiIpAddr.DeviceData = "0"
		Me.uiIpAddr.IPAddressText = "0.0.0.0"
		Me.uiIpAddr.IpPortValue = "80"
		Me.uiIpAddr.IsValidObject = False
		Me.uiIpAddr.Name = "uiIpAddr"
		Me.uiIpAddr.OutOfRangeMax = Nothing
		Me.uiIpAddr.OutOfRangeMin = Nothing
		'
		'uiGatewayGroup
		'
		resources.ApplyResources(Me.uiGatewayGroup, "uiGatewayGroup")
		Me.uiGatewayGroup.Controls.Add(Me.uiGateway)
		Me.uiGatewayGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.uiGatewayGroup.Name = "uiGatewayGroup"
		Me.uiGatewayGroup.TabStop = False
		'
		'uiGateway
		'
		resources.ApplyResources(Me.uiGateway, "uiGateway")
		Me.uiGateway.Description = ""
		Me.uiGateway.DeviceData = "0"
		Me.uiGateway.IPAddressText = "0.0.0.0"
		Me.uiGateway.IpPortValue = "80"
		Me.uiGateway.IsValidObject = False
		Me.uiGateway.Name = "uiGateway"
		Me.uiGateway.OutOfRangeMax = Nothing
		Me.uiGateway.OutOfRangeMin = Nothing
		'
		'uiSubnetGroup
		'
		resources.ApplyResources(Me.uiSubnetGroup, "uiSubnetGroup")
		Me.uiSubnetGroup.Controls.Add(Me.uiSubnet)
		Me.uiSubnetGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.uiSubnetGroup.Name = "uiSubnetGroup"
		Me.uiSubnetGroup.TabStop = False
		'
		'uiSubnet
		'
		resources.ApplyResources(Me.uiSubnet, "uiSubnet")
		Me.uiSubnet.Description = ""
		Me.uiSubnet.DeviceData = "0"
		Me.uiSubnet.IPAddressText = "0.0.0.0"
		Me.uiSubnet.IpPortValue = "80"
		Me.uiSubnet.IsValidObject = False
		Me.uiSubnet.Name = "uiSubnet"
		Me.uiSubnet.OutOfRangeMax = Nothing
		Me.uiSubnet.OutOfRangeMin = Nothing
		'
		'uiUseDhcp
		'
		resources.ApplyResources(Me.uiUseDhcp, "uiUseDhcp")
		Me.uiUseDhcp.Name = "uiUseDhcp"
		Me.uiUseDhcp.OldState = False
		'
		'uiDownload
		'
		resources.ApplyResources(Me.uiDownload, "uiDownload")
		Me.uiDownload.Initialized = False
		Me.uiDownload.Name = "uiDownload"
		Me.uiDownload.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
		Me.uiDownload.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
		Me.uiDownload.PromptOnClick = False
		Me.uiDownload.ShowFailureMessage = False
		'
		'uiSend
		'
		resources.ApplyResources(Me.uiSend, "uiSend")
		Me.uiSend.Initialized = False
		Me.uiSend.Name = "uiSend"
		Me.uiSend.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
		Me.uiSend.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
		Me.uiSend.PromptOnClick = False
		Me.uiSend.ShowFailureMessage = False
		'
		'uiClose
		'
		resources.ApplyResources(Me.uiClose, "uiClose")
		Me.uiClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.uiClose.Initialized = False
		Me.uiClose.Name = "uiClose"
		Me.uiClose.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
		Me.uiClose.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
		Me.uiClose.PromptOnClick = False
		Me.uiClose.ShowFailureMessage = False
		'
		'uiDNSserverGroup
		'
		resources.ApplyResources(Me.uiDNSserverGroup, "uiDNSserverGroup")
		Me.uiDNSserverGroup.Controls.Add(Me.uiAlternateGroup)
		Me.uiDNSserverGroup.Controls.Add(Me.uiPreferredGroup)
		Me.uiDNSserverGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.uiDNSserverGroup.Name = "uiDNSserverGroup"
		Me.uiDNSserverGroup.TabStop = False
		'
		'uiAlternateGroup
		'
		resources.ApplyResources(Me.uiAlternateGroup, "uiAlternateGroup")
		Me.uiAlternateGroup.Controls.Add(Me.uiDNSAlternate)
		Me.uiAlternateGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.uiAlternateGroup.Name = "uiAlternateGroup"
		Me.uiAlternateGroup.TabStop = False
		'
		'uiDNSAlternate
		'
		resources.ApplyResources(Me.uiDNSAlternate, "uiDNSAlternate")
		Me.uiDNSAlternate.Description = ""
		Me.uiDNSAlternate.DeviceData = "0"
		Me.uiDNSAlternate.IPAddressText = "0.0.0.0"
		Me.uiDNSAlternate.IpPortValue = "80"
		Me.uiDNSAlternate.IsValidObject = False
		Me.uiDNSAlternate.Name = "uiDNSAlternate"
		Me.uiDNSAlternate.OutOfRangeMax = Nothing
		Me.uiDNSAlternate.OutOfRangeMin = Nothing
		'
		'uiPreferredGroup
		'
		resources.ApplyResources(Me.uiPreferredGroup, "uiPreferredGroup")
		Me.uiPreferredGroup.Controls.Add(Me.uiDNSPreferred)
		Me.uiPreferredGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.uiPreferredGroup.Name = "uiPreferredGroup"
		Me.uiPreferredGroup.TabStop = False
		'
		'uiDNSPreferred
		'
		resources.ApplyResources(Me.uiDNSPreferred, "uiDNSPreferred")
		Me.uiDNSPreferred.Description = ""
		Me.uiDNSPreferred.DeviceData = "0"
		Me.uiDNSPreferred.IPAddressText = "0.0.0.0"
		Me.uiDNSPreferred.IpPortValue = "80"
		Me.uiDNSPreferred.IsValidObject = False
		Me.uiDNSPreferred.Name = "uiDNSPreferred"
		Me.uiDNSPreferred.OutOfRangeMax = Nothing
		Me.uiDNSPreferred.OutOfRangeMin = Nothing
		'
		'EthernetView
		'
		resources.ApplyResources(Me, "$this")
		Me.CancelButton = Me.uiClose
		Me.Controls.Add(Me.uiDNSserverGroup)
		Me.Controls.Add(Me.uiClose)
		Me.Controls.Add(Me.uiSend)
		Me.Controls.Add(Me.uiDownload)
		Me.Controls.Add(Me.uiUseDhcp)
		Me.Controls.Add(Me.uiSubnetGroup)
		Me.Controls.Add(Me.uiGatewayGroup)
		Me.Controls.Add(Me.uiIpAddrGroup)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Name = "EthernetView"
		Me.uiIpAddrGroup.ResumeLayout(False)
		Me.uiIpAddrGroup.PerformLayout()
		Me.uiGatewayGroup.ResumeLayout(False)
		Me.uiGatewayGroup.PerformLayout()
		Me.uiSubnetGroup.ResumeLayout(False)
		Me.uiSubnetGroup.PerformLayout()
		Me.uiDNSserverGroup.ResumeLayout(False)
		Me.uiAlternateGroup.ResumeLayout(False)
		Me.uiAlternateGroup.PerformLayout()
		Me.uiPreferredGroup.ResumeLayout(False)
		Me.uiPreferredGroup.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents uiDNSserverGroup As System.Windows.Forms.GroupBox
	Friend WithEvents uiAlternateGroup As System.Windows.Forms.GroupBox
	Friend WithEvents uiDNSAlternate As Basler.IXSATRO.CustomControls.IpAddressControl
	Friend WithEvents uiPreferredGroup As System.Windows.Forms.GroupBox
	Friend WithEvents uiDNSPreferred As Basler.IXSATRO.CustomControls.IpAddressControl
End Class
